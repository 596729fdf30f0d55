Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxPD_GLDept_SetupSecondary
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl_Level2_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Level1_Type As System.Windows.Forms.Label
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents lbl_Level0_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Level2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Level1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Level0 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnAccounts As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lst As System.Windows.Forms.ListBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Level2_Type = New System.Windows.Forms.Label
        Me.lbl_Level1_Type = New System.Windows.Forms.Label
        Me.lblList = New System.Windows.Forms.Label
        Me.lbl_Level0_Type = New System.Windows.Forms.Label
        Me.lbl_Level2 = New System.Windows.Forms.Label
        Me.lbl_Level1 = New System.Windows.Forms.Label
        Me.lbl_Level0 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnAccounts = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lst = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lbl_Level2_Type
        '
        Me.lbl_Level2_Type.Location = New System.Drawing.Point(20, 52)
        Me.lbl_Level2_Type.Name = "lbl_Level2_Type"
        Me.lbl_Level2_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level2_Type.TabIndex = 4
        '
        'lbl_Level1_Type
        '
        Me.lbl_Level1_Type.Location = New System.Drawing.Point(20, 36)
        Me.lbl_Level1_Type.Name = "lbl_Level1_Type"
        Me.lbl_Level1_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level1_Type.TabIndex = 2
        '
        'lblList
        '
        Me.lblList.Location = New System.Drawing.Point(20, 68)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(260, 16)
        Me.lblList.TabIndex = 6
        '
        'lbl_Level0_Type
        '
        Me.lbl_Level0_Type.Location = New System.Drawing.Point(20, 20)
        Me.lbl_Level0_Type.Name = "lbl_Level0_Type"
        Me.lbl_Level0_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level0_Type.TabIndex = 0
        '
        'lbl_Level2
        '
        Me.lbl_Level2.Location = New System.Drawing.Point(100, 52)
        Me.lbl_Level2.Name = "lbl_Level2"
        Me.lbl_Level2.Size = New System.Drawing.Size(180, 16)
        Me.lbl_Level2.TabIndex = 5
        '
        'lbl_Level1
        '
        Me.lbl_Level1.Location = New System.Drawing.Point(100, 36)
        Me.lbl_Level1.Name = "lbl_Level1"
        Me.lbl_Level1.Size = New System.Drawing.Size(180, 16)
        Me.lbl_Level1.TabIndex = 3
        '
        'lbl_Level0
        '
        Me.lbl_Level0.Location = New System.Drawing.Point(100, 20)
        Me.lbl_Level0.Name = "lbl_Level0"
        Me.lbl_Level0.Size = New System.Drawing.Size(180, 16)
        Me.lbl_Level0.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(300, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnAccounts
        '
        Me.btnAccounts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccounts.Location = New System.Drawing.Point(300, 20)
        Me.btnAccounts.Name = "btnAccounts"
        Me.btnAccounts.Size = New System.Drawing.Size(104, 24)
        Me.btnAccounts.TabIndex = 8
        Me.btnAccounts.Text = "Setup Accounts..."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(300, 52)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(16, 84)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(264, 303)
        Me.lst.TabIndex = 7
        '
        'frmRxPD_GLDept_SetupSecondary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(423, 415)
        Me.Controls.Add(Me.lbl_Level2_Type)
        Me.Controls.Add(Me.lbl_Level1_Type)
        Me.Controls.Add(Me.lblList)
        Me.Controls.Add(Me.lbl_Level0_Type)
        Me.Controls.Add(Me.lbl_Level2)
        Me.Controls.Add(Me.lbl_Level1)
        Me.Controls.Add(Me.lbl_Level0)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnAccounts)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxPD_GLDept_SetupSecondary"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " General Ledger Report Account Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
