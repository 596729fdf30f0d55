Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_W2_Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents nudDistance As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents chkControlNumber As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpControlNumber As System.Windows.Forms.GroupBox
    Friend WithEvents grpDistance As System.Windows.Forms.GroupBox
    Friend WithEvents lblDistanceVerbiage As System.Windows.Forms.Label
    Friend WithEvents grpPositions As System.Windows.Forms.GroupBox
    Friend WithEvents lblPos11 As System.Windows.Forms.Label
    Friend WithEvents lblPos01 As System.Windows.Forms.Label
    Friend WithEvents lblPos10 As System.Windows.Forms.Label
    Friend WithEvents lblPos00 As System.Windows.Forms.Label
    Friend WithEvents lblPositions As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
Me.nudDistance = New System.Windows.Forms.NumericUpDown
Me.lblDistance = New System.Windows.Forms.Label
Me.chkControlNumber = New System.Windows.Forms.CheckBox
Me.btnHelp = New System.Windows.Forms.Button
Me.btnCancel = New System.Windows.Forms.Button
Me.btnOK = New System.Windows.Forms.Button
Me.grpControlNumber = New System.Windows.Forms.GroupBox
Me.grpDistance = New System.Windows.Forms.GroupBox
Me.lblDistanceVerbiage = New System.Windows.Forms.Label
Me.grpPositions = New System.Windows.Forms.GroupBox
Me.lblPos11 = New System.Windows.Forms.Label
Me.lblPos01 = New System.Windows.Forms.Label
Me.lblPos10 = New System.Windows.Forms.Label
Me.lblPos00 = New System.Windows.Forms.Label
Me.lblPositions = New System.Windows.Forms.Label
CType(Me.nudDistance, System.ComponentModel.ISupportInitialize).BeginInit()
Me.grpControlNumber.SuspendLayout()
Me.grpDistance.SuspendLayout()
Me.grpPositions.SuspendLayout()
Me.SuspendLayout()
'
'nudDistance
'
Me.nudDistance.Location = New System.Drawing.Point(73, 72)
Me.nudDistance.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
Me.nudDistance.Name = "nudDistance"
Me.nudDistance.Size = New System.Drawing.Size(56, 20)
Me.nudDistance.TabIndex = 2
'
'lblDistance
'
Me.lblDistance.AutoSize = True
Me.lblDistance.FlatStyle = System.Windows.Forms.FlatStyle.System
Me.lblDistance.Location = New System.Drawing.Point(15, 74)
Me.lblDistance.Name = "lblDistance"
Me.lblDistance.Size = New System.Drawing.Size(52, 13)
Me.lblDistance.TabIndex = 1
Me.lblDistance.Text = "Distance:"
'
'chkControlNumber
'
Me.chkControlNumber.AutoSize = True
Me.chkControlNumber.Location = New System.Drawing.Point(15, 20)
Me.chkControlNumber.Name = "chkControlNumber"
Me.chkControlNumber.Size = New System.Drawing.Size(155, 17)
Me.chkControlNumber.TabIndex = 0
Me.chkControlNumber.Text = "Include the control number."
'
'btnHelp
'
Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
Me.btnHelp.Location = New System.Drawing.Point(287, 80)
Me.btnHelp.Name = "btnHelp"
Me.btnHelp.Size = New System.Drawing.Size(96, 24)
Me.btnHelp.TabIndex = 5
Me.btnHelp.Text = "Help"
'
'btnCancel
'
Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
Me.btnCancel.Location = New System.Drawing.Point(287, 48)
Me.btnCancel.Name = "btnCancel"
Me.btnCancel.Size = New System.Drawing.Size(96, 24)
Me.btnCancel.TabIndex = 4
Me.btnCancel.Text = "Cancel"
'
'btnOK
'
Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
Me.btnOK.Location = New System.Drawing.Point(287, 16)
Me.btnOK.Name = "btnOK"
Me.btnOK.Size = New System.Drawing.Size(96, 24)
Me.btnOK.TabIndex = 3
Me.btnOK.Text = "OK"
'
'grpControlNumber
'
Me.grpControlNumber.Controls.Add(Me.chkControlNumber)
Me.grpControlNumber.Location = New System.Drawing.Point(18, 12)
Me.grpControlNumber.Name = "grpControlNumber"
Me.grpControlNumber.Size = New System.Drawing.Size(248, 52)
Me.grpControlNumber.TabIndex = 0
Me.grpControlNumber.TabStop = False
Me.grpControlNumber.Text = "Control Number"
'
'grpDistance
'
Me.grpDistance.Controls.Add(Me.lblDistanceVerbiage)
Me.grpDistance.Controls.Add(Me.lblDistance)
Me.grpDistance.Controls.Add(Me.nudDistance)
Me.grpDistance.Location = New System.Drawing.Point(18, 70)
Me.grpDistance.Name = "grpDistance"
Me.grpDistance.Size = New System.Drawing.Size(248, 105)
Me.grpDistance.TabIndex = 1
Me.grpDistance.TabStop = False
Me.grpDistance.Text = "Inter-Form Distance"
'
'lblDistanceVerbiage
'
Me.lblDistanceVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
Me.lblDistanceVerbiage.Location = New System.Drawing.Point(15, 20)
Me.lblDistanceVerbiage.Name = "lblDistanceVerbiage"
Me.lblDistanceVerbiage.Size = New System.Drawing.Size(215, 50)
Me.lblDistanceVerbiage.TabIndex = 0
Me.lblDistanceVerbiage.Text = "Distance between the bottom of the top form and the top of the bottom form when fi" & _
"lling-in blank 2-up forms."
'
'grpPositions
'
Me.grpPositions.Controls.Add(Me.lblPos11)
Me.grpPositions.Controls.Add(Me.lblPos01)
Me.grpPositions.Controls.Add(Me.lblPos10)
Me.grpPositions.Controls.Add(Me.lblPos00)
Me.grpPositions.Controls.Add(Me.lblPositions)
Me.grpPositions.Location = New System.Drawing.Point(18, 181)
Me.grpPositions.Name = "grpPositions"
Me.grpPositions.Size = New System.Drawing.Size(248, 80)
Me.grpPositions.TabIndex = 2
Me.grpPositions.TabStop = False
Me.grpPositions.Text = "4-Up Postions"
'
'lblPos11
'
Me.lblPos11.AllowDrop = True
Me.lblPos11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblPos11.Location = New System.Drawing.Point(213, 44)
Me.lblPos11.Name = "lblPos11"
Me.lblPos11.Size = New System.Drawing.Size(20, 24)
Me.lblPos11.TabIndex = 7
Me.lblPos11.Text = "2"
Me.lblPos11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblPos01
'
Me.lblPos01.AllowDrop = True
Me.lblPos01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblPos01.Location = New System.Drawing.Point(189, 44)
Me.lblPos01.Name = "lblPos01"
Me.lblPos01.Size = New System.Drawing.Size(20, 24)
Me.lblPos01.TabIndex = 6
Me.lblPos01.Text = "C"
Me.lblPos01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblPos10
'
Me.lblPos10.AllowDrop = True
Me.lblPos10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblPos10.Location = New System.Drawing.Point(213, 16)
Me.lblPos10.Name = "lblPos10"
Me.lblPos10.Size = New System.Drawing.Size(20, 24)
Me.lblPos10.TabIndex = 5
Me.lblPos10.Text = "2"
Me.lblPos10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblPos00
'
Me.lblPos00.AllowDrop = True
Me.lblPos00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblPos00.Location = New System.Drawing.Point(189, 16)
Me.lblPos00.Name = "lblPos00"
Me.lblPos00.Size = New System.Drawing.Size(20, 24)
Me.lblPos00.TabIndex = 4
Me.lblPos00.Text = "B"
Me.lblPos00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblPositions
'
Me.lblPositions.FlatStyle = System.Windows.Forms.FlatStyle.System
Me.lblPositions.Location = New System.Drawing.Point(15, 20)
Me.lblPositions.Name = "lblPositions"
Me.lblPositions.Size = New System.Drawing.Size(168, 50)
Me.lblPositions.TabIndex = 0
Me.lblPositions.Text = "Relative position of the different copies when printing the employee's copy of 4-u" & _
"p forms."
'
'frmRxTX_US_W2_Options
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(402, 275)
Me.Controls.Add(Me.grpPositions)
Me.Controls.Add(Me.grpDistance)
Me.Controls.Add(Me.grpControlNumber)
Me.Controls.Add(Me.btnHelp)
Me.Controls.Add(Me.btnCancel)
Me.Controls.Add(Me.btnOK)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
Me.Name = "frmRxTX_US_W2_Options"
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = " Form W-2 Printing Options"
CType(Me.nudDistance, System.ComponentModel.ISupportInitialize).EndInit()
Me.grpControlNumber.ResumeLayout(False)
Me.grpControlNumber.PerformLayout()
Me.grpDistance.ResumeLayout(False)
Me.grpDistance.PerformLayout()
Me.grpPositions.ResumeLayout(False)
Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
