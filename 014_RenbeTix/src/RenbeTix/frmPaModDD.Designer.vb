Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaModDD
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lsv = New System.Windows.Forms.ListView()
        Me.colBank = New System.Windows.Forms.ColumnHeader()
        Me.colAccount = New System.Windows.Forms.ColumnHeader()
        Me.colType = New System.Windows.Forms.ColumnHeader()
        Me.colAmount = New System.Windows.Forms.ColumnHeader()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lsv
        '
        Me.lsv.Location = New System.Drawing.Point(12, 12)
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(406, 168)
        Me.lsv.TabIndex = 0
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colBank, Me.colAccount, Me.colType, Me.colAmount})
        Me.lsv.FullRowSelect = True
        Me.lsv.HideSelection = False
        Me.lsv.MultiSelect = False
        Me.lsv.View = System.Windows.Forms.View.Details
        '
        'colBank
        '
        Me.colBank.Text = "Bank ACH"
        Me.colBank.Width = 90
        '
        'colAccount
        '
        Me.colAccount.Text = "Account"
        Me.colAccount.Width = 90
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 120
        '
        'colAmount
        '
        Me.colAmount.Text = "Amount"
        Me.colAmount.Width = 80
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(12, 194)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(82, 24)
        Me.btnRemove.TabIndex = 1
        Me.btnRemove.Text = "&Remove"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(336, 194)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(82, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmPaModDD
        '
        Me.CancelButton = Me.btnClose
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(430, 230)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lsv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPaModDD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Direct Deposit"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents colBank As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAccount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
End Namespace
