<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RepeatButton
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tmr As System.Windows.Forms.Timer
    Friend WithEvents btn As System.Windows.Forms.Button
    Friend WithEvents grpUp As System.Windows.Forms.GroupBox
    Friend WithEvents grpDown As System.Windows.Forms.GroupBox
    Friend WithEvents grpLeft As System.Windows.Forms.GroupBox
    Friend WithEvents grpRight As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RepeatButton))
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.btn = New System.Windows.Forms.Button
        Me.grpUp = New System.Windows.Forms.GroupBox
        Me.grpDown = New System.Windows.Forms.GroupBox
        Me.grpLeft = New System.Windows.Forms.GroupBox
        Me.grpRight = New System.Windows.Forms.GroupBox
        Me.SuspendLayout()
        '
        'tmr
        '
        Me.tmr.Interval = 20
        '
        'btn
        '
        Me.btn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btn.Location = New System.Drawing.Point(0, 0)
        Me.btn.Name = "btn"
        Me.btn.Size = New System.Drawing.Size(20, 20)
        Me.btn.TabIndex = 0
        '
        'grpUp
        '
        Me.grpUp.BackgroundImage = CType(resources.GetObject("grpUp.BackgroundImage"), System.Drawing.Image)
        Me.grpUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.grpUp.Location = New System.Drawing.Point(24, 8)
        Me.grpUp.Name = "grpUp"
        Me.grpUp.Size = New System.Drawing.Size(16, 20)
        Me.grpUp.TabIndex = 1
        Me.grpUp.TabStop = False
        '
        'grpDown
        '
        Me.grpDown.BackgroundImage = CType(resources.GetObject("grpDown.BackgroundImage"), System.Drawing.Image)
        Me.grpDown.Location = New System.Drawing.Point(60, 8)
        Me.grpDown.Name = "grpDown"
        Me.grpDown.Size = New System.Drawing.Size(16, 20)
        Me.grpDown.TabIndex = 2
        Me.grpDown.TabStop = False
        '
        'grpLeft
        '
        Me.grpLeft.BackgroundImage = CType(resources.GetObject("grpLeft.BackgroundImage"), System.Drawing.Image)
        Me.grpLeft.Location = New System.Drawing.Point(24, 44)
        Me.grpLeft.Name = "grpLeft"
        Me.grpLeft.Size = New System.Drawing.Size(16, 20)
        Me.grpLeft.TabIndex = 3
        Me.grpLeft.TabStop = False
        '
        'grpRight
        '
        Me.grpRight.BackgroundImage = CType(resources.GetObject("grpRight.BackgroundImage"), System.Drawing.Image)
        Me.grpRight.Location = New System.Drawing.Point(60, 44)
        Me.grpRight.Name = "grpRight"
        Me.grpRight.Size = New System.Drawing.Size(16, 20)
        Me.grpRight.TabIndex = 4
        Me.grpRight.TabStop = False
        '
        'RepeatButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpRight)
        Me.Controls.Add(Me.grpLeft)
        Me.Controls.Add(Me.grpDown)
        Me.Controls.Add(Me.grpUp)
        Me.Controls.Add(Me.btn)
        Me.Name = "RepeatButton"
        Me.Size = New System.Drawing.Size(20, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
