Namespace RenbeTix
Partial Class frmTmModeF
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
    Friend WithEvents lblIndex As System.Windows.Forms.Label
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents EntryGrid As RenbeTix.Controls.Grid
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents btnSaveNext As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSaveClose As System.Windows.Forms.Button
    Friend WithEvents StartDatePicker As RenbeTix.Controls.DatePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTmModeF))
        Me.lblIndex = New System.Windows.Forms.Label
        Me.btnRight = New System.Windows.Forms.Button
        Me.btnLeft = New System.Windows.Forms.Button
        Me.EntryGrid = New RenbeTix.Controls.Grid
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.btnSaveNext = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSaveClose = New System.Windows.Forms.Button
        Me.StartDatePicker = New RenbeTix.Controls.DatePicker
        Me.lblDate = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblIndex
        '
        Me.lblIndex.Location = New System.Drawing.Point(232, 24)
        Me.lblIndex.Name = "lblIndex"
        Me.lblIndex.Size = New System.Drawing.Size(128, 16)
        Me.lblIndex.TabIndex = 23
        Me.lblIndex.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnRight
        '
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
        Me.btnRight.Location = New System.Drawing.Point(340, 44)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(20, 20)
        Me.btnRight.TabIndex = 17
        Me.btnRight.TabStop = False
        '
        'btnLeft
        '
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
        Me.btnLeft.Location = New System.Drawing.Point(316, 44)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(20, 20)
        Me.btnLeft.TabIndex = 16
        Me.btnLeft.TabStop = False
        '
        'EntryGrid
        '
        Me.EntryGrid.CalculatorOn = False
        Me.EntryGrid.Columns = 8
        Me.EntryGrid.IsDoubleHeading = False
        Me.EntryGrid.Location = New System.Drawing.Point(20, 76)
        Me.EntryGrid.Name = "EntryGrid"
        Me.EntryGrid.Rows = 0
        Me.EntryGrid.RowsVisible = 20
        Me.EntryGrid.Size = New System.Drawing.Size(460, 340)
        Me.EntryGrid.TabIndex = 18
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(96, 44)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(216, 20)
        Me.txtEmployee.TabIndex = 15
        '
        'lblEmployee
        '
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(20, 48)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(72, 16)
        Me.lblEmployee.TabIndex = 14
        Me.lblEmployee.Text = "Employee:"
        '
        'btnSaveNext
        '
        Me.btnSaveNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveNext.Location = New System.Drawing.Point(500, 24)
        Me.btnSaveNext.Name = "btnSaveNext"
        Me.btnSaveNext.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveNext.TabIndex = 19
        Me.btnSaveNext.Text = "Save && Next Employee"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(500, 120)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(128, 24)
        Me.btnHelp.TabIndex = 22
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(500, 88)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(128, 24)
        Me.btnClose.TabIndex = 21
        Me.btnClose.Text = "Close"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveClose.Location = New System.Drawing.Point(500, 56)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveClose.TabIndex = 20
        Me.btnSaveClose.Text = "&Save && Close"
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Location = New System.Drawing.Point(96, 20)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Size = New System.Drawing.Size(116, 20)
        Me.StartDatePicker.TabIndex = 13
        Me.StartDatePicker.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(20, 24)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(72, 16)
        Me.lblDate.TabIndex = 12
        Me.lblDate.Text = "Starting Date:"
        '
        'frmTmModeF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(646, 446)
        Me.Controls.Add(Me.lblIndex)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.EntryGrid)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.btnSaveNext)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSaveClose)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.lblDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmModeF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Enter Hours"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
