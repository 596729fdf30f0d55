Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserPermissions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents lblUserNameData As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkOpenCompany As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents cbo As System.Windows.Forms.ComboBox
    Friend WithEvents chkModifyCompany As System.Windows.Forms.CheckBox
    Friend WithEvents chkBackupData As System.Windows.Forms.CheckBox
    Friend WithEvents grpPayroll As System.Windows.Forms.GroupBox
    Friend WithEvents grpForm1099 As System.Windows.Forms.GroupBox
    Friend WithEvents grpCompany As System.Windows.Forms.GroupBox
    Friend WithEvents chkViewDeposits As System.Windows.Forms.CheckBox
    Friend WithEvents chkModifyDeposits As System.Windows.Forms.CheckBox
    Friend WithEvents chkImportData As System.Windows.Forms.CheckBox
    Friend WithEvents chkExportData As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyViewEmployee As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyModifyEmployee As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyEnterData As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyPrintChecks As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyProcessDD As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyListReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyEmployeeReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyAgReports As System.Windows.Forms.CheckBox
    Friend WithEvents btnPyEnterData As System.Windows.Forms.Button
    Friend WithEvents btnPyPrintChecks As System.Windows.Forms.Button
    Friend WithEvents btnPyProcessDD As System.Windows.Forms.Button
    Friend WithEvents btnPyEmployeeReports As System.Windows.Forms.Button
    Friend WithEvents chkPaListReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaRecipientReports As System.Windows.Forms.CheckBox
    Friend WithEvents btnPaRecipientReports As System.Windows.Forms.Button
    Friend WithEvents chkPaAgReports As System.Windows.Forms.CheckBox
    Friend WithEvents btnPaPrintChecks As System.Windows.Forms.Button
    Friend WithEvents chkPaProcessDD As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaEnterData As System.Windows.Forms.CheckBox
    Friend WithEvents btnPaProcessDD As System.Windows.Forms.Button
    Friend WithEvents chkPaPrintChecks As System.Windows.Forms.CheckBox
    Friend WithEvents btnPaEnterData As System.Windows.Forms.Button
    Friend WithEvents btnPyViewEmployee As System.Windows.Forms.Button
    Friend WithEvents btnPyModifyEmployee As System.Windows.Forms.Button
    Friend WithEvents chkPaModifyRecipient As System.Windows.Forms.CheckBox
    Friend WithEvents btnPaModifyRecipient As System.Windows.Forms.Button
    Friend WithEvents chkPaViewRecipient As System.Windows.Forms.CheckBox
    Friend WithEvents btnPaViewRecipient As System.Windows.Forms.Button
    Friend WithEvents chkPrintDepositChecks As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblUserName = New System.Windows.Forms.Label
        Me.lblUserNameData = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkOpenCompany = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblCompany = New System.Windows.Forms.Label
        Me.cbo = New System.Windows.Forms.ComboBox
        Me.chkPyViewEmployee = New System.Windows.Forms.CheckBox
        Me.chkPyModifyEmployee = New System.Windows.Forms.CheckBox
        Me.btnPyViewEmployee = New System.Windows.Forms.Button
        Me.btnPyModifyEmployee = New System.Windows.Forms.Button
        Me.chkModifyCompany = New System.Windows.Forms.CheckBox
        Me.btnPyEnterData = New System.Windows.Forms.Button
        Me.chkPyEnterData = New System.Windows.Forms.CheckBox
        Me.btnPyPrintChecks = New System.Windows.Forms.Button
        Me.chkPyPrintChecks = New System.Windows.Forms.CheckBox
        Me.btnPyProcessDD = New System.Windows.Forms.Button
        Me.chkPyProcessDD = New System.Windows.Forms.CheckBox
        Me.grpPayroll = New System.Windows.Forms.GroupBox
        Me.chkPyListReports = New System.Windows.Forms.CheckBox
        Me.chkPyEmployeeReports = New System.Windows.Forms.CheckBox
        Me.btnPyEmployeeReports = New System.Windows.Forms.Button
        Me.chkPyAgReports = New System.Windows.Forms.CheckBox
        Me.grpForm1099 = New System.Windows.Forms.GroupBox
        Me.chkPaListReports = New System.Windows.Forms.CheckBox
        Me.chkPaRecipientReports = New System.Windows.Forms.CheckBox
        Me.btnPaRecipientReports = New System.Windows.Forms.Button
        Me.chkPaAgReports = New System.Windows.Forms.CheckBox
        Me.chkPaModifyRecipient = New System.Windows.Forms.CheckBox
        Me.btnPaPrintChecks = New System.Windows.Forms.Button
        Me.chkPaProcessDD = New System.Windows.Forms.CheckBox
        Me.btnPaModifyRecipient = New System.Windows.Forms.Button
        Me.chkPaViewRecipient = New System.Windows.Forms.CheckBox
        Me.btnPaViewRecipient = New System.Windows.Forms.Button
        Me.chkPaEnterData = New System.Windows.Forms.CheckBox
        Me.btnPaProcessDD = New System.Windows.Forms.Button
        Me.chkPaPrintChecks = New System.Windows.Forms.CheckBox
        Me.btnPaEnterData = New System.Windows.Forms.Button
        Me.chkViewDeposits = New System.Windows.Forms.CheckBox
        Me.chkModifyDeposits = New System.Windows.Forms.CheckBox
        Me.chkImportData = New System.Windows.Forms.CheckBox
        Me.chkExportData = New System.Windows.Forms.CheckBox
        Me.chkBackupData = New System.Windows.Forms.CheckBox
        Me.grpCompany = New System.Windows.Forms.GroupBox
        Me.chkPrintDepositChecks = New System.Windows.Forms.CheckBox
        Me.grpPayroll.SuspendLayout()
        Me.grpForm1099.SuspendLayout()
        Me.grpCompany.SuspendLayout()
        Me.SuspendLayout()
        Me.lblUserName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserName.Location = New System.Drawing.Point(20, 16)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(68, 16)
        Me.lblUserName.TabIndex = 0
        Me.lblUserName.Text = "User Name:"
        Me.lblUserNameData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUserNameData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserNameData.Location = New System.Drawing.Point(92, 13)
        Me.lblUserNameData.Name = "lblUserNameData"
        Me.lblUserNameData.Size = New System.Drawing.Size(348, 20)
        Me.lblUserNameData.TabIndex = 1
        Me.lblUserNameData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(616, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.chkOpenCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOpenCompany.Location = New System.Drawing.Point(16, 24)
        Me.chkOpenCompany.Name = "chkOpenCompany"
        Me.chkOpenCompany.Size = New System.Drawing.Size(188, 16)
        Me.chkOpenCompany.TabIndex = 0
        Me.chkOpenCompany.Text = "Open this company."
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(616, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(616, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        Me.lblCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompany.Location = New System.Drawing.Point(20, 44)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(68, 16)
        Me.lblCompany.TabIndex = 2
        Me.lblCompany.Text = "Company:"
        Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo.ItemHeight = 13
        Me.cbo.Location = New System.Drawing.Point(92, 40)
        Me.cbo.MaxDropDownItems = 25
        Me.cbo.Name = "cbo"
        Me.cbo.Size = New System.Drawing.Size(352, 21)
        Me.cbo.TabIndex = 3
        Me.chkPyViewEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyViewEmployee.Location = New System.Drawing.Point(16, 28)
        Me.chkPyViewEmployee.Name = "chkPyViewEmployee"
        Me.chkPyViewEmployee.Size = New System.Drawing.Size(176, 16)
        Me.chkPyViewEmployee.TabIndex = 0
        Me.chkPyViewEmployee.Text = "View employee setup"
        Me.chkPyModifyEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyModifyEmployee.Location = New System.Drawing.Point(16, 52)
        Me.chkPyModifyEmployee.Name = "chkPyModifyEmployee"
        Me.chkPyModifyEmployee.Size = New System.Drawing.Size(176, 16)
        Me.chkPyModifyEmployee.TabIndex = 2
        Me.chkPyModifyEmployee.Text = "Modify employee setup"
        Me.btnPyViewEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPyViewEmployee.Location = New System.Drawing.Point(200, 27)
        Me.btnPyViewEmployee.Name = "btnPyViewEmployee"
        Me.btnPyViewEmployee.Size = New System.Drawing.Size(60, 20)
        Me.btnPyViewEmployee.TabIndex = 1
        Me.btnPyViewEmployee.Text = "By Group"
        Me.btnPyModifyEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPyModifyEmployee.Location = New System.Drawing.Point(200, 51)
        Me.btnPyModifyEmployee.Name = "btnPyModifyEmployee"
        Me.btnPyModifyEmployee.Size = New System.Drawing.Size(60, 20)
        Me.btnPyModifyEmployee.TabIndex = 3
        Me.btnPyModifyEmployee.Text = "By Group"
        Me.chkModifyCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModifyCompany.Location = New System.Drawing.Point(16, 48)
        Me.chkModifyCompany.Name = "chkModifyCompany"
        Me.chkModifyCompany.Size = New System.Drawing.Size(188, 16)
        Me.chkModifyCompany.TabIndex = 1
        Me.chkModifyCompany.Text = "Modify the company setup."
        Me.btnPyEnterData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPyEnterData.Location = New System.Drawing.Point(200, 76)
        Me.btnPyEnterData.Name = "btnPyEnterData"
        Me.btnPyEnterData.Size = New System.Drawing.Size(60, 20)
        Me.btnPyEnterData.TabIndex = 5
        Me.btnPyEnterData.Text = "By Group"
        Me.chkPyEnterData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyEnterData.Location = New System.Drawing.Point(16, 76)
        Me.chkPyEnterData.Name = "chkPyEnterData"
        Me.chkPyEnterData.Size = New System.Drawing.Size(176, 16)
        Me.chkPyEnterData.TabIndex = 4
        Me.chkPyEnterData.Text = "Enter payroll/leave data."
        Me.btnPyPrintChecks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPyPrintChecks.Location = New System.Drawing.Point(200, 100)
        Me.btnPyPrintChecks.Name = "btnPyPrintChecks"
        Me.btnPyPrintChecks.Size = New System.Drawing.Size(60, 20)
        Me.btnPyPrintChecks.TabIndex = 7
        Me.btnPyPrintChecks.Text = "By Group"
        Me.chkPyPrintChecks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyPrintChecks.Location = New System.Drawing.Point(16, 100)
        Me.chkPyPrintChecks.Name = "chkPyPrintChecks"
        Me.chkPyPrintChecks.Size = New System.Drawing.Size(176, 16)
        Me.chkPyPrintChecks.TabIndex = 6
        Me.chkPyPrintChecks.Text = "Print payroll checks."
        Me.btnPyProcessDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPyProcessDD.Location = New System.Drawing.Point(200, 124)
        Me.btnPyProcessDD.Name = "btnPyProcessDD"
        Me.btnPyProcessDD.Size = New System.Drawing.Size(60, 20)
        Me.btnPyProcessDD.TabIndex = 9
        Me.btnPyProcessDD.Text = "By Group"
        Me.chkPyProcessDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyProcessDD.Location = New System.Drawing.Point(16, 124)
        Me.chkPyProcessDD.Name = "chkPyProcessDD"
        Me.chkPyProcessDD.Size = New System.Drawing.Size(176, 16)
        Me.chkPyProcessDD.TabIndex = 8
        Me.chkPyProcessDD.Text = "Process direct deposit."
        Me.grpPayroll.Controls.Add(Me.chkPyListReports)
        Me.grpPayroll.Controls.Add(Me.chkPyEmployeeReports)
        Me.grpPayroll.Controls.Add(Me.btnPyEmployeeReports)
        Me.grpPayroll.Controls.Add(Me.chkPyAgReports)
        Me.grpPayroll.Controls.Add(Me.chkPyModifyEmployee)
        Me.grpPayroll.Controls.Add(Me.btnPyPrintChecks)
        Me.grpPayroll.Controls.Add(Me.chkPyProcessDD)
        Me.grpPayroll.Controls.Add(Me.btnPyModifyEmployee)
        Me.grpPayroll.Controls.Add(Me.chkPyViewEmployee)
        Me.grpPayroll.Controls.Add(Me.btnPyViewEmployee)
        Me.grpPayroll.Controls.Add(Me.chkPyEnterData)
        Me.grpPayroll.Controls.Add(Me.btnPyProcessDD)
        Me.grpPayroll.Controls.Add(Me.chkPyPrintChecks)
        Me.grpPayroll.Controls.Add(Me.btnPyEnterData)
        Me.grpPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpPayroll.Location = New System.Drawing.Point(16, 216)
        Me.grpPayroll.Name = "grpPayroll"
        Me.grpPayroll.Size = New System.Drawing.Size(280, 236)
        Me.grpPayroll.TabIndex = 5
        Me.grpPayroll.TabStop = False
        Me.grpPayroll.Text = "Payroll Mode Permissions"
        Me.chkPyListReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyListReports.Location = New System.Drawing.Point(16, 172)
        Me.chkPyListReports.Name = "chkPyListReports"
        Me.chkPyListReports.Size = New System.Drawing.Size(176, 16)
        Me.chkPyListReports.TabIndex = 11
        Me.chkPyListReports.Text = "View employee list reports."
        Me.chkPyEmployeeReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyEmployeeReports.Location = New System.Drawing.Point(16, 196)
        Me.chkPyEmployeeReports.Name = "chkPyEmployeeReports"
        Me.chkPyEmployeeReports.Size = New System.Drawing.Size(180, 16)
        Me.chkPyEmployeeReports.TabIndex = 12
        Me.chkPyEmployeeReports.Text = "View individual employee reports."
        Me.btnPyEmployeeReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPyEmployeeReports.Location = New System.Drawing.Point(200, 196)
        Me.btnPyEmployeeReports.Name = "btnPyEmployeeReports"
        Me.btnPyEmployeeReports.Size = New System.Drawing.Size(60, 20)
        Me.btnPyEmployeeReports.TabIndex = 13
        Me.btnPyEmployeeReports.Text = "By Group"
        Me.chkPyAgReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyAgReports.Location = New System.Drawing.Point(16, 148)
        Me.chkPyAgReports.Name = "chkPyAgReports"
        Me.chkPyAgReports.Size = New System.Drawing.Size(176, 16)
        Me.chkPyAgReports.TabIndex = 10
        Me.chkPyAgReports.Text = "View aggregate reports."
        Me.grpForm1099.Controls.Add(Me.chkPaListReports)
        Me.grpForm1099.Controls.Add(Me.chkPaRecipientReports)
        Me.grpForm1099.Controls.Add(Me.btnPaRecipientReports)
        Me.grpForm1099.Controls.Add(Me.chkPaAgReports)
        Me.grpForm1099.Controls.Add(Me.chkPaModifyRecipient)
        Me.grpForm1099.Controls.Add(Me.btnPaPrintChecks)
        Me.grpForm1099.Controls.Add(Me.chkPaProcessDD)
        Me.grpForm1099.Controls.Add(Me.btnPaModifyRecipient)
        Me.grpForm1099.Controls.Add(Me.chkPaViewRecipient)
        Me.grpForm1099.Controls.Add(Me.btnPaViewRecipient)
        Me.grpForm1099.Controls.Add(Me.chkPaEnterData)
        Me.grpForm1099.Controls.Add(Me.btnPaProcessDD)
        Me.grpForm1099.Controls.Add(Me.chkPaPrintChecks)
        Me.grpForm1099.Controls.Add(Me.btnPaEnterData)
        Me.grpForm1099.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpForm1099.Location = New System.Drawing.Point(312, 216)
        Me.grpForm1099.Name = "grpForm1099"
        Me.grpForm1099.Size = New System.Drawing.Size(280, 236)
        Me.grpForm1099.TabIndex = 6
        Me.grpForm1099.TabStop = False
        Me.grpForm1099.Text = "Form 1099 Mode Permissions"
        Me.chkPaListReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaListReports.Location = New System.Drawing.Point(16, 172)
        Me.chkPaListReports.Name = "chkPaListReports"
        Me.chkPaListReports.Size = New System.Drawing.Size(176, 16)
        Me.chkPaListReports.TabIndex = 11
        Me.chkPaListReports.Text = "View recipient list reports."
        Me.chkPaRecipientReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaRecipientReports.Location = New System.Drawing.Point(16, 196)
        Me.chkPaRecipientReports.Name = "chkPaRecipientReports"
        Me.chkPaRecipientReports.Size = New System.Drawing.Size(176, 16)
        Me.chkPaRecipientReports.TabIndex = 12
        Me.chkPaRecipientReports.Text = "View individual recipient reports."
        Me.btnPaRecipientReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPaRecipientReports.Location = New System.Drawing.Point(200, 195)
        Me.btnPaRecipientReports.Name = "btnPaRecipientReports"
        Me.btnPaRecipientReports.Size = New System.Drawing.Size(60, 20)
        Me.btnPaRecipientReports.TabIndex = 13
        Me.btnPaRecipientReports.Text = "By Group"
        Me.chkPaAgReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaAgReports.Location = New System.Drawing.Point(16, 148)
        Me.chkPaAgReports.Name = "chkPaAgReports"
        Me.chkPaAgReports.Size = New System.Drawing.Size(176, 16)
        Me.chkPaAgReports.TabIndex = 10
        Me.chkPaAgReports.Text = "Can view aggregate reports."
        Me.chkPaModifyRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaModifyRecipient.Location = New System.Drawing.Point(16, 52)
        Me.chkPaModifyRecipient.Name = "chkPaModifyRecipient"
        Me.chkPaModifyRecipient.Size = New System.Drawing.Size(176, 16)
        Me.chkPaModifyRecipient.TabIndex = 2
        Me.chkPaModifyRecipient.Text = "Modify recipient setup."
        Me.btnPaPrintChecks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPaPrintChecks.Location = New System.Drawing.Point(200, 99)
        Me.btnPaPrintChecks.Name = "btnPaPrintChecks"
        Me.btnPaPrintChecks.Size = New System.Drawing.Size(60, 20)
        Me.btnPaPrintChecks.TabIndex = 7
        Me.btnPaPrintChecks.Text = "By Group"
        Me.chkPaProcessDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaProcessDD.Location = New System.Drawing.Point(16, 124)
        Me.chkPaProcessDD.Name = "chkPaProcessDD"
        Me.chkPaProcessDD.Size = New System.Drawing.Size(176, 16)
        Me.chkPaProcessDD.TabIndex = 8
        Me.chkPaProcessDD.Text = "Process direct deposit."
        Me.btnPaModifyRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPaModifyRecipient.Location = New System.Drawing.Point(200, 51)
        Me.btnPaModifyRecipient.Name = "btnPaModifyRecipient"
        Me.btnPaModifyRecipient.Size = New System.Drawing.Size(60, 20)
        Me.btnPaModifyRecipient.TabIndex = 3
        Me.btnPaModifyRecipient.Text = "By Group"
        Me.chkPaViewRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaViewRecipient.Location = New System.Drawing.Point(16, 28)
        Me.chkPaViewRecipient.Name = "chkPaViewRecipient"
        Me.chkPaViewRecipient.Size = New System.Drawing.Size(176, 16)
        Me.chkPaViewRecipient.TabIndex = 0
        Me.chkPaViewRecipient.Text = "View Recipient setup."
        Me.btnPaViewRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPaViewRecipient.Location = New System.Drawing.Point(200, 27)
        Me.btnPaViewRecipient.Name = "btnPaViewRecipient"
        Me.btnPaViewRecipient.Size = New System.Drawing.Size(60, 20)
        Me.btnPaViewRecipient.TabIndex = 1
        Me.btnPaViewRecipient.Text = "By Group"
        Me.chkPaEnterData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaEnterData.Location = New System.Drawing.Point(16, 76)
        Me.chkPaEnterData.Name = "chkPaEnterData"
        Me.chkPaEnterData.Size = New System.Drawing.Size(176, 16)
        Me.chkPaEnterData.TabIndex = 4
        Me.chkPaEnterData.Text = "Enter Form 1099  payroll data."
        Me.btnPaProcessDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPaProcessDD.Location = New System.Drawing.Point(200, 123)
        Me.btnPaProcessDD.Name = "btnPaProcessDD"
        Me.btnPaProcessDD.Size = New System.Drawing.Size(60, 20)
        Me.btnPaProcessDD.TabIndex = 9
        Me.btnPaProcessDD.Text = "By Group"
        Me.chkPaPrintChecks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPaPrintChecks.Location = New System.Drawing.Point(16, 100)
        Me.chkPaPrintChecks.Name = "chkPaPrintChecks"
        Me.chkPaPrintChecks.Size = New System.Drawing.Size(176, 16)
        Me.chkPaPrintChecks.TabIndex = 6
        Me.chkPaPrintChecks.Text = "Print payroll checks."
        Me.btnPaEnterData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPaEnterData.Location = New System.Drawing.Point(200, 75)
        Me.btnPaEnterData.Name = "btnPaEnterData"
        Me.btnPaEnterData.Size = New System.Drawing.Size(60, 20)
        Me.btnPaEnterData.TabIndex = 5
        Me.btnPaEnterData.Text = "By Group"
        Me.chkViewDeposits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkViewDeposits.Location = New System.Drawing.Point(312, 24)
        Me.chkViewDeposits.Name = "chkViewDeposits"
        Me.chkViewDeposits.Size = New System.Drawing.Size(188, 16)
        Me.chkViewDeposits.TabIndex = 4
        Me.chkViewDeposits.Text = "View deposits/payments"
        Me.chkModifyDeposits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkModifyDeposits.Location = New System.Drawing.Point(312, 48)
        Me.chkModifyDeposits.Name = "chkModifyDeposits"
        Me.chkModifyDeposits.Size = New System.Drawing.Size(188, 16)
        Me.chkModifyDeposits.TabIndex = 5
        Me.chkModifyDeposits.Text = "Modify deposits/payments"
        Me.chkImportData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkImportData.Location = New System.Drawing.Point(16, 72)
        Me.chkImportData.Name = "chkImportData"
        Me.chkImportData.Size = New System.Drawing.Size(188, 16)
        Me.chkImportData.TabIndex = 2
        Me.chkImportData.Text = "Import Data"
        Me.chkExportData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExportData.Location = New System.Drawing.Point(16, 96)
        Me.chkExportData.Name = "chkExportData"
        Me.chkExportData.Size = New System.Drawing.Size(188, 16)
        Me.chkExportData.TabIndex = 3
        Me.chkExportData.Text = "Export data"
        Me.chkBackupData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBackupData.Location = New System.Drawing.Point(312, 96)
        Me.chkBackupData.Name = "chkBackupData"
        Me.chkBackupData.Size = New System.Drawing.Size(188, 16)
        Me.chkBackupData.TabIndex = 7
        Me.chkBackupData.Text = "Backup data"
        Me.grpCompany.Controls.Add(Me.chkPrintDepositChecks)
        Me.grpCompany.Controls.Add(Me.chkBackupData)
        Me.grpCompany.Controls.Add(Me.chkOpenCompany)
        Me.grpCompany.Controls.Add(Me.chkModifyCompany)
        Me.grpCompany.Controls.Add(Me.chkExportData)
        Me.grpCompany.Controls.Add(Me.chkImportData)
        Me.grpCompany.Controls.Add(Me.chkModifyDeposits)
        Me.grpCompany.Controls.Add(Me.chkViewDeposits)
        Me.grpCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCompany.Location = New System.Drawing.Point(16, 72)
        Me.grpCompany.Name = "grpCompany"
        Me.grpCompany.Size = New System.Drawing.Size(576, 132)
        Me.grpCompany.TabIndex = 4
        Me.grpCompany.TabStop = False
        Me.grpCompany.Text = "Company Permissions"
        Me.chkPrintDepositChecks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintDepositChecks.Location = New System.Drawing.Point(312, 72)
        Me.chkPrintDepositChecks.Name = "chkPrintDepositChecks"
        Me.chkPrintDepositChecks.Size = New System.Drawing.Size(188, 16)
        Me.chkPrintDepositChecks.TabIndex = 6
        Me.chkPrintDepositChecks.Text = "Print deposit/payment checks."
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(730, 472)
        Me.Controls.Add(Me.grpCompany)
        Me.Controls.Add(Me.grpForm1099)
        Me.Controls.Add(Me.grpPayroll)
        Me.Controls.Add(Me.cbo)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblUserNameData)
        Me.Controls.Add(Me.lblUserName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUserPermissions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " User Permissions"
        Me.grpPayroll.ResumeLayout(False)
        Me.grpForm1099.ResumeLayout(False)
        Me.grpCompany.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
