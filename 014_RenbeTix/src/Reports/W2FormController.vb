' Builds Form W-2 data for employees from pay records with the Past status and feeds it to the
' report machinery of ReportBase for display, printing or posting. LoadEmployeeList scans each
' paid employee's state and local tax deductions and splits them into one list entry per form,
' with up to two states and two localities on each form. The selection form returns the chosen
' entries through its events. BuildW2Xml turns each entry into a W2 element by calling
' BuildW2Record, which totals that employee's deductions and incomes into the boxes of a W2Type.
' On screen only one entry is rendered at a time: mCurrentIndex tracks which one, and the record
' built last stays in mCurrentW2 for the setup dialog.
Imports System.Data.OleDb
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.clsCMain
Imports RenbeTix.clsProg
Imports RenbeTix.clsCDb
Imports RenbeTix.clsCServer
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.enumStatusCodes
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cArray
Imports RenbeTix.clsBizStatic

Namespace Reports
Class W2FormController
    Inherits ReportBase

    ''' <summary>
    ''' Shared values that the constructor copies into every instance; mReportKey also serves as the
    ''' help topic.
    ''' </summary>
    Private Shared mReportTitle As String = "Form W-2 Wage and Tax Statement"
    Private Shared mReportPermission As UserPermission = UserPermission.RpTX_W2
    Private Shared mReportKey As String = "RpTX_FormW2"

    ''' <summary>
    ''' Layout changes are allowed only when the session holds the W-2 report permission, and
    ''' OpenW2Selector uses that flag to decide whether to show the selector at all.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        Identifier2 = RpIdentifier.US_W2
        ReportTitle = mReportTitle
        HelpTopic = mReportKey
        IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(mReportPermission)
        DateStart2 = FirstDateOfQuarter(0)
        DateEnd2 = LastDateOfQuarter(3)
        ApplyPrinterSettings(True, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Entries chosen for on-screen viewing, set by SetEmployeeList. ShowNext, ShowPrevious and
    ''' ShowSetup index into this list with mCurrentIndex, so SetEmployeeList must run before any of
    ''' them.
    ''' </summary>
    Private mW2List As List(Of W2ListType)
    ''' <summary>
    ''' Record produced for the last W2 element that BuildW2Xml wrote. While one entry is shown at a
    ''' time this is the displayed form, and ShowSetup reads its employee id and Box 14 hard flags.
    ''' </summary>
    Private mCurrentW2 As W2Type
    ''' <summary>
    ''' Zero-based position in mW2List of the entry on screen.
    ''' </summary>
    Private mCurrentIndex As Integer

    ''' <summary>
    ''' Declared WithEvents so its Click_Display, Click_Print and Click_Post events reach the
    ''' handlers below; assigning a new instance moves those handlers to it.
    ''' </summary>
    Private WithEvents mf_W2Sel As W2SelectionForm


    ''' <summary>
    ''' Without layout permission the report is reset and goes straight to the display window,
    ''' skipping the selector. Otherwise the selector is filled from LoadEmployeeList, which queries
    ''' every paid employee and shows progress before the form appears.
    ''' </summary>
    Friend Sub OpenW2Selector()
        If CanChangeLayout = False Then
            ResetReport()
            Me.ShowDisplayWindow(True)
        Else
            mf_W2Sel = New W2SelectionForm(LoadEmployeeList())
            mf_W2Sel.Show()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the report XML, adds the W2Setup defaults, copies the four numeric arguments onto
    ''' report properties and prints. CShort throws an OverflowException for a copy count above
    ''' 32767.
    ''' </summary>
    Friend Sub PrintWithSettings(ByVal intLineNumber As Integer, ByVal sngGuideTop As Single, ByVal sngGuideLeft As Single, ByVal intGuideSpace As Integer, ByVal intCopies As Integer)
        BuildReportXml()
        WriteLayoutXml()

        'Add W2Setup with some default characteristics.
        Dim w2Setup As XmlElement = Document.CreateElement("W2Setup")
        ' Each setting falls back to its default when nothing is stored: "1" for the control
        ' number option, "132" for form spacing and "B2C2" for 4-up positions.
        Dim setupItem As XmlElement = Document.CreateElement("ControlNumberOption")
        setupItem.InnerText = Me.ReadDefaultSetting("Include Control Number", "1")
        w2Setup.AppendChild(setupItem)
        setupItem = Document.CreateElement("FormSpacing")
        setupItem.InnerText = Me.ReadDefaultSetting("Form Spacing", "132")
        w2Setup.AppendChild(setupItem)
        setupItem = Document.CreateElement("FourUpPositions")
        setupItem.InnerText = Me.ReadDefaultSetting("4-Up Positions", "B2C2")
        w2Setup.AppendChild(setupItem)
        ' The setup block is appended after the layout XML, at the end of the document element.
        Document.DocumentElement.AppendChild(w2Setup)

        OffsetX2 = sngGuideTop
        LineSpacing = sngGuideLeft
        ZoomPercent = intGuideSpace
        StartPage = intLineNumber
        IsLocked = True
        Document2.PrinterSettings.Copies = CShort(intCopies)
        Document2.Print()
    End Sub

    ''' <summary>
    ''' Handles the selector's Display click. Header and logo are shown only when more than one
    ''' entry was chosen, and navigation then starts at the first entry with Previous disabled. Only
    ''' the first entry is rendered here; ShowNext and ShowPrevious build the others on demand. The
    ''' list must hold at least one entry, because index 0 is read unconditionally.
    ''' </summary>
    Friend Sub SetEmployeeList(ByVal employeeList As List(Of W2ListType)) Handles mf_W2Sel.Click_Display
        mW2List = employeeList

        If mW2List.Count > 1 Then
            ShowHeader = True
            ShowLogo = True
            PreviousEnabled = False
            NextEnabled = mW2List.Count > 1
        Else
            ShowHeader = False
            ShowLogo = False
        End If

        mCurrentIndex = 0 'Current one being displayed
        ' BuildW2Xml takes a list, so a one-item list renders just the current form and LastPage2
        ' becomes 1.
        Dim currentList As New List(Of W2ListType)
        currentList.Add(employeeList(mCurrentIndex))
        BuildW2Xml(currentList)

        ' The first display passes True; navigation and setup pass False.
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Advances one entry but stops at the last one, then recomputes both flags. Example: with
    ''' three entries, moving from index 1 to 2 turns Next off and leaves Previous on. A click at
    ''' the last entry still rebuilds and redisplays the same form.
    ''' </summary>
    Private Sub ShowNext() Handles bf_Display.ClickNext
        If mCurrentIndex < mW2List.Count - 1 Then
            mCurrentIndex = mCurrentIndex + 1
        End If
        NextEnabled = mCurrentIndex < mW2List.Count - 1
        PreviousEnabled = Not (mCurrentIndex = 0)

        Dim currentList As New List(Of W2ListType)
        currentList.Add(mW2List(mCurrentIndex))
        BuildW2Xml(currentList)

        Me.ShowDisplayWindow(False)
    End Sub

    ''' <summary>
    ''' Moves back one entry; at index 0 nothing is rebuilt or redisplayed. Moving from index 1 to 0
    ''' disables Previous and, when there is more than one entry, enables Next.
    ''' </summary>
    Private Sub ShowPrevious() Handles bf_Display.ClickPrevious
        If mCurrentIndex > 0 Then
            mCurrentIndex = mCurrentIndex - 1
            NextEnabled = mCurrentIndex < mW2List.Count - 1
            PreviousEnabled = Not (mCurrentIndex = 0)

            Dim currentList As New List(Of W2ListType)
            currentList.Add(mW2List(mCurrentIndex))
            BuildW2Xml(currentList)

            Me.ShowDisplayWindow(False)
        End If
    End Sub

    ''' <summary>
    ''' Handles the selector's Print click. All chosen entries go into one document, each as its own
    ''' numbered W2 element, before printing.
    ''' </summary>
    Friend Sub PrintEmployees(ByVal employeeList As List(Of W2ListType)) Handles mf_W2Sel.Click_Print
        BuildW2Xml(employeeList)
        DoPrint()
    End Sub

    ''' <summary>
    ''' Builds the same document as printing, then hands it to DoPost from the base report.
    ''' </summary>
    Friend Sub PostEmployees(ByVal employeeList As List(Of W2ListType)) Handles mf_W2Sel.Click_Post
        BuildW2Xml(employeeList)
        DoPost()
    End Sub

    ''' <summary>
    ''' Opens the setup dialog for the displayed employee. It passes the four hard flags from
    ''' mCurrentW2, which are set when a Box 14 line was filled from a payroll item rather than from
    ''' stored employee W-2 data. Only on OK is the current entry rebuilt, which rereads the
    ''' employee data through BuildW2Record; the dialog is disposed in either case.
    ''' </summary>
    Private Sub ShowSetup() Handles bf_Display.ClickSetup
        'Get all the form W2 setup parameters
        Dim setupForm As New frmRxTX_US_W2_Setup(mCurrentW2.IdEm, mCurrentW2.IsHard0, mCurrentW2.IsHard1, mCurrentW2.IsHard2, mCurrentW2.IsHard3)
        If setupForm.ShowDialog() = DialogResult.OK Then
            Dim currentList As New List(Of W2ListType)
            currentList.Add(mW2List(mCurrentIndex))
            BuildW2Xml(currentList)
            Me.ShowDisplayWindow(False)
        End If
        setupForm.Dispose()
    End Sub


    ''' <summary>
    ''' Produces the selector's list, with one W2ListType per form to produce. Each paid employee
    ''' gets at least one entry. When the employee has state or local tax rows, the entries are cut
    ''' so that each carries up to two states and two localities side by side. Index runs across all
    ''' employees, and the control number is the employee's 1-based position padded to four digits.
    ''' </summary>
    Friend Shared Function LoadEmployeeList() As List(Of W2ListType)
        Dim adapter As OleDbDataAdapter
        Dim reader As OleDbDataReader

        Dim i As Integer
        Dim found As Boolean
        Dim employeeCount As Integer
        Dim w2Index As Integer
        Dim w2Count As Integer
        Dim pairCount As Integer
        Dim idEm As Integer
        Dim localCount As Integer
        ' Fixed buffers of 61 slots, reused and cleared for each employee; only the first
        ' stateCount or localCount entries are meaningful.
        Dim localIds(60) As Integer
        Dim progress As Integer
        Dim stateCount As Integer

        Dim row As DataRow
        Dim dtsEmployee As DataTable
        Dim maW2s As List(Of W2ListType)
        Dim namePrefix As String
        Dim states(60) As String

        Dim w2Item As New W2ListType

        ' The wait cursor and the progress bar set here are restored at the end of the function.
        Cursor.Current = Cursors.WaitCursor

        'Get the employees that were paid
        AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT aEm.Id, aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, aEm.ListPosition " &
         "FROM aEm LEFT JOIN aPy ON aEm.Id = aPy.IdEm " &
         "WHERE aPy.Status = " & PayStatus.Past & " ORDER BY aEm.ListPosition"
        ' The condition on aPy.Status keeps only employees with at least one Past pay, and
        ' DISTINCT collapses their many pay rows into one row each, ordered by ListPosition.
        adapter = New OleDbDataAdapter
        ' The adapter uses the session's shared command object, which the loop below also repoints
        ' at other queries.
        adapter.SelectCommand = AppState.Session.Co.Cmd

        dtsEmployee = New DataTable
        adapter.Fill(dtsEmployee)

        employeeCount = 0
        w2Index = 0
        maW2s = New List(Of W2ListType)

        progress = 0

        ' The bar advances once per employee; ProgressUpdate receives the count before it is
        ' incremented, so the first update reports 0.
        AppState.MainForm.ProgressStart("Analyzing Employees", dtsEmployee.Rows.Count)

        For Each row In dtsEmployee.Rows
            AppState.MainForm.ProgressUpdate(progress, "")
            progress += 1

            'Get a list of the states
            AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT aCoDed.TaxState, aCoDed.ListPosition FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed " &
             "ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " &
             "WHERE (aCoDed.Anchor = " & DedAnchor.StateTax & " OR aCoDed.Anchor = " & DedAnchor.StateTaxOS & " OR aCoDed.Anchor = " & DedAnchor.RetireST & ") " &
             "AND aPy.Status = " & PayStatus.Past & " AND aPy.IdEm = " & CInt(row("Id")) & " AND (aPyDed.Pot <> 0 OR aPyDed.Amount <> 0) " &
             "ORDER BY aCoDed.ListPosition"
            ' State rows come from state tax, out-of-state tax and state retirement deductions
            ' with a nonzero Pot or Amount on any Past pay.
            reader = AppState.Session.Co.Cmd.ExecuteReader

            ' DISTINCT in the query covers TaxState plus ListPosition, so one state can come back
            ' more than once. The linear search keeps each state once, in first-seen ListPosition
            ' order. Example: rows for states A, A, B give stateCount 2 with A then B.
            stateCount = 0
            Array.Clear(states, 0, 60)
            While reader.Read
                found = False
                If stateCount > 0 Then
                    For i = 0 To stateCount - 1
                        If states(i) = CStr(reader("TaxState")) Then found = True : Exit For
                    Next i
                    If Not found Then
                        stateCount += 1
                        states(stateCount - 1) = CStr(reader("TaxState"))
                    End If
                Else
                    stateCount += 1
                    states(stateCount - 1) = CStr(reader("TaxState"))
                End If
            End While
            ' The reader must be closed before the shared command runs its next query.
            reader.Close()

            'Get a list of the Localities
            AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT aCoDed.Id, aCoDed.ListPosition FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed " &
             "ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " &
             "WHERE aCoDed.IsLocalTax <> 0 AND aPy.Status = " & PayStatus.Past & " AND aPy.IdEm = " & CInt(row("Id")) & " AND (aPyDed.Pot <> 0 OR aPyDed.Amount <> 0) " &
             "ORDER BY aCoDed.ListPosition"
            ' Localities are identified by deduction Id and taken from deductions flagged
            ' IsLocalTax, with the same Past status and nonzero filters.
            reader = AppState.Session.Co.Cmd.ExecuteReader

            ' Same first-seen dedupe as for states, keyed on the deduction Id.
            localCount = 0
            Array.Clear(localIds, 0, 60)
            While reader.Read
                found = False
                If localCount > 0 Then
                    For i = 0 To localCount - 1
                        If localIds(i) = CInt(reader("Id")) Then found = True : Exit For
                    Next i
                    If Not found Then
                        localCount += 1
                        localIds(localCount - 1) = CInt(reader("Id"))
                    End If
                Else
                    localCount += 1
                    localIds(localCount - 1) = CInt(reader("Id"))
                End If
            End While
            reader.Close()

            employeeCount += 1
            ' Example: the seventh employee gives "00007", whose last four characters are "0007".
            namePrefix = "0000" & employeeCount
            namePrefix = namePrefix.Substring(namePrefix.Length - 4)
            idEm = CInt(row("Id"))

            ' With no state and no locality, the employee still gets one primary form with blank
            ' states and zero locality ids.
            If stateCount = 0 And localCount = 0 Then
                'Employees without states
                w2Index += 1

                w2Item = New W2ListType
                w2Item.Index = w2Index
                w2Item.IdEm = idEm
                ' Permission is checked against each employee's groups. An entry that fails the
                ' check is still listed, and Display marks it.
                w2Item.PermissionOK = clsCMain.CheckPermissions(AppState.Permissions, Employee.GetGroups(idEm), UserPermission.RpTX_W2)
                w2Item.IsPrimary = True
                w2Item.Name = cGen.FormatName(AppState.Company.NameFormat, row("FirstName"), row("MiddleName"), row("LastName"), row("Prefix"), row("Suffix"))
                w2Item.ControlNumber = namePrefix
                w2Item.State0 = ""
                w2Item.State1 = ""
                w2Item.IdLocal0 = 0
                w2Item.IdLocal1 = 0

                maW2s.Add(w2Item)
            Else
                'Employees with states, two states or localities per form
                pairCount = 0
                ' Walks i over the longer of the two lists. Each pair of consecutive indexes fills
                ' one form, the first into slot 0 and the second into slot 1, and the shorter list
                ' leaves its slots empty once it runs out. Only the employee's first form is
                ' primary.
                w2Count = 0
                ' Example: 3 states and 1 locality give i = 0 to 2. At i=0 form 1 opens with state
                ' 1 and the locality; at i=1 state 2 goes into slot 1 and form 1 is saved; at i=2
                ' form 2 opens with state 3 only and is saved after the loop.
                For i = 0 To Math.Max(stateCount - 1, localCount - 1)
                    pairCount += 1
                    If pairCount = 1 Then
                        w2Index += 1
                        w2Count += 1

                        w2Item = New W2ListType
                        w2Item.Index = w2Index
                        w2Item.IdEm = idEm
                        w2Item.PermissionOK = clsCMain.CheckPermissions(AppState.Permissions, Employee.GetGroups(idEm), UserPermission.RpTX_W2)
                        If w2Count = 1 Then
                            w2Item.IsPrimary = True
                        Else
                            w2Item.IsPrimary = False
                        End If
                        w2Item.Name = cGen.FormatName(AppState.Company.NameFormat, row("FirstName"), row("MiddleName"), row("LastName"), row("Prefix"), row("Suffix"))
                        w2Item.ControlNumber = namePrefix
                        ' A letter is appended only when either list exceeds two, which is exactly
                        ' when the employee needs more than one form. Chr(64 + 1) is "A", so the
                        ' forms read "0007A", "0007B". With two or fewer of each there is one form
                        ' and no letter.
                        If stateCount > 2 Or localCount > 2 Then w2Item.ControlNumber &= Chr(64 + w2Count)
                    End If

                    If pairCount = 1 Then
                        If i < stateCount Then w2Item.State0 = states(i)
                        If i < localCount Then w2Item.IdLocal0 = localIds(i)
                    Else
                        If i < stateCount Then w2Item.State1 = states(i)
                        If i < localCount Then w2Item.IdLocal1 = localIds(i)
                    End If
                    ' A form is saved as soon as its second slot is filled, and pairCount resets
                    ' so the next index opens a new form.
                    If pairCount = 2 Then
                        maW2s.Add(w2Item)
                        pairCount = 0
                    End If
                Next i

                ' An odd count leaves a half-filled form open, and it is saved here.
                If pairCount <> 0 Then maW2s.Add(w2Item)
            End If
        Next

        AppState.MainForm.ProgressEnd()

        Cursor.Current = Cursors.Default

        Return maW2s
    End Function


    ''' <summary>
    ''' Rebuilds the whole report XML for the given entries in this order: output type choices,
    ''' output options, layout, company and period blocks, W2Setup defaults, and then one W2 element
    ''' per entry in list order, numbered from 1. Afterwards mCurrentW2 holds the last entry's
    ''' record and LastPage2 holds the entry count.
    ''' </summary>
    Private Sub BuildW2Xml(ByVal maW2s As List(Of W2ListType))
        BuildReportXml()

        Dim intReg As Integer
        Dim w2Item As W2ListType

        Dim xmlGroup As XmlElement
        Dim xmlItem As XmlElement
        Dim xmlW2 As XmlElement

        'Add default OutputTypes
        xmlGroup = Document.CreateElement("OutputTypes")
        ' Type 1, filling in an existing form, is always offered. The generated copies and the
        ' 4-up outputs are added only when the AllowMVR program feature is on.
        xmlItem = Document.CreateElement("Output")
        xmlItem.SetAttribute("Type", 1)
        xmlItem.SetAttribute("Tabs", "100")
        xmlItem.SetAttribute("FormsPerPage", "2")
        xmlItem.InnerText = "Fill-in the blanks of an existing Form W-2"
        xmlGroup.AppendChild(xmlItem)
        ' Types are listed in the order added here, not in numeric order. FormsPerPage is 2 for
        ' every type except the two 4-up types, which use 1.
        If AppState.Session.Pg.Feature(ProgramFeature.AllowMVR) Then
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 2)
            xmlItem.SetAttribute("Tabs", "110")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate and fill-in Copy A, 2-Up"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 3)
            xmlItem.SetAttribute("Tabs", "110")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate and fill-in Copy B, 2-Up"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 5)
            xmlItem.SetAttribute("Tabs", "110")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate and fill-in Copy C, 2-Up"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 7)
            xmlItem.SetAttribute("Tabs", "110")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate and fill-in Copy D, 2-Up"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 8)
            xmlItem.SetAttribute("Tabs", "110")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate and fill-in Copy 1, 2-Up"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 9)
            xmlItem.SetAttribute("Tabs", "110")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate and fill-in Copy 2, 2-Up"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 4)
            xmlItem.SetAttribute("Tabs", "010")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate Copy B, Reverse"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 6)
            xmlItem.SetAttribute("Tabs", "010")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate Copy C, Reverse"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 13)
            xmlItem.SetAttribute("Tabs", "010")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate Copy 2, Reverse"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 12)
            xmlItem.SetAttribute("Tabs", "010")
            xmlItem.SetAttribute("FormsPerPage", "2")
            xmlItem.InnerText = "Generate Copy D, Reverse"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 10)
            xmlItem.SetAttribute("Tabs", "110")
            xmlItem.SetAttribute("FormsPerPage", "1")
            xmlItem.InnerText = "Generate and fill-in 4-UP, employee's copy"
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Output")
            xmlItem.SetAttribute("Type", 11)
            xmlItem.SetAttribute("Tabs", "110")
            xmlItem.SetAttribute("FormsPerPage", "1")
            xmlItem.InnerText = "Generate and fill-in 4-UP, company's copy"
            xmlGroup.AppendChild(xmlItem)
        End If
        Document.DocumentElement.AppendChild(xmlGroup)

        'Add OutputOptions
        xmlGroup = Document.CreateElement("OutputOptions")
        ' Assigning a Boolean to InnerText converts it to the text "True" or "False".
        xmlItem = Document.CreateElement("Show_DataOffsets")
        xmlItem.InnerText = True
        xmlGroup.AppendChild(xmlItem)
        xmlItem = Document.CreateElement("Show_FormOffsets")
        xmlItem.InnerText = True
        xmlGroup.AppendChild(xmlItem)
        xmlItem = Document.CreateElement("Show_Shading")
        xmlItem.InnerText = False
        xmlGroup.AppendChild(xmlItem)
        xmlItem = Document.CreateElement("Show_ReturnEnvelope")
        xmlItem.InnerText = False
        xmlGroup.AppendChild(xmlItem)
        Document.DocumentElement.AppendChild(xmlGroup)


        ' The layout, company and period blocks sit between the option groups and the W2Setup
        ' block.
        WriteLayoutXml()
        AppendCompanyElement()
        AddReportPeriod()

        'Add the default setup
        xmlGroup = Document.CreateElement("W2Setup")
        xmlItem = Document.CreateElement("ControlNumberOption")
        ' Mirrors the W2Setup block in PrintWithSettings, so a changed default has to change in
        ' both places.
        xmlItem.InnerText = Me.ReadDefaultSetting("Include Control Number", "1")
        xmlGroup.AppendChild(xmlItem)
        xmlItem = Document.CreateElement("FormSpacing")
        xmlItem.InnerText = Me.ReadDefaultSetting("Form Spacing", "132")
        xmlGroup.AppendChild(xmlItem)
        xmlItem = Document.CreateElement("FourUpPositions")
        xmlItem.InnerText = Me.ReadDefaultSetting("4-Up Positions", "B2C2")
        xmlGroup.AppendChild(xmlItem)
        Document.DocumentElement.AppendChild(xmlGroup)

        intReg = 0
        ' Each entry calls BuildW2Record, which runs at least two queries for that employee, so
        ' the build time grows with the number of entries.
        For Each w2Item In maW2s
            mCurrentW2 = BuildW2Record(w2Item)
            intReg += 1
            xmlW2 = Document.CreateElement("W2")
            ' The Number attribute is the 1-based position within this build, not
            ' W2ListType.Index.
            xmlW2.SetAttribute("Number", intReg)

            xmlItem = Document.CreateElement("IsPrimary")
            xmlItem.InnerText = mCurrentW2.IsPrimary
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("ControlNumber")
            xmlItem.InnerText = mCurrentW2.ControlNumber
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("FirstName")
            xmlItem.InnerText = mCurrentW2.FirstName
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("MiddleName")
            xmlItem.InnerText = mCurrentW2.MiddleName
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("LastName")
            xmlItem.InnerText = mCurrentW2.LastName
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Suffix")
            xmlItem.InnerText = mCurrentW2.Suffix
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("SuffixOnCard")
            xmlItem.InnerText = mCurrentW2.SuffixOnCard
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("SSAN")
            xmlItem.InnerText = mCurrentW2.SSAN
            xmlW2.AppendChild(xmlItem)
            xmlGroup = Document.CreateElement("Address")
            xmlItem = Document.CreateElement("Street1")
            xmlItem.InnerText = mCurrentW2.Address.Street1
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Street2")
            xmlItem.InnerText = mCurrentW2.Address.Street2
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("City")
            xmlItem.InnerText = mCurrentW2.Address.City
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("State")
            xmlItem.InnerText = mCurrentW2.Address.State
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("PostalCode")
            xmlItem.InnerText = mCurrentW2.Address.PostalCode
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Country")
            xmlItem.InnerText = mCurrentW2.Address.Country
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("IncludeCountry")
            xmlItem.InnerText = mCurrentW2.Address.IncludeCountry
            xmlGroup.AppendChild(xmlItem)
            xmlW2.AppendChild(xmlGroup)

            'Required money fields
            xmlItem = Document.CreateElement("FedWages")
            ' Money uses the "0.00" pattern, so 1234.5 becomes "1234.50"; the decimal separator
            ' follows the current culture.
            xmlItem.InnerText = Format(mCurrentW2.FedWages, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("FedTax")
            xmlItem.InnerText = Format(mCurrentW2.FedTax, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("SSWages")
            xmlItem.InnerText = Format(mCurrentW2.SSWages, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("SSTax")
            xmlItem.InnerText = Format(mCurrentW2.SSTax, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("MedWages")
            xmlItem.InnerText = Format(mCurrentW2.MedWages, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("MedTax")
            xmlItem.InnerText = Format(mCurrentW2.MedTax, "0.00")
            xmlW2.AppendChild(xmlItem)

            xmlItem = Document.CreateElement("SSTips")
            xmlItem.InnerText = Format(mCurrentW2.SSTips, "0.00")
            xmlW2.AppendChild(xmlItem)

            xmlItem = Document.CreateElement("AllocatedTips")
            xmlItem.InnerText = Format(mCurrentW2.AllocatedTips, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("EIC")
            xmlItem.InnerText = Format(mCurrentW2.EIC, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("DependentCare")
            xmlItem.InnerText = Format(mCurrentW2.DependentCare, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("NonQualPlans")
            xmlItem.InnerText = Format(mCurrentW2.NonQualPlans, "0.00")
            xmlW2.AppendChild(xmlItem)

            'Table of section 12 codes
            xmlItem = Document.CreateElement("Box12a")
            ' Each Box 12 element carries its code as an attribute and the summed amount as text;
            ' an unused slot shows 0.00.
            xmlItem.SetAttribute("Code", mCurrentW2.Box12aCode)
            xmlItem.InnerText = Format(mCurrentW2.Box12a, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Box12b")
            xmlItem.SetAttribute("Code", mCurrentW2.Box12bCode)
            xmlItem.InnerText = Format(mCurrentW2.Box12b, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Box12c")
            xmlItem.SetAttribute("Code", mCurrentW2.Box12cCode)
            xmlItem.InnerText = Format(mCurrentW2.Box12c, "0.00")
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Box12d")
            xmlItem.SetAttribute("Code", mCurrentW2.Box12dCode)
            xmlItem.InnerText = Format(mCurrentW2.Box12d, "0.00")
            xmlW2.AppendChild(xmlItem)

            xmlItem = Document.CreateElement("Statutory")
            xmlItem.InnerText = mCurrentW2.Statutory
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Retirement")
            xmlItem.InnerText = mCurrentW2.Retirement
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("SickPay")
            xmlItem.InnerText = mCurrentW2.SickPay
            xmlW2.AppendChild(xmlItem)

            ' Other0 to Other3 are the Box 14 lines, already formatted by BuildW2Record as a
            ' title, three spaces and an amount.
            xmlItem = Document.CreateElement("Other0")
            xmlItem.InnerText = mCurrentW2.Other0
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Other1")
            xmlItem.InnerText = mCurrentW2.Other1
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Other2")
            xmlItem.InnerText = mCurrentW2.Other2
            xmlW2.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Other3")
            xmlItem.InnerText = mCurrentW2.Other3
            xmlW2.AppendChild(xmlItem)

            xmlGroup = Document.CreateElement("State0")
            ' The state code is an attribute of the group, while Id carries the withholding
            ' account that BuildW2Record looked up.
            xmlGroup.SetAttribute("State", mCurrentW2.State0)
            xmlItem = Document.CreateElement("Id")
            xmlItem.InnerText = mCurrentW2.State0Id
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Wages")
            xmlItem.InnerText = Format(mCurrentW2.State0Wages, "0.00")
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Tax")
            xmlItem.InnerText = Format(mCurrentW2.State0Tax, "0.00")
            xmlGroup.AppendChild(xmlItem)
            xmlW2.AppendChild(xmlGroup)

            xmlGroup = Document.CreateElement("State1")
            xmlGroup.SetAttribute("State", mCurrentW2.State1)
            xmlItem = Document.CreateElement("Id")
            xmlItem.InnerText = mCurrentW2.State1Id
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Wages")
            xmlItem.InnerText = Format(mCurrentW2.State1Wages, "0.00")
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Tax")
            xmlItem.InnerText = Format(mCurrentW2.State1Tax, "0.00")
            xmlGroup.AppendChild(xmlItem)
            xmlW2.AppendChild(xmlGroup)

            xmlGroup = Document.CreateElement("Local0")
            ' Locality holds the deduction title, not the deduction id.
            xmlItem = Document.CreateElement("Locality")
            xmlItem.InnerText = mCurrentW2.Locality0
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Wages")
            xmlItem.InnerText = Format(mCurrentW2.Local0Wages, "0.00")
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Tax")
            xmlItem.InnerText = Format(mCurrentW2.Local0Tax, "0.00")
            xmlGroup.AppendChild(xmlItem)
            xmlW2.AppendChild(xmlGroup)

            xmlGroup = Document.CreateElement("Local1")
            xmlItem = Document.CreateElement("Locality")
            xmlItem.InnerText = mCurrentW2.Locality1
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Wages")
            xmlItem.InnerText = Format(mCurrentW2.Local1Wages, "0.00")
            xmlGroup.AppendChild(xmlItem)
            xmlItem = Document.CreateElement("Tax")
            xmlItem.InnerText = Format(mCurrentW2.Local1Tax, "0.00")
            xmlGroup.AppendChild(xmlItem)
            xmlW2.AppendChild(xmlGroup)

            Document.DocumentElement.AppendChild(xmlW2)
        Next

        ' An empty list still reports one page.
        If intReg = 0 Then intReg = 1
        LastPage2 = intReg
    End Sub

    ''' <summary>
    ''' Computes one form's figures from every Past pay of the employee. It reads deductions, then
    ''' incomes, then adds Box 14 entries for unemployment, disability and family leave, then stored
    ''' per-employee W-2 values and, on the primary form only, third-party sick pay. Federal figures
    ''' come from all rows and repeat on each of an employee's forms. State and local figures are
    ''' taken only for the states and localities named in W, so they are split across forms.
    ''' </summary>
    Friend Shared Function BuildW2Record(ByVal W2 As W2ListType) As W2Type
        Dim disabilityAmount As Decimal
        Dim familyLeaveAmount As Decimal
        Dim unemploymentAmount As Decimal

        Dim reader As OleDbDataReader

        Dim i As Integer
        ' Four parallel arrays model the four Box 14 slots: family and id identify the payroll
        ' item, title and amount give its text, and isHard marks slots filled from payroll items.
        Dim isHard(3) As Boolean
        Dim otherAmounts(3) As Decimal
        Dim otherFamilies(3) As RpItemFamily

        Dim idSocSec As Integer
        Dim otherIds(3) As Integer

        Dim emp As Employee
        Dim empW2 As RenbeTix.EmployeeW2
        Dim otherTitles(3) As String

        Dim w2Record As W2Type
        Dim w2Code As String

        ' Id of the Social Security deduction, passed to BitCheck with each income's Flags in the
        ' income loop.
        idSocSec = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.SocSec, "**")

        emp = New Employee(W2.IdEm, False)
        w2Record = New W2Type
        w2Record.RORequired = False
        w2Record.IdEm = emp.Id
        w2Record.ControlNumber = W2.ControlNumber
        w2Record.IsPrimary = W2.IsPrimary
        w2Record.FirstName = emp.Name.First
        w2Record.MiddleName = emp.Name.Middle
        w2Record.LastName = emp.Name.Last
        w2Record.Suffix = emp.Name.Suffix
        ' The Switches bits of the employee supply the suffix-on-card, statutory, officer,
        ' seasonal and family flags.
        w2Record.SuffixOnCard = BitCheck(emp.Switches, EmpSwitches.SuffixOnCard)
        w2Record.SSAN = emp.SSAN
        w2Record.Address = emp.Address
        w2Record.Statutory = BitCheck(emp.Switches, EmpSwitches.Statutory)
        w2Record.DateHired = emp.DateHired
        w2Record.DateTerminated = emp.DateTerminated
        w2Record.Officer = BitCheck(emp.Switches, EmpSwitches.Officer)
        w2Record.Seasonal = BitCheck(emp.Switches, EmpSwitches.Seasonal)
        w2Record.Family = BitCheck(emp.Switches, EmpSwitches.Family)
        w2Record.DateOfBirth = emp.DateOfBirth

        w2Record.State0 = W2.State0
        ' A blank state leaves the Id empty. For NE, an account longer than seven characters keeps
        ' only its last seven, e.g. "ABC1234567" becomes "1234567".
        If W2.State0 <> "" Then
            w2Record.State0Id = clsCoState.GetAccountWH(W2.State0)
            If w2Record.State0 = "NE" AndAlso w2Record.State0Id.Length > 7 Then
                w2Record.State0Id = w2Record.State0Id.Substring(w2Record.State0Id.Length - 7)
            End If
        End If
        w2Record.State1 = W2.State1
        If W2.State1 <> "" Then
            w2Record.State1Id = clsCoState.GetAccountWH(W2.State1)
            If w2Record.State1 = "NE" AndAlso w2Record.State1Id.Length > 7 Then
                w2Record.State1Id = w2Record.State1Id.Substring(w2Record.State1Id.Length - 7)
            End If
        End If
        ' A locality id of 0 means no locality and leaves the title empty.
        If W2.IdLocal0 <> 0 Then w2Record.Locality0 = RenbeTix.Deduction.GetTitle(W2.IdLocal0)
        If W2.IdLocal1 <> 0 Then w2Record.Locality1 = RenbeTix.Deduction.GetTitle(W2.IdLocal1)

        ' Every deduction row on every Past pay is read, with no filter on state or locality; the
        ' loop below routes each row.
        AppState.Session.Co.Cmd.CommandText = "SELECT aPyDed.Pot, aPyDed.Amount, aCoDed.Id, aCoDed.Anchor, aCoDed.Abbreviation, " &
         "aCoDed.TaxState, aCoDed.IsLocalTax, aCoDed.W2Code, aCoDed.ReportCode, aCoDed.TaxEntityCode, " &
         "aCoDed.TaxTypeCode, aCoDed.Calculation " &
         "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " &
         "WHERE aPy.IdEm = " & w2Record.IdEm & " AND aPy.Status = " & PayStatus.Past

        reader = AppState.Session.Co.Cmd.ExecuteReader
        While reader.Read
            ' Federal withholding, Social Security and Medicare rows add their Pot to wages and
            ' their Amount to tax. The EIC variant of federal withholding adds tax only.
            Select Case CType(reader("Anchor"), DedAnchor)
                Case DedAnchor.FedWH, DedAnchor.FedWHOS
                    w2Record.FedWages += CDec(reader("Pot"))
                    w2Record.FedTax += CDec(reader("Amount"))
                Case DedAnchor.FedWHEIC
                    w2Record.FedTax += CDec(reader("Amount"))
                Case DedAnchor.SocSec
                    w2Record.SSWages += CDec(reader("Pot"))
                    w2Record.SSTax += CDec(reader("Amount"))
                Case DedAnchor.Medicare
                    w2Record.MedWages += CDec(reader("Pot"))
                    w2Record.MedTax += CDec(reader("Amount"))
                Case DedAnchor.EIC, DedAnchor.StateEITC, DedAnchor.LocalEITC
                    w2Record.EIC += CDec(reader("Amount"))
                ' Rows for a state not on this form are ignored, so each form shows only its own
                ' two states. The entity code keeps the value of the last matching row.
                Case DedAnchor.StateTax, DedAnchor.RetireST
                    If CStr(reader("TaxState")) = W2.State0 Then
                        w2Record.State0Wages += CDec(reader("Pot"))
                        w2Record.State0Tax += CDec(reader("Amount"))
                        w2Record.State0Entity = CStr(reader("TaxEntityCode"))
                    Else
                        If CStr(reader("TaxState")) = W2.State1 Then
                            w2Record.State1Wages += CDec(reader("Pot"))
                            w2Record.State1Tax += CDec(reader("Amount"))
                            w2Record.State1Entity = CStr(reader("TaxEntityCode"))
                        End If
                    End If
                ' Out-of-state tax adds to the state's tax but not to its wages.
                Case DedAnchor.StateTaxOS
                    If CStr(reader("TaxState")) = W2.State0 Then
                        w2Record.State0Tax += CDec(reader("Amount"))
                    Else
                        If CStr(reader("TaxState")) = W2.State1 Then
                            w2Record.State1Tax += CDec(reader("Amount"))
                        End If
                    End If
                ' These amounts go to no box directly; they become Box 14 entries after both
                ' loops.
                Case DedAnchor.UnemployComp, DedAnchor.UnemploySick, DedAnchor.ColoUI
                    unemploymentAmount += CDec(reader("Amount"))
                Case DedAnchor.StateDisability
                    disabilityAmount += CDec(reader("Amount"))
                Case DedAnchor.FLFC
                    familyLeaveAmount += CDec(reader("Amount"))
            End Select

            ' ReportCode is a bit set and each test masks one flag, so one row can count toward
            ' several outputs.
            If (CInt(reader("ReportCode")) And ReportCodes.W2DependentCare) = ReportCodes.W2DependentCare Then
                w2Record.DependentCare += CDec(reader("Amount"))
            End If
            ' Any flagged row other than supplemental retirement turns the retirement box on, and
            ' nothing in this loop turns it off again; the stored override can still change it
            ' later.
            If (CInt(reader("ReportCode")) And ReportCodes.W2UseRetire) = ReportCodes.W2UseRetire OrElse (CInt(reader("ReportCode")) And ReportCodes.W2UseRetireRq) = ReportCodes.W2UseRetireRq Then
                'Supplemental retirement does not mark the retirement plan box
                If CInt(reader("Anchor")) <> DedAnchor.SuppRet Then w2Record.Retirement = True
            End If

            'Collect up to 4 Box 14 entries
            If (CInt(reader("ReportCode")) And ReportCodes.W2CodeUsible) = ReportCodes.W2CodeUsible Then
                ' A deduction takes the first slot that is unused or already holds the same
                ' deduction, so repeated rows of one item add up in one slot. Example: items 12
                ' and 15 fill slots 0 and 1; a later income item 12 skips both because their
                ' family is CoDed and lands in slot 2. A fifth distinct item finds no slot and is
                ' dropped.
                i = 0
                Do
                    If otherFamilies(i) = RpItemFamily.NoItem Or otherFamilies(i) = RpItemFamily.CoDed Then
                        If otherIds(i) = 0 Or otherIds(i) = CInt(reader("Id")) Then
                            otherFamilies(i) = RpItemFamily.CoDed
                            otherIds(i) = CInt(reader("Id"))
                            otherTitles(i) = CStr(reader("Abbreviation"))
                            otherAmounts(i) += CDec(reader("Amount"))
                            isHard(i) = True
                            Exit Do
                        End If
                    End If
                    i += 1
                Loop Until i > 3
            End If

            ' Box 12 codes also feed named totals, and codes S and T set RORequired.
            w2Code = CStr(reader("W2Code"))
            If w2Code.Trim <> "" Then
                Select Case w2Code
                    Case "D" : w2Record.Plan401k += CDec(reader("Amount"))
                    Case "E" : w2Record.Plan403b += CDec(reader("Amount"))
                    Case "F" : w2Record.Plan408k6 += CDec(reader("Amount"))
                    Case "G" : w2Record.Plan457b += CDec(reader("Amount"))
                    Case "H" : w2Record.Plan501c18d += CDec(reader("Amount"))
                    Case "W" : w2Record.HealthSavings += CDec(reader("Amount"))
                    Case "R" : w2Record.MedicalSavings += CDec(reader("Amount"))
                    Case "S" : w2Record.Simple += CDec(reader("Amount"))
                        w2Record.RORequired = True
                    Case "T" : w2Record.AdoptionCost += CDec(reader("Amount"))
                        w2Record.RORequired = True
                    Case "Y" : w2Record.Plan409A_Y += CDec(reader("Amount"))
                    Case "AA" : w2Record.Roth401k += CDec(reader("Amount"))
                    Case "BB" : w2Record.Roth403b += CDec(reader("Amount"))
                End Select
                ' Slots a to d fill in order of first appearance, and each code sums in the slot
                ' it first took. Example: codes D, W, D, AA give 12a D with both amounts summed,
                ' 12b W and 12c AA. A fifth distinct code is dropped.
                If w2Record.Box12aCode = "" Or w2Record.Box12aCode = w2Code Then
                    w2Record.Box12aCode = w2Code
                    w2Record.Box12a += CDec(reader("Amount"))
                Else
                    If w2Record.Box12bCode = "" Or w2Record.Box12bCode = w2Code Then
                        w2Record.Box12bCode = w2Code
                        w2Record.Box12b += CDec(reader("Amount"))
                    Else
                        If w2Record.Box12cCode = "" Or w2Record.Box12cCode = w2Code Then
                            w2Record.Box12cCode = w2Code
                            w2Record.Box12c += CDec(reader("Amount"))
                        Else
                            If w2Record.Box12dCode = "" Or w2Record.Box12dCode = w2Code Then
                                w2Record.Box12dCode = w2Code
                                w2Record.Box12d += CDec(reader("Amount"))
                            End If
                        End If
                    End If
                End If
            End If

            ' Local rows are matched to this form's localities by deduction Id, and others are
            ' ignored. Entity, type code and calculation keep the values of the last matching row.
            If CBool(reader("IsLocalTax")) Then
                If CInt(reader("Id")) = W2.IdLocal0 Then
                    w2Record.Local0Wages += CDec(reader("Pot"))
                    w2Record.Local0Tax += CDec(reader("Amount"))
                    w2Record.Local0Entity = CStr(reader("TaxEntityCode"))
                    w2Record.Local0TypeCode = CStr(reader("TaxTypeCode"))
                    w2Record.Local0Calc = CType(reader("Calculation"), DedCalculation)
                Else
                    If CInt(reader("Id")) = W2.IdLocal1 Then
                        w2Record.Local1Wages += CDec(reader("Pot"))
                        w2Record.Local1Tax += CDec(reader("Amount"))
                        w2Record.Local1Entity = CStr(reader("TaxEntityCode"))
                        w2Record.Local1TypeCode = CStr(reader("TaxTypeCode"))
                        w2Record.Local1Calc = CType(reader("Calculation"), DedCalculation)
                    End If
                End If
            End If
        End While
        ' The reader must be closed before the shared command runs the income query.
        reader.Close()

        ' Income rows on the same pays drive the tips split, the Box 12 income codes and the Box
        ' 14 slots.
        AppState.Session.Co.Cmd.CommandText = "SELECT aPyInc.Amount, aPyInc.Flags, aCoInc.Id, aCoInc.Anchor, aCoInc.Abbreviation, " &
         "aCoInc.W2Code, aCoInc.ReportCode " &
         "FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy " &
         "WHERE aPy.IdEm = " & w2Record.IdEm & " AND aPy.Status = " & PayStatus.Past
        reader = AppState.Session.Co.Cmd.ExecuteReader
        While reader.Read
            ' Tip income flagged for Social Security moves from SS wages to SS tips. Example: SS
            ' wages of 30000 that include 2000 such tips become 28000 wages and 2000 tips.
            If (CInt(reader("ReportCode")) And ReportCodes.W2TipsIn4) = ReportCodes.W2TipsIn4 AndAlso BitCheck(CStr(reader("Flags")), idSocSec) Then
                w2Record.SSWages -= CDec(reader("Amount"))
                w2Record.SSTips += CDec(reader("Amount"))
            End If

            w2Code = CStr(reader("W2Code"))
            If w2Code.Trim <> "" Then
                Select Case w2Code.Trim
                    Case "C" : w2Record.LifeInsurance += CDec(reader("Amount"))
                    Case "Q" : w2Record.CombatPay += CDec(reader("Amount"))
                    ' Code Z also sets RORequired.
                    Case "Z" : w2Record.Plan409A_Z += CDec(reader("Amount"))
                        w2Record.RORequired = True
                End Select
                If w2Record.Box12aCode = "" Or w2Record.Box12aCode = w2Code Then
                    w2Record.Box12aCode = w2Code
                    w2Record.Box12a += CDec(reader("Amount"))
                Else
                    If w2Record.Box12bCode = "" Or w2Record.Box12bCode = w2Code Then
                        w2Record.Box12bCode = w2Code
                        w2Record.Box12b += CDec(reader("Amount"))
                    Else
                        If w2Record.Box12cCode = "" Or w2Record.Box12cCode = w2Code Then
                            w2Record.Box12cCode = w2Code
                            w2Record.Box12c += CDec(reader("Amount"))
                        Else
                            If w2Record.Box12dCode = "" Or w2Record.Box12dCode = w2Code Then
                                w2Record.Box12dCode = w2Code
                                w2Record.Box12d += CDec(reader("Amount"))
                            End If
                        End If
                    End If
                End If
            End If

            If (CInt(reader("ReportCode")) And ReportCodes.W2CodeUsible) = ReportCodes.W2CodeUsible Then
                i = 0
                Do
                    If otherFamilies(i) = RpItemFamily.NoItem Or otherFamilies(i) = RpItemFamily.CoInc Then
                        If otherIds(i) = 0 Or otherIds(i) = CInt(reader("Id")) Then
                            otherFamilies(i) = RpItemFamily.CoInc
                            otherIds(i) = CInt(reader("Id"))
                            otherTitles(i) = CStr(reader("Abbreviation"))
                            otherAmounts(i) += CDec(reader("Amount"))
                            isHard(i) = True
                            Exit Do
                        End If
                    End If
                    i += 1
                Loop Until i > 3
            End If
        End While
        reader.Close()

        ' Subtracting tips can leave a negative SS wage total, which is floored at 0; SSTips is
        ' held at no more than 106800.
        If w2Record.SSWages < 0 Then w2Record.SSWages = 0
        If w2Record.SSTips > 106800 Then w2Record.SSTips = 106800

        ' EIC is reported with the opposite sign, so rows summing to -150.00 give 150.00 here.
        w2Record.EIC = -1 * w2Record.EIC
        ' Synthetic Box 14 entries use the ids -1, -2 and -3, which are distinct from any positive
        ' payroll item id. Each takes the first slot still at id 0 or already its own, after all
        ' payroll items have taken theirs. Their isHard stays False, and with all four slots taken
        ' the amount is dropped.
        If unemploymentAmount <> 0 Then
            'Find a free entry
            i = 0
            Do
                If otherIds(i) = 0 Or otherIds(i) = -1 Then
                    otherIds(i) = -1
                    otherTitles(i) = "UI/HC/WD"
                    otherAmounts(i) = unemploymentAmount
                    Exit Do
                End If
                i += 1
            Loop Until i > 3
        End If
        If disabilityAmount <> 0 Then
            'Find a free entry
            i = 0
            Do
                If otherIds(i) = 0 Or otherIds(i) = -2 Then
                    otherIds(i) = -2
                    otherTitles(i) = "DI"
                    otherAmounts(i) = disabilityAmount
                    Exit Do
                End If
                i += 1
            Loop Until i > 3
        End If
        If familyLeaveAmount <> 0 Then
            'Find a free entry
            i = 0
            Do
                If otherIds(i) = 0 Or otherIds(i) = -3 Then
                    otherIds(i) = -3
                    otherTitles(i) = "FL"
                    otherAmounts(i) = familyLeaveAmount
                    Exit Do
                End If
                i += 1
            Loop Until i > 3
        End If

        ' A slot is written only if something claimed it. Example: title "DI" with 42.5 gives "DI
        ' 42.50".
        If otherIds(0) <> 0 Then
            w2Record.Other0 = otherTitles(0) & "   " & Format(otherAmounts(0), "0.00")
            w2Record.IsHard0 = isHard(0)
        End If
        If otherIds(1) <> 0 Then
            w2Record.Other1 = otherTitles(1) & "   " & Format(otherAmounts(1), "0.00")
            w2Record.IsHard1 = isHard(1)
        End If
        If otherIds(2) <> 0 Then
            w2Record.Other2 = otherTitles(2) & "   " & Format(otherAmounts(2), "0.00")
            w2Record.IsHard2 = isHard(2)
        End If
        If otherIds(3) <> 0 Then
            w2Record.Other3 = otherTitles(3) & "   " & Format(otherAmounts(3), "0.00")
            w2Record.IsHard3 = isHard(3)
        End If

        ' Stored per-employee W-2 values are applied last, so they can override or fill in
        ' computed fields.
        empW2 = New RenbeTix.EmployeeW2(w2Record.IdEm)

        w2Record.AllocatedTips = empW2.AllocatedTips
        ' Allocated tips above zero set RORequired, as Box 12 codes S, T and Z do.
        If w2Record.AllocatedTips > 0 Then w2Record.RORequired = True
        w2Record.NonQualPlans = empW2.NonQualPlans
        ' An override of 0 forces the box on, 1 forces it off, and any other value keeps the
        ' computed flag. Sick pay has no computed value, so it stays False unless its override is
        ' 0.
        Select Case empW2.OverrideRetirement
            Case 0 : w2Record.Retirement = True
            Case 1 : w2Record.Retirement = False
        End Select
        Select Case empW2.OverrideSickPay
            Case 0 : w2Record.SickPay = True
            Case 1 : w2Record.SickPay = False
        End Select
        ' Stored Box 14 text fills only the slots left empty by payroll data.
        If w2Record.Other0 = "" Then w2Record.Other0 = empW2.Other0
        If w2Record.Other1 = "" Then w2Record.Other1 = empW2.Other1
        If w2Record.Other2 = "" Then w2Record.Other2 = empW2.Other2
        If w2Record.Other3 = "" Then w2Record.Other3 = empW2.Other3

        ' Third-party sick pay is added to the primary form only, so an employee with several
        ' forms counts it once, and its federal tax is also recorded as Fed3rdParty. State and
        ' local sick amounts go to slot 0 and slot 1 of that form whichever states it holds.
        If w2Record.IsPrimary Then
            w2Record.FedWages += empW2.SickFedWages
            w2Record.FedTax += empW2.SickFedTax
            w2Record.Fed3rdParty += empW2.SickFedTax
            w2Record.SSWages += empW2.SickSSWages
            w2Record.SSTax += empW2.SickSSTax
            w2Record.MedWages += empW2.SickMedWages
            w2Record.MedTax += empW2.SickMedTax

            w2Record.State0Wages += empW2.SickStateWages0
            w2Record.State0Tax += empW2.SickStateTax0
            w2Record.Local0Wages += empW2.SickLocalWages0
            w2Record.Local0Tax += empW2.SickLocalTax0

            w2Record.State1Wages += empW2.SickStateWages1
            w2Record.State1Tax += empW2.SickStateTax1
            w2Record.Local1Wages += empW2.SickLocalWages1
            w2Record.Local1Tax += empW2.SickLocalTax1
        End If
        Return w2Record
    End Function


