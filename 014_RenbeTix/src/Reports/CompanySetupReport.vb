' Builds the company setup report as an XML document and shows, saves or prints it. The
' constructor fills the base report settings from the shared title, permission and help code,
' which the shared functions also return without an instance. Run and PrintReport both reset the
' report when the user lacks the layout permission, and otherwise rebuild the XML through
' BuildReportXml7. That method adds the layout, company and period, then measures a single body
' line, so it always produces exactly one page.
Option Explicit On
Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
    Friend Class CompanySetupReport : Inherits ReportItemBase

        Private Shared Title As String = "Company Setup"
        Private Shared Permission As UserPermission = UserPermission.RpCompanySetup
        Private Shared Help As String = "RpOT_CoSetup"

        Friend Sub New()
            Identifier2 = RpIdentifier.rxOT_CoSetup
            ReportTitle = Title
            ' Run and PrintReport use this flag to choose between resetting the report and
            ' rebuilding it.
            CanChangeLayout = AppState.Session.Permissions.Checked(Permission)
            HasData2 = True
            HelpTopic = Help
            ApplyPrinterSettings(False, False, "**", 0)
        End Sub

        Public Shared Function GetReportTitle() As String
            Return Title
        End Function

        Public Shared Function HasPermission() As Boolean
            Return AppState.Session.Permissions.Checked(Permission)
        End Function

        Public Shared Function GetReportCode() As String
            Return Help
        End Function

        Friend Sub Run()

            If Not CanChangeLayout Then

                ResetReport()
            Else

                ' Unlike PrintReport, no dates or printer are set here before the build.
                BuildReportXml7()

            End If
            ShowDisplayWindow(True)
        End Sub

        Friend Overloads Sub PrintReport(ByVal lps As System.Drawing.Printing.PrinterSettings, ByVal bfrc As Boolean)

            If Not CanChangeLayout Then

                ResetReport()
            Else
                ' Both period dates are set to the current time before the XML is rebuilt, so the
                ' printed period is the moment of printing.
                SetDatesAndPrinter(Now(), Now(), "2009", lps)
                BuildReportXml7()

            End If

            ' A true bfrc saves the report instead of printing it.
            If bfrc Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub

        ' Build the report
        Friend Sub BuildReportXml7()

            Dim Company As New CompanyData()
            Dim LineCollection As XmlElement = Nothing

            ' Initialize report
            BuildReportXml()

            ' Add the layout, the company information and the report period
            WriteLayoutXml()
            AddCompanyElement(False, False)
            AddReportPeriod()

            ' Create the report collection as an xml element
            Dim ReportCollection As XmlElement = Document.CreateElement("ReportData")

            Dim PageCnt As Integer = 0
            Dim FirstLine As Boolean = True
            Dim Position As Single

            ' Create a new page
            If FirstLine Then
                PageCnt += 1
                LineCollection = Document.CreateElement("Page")
                LineCollection.SetAttribute("Number", PageCnt)
                FirstLine = False
                Position = Layout.StartPosition

            End If

            ' Close the page if it is too full for another line,
            ' the total and the end banner
            Position += Layout.BodyHeight
            If Position > (Layout.UsableHeight - 70) Then
                ReportCollection.AppendChild(LineCollection)
                FirstLine = True
            End If

            ' Add the last page
            If Not FirstLine Then
                ' This runs only when the full-page check did not already append the page, so the
                ' single page is added once and LastPage2 becomes 1.
                ReportCollection.AppendChild(LineCollection)

            End If

            ' Add collection to data
            Document.DocumentElement.AppendChild(ReportCollection)

            ' Save the number of pages created
            LastPage2 = PageCnt

        End Sub

    End Class

End Namespace
