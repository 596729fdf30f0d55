' Builds a Florida UCT-6 unemployment return as XML, adding one ReturnData block for each selected
' company to a shared transmission document. BuildReturn walks the company id list. For the
' current company it uses the passed document, and for each other company that opens it uses a
' freshly built FlUct6Report document. It then fills the transmission header and calls
' BuildCompanySection, AddUiWages and BuildPayroll in that order. BuildCompanySection creates the
' StateUiElement that BuildPayroll appends to, so it must run first for each company. The data
' checks here only write errors or warnings to the report log and do not skip the company.
Imports System.Xml
Imports RenbeTix.Support

Namespace Reports
Friend Class FloridaUiReturnBuilder     'FLUCT.vb
	Inherits MagneticMediaReport         'Florida UCT-6 Unemployment Return

	Private Shared ReadOnly ReportPrefix As String = "FL UI "
	''' <summary>
	''' Counts employee records written by BuildPayroll over every company in the run, and the zero
	''' placeholder record is not counted. It is only ever incremented, so it starts from whatever
	''' an earlier call on the same instance left.
	''' </summary>
	Private recordCount As Integer = 0
	''' <summary>
	''' Written into TransmissionHeader/TransmissionId on every company pass; being Friend, callers
	''' can set it before BuildReturn.
	''' </summary>
	Friend TransmissionId As String = "FLUCTVEN"
	''' <summary>
	''' Written as ReturnHeader/SoftwareId for each company.
	''' </summary>
	Private softwareId As String = "07000026"

	Friend Sub New()
		' Uses the same prefix that GetFilePrefix returns, so the report code and the file prefix
		' always agree.
		ReportCode = ReportPrefix
	End Sub

    Friend Shared Function GetFileName() As String

		Dim s As String
		s = "FLUCT6.XML"
		Return s

    End Function

    Friend Shared Function GetFilePrefix() As String

		Dim s As String
		s = ReportPrefix
		Return s

    End Function

	''' <summary>
	''' companyId marks which entry in CompanyIds already has its data in doc. Every other id is
	''' opened and its report XML is rebuilt before use.
	''' </summary>
	Friend Sub BuildReturn(ByVal companyId As Integer, ByVal doc As XmlDocument)

		Dim rlt As cEnum.OpenCoResults
		Dim cnt As Integer
		Dim d0 As XmlDocument = Nothing

		' Both calls run once, before any company is processed.
		InitializeReport(doc)
		BuildTransmissionHeader(doc)
		ReportLogger.WriteLine("File Specification: " & _
			AppState.Session2.SettingsStore.GetSetting("State Mag Media", ReportPrefix & " File Spec", ""))

		ReportLogger.WriteLine("")
		' Visits every index of CompanyIds; for an empty array GetUpperBound(0) is -1, so the body
		' never runs and only FinishElectronicFile follows.
		For cnt = 0 To CompanyIds.GetUpperBound(0)

			' The current company's data is already loaded in doc, so it is used directly instead
			' of being reopened.
			If CompanyIds(cnt) = companyId Then
				d0 = doc
			Else
				' Each other company is opened by id before its report XML is generated.
				rlt = RenbeTix.clsCMain.OpenCompany( _
					cEnum.OpenCoCaller.cMagneticMedia, _
					CompanyIds(cnt), "")
				' Only these two open results produce a new report. For any other result, the
				' company is logged and skipped.
				If rlt = cEnum.OpenCoResults.UpdatingData Or _
					rlt = cEnum.OpenCoResults.NewData Then

					'Build Document
					Dim report As New FlUct6Report
					' The new report gets this run's period bounds, so every company's document
					' covers the same period.
					report.SetDates(PeriodStart, PeriodEnd)
					report.BuildReportXml16()
					' d0 now holds that company's generated XML, which every later step of this
					' pass reads.
					d0 = report.RpXML
				Else
					ReportLogger.WriteLine("  Error: Company " & CStr(CompanyIds(cnt)) & " could not be opened.")
					ReportLogger.WriteLine("")
					' Skips all output for this company, so no ReturnData is appended for it.
					Continue For
				End If
			End If

			'Display Company Information
			ReportLogger.WriteLine(d0.SelectSingleNode("//Company/Name").InnerText)

			'T Transmittal Header
			Document.SelectSingleNode("//TransmissionHeader/Jurisdiction").InnerText = "Florida"
			' These header nodes are rewritten with the same values on every pass.
			Document.SelectSingleNode("//TransmissionHeader/TransmissionId").InnerText = TransmissionId
			Document.SelectSingleNode("//TransmissionHeader/ProcessType").InnerText = "P"
			' Hyphens are removed before checking. The id must then be 8 characters long and start
			' with "A00" or "E". For example, "A00-12345" becomes "A0012345" and passes.
			Dim s As String = RenbeTix.cMM_XX_Transmitter.GetFlAgentId().Replace("-", "")
			If s.Length = 0 Then
				ReportLogger.WriteLine("  Error: Florida Agent ID is missing.")
			Else
				If s.Length = 8 Then
					' VB And does not short-circuit, but both Substring calls are in range because
					' the length is 8. The error is logged only when neither prefix matches.
					If s.Substring(0, 3) <> "A00" _
						And s.Substring(0, 1) <> "E" Then
						ReportLogger.WriteLine("  Error: Invalid Florida Agent ID.")
					End If
				Else
					ReportLogger.WriteLine("  Error: Invalid Florida Agent ID.")
				End If
			End If
			' The stripped id is written even when a check above logged an error.
			Document.SelectSingleNode("//OriginHeaders/ReturnOriginHeader/Originator/AgentIdentifier").InnerText = s
			' A new ReturnData element is made for each company, so each company ends up in its
			' own block with documentCount 1.
			StateReturnsElement = Document.CreateElement("ReturnData")
			StateReturnsElement.SetAttribute("documentCount", "1")

			'G0
			BuildCompanySection(d0)

			'S records
			AddUiWages(d0)

			'L records
			BuildPayroll(d0)

			ReportLogger.WriteLine("")
			' Appended only after the company section, wages and payroll have been added to it.
			TransmissionElement.AppendChild(StateReturnsElement)
		Next

		' recordCount here is the employee total across all companies processed in this run.
		FinishElectronicFile(companyId, recordCount)

	End Sub

