' Builds printable summaries for a list of checks, one check at a time, by writing XML elements
' into the base report's Document and letting the base class preview, print, save or post the
' result. LoadChecks, PrintAll and PostAll store the list in checks and walk it with currentIndex.
' Every rebuild goes through PrintByFamily, which picks the payroll, AP or tax/deduction builder
' from the check's family. Each builder writes Control and header sections, splits its detail rows
' into Page elements by tracking a running vertical position against the layout's break position,
' and sets LastPage2. When an Assign Numbers option is on, printing or posting takes the next
' number from the cCkAct settings object and writes it to the stored record, to the check row
' already in the Document and back to the settings as the last number used.
#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports Statements "

Imports System.Xml

Imports RenbeTix
Imports RenbeTix.Check
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

#End Region

Namespace Reports
''' <summary>
''' The state of this report printer is the current check list and the position within it. Whatever
''' the base class prints, saves, posts or emails is the Document built by the most recent
''' PrintByFamily call, so every action applies to the check that was built last.
''' </summary>
Friend Class CheckSummaryPrinter
    Inherits ReportPrinterBase

#Region " Class Member Declarations "

    ' Class variables   
    Private checkAction As cCkAct         '' Check settings object
    ''' <summary>
    ''' Set once in the constructor to +1 or -1 and added to LastCheckNumber to get each new number,
    ''' so assigned numbers run either up or down.
    ''' </summary>
    Private numberIncrement As Integer    '' Increment for assigning numbers

    ''' <summary>
    ''' Replaced, not merged, by LoadChecks, PrintAll and PostAll. Navigation, email and number
    ''' assignment all index it through currentIndex, so one of those three calls must have run
    ''' before the display buttons or print events are used.
    ''' </summary>
    Private checks As List(Of CheckXmlBuilder.CkType)
    ''' <summary>
    ''' Zero-based position of the check whose summary is in the Document. PrintAll and PostAll use
    ''' this field itself as their For counter, so once they finish it equals checks.Count.
    ''' </summary>
    Private currentIndex As Integer

#End Region

#Region " Class Constants "

    ''' <summary>
    ''' These shared values let callers get the report name, permission and configuration key
    ''' without creating an instance. The constructor uses the same values, so both stay in step.
    ''' </summary>
    Private Shared summaryName As String = "Summary"
    Private Shared summaryPermission As UserPermission = UserPermission.adm_Checked

    ' Report Configuration keys
    Private Shared summaryKey As String = "CkSummaries"

#End Region

