' Builds New Jersey labels showing the authorization, FEIN, transmitter, period and contact, then
' opens the inherited display window. WriteNewJerseyPages simply runs BuildPages before showing
' the window. BuildPages reads the transmitter details through cMM_XX_Transmitter and replaces
' empty ones with nodes of the report document; the authorization is the one value with no
' replacement. It then writes LabelCount six-line labels into the inherited Document, starting at
' LabelStartPosition. Each page is closed once position 29 is passed, and the page count ends up
' in LastPage2.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
  Friend Class NewJerseyLabels
    Inherits LabelPrinter

    '   40320   NJ   NJ Reference File
    Friend Sub New()
      Me.ReportTitle = "New Jersey Mag-Media Labels"
      Me.Identifier2 = cEnum.RpIdentifier.consMMlabels
      Me.CanChangeLayout = True
      Me.IsPageNumbered = False
    End Sub

    Friend Sub WriteNewJerseyPages(ByVal reportData As Xml.XmlDocument)
      BuildPages(reportData)
      Me.ShowDisplayWindow(True)
    End Sub

    Private Sub BuildPages(ByVal reportData As Xml.XmlDocument)
      Dim lineElement As Xml.XmlElement
      Dim labelElement As Xml.XmlElement = Nothing
      Dim pageElement As Xml.XmlElement = Nothing
      Dim multiVolume As Boolean
      Dim newPage As Boolean
      Dim volume As Integer
      Dim authorization As String
      Dim period As String
      Dim fein As String
      Dim transmitterName As String
      Dim contactName As String
      Dim telephone As String
      Dim labelOption As String
      Dim pageCount As Integer
      Dim identifier As cEnum.RpIdentifier

      Me.LoadOptions(cEnum.RpIdentifier.consMMnj)

      '   Runtime
      authorization = cMM_XX_Transmitter.GetNjMagneticAuthorization()
      fein = cMM_XX_Transmitter.GetTransmitterFein()
      ' The FEIN fallback reads Contact/FEIN rather than a Company node, so that node must exist
      ' when the transmitter FEIN is empty.
      If fein.Length = 0 Then
        fein = reportData.SelectSingleNode("//Contact/FEIN").InnerText
      End If
      transmitterName = cMM_XX_Transmitter.GetTransmitterName()
      ' The name getter is called a second time just for this test; the fallback reads
      ' Company/Name.
      If cMM_XX_Transmitter.GetTransmitterName().Length = 0 Then
        transmitterName = reportData.SelectSingleNode("//Company/Name").InnerText
      End If
      ' Quarter text "2" gives "Qtr/Yr: 2 / " followed by the Year node's text unchanged.
      period = "Qtr/Yr: " & reportData.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " / "
      period &= reportData.SelectSingleNode("//ReportPeriod/Year").InnerText
      contactName = cMM_XX_Transmitter.GetTransmitterContactName()
      If contactName.Length = 0 Then
        contactName = reportData.SelectSingleNode("//Contact/Name").InnerText
      End If
      telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone()
      If telephone.Length = 0 Then
        telephone = reportData.SelectSingleNode("//Contact/Telephone").InnerText
      End If

      identifier = CType(reportData.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
      ' Only the exact text "Multi" switches on numbering; any other value leaves the last line
      ' blank.
      labelOption = ReportPrinterBase.ReadDefaultSetting(identifier, "MM Label Option", "Individual")
      If labelOption = "Multi" Then
        multiVolume = True
      Else
        multiVolume = False
      End If
      '
      newPage = True
      pageCount = 0
      '
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      ' Example: a starting position of 0 with LabelCount 35 fills Page1 with positions 0 to 29.
      ' The remaining five labels go on Page2 from position 0, so LastPage2 becomes 2.
      For volume = 1 To Me.LabelCount
        ' Create new page
        If newPage Then
          pageCount += 1
          pageElement = Me.Document.CreateElement("Page" & pageCount)
          newPage = False
        End If
        '
        labelElement = Me.CreateLabelElement(Me.LabelStartPosition)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' The authorization and FEIN share the first line, separated by two spaces.
        lineElement.InnerText = "Auth: " & authorization & "  FEIN: " & fein   ' Auth No, Fein
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = transmitterName                                  ' Transmitter
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = period                                           ' Quarter/Year
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Contact: " & contactName                        ' Transmitter
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Telephone: " & telephone                        ' Transmitter
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' With LabelCount 4 the third label reads "# 3 of 4". For single labels an empty Line is
        ' still added, so every label keeps six lines.
        If multiVolume Then
          lineElement.InnerText = "# " & volume & " of " & Me.LabelCount
        Else
          lineElement.InnerText = ""
        End If
        labelElement.AppendChild(lineElement)
        '
        pageElement.AppendChild(labelElement)
        '
        Me.LabelStartPosition += 1
        '
        If Me.LabelStartPosition > 29 Then
          Me.Document.DocumentElement.AppendChild(pageElement)
          newPage = True
          Me.LabelStartPosition = 0
        End If
      Next
      '
      If newPage = False Then
        Me.Document.DocumentElement.AppendChild(pageElement)
      End If
      '
      Me.LastPage2 = pageCount
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
  End Class
End Namespace
