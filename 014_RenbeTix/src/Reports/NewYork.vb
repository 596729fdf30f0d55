Imports System.Xml

Namespace Reports
#Region "State of New York"

	''**************************************************************
	''' <summary>
	''' Journal report for the quarterly filing with transmitter, employer, employee and total records.
	''' </summary>
	''**************************************************************
	Friend Class QuarterlyFilingWriter
		Inherits MagneticMediaJournalReport
		Private mintCurPage As Integer = 0
		Private mblnHasDetails As Boolean = True

		''' <summary>
		''' Creates the XML elements from the file and writes to the screen.
		''' </summary>
		''' <param name="objThisDom">XmlDocument</param>
		''' <param name="strFileName">String</param>
		Friend Sub ConvertFile(ByVal objThisDom As System.Xml.XmlDocument, ByVal strFileName As String)
			' ParseFile creates elements through Document and appends them to the page and report
			' elements, so it runs after LoadDocument. The report data is attached to the document
			' element only after every line is read, and before the window is shown.
			Call LoadDocument(objThisDom, strFileName)
			ParseFile(strFileName)
			Document.DocumentElement.AppendChild(_reportDataElement)

			Call ShowDisplayWindow(True)

		End Sub

		''**************************************************************
		''' <summary>
		''' Read the data from the file and insert it into the document. (37)
		''' </summary>
		''' <param name="strLine">String</param>
		''**************************************************************
		Friend Sub ParseFile(ByVal strLine As String)
			Dim intRowCount As Integer
			' Page 1 exists before any line is read, and StartPage3 runs only for pages 2 onward.
			' An empty file skips the loop and leaves LastPage2 at 1.
			Dim intPageCount As Integer = 1
			Dim intEmployeeCount As Integer = 0
			Dim objSR As System.IO.StreamReader
			Dim tmpLine As String
			Dim xmlEle As XmlElement = Nothing
			'Top position on first row of first page
			Dim lngPosition As Single = Layout.StartPosition

			' Any exception ends the read at that line and is passed on to the caller once the file
			' is closed. This includes Substring on a line shorter than a field it reads. An empty
			' line is passed over.
			Try
				'Open file
				objSR = New System.IO.StreamReader(strLine)
				'Get a line from the file.
				While objSR.Peek >= 0
					tmpLine = objSR.ReadLine
					'record type
					If tmpLine.StartsWith("A", StringComparison.Ordinal) Then
						xmlEle = BuildTransmitterRecord(tmpLine)
						intRowCount = 7
						' Each record type advances the position by one body row per child element
						' it creates: A 7, E 6, S 7, T 9, F 6.
						lngPosition = lngPosition + (Layout.BodyHeight * intRowCount)
					ElseIf tmpLine.StartsWith("E", StringComparison.Ordinal) Then
						xmlEle = createEmployerElements(tmpLine)
						intRowCount = 6
						lngPosition = lngPosition + (Layout.BodyHeight * intRowCount)
					ElseIf tmpLine.StartsWith("S", StringComparison.Ordinal) Then
						xmlEle = CreateEmployeeElements(tmpLine)
						intRowCount = 7
						lngPosition = lngPosition + (Layout.BodyHeight * intRowCount)
					ElseIf tmpLine.StartsWith("T", StringComparison.Ordinal) Then
						xmlEle = BuildTotalRecord14(tmpLine)
						intRowCount = 9
						lngPosition = lngPosition + (Layout.BodyHeight * intRowCount)
					ElseIf tmpLine.StartsWith("F", StringComparison.Ordinal) Then
						xmlEle = BuildFinalRecord(tmpLine)
						intRowCount = 6
						lngPosition = lngPosition + (Layout.BodyHeight * intRowCount)
					End If

					'if the current position plus 9 rows is past the break position
					If lngPosition + (Layout.BodyHeight * 9) > Layout.BreakPosition Then
						intPageCount = intPageCount + 1
						'reset position to top, below the record placed there
						lngPosition = Layout.StartPosition + (Layout.BodyHeight * intRowCount)
						' The record whose rows triggered the break is appended after StartPage3,
						' so it goes onto the new page.
						Call StartPage3(intPageCount)
					End If
					'reset row count
					intRowCount = 0

					'set the data to the xmlpage
					If xmlEle IsNot Nothing Then Call SetData(xmlEle)
				End While
			Finally
				If objSR IsNot Nothing Then objSR.Close()
			End Try

			'return the number of pages
			LastPage2 = intPageCount
		End Sub

		''**************************************************************
		''' <summary>
		''' Adds the record to the current page and the page to the report.
		''' </summary>
		''' <param name="xmlEle">XmlElement</param>
		''**************************************************************
		Private Sub SetData(ByVal xmlEle As XmlElement)
			_currentPageElement.AppendChild(xmlEle)
			' When _currentPageElement is already a child of _reportDataElement,
			' XmlNode.AppendChild first removes it and then adds it again at the end. So calling
			' this for every record leaves one copy of each page in the report data, not one copy
			' per record.
			_reportDataElement.AppendChild(_currentPageElement)
		End Sub

		''**************************************************************
		''' <summary>
		''' Creates the transmitter elements by extracting the data.
		''' </summary>
		''' <param name="strLine">The line of data to be broken down.</param>
		''' <returns>XmlElement - The element that contains all of the data from the transmission.</returns>
		''**************************************************************
		Protected Function BuildTransmitterRecord(ByVal strLine As String) As System.Xml.XmlElement
			Dim intChildCount As Integer
			Dim tmpVal As String
			Dim xmlRow As XmlElement = Document.CreateElement("Record")
			Dim xmlDetail As XmlElement

			'record type
			xmlDetail = Document.CreateElement("RecordType")
			xmlDetail.InnerText = "A"
			xmlRow.AppendChild(xmlDetail)

			'federal ein
			xmlDetail = Document.CreateElement("FEIN")
			xmlDetail.SetAttribute("Label", "Federal EIN:")
			' Offsets are zero-based, so Substring(5, 9) reads record columns 6 through 14. A line
			' shorter than the last field read throws ArgumentOutOfRangeException, which ends
			' parsing in ParseFile.
			xmlDetail.InnerText = strLine.Substring(5, 9)
			xmlRow.AppendChild(xmlDetail)

			'transmitter name
			xmlDetail = Document.CreateElement("TransmitterName")
			xmlDetail.SetAttribute("Label", "Transmitter Name:")
			xmlDetail.InnerText = strLine.Substring(23, 50)
			xmlRow.AppendChild(xmlDetail)

			'address
			xmlDetail = Document.CreateElement("Address")
			xmlDetail.SetAttribute("Label", "Transmitter Address:")
			xmlDetail.InnerText = strLine.Substring(73, 40)
			xmlRow.AppendChild(xmlDetail)

			'citystatezip
			tmpVal = strLine.Substring(113, 25).TrimEnd
			' Offsets 140 to 152, between the state and the ZIP, are not read. TrimEnd on each
			' part removes padding before the separators. Example result: "City / ST / 12345".
			tmpVal = tmpVal & " / " & strLine.Substring(138, 2).TrimEnd
			tmpVal = tmpVal & " / " & strLine.Substring(153, 5).TrimEnd
			xmlDetail = Document.CreateElement("CityStateZip")
			xmlDetail.SetAttribute("Label", "City/State/Zip:")
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Contact
			xmlDetail = Document.CreateElement("Contact")
			xmlDetail.SetAttribute("Label", "Contact:")
			xmlDetail.InnerText = strLine.Substring(163, 30)
			xmlRow.AppendChild(xmlDetail)

			'Telephone
			xmlDetail = Document.CreateElement("Telephone")
			xmlDetail.SetAttribute("Label", "Telephone:")
			tmpVal = strLine.Substring(193, 10)
			' The 10 telephone digits are split 3-3-4, so "5551234567" becomes "(555) 123-4567".
			' Because this field ends at offset 203, a transmitter line must be at least 203
			' characters long.
			tmpVal = "(" & tmpVal.Substring(0, 3) & ") " & tmpVal.Substring(3, 3) & "-" & tmpVal.Substring(6, 4)
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)
			'Returns 7 so printer will know how many rows to add.
			intChildCount = 7
			BuildTransmitterRecord = xmlRow
		End Function

		''**************************************************************
		''' <summary>
		''' Creates the employer elements. (79)
		''' </summary>
		''' <param name="strLine">String</param>
		''' <returns>XmlElement</returns>
		''**************************************************************
		Private Function createEmployerElements(ByVal strLine As String) As System.Xml.XmlElement
			Dim intChildCount As Integer
			Dim tmpVal As String
			Dim xmlRow As XmlElement = Document.CreateElement("Record")
			Dim xmlDetail As XmlElement
			'record type
			xmlDetail = Document.CreateElement("RecordType")
			xmlDetail.InnerText = "E"
			xmlRow.AppendChild(xmlDetail)
			'Get name
			xmlDetail = Document.CreateElement("EmployerName")
			xmlDetail.SetAttribute("Label", "Employer Name:")
			xmlDetail.InnerText = strLine.Substring(23, 50)
			xmlRow.AppendChild(xmlDetail)
			'Get federal ein
			xmlDetail = Document.CreateElement("FEIN")
			xmlDetail.SetAttribute("Label", "Federal EIN:")
			xmlDetail.InnerText = strLine.Substring(5, 9)
			xmlRow.AppendChild(xmlDetail)
			'Get address
			xmlDetail = Document.CreateElement("EmployerAddress")
			xmlDetail.SetAttribute("Label", "Address:")
			xmlDetail.InnerText = strLine.Substring(73, 40)
			xmlRow.AppendChild(xmlDetail)

			'Get Citystatezip
			tmpVal = strLine.Substring(113, 25).TrimEnd
			tmpVal = tmpVal & " / " & strLine.Substring(138, 2).TrimEnd
			tmpVal = tmpVal & " / " & strLine.Substring(153, 5).TrimEnd
			xmlDetail = Document.CreateElement("CityStateZip")
			xmlDetail.SetAttribute("Label", "City/State/Zip:")
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get UI acct
			xmlDetail = Document.CreateElement("UIAccountNum")
			xmlDetail.SetAttribute("Label", "UI Account #:")
			' The UI account number is 15 characters here and 14 in EmployerEmployeeWriter. Only
			' trailing padding is removed.
			xmlDetail.InnerText = strLine.Substring(172, 15).TrimEnd
			xmlRow.AppendChild(xmlDetail)
			'Returns 6 so printer will know how many rows to add.
			intChildCount = 6
			createEmployerElements = xmlRow
		End Function

		''**************************************************************
		''' <summary>
		''' Creates the employee elements. (12)
		''' </summary>
		''' <param name="strLine">String</param>
		''' <returns>XmlElement</returns>
		''**************************************************************
		Private Function CreateEmployeeElements(ByVal strLine As String) As System.Xml.XmlElement
			Dim intChildCount As Integer
			Dim tmpVal As String
			Dim xmlRow As XmlElement = Document.CreateElement("Record")
			Dim xmlDetail As XmlElement
			'record type
			xmlDetail = Document.CreateElement("RecordType")
			xmlDetail.InnerText = "S"
			xmlRow.AppendChild(xmlDetail)
			'Get SSN
			xmlDetail = Document.CreateElement("SSN")
			xmlDetail.SetAttribute("Label", "SSAN:")
			xmlDetail.InnerText = strLine.Substring(1, 9)
			xmlRow.AppendChild(xmlDetail)
			'Get Employee Name
			xmlDetail = Document.CreateElement("EmployeeName")
			xmlDetail.SetAttribute("Label", "Employee Name:")
			Dim intCv1, intCv2, intCv3 As Integer
			' The name parts come from offset 10 (20 characters), offset 30 (11 characters) and
			' offset 42 (1 character); offset 41 is not read. Each part is trimmed and the parts
			' are joined by single spaces, so a blank last part leaves a trailing space.
			xmlDetail.InnerText = strLine.Substring(10, 20).Trim & " " & strLine.Substring(30, 11).Trim & " " & _
									 strLine.Substring(42, 1).Trim
			xmlRow.AppendChild(xmlDetail)
			'Get Total Wages
			xmlDetail = Document.CreateElement("TotalWages")
			xmlDetail.SetAttribute("Label", "Total Wages:")
			' Amounts carry an implied decimal point: 12 dollar digits followed by 2 cent digits.
			' Offsets 63 to 76 therefore become "dollars.cents".
			tmpVal = strLine.Substring(63, 12) & "." & strLine.Substring(75, 2)
			'remove leading zeros
			For intCv1 = 0 To tmpVal.Length - 1
				' Leading zeros are dropped by cutting everything before the first character that
				' is not "0". Example: "000000012345" & "." & "67" gives "000000012345.67", the
				' first non-zero character is at index 7, and the result is "12345.67". An
				' all-zero amount stops at the "." and leaves ".00", which the next line turns
				' into "0.00". A leading space also stops the scan, so blank-padded fields keep
				' their spaces.
				If tmpVal.Substring(intCv1, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv1)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)
			'Get Excess Wages
			xmlDetail = Document.CreateElement("ExcessWages")
			xmlDetail.SetAttribute("Label", "Excess Wages:")
			tmpVal = strLine.Substring(77, 12) & "." & strLine.Substring(89, 2)
			'remove leading zeros
			For intCv2 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv2, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv2)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)
			'Get Taxable Wages
			xmlDetail = Document.CreateElement("TaxableWages")
			xmlDetail.SetAttribute("Label", "Taxable Wages:")
			tmpVal = strLine.Substring(91, 12) & "." & strLine.Substring(103, 2)
			'remove leading zeros
			For intCv3 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv3, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv3)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)
			'Get Weeks Worked
			xmlDetail = Document.CreateElement("WeeksWorked")
			xmlDetail.SetAttribute("Label", "Weeks Worked:")
			' Weeks worked is shown as read, with leading zeros kept.
			xmlDetail.InnerText = strLine.Substring(129, 2)
			xmlRow.AppendChild(xmlDetail)
			'Returns 7 so printer will know how many rows to add.
			intChildCount = 7
			CreateEmployeeElements = xmlRow
		End Function


		''**************************************************************
		''' <summary>
		''' Create the total records. (24)
		''' </summary>
		''' <param name="strLine">String</param>
		''' <returns>XmlElement</returns>
		''**************************************************************
		Protected Function BuildTotalRecord14(ByVal strLine As String) As System.Xml.XmlElement

			Dim intChildCount As Integer
			Dim tmpVal As String
			Dim xmlDetail As XmlElement
			Dim xmlRow As XmlElement

			xmlRow = Document.CreateElement("Record")
			xmlDetail = Document.CreateElement("RecordType")
			xmlDetail.InnerText = "T"
			xmlRow.AppendChild(xmlDetail)

			'Get Total Employees
			xmlDetail = Document.CreateElement("TotEmployees")
			xmlDetail.SetAttribute("Label", "Total Employees:")
			tmpVal = strLine.Substring(1, 7)
			'EMPLOYEER TOTAL
			Dim intCv4, intCv5, intCv6, intCv7, intCv8 As Integer
			Dim intCv9, intCv10, intCv11 As Integer
			'remove leading zeros
			For intCv4 = 0 To tmpVal.Length - 1
				' A count has no decimal point. When all seven digits are zero, no character
				' differs from "0", the loop ends without removing anything, and "0000000" is
				' shown as read.
				If tmpVal.Substring(intCv4, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv4)
					Exit For
				End If
			Next
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get Total Wages
			xmlDetail = Document.CreateElement("TotalWages")
			xmlDetail.SetAttribute("Label", "Total Wages:")
			tmpVal = strLine.Substring(26, 12) & "." & strLine.Substring(38, 2)
			'remove leading zeros
			For intCv5 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv5, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv5)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get Excess Wages
			xmlDetail = Document.CreateElement("ExcessWages")
			xmlDetail.SetAttribute("Label", "Excess Wages:")
			tmpVal = strLine.Substring(40, 12) & "." & strLine.Substring(52, 2)
			'remove leading zeros
			For intCv6 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv6, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv6)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get Taxable Wages
			xmlDetail = Document.CreateElement("TaxableWages")
			xmlDetail.SetAttribute("Label", "Taxable Wages:")
			tmpVal = strLine.Substring(54, 12) & "." & strLine.Substring(66, 2)
			'remove leading zeros
			For intCv7 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv7, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv7)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get Tax Due
			xmlDetail = Document.CreateElement("TaxDue")
			xmlDetail.SetAttribute("Label", "Taxes Due:")
			' Tax due has 11 dollar digits. Interest, penalty and total due below have 9, and the
			' wage totals above have 12.
			tmpVal = strLine.Substring(87, 11) & "." & strLine.Substring(98, 2)
			'remove leading zeros
			For intCv8 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv8, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv8)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get Interest
			xmlDetail = Document.CreateElement("Interest")
			xmlDetail.SetAttribute("Label", "Interest:")
			tmpVal = strLine.Substring(111, 9) & "." & strLine.Substring(120, 2)
			'remove leading zeros
			For intCv9 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv9, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv9)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get Penalty
			xmlDetail = Document.CreateElement("Penalty")
			xmlDetail.SetAttribute("Label", "Penalty:")
			tmpVal = strLine.Substring(122, 9) & "." & strLine.Substring(131, 2)
			'remove leading zeros
			For intCv10 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv10, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv10)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get Total Due
			xmlDetail = Document.CreateElement("TotalDue")
			xmlDetail.SetAttribute("Label", "Total Due:")
			tmpVal = strLine.Substring(174, 9) & "." & strLine.Substring(183, 2)
			'remove leading zeros
			For intCv11 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv11, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv11)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)
			'Returns 9 so printer will know how many rows to add.
			intChildCount = 9
			'Return the printed record
			BuildTotalRecord14 = xmlRow
		End Function

		''**************************************************************
		''' <summary>
		'''  Create Total Employee Elements 118 to 131
		''' </summary>
		''' <param name="strLine">String</param>
		''' <returns>XmlElement</returns>
		''**************************************************************
		Protected Function BuildFinalRecord(ByVal strLine As String) As System.Xml.XmlElement
			Dim intChildCount As Integer
			Dim tmpVal As String
			Dim xmlRow As XmlElement = Document.CreateElement("Record")
			Dim xmlDetail As XmlElement = Document.CreateElement("RecordType")
			xmlDetail.InnerText = "F"
			xmlRow.AppendChild(xmlDetail)

			'TOTEMPLOYEES
			xmlDetail = Document.CreateElement("TotEmployees")
			xmlDetail.SetAttribute("Label", "Total Employees:")
			' F record counts are 10 digits and its amounts have 13 dollar digits, wider than the
			' T record's 7 and 12.
			tmpVal = strLine.Substring(1, 10)
			Dim intCv12, intCv13 As Integer
			Dim intCv14, intCv15, intCv16 As Integer
			'remove leading zeros
			For intCv12 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv12, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv12)
					Exit For
				End If
			Next
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'TOTEMPLOYERS
			xmlDetail = Document.CreateElement("TotEmployers")
			xmlDetail.SetAttribute("Label", "Total Companies:")
			tmpVal = strLine.Substring(11, 10)
			'remove leading zeros
			For intCv13 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv13, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv13)
					Exit For
				End If
			Next
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'TOTALWAGES
			xmlDetail = Document.CreateElement("TotalWages")
			xmlDetail.SetAttribute("Label", "Total Wages:")
			tmpVal = strLine.Substring(40, 13) & "." & strLine.Substring(53, 2)
			'remove leading zeros
			For intCv14 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv14, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv14)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'TOTALEXCESSWAGES
			xmlDetail = Document.CreateElement("TotalExcessWages")
			xmlDetail.SetAttribute("Label", "Total Excess Wages:")
			tmpVal = strLine.Substring(55, 13) & "." & strLine.Substring(68, 2)
			'remove leading zeros
			For intCv15 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv15, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv15)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'TOTALTAXABLEWAGES
			xmlDetail = Document.CreateElement("TotalTaxableWages")
			xmlDetail.SetAttribute("Label", "Total Taxable Wages:")
			tmpVal = strLine.Substring(70, 13) & "." & strLine.Substring(83, 2)
			'remove leading zeros
			For intCv16 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv16, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv16)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)
			intChildCount = 6
			'Return the RT
			BuildFinalRecord = xmlRow
		End Function
	End Class

	''**************************************************************
	''' <summary>
	''' Journal report for the employer and employee records.
	''' </summary>
	''**************************************************************
	Friend Class EmployerEmployeeWriter
		Inherits MagneticMediaJournalReport

		Private mintCurPage As Integer = 0
		Private mblnHasDetails As Boolean = True
		Private mdblTCounter As Integer = 0

		''**************************************************************
		''' <summary>
		''' Creates the XML elements from the file and writes to the screen.
		''' </summary>
		''' <param name="objThisDom">XmlDocument</param>
		''' <param name="strFileName">String</param>
		''**************************************************************
		Friend Sub ConvertFile(ByVal objThisDom As System.Xml.XmlDocument, ByVal strFileName As String)
			Call LoadDocument(objThisDom, strFileName)

			'open file drive.fil to be read.
			ParseFile(strFileName)

			'append dom to xmlDoc
			Document.DocumentElement.AppendChild(_reportDataElement)
			'build footers
			Call ShowDisplayWindow(True)

		End Sub

		''**************************************************************
		''' <summary>
		''' Read the data from the file and insert it into the document.  (36)
		''' Sets tags for:
		'''     Current page
		'''     Total pages for this document
		''' </summary>
		''' <param name="strLine">The file to be read from</param>
		''**************************************************************
		Friend Sub ParseFile(ByVal strLine As String)
			Dim intRowCount As Integer
			Dim strText As String = ""
			Dim intPageCount As Integer = 1
			Dim intEmployeeCount As Integer = 0
			Dim objSR As System.IO.StreamReader
			Dim tmpLine As String
			Dim xmlEle As XmlElement = Nothing

			'Top position on first row of first page
			Dim lngPosition As Single = Layout.StartPosition

			Try
				'Open file
				objSR = New System.IO.StreamReader(strLine)
				'Get a line from the file.
				While objSR.Peek >= 0
					tmpLine = objSR.ReadLine
					If tmpLine.StartsWith("E", StringComparison.Ordinal) Then
						' rectype = employer
						xmlEle = createEmployerElements(tmpLine)
						intRowCount = 4
						lngPosition = lngPosition + (Layout.BodyHeight * intRowCount)
					ElseIf tmpLine.StartsWith("S", StringComparison.Ordinal) Then
						xmlEle = createEmployeeElements(tmpLine)
						' mdblTCounter is a field that ParseFile does not reset, so it counts S
						' records across every call on the same instance.
						mdblTCounter = mdblTCounter + 1
						intRowCount = 5
						lngPosition = lngPosition + (Layout.BodyHeight * intRowCount)
					End If

					'if the current position is past the break position
					If lngPosition > Layout.BreakPosition Then
						intPageCount = intPageCount + 1
						'reset position to top, below the record placed there
						lngPosition = Layout.StartPosition + (Layout.BodyHeight * intRowCount)
						Call StartPage3(intPageCount)
					End If

					'reset row count
					intRowCount = 0

					'set the data to the xmlpage
					If xmlEle IsNot Nothing Then Call SetData(xmlEle)
				End While

			Finally
				If objSR IsNot Nothing Then objSR.Close()
			End Try

			LastPage2 = intPageCount
		End Sub


		''**************************************************************
		''' <summary>
		''' Creates the employer elements. (44)
		''' </summary>
		''' <param name="strLine">The line of data to be broken down.</param>
		''' <returns>
		''' XMLElement - The element that contains all of the data
		''' </returns>
		''**************************************************************
		Private Function createEmployerElements(ByVal strLine As String) As System.Xml.XmlElement
			Dim intChildCount As Integer
			Dim xmlRow As XmlElement = Nothing
			Dim xmlDetail As XmlElement = Nothing
			xmlRow = Document.CreateElement("Record")

			'record type
			xmlDetail = Document.CreateElement("RecordType")
			xmlDetail.InnerText = "E"
			xmlRow.AppendChild(xmlDetail)

			'Get federal ein
			xmlDetail = Document.CreateElement("FEIN")
			xmlDetail.SetAttribute("Label", "FEIN:")
			' FEIN and company name are trimmed on both sides here, while the quarterly report
			' keeps their padding.
			xmlDetail.InnerText = strLine.Substring(5, 9).Trim
			xmlRow.AppendChild(xmlDetail)

			'Get Employer Name
			xmlDetail = Document.CreateElement("CompanyName")
			xmlDetail.SetAttribute("Label", "Company Name:")
			xmlDetail.InnerText = strLine.Substring(23, 50).Trim
			xmlRow.AppendChild(xmlDetail)

			'Get UI Account No
			xmlDetail = Document.CreateElement("UIAccount")
			xmlDetail.SetAttribute("Label", "UI Account No:")
			xmlDetail.InnerText = strLine.Substring(172, 14).TrimEnd
			xmlRow.AppendChild(xmlDetail)

			'Print.
			intChildCount = 4
			createEmployerElements = xmlRow
		End Function

		''**************************************************************
		''' <summary>
		''' Create employee element. (44)
		''' </summary>
		''' <param name="strLine">The line of data to be broken down</param>
		''' <returns>XmlElement - The element that contains all of the data</returns>
		''**************************************************************
		Private Function createEmployeeElements(ByVal strLine As String) As System.Xml.XmlElement
			Dim intChildCount As Integer
			Dim tmpVal As String
			Dim xmlRow As XmlElement = Document.CreateElement("Record")
			Dim xmlDetail As XmlElement

			'record type
			xmlDetail = Document.CreateElement("RecordType")
			xmlDetail.InnerText = "S"
			xmlRow.AppendChild(xmlDetail)

			'Get name
			xmlDetail = Document.CreateElement("EmployeeName")
			xmlDetail.SetAttribute("Label", "Employee Name:")
			Dim intCv1, intCv3 As Integer
			xmlDetail.InnerText = strLine.Substring(10, 20).Trim & " " & strLine.Substring(30, 11).Trim & " " & strLine.Substring(42, 1).Trim
			xmlRow.AppendChild(xmlDetail)

			'Get SSN
			xmlDetail = Document.CreateElement("SSN")
			xmlDetail.SetAttribute("Label", "SSAN:")
			tmpVal = strLine.Substring(1, 9).TrimEnd
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get Total Wages
			xmlDetail = Document.CreateElement("TotWages")
			xmlDetail.SetAttribute("Label", "Total Wages:")
			tmpVal = strLine.Substring(63, 12) & "." & strLine.Substring(75, 2)
			'remove leading zeros
			For intCv1 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv1, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv1)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			'Get Taxable Wages
			xmlDetail = Document.CreateElement("TaxWages")
			xmlDetail.SetAttribute("Label", "Taxable Wages:")
			tmpVal = strLine.Substring(91, 12) & "." & strLine.Substring(103, 2)
			'remove leading zeros
			For intCv3 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv3, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv3)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)

			intChildCount = 5
			'You must always return an element.
			createEmployeeElements = xmlRow
		End Function

		''**************************************************************
		''' <summary>
		''' Adds the record to the current page and the page to the report. (96)
		''' </summary>
		''' <param name="xmlEle">The child node to be added</param>
		''**************************************************************
		Private Sub SetData(ByVal xmlEle As XmlElement)
			_currentPageElement.AppendChild(xmlEle)
			' Re-appending the current page moves it to the end of the report data instead of
			' adding a second copy.
			_reportDataElement.AppendChild(_currentPageElement)
		End Sub
	End Class

	''**************************************************************
	''' <summary>
	''' Journal report for the RE and RS records.
	''' </summary>
	''**************************************************************
	Friend Class ResubmissionRecordWriter
		Inherits MagneticMediaJournalReport
		Private mintCurPage As Integer = 0
		Private mblnHasDetails As Boolean = True

		''**************************************************************
		''' <summary>
		''' Creates the XML Tags and writes the data in the file to the screen.
		''' </summary>
		''' <param name="objThisDom">XmlDocument</param>
		''' <param name="strFileName">String</param>
		''**************************************************************
		Friend Sub ConvertFile(ByVal objThisDom As System.Xml.XmlDocument, ByVal strFileName As String)
			' ParseFile needs Document and the page elements, so it runs after LoadDocument. The
			' report data is attached only after every line is read.
			Call LoadDocument(objThisDom, strFileName)

			ParseFile(strFileName)

			Document.DocumentElement.AppendChild(_reportDataElement)

			Call ShowDisplayWindow(True)

		End Sub

		''**************************************************************
		''' <summary>
		''' Read the data from the file and insert it into the document. (37)
		''' </summary>
		''' <param name="strLine">The file to be read.</param>
		''**************************************************************
		Friend Sub ParseFile(ByVal strLine As String)
			Dim intRowCount As Integer
			Dim intPageCount As Integer = 1
			Dim intEmployeeCount As Integer = 0
			Dim objSR As System.IO.StreamReader
			Dim tmpLine As String
			Dim xmlEle As XmlElement = Nothing

			'Top position on first row of first page
			Dim lngPosition As Single = Layout.StartPosition

			Try
				'Open file
				objSR = New System.IO.StreamReader(strLine)
				'Get a line from the file.
				While objSR.Peek >= 0
					tmpLine = objSR.ReadLine
					' Record types here are two characters, RE and RS. A line shorter than two
					' characters matches neither and is passed over.
					If tmpLine.StartsWith("RE", StringComparison.Ordinal) Then
						' rectype = employer
						xmlEle = BuildRecipientRecord(tmpLine)
						intRowCount = 6
						lngPosition = lngPosition + (Layout.BodyHeight * intRowCount)
					ElseIf tmpLine.StartsWith("RS", StringComparison.Ordinal) Then
						xmlEle = CreateEmployeeElements(tmpLine)
						intRowCount = 5
						lngPosition = lngPosition + (Layout.BodyHeight * intRowCount)
					End If

					'if the current position plus 6 rows for every employee is past the break position
					If lngPosition + (Layout.BodyHeight * 6) > Layout.BreakPosition Then
						intPageCount = intPageCount + 1
						lngPosition = Layout.StartPosition + (Layout.BodyHeight * intRowCount)
						'Start a new page
						Call StartPage3(intPageCount)
					End If

					intRowCount = 0

					'Add the records
					If xmlEle IsNot Nothing Then Call SetData(xmlEle)
				End While
			Finally
				If objSR IsNot Nothing Then objSR.Close()
			End Try
			'Returns the last page of the XML.
			LastPage2 = intPageCount
		End Sub

		''**************************************************************
		''' <summary>
		''' Adds the record to the current page and the page to the report.
		''' </summary>
		''' <param name="xmlEle">XmlElement</param>
		''**************************************************************
		Private Sub SetData(ByVal xmlEle As XmlElement)
			_currentPageElement.AppendChild(xmlEle)
			' Re-appending the current page moves it to the end of the report data instead of
			' adding a second copy.
			_reportDataElement.AppendChild(_currentPageElement)
		End Sub

		''**************************************************************
		''' <summary>
		''' Creates the employee's elements by extracting the data.
		''' </summary>
		''' <param name="strLine">The line of data to be broken down.</param>
		''' <returns>XmlElement - The element that contains all of the data.</returns>
		''**************************************************************
		Private Function CreateEmployeeElements(ByVal strLine As String) As System.Xml.XmlElement
			Dim intChildCount As Integer
			Dim tmpVal As String
			Dim xmlRow As XmlElement = Document.CreateElement("Record")
			Dim xmlDetail As XmlElement
			'record type
			xmlDetail = Document.CreateElement("RecordType")
			xmlDetail.InnerText = "RS"
			xmlRow.AppendChild(xmlDetail)
			'Get first name
			tmpVal = strLine.Substring(18, 15).Trim
			Dim intCv4 As Integer
			' The middle part is added only when it is not blank, so a missing middle part does
			' not leave a double space between the first and last parts.
			If strLine.Substring(33, 15).Trim <> "" Then
				tmpVal = tmpVal & " " & strLine.Substring(33, 15).Trim & " " & strLine.Substring(48, 20).Trim
			Else
				tmpVal = tmpVal & " " & strLine.Substring(48, 20).Trim
			End If

			xmlDetail = Document.CreateElement("EmployeeName")
			xmlDetail.SetAttribute("Label", "Employee Name:")
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)
			'Get SSN
			xmlDetail = Document.CreateElement("SSN")
			xmlDetail.SetAttribute("Label", "SSAN:")
			tmpVal = strLine.Substring(9, 9).TrimEnd
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)
			'Get Total Wages
			xmlDetail = Document.CreateElement("TotWages")
			xmlDetail.SetAttribute("Label", "Total Wages:")
			' RS wages have 9 dollar digits and 2 cent digits starting at offset 202. Hours are
			' read at offset 337, so an RS line must be at least 340 characters long.
			tmpVal = strLine.Substring(202, 9) & "." & strLine.Substring(211, 2)
			'remove leading zeros
			For intCv4 = 0 To tmpVal.Length - 1
				If tmpVal.Substring(intCv4, 1) <> "0" Then
					tmpVal = tmpVal.Remove(0, intCv4)
					Exit For
				End If
			Next
			If tmpVal.StartsWith(".") Then tmpVal = "0" & tmpVal
			xmlDetail.InnerText = tmpVal
			xmlRow.AppendChild(xmlDetail)
			'Get Hours Worked
			xmlDetail = Document.CreateElement("Hours")
			xmlDetail.SetAttribute("Label", "Hours Worked:")
			' Hours are shown as read, with leading zeros kept.
			xmlDetail.InnerText = strLine.Substring(337, 3)
			xmlRow.AppendChild(xmlDetail)
			'Returns 5 so printer will know how many rows to add.
			intChildCount = 5
			'You must always return an element.
			CreateEmployeeElements = xmlRow

		End Function

	End Class

#End Region
End Namespace
