#  Region " Imports "

Imports System.IO
Imports System.Xml
#  End Region 


Namespace Reports
  ''' <summary>
  ''' Turns a fixed-width wage text file into Record nodes grouped into page elements. Page breaks
  ''' come from the layout's BodyHeight, StartPosition and BreakPosition.
  ''' </summary>
  Friend Class RecordFileImporter : Inherits MagneticMediaJournalReport


#  Region " Declarations "

   Private mPos As Integer = 0

#  End Region ' Declarations


#  Region " Properties "

   Private mbChangingPdfOrientation As Boolean = True

#  End Region ' Properties


#  Region " Sub New / Dispose "

#  End Region ' Sub New / Dispose


#  Region " Process DE-9W OCR text file "

   ''' <summary>
   ''' The report data element is attached to the document root only after the whole file has been
   ''' parsed into pages.
   ''' </summary>
   Friend Sub ImportReportFile(ByVal oDocIn As XmlDocument, ByVal sFileNi As String)

      '------------------------------------------------------------------------
      ' Creates xml file of 2005 DE-9W OCR text file
      ' (Records start with 'A' for reporting agency)
      '------------------------------------------------------------------------

      LoadDocument(oDocIn, sFileNi)
      ParseRecordFile(sFileNi)

      Me.Document.DocumentElement.AppendChild(Me._reportDataElement)

      Me.ShowDisplayWindow(True)

   End Sub ' ImportReportFile


   ''' <summary>
   ''' Reads one record per line. The first character picks the builder and how many body lines the
   ''' record takes: A and B take 5, S and F take 4, E and T take 2. A line with any other first
   ''' character builds no new node; the previous node, if any, is appended again and stays in place.
   ''' </summary>
   Friend Sub ParseRecordFile(ByVal sFileNi As String)

      Dim nLines As Integer
      Dim nCurrentPage As Integer = 1
      Dim nPageCount As Integer = 0

      '  Run thru each line in the text document and send them off to be 
      '  converted into nodes.

      Dim oNode As XmlElement = Nothing
      ' Example: with a BodyHeight of 12, each S record moves the position down by 48 and each E
      ' record by 24.
      Dim fBodyPosition As Single = Me.Layout.StartPosition

      Dim oSR As StreamReader = Nothing
      Try
         oSR = New StreamReader(sFileNi)
         Dim sLine As String
         While oSR.Peek() >= 0
            sLine = oSR.ReadLine()

            ' An empty line matches no record type and is passed over.
            Select Case sLine.PadRight(1).Substring(0, 1)
               Case "A"
                  oNode = BuildTransmitterRecord(sLine)
                  nLines = 5
                  fBodyPosition += Me.Layout.BodyHeight * nLines
               Case "B"
                  oNode = BuildSubmitterRecord6(sLine)
                  nLines = 5
                  fBodyPosition += Me.Layout.BodyHeight * nLines
               Case "E"
                  oNode = BuildUIAccountRecord(sLine)
                  nLines = 2
                  fBodyPosition += Me.Layout.BodyHeight * nLines
               Case "S"
                  oNode = BuildEmployeeRecord46(sLine)
                  nLines = 4
                  fBodyPosition += Me.Layout.BodyHeight * nLines
               Case "T"
                  oNode = BuildTotalWagesRecord(sLine)
                  nLines = 2
                  fBodyPosition += Me.Layout.BodyHeight * nLines
               Case "F"
                  oNode = BuildControlRecord(sLine)
                  nLines = 4
                  fBodyPosition += Me.Layout.BodyHeight * nLines
            End Select

            ' The record's height is added before this check. When one more body line would pass
            ' BreakPosition, a new page starts, and the record just built goes onto that new page.
            If fBodyPosition + Layout.BodyHeight > Me.Layout.BreakPosition Then
               nCurrentPage += 1
               fBodyPosition = Me.Layout.StartPosition + Me.Layout.BodyHeight * nLines
               Me.StartPage3(nCurrentPage)
            End If

            nLines = 0

            If oNode IsNot Nothing Then AddNodeToRecord(oNode)

         End While
      Finally
         If oSR IsNot Nothing Then oSR.Close()
      End Try

      ' Stays 1 when the file fits on one page.
      Me.LastPage2 = nCurrentPage

   End Sub ' ParseRecordFile

   ''' <summary>
   ''' The page element is appended again after every record. AppendChild moves a node that is
   ''' already in the tree, so each page appears once, in page order.
   ''' </summary>
   Private Sub AddNodeToRecord(ByVal oNode As XmlElement)
      Me._currentPageElement.AppendChild(oNode)
      Me._reportDataElement.AppendChild(Me._currentPageElement)
   End Sub ' AddNodeToRecord

   ''' <summary>
   ''' Transmitter (A) record, zero-based columns: name 23-72, address 73-112, city 113-137, state
   ''' 138-139, ZIP 153-157, phone 193-202. A line shorter than 203 characters throws.
   ''' </summary>
   Protected Function BuildTransmitterRecord(ByVal sLine As String) As XmlElement

      Dim nLines As Integer

      '------------------------------------------------------------------------
      '  Paper Renderer section
      '------------------------------------------------------------------------

      '  This record is unique and shows up on every paper DE-9W submitted.
      '  This record's information will NOT be incorporated into the MM data.

      Dim oNode As XmlElement = Me.Document.CreateElement("Record")
      Dim oElem As XmlElement

      oElem = Me.Document.CreateElement("RecordType")
      oElem.InnerText = "A"
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("TransmitterName")
      oElem.SetAttribute("Label", "Transmitter Name:")
      oElem.InnerText = sLine.Substring(23, 50)
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("Address")
      oElem.SetAttribute("Label", "Transmitter Address:")
      oElem.InnerText = sLine.Substring(73, 40)
      oNode.AppendChild(oElem)

      ' Trailing blanks are trimmed and the parts are joined as "CITY / ST / 12345".
      Dim sCsz As String = sLine.Substring(113, 25).TrimEnd
      sCsz += " / " + sLine.Substring(138, 2).TrimEnd
      sCsz += " / " + sLine.Substring(153, 5).TrimEnd

      oElem = Me.Document.CreateElement("CityStateZip")
      oElem.SetAttribute("Label", "City/State/Zip:")
      oElem.InnerText = sCsz
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("Telephone")
      oElem.SetAttribute("Label", "Telephone:")
      Dim sTele As String = sLine.Substring(193, 10)
      ' Ten digits such as "5551234567" become "(555) 123-4567".
      sTele = "(" + sTele.Substring(0, 3) + ") " + sTele.Substring(3, 3) _
            + "-" + sTele.Substring(6, 4)
      oElem.InnerText = sTele
      oNode.AppendChild(oElem)

      nLines = 5

      Return oNode

   End Function ' BuildTransmitterRecord

   ''' <summary>
   ''' Submitter (B) record columns: computer name 14-21, organization 146-189, address 190-224,
   ''' city 225-244, state 245-246, ZIP 252-256. A line shorter than 257 characters throws.
   ''' </summary>
   Protected Function BuildSubmitterRecord6(ByVal sLine As String) As XmlElement

      Dim nLines As Integer

      '------------------------------------------------------------------------
      '  Paper Renderer section
      '------------------------------------------------------------------------

      '  This record is unique and shows up on every paper DE-9W submitted.
      '  This record's information will NOT be incorporated into the MM data.

      Dim oNode As XmlElement = Me.Document.CreateElement("Record")
      Dim oElem As XmlElement

      oElem = Me.Document.CreateElement("RecordType")
      oElem.InnerText = "B"
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("OrganizationName")
      oElem.SetAttribute("Label", "Organization Name:")
      oElem.InnerText = sLine.Substring(146, 44).TrimEnd
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("ComputerName")
      oElem.SetAttribute("Label", "Computer Name:")
      oElem.InnerText = sLine.Substring(14, 8).TrimEnd
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("Address")
      oElem.SetAttribute("Label", "Submitter Address:")
      oElem.InnerText = sLine.Substring(190, 35).TrimEnd
      oNode.AppendChild(oElem)

      Dim sCsz As String = sLine.Substring(225, 20).TrimEnd
      sCsz += " / " + sLine.Substring(245, 2).TrimEnd
      sCsz += " / " + sLine.Substring(252, 5).TrimEnd

      oElem = Me.Document.CreateElement("CityStateZip")
      oElem.SetAttribute("Label", "City/State/Zip:")
      oElem.InnerText = sCsz
      oNode.AppendChild(oElem)

      nLines = 5

      Return oNode

   End Function ' BuildSubmitterRecord6

   ''' <summary>
   ''' The UI account is taken from columns 172-186 as is, without trimming.
   ''' </summary>
   Protected Function BuildUIAccountRecord(ByVal sLine As String) As XmlElement

      Dim nLines As Integer

      '------------------------------------------------------------------------
      '  Paper Renderer section
      '------------------------------------------------------------------------

      '  This record's information will NOT be incorporated into the MM data.

      Dim oNode As XmlElement = Me.Document.CreateElement("Record")
      Dim oElem As XmlElement

      oElem = Me.Document.CreateElement("RecordType")
      oElem.InnerText = "E"
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("UIAccount")
      oElem.SetAttribute("Label", "UI Account #:")
      oElem.InnerText = sLine.Substring(172, 15)
      oNode.AppendChild(oElem)

      nLines = 2

      Return oNode

   End Function ' BuildUIAccountRecord

   ''' <summary>
   ''' Employee (S) record: SSN 1-9, last name 10-29, first name 30-41, middle initial 42, wages
   ''' 49-62.
   ''' </summary>
   Protected Function BuildEmployeeRecord46(ByVal sLine As String) As XmlElement

      Dim nLines As Integer

      '------------------------------------------------------------------------
      '  Paper Renderer section
      '------------------------------------------------------------------------

      '  This record's information will NOT be incorporated into the MM data.

      Dim oNode As XmlElement = Me.Document.CreateElement("Record")
      Dim oElem As XmlElement

      oElem = Me.Document.CreateElement("RecordType")
      oElem.InnerText = "S"
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("EmployeeName")
      oElem.SetAttribute("Label", "Employee Name:")
      Dim sName As String = sLine.Substring(10, 20).Trim
      ' Gives "LAST, FIRST M", or "LAST, FIRST" when the initial column is blank.
      If sLine.Substring(42, 1).Trim <> "" Then
         sName = sName + ", " + sLine.Substring(30, 12).Trim _
               + " " + sLine.Substring(42, 1).Trim
      Else
         sName = sName + ", " + sLine.Substring(30, 12).Trim
      End If
      oElem.InnerText = sName
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("SSN")
      oElem.SetAttribute("Label", "SSAN:")
      oElem.InnerText = sLine.Substring(1, 9)
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("TotWages")
      oElem.SetAttribute("Label", "Total Wages:")
      ' Twelve dollar digits plus two cent digits. Example: "000000012345" and "67" give
      ' "12345.67" once the leading zeros are stripped.
      Dim sWages As String = sLine.Substring(49, 12) _
                           + "." + sLine.Substring(61, 2)
      For I As Integer = 0 To sWages.Length - 1
         If sWages.Substring(I, 1) <> "0" Then
            sWages = sWages.Remove(0, I)
            Exit For
         End If
      Next
      ' With no dollar digit left, stripping stops at the point (".00", ".50"); a zero is put before it.
      If sWages.StartsWith(".") Then sWages = "0" & sWages
      oElem.InnerText = sWages

      oNode.AppendChild(oElem)

      nLines = 4

      Return oNode

   End Function ' BuildEmployeeRecord46

   ''' <summary>
   ''' Total (T) record: twelve dollar digits at 12 and two cent digits at 24, stripped the same way
   ''' as the employee wages.
   ''' </summary>
   Protected Function BuildTotalWagesRecord(ByVal sLine As String) As XmlElement

      Dim nLines As Integer

      '------------------------------------------------------------------------
      '  Paper Renderer section
      '------------------------------------------------------------------------

      '  This record's information will NOT be incorporated into the MM data.

      Dim oNode As XmlElement = Me.Document.CreateElement("Record")
      Dim oElem As XmlElement

      oElem = Me.Document.CreateElement("RecordType")
      oElem.InnerText = "T"
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("TotWages")
      oElem.SetAttribute("Label", "Total Wages:")
      Dim sWages As String = sLine.Substring(12, 12) _
                           + "." + sLine.Substring(24, 2)
      For I As Integer = 0 To sWages.Length - 1
         If sWages.Substring(I, 1) <> "0" Then
            sWages = sWages.Remove(0, I)
            Exit For
         End If
      Next
      If sWages.StartsWith(".") Then sWages = "0" & sWages
      oElem.InnerText = sWages
      oNode.AppendChild(oElem)

      nLines = 2

      Return oNode

   End Function ' BuildTotalWagesRecord

   ''' <summary>
   ''' Control (F) record: the S count is at 1-10, the E count at 11-20, and total wages at 25-39
   ''' (13 dollar digits and 2 cent digits). Its type marker is a child named Record.
   ''' </summary>
   Protected Function BuildControlRecord(ByVal sLine As String) As XmlElement

      Dim nLines As Integer

      '------------------------------------------------------------------------
      '  Paper Renderer section
      '------------------------------------------------------------------------

      '  This record's information will NOT be incorporated into the MM data.

      Dim oNode As XmlElement = Me.Document.CreateElement("Record")
      Dim oElem As XmlElement

      oElem = Me.Document.CreateElement("Record")
      oElem.InnerText = "F"
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("TotEmployees")
      oElem.SetAttribute("Label", "Total S Records:")
      Dim sTotS As String = sLine.Substring(1, 10)
      ' If every digit is zero, nothing is removed and all ten zeros are kept.
      For I As Integer = 0 To sTotS.Length - 1
         If sTotS.Substring(I, 1) <> "0" Then
            sTotS = sTotS.Remove(0, I)
            Exit For
         End If
      Next
      oElem.InnerText = sTotS
      oNode.AppendChild(oElem)

      ' Both counts use the element name TotEmployees and differ only by their Label.
      oElem = Me.Document.CreateElement("TotEmployees")
      oElem.SetAttribute("Label", "Total E Records:")
      Dim sTotE As String = sLine.Substring(11, 10)
      For I As Integer = 0 To sTotE.Length - 1
         If sTotE.Substring(I, 1) <> "0" Then
            sTotE = sTotE.Remove(0, I)
            Exit For
         End If
      Next
      oElem.InnerText = sTotE
      oNode.AppendChild(oElem)

      oElem = Me.Document.CreateElement("TotWages")
      oElem.SetAttribute("Label", "Total Wages:")
      Dim sTotWages As String = sLine.Substring(25, 13) + "." _
                              + sLine.Substring(38, 2)
      For I As Integer = 0 To sTotWages.Length - 1
         If sTotWages.Substring(I, 1) <> "0" Then
            sTotWages = sTotWages.Remove(0, I)
            Exit For
         End If
      Next
      If sTotWages.StartsWith(".") Then sTotWages = "0" & sTotWages
      oElem.InnerText = sTotWages
      oNode.AppendChild(oElem)

      nLines = 4

      Return oNode

   End Function ' BuildControlRecord

#  End Region ' Process DE-9W OCR text file


End Class ' RecordFileImporter
End Namespace
