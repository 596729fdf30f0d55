' Builds Virginia magnetic-media labels from a W-2 XML document and shows them. Generate runs
' BuildLabels and then opens the display window. BuildLabels loads the Virginia label options,
' reads the submitter name and FEIN from registry settings, and takes the quarter and year from
' the XML. It then writes four-line Label elements into numbered Page elements of the inherited
' Document, with thirty positions per page.
Imports RenbeTix.Support

Namespace Reports
Friend Class VirginiaLabels
    Inherits LabelPrinter

#Region "NEW"
    'Constructor
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Virginia Mag-Media Labels"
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

        Dim sFEIN As String
        Dim sQtrYear As String
        Dim sContact As String
        Dim sCompanyName As String

        Dim HOST As System.Xml.XmlElement
        Dim TEXT As System.Xml.XmlElement
        Dim PAGE As System.Xml.XmlElement = Nothing
        Dim blnMultiLabels As Boolean
        Dim blnNewPage As Boolean

        'Mag-Media label element
        LoadOptions(cEnum.RpIdentifier.VirginiaMagMediaLabels)

        'load report period variables
        sQtrYear = "Qtr " & arrW2s.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
        ' Gives text such as "Qtr 3 Year " followed by the XML year; both ReportPeriod nodes must
        ' exist.
        sQtrYear = sQtrYear & "Year " & arrW2s.SelectSingleNode("//ReportPeriod/Year").InnerText

        'get magnetic media information
        sFEIN = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "FEIN", "")
        sCompanyName = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Name", "")
        sContact = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Contact", "")

        cNO = CInt(arrW2s.SelectSingleNode("//Identifier").InnerText)
        ' Identifier must convert to an integer or CInt throws. Its value selects which saved MM
        ' Label Option is read, and only Multi enables the volume line.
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

            HOST = CreateLabelElement(LabelStartPosition)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = "Transmitter: " & sCompanyName
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = "FEIN: " & sFEIN
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sQtrYear
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            If blnMultiLabels Then
                ' Volumes count across the whole run regardless of page; label 3 of LabelCount 5
                ' prints Vol 3 of 5.
                TEXT.InnerText = "Vol " & i & " of " & LabelCount
            Else
                TEXT.InnerText = ""
            End If
            HOST.AppendChild(TEXT)

            PAGE.AppendChild(HOST)
            LabelStartPosition += 1
            ' Position 29 is the last slot on a page. Once it is filled, the page is attached to
            ' the root and the next label opens a new Page at position 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PAGE)
                blnNewPage = True
                LabelStartPosition = 0
            End If
        Next
        ' Attaches a partly filled last page. A page closed at position 29 was already attached,
        ' so it is not added twice.
        If Not blnNewPage Then
            Document.DocumentElement.AppendChild(PAGE)
        End If
        LastPage2 = lngNumLabels

        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
End Namespace
