' Sets up the export file-format form when it loads. It restyles the two arrow buttons, finds the
' last active report breakout, restores saved choices (sort grouping, delimiter, quoting, name and
' date format, adjustments, empty-job handling) and fills the two pick lists of exportable fields.
' _category decides the window title and which setting keys are read: keys ending in Py for
' payroll and Pa for Form 1099. It also decides some item labels and which employee or recipient
' fields appear. Every saved setting is read through _logger.ReadSetting with a default, and each
' combo left unselected falls back to a fixed index. LoadColumns runs only after all of this state
' is in place.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmExFileFormat_Expand
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Handles the form's Load event. A _category other than Payroll or Form1099 skips both option
	''' branches, so the title, combos and labels keep their prior contents, while the field lists
	''' are still filled.
	''' </summary>
	Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		' The same Bitmap variable is reused for both buttons.
		Dim btnImage As Bitmap
		' A new Bitmap copy of the current image is made so MakeTransparent can clear its white
		' pixels, and the copy then replaces the button image; btnRight gets the same treatment.
		btnImage = New Bitmap(btnLeft.Image)
		btnImage.MakeTransparent(Color.White)
		btnLeft.Image = btnImage
		btnImage = New Bitmap(btnRight.Image)
		btnImage.MakeTransparent(Color.White)
		btnRight.Image = btnImage
		'load combos and lists
		_selectionHistory = Reports.ReportItemBase.LoadBreakouts(cEnum.RpIdentifier.Ex_Options)
		' _selectedColumn is used as a running counter here. After the first loop it holds the
		' number of active breakouts, and the second loop compares each Index against it.
		_selectedColumn = 0
		' li_pos counts active entries from 0 for ListPosition, while _selectedColumn counts from
		' 1 for Index.
		Dim li_pos As Integer = 0
		' q is reused as the index for every combo lookup loop further down.
		Dim q As Integer = 0
		Dim lio_oex As clsRpBreakout
		'determine ActualKey and Index
		For Each lio_oex In _selectionHistory
			With lio_oex
				' Only entries with Status 1 are numbered. Example: statuses 1, 0, 1 give the
				' first entry ListPosition 0 and Index 1, and the third ListPosition 1 and Index
				' 2. _selectedColumn ends at 2, and the inactive entry keeps whatever ListPosition
				' and Index it already had.
				If .Status = 1 Then
					.ListPosition = li_pos
					_selectedColumn += 1
					.Index = _selectedColumn
					li_pos += 1
				End If
			End With
		Next
		'new way
		For Each lio_oex In _selectionHistory
			With lio_oex
				If .Status = 1 And .Index = _selectedColumn Then
					Select Case .Breakout
						Case cEnum.Breakout.Department : lblExport.Text = lblExport.Text & " Departments"
						Case cEnum.Breakout.[Class] : lblExport.Text = lblExport.Text & " Job Classes"
						Case cEnum.Breakout.Category : lblExport.Text = lblExport.Text & " Job Categories"
						' Any breakout other than department, class or category is labeled as job
						' codes.
						Case Else : lblExport.Text = lblExport.Text & " Job Codes"
					End Select
					' _breakout is written only for the matched entry, so it holds the last active
					' breakout.
					_breakout = .Breakout
				End If
			End With
		Next
		'format
		Select Case _category
			Case cEnum.ExCategory.Payroll
				Text = "Universal Export Payroll File Format Setup"
				' Assigned here so it already carries the category's suffix when LoadColumns runs
				' at the end.
				_columnKeyPrefix = "Header ItemPy"
				'sort items
				cboGroup.Items.Clear()
				cboGroup.DisplayMember = "Display"
				' Combo entries are cListItem objects shown through Display and matched through
				' Id, so stored settings hold ids rather than positions.
				cboGroup.Items.Add(New cListItem("Employees", 400))
				cboGroup.Items.Add(New cListItem("Payroll Items", 401))
				' Selects the entry whose Id equals the stored sort id, default 400. Example: a
				' stored 401 matches the second entry and selects index 1. No match leaves
				' SelectedIndex at -1, which the next line turns into the first entry. The setting
				' is read again on every pass.
				For q = 0 To cboGroup.Items.Count - 1
					If DirectCast(cboGroup.Items(q), cListItem).Id = CInt(_logger.ReadSetting("Sort ItemsPy", 400)) Then
						cboGroup.SelectedIndex = q
						Exit For
					End If
				Next
				' Falls back to Employees (id 400) when the saved id matches nothing.
				If cboGroup.SelectedIndex = -1 Then cboGroup.SelectedIndex = 0

				'delimiter
				cboDelimiter.Items.Clear()
				cboDelimiter.DisplayMember = "Display"
				cboDelimiter.Items.Add(New cListItem("Comma", 500))
				cboDelimiter.Items.Add(New cListItem("Tab", 501))
				cboDelimiter.Items.Add(New cListItem("Semicolon", 502))
				cboDelimiter.Items.Add(New cListItem("Space", 503))
				cboDelimiter.Items.Add(New cListItem("None", 504))
				cboDelimiter.Items.Add(New cListItem("Other", 505))
				' Same lookup for the delimiter, with the default 500 selecting Comma.
				For q = 0 To cboDelimiter.Items.Count - 1
					If DirectCast(cboDelimiter.Items(q), cListItem).Id = CInt(_logger.ReadSetting("DelimiterPy", 500)) Then
						cboDelimiter.SelectedIndex = q
						Exit For
					End If
				Next
				If cboDelimiter.SelectedIndex = -1 Then cboDelimiter.SelectedIndex = 0
				'style
				If cboDelimiter.SelectedIndex = 5 Then
					txtDelimiter.Visible = True
				Else
					txtDelimiter.Visible = False
				End If
				If cboDelimiter.SelectedIndex = 4 Then
					btnFixed.Enabled = True
				Else
					btnFixed.Enabled = False
				End If
				' The custom delimiter text is restored even while its box is hidden, so it
				' reappears if the user picks Other.
				txtDelimiter.Text = _logger.ReadSetting("OtherDelPy", "")
				' CBool on the string "1" yields True, so quoting is on unless the saved value
				' converts to False.
				chkQuotes.Checked = CBool(_logger.ReadSetting("QuotesPy", "1"))
				'name format
				cboFullName.Items.Clear()
				' Name formats come from FillFormatList instead of being added here. The lookup is
				' by Id like the other combos, and an unmatched id selects the fourth entry.
				FillFormatList(cboFullName)
				For q = 0 To cboFullName.Items.Count - 1
					If DirectCast(cboFullName.Items(q), cListItem).Id = CInt(_logger.ReadSetting("Name FormatPy", 23)) Then
						cboFullName.SelectedIndex = q
						Exit For
					End If
				Next
				If cboFullName.SelectedIndex = -1 Then cboFullName.SelectedIndex = 3
				'date format
				cboPayDate.Items.Clear()
				cboPayDate.Items.Add("MM/DD/YY")
				cboPayDate.Items.Add("MM/DD/YYYY")
				cboPayDate.Items.Add("MM-DD-YYYY")
				cboPayDate.Items.Add("YYYY/MM/DD")
				cboPayDate.Items.Add("YYYYMMDD")
				' Unlike the other combos, the date format is stored as a list position rather
				' than an id, and the default "1" selects MM/DD/YYYY. The check below only catches
				' a stored -1, because a ComboBox rejects any other index outside 0 to 4 with
				' ArgumentOutOfRangeException.
				cboPayDate.SelectedIndex = CInt(_logger.ReadSetting("Date FormatPy", "1"))
				If cboPayDate.SelectedIndex = -1 Then cboPayDate.SelectedIndex = 0
				'Adjustments 
				cboAdj.Items.Clear()
				cboAdj.DisplayMember = "Display"
				cboAdj.Items.Add(New cListItem("Do Not Include", 600))
				cboAdj.Items.Add(New cListItem("Include By Employee", 601))
				cboAdj.Items.Add(New cListItem("Include Based on Entire Payroll Selection", 602))
				' Lookup by stored id, with the default 602 selecting the third entry.
				For q = 0 To cboAdj.Items.Count - 1
					If DirectCast(cboAdj.Items(q), cListItem).Id = CInt(_logger.ReadSetting("Include AdjustmentsPy", 602)) Then
						cboAdj.SelectedIndex = q
						Exit For
					End If
				Next
				' The fallback index 2 is the 602 entry, which matches the default passed to ReadSetting.
				If cboAdj.SelectedIndex = -1 Then cboAdj.SelectedIndex = 2
				'NoDetail
				cmbNoJobs.Items.Clear()
				cmbNoJobs.DisplayMember = "Display"
				cmbNoJobs.Items.Add(New cListItem("Export As Is", 700))
				cmbNoJobs.Items.Add(New cListItem("Export As Blank", 701))
				cmbNoJobs.Items.Add(New cListItem("Export As:", 702))
				' Restores how rows without job detail are exported, with the default 700
				' selecting Export As Is.
				For q = 0 To cmbNoJobs.Items.Count - 1
					If DirectCast(cmbNoJobs.Items(q), cListItem).Id = CInt(_logger.ReadSetting("Export No Jobs AsPy", 700)) Then
						cmbNoJobs.SelectedIndex = q
						Exit For
					End If
				Next
				If cmbNoJobs.SelectedIndex = -1 Then cmbNoJobs.SelectedIndex = 0
				' Index 2 is the Export As: entry, the only choice that needs the replacement text
				' box.
				If cmbNoJobs.SelectedIndex = 2 Then
					txtNoJobs.Visible = True
				Else
					txtNoJobs.Visible = False
				End If
				' The replacement text is loaded whatever the selection, so it is ready if the
				' user later picks Export As:.
				txtNoJobs.Text = _logger.ReadSetting("Export No Jobs TextPy", "")

			Case cEnum.ExCategory.Form1099
				Text = "Universal Export Form 1099 File Format Setup"
				' The Pa suffix keeps Form 1099 settings apart from the payroll ones ending in Py.
				_columnKeyPrefix = "Header ItemPa"
				'sort items
				cboGroup.Items.Clear()
				cboGroup.DisplayMember = "Display"
				cboGroup.Items.Add(New cListItem("Recipients", 400))
				cboGroup.Items.Add(New cListItem("Form 1099 Data", 401))
				For q = 0 To cboGroup.Items.Count - 1
					If DirectCast(cboGroup.Items(q), cListItem).Id = CInt(_logger.ReadSetting("Sort ItemsPa", 400)) Then
						cboGroup.SelectedIndex = q
						Exit For
					End If
				Next
				If cboGroup.SelectedIndex = -1 Then cboGroup.SelectedIndex = 0
				'delimiter
				cboDelimiter.Items.Clear()
				cboDelimiter.DisplayMember = "Display"
				cboDelimiter.Items.Add(New cListItem("Comma", 500))
				cboDelimiter.Items.Add(New cListItem("Tab", 501))
				cboDelimiter.Items.Add(New cListItem("Semicolon", 502))
				cboDelimiter.Items.Add(New cListItem("Space", 503))
				cboDelimiter.Items.Add(New cListItem("None", 504))
				cboDelimiter.Items.Add(New cListItem("Other", 505))
				For q = 0 To cboDelimiter.Items.Count - 1
					If DirectCast(cboDelimiter.Items(q), cListItem).Id = CInt(_logger.ReadSetting("DelimiterPa", 500)) Then
						cboDelimiter.SelectedIndex = q
						Exit For
					End If
				Next
				If cboDelimiter.SelectedIndex = -1 Then cboDelimiter.SelectedIndex = 0
				' Only the Other check is repeated in this branch. btnFixed is not touched here,
				' so its enabled state stays as it was before Load.
				If cboDelimiter.SelectedIndex = 5 Then
					txtDelimiter.Visible = True
				Else
					txtDelimiter.Visible = False
				End If
				' As in the payroll branch, the text is restored regardless of whether the box is
				' shown.
				txtDelimiter.Text = _logger.ReadSetting("OtherDelPa", "")
				chkQuotes.Checked = CBool(_logger.ReadSetting("QuotesPa", "1"))
				'name format
				cboFullName.Items.Clear()
				FillFormatList(cboFullName)
				For q = 0 To cboFullName.Items.Count - 1
					If DirectCast(cboFullName.Items(q), cListItem).Id = CInt(_logger.ReadSetting("Name FormatPa", 23)) Then
						cboFullName.SelectedIndex = q
						Exit For
					End If
				Next
				If cboFullName.SelectedIndex = -1 Then cboFullName.SelectedIndex = 3
				'date format
				cboPayDate.Items.Clear()
				cboPayDate.Items.Add("MM/DD/YY")
				cboPayDate.Items.Add("MM/DD/YYYY")
				cboPayDate.Items.Add("MM-DD-YYYY")
				cboPayDate.Items.Add("YYYY/MM/DD")
				cboPayDate.Items.Add("YYYYMMDD")
				' Same position-based restore as the payroll date format, read from Date FormatPa.
				cboPayDate.SelectedIndex = CInt(_logger.ReadSetting("Date FormatPa", "1"))
				If cboPayDate.SelectedIndex = -1 Then cboPayDate.SelectedIndex = 0
				'Adjustments 
				cboAdj.Items.Clear()
				cboAdj.DisplayMember = "Display"
				cboAdj.Items.Add(New cListItem("Do Not Include", 600))
				cboAdj.Items.Add(New cListItem("Include By Recipient", 601))
				cboAdj.Items.Add(New cListItem("Include Based on Entire 1099 Data Selection", 602))
				For q = 0 To cboAdj.Items.Count - 1
					If DirectCast(cboAdj.Items(q), cListItem).Id = CInt(_logger.ReadSetting("Include AdjustmentsPa", 602)) Then
						cboAdj.SelectedIndex = q
						Exit For
					End If
				Next
				' As in the payroll branch, the fallback index 2 is the 602 entry.
				If cboAdj.SelectedIndex = -1 Then cboAdj.SelectedIndex = 2
				'NoDetail
				cmbNoJobs.Items.Clear()
				cmbNoJobs.DisplayMember = "Display"
				cmbNoJobs.Items.Add(New cListItem("Export As Is", 700))
				cmbNoJobs.Items.Add(New cListItem("Export As Blank", 701))
				cmbNoJobs.Items.Add(New cListItem("Export As:", 702))
				For q = 0 To cmbNoJobs.Items.Count - 1
					If DirectCast(cmbNoJobs.Items(q), cListItem).Id = CInt(_logger.ReadSetting("Export No Jobs AsPa", 700)) Then
						cmbNoJobs.SelectedIndex = q
						Exit For
					End If
				Next
				If cmbNoJobs.SelectedIndex = -1 Then cmbNoJobs.SelectedIndex = 0
				If cmbNoJobs.SelectedIndex = 2 Then
					txtNoJobs.Visible = True
				Else
					txtNoJobs.Visible = False
				End If
				' Loaded whether or not txtNoJobs is visible.
				txtNoJobs.Text = _logger.ReadSetting("Export No Jobs TextPa", "")

		End Select
		'PAYROLL DATA
		lstPayroll.Items.Clear()
		lstPayroll.DisplayMember = "Title"
		Dim lio_item As clsRpItem
		' IdItem is the only key that tells apart items sharing an abbreviation, such as 200 and
		' 201 (both Dept) or 7 and 8 (both Credit).
		lio_item = New clsRpItem : lio_item.Title = "Pay Date" : lio_item.Abbreviation = "Pay Date" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 1 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem
		' Only item 2's wording changes with the category. For any other category it is added
		' without a Title or Abbreviation assigned here.
		Select Case _category
			Case cEnum.ExCategory.Payroll
				lio_item.Title = "Payroll Item" : lio_item.Abbreviation = "Pay Item"
			Case cEnum.ExCategory.Form1099
				lio_item.Title = "Form 1099 Pay Item" : lio_item.Abbreviation = "Pay Item"
		End Select
		' Every built-in item uses the Unknown family; only the custom fields further down use
		' Custom or Custom_1099.
		lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 2 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Hours" : lio_item.Abbreviation = "Hours" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 3 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Pieces" : lio_item.Abbreviation = "Pcs" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 4 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Rate" : lio_item.Abbreviation = "Rate" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 5 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Debit" : lio_item.Abbreviation = "Debit" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 6 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Credit" : lio_item.Abbreviation = "Credit" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 7 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "(-)Credit" : lio_item.Abbreviation = "Credit" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 8 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Debit/(-)Credit" : lio_item.Abbreviation = "Debit/Credit" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 9 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Department Title" : lio_item.Abbreviation = "Dept" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 200 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Department Abbreviation" : lio_item.Abbreviation = "Dept" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 201 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Job Code Title" : lio_item.Abbreviation = "Code" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 202 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Job Code Abbreviation" : lio_item.Abbreviation = "Code" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 203 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Job Class Title" : lio_item.Abbreviation = "Class" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 204 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Job Class Abbreviation" : lio_item.Abbreviation = "Class" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 205 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Job Category Title" : lio_item.Abbreviation = "Category" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 206 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Job Category Abbreviation" : lio_item.Abbreviation = "Category" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 207 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "GL Account Number" : lio_item.Abbreviation = "GL Account" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 10 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Check Number" : lio_item.Abbreviation = "Chk Num" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 11 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Pay Frequency" : lio_item.Abbreviation = "Frequency" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 14 : lstPayroll.Items.Add(lio_item)
		' Weeks (id 15) is offered only in graduated program mode, which shifts the list positions
		' of every item after it.
		Select Case Reports.AppState.Program.ProgramMode
			Case cEnum.ProgramMode.Graduated
				lio_item = New clsRpItem : lio_item.Title = "Weeks" : lio_item.Abbreviation = "Weeks" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 15 : lstPayroll.Items.Add(lio_item)
		End Select
		' Work period dates (12, 13) and export period dates (17, 18) are separate items. Ids 13
		' and 18 share the abbreviation End Date.
		lio_item = New clsRpItem : lio_item.Title = "Work Period Beginning Date" : lio_item.Abbreviation = "Begin Date" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 12 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Work Period Ending Date" : lio_item.Abbreviation = "End Date" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 13 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Export Period Start Date" : lio_item.Abbreviation = "Start Date" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 17 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Export Period End Date" : lio_item.Abbreviation = "End Date" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 18 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "System Export Date" : lio_item.Abbreviation = "Sys Date" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 19 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Record Number" : lio_item.Abbreviation = "Record" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 16 : lstPayroll.Items.Add(lio_item)
		' The record markers use ids 252 and 253, outside the 1 to 19 and 200 to 207 ranges used
		' above.
		lio_item = New clsRpItem : lio_item.Title = "End of Record Marker" : lio_item.Abbreviation = "EOR" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 252 : lstPayroll.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Start of Record Marker" : lio_item.Abbreviation = "SOR" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 253 : lstPayroll.Items.Add(lio_item)
		'EMPLOYEE DATA
		lstEm.Items.Clear()
		lstEm.DisplayMember = "Title"
		lio_item = New clsRpItem : lio_item.Title = "Full Name" : lio_item.Abbreviation = "Name" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 100 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "First Name" : lio_item.Abbreviation = "First" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 101 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Middle Name" : lio_item.Abbreviation = "Middle" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 102 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem : lio_item.Title = "Middle Initial" : lio_item.Abbreviation = "M Initial" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 103 : lstEm.Items.Add(lio_item)
		' This title is a placeholder that the category switch overwrites. For any other category
		' it stays Last Name, with no abbreviation assigned here.
		lio_item = New clsRpItem : lio_item.Title = "Last Name"
		Select Case _category
			Case cEnum.ExCategory.Payroll
				lio_item.Title = "Last Name" : lio_item.Abbreviation = "Last"
			Case cEnum.ExCategory.Form1099
				lio_item.Title = "Last Name/Company Name" : lio_item.Abbreviation = "Last/Company"
		End Select
		lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 104 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem() : lio_item.Title = "Suffix" : lio_item.Abbreviation = "Suffix" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 105 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem() : lio_item.Title = "Address Line One" : lio_item.Abbreviation = "Address" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 106 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem() : lio_item.Title = "Address Line Two" : lio_item.Abbreviation = "Address" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 107 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem() : lio_item.Title = "Address Combined" : lio_item.Abbreviation = "Address" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 108 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem() : lio_item.Title = "City" : lio_item.Abbreviation = "City" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 109 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem() : lio_item.Title = "State" : lio_item.Abbreviation = "State" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 110 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem() : lio_item.Title = "Postal Code" : lio_item.Abbreviation = "Postal" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 111 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem() : lio_item.Title = "City State Zip" : lio_item.Abbreviation = "City/State/Zip" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 112 : lstEm.Items.Add(lio_item)
		lio_item = New clsRpItem() : lio_item.Title = "Country" : lio_item.Abbreviation = "Country" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 113 : lstEm.Items.Add(lio_item)
		' Id 115 is added for both categories. Ids 114 and 120 are payroll only and 116 to 119 are
		' Form 1099 only, so each category's numbering has gaps.
		lio_item = New clsRpItem : lio_item.Title = "Social Security Number" : lio_item.Abbreviation = "SSAN" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 115 : lstEm.Items.Add(lio_item)
		'LIST BY CATEGORY
		Select Case _category
			Case cEnum.ExCategory.Payroll
				lio_item = New clsRpItem : lio_item.Title = "Employee Number" : lio_item.Abbreviation = "Em Num" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 114 : lstEm.Items.Add(lio_item)
				lio_item = New clsRpItem : lio_item.Title = "Badge Number" : lio_item.Abbreviation = "Badge" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 120 : lstEm.Items.Add(lio_item)
				' With the custom-fields feature on, eight custom fields from clsCoCustom slots 0
				' to 7 are added as ids 121 to 128.
				If Reports.AppState.Program.Feature(cEnum.ProgramFeature.PRCustom) = True Then
					Dim lio_c As clsCoCustom
					' Each line builds a clsCoCustom for the employee record category and one
					' slot. Its title and abbreviation are copied into a new item in the Custom
					' family.
					lio_c = New clsCoCustom(cEnum.RecordCategory.Employees, 0) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom : lio_item.IdItem = 121 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Employees, 1) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom : lio_item.IdItem = 122 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Employees, 2) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom : lio_item.IdItem = 123 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Employees, 3) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom : lio_item.IdItem = 124 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Employees, 4) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom : lio_item.IdItem = 125 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Employees, 5) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom : lio_item.IdItem = 126 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Employees, 6) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom : lio_item.IdItem = 127 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Employees, 7) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom : lio_item.IdItem = 128 : lstEm.Items.Add(lio_item)
				End If
				' Panel labels are set only inside the two known categories.
				lblPayroll.Text = "Payroll Data:" : lblEm.Text = "Employee Data:"
			Case cEnum.ExCategory.Form1099
				lblPayroll.Text = "Form 1099 Data:" : lblEm.Text = "Recipient Data:"
				' Recipient-only fields 116 to 119 follow the common ones.
				lio_item = New clsRpItem : lio_item.Title = "Federal Identification Number" : lio_item.Abbreviation = "FEIN" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 116 : lstEm.Items.Add(lio_item)
				lio_item = New clsRpItem : lio_item.Title = "Form Type" : lio_item.Abbreviation = "Form Type" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 117 : lstEm.Items.Add(lio_item)
				lio_item = New clsRpItem : lio_item.Title = "Rc Account Number" : lio_item.Abbreviation = "Rc Account" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 118 : lstEm.Items.Add(lio_item)
				lio_item = New clsRpItem : lio_item.Title = "Contract Title" : lio_item.Abbreviation = "Contract" : lio_item.Family = cEnum.RpItemFamily.Unknown : lio_item.IdItem = 119 : lstEm.Items.Add(lio_item)
				If Reports.AppState.Program.Feature(cEnum.ProgramFeature.PRCustom) = True Then
					Dim lio_c As clsCoCustom
					' The recipient custom fields reuse ids 121 to 128. What separates them from
					' the employee ones is the Custom_1099 family and the Recipients record
					' category.
					lio_c = New clsCoCustom(cEnum.RecordCategory.Recipients, 0) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom_1099 : lio_item.IdItem = 121 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Recipients, 1) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom_1099 : lio_item.IdItem = 122 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Recipients, 2) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom_1099 : lio_item.IdItem = 123 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Recipients, 3) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom_1099 : lio_item.IdItem = 124 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Recipients, 4) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom_1099 : lio_item.IdItem = 125 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Recipients, 5) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom_1099 : lio_item.IdItem = 126 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Recipients, 6) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom_1099 : lio_item.IdItem = 127 : lstEm.Items.Add(lio_item)
					lio_c = New clsCoCustom(cEnum.RecordCategory.Recipients, 7) : lio_item = New clsRpItem() : lio_item.Title = lio_c.Title : lio_item.Abbreviation = lio_c.Abbreviation : lio_item.Family = cEnum.RpItemFamily.Custom_1099 : lio_item.IdItem = 128 : lstEm.Items.Add(lio_item)
				End If
		End Select
		' Called last, once both item lists, every combo, _columnKeyPrefix and _breakout are set,
		' so it sees the fully prepared form state.
		LoadColumns()
	End Sub

End Class
End Namespace
