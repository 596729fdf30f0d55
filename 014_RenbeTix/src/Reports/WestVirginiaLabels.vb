' Builds West Virginia magnetic-media labels from a W-2 XML document and shows them. Generate
' calls BuildLabels and then opens the display window. BuildLabels loads the West Virginia label
' options and resolves the name, account, phone and contact from the transmitter data, or from the
' XML when a value is empty. It then writes five-line Label elements into numbered Page elements
' of the inherited Document, thirty positions to a page.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class WestVirginiaLabels
    Inherits LabelPrinter

#Region "NEW"
    'Constructor
    Friend Sub New()
        MyBase.New()
        ReportTitle = "West Virginia Mag-Media Labels"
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

        Dim sQtrYear As String
        Dim sContact As String
        Dim sCompanyName As String
        Dim sEReg As String
        Dim sAgencyPhone As String

        Dim HOST As System.Xml.XmlElement
        Dim TEXT As System.Xml.XmlElement
        Dim PAGE As System.Xml.XmlElement = Nothing
        Dim blnMultiLabels As Boolean
        Dim blnNewPage As Boolean

        'Mag-Media label element
        LoadOptions(cEnum.RpIdentifier.WestVirginiaMagMediaLabels)

        'get magnetic media information
        sCompanyName = cMM_XX_Transmitter.GetTransmitterName()
        ' Each transmitter value is used only when non-empty; otherwise the matching XML node is
        ' read and must be present.
        If sCompanyName.Length = 0 Then
            sCompanyName = arrW2s.SelectSingleNode("//Company/name").InnerText
        End If

        ' The account line prints this value with no prefix. It comes from the transmitter's WV
        ' account, or else Company/StateAccountUI.
        sEReg = cMM_XX_Transmitter.GetWvAccountNumber()
        If sEReg.Length = 0 Then
            sEReg = arrW2s.SelectSingleNode("//Company/StateAccountUI").InnerText
        End If

        sAgencyPhone = cMM_XX_Transmitter.GetTransmitterContactTelephone()
        If sAgencyPhone.Length = 0 Then
            sAgencyPhone = arrW2s.SelectSingleNode("//Contact/Telephone").InnerText
        End If

        sContact = cMM_XX_Transmitter.GetTransmitterContactName()
        If sContact.Length = 0 Then
            sContact = arrW2s.SelectSingleNode("//Contact/Name").InnerText
        End If

        'load report period variables
        sQtrYear = "Quarter: " & arrW2s.SelectSingleNode("//ReportPeriod/Quarter").InnerText


        cNO = CInt(arrW2s.SelectSingleNode("//Identifier").InnerText)
        ' Only the exact text Multi adds volume numbers to the last line; any other stored value,
        ' or none, keeps the quarter alone.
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

            ' Each label gets five lines: name, account, contact, phone, and the quarter/volume
            ' line.
            HOST = CreateLabelElement(LabelStartPosition)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sCompanyName
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sEReg
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = "Contact: " & sContact
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sAgencyPhone
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            If blnMultiLabels Then
                ' The quarter text is followed by eight spaces and the volume, e.g. "Quarter: 4
                ' Vol. 2 of 3". In Individual mode the quarter stands alone, so this line always
                ' carries text.
                TEXT.InnerText = sQtrYear & "        Vol. " & i & " of " & LabelCount
            Else
                TEXT.InnerText = sQtrYear
            End If
            HOST.AppendChild(TEXT)

            PAGE.AppendChild(HOST)
            LabelStartPosition += 1
            ' With LabelStartPosition 10 and LabelCount 25, the first page takes positions 10 to
            ' 29 (20 labels) and a second page takes the last 5.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PAGE)
                blnNewPage = True
                LabelStartPosition = 0
            End If
        Next
        ' Adds the last page only if it was not already attached when position 29 filled. With
        ' LabelCount 0 nothing is appended.
        If Not blnNewPage Then
            Document.DocumentElement.AppendChild(PAGE)
        End If
        ' LastPage2 is the number of Page elements built.
        LastPage2 = lngNumLabels

        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
End Namespace
