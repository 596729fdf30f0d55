' Builds the remote data billing report for the current customer as XML pages. BuildReport fetches
' billing rows for the chosen dates and walks them grouped by company. Each printable line goes to
' AppendLine, which places it on the current page or opens a new one. Payroll, report and employee
' rows print at once and add to a primary total; credits only add to it. E-file rows are held in a
' list until the company's primary subtotal is written. Totals, the held list and the page
' position live in instance fields shared by all the Add methods, so they only make sense inside
' one BuildReport pass.
Imports System.Data.SqlClient, RenbeTix.Support
Namespace Reports
Friend Class RemoteBillingReport : Inherits ReportPrinterBase

	Private Shared _reportTitle As String = "Remote Data Billing Report"
	''' <summary>
	''' Evaluated when the class is first used, and read again for the user now logged on by each
	''' new instance and by HasBillingPermission.
	''' </summary>
	Private Shared _hasPermission As Boolean = (AppState.Session2.Permissions.Checked(cEnum.UserPermission.accHasRemote))
	''' <summary>
	''' The layout permission is tied to the remote permission, and RunReport and BuildReport both
	''' use it to decide whether any billing data is shown at all.
	''' </summary>
	Public Sub New()
		MyBase.New()

		MyBase.Identifier2 = cEnum.RpIdentifier.RemoteBilling
		MyBase.ReportTitle = RemoteBillingReport._reportTitle
		MyBase.CanChangeLayout = RemoteBillingReport.HasBillingPermission()
		MyBase.AllowableDates2 = cEnum.RpAllowableDates.anyFromPast
		MyBase.DefaultDates2 = cEnum.RpDefaultDates.lastMonth
		MyBase.IsPageNumbered = False

		MyBase.HelpTopic = "RpOT_RmBilling"

		MyBase.ApplyPrinterSettings(False, False, "**", 0)

	End Sub

	Public Shared Function GetReportTitle() As String
		GetReportTitle = RemoteBillingReport._reportTitle
	End Function

	Public Shared Function HasBillingPermission() As Boolean
		RemoteBillingReport._hasPermission = AppState.Session2.Permissions.Checked(cEnum.UserPermission.accHasRemote)
		HasBillingPermission = RemoteBillingReport._hasPermission
	End Function

	''' <summary>
	''' Without permission the report is reset and shown empty, and no dates are asked for. With
	''' permission the user picks dates first; cancelling pops the session's form stack instead of
	''' showing a window.
	''' </summary>
	Public Sub RunReport()
		If Not MyBase.CanChangeLayout Then
			MyBase.ResetReport()
			MyBase.ShowDisplayWindow(True)
		Else
			If MyBase.PromptDates("") = Windows.Forms.DialogResult.OK Then
				BuildReport()
				MyBase.ShowDisplayWindow(True)
			Else
				AppState.Session2.FormStack.Pop()
			End If
		End If
	End Sub

	''' <summary>
	''' The base XML (layout, company, period) is always written. The ReportData element gets pages
	''' only when CanChangeLayout is true; otherwise it is appended empty and LastPage2 stays 1.
	''' </summary>
	Public Sub BuildReport()

		Dim isFirst As Boolean = True
		Dim dateEnd, dateStart As Date
		Dim row As DataRow
		Dim billing As DataSet
		Dim companyGuid As String = ""

		MyBase.BuildReportXml()
		MyBase.WriteLayoutXml()
		MyBase.AddCompanyElement(False, False)
		MyBase.AddReportPeriod()

		Me._reportData = MyBase.Document.CreateElement("ReportData")

		' Stretches the range to whole days: the start moves to midnight and the end to 23:59:59,
		' so an end date picked at 14:20 still includes bills stamped later that day.
		dateStart = New Date(MyBase.DateStart2.Year, MyBase.DateStart2.Month, MyBase.DateStart2.Day, 0, 0, 0)
		dateEnd = New Date(MyBase.DateEnd2.Year, MyBase.DateEnd2.Month, MyBase.DateEnd2.Day, 23, 59, 59)

		' The query repeats for as long as CurrentUserIsValid reports the login valid again after
		' an empty result. When it does not, the method returns before anything is appended to the
		' document.
		Do
			billing = RenbeTix.AppSession.Service.Bill_GetListByCustomerNo(RenbeTix.AppSession.CurrentUser.CustomerNo, dateStart, dateEnd)
			If billing.Tables.Count = 0 Then
				RenbeTix.AppSession.CurrentUserValid = False	'No records returned so perhaps the Login has become invalid
				If RenbeTix.AppSession.CurrentUserIsValid() Then
					'Try again now the Login is valid
				Else
					Exit Sub
				End If
			Else
				Exit Do
			End If
		Loop

		If Not MyBase.CanChangeLayout Then
			Me._pageNumber = 1
		Else
			Me._pageNumber = 1
			Me._page = MyBase.Document.CreateElement("Page")
			Me._page.SetAttribute("Number", Me._pageNumber)

			Me._position = MyBase.Layout.StartPosition

			' A company change is noticed only between consecutive rows, so rows must arrive
			' ordered by CoGUID or one company gets more than one block.
			For Each row In billing.Tables(0).Rows
				' The first row and every company change both print a company line and reset the
				' per-company totals, the credit flag and the held e-file list. On a change, the
				' previous company's subtotal and e-file block are closed out first.
				If isFirst Then
					isFirst = False
					companyGuid = row.Item("CoGUID")
					Me.AddCompanyLine(row)
					Me._primaryTotal = 0
					Me._eFileTotal = 0
					Me._hasMinimumCharge = False
					Me._eFileLines = New ArrayList
					Me._hasPrimaryItems = False

				ElseIf CStr(row.Item("CoGUID")) <> companyGuid Then
					If Me._hasPrimaryItems Then
						Me.AddPrimarySubtotal()
						Me.AddBlankLine()
					End If

					AddEFileLines()

					companyGuid = row.Item("CoGUID")
					Me.AddCompanyLine(row)
					Me._primaryTotal = 0
					Me._eFileTotal = 0
					Me._hasMinimumCharge = False
					Me._eFileLines = New ArrayList
					Me._hasPrimaryItems = False
				End If

				' ItemType values other than these five add no line and no amount.
				Select Case CInt(row.Item("ItemType"))
					Case 1 'cRemote.PayrollItem.Payroll  
						AddPayrollLine(row)
					Case 2 'cRemote.PayrollItem.Report  
						AddReportLine(row)
					Case 3 'cRemoteL.PayrollItem.Employee 
						AddEmployeeLine(row)
					Case 0 'cRemote.PayrollItem.Credit
						AddCredit(row)
					Case 7 'cRemote.PayrollItem.EFile 
						AddEFileLine(row)
				End Select

			Next

			' Closes out the last company the same way a company change does, and the grand total
			' follows it.
			If Me._hasPrimaryItems Then
				Me.AddPrimarySubtotal()
				Me.AddBlankLine()
			End If
			AddEFileLines()
			AddGrandTotal()

			' The current page is appended only here and in AppendLine when it overflows, so the
			' last, partly filled page needs this line.
			Me._reportData.AppendChild(Me._page)
		End If

		MyBase.Document.DocumentElement.AppendChild(Me._reportData)

		MyBase.LastPage2 = Me._pageNumber
	End Sub


	Private _reportData As System.Xml.XmlElement
	Private _pageNumber As Integer

	Private _page As System.Xml.XmlElement
	''' <summary>
	''' Vertical offset of the next line on the current page; AppendLine advances it by one body
	''' height per line and resets it when a page opens.
	''' </summary>
	Private _position As Single

	Private _hasPrimaryItems As Boolean

	''' <summary>
	''' _primaryTotal and _eFileTotal are per company and reset at each company, while _grandTotal
	''' collects both across all companies.
	''' </summary>
	Private _primaryTotal As Decimal
	Private _eFileTotal As Decimal
	Private _companyTotal As Decimal
	Private _grandTotal As Decimal

	''' <summary>
	''' Set by a credit row; it switches the primary subtotal's label to the minimum activity
	''' charge.
	''' </summary>
	Private _hasMinimumCharge As Boolean
	''' <summary>
	''' E-file Line elements already built but not yet placed, so they can print after the primary
	''' subtotal.
	''' </summary>
	Private _eFileLines As New ArrayList

	Private Sub AddGrandTotal()
		Dim line As System.Xml.XmlElement
		Dim amount As System.Xml.XmlElement

		line = MyBase.Document.CreateElement("Line")
		line.SetAttribute("Type", "GrandTotal")

		amount = MyBase.Document.CreateElement("Amount")
		amount.InnerText = Format(Me._grandTotal, "0.00")
		line.AppendChild(amount)
		Me.AppendLine(line)
	End Sub

	''' <summary>
	''' Writes a company's held e-file lines and their subtotal, then a company total when primary
	''' items also exist; with no e-file rows nothing is written and the grand total is untouched.
	''' Example: primary 40.00 and e-file 12.50 print 12.50 and then a Total of 52.50, and the grand
	''' total gains 12.50 here on top of the 40.00 added by AddPrimarySubtotal.
	''' </summary>
	Private Sub AddEFileLines()
		Dim line As System.Xml.XmlElement

		If Me._eFileLines.Count > 0 Then
			Dim item As System.Xml.XmlElement
			Dim totalItem As System.Xml.XmlElement
			For Each line In Me._eFileLines
				Me.AppendLine(line)
			Next
			line = MyBase.Document.CreateElement("Line")
			line.SetAttribute("Type", "EFileSubtotal")
			item = MyBase.Document.CreateElement("Description")
			' A company with only e-file rows has no other total, so this one is labelled Total.
			If Me._hasPrimaryItems = True Then
				item.InnerText = "Subtotal"
			Else
				item.InnerText = "Total"
			End If
			line.AppendChild(item)
			item = MyBase.Document.CreateElement("Amount")
			item.InnerText = Format(Me._eFileTotal, "0.00")
			line.AppendChild(item)
			Me.AppendLine(line)
			Me.AddBlankLine()
			'if we had employee records, create a subtotal line
			If Me._hasPrimaryItems = True Then
				line = MyBase.Document.CreateElement("Line")
				line.SetAttribute("Type", "CompanyTotal")
				totalItem = MyBase.Document.CreateElement("Description")
				totalItem.InnerText = "Total"
				line.AppendChild(totalItem)
				totalItem = MyBase.Document.CreateElement("Amount")
				totalItem.InnerText = Format(Me._primaryTotal + Me._eFileTotal, "0.00")
				line.AppendChild(totalItem)
				Me.AppendLine(line)
				Me.AddBlankLine()
			End If
			Me._grandTotal += Me._eFileTotal
		End If

	End Sub

	''' <summary>
	''' Unlike the other line builders, it does not append the line. The line goes into _eFileLines
	''' for AddEFileLines to place after the primary subtotal, and only _eFileTotal grows.
	''' </summary>
	Private Sub AddEFileLine(ByVal row As DataRow)
		Dim line As System.Xml.XmlElement
		Dim item As System.Xml.XmlElement
		Dim amount, rate As Decimal

		line = MyBase.Document.CreateElement("Line")
		line.SetAttribute("Type", "EFile")
		item = MyBase.Document.CreateElement("BillDate")
		item.InnerText = Format(CDate(row.Item("BillDate")), AppState.Session2.CompanyFormats.DateFormat)
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("ItemCount")
		item.InnerText = row.Item("ItemCount")
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("ItemRate")
		rate = CType(row.Item("ItemRate"), Decimal)
		' Rates keep two to six decimals, so 0.125 prints as 0.125 and 2 as 2.00; amounts always
		' show two.
		item.InnerText = Format(rate, "0.00####")
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("Amount")
		amount = CType(row.Item("Amount"), Decimal)
		item.InnerText = Format(amount, "0.00")
		line.AppendChild(item)
		Me._eFileTotal += amount
		Me._eFileLines.Add(line)

	End Sub

	''' <summary>
	''' Payroll lines carry a bill date. The report and employee builders below differ only by
	''' leaving it out and by their Type attribute.
	''' </summary>
	Private Sub AddPayrollLine(ByVal row As DataRow)
		Dim line As System.Xml.XmlElement
		Dim item As System.Xml.XmlElement
		Dim amount, rate As Decimal

		line = MyBase.Document.CreateElement("Line")
		line.SetAttribute("Type", "Payroll")
		item = MyBase.Document.CreateElement("BillDate")
		item.InnerText = Format(CType(row.Item("BillDate"), Date), AppState.Session2.CompanyFormats.DateFormat)
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("ItemCount")
		item.InnerText = row.Item("ItemCount")
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("ItemRate")
		rate = CType(row.Item("ItemRate"), Decimal)
		item.InnerText = Format(rate, "0.00####")
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("Amount")
		amount = CType(row.Item("Amount"), Decimal)
		item.InnerText = Format(amount, "0.00")
		line.AppendChild(item)
		Me._primaryTotal += amount
		Me._hasPrimaryItems = True
		Me.AppendLine(line)
	End Sub

	Private Sub AddReportLine(ByVal row As DataRow)
		Dim line As System.Xml.XmlElement
		Dim item As System.Xml.XmlElement
		Dim amount, rate As Decimal

		line = MyBase.Document.CreateElement("Line")
		line.SetAttribute("Type", "Report")
		item = MyBase.Document.CreateElement("ItemCount")
		item.InnerText = row.Item("ItemCount")
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("ItemRate")
		rate = CType(row.Item("ItemRate"), Decimal)
		item.InnerText = Format(rate, "0.00####")
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("Amount")
		amount = CType(row.Item("Amount"), Decimal)
		item.InnerText = Format(amount, "0.00")
		line.AppendChild(item)
		Me._primaryTotal += amount
		Me._hasPrimaryItems = True
		Me.AppendLine(line)
	End Sub

	Private Sub AddEmployeeLine(ByVal row As DataRow)
		Dim line As System.Xml.XmlElement
		Dim item As System.Xml.XmlElement
		Dim amount, rate As Decimal

		line = MyBase.Document.CreateElement("Line")
		line.SetAttribute("Type", "Employee")
		item = MyBase.Document.CreateElement("ItemCount")
		item.InnerText = row.Item("ItemCount")
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("ItemRate")
		rate = CType(row.Item("ItemRate"), Decimal)
		item.InnerText = Format(rate, "0.00####")
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("Amount")
		amount = CType(row.Item("Amount"), Decimal)
		item.InnerText = Format(amount, "0.00")
		line.AppendChild(item)
		Me._primaryTotal += amount
		Me._hasPrimaryItems = True
		Me.AppendLine(line)

	End Sub

	Private Sub AddCompanyLine(ByVal row As DataRow)
		Dim line As System.Xml.XmlElement

		line = MyBase.Document.CreateElement("Line")
		line.SetAttribute("Type", "Company")
		line.SetAttribute("Name", row.Item("CoName"))

		Me.AppendLine(line)
	End Sub

	Private Sub AddBlankLine()
		Dim line As System.Xml.XmlElement

		line = MyBase.Document.CreateElement("Line")
		line.SetAttribute("Type", "Blank")

		Me.AppendLine(line)
	End Sub

	''' <summary>
	''' A credit prints no line of its own; its amount joins the primary total and relabels the
	''' subtotal. It sets _hasPrimaryItems, so a company with only credit rows still gets a
	''' subtotal and its amount reaches the grand total.
	''' </summary>
	Private Sub AddCredit(ByVal row As DataRow)
		Me._hasMinimumCharge = True
		Me._hasPrimaryItems = True
		Me._primaryTotal += CType(row.Item("Amount"), Decimal)
	End Sub

	''' <summary>
	''' Label order: any credit makes it the minimum activity charge; otherwise it is Subtotal when
	''' e-file lines will follow with their own total, and Total when none will. The primary total
	''' joins the grand total here and nowhere else.
	''' </summary>
	Private Sub AddPrimarySubtotal()
		Dim line As System.Xml.XmlElement
		Dim item As System.Xml.XmlElement

		line = MyBase.Document.CreateElement("Line")
		line.SetAttribute("Type", "PrimarySubtotal")
		item = MyBase.Document.CreateElement("Description")
		If Me._hasMinimumCharge Then
			item.InnerText = "Minimum Activity Charge"
		ElseIf Me._eFileLines.Count > 0 Then
			item.InnerText = "Subtotal"
		Else
			item.InnerText = "Total"
		End If
		line.AppendChild(item)
		item = MyBase.Document.CreateElement("Amount")
		item.InnerText = Format(Me._primaryTotal, "0.00")
		line.AppendChild(item)
		Me._grandTotal += Me._primaryTotal
		Me._hasPrimaryItems = True
		Me.AppendLine(line)

	End Sub


	''' <summary>
	''' A line opens a new page when one more body height would pass 50 units short of the usable
	''' height. With StartPosition 100, BodyHeight 15 and UsableHeight 700, lines sit at 100, 115
	''' and so on. Once the position reaches 640, the next line would make 655, past 650, so it
	''' starts page 2 and the position becomes 115.
	''' </summary>
	Private Sub AppendLine(ByVal line As System.Xml.XmlElement)

		If Me._position + MyBase.Layout.BodyHeight > MyBase.Layout.UsableHeight - 50 Then
			Me._reportData.AppendChild(Me._page)
			Me._pageNumber += 1
			Me._page = MyBase.Document.CreateElement("Page")
			Me._page.SetAttribute("Number", Me._pageNumber)
			Me._page.AppendChild(line)

			Me._position = MyBase.Layout.StartPosition + MyBase.Layout.BodyHeight
		Else
			Me._page.AppendChild(line)
			Me._position += MyBase.Layout.BodyHeight
		End If

	End Sub

End Class

End Namespace
