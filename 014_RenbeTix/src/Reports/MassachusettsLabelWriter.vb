' Builds and displays Massachusetts mag-media labels as XML pages in the inherited Document, in
' the same build-then-show order used by the other state writers. BuildLabels gathers the
' transmitter FEIN, name and address once, falling back to the report document when transmitter
' values are empty. It also reads the quarter and year from that document. Each label gets six
' lines: a fixed heading, name with FEIN, street, city line, period, and a volume line. Pages
' break after slot 29.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class MassachusettsLabelWriter
    Inherits LabelPrinter

    ''' <summary>
    ''' Report settings are shared with the other state writers; only the title differs.
    ''' </summary>
    Friend Sub New()
        ReportTitle = "Massachusetts Mag-Media Labels"
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MM_Labels
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub

    ''' <summary>
    ''' BuildLabels must fill Document before ShowDisplayWindow(True) runs.
    ''' </summary>
    Friend Sub ExportMassachusettsLabels(ByVal xmlDoc As System.Xml.XmlDocument)

        BuildLabels(xmlDoc)

        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' Text is resolved once before the loop, so every label carries identical lines except the
    ''' optional volume number.
    ''' </summary>
    Private Sub BuildLabels(ByVal xmlDoc As System.Xml.XmlDocument)
        Dim isMultiVolume As Boolean
        Dim reportId As RenbeTix.Support.cEnum.RpIdentifier
        Dim labelIndex As Integer
        Dim pageCount As Integer
        Dim periodText, cityLine, streetLine, fein, companyName As String
        Dim labelElement, lineElement As System.Xml.XmlElement

        Dim pageElement As System.Xml.XmlElement = Nothing

        Dim newPage As Boolean
        ' Loads the Massachusetts options before the loop reads LabelCount and LabelStartPosition.
        LoadOptions(RenbeTix.Support.cEnum.RpIdentifier.MM_Massachusetts)


        fein = RenbeTix.cMM_XX_Transmitter.GetTransmitterFein()
        ' A missing FEIN, or a missing name node when the transmitter value is empty, makes the
        ' InnerText access throw.
        If RenbeTix.cMM_XX_Transmitter.GetTransmitterFein().Length() = 0 Then
            fein = xmlDoc.SelectSingleNode("//Company/FEIN").InnerText
        End If

        companyName = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
        If RenbeTix.cMM_XX_Transmitter.GetTransmitterName().Length() = 0 Then
            companyName = xmlDoc.SelectSingleNode("//Company/Name").InnerText
        End If

        ' Street and city switch to the XML values only when the transmitter name is empty,
        ' keeping both address lines from one source.
        streetLine = RenbeTix.cMM_XX_Transmitter.GetTransmitterStreet()
        If RenbeTix.cMM_XX_Transmitter.GetTransmitterName().Length() = 0 Then
            streetLine = xmlDoc.SelectSingleNode("//Company/Street1").InnerText
        End If

        cityLine = RenbeTix.cMM_XX_Transmitter.GetTransmitterCity() + ", " + RenbeTix.cMM_XX_Transmitter.GetTransmitterState() + " " + RenbeTix.cMM_XX_Transmitter.GetTransmitterPostalCode()
        If RenbeTix.cMM_XX_Transmitter.GetTransmitterName().Length() = 0 Then
            cityLine = xmlDoc.SelectSingleNode("//Company/City").InnerText + ", "
            cityLine = cityLine + xmlDoc.SelectSingleNode("//Company/State").InnerText + " "
            cityLine = cityLine + xmlDoc.SelectSingleNode("//Company/PostalCode").InnerText
        End If

        ' Example: quarter "2" gives "Qtr/yr: 2 / " followed by the year text.
        periodText = "Qtr/yr: " + xmlDoc.SelectSingleNode("//ReportPeriod/Quarter").InnerText + " / "
        periodText = periodText + xmlDoc.SelectSingleNode("//ReportPeriod/Year").InnerText

        ' CInt throws if the Identifier text is not numeric.
        reportId = CInt(xmlDoc.SelectSingleNode("//Identifier").InnerText)
        ' Numbering is on only for the exact setting value "Multi".
        If ReportPrinterBase.ReadDefaultSetting(reportId, "MM Label Option", "Individual") = "Multi" Then
            isMultiVolume = True
        Else
            isMultiVolume = False
        End If

        newPage = True
        pageCount = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Example: starting at slot 25 with LabelCount 10, Page1 takes 5 labels (slots 25 to 29)
        ' and Page2 takes the remaining 5 from slot 0.
        For labelIndex = 1 To LabelCount
            If newPage Then
                pageCount = pageCount + 1
                pageElement = Document.CreateElement("Page" & pageCount)
                newPage = False
            End If
            labelElement = CreateLabelElement(LabelStartPosition)

            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = "MDOR-Employers Quarterly Wage Report"
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            ' Name and FEIN share one line, separated by two spaces.
            lineElement.InnerText = companyName + "  " + fein
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = streetLine
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = cityLine
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = periodText
            labelElement.AppendChild(lineElement)

            lineElement = Document.CreateElement("Line")
            If isMultiVolume Then
                lineElement.InnerText = "# " & labelIndex & " of " & LabelCount
            Else
                ' An empty line is still appended, so every label keeps six Line elements whether
                ' or not numbering is on.
                lineElement.InnerText = ""
            End If
            labelElement.AppendChild(lineElement)

            pageElement.AppendChild(labelElement)
            LabelStartPosition = LabelStartPosition + 1
            ' Passing slot 29 closes the page into the document root and resets the slot to 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(pageElement)
                newPage = True
                LabelStartPosition = 0
            End If
        Next labelIndex
        ' Appends only a partly filled last page; full pages were appended in the loop, and
        ' LabelCount 0 appends nothing.
        If Not newPage Then
            Document.DocumentElement.AppendChild(pageElement)
        End If
        LastPage2 = pageCount
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
End Namespace
