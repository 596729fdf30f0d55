<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCkEdit_ImportOverwrite
    Inherits System.Windows.Forms.Form

    'Form ber√ºhren ob laufender Klasse Dispose, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benºtigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblProblem As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdoOverwrite As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNewName As System.Windows.Forms.RadioButton
    '
    '<Designer-Daten
    'Das folgende Verfahren wird vom Windows Form-Designer benºtigt.dieses Verfahren kann mit dem Windows Form-Designer modifiziert werden.  
    'Das Bearbeiten mit dem Code-Editor ist nicht m•glich.Bearbeiten Sie das Verfahren mit dem
    'Windows Form-Designer.
    '>
    <System.Diagnostics.DebuggerStepThrough()> _
     Private Sub InitializeComponent()
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblProblem = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.rdoOverwrite = New System.Windows.Forms.RadioButton
        Me.rdoNewName = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(116, 108)
        Me.txtName.MaxLength = 30
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(188, 20)
        Me.txtName.TabIndex = 9
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(48, 112)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(64, 16)
        Me.lblName.TabIndex = 8
        Me.lblName.Text = "New Name:"
        '
        'lblProblem
        '
        Me.lblProblem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProblem.Location = New System.Drawing.Point(16, 16)
        Me.lblProblem.Name = "lblProblem"
        Me.lblProblem.Size = New System.Drawing.Size(396, 28)
        Me.lblProblem.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(312, 148)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(208, 148)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        '
        'rdoOverwrite
        '
        Me.rdoOverwrite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOverwrite.Location = New System.Drawing.Point(28, 56)
        Me.rdoOverwrite.Name = "rdoOverwrite"
        Me.rdoOverwrite.Size = New System.Drawing.Size(380, 20)
        Me.rdoOverwrite.TabIndex = 12
        Me.rdoOverwrite.Text = "Replace the existing check style."
        '
        'rdoNewName
        '
        Me.rdoNewName.Checked = True
        Me.rdoNewName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNewName.Location = New System.Drawing.Point(28, 84)
        Me.rdoNewName.Name = "rdoNewName"
        Me.rdoNewName.Size = New System.Drawing.Size(380, 20)
        Me.rdoNewName.TabIndex = 13
        Me.rdoNewName.TabStop = True
        Me.rdoNewName.Text = "Save the imported check style with a new name."
        '
        'frmCkEdit_ImportOverwrite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(430, 188)
        Me.Controls.Add(Me.rdoNewName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.rdoOverwrite)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblProblem)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkEdit_ImportOverwrite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Import Check Style"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
