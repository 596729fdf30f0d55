Namespace RenbeTix.Invoice
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInMasterItemSel
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Windows Form Designer generated code 
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso Components IsNot Nothing Then
				Components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer 
	Private Components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer 
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.  
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.chkSort = New System.Windows.Forms.CheckBox
		Me.UpButton = New RenbeTix.Controls.RepeatButton
		Me.rptDown = New RenbeTix.Controls.RepeatButton
		Me.btnCancel = New System.Windows.Forms.Button
		Me.ItemList = New System.Windows.Forms.ListView
		Me.colId = New System.Windows.Forms.ColumnHeader
		Me.colDescription = New System.Windows.Forms.ColumnHeader
		Me.colRate = New System.Windows.Forms.ColumnHeader
		Me.btnHelp = New System.Windows.Forms.Button
		Me.btnDelete = New System.Windows.Forms.Button
		Me.btnModify = New System.Windows.Forms.Button
		Me.btnAdd = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'chkSort
		'
		Me.chkSort.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkSort.Location = New System.Drawing.Point(16, 344)
		Me.chkSort.Name = "chkSort"
		Me.chkSort.Size = New System.Drawing.Size(216, 16)
		Me.chkSort.TabIndex = 1
		Me.chkSort.Text = "Sort Alphabetically"
		'
		'UpButton
		'
		Me.UpButton.Location = New System.Drawing.Point(359, 143)
		Me.UpButton.Name = "UpButton"
		Me.UpButton.Orientation = RenbeTix.Support.cEnum.Orientation.Up
		Me.UpButton.Size = New System.Drawing.Size(20, 20)
		Me.UpButton.TabIndex = 2
		'
		'rptDown
		'
		Me.rptDown.Location = New System.Drawing.Point(359, 171)
		Me.rptDown.Name = "rptDown"
		Me.rptDown.Orientation = RenbeTix.Support.cEnum.Orientation.Down
		Me.rptDown.Size = New System.Drawing.Size(20, 20)
		Me.rptDown.TabIndex = 3
		'
		'btnCancel
		'
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(409, 42)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 5
		Me.btnCancel.Text = "Cancel"
		'
		'ItemList
		'
		Me.ItemList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colDescription, Me.colRate})
		Me.ItemList.FullRowSelect = True
		Me.ItemList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.ItemList.HideSelection = False
		Me.ItemList.Location = New System.Drawing.Point(16, 16)
		Me.ItemList.MultiSelect = False
		Me.ItemList.Name = "ItemList"
		Me.ItemList.Size = New System.Drawing.Size(337, 322)
		Me.ItemList.TabIndex = 0
		Me.ItemList.UseCompatibleStateImageBehavior = False
		Me.ItemList.View = System.Windows.Forms.View.Details
		'
		'colId
		'
		Me.colId.Text = "Id"
		Me.colId.Width = 0
		'
		'colDescription
		'
		Me.colDescription.Text = "Description"
		Me.colDescription.Width = 220
		'
		'colRate
		'
		Me.colRate.Text = "Amount / Rate"
		Me.colRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.colRate.Width = 90
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(409, 185)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 9
		Me.btnHelp.Text = "Help"
		'
		'btnDelete
		'
		Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDelete.Location = New System.Drawing.Point(409, 143)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(96, 24)
		Me.btnDelete.TabIndex = 8
		Me.btnDelete.Text = "Delete"
		'
		'btnModify
		'
		Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnModify.Location = New System.Drawing.Point(409, 113)
		Me.btnModify.Name = "btnModify"
		Me.btnModify.Size = New System.Drawing.Size(96, 24)
		Me.btnModify.TabIndex = 7
		Me.btnModify.Text = "Modify..."
		'
		'btnAdd
		'
		Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnAdd.Location = New System.Drawing.Point(409, 83)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(96, 24)
		Me.btnAdd.TabIndex = 6
		Me.btnAdd.Text = "Add..."
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(409, 12)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 4
		Me.btnOK.Text = "OK"
		'
		'frmInMasterItemSel
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(521, 380)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.chkSort)
		Me.Controls.Add(Me.UpButton)
		Me.Controls.Add(Me.rptDown)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.ItemList)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnDelete)
		Me.Controls.Add(Me.btnModify)
		Me.Controls.Add(Me.btnAdd)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmInMasterItemSel"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Master Billing Item List"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents chkSort As System.Windows.Forms.CheckBox
	Friend WithEvents UpButton As RenbeTix.Controls.RepeatButton
	Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents ItemList As System.Windows.Forms.ListView
	Friend WithEvents colId As System.Windows.Forms.ColumnHeader
	Friend WithEvents colDescription As System.Windows.Forms.ColumnHeader
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnModify As System.Windows.Forms.Button
	Friend WithEvents btnAdd As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents colRate As System.Windows.Forms.ColumnHeader
#End Region
End Class
End Namespace
