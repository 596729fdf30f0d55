Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports

#Region "Report: Local Income Tax by Employee"

''' <summary>
''' Lists, for one local tax deduction, each employee's subject wages and tax withheld over a date
''' range, with totals on the last page. The report can be previewed, printed or written to a
''' delimited file.
''' </summary>
Friend Class LocalTaxByEmployeeReport
	Inherits ReportPrinterBase

#Region "Identifiers"

	Private Shared TitleSuffix As String = " Income Tax by Employee"
	Private Shared RequiredPermission As cEnum.UserPermission = cEnum.UserPermission.ReportsPrintEmployer
	Private Shared ReportCode As String = "RpTX_LocalByEmployee"

#End Region

#Region "Declarations"

#Region "Properties"

	Protected WithEvents bf_File As frmRxToFile

#End Region

#End Region

#Region "Constructors"

	Friend Sub New(ByVal ai_Local As Integer)

		' set id and title
		Identifier2 = cEnum.RpIdentifier.TX_LocalByEmployee
		ReportTitle = Deduction.GetTitle(ai_Local) & TitleSuffix

		' paramaters
		IdRef = ai_Local

		' report
		HelpTopic = ReportCode
		' This permission result decides in Start and ExecuteForPeriod whether report data is
		' built at all.
		CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
		AllowableDates2 = cEnum.RpAllowableDates.DateRange
		DefaultDates2 = cEnum.RpDefaultDates.Quarter
		HasData2 = True

		' set default sort and filter
		ApplyPrinterSettings(False, False, "**", ai_Local)

	End Sub

#End Region

#Region "Methods"

	''' <summary>
	''' Returns the same title the constructor sets, without creating the report.
	''' </summary>
	Public Shared Function GetTitle(ByVal ai_Local As Integer) As String

		' local declarations
		GetTitle = Deduction.GetTitle(ai_Local) & TitleSuffix

	End Function

	Public Shared Function HasPermission() As Boolean

		HasPermission = AppState.Session.Permissions.Checked(RequiredPermission)

	End Function

	Public Shared Function ReportName() As String

		ReportName = ReportCode

	End Function

	''' <summary>
	''' Without the permission, the report is reset and shown without being built. Cancelling the
	''' date prompt pops the form stack instead of showing a window.
	''' </summary>
	Friend Sub Start()

		If Not CanChangeLayout Then
			' no permission
			ResetReport()
			ShowDisplayWindow(True)
		ElseIf PromptDates("") = DialogResult.OK Then
			' require dates
			BuildReportData()
			ShowDisplayWindow(True)
		Else
			' cancel selected, pop 
			AppState.Session.FormStack.Pop()
		End If

	End Sub

	''' <summary>
	''' Runs without prompting, using the given dates and printer settings. Output is always
	''' produced, so without the permission a reset report is printed or saved.
	''' </summary>
	Friend Sub ExecuteForPeriod(ByVal ad_DatBeg As Date, ByVal ad_DatEnd As Date, ByVal as_OrderBy As String, ByVal ac_Settings As System.Drawing.Printing.PrinterSettings, ByVal ab_FileOutput As Boolean)

		If Not CanChangeLayout Then
			ResetReport()
		Else
			SetDatesAndPrinter(ad_DatBeg, ad_DatEnd, as_OrderBy, ac_Settings)
			BuildReportData()
		End If

		If ab_FileOutput Then
			SaveReport()
		Else
			PrintReport()
		End If

	End Sub

	''' <summary>
	''' Builds a ReportData element of Page elements, each holding Item elements typed Data or
	''' Total. The single Total item sits on the last page.
	''' </summary>
	Friend Sub BuildReportData()

		' local declarations
		Dim lo_Report As XmlElement				' <Reportdata>
		Dim lo_Page As XmlElement					' <Page>
		Dim lo_Item As XmlElement					' <Item>
		Dim lo_Data As OleDb.OleDbDataReader		' data reader
		Dim lb_NewPage As Boolean					' create a new page
		Dim ln_Position As Single					' location of the current line
		Dim ln_Pot As Decimal						' total subject wages
		Dim ln_Amount As Decimal					' total amount

		Dim ln_PageNumber As Integer


		' initialize
		BuildReportXml()
		WriteLayoutXml()
		AddCompanyElement(False, False)
		AddReportPeriod()

		' Add the Report Data Element
		lo_Report = Document.CreateElement("ReportData")

		' retrieve the gross wages and local tax of the body
		With AppState.Session.Co.Cmd
			' Grouping by aEm.Id keeps employees with the same name and SSAN as separate rows.
			' ListPosition is grouped because the query orders by it. Only pays with the Checks
			' status and a pay date inside the period, both ends included, are summed for the
			' deduction IdRef.
			.CommandText = "SELECT aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, " & _
								"aEm.Suffix, aEm.SSAN, SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " & _
								"FROM (aEm INNER JOIN aPy ON aEm.Id=aPy.IdEm) " & _
								"INNER JOIN aPyDed ON aPy.Id=aPyDed.IdPy " & _
								"WHERE aPyDed.IdCoDed = " & IdRef & " " & _
								"AND aPy.Status = " & cEnum.PySts.Checks & " " & _
								"AND aPy.PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "# " & _
								"GROUP BY aEm.Id, aEm.Prefix, aEm.FirstName, aEm.MiddleName, " & _
								"aEm.LastName, aEm.Suffix, aEm.SSAN, aEm.ListPosition " & _
								"ORDER BY aEm.ListPosition"
		End With
		lo_Data = AppState.Session.Co.Cmd.ExecuteReader

		' initialize
		ln_PageNumber = 0
		' Starting with lb_NewPage set makes the first row open page 1.
		lb_NewPage = True
		ln_Amount = 0
		ln_Pot = 0

		' loop through all the records
		' create a page up to the report total position
		' insert all the totals on the last page

		' loop through each single employee, sorted by list position
		Do While lo_Data.Read

			If lb_NewPage Then
				' set page attribute
				ln_PageNumber += 1

				' create the page node
				lo_Page = Document.CreateElement("Page")
				lo_Page.SetAttribute("Number", ln_PageNumber)

				' indicate no more new pages needed
				lb_NewPage = False

				' initialize new page position with the heading 
				ln_Position = Layout.StartPosition + (Layout.HeadingHeight * 1.3)

			End If

			' create the item node
			lo_Item = Document.CreateElement("Item")
			lo_Item.InnerText = cGen.FormatName(AppState.Company.NameFormat, lo_Data.Item("FirstName"), lo_Data.Item("MiddleName"), lo_Data.Item("LastName"), lo_Data.Item("Prefix"), lo_Data.Item("Suffix"))
			lo_Item.SetAttribute("Type", "Data")
			lo_Item.SetAttribute("SSAN", lo_Data.Item("SSAN"))
			lo_Item.SetAttribute("Pot", Format(CDec(lo_Data.Item("TotalPot")), "0.00"))
			' Totals add the unrounded sums, not the formatted row text, so the totals line can
			' differ from adding the shown figures. Rows of 1.004 and 1.004 show 1.00 each, but
			' the total shows 2.01.
			ln_Pot += CDec(lo_Data.Item("TotalPot"))
			lo_Item.SetAttribute("Amount", Format(CDec(lo_Data.Item("TotalAmount")), "0.00"))
			ln_Amount += CDec(lo_Data.Item("TotalAmount"))

			' add the item node to the page node
			lo_Page.AppendChild(lo_Item)

			' increment the running position
			ln_Position += Layout.BodyHeight

			' Close the page once another body line would not fit. Because of this check an open
			' page always has room for one more line, so the totals line can be added later
			' without a room test. Example: start 1.0, heading 0.5, body 0.2 and break 2.0 give a
			' first position of 1.0 + 0.65 = 1.65, and 1.85 after one item. Since 1.85 + 0.2 =
			' 2.05 > 2.0, that page holds one item.
			If ln_Position + Layout.BodyHeight > Layout.BreakPosition Then
				' no room for another item, add the page node to the report
				lo_Report.AppendChild(lo_Page)
				lb_NewPage = True
			End If

		Loop

		' close the reader
		lo_Data.Close()

		' at the end, add the page if the last full page records didn't end exactly at the break position
		If lb_NewPage Or IsNothing(lo_Page) Then
			' set page attribute
			ln_PageNumber += 1

			' create the page node
			lo_Page = Document.CreateElement("Page")
			' Reached when the last page was already appended inside the loop, or when no rows
			' came back. The totals then go on a fresh page of their own. With no rows the report
			' is a single page 1 holding only the totals line.
			lo_Page.SetAttribute("Number", ln_PageNumber)
		End If

		' add the totals line
		lo_Item = Document.CreateElement("Item")
		lo_Item.InnerText = "Totals:"
		lo_Item.SetAttribute("Type", "Total")
		lo_Item.SetAttribute("SSAN", "")
		lo_Item.SetAttribute("Pot", Format(ln_Pot, "0.00"))
		lo_Item.SetAttribute("Amount", Format(ln_Amount, "0.00"))
		lo_Page.AppendChild(lo_Item)

		' Each page is appended exactly once: closed pages inside the loop, and the open or fresh
		' page here.
		lo_Report.AppendChild(lo_Page)

		' add the report node
		Document.DocumentElement.AppendChild(lo_Report)

		' set page number
		LastPage2 = ln_PageNumber

	End Sub

	''' <summary>
	''' A new to-file form is created on each click. Reassigning the WithEvents field moves the
	''' ClickCreateFile handler to the new form.
	''' </summary>
	Friend Sub ShowReportPreview() Handles bf_Display.ClickFile

		' open the report to file form
		bf_File = New frmRxToFile(Identifier2)
		bf_File.txtReport.Text = ReportTitle
		bf_File.MdiParent = AppState.Session.fPrimary
		bf_File.Show()

	End Sub

	Friend Sub WriteDelimitedFile() Handles bf_File.ClickCreateFile

		' local declarations
		Dim lf_File As New cRpFile(Identifier2)									' create an instance
		Dim lo_Node As Xml.XmlNode										' current node
		Dim lo_StreamWriter As IO.StreamWriter							' to create the file
		Dim ls_Quote As String											' quote character
		Dim ls_Delimiter As String										' delimiter character

		' With quotes off, the empty string lets the same write sequence serve both cases.
		If lf_File.OptionQuotes Then
			ls_Quote = Chr(34)
		Else
			ls_Quote = ""
		End If

		Select Case lf_File.Delimiter
			Case cEnum.RpDelimiter.Tab
				ls_Delimiter = Chr(9)
			Case cEnum.RpDelimiter.Comma
				ls_Delimiter = ","
			Case cEnum.RpDelimiter.Semicolon
				ls_Delimiter = ";"
			Case cEnum.RpDelimiter.Space
				ls_Delimiter = " "
			' Any other delimiter setting writes the fields with no separator between them.
			Case Else
				ls_Delimiter = ""
		End Select

		' create the file
		Try

			' This constructor creates the file or overwrites an existing one.
			lo_StreamWriter = New IO.StreamWriter(lf_File.FileSpec)

			' Column Headings
			If lf_File.OptionHeading Then
				' employee info: (name, ssan)
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("Employee")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("SSAN")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("Subject Wages")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("Tax Withheld")
				lo_StreamWriter.Write(ls_Quote)

				' write a line break for heading
				lo_StreamWriter.WriteLine("")
			End If

			' Items come back in document order, page by page, so when totals are exported they
			' are the last line.
			For Each lo_Node In Document.SelectNodes("//Page/Item")
				' Data rows are always written, and the Total row only when the totals option is
				' on.
				If lo_Node.Attributes("Type").Value = "Data" Or lf_File.OptionTotals Then

					' write employee name
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.InnerText)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' ssan
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.Attributes("SSAN").Value)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' Subject wages
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.Attributes("Pot").Value)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' Tax Amount
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.Attributes("Amount").Value)
					lo_StreamWriter.Write(ls_Quote)

					' write a line break
					lo_StreamWriter.WriteLine("")

				End If
			Next lo_Node

			' close the object and release resources
			lo_StreamWriter.Close()

			MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

		Catch lo_Ex As IO.DirectoryNotFoundException
			MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)

		Catch lo_Ex As UnauthorizedAccessException
			MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

		Catch lo_Ex As Exception
			MessageBox.Show(lo_Ex.ToString)

		Finally
			If lo_StreamWriter IsNot Nothing Then
				Try
					lo_StreamWriter.Close()
				Catch
				End Try
			End If

		End Try

	End Sub

