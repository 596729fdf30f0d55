Namespace App.Invoicing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InvoiceEntryForm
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
        Me.pnlNote = New System.Windows.Forms.Panel()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.txtSuffix = New System.Windows.Forms.TextBox()
        Me.lblSuffix = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpInvoiceDate = New RenbeTix.Controls.DatePicker()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.txtPeriod = New System.Windows.Forms.TextBox()
        Me.grd = New RenbeTix.Controls.Grid()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.txtInvoiceTerms = New System.Windows.Forms.TextBox()
        Me.lblInvoiceTerms = New System.Windows.Forms.Label()
        Me.txtInvoiceMemo = New System.Windows.Forms.TextBox()
        Me.lblInvoiceMemo = New System.Windows.Forms.Label()
        Me.txtSubtotal = New System.Windows.Forms.TextBox()
        Me.lblSubtotal = New System.Windows.Forms.Label()
        Me.txtCredit = New System.Windows.Forms.TextBox()
        Me.lblCredit = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnPost = New System.Windows.Forms.Button()
        Me.btnDisplay = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.lnkRefresh = New System.Windows.Forms.LinkLabel()
        Me.pnlNote.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNote
        '
        Me.pnlNote.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNote.Controls.Add(Me.txtNote)
        Me.pnlNote.Controls.Add(Me.lblNote)
        Me.pnlNote.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNote.Location = New System.Drawing.Point(0, 0)
        Me.pnlNote.Name = "pnlNote"
        Me.pnlNote.Size = New System.Drawing.Size(737, 37)
        Me.pnlNote.TabIndex = 0
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(113, 7)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(486, 20)
        Me.txtNote.TabIndex = 1
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(74, 10)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(33, 13)
        Me.lblNote.TabIndex = 0
        Me.lblNote.Text = "Note:"
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New System.Drawing.Point(23, 62)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(85, 13)
        Me.lblNumber.TabIndex = 1
        Me.lblNumber.Text = "Invoice Number:"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(114, 59)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(108, 20)
        Me.txtNumber.TabIndex = 2
        '
        'txtSuffix
        '
        Me.txtSuffix.Location = New System.Drawing.Point(270, 59)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(60, 20)
        Me.txtSuffix.TabIndex = 4
        '
        'lblSuffix
        '
        Me.lblSuffix.AutoSize = True
        Me.lblSuffix.Location = New System.Drawing.Point(228, 62)
        Me.lblSuffix.Name = "lblSuffix"
        Me.lblSuffix.Size = New System.Drawing.Size(36, 13)
        Me.lblSuffix.TabIndex = 3
        Me.lblSuffix.Text = "Suffix:"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(23, 89)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(71, 13)
        Me.lblDate.TabIndex = 5
        Me.lblDate.Text = "Invoice Date:"
        '
        'dtpInvoiceDate
        '
        Me.dtpInvoiceDate.Location = New System.Drawing.Point(114, 85)
        Me.dtpInvoiceDate.Name = "dtpInvoiceDate"
        Me.dtpInvoiceDate.Size = New System.Drawing.Size(108, 20)
        Me.dtpInvoiceDate.TabIndex = 6
        Me.dtpInvoiceDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblPeriod
        '
        Me.lblPeriod.AutoSize = True
        Me.lblPeriod.Location = New System.Drawing.Point(366, 62)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(40, 13)
        Me.lblPeriod.TabIndex = 7
        Me.lblPeriod.Text = "Period:"
        '
        'txtPeriod
        '
        Me.txtPeriod.Location = New System.Drawing.Point(422, 59)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(178, 20)
        Me.txtPeriod.TabIndex = 8
        Me.txtPeriod.TabStop = False
        '
        'grd
        '
        Me.grd.CalculatorOn = False
        Me.grd.Columns = 5
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(26, 126)
        Me.grd.Name = "grd"
        Me.grd.Rows = 0
        Me.grd.RowsVisible = 15
        Me.grd.Size = New System.Drawing.Size(574, 260)
        Me.grd.TabIndex = 11
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(621, 51)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(621, 81)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(621, 263)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 28
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'txtInvoiceTerms
        '
        Me.txtInvoiceTerms.Location = New System.Drawing.Point(68, 406)
        Me.txtInvoiceTerms.Name = "txtInvoiceTerms"
        Me.txtInvoiceTerms.Size = New System.Drawing.Size(367, 20)
        Me.txtInvoiceTerms.TabIndex = 13
        '
        'lblInvoiceTerms
        '
        Me.lblInvoiceTerms.AutoSize = True
        Me.lblInvoiceTerms.Location = New System.Drawing.Point(23, 409)
        Me.lblInvoiceTerms.Name = "lblInvoiceTerms"
        Me.lblInvoiceTerms.Size = New System.Drawing.Size(39, 13)
        Me.lblInvoiceTerms.TabIndex = 12
        Me.lblInvoiceTerms.Text = "Terms:"
        '
        'txtInvoiceMemo
        '
        Me.txtInvoiceMemo.Location = New System.Drawing.Point(68, 432)
        Me.txtInvoiceMemo.Name = "txtInvoiceMemo"
        Me.txtInvoiceMemo.Size = New System.Drawing.Size(367, 20)
        Me.txtInvoiceMemo.TabIndex = 15
        '
        'lblInvoiceMemo
        '
        Me.lblInvoiceMemo.AutoSize = True
        Me.lblInvoiceMemo.Location = New System.Drawing.Point(23, 435)
        Me.lblInvoiceMemo.Name = "lblInvoiceMemo"
        Me.lblInvoiceMemo.Size = New System.Drawing.Size(39, 13)
        Me.lblInvoiceMemo.TabIndex = 14
        Me.lblInvoiceMemo.Text = "Memo:"
        '
        'txtSubtotal
        '
        Me.txtSubtotal.Location = New System.Drawing.Point(513, 388)
        Me.txtSubtotal.Name = "txtSubtotal"
        Me.txtSubtotal.ReadOnly = True
        Me.txtSubtotal.Size = New System.Drawing.Size(70, 20)
        Me.txtSubtotal.TabIndex = 17
        Me.txtSubtotal.TabStop = False
        Me.txtSubtotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSubtotal
        '
        Me.lblSubtotal.AutoSize = True
        Me.lblSubtotal.Location = New System.Drawing.Point(458, 391)
        Me.lblSubtotal.Name = "lblSubtotal"
        Me.lblSubtotal.Size = New System.Drawing.Size(49, 13)
        Me.lblSubtotal.TabIndex = 16
        Me.lblSubtotal.Text = "Subtotal:"
        '
        'txtCredit
        '
        Me.txtCredit.Location = New System.Drawing.Point(513, 410)
        Me.txtCredit.Name = "txtCredit"
        Me.txtCredit.ReadOnly = True
        Me.txtCredit.Size = New System.Drawing.Size(70, 20)
        Me.txtCredit.TabIndex = 19
        Me.txtCredit.TabStop = False
        Me.txtCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCredit
        '
        Me.lblCredit.AutoSize = True
        Me.lblCredit.Location = New System.Drawing.Point(458, 413)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(37, 13)
        Me.lblCredit.TabIndex = 18
        Me.lblCredit.Text = "Credit:"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(513, 432)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(70, 20)
        Me.txtTotal.TabIndex = 21
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotal.Location = New System.Drawing.Point(461, 435)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(34, 13)
        Me.lblTotal.TabIndex = 20
        Me.lblTotal.Text = "Total:"
        '
        'btnEmail
        '
        Me.btnEmail.Location = New System.Drawing.Point(621, 216)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(96, 24)
        Me.btnEmail.TabIndex = 27
        Me.btnEmail.Text = "Email"
        Me.btnEmail.UseVisualStyleBackColor = True
        '
        'btnPost
        '
        Me.btnPost.Location = New System.Drawing.Point(621, 186)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(96, 24)
        Me.btnPost.TabIndex = 26
        Me.btnPost.Text = "Post"
        Me.btnPost.UseVisualStyleBackColor = True
        '
        'btnDisplay
        '
        Me.btnDisplay.Location = New System.Drawing.Point(621, 126)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnDisplay.TabIndex = 24
        Me.btnDisplay.Text = "Display"
        Me.btnDisplay.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(621, 156)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 25
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(366, 88)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(50, 13)
        Me.lblAccount.TabIndex = 9
        Me.lblAccount.Text = "Account:"
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(422, 85)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.ReadOnly = True
        Me.txtAccount.Size = New System.Drawing.Size(75, 20)
        Me.txtAccount.TabIndex = 10
        Me.txtAccount.TabStop = False
        '
        'lnkRefresh
        '
        Me.lnkRefresh.AutoSize = True
        Me.lnkRefresh.Location = New System.Drawing.Point(644, 373)
        Me.lnkRefresh.Name = "lnkRefresh"
        Me.lnkRefresh.Size = New System.Drawing.Size(44, 13)
        Me.lnkRefresh.TabIndex = 29
        Me.lnkRefresh.TabStop = True
        Me.lnkRefresh.Text = "Refresh"
        '
        'InvoiceEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(737, 479)
        Me.Controls.Add(Me.lnkRefresh)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.btnEmail)
        Me.Controls.Add(Me.btnPost)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.txtCredit)
        Me.Controls.Add(Me.lblCredit)
        Me.Controls.Add(Me.txtSubtotal)
        Me.Controls.Add(Me.lblSubtotal)
        Me.Controls.Add(Me.txtInvoiceMemo)
        Me.Controls.Add(Me.lblInvoiceMemo)
        Me.Controls.Add(Me.txtInvoiceTerms)
        Me.Controls.Add(Me.lblInvoiceTerms)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.dtpInvoiceDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtSuffix)
        Me.Controls.Add(Me.lblSuffix)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.pnlNote)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmInMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Invoice"
        Me.pnlNote.ResumeLayout(False)
        Me.pnlNote.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlNote As System.Windows.Forms.Panel
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents lblSuffix As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpInvoiceDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents txtPeriod As System.Windows.Forms.TextBox
    Friend WithEvents grd As RenbeTix.Controls.Grid
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtInvoiceTerms As System.Windows.Forms.TextBox
    Friend WithEvents lblInvoiceTerms As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceMemo As System.Windows.Forms.TextBox
    Friend WithEvents lblInvoiceMemo As System.Windows.Forms.Label
    Friend WithEvents txtSubtotal As System.Windows.Forms.TextBox
    Friend WithEvents lblSubtotal As System.Windows.Forms.Label
    Friend WithEvents txtCredit As System.Windows.Forms.TextBox
    Friend WithEvents lblCredit As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents lnkRefresh As System.Windows.Forms.LinkLabel
End Class
End Namespace
