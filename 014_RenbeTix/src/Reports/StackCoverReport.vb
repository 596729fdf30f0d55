' Builds and outputs the stack cover sheet. RunStackReport sets the dates and printer, then
' BuildStackXml turns the stack's cover options and item titles into ReportData XML, and the
' report is then saved or printed. Heading elements are always written, each with an Include flag.
' A running vertical position decides where item titles are split into Page elements, and
' LastPage2 is set from the page count for printing.
#Region " SUPPORT"

Namespace Reports
Friend Class StackCoverReport : Inherits ReportPrinterBase
    'S T A C K   C O V E R   S H E E T
    '=================================
    Friend Sub New()
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.GenerateStackCoverSheet
        ReportTitle = "Stack Cover"
        CanChangeLayout = True : IsPageNumbered = False
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub
    ''' <summary>
    ''' Both report dates are today, c is the period text shown in the StackPeriod heading, and ab
    ''' chooses saving over printing.
    ''' </summary>
    Friend Sub RunStackReport(ByVal b As RenbeTix.clsRpStack,
                              ByVal c As String,
                              ByVal aa As Printing.PrinterSettings, ByVal ab As Boolean)
        'Generates and processes the Stack Reports
        SetDatesAndPrinter(Today, Today, c, aa) : BuildStackXml(b, c)
        If ab Then SaveReport() Else PrintReport()
    End Sub

    Private Sub BuildStackXml(ByVal b As RenbeTix.clsRpStack,
    ByVal c As String)
        'Sets up the XML for the Stack Reports
        Dim aa As Boolean : Dim ab As Boolean
        Dim ac As Integer : Dim ad As Xml.XmlElement = Nothing : Dim ae As Xml.XmlElement
        ' ah tracks the vertical position on the current page. It starts at 200 and grows with
        ' each included heading, so a cover with more headings fits fewer titles on its first
        ' page.
        Dim af As Xml.XmlElement : Dim ag As String : Dim ah As Single = 200
        'CONSTRUCT XML
        'DATA
        BuildReportXml() : WriteLayoutXml() : AddCompanyElement(True, False) : AddReportPeriod()
        af = Document.CreateElement("ReportData")
        'HEADING - COMPANY NAME
        aa = RenbeTix.Support.cGen.BitCheck(b.CoverOptions, 1)
        If aa Then ag = "True" Else ag = "False"
        ' The element is written whatever the option, with Include telling the layout whether to
        ' show it; only included headings move the position.
        ae = Document.CreateElement("CompanyName") : ae.SetAttribute("Include", ag)
        af.AppendChild(ae)
        If aa Then ah += Layout.TitleHeight
        'HEADING - COMPANY ADDRESS
        aa = RenbeTix.Support.cGen.BitCheck(b.CoverOptions, 5)
        If aa Then ag = "True" Else ag = "False"
        ae = Document.CreateElement("CompanyAddress") : ae.SetAttribute("Include", ag)
        af.AppendChild(ae)
        If aa Then ah += Layout.HeadingHeight * 3
        'HEADING - STACK NAME
        aa = RenbeTix.Support.cGen.BitCheck(b.CoverOptions, 2)
        If aa Then ag = "True" Else ag = "False"
        ae = Document.CreateElement("StackName") : ae.InnerText = b.Name
        ae.SetAttribute("Include", ag) : af.AppendChild(ae)
        If aa Then ah += Layout.HeadingHeight
        'HEADING - STACK PERIOD
        aa = RenbeTix.Support.cGen.BitCheck(b.CoverOptions, 3)
        If aa Then ag = "True" Else ag = "False"
        ae = Document.CreateElement("StackPeriod") : ae.InnerText = c
        ae.SetAttribute("Include", ag) : af.AppendChild(ae)
        If aa Then ah += Layout.HeadingHeight
        'CONTENT - PAGE
        If RenbeTix.Support.cGen.BitCheck(b.CoverOptions, 4) Then
            ' ab is True when the next item must open a new Page element.
            ac = 0 : ab = True
            For Each d As RenbeTix.clsRpStackItem In b.ItemAL
                If ab Then
                    ac += 1
                    ad = Document.CreateElement("Page")
                    ad.SetAttribute("Number", ac) : ab = False
                    ' The first page continues below the headings plus two heading heights, while
                    ' later pages restart at 100.
                    If ac = 1 Then ah += Layout.HeadingHeight * 2 Else ah = 100
                End If
                'CONTENT - REPORT TITLE
                ae = Document.CreateElement("ReportTitle")
                ae.InnerText = d.Title : ad.AppendChild(ae)
                'POSITION CHECK
                ah += Layout.BodyHeight
                ' With BodyHeight 20 and UsableHeight 1000, a title that brings ah to 930 passes
                ' 925, so this page closes and the next title starts page 2.
                If ah > Layout.UsableHeight - 75 Then af.AppendChild(ad) : ab = True
            Next
        Else
            'If not exists, Add a dummy Page
            ad = Document.CreateElement("Page")
            ' Without the contents option, a single empty Page numbered 1 is written and ac stays
            ' 0.
            ad.SetAttribute("Number", "1") : ab = False
        End If
        ' Appends a page still open at the end. Pages closed in the loop were already appended,
        ' and an empty item list appends nothing.
        If Not ab Then af.AppendChild(ad)
        Document.DocumentElement.AppendChild(af)
        'SET GLOBAL VARIABLES FOR PRINTING
        LastPage2 = ac
        ' A sheet with no content pages still counts as one page.
        If LastPage2 = 0 Then LastPage2 = 1
    End Sub
End Class
End Namespace
#End Region