#Region " Xml/Nested Class Definition "

    ''' <summary>
    ''' One entry per form to produce, as listed in the selector. State0 and State1 hold the state
    ''' codes and IdLocal0 and IdLocal1 the locality deduction ids this form reports; an empty slot
    ''' is "" or 0.
    ''' </summary>
    Friend Structure W2ListType
        Public Index As Integer
        Public IdEm As Integer
        Public PermissionOK As Boolean
        Public IsPrimary As Boolean
        Public ControlNumber As String
        Public Name As String
        Public State0 As String
        Public State1 As String
        Public IdLocal0 As Integer
        Public IdLocal1 As Integer

        ''' <summary>
        ''' Text shown in the selector: the control number, a tab, the name, and a marker when the
        ''' permission check failed.
        ''' </summary>
        Public ReadOnly Property Display() As String
            Get
                If Not PermissionOK Then
                    Return ControlNumber & ControlChars.Tab & Name & " (NO PERMISSION)"
                Else
                    Return ControlNumber & ControlChars.Tab & Name
                End If
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Identity data and figures for one form, filled by BuildW2Record and written out by
    ''' BuildW2Xml. Its slot 0 and slot 1 state and local fields line up with the matching
    ''' W2ListType entry.
    ''' </summary>
    Friend Structure W2Type
        Public IdEm As Integer
        Public IsPrimary As Boolean
        Public ControlNumber As String

        Public SSAN As String
        Public FirstName As String
        Public MiddleName As String
        Public LastName As String
        Public Suffix As String
        Public SuffixOnCard As Boolean
        Public Address As cAddress

        Public DateHired As Date
        Public DateTerminated As Date
        Public Officer As Boolean
        Public Family As Boolean
        Public Seasonal As Boolean
        Public DateOfBirth As Date

        Public FedWages As Decimal

        Public FedTax As Decimal
        Public Fed3rdParty As Decimal
        Public SSWages As Decimal
        Public SSTax As Decimal
        Public MedWages As Decimal
        Public MedTax As Decimal

        Public SSTips As Decimal
        Public AllocatedTips As Decimal

        Public EIC As Decimal
        Public DependentCare As Decimal
        Public NonQualPlans As Decimal
        Public NonQual457 As Decimal
        Public NonQualNot457 As Decimal

        ''' <summary>
        ''' Four Box 12 code and amount pairs, filled in order of first appearance.
        ''' </summary>
        Public Box12aCode As String
        Public Box12a As Decimal
        Public Box12bCode As String
        Public Box12b As Decimal
        Public Box12cCode As String
        Public Box12c As Decimal
        Public Box12dCode As String
        Public Box12d As Decimal

        ''' <summary>
        ''' Per-code totals kept alongside the Box 12 slots; a code counted here also takes a Box 12
        ''' slot if one is free.
        ''' </summary>
        Public Plan401k As Decimal
        Public Plan403b As Decimal
        Public Plan408k6 As Decimal
        Public Plan457b As Decimal
        Public Plan501c18d As Decimal
        Public HealthSavings As Decimal
        Public CombatPay As Decimal

        Public Plan409A_Y As Decimal
        Public Plan409A_Z As Decimal

        Public Roth401k As Decimal
        Public Roth403b As Decimal

        Public LifeInsurance As Decimal
        Public StockIncome As Decimal
        Public Simple As Decimal
        Public MedicalSavings As Decimal
        Public AdoptionCost As Decimal

        ''' <summary>
        ''' Set by Box 12 codes S, T or Z, or by allocated tips above zero.
        ''' </summary>
        Public RORequired As Boolean

        Public Statutory As Boolean
        Public Retirement As Boolean
        Public SickPay As Boolean

        ''' <summary>
        ''' Box 14 text lines, each with a flag set when a payroll item filled it; ShowSetup passes
        ''' these flags to the setup dialog.
        ''' </summary>
        Public IsHard0 As Boolean
        Public Other0 As String
        Public IsHard1 As Boolean
        Public Other1 As String
        Public IsHard2 As Boolean
        Public Other2 As String
        Public IsHard3 As Boolean
        Public Other3 As String

        Public State0 As String
        Public State0Id As String
        Public State0Wages As Decimal
        Public State0Tax As Decimal
        Public State0Entity As String

        Public Local0Wages As Decimal
        Public Local0Tax As Decimal
        Public Locality0 As String
        Public Local0Entity As String
        Public Local0TypeCode As String
        Public Local0Calc As DedCalculation

        Public State1 As String
        Public State1Id As String
        Public State1Wages As Decimal
        Public State1Tax As Decimal
        Public State1Entity As String

        Public Local1Wages As Decimal
        Public Local1Tax As Decimal
        Public Locality1 As String
        Public Local1Entity As String
        Public Local1TypeCode As String
        Public Local1Calc As DedCalculation
    End Structure

#End Region

End Class
End Namespace
