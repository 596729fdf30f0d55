Namespace RenbeTix
Partial Class frmPmtSel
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE:  The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
    Friend WithEvents PaymentListView As System.Windows.Forms.ListView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMonth As System.Windows.Forms.ColumnHeader
    Friend WithEvents colQuarter As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCheckNum As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents DisplayGroup As System.Windows.Forms.GroupBox
    Friend WithEvents lblInclude As System.Windows.Forms.Label
    Friend WithEvents cboInclude As System.Windows.Forms.ComboBox
    Friend WithEvents cboPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents lblSort as System.Windows.Forms.Label
    Friend WithEvents cboSort as System.Windows.Forms.ComboBox
    Friend WithEvents cboOrder as System.Windows.Forms.ComboBox
    Friend WithEvents lblOrder as System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PaymentListView = New System.Windows.Forms.ListView
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.colQuarter = New System.Windows.Forms.ColumnHeader
        Me.colMonth = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colCheckNum = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnModify = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.DisplayGroup = New System.Windows.Forms.GroupBox
        Me.cboOrder = New System.Windows.Forms.ComboBox
        Me.lblOrder = New System.Windows.Forms.Label
        Me.cboSort = New System.Windows.Forms.ComboBox
        Me.lblSort = New System.Windows.Forms.Label
        Me.cboPeriod = New System.Windows.Forms.ComboBox
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.cboInclude = New System.Windows.Forms.ComboBox
        Me.lblInclude = New System.Windows.Forms.Label
        Me.lnkEFTPS = New System.Windows.Forms.LinkLabel
        Me.pnlSize = New System.Windows.Forms.Panel
        Me.DisplayGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'PaymentListView
        '
        Me.PaymentListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colType, Me.colQuarter, Me.colMonth, Me.colDate, Me.colCheckNum, Me.colAmount})
        Me.PaymentListView.FullRowSelect = True
        Me.PaymentListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.PaymentListView.HideSelection = False
        Me.PaymentListView.Location = New System.Drawing.Point(20, 20)
        Me.PaymentListView.MultiSelect = False
        Me.PaymentListView.Name = "PaymentListView"
        Me.PaymentListView.Size = New System.Drawing.Size(568, 332)
        Me.PaymentListView.TabIndex = 0
        Me.PaymentListView.UseCompatibleStateImageBehavior = False
        Me.PaymentListView.View = System.Windows.Forms.View.Details
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 200
        '
        'colQuarter
        '
        Me.colQuarter.Text = "Quarter"
        Me.colQuarter.Width = 50
        '
        'colMonth
        '
        Me.colMonth.Text = "Month"
        Me.colMonth.Width = 50
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 80
        '
        'colCheckNum
        '
        Me.colCheckNum.Text = "Check No."
        Me.colCheckNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCheckNum.Width = 80
        '
        'colAmount
        '
        Me.colAmount.Text = "Amount"
        Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAmount.Width = 80
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(607, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(607, 50)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnAdd
        '
        Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(607, 89)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "Add..."
        '
        'btnModify
        '
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(607, 119)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 5
        Me.btnModify.Text = "Modify..."
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(607, 149)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "Delete"
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(607, 179)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "Print"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(607, 219)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'DisplayGroup
        '
        Me.DisplayGroup.Controls.Add(Me.cboOrder)
        Me.DisplayGroup.Controls.Add(Me.lblOrder)
        Me.DisplayGroup.Controls.Add(Me.cboSort)
        Me.DisplayGroup.Controls.Add(Me.lblSort)
        Me.DisplayGroup.Controls.Add(Me.cboPeriod)
        Me.DisplayGroup.Controls.Add(Me.lblPeriod)
        Me.DisplayGroup.Controls.Add(Me.cboInclude)
        Me.DisplayGroup.Controls.Add(Me.lblInclude)
        Me.DisplayGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DisplayGroup.Location = New System.Drawing.Point(20, 360)
        Me.DisplayGroup.Name = "DisplayGroup"
        Me.DisplayGroup.Size = New System.Drawing.Size(568, 84)
        Me.DisplayGroup.TabIndex = 1
        Me.DisplayGroup.TabStop = False
        Me.DisplayGroup.Text = "Display"
        '
        'cboOrder
        '
        Me.cboOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrder.Location = New System.Drawing.Point(414, 48)
        Me.cboOrder.Name = "cboOrder"
        Me.cboOrder.Size = New System.Drawing.Size(128, 21)
        Me.cboOrder.TabIndex = 7
        '
        'lblOrder
        '
        Me.lblOrder.Location = New System.Drawing.Point(342, 52)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(68, 16)
        Me.lblOrder.TabIndex = 6
        Me.lblOrder.Text = "Sort Order:"
        '
        'cboSort
        '
        Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort.Location = New System.Drawing.Point(88, 48)
        Me.cboSort.Name = "cboSort"
        Me.cboSort.Size = New System.Drawing.Size(188, 21)
        Me.cboSort.TabIndex = 5
        '
        'lblSort
        '
        Me.lblSort.Location = New System.Drawing.Point(16, 52)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(68, 16)
        Me.lblSort.TabIndex = 4
        Me.lblSort.Text = "Sort by:"
        '
        'cboPeriod
        '
        Me.cboPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriod.Location = New System.Drawing.Point(414, 20)
        Me.cboPeriod.MaxDropDownItems = 17
        Me.cboPeriod.Name = "cboPeriod"
        Me.cboPeriod.Size = New System.Drawing.Size(128, 21)
        Me.cboPeriod.TabIndex = 3
        '
        'lblPeriod
        '
        Me.lblPeriod.Location = New System.Drawing.Point(342, 24)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(68, 16)
        Me.lblPeriod.TabIndex = 2
        Me.lblPeriod.Text = "Period:"
        '
        'cboInclude
        '
        Me.cboInclude.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInclude.Location = New System.Drawing.Point(88, 20)
        Me.cboInclude.MaxDropDownItems = 20
        Me.cboInclude.Name = "cboInclude"
        Me.cboInclude.Size = New System.Drawing.Size(188, 21)
        Me.cboInclude.TabIndex = 1
        '
        'lblInclude
        '
        Me.lblInclude.Location = New System.Drawing.Point(16, 24)
        Me.lblInclude.Name = "lblInclude"
        Me.lblInclude.Size = New System.Drawing.Size(68, 16)
        Me.lblInclude.TabIndex = 0
        Me.lblInclude.Text = "Include:"
        '
        'lnkEFTPS
        '
        Me.lnkEFTPS.Location = New System.Drawing.Point(604, 374)
        Me.lnkEFTPS.Name = "lnkEFTPS"
        Me.lnkEFTPS.Size = New System.Drawing.Size(96, 31)
        Me.lnkEFTPS.TabIndex = 10
        Me.lnkEFTPS.TabStop = True
        Me.lnkEFTPS.Text = "EFTPS Batch Processing"
        Me.lnkEFTPS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSize
        '
        Me.pnlSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSize.Location = New System.Drawing.Point(20, 6)
        Me.pnlSize.Name = "pnlSize"
        Me.pnlSize.Size = New System.Drawing.Size(568, 10)
        Me.pnlSize.TabIndex = 11
        Me.pnlSize.Visible = False
        '
        'frmPmtSel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(719, 460)
        Me.Controls.Add(Me.pnlSize)
        Me.Controls.Add(Me.lnkEFTPS)
        Me.Controls.Add(Me.DisplayGroup)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.PaymentListView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPmtSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Tax Deposits and Deduction Payments"
        Me.DisplayGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lnkEFTPS As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlSize As System.Windows.Forms.Panel
End Class
End Namespace
