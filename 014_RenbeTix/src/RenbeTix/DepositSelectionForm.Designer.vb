Namespace RenbeTix
Partial Class DepositSelectionForm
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
   Friend WithEvents TypeTabs As System.Windows.Forms.TabControl
   Friend WithEvents btnHelp As System.Windows.Forms.Button
   Friend WithEvents btnDelete As System.Windows.Forms.Button
   Friend WithEvents btnModify As System.Windows.Forms.Button
   Friend WithEvents btnAdd As System.Windows.Forms.Button
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents btnOK As System.Windows.Forms.Button
   Friend WithEvents TaxTab As System.Windows.Forms.TabPage
   Friend WithEvents DedTab As System.Windows.Forms.TabPage
   Friend WithEvents TaxList As System.Windows.Forms.ListBox
   Friend WithEvents DedList As System.Windows.Forms.ListBox
   Friend WithEvents TaxSortCheck As System.Windows.Forms.CheckBox
   Friend WithEvents rptTaxDown As RenbeTix.Controls.RepeatButton
   Friend WithEvents TaxUpButton As RenbeTix.Controls.RepeatButton
   Friend WithEvents DedSortCheck As System.Windows.Forms.CheckBox
   Friend WithEvents DedUpButton As RenbeTix.Controls.RepeatButton
   Friend WithEvents rptDedDOWN As RenbeTix.Controls.RepeatButton
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.TypeTabs = New System.Windows.Forms.TabControl
      Me.TaxTab = New System.Windows.Forms.TabPage
      Me.TaxList = New System.Windows.Forms.ListBox
      Me.TaxSortCheck = New System.Windows.Forms.CheckBox
      Me.TaxUpButton = New RenbeTix.Controls.RepeatButton
      Me.rptTaxDown = New RenbeTix.Controls.RepeatButton
      Me.DedTab = New System.Windows.Forms.TabPage
      Me.DedUpButton = New RenbeTix.Controls.RepeatButton
      Me.rptDedDOWN = New RenbeTix.Controls.RepeatButton
      Me.DedSortCheck = New System.Windows.Forms.CheckBox
      Me.DedList = New System.Windows.Forms.ListBox
      Me.btnHelp = New System.Windows.Forms.Button
      Me.btnDelete = New System.Windows.Forms.Button
      Me.btnModify = New System.Windows.Forms.Button
      Me.btnAdd = New System.Windows.Forms.Button
      Me.btnCancel = New System.Windows.Forms.Button
      Me.btnOK = New System.Windows.Forms.Button
      Me.TypeTabs.SuspendLayout()
      Me.TaxTab.SuspendLayout()
      Me.DedTab.SuspendLayout()
      Me.SuspendLayout()
      '
      'TypeTabs
      '
      Me.TypeTabs.Controls.Add(Me.TaxTab)
      Me.TypeTabs.Controls.Add(Me.DedTab)
      Me.TypeTabs.Location = New System.Drawing.Point(20, 20)
      Me.TypeTabs.Name = "TypeTabs"
      Me.TypeTabs.SelectedIndex = 0
      Me.TypeTabs.Size = New System.Drawing.Size(348, 328)
      Me.TypeTabs.TabIndex = 0
      '
      'TaxTab
      '
      Me.TaxTab.BackColor = System.Drawing.Color.Transparent
      Me.TaxTab.Controls.Add(Me.TaxList)
      Me.TaxTab.Controls.Add(Me.TaxSortCheck)
      Me.TaxTab.Controls.Add(Me.TaxUpButton)
      Me.TaxTab.Controls.Add(Me.rptTaxDown)
      Me.TaxTab.Location = New System.Drawing.Point(4, 22)
      Me.TaxTab.Name = "TaxTab"
      Me.TaxTab.Size = New System.Drawing.Size(340, 302)
      Me.TaxTab.TabIndex = 0
      Me.TaxTab.Text = "Tax Deposits"
      Me.TaxTab.UseVisualStyleBackColor = True
      '
      'TaxList
      '
      Me.TaxList.Location = New System.Drawing.Point(8, 12)
      Me.TaxList.Name = "TaxList"
      Me.TaxList.Size = New System.Drawing.Size(279, 251)
      Me.TaxList.TabIndex = 0
      '
      'TaxSortCheck
      '
      Me.TaxSortCheck.AutoSize = True
      Me.TaxSortCheck.Location = New System.Drawing.Point(8, 272)
      Me.TaxSortCheck.Name = "TaxSortCheck"
      Me.TaxSortCheck.Size = New System.Drawing.Size(112, 17)
      Me.TaxSortCheck.TabIndex = 1
      Me.TaxSortCheck.Text = "Sort alphabetically"
      '
      'TaxUpButton
      '
      Me.TaxUpButton.Location = New System.Drawing.Point(300, 112)
      Me.TaxUpButton.Name = "TaxUpButton"
      Me.TaxUpButton.Orientation = RenbeTix.Support.cEnum.Orientation.TopToBottom
      Me.TaxUpButton.Size = New System.Drawing.Size(20, 20)
      Me.TaxUpButton.TabIndex = 2
      Me.TaxUpButton.TabStop = False
      '
      'rptTaxDown
      '
      Me.rptTaxDown.Location = New System.Drawing.Point(300, 140)
      Me.rptTaxDown.Name = "rptTaxDown"
      Me.rptTaxDown.Orientation = RenbeTix.Support.cEnum.Orientation.BottomToTop
      Me.rptTaxDown.Size = New System.Drawing.Size(20, 20)
      Me.rptTaxDown.TabIndex = 3
      Me.rptTaxDown.TabStop = False
      '
      'DedTab
      '
      Me.DedTab.Controls.Add(Me.DedUpButton)
      Me.DedTab.Controls.Add(Me.rptDedDOWN)
      Me.DedTab.Controls.Add(Me.DedSortCheck)
      Me.DedTab.Controls.Add(Me.DedList)
      Me.DedTab.Location = New System.Drawing.Point(4, 22)
      Me.DedTab.Name = "DedTab"
      Me.DedTab.Size = New System.Drawing.Size(340, 302)
      Me.DedTab.TabIndex = 1
      Me.DedTab.Text = "Deduction Payments"
      Me.DedTab.UseVisualStyleBackColor = True
      '
      'DedUpButton
      '
      Me.DedUpButton.Location = New System.Drawing.Point(300, 112)
      Me.DedUpButton.Name = "DedUpButton"
      Me.DedUpButton.Orientation = RenbeTix.Support.cEnum.Orientation.TopToBottom
      Me.DedUpButton.Size = New System.Drawing.Size(20, 20)
      Me.DedUpButton.TabIndex = 2
      Me.DedUpButton.TabStop = False
      '
      'rptDedDOWN
      '
      Me.rptDedDOWN.Location = New System.Drawing.Point(300, 140)
      Me.rptDedDOWN.Name = "rptDedDOWN"
      Me.rptDedDOWN.Orientation = RenbeTix.Support.cEnum.Orientation.BottomToTop
      Me.rptDedDOWN.Size = New System.Drawing.Size(20, 20)
      Me.rptDedDOWN.TabIndex = 3
      Me.rptDedDOWN.TabStop = False
      '
      'DedSortCheck
      '
      Me.DedSortCheck.AutoSize = True
      Me.DedSortCheck.Location = New System.Drawing.Point(8, 272)
      Me.DedSortCheck.Name = "DedSortCheck"
      Me.DedSortCheck.Size = New System.Drawing.Size(112, 17)
      Me.DedSortCheck.TabIndex = 1
      Me.DedSortCheck.Text = "Sort alphabetically"
      '
      'DedList
      '
      Me.DedList.Location = New System.Drawing.Point(8, 12)
      Me.DedList.Name = "DedList"
      Me.DedList.Size = New System.Drawing.Size(279, 251)
      Me.DedList.TabIndex = 0
      '
      'btnHelp
      '
      Me.btnHelp.CausesValidation = False
      Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnHelp.Location = New System.Drawing.Point(388, 204)
      Me.btnHelp.Name = "btnHelp"
      Me.btnHelp.Size = New System.Drawing.Size(96, 24)
      Me.btnHelp.TabIndex = 6
      Me.btnHelp.Text = "Help"
      '
      'btnDelete
      '
      Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnDelete.Location = New System.Drawing.Point(388, 160)
      Me.btnDelete.Name = "btnDelete"
      Me.btnDelete.Size = New System.Drawing.Size(96, 24)
      Me.btnDelete.TabIndex = 5
      Me.btnDelete.Text = "Delete"
      '
      'btnModify
      '
      Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnModify.Location = New System.Drawing.Point(388, 128)
      Me.btnModify.Name = "btnModify"
      Me.btnModify.Size = New System.Drawing.Size(96, 24)
      Me.btnModify.TabIndex = 4
      Me.btnModify.Text = "Modify..."
      '
      'btnAdd
      '
      Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnAdd.Location = New System.Drawing.Point(388, 96)
      Me.btnAdd.Name = "btnAdd"
      Me.btnAdd.Size = New System.Drawing.Size(96, 24)
      Me.btnAdd.TabIndex = 3
      Me.btnAdd.Text = "Add..."
      '
      'btnCancel
      '
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnCancel.Location = New System.Drawing.Point(388, 52)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(96, 24)
      Me.btnCancel.TabIndex = 2
      Me.btnCancel.Text = "Cancel"
      '
      'btnOK
      '
      Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOK.Location = New System.Drawing.Point(388, 20)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.Size = New System.Drawing.Size(96, 24)
      Me.btnOK.TabIndex = 1
      Me.btnOK.Text = "OK"
      '
      'DepositSelectionForm
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.CancelButton = Me.btnCancel
      Me.ClientSize = New System.Drawing.Size(502, 368)
      Me.Controls.Add(Me.btnHelp)
      Me.Controls.Add(Me.btnDelete)
      Me.Controls.Add(Me.btnModify)
      Me.Controls.Add(Me.btnAdd)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.btnOK)
      Me.Controls.Add(Me.TypeTabs)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Name = "DepositSelectionForm"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = " Tax Deposits and Deduction Payments"
      Me.TypeTabs.ResumeLayout(False)
      Me.TaxTab.ResumeLayout(False)
      Me.TaxTab.PerformLayout()
      Me.DedTab.ResumeLayout(False)
      Me.DedTab.PerformLayout()
      Me.ResumeLayout(False)

   End Sub

End Class
End Namespace
