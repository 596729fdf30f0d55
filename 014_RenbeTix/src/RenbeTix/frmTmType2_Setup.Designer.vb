Namespace RenbeTix

Partial Public Class frmTmType2_Setup
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If (Not (components Is Nothing)) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
   Friend WithEvents lblColumns As System.Windows.Forms.Label
   Friend WithEvents drp7 As RenbeTix.Controls.DropBox
   Friend WithEvents drp6 As RenbeTix.Controls.DropBox
   Friend WithEvents drp5 As RenbeTix.Controls.DropBox
   Friend WithEvents drp4 As RenbeTix.Controls.DropBox
   Friend WithEvents drp3 As RenbeTix.Controls.DropBox
   Friend WithEvents drp2 As RenbeTix.Controls.DropBox
   Friend WithEvents drp1 As RenbeTix.Controls.DropBox
   Friend WithEvents lblHeading As System.Windows.Forms.Label
   Friend WithEvents drp0 As RenbeTix.Controls.DropBox
   Friend WithEvents btnHelp As System.Windows.Forms.Button
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents btnClear As System.Windows.Forms.Button
   Friend WithEvents btnOK As System.Windows.Forms.Button
   Friend WithEvents lblHourly As System.Windows.Forms.Label
   Friend WithEvents lstHourly As System.Windows.Forms.ListBox
   Friend WithEvents lstAmount As System.Windows.Forms.ListBox
   Friend WithEvents lblAmount As System.Windows.Forms.Label
   Friend WithEvents grpDays As System.Windows.Forms.GroupBox
   Friend WithEvents nud As System.Windows.Forms.NumericUpDown
   Friend WithEvents lblDays As System.Windows.Forms.Label
   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Dim clsRpItem1 As New clsRpItem
      Dim clsRpItem2 As New clsRpItem
      Dim clsRpItem3 As New clsRpItem
      Dim clsRpItem4 As New clsRpItem
      Dim clsRpItem5 As New clsRpItem
      Dim clsRpItem6 As New clsRpItem
      Dim clsRpItem7 As New clsRpItem
      Dim clsRpItem8 As New clsRpItem
      Me.lblHourly = New System.Windows.Forms.Label
      Me.lstHourly = New System.Windows.Forms.ListBox
      Me.nudColumns = New System.Windows.Forms.NumericUpDown
      Me.lblColumns = New System.Windows.Forms.Label
      Me.drp7 = New RenbeTix.Controls.DropBox
      Me.drp6 = New RenbeTix.Controls.DropBox
      Me.drp5 = New RenbeTix.Controls.DropBox
      Me.drp4 = New RenbeTix.Controls.DropBox
      Me.drp3 = New RenbeTix.Controls.DropBox
      Me.drp2 = New RenbeTix.Controls.DropBox
      Me.drp1 = New RenbeTix.Controls.DropBox
      Me.lblHeading = New System.Windows.Forms.Label
      Me.drp0 = New RenbeTix.Controls.DropBox
      Me.btnHelp = New System.Windows.Forms.Button
      Me.btnCancel = New System.Windows.Forms.Button
      Me.btnClear = New System.Windows.Forms.Button
      Me.btnOK = New System.Windows.Forms.Button
      Me.lstAmount = New System.Windows.Forms.ListBox
      Me.lblAmount = New System.Windows.Forms.Label
      Me.grpDays = New System.Windows.Forms.GroupBox
      Me.nud = New System.Windows.Forms.NumericUpDown
      Me.lblDays = New System.Windows.Forms.Label
      CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.grpDays.SuspendLayout()
      CType(Me.nud, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      'lblHourly
      Me.lblHourly.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblHourly.Location = New System.Drawing.Point(20, 100)
      Me.lblHourly.Name = "lblHourly"
      Me.lblHourly.Size = New System.Drawing.Size(224, 16)
      Me.lblHourly.TabIndex = 11
      Me.lblHourly.Text = "Hourly / Piece-Work Incomes:"
      'lstHourly
      Me.lstHourly.Location = New System.Drawing.Point(16, 116)
      Me.lstHourly.Name = "lstHourly"
      Me.lstHourly.Size = New System.Drawing.Size(232, 173)
      Me.lstHourly.TabIndex = 12
      'nudColumns
      Me.nudColumns.Location = New System.Drawing.Point(448, 12)
      Me.nudColumns.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
      Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
      Me.nudColumns.Name = "nudColumns"
      Me.nudColumns.Size = New System.Drawing.Size(48, 20)
      Me.nudColumns.TabIndex = 2
      Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
      'lblColumns
      Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblColumns.Location = New System.Drawing.Point(396, 16)
      Me.lblColumns.Name = "lblColumns"
      Me.lblColumns.Size = New System.Drawing.Size(48, 16)
      Me.lblColumns.TabIndex = 1
      Me.lblColumns.Text = "Columns:"
      'drp7
      Me.drp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.drp7.ColNumber = 7
      Me.drp7.LinNumber = 0
      Me.drp7.Location = New System.Drawing.Point(436, 48)
      Me.drp7.Multiline = True
      Me.drp7.Name = "drp7"
      clsRpItem1.Abbreviation = ""
      clsRpItem1.ColNumber = 0
      clsRpItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.NoFamily
      clsRpItem1.Id = 0
      clsRpItem1.IdItem = 0
      clsRpItem1.Index = 0
      clsRpItem1.LinNumber = 0
      clsRpItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.NoIdentifier
      clsRpItem1.Status = RenbeTix.Support.cEnum.Status.NoStatus
      clsRpItem1.Title = ""
      Me.drp7.RpItem = clsRpItem1
      Me.drp7.Size = New System.Drawing.Size(58, 36)
      Me.drp7.TabIndex = 10
      Me.drp7.TabStop = False
      Me.drp7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      'drp6
      Me.drp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.drp6.ColNumber = 6
      Me.drp6.LinNumber = 0
      Me.drp6.Location = New System.Drawing.Point(376, 48)
      Me.drp6.Multiline = True
      Me.drp6.Name = "drp6"
      clsRpItem2.Abbreviation = ""
      clsRpItem2.ColNumber = 0
      clsRpItem2.Family = RenbeTix.Support.cEnum.RpItemFamily.NoFamily
      clsRpItem2.Id = 0
      clsRpItem2.IdItem = 0
      clsRpItem2.Index = 0
      clsRpItem2.LinNumber = 0
      clsRpItem2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.NoIdentifier
      clsRpItem2.Status = RenbeTix.Support.cEnum.Status.NoStatus
      clsRpItem2.Title = ""
      Me.drp6.RpItem = clsRpItem2
      Me.drp6.Size = New System.Drawing.Size(58, 36)
      Me.drp6.TabIndex = 9
      Me.drp6.TabStop = False
      Me.drp6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      'drp5
      Me.drp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.drp5.ColNumber = 5
      Me.drp5.LinNumber = 0
      Me.drp5.Location = New System.Drawing.Point(316, 48)
      Me.drp5.Multiline = True
      Me.drp5.Name = "drp5"
      clsRpItem3.Abbreviation = ""
      clsRpItem3.ColNumber = 0
      clsRpItem3.Family = RenbeTix.Support.cEnum.RpItemFamily.NoFamily
      clsRpItem3.Id = 0
      clsRpItem3.IdItem = 0
      clsRpItem3.Index = 0
      clsRpItem3.LinNumber = 0
      clsRpItem3.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.NoIdentifier
      clsRpItem3.Status = RenbeTix.Support.cEnum.Status.NoStatus
      clsRpItem3.Title = ""
      Me.drp5.RpItem = clsRpItem3
      Me.drp5.Size = New System.Drawing.Size(58, 36)
      Me.drp5.TabIndex = 8
      Me.drp5.TabStop = False
      Me.drp5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      'drp4
      Me.drp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.drp4.ColNumber = 4
      Me.drp4.LinNumber = 0
      Me.drp4.Location = New System.Drawing.Point(256, 48)
      Me.drp4.Multiline = True
      Me.drp4.Name = "drp4"
      clsRpItem4.Abbreviation = ""
      clsRpItem4.ColNumber = 0
      clsRpItem4.Family = RenbeTix.Support.cEnum.RpItemFamily.NoFamily
      clsRpItem4.Id = 0
      clsRpItem4.IdItem = 0
      clsRpItem4.Index = 0
      clsRpItem4.LinNumber = 0
      clsRpItem4.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.NoIdentifier
      clsRpItem4.Status = RenbeTix.Support.cEnum.Status.NoStatus
      clsRpItem4.Title = ""
      Me.drp4.RpItem = clsRpItem4
      Me.drp4.Size = New System.Drawing.Size(58, 36)
      Me.drp4.TabIndex = 7
      Me.drp4.TabStop = False
      Me.drp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      'drp3
      Me.drp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.drp3.ColNumber = 3
      Me.drp3.LinNumber = 0
      Me.drp3.Location = New System.Drawing.Point(196, 48)
      Me.drp3.Multiline = True
      Me.drp3.Name = "drp3"
      clsRpItem5.Abbreviation = ""
      clsRpItem5.ColNumber = 0
      clsRpItem5.Family = RenbeTix.Support.cEnum.RpItemFamily.NoFamily
      clsRpItem5.Id = 0
      clsRpItem5.IdItem = 0
      clsRpItem5.Index = 0
      clsRpItem5.LinNumber = 0
      clsRpItem5.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.NoIdentifier
      clsRpItem5.Status = RenbeTix.Support.cEnum.Status.NoStatus
      clsRpItem5.Title = ""
      Me.drp3.RpItem = clsRpItem5
      Me.drp3.Size = New System.Drawing.Size(58, 36)
      Me.drp3.TabIndex = 6
      Me.drp3.TabStop = False
      Me.drp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      'drp2
      Me.drp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.drp2.ColNumber = 2
      Me.drp2.LinNumber = 0
      Me.drp2.Location = New System.Drawing.Point(136, 48)
      Me.drp2.Multiline = True
      Me.drp2.Name = "drp2"
      clsRpItem6.Abbreviation = ""
      clsRpItem6.ColNumber = 0
      clsRpItem6.Family = RenbeTix.Support.cEnum.RpItemFamily.NoFamily
      clsRpItem6.Id = 0
      clsRpItem6.IdItem = 0
      clsRpItem6.Index = 0
      clsRpItem6.LinNumber = 0
      clsRpItem6.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.NoIdentifier
      clsRpItem6.Status = RenbeTix.Support.cEnum.Status.NoStatus
      clsRpItem6.Title = ""
      Me.drp2.RpItem = clsRpItem6
      Me.drp2.Size = New System.Drawing.Size(58, 36)
      Me.drp2.TabIndex = 5
      Me.drp2.TabStop = False
      Me.drp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      'drp1
      Me.drp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.drp1.ColNumber = 1
      Me.drp1.LinNumber = 0
      Me.drp1.Location = New System.Drawing.Point(76, 48)
      Me.drp1.Multiline = True
      Me.drp1.Name = "drp1"
      clsRpItem7.Abbreviation = ""
      clsRpItem7.ColNumber = 0
      clsRpItem7.Family = RenbeTix.Support.cEnum.RpItemFamily.NoFamily
      clsRpItem7.Id = 0
      clsRpItem7.IdItem = 0
      clsRpItem7.Index = 0
      clsRpItem7.LinNumber = 0
      clsRpItem7.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.NoIdentifier
      clsRpItem7.Status = RenbeTix.Support.cEnum.Status.NoStatus
      clsRpItem7.Title = ""
      Me.drp1.RpItem = clsRpItem7
      Me.drp1.Size = New System.Drawing.Size(58, 36)
      Me.drp1.TabIndex = 4
      Me.drp1.TabStop = False
      Me.drp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      'lblHeading
      Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblHeading.Location = New System.Drawing.Point(16, 28)
      Me.lblHeading.Name = "lblHeading"
      Me.lblHeading.Size = New System.Drawing.Size(108, 14)
      Me.lblHeading.TabIndex = 0
      Me.lblHeading.Text = "Column Headings:"
      'drp0
      Me.drp0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.drp0.ColNumber = 0
      Me.drp0.LinNumber = 0
      Me.drp0.Location = New System.Drawing.Point(16, 48)
      Me.drp0.Multiline = True
      Me.drp0.Name = "drp0"
      clsRpItem8.Abbreviation = ""
      clsRpItem8.ColNumber = 0
      clsRpItem8.Family = RenbeTix.Support.cEnum.RpItemFamily.NoFamily
      clsRpItem8.Id = 0
      clsRpItem8.IdItem = 0
      clsRpItem8.Index = 0
      clsRpItem8.LinNumber = 0
      clsRpItem8.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.NoIdentifier
      clsRpItem8.Status = RenbeTix.Support.cEnum.Status.NoStatus
      clsRpItem8.Title = ""
      Me.drp0.RpItem = clsRpItem8
      Me.drp0.Size = New System.Drawing.Size(58, 36)
      Me.drp0.TabIndex = 3
      Me.drp0.TabStop = False
      Me.drp0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      'btnHelp
      Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnHelp.CausesValidation = False
      Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnHelp.Location = New System.Drawing.Point(396, 368)
      Me.btnHelp.Name = "btnHelp"
      Me.btnHelp.Size = New System.Drawing.Size(96, 24)
      Me.btnHelp.TabIndex = 18
      Me.btnHelp.Text = "Help"
      'btnCancel
      Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnCancel.Location = New System.Drawing.Point(292, 368)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(96, 24)
      Me.btnCancel.TabIndex = 17
      Me.btnCancel.Text = "Cancel"
      'btnClear
      Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnClear.Location = New System.Drawing.Point(188, 368)
      Me.btnClear.Name = "btnClear"
      Me.btnClear.Size = New System.Drawing.Size(96, 24)
      Me.btnClear.TabIndex = 16
      Me.btnClear.Text = "Clear"
      'btnOK
      Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOK.Location = New System.Drawing.Point(84, 368)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.Size = New System.Drawing.Size(96, 24)
      Me.btnOK.TabIndex = 15
      Me.btnOK.Text = "OK"
      'lstAmount
      Me.lstAmount.Location = New System.Drawing.Point(260, 116)
      Me.lstAmount.Name = "lstAmount"
      Me.lstAmount.Size = New System.Drawing.Size(232, 173)
      Me.lstAmount.TabIndex = 14
      'lblAmount
      Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblAmount.Location = New System.Drawing.Point(264, 100)
      Me.lblAmount.Name = "lblAmount"
      Me.lblAmount.Size = New System.Drawing.Size(220, 16)
      Me.lblAmount.TabIndex = 13
      Me.lblAmount.Text = "Other Incomes:"
      'grpDays
      Me.grpDays.Controls.Add(Me.nud)
      Me.grpDays.Controls.Add(Me.lblDays)
      Me.grpDays.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.grpDays.Location = New System.Drawing.Point(16, 304)
      Me.grpDays.Name = "grpDays"
      Me.grpDays.Size = New System.Drawing.Size(476, 52)
      Me.grpDays.TabIndex = 19
      Me.grpDays.TabStop = False
      Me.grpDays.Text = "Days Displayed"
      Me.grpDays.Visible = False
      'nud
      Me.nud.Location = New System.Drawing.Point(244, 20)
      Me.nud.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
      Me.nud.Name = "nud"
      Me.nud.Size = New System.Drawing.Size(72, 20)
      Me.nud.TabIndex = 1
      Me.nud.Value = New Decimal(New Integer() {5, 0, 0, 0})
      'lblDays
      Me.lblDays.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblDays.Location = New System.Drawing.Point(16, 24)
      Me.lblDays.Name = "lblDays"
      Me.lblDays.Size = New System.Drawing.Size(224, 16)
      Me.lblDays.TabIndex = 0
      Me.lblDays.Text = "Number of Days Displayed for Each Employee:"
      'frmTmType2_Setup
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(514, 408)
      Me.Controls.Add(Me.grpDays)
      Me.Controls.Add(Me.lblAmount)
      Me.Controls.Add(Me.lstAmount)
      Me.Controls.Add(Me.btnHelp)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.btnClear)
      Me.Controls.Add(Me.btnOK)
      Me.Controls.Add(Me.lblHourly)
      Me.Controls.Add(Me.lstHourly)
      Me.Controls.Add(Me.nudColumns)
      Me.Controls.Add(Me.lblColumns)
      Me.Controls.Add(Me.drp7)
      Me.Controls.Add(Me.drp6)
      Me.Controls.Add(Me.drp5)
      Me.Controls.Add(Me.drp4)
      Me.Controls.Add(Me.drp3)
      Me.Controls.Add(Me.drp2)
      Me.Controls.Add(Me.drp1)
      Me.Controls.Add(Me.drp0)
      Me.Controls.Add(Me.lblHeading)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Name = "frmTmType2_Setup"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = " Timesheet Setup"
      CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
      Me.grpDays.ResumeLayout(False)
      CType(Me.nud, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub

End Class

End Namespace
