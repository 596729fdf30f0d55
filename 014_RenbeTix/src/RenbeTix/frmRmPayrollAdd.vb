' Lets the user pick employees, calculates a paycheck for each over the chosen pay date and
' period, and posts the results to a remote service as one XML payroll document. On load, the
' dates and title come from saved company settings. DisplayEm then fills the employee list and
' sets hasPayByJob, which Post reads later when it decides whether to send job lists. Post checks
' the year and may ask for visibility. It then builds the Header, Options, lookup lists, batch
' layout and one Record per selected employee, posts the pay set and shows the outcome. Every way
' of closing the form goes through the Closing handler, which pops the shared form stack.
Option Strict On
Option Explicit On
Imports RenbeTix.Support
Imports Reports


Namespace RenbeTix
''' <summary>
''' Post depends on state set at load: the employee list and hasPayByJob are filled once by
''' DisplayEm and not refreshed while the form is open.
''' </summary>
Public Class frmRmPayrollAdd
  Inherits Form

#Region " Form Load/Unload "

  ''' <summary>
  ''' Borrows the logo from a temporary sign-in form, then restores saved settings. DisplayEm runs
  ''' last, so the list and hasPayByJob are ready before any Post.
  ''' </summary>
  Private Sub LoadMe(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Show the picture from the "UserSignIn" form
    Dim signIn As New frmRmUserSignIn
    pic.Image = signIn.LogoPicture.Image
    signIn.Dispose()

    ' Set default date values
    Dim defaultDate As Date = DateSerial(CInt(AppState.Program.Year), Month(Today), DateAndTime.Day(Today))
    ' Dates are saved as MM/dd/yyyy strings and parsed back by cGen.SavedDate, with the default
    ' used when no setting exists. Post writes back only the title setting, not these dates.
    dtpPayDate.Value = cGen.SavedDate(AppState.Session2.CompanyFormats.GetSetting("Payroll", "Pay Date", Format(defaultDate, "MM/dd/yyyy")))
    dtpBeginDate.Value = cGen.SavedDate(AppState.Session2.CompanyFormats.GetSetting("Payroll", "Begin Date", Format(defaultDate, "MM/dd/yyyy")))
    dtpEndDate.Value = cGen.SavedDate(AppState.Session2.CompanyFormats.GetSetting("Payroll", "End Date", Format(defaultDate, "MM/dd/yyyy")))
    txtTitle.Text = AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Title", "Regular Payroll")

    ' Fill the employee list
    DisplayEm()

  End Sub

  ''' <summary>
  ''' Cancel, the system menu and the Close at the end of a successful Post all arrive here, so the
  ''' form stack is popped once for each close.
  ''' </summary>
  Private Sub UnloadMe(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    AppState.Session2.FormStack.Pop()
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' This form can also be closed through the system menu or from code
    ' (see btnPost.Click), so all the unload code is in the Closing event
    ' instead of here.
    Close()
  End Sub

  ''' <summary>
  ''' Marking the event handled suppresses the default help behaviour, so F1 opens the same topic as
  ''' the Help button.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpEvent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    hlpEvent.Handled = True
    ShowHelp()
  End Sub

#End Region

#Region " Control Events "

  ''' <summary>
  ''' Places the selector 300 pixels right of and 100 pixels below the main form's top-left corner.
  ''' The instance is not kept after construction, so its whole effect comes from its constructor
  ''' acting on lnkSelect and lst.
  ''' </summary>
  Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
    Dim pt As Point
    pt = New Point
    pt.X = AppState.MainForm.Left + 300
    pt.Y = AppState.MainForm.Top + 100
    Dim selector As New clsSpSelect(lnkSelect, lst, pt, cEnum.ProgramMode.PayrollRecord)
  End Sub

  ''' <summary>
  ''' Order matters: validation and the optional visibility dialog can exit before anything is
  ''' saved. Once the progress bar starts, the XML is built completely and then posted in a single
  ''' service call.
  ''' </summary>
  Private Sub Post(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPost.Click

    ' Make sure the pay date is in the correct year
    If Year(dtpPayDate.Value) <> CInt(AppState.Session2.SettingsStore.Year) Then
      MessageBox.Show("The pay date must be in " & AppState.Session2.SettingsStore.Year, "Invalid Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      dtpPayDate.Focus()
      Exit Sub
    End If

    ' Does the user want to set Visibility?
    Dim IdVisible As Integer = 0
    Dim NameVisible As String = "All Clients of this Company"
    ' The stored "0"/"1" setting becomes a Boolean. Cancelling the visibility dialog aborts the
    ' post. Without the dialog, IdVisible stays 0 with the all-clients label.
    If CType(AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Pay Set Visibility", "0"), Boolean) Then
      ' Get visibility
      Dim f As New frmRmPayrollAdd_Visibility()
      If f.ShowDialog = DialogResult.OK Then
        IdVisible = f.IdVisible
        NameVisible = f.NameVisible
      Else
        Exit Sub
      End If
    End If

    Cursor.Current = Cursors.WaitCursor
    Dim i As Integer
    ' The progress maximum is the number of selected employees, and ProgressUpdate receives each
    ' record's index below.
    AppState.MainForm.ProgressStart("Posting Data", lst.SelectedItems.Count)

    ' Set the default title
    AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Title", txtTitle.Text)

    ' Get dates
    Dim BeginDate As Date = dtpBeginDate.Value
    Dim EndDate As Date = dtpEndDate.Value

    ' Get options
    Dim includeearn As Boolean = CType(AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include Leave Earned", "0"), Boolean)
    Dim includeuse As Boolean = CType(AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include Leave Used", "1"), Boolean)
    Dim includedp As Boolean = CType(AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include Departments", "1"), Boolean)
    Dim orgdpbyjob As Boolean = CType(AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Allow Job Costing", "1"), Boolean)
    Dim includebatch As Boolean = CType(AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Allow Batch", "1"), Boolean)

    ' Create pySet
    Dim pySet As New About.PSR.cPySet
    ' The company is identified to the service by the GUID stored under Identification/Remote
    ' GUID.
    pySet.CoGUID = New Guid(AppState.Session2.CompanyFormats.GetSetting("Identification", "Remote GUID", ""))
    pySet.CoName = AppState.Session2.CompanyFormats.Name
    ' CoName is restricted to 50 characters so must be truncated if too long
    If pySet.CoName.Length > 50 Then pySet.CoName = pySet.CoName.Substring(0, 50)
    pySet.CustomerNo = AppSession.CurrentUser.CustomerNo
    pySet.PayDateString = Format(dtpPayDate.Value, "yyyy-MM-dd")
    pySet.Title = txtTitle.Text
    pySet.Availability = About.PSR.Availability.Unlocked
    pySet.Status = About.PSR.Status.ReadyForEdit
    pySet.IdVisible = IdVisible

    ' Create XML document
    Dim doc As New System.Xml.XmlDocument
    ' The root starts with a fixed Title child, so the document holds that element plus the
    ' Header's own Title taken from txtTitle.
    doc.LoadXml("<Payroll><Title>Remote Payroll</Title></Payroll>")
    ' The declaration gives version 1.0 with no encoding or standalone value and is placed ahead
    ' of the root element.
    Dim xmlDeclaration As System.Xml.XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

    Dim el As System.Xml.XmlElement

    Dim rootNode As System.Xml.XmlElement = doc.DocumentElement
    doc.InsertBefore(xmlDeclaration, rootNode)

    ' Header dates use yyyy-MM-dd regardless of the company's display date format.
    Dim HeaderNode As System.Xml.XmlElement = doc.CreateElement("Header")
    ' HEADER
    ' PayDate
    el = doc.CreateElement("PayDate")
    el.InnerText = Format(dtpPayDate.Value, "yyyy-MM-dd")
    HeaderNode.AppendChild(el)
    ' BeginDate
    el = doc.CreateElement("BeginDate")
    el.InnerText = Format(dtpBeginDate.Value, "yyyy-MM-dd")
    HeaderNode.AppendChild(el)
    ' EndDate
    el = doc.CreateElement("EndDate")
    el.InnerText = Format(dtpEndDate.Value, "yyyy-MM-dd")
    HeaderNode.AppendChild(el)
    ' Title
    el = doc.CreateElement("Title")
    el.InnerText = txtTitle.Text
    HeaderNode.AppendChild(el)

    rootNode.AppendChild(HeaderNode)

    ' OPTIONS
    Dim OptionsNode As System.Xml.XmlElement = doc.CreateElement("Options")
    ' IncludeBeginDate
    el = doc.CreateElement("IncludeBeginDate")
    ' These two flags are copied as raw setting strings such as "1". The options below are written
    ' as CStr of a Boolean, "True" or "False".
    el.InnerText = AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include Begin Date", "1")
    OptionsNode.AppendChild(el)
    ' IncludeEndDate
    el = doc.CreateElement("IncludeEndDate")
    el.InnerText = AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include End Date", "1")
    OptionsNode.AppendChild(el)
    ' IncludeDepartments
    Dim includedepartments As Boolean
    el = doc.CreateElement("IncludeDepartments")
    ' Departments are sent only if the Department feature is on and the setting allows it. The
    ' same local flag then decides whether the Departments list is added.
    If AppState.Session2.SettingsStore.Feature(cEnum.ProgramFeature.Department) AndAlso includedp <> False Then
      includedepartments = True
      el.InnerText = CStr(True)
    Else
      includedepartments = False
      el.InnerText = CStr(False)
    End If
    OptionsNode.AppendChild(el)
    ' IncludeJobs
    Dim includesjobs As Boolean
    el = doc.CreateElement("IncludeJobs")
    ' Job lists need three things: the Department feature, the job-costing setting, and at least
    ' one employee with PayByJob found by DisplayEm.
    If AppState.Session2.SettingsStore.Feature(cEnum.ProgramFeature.Department) AndAlso orgdpbyjob <> False AndAlso hasPayByJob Then
      includesjobs = True
      el.InnerText = CStr(True)
    Else
      includesjobs = False
      el.InnerText = CStr(False)
    End If
    OptionsNode.AppendChild(el)
    ' AllowBatch
    el = doc.CreateElement("AllowBatch")
    el.InnerText = includebatch.ToString
    OptionsNode.AppendChild(el)


    rootNode.AppendChild(OptionsNode)

    ' DEPARTMENTS
    If includedepartments Then
      Dim DepartmentsNode As System.Xml.XmlElement = doc.CreateElement("Departments")
      ' The shared command object on CompanyFormats is reused for every query here. Each reader is
      ' closed before the next ExecuteReader, and only Status 1 rows are listed, in ListPosition
      ' order.
      AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title FROM aDp WHERE Status = 1 ORDER BY ListPosition"
      Dim rdr As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
      While rdr.Read
        el = doc.CreateElement("Department")
        el.SetAttribute("Id", CStr(rdr("Id")))
        el.InnerText = CStr(rdr("Title"))
        DepartmentsNode.AppendChild(el)
      End While
      rdr.Close()
      rootNode.AppendChild(DepartmentsNode)
    End If

    ' Job codes, classes and categories come from aJ1, aJ2 and aJ3 in the same Id/Title pattern,
    ' each as its own list element.
    If includesjobs Then
      Dim JobCodesNode As System.Xml.XmlElement = doc.CreateElement("JobCodes")
      AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title FROM aJ1 WHERE Status = 1 ORDER BY ListPosition"
      Dim rdr As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
      While rdr.Read
        el = doc.CreateElement("JobCode")
        el.SetAttribute("Id", CStr(rdr("Id")))
        el.InnerText = CStr(rdr("Title"))
        JobCodesNode.AppendChild(el)
      End While
      rdr.Close()
      rootNode.AppendChild(JobCodesNode)

      Dim JobClassesNode As System.Xml.XmlElement = doc.CreateElement("JobClasses")
      AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title FROM aJ2 WHERE Status = 1 ORDER BY ListPosition"
      rdr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
      While rdr.Read
        el = doc.CreateElement("JobClass")
        el.SetAttribute("Id", CStr(rdr("Id")))
        el.InnerText = CStr(rdr("Title"))
        JobClassesNode.AppendChild(el)
      End While
      rdr.Close()
      rootNode.AppendChild(JobClassesNode)

      Dim JobCategoriesNode As System.Xml.XmlElement = doc.CreateElement("JobCategories")
      AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title FROM aJ3 WHERE Status = 1 ORDER BY ListPosition"
      rdr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
      While rdr.Read
        el = doc.CreateElement("JobCategory")
        el.SetAttribute("Id", CStr(rdr("Id")))
        el.InnerText = CStr(rdr("Title"))
        JobCategoriesNode.AppendChild(el)
      End While
      rdr.Close()
      rootNode.AppendChild(JobCategoriesNode)
    End If

    ' Batch
    Dim BatchNode As System.Xml.XmlElement
    If includebatch Then
      BatchNode = doc.CreateElement("Batch")
      ' The batch grid's column layout is sent with a leading ItemCount. Each Item records its
      ' grid column number in an attribute.
      Dim BatchItems As ArrayList = ReportItemBase.LoadRpItems(cEnum.RpIdentifier.PayrollBatchGrid, True)
      el = doc.CreateElement("ItemCount")
      el.InnerText = CStr(BatchItems.Count)
      BatchNode.AppendChild(el)
      For Each rpitem As clsRpItem In BatchItems
        Dim RecordItemNode As System.Xml.XmlElement = doc.CreateElement("Item")
        RecordItemNode.SetAttribute("Column", CStr(rpitem.ColNumber))

        ' FAMILY
        Dim family As String
        ' Family codes: Co1 is 1, Co5 is 2, Co6 is 3, and both Em3 and Em2 are 4. Any other family
        ' is sent as 0.
        Select Case rpitem.Family
          Case cEnum.RpItemFamily.Co1
            family = "1"
          Case cEnum.RpItemFamily.Co5
            family = "2"
          Case cEnum.RpItemFamily.Co6
            family = "3"
          Case cEnum.RpItemFamily.Em3
            family = "4"
          Case cEnum.RpItemFamily.Em2
            family = "4"
          Case Else
            family = "0"
        End Select
        el = doc.CreateElement("Family")
        el.InnerText = family
        RecordItemNode.AppendChild(el)

        ' Id
        el = doc.CreateElement("Id")
        el.InnerText = CStr(rpitem.IdItem)
        RecordItemNode.AppendChild(el)

        ' Abbreviation
        el = doc.CreateElement("Abbreviation")
        ' User-family items are sent with an empty abbreviation; all others send their own.
        If rpitem.Family = cEnum.RpItemFamily.User Then
          el.InnerText = ""
        Else
          el.InnerText = rpitem.Abbreviation
        End If
        RecordItemNode.AppendChild(el)

        BatchNode.AppendChild(RecordItemNode)
      Next
      rootNode.AppendChild(BatchNode)
    End If

    ' PAYROLL RECORDS
    Dim pySetRecordsNode As System.Xml.XmlElement = doc.CreateElement("PayrollRecords")
    ' RecordCount goes up once per appended Record, so it ends equal to the selection count shown
    ' in the result dialog.
    Dim RecordCount As Integer = 0
    Dim idEm As Integer

    For i = 0 To lst.SelectedItems.Count - 1
      AppState.MainForm.ProgressUpdate(i, "")
      Dim RecordNode As System.Xml.XmlElement = doc.CreateElement("Record")
      idEm = CType(lst.SelectedItems(i), cListItem).Id

      ' Each employee gets a fresh PayCheck for the pay date and period. After Calculate(True),
      ' its IdDp, PayByJob, IncAL, LeaveItems and DeductionItems are read to fill the record.
      Dim pyr As New PayCheck(dtpPayDate.Value, BeginDate, EndDate, idEm)
      pyr.Calculate(True)

      ' FRESHRECORD
      el = doc.CreateElement("FreshRecord")
      el.InnerText = CStr(True)
      RecordNode.AppendChild(el)

      ' IDEM
      el = doc.CreateElement("IdEm")
      el.InnerText = CStr(idEm)
      RecordNode.AppendChild(el)

      ' SKIP
      el = doc.CreateElement("Skip")
      el.InnerText = CStr(False)
      RecordNode.AppendChild(el)

      ' TERMINATE
      el = doc.CreateElement("Terminate")
      el.InnerText = CStr(False)
      RecordNode.AppendChild(el)

      ' TERMDATE
      el = doc.CreateElement("TermDate")
      el.InnerText = Format(#1/1/1753#, "yyyy-MM-dd")
      RecordNode.AppendChild(el)

      ' TERMREASON
      el = doc.CreateElement("TermReason")
      el.InnerText = ""
      RecordNode.AppendChild(el)

      ' IDDP
      el = doc.CreateElement("IdDp")
      el.InnerText = CStr(pyr.IdDp)
      RecordNode.AppendChild(el)

      ' NAME
      el = doc.CreateElement("Name")
      el.InnerText = CType(lst.SelectedItems(i), cListItem).Display
      RecordNode.AppendChild(el)

      ' BEGINDATE
      el = doc.CreateElement("BeginDate")
      el.InnerText = Format(BeginDate, "yyyy-MM-dd")
      RecordNode.AppendChild(el)

      ' ENDDATE
      el = doc.CreateElement("EndDate")
      el.InnerText = Format(EndDate, "yyyy-MM-dd")
      RecordNode.AppendChild(el)

      ' NOTES
      el = doc.CreateElement("Notes")
      el.InnerText = ""
      RecordNode.AppendChild(el)

      ' PAYBYJOB
      el = doc.CreateElement("PayByJob")
      ' True only when the employee pays by job and job costing is allowed. This does not depend
      ' on the Department feature, unlike the IncludeJobs option.
      el.InnerText = CStr(pyr.PayByJob And orgdpbyjob)
      RecordNode.AppendChild(el)

      If pyr.PayByJob And orgdpbyjob Then
        ' The employee is loaded only to supply default job ids for the three job levels. The Jobs
        ' element is sent empty.
        Dim job As New Employee(idEm, False)

        ' DEFAULTIDJ1
        el = doc.CreateElement("DefaultIdJ1")
        el.InnerText = CStr(job.IdJ1)
        RecordNode.AppendChild(el)

        ' DEFAULTIDJ2
        el = doc.CreateElement("DefaultIdJ2")
        el.InnerText = CStr(job.IdJ2)
        RecordNode.AppendChild(el)

        ' DEFAULTIDJ3
        el = doc.CreateElement("DefaultIdJ3")
        el.InnerText = CStr(job.IdJ3)
        RecordNode.AppendChild(el)

        ' JOBS
        el = doc.CreateElement("Jobs")
        el.InnerText = ""
        RecordNode.AppendChild(el)
      End If

      ' Every income is sent. For job-paid records, Hours, Rate and Amount are repeated as the
      ' Default values.
      For Each inc As PayrollIncome In pyr.IncAL
        Dim IncNode As System.Xml.XmlElement = doc.CreateElement("Inc")

        ' IDCOINC
        el = doc.CreateElement("IdCoInc")
        el.InnerText = CStr(inc.IdCoInc)
        IncNode.AppendChild(el)

        ' TITLE
        el = doc.CreateElement("Title")
        el.InnerText = inc.Title
        IncNode.AppendChild(el)

        ' ABBREVIATION
        el = doc.CreateElement("Abbreviation")
        el.InnerText = inc.Abbreviation
        IncNode.AppendChild(el)

        ' CALCULATION
        el = doc.CreateElement("Calculation")
        el.InnerText = CStr(CInt(inc.Calculation))
        IncNode.AppendChild(el)

        ' HOURS
        el = doc.CreateElement("Hours")
        el.InnerText = CStr(inc.Hours)
        IncNode.AppendChild(el)

        ' RATE
        el = doc.CreateElement("Rate")
        el.InnerText = CStr(inc.Rate)
        IncNode.AppendChild(el)

        ' AMOUNT
        el = doc.CreateElement("Amount")
        el.InnerText = CStr(inc.Amount)
        IncNode.AppendChild(el)

        If pyr.PayByJob And orgdpbyjob Then
          ' DEFAULTHOURS
          el = doc.CreateElement("DefaultHours")
          el.InnerText = CStr(inc.Hours)
          IncNode.AppendChild(el)

          ' DEFAULTRATE
          el = doc.CreateElement("DefaultRate")
          el.InnerText = CStr(inc.Rate)
          IncNode.AppendChild(el)

          ' DEFAULTAMOUNT
          el = doc.CreateElement("DefaultAmount")
          el.InnerText = CStr(inc.Amount)
          IncNode.AppendChild(el)
        End If

        RecordNode.AppendChild(IncNode)

      Next

      ' Earned leave is sent only when includeearn is set, and used leave only when includeuse is
      ' set; leave with any other UseEarn value is skipped. Only used leave carries begin and end
      ' dates.
      For Each lv As LeavePolicy In pyr.LeaveItems
        Dim LvNode As System.Xml.XmlElement
        If includeearn AndAlso lv.UseEarn = cEnum.LvUseEarn.Earned Then
          LvNode = doc.CreateElement("Lv")

          ' IDCOLV
          el = doc.CreateElement("IdCoLv")
          el.InnerText = CStr(lv.IdCoLv)
          LvNode.AppendChild(el)

          ' TITLE
          el = doc.CreateElement("Title")
          el.InnerText = lv.Title
          LvNode.AppendChild(el)

          ' ABBREVIATION
          el = doc.CreateElement("Abbreviation")
          el.InnerText = lv.Abbreviation
          LvNode.AppendChild(el)

          ' USEEARN
          el = doc.CreateElement("UseEarn")
          el.InnerText = CStr(CInt(lv.UseEarn))
          LvNode.AppendChild(el)

          ' CALCULATION
          el = doc.CreateElement("Calculation")
          ' Values below 1000 are raised by 1000, so 3 becomes 1003, while 1000 or more is left
          ' alone. The change is written onto the lv object itself, not just into the XML.
          If lv.Calculation < 1000 Then
            ' Calculation is out of range for Payroll
            lv.Calculation += 1000
          End If
          el.InnerText = CStr(lv.Calculation)
          LvNode.AppendChild(el)

          ' AMOUNT
          el = doc.CreateElement("Amount")
          el.InnerText = CStr(lv.Amount)
          LvNode.AppendChild(el)

          RecordNode.AppendChild(LvNode)

        ElseIf includeuse AndAlso lv.UseEarn = cEnum.LvUseEarn.Used Then
          LvNode = doc.CreateElement("Lv")

          ' IDCOLV
          el = doc.CreateElement("IdCoLv")
          el.InnerText = CStr(lv.IdCoLv)
          LvNode.AppendChild(el)

          ' TITLE
          el = doc.CreateElement("Title")
          el.InnerText = lv.Title
          LvNode.AppendChild(el)

          ' ABBREVIATION
          el = doc.CreateElement("Abbreviation")
          el.InnerText = lv.Abbreviation
          LvNode.AppendChild(el)

          ' USEEARN
          el = doc.CreateElement("UseEarn")
          el.InnerText = CStr(CInt(lv.UseEarn))
          LvNode.AppendChild(el)

          ' CALCULATION
          el = doc.CreateElement("Calculation")
          If lv.Calculation < 1000 Then
            ' Calculation is out of range for Payroll
            lv.Calculation += 1000
          End If
          el.InnerText = CStr(lv.Calculation)
          LvNode.AppendChild(el)

          ' BEGINDATE
          el = doc.CreateElement("BeginDate")
          el.InnerText = Format(lv.BeginDate, "yyyy-MM-dd")
          LvNode.AppendChild(el)

          ' ENDDATE
          el = doc.CreateElement("EndDate")
          el.InnerText = Format(lv.EndDate, "yyyy-MM-dd")
          LvNode.AppendChild(el)

          ' AMOUNT
          el = doc.CreateElement("Amount")
          el.InnerText = CStr(lv.Amount)
          LvNode.AppendChild(el)

          RecordNode.AppendChild(LvNode)
        End If

      Next

      For Each ded As Deduction2 In pyr.DeductionItems
        Dim DedNode As System.Xml.XmlElement

        ' Deductions whose Calculation is 5 are left out of the record. All others send id, title,
        ' abbreviation and amount.
        If ded.Calculation <> 5 Then
          DedNode = doc.CreateElement("Ded")

          ' IDCODED
          el = doc.CreateElement("IdCoDed")
          el.InnerText = CStr(ded.IdCoDed)
          DedNode.AppendChild(el)

          ' TITLE
          el = doc.CreateElement("Title")
          el.InnerText = ded.Title
          DedNode.AppendChild(el)

          ' ABBREVIATION
          el = doc.CreateElement("Abbreviation")
          el.InnerText = ded.Abbreviation
          DedNode.AppendChild(el)

          ' AMOUNT
          el = doc.CreateElement("Amount")
          el.InnerText = CStr(ded.Amount)
          DedNode.AppendChild(el)

          RecordNode.AppendChild(DedNode)
        End If

      Next

      pySetRecordsNode.AppendChild(RecordNode)
      RecordCount += 1
    Next

    rootNode.AppendChild(pySetRecordsNode)

    ' ===================================================
    ' Save Data
    pySet.PyXML = doc
    ' ===================================================

    AppState.MainForm.ProgressEnd()
    Cursor.Current = Cursors.Default

    ' Notify user
    Dim f2 As New frmRmPayrollAdd_Email
    Dim result As PSR.Result
    Do
      ' If the session is dead, the user is marked invalid. When signing in again succeeds,
      ' Continue Do posts again; otherwise Exit Do leaves with no dialog and the form stays open.
      ' Any other result shows the summary and closes the form.
      result = AppSession.Service.PySet_PostNew(pySet)
      If result = PSR.Result.SessionDead Then
        AppSession.CurrentUserValid = False
        ' Post again once the user has signed in again
        If AppSession.CurrentUserIsValid() Then Continue Do
      Else
        ' PayDateString was built as yyyy-MM-dd. It is converted back to a Date here and
        ' redisplayed in the company's date format.
        f2.txtPayDate.Text = Format(CType(pySet.PayDateString, Date), AppState.Session2.CompanyFormats.DateFormat)
        f2.txtTitle.Text = pySet.Title
        f2.txtCount.Text = CStr(RecordCount)
        f2.txtVisible.Text = NameVisible
        f2.IdVisible = IdVisible
        ' UpdatePyFlag is set True only for AddedOK, and every other result clears it.
        If result = PSR.Result.AddedOK Then
          f2.Status = True
          f2.txtStatus.Text = "Posted Successfully"
          AppSession.UpdatePyFlag = True
        Else
          f2.Status = False
          f2.txtStatus.Text = "Post Failed!"
          AppSession.UpdatePyFlag = False
        End If
        f2.ShowDialog()
        Close()
      End If
      Exit Do
    Loop

  End Sub

  ''' <summary>
  ''' Post stays disabled until at least one employee is selected. The select-all in DisplayEm goes
  ''' through SetSelected, which raises this event and so enables it.
  ''' </summary>
  Private Sub lstEm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
    If lst.SelectedItems.Count > 0 Then
      btnPost.Enabled = True
    Else
      btnPost.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Enter (character 13) is turned into a Tab for both the title and the pay date when the user's
  ''' setting is on. The keystroke is then marked handled so it goes no further.
  ''' </summary>
  Private Sub txtTitle_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, dtpPayDate.KeyPress
    If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
      SendTab()
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' When the user leaves the field and auto-capitals is on, the title is rewritten with
  ''' ProperNoun.
  ''' </summary>
  Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
    If AppState.User.Setting_AutoCapitals Then txtTitle.Text = ProperNoun(txtTitle.Text)
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    ShowHelpTopic(AppState.MainForm, "RmPayroll_Post")
  End Sub

#End Region


#Region " Other Procedures "

  ''' <summary>
  ''' Lists employees with Status 1 in ListPosition order, each as a cListItem of formatted name and
  ''' Id. hasPayByJob is reset first, then set if any listed employee has PayByJob.
  ''' </summary>
  Private Sub DisplayEm()

    ' Get list of employees, sorted by list position
    AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix, PayByJob FROM aEm WHERE Status =1 ORDER BY ListPosition"
    Dim dr As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
    hasPayByJob = False

    ' Add the employees to the list
    lst.DisplayMember = "Display"
    While dr.Read
      Dim j As Integer = CInt(dr("Id"))
      ' The name is built from the company's NameFormat, so the list text matches the Name sent in
      ' each record.
      Dim s As String = FormatName(AppState.Session2.CompanyFormats.NameFormat, CStr(dr("FirstName")), CStr(dr("MiddleName")), CStr(dr("LastName")), CStr(dr("Prefix")), CStr(dr("Suffix")))
      lst.Items.Add(New cListItem(s, j))
      If CBool(dr("PayByJob")) Then hasPayByJob = True
    End While
    dr.Close()

    ' Select all rows by default
    If lst.Items.Count > 0 AndAlso CType(AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Select All", "1"), Boolean) Then
      Dim i As Integer
      For i = 0 To lst.Items.Count - 1
        lst.SetSelected(i, True)
      Next
    End If

  End Sub

#End Region

#Region " Private Members "

  ''' <summary>
  ''' Set by DisplayEm on each load and read by Post when deciding IncludeJobs.
  ''' </summary>
  Private hasPayByJob As Boolean = False  ' Has any employee got PayByJob enabled?

#End Region

End Class
End Namespace
