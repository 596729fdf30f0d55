' Builds Washington magnetic-media labels carrying the transmitter name, email and phone, and
' shows them. Generate calls BuildLabels before opening the display window. BuildLabels loads the
' Washington label options and resolves each value from the transmitter data, or from the XML when
' that value is empty. It then lays out three-line Label elements in numbered Page elements of the
' inherited Document, thirty positions per page.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class WashingtonLabels
    Inherits LabelPrinter

#Region "NEW"
    'Constructor
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Washington Mag-Media Labels"
        Identifier2 = cEnum.RpIdentifier.MagMediaLabels
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub
#End Region

#Region "Convert XML to Labels SUBs"
    Friend Sub Generate(ByVal arrW2s As System.Xml.XmlDocument)
        BuildLabels(arrW2s)
        ShowDisplayWindow(True)
    End Sub

    Private Sub BuildLabels(ByVal arrW2s As System.Xml.XmlDocument)
        Dim cNO As RenbeTix.Support.cEnum.RpIdentifier
        Dim i As Integer
        Dim lngNumLabels As Integer

        Dim sAgencyPhone As String
        Dim sAgencyEmail As String
        Dim sAgencyName As String

        Dim HOST As System.Xml.XmlElement
        Dim TEXT As System.Xml.XmlElement
        Dim PAGE As System.Xml.XmlElement = Nothing
        Dim blnMultiLabels As Boolean
        Dim blnNewPage As Boolean

        'Mag-Media label element
        LoadOptions(cEnum.RpIdentifier.WashingtonMagMediaLabels)

        'get magnetic media information
        sAgencyName = cMM_XX_Transmitter.GetTransmitterName()
        ' Each value is taken from the transmitter first and from the XML only when the
        ' transmitter value is empty; the fallback node must then exist.
        If sAgencyName.Length = 0 Then
            sAgencyName = arrW2s.SelectSingleNode("//Company/name").InnerText
        End If

        sAgencyPhone = cMM_XX_Transmitter.GetTransmitterContactTelephone()
        If sAgencyPhone.Length = 0 Then
            sAgencyPhone = arrW2s.SelectSingleNode("//Contact/Telephone").InnerText
        End If

        sAgencyEmail = cMM_XX_Transmitter.GetTransmitterEmail()
        If sAgencyEmail.Length = 0 Then
            sAgencyEmail = arrW2s.SelectSingleNode("//Contact/Email").InnerText
        End If

        cNO = CInt(arrW2s.SelectSingleNode("//Identifier").InnerText)
        If ReportPrinterBase.ReadDefaultSetting(cNO, "MM Label Option", "Individual") = "Multi" Then
            blnMultiLabels = True
        Else
            blnMultiLabels = False
        End If
        blnNewPage = True
        lngNumLabels = 0

        Cursor.Current = Cursors.WaitCursor

        For i = 1 To LabelCount
            If blnNewPage Then
                lngNumLabels += 1
                PAGE = Document.CreateElement("Page" & lngNumLabels)
                blnNewPage = False
            End If

            ' Each label holds three lines in this order: name, email, then phone, with no quarter
            ' or volume text.
            HOST = CreateLabelElement(LabelStartPosition)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sAgencyName
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sAgencyEmail
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sAgencyPhone
            HOST.AppendChild(TEXT)

            PAGE.AppendChild(HOST)
            LabelStartPosition += 1
            ' After position 29 is filled, the page is attached to the root, and the next
            ' iteration opens a Page named with the next number, e.g. Page2.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PAGE)
                blnNewPage = True
                LabelStartPosition = 0
            End If
        Next
        ' A partly filled final page is attached here. A page already closed at position 29 is
        ' skipped so it is not added twice.
        If Not blnNewPage Then
            Document.DocumentElement.AppendChild(PAGE)
        End If
        ' LastPage2 receives the number of Page elements created; LabelStartPosition 0 with
        ' LabelCount 31 gives 2.
        LastPage2 = lngNumLabels

        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
End Namespace
