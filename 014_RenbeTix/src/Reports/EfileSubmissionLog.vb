' Shows a single-page log of an e-file 94x submission by copying a caller's XML node into the
' report document. The constructor stores the node, and Submit builds the report data and opens
' the display window. The shared functions give the title and help code without needing an
' instance.
Imports System.Xml

Namespace Reports
    Friend Class EfileSubmissionLog
        Inherits ReportPrinterBase

        Private submissionNode As XmlNode
        Private Shared logTitle As String = "Efile (94x) Submission Log"
        Private Shared helpCode As String = ""

        Friend Sub New(ByVal submission As XmlNode)
            Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Efile_94x_Submission_Log
            ReportTitle = logTitle
            CanChangeLayout = True
            IsPageNumbered = False
            HelpTopic = helpCode
            Me.ApplyPrinterSettings(False, False, "**", 0)
            submissionNode = submission
        End Sub

        Public Shared Function GetTitle() As String
            Return logTitle
        End Function

        Public Shared Function IsSupported() As Boolean
            Return True
        End Function

        Public Shared Function GetCode() As String
            Return helpCode
        End Function

        Public Sub Submit()
            BuildReportData()
            Me.ShowDisplayWindow(True)
        End Sub

        Private Sub BuildReportData()
            BuildReportXml()
            WriteLayoutXml()
            Me.AddCompanyElement(False, False)
            Dim submission As XmlElement = Document.CreateElement("Submission")
            ' Setting InnerXml parses the text into new nodes owned by Document, so later changes
            ' to the caller's node do not reach the report.
            submission.InnerXml = submissionNode.InnerXml
            ' The log's layout (009 cPlMC_Efile94xLog) draws the rows under ReportData.
            Dim reportData As XmlElement = Document.CreateElement("ReportData")
            reportData.AppendChild(submission)
            Document.DocumentElement.AppendChild(reportData)
            ' The log is not page numbered and is always treated as a single page.
            LastPage2 = 1
        End Sub

    End Class
End Namespace
