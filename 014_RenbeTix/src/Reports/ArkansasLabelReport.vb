' Produces a sheet of Arkansas magnetic-media labels showing the submitter name, EIN, contact,
' telephone and report period, with optional numbering. WriteReport hands the XML document to
' MakePdf. MakePdf works out each value once, writes six-line Label elements into page elements of
' the inherited Document, thirty slots to a page, and records the page count before the display
' window is shown.
#  Region " Imports "

Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support
#  End Region ' Imports


Namespace Reports
  Friend Class ArkansasLabelReport : Inherits LabelPrinter


#  Region " Sub New / Dispose "

   Friend Sub New()
      MyBase.New()
      Me.ReportTitle = "Arkansas Mag-Media Labels"
      Me.Identifier2 = cEnum.RpIdentifier.Mag_Media_Labels
      Me.CanChangeLayout = True
      Me.IsPageNumbered = False
   End Sub ' New

#  End Region ' Sub New / Dispose


#  Region " Process PDF MM Laser "

   Friend Sub WriteReport(ByVal xIn As XmlDocument)

      MakePdf(xIn)
      Me.ShowDisplayWindow(True)

   End Sub ' WriteReport

   Private Sub MakePdf(ByVal oDocIn As XmlDocument)

      '  Type 1 - Company Name, FEIN, Quarter, Year
      '------------------------------------------------------------------------
      '  Business data section
      '------------------------------------------------------------------------

      Dim bSingleReport As Boolean
      Dim nRpId As cEnum.RpIdentifier
      Dim sCompanyName As String, sEin As String, sPeriod As String, sContact As String, _
        sPhone As String
      Dim oPage As XmlElement = Nothing, oLine As XmlElement = Nothing, _
         oLabel As XmlElement = Nothing
      Dim nPgNo As Integer

      LoadOptions(cEnum.RpIdentifier.AR_Mag_Media_Label)

      ' Each transmitter value is used when present; otherwise it comes from the input document.
      ' Company/FEIN, Contact/Name and Contact/Telephone must therefore exist whenever the
      ' matching transmitter value is blank. The name is tested only for length, while contact and
      ' telephone also count as blank when they hold only whitespace.
      sCompanyName = cMM_XX_Transmitter.GetTransmitterName()
      If sCompanyName.Length = 0 Then sCompanyName = AppState.Company.Name
      sEin = cMM_XX_Transmitter.GetTransmitterFein()
      If sEin = "" Then sEin = oDocIn.SelectSingleNode("//Company/FEIN").InnerText

      sContact = cMM_XX_Transmitter.GetTransmitterContactName()
      If sContact.Trim.Length = 0 Then sContact = oDocIn.SelectSingleNode("//Contact/Name").InnerText

      sPhone = cMM_XX_Transmitter.GetTransmitterContactTelephone()
      If sPhone.Trim.Length = 0 Then sPhone = oDocIn.SelectSingleNode("//Contact/Telephone").InnerText

      sPeriod = "Qtr " & oDocIn.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
      sPeriod += "Year " & oDocIn.SelectSingleNode("//ReportPeriod/Year").InnerText

      ' The Identifier text is converted to the enum through its numeric value and picks which
      ' saved MM Label Option is read.
      nRpId = CType(oDocIn.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)

      If ReportPrinterBase.ReadDefaultSetting(nRpId, "MM Label Option", "Individual") = "Multi" Then
         bSingleReport = True
      Else
         bSingleReport = False
      End If

      '  Changed with v9.0
      Dim bNewPage = True
      nPgNo = 0
      Cursor.Current = Cursors.WaitCursor
      For i As Integer = 1 To LabelCount
         If bNewPage Then
            nPgNo += 1
            oPage = Document.CreateElement("Page" & nPgNo)
            bNewPage = False
         End If
         oLabel = CreateLabelElement(LabelStartPosition)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = sCompanyName
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = "EIN: " + sEin
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = "Contact: " + sContact
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = "Telephone: " + sPhone
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = sPeriod
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         ' With the Multi option, each label is numbered; with LabelCount 3 the labels read # 1 of
         ' 3, # 2 of 3 and # 3 of 3. Otherwise the sixth line is appended empty, so every label
         ' still has six lines.
         If bSingleReport Then
            oLine.InnerText = "# " & i & " of " & LabelCount
         Else
            oLine.InnerText = ""
         End If
         oLabel.AppendChild(oLine)
         oPage.AppendChild(oLabel)
         LabelStartPosition += 1
         ' Slots run from 0 to 29. A run that starts at slot 0 with 30 labels fills exactly Page1,
         ' appends it here, and leaves nothing for the check after the loop.
         If LabelStartPosition > 29 Then
            Document.DocumentElement.AppendChild(oPage)
            bNewPage = True
            LabelStartPosition = 0
         End If
      Next

      ' Appends the last page only when it holds labels that have not yet been appended.
      If bNewPage = False Then
         Document.DocumentElement.AppendChild(oPage)
      End If

      Me.LastPage2 = nPgNo
      Cursor.Current = Cursors.Default

   End Sub ' MakePdf

#  End Region ' Process PDF MM Laser

End Class ' ArkansasLabelReport
End Namespace
