' Builds mailing labels for a Nevada submission and shows them in the display window inherited
' from LabelPrinter. WriteNevadaFederalPages runs BuildPages first, so the label document is
' complete before ShowDisplayWindow is called. BuildPages works out each text value once. It
' prefers transmitter settings and falls back to nodes of the report document. It then writes
' LabelCount labels of six lines each, where only the last line can differ per volume. The loop
' shares the inherited Document, LabelStartPosition and LastPage2 with the base class, starting
' from whatever position is already set.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
  Friend Class NevadaFederalLabels
    Inherits LabelPrinter

    Friend Sub New()
      Me.ReportTitle = "Nevada Mag-Media Labels"
      Me.Identifier2 = cEnum.RpIdentifier.consMMlabels
      Me.CanChangeLayout = True
      Me.IsPageNumbered = False
    End Sub

    Friend Sub WriteNevadaFederalPages(ByVal reportData As Xml.XmlDocument, ByVal inputPath As String)
      '
      '   reportData - Document
      '   inputPath - Input path, if not blank
      '
      BuildPages(reportData, inputPath)
      Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' reportData must hold ReportPeriod/Quarter and Identifier nodes, plus each Company node whose
    ''' transmitter value comes back empty. For a missing node SelectSingleNode returns Nothing, and
    ''' reading InnerText then throws.
    ''' </summary>
    Private Sub BuildPages(ByVal reportData As Xml.XmlDocument, ByVal inputPath As String)
      Const noDefault As String = ""
      Dim labelElement As Xml.XmlElement = Nothing
      Dim lineElement As Xml.XmlElement = Nothing
      Dim pageElement As Xml.XmlElement = Nothing
      Dim multiVolume As Boolean
      Dim newPage As Boolean
      Dim volume As Integer
      Dim period As String
      Dim employerName As String
      Dim volumeText As String
      Dim pageCount As Integer
      Dim identifier As cEnum.RpIdentifier
      Dim labelOption As String
      Dim account As String
      Dim street As String
      Dim cityStateZip As String
      Me.LoadOptions(cEnum.RpIdentifier.consMMnh)
      '   Runtime
      period = "Qtr  " & reportData.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "    "
      ' With quarter text "3" the line reads "Qtr  3      Federal Record Layout"; the six spaces
      ' come from the two literals together.
      period &= "  Federal Record Layout"
      employerName = cMM_XX_Transmitter.GetTransmitterName()
      If employerName.Length = 0 Then
        employerName = reportData.SelectSingleNode("//Company/Name").InnerText
      End If
      street = cMM_XX_Transmitter.GetTransmitterStreet()
      If street.Length = 0 Then
        street = reportData.SelectSingleNode("//Company/Street").InnerText
      End If
      ' The three transmitter parts are joined with single spaces, so when all are empty the
      ' result is two spaces. That is why the test below trims before checking the length, unlike
      ' the name and street tests.
      cityStateZip = cMM_XX_Transmitter.GetTransmitterCity() & " " & cMM_XX_Transmitter.GetTransmitterState() & " " & cMM_XX_Transmitter.GetTransmitterPostalCode
      If cityStateZip.Trim.Length = 0 Then
        cityStateZip = reportData.SelectSingleNode("//Company/City").InnerText & " " & reportData.SelectSingleNode("//Company/State").InnerText & " " & reportData.SelectSingleNode("//Company/PostalCode").InnerText
      End If
      ' A configured account is printed as stored; only the fallback from the document gets the
      ' "UI Account Number: " prefix.
      account = AppState.Program.GetSetting("Mag Media Submitter", "NH Account", noDefault)
      If account.Length = 0 Then
        account = "UI Account Number: " & reportData.SelectSingleNode("//Company/StateAccountUI").InnerText
      End If
      identifier = CType(reportData.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
      labelOption = ReportPrinterBase.ReadDefaultSetting(identifier, "MM Label Option", "Individual")
      ' Only the exact text "Multi" turns on volume numbering; the default "Individual" or any
      ' other value gives unnumbered labels.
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
      ' A page holds label positions up to 29. Example: a starting position of 25 with LabelCount
      ' 10 puts positions 25 to 29 on Page1, which is appended when the position passes 29.
      ' Positions 0 to 4 go on Page2, which is appended after the loop, and LastPage2 becomes 2.
      ' With LabelCount zero no page is created and LastPage2 is 0.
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
        lineElement.InnerText = employerName                 ' Employer Name
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = street                 ' Employer Street
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = cityStateZip                 ' Employer CSZ
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = account                 ' UI Account
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = period                 ' Quarters
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' The sixth line is always added and is left blank for single labels, so every label keeps
        ' six lines; label 2 of 3 reads "Vol 2 of 3".
        If multiVolume Then
          volumeText = "Vol " & volume & " of " & Me.LabelCount
        Else
          volumeText = ""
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
