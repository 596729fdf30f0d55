Namespace N09S
Partial Class frmWizardEmInactive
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
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label
    Friend WithEvents rdoActive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInactive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoArchive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRemove As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblVerbiage = New System.Windows.Forms.Label
        Me.rdoActive = New System.Windows.Forms.RadioButton
        Me.rdoInactive = New System.Windows.Forms.RadioButton
        Me.rdoArchive = New System.Windows.Forms.RadioButton
        Me.rdoRemove = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(336, 212)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(32, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(100, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Employee Name:"
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(136, 16)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(296, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.TabStop = False
        '
        'lblVerbiage
        '
        Me.lblVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage.Location = New System.Drawing.Point(32, 48)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(400, 16)
        Me.lblVerbiage.TabIndex = 2
        Me.lblVerbiage.Text = "This employee is marked as inactive.  What would you like to do?"
        '
        'rdoActive
        '
        Me.rdoActive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoActive.Location = New System.Drawing.Point(32, 80)
        Me.rdoActive.Name = "rdoActive"
        Me.rdoActive.Size = New System.Drawing.Size(400, 16)
        Me.rdoActive.TabIndex = 3
        Me.rdoActive.Text = "Active"
        '
        'rdoInactive
        '
        Me.rdoInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive.Location = New System.Drawing.Point(32, 108)
        Me.rdoInactive.Name = "rdoInactive"
        Me.rdoInactive.Size = New System.Drawing.Size(400, 16)
        Me.rdoInactive.TabIndex = 4
        Me.rdoInactive.Text = "Inactive"
        '
        'rdoArchive
        '
        Me.rdoArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive.Location = New System.Drawing.Point(32, 136)
        Me.rdoArchive.Name = "rdoArchive"
        Me.rdoArchive.Size = New System.Drawing.Size(400, 16)
        Me.rdoArchive.TabIndex = 5
        Me.rdoArchive.Text = "Archive"
        '
        'rdoRemove
        '
        Me.rdoRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRemove.Location = New System.Drawing.Point(32, 164)
        Me.rdoRemove.Name = "rdoRemove"
        Me.rdoRemove.Size = New System.Drawing.Size(400, 16)
        Me.rdoRemove.TabIndex = 6
        Me.rdoRemove.Text = "Remove"
        '
        'frmWizardEmInactive
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 270)
        Me.Controls.Add(Me.rdoRemove)
        Me.Controls.Add(Me.rdoArchive)
        Me.Controls.Add(Me.rdoInactive)
        Me.Controls.Add(Me.rdoActive)
        Me.Controls.Add(Me.lblVerbiage)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmWizardEmInactive"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Inactive Employee"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
