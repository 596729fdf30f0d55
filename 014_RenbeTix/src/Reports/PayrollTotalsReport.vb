Imports RenbeTix.Support

Namespace Reports
    ''' <summary>
    ''' Payroll Totals report (Pay Date ▸ Totals): the active paychecks whose PayDate falls in the
    ''' chosen period, summed per company income, tax and deduction, then the number of checks, gross
    ''' pay, direct deposits and net pay. The employee side of Form1099TotalsReport. BuildReportXml7
    ''' fills Document with Page elements under ReportData, each holding typed Sections of Items.
    ''' </summary>
    Friend Class PayrollTotalsReport : Inherits ReportPrinterBase

        Private Shared mTitle As String = "Payroll Totals Report"
        Private Shared mPermission As cEnum.UserPermission = cEnum.UserPermission.PyAgReports
        Private Shared mName As String = "RpPD_Totals"

        Private mData As Xml.XmlElement
        Private mPage As Xml.XmlElement
        Private mPageCount As Integer
        Private mPosition As Single

        Public Sub New()
            MyBase.Identifier2 = cEnum.RpIdentifier.Totals_Payroll
            MyBase.ReportTitle = mTitle
            MyBase.HelpTopic = mName
            MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(mPermission)
            MyBase.AllowableDates2 = cEnum.RpAllowableDates.NoDay
            MyBase.DefaultDates2 = cEnum.RpDefaultDates.Pds
            ApplyPrinterSettings(False, False, "**", 0)
            MyBase.Layout.BottomBuffer = 100
        End Sub

        Public Shared Function GetTitle() As String
            Return mTitle
        End Function

        Public Shared Function HasPermission() As Boolean
            Return AppState.Session.Permissions.Checked(mPermission)
        End Function

        Public Sub RunReport()
            If Not CanChangeLayout Then
                ResetReport()
                ShowDisplayWindow(True)
            ElseIf PromptDates("") = Windows.Forms.DialogResult.OK Then
                BuildReportXml7()
                ShowDisplayWindow(True)
            Else
                AppState.Session.FormStack.Pop()
            End If
        End Sub

        ''' <summary>Prints (or archives) the report for the given period without the date prompt.</summary>
        Public Overloads Sub PrintReport(ByVal startdate As Date, ByVal stopdate As Date, _
                ByVal pdlist As String, ByVal printerSettings As Printing.PrinterSettings, _
                ByVal toarchive As Boolean)
            If Not CanChangeLayout Then
                ResetReport()
            Else
                SetDatesAndPrinter(startdate, stopdate, pdlist, printerSettings)
                BuildReportXml7()
            End If
            If toarchive Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub

        Public Sub BuildReportXml7()
            Dim cmd As OleDb.OleDbCommand
            Dim rs As OleDb.OleDbDataReader
            Dim rows As List(Of String())

            BuildReportXml()
            WriteLayoutXml()
            AddCompanyElement(False, False)
            AddReportPeriod()

            mData = Document.CreateElement("ReportData")
            mPage = Nothing
            mPageCount = 0

            If CanChangeLayout Then
                cmd = New OleDb.OleDbCommand
                cmd.Connection = AppState.Company.Connection

                ' Incomes: hours and amount per company income.
                cmd.CommandText = "SELECT aCoInc.Title, aCoInc.ListPosition, SUM(aPyInc.Hours) AS TotalHours, " & _
                    "SUM(aPyInc.Amount) AS TotalAmount FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON " & _
                    "aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy WHERE aPy.Status = ? AND " & _
                    "aPy.PayDate BETWEEN ? AND ? GROUP BY aCoInc.Id, aCoInc.Title, aCoInc.ListPosition " & _
                    "ORDER BY aCoInc.ListPosition"
                AddPeriodParameters(cmd)
                rows = New List(Of String())
                rs = cmd.ExecuteReader
                While rs.Read
                    If CDec(rs.Item("TotalHours")) <> 0 Or CDec(rs.Item("TotalAmount")) <> 0 Then
                        rows.Add(New String() {CStr(rs.Item("Title")), Format(CDec(rs.Item("TotalHours")), "0.00####"), Format(CDec(rs.Item("TotalAmount")), "0.00")})
                    End If
                End While
                rs.Close()
                AddSection("Income", rows)

                ' Taxes and deductions read the same tables and differ only by TaxDed.
                For Each kind As cEnum.TaxDed In New cEnum.TaxDed() {cEnum.TaxDed.Tax, cEnum.TaxDed.Ded}
                    cmd.Parameters.Clear()
                    cmd.CommandText = "SELECT aCoDed.Title, aCoDed.ListPosition, SUM(aPyDed.Amount) AS TotalAmount " & _
                        "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON " & _
                        "aPy.Id = aPyDed.IdPy WHERE aPy.Status = ? AND aPy.PayDate BETWEEN ? AND ? AND " & _
                        "aCoDed.TaxDed = ? GROUP BY aCoDed.Id, aCoDed.Title, aCoDed.ListPosition ORDER BY aCoDed.ListPosition"
                    AddPeriodParameters(cmd)
                    cmd.Parameters.AddWithValue("@TaxDed", CInt(kind))
                    rows = New List(Of String())
                    rs = cmd.ExecuteReader
                    While rs.Read
                        If CDec(rs.Item("TotalAmount")) <> 0 Then
                            rows.Add(New String() {CStr(rs.Item("Title")), "", Format(CDec(rs.Item("TotalAmount")), "0.00")})
                        End If
                    End While
                    rs.Close()
                    AddSection(IIf(kind = cEnum.TaxDed.Tax, "Tax", "Deduction").ToString, rows)
                Next

                ' The checks themselves: count, gross, direct deposits and net.
                cmd.Parameters.Clear()
                cmd.CommandText = "SELECT COUNT(*) AS NumChecks, SUM(GrossPay) AS TotalGross, SUM(DDAmount) AS TotalDD, " & _
                    "SUM(NetPay) AS TotalNet FROM aPy WHERE aPy.Status = ? AND aPy.PayDate BETWEEN ? AND ?"
                AddPeriodParameters(cmd)
                rows = New List(Of String())
                rs = cmd.ExecuteReader
                If rs.Read AndAlso CInt(rs.Item("NumChecks")) > 0 Then
                    rows.Add(New String() {"Checks", "", CStr(rs.Item("NumChecks"))})
                    rows.Add(New String() {"Gross Pay", "", Format(CDec(rs.Item("TotalGross")), "0.00")})
                    rows.Add(New String() {"Direct Deposit", "", Format(CDec(rs.Item("TotalDD")), "0.00")})
                    rows.Add(New String() {"Net Pay", "", Format(CDec(rs.Item("TotalNet")), "0.00")})
                End If
                rs.Close()
                AddSection("Summary", rows)
            End If

            ' A report with no rows still has one (empty) page.
            If mPage Is Nothing Then NewPage()
            mData.AppendChild(mPage)
            Document.DocumentElement.AppendChild(mData)
            LastPage2 = mPageCount
        End Sub

        Private Sub AddPeriodParameters(ByVal cmd As OleDb.OleDbCommand)
            cmd.Parameters.AddWithValue("@Status", CInt(cEnum.Status.Active))
            cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = DateStart2
            cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = DateEnd2
        End Sub

        Private Sub NewPage()
            If mPage IsNot Nothing Then mData.AppendChild(mPage)
            mPageCount += 1
            mPage = Document.CreateElement("Page")
            mPage.SetAttribute("Number", CStr(mPageCount))
            mPosition = MyBase.Layout.StartPosition
        End Sub

        ''' <summary>
        ''' One Section (Type, Items of Title/Hours/Amount, Total) per kind; a section that runs past
        ''' the page's break position goes on over the next page, its Total on the last part only.
        ''' </summary>
        Private Sub AddSection(ByVal kind As String, ByVal rows As List(Of String()))
            Dim xS, xI, xT As Xml.XmlElement
            Dim total As Decimal = 0

            If rows.Count = 0 Then Exit Sub
            If mPage Is Nothing Then NewPage()
            xS = NewSection(kind)
            For Each row As String() In rows
                If mPosition + MyBase.Layout.BodyHeight > MyBase.Layout.BreakPosition Then
                    mPage.AppendChild(xS)
                    NewPage()
                    xS = NewSection(kind)
                End If
                xI = Document.CreateElement("Item")
                xT = Document.CreateElement("Title") : xT.InnerText = row(0) : xI.AppendChild(xT)
                xT = Document.CreateElement("Hours") : xT.InnerText = row(1) : xI.AppendChild(xT)
                xT = Document.CreateElement("Amount") : xT.InnerText = row(2) : xI.AppendChild(xT)
                xS.AppendChild(xI)
                mPosition += MyBase.Layout.BodyHeight
                If kind <> "Summary" Then total += CDec(row(2))
            Next
            xT = Document.CreateElement("Total")
            If kind <> "Summary" Then xT.InnerText = Format(total, "0.00")
            xS.AppendChild(xT)
            mPosition += MyBase.Layout.BodyHeight * 2
            mPage.AppendChild(xS)
        End Sub

        Private Function NewSection(ByVal kind As String) As Xml.XmlElement
            Dim xS As Xml.XmlElement = Document.CreateElement("Section")
            Dim xT As Xml.XmlElement = Document.CreateElement("Type")
            xT.InnerText = kind
            xS.AppendChild(xT)
            mPosition += MyBase.Layout.HeadingHeight + CSng(MyBase.Layout.BodyHeight / 3)
            Return xS
        End Function

    End Class
End Namespace
