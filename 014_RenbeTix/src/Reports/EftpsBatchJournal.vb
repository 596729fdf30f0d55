' Builds two reports as XML documents for the report printer base and shows each one in a display
' window. The journal reads a fixed-width batch file line by line and turns each line into a
' Record element of labelled fields. It groups the records into numbered Page elements under
' ReportData and estimates the vertical space of each record to decide where a page breaks. The
' log is fed free-text rows one at a time: construct it, call AddItem for each row, then call
' Finish once to close the last page, attach the data and display it. Both store the final page
' count in LastPage2.
Namespace Reports
Friend Class EftpsBatchJournal
#Region " Class Level Declarations "

	Inherits ReportPrinterBase

	''' <summary>
	''' Holds the path of the batch file to read; Generate sets it before any record is parsed.
	''' </summary>
	Private ms_batchFile As String

	''' <summary>
	''' Collects the Page elements. It is attached to the document only after every line is read, so
	''' the records are not yet in the document tree while they are being built.
	''' </summary>
	Protected _reportDataElement As System.Xml.XmlElement
	''' <summary>
	''' Holds the page that currently receives records; a page break replaces it with a fresh
	''' element.
	''' </summary>
	Protected _pageElement As System.Xml.XmlElement

	Protected _currentY As Single

	Private ml_fileNumber As Integer = 0
	Private ml_firstTime As Boolean = True
	''' <summary>
	''' Counts the lines read so far and is written as each record's RecordType. It is kept at class
	''' level so pp_getBatchLineElement can read it.
	''' </summary>
	Private ml_recordNumber As Integer = 0

#End Region

#Region " Constructor "

	Friend Sub New()
		MyBase.New()

		Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RPT_2019_PmtEFTPSBatchFilingJournal
		Me.ReportTitle = "EFTPS Batch Filing Journal"
		Me.CanChangeLayout = True
		Me.IsPageNumbered = False
		Me.HelpTopic = "PmtEFTPSBatchProcessing"

		Me.ApplyPrinterSettings(False, False, "**", 0)
	End Sub

#End Region

#Region " Report File Level Methods "

	''' <summary>
	''' The header elements go in first, then the layout, then the parsed pages, so ReportData lands
	''' after the header. BuildReportXml has to run first because every later step writes into
	''' Document.
	''' </summary>
	Friend Sub Generate(ByVal as_batchFile As String)
		Me.BuildReportXml()
		Me.ms_batchFile = as_batchFile

		Dim lo_element As Xml.XmlElement

		lo_element = Document.CreateElement("Title")
		lo_element.InnerText = Me.ReportTitle
		lo_element = Document.CreateElement("BaseReport")
		lo_element.InnerText = "EFTPS Batch File Processing"
		Document.DocumentElement.AppendChild(lo_element)
		lo_element = Document.CreateElement("Period")
		' Today's date only fills Period until a record is parsed, since each parsed line
		' overwrites it with its own file date.
		lo_element.InnerText = Now.ToShortDateString
		Document.DocumentElement.AppendChild(lo_element)

		Me.WriteLayoutXml()

		_reportDataElement = Document.CreateElement("ReportData")
		_pageElement = Document.CreateElement("Page1")
		_currentY = 110

		pp_printBatchFileContent()

		Document.DocumentElement.AppendChild(_reportDataElement)

		Me.ShowDisplayWindow(True)
	End Sub

	''' <summary>
	''' Reads the batch file to its end, one record per line, and tracks a running vertical position
	''' to split records across pages. Any exception while reading or parsing ends the loop quietly,
	''' and the page count reached so far is still stored in LastPage2.
	''' </summary>
	Private Sub pp_printBatchFileContent()
		Dim lb_longRecord As Boolean = False
		Dim ll_lineCount As Integer
		Dim ll_pageNumber As Integer = 1

		Dim lo_record As System.Xml.XmlElement

		Dim lf_currentPosition As Single = Layout.StartPosition

		Try
			Using lc_sr As New System.IO.StreamReader(Me.ms_batchFile)

				While lc_sr.Peek >= 0
					' Get a line & increment the recordNumber
					Dim ls_line As String
					ls_line = lc_sr.ReadLine
					ml_recordNumber += 1

					' Determine the best way to insert the header (determine number of lines)
					If ls_line.Length > 77 Then
						' A line longer than 77 characters carries sub-amount blocks after the
						' payment field, so it is budgeted one extra printed line: 9 instead of 8.
						lb_longRecord = True
						ll_lineCount = 9
					Else
						lb_longRecord = False
						ll_lineCount = 8
					End If

					lo_record = pp_getBatchLineElement(ls_line, lb_longRecord)

					' Check for PageBreak
					lf_currentPosition += Layout.BodyHeight * ll_lineCount
					' When a record would pass the break position it starts a new page. The new
					' position counts that record as nine lines whatever its real size, because it
					' becomes the first record on the new page.
					If lf_currentPosition > Layout.BreakPosition Then
						ll_pageNumber += 1
						lf_currentPosition = Layout.StartPosition + Layout.BodyHeight * 9
						Me.mp_changePageElement(ll_pageNumber)
					End If

					' Insert the record
					Me.mp_addRecordElementToReportData(lo_record)
				End While
			End Using
		Catch lo_err As System.Exception

		End Try

		Me.LastPage2 = ll_pageNumber

	End Sub

#End Region

#Region " Report File Record Methods "

	''' <summary>
	''' Only replaces _pageElement with an empty PageN element; the page joins ReportData when its
	''' first record is added.
	''' </summary>
	Private Sub mp_changePageElement(ByVal ai_page As Integer)
		Dim ls_pageNumber As String = CStr(ai_page)

		_pageElement = Document.CreateElement("Page" & ls_pageNumber)

	End Sub

	''' <summary>
	''' Appends the record to the current page, then appends that page to ReportData. Appending a
	''' node already in ReportData moves it to the end instead of duplicating it, so each page
	''' appears once and in order.
	''' </summary>
	Private Sub mp_addRecordElementToReportData(ByVal ao_record As Xml.XmlElement)
		_pageElement.AppendChild(ao_record)
		_reportDataElement.AppendChild(_pageElement)

	End Sub

	''' <summary>
	''' Splits one fixed-width batch line into labelled child elements of a Record. Each field is
	''' read by its start offset and width, so these offsets define the layout the batch file must
	''' follow. A line shorter than an offset read here makes Substring throw.
	''' </summary>
	Private Function pp_getBatchLineElement(ByVal as_line As String, ByVal ab_longRecord As Boolean) As Xml.XmlElement
		Dim lo_record As Xml.XmlElement
		Dim lo_element As Xml.XmlElement
		Dim ls_text As String

		' Build the record container
		lo_record = Document.CreateElement("Record")

		' Build the line elements
		lo_element = Document.CreateElement("RecordType")
		lo_element.InnerText = CStr(ml_recordNumber)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("FilerID")
		lo_element.SetAttribute("Label", "Filer ID:")
		lo_element.InnerText = as_line.Substring(0, 9)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("MasterPIN")
		lo_element.SetAttribute("Label", "Master PIN:")
		lo_element.InnerText = as_line.Substring(9, 4)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("FileDate")
		lo_element.SetAttribute("Label", "File Date:")
		ls_text = as_line.Substring(13, 8)
		lo_element.InnerText = ls_text
		lo_record.AppendChild(lo_element)
		' Set the Period for the report
		ls_text = ls_text.Substring(4, 2) & "/" & ls_text.Substring(6, 2) & "/" & ls_text.Substring(0, 4)
		' Characters 0-3, 4-5 and 6-7 of the file date are reordered, for example ABCDEFGH becomes
		' EF/GH/ABCD. //Period finds the top-level element made in Generate, because the records'
		' own Period elements are not in the document yet. Each record overwrites it, so the last
		' line read sets the period shown.
		Document.SelectSingleNode("//Period").InnerText = ls_text

		lo_element = Document.CreateElement("SequenceNumber")
		lo_element.SetAttribute("Label", "Sequence #:")
		lo_element.InnerText = as_line.Substring(21, 3)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("ReferenceNumber")
		lo_element.SetAttribute("Label", "Reference #:")
		lo_element.InnerText = as_line.Substring(24, 4)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("ActionCode")
		lo_element.SetAttribute("Label", "Action Code:")
		lo_element.InnerText = as_line.Substring(28, 1)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("TIN")
		lo_element.SetAttribute("Label", "Taxpayer TIN:")
		lo_element.InnerText = as_line.Substring(29, 9)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("PIN")
		lo_element.SetAttribute("Label", "Taxpayer PIN:")
		lo_element.InnerText = as_line.Substring(38, 4)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("Type")
		lo_element.SetAttribute("Label", "Taxpayer Type:")
		lo_element.InnerText = as_line.Substring(42, 1)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("TypeCode")
		lo_element.SetAttribute("Label", "Tax Type Code:")
		lo_element.InnerText = as_line.Substring(43, 5)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("Period")
		lo_element.SetAttribute("Label", "Tax Period:")
		lo_element.InnerText = as_line.Substring(48, 6)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("SettlementDate")
		lo_element.SetAttribute("Label", "Settlement Date:")
		lo_element.InnerText = as_line.Substring(54, 8)
		lo_record.AppendChild(lo_element)

		lo_element = Document.CreateElement("PaymentAmount")
		lo_element.SetAttribute("Label", "Payment:")
		' The amount is 13 whole digits plus 2 decimal digits joined by an inserted point, and the
		' loop strips leading zeros. For example, 0000000012345 and 67 give 12345.67. An all-zero
		' amount stops at the point and becomes .00.
		ls_text = as_line.Substring(62, 13) & "." & as_line.Substring(75, 2)
		Dim li_cnt As Integer
		For li_cnt = 0 To ls_text.Length - 1
			If ls_text.Substring(li_cnt, 1) <> "0" Then
				ls_text = ls_text.Remove(0, li_cnt)
				Exit For
			End If
		Next li_cnt
		lo_element.InnerText = ls_text
		lo_record.AppendChild(lo_element)

		' Sub-amount entries are 18-character blocks at offsets 77, 95 and 113, each a 3-character
		' code followed by 13 whole and 2 decimal digits. Codes 001, 002 and 003 map to Sub1, Sub2
		' and Sub3, and any other code adds nothing for that block.
		If ab_longRecord Then
			If as_line.Length > 77 Then
				Dim ls_subType As String = as_line.Substring(77, 3)
				If ls_subType = "001" Then
					lo_element = Document.CreateElement("Sub1")
					lo_element.SetAttribute("Label", "SS Code/Amount:")
					ls_text = as_line.Substring(80, 13) & "." & as_line.Substring(93, 2)
				ElseIf ls_subType = "002" Then
					lo_element = Document.CreateElement("Sub2")
					lo_element.SetAttribute("Label", "Med Code/Amount:")
					ls_text = as_line.Substring(80, 13) & "." & as_line.Substring(93, 2)
				ElseIf ls_subType = "003" Then
					lo_element = Document.CreateElement("Sub3")
					lo_element.SetAttribute("Label", "Fed Code/Amount:")
					ls_text = as_line.Substring(80, 13) & "." & as_line.Substring(93, 2)
				Else
					lo_element = Nothing
				End If
				Dim li_cnt1 As Integer
				For li_cnt1 = 0 To ls_text.Length - 1
					If ls_text.Substring(li_cnt1, 1) <> "0" Then
						ls_text = ls_text.Remove(0, li_cnt1)
						Exit For
					End If
				Next li_cnt1
				If lo_element IsNot Nothing Then
					' Shows the raw code beside the zero-stripped amount, for example 001 / 250.00
					' from 0000000000250 and 00.
					lo_element.InnerText = as_line.Substring(77, 3) & " / " & ls_text
					lo_record.AppendChild(lo_element)
				End If
			End If

			' A second block is read only when the line extends past offset 95, and it uses the
			' same code mapping.
			If as_line.Length > 95 Then
				Dim ls_subType As String = as_line.Substring(95, 3)
				If ls_subType = "001" Then
					lo_element = Document.CreateElement("Sub1")
					lo_element.SetAttribute("Label", "SS Code/Amount:")
					ls_text = as_line.Substring(98, 13) & "." & as_line.Substring(111, 2)
				ElseIf ls_subType = "002" Then
					lo_element = Document.CreateElement("Sub2")
					lo_element.SetAttribute("Label", "Med Code/Amount:")
					ls_text = as_line.Substring(98, 13) & "." & as_line.Substring(111, 2)
				ElseIf ls_subType = "003" Then
					lo_element = Document.CreateElement("Sub3")
					lo_element.SetAttribute("Label", "Fed Code/Amount:")
					ls_text = as_line.Substring(98, 13) & "." & as_line.Substring(111, 2)
				Else
					lo_element = Nothing
				End If
				Dim li_cnt2 As Integer
				For li_cnt2 = 0 To ls_text.Length - 1
					If ls_text.Substring(li_cnt2, 1) <> "0" Then
						ls_text = ls_text.Remove(0, li_cnt2)
						Exit For
					End If
				Next li_cnt2
				If lo_element IsNot Nothing Then
					lo_element.InnerText = as_line.Substring(95, 3) & " / " & ls_text
					lo_record.AppendChild(lo_element)
				End If

			End If

			' A third block is read past offset 113 under the same rules.
			If as_line.Length > 113 Then
				Dim ls_subType As String = as_line.Substring(113, 3)
				If ls_subType = "001" Then
					lo_element = Document.CreateElement("Sub1")
					lo_element.SetAttribute("Label", "SS Code/Amount:")
					ls_text = as_line.Substring(116, 13) & "." & as_line.Substring(129, 2)
				ElseIf ls_subType = "002" Then
					lo_element = Document.CreateElement("Sub2")
					lo_element.SetAttribute("Label", "Med Code/Amount:")
					ls_text = as_line.Substring(116, 13) & "." & as_line.Substring(129, 2)
				ElseIf ls_subType = "003" Then
					lo_element = Document.CreateElement("Sub3")
					lo_element.SetAttribute("Label", "Fed Code/Amount:")
					ls_text = as_line.Substring(116, 13) & "." & as_line.Substring(129, 2)
				Else
					lo_element = Nothing
				End If
				Dim li_cnt3 As Integer
				For li_cnt3 = 0 To ls_text.Length - 1
					If ls_text.Substring(li_cnt3, 1) <> "0" Then
						ls_text = ls_text.Remove(0, li_cnt3)
						Exit For
					End If
				Next li_cnt3
				If lo_element IsNot Nothing Then
					lo_element.InnerText = as_line.Substring(113, 3) & " / " & ls_text
					lo_record.AppendChild(lo_element)
				End If
			End If

		End If

		Return lo_record

	End Function

#End Region

End Class

''' <summary>
''' Builds a paged list of plain text rows. AddItem opens pages lazily and closes each one when the
''' vertical position passes the usable height less 50.
''' </summary>
Friend Class EftpsBatchLog
	Inherits ReportPrinterBase

	Private mo_reportData As System.Xml.XmlElement
	Private mo_page As System.Xml.XmlElement
	''' <summary>
	''' Holds the number of the last page opened; it stays 0 if AddItem is never called.
	''' </summary>
	Private ml_pageNumber As Integer = 0
	''' <summary>
	''' True when no page is open, so the next AddItem must start one.
	''' </summary>
	Private mb_firstTime As Boolean = True
	Private mf_currentPosition As Single

	''' <summary>
	''' Writes the header and layout once and prepares an unattached ReportData; the rows arrive
	''' later through AddItem.
	''' </summary>
	Friend Sub New(ByVal as_baseReport As String, ByVal as_period As String)
		MyBase.New()

		Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RPT_2018_PmtEFTPSBatchFilingLog
		Me.ReportTitle = "EFTPS Batch / Electronic Filing Log"
		Me.CanChangeLayout = True
		Me.IsPageNumbered = False
		Me.HelpTopic = "PmtEFTPSBatchProcessing"

		Me.ApplyPrinterSettings(False, False, "**", 0)

		Me.BuildReportXml()

		Dim lo_element As Xml.XmlElement

		lo_element = Document.CreateElement("BaseReport")
		lo_element.InnerText = as_baseReport
		Document.DocumentElement.AppendChild(lo_element)
		lo_element = Document.CreateElement("Period")
		lo_element.InnerText = as_period
		Document.DocumentElement.AppendChild(lo_element)

		Me.WriteLayoutXml()

		mo_reportData = Document.CreateElement("ReportData")

	End Sub

	''' <summary>
	''' Adds one row and opens a new page first when none is open. Each row advances the position by
	''' one body height from a start of 110, and the page closes once the position passes
	''' UsableHeight - 50. For example, with a body height of 10 and a usable height of 500 the
	''' limit is 450, and the 35th row reaches 460, so each page holds 35 rows.
	''' </summary>
	Friend Sub AddItem(ByVal as_row As String)
		Dim lo_element As Xml.XmlElement

		If mb_firstTime Then
			ml_pageNumber += 1
			mo_page = Document.CreateElement("Page" & CStr(ml_pageNumber))
			mf_currentPosition = 110
			mb_firstTime = False
		End If

		lo_element = Document.CreateElement("Item")
		lo_element.InnerText = as_row
		mo_page.AppendChild(lo_element)

		mf_currentPosition += Layout.BodyHeight
		If mf_currentPosition > Layout.UsableHeight - 50 Then
			mo_reportData.AppendChild(mo_page)
			mb_firstTime = True
		End If

	End Sub

	''' <summary>
	''' Must be called once after the last AddItem. It appends a page that is still open, attaches
	''' ReportData to the document, records the page count and shows the report. With no rows added,
	''' ReportData stays empty and LastPage2 is 0.
	''' </summary>
	Friend Sub Finish()
		If Not mb_firstTime Then mo_reportData.AppendChild(mo_page)

		Document.DocumentElement.AppendChild(mo_reportData)

		Me.LastPage2 = ml_pageNumber

		Me.ShowDisplayWindow(True)
	End Sub

End Class
End Namespace
