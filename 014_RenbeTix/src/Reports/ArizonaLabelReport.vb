' Produces a sheet of Arizona magnetic-media labels carrying the submitter, account, contact and
' telephone details, plus a record count taken from the wage file. WriteReport passes the XML
' document and the file path to MakePdf. MakePdf reads the file once, then fills page elements of
' the inherited Document with five-line labels, thirty slots to a page, and WriteReport then opens
' the display window.
#  Region " Imports "

Imports System.IO
Imports System.Xml
Imports RenbeTix.Support
#  End Region ' Imports


Namespace Reports
  Friend Class ArizonaLabelReport : Inherits LabelPrinter


#  Region " Sub New / Dispose "

   Friend Sub New()
      MyBase.New()
      Me.ReportTitle = "Arizona Mag-Media Labels"
      Me.Identifier2 = cEnum.RpIdentifier.Mag_Media_Labels
      Me.CanChangeLayout = True
      Me.IsPageNumbered = False
   End Sub ' New

#  End Region ' Sub New / Dispose


#  Region " Process PDF MM Laser "

   Friend Sub WriteReport(ByVal xIn As XmlDocument, ByVal sFileNi As String)

      MakePdf(xIn, sFileNi)
      Me.ShowDisplayWindow(True)

   End Sub ' WriteReport

   ''' <summary>
   ''' sFileNi must name a readable text file. The XML input must hold the Company, Contact,
   ''' ReportPeriod and Identifier nodes wherever the matching submitter setting is blank, because
   ''' reading InnerText on a missing node throws.
   ''' </summary>
   Private Sub MakePdf(ByVal oDocIn As XmlDocument, ByVal sFileNi As String)

      '  Type 1 - Company Name, Acct#, Contact, Telephone#, Period, Vol, Count
      '------------------------------------------------------------------------
      '  Business data section
      '------------------------------------------------------------------------

      Dim bSingleReport As Boolean
      Dim nRpId As cEnum.RpIdentifier

      Dim sReportCo As String, sAccount As String, sContact As String = "", sPhone As String
      Dim sPeriod As String
      Dim oPage As XmlElement = Nothing, oLine As XmlElement = Nothing, _
         oLabel As XmlElement = Nothing
      Dim nPgNo As Integer

      Dim nLineCount As Integer = 0
      LoadOptions(cEnum.RpIdentifier.AZ_Mag_Media_Label)

      ' Each registry value under Mag Media Submitter is used unless it is empty or only
      ' whitespace; in that case the matching node of the input document is read instead.
      sReportCo = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Name", "")
      If sReportCo.Trim.Length = 0 Then sReportCo = oDocIn.SelectSingleNode("//Company/Name").InnerText
      sAccount = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "AZ Account", "")
      If sAccount.Trim.Length = 0 Then sAccount = oDocIn.SelectSingleNode("//Company/StateAccountUI").InnerText
      sContact = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Contact", "")
      If sContact.Trim.Length = 0 Then sContact = oDocIn.SelectSingleNode("//Contact/Name").InnerText
      sPhone = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Telephone", "")
      If sPhone.Trim.Length = 0 Then sPhone = oDocIn.SelectSingleNode("//Contact/Telephone").InnerText

      sPeriod = "Qtr: " & oDocIn.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " Yr: "
      sPeriod += oDocIn.SelectSingleNode("//ReportPeriod/Year").InnerText


      '  Use the wage and tax file to get the total number of records
      '  A missing or unreadable file is passed on, so no labels print a count of 0
      Try
         ' The Using block closes the reader even when a read throws. Peek returns -1 at the end
         ' of the file, which ends the loop.
         Using oTaxText As StreamReader = New StreamReader(sFileNi)
            Dim sline As String
            While oTaxText.Peek() >= 0
               sline = oTaxText.ReadLine()
               ' Only lines that begin with the exact, case-sensitive text RS are counted, so a
               ' file of RA, RE, RS, RS, RS, RT lines gives a count of 3.
               If sline.StartsWith("RS", StringComparison.Ordinal) Then
                  nLineCount += 1
               End If
            End While
         End Using
      Catch exErr As Exception
         Throw
      End Try


      ' The Identifier text is converted to the enum through its numeric value, so it must be a
      ' number. It selects which saved MM Label Option is read.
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
         oLine.InnerText = sReportCo
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         ' The account and the period share the second line, separated by three spaces.
         oLine.InnerText = sAccount + "   " + sPeriod
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = "Contact: " + sContact
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         oLine.InnerText = "Telephone: " + sPhone
         oLabel.AppendChild(oLine)
         oLine = Document.CreateElement("Line")
         ' Every label shows the same record count. Only "Multi" numbers the volumes, running from
         ' 1 to LabelCount; otherwise every label reads Vol 1 of 1.
         If bSingleReport Then
            oLine.InnerText = "Records:  " + CStr(nLineCount) + _
                               "   Vol " & i & " of " & LabelCount
         Else
            oLine.InnerText = "Records:  " + CStr(nLineCount) + "   Vol 1 of 1"
         End If
         oLabel.AppendChild(oLine)
         oPage.AppendChild(oLabel)
         LabelStartPosition += 1
         ' Slot 29 is the last slot on a page. The label written there closes the page, which is
         ' appended at once, and the next label opens a new page element at slot 0.
         If LabelStartPosition > 29 Then
            Document.DocumentElement.AppendChild(oPage)
            bNewPage = True
            LabelStartPosition = 0
         End If
      Next

      ' Appends the final, partly filled page. LastPage2 then holds the number of page elements
      ' that were created.
      If bNewPage = False Then
         Document.DocumentElement.AppendChild(oPage)
      End If

      Me.LastPage2 = nPgNo
      Cursor.Current = Cursors.Default

   End Sub ' MakePdf

#  End Region ' Process PDF MM Laser

End Class ' ArizonaLabelReport
End Namespace
