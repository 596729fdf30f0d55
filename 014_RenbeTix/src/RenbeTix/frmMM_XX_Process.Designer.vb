Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMM_XX_Process
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnCompanies As System.Windows.Forms.Button
    Friend WithEvents btnTransmitter As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnCompanies = New System.Windows.Forms.Button()
        Me.btnTransmitter = New System.Windows.Forms.Button()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(12, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(456, 16)
        Me.lblTitle.TabIndex = 0
        '
        'lblPeriod
        '
        Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPeriod.Location = New System.Drawing.Point(12, 32)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(456, 16)
        Me.lblPeriod.TabIndex = 1
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.Location = New System.Drawing.Point(12, 56)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(456, 16)
        Me.lblState.TabIndex = 2
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(12, 84)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(40, 16)
        Me.lblFile.TabIndex = 3
        Me.lblFile.Text = "File:"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(56, 80)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(380, 20)
        Me.txtFile.TabIndex = 4
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowse.Location = New System.Drawing.Point(440, 79)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(28, 22)
        Me.btnBrowse.TabIndex = 5
        Me.btnBrowse.Text = "..."
        '
        'btnCompanies
        '
        Me.btnCompanies.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCompanies.Location = New System.Drawing.Point(12, 116)
        Me.btnCompanies.Name = "btnCompanies"
        Me.btnCompanies.Size = New System.Drawing.Size(140, 24)
        Me.btnCompanies.TabIndex = 6
        Me.btnCompanies.Text = "Companies..."
        '
        'btnTransmitter
        '
        Me.btnTransmitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTransmitter.Location = New System.Drawing.Point(160, 116)
        Me.btnTransmitter.Name = "btnTransmitter"
        Me.btnTransmitter.Size = New System.Drawing.Size(140, 24)
        Me.btnTransmitter.TabIndex = 7
        Me.btnTransmitter.Text = "Transmitter Setup..."
        '
        'btnCreate
        '
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreate.Location = New System.Drawing.Point(12, 156)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(84, 24)
        Me.btnCreate.TabIndex = 8
        Me.btnCreate.Text = "Create File"
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(104, 156)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(84, 24)
        Me.btnView.TabIndex = 9
        Me.btnView.Text = "View File"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(292, 156)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(84, 24)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(384, 156)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(84, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'frmMM_XX_Process
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 192)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnCompanies)
        Me.Controls.Add(Me.btnTransmitter)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMM_XX_Process"
        Me.Text = " Electronic File Processing - State Unemployment Wages"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
