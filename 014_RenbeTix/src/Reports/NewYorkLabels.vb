' Builds New York labels listing transmitter, period, FEIN, submission number, operating system
' and publication type, then opens the inherited display window. WriteNewYorkPages runs BuildPages
' before showing the window. BuildPages takes the FEIN and transmitter name from
' cMM_XX_Transmitter with no fallback. It reads the period and label option from the report
' document, then writes LabelCount five-line labels into the inherited Document from
' LabelStartPosition onward. Pages are appended after position 29, and their number is stored in
' LastPage2.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
  Friend Class NewYorkLabels
    Inherits LabelPrinter
    '   Standard Labels 1-up
    '   New York Reference File

    Friend Sub New()
      Me.ReportTitle = "New York Mag-Media Labels"
      Me.Identifier2 = cEnum.RpIdentifier.consMMlabels
      Me.CanChangeLayout = True
      Me.IsPageNumbered = False
    End Sub

    Friend Sub WriteNewYorkPages(ByVal reportData As Xml.XmlDocument)
      BuildPages(reportData)
      Me.ShowDisplayWindow(True)
    End Sub

    Private Sub BuildPages(ByVal reportData As Xml.XmlDocument)
      '   Transmitter
      Dim submissionText As String = ""
      Dim labelOption, period As String

      Dim labelElement As Xml.XmlElement = Nothing
      Dim lineElement As Xml.XmlElement = Nothing
      Dim pageElement As Xml.XmlElement = Nothing
      Dim multiVolume As Boolean
      Dim newPage As Boolean
      Dim volume As Integer
      Dim pageCount As Integer
      Dim fein As String
      Dim transmitterName As String
      Dim identifier As cEnum.RpIdentifier
      ' Static Labels
      Me.LoadOptions(cEnum.RpIdentifier.consMMny)

      ' FEIN
      fein = cMM_XX_Transmitter.GetTransmitterFein()
      ' Transmitter
      transmitterName = cMM_XX_Transmitter.GetTransmitterName()
      ' Runtime
      '
      period = "Qtr/yr: " & reportData.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
      ' Substring(2, 2) keeps the last two digits of a four-digit year. Year text shorter than
      ' four characters makes Substring throw.
      period &= "/ " & reportData.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
      identifier = CType(reportData.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
      ' Only the exact text "Multi" numbers the submissions; the default "Individual" does not.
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
      ' Positions run up to 29 per page. A starting position of 28 with LabelCount 3 puts two
      ' labels on Page1 and one on Page2 at position 0.
      For volume = 1 To Me.LabelCount
        ' Create new page
        If newPage Then
          pageCount += 1
          pageElement = Me.Document.CreateElement("Page" & pageCount)
          newPage = False
        End If
        labelElement = Me.CreateLabelElement(Me.LabelStartPosition)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Transmitter: " & transmitterName
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' Period and FEIN share the second line, for example "Qtr/yr: 1 / " plus two year digits,
        ' then " FEIN: " and the FEIN.
        lineElement.InnerText = period & " FEIN: " & fein
        labelElement.AppendChild(lineElement)

        lineElement = Me.Document.CreateElement("Line")
        ' Without the multi option every label reads "Submission 1 OF 1", even when LabelCount is
        ' above 1. With it, the second of three reads "Submission 2 OF 3".
        If multiVolume = True Then
          submissionText = "Submission " & volume & " OF " & Me.LabelCount
        Else
          submissionText = "Submission 1 OF 1"
        End If
        lineElement.InnerText = submissionText
        labelElement.AppendChild(lineElement)

        lineElement = Me.Document.CreateElement("Line")
        ' The operating-system text comes from cGen.GetOSVersion, called once per label.
        lineElement.InnerText = "Operating System: " & cGen.GetOSVersion
        labelElement.AppendChild(lineElement)

        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = "Publication Type: MMREF"
        labelElement.AppendChild(lineElement)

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
