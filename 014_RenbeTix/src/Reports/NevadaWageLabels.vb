' Builds Nevada wage-report labels that carry an employee count taken from an input file, then
' shows them in the inherited display window. WriteNevadaWagePages passes the input path straight
' to BuildPages. BuildPages first scans that file. It then takes the account and employer name
' from submitter settings or the report document, and formats the period end. Finally it writes
' LabelCount five-line labels into the inherited Document, each with its volume number. Placement
' continues from the base class's LabelStartPosition, which the loop advances and resets, and the
' page total is left in LastPage2.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
  Friend Class NevadaWageLabels
    Inherits LabelPrinter
    '
    '   40330   NV   NV Reference File
    Friend Sub New()
      Me.ReportTitle = "Nevada Mag-Media Labels"
      Me.Identifier2 = cEnum.RpIdentifier.consMMlabels
      Me.CanChangeLayout = True
      Me.IsPageNumbered = False
    End Sub

    Friend Sub WriteNevadaWagePages(ByVal reportData As Xml.XmlDocument, ByVal inputPath As String)
      '
      '   reportData - Document
      '   inputPath - Path
      '
      BuildPages(reportData, inputPath)
      Me.ShowDisplayWindow(True)
    End Sub

    Private Sub BuildPages(ByVal reportData As Xml.XmlDocument, ByVal inputPath As String)
      '   reportData - Document
      '   inputPath - Input path

      Const noDefault As String = ""
      Dim employeeCount As Integer   ' Employees
      Dim volume As Integer
      Dim reader As IO.StreamReader = Nothing
      Dim fileLine As String
      Dim periodEnd As String
      Dim account, employerName As String

      Dim labelElement As Xml.XmlElement = Nothing
      Dim lineElement As Xml.XmlElement = Nothing
      Dim pageElement As Xml.XmlElement = Nothing
      Dim multiVolume As Boolean
      Dim newPage As Boolean
      Dim pageCount As Integer
      Dim identifier As cEnum.RpIdentifier
      Me.LoadOptions(cEnum.RpIdentifier.consMMnv)
      '   Runtime

      '   Employees
      employeeCount = 0
      ' Employees are counted as input lines that begin with "RS32WAGE"; shorter lines are
      ' skipped. Any exception is swallowed, including a blank or missing path, and the count
      ' reached so far is kept. It stays zero if the file never opens.
      Try
        reader = New IO.StreamReader(inputPath)
        Do While reader.Peek >= 0
          fileLine = reader.ReadLine
          If fileLine.Length >= 8 AndAlso fileLine.Substring(0, 8) = "RS32WAGE" Then
            employeeCount += 1
          End If
        Loop
      Catch ex As Exception

      Finally
        ' reader stays Nothing when the constructor itself failed, hence the check. Closing in
        ' Finally releases the file even when reading throws partway.
        If reader IsNot Nothing Then
          reader.Close()
        End If
      End Try

      '   UI
      account = AppState.Program.GetSetting("Mag Media Submitter", "NV Account", noDefault)
      ' Blank or whitespace-only settings fall back to Company/StateUIAccount, which must then
      ' exist in reportData.
      If account.Trim.Length = 0 Then
        account = reportData.SelectSingleNode("//Company/StateUIAccount").InnerText
      End If
      employerName = AppState.Program.GetSetting("Mag Media Submitter", "Name", noDefault)
      If employerName.Trim.Length = 0 Then
        employerName = reportData.SelectSingleNode("//Company/Name").InnerText
      End If
      ' CDate parses the DateEnd text using the current culture and throws if it is not a date.
      ' The result prints as a two-digit month and day with a four-digit year.
      periodEnd = Format(CDate(reportData.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MM/dd/yyyy")

      identifier = CType(reportData.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
      ' fileLine is reused here for the label option because the scan no longer needs it. Only the
      ' exact text "Multi" sets multiVolume.
      fileLine = ReportPrinterBase.ReadDefaultSetting(identifier, "MM Label Option", "Individual")
      If fileLine = "Multi" Then
        multiVolume = True
      Else
        multiVolume = False
      End If
      '
      newPage = True
      pageCount = 0
      '
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      ' Each page takes positions up to 29 before it is appended and placement restarts at 0. With
      ' LabelCount zero the loop is skipped and no page is added.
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
        lineElement.InnerText = "Nevada Employment Security Division"
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = account                 ' UI Account Number
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        lineElement.InnerText = employerName                 ' Employer Name
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' For 12 counted employees the line reads "Employees:  12      " followed by the formatted
        ' period end. A file that could not be read gives 0.
        lineElement.InnerText = "Employees:  " & employeeCount & "      " & periodEnd
        labelElement.AppendChild(lineElement)
        '
        lineElement = Me.Document.CreateElement("Line")
        ' Every label carries its volume number; with LabelCount 3 the second label reads "Volume
        ' 2 of 3     512-byte MMREF-1".
        lineElement.InnerText = "Volume " & volume & " of " & Me.LabelCount & "     512-byte MMREF-1"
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
