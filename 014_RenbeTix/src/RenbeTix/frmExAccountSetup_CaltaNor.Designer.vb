Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExAccountSetup_CaltaNor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents AccountsList As System.Windows.Forms.ListView
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFamily As System.Windows.Forms.ColumnHeader
    Friend WithEvents colId As System.Windows.Forms.ColumnHeader

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AccountsList = New System.Windows.Forms.ListView
        Me.colCategory = New System.Windows.Forms.ColumnHeader
        Me.colFamily = New System.Windows.Forms.ColumnHeader
        Me.colId = New System.Windows.Forms.ColumnHeader
        Me.colTitle = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.btnFileFormat = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnAccounts = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'AccountsList
        '
        Me.AccountsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCategory, Me.colFamily, Me.colId, Me.colTitle, Me.colType})
        Me.AccountsList.FullRowSelect = True
        Me.AccountsList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.AccountsList.HideSelection = False
        Me.AccountsList.Location = New System.Drawing.Point(20, 20)
        Me.AccountsList.MultiSelect = False
        Me.AccountsList.Name = "AccountsList"
        Me.AccountsList.Size = New System.Drawing.Size(284, 416)
        Me.AccountsList.TabIndex = 0
        Me.AccountsList.UseCompatibleStateImageBehavior = False
        Me.AccountsList.View = System.Windows.Forms.View.Details
        '
        'colCategory
        '
        Me.colCategory.Width = 0
        '
        'colFamily
        '
        Me.colFamily.Width = 0
        '
        'colId
        '
        Me.colId.Width = 0
        '
        'colTitle
        '
        Me.colTitle.Text = "Data"
        Me.colTitle.Width = 200
        '
        'colType
        '
        Me.colType.Text = "Type"
        '
        'btnFileFormat
        '
        Me.btnFileFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFileFormat.Location = New System.Drawing.Point(319, 50)
        Me.btnFileFormat.Name = "btnFileFormat"
        Me.btnFileFormat.Size = New System.Drawing.Size(104, 24)
        Me.btnFileFormat.TabIndex = 2
        Me.btnFileFormat.TabStop = False
        Me.btnFileFormat.Text = "Setup File Format..."
        Me.btnFileFormat.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(319, 110)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'btnAccounts
        '
        Me.btnAccounts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccounts.Location = New System.Drawing.Point(319, 20)
        Me.btnAccounts.Name = "btnAccounts"
        Me.btnAccounts.Size = New System.Drawing.Size(104, 24)
        Me.btnAccounts.TabIndex = 1
        Me.btnAccounts.Text = "Setup Accounts..."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(319, 80)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'frmExAccountSetup_CaltaNor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(440, 464)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.AccountsList)
        Me.Controls.Add(Me.btnAccounts)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnFileFormat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExAccountSetup_CaltaNor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " C-Store Books GL Export Account Setup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFileFormat As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnAccounts As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
End Namespace
