' Builds a sheet of Vermont magnetic-media labels from a W-2 XML document and shows it. Generate
' calls BuildLabels and only then opens the display window, so the labels exist before they are
' shown. BuildLabels loads the Vermont label options and takes the company name and account from
' the transmitter data, falling back to the XML. It then writes one four-line Label element per
' requested label into numbered Page elements of the inherited Document, with thirty positions on
' each page.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class VermontLabels
    Inherits LabelPrinter

#Region "NEW"
    'Constructor
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Vermont Mag-Media Labels"
        ' Identifier2 gets the shared mag-media label identifier; the Vermont-specific identifier
        ' is the one BuildLabels passes to LoadOptions.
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
        Dim sAccount As String
        Dim sCompanyName As String

        Dim HOST As System.Xml.XmlElement
        Dim TEXT As System.Xml.XmlElement
        Dim PAGE As System.Xml.XmlElement = Nothing
        Dim blnMultiLabels As Boolean
        Dim blnNewPage As Boolean

        'Mag-Media label element
        LoadOptions(cEnum.RpIdentifier.VermontMagMediaLabels)

        'get magnetic media information
        sCompanyName = cMM_XX_Transmitter.GetTransmitterName()
        ' An empty transmitter name falls back to the Company/Name node, so the XML must contain
        ' that node whenever no transmitter name is set.
        If sCompanyName.Length = 0 Then
            sCompanyName = arrW2s.SelectSingleNode("//Company/Name").InnerText
        End If

        'load report period variables
        sQtrYear = "Quarter: " & arrW2s.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "  "
        sQtrYear = sQtrYear & "Year: " & arrW2s.SelectSingleNode("//ReportPeriod/Year").InnerText

        sAccount = cMM_XX_Transmitter.GetVtAccountNumber()
        If sAccount.Length = 0 Then
            sAccount = arrW2s.SelectSingleNode("//Company/StateAccountUI").InnerText
        End If

        cNO = CInt(arrW2s.SelectSingleNode("//Identifier").InnerText)
        ' Only the exact text Multi turns on volume numbering; a missing setting reads as
        ' Individual.
        If ReportPrinterBase.ReadDefaultSetting(cNO, "MM Label Option", "Individual") = "Multi" Then
            blnMultiLabels = True
        Else
            blnMultiLabels = False
        End If
        blnNewPage = True
        lngNumLabels = 0

        Cursor.Current = Cursors.WaitCursor

        ' Positions run 0 to 29, thirty to a page, starting from the loaded LabelStartPosition.
        ' For example, a start of 25 with LabelCount 45 gives pages of 5, 30 and 10 labels, and
        ' LastPage2 ends at 3.
        For i = 1 To LabelCount
            If blnNewPage Then
                lngNumLabels += 1
                PAGE = Document.CreateElement("Page" & lngNumLabels)
                blnNewPage = False
            End If

            HOST = CreateLabelElement(LabelStartPosition)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sCompanyName
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = "Account: " & sAccount
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sQtrYear
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            If blnMultiLabels Then
                TEXT.InnerText = "Vol " & i & " of " & LabelCount
            Else
                ' Individual mode still appends an empty fourth Line, so every label has four Line
                ' children either way.
                TEXT.InnerText = ""
            End If
            HOST.AppendChild(TEXT)

            PAGE.AppendChild(HOST)
            LabelStartPosition += 1
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PAGE)
                blnNewPage = True
                LabelStartPosition = 0
            End If
        Next
        ' Skips the append when the last label filled position 29, because that page was already
        ' added. With LabelCount 0 no page is created and LastPage2 stays 0.
        If Not blnNewPage Then
            Document.DocumentElement.AppendChild(PAGE)
        End If
        LastPage2 = lngNumLabels

        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
End Namespace
