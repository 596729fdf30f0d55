' Writes one export file from payroll checks, tax deposits, deduction payments and Form 1099
' payments dated within a range, in that order, with each section switched on by a profile
' setting. ExportData first reads layout settings into shared fields, such as delimiter, quoting,
' date pattern, fixed width and record markers. WriteColumnHeader and WriteExportField then use
' those fields for every line. Checks and 1099 payments are expanded into row lists by the Add*
' helpers, and each row is either written at once or queued and totaled per account and breakout
' when its section ends. Items are marked exported only after every section is written, but the
' check-number counters are saved even when the run fails.
Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class clsEx_Expand

#Region "Export"

	''' <summary>
	''' Runs the whole export inside a single Try block. It reads settings and opens the output
	''' file; then each enabled section queries the item ids for dateStart..dateEnd, loads each
	''' item, decides whether to export, skip or reverse it, and writes lines through the shared
	''' writer. Nothing is returned: the counts, result and message are left in _logType for the
	''' caller. Any exception ends the run at once, and the Finally block still closes the reader
	''' and the writer and stores the next-check-number counters.
	''' </summary>
	Friend Shared Sub ExportData(ByVal profile As Reports.ExportProfile, ByVal dateStart As Date, ByVal dateEnd As Date)

		'The detailed export writes each item
		'The summary export totals each item until the export is completed

		Dim cmd As OleDbCommand
		Dim da As OleDbDataAdapter				'Data adapter that fills our table
		Dim mdr As OleDbDataReader				'To hold data values as data set is processed.
		Dim intCol As Integer					'Column counter / loop counter
		Dim blnAllocNetPay As Boolean			'Allocate net pay or skip it?
		Dim blnItem3 As Boolean
		Dim blnEmAcctOneJob As Boolean
		Dim blnInclAllItems As Boolean			'From option: Include All Items y/n?
		Dim blnIncludeHeader As Boolean 	 'Include Header y/n?
		Dim blnItem2 As Boolean
		Dim blnIsAlreadyUsed As Boolean
		Dim blnReverseItems As Boolean 		 'From option: Include Reversing Items y/n?
		Dim blnUseFileMarker As Boolean		'Use BOF/EOF file marker y/n?
		Dim fIs1stLoop As Boolean
		' Holds the signed net pay of the current check or payment while it is split across the
		' job factors, so each share is computed from the same figure.
		Dim dctPayrollCredits As Decimal
		Dim dctRndAdjustment As Decimal
		' These four sums grow only in AdjustTotal mode, one check or payment at a time. After the
		' section they produce a single pair of rounding lines. They are zeroed again before the
		' Form 1099 section, so its adjustment does not include payroll.
		Dim dctTaxSum, dctGrossSum, dctJobAmountSum, dctDiscountSum As Decimal	'Totals for the summary adjustment
		Dim dctTotal As Decimal
		Dim dctHours As Decimal
		Dim adjustMode As cEnum.ppExpandExport
		Dim sortMode As cEnum.ppExpandExport
		Dim exportModifier As cEnum.ExModifier
		Dim summaryMode As cEnum.ppExpandExport
		Dim taxDedCalc As cEnum.TaxDeductionKind
		' Keep a row's three job-level ids while they are set to 1 for one column, so the real ids
		' can be put back before the next column is written.
		Dim intSavedJ3, intSavedJ2, intSavedJ1 As Integer
		Dim idck As Integer					'Checking Account Id
		Dim idCkAct As Integer
		Dim intAdjAcctPa As Integer    	'Adjustment account when AP is selected for export
		Dim intNPAcctPa As Integer    	'Net Pay account when AP is selected for export
		Dim intAdjAcctPy As Integer   'Adjustment account when payroll is selected for export
		Dim intNPacctPy As Integer    	'Net Pay account when payroll is selected for export
		' Indexed directly by checking account Id. It starts with a single slot and is regrown so
		' that the largest Id in aCkAct is a valid index.
		Dim intNextCheckNumbers(0) As Integer
		Dim intListPos As Integer
		Dim irc As Integer			 		'To hold record count
		' Sign applied to every amount of the current item. It is 1 for an active item and -1 for
		' any other status, so a reversed item exported with Reversing on cancels the amounts of
		' its earlier export.
		Dim iSumCpy As Integer			 'Amt to change sign on amounts based on Status
		Dim btn As clsRpBreakout
		Dim dpo As Reports.DpoRecord
		Dim emp As Reports.Employee
		Dim acct As clsExAccount
		' al1, al2 and al3 receive the Id and Title of every record of the active breakouts at
		' list positions 0, 1 and 2. They act as outer filters in the summary pass.
		Dim al1 As New System.Collections.ArrayList
		Dim al2 As New System.Collections.ArrayList
		Dim al3 As New System.Collections.ArrayList
		Dim payRec As Reports.PayRecord
		Dim dep As Reports.TaxDeposit
		Dim dpLine As Reports.PaymentLine
		Dim py As Reports.PayCheck
		' Each exported check, deposit and 1099 payment is collected here while its lines are
		' written. The switch is set only at the end, after the whole file is done.
		Dim exportedPy As New List(Of Reports.PayCheck)
		Dim exportedDep As New List(Of Reports.TaxDeposit)
		Dim exportedPayRec As New List(Of Reports.PayRecord)
		Dim rcp As Reports.Recipient
		Dim dr As DataRow
		Dim dt As DataTable					'Data table that holds our data once it is read from tables
		Dim strCheckNumber As String
		Dim strCheckNumberOption As String						'Use checks from acct, print later, or...
		Dim strExportType As String 					'Export type e.g. department, job code
		Dim strHelper As String
		Dim strAdjAcctPa As String
		Dim strNPacctPa As String
		Dim strAdjAcctPy As String
		Dim strNetPayAcctPy As String
		Dim strPyItemNumber As String
		Dim strParts() As String
		Dim jb As clsEx_Expand.JbFactorType	  	 'Holds each job factor for rounding adjustment
		Dim jbPy As clsEx_Expand.JbFactorType
		Dim jbPy1 As clsEx_Expand.JbFactorType
		Dim jbPy2 As clsEx_Expand.JbFactorType
		Dim jbPy3 As clsEx_Expand.JbFactorType
		Dim pxInfo As clsEx_Expand.ParseInfoType
		' rd is the row being built or written. rdfl is the summary template: it takes the last
		' row that matched a grouping and then has its Amount and Hours replaced by the group
		' totals.
		Dim rd As clsEx_Expand.RowDataType 			'Row of data
		Dim rdfl As clsEx_Expand.RowDataType 				'Row of data
		Dim strSQL As String
		Dim strTmp As String = ""

		py = Nothing
		payRec = Nothing
		rd = Nothing
		mdr = Nothing
		strSQL = ""
		strExportType = ""
		strHelper = ""
		strPyItemNumber = ""
		strCheckNumber = ""
		blnIsAlreadyUsed = False
		fIs1stLoop = True
		iSumCpy = 1
		dctTaxSum = 0
		dctGrossSum = 0
		dctJobAmountSum = 0
		dctDiscountSum = 0
		' These class-level fields carry state between this method and the helpers it calls.
		' Zeroing them first means each run starts with empty totals, counters and header state.
		MaxColumnIndex = 0
		' ConfigStore is set to the profile, so ConfigStore.ReadSetting and profile.ReadSetting
		' below read the same settings object.
		ConfigStore = profile
		IsHeaderRow = False
		_startTime = dateStart
		_endTime = dateEnd
		_pendingCount = 0
		dctHours = 0
		dctRndAdjustment = 0
		TotalTax = 0
		_grossTotal = 0
		TotalJobAmount = 0
		_discountAmount = 0
		IncludeEmRcOne = False
		IncludeEmRcTwo = False

		' The wait cursor stays on for the whole export and is restored in the Finally block, even
		' on failure.
		Cursor.Current = Cursors.WaitCursor
		' The Py-suffixed settings govern the payroll and payment sections. The Form 1099 section
		' later reads the Pa versions into the same fields and replaces them.
		_isDetailIncluded = CBool(ConfigStore.ReadSetting("Blank One JobPy", "0"))
		_previousExportMode = CType(ConfigStore.ReadSetting("Export No Jobs AsPy", CStr(700)), cEnum.ppExpandExport)
		_previousExportPath = ConfigStore.ReadSetting("Export No Jobs TextPy", "")
		_sortItems.Clear()
		' sortMode decides how payroll rows are handled. Either each row is written as soon as it
		' is built, or, in Summary mode, rows are queued in _sortItems and totaled per account
		' after all checks. _sortItems is cleared first so no queued rows from an earlier run are
		' counted.
		sortMode = CType(ConfigStore.ReadSetting("Sort ItemsPy", CStr(400)), cEnum.ppExpandExport)

		' _exportLog is the list of breakouts for this export, and the order in which it loads
		' decides the list positions assigned below.
		_exportLog = Reports.ReportItemBase.LoadBreakouts(cEnum.RpIdentifier.ExportBreakouts)
		blnItem3 = False
		' Numbering pass over the breakouts: each active one gets a ListPosition counting from 0
		' and an Index counting from 1. _rowIndex therefore ends as the number of active
		' breakouts. Example: Department active, Job2 inactive and Job1 active give Department
		' position 0 and index 1, Job1 position 1 and index 2, and _rowIndex 2. Inactive breakouts
		' keep whatever numbers they already had.
		_rowIndex = 0
		intListPos = 0
		intCol = 0
		For Each btn In _exportLog
			Select Case btn.Breakout
				Case cEnum.Breakout.Job1, cEnum.Breakout.Job2, cEnum.Breakout.Job3
					blnItem3 = True
			End Select

			If btn.Status = cEnum.Status.Active Then
				btn.ListPosition = intListPos
				_rowIndex = _rowIndex + 1
				btn.Index = _rowIndex
				intListPos = intListPos + 1
			End If
		Next

		' The active breakout whose Index equals _rowIndex, which is the last active one, sets
		' _expandMode. That mode chooses the table (aDp, aJ1, aJ2 or aJ3) used for the adjustment
		' and net pay accounts and for the innermost summary level. In the example above Job1 is
		' chosen.
		blnItem2 = False
		For Each btn In _exportLog
			If btn.Status = cEnum.Status.Active And btn.Index = _rowIndex Then
				Select Case btn.Breakout
					Case cEnum.Breakout.Department
						_expandMode = cEnum.ExModifier.Department
						blnItem2 = True
					Case cEnum.Breakout.Job2
						_expandMode = cEnum.ExModifier.Job2
						blnItem2 = True
					Case cEnum.Breakout.Job3
						_expandMode = cEnum.ExModifier.Job3
						blnItem2 = True
					Case cEnum.Breakout.Job1
						_expandMode = cEnum.ExModifier.Job1
						blnItem2 = True
				End Select
			End If
		Next
		' With no active breakout nothing matched above, so _expandMode falls back to Job1 and the
		' summary groups by job code only.
		If Not blnItem2 Then
			_expandMode = cEnum.ExModifier.Job1
		End If

		' _expandExportMode reads the same setting as sortMode, so the two always start with the
		' same value.
		_expandExportMode = CType(ConfigStore.ReadSetting("Sort ItemsPy", CStr(400)), cEnum.ppExpandExport)
		' With net pay allocation on, each check's net pay is split across the check's job
		' factors. With it off, the net pay goes whole to the one net pay account.
		blnAllocNetPay = CBool(ConfigStore.ReadSetting("Allocate Net PayPy", "0"))

		' strExportType is used only in the missing-account message at the end of the run.
		Select Case _expandMode
			Case cEnum.ExModifier.Department
				strExportType = "department"
			Case cEnum.ExModifier.Job1
				strExportType = "job code"
			Case cEnum.ExModifier.Job2
				strExportType = "job class"
			Case cEnum.ExModifier.Job3
				strExportType = "job category"
		End Select

		'---------------------Define Date -------------------------------
		'Convert Value from settings (obtained from combobox) to a date format string:
		Select Case CInt(ConfigStore.ReadSetting("Date FormatPy", "1"))
			' Each setting code maps to a .NET date pattern stored in _exportPath. Code 4 gives
			' yyyyMMdd, 3 gives yyyy/MM/dd, 2 gives MM-dd-yyyy and 0 gives MM/dd/yy. The default 1
			' and any unknown code give MM/dd/yyyy.
			Case 4
				_exportPath = "yyyyMMdd"
			Case 3
				_exportPath = "yyyy/MM/dd"
			Case 2
				_exportPath = "MM-dd-yyyy"
			Case 0
				_exportPath = "MM/dd/yy"
			Case Else
				_exportPath = "MM/dd/yyyy"
		End Select
		'--------------------Define Name Format VAR --------------------------
		_exportFormatName = CType(ConfigStore.ReadSetting("Name FormatPy", CStr(23)), cEnum.FormatName)
		'--------------------Define Quote VAR --------------------------
		If CBool(ConfigStore.ReadSetting("QuotesPy", "1")) Then
			' Chr(34) is the double-quote character. QuoteMark stays empty when quoting is
			' switched off.
			QuoteMark = Chr(34)
		Else
			QuoteMark = ""
		End If

		' Delimiter codes: 500 is a comma and the default, 501 a tab, 502 a semicolon and 503 a
		' space. Code 505 uses the text stored in OtherDelPy. Any other code gives an empty
		' delimiter, which is the only case in which fixed width can stay on.
		Select Case CInt(ConfigStore.ReadSetting("DelimiterPy", CStr(500)))
			Case 501
				Delimiter = vbTab
			Case 500
				Delimiter = ","
			Case 502
				Delimiter = ";"
			Case 503
				Delimiter = " "
			Case 505
				Delimiter = ConfigStore.ReadSetting("OtherDelPy", "")
			Case Else
				Delimiter = ""
		End Select

		'----------------------Fixed Width Options----------------------
		IsFixedWidth = CBool(ConfigStore.ReadSetting("Use Fixed Width FilePy", "0"))
		' LineWidth is the exact length every fixed-width line is padded or cut to. It defaults to
		' 1 when the setting is missing.
		LineWidth = CInt(ConfigStore.ReadSetting("Max Record LengthPy", "1"))
		_lineCount = 0
		_isLastPage = CBool(ConfigStore.ReadSetting("No Carry OverPy", "0"))
		_isPrinting = CBool(ConfigStore.ReadSetting("Align Right AmtPy", "0"))
		_isPreviewing = CBool(ConfigStore.ReadSetting("Align Right HoursPy", "0"))
		_isRedrawn = CBool(ConfigStore.ReadSetting("Align Right RatesPy", "0"))
		' Each stored maximum gets 1 added, so the default 11 becomes 12 in _pageWidth,
		' _pageHeight and _pageMargin. The three Align Right flags go to _isPrinting,
		' _isPreviewing and _isRedrawn. None of these is read again in this method; they are
		' shared fields for the field writer.
		_pageWidth = CInt(ConfigStore.ReadSetting("Max Amt LengthPy", "11")) + 1
		_pageHeight = CInt(ConfigStore.ReadSetting("Max Hour LengthPy", "11")) + 1
		_pageMargin = CInt(ConfigStore.ReadSetting("Max Rate LengthPy", "11")) + 1
		' Fixed width and a delimiter cannot both apply: any non-empty delimiter turns fixed width
		' off. Example: code 503 with fixed width checked still writes space-delimited lines of
		' free length.
		If IsFixedWidth And Delimiter <> "" Then
			IsFixedWidth = False
		End If

		'-----------------------Header Counter----------------------
		MaxColumnIndex = CInt(ConfigStore.ReadSetting("Header CounterPy", "-1"))
		' A stored value of -1 means the counter was never set. MaxColumnIndex then becomes 7 and
		' IsHeaderRow is raised before BuildPyHeaders runs. Every payroll and payment line below
		' is written by walking PyHeaderColumns.
		If MaxColumnIndex = -1 Then
			MaxColumnIndex = 7
			IsHeaderRow = True
		End If
		BuildPyHeaders()

		'------------------------ Get Adjustments ----------------------
		adjustMode = CType(ConfigStore.ReadSetting("Include AdjustmentsPy", CStr(602)), cEnum.ppExpandExport)

		'--------------------------Include Header----------------------
		blnIncludeHeader = CBool(ConfigStore.ReadSetting("Include Header", "0"))

		'-------------------------Open a data access object-------------------------
		cmd = New OleDbCommand
		' One command on the company connection serves the first queries. Later steps replace it
		' with new commands for scalar lookups and readers, and the adapter queries reuse
		' whichever command is current.
		cmd.Connection = Reports.AppState.Company.Connection

		' _logType gathers per-section flags and counts of exported, reversed and skipped items,
		' plus the final result and reason. Everything starts at zero or False and is set only as
		' each section runs.
		_logType = New Reports.ExportLogReport.ExLogType
		_logType.Identifier = cEnum.ExIdentifier.ExpandExport
		_logType.ExportName = "Export to: " & ConfigStore.Title
		_logType.DateStart = _startTime
		_logType.DateEnd = _endTime
		_logType.IdCkAct = 0
		_logType.IsPyActive = False
		_logType.PyCount = 0
		_logType.PyReversed = 0
		_logType.PySkipped = 0

		_logType.IsPmtTaxActive = False
		_logType.PmtTaxCount = 0
		_logType.PmtTaxReversed = 0
		_logType.PmtTaxSkipped = 0
		_logType.IsPmtDedActive = False
		_logType.PmtDedCount = 0
		_logType.PmtDedReversed = 0
		_logType.PmtDedSkipped = 0
		_logType.IsPaActive = False
		_logType.PaCount = 0
		_logType.PaReversed = 0
		_logType.PaSkipped = 0

		' Items whose account is missing are collected in MissingAccountAL during the run.
		' Clearing it first keeps the end-of-run check from seeing a list left by an earlier run.
		ConfigStore.MissingAccountAL.Clear()
		Try
			strTmp = ConfigStore.ReadSetting("Export File", "")
			' With Append Data on, the StreamWriter adds to an existing file; otherwise the file
			' is created or overwritten. A bad or locked path throws here and goes to the
			' IOException handler before anything is written.
			If CBool(ConfigStore.ReadSetting("Append Data", "0")) Then
				OutputWriter = New System.IO.StreamWriter(strTmp, True)
			Else
				OutputWriter = New System.IO.StreamWriter(strTmp)
			End If

			blnUseFileMarker = CBool(ConfigStore.ReadSetting("Use BOF File Marker", "0"))
			_errorText = ConfigStore.ReadSetting("Start of RecordPy", "SOR")
			_statusMessage = ConfigStore.ReadSetting("End of RecordPy", "EOR")
			' The beginning-of-file marker is optional. With BOF Data New Line set it gets its own
			' line, padded to LineWidth in fixed-width mode. Otherwise it is written with no line
			' break, so the first header or data line follows right after it on the same line.
			If blnUseFileMarker Then
				_backupPath = ConfigStore.ReadSetting("Beginning of File", "BOF")
				If CBool(ConfigStore.ReadSetting("BOF Data New Line", "0")) Then
					If IsFixedWidth Then
						' The builder is first lengthened to LineWidth, which fills it with null
						' characters; the marker is inserted at the front and the length is cut
						' back to LineWidth. Example: LineWidth 10 and marker BOF give BOF
						' followed by seven null characters. A marker longer than LineWidth is
						' truncated.
						LineBuffer = New System.Text.StringBuilder
						LineBuffer.Length = LineWidth
						LineBuffer.Insert(0, _backupPath)
						LineBuffer.Length = LineWidth 'Increase null-padded.
						OutputWriter.WriteLine(LineBuffer)
					Else
						OutputWriter.WriteLine(_backupPath)
					End If
				Else
					OutputWriter.Write(_backupPath)
				End If
			End If
			' idCkAct 0 means all checking accounts. Any other value adds an account filter to
			' every section's query.
			idCkAct = CInt(profile.ReadSetting("Checking Account", "1"))
			' Existing keeps each item's stored check number, To Be Printed writes the text PRINT,
			' and any other value hands out new numbers from the counters loaded below.
			strCheckNumberOption = ConfigStore.ReadSetting("Check Number Option", "Existing")

			'Build an array that holds the next check number for each checking account,
			'so they can be used or updated within both payroll and Form 1099 transactions:
			cmd.CommandText = "SELECT Id FROM aCkAct"
			' The counter array must be indexable by every account Id. Whenever an Id exceeds the
			' current upper bound, a new array with that upper bound replaces the old one.
			' Example: Ids 1, 2 and 5 leave slots 0 through 5. Values lost by regrowing do not
			' matter, because the next loop fills every slot.
			mdr = cmd.ExecuteReader
			Do While mdr.Read
				idck = CInt(mdr.Item("Id"))
				If idck > intNextCheckNumbers.GetUpperBound(0) Then
					intNextCheckNumbers = New Integer(idck) {}
				End If
			Loop
			mdr.Close()

			' Every slot, including those for Ids that do not exist, loads its stored next number
			' with a default of 0. The Finally block writes every slot back, whether or not the
			' export succeeds.
			For intCol = 0 To intNextCheckNumbers.GetUpperBound(0)
				intNextCheckNumbers(intCol) = CInt(ConfigStore.ReadSetting("Next Check Number: " & CStr(intCol), "0"))
			Next
			' Reversing lets non-active items through with the sign -1. Include All Items clears
			' switch bit 2 on active items as they load, so items that carry the bit are written
			' again. Both flags apply to all four sections.
			blnReverseItems = CBool(ConfigStore.ReadSetting("Reversing", "0"))
			blnInclAllItems = CBool(ConfigStore.ReadSetting("Include All Items", "0"))
			'--------------------Payroll-----------------------------------------
			If CBool(ConfigStore.ReadSetting("Include Payroll", "1")) Then

				' From here on payroll counts as active in the log, even if no check is found.
				' IncludeEmRcOne is raised for payroll and swapped with IncludeEmRcTwo in the Form
				' 1099 section.
				_logType.IsPyActive = True
				IncludeEmRcOne = True
				IncludeEmRcTwo = False
				' _calcInfoList is emptied and reloaded for the payroll category before any check
				' is expanded into rows.
				_calcInfoList.Clear()
				LoadCalcInfo(cEnum.ExCategory.Payroll)

				If blnIncludeHeader Then
					intCol = 0
					' The delimiter is saved and blanked for the last column, so the line does not
					' end with a delimiter, and restored afterwards. Example: three columns with a
					' comma give A,B,C instead of A,B,C,. Every header and data line below repeats
					' this pattern.
					strTmp = Delimiter
					If IsFixedWidth Then
						LineBuffer = New System.Text.StringBuilder
						LineBuffer.Length = LineWidth
					End If
					For Each strHelper In PyHeaderColumns
						If intCol = PyHeaderColumns.Count - 1 Then
							Delimiter = ""
						End If
						WriteColumnHeader(strHelper)
						intCol = intCol + 1
					Next
					Delimiter = strTmp
					If IsFixedWidth Then
						' Setting Length again pads a short line with null characters up to
						' LineWidth and cuts a longer one. Every fixed-width line therefore has
						' exactly LineWidth characters.
						LineBuffer.Length = LineWidth 'Increase null-padded.
						OutputWriter.WriteLine(LineBuffer)
					Else
						OutputWriter.WriteLine()
					End If
				End If

				' Prefix, suffix and extension texts and IsJobCostingMode are shared fields read
				' elsewhere in the class. The Form 1099 section overwrites them with its own
				' settings.
				_exportPrefix = ConfigStore.ReadSetting("AssignOnePy", CStr(3) & ",1:")
				_exportSuffix = ConfigStore.ReadSetting("OneJobPy", "")
				_exportExtension = ConfigStore.ReadSetting("MultiJobPy", "")
				IsJobCostingMode = CBool(ConfigStore.ReadSetting("No Allocation DeductionsPy", "0"))

				' The adjustment and net pay account Ids come from the settings for the current
				' _expandMode, defaulting to 1. Each Id is then looked up in the matching table to
				' get its title.
				intAdjAcctPy = 0
				intNPacctPy = 0
				Select Case _expandMode
					Case cEnum.ExModifier.Department
						intAdjAcctPy = CInt(ConfigStore.ReadSetting("Dp Adjust PyAcct", "1"))
						intNPacctPy = CInt(ConfigStore.ReadSetting("Dp NetPay PyAcct", "1"))
						strSQL = "SELECT Title FROM aDp WHERE Id = " & (intAdjAcctPy)
					Case cEnum.ExModifier.Job1
						intAdjAcctPy = CInt(ConfigStore.ReadSetting("J1 Adjust PyAcct", "1"))
						intNPacctPy = CInt(ConfigStore.ReadSetting("J1 NetPay PyAcct", "1"))
						strSQL = "SELECT Title FROM aJ1 WHERE Id = " & (intAdjAcctPy)
					Case cEnum.ExModifier.Job2
						intAdjAcctPy = CInt(ConfigStore.ReadSetting("J2 Adjust PyAcct", "1"))
						intNPacctPy = CInt(ConfigStore.ReadSetting("J2 NetPay PyAcct", "1"))
						strSQL = "SELECT Title FROM aJ2 WHERE Id = " & (intAdjAcctPy)
					Case cEnum.ExModifier.Job3
						intAdjAcctPy = CInt(ConfigStore.ReadSetting("J3 Adjust PyAcct", "1"))
						intNPacctPy = CInt(ConfigStore.ReadSetting("J3 NetPay PyAcct", "1"))
						strSQL = "SELECT Title FROM aJ3 WHERE Id = " & (intAdjAcctPy)
				End Select
				'--------------------- Substitute Account ---------------------------
				cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
				' ExecuteScalar returns Nothing when no row has that Id, and the title is then
				' left empty. When a row exists, the query runs a second time to read the value.
				If IsNothing(cmd.ExecuteScalar) Then
					strAdjAcctPy = ""
				Else
					strAdjAcctPy = CStr(cmd.ExecuteScalar)
				End If
				Select Case _expandMode
					Case cEnum.ExModifier.Department
						strSQL = "SELECT Title FROM aDp WHERE Id = " & (intNPacctPy)
					Case cEnum.ExModifier.Job1
						strSQL = "SELECT Title FROM aJ1 WHERE Id = " & (intNPacctPy)
					Case cEnum.ExModifier.Job2
						strSQL = "SELECT Title FROM aJ2 WHERE Id = " & (intNPacctPy)
					Case cEnum.ExModifier.Job3
						strSQL = "SELECT Title FROM aJ3 WHERE Id = " & (intNPacctPy)
				End Select
				'--------------------- Substitute Account ---------------------------
				cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
				' Same lookup for the net pay account title. An unknown Id again gives an empty
				' title, not an error.
				If IsNothing(cmd.ExecuteScalar) Then
					strNetPayAcctPy = ""
				Else
					strNetPayAcctPy = CStr(cmd.ExecuteScalar)
				End If
				' Selects the ids of the checks whose pay date falls in the inclusive BETWEEN
				' range. They are ordered by pay date and then by employee list position, which
				' fixes the order of detail lines. The # marks delimit the date literals produced
				' by cGen.SqlDate.
				If idCkAct = 0 Then 'No account selection:
					cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & "WHERE PayDate BETWEEN #" & cGen.SqlDate(_startTime) & "# AND " & "#" & cGen.SqlDate(_endTime) & "# ORDER BY aPy.PayDate, aEm.ListPosition"
				Else 'Select checking account
					cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & "WHERE PayDate BETWEEN #" & cGen.SqlDate(_startTime) & "# AND " & "#" & cGen.SqlDate(_endTime) & "# AND aPy.IdCkAct = " & idCkAct & " " & "ORDER BY aPy.PayDate, aEm.ListPosition"
				End If
				'Open and load payroll data set with payroll item ids.
				da = New OleDbDataAdapter
				' The adapter loads the full list of ids into a DataTable first, so each PayCheck
				' can be loaded while the list is walked.
				da.SelectCommand = cmd
				'Load table records
				dt = New DataTable
				da.Fill(dt)

				' Sets the progress total. In Summary mode it is one step per check plus one per
				' account in PayAccountList plus two; otherwise one per check. Example: 40 checks
				' and 25 accounts give 67. LoadCategoryAccounts fills PayAccountList, the accounts
				' the summary pass walks.
				If sortMode = cEnum.ppExpandExport.Summary Then
					exportModifier = CType(ConfigStore.ReadSetting("Export Data", CStr(1)), cEnum.ExModifier)
					ConfigStore.LoadCategoryAccounts(cEnum.ExCategory.Payroll, exportModifier)
					irc = ConfigStore.PayAccountList.Count + dt.Rows.Count + 2
				Else
					irc = dt.Rows.Count
				End If
				' irc is reused from here on as the progress position.
				Reports.AppState.MainForm.ProgressStart("Exporting Payroll Data:", irc)
				irc = 0
				'Loop thru pay data table of ids and obtain each object's values
				For Each dr In dt.Rows
					irc = irc + 1
					Reports.AppState.MainForm.ProgressUpdate(irc, "")

					'Get first or next payroll item's data from table:
					py = New Reports.PayCheck(CInt(dr.Item("Id")), False)
					' With Include All Items, an active check that has switch bit 2 set has the
					' bit cleared here, so the test below lets it through. Non-active checks keep
					' the bit.
					If blnInclAllItems Then
						If py.Status = cEnum.Status.Active Then
							If cGen.BitCheck(py.Switches, 2) Then
								py.Switches = cGen.BitReset(py.Switches, 2)
							End If
						End If
					End If
					' A check with bit 2 set is skipped. If it is active it is counted in
					' PySkipped; if not, it is not counted anywhere. A check without the bit
					' passes only if it is active or Reversing is on.
					If Not cGen.BitCheck(py.Switches, 2) Then
						If py.Status = cEnum.Status.Active Or blnReverseItems Then
							' Example: with Reversing on, a voided check with net pay 500 gets
							' iSumCpy -1, so its lines carry -500 and PyReversed grows by one.
							Select Case py.Status
								Case cEnum.Status.Active
									_logType.PyCount = _logType.PyCount + 1
									iSumCpy = 1
								Case Else
									_logType.PyReversed = _logType.PyReversed + 1
									iSumCpy = -1
							End Select
							emp = New Reports.Employee(py.IdEm, False)
							' Check number for every line of this check. A negative stored number
							' is written as 0 under Existing.
							Select Case strCheckNumberOption
								Case "Existing"
									If py.CheckNumber < 0 Then
										strCheckNumber = "0"
									Else
										strCheckNumber = CStr(py.CheckNumber)
									End If
								Case "To Be Printed"
									strCheckNumber = "PRINT"
								' Counter option: for example, account 2 with its counter at 1040
								' gives this check 1040, stores it on the check through
								' UpdateCheckNumber and leaves 1041 for the next item on account
								' 2. Payroll, deposits and 1099 payments share the same counters.
								Case Else
									strCheckNumber = CStr(intNextCheckNumbers(py.IdCkAct))
									py.CheckNumber = intNextCheckNumbers(py.IdCkAct)
									py.UpdateCheckNumber()
									intNextCheckNumbers(py.IdCkAct) += 1
							End Select

							' Row building depends on how the check is split by job. More than one
							' job entry uses AddIncomeRowsPerJob, exactly one uses
							' AddSingleJobIncomeRows, and none or not paid by job uses
							' AddIncomeRows. AddDeductionRows follows in every case. Their output
							' is read from the four lists walked below.
							If py.PayByJob Then
								py.LoadJobs(False)
								If py.JobEntries.Count > 1 Then
									AddIncomeRowsPerJob(py, iSumCpy)
									AddDeductionRows(py, iSumCpy)
								ElseIf py.JobEntries.Count = 0 Then
									AddIncomeRows(py, iSumCpy)
									AddDeductionRows(py, iSumCpy)
								Else
									AddSingleJobIncomeRows(py, iSumCpy)
									AddDeductionRows(py, iSumCpy)
								End If
							Else
								AddIncomeRows(py, iSumCpy)
								AddDeductionRows(py, iSumCpy)
							End If

							'Break down by payroll items types:
							For Each rd In _allRows
								'rd is a structure defined within the class module, and all payroll items are
								'stored within this record object.
								If rd.Amount <> 0 Then
									' Each list gives its rows a family by the list they sit in,
									' not by the helper that filled it: _allRows Earnings,
									' _detailItems CompanyTax, ExportRows EmployeeTax,
									' _footerItems Summary. Zero amounts are dropped. In summary
									' mode rows are only queued in _sortItems and written after
									' all checks; otherwise each row is written at once.
									rd.Family = cEnum.ExFamily.Earnings
									' Every row is stamped with this check's number, pay date,
									' employee and check object before being queued or written.
									' Rows added later in the summary pass keep these values.
									rd.Category = cEnum.ExCategory.Payroll
									rd.NoEmInfo = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = py.PayDate
									rd.SummaryByJob = False
									rd.Employee = emp
									rd.Payroll = py
									' In Summary mode the row waits in _sortItems for the account
									' pass; otherwise it becomes one line right away.
									If sortMode = cEnum.ppExpandExport.Summary Then
										_sortItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PyHeaderColumns
											If intCol = PyHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
							Next
							' Emptied after use, so the next check's helpers start with an empty
							' list.
							_allRows.Clear()
							For Each rd In _detailItems
								'rd is a structure defined within the class module, and all payroll items are
								'stored within this record object.
								If rd.Amount <> 0 Then
									rd.Family = cEnum.ExFamily.CompanyTax
									rd.Category = cEnum.ExCategory.Payroll
									rd.NoEmInfo = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = py.PayDate
									rd.SummaryByJob = False
									rd.Employee = emp
									rd.Payroll = py
									If sortMode = cEnum.ppExpandExport.Summary Then
										_sortItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PyHeaderColumns
											If intCol = PyHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
							Next
							' Same as above for the company tax list; clearing it keeps this
							' check's rows from being written again with the next check.
							_detailItems.Clear()
							For Each rd In ExportRows
								'rd is a structure defined within the class module, and all payroll items are
								'stored within this record object.
								If rd.Amount <> 0 Then
									rd.Family = cEnum.ExFamily.EmployeeTax
									rd.Category = cEnum.ExCategory.Payroll
									rd.NoEmInfo = False
									rd.SummaryByJob = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = py.PayDate
									rd.Employee = emp
									rd.Payroll = py

									If sortMode = cEnum.ppExpandExport.Summary Then
										_sortItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PyHeaderColumns
											If intCol = PyHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
							Next
							' The employee tax list is cleared for the same reason.
							ExportRows.Clear()
							For Each rd In _footerItems
								'rd is a structure defined within the class module, and all payroll items are
								'stored within this record object.
								If rd.Amount <> 0 Then
									rd.Family = cEnum.ExFamily.Summary
									rd.Category = cEnum.ExCategory.Payroll
									rd.SummaryByJob = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = py.PayDate
									rd.Employee = emp
									rd.Payroll = py
									rd.NoEmInfo = False

									If sortMode = cEnum.ppExpandExport.Summary Then
										_sortItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PyHeaderColumns
											If intCol = PyHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
							Next
							' The summary list is cleared as well; after this point all four lists
							' are empty for the next check.
							_footerItems.Clear()

							' A check with zero net pay gets no net pay line, and TotalTax below
							' gains nothing from it.
							If py.NetPay <> 0 Then
								' Allocated net pay: one row for each job factor that is not zero,
								' all built on the same row variable, with IdJob, title, amount
								' and job levels replaced each time.
								If blnAllocNetPay Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = "Net Pay"
									rd.CoId = 1
									dctPayrollCredits = CDec(py.NetPay * iSumCpy)
									rd.Family = cEnum.ExFamily.NetPay
									rd.Category = cEnum.ExCategory.Payroll
									rd.NoEmInfo = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = py.PayDate
									rd.SummaryByJob = False
									rd.Employee = emp
									rd.Payroll = py
									' Each share is the signed net pay times the factor, rounded
									' by cGen.Round. Example: net 1000 with factors 0.6 and 0.4
									' gives 600 and 400. With 100 and three factors of one third,
									' rounding to cents would give 33.33 three times. The lost
									' 0.01 then shows up in the credit adjustment below, because
									' each share is added to TotalJobAmount.
									For Each jb In JobFactors
										If jb.JbFactor <> 0 Then
											rd.IdJob = jb.IdJob
											rd.JobTitle = jb.JobTitle
											rd.Amount = cGen.Round(dctPayrollCredits * jb.JbFactor, cEnum.Round.Nearest)
											TotalJobAmount = TotalJobAmount + rd.Amount
											rd.IdJobCHJ1 = jb.IdJobCHJ1
											rd.IdJobCHJ2 = jb.IdJobCHJ2
											rd.IdJobCHJ3 = jb.IdJobCHJ3
											If sortMode = cEnum.ppExpandExport.Summary Then
												_sortItems.Add(rd)
											Else
												intCol = 0
												strTmp = Delimiter
												If IsFixedWidth Then
													LineBuffer = New System.Text.StringBuilder
													LineBuffer.Length = LineWidth
												End If
												For Each strHelper In PyHeaderColumns
													If intCol = PyHeaderColumns.Count - 1 Then
														Delimiter = ""
													End If
													WriteExportField(strHelper, rd)
													intCol = intCol + 1
												Next
												Delimiter = strTmp
												If IsFixedWidth Then
													LineBuffer.Length = LineWidth 'Increase null-padded.
													OutputWriter.WriteLine(LineBuffer)
												Else
													OutputWriter.WriteLine()
												End If
											End If
										End If
									Next

								Else
									' Unallocated net pay: one row for the whole signed amount on
									' the net pay account read earlier.
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = "Net Pay"
									rd.CoId = 1
									rd.Amount = CDec(py.NetPay * iSumCpy)
									rd.JobTitle = strNetPayAcctPy
									rd.IdJob = intNPacctPy
									rd.Family = cEnum.ExFamily.NetPay
									rd.Category = cEnum.ExCategory.Payroll
									rd.NoEmInfo = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = py.PayDate
									rd.SummaryByJob = False
									rd.Employee = emp
									rd.Payroll = py

									' The job level that matches _expandMode carries the account
									' Id and the other two levels are set to 1; Department sets
									' all three to 1. Example: Job2 mode with account 7 gives
									' levels 1, 7, 1. The summary filters compare against these
									' levels.
									Select Case _expandMode
										Case cEnum.ExModifier.Job1
											rd.IdJobCHJ1 = rd.IdJob
											rd.IdJobCHJ2 = 1
											rd.IdJobCHJ3 = 1
										Case cEnum.ExModifier.Job2
											rd.IdJobCHJ1 = 1
											rd.IdJobCHJ2 = rd.IdJob
											rd.IdJobCHJ3 = 1
										Case cEnum.ExModifier.Job3
											rd.IdJobCHJ1 = 1
											rd.IdJobCHJ2 = 1
											rd.IdJobCHJ3 = rd.IdJob
										Case Else
											rd.IdJobCHJ1 = 1
											rd.IdJobCHJ2 = 1
											rd.IdJobCHJ3 = 1
									End Select

									' Added to TotalJobAmount here too. Without allocation, the
									' credit check below sees the whole net pay as covered.
									TotalJobAmount = TotalJobAmount + rd.Amount
									If sortMode = cEnum.ppExpandExport.Summary Then
										_sortItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PyHeaderColumns
											If intCol = PyHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If

								End If
							End If
							' JobFactors, which the allocation above reads, is emptied so the next
							' check cannot reuse this check's factors. The summary pass later
							' reloads it with a whole table.
							JobFactors.Clear()

							' TotalTax gains the signed net pay. Together with _grossTotal and
							' _discountAmount, as the helper calls left them, it drives both
							' rounding lines.
							TotalTax = TotalTax + (py.NetPay * iSumCpy)

							'Compare the totals for each employee in this payroll and adjust to get
							'these totals to balance within each employee's records.
							If _grossTotal <> TotalTax Then
								' The rounding figure is TotalTax minus _grossTotal. Example:
								' gross 1000.00 and TotalTax 999.99 give -0.01. When the two agree
								' the figure stays 0, because it is reset at the end of each
								' check.
								dctRndAdjustment = _grossTotal - TotalTax
								dctRndAdjustment = dctRndAdjustment * -1
							End If
							' AdjustEach gives each check up to two lines. The first, in family
							' Adjustment on the adjustment account with all job levels at 1, is
							' gross minus discount plus the rounding figure. Example: gross 1000,
							' discount 1000 and rounding -0.01 give -0.01. It is skipped only when
							' gross equals discount and the rounding figure is 0.
							If adjustMode = cEnum.ppExpandExport.AdjustEach Then
								If _grossTotal <> _discountAmount OrElse dctRndAdjustment <> 0 Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = "Adjustment for Rounding"
									rd.CoId = 1
									rd.Amount = _grossTotal - _discountAmount + dctRndAdjustment
									rd.JobTitle = strAdjAcctPy
									rd.IdJob = intAdjAcctPy
									rd.Family = cEnum.ExFamily.Adjustment
									rd.Category = cEnum.ExCategory.Payroll
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
									rd.NoEmInfo = False
									rd.SummaryByJob = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = py.PayDate
									rd.Employee = emp
									rd.Payroll = py

									If sortMode = cEnum.ppExpandExport.Summary Then
										rd.NoEmInfo = False
										_sortItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PyHeaderColumns
											If intCol = PyHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
								' The second line, in family AdjustmentCredit, is TotalTax minus
								' TotalJobAmount, the part of the credits not carried by job rows.
								' Example: 100.00 against 99.99 allocated gives 0.01.
								If TotalTax <> TotalJobAmount Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = "Adjustment for Rounding"
									rd.CoId = 1
									rd.Amount = TotalTax - TotalJobAmount
									rd.JobTitle = strAdjAcctPy
									rd.IdJob = intAdjAcctPy
									rd.Family = cEnum.ExFamily.AdjustmentCredit
									rd.Category = cEnum.ExCategory.Payroll
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
									rd.NoEmInfo = False
									rd.SummaryByJob = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = py.PayDate
									rd.Employee = emp
									rd.Payroll = py

									If sortMode = cEnum.ppExpandExport.Summary Then
										rd.NoEmInfo = False
										_sortItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PyHeaderColumns
											If intCol = PyHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If

							ElseIf adjustMode = cEnum.ppExpandExport.AdjustTotal Then
								'Accumulate for the adjustment written at the end of the summary export
								dctTaxSum = dctTaxSum + TotalTax
								' These running sums are not reset inside the loop. With an
								' adjustMode other than AdjustEach or AdjustTotal, neither branch
								' runs and the check gets no adjustment line at all.
								dctGrossSum = dctGrossSum + _grossTotal
								dctJobAmountSum = dctJobAmountSum + TotalJobAmount
								dctDiscountSum = dctDiscountSum + _discountAmount
							End If

							' The per-check totals must be read above before this reset. The check
							' is listed for marking as exported once the whole file is written.
							TotalTax = 0 'Reset to zero for next time through the loop.
							_grossTotal = 0
							TotalJobAmount = 0
							_discountAmount = 0
							dctRndAdjustment = 0
							exportedPy.Add(py)
						End If
					ElseIf py.Status = cEnum.Status.Active Then
						' Item is in Use
						_logType.PySkipped = _logType.PySkipped + 1
					End If
				Next

				'--------------Payroll Summary Export-------------------
				If _logType.PyCount > 0 Or _logType.PyReversed > 0 Then

					' Summary pass: the rows queued in _sortItems are regrouped per account in
					' PayAccountList and written as totals, with employee detail turned off.
					If sortMode = cEnum.ppExpandExport.Summary Then
						'obtain elements for breakout: 1, 2, 3 and cast into array objects:
						jbPy = New clsEx_Expand.JbFactorType
						jbPy1 = New clsEx_Expand.JbFactorType
						jbPy2 = New clsEx_Expand.JbFactorType
						jbPy3 = New clsEx_Expand.JbFactorType
						al1.Clear()
						al2.Clear()
						al3.Clear()

						'---------------------------------Begin Level I-----------------------------------------------------
						Select Case _expandMode
							Case cEnum.ExModifier.Department
								strSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
								cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
								mdr = cmd.ExecuteReader
							Case cEnum.ExModifier.Job1
								strSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
								cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
								mdr = cmd.ExecuteReader
							Case cEnum.ExModifier.Job2
								strSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
								cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
								mdr = cmd.ExecuteReader
							Case cEnum.ExModifier.Job3
								strSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
								cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
								mdr = cmd.ExecuteReader
						End Select
						' JobFactors receives every record of the _expandMode table, Id and Title,
						' ordered by ListPosition. This is the innermost grouping level, matched
						' against each row's IdJob.
						Do While mdr.Read
							jbPy.IdJob = CInt(mdr("Id"))
							jbPy.JobTitle = CStr(mdr("Title"))
							JobFactors.Add(jbPy)
						Loop
						mdr.Close()

						' For each active breakout at positions 0, 1 and 2, every record of its
						' table is added to al1, al2 or al3 together with the breakout kind. The
						' kind later decides which id of a row is compared. Department, Job2 and
						' Job3 read their own tables; Job1 and any other kind read aJ1.
						For Each btn In _exportLog
							If btn.Status = cEnum.Status.Active And btn.ListPosition = 0 Then
								jbPy1 = New clsEx_Expand.JbFactorType
								Select Case btn.Breakout
									Case cEnum.Breakout.Department
										strSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy1.Breakout = cEnum.Breakout.Department
									Case cEnum.Breakout.Job2
										strSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy1.Breakout = cEnum.Breakout.Job2
									Case cEnum.Breakout.Job3
										strSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy1.Breakout = cEnum.Breakout.Job3
									Case Else
										strSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy1.Breakout = cEnum.Breakout.Job1
								End Select
								Do While mdr.Read
									jbPy1.IdJob = CInt(mdr("Id"))
									jbPy1.JobTitle = CStr(mdr("Title"))
									al1.Add(jbPy1)
								Loop
								mdr.Close()
							End If
							If btn.Status = cEnum.Status.Active And btn.ListPosition = 1 Then
								jbPy2 = New clsEx_Expand.JbFactorType
								Select Case btn.Breakout
									Case cEnum.Breakout.Department
										strSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy2.Breakout = cEnum.Breakout.Department
									Case cEnum.Breakout.Job2
										strSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy2.Breakout = cEnum.Breakout.Job2
									Case cEnum.Breakout.Job3
										strSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy2.Breakout = cEnum.Breakout.Job3
									Case Else
										strSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy2.Breakout = cEnum.Breakout.Job1
								End Select
								Do While mdr.Read
									jbPy2.IdJob = CInt(mdr("Id"))
									jbPy2.JobTitle = CStr(mdr("Title"))
									al2.Add(jbPy2)
								Loop
								mdr.Close()
							End If
							If btn.Status = cEnum.Status.Active And btn.ListPosition = 2 Then
								jbPy3 = New clsEx_Expand.JbFactorType
								Select Case btn.Breakout
									Case cEnum.Breakout.Department
										strSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy3.Breakout = cEnum.Breakout.Department
									Case cEnum.Breakout.Job2
										strSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy3.Breakout = cEnum.Breakout.Job2
									Case cEnum.Breakout.Job3
										strSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy3.Breakout = cEnum.Breakout.Job3
									Case Else
										strSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy3.Breakout = cEnum.Breakout.Job1
								End Select
								Do While mdr.Read
									jbPy3.IdJob = CInt(mdr("Id"))
									jbPy3.JobTitle = CStr(mdr("Title"))
									al3.Add(jbPy3)
								Loop
								mdr.Close()
							End If
						Next
						' dctTotal starts at 0 and goes back to 0 after each line written. rdfl
						' starts as an empty row until a match replaces it.
						dctTotal = 0
						rdfl = New clsEx_Expand.RowDataType
						' Each account produces its lines in turn, and each account advances the
						' progress bar by one step.
						For Each acct In ConfigStore.PayAccountList
							irc = irc + 1
							Reports.AppState.MainForm.ProgressUpdate(irc, "")

							' EvaluateExpansion reports whether the item is configured, how it is
							' summarized, and whether it goes to one account.
							pxInfo = EvaluateExpansion(cEnum.ExCategory.Payroll, acct.Family, acct.IdItem)
							blnEmAcctOneJob = pxInfo.EmAcctOneJob
							taxDedCalc = pxInfo.TaxDedCalc

							' An item that is not configured is treated as NoBreakdown, so its
							' queued rows are written one by one.
							If pxInfo.ItemFound Then
								summaryMode = pxInfo.SummaryDetail
							Else
								summaryMode = cEnum.ppExpandExport.NoBreakdown
							End If
							' Breakdown writes one total for each combination of breakout records.
							' How deep the nesting goes depends on _rowIndex, the number of active
							' breakouts.
							Select Case summaryMode
								Case cEnum.ppExpandExport.Breakdown
									Select Case _rowIndex
										' With zero or one active breakout there is one line per
										' JobFactors record, summing all queued rows of this item
										' and family with that IdJob. Example: wage rows of 300
										' and 200 on job 4 give one line of 500. The last matching
										' row serves as template, with NoEmInfo and SummaryByJob
										' set True.
										Case 0, 1
											For Each jbPy In JobFactors
												For Each rd In _sortItems
													If acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
														dctTotal = dctTotal + rd.Amount
														dctHours = dctHours + rd.Hours
														rdfl = rd
													End If
												Next
												' A zero total writes nothing. Items that cancel
												' out, such as a check and its reversal, disappear
												' from the summary.
												If dctTotal <> 0 Then
													rdfl.Amount = dctTotal
													rdfl.Hours = dctHours
													rdfl.NoEmInfo = True
													rdfl.SummaryByJob = True
													intCol = 0
													strTmp = Delimiter
													If IsFixedWidth Then
														LineBuffer = New System.Text.StringBuilder
														LineBuffer.Length = LineWidth
													End If
													For Each strHelper In PyHeaderColumns
														If intCol = PyHeaderColumns.Count - 1 Then
															Delimiter = ""
														End If
														WriteExportField(strHelper, rdfl)
														intCol = intCol + 1
													Next
													Delimiter = strTmp
													If IsFixedWidth Then
														LineBuffer.Length = LineWidth 'Increase null-padded.
														OutputWriter.WriteLine(LineBuffer)
													Else
														OutputWriter.WriteLine()
													End If
													dctTotal = 0
													dctHours = 0
												End If
											Next
										' Two breakouts: al1, read from position 0, adds an outer
										' filter, and JobFactors, read from the last active
										' breakout, is the inner level. Example: 2 departments and
										' 3 jobs give up to 6 lines for each account.
										Case 2
											For Each jbPy1 In al1
												For Each jbPy In JobFactors
													For Each rd In _sortItems
														' blnIsAlreadyUsed holds whether the row passes the
														' breakout filter. A Department breakout compares
														' the check's IdDp, and Job1, Job2 or Job3 compare
														' the row's IdJobCHJ1, IdJobCHJ2 or IdJobCHJ3.
														blnIsAlreadyUsed = False
														Select Case jbPy1.Breakout	'Breakout 1
															Case cEnum.Breakout.Department
																If jbPy1.IdJob = rd.Payroll.IdDp Then
																	blnIsAlreadyUsed = True
																End If
															Case cEnum.Breakout.Job2
																If jbPy1.IdJob = rd.IdJobCHJ2 Then
																	blnIsAlreadyUsed = True
																End If
															Case cEnum.Breakout.Job3
																If jbPy1.IdJob = rd.IdJobCHJ3 Then
																	blnIsAlreadyUsed = True
																End If
															Case cEnum.Breakout.Job1
																If jbPy1.IdJob = rd.IdJobCHJ1 Then
																	blnIsAlreadyUsed = True
																End If
														End Select
														' The row must also belong to this account item and
														' family and carry the current JobFactors Id before
														' it adds to the total.
														If blnIsAlreadyUsed AndAlso acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
															dctTotal = dctTotal + rd.Amount
															dctHours = dctHours + rd.Hours
															rdfl = rd
														End If
													Next
													If dctTotal <> 0 Then
														rdfl.Amount = dctTotal
														rdfl.Hours = dctHours
														rdfl.NoEmInfo = True
														rdfl.SummaryByJob = True
														intCol = 0
														strTmp = Delimiter
														If IsFixedWidth Then
															LineBuffer = New System.Text.StringBuilder
															LineBuffer.Length = LineWidth
														End If
														For Each strHelper In PyHeaderColumns
															If intCol = PyHeaderColumns.Count - 1 Then
																Delimiter = ""
															End If
															WriteExportField(strHelper, rdfl)
															intCol = intCol + 1
														Next
														Delimiter = strTmp
														If IsFixedWidth Then
															LineBuffer.Length = LineWidth 'Increase null-padded.
															OutputWriter.WriteLine(LineBuffer)
														Else
															OutputWriter.WriteLine()
														End If
														dctTotal = 0
														dctHours = 0
													End If
												Next
											Next
										' Three breakouts: a row must pass al1 and then al2 before
										' the JobFactors match. A row that fails the first filter
										' is never tested against the second.
										Case 3
											For Each jbPy1 In al1
												For Each jbPy2 In al2
													For Each jbPy In JobFactors
														For Each rd In _sortItems
															blnIsAlreadyUsed = False
															Select Case jbPy1.Breakout	'Breakout 1
																Case cEnum.Breakout.Department
																	If jbPy1.IdJob = rd.Payroll.IdDp Then
																		blnIsAlreadyUsed = True
																	End If
																Case cEnum.Breakout.Job2
																	If jbPy1.IdJob = rd.IdJobCHJ2 Then
																		blnIsAlreadyUsed = True
																	End If
																Case cEnum.Breakout.Job3
																	If jbPy1.IdJob = rd.IdJobCHJ3 Then
																		blnIsAlreadyUsed = True
																	End If
																Case cEnum.Breakout.Job1
																	If jbPy1.IdJob = rd.IdJobCHJ1 Then
																		blnIsAlreadyUsed = True
																	End If
															End Select
															' The flag is reset before the second test, so it
															' ends True only when both filters match.
															If blnIsAlreadyUsed Then
																blnIsAlreadyUsed = False
																Select Case jbPy2.Breakout	'Breakout 2
																	Case cEnum.Breakout.Department
																		If jbPy2.IdJob = rd.Payroll.IdDp Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job2
																		If jbPy2.IdJob = rd.IdJobCHJ2 Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job3
																		If jbPy2.IdJob = rd.IdJobCHJ3 Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job1
																		If jbPy2.IdJob = rd.IdJobCHJ1 Then
																			blnIsAlreadyUsed = True
																		End If
																End Select
															End If
															If blnIsAlreadyUsed AndAlso acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
																dctTotal = dctTotal + rd.Amount
																dctHours = dctHours + rd.Hours
																rdfl = rd
															End If
														Next
														If dctTotal <> 0 Then
															rdfl.Amount = dctTotal
															rdfl.Hours = dctHours
															rdfl.NoEmInfo = True
															rdfl.SummaryByJob = True
															intCol = 0
															strTmp = Delimiter
															If IsFixedWidth Then
																LineBuffer = New System.Text.StringBuilder
																LineBuffer.Length = LineWidth
															End If
															For Each strHelper In PyHeaderColumns
																If intCol = PyHeaderColumns.Count - 1 Then
																	Delimiter = ""
																End If
																WriteExportField(strHelper, rdfl)
																intCol = intCol + 1
															Next
															Delimiter = strTmp
															If IsFixedWidth Then
																LineBuffer.Length = LineWidth 'Increase null-padded.
																OutputWriter.WriteLine(LineBuffer)
															Else
																OutputWriter.WriteLine()
															End If
															dctTotal = 0
															dctHours = 0
														End If
													Next
												Next
											Next
										' Four or more active breakouts: al1, al2 and al3 filter
										' in turn, and then JobFactors. The loop count is the
										' product of the four list sizes for every account.
										Case Else 'Three loop
											For Each jbPy1 In al1
												For Each jbPy2 In al2
													For Each jbPy3 In al3
														For Each jbPy In JobFactors
															For Each rd In _sortItems
																blnIsAlreadyUsed = False
																Select Case jbPy1.Breakout	'Breakout 1
																	Case cEnum.Breakout.Department
																		If jbPy1.IdJob = rd.Payroll.IdDp Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job2
																		If jbPy1.IdJob = rd.IdJobCHJ2 Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job3
																		If jbPy1.IdJob = rd.IdJobCHJ3 Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job1
																		If jbPy1.IdJob = rd.IdJobCHJ1 Then
																			blnIsAlreadyUsed = True
																		End If
																End Select
																If blnIsAlreadyUsed Then
																	blnIsAlreadyUsed = False
																	Select Case jbPy2.Breakout	'Breakout 2
																		Case cEnum.Breakout.Department
																			If jbPy2.IdJob = rd.Payroll.IdDp Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job2
																			If jbPy2.IdJob = rd.IdJobCHJ2 Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job3
																			If jbPy2.IdJob = rd.IdJobCHJ3 Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job1
																			If jbPy2.IdJob = rd.IdJobCHJ1 Then
																				blnIsAlreadyUsed = True
																			End If
																	End Select
																End If
																If blnIsAlreadyUsed Then
																	blnIsAlreadyUsed = False
																	Select Case jbPy3.Breakout	'Breakout 3
																		Case cEnum.Breakout.Department
																			If jbPy3.IdJob = rd.Payroll.IdDp Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job2
																			If jbPy3.IdJob = rd.IdJobCHJ2 Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job3
																			If jbPy3.IdJob = rd.IdJobCHJ3 Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job1
																			If jbPy3.IdJob = rd.IdJobCHJ1 Then
																				blnIsAlreadyUsed = True
																			End If
																	End Select
																End If
																If blnIsAlreadyUsed AndAlso acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
																	dctTotal = dctTotal + rd.Amount
																	dctHours = dctHours + rd.Hours
																	rdfl = rd
																End If
															Next
															If dctTotal <> 0 Then
																rdfl.Amount = dctTotal
																rdfl.Hours = dctHours
																rdfl.NoEmInfo = True
																rdfl.SummaryByJob = True
																intCol = 0
																strTmp = Delimiter
																If IsFixedWidth Then
																	LineBuffer = New System.Text.StringBuilder
																	LineBuffer.Length = LineWidth
																End If
																For Each strHelper In PyHeaderColumns
																	If intCol = PyHeaderColumns.Count - 1 Then
																		Delimiter = ""
																	End If
																	WriteExportField(strHelper, rdfl)
																	intCol = intCol + 1
																Next
																Delimiter = strTmp
																If IsFixedWidth Then
																	LineBuffer.Length = LineWidth 'Increase null-padded.
																	OutputWriter.WriteLine(LineBuffer)
																Else
																	OutputWriter.WriteLine()
																End If
																dctTotal = 0
																dctHours = 0
															End If
														Next
													Next
												Next
											Next
									End Select
								' ObjectAsColumn writes one line per account, summing all its
								' queued rows whose IdJob is any JobFactors record. The line is
								' then placed on the account configured for that item rather than
								' on a job. strPyItemNumber is the family number, a colon and the
								' CoId; for example family 3 and CoId 12 give the key
								' J1AcctPy:3:12 in Job1 mode.
								Case cEnum.ppExpandExport.ObjectAsColumn ' Export each item as a separate expense:
									For Each rd In _sortItems
										For Each jbPy In JobFactors
											If acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
												strTmp = acct.Title
												dctTotal = dctTotal + rd.Amount
												dctHours = dctHours + rd.Hours
												rdfl = rd
												strPyItemNumber = CInt(rd.Family) & ":" & rd.CoId
											End If
										Next
									Next
									' Net pay rows use the mode's net pay account setting, and
									' other rows use the per-item key. A missing setting gives Id
									' 1, and the title comes from JobRecord.GetTitle.
									If dctTotal <> 0 Then
										rdfl.Amount = dctTotal
										rdfl.Hours = dctHours
										Select Case _expandMode
											Case cEnum.ExModifier.Department
												Select Case rdfl.Family
													Case cEnum.ExFamily.NetPay
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("Dp NetPay PyAcct", "1"))
													Case Else
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("DpAcctPy:" & strPyItemNumber, "1"))
												End Select
												rdfl.JobTitle = Reports.JobRecord.GetTitle(rdfl.IdJob, cEnum.JobType.Department)
											Case cEnum.ExModifier.Job1
												Select Case rdfl.Family
													Case cEnum.ExFamily.NetPay
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J1 NetPay PyAcct", "1"))
													Case Else
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J1AcctPy:" & strPyItemNumber, "1"))
												End Select
												rdfl.JobTitle = Reports.JobRecord.GetTitle(rdfl.IdJob, cEnum.JobType.Job1)
												rdfl.IdJobCHJ1 = rdfl.IdJob
											Case cEnum.ExModifier.Job2
												Select Case rdfl.Family
													Case cEnum.ExFamily.NetPay
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J2 NetPay PyAcct", "1"))
													Case Else
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J2AcctPy:" & strPyItemNumber, "1"))
												End Select
												rdfl.JobTitle = Reports.JobRecord.GetTitle(rdfl.IdJob, cEnum.JobType.Job2)
												rdfl.IdJobCHJ2 = rdfl.IdJob
											Case cEnum.ExModifier.Job3
												Select Case rdfl.Family
													Case cEnum.ExFamily.NetPay
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J3 NetPay PyAcct", "1"))
													Case Else
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J3AcctPy:" & strPyItemNumber, "1"))
												End Select
												rdfl.JobTitle = Reports.JobRecord.GetTitle(rdfl.IdJob, cEnum.JobType.Job3)
												rdfl.IdJobCHJ3 = rdfl.IdJob
										End Select
										' The chosen account Id goes into the job level that
										' matches _expandMode and the other two levels are set to
										' 1; Department sets all three to 1.
										rdfl.NoEmInfo = True
										rdfl.SummaryByJob = True
										Select Case _expandMode
											Case cEnum.ExModifier.Department
												rdfl.IdJobCHJ1 = 1
												rdfl.IdJobCHJ2 = 1
												rdfl.IdJobCHJ3 = 1
											Case cEnum.ExModifier.Job1
												rdfl.IdJobCHJ1 = rdfl.IdJob
												rdfl.IdJobCHJ2 = 1
												rdfl.IdJobCHJ3 = 1
											Case cEnum.ExModifier.Job2
												rdfl.IdJobCHJ1 = 1
												rdfl.IdJobCHJ2 = rdfl.IdJob
												rdfl.IdJobCHJ3 = 1
											Case cEnum.ExModifier.Job3
												rdfl.IdJobCHJ1 = 1
												rdfl.IdJobCHJ2 = 1
												rdfl.IdJobCHJ3 = rdfl.IdJob
										End Select
										' _isExpanded is raised only while this one line is
										' written, and only when Blank One JobPy is on; it is
										' lowered again right after.
										If _isDetailIncluded Then
											_isExpanded = True
										End If
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PyHeaderColumns
											If intCol = PyHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rdfl)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
										_isExpanded = False
										dctTotal = 0
										dctHours = 0
									End If
								Case Else
									' No Break
									' Export one item at a time
									For Each rd In _sortItems
										' NoBreakdown and unconfigured items: each queued row of
										' this item becomes its own line. Employee detail stays
										' on, because NoEmInfo is not changed here.
										If acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family Then
											intCol = 0
											strTmp = Delimiter
											If IsFixedWidth Then
												LineBuffer = New System.Text.StringBuilder
												LineBuffer.Length = LineWidth
											End If
											For Each strHelper In PyHeaderColumns
												If intCol = PyHeaderColumns.Count - 1 Then
													Delimiter = ""
												End If
												' When the item goes to one account, the row's IdJob
												' and title are replaced from the per-item account
												' setting before each column. The same keys are used
												' as in ObjectAsColumn. In Job1 mode a net pay row
												' keeps its IdJob, because that branch assigns
												' nothing.
												If blnEmAcctOneJob Then
													strPyItemNumber = CInt(rd.Family) & ":" & rd.CoId
													Select Case _expandMode
														Case cEnum.ExModifier.Department
															Select Case rd.Family
																Case cEnum.ExFamily.NetPay
																	rd.IdJob = CInt(ConfigStore.ReadSetting("Dp NetPay PyAcct", "1"))
																Case Else
																	rd.IdJob = CInt(ConfigStore.ReadSetting("DpAcctPy:" & strPyItemNumber, "1"))
															End Select
															rd.JobTitle = Reports.JobRecord.GetTitle(rd.IdJob, cEnum.JobType.Department)
														Case cEnum.ExModifier.Job1
															Select Case rd.Family
																Case cEnum.ExFamily.NetPay
																Case Else
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J1AcctPy:" & strPyItemNumber, "1"))
															End Select
															rd.JobTitle = Reports.JobRecord.GetTitle(rd.IdJob, cEnum.JobType.Job1)
															rd.IdJobCHJ1 = rd.IdJob
														Case cEnum.ExModifier.Job2
															Select Case rd.Family
																Case cEnum.ExFamily.NetPay
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J2 NetPay PyAcct", "1"))
																Case Else
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J2AcctPy:" & strPyItemNumber, "1"))
															End Select
															rd.JobTitle = Reports.JobRecord.GetTitle(rd.IdJob, cEnum.JobType.Job2)
															rd.IdJobCHJ2 = rd.IdJob
														Case cEnum.ExModifier.Job3
															Select Case rd.Family
																Case cEnum.ExFamily.NetPay
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J3 NetPay PyAcct", "1"))
																Case Else
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J3AcctPy:" & strPyItemNumber, "1"))
															End Select
															rd.JobTitle = Reports.JobRecord.GetTitle(rd.IdJob, cEnum.JobType.Job3)
															rd.IdJobCHJ3 = rd.IdJob
													End Select
													' Column specs are split on colons. For a spec whose
													' first part is 10, the job levels other than the
													' _expandMode one are set to 1 for that column only
													' and restored afterwards, so the remaining columns
													' see the row's own levels. A first part that is not
													' a whole number makes CInt throw, which ends the
													' export in the Catch block.
													strParts = strHelper.Split(":"c)
													If CInt(strParts(0)) = 10 Then
														intSavedJ1 = rd.IdJobCHJ1
														intSavedJ2 = rd.IdJobCHJ2
														intSavedJ3 = rd.IdJobCHJ3
														Select Case _expandMode
															Case cEnum.ExModifier.Department
																rd.IdJobCHJ1 = 1
																rd.IdJobCHJ2 = 1
																rd.IdJobCHJ3 = 1
															Case cEnum.ExModifier.Job1
																rd.IdJobCHJ2 = 1
																rd.IdJobCHJ3 = 1
															Case cEnum.ExModifier.Job2
																rd.IdJobCHJ1 = 1
																rd.IdJobCHJ3 = 1
															Case cEnum.ExModifier.Job3
																rd.IdJobCHJ1 = 1
																rd.IdJobCHJ2 = 1
														End Select
														WriteExportField(strHelper, rd)
														rd.IdJobCHJ1 = intSavedJ1
														rd.IdJobCHJ2 = intSavedJ2
														rd.IdJobCHJ3 = intSavedJ3
													Else
														WriteExportField(strHelper, rd)
													End If
												Else
													WriteExportField(strHelper, rd)
												End If
												intCol = intCol + 1
											Next
											Delimiter = strTmp
											If IsFixedWidth Then
												LineBuffer.Length = LineWidth 'Increase null-padded.
												OutputWriter.WriteLine(LineBuffer)
											Else
												OutputWriter.WriteLine()
											End If
										End If
									Next
							End Select
						Next

						'------------------------------------------------------Adjust each
						If adjustMode = cEnum.ppExpandExport.AdjustEach Then
							' One extra progress step covers the adjustment lines; this is one of
							' the two spare steps counted in the progress total.
							irc = irc + 1
							Reports.AppState.MainForm.ProgressUpdate(irc, "")

							' The AdjustEach rows queued in _sortItems are written after the
							' account pass, each as its own line: first all rows whose family
							' value is 500.
							For Each rd In _sortItems
								If Not 500 = CInt(rd.Family) Then
									Continue For
								End If
								intCol = 0
								strTmp = Delimiter
								If IsFixedWidth Then
									LineBuffer = New System.Text.StringBuilder
									LineBuffer.Length = LineWidth
								End If
								For Each strHelper In PyHeaderColumns
									If intCol = PyHeaderColumns.Count - 1 Then
										Delimiter = ""
									End If
									WriteExportField(strHelper, rd)
									intCol = intCol + 1
								Next
								Delimiter = strTmp
								If IsFixedWidth Then
									LineBuffer.Length = LineWidth 'Increase null-padded.
									OutputWriter.WriteLine(LineBuffer)
								Else
									OutputWriter.WriteLine()
								End If
							Next

							' Then all rows whose family value is 501, so these lines form two
							' blocks at the end of the payroll section.
							For Each rd In _sortItems
								If Not 501 = CInt(rd.Family) Then
									Continue For
								End If
								intCol = 0
								strTmp = Delimiter
								If IsFixedWidth Then
									LineBuffer = New System.Text.StringBuilder
									LineBuffer.Length = LineWidth
								End If
								For Each strHelper In PyHeaderColumns
									If intCol = PyHeaderColumns.Count - 1 Then
										Delimiter = ""
									End If
									WriteExportField(strHelper, rd)
									intCol = intCol + 1
								Next
								Delimiter = strTmp
								If IsFixedWidth Then
									LineBuffer.Length = LineWidth 'Increase null-padded.
									OutputWriter.WriteLine(LineBuffer)
								Else
									OutputWriter.WriteLine()
								End If
							Next
						End If
					End If
					'------------------------------------------------------Adjust total
					If adjustMode = cEnum.ppExpandExport.AdjustTotal Then
						' This is an adjustment for the export, not for each breakout
						If dctGrossSum <> dctTaxSum Then
							' AdjustTotal writes at most two lines after the section, in detail as
							' well as Summary mode. The rounding figure is the tax sum minus the
							' gross sum. Example: gross 5000.00, tax 4999.98 and discount 5000.00
							' give -0.02.
							dctRndAdjustment = dctGrossSum - dctTaxSum
							dctRndAdjustment = dctRndAdjustment * -1
						End If
						' The Adjustment line is gross sum minus discount sum plus the rounding
						' figure, which is -0.02 in the example above. It is skipped only when
						' gross equals discount and the rounding figure is 0.
						If dctGrossSum <> dctDiscountSum OrElse dctRndAdjustment <> 0 Then
							' The fields are set on rd as last used. The check number and pay date
							' come from the last check the loop loaded, and NoEmInfo is True
							' because the line covers many employees.
							rd.ItemTitle = "Adjustment for Rounding"
							rd.CoId = 1
							rd.Amount = dctGrossSum - dctDiscountSum + dctRndAdjustment
							rd.JobTitle = strAdjAcctPy
							rd.IdJob = intAdjAcctPy
							rd.Family = cEnum.ExFamily.Adjustment
							rd.Category = cEnum.ExCategory.Payroll
							Select Case _expandMode
								Case cEnum.ExModifier.Job1
									rd.IdJobCHJ1 = rd.IdJob
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
								Case cEnum.ExModifier.Job2
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = rd.IdJob
									rd.IdJobCHJ3 = 1
								Case cEnum.ExModifier.Job3
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = rd.IdJob
								Case Else
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
							End Select
							rd.CheckNumber = strCheckNumber
							rd.PayDate = py.PayDate
							rd.NoEmInfo = True
							dctRndAdjustment = 0
							intCol = 0
							strTmp = Delimiter
							If IsFixedWidth Then
								LineBuffer = New System.Text.StringBuilder
								LineBuffer.Length = LineWidth
							End If
							For Each strHelper In PyHeaderColumns
								If intCol = PyHeaderColumns.Count - 1 Then
									Delimiter = ""
								End If
								WriteExportField(strHelper, rd)
								intCol = intCol + 1
							Next
							Delimiter = strTmp
							If IsFixedWidth Then
								LineBuffer.Length = LineWidth 'Increase null-padded.
								OutputWriter.WriteLine(LineBuffer)
							Else
								OutputWriter.WriteLine()
							End If
						End If
						' The credit line is the tax sum minus the job amount sum. Example:
						' 4999.98 against 4999.95 allocated gives 0.03 on the adjustment account.
						If dctTaxSum <> dctJobAmountSum Then
							rd.ItemTitle = "Adjustment for Rounding"
							rd.CoId = 1
							rd.Amount = dctTaxSum - dctJobAmountSum
							rd.JobTitle = strAdjAcctPy
							rd.IdJob = intAdjAcctPy
							rd.Family = cEnum.ExFamily.AdjustmentCredit
							rd.Category = cEnum.ExCategory.Payroll
							Select Case _expandMode
								Case cEnum.ExModifier.Job1
									rd.IdJobCHJ1 = rd.IdJob
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
								Case cEnum.ExModifier.Job2
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = rd.IdJob
									rd.IdJobCHJ3 = 1
								Case cEnum.ExModifier.Job3
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = rd.IdJob
								Case Else
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
							End Select
							rd.CheckNumber = strCheckNumber
							rd.PayDate = py.PayDate
							rd.NoEmInfo = True
							intCol = 0
							strTmp = Delimiter
							If IsFixedWidth Then
								LineBuffer = New System.Text.StringBuilder
								LineBuffer.Length = LineWidth
							End If
							For Each strHelper In PyHeaderColumns
								If intCol = PyHeaderColumns.Count - 1 Then
									Delimiter = ""
								End If
								WriteExportField(strHelper, rd)
								intCol = intCol + 1
							Next
							Delimiter = strTmp
							If IsFixedWidth Then
								LineBuffer.Length = LineWidth 'Increase null-padded.
								OutputWriter.WriteLine(LineBuffer)
							Else
								OutputWriter.WriteLine()
							End If
						End If
					End If
				End If
			Else
				' With payroll switched off, IsPyActive is set False explicitly and no payroll
				' header or line is written.
				_logType.IsPyActive = False
			End If
			' Ends the progress bar for payroll. This call runs even when the section was off, as
			' do the calls after the other sections.
			Reports.AppState.MainForm.ProgressEnd()

			'----------------Payroll Tax Deposits-------------------------
			If CBool(profile.ReadSetting("Include Tax Deposits", "0")) Then
				' fIs1stLoop becomes False once any payment section runs. The missing-account
				' message then leaves out the export type.
				fIs1stLoop = False
				_logType.IsPmtTaxActive = True
				' The header flag is read again. Each section that runs writes its own header line
				' when Include Header is on, so one file can hold several header lines.
				blnIncludeHeader = CBool(ConfigStore.ReadSetting("Include Header", "0"))
				If blnIncludeHeader Then
					intCol = 0
					strTmp = Delimiter
					If IsFixedWidth Then
						LineBuffer = New System.Text.StringBuilder
						LineBuffer.Length = LineWidth
					End If
					For Each strHelper In PyHeaderColumns
						If intCol = PyHeaderColumns.Count - 1 Then
							Delimiter = ""
						End If
						WriteColumnHeader(strHelper)
						intCol = intCol + 1
					Next
					Delimiter = strTmp
					If IsFixedWidth Then
						LineBuffer.Length = LineWidth 'Increase null-padded.
						OutputWriter.WriteLine(LineBuffer)
					Else
						OutputWriter.WriteLine()
					End If
				End If

				' Selects the payment ids dated in the inclusive range whose deposit record has
				' TaxDed equal to the Tax kind. No ORDER BY is given, so lines follow the order
				' the database returns.
				If idCkAct = 0 Then 'No account selection:
					cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON " & "aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(dateStart) & "# AND " & "#" & cGen.SqlDate(dateEnd) & "# AND aCoDpo.TaxDed = " & CStr(cEnum.TaxDeductionKind.Tax)
				Else 'Select checking account
					cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON " & "aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(dateStart) & "# AND " & "#" & cGen.SqlDate(dateEnd) & "# AND aPmt.IdCkAct = " & idCkAct & " AND " & "aCoDpo.TaxDed = " & CStr(cEnum.TaxDeductionKind.Tax)
				End If

				da = New OleDbDataAdapter
				da.SelectCommand = cmd
				'Load table records
				dt = New DataTable
				da.Fill(dt)

				' The progress total is simply the number of deposits, because deposits have no
				' summary pass.
				Reports.AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", dt.Rows.Count)
				irc = 0
				For Each dr In dt.Rows
					irc = irc + 1
					Reports.AppState.MainForm.ProgressUpdate(irc, "")
					' Deposits follow the same skip, reverse and check-number rules as checks,
					' counted in the PmtTax fields.
					dep = New Reports.TaxDeposit(CInt(dr.Item("Id")), True)
					If blnInclAllItems Then
						If dep.Status = cEnum.Status.Active Then
							If cGen.BitCheck(dep.Switches, 2) Then
								dep.Switches = cGen.BitReset(dep.Switches, 2)
							End If
						End If
					End If
					If Not cGen.BitCheck(dep.Switches, 2) Then
						If dep.Status = cEnum.Status.Active Or blnReverseItems Then
							Select Case dep.Status
								Case cEnum.Status.Active
									_logType.PmtTaxCount = _logType.PmtTaxCount + 1
									iSumCpy = 1
								Case Else
									_logType.PmtTaxReversed = _logType.PmtTaxReversed + 1
									iSumCpy = -1
							End Select
							' The deposit record supplies the payee name written on every line of
							' this payment.
							dpo = New Reports.DpoRecord(dep.IdCoDpo)
							Select Case strCheckNumberOption
								Case "Existing"
									If dep.CheckNumber < 0 Then
										strCheckNumber = "0"
									Else
										strCheckNumber = CStr(dep.CheckNumber)
									End If
								Case "To Be Printed"
									strCheckNumber = "PRINT"
								Case Else
									strCheckNumber = CStr(intNextCheckNumbers(dep.IdCkAct))
									dep.CheckNumber = intNextCheckNumbers(dep.IdCkAct)
									dep.UpdateCheckNumber()
									intNextCheckNumbers(dep.IdCkAct) += 1
							End Select

							' Deposits are always written in detail, with no summary and no
							' adjustment. Each nonzero line gives a PmtLine row, then one Deposit
							' Amount row carries the signed payment, and then each nonzero refund
							' line gives a PmtRefund row. All use job Id 1 titled <None> and no
							' employee data.
							For Each dpLine In dep.LineAL
								If dpLine.Amount <> 0 Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = dpLine.Title
									rd.CoId = dpLine.IdCoDpoLine
									rd.Amount = dpLine.Amount * iSumCpy
									rd.JobTitle = "<None>"
									rd.IdJob = 1
									rd.Family = cEnum.ExFamily.PmtLine
									rd.Category = cEnum.ExCategory.TaxPayment
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
									rd.NoEmInfo = True
									rd.SummaryByJob = True
									rd.CheckNumber = strCheckNumber
									rd.PayDate = dep.DateOfPayment
									rd.PayeeName = dpo.Payee
									intCol = 0
									strTmp = Delimiter
									If IsFixedWidth Then
										LineBuffer = New System.Text.StringBuilder
										LineBuffer.Length = LineWidth
									End If
									For Each strHelper In PyHeaderColumns
										If intCol = PyHeaderColumns.Count - 1 Then
											Delimiter = ""
										End If
										WriteExportField(strHelper, rd)
										intCol = intCol + 1
									Next
									Delimiter = strTmp
									If IsFixedWidth Then
										LineBuffer.Length = LineWidth 'Increase null-padded.
										OutputWriter.WriteLine(LineBuffer)
									Else
										OutputWriter.WriteLine()
									End If
								End If
							Next

							' The total row uses the deposit record's Id as CoId and the signed
							' PaymentAmount, so a reversed deposit writes a negative total.
							rd = New clsEx_Expand.RowDataType
							rd.ItemTitle = "Deposit Amount"
							rd.CoId = dep.IdCoDpo
							rd.Amount = dep.PaymentAmount * iSumCpy
							rd.JobTitle = "<None>"
							rd.IdJob = 1
							rd.Family = cEnum.ExFamily.PmtTotal
							rd.Category = cEnum.ExCategory.TaxPayment
							rd.IdJobCHJ1 = 1
							rd.IdJobCHJ2 = 1
							rd.IdJobCHJ3 = 1
							rd.NoEmInfo = True
							rd.SummaryByJob = True
							rd.CheckNumber = strCheckNumber
							rd.PayDate = dep.DateOfPayment
							rd.PayeeName = dpo.Payee
							intCol = 0
							strTmp = Delimiter
							If IsFixedWidth Then
								LineBuffer = New System.Text.StringBuilder
								LineBuffer.Length = LineWidth
							End If
							For Each strHelper In PyHeaderColumns
								If intCol = PyHeaderColumns.Count - 1 Then
									Delimiter = ""
								End If
								WriteExportField(strHelper, rd)
								intCol = intCol + 1
							Next
							Delimiter = strTmp
							If IsFixedWidth Then
								LineBuffer.Length = LineWidth 'Increase null-padded.
								OutputWriter.WriteLine(LineBuffer)
							Else
								OutputWriter.WriteLine()
							End If

							For Each dpLine In dep.LineAL
								' A refund line is written twice: once above as a PmtLine row and
								' here again as a PmtRefund row. With And both conditions are
								' always evaluated.
								If dpLine.Amount <> 0 And dpLine.IsRefund Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = dpLine.Title
									rd.CoId = dpLine.IdCoDpoLine
									rd.Amount = dpLine.Amount * iSumCpy
									rd.JobTitle = "<None>"
									rd.IdJob = 1
									rd.Family = cEnum.ExFamily.PmtRefund
									rd.Category = cEnum.ExCategory.TaxPayment
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
									rd.NoEmInfo = True
									rd.SummaryByJob = True
									rd.CheckNumber = strCheckNumber
									rd.PayDate = dep.DateOfPayment
									rd.PayeeName = dpo.Payee
									intCol = 0
									strTmp = Delimiter
									If IsFixedWidth Then
										LineBuffer = New System.Text.StringBuilder
										LineBuffer.Length = LineWidth
									End If
									For Each strHelper In PyHeaderColumns
										If intCol = PyHeaderColumns.Count - 1 Then
											Delimiter = ""
										End If
										WriteExportField(strHelper, rd)
										intCol = intCol + 1
									Next
									Delimiter = strTmp
									If IsFixedWidth Then
										LineBuffer.Length = LineWidth 'Increase null-padded.
										OutputWriter.WriteLine(LineBuffer)
									Else
										OutputWriter.WriteLine()
									End If
								End If
							Next

							' Listed for marking only after its lines are written; the marking
							' itself waits for the end of the run.
							exportedDep.Add(dep)
						End If

					ElseIf dep.Status = cEnum.Status.Active Then
						' As with checks, only active items that carry bit 2 are counted as
						' skipped.
						_logType.PmtTaxSkipped = _logType.PmtTaxSkipped + 1
					End If
				Next
			End If
			Reports.AppState.MainForm.ProgressEnd()

			'------------------Deduction Payments----------------------------------
			If CBool(profile.ReadSetting("Include Deduction Payments", "0")) Then
				' Deduction payments mirror tax deposits, with TaxDed set to the Deduction kind,
				' the PmtDed counters and the DeductionPayment category. Their header uses the
				' Include Header value as last read.
				_logType.IsPmtDedActive = True
				fIs1stLoop = False
				If blnIncludeHeader Then
					intCol = 0
					strTmp = Delimiter
					If IsFixedWidth Then
						LineBuffer = New System.Text.StringBuilder
						LineBuffer.Length = LineWidth
					End If
					For Each strHelper In PyHeaderColumns
						If intCol = PyHeaderColumns.Count - 1 Then
							Delimiter = ""
						End If
						WriteColumnHeader(strHelper)
						intCol = intCol + 1
					Next
					Delimiter = strTmp
					If IsFixedWidth Then
						LineBuffer.Length = LineWidth 'Increase null-padded.
						OutputWriter.WriteLine(LineBuffer)
					Else
						OutputWriter.WriteLine()
					End If
				End If

				' Same query as for tax deposits except for the TaxDed kind, again without an
				' ORDER BY.
				If idCkAct = 0 Then 'No account selection:
					cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON " & "aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(dateStart) & "# AND " & "#" & cGen.SqlDate(dateEnd) & "# AND aCoDpo.TaxDed = " & CStr(cEnum.TaxDeductionKind.Deduction)
				Else 'Select checking account
					cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON " & "aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(dateStart) & "# AND " & "#" & cGen.SqlDate(dateEnd) & "# AND aPmt.IdCkAct = " & idCkAct & " AND " & "aCoDpo.TaxDed = " & CStr(cEnum.TaxDeductionKind.Deduction)
				End If

				da = New OleDbDataAdapter
				da.SelectCommand = cmd
				'Load table records
				dt = New DataTable
				da.Fill(dt)

				Reports.AppState.MainForm.ProgressStart("Exporting Deduction Payment Data:", dt.Rows.Count)
				irc = 0
				For Each dr In dt.Rows
					irc = irc + 1
					Reports.AppState.MainForm.ProgressUpdate(irc, "")

					' The same TaxDeposit class loads deduction payments, and the same rules for
					' bit 2, Reversing and check numbers apply.
					dep = New Reports.TaxDeposit(CInt(dr.Item("Id")), True)
					If blnInclAllItems Then
						If dep.Status = cEnum.Status.Active Then
							If cGen.BitCheck(dep.Switches, 2) Then
								dep.Switches = cGen.BitReset(dep.Switches, 2)
							End If
						End If
					End If
					If Not cGen.BitCheck(dep.Switches, 2) Then
						If dep.Status = cEnum.Status.Active Or blnReverseItems Then
							Select Case dep.Status
								Case cEnum.Status.Active
									_logType.PmtDedCount = _logType.PmtDedCount + 1
									iSumCpy = 1
								Case Else
									_logType.PmtDedReversed = _logType.PmtDedReversed + 1
									iSumCpy = -1
							End Select
							dpo = New Reports.DpoRecord(dep.IdCoDpo)

							Select Case strCheckNumberOption
								Case "Existing"
									If dep.CheckNumber < 0 Then
										strCheckNumber = "0"
									Else
										strCheckNumber = CStr(dep.CheckNumber)
									End If
								Case "To Be Printed"
									strCheckNumber = "PRINT"
								Case Else
									strCheckNumber = CStr(intNextCheckNumbers(dep.IdCkAct))
									dep.CheckNumber = intNextCheckNumbers(dep.IdCkAct)
									dep.UpdateCheckNumber()
									intNextCheckNumbers(dep.IdCkAct) += 1
							End Select

							' Nonzero payment lines first, each signed and with no job or employee
							' data.
							For Each dpLine In dep.LineAL
								If dpLine.Amount <> 0 Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = dpLine.Title
									rd.CoId = dpLine.IdCoDpoLine
									rd.Amount = dpLine.Amount * iSumCpy
									rd.JobTitle = "<None>"
									rd.IdJob = 1
									rd.Family = cEnum.ExFamily.PmtLine
									rd.Category = cEnum.ExCategory.DeductionPayment
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
									rd.NoEmInfo = True
									rd.SummaryByJob = True
									rd.CheckNumber = strCheckNumber
									rd.PayDate = dep.DateOfPayment
									rd.PayeeName = dpo.Payee
									intCol = 0
									strTmp = Delimiter
									If IsFixedWidth Then
										LineBuffer = New System.Text.StringBuilder
										LineBuffer.Length = LineWidth
									End If
									For Each strHelper In PyHeaderColumns
										If intCol = PyHeaderColumns.Count - 1 Then
											Delimiter = ""
										End If
										WriteExportField(strHelper, rd)
										intCol = intCol + 1
									Next
									Delimiter = strTmp
									If IsFixedWidth Then
										LineBuffer.Length = LineWidth 'Increase null-padded.
										OutputWriter.WriteLine(LineBuffer)
									Else
										OutputWriter.WriteLine()
									End If
								End If
							Next

							' Then the signed payment total, on the payment record's Id.
							rd = New clsEx_Expand.RowDataType
							rd.ItemTitle = "Deposit Amount"
							rd.CoId = dep.IdCoDpo
							rd.Amount = dep.PaymentAmount * iSumCpy
							rd.JobTitle = "<None>"
							rd.IdJob = 1
							rd.Family = cEnum.ExFamily.PmtTotal
							rd.Category = cEnum.ExCategory.DeductionPayment
							rd.IdJobCHJ1 = 1
							rd.IdJobCHJ2 = 1
							rd.IdJobCHJ3 = 1
							rd.NoEmInfo = True
							rd.SummaryByJob = True
							rd.CheckNumber = strCheckNumber
							rd.PayDate = dep.DateOfPayment
							rd.PayeeName = dpo.Payee
							intCol = 0
							strTmp = Delimiter
							If IsFixedWidth Then
								LineBuffer = New System.Text.StringBuilder
								LineBuffer.Length = LineWidth
							End If
							For Each strHelper In PyHeaderColumns
								If intCol = PyHeaderColumns.Count - 1 Then
									Delimiter = ""
								End If
								WriteExportField(strHelper, rd)
								intCol = intCol + 1
							Next
							Delimiter = strTmp
							If IsFixedWidth Then
								LineBuffer.Length = LineWidth 'Increase null-padded.
								OutputWriter.WriteLine(LineBuffer)
							Else
								OutputWriter.WriteLine()
							End If

							' Refund lines again as PmtRefund rows, after the total, exactly as
							' for tax deposits.
							For Each dpLine In dep.LineAL
								If dpLine.Amount <> 0 And dpLine.IsRefund Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = dpLine.Title
									rd.CoId = dpLine.IdCoDpoLine
									rd.Amount = dpLine.Amount * iSumCpy
									rd.JobTitle = "<None>"
									rd.IdJob = 1
									rd.Family = cEnum.ExFamily.PmtRefund
									rd.Category = cEnum.ExCategory.DeductionPayment
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
									rd.NoEmInfo = True
									rd.SummaryByJob = True
									rd.CheckNumber = strCheckNumber
									rd.PayDate = dep.DateOfPayment
									rd.PayeeName = dpo.Payee
									intCol = 0
									strTmp = Delimiter
									If IsFixedWidth Then
										LineBuffer = New System.Text.StringBuilder
										LineBuffer.Length = LineWidth
									End If
									For Each strHelper In PyHeaderColumns
										If intCol = PyHeaderColumns.Count - 1 Then
											Delimiter = ""
										End If
										WriteExportField(strHelper, rd)
										intCol = intCol + 1
									Next
									Delimiter = strTmp
									If IsFixedWidth Then
										LineBuffer.Length = LineWidth 'Increase null-padded.
										OutputWriter.WriteLine(LineBuffer)
									Else
										OutputWriter.WriteLine()
									End If
								End If
							Next
							' Queued for marking with the tax deposits in the same list.
							exportedDep.Add(dep)
						End If

					ElseIf dep.Status = cEnum.Status.Active Then
						_logType.PmtDedSkipped = _logType.PmtDedSkipped + 1
					End If
				Next
			End If
			Reports.AppState.MainForm.ProgressEnd()

			'===========================FORM 1099 =======================
			If CBool(profile.ReadSetting("Include Form 1099", "0")) Then
				' Form 1099 section: the shared layout, marker, adjustment and mode fields switch
				' to their Pa settings and keep those values for the rest of the run. _exportLog,
				' _rowIndex and _expandMode from the payroll setup are kept, so the breakouts and
				' account tables stay the same.
				_logType.IsPaActive = True
				IncludeEmRcOne = False
				IncludeEmRcTwo = True
				' _calcInfoList is reloaded for the Form 1099 category before any payment is
				' expanded.
				_calcInfoList.Clear()
				LoadCalcInfo(cEnum.ExCategory.Form1099)

				_isDetailIncluded = CBool(ConfigStore.ReadSetting("Blank One JobPa", "0"))
				_previousExportMode = CType(ConfigStore.ReadSetting("Export No Jobs AsPa", CStr(700)), cEnum.ppExpandExport)
				_previousExportPath = ConfigStore.ReadSetting("Export No Jobs TextPa", "")
				' 1099 rows are queued in _filterItems, which is cleared here. _sortItems keeps
				' whatever payroll left in it and is not read again.
				_filterItems.Clear()
				sortMode = CType(ConfigStore.ReadSetting("Sort ItemsPa", CStr(400)), cEnum.ppExpandExport)
				_expandExportMode = CType(ConfigStore.ReadSetting("Sort ItemsPa", CStr(400)), cEnum.ppExpandExport)
				blnAllocNetPay = CBool(ConfigStore.ReadSetting("Allocate Net PayPa", "0"))

				_exportPrefix = ConfigStore.ReadSetting("AssignOnePa", CStr(3) & ",1:")
				_exportSuffix = ConfigStore.ReadSetting("OneJobPa", "")
				_exportExtension = ConfigStore.ReadSetting("MultiJobPa", "")
				' IsJobCostingMode reads a different setting name here than in payroll.
				IsJobCostingMode = CBool(ConfigStore.ReadSetting("No Allocation TaxesPa", "0"))

				' The sums are zeroed, so a total adjustment covers only 1099 payments.
				dctTaxSum = 0
				dctGrossSum = 0
				dctJobAmountSum = 0
				dctDiscountSum = 0
				'----------------------Header Counter----------------------
				MaxColumnIndex = CInt(ConfigStore.ReadSetting("Header CounterPa", "-1"))
				' Same -1 rule as for payroll, after which BuildPaHeaders runs and the lines below
				' walk PaHeaderColumns.
				If MaxColumnIndex = -1 Then
					MaxColumnIndex = 7
					IsHeaderRow = True
				End If
				BuildPaHeaders()

				' The start and end record texts are replaced with the Pa versions.
				_errorText = ConfigStore.ReadSetting("Start of RecordPa", "SOR")
				_statusMessage = ConfigStore.ReadSetting("End of RecordPa", "EOR")

				Select Case _expandMode
					Case cEnum.ExModifier.Department
						strExportType = "department"
					Case cEnum.ExModifier.Job1
						strExportType = "job code"
					Case cEnum.ExModifier.Job2
						strExportType = "job class"
					Case cEnum.ExModifier.Job3
						strExportType = "job category"
				End Select

				'---------------------Define Date -------------------------------
				'Convert Value from settings (obtained from combobox) to a date format string:
				Select Case CInt(ConfigStore.ReadSetting("Date FormatPa", "1"))
					Case 4
						_exportPath = "yyyyMMdd"
					Case 3
						_exportPath = "yyyy/MM/dd"
					Case 2
						_exportPath = "MM-dd-yyyy"
					Case 0
						_exportPath = "MM/dd/yy"
					Case Else
						_exportPath = "MM/dd/yyyy"
				End Select
				'--------------------Define Name Format VAR --------------------------
				_exportFormatName = CType(ConfigStore.ReadSetting("Name FormatPa", CStr(23)), cEnum.FormatName)
				'--------------------Define Quote VAR --------------------------
				If CBool(ConfigStore.ReadSetting("QuotesPa", "1")) Then
					QuoteMark = Chr(34)
				Else
					QuoteMark = ""
				End If
				Select Case CInt(ConfigStore.ReadSetting("DelimiterPa", CStr(500)))
					Case 501
						Delimiter = vbTab
					Case 500
						Delimiter = ","
					Case 502
						Delimiter = ";"
					Case 503
						Delimiter = " "
					Case 505
						Delimiter = ConfigStore.ReadSetting("OtherDelPa", "")
					Case Else
						Delimiter = ""
				End Select
				'----------------------Fixed Width Options----------------------
				IsFixedWidth = CBool(ConfigStore.ReadSetting("Use Fixed Width FilePa", "0"))
				' Fixed-width options are re-read with the same +1 rule for the three maximum
				' lengths.
				LineWidth = CInt(ConfigStore.ReadSetting("Max Record LengthPa", "1"))
				_lineCount = 0
				_isLastPage = CBool(ConfigStore.ReadSetting("No Carry OverPa", "0"))
				_isPrinting = CBool(ConfigStore.ReadSetting("Align Right AmtPa", "0"))
				_isPreviewing = CBool(ConfigStore.ReadSetting("Align Right HoursPa", "0"))
				_isRedrawn = CBool(ConfigStore.ReadSetting("Align Right RatesPa", "0"))
				_pageWidth = CInt(ConfigStore.ReadSetting("Max Amt LengthPa", "11")) + 1
				_pageHeight = CInt(ConfigStore.ReadSetting("Max Hour LengthPa", "11")) + 1
				_pageMargin = CInt(ConfigStore.ReadSetting("Max Rate LengthPa", "11")) + 1
				' As in payroll, any non-empty delimiter turns fixed width off.
				If IsFixedWidth And Delimiter <> "" Then
					IsFixedWidth = False
				End If
				adjustMode = CType(ConfigStore.ReadSetting("Include AdjustmentsPa", CStr(602)), cEnum.ppExpandExport)

				' blnIncludeHeader is not re-read here, so it holds the value from the last read
				' of the Include Header setting.
				If blnIncludeHeader Then
					intCol = 0
					strTmp = Delimiter
					If IsFixedWidth Then
						LineBuffer = New System.Text.StringBuilder
						LineBuffer.Length = LineWidth
					End If
					For Each strHelper In PaHeaderColumns
						If intCol = PaHeaderColumns.Count - 1 Then
							Delimiter = ""
						End If
						WriteColumnHeader(strHelper)
						intCol = intCol + 1
					Next
					Delimiter = strTmp
					If IsFixedWidth Then
						LineBuffer.Length = LineWidth 'Increase null-padded.
						OutputWriter.WriteLine(LineBuffer)
					Else
						OutputWriter.WriteLine()
					End If
				End If

				' The Pa adjustment and net pay accounts are looked up the same way as for
				' payroll, with an unknown Id giving an empty title.
				intAdjAcctPa = 0
				intNPAcctPa = 0
				Select Case _expandMode
					Case cEnum.ExModifier.Department
						intAdjAcctPa = CInt(ConfigStore.ReadSetting("Dp Adjust PaAcct", "1"))
						intNPAcctPa = CInt(ConfigStore.ReadSetting("Dp NetPay PaAcct", "1"))
						strSQL = "SELECT Title FROM aDp WHERE Id = " & (intAdjAcctPa)
					Case cEnum.ExModifier.Job1
						intAdjAcctPa = CInt(ConfigStore.ReadSetting("J1 Adjust PaAcct", "1"))
						intNPAcctPa = CInt(ConfigStore.ReadSetting("J1 NetPay PaAcct", "1"))
						strSQL = "SELECT Title FROM aJ1 WHERE Id = " & (intAdjAcctPa)
					Case cEnum.ExModifier.Job2
						intAdjAcctPa = CInt(ConfigStore.ReadSetting("J2 Adjust PaAcct", "1"))
						intNPAcctPa = CInt(ConfigStore.ReadSetting("J2 NetPay PaAcct", "1"))
						strSQL = "SELECT Title FROM aJ2 WHERE Id = " & (intAdjAcctPa)
					Case cEnum.ExModifier.Job3
						intAdjAcctPa = CInt(ConfigStore.ReadSetting("J3 Adjust PaAcct", "1"))
						intNPAcctPa = CInt(ConfigStore.ReadSetting("J3 NetPay PaAcct", "1"))
						strSQL = "SELECT Title FROM aJ3 WHERE Id = " & (intAdjAcctPa)
				End Select
				'--------------------- Substitute Account ---------------------------
				cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
				If IsNothing(cmd.ExecuteScalar) Then
					strAdjAcctPa = ""
				Else
					strAdjAcctPa = CStr(cmd.ExecuteScalar)
				End If
				Select Case _expandMode
					Case cEnum.ExModifier.Department
						strSQL = "SELECT Title FROM aDp WHERE Id = " & (intNPAcctPa)
					Case cEnum.ExModifier.Job1
						strSQL = "SELECT Title FROM aJ1 WHERE Id = " & (intNPAcctPa)
					Case cEnum.ExModifier.Job2
						strSQL = "SELECT Title FROM aJ2 WHERE Id = " & (intNPAcctPa)
					Case cEnum.ExModifier.Job3
						strSQL = "SELECT Title FROM aJ3 WHERE Id = " & (intNPAcctPa)
				End Select
				'--------------------- Substitute Account ---------------------------
				cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
				If IsNothing(cmd.ExecuteScalar) Then
					strNPacctPa = ""
				Else
					strNPacctPa = CStr(cmd.ExecuteScalar)
				End If

				' Selects the payments to recipients dated in range, ordered by pay date and then
				' by recipient list position.
				If idCkAct = 0 Then 'No account selection:
					cmd.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN #" & cGen.SqlDate(dateStart) & "# AND " & "#" & cGen.SqlDate(dateEnd) & "# ORDER BY aPa.PayDate, aRc.ListPosition"
				Else 'Select checking account
					cmd.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN #" & cGen.SqlDate(dateStart) & "# AND " & "#" & cGen.SqlDate(dateEnd) & "# AND aPa.IdCkAct = " & idCkAct & " ORDER BY aPa.PayDate, aRc.ListPosition"
				End If
				'Open and load data set with Form 1099 item ids.
				da = New OleDbDataAdapter
				da.SelectCommand = cmd
				'Load table records
				dt = New DataTable
				da.Fill(dt)

				' In detail mode one extra step is counted for the final total-adjustment step,
				' which in this section advances the bar even in detail mode.
				If sortMode = cEnum.ppExpandExport.Summary Then
					exportModifier = CType(ConfigStore.ReadSetting("Export Data", CStr(1)), cEnum.ExModifier)
					ConfigStore.LoadCategoryAccounts(cEnum.ExCategory.Form1099, exportModifier)
					irc = ConfigStore.PaAccountList.Count + dt.Rows.Count + 2
				Else
					irc = dt.Rows.Count + 1
				End If
				Reports.AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", irc)
				irc = 0
				'Loop thru pay data table of ids and obtain each object's values
				For Each dr In dt.Rows
					irc = irc + 1
					Reports.AppState.MainForm.ProgressUpdate(irc, "")

					' Each payment is loaded by Id, and the same bit 2, Include All Items and
					' Reversing rules follow.
					payRec = New Reports.PayRecord(CInt(dr("Id")), False)

					If blnInclAllItems Then
						If payRec.Status = cEnum.Status.Active Then
							If cGen.BitCheck(payRec.Switches, 2) Then
								payRec.Switches = cGen.BitReset(payRec.Switches, 2)
							End If
						End If
					End If
					If Not cGen.BitCheck(payRec.Switches, 2) Then
						If payRec.Status = cEnum.Status.Active Or blnReverseItems Then
							Select Case payRec.Status
								Case cEnum.Status.Active
									_logType.PaCount = _logType.PaCount + 1
									iSumCpy = 1
								Case Else
									_logType.PaReversed = _logType.PaReversed + 1
									iSumCpy = -1
							End Select

							' The recipient is loaded once per payment and stamped on every row of
							' that payment.
							rcp = New Reports.Recipient(payRec.IdRc)
							Select Case strCheckNumberOption
								Case "Existing"
									If payRec.CheckNumber < 0 Then
										strCheckNumber = "0"
									Else
										strCheckNumber = CStr(payRec.CheckNumber)
									End If
								Case "To Be Printed"
									strCheckNumber = "PRINT"
								Case Else
									strCheckNumber = CStr(intNextCheckNumbers(payRec.IdCkAct))
									payRec.CheckNumber = intNextCheckNumbers(payRec.IdCkAct)
									payRec.UpdateCheckNumber()
									intNextCheckNumbers(payRec.IdCkAct) += 1
							End Select

							' More than one job uses AddCompanyRowsPerJob, exactly one uses
							' AddSingleJobCompanyRows, and none or not by job uses AddCompanyRows;
							' AddTaxRows always follows. Only three lists are read below, with
							' families RcPayment, RcWithholding and Summary.
							If payRec.PayByJob Then
								payRec.LoadJobs(False)
								If payRec.Jobs.Count > 1 Then
									AddCompanyRowsPerJob(payRec, iSumCpy)
									AddTaxRows(payRec, iSumCpy)
								ElseIf payRec.Jobs.Count = 0 Then
									AddCompanyRows(payRec, iSumCpy)
									AddTaxRows(payRec, iSumCpy)
								Else
									AddSingleJobCompanyRows(payRec, iSumCpy)
									AddTaxRows(payRec, iSumCpy)
								End If
							Else
								AddCompanyRows(payRec, iSumCpy)
								AddTaxRows(payRec, iSumCpy)
							End If
							'Break down by payment items types:
							For Each rd In _allRows
								'rd is a structure defined within the class module, and all payment items are
								'stored within this record object.
								If rd.Amount <> 0 Then
									' Rows carry the recipient and payment record in place of
									' employee and check; the Department filter later reads the
									' payment's IdDp.
									rd.Family = cEnum.ExFamily.RcPayment
									rd.Category = cEnum.ExCategory.Form1099
									rd.NoEmInfo = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = payRec.PayDate
									rd.SummaryByJob = False
									rd.Recipient = rcp
									rd.Form1099Data = payRec
									If sortMode = cEnum.ppExpandExport.Summary Then
										_filterItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PaHeaderColumns
											If intCol = PaHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
							Next
							' Cleared after each payment, like the payroll lists.
							_allRows.Clear()
							For Each rd In ExportRows
								'rd is a structure defined within the class module, and all payment items are
								'stored within this record object.
								If rd.Amount <> 0 Then
									rd.Family = cEnum.ExFamily.RcWithholding
									rd.Category = cEnum.ExCategory.Form1099
									rd.NoEmInfo = False
									rd.SummaryByJob = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = payRec.PayDate
									rd.Recipient = rcp
									rd.Form1099Data = payRec
									If sortMode = cEnum.ppExpandExport.Summary Then
										_filterItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PaHeaderColumns
											If intCol = PaHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
							Next
							ExportRows.Clear()
							For Each rd In _footerItems
								'rd is a structure defined within the class module, and all payment items are
								'stored within this record object.
								If rd.Amount <> 0 Then
									rd.Family = cEnum.ExFamily.Summary
									rd.Category = cEnum.ExCategory.Form1099
									rd.SummaryByJob = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = payRec.PayDate
									rd.Recipient = rcp
									rd.Form1099Data = payRec
									rd.NoEmInfo = False
									If sortMode = cEnum.ppExpandExport.Summary Then
										_filterItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PaHeaderColumns
											If intCol = PaHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
							Next
							_footerItems.Clear()
							' Net pay works as in payroll. A zero amount writes nothing; otherwise
							' it is split over JobFactors or sent to the Pa net pay account.
							If payRec.NetPay <> 0 Then
								If blnAllocNetPay Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = "Net Pay"
									rd.CoId = 1
									dctPayrollCredits = CDec(payRec.NetPay * iSumCpy)
									rd.Family = cEnum.ExFamily.NetPay
									rd.Category = cEnum.ExCategory.Form1099
									rd.NoEmInfo = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = payRec.PayDate
									rd.SummaryByJob = False
									' Each share is added to TotalJobAmount, so rounding losses
									' surface in the credit adjustment.
									For Each jb In JobFactors
										If jb.JbFactor <> 0 Then
											rd.IdJob = jb.IdJob
											rd.JobTitle = jb.JobTitle
											'Amount x factor
											rd.Amount = cGen.Round(dctPayrollCredits * jb.JbFactor, cEnum.Round.Nearest)
											TotalJobAmount = TotalJobAmount + rd.Amount
											rd.IdJobCHJ1 = jb.IdJobCHJ1
											rd.IdJobCHJ2 = jb.IdJobCHJ2
											rd.IdJobCHJ3 = jb.IdJobCHJ3
											rd.Recipient = rcp
											rd.Form1099Data = payRec
											If sortMode = cEnum.ppExpandExport.Summary Then
												_filterItems.Add(rd)
											Else
												intCol = 0
												strTmp = Delimiter
												If IsFixedWidth Then
													LineBuffer = New System.Text.StringBuilder
													LineBuffer.Length = LineWidth
												End If
												For Each strHelper In PaHeaderColumns
													If intCol = PaHeaderColumns.Count - 1 Then
														Delimiter = ""
													End If
													WriteExportField(strHelper, rd)
													intCol = intCol + 1
												Next
												Delimiter = strTmp
												If IsFixedWidth Then
													LineBuffer.Length = LineWidth 'Increase null-padded.
													OutputWriter.WriteLine(LineBuffer)
												Else
													OutputWriter.WriteLine()
												End If
											End If
										End If
									Next
								Else
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = "Net Pay"
									rd.CoId = 1
									rd.Amount = CDec(payRec.NetPay * iSumCpy)
									rd.JobTitle = strNPacctPa
									rd.IdJob = intNPAcctPa
									rd.Family = cEnum.ExFamily.NetPay
									rd.Category = cEnum.ExCategory.Form1099
									rd.NoEmInfo = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = payRec.PayDate
									rd.SummaryByJob = False
									rd.Recipient = rcp
									rd.Form1099Data = payRec
									Select Case _expandMode
										Case cEnum.ExModifier.Job1
											rd.IdJobCHJ1 = rd.IdJob
											rd.IdJobCHJ2 = 1
											rd.IdJobCHJ3 = 1
										Case cEnum.ExModifier.Job2
											rd.IdJobCHJ1 = 1
											rd.IdJobCHJ2 = rd.IdJob
											rd.IdJobCHJ3 = 1
										Case cEnum.ExModifier.Job3
											rd.IdJobCHJ1 = 1
											rd.IdJobCHJ2 = 1
											rd.IdJobCHJ3 = rd.IdJob
										Case Else
											rd.IdJobCHJ1 = 1
											rd.IdJobCHJ2 = 1
											rd.IdJobCHJ3 = 1
									End Select
									TotalJobAmount = TotalJobAmount + rd.Amount
									If sortMode = cEnum.ppExpandExport.Summary Then
										_filterItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PaHeaderColumns
											If intCol = PaHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
							End If
							' JobFactors is emptied after each payment for the same reason as
							' after each check.
							JobFactors.Clear()

							' The signed net pay joins TotalTax, and the rounding figure below is
							' derived exactly as for checks.
							TotalTax = TotalTax + (payRec.NetPay * iSumCpy)

							'Compare the totals for each recipient in this payment and adjust to get
							'these totals to balance within each recipient's records.
							If _grossTotal <> TotalTax Then
								dctRndAdjustment = _grossTotal - TotalTax
								dctRndAdjustment = dctRndAdjustment * -1
							End If

							' The AdjustEach lines use the Pa adjustment account and the Form1099
							' category; otherwise the amounts follow the payroll rules and
							' examples.
							If adjustMode = cEnum.ppExpandExport.AdjustEach Then
								If _grossTotal <> _discountAmount OrElse dctRndAdjustment <> 0 Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = "Adjustment for Rounding"
									rd.CoId = 1
									rd.Amount = _grossTotal - _discountAmount + dctRndAdjustment
									rd.JobTitle = strAdjAcctPa
									rd.IdJob = intAdjAcctPa
									rd.Family = cEnum.ExFamily.Adjustment
									rd.Category = cEnum.ExCategory.Form1099
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
									rd.NoEmInfo = False
									rd.SummaryByJob = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = payRec.PayDate
									rd.Recipient = rcp
									rd.Form1099Data = payRec
									If sortMode = cEnum.ppExpandExport.Summary Then
										rd.NoEmInfo = False
										_filterItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PaHeaderColumns
											If intCol = PaHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If
								' The credit line covers net pay not carried by job rows, as for
								' checks.
								If TotalTax <> TotalJobAmount Then
									rd = New clsEx_Expand.RowDataType
									rd.ItemTitle = "Adjustment for Rounding"
									rd.CoId = 1
									rd.Amount = TotalTax - TotalJobAmount
									rd.JobTitle = strAdjAcctPa
									rd.IdJob = intAdjAcctPa
									rd.Family = cEnum.ExFamily.AdjustmentCredit
									rd.Category = cEnum.ExCategory.Form1099
									rd.IdJobCHJ1 = 1
									rd.IdJobCHJ2 = 1
									rd.IdJobCHJ3 = 1
									rd.NoEmInfo = False
									rd.SummaryByJob = False
									rd.CheckNumber = strCheckNumber
									rd.PayDate = payRec.PayDate
									rd.Recipient = rcp
									rd.Form1099Data = payRec
									If sortMode = cEnum.ppExpandExport.Summary Then
										rd.NoEmInfo = False
										_filterItems.Add(rd)
									Else
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										For Each strHelper In PaHeaderColumns
											If intCol = PaHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rd)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
									End If
								End If

							ElseIf adjustMode = cEnum.ppExpandExport.AdjustTotal Then
								'Accumulate for the adjustment written at the end of the summary export
								dctTaxSum = dctTaxSum + TotalTax
								' The running sums feed the single total adjustment after the
								' section.
								dctGrossSum = dctGrossSum + _grossTotal
								dctJobAmountSum = dctJobAmountSum + TotalJobAmount
								dctDiscountSum = dctDiscountSum + _discountAmount
							End If

							' The per-payment totals are reset only after both adjustment branches
							' have read them.
							TotalTax = 0 'Reset to zero for next time through the loop.
							_grossTotal = 0
							TotalJobAmount = 0
							_discountAmount = 0
							dctRndAdjustment = 0
							exportedPayRec.Add(payRec)
						End If
					ElseIf payRec.Status = cEnum.Status.Active Then
						_logType.PaSkipped = _logType.PaSkipped + 1
					End If
				Next
				'----------Form 1099 Summary Export------------------------
				If _logType.PaCount > 0 Or _logType.PaReversed > 0 Then
					' The 1099 summary pass repeats the payroll one over _filterItems and
					' PaAccountList.
					If sortMode = cEnum.ppExpandExport.Summary Then
						'obtain elements for breakout: 1, 2, 3 and cast into array objects:
						jbPy = New clsEx_Expand.JbFactorType
						jbPy1 = New clsEx_Expand.JbFactorType
						jbPy2 = New clsEx_Expand.JbFactorType
						jbPy3 = New clsEx_Expand.JbFactorType
						al1.Clear()
						al2.Clear()
						al3.Clear()

						'----------------------Begin Level I-----------------------------
						Select Case _expandMode
							Case cEnum.ExModifier.Department
								strSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
								cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
								mdr = cmd.ExecuteReader
							Case cEnum.ExModifier.Job1
								strSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
								cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
								mdr = cmd.ExecuteReader
							Case cEnum.ExModifier.Job2
								strSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
								cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
								mdr = cmd.ExecuteReader
							Case cEnum.ExModifier.Job3
								strSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
								cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
								mdr = cmd.ExecuteReader
						End Select
						' JobFactors is refilled with the whole _expandMode table as the innermost
						' level.
						Do While mdr.Read
							jbPy.IdJob = CInt(mdr("Id"))
							jbPy.JobTitle = CStr(mdr("Title"))
							JobFactors.Add(jbPy)
						Loop
						mdr.Close()
						' The breakout lists are rebuilt from the same _exportLog as in payroll.
						For Each btn In _exportLog
							If btn.Status = cEnum.Status.Active And btn.ListPosition = 0 Then
								jbPy1 = New clsEx_Expand.JbFactorType
								Select Case btn.Breakout
									Case cEnum.Breakout.Department
										strSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy1.Breakout = cEnum.Breakout.Department
									Case cEnum.Breakout.Job2
										strSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy1.Breakout = cEnum.Breakout.Job2
									Case cEnum.Breakout.Job3
										strSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy1.Breakout = cEnum.Breakout.Job3
									Case Else
										strSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy1.Breakout = cEnum.Breakout.Job1
								End Select
								Do While mdr.Read
									jbPy1.IdJob = CInt(mdr("Id"))
									jbPy1.JobTitle = CStr(mdr("Title"))
									al1.Add(jbPy1)
								Loop
								mdr.Close()
							End If
							If btn.Status = cEnum.Status.Active And btn.ListPosition = 1 Then
								jbPy2 = New clsEx_Expand.JbFactorType
								Select Case btn.Breakout
									Case cEnum.Breakout.Department
										strSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy2.Breakout = cEnum.Breakout.Department
									Case cEnum.Breakout.Job2
										strSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy2.Breakout = cEnum.Breakout.Job2
									Case cEnum.Breakout.Job3
										strSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy2.Breakout = cEnum.Breakout.Job3
									Case Else
										strSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy2.Breakout = cEnum.Breakout.Job1
								End Select
								Do While mdr.Read
									jbPy2.IdJob = CInt(mdr("Id"))
									jbPy2.JobTitle = CStr(mdr("Title"))
									al2.Add(jbPy2)
								Loop
								mdr.Close()
							End If
							If btn.Status = cEnum.Status.Active And btn.ListPosition = 2 Then
								jbPy3 = New clsEx_Expand.JbFactorType
								Select Case btn.Breakout
									Case cEnum.Breakout.Department
										strSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy3.Breakout = cEnum.Breakout.Department
									Case cEnum.Breakout.Job2
										strSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy3.Breakout = cEnum.Breakout.Job2
									Case cEnum.Breakout.Job3
										strSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy3.Breakout = cEnum.Breakout.Job3
									Case Else
										strSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
										cmd = New OleDbCommand(strSQL, Reports.AppState.Company.Connection)
										mdr = cmd.ExecuteReader
										jbPy3.Breakout = cEnum.Breakout.Job1
								End Select
								Do While mdr.Read
									jbPy3.IdJob = CInt(mdr("Id"))
									jbPy3.JobTitle = CStr(mdr("Title"))
									al3.Add(jbPy3)
								Loop
								mdr.Close()
							End If
						Next

						dctTotal = 0
						rdfl = New clsEx_Expand.RowDataType
						' Each account in PaAccountList advances the progress bar and is evaluated
						' for the Form1099 category.
						For Each acct In ConfigStore.PaAccountList
							irc = irc + 1
							Reports.AppState.MainForm.ProgressUpdate(irc, "")

							pxInfo = EvaluateExpansion(cEnum.ExCategory.Form1099, acct.Family, acct.IdItem)
							blnEmAcctOneJob = pxInfo.EmAcctOneJob
							taxDedCalc = pxInfo.TaxDedCalc

							If pxInfo.ItemFound Then
								summaryMode = pxInfo.SummaryDetail
							Else
								summaryMode = cEnum.ppExpandExport.NoBreakdown
							End If

							Select Case summaryMode
								Case cEnum.ppExpandExport.Breakdown
									' The depth again follows _rowIndex: 0 or 1 means JobFactors
									' only, 2 adds al1, 3 adds al2, and more adds al3.
									Select Case _rowIndex
										Case 0, 1
											For Each jbPy In JobFactors
												For Each rd In _filterItems
													If acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
														dctTotal = dctTotal + rd.Amount
														dctHours = dctHours + rd.Hours
														rdfl = rd
													End If
												Next
												If dctTotal <> 0 Then
													rdfl.Amount = dctTotal
													rdfl.Hours = dctHours
													rdfl.NoEmInfo = True
													rdfl.SummaryByJob = True
													intCol = 0
													strTmp = Delimiter
													If IsFixedWidth Then
														LineBuffer = New System.Text.StringBuilder
														LineBuffer.Length = LineWidth
													End If
													For Each strHelper In PaHeaderColumns
														If intCol = PaHeaderColumns.Count - 1 Then
															Delimiter = ""
														End If
														WriteExportField(strHelper, rdfl)
														intCol = intCol + 1
													Next
													Delimiter = strTmp
													If IsFixedWidth Then
														LineBuffer.Length = LineWidth 'Increase null-padded.
														OutputWriter.WriteLine(LineBuffer)
													Else
														OutputWriter.WriteLine()
													End If
													dctTotal = 0
													dctHours = 0
												End If
											Next
										Case 2
											For Each jbPy1 In al1
												For Each jbPy In JobFactors
													For Each rd In _filterItems
														blnIsAlreadyUsed = False
														Select Case jbPy1.Breakout	'Breakout 1
															Case cEnum.Breakout.Department
																' A Department filter compares against the payment
																' record's IdDp; job filters compare the row's job
																' levels.
																If jbPy1.IdJob = rd.Form1099Data.IdDp Then
																	blnIsAlreadyUsed = True
																End If
															Case cEnum.Breakout.Job2
																If jbPy1.IdJob = rd.IdJobCHJ2 Then
																	blnIsAlreadyUsed = True
																End If
															Case cEnum.Breakout.Job3
																If jbPy1.IdJob = rd.IdJobCHJ3 Then
																	blnIsAlreadyUsed = True
																End If
															Case cEnum.Breakout.Job1
																If jbPy1.IdJob = rd.IdJobCHJ1 Then
																	blnIsAlreadyUsed = True
																End If
														End Select
														If blnIsAlreadyUsed AndAlso acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
															dctTotal = dctTotal + rd.Amount
															dctHours = dctHours + rd.Hours
															rdfl = rd
														End If
													Next
													If dctTotal <> 0 Then
														rdfl.Amount = dctTotal
														rdfl.Hours = dctHours
														rdfl.NoEmInfo = True
														rdfl.SummaryByJob = True
														intCol = 0
														strTmp = Delimiter
														If IsFixedWidth Then
															LineBuffer = New System.Text.StringBuilder
															LineBuffer.Length = LineWidth
														End If
														For Each strHelper In PaHeaderColumns
															If intCol = PaHeaderColumns.Count - 1 Then
																Delimiter = ""
															End If
															WriteExportField(strHelper, rdfl)
															intCol = intCol + 1
														Next
														Delimiter = strTmp
														If IsFixedWidth Then
															LineBuffer.Length = LineWidth 'Increase null-padded.
															OutputWriter.WriteLine(LineBuffer)
														Else
															OutputWriter.WriteLine()
														End If
														dctTotal = 0
														dctHours = 0
													End If
												Next
											Next
										Case 3
											For Each jbPy1 In al1
												For Each jbPy2 In al2
													For Each jbPy In JobFactors
														For Each rd In _filterItems
															blnIsAlreadyUsed = False
															Select Case jbPy1.Breakout	'Breakout 1
																Case cEnum.Breakout.Department
																	If jbPy1.IdJob = rd.Form1099Data.IdDp Then
																		blnIsAlreadyUsed = True
																	End If
																Case cEnum.Breakout.Job2
																	If jbPy1.IdJob = rd.IdJobCHJ2 Then
																		blnIsAlreadyUsed = True
																	End If
																Case cEnum.Breakout.Job3
																	If jbPy1.IdJob = rd.IdJobCHJ3 Then
																		blnIsAlreadyUsed = True
																	End If
																Case cEnum.Breakout.Job1
																	If jbPy1.IdJob = rd.IdJobCHJ1 Then
																		blnIsAlreadyUsed = True
																	End If
															End Select
															If blnIsAlreadyUsed Then
																blnIsAlreadyUsed = False
																Select Case jbPy2.Breakout	'Breakout 2
																	Case cEnum.Breakout.Department
																		If jbPy2.IdJob = rd.Form1099Data.IdDp Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job2
																		If jbPy2.IdJob = rd.IdJobCHJ2 Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job3
																		If jbPy2.IdJob = rd.IdJobCHJ3 Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job1
																		If jbPy2.IdJob = rd.IdJobCHJ1 Then
																			blnIsAlreadyUsed = True
																		End If
																End Select
															End If
															If blnIsAlreadyUsed AndAlso acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
																dctTotal = dctTotal + rd.Amount
																dctHours = dctHours + rd.Hours
																rdfl = rd
															End If
														Next
														If dctTotal <> 0 Then
															rdfl.Amount = dctTotal
															rdfl.Hours = dctHours
															rdfl.NoEmInfo = True
															rdfl.SummaryByJob = True
															intCol = 0
															strTmp = Delimiter
															If IsFixedWidth Then
																LineBuffer = New System.Text.StringBuilder
																LineBuffer.Length = LineWidth
															End If
															For Each strHelper In PaHeaderColumns
																If intCol = PaHeaderColumns.Count - 1 Then
																	Delimiter = ""
																End If
																WriteExportField(strHelper, rdfl)
																intCol = intCol + 1
															Next
															Delimiter = strTmp
															If IsFixedWidth Then
																LineBuffer.Length = LineWidth 'Increase null-padded.
																OutputWriter.WriteLine(LineBuffer)
															Else
																OutputWriter.WriteLine()
															End If
															dctTotal = 0
															dctHours = 0
														End If
													Next
												Next
											Next
										Case Else 'Three loop
											For Each jbPy1 In al1
												For Each jbPy2 In al2
													For Each jbPy3 In al3
														For Each jbPy In JobFactors
															For Each rd In _filterItems
																blnIsAlreadyUsed = False
																Select Case jbPy1.Breakout	'Breakout 1
																	Case cEnum.Breakout.Department
																		If jbPy1.IdJob = rd.Form1099Data.IdDp Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job2
																		If jbPy1.IdJob = rd.IdJobCHJ2 Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job3
																		If jbPy1.IdJob = rd.IdJobCHJ3 Then
																			blnIsAlreadyUsed = True
																		End If
																	Case cEnum.Breakout.Job1
																		If jbPy1.IdJob = rd.IdJobCHJ1 Then
																			blnIsAlreadyUsed = True
																		End If
																End Select
																If blnIsAlreadyUsed Then
																	blnIsAlreadyUsed = False
																	Select Case jbPy2.Breakout	'Breakout 2
																		Case cEnum.Breakout.Department
																			If jbPy2.IdJob = rd.Form1099Data.IdDp Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job2
																			If jbPy2.IdJob = rd.IdJobCHJ2 Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job3
																			If jbPy2.IdJob = rd.IdJobCHJ3 Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job1
																			If jbPy2.IdJob = rd.IdJobCHJ1 Then
																				blnIsAlreadyUsed = True
																			End If
																	End Select
																End If
																If blnIsAlreadyUsed Then
																	blnIsAlreadyUsed = False
																	Select Case jbPy3.Breakout	'Breakout 3
																		Case cEnum.Breakout.Department
																			If jbPy3.IdJob = rd.Form1099Data.IdDp Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job2
																			If jbPy3.IdJob = rd.IdJobCHJ2 Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job3
																			If jbPy3.IdJob = rd.IdJobCHJ3 Then
																				blnIsAlreadyUsed = True
																			End If
																		Case cEnum.Breakout.Job1
																			If jbPy3.IdJob = rd.IdJobCHJ1 Then
																				blnIsAlreadyUsed = True
																			End If
																	End Select
																End If
																If blnIsAlreadyUsed AndAlso acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
																	dctTotal = dctTotal + rd.Amount
																	dctHours = dctHours + rd.Hours
																	rdfl = rd
																End If
															Next
															If dctTotal <> 0 Then
																rdfl.Amount = dctTotal
																rdfl.Hours = dctHours
																rdfl.NoEmInfo = True
																rdfl.SummaryByJob = True
																intCol = 0
																strTmp = Delimiter
																If IsFixedWidth Then
																	LineBuffer = New System.Text.StringBuilder
																	LineBuffer.Length = LineWidth
																End If
																For Each strHelper In PaHeaderColumns
																	If intCol = PaHeaderColumns.Count - 1 Then
																		Delimiter = ""
																	End If
																	WriteExportField(strHelper, rdfl)
																	intCol = intCol + 1
																Next
																Delimiter = strTmp
																If IsFixedWidth Then
																	LineBuffer.Length = LineWidth 'Increase null-padded.
																	OutputWriter.WriteLine(LineBuffer)
																Else
																	OutputWriter.WriteLine()
																End If
																dctTotal = 0
																dctHours = 0
															End If
														Next
													Next
												Next
											Next
									End Select
								' ObjectAsColumn uses the Pa keys, for example
								' J2AcctPa:family:CoId, and the Pa net pay settings, with 1 as the
								' default Id.
								Case cEnum.ppExpandExport.ObjectAsColumn ' Export each item as a separate expense:
									For Each rd In _filterItems
										For Each jbPy In JobFactors
											If acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family AndAlso rd.IdJob = jbPy.IdJob Then
												strTmp = acct.Title
												dctTotal = dctTotal + rd.Amount
												dctHours = dctHours + rd.Hours
												rdfl = rd
												strPyItemNumber = CInt(rd.Family) & ":" & rd.CoId
											End If
										Next
									Next
									If dctTotal <> 0 Then
										rdfl.Amount = dctTotal
										rdfl.Hours = dctHours
										Select Case _expandMode
											Case cEnum.ExModifier.Department
												Select Case rdfl.Family
													Case cEnum.ExFamily.NetPay
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("Dp NetPay PaAcct", "1"))
													Case Else
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("DpAcctPa:" & strPyItemNumber, "1"))
												End Select
												rdfl.JobTitle = Reports.JobRecord.GetTitle(rdfl.IdJob, cEnum.JobType.Department)
											Case cEnum.ExModifier.Job1
												Select Case rdfl.Family
													Case cEnum.ExFamily.NetPay
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J1 NetPay PaAcct", "1"))
													Case Else
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J1AcctPa:" & strPyItemNumber, "1"))
												End Select
												rdfl.JobTitle = Reports.JobRecord.GetTitle(rdfl.IdJob, cEnum.JobType.Job1)
												rdfl.IdJobCHJ1 = rdfl.IdJob
											Case cEnum.ExModifier.Job2
												Select Case rdfl.Family
													Case cEnum.ExFamily.NetPay
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J2 NetPay PaAcct", "1"))
													Case Else
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J2AcctPa:" & strPyItemNumber, "1"))
												End Select
												rdfl.JobTitle = Reports.JobRecord.GetTitle(rdfl.IdJob, cEnum.JobType.Job2)
												rdfl.IdJobCHJ2 = rdfl.IdJob
											Case cEnum.ExModifier.Job3
												Select Case rdfl.Family
													Case cEnum.ExFamily.NetPay
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J3 NetPay PaAcct", "1"))
													Case Else
														rdfl.IdJob = CInt(ConfigStore.ReadSetting("J3AcctPa:" & strPyItemNumber, "1"))
												End Select
												rdfl.JobTitle = Reports.JobRecord.GetTitle(rdfl.IdJob, cEnum.JobType.Job3)
												rdfl.IdJobCHJ3 = rdfl.IdJob
										End Select
										rdfl.NoEmInfo = True
										rdfl.SummaryByJob = True

										If _isDetailIncluded Then
											_isExpanded = True
										End If
										intCol = 0
										strTmp = Delimiter
										If IsFixedWidth Then
											LineBuffer = New System.Text.StringBuilder
											LineBuffer.Length = LineWidth
										End If
										' The job levels are set before the columns are written,
										' with the chosen Id at the _expandMode level and 1
										' elsewhere.
										Select Case _expandMode
											Case cEnum.ExModifier.Department
												rdfl.IdJobCHJ1 = 1
												rdfl.IdJobCHJ2 = 1
												rdfl.IdJobCHJ3 = 1
											Case cEnum.ExModifier.Job1
												rdfl.IdJobCHJ1 = rdfl.IdJob
												rdfl.IdJobCHJ2 = 1
												rdfl.IdJobCHJ3 = 1
											Case cEnum.ExModifier.Job2
												rdfl.IdJobCHJ1 = 1
												rdfl.IdJobCHJ2 = rdfl.IdJob
												rdfl.IdJobCHJ3 = 1
											Case cEnum.ExModifier.Job3
												rdfl.IdJobCHJ1 = 1
												rdfl.IdJobCHJ2 = 1
												rdfl.IdJobCHJ3 = rdfl.IdJob
										End Select
										For Each strHelper In PaHeaderColumns
											If intCol = PaHeaderColumns.Count - 1 Then
												Delimiter = ""
											End If
											WriteExportField(strHelper, rdfl)
											intCol = intCol + 1
										Next
										Delimiter = strTmp
										If IsFixedWidth Then
											LineBuffer.Length = LineWidth 'Increase null-padded.
											OutputWriter.WriteLine(LineBuffer)
										Else
											OutputWriter.WriteLine()
										End If
										_isExpanded = False
										dctTotal = 0
										dctHours = 0
									End If
								Case Else 		 'No Break: export each item as its own record
									' NoBreakdown writes each matching queued row as its own line,
									' with the same per-column job-level handling as in payroll.
									For Each rd In _filterItems
										If acct.IdItem = rd.CoId AndAlso acct.Family = rd.Family Then
											intCol = 0
											strTmp = Delimiter
											If IsFixedWidth Then
												LineBuffer = New System.Text.StringBuilder
												LineBuffer.Length = LineWidth
											End If
											For Each strHelper In PaHeaderColumns
												If intCol = PaHeaderColumns.Count - 1 Then
													Delimiter = ""
												End If
												If blnEmAcctOneJob Then
													strPyItemNumber = CInt(rd.Family) & ":" & rd.CoId
													Select Case _expandMode
														Case cEnum.ExModifier.Department
															Select Case rd.Family
																Case cEnum.ExFamily.NetPay
																	rd.IdJob = CInt(ConfigStore.ReadSetting("Dp NetPay PaAcct", "1"))
																Case Else
																	rd.IdJob = CInt(ConfigStore.ReadSetting("DpAcctPa:" & strPyItemNumber, "1"))
															End Select
															rd.JobTitle = Reports.JobRecord.GetTitle(rd.IdJob, cEnum.JobType.Department)
														Case cEnum.ExModifier.Job1
															Select Case rd.Family
																Case cEnum.ExFamily.NetPay
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J1 NetPay PaAcct", "1"))
																Case Else
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J1AcctPa:" & strPyItemNumber, "1"))
															End Select
															rd.JobTitle = Reports.JobRecord.GetTitle(rd.IdJob, cEnum.JobType.Job1)
															rd.IdJobCHJ1 = rd.IdJob
														Case cEnum.ExModifier.Job2
															Select Case rd.Family
																Case cEnum.ExFamily.NetPay
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J2 NetPay PaAcct", "1"))
																Case Else
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J2AcctPa:" & strPyItemNumber, "1"))
															End Select
															rd.JobTitle = Reports.JobRecord.GetTitle(rd.IdJob, cEnum.JobType.Job2)
															rd.IdJobCHJ2 = rd.IdJob
														Case cEnum.ExModifier.Job3
															Select Case rd.Family
																Case cEnum.ExFamily.NetPay
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J3 NetPay PaAcct", "1"))
																Case Else
																	rd.IdJob = CInt(ConfigStore.ReadSetting("J3AcctPa:" & strPyItemNumber, "1"))
															End Select
															rd.JobTitle = Reports.JobRecord.GetTitle(rd.IdJob, cEnum.JobType.Job3)
															rd.IdJobCHJ3 = rd.IdJob
													End Select
													' A column spec whose first part is 10 sees only the
													' _expandMode job level; the saved levels are
													' restored for the following columns.
													strParts = strHelper.Split(":"c)
													If CInt(strParts(0)) = 10 Then
														intSavedJ1 = rd.IdJobCHJ1
														intSavedJ2 = rd.IdJobCHJ2
														intSavedJ3 = rd.IdJobCHJ3
														Select Case _expandMode
															Case cEnum.ExModifier.Department
																rd.IdJobCHJ1 = 1
																rd.IdJobCHJ2 = 1
																rd.IdJobCHJ3 = 1
															Case cEnum.ExModifier.Job1
																rd.IdJobCHJ2 = 1
																rd.IdJobCHJ3 = 1
															Case cEnum.ExModifier.Job2
																rd.IdJobCHJ1 = 1
																rd.IdJobCHJ3 = 1
															Case cEnum.ExModifier.Job3
																rd.IdJobCHJ1 = 1
																rd.IdJobCHJ2 = 1
														End Select
														WriteExportField(strHelper, rd)
														rd.IdJobCHJ1 = intSavedJ1
														rd.IdJobCHJ2 = intSavedJ2
														rd.IdJobCHJ3 = intSavedJ3
													Else
														WriteExportField(strHelper, rd)
													End If
												Else
													WriteExportField(strHelper, rd)
												End If
												intCol = intCol + 1
											Next
											Delimiter = strTmp
											If IsFixedWidth Then
												LineBuffer.Length = LineWidth 'Increase null-padded.
												OutputWriter.WriteLine(LineBuffer)
											Else
												OutputWriter.WriteLine()
											End If
										End If
									Next
							End Select
						Next
						'------------------------------------------------------Adjust each
						If adjustMode = cEnum.ppExpandExport.AdjustEach Then
							irc = irc + 1
							Reports.AppState.MainForm.ProgressUpdate(irc, "")
							' Queued rows with family value 500 are written first, then those with
							' 501, after the account pass.
							For Each rd In _filterItems
								If Not 500 = CInt(rd.Family) Then
									Continue For
								End If
								intCol = 0
								strTmp = Delimiter
								If IsFixedWidth Then
									LineBuffer = New System.Text.StringBuilder
									LineBuffer.Length = LineWidth
								End If
								For Each strHelper In PaHeaderColumns
									If intCol = PaHeaderColumns.Count - 1 Then
										Delimiter = ""
									End If
									WriteExportField(strHelper, rd)
									intCol = intCol + 1
								Next
								Delimiter = strTmp
								If IsFixedWidth Then
									LineBuffer.Length = LineWidth 'Increase null-padded.
									OutputWriter.WriteLine(LineBuffer)
								Else
									OutputWriter.WriteLine()
								End If
							Next

							For Each rd In _filterItems
								If Not 501 = CInt(rd.Family) Then
									Continue For
								End If
								intCol = 0
								strTmp = Delimiter
								If IsFixedWidth Then
									LineBuffer = New System.Text.StringBuilder
									LineBuffer.Length = LineWidth
								End If
								For Each strHelper In PaHeaderColumns
									If intCol = PaHeaderColumns.Count - 1 Then
										Delimiter = ""
									End If
									WriteExportField(strHelper, rd)
									intCol = intCol + 1
								Next
								Delimiter = strTmp
								If IsFixedWidth Then
									LineBuffer.Length = LineWidth 'Increase null-padded.
									OutputWriter.WriteLine(LineBuffer)
								Else
									OutputWriter.WriteLine()
								End If
							Next
						End If
					End If
					'------------------------------------------------------Adjust total
					If adjustMode = cEnum.ppExpandExport.AdjustTotal Then
						' Unlike in payroll, this step advances the progress bar, using the spare
						' step counted for it.
						irc = irc + 1
						Reports.AppState.MainForm.ProgressUpdate(irc, "")
						If dctGrossSum <> dctTaxSum Then
							dctRndAdjustment = dctGrossSum - dctTaxSum
							dctRndAdjustment = dctRndAdjustment * -1
						End If
						' The amounts follow the payroll total-adjustment rules. The pay date and
						' check number come from the last payment the loop loaded.
						If dctGrossSum <> dctDiscountSum OrElse dctRndAdjustment <> 0 Then
							rd.ItemTitle = "Adjustment for Rounding"
							rd.CoId = 1
							rd.Amount = dctGrossSum - dctDiscountSum + dctRndAdjustment
							rd.JobTitle = strAdjAcctPa
							rd.IdJob = intAdjAcctPa
							rd.Family = cEnum.ExFamily.Adjustment
							rd.Category = cEnum.ExCategory.Form1099
							rd.IdJobCHJ1 = 1
							rd.IdJobCHJ2 = 1
							rd.IdJobCHJ3 = 1
							rd.CheckNumber = strCheckNumber
							rd.PayDate = payRec.PayDate
							rd.NoEmInfo = True
							dctRndAdjustment = 0
							intCol = 0
							strTmp = Delimiter
							If IsFixedWidth Then
								LineBuffer = New System.Text.StringBuilder
								LineBuffer.Length = LineWidth
							End If
							For Each strHelper In PaHeaderColumns
								If intCol = PaHeaderColumns.Count - 1 Then
									Delimiter = ""
								End If
								WriteExportField(strHelper, rd)
								intCol = intCol + 1
							Next
							Delimiter = strTmp
							If IsFixedWidth Then
								LineBuffer.Length = LineWidth 'Increase null-padded.
								OutputWriter.WriteLine(LineBuffer)
							Else
								OutputWriter.WriteLine()
							End If
						End If
						' The credit line is the tax sum minus the job amount sum, on the Pa
						' adjustment account.
						If dctTaxSum <> dctJobAmountSum Then
							rd.ItemTitle = "Adjustment for Rounding"
							rd.CoId = 1
							rd.Amount = dctTaxSum - dctJobAmountSum
							rd.JobTitle = strAdjAcctPa
							rd.IdJob = intAdjAcctPa
							rd.Family = cEnum.ExFamily.AdjustmentCredit
							rd.Category = cEnum.ExCategory.Form1099
							rd.IdJobCHJ1 = 1
							rd.IdJobCHJ2 = 1
							rd.IdJobCHJ3 = 1
							rd.CheckNumber = strCheckNumber
							rd.PayDate = payRec.PayDate
							rd.NoEmInfo = True
							intCol = 0
							strTmp = Delimiter
							If IsFixedWidth Then
								LineBuffer = New System.Text.StringBuilder
								LineBuffer.Length = LineWidth
							End If
							For Each strHelper In PaHeaderColumns
								If intCol = PaHeaderColumns.Count - 1 Then
									Delimiter = ""
								End If
								WriteExportField(strHelper, rd)
								intCol = intCol + 1
							Next
							Delimiter = strTmp
							If IsFixedWidth Then
								LineBuffer.Length = LineWidth 'Increase null-padded.
								OutputWriter.WriteLine(LineBuffer)
							Else
								OutputWriter.WriteLine()
							End If
						End If
					End If
				End If
			Else
				' With Form 1099 off, IsPaActive is set False explicitly.
				_logType.IsPaActive = False
			End If
			Reports.AppState.MainForm.ProgressEnd()
			' The end-of-file marker setting reuses the same flag as the BOF marker. The marker is
			' written with no line break after it.
			blnUseFileMarker = CBool(ConfigStore.ReadSetting("Use EOF File Marker", "0"))
			If blnUseFileMarker Then
				_tempPath = ConfigStore.ReadSetting("End of File", "EOF")
				OutputWriter.Write(_tempPath)
			End If
			' Items are marked exported only once every section is written.
			For Each py In exportedPy
				py.SetSwitch(cEnum.PySwitches.Exported, True)
			Next
			For Each dep In exportedDep
				dep.SetSwitch(cEnum.PySwitches.Exported, True)
			Next
			For Each payRec In exportedPayRec
				payRec.SetSwitch(cEnum.PySwitches.Exported, True)
			Next

			' NothingFound only when every section exported and reversed nothing. Skipped items do
			' not count, so a run that only skipped items reports NothingFound.
			If _logType.PyCount = 0 And _logType.PyReversed = 0 And _logType.PmtTaxCount = 0 And _logType.PmtTaxReversed = 0 And _logType.PmtDedCount = 0 And _logType.PmtDedReversed = 0 And _logType.PaCount = 0 And _logType.PaReversed = 0 Then
				_logType.Result = cEnum.ExResult.NothingFound
				_logType.Reason = "There was nothing found to export."
			Else
				_logType.Result = cEnum.ExResult.Exported
				_logType.Reason = ""
			End If

			' Missing accounts override the result to ExportedWithErrors, even after NothingFound.
			If ConfigStore.MissingAccountAL.Count > 0 Then
				_logType.Result = cEnum.ExResult.ExportedWithErrors
				' The export type, such as " job code", goes into the message only when no payment
				' section ran, because payment lines carry no job accounts.
				If Not fIs1stLoop Then
					strExportType = ""
				Else
					strExportType = " " & strExportType
				End If
				_logType.Reason = "However, one or more of the" & strExportType & " account numbers for the following items were missing:"
			End If
		Catch ex As System.IO.IOException
			' A file error and any other error are handled the same way: the result becomes
			' ExportError and the exception text becomes the reason.
			_logType.Result = cEnum.ExResult.ExportError
			_logType.Reason = ex.Message
		Catch ex As Exception
			_logType.Result = cEnum.ExResult.ExportError
			_logType.Reason = ex.Message
		Finally
			Reports.AppState.MainForm.ProgressEnd()
			' The reader can still be open if an exception interrupted a read loop, so it is
			' closed here.
			If mdr IsNot Nothing AndAlso Not mdr.IsClosed Then
				mdr.Close()
			End If
			' Closing the writer flushes everything written so far, even after an error, so a
			' failed run can leave a partial file.
			If OutputWriter IsNot Nothing Then
				OutputWriter.Close()
			End If
			' The missing-account list is handed to the log whatever the result.
			_logType.MissingAL = ConfigStore.MissingAccountAL
			' The counters go back to their settings, also after a failure, so numbers already
			' stored on items are not given out again by the next run.
			For intCol = 0 To intNextCheckNumbers.GetUpperBound(0)
				ConfigStore.WriteSetting("Next Check Number: " & CStr(intCol), CStr(intNextCheckNumbers(intCol)))
			Next
			' Restores the cursor set to wait at the start, on success and failure alike.
			Cursor.Current = Cursors.Default
		End Try

	End Sub

#End Region

End Class

End Namespace
