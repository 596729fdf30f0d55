' Builds printable mailing labels for state wage-report media, with one class per state. Each
' class fills the shared label Document with Page elements, and each page holds label frames made
' of Line elements. Each public Generate method runs its private Fill method and then shows the
' display window. Each Fill method calls LoadOptions with its state's report identifier, gathers
' the label text once from transmitter settings and the report XML, and repeats that text for
' LabelCount labels. Labels are placed from LabelStartPosition onward, thirty slots per page (0 to
' 29), and the number of pages built is left in LastPage2.
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Colorado labels carry the transmitter name, the quarter and year, the contact, the phone and the
''' name of the data file the label belongs to.
''' </summary>
Friend Class ColoradoMagMediaLabels : Inherits LabelPrinter
	Friend Sub New()
		ReportTitle = "Colorado Mag-Media Labels"
		Identifier2 = cEnum.RpIdentifier.kMagMediaLabels
		CanChangeLayout = True
		IsPageNumbered = False
	End Sub
	''' <summary>
	''' doc is only read for the period and identifier; the labels are written into this printer's
	''' Document, not into doc.
	''' </summary>
	Friend Sub GenerateColoradoPages(ByVal doc As XmlDocument) ' ColoradoMultiPDF
		Call FillColoradoPages(doc)
		ShowDisplayWindow(True)
	End Sub
	Private Sub FillColoradoPages(ByVal doc As XmlDocument) ' ColoradoPDF
		Dim multiLabel As Boolean ' multi label?
		Dim labelNo, pageCount As Int32
		Dim fileName As String = ""
		Dim page As XmlElement = Nothing ' page header
		Dim label As XmlElement = Nothing ' label data
		Dim line As XmlElement = Nothing ' line element
		Dim reportId As cEnum.RpIdentifier
		Dim contactPhone As String
		Dim transmitterName As String
		Dim quarterText As String
		Dim yearText As String
		Dim zeroPad As String
		Dim contactName As String
		Dim newPage As Boolean
		Call LoadOptions(cEnum.RpIdentifier.kAColoradoLabel)
		' Transmitter values are read once and reused on every label, and Colorado has no fallback
		' to the report XML when they are empty.
		transmitterName = cMM_XX_Transmitter.GetTransmitterName
		contactName = cMM_XX_Transmitter.GetTransmitterContactName
		contactPhone = cMM_XX_Transmitter.GetTransmitterContactTelephone
		' A missing ReportPeriod node makes SelectSingleNode return Nothing, so the InnerText
		' access throws before any page is built.
		quarterText = doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		yearText = doc.SelectSingleNode("//ReportPeriod/Year").InnerText
		' The Identifier text is converted to the enum through its numeric value, so it must be
		' numeric text; the resulting id selects which saved setting decides between single and
		' multi labels.
		reportId = CType(CType(doc.SelectSingleNode("//Identifier").InnerText, String), cEnum.RpIdentifier)
		' Only the setting value Multi turns on numbered file names; a missing setting defaults to
		' Individual, which gives every label the same file name.
		If ReportPrinterBase.ReadDefaultSetting(reportId, "MM Label Option", "Individual") = "Multi" Then
			multiLabel = True
		Else
			multiLabel = False
		End If
		newPage = True
		pageCount = 0
		Cursor.Current = Cursors.WaitCursor
		' Builds one label per pass; if LabelCount is zero or less the loop is skipped, no page is
		' appended and LastPage2 ends at 0.
		For labelNo = 1 To LabelCount
			' A page element is created only when the first label after a closed page needs it, so
			' an empty page is never appended.
			If newPage = True Then ' start of new page
				pageCount = pageCount + 1
				' Pages are named Page1, Page2 and so on, in the order they are created in this
				' run.
				page = Document.CreateElement("Page" + pageCount.ToString)
				newPage = False
			End If
			' The frame is created at the current sheet slot, which can be part-way through the
			' first page when LabelStartPosition did not start at 0.
			label = CreateLabelElement(LabelStartPosition) ' frame
			' initialize line element
			line = Document.CreateElement("Line")
			line.InnerText = transmitterName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Qtr " + quarterText + " Year " + yearText
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = contactName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = contactPhone
			label.AppendChild(line)
			' Label numbers below 10 get a leading zero so the suffix has at least two digits:
			' label 4 gives .04.wdf, label 12 gives .12.wdf and label 100 gives .100.wdf.
			If labelNo > 9 Then
				zeroPad = ""
			Else
				zeroPad = "0"
			End If
			line = Document.CreateElement("Line")
			If multiLabel = True Then
				' The quarter text is prefixed with 0 and followed directly by the year text, so
				' quarter 3 appears as 03 and then the year.
				fileName = transmitterName + " 0" + quarterText + yearText + "." + zeroPad + labelNo.ToString + ".wdf"
			Else
				fileName = transmitterName + " 0" + quarterText + yearText + ".wdf"
			End If
			line.InnerText = fileName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			' add this frame to page
			page.AppendChild(label)
			' Worked example: starting at slot 25 with 10 labels, slots 25 to 29 fill page 1. That
			' page is appended when the slot passes 29, and the slot resets to 0. The other 5
			' labels go in slots 0 to 4 of page 2, which is appended after the loop, so pageCount
			' is 2 and LabelStartPosition is left at 5.
			LabelStartPosition = LabelStartPosition + 1
			If LabelStartPosition > 29 Then ' we have a full page
				Document.DocumentElement.AppendChild(page)
				newPage = True
				LabelStartPosition = 0
			End If
		Next
		' newPage is False only when the last page still has unused slots; a page closed at slot
		' 29 was already appended inside the loop, so this check stops it being added twice.
		If newPage = False Then ' we have partial page
			Document.DocumentElement.AppendChild(page)
		End If
		' pageCount counts every page created, full or partial, which matches the pages appended
		' to the Document.
		LastPage2 = pageCount ' return pages
		Cursor.Current = Cursors.Default
	End Sub
