Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCoFind
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lblSearch = New System.Windows.Forms.Label
        Me.lblResults = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lsv = New System.Windows.Forms.ListView
        Me.colStatus = New System.Windows.Forms.ColumnHeader
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.btnModify = New System.Windows.Forms.Button
        Me.lblCount = New System.Windows.Forms.Label
        Me.btnOpen = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Location = New System.Drawing.Point(332, 16)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(96, 24)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(96, 16)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(224, 20)
        Me.txtSearch.TabIndex = 1
        '
        'lblSearch
        '
        Me.lblSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSearch.Location = New System.Drawing.Point(20, 20)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(72, 16)
        Me.lblSearch.TabIndex = 0
        Me.lblSearch.Text = "Search For:"
        '
        'lblResults
        '
        Me.lblResults.BackColor = System.Drawing.SystemColors.Window
        Me.lblResults.Location = New System.Drawing.Point(84, 132)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(300, 32)
        Me.lblResults.TabIndex = 5
        Me.lblResults.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblResults.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(336, 248)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(232, 248)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'lsv
        '
        Me.lsv.BackColor = System.Drawing.SystemColors.Window
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colStatus, Me.colName})
        Me.lsv.FullRowSelect = True
        Me.lsv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsv.HideSelection = False
        Me.lsv.Location = New System.Drawing.Point(24, 80)
        Me.lsv.MultiSelect = False
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(408, 156)
        Me.lsv.TabIndex = 4
        Me.lsv.UseCompatibleStateImageBehavior = False
        Me.lsv.View = System.Windows.Forms.View.Details
        '
        'colStatus
        '
        Me.colStatus.Text = "Status"
        Me.colStatus.Width = 50
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 335
        '
        'btnModify
        '
        Me.btnModify.Enabled = False
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(128, 248)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 7
        Me.btnModify.Text = "Modify..."
        '
        'lblCount
        '
        Me.lblCount.Location = New System.Drawing.Point(364, 64)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(64, 16)
        Me.lblCount.TabIndex = 3
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOpen
        '
        Me.btnOpen.Enabled = False
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpen.Location = New System.Drawing.Point(24, 248)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(96, 24)
        Me.btnOpen.TabIndex = 6
        Me.btnOpen.Text = "Open"
        '
        'frmCoFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(455, 297)
        Me.Controls.Add(Me.lsv)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblResults)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.btnModify)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoFind"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Find a Company"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
