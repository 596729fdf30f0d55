Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRmMenu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtCustomerNo = New System.Windows.Forms.TextBox
        Me.lblCustomerNo = New System.Windows.Forms.Label
        Me.grpClients = New System.Windows.Forms.GroupBox
        Me.lblCoName = New System.Windows.Forms.Label
        Me.lnkAddClient = New System.Windows.Forms.LinkLabel
        Me.lnkClients = New System.Windows.Forms.LinkLabel
        Me.txtCoName = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.Picture = New System.Windows.Forms.PictureBox
        Me.grpOnLine = New System.Windows.Forms.GroupBox
        Me.lnkSignIn = New System.Windows.Forms.LinkLabel
        Me.grpClients.SuspendLayout()
        CType(Me.Picture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOnLine.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.Location = New System.Drawing.Point(16, 84)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(68, 16)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Status:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(88, 80)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(72, 20)
        Me.txtStatus.TabIndex = 5
        Me.txtStatus.TabStop = False
        Me.txtStatus.Text = "Off Line"
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(16, 56)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(68, 16)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(88, 52)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(156, 20)
        Me.txtName.TabIndex = 3
        Me.txtName.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(476, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'txtCustomerNo
        '
        Me.txtCustomerNo.Location = New System.Drawing.Point(88, 24)
        Me.txtCustomerNo.Name = "txtCustomerNo"
        Me.txtCustomerNo.ReadOnly = True
        Me.txtCustomerNo.Size = New System.Drawing.Size(72, 20)
        Me.txtCustomerNo.TabIndex = 1
        Me.txtCustomerNo.TabStop = False
        '
        'lblCustomerNo
        '
        Me.lblCustomerNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomerNo.Location = New System.Drawing.Point(16, 28)
        Me.lblCustomerNo.Name = "lblCustomerNo"
        Me.lblCustomerNo.Size = New System.Drawing.Size(68, 16)
        Me.lblCustomerNo.TabIndex = 0
        Me.lblCustomerNo.Text = "Customer No:"
        '
        'grpClients
        '
        Me.grpClients.Controls.Add(Me.lblCoName)
        Me.grpClients.Controls.Add(Me.lnkAddClient)
        Me.grpClients.Controls.Add(Me.lnkClients)
        Me.grpClients.Controls.Add(Me.txtCoName)
        Me.grpClients.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpClients.Location = New System.Drawing.Point(96, 12)
        Me.grpClients.Name = "grpClients"
        Me.grpClients.Size = New System.Drawing.Size(364, 120)
        Me.grpClients.TabIndex = 0
        Me.grpClients.TabStop = False
        Me.grpClients.Text = "Clients"
        '
        'lblCoName
        '
        Me.lblCoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoName.Location = New System.Drawing.Point(16, 28)
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Size = New System.Drawing.Size(64, 16)
        Me.lblCoName.TabIndex = 0
        Me.lblCoName.Text = "Company:"
        '
        'lnkAddClient
        '
        Me.lnkAddClient.Location = New System.Drawing.Point(88, 56)
        Me.lnkAddClient.Name = "lnkAddClient"
        Me.lnkAddClient.Size = New System.Drawing.Size(180, 16)
        Me.lnkAddClient.TabIndex = 2
        Me.lnkAddClient.TabStop = True
        Me.lnkAddClient.Text = "Add a New Client for this Company"
        '
        'lnkClients
        '
        Me.lnkClients.Location = New System.Drawing.Point(88, 80)
        Me.lnkClients.Name = "lnkClients"
        Me.lnkClients.Size = New System.Drawing.Size(180, 16)
        Me.lnkClients.TabIndex = 3
        Me.lnkClients.TabStop = True
        Me.lnkClients.Text = "View All Clients for this Company"
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(88, 24)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.ReadOnly = True
        Me.txtCoName.Size = New System.Drawing.Size(256, 20)
        Me.txtCoName.TabIndex = 1
        Me.txtCoName.TabStop = False
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(476, 48)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'Picture
        '
        Me.Picture.BackColor = System.Drawing.Color.Transparent
        Me.Picture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture.Location = New System.Drawing.Point(16, 20)
        Me.Picture.Name = "Picture"
        Me.Picture.Size = New System.Drawing.Size(60, 72)
        Me.Picture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picture.TabIndex = 15
        Me.Picture.TabStop = False
        '
        'grpOnLine
        '
        Me.grpOnLine.Controls.Add(Me.lnkSignIn)
        Me.grpOnLine.Controls.Add(Me.txtCustomerNo)
        Me.grpOnLine.Controls.Add(Me.lblCustomerNo)
        Me.grpOnLine.Controls.Add(Me.lblStatus)
        Me.grpOnLine.Controls.Add(Me.txtStatus)
        Me.grpOnLine.Controls.Add(Me.lblName)
        Me.grpOnLine.Controls.Add(Me.txtName)
        Me.grpOnLine.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOnLine.Location = New System.Drawing.Point(96, 144)
        Me.grpOnLine.Name = "grpOnLine"
        Me.grpOnLine.Size = New System.Drawing.Size(364, 128)
        Me.grpOnLine.TabIndex = 1
        Me.grpOnLine.TabStop = False
        Me.grpOnLine.Text = "Connection"
        '
        'lnkSignIn
        '
        Me.lnkSignIn.Location = New System.Drawing.Point(164, 84)
        Me.lnkSignIn.Name = "lnkSignIn"
        Me.lnkSignIn.Size = New System.Drawing.Size(52, 16)
        Me.lnkSignIn.TabIndex = 6
        Me.lnkSignIn.TabStop = True
        Me.lnkSignIn.Text = "Sign In"
        '
        'frmRmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(590, 300)
        Me.Controls.Add(Me.grpOnLine)
        Me.Controls.Add(Me.Picture)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.grpClients)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRmMenu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Remote Data System"
        Me.grpClients.ResumeLayout(False)
        Me.grpClients.PerformLayout()
        CType(Me.Picture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOnLine.ResumeLayout(False)
        Me.grpOnLine.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomerNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerNo As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Picture As System.Windows.Forms.PictureBox
    Friend WithEvents lnkClients As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAddClient As System.Windows.Forms.LinkLabel
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents lnkSignIn As System.Windows.Forms.LinkLabel
    Friend WithEvents grpClients As System.Windows.Forms.GroupBox
    Friend WithEvents grpOnLine As System.Windows.Forms.GroupBox

End Class
End Namespace
