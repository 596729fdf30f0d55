' Builds and displays Maryland mag-media mailing labels as XML pages in the inherited Document.
' The export entry point calls BuildLabels and then ShowDisplayWindow(True). BuildLabels resolves
' six text values once. Each value comes from the transmitter settings, or from the passed report
' document when the setting is empty. It then stamps those values onto LabelCount labels. Labels
' fill slots from the inherited LabelStartPosition up to 29, and a new Page element starts each
' time the slot wraps.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class MarylandLabelWriter
    Inherits LabelPrinter

    ''' <summary>
    ''' Sets the inherited report settings. Identifier2 is the shared MM_Labels value, while the
    ''' Maryland-specific identifier goes to LoadOptions in BuildLabels.
    ''' </summary>
    Friend Sub New()
        ReportTitle = "Maryland Mag-Media Labels"
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MM_Labels
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub

    ''' <summary>
    ''' Label pages are built into Document before the display window is opened.
    ''' </summary>
    Friend Sub ExportMarylandLabels(ByVal xmlDoc As System.Xml.XmlDocument)

        BuildLabels(xmlDoc)

        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' Resolves the label text first, then writes LabelCount labels of six Line elements each and
    ''' groups them into numbered Page elements.
    ''' </summary>
    Private Sub BuildLabels(ByVal xmlDoc As System.Xml.XmlDocument)
        Dim isMultiVolume As Boolean
        Dim reportId As RenbeTix.Support.cEnum.RpIdentifier
        Dim labelIndex As Integer
        Dim pageCount As Integer
        Dim accountNumber, streetLine, cityLine, contactName, contactPhone, companyName As String
        Dim labelElement, lineElement As System.Xml.XmlElement

        Dim newPage As Boolean

        Dim pageElement As System.Xml.XmlElement = Nothing

        labelElement = Nothing
        lineElement = Nothing


        ' Runs before the loop, which reads the inherited LabelCount and LabelStartPosition.
        LoadOptions(RenbeTix.Support.cEnum.RpIdentifier.MM_Maryland)

        accountNumber = RenbeTix.cMM_XX_Transmitter.GetMdAccountNumber()
        ' An empty transmitter value falls back to the report document. If that XML node is
        ' missing, SelectSingleNode returns Nothing and reading InnerText throws.
        If accountNumber.Length() = 0 Then
            accountNumber = xmlDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        End If

        companyName = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
        If companyName.Length() = 0 Then
            companyName = xmlDoc.SelectSingleNode("//Company/Name").InnerText
        End If

        contactPhone = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactTelephone()
        If contactPhone.Length() = 0 Then
            contactPhone = xmlDoc.SelectSingleNode("//Contact/Telephone").InnerText
        End If

        contactName = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactName()
        If contactName.Length() = 0 Then
            contactName = xmlDoc.SelectSingleNode("//Contact/Name").InnerText
        End If

        ' Street and city fall back together only when the transmitter name is empty, not when
        ' they are empty themselves, so both address lines come from the same source.
        streetLine = RenbeTix.cMM_XX_Transmitter.GetTransmitterStreet()
        If RenbeTix.cMM_XX_Transmitter.GetTransmitterName().Length() = 0 Then
            streetLine = xmlDoc.SelectSingleNode("//Company/Street1").InnerText
        End If

        ' Joined as "<city>, <state> <postal code>", with a comma after the city and a space
        ' before the postal code.
        cityLine = RenbeTix.cMM_XX_Transmitter.GetTransmitterCity() + ", " + RenbeTix.cMM_XX_Transmitter.GetTransmitterState() + " " + RenbeTix.cMM_XX_Transmitter.GetTransmitterPostalCode()
        If RenbeTix.cMM_XX_Transmitter.GetTransmitterName().Length() = 0 Then
            cityLine = xmlDoc.SelectSingleNode("//Company/City").InnerText + ", "
            cityLine = cityLine + xmlDoc.SelectSingleNode("//Company/State").InnerText + " "
            cityLine = cityLine + xmlDoc.SelectSingleNode("//Company/PostalCode").InnerText
        End If

        ' The Identifier text is converted with CInt; non-numeric text makes the conversion throw.
        reportId = CInt(xmlDoc.SelectSingleNode("//Identifier").InnerText)
        ' Only the exact string "Multi" turns on volume numbering; any other stored value leaves
        ' each label unnumbered.
        If ReportPrinterBase.ReadDefaultSetting(reportId, "MM Label Option", "Individual") = "Multi" Then
            isMultiVolume = True
        Else
            isMultiVolume = False
        End If

        newPage = True
        pageCount = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Example: with LabelCount 35 and a start slot of 0, Page1 takes labels 1 to 30 and Page2
        ' takes labels 31 to 35, so pageCount ends at 2.
        For labelIndex = 1 To LabelCount
            If newPage Then
                pageCount = pageCount + 1
                pageElement = Document.CreateElement("Page" & pageCount)
                newPage = False
            End If
            labelElement = CreateLabelElement(LabelStartPosition)

            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = companyName
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = accountNumber
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = contactName
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = streetLine
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = cityLine
            labelElement.AppendChild(lineElement)

            lineElement = Document.CreateElement("Line")
            If isMultiVolume Then
                ' With LabelCount 3, the second label reads the phone, ten spaces, then "# 2 of
                ' 3".
                lineElement.InnerText = contactPhone & "          # " & labelIndex & " of " & LabelCount
            Else
                lineElement.InnerText = contactPhone
            End If
            labelElement.AppendChild(lineElement)

            pageElement.AppendChild(labelElement)

            LabelStartPosition = LabelStartPosition + 1
            ' Slot 29 is the last on a page. Passing it appends the page to the document root and
            ' restarts at slot 0, so only the first page can begin partway down the sheet.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(pageElement)
                newPage = True
                LabelStartPosition = 0
            End If
        Next labelIndex
        ' A page filled exactly was already appended inside the loop, so this adds only a partly
        ' filled last page. With LabelCount 0 nothing is appended and LastPage2 becomes 0.
        If Not newPage Then
            Document.DocumentElement.AppendChild(pageElement)
        End If
        LastPage2 = pageCount
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
End Namespace
