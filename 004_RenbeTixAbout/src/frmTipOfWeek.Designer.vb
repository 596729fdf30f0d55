<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTipOfWeek
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents lblSeeAlso As System.Windows.Forms.Label
    Friend WithEvents lnk As System.Windows.Forms.LinkLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTipOfWeek))
        Me.pic = New System.Windows.Forms.PictureBox
        Me.lblData = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.chk = New System.Windows.Forms.CheckBox
        Me.lblSeeAlso = New System.Windows.Forms.Label
        Me.lnk = New System.Windows.Forms.LinkLabel
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.SystemColors.Window
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
        Me.pic.Location = New System.Drawing.Point(16, 16)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(312, 172)
        Me.pic.TabIndex = 4
        Me.pic.TabStop = False
        '
        'lblData
        '
        Me.lblData.BackColor = System.Drawing.SystemColors.Window
        Me.lblData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblData.Location = New System.Drawing.Point(88, 28)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(224, 124)
        Me.lblData.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(344, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(344, 48)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "&Next"
        '
        'btnPrevious
        '
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(344, 80)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
        Me.btnPrevious.TabIndex = 2
        Me.btnPrevious.Text = "&Previous"
        '
        'chk
        '
        Me.chk.Checked = True
        Me.chk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk.Location = New System.Drawing.Point(16, 200)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(212, 16)
        Me.chk.TabIndex = 6
        Me.chk.Text = "Show tip at startup"
        '
        'lblSeeAlso
        '
        Me.lblSeeAlso.BackColor = System.Drawing.SystemColors.Window
        Me.lblSeeAlso.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSeeAlso.Location = New System.Drawing.Point(35, 172)
        Me.lblSeeAlso.Name = "lblSeeAlso"
        Me.lblSeeAlso.Size = New System.Drawing.Size(48, 16)
        Me.lblSeeAlso.TabIndex = 4
        Me.lblSeeAlso.Text = "See also:"
        Me.lblSeeAlso.Visible = False
        '
        'lnk
        '
        Me.lnk.BackColor = System.Drawing.SystemColors.Window
        Me.lnk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnk.Location = New System.Drawing.Point(88, 172)
        Me.lnk.Name = "lnk"
        Me.lnk.Size = New System.Drawing.Size(232, 16)
        Me.lnk.TabIndex = 5
        Me.lnk.TabStop = True
        Me.lnk.Text = "???"
        Me.lnk.Visible = False
        '
        'frmTipOfWeek
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(454, 240)
        Me.Controls.Add(Me.lnk)
        Me.Controls.Add(Me.lblSeeAlso)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.chk)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTipOfWeek"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Tip of the Week"
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
