' Builds North Dakota labels with transmitter, provider ID, contact, telephone and period, then
' opens the inherited display window. WriteNorthDakotaPages runs BuildPages before showing the
' window. BuildPages gathers the transmitter values from cMM_XX_Transmitter, replacing only an
' empty name with the current company's name. It takes the period and label option from the report
' document and writes LabelCount five-line labels into the inherited Document, starting at
' LabelStartPosition. A page is appended each time the position passes 29, and the number of pages
' goes to LastPage2.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
  Friend Class NorthDakotaLabels
    Inherits LabelPrinter
    '
    '   40130   ND   ND MAG-MEDIA LABELS
    Friend Sub New()
      Me.ReportTitle = "North Dakota Mag-Media Labels"
      Me.Identifier2 = cEnum.RpIdentifier.consMMlabels
      Me.CanChangeLayout = True
      Me.IsPageNumbered = False
    End Sub

    Friend Sub WriteNorthDakotaPages(ByVal reportData As Xml.XmlDocument)
      BuildPages(reportData)
      Me.ShowDisplayWindow(True)
    End Sub

    Private Sub BuildPages(ByVal reportData As Xml.XmlDocument)
      Dim volumeText As String = ""
      Dim multiVolume As Boolean
      Dim period As String

      Dim labelElement As Xml.XmlElement = Nothing
      Dim lineElement As Xml.XmlElement = Nothing
      Dim pageElement As Xml.XmlElement = Nothing
      Dim newPage As Boolean
      Dim telephone As String
      Dim contactName As String
      Dim transmitterName As String
      Dim providerId As String

      Dim identifier As cEnum.RpIdentifier
      Dim pageCount As Integer
      Dim volume As Integer

      Me.LoadOptions(cEnum.RpIdentifier.consMMnd)

      ' Transmitter
      transmitterName = cMM_XX_Transmitter.GetTransmitterName()
      If transmitterName.Length = 0 Then
        ' The fallback comes from AppState.Company rather than the report document, so no Company
        ' node is needed here.
        transmitterName = AppState.Company.Name
      End If
      ' The provider ID and contact name get no fallback and print as returned, even when empty.
      providerId = cMM_XX_Transmitter.GetNdProviderId()
      contactName = cMM_XX_Transmitter.GetTransmitterContactName()
      telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone
      ' In Visual Basic a comparison with "" also treats Nothing as empty, so the extension is
      ' added only when it has text. The telephone getter is called again to build "telephone ext.
      ' extension".
      If (cMM_XX_Transmitter.GetTransmitterContactExtension <> "") Then
        telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone & " ext. " & cMM_XX_Transmitter.GetTransmitterContactExtension
      End If

      ' Runtime
      period = "Qtr: " & reportData.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
      period &= "Year: " & reportData.SelectSingleNode("//ReportPeriod/Year").InnerText
      identifier = CType(reportData.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
      ' True only when the stored option equals "Multi" exactly.
      multiVolume = (ReportPrinterBase.ReadDefaultSetting(identifier, "MM Label Option", "Individual") = "Multi")
      '
      newPage = True
      pageCount = 0
      '
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      ' With a starting position of 29, the first label fills Page1 on its own, and the next label
      ' starts Page2 at position 0.
      For volume = 1 To Me.LabelCount
        ' Create new page
        If newPage = True Then
          pageCount += 1
          pageElement = Me.Document.CreateElement("Page" & pageCount)
          newPage = False
        End If
        '
        labelElement = Me.CreateLabelElement(Me.LabelStartPosition)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = transmitterName                 ' Transmitter Name
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Provider ID: " & providerId
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Contact: " & contactName
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Telephone: " & telephone
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' The period is on the last line in both cases. Multi-volume adds five spaces and, for the
        ' second of three labels, "Vol 2 of 3".
        If multiVolume Then
          volumeText = period & "     Vol " & volume & " of " & Me.LabelCount
        Else
          volumeText = period
        End If
        lineElement.InnerText = volumeText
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
