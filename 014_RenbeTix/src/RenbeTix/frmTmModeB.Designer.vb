Namespace RenbeTix
Partial Class frmTmModeB
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnSaveNext As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSaveClose As System.Windows.Forms.Button
    Friend WithEvents EntryGrid As RenbeTix.Controls.Grid
    Friend WithEvents DayOfWeekTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DateSelector As RenbeTix.Controls.DatePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents btnRight As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTmModeB))
        Me.btnSaveNext = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSaveClose = New System.Windows.Forms.Button
        Me.EntryGrid = New RenbeTix.Controls.Grid
        Me.DayOfWeekTextBox = New System.Windows.Forms.TextBox
        Me.DateSelector = New RenbeTix.Controls.DatePicker
        Me.lblDate = New System.Windows.Forms.Label
        Me.btnLeft = New System.Windows.Forms.Button
        Me.btnRight = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnSaveNext
        '
        Me.btnSaveNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveNext.Location = New System.Drawing.Point(504, 20)
        Me.btnSaveNext.Name = "btnSaveNext"
        Me.btnSaveNext.Size = New System.Drawing.Size(104, 24)
        Me.btnSaveNext.TabIndex = 6
        Me.btnSaveNext.Text = "Save && Next Date"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(504, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(504, 84)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveClose.Location = New System.Drawing.Point(504, 52)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Size = New System.Drawing.Size(104, 24)
        Me.btnSaveClose.TabIndex = 7
        Me.btnSaveClose.Text = "&Save && Close"
        '
        'EntryGrid
        '
        Me.EntryGrid.CalculatorOn = False
        Me.EntryGrid.Columns = 8
        Me.EntryGrid.IsDoubleHeading = False
        Me.EntryGrid.Location = New System.Drawing.Point(20, 56)
        Me.EntryGrid.Name = "EntryGrid"
        Me.EntryGrid.Rows = 0
        Me.EntryGrid.RowsVisible = 22
        Me.EntryGrid.Size = New System.Drawing.Size(460, 374)
        Me.EntryGrid.TabIndex = 5
        '
        'DayOfWeekTextBox
        '
        Me.DayOfWeekTextBox.Location = New System.Drawing.Point(176, 20)
        Me.DayOfWeekTextBox.Name = "DayOfWeekTextBox"
        Me.DayOfWeekTextBox.ReadOnly = True
        Me.DayOfWeekTextBox.Size = New System.Drawing.Size(96, 20)
        Me.DayOfWeekTextBox.TabIndex = 2
        Me.DayOfWeekTextBox.TabStop = False
        Me.DayOfWeekTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DateSelector
        '
        Me.DateSelector.Location = New System.Drawing.Point(56, 20)
        Me.DateSelector.Name = "DateSelector"
        Me.DateSelector.Size = New System.Drawing.Size(116, 20)
        Me.DateSelector.TabIndex = 1
        Me.DateSelector.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(20, 24)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(32, 16)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date:"
        '
        'btnLeft
        '
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
        Me.btnLeft.Location = New System.Drawing.Point(276, 20)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(20, 20)
        Me.btnLeft.TabIndex = 3
        Me.btnLeft.TabStop = False
        '
        'btnRight
        '
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
        Me.btnRight.Location = New System.Drawing.Point(300, 20)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(20, 20)
        Me.btnRight.TabIndex = 4
        Me.btnRight.TabStop = False
        '
        'frmTmModeB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 452)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.btnSaveNext)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSaveClose)
        Me.Controls.Add(Me.EntryGrid)
        Me.Controls.Add(Me.DayOfWeekTextBox)
        Me.Controls.Add(Me.DateSelector)
        Me.Controls.Add(Me.lblDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmModeB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Enter Times"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
