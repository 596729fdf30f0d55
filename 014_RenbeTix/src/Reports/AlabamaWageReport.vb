' Three state unemployment wage exports write fixed-width text records into one output file per
' run, one class per state with the same shape: a constructor sets ReportCode (and RecordLength
' for Alabama and Arizona), and ExportWages calls InitializeReport, opens the file and walks
' CompanyIds. The company matching Cos uses the XML passed in, while every other id is opened with
' OpenCompany and a new quarterly report is built for the same PeriodStart and PeriodEnd; ids that
' fail to open are skipped. Employees are read page by page from each company's XML and turned
' into one or two records, while TotalCompanies, TotalEmployees and ReservedCounter are kept for
' trailers and the log. Alabama and Arizona patch records produced by shared builders column by
' column, whereas Arkansas builds its records from blank buffers, and CloseFile runs in a Finally
' block so the file is closed even when a record throws.
Option Strict Off
Option Explicit On

Namespace Reports

Friend Class AlabamaWageReport
	Inherits MagneticMediaReport
	
	''' <summary>
	''' Shared, so GetReportPrefix returns the same prefix without an instance and the constructor
	''' sets it as ReportCode.
	''' </summary>
	Private Shared RPP_UI As String = "AL UI "
	
	Friend Sub New()
		ReportCode = RPP_UI
		RecordLength = 276
	End Sub
	
	Friend Shared Function GetOutputFileName() As String
		GetOutputFileName = "ALAWAGES"
	End Function
	
	Friend Shared Function GetReportPrefix() As String
		GetReportPrefix = RPP_UI
	End Function
	
	''' <summary>
	''' Writes the C and D header records once, then for each company an A record, one S record per
	''' employee and an E total record, and finally a single Z record; the record order is fixed by
	''' these calls.
	''' </summary>
	Friend Sub ExportWages(ByVal Cos As Integer, ByVal xCo As System.Xml.XmlDocument)
		Dim tempOpenCoResults As RenbeTix.Support.cEnum.OpenCoResults

		Dim coIx As Integer
		Dim coXml As System.Xml.XmlDocument = Nothing

		InitializeReport(xCo)

		Dim xEe As System.Xml.XmlNode
		Dim rpObj As AlabamaQuarterlyReport

		Dim sc As Integer
		Try
			If Me.OpenOutputFile() Then
				WriteRecord(RecT21_2711CF_1(xCo))
				WriteRecord(RecT21_2711DF_1(xCo))
				' The company equal to Cos reuses xCo instead of being opened again; any other
				' company whose OpenCompany result is neither A_New_Instance_Started nor OK is
				' skipped before anything is logged or written for it.
				For coIx = 0 To CompanyIds.GetUpperBound(0)
					If CompanyIds(coIx) = Cos Then
						coXml = xCo
					Else
						tempOpenCoResults = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MMX, CompanyIds(coIx), "")
						If tempOpenCoResults = RenbeTix.Support.cEnum.OpenCoResults.A_New_Instance_Started Or tempOpenCoResults = RenbeTix.Support.cEnum.OpenCoResults.OK Then
							rpObj = New AlabamaQuarterlyReport
							rpObj.SetDates(PeriodStart, PeriodEnd)
							rpObj.BuildXmlDocument()
							coXml = rpObj.RpXML
						Else
							Continue For
						End If
					End If

					ReportLogger.AddItem("")
					ReportLogger.AddItem(coXml.SelectSingleNode("//Company/Name").InnerText)

					WriteRecord(RecT21_2711AF_1(coXml))

					TotalCompanies += 1

					' ReservedCounter counts S records for this company only and is logged after
					' its E record, while TotalEmployees keeps growing across companies and later
					' feeds the Z record.
					ReservedCounter = 0

					' Pages run from 1 to LastPage, so a LastPage of 0 gives that company its A
					' and E records with no S records between them.
					For sc = 1 To CInt(coXml.SelectSingleNode("//WageList/LastPage").InnerText)
						For Each xEe In coXml.SelectNodes("//Page[@Number=" & sc & "]/Employee")
							WriteRecord(RecS21_2711SF_1(coXml, xEe))

							ReservedCounter += 1
							TotalEmployees += 1
						Next
					Next

					WriteRecord(RecT21_2711EF_1(coXml))

					ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
				Next

				' coXml here is whichever company document the loop assigned last.
				WriteRecord(RecT21_2711ZF_1(coXml))
			End If

		Finally
			' Runs even when OpenOutputFile returned False or a record builder threw.
			CloseFile(Cos, False)
		End Try
	End Sub
	
	''' <summary>
	''' Starts from the shared transmitter record and overwrites it in place; each Remove is paired
	''' with an Insert of the same width, so later offsets stay where the base builder put them.
	''' </summary>
	Private Function RecT21_2711CF_1(ByVal xCo As System.Xml.XmlDocument) As System.Text.StringBuilder

		Dim sValue As String
		Dim p1Date As Date

		Dim sb As System.Text.StringBuilder = BuildTransmitterRecord()

		' Indices 1 through 4 take the report period's end date as a two-digit month followed by a
		' two-digit year, from the MMyy format.
		sb.Remove(1, 4)
		p1Date = xCo.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
		sValue = Format(p1Date, "MMyy")
		sb.Insert(1, sValue) 'T1

		sb.Remove(14, 9)
		sb.Insert(14, New String(" "c, 9))

		' Blanks indices 158 through 274.
		sb.Remove(158, 117)
		sb.Insert(158, New String(" "c, 117))

		RecT21_2711CF_1 = sb

	End Function

	Private Function RecT21_2711DF_1(ByVal xCo As System.Xml.XmlDocument) As System.Text.StringBuilder

		Dim sValue As String
		Dim p1Date As Date

		Dim sb As System.Text.StringBuilder = BuildFileHeaderRecordB()

		sb.Remove(1, 4)
		p1Date = xCo.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
		sValue = Format(p1Date, "MMyy")
		sb.Insert(1, sValue) 'T1

		sb.Remove(5, 9)
		' Dashes are stripped from the transmitter FEIN, and an empty result becomes nine zeros.
		sValue = RenbeTix.cMM_XX_Transmitter.GetTransmitterFein().Replace("-", "")
		If sValue = "" Then sValue = "000000000"
		sb.Insert(5, sValue)

		RecT21_2711DF_1 = sb

	End Function

	Private Function RecT21_2711AF_1(ByVal xCo As System.Xml.XmlDocument) As System.Text.StringBuilder

		Dim sValue As String
		Dim p1Date As Date

		Dim sb As System.Text.StringBuilder = BuildCompanyRecord(xCo)

		sb.Remove(1, 4)
		p1Date = xCo.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
		sValue = Format(p1Date, "MMyy")
		sb.Insert(1, sValue)

		' The nine-character field starting at index 5 is rewritten with PadChar only when its
		' first character is a space; any other content stays as the company builder wrote it.
		If sb.Chars(5).ToString = " " Then
			sb.Remove(5, 9)
			sb.Insert(5, New String(PadChar, 9))
		End If

		sb.Remove(73, 85)
		sb.Insert(73, New String(" "c, 85))

		sb.Remove(158, 1)
		sb.Insert(158, "S")

		sb.Remove(160, 114)
		sb.Insert(160, New String(" "c, 114))

		RecT21_2711AF_1 = sb

	End Function
	
	''' <summary>
	''' Overlays the shared employee record with Alabama values: SSN at 1, name at 10, the fixed
	''' state code AL at 123, period at 127, wages at 131 and the UI account at 140, with blanks
	''' elsewhere.
	''' </summary>
	Private Function RecS21_2711SF_1(ByVal xCo As System.Xml.XmlDocument, ByVal xEe As System.Xml.XmlNode) As System.Text.StringBuilder

		Dim sValue As String
		Dim p1Date As Date
		
		Dim sb As System.Text.StringBuilder = BuildEmployeeRecord(xCo, xEe)
		
		sb.Remove(1, 9)
		sValue = xEe.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
		' An empty SSN, or one IsValidSsn rejects, is replaced by the fixed nine-digit value
		' shown.
		If sValue = "" Or Not IsValidSsn(sValue) Then sValue = "888888888"
		sb.Insert(1, sValue) 'S2
		
		sb.Remove(10, 27)
		' The name is built as LAST FIRST MIDDLE in upper case, adding each of the first and
		' middle names only when it is non-blank, then right-padded to 27.
		sValue = xEe.SelectSingleNode("LastName").InnerText.Trim.ToUpper
		If xEe.SelectSingleNode("FirstName").InnerText.Trim.ToUpper <> "" Then _
		sValue &= " " & xEe.SelectSingleNode("FirstName").InnerText.Trim.ToUpper
		If xEe.SelectSingleNode("MiddleName").InnerText.Trim.ToUpper <> "" Then _
		sValue &= " " & xEe.SelectSingleNode("MiddleName").InnerText.Trim.ToUpper
		sValue = sValue.PadRight(27, " "c)
		sb.Insert(10, sValue) 'S3
		
		sb.Remove(37, 86)
		sb.Insert(37, New String(" "c, 86))
		
		sb.Remove(123, 2)
		sb.Insert(123, "AL")
		
		sb.Remove(127, 4)
		p1Date = xCo.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
		sValue = Format(p1Date, "MMyy")
		sb.Insert(127, sValue) 'S4
		
		sb.Remove(131, 9)
		sValue = xEe.SelectSingleNode("UIWages").InnerText
		' Wages lose the decimal separator and are left-padded with zeros to 9; with a period as
		' DecimalSeparator, 1234.56 becomes 123456 and then 000123456.
		sValue = sValue.Replace(CStr(DecimalSeparator), "").PadLeft(9, "0"c)
		sb.Insert(131, sValue) 'S5
		
		sb.Remove(140, 10)
		sValue = xCo.SelectSingleNode("//Company/StateAccountUI").InnerText
		' The account is padded or cut to the 10 characters removed above.
		sb.Insert(140, sValue.PadRight(10, " "c).Substring(0, 10)) 'S6
		
		sb.Remove(150, 125)
		sb.Insert(150, New String(" "c, 125))
		
		RecS21_2711SF_1 = sb
		
	End Function
	
	''' <summary>
	''' Builds the per-company total record: the employee count from WageList/Employees, padded to 7
	''' with PadChar at index 1, and the company UI wage total without its separator, padded to 13
	''' at index 8.
	''' </summary>
	Private Function RecT21_2711EF_1(ByVal xCo As System.Xml.XmlDocument) As System.Text.StringBuilder

		Dim sValue As String

		Dim sb As System.Text.StringBuilder = BuildTotalRecord(xCo)

		sb.Remove(1, 7)
		sValue = xCo.SelectSingleNode("//WageList/Employees").InnerText
		sValue = sValue.PadLeft(7, PadChar)
		sb.Insert(1, sValue) 'T1

		sb.Remove(8, 13)
		sValue = xCo.SelectSingleNode("//WageList/UIWages").InnerText
		sValue = sValue.Replace(CStr(DecimalSeparator), "").PadLeft(13, PadChar)
		sb.Insert(8, sValue) 'T2
		' The same digit string is added as a Long to ReservedTotalA, so the accumulated sum uses
		' the same separator-less units as the field.
		ReservedTotalA += CLng(sValue)

		sb.Remove(21, 254)
		sb.Insert(21, New String(" "c, 254))

		RecT21_2711EF_1 = sb
	End Function

	''' <summary>
	''' The Z trailer takes its count from TotalEmployees, which runs across every company written,
	''' not from the document passed in.
	''' </summary>
	Private Function RecT21_2711ZF_1(ByVal xco As System.Xml.XmlDocument) As System.Text.StringBuilder
		Dim sValue As String
		Dim sb As System.Text.StringBuilder = BuildFinalRecord(xco)
		sb.Remove(1, 7)
		sValue = CStr(TotalEmployees).PadLeft(7, PadChar)
		sb.Insert(1, sValue)
		sb.Remove(8, 267)
		sb.Insert(8, New String(" "c, 267))
		RecT21_2711ZF_1 = sb
	End Function

End Class

Friend Class ArkansasWageReport
	Inherits MagneticMediaReport
	
	Private Shared RPP_UI As String = "AR UI "
	
	Friend Sub New()
		ReportCode = RPP_UI
	End Sub
	
	Friend Shared Function GetOutputFileName() As String
		GetOutputFileName = "AR209B.TXT"
	End Function
	
	Friend Shared Function GetReportPrefix() As String
		GetReportPrefix = RPP_UI
	End Function
	
	''' <summary>
	''' Arkansas writes no file-level header or trailer: each company contributes an E1 and E2 pair,
	''' followed by a 1S and 2S pair per employee.
	''' </summary>
	Friend Sub ExportWages(ByVal Cos As Integer, ByVal xCo As System.Xml.XmlDocument)
		Dim tempOpenCoResults As RenbeTix.Support.cEnum.OpenCoResults
		
		Dim coIx As Integer
		Dim coXml As System.Xml.XmlDocument = Nothing

		InitializeReport(xCo)
		Try
			If Me.OpenOutputFile() Then

				For coIx = 0 To CompanyIds.GetUpperBound(0)
					If CompanyIds(coIx) = Cos Then
						coXml = xCo
					Else
						tempOpenCoResults = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MMX, CompanyIds(coIx), "")
						If tempOpenCoResults = RenbeTix.Support.cEnum.OpenCoResults.A_New_Instance_Started Or tempOpenCoResults = RenbeTix.Support.cEnum.OpenCoResults.OK Then
							Dim rpObj As ArkansasQuarterlyReport = New ArkansasQuarterlyReport
							rpObj.SetDates(PeriodStart, PeriodEnd)
							rpObj.BuildXmlDocument()
							coXml = rpObj.RpXML
						Else
							Continue For
						End If
					End If

					ReportLogger.AddItem("")
					ReportLogger.AddItem(coXml.SelectSingleNode("//Company/Name").InnerText)

					WriteRecord(RecE1(coXml))
					WriteRecord(RecE2(coXml))

					TotalCompanies += 1

					ReservedCounter = 0

					Dim sc As Integer
					For sc = 1 To CInt(coXml.SelectSingleNode("//WageList/LastPage").InnerText)
						Dim xEe As System.Xml.XmlNode
						For Each xEe In coXml.SelectNodes("//Page[@Number=" & sc & "]/Employee")
							WriteRecord(RSrp(coXml, xEe))
							WriteRecord(RSwh(coXml, xEe))

							ReservedCounter += 1
							TotalEmployees += 1
						Next
					Next

					ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
				Next
			End If

		Finally
			CloseFile(Cos, False)
		End Try
	End Sub
	
	Private Function RecE1(ByVal xCo As System.Xml.XmlDocument) As System.Text.StringBuilder
		Dim sValue, zSSAN As String

		' The buffer starts as 137 spaces and each field is inserted at its column, pushing the
		' filler right. A value shorter than its field therefore leaves the following spaces as
		' padding, and setting Length to 137 at the end drops the pushed-out filler.
		Dim sb As New System.Text.StringBuilder(New String(" "c, 137))
		sb.Insert(0, "1E") 'T1

		' The year of PeriodEnd fills indices 2 through 5, ahead of the FEIN at 6.
		sb.Insert(2, PeriodEnd.Year.ToString) 'T2

		zSSAN = xCo.SelectSingleNode("//Company/FEIN").InnerText
		' An invalid FEIN is only logged; the value is still written with its dashes removed and
		' padded to 9.
		If Not IsValidTaxIdPrefix(zSSAN, False) Then ReportLogger.AddItem("  Error: Company's FEIN is missing or invalid.")
		zSSAN = zSSAN.Replace("-", "")
		zSSAN = zSSAN.PadRight(9, " "c)
		sb.Insert(6, zSSAN) 'T3

		sb.Insert(15, New String(" "c, 9)) 'T4

		sValue = xCo.SelectSingleNode("//Company/Name").InnerText
		sValue = sValue.ToUpper.PadRight(50, " "c)
		If sValue.Length > 50 Then sValue = sValue.Substring(0, 50)
		sb.Insert(24, sValue) 'T5

		sValue = xCo.SelectSingleNode("//Company/Street1").InnerText & " "
		sValue &= xCo.SelectSingleNode("//Company/Street2").InnerText
		If sValue.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's street address is missing.")
		sValue = sValue.ToUpper.PadRight(40, " "c)
		If sValue.Length > 40 Then sValue = sValue.Substring(0, 40)
		sb.Insert(74, sValue) 'T6

		' IsForeign must be text that CBool can convert; a True value marks index 114 with X.
		If CBool(xCo.SelectSingleNode("//Company/IsForeign").InnerText) Then
			sValue = "X"
		Else
			sValue = " "
		End If
		sb.Insert(114, sValue) 'T7

		sb.Insert(115, New String(" "c, 13)) 'T8

		sb.Insert(128, New String(PadChar, 9)) 'T9

		sb.Length = 137
		RecE1 = sb
	End Function
	
	Private Function RecE2(ByVal xCo As System.Xml.XmlDocument) As System.Text.StringBuilder
		Dim sValue As String

		' Uses the same insert-then-truncate approach as RecE1, on a 128-space buffer.
		Dim sb As New System.Text.StringBuilder(New String(" "c, 128))
		sb.Insert(0, "2E") 'T1

		sValue = xCo.SelectSingleNode("//Company/City").InnerText
		If sValue.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's city is missing.")
		sValue = sValue.ToUpper.PadRight(25, " "c)
		If sValue.Length > 25 Then sValue = sValue.Substring(0, 25)
		sb.Insert(2, sValue) 'T3

		sValue = xCo.SelectSingleNode("//Company/State").InnerText
		If sValue.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's state is missing.")
		sValue = sValue.ToUpper.PadRight(2, " "c)
		sb.Insert(27, sValue) 'T4

		' The ExtractPart(4) part gets a leading dash only when it has exactly four characters and
		' goes at index 37, ahead of the ExtractPart(5) part at 42; indices 29 to 36 after the
		' state keep their original blanks.
		sValue = ExtractPart(4, xCo.SelectSingleNode("//Company/PostalCode").InnerText)
		If sValue.Length = 4 Then sValue = "-" & sValue
		sb.Insert(37, sValue) 'T5
		sValue = ExtractPart(5, xCo.SelectSingleNode("//Company/PostalCode").InnerText)
		If sValue.Trim.Length <> 5 Then ReportLogger.AddItem("  Error: Company's postal code is missing or invalid.")
		sb.Insert(42, sValue) 'T5

		sb.Insert(47, " ") 'T6

		sValue = xCo.SelectSingleNode("//Company/Type").InnerText
		sValue = sValue.ToUpper.PadRight(1, " "c)
		sb.Insert(48, sValue) 'T7

		sb.Insert(49, "  ")

		' The establishment number comes from a stored default setting for MM_AR_UI, with an empty
		' default; values longer than 4 are cut to 4.
		sValue = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.MM_AR_UI, "Establishment Number", "")
		If sValue.Length > 4 Then
			sValue = sValue.Substring(0, 4).PadRight(4, " "c)
		End If
		sb.Insert(51, sValue) 'T8

		sb.Insert(55, " ")

		sb.Insert(56, New String(" "c, 75)) 'T9

		sb.Length = 128
		RecE2 = sb
	End Function
	
	''' <summary>
	''' Wkr is a display name used only in log messages, built as Last, First plus the middle
	''' initial.
	''' </summary>
	Private Function RSrp(ByVal xCo As System.Xml.XmlDocument, ByVal xEe As System.Xml.XmlNode) As System.Text.StringBuilder
		Dim sValue, Wkr As String
		Wkr = xEe.SelectSingleNode("LastName").InnerText.Trim
		sValue = xEe.SelectSingleNode("FirstName").InnerText.Trim
		If sValue.Length > 0 Then Wkr &= ", " & sValue
		sValue = xEe.SelectSingleNode("MiddleName").InnerText.Trim
		If sValue.Length > 0 Then Wkr &= " " & sValue.Substring(0, 1)

		Dim sb As New System.Text.StringBuilder(New String(" "c, 155))
		sb.Insert(0, "1S")

		sValue = xEe.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
		' In a single-line If, the statement after the colon also belongs to Then, so the nine
		' zeros are used only when the SSN is empty or invalid, right after the error is logged.
		If sValue = "" Or Not IsValidSsn(sValue) Then ReportLogger.AddItem("  Error: " & Wkr & " SSAN is missing or invalid.") : sValue = "000000000"
		sb.Insert(2, sValue)

		' Name parts are cut to 20, 15, 15 and 4 characters but not padded; the blank buffer
		' supplies the rest of each field before the next fixed index.
		sValue = xEe.SelectSingleNode("LastName").InnerText.Trim
		If sValue.Length > 20 Then sValue = sValue.Substring(0, 20)
		sb.Insert(11, sValue)

		sValue = xEe.SelectSingleNode("FirstName").InnerText.Trim
		If sValue.Length > 15 Then sValue = sValue.Substring(0, 15)
		sb.Insert(31, sValue)

		sValue = xEe.SelectSingleNode("MiddleName").InnerText.Trim
		If sValue.Length > 15 Then sValue = sValue.Substring(0, 15)
		sb.Insert(46, sValue)

		sValue = xEe.SelectSingleNode("Suffix").InnerText.Trim
		If sValue.Length > 4 Then sValue = sValue.Substring(0, 4)
		sb.Insert(61, sValue)

		sValue = xEe.SelectSingleNode("Address/Street1").InnerText.ToUpper
		If sValue = "" Then ReportLogger.AddItem("  Error: " & Wkr & "  delivery address is missing.")
		If xEe.SelectSingleNode("Address/Street2").InnerText <> "" Then sValue &= " " & xEe.SelectSingleNode("Address/Street2").InnerText
		If sValue.Length > 40 Then sValue = sValue.Substring(0, 40)
		sb.Insert(65, sValue)

		' UseCountryCode selects the foreign layout: province, a 10-character country code, and a
		' right-aligned 10-character postal code at 140. Otherwise the record gets city, state
		' padded to 10, the dash-prefixed ExtractPart(4) part at 140 and the ExtractPart(5) part
		' at 145.
		If CBool(xEe.SelectSingleNode("Address/UseCountryCode").InnerText.ToUpper) Then
			sValue = xEe.SelectSingleNode("Address/Province").InnerText.ToUpper
			If sValue = "" Then ReportLogger.AddItem("  Error: " & Wkr & "  province is missing.")
			sValue = sValue.PadRight(25, " "c)
			If sValue.Length > 25 Then sValue = sValue.Substring(0, 25)
			sb.Insert(105, sValue)
			sValue = xEe.SelectSingleNode("Address/CountryCode").InnerText
			If sValue = "" Then ReportLogger.AddItem("  Error: " & Wkr & "  Country Code is missing.")
			sb.Insert(130, sValue.PadRight(10, " "c))
			sValue = xEe.SelectSingleNode("Address/PostalCode").InnerText
			If sValue = "" Then ReportLogger.AddItem("  Error: " & Wkr & "  postal code is missing.")
			sb.Insert(140, sValue.PadLeft(10, " "c))
		Else
			sValue = xEe.SelectSingleNode("Address/City").InnerText.ToUpper
			If sValue = "" Then ReportLogger.AddItem("  Error: " & Wkr & "  city is missing.")
			sValue = sValue.PadRight(25, " "c)
			If sValue.Length > 25 Then sValue = sValue.Substring(0, 25)
			sb.Insert(105, sValue)
			sValue = xEe.SelectSingleNode("Address/State").InnerText
			If sValue = "" Then ReportLogger.AddItem("  Error: " & Wkr & "  State/Province is missing.")
			sb.Insert(130, sValue.PadRight(10, " "c))
			sValue = ExtractPart(4, xEe.SelectSingleNode("Address/PostalCode").InnerText)
			If Not sValue = "" Then sValue = "-" & sValue
			sb.Insert(140, sValue)
			sValue = ExtractPart(5, xEe.SelectSingleNode("Address/PostalCode").InnerText)
			If sValue = "" Then ReportLogger.AddItem("  Error: " & Wkr & "  postal code is missing.")
			sb.Insert(145, sValue)
		End If

		sb.Insert(150, " ")

		' The state code comes from the company's TaxState through GetStateCode, not from the
		' employee's address.
		sValue = xCo.SelectSingleNode("//TaxState").InnerText
		sValue = GetStateCode(sValue)
		sb.Insert(151, sValue)

		sb.Insert(153, "  ")

		sb.Length = 155
		RSrp = sb
	End Function
	
	''' <summary>
	''' Second employee record, holding the UI account, quarter month and year, UI, taxable and
	''' withholding amounts, weeks, and hire and termination month-year.
	''' </summary>
	Private Function RSwh(ByVal xCo As System.Xml.XmlDocument, ByVal xEe As System.Xml.XmlNode) As System.Text.StringBuilder
		Dim sValue As String
		
		Dim sb As New System.Text.StringBuilder(New String(" "c, 128))
		sb.Insert(0, "2S")
		
		' Dashes, periods and spaces are stripped before the account is cut or padded to exactly
		' 9.
		sValue = xCo.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace(".", "").Replace(" ", "")

		If sValue.Length > 9 Then sValue = sValue.Substring(0, 9)
		sValue = sValue.PadRight(9, " "c)
		sb.Insert(2, sValue)

		' The month comes from ReportPeriod/DateEnd in the XML, left-padded to two with PadChar,
		' while the two-digit year comes from PeriodEnd; the four characters go at 14, leaving 11
		' to 13 blank.
		sValue = CDate(xCo.SelectSingleNode("//ReportPeriod/DateEnd").InnerText).Month.ToString.PadLeft(2, PadChar)
		sb.Insert(14, sValue & Format(PeriodEnd, "yy"))

		sValue = xEe.SelectSingleNode("UIWages").InnerText
		sValue = sValue.Replace(CStr(DecimalSeparator), "").PadLeft(9, PadChar)
		sb.Insert(18, sValue)
		
		sValue = xEe.SelectSingleNode("UITaxableWages").InnerText
		sValue = sValue.Replace(CStr(DecimalSeparator), "").PadLeft(9, PadChar)
		sb.Insert(27, sValue)

		sValue = xEe.SelectSingleNode("Weeks").InnerText.PadLeft(2, PadChar)
		sb.Insert(36, sValue)

		sValue = xEe.SelectSingleNode("DateHired").InnerText
		' When the text equals the literal compared here, four blanks are written instead of a
		' month and year; any other value goes through CDate and is written as MMyy.
		If sValue = "1753-01-01" Then
			sValue = New String(" "c, 4)
		Else
			sValue = Format(CDate(sValue), "MMyy")
		End If
		sb.Insert(38, sValue)

		sValue = xEe.SelectSingleNode("DateTerminated").InnerText
		If sValue = "1753-01-01" Then
			sValue = New String(" "c, 4)
		Else
			sValue = Format(CDate(sValue), "MMyy")
		End If
		sb.Insert(42, sValue)

		sb.Insert(46, New String(" "c, 5))

		sValue = xCo.SelectSingleNode("//TaxState").InnerText
		sValue = GetStateCode(sValue)
		sb.Insert(51, sValue)

		sValue = xEe.SelectSingleNode("WHWages").InnerText
		sValue = sValue.Replace(CStr(DecimalSeparator), "").PadLeft(9, PadChar)
		sb.Insert(53, sValue)
		
		sValue = xEe.SelectSingleNode("WHAmount").InnerText
		sValue = sValue.Replace(CStr(DecimalSeparator), "").PadLeft(8, PadChar)
		sb.Insert(62, sValue)

		sb.Insert(70, New String(" "c, 43))

		sb.Length = 128
		RSwh = sb
		
	End Function

End Class

Friend Class ArizonaWageReport
	Inherits MagneticMediaReport
	
	Private Shared RPP_UI As String = "AZ UI "
	
	Friend Sub New()
		ReportCode = RPP_UI
		RecordLength = 512
	End Sub
	
	Friend Shared Function GetOutputFileName() As String
		GetOutputFileName = "W2REPORT"
	End Function
	
	Friend Shared Function GetReportPrefix() As String
		GetReportPrefix = RPP_UI
	End Function
	
	''' <summary>
	''' Writes one RS record per employee for every company and a single final record built from the
	''' last company document; there is no per-company header or total record.
	''' </summary>
	Friend Sub ExportWages(ByVal Cos As Integer, ByVal xCo As System.Xml.XmlDocument)
		Dim tempOpenCoResults As RenbeTix.Support.cEnum.OpenCoResults
		
		Dim coIx As Integer
		Dim coXml As System.Xml.XmlDocument = Nothing

		InitializeReport(xCo)
		Try
			If Me.OpenOutputFile() Then

				For coIx = 0 To CompanyIds.GetUpperBound(0)
					If CompanyIds(coIx) = Cos Then
						coXml = xCo
					Else
						tempOpenCoResults = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.MMX, CompanyIds(coIx), "")
						If tempOpenCoResults = RenbeTix.Support.cEnum.OpenCoResults.A_New_Instance_Started Or tempOpenCoResults = RenbeTix.Support.cEnum.OpenCoResults.OK Then
							' Other companies are loaded through ArizonaUiReport.BuildReport
							' rather than a BuildXmlDocument call.
							Dim rpObj As ArizonaUiReport = New ArizonaUiReport
							rpObj.SetDates(PeriodStart, PeriodEnd)
							rpObj.BuildReport()
							coXml = rpObj.RpXML
						Else
							Continue For
						End If
					End If

					ReportLogger.AddItem("")
					ReportLogger.AddItem(coXml.SelectSingleNode("//Company/Name").InnerText)

					TotalCompanies += 1

					ReservedCounter = 0

					Dim sc As Integer
					For sc = 1 To CInt(coXml.SelectSingleNode("//WageList/LastPage").InnerText)
						Dim xEe As System.Xml.XmlNode
						For Each xEe In coXml.SelectNodes("//Page[@Number=" & sc & "]/Employee")
							WriteRecord(RSDI_180001(coXml, xEe))

							ReservedCounter += 1
							TotalEmployees += 1
						Next
					Next

					ReportLogger.AddItem("Total RS Records (Employees): " & ReservedCounter)
				Next

				WriteRecord(BuildRecordF(coXml))
			End If

		Finally
			CloseFile(Cos, False)
		End Try
	End Sub
	
	''' <summary>
	''' Overlays Arizona values on the record from BuildSsaRecord: the literal UITAX at 4, the SSN
	''' at 9, the employee's state code at 138, UI taxable wages at 213, the employer account at
	''' 247, and blanks from 257.
	''' </summary>
	Private Function RSDI_180001(ByVal xCo As System.Xml.XmlDocument, ByVal xEe As System.Xml.XmlNode) As System.Text.StringBuilder
		Dim sValue As String
		
		Dim sb As System.Text.StringBuilder = BuildSsaRecord(xCo, xEe)

		sb.Remove(4, 5)
		sValue = "UITAX"
		sb.Insert(4, sValue)

		sb.Remove(9, 9)
		sValue = xEe.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
		' A missing or rejected SSN is replaced by the fixed value shown.
		If sValue = "" Or Not IsValidSsn(sValue) Then sValue = "100000000"
		sb.Insert(9, sValue)
		
		sb.Remove(138, 2)
		sValue = xEe.SelectSingleNode("Address/State").InnerText
		sValue = GetStateCode(sValue)
		sb.Insert(138, sValue)

		sb.Remove(213, 11)
		sValue = xEe.SelectSingleNode("UITaxableWages").InnerText
		' Taxable wages drop the separator and are padded to 11 with PadChar, so 1234.56 gives
		' 123456 preceded by five pad characters.
		sValue = sValue.Replace(CStr(DecimalSeparator), "").PadLeft(11, PadChar)
		sb.Insert(213, sValue)

		sb.Remove(226, 21)
		sb.Insert(226, New String(" "c, 23))

		'EMPLOYER_ACCT_AGENCY_CODE	Length 9
		sb.Remove(247, 9)
		sValue = xCo.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "").Replace(".", "").Replace(" ", "")

		' The account keeps at most its first 7 characters, left-padded to 7 with PadChar, and the
		' 000 written at 254 completes the nine columns from 247.
		If sValue.Length >= 7 Then sValue = sValue.Substring(0, 7)
		sb.Insert(247, sValue.PadLeft(7, PadChar))

		sb.Remove(254, 3)
		sValue = "000"

		sb.Insert(254, sValue)

		' Fills indices 257 through 511, ending at the 512 set as RecordLength.
		sb.Remove(257, 255)
		sb.Insert(257, New String(" "c, 255))

		RSDI_180001 = sb

	End Function
End Class
End Namespace
