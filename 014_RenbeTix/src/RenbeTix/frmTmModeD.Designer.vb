Namespace RenbeTix

Partial Public Class frmTmModeD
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
    Friend WithEvents pnlSize As System.Windows.Forms.Panel
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents btnSaveNext As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSaveClose As System.Windows.Forms.Button
    Friend WithEvents EntryGrid As RenbeTix.Controls.Grid
    Friend WithEvents DayOfWeekBox As System.Windows.Forms.TextBox
    Friend WithEvents DateSelector As RenbeTix.Controls.DatePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTmModeD))
        Me.btnRight = New System.Windows.Forms.Button
        Me.btnLeft = New System.Windows.Forms.Button
        Me.btnSaveNext = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSaveClose = New System.Windows.Forms.Button
        Me.DayOfWeekBox = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.EntryGrid = New RenbeTix.Controls.Grid
        Me.DateSelector = New RenbeTix.Controls.DatePicker
        Me.pnlSize = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'btnRight
        '
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
        Me.btnRight.Location = New System.Drawing.Point(304, 22)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(20, 20)
        Me.btnRight.TabIndex = 4
        Me.btnRight.TabStop = False
        '
        'btnLeft
        '
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
        Me.btnLeft.Location = New System.Drawing.Point(280, 22)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(20, 20)
        Me.btnLeft.TabIndex = 3
        Me.btnLeft.TabStop = False
        '
        'btnSaveNext
        '
        Me.btnSaveNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveNext.Location = New System.Drawing.Point(16, 439)
        Me.btnSaveNext.Name = "btnSaveNext"
        Me.btnSaveNext.Size = New System.Drawing.Size(104, 24)
        Me.btnSaveNext.TabIndex = 6
        Me.btnSaveNext.Text = "Save && Next Date"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(345, 439)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(235, 439)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveClose.Location = New System.Drawing.Point(125, 439)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Size = New System.Drawing.Size(104, 24)
        Me.btnSaveClose.TabIndex = 7
        Me.btnSaveClose.Text = "&Save && Close"
        '
        'DayOfWeekBox
        '
        Me.DayOfWeekBox.Location = New System.Drawing.Point(180, 22)
        Me.DayOfWeekBox.Name = "txtDayOfWeek"
        Me.DayOfWeekBox.ReadOnly = True
        Me.DayOfWeekBox.Size = New System.Drawing.Size(96, 20)
        Me.DayOfWeekBox.TabIndex = 2
        Me.DayOfWeekBox.TabStop = False
        Me.DayOfWeekBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(15, 26)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(33, 13)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date:"
        '
        'EntryGrid
        '
        Me.EntryGrid.CalculatorOn = False
        Me.EntryGrid.Columns = 5
        Me.EntryGrid.IsDoubleHeading = True
        Me.EntryGrid.Location = New System.Drawing.Point(16, 57)
        Me.EntryGrid.Name = "grd"
        Me.EntryGrid.Rows = 0
        Me.EntryGrid.RowsVisible = 21
        Me.EntryGrid.Size = New System.Drawing.Size(433, 372)
        Me.EntryGrid.TabIndex = 5
        '
        'DateSelector
        '
        Me.DateSelector.Location = New System.Drawing.Point(60, 22)
        Me.DateSelector.Name = "dtp"
        Me.DateSelector.Size = New System.Drawing.Size(116, 20)
        Me.DateSelector.TabIndex = 1
        Me.DateSelector.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'pnlSize
        '
        Me.pnlSize.Location = New System.Drawing.Point(16, 6)
        Me.pnlSize.Name = "pnlSize"
        Me.pnlSize.Size = New System.Drawing.Size(431, 10)
        Me.pnlSize.TabIndex = 10
        '
        'frmTmModeD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 475)
        Me.Controls.Add(Me.pnlSize)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.btnSaveNext)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSaveClose)
        Me.Controls.Add(Me.EntryGrid)
        Me.Controls.Add(Me.DayOfWeekBox)
        Me.Controls.Add(Me.DateSelector)
        Me.Controls.Add(Me.lblDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmModeD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Enter Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

End Namespace
