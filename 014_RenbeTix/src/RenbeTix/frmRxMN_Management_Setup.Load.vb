Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
Partial Public Class frmRxMN_Management_Setup
    Inherits Form

    Private Sub LoadSetupItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cmd As New OleDbCommand
        cmd.Connection = AppState.Company.Connection

        Dim reader As OleDbDataReader

        Dim i As Integer
        Dim bmp As Bitmap

        bmp = New Bitmap(btnLeft.Image)
        bmp.MakeTransparent(Color.White)
        btnLeft.Image = bmp

        bmp = New Bitmap(btnRight.Image)
        bmp.MakeTransparent(Color.White)
        btnRight.Image = bmp

        Select Case _identifier
            Case RpIdentifier.MnEmployeeCurrent, RpIdentifier.MnEmployeeAnniversary, RpIdentifier.MnEmployeeTraining
                txtTitle.Enabled = AppState.Program.TechSupport
                txtButton.Enabled = AppState.Program.TechSupport
                chkActive.Enabled = AppState.Program.TechSupport
                chkInactive.Enabled = AppState.Program.TechSupport
                chkTerminated.Visible = False
                btnNewHire.Visible = False
            Case RpIdentifier.MnEmployeeTerminated
                txtTitle.Enabled = AppState.Program.TechSupport
                txtButton.Enabled = AppState.Program.TechSupport
                chkTerminated.Visible = True
                btnNewHire.Visible = False
            Case RpIdentifier.MnEmployeeNewHire
                txtTitle.Enabled = AppState.Program.TechSupport
                txtButton.Enabled = AppState.Program.TechSupport
                chkActive.Enabled = AppState.Program.TechSupport
                chkInactive.Enabled = AppState.Program.TechSupport
                chkTerminated.Visible = False
                btnNewHire.Location = chkTerminated.Location
                btnNewHire.Visible = True
            Case Else
                chkTerminated.Visible = False
                btnNewHire.Visible = False
        End Select

        txtTitle.Text = ReportPrinterBase.ResolveTitle(_identifier, 0, "")
        txtButton.Text = ReportPrinterBase.ResolveLabel(_identifier)
        chkActive.Checked = ReportPrinterBase.ReadDefaultSetting(_identifier, "Include Active", "True")
        chkInactive.Checked = ReportPrinterBase.ReadDefaultSetting(_identifier, "Include Inactive", "False")
        chkTerminated.Checked = ReportPrinterBase.ReadDefaultSetting(_identifier, "Terminated This Year", "False")
        nudColumns.Value = CInt(ReportPrinterBase.ReadDefaultSetting(_identifier, "Columns Per Page", "2"))
        If nudColumns.Value = 2 Then
            ShowFixedLayout()
            ApplyColumnColors()
        End If

        cboSort.DisplayMember = "Display"

        cboSort.Items.Add(New cListItem(ManagementItemAsString(24), 24, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(26), 26, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(27), 27, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(28), 28, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(25), 25, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(12), 12, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(13), 13, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(14), 14, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(15), 15, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(3), 3, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(4), 4, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(5), 5, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(20), 20, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(21), 21, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(23), 23, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(30), 30, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(31), 31, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(34), 34, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(32), 32, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(33), 33, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(36), 36, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(37), 37, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(35), 35, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(40), 40, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(41), 41, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(42), 42, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(43), 43, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(44), 44, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(45), 45, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(46), 46, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(47), 47, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(48), 48, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(49), 49, 12))
        cboSort.Items.Add(New cListItem(ManagementItemAsString(50), 50, 12))

        If AppState.Program.Feature(ProgramFeature.AndrCheckRegisterCu) Then
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmployerCustom, 0), 0, 2))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmployerCustom, 1), 1, 2))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmployerCustom, 2), 2, 2))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmployerCustom, 3), 3, 2))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmployerCustom, 4), 4, 2))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmployerCustom, 5), 5, 2))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmployerCustom, 6), 6, 2))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmployerCustom, 7), 7, 2))
        End If

        If AppState.Program.Feature(ProgramFeature.AndrEmergencyContacts) Then
            cboSort.Items.Add(New cListItem(ManagementItemAsString(61), 61, 12))
            cboSort.Items.Add(New cListItem(ManagementItemAsString(62), 62, 12))
            cboSort.Items.Add(New cListItem(ManagementItemAsString(63), 63, 12))
            cboSort.Items.Add(New cListItem(ManagementItemAsString(64), 64, 12))
        End If

        For i = 0 To cboSort.Items.Count - 1
            If CType(cboSort.Items(i), cListItem).Id = CInt(ReportPrinterBase.ReadDefaultSetting(_identifier, "Sort Item", "28")) Then
                cboSort.SelectedIndex = i
                Exit For
            End If
        Next
        If cboSort.SelectedIndex = -1 Then cboSort.SelectedIndex = 0

        _formInitialized = True
        ApplyColumnColors()

        lstMan.Items.Clear()
        lstMan.DisplayMember = "Title"
        Select Case _identifier
            Case Else
                lblMan.Enabled = True
                lstMan.Enabled = True

                Dim employeeItem As New clsRpItem
                employeeItem.Title = "Full Name"
                employeeItem.Abbreviation = ManagementAbbreviation(2)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 2
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(24)
                employeeItem.Abbreviation = ManagementAbbreviation(24)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 24
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(26)
                employeeItem.Abbreviation = ManagementAbbreviation(26)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 26
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(27)
                employeeItem.Abbreviation = ManagementAbbreviation(27)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 27
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(28)
                employeeItem.Abbreviation = ManagementAbbreviation(28)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 28
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(25)
                employeeItem.Abbreviation = ManagementAbbreviation(25)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 25
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = "Address Line One"
                employeeItem.Abbreviation = ManagementAbbreviation(10)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 10
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = "Address Line Two"
                employeeItem.Abbreviation = ManagementAbbreviation(11)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 11
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = "Address Combined"
                employeeItem.Abbreviation = ManagementAbbreviation(16)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 16
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(12)
                employeeItem.Abbreviation = ManagementAbbreviation(12)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 12
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(13)
                employeeItem.Abbreviation = ManagementAbbreviation(13)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 13
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(14)
                employeeItem.Abbreviation = ManagementAbbreviation(14)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 14
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(15)
                employeeItem.Abbreviation = ManagementAbbreviation(15)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 15
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(3)
                employeeItem.Abbreviation = ManagementAbbreviation(3)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 3
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(8)
                employeeItem.Abbreviation = ManagementAbbreviation(8)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 8
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(4)
                employeeItem.Abbreviation = ManagementAbbreviation(4)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 4
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(5)
                employeeItem.Abbreviation = ManagementAbbreviation(5)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 5
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(20)
                employeeItem.Abbreviation = ManagementAbbreviation(20)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 20
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(23)
                employeeItem.Abbreviation = ManagementAbbreviation(23)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 23
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(21)
                employeeItem.Abbreviation = ManagementAbbreviation(21)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 21
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(22)
                employeeItem.Abbreviation = ManagementAbbreviation(22)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 22
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(30)
                employeeItem.Abbreviation = ManagementAbbreviation(30)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 30
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(31)
                employeeItem.Abbreviation = ManagementAbbreviation(31)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 31
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(32)
                employeeItem.Abbreviation = ManagementAbbreviation(32)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 32
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(33)
                employeeItem.Abbreviation = ManagementAbbreviation(33)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 33
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(34)
                employeeItem.Abbreviation = ManagementAbbreviation(34)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 34
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(36)
                employeeItem.Abbreviation = ManagementAbbreviation(36)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 36
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(37)
                employeeItem.Abbreviation = ManagementAbbreviation(37)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 37
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(35)
                employeeItem.Abbreviation = ManagementAbbreviation(35)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 35
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(40)
                employeeItem.Abbreviation = ManagementAbbreviation(40)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 40
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(41)
                employeeItem.Abbreviation = ManagementAbbreviation(41)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 41
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(42)
                employeeItem.Abbreviation = ManagementAbbreviation(42)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 42
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(43)
                employeeItem.Abbreviation = ManagementAbbreviation(43)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 43
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(44)
                employeeItem.Abbreviation = ManagementAbbreviation(44)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 44
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(45)
                employeeItem.Abbreviation = ManagementAbbreviation(45)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 45
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(48)
                employeeItem.Abbreviation = ManagementAbbreviation(48)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 48
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(49)
                employeeItem.Abbreviation = ManagementAbbreviation(49)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 49
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(50)
                employeeItem.Abbreviation = ManagementAbbreviation(50)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 50
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(46)
                employeeItem.Abbreviation = ManagementAbbreviation(46)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 46
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(47)
                employeeItem.Abbreviation = ManagementAbbreviation(47)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 47
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(60)
                employeeItem.Abbreviation = ManagementAbbreviation(60)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 60
                lstMan.Items.Add(employeeItem)

                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(70)
                employeeItem.Abbreviation = ManagementAbbreviation(70)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 70
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(71)
                employeeItem.Abbreviation = ManagementAbbreviation(71)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 71
                lstMan.Items.Add(employeeItem)
                employeeItem = New clsRpItem
                employeeItem.Title = ManagementItemAsString(72)
                employeeItem.Abbreviation = ManagementAbbreviation(72)
                employeeItem.Family = RpItemFamily.Employee
                employeeItem.IdItem = 72
                lstMan.Items.Add(employeeItem)

                If AppState.Program.Feature(ProgramFeature.AndrCheckRegisterCu) Then
                    Dim custom As clsCoCustom

                    custom = New clsCoCustom(RecordCategory.EmployerCustom, 0)
                    employeeItem = New clsRpItem
                    employeeItem.Title = custom.Title
                    employeeItem.Abbreviation = custom.Abbreviation
                    employeeItem.Family = RpItemFamily.EmployeeCustom
                    employeeItem.IdItem = 0
                    lstMan.Items.Add(employeeItem)

                    custom = New clsCoCustom(RecordCategory.EmployerCustom, 1)
                    employeeItem = New clsRpItem
                    employeeItem.Title = custom.Title
                    employeeItem.Abbreviation = custom.Abbreviation
                    employeeItem.Family = RpItemFamily.EmployeeCustom
                    employeeItem.IdItem = 1
                    lstMan.Items.Add(employeeItem)

                    custom = New clsCoCustom(RecordCategory.EmployerCustom, 2)
                    employeeItem = New clsRpItem
                    employeeItem.Title = custom.Title
                    employeeItem.Abbreviation = custom.Abbreviation
                    employeeItem.Family = RpItemFamily.EmployeeCustom
                    employeeItem.IdItem = 2
                    lstMan.Items.Add(employeeItem)

                    custom = New clsCoCustom(RecordCategory.EmployerCustom, 3)
                    employeeItem = New clsRpItem
                    employeeItem.Title = custom.Title
                    employeeItem.Abbreviation = custom.Abbreviation
                    employeeItem.Family = RpItemFamily.EmployeeCustom
                    employeeItem.IdItem = 3
                    lstMan.Items.Add(employeeItem)
                    custom = New clsCoCustom(RecordCategory.EmployerCustom, 4)
                    employeeItem = New clsRpItem
                    employeeItem.Title = custom.Title
                    employeeItem.Abbreviation = custom.Abbreviation
                    employeeItem.Family = RpItemFamily.EmployeeCustom
                    employeeItem.IdItem = 4
                    lstMan.Items.Add(employeeItem)

                    custom = New clsCoCustom(RecordCategory.EmployerCustom, 5)
                    employeeItem = New clsRpItem
                    employeeItem.Title = custom.Title
                    employeeItem.Abbreviation = custom.Abbreviation
                    employeeItem.Family = RpItemFamily.EmployeeCustom
                    employeeItem.IdItem = 5
                    lstMan.Items.Add(employeeItem)

                    custom = New clsCoCustom(RecordCategory.EmployerCustom, 6)
                    employeeItem = New clsRpItem
                    employeeItem.Title = custom.Title
                    employeeItem.Abbreviation = custom.Abbreviation
                    employeeItem.Family = RpItemFamily.EmployeeCustom
                    employeeItem.IdItem = 6
                    lstMan.Items.Add(employeeItem)
                    custom = New clsCoCustom(RecordCategory.EmployerCustom, 7)
                    employeeItem = New clsRpItem
                    employeeItem.Title = custom.Title
                    employeeItem.Abbreviation = custom.Abbreviation
                    employeeItem.Family = RpItemFamily.EmployeeCustom
                    employeeItem.IdItem = 7
                    lstMan.Items.Add(employeeItem)

                End If

                If AppState.Program.Feature(ProgramFeature.AndrEmergencyContacts) Then
                    employeeItem = New clsRpItem
                    employeeItem.Title = ManagementItemAsString(61)
                    employeeItem.Abbreviation = ManagementAbbreviation(61)
                    employeeItem.Family = RpItemFamily.Employee
                    employeeItem.IdItem = 61
                    lstMan.Items.Add(employeeItem)

                    employeeItem = New clsRpItem
                    employeeItem.Title = ManagementItemAsString(62)
                    employeeItem.Abbreviation = ManagementAbbreviation(62)
                    employeeItem.Family = RpItemFamily.Employee
                    employeeItem.IdItem = 62
                    lstMan.Items.Add(employeeItem)

                    employeeItem = New clsRpItem
                    employeeItem.Title = ManagementItemAsString(63)
                    employeeItem.Abbreviation = ManagementAbbreviation(63)
                    employeeItem.Family = RpItemFamily.Employee
                    employeeItem.IdItem = 63
                    lstMan.Items.Add(employeeItem)

                    employeeItem = New clsRpItem
                    employeeItem.Title = ManagementItemAsString(64)
                    employeeItem.Abbreviation = ManagementAbbreviation(64)
                    employeeItem.Family = RpItemFamily.Employee
                    employeeItem.IdItem = 64
                    lstMan.Items.Add(employeeItem)
                End If
        End Select

        Dim rpItem As New clsRpItem
        rpItem.Title = ManagementItemAsString(103)
        rpItem.Abbreviation = ManagementAbbreviation(103)
        rpItem.Family = RpItemFamily.Employee
        rpItem.IdItem = 103
        lstMan.Items.Add(rpItem)

        cmd = New OleDbCommand
        cmd.Connection = AppState.Company.Connection
        cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoInc WHERE Status = " & AccountStatus.Active & " ORDER BY ListPosition"
        reader = cmd.ExecuteReader
        Try
            lstInc.Items.Clear()
            lstInc.DisplayMember = "Title"
            Do While reader.Read
                rpItem = New clsRpItem
                rpItem.Title = reader("Title")
                rpItem.Abbreviation = reader("Abbreviation")
                rpItem.Family = RpItemFamily.EmployeeIncome
                rpItem.IdItem = CType(reader("Id"), Short)
                lstInc.Items.Add(rpItem)
            Loop
        Finally
            reader.Close()
        End Try

        cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE Status = " & AccountStatus.Active & " AND TaxDed = " & DeductionTaxStatus.RegisterDeduction & " ORDER BY ListPosition"
        reader = cmd.ExecuteReader
        Try
            lstDed.Items.Clear()
            lstDed.DisplayMember = "Title"
            Do While reader.Read
                rpItem = New clsRpItem
                rpItem.Title = reader("Title")
                rpItem.Abbreviation = reader("Abbreviation")
                rpItem.Family = RpItemFamily.EmployeeDeduction
                rpItem.IdItem = CType(reader("Id"), Short)
                lstDed.Items.Add(rpItem)
            Loop
        Finally
            reader.Close()
        End Try

        cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv WHERE Status = " & AccountStatus.Active & " AND RecordType <> " & LeaveRecordType.Hours & " ORDER BY ListPosition"
        reader = cmd.ExecuteReader
        Try
            lstLv.Items.Clear()
            lstLv.DisplayMember = "Title"
            Do While reader.Read
                rpItem = New clsRpItem
                rpItem.Title = reader("Title")
                rpItem.Abbreviation = reader("Abbreviation")
                rpItem.Family = RpItemFamily.EmployeeLv
                rpItem.IdItem = CType(reader("Id"), Short)
                lstLv.Items.Add(rpItem)
            Loop
        Finally
            reader.Close()
        End Try
        _dragIndex = 100
        RefreshDropBoxes()

    End Sub

End Class
End Namespace