#Region "G0"
	''' <summary>
	''' Builds StateReturn/StateUI with its ReturnHeader (period, ids, business address, contact)
	''' from the company's XML and appends it to the current StateReturnsElement. SelectSingleNode
	''' returns Nothing when a path is absent, so a missing node makes .InnerText throw. Values that
	''' fail checks are logged and still written.
	''' </summary>
	Private Sub BuildCompanySection(ByVal companyDoc As XmlDocument)

		Dim street As String = ""
		Dim zip As String = ""
		Dim address As XmlElement, contact As XmlElement
		Dim contactName As XmlElement, filing As XmlElement
		Dim header As XmlElement, stateEin As XmlElement
		Dim el As XmlElement, tin As XmlElement
		Dim s0 As String = ""

		'<StateReturn>
		StateReturnElement = Document.CreateElement("StateReturn")

		'<StateUI>
		StateUiElement = Document.CreateElement("StateUI")
		StateUiElement.SetAttribute("documentType", "Form")
		StateUiElement.SetAttribute("documentId", "UCT6")
		StateUiElement.SetAttribute("documentName", "FSET StateUI")
		StateReturnElement.AppendChild(StateUiElement)

		'<ReturnHeader>
		header = Document.CreateElement("ReturnHeader")

		'<Quarter>
		el = Document.CreateElement("Quarter")
		el.InnerText = companyDoc.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		'</Quarter>
		header.AppendChild(el)

		'<Taxyear>
		el = Document.CreateElement("Taxyear")
		el.InnerText = companyDoc.SelectSingleNode("//ReportPeriod/Year").InnerText
		'</Taxyear>
		header.AppendChild(el)

		'<SoftwareId>
		el = Document.CreateElement("SoftwareId")
		el.InnerText = softwareId
		'</SoftwareId>
		header.AppendChild(el)

		'<ReturnType>
		el = Document.CreateElement("ReturnType")
		el.InnerText = "StateUI"
		'</ReturnType>
		header.AppendChild(el)

		'</ReturnHeader>
		StateUiElement.AppendChild(header)

		'<FilingAction>
		filing = Document.CreateElement("FilingAction")

		'<Action>
		el = Document.CreateElement("Action")
		' Every return is filed with Action "Original" and the fixed Reason text "String".
		el.InnerText = "Original"
		'</Action>
		filing.AppendChild(el)

		'<Reason>
		el = Document.CreateElement("Reason")
		el.InnerText = "String"
		'</Reason>
		filing.AppendChild(el)

		'</FilingAction>
		header.AppendChild(filing)

		'<TIN>
		tin = Document.CreateElement("TIN")

		'<TypeTIN>
		el = Document.CreateElement("TypeTIN")
		el.InnerText = "FEIN"
		'</TypeTIN>
		tin.AppendChild(el)

		'<TINTypeValue>
		el = Document.CreateElement("TINTypeValue")
		' Hyphens are removed, so "12-3456789" becomes "123456789". IsValidTaxIdPrefix only
		' decides whether an error is logged.
		s0 = companyDoc.SelectSingleNode("//Company/FEIN").InnerText.Replace("-", "")
		If IsValidTaxIdPrefix(s0, True) = False Then ReportLogger.WriteLine("  Error: Company's FEIN is missing or invalid.")
		el.InnerText = s0
		'</TINTypeValue>
		tin.AppendChild(el)

		'</TIN>
		header.AppendChild(tin)

		'<StateEIN>
		stateEin = Document.CreateElement("StateEIN")

		'<TypeStateEIN>
		el = Document.CreateElement("TypeStateEIN")
		el.InnerText = "UIAccountNo"
		'</TypeStateEIN>
		stateEin.AppendChild(el)

		'<StateEINValue>
		el = Document.CreateElement("StateEINValue")
		s0 = companyDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
		' A value shorter than 7 characters only logs an error. A longer one is cut to its first
		' 7, so "12345678" becomes "1234567".
		If s0.Length < 7 Then ReportLogger.WriteLine("  Error: Company's UI Account No. can not be less than 7 digits long.")
		If s0.Length > 7 Then s0 = s0.Substring(0, 7)
		el.InnerText = s0
		'</StateEINValue>
		stateEin.AppendChild(el)

		'</StateEIN>
		header.AppendChild(stateEin)

		'<StateCode>
		el = Document.CreateElement("StateCode")
		' Taken from the first TaxState node anywhere in companyDoc.
		el.InnerText = companyDoc.SelectSingleNode("//TaxState").InnerText
		'</StateCode>
		header.AppendChild(el)

		'<BusinessAddress>
		address = Document.CreateElement("BusinessAddress")

		'<BusinessName>
		el = Document.CreateElement("BusinessName")
		s0 = companyDoc.SelectSingleNode("//Company/Name").InnerText
		If s0.Trim.Length = 0 Then ReportLogger.WriteLine("  Error: Company name is missing.")
		el.InnerText = s0
		'</BusinessName>
		address.AppendChild(el)

		'<AddressLine>
		el = Document.CreateElement("AddressLine")
		' Street1 and Street2 are joined by a space. With an empty Street2, AddressLine keeps a
		' trailing space, while the contact StreetAddress below uses the trimmed form.
		street = companyDoc.SelectSingleNode("//Company/Street1").InnerText & " "
		street &= companyDoc.SelectSingleNode("//Company/Street2").InnerText
		' Trimming makes the lone joining space count as missing.
		If street.Trim.Length = 0 Then ReportLogger.WriteLine("  Error: Company's street address is missing.")
		el.InnerText = street
		'</AddressLine>
		address.AppendChild(el)

		'<City>
		el = Document.CreateElement("City")
		s0 = companyDoc.SelectSingleNode("//Company/City").InnerText
		If s0.Trim.Length = 0 Then ReportLogger.WriteLine("  Error: Company's city is missing.")
		el.InnerText = s0
		'</City>
		address.AppendChild(el)

		'<StateOrProvince>
		el = Document.CreateElement("StateOrProvince")
		s0 = companyDoc.SelectSingleNode("//Company/State").InnerText
		If s0.Trim.Length = 0 Then ReportLogger.WriteLine("  Error: Company's state is missing.")
		el.InnerText = s0
		'</StateOrProvince>
		address.AppendChild(el)

		'<ZipCode>
		el = Document.CreateElement("ZipCode")
		' Only ExtractPart's result is checked for exactly 5 characters; on failure, nine zeros
		' are written. Otherwise the full postal code is stripped of hyphens and spaces and
		' right-padded with 9s to nine characters. For example, "32301" becomes "323019999" and
		' "32301-1234" becomes "323011234". Longer values are not cut.
		s0 = ExtractPart(5, companyDoc.SelectSingleNode("//Company/PostalCode").InnerText)
		If s0.Trim.Length <> 5 Then
			ReportLogger.WriteLine("  Error: Company's postal code is missing or invalid.")
			zip = "000000000"
		Else
			zip = companyDoc.SelectSingleNode("//Company/PostalCode").InnerText.Replace("-", "")
			zip = zip.Replace(" ", "")
			If zip.Length < 9 Then
				ReportLogger.WriteLine("  Warning: Company's postal code should be full nine digit format.")
				zip = zip.PadRight(9, "9"c)
			End If
		End If
		' zip is reused for the contact ZipCode, so the two fields always match.
		el.InnerText = zip
		'</ZipCode>
		address.AppendChild(el)

		'<PhoneNumber>
		el = Document.CreateElement("PhoneNumber")
		' Punctuation and spaces are removed, so "(555) 555-1234" becomes "5555551234". Fewer than
		' 10 characters logs an error, but the value is still written.
		s0 = companyDoc.SelectSingleNode("//Contact/Phone").InnerText.Replace("-", "")
		s0 = s0.Replace("(", "")
		s0 = s0.Replace(")", "")
		s0 = s0.Replace(" ", "")
		If s0.Length < 10 Then ReportLogger.WriteLine("  Error: Company's contact phone number is missing or invalid.")
		el.InnerText = s0
		'</PhoneNumber>
		address.AppendChild(el)

		'</BusinessAddress>
		header.AppendChild(address)

		'<Contact>
		contact = Document.CreateElement("Contact")

		'<ContactName>
		contactName = Document.CreateElement("ContactName")

		'<Title>
		el = Document.CreateElement("Title")
		el.InnerText = companyDoc.SelectSingleNode("//Contact/Title").InnerText
		'</Title>
		contactName.AppendChild(el)

		'<FullName>
		el = Document.CreateElement("FullName")
		s0 = companyDoc.SelectSingleNode("//Contact/Name").InnerText
		If s0.Length = 0 Then ReportLogger.WriteLine("  Error: Company's contact name is missing.")
		el.InnerText = s0
		'</FullName>
		contactName.AppendChild(el)

		'<StreetAddress>
		el = Document.CreateElement("StreetAddress")
		' Trimming drops the joining space left when Street2 is empty.
		el.InnerText = street.Trim
		'</StreetAddress>
		contactName.AppendChild(el)

		'<City>
		el = Document.CreateElement("City")
		el.InnerText = companyDoc.SelectSingleNode("//Company/City").InnerText
		'</City>
		contactName.AppendChild(el)

		'<StateOrProvince>
		el = Document.CreateElement("StateOrProvince")
		el.InnerText = companyDoc.SelectSingleNode("//Company/State").InnerText
		'</StateOrProvince>
		contactName.AppendChild(el)

		'<ZipCode>
		el = Document.CreateElement("ZipCode")
		el.InnerText = zip
		'</ZipCode>
		contactName.AppendChild(el)

		'</ContactName>
		contact.AppendChild(contactName)

		'<Phone>
		el = Document.CreateElement("Phone")
		' Same cleanup as the business phone above, but this check only flags an empty value.
		s0 = companyDoc.SelectSingleNode("//Contact/Phone").InnerText.Replace("-", "")
		s0 = s0.Replace("(", "")
		s0 = s0.Replace(")", "")
		s0 = s0.Replace(" ", "")
		el.InnerText = s0
		If s0.Length = 0 Then ReportLogger.WriteLine("  Error: Company's contact phone number is missing.")
		'</Phone>
		contact.AppendChild(el)

		'<EmailAddress>
		el = Document.CreateElement("EmailAddress")
		s0 = companyDoc.SelectSingleNode("//Contact/Email").InnerText.Trim
		el.InnerText = s0
		If s0.Length = 0 Then ReportLogger.WriteLine("  Error: Company's contact email address is missing.")
		'</EmailAddress>
		contact.AppendChild(el)

		'</Contact>
		header.AppendChild(contact)

		'<PaymentIncludedElect>
		el = Document.CreateElement("PaymentIncludedElect")
		el.InnerText = "X"
		'</PaymentIncludedElect>
		header.AppendChild(el)

		'</StateReturn>
		StateReturnsElement.AppendChild(StateReturnElement)

	End Sub
