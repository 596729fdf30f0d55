Imports System.ComponentModel

Partial Public Class frmAbout
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt Löschen, um die Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Erforderlich durch den Windows Form-Designer
    Private components As System.ComponentModel.Container

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblEdition As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lnk As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCopyright As System.Windows.Forms.Label

    Friend WithEvents lblRenbeTix As System.Windows.Forms.Label
    Friend WithEvents lblVersionData As System.Windows.Forms.Label
    Friend WithEvents lblMaxData As System.Windows.Forms.Label
    Friend WithEvents lblCustomerData As System.Windows.Forms.Label
    Friend WithEvents pnlJoe As System.Windows.Forms.Panel
    Friend WithEvents lblLead As System.Windows.Forms.Label
    Friend WithEvents lblJoe As System.Windows.Forms.Label
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents lnkRemote As System.Windows.Forms.LinkLabel
    Friend WithEvents lblKenneth As System.Windows.Forms.Label
    Friend WithEvents lblDebbe As System.Windows.Forms.Label
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lnk94x As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkVALSANEX As System.Windows.Forms.LinkLabel

    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblCustomerData = New System.Windows.Forms.Label
        Me.lnk = New System.Windows.Forms.LinkLabel
        Me.lblVersionData = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblCustomer = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.lblRenbeTix = New System.Windows.Forms.Label
        Me.lblMax = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblEdition = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblMaxData = New System.Windows.Forms.Label
        Me.pnlJoe = New System.Windows.Forms.Panel
        Me.lblKenneth = New System.Windows.Forms.Label
        Me.lblDebbe = New System.Windows.Forms.Label
        Me.lblOther = New System.Windows.Forms.Label
        Me.lblJoe = New System.Windows.Forms.Label
        Me.lblLead = New System.Windows.Forms.Label
        Me.pic = New System.Windows.Forms.PictureBox
        Me.lnkRemote = New System.Windows.Forms.LinkLabel
        Me.lnk94x = New System.Windows.Forms.LinkLabel
        Me.lnkVALSANEX = New System.Windows.Forms.LinkLabel
        Me.pnlJoe.SuspendLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCustomerData
        '
        Me.lblCustomerData.Location = New System.Drawing.Point(220, 108)
        Me.lblCustomerData.Name = "lblCustomerData"
        Me.lblCustomerData.Size = New System.Drawing.Size(68, 13)
        Me.lblCustomerData.TabIndex = 14
        Me.lblCustomerData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnk
        '
        Me.lnk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnk.Location = New System.Drawing.Point(92, 194)
        Me.lnk.Name = "lnk"
        Me.lnk.Size = New System.Drawing.Size(124, 14)
        Me.lnk.TabIndex = 1
        Me.lnk.TabStop = True
        Me.lnk.Text = "www.renbetix.example"
        Me.lnk.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblVersionData
        '
        Me.lblVersionData.Location = New System.Drawing.Point(152, 76)
        Me.lblVersionData.Name = "lblVersionData"
        Me.lblVersionData.Size = New System.Drawing.Size(136, 13)
        Me.lblVersionData.TabIndex = 14
        Me.lblVersionData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(92, 216)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(348, 1)
        Me.Panel1.TabIndex = 9
        '
        'lblCustomer
        '
        Me.lblCustomer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomer.Location = New System.Drawing.Point(92, 108)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(120, 13)
        Me.lblCustomer.TabIndex = 7
        Me.lblCustomer.Text = "Customer Number:"
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(92, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(268, 24)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "RenbeTix Payroll YYYY"
        '
        'lblRenbeTix
        '
        Me.lblRenbeTix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRenbeTix.Location = New System.Drawing.Point(93, 128)
        Me.lblRenbeTix.Name = "lblRenbeTix"
        Me.lblRenbeTix.Size = New System.Drawing.Size(324, 59)
        Me.lblRenbeTix.TabIndex = 13
        '
        'lblMax
        '
        Me.lblMax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMax.Location = New System.Drawing.Point(92, 92)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(120, 13)
        Me.lblMax.TabIndex = 5
        Me.lblMax.Text = "Maximum Employees:"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(356, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 24)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lblEdition
        '
        Me.lblEdition.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEdition.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdition.Location = New System.Drawing.Point(92, 56)
        Me.lblEdition.Name = "lblEdition"
        Me.lblEdition.Size = New System.Drawing.Size(268, 16)
        Me.lblEdition.TabIndex = 2
        Me.lblEdition.Text = "Edition"
        '
        'lblCopyright
        '
        Me.lblCopyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(92, 224)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(364, 52)
        Me.lblCopyright.TabIndex = 11
        Me.lblCopyright.Text = "Copyright © 1995-2009 Sample Vendor Corp.  All product names are" & _
            " trademarks or registered trademarks of their respective companies."
        '
        'lblVersion
        '
        Me.lblVersion.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVersion.Location = New System.Drawing.Point(92, 76)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(56, 13)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "Version:"
        '
        'lblMaxData
        '
        Me.lblMaxData.Location = New System.Drawing.Point(220, 92)
        Me.lblMaxData.Name = "lblMaxData"
        Me.lblMaxData.Size = New System.Drawing.Size(68, 13)
        Me.lblMaxData.TabIndex = 14
        Me.lblMaxData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlJoe
        '
        Me.pnlJoe.Controls.Add(Me.lblKenneth)
        Me.pnlJoe.Controls.Add(Me.lblDebbe)
        Me.pnlJoe.Controls.Add(Me.lblOther)
        Me.pnlJoe.Controls.Add(Me.lblJoe)
        Me.pnlJoe.Controls.Add(Me.lblLead)
        Me.pnlJoe.Location = New System.Drawing.Point(68, 387)
        Me.pnlJoe.Name = "pnlJoe"
        Me.pnlJoe.Size = New System.Drawing.Size(372, 224)
        Me.pnlJoe.TabIndex = 15
        Me.pnlJoe.Visible = False
        '
        'lblKenneth
        '
        Me.lblKenneth.AutoSize = True
        Me.lblKenneth.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKenneth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKenneth.Location = New System.Drawing.Point(65, 145)
        Me.lblKenneth.Name = "lblKenneth"
        Me.lblKenneth.Size = New System.Drawing.Size(204, 29)
        Me.lblKenneth.TabIndex = 4
        Me.lblKenneth.Text = "Sam Placeholder"
        Me.lblKenneth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDebbe
        '
        Me.lblDebbe.AutoSize = True
        Me.lblDebbe.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebbe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDebbe.Location = New System.Drawing.Point(65, 114)
        Me.lblDebbe.Name = "lblDebbe"
        Me.lblDebbe.Size = New System.Drawing.Size(172, 29)
        Me.lblDebbe.TabIndex = 3
        Me.lblDebbe.Text = "Pat Example"
        Me.lblDebbe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOther
        '
        Me.lblOther.AutoSize = True
        Me.lblOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOther.Location = New System.Drawing.Point(24, 90)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(120, 20)
        Me.lblOther.TabIndex = 2
        Me.lblOther.Text = "Programmers:"
        Me.lblOther.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblJoe
        '
        Me.lblJoe.AutoSize = True
        Me.lblJoe.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJoe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJoe.Location = New System.Drawing.Point(65, 37)
        Me.lblJoe.Name = "lblJoe"
        Me.lblJoe.Size = New System.Drawing.Size(140, 29)
        Me.lblJoe.TabIndex = 1
        Me.lblJoe.Text = "Chris Sample"
        Me.lblJoe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLead
        '
        Me.lblLead.AutoSize = True
        Me.lblLead.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLead.Location = New System.Drawing.Point(24, 16)
        Me.lblLead.Name = "lblLead"
        Me.lblLead.Size = New System.Drawing.Size(156, 20)
        Me.lblLead.TabIndex = 0
        Me.lblLead.Text = "Lead Programmer:"
        Me.lblLead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pic
        '
        Me.pic.Image = My.Resources.Resources._2009_IconImage
        Me.pic.Location = New System.Drawing.Point(20, 28)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(48, 48)
        Me.pic.TabIndex = 18
        Me.pic.TabStop = False
        '
        'lnkRemote
        '
        Me.lnkRemote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRemote.Location = New System.Drawing.Point(275, 194)
        Me.lnkRemote.Name = "lnkRemote"
        Me.lnkRemote.Size = New System.Drawing.Size(165, 20)
        Me.lnkRemote.TabIndex = 20
        Me.lnkRemote.TabStop = True
        Me.lnkRemote.Text = "Check Remote Service"
        Me.lnkRemote.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lnk94x
        '
        Me.lnk94x.Location = New System.Drawing.Point(275, 174)
        Me.lnk94x.Name = "lnk94x"
        Me.lnk94x.Size = New System.Drawing.Size(165, 20)
        Me.lnk94x.TabIndex = 21
        Me.lnk94x.TabStop = True
        Me.lnk94x.Text = "Check Efile Service"
        Me.lnk94x.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lnkVALSANEX
        '
        Me.lnkVALSANEX.Location = New System.Drawing.Point(275, 154)
        Me.lnkVALSANEX.Name = "lnkVALSANEX"
        Me.lnkVALSANEX.Size = New System.Drawing.Size(165, 20)
        Me.lnkVALSANEX.TabIndex = 22
        Me.lnkVALSANEX.TabStop = True
        Me.lnkVALSANEX.Text = "Check Time-on-Line Service"
        Me.lnkVALSANEX.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(476, 298)
        Me.Controls.Add(Me.lnkVALSANEX)
        Me.Controls.Add(Me.lnk94x)
        Me.Controls.Add(Me.pnlJoe)
        Me.Controls.Add(Me.lnkRemote)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.lblVersionData)
        Me.Controls.Add(Me.lblCustomerData)
        Me.Controls.Add(Me.lblMaxData)
        Me.Controls.Add(Me.lblRenbeTix)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lnk)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblCustomer)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblEdition)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " About"
        Me.pnlJoe.ResumeLayout(False)
        Me.pnlJoe.PerformLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
