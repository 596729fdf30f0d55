' Builds fixed-width unemployment-insurance wage files for several states by taking the records
' that the MagneticMediaReport base produces and overwriting selected columns. Each
' Write...Reports method first calls InitializeReport and then opens the output file. It writes a
' transmitter record, and a header for some states. Then, for every id in CompanyIds, it writes a
' company record, one record per Employee node page by page, and, for most states, a per-company
' total. TotalCompanies, TotalEmployees, ReservedCounter and ReservedTotalA to C live on the base
' and grow across companies, so a closing control record can report totals for the whole file.
' CloseFile runs in Finally even when writing throws.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
	'18600 - Illinois UI Report 
	Friend Class IllinoisUiReport
        Inherits MagneticMediaReport

#Region " Shared/Public Methods "

        ''' <summary>
        ''' Shared label copied into ReportCode by the constructor and returned by GetLabel.
        ''' </summary>
        Private Shared ReportLabel As String = "IL UI "

        Friend Sub New()
            ReportCode = ReportLabel
            ' Illinois records are 276 characters, one more than the other states here, and its
            ' company record writes column 276.
            RecordLength = 276
            WriteWithoutNewLine = True
        End Sub

        ''' <summary>
        ''' Builds the output name as "L", up to seven characters of the Illinois account, a dot,
        ''' the two-digit year, then the quarter digit. For example, a transmitter account of
        ''' 123456789 gives "L1234567." followed by the year's last two digits and the quarter.
        ''' </summary>
        Friend Shared Function BuildFileName(ByVal PrintDate As Date) As String
            Dim PrintYear As Integer
            Dim PrintQuarter As Integer
            Dim strFileName As String = "XXXXXXXX"
            Dim OrigStateID As String = ""

			'Get the state ID
			If cMM_XX_Transmitter.GetIlAccountNumber() = "" Then
				OrigStateID = clsCoState.GetAccountUI("IL").Replace("-", "")
			Else
				OrigStateID = cMM_XX_Transmitter.GetIlAccountNumber()
			End If
            PrintYear = PrintDate.Year
            ' Adds one to whatever cGen.Quarter returns before it goes into the name.
            PrintQuarter = cGen.Quarter(PrintDate) + 1
            strFileName = "L"
            If OrigStateID.Length > 7 Then
                strFileName &= OrigStateID.Substring(0, 7)
            Else
                strFileName &= OrigStateID
            End If

            strFileName &= "."
            ' Substring(2) keeps the last two digits of the four-digit year.
            strFileName &= PrintYear.ToString.Substring(2)
            strFileName &= PrintQuarter.ToString

            Return strFileName

        End Function

        Friend Shared Function GetLabel() As String
            Return ReportLabel
        End Function

#End Region

#Region "Friend Methods"

        ''' <summary>
        ''' Writes the whole Illinois file in this order: transmitter, header, then a company,
        ''' employees and contribution group per company, and finally one control record.
        ''' </summary>
        Friend Sub WriteUiReports(ByVal companyId As Integer, ByVal reportXml As Xml.XmlDocument)
            Dim oResult As cEnum.OpenCoResults
            Dim i As Integer
            Dim xmlDoc As Xml.XmlDocument = Nothing
            Me.InitializeReport(reportXml)
            Try
                If Me.OpenOutputFile() Then
                    Me.WriteRecord(Me.BuildTransmitterRecord())
                    Me.WriteRecord(Me.BuildIlFileHeader())
                    For i = 0 To CompanyIds.GetUpperBound(0)
                        ' The caller's company already has its document in reportXml, so it is not
                        ' reopened or rebuilt.
                        If CompanyIds(i) = companyId Then
                            xmlDoc = reportXml
                        Else
                            ' Other companies are opened and their Illinois UI-340 document is
                            ' built for the same period. If the company can't be opened it is
                            ' skipped, so it adds nothing to the counters.
                            oResult = clsCMain.OpenCompany(cEnum.OpenCoCaller.Print_ProcessRpt, CompanyIds(i), "")
                            If oResult = cEnum.OpenCoResults.AlreadyOpen Or oResult = cEnum.OpenCoResults.Opened Then
                                Dim oMP As New IllinoisUi340Report
                                oMP.SetDates(PeriodStart, PeriodEnd)
                                oMP.BuildIllinoisUi340Document()
                                xmlDoc = oMP.RpXML

                            Else
                                Continue For
                            End If
                        End If
                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(xmlDoc.SelectSingleNode("//Company/Name").InnerText)
                        Me.WriteRecord(Me.BuildIlCompanyRecord(xmlDoc))
                        TotalCompanies += 1
                        ' ReservedCounter counts employees for this company only, while
                        ' TotalEmployees keeps growing across all companies for the control
                        ' record.
                        ReservedCounter = 0
                        Dim pg As Integer
                        Dim oNode As Xml.XmlNode
                        ' Pages are numbered 1 to LastPage, and employees are written in page
                        ' order. A LastPage of 0 writes no employee records but still writes the
                        ' contribution record.
                        For pg = 1 To CInt(xmlDoc.SelectSingleNode("//WageList/LastPage").InnerText)
                            For Each oNode In xmlDoc.SelectNodes("//Page[@Number=" & pg & "]/Employee")
                                Me.WriteRecord(Me.BuildIlEmployeeRecord(xmlDoc, oNode))
                                ReservedCounter += 1
                                TotalEmployees += 1
                            Next
                        Next
                        Me.WriteRecord(Me.BuildIlContributionRecord(xmlDoc))
                        ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                    Next
                    ' Uses the last company's document for the base fields. The counts and money
                    ' totals come from the accumulated counters.
                    Me.WriteRecord(Me.BuildIlControlRecord(xmlDoc))
                End If
            Finally
                ' Runs even when a record fails, so the output file is always closed.
                Me.CloseFile(companyId, False)
            End Try
        End Sub

