' Builds the XML for a report that lists the export account each payroll, tax deposit, deduction
' payment and Form 1099 line maps to, once for every combination of included breakout items. The
' constructor sets the report identity from the export identifier. Run builds the XML and Finish
' prints it, so Run must be called first. BuildReport loads up to four breakout levels, then walks
' each section the export profile enables. Before each call to AddLines or AddAccountLine it sets
' shared fields (category, family, item id, title, debit/credit type). Both line writers share the
' paging state, appending Line elements to the current Page and closing it once the vertical
' position passes the layout's break position.
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Setup Export Report
''' </summary>
Friend Class ExportReport
	Inherits ReportPrinterBase
	''' <summary>
	''' Vertical position on the current page. It restarts below the heading on each new page and
	''' grows by one body height per line.
	''' </summary>
	Private mYPos As Single
	''' <summary>
	''' Item id, title and Debit/Credit type of the line being written. BuildReport sets them before
	''' each AddLines or AddAccountLine call, and the line writers read them instead of taking
	''' parameters.
	''' </summary>
	Private mItemId As Integer
	Private mLineTitle As String
	Private mLineType As String
	''' <summary>
	''' Four slots (indexes 0 to 3), one per Break0 to Break3 column, filled in order with the
	''' included breakouts. A slot still equal to unknown is skipped when loading items and
	''' resolving account ids.
	''' </summary>
	Private mBreakouts(3) As cEnum.Breakout
	''' <summary>
	''' Category and family stay in force across consecutive AddLines calls until BuildReport
	''' changes them, so every section must set them before writing lines.
	''' </summary>
	Private mCategory As cEnum.ExCategory
	Private mFamily As cEnum.ExFamily
	Private mPageCount As Integer
	''' <summary>
	''' True means the next line must open a new Page element. It is set at the start of the build
	''' and again after each page is appended.
	''' </summary>
	Private mNewPage As Boolean
	Private mReportData As XmlElement
	''' <summary>
	''' The page currently being filled. It joins mReportData only when it overflows or, for the
	''' last partial page, at the end of BuildReport.
	''' </summary>
	Private mPage As XmlElement
	Private mExIdentifier As cEnum.ExIdentifier
	'
	Friend Sub New(ByVal b As cEnum.ExIdentifier)
		MyBase.New()
		' Set Data Values (In Report Base Class and Here)
		mExIdentifier = b
		Select Case mExIdentifier
			' The doi and glo identifiers share the same report identifier, title and help topic;
			' only GeneralLedger_Dept prints as the General Ledger setup.
			Case cEnum.ExIdentifier.doi : Identifier2 = cEnum.RpIdentifier.MC_ExSetup : ReportTitle = "Export Setup" : HelpTopic = "RpPD_GLDept"
			Case cEnum.ExIdentifier.glo : Identifier2 = cEnum.RpIdentifier.MC_ExSetup : ReportTitle = "Export Setup" : HelpTopic = "RpPD_GLDept"
			Case cEnum.ExIdentifier.GeneralLedger_Dept : Identifier2 = cEnum.RpIdentifier.MC_GLSetup : ReportTitle = "General Ledger Setup" : HelpTopic = "RpPD_GLDept"
		End Select
		' Page numbering is switched off here. BuildReport still counts pages itself and stores
		' the total in LastPage2.
		CanChangeLayout = True : IsPageNumbered = False
		Me.ApplyPrinterSettings(False, False, "**", 0)
	End Sub
	Public Sub Run()
		BuildReport()
	End Sub
	'
	Public Sub Finish()
		PrintReport()
	End Sub
	'
	Private Sub BuildReport()
		' Variables
		Dim da As OleDb.OleDbDataAdapter
		Dim drX As OleDb.OleDbDataReader
		Dim idx As Integer
		Dim rpb As clsRpBreakout
		Dim alBr As New ArrayList
		Dim exp As ExportProfile
		Dim ea As clsExAccount
		Dim alL() As ArrayList
		Dim dr As DataRow
		Dim dt As DataTable
		' Variables
		Dim sTable As String = ""
		Dim stLv(3) As LevelType
		ReDim alL(3)
		Cursor.Current = Cursors.WaitCursor
		'' Start Report
		BuildReportXml()
		' Title
		WriteLayoutXml()
		' Page Setup
		Me.AddCompanyElement(False, False)
		' Page Footer
		AddReportPeriod()
		' Set Report Variables
		mReportData = Document.CreateElement("ReportData")
		mPageCount = 0
		mNewPage = True
		exp = New ExportProfile(mExIdentifier)
		Select Case mExIdentifier
			Case cEnum.ExIdentifier.doi
				' The Export Job setting (default 6) picks a single breakout: 5 department, 6 to 8
				' job levels 1 to 3. Any other value adds no breakout, which sends the build down
				' the empty branch below.
				Select Case CInt(exp.ReadSetting("Export Job", 6))
					Case 5 : alBr.Add(New clsRpBreakout(cEnum.BreakoutFamily.general, 1, cEnum.Breakout.aDep))
					Case 6 : alBr.Add(New clsRpBreakout(cEnum.BreakoutFamily.general, 1, cEnum.Breakout.aJb1))
					Case 7 : alBr.Add(New clsRpBreakout(cEnum.BreakoutFamily.general, 1, cEnum.Breakout.aJb2))
					Case 8 : alBr.Add(New clsRpBreakout(cEnum.BreakoutFamily.general, 1, cEnum.Breakout.aJb3))
				End Select
			Case cEnum.ExIdentifier.glo : alBr = ReportItemBase.LoadBreakouts(cEnum.RpIdentifier.MC_ExSetup) 'RpPD_GLDept
			Case cEnum.ExIdentifier.GeneralLedger_Dept : alBr = ReportItemBase.LoadBreakouts(cEnum.RpIdentifier.oaLedger) 'RpOA_Ledger
		End Select
		' With no breakouts, no lines are written and no Page element is created. The page total
		' is still forced to 1.
		If alBr.Count = 0 Then ' unlikely
			mPageCount = 1
		Else
			idx = 0
			Dim peBr As XmlElement = Document.CreateElement("Breakout")
			ReDim mBreakouts(3)
			For Each rpb In alBr
				' Only included breakouts take a slot, in list order. For example, with department
				' excluded and jobs 1 and 2 included, slot 0 is aJb1 and slot 1 is aJb2. Each
				' title also becomes a Break child under the Breakout element.
				If rpb.Status = cEnum.Status.Inc Then
					mBreakouts(idx) = rpb.Breakout
					Dim peB As XmlElement = Document.CreateElement("Break")
					peB.InnerText = rpb.Title
					peBr.AppendChild(peB)
					idx += 1
				End If
			Next
			mReportData.AppendChild(peBr)
			'
			idx = 0
			' All four slots get an ArrayList, even unused ones, so AddLines sees an empty list
			' rather than Nothing.
			Do
				alL(idx) = New ArrayList
				If Not (mBreakouts(idx) = cEnum.Breakout.unknown) Then
					Select Case mBreakouts(idx)
						Case cEnum.Breakout.aDep : sTable = "aDp"
						Case cEnum.Breakout.aJb1 : sTable = "aJ1"
						Case cEnum.Breakout.aJb2 : sTable = "aJ2"
						Case cEnum.Breakout.aJb3 : sTable = "aJ3"
					End Select
					AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM " & sTable & " WHERE Status = " & CStr(cEnum.Status.Inc) & " ORDER BY ListPosition"
					drX = AppState.Session.Co.Cmd.ExecuteReader
					' LevelType is a structure, so adding stLv(idx) stores a boxed copy. Reusing
					' the same variable for the next row does not change entries already added.
					While drX.Read
						With stLv(idx)
							.Breakout = mBreakouts(idx)
							.Id = CInt(drX("Id"))
							.Title = CStr(drX("Title"))
						End With
						alL(idx).Add(stLv(idx))
					End While
					drX.Close()
				End If
				idx += 1
			Loop Until idx = 4
			If CBool(exp.ReadSetting("Include Payroll", "1")) Then
				' Progress Bar
				AppState.MainForm.ProgressStart("Generating Setup", 6)
				'' L1 Debit
				AppState.MainForm.ProgressUpdate(1, "")
				' Payroll lines come first. The category set here carries through the deduction,
				' net pay, tax and credit groups below.
				mCategory = cEnum.ExCategory.Payroll
				mLineType = "Debit"
				mFamily = cEnum.ExFamily.pInc
				' L2 Pay-In
				AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoInc WHERE Status = " & CStr(cEnum.Status.Inc) & " ORDER BY ListPosition"
				da = New OleDb.OleDbDataAdapter
				da.SelectCommand = AppState.Session.Co.Cmd
				dt = New DataTable
				da.Fill(dt)
				For Each dr In dt.Rows
					mItemId = CInt(dr("Id")) : mLineTitle = CStr(dr("Title"))
					' Set Account
					AddLines(alL)
				Next
				'' L2 Pay-Ded
				AppState.MainForm.ProgressUpdate(2, "")
				mLineType = "Debit"
				mFamily = cEnum.ExFamily.pDed
				' L3 Pay-Ded
				AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & CStr(cEnum.Status.Inc) & " AND Payer = " & CStr(cEnum.Payer.Employee) & " ORDER BY ListPosition"
				da = New OleDb.OleDbDataAdapter
				da.SelectCommand = AppState.Session.Co.Cmd
				dt = New DataTable
				da.Fill(dt)
				For Each dr In dt.Rows
					mItemId = CInt(dr("Id")) : mLineTitle = CStr(dr("Title"))
					' Set Account
					AddLines(alL)
				Next
				'' L2 Net Pay
				AppState.MainForm.ProgressUpdate(3, "")
				mLineType = "Credit"
				mFamily = cEnum.ExFamily.pNet
				' L3 Net Pay
				mItemId = 1 : mLineTitle = "Net Pay"
				AddLines(alL)
				'' L2 Tax
				AppState.MainForm.ProgressUpdate(4, "")
				mLineType = "Credit"
				mFamily = cEnum.ExFamily.pTax
				' L3 Tax
				AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & CStr(cEnum.Status.Inc) & " ORDER BY ListPosition"
				da = New OleDb.OleDbDataAdapter
				da.SelectCommand = AppState.Session.Co.Cmd
				dt = New DataTable
				da.Fill(dt)
				For Each dr In dt.Rows
					mItemId = CInt(dr("Id")) : mLineTitle = CStr(dr("Title"))
					' Set Account
					AddLines(alL)
				Next
				'' L1 Credit
				AppState.MainForm.ProgressUpdate(5, "")
				mLineType = "Credit"
				mFamily = cEnum.ExFamily.pCre
				' L2 Credit Expense
				AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoInc WHERE Status = " & CStr(cEnum.Status.Inc) & " ORDER BY ListPosition"
				da = New OleDb.OleDbDataAdapter
				da.SelectCommand = AppState.Session.Co.Cmd
				dt = New DataTable
				da.Fill(dt)
				For Each dr In dt.Rows
					' Only incomes whose ReportCode has bit 1024 set produce credit lines. For
					' example, 1536 (1024 + 512) passes and 512 does not.
					If (CInt(dr("ReportCode")) And 1024) = 1024 Then
						mItemId = CInt(dr("Id")) : mLineTitle = CStr(dr("Title"))
						' Set Account
						AddLines(alL)
					End If
				Next
				'' E13 Error Accounts
				' Progress Bar
				AppState.MainForm.ProgressUpdate(6, "")
				mLineTitle = "Adjustment for Rounding"
				mLineType = "Debit"
				' Rounding adjustment accounts are looked up with item and breakout ids all 1, so
				' each gets one line with blank breakout columns.
				AddAccountLine(clsExAccount.FindAccount(mExIdentifier, cEnum.ExCategory.Payroll, cEnum.ExFamily.E13, 1, 1, 1, 1, 1))
				mLineTitle = "Adjustment for Rounding"
				mLineType = "Credit"
				AddAccountLine(clsExAccount.FindAccount(mExIdentifier, cEnum.ExCategory.Payroll, cEnum.ExFamily.E14, 1, 1, 1, 1, 1))
				' An empty title, type and account writes a blank separator line after the payroll
				' block.
				mLineTitle = "" : mLineType = "" : AddAccountLine("")
			End If
			'' Tax Deposits
			If CBool(exp.ReadSetting("Include Tax Deposits", "1")) Then
				exp.LoadCategoryAccounts(cEnum.ExCategory.TaxDeposit, cEnum.ExModifier.Dpo)
				For Each ea In exp.DpoTaxAccountList
					mLineTitle = ea.Title
					' Tax deposit accounts come from the profile, not from the breakout product.
					' Their family alone decides the type: unknown gives blank, pDpo or pTaxPmt
					' give Debit, and everything else gives Credit.
					Select Case ea.Family
						Case cEnum.ExFamily.unknown
							mLineType = ""
						Case cEnum.ExFamily.pDpo, cEnum.ExFamily.pTaxPmt
							mLineType = "Debit"
						Case Else
							mLineType = "Credit"
					End Select
					AddAccountLine(ea.Account)
				Next
			End If
			'' Deduction Payments
			If CBool(exp.ReadSetting("Include Deduction Payments", "1")) Then
				exp.LoadCategoryAccounts(cEnum.ExCategory.DedPayment, cEnum.ExModifier.Dpo)
				For Each ea In exp.DpoDedAccountList
					mLineTitle = ea.Title
					Select Case ea.Family
						Case cEnum.ExFamily.unknown
							mLineType = ""
						Case cEnum.ExFamily.pDpo, cEnum.ExFamily.pTaxPmt
							mLineType = "Debit"
						Case Else
							mLineType = "Credit"
					End Select
					AddAccountLine(ea.Account)
				Next
			End If
			'' Form 1099
			If CBool(exp.ReadSetting("Include Form 1099", "1")) Then
				' Progress Bar
				AppState.MainForm.ProgressStart("Generating Setup", 6)
				'' L1 Debit
				AppState.MainForm.ProgressUpdate(1, "")
				' The 1099 block switches the shared category, so every AddLines call below
				' resolves accounts under f1099.
				mCategory = cEnum.ExCategory.f1099
				mLineType = "Debit"
				mFamily = cEnum.ExFamily.p1099
				' L2 Pay-In
				AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoCmp WHERE Status = " & CStr(cEnum.Status.Inc) & " ORDER BY ListPosition"
				da = New OleDb.OleDbDataAdapter
				da.SelectCommand = AppState.Session.Co.Cmd
				dt = New DataTable
				da.Fill(dt)
				For Each dr In dt.Rows
					mItemId = CInt(dr("Id")) : mLineTitle = CStr(dr("Title"))
					' Set Account
					AddLines(alL)
				Next
				'' L2 Net Pay 1099
				AppState.MainForm.ProgressUpdate(2, "")
				mLineType = "Credit"
				mFamily = cEnum.ExFamily.pNet
				' L3 Net Pay
				mItemId = 1 : mLineTitle = "Net Pay"
				AddLines(alL)
				'' L2 Tax
				AppState.MainForm.ProgressUpdate(4, "")
				mLineType = "Credit"
				mFamily = cEnum.ExFamily.p1099Tax
				' L3 Tax
				AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoTax WHERE Status = " & CStr(cEnum.Status.Inc) & " ORDER BY ListPosition"
				da = New OleDb.OleDbDataAdapter
				da.SelectCommand = AppState.Session.Co.Cmd
				dt = New DataTable
				da.Fill(dt)
				For Each dr In dt.Rows
					mItemId = CInt(dr("Id")) : mLineTitle = CStr(dr("Title"))
					' Set Account
					AddLines(alL)
				Next
				'' E13 Error Accounts
				' Progress Bar
				AppState.MainForm.ProgressUpdate(5, "")
				mLineTitle = "Adjustment for Rounding"
				mLineType = "Debit"
				AddAccountLine(clsExAccount.FindAccount(mExIdentifier, cEnum.ExCategory.f1099, cEnum.ExFamily.E13, 1, 1, 1, 1, 1))
				mLineTitle = "Adjustment for Rounding"
				mLineType = "Credit"
				AddAccountLine(clsExAccount.FindAccount(mExIdentifier, cEnum.ExCategory.f1099, cEnum.ExFamily.E14, 1, 1, 1, 1, 1))
			End If
			'' End
			' Progress Bar
			AppState.MainForm.ProgressEnd()
		End If
		' Append Last Page
		If Not mNewPage Then mReportData.AppendChild(mPage)
		' Any page still being filled was appended just above, before ReportData joins the
		' document. The page count is then published through LastPage2.
		Document.DocumentElement.AppendChild(mReportData)
		' Total Pages of Report
		LastPage2 = mPageCount
	End Sub
	'
	Private Sub AddLines(ByVal b() As ArrayList)
		Dim stLv(3) As LevelType
		Dim i0, i1, i2, i3 As Integer
		If b(0).Count > 0 Then
			For i0 = 0 To b(0).Count - 1
				stLv(0) = CType(b(0).Item(i0), LevelType)
				If b(1).Count > 0 Then
					For i1 = 0 To b(1).Count - 1
						stLv(1) = CType(b(1).Item(i1), LevelType)
						If b(2).Count > 0 Then
							For i2 = 0 To b(2).Count - 1
								stLv(2) = CType(b(2).Item(i2), LevelType)
								If b(3).Count > 0 Then
									For i3 = 0 To b(3).Count - 1
										stLv(3) = CType(b(3).Item(i3), LevelType)
										Me.AddLine(stLv)
									Next
								Else
									Me.AddLine(stLv)
								End If
							Next
						Else
							Me.AddLine(stLv)
						End If
					Next
				Else
					Me.AddLine(stLv)
				End If
			Next
		End If
	End Sub
	'
	Private Sub AddLine(ByVal b() As LevelType)
		' Opening a page sets its number from the running count and starts the position just below
		' the heading.
		If mNewPage Then
			mPageCount += 1
			mYPos = Layout.StartPosition + Layout.HeadingHeight
			mPage = Document.CreateElement("Page")
			mPage.SetAttribute("Number", CStr(mPageCount))
			mNewPage = False
		End If
		' Set Values
		Dim peL As XmlElement = Document.CreateElement("Line")
		peL.InnerText = mLineTitle
		peL.SetAttribute("Break0", b(0).Title)
		peL.SetAttribute("Break1", b(1).Title)
		peL.SetAttribute("Break2", b(2).Title)
		peL.SetAttribute("Break3", b(3).Title)
		peL.SetAttribute("Type", mLineType)
		'
		Dim idDep, idJob1, idJob2, idJob3, i As Integer
		' Breakout ids not in use default to 1. For example, with slots aJb1 and aDep holding ids
		' 7 and 3, FindAccount gets department 3, job1 7, job2 1, job3 1.
		idDep = 1 : idJob1 = 1 : idJob2 = 1 : idJob3 = 1
		For i = 0 To 3
			If Not (mBreakouts(i) = cEnum.Breakout.unknown) Then
				Select Case b(i).Breakout
					Case cEnum.Breakout.aDep
						idDep = b(i).Id
					Case cEnum.Breakout.aJb1
						idJob1 = b(i).Id
					Case cEnum.Breakout.aJb2
						idJob2 = b(i).Id
					Case cEnum.Breakout.aJb3
						idJob3 = b(i).Id
				End Select
			End If
		Next
		peL.SetAttribute("Account", clsExAccount.FindAccount(mExIdentifier, mCategory, mFamily, mItemId, idDep, idJob1, idJob2, idJob3))
		' Add Line
		mPage.AppendChild(peL)
		mYPos += Layout.BodyHeight
		'
		If mYPos > Layout.BreakPosition Then
			mReportData.AppendChild(mPage)
			mNewPage = True
		End If
	End Sub
	''' <summary>
	''' Same paging as AddLine, but the account text comes in directly and the four breakout columns
	''' are left blank.
	''' </summary>
	Private Sub AddAccountLine(ByVal b As String)
		If mNewPage Then
			mPageCount += 1
			mYPos = Layout.StartPosition + Layout.HeadingHeight
			mPage = Document.CreateElement("Page")
			mPage.SetAttribute("Number", CStr(mPageCount))
			mNewPage = False
		End If
		' Set Values
		Dim peL As XmlElement = Document.CreateElement("Line")
		peL.InnerText = mLineTitle
		peL.SetAttribute("Break0", "")
		peL.SetAttribute("Break1", "")
		peL.SetAttribute("Break2", "")
		peL.SetAttribute("Break3", "")
		peL.SetAttribute("Type", mLineType)
		peL.SetAttribute("Account", b)
		' Add Line
		mPage.AppendChild(peL)
		mYPos += Layout.BodyHeight
		'
		If mYPos > Layout.BreakPosition Then
			mReportData.AppendChild(mPage)
			mNewPage = True
		End If
	End Sub
	'
	Public ReadOnly Property TotalPages() As Integer
		Get
			' Valid only after Run, since BuildReport sets LastPage2 at its end.
			Return LastPage2
		End Get
	End Property
	'
	Private Structure LevelType
		Public Breakout As cEnum.Breakout
		Public Id As Integer
		Public Title As String
	End Structure
End Class
End Namespace
