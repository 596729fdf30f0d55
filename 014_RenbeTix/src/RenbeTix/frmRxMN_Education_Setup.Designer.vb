Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxMN_Education_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
                components.Dispose()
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
        Me.rdoSortCourse = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.rdoSortExpire = New System.Windows.Forms.RadioButton
        Me.rdoSortComplete = New System.Windows.Forms.RadioButton
        Me.rdoSortStart = New System.Windows.Forms.RadioButton
        Me.rdoSortEmployee = New System.Windows.Forms.RadioButton
        Me.chkIncludeExpire = New System.Windows.Forms.CheckBox
        Me.chkIncludeComplete = New System.Windows.Forms.CheckBox
        Me.chkIncludeStart = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(268, 248)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 21
        Me.btnHelp.Text = "Help"
        '
        'rdoSortCourse
        '
        Me.rdoSortCourse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortCourse.Location = New System.Drawing.Point(44, 136)
        Me.rdoSortCourse.Name = "rdoSortCourse"
        Me.rdoSortCourse.Size = New System.Drawing.Size(272, 20)
        Me.rdoSortCourse.TabIndex = 15
        Me.rdoSortCourse.Text = "Sort by course."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(164, 248)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(60, 248)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        '
        'rdoSortExpire
        '
        Me.rdoSortExpire.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortExpire.Location = New System.Drawing.Point(44, 208)
        Me.rdoSortExpire.Name = "rdoSortExpire"
        Me.rdoSortExpire.Size = New System.Drawing.Size(272, 20)
        Me.rdoSortExpire.TabIndex = 18
        Me.rdoSortExpire.Text = "Sort by course expiration date."
        '
        'rdoSortComplete
        '
        Me.rdoSortComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortComplete.Location = New System.Drawing.Point(44, 184)
        Me.rdoSortComplete.Name = "rdoSortComplete"
        Me.rdoSortComplete.Size = New System.Drawing.Size(272, 20)
        Me.rdoSortComplete.TabIndex = 17
        Me.rdoSortComplete.Text = "Sort course completion date."
        '
        'rdoSortStart
        '
        Me.rdoSortStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortStart.Location = New System.Drawing.Point(44, 160)
        Me.rdoSortStart.Name = "rdoSortStart"
        Me.rdoSortStart.Size = New System.Drawing.Size(272, 20)
        Me.rdoSortStart.TabIndex = 16
        Me.rdoSortStart.Text = "Sort by course starting date."
        '
        'rdoSortEmployee
        '
        Me.rdoSortEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortEmployee.Location = New System.Drawing.Point(44, 112)
        Me.rdoSortEmployee.Name = "rdoSortEmployee"
        Me.rdoSortEmployee.Size = New System.Drawing.Size(272, 20)
        Me.rdoSortEmployee.TabIndex = 14
        Me.rdoSortEmployee.Text = "Sort by employee."
        '
        'chkIncludeExpire
        '
        Me.chkIncludeExpire.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeExpire.Location = New System.Drawing.Point(44, 72)
        Me.chkIncludeExpire.Name = "chkIncludeExpire"
        Me.chkIncludeExpire.Size = New System.Drawing.Size(300, 20)
        Me.chkIncludeExpire.TabIndex = 13
        Me.chkIncludeExpire.Text = "Include the date each course will expire."
        '
        'chkIncludeComplete
        '
        Me.chkIncludeComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeComplete.Location = New System.Drawing.Point(44, 48)
        Me.chkIncludeComplete.Name = "chkIncludeComplete"
        Me.chkIncludeComplete.Size = New System.Drawing.Size(300, 20)
        Me.chkIncludeComplete.TabIndex = 12
        Me.chkIncludeComplete.Text = "Include the date each course was completed."
        '
        'chkIncludeStart
        '
        Me.chkIncludeStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeStart.Location = New System.Drawing.Point(44, 24)
        Me.chkIncludeStart.Name = "chkIncludeStart"
        Me.chkIncludeStart.Size = New System.Drawing.Size(300, 20)
        Me.chkIncludeStart.TabIndex = 11
        Me.chkIncludeStart.Text = "Include the date each course was started."
        '
        'frmRxMN_Education_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(386, 292)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.rdoSortCourse)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdoSortExpire)
        Me.Controls.Add(Me.rdoSortComplete)
        Me.Controls.Add(Me.rdoSortStart)
        Me.Controls.Add(Me.rdoSortEmployee)
        Me.Controls.Add(Me.chkIncludeExpire)
        Me.Controls.Add(Me.chkIncludeComplete)
        Me.Controls.Add(Me.chkIncludeStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxMN_Education_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Education & Training Report Setup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents rdoSortCourse As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdoSortExpire As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSortComplete As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSortStart As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSortEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents chkIncludeExpire As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeComplete As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeStart As System.Windows.Forms.CheckBox
End Class
End Namespace
