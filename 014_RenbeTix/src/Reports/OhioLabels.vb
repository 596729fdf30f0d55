' Builds Ohio labels with transmitter, account, telephone, period and a wage-file name with
' volume, then opens the inherited display window. WriteOhioPages runs BuildPages before showing
' the window. BuildPages fills empty transmitter name and account from the current company and
' clsCoState. It appends any contact extension to the telephone and reads the period and label
' option from the report document. It then writes LabelCount five-line labels into the inherited
' Document from LabelStartPosition. Pages close after position 29, and LastPage2 gets the page
' count.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
  Friend Class OhioLabels
    Inherits LabelPrinter
    '   40380   OH   OH MAG-MEDIA LABELS
    Friend Sub New()
      Me.ReportTitle = "Ohio Mag-Media Labels"
      Me.Identifier2 = cEnum.RpIdentifier.consMMlabels
      Me.CanChangeLayout = True
      Me.IsPageNumbered = False
    End Sub

    Friend Sub WriteOhioPages(ByVal reportData As Xml.XmlDocument)
      BuildPages(reportData)
      Me.ShowDisplayWindow(True)
    End Sub

    Private Sub BuildPages(ByVal reportData As Xml.XmlDocument)
      '   Transmitter
      Dim volumeText As String = ""
      Dim labelElement As Xml.XmlElement = Nothing
      Dim lineElement As Xml.XmlElement = Nothing
      Dim pageElement As Xml.XmlElement = Nothing
      Dim multiVolume As Boolean
      Dim newPage As Boolean
      Dim volume As Integer
      Dim pageCount As Integer
      Dim transmitterName As String
      Dim period As String
      Dim account As String
      Dim telephone As String
      Dim identifier As cEnum.RpIdentifier
      Me.LoadOptions(cEnum.RpIdentifier.consMMoh)
      '   Runtime
      transmitterName = cMM_XX_Transmitter.GetTransmitterName()
      ' An empty transmitter name falls back to AppState.Company.Name, not to the report document.
      If transmitterName.Length = 0 Then transmitterName = AppState.Company.Name
      account = cMM_XX_Transmitter.GetOhAccountNumber()
      ' An empty Ohio account falls back to the UI account that clsCoState returns for "OH".
      If account.Length = 0 Then account = clsCoState.GetAccountUI("OH")

      telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone
      ' Comparing with "" treats Nothing as empty too, so " ext. " is appended only when an
      ' extension has text.
      If (cMM_XX_Transmitter.GetTransmitterContactExtension <> "") Then
        telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone & " ext. " & cMM_XX_Transmitter.GetTransmitterContactExtension
      End If

      ' Quarter text "1" gives "Qtr 1 Year " followed by the Year node's text.
      period = "Qtr " & reportData.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
      period &= "Year " & reportData.SelectSingleNode("//ReportPeriod/Year").InnerText
      identifier = CType(reportData.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
      ' Only the exact text "Multi" enables per-volume file names and numbering.
      If ReportPrinterBase.ReadDefaultSetting(identifier, "MM Label Option", "Individual") = "Multi" Then
        multiVolume = True
      Else
        multiVolume = False
      End If
      '
      newPage = True
      pageCount = 0
      '
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      ' Labels fill positions up to 29; the page is then appended and placement restarts at 0 on a
      ' new page.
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
        lineElement.InnerText = "Transmitter: " & transmitterName
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Account: " & account
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Telephone: " & telephone
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = period
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        If multiVolume Then
          ' The first volume keeps the plain file name and later volumes put their number into it.
          ' With LabelCount 3 the labels read "UIWAGE.TXT   Vol 1 of 3", "UIWAGE2.TXT   Vol 2 of
          ' 3" and "UIWAGE3.TXT   Vol 3 of 3".
          If volume = 1 Then
            volumeText = "UIWAGE.TXT"
            volumeText = volumeText & "   Vol " & volume & " of " & Me.LabelCount
          Else
            volumeText = "UIWAGE" & volume & ".TXT"
            volumeText = volumeText & "   Vol " & volume & " of " & Me.LabelCount
          End If
        Else
          ' Without the multi option every label shows "UIWAGE.TXT   Vol 1 of 1", however many
          ' labels are printed.
          volumeText = "UIWAGE.TXT"
          volumeText &= "   Vol 1 of 1"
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
