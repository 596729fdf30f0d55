' Builds the Time-on-Line log-on summary: one Item element per entry returned by the sign-on
' summary service, grouped into numbered Page elements under a ReportData node. The constructor
' sets CanChangeLayout from the TimeOnLine permission, and Execute uses that flag to choose a
' path. Without the permission the report is only reset; with it the XML is built. The display
' window opens in both cases. BuildLogOnSummaryDocument first runs the base-class setup calls,
' then fills pages, and attaches ReportData to the document root last.
Namespace Reports

#Region "LogOnSummaryReport"
Friend Class LogOnSummaryReport
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Shared so that GetTitle can return the title without an instance; the static constructor
    ''' assigns it before any report object exists.
    ''' </summary>
    Private Shared TitleText As String

    Shared Sub New()
        TitleText = "Time-on-Line Log-On Summary"
    End Sub

#Region "Constructors"

    Public Sub New()

        MyBase.New()
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.TOLLogOn
        ReportTitle = TitleText

        ' With usual Permissions
        Me.CanChangeLayout = HasPermission()

        IsPageNumbered = False

        HelpTopic = "RpTL_LogOnSummary"

        Me.ApplyPrinterSettings(False, False, "**", 0)

    End Sub

#End Region

    Public Shared Function GetTitle() As String
        Return TitleText
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session2.Permissions.Checked(RenbeTix.Support.cEnum.UserPermission.TimeOnLine)
    End Function

    Public Sub Execute()

        ' Without the permission no data is fetched; ResetReport sets up an empty report, and the
        ' window still opens below.
        If Me.CanChangeLayout = False Then

            ' Setup report without datasource or query string
            Me.ResetReport()

            ' Make the report viewable
            Me.ShowDisplayWindow(True)

        Else

            BuildLogOnSummaryDocument()

            ' Make the report viewable
            Me.ShowDisplayWindow(True)

        End If

    End Sub
    Public Sub BuildLogOnSummaryDocument()
        Dim OnlyOnce As Boolean
        Dim Counter As Int32
        Dim Result As RenbeTix.VALSANEX.cRpSignOnSummaryItem
        Dim xnlChild As System.Xml.XmlElement
        Dim xnlPage As System.Xml.XmlElement = Nothing
        Dim ReportDataNode As System.Xml.XmlElement
        Dim YPosition As Single

        Me.BuildReportXml()
        Me.WriteLayoutXml()
        Me.AddCompanyElement(False, False)
        Me.AddReportPeriod()

        ' Setup ReportData node
        ReportDataNode = Document.CreateElement("ReportData")

        ' Create child node
        xnlChild = Document.CreateElement("Reference")
        xnlChild.InnerText = CStr(RenbeTix.cVALSANEX.CurrentUser.IdCompany)
        ReportDataNode.AppendChild(xnlChild)

        ' Counter is both the current page number and the final page count. OnlyOnce is True
        ' whenever the next item must open a fresh Page element.
        Counter = 0
        OnlyOnce = True

        For Each Result In RenbeTix.cVALSANEX.Service.Report_SignOnSummary()

            If OnlyOnce Then
                Counter += 1
                xnlPage = Document.CreateElement("Page")
                xnlPage.SetAttribute("Number", CStr(Counter))
                OnlyOnce = False
                YPosition = Layout.StartPosition
                ' Only the first page reserves three heading heights. For example, with
                ' StartPosition 50 and HeadingHeight 20, page 1 starts at 110 and later pages
                ' start at 50.
                If Counter = 1 Then YPosition += (Layout.HeadingHeight * 3)
            End If

            xnlChild = Document.CreateElement("Item")
            xnlChild.InnerText = RenbeTix.Support.cGen.FormatName(AppState.Session2.CompanyFormats.NameFormat, Result.FirstName, Result.MiddleName, Result.LastName, Result.Prefix, Result.Suffix)
            xnlChild.SetAttribute("UserName", Result.UserName)
            xnlChild.SetAttribute("Password", Result.Password)
            xnlPage.AppendChild(xnlChild)
            YPosition += Layout.BodyHeight

            ' The page closes once YPosition passes UsableHeight less 70. With a start of 110,
            ' BodyHeight 15 and UsableHeight 400, the 15th item reaches 335 > 330, so the page is
            ' appended and the next item opens page 2.
            If YPosition > (Layout.UsableHeight - 70) Then
                ' Add page to the XML Document
                ReportDataNode.AppendChild(xnlPage)
                OnlyOnce = True
            End If

        Next

        ' A page is appended only when it closes, so the last, partly filled page is added here.
        ' If the loop ended right after a close, nothing is pending and no empty page is made.
        If OnlyOnce = False Then
            ' Add page to the XML Document
            ReportDataNode.AppendChild(xnlPage)
        End If

        ' attach reportdatanode to xmlparent (documentelement)
        Document.DocumentElement.AppendChild(ReportDataNode)

        ' With no results no page is created and Counter stays 0, so the page count is raised to
        ' 1.
        LastPage2 = Counter
        If LastPage2 < 1 Then LastPage2 = 1

    End Sub

End Class
#End Region

End Namespace