End Class
''' <summary>
''' Nevada labels show the company address, the period and totals counted from the submission file,
''' and every label is identical.
''' </summary>
Friend Class NevadaMagMediaLabels : Inherits LabelPrinter
	Friend Sub New()
		ReportTitle = "Nevada Mag-Media Labels"
		Identifier2 = cEnum.RpIdentifier.kMagMediaLabels
		CanChangeLayout = True
		IsPageNumbered = False
	End Sub
	''' <summary>
	''' fileName names the text data file whose records are scanned for the totals, while doc
	''' supplies the company and period.
	''' </summary>
	Friend Sub GenerateNevadaPages(ByVal doc As XmlDocument, ByVal fileName As String) ' NevadaMultiPDF
		Call FillNevadaPages(doc, fileName)
		ShowDisplayWindow(True)
	End Sub
	Private Sub FillNevadaPages(ByVal doc As XmlDocument, ByVal fileName As String) ' NevadaPDF
		Dim label As XmlElement = Nothing
		Dim line As XmlElement = Nothing
		' employerCount starts at zero, the Visual Basic default for a local Int32, and is
		' incremented once per employer record.
		Dim employerCount, labelNo, pageCount As Int32
		Dim totalsLine, record As String
		Dim reader As IO.StreamReader = Nothing
		Dim period, street, cityStateZip, companyName As String
		Dim newPage As Boolean
		Dim page As XmlElement = Nothing ' page header
		Dim remitTotal As Decimal
		Call LoadOptions(cEnum.RpIdentifier.kNevadaQuarterly)
		label = Nothing
		line = Nothing
		companyName = ""
		street = ""
		cityStateZip = ""
		remitTotal = 0
		' If the file is missing or a record fails to parse, the scan stops and the error is
		' passed on once the file is closed, so no labels print with partial counts.
		Try
			reader = New IO.StreamReader(fileName)
			' Reads to the end of the file; Peek returns -1 only once no characters remain.
			While reader.Peek >= 0
				record = reader.ReadLine
				' Lines whose first character is E are counted as employers; the comparison is
				' ordinal, so a line starting with a lower-case e is not counted.
				If record.StartsWith("E", StringComparison.Ordinal) Then
					employerCount = employerCount + 1
				End If
				If record.StartsWith("F", StringComparison.Ordinal) Then
					' The amount is fixed-width: nine whole-unit digits at offset 60 and two
					' decimal digits at offset 69 are joined with a point, so 000012345 and 67
					' give 12345.67. A line shorter than 71 characters makes Substring throw.
					remitTotal += CType(record.Substring(60, 9) + "." + record.Substring(69, 2), Decimal)
				End If
			End While
		Finally
			If reader IsNot Nothing Then reader.Close()
		End Try
		period = "Qtr: " + doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText + "  Yr: " + doc.SelectSingleNode("//ReportPeriod/Year").InnerText
		companyName = doc.SelectSingleNode("//Company/Name").InnerText
		street = doc.SelectSingleNode("//Company/Street1").InnerText
		' City, state and postal code share one line, with a comma after the city and a space
		' after the state.
		cityStateZip = doc.SelectSingleNode("//Company/City").InnerText + ", "
		cityStateZip += doc.SelectSingleNode("//Company/State").InnerText + " "
		cityStateZip += doc.SelectSingleNode("//Company/PostalCode").InnerText
		' Format gives a dollar sign, thousands separators and two decimals, so 12345.67 prints as
		' $12,345.67 and an empty file prints $0.00.
		totalsLine = "Employers: " + employerCount.ToString + "   Remittance: " + Format(remitTotal, "$#,##0.00")
		newPage = True
		pageCount = 0
		Cursor.Current = Cursors.WaitCursor
		' Every label repeats the same five lines, since nothing inside this loop depends on
		' labelNo.
		For labelNo = 1 To LabelCount
			If newPage = True Then ' start of new page
				pageCount = pageCount + 1
				page = Document.CreateElement("Page" + pageCount.ToString)
				newPage = False
			End If
			label = CreateLabelElement(LabelStartPosition) ' frame
			line = Document.CreateElement("Line")
			line.InnerText = companyName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = street
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = cityStateZip
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = period
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = totalsLine
			label.AppendChild(line)
			page.AppendChild(label)
			LabelStartPosition = LabelStartPosition + 1
			' Uses the same thirty-slot paging as the other states: slot 29 is the last on a page,
			' and the page is appended before the slot resets.
			If LabelStartPosition > 29 Then ' we have a full page
				Document.DocumentElement.AppendChild(page)
				newPage = True
				LabelStartPosition = 0
			End If
		Next
		If newPage = False Then ' we have partial page
			Document.DocumentElement.AppendChild(page)
		End If
		LastPage2 = pageCount ' return pages
		Cursor.Current = Cursors.Default
	End Sub
