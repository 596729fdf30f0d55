Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCkRemote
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lsv = New System.Windows.Forms.ListView
        Me.colCkId = New System.Windows.Forms.ColumnHeader
        Me.colCkAccount = New System.Windows.Forms.ColumnHeader
        Me.colCkDatePosted = New System.Windows.Forms.ColumnHeader
        Me.colCkCount = New System.Windows.Forms.ColumnHeader
        Me.colCkPrinted = New System.Windows.Forms.ColumnHeader
        Me.lnkRefresh = New System.Windows.Forms.LinkLabel
        Me.lblChecks = New System.Windows.Forms.Label
        Me.pnlSize = New System.Windows.Forms.Panel
        Me.pic = New System.Windows.Forms.PictureBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCkNumbers = New System.Windows.Forms.Button
        Me.btnCkDelete = New System.Windows.Forms.Button
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lsv
        '
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCkId, Me.colCkAccount, Me.colCkDatePosted, Me.colCkCount, Me.colCkPrinted})
        Me.lsv.FullRowSelect = True
        Me.lsv.HideSelection = False
        Me.lsv.Location = New System.Drawing.Point(90, 38)
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(466, 317)
        Me.lsv.TabIndex = 2
        Me.lsv.UseCompatibleStateImageBehavior = False
        Me.lsv.View = System.Windows.Forms.View.Details
        '
        'colCkId
        '
        Me.colCkId.Width = 0
        '
        'colCkAccount
        '
        Me.colCkAccount.Text = "Account"
        Me.colCkAccount.Width = 200
        '
        'colCkDatePosted
        '
        Me.colCkDatePosted.Text = "Posted"
        Me.colCkDatePosted.Width = 120
        '
        'colCkCount
        '
        Me.colCkCount.Text = "Checks"
        Me.colCkCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'colCkPrinted
        '
        Me.colCkPrinted.Text = "Printed"
        Me.colCkPrinted.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lnkRefresh
        '
        Me.lnkRefresh.Location = New System.Drawing.Point(500, 356)
        Me.lnkRefresh.Name = "lnkRefresh"
        Me.lnkRefresh.Size = New System.Drawing.Size(56, 16)
        Me.lnkRefresh.TabIndex = 3
        Me.lnkRefresh.TabStop = True
        Me.lnkRefresh.Text = "Refresh"
        Me.lnkRefresh.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lblChecks
        '
        Me.lblChecks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblChecks.Location = New System.Drawing.Point(94, 22)
        Me.lblChecks.Name = "lblChecks"
        Me.lblChecks.Size = New System.Drawing.Size(88, 16)
        Me.lblChecks.TabIndex = 1
        Me.lblChecks.Text = "Check Sets:"
        '
        'pnlSize
        '
        Me.pnlSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSize.Location = New System.Drawing.Point(90, 9)
        Me.pnlSize.Name = "pnlSize"
        Me.pnlSize.Size = New System.Drawing.Size(466, 10)
        Me.pnlSize.TabIndex = 0
        Me.pnlSize.Visible = False
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Location = New System.Drawing.Point(14, 22)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(60, 72)
        Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic.TabIndex = 34
        Me.pic.TabStop = False
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(573, 127)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(573, 97)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'btnCkNumbers
        '
        Me.btnCkNumbers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCkNumbers.Location = New System.Drawing.Point(573, 22)
        Me.btnCkNumbers.Name = "btnCkNumbers"
        Me.btnCkNumbers.Size = New System.Drawing.Size(96, 39)
        Me.btnCkNumbers.TabIndex = 4
        Me.btnCkNumbers.Text = "Retrieve Check Numbers"
        '
        'btnCkDelete
        '
        Me.btnCkDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCkDelete.Location = New System.Drawing.Point(573, 67)
        Me.btnCkDelete.Name = "btnCkDelete"
        Me.btnCkDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnCkDelete.TabIndex = 5
        Me.btnCkDelete.Text = "Delete"
        '
        'frmCkRemote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(686, 381)
        Me.Controls.Add(Me.lsv)
        Me.Controls.Add(Me.lnkRefresh)
        Me.Controls.Add(Me.lblChecks)
        Me.Controls.Add(Me.pnlSize)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCkNumbers)
        Me.Controls.Add(Me.btnCkDelete)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkRemote"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Remote Checks"
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents colCkId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCkAccount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCkDatePosted As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCkCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents lnkRefresh As System.Windows.Forms.LinkLabel
    Friend WithEvents lblChecks As System.Windows.Forms.Label
    Friend WithEvents pnlSize As System.Windows.Forms.Panel
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCkNumbers As System.Windows.Forms.Button
    Friend WithEvents btnCkDelete As System.Windows.Forms.Button
    Friend WithEvents colCkPrinted As System.Windows.Forms.ColumnHeader
End Class
End Namespace
