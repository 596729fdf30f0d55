Option Strict Off
Option Explicit On
Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDDIntercept_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpTime = New System.Windows.Forms.GroupBox
        Me.lblTimeOut = New System.Windows.Forms.Label
        Me.txtTimeOut = New System.Windows.Forms.TextBox
        Me.grpProxy = New System.Windows.Forms.GroupBox
        Me.txtProxyName = New System.Windows.Forms.TextBox
        Me.txtProxyPort = New System.Windows.Forms.TextBox
        Me.lblProxyName = New System.Windows.Forms.Label
        Me.lblProxyPort = New System.Windows.Forms.Label
        Me.chkProxy = New System.Windows.Forms.CheckBox
        Me.grpTime.SuspendLayout()
        Me.grpProxy.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(360, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(360, 46)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.CausesValidation = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(360, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'grpTime
        '
        Me.grpTime.Controls.Add(Me.lblTimeOut)
        Me.grpTime.Controls.Add(Me.txtTimeOut)
        Me.grpTime.Location = New System.Drawing.Point(12, 126)
        Me.grpTime.Name = "grpTime"
        Me.grpTime.Size = New System.Drawing.Size(332, 62)
        Me.grpTime.TabIndex = 1
        Me.grpTime.TabStop = False
        Me.grpTime.Text = "Time Limit"
        '
        'lblTimeOut
        '
        Me.lblTimeOut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTimeOut.Location = New System.Drawing.Point(17, 26)
        Me.lblTimeOut.Name = "lblTimeOut"
        Me.lblTimeOut.Size = New System.Drawing.Size(104, 16)
        Me.lblTimeOut.TabIndex = 0
        Me.lblTimeOut.Text = "Connection Timeout:"
        '
        'txtTimeOut
        '
        Me.txtTimeOut.Location = New System.Drawing.Point(123, 23)
        Me.txtTimeOut.Name = "txtTimeOut"
        Me.txtTimeOut.Size = New System.Drawing.Size(40, 20)
        Me.txtTimeOut.TabIndex = 1
        Me.txtTimeOut.TabStop = False
        '
        'grpProxy
        '
        Me.grpProxy.Controls.Add(Me.txtProxyName)
        Me.grpProxy.Controls.Add(Me.txtProxyPort)
        Me.grpProxy.Controls.Add(Me.lblProxyName)
        Me.grpProxy.Controls.Add(Me.lblProxyPort)
        Me.grpProxy.Controls.Add(Me.chkProxy)
        Me.grpProxy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpProxy.Location = New System.Drawing.Point(12, 12)
        Me.grpProxy.Name = "grpProxy"
        Me.grpProxy.Size = New System.Drawing.Size(332, 108)
        Me.grpProxy.TabIndex = 0
        Me.grpProxy.TabStop = False
        Me.grpProxy.Text = "Proxy Server"
        '
        'txtProxyName
        '
        Me.txtProxyName.Enabled = False
        Me.txtProxyName.Location = New System.Drawing.Point(123, 45)
        Me.txtProxyName.Name = "txtProxyName"
        Me.txtProxyName.Size = New System.Drawing.Size(188, 20)
        Me.txtProxyName.TabIndex = 2
        '
        'txtProxyPort
        '
        Me.txtProxyPort.Enabled = False
        Me.txtProxyPort.Location = New System.Drawing.Point(123, 69)
        Me.txtProxyPort.Name = "txtProxyPort"
        Me.txtProxyPort.Size = New System.Drawing.Size(52, 20)
        Me.txtProxyPort.TabIndex = 4
        '
        'lblProxyName
        '
        Me.lblProxyName.Enabled = False
        Me.lblProxyName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProxyName.Location = New System.Drawing.Point(40, 48)
        Me.lblProxyName.Name = "lblProxyName"
        Me.lblProxyName.Size = New System.Drawing.Size(68, 16)
        Me.lblProxyName.TabIndex = 1
        Me.lblProxyName.Text = "Server Name:"
        '
        'lblProxyPort
        '
        Me.lblProxyPort.Enabled = False
        Me.lblProxyPort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProxyPort.Location = New System.Drawing.Point(40, 72)
        Me.lblProxyPort.Name = "lblProxyPort"
        Me.lblProxyPort.Size = New System.Drawing.Size(68, 16)
        Me.lblProxyPort.TabIndex = 3
        Me.lblProxyPort.Text = "Port:"
        '
        'chkProxy
        '
        Me.chkProxy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProxy.Location = New System.Drawing.Point(20, 24)
        Me.chkProxy.Name = "chkProxy"
        Me.chkProxy.Size = New System.Drawing.Size(220, 16)
        Me.chkProxy.TabIndex = 0
        Me.chkProxy.Text = "Use a named proxy server."
        '
        'frmDDIntercept_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 207)
        Me.Controls.Add(Me.grpTime)
        Me.Controls.Add(Me.grpProxy)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDDIntercept_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " InteceptEFT Options"
        Me.grpTime.ResumeLayout(False)
        Me.grpTime.PerformLayout()
        Me.grpProxy.ResumeLayout(False)
        Me.grpProxy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpTime As System.Windows.Forms.GroupBox
    Friend WithEvents lblTimeOut As System.Windows.Forms.Label
    Friend WithEvents txtTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents grpProxy As System.Windows.Forms.GroupBox
    Friend WithEvents txtProxyName As System.Windows.Forms.TextBox
    Friend WithEvents txtProxyPort As System.Windows.Forms.TextBox
    Friend WithEvents lblProxyName As System.Windows.Forms.Label
    Friend WithEvents lblProxyPort As System.Windows.Forms.Label
    Friend WithEvents chkProxy As System.Windows.Forms.CheckBox

End Class
End Namespace
