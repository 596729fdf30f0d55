Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxPD_GLDept_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnAccounts As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents colCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFamily As System.Windows.Forms.ColumnHeader
    Friend WithEvents colId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnAccounts = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lsv = New System.Windows.Forms.ListView
        Me.colCategory = New System.Windows.Forms.ColumnHeader
        Me.colFamily = New System.Windows.Forms.ColumnHeader
        Me.colId = New System.Windows.Forms.ColumnHeader
        Me.colTitle = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(316, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'btnAccounts
        '
        Me.btnAccounts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccounts.Location = New System.Drawing.Point(316, 16)
        Me.btnAccounts.Name = "btnAccounts"
        Me.btnAccounts.Size = New System.Drawing.Size(104, 24)
        Me.btnAccounts.TabIndex = 1
        Me.btnAccounts.Text = "Setup Accounts..."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(316, 46)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'lsv
        '
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCategory, Me.colFamily, Me.colId, Me.colTitle, Me.colType})
        Me.lsv.FullRowSelect = True
        Me.lsv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsv.HideSelection = False
        Me.lsv.Location = New System.Drawing.Point(15, 16)
        Me.lsv.MultiSelect = False
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(284, 416)
        Me.lsv.TabIndex = 0
        Me.lsv.UseCompatibleStateImageBehavior = False
        Me.lsv.View = System.Windows.Forms.View.Details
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
        'frmRxPD_GLDept_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(437, 452)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnAccounts)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lsv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxPD_GLDept_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " General Ledger Report Account Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
