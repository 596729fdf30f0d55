Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCkSel_Multiple
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Me.lblSelected = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.txtSelected = New System.Windows.Forms.TextBox
        Me.txtCount = New System.Windows.Forms.TextBox
        Me.chkLockShow = New System.Windows.Forms.CheckBox
        Me.chkLockSort = New System.Windows.Forms.CheckBox
        Me.cboSort = New System.Windows.Forms.ComboBox
        Me.lblSort = New System.Windows.Forms.Label
        Me.cboShow = New System.Windows.Forms.ComboBox
        Me.lblShow = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpDD = New System.Windows.Forms.GroupBox
        Me.btnDD = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.lblNumber = New System.Windows.Forms.Label
        Me.grpSummary = New System.Windows.Forms.GroupBox
        Me.btnSummaryPost = New System.Windows.Forms.Button
        Me.btnSummaryEmail = New System.Windows.Forms.Button
        Me.btnSummaryDisplay = New System.Windows.Forms.Button
        Me.btnSummaryPrint = New System.Windows.Forms.Button
        Me.btnSummaryOption = New System.Windows.Forms.Button
        Me.grpCheck = New System.Windows.Forms.GroupBox
        Me.btnCheckRemote = New System.Windows.Forms.Button
        Me.btnCheckPost = New System.Windows.Forms.Button
        Me.btnCheckDisplay = New System.Windows.Forms.Button
        Me.btnCheckPrint = New System.Windows.Forms.Button
        Me.btnCheckOption = New System.Windows.Forms.Button
        Me.btnCkAct = New System.Windows.Forms.Button
        Me.cboCkAct = New System.Windows.Forms.ComboBox
        Me.lblIncludeAccount = New System.Windows.Forms.Label
        Me.lnkSelect = New System.Windows.Forms.LinkLabel
        Me.lsv = New System.Windows.Forms.ListView
        Me.col_Id = New System.Windows.Forms.ColumnHeader
        Me.col_Select = New System.Windows.Forms.ColumnHeader
        Me.col_Type = New System.Windows.Forms.ColumnHeader
        Me.col_IdEm = New System.Windows.Forms.ColumnHeader
        Me.col_IsPrintable = New System.Windows.Forms.ColumnHeader
        Me.col_HasPermission = New System.Windows.Forms.ColumnHeader
        Me.colCheckNum = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.colPayee = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.lblIncludeDates = New System.Windows.Forms.Label
        Me.dtpTo = New RenbeTix.Controls.DatePicker
        Me.lblDateTo = New System.Windows.Forms.Label
        Me.dtpFrom = New RenbeTix.Controls.DatePicker
        Me.grpDD.SuspendLayout()
        Me.grpSummary.SuspendLayout()
        Me.grpCheck.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSelected
        '
        Me.lblSelected.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSelected.Location = New System.Drawing.Point(317, 451)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(72, 16)
        Me.lblSelected.TabIndex = 18
        Me.lblSelected.Text = "Selected:"
        '
        'lblCount
        '
        Me.lblCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCount.Location = New System.Drawing.Point(317, 427)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(72, 16)
        Me.lblCount.TabIndex = 16
        Me.lblCount.Text = "Total Checks:"
        '
        'txtSelected
        '
        Me.txtSelected.Location = New System.Drawing.Point(393, 447)
        Me.txtSelected.Name = "txtSelected"
        Me.txtSelected.ReadOnly = True
        Me.txtSelected.Size = New System.Drawing.Size(56, 20)
        Me.txtSelected.TabIndex = 19
        Me.txtSelected.TabStop = False
        Me.txtSelected.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCount
        '
        Me.txtCount.Location = New System.Drawing.Point(393, 423)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.ReadOnly = True
        Me.txtCount.Size = New System.Drawing.Size(56, 20)
        Me.txtCount.TabIndex = 17
        Me.txtCount.TabStop = False
        Me.txtCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLockShow
        '
        Me.chkLockShow.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkLockShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLockShow.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkLockShow.Location = New System.Drawing.Point(245, 424)
        Me.chkLockShow.Name = "chkLockShow"
        Me.chkLockShow.Size = New System.Drawing.Size(36, 20)
        Me.chkLockShow.TabIndex = 12
        Me.chkLockShow.Text = "Lock"
        Me.chkLockShow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkLockSort
        '
        Me.chkLockSort.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkLockSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLockSort.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkLockSort.Location = New System.Drawing.Point(245, 447)
        Me.chkLockSort.Name = "chkLockSort"
        Me.chkLockSort.Size = New System.Drawing.Size(36, 20)
        Me.chkLockSort.TabIndex = 15
        Me.chkLockSort.Text = "Lock"
        Me.chkLockSort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboSort
        '
        Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort.Location = New System.Drawing.Point(61, 447)
        Me.cboSort.Name = "cboSort"
        Me.cboSort.Size = New System.Drawing.Size(180, 21)
        Me.cboSort.TabIndex = 14
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(21, 451)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(28, 16)
        Me.lblSort.TabIndex = 13
        Me.lblSort.Text = "Sort:"
        '
        'cboShow
        '
        Me.cboShow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShow.Location = New System.Drawing.Point(61, 423)
        Me.cboShow.Name = "cboShow"
        Me.cboShow.Size = New System.Drawing.Size(180, 21)
        Me.cboShow.TabIndex = 11
        '
        'lblShow
        '
        Me.lblShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblShow.Location = New System.Drawing.Point(21, 427)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(36, 16)
        Me.lblShow.TabIndex = 10
        Me.lblShow.Text = "Show:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(577, 47)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 22
        Me.btnHelp.Text = "Help"
        '
        'grpDD
        '
        Me.grpDD.Controls.Add(Me.btnDD)
        Me.grpDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDD.Location = New System.Drawing.Point(561, 412)
        Me.grpDD.Name = "grpDD"
        Me.grpDD.Size = New System.Drawing.Size(128, 56)
        Me.grpDD.TabIndex = 25
        Me.grpDD.TabStop = False
        Me.grpDD.Text = "Direct Deposit"
        '
        'btnDD
        '
        Me.btnDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDD.Location = New System.Drawing.Point(16, 21)
        Me.btnDD.Name = "btnDD"
        Me.btnDD.Size = New System.Drawing.Size(96, 24)
        Me.btnDD.TabIndex = 0
        Me.btnDD.Text = "Direct Deposit..."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(577, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 21
        Me.btnClose.Text = "Close"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(461, 47)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(84, 20)
        Me.txtNumber.TabIndex = 8
        '
        'lblNumber
        '
        Me.lblNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNumber.Location = New System.Drawing.Point(465, 31)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(84, 16)
        Me.lblNumber.TabIndex = 7
        Me.lblNumber.Text = "Next Check No:"
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.btnSummaryPost)
        Me.grpSummary.Controls.Add(Me.btnSummaryEmail)
        Me.grpSummary.Controls.Add(Me.btnSummaryDisplay)
        Me.grpSummary.Controls.Add(Me.btnSummaryPrint)
        Me.grpSummary.Controls.Add(Me.btnSummaryOption)
        Me.grpSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSummary.Location = New System.Drawing.Point(561, 244)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(128, 162)
        Me.grpSummary.TabIndex = 24
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "Summaries"
        '
        'btnSummaryPost
        '
        Me.btnSummaryPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryPost.Location = New System.Drawing.Point(16, 72)
        Me.btnSummaryPost.Name = "btnSummaryPost"
        Me.btnSummaryPost.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryPost.TabIndex = 2
        Me.btnSummaryPost.Text = "Post"
        '
        'btnSummaryEmail
        '
        Me.btnSummaryEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryEmail.Location = New System.Drawing.Point(16, 100)
        Me.btnSummaryEmail.Name = "btnSummaryEmail"
        Me.btnSummaryEmail.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryEmail.TabIndex = 3
        Me.btnSummaryEmail.Text = "Email"
        '
        'btnSummaryDisplay
        '
        Me.btnSummaryDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryDisplay.Location = New System.Drawing.Point(16, 16)
        Me.btnSummaryDisplay.Name = "btnSummaryDisplay"
        Me.btnSummaryDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryDisplay.TabIndex = 0
        Me.btnSummaryDisplay.Text = "Display"
        '
        'btnSummaryPrint
        '
        Me.btnSummaryPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryPrint.Location = New System.Drawing.Point(16, 44)
        Me.btnSummaryPrint.Name = "btnSummaryPrint"
        Me.btnSummaryPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryPrint.TabIndex = 1
        Me.btnSummaryPrint.Text = "Print"
        '
        'btnSummaryOption
        '
        Me.btnSummaryOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryOption.Location = New System.Drawing.Point(16, 128)
        Me.btnSummaryOption.Name = "btnSummaryOption"
        Me.btnSummaryOption.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryOption.TabIndex = 4
        Me.btnSummaryOption.Text = "Options..."
        '
        'grpCheck
        '
        Me.grpCheck.Controls.Add(Me.btnCheckRemote)
        Me.grpCheck.Controls.Add(Me.btnCheckPost)
        Me.grpCheck.Controls.Add(Me.btnCheckDisplay)
        Me.grpCheck.Controls.Add(Me.btnCheckPrint)
        Me.grpCheck.Controls.Add(Me.btnCheckOption)
        Me.grpCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCheck.Location = New System.Drawing.Point(561, 76)
        Me.grpCheck.Name = "grpCheck"
        Me.grpCheck.Size = New System.Drawing.Size(128, 162)
        Me.grpCheck.TabIndex = 23
        Me.grpCheck.TabStop = False
        Me.grpCheck.Text = "Checks"
        '
        'btnCheckRemote
        '
        Me.btnCheckRemote.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckRemote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckRemote.Location = New System.Drawing.Point(16, 100)
        Me.btnCheckRemote.Name = "btnCheckRemote"
        Me.btnCheckRemote.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckRemote.TabIndex = 3
        Me.btnCheckRemote.Text = "Remote..."
        '
        'btnCheckPost
        '
        Me.btnCheckPost.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckPost.Location = New System.Drawing.Point(16, 72)
        Me.btnCheckPost.Name = "btnCheckPost"
        Me.btnCheckPost.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckPost.TabIndex = 2
        Me.btnCheckPost.Text = "Post"
        '
        'btnCheckDisplay
        '
        Me.btnCheckDisplay.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckDisplay.Location = New System.Drawing.Point(16, 16)
        Me.btnCheckDisplay.Name = "btnCheckDisplay"
        Me.btnCheckDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckDisplay.TabIndex = 0
        Me.btnCheckDisplay.Text = "Display"
        '
        'btnCheckPrint
        '
        Me.btnCheckPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckPrint.Location = New System.Drawing.Point(16, 44)
        Me.btnCheckPrint.Name = "btnCheckPrint"
        Me.btnCheckPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckPrint.TabIndex = 1
        Me.btnCheckPrint.Text = "Print"
        '
        'btnCheckOption
        '
        Me.btnCheckOption.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckOption.Location = New System.Drawing.Point(16, 128)
        Me.btnCheckOption.Name = "btnCheckOption"
        Me.btnCheckOption.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckOption.TabIndex = 4
        Me.btnCheckOption.Text = "Options..."
        '
        'btnCkAct
        '
        Me.btnCkAct.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCkAct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCkAct.Location = New System.Drawing.Point(327, 13)
        Me.btnCkAct.Name = "btnCkAct"
        Me.btnCkAct.Size = New System.Drawing.Size(104, 24)
        Me.btnCkAct.TabIndex = 2
        Me.btnCkAct.Text = "Setup Account..."
        '
        'cboCkAct
        '
        Me.cboCkAct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCkAct.Location = New System.Drawing.Point(153, 15)
        Me.cboCkAct.Name = "cboCkAct"
        Me.cboCkAct.Size = New System.Drawing.Size(168, 21)
        Me.cboCkAct.TabIndex = 1
        '
        'lblIncludeAccount
        '
        Me.lblIncludeAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIncludeAccount.Location = New System.Drawing.Point(21, 19)
        Me.lblIncludeAccount.Name = "lblIncludeAccount"
        Me.lblIncludeAccount.Size = New System.Drawing.Size(128, 16)
        Me.lblIncludeAccount.TabIndex = 0
        Me.lblIncludeAccount.Text = "Include Items Paid from:"
        '
        'lnkSelect
        '
        Me.lnkSelect.AutoSize = True
        Me.lnkSelect.Location = New System.Drawing.Point(509, 427)
        Me.lnkSelect.Name = "lnkSelect"
        Me.lnkSelect.Size = New System.Drawing.Size(37, 13)
        Me.lnkSelect.TabIndex = 20
        Me.lnkSelect.TabStop = True
        Me.lnkSelect.Text = "Select"
        '
        'lsv
        '
        Me.lsv.AutoArrange = False
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.col_Id, Me.col_Select, Me.col_Type, Me.col_IdEm, Me.col_IsPrintable, Me.col_HasPermission, Me.colCheckNum, Me.colDate, Me.colType, Me.colPayee, Me.colAmount})
        Me.lsv.FullRowSelect = True
        Me.lsv.HideSelection = False
        Me.lsv.LabelWrap = False
        Me.lsv.Location = New System.Drawing.Point(21, 83)
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(524, 332)
        Me.lsv.TabIndex = 9
        Me.lsv.UseCompatibleStateImageBehavior = False
        Me.lsv.View = System.Windows.Forms.View.Details
        '
        'col_Id
        '
        Me.col_Id.Text = ""
        Me.col_Id.Width = 0
        '
        'col_Select
        '
        Me.col_Select.Text = ""
        Me.col_Select.Width = 0
        '
        'col_Type
        '
        Me.col_Type.Text = ""
        Me.col_Type.Width = 0
        '
        'col_IdEm
        '
        Me.col_IdEm.Text = ""
        Me.col_IdEm.Width = 0
        '
        'col_IsPrintable
        '
        Me.col_IsPrintable.Width = 0
        '
        'col_HasPermission
        '
        Me.col_HasPermission.Width = 0
        '
        'colCheckNum
        '
        Me.colCheckNum.Text = "Check No."
        Me.colCheckNum.Width = 80
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 75
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 65
        '
        'colPayee
        '
        Me.colPayee.Text = "Payee"
        Me.colPayee.Width = 200
        '
        'colAmount
        '
        Me.colAmount.Text = "Amount"
        Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAmount.Width = 80
        '
        'lblIncludeDates
        '
        Me.lblIncludeDates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIncludeDates.Location = New System.Drawing.Point(21, 51)
        Me.lblIncludeDates.Name = "lblIncludeDates"
        Me.lblIncludeDates.Size = New System.Drawing.Size(128, 16)
        Me.lblIncludeDates.TabIndex = 3
        Me.lblIncludeDates.Text = "Include Items Dated from:"
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(325, 47)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(104, 20)
        Me.dtpTo.TabIndex = 6
        Me.dtpTo.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblDateTo
        '
        Me.lblDateTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDateTo.Location = New System.Drawing.Point(289, 51)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(32, 16)
        Me.lblDateTo.TabIndex = 5
        Me.lblDateTo.Text = "To:"
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(153, 47)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(104, 20)
        Me.dtpFrom.TabIndex = 4
        Me.dtpFrom.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'frmCkSel_Multiple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(708, 481)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.txtSelected)
        Me.Controls.Add(Me.txtCount)
        Me.Controls.Add(Me.chkLockShow)
        Me.Controls.Add(Me.chkLockSort)
        Me.Controls.Add(Me.cboSort)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.cboShow)
        Me.Controls.Add(Me.lblShow)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.grpDD)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.grpCheck)
        Me.Controls.Add(Me.btnCkAct)
        Me.Controls.Add(Me.cboCkAct)
        Me.Controls.Add(Me.lblIncludeAccount)
        Me.Controls.Add(Me.lnkSelect)
        Me.Controls.Add(Me.lsv)
        Me.Controls.Add(Me.lblIncludeDates)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.lblDateTo)
        Me.Controls.Add(Me.dtpFrom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkSel_Multiple"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Print Checks"
        Me.grpDD.ResumeLayout(False)
        Me.grpSummary.ResumeLayout(False)
        Me.grpCheck.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents txtSelected As System.Windows.Forms.TextBox
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents chkLockShow As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockSort As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort As System.Windows.Forms.ComboBox
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents cboShow As System.Windows.Forms.ComboBox
    Friend WithEvents lblShow As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpDD As System.Windows.Forms.GroupBox
    Friend WithEvents btnDD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
    Friend WithEvents btnSummaryEmail As System.Windows.Forms.Button
    Friend WithEvents btnSummaryDisplay As System.Windows.Forms.Button
    Friend WithEvents btnSummaryPrint As System.Windows.Forms.Button
    Friend WithEvents btnSummaryOption As System.Windows.Forms.Button
    Friend WithEvents grpCheck As System.Windows.Forms.GroupBox
    Friend WithEvents btnCheckDisplay As System.Windows.Forms.Button
    Friend WithEvents btnCheckPrint As System.Windows.Forms.Button
    Friend WithEvents btnCheckOption As System.Windows.Forms.Button
    Friend WithEvents btnCkAct As System.Windows.Forms.Button
    Friend WithEvents cboCkAct As System.Windows.Forms.ComboBox
    Friend WithEvents lblIncludeAccount As System.Windows.Forms.Label
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents col_Id As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Select As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Type As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_IdEm As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_IsPrintable As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_HasPermission As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCheckNum As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPayee As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblIncludeDates As System.Windows.Forms.Label
    Friend WithEvents dtpTo As RenbeTix.Controls.DatePicker
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As RenbeTix.Controls.DatePicker
    Friend WithEvents btnSummaryPost As System.Windows.Forms.Button
    Friend WithEvents btnCheckPost As System.Windows.Forms.Button
    Friend WithEvents btnCheckRemote As System.Windows.Forms.Button
End Class
End Namespace
