' Reads and writes per-report settings in the aRpSetting table of the company database, builds the
' report's XML description and posts it to the remote service, and handles the display toolbar's
' print, post and help clicks. Settings rows are keyed by identifier, state, reference, quarter
' and key: the instance methods take those from the report's own fields, with MaxRows serving as
' the quarter, while the shared overloads take them as arguments, and the Default variants use a
' fixed State '**', IdRef 0, Quarter 6 key. The XML is built in steps: BuildReportXml creates a
' fresh Document, then AddCompanyElement, AddOutputTypes and AddReportPeriod append sections to
' its root, and SaveReport sends the finished Document. The date prompt and the date presets set
' the start, end, period text and quarter, and both the settings lookups and the report period
' section read these. The SQL here runs through the one shared
' AppState.Session2.CompanyFormats.Cmd command, and each call overwrites its CommandText.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Drawing.Printing
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Partial Friend MustInherit Class ReportPrinterBase

    ' Form Variables *********************************************************

    ' PSR Variables / Settings ***********************************************
    Protected AllowShading As Boolean

    ' Post Variables

    ' Print Variables
    Protected IsPreset As Boolean

    ' Display Variables
    Protected DisplayRequested As Boolean

    ' Employee Selection Variables

#Region " Routines"

    ''' <summary>
    ''' Sends the current Document to the remote service as a cReport and returns the service's
    ''' result code. BuildReportXml and the Add methods must have filled Document first, because
    ''' RpXML takes it as it stands. The company GUID comes from the "Identification"/"Remote GUID"
    ''' company setting, and the title matches the one BuildReportXml writes.
    ''' </summary>
    Protected Function SaveReport() As RenbeTix.PSR.Result

        Dim liResult As RenbeTix.PSR.Result
        Dim loReport As New RenbeTix.About.PSR.cReport

        loReport.CoGUID = New Guid(AppState.Session2.CompanyFormats.GetSetting("Identification", "Remote GUID", ""))
        loReport.CoName = AppState.Session2.CompanyFormats.Name
        ' The company name is cut to its first 50 characters, so a 62-character name is sent as
        ' characters 1 to 50, and shorter names pass unchanged.
        If loReport.CoName.Length > 50 Then
            loReport.CoName = loReport.CoName.Substring(0, 50)
        End If
        loReport.IsProcessed = False
        loReport.CustomerNo = RenbeTix.AppSession.CurrentUser.CustomerNo
        loReport.Identifier = CInt(Identifier2)
        ' The year comes from the settings store, not from DateStart2 or DateEnd2.
        loReport.Year = CInt(AppState.Session2.SettingsStore.Year)
        loReport.Filter = Filter
        loReport.Period = Period
        loReport.PageCount = LastPage2
        loReport.Title = ReportTitle & Filter2
        loReport.RpXML = Document

        ' Retries the save while the service reports a dead session. Each time, the cached user
        ' flag is cleared and CurrentUserIsValid is asked again, and a failed revalidation ends
        ' the loop with Failed. Any other result, success or not, leaves the loop at once and is
        ' returned unchanged.
        Do
            liResult = RenbeTix.AppSession.Service.Rp_Save(loReport)
            If liResult <> RenbeTix.PSR.Result.SessionDead Then
                Exit Do
            End If
            RenbeTix.AppSession.CurrentUserValid = False
            If Not RenbeTix.AppSession.CurrentUserIsValid() Then
                liResult = RenbeTix.PSR.Result.Failed
                Exit Do
            End If
        Loop

        Return liResult

    End Function

    ''' <summary>
    ''' Reads one setting for this report, keyed by Identifier2, State2, IdRef, MaxRows (as the
    ''' Quarter column) and psKey. MaxRows holds whatever quarter PromptDates, SetDates or
    ''' SetDatesAndPrinter last set, so the dates decide which quarter's row is read.
    ''' </summary>
    Protected Function ReadSetting(ByVal psKey As String, ByVal psDefault As String) As String

        Dim lsValue As String

        Try
            ' Quotes in State2 and psKey are doubled so they stay inside their SQL string
            ' literals, while IdRef and MaxRows are numbers joined in directly.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Value FROM aRpSetting WHERE Identifier = " & CInt(Identifier2) & _
                " AND State = '" & Replace(State2, "'", "''") & "' AND IdRef = " & IdRef & _
                " AND Quarter = " & MaxRows & " AND [Key] = '" & Replace(psKey, "'", "''") & "'"
            lsValue = CStr(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())
            ' When no row matches, ExecuteScalar returns Nothing and the method returns psDefault.
            ' A row holding an empty Value returns "", which keeps a stored blank apart from a
            ' missing setting. The Is Nothing test must come first, because in Visual Basic
            ' Nothing also compares equal to "".
            If lsValue Is Nothing Then
                Return psDefault
            ElseIf lsValue = "" Then
                Return ""
            End If
            Return lsValue
        Catch exc As Exception
            Return psDefault
        End Try

    End Function

    ''' <summary>
    ''' Shared form of ReadSetting for callers without a report instance: the identifier, state,
    ''' reference and quarter are passed in, and missing, empty and failing lookups behave as in the
    ''' instance version.
    ''' </summary>
    Public Shared Function ReadSetting(ByVal peIdentifier As cEnum.RpIdentifier, ByVal psState As String, ByVal piIdRef As Integer, ByVal piQuarter As Integer, ByVal psKey As String, ByVal psDefault As String) As String

        Dim lsValue As String

        Try
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Value FROM aRpSetting WHERE Identifier = " & CInt(peIdentifier) & _
                " AND State = '" & Replace(psState, "'", "''") & "' AND IdRef = " & piIdRef & _
                " AND Quarter = " & piQuarter & " AND [Key] = '" & Replace(psKey, "'", "''") & "'"
            lsValue = CStr(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())
            If lsValue Is Nothing Then
                Return psDefault
            ElseIf lsValue = "" Then
                Return ""
            End If
            Return lsValue
        Catch exc As Exception
            Return psDefault
        End Try

    End Function

    ''' <summary>
    ''' Reads the default row for this report's Identifier2, the one stored under State '**', IdRef
    ''' 0 and Quarter 6, whatever the current state, reference or dates. Missing, empty and failing
    ''' lookups give the same results as in ReadSetting.
    ''' </summary>
    Protected Function ReadDefaultSetting(ByVal psKey As String, ByVal psDefault As String) As String

        Dim lsValue As String

        Try
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Value FROM aRpSetting WHERE Identifier = " & CInt(Identifier2) & _
                " AND State = '**' AND IdRef = 0 AND Quarter = " & 6 & _
                " AND [Key] = '" & Replace(psKey, "'", "''") & "'"
            lsValue = CStr(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())
            If lsValue Is Nothing Then
                Return psDefault
            ElseIf lsValue = "" Then
                Return ""
            End If
            Return lsValue
        Catch exc As Exception
            Return psDefault
        End Try

    End Function

    ''' <summary>
    ''' Shared form of ReadDefaultSetting that takes the identifier explicitly; it reads the same
    ''' State '**', IdRef 0, Quarter 6 row.
    ''' </summary>
    Public Shared Function ReadDefaultSetting(ByVal peIdentifier As cEnum.RpIdentifier, ByVal psKey As String, ByVal psDefault As String) As String

        Dim lsValue As String

        Try
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Value FROM aRpSetting WHERE Identifier = " & CInt(peIdentifier) & _
                " AND State = '**' AND IdRef = 0 AND Quarter = " & 6 & _
                " AND [Key] = '" & Replace(psKey, "'", "''") & "'"
            lsValue = CStr(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())
            If lsValue Is Nothing Then
                Return psDefault
            ElseIf lsValue = "" Then
                Return ""
            End If
            Return lsValue
        Catch exc As Exception
            Return psDefault
        End Try

    End Function

    ''' <summary>
    ''' Inserts or updates one setting for this report under the same key fields ReadSetting uses,
    ''' so ReadSetting returns a value written here for the same key while State2, IdRef and MaxRows
    ''' stay unchanged. Database errors are not caught and reach the caller.
    ''' </summary>
    Protected Sub WriteSetting(ByVal psKey As String, ByVal psValue As String)

        Dim liId As Integer
        Dim lsValue As String = psValue

        ' The value goes through cGen.DblApostrophe only when it contains an apostrophe, while the
        ' key and state are quoted with Replace inside the SQL itself.
        If lsValue.IndexOf("'") <> -1 Then
            lsValue = cGen.DblApostrophe(psValue)
        End If

        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id FROM aRpSetting WHERE Identifier = " & CInt(Identifier2) & _
            " AND State = '" & Replace(State2, "'", "''") & "' AND IdRef = " & IdRef & _
            " AND Quarter = " & MaxRows & " AND [Key] = '" & Replace(psKey, "'", "''") & "'"
        ' A missing row makes ExecuteScalar return Nothing, which CInt turns into 0 and so selects
        ' the INSERT branch; an existing row's Id selects the UPDATE.
        liId = CInt(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())

        If liId > 0 Then
            ' The update matches on the row Id alone and changes only Value, leaving the key
            ' columns as they are.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "UPDATE aRpSetting SET [Value] = '" & lsValue & "' WHERE Id =" & liId
        Else
            AppState.Session2.CompanyFormats.Cmd.CommandText = "INSERT INTO aRpSetting (Identifier, State, IdRef, Quarter, [Key], [Value]) VALUES (" & _
                CInt(Identifier2) & ", '" & Replace(State2, "'", "''") & "', " & IdRef & ", " & MaxRows & _
                ", '" & Replace(psKey, "'", "''") & "', '" & lsValue & "')"
        End If

        AppState.Session2.CompanyFormats.Cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Shared form of WriteSetting with every key field passed in; it uses the same
    ''' select-then-update-or-insert steps, and errors likewise reach the caller.
    ''' </summary>
    Public Shared Sub WriteSetting(ByVal peIdentifier As cEnum.RpIdentifier, ByVal psState As String, ByVal piIdRef As Integer, ByVal piQuarter As Integer, ByVal psKey As String, ByVal psValue As String)

        Dim liId As Integer
        Dim lsValue As String = psValue

        If lsValue.IndexOf("'") <> -1 Then
            lsValue = cGen.DblApostrophe(psValue)
        End If

        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id FROM aRpSetting WHERE Identifier = " & CInt(peIdentifier) & _
            " AND State = '" & Replace(psState, "'", "''") & "' AND IdRef = " & piIdRef & _
            " AND Quarter = " & piQuarter & " AND [Key] = '" & Replace(psKey, "'", "''") & "'"
        liId = CInt(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())

        If liId > 0 Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = "UPDATE aRpSetting SET [Value] = '" & lsValue & "' WHERE Id =" & liId
        Else
            AppState.Session2.CompanyFormats.Cmd.CommandText = "INSERT INTO aRpSetting (Identifier, State, IdRef, Quarter, [Key], [Value]) VALUES (" & _
                CInt(peIdentifier) & ", '" & Replace(psState, "'", "''") & "', " & piIdRef & ", " & piQuarter & _
                ", '" & Replace(psKey, "'", "''") & "', '" & lsValue & "')"
        End If

        AppState.Session2.CompanyFormats.Cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Writes the default row that ReadDefaultSetting reads, using the fixed State '**', IdRef 0
    ''' and Quarter 6 key for both the lookup and any insert.
    ''' </summary>
    Public Shared Sub WriteDefaultSetting(ByVal peIdentifier As cEnum.RpIdentifier, ByVal psKey As String, ByVal psValue As String)

        Dim liId As Integer
        Dim lsValue As String = psValue

        If lsValue.IndexOf("'") <> -1 Then
            lsValue = cGen.DblApostrophe(psValue)
        End If

        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id FROM aRpSetting WHERE Identifier = " & CInt(peIdentifier) & _
            " AND State = '**' AND IdRef = 0 AND Quarter = " & 6 & _
            " AND [Key] = '" & Replace(psKey, "'", "''") & "'"
        liId = CInt(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())

        If liId > 0 Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = "UPDATE aRpSetting SET [Value] = '" & lsValue & "' WHERE Id =" & liId
        Else
            AppState.Session2.CompanyFormats.Cmd.CommandText = "INSERT INTO aRpSetting (Identifier, State, IdRef, Quarter, [Key], [Value]) VALUES (" & _
                CInt(peIdentifier) & ", '**', 0, " & 6 & _
                ", '" & Replace(psKey, "'", "''") & "', '" & lsValue & "')"
        End If

        AppState.Session2.CompanyFormats.Cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Print button handler on bf_Display; the base version only calls PrintReport, and it is
    ''' overridable so a report can replace that.
    ''' </summary>
    Protected Overridable Sub DoPrint() Handles bf_Display.ClickPrint

        PrintReport()

    End Sub

    ''' <summary>
    ''' Post button handler: after AppSession.Init, posting goes ahead only if the current user is
    ''' valid, and an invalid user gets no message at all.
    ''' </summary>
    Protected Overridable Sub DoPost() Handles bf_Display.ClickPost

        Dim bpResultMessage As Boolean
        Dim lsMsg As String
        Dim liRslt As RenbeTix.PSR.Result

        ' // Setup (Do security check, establish remote connection)
        RenbeTix.AppSession.Init()

        ' // Secure/Connect
        bpResultMessage = RenbeTix.AppSession.CurrentUserIsValid
        If bpResultMessage = True Then

            ' The message starts with the period on its own line, then the title and filter padded
            ' to at least 60 characters and a blank line, and each outcome appends its own status
            ' line.
            lsMsg = Period & vbNewLine
            lsMsg = lsMsg & ReportTitle & Filter2
            lsMsg = lsMsg.PadRight(60) & vbNewLine & vbNewLine

            liRslt = SaveReport()
            ' AddedOK and NotAvailable each show their own message and return. Every other result
            ' code, including Failed from an abandoned session retry, falls through to the generic
            ' failure message.
            If liRslt = RenbeTix.PSR.Result.AddedOK Then
                lsMsg = lsMsg & "Posted Successfully."
                MessageBox.Show(lsMsg, "Post Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            ElseIf liRslt = RenbeTix.PSR.Result.NotAvailable Then
                lsMsg = lsMsg & "This report can no longer be posted."
                MessageBox.Show(lsMsg, "Post Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            lsMsg = lsMsg & "Posting Process Failed!"
            MessageBox.Show(lsMsg, "Post Report", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    Protected Sub ShowHelp() Handles bf_Display.ClickHelp

        cGen.ShowHelpTopic(AppState.Session2.fPrimary, HelpTopic)

    End Sub

    ''' <summary>
    ''' Writes only the ReportData element of Document, preceded by an XML declaration, to
    ''' psFileName. Document must contain a ReportData element somewhere, because SelectSingleNode
    ''' returns Nothing otherwise and WriteTo then fails. Passing Nothing as the encoding makes
    ''' XmlTextWriter use UTF-8.
    ''' </summary>
    Protected Sub SaveReportData(ByVal psFileName As String)

        Dim bfTfrXml As XmlTextWriter

        bfTfrXml = New XmlTextWriter(psFileName, Nothing)
        Try
            bfTfrXml.WriteStartDocument()
            Document.SelectSingleNode("//ReportData").WriteTo(bfTfrXml)
        Finally
            ' Closing in Finally releases the file even when the write fails.
            bfTfrXml.Close()
        End Try

    End Sub

    Protected Sub SaveReportToDesktop()

        Try
            ' Saves the whole Document as Rp.XML on the user's desktop, replacing any earlier
            ' file; every error is swallowed so the caller is never interrupted.
            Document.Save(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Rp.XML")
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Shows the date-range dialog, built from Identifier2, the allowable and default dates and the
    ''' optional printer name. On OK it copies the chosen start, end, display text and quarter into
    ''' the report and returns OK. On any other dialog result it returns Cancel and leaves those
    ''' fields as they were.
    ''' </summary>
    Protected Function PromptDates(Optional ByVal psPrinter As String = "") As DialogResult

        Dim bfDateRange As frmRxDates

        bfDateRange = New frmRxDates(Identifier2, AllowableDates2, DefaultDates2, psPrinter)

        ' // Pass the FormReport identifier (to setup allowable date range)
        If bfDateRange.ShowDialog() = DialogResult.OK Then

            DateStart2 = bfDateRange.DateStart
            DateEnd2 = bfDateRange.DateEnd
            Period = bfDateRange.DateString
            ' MaxRows holds the quarter of the end date and serves as the Quarter key in
            ' ReadSetting and WriteSetting, so the instance settings follow the end date's
            ' quarter.
            MaxRows = cGen.Quarter(bfDateRange.DateEnd)

            PromptDates = DialogResult.OK

        Else

            PromptDates = DialogResult.Cancel

        End If

    End Function

    ''' <summary>
    ''' Sets the range without a dialog; unlike PromptDates it leaves Period unchanged, so the
    ''' display text must be set separately.
    ''' </summary>
    Public Sub SetDates(ByVal psDateStart As DateTime, ByVal psDateEnd As DateTime)

        DateStart2 = psDateStart
        DateEnd2 = psDateEnd
        ' The quarter comes from the end date's month and becomes the settings key, as in
        ' PromptDates.
        MaxRows = cGen.Quarter(DateEnd2.Month)

    End Sub

    ''' <summary>
    ''' Presets everything a print needs so the report can run without prompting: the dates, the
    ''' period text, the quarter and the printer settings on Document2, plus the flags that mark the
    ''' dates and printer as set and a print as pending.
    ''' </summary>
    Protected Sub SetDatesAndPrinter(ByVal psDateStart As DateTime, ByVal psDateEnd As DateTime, ByVal psDateString As String, ByVal saPS As PrinterSettings)

        DateStart2 = psDateStart
        DateEnd2 = psDateEnd
        Period = psDateString
        MaxRows = cGen.Quarter(DateEnd2.Month)

        Document2.PrinterSettings = saPS
        IsPreset = True

        ' // Default settings that most reports will always have True
        HasDatesSet = True
        HasPrinterSet = True
        PrintLabelRequested = False
        DisplayRequested = False
        IsPrintPending = True

    End Sub

    ''' <summary>
    ''' Opens the employee selector as a non-modal MDI child of the main form and returns at once.
    ''' The selector gets the report identifier and date range, and its ShowInactive, ShowArchive
    ''' and ShowPrintPost options are taken from IsInitialized, IsPrinted and IsClosing in that
    ''' order. The new form replaces any reference EmSelect held before.
    ''' </summary>
    Protected Sub ShowEmSelector()

        EmSelect = New frmRxEmSel
        EmSelect.MdiParent = AppState.MainForm
        EmSelect.Identifier = Identifier2

        EmSelect.DateStart = DateStart2
        EmSelect.DateEnd = DateEnd2

        EmSelect.ShowInactive = IsInitialized
        EmSelect.ShowArchive = IsPrinted
        EmSelect.ShowPrintPost = IsClosing

        EmSelect.Show()

    End Sub

    ''' <summary>
    ''' Works like ShowEmSelector but opens frmRxRcSel, which is kept in RcSelect and fed the same
    ''' identifier, dates and flags.
    ''' </summary>
    Protected Sub ShowRcSelector()

        RcSelect = New frmRxRcSel
        RcSelect.MdiParent = AppState.MainForm
        RcSelect.Identifier = Identifier2

        RcSelect.DateStart = DateStart2
        RcSelect.DateEnd = DateEnd2

        RcSelect.ShowInactive = IsInitialized
        RcSelect.ShowArchive = IsPrinted
        RcSelect.ShowPrintPost = IsClosing

        RcSelect.Show()

    End Sub

    ' PSR Post Data (XML) ****************************************************
    Protected Sub BuildReportXml()

        ' Replaces any earlier Document with a fresh one whose Report root holds the Identifier,
        ' Title, Permission and IsForm elements. It must therefore run before AddCompanyElement,
        ' AddOutputTypes and AddReportPeriod, which append their sections to that root.
        Dim tmpDeclaration As XmlDeclaration
        Dim tmpElement As XmlElement
        Dim tmpRoot As XmlElement

        ' // Create XmlDocument (using basic root node)
        Document = New System.Xml.XmlDocument()
        ' LoadXml yields the Report root with Identifier as its first child, and every later
        ' element is appended after it.
        Document.LoadXml("<Report><Identifier>" & CInt(Identifier2) & "</Identifier></Report>")

        ' // Create XML declaration section
        tmpDeclaration = Document.CreateXmlDeclaration("1.0", "UTF-8", Nothing)

        ' // Add the XML declaration to Document
        tmpRoot = Document.DocumentElement
        ' Inserting the declaration before the root keeps it first in both the saved and the
        ' posted XML.
        Document.InsertBefore(tmpDeclaration, tmpRoot)

        ' // Create a Title and add to the Document XmlDoc
        tmpElement = Document.CreateElement("Title")
        tmpElement.InnerText = ReportTitle & Filter2
        tmpRoot.AppendChild(tmpElement)

        ' // Create a Permission and add to the Document XmlDoc
        tmpElement = Document.CreateElement("Permission")
        tmpElement.InnerText = CanChangeLayout.ToString
        tmpRoot.AppendChild(tmpElement)

        ' // Create an Attribute for Forms and add to the Document XmlDoc
        tmpElement = Document.CreateElement("IsForm")
        tmpElement.InnerText = IsForm.ToString
        tmpRoot.AppendChild(tmpElement)

        ' The five form-only elements appear only when IsForm is True, in the order AllowShading,
        ' AllowPrintOptions, AllowPreaddressed, AllowFormOffsets, FormAsWorksheet.
        If IsForm = True Then

            ' // We store these options in the report template xml.

            ' // Create AllowShading and add to the Document XmlDoc
            tmpElement = Document.CreateElement("AllowShading")
            ' Because Option Strict is Off, the Boolean AllowShading converts implicitly to the
            ' text "True" or "False".
            tmpElement.InnerText = AllowShading
            tmpRoot.AppendChild(tmpElement)

        End If

        If IsForm = True Then
            ' // Create AllowPrintOptions and add to the Document XmlDoc
            tmpElement = Document.CreateElement("AllowPrintOptions")
            tmpElement.InnerText = AllowPrintOptions
            tmpRoot.AppendChild(tmpElement)

        End If

        If IsForm = True Then
            ' // Create AllowPreaddressed and add to the Document XmlDoc
            tmpElement = Document.CreateElement("AllowPreaddressed")
            tmpElement.InnerText = AllowPreaddressed
            tmpRoot.AppendChild(tmpElement)

        End If

        If IsForm = True Then
            ' // Create AllowFormOffset and add to the Document XmlDoc
            tmpElement = Document.CreateElement("AllowFormOffsets")
            tmpElement.InnerText = AllowFormOffsets
            tmpRoot.AppendChild(tmpElement)

        End If

        If IsForm = True Then
            ' // Create FormAsWorksheet and add to the Document XmlDoc
            tmpElement = Document.CreateElement("FormAsWorksheet")
            tmpElement.InnerText = FormAsWorksheet
            tmpRoot.AppendChild(tmpElement)

        End If

        ' ChangeOrientation is written only when nonzero, so a zero value leaves the element out
        ' rather than writing 0.
        If ChangeOrientation <> 0 Then
            ' // Create ChangeOrientation and add to the Document XmlDoc
            tmpElement = Document.CreateElement("ChangeOrientation")
            tmpElement.InnerText = ChangeOrientation
            tmpRoot.AppendChild(tmpElement)

        End If

    End Sub

    ''' <summary>
    ''' Appends a Company section to the root. Name is always included, the seven address elements
    ''' only when pbShowAddress is True, and FEIN, UseSSAN and SSAN only when pbShowTaxes is True.
    ''' The section is attached to the root only after all its children are built.
    ''' </summary>
    Protected Sub AddCompanyElement(Optional ByVal pbShowAddress As Boolean = False, Optional ByVal pbShowTaxes As Boolean = False)

        Dim tmpCompanyElement As XmlElement
        Dim tmpInfoElement As XmlElement

        ' // Create a Company and add to the Document XmlDoc
        tmpCompanyElement = Document.CreateElement("Company")
        tmpInfoElement = Document.CreateElement("Name")
        tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.Name
        tmpCompanyElement.AppendChild(tmpInfoElement)

        If pbShowAddress = True Then

            ' // Create an Address and add to the Document XmlDoc
            tmpInfoElement = Document.CreateElement("Street1")
            tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.Address.Street1
            tmpCompanyElement.AppendChild(tmpInfoElement)

            tmpInfoElement = Document.CreateElement("Street2")
            tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.Address.Street2
            tmpCompanyElement.AppendChild(tmpInfoElement)

            tmpInfoElement = Document.CreateElement("State")
            tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.Address.State
            tmpCompanyElement.AppendChild(tmpInfoElement)

            tmpInfoElement = Document.CreateElement("City")
            tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.Address.City
            tmpCompanyElement.AppendChild(tmpInfoElement)

            tmpInfoElement = Document.CreateElement("PostalCode")
            tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.Address.PostalCode
            tmpCompanyElement.AppendChild(tmpInfoElement)

            tmpInfoElement = Document.CreateElement("IncludeCountry")
            tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.Address.IncludeCountry
            tmpCompanyElement.AppendChild(tmpInfoElement)

            tmpInfoElement = Document.CreateElement("Country")
            tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.Address.Country
            tmpCompanyElement.AppendChild(tmpInfoElement)

        End If

        If pbShowTaxes = True Then

            ' // Create EIN and SSAN and add to the Document XmlDoc
            tmpInfoElement = Document.CreateElement("FEIN")
            tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.GetSetting("Federal", "EIN", "")
            tmpCompanyElement.AppendChild(tmpInfoElement)

            tmpInfoElement = Document.CreateElement("UseSSAN")
            ' CBool turns the stored flag text into a Boolean, and the default "0" passed to
            ' GetSetting gives False.
            tmpInfoElement.InnerText = CBool(AppState.Session2.CompanyFormats.GetSetting("Federal", "Use SSAN", "0"))
            tmpCompanyElement.AppendChild(tmpInfoElement)

            tmpInfoElement = Document.CreateElement("SSAN")
            tmpInfoElement.InnerText = AppState.Session2.CompanyFormats.GetSetting("Federal", "SSAN", "")
            tmpCompanyElement.AppendChild(tmpInfoElement)

        End If

        Document.DocumentElement.AppendChild(tmpCompanyElement)

    End Sub

    ''' <summary>
    ''' Appends two sections. OutputTypes holds three fixed Output entries, numbered 1 to 3, each
    ''' with its Tabs and FormsPerPage attributes and a description. OutputOptions then holds the
    ''' three caller flags as "True" or "False" text.
    ''' </summary>
    Protected Sub AddOutputTypes(ByVal pbShowDataOffsets As Boolean, ByVal pbShowFormOffsets As Boolean, ByVal pbShowShading As Boolean)

        Dim tmpOTs As XmlElement
        Dim tmpOT As XmlElement
        Dim tmpOOs As XmlElement
        Dim tmpOO As XmlElement

        tmpOTs = Document.CreateElement("OutputTypes")

        ' // Create a Report Output settings and add to the Document XmlDoc
        tmpOT = Document.CreateElement("Output")
        tmpOT.SetAttribute("Type", "1")
        tmpOT.SetAttribute("Tabs", "111")
        tmpOT.SetAttribute("FormsPerPage", "1")
        tmpOT.InnerText = "Generate and fill-in the form on plain paper."
        tmpOTs.AppendChild(tmpOT)

        tmpOT = Document.CreateElement("Output")
        tmpOT.SetAttribute("Type", "2")
        tmpOT.SetAttribute("Tabs", "100")
        tmpOT.SetAttribute("FormsPerPage", "1")
        tmpOT.InnerText = "Fill-in the data on an existing form."
        tmpOTs.AppendChild(tmpOT)

        tmpOT = Document.CreateElement("Output")
        tmpOT.SetAttribute("Type", "3")
        tmpOT.SetAttribute("Tabs", "100")
        tmpOT.SetAttribute("FormsPerPage", "1")
        tmpOT.InnerText = "Fill-in the data on an existing pre-addressed form."
        tmpOTs.AppendChild(tmpOT)

        Document.DocumentElement.AppendChild(tmpOTs)

        tmpOOs = Document.CreateElement("OutputOptions")

        tmpOO = Document.CreateElement("Show_DataOffsets")
        tmpOO.InnerText = pbShowDataOffsets
        tmpOOs.AppendChild(tmpOO)

        tmpOO = Document.CreateElement("Show_FormOffsets")
        tmpOO.InnerText = pbShowFormOffsets
        tmpOOs.AppendChild(tmpOO)

        tmpOO = Document.CreateElement("Show_Shading")
        tmpOO.InnerText = pbShowShading
        tmpOOs.AppendChild(tmpOO)

        tmpOOs.AppendChild(tmpOO)
        Document.DocumentElement.AppendChild(tmpOOs)

    End Sub

    ''' <summary>
    ''' Appends a ReportPeriod section with the settings-store year, the quarter, the start and end
    ''' dates in yyyy-MM-dd form, the Period display text, a due date and a delinquent date.
    ''' DateStart2, DateEnd2 and Period must already be set.
    ''' </summary>
    Protected Sub AddReportPeriod()

        Dim tmpRPs As XmlElement
        Dim tmpRP As XmlElement
        Dim DateDue As DateTime

        tmpRPs = Document.CreateElement("ReportPeriod")

        ' // Create a Dates and add to the Document XmlDoc
        tmpRP = Document.CreateElement("Year")
        tmpRP.InnerText = CInt(AppState.Session2.SettingsStore.Year).ToString
        tmpRPs.AppendChild(tmpRP)

        tmpRP = Document.CreateElement("Quarter")
        ' The quarter written here is one more than the value cGen.Quarter returns for DateEnd2,
        ' whereas MaxRows keeps the unadjusted value for the settings key.
        tmpRP.InnerText = cGen.Quarter(DateEnd2) + 1
        tmpRPs.AppendChild(tmpRP)

        tmpRP = Document.CreateElement("DateStart")
        tmpRP.InnerText = Format(DateStart2, "yyyy-MM-dd")
        tmpRPs.AppendChild(tmpRP)

        tmpRP = Document.CreateElement("DateEnd")
        tmpRP.InnerText = Format(DateEnd2, "yyyy-MM-dd")
        tmpRPs.AppendChild(tmpRP)

        tmpRP = Document.CreateElement("Display")
        tmpRP.InnerText = Period
        tmpRPs.AppendChild(tmpRP)

        tmpRP = Document.CreateElement("DateDue")
        ' DateDue is cGen.LastDateOfMonth of the date one month after DateEnd2, and it is written
        ' out before any weekend adjustment.
        DateDue = cGen.LastDateOfMonth(DateEnd2.AddMonths(1))
        tmpRP.InnerText = Format(DateDue, "yyyy-MM-dd")
        tmpRPs.AppendChild(tmpRP)

        ' Only DelinquentDate is moved off a weekend. A Saturday due date becomes the following
        ' Monday by adding two days, a Sunday one by adding one day, and a weekday is kept as it
        ' is.
        If DateDue.DayOfWeek = DayOfWeek.Saturday Then
            DateDue = DateDue.AddDays(2)

        ElseIf DateDue.DayOfWeek = DayOfWeek.Sunday Then
            DateDue = DateDue.AddDays(1)

        End If

        tmpRP = Document.CreateElement("DelinquentDate")
        tmpRP.InnerText = Format(DateDue, "yyyy-MM-dd")
        tmpRPs.AppendChild(tmpRP)

        Document.DocumentElement.AppendChild(tmpRPs)

    End Sub

#End Region

End Class
End Namespace
