' Builds the payroll records report with one row per aPy record paid in the chosen period. Each
' row shows status, date, pay-by flags, employee name, and income, tax and deduction totals summed
' per record. RunReport prompts for dates and displays the result, while GenerateForPrinter takes
' dates and a printer and then saves or prints. Both call BuildRecordsReport, which fills
' Document, paginates the rows and sets LastPage2. Without the required permission,
' CanChangeLayout is False and ResetReport replaces all data loading.
Imports RenbeTix
Imports System.Xml

Namespace Reports
Class PayrollRecordsReport
	Inherits ReportPrinterBase
	Public Sub New()
		
		MyBase.New()
		Identifier2 = Support.cEnum.RpIdentifier.PayrollRecordsReport
		ReportTitle = TitleText
		CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
		AllowableDates2 = Support.cEnum.RpAllowableDates.StartOrEndDate
		DefaultDates2 = Support.cEnum.RpDefaultDates.StartAndEndOfQuarter
		HelpTopic = HelpTopicKey
		Me.ApplyPrinterSettings(False, False, "**", 0)
	End Sub
	
	Private Shared TitleText As String = "Payroll Records Report"
	Private Shared RequiredPermission As Support.cEnum.UserPermission = Support.cEnum.UserPermission.Pay_Ded_Rcrd_Pay
	Private Shared HelpTopicKey As String = "RpPD_Records"
	
	Public Shared Function GetTitle() As String
		GetTitle = TitleText
	End Function
	
	Public Shared Function HasPermission() As Boolean
		HasPermission = AppState.Session.Permissions.Checked(RequiredPermission)
	End Function
	
	Public Shared Function GetReportKey() As String
		GetReportKey = HelpTopicKey
	End Function
	
	''' <summary>
	''' Without permission, the reset report is shown with no prompt. If the user cancels the date
	''' prompt, nothing is shown and the session's FormStack is popped once.
	''' </summary>
	Public Sub RunReport()
		If Not CanChangeLayout Then
			ResetReport()
			MyBase.ShowDisplayWindow(True)
		ElseIf Me.PromptDates("") = System.Windows.Forms.DialogResult.OK Then 
			BuildRecordsReport()
			MyBase.ShowDisplayWindow(True)
		Else
			AppState.Session.FormStack.Pop()
		End If
		
	End Sub
	
	''' <summary>
	''' PreviewAndPrint True routes the report to SaveReport; False routes it to PrintReport.
	''' Without permission, the date and printer arguments go unused.
	''' </summary>
	Public Sub GenerateForPrinter(ByVal pEffectiveStartDateTime As Date, ByVal pEffectiveEndDateTime As Date, ByVal pPrimaryOrderedBy As String, ByVal myPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal PreviewAndPrint As Boolean)
		
		If Not CanChangeLayout Then
			ResetReport()
		Else
			Me.SetDatesAndPrinter(pEffectiveStartDateTime, pEffectiveEndDateTime, pPrimaryOrderedBy, myPrinterSettings)
			
			BuildRecordsReport()
		End If
		
		If PreviewAndPrint Then
			Me.SaveReport()
		Else
			PrintReport()
		End If
	End Sub
	
	''' <summary>
	''' BuildReportXml must run first so that Document exists. DateStart2 and DateEnd2 must already
	''' be set, which the callers do through PromptDates or SetDatesAndPrinter.
	''' </summary>
	Public Sub BuildRecordsReport()
		Dim I As Integer = 0
		Dim PageElement As XmlElement = Nothing
		BuildReportXml()
		WriteLayoutXml()
		Me.AddCompanyElement(False, False)
		AddReportPeriod()
		Dim Rec As XmlElement
		Dim Atr As XmlElement
		
		'' NOTE: 1 is the hard coded Tax/Ded. group for Taxes

		Dim sSQLTax As String = "SELECT SUM(Amount) AS TotalTax "
		sSQLTax = sSQLTax & "FROM aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed "
		sSQLTax = sSQLTax & "WHERE aCoDed.TaxDed = " & 1 & " "
		sSQLTax = sSQLTax & "AND aCoDed.Payer = " & 1 & " "
		sSQLTax = sSQLTax & "AND aPyDed.IdPy = "
		
		'' NOTE: 2 is the hard coded Tax/Ded. group for Deductions

		Dim sSQLDed As String = "SELECT SUM(Amount) AS TotalDed "
		sSQLDed = sSQLDed & "FROM aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed "
		sSQLDed = sSQLDed & "WHERE aCoDed.TaxDed = " & 2 & " "
		sSQLDed = sSQLDed & "AND aCoDed.Payer = " & 1 & " "
		sSQLDed = sSQLDed & "AND aPyDed.IdPy = "
		
		Dim PyCount As Integer
		Dim DRc As OleDb.OleDbDataReader
		Dim NewPage As Boolean
		Dim PageNumber As Integer
		Dim RowTop As Single
		Dim Data As XmlElement
		Data = Document.CreateElement("ReportData")
		
		If Not CanChangeLayout Then
			PageNumber = 1
		Else
			NewPage = True
			' This only sizes the progress bar; the rows come from the next query over the same
			' date range.
			AppState.Session.Co.Cmd.CommandText = "SELECT COUNT(Id) AS RCount FROM aPy WHERE PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# "
			DRc = AppState.Session.Co.Cmd.ExecuteReader
			Do While DRc.Read
				If DRc.HasRows Then
					PyCount = CInt(DRc("RCount"))
				End If
			Loop 
			DRc.Close()
			AppState.Session.Co.Cmd.CommandText = "SELECT Id, Status, PayDate, PayByJob, PayByTime, IdEm, NetPay FROM aPy WHERE PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# ORDER BY PayDate, Id;"
			DRc = AppState.Session.Co.Cmd.ExecuteReader
			
			' An empty period creates no Page element but still sets LastPage2 to 1.
			If DRc.HasRows Then
				
				AppState.MainForm.ProgressStart("Records Report", PyCount)
				
				NewPage = True
				PageNumber = 0
				Do While DRc.Read
					If NewPage Then
						PageNumber = PageNumber + 1
						PageElement = Document.CreateElement("Page")
						PageElement.SetAttribute("Number", CStr(PageNumber))
						RowTop = 110
						NewPage = False
					End If
					Rec = Document.CreateElement("Row")
					Atr = Document.CreateElement("Rec")
					Atr.InnerText = CStr(DRc.Item("Id"))
					Rec.AppendChild(Atr)
					Atr = Document.CreateElement("Status")
					Atr.InnerText = Support.cGen.StatusAsShortString(CInt(DRc.Item("Status")))
					Rec.AppendChild(Atr)
					Atr = Document.CreateElement("Date")
					Atr.InnerText = Format(DRc.Item("PayDate"), "MM/dd")
					Rec.AppendChild(Atr)
					Atr = Document.CreateElement("PayByJob")
					' A true flag prints "X" and a false one prints "0".
					If Not CBool(DRc.Item("PayByJob")) Then
						Atr.InnerText = "0"
					Else
						Atr.InnerText = "X"
					End If
					Rec.AppendChild(Atr)
					Atr = Document.CreateElement("PayByTime")
					If Not CBool(DRc.Item("PayByTime")) Then
						Atr.InnerText = "0"
					Else
						Atr.InnerText = "X"
					End If
					Rec.AppendChild(Atr)
					Atr = Document.CreateElement("Name")
					Atr.InnerText = Employee.EmpAsString(CInt(DRc.Item("IdEm")), Support.cEnum.FormatName.lCf31)
					Rec.AppendChild(Atr)
					Dim sSQL As String
					Dim cmdSum As OleDb.OleDbCommand
					
					Atr = Document.CreateElement("Income")
					Atr.InnerText = ""
					' A record with no income rows gives a DBNull sum, so CDec throws and the
					' empty Catch leaves the text blank, which then becomes "0.00". Any other
					' lookup error is hidden the same way.
					sSQL = "SELECT SUM(Amount) AS TotalInc FROM aPyInc WHERE IdPy = " & CStr(DRc.Item("Id"))
					cmdSum = New OleDb.OleDbCommand(sSQL, AppState.Company.Connection)
					Try
						Atr.InnerText = CStr(CDec(cmdSum.ExecuteScalar))
					Catch
					End Try
					cmdSum.Dispose()
					If Atr.InnerText = "" Then Atr.InnerText = "0.00"
					Rec.AppendChild(Atr)
					Atr = Document.CreateElement("Taxes")
					Atr.InnerText = ""
					sSQL = sSQLTax & CStr(DRc.Item("Id"))
					cmdSum = New OleDb.OleDbCommand(sSQL, AppState.Company.Connection)
					Try
						Atr.InnerText = CStr(CDec(cmdSum.ExecuteScalar))
					Catch
					End Try
					cmdSum.Dispose()
					If Atr.InnerText = "" Then Atr.InnerText = "0.00"
					Rec.AppendChild(Atr)
					Atr = Document.CreateElement("Deductions")
					Atr.InnerText = ""
					sSQL = sSQLDed & CStr(DRc.Item("Id"))
					cmdSum = New OleDb.OleDbCommand(sSQL, AppState.Company.Connection)
					' Here DBNull is tested directly, so only a null sum becomes "0.00" and other
					' query errors propagate out of the build. When the sum is not null, the query
					' runs a second time.
					If IsDBNull(cmdSum.ExecuteScalar) Then
						Atr.InnerText = "0.00"
					Else
						Atr.InnerText = CStr(CDec(cmdSum.ExecuteScalar))
					End If
					cmdSum.Dispose()
					Rec.AppendChild(Atr)
					Atr = Document.CreateElement("NetPay")
					Atr.InnerText = CStr(DRc("NetPay"))
					Rec.AppendChild(Atr)
					' Example: with BodyHeight 20 and UsableHeight 1000 the limit is 950. Rows 1
					' to 42 fill page 1, and row 43 (RowTop 970) opens page 2, where RowTop
					' restarts at 110.
					RowTop = RowTop + Layout.BodyHeight
					If (RowTop > Layout.UsableHeight - 50) Then
						Data.AppendChild(PageElement)
						PageNumber = PageNumber + 1
						PageElement = Document.CreateElement("Page")
						PageElement.SetAttribute("Number", CStr(PageNumber))
						PageElement.AppendChild(Rec)
						RowTop = 110
					Else
						PageElement.AppendChild(Rec)
					End If
					
					I += 1
					AppState.MainForm.ProgressUpdate(I, "")
				Loop 
				' NewPage turns False with the first row, so this appends the last open page only
				' when rows were read.
				If Not NewPage Then Data.AppendChild(PageElement)
			Else
				PageNumber = 1
			End If
			
			DRc.Close()
		End If
		Document.DocumentElement.AppendChild(Data)
		LastPage2 = PageNumber
		
		' Runs on every path, including the empty and permission-less cases.
		AppState.MainForm.ProgressEnd()
	End Sub
End Class
End Namespace
