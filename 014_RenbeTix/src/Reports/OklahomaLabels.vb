' Builds Oklahoma wage-data labels with transmitter, period, a fixed format line, contact and
' telephone, then opens the inherited display window. WriteOklahomaPages runs BuildPages before
' showing the window. BuildPages takes each transmitter value from cMM_XX_Transmitter and replaces
' any empty one with a node from the report document. It then writes LabelCount six-line labels
' into the inherited Document starting at LabelStartPosition. Pages are appended when the position
' passes 29, and the final page total goes to LastPage2.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
  Friend Class OklahomaLabels
    Inherits LabelPrinter
    '
    '   40400   OK   OK MAG-MEDIA LABELS
    Friend Sub New()
      Me.ReportTitle = "Oklahoma Mag-Media Labels"
      Me.Identifier2 = cEnum.RpIdentifier.consMMlabels
      Me.CanChangeLayout = True
      Me.IsPageNumbered = False
    End Sub

    Friend Sub WriteOklahomaPages(ByVal reportData As Xml.XmlDocument)
      BuildPages(reportData)
      Me.ShowDisplayWindow(True)
    End Sub

    Private Sub BuildPages(ByVal reportData As Xml.XmlDocument)
      Dim labelElement As Xml.XmlElement = Nothing
      Dim lineElement As Xml.XmlElement = Nothing
      Dim pageElement As Xml.XmlElement = Nothing
      Dim multiVolume As Boolean
      Dim newPage As Boolean
      Dim volume As Integer
      Dim pageCount As Integer
      Dim transmitterName As String
      Dim contactName As String
      Dim telephone As String
      Dim labelOption As String
      Dim period As String
      Dim identifier As cEnum.RpIdentifier
      Me.LoadOptions(cEnum.RpIdentifier.consMMok)
      '   Runtime
      transmitterName = cMM_XX_Transmitter.GetTransmitterName()
      ' Each empty transmitter value is replaced from reportData, so the matching Company or
      ' Contact node must exist; for a missing node SelectSingleNode returns Nothing and reading
      ' InnerText throws.
      If transmitterName.Length = 0 Then transmitterName = reportData.SelectSingleNode("//Company/Name").InnerText

      telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone()
      If telephone.Length = 0 Then telephone = reportData.SelectSingleNode("//Contact/Telephone").InnerText

      contactName = cMM_XX_Transmitter.GetTransmitterContactName()
      If contactName.Length = 0 Then contactName = reportData.SelectSingleNode("//Contact/Name").InnerText

      ' The period carries no caption here; the label adds "Period: ", giving for quarter "3" the
      ' text "Period: 3 / " followed by the year.
      period = reportData.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " / "
      period &= reportData.SelectSingleNode("//ReportPeriod/Year").InnerText

      identifier = CType(reportData.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
      ' Only the exact text "Multi" numbers the labels; the default "Individual" leaves the last
      ' line blank.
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
      ' A starting position of 10 with LabelCount 25 puts 20 labels on Page1 (positions 10 to 29)
      ' and 5 on Page2, so LastPage2 becomes 2.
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
        lineElement.InnerText = "Wage Data: " & transmitterName
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Period: " & period
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' This format line is the same on every label.
        lineElement.InnerText = "ASCII Diskette 275 chars"
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' Contact name and telephone are printed without captions, each on its own line.
        lineElement.InnerText = contactName
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = telephone
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' Label 2 of 5 reads "# 2 of 5". Otherwise an empty Line element is still added, so every
        ' label has six lines.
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
