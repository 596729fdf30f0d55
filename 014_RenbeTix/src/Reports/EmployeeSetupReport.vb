' Builds an employee setup report as XML pages, one employee at a time, and drives viewing,
' printing and posting of those reports. LoadEmployeeReport does the core work. It loads one
' Employee and writes fixed fields into a left and a right column. It then lays out six
' variable-length lists (incomes, direct deposits, leaves, educations, tax status, deductions),
' tracking a vertical position against the layout's break position. Lists that do not fit spill
' onto further pages through six completion flags and two resume counters. The selector's display,
' print and post events, LoadAll and ProcessOne all call LoadEmployeeReport before showing,
' printing or saving, and the display handlers share EmployeeIds and CurrentEmployee to page
' between employees.
Imports RenbeTix
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Imports System.Xml

Namespace Reports
''' <summary>
''' Report printer for employee setup sheets. It inherits the XML Document, the Layout metrics and
''' the print, save and display calls from ReportPrinterBase, and adds the per-employee XML content
''' and the selector and viewer event handlers.
''' </summary>
Friend Class EmployeeSetupReport
  Inherits ReportPrinterBase

  ''' <summary>
  ''' These are shared so that GetTitle, HasPermission and GetCode can answer without an instance;
  ''' the constructor copies them into the base properties.
  ''' </summary>
  Private Shared ReportName As String = "Employee Setup"
  Private Shared ReportPermission As UserPermission = UserPermission.RpOT_EmSetup
  Private Shared ReportHelpKey As String = "RpOT_EmSetup"

  ''' <summary>
  ''' Sets up the base report for this report type. CanChangeLayout is read from the session
  ''' permission once, here, so an existing instance does not see later permission changes;
  ''' ProcessEntry and LoadAll branch on it.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    Identifier2 = RpIdentifier.EmSetup_01
    ReportTitle = ReportName
    CanChangeLayout = AppState.Session.Permissions.Checked(ReportPermission)
    HelpTopic = ReportHelpKey

    IsInitialized = True
    IsPrinted = True
    IsClosing = True

    Me.ApplyPrinterSettings(False, False, "**", 0)
  End Sub

  Public Shared Function GetTitle() As String
    Return ReportName
  End Function

  ''' <summary>
  ''' Reads the session permission on each call, unlike CanChangeLayout, which is fixed when an
  ''' instance is built.
  ''' </summary>
  Public Shared Function HasPermission() As Boolean
    Return AppState.Session.Permissions.Checked(ReportPermission)
  End Function

  Public Shared Function GetCode() As String
    Return ReportHelpKey
  End Function

  ''' <summary>
  ''' Entry point. A user with the report permission gets the employee selector, whose events lead
  ''' to OnClickDisplay, OnClickPrint or OnClickPost. Otherwise the report is reset and the display
  ''' window opens with no employee loaded.
  ''' </summary>
  Public Sub ProcessEntry()
    If Not CanChangeLayout Then Me.ResetReport() : Me.ShowDisplayWindow(True) : Exit Sub

    Me.ShowEmSelector()
  End Sub

  ''' <summary>
  ''' Prints one report per employee whose aEm.Status is 1, in ListPosition order; when
  ''' CanChangeLayout is false it only resets the report.
  ''' </summary>
  Public Sub LoadAll()
    Dim Rx As OleDb.OleDbDataReader
    Dim Alist As List(Of Integer)
    Dim Id As Integer

    If Not CanChangeLayout Then Me.ResetReport() : Exit Sub

    Alist = New List(Of Integer)

    ' The status value is concatenated into the SQL text, and the command object belongs to the
    ' session company, so its CommandText is overwritten here.
    AppState.Session.Co.Cmd.CommandText = "SELECT aEm.Id FROM aEm WHERE aEm.Status =" & CStr(1) & " ORDER BY ListPosition"
    Rx = AppState.Session.Co.Cmd.ExecuteReader
    Do While Rx.Read
      Alist.Add(CInt(Rx("Id")))
    Loop
    ' All ids are read and the reader is closed before any report is loaded, so no reader stays
    ' open on the company command while LoadEmployeeReport and PrintReport run.
    Rx.Close()

    ' Load and print stay paired for each id, since PrintReport prints whatever LoadEmployeeReport
    ' last built.
    For Each Id In Alist
      Me.LoadEmployeeReport(Id)
      Me.PrintReport()
    Next
  End Sub

  ''' <summary>
  ''' Builds and prints a single employee's report with no permission check, unlike LoadAll.
  ''' </summary>
  Public Sub ProcessOne(ByVal Id As Integer)
    Me.LoadEmployeeReport(Id)
    Me.PrintReport()
  End Sub

  ''' <summary>
  ''' Selector display handler. It stores the chosen ids for the Next and Previous handlers and
  ''' shows the first one. With more than one id the header and logo are on and only Next starts
  ''' enabled; with one id the header and logo are off. The list must hold at least one id, since
  ''' Item(0) is read unconditionally.
  ''' </summary>
  Private Sub OnClickDisplay(ByVal List As List(Of Integer)) Handles EmSelect.ClickDisplay
    '----- initialization
    Me.EmployeeIds = List

    '----- initialize reports
    If Me.EmployeeIds.Count > 1 Then
      Me.ShowHeader = True
      Me.ShowLogo = True
      Me.PreviousEnabled = False
      Me.NextEnabled = Me.EmployeeIds.Count > 1
    Else
      Me.ShowHeader = False
      Me.ShowLogo = False
    End If
    ' This is an index into EmployeeIds, not an employee id; OnClickNext and OnClickPrevious move
    ' it.
    Me.CurrentEmployee = 0

    '----- initial report
    Me.LoadEmployeeReport(Me.EmployeeIds.Item(Me.CurrentEmployee))
    ' The True argument is passed only on this first showing; the paging handlers pass False.
    Me.ShowDisplayWindow(True)
  End Sub

  ''' <summary>
  ''' Prints every selected employee in list order while driving the main form's progress bar from 0
  ''' to List.Count - 1.
  ''' </summary>
  Private Sub OnClickPrint(ByVal List As List(Of Integer)) Handles EmSelect.ClickPrint
    Dim index As Integer
    Dim Save As Boolean

    Cursor.Current = Cursors.WaitCursor
    AppState.MainForm.ProgressStart("Printing Reports", List.Count)
    ' PrintLabelRequested is saved so it applies to the first printed report only: it is cleared
    ' after each print and restored once the batch ends. For example, with three ids and labels
    ' requested, only the first PrintReport sees True.
    Save = PrintLabelRequested

    '----- run them through
    For index = 0 To List.Count - 1
      AppState.MainForm.ProgressUpdate(index, "")
      Me.LoadEmployeeReport(List.Item(index))
      Me.PrintReport()
      PrintLabelRequested = False
    Next

    PrintLabelRequested = Save
    AppState.MainForm.ProgressEnd()
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Saves (posts) each selected employee's report and sums up the outcome in one message box.
  ''' Nothing is posted unless the current user validates after AppSession.Init.
  ''' </summary>
  Private Sub OnClickPost(ByVal List As List(Of Integer)) Handles EmSelect.ClickPost
    Dim index As Integer
    Dim BadReport As Boolean = False
    Dim CurrentIndex As Integer = 0
    Dim BadIndex As Integer
    Dim sSqlNames As String

    '----- current user is valid
    AppSession.Init()
    If Not AppSession.CurrentUserIsValid() Then Exit Sub

    BadIndex = 0
    Cursor.Current = Cursors.WaitCursor
    AppState.MainForm.ProgressStart("Posting Reports", List.Count)

    '----- run report selected
    For index = 0 To List.Count - 1
      '***** do the report
      AppState.MainForm.ProgressUpdate(index, "")
      Me.LoadEmployeeReport(List.Item(index))

      '***** check return
      Select Case Me.SaveReport()
        ' AddedOK counts as a success and NotAvailable only sets a flag; every other result counts
        ' as a failure. Posting continues through the whole list whatever the results.
        Case PSR.Result.AddedOK
          CurrentIndex = CurrentIndex + 1
        Case PSR.Result.NotAvailable
          BadReport = True
        Case Else
          BadIndex = BadIndex + 1
      End Select
    Next

    AppState.MainForm.ProgressEnd()
    Cursor.Current = Cursors.Default

    '----- are we done
    sSqlNames = Period & vbCrLf
    ' The summary starts with the base Period text. For example, 3 AddedOK and 1 other result give
    ' one line for 3 posted and one for 1 failed. Any NotAvailable result replaces the whole text
    ' with a single sentence, dropping the counts.
    sSqlNames = sSqlNames & CurrentIndex.ToString & " Report(s) posted successfully." & vbCrLf
    If BadIndex > 0 Then sSqlNames = sSqlNames & BadIndex.ToString & " Report(s) failed to post." & vbCrLf
    If BadReport Then sSqlNames = "Reports could not be posted."
    sSqlNames = sSqlNames.PadRight(60) & vbCrLf & vbCrLf

    MessageBox.Show(sSqlNames, "Post Reports", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
  End Sub

  ''' <summary>
  ''' Moves to the next employee if there is one, recomputes both buttons from the new index and
  ''' reloads; at the last index it reloads the same employee. For example, with 3 ids, moving from
  ''' index 1 to 2 disables Next and enables Previous.
  ''' </summary>
  Private Sub OnClickNext() Handles bf_Display.ClickNext
    If Me.CurrentEmployee < Me.EmployeeIds.Count - 1 Then
      Me.CurrentEmployee += 1
    End If

    Me.NextEnabled = (Me.CurrentEmployee < Me.EmployeeIds.Count - 1)
    Me.PreviousEnabled = (Me.CurrentEmployee <> 0)
    Me.LoadEmployeeReport(Me.EmployeeIds.Item(Me.CurrentEmployee))
    Me.ShowDisplayWindow(False)
  End Sub

  ''' <summary>
  ''' Moves back one employee. At index 0 nothing changes and nothing is reloaded.
  ''' </summary>
  Private Sub OnClickPrevious() Handles bf_Display.ClickPrevious
    If Me.CurrentEmployee > 0 Then
      Me.CurrentEmployee -= 1
      Me.NextEnabled = (Me.CurrentEmployee < Me.EmployeeIds.Count - 1)
      Me.PreviousEnabled = (Me.CurrentEmployee <> 0)
      Me.LoadEmployeeReport(Me.EmployeeIds.Item(Me.CurrentEmployee))
      Me.ShowDisplayWindow(False)
    End If
  End Sub

  ''' <summary>
  ''' Ids chosen in the selector, in paging order; only OnClickDisplay sets this list.
  ''' </summary>
  Private EmployeeIds As List(Of Integer)
  Private CurrentEmployee As Integer

  ''' <summary>
  ''' Builds the XML for one employee into the base Document. Fixed fields go first into a left and
  ''' a right Column of page 1. iLine tracks the used height of the current column in layout units,
  ''' starting at Layout.StartPosition; each row adds BodyHeight, and a doubled add leaves a blank
  ''' gap. Variable lists stop when the next row would pass Layout.BreakPosition and resume on later
  ''' pages.
  ''' </summary>
  Public Sub LoadEmployeeReport(ByVal Id As Integer)
    '===== fields
    Dim Em As Employee
    ' One completion flag per list: 1 incomes, 2 direct deposits, 3 leaves and 4 educations in the
    ' left column; 5 tax status and 6 deductions in the right. True means the list is fully laid
    ' out or empty, and the continuation loop runs until all six are True.
    Dim bbPage1 As Boolean = True
    Dim bbPage2 As Boolean = True
    Dim bbPage3 As Boolean = True
    Dim bbPage4 As Boolean = True
    Dim bbPage5 As Boolean = True
    Dim bbPage6 As Boolean = True
    Dim iPage As Integer
    ' Items (left) and RightItems (right) hold how many entries of the unfinished list are already
    ' on earlier pages, so the next page skips that many. One counter per column is enough because
    ' a list starts only after the list above it in the same column is finished.
    Dim Items As Integer
    Dim RightItems As Integer
    Dim iMonth As Integer

    '====== data for objects
    Dim oInc As Income2, oInc1 As Income2
    Dim oDD As DirectDepositRecord, oDD1 As DirectDepositRecord
    Dim oLv As EmployeeLeave, oLv1 As EmployeeLeave
    Dim oEd As EducationRecord, oEd1 As EducationRecord
    Dim oDed As EmployeeDeduction, oDed1 As EmployeeDeduction
    Dim oDedSta As EmployeeDeduction, oDedSta1 As EmployeeDeduction

    '===== get employee
    Em = New Employee(Id, True)
    ' Filter2 gets ": " followed by the name in the company's chosen format.
    Me.Filter2 = ": " & Em.Name.FormattedAs(AppState.Session.Co.NameFormat)

    ' These base calls run before any element is created here; the ReportData built below is
    ' attached to Document's root only at the end of this method.
    Me.BuildReportXml()
    Me.WriteLayoutXml()
    Me.AddCompanyElement(False, False)
    Me.AddReportPeriod()

    '===== page
    Dim ReportData As XmlElement = Document.CreateElement("ReportData")
    Dim Name As String
    Dim NameNode As XmlElement = Document.CreateElement("Name")
    ' This name uses the company name format, while NameFormal below always uses the full first,
    ' middle, last and suffix form.
    NameNode.InnerText = Em.Name.FormattedAs(AppState.Session.Co.NameFormat)
    ReportData.AppendChild(NameNode)

    iPage = 1
    Dim Page As XmlElement = Document.CreateElement("Page")
    ' The Integer goes where SetAttribute expects a String and is converted implicitly.
    Page.SetAttribute("Number", iPage)

    '----- left panel
    Dim ColumnLeft As XmlElement = Document.CreateElement("Column")
    ColumnLeft.SetAttribute("Side", "Left")

    Dim iLine As Single = Layout.StartPosition

    '***** name
    Dim Address As XmlElement
    NameNode = Document.CreateElement("NameFormal")
    NameNode.InnerText = Em.Name.FormattedAs(cEnum.FormatName.FirstFullMiddleFullLastFullSuffix)
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    '***** address
    Address = Document.CreateElement("Address")

    NameNode = Document.CreateElement("Street1")
    NameNode.InnerText = Em.Address.Street1
    Address.AppendChild(NameNode)
    ' The street elements are always written, but each street line takes height only when it is
    ' non-blank.
    If Em.Address.Street1.Trim.Length > 0 Then iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("Street2")
    NameNode.InnerText = Em.Address.Street2
    Address.AppendChild(NameNode)
    If Em.Address.Street2.Trim.Length > 0 Then iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("City")
    NameNode.InnerText = Em.Address.City
    Address.AppendChild(NameNode)

    NameNode = Document.CreateElement("State")
    NameNode.InnerText = Em.Address.State
    Address.AppendChild(NameNode)

    NameNode = Document.CreateElement("PostalCode")
    NameNode.InnerText = Em.Address.PostalCode
    Address.AppendChild(NameNode)
    ' City, State and PostalCode share one row, so a single BodyHeight covers all three.
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("IncludeCountry")
    NameNode.InnerText = CStr(Em.Address.IncludeCountry)
    Address.AppendChild(NameNode)

    NameNode = Document.CreateElement("Country")
    NameNode.InnerText = Em.Address.Country
    Address.AppendChild(NameNode)

    ColumnLeft.AppendChild(Address)
    ' Country takes a row only when IncludeCountry is set and Country is non-blank; the next line
    ' adds a gap after the address. For example, one street line and no country add 4 rows in all:
    ' name, street, city row and gap.
    If Em.Address.IncludeCountry And Em.Address.Country.Trim.Length > 0 Then iLine += Layout.BodyHeight
    iLine += Layout.BodyHeight

    '***** universal
    NameNode = Document.CreateElement("Id")
    NameNode.InnerText = CStr(Em.Id)
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("Status")
    NameNode.InnerText = StatusAsString(Em.Status)
    ColumnLeft.AppendChild(NameNode)
    iLine += 2 * Layout.BodyHeight

    '***** employee
    NameNode = Document.CreateElement("EmNumber")
    NameNode.InnerText = Em.EmNumber
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("SSAN")
    NameNode.InnerText = Em.SSAN
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("DateOfBirth")
    ' A date equal to 1/1/1753 is written as an empty string, and any other date is formatted with
    ' the company date format. Each date field below uses the same test.
    If Em.DateOfBirth = #1/1/1753# Then
      NameNode.InnerText = ""
    Else
      NameNode.InnerText = Format(Em.DateOfBirth, AppState.Session.Co.DateFormat)
    End If
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("Sex")
    NameNode.InnerText = SexAsString(Em.Sex)
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("Race")
    NameNode.InnerText = Em.Race
    ColumnLeft.AppendChild(NameNode)
    iLine += 2 * Layout.BodyHeight

    NameNode = Document.CreateElement("HomePhone")
    NameNode.InnerText = Em.HomePhone
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("SpouseName")
    NameNode.InnerText = Em.SpouseName
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("EmergencyPhone")
    NameNode.InnerText = Em.EmergencyPhone
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("ContactName")
    NameNode.InnerText = Em.ContactName
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("MobilePhone")
    NameNode.InnerText = Em.MobilePhone
    ColumnLeft.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("EmailAddress")
    NameNode.InnerText = Em.EMailAddress
    ColumnLeft.AppendChild(NameNode)
    iLine += 2 * Layout.BodyHeight

    '***** custom
    Dim CustomInfo As clsCoCustom
    ' The eight custom fields are written only when the Custom program feature is on. Each takes
    ' its title from the company custom definition for employee slot 0 to 7 and its value from the
    ' matching Em.CustomN. The employee's custom fields are loaded first if they are not yet
    ' available.
    If AppState.Session.Pg.Feature(ProgramFeature.Custom) Then
      If Not Em.CustomAvailable Then Em.LoadCustomFields()
      Dim Custom As XmlElement = Document.CreateElement("Custom")

      Dim CustomNode As XmlElement

      CustomNode = Document.CreateElement("Custom0")
      CustomInfo = New clsCoCustom(RecordCategory.Employee, 0)
      CustomNode.SetAttribute("Title", CustomInfo.Title)
      CustomNode.InnerText = Em.Custom0
      Custom.AppendChild(CustomNode)
      iLine += Layout.BodyHeight

      CustomNode = Document.CreateElement("Custom1")
      CustomInfo = New clsCoCustom(RecordCategory.Employee, 1)
      CustomNode.SetAttribute("Title", CustomInfo.Title)
      CustomNode.InnerText = Em.Custom1
      Custom.AppendChild(CustomNode)
      iLine += Layout.BodyHeight

      CustomNode = Document.CreateElement("Custom2")
      CustomInfo = New clsCoCustom(RecordCategory.Employee, 2)
      CustomNode.SetAttribute("Title", CustomInfo.Title)
      CustomNode.InnerText = Em.Custom2
      Custom.AppendChild(CustomNode)
      iLine += Layout.BodyHeight

      CustomNode = Document.CreateElement("Custom3")
      CustomInfo = New clsCoCustom(RecordCategory.Employee, 3)
      CustomNode.SetAttribute("Title", CustomInfo.Title)
      CustomNode.InnerText = Em.Custom3
      Custom.AppendChild(CustomNode)
      iLine += Layout.BodyHeight

      CustomNode = Document.CreateElement("Custom4")
      CustomInfo = New clsCoCustom(RecordCategory.Employee, 4)
      CustomNode.SetAttribute("Title", CustomInfo.Title)
      CustomNode.InnerText = Em.Custom4
      Custom.AppendChild(CustomNode)
      iLine += Layout.BodyHeight

      CustomNode = Document.CreateElement("Custom5")
      CustomInfo = New clsCoCustom(RecordCategory.Employee, 5)
      CustomNode.SetAttribute("Title", CustomInfo.Title)
      CustomNode.InnerText = Em.Custom5
      Custom.AppendChild(CustomNode)
      iLine += Layout.BodyHeight

      CustomNode = Document.CreateElement("Custom6")
      CustomInfo = New clsCoCustom(RecordCategory.Employee, 6)
      CustomNode.SetAttribute("Title", CustomInfo.Title)
      CustomNode.InnerText = Em.Custom6
      Custom.AppendChild(CustomNode)
      iLine += Layout.BodyHeight

      CustomNode = Document.CreateElement("Custom7")
      CustomInfo = New clsCoCustom(RecordCategory.Employee, 7)
      CustomNode.SetAttribute("Title", CustomInfo.Title)
      CustomNode.InnerText = Em.Custom7
      Custom.AppendChild(CustomNode)
      iLine += Layout.BodyHeight

      ColumnLeft.AppendChild(Custom)
      iLine += Layout.BodyHeight
    End If

    '***** departments
    If AppState.Session.Pg.Feature(ProgramFeature.Department) Then
      Dim Department As XmlElement = Document.CreateElement("Department")

      Dim DeptNode As XmlElement
      Dim DeptFull As JobRecord

      DeptNode = Document.CreateElement("DefaultDepartment")
      DeptFull = New JobRecord(Em.IdDp, JobType.Department)
      DeptNode.InnerText = DeptFull.Title
      Department.AppendChild(DeptNode)
      iLine += Layout.BodyHeight

      DeptNode = Document.CreateElement("PayByJob")
      If Em.PayByJob Then
        DeptNode.InnerText = "Yes"
      Else
        DeptNode.InnerText = "No"
      End If
      Department.AppendChild(DeptNode)
      iLine += Layout.BodyHeight

      DeptNode = Document.CreateElement("DefaultJobCode")
      DeptFull = New JobRecord(Em.IdJ1, JobType.Job1)
      DeptNode.InnerText = DeptFull.Title
      Department.AppendChild(DeptNode)
      iLine += Layout.BodyHeight

      DeptNode = Document.CreateElement("DefaultJobClass")
      DeptFull = New JobRecord(Em.IdJ2, JobType.Job2)
      DeptNode.InnerText = DeptFull.Title
      Department.AppendChild(DeptNode)
      iLine += Layout.BodyHeight

      DeptNode = Document.CreateElement("DefaultJobCategory")
      DeptFull = New JobRecord(Em.IdJ3, JobType.Job3)
      DeptNode.InnerText = DeptFull.Title
      Department.AppendChild(DeptNode)
      iLine += Layout.BodyHeight

      ColumnLeft.AppendChild(Department)
      iLine += Layout.BodyHeight
    End If

    '***** incomes
    If Em.IncAL.Count > 0 Then
      If iLine + Layout.HeadingHeight + Layout.BodyHeight > Layout.BreakPosition Then
        bbPage1 = False

      Else
        '----- Incomes
        Dim IncomeNode As XmlElement = Document.CreateElement("Incomes")
        iLine += Layout.HeadingHeight

        '----- items
        Items = 0
        For Each oInc In Em.IncAL
          '===== no room?
          If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage1 = False : Exit For

          '===== append
          IncomeNode.AppendChild(Me.private_Income(oInc))
          iLine += Layout.BodyHeight
          ' Items counts the entries placed on this page, which is where the continuation loop
          ' resumes if the loop above exits early.
          Items += 1
        Next

        ColumnLeft.AppendChild(IncomeNode)
        ' A gap row follows each list, even a partial one.
        iLine += Layout.BodyHeight
        ' A finished list resets Items to 0 so the next left-column list counts from its first
        ' entry.
        If bbPage1 Then Items = 0
      End If
    End If

    '***** au directs
    If bbPage1 And Em.DDAL.Count > 0 Then
      If iLine + Layout.HeadingHeight + Layout.BodyHeight > Layout.BreakPosition Then
        bbPage2 = False

      Else
        '----- Directs
        Dim DirectsNode As XmlElement = Document.CreateElement("DirectDeposits")
        iLine += Layout.HeadingHeight

        '----- items
        Items = 0
        For Each oDD In Em.DDAL
          '===== no room?
          If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage2 = False : Exit For

          '===== append
          DirectsNode.AppendChild(Me.private_DirectDeposit(oDD))
          iLine += Layout.BodyHeight
          Items += 1
        Next

        ColumnLeft.AppendChild(DirectsNode)
        iLine += Layout.BodyHeight
        If bbPage2 Then Items = 0
      End If

    ElseIf Em.DDAL.Count > 0 Then
      bbPage2 = False
    End If

    '***** leaves
    If bbPage2 And Em.LvAL.Count > 0 Then
      If iLine + Layout.HeadingHeight + Layout.BodyHeight > Layout.BreakPosition Then
        bbPage3 = False

      Else
        '----- Leaves
        Dim LeavesNode As XmlElement = Document.CreateElement("Leaves")
        iLine += Layout.HeadingHeight

        '----- items
        Items = 0
        For Each oLv In Em.LvAL
          '===== no room?
          If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage3 = False : Exit For

          '===== append
          LeavesNode.AppendChild(Me.private_Leave(oLv))
          iLine += Layout.BodyHeight
          Items += 1
        Next

        ColumnLeft.AppendChild(LeavesNode)
        iLine += Layout.BodyHeight
        If bbPage3 Then Items = 0
      End If

    ElseIf Em.LvAL.Count > 0 Then
      bbPage3 = False
    End If

    '***** educations
    If bbPage3 And Em.EdAL.Count > 0 Then
      If iLine + Layout.HeadingHeight + Layout.BodyHeight > Layout.BreakPosition Then
        bbPage4 = False

      Else
        '----- Educations
        Dim EduNode As XmlElement = Document.CreateElement("Educations")
        iLine += Layout.HeadingHeight

        '----- items
        Items = 0
        For Each oEd In Em.EdAL
          '===== no room?
          If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage4 = False : Exit For

          '===== append
          EduNode.AppendChild(Me.private_Education(oEd))
          iLine += Layout.BodyHeight
          Items += 1
        Next

        ColumnLeft.AppendChild(EduNode)
        iLine += Layout.BodyHeight
        If bbPage4 Then Items = 0
      End If

    ElseIf Em.EdAL.Count > 0 Then
      bbPage4 = False
    End If

    '***** append column
    Page.AppendChild(ColumnLeft)

    '----- right panel
    Dim ColumnRight As XmlElement = Document.CreateElement("Column")
    ColumnRight.SetAttribute("Side", "Right")

    ' The right column measures its height from the top again, independent of the left column.
    iLine = Layout.StartPosition

    '***** job
    NameNode = Document.CreateElement("JobTitle")
    NameNode.InnerText = Em.JobTitle
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("Badge")
    NameNode.InnerText = Em.Badge
    ColumnRight.AppendChild(NameNode)
    iLine += 2 * Layout.BodyHeight

    NameNode = Document.CreateElement("Statutory")
    ' Statutory, Officer, Seasonal and Family each read a single bit of Em.Switches and show it as
    ' Yes or No. The withholding flags below read other bits of the same value.
    If BitCheck(Em.Switches, 4) Then NameNode.InnerText = "Yes" Else NameNode.InnerText = "No"
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("Officer")
    If BitCheck(Em.Switches, 3) Then NameNode.InnerText = "Yes" Else NameNode.InnerText = "No"
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("Seasonal")
    If BitCheck(Em.Switches, 6) Then NameNode.InnerText = "Yes" Else NameNode.InnerText = "No"
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("Family")
    If BitCheck(Em.Switches, 5) Then NameNode.InnerText = "Yes" Else NameNode.InnerText = "No"
    ColumnRight.AppendChild(NameNode)
    iLine += 2 * Layout.BodyHeight

    '***** dates
    NameNode = Document.CreateElement("DateHired")
    If Em.DateHired = #1/1/1753# Then
      NameNode.InnerText = ""
    Else
      NameNode.InnerText = Format(Em.DateHired, AppState.Session.Co.DateFormat)
    End If
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("DateRehired")
    If Em.DateRehired = #1/1/1753# Then
      NameNode.InnerText = ""
    Else
      NameNode.InnerText = Format(Em.DateRehired, AppState.Session.Co.DateFormat)
    End If
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("DateEval")
    If Em.DateEval = #1/1/1753# Then
      NameNode.InnerText = ""
    Else
      NameNode.InnerText = Format(Em.DateEval, AppState.Session.Co.DateFormat)
    End If
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("DateRaise")
    If Em.DateRaise = #1/1/1753# Then
      NameNode.InnerText = ""
    Else
      NameNode.InnerText = Format(Em.DateRaise, AppState.Session.Co.DateFormat)
    End If
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    ' The termination block, with its heading and two rows, appears only for terminated employees.
    If Em.IsTerminated Then
      Dim Terminated As XmlElement = Document.CreateElement("Terminated")
      iLine += Layout.HeadingHeight

      NameNode = Document.CreateElement("DateTerminated")
      If Em.DateTerminated = #1/1/1753# Then
        NameNode.InnerText = ""
      Else
        NameNode.InnerText = Format(Em.DateTerminated, AppState.Session.Co.DateFormat)
      End If
      Terminated.AppendChild(NameNode)
      iLine += Layout.BodyHeight

      NameNode = Document.CreateElement("Reason")
      NameNode.InnerText = Em.TerminationReason
      Terminated.AppendChild(NameNode)
      iLine += Layout.BodyHeight

      ColumnRight.AppendChild(Terminated)
      iLine += Layout.BodyHeight
    End If

    '***** pay schedule
    NameNode = Document.CreateElement("EmploymentMethod")
    ' Bit 0 of MonthlyEmployment selects Automatic or Manual; bits 1 to 12 give one character per
    ' month below.
    If BitCheck(Em.MonthlyEmployment, 0) Then NameNode.InnerText = "Automatic" Else NameNode.InnerText = "Manual"
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("MonthlyEmployment")
    ' Appends Y or N for months 1 through 12 to the element's empty text, giving exactly 12
    ' characters. For example, with only bits 1 and 12 set the text is YNNNNNNNNNNY.
    For iMonth = 1 To 12
      If BitCheck(Em.MonthlyEmployment, iMonth) Then
        Name = "Y"
      Else
        Name = "N"
      End If

      NameNode.InnerText &= Name
    Next
    ColumnRight.AppendChild(NameNode)
    ' The month block reserves three rows.
    iLine += 3 * Layout.BodyHeight

    NameNode = Document.CreateElement("Frequency")
    NameNode.InnerText = FrequencyAsString(Em.Frequency)
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    '***** checks
    NameNode = Document.CreateElement("PayFromAccount")
    ' The pay-from account title comes from a check account record loaded by Em.IdCkAct over the
    ' company connection.
    Dim cka As New Check.cCkAct(AppState.Company.Connection, Em.IdCkAct)
    NameNode.InnerText = cka.Title
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("CheckMemo")
    NameNode.InnerText = Em.CkMemo
    ColumnRight.AppendChild(NameNode)
    iLine += 2 * Layout.BodyHeight

    '***** status
    NameNode = Document.CreateElement("WithholdFederal")
    If BitCheck(Em.Switches, 0) Then NameNode.InnerText = "Yes" Else NameNode.InnerText = "No"
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("WithholdState")
    If BitCheck(Em.Switches, 1) Then NameNode.InnerText = "Yes" Else NameNode.InnerText = "No"
    ColumnRight.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("WithholdLocal")
    If BitCheck(Em.Switches, 2) Then NameNode.InnerText = "Yes" Else NameNode.InnerText = "No"
    ColumnRight.AppendChild(NameNode)
    iLine += 2 * Layout.BodyHeight

    '***** retirement
    Dim Retire As XmlElement = Document.CreateElement("RetirementPlan")
    iLine += Layout.HeadingHeight

    NameNode = Document.CreateElement("AccountNumber")
    NameNode.InnerText = Em.RetireAccount
    Retire.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("DateEligible")
    If Em.RetireDateEligible = #1/1/1753# Then
      NameNode.InnerText = ""
    Else
      NameNode.InnerText = Format(Em.RetireDateEligible, AppState.Session.Co.DateFormat)
    End If
    Retire.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    NameNode = Document.CreateElement("DateEnrollment")
    If Em.RetireDateEnrollment = #1/1/1753# Then
      NameNode.InnerText = ""
    Else
      NameNode.InnerText = Format(Em.RetireDateEnrollment, AppState.Session.Co.DateFormat)
    End If
    Retire.AppendChild(NameNode)
    iLine += Layout.BodyHeight

    ColumnRight.AppendChild(Retire)
    iLine += Layout.BodyHeight

    ' Tax status starts only if the heading and two rows fit. Otherwise bbPage5 goes False with
    ' RightItems at 0, and the whole list moves to the next page.
    If Em.DedAL.Count > 0 Then
      If iLine + Layout.HeadingHeight + 2 * Layout.BodyHeight > Layout.BreakPosition Then
        bbPage5 = False

      Else
        '----- TaxStatus
        Dim TaxStatusNode As XmlElement = Document.CreateElement("TaxStatus")
        iLine += Layout.HeadingHeight

        '----- items
        RightItems = 0
        ' Only federal and state tax deductions are listed here; other entries are skipped and not
        ' counted in RightItems. Each status element costs one row per child node, so a federal
        ' status with four children takes four rows, and the room test covers the whole block.
        For Each oDedSta In Em.DedAL
          '----- federal/state
          If oDedSta.Anchor = DedAnchor.Federal Or oDedSta.Anchor = DedAnchor.StateTax Then
            NameNode = Me.private_DeductionStatus(oDedSta)

            '===== no room?
            If iLine + Layout.BodyHeight * NameNode.ChildNodes.Count > Layout.BreakPosition Then bbPage5 = False : Exit For

            '===== append
            TaxStatusNode.AppendChild(NameNode)
            iLine += Layout.BodyHeight * NameNode.ChildNodes.Count
            RightItems += 1
          End If
        Next

        ColumnRight.AppendChild(TaxStatusNode)
        iLine += Layout.BodyHeight

        If bbPage5 Then RightItems = 0
      End If
    End If

    ' Deductions follow tax status in the right column and list every DedAL entry, federal and
    ' state ones included. If tax status spilled over, a non-empty deduction list is marked
    ' unfinished so it waits for a later page.
    If bbPage5 And Em.DedAL.Count > 0 Then
      If iLine + Layout.HeadingHeight + Layout.BodyHeight > Layout.BreakPosition Then
        bbPage6 = False

      Else
        '----- Deductions
        Dim DeductionsNode As XmlElement = Document.CreateElement("Deductions")
        iLine += Layout.HeadingHeight

        '----- items
        RightItems = 0
        For Each oDed In Em.DedAL
          '===== no room?
          If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage6 = False : Exit For

          '===== append
          DeductionsNode.AppendChild(Me.private_Deduction(oDed))
          iLine += Layout.BodyHeight
          RightItems += 1
        Next

        ColumnRight.AppendChild(DeductionsNode)
        iLine += Layout.BodyHeight
        If bbPage6 Then RightItems = 0
      End If

    ElseIf Em.DedAL.Count > 0 Then
      bbPage6 = False
    End If

    '***** append column
    Page.AppendChild(ColumnRight)
    ' Page 1 always gets both columns.
    ReportData.AppendChild(Page)

    '----- until there's room
    Do Until bbPage1 And bbPage2 And bbPage3 And bbPage4 And bbPage5 And bbPage6
      '***** initialize data
      iPage += 1

      '***** start the page
      Page = Document.CreateElement("Page")
      Page.SetAttribute("Number", iPage)

      '***** left panel
      If Not bbPage1 Or Not bbPage2 Or Not bbPage3 Or Not bbPage4 Then
        ColumnLeft = Document.CreateElement("Column")
        ColumnLeft.SetAttribute("Side", "Left")

        iLine = Layout.StartPosition

        '----- Incomes
        If Not bbPage1 Then
          ' The flag goes True up front and back to False only if the list overflows again, which
          ' makes the loop add another page.
          bbPage1 = True
          Dim IncomeNode As XmlElement = Document.CreateElement("Incomes")
          iLine += Layout.HeadingHeight

          '----- items
          Dim iCount As Integer = -1
          For Each oInc1 In Em.IncAL
            '===== no room?
            If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage1 = False : Items = iCount + 1 : Exit For

            iCount += 1
            If iCount >= Items Then
              IncomeNode.AppendChild(Me.private_Income(oInc1))
              iLine += Layout.BodyHeight
            End If
          Next

          ColumnLeft.AppendChild(IncomeNode)
          iLine += Layout.BodyHeight

          ' Items is reset for the next left list, which may begin on this same page.
          If bbPage1 Then Items = 0
        End If

        '----- Directs
        If bbPage1 And Not bbPage2 Then
          bbPage2 = True
          Dim Directs As XmlElement = Document.CreateElement("DirectDeposits")
          iLine += Layout.HeadingHeight

          '----- items
          Dim iCount As Integer = -1
          For Each oDD1 In Em.DDAL
            '===== no room?
            If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage2 = False : Items = iCount + 1 : Exit For

            iCount += 1
            If iCount >= Items Then
              Directs.AppendChild(Me.private_DirectDeposit(oDD1))
              iLine += Layout.BodyHeight
            End If
          Next

          ColumnLeft.AppendChild(Directs)
          iLine += Layout.BodyHeight

          If bbPage2 Then Items = 0
        End If

        '----- Leaves
        If bbPage1 And bbPage2 And Not bbPage3 Then
          bbPage3 = True
          Dim LeavesNode As XmlElement = Document.CreateElement("Leaves")
          iLine += Layout.HeadingHeight

          '----- items
          Dim iCount As Integer = -1
          For Each oLv1 In Em.LvAL
            '===== no room?
            If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage3 = False : Items = iCount + 1 : Exit For

            iCount += 1
            If iCount >= Items Then
              LeavesNode.AppendChild(Me.private_Leave(oLv1))
              iLine += Layout.BodyHeight
            End If
          Next

          ColumnLeft.AppendChild(LeavesNode)
          iLine += Layout.BodyHeight

          If bbPage3 Then Items = 0
        End If

        '----- Educations
        If bbPage1 And bbPage2 And bbPage3 And Not bbPage4 Then
          bbPage4 = True
          Dim EduNode As XmlElement = Document.CreateElement("Educations")
          iLine += Layout.HeadingHeight

          '----- Items
          Dim iCount As Integer = -1
          For Each oEd1 In Em.EdAL
            '===== no room?
            If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage4 = False : Items = iCount + 1 : Exit For

            iCount += 1
            If iCount >= Items Then
              EduNode.AppendChild(Me.private_Education(oEd1))
              iLine += Layout.BodyHeight
            End If
          Next

          ColumnLeft.AppendChild(EduNode)
          iLine += Layout.BodyHeight

          If bbPage4 Then Items = 0
        End If

        Page.AppendChild(ColumnLeft)
      End If

      '***** right panel
      If Not bbPage5 Or Not bbPage6 Then
        ColumnRight = Document.CreateElement("Column")
        ColumnRight.SetAttribute("Side", "Right")
        iLine = Layout.StartPosition

        '----- TaxStatus
        If Not bbPage5 Then
          bbPage5 = True

          Dim TaxStatusNode As XmlElement = Document.CreateElement("TaxStatus")
          iLine += Layout.HeadingHeight

          '----- items
          Dim iCount As Integer = -1
          ' iCount here counts only federal and state entries, matching how RightItems was counted
          ' on page 1.
          For Each oDedSta1 In Em.DedAL
            If oDedSta1.Anchor = DedAnchor.Federal Or oDedSta1.Anchor = DedAnchor.StateTax Then
              '----- get xml
              NameNode = Me.private_DeductionStatus(oDedSta1)

              '===== no room?
              If iLine + Layout.BodyHeight * NameNode.ChildNodes.Count > Layout.BreakPosition Then bbPage5 = False : RightItems = iCount + 1 : Exit For

              iCount += 1
              If iCount >= RightItems Then
                ' The element built for the room test only supplies the row count; a second one is
                ' built for appending.
                TaxStatusNode.AppendChild(Me.private_DeductionStatus(oDedSta1))
                iLine += Layout.BodyHeight * NameNode.ChildNodes.Count
              End If
            End If
          Next

          ColumnRight.AppendChild(TaxStatusNode)
          iLine += Layout.BodyHeight

          If bbPage5 Then RightItems = 0
        End If

        '----- Deductions
        If bbPage5 And Not bbPage6 Then
          bbPage6 = True
          Dim Deductions As XmlElement = Document.CreateElement("Deductions")
          iLine += Layout.HeadingHeight

          '----- items
          Dim iCount As Integer = -1
          For Each oDed1 In Em.DedAL
            '===== no room?
            If iLine + Layout.BodyHeight > Layout.BreakPosition Then bbPage6 = False : RightItems = iCount + 1 : Exit For

            iCount += 1
            If iCount >= RightItems Then
              Deductions.AppendChild(Me.private_Deduction(oDed1))
              iLine += Layout.BodyHeight
            End If
          Next

          ColumnRight.AppendChild(Deductions)
          iLine += Layout.BodyHeight

          If bbPage6 Then RightItems = 0
        End If

        Page.AppendChild(ColumnRight)
      End If

      ' A continuation page may hold only one column, whichever still had unfinished lists.
      ReportData.AppendChild(Page)
    Loop

    '===== end of page
    Document.DocumentElement.AppendChild(ReportData)
    ' LastPage2 receives the number of pages built for this employee.
    LastPage2 = iPage
  End Sub

  ''' <summary>
  ''' For rate-type calculations the income value shows Rate with two to six decimals, e.g. 12.5 as
  ''' 12.50 and 0.1234567 as 0.123457. All other calculations show Basis with two decimals.
  ''' Magnitudes below 0.000001 are zeroed first, and the zero is written back onto the passed
  ''' object.
  ''' </summary>
  Private Function private_Income(ByVal oInc As Income2) As XmlElement
    Dim Income As XmlElement = Document.CreateElement("Income")
    Income.SetAttribute("Title", oInc.Title)
    Select Case oInc.Calculation
      Case IncCalculation.AddHours, IncCalculation.AddRate, IncCalculation.CompUnit, IncCalculation.CompPeriod
        If Math.Abs(oInc.Rate) < 0.000001D Then oInc.Rate = 0
        Income.InnerText = Format(oInc.Rate, "0.00####")
      Case Else
        If Math.Abs(oInc.Basis) < 0.000001D Then oInc.Basis = 0
        Income.InnerText = Format(oInc.Basis, "0.00")
    End Select

    Return Income
  End Function

  ''' <summary>
  ''' Builds a tax status block for a federal or state deduction; any other anchor yields an empty
  ''' Status element. The caller reserves one row per child node, so adding or removing children
  ''' here changes pagination.
  ''' </summary>
  Private Function private_DeductionStatus(ByVal oInc As EmployeeDeduction) As XmlElement
    Dim Income As XmlElement = Document.CreateElement("Status")

    If oInc.Anchor = DedAnchor.Federal Then
      Dim Entity As XmlElement = Document.CreateElement("Entity")
      Entity.InnerText = "Federal"
      Income.AppendChild(Entity)

      Dim Marital As XmlElement = Document.CreateElement("MaritalStatus")
      Marital.SetAttribute("Title", "Filing Status:")
      ' MaritalStatus 1 reads as Married; every other value, 0 included, reads as Single.
      If oInc.MaritalStatus = 1 Then Marital.InnerText = "Married" Else Marital.InnerText = "Single"
      Income.AppendChild(Marital)

      Dim Exemptions As XmlElement = Document.CreateElement("ExemptionsA")
      Exemptions.SetAttribute("Title", "Exemptions:")
      Exemptions.InnerText = CStr(oInc.ExemptionsA)
      Income.AppendChild(Exemptions)

      Exemptions = Document.CreateElement("ExemptionsB")
      Exemptions.SetAttribute("Title", "Nonresident Alien:")
      ' Any nonzero ExemptionsB reads as Yes.
      If oInc.ExemptionsB <> 0 Then Exemptions.InnerText = "Yes" Else Exemptions.InnerText = "No"
      Income.AppendChild(Exemptions)

    ElseIf oInc.Anchor = DedAnchor.StateTax Then
      Dim Entity As XmlElement = Document.CreateElement("Entity")
      ' The state name, the labels and which fields exist all come from the state tax info for the
      ' deduction's TaxState, so a state block has one to four children.
      Dim StateInfo As New clsSpStateTaxInfo(oInc.TaxState)
      Entity.InnerText = StateInfo.StateName
      Income.AppendChild(Entity)

      If StateInfo.MaritalStatusCount > 0 Then
        Dim CustomNode As XmlElement = Document.CreateElement("MaritalStatus")
        CustomNode.SetAttribute("Title", "Status:")
        CustomNode.InnerText = StateInfo.MaritalStatusText(oInc.MaritalStatus)
        Income.AppendChild(CustomNode)
      End If

      If StateInfo.IsExemptionsA Then
        Dim Exemptions As XmlElement = Document.CreateElement("ExemptionsA")
        Exemptions.SetAttribute("Title", StateInfo.ExemptionsAText)
        ' For AZ the stored ExemptionsA is shown divided by 100, so 250 shows as 2.5; other states
        ' show the raw value.
        If oInc.TaxState = "AZ" Then Exemptions.InnerText = CStr(oInc.ExemptionsA / 100) Else Exemptions.InnerText = CStr(oInc.ExemptionsA)
        Income.AppendChild(Exemptions)
      End If

      ' NE always gets an ExemptionsB row with a fixed title, showing Yes only when ExemptionsB is
      ' 1, whatever IsExemptionsB says. Other states get the row only when IsExemptionsB is set,
      ' and MD shows the text StateInfo's default member returns for the value instead of the
      ' number.
      If oInc.TaxState = "NE" Then
        Dim Exemptions As XmlElement = Document.CreateElement("ExemptionsB")
        Exemptions.SetAttribute("Title", "Ignore Special Proc:")
        Exemptions.InnerText = "No"
        If oInc.ExemptionsB = 1 Then Exemptions.InnerText = "Yes"
        Income.AppendChild(Exemptions)

      ElseIf StateInfo.IsExemptionsB Then
        Dim Exemptions As XmlElement = Document.CreateElement("ExemptionsB")
        Exemptions.SetAttribute("Title", StateInfo.ExemptionsBtext)
        If oInc.TaxState = "MD" Then Exemptions.InnerText = StateInfo(oInc.ExemptionsB) Else Exemptions.InnerText = CStr(oInc.ExemptionsB)
        Income.AppendChild(Exemptions)
      End If

    End If

    Return Income
  End Function

  ''' <summary>
  ''' A Rate of exactly -1 prints as BALANCE, and any other rate prints with two decimals, e.g. 150
  ''' as 150.00. The bank and account values go into attributes.
  ''' </summary>
  Private Function private_DirectDeposit(ByVal oDD As DirectDepositRecord) As XmlElement
    Dim Direct As XmlElement = Document.CreateElement("DirectDeposit")
    Direct.SetAttribute("BankACH", oDD.BankACH)
    Direct.SetAttribute("Account", oDD.Account)

    If oDD.Rate = -1 Then
      Direct.InnerText = "BALANCE"
    Else
      Direct.InnerText = Format(oDD.Rate, "0.00")
    End If

    Return Direct
  End Function

  ''' <summary>
  ''' The leave rate shows with two to six decimals, after magnitudes below 0.000001 are zeroed on
  ''' the passed object.
  ''' </summary>
  Private Function private_Leave(ByVal oLv As EmployeeLeave) As XmlElement
    '===== leave
    Dim Leave As XmlElement = Document.CreateElement("Leave")
    Leave.SetAttribute("Title", oLv.Title)

    '----- check value
    If Math.Abs(oLv.Rate) < 0.000001D Then oLv.Rate = 0
    Leave.InnerText = Format(oLv.Rate, "0.00####")

    Return Leave
  End Function

  ''' <summary>
  ''' The course goes into the Title attribute and the completion date into the text, which is empty
  ''' for the 1/1/1753 date.
  ''' </summary>
  Private Function private_Education(ByVal oEd As EducationRecord) As XmlElement
    '===== education
    Dim Education As XmlElement = Document.CreateElement("Education")
    Education.SetAttribute("Title", oEd.Course)

    If oEd.DateComplete = #1/1/1753# Then
      Education.InnerText = ""
    Else
      Education.InnerText = Format(oEd.DateComplete, AppState.Session.Co.DateFormat)
    End If

    Return Education
  End Function

  ''' <summary>
  ''' Picks the displayed value by calculation kind. Formula, tip, department and job kinds get
  ''' fixed words; hours, unit and period kinds show Basis; percent, limit and the other rate kinds
  ''' show Rate; employer contribution kinds show a looked-up rate. Any other kind shows nothing.
  ''' </summary>
  Private Function private_Deduction(ByVal oDed As EmployeeDeduction) As XmlElement
    Dim Name As String = ""

    '***** create Deduction node
    Dim DeductionNode As XmlElement = Document.CreateElement("Deduction")
    DeductionNode.SetAttribute("Title", oDed.Title)

    '***** get value
    Select Case oDed.Calculation
      Case DedCalculation.Amount, DedCalculation.AmtInc, DedCalculation.AmtInc100, DedCalculation.AmtExc, DedCalculation.AmtExc100, DedCalculation.Subtotal, DedCalculation.SubTotalInc, DedCalculation.SubTotalExc
        Name = "Formula"

      Case DedCalculation.GrsTips
        Name = "Tips"

      Case DedCalculation.GrsHours, DedCalculation.GrsUnit, DedCalculation.GrsPeriod
        If Math.Abs(oDed.Basis) < 0.000001D Then oDed.Basis = 0
        Name = Format(oDed.Basis, "0.00")

      Case DedCalculation.GrsPercent, DedCalculation.GrsWage, DedCalculation.GrsWageQtr
        If Math.Abs(oDed.Rate) < 0.000001D Then oDed.Rate = 0
        ' The backslash makes % a literal, so the rate is not multiplied by 100: 6.2 prints as
        ' 6.20%.
        Name = Format(oDed.Rate, "#0.00####\%")

      Case DedCalculation.Limit, DedCalculation.Smplr
        If Math.Abs(oDed.Rate) < 0.000001D Then oDed.Rate = 0
        Name = Format(oDed.Rate, "0.00")

      Case DedCalculation.MatchDeptEx, DedCalculation.MatchDeptIn
        Name = "Dept"

      Case DedCalculation.MatchJobClsEx, DedCalculation.MatchJobCl1Ex, DedCalculation.MatchJobCl2Ex, DedCalculation.MatchJobClsIn, DedCalculation.MatchJobCl1In, DedCalculation.MatchJobCl2In
        Name = "Job"

      Case DedCalculation.EmplrContribPerc, DedCalculation.EmplrUnemployment
        ' The employer rate is fetched for today's quarter, so the same employee can print a
        ' different rate in another quarter.
        Name = Format(RenbeTix.Deduction.GetRate(oDed.IdCoDed, Quarter(Today)), "#0.00####\%")

      Case Else
        Name = ""
    End Select

    DeductionNode.InnerText = Name
    Return DeductionNode
  End Function

End Class
End Namespace
