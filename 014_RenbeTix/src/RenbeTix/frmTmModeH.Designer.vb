Namespace RenbeTix
Partial Class frmTmModeH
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
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents cboDp As System.Windows.Forms.ComboBox
    Friend WithEvents lblDp As System.Windows.Forms.Label
    Friend WithEvents lblJ1 As System.Windows.Forms.Label
    Friend WithEvents cboJ1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblJ2 As System.Windows.Forms.Label
    Friend WithEvents cboJ2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblJ3 As System.Windows.Forms.Label
    Friend WithEvents cboJ3 As System.Windows.Forms.ComboBox
    Friend WithEvents btnSaveNextEm As System.Windows.Forms.Button
    Friend WithEvents btnSaveClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txtDay As System.Windows.Forms.TextBox
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents txtHours As System.Windows.Forms.TextBox
    Friend WithEvents dtpDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblBeginning As System.Windows.Forms.Label
    Friend WithEvents dtpBeginning As RenbeTix.Controls.DatePicker
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblEnding As System.Windows.Forms.Label
    Friend WithEvents dtpEnding As RenbeTix.Controls.DatePicker
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDay As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDp As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInc As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblIndex As System.Windows.Forms.Label
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblInc As System.Windows.Forms.Label
    Friend WithEvents cboInc As System.Windows.Forms.ComboBox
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTmModeH))
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.cboDp = New System.Windows.Forms.ComboBox
        Me.lblDp = New System.Windows.Forms.Label
        Me.lblJ1 = New System.Windows.Forms.Label
        Me.cboJ1 = New System.Windows.Forms.ComboBox
        Me.lblJ2 = New System.Windows.Forms.Label
        Me.cboJ2 = New System.Windows.Forms.ComboBox
        Me.lblJ3 = New System.Windows.Forms.Label
        Me.cboJ3 = New System.Windows.Forms.ComboBox
        Me.btnSaveNextEm = New System.Windows.Forms.Button
        Me.dtpDate = New RenbeTix.Controls.DatePicker
        Me.btnAddNextDate = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnSaveClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblDate = New System.Windows.Forms.Label
        Me.txtDay = New System.Windows.Forms.TextBox
        Me.lblHours = New System.Windows.Forms.Label
        Me.txtHours = New System.Windows.Forms.TextBox
        Me.btnRightName = New System.Windows.Forms.Button
        Me.btnLeftName = New System.Windows.Forms.Button
        Me.lblBeginning = New System.Windows.Forms.Label
        Me.dtpBeginning = New RenbeTix.Controls.DatePicker
        Me.lblSaveNextEm = New System.Windows.Forms.Label
        Me.grp = New System.Windows.Forms.GroupBox
        Me.btnRightDate = New System.Windows.Forms.Button
        Me.btnLeftDate = New System.Windows.Forms.Button
        Me.lblInc = New System.Windows.Forms.Label
        Me.cboInc = New System.Windows.Forms.ComboBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblEnding = New System.Windows.Forms.Label
        Me.dtpEnding = New RenbeTix.Controls.DatePicker
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.lsv = New System.Windows.Forms.ListView
        Me.colIndex = New System.Windows.Forms.ColumnHeader
        Me.colStatus = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colDay = New System.Windows.Forms.ColumnHeader
        Me.colDp = New System.Windows.Forms.ColumnHeader
        Me.colJ1 = New System.Windows.Forms.ColumnHeader
        Me.colJ2 = New System.Windows.Forms.ColumnHeader
        Me.colJ3 = New System.Windows.Forms.ColumnHeader
        Me.colInc = New System.Windows.Forms.ColumnHeader
        Me.colHours = New System.Windows.Forms.ColumnHeader
        Me.lblIndex = New System.Windows.Forms.Label
        Me.chkBeginning = New System.Windows.Forms.CheckBox
        Me.chkEnding = New System.Windows.Forms.CheckBox
        Me.lblAddNextDate = New System.Windows.Forms.Label
        Me.lblAdd = New System.Windows.Forms.Label
        Me.lblSaveClose = New System.Windows.Forms.Label
        Me.grp.SuspendLayout()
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
        'cboDp
        '
        Me.cboDp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDp.Location = New System.Drawing.Point(108, 72)
        Me.cboDp.MaxDropDownItems = 25
        Me.cboDp.Name = "cboDp"
        Me.cboDp.Size = New System.Drawing.Size(176, 21)
        Me.cboDp.TabIndex = 12
        '
        'lblDp
        '
        Me.lblDp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDp.Location = New System.Drawing.Point(16, 76)
        Me.lblDp.Name = "lblDp"
        Me.lblDp.Size = New System.Drawing.Size(88, 16)
        Me.lblDp.TabIndex = 11
        Me.lblDp.Text = "Department:"
        '
        'lblJ1
        '
        Me.lblJ1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJ1.Location = New System.Drawing.Point(16, 60)
        Me.lblJ1.Name = "lblJ1"
        Me.lblJ1.Size = New System.Drawing.Size(72, 16)
        Me.lblJ1.TabIndex = 5
        Me.lblJ1.Text = "Job Code:"
        '
        'cboJ1
        '
        Me.cboJ1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJ1.Location = New System.Drawing.Point(92, 56)
        Me.cboJ1.MaxDropDownItems = 25
        Me.cboJ1.Name = "cboJ1"
        Me.cboJ1.Size = New System.Drawing.Size(176, 21)
        Me.cboJ1.TabIndex = 6
        '
        'lblJ2
        '
        Me.lblJ2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJ2.Location = New System.Drawing.Point(16, 88)
        Me.lblJ2.Name = "lblJ2"
        Me.lblJ2.Size = New System.Drawing.Size(72, 16)
        Me.lblJ2.TabIndex = 7
        Me.lblJ2.Text = "Job Class:"
        '
        'cboJ2
        '
        Me.cboJ2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJ2.Location = New System.Drawing.Point(92, 84)
        Me.cboJ2.MaxDropDownItems = 25
        Me.cboJ2.Name = "cboJ2"
        Me.cboJ2.Size = New System.Drawing.Size(176, 21)
        Me.cboJ2.TabIndex = 8
        '
        'lblJ3
        '
        Me.lblJ3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJ3.Location = New System.Drawing.Point(16, 116)
        Me.lblJ3.Name = "lblJ3"
        Me.lblJ3.Size = New System.Drawing.Size(72, 16)
        Me.lblJ3.TabIndex = 9
        Me.lblJ3.Text = "Job Category:"
        '
        'cboJ3
        '
        Me.cboJ3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJ3.Location = New System.Drawing.Point(92, 112)
        Me.cboJ3.MaxDropDownItems = 25
        Me.cboJ3.Name = "cboJ3"
        Me.cboJ3.Size = New System.Drawing.Size(176, 21)
        Me.cboJ3.TabIndex = 10
        '
        'btnSaveNextEm
        '
        Me.btnSaveNextEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveNextEm.Location = New System.Drawing.Point(596, 16)
        Me.btnSaveNextEm.Name = "btnSaveNextEm"
        Me.btnSaveNextEm.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveNextEm.TabIndex = 20
        Me.btnSaveNextEm.Text = "Save && Next Employee"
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
        Me.btnAddNextDate.Location = New System.Drawing.Point(596, 48)
        Me.btnAddNextDate.Name = "btnAddNextDate"
        Me.btnAddNextDate.Size = New System.Drawing.Size(128, 24)
        Me.btnAddNextDate.TabIndex = 21
        Me.btnAddNextDate.Text = "Add && Next Date"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(596, 80)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(128, 24)
        Me.btnAdd.TabIndex = 22
        Me.btnAdd.Text = "Add"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveClose.Location = New System.Drawing.Point(596, 112)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveClose.TabIndex = 23
        Me.btnSaveClose.Text = "Save && Close"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(596, 144)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(128, 24)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(596, 176)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(128, 24)
        Me.btnHelp.TabIndex = 25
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
        'lblHours
        '
        Me.lblHours.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHours.Location = New System.Drawing.Point(296, 60)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(44, 16)
        Me.lblHours.TabIndex = 11
        Me.lblHours.Text = "Hours:"
        '
        'txtHours
        '
        Me.txtHours.Location = New System.Drawing.Point(344, 56)
        Me.txtHours.Name = "txtHours"
        Me.txtHours.Size = New System.Drawing.Size(120, 20)
        Me.txtHours.TabIndex = 12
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
        Me.lblSaveNextEm.Location = New System.Drawing.Point(576, 20)
        Me.lblSaveNextEm.Name = "lblSaveNextEm"
        Me.lblSaveNextEm.Size = New System.Drawing.Size(16, 16)
        Me.lblSaveNextEm.TabIndex = 19
        '
        'grp
        '
        Me.grp.Controls.Add(Me.btnRightDate)
        Me.grp.Controls.Add(Me.btnLeftDate)
        Me.grp.Controls.Add(Me.lblInc)
        Me.grp.Controls.Add(Me.cboInc)
        Me.grp.Controls.Add(Me.lblJ1)
        Me.grp.Controls.Add(Me.cboJ1)
        Me.grp.Controls.Add(Me.lblDate)
        Me.grp.Controls.Add(Me.lblJ2)
        Me.grp.Controls.Add(Me.cboJ2)
        Me.grp.Controls.Add(Me.lblJ3)
        Me.grp.Controls.Add(Me.cboJ3)
        Me.grp.Controls.Add(Me.txtDay)
        Me.grp.Controls.Add(Me.dtpDate)
        Me.grp.Controls.Add(Me.lblHours)
        Me.grp.Controls.Add(Me.txtHours)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(16, 100)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(540, 152)
        Me.grp.TabIndex = 13
        Me.grp.TabStop = False
        '
        'btnRightDate
        '
        Me.btnRightDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRightDate.Image = CType(resources.GetObject("btnRightDate.Image"), System.Drawing.Image)
        Me.btnRightDate.Location = New System.Drawing.Point(356, 20)
        Me.btnRightDate.Name = "btnRightDate"
        Me.btnRightDate.Size = New System.Drawing.Size(20, 20)
        Me.btnRightDate.TabIndex = 4
        Me.btnRightDate.TabStop = False
        '
        'btnLeftDate
        '
        Me.btnLeftDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeftDate.Image = CType(resources.GetObject("btnLeftDate.Image"), System.Drawing.Image)
        Me.btnLeftDate.Location = New System.Drawing.Point(332, 20)
        Me.btnLeftDate.Name = "btnLeftDate"
        Me.btnLeftDate.Size = New System.Drawing.Size(20, 20)
        Me.btnLeftDate.TabIndex = 3
        Me.btnLeftDate.TabStop = False
        '
        'lblInc
        '
        Me.lblInc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInc.Location = New System.Drawing.Point(296, 116)
        Me.lblInc.Name = "lblInc"
        Me.lblInc.Size = New System.Drawing.Size(44, 16)
        Me.lblInc.TabIndex = 13
        Me.lblInc.Text = "Income:"
        '
        'cboInc
        '
        Me.cboInc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInc.Location = New System.Drawing.Point(344, 112)
        Me.cboInc.MaxDropDownItems = 25
        Me.cboInc.Name = "cboInc"
        Me.cboInc.Size = New System.Drawing.Size(176, 21)
        Me.cboInc.TabIndex = 14
        '
        'btnEdit
        '
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Location = New System.Drawing.Point(16, 420)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(88, 24)
        Me.btnEdit.TabIndex = 15
        Me.btnEdit.Text = "Edit"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(112, 420)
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
        Me.lblTotal.Location = New System.Drawing.Point(580, 422)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(56, 16)
        Me.lblTotal.TabIndex = 17
        Me.lblTotal.Text = "Total:"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(640, 418)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(64, 20)
        Me.txtTotal.TabIndex = 18
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lsv
        '
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIndex, Me.colStatus, Me.colDate, Me.colDay, Me.colDp, Me.colJ1, Me.colJ2, Me.colJ3, Me.colInc, Me.colHours})
        Me.lsv.FullRowSelect = True
        Me.lsv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsv.Location = New System.Drawing.Point(16, 264)
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(708, 152)
        Me.lsv.TabIndex = 14
        Me.lsv.UseCompatibleStateImageBehavior = False
        Me.lsv.View = System.Windows.Forms.View.Details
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
        Me.colDate.Width = 85
        '
        'colDay
        '
        Me.colDay.Text = "Day"
        Me.colDay.Width = 80
        '
        'colDp
        '
        Me.colDp.Text = "Department"
        Me.colDp.Width = 80
        '
        'colJ1
        '
        Me.colJ1.Text = "Job Code"
        Me.colJ1.Width = 80
        '
        'colJ2
        '
        Me.colJ2.Text = "Job Class"
        Me.colJ2.Width = 80
        '
        'colJ3
        '
        Me.colJ3.Text = "Job Category"
        Me.colJ3.Width = 80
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
        Me.lblAddNextDate.Location = New System.Drawing.Point(576, 52)
        Me.lblAddNextDate.Name = "lblAddNextDate"
        Me.lblAddNextDate.Size = New System.Drawing.Size(16, 16)
        Me.lblAddNextDate.TabIndex = 26
        '
        'lblAdd
        '
        Me.lblAdd.AllowDrop = True
        Me.lblAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdd.Location = New System.Drawing.Point(576, 84)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(16, 16)
        Me.lblAdd.TabIndex = 27
        '
        'lblSaveClose
        '
        Me.lblSaveClose.AllowDrop = True
        Me.lblSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSaveClose.Location = New System.Drawing.Point(576, 116)
        Me.lblSaveClose.Name = "lblSaveClose"
        Me.lblSaveClose.Size = New System.Drawing.Size(16, 16)
        Me.lblSaveClose.TabIndex = 28
        '
        'frmTmModeH
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(742, 456)
        Me.Controls.Add(Me.lblSaveClose)
        Me.Controls.Add(Me.lblAdd)
        Me.Controls.Add(Me.lblAddNextDate)
        Me.Controls.Add(Me.chkEnding)
        Me.Controls.Add(Me.chkBeginning)
        Me.Controls.Add(Me.lblIndex)
        Me.Controls.Add(Me.lsv)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.dtpEnding)
        Me.Controls.Add(Me.lblEnding)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.grp)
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
        Me.Controls.Add(Me.btnSaveNextEm)
        Me.Controls.Add(Me.lblDp)
        Me.Controls.Add(Me.cboDp)
        Me.Controls.Add(Me.lblEmployee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmModeH"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Enter Hours"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
