' Builds and displays Montana mag-media labels in one of two layouts, chosen by the "Include
' Company Option" program setting. Setting value 1 gives name, account and period lines. Any other
' value gives transmitter name and address followed by the company name and account. Each layout
' ends with a line that may carry a volume number and a test-data notice. Pages break after slot
' 29, as in the other state writers.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class MontanaLabelWriter
    Inherits LabelPrinter

    ''' <summary>
    ''' Common label report settings; only the title is Montana-specific.
    ''' </summary>
    Friend Sub New()
        ReportTitle = "Montana Mag-Media Labels"
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MM_Labels
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub

    ''' <summary>
    ''' Label pages are built before the display window opens.
    ''' </summary>
    Friend Sub ExportMontanaLabels(ByVal xmlDoc As System.Xml.XmlDocument)

        BuildLabels(xmlDoc)

        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' Text for both layouts is prepared once, and the per-label loop picks lines by the same
    ''' setting.
    ''' </summary>
    Private Sub BuildLabels(ByVal xmlDoc As System.Xml.XmlDocument)
        Dim isMultiVolume As Boolean
        Dim reportId As RenbeTix.Support.cEnum.RpIdentifier
        Dim labelIndex As Integer
        Dim pageCount As Integer
        Dim accountLine, nameLine, periodText, streetLine, cityLine, companyName, companyAccountLine As String
        Dim labelElement, lineElement, pageElement As System.Xml.XmlElement

        Dim volumeText As String = ""

        pageElement = Nothing
        labelElement = Nothing
        lineElement = Nothing

        Dim newPage As Boolean


        ' Every string starts empty, so lines for the layout not chosen print as empty text rather
        ' than Nothing.
        accountLine = ""
        nameLine = ""
        periodText = ""
        streetLine = ""
        cityLine = ""
        companyName = ""
        companyAccountLine = ""

        LoadOptions(RenbeTix.Support.cEnum.RpIdentifier.MM_Montana)

        ' Setting value 1, which is also the default passed in, selects the short layout. That
        ' layout uses only XML values: account, name and period.
        If CInt(AppState.Program.GetSetting("State Mag Media", "Include Company Option", 1)) = 1 Then
            accountLine = "UI Account Number: " + xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
            nameLine = xmlDoc.SelectSingleNode("//Company/Name").InnerText
            ' Example: quarter "1" gives "Qtr  1    Year  " followed by the year.
            periodText = "Qtr  " + xmlDoc.SelectSingleNode("//ReportPeriod/Quarter").InnerText + "    "
            periodText = periodText + "Year  " + xmlDoc.SelectSingleNode("//ReportPeriod/Year").InnerText

        Else
            accountLine = ""
            ' The long layout prints the transmitter as sender, then the company from the report
            ' document.
            nameLine = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
            streetLine = RenbeTix.cMM_XX_Transmitter.GetTransmitterStreet()
            ' Unlike the other state writers, city, state and postal code are separated by single
            ' spaces with no comma.
            cityLine = RenbeTix.cMM_XX_Transmitter.GetTransmitterCity() + " " + RenbeTix.cMM_XX_Transmitter.GetTransmitterState() + " " + RenbeTix.cMM_XX_Transmitter.GetTransmitterPostalCode()
            companyName = xmlDoc.SelectSingleNode("//Company/Name").InnerText
            companyAccountLine = "UI Account Number: " + xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        End If

        ' CInt throws on non-numeric Identifier text; numbering needs the exact setting "Multi".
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
            lineElement.InnerText = nameLine
            labelElement.AppendChild(lineElement)
            ' The setting is read again for each label. It must match the read above, because only
            ' the strings for the branch chosen there were filled.
            If CInt(AppState.Program.GetSetting("State Mag Media", "Include Company Option", 1)) = 1 Then

                lineElement = Document.CreateElement("Line")
                lineElement.InnerText = accountLine
                labelElement.AppendChild(lineElement)
                lineElement = Document.CreateElement("Line")
                lineElement.InnerText = periodText
                labelElement.AppendChild(lineElement)

            Else
                lineElement = Document.CreateElement("Line")
                lineElement.InnerText = streetLine
                labelElement.AppendChild(lineElement)
                lineElement = Document.CreateElement("Line")
                lineElement.InnerText = cityLine
                labelElement.AppendChild(lineElement)
                lineElement = Document.CreateElement("Line")
                lineElement.InnerText = companyName
                labelElement.AppendChild(lineElement)
                lineElement = Document.CreateElement("Line")
                lineElement.InnerText = companyAccountLine
                labelElement.AppendChild(lineElement)


            End If

            volumeText = ""
            lineElement = Document.CreateElement("Line")
            If isMultiVolume Then
                ' Example: label 2 of 3 with test data gives "Vol 2 of 3   For Test Purposes Only
                ' ".
                volumeText = "Vol " + CStr(labelIndex) + " of " + CStr(LabelCount) + "   "
            End If
            If RenbeTix.cMM_XX_Transmitter.GetMtTestData() Then
                volumeText = volumeText + "For Test Purposes Only   "
            End If
            ' If numbering is off and test data is off, this last line is empty but still
            ' appended.
            lineElement.InnerText = volumeText
            labelElement.AppendChild(lineElement)

            pageElement.AppendChild(labelElement)

            LabelStartPosition = LabelStartPosition + 1
            ' Passing slot 29 appends the page to the root and resets to slot 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(pageElement)
                newPage = True
                LabelStartPosition = 0
            End If
        Next labelIndex
        ' A partly filled last page is appended here; pages that filled exactly were appended in
        ' the loop.
        If Not newPage Then
            Document.DocumentElement.AppendChild(pageElement)
        End If
        LastPage2 = pageCount
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
End Namespace
