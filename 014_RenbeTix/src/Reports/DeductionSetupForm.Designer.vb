Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DeductionSetupForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RpItem1 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem2 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Me.lblOTHER = New System.Windows.Forms.Label
        Me.lblWITHHOLDING = New System.Windows.Forms.Label
        Me.lblFICA = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.SecondDropBox = New RenbeTix.Controls.DropBox
        Me.FirstDropBox = New RenbeTix.Controls.DropBox
        Me.DeductionList = New System.Windows.Forms.ListBox
        Me.IncludeDedCheckBox = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblOTHER
        '
        Me.lblOTHER.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOTHER.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOTHER.Location = New System.Drawing.Point(273, 16)
        Me.lblOTHER.Name = "lblOTHER"
        Me.lblOTHER.Size = New System.Drawing.Size(58, 32)
        Me.lblOTHER.TabIndex = 4
        Me.lblOTHER.Text = "OTHER"
        Me.lblOTHER.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWITHHOLDING
        '
        Me.lblWITHHOLDING.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWITHHOLDING.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblWITHHOLDING.Location = New System.Drawing.Point(81, 16)
        Me.lblWITHHOLDING.Name = "lblWITHHOLDING"
        Me.lblWITHHOLDING.Size = New System.Drawing.Size(58, 32)
        Me.lblWITHHOLDING.TabIndex = 1
        Me.lblWITHHOLDING.Text = "FED   W/H "
        Me.lblWITHHOLDING.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFICA
        '
        Me.lblFICA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFICA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFICA.Location = New System.Drawing.Point(17, 16)
        Me.lblFICA.Name = "lblFICA"
        Me.lblFICA.Size = New System.Drawing.Size(58, 32)
        Me.lblFICA.TabIndex = 0
        Me.lblFICA.Text = "FICA"
        Me.lblFICA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(353, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(353, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(353, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'SecondDropBox
        '
        Me.SecondDropBox.AllowDrop = True
        Me.SecondDropBox.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.SecondDropBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SecondDropBox.ColNumber = 3
        Me.SecondDropBox.LinNumber = 0
        Me.SecondDropBox.Location = New System.Drawing.Point(209, 16)
        Me.SecondDropBox.Multiline = True
        Me.SecondDropBox.Name = "drp2"
        Me.SecondDropBox.ReadOnly = True
        RpItem1.Abbreviation = ""
        RpItem1.ColNumber = 0
        RpItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem1.Id = 0
        RpItem1.IdItem = 0
        RpItem1.Index = 0
        RpItem1.LinNumber = 0
        RpItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.RpItem
        RpItem1.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem1.Title = ""
        Me.SecondDropBox.RpItem = RpItem1
        Me.SecondDropBox.Size = New System.Drawing.Size(58, 32)
        Me.SecondDropBox.TabIndex = 3
        Me.SecondDropBox.TabStop = False
        Me.SecondDropBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FirstDropBox
        '
        Me.FirstDropBox.AllowDrop = True
        Me.FirstDropBox.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.FirstDropBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FirstDropBox.ColNumber = 2
        Me.FirstDropBox.LinNumber = 0
        Me.FirstDropBox.Location = New System.Drawing.Point(145, 16)
        Me.FirstDropBox.Multiline = True
        Me.FirstDropBox.Name = "drp1"
        Me.FirstDropBox.ReadOnly = True
        RpItem2.Abbreviation = ""
        RpItem2.ColNumber = 0
        RpItem2.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem2.Id = 0
        RpItem2.IdItem = 0
        RpItem2.Index = 0
        RpItem2.LinNumber = 0
        RpItem2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.RpItem
        RpItem2.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem2.Title = ""
        Me.FirstDropBox.RpItem = RpItem2
        Me.FirstDropBox.Size = New System.Drawing.Size(58, 32)
        Me.FirstDropBox.TabIndex = 2
        Me.FirstDropBox.TabStop = False
        Me.FirstDropBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DeductionList
        '
        Me.DeductionList.Location = New System.Drawing.Point(17, 68)
        Me.DeductionList.Name = "lst"
        Me.DeductionList.Size = New System.Drawing.Size(312, 225)
        Me.DeductionList.TabIndex = 5
        '
        'IncludeDedCheckBox
        '
        Me.IncludeDedCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.IncludeDedCheckBox.Location = New System.Drawing.Point(17, 308)
        Me.IncludeDedCheckBox.Name = "chkDed"
        Me.IncludeDedCheckBox.Size = New System.Drawing.Size(360, 16)
        Me.IncludeDedCheckBox.TabIndex = 6
        Me.IncludeDedCheckBox.Text = "List deductions grouped in the 'Other' column on the certification page."
        '
        'DeductionSetupForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(468, 343)
        Me.Controls.Add(Me.lblOTHER)
        Me.Controls.Add(Me.lblWITHHOLDING)
        Me.Controls.Add(Me.lblFICA)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.SecondDropBox)
        Me.Controls.Add(Me.FirstDropBox)
        Me.Controls.Add(Me.DeductionList)
        Me.Controls.Add(Me.IncludeDedCheckBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTM_Certified_ProjSetup_Ded"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Certified Payroll Report Deduction Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOTHER As System.Windows.Forms.Label
    Friend WithEvents lblWITHHOLDING As System.Windows.Forms.Label
    Friend WithEvents lblFICA As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents SecondDropBox As RenbeTix.Controls.DropBox
    Friend WithEvents FirstDropBox As RenbeTix.Controls.DropBox
    Friend WithEvents DeductionList As System.Windows.Forms.ListBox
    Friend WithEvents IncludeDedCheckBox As System.Windows.Forms.CheckBox
End Class
End Namespace
