' Builds and displays Missouri mag-media labels with five lines each: a file name with optional
' volume number, the stored MO account, the company name, the period, and a fixed format line. The
' account and company name are read directly, without transmitter fallbacks, while the quarter and
' year come from the report document. Labels fill page slots up to 29 before a new Page element
' starts.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class MissouriLabelWriter
    Inherits LabelPrinter

    ''' <summary>
    ''' Shares the common label report settings; the title is the only state-specific value here.
    ''' </summary>
    Friend Sub New()
        ReportTitle = "Missouri Mag-Media Labels"
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MM_Labels
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub

    ''' <summary>
    ''' Builds the label pages into Document, then shows them.
    ''' </summary>
    Friend Sub ExportMissouriLabels(ByVal xmlDoc As System.Xml.XmlDocument)

        BuildLabels(xmlDoc)

        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' Every line except the first is identical on all labels; only the file name and volume text
    ''' vary per label.
    ''' </summary>
    Private Sub BuildLabels(ByVal xmlDoc As System.Xml.XmlDocument)
        Dim isMultiVolume As Boolean
        Dim reportId As RenbeTix.Support.cEnum.RpIdentifier
        Dim labelIndex As Integer
        Dim pageCount As Integer
        Dim accountNumber, companyName, periodText As String

        Dim labelElement, lineElement As System.Xml.XmlElement
        Dim pageElement As System.Xml.XmlElement
        Dim newPage As Boolean

        Dim fileText As String = ""

        pageElement = Nothing
        labelElement = Nothing
        lineElement = Nothing


        LoadOptions(RenbeTix.Support.cEnum.RpIdentifier.MM_Missouri)

        ' Taken straight from the stored MO account, with no fallback to the report document.
        accountNumber = RenbeTix.clsCoState.GetAccountUI("MO")

        companyName = AppState.Company.Name

        ' Example: quarter "4" gives "Qtr 4 Year " followed by the year text.
        periodText = "Qtr " + xmlDoc.SelectSingleNode("//ReportPeriod/Quarter").InnerText + " "
        periodText = periodText + "Year " + xmlDoc.SelectSingleNode("//ReportPeriod/Year").InnerText

        ' CInt throws on non-numeric Identifier text. Only the exact setting "Multi" enables
        ' volume text.
        reportId = CInt(xmlDoc.SelectSingleNode("//Identifier").InnerText)
        If ReportPrinterBase.ReadDefaultSetting(reportId, "MM Label Option", "Individual") = "Multi" Then
            isMultiVolume = True
        Else
            isMultiVolume = False
        End If

        newPage = True
        pageCount = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        For labelIndex = 1 To LabelCount
            If newPage Then
                pageCount = pageCount + 1
                pageElement = Document.CreateElement("Page" & pageCount)
                newPage = False
            End If
            labelElement = CreateLabelElement(LabelStartPosition)

            lineElement = Document.CreateElement("Line")
            ' With numbering, volume 1 keeps the plain file name and later volumes insert their
            ' number. For 3 labels: "UIWAGE.TXT   Vol 1 of 3", "UIWAGE2.TXT   Vol 2 of 3",
            ' "UIWAGE3.TXT   Vol 3 of 3".
            If isMultiVolume Then
                If labelIndex = 1 Then
                    fileText = "UIWAGE.TXT"

                    fileText = fileText + "   Vol " + CStr(labelIndex) + " of " + CStr(LabelCount)
                Else
                    fileText = "UIWAGE" + CStr(labelIndex) + ".TXT"

                    fileText = fileText + "   Vol " + CStr(labelIndex) + " of " + CStr(LabelCount)
                End If
            Else
                ' Without numbering, every label shows the same file name.
                fileText = "UIWAGE.TXT"

            End If
            lineElement.InnerText = fileText
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = accountNumber
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = companyName
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = periodText
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = "Format: ICESA Y2K"
            labelElement.AppendChild(lineElement)

            pageElement.AppendChild(labelElement)

            LabelStartPosition = LabelStartPosition + 1
            ' Passing slot 29 closes the page and restarts at slot 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(pageElement)
                newPage = True
                LabelStartPosition = 0
            End If
        Next labelIndex
        ' Adds only a partly filled last page; LabelCount 0 leaves no pages and LastPage2 at 0.
        If Not newPage Then
            Document.DocumentElement.AppendChild(pageElement)
        End If
        LastPage2 = pageCount
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
End Namespace
