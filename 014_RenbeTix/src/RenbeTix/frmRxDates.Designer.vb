Namespace RenbeTix
Partial Class frmRxDates
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents rdoJan As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents rdoFeb As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMar As System.Windows.Forms.RadioButton
    Friend WithEvents rdoApr As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMay As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJun As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJul As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAug As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSep As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOct As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNov As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDec As System.Windows.Forms.RadioButton
    Friend WithEvents rdo1Q As System.Windows.Forms.RadioButton
    Friend WithEvents rdo2Q As System.Windows.Forms.RadioButton
    Friend WithEvents rdo3Q As System.Windows.Forms.RadioButton
    Friend WithEvents rdo4Q As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAnnual As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRange As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPayDate As System.Windows.Forms.RadioButton
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents dtpStart As RenbeTix.Controls.DatePicker
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As RenbeTix.Controls.DatePicker
    Friend WithEvents cboPaydate As System.Windows.Forms.ComboBox
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    '
    'Required by the Windows Form Designer
    '
    Private components As System.ComponentModel.IContainer

    '
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    '
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoJan = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.rdoFeb = New System.Windows.Forms.RadioButton
        Me.rdoMar = New System.Windows.Forms.RadioButton
        Me.rdoApr = New System.Windows.Forms.RadioButton
        Me.rdoMay = New System.Windows.Forms.RadioButton
        Me.rdoJun = New System.Windows.Forms.RadioButton
        Me.rdoJul = New System.Windows.Forms.RadioButton
        Me.rdoAug = New System.Windows.Forms.RadioButton
        Me.rdoSep = New System.Windows.Forms.RadioButton
        Me.rdoOct = New System.Windows.Forms.RadioButton
        Me.rdoNov = New System.Windows.Forms.RadioButton
        Me.rdoDec = New System.Windows.Forms.RadioButton
        Me.rdo1Q = New System.Windows.Forms.RadioButton
        Me.rdo2Q = New System.Windows.Forms.RadioButton
        Me.rdo3Q = New System.Windows.Forms.RadioButton
        Me.rdo4Q = New System.Windows.Forms.RadioButton
        Me.rdoAnnual = New System.Windows.Forms.RadioButton
        Me.rdoRange = New System.Windows.Forms.RadioButton
        Me.rdoPayDate = New System.Windows.Forms.RadioButton
        Me.lblTitle = New System.Windows.Forms.Label
        Me.dtpStart = New RenbeTix.Controls.DatePicker
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblEnd = New System.Windows.Forms.Label
        Me.dtpEnd = New RenbeTix.Controls.DatePicker
        Me.cboPaydate = New System.Windows.Forms.ComboBox
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'rdoJan
        '
        Me.rdoJan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJan.Location = New System.Drawing.Point(36, 76)
        Me.rdoJan.Name = "rdoJan"
        Me.rdoJan.Size = New System.Drawing.Size(80, 16)
        Me.rdoJan.TabIndex = 0
        Me.rdoJan.Text = "January"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(188, 244)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(292, 244)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(396, 244)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'rdoFeb
        '
        Me.rdoFeb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoFeb.Location = New System.Drawing.Point(36, 100)
        Me.rdoFeb.Name = "rdoFeb"
        Me.rdoFeb.Size = New System.Drawing.Size(80, 16)
        Me.rdoFeb.TabIndex = 4
        Me.rdoFeb.Text = "February"
        '
        'rdoMar
        '
        Me.rdoMar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMar.Location = New System.Drawing.Point(36, 124)
        Me.rdoMar.Name = "rdoMar"
        Me.rdoMar.Size = New System.Drawing.Size(80, 16)
        Me.rdoMar.TabIndex = 5
        Me.rdoMar.Text = "March"
        '
        'rdoApr
        '
        Me.rdoApr.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoApr.Location = New System.Drawing.Point(36, 148)
        Me.rdoApr.Name = "rdoApr"
        Me.rdoApr.Size = New System.Drawing.Size(80, 16)
        Me.rdoApr.TabIndex = 6
        Me.rdoApr.Text = "April"
        '
        'rdoMay
        '
        Me.rdoMay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMay.Location = New System.Drawing.Point(36, 172)
        Me.rdoMay.Name = "rdoMay"
        Me.rdoMay.Size = New System.Drawing.Size(80, 16)
        Me.rdoMay.TabIndex = 7
        Me.rdoMay.Text = "May"
        '
        'rdoJun
        '
        Me.rdoJun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJun.Location = New System.Drawing.Point(36, 196)
        Me.rdoJun.Name = "rdoJun"
        Me.rdoJun.Size = New System.Drawing.Size(80, 16)
        Me.rdoJun.TabIndex = 8
        Me.rdoJun.Text = "June"
        '
        'rdoJul
        '
        Me.rdoJul.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJul.Location = New System.Drawing.Point(124, 76)
        Me.rdoJul.Name = "rdoJul"
        Me.rdoJul.Size = New System.Drawing.Size(80, 16)
        Me.rdoJul.TabIndex = 9
        Me.rdoJul.Text = "July"
        '
        'rdoAug
        '
        Me.rdoAug.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAug.Location = New System.Drawing.Point(124, 100)
        Me.rdoAug.Name = "rdoAug"
        Me.rdoAug.Size = New System.Drawing.Size(80, 16)
        Me.rdoAug.TabIndex = 10
        Me.rdoAug.Text = "August"
        '
        'rdoSep
        '
        Me.rdoSep.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSep.Location = New System.Drawing.Point(124, 124)
        Me.rdoSep.Name = "rdoSep"
        Me.rdoSep.Size = New System.Drawing.Size(80, 16)
        Me.rdoSep.TabIndex = 11
        Me.rdoSep.Text = "September"
        '
        'rdoOct
        '
        Me.rdoOct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOct.Location = New System.Drawing.Point(124, 148)
        Me.rdoOct.Name = "rdoOct"
        Me.rdoOct.Size = New System.Drawing.Size(80, 16)
        Me.rdoOct.TabIndex = 12
        Me.rdoOct.Text = "October"
        '
        'rdoNov
        '
        Me.rdoNov.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNov.Location = New System.Drawing.Point(124, 172)
        Me.rdoNov.Name = "rdoNov"
        Me.rdoNov.Size = New System.Drawing.Size(80, 16)
        Me.rdoNov.TabIndex = 13
        Me.rdoNov.Text = "November"
        '
        'rdoDec
        '
        Me.rdoDec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDec.Location = New System.Drawing.Point(124, 196)
        Me.rdoDec.Name = "rdoDec"
        Me.rdoDec.Size = New System.Drawing.Size(80, 16)
        Me.rdoDec.TabIndex = 14
        Me.rdoDec.Text = "December"
        '
        'rdo1Q
        '
        Me.rdo1Q.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo1Q.Location = New System.Drawing.Point(224, 76)
        Me.rdo1Q.Name = "rdo1Q"
        Me.rdo1Q.Size = New System.Drawing.Size(80, 16)
        Me.rdo1Q.TabIndex = 15
        Me.rdo1Q.Text = "1st Quarter"
        '
        'rdo2Q
        '
        Me.rdo2Q.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo2Q.Location = New System.Drawing.Point(224, 100)
        Me.rdo2Q.Name = "rdo2Q"
        Me.rdo2Q.Size = New System.Drawing.Size(80, 16)
        Me.rdo2Q.TabIndex = 16
        Me.rdo2Q.Text = "2nd Quarter"
        '
        'rdo3Q
        '
        Me.rdo3Q.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo3Q.Location = New System.Drawing.Point(224, 124)
        Me.rdo3Q.Name = "rdo3Q"
        Me.rdo3Q.Size = New System.Drawing.Size(80, 16)
        Me.rdo3Q.TabIndex = 17
        Me.rdo3Q.Text = "3rd Quarter"
        '
        'rdo4Q
        '
        Me.rdo4Q.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo4Q.Location = New System.Drawing.Point(224, 148)
        Me.rdo4Q.Name = "rdo4Q"
        Me.rdo4Q.Size = New System.Drawing.Size(80, 16)
        Me.rdo4Q.TabIndex = 18
        Me.rdo4Q.Text = "4th Quarter"
        '
        'rdoAnnual
        '
        Me.rdoAnnual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAnnual.Location = New System.Drawing.Point(224, 196)
        Me.rdoAnnual.Name = "rdoAnnual"
        Me.rdoAnnual.Size = New System.Drawing.Size(80, 16)
        Me.rdoAnnual.TabIndex = 19
        Me.rdoAnnual.Text = "Annual"
        '
        'rdoRange
        '
        Me.rdoRange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRange.Location = New System.Drawing.Point(324, 76)
        Me.rdoRange.Name = "rdoRange"
        Me.rdoRange.Size = New System.Drawing.Size(104, 16)
        Me.rdoRange.TabIndex = 20
        Me.rdoRange.Text = "Range of Dates"
        '
        'rdoPayDate
        '
        Me.rdoPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPayDate.Location = New System.Drawing.Point(324, 148)
        Me.rdoPayDate.Name = "rdoPayDate"
        Me.rdoPayDate.Size = New System.Drawing.Size(104, 16)
        Me.rdoPayDate.TabIndex = 21
        Me.rdoPayDate.Text = "Single Pay Date"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(24, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(468, 52)
        Me.lblTitle.TabIndex = 22
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpStart
        '
        Me.dtpStart.Enabled = False
        Me.dtpStart.Location = New System.Drawing.Point(356, 96)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(124, 20)
        Me.dtpStart.TabIndex = 24
        Me.dtpStart.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblStart
        '
        Me.lblStart.Enabled = False
        Me.lblStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStart.Location = New System.Drawing.Point(324, 100)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(28, 16)
        Me.lblStart.TabIndex = 25
        Me.lblStart.Text = "Start:"
        '
        'lblEnd
        '
        Me.lblEnd.Enabled = False
        Me.lblEnd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEnd.Location = New System.Drawing.Point(324, 120)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(28, 16)
        Me.lblEnd.TabIndex = 26
        Me.lblEnd.Text = "End:"
        '
        'dtpEnd
        '
        Me.dtpEnd.Enabled = False
        Me.dtpEnd.Location = New System.Drawing.Point(356, 120)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(124, 20)
        Me.dtpEnd.TabIndex = 27
        Me.dtpEnd.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'cboPaydate
        '
        Me.cboPaydate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaydate.Enabled = False
        Me.cboPaydate.Location = New System.Drawing.Point(356, 168)
        Me.cboPaydate.MaxDropDownItems = 20
        Me.cboPaydate.Name = "cboPaydate"
        Me.cboPaydate.Size = New System.Drawing.Size(124, 21)
        Me.cboPaydate.TabIndex = 28
        '
        'lblPayDate
        '
        Me.lblPayDate.Enabled = False
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(324, 172)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(28, 16)
        Me.lblPayDate.TabIndex = 29
        Me.lblPayDate.Text = "Date:"
        '
        'frmRxDates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 288)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.cboPaydate)
        Me.Controls.Add(Me.dtpEnd)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.rdoPayDate)
        Me.Controls.Add(Me.rdoRange)
        Me.Controls.Add(Me.rdoAnnual)
        Me.Controls.Add(Me.rdo4Q)
        Me.Controls.Add(Me.rdo3Q)
        Me.Controls.Add(Me.rdo2Q)
        Me.Controls.Add(Me.rdo1Q)
        Me.Controls.Add(Me.rdoDec)
        Me.Controls.Add(Me.rdoNov)
        Me.Controls.Add(Me.rdoOct)
        Me.Controls.Add(Me.rdoSep)
        Me.Controls.Add(Me.rdoAug)
        Me.Controls.Add(Me.rdoJul)
        Me.Controls.Add(Me.rdoJun)
        Me.Controls.Add(Me.rdoMay)
        Me.Controls.Add(Me.rdoApr)
        Me.Controls.Add(Me.rdoMar)
        Me.Controls.Add(Me.rdoFeb)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdoJan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxDates"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Report Period"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
