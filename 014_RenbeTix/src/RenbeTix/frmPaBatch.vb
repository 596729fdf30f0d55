' Batch payroll entry form: a grid with one row per recipient in the list passed to the
' constructor and one column per batch report item, where the user types hours, amounts or rates.
' koStandard builds the grid and the total boxes under it. The item list links each item to its
' grid column through the item's Index, and menuPPColumnType, indexed by the same column number,
' holds each column's value kind. EditComplete checks each cell and refreshes its column total.
' Process turns every row into a PayRecord, saves it depending on permission and net pay, and
' fills mo_BatchRowsAL, which the Report button renders.
#Region "Namespaces"
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports
#End Region

Namespace RenbeTix
	Public Class frmPaBatch

		''' <summary>
		''' Control array of read-only total boxes under the grid; koStandard adds two hidden boxes
		''' first so that box index N always sits under grid column N.
		''' </summary>
		Private mo_CA_TextBox As clsCA_TextBox
		Private mabo_Processed As Boolean = False						' true if the batch has been processed
		''' <summary>
		''' List of cListItem passed to the constructor; each item's Id and Display fill cells 0 and
		''' 1 of one grid row.
		''' </summary>
		Private maal_ToPayAL As ArrayList	 ' support
		Private mad_PayDate As Date						 ' support
		Private mad_BeginDate As Date						' support
		Private mad_EndDate As Date						' support
		''' <summary>
		''' Indexed by grid column number, so it covers columns 0 to 14; columns 0 and 1 are never
		''' set. An item whose family matches none of the cases in koStandard keeps whatever value
		''' the slot already held, initially 0.
		''' </summary>
		Private menuPPColumnType(14) As ppColumnType

		Private modified As Boolean ' true if any cells in the grid have been modified
		Private mo_BatchItemsAL As New ArrayList ' list of clsRpItem objects
		Private mo_BatchRowsAL As New ArrayList ' list of batch rows to print in report
		''' <summary>
		''' Column kind: only Hours and Amount columns get running totals and a value in the
		''' report's totals row; Rate columns are left blank.
		''' </summary>
		Private Enum ppColumnType
			Hours = 1
			Amount = 2
			Rate = 3
		End Enum

		''' <summary>
		''' Closing event - if anything has been entered into the grid and not processed, give the user 
		'''								 one more chance to cancel the request to close the window.
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		Private Sub frmPaBatch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
			Dim ls_Msg As String
			' The form is popped off AppState.FormStack only when the close goes ahead, so a
			' cancelled close leaves the stack unchanged.
			If modified And Not mabo_Processed Then
				ls_Msg = "You have entered data that has not yet been processed.  " & _
								 "If you close this window " & _
								 "all of the data will be lost.  Do you want to close the window?"
				' Button2 (No) is the default, so pressing Enter keeps the window open.
				If MessageBox.Show(ls_Msg, "Batch Data Entry", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
					e.Cancel = True
				Else
					AppState.FormStack.Pop()
				End If
			Else
				AppState.FormStack.Pop()
			End If
		End Sub

		''' <summary>
		''' Setup button was clicked - give the user options to modify the payroll period to which the 
		'''								 entered amounts will apply, or to add/remove items from the list of items.
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
			Dim lo As frmPaBatchSet 
			Dim ls_Msg As String
			If modified And Not mabo_Processed Then
				ls_Msg = "You have entered data that has not yet been processed.  " & _
								 "If you modify the setup this data will be lost.  Do you want to continue?"
				If MessageBox.Show(ls_Msg, "Batch Setup", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
					Exit Sub
				End If
			End If
			' Pushed before the dialog is shown; the dialog result decides whether the grid is
			' rebuilt.
			AppState.FormStack.Push(Me)
			lo = New frmPaBatchSet
			lo.ShowDialog()
			' On OK, the previous report rows and flags are reset and koStandard reloads the item
			' list, so items added or removed in the dialog become columns. The pay dates and
			' recipient list stay those given to the constructor.
			If lo.DialogResult = DialogResult.OK Then
				mo_BatchRowsAL.Clear()
				btnReport.Enabled = False
				mabo_Processed = False
				modified = False
				koStandard()
			End If
		End Sub

		''' <summary>
		''' Close button was clicked - close the window.
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
			Me.Close()
		End Sub

#Region "Standard"
		''' <summary>
		''' Initialize this window based on the settings that were just changed.
		''' </summary>
		Private Sub koStandard()
			Dim ll_ColRight As Integer
			Dim ll_namewidth As Integer
			Dim ll_ColCnt As Integer
			Dim ll_n As Integer
			Dim lo_item As cListItem
			Dim lo_rpitem As clsRpItem
			' Read from the constructor's pay date; this field is not changed anywhere in this
			' form.
			txtPayDate.Text = Format(mad_PayDate, AppState.Company.DateFormat)
			' The order of this list sets the column order: the first item goes in grid column 2,
			' the next in column 3, and so on.
			mo_BatchItemsAL = ReportItemBase.LoadRpItems(RpIdentifier.PayrollBatch, True)
			'
			' change the width of the grid to match the applicable items
			' 
			Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(Me.Handle)
			' Scale factor for all pixel sizes below; at 144 DPI factorNum is 1.5, at 96 DPI it is
			' 1.
			Dim factorNum As Single = g.DpiX / 96
			g.Dispose()

			' Grid width is 160 for the name plus 60 per item plus 20, with a floor of 540. At 96
			' DPI, 3 items give 360, raised to 540 (form width 584); 8 items give 660 (form width
			' 704).
			ll_namewidth = 160 * factorNum

			For Each lo_rpitem In mo_BatchItemsAL
				ll_namewidth += CInt(60 * factorNum)
			Next
			ll_namewidth += CInt(20 * factorNum)
			If ll_namewidth < CInt(540 * factorNum) Then ll_namewidth = 540 * factorNum
			grd.Width = ll_namewidth : grd.UpdateSize()
			Me.Width = ll_namewidth + 44 * factorNum
			' Centres the form horizontally in the main window's client area, clamped to a left
			' edge of at least 4, with the top fixed at 4.
			ll_ColRight = CInt(AppState.MainForm.ClientSize.Width / 2) - CInt(Me.Width / 2)
			If ll_ColRight < 4 Then ll_ColRight = 4
			Me.Location = New Point(ll_ColRight, 4)

			grd.Clear()
			For ll_n = 0 To 11
				' for some reason grd.Clear didn't clear anything beyond the 11th item, 
				' but then when we clear them manually the Columns property is no longer available
				grd.Column(ll_n).Text = ""
			Next
			' Column 0 holds the recipient id at zero width, so it is hidden but still readable by
			' Process.
			grd.Column(0).Alignment = ContentAlignment.MiddleLeft : grd.Column(0).Text = "" : grd.Column(0).Width = 0
			grd.Column(1).Alignment = ContentAlignment.MiddleLeft : grd.Column(1).Text = "Name" : grd.Column(1).Width = 160 * factorNum
			' we have a text box at the bottom of the grid if user wants
			' to see the running totals of amounts for each column
			ll_ColCnt = 1

			' make two text box control arrays one for userid and one for name
			mo_CA_TextBox.RemoveAll()

			' Placeholders for the Id and Name columns, so total box indexes line up with grid
			' column indexes.
			mo_CA_TextBox.AddNew
			mo_CA_TextBox(0).Visible = False
			mo_CA_TextBox.AddNew
			mo_CA_TextBox(1).Visible = False

			For Each lo_rpitem In mo_BatchItemsAL
				ll_ColCnt += 1
				grd.Column(ll_ColCnt).Alignment = ContentAlignment.MiddleRight
				grd.Column(ll_ColCnt).Text = lo_rpitem.Abbreviation
				grd.Column(ll_ColCnt).Width = 60 * factorNum
				mo_CA_TextBox.AddNew
				mo_CA_TextBox(ll_ColCnt).Width = 59 * factorNum
				' Places each total box under its column: at 96 DPI, column 2 sits at x = 62 + 120
				' = 182 and y = 385.
				mo_CA_TextBox(ll_ColCnt).Location = New Point((62 * factorNum) + (ll_ColCnt * (60 * factorNum)), 385 * factorNum)
				mo_CA_TextBox(ll_ColCnt).ReadOnly = True
				mo_CA_TextBox(ll_ColCnt).TextAlign = HorizontalAlignment.Right
				mo_CA_TextBox(ll_ColCnt).TabStop = False
				Select Case lo_rpitem.Family
					Case RpItemFamily.CheckAmount, RpItemFamily.TaxAmount, RpItemFamily.TaxCreditAmount
						menuPPColumnType(ll_ColCnt) = ppColumnType.Amount
					Case RpItemFamily.CheckRate, RpItemFamily.TaxRate, RpItemFamily.TaxCreditRate
						menuPPColumnType(ll_ColCnt) = ppColumnType.Rate
					Case RpItemFamily.CheckHours
						menuPPColumnType(ll_ColCnt) = ppColumnType.Hours
				End Select
				' Process reads each item's cell through this Index, so it must match the column
				' assigned just above.
				lo_rpitem.Index = ll_ColCnt
			Next
			' ll_ColRight is reused here as the last item column, for example 4 when there are
			' three items.
			ll_ColRight = ll_ColCnt
			grd.ColumnCalc()
			'
			' fill the grid
			'
			ll_n = -1
			' Rows are added one at a time, one per recipient; an empty list leaves the grid with
			' no rows.
			For Each lo_item In maal_ToPayAL
				ll_n += 1
				grd.Rows = ll_n + 1
				grd.Row(ll_n).Cell(0).Text = lo_item.Id ' need to be able to set the text in cell by item ID
				grd.Row(ll_n).Cell(1).Text = lo_item.Display.Trim
				For ll_ColCnt = 2 To ll_ColRight
					' Only item columns (2 and up) are editable; Hours columns move to the next
					' cell across, and every other kind moves vertically.
					grd.Row(ll_n).Cell(ll_ColCnt).EditStatus = EditStatus.KeySensitive
					grd.Row(ll_n).Cell(ll_ColCnt).KeyAction = KeyAction.ArrowNext
					Select Case menuPPColumnType(ll_ColCnt)
						Case ppColumnType.Hours
							grd.Row(ll_n).Cell(ll_ColCnt).KeyAction = KeyAction.ArrowNext ' tab to next cell
						Case Else
							grd.Row(ll_n).Cell(ll_ColCnt).KeyAction = KeyAction.ArrowVertical ' carriage return to next cell
					End Select
				Next
			Next
			grd.Refresh()
		End Sub

#Region "Event Handlers"
		Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
			Dim ll_cnt As Integer
			Dim ldec_totnet As Decimal
			Dim lo_rpitem As clsRpItem
			Dim lo_payroll As PayRecord
			Dim lo_cmp As PayrollItem
			Dim lec_amt() As Decimal
			Dim lo_tax As TaxLine2
			Dim ll_cnt2 As Integer
			Dim ll_cnt3 As Integer
			Dim ll_ColCnt As Integer
			Dim ll_RecordsCreated As Integer
			Dim ll_ZeroNet As Integer
			Dim ll_Negative As Integer
			Dim ll_PermCnt As Integer
			Dim ls_Msg As String
			Dim lb_SkipZeroNet As Boolean
			Dim lb_SkipNegativeNet As Boolean
			Dim objBatchRow As BatchReport.BatchRowType
			Dim objBatchItem As BatchReport.BatchItemType

			' Keep from re-processing over and over again
			If mabo_Processed Then 
				ls_Msg = "This data has already been processed.  If you process it again it will create " & _
						"duplicate payroll records.  Is that really what you want to do?"
				If MessageBox.Show(ls_Msg,"Process Already Complete", MessageBoxButtons.YesNo, _
						MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
					Exit Sub
				End If
			End If
			' Both settings are stored as strings and read through CBool. When "Zero Net Pay" is
			' True, zero-net records are saved rather than skipped; "Negative Net Pay" works the
			' same way for negative net pay. The defaults are True and False.
			lb_SkipZeroNet = CBool(AppState.Company.GetSetting("Settings", "Zero Net Pay", "True"))
			lb_SkipNegativeNet = CBool(AppState.Company.GetSetting("Settings", "Negative Net Pay", "False"))

			ll_cnt3 = 0
			ll_RecordsCreated = 0
			ll_ZeroNet = 0
			ll_Negative = 0
			
			'
			' set the payroll record class to read payroll entries for specific payrolls defined by 
			' check date, begin date, and end date
			'
			Cursor.Current = Cursors.WaitCursor
			' The progress maximum is the row count plus one, so the totals row is included.
			AppState.MainForm.ProgressStart("Processing Batch Data", grd.Rows + 1)
			mo_BatchRowsAL.Clear()
			' Header row at index 0; its item indexes come from ColNumber + 2, while the data rows
			' below use grid column numbers.
			objBatchRow = New BatchReport.BatchRowType
			objBatchRow.Index = 0
			objBatchRow.Name = "Name"
			objBatchRow.Net = "Net Pay"
			objBatchRow.DataAL = New ArrayList
			For Each lo_rpitem In mo_BatchItemsAL
				objBatchItem = New BatchReport.BatchItemType
				objBatchItem.Index = lo_rpitem.ColNumber + 2
				objBatchItem.Text = lo_rpitem.Abbreviation
				objBatchRow.DataAL.Add(objBatchItem)
			Next
			mo_BatchRowsAL.Add(objBatchRow)

			' Upper bound Count + 2 covers grid columns 2 through Count + 1, which is one
			' accumulator per item column.
			ReDim lec_amt(mo_BatchItemsAL.Count + 2)
			For ll_cnt = 0 To grd.Rows - 1
				' Cell 0 text is converted implicitly to the recipient id used to build the
				' PayRecord.
				ll_cnt2 = grd.Row(ll_cnt).Cell(0).Text
				lo_payroll = New PayRecord(mad_PayDate, mad_BeginDate, mad_EndDate, ll_cnt2)
				' First pass sets component values from the grid. An empty or non-numeric cell
				' makes the conversion throw, and the empty Catch leaves the component's loaded
				' value in place. For example, a blank cell keeps the existing hours.
				For Each lo_rpitem In mo_BatchItemsAL
					Select Case lo_rpitem.Family
						Case RpItemFamily.CheckAmount, RpItemFamily.CheckHours
							For Each lo_cmp In lo_payroll.Components
								' Only the first component whose IdCoCmp matches the item is set;
								' Exit For stops the search.
								If lo_cmp.IdCoCmp = lo_rpitem.IdItem Then
									Select Case lo_cmp.Calculation 
										Case CmpCalculation.Hours, CmpCalculation.TaxableHours, _
												CmpCalculation.AddOn
											Try
												lo_cmp.Hours = grd.Row(ll_cnt).Cell(lo_rpitem.Index).Text
											Catch
											End Try
										Case Else
											Try
												lo_cmp.Amount = grd.Row(ll_cnt).Cell(lo_rpitem.Index).Text
											Catch
											End Try
									End Select
									Exit For
								End If
							Next lo_cmp
						Case RpItemFamily.CheckRate
							For Each lo_cmp In lo_payroll.Components
								If lo_cmp.IdCoCmp = lo_rpitem.IdItem Then
									Select Case lo_cmp.Calculation
										Case CmpCalculation.Hours, CmpCalculation.TaxableHours, _
												CmpCalculation.AddOn
											Try
												lo_cmp.Rate = grd.Row(ll_cnt).Cell(lo_rpitem.Index).Text
											Catch
											End Try
										Case Else
											Try
												lo_cmp.Amount = grd.Row(ll_cnt).Cell(lo_rpitem.Index).Text
											Catch
											End Try
									End Select
									Exit For
								End If
							Next lo_cmp
					End Select
				Next lo_rpitem
				' Order matters here. Taxes are first calculated from the components just set. The
				' second pass then replaces them with any tax amounts or rates typed in the grid,
				' and the final CalculateTotals(False) recomputes net pay without recalculating
				' taxes, so those entered values are kept.
				lo_payroll.CalculateTotals(True) 'Calculate Taxes Value
				For Each lo_rpitem In mo_BatchItemsAL
					Select Case lo_rpitem.Family
						Case RpItemFamily.TaxAmount, RpItemFamily.TaxCreditAmount
							For Each lo_tax In lo_payroll.Taxes
								If lo_tax.IdCoTax = lo_rpitem.IdItem Then
									Try
										lo_tax.Amount = grd.Row(ll_cnt).Cell(lo_rpitem.Index).Text
									Catch
									End Try
									Exit For
								End If
							Next lo_tax
						Case RpItemFamily.TaxRate, RpItemFamily.TaxCreditRate
							For Each lo_tax In lo_payroll.Taxes
								If lo_tax.IdCoTax = lo_rpitem.IdItem Then
									Try
										lo_tax.Rate = grd.Row(ll_cnt).Cell(lo_rpitem.Index).Text
									Catch
									End Try
									Exit For
								End If
							Next lo_tax
					End Select
				Next lo_rpitem
				lo_payroll.CalculateTotals(False)	' Do not recalculate taxes
				' Report row index for this recipient, starting at 1 because the header row uses
				' 0.
				ll_cnt3 = ll_cnt3 + 1
				objBatchRow = New BatchReport.BatchRowType
				objBatchRow.Index = ll_cnt3
				objBatchRow.Name = Recipient.sGetName(ll_cnt2, AppState.Company.NameFormat)
				objBatchRow.Net = Format(lo_payroll.NetPay, "0.00")
				objBatchRow.DataAL = New ArrayList
				
				' Added before the permission and net-pay checks, so the totals row includes rows
				' that are not saved.
				ldec_totnet += lo_payroll.NetPay
				
				' The raw cell text goes into the report row. Every item column is summed, rates
				' included, but only Amount and Hours sums are shown in the totals row.
				For ll_ColCnt = 2 To mo_BatchItemsAL.Count + 1
					objBatchItem = New BatchReport.BatchItemType
					objBatchItem.Index = ll_ColCnt
					objBatchItem.Text = grd.Row(ll_cnt).Cell(ll_ColCnt).Text
					objBatchRow.DataAL.Add(objBatchItem)
					Try
						lec_amt(ll_ColCnt) += CDec(grd.Row(ll_cnt).Cell(ll_ColCnt).Text)
					Catch
					End Try
				Next ll_ColCnt
				' The permission check comes before the net-pay checks; a recipient without
				' permission is counted and not saved, although the record was still calculated.
				If Not clsCMain.CheckPermissions(AppState.Permissions, Recipient.GetPermissions(ll_cnt2), UserPermission.PayrollDataEntry) Then
					ll_PermCnt += 1
					objBatchRow.Net = "Permission"
				Else
					' With the default settings, a net of 0 is saved and shown as "0.00", while a
					' net of -5 is counted, not saved, and shown as "Negative"; a positive net is
					' always saved.
					If lo_payroll.NetPay = 0 Then 'Zero Net

						If lb_SkipZeroNet Then
							lo_payroll.Save()
							ll_RecordsCreated += 1
							objBatchRow.Net = "0.00"
						Else
							ll_ZeroNet += 1
							objBatchRow.Net = "Zero Net"
						End If

					ElseIf lo_payroll.NetPay < 0 Then 'Negative Net

						If lb_SkipNegativeNet Then
							lo_payroll.Save()
							ll_RecordsCreated += 1
							objBatchRow.Net = Format(lo_payroll.NetPay, "0.00")
						Else
							ll_Negative += 1
							objBatchRow.Net = "Negative"
						End If

					Else ' Positive Net
						lo_payroll.Save()
						ll_RecordsCreated += 1
						objBatchRow.Net = Format(lo_payroll.NetPay, "0.00")
					End If
				End If

				mo_BatchRowsAL.Add(objBatchRow)
				AppState.MainForm.ProgressUpdate(ll_cnt3, "")
			Next ll_cnt
			'   Next Record listed, Grand Total Line!
			ll_cnt3 = ll_cnt3 + 1
			' Grand totals row, placed after the last recipient row.
			objBatchRow = New BatchReport.BatchRowType
			objBatchRow.Index = ll_cnt3
			objBatchRow.Name = "Totals:"
			objBatchRow.Net = Format(ldec_totnet, "0.00")
			objBatchRow.DataAL = New ArrayList
			For ll_ColCnt = 2 To mo_BatchItemsAL.Count + 1
				objBatchItem = New BatchReport.BatchItemType
				objBatchItem.Index = ll_ColCnt
				If menuPPColumnType(ll_ColCnt) = ppColumnType.Amount Or _
						menuPPColumnType(ll_ColCnt) = ppColumnType.Hours Then
					objBatchItem.Text = Format(lec_amt(ll_ColCnt), "0.00")
				Else
					objBatchItem.Text = ""
				End If
				objBatchRow.DataAL.Add(objBatchItem)
			Next
			mo_BatchRowsAL.Add(objBatchRow)
			AppState.MainForm.ProgressUpdate(ll_cnt3, "")
			AppState.MainForm.ProgressEnd()
			Cursor.Current = Cursors.Default

			' Tell User What Happened
			ls_Msg = "Batch processing is complete." & vbCrLf
			' Builds a summary with a separate singular or plural sentence for records created and
			' for each skip reason that occurred.
			If ll_RecordsCreated = 0 Then
				ls_Msg = ls_Msg & "No new payroll records were created." & vbCrLf
			ElseIf ll_RecordsCreated = 1 Then
				ls_Msg = ls_Msg & "One new payroll record was created." & vbCrLf
			Else
				ls_Msg = ls_Msg & ll_RecordsCreated & " new payroll records were created." & vbCrLf
			End If
			If ll_PermCnt > 0 Then
				If ll_PermCnt = 1 Then
					ls_Msg = ls_Msg & "One recipient was skipped because you don't " & _
							"have permission to enter payroll data." & vbCrLf
				Else
					ls_Msg = ls_Msg & ll_PermCnt & _
							" recipients were skipped because you don't have permission " & _
							"to enter payroll data." & vbCrLf
				End If
			End If
			If ll_ZeroNet > 0 Then
				If ll_ZeroNet = 1 Then
					ls_Msg = ls_Msg & "One recipient was skipped because the net pay would have been zero." & vbCrLf
				Else
					ls_Msg = ls_Msg & ll_ZeroNet & " recipients were skipped because the net pay would have been zero." & vbCrLf
				End If
			End If
			If ll_Negative > 0 Then
				If ll_Negative = 1 Then
					ls_Msg = ls_Msg & "One recipient was skipped because the net pay would have been negative."
				Else
					ls_Msg = ls_Msg & ll_Negative & " recipients were skipped because the net pay would have been negative."
				End If
			End If

			MessageBox.Show(ls_Msg, "Process Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
			' Set only after a full run; pressing Process again now asks for confirmation first.
			mabo_Processed = True
			btnReport.Enabled = True
		End Sub

#End Region

#Region "Everything Below is specific to Batch Mode"
		''' <summary>
		''' Runs after a cell edit; px is the row and py the column. Non-empty numeric text is
		''' reformatted with "0.00####", so "3" becomes "3.00", "12.5" becomes "12.50" and
		''' "1.234567" is unchanged. Text that cannot be converted stays as typed and turns red. Any
		''' non-empty entry, even an invalid one, sets modified.
		''' </summary>
		Private Sub grd_EditComplete(ByVal px As Integer, ByVal py As Integer) Handles grd.EditComplete
			Dim ll_n As Integer
			Dim ldec_answer As Decimal
			If grd.Row(px).Cell(py).Text <> "" Then
				Try
					ldec_answer = grd.Row(px).Cell(py).Text
					grd.Row(px).Cell(py).ForeColor = SystemColors.ControlText
					grd.Row(px).Cell(py).Text = Format(ldec_answer, "0.00####")
				Catch ex As Exception
					ldec_answer = 0
					grd.Row(px).Cell(py).ForeColor = Color.Red
				End Try
				modified = True
			End If
			' The column total is rebuilt over every row rather than adjusted, so blank and
			' invalid cells add nothing and a cleared cell drops out of the sum.
			If menuPPColumnType(py) = ppColumnType.Amount Or _
					menuPPColumnType(py) = ppColumnType.Hours Then
				ldec_answer = 0
				For ll_n = 0 To grd.Rows - 1
					Try
						ldec_answer += CDec(grd.Row(ll_n).Cell(py).Text)
					Catch
					End Try
				Next ll_n
				mo_CA_TextBox(py).Text = Format(ldec_answer, "0.00####")
			Else
				mo_CA_TextBox(py).Text = ""
			End If
		End Sub

		''' <summary>
		''' Renders the rows built by the last Process run; the button is enabled only after a run,
		''' and Setup disables it again.
		''' </summary>
		Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
			Dim lo_Report As New BatchReport(RpIdentifier.PayrollBatch)
			lo_Report.RenderReport(mad_PayDate, mo_BatchRowsAL)
			AppState.Session.FormStack.Push(Me)
		End Sub

#End Region

#Region "Help"
		Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
			GetHelp()
		End Sub
		''' <summary>
		''' Marking the event handled keeps it from being passed on to the parent control after the
		''' form's own topic is shown.
		''' </summary>
		Private Sub OnHelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
			e.Handled = True
			GetHelp()
		End Sub
		Private Sub GetHelp()
			cGen.ShowHelpTopic(AppState.MainForm, "PaBatch")
		End Sub
#End Region

#End Region

		''' <summary>
		''' Order matters: the dates, the recipient list and mo_CA_TextBox must all be set before
		''' koStandard, which reads the first three and calls RemoveAll on the last.
		''' </summary>
		Public Sub New(ByVal ao_ToPayAL As ArrayList, ByVal ad_PayDate As Date, _
				ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date)
			InitializeComponent()
			Me.MdiParent = AppState.MainForm
			maal_ToPayAL = ao_ToPayAL
			mad_PayDate = ad_PayDate
			mad_BeginDate = ad_BeginDate
			mad_EndDate = ad_EndDate
			mo_CA_TextBox = New clsCA_TextBox(Me)
			koStandard()
		End Sub
	End Class
End Namespace
