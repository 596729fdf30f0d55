Namespace App.Invoicing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InvoiceDatesForm
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.cboPaydate = New System.Windows.Forms.ComboBox
        Me.dtpEnd = New RenbeTix.Controls.DatePicker
        Me.lblEnd = New System.Windows.Forms.Label
        Me.lblStart = New System.Windows.Forms.Label
        Me.dtpStart = New RenbeTix.Controls.DatePicker
        Me.rdoPayDate = New System.Windows.Forms.RadioButton
        Me.rdoRange = New System.Windows.Forms.RadioButton
        Me.rdoAnnual = New System.Windows.Forms.RadioButton
        Me.rdo4Q = New System.Windows.Forms.RadioButton
        Me.rdo3Q = New System.Windows.Forms.RadioButton
        Me.rdo2Q = New System.Windows.Forms.RadioButton
        Me.rdo1Q = New System.Windows.Forms.RadioButton
        Me.rdoDec = New System.Windows.Forms.RadioButton
        Me.rdoNov = New System.Windows.Forms.RadioButton
        Me.rdoOct = New System.Windows.Forms.RadioButton
        Me.rdoSep = New System.Windows.Forms.RadioButton
        Me.rdoAug = New System.Windows.Forms.RadioButton
        Me.rdoJul = New System.Windows.Forms.RadioButton
        Me.rdoJun = New System.Windows.Forms.RadioButton
        Me.rdoMay = New System.Windows.Forms.RadioButton
        Me.rdoApr = New System.Windows.Forms.RadioButton
        Me.rdoMar = New System.Windows.Forms.RadioButton
        Me.rdoFeb = New System.Windows.Forms.RadioButton
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.rdoJan = New System.Windows.Forms.RadioButton
        Me.lblTitle = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblPayDate
        '
        Me.lblPayDate.Enabled = False
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(317, 160)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(28, 16)
        Me.lblPayDate.TabIndex = 57
        Me.lblPayDate.Text = "Date:"
        '
        'cboPaydate
        '
        Me.cboPaydate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaydate.Enabled = False
        Me.cboPaydate.Location = New System.Drawing.Point(349, 156)
        Me.cboPaydate.MaxDropDownItems = 20
        Me.cboPaydate.Name = "cboPaydate"
        Me.cboPaydate.Size = New System.Drawing.Size(124, 21)
        Me.cboPaydate.TabIndex = 56
        '
        'dtpEnd
        '
        Me.dtpEnd.Enabled = False
        Me.dtpEnd.Location = New System.Drawing.Point(349, 108)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(124, 20)
        Me.dtpEnd.TabIndex = 55
        Me.dtpEnd.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEnd
        '
        Me.lblEnd.Enabled = False
        Me.lblEnd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEnd.Location = New System.Drawing.Point(317, 108)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(28, 16)
        Me.lblEnd.TabIndex = 54
        Me.lblEnd.Text = "End:"
        '
        'lblStart
        '
        Me.lblStart.Enabled = False
        Me.lblStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStart.Location = New System.Drawing.Point(317, 88)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(28, 16)
        Me.lblStart.TabIndex = 53
        Me.lblStart.Text = "Start:"
        '
        'dtpStart
        '
        Me.dtpStart.Enabled = False
        Me.dtpStart.Location = New System.Drawing.Point(349, 84)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(124, 20)
        Me.dtpStart.TabIndex = 52
        Me.dtpStart.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'rdoPayDate
        '
        Me.rdoPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPayDate.Location = New System.Drawing.Point(317, 136)
        Me.rdoPayDate.Name = "rdoPayDate"
        Me.rdoPayDate.Size = New System.Drawing.Size(104, 16)
        Me.rdoPayDate.TabIndex = 51
        Me.rdoPayDate.Text = "Single Pay Date"
        '
        'rdoRange
        '
        Me.rdoRange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRange.Location = New System.Drawing.Point(317, 64)
        Me.rdoRange.Name = "rdoRange"
        Me.rdoRange.Size = New System.Drawing.Size(104, 16)
        Me.rdoRange.TabIndex = 50
        Me.rdoRange.Text = "Range of Dates"
        '
        'rdoAnnual
        '
        Me.rdoAnnual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAnnual.Location = New System.Drawing.Point(217, 184)
        Me.rdoAnnual.Name = "rdoAnnual"
        Me.rdoAnnual.Size = New System.Drawing.Size(80, 16)
        Me.rdoAnnual.TabIndex = 49
        Me.rdoAnnual.Text = "Annual"
        '
        'rdo4Q
        '
        Me.rdo4Q.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo4Q.Location = New System.Drawing.Point(217, 136)
        Me.rdo4Q.Name = "rdo4Q"
        Me.rdo4Q.Size = New System.Drawing.Size(80, 16)
        Me.rdo4Q.TabIndex = 48
        Me.rdo4Q.Text = "4th Quarter"
        '
        'rdo3Q
        '
        Me.rdo3Q.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo3Q.Location = New System.Drawing.Point(217, 112)
        Me.rdo3Q.Name = "rdo3Q"
        Me.rdo3Q.Size = New System.Drawing.Size(80, 16)
        Me.rdo3Q.TabIndex = 47
        Me.rdo3Q.Text = "3rd Quarter"
        '
        'rdo2Q
        '
        Me.rdo2Q.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo2Q.Location = New System.Drawing.Point(217, 88)
        Me.rdo2Q.Name = "rdo2Q"
        Me.rdo2Q.Size = New System.Drawing.Size(80, 16)
        Me.rdo2Q.TabIndex = 46
        Me.rdo2Q.Text = "2nd Quarter"
        '
        'rdo1Q
        '
        Me.rdo1Q.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo1Q.Location = New System.Drawing.Point(217, 64)
        Me.rdo1Q.Name = "rdo1Q"
        Me.rdo1Q.Size = New System.Drawing.Size(80, 16)
        Me.rdo1Q.TabIndex = 45
        Me.rdo1Q.Text = "1st Quarter"
        '
        'rdoDec
        '
        Me.rdoDec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDec.Location = New System.Drawing.Point(117, 184)
        Me.rdoDec.Name = "rdoDec"
        Me.rdoDec.Size = New System.Drawing.Size(80, 16)
        Me.rdoDec.TabIndex = 44
        Me.rdoDec.Text = "December"
        '
        'rdoNov
        '
        Me.rdoNov.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNov.Location = New System.Drawing.Point(117, 160)
        Me.rdoNov.Name = "rdoNov"
        Me.rdoNov.Size = New System.Drawing.Size(80, 16)
        Me.rdoNov.TabIndex = 43
        Me.rdoNov.Text = "November"
        '
        'rdoOct
        '
        Me.rdoOct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOct.Location = New System.Drawing.Point(117, 136)
        Me.rdoOct.Name = "rdoOct"
        Me.rdoOct.Size = New System.Drawing.Size(80, 16)
        Me.rdoOct.TabIndex = 42
        Me.rdoOct.Text = "October"
        '
        'rdoSep
        '
        Me.rdoSep.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSep.Location = New System.Drawing.Point(117, 112)
        Me.rdoSep.Name = "rdoSep"
        Me.rdoSep.Size = New System.Drawing.Size(80, 16)
        Me.rdoSep.TabIndex = 41
        Me.rdoSep.Text = "September"
        '
        'rdoAug
        '
        Me.rdoAug.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAug.Location = New System.Drawing.Point(117, 88)
        Me.rdoAug.Name = "rdoAug"
        Me.rdoAug.Size = New System.Drawing.Size(80, 16)
        Me.rdoAug.TabIndex = 40
        Me.rdoAug.Text = "August"
        '
        'rdoJul
        '
        Me.rdoJul.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJul.Location = New System.Drawing.Point(117, 64)
        Me.rdoJul.Name = "rdoJul"
        Me.rdoJul.Size = New System.Drawing.Size(80, 16)
        Me.rdoJul.TabIndex = 39
        Me.rdoJul.Text = "July"
        '
        'rdoJun
        '
        Me.rdoJun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJun.Location = New System.Drawing.Point(29, 184)
        Me.rdoJun.Name = "rdoJun"
        Me.rdoJun.Size = New System.Drawing.Size(80, 16)
        Me.rdoJun.TabIndex = 38
        Me.rdoJun.Text = "June"
        '
        'rdoMay
        '
        Me.rdoMay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMay.Location = New System.Drawing.Point(29, 160)
        Me.rdoMay.Name = "rdoMay"
        Me.rdoMay.Size = New System.Drawing.Size(80, 16)
        Me.rdoMay.TabIndex = 37
        Me.rdoMay.Text = "May"
        '
        'rdoApr
        '
        Me.rdoApr.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoApr.Location = New System.Drawing.Point(29, 136)
        Me.rdoApr.Name = "rdoApr"
        Me.rdoApr.Size = New System.Drawing.Size(80, 16)
        Me.rdoApr.TabIndex = 36
        Me.rdoApr.Text = "April"
        '
        'rdoMar
        '
        Me.rdoMar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMar.Location = New System.Drawing.Point(29, 112)
        Me.rdoMar.Name = "rdoMar"
        Me.rdoMar.Size = New System.Drawing.Size(80, 16)
        Me.rdoMar.TabIndex = 35
        Me.rdoMar.Text = "March"
        '
        'rdoFeb
        '
        Me.rdoFeb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoFeb.Location = New System.Drawing.Point(29, 88)
        Me.rdoFeb.Name = "rdoFeb"
        Me.rdoFeb.Size = New System.Drawing.Size(80, 16)
        Me.rdoFeb.TabIndex = 34
        Me.rdoFeb.Text = "February"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(377, 232)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 33
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(275, 232)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 32
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(173, 232)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 31
        Me.btnOK.Text = "OK"
        '
        'rdoJan
        '
        Me.rdoJan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJan.Location = New System.Drawing.Point(29, 64)
        Me.rdoJan.Name = "rdoJan"
        Me.rdoJan.Size = New System.Drawing.Size(80, 16)
        Me.rdoJan.TabIndex = 30
        Me.rdoJan.Text = "January"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(24, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(449, 29)
        Me.lblTitle.TabIndex = 58
        Me.lblTitle.Text = "Invoice Period"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InvoiceDatesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 278)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.cboPaydate)
        Me.Controls.Add(Me.dtpEnd)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.dtpStart)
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
        Me.Name = "frmInDates"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Invoice Period"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents cboPaydate As System.Windows.Forms.ComboBox
    Friend WithEvents dtpEnd As RenbeTix.Controls.DatePicker
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtpStart As RenbeTix.Controls.DatePicker
    Friend WithEvents rdoPayDate As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRange As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAnnual As System.Windows.Forms.RadioButton
    Friend WithEvents rdo4Q As System.Windows.Forms.RadioButton
    Friend WithEvents rdo3Q As System.Windows.Forms.RadioButton
    Friend WithEvents rdo2Q As System.Windows.Forms.RadioButton
    Friend WithEvents rdo1Q As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDec As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNov As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOct As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSep As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAug As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJul As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJun As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMay As System.Windows.Forms.RadioButton
    Friend WithEvents rdoApr As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMar As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFeb As System.Windows.Forms.RadioButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdoJan As System.Windows.Forms.RadioButton
    Friend WithEvents lblTitle As System.Windows.Forms.Label

#End Region

End Class
End Namespace