#Region " Class Constructors "

    ''' <summary>
    ''' Sets the base report's identity, title, help topic and layout permission, then applies fixed
    ''' printer settings. It also keeps the settings object and fixes the numbering direction from
    ''' that object's options.
    ''' </summary>
    Friend Sub New(ByVal action As cCkAct)

        Identifier2 = RpIdentifier.CkSm
        ReportTitle = summaryName
        ' Only users holding the summary permission may change the layout. LoadChecks also tests
        ' this flag to decide whether to load the list at all.
        CanChangeLayout = AppState.Session.Permissions.Checked(summaryPermission)
        HelpTopic = summaryKey
        IsEnabled = True

        ApplyPrinterSettings(False, False, "**", 0)

        checkAction = action

        ' When cGen.BitCheck reports bit 2 set in Options, numbers count down. Example: with
        ' LastCheckNumber 1500 the next assigned number is 1499 when the bit is set and 1501 when
        ' it is not.
        If cGen.BitCheck(checkAction.Options, 2) Then
            numberIncrement = -1
        Else
            numberIncrement = 1
        End If

    End Sub

#End Region

#Region " Public Shared Functions "

    Public Shared Function GetSummaryTitle() As String
        '' Public function to get the report name
        GetSummaryTitle = summaryName

    End Function

    ''' <summary>
    ''' Checked against the current session each time it is called, so the answer follows the
    ''' logged-in user and is never cached.
    ''' </summary>
    Public Shared Function HasSummaryPermission() As Boolean
        '' Public function to get the report permission
        HasSummaryPermission = AppState.Session.Permissions.Checked(summaryPermission)
    End Function

    Public Shared Function GetSummaryKey() As String
        '' Public function to get the report configuration key
        GetSummaryKey = summaryKey
    End Function

#End Region

#Region " CkSummary Public Functions "

    ''' <summary>
    ''' Prepares the interactive preview. Without layout permission it only resets the report and
    ''' opens the display window, loading nothing. With permission it stores the list, sets the
    ''' header, logo and navigation buttons, builds the first check's summary and then opens the
    ''' window.
    ''' </summary>
    Friend Sub LoadChecks(ByVal checkList As List(Of CheckXmlBuilder.CkType))
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
        Else
            checks = checkList

            ' With more than one check, the header and logo are shown and Previous starts disabled
            ' because the first check is on screen. With one or no checks both are hidden, and the
            ' navigation buttons are not set here at all.
            If checks.Count > 1 Then
                ShowHeader = True
                ShowLogo = True
                PreviousEnabled = False
                NextEnabled = checks.Count > 1
            Else
                ShowHeader = False
                ShowLogo = False
            End If

            ' The preview always starts at the first check. An empty list makes checks(0) inside
            ' PrintByFamily throw ArgumentOutOfRangeException.
            currentIndex = 0
            PrintByFamily(0, False)

            ShowDisplayWindow(True)
        End If

    End Sub

    ''' <summary>
    ''' Prints the summary that is already in the Document without rebuilding it, so the output is
    ''' whichever check LoadChecks or navigation built last.
    ''' </summary>
    Protected Overrides Sub DoPrint()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Envelope offsets are read from company settings as strings and converted with CBool and
        ' CSng, so a stored value that cannot convert raises InvalidCastException. With the option
        ' off, OffsetX and OffsetY keep the values they already had.
        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Format for Envelope", "0")) Then
            OffsetX = CSng(AppState.Session.Co.GetSetting("Summary Options", "Left/Right Offset", "0"))
            OffsetY = CSng(AppState.Session.Co.GetSetting("Summary Options", "Up/Down Offset", "0"))
        End If

        PrintReport()

        ShowDisplayWindow(False)
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Handles the base class's ReadyToPrint event. Numbers go to checks(currentIndex), which is
    ''' the check whose summary is in the Document, both during preview and inside PrintAll's loop.
    ''' </summary>
    Private Sub OnReadyToPrint() Handles MyBase.ReadyToPrint
        '' will be called after the report is saved but before it is printed
        '' if option "Assign Numbers" is set, set the check numbers
        '' according to configuration
        If CBool(AppState.Company.GetSetting("Summary Options", "Assign Numbers", "0")) Then
            AssignCheckNumber()
        End If
    End Sub

    '' house keeping - once printed or post
    Protected Overrides Sub DoPost()
        ' Numbering on post has its own setting. A summary that goes through both ReadyToPrint and
        ' DoPost runs AssignCheckNumber twice and takes two numbers from the sequence.
        If CBool(AppState.Company.GetSetting("Summary Options", "Assign Numbers Post", "0")) Then
            AssignCheckNumber()
        End If
        ' MyBase.DoPost runs after AssignCheckNumber has updated the Document, so anything the
        ' base post reads from the Document already holds the new number.
        MyBase.DoPost()
        ShowDisplayWindow(False)
    End Sub

    ''' <summary>
    ''' Emails only the check on screen, wrapped in a one-item list. Each click creates a new
    ''' CheckEmailer from the same settings object.
    ''' </summary>
    Private Sub EmailCurrentCheck() Handles bf_Display.ClickEmail
        Dim selection As New List(Of CheckXmlBuilder.CkType)
        Dim emailer As New CheckEmailer(checkAction)
        selection.Add(checks(currentIndex))
        emailer.SendChecks(0, selection, True)
    End Sub

    ''' <summary>
    ''' Takes the next number as LastCheckNumber plus numberIncrement and stores it on the database
    ''' record for the current check's family. It then patches the matching node of the Document
    ''' built for that check and records the number as the last one used. Example: with
    ''' LastCheckNumber 2000 and increment 1 the first call assigns 2001 and the next call assigns
    ''' 2002.
    ''' </summary>
    Private Sub AssignCheckNumber()
        '' reload the object - make necessary changes - save it

        '' Get the next check number
        Dim checkNumber As Integer = checkAction.LastCheckNumber + numberIncrement, selected As CheckXmlBuilder.CkType = checks(currentIndex)

        '' Switch depending on the family, records have different numbers
        '' in different places
        Select Case selected.Family
            Case CkFamily.Payroll
                '' Reload the object using the id and family,
                '' change the check number and save it
                Dim paycheckRecord As New PayCheck(selected.IdRecord, False)

                paycheckRecord.CheckNumber = checkNumber
                paycheckRecord.UpdateCheckNumber()

                ' Both the payroll and AP builders write check rows as Pays/Pay with IsCheck set
                ' by CStr(Boolean), which yields 'True', so the same XPath finds them.
                ' SelectSingleNode returns only the first match, so at most one row is renumbered.
                ' When no row matches, only the stored record changes.
                If IsNothing(Document.SelectSingleNode("//Pays/Pay[@IsCheck='True']")) Then
                Else
                    Document.SelectSingleNode("//Pays/Pay[@IsCheck='True']").Attributes.GetNamedItem("Number").Value = CStr(checkNumber)
                End If

            Case CkFamily.AP
                '' Reload the object using the id and family,
                '' change the check number and save it
                Dim payment As New PayRecord(selected.IdRecord, False)
                payment.CheckNumber = checkNumber
                payment.UpdateCheckNumber()

                If IsNothing(Document.SelectSingleNode("//Pays/Pay[@IsCheck='True']")) Then
                Else
                    Document.SelectSingleNode("//Pays/Pay[@IsCheck='True']").Attributes.GetNamedItem("Number").Value = CStr(checkNumber)
                End If

            ' Tax and deduction deposits share TaxDeposit. The deposit builder puts the number in
            ' the text of Payment/Number and sets IsCheck 'True' only in its check branch, so
            ' direct-deposit and EFTPS summaries are not changed in the Document.
            Case CkFamily.Tax, CkFamily.Ded
                '' Reload the object using the id and family,
                '' change the check number and save it
                Dim deposit As New TaxDeposit(selected.IdRecord, False)
                deposit.CheckNumber = checkNumber
                deposit.UpdateCheckNumber()

                If IsNothing(Document.SelectSingleNode("//Payment/Number[@IsCheck='True']")) Then
                Else
                    Document.SelectSingleNode("//Payment/Number[@IsCheck='True']").InnerText = CStr(checkNumber)
                End If

        End Select

        '' save the last check number used
        checkAction.LastCheckNumber = checkNumber
        ' Runs for every call, including a family that matched no case above, so the sequence
        ' advances even when no record was updated.
        checkAction.SaveCheckNumber()

    End Sub

    ''' <summary>
    ''' Prints every check in the list without preview by building and printing each summary in
    ''' turn. Envelope offsets and the include-zero setting are read once, before the loop.
    ''' </summary>
    Friend Sub PrintAll(ByVal checkList As List(Of CheckXmlBuilder.CkType))

        ' PrintLabelRequested is saved here and restored at the end, because the loop clears it
        ' after the first print so that only the first summary requests a label.
        Dim includeZero As Boolean = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Zero Check", "0")), printLabel As Boolean = PrintLabelRequested

        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Format for Envelope", "0")) Then
            OffsetX = CSng(AppState.Session.Co.GetSetting("Summary Options", "Left/Right Offset", "0"))
            OffsetY = CSng(AppState.Session.Co.GetSetting("Summary Options", "Up/Down Offset", "0"))
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        checks = checkList

        '' Loop through the checks and print a summary for each
        AppState.MainForm.ProgressStart("Printing Summaries", checks.Count - 1)
        ' currentIndex itself is the loop counter, so code that reads checks(currentIndex) during
        ' PrintReport, such as AssignCheckNumber, sees the check just built. The progress maximum
        ' is Count - 1, which matches the last index passed to ProgressUpdate.
        For currentIndex = 0 To checks.Count - 1
            AppState.MainForm.ProgressUpdate(currentIndex, "")
            PrintByFamily(currentIndex, includeZero)

            PrintReport()
            PrintLabelRequested = False
            ' IsSaved stays True from the first print onward within the batch and is cleared only
            ' after the loop ends.
            IsSaved = True
        Next

        IsSaved = False
        AppState.MainForm.ProgressEnd()
        PrintLabelRequested = printLabel

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Saves each check's summary through SaveReport, counts the results, and then shows one
    ''' message box with the totals. Nothing is built or saved unless AppSession reports a valid
    ''' current user after Init.
    ''' </summary>
    Friend Sub PostAll(ByVal checkList As List(Of CheckXmlBuilder.CkType))
        '' Locals
        Dim icon As MessageBoxIcon, message As String
        Dim includeZero As Boolean = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Zero Check", "0"))

        Dim failed As Integer, posted As Integer = 0
        failed = 0

        AppSession.Init()
        If AppSession.CurrentUserIsValid() Then

            '' Mouse pointer
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            checks = checkList

            AppState.MainForm.ProgressStart("Posting Summaries", checks.Count - 1)
            For currentIndex = 0 To checks.Count - 1
                AppState.MainForm.ProgressUpdate(currentIndex, "")
                ' The summary has to be built before SaveReport, because saving works on the
                ' Document that PrintByFamily has just filled for this index.
                PrintByFamily(currentIndex, includeZero)

                ' Only RenbeTix.PSR.Result.AddedOK counts as posted; every other result counts as
                ' a failure.
                If Me.SaveReport() = RenbeTix.PSR.Result.AddedOK Then
                    posted = posted + 1
                Else
                    failed = failed + 1
                End If
            Next

            AppState.MainForm.ProgressEnd()

            message = ""
            ' Posting nothing with at least one failure shows an error. Posting anything shows
            ' information: 3 posted and 1 failed gives '3 summaries posted successfully.' then
            ' 'One summary failed to post successfully.', each followed by a line break. An empty
            ' list leaves both counts at 0, so the box shows an empty message and icon keeps its
            ' default value, MessageBoxIcon.None.
            If posted = 0 And failed > 0 Then
                message = "Post process failed."
                icon = MessageBoxIcon.Error
            ElseIf posted > 0 Then
                If posted = 1 Then
                    message = "One summary "
                Else
                    message = CStr(posted) & " summaries "
                End If
                message = message & "posted successfully." & vbCrLf
                If failed > 0 Then
                    If failed = 1 Then
                        message = message & "One summary "
                    Else
                        message = message & CStr(failed) & " summaries "
                    End If
                    message = message & "failed to post successfully." & vbCrLf
                End If
                icon = MessageBoxIcon.Information
            End If

            MessageBox.Show(message, "Post Summaries", MessageBoxButtons.OK, icon)
        End If

        ' The cursor is reset whether or not the user check passed.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves forward one check unless already at the end, then recomputes both button states and
    ''' rebuilds the summary. At the last check it rebuilds the same summary. Example: with 3
    ''' checks, moving from index 1 to 2 disables Next and enables Previous.
    ''' </summary>
    Private Sub ShowNext() Handles bf_Display.ClickNext
        If currentIndex < checks.Count - 1 Then
            currentIndex = currentIndex + 1

        End If
        NextEnabled = currentIndex < checks.Count - 1
        PreviousEnabled = currentIndex <> 0
        PrintByFamily(currentIndex, False)
        ShowDisplayWindow(False)
    End Sub

    ''' <summary>
    ''' Unlike ShowNext, this does nothing at all at the first check, so no rebuild or window
    ''' refresh happens there.
    ''' </summary>
    Private Sub ShowPrevious() Handles bf_Display.ClickPrevious
        If currentIndex > 0 Then
            currentIndex = currentIndex - 1
            NextEnabled = currentIndex < checks.Count - 1
            PreviousEnabled = currentIndex <> 0
            PrintByFamily(currentIndex, False)
            ShowDisplayWindow(False)
        End If
    End Sub

    ''' <summary>
    ''' The single entry point for building a summary: it reads the family of checks(index) and
    ''' calls the matching builder. Each builder starts with BuildReportXml, WriteLayoutXml and
    ''' AddReportPeriod before adding its own sections. A family other than the three handled leaves
    ''' the Document as it was, and an index outside the list throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend Sub PrintByFamily(ByVal index As Integer, ByVal includeZero As Boolean)

        Dim selected As CheckXmlBuilder.CkType = checks(index)

        Select Case selected.Family
            Case CkFamily.Payroll
                BuildPayrollSummary(selected.IdRecord, includeZero)
            Case CkFamily.AP
                BuildForm1099Summary(selected.IdRecord, includeZero)
            Case CkFamily.Tax, CkFamily.Ded
                BuildDepositSummary(selected.IdRecord, includeZero)
        End Select

    End Sub

    ''' <summary>
    ''' Loads the paycheck and its employee and sets the title, filter and a one-day period from the
    ''' pay date. It then writes the Control, Company, Employee and Payroll sections, followed by
    ''' paged Jobs, Incs, Deds, Pays, Lvs, Memo and Msg sections. addressY tracks the address block
    ''' and infoY the identifier block; together they decide where the detail rows start, and y then
    ''' tracks each row so the rows can be split into Page elements.
    ''' </summary>
    Private Sub BuildPayrollSummary(ByVal idRecord As Integer, ByVal includeZero As Boolean)
        Dim include As Boolean, includeEnd As Boolean
        Dim envelope As Boolean, newPage As Boolean

        Dim pageNumber As Integer
        Dim dedLines As List(Of cRxCK_SummaryData.DedLine)
        Dim employeeRecord As Employee, incLines As List(Of cRxCK_SummaryData.IncLine)
        Dim payLines As List(Of cRxCK_SummaryData.PayLine)

        Dim paycheckRecord As PayCheck
        Dim dedLine As cRxCK_SummaryData.DedLine
        Dim incLine As cRxCK_SummaryData.IncLine
        Dim payLine As cRxCK_SummaryData.PayLine
        Dim section As XmlElement
        Dim page As XmlElement = Nothing

        '' Setup the check and the employee
        paycheckRecord = New PayCheck(idRecord, True)
        employeeRecord = New Employee(paycheckRecord.IdEm, False)

        ' The title setting defaults to 'Payroll Summary'. Filter2 uses the company's name format,
        ' while the Employee section further down uses the summary's own name format setting.
        ReportTitle = AppState.Company.GetSetting("Summary Options", "Payroll Report Title", "Payroll Summary")
        Filter2 = ": " & employeeRecord.Name.FormattedAs(AppState.Session.Co.NameFormat)

        DateStart2 = paycheckRecord.PayDate
        DateEnd2 = paycheckRecord.PayDate
        Period = Format(paycheckRecord.PayDate, AppState.Session.Co.DateFormat)

        pageNumber = 0
        envelope = CBool(AppState.Session.Co.GetSetting("Summary Options", "Format for Envelope", "0"))

        ' The base calls run first, and every section below is appended under
        ' Document.DocumentElement after them.
        Me.BuildReportXml()
        Me.WriteLayoutXml()
        Me.AddReportPeriod()

        ' Control records the family name and the envelope flag as text; CStr writes the flag as
        ' 'True' or 'False'.
        section = Document.CreateElement("Control")
        Dim item As XmlElement = Document.CreateElement("Family")
        item.InnerText = "Payroll"
        section.AppendChild(item)
        item = Document.CreateElement("Envelope")
        item.InnerText = CStr(envelope)
        section.AppendChild(item)
        Document.DocumentElement.AppendChild(section)

        section = Document.CreateElement("Company")
        item = Document.CreateElement("Name")
        item.InnerText = AppState.Session.Co.Name
        section.AppendChild(item)

        Dim text As String
        Dim startY As Single

        ' Only envelope format writes the company address, and it moves the start of the page down
        ' to TopMargin + 185. Otherwise the header begins at the layout's StartPosition. startY is
        ' also where y restarts on every page after the first.
        If envelope Then
            item = Document.CreateElement("Street1")
            item.InnerText = AppState.Session.Co.Address.Street1
            section.AppendChild(item)
            item = Document.CreateElement("Street2")
            item.InnerText = AppState.Session.Co.Address.Street2
            section.AppendChild(item)
            item = Document.CreateElement("City")
            item.InnerText = AppState.Session.Co.Address.City
            section.AppendChild(item)
            item = Document.CreateElement("State")
            item.InnerText = AppState.Session.Co.Address.State
            section.AppendChild(item)
            item = Document.CreateElement("PostalCode")
            item.InnerText = AppState.Session.Co.Address.PostalCode
            section.AppendChild(item)
            item = Document.CreateElement("IncludeCountry")
            item.InnerText = CStr(AppState.Session.Co.Address.IncludeCountry)
            section.AppendChild(item)
            item = Document.CreateElement("Country")
            item.InnerText = AppState.Session.Co.Address.Country
            section.AppendChild(item)
            startY = Layout.TopMargin + 185
        Else
            startY = Layout.StartPosition
        End If

        ' addressY and infoY both start at startY and grow independently. Each address line that
        ' will print adds one BodyHeight to addressY, and each included identifier adds one to
        ' infoY.
        Dim addressY As Single = startY, infoY As Single = startY

        ' Every optional field is always written, with an Include attribute that carries its
        ' setting, so the flag changes only that attribute and the position math.
        item = Document.CreateElement("FEIN")
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Co FEIN", "0"))
        If include Then infoY = infoY + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        item.InnerText = AppState.Session.Co.GetSetting("Federal", "EIN", "")
        section.AppendChild(item)

        Document.DocumentElement.AppendChild(section)

        section = Document.CreateElement("Employee")
        item = Document.CreateElement("Name")
        ' Uses the summary's own name format setting, which is separate from the format used for
        ' Filter2. A setting that is not numeric makes CInt throw InvalidCastException.
        item.InnerText = employeeRecord.Name.FormattedAs(CInt(AppState.Session.Co.GetSetting("Summary Options", "Payroll Name Format", CStr(23))))
        section.AppendChild(item)

        ' The name takes one heading-height row. Street1 and Street2 add a row only when they are
        ' non-blank after trimming, and City, State and PostalCode share one row that is always
        ' counted. Example: name, Street1 and the city row with HeadingHeight 18 and BodyHeight 14
        ' give addressY = startY + 18 + 14 + 14 = startY + 46.
        addressY = addressY + Layout.HeadingHeight

        item = Document.CreateElement("Street1")
        item.InnerText = employeeRecord.Address.Street1
        section.AppendChild(item)
        If employeeRecord.Address.Street1.Trim.Length > 0 Then
            addressY = addressY + Layout.BodyHeight
        End If

        item = Document.CreateElement("Street2")
        item.InnerText = employeeRecord.Address.Street2
        section.AppendChild(item)
        If employeeRecord.Address.Street2.Trim.Length > 0 Then
            addressY = addressY + Layout.BodyHeight
        End If

        item = Document.CreateElement("City")
        item.InnerText = employeeRecord.Address.City
        section.AppendChild(item)

        item = Document.CreateElement("State")
        item.InnerText = employeeRecord.Address.State
        section.AppendChild(item)

        item = Document.CreateElement("PostalCode")
        item.InnerText = employeeRecord.Address.PostalCode
        section.AppendChild(item)
        addressY = addressY + Layout.BodyHeight

        item = Document.CreateElement("IncludeCountry")
        item.InnerText = CStr(employeeRecord.Address.IncludeCountry)
        section.AppendChild(item)

        item = Document.CreateElement("Country")
        item.InnerText = employeeRecord.Address.Country
        section.AppendChild(item)
        ' Country adds a row only when IncludeCountry is on and the country is non-blank after
        ' trimming; the element is written either way.
        If employeeRecord.Address.IncludeCountry And employeeRecord.Address.Country.Trim.Length > 0 Then
            addressY = addressY + Layout.BodyHeight
        End If

        item = Document.CreateElement("SSAN")
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include SSAN", "0"))
        If include Then infoY = infoY + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        ' The last-four option writes SSAN_Last4 instead of SSAN. Either way, the Include flag
        ' decides only the attribute and whether infoY grows.
        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Last Four", "0")) Then
            item.InnerText = employeeRecord.SSAN_Last4
        Else
            item.InnerText = employeeRecord.SSAN
        End If
        section.AppendChild(item)

        item = Document.CreateElement("EmNumber")
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Em Number", "0"))
        If include Then infoY = infoY + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        item.InnerText = employeeRecord.EmNumber
        section.AppendChild(item)

        Document.DocumentElement.AppendChild(section)

        section = Document.CreateElement("Payroll")
        item = Document.CreateElement("PayDate")
        item.InnerText = Format(paycheckRecord.PayDate, AppState.Session.Co.DateFormat)
        section.AppendChild(item)
        ' The pay date row is always counted in infoY, unlike the optional identifiers around it.
        infoY = infoY + Layout.BodyHeight

        item = Document.CreateElement("Department")
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Department", "0"))
        If include Then infoY = infoY + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        item.InnerText = _
            JobRecord.GetTitle(paycheckRecord.IdDp, JobType.Department)
        section.AppendChild(item)

        Dim y As Single

        ' In envelope format, detail rows start at a fixed TopMargin + 185 + 7 body rows, whatever
        ' the two blocks hold. Otherwise they start one body row below the taller block. Example:
        ' addressY = startY + 46 and infoY = startY + 42 with BodyHeight 14 give y = startY + 60.
        If envelope Then
            y = Layout.TopMargin + 185 + Layout.BodyHeight * 7
        ElseIf addressY > infoY Then
            y = addressY + Layout.BodyHeight
        Else
            y = infoY + Layout.BodyHeight
        End If

        item = Document.CreateElement("BeginDate")
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Beginning", "0"))
        If include Then y = y + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        item.InnerText = Format(paycheckRecord.BeginDate, AppState.Session.Co.DateFormat)
        section.AppendChild(item)

        item = Document.CreateElement("EndDate")
        includeEnd = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Ending", "0"))
        If includeEnd Then y = y + Layout.BodyHeight

        item.SetAttribute("Include", CStr(includeEnd))
        item.InnerText = Format(paycheckRecord.EndDate, AppState.Session.Co.DateFormat)
        section.AppendChild(item)

        Document.DocumentElement.AppendChild(section)

        ' include now holds the Beginning flag, so one extra gap row is added when either period
        ' date is shown, on top of the row each shown date adds. Example: both dates shown with
        ' BodyHeight 14 add 14 + 14 + 14 = 42.
        If include Or includeEnd Then
            y = y + Layout.BodyHeight
        End If

        ' pageNumber restarts and newPage is True, so the first detail row of whichever section
        ' comes first opens Page 1. Until then page is Nothing.
        pageNumber = 0
        newPage = True

        ' Job rows appear only for pay-by-job paychecks with the Include Job option on and at
        ' least one job line. Each detail section is preceded by a gap of 1.3 heading heights,
        ' converted to Single.
        If paycheckRecord.PayByJob Then
            If CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Job", "0")) Then

                Dim jobLines As List(Of cRxCK_SummaryData.JobLine) = _
                    cRxCK_SummaryData.GetPayrollJobLines(paycheckRecord)
                If jobLines.Count > 0 Then

                    y = y + CSng(Layout.HeadingHeight * 1.3)

                    Dim jobLine As cRxCK_SummaryData.JobLine

                    For Each jobLine In jobLines
                        ' This paging pattern is repeated by every detail section. When newPage is
                        ' set, a new Page element and a fresh section element are created. On
                        ' pages after the first, y restarts at startY, while page 1 keeps the
                        ' position worked out from the header.
                        If newPage Then
                            pageNumber = pageNumber + 1
                            page = Document.CreateElement("Page")
                            page.SetAttribute("Number", CStr(pageNumber))
                            section = Document.CreateElement("Jobs")
                            section.SetAttribute("HoursMap", paycheckRecord.HoursMap)

                            If pageNumber <> 1 Then
                                y = startY
                            End If

                            newPage = False

                        End If

                        item = Document.CreateElement("Job")
                        item.InnerText = jobLine.IncomeAbbreviation
                        item.SetAttribute("J1", jobLine.J1Abbreviation)
                        item.SetAttribute("J2", jobLine.J2Abbreviation)
                        item.SetAttribute("J3", jobLine.J3Abbreviation)
                        item.SetAttribute("Hours", jobLine.Hours)
                        item.SetAttribute("Rate", jobLine.Rate)
                        item.SetAttribute("Amount", jobLine.Amount)
                        section.AppendChild(item)
                        y = y + Layout.BodyHeight

                        ' A page closes as soon as the next row would pass one body row above
                        ' BreakPosition. Example: with BodyHeight 14 and BreakPosition 700, a row
                        ' ending at y = 660 gives 674, which is not above 686, so the page stays
                        ' open; a row ending at y = 674 gives 688 > 686, so the section and page
                        ' are appended and newPage is set.
                        If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                            page.AppendChild(section)
                            Document.DocumentElement.AppendChild(page)
                            newPage = True
                        End If
                    Next
                    ' If the last row did not close the page, the partly filled page is appended
                    ' here. newPage stays False, so the next section's rows go onto this same page
                    ' element.
                    If Not newPage Then
                        page.AppendChild(section)
                        Document.DocumentElement.AppendChild(page)
                    End If
                End If
            End If
        End If

        incLines = cRxCK_SummaryData.GetPayrollIncomeLines(paycheckRecord)
        y = y + CSng(Layout.HeadingHeight * 1.3)

        ' This Incs element is used only when the previous section left a page open. If newPage is
        ' True, the first income row replaces it with a new one on a new page. HoursMap is copied
        ' onto every Incs element.
        section = Document.CreateElement("Incs")
        section.SetAttribute("HoursMap", paycheckRecord.HoursMap)

        For Each incLine In incLines
            If newPage Then
                pageNumber = pageNumber + 1
                page = Document.CreateElement("Page")
                page.SetAttribute("Number", CStr(pageNumber))
                section = Document.CreateElement("Incs")
                section.SetAttribute("HoursMap", paycheckRecord.HoursMap)

                If pageNumber <> 1 Then
                    y = startY
                End If

                newPage = False

            End If

            item = Document.CreateElement("Inc")
            item.InnerText = incLine.Title
            item.SetAttribute("Hours", incLine.Hours)
            item.SetAttribute("Rate", incLine.Rate)
            item.SetAttribute("Amount", incLine.Amount)
            item.SetAttribute("AmountYTD", incLine.AmountYTD)
            section.AppendChild(item)
            y = y + Layout.BodyHeight

            If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                page.AppendChild(section)
                Document.DocumentElement.AppendChild(page)
                newPage = True
            End If
        Next

        ' The blank row between sections is added only to y; no element is written for it.
        y = y + Layout.BodyHeight

        ' Appending a page that is already in the Document moves it to the end rather than copying
        ' it, so appending the same open page more than once still leaves a single Page node, in
        ' last place.
        If Not newPage Then
            page.AppendChild(section)
            Document.DocumentElement.AppendChild(page)
        End If

        dedLines = cRxCK_SummaryData.GetPayrollDeductionLines(paycheckRecord)
        y = y + CSng(Layout.HeadingHeight * 1.3)

        section = Document.CreateElement("Deds")

        For Each dedLine In dedLines
            If newPage Then
                pageNumber = pageNumber + 1
                page = Document.CreateElement("Page")
                page.SetAttribute("Number", CStr(pageNumber))
                section = Document.CreateElement("Deds")

                If pageNumber <> 1 Then
                    y = startY
                End If

                newPage = False

            End If

            item = Document.CreateElement("Ded")
            item.InnerText = dedLine.Title
            item.SetAttribute("Amount", dedLine.Amount)
            item.SetAttribute("AmountYTD", dedLine.AmountYTD)
            section.AppendChild(item)
            y = y + Layout.BodyHeight

            If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                page.AppendChild(section)
                Document.DocumentElement.AppendChild(page)
                newPage = True
            End If
        Next

        y = y + Layout.BodyHeight

        If Not newPage Then
            page.AppendChild(section)
            Document.DocumentElement.AppendChild(page)
        End If

        payLines = cRxCK_SummaryData.GetPayrollPayLines(paycheckRecord)
        y = y + CSng(Layout.HeadingHeight * 1.3)

        section = Document.CreateElement("Pays")

        For Each payLine In payLines
            If newPage Then
                pageNumber = pageNumber + 1
                page = Document.CreateElement("Page")
                page.SetAttribute("Number", CStr(pageNumber))
                section = Document.CreateElement("Pays")

                If pageNumber <> 1 Then
                    y = startY
                End If

                newPage = False

            End If

            ' IsCheck is written with CStr, giving 'True' or 'False', which is the text
            ' AssignCheckNumber's XPath compares against; the Number attribute is the value it
            ' overwrites.
            item = Document.CreateElement("Pay")
            item.InnerText = payLine.Title
            item.SetAttribute("Number", payLine.Number)
            item.SetAttribute("Amount", payLine.Amount)
            item.SetAttribute("IsCheck", CStr(payLine.IsCheck))
            section.AppendChild(item)
            y = y + Layout.BodyHeight

            If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                page.AppendChild(section)
                Document.DocumentElement.AppendChild(page)
                newPage = True
            End If
        Next

        y = y + Layout.BodyHeight

        If Not newPage Then
            page.AppendChild(section)
            Document.DocumentElement.AppendChild(page)
        End If

        ' Leave is included by default ('1'), unlike the other optional parts. The section is
        ' skipped when there are no leave lines, and each Lvs element records the Use-or-Lose
        ' setting in its UseOrLose attribute.
        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Leave", "1")) Then

            Dim includeUseOrLose As Boolean, leaveLines As List(Of cRxCK_SummaryData.LvLine)
            Dim leaveLine As cRxCK_SummaryData.LvLine

            includeUseOrLose = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Use-or-Lose", "0"))
            leaveLines = cRxCK_SummaryData.GetPayrollLeaveLines(paycheckRecord)

            If leaveLines.Count > 0 Then

                y = y + CSng(Layout.HeadingHeight * 1.3)

                section = Document.CreateElement("Lvs")
                section.SetAttribute("UseOrLose", CStr(includeUseOrLose))

                For Each leaveLine In leaveLines
                    If newPage Then
                        pageNumber = pageNumber + 1
                        page = Document.CreateElement("Page")
                        page.SetAttribute("Number", CStr(pageNumber))
                        section = Document.CreateElement("Lvs")
                        section.SetAttribute("UseOrLose", CStr(includeUseOrLose))

                        If pageNumber <> 1 Then
                            y = startY
                        End If

                        newPage = False

                    End If

                    item = Document.CreateElement("Lv")
                    item.InnerText = leaveLine.Title
                    item.SetAttribute("Beginning", leaveLine.Beginning)
                    item.SetAttribute("Earned", leaveLine.Earned)
                    item.SetAttribute("EarnedYTD", leaveLine.EarnedYTD)
                    item.SetAttribute("Used", leaveLine.Used)
                    item.SetAttribute("UsedYTD", leaveLine.UsedYTD)
                    item.SetAttribute("Balance", leaveLine.Balance)
                    item.SetAttribute("UseOrLose", leaveLine.UseOrLose)

                    section.AppendChild(item)
                    y = y + Layout.BodyHeight

                    If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                        page.AppendChild(section)
                        Document.DocumentElement.AppendChild(page)
                        newPage = True
                    End If
                Next

                y = y + Layout.BodyHeight

                If Not newPage Then
                    page.AppendChild(section)
                    Document.DocumentElement.AppendChild(page)
                End If
            End If
        End If

        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Memo", "0")) Then

            text = ""

            ' Memo source: 0 none, 1 the configured memo text, 2 the employee's check memo, 3 the
            ' pay period written as begin date - end date. An empty result writes nothing.
            Select Case CInt(AppState.Session.Co.GetSetting("Check Options", "Payroll Memo Option", "0"))
                Case 0
                    text = ""
                Case 1 '' Config
                    text = AppState.Session.Co.GetSetting("Check Options", "Payroll Memo Text", "")
                Case 2 '' Employee memo
                    text = employeeRecord.CkMemo
                Case 3 '' Period
                    text = _
                        Format(paycheckRecord.BeginDate, AppState.Company.DateFormat) & _
                        " - " & _
                        Format(paycheckRecord.EndDate, AppState.Company.DateFormat)
            End Select

            If text.Length > 0 Then
                ' The memo needs a heading gap plus two body rows. If that would pass the limit,
                ' the open page and current section are appended and a new page is started with y
                ' back at startY. That new page reaches the Document only through the final append
                ' after the message block.
                If y + CSng(Layout.HeadingHeight * 1.3) + Layout.BodyHeight * 2 > Layout.BreakPosition - Layout.BodyHeight Then
                    page.AppendChild(section)
                    Document.DocumentElement.AppendChild(page)

                    pageNumber = pageNumber + 1
                    page = Document.CreateElement("Page")
                    page.SetAttribute("Number", CStr(pageNumber))
                    newPage = False

                    If pageNumber <> 1 Then
                        y = startY
                    End If
                End If
                ' The Memo element goes straight under page rather than into a section, and it
                ' becomes the current section, so the final step appends it again, which only
                ' moves it to the end of its page.
                section = Document.CreateElement("Memo")
                section.InnerText = text

                page.AppendChild(section)

                y = y + CSng(Layout.HeadingHeight * 1.3) + Layout.BodyHeight * 2
            End If
        End If

        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Message", "0")) Then
            text = ""

            Select Case CInt(AppState.Company.GetSetting("Check Options", "Payroll Message Option", "0"))
                Case 0
                    text = ""
                Case 1 '' Config
                    text = CheckXmlBuilder.LookupCheckMessage(CkFamily.Payroll, 0)
                Case 2 '' Employee notes
                    text = employeeRecord.Notes
                Case 3 '' File
                    text = CheckXmlBuilder.LoadCheckMessageFile(CkFamily.Payroll, 0, "")
            End Select

            ' text is tested with IsNothing before Length, so a Nothing from any message source
            ' writes no message instead of throwing NullReferenceException. Message lines are
            ' wrapped by WrapText and then paged like the detail rows.
            If Not IsNothing(text) Then
                If text.Length > 0 Then
                    section = Document.CreateElement("Msg")

                    y = y + CSng(Layout.HeadingHeight * 1.3)

                    '' the message requires word wrapping
                    Dim lines() As String
                    Dim lineIndex As Integer

                    lines = WrapText(text)

                    For lineIndex = 0 To lines.GetUpperBound(0)
                        If newPage Then
                            pageNumber = pageNumber + 1
                            page = Document.CreateElement("Page")
                            page.SetAttribute("Number", CStr(pageNumber))
                            section = Document.CreateElement("Msg")

                            If pageNumber <> 1 Then
                                y = startY
                            End If

                            newPage = False

                        End If

                        item = Document.CreateElement("Line")
                        item.InnerText = lines(lineIndex)
                        section.AppendChild(item)
                        y = y + Layout.BodyHeight

                        If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                            page.AppendChild(section)
                            Document.DocumentElement.AppendChild(page)
                            newPage = True
                        End If
                    Next

                    y = y + Layout.BodyHeight

                End If
            End If
        End If

        ' Closes whatever page is still open. section still refers to the last element built, and
        ' appending it to a page that already holds it only moves it to the end.
        If Not newPage Then
            page.AppendChild(section)
            Document.DocumentElement.AppendChild(page)
        End If

        '' set number of pages
        LastPage2 = pageNumber
        ' LastPage2 is never below 1, so a summary with no detail rows still reports one page.
        If LastPage2 = 0 Then LastPage2 = 1

    End Sub

    ''' <summary>
    ''' Follows the payroll builder's structure and paging, but for an AP payment and its recipient:
    ''' Control family 'Form1099', a Recipient section with SSAN and FederalEIN flags, and Jobs,
    ''' Cmps, Taxs, Pays, Memo and Msg detail sections. Most setting names use the 'Form 1099'
    ''' prefix instead of 'Payroll'.
    ''' </summary>
    Private Sub BuildForm1099Summary(ByVal idRecord As Integer, ByVal includeZero As Boolean)

        Dim include As Boolean, includeEnd As Boolean
        Dim envelope As Boolean, newPage As Boolean

        Dim pageNumber As Integer
        Dim compLines As List(Of cRxCK_SummaryData.CmpLine)
        Dim payment As PayRecord, payLines As List(Of cRxCK_SummaryData.PayLine)
        Dim payee As Recipient
        Dim taxLines As List(Of cRxCK_SummaryData.TaxLine)

        Dim compLine As cRxCK_SummaryData.CmpLine
        Dim payLine As cRxCK_SummaryData.PayLine
        Dim taxLine As cRxCK_SummaryData.TaxLine

        Dim section As XmlElement
        Dim page As XmlElement = Nothing

        '' Setup the payment and the recipient
        payment = New PayRecord(idRecord, True)
        payee = New Recipient(payment.IdRc)

        ReportTitle = _
            AppState.Company.GetSetting( _
                "Summary Options", _
                "Form 1099 Report Title", _
                "Pay Summary")
        Filter2 = ": " & payee.Name.FormattedAs(AppState.Session.Co.NameFormat)

        DateStart2 = payment.PayDate
        DateEnd2 = payment.PayDate
        Period = Format(payment.PayDate, AppState.Session.Co.DateFormat)

        envelope = CBool(AppState.Session.Co.GetSetting("Summary Options", "Format for Envelope", "0"))

        Me.BuildReportXml()
        Me.WriteLayoutXml()
        Me.AddReportPeriod()

        section = Document.CreateElement("Control")
        Dim item As XmlElement = Document.CreateElement("Family")
        item.InnerText = "Form1099"
        section.AppendChild(item)
        item = Document.CreateElement("Envelope")
        item.InnerText = CStr(envelope)
        section.AppendChild(item)
        Document.DocumentElement.AppendChild(section)

        section = Document.CreateElement("Company")
        item = Document.CreateElement("Name")
        item.InnerText = AppState.Session.Co.Name
        section.AppendChild(item)

        Dim text As String
        Dim startY As Single

        If envelope Then
            item = Document.CreateElement("Street1")
            item.InnerText = AppState.Session.Co.Address.Street1
            section.AppendChild(item)
            item = Document.CreateElement("Street2")
            item.InnerText = AppState.Session.Co.Address.Street2
            section.AppendChild(item)
            item = Document.CreateElement("City")
            item.InnerText = AppState.Session.Co.Address.City
            section.AppendChild(item)
            item = Document.CreateElement("State")
            item.InnerText = AppState.Session.Co.Address.State
            section.AppendChild(item)
            item = Document.CreateElement("PostalCode")
            item.InnerText = AppState.Session.Co.Address.PostalCode
            section.AppendChild(item)
            item = Document.CreateElement("IncludeCountry")
            item.InnerText = CStr(AppState.Session.Co.Address.IncludeCountry)
            section.AppendChild(item)
            item = Document.CreateElement("Country")
            item.InnerText = AppState.Session.Co.Address.Country
            section.AppendChild(item)
            startY = Layout.TopMargin + 185
        Else
            startY = Layout.StartPosition
        End If

        Dim addressY As Single = startY, infoY As Single = startY

        item = Document.CreateElement("FEIN")
        ' The company FEIN flag reads the 'Payroll Include Co FEIN' key here as well, so one
        ' setting controls the FEIN line on both payroll and AP summaries.
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Co FEIN", "0"))
        If include Then infoY = infoY + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        item.InnerText = AppState.Session.Co.GetSetting("Federal", "EIN", "")
        section.AppendChild(item)

        Document.DocumentElement.AppendChild(section)

        section = Document.CreateElement("Recipient")
        item = Document.CreateElement("Name")
        item.InnerText = _
            payee.Name.FormattedAs(CInt(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Name Format", CStr(23))))
        section.AppendChild(item)

        addressY = addressY + Layout.HeadingHeight

        item = Document.CreateElement("Street1")
        item.InnerText = payee.Address.Street1
        section.AppendChild(item)
        If payee.Address.Street1.Trim.Length > 0 Then
            addressY = addressY + Layout.BodyHeight
        End If

        item = Document.CreateElement("Street2")
        item.InnerText = payee.Address.Street2
        section.AppendChild(item)
        If payee.Address.Street2.Trim.Length > 0 Then
            addressY = addressY + Layout.BodyHeight
        End If

        item = Document.CreateElement("City")
        item.InnerText = payee.Address.City
        section.AppendChild(item)

        item = Document.CreateElement("State")
        item.InnerText = payee.Address.State
        section.AppendChild(item)

        item = Document.CreateElement("PostalCode")
        item.InnerText = payee.Address.PostalCode
        section.AppendChild(item)
        addressY = addressY + Layout.BodyHeight

        item = Document.CreateElement("IncludeCountry")
        item.InnerText = CStr(payee.Address.IncludeCountry)
        section.AppendChild(item)

        item = Document.CreateElement("Country")
        item.InnerText = payee.Address.Country
        section.AppendChild(item)
        If payee.Address.IncludeCountry And payee.Address.Country.Trim.Length > 0 Then
            addressY = addressY + Layout.BodyHeight
        End If

        item = Document.CreateElement("SSAN")
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include SSAN", "0"))
        If include Then infoY = infoY + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include Last Four", "0")) Then
            item.InnerText = payee.SSAN_Last4
        Else
            item.InnerText = payee.SSAN
        End If
        section.AppendChild(item)

        item = Document.CreateElement("FederalEIN")
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include Federal EIN", "0"))
        If include Then infoY = infoY + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        item.InnerText = payee.FederalEIN
        section.AppendChild(item)
        Document.DocumentElement.AppendChild(section)

        section = Document.CreateElement("Payroll")
        item = Document.CreateElement("PayDate")
        item.InnerText = Format(payment.PayDate, AppState.Session.Co.DateFormat)
        section.AppendChild(item)
        infoY = infoY + Layout.BodyHeight

        item = Document.CreateElement("Department")
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include Department", "0"))
        If include Then infoY = infoY + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        item.InnerText = _
            JobRecord.GetTitle(payment.IdDp, JobType.Department)
        section.AppendChild(item)

        Dim y As Single

        ' Detail rows start by the same rule as in the payroll builder: a fixed offset in envelope
        ' format, otherwise one body row below the taller of the address and identifier blocks.
        If envelope Then
            y = Layout.TopMargin + 185 + Layout.BodyHeight * 7
        ElseIf addressY > infoY Then
            y = addressY + Layout.BodyHeight
        Else
            y = infoY + Layout.BodyHeight
        End If

        item = Document.CreateElement("BeginDate")
        include = CBool(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include Beginning", "0"))
        If include Then y = y + Layout.BodyHeight
        item.SetAttribute("Include", CStr(include))
        item.InnerText = Format(payment.BeginDate, AppState.Session.Co.DateFormat)
        section.AppendChild(item)

        item = Document.CreateElement("EndDate")
        includeEnd = CBool(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include Ending", "0"))
        If includeEnd Then y = y + Layout.BodyHeight
        item.SetAttribute("Include", CStr(includeEnd))
        item.InnerText = Format(payment.EndDate, AppState.Session.Co.DateFormat)
        section.AppendChild(item)

        Document.DocumentElement.AppendChild(section)

        If include Or includeEnd Then
            y = y + Layout.BodyHeight
        End If

        pageNumber = 0
        newPage = True

        ' Job lines come from GetCompanyJobLines instead of the payroll version; the rest of the
        ' job block matches the payroll one.
        If payment.PayByJob Then
            If CBool(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include Job", "0")) Then

                Dim jobLines As List(Of cRxCK_SummaryData.JobLine) = _
                    cRxCK_SummaryData.GetCompanyJobLines(payment)
                If jobLines.Count > 0 Then
                    y = y + CSng(Layout.HeadingHeight * 1.3)

                    For Each jobLine As cRxCK_SummaryData.JobLine In jobLines
                        If newPage Then
                            pageNumber = pageNumber + 1
                            page = Document.CreateElement("Page")
                            page.SetAttribute("Number", CStr(pageNumber))
                            section = Document.CreateElement("Jobs")
                            section.SetAttribute("HoursMap", payment.HoursMap)

                            If pageNumber <> 1 Then
                                y = startY
                            End If

                            newPage = False

                        End If

                        item = Document.CreateElement("Job")
                        item.InnerText = jobLine.IncomeAbbreviation
                        item.SetAttribute("J1", jobLine.J1Abbreviation)
                        item.SetAttribute("J2", jobLine.J2Abbreviation)
                        item.SetAttribute("J3", jobLine.J3Abbreviation)
                        item.SetAttribute("Hours", jobLine.Hours)
                        item.SetAttribute("Rate", jobLine.Rate)
                        item.SetAttribute("Amount", jobLine.Amount)
                        section.AppendChild(item)
                        y = y + Layout.BodyHeight

                        If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                            page.AppendChild(section)
                            Document.DocumentElement.AppendChild(page)
                            newPage = True
                        End If
                    Next
                    If Not newPage Then
                        page.AppendChild(section)
                        Document.DocumentElement.AppendChild(page)
                    End If
                End If
            End If
        End If

        ' Cmps rows take the place of the payroll income rows and carry the same Hours, Rate,
        ' Amount and AmountYTD attributes.
        compLines = cRxCK_SummaryData.GetCompanyCompLines(payment)
        y = y + CSng(Layout.HeadingHeight * 1.3)

        section = Document.CreateElement("Cmps")
        section.SetAttribute("HoursMap", payment.HoursMap)

        For Each compLine In compLines
            If newPage Then
                pageNumber = pageNumber + 1
                page = Document.CreateElement("Page")
                page.SetAttribute("Number", CStr(pageNumber))
                section = Document.CreateElement("Cmps")
                section.SetAttribute("HoursMap", payment.HoursMap)

                If pageNumber <> 1 Then
                    y = startY
                End If

                newPage = False

            End If

            item = Document.CreateElement("Cmp")
            item.InnerText = compLine.Title
            item.SetAttribute("Hours", compLine.Hours)
            item.SetAttribute("Rate", compLine.Rate)
            item.SetAttribute("Amount", compLine.Amount)
            item.SetAttribute("AmountYTD", compLine.AmountYTD)
            section.AppendChild(item)
            y = y + Layout.BodyHeight

            If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                page.AppendChild(section)
                Document.DocumentElement.AppendChild(page)
                newPage = True
            End If
        Next

        y = y + Layout.BodyHeight

        If Not newPage Then
            page.AppendChild(section)
            Document.DocumentElement.AppendChild(page)
        End If

        taxLines = cRxCK_SummaryData.GetCompanyTaxLines(payment)

        ' The list always ends with its Totals line, so a single line means no tax lines and no
        ' tax section.
        If taxLines.Count > 1 Then

            y = y + CSng(Layout.HeadingHeight * 1.3)

            section = Document.CreateElement("Taxs")

            For Each taxLine In taxLines
                If newPage Then
                    pageNumber = pageNumber + 1
                    page = Document.CreateElement("Page")
                    page.SetAttribute("Number", CStr(pageNumber))
                    section = Document.CreateElement("Taxs")

                    If pageNumber <> 1 Then
                        y = startY
                    End If

                    newPage = False

                End If

                item = Document.CreateElement("Tax")
                item.InnerText = taxLine.Title
                item.SetAttribute("Amount", taxLine.Amount)
                item.SetAttribute("AmountYTD", taxLine.AmountYTD)
                section.AppendChild(item)
                y = y + Layout.BodyHeight

                If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                    page.AppendChild(section)
                    Document.DocumentElement.AppendChild(page)
                    newPage = True
                End If
            Next
            y = y + Layout.BodyHeight

            If Not newPage Then
                page.AppendChild(section)
                Document.DocumentElement.AppendChild(page)
            End If
        End If

        ' Pay rows come from GetForm1099PayLines, and their IsCheck and Number attributes are what
        ' AssignCheckNumber updates for AP checks.
        payLines = cRxCK_SummaryData.GetForm1099PayLines(payment)
        y = y + CSng(Layout.HeadingHeight * 1.3)

        section = Document.CreateElement("Pays")

        For Each payLine In payLines
            If newPage Then
                pageNumber = pageNumber + 1
                page = Document.CreateElement("Page")
                page.SetAttribute("Number", CStr(pageNumber))
                section = Document.CreateElement("Pays")

                If pageNumber <> 1 Then
                    y = startY
                End If

                newPage = False

            End If

            item = Document.CreateElement("Pay")
            item.InnerText = payLine.Title
            item.SetAttribute("Number", payLine.Number)
            item.SetAttribute("Amount", payLine.Amount)
            item.SetAttribute("IsCheck", CStr(payLine.IsCheck))
            section.AppendChild(item)
            y = y + Layout.BodyHeight

            If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                page.AppendChild(section)
                Document.DocumentElement.AppendChild(page)
                newPage = True
            End If
        Next

        y = y + Layout.BodyHeight

        If Not newPage Then
            page.AppendChild(section)
            Document.DocumentElement.AppendChild(page)
        End If

        ' Memo sources follow the payroll builder, but with the recipient's CkMemo and the 'Form
        ' 1099' setting names.
        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include Memo", "0")) Then
            text = ""

            Select Case CInt(AppState.Session.Co.GetSetting("Check Options", "Form 1099 Memo Option", "0"))
                Case 0
                    text = ""
                Case 1 '' Config
                    text = AppState.Session.Co.GetSetting("Check Options", "Form 1099 Memo Text", "")
                Case 2 '' Recipient memo
                    text = payee.CkMemo
                Case 3 '' Period
                    text = _
                        Format(payment.BeginDate, AppState.Company.DateFormat) & _
                        " - " & _
                        Format(payment.EndDate, AppState.Company.DateFormat)
            End Select

            If text.Length > 0 Then
                If y + CSng(Layout.HeadingHeight * 1.3) + Layout.BodyHeight * 2 > Layout.BreakPosition - Layout.BodyHeight Then
                    page.AppendChild(section)
                    Document.DocumentElement.AppendChild(page)

                    pageNumber = pageNumber + 1
                    page = Document.CreateElement("Page")
                    page.SetAttribute("Number", CStr(pageNumber))
                    newPage = False

                    If pageNumber <> 1 Then
                        y = startY
                    End If
                End If
                section = Document.CreateElement("Memo")
                section.InnerText = text

                page.AppendChild(section)

                y = y + CSng(Layout.HeadingHeight * 1.3) + Layout.BodyHeight * 2
            End If
        End If

        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include Message", "0")) Then
            text = ""

            Select Case CInt(AppState.Session.Co.GetSetting("Check Options", "Form 1099 Message Option", "0"))
                Case 0
                    text = ""
                Case 1 '' Config
                    text = CheckXmlBuilder.LookupCheckMessage(CkFamily.AP, 0)
                Case 2 '' Recipient notes
                    text = payee.Notes
                Case 3 '' File
                    text = CheckXmlBuilder.LoadCheckMessageFile(CkFamily.AP, 0, "")
            End Select

            ' Sources are 1 the configured AP message, 2 the recipient's notes and 3 the AP
            ' message file. Option 0 or any other value leaves text empty, so nothing is written.
            If text.Length > 0 Then
                section = Document.CreateElement("Msg")

                y = y + CSng(Layout.HeadingHeight * 1.3)

                Dim lines() As String
                Dim lineIndex As Integer

                lines = WrapText(text)

                For lineIndex = 0 To lines.GetUpperBound(0)
                    If newPage Then
                        pageNumber = pageNumber + 1
                        page = Document.CreateElement("Page")
                        page.SetAttribute("Number", CStr(pageNumber))
                        section = Document.CreateElement("Msg")

                        If pageNumber <> 1 Then
                            y = startY
                        End If

                        newPage = False

                    End If

                    item = Document.CreateElement("Line")
                    item.InnerText = lines(lineIndex)
                    section.AppendChild(item)
                    y = y + Layout.BodyHeight

                    If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                        page.AppendChild(section)
                        Document.DocumentElement.AppendChild(page)
                        newPage = True
                    End If
                Next

                y = y + Layout.BodyHeight

            End If
        End If

        ' Closes the last open page the same way the payroll builder does, and LastPage2 again has
        ' a floor of 1.
        If Not newPage Then
            page.AppendChild(section)
            Document.DocumentElement.AppendChild(page)
        End If

        '' set number of pages
        LastPage2 = pageNumber
        If LastPage2 = 0 Then LastPage2 = 1

    End Sub

    ''' <summary>
    ''' Builds the summary for a tax deposit or deduction payment. The header comes from the deposit
    ''' and its DpoRecord, followed by a Payee address block, a Payment section with date and
    ''' number, one Deposit section of amount lines, an optional Memo and a wrapped Msg. Unlike the
    ''' other builders, it opens page 1 before the lines and appends the page to the Document once,
    ''' at the end.
    ''' </summary>
    Private Sub BuildDepositSummary(ByVal idRecord As Integer, ByVal includeZero As Boolean)

        Dim envelope As Boolean, newPage As Boolean = False
        Dim pageNumber As Integer

        Dim depositor As DpoRecord, deposit As TaxDeposit

        Dim line As PaymentLine
        Dim section As XmlElement
        Dim page As XmlElement = Nothing

        '' Setup the deposit object
        deposit = New TaxDeposit(idRecord, True)
        depositor = New DpoRecord(deposit.IdCoDpo)

        '' Setup the Report
        If depositor.TaxDed = TaxDeductionKind.dtx_Tax Then
            ' DpoRecord.TaxDed picks the title setting: tax deposits use the deposit title, and
            ' every other kind uses the deduction payment title.
            ReportTitle = _
                AppState.Company.GetSetting( _
                    "Summary Options", _
                    "Tax Deposit Report Title", _
                    "Deposit Summary")

        Else

            ReportTitle = _
                AppState.Company.GetSetting( _
                    "Summary Options", _
                    "Ded Payment Report Title", _
                    "Payment Summary")
        End If
        ' Filter2 and the one-day period come from the deposit's own title and payment date.
        Filter2 = ": " & deposit.Title
        DateStart2 = deposit.DateOfPayment
        DateEnd2 = deposit.DateOfPayment
        Period = Format(deposit.DateOfPayment, AppState.Session.Co.DateFormat)

        envelope = CBool(AppState.Session.Co.GetSetting("Summary Options", "Format for Envelope", "0"))

        Me.BuildReportXml()
        Me.WriteLayoutXml()
        Me.AddReportPeriod()

        section = Document.CreateElement("Control")
        Dim item As XmlElement = Document.CreateElement("Family")
        item.InnerText = "Deposit"
        section.AppendChild(item)
        item = Document.CreateElement("Envelope")
        item.InnerText = CStr(envelope)
        section.AppendChild(item)
        Document.DocumentElement.AppendChild(section)

        section = Document.CreateElement("Company")
        item = Document.CreateElement("Name")
        item.InnerText = AppState.Session.Co.Name
        section.AppendChild(item)

        Dim text As String
        Dim y As Single, startY As Single

        If envelope Then
            item = Document.CreateElement("Street1")
            item.InnerText = AppState.Session.Co.Address.Street1
            section.AppendChild(item)
            item = Document.CreateElement("Street2")
            item.InnerText = AppState.Session.Co.Address.Street2
            section.AppendChild(item)
            item = Document.CreateElement("City")
            item.InnerText = AppState.Session.Co.Address.City
            section.AppendChild(item)
            item = Document.CreateElement("State")
            item.InnerText = AppState.Session.Co.Address.State
            section.AppendChild(item)
            item = Document.CreateElement("PostalCode")
            item.InnerText = AppState.Session.Co.Address.PostalCode
            section.AppendChild(item)
            item = Document.CreateElement("IncludeCountry")
            item.InnerText = CStr(AppState.Session.Co.Address.IncludeCountry)
            section.AppendChild(item)
            item = Document.CreateElement("Country")
            item.InnerText = AppState.Session.Co.Address.Country
            section.AppendChild(item)

            ' In envelope format detail starts at TopMargin + 185, but later pages restart at
            ' TopMargin itself rather than at the offset start. Without envelope format both
            ' positions are StartPosition.
            y = Layout.TopMargin + 185
            startY = Layout.TopMargin
        Else
            y = Layout.StartPosition
            startY = Layout.StartPosition
        End If

        Document.DocumentElement.AppendChild(section)

        section = Document.CreateElement("Payee")
        item = Document.CreateElement("Name")
        item.InnerText = depositor.Payee
        section.AppendChild(item)

        ' The payee block counts every row, address lines included, in HeadingHeight rather than
        ' BodyHeight. It adds straight into y because this builder has no separate identifier
        ' column.
        y = y + Layout.HeadingHeight

        item = Document.CreateElement("Street1")
        item.InnerText = depositor.Address.Street1
        section.AppendChild(item)
        If depositor.Address.Street1.Trim.Length > 0 Then
            y = y + Layout.HeadingHeight
        End If

        item = Document.CreateElement("Street2")
        item.InnerText = depositor.Address.Street2
        section.AppendChild(item)
        If depositor.Address.Street2.Trim.Length > 0 Then
            y = y + Layout.HeadingHeight
        End If

        item = Document.CreateElement("City")
        item.InnerText = depositor.Address.City
        section.AppendChild(item)

        item = Document.CreateElement("State")
        item.InnerText = depositor.Address.State
        section.AppendChild(item)

        item = Document.CreateElement("PostalCode")
        item.InnerText = depositor.Address.PostalCode
        section.AppendChild(item)
        y = y + Layout.HeadingHeight

        item = Document.CreateElement("IncludeCountry")
        item.InnerText = CStr(depositor.Address.IncludeCountry)
        section.AppendChild(item)

        item = Document.CreateElement("Country")
        item.InnerText = depositor.Address.Country
        section.AppendChild(item)
        If depositor.Address.IncludeCountry And depositor.Address.Country.Trim.Length > 0 Then
            y = y + Layout.HeadingHeight
        End If

        ' Envelope format leaves three body rows below the address instead of one.
        If envelope Then
            y = y + Layout.BodyHeight * 3
        Else
            y = y + Layout.BodyHeight
        End If

        Document.DocumentElement.AppendChild(section)

        section = Document.CreateElement("Payment")
        item = Document.CreateElement("Date")
        item.InnerText = Format(deposit.DateOfPayment, AppState.Session.Co.DateFormat)
        section.AppendChild(item)
        y = y + Layout.BodyHeight

        ' Number shows the depositor's direct-deposit account when DD is active, the EFTPS
        ' reference when EFTPS is active, and otherwise the check number. Only the check branch
        ' sets IsCheck 'True', which marks the node AssignCheckNumber rewrites.
        item = Document.CreateElement("Number")
        If deposit.DDIsActive Then
            item.SetAttribute("Label", "Direct Deposit Account:")
            item.SetAttribute("IsCheck", CStr(False))
            item.InnerText = depositor.DDAccount
            section.AppendChild(item)
        ElseIf deposit.EFTPSIsActive Then
            item.SetAttribute("Label", "EFTPS Reference:")
            item.SetAttribute("IsCheck", CStr(False))
            item.InnerText = deposit.EFTPSNumber
        Else
            ' A stored check number of -1 prints 'None' and -2 prints the EFTPS number; any other
            ' value prints as it is.
            If deposit.CheckNumber = -1 Then
                text = "None"
            ElseIf deposit.CheckNumber = -2 Then
                text = deposit.EFTPSNumber
            Else
                text = CStr(deposit.CheckNumber)
            End If
            item.SetAttribute("Label", "Check Number:")
            item.SetAttribute("IsCheck", CStr(True))
            item.InnerText = text
        End If

        y = y + Layout.BodyHeight * 2
        section.AppendChild(item)


        Document.DocumentElement.AppendChild(section)

        'assume everything fits on one page
        pageNumber = 1
        ' Page 1 is created here with newPage False, so the first line does not open another page.
        page = Document.CreateElement("Page")
        page.SetAttribute("Number", CStr(pageNumber))
        newPage = False

        section = Document.CreateElement("Deposit")
        section.SetAttribute("Title", depositor.Title)

        y = y + Layout.BodyHeight

        For Each line In deposit.LineAL
            If newPage Then
                pageNumber = pageNumber + 1
                page = Document.CreateElement("Page")
                page.SetAttribute("Number", CStr(pageNumber))
                section = Document.CreateElement("Deposit")

                If pageNumber <> 1 Then
                    y = startY
                End If

                newPage = False

            End If

            ' Lines with a zero amount are written only when ReportIfZero is set, and skipped
            ' lines add no height. Amounts use the '0.00' format, so 125.5 becomes 125.50.
            If (line.Amount <> 0) Or (line.ReportIfZero = True) Then
                item = Document.CreateElement("Line")
                item.SetAttribute("Title", line.Title)
                item.SetAttribute("IsRefund", CStr(line.IsRefund))
                item.InnerText = Format(line.Amount, "0.00")
                section.AppendChild(item)
                y = y + Layout.BodyHeight

                If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                    page.AppendChild(section)
                    Document.DocumentElement.AppendChild(page)
                    newPage = True
                End If
            End If
        Next

        ' The payment total goes on the last Deposit section as an attribute, after all lines, and
        ' that section is appended to the current page.
        section.SetAttribute("Amount", Format(deposit.PaymentAmount, "0.00"))
        y = y + Layout.BodyHeight * 2
        page.AppendChild(section)

        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Payment Include Memo", "0")) Then

            ' The memo source is chosen per depositor: 1 its configured memo, 2 the company FEIN,
            ' 3 and 4 account numbers from clsCoState.GetAccountUI for the UI or WH selection. Any
            ' other value writes no memo.
            Select Case depositor.CheckMemoOption
                Case 1 '' Config
                    text = depositor.CheckMemo
                Case 2 '' FEIN
                    text = AppState.Company.GetSetting("Federal", "EIN", "")
                Case 3 '' UI Number
                    text = clsCoState.GetAccountUI(depositor.CheckMemoUI)
                Case 4 '' WH Number
                    text = clsCoState.GetAccountUI(depositor.CheckMemoWH)
                Case Else
                    text = ""
            End Select

            If text.Length > 0 Then
                section = Document.CreateElement("Memo")
                section.InnerText = text
                page.AppendChild(section)

                y = y + Layout.BodyHeight * 2
            End If
        End If

        If CBool(AppState.Session.Co.GetSetting("Summary Options", "Payment Include Message", "0")) Then
            text = ""

            ' The message source is chosen per depositor: 1 looks up the configured message for
            ' the Tax or Ded family by depositor id, 2 reads the depositor's message file. Other
            ' values leave text empty.
            Select Case depositor.MsgOption
                Case 0
                    text = ""
                Case 1 '' Config
                    If depositor.TaxDed = TaxDeductionKind.dtx_Tax Then
                        text = CheckXmlBuilder.LookupCheckMessage(CkFamily.Tax, depositor.Id)
                    Else
                        text = CheckXmlBuilder.LookupCheckMessage(CkFamily.Ded, depositor.Id)
                    End If
                Case 2 '' File
                    text = CheckXmlBuilder.LoadCheckMessageFile(CkFamily.Ded, depositor.Id, depositor.MsgFile)
            End Select

            If text.Length > 0 Then
                section = Document.CreateElement("Msg")

                y = y + CSng(Layout.HeadingHeight * 1.3)
                '' the message requires word wrapping

                Dim lines() As String
                Dim lineIndex As Integer

                lines = WrapText(text)

                For lineIndex = 0 To lines.GetUpperBound(0)

                    If newPage Then
                        pageNumber = pageNumber + 1
                        page = Document.CreateElement("Page")
                        page.SetAttribute("Number", CStr(pageNumber))
                        section = Document.CreateElement("Msg")

                        If pageNumber <> 1 Then
                            y = startY
                        End If

                        newPage = False

                    End If

                    item = Document.CreateElement("Line")
                    item.InnerText = lines(lineIndex)
                    section.AppendChild(item)
                    y = y + Layout.BodyHeight

                    If y + Layout.BodyHeight > (Layout.BreakPosition - Layout.BodyHeight) Then
                        page.AppendChild(section)
                        Document.DocumentElement.AppendChild(page)
                        newPage = True
                    End If

                Next

                y = y + Layout.BodyHeight

                ' If the last message line closed a page, that page and section are already in the
                ' Document. Otherwise the Msg section is added here and the page is appended
                ' below.
                If Not newPage Then
                    page.AppendChild(section)
                End If

            End If

        End If

        ' The open page is appended here. If a page break already appended it, this only moves it
        ' to the end.
        Document.DocumentElement.AppendChild(page)

        LastPage2 = pageNumber
        If LastPage2 = 0 Then LastPage2 = 1

    End Sub

    ''' <summary>
    ''' Splits text into lines that fit the usable width, measured with the body font on a Graphics
    ''' object taken from the primary window, and keeps explicit line breaks. Each returned line
    ''' ends with the space added after every word, and a line that ended on a break keeps its CR
    ''' LF. The returned array always has at least one element.
    ''' </summary>
    Private Function WrapText(ByVal text As String) As String()

        Dim lineBreak As String = vbCrLf, lineBreakSpace As String = vbCrLf & " ", lines() As String

        Dim wordIndex As Integer, lineIndex As Integer, canvas As Graphics
        Dim width As Single, usableWidth As Single
        Dim current As String = ""

        'replace carriage returns with carriage return plus a space to prevent
        'phrases run consecutively to produce false line breaks

        text = Replace(text, lineBreak, lineBreakSpace)

        'split full string into words (with spaces)
        Dim words() As String = Split(text, " ")

        'find out usable width
        usableWidth = Layout.UsableWidth - 50

        'get the graphics canvas
        canvas = Graphics.FromHwnd(AppState.Session.fPrimary.Handle)

        'loop through the words and save confirmed strings into array
        lineIndex = -1
        ' lines starts with one empty slot and lineIndex at -1, so the first saved line fills slot
        ' 0, and an input that saves nothing still returns a one-element array.
        ReDim lines(0)

        For wordIndex = 0 To UBound(words)

            ' The first word is taken without measuring, so the first line always holds at least
            ' one word, even a word wider than the limit.
            If wordIndex = 0 Then
                current = words(0) & " "
            Else
                'keep adding to the end of the current string one word at a time to
                'see if it goes over the line
                width = canvas.MeasureString((current & words(wordIndex)), Layout.BodyFont).Width
                ' The check measures the current line plus the next word without its trailing
                ' space. On overflow the current line is saved and the word starts the next one.
                ' Example: with a 400 limit, 'Please review ' plus 'your' measuring 420 saves
                ' 'Please review ' and starts 'your '.
                If width > usableWidth Then
                    'save the string in the array and create a new string
                    lineIndex = lineIndex + 1
                    ReDim Preserve lines(lineIndex)
                    lines(lineIndex) = current
                    current = ""
                End If
                current = current & words(wordIndex) & " "
            End If

            'check to see if carriage returns are coded in word
            If Right(words(wordIndex), 2) = lineBreak Then
                'save the string in the array and create a new string
                lineIndex = lineIndex + 1
                ' A word ending in CR LF closes the line after it has been added. Example: 'Thanks
                ' for' CR LF 'your help' becomes 'Thanks for' CR LF ' your help' and splits into
                ' Thanks, for plus CR LF, your, help, giving the lines 'Thanks for' CR LF ' ' and
                ' 'your help '.
                ReDim Preserve lines(lineIndex)
                lines(lineIndex) = current
                current = ""
            End If
        Next

        canvas.Dispose()

        'grab the last string if overflow didn't happen
        If Not current.Length = 0 Then
            ' Whatever remains after the last word becomes the final line. It is empty only when
            ' the text ended on an explicit break, and then nothing more is added.
            lineIndex = lineIndex + 1
            ReDim Preserve lines(lineIndex)
            lines(lineIndex) = current
        End If

        'return the new array
        WrapText = lines

    End Function

#End Region

End Class

End Namespace
