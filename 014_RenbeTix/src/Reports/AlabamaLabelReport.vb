' Builds a printable sheet of identical Alabama magnetic-media labels from a report XML document,
' then shows it. WriteReport calls MakePdf, which works out the label text once. MakePdf then
' writes one Label element per label into page elements of the inherited Document, with thirty
' slots to a page, before the display window opens.
#  Region " Imports "

Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support
#  End Region ' Imports


Namespace Reports
  Friend Class AlabamaLabelReport : Inherits LabelPrinter


#  Region " Sub New / Dispose "

   Friend Sub New()
      MyBase.New()
      Me.ReportTitle = "Alabama Mag-Media Labels"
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

   ''' <summary>
   ''' Each label gets three Line elements: the submitter name, the account number and the period.
   ''' The input must hold ReportPeriod/Quarter, ReportPeriod/Year and Identifier nodes, because
   ''' SelectSingleNode returns Nothing for a missing node and reading its InnerText then throws.
   ''' </summary>
   Private Sub MakePdf(ByVal oDocIn As XmlDocument)

      '  Type 1 - Company Name, FEIN, Transmitter Account#, Quarter, Year
      '------------------------------------------------------------------------
      '  Business data section
      '------------------------------------------------------------------------

      Dim bSingleReport As Boolean
      Dim nRpId As cEnum.RpIdentifier
      Dim sCompanyName As String, sAccount As String
      Dim sPeriod As String
      Dim oPage As XmlElement = Nothing, oLine As XmlElement = Nothing, _
         oLabel As XmlElement = Nothing
      Dim nPgNo As Integer

      LoadOptions(cEnum.RpIdentifier.AL_Mag_Media_Label)

      ' A transmitter value is used when it is present; an empty result falls back to the company
      ' name or to the AL state account.
      sCompanyName = cMM_XX_Transmitter.GetTransmitterName()
      If sCompanyName.Length = 0 Then sCompanyName = AppState.Company.Name
      sAccount = cMM_XX_Transmitter.GetAlAccountNumber()
      If sAccount = "" Then sAccount = clsCoState.GetAccountUI("AL")

      sPeriod = "Qtr " & oDocIn.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
      sPeriod += "Year " & oDocIn.SelectSingleNode("//ReportPeriod/Year").InnerText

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
      ' Slots run from 0 to 29 on each page, starting at the current LabelStartPosition. For
      ' example, starting at 25 with 8 labels, slots 25-29 fill Page1, the sixth label opens Page2
      ' at slot 0, and LastPage2 ends as 2.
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
         oLine.InnerText = sAccount
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = sPeriod
         oLabel.AppendChild(oLine)
         oPage.AppendChild(oLabel)
         LabelStartPosition += 1
         If LabelStartPosition > 29 Then
            Document.DocumentElement.AppendChild(oPage)
            bNewPage = True
            LabelStartPosition = 0
         End If
      Next

      ' A page that is only partly filled is appended here. A page that reached slot 29 was
      ' already appended in the loop. With LabelCount 0, no page is created and LastPage2 is 0.
      If bNewPage = False Then
         Document.DocumentElement.AppendChild(oPage)
      End If

      Me.LastPage2 = nPgNo
      Cursor.Current = Cursors.Default

   End Sub ' MakePdf

#  End Region ' Process PDF MM Laser

End Class ' AlabamaLabelReport
End Namespace