End Class
''' <summary>
''' District of Columbia labels prefer transmitter settings for each field and fall back to the
''' report XML only when a setting is empty.
''' </summary>
Friend Class DistrictOfColumbiaMagMediaLabels : Inherits LabelPrinter
	Friend Sub New()
		ReportTitle = "District Of Columbia Mag-Media Labels"
		Identifier2 = cEnum.RpIdentifier.kMagMediaLabels
		CanChangeLayout = True
		IsPageNumbered = False
	End Sub
	Friend Sub GenerateDistrictOfColumbiaPages(doc As XmlDocument) ' DistrictOfColumbiaMultiPDF
		Call FillDistrictOfColumbiaPages(doc)
		ShowDisplayWindow(True)
	End Sub
	Private Sub FillDistrictOfColumbiaPages(ByVal doc As XmlDocument) ' DistrictOfColumbiaPDF
		Dim multiLabel As Boolean ' multi label?
		Dim period, accountNo, telephone As String
		Dim labelNo, pageCount As Int32
		Dim page As XmlElement = Nothing ' page header
		Dim label As XmlElement = Nothing ' label data
		Dim line As XmlElement = Nothing ' line element
		Dim reportId As cEnum.RpIdentifier
		Dim newPage As Boolean
		Dim gPrep As String
		Dim gEmail As String
		Dim gCompany As String

		Call LoadOptions(cEnum.RpIdentifier.kDistrictOfColumbiaQuarterly)
		accountNo = cMM_XX_Transmitter.GetDcAccountNumber
		' The XML fallback is read only when the setting is empty, so a missing StateAccountUI
		' node throws only in that case; the same holds for each fallback below.
		If accountNo.Length = 0 Then accountNo = doc.SelectSingleNode("//Company/StateAccountUI").InnerText
		telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone
		If telephone.Length = 0 Then telephone = doc.SelectSingleNode("//Contact/Telephone").InnerText
		gPrep = cMM_XX_Transmitter.GetTransmitterContactName
		If gPrep.Length = 0 Then gPrep = doc.SelectSingleNode("//Contact/Name").InnerText
		gCompany = cMM_XX_Transmitter.GetTransmitterName
		If cMM_XX_Transmitter.GetTransmitterName.Length = 0 Then gCompany = doc.SelectSingleNode("//Company/Name").InnerText
		gEmail = cMM_XX_Transmitter.GetTransmitterEmail
		If gEmail.Length = 0 Then gEmail = doc.SelectSingleNode("//Contact/Email").InnerText
		' The period reads Qtr: and the quarter, then two spaces, then Yr: and the year.
		period = "Qtr: " + doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText + "  Yr: "
		period += doc.SelectSingleNode("//ReportPeriod/Year").InnerText
		reportId = CType(CType(doc.SelectSingleNode("//Identifier").InnerText, String), cEnum.RpIdentifier)
		If ReportPrinterBase.ReadDefaultSetting(reportId, "MM Label Option", "Individual") = "Multi" Then
			multiLabel = True
		Else
			multiLabel = False
		End If
		newPage = True
		pageCount = 0
		Cursor.Current = Cursors.WaitCursor
		For labelNo = 1 To LabelCount
			If newPage = True Then ' start of new page
				pageCount = pageCount + 1
				page = Document.CreateElement("Page" + pageCount.ToString)
				newPage = False
			End If
			label = CreateLabelElement(LabelStartPosition) ' frame
			' initialize line element
			line = Document.CreateElement("Line")
			' CBool converts the test-data setting; when it is true, TEST: is put before the
			' company on every label, and text that is neither a Boolean nor a number makes CBool
			' throw.
			If CBool(RenbeTix.cMM_XX_Transmitter.GetDcTestData) Then
				line.InnerText = "TEST: " + gCompany
			Else
				line.InnerText = gCompany
			End If
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			' Account and period share one line, separated by two spaces.
			line.InnerText = accountNo + "  " + period
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Contact: " + gPrep
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Telephone: " + telephone
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Email: " + gEmail
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			' In multi mode the last line numbers the label against the total, for example # 3 of
			' 5; otherwise an empty line is still appended, so every label has six lines.
			If multiLabel = True Then
				line.InnerText = "# " + labelNo.ToString + " of " + LabelCount.ToString
			Else
				line.InnerText = ""
			End If
			label.AppendChild(line)
			' add this frame to page
			page.AppendChild(label)
			LabelStartPosition = LabelStartPosition + 1
			If LabelStartPosition > 29 Then ' we have a full page
				Document.DocumentElement.AppendChild(page)
				newPage = True
				LabelStartPosition = 0
			End If
		Next
		If newPage = False Then ' we have partial page
			Document.DocumentElement.AppendChild(page)
		End If
		LastPage2 = pageCount ' return pages
		Cursor.Current = Cursors.Default
	End Sub
