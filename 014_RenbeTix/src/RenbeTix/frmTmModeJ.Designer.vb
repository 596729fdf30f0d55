Namespace RenbeTix
Partial Class frmTmModeJ
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents DepartmentComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DepartmentLabel As System.Windows.Forms.Label
    Friend WithEvents JobCodeLabel As System.Windows.Forms.Label
    Friend WithEvents JobCodeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents JobClassLabel As System.Windows.Forms.Label
    Friend WithEvents JobClassComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents JobCategoryLabel As System.Windows.Forms.Label
    Friend WithEvents JobCategoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents btnSaveNextEm As System.Windows.Forms.Button
    Friend WithEvents btnSaveClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txtDay As System.Windows.Forms.TextBox
    Friend WithEvents dtpDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblBeginning As System.Windows.Forms.Label
    Friend WithEvents dtpBeginning As RenbeTix.Controls.DatePicker
    Friend WithEvents EntryGroup As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblEnding As System.Windows.Forms.Label
    Friend WithEvents dtpEnding As RenbeTix.Controls.DatePicker
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents EntryListView As System.Windows.Forms.ListView
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDp As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInc As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblIndex As System.Windows.Forms.Label
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRightName As System.Windows.Forms.Button
    Friend WithEvents btnLeftName As System.Windows.Forms.Button
    Friend WithEvents btnRightDate As System.Windows.Forms.Button
    Friend WithEvents btnLeftDate As System.Windows.Forms.Button
    Friend WithEvents chkBeginning As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnding As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAddNextDate As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblSaveNextEm As System.Windows.Forms.Label
    Friend WithEvents lblAddNextDate As System.Windows.Forms.Label
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Friend WithEvents lblSaveClose As System.Windows.Forms.Label
    Friend WithEvents IncomeGrid As RenbeTix.Controls.Grid
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtTotalHours As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTmModeJ))
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.DepartmentComboBox = New System.Windows.Forms.ComboBox
        Me.DepartmentLabel = New System.Windows.Forms.Label
        Me.JobCodeLabel = New System.Windows.Forms.Label
        Me.JobCodeComboBox = New System.Windows.Forms.ComboBox
        Me.JobClassLabel = New System.Windows.Forms.Label
        Me.JobClassComboBox = New System.Windows.Forms.ComboBox
        Me.JobCategoryLabel = New System.Windows.Forms.Label
        Me.JobCategoryComboBox = New System.Windows.Forms.ComboBox
        Me.dtpDate = New RenbeTix.Controls.DatePicker
        Me.btnAddNextDate = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnSaveClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblDate = New System.Windows.Forms.Label
        Me.txtDay = New System.Windows.Forms.TextBox
        Me.btnRightName = New System.Windows.Forms.Button
        Me.btnLeftName = New System.Windows.Forms.Button
        Me.lblBeginning = New System.Windows.Forms.Label
        Me.dtpBeginning = New RenbeTix.Controls.DatePicker
        Me.lblSaveNextEm = New System.Windows.Forms.Label
        Me.EntryGroup = New System.Windows.Forms.GroupBox
        Me.IncomeGrid = New RenbeTix.Controls.Grid
        Me.btnRightDate = New System.Windows.Forms.Button
        Me.btnLeftDate = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblEnding = New System.Windows.Forms.Label
        Me.dtpEnding = New RenbeTix.Controls.DatePicker
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtTotalHours = New System.Windows.Forms.TextBox
        Me.EntryListView = New System.Windows.Forms.ListView
        Me.colIndex = New System.Windows.Forms.ColumnHeader
        Me.colStatus = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colDp = New System.Windows.Forms.ColumnHeader
        Me.colJ1 = New System.Windows.Forms.ColumnHeader
        Me.colJ2 = New System.Windows.Forms.ColumnHeader
        Me.colJ3 = New System.Windows.Forms.ColumnHeader
        Me.colInc = New System.Windows.Forms.ColumnHeader
        Me.colHours = New System.Windows.Forms.ColumnHeader
        Me.colRate = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.lblIndex = New System.Windows.Forms.Label
        Me.chkBeginning = New System.Windows.Forms.CheckBox
        Me.chkEnding = New System.Windows.Forms.CheckBox
        Me.lblAddNextDate = New System.Windows.Forms.Label
        Me.lblAdd = New System.Windows.Forms.Label
        Me.lblSaveClose = New System.Windows.Forms.Label
        Me.txtTotalAmount = New System.Windows.Forms.TextBox
        Me.btnSaveNextEm = New System.Windows.Forms.Button
        Me.txtFocus = New System.Windows.Forms.TextBox
        Me.EntryGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblEmployee
        '
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(16, 48)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(88, 16)
        Me.lblEmployee.TabIndex = 6
        Me.lblEmployee.Text = "Employee:"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(108, 44)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(236, 20)
        Me.txtEmployee.TabIndex = 7
        Me.txtEmployee.TabStop = False
        '
        'DepartmentComboBox
        '
        Me.DepartmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DepartmentComboBox.Location = New System.Drawing.Point(108, 72)
        Me.DepartmentComboBox.MaxDropDownItems = 25
        Me.DepartmentComboBox.Name = "DepartmentComboBox"
        Me.DepartmentComboBox.Size = New System.Drawing.Size(176, 21)
        Me.DepartmentComboBox.TabIndex = 12
        '
        'DepartmentLabel
        '
        Me.DepartmentLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DepartmentLabel.Location = New System.Drawing.Point(16, 76)
        Me.DepartmentLabel.Name = "DepartmentLabel"
        Me.DepartmentLabel.Size = New System.Drawing.Size(88, 16)
        Me.DepartmentLabel.TabIndex = 11
        Me.DepartmentLabel.Text = "Department:"
        '
        'JobCodeLabel
        '
        Me.JobCodeLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.JobCodeLabel.Location = New System.Drawing.Point(16, 52)
        Me.JobCodeLabel.Name = "JobCodeLabel"
        Me.JobCodeLabel.Size = New System.Drawing.Size(72, 16)
        Me.JobCodeLabel.TabIndex = 5
        Me.JobCodeLabel.Text = "Job Code:"
        '
        'JobCodeComboBox
        '
        Me.JobCodeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JobCodeComboBox.Location = New System.Drawing.Point(92, 48)
        Me.JobCodeComboBox.MaxDropDownItems = 25
        Me.JobCodeComboBox.Name = "JobCodeComboBox"
        Me.JobCodeComboBox.Size = New System.Drawing.Size(156, 21)
        Me.JobCodeComboBox.TabIndex = 6
        '
        'JobClassLabel
        '
        Me.JobClassLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.JobClassLabel.Location = New System.Drawing.Point(16, 80)
        Me.JobClassLabel.Name = "JobClassLabel"
        Me.JobClassLabel.Size = New System.Drawing.Size(72, 16)
        Me.JobClassLabel.TabIndex = 7
        Me.JobClassLabel.Text = "Job Class:"
        '
        'JobClassComboBox
        '
        Me.JobClassComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JobClassComboBox.Location = New System.Drawing.Point(92, 76)
        Me.JobClassComboBox.MaxDropDownItems = 25
        Me.JobClassComboBox.Name = "JobClassComboBox"
        Me.JobClassComboBox.Size = New System.Drawing.Size(156, 21)
        Me.JobClassComboBox.TabIndex = 8
        '
        'JobCategoryLabel
        '
        Me.JobCategoryLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.JobCategoryLabel.Location = New System.Drawing.Point(16, 108)
        Me.JobCategoryLabel.Name = "JobCategoryLabel"
        Me.JobCategoryLabel.Size = New System.Drawing.Size(72, 16)
        Me.JobCategoryLabel.TabIndex = 9
        Me.JobCategoryLabel.Text = "Job Category:"
        '
        'JobCategoryComboBox
        '
        Me.JobCategoryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JobCategoryComboBox.Location = New System.Drawing.Point(92, 104)
        Me.JobCategoryComboBox.MaxDropDownItems = 25
        Me.JobCategoryComboBox.Name = "JobCategoryComboBox"
        Me.JobCategoryComboBox.Size = New System.Drawing.Size(156, 21)
        Me.JobCategoryComboBox.TabIndex = 10
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(92, 20)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpDate.TabIndex = 1
        Me.dtpDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'btnAddNextDate
        '
        Me.btnAddNextDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddNextDate.Location = New System.Drawing.Point(624, 48)
        Me.btnAddNextDate.Name = "btnAddNextDate"
        Me.btnAddNextDate.Size = New System.Drawing.Size(128, 24)
        Me.btnAddNextDate.TabIndex = 23
        Me.btnAddNextDate.Text = "Add && Next Date"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(624, 80)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(128, 24)
        Me.btnAdd.TabIndex = 25
        Me.btnAdd.Text = "Add"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveClose.Location = New System.Drawing.Point(624, 112)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveClose.TabIndex = 27
        Me.btnSaveClose.Text = "Save && Close"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(624, 144)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(128, 24)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(624, 176)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(128, 24)
        Me.btnHelp.TabIndex = 29
        Me.btnHelp.Text = "Help"
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(16, 24)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(72, 16)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date:"
        '
        'txtDay
        '
        Me.txtDay.Location = New System.Drawing.Point(216, 20)
        Me.txtDay.Name = "txtDay"
        Me.txtDay.ReadOnly = True
        Me.txtDay.Size = New System.Drawing.Size(112, 20)
        Me.txtDay.TabIndex = 2
        Me.txtDay.TabStop = False
        '
        'btnRightName
        '
        Me.btnRightName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRightName.Image = CType(resources.GetObject("btnRightName.Image"), System.Drawing.Image)
        Me.btnRightName.Location = New System.Drawing.Point(372, 44)
        Me.btnRightName.Name = "btnRightName"
        Me.btnRightName.Size = New System.Drawing.Size(20, 20)
        Me.btnRightName.TabIndex = 9
        Me.btnRightName.TabStop = False
        '
        'btnLeftName
        '
        Me.btnLeftName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeftName.Image = CType(resources.GetObject("btnLeftName.Image"), System.Drawing.Image)
        Me.btnLeftName.Location = New System.Drawing.Point(348, 44)
        Me.btnLeftName.Name = "btnLeftName"
        Me.btnLeftName.Size = New System.Drawing.Size(20, 20)
        Me.btnLeftName.TabIndex = 8
        Me.btnLeftName.TabStop = False
        '
        'lblBeginning
        '
        Me.lblBeginning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBeginning.Location = New System.Drawing.Point(16, 20)
        Me.lblBeginning.Name = "lblBeginning"
        Me.lblBeginning.Size = New System.Drawing.Size(88, 16)
        Me.lblBeginning.TabIndex = 0
        Me.lblBeginning.Text = "Period Beginning:"
        '
        'dtpBeginning
        '
        Me.dtpBeginning.Location = New System.Drawing.Point(108, 16)
        Me.dtpBeginning.Name = "dtpBeginning"
        Me.dtpBeginning.Size = New System.Drawing.Size(120, 20)
        Me.dtpBeginning.TabIndex = 1
        Me.dtpBeginning.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblSaveNextEm
        '
        Me.lblSaveNextEm.AllowDrop = True
        Me.lblSaveNextEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSaveNextEm.Location = New System.Drawing.Point(604, 20)
        Me.lblSaveNextEm.Name = "lblSaveNextEm"
        Me.lblSaveNextEm.Size = New System.Drawing.Size(16, 16)
        Me.lblSaveNextEm.TabIndex = 20
        '
        'EntryGroup
        '
        Me.EntryGroup.Controls.Add(Me.IncomeGrid)
        Me.EntryGroup.Controls.Add(Me.btnRightDate)
        Me.EntryGroup.Controls.Add(Me.btnLeftDate)
        Me.EntryGroup.Controls.Add(Me.JobCodeLabel)
        Me.EntryGroup.Controls.Add(Me.JobCodeComboBox)
        Me.EntryGroup.Controls.Add(Me.lblDate)
        Me.EntryGroup.Controls.Add(Me.JobClassLabel)
        Me.EntryGroup.Controls.Add(Me.JobClassComboBox)
        Me.EntryGroup.Controls.Add(Me.JobCategoryLabel)
        Me.EntryGroup.Controls.Add(Me.JobCategoryComboBox)
        Me.EntryGroup.Controls.Add(Me.txtDay)
        Me.EntryGroup.Controls.Add(Me.dtpDate)
        Me.EntryGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.EntryGroup.Location = New System.Drawing.Point(16, 100)
        Me.EntryGroup.Name = "EntryGroup"
        Me.EntryGroup.Size = New System.Drawing.Size(572, 156)
        Me.EntryGroup.TabIndex = 13
        Me.EntryGroup.TabStop = False
        '
        'IncomeGrid
        '
        Me.IncomeGrid.CalculatorOn = True
        Me.IncomeGrid.Columns = 6
        Me.IncomeGrid.IsDoubleHeading = False
        Me.IncomeGrid.Location = New System.Drawing.Point(264, 48)
        Me.IncomeGrid.Name = "IncomeGrid"
        Me.IncomeGrid.Rows = 0
        Me.IncomeGrid.RowsVisible = 5
        Me.IncomeGrid.Size = New System.Drawing.Size(290, 101)
        Me.IncomeGrid.TabIndex = 11
        '
        'btnRightDate
        '
        Me.btnRightDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRightDate.Location = New System.Drawing.Point(356, 20)
        Me.btnRightDate.Name = "btnRightDate"
        Me.btnRightDate.Size = New System.Drawing.Size(20, 20)
        Me.btnRightDate.TabIndex = 4
        Me.btnRightDate.TabStop = False
        '
        'btnLeftDate
        '
        Me.btnLeftDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeftDate.Location = New System.Drawing.Point(332, 20)
        Me.btnLeftDate.Name = "btnLeftDate"
        Me.btnLeftDate.Size = New System.Drawing.Size(20, 20)
        Me.btnLeftDate.TabIndex = 3
        Me.btnLeftDate.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(16, 420)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(88, 24)
        Me.btnDelete.TabIndex = 16
        Me.btnDelete.Text = "Delete"
        '
        'lblEnding
        '
        Me.lblEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEnding.Location = New System.Drawing.Point(304, 20)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(80, 16)
        Me.lblEnding.TabIndex = 3
        Me.lblEnding.Text = "Period Ending:"
        '
        'dtpEnding
        '
        Me.dtpEnding.Location = New System.Drawing.Point(388, 16)
        Me.dtpEnding.Name = "dtpEnding"
        Me.dtpEnding.Size = New System.Drawing.Size(120, 20)
        Me.dtpEnding.TabIndex = 4
        Me.dtpEnding.Value = New Date(2100, 12, 31, 0, 0, 0, 0)
        '
        'lblTotal
        '
        Me.lblTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotal.Location = New System.Drawing.Point(480, 422)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(56, 16)
        Me.lblTotal.TabIndex = 17
        Me.lblTotal.Text = "Totals:"
        '
        'txtTotalHours
        '
        Me.txtTotalHours.Location = New System.Drawing.Point(541, 418)
        Me.txtTotalHours.Name = "txtTotalHours"
        Me.txtTotalHours.ReadOnly = True
        Me.txtTotalHours.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalHours.TabIndex = 18
        Me.txtTotalHours.TabStop = False
        Me.txtTotalHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EntryListView
        '
        Me.EntryListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIndex, Me.colStatus, Me.colDate, Me.colDp, Me.colJ1, Me.colJ2, Me.colJ3, Me.colInc, Me.colHours, Me.colRate, Me.colAmount})
        Me.EntryListView.FullRowSelect = True
        Me.EntryListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.EntryListView.Location = New System.Drawing.Point(16, 264)
        Me.EntryListView.Name = "EntryListView"
        Me.EntryListView.Size = New System.Drawing.Size(732, 152)
        Me.EntryListView.TabIndex = 15
        Me.EntryListView.UseCompatibleStateImageBehavior = False
        Me.EntryListView.View = System.Windows.Forms.View.Details
        '
        'colIndex
        '
        Me.colIndex.Text = "Index"
        Me.colIndex.Width = 0
        '
        'colStatus
        '
        Me.colStatus.Text = "Status"
        Me.colStatus.Width = 65
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 80
        '
        'colDp
        '
        Me.colDp.Text = "Department"
        Me.colDp.Width = 77
        '
        'colJ1
        '
        Me.colJ1.Text = "Job Code"
        Me.colJ1.Width = 77
        '
        'colJ2
        '
        Me.colJ2.Text = "Job Class"
        Me.colJ2.Width = 77
        '
        'colJ3
        '
        Me.colJ3.Text = "Job Category"
        Me.colJ3.Width = 77
        '
        'colInc
        '
        Me.colInc.Text = "Income"
        Me.colInc.Width = 77
        '
        'colHours
        '
        Me.colHours.Text = "Hours"
        Me.colHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'colRate
        '
        Me.colRate.Text = "Rate"
        Me.colRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'colAmount
        '
        Me.colAmount.Text = "Amount"
        Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIndex
        '
        Me.lblIndex.Location = New System.Drawing.Point(400, 48)
        Me.lblIndex.Name = "lblIndex"
        Me.lblIndex.Size = New System.Drawing.Size(80, 16)
        Me.lblIndex.TabIndex = 10
        '
        'chkBeginning
        '
        Me.chkBeginning.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkBeginning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBeginning.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkBeginning.Location = New System.Drawing.Point(232, 16)
        Me.chkBeginning.Name = "chkBeginning"
        Me.chkBeginning.Size = New System.Drawing.Size(44, 20)
        Me.chkBeginning.TabIndex = 2
        Me.chkBeginning.Text = "Lock"
        Me.chkBeginning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkEnding
        '
        Me.chkEnding.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEnding.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkEnding.Location = New System.Drawing.Point(512, 16)
        Me.chkEnding.Name = "chkEnding"
        Me.chkEnding.Size = New System.Drawing.Size(44, 20)
        Me.chkEnding.TabIndex = 5
        Me.chkEnding.Text = "Lock"
        Me.chkEnding.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAddNextDate
        '
        Me.lblAddNextDate.AllowDrop = True
        Me.lblAddNextDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddNextDate.Location = New System.Drawing.Point(604, 52)
        Me.lblAddNextDate.Name = "lblAddNextDate"
        Me.lblAddNextDate.Size = New System.Drawing.Size(16, 16)
        Me.lblAddNextDate.TabIndex = 22
        '
        'lblAdd
        '
        Me.lblAdd.AllowDrop = True
        Me.lblAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdd.Location = New System.Drawing.Point(604, 84)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(16, 16)
        Me.lblAdd.TabIndex = 24
        '
        'lblSaveClose
        '
        Me.lblSaveClose.AllowDrop = True
        Me.lblSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSaveClose.Location = New System.Drawing.Point(604, 116)
        Me.lblSaveClose.Name = "lblSaveClose"
        Me.lblSaveClose.Size = New System.Drawing.Size(16, 16)
        Me.lblSaveClose.TabIndex = 26
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Location = New System.Drawing.Point(661, 418)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalAmount.TabIndex = 19
        Me.txtTotalAmount.TabStop = False
        Me.txtTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSaveNextEm
        '
        Me.btnSaveNextEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveNextEm.Location = New System.Drawing.Point(624, 16)
        Me.btnSaveNextEm.Name = "btnSaveNextEm"
        Me.btnSaveNextEm.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveNextEm.TabIndex = 21
        Me.btnSaveNextEm.Text = "Save && Next Employee"
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(780, 228)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(72, 20)
        Me.txtFocus.TabIndex = 14
        '
        'frmTmModeJ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(766, 456)
        Me.Controls.Add(Me.txtFocus)
        Me.Controls.Add(Me.btnSaveNextEm)
        Me.Controls.Add(Me.txtTotalAmount)
        Me.Controls.Add(Me.txtTotalHours)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblSaveClose)
        Me.Controls.Add(Me.lblAdd)
        Me.Controls.Add(Me.lblAddNextDate)
        Me.Controls.Add(Me.chkEnding)
        Me.Controls.Add(Me.chkBeginning)
        Me.Controls.Add(Me.lblIndex)
        Me.Controls.Add(Me.EntryListView)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.dtpEnding)
        Me.Controls.Add(Me.lblEnding)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.EntryGroup)
        Me.Controls.Add(Me.lblSaveNextEm)
        Me.Controls.Add(Me.dtpBeginning)
        Me.Controls.Add(Me.lblBeginning)
        Me.Controls.Add(Me.btnRightName)
        Me.Controls.Add(Me.btnLeftName)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSaveClose)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnAddNextDate)
        Me.Controls.Add(Me.DepartmentLabel)
        Me.Controls.Add(Me.DepartmentComboBox)
        Me.Controls.Add(Me.lblEmployee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmModeJ"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Enter Times"
        Me.EntryGroup.ResumeLayout(False)
        Me.EntryGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
