' Builds a leave-balance summary for one compensatory-leave group as an XML document of pages and
' lines. It then displays, prints, saves or exports that document as delimited text. The
' constructor fixes the group and reads the layout permission. RunReport and PrintReport then
' either reset the report, or set today's date, gather employee ids with GetEmployeeIds and pass
' them to BuildReportXml; when automatic selection is off, the selector's ClickDisplay event
' supplies the ids through DisplayReport instead. ExportToFile reads back the Document that
' BuildReportXml wrote, so the element names and the two include flags written there must match
' what it selects.
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Partial Friend Class LeaveSummaryReport
    Inherits ReportItemBase

    Private _group As Integer
    ''' <summary>
    ''' These three shared values feed both the constructor and the shared helpers, so BuildTitle,
    ''' HasPermission and GetReportKey agree with an instance's title, layout permission and help
    ''' topic without creating one.
    ''' </summary>
    Private Shared ReportName As String = "Leave Summary Report"
    Private Shared RequiredPermission As cEnum.UserPermission = cEnum.UserPermission.LeaveSummaryReport
    Private Shared ReportKey As String = "RpLV_Summary"

    Friend Sub New(ByVal Group As Integer)

        MyBase.New()

        Identifier2 = cEnum.RpIdentifier.LeaveSummary
        _group = Group
        ReportTitle = ReportName
        Filter2 = " - " & CompensatoryLeave.GetTitle(Group)
        ' This permission decides the path in RunReport and PrintReport: without it, both call
        ' ResetReport and never query employees or build data here.
        CanChangeLayout = AppState.Session2.Permissions.Checked(RequiredPermission)
        HelpTopic = ReportKey

        _rpItems = LoadBreakouts(cEnum.RpIdentifier.LeaveSummary)

        IsInitialized = True
        HasData2 = True
        ' Options read later with ReadSetting use the same identifier, "**" and group as these
        ' printer settings, so each group keeps its own choices.
        ApplyPrinterSettings(False, False, "**", Group)
    End Sub
    ''' <summary>
    ''' Gives the same text as ReportTitle followed by Filter2 in the constructor, for callers that
    ''' need the title before an instance exists.
    ''' </summary>
    Public Shared Function BuildTitle(ByVal Group As Integer) As String
        BuildTitle = ReportName & " - " & CompensatoryLeave.GetTitle(Group)
    End Function
    Public Shared Function HasPermission() As Boolean
        HasPermission = AppState.Session2.Permissions.Checked(RequiredPermission)
    End Function
    Public Shared Function GetReportKey() As String
        GetReportKey = ReportKey
    End Function
    Public Sub RunReport()

        If CanChangeLayout = False Then

            ResetReport()
            ShowDisplayWindow(True)

        Else

            SetDefaultValues()

            ' The setting defaults to "1", so when none is stored the report lists every employee
            ' GetEmployeeIds returns without asking. Otherwise the selector's ClickDisplay event
            ' later reaches DisplayReport.
            If CBool(ReadSetting(cEnum.RpIdentifier.LeaveSummary, "**", _group, 6, "Select Automatic", "1")) = True Then

                BuildReportXml(_group, GetEmployeeIds(_group))
                ShowDisplayWindow(True)

            Else

                ShowEmSelector()

            End If

        End If

    End Sub
    ''' <summary>
    ''' Unlike RunReport, no selector is offered here: with permission, every id from GetEmployeeIds
    ''' is printed or saved. ToFile picks SaveReport over the parameterless PrintReport.
    ''' </summary>
    Public Overloads Sub PrintReport(ByVal StartDate As Date, ByVal EndDate As Date, ByVal Filter As String, ByVal PrnDevMode As Printing.PrinterSettings, ByVal ToFile As Boolean)

        If CanChangeLayout = False Then

            ResetReport()

        Else

            SetDefaultValues()
            SetDatesAndPrinter(DateStart2, DateEnd2, Period, PrnDevMode)
            BuildReportXml(_group, GetEmployeeIds(_group))

        End If

        If ToFile = True Then

            SaveReport()

        Else

            PrintReport()

        End If

    End Sub
    ''' <summary>
    ''' Receives the ids picked in the selector, and BuildReportXml makes the lines in the order of
    ''' that list.
    ''' </summary>
    Private Sub DisplayReport(ByVal EmInc As List(Of Integer)) Handles EmSelect.ClickDisplay
        BuildReportXml(_group, EmInc)
        ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' Returns employee ids in ListPosition order, which becomes the line order of the report.
    ''' Active employees are always included, and inactive ones only with "Include Inactive".
    ''' </summary>
    ' The balances are as of today, whatever dates a caller hands in.
    Private Sub SetDefaultValues()
        DateStart2 = Today
        DateEnd2 = Today
    End Sub

    Private Function GetEmployeeIds(ByVal Group As Integer) As List(Of Integer)

        Dim f_EmIc As New List(Of Integer)
        Dim dbr As OleDb.OleDbDataReader

        Dim strSql As String

        strSql = "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix "

        ' "Include Only with Leave" is read twice, here for the join and below for the group
        ' filter, and the two must stay paired: the AND clause names aEmLv, which is present only
        ' when this join was added.
        If CBool(ReadSetting(cEnum.RpIdentifier.LeaveSummary, "**", _group, 6, "Include Only with Leave", "0")) = True Then
            strSql = strSql & "FROM aEm INNER JOIN aEmLv ON aEm.Id = aEmLv.IdEm "
        Else
            strSql = strSql & "FROM aEm "
        End If

        If CBool(ReadSetting(cEnum.RpIdentifier.LeaveSummary, "**", _group, 6, "Include Inactive", "0")) = True Then
            strSql = strSql & "WHERE (aEm.Status = " & cEnum.EmpStatus.Active & " OR aEm.Status = " & cEnum.EmpStatus.Inactive & ") "
        Else
            strSql = strSql & "WHERE aEm.Status = " & cEnum.EmpStatus.Active & " "
        End If

        If CBool(ReadSetting(cEnum.RpIdentifier.LeaveSummary, "**", _group, 6, "Include Only with Leave", "0")) = True Then
            ' The AND relies on the WHERE clause above, which both branches always add. With the
            ' join, an employee appears only if a leave row matches this group.
            strSql = strSql & "AND aEmLv.IdCoLv = " & Group & " "
        End If

        strSql = strSql & "ORDER BY aEm.ListPosition"

        ' The shared command of CompanyFormats is reused, so its CommandText is overwritten here,
        ' and the reader is closed before returning because later queries run on the same command.
        AppState.Session2.CompanyFormats.Cmd.CommandText = strSql
        dbr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        While dbr.Read
            f_EmIc.Add(CInt(dbr.Item("Id")))
        End While

        dbr.Close()

        Return f_EmIc

    End Function
    ''' <summary>
    ''' Each id becomes one Data line holding the name, an optional anniversary, the beginning,
    ''' earned, used and balance amounts, and an optional use-or-lose amount, with a Total line
    ''' after the last. Lines are grouped into Page elements by a running vertical position, and the
    ''' last page number is stored in LastPage2.
    ''' </summary>
    Public Overloads Sub BuildReportXml(ByVal Group As Integer, ByVal EmInc As List(Of Integer))

        Dim blnLvUoL As Boolean
        Dim blnLvAnv As Boolean

        Dim intRpPg As Integer = 0

        Dim intEmId As Integer

        Dim xel_Rd As XmlElement
        Dim xel_Pg As XmlElement = Nothing
        Dim xel_Ln As XmlElement = Nothing
        Dim xel_Cl As XmlElement = Nothing

        Dim sngRpPsYa As Single = Nothing
        Dim sngRpPsNx As Single
        Dim blnLsPg As Boolean = True

        Dim bf_LvBk As LeaveBalance

        Cursor.Current = Cursors.WaitCursor

        blnLvUoL = CBool(ReadSetting(cEnum.RpIdentifier.LeaveSummary, "**", Group, 6, "Include Use or Lose", "0"))
        blnLvAnv = CBool(ReadSetting(cEnum.RpIdentifier.LeaveSummary, "**", Group, 6, "Include Anniversary", "0"))

        ' The base BuildReportXml, WriteLayoutXml and the two Add calls run before ReportData is
        ' created. ReportData is appended to Document's root only at the end.
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()

        'Add the report data to the xml
        xel_Rd = Document.CreateElement("ReportData")

        xel_Cl = Document.CreateElement("IncludeUseOrLose")
        ' The Boolean is stored as its text, "True" or "False", which ExportToFile converts back
        ' to Boolean. These two element names are the ones it selects.
        xel_Cl.InnerText = blnLvUoL
        xel_Rd.AppendChild(xel_Cl)

        xel_Cl = Document.CreateElement("IncludeAnniversary")
        xel_Cl.InnerText = blnLvAnv
        xel_Rd.AppendChild(xel_Cl)

        sngRpPsNx = Nothing
        sngRpPsYa = Layout.StartPosition
        ' The first line sits one and a half heading heights below the start position; with
        ' StartPosition 100 and HeadingHeight 20 it starts at 130.
        sngRpPsYa += (Layout.HeadingHeight + (Layout.HeadingHeight / 2))

        Dim decLBTt As Decimal = 0
        Dim decLETt As Decimal = 0
        Dim decLWTt As Decimal = 0
        Dim decLMTt As Decimal = 0
        Dim decLXTt As Decimal = 0
        Dim blnLsUl As Boolean = False

        Dim intPrLn As Integer = 0

        AppState.MainForm.ProgressStart("Generating Data", EmInc.Count)
        For Each intEmId In EmInc

            ' The bar is updated before the counter rises, so it reports 0 through Count - 1 as
            ' lines are made.
            AppState.MainForm.ProgressUpdate(intPrLn, "")
            intPrLn += 1

            ' A new Page starts at the first id and after each page break, resetting the running
            ' position to the first-line position computed above.
            If blnLsPg Then
                intRpPg += 1
                sngRpPsNx = sngRpPsYa
                xel_Pg = Document.CreateElement("Page")
                xel_Pg.SetAttribute("Number", intRpPg)
                blnLsPg = False
            End If

            'Create the element containing the leave data and add it to the parent node
            xel_Ln = Document.CreateElement("Line")
            xel_Ln.SetAttribute("Type", "Data")

            'Create the name element and add it to the parent node
            xel_Cl = Document.CreateElement("Name")
            xel_Cl.InnerText = Employee.GetFullName(intEmId, AppState.Session2.CompanyFormats.NameFormat)
            xel_Ln.AppendChild(xel_Cl)

            ' Each balance is computed for DateEnd2, the report's end date.
            bf_LvBk = New LeaveBalance(Group, intEmId, DateEnd2)

            'The anniversary
            If blnLvAnv = True Then
                xel_Cl = Document.CreateElement("Anniversary")
                ' An accrue date of 1/1/1753 is written as an empty cell rather than as a date.
                If bf_LvBk.AccrueDate = #1/1/1753# Then
                    xel_Cl.InnerText = ""
                Else
                    xel_Cl.InnerText = Format(bf_LvBk.AccrueDate, AppState.Session2.CompanyFormats.DateFormat)
                End If
                xel_Ln.AppendChild(xel_Cl)
            End If

            'The beginning balance
            xel_Cl = Document.CreateElement("Beginning")
            xel_Cl.InnerText = Format(bf_LvBk.BeginningBalance, "0.00")
            ' Totals add the unrounded Decimal values, so a total can differ from the sum of the
            ' printed two-place figures: three balances of 0.333 each show 0.33, but their total
            ' shows 1.00.
            decLBTt += bf_LvBk.BeginningBalance
            xel_Ln.AppendChild(xel_Cl)

            'The total earned
            xel_Cl = Document.CreateElement("Earned")
            xel_Cl.InnerText = Format(bf_LvBk.TotalEarned, "0.00")
            decLETt += bf_LvBk.TotalEarned
            xel_Ln.AppendChild(xel_Cl)

            'The total used
            xel_Cl = Document.CreateElement("Used")
            xel_Cl.InnerText = Format(bf_LvBk.TotalUsed, "0.00")
            decLWTt += bf_LvBk.TotalUsed
            xel_Ln.AppendChild(xel_Cl)

            'The balance
            xel_Cl = Document.CreateElement("Balance")
            xel_Cl.InnerText = Format(bf_LvBk.Balance, "0.00")
            decLMTt += bf_LvBk.Balance
            xel_Ln.AppendChild(xel_Cl)

            If blnLvUoL Then
                xel_Cl = Document.CreateElement("UseOrLose")
                ' Nothing compares as zero here, so only a positive use-or-lose amount is shown
                ' and added to the total, and zero or negative shows "N/A". blnLsUl records that
                ' at least one amount was counted.
                If bf_LvBk.UseOrLose > Nothing Then
                    xel_Cl.InnerText = Format(bf_LvBk.UseOrLose, "0.00")
                    decLXTt += bf_LvBk.UseOrLose
                    blnLsUl = True
                Else
                    xel_Cl.InnerText = "N/A"
                End If
                xel_Ln.AppendChild(xel_Cl)
            End If

            xel_Pg.AppendChild(xel_Ln)

            sngRpPsNx += Layout.BodyHeight

            ' The page closes when one more line would pass BreakPosition. With a start of 130,
            ' BodyHeight 20 and BreakPosition 200, positions run 150, 170, 190; at 190 the check
            ' 210 > 200 closes the page after three lines.
            If ((sngRpPsNx + Layout.BodyHeight) > Layout.BreakPosition) Then
                blnLsPg = True
                xel_Rd.AppendChild(xel_Pg)
            End If

        Next intEmId

        'display Total
        xel_Ln = Document.CreateElement("Line")
        xel_Ln.SetAttribute("Type", "Total")
        xel_Cl = Document.CreateElement("Name")
        xel_Cl.InnerText = "Totals:"
        xel_Ln.AppendChild(xel_Cl)

        'The anniversary
        If blnLvAnv = True Then
            xel_Cl = Document.CreateElement("Anniversary")
            xel_Cl.InnerText = ""
            xel_Ln.AppendChild(xel_Cl)
        End If

        'The total beginning balance
        xel_Cl = Document.CreateElement("Beginning")
        xel_Cl.InnerText = Format(decLBTt, "0.00")
        xel_Ln.AppendChild(xel_Cl)

        'The total earned
        xel_Cl = Document.CreateElement("Earned")
        xel_Cl.InnerText = Format(decLETt, "0.00")
        xel_Ln.AppendChild(xel_Cl)

        'The total used
        xel_Cl = Document.CreateElement("Used")
        xel_Cl.InnerText = Format(decLWTt, "0.00")
        xel_Ln.AppendChild(xel_Cl)

        'The total balance
        xel_Cl = Document.CreateElement("Balance")
        xel_Cl.InnerText = Format(decLMTt, "0.00")
        xel_Ln.AppendChild(xel_Cl)

        If blnLvUoL Then
            xel_Cl = Document.CreateElement("UseOrLose")
            ' The total shows "N/A" unless some employee had a positive amount, matching the
            ' per-line rule.
            If blnLsUl = True Then
                xel_Cl.InnerText = Format(decLXTt, "0.00")
            Else
                xel_Cl.InnerText = "N/A"
            End If
            xel_Ln.AppendChild(xel_Cl)
        End If

        ' With an empty id list no Page was created, so the Total line is dropped and ReportData
        ' stays empty. Otherwise the totals go on the last page, which is appended here; if the
        ' loop had already appended it, AppendChild moves the same node rather than adding a copy.
        If Not xel_Pg Is Nothing Then
            xel_Pg.AppendChild(xel_Ln)
            xel_Rd.AppendChild(xel_Pg)
        End If

        Document.DocumentElement.AppendChild(xel_Rd)

        ' An empty report still counts as one page.
        If intRpPg = 0 Then intRpPg = 1

        LastPage2 = intRpPg

        AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default

    End Sub
    Friend Sub ExportToFile() Handles bf_File.ClickCreateFile

        Dim blnInDa As Boolean
        Dim blnInUl As Boolean

        Dim bf_RpFl As New cRpFile(Identifier2)
        Dim bf_Sw As System.IO.StreamWriter = Nothing

        Dim f_Ds As String
        Dim f_Tx As String

        ' With OptionQuotes, each field is wrapped in a double quote character. Otherwise f_Tx is
        ' empty and writes nothing.
        If bf_RpFl.OptionQuotes = True Then
            f_Tx = Chr(34)
        Else
            f_Tx = ""
        End If

        Select Case bf_RpFl.Delimiter
            Case cEnum.RpDelimiter.Tab
                f_Ds = vbTab
            Case cEnum.RpDelimiter.Comma
                f_Ds = ","
            Case cEnum.RpDelimiter.Semicolon
                f_Ds = ";"
            Case cEnum.RpDelimiter.Space
                f_Ds = " "
            ' An unrecognised delimiter leaves f_Ds empty, so fields are written with nothing
            ' between them.
            Case Else
                f_Ds = ""
        End Select

        Try

            bf_Sw = New System.IO.StreamWriter(bf_RpFl.FileSpec)

            'set the flags for adding additional columns
            blnInDa = Document.SelectSingleNode("//ReportData/IncludeAnniversary").InnerText
            blnInUl = Document.SelectSingleNode("//ReportData/IncludeUseOrLose").InnerText

            'add column headings
            If bf_RpFl.OptionHeading = True Then

                bf_Sw.Write(f_Tx)
                bf_Sw.Write("Name")
                bf_Sw.Write(f_Tx)

                If blnInDa = True Then
                    bf_Sw.Write(f_Ds)
                    bf_Sw.Write(f_Tx)
                    bf_Sw.Write("Anniversary")
                    bf_Sw.Write(f_Tx)
                End If

                bf_Sw.Write(f_Ds)
                bf_Sw.Write(f_Tx)
                bf_Sw.Write("Beginning")
                bf_Sw.Write(f_Tx)

                bf_Sw.Write(f_Ds)
                bf_Sw.Write(f_Tx)
                bf_Sw.Write("Earned")
                bf_Sw.Write(f_Tx)

                bf_Sw.Write(f_Ds)
                bf_Sw.Write(f_Tx)
                bf_Sw.Write("Used")
                bf_Sw.Write(f_Tx)

                bf_Sw.Write(f_Ds)
                bf_Sw.Write(f_Tx)
                bf_Sw.Write("Balance")
                bf_Sw.Write(f_Tx)

                If blnInUl = True Then
                    bf_Sw.Write(f_Ds)
                    bf_Sw.Write(f_Tx)
                    bf_Sw.Write("Use or Lose")
                    bf_Sw.Write(f_Tx)
                End If

                bf_Sw.WriteLine("")

            End If

            ' Lines are visited in document order across all pages. Data lines are always written,
            ' and the Total line only when OptionTotals is set.
            For Each bf_In As Xml.XmlNode In Document.SelectNodes("//Page/Line")

                If bf_In.Attributes("Type").Value = "Data" Or bf_RpFl.OptionTotals = True Then

                    bf_Sw.Write(f_Tx)
                    ' Name and anniversary are trimmed, while the amounts, already formatted with
                    ' "0.00" by BuildReportXml, are written as they stand.
                    bf_Sw.Write(bf_In.SelectSingleNode("Name").InnerText.Trim)
                    bf_Sw.Write(f_Tx)

                    If blnInDa = True Then
                        bf_Sw.Write(f_Ds)
                        bf_Sw.Write(f_Tx)
                        bf_Sw.Write(bf_In.SelectSingleNode("Anniversary").InnerText.Trim)
                        bf_Sw.Write(f_Tx)
                    End If

                    bf_Sw.Write(f_Ds)
                    bf_Sw.Write(f_Tx)
                    bf_Sw.Write(bf_In.SelectSingleNode("Beginning").InnerText)
                    bf_Sw.Write(f_Tx)

                    bf_Sw.Write(f_Ds)
                    bf_Sw.Write(f_Tx)
                    bf_Sw.Write(bf_In.SelectSingleNode("Earned").InnerText)
                    bf_Sw.Write(f_Tx)

                    bf_Sw.Write(f_Ds)
                    bf_Sw.Write(f_Tx)
                    bf_Sw.Write(bf_In.SelectSingleNode("Used").InnerText)
                    bf_Sw.Write(f_Tx)

                    bf_Sw.Write(f_Ds)
                    bf_Sw.Write(f_Tx)
                    bf_Sw.Write(bf_In.SelectSingleNode("Balance").InnerText)
                    bf_Sw.Write(f_Tx)

                    If CBool(blnInUl) = True Then
                        bf_Sw.Write(f_Ds)
                        bf_Sw.Write(f_Tx)
                        bf_Sw.Write(bf_In.SelectSingleNode("UseOrLose").InnerText)
                        bf_Sw.Write(f_Tx)
                    End If

                    bf_Sw.WriteLine("")

                End If

            Next

            bf_Sw.Close()
            MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch bf_Ex As System.IO.DirectoryNotFoundException
            MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch Ex As UnauthorizedAccessException
            MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        Finally
            If bf_Sw IsNot Nothing Then bf_Sw.Close()
        End Try

    End Sub

End Class
End Namespace
