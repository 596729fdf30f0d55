Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDDIntercept_Logon
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Friend WithEvents txtPassword As System.Windows.Forms.TextBox
  Friend WithEvents txtUserName As System.Windows.Forms.TextBox
  Friend WithEvents chkPassword As System.Windows.Forms.CheckBox
  Friend WithEvents lblPassword As System.Windows.Forms.Label
  Friend WithEvents lblUserName As System.Windows.Forms.Label
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnLogon As System.Windows.Forms.Button
  Friend WithEvents lnkOptions As System.Windows.Forms.LinkLabel
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.txtPassword = New System.Windows.Forms.TextBox
    Me.txtUserName = New System.Windows.Forms.TextBox
    Me.chkPassword = New System.Windows.Forms.CheckBox
    Me.lblPassword = New System.Windows.Forms.Label
    Me.lblUserName = New System.Windows.Forms.Label
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnLogon = New System.Windows.Forms.Button
    Me.lnkOptions = New System.Windows.Forms.LinkLabel
    Me.SuspendLayout()
    '
    'txtPassword
    '
    Me.txtPassword.Location = New System.Drawing.Point(81, 41)
    Me.txtPassword.Name = "txtPassword"
    Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtPassword.Size = New System.Drawing.Size(127, 20)
    Me.txtPassword.TabIndex = 3
    '
    'txtUserName
    '
    Me.txtUserName.Location = New System.Drawing.Point(81, 17)
    Me.txtUserName.Name = "txtUserName"
    Me.txtUserName.Size = New System.Drawing.Size(127, 20)
    Me.txtUserName.TabIndex = 1
    '
    'chkPassword
    '
    Me.chkPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkPassword.Location = New System.Drawing.Point(80, 67)
    Me.chkPassword.Name = "chkPassword"
    Me.chkPassword.Size = New System.Drawing.Size(128, 16)
    Me.chkPassword.TabIndex = 4
    Me.chkPassword.Text = "Remember password."
    '
    'lblPassword
    '
    Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPassword.Location = New System.Drawing.Point(17, 45)
    Me.lblPassword.Name = "lblPassword"
    Me.lblPassword.Size = New System.Drawing.Size(60, 16)
    Me.lblPassword.TabIndex = 2
    Me.lblPassword.Text = "Password:"
    '
    'lblUserName
    '
    Me.lblUserName.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblUserName.Location = New System.Drawing.Point(17, 21)
    Me.lblUserName.Name = "lblUserName"
    Me.lblUserName.Size = New System.Drawing.Size(60, 16)
    Me.lblUserName.TabIndex = 0
    Me.lblUserName.Text = "User Name:"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(230, 77)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 8
    Me.btnHelp.Text = "Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(230, 47)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 7
    Me.btnCancel.Text = "Close"
    '
    'btnLogon
    '
    Me.btnLogon.Location = New System.Drawing.Point(230, 15)
    Me.btnLogon.Name = "btnLogon"
    Me.btnLogon.Size = New System.Drawing.Size(96, 24)
    Me.btnLogon.TabIndex = 6
    Me.btnLogon.Text = "Logon"
    '
    'lnkOptions
    '
    Me.lnkOptions.AutoSize = True
    Me.lnkOptions.Location = New System.Drawing.Point(78, 88)
    Me.lnkOptions.Name = "lnkOptions"
    Me.lnkOptions.Size = New System.Drawing.Size(76, 13)
    Me.lnkOptions.TabIndex = 5
    Me.lnkOptions.TabStop = True
    Me.lnkOptions.Text = "Logon Options"
    '
    'frmDDIntercept_Logon
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(345, 131)
    Me.Controls.Add(Me.lnkOptions)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnLogon)
    Me.Controls.Add(Me.txtPassword)
    Me.Controls.Add(Me.txtUserName)
    Me.Controls.Add(Me.chkPassword)
    Me.Controls.Add(Me.lblPassword)
    Me.Controls.Add(Me.lblUserName)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmDDIntercept_Logon"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = " Intercept EFT Logon"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
End Class
End Namespace