#End Region

		Private Function BuildIlFileHeader() As System.Text.StringBuilder
			'Create a copy of the header...
			Dim sb As System.Text.StringBuilder = MyBase.BuildFileHeaderRecordB()

			' Positions are the 1-based layout columns, shifted by -1 for StringBuilder. Each
			' Remove is paired with an Insert of the same width, so the record keeps its length
			' and later columns stay in place. Here columns 263 to 270 are blanked, then 263 and
			' 264 are overwritten.
			sb.Remove(263 - 1, 8)
			sb.Insert(263 - 1, New String(CChar(" "), 8))
			sb.Remove(263 - 1, 2)
			Dim sRef As String
			' "D3" is written for disk media and "ED" for every other media value.
			If cMM_XX_Transmitter.GetTransmitterMedia() = "Disk" Then
				sRef = "D3"
			Else
				sRef = "ED"
			End If
			sb.Insert(263 - 1, sRef)

			Return sb

		End Function

		'Company record... 
		Private Function BuildIlCompanyRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			' Starts from the base company record and blanks or replaces the columns Illinois lays
			' out differently.
			Dim sb As System.Text.StringBuilder = Me.BuildCompanyRecord(xml)

			'Remove "NOT ORGANIZED" checkbox...
			sb.Remove(160 - 1, 1)
			sb.Insert(160 - 1, " ")

			'Remove the Federal ID for service provided employees...
			sb.Remove(180 - 1, 8)
			' Clears columns 180 to 187.
			sb.Insert(180 - 1, New String(CChar(" "), 8))

			'Remove service provided by the company...
			sb.Remove(191 - 1, 1)
			' Column 191 gets "R" only for a Reimbursable employer type. Any other type, including
			' blank, gives "T".
			Dim rpType As String
			If cMM_XX_Transmitter.GetIlEmployerType() = "Reimbursable" Then
				rpType = "R"
			Else
				rpType = "T"
			End If
			sb.Insert(191 - 1, rpType)

			' Blanks columns 192 to 266 and column 276.
			sb.Remove(192 - 1, 75)
			sb.Insert(192 - 1, New String(CChar(" "), 75))
			sb.Remove(276 - 1, 1)
			sb.Insert(276 - 1, " ")

			Return sb

		End Function

		'Employee Wage Details... 
		'*cannot add the total subject with the total gross wages 
		'because they do not have the same amount of digits

		Private Function BuildIlEmployeeRecord(ByVal xml As System.Xml.XmlDocument, ByVal node As System.Xml.XmlNode) As System.Text.StringBuilder
			' Overwrites the base employee record's wage, account, plant and trailing columns.
			Dim sb As Text.StringBuilder = Me.BuildEmployeeRecord(xml, node)
			sb.Remove(64 - 1, 14)
			' The decimal separator is stripped so amounts become whole cents, for example
			' "1234.56" becomes "123456" left-padded to 14. PadLeft never shortens, so a value
			' over 14 digits would push later columns right.
			Dim wages As String = node.SelectSingleNode("UIWages").InnerText
			sb.Insert(64 - 1, wages.Replace(DecimalSeparator, "").PadLeft(14, PadChar))

			'Employer account number
			sb.Remove(147 - 1, 15)
			' The variable named wages is reused here for the account number. It is cut to 7
			' characters and padded with spaces to fill the 15-column field at 147.
			wages = xml.SelectSingleNode("//Company/StateAccountUI").InnerText
			If wages.Length > 7 Then
				wages = wages.Substring(0, 7)
			End If
			sb.Insert(147 - 1, wages.PadRight(15, " "))
			' Plant code goes in columns 162 to 164, cut or space-padded to exactly 3.
			sb.Remove(162 - 1, 3)
			wages = xml.SelectSingleNode("//Company/PlantCode").InnerText
			If wages.Length > 3 Then
				wages = wages.Substring(0, 3)
			End If
			sb.Insert(162 - 1, wages.PadRight(3, " "))
			' Clears columns 165 to 214.
			sb.Remove(165 - 1, 50)
			sb.Insert(165 - 1, New String(CChar(" "), 50))
			Return sb
		End Function

		'Contribution / Wage Breakout... 
		Private Function BuildIlContributionRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			' Builds the per-company contribution record from the base total record, filling
			' counts and money from the UIData section.
			Dim sb As Text.StringBuilder = Me.BuildTotalRecord(xml)

			sb.Remove(2 - 1, 7)
			Dim wages As String
			Dim dWages As Double
			' Number of employees in columns 2 to 8, left-padded to 7.
			wages = xml.SelectSingleNode("//WageList/Employees").InnerText
			sb.Insert(2 - 1, wages.PadLeft(7, PadChar))
			' Blanks columns 13 to 26.
			sb.Remove(13 - 1, 14)
			sb.Insert(13 - 1, New String(CChar(" "), 14))
			sb.Remove(27 - 1, 14)
			' Subject, excess and taxable wages go into three 14-digit fields at 27, 41 and 55.
			' Each padded value is also added to ReservedTotalA, B and C, which the control record
			' later prints.
			wages = xml.SelectSingleNode("//UIData/UI_SubjectWages").InnerText.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
			sb.Insert(27 - 1, wages)
			ReservedTotalA += CLng(wages)
			sb.Remove(41 - 1, 14)
			wages = xml.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
			sb.Insert(41 - 1, wages)
			ReservedTotalB += CLng(wages)
			sb.Remove(55 - 1, 14)
			wages = xml.SelectSingleNode("//UIData/UI_TaxableWages").InnerText.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
			sb.Insert(55 - 1, wages)
			ReservedTotalC += CLng(wages)
			sb.Remove(82 - 1, 6)
			' UI_Rate is treated as a percent. For example, 3.5 becomes 0.035 and formats as
			' ".03500", exactly filling the six columns at 82.
			dWages = CDbl(xml.SelectSingleNode("//UIData/UI_Rate").InnerText)
			wages = Format((dWages / 100), ".00000").ToString
			sb.Insert(82 - 1, wages.PadRight(6, PadChar))
			' Tax due, underpayment, interest, penalty and overpayment follow back to back at 88
			' (13 wide), 101, 112, 123 and 134 (11 each), all in cents without a separator.
			sb.Remove(88 - 1, 13)
			wages = xml.SelectSingleNode("//UIData/UI_TaxDue").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(88 - 1, wages.PadLeft(13, PadChar))
			sb.Remove(101 - 1, 11)
			wages = xml.SelectSingleNode("//UIData/UI_Underpayment").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(101 - 1, wages.PadLeft(11, PadChar))
			sb.Remove(112 - 1, 11)
			wages = xml.SelectSingleNode("//UIData/UI_Interest").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(112 - 1, wages.PadLeft(11, PadChar))
			sb.Remove(123 - 1, 11)
			wages = xml.SelectSingleNode("//UIData/UI_Penalty").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(123 - 1, wages.PadLeft(11, PadChar))
			sb.Remove(134 - 1, 11)
			wages = xml.SelectSingleNode("//UIData/UI_Overpayment").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(134 - 1, wages.PadLeft(11, PadChar))
			' Blanks columns 145 to 174, then amount due fills 175 to 185.
			sb.Remove(145 - 1, 30)
			sb.Insert(145 - 1, New String(CChar(" "), 30))
			sb.Remove(175 - 1, 11)
			wages = xml.SelectSingleNode("//UIData/UI_AmountDue").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(175 - 1, wages.PadLeft(11, PadChar))
			' Blanks columns 186 to 226. Columns 227 to 247 keep whatever the base total record
			' put there.
			sb.Remove(186 - 1, 41)
			sb.Insert(186 - 1, New String(CChar(" "), 41))

			sb.Remove(248 - 1, 3)
			sb.Insert(248 - 1, New String(CChar(" "), 3))

			' Period end as two-digit month plus four-digit year fills the six columns at 251. For
			' example, month 3 gives "03" followed by the year.
			sb.Remove(251 - 1, 6)
			Dim quarterEnd As Date = CDate(xml.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
			wages = quarterEnd.Month.ToString.PadLeft(2, PadChar)

			sb.Insert(251 - 1, wages & quarterEnd.Year.ToString)
			' Document control number in columns 258 to 267, left-padded to 10.
			sb.Remove(258 - 1, 10)
			wages = xml.SelectSingleNode("//Company/DocumentControlNumber").InnerText
			sb.Insert(258 - 1, wages.PadLeft(10, PadChar))
			' The account number is cut to 7 and left-padded in columns 268 to 274. Columns 275
			' and 276 are then blanked.
			sb.Remove(268 - 1, 7)
			wages = xml.SelectSingleNode("//Company/StateAccountUI").InnerText
			If wages.Length > 7 Then
				wages = wages.Substring(0, 7)
			End If
			wages = wages.PadLeft(7, PadChar)
			sb.Insert(268 - 1, wages)
			sb.Remove(275 - 1, 2)
			sb.Insert(275 - 1, New String(CChar(" "), 2))
			Return sb
		End Function

		'Total/Control Record
		'total numbers for each file that is imported totaled here for each page of each file
		Private Function BuildIlControlRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			' Fills the final control record from the accumulated counters rather than from the
			' document. It is written once, after every company.
			Dim sb As Text.StringBuilder = Me.BuildFinalRecord(xml)

			sb.Remove(2 - 1, 10)
			' Total employees and total companies take ten columns each, starting at 2 and 12.
			Dim wages As String = TotalEmployees.ToString.PadLeft(10, PadChar)
			sb.Insert(2 - 1, wages)

			sb.Remove(12 - 1, 10)
			wages = TotalCompanies.ToString.PadLeft(10, PadChar)
			sb.Insert(12 - 1, wages)

			sb.Remove(26 - 1, 15)
			sb.Insert(26 - 1, New String(CChar(" "), 15))

			sb.Remove(41 - 1, 15)
			' ReservedTotalA, B and C are the sums of subject, excess and taxable wages from every
			' contribution record. They fill 15-column fields at 41, 56 and 71.
			wages = ReservedTotalA.ToString.PadLeft(15, PadChar)
			sb.Insert(41 - 1, wages)

			sb.Remove(56 - 1, 15)
			wages = ReservedTotalB.ToString.PadLeft(15, PadChar)
			sb.Insert(56 - 1, wages)

			sb.Remove(71 - 1, 15)
			wages = ReservedTotalC.ToString.PadLeft(15, PadChar)
			sb.Insert(71 - 1, wages)

			' Blanks columns 86 to 276, the rest of the 276-character record.
			sb.Remove(86 - 1, 191)
			sb.Insert(86 - 1, New String(CChar(" "), 191))

			Return sb
		End Function

	End Class

	'18700 - Indiana UI Report 
	Friend Class IndianaUiReport
        Inherits MagneticMediaReport

		''' <summary>
		''' Shared label copied into ReportCode by the constructor and returned by GetLabel.
		''' </summary>
		Private Shared ReportLabel As String = "IN UI "

        Friend Shared Function GetFileName() As String
            Return "UIWAGE.TXT"
        End Function

        Friend Shared Function GetLabel() As String
            Return ReportLabel
        End Function

        Friend Sub New()
            ReportCode = ReportLabel
            RecordLength = 275
        End Sub

        ''' <summary>
        ''' Same loop as Illinois, but other companies get their Indiana UC-5 document built. The
        ''' base file header is written unchanged.
        ''' </summary>
        Friend Sub WriteInReports(ByVal companyId As Integer, ByVal reportXml As Xml.XmlDocument)
            Dim oResult As cEnum.OpenCoResults
            Dim i As Integer
            Dim xmlDoc As Xml.XmlDocument = Nothing
            Me.InitializeReport(reportXml)
            Try
                If Me.OpenOutputFile() Then
                    Me.WriteRecord(Me.BuildTransmitterRecord())
                    Me.WriteRecord(Me.BuildFileHeaderRecordB())
                    For i = 0 To CompanyIds.GetUpperBound(0)
                        If CompanyIds(i) = companyId Then
                            xmlDoc = reportXml
                        Else
                            oResult = clsCMain.OpenCompany(cEnum.OpenCoCaller.Print_ProcessRpt, CompanyIds(i), "")
                            If oResult = cEnum.OpenCoResults.AlreadyOpen Or oResult = cEnum.OpenCoResults.Opened Then
                                Dim oMP As New IndianaUc5Report
                                oMP.SetDates(PeriodStart, PeriodEnd)
                                oMP.BuildIndianaUc5Document()
                                xmlDoc = oMP.RpXML
                            Else
                                Continue For
                            End If
                        End If
                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(xmlDoc.SelectSingleNode("//Company/Name").InnerText)
                        Me.WriteRecord(Me.BuildInCompanyRecord(xmlDoc))
                        TotalCompanies += 1
                        ReservedCounter = 0
                        Dim pg As Integer
                        Dim oNode As Xml.XmlNode
                        For pg = 1 To CInt(xmlDoc.SelectSingleNode("//WageList/LastPage").InnerText)
                            For Each oNode In xmlDoc.SelectNodes("//Page[@Number=" & pg & "]/Employee")
                                Me.WriteRecord(Me.BuildInEmployeeRecord(xmlDoc, oNode))
                                ReservedCounter += 1
                                TotalEmployees += 1
                            Next
                        Next
                        Me.WriteRecord(Me.BuildInTotalRecord(xmlDoc))
                        ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                    Next
                    Me.WriteRecord(Me.BuildInControlRecord(xmlDoc))
                End If
            Finally
                Me.CloseFile(companyId, False)
            End Try
        End Sub

		'Company Record... 
		Private Function BuildInCompanyRecord(ByVal XMLDoc As Xml.XmlDocument) As System.Text.StringBuilder
			' Indiana uses the base company record with no column changes.
			Dim sb As Text.StringBuilder = Me.BuildCompanyRecord(XMLDoc)
			Return sb
		End Function

		'Employee Wage Details... 
		'*cannot add the total subject with the total gross wages 
		'because they do not have the same amount of digits
		Private Function BuildInEmployeeRecord(ByVal xml As System.Xml.XmlDocument, ByVal node As System.Xml.XmlNode) As System.Text.StringBuilder
			' Wages are zero-padded to 14 at column 64 with a literal "0" instead of PadChar.
			' Columns 143 to 146 are blanked.
			Dim sb As Text.StringBuilder = Me.BuildEmployeeRecord(xml, node)
			sb.Remove(64 - 1, 14)
			Dim wages As String = node.SelectSingleNode("UIWages").InnerText
			wages = wages.Replace(DecimalSeparator, "").PadLeft(14, "0")
			sb.Insert(64 - 1, wages)
			sb.Remove(143 - 1, 4)
			sb.Insert(143 - 1, New String(CChar(" "), 4))
			sb.Remove(147 - 1, 15)
			' Strips spaces and dashes from the account, then space-pads it to at least 7 so the
			' seven Substring calls below can't run past the end.
			wages = xml.SelectSingleNode("//Company/StateAccountUI").InnerText
			wages = wages.Replace(" ", "")
			wages = wages.Replace("-", "").PadRight(7, " ")
			Dim acctNum As String = ""
			Dim acctCkd As String = ""
			Dim acctLoc As String = ""
			Dim i As Integer
			' Splits the first seven characters into digits and everything else. A padding space
			' is not numeric, so it goes to acctCkd, and an all-blank acctCkd becomes one space.
			For i = 0 To 6
				If IsNumeric(wages.Substring(i, 1)) Then
					acctNum &= wages.Substring(i, 1)
				Else
					acctCkd &= wages.Substring(i, 1)
				End If
			Next
			If acctCkd.Trim.Length = 0 Then
				acctCkd = " "
			End If
			' Keeps only the first six digits, then the non-digit characters, a space and
			' LocationNumber. For example, "123456A" gives "123456A " plus the location, while
			' "1234567" gives "123456" plus two spaces, dropping the seventh digit.
			acctLoc = acctNum.PadRight(6, " ").Substring(0, 6) & acctCkd
			acctLoc &= " " & xml.SelectSingleNode("//Company/LocationNumber").InnerText

			sb.Insert(147 - 1, acctLoc.PadRight(15, " "))

			sb.Remove(205 - 1, 2)
			' The path starts with //, so it reads the document-wide Company/Seasonal node rather
			' than a child of the employee. Its first two characters fill columns 205 and 206.
			wages = node.SelectSingleNode("//Company/Seasonal").InnerText.PadLeft(2, PadChar)
			sb.Insert(205 - 1, wages.Substring(0, 2))

			sb.Remove(212 - 1, 3)
			sb.Insert(212 - 1, New String(CChar(" "), 3))

			Return sb
		End Function

		'Total/Control Record
		'total numbers for each file that is imported totaled here for each page of each file
		Private Function BuildInTotalRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			' Writes the employee count at column 2, subject wages at 27 and excess wages at 41.
			Dim sb As System.Text.StringBuilder = Me.BuildTotalRecord(xml)

			'S - total # of employees
			sb.Remove(2 - 1, 7)
			Dim wages As String = xml.SelectSingleNode("//WageList/Employees").InnerText
			wages = wages.PadLeft(7, PadChar)
			sb.Insert(2 - 1, wages)

			'T - total subject wages, T+1 - total excess wages, 
			'add to the global totals for the total / control record...
			sb.Remove(27 - 1, 14)
			wages = xml.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
			wages = wages.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
			sb.Insert(27 - 1, wages)
			' Only subject wages are added to ReservedTotalA. Excess wages are written but not
			' accumulated.
			ReservedTotalA += CLng(wages)
			sb.Remove(41 - 1, 14)
			wages = xml.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
			wages = wages.Replace(DecimalSeparator, "").PadLeft(14, PadChar)
			sb.Insert(41 - 1, wages)

			Return sb
		End Function

		Private Function BuildInControlRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			' Writes total employees, total companies and ReservedTotalA, the summed subject
			' wages. The other control columns are left as the base built them.
			Dim sb As System.Text.StringBuilder = Me.BuildFinalRecord(xml)
			sb.Remove(2 - 1, 10)
			Dim wages As String = TotalEmployees.ToString.PadLeft(10, PadChar)
			sb.Insert(2 - 1, wages)
			sb.Remove(12 - 1, 10)
			wages = TotalCompanies.ToString.PadLeft(10, PadChar)
			sb.Insert(12 - 1, wages)
			sb.Remove(41 - 1, 15)
			wages = ReservedTotalA.ToString.PadLeft(15, PadChar)
			sb.Insert(41 - 1, wages)
			Return sb
		End Function
	End Class

	'18800 - Kansas UI Report
	Friend Class KansasUiReport
        Inherits MagneticMediaReport

		''' <summary>
		''' Shared label copied into ReportCode by the constructor and returned by GetLabel.
		''' </summary>
		Private Shared ReportLabel As String = "KS UI "

        Friend Shared Function GetFileName() As String
            Return "UIWAGE.TXT"
        End Function

        Friend Shared Function GetLabel() As String
            Return ReportLabel
        End Function

        Friend Sub New()
            ReportCode = ReportLabel
            RecordLength = 275
        End Sub

        ''' <summary>
        ''' Kansas writes a transmitter, a header, then company and employee records per company. It
        ''' writes no per-company total and no closing control record.
        ''' </summary>
        Friend Sub WriteKsReports(ByVal companyId As Integer, ByVal reportXml As Xml.XmlDocument)
            Dim oResult As cEnum.OpenCoResults
            Dim i As Integer
            Dim xmlDoc As Xml.XmlDocument = Nothing
            Me.InitializeReport(reportXml)
            Try
                If Me.OpenOutputFile() Then
                    Me.WriteRecord(Me.BuildKsTransmitterRecord())
                    ' The header is built before any company is processed, so xmlDoc is still
                    ' Nothing at this point.
                    Me.WriteRecord(Me.BuildKsHeaderRecord(xmlDoc))
                    For i = 0 To CompanyIds.GetUpperBound(0)
                        If CompanyIds(i) = companyId Then
                            xmlDoc = reportXml
                        Else
                            oResult = clsCMain.OpenCompany(cEnum.OpenCoCaller.Print_ProcessRpt, CompanyIds(i), "")
                            If oResult = cEnum.OpenCoResults.AlreadyOpen Or oResult = cEnum.OpenCoResults.Opened Then
                                Dim oMP As New KansasCns100Report
                                oMP.SetDates(PeriodStart, PeriodEnd)
                                ' Other companies get their Kansas CNS-100 document built for the
                                ' same period.
                                oMP.BuildKansasCns100Document()
                                xmlDoc = oMP.RpXML
                            Else
                                Continue For
                            End If
                        End If
                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(xmlDoc.SelectSingleNode("//Company/Name").InnerText)
                        Me.WriteRecord(Me.BuildKsCompanyRecord(xmlDoc))
                        TotalCompanies += 1
                        ReservedCounter = 0
                        Dim pg As Integer
                        Dim oNode As Xml.XmlNode
                        For pg = 1 To CInt(xmlDoc.SelectSingleNode("//WageList/LastPage").InnerText)
                            For Each oNode In xmlDoc.SelectNodes("//Page[@Number=" & pg & "]/Employee")
                                Me.WriteRecord(Me.BuildKsEmployeeRecord(xmlDoc, oNode))
                                ReservedCounter += 1
                                TotalEmployees += 1
                            Next
                        Next
                        ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                    Next
                End If
            Finally
                Me.CloseFile(companyId, False)
            End Try
        End Sub

		Private Function BuildKsTransmitterRecord() As System.Text.StringBuilder
			' Blanks columns 2 to 5, 15 to 23 and 208 to 275, the end of the 275-character record.
			Dim sb As Text.StringBuilder = MyBase.BuildTransmitterRecord()
			sb.Remove(2 - 1, 4)
			sb.Insert(2 - 1, New String(CChar(" "), 4))
			sb.Remove(15 - 1, 9)
			sb.Insert(15 - 1, New String(CChar(" "), 9))
			sb.Remove(208 - 1, 68)
			sb.Insert(208 - 1, New String(CChar(" "), 68))
			Return sb
		End Function

		Private Function BuildKsHeaderRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			' Keeps only column 1 and columns 147 to 262 of the base header. Columns 2 to 146 and
			' 263 to 275 are blanked.
			Dim sb As Text.StringBuilder = MyBase.BuildFileHeaderRecordB()
			sb.Remove(2 - 1, 145)
			sb.Insert(2 - 1, New String(CChar(" "), 145))
			sb.Remove(263 - 1, 13)
			sb.Insert(263 - 1, New String(CChar(" "), 13))
			Return sb
		End Function

		'Company Record... 
		Private Function BuildKsCompanyRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			Dim sb As Text.StringBuilder = Me.BuildCompanyRecord(xml)
			sb.Remove(2 - 1, 4)
			sb.Insert(2 - 1, New String(CChar(" "), 4))
			sb.Remove(141 - 1, 9)
			sb.Insert(141 - 1, New String(CChar(" "), 9))
			' ExtractPart is used only when it gives exactly 4 characters. Any other length leaves
			' columns 150 to 153 blank.
			Dim wages As String = Me.ExtractPart(4, xml.SelectSingleNode("//Company/PostalCode").InnerText)
			If wages.Length <> 4 Then
				wages = New String(CChar(" "), 4)
			End If
			sb.Remove(150 - 1, 4)
			sb.Insert(150 - 1, wages)
			' The 5-character part at 154 is checked after Trim, so a result padded with spaces is
			' blanked.
			wages = Me.ExtractPart(5, xml.SelectSingleNode("//Company/PostalCode").InnerText)
			If wages.Trim.Length <> 5 Then
				wages = New String(CChar(" "), 5)
			End If
			sb.Remove(154 - 1, 5)
			sb.Insert(154 - 1, wages)
			sb.Remove(159 - 1, 14)
			sb.Insert(159 - 1, New String(CChar(" "), 14))
			sb.Remove(173 - 1, 15)
			' The account is cut to 6 characters, then padded to fill the 15 columns at 173.
			' Columns 188 to 275 are blanked.
			wages = xml.SelectSingleNode("//Company/StateAccountUI").InnerText
			If wages.Trim.Length > 0 AndAlso wages.Length > 6 Then
				wages = wages.Substring(0, 6)
			End If
			wages = wages.PadRight(15, " ")
			sb.Insert(173 - 1, wages)
			sb.Remove(188 - 1, 88)
			sb.Insert(188 - 1, New String(CChar(" "), 88))

			Return sb
		End Function

		'Employee Wage Details... 
		'*cannot add the total subject with the total gross wages 
		'because they do not have the same amount of digits
		Private Function BuildKsEmployeeRecord(ByVal xml As System.Xml.XmlDocument, ByVal node As System.Xml.XmlNode) As System.Text.StringBuilder
			Dim sb As Text.StringBuilder = Me.BuildEmployeeRecord(xml, node)
			' Dashes are removed from the SSN. An empty or invalid SSN becomes "I" followed by
			' eight spaces, which still fills nine columns.
			sb.Remove(2 - 1, 9)
			'SSAN
			Dim wages As String = node.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
			If wages = vbNullString Or Not Me.IsValidSsn(wages) Then
				wages = "I        "
			End If
			sb.Insert(2 - 1, wages)
			' Removes columns 11 to 43 at once, then inserts last name (20), first name (12) and
			' middle initial (1) in sequence, 33 characters in all.
			sb.Remove(11 - 1, 33)
			wages = node.SelectSingleNode("LastName").InnerText
			If wages = vbNullString Then
				' Empty names are replaced with "NLN" or "NFN". Names are upper-cased, padded,
				' then cut to their field width.
				wages = "NLN"
			End If
			wages = wages.ToUpper.PadRight(20, " ")
			If wages.Length > 20 Then
				wages = wages.Substring(0, 20)
			End If
			sb.Insert(11 - 1, wages)
			wages = node.SelectSingleNode("FirstName").InnerText
			If wages = vbNullString Then
				wages = "NFN"
			End If
			wages = wages.ToUpper.PadRight(12, " ")
			If wages.Length > 12 Then
				wages = wages.Substring(0, 12)
			End If
			sb.Insert(31 - 1, wages)
			' PadRight(1) guarantees at least one character, so an empty middle name becomes a
			' single space.
			wages = node.SelectSingleNode("MiddleName").InnerText.ToUpper.PadRight(1, " ")
			If wages.Length > 1 Then
				wages = wages.Substring(0, 1)
			End If
			sb.Insert(43 - 1, wages)
			sb.Remove(44 - 1, 20)
			sb.Insert(44 - 1, New String(CChar(" "), 20))
			sb.Remove(64 - 1, 14)
			' UI wages and excess wages go into two zero-padded 14-digit fields at 64 and 78, with
			' the decimal separator removed.
			wages = node.SelectSingleNode("UIWages").InnerText
			wages = wages.Replace(DecimalSeparator, "").PadLeft(14, "0")
			sb.Insert(64 - 1, wages)
			sb.Remove(78 - 1, 14)
			wages = node.SelectSingleNode("UIExcessWages").InnerText
			wages = wages.Replace(DecimalSeparator, "").PadLeft(14, "0")
			sb.Insert(78 - 1, wages)
			sb.Remove(92 - 1, 55)
			sb.Insert(92 - 1, New String(CChar(" "), 55))

			sb.Remove(147 - 1, 6)
			' The employer account is cut and space-padded to exactly 6 characters at 147, and
			' columns 153 to 211 are blanked.
			wages = xml.SelectSingleNode("//Company/StateAccountUI").InnerText
			If wages.Length > 6 Then
				wages = wages.Substring(0, 6)
			End If
			wages = wages.PadRight(6, " ")
			sb.Insert(147 - 1, wages)

			sb.Remove(153 - 1, 59)
			sb.Insert(153 - 1, New String(CChar(" "), 59))

			'Number of Months in Qtr. Worked...
			sb.Remove(212 - 1, 1)
			' Month1, Month2 and Month3 each replace one column (212, 213, 214). Each value must
			' be one character or the record length changes.
			wages = node.SelectSingleNode("Month1").InnerText

			sb.Insert(212 - 1, wages)
			sb.Remove(213 - 1, 1)
			wages = node.SelectSingleNode("Month2").InnerText
			sb.Insert(213 - 1, wages)
			sb.Remove(214 - 1, 1)
			wages = node.SelectSingleNode("Month3").InnerText
			sb.Insert(214 - 1, wages)

			Return sb
		End Function

	End Class

	'18900 - Kentucky UI Report
	Friend Class KentuckyUiReport
        Inherits MagneticMediaReport

		''' <summary>
		''' Shared label copied into ReportCode by the constructor and returned by GetLabel.
		''' </summary>
		Private Shared ReportLabel As String = "KY UI "

        Friend Shared Function GetFileName() As String
            Return "UIWAGES.TXT"
        End Function

        Friend Shared Function GetLabel() As String
            Return ReportLabel
        End Function

        Friend Sub New()
            ReportCode = ReportLabel
            RecordLength = 275
        End Sub

        ''' <summary>
        ''' Kentucky writes only a transmitter record, then company, employee and total records per
        ''' company. There is no file header or closing control record.
        ''' </summary>
        Friend Sub WriteKyReports(ByVal companyId As Integer, ByVal reportXml As Xml.XmlDocument)
            Dim oResult As cEnum.OpenCoResults
            Dim i As Integer
            Dim xmlDoc As Xml.XmlDocument = Nothing
            Me.InitializeReport(reportXml)
            Try
                If Me.OpenOutputFile() Then
                    Me.WriteRecord(Me.BuildKyTransmitterRecord(reportXml))
                    For i = 0 To CompanyIds.GetUpperBound(0)
                        If CompanyIds(i) = companyId Then
                            xmlDoc = reportXml
                        Else
                            oResult = clsCMain.OpenCompany(cEnum.OpenCoCaller.Print_ProcessRpt, CompanyIds(i), "")
                            If oResult = cEnum.OpenCoResults.AlreadyOpen Or oResult = cEnum.OpenCoResults.Opened Then
                                ' Other companies get their Kentucky UI-3 wage detail report built
                                ' for the same period.
                                Dim oMP As New KyUi3WageDetailReport
                                oMP.SetDates(PeriodStart, PeriodEnd)
                                oMP.BuildReport()
                                xmlDoc = oMP.RpXML
                            Else
                                Continue For
                            End If
                        End If
                        ReportLogger.AddItem("")
                        ReportLogger.AddItem(xmlDoc.SelectSingleNode("//Company/Name").InnerText)
                        Me.WriteRecord(Me.BuildKyCompanyRecord(xmlDoc))
                        TotalCompanies += 1
                        ReservedCounter = 0
                        Dim pg As Integer
                        Dim oNode As Xml.XmlNode
                        For pg = 1 To CInt(xmlDoc.SelectSingleNode("//WageList/LastPage").InnerText)
                            For Each oNode In xmlDoc.SelectNodes("//Page[@Number=" & pg & "]/Employee")
                                Me.WriteRecord(Me.BuildKyEmployeeRecord(xmlDoc, oNode))
                                ReservedCounter += 1
                                TotalEmployees += 1
                            Next
                        Next
                        Me.WriteRecord(Me.BuildKyTotalRecord(xmlDoc))
                        ReportLogger.AddItem("Total S Records (Employees): " & ReservedCounter)
                    Next
                End If
            Finally
                Me.CloseFile(companyId, False)
            End Try
        End Sub

		Private Function BuildKyTransmitterRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			' Blanks columns 208 to 242 and puts the report period end as MMddyyyy in columns 243
			' to 250.
			Dim sb As Text.StringBuilder = Me.BuildTransmitterRecord()
			sb.Remove(208 - 1, 35)
			sb.Insert(208 - 1, New String(CChar(" "), 35))

			sb.Remove(243 - 1, 8)
            Dim wages As String = xml.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
            sb.Insert(243 - 1, Format(CDate(wages), "MMddyyyy"))

			Return sb
		End Function

		'Company Record... 
		Private Function BuildKyCompanyRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			' Blanks columns 6 to 23 and 74 to 172 of the base company record.
			Dim sb As Text.StringBuilder = Me.BuildCompanyRecord(xml)
			sb.Remove(6 - 1, 18)
			sb.Insert(6 - 1, New String(CChar(" "), 18))

			sb.Remove(74 - 1, 99)
			sb.Insert(74 - 1, New String(CChar(" "), 99))

			sb.Remove(173 - 1, 15)

			' Dashes and spaces are removed, and an account under 8 characters gets "00" in front.
			' For example, "123456" becomes "00123456". The result is space-padded into the 15
			' columns at 173.
			Dim wages As String = xml.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
			wages = wages.Replace(" ", "")
			If wages.Length < 8 Then
				wages = "00" & wages
			End If
			sb.Insert(173 - 1, wages.PadRight(15, " "))
			' Blanks columns 190 to 275. Columns 188 and 189 keep the base values.
			sb.Remove(190 - 1, 86)
			sb.Insert(190 - 1, New String(CChar(" "), 86))

			Return sb
		End Function

		'Employee Wage Details... 
		'*cannot add the total subject with the total gross wages 
		'because they do not have the same amount of digits
		Private Function BuildKyEmployeeRecord(ByVal xml As System.Xml.XmlDocument, ByVal node As System.Xml.XmlNode) As System.Text.StringBuilder
			' Blanks columns 44 to 49 and moves wages to 50 to 63. Everything from 64 to the end
			' of the record is blanked.
			Dim sb As Text.StringBuilder = Me.BuildEmployeeRecord(xml, node)

			sb.Remove(44 - 1, 6)
			sb.Insert(44 - 1, New String(CChar(" "), 6))

			sb.Remove(50 - 1, 14)
			Dim wages As String = node.SelectSingleNode("UIWages").InnerText
			sb.Insert(50 - 1, wages.Replace(DecimalSeparator, "").PadLeft(14, PadChar))

			sb.Remove(64 - 1, 212)
			sb.Insert(64 - 1, New String(CChar(" "), 212))

			Return sb
		End Function

		'Total/Control Record
		Private Function BuildKyTotalRecord(ByVal xml As System.Xml.XmlDocument) As System.Text.StringBuilder
			' Blanks columns 2 to 12 and 27 to 40. Subject wages go at 13, UI_ExcessWages at 41,
			' UI_TaxableWages at 55 and tax due at 69. None of these are added to the Reserved
			' totals.
			Dim sb As Text.StringBuilder = Me.BuildTotalRecord(xml)

			sb.Remove(2 - 1, 11)
			sb.Insert(2 - 1, New String(CChar(" "), 11))

			'subject...
			sb.Remove(13 - 1, 14)
			Dim wages As String = xml.SelectSingleNode("//UIData/UI_SubjectWages").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(13 - 1, wages.PadLeft(14, PadChar))

			'excess...
			sb.Remove(27 - 1, 14)
			sb.Insert(27 - 1, New String(CChar(" "), 14))

			'taxable...
			sb.Remove(41 - 1, 14)
			wages = xml.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(41 - 1, wages.PadLeft(14, PadChar))

			'Total Taxed...
			sb.Remove(55 - 1, 14)
			wages = xml.SelectSingleNode("//UIData/UI_TaxableWages").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(55 - 1, wages.PadLeft(14, PadChar))

			sb.Remove(69 - 1, 13)
			wages = xml.SelectSingleNode("//UIData/UI_TaxDue").InnerText.Replace(DecimalSeparator, "")
			sb.Insert(69 - 1, wages.PadLeft(13, PadChar))

			sb.Remove(82 - 1, 6)
			' The rate is treated as a percent. For example, 2.7 becomes ".02700" in the six
			' columns at 82, and columns 88 to 226 are blanked.
			Dim dWages As Double = CDbl(xml.SelectSingleNode("//UIData/UI_Rate").InnerText)
			wages = Format((dWages / 100), ".00000").ToString
			sb.Insert(82 - 1, wages.PadRight(6, PadChar))

			sb.Remove(88 - 1, 139)
			sb.Insert(88 - 1, New String(CChar(" "), 139))
			Return sb
		End Function

	End Class


End Namespace
