' Builds and shows the Timesheet Date List report, which counts timesheets per calendar day and
' status. The constructor sets the report identity and takes CanChangeLayout from the
' AccessTimesheets permission. Generate either resets the report or builds its XML, and shows the
' window either way. BuildReportXml24 lays the date rows into up to three height-limited columns
' per page under a ReportData element and stores the page count in LastPage2.
Option Explicit On
Option Strict On

Imports RenbeTix.Support


Namespace Reports
Friend Class TimesheetDateListReport
    Inherits ReportPrinterBase

    Friend Sub New()

        MyBase.New()

        With Me
            ' The title, layout flag and help topic come from the shared fields below, so the
            ' shared functions and the instance agree.
            .Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.TM_DateList
            .ReportTitle = TimesheetDateListReport.GetReportTitle()
            .CanChangeLayout = TimesheetDateListReport.HasPermission()
            .HelpTopic = TimesheetDateListReport.GetReportCode()
            .ApplyPrinterSettings(False, False, "**", 0)
        End With

    End Sub

#Region "Public Shared Functions"

    Public Shared Function GetReportTitle() As String
        Return TimesheetDateListReport.ReportName
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(TimesheetDateListReport.RequiredPermission)
    End Function

    Public Shared Function GetReportCode() As String
        Return TimesheetDateListReport.ReportCode
    End Function

#End Region

#Region "Shared Fields"

    Private Shared ReportName As String = "Timesheet Date List"
    Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = cEnum.UserPermission.AccessTimesheets
    Private Shared ReportCode As String = "RpTM_DateList"

#End Region


    Friend Sub Generate()

        ' Without the permission no query runs; the report is reset and still shown.
        If Me.CanChangeLayout = False Then
            Call Me.ResetReport()
        Else
            Call Me.BuildReportXml24()
        End If

        Call Me.ShowDisplayWindow(True)

    End Sub

    Friend Sub BuildReportXml24()

        Const MAX_COLUMNS As Integer = 3
        Const Space As Single = 50.0!

        Dim dr As OleDb.OleDbDataReader
        Dim blnNewPage As Boolean, blnNewColumn As Boolean
        Dim PageHeight As Single
        Dim intColumn As Integer, intPage As Integer
        Dim xnlPages As System.Xml.XmlElement = Nothing
        Dim xnlPage As System.Xml.XmlElement = Nothing
        Dim xnlColumn As System.Xml.XmlElement = Nothing
        Dim xnlTitle As System.Xml.XmlElement = Nothing

        Call Me.BuildReportXml()
        Call Me.WriteLayoutXml()

        Call Me.AddCompanyElement(False, False)

        Call Me.AddReportPeriod()

        xnlPages = Me.Document.CreateElement("ReportData")

        ' This branch runs only when another caller invokes this method directly, since Generate
        ' calls it only with CanChangeLayout True. ReportData then stays empty and LastPage2
        ' becomes 1.
        If Me.CanChangeLayout = False Then
            intPage = 1
        Else
            ' Returns one row per PunchIn day and status with its timesheet count. DATEVALUE drops
            ' the time of day, and the ordering keeps each day's statuses together.
            AppState.Session.Co.Cmd.CommandText = "SELECT DATEVALUE(PunchIn) AS TmDate, COUNT(*) AS TmCount, Status" & _
                                                  " FROM aTm" & _
                                                  " GROUP BY DATEVALUE(PunchIn), Status" & _
                                                  " ORDER BY DATEVALUE(PunchIn), Status"

            dr = AppState.Session.Co.Cmd.ExecuteReader

            ' An empty table still yields one page holding one column with a placeholder Date
            ' element whose Count and Status are blank.
            If dr.HasRows = False Then

                intPage = 1

                xnlPage = Me.Document.CreateElement("Page")
                xnlPage.SetAttribute("Number", CType(intPage, String))
                xnlColumn = Me.Document.CreateElement("Column")

                xnlTitle = Me.Document.CreateElement("Date")
                xnlTitle.InnerText = "There Are No Timesheet Dates"
                xnlTitle.SetAttribute("Count", "")
                xnlTitle.SetAttribute("Status", "")
                xnlColumn.AppendChild(xnlTitle)

                xnlPage.AppendChild(xnlColumn)
                xnlPages.AppendChild(xnlPage)

            Else

                blnNewPage = True
                blnNewColumn = True

                intPage = 1
                intColumn = 1

                Do While dr.Read

                    If blnNewPage = True Then
                        xnlPage = Me.Document.CreateElement("Page")
                        xnlPage.SetAttribute("Number", CType(intPage, String))
                        blnNewPage = False
                        blnNewColumn = True
                    End If

                    If blnNewColumn = True Then
                        xnlColumn = Me.Document.CreateElement("Column")
                        PageHeight = Me.Layout.StartPosition + CSng(Me.Layout.HeadingHeight * 1.3)
                        blnNewColumn = False
                    End If

                    xnlTitle = Me.Document.CreateElement("Date")
                    xnlTitle.InnerText = Format(CType(dr("TmDate"), Date), AppState.Session.Co.DateFormat)
                    xnlTitle.SetAttribute("Count", CType(CType(dr("TmCount"), Integer), String))
                    xnlTitle.SetAttribute("Status", cGen.StatusAsString(CType(dr("Status"), cEnum.Status)))

                    xnlColumn.AppendChild(xnlTitle)

                    ' For example, with StartPosition 100, HeadingHeight 20 and BodyHeight 15, a
                    ' column starts at 126. With UsableHeight 500 the limit is 450, so the 22nd
                    ' row reaches 456 and closes the column.
                    PageHeight = PageHeight + Me.Layout.BodyHeight

                    If PageHeight > Me.Layout.UsableHeight - Space Then

                        xnlPage.AppendChild(xnlColumn)

                        intColumn = intColumn + 1

                        blnNewColumn = True

                        ' A fourth column does not fit, so the page is attached and counting
                        ' restarts at column 1 of the next page.
                        If intColumn > MAX_COLUMNS Then
                            xnlPages.AppendChild(xnlPage)
                            intPage = intPage + 1
                            intColumn = 1
                            blnNewPage = True
                        End If

                    End If

                Loop

                ' A partly filled column and page are still detached here and get appended. If the
                ' last row exactly closed a page, intPage was already advanced and is stepped
                ' back: 66 rows at 22 per column leave it at 2, corrected to 1.
                If blnNewColumn = False Then
                    xnlPage.AppendChild(xnlColumn)
                End If

                If blnNewPage = False Then
                    xnlPages.AppendChild(xnlPage)
                Else
                    intPage = intPage - 1
                End If

            End If

            dr.Close()

        End If

        Me.Document.DocumentElement.AppendChild(xnlPages)

        Me.LastPage2 = intPage

    End Sub
End Class
End Namespace
