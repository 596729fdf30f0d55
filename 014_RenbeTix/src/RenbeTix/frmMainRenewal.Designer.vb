Namespace RenbeTix
Partial Class frmMainRenewal
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents lblVerbiage1 As System.Windows.Forms.Label
    Friend WithEvents lblVerbiage2 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents lblLink As System.Windows.Forms.Label
    Friend WithEvents lnk As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainRenewal))
        Me.lblVerbiage1 = New System.Windows.Forms.Label
        Me.pic = New System.Windows.Forms.PictureBox
        Me.lblVerbiage2 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.chk = New System.Windows.Forms.CheckBox
        Me.lblLink = New System.Windows.Forms.Label
        Me.lnk = New System.Windows.Forms.LinkLabel
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVerbiage1
        '
        Me.lblVerbiage1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerbiage1.Location = New System.Drawing.Point(184, 12)
        Me.lblVerbiage1.Name = "lblVerbiage1"
        Me.lblVerbiage1.Size = New System.Drawing.Size(152, 40)
        Me.lblVerbiage1.TabIndex = 0
        '
        'pic
        '
        Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
        Me.pic.Location = New System.Drawing.Point(20, 16)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(156, 36)
        Me.pic.TabIndex = 1
        Me.pic.TabStop = False
        '
        'lblVerbiage2
        '
        Me.lblVerbiage2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage2.Location = New System.Drawing.Point(20, 64)
        Me.lblVerbiage2.Name = "lblVerbiage2"
        Me.lblVerbiage2.Size = New System.Drawing.Size(316, 32)
        Me.lblVerbiage2.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(240, 144)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'chk
        '
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(20, 148)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(208, 16)
        Me.chk.TabIndex = 4
        Me.chk.Text = "Suppress this message in the future."
        '
        'lblLink
        '
        Me.lblLink.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLink.Location = New System.Drawing.Point(20, 108)
        Me.lblLink.Name = "lblLink"
        Me.lblLink.Size = New System.Drawing.Size(148, 16)
        Me.lblLink.TabIndex = 2
        Me.lblLink.Text = "Click here to renew online:"
        '
        'lnk
        '
        Me.lnk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnk.Location = New System.Drawing.Point(172, 108)
        Me.lnk.Name = "lnk"
        Me.lnk.Size = New System.Drawing.Size(164, 16)
        Me.lnk.TabIndex = 3
        Me.lnk.TabStop = True
        Me.lnk.Text = "www.payroll-vendor.example/renewal.asp"
        '
        'frmMainRenewal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(354, 188)
        Me.Controls.Add(Me.lnk)
        Me.Controls.Add(Me.lblLink)
        Me.Controls.Add(Me.chk)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblVerbiage2)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.lblVerbiage1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMainRenewal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Renewal Notice"
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