End Class
''' <summary>
''' Delaware labels take company and account from transmitter settings, falling back to the company
''' record and the DE state account; the contact name has no fallback.
''' </summary>
Friend Class DelawareMagMediaLabels : Inherits LabelPrinter
	Friend Sub New()
		ReportTitle = "Delaware Mag-Media Labels"
		Identifier2 = cEnum.RpIdentifier.kMagMediaLabels
		CanChangeLayout = True
		IsPageNumbered = False
	End Sub
	Friend Sub GenerateDelawarePages(doc As XmlDocument) ' DelawareMultiPDF
		Call FillDelawarePages(doc)
		ShowDisplayWindow(True)
	End Sub
	Private Sub FillDelawarePages(ByVal doc As XmlDocument) ' DelawarePDF
		Dim multiLabel As Boolean ' multi label?
		Dim telephone As String
		Dim labelNo, pageCount As Int32
		Dim period As String = ""
		Dim page As XmlElement = Nothing ' page header
		Dim label As XmlElement = Nothing ' label data
		Dim line As XmlElement = Nothing ' line element
		Dim reportId As cEnum.RpIdentifier
		Dim accountNo As String
		Dim volume As String
		Dim companyName, contactName As String
		Dim newPage As Boolean

		Call LoadOptions(cEnum.RpIdentifier.kDelawareQuarterly)

		companyName = cMM_XX_Transmitter.GetTransmitterName
		If companyName.Length = 0 Then companyName = AppState.Company.Name

		accountNo = cMM_XX_Transmitter.GetDeAccountNumber
		If accountNo.Length = 0 Then accountNo = clsCoState.GetAccountUI("DE")

		contactName = cMM_XX_Transmitter.GetTransmitterContactName
		telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone
		' When an extension is set it is appended after the phone, so 555-0100 with extension 12
		' becomes 555-0100 ext. 12; an empty extension leaves the phone unchanged.
		If cMM_XX_Transmitter.GetTransmitterContactExtension <> "" Then telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone + " ext. " + cMM_XX_Transmitter.GetTransmitterContactExtension

		period = "Qtr: " + doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText + " "
		period = period + "Year: " + doc.SelectSingleNode("//ReportPeriod/Year").InnerText
		reportId = CType(CType(doc.SelectSingleNode("//Identifier").InnerText, String), cEnum.RpIdentifier)
		If ReportPrinterBase.ReadDefaultSetting(reportId, "MM Label Option", "Individual") = "Multi" Then
			multiLabel = True
		Else
			multiLabel = False
		End If
		newPage = True
		pageCount = 0
		Cursor.Current = Cursors.WaitCursor
		For labelNo = 1 To LabelCount
			If newPage = True Then ' start of new page
				pageCount = pageCount + 1
				page = Document.CreateElement("Page" + pageCount.ToString)
				newPage = False
			End If
			label = CreateLabelElement(LabelStartPosition) ' frame
			' initialize line element
			line = Document.CreateElement("Line")
			line.InnerText = companyName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = accountNo
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = period
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Contact: " + contactName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Telephone: " + telephone
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			' Multi mode prints Vol n of N; otherwise the sixth line is present but empty, which
			' keeps the line count fixed.
			If multiLabel = True Then
				volume = "Vol " + labelNo.ToString + " of " + LabelCount.ToString
			Else
				volume = ""
			End If
			line.InnerText = volume
			label.AppendChild(line)
			' add this frame to page
			page.AppendChild(label)
			LabelStartPosition = LabelStartPosition + 1
			If LabelStartPosition > 29 Then ' we have a full page
				Document.DocumentElement.AppendChild(page)
				newPage = True
				LabelStartPosition = 0
			End If
		Next
		If newPage = False Then ' we have partial page
			Document.DocumentElement.AppendChild(page)
		End If
		LastPage2 = pageCount ' return pages
		Cursor.Current = Cursors.Default
	End Sub
