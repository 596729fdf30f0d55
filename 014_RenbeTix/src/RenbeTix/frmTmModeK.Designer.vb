Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTmModeK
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTmModeK))
        Me.colJ3 = New System.Windows.Forms.ColumnHeader
        Me.colJ2 = New System.Windows.Forms.ColumnHeader
        Me.colJ1 = New System.Windows.Forms.ColumnHeader
        Me.colHours = New System.Windows.Forms.ColumnHeader
        Me.colInc = New System.Windows.Forms.ColumnHeader
        Me.colIndex = New System.Windows.Forms.ColumnHeader
        Me.btnRightDate = New System.Windows.Forms.Button
        Me.colStatus = New System.Windows.Forms.ColumnHeader
        Me.colDp = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.txtFocus = New System.Windows.Forms.TextBox
        Me.btnSaveNextEm = New System.Windows.Forms.Button
        Me.txtTotalAmount = New System.Windows.Forms.TextBox
        Me.txtTotalHours = New System.Windows.Forms.TextBox
        Me.lsv = New System.Windows.Forms.ListView
        Me.colRate = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblEnding = New System.Windows.Forms.Label
        Me.lblSaveClose = New System.Windows.Forms.Label
        Me.lblAdd = New System.Windows.Forms.Label
        Me.lblAddNextDate = New System.Windows.Forms.Label
        Me.chkEnding = New System.Windows.Forms.CheckBox
        Me.chkBeginning = New System.Windows.Forms.CheckBox
        Me.lblIndex = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSaveClose = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnAddNextDate = New System.Windows.Forms.Button
        Me.lblDp = New System.Windows.Forms.Label
        Me.cboDp = New System.Windows.Forms.ComboBox
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.lblSaveNextEm = New System.Windows.Forms.Label
        Me.btnLeftDate = New System.Windows.Forms.Button
        Me.grp = New System.Windows.Forms.GroupBox
        Me.grd = New RenbeTix.Controls.Grid
        Me.lblJ1 = New System.Windows.Forms.Label
        Me.cboJ1 = New System.Windows.Forms.ComboBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblJ2 = New System.Windows.Forms.Label
        Me.cboJ2 = New System.Windows.Forms.ComboBox
        Me.lblJ3 = New System.Windows.Forms.Label
        Me.cboJ3 = New System.Windows.Forms.ComboBox
        Me.txtDay = New System.Windows.Forms.TextBox
        Me.dtpDate = New RenbeTix.Controls.DatePicker
        Me.lblBeginning = New System.Windows.Forms.Label
        Me.btnRightName = New System.Windows.Forms.Button
        Me.btnLeftName = New System.Windows.Forms.Button
        Me.dtpEnding = New RenbeTix.Controls.DatePicker
        Me.dtpBeginning = New RenbeTix.Controls.DatePicker
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'colJ3
        '
        Me.colJ3.Text = "Job Category"
        Me.colJ3.Width = 77
        '
        'colJ2
        '
        Me.colJ2.Text = "Job Class"
        Me.colJ2.Width = 77
        '
        'colJ1
        '
        Me.colJ1.Text = "Job Code"
        Me.colJ1.Width = 77
        '
        'colHours
        '
        Me.colHours.Text = "Hours"
        Me.colHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'colInc
        '
        Me.colInc.Text = "Income"
        Me.colInc.Width = 77
        '
        'colIndex
        '
        Me.colIndex.Text = "Index"
        Me.colIndex.Width = 0
        '
        'btnRightDate
        '
        Me.btnRightDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRightDate.Location = New System.Drawing.Point(362, 21)
        Me.btnRightDate.Name = "btnRightDate"
        Me.btnRightDate.Size = New System.Drawing.Size(20, 20)
        Me.btnRightDate.TabIndex = 4
        Me.btnRightDate.TabStop = False
        '
        'colStatus
        '
        Me.colStatus.Text = "Status"
        Me.colStatus.Width = 65
        '
        'colDp
        '
        Me.colDp.Text = "Department"
        Me.colDp.Width = 77
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 80
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(777, 223)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(72, 20)
        Me.txtFocus.TabIndex = 44
        '
        'btnSaveNextEm
        '
        Me.btnSaveNextEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveNextEm.Location = New System.Drawing.Point(621, 11)
        Me.btnSaveNextEm.Name = "btnSaveNextEm"
        Me.btnSaveNextEm.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveNextEm.TabIndex = 51
        Me.btnSaveNextEm.Text = "Save && Next Employee"
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Location = New System.Drawing.Point(658, 413)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalAmount.TabIndex = 49
        Me.txtTotalAmount.TabStop = False
        Me.txtTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalHours
        '
        Me.txtTotalHours.Location = New System.Drawing.Point(538, 413)
        Me.txtTotalHours.Name = "txtTotalHours"
        Me.txtTotalHours.ReadOnly = True
        Me.txtTotalHours.Size = New System.Drawing.Size(64, 20)
        Me.txtTotalHours.TabIndex = 48
        Me.txtTotalHours.TabStop = False
        Me.txtTotalHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lsv
        '
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIndex, Me.colStatus, Me.colDate, Me.colDp, Me.colJ1, Me.colJ2, Me.colJ3, Me.colInc, Me.colHours, Me.colRate, Me.colAmount})
        Me.lsv.FullRowSelect = True
        Me.lsv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsv.Location = New System.Drawing.Point(13, 259)
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(732, 152)
        Me.lsv.TabIndex = 45
        Me.lsv.UseCompatibleStateImageBehavior = False
        Me.lsv.View = System.Windows.Forms.View.Details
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
        'lblTotal
        '
        Me.lblTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotal.Location = New System.Drawing.Point(477, 417)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(56, 16)
        Me.lblTotal.TabIndex = 47
        Me.lblTotal.Text = "Totals:"
        '
        'lblEnding
        '
        Me.lblEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEnding.Location = New System.Drawing.Point(301, 15)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(80, 16)
        Me.lblEnding.TabIndex = 33
        Me.lblEnding.Text = "Period Ending:"
        '
        'lblSaveClose
        '
        Me.lblSaveClose.AllowDrop = True
        Me.lblSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSaveClose.Location = New System.Drawing.Point(601, 111)
        Me.lblSaveClose.Name = "lblSaveClose"
        Me.lblSaveClose.Size = New System.Drawing.Size(16, 16)
        Me.lblSaveClose.TabIndex = 56
        '
        'lblAdd
        '
        Me.lblAdd.AllowDrop = True
        Me.lblAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdd.Location = New System.Drawing.Point(601, 79)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(16, 16)
        Me.lblAdd.TabIndex = 54
        '
        'lblAddNextDate
        '
        Me.lblAddNextDate.AllowDrop = True
        Me.lblAddNextDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddNextDate.Location = New System.Drawing.Point(601, 47)
        Me.lblAddNextDate.Name = "lblAddNextDate"
        Me.lblAddNextDate.Size = New System.Drawing.Size(16, 16)
        Me.lblAddNextDate.TabIndex = 52
        '
        'chkEnding
        '
        Me.chkEnding.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEnding.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkEnding.Location = New System.Drawing.Point(509, 11)
        Me.chkEnding.Name = "chkEnding"
        Me.chkEnding.Size = New System.Drawing.Size(44, 20)
        Me.chkEnding.TabIndex = 35
        Me.chkEnding.Text = "Lock"
        Me.chkEnding.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkBeginning
        '
        Me.chkBeginning.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkBeginning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBeginning.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkBeginning.Location = New System.Drawing.Point(229, 11)
        Me.chkBeginning.Name = "chkBeginning"
        Me.chkBeginning.Size = New System.Drawing.Size(44, 20)
        Me.chkBeginning.TabIndex = 32
        Me.chkBeginning.Text = "Lock"
        Me.chkBeginning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIndex
        '
        Me.lblIndex.Location = New System.Drawing.Point(401, 42)
        Me.lblIndex.Name = "lblIndex"
        Me.lblIndex.Size = New System.Drawing.Size(80, 16)
        Me.lblIndex.TabIndex = 40
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(13, 415)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(88, 24)
        Me.btnDelete.TabIndex = 46
        Me.btnDelete.Text = "Delete"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(99, 39)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(248, 20)
        Me.txtEmployee.TabIndex = 37
        Me.txtEmployee.TabStop = False
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(621, 171)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(128, 24)
        Me.btnHelp.TabIndex = 59
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(621, 139)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(128, 24)
        Me.btnCancel.TabIndex = 58
        Me.btnCancel.Text = "Cancel"
        '
        'btnSaveClose
        '
        Me.btnSaveClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveClose.Location = New System.Drawing.Point(621, 107)
        Me.btnSaveClose.Name = "btnSaveClose"
        Me.btnSaveClose.Size = New System.Drawing.Size(128, 24)
        Me.btnSaveClose.TabIndex = 57
        Me.btnSaveClose.Text = "Save && Close"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(621, 75)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(128, 24)
        Me.btnAdd.TabIndex = 55
        Me.btnAdd.Text = "Add"
        '
        'btnAddNextDate
        '
        Me.btnAddNextDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddNextDate.Location = New System.Drawing.Point(621, 43)
        Me.btnAddNextDate.Name = "btnAddNextDate"
        Me.btnAddNextDate.Size = New System.Drawing.Size(128, 24)
        Me.btnAddNextDate.TabIndex = 53
        Me.btnAddNextDate.Text = "Add && Next Date"
        '
        'lblDp
        '
        Me.lblDp.AutoSize = True
        Me.lblDp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDp.Location = New System.Drawing.Point(13, 71)
        Me.lblDp.Name = "lblDp"
        Me.lblDp.Size = New System.Drawing.Size(65, 13)
        Me.lblDp.TabIndex = 41
        Me.lblDp.Text = "Department:"
        '
        'cboDp
        '
        Me.cboDp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDp.Location = New System.Drawing.Point(99, 67)
        Me.cboDp.MaxDropDownItems = 25
        Me.cboDp.Name = "cboDp"
        Me.cboDp.Size = New System.Drawing.Size(182, 21)
        Me.cboDp.TabIndex = 42
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(13, 43)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(56, 13)
        Me.lblEmployee.TabIndex = 36
        Me.lblEmployee.Text = "Employee:"
        '
        'lblSaveNextEm
        '
        Me.lblSaveNextEm.AllowDrop = True
        Me.lblSaveNextEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSaveNextEm.Location = New System.Drawing.Point(601, 15)
        Me.lblSaveNextEm.Name = "lblSaveNextEm"
        Me.lblSaveNextEm.Size = New System.Drawing.Size(16, 16)
        Me.lblSaveNextEm.TabIndex = 50
        '
        'btnLeftDate
        '
        Me.btnLeftDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeftDate.Location = New System.Drawing.Point(338, 21)
        Me.btnLeftDate.Name = "btnLeftDate"
        Me.btnLeftDate.Size = New System.Drawing.Size(20, 20)
        Me.btnLeftDate.TabIndex = 3
        Me.btnLeftDate.TabStop = False
        '
        'grp
        '
        Me.grp.Controls.Add(Me.grd)
        Me.grp.Controls.Add(Me.btnRightDate)
        Me.grp.Controls.Add(Me.btnLeftDate)
        Me.grp.Controls.Add(Me.lblJ1)
        Me.grp.Controls.Add(Me.cboJ1)
        Me.grp.Controls.Add(Me.lblDate)
        Me.grp.Controls.Add(Me.lblJ2)
        Me.grp.Controls.Add(Me.cboJ2)
        Me.grp.Controls.Add(Me.lblJ3)
        Me.grp.Controls.Add(Me.cboJ3)
        Me.grp.Controls.Add(Me.txtDay)
        Me.grp.Controls.Add(Me.dtpDate)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(13, 95)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(582, 156)
        Me.grp.TabIndex = 43
        Me.grp.TabStop = False
        '
        'grd
        '
        Me.grd.CalculatorOn = True
        Me.grd.Columns = 8
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(222, 48)
        Me.grd.Name = "grd"
        Me.grd.Rows = 0
        Me.grd.RowsVisible = 5
        Me.grd.Size = New System.Drawing.Size(350, 101)
        Me.grd.TabIndex = 11
        '
        'lblJ1
        '
        Me.lblJ1.AutoSize = True
        Me.lblJ1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJ1.Location = New System.Drawing.Point(8, 52)
        Me.lblJ1.Name = "lblJ1"
        Me.lblJ1.Size = New System.Drawing.Size(55, 13)
        Me.lblJ1.TabIndex = 5
        Me.lblJ1.Text = "Job Code:"
        '
        'cboJ1
        '
        Me.cboJ1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJ1.Location = New System.Drawing.Point(86, 48)
        Me.cboJ1.MaxDropDownItems = 25
        Me.cboJ1.Name = "cboJ1"
        Me.cboJ1.Size = New System.Drawing.Size(130, 21)
        Me.cboJ1.TabIndex = 6
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(8, 24)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(33, 13)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date:"
        '
        'lblJ2
        '
        Me.lblJ2.AutoSize = True
        Me.lblJ2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJ2.Location = New System.Drawing.Point(8, 80)
        Me.lblJ2.Name = "lblJ2"
        Me.lblJ2.Size = New System.Drawing.Size(55, 13)
        Me.lblJ2.TabIndex = 7
        Me.lblJ2.Text = "Job Class:"
        '
        'cboJ2
        '
        Me.cboJ2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJ2.Location = New System.Drawing.Point(86, 76)
        Me.cboJ2.MaxDropDownItems = 25
        Me.cboJ2.Name = "cboJ2"
        Me.cboJ2.Size = New System.Drawing.Size(130, 21)
        Me.cboJ2.TabIndex = 8
        '
        'lblJ3
        '
        Me.lblJ3.AutoSize = True
        Me.lblJ3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJ3.Location = New System.Drawing.Point(8, 108)
        Me.lblJ3.Name = "lblJ3"
        Me.lblJ3.Size = New System.Drawing.Size(72, 13)
        Me.lblJ3.TabIndex = 9
        Me.lblJ3.Text = "Job Category:"
        '
        'cboJ3
        '
        Me.cboJ3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJ3.Location = New System.Drawing.Point(86, 104)
        Me.cboJ3.MaxDropDownItems = 25
        Me.cboJ3.Name = "cboJ3"
        Me.cboJ3.Size = New System.Drawing.Size(130, 21)
        Me.cboJ3.TabIndex = 10
        '
        'txtDay
        '
        Me.txtDay.Location = New System.Drawing.Point(222, 21)
        Me.txtDay.Name = "txtDay"
        Me.txtDay.ReadOnly = True
        Me.txtDay.Size = New System.Drawing.Size(112, 20)
        Me.txtDay.TabIndex = 2
        Me.txtDay.TabStop = False
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(86, 20)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(130, 20)
        Me.dtpDate.TabIndex = 1
        Me.dtpDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblBeginning
        '
        Me.lblBeginning.AutoSize = True
        Me.lblBeginning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBeginning.Location = New System.Drawing.Point(13, 15)
        Me.lblBeginning.Name = "lblBeginning"
        Me.lblBeginning.Size = New System.Drawing.Size(90, 13)
        Me.lblBeginning.TabIndex = 30
        Me.lblBeginning.Text = "Period Beginning:"
        '
        'btnRightName
        '
        Me.btnRightName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRightName.Image = CType(resources.GetObject("btnRightName.Image"), System.Drawing.Image)
        Me.btnRightName.Location = New System.Drawing.Point(375, 39)
        Me.btnRightName.Name = "btnRightName"
        Me.btnRightName.Size = New System.Drawing.Size(20, 20)
        Me.btnRightName.TabIndex = 39
        Me.btnRightName.TabStop = False
        '
        'btnLeftName
        '
        Me.btnLeftName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeftName.Image = CType(resources.GetObject("btnLeftName.Image"), System.Drawing.Image)
        Me.btnLeftName.Location = New System.Drawing.Point(351, 39)
        Me.btnLeftName.Name = "btnLeftName"
        Me.btnLeftName.Size = New System.Drawing.Size(20, 20)
        Me.btnLeftName.TabIndex = 38
        Me.btnLeftName.TabStop = False
        '
        'dtpEnding
        '
        Me.dtpEnding.Location = New System.Drawing.Point(385, 11)
        Me.dtpEnding.Name = "dtpEnding"
        Me.dtpEnding.Size = New System.Drawing.Size(120, 20)
        Me.dtpEnding.TabIndex = 34
        Me.dtpEnding.Value = New Date(2100, 12, 31, 0, 0, 0, 0)
        '
        'dtpBeginning
        '
        Me.dtpBeginning.Location = New System.Drawing.Point(99, 11)
        Me.dtpBeginning.Name = "dtpBeginning"
        Me.dtpBeginning.Size = New System.Drawing.Size(126, 20)
        Me.dtpBeginning.TabIndex = 31
        Me.dtpBeginning.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'frmTmModeK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 456)
        Me.Controls.Add(Me.txtFocus)
        Me.Controls.Add(Me.btnSaveNextEm)
        Me.Controls.Add(Me.txtTotalAmount)
        Me.Controls.Add(Me.txtTotalHours)
        Me.Controls.Add(Me.lsv)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.dtpEnding)
        Me.Controls.Add(Me.lblEnding)
        Me.Controls.Add(Me.lblSaveClose)
        Me.Controls.Add(Me.lblAdd)
        Me.Controls.Add(Me.lblAddNextDate)
        Me.Controls.Add(Me.chkEnding)
        Me.Controls.Add(Me.chkBeginning)
        Me.Controls.Add(Me.lblIndex)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSaveClose)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnAddNextDate)
        Me.Controls.Add(Me.lblDp)
        Me.Controls.Add(Me.cboDp)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.lblSaveNextEm)
        Me.Controls.Add(Me.dtpBeginning)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lblBeginning)
        Me.Controls.Add(Me.btnRightName)
        Me.Controls.Add(Me.btnLeftName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmModeK"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Enter Times"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents colJ3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents grd As RenbeTix.Controls.Grid
    Friend WithEvents colInc As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRightDate As System.Windows.Forms.Button
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDp As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveNextEm As System.Windows.Forms.Button
    Friend WithEvents txtTotalAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalHours As System.Windows.Forms.TextBox
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents colRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents dtpEnding As RenbeTix.Controls.DatePicker
    Friend WithEvents lblEnding As System.Windows.Forms.Label
    Friend WithEvents lblSaveClose As System.Windows.Forms.Label
    Friend WithEvents lblAdd As System.Windows.Forms.Label
    Friend WithEvents lblAddNextDate As System.Windows.Forms.Label
    Friend WithEvents chkEnding As System.Windows.Forms.CheckBox
    Friend WithEvents chkBeginning As System.Windows.Forms.CheckBox
    Friend WithEvents lblIndex As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSaveClose As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnAddNextDate As System.Windows.Forms.Button
    Friend WithEvents lblDp As System.Windows.Forms.Label
    Friend WithEvents cboDp As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents lblSaveNextEm As System.Windows.Forms.Label
    Friend WithEvents dtpBeginning As RenbeTix.Controls.DatePicker
    Friend WithEvents btnLeftDate As System.Windows.Forms.Button
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents lblJ1 As System.Windows.Forms.Label
    Friend WithEvents cboJ1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblJ2 As System.Windows.Forms.Label
    Friend WithEvents cboJ2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblJ3 As System.Windows.Forms.Label
    Friend WithEvents cboJ3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtDay As System.Windows.Forms.TextBox
    Friend WithEvents dtpDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblBeginning As System.Windows.Forms.Label
    Friend WithEvents btnRightName As System.Windows.Forms.Button
    Friend WithEvents btnLeftName As System.Windows.Forms.Button

End Class
End Namespace