#End Region

End Class

#End Region

#Region "Report: Local Income Tax by Employee Address"

''' <summary>
''' Same report as the plain one, with each employee's street, city, state and postal code added to
''' the preview and the file.
''' </summary>
Friend Class LocalTaxByEmployeeAddressReport
	Inherits ReportPrinterBase

#Region "Identifiers"

	Private Shared TitleSuffix As String = " Income Tax by Employee"
	Private Shared RequiredPermission As cEnum.UserPermission = cEnum.UserPermission.ReportsPrintEmployer
	Private Shared ReportCode As String = "RpTX_LocalByEmployeeAddress"

#End Region

#Region "Declarations"

#Region "Properties"

	Protected WithEvents bf_File As frmRxToFile

#End Region

#End Region

#Region "Constructors"

	Friend Sub New(ByVal ai_Local As Integer)

		' set id and title
		Identifier2 = cEnum.RpIdentifier.TX_LocalByEmployeeAddress
		ReportTitle = Deduction.GetTitle(ai_Local) & TitleSuffix

		' paramaters
		IdRef = ai_Local

		' report
		HelpTopic = ReportCode
		CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
		AllowableDates2 = cEnum.RpAllowableDates.DateRange
		DefaultDates2 = cEnum.RpDefaultDates.Quarter
		HasData2 = True

		' set default sort and filter
		ApplyPrinterSettings(False, False, "**", ai_Local)

	End Sub