End Class
''' <summary>
''' Georgia labels always carry a volume line, because this class reads no single-or-multi setting.
''' </summary>
Friend Class GeorgiaMagMediaLabels : Inherits LabelPrinter
	Friend Sub New()
		ReportTitle = "Georgia Mag-Media Labels"
		Identifier2 = cEnum.RpIdentifier.kMagMediaLabels
		CanChangeLayout = True
		IsPageNumbered = False
	End Sub
	Friend Sub GenerateGeorgiaPages(doc As XmlDocument) ' GeorgiaMultiPDF
		Call FillGeorgiaPages(doc)
		ShowDisplayWindow(True)
	End Sub
	Private Sub FillGeorgiaPages(ByVal doc As XmlDocument) ' GeorgiaPDF
		Dim newPage As Boolean
		Dim labelNo, pageCount As Int32
		Dim page As XmlElement = Nothing ' page header
		Dim label As XmlElement = Nothing ' label data
		Dim line As XmlElement = Nothing ' line element
		Dim quarterText, contactName, yearText, telephone, accountNo As String
		Call LoadOptions(cEnum.RpIdentifier.kGeorgiaQuarterly)
		contactName = cMM_XX_Transmitter.GetTransmitterContactName
		' Contact and phone fall back to the report XML's Contact node when the transmitter values
		' are empty, while the account number always comes from the XML.
		If contactName.Length = 0 Then contactName = doc.SelectSingleNode("//Contact/Name").InnerText
		telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone
		If telephone.Length = 0 Then telephone = doc.SelectSingleNode("//Contact/Telephone").InnerText
		quarterText = doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		yearText = doc.SelectSingleNode("//ReportPeriod/Year").InnerText
		accountNo = doc.SelectSingleNode("//Company/StateAccountUI").InnerText
		' changed to puut all on one form, rather than multiples
		newPage = True
		pageCount = 0
		Cursor.Current = Cursors.WaitCursor
		For labelNo = 1 To LabelCount
			If newPage = True Then ' start of new page
				pageCount = pageCount + 1
				page = Document.CreateElement("Page" + pageCount.ToString)
				newPage = False
			End If
			label = CreateLabelElement(LabelStartPosition) ' frame
			' initialize line element
			line = Document.CreateElement("Line")
			line.InnerText = "GA DOL-4N Wage Report"
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			' Quarter and year are joined with a slash, and eight spaces separate them from the
			' GDOL account.
			line.InnerText = quarterText + "/" + yearText + "        GDOL: " + accountNo
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Contact: " + contactName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Telephone: " + telephone
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			' Each label is numbered against LabelCount, so 3 labels read Vol. 1 of 3 through Vol.
			' 3 of 3.
			line.InnerText = "Vol. " + labelNo.ToString + " of " + LabelCount.ToString
			label.AppendChild(line)
			' add this frame to page
			page.AppendChild(label)
			LabelStartPosition = LabelStartPosition + 1
			If LabelStartPosition > 29 Then ' we have a full page
				Document.DocumentElement.AppendChild(page)
				newPage = True
				LabelStartPosition = 0
			End If
		Next
		If newPage = False Then ' we have partial page
			Document.DocumentElement.AppendChild(page)
		End If
		LastPage2 = pageCount ' return pages
		Cursor.Current = Cursors.Default
	End Sub
End Class
''' <summary>
''' Hawaii labels show a fixed heading, the company, an account number chosen by a program setting
''' and the quarter end date.
''' </summary>
Friend Class HawaiiMagMediaLabels : Inherits LabelPrinter
	Friend Sub New()
		ReportTitle = "Hawaii Mag-Media Labels"
		Identifier2 = cEnum.RpIdentifier.kMagMediaLabels
		CanChangeLayout = True
		IsPageNumbered = False
	End Sub
	Friend Sub GenerateHawaiiPages(ByVal doc As XmlDocument) ' HawaiiMultiPDF
		Call FillHawaiiPages(doc)
		ShowDisplayWindow(True)
	End Sub
	Private Sub FillHawaiiPages(ByVal doc As XmlDocument) ' HawaiiPDF
		Dim newPage As Boolean
		Dim labelNo, pageCount As Int32
		Dim page As XmlElement = Nothing ' page header
		Dim label As XmlElement = Nothing ' label data
		Dim line As XmlElement = Nothing ' line element
		Dim companyName, accountNo, quarterEnd As String
		Call LoadOptions(cEnum.RpIdentifier.kHawaiiQW)
		companyName = cMM_XX_Transmitter.GetTransmitterName
		If companyName.Length = 0 Then companyName = doc.SelectSingleNode("//Company/Name").InnerText
		' The DateEnd text is parsed to a Date and printed with a two-digit month, day and year;
		' text that is not a date makes the conversion throw.
		quarterEnd = Format(CType(doc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText, Date), "MM/dd/yy")
		' The setting defaults to 1, which takes the account from Company/StateAccountUI; any
		' other number uses the transmitter's Hawaii number, and non-numeric text makes CInt
		' throw.
		If CInt(AppState.Program.GetSetting("State Mag Media", "Include Company Option", "1")) = 1 Then
			accountNo = doc.SelectSingleNode("//Company/StateAccountUI").InnerText
		Else
			accountNo = cMM_XX_Transmitter.GetHiSvNumber
		End If
		' changed to puut all on one form, rather than multiples
		newPage = True
		pageCount = 0
		Cursor.Current = Cursors.WaitCursor
		For labelNo = 1 To LabelCount
			If newPage = True Then ' start of new page
				pageCount = pageCount + 1
				page = Document.CreateElement("Page" + pageCount.ToString)
				newPage = False
			End If
			' Hawaii labels have four lines and no label numbering.
			label = CreateLabelElement(LabelStartPosition) ' frame
			' initialize line element
			line = Document.CreateElement("Line")
			line.InnerText = "QWRS-VB - Employee Wage Records"
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = companyName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = accountNo
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Quarter Ending: " + quarterEnd
			label.AppendChild(line)
			' add this frame to page
			page.AppendChild(label)
			LabelStartPosition = LabelStartPosition + 1
			If LabelStartPosition > 29 Then ' we have a full page
				Document.DocumentElement.AppendChild(page)
				newPage = True
				LabelStartPosition = 0
			End If
		Next
		If newPage = False Then ' we have partial page
			Document.DocumentElement.AppendChild(page)
		End If
		LastPage2 = pageCount ' return pages
		Cursor.Current = Cursors.Default
	End Sub
End Class
''' <summary>
''' Iowa labels follow the same six-line layout as Delaware, using the IA account and the Iowa
''' report options.
''' </summary>
Friend Class IowaMagMediaLabels : Inherits LabelPrinter
	Friend Sub New()
		ReportTitle = "Iowa Mag-Media Labels"
		Identifier2 = cEnum.RpIdentifier.kMagMediaLabels
		CanChangeLayout = True
		IsPageNumbered = False
	End Sub
	Friend Sub GenerateIowaPages(doc As XmlDocument) ' IowaMultiPDF
		Call FillIowaPages(doc)
		ShowDisplayWindow(True)
	End Sub
	Private Sub FillIowaPages(ByVal doc As XmlDocument) ' IOWAPDF
		Dim multiLabel As Boolean ' multi label?
		Dim labelNo, pageCount As Int32
		Dim period As String = ""
		Dim page As XmlElement = Nothing ' page header
		Dim label As XmlElement = Nothing ' label data
		Dim line As XmlElement = Nothing ' line element
		Dim reportId As cEnum.RpIdentifier
		Dim accountNo As String
		Dim volume As String
		Dim companyName, contactName, telephone As String
		Dim newPage As Boolean
		Call LoadOptions(cEnum.RpIdentifier.kIowaQuarterly)
		companyName = cMM_XX_Transmitter.GetTransmitterName
		If companyName.Length = 0 Then companyName = AppState.Company.Name
		accountNo = cMM_XX_Transmitter.GetIaAccountNumber
		' The IA state account is used only when the Iowa transmitter account number is empty.
		If accountNo.Length = 0 Then accountNo = clsCoState.GetAccountUI("IA")
		contactName = cMM_XX_Transmitter.GetTransmitterContactName
		telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone
		' When an extension is set it follows the phone after ext., and the contact name is used
		' as it is even when empty.
		If cMM_XX_Transmitter.GetTransmitterContactExtension <> "" Then telephone = cMM_XX_Transmitter.GetTransmitterContactTelephone + " ext. " + cMM_XX_Transmitter.GetTransmitterContactExtension
		period = "Qtr: " + doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText + " "
		period = period + "Year: " + doc.SelectSingleNode("//ReportPeriod/Year").InnerText
		reportId = CType(CType(doc.SelectSingleNode("//Identifier").InnerText, String), cEnum.RpIdentifier)
		If ReportPrinterBase.ReadDefaultSetting(reportId, "MM Label Option", "Individual") = "Multi" Then
			multiLabel = True
		Else
			multiLabel = False
		End If
		newPage = True
		pageCount = 0
		Cursor.Current = Cursors.WaitCursor
		For labelNo = 1 To LabelCount
			If newPage = True Then ' start of new page
				pageCount = pageCount + 1
				page = Document.CreateElement("Page" + pageCount.ToString)
				newPage = False
			End If
			label = CreateLabelElement(LabelStartPosition) ' frame
			' initialize line element
			line = Document.CreateElement("Line")
			line.InnerText = companyName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = accountNo
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = period
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Contact: " + contactName
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			line.InnerText = "Telephone: " + telephone
			label.AppendChild(line)
			line = Document.CreateElement("Line")
			' Single mode still writes an empty volume line, so every Iowa label has six lines.
			If multiLabel = True Then
				volume = "Vol " + labelNo.ToString + " of " + LabelCount.ToString
			Else
				volume = ""
			End If
			line.InnerText = volume
			label.AppendChild(line)
			' add this frame to page
			page.AppendChild(label)
			LabelStartPosition = LabelStartPosition + 1
			If LabelStartPosition > 29 Then ' we have a full page
				Document.DocumentElement.AppendChild(page)
				newPage = True
				LabelStartPosition = 0
			End If
		Next
		If newPage = False Then ' we have partial page
			Document.DocumentElement.AppendChild(page)
		End If
		LastPage2 = pageCount ' return pages
		Cursor.Current = Cursors.Default
	End Sub
End Class
End Namespace
