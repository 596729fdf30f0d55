' Produces a sheet of California DE 6 magnetic-media labels, each showing the submitter, the
' report quarter and year, an inventory number and a volume number. WriteReport passes the XML
' document to MakePdf, which fills page elements of the inherited Document with four-line labels,
' thirty slots to a page. WriteReport then shows the display window.
#  Region " Imports "

Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support
#  End Region ' Imports


Namespace Reports
  Friend Class CaliforniaLabelReport : Inherits LabelPrinter


#  Region " Sub New / Dispose "

   Friend Sub New()
      MyBase.New()
      Me.ReportTitle = "California Mag-Media Labels"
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
   ''' The input must hold ReportPeriod/Quarter and ReportPeriod/Year nodes. It must also hold a
   ''' Company/name node when the transmitter name is empty, because reading InnerText on a missing
   ''' node throws.
   ''' </summary>
   Private Sub MakePdf(ByVal oDocIn As XmlDocument)

      '  Type 1 - Inventory Number
      '------------------------------------------------------------------------
      '  Business data section
      '------------------------------------------------------------------------

      Dim sCompanyName As String, sInventoryNumber As String
      Dim sQuarter As String, sYear As String
      Dim oPage As XmlElement = Nothing, oLine As XmlElement = Nothing, _
         oLabel As XmlElement = Nothing
      Dim nPgNo As Integer


      LoadOptions(cEnum.RpIdentifier.CA_Mag_Media_Label)

      sCompanyName = cMM_XX_Transmitter.GetTransmitterName()
      If sCompanyName.Length = 0 Then sCompanyName = oDocIn.SelectSingleNode("//Company/name").InnerText

      ' Uses the stored Inventory Number setting, or 1 when none is stored.
      sInventoryNumber = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Inventory Number", "1")

      sQuarter = oDocIn.SelectSingleNode("//ReportPeriod/Quarter").InnerText
      sYear = oDocIn.SelectSingleNode("//ReportPeriod/Year").InnerText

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
         oLine.InnerText = "California DE 6 Information"
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = "Submitter: " + sCompanyName
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = "Rpt Period: Qtr: " + sQuarter + " Yr: " + sYear
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         ' No label option is read in this report, so the volumes are always numbered; the second
         ' of 4 labels reads Vol. 2 of 4 after the inventory number.
         oLine.InnerText = "Inv# " + sInventoryNumber & "          Vol. " & i & " of " & LabelCount
         oLabel.AppendChild(oLine)
         oPage.AppendChild(oLabel)

         LabelStartPosition += 1
         ' Once slot 29 has been used, the page is appended and the next label starts a new page
         ' at slot 0.
         If LabelStartPosition > 29 Then
            Document.DocumentElement.AppendChild(oPage)
            bNewPage = True
            LabelStartPosition = 0
         End If
      Next

      If bNewPage = False Then
         Document.DocumentElement.AppendChild(oPage)
      End If

      ' LastPage2 gets the number of page elements created; it stays 0 when LabelCount is 0 and no
      ' page is made.
      Me.LastPage2 = nPgNo
      Cursor.Current = Cursors.Default

   End Sub ' MakePdf

#  End Region ' Process PDF MM Laser

End Class ' CaliforniaLabelReport
End Namespace