#End Region

#Region "L Records"
	''' <summary>
	''' Builds PayRoll with one Employee element for each employee on the company's WageList pages.
	''' It then appends PayRoll and the employee counts to StateUiElement, so BuildCompanySection
	''' must already have run for this company. ict counts employees for this company only, while
	''' recordCount counts across companies.
	''' </summary>
	Private Sub BuildPayroll(ByVal companyDoc As XmlDocument)

		Dim ctr As Integer = 0
		Dim nxt As XmlNode
		Dim ict As Integer = 0
		Dim nm As String
		Dim ni As XmlNode
		Dim l2 As XmlElement, ll As XmlElement
		Dim l1 As XmlElement
		Dim l0 As XmlNodeList
		Dim payroll As XmlElement
		Dim s0 As String = ""

		'<PayRoll>
		payroll = Document.CreateElement("PayRoll")

		' Pages are visited in number order from 1 to LastPage. CInt throws if LastPage is not
		' numeric, and a value below 1 visits no pages, which leads to the zero record.
		For ctr = 1 To CInt(companyDoc.SelectSingleNode("//WageList/LastPage").InnerText)
			' Several Page nodes can share a number, and all of them are examined.
			l0 = companyDoc.SelectNodes("//Page[@Number=" & CStr(ctr) & "]")

			For Each nxt In l0

				'L0 Node
				s0 = nxt.SelectSingleNode("PageType").InnerText
				' Pages of any other type are skipped along with their employees.
				If s0 = "WageList" Then

					For Each ni In nxt.SelectNodes("Employee")
						ict += 1
						recordCount += 1

						'Employee Loop
						nm = ni.SelectSingleNode("LastName").InnerText.Trim
						s0 = ni.SelectSingleNode("FirstName").InnerText.Trim
						' nm is used only in log messages; last "DOE", first "JANE" and middle "Q"
						' give "DOE, JANE Q.".
						If s0.Length > 0 Then nm = nm & ", " & s0
						s0 = ni.SelectSingleNode("MiddleName").InnerText.Trim
						If s0.Length > 0 Then nm = nm & " " & s0.Substring(0, 1) & "."

						'Employee
						ll = Document.CreateElement("Employee")

						'SSN
						l1 = Document.CreateElement("SSN")
						s0 = ni.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
						' An empty or failing SSN is logged and replaced by nine zeros, so the
						' element is never empty.
						If s0 = "" Or IsValidSsn(s0) = False Then
							ReportLogger.WriteLine("  Error: " & nm & " SSAN is missing or invalid.")
							s0 = "000000000"
						End If
						l1.InnerText = s0
						ll.AppendChild(l1)

						'Employee
						l2 = Document.CreateElement("Employee")

						'<FirstName>
						l1 = Document.CreateElement("FirstName")
						l1.InnerText = ni.SelectSingleNode("FirstName").InnerText.ToUpper
						l2.AppendChild(l1)

						'<MiddleName>
						l1 = Document.CreateElement("MiddleName")
						l1.InnerText = ni.SelectSingleNode("MiddleName").InnerText.ToUpper
						l2.AppendChild(l1)

						'<LastName>
						l1 = Document.CreateElement("LastName")
						l1.InnerText = ni.SelectSingleNode("LastName").InnerText.ToUpper
						l2.AppendChild(l1)

						'<Suffix>
						l1 = Document.CreateElement("Suffix")
						l1.InnerText = ni.SelectSingleNode("Suffix").InnerText.ToUpper
						l2.AppendChild(l1)

						'</Employee>
						ll.AppendChild(l2)

						'<TotalWages>
						l1 = Document.CreateElement("TotalWages")
						' Wage amounts are copied as text without reformatting.
						l1.InnerText = ni.SelectSingleNode("UIWages").InnerText
						ll.AppendChild(l1)

						'<TaxableWages>
						l1 = Document.CreateElement("TaxableWages")
						l1.InnerText = ni.SelectSingleNode("UITaxableWages").InnerText
						ll.AppendChild(l1)

						'<TaxState>
						l1 = Document.CreateElement("TaxState")
						l1.InnerText = "Florida"
						ll.AppendChild(l1)

						'<OutOfStateWages>
						l2 = Document.CreateElement("OutOfStateWages")

						'<TotalWages>
						l1 = Document.CreateElement("TotalWages")
						' Out-of-state wages are always written as zero, with state "XX".
						l1.InnerText = "0.00"
						l2.AppendChild(l1)

						'<TaxableWages>
						l1 = Document.CreateElement("TaxableWages")
						l1.InnerText = "0.00"
						l2.AppendChild(l1)

						'<TaxState>
						l1 = Document.CreateElement("TaxState")
						l1.InnerText = "XX"
						l2.AppendChild(l1)

						'</OutOfStateWages>
						ll.AppendChild(l2)

						'</Employee>
						payroll.AppendChild(ll)
					Next
				End If
			Next
		Next

		'If No Employees then send Zero Record
		If ict = 0 Then
			' When no WageList employee was found, one all-zero Employee with empty names is
			' written so that PayRoll is not empty. recordCount is not increased for it.
			ll = Document.CreateElement("Employee")

			'SSN
			l1 = Document.CreateElement("SSN")
			l1.InnerText = "000000000"
			ll.AppendChild(l1)

			'Employee
			l2 = Document.CreateElement("Employee")

			'<FirstName>
			l1 = Document.CreateElement("FirstName")
			l1.InnerText = ""
			l2.AppendChild(l1)

			'<MiddleName>
			l1 = Document.CreateElement("MiddleName")
			l1.InnerText = ""
			l2.AppendChild(l1)

			'<LastName>
			l1 = Document.CreateElement("LastName")
			l1.InnerText = ""
			l2.AppendChild(l1)

			'<Suffix>
			l1 = Document.CreateElement("Suffix")
			l1.InnerText = ""
			l2.AppendChild(l1)

			'</Employee>
			ll.AppendChild(l2)

			'<TotalWages>
			l1 = Document.CreateElement("TotalWages")
			l1.InnerText = "0.00"
			ll.AppendChild(l1)

			'<TaxableWages>
			l1 = Document.CreateElement("TaxableWages")
			l1.InnerText = "0.00"
			ll.AppendChild(l1)

			'<TaxState>
			l1 = Document.CreateElement("TaxState")
			l1.InnerText = "Florida"
			ll.AppendChild(l1)

			'<OutOfStateWages>
			l2 = Document.CreateElement("OutOfStateWages")

			'<TotalWages>
			l1 = Document.CreateElement("TotalWages")
			l1.InnerText = "0.00"
			l2.AppendChild(l1)

			'<TaxableWages>
			l1 = Document.CreateElement("TaxableWages")
			l1.InnerText = "0.00"
			l2.AppendChild(l1)

			'<TaxState>
			l1 = Document.CreateElement("TaxState")
			l1.InnerText = "XX"
			l2.AppendChild(l1)

			'</OutOfStateWages>
			ll.AppendChild(l2)

			'</Employee>
			payroll.AppendChild(ll)
		End If

		'<EmployeeNameFormat>
		l1 = Document.CreateElement("EmployeeNameFormat")
		l1.InnerText = "String"
		payroll.AppendChild(l1)

		'</PayRoll>
		StateUiElement.AppendChild(payroll)

		'<NumberOfEmployees>
		l1 = Document.CreateElement("NumberOfEmployees")
		' The employee totals come from the company XML, not from ict.
		l1.InnerText = companyDoc.SelectSingleNode("//WageList/Employees").InnerText.ToUpper
		StateUiElement.AppendChild(l1)

		'<Month1Employees>
		l1 = Document.CreateElement("Month1Employees")
		l1.InnerText = companyDoc.SelectSingleNode("//EmployeeCount/Month1").InnerText.ToUpper
		StateUiElement.AppendChild(l1)

		'<Month2Employees>
		l1 = Document.CreateElement("Month2Employees")
		l1.InnerText = companyDoc.SelectSingleNode("//EmployeeCount/Month2").InnerText.ToUpper
		StateUiElement.AppendChild(l1)

		'<Month3Employees>
		l1 = Document.CreateElement("Month3Employees")
		l1.InnerText = companyDoc.SelectSingleNode("//EmployeeCount/Month3").InnerText.ToUpper
		StateUiElement.AppendChild(l1)

	End Sub
#End Region

End Class
End Namespace