#End Region

#Region "Methods"

	Public Shared Function GetTitle(ByVal ai_Local As Integer) As String

		' local declarations
		GetTitle = Deduction.GetTitle(ai_Local) & TitleSuffix

	End Function

	Public Shared Function HasPermission() As Boolean

		HasPermission = AppState.Session.Permissions.Checked(RequiredPermission)

	End Function

	Public Shared Function ReportName() As String

		ReportName = ReportCode

	End Function

	Friend Sub Start()

		If Not CanChangeLayout Then
			' no permission
			ResetReport()
			ShowDisplayWindow(True)
		ElseIf PromptDates("") = DialogResult.OK Then
			' require dates
			BuildReportData()
			ShowDisplayWindow(True)
		Else
			' cancel selected, pop 
			AppState.Session.FormStack.Pop()
		End If

	End Sub

	Friend Sub ExecuteForPeriod(ByVal ad_DatBeg As Date, ByVal ad_DatEnd As Date, ByVal as_OrderBy As String, ByVal ac_Settings As System.Drawing.Printing.PrinterSettings, ByVal ab_FileOutput As Boolean)

		If Not CanChangeLayout Then
			ResetReport()
		Else
			SetDatesAndPrinter(ad_DatBeg, ad_DatEnd, as_OrderBy, ac_Settings)
			BuildReportData()
		End If

		If ab_FileOutput Then
			SaveReport()
		Else
			PrintReport()
		End If

	End Sub

	''' <summary>
	''' Same as the plain report, except that each item keeps the name and address as child elements
	''' and takes three body lines. The first page also leaves room for the company address.
	''' </summary>
	Friend Sub BuildReportData()

		' local declarations
		Dim lo_Report As XmlElement				' <Reportdata>
		Dim lo_Page As XmlElement					' <Page>
		Dim lo_Item As XmlElement					' <Item>
		Dim lo_SubNode As XmlElement				' Address fields
		Dim lo_Data As OleDb.OleDbDataReader		' data reader
		Dim lb_NewPage As Boolean					' create a new page
		Dim ln_Position As Single					' location of the current line
		Dim ln_Pot As Decimal						' total subject wages
		Dim ln_Amount As Decimal					' total amount

		Dim ln_PageNumber As Integer


		' initialize
		BuildReportXml()
		WriteLayoutXml()
		AddCompanyElement(True, False)
		AddReportPeriod()

		' Add the Report Data Element
		lo_Report = Document.CreateElement("ReportData")

		' retrieve the gross wages and local tax of the body
		With AppState.Session.Co.Cmd
			' Same filters and grouping as the plain report. Every address column selected must
			' also appear in GROUP BY.
			.CommandText = "SELECT aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, " & _
								"aEm.Suffix, aEm.Street1, aEm.Street2, aEm.City, aEm.State, " & _
								"aEm.PostalCode, aEm.IncludeCountry, aEm.Country, aEm.SSAN, " & _
								"SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " & _
								"FROM (aEm INNER JOIN aPy ON aEm.Id=aPy.IdEm) " & _
								"INNER JOIN aPyDed ON aPy.Id=aPyDed.IdPy " & _
								"WHERE aPyDed.IdCoDed = " & IdRef & " " & _
								"AND aPy.Status = " & cEnum.PySts.Checks & " " & _
								"AND aPy.PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "# " & _
								"GROUP BY aEm.Id, aEm.Prefix, aEm.FirstName, aEm.MiddleName, " & _
								"aEm.LastName, aEm.Suffix, aEm.Street1, aEm.Street2, " & _
								"aEm.City, aEm.State, aEm.PostalCode, aEm.IncludeCountry, " & _
								"aEm.Country, aEm.SSAN, aEm.ListPosition " & _
								"ORDER BY aEm.ListPosition"
		End With
		lo_Data = AppState.Session.Co.Cmd.ExecuteReader

		' initialize
		ln_PageNumber = 0
		lb_NewPage = True
		ln_Amount = 0
		ln_Pot = 0

		' loop through all the records
		' create a page up to the report total position
		' insert all the totals on the last page

		' loop through each single employee, sorted by list position
		Do While lo_Data.Read

			If lb_NewPage Then
				' set page attribute
				ln_PageNumber += 1

				' create the page node
				lo_Page = Document.CreateElement("Page")
				lo_Page.SetAttribute("Number", ln_PageNumber)

				' indicate no more new pages needed
				lb_NewPage = False

				' initialize new page position with the heading 
				ln_Position = Layout.StartPosition + (Layout.HeadingHeight * 1.3)

				' Only the first page carries the company address, so it starts lower by one body
				' height per address line. With three lines it starts 3 × BodyHeight further down.
				' GetUpperBound(0) + 1 is the line count.
				If ln_PageNumber = 1 Then
					' increment the position for the company address
					ln_Position += (Layout.BodyHeight * (AppState.Session.Co.Address.Lines.GetUpperBound(0) + 1))
				End If

			End If

			' create the item node
			lo_Item = Document.CreateElement("Item")

			' add the type attribute to the main item node
			lo_Item.SetAttribute("Type", "Data")

			' create the subnode for outputing name
			lo_SubNode = Document.CreateElement("Name")
			lo_SubNode.InnerText = cGen.FormatName(AppState.Company.NameFormat, lo_Data.Item("FirstName"), lo_Data.Item("MiddleName"), lo_Data.Item("LastName"), lo_Data.Item("Prefix"), lo_Data.Item("Suffix"))

			' add the name subnode to the parent item node
			lo_Item.AppendChild(lo_SubNode)

			' add the ssan attribute to the parent item node
			lo_Item.SetAttribute("SSAN", lo_Data.Item("SSAN"))

			' create the subnode Street1
			lo_SubNode = Document.CreateElement("Street1")
			lo_SubNode.InnerText = lo_Data.Item("Street1")

			' add the Street1 subnode to the parent item node
			lo_Item.AppendChild(lo_SubNode)

			' create the subnode Street2
			lo_SubNode = Document.CreateElement("Street2")
			lo_SubNode.InnerText = lo_Data.Item("Street2")

			' add the Street2 subnode to the parent item node
			lo_Item.AppendChild(lo_SubNode)

			' create the subnode City
			lo_SubNode = Document.CreateElement("City")
			lo_SubNode.InnerText = lo_Data.Item("City")

			' add the City subnode to the parent item node
			lo_Item.AppendChild(lo_SubNode)

			' create the subnode State
			lo_SubNode = Document.CreateElement("State")
			lo_SubNode.InnerText = lo_Data.Item("State")

			' add the State subnode to the parent item node
			lo_Item.AppendChild(lo_SubNode)

			' create the subnode PostalCode
			lo_SubNode = Document.CreateElement("PostalCode")
			lo_SubNode.InnerText = lo_Data.Item("PostalCode")

			' add the PostalCode subnode to the parent item node
			lo_Item.AppendChild(lo_SubNode)

			' create the subnode IncludeCountry
			lo_SubNode = Document.CreateElement("IncludeCountry")
			lo_SubNode.InnerText = lo_Data.Item("IncludeCountry")

			' add the IncludeCountry subnode to the parent item node
			lo_Item.AppendChild(lo_SubNode)

			' create the subnode Country
			lo_SubNode = Document.CreateElement("Country")
			lo_SubNode.InnerText = lo_Data.Item("Country")

			' add the Country subnode to the parent item node
			lo_Item.AppendChild(lo_SubNode)

			' add the pot attribute to the parent item node
			lo_Item.SetAttribute("Pot", Format(CDec(lo_Data.Item("TotalPot")), "0.00"))
			ln_Pot += CDec(lo_Data.Item("TotalPot"))

			' add the amount attribute to the parent item node
			lo_Item.SetAttribute("Amount", Format(CDec(lo_Data.Item("TotalAmount")), "0.00"))
			ln_Amount += CDec(lo_Data.Item("TotalAmount"))

			' add the item node to the page node
			lo_Page.AppendChild(lo_Item)

			' increment the running position
			ln_Position += (Layout.BodyHeight * 3)

			' Each address item takes three body heights, and the same three are reserved here so
			' the totals item, which also carries the address subnodes, still fits on the open
			' page.
			If ln_Position + (Layout.BodyHeight * 3) > Layout.BreakPosition Then
				' there is no room for another item, add the page node to the report
				lo_Report.AppendChild(lo_Page)

				' indicate a new page is needed
				lb_NewPage = True
			End If

		Loop

		' close the reader
		lo_Data.Close()

		' at the end, add the page if the last full page records didn't end exactly at the break position
		If lb_NewPage Or IsNothing(lo_Page) Then
			' set page attribute
			ln_PageNumber += 1

			' create the page node
			lo_Page = Document.CreateElement("Page")
			lo_Page.SetAttribute("Number", ln_PageNumber)
		End If

		' add the totals line
		lo_Item = Document.CreateElement("Item")
		lo_Item.SetAttribute("Type", "Total")

		' add the name subnode to the parent item node
		lo_SubNode = Document.CreateElement("Name")
		lo_SubNode.InnerText = "Totals:"
		lo_Item.AppendChild(lo_SubNode)

		' add the ssan attribute to the parent item node
		lo_Item.SetAttribute("SSAN", "")

		' create the subnode Street1
		lo_SubNode = Document.CreateElement("Street1")
		' The totals item gets every subnode a data item has, as empty text, so the export's
		' SelectSingleNode calls find each element on every item.
		lo_SubNode.InnerText = ""
		lo_Item.AppendChild(lo_SubNode)

		' create the subnode Street2
		lo_SubNode = Document.CreateElement("Street2")
		lo_SubNode.InnerText = ""
		lo_Item.AppendChild(lo_SubNode)

		' create the subnode City
		lo_SubNode = Document.CreateElement("City")
		lo_SubNode.InnerText = ""
		lo_Item.AppendChild(lo_SubNode)

		' create the subnode State
		lo_SubNode = Document.CreateElement("State")
		lo_SubNode.InnerText = ""
		lo_Item.AppendChild(lo_SubNode)

		' create the subnode PostalCode
		lo_SubNode = Document.CreateElement("PostalCode")
		lo_SubNode.InnerText = ""
		lo_Item.AppendChild(lo_SubNode)

		' create the subnode IncludeCountry
		lo_SubNode = Document.CreateElement("IncludeCountry")
		' The Boolean is stored as the text "False".
		lo_SubNode.InnerText = False
		lo_Item.AppendChild(lo_SubNode)

		' create the subnode Country
		lo_SubNode = Document.CreateElement("Country")
		lo_SubNode.InnerText = ""
		lo_Item.AppendChild(lo_SubNode)

		lo_Item.SetAttribute("Pot", Format(ln_Pot, "0.00"))
		lo_Item.SetAttribute("Amount", Format(ln_Amount, "0.00"))
		lo_Page.AppendChild(lo_Item)

		lo_Report.AppendChild(lo_Page)

		' add the report node
		Document.DocumentElement.AppendChild(lo_Report)

		' set page number
		LastPage2 = ln_PageNumber

	End Sub

	Friend Sub ShowReportPreview() Handles bf_Display.ClickFile

		' open the report to file form
		bf_File = New frmRxToFile(Identifier2)
		bf_File.txtReport.Text = ReportTitle
		bf_File.MdiParent = AppState.Session.fPrimary
		bf_File.Show()

	End Sub

	Friend Sub WriteDelimitedFile() Handles bf_File.ClickCreateFile

		' local declarations
		Dim lf_File As New cRpFile(Identifier2)									' create an instance
		Dim lo_Node As Xml.XmlNode										' current node
		Dim lo_StreamWriter As IO.StreamWriter							' to create the file
		Dim ls_Quote As String											' quote character
		Dim ls_Delimiter As String										' delimiter character

		If lf_File.OptionQuotes Then
			ls_Quote = Chr(34)
		Else
			ls_Quote = ""
		End If

		Select Case lf_File.Delimiter
			Case cEnum.RpDelimiter.Tab
				ls_Delimiter = Chr(9)
			Case cEnum.RpDelimiter.Comma
				ls_Delimiter = ","
			Case cEnum.RpDelimiter.Semicolon
				ls_Delimiter = ";"
			Case cEnum.RpDelimiter.Space
				ls_Delimiter = " "
			Case Else
				ls_Delimiter = ""
		End Select

		' create the file
		Try

			lo_StreamWriter = New IO.StreamWriter(lf_File.FileSpec)

			' Column Headings
			If lf_File.OptionHeading Then
				' employee info: (name, ssan, address)
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("Employee")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("SSAN")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("Street1")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("Street2")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("City")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("State")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("Postal Code")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)


				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("Subject Wages")
				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write(ls_Delimiter)

				lo_StreamWriter.Write(ls_Quote)
				lo_StreamWriter.Write("Tax Withheld")
				lo_StreamWriter.Write(ls_Quote)

				' write a line break for heading
				lo_StreamWriter.WriteLine("")
			End If

			For Each lo_Node In Document.SelectNodes("//Page/Item")
				If lo_Node.Attributes("Type").Value = "Data" Or lf_File.OptionTotals Then

					' write employee name
					lo_StreamWriter.Write(ls_Quote)
					' The name is read from the Name child, because the item's own InnerText would
					' join the text of all its address subnodes.
					lo_StreamWriter.Write(lo_Node.SelectSingleNode("Name").InnerText)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' ssan
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.Attributes("SSAN").Value)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' Street1
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.SelectSingleNode("Street1").InnerText)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' Street2
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.SelectSingleNode("Street2").InnerText)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' City
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.SelectSingleNode("City").InnerText)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' State
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.SelectSingleNode("State").InnerText)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' PostalCode
					lo_StreamWriter.Write(ls_Quote)
					' Postal code is the last address column written. IncludeCountry and Country
					' stay in the XML but are not exported.
					lo_StreamWriter.Write(lo_Node.SelectSingleNode("PostalCode").InnerText)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' Subject wages
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.Attributes("Pot").Value)
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(ls_Delimiter)

					' Tax Amount
					lo_StreamWriter.Write(ls_Quote)
					lo_StreamWriter.Write(lo_Node.Attributes("Amount").Value)
					lo_StreamWriter.Write(ls_Quote)

					' write a line break
					lo_StreamWriter.WriteLine("")

				End If

			Next lo_Node

			' close the object and release resources
			lo_StreamWriter.Close()

			MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

		Catch lo_Ex As IO.DirectoryNotFoundException
			MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)

		Catch lo_Ex As UnauthorizedAccessException
			MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

		Catch lo_Ex As Exception
			MessageBox.Show(lo_Ex.ToString)

		Finally
			If lo_StreamWriter IsNot Nothing Then
				Try
					lo_StreamWriter.Close()
				Catch
				End Try
			End If

		End Try

	End Sub

#End Region

End Class

#End Region

End Namespace
