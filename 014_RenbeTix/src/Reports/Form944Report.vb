' Builds an annual employer federal tax return as report XML. LoadFormData adds up four quarterly
' payroll addups into Form944DataType totals and twelve monthly deposit slots, and queries the
' database for active deposit payments. BuildReportXml12 copies those slots into a working
' liability array and writes voucher, page and layout elements into the inherited Document. It
' then calls BuildReturnData, which computes taxes, adjustments, balance or overpayment and the
' depositor schedule under the ReportData node. LoadFormData must run before a build, and
' RunReport and PrintReport call them in that order.
Imports System.Drawing.Printing
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace Reports

''' <summary>
''' Form 944 Employer's Annual Federal Tax Return
''' </summary>
Friend Class Form944Report : Inherits ReturnXmlBuilder
	' The payment status the deposit query names (aPmt.Status).
	Private Class PmtType
		''' <summary>
		''' Gives the deposit query an Active value equal to cEnum.Status.Active; CInt turns it into
		''' the number placed in the SQL text.
		''' </summary>
		Friend Enum Status
			Active = cEnum.Status.Active
		End Enum
	End Class

	''' <summary>
	''' Annual totals filled by LoadFormData. The Holder fields keep raw sums, so BuildReportXml12
	''' can work out TotalWages again on every build without reloading payroll.
	''' </summary>
	Friend Structure Form944DataType
		Public NumberOfEmployees As Int32
		Public HolderForTotalWages As Decimal
		Public TotalWages As Decimal
		Public TotalIncomeTaxWithheld As Decimal
		''' <summary>
		''' Social security taxable pot, which includes tips; BuildReturnData subtracts
		''' TaxableSocialSecurityTips to get wages alone.
		''' </summary>
		Public HolderForSSWagesAndTips As Decimal
		Public TaxableSocialSecurityTips As Decimal
		Public TaxableMedicareWagesTips As Decimal
		Public HolderForSickPayAmount As Decimal
		''' <summary>
		''' Sum of the amounts on the refundable-credit anchors; BuildReturnData takes it out of
		''' CurrentYearsAdjustment, writes it negated and adds it to TotalTax.
		''' </summary>
		Public AdvanceEarnedIncomeCreditPymts As Decimal
		''' <summary>
		''' Comes from the payment query, not from the addup deposit figures summed into
		''' m_GrandTotalDeposit.
		''' </summary>
		Public TotalDepositsForYear As Decimal
	End Structure

	Private m_Form944Data As Form944DataType
	''' <summary>
	''' Twelve monthly sums of the addups' Daily941 values, with slot quarterIndex * 3 + month of
	''' quarter. LoadFormData fills them and nothing changes them afterwards, so each build can
	''' start again from them.
	''' </summary>
	Private m_Form944_Deposits() As Decimal
	''' <summary>
	''' Working copy, reset from m_Form944_Deposits on each build and then shifted by
	''' AdjustLiabilityForSpecialAddition. AdjustLiabilityForSpecialAddition indexes it by
	''' date.Month - 1.
	''' </summary>
	Private m_Form944Data_MonthlyLiability() As Decimal
	''' <summary>
	''' Sum of all twelve deposit slots. It is the base for CurrentYearsAdjustment and the starting
	''' TotalYearLiability.
	''' </summary>
	Private m_GrandTotalDeposit As Decimal
	''' <summary>
	''' Kept equal to the sum of the twelve liability slots, because every change in
	''' AdjustLiabilityForSpecialAddition applies the same amount to both.
	''' </summary>
	Private m_Form944DataTotalYearLiability As Decimal
	''' <summary>
	''' The rates are percentages, divided by 100 in BuildReturnData. Each is the sum of two rates
	''' taken from the last matching addup entry, and stays zero when no entry matches.
	''' </summary>
	Private Form941TaxRate As Decimal
	Private Form941MedicareTaxRate As Decimal
	Private Form941TotalTaxRate As Decimal

	Private Shared m_Form944Name As String = "Form 944 Employer's Annual Federal Tax Return"
	Private Shared m_Form944Permission As UserPermission = UserPermission.Form944Enabled
	Private Shared m_ReportName As String = "RpTX_Form944"

	''' <summary>
	''' The default period runs from the first day of quarter 0 to the last day of quarter 3. The
	''' permission check sets CanChangeLayout, which also decides whether RunReport and PrintReport
	''' load data or only reset.
	''' </summary>
	Friend Sub New()
		MyBase.New()
		Identifier2 = RpIdentifier.Form944
		ReportTitle = m_Form944Name
		HelpTopic = m_ReportName
		IsForm = True
		CanChangeLayout = HasPermission()
		DateStart2 = FirstDateOfQuarter(0)
		DateEnd2 = LastDateOfQuarter(3)
		ApplyPrinterSettings(True, False, "**", 0)
	End Sub

	Friend Shared Function GetReportTitle() As String
		Return (m_Form944Name)
	End Function

	''' <summary>
	''' Shared, so callers can test the feature flag before creating a report.
	''' </summary>
	Friend Shared Function HasPermission() As Boolean
		Return (AppState.IsFeatureOn(m_Form944Permission))
	End Function

	Friend Shared Function GetReportName() As String
		Return (m_ReportName)
	End Function

	''' <summary>
	''' Shows setup modally without rebuilding; compare Display_ClickSetup, which rebuilds on OK.
	''' </summary>
	Public Sub ShowSetup()
		Dim setupForm As New frmRxTX_US_944_Setup
		setupForm.ShowDialog()
		setupForm.Dispose()
	End Sub

	''' <summary>
	''' Rebuilds from data that is already loaded, without calling LoadFormData. Changed settings
	''' such as sick pay, voucher and adjustments take effect, but payroll totals are not read
	''' again.
	''' </summary>
	Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
		Dim setupForm As New frmRxTX_US_944_Setup
		If setupForm.ShowDialog() = DialogResult.OK Then
			BuildReportXml12()

			ShowDisplayWindow(False)
		End If
		setupForm.Dispose()
	End Sub

	''' <summary>
	''' Without layout permission, the base report is reset and shown, and no payroll data is
	''' loaded.
	''' </summary>
	Friend Sub RunReport()
		If Not CanChangeLayout Then
			ResetReport()
			ShowDisplayWindow(True)
		Else
			LoadFormData()
			BuildReportXml12()
			ShowDisplayWindow(True)
		End If
	End Sub

	''' <summary>
	''' Uses the same permission gate as RunReport. With permission, dates and printer settings are
	''' applied before the load and build, so the output matches them; the base class then saves or
	''' prints.
	''' </summary>
	Friend Overloads Sub PrintReport(ByVal settings As PrinterSettings, ByVal toFile As Boolean)
		If Not CanChangeLayout Then
			ResetReport()
		Else
			SetDatesAndPrinter(DateStart2, DateEnd2, "2009", settings)
			LoadFormData()
			BuildReportXml12()
		End If

		If toFile Then
			SaveReport()
		Else
			PrintReport()
		End If
	End Sub

	''' <summary>
	''' Builds XML for the voucher only, with no return data and no reload, and prints from page 4.
	''' CShort throws OverflowException when copies is above 32767.
	''' </summary>
	Friend Sub PrintCopies(ByVal pageNumber As Integer, ByVal offset As Single, ByVal spacing As Single, ByVal zoom As Integer, ByVal copies As Integer)
		BuildVoucherReport()
		min = True
		CurrentPage = pageNumber
		OffsetX2 = offset
		LineSpacing = spacing
		ZoomPercent = zoom
		StartPage = 4
		Document2.PrinterSettings.Copies = CShort(copies)
		Document2.Print()
	End Sub

	Friend Sub LoadFormData()
		' ReDim gives two fresh arrays of twelve zeroed slots, so repeated loads never add to old
		' sums.
		ReDim m_Form944_Deposits(11) : ReDim m_Form944Data_MonthlyLiability(11)

		Cursor.Current = Cursors.WaitCursor

		m_GrandTotalDeposit = 0
		m_Form944DataTotalYearLiability = 0
		' A new structure clears every total, including the Holder fields that the loop adds into.
		m_Form944Data = New Form944DataType

		Dim index, dayOfMonth As Int32
		Dim mDec_MedicareEmployerRate, mDec_MedicareEmployeeRate, mDec_SSEmployerRate, mDec_SSEmployeeRate As Decimal
		Dim dateEnd, dateStart As Date

		For quarterIndex As Int32 = 0 To 3
			dateStart = FirstDateOfQuarter(quarterIndex)
			dateEnd = LastDateOfQuarter(quarterIndex)
			Dim addup As AddupCalculator.PyAddupType = AddupCalculator.BuildPayrollAddup(dateStart, dateEnd, True, False)

			For index = 0 To addup.DedData.GetUpperBound(0)
				' FederalIncome and TaxableGross add their Pot to wages. These two and
				' TaxableMedicareOnly all add their Amount to withholding. For example, pots 5000
				' and 3000 add 8000 to wages.
				Select Case addup.DedData(index).Anchor
					Case DedAnchor.TaxableMedicareOnly, DedAnchor.FederalIncome, DedAnchor.TaxableGross
						If addup.DedData(index).Anchor <> DedAnchor.TaxableMedicareOnly Then
							m_Form944Data.HolderForTotalWages = m_Form944Data.HolderForTotalWages + addup.DedData(index).Pot
						End If
						m_Form944Data.TotalIncomeTaxWithheld = m_Form944Data.TotalIncomeTaxWithheld + addup.DedData(index).Amount
					Case DedAnchor.TaxablePrimary
						m_Form944Data.HolderForSSWagesAndTips = m_Form944Data.HolderForSSWagesAndTips + addup.DedData(index).Pot
						' Each rate is overwritten on every matching entry, so the last entry of
						' the last quarter wins.
						mDec_SSEmployerRate = addup.DedData(index).Rate
					Case DedAnchor.EmployerPrimary
						mDec_SSEmployeeRate = addup.DedData(index).Rate
					Case DedAnchor.TaxableMedicare
						m_Form944Data.TaxableMedicareWagesTips = m_Form944Data.TaxableMedicareWagesTips + addup.DedData(index).Pot
						mDec_MedicareEmployerRate = addup.DedData(index).Rate
					Case DedAnchor.EmployerMedicare
						mDec_MedicareEmployeeRate = addup.DedData(index).Rate
					Case DedAnchor.RefundableCredit, DedAnchor.RefundableCreditETC, DedAnchor.TaxedMedicareOnlyCreditPrimary
						m_Form944Data.AdvanceEarnedIncomeCreditPymts = m_Form944Data.AdvanceEarnedIncomeCreditPymts + addup.DedData(index).Amount
				End Select
			Next
			' Tips and sick pay are added once per quarter from the addup totals, not from the
			' anchor rows.
			m_Form944Data.TaxableSocialSecurityTips = m_Form944Data.TaxableSocialSecurityTips + addup.TotalTips
			m_Form944Data.HolderForSickPayAmount += addup.TotalSickPay

			' Three months per quarter, each summing days 1 to 31. For example, quarterIndex 2
			' with month 1 fills slot 7.
			For index = 0 To 2
				For dayOfMonth = 1 To 31
					m_Form944_Deposits(quarterIndex * 3 + index) += addup.Daily941(index, dayOfMonth)
				Next

				m_GrandTotalDeposit = m_GrandTotalDeposit + m_Form944_Deposits(quarterIndex * 3 + index)
			Next
		Next

		' For example, employer rate 6.2 and employee rate 6.2 give 12.4, which later becomes
		' 0.124.
		Form941TaxRate = mDec_SSEmployerRate + mDec_SSEmployeeRate
		Form941MedicareTaxRate = mDec_MedicareEmployerRate + mDec_MedicareEmployeeRate
		Form941TotalTaxRate = mDec_SSEmployerRate + mDec_MedicareEmployerRate

		' Sums ApplyAmount over every active payment linked to a deposit whose Anchor is 1.
		AppState.Session.Co.Cmd.CommandText = "SELECT SUM(aPmt.ApplyAmount) AS Total FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = " & CInt(PmtType.Status.Active) & " AND aCoDpo.Anchor = " & CStr(1)
		' SQL SUM over no rows returns NULL, which arrives as DBNull and is stored as 0.
		If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
			m_Form944Data.TotalDepositsForYear = 0
		Else
			m_Form944Data.TotalDepositsForYear = CDec(AppState.Session.Co.Cmd.ExecuteScalar)
		End If
	End Sub

	Friend Sub BuildReportXml12()
		Cursor.Current = Cursors.WaitCursor

		' The return has two pages; the voucher setting below raises the count to 3.
		LastPage2 = 2
		' Starting from the Holder value on each build keeps sick pay from being added twice when
		' the build is repeated. The setting defaults to True and is read under the Form941
		' identifier.
		m_Form944Data.TotalWages = m_Form944Data.HolderForTotalWages
		If CBool(ReadDefaultSetting(RpIdentifier.Form941, "Include Sick Pay", CStr(True))) Then
			m_Form944Data.TotalWages = m_Form944Data.TotalWages + m_Form944Data.HolderForSickPayAmount
		End If

		Dim includeVoucher As Boolean
		Dim index As Int32
		' Resetting from the deposits drops adjustments applied by an earlier build before
		' BuildReturnData applies them again.
		For index = 0 To 11 : m_Form944Data_MonthlyLiability(index) = m_Form944_Deposits(index) : Next
		m_Form944DataTotalYearLiability = m_GrandTotalDeposit

		BuildReportXml()
		AddOutputTypes(True, True, True)

		If CBool(ReadDefaultSetting(RpIdentifier.Form944, "Include Voucher", CStr(False))) Then
			includeVoucher = True
			LastPage2 = LastPage2 + 1
		Else
			includeVoucher = False
		End If

		' FillIn and Balance are stored as the raw setting strings.
		Dim elem As Xml.XmlElement
		Dim elemCount As Xml.XmlElement = Document.CreateElement("IncludeVoucher")
		elemCount.InnerText = CStr(includeVoucher)
		elemCount.SetAttribute("FillIn", ReadDefaultSetting(RpIdentifier.Form944, "Fill-in Voucher", CStr(False)))
		elemCount.SetAttribute("Balance", ReadDefaultSetting(RpIdentifier.Form944, "Balance on Voucher", CStr(False)))
		Document.DocumentElement.AppendChild(elemCount)

		WriteLayoutXml()

		' The three Page elements are always written, whatever the voucher choice.
		Form941FooterOrReturn()
		' ReportData must exist before BuildReturnData, which finds it with the //ReportData XPath
		' and attaches the IRS944 element there; EMPTY is only its placeholder ContentLocation.
		elem = Document.CreateElement("ExternalData")
		elemCount = Document.CreateElement("DocumentCount")
		elemCount.InnerText = "2"
		elem.AppendChild(elemCount)
		Document.DocumentElement.AppendChild(elem)
		elem = Document.CreateElement("ReportData")
		elemCount = Document.CreateElement("ContentLocation")
		elemCount.InnerText = "EMPTY"
		elem.AppendChild(elemCount)
		Document.DocumentElement.AppendChild(elem)
		AppendReturnHeader()
		BuildReturnData()
	End Sub

	''' <summary>
	''' Appends Page elements numbered 1 to 3, with types Page1, Page2 and Voucher.
	''' </summary>
	Private Sub Form941FooterOrReturn()
		Dim elem As Xml.XmlElement = Document.CreateElement("Page")
		elem.SetAttribute("Number", "1")
		Dim content As Xml.XmlElement = Document.CreateElement("PageType")
		content.InnerText = "Page1"
		elem.AppendChild(content)
		Document.DocumentElement.AppendChild(elem)

		elem = Document.CreateElement("Page")
		elem.SetAttribute("Number", "2")
		content = Document.CreateElement("PageType")
		content.InnerText = "Page2"
		elem.AppendChild(content)
		Document.DocumentElement.AppendChild(elem)

		elem = Document.CreateElement("Page")
		elem.SetAttribute("Number", "3")
		content = Document.CreateElement("PageType")
		content.InnerText = "Voucher"
		elem.AppendChild(content)
		Document.DocumentElement.AppendChild(elem)
	End Sub

	''' <summary>
	''' Writes IncludeVoucher as True with the page count set to 3, reads FillIn and Balance from
	''' the Form941 settings and adds no return data.
	''' </summary>
	Friend Sub BuildVoucherReport()
		LastPage2 = 3
		BuildReportXml()
		Dim elem As Xml.XmlElement = Document.CreateElement("IncludeVoucher")
		elem.InnerText = CStr(True)
		elem.SetAttribute("FillIn", ReadDefaultSetting(RpIdentifier.Form941, "Fill-in Voucher", CStr(False)))
		elem.SetAttribute("Balance", ReadDefaultSetting(RpIdentifier.Form941, "Balance on Voucher", CStr(False)))
		Document.DocumentElement.AppendChild(elem)
		WriteLayoutXml()
		Form941FooterOrReturn()
	End Sub

	''' <summary>
	''' Computes return lines in order: wages and withholding, social security and Medicare taxes,
	''' net deposit difference, four optional adjustments, totals, balance or overpayment, and
	''' depositor schedule. Each line becomes a child of IRS944.
	''' </summary>
	Private Sub BuildReturnData()
		Dim mDec_Total944, mDec_BalanceDue, mDec_NetTax, mDec_TotalTaxesAfterCredit, mDec_Balance As Decimal
		Dim mDec_PriorAdjSSMed, mDec_SpecialAdditions, mDec_SpecialSSMed As Decimal
		Dim mDec_TaxableSocialSecurityWages, mDec_TaxOnMedicareWagesTips, mDec_TaxOnSocialSecurityTips, mDec_TaxOnSocialSecurityWages As Decimal
		Dim mDec_GrandTotalAdvanced, mDec_SSMedTotal, mDec_TotalTax, mDec_TotalTaxesBeforeMulligans, mDec_PriorYratWithholding As Decimal
		Dim mDat_Date As Date

		Dim mXe_TopElement As Xml.XmlElement = Document.CreateElement("IRS944")
		mXe_TopElement.SetAttribute("documentId", "2RetDID")

		Dim elemOverpayment, elem As Xml.XmlElement
		Dim mStr_Value As String

		' A closed business gets a final-return group; its date uses the default when no Final
		' Date is saved.
		If CBool(ReadDefaultSetting("Business Closed", CStr(False))) Then
			Dim mXe_FinalGroup As Xml.XmlElement = Document.CreateElement("FinalReturnGroup")
			elem = Document.CreateElement("FinalReturnCheckbox")
			elem.InnerText = "X"
			mXe_FinalGroup.AppendChild(elem)
			mDat_Date = CDate(ReadDefaultSetting("Final Date", CStr(#1/1/1753#)))
			elem = Document.CreateElement("DateFinalWagesPaid")
			elem.InnerText = Format(mDat_Date, "yyyy-MM-dd")
			mXe_FinalGroup.AppendChild(elem)
			mXe_TopElement.AppendChild(mXe_FinalGroup)
		End If

		elem = Document.CreateElement("TotalWages")
		' The format always shows a sign and two decimals: 1234.5 becomes +1234.50, and -3 becomes
		' -3.00.
		elem.InnerText = Format(m_Form944Data.TotalWages, "+0.00;-0.00")
		mXe_TopElement.AppendChild(elem)

		elem = Document.CreateElement("TotalIncomeTaxWithheld")
		elem.InnerText = Format(m_Form944Data.TotalIncomeTaxWithheld, "+0.00;-0.00")
		mXe_TopElement.AppendChild(elem)

		' When checked, the taxable wage and tax elements are left out and the social security and
		' Medicare total counts as zero.
		If CBool(ReadDefaultSetting(RpIdentifier.Form944, "Not Subject to SS", CStr(False))) Then
			elem = Document.CreateElement("WagesNotSubjToSSMedicareTaxes")
			elem.InnerText = "X"
			mXe_TopElement.AppendChild(elem)
			mDec_SSMedTotal = 0
		Else
			' For example, a pot of 50000 minus tips of 2000 gives wages of 48000. A negative
			' result is clamped to 0.
			mDec_TaxableSocialSecurityWages = m_Form944Data.HolderForSSWagesAndTips - m_Form944Data.TaxableSocialSecurityTips
			If mDec_TaxableSocialSecurityWages < 0 Then mDec_TaxableSocialSecurityWages = 0

			elem = Document.CreateElement("TaxableSocialSecurityWages")
			elem.InnerText = Format(mDec_TaxableSocialSecurityWages, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)

			' For example, 48123.45 * 12.4 / 100 = 5967.3078, which rounds to 5967.
			mDec_TaxOnSocialSecurityWages = cGen.Round(mDec_TaxableSocialSecurityWages * (Form941TaxRate / 100), cEnum.Round.ToNearestDollar)

			elem = Document.CreateElement("TaxOnSocialSecurityWages")
			elem.InnerText = Format(mDec_TaxOnSocialSecurityWages, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)

			elem = Document.CreateElement("TaxableSocialSecurityTips")
			elem.InnerText = Format(m_Form944Data.TaxableSocialSecurityTips, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)

			mDec_TaxOnSocialSecurityTips = cGen.Round(m_Form944Data.TaxableSocialSecurityTips * (Form941TaxRate / 100), cEnum.Round.ToNearestDollar)

			elem = Document.CreateElement("TaxOnSocialSecurityTips")
			elem.InnerText = Format(mDec_TaxOnSocialSecurityTips, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)
			elem = Document.CreateElement("TaxableMedicareWagesTips")
			elem.InnerText = Format(m_Form944Data.TaxableMedicareWagesTips, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)
			mDec_TaxOnMedicareWagesTips = cGen.Round(m_Form944Data.TaxableMedicareWagesTips * (Form941MedicareTaxRate / 100), cEnum.Round.ToNearestDollar)

			elem = Document.CreateElement("TaxOnMedicareWagesTips")
			elem.InnerText = Format(mDec_TaxOnMedicareWagesTips, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)
			mDec_SSMedTotal = mDec_TaxOnSocialSecurityWages + mDec_TaxOnSocialSecurityTips + mDec_TaxOnMedicareWagesTips
			elem = Document.CreateElement("TotalSocialSecurityMedTaxes")
			elem.InnerText = Format(mDec_SSMedTotal, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)
		End If

		' Total before adjustments = withholding + social security and Medicare. For example, 4000
		' + 5800 = 9800.
		mDec_TotalTaxesBeforeMulligans = m_Form944Data.TotalIncomeTaxWithheld + mDec_SSMedTotal

		elem = Document.CreateElement("TotalTaxesBeforeAdjustmentsAmt")
		elem.InnerText = Format(mDec_TotalTaxesBeforeMulligans, "+0.00;-0.00")
		mXe_TopElement.AppendChild(elem)

		' For example, deposits 10000 minus taxes 9800 minus credit 50 gives +150.
		mDec_Total944 = m_GrandTotalDeposit
		mDec_Total944 = mDec_Total944 - mDec_TotalTaxesBeforeMulligans
		mDec_Total944 = mDec_Total944 - m_Form944Data.AdvanceEarnedIncomeCreditPymts
		mDec_NetTax = mDec_Total944

		elem = Document.CreateElement("CurrentYearsAdjustment")
		elem.InnerText = Format(mDec_NetTax, "+0.00;-0.00")
		mXe_TopElement.AppendChild(elem)

		' The four adjustments share one pattern. A setting that is not numeric counts as 0, and
		' zero skips the step. A date left at the default becomes DateStart2. The amount shifts
		' the monthly schedule and gets its own element. mDec_Total944 is reused here as scratch.
		mStr_Value = ReadSetting("Adjust Withholding", "0")
		If IsNumeric(mStr_Value) Then
			mDec_Total944 = CDec(mStr_Value)
		Else
			mDec_Total944 = 0
		End If
		If mDec_Total944 <> 0 Then
			' CDate throws if the saved setting is not a date.
			mDat_Date = CDate(ReadSetting("Adjust Withholding Date", CStr(#1/1/1753#)))
			If mDat_Date = #1/1/1753# Then
				mDat_Date = DateStart2
			End If
			AdjustLiabilityForSpecialAddition(mDec_Total944, mDat_Date)
			mDec_PriorYratWithholding = mDec_Total944

			elem = Document.CreateElement("PriorYrWithhldIncTxAdjustment")
			elem.InnerText = Format(mDec_PriorYratWithholding, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)
		End If

		' Same pattern, for the prior-year social security and Medicare adjustment.
		mStr_Value = ReadSetting("Adjust SS Med", "0")
		If IsNumeric(mStr_Value) Then
			mDec_Total944 = CDec(mStr_Value)
		Else
			mDec_Total944 = 0
		End If
		If mDec_Total944 <> 0 Then
			mDat_Date = CDate(ReadSetting("Adjust SS Med Date", CStr(#1/1/1753#)))
			If mDat_Date = #1/1/1753# Then
				mDat_Date = DateStart2
			End If
			AdjustLiabilityForSpecialAddition(mDec_Total944, mDat_Date)
			mDec_PriorAdjSSMed = mDec_Total944

			elem = Document.CreateElement("PriorYrAdjSSMedicareTaxes")
			elem.InnerText = Format(mDec_PriorAdjSSMed, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)
		End If

		' Same pattern, for the special income tax addition.
		mStr_Value = ReadSetting("Adjust Special Income Tax", "0")
		If IsNumeric(mStr_Value) Then
			mDec_Total944 = CDec(mStr_Value)
		Else
			mDec_Total944 = 0
		End If
		If mDec_Total944 <> 0 Then
			mDat_Date = CDate(ReadSetting("Adjust Special Income Tax Date", CStr(#1/1/1753#)))
			If mDat_Date = #1/1/1753# Then
				mDat_Date = DateStart2
			End If
			AdjustLiabilityForSpecialAddition(mDec_Total944, mDat_Date)
			mDec_SpecialAdditions = mDec_Total944

			elem = Document.CreateElement("SpecialAdditionsFedIncmTx")
			elem.InnerText = Format(mDec_SpecialAdditions, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)
		End If

		' Same pattern, for the special social security and Medicare addition.
		mStr_Value = ReadSetting("Adjust Special SS Med", "0")
		If IsNumeric(mStr_Value) Then
			mDec_Total944 = CDec(mStr_Value)
		Else
			mDec_Total944 = 0
		End If
		If mDec_Total944 <> 0 Then
			mDat_Date = CDate(ReadSetting("Adjust Special SS Med Date", CStr(#1/1/1753#)))
			If mDat_Date = #1/1/1753# Then
				mDat_Date = DateStart2
			End If
			AdjustLiabilityForSpecialAddition(mDec_Total944, mDat_Date)
			mDec_SpecialSSMed = mDec_Total944

			elem = Document.CreateElement("SpecialAdditionsSSMedicare")
			elem.InnerText = Format(mDec_SpecialSSMed, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)
		End If

		' Adjustments that were skipped stay at 0, since Decimal locals start at zero.
		mDec_GrandTotalAdvanced = mDec_NetTax + mDec_PriorYratWithholding + mDec_PriorAdjSSMed + mDec_SpecialAdditions + mDec_SpecialSSMed

		elem = Document.CreateElement("TotalAdjustmentsAmount")
		elem.InnerText = Format(mDec_GrandTotalAdvanced, "+0.00;-0.00")
		mXe_TopElement.AppendChild(elem)

		mDec_TotalTax = mDec_TotalTaxesBeforeMulligans + mDec_GrandTotalAdvanced

		elem = Document.CreateElement("TotalTax")
		elem.InnerText = Format(mDec_TotalTax, "+0.00;-0.00")
		mXe_TopElement.AppendChild(elem)

		elem = Document.CreateElement("AdvanceEarnedIncomeCreditPymts")
		' Written negated, so a credit of 50 shows as -50.00.
		elem.InnerText = Format(-m_Form944Data.AdvanceEarnedIncomeCreditPymts, "+0.00;-0.00")
		mXe_TopElement.AppendChild(elem)

		' For example, TotalTax 9950 with credit 50 gives 10000.
		mDec_TotalTaxesAfterCredit = mDec_TotalTax + m_Form944Data.AdvanceEarnedIncomeCreditPymts
		elem = Document.CreateElement("TotalTaxes")
		elem.InnerText = Format(mDec_TotalTaxesAfterCredit, "+0.00;-0.00")
		mXe_TopElement.AppendChild(elem)

		elem = Document.CreateElement("TotalDepositsOverpaymentForYr")
		elem.InnerText = Format(m_Form944Data.TotalDepositsForYear, "+0.00;-0.00")
		mXe_TopElement.AppendChild(elem)

		' A zero difference counts as a balance due. For example, 10000 - 10400 = -400 gives an
		' Overpayment of 400.
		mDec_Total944 = mDec_TotalTaxesAfterCredit - m_Form944Data.TotalDepositsForYear
		If mDec_Total944 >= 0 Then
			mDec_BalanceDue = mDec_Total944
			mDec_Balance = 0
			elem = Document.CreateElement("BalanceDue")
			elem.InnerText = Format(mDec_BalanceDue, "+0.00;-0.00")
			mXe_TopElement.AppendChild(elem)
		Else
			mDec_BalanceDue = 0
			mDec_Balance = -mDec_Total944
			elemOverpayment = Document.CreateElement("Overpayment")
			elem = Document.CreateElement("Amount")
			elem.InnerText = Format(mDec_Balance, "+0.00;-0.00")
			elemOverpayment.AppendChild(elem)
			' Only the exact text Apply to Next Return selects CreditElect; any other value marks
			' Refund.
			If ReadDefaultSetting(RpIdentifier.Form944, "Overpayment Option", "Refund") = "Apply to Next Return" Then
				elem = Document.CreateElement("CreditElect")
				elem.InnerText = "X"
				elemOverpayment.AppendChild(elem)
			Else
				elem = Document.CreateElement("Refund")
				elem.InnerText = "X"
				elemOverpayment.AppendChild(elem)
			End If
			mXe_TopElement.AppendChild(elemOverpayment)
		End If

		' At 2499.99 the return marks AnnualDepositor. At 2500 or more it writes the monthly
		' schedule built from the adjusted liability slots.
		If mDec_TotalTaxesAfterCredit < 2500 Then
			elemOverpayment = Document.CreateElement("AnnualDepositor")
			elemOverpayment.InnerText = "X"
			mXe_TopElement.AppendChild(elemOverpayment)
		Else
			elemOverpayment = Document.CreateElement("MonthlyDepositor")
			mXe_TopElement.AppendChild(elemOverpayment)
			elem = Document.CreateElement("MonthlyDepositorCheckbox")
			elem.InnerText = "X"
			elemOverpayment.AppendChild(elem)

			Dim mXe_ElementByState As Xml.XmlElement = Document.CreateElement("MonthlyLiability")
			' liabilityMonth 1 to 12 maps to slots 0 to 11.
			mXe_ElementByState.SetAttribute("liabilityMonth", "1")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(0), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "2")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(1), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "3")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(2), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "4")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(3), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "5")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(4), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "6")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(5), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "7")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(6), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "8")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(7), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "9")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(8), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "10")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(9), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "11")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(10), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			mXe_ElementByState = Document.CreateElement("MonthlyLiability")
			mXe_ElementByState.SetAttribute("liabilityMonth", "12")
			mXe_ElementByState.InnerText = Format(m_Form944Data_MonthlyLiability(11), "+0.00;-0.00")
			elemOverpayment.AppendChild(mXe_ElementByState)

			elem = Document.CreateElement("TotalYearLiability")
			elem.InnerText = Format(m_Form944DataTotalYearLiability, "+0.00;-0.00")
			elemOverpayment.AppendChild(elem)
		End If

		' Defaults to the company address state when no Deposit State is saved.
		mStr_Value = ReadDefaultSetting("Deposit State", AppState.Session.Co.Address.State)
		elem = Document.CreateElement("DepositStateCode")
		elem.InnerText = mStr_Value
		mXe_TopElement.AppendChild(elem)

		Document.SelectSingleNode("//ReportData").AppendChild(mXe_TopElement)
	End Sub

	''' <summary>
	''' A positive amount is added to the month of the date. A negative amount is taken from that
	''' month onward, only from positive months, and each is lowered no further than zero. Any
	''' amount left after slot 11 is dropped. For example, -180 dated March over March 100, April 50
	''' and June 200 leaves 0, 0 and 170.
	''' </summary>
	Private Sub AdjustLiabilityForSpecialAddition(ByVal mDec_Amount As Decimal, ByVal mDat_Date As Date)
		Dim mDec_Remaining As Decimal
		' Month 1 to 12 becomes slot 0 to 11; the year of the date is not used.
		Dim mInt_MonthToZero As Int32 = mDat_Date.Month - 1
		Dim mInt_Start As Int32
		Dim mInt_Quarter As Int32 = Quarter(mDat_Date)

		If mDec_Amount > 0 Then
			m_Form944Data_MonthlyLiability(mInt_MonthToZero) += mDec_Amount
			m_Form944DataTotalYearLiability += mDec_Amount
		Else
			mDec_Remaining = -mDec_Amount
			mInt_Start = mInt_MonthToZero
			For mInt_MonthToZero = mInt_Start To 11
				If m_Form944Data_MonthlyLiability(mInt_MonthToZero) > 0 Then
					If m_Form944Data_MonthlyLiability(mInt_MonthToZero) > mDec_Remaining Then
						m_Form944Data_MonthlyLiability(mInt_MonthToZero) -= mDec_Remaining
						m_Form944DataTotalYearLiability -= mDec_Remaining
						mDec_Remaining = 0
					Else
						m_Form944DataTotalYearLiability -= m_Form944Data_MonthlyLiability(mInt_MonthToZero)
						mDec_Remaining -= m_Form944Data_MonthlyLiability(mInt_MonthToZero)
						m_Form944Data_MonthlyLiability(mInt_MonthToZero) = 0
					End If
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' Starts electronic filing. Type 0 means no originator registration yet, so the registration
	''' dialog must return OK. Cancelling pops the form stack instead. The submit form receives the
	''' current Document, so the return should already be built.
	''' </summary>
	Private Sub Form941ePayroll() Handles bf_Display.ClickMagMedia
		Dim mBoo_Continue As Boolean = True

		EfileSession.Init()
		If EfileSession.CurrentCustomerIsValid() Then
			If CInt(AppState.Session.Co.GetSetting("Efile 94x", "Type", CStr(0))) = 0 Then
				mBoo_Continue = False
				Dim registrationForm As New OriginatorRegistrationForm
				If registrationForm.ShowDialog = DialogResult.OK Then
					mBoo_Continue = True
				Else
					AppState.Session.FormStack.Pop()
				End If
			End If

			If mBoo_Continue Then
				Dim submitForm As New frmRxTX_US_94x_Submit(RpIdentifier.Form944, 5, Period, Document)
				submitForm.MdiParent = AppState.Session.fPrimary
				submitForm.Show()
			End If
		End If
	End Sub

	''' <summary>
	''' Form944DataType is a structure, so Get returns a copy and changing its fields does not touch
	''' the stored data; assign through Set instead.
	''' </summary>
	Public Property Form944Data() As Form944DataType
		Get
			Return m_Form944Data
		End Get
		Set(ByVal value As Form944DataType)
			m_Form944Data = value
		End Set
	End Property

End Class

End Namespace
