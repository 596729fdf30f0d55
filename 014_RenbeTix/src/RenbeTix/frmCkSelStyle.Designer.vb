Option Explicit On
Option Strict On

Imports System.Windows.Forms
Imports System.Drawing

Namespace RenbeTix
Partial Public Class frmCkSelStyle
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Friend WithEvents lblAccount As System.Windows.Forms.Label
  Friend WithEvents txtAccount As System.Windows.Forms.TextBox
  Friend WithEvents lst As System.Windows.Forms.ListBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents lblStyles As System.Windows.Forms.Label
  Friend WithEvents lblVerviage As System.Windows.Forms.Label
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lblAccount = New System.Windows.Forms.Label()
    Me.txtAccount = New System.Windows.Forms.TextBox()
    Me.lblStyles = New System.Windows.Forms.Label()
    Me.lst = New System.Windows.Forms.ListBox()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnHelp = New System.Windows.Forms.Button()
    Me.lblVerviage = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'lblAccount
    '
    Me.lblAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAccount.Location = New System.Drawing.Point(20, 60)
    Me.lblAccount.Name = "lblAccount"
    Me.lblAccount.Size = New System.Drawing.Size(96, 16)
    Me.lblAccount.TabIndex = 1
    Me.lblAccount.Text = "Checking Account:"
    '
    'txtAccount
    '
    Me.txtAccount.Location = New System.Drawing.Point(120, 56)
    Me.txtAccount.Name = "txtAccount"
    Me.txtAccount.ReadOnly = True
    Me.txtAccount.Size = New System.Drawing.Size(256, 20)
    Me.txtAccount.TabIndex = 2
    Me.txtAccount.TabStop = False
    '
    'lblStyles
    '
    Me.lblStyles.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblStyles.Location = New System.Drawing.Point(20, 88)
    Me.lblStyles.Name = "lblStyles"
    Me.lblStyles.Size = New System.Drawing.Size(96, 16)
    Me.lblStyles.TabIndex = 3
    Me.lblStyles.Text = "Check Styles:"
    '
    'lst
    '
    Me.lst.Location = New System.Drawing.Point(120, 84)
    Me.lst.Name = "lst"
    Me.lst.Size = New System.Drawing.Size(256, 186)
    Me.lst.TabIndex = 4
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(396, 20)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 5
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(396, 52)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 6
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(396, 84)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 7
    Me.btnHelp.Text = "Help"
    '
    'lblVerviage
    '
    Me.lblVerviage.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblVerviage.Location = New System.Drawing.Point(20, 20)
    Me.lblVerviage.Name = "lblVerviage"
    Me.lblVerviage.Size = New System.Drawing.Size(356, 28)
    Me.lblVerviage.TabIndex = 0
    Me.lblVerviage.Text = "Before you can print or display checks you must select one of the available check " & _
    "styles for this account."
    '
    'frmCkSelStyle
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(514, 294)
    Me.Controls.Add(Me.lblVerviage)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.lst)
    Me.Controls.Add(Me.lblStyles)
    Me.Controls.Add(Me.txtAccount)
    Me.Controls.Add(Me.lblAccount)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmCkSelStyle"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Check Style"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

#End Region

End Class
End Namespace
