' Writes Georgia unemployment wage data as fixed-width 80-character records. For each company in
' CompanyIds, it writes one "N" header record from BuildHeaderRecord and one "Y" detail record per
' employee from BuildDetailRecord. The current company's data comes from the passed doc. Other
' companies are opened and given a GaDol4NPartIReport document, and any that fail to open are
' skipped without a log entry. Each company written is also listed under a TransmittalCompanies
' element appended to doc's root.
Imports System.Xml
Imports RenbeTix.Support

Namespace Reports
Friend Class UiWageFileBuilder     'GAUCT
	Inherits MagneticMediaReport    'Georgia Magnetic Media

	Private Shared ReadOnly ReportPrefix As String = "GA UI "

	Friend Sub New()
		ReportCode = ReportPrefix
		' Sets the width of the blank buffers that both record builders start from.
		RecordLength = 80
		ZipAfterWrite = True
	End Sub

    Friend Shared Function GetWageFileName() As String

		Dim s As String
		s = "UIWAGES"
		Return s

    End Function

    Friend Shared Function GetWageFilePrefix() As String

		Dim s As String
		s = ReportPrefix
		Return s

    End Function

	Friend Sub BuildWageFile(ByVal companyId As Integer, ByVal doc As XmlDocument)

		Dim rlt As cEnum.OpenCoResults
		Dim cnt As Integer
		Dim d0 As XmlDocument = Nothing

		Dim companyEl As XmlElement     'Company
		Dim nxt As XmlNode              'Employee
		Dim cn1 As XmlElement
		Dim companiesEl As XmlElement = Nothing

		companyEl = Nothing
		cn1 = Nothing

		'Check Required Documents Exist
		InitializeReport(doc)

		'Check State File Exists
		'S & L Records
		Try
			' Nothing is written unless the output file opens, but CloseFile in Finally runs
			' either way, including when an exception leaves the loop.
			If OpenOutputFile() = True Then

				companiesEl = doc.CreateElement("TransmittalCompanies")

				For cnt = 0 To CompanyIds.GetUpperBound(0)

					If CompanyIds(cnt) = companyId Then
						d0 = doc
					Else
						rlt = RenbeTix.clsCMain.OpenCompany( _
							cEnum.OpenCoCaller.cMagneticMedia, _
							CompanyIds(cnt), "")
						If rlt = cEnum.OpenCoResults.UpdatingData Or _
							rlt = cEnum.OpenCoResults.NewData Then

							Dim report As New GaDol4NPartIReport
							report.SetDates(PeriodStart, PeriodEnd)
							report.BuildPartIXml()
							d0 = report.RpXML
						Else
							Continue For
						End If
					End If

					ReportLogger.WriteLine("")
					ReportLogger.WriteLine(d0.SelectSingleNode("//Company/Name").InnerText)
					WriteRecord(BuildHeaderRecord(d0))

					TotalCompanies += 1
					companyEl = doc.CreateElement("Company")
					cn1 = doc.CreateElement("Name")
					cn1.InnerText = d0.SelectSingleNode("//Company/Name").InnerText
					companyEl.AppendChild(cn1)
					cn1 = doc.CreateElement("Account")
					cn1.InnerText = d0.SelectSingleNode("//Company/StateAccountUI").InnerText
					companyEl.AppendChild(cn1)
					cn1 = doc.CreateElement("FEIN")
					cn1.InnerText = d0.SelectSingleNode("//Company/FEIN").InnerText
					companyEl.AppendChild(cn1)
					companiesEl.AppendChild(companyEl)

					' Reset for each company, so the logged S-record count covers only that
					' company, while TotalCompanies and TotalEmployees keep running.
					ReservedCounter = 0
					For ctr2 As Integer = 1 To CInt(d0.SelectSingleNode("//WageList/LastPage").InnerText)
						' There is no PageType filter here, so every Employee under each numbered
						' page gets a detail record.
						For Each nxt In d0.SelectNodes("//Page[@Number=" & CStr(ctr2) & "]/Employee")
							WriteRecord(BuildDetailRecord(d0, nxt))
							ReservedCounter += 1
							TotalEmployees += 1
						Next
					Next
					ReportLogger.WriteLine("Total S Records (Employees): " & CStr(ReservedCounter))

				Next

				' Appended even when no company was written, which leaves TransmittalCompanies
				' empty.
				doc.DocumentElement.AppendChild(companiesEl)

			End If

		Finally
			'T Record
			CloseFile(companyId, False)
		End Try

	End Sub

	''' <summary>
	''' Header layout by offset: 0 type, 1–8 account, 9 quarter, 10–13 year, 14–28 three 5-wide
	''' monthly counts, 29–39 wages, 40–50 excess, 51–61 taxable, 62–70 amount due, 71–79 blanks.
	''' Insert shifts text rather than overwriting it, so each field lands at its offset only when
	''' earlier fields fit their slots, and the 80 starting spaces end up after the fields.
	''' </summary>
	Private Function BuildHeaderRecord(ByVal nd As XmlDocument) As Text.StringBuilder
		BuildHeaderRecord = New Text.StringBuilder(New String(CChar(" "), RecordLength))

		'Record Type
		BuildHeaderRecord.Insert(0, "N")

		'UI Account Number
		Dim s As String = nd.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
		s = s.Replace(" ", "")
		If s.Trim.Length = 0 Then ReportLogger.WriteLine("  Error: Company's UI account number is missing.")
		' Values of 8 or more characters are cut to 8. Shorter ones are kept, and the buffer's
		' spaces fill the rest of the slot.
		If s.Length >= 8 Then s = s.Substring(0, 8)
		BuildHeaderRecord.Insert(1, s)

		'Tax Quarter
		s = nd.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		BuildHeaderRecord.Insert(9, s)

		'Tax Year
		BuildHeaderRecord.Insert(10, PeriodEnd.Year.ToString)

		'Employees In Month 1
		s = nd.SelectSingleNode("//EmployeeCount/Month1").InnerText
		s = s.PadLeft(5, PadChar)
		BuildHeaderRecord.Insert(14, s)

		'Employees In Month 2
		s = nd.SelectSingleNode("//EmployeeCount/Month2").InnerText
		s = s.PadLeft(5, PadChar)
		BuildHeaderRecord.Insert(19, s)

		'Employees In Month 3
		s = nd.SelectSingleNode("//EmployeeCount/Month3").InnerText
		s = s.PadLeft(5, PadChar)
		BuildHeaderRecord.Insert(24, s)

		'Wages Paid
		s = nd.SelectSingleNode("//WageList/UIWages").InnerText
		' Amounts drop their decimal separator before left-padding; with a "." separator,
		' "1234.56" becomes "123456" and is then padded to 11. PadLeft never shortens a longer
		' value.
		s = s.Replace(CStr(DecimalSeparator), "")
		s = s.PadLeft(11, PadChar)
		BuildHeaderRecord.Insert(29, s)

		'Excess Paid
		s = nd.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
		s = s.Replace(CStr(DecimalSeparator), "")
		s = s.PadLeft(11, PadChar)
		BuildHeaderRecord.Insert(40, s)

		'Taxable Wages
		s = nd.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
		s = s.Replace(CStr(DecimalSeparator), "")
		s = s.PadLeft(11, PadChar)
		BuildHeaderRecord.Insert(51, s)

		'Total UI Contributions, Interest and Penalty due for this quarter
		s = nd.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
		s = s.Replace(CStr(DecimalSeparator), "")
		s = s.PadLeft(9, PadChar)
		BuildHeaderRecord.Insert(62, s)
		BuildHeaderRecord.Insert(71, New String(CChar(" "), 9))

	End Function

	''' <summary>
	''' Detail layout by offset: 0 "Y", 1–8 account, 9–12 year, 13 quarter, 14–22 SSN, 23–34 last
	''' name, 35 first initial, 36 middle initial, 37–45 wages, 46 age flag, 47–76 blanks, 77–79
	''' "006".
	''' </summary>
	Private Function BuildDetailRecord(ByVal companyDoc As XmlDocument, ByVal emp As XmlNode) As Text.StringBuilder

		Dim nm As String
		Dim rec As Text.StringBuilder

		nm = emp.SelectSingleNode("LastName").InnerText.Trim
		Dim s As String = emp.SelectSingleNode("FirstName").InnerText.Trim
		If s.Length > 0 Then nm = nm & ", " & s
		s = emp.SelectSingleNode("MiddleName").InnerText.Trim
		If s.Length > 0 Then nm = nm & " " & s.Substring(0, 1) & "."

		'****************************************
		'Create Detail Records
		'****************************************
		rec = New Text.StringBuilder(New String(CChar(" "), RecordLength))

		'Record Type
		rec.Insert(0, "Y")

		'UI Account Number
		s = companyDoc.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
		s = s.Replace(" ", "")
		If s.Length >= 8 Then s = s.Substring(0, 8)
		rec.Insert(1, s)

		'Tax Year
		rec.Insert(9, PeriodEnd.Year.ToString)

		'Tax Quarter
		s = companyDoc.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		rec.Insert(13, s)

		'SSN Number
		s = emp.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
		If s = "" Or IsValidSsn(s) = False Then
			ReportLogger.WriteLine("  Error: " & nm & " SSAN is missing or invalid.")
			' A missing or invalid SSN is logged and left as nine blanks, so later fields keep
			' their offsets.
			s = New String(CChar(" "), 9)
		End If
		rec.Insert(14, s)

		'Last Name
		s = emp.SelectSingleNode("LastName").InnerText.ToUpper.PadRight(12, CChar(" "))
		' PadRight followed by Substring always gives exactly 12 characters.
		If s.Length > 12 Then s = s.Substring(0, 12)
		rec.Insert(23, s)

		'First Name
		s = emp.SelectSingleNode("FirstName").InnerText.ToUpper.PadRight(1, CChar(" "))
		If s.Length > 1 Then s = s.Substring(0, 1)
		rec.Insert(35, s)

		'Middle Initial
		s = emp.SelectSingleNode("MiddleName").InnerText.ToUpper.PadRight(1, CChar(" "))
		If s.Length > 1 Then s = s.Substring(0, 1)
		rec.Insert(36, s)

		'Wages
		s = emp.SelectSingleNode("UIWages").InnerText
		' A literal "." is removed here, not DecimalSeparator as in the header.
		s = s.Replace(".", "").PadLeft(9, PadChar)
		rec.Insert(37, s)

		'DOB
		If CDate(emp.SelectSingleNode("DateOfBirth").InnerText) = #1/1/1753# Then
			s = "N"
		Else
			If DateDiff(DateInterval.Month, _
				CDate(emp.SelectSingleNode("DateOfBirth").InnerText), _
				CDate(companyDoc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)) >= 216 Then
				s = "N"
			Else
				s = "Y"
			End If
		End If
		rec.Insert(46, s)

		rec.Insert(47, New String(CChar(" "), 30))
		rec.Insert(77, "006")
		BuildDetailRecord = rec

	End Function

End Class
End Namespace
