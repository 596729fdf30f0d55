' Lists the remote employee data sets for the company whose remote GUID is stored in
' CompanyFormats, and lets the user import the selected set as a new local employee or delete it
' from the remote service. RefreshList loads the list view, and CleanupList then selects the first
' row and sets the buttons; Load, the refresh link and Activated (when AppSession.UpdateEmFlag is
' set) all call RefreshList. Processing reads the set's XML, checks the local aEm table for a
' duplicate SSN and name, builds and saves a Reports.Employee, marks the remote set processed, and
' can then delete it. Each service call sits in a Do loop that repeats after a lost session only
' while AppSession.CurrentUserIsValid returns True, and leaves the handler otherwise.
Imports RenbeTix.PSR
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRmEmployeeSel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lsvEm.Focus()

        ' Columns 1 to 3 share 20/21 of the panel width in a 10:5:5 ratio, and column 0 keeps its
        ' designer width; for a 420-pixel panel that gives 200, 100 and 100.
        lsvEm.Width = pnlSize.Width
        lsvEm.Columns(1).Width = lsvEm.Width * (10 / 21)
        lsvEm.Columns(2).Width = lsvEm.Width * (5 / 21)
        lsvEm.Columns(3).Width = lsvEm.Width * (5 / 21)
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A sign-in form is created only to borrow its logo image, then disposed.
        Dim frm As frmRmUserSignIn
        frm = New frmRmUserSignIn
        pic.Image = frm.LogoPicture.Image
        frm.Dispose()
        Me.RefreshList()
    End Sub

    Private Sub lnkRefresh_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRefresh.LinkClicked
        Me.RefreshList()
    End Sub

    Private Sub RefreshList()

        Dim dr As System.Data.DataRow
        Dim ds As System.Data.DataSet
        Dim dt As System.Data.DataTable
        Dim lvi As System.Windows.Forms.ListViewItem
        Dim coGuid As System.Guid

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Do
            With AppSession.Service
                ' The company's "Remote GUID" setting selects which data sets the service returns.
                coGuid = New Guid(Reports.AppState.Session2.CompanyFormats.GetSetting("Identification", "Remote GUID", ""))
                ds = .EmSetList_GetByCoGUID(coGuid)
            End With
            ' A DataSet with no tables is treated as a lost session: the user is flagged invalid
            ' and CurrentUserIsValid decides whether to ask again; when it returns False the old
            ' rows stay, CleanupList resets the buttons and the wait cursor is left as it is.
            If ds.Tables.Count = 0 Then
                AppSession.CurrentUserValid = False
                If Not (AppSession.CurrentUserIsValid()) Then
                    Me.CleanupList()
                    Exit Sub
                End If
            Else
                Exit Do
            End If
        Loop
        ' Only the first table is read.
        dt = ds.Tables(0)

        Me.lsvEm.Items.Clear()
        For Each dr In dt.Rows
            lvi = New ListViewItem
            ' Column 0 holds the data set Id as text; both action buttons parse it back to address
            ' the set, and column 1 (Name) is passed to the service as the set's name on delete.
            lvi.SubItems(0).Text = dr("Id")
            lvi.SubItems.Add(CStr(dr("Name")))
            lvi.SubItems.Add(CStr(AppSession.AvailabilityAsString(dr("Availability"))))
            lvi.SubItems.Add(CStr(AppSession.StatusAsString(dr("Status"))))
            lsvEm.Items.Add(lvi)
        Next

        ' Runs after every successful load, so the first row is selected whenever the list is not
        ' empty.
        Call Me.CleanupList()

        ' Clearing the flag stops Activated from reloading until something sets it again.
        AppSession.UpdateEmFlag = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub CleanupList()
        If lsvEm.Items.Count > 0 Then
            lsvEm.Items(0).Selected = True
            ' Process is enabled only when IsAddingEmRcOK allows another employee under the stored
            ' EmployeeLimit in create mode; Delete needs just a row.
            btnEmProcess.Enabled = Reports.AppState.Session2.CompanyFormats.IsAddingEmRcOK(Reports.AppState.Session2.SettingsStore.EmployeeLimit, cEnum.ProgramMode.Create)
            btnEmDelete.Enabled = True
        Else
            btnEmProcess.Enabled = False
            btnEmDelete.Enabled = False
        End If
    End Sub

    Private Sub frmRmEmployeeSel_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Reloads on activation only when AppSession.UpdateEmFlag was set, for instance after
        ' returning from another form.
        If AppSession.UpdateEmFlag Then RefreshList()
    End Sub

    Private Sub btnEmProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmProcess.Click

        Dim id, idDefault, dupCount As Integer
        Dim blResult As Boolean
        Dim xnRemote, xn As System.Xml.XmlNode
        Dim ms As cEmSet
        Dim autoEmNum As String
        Dim autoEmNumDig As String
        Dim state As String
        Dim em As Reports.Employee
        Dim al As Reports.EmployeeDeduction
        Dim dd As Reports.DirectDepositRecord
        Dim sssn As String
        Dim nm2 As cName
        Dim dupName As String
        Dim userFullName, msg, snNm As String
        Dim savResult As Result

        'get the default tax code for employees
        idDefault = Reports.AppState.Company.ReadSetting("Employees", "Id Default", "0")
        ' The company's address state is passed to the new Employee below.
        state = Reports.AppState.Company.ReadSetting("Address", "State", "")

        'if automatic numbering is enabled for employees,
        'get the last employee number assigned and assign
        'the next number in the sequence
        autoEmNum = ""
        ' The "0" defaults convert to False, so auto numbering and padding stay off unless set;
        ' with Last Em Number "41", padding on and 6 digits, autoEmNum becomes "000042".
        If Reports.AppState.Company.ReadSetting("Employees", "Auto Increment Em Number", "0") Then
            autoEmNum = Reports.AppState.Company.ReadSetting("Employees", "Last Em Number", "0")
            If IsNumeric(autoEmNum) Then
                autoEmNum = CStr(CDbl(autoEmNum) + 1)
                If Reports.AppState.Company.ReadSetting("Employees", "Auto Pad Em Number", "0") Then
                    autoEmNumDig = Reports.AppState.Company.ReadSetting("Employees", "Digits in Em Number", "6")
                    autoEmNum = autoEmNum.PadLeft(autoEmNumDig, "0")
                End If
            End If
        End If

        'this code assumes that the user has already selected an observation/session
        'to process for a new employee. The first observation in the list as a default
        'is selected when the list was populated.
        snNm = Me.lsvEm.SelectedItems(0).SubItems(1).Text
        ' Relies on CleanupList having selected a row; the button is disabled when the list is
        ' empty.
        id = CInt(Me.lsvEm.SelectedItems(0).SubItems(0).Text)
        Do
            ' The company name goes with the request; the returned cEmSet carries both a Result
            ' and the employee XML.
            ms = AppSession.Service.EmSet_ProcessById(id, Reports.AppState.Session2.CompanyFormats.Name)
            If ms.Result = Result.SessionDead Then
                AppSession.CurrentUserValid = False
                If Not (AppSession.CurrentUserIsValid()) Then Exit Sub
            ElseIf ms.Result <> Result.OK Then
                Call System.Windows.Forms.MessageBox.Show("The employee data set could not be retrieved.", _
                                                          "Process Failed", _
                                                          MessageBoxButtons.OK, _
                                                          MessageBoxIcon.Error)
                Exit Sub
            Else
                Exit Do
            End If
        Loop
        xnRemote = ms.EmXML

        'check whether a similar employee already exists
        sssn = xnRemote.SelectSingleNode("//IdNumbers/SSAN").InnerText.Trim
        ' A blank SSN skips the duplicate check.
        If sssn.Length > 0 Then
            ' CompanyFormats.Cmd is a shared command; the "?" markers are positional, so
            ' parameters must be added in query order, and clearing them afterwards leaves the
            ' command empty for its next user.
            With Reports.AppState.Session2.CompanyFormats.Cmd
                .CommandText = "SELECT COUNT(*) FROM aEm WHERE SSAN = ?"
                .Parameters.Clear()
                .Parameters.AddWithValue("SSAN", sssn)
                dupCount = CInt(.ExecuteScalar)
                .Parameters.Clear()
            End With
            If dupCount > 0 Then
                ' sssn is reused for the message text, so it no longer holds the SSN; em.SSAN is
                ' read from the XML again further down.
                sssn = "The social security number is already in another employee's setup. " _
                     & "Do you want to add this employee anyway?"
                ' Button2 (No) is the default, so pressing Enter cancels the import.
                If System.Windows.Forms.MessageBox.Show(sssn, "Duplicate Social Security Number", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                    MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
        End If

        ' xn stays on the Name node until the SuffixOnCard read below, which must come before xn
        ' is reassigned to IdNumbers.
        xn = xnRemote.SelectSingleNode("//Name")
        nm2 = New cName
        nm2.Prefix = xn.SelectSingleNode("Prefix").InnerText.Trim
        nm2.First = xn.SelectSingleNode("FirstName").InnerText.Trim
        nm2.Middle = xn.SelectSingleNode("MiddleName").InnerText.Trim
        nm2.Last = xn.SelectSingleNode("LastName").InnerText.Trim
        nm2.Suffix = xn.SelectSingleNode("Suffix").InnerText.Trim
        With Reports.AppState.Session2.CompanyFormats.Cmd
            ' A duplicate needs all five trimmed name parts to match exactly; the same first and
            ' last name with a different middle name does not count.
            .CommandText = "SELECT COUNT(*) FROM aEm " _
                         & "WHERE Prefix = ? " _
                         & "AND FirstName = ? " _
                         & "AND MiddleName = ? " _
                         & "AND LastName = ? " _
                         & "AND Suffix = ?"
            .Parameters.Clear()
            .Parameters.AddWithValue("Prefix", nm2.Prefix)
            .Parameters.AddWithValue("FirstName", nm2.First)
            .Parameters.AddWithValue("MiddleName", nm2.Middle)
            .Parameters.AddWithValue("LastName", nm2.Last)
            .Parameters.AddWithValue("Suffix", nm2.Suffix)
            dupCount = CInt(.ExecuteScalar)
            .Parameters.Clear()
        End With
        If dupCount > 0 Then
            dupName = "There is already an employee named " _
                    & nm2.FormattedAs(cEnum.FormatName.FLF) _
                    & " in the list of employees." & vbCrLf & vbCrLf
            dupName &= "Do you want to add this employee anyway?"
            If System.Windows.Forms.MessageBox.Show(dupName, "Duplicate Name", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        'populate a new employee object using the info we put in above
        em = New Reports.Employee(autoEmNum, idDefault, state)
        em.ListPosition = -1

        'update values with information from WebSite
        em.Name = nm2
        blResult = CBool(xn.SelectSingleNode("SuffixOnCard").InnerText)
        ' SuffixOnCard is stored in bit 7 of Switches; the Employment flags below use bits 4, 3, 6
        ' and 5.
        em.Switches = cGen.BitSetAs(em.Switches, 7, blResult)

        xn = xnRemote.SelectSingleNode("//IdNumbers")
        ' A number sent with the data set wins over the auto number; only a blank one falls back
        ' to autoEmNum.
        If xn.SelectSingleNode("EmNumber").InnerText.Trim.Length > 0 Then
            em.EmNumber = xn.SelectSingleNode("EmNumber").InnerText
        Else
            em.EmNumber = autoEmNum
        End If
        em.SSAN = xn.SelectSingleNode("SSAN").InnerText

        xn = xnRemote.SelectSingleNode("//Address")
        em.Address.Street1 = xn.SelectSingleNode("Street1").InnerText
        em.Address.Street2 = xn.SelectSingleNode("Street2").InnerText
        em.Address.City = xn.SelectSingleNode("City").InnerText
        em.Address.State = xn.SelectSingleNode("State").InnerText
        em.Address.PostalCode = xn.SelectSingleNode("PostalCode").InnerText

        xn = xnRemote.SelectSingleNode("//PersonalData")
        'As in aEm in Database.
        em.DateOfBirth = CDate(xn.SelectSingleNode("DateOfBirth").InnerText)
        em.HomePhone = xn.SelectSingleNode("HomeTelephone").InnerText
        em.MobilePhone = xn.SelectSingleNode("MobileTelephone").InnerText
        em.EmergencyPhone = xn.SelectSingleNode("EmergencyTelephone").InnerText
        em.Sex = xn.SelectSingleNode("Sex").InnerText
        em.Race = xn.SelectSingleNode("Race").InnerText
        em.SpouseName = xn.SelectSingleNode("Spouse").InnerText
        em.ContactName = xn.SelectSingleNode("Contact").InnerText
        em.EMailAddress = xn.SelectSingleNode("Email").InnerText

        xn = xnRemote.SelectSingleNode("//Employment")
        'As in aEm in Database.
        em.JobTitle = xn.SelectSingleNode("JobTitle").InnerText
        em.Badge = xn.SelectSingleNode("Badge").InnerText
        em.DateHired = CDate(xn.SelectSingleNode("DateHired").InnerText)
        blResult = CBool(xn.SelectSingleNode("Statutory").InnerText)
        em.Switches = cGen.BitSetAs(em.Switches, 4, blResult)
        blResult = CBool(xn.SelectSingleNode("Officer").InnerText)
        em.Switches = cGen.BitSetAs(em.Switches, 3, blResult)
        blResult = CBool(xn.SelectSingleNode("Seasonal").InnerText)
        em.Switches = cGen.BitSetAs(em.Switches, 6, blResult)
        blResult = CBool(xn.SelectSingleNode("Family").InnerText)
        em.Switches = cGen.BitSetAs(em.Switches, 5, blResult)
        em.Frequency = CInt(xn.SelectSingleNode("Frequency").InnerText)

        xn = xnRemote.SelectSingleNode("//TaxStatus")
        ' Only the federal withholding deduction, and a state withholding deduction whose TaxState
        ' equals the XML's StateState, take filing status and exemptions; other deductions already
        ' on em.DedAL are left untouched.
        For Each al In em.DedAL
            If al.Anchor = cEnum.DedAnchor.Fed_WH Then
                'As in Anchors table in Database.
                al.MaritalStatus = CInt(xn.SelectSingleNode("FederalFiling").InnerText)
                al.ExemptionsA = CInt(xn.SelectSingleNode("FederalExemptions").InnerText)
            End If

            If al.Anchor = cEnum.DedAnchor.State_WH Then
                If al.TaxState = xn.SelectSingleNode("StateState").InnerText Then
                    'As in Anchors table in Database.
                    al.MaritalStatus = CInt(xn.SelectSingleNode("StateFiling").InnerText)
                    al.ExemptionsA = CInt(xn.SelectSingleNode("StateExemptionsA").InnerText)
                    al.ExemptionsB = CInt(xn.SelectSingleNode("StateExemptionsB").InnerText)
                End If
            End If
        Next

        ' xn doubles as the loop variable; each Account node becomes one DirectDepositRecord.
        For Each xn In xnRemote.SelectNodes("//DirectDeposit/Account")
            dd = New Reports.DirectDepositRecord(0)
            dd.ListPosition = CInt(xn.SelectSingleNode("ListPosition").InnerText)
            dd.BankACH = xn.SelectSingleNode("BankACH").InnerText
            dd.Account = xn.SelectSingleNode("Account").InnerText
            dd.Calculation = CInt(xn.SelectSingleNode("Calculation").InnerText)
            dd.Rate = CDec(xn.SelectSingleNode("Rate").InnerText)
            ' Codes map 0 to checking deposit, 1 to checking prenote, 2 to savings deposit and 3
            ' to savings prenote; any other value leaves the record's default transaction code.
            Select Case CInt(xn.SelectSingleNode("TransactionCode").InnerText)
                Case 0
                    dd.TransactionCode = cEnum.DDTransactionCode.CheckingDeposit
                Case 2
                    dd.TransactionCode = cEnum.DDTransactionCode.SavingsDeposit
                Case 1
                    dd.TransactionCode = cEnum.DDTransactionCode.CheckingPrenote
                Case 3
                    dd.TransactionCode = cEnum.DDTransactionCode.SavingsPrenote
            End Select
            em.DDAL.Add(dd)
        Next

        xn = xnRemote.SelectSingleNode("//Retirement")
        em.RetireAccount = xn.SelectSingleNode("Account").InnerText
        em.RetireDateEligible = CDate(xn.SelectSingleNode("Eligibility").InnerText)
        em.RetireDateEnrollment = CDate(xn.SelectSingleNode("Enrollment").InnerText)
        ' Bare line feeds become CR/LF pairs, so "a" LF "b" is stored as two Windows lines.
        em.Notes = xnRemote.SelectSingleNode("//Notes/Text").InnerText.Replace(Chr(10), vbCrLf)

        ' The local save comes before the remote status change, so a failed status update leaves
        ' the employee saved, as the error message tells the user.
        em.Save()
        Do
            ' Marks the set Processed and locked by the processor so it is not imported again as
            ' new.
            savResult = AppSession.Service.EmSet_SetStatusAndAvailability(id, Status.Processed, Availability.LockedByProcessor)
            If savResult = RenbeTix.PSR.Result.SessionDead Then
                AppSession.CurrentUserValid = False
                If Not (AppSession.CurrentUserIsValid()) Then Exit Sub
            ElseIf savResult <> RenbeTix.PSR.Result.OK Then
                Call System.Windows.Forms.MessageBox.Show("The employee was added, but the employee data set could not be marked as processed.", _
                                                          "Update Failed", _
                                                          MessageBoxButtons.OK, _
                                                          MessageBoxIcon.Error)
                Exit Sub
            Else
                Exit Do
            End If
        Loop

        'ask the user whether to remove the new employee from the list
        msg = Me.lsvEm.SelectedItems(0).SubItems(1).Text
        msg &= " has been added to the list of employees. " _
             & "Do you want to remove this item from the new employee list?"
        If System.Windows.Forms.MessageBox.Show(msg, "New Employee Added", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            ' The signed-in user's first and last name, in FLM order with empty middle, prefix and
            ' suffix, is sent with the delete request alongside the set's name.
            userFullName = cGen.FormatName(cEnum.FormatName.FLM, _
                                           AppSession.CurrentUser.FirstName, _
                                           "", _
                                           AppSession.CurrentUser.LastName, _
                                           "", _
                                           "")
            Do
                savResult = AppSession.Service.EmSet_Delete(id, userFullName, snNm)
                If savResult = RenbeTix.PSR.Result.SessionDead Then
                    AppSession.CurrentUserValid = False
                    If Not (AppSession.CurrentUserIsValid()) Then Exit Sub
                ElseIf savResult = RenbeTix.PSR.Result.Failed Then
                    Call System.Windows.Forms.MessageBox.Show("Unable to delete the employee data", _
                                                              "Delete Failed", _
                                                              MessageBoxButtons.OK, _
                                                              MessageBoxIcon.Error)
                    Exit Do
                Else
                    Me.RefreshList()
                    Exit Do
                End If
            Loop
        End If

    End Sub

    Private Sub btnEmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmDelete.Click
        Dim snNm, msg As String
        Dim savAvailability As Availability
        Dim savStatus, savResult As Result
        Dim id As Integer

        'this code assumes that the user has already selected an observation/session
        snNm = Me.lsvEm.SelectedItems(0).SubItems(1).Text
        ' The Id text is converted to Integer implicitly.
        id = Me.lsvEm.SelectedItems(0).SubItems(0).Text

        Do
            savAvailability = AppSession.Service.EmSet_GetAvailability(id)
            If savAvailability = RenbeTix.About.PSR.Availability.SessionDead Then
                AppSession.CurrentUserValid = False
                If Not (AppSession.CurrentUserIsValid()) Then Exit Sub
            ElseIf (savAvailability = Availability.Unknown Or savAvailability = Availability.LockedByClient) Then
                System.Windows.Forms.MessageBox.Show("The employee data is not available for deleting.", _
                                                     "Employee Data Set Locked", _
                                                     MessageBoxButtons.OK, _
                                                     MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                Exit Do
            End If
        Loop
        Do
            ' The set is suspended and locked by the processor before deletion; any result other
            ' than SessionDead is ignored, so deletion proceeds even if this update fails.
            savStatus = AppSession.Service.EmSet_SetStatusAndAvailability(id, Status.Suspended, Availability.LockedByProcessor)
            If savStatus = RenbeTix.PSR.Result.SessionDead Then
                AppSession.CurrentUserValid = False
                If Not (AppSession.CurrentUserIsValid()) Then Exit Sub
            Else
                Exit Do
            End If
        Loop

        ' msg holds the user's formatted name for the delete request, not message text.
        msg = cGen.FormatName(cEnum.FormatName.FLM, _
                              AppSession.CurrentUser.FirstName, _
                              "", _
                              AppSession.CurrentUser.LastName, _
                              "", _
                              "")

        Do
            savResult = AppSession.Service.EmSet_Delete(id, msg, snNm)
            If savResult = RenbeTix.PSR.Result.SessionDead Then
                AppSession.CurrentUserValid = False
                If Not (AppSession.CurrentUserIsValid()) Then Exit Sub
            ElseIf savResult = RenbeTix.PSR.Result.OK Then
                Call System.Windows.Forms.MessageBox.Show("The employee data set was successfully deleted.", _
                                                          "Delete Data", _
                                                          MessageBoxButtons.OK, _
                                                          MessageBoxIcon.Exclamation)
                ' Reloads only after a successful delete, so the removed row disappears and
                ' CleanupList resets the buttons.
                Me.RefreshList()
                Exit Do
            Else
                Call System.Windows.Forms.MessageBox.Show("The employee data set could not be deleted.", _
                                                          "Delete Data", _
                                                          MessageBoxButtons.OK, _
                                                          MessageBoxIcon.Exclamation)
                Exit Do
            End If
        Loop

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmRmEmployeeSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Expects this form to be on top of Session2.FormStack when it closes.
        Reports.AppState.Session2.FormStack.Pop()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        doHelp()
    End Sub

    Private Sub frmRmEmployeeSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps F1 from also triggering help on a parent control.
        hlpevent.Handled = True
        doHelp()
    End Sub

    Private Sub doHelp()
        ' Both help paths open the same topic.
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RmEmployee_Add")
    End Sub

End Class
End Namespace
