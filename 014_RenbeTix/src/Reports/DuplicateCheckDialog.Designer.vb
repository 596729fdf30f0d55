Namespace Reports
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Friend Class DuplicateCheckDialog
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private components As System.ComponentModel.IContainer

#Region " Form Controls Defined Here"

        Friend WithEvents lblNow As System.Windows.Forms.Label
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnAll As System.Windows.Forms.Button
        Friend WithEvents btnNo As System.Windows.Forms.Button
        Friend WithEvents btnYes As System.Windows.Forms.Button
        Friend WithEvents pic As System.Windows.Forms.PictureBox
#End Region

#Region " Windows Form Designer generated code "

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DuplicateCheckDialog))
            Me.lblNow = New System.Windows.Forms.Label
            Me.btnCancel = New System.Windows.Forms.Button
            Me.btnAll = New System.Windows.Forms.Button
            Me.btnNo = New System.Windows.Forms.Button
            Me.btnYes = New System.Windows.Forms.Button
            Me.pic = New System.Windows.Forms.PictureBox
            CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'lblNow
            '
            Me.lblNow.Location = New System.Drawing.Point(83, 28)
            Me.lblNow.Name = "lblNow"
            Me.lblNow.Size = New System.Drawing.Size(356, 80)
            Me.lblNow.TabIndex = 11
            '
            'btnCancel
            '
            Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnCancel.Location = New System.Drawing.Point(343, 128)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(96, 24)
            Me.btnCancel.TabIndex = 10
            Me.btnCancel.Text = "Cancel"
            '
            'btnAll
            '
            Me.btnAll.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnAll.Location = New System.Drawing.Point(135, 128)
            Me.btnAll.Name = "btnAll"
            Me.btnAll.Size = New System.Drawing.Size(96, 24)
            Me.btnAll.TabIndex = 9
            Me.btnAll.Text = "Yes to All"
            '
            'btnNo
            '
            Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnNo.Location = New System.Drawing.Point(239, 128)
            Me.btnNo.Name = "btnNo"
            Me.btnNo.Size = New System.Drawing.Size(96, 24)
            Me.btnNo.TabIndex = 8
            Me.btnNo.Text = "No"
            '
            'btnYes
            '
            Me.btnYes.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnYes.Location = New System.Drawing.Point(31, 128)
            Me.btnYes.Name = "btnYes"
            Me.btnYes.Size = New System.Drawing.Size(96, 24)
            Me.btnYes.TabIndex = 7
            Me.btnYes.Text = "Yes"
            '
            'pic
            '
            Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
            Me.pic.Location = New System.Drawing.Point(19, 24)
            Me.pic.Name = "pic"
            Me.pic.Size = New System.Drawing.Size(40, 40)
            Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
            Me.pic.TabIndex = 6
            Me.pic.TabStop = False
            '
            'frmRxCK_Check_PrintDialog
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(462, 172)
            Me.Controls.Add(Me.lblNow)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnAll)
            Me.Controls.Add(Me.btnNo)
            Me.Controls.Add(Me.btnYes)
            Me.Controls.Add(Me.pic)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmRxCK_Check_PrintDialog"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = " Print Check"
            CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

#End Region

    End Class
End Namespace
