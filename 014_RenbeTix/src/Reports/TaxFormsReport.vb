' Builds the print document for one of four Form 1099 variants (MISC, INT, DIV or R) and runs the
' select, preview, print and post flow around it. ShowSelector computes the candidate list with
' BuildForms and opens a selection window. That window's Display, Print and Post events arrive at
' LoadForms, PrintForms and PostForms, and each of these funnels into pPrintForm. pPrintForm
' appends output types, options, layout, company data and then one F1099 element per list entry,
' built by a Build*Element method from totals summed by the matching Load*Data function. Preview
' paging keeps the chosen list and the current position in prF1099List and prF1099LastIndex, and
' it renders one entry at a time. A recipient taxed in more than two states or localities is split
' into several entries with two state/local slots each, and only the first entry prints dollar
' amounts.
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
''' <summary>
''' Report subclass in which Identifier2 selects the form variant. Every Select in the class sends
''' any identifier other than MISC, INT or DIV to the 1099-R branch, so an unexpected identifier
''' produces 1099-R output rather than an error.
''' </summary>
Friend Class TaxFormsReport
    Inherits ReportBase

#Region " CLASS VARIABLES "
    '----------------------------------------------------------------------
    ' Class variables declaration
    '----------------------------------------------------------------------
    Private Shared prPermission As UserPermission = UserPermission.Rp1099s_Create
    ''' <summary>
    ''' Fixed report name returned by GetReportName. The shared permission declared just above is
    ''' what HasPermission tests; BuildForms checks the same permission value per recipient by
    ''' naming it directly.
    ''' </summary>
    Private Shared prName As String = "RpTX1099_Form1099"

    ''' <summary>
    ''' The entries chosen in the selection window, kept so the paging and setup handlers can
    ''' re-render a single entry. Only LoadForms assigns it, so those handlers depend on LoadForms
    ''' having run first.
    ''' </summary>
    Private prF1099List As List(Of F1099ListType)
    ''' <summary>
    ''' Zero-based position of the entry currently previewed. The paging handlers keep it between 0
    ''' and Count - 1, and LoadForms resets it to 0.
    ''' </summary>
    Private prF1099LastIndex As Integer
#End Region

#Region " DISPLAY FORM "
    '----------------------------------------------------------------------
    ' Declare Display Form with Events
    '----------------------------------------------------------------------
    Private WithEvents mf_F1099Sel As Form1099Selection

#End Region

#Region " PUBLIC METHODS "

    ''' <summary>
    ''' Maps a report identifier to its window title. The Case Else fallback to 1099-R mirrors
    ''' pfGetFormType and pPrintForm, so all three agree for any identifier.
    ''' </summary>
    Friend Shared Function GetFormTitle(ByVal prReportId As RpIdentifier) As String
        Select Case prReportId
            Case RpIdentifier.TX_Form1099_MISC
                GetFormTitle = "Form 1099-MISC Miscellaneous Income"
            Case RpIdentifier.TX_Form1099_INT
                GetFormTitle = "Form 1099-INT Interest Income"
            Case RpIdentifier.TX_Form1099_DIV
                GetFormTitle = "Form 1099-DIV Dividends and Distributions"
            Case Else
                GetFormTitle = "Form 1099-R Distributions from Pensions"
        End Select
    End Function

    ''' <summary>
    ''' Shared so a caller can test access before creating a report instance. It consults the
    ''' session permission set with the class-wide permission value.
    ''' </summary>
    Friend Shared Function HasPermission() As Boolean
        Return AppState.Session2.Permissions.Checked(prPermission)
    End Function

    ''' <summary>
    ''' Shared accessor for the fixed report name, usable without an instance.
    ''' </summary>
    Friend Shared Function GetReportName() As String
        Return prName
    End Function

    ''' <summary>
    ''' Entry point for the user flow. When the layout cannot be changed, the report is reset and
    ''' shown directly with no selection step, so prF1099List is never filled on that path.
    ''' Otherwise the full candidate list is built and handed to the selection window, whose events
    ''' return control to the handlers below.
    ''' </summary>
    Friend Sub ShowSelector()
        If CanChangeLayout = False Then
            ResetReport()
            Me.ShowDisplayWindow(True)
            Exit Sub
        End If
        ' Converts the report identifier to the form type that BuildForms and the selection window
        ' expect.
        Dim prForm1099Type As Form1099Type = pfGetFormType(Identifier2)

        'Let User Pick Which Forms To Print
        Me.mf_F1099Sel = New Form1099Selection(prForm1099Type, Identifier2, BuildForms(prForm1099Type))
        ' Non-modal Show: the method returns at once, and the work continues later in the
        ' Click_Display, Click_Print or Click_Post handlers.
        Me.mf_F1099Sel.Show()
    End Sub

    ''' <summary>
    ''' Handles the selection window's Display click. It stores the chosen list for paging and then
    ''' previews only the first entry. The first item is read unconditionally, so the window is
    ''' expected to pass at least one entry.
    ''' </summary>
    Friend Sub LoadForms(ByVal prList As List(Of F1099ListType)) Handles mf_F1099Sel.Click_Display
        prF1099List = prList
        ' With several entries, header and logo are shown and paging starts at the first entry:
        ' Previous is off and Next is on. With a single entry, header and logo are hidden and the
        ' paging flags keep whatever values they already had.
        If prF1099List.Count > 1 Then
            ShowHeader = True
            ShowLogo = True
            PreviousEnabled = False
            NextEnabled = prF1099List.Count > 1
        Else
            ShowHeader = False
            ShowLogo = False
        End If
        ' Paging always restarts at the first selected entry, whatever was previewed before.
        prF1099LastIndex = 0
        Dim prItems As New List(Of F1099ListType)
        prItems.Add(prList(prF1099LastIndex))
        ' Rendering a one-item list makes pPrintForm set LastPage2 to 1. The viewer therefore sees
        ' a single page, and moving between forms is done by the paging handlers here.
        pPrintForm(prItems)
        ' LoadForms passes True, while the paging and setup handlers pass False after re-rendering
        ' the current entry.
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Handles the Next button. The index only advances when it is not already at the last entry,
    ''' and both flags are recomputed from the new position. Example with 3 entries: index 1 moves
    ''' to 2, Next turns off and Previous stays on. The current entry is re-rendered even when the
    ''' index did not move.
    ''' </summary>
    Private Sub pShowNext() Handles bf_Display.ClickNext
        If prF1099LastIndex < prF1099List.Count - 1 Then
            prF1099LastIndex += 1
        End If
        ' Buttons are derived from position, not toggled, so they stay consistent after any
        ' sequence of clicks.
        NextEnabled = prF1099LastIndex < prF1099List.Count - 1
        PreviousEnabled = Not (prF1099LastIndex = 0)
        Dim prItems As New List(Of F1099ListType)
        prItems.Add(prF1099List(prF1099LastIndex))
        pPrintForm(prItems)
        Me.ShowDisplayWindow(False)
    End Sub

    ''' <summary>
    ''' Handles the Previous button. Unlike pShowNext, nothing at all happens at index 0: no flags
    ''' are recomputed and nothing is re-rendered.
    ''' </summary>
    Private Sub pShowPrevious() Handles bf_Display.ClickPrevious
        If prF1099LastIndex > 0 Then
            prF1099LastIndex -= 1
            NextEnabled = prF1099LastIndex < prF1099List.Count - 1
            PreviousEnabled = Not (prF1099LastIndex = 0)
            Dim prItems As New List(Of F1099ListType)
            prItems.Add(prF1099List(prF1099LastIndex))
            pPrintForm(prItems)
            Me.ShowDisplayWindow(False)
        End If
    End Sub

    ''' <summary>
    ''' Handles the Print click. All chosen entries are rendered into one document, numbered 1..n,
    ''' so LastPage2 equals the entry count before DoPrint runs.
    ''' </summary>
    Friend Sub PrintForms(ByVal prList As List(Of F1099ListType)) Handles mf_F1099Sel.Click_Print
        pPrintForm(prList)
        DoPrint()
    End Sub

    ''' <summary>
    ''' Handles the Post click. It renders exactly as PrintForms does, then calls DoPost instead of
    ''' DoPrint.
    ''' </summary>
    Friend Sub PostForms(ByVal prList As List(Of F1099ListType)) Handles mf_F1099Sel.Click_Post
        pPrintForm(prList)
        DoPost()
    End Sub

    ''' <summary>
    ''' Handles the Setup button. It opens the recipient setup dialog for the recipient of the entry
    ''' being previewed. Only on OK is that entry re-rendered, so edits made in the dialog appear in
    ''' the preview. The dialog is disposed on every path.
    ''' </summary>
    Private Sub pShowSetup() Handles bf_Display.ClickSetup
        ' Indexes prF1099List with the current position, so this relies on LoadForms having set
        ' both fields.
        Dim prForm As New RecipientSetupForm2(pfGetFormType(Identifier2), prF1099List(prF1099LastIndex).IdRc)
        Dim prItems As List(Of F1099ListType)
        If prForm.ShowDialog() = DialogResult.OK Then
            prItems = New List(Of F1099ListType)
            prItems.Add(prF1099List(prF1099LastIndex))
            pPrintForm(prItems)
            Me.ShowDisplayWindow(False)
        End If
        prForm.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the selectable entries for one form type. It reads the minimum amount, fetches
    ''' qualifying recipients, then collects each recipient's state tax states and local tax ids.
    ''' State and local slots are packed two per entry, so a recipient with many states or
    ''' localities yields several entries that share one control number with letter suffixes. Index
    ''' numbers the entries across all recipients, starting at 1.
    ''' </summary>
    Friend Shared Function BuildForms(ByVal prFormType As Form1099Type) As List(Of F1099ListType)
        Dim prSQL As String = ""
        ' Per-recipient buffers for state abbreviations and local tax ids, declared with upper
        ' bound 60. They are reused for every recipient and cleared before each refill.
        Dim prItemList(60) As String
        Dim prItemListIds(60) As Integer
        Dim prReportId As RpIdentifier

        Dim prF1099 As F1099ListType = Nothing

        ' Picks the report identifier and the default minimum: 600 for MISC and 10 for DIV, INT
        ' and R. The Decimal is stored as text because ReadSetting receives it as the default
        ' value.
        Select Case prFormType
            Case Form1099Type.MISC 'Cutoff is $600
                prReportId = RpIdentifier.TX_Form1099_MISC
                prSQL = CDec(600)
            Case Form1099Type.DIV '$10 Minimum
                prReportId = RpIdentifier.TX_Form1099_DIV
                prSQL = CDec(10)
            Case Form1099Type.INT '$10 Minimum
                prReportId = RpIdentifier.TX_Form1099_INT
                prSQL = CDec(10)
            Case Form1099Type.R
                prReportId = RpIdentifier.TX_Form1099_r
                prSQL = CDec(10)
        End Select
        ' The stored "Minimum Compensation" setting for this report overrides the default. CDec
        ' raises an error if the stored text is not numeric.
        Dim prCompensation As String = ReadSetting(prReportId, "**", 0, 6, "Minimum Compensation", prSQL)
        Dim prMinimum As Decimal = CDec(prCompensation)

        'Get List Of All People Used
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT DISTINCT aRc.Id, aRc.Prefix, aRc.FirstName, aRc.MiddleName, aRc.LastName, aRc.Suffix, aRc.ListPosition " & _
                "FROM aCoCmp INNER JOIN (aRc INNER JOIN (aPa INNER JOIN aPaCmp ON aPa.Id = aPaCmp.IdPa) ON aRc.Id = aPa.IdRc) ON aCoCmp.Id = aPaCmp.IdCoCmp " & _
                "GROUP BY aRc.ListPosition, aRc.Id, Prefix, FirstName, MiddleName, LastName, Suffix, aRc.FormType, aPa.Status, aCoCmp.Box " & _
                "HAVING SUM(aPaCmp.Amount) >= " & prMinimum.ToString(Globalization.CultureInfo.InvariantCulture) & " AND aCoCmp.Box <> " & CInt(Form1099Box.R_SumOfSections410005) & " AND aPa.Status = " & CInt(Status.Current) & " AND aRc.FormType = " & CInt(prFormType) & " ORDER BY aRc.ListPosition"
        ' The query above returns one row per recipient of this form type with current-status
        ' payments whose amounts, summed per box, reach the minimum in at least one box other than
        ' R_SumOfSections410005. The minimum is written with invariant culture, so the SQL always
        ' uses a period as the decimal point. Because Box is in GROUP BY, DISTINCT collapses a
        ' recipient who passes in several boxes to one row. Rows come back ordered by
        ' ListPosition.
        Dim prDA As New OleDb.OleDbDataAdapter
        prDA.SelectCommand = AppState.Session2.CompanyFormats.Cmd
        Dim prDT As New DataTable
        prDA.Fill(prDT)

        ' prControlIndex counts recipients and drives the control number. prIndex counts entries,
        ' which can exceed recipients when a recipient is split.
        Dim prControlIndex As Integer = 0
        Dim prIndex As Integer = 0
        Dim prF1099List As New List(Of F1099ListType)
        For Each prRow As DataRow In prDT.Rows
            ' Distinct states in which the recipient had state income, state other or SDI tax on
            ' current payments. These states fill the State0/State1 slots.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT DISTINCT aCoTax.TaxState FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa WHERE (aCoTax.Anchor = " & CInt(TaxAnchor.StateIncomeTax) & " OR aCoTax.Anchor = " & CInt(TaxAnchor.StateOtherTax) & " OR aCoTax.Anchor = " & CInt(TaxAnchor.StateSDI) & ") AND aPa.Status = " & CInt(Status.Current) & " AND aPa.IdRc = " & prRow("Id")
            Dim prDR As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
            Dim prIndex2 As Integer = 0
            ' Clears the previous recipient's states before refilling. prIndex2 ends up as this
            ' recipient's state count.
            Array.Clear(prItemList, 0, 60)
            While prDR.Read
                prIndex2 += 1
                prItemList(prIndex2 - 1) = prDR("TaxState")
            End While
            prDR.Close()

            ' Distinct local tax ids for the local tax box on current payments. prIndex3 ends up
            ' as the count, and these fill the IdLocal0/IdLocal1 slots.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT DISTINCT aCoTax.Id FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa WHERE aCoTax.Box = " & CInt(Form1099Box.R_LocalTax) & "AND aPa.Status = " & CInt(Status.Current) & " AND aPa.IdRc = " & prRow("Id")
            prDR = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
            Dim prIndex3 As Integer = 0
            Array.Clear(prItemListIds, 0, 60)
            While prDR.Read
                prIndex3 += 1
                prItemListIds(prIndex3 - 1) = prDR("Id")
            End While
            prDR.Close()


            ' Four-digit control number taken from the right of a zero-padded counter. The 7th
            ' recipient gives "00007", which becomes "0007"; the 12345th gives "2345".
            prControlIndex += 1
            Dim prStr As String = "0000" & prControlIndex
            prStr = prStr.Substring(prStr.Length - 4)
            Dim prRcId As Integer = CInt(prRow("Id"))

            ' A recipient with no state and no local tax gets a single primary entry with blank
            ' states and zero local ids.
            If prIndex2 = 0 And prIndex3 = 0 Then
                prIndex += 1
                prF1099 = Nothing
                prF1099.Index = prIndex
                prF1099.IdRc = prRcId
                prF1099.PermissionOK = clsCMain.CheckPermissions(AppState.Permissions, Recipient.GetAccessFlags(prRcId), UserPermission.Rp1099s_Create)
                prF1099.IsPrimary = True
                prF1099.Name = cGen.FormatName(AppState.Company.NameFormat, CStr(prRow("FirstName")), CStr(prRow("MiddleName")), CStr(prRow("LastName")), CStr(prRow("Prefix")), CStr(prRow("Suffix")))
                prF1099.ControlNumber = prStr
                prF1099.State0 = ""
                prF1099.State1 = ""
                ' Nothing assigned to an Integer is 0. Later code, such as the check in LoadRData,
                ' treats 0 as "no local tax".
                prF1099.IdLocal0 = Nothing
                prF1099.IdLocal1 = Nothing
                prF1099List.Add(prF1099)
            Else
                ' prIndex0 is the slot within the pair being filled (1 or 2) and returns to 0 once
                ' a pair is stored. prIndex4 counts entries made for this recipient and supplies
                ' the suffix letter.
                Dim prIndex0 As Integer = Nothing
                Dim prIndex4 As Integer = 0
                ' One iteration per slot, running over the longer of the state and local lists.
                ' Example with 3 states and 1 local: iteration 0 starts entry A with State0 = s0
                ' and IdLocal0 = l0. Iteration 1 sets State1 = s1 and stores A. Iteration 2 starts
                ' entry B with State0 = s2, and the code after the loop stores B. The control
                ' numbers become "0001A" and "0001B".
                For prIndex5 As Integer = 0 To Math.Max(prIndex2 - 1, prIndex3 - 1)
                    prIndex0 += 1
                    ' The first slot of each pair starts a fresh entry. Assigning Nothing resets
                    ' every field, so states and locals from the previous entry cannot carry over.
                    If prIndex0 = 1 Then
                        prIndex += 1
                        prIndex4 += 1
                        prF1099 = Nothing
                        prF1099.Index = prIndex
                        prF1099.IdRc = prRcId
                        prF1099.PermissionOK = clsCMain.CheckPermissions(AppState.Permissions, Recipient.GetAccessFlags(prRcId), UserPermission.Rp1099s_Create)
                        ' Only a recipient's first entry is primary. The Build*Element methods
                        ' print federal and income amounts only on primary entries, so
                        ' continuation forms carry state and local data alone.
                        If prIndex4 = 1 Then prF1099.IsPrimary = True Else prF1099.IsPrimary = False
                        prF1099.Name = cGen.FormatName(AppState.Company.NameFormat, CStr(prRow("FirstName")), CStr(prRow("MiddleName")), CStr(prRow("LastName")), CStr(prRow("Prefix")), CStr(prRow("Suffix")))
                        prF1099.ControlNumber = prStr
                        ' Letters are added only when a recipient needs more than one entry, which
                        ' happens when there are more than two states or locals. Chr(64 + 1) is
                        ' "A" and Chr(64 + 2) is "B". With exactly two states there is one entry
                        ' and no suffix.
                        If prIndex2 > 2 Or prIndex3 > 2 Then prF1099.ControlNumber &= Chr(64 + prIndex4)
                    End If

                    If prIndex0 = 1 Then
                        ' Each list is checked separately because the state and local counts can
                        ' differ, leaving the shorter list's slots empty.
                        If prIndex5 < prIndex2 Then prF1099.State0 = prItemList(prIndex5)
                        If prIndex5 < prIndex3 Then prF1099.IdLocal0 = prItemListIds(prIndex5)
                    Else
                        If prIndex5 < prIndex2 Then prF1099.State1 = prItemList(prIndex5)
                        If prIndex5 < prIndex3 Then prF1099.IdLocal1 = prItemListIds(prIndex5)
                    End If

                    ' A full pair is stored. F1099ListType is a Structure, so Add stores a copy
                    ' and later changes to prF1099 do not affect it.
                    If prIndex0 = 2 Then
                        prF1099List.Add(prF1099)
                        prIndex0 = Nothing
                    End If
                Next
                ' Stores a final entry that has only its first slot filled, which happens whenever
                ' the larger count is odd.
                If prIndex0 <> Nothing Then
                    prF1099List.Add(prF1099)
                End If
            End If

        Next
        BuildForms = prF1099List
    End Function

#End Region

#Region " PRIVATE METHODS "

    ''' <summary>
    ''' Identifier-to-type mapping used by ShowSelector and pShowSetup. Like GetFormTitle, it falls
    ''' back to R.
    ''' </summary>
    Private Shared Function pfGetFormType(ByVal prReportId As RpIdentifier) As Form1099Type
        Select Case prReportId
            Case RpIdentifier.TX_Form1099_MISC
                pfGetFormType = Form1099Type.MISC
            Case RpIdentifier.TX_Form1099_INT
                pfGetFormType = Form1099Type.INT
            Case RpIdentifier.TX_Form1099_DIV
                pfGetFormType = Form1099Type.DIV
            Case Else
                pfGetFormType = Form1099Type.R
        End Select
    End Function

    '---------------------------------------------------------------------
    ' Print Form - to see which section form to be printed
    '---------------------------------------------------------------------
    Private Sub pPrintForm(ByVal prList As List(Of F1099ListType))
        ' Runs on every render, whether previewing one entry or printing many. Everything is
        ' appended to the document root in a fixed order: output types, output options, layout,
        ' company, contact, report period, then one F1099 element per item.
        Me.BuildReportXml()
        Select Case Me.Identifier2
            Case RpIdentifier.TX_Form1099_MISC
                Document.DocumentElement.AppendChild(pOutputTypes_MISC())
            Case RpIdentifier.TX_Form1099_DIV
                Document.DocumentElement.AppendChild(pOutputTypes_DIV())
            Case RpIdentifier.TX_Form1099_INT
                Document.DocumentElement.AppendChild(pOutputTypes_INT())
            Case Else
                Document.DocumentElement.AppendChild(pOutputTypes_R())
        End Select
        ' Output options: data offsets and form offsets are always on. Shading is on only for MISC
        ' and DIV.
        Dim prOutputOptions As Xml.XmlElement = Me.Document.CreateElement("OutputOptions")
        Dim prOptions As Xml.XmlElement = Document.CreateElement("Show_DataOffsets")
        ' The Boolean is converted implicitly, so the element text is "True" or "False".
        prOptions.InnerText = True
        prOutputOptions.AppendChild(prOptions)
        prOptions = Document.CreateElement("Show_FormOffsets")
        prOptions.InnerText = True
        prOutputOptions.AppendChild(prOptions)
        prOptions = Document.CreateElement("Show_Shading")
        Select Case Me.Identifier2
            Case RpIdentifier.TX_Form1099_MISC
                prOptions.InnerText = True
            Case RpIdentifier.TX_Form1099_DIV
                prOptions.InnerText = True
            Case RpIdentifier.TX_Form1099_INT
                prOptions.InnerText = False
            Case Else
                prOptions.InnerText = False
        End Select
        prOutputOptions.AppendChild(prOptions)
        prOutputOptions.AppendChild(prOptions)
        Document.DocumentElement.AppendChild(prOutputOptions)

        'Form Items
        WriteLayoutXml()
        ' Company, contact and period data go before the form elements, so every F1099 element
        ' follows them in the document.
        AppendCompanyElement()
        AppendContactElement()
        AddReportPeriod()

        'Add Forms
        Dim prCount As Integer = 0
        ' Items are numbered from 1 in list order through the Number attribute, whatever their
        ' Index values.
        For Each prItem As F1099ListType In prList
            prCount += 1
            Select Case Me.Identifier2
                Case RpIdentifier.TX_Form1099_MISC
                    Document.DocumentElement.AppendChild(BuildMiscElement(prCount, prItem))
                Case RpIdentifier.TX_Form1099_DIV
                    Document.DocumentElement.AppendChild(BuildDivElement(prCount, prItem))
                Case RpIdentifier.TX_Form1099_INT
                    Document.DocumentElement.AppendChild(BuildIntElement(prCount, prItem))
                Case Else
                    Document.DocumentElement.AppendChild(BuildRElement(prCount, prItem))
            End Select
        Next
        ' An empty list still reports one page. Examples: 0 items gives LastPage2 = 1, and 5 items
        ' gives 5.
        If prCount = 0 Then prCount = 1
        LastPage2 = prCount
    End Sub

    ''' <summary>
    ''' Builds one 1099-MISC element for an entry, with totals loaded in non-sensitive mode so the
    ''' configured name format applies. Each money box is written with two decimals only when it is
    ''' nonzero and the entry is primary; otherwise the text is empty, which leaves the box blank.
    ''' </summary>
    Friend Function BuildMiscElement(ByVal prNumber As Integer, ByVal prItem As F1099ListType) As Xml.XmlElement
        Dim prF1099MISC As F1099MISCType = LoadMiscData(prItem, False)
        Dim prF1099 As Xml.XmlElement = Document.CreateElement("F1099")
        prF1099.SetAttribute("Number", prNumber)
        prF1099.AppendChild(pPrintCommon(prF1099MISC.Common))

        Dim prElement As Xml.XmlElement = Document.CreateElement("Check2ndTIN")
        ' Check boxes are written as "X" or empty text, so the printed mark is a literal
        ' character.
        prElement.InnerText = If(prF1099MISC.Check2ndTIN, "X", "")
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("Rents")
        ' Example: Rents of 1234.5 on a primary entry prints "1234.50". The same recipient's
        ' continuation entry prints an empty Rents box.
        If prF1099MISC.Rents <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.Rents, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Royalties")
        If prF1099MISC.Royalties <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.Royalties, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("OtherIncome")
        If prF1099MISC.OtherIncome <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.OtherIncome, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("FederalTax")
        If prF1099MISC.FederalTax <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.FederalTax, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("FishingBoat")
        If prF1099MISC.FishingBoat <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.FishingBoat, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("MedicalPayments")
        If prF1099MISC.MedicalPayments <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.MedicalPayments, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("NonEmployeeCompensation")
        If prF1099MISC.NonEmployeeCompensation <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.NonEmployeeCompensation, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("InLieuOfDividend")
        If prF1099MISC.InLieuOfDividend <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.InLieuOfDividend, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("CheckDirectSales")
        ' The direct sales check box ignores IsPrimary, so it is repeated on continuation entries.
        If prF1099MISC.CheckDirectSales Then prElement.InnerText = "X" Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("CropInsurance")
        If prF1099MISC.CropInsurance <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.CropInsurance, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("GoldenParachute")
        If prF1099MISC.GoldenParachute <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.GoldenParachute, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Attorney")
        If prF1099MISC.Attorney <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.Attorney, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Section409aDeferrals")
        If prF1099MISC.Section409ADeferrals <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.Section409ADeferrals, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Section409aIncome")
        If prF1099MISC.Section409AIncome <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099MISC.Section409AIncome, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        ' State block for the entry's first slot. Abbreviation and account number are shown only
        ' when the state has wages or tax, so a state with zero amounts leaves the whole block
        ' blank. Wages and tax print independently when nonzero. These do not depend on IsPrimary,
        ' because each entry carries its own states.
        Dim prElement2 As Xml.XmlElement = Document.CreateElement("State0")
        prElement = Document.CreateElement("Abbreviation")
        If prF1099MISC.State0.Wages <> 0 Or prF1099MISC.State0.Tax <> 0 Then prElement.InnerText = prF1099MISC.State0.Abbreviation Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Number")
        If prF1099MISC.State0.Wages <> 0 Or prF1099MISC.State0.Tax <> 0 Then prElement.InnerText = prF1099MISC.State0.Number Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Wages")
        If prF1099MISC.State0.Wages <> 0 Then prElement.InnerText = Format(prF1099MISC.State0.Wages, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Tax")
        If prF1099MISC.State0.Tax <> 0 Then prElement.InnerText = Format(prF1099MISC.State0.Tax, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prF1099.AppendChild(prElement2)

        ' The second state slot follows the same rules as State0.
        prElement2 = Document.CreateElement("State1")
        prElement = Document.CreateElement("Abbreviation")
        If prF1099MISC.State1.Wages <> 0 Or prF1099MISC.State1.Tax <> 0 Then prElement.InnerText = prF1099MISC.State1.Abbreviation Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Number")
        If prF1099MISC.State1.Wages <> 0 Or prF1099MISC.State1.Tax <> 0 Then prElement.InnerText = prF1099MISC.State1.Number Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Wages")
        If prF1099MISC.State1.Wages <> 0 Then prElement.InnerText = Format(prF1099MISC.State1.Wages, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Tax")
        If prF1099MISC.State1.Tax <> 0 Then prElement.InnerText = Format(prF1099MISC.State1.Tax, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prF1099.AppendChild(prElement2)

        Return prF1099
    End Function

    ''' <summary>
    ''' Builds one 1099-DIV element. Amounts follow the same rule as MISC: two decimals, shown only
    ''' when nonzero and on a primary entry. The dividend form has no state block.
    ''' </summary>
    Friend Function BuildDivElement(ByVal prNumber As Integer, ByVal prItem As F1099ListType) As Xml.XmlElement
        Dim prF1099DIV As F1099DIVType = LoadDivData(prItem, False)
        Dim prF1099 As Xml.XmlElement = Document.CreateElement("F1099")
        prF1099.SetAttribute("Number", prNumber)
        prF1099.AppendChild(pPrintCommon(prF1099DIV.Common))

        Dim prElement As Xml.XmlElement = Document.CreateElement("Check2ndTIN")
        prElement.InnerText = If(prF1099DIV.Check2ndTIN, "X", "")
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("Ordinary")
        If prF1099DIV.Ordinary <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.Ordinary, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Qualified")
        If prF1099DIV.Qualified <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.Qualified, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("GainTotal")
        If prF1099DIV.GainTotal <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.GainTotal, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Gain1250")
        If prF1099DIV.Gain1250 <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.Gain1250, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Gain1202")
        If prF1099DIV.Gain1202 <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.Gain1202, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Gain28")
        If prF1099DIV.Gain28 <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.Gain28, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("NonDividend")
        If prF1099DIV.NonDividend <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.NonDividend, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("FederalTax")
        If prF1099DIV.FederalTax <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.FederalTax, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("InvestmentExpense")
        If prF1099DIV.InvestmentExpense <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.InvestmentExpense, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("ForeignTax")
        If prF1099DIV.ForeignTax <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.ForeignTax, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        ' The foreign country text is written on every entry, including continuation entries.
        ' LoadDivData has already replaced the stored tax id with its title.
        prElement = Document.CreateElement("ForeignCountry")
        prElement.InnerText = prF1099DIV.ForeignCountry
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("Cash")
        If prF1099DIV.Cash <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.Cash, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("NonCash")
        If prF1099DIV.NonCash <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099DIV.NonCash, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        Return prF1099
    End Function

    ''' <summary>
    ''' Builds one 1099-INT element with the same rule for money boxes. Three of these share a page,
    ''' according to pOutputTypes_INT.
    ''' </summary>
    Friend Function BuildIntElement(ByVal prNumber As Integer, ByVal prItem As F1099ListType) As Xml.XmlElement
        Dim prF1099INT As F1099INTType = LoadIntData(prItem, False)
        Dim prF1099 As Xml.XmlElement = Document.CreateElement("F1099")
        prF1099.SetAttribute("Number", prNumber)
        prF1099.AppendChild(pPrintCommon(prF1099INT.Common))

        Dim prElement As Xml.XmlElement = Document.CreateElement("Check2ndTIN")
        prElement.InnerText = If(prF1099INT.Check2ndTIN, "X", "")
        prF1099.AppendChild(prElement)

        ' RTN comes straight from the recipient's 1099 record and is written on every entry.
        prElement = Document.CreateElement("RTN")
        prElement.InnerText = prF1099INT.RTN
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("Interest")
        If prF1099INT.Interest <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099INT.Interest, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("EarlyWithdrawal")
        If prF1099INT.EarlyWithdrawal <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099INT.EarlyWithdrawal, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("SavingsBonds")
        If prF1099INT.SavingsBonds <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099INT.SavingsBonds, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("FederalTax")
        If prF1099INT.FederalTax <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099INT.FederalTax, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("InvestmentExpense")
        If prF1099INT.InvestmentExpense <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099INT.InvestmentExpense, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("ForeignTax")
        If prF1099INT.ForeignTax <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099INT.ForeignTax, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("ForeignCountry")
        prElement.InnerText = prF1099INT.ForeignCountry
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("TaxExempt")
        If prF1099INT.TaxExempt <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099INT.TaxExempt, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("BondInterest")
        If prF1099INT.BondInterest <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099INT.BondInterest, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        Return prF1099
    End Function

    ''' <summary>
    ''' Builds one 1099-R element, which has state and local blocks and no second-TIN check box.
    ''' </summary>
    Friend Function BuildRElement(ByVal prNumber As Integer, ByVal prItem As F1099ListType) As Xml.XmlElement
        Dim prF1099R As F1099RType = LoadRData(prItem, False)
        Dim prF1099 As Xml.XmlElement = Document.CreateElement("F1099")
        prF1099.SetAttribute("Number", prNumber)
        prF1099.AppendChild(pPrintCommon(prF1099R.Common))

        Dim prElement As Xml.XmlElement = Document.CreateElement("FirstYear")
        ' The first Roth year is copied as stored, with no formatting.
        prElement.InnerText = prF1099R.FirstYearOfRoth
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("GrossDistribution")
        If prF1099R.GrossDistribution <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.GrossDistribution, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("TaxableAmount")
        ' The taxable amount is blanked when the "not determined" check box is set, even if
        ' LoadRData computed a value.
        If prF1099R.CheckNotDetermined = False And prF1099R.TaxableAmount <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.TaxableAmount, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("CheckNotDetermined")
        prElement.InnerText = If(prF1099R.CheckNotDetermined, "X", "")
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("CheckTotalDistribution")
        prElement.InnerText = If(prF1099R.CheckTotalDistribution, "X", "")
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("CapitalGain")
        If prF1099R.CapitalGain <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.CapitalGain, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)


        prElement = Document.CreateElement("FederalTax")
        If prF1099R.FederalTax <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.FederalTax, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Contributions")
        If prF1099R.Contributions <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.Contributions, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("Appreciation")
        If prF1099R.Appreciation <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.Appreciation, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)


        prElement = Document.CreateElement("DistributionCodes")
        prElement.InnerText = prF1099R.DistributionCodes
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("CheckIRASEPSIMPLE")
        prElement.InnerText = If(prF1099R.CheckIRASEPSIMPLE, "X", "")
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("Other")
        If prF1099R.Other <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.Other, "0.00") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        prElement = Document.CreateElement("OtherPercent")
        ' The other-percent format drops trailing zeros. Examples: 12.5 prints "12.5" and 0.25
        ' prints "0.25".
        If prF1099R.OtherPercent <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.OtherPercent, "#0.###") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("PercentOfTotal")
        ' The format "0.00####" keeps at least two and at most six decimals. Examples: 50 prints
        ' "50.00" and 33.3333333 prints "33.333333".
        If prF1099R.PercentOfTotal <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.PercentOfTotal, "0.00####") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)
        prElement = Document.CreateElement("TotalContribution")
        If prF1099R.TotalContribution <> 0 And prItem.IsPrimary Then prElement.InnerText = Format(prF1099R.TotalContribution, "0.00####") Else prElement.InnerText = ""
        prF1099.AppendChild(prElement)

        ' The state blocks follow the same wages-or-tax visibility rule as in BuildMiscElement.
        Dim prElement2 As Xml.XmlElement = Document.CreateElement("State0")
        prElement = Document.CreateElement("Abbreviation")
        If prF1099R.State0.Wages <> 0 Or prF1099R.State0.Tax <> 0 Then prElement.InnerText = prF1099R.State0.Abbreviation Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Number")
        If prF1099R.State0.Wages <> 0 Or prF1099R.State0.Tax <> 0 Then prElement.InnerText = prF1099R.State0.Number Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Wages")
        If prF1099R.State0.Wages <> 0 Then prElement.InnerText = Format(prF1099R.State0.Wages, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Tax")
        If prF1099R.State0.Tax <> 0 Then prElement.InnerText = Format(prF1099R.State0.Tax, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prF1099.AppendChild(prElement2)

        prElement2 = Document.CreateElement("State1")
        prElement = Document.CreateElement("Abbreviation")
        If prF1099R.State1.Wages <> 0 Or prF1099R.State1.Tax <> 0 Then prElement.InnerText = prF1099R.State1.Abbreviation Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Number")
        If prF1099R.State1.Wages <> 0 Or prF1099R.State1.Tax <> 0 Then prElement.InnerText = prF1099R.State1.Number Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Wages")
        If prF1099R.State1.Wages <> 0 Then prElement.InnerText = Format(prF1099R.State1.Wages, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Tax")
        If prF1099R.State1.Tax <> 0 Then prElement.InnerText = Format(prF1099R.State1.Tax, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prF1099.AppendChild(prElement2)

        ' Local blocks carry a name but no account number. The name appears only when the locality
        ' has wages or tax.
        prElement2 = Document.CreateElement("Local0")
        prElement = Document.CreateElement("Name")
        If prF1099R.Local0.Wages <> 0 Or prF1099R.Local0.Tax <> 0 Then prElement.InnerText = prF1099R.Local0.Name Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)

        prElement = Document.CreateElement("Wages")
        If prF1099R.Local0.Wages <> 0 Then prElement.InnerText = Format(prF1099R.Local0.Wages, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Tax")
        If prF1099R.Local0.Tax <> 0 Then prElement.InnerText = Format(prF1099R.Local0.Tax, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prF1099.AppendChild(prElement2)

        prElement2 = Document.CreateElement("Local1")
        prElement = Document.CreateElement("Name")
        If prF1099R.Local1.Wages <> 0 Or prF1099R.Local1.Tax <> 0 Then prElement.InnerText = prF1099R.Local1.Name Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)

        prElement = Document.CreateElement("Wages")
        If prF1099R.Local1.Wages <> 0 Then prElement.InnerText = Format(prF1099R.Local1.Wages, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prElement = Document.CreateElement("Tax")
        If prF1099R.Local1.Tax <> 0 Then prElement.InnerText = Format(prF1099R.Local1.Tax, "0.00") Else prElement.InnerText = ""
        prElement2.AppendChild(prElement)
        prF1099.AppendChild(prElement2)

        Return prF1099
    End Function

    ''' <summary>
    ''' Shared recipient block used by all four variants. IsPrimary is written as "True" or "False",
    ''' TINType as its integer value (1, 2 or 3), and void/corrected as "X" or empty.
    ''' </summary>
    Private Function pPrintCommon(ByVal prF1099Common As F1099CommonType) As Xml.XmlElement
        Dim prCommon As Xml.XmlElement = Document.CreateElement("Common")

        Dim prElement As Xml.XmlElement = Document.CreateElement("IsPrimary")
        prElement.InnerText = prF1099Common.IsPrimary
        prCommon.AppendChild(prElement)

        prElement = Document.CreateElement("ControlNumber")
        prElement.InnerText = prF1099Common.ControlNumber
        prCommon.AppendChild(prElement)

        prElement = Document.CreateElement("TINType")
        ' The number is written instead of the enum name, so the layout must match on 1, 2 or 3.
        prElement.InnerText = CInt(prF1099Common.TINType)
        prCommon.AppendChild(prElement)

        prElement = Document.CreateElement("TIN")
        prElement.InnerText = prF1099Common.TIN
        prCommon.AppendChild(prElement)

        prElement = Document.CreateElement("Name")
        prElement.InnerText = prF1099Common.Name
        prCommon.AppendChild(prElement)

        ' The address is nested in its own element. IncludeCountry is written as a Boolean text,
        ' leaving the choice of printing the country to the layout.
        Dim prAddress As Xml.XmlElement = Document.CreateElement("Address")
        prElement = Document.CreateElement("Street1")
        prElement.InnerText = prF1099Common.Address.Street1
        prAddress.AppendChild(prElement)
        prElement = Document.CreateElement("Street2")
        prElement.InnerText = prF1099Common.Address.Street2
        prAddress.AppendChild(prElement)

        prElement = Document.CreateElement("City")
        prElement.InnerText = prF1099Common.Address.City
        prAddress.AppendChild(prElement)
        prElement = Document.CreateElement("State")
        prElement.InnerText = prF1099Common.Address.State
        prAddress.AppendChild(prElement)
        prElement = Document.CreateElement("PostalCode")
        prElement.InnerText = prF1099Common.Address.PostalCode
        prAddress.AppendChild(prElement)
        prElement = Document.CreateElement("Country")
        prElement.InnerText = prF1099Common.Address.Country
        prAddress.AppendChild(prElement)
        prElement = Document.CreateElement("IncludeCountry")
        prElement.InnerText = prF1099Common.Address.IncludeCountry
        prAddress.AppendChild(prElement)
        prCommon.AppendChild(prAddress)

        prElement = Document.CreateElement("Account")
        prElement.InnerText = prF1099Common.Account
        prCommon.AppendChild(prElement)

        prElement = Document.CreateElement("CheckVoid")
        prElement.InnerText = If(prF1099Common.CheckVoid, "X", "")
        prCommon.AppendChild(prElement)

        prElement = Document.CreateElement("CheckCorrected")
        prElement.InnerText = If(prF1099Common.CheckCorrected, "X", "")
        prCommon.AppendChild(prElement)


        pPrintCommon = prCommon

    End Function

#End Region

#Region " PRIVATE METHODS WITH PARAMETERS "
    '-------------------------------------------------------------------
    ' If prSensitive = True then return names in 3 letter format
    '-------------------------------------------------------------------
    Friend Shared Function LoadMiscData(ByVal prF1099List As F1099ListType, Optional ByVal prSensitive As Boolean = False) As F1099MISCType
        ' Loads everything a 1099-MISC needs for one entry. The first part copies recipient and
        ' 1099-record fields; the second sums current-status payment rows by box and tax rows by
        ' box. Sensitive mode forces the _3ltr name format. Otherwise the company's per-report
        ' setting applies, defaulting to _3lfmi. The Build*Element methods always pass False.
        Dim prNameFormat As FormatName
        If prSensitive = True Then prNameFormat = FormatName._3ltr Else prNameFormat = AppState.Company.GetSetting("Report:TX_Form1099_MISC", "Name Format", CInt(FormatName._3lfmi))
        Dim prRc As New Recipient(prF1099List.IdRc)
        Dim prRc1099 As New Rc1099Record(prF1099List.IdRc)

        Dim prF1099 As New F1099MISCType
        With prF1099
            .Common.IdRc = prRc.Id
            .Common.ControlNumber = prF1099List.ControlNumber
            .Common.IsPrimary = prF1099List.IsPrimary
            .Common.Name = prRc.Name.FormattedAs(prNameFormat)
            ' EIN takes priority over SSAN, and Blank is used only when both are empty. Example:
            ' EIN "" and SSAN non-empty gives SSAN; both filled gives EIN.
            If prRc.FederalEIN = "" And prRc.SSAN = "" Then
                .Common.TINType = ppTINType.Blank
                .Common.TIN = ""
            ElseIf prRc.FederalEIN = "" Then
                .Common.TINType = ppTINType.SSAN
                .Common.TIN = prRc.SSAN
            Else
                .Common.TINType = ppTINType.EIN
                .Common.TIN = prRc.FederalEIN
            End If

            .Common.Address = prRc.Address
            .Common.Account = prRc.Account
            .Common.CheckVoid = prRc1099.CheckVoid
            .Common.CheckCorrected = prRc1099.CheckCorrected

            .Check2ndTIN = prRc1099.Check2ndTIN
            .CheckDirectSales = prRc1099.MISC_DirectSales

            ' The state account number is looked up only for a filled slot, so an empty slot keeps
            ' an empty abbreviation and no number. For NE only the last 7 characters are kept: a
            ' 10-character number loses its first 3.
            .State0.Abbreviation = prF1099List.State0
            If prF1099List.State0 <> "" Then
                .State0.Number = clsCoState.GetAccountWH(prF1099List.State0)
                If .State0.Abbreviation = "NE" Then
                    'For NE all 1099 forms expect 7 digits
                    If .State0.Number.Length > 7 Then .State0.Number = .State0.Number.Substring(.State0.Number.Length - 7)
                End If
            End If
            .State1.Abbreviation = prF1099List.State1
            If prF1099List.State1 <> "" Then
                .State1.Number = clsCoState.GetAccountWH(prF1099List.State1)
                If .State1.Abbreviation = "NE" Then
                    'For NE all 1099 forms expect 7 digits
                    If .State1.Number.Length > 7 Then .State1.Number = .State1.Number.Substring(.State1.Number.Length - 7)
                End If
            End If

        End With

        Dim prOleDbCommand As New OleDb.OleDbCommand
        prOleDbCommand.Connection = AppState.Company.Connection
        ' Every current-status payment component of the recipient is read, and each amount is
        ' added to the field for its box. Rows whose box is not listed are ignored.
        prOleDbCommand.CommandText = "SELECT aPaCmp.Amount, aCoCmp.Box FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa WHERE aPa.IdRc = " & prF1099.Common.IdRc & " AND aPa.Status = " & CInt(Status.Current)
        Dim prDR As OleDb.OleDbDataReader = prOleDbCommand.ExecuteReader
        While prDR.Read
            Select Case CInt(prDR("Box"))
                Case CInt(Form1099Box.R_Rents)
                    prF1099.Rents += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_Royalties)
                    prF1099.Royalties += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_OtherIncome)
                    prF1099.OtherIncome += CDec(prDR("Amount"))

                Case CInt(Form1099Box.R_FishingBoat)
                    prF1099.FishingBoat += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_MedicalPayments)
                    prF1099.MedicalPayments += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_NonEmployeeCompensation)
                    prF1099.NonEmployeeCompensation += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_InLieuOfDividend)
                    prF1099.InLieuOfDividend += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_CropInsurance)
                    prF1099.CropInsurance += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_GoldenParachute)
                    prF1099.GoldenParachute += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_Attorney)
                    prF1099.Attorney += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_Section409ADeferrals)
                    prF1099.Section409ADeferrals += CDec(prDR("Amount"))
                ' Section 409A income is added both to its own box and to nonemployee
                ' compensation.
                Case CInt(Form1099Box.R_Section409AIncome)
                    prF1099.Section409AIncome += CDec(prDR("Amount"))
                    prF1099.NonEmployeeCompensation += CDec(prDR("Amount"))
            End Select
        End While
        prDR.Close()

        ' Federal tax is summed from every tax row. State tax rows go to the slot whose
        ' abbreviation matches, with Pot adding to wages and Amount adding to tax. Rows for states
        ' not on this entry are skipped, so each continuation entry collects only its own two
        ' states.
        prOleDbCommand.CommandText = "SELECT aPaTax.Pot, aPaTax.Amount, aCoTax.Box, aCoTax.TaxState FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa WHERE aPa.IdRc = " & prF1099.Common.IdRc & " AND aPa.Status = " & CInt(Status.Current)
        prDR = prOleDbCommand.ExecuteReader
        While prDR.Read
            Select Case CInt(prDR("Box"))
                Case CInt(Form1099Box.R_FederalTax)
                    prF1099.FederalTax += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_StateTax)
                    If CStr(prDR("TaxState")) = prF1099.State0.Abbreviation Then
                        prF1099.State0.Wages += CDec(prDR("Pot"))
                        prF1099.State0.Tax += CDec(prDR("Amount"))
                    ElseIf CStr(prDR("TaxState")) = prF1099.State1.Abbreviation Then
                        prF1099.State1.Wages += CDec(prDR("Pot"))
                        prF1099.State1.Tax += CDec(prDR("Amount"))
                    End If
            End Select
        End While
        prDR.Close()

        Return prF1099

    End Function

    '-------------------------------------------------------------------
    ' If prSensitive = True then return names in 3 letter format
    '-------------------------------------------------------------------
    Friend Shared Function LoadDivData(ByVal prF1099List As F1099ListType, Optional ByVal prSensitive As Boolean = False) As F1099DIVType
        Dim prNameFormat As FormatName
        ' The name format follows the same sensitive/setting rule as LoadMiscData, using the DIV
        ' report's setting key.
        If prSensitive = True Then prNameFormat = FormatName._3ltr Else prNameFormat = AppState.Company.GetSetting("Report:TX_Form1099_DIV", "Name Format", CInt(FormatName._3lfmi))
        Dim prRc As New Recipient(prF1099List.IdRc)
        Dim prRc1099 As New Rc1099Record(prF1099List.IdRc)

        Dim prF1099 As New F1099DIVType
        With prF1099
            .Common.IdRc = prRc.Id
            .Common.ControlNumber = prF1099List.ControlNumber
            .Common.IsPrimary = prF1099List.IsPrimary
            .Common.Name = prRc.Name.FormattedAs(prNameFormat)
            If prRc.FederalEIN = "" And prRc.SSAN = "" Then
                .Common.TINType = ppTINType.Blank
                .Common.TIN = ""
            ElseIf prRc.FederalEIN = "" Then
                .Common.TINType = ppTINType.SSAN
                .Common.TIN = prRc.SSAN
            Else
                .Common.TINType = ppTINType.EIN
                .Common.TIN = prRc.FederalEIN
            End If
            .Common.Address = prRc.Address
            .Common.Account = prRc.Account
            .Common.CheckVoid = prRc1099.CheckVoid
            .Common.CheckCorrected = prRc1099.CheckCorrected

            .Check2ndTIN = prRc1099.Check2ndTIN

        End With

        ' Components with bit 4096 set in ReportCode count toward Qualified as well as Ordinary.
        ' Example: 300 ordinary, of which 200 is flagged, gives Ordinary 300 and Qualified 200.
        Dim prPossibleQualified As Boolean
        Dim prAmount As Decimal
        Dim prOleDbCommand As New OleDb.OleDbCommand
        prOleDbCommand.Connection = AppState.Company.Connection
        prOleDbCommand.CommandText = "SELECT aPaCmp.Amount, aCoCmp.ReportCode, aCoCmp.Box FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa WHERE aPa.IdRc = " & prF1099.Common.IdRc & " AND aPa.Status = " & CInt(Status.Current)
        Dim prDR As OleDb.OleDbDataReader = prOleDbCommand.ExecuteReader
        While prDR.Read
            prPossibleQualified = (CInt(prDR("ReportCode")) And 4096) = 4096
            prAmount = CDec(prDR("Amount"))
            Select Case CInt(prDR("Box"))
                Case CInt(Form1099Box.R_OrdinaryDividend)
                    prF1099.Ordinary += prAmount
                    If prPossibleQualified Then prF1099.Qualified += prAmount
                ' Each capital gain subtype also adds to GainTotal. Example: 100 in Gain1250 and
                ' 50 in Gain28 gives GainTotal 150.
                Case CInt(Form1099Box.R_Gain1250)

                    prF1099.Gain1250 += prAmount
                    prF1099.GainTotal += prAmount
                Case CInt(Form1099Box.R_Gain1202)

                    prF1099.Gain1202 += prAmount
                    prF1099.GainTotal += prAmount
                Case CInt(Form1099Box.R_Gain28)

                    prF1099.Gain28 += prAmount
                    prF1099.GainTotal += prAmount
                Case CInt(Form1099Box.R_NonDividend)
                    prF1099.NonDividend += prAmount

                Case CInt(Form1099Box.R_CashPaid)
                    prF1099.Cash += prAmount
                Case CInt(Form1099Box.R_NonCashPaid)
                    prF1099.NonCash += prAmount
            End Select
        End While
        prDR.Close()

        prOleDbCommand.CommandText = "SELECT aPaTax.Pot, aPaTax.Amount, aCoTax.Id, aCoTax.Box, aCoTax.TaxState FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa WHERE aPa.IdRc = " & prF1099.Common.IdRc & " AND aPa.Status = " & CInt(Status.Current)
        prDR = prOleDbCommand.ExecuteReader
        ' While reading, ForeignCountry temporarily holds the aCoTax.Id of the last foreign tax
        ' row read. After the loop it is converted to that tax's title. If there are several
        ' foreign tax rows, the amounts add up but the last id read supplies the country.
        prF1099.ForeignCountry = ""
        While prDR.Read
            prAmount = CDec(prDR("Amount"))
            Select Case CInt(prDR("Box"))
                Case CInt(Form1099Box.R_FederalTax)
                    prF1099.FederalTax += prAmount

                Case CInt(Form1099Box.R_ForeignTax)
                    prF1099.ForeignTax += prAmount
                    prF1099.ForeignCountry = CStr(prDR("Id"))

                Case CInt(Form1099Box.R_InvestmentExpense)
                    prF1099.InvestmentExpense += prAmount
            End Select
        End While
        prDR.Close()
        ' An empty string means no foreign tax row was seen, so no title lookup is attempted.
        If prF1099.ForeignCountry <> "" Then
            prF1099.ForeignCountry = clsCoTax.GetTitle(CInt(prF1099.ForeignCountry))
        End If
        Return prF1099

    End Function

    '-------------------------------------------------------------------
    ' If prSensitive = True then return names in 3 letter format
    '-------------------------------------------------------------------
    Friend Shared Function LoadIntData(ByVal prF1099List As F1099ListType, Optional ByVal prSensitive As Boolean = False) As F1099INTType
        Dim prNameFormat As FormatName
        ' The name format follows the same sensitive/setting rule, using the INT report's setting
        ' key.
        If prSensitive = True Then prNameFormat = FormatName._3ltr Else prNameFormat = AppState.Company.GetSetting("Report:TX_Form1099_INT", "Name Format", CInt(FormatName._3lfmi))
        Dim prRc As New Recipient(prF1099List.IdRc)
        Dim prRc1099 As New Rc1099Record(prF1099List.IdRc)

        Dim prF1099 As New F1099INTType
        With prF1099
            .Common.IdRc = prRc.Id
            .Common.ControlNumber = prF1099List.ControlNumber
            .Common.IsPrimary = prF1099List.IsPrimary
            .Common.Name = prRc.Name.FormattedAs(prNameFormat)
            If prRc.FederalEIN = "" And prRc.SSAN = "" Then
                .Common.TINType = ppTINType.Blank
                .Common.TIN = ""
            ElseIf prRc.FederalEIN = "" Then
                .Common.TINType = ppTINType.SSAN
                .Common.TIN = prRc.SSAN
            Else
                .Common.TINType = ppTINType.EIN
                .Common.TIN = prRc.FederalEIN
            End If
            .Common.Address = prRc.Address
            .Common.Account = prRc.Account
            .Common.CheckVoid = prRc1099.CheckVoid
            .Common.CheckCorrected = prRc1099.CheckCorrected

            ' RTN is copied from the recipient's 1099 record, not computed.
            .RTN = prRc1099.INT_RTN

            .Check2ndTIN = prRc1099.Check2ndTIN

        End With

        Dim prOleDbCommand As New OleDb.OleDbCommand
        prOleDbCommand.Connection = AppState.Company.Connection
        prOleDbCommand.CommandText = "SELECT aPaCmp.Amount, aCoCmp.Box FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa WHERE aPa.IdRc = " & prF1099.Common.IdRc & " AND aPa.Status = " & CInt(Status.Current)
        Dim prDR As OleDb.OleDbDataReader = prOleDbCommand.ExecuteReader
        While prDR.Read
            Select Case CInt(prDR("Box"))
                Case CInt(Form1099Box.R_Interest)
                    prF1099.Interest += CDec(prDR("Amount"))

                Case CInt(Form1099Box.R_SavingsBonds)
                    prF1099.SavingsBonds += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_TaxExempt)

                    prF1099.TaxExempt += CDec(prDR("Amount"))
                ' Bond interest is counted in both TaxExempt and BondInterest, so TaxExempt
                ' includes it.
                Case CInt(Form1099Box.R_BondInterest)
                    prF1099.TaxExempt += CDec(prDR("Amount"))
                    prF1099.BondInterest += CDec(prDR("Amount"))
            End Select
        End While
        prDR.Close()

        ' Early withdrawal is taken from tax rows rather than component rows. ForeignCountry uses
        ' the same id-then-title handling as LoadDivData.
        prOleDbCommand.CommandText = "SELECT aPaTax.Pot, aPaTax.Amount, aCoTax.Id, aCoTax.Box, aCoTax.TaxState FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa WHERE aPa.IdRc = " & prF1099.Common.IdRc & " AND aPa.Status = " & CInt(Status.Current)
        prDR = prOleDbCommand.ExecuteReader
        prF1099.ForeignCountry = ""
        While prDR.Read
            Select Case CInt(prDR("Box"))
                Case CInt(Form1099Box.R_FederalTax)
                    prF1099.FederalTax += CDec(prDR("Amount"))

                Case CInt(Form1099Box.R_ForeignTax)
                    prF1099.ForeignTax += CDec(prDR("Amount"))
                    prF1099.ForeignCountry = CStr(prDR("Id"))
                Case CInt(Form1099Box.R_EarlyWithdrawal)
                    prF1099.EarlyWithdrawal += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_InvestmentExpense)
                    prF1099.InvestmentExpense += CDec(prDR("Amount"))
            End Select
        End While
        prDR.Close()
        If prF1099.ForeignCountry <> "" Then
            prF1099.ForeignCountry = clsCoTax.GetTitle(CInt(prF1099.ForeignCountry))
        End If
        Return prF1099

    End Function

    '-------------------------------------------------------------------
    ' If prSensitive = True then return names in 3 letter format
    '-------------------------------------------------------------------
    Friend Shared Function LoadRData(ByVal prF1099List As F1099ListType, Optional ByVal prSensitive As Boolean = False) As F1099RType
        Dim prNameFormat As FormatName
        ' Loads a 1099-R entry. Most boxes (capital gain, contributions, appreciation, the
        ' percentages, the check boxes) are copied from the recipient and its 1099 record; only
        ' gross distribution, taxable amount, federal tax and the state and local amounts are
        ' summed from payments.
        If prSensitive = True Then prNameFormat = FormatName._3ltr Else prNameFormat = AppState.Company.GetSetting("Report:TX_Form1099_r", "Name Format", CInt(FormatName._3lfmi))
        Dim prRc As New Recipient(prF1099List.IdRc)
        Dim prRc1099 As New Rc1099Record(prF1099List.IdRc)

        Dim prF1099 As New F1099RType
        With prF1099
            .Common.IdRc = prRc.Id
            .Common.ControlNumber = prF1099List.ControlNumber
            .Common.IsPrimary = prF1099List.IsPrimary
            .Common.Name = prRc.Name.FormattedAs(prNameFormat)
            If prRc.FederalEIN = "" And prRc.SSAN = "" Then
                .Common.TINType = ppTINType.Blank
                .Common.TIN = ""
            ElseIf prRc.FederalEIN = "" Then
                .Common.TINType = ppTINType.SSAN
                .Common.TIN = prRc.SSAN
            Else
                .Common.TINType = ppTINType.EIN
                .Common.TIN = prRc.FederalEIN
            End If
            .Common.Address = prRc.Address
            .Common.Account = prRc.Account
            .Common.CheckVoid = prRc1099.CheckVoid
            .Common.CheckCorrected = prRc1099.CheckCorrected

            .CheckNotDetermined = prRc1099.R_CheckNotDetermined
            .CheckTotalDistribution = prRc1099.R_CheckTotalDistribution
            .CapitalGain = prRc1099.R_CapitalGain
            .Contributions = prRc1099.R_Contributions
            .Appreciation = prRc1099.R_Appreciation
            .DistributionCodes = prRc.DistributionCodes
            .CheckIRASEPSIMPLE = prRc.IsIRASEPSIMPLE

            .FirstYearOfRoth = prRc.FirstYear

            .Other = prRc1099.R_Other
            .OtherPercent = prRc1099.R_OtherPercent
            .PercentOfTotal = prRc1099.R_PercentOfTotal
            .TotalContribution = prRc1099.R_TotalContribution

            .State0.Abbreviation = prF1099List.State0
            If prF1099List.State0 <> "" Then
                .State0.Number = clsCoState.GetAccountWH(prF1099List.State0)
                If .State0.Abbreviation = "NE" Then
                    'For NE all 1099 forms expect 7 digits
                    If .State0.Number.Length > 7 Then .State0.Number = .State0.Number.Substring(.State0.Number.Length - 7)
                End If
            End If
            .State1.Abbreviation = prF1099List.State1
            If prF1099List.State1 <> "" Then
                .State1.Number = clsCoState.GetAccountWH(prF1099List.State1)
                If .State1.Abbreviation = "NE" Then
                    'For NE all 1099 forms expect 7 digits
                    If .State1.Number.Length > 7 Then .State1.Number = .State1.Number.Substring(.State1.Number.Length - 7)
                End If
            End If
            ' An id of 0 means the entry has no local slot there, since BuildForms stores 0 for
            ' empty slots. In that case the local stays at IdCoTax 0 with no name.
            If prF1099List.IdLocal0 <> Nothing Then
                .Local0.IdCoTax = prF1099List.IdLocal0
                .Local0.Name = clsCoTax.GetTitle(prF1099List.IdLocal0)
            End If
            If prF1099List.IdLocal1 <> Nothing Then
                .Local1.IdCoTax = prF1099List.IdLocal1
                .Local1.Name = clsCoTax.GetTitle(prF1099List.IdLocal1)
            End If
        End With

        Dim prOleDbCommand As New OleDb.OleDbCommand
        prOleDbCommand.Connection = AppState.Company.Connection
        prOleDbCommand.CommandText = "SELECT aPaCmp.Amount, aCoCmp.Box, aCoCmp.ReportCode FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa WHERE aPa.IdRc = " & prF1099.Common.IdRc & " AND aPa.Status = " & CInt(Status.Current)
        Dim prDR As OleDb.OleDbDataReader = prOleDbCommand.ExecuteReader
        While prDR.Read
            ' Gross distribution sums components in the gross distribution box. Independently, any
            ' component whose ReportCode has the IRA_SEP_SIMPLE flag adds to
            ' IRASEPSIMPLEDistribution.
            Select Case CType(prDR("Box"), Form1099Box)
                Case Form1099Box.R_GrossDistribution
                    prF1099.GrossDistribution += CDec(prDR("Amount"))
            End Select

            If (CInt(prDR("ReportCode")) And ReportCode.IRA_SEP_SIMPLE) = ReportCode.IRA_SEP_SIMPLE Then
                prF1099.IRASEPSIMPLEDistribution += CDec(prDR("Amount"))
            End If
        End While
        prDR.Close()

        prOleDbCommand.CommandText = "SELECT aPaTax.Pot, aPaTax.Amount, aCoTax.Box, aCoTax.Anchor, aCoTax.TaxState, aCoTax.Id FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa WHERE aPa.IdRc = " & prF1099.Common.IdRc & " AND aPa.Status = " & CInt(Status.Current)
        prDR = prOleDbCommand.ExecuteReader
        While prDR.Read
            Select Case CInt(prDR("Box"))
                Case CInt(Form1099Box.R_FederalTax)
                    ' Taxable amount is built from the Pot of federal tax rows, skipping rows
                    ' anchored as CurrentDeduction, while their tax amount still counts toward
                    ' FederalTax.
                    If CInt(prDR("Anchor")) <> TaxAnchor.CurrentDeduction Then prF1099.TaxableAmount += CDec(prDR("Pot"))
                    prF1099.FederalTax += CDec(prDR("Amount"))
                Case CInt(Form1099Box.R_StateTax)
                    If CStr(prDR("TaxState")) = prF1099.State0.Abbreviation Then
                        ' State wages exclude Pot from StateOtherTax rows, but those rows' tax
                        ' amounts are still added to the matching slot.
                        If CInt(prDR("Anchor")) <> TaxAnchor.StateOtherTax Then prF1099.State0.Wages += CDec(prDR("Pot"))
                        prF1099.State0.Tax += CDec(prDR("Amount"))
                    ElseIf CStr(prDR("TaxState")) = prF1099.State1.Abbreviation Then
                        If CInt(prDR("Anchor")) <> TaxAnchor.StateOtherTax Then prF1099.State1.Wages += CDec(prDR("Pot"))
                        prF1099.State1.Tax += CDec(prDR("Amount"))
                    End If
                ' Local tax rows are matched by tax id to the entry's Local0 or Local1 and ignored
                ' otherwise, mirroring how states are matched by abbreviation.
                Case CInt(Form1099Box.R_LocalTax)
                    If CInt(prDR("Id")) = prF1099.Local0.IdCoTax Then
                        prF1099.Local0.Wages += CDec(prDR("Pot"))
                        prF1099.Local0.Tax += CDec(prDR("Amount"))
                    ElseIf CInt(prDR("Id")) = prF1099.Local1.IdCoTax Then
                        prF1099.Local1.Wages += CDec(prDR("Pot"))
                        prF1099.Local1.Tax += CDec(prDR("Amount"))
                    End If
            End Select
        End While
        prDR.Close()
        ' Contributions are subtracted and the result is floored at zero. Example: pots 5000 and
        ' contributions 1200 give 3800; contributions of 6000 give 0.
        prF1099.TaxableAmount -= prF1099.Contributions
        If prF1099.TaxableAmount < 0 Then prF1099.TaxableAmount = 0

        Return prF1099

    End Function

#End Region

#Region " WRITE XML OUTPUT TYPES "

    ''' <summary>
    ''' Lists the output choices for MISC. Each Output carries a Type code, a Tabs string and
    ''' FormsPerPage, passed through to the layout as they stand. The fill-in options for copies A,
    ''' B, C, 1 and 2 are always listed; the generated options are added only when the Form1099TIN
    ''' feature is on.
    ''' </summary>
    Private Function pOutputTypes_MISC() As Xml.XmlElement
        Dim prOutputTypes As Xml.XmlElement = Document.CreateElement("OutputTypes")
        Dim prOutput As Xml.XmlElement = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 1)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy A"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 2)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy B"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 3)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy C"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 5)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy 1"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 6)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy 2"
        prOutputTypes.AppendChild(prOutput)

        ' Feature gate: without it only fill-in output is offered. Generated copies use Tabs "111"
        ' and reverse sides use "010".
        If AppState.Session2.SettingsStore.Feature(ProgramFeature.Form1099TIN) Then

            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 11)
            prOutput.SetAttribute("Tabs", "111")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy B"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 13)
            prOutput.SetAttribute("Tabs", "111")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy C"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 17)
            prOutput.SetAttribute("Tabs", "111")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy 1"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 18)
            prOutput.SetAttribute("Tabs", "111")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy 2"
            prOutputTypes.AppendChild(prOutput)

            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 12)
            prOutput.SetAttribute("Tabs", "010")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate Copy B, Reverse"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 14)
            prOutput.SetAttribute("Tabs", "010")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate Copy C, Reverse"
            prOutputTypes.AppendChild(prOutput)
        End If
        Return prOutputTypes

    End Function


    ''' <summary>
    ''' DIV offers fill-in copies A, B and C, and with the feature, generated B and C plus their
    ''' reverse sides. No copy 1 or 2 is listed.
    ''' </summary>
    Private Function pOutputTypes_DIV() As Xml.XmlElement
        Dim prOutputTypes As Xml.XmlElement = Document.CreateElement("OutputTypes")
        Dim prOutput As Xml.XmlElement = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 1)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy A"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 2)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy B"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 3)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy C"
        prOutputTypes.AppendChild(prOutput)

        If AppState.Session2.SettingsStore.Feature(ProgramFeature.Form1099TIN) Then

            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 11)
            prOutput.SetAttribute("Tabs", "111")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy B"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 13)
            prOutput.SetAttribute("Tabs", "111")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy C"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 12)
            prOutput.SetAttribute("Tabs", "010")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate Copy B, Reverse"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 14)
            prOutput.SetAttribute("Tabs", "010")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate Copy C, Reverse"
            prOutputTypes.AppendChild(prOutput)
        End If
        Return prOutputTypes
    End Function

    ''' <summary>
    ''' INT lists the same copies as DIV but at three forms per page. Its generated copies use Tabs
    ''' "110" instead of "111".
    ''' </summary>
    Private Function pOutputTypes_INT() As Xml.XmlElement
        Dim prOutputTypes As Xml.XmlElement = Document.CreateElement("OutputTypes")
        Dim prOutput As Xml.XmlElement = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 1)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "3")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy A"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 2)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "3")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy B"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 3)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "3")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy C"
        prOutputTypes.AppendChild(prOutput)

        If AppState.Session2.SettingsStore.Feature(ProgramFeature.Form1099TIN) Then
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 11)
            prOutput.SetAttribute("Tabs", "110")
            prOutput.SetAttribute("FormsPerPage", "3")
            prOutput.InnerText = "Generate and fill-in Copy B"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 13)
            prOutput.SetAttribute("Tabs", "110")
            prOutput.SetAttribute("FormsPerPage", "3")
            prOutput.InnerText = "Generate and fill-in Copy C"
            prOutputTypes.AppendChild(prOutput)

            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 12)
            prOutput.SetAttribute("Tabs", "010")
            prOutput.SetAttribute("FormsPerPage", "3")
            prOutput.InnerText = "Generate Copy B, Reverse"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 14)
            prOutput.SetAttribute("Tabs", "010")
            prOutput.SetAttribute("FormsPerPage", "3")
            prOutput.InnerText = "Generate Copy C, Reverse"
            prOutputTypes.AppendChild(prOutput)
        End If
        Return prOutputTypes
    End Function

    ''' <summary>
    ''' R adds Copy D everywhere: fill-in type 4, generated type 15 and reverse type 16. It also
    ''' offers copies 1 and 2, with generated Tabs "110".
    ''' </summary>
    Private Function pOutputTypes_R() As Xml.XmlElement
        Dim prOutputTypes As Xml.XmlElement = Document.CreateElement("OutputTypes")
        Dim prOutput As Xml.XmlElement = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 1)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy A"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 2)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy B"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 3)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy C"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 4)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy D"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 5)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy 1"
        prOutputTypes.AppendChild(prOutput)
        prOutput = Document.CreateElement("Output")
        prOutput.SetAttribute("Type", 6)
        prOutput.SetAttribute("Tabs", "100")
        prOutput.SetAttribute("FormsPerPage", "2")
        prOutput.InnerText = "Fill-in the blanks of an existing Copy 2"
        prOutputTypes.AppendChild(prOutput)

        If AppState.Session2.SettingsStore.Feature(ProgramFeature.Form1099TIN) Then

            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 11)
            prOutput.SetAttribute("Tabs", "110")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy B"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 13)
            prOutput.SetAttribute("Tabs", "110")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy C"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 15)
            prOutput.SetAttribute("Tabs", "110")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy D"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 17)
            prOutput.SetAttribute("Tabs", "110")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy 1"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 18)
            prOutput.SetAttribute("Tabs", "110")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate and fill-in Copy 2"
            prOutputTypes.AppendChild(prOutput)

            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 12)
            prOutput.SetAttribute("Tabs", "010")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate Copy B, Reverse"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 14)
            prOutput.SetAttribute("Tabs", "010")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate Copy C, Reverse"
            prOutputTypes.AppendChild(prOutput)
            prOutput = Document.CreateElement("Output")
            prOutput.SetAttribute("Type", 16)
            prOutput.SetAttribute("Tabs", "010")
            prOutput.SetAttribute("FormsPerPage", "2")
            prOutput.InnerText = "Generate Copy D, Reverse"
            prOutputTypes.AppendChild(prOutput)
        End If
        Return prOutputTypes
    End Function

#End Region

#Region " STORAGE STRUCTURES for PRINTING "
    '---------------------------------------------------------------------
    ' Storage Structures
    '---------------------------------------------------------------------

    Friend Structure F1099ListType
        ''' <summary>
        ''' Index numbers entries across all recipients from 1, in BuildForms order.
        ''' </summary>
        Dim Index As Integer
        Dim IdRc As Integer
        ''' <summary>
        ''' Result of the per-recipient permission check. It affects only the Display text here.
        ''' </summary>
        Dim PermissionOK As Boolean
        Dim FormType As Form1099Type
        ''' <summary>
        ''' True only for the first entry of a recipient. The Build*Element methods print money
        ''' boxes only when it is set.
        ''' </summary>
        Dim IsPrimary As Boolean
        ''' <summary>
        ''' Four-digit recipient number, plus a letter suffix when the recipient is split across
        ''' entries.
        ''' </summary>
        Dim ControlNumber As String
        Dim Name As String
        ''' <summary>
        ''' State abbreviations for the two slots. An empty string means the slot is unused.
        ''' </summary>
        Dim State0 As String
        Dim State1 As String
        ''' <summary>
        ''' Local tax ids for the two slots. 0 means the slot is unused.
        ''' </summary>
        Dim IdLocal0 As Integer
        Dim IdLocal1 As Integer

        ''' <summary>
        ''' Text shown in the selection list: control number, a tab, then the name. Entries without
        ''' permission get " (NO PERMISSION)" appended, for example "0003A", tab, name, then the
        ''' marker.
        ''' </summary>
        ReadOnly Property Display() As String
            Get
                If PermissionOK = False Then
                    Return ControlNumber & ControlChars.Tab & Name & " (NO PERMISSION)"
                Else
                    Return ControlNumber & ControlChars.Tab & Name
                End If

            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Recipient data shared by all four variants and written by pPrintCommon.
    ''' </summary>
    Friend Structure F1099CommonType
        Dim FormType As Form1099Type
        Dim IdRc As Integer
        Dim IsPrimary As Boolean
        Dim ControlNumber As String
        ''' <summary>
        ''' Chosen from EIN and SSAN by the Load*Data functions, with EIN taking priority.
        ''' </summary>
        Dim TINType As ppTINType
        Dim TIN As String
        Dim Name As String
        Dim Address As cAddress
        Dim Account As String
        Dim CheckVoid As Boolean
        Dim CheckCorrected As Boolean
    End Structure

    ''' <summary>
    ''' pPrintCommon writes these as integers, so the numbers are part of the layout contract.
    ''' </summary>
    Public Enum ppTINType As Integer
        EIN = 1
        SSAN = 2
        Blank = 3
    End Enum

    ''' <summary>
    ''' Totals for one 1099-MISC entry. Money fields are running sums filled by LoadMiscData.
    ''' </summary>
    Friend Structure F1099MISCType
        Dim Common As F1099CommonType
        Dim Check2ndTIN As Boolean
        Dim Rents As Decimal
        Dim Royalties As Decimal
        Dim OtherIncome As Decimal
        Dim FederalTax As Decimal
        Dim FishingBoat As Decimal
        Dim MedicalPayments As Decimal
        ''' <summary>
        ''' Includes Section 409A income as well as its own box.
        ''' </summary>
        Dim NonEmployeeCompensation As Decimal
        Dim InLieuOfDividend As Decimal

        Dim CheckDirectSales As Boolean
        Dim CropInsurance As Decimal
        Dim GoldenParachute As Decimal
        Dim Attorney As Decimal
        Dim Section409ADeferrals As Decimal
        Dim Section409AIncome As Decimal

        ''' <summary>
        ''' The two state slots, matched to tax rows by abbreviation.
        ''' </summary>
        Dim State0 As F1099StateType
        Dim State1 As F1099StateType
    End Structure

    Friend Structure F1099DIVType
        Dim Common As F1099CommonType
        Dim Check2ndTIN As Boolean
        Dim Ordinary As Decimal
        Dim Qualified As Decimal
        ''' <summary>
        ''' Sum of Gain1250, Gain1202 and Gain28 as accumulated in LoadDivData.
        ''' </summary>
        Dim GainTotal As Decimal
        Dim Gain1250 As Decimal
        Dim Gain1202 As Decimal
        Dim Gain28 As Decimal
        Dim NonDividend As Decimal
        Dim FederalTax As Decimal
        Dim InvestmentExpense As Decimal
        Dim ForeignTax As Decimal
        ''' <summary>
        ''' Holds the title of the foreign tax once loading finishes, and an empty string when there
        ''' is no foreign tax.
        ''' </summary>
        Dim ForeignCountry As String
        Dim Cash As Decimal
        Dim NonCash As Decimal
    End Structure

    Friend Structure F1099INTType
        Dim Common As F1099CommonType
        Dim Check2ndTIN As Boolean
        Dim RTN As String
        Dim Interest As Decimal
        Dim EarlyWithdrawal As Decimal
        Dim SavingsBonds As Decimal
        Dim FederalTax As Decimal
        Dim InvestmentExpense As Decimal
        Dim ForeignTax As Decimal
        Dim ForeignCountry As String
        ''' <summary>
        ''' Includes BondInterest as well as its own box.
        ''' </summary>
        Dim TaxExempt As Decimal
        Dim BondInterest As Decimal
    End Structure

    Friend Structure F1099RType
        Dim Common As F1099CommonType
        Dim GrossDistribution As Decimal
        ''' <summary>
        ''' Federal tax pots minus Contributions, floored at zero. It is not printed when
        ''' CheckNotDetermined is set.
        ''' </summary>
        Dim TaxableAmount As Decimal
        Dim CheckNotDetermined As Boolean
        Dim CheckTotalDistribution As Boolean
        Dim CapitalGain As Decimal
        Dim FederalTax As Decimal
        Dim Contributions As Decimal
        Dim Appreciation As Decimal
        Dim DistributionCodes As String
        Dim CheckIRASEPSIMPLE As Boolean
        Dim FirstYearOfRoth As String
        ''' <summary>
        ''' Sum of components carrying the IRA_SEP_SIMPLE report code flag.
        ''' </summary>
        Dim IRASEPSIMPLEDistribution As Decimal
        Dim Other As Decimal
        Dim OtherPercent As Decimal
        Dim PercentOfTotal As Decimal
        Dim TotalContribution As Decimal

        Dim State0 As F1099StateType
        Dim State1 As F1099StateType
        ''' <summary>
        ''' The two local slots, matched to tax rows by aCoTax id.
        ''' </summary>
        Dim Local0 As F1099LocalType
        Dim Local1 As F1099LocalType
    End Structure

    ''' <summary>
    ''' One state box group. Number is the state account number (trimmed to 7 characters for NE),
    ''' and Wages is accumulated from tax row Pot values.
    ''' </summary>
    Public Structure F1099StateType
        Dim Abbreviation As String
        Dim Tax As Decimal
        Dim Number As String
        Dim Wages As Decimal
    End Structure

    ''' <summary>
    ''' One local box group. IdCoTax matches aCoTax.Id, and Name is that tax's title from
    ''' clsCoTax.GetTitle.
    ''' </summary>
    Public Structure F1099LocalType
        Dim IdCoTax As Integer
        Dim Tax As Decimal
        Dim Name As String
        Dim Wages As Decimal
    End Structure

#End Region

End Class
End Namespace
