Namespace RenbeTix
Partial Class frmCkPrintDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCkPrintDialog))
        Me.CheckImage = New System.Windows.Forms.PictureBox
        Me.btnYes = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.btnAll = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblNow = New System.Windows.Forms.Label
        CType(Me.CheckImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckImage
        '
        Me.CheckImage.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
        Me.CheckImage.Location = New System.Drawing.Point(28, 20)
        Me.CheckImage.Name = "pic"
        Me.CheckImage.Size = New System.Drawing.Size(40, 40)
        Me.CheckImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.CheckImage.TabIndex = 0
        Me.CheckImage.TabStop = False
        '
        'btnYes
        '
        Me.btnYes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnYes.Location = New System.Drawing.Point(40, 124)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(96, 24)
        Me.btnYes.TabIndex = 1
        Me.btnYes.Text = "Yes"
        '
        'btnNo
        '
        Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNo.Location = New System.Drawing.Point(248, 124)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(96, 24)
        Me.btnNo.TabIndex = 2
        Me.btnNo.Text = "No"
        '
        'btnAll
        '
        Me.btnAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAll.Location = New System.Drawing.Point(144, 124)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(96, 24)
        Me.btnAll.TabIndex = 3
        Me.btnAll.Text = "Yes to All"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(352, 124)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'lblNow
        '
        Me.lblNow.Location = New System.Drawing.Point(92, 24)
        Me.lblNow.Name = "lblNow"
        Me.lblNow.Size = New System.Drawing.Size(356, 80)
        Me.lblNow.TabIndex = 5
        '
        'frmCkPrintDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 176)
        Me.Controls.Add(Me.lblNow)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAll)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.CheckImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkPrintDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Print Check"
        CType(Me.CheckImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckImage As System.Windows.Forms.PictureBox
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblNow As System.Windows.Forms.Label
End Class
End Namespace
