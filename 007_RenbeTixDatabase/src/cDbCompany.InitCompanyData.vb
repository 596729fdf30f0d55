' Seeds a company database's report-configuration tables with default rows. Each of the three
' routines follows the same path. A select-all adapter fills a DataTable so it carries the table's
' column schema, and a command builder bound to the adapter supplies the INSERT statement. New
' rows are built with NewRow, added, and written back with one Update through the connection
' passed in. The routines share no state, and rows are appended to whatever Fill loaded with no
' check for an existing identifier, so running a routine twice adds a second set.
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum

Partial Public Class cDbCompany

#Region "InitCompanyData - Initialize Important Data"

#Region "Init_aRpController - Initialize aRpController Table"

	''' <summary>
	''' Writes four default rows into aRpController: timesheet, timesheet type 2, payroll batch and
	''' invoice. They share fonts, paper and margins, and differ in title, button text, grid shape
	''' and form option.
	''' </summary>
	Private Sub Init_aRpController(ByRef dbCnn As OleDbConnection)
		Dim dbAdapt As New OleDbDataAdapter
		Dim dbComd As OleDbCommandBuilder
		Dim dbData As DataTable
		Dim dbRow As DataRow

		' Create the OleDbDataAdapter and the OleDbCommandBuilder.
		dbAdapt.SelectCommand = New OleDbCommand("SELECT * FROM aRpController", dbCnn)
		' The builder is never read again, but constructing it binds it to the adapter so Update
		' can generate the INSERT for the added rows; without it Update fails on the first added
		' row.
		dbComd = New OleDbCommandBuilder(dbAdapt)

		' Load the data to the DataTable
		dbData = New DataTable
		' Fill supplies the column names and types NewRow relies on, so a misspelt column name
		' below throws an ArgumentException at run time. If the connection is closed, Fill opens
		' and closes it itself.
		dbAdapt.Fill(dbData)

		'-- TimeSheet
		dbRow = dbData.NewRow
		' State "**" and IdRef 0 are set the same on every seeded row, so the Identifier value is
		' what tells the rows apart.
		dbRow("Identifier") = RpIdentifier.Payroll
		dbRow("State") = "**"
		dbRow("IdRef") = 0
		dbRow("Title") = ""
		dbRow("ButtonText") = ""
		dbRow("TitleFontName") = "Arial"
		dbRow("TitleFontSize") = 12
		dbRow("TitleFontStyle") = 1
		dbRow("HeadingFontName") = "Arial"
		dbRow("HeadingFontSize") = 10
		dbRow("HeadingFontStyle") = 1
		dbRow("BodyFontName") = "Arial"
		dbRow("BodyFontSize") = 10
		dbRow("BodyFontStyle") = 0
		dbRow("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter
		dbRow("PaperSourceKind") = 15
		dbRow("PaperSourceName") = ""
		dbRow("Landscape") = 0
		dbRow("LinesPerRow") = 1
		dbRow("ColumnsPerPage") = 6
		dbRow("Copies") = 1
		dbRow("DateStamp") = 0
		dbRow("PrintPageNumber") = 1
		dbRow("PagePause") = 0
		dbRow("FormOption") = RpFormOption.Both
		dbRow("FormOptionCont") = 1
		dbRow("UpDownOffset") = 0
		dbRow("LeftRightOffset") = 0
		dbRow("LeftMargin") = 75
		dbRow("TopMargin") = 25
		dbRow("RightMargin") = 25
		dbRow("BottomMargin") = 25
		dbRow("MiscIntA") = 0
		dbRow("MiscIntB") = 0
		dbRow("MiscIntC") = 0
		dbRow("MiscIntD") = 0
		dbData.Rows.Add(dbRow)

		'-- TimeSheet Type 2
		dbRow = dbData.NewRow
		dbRow("Identifier") = RpIdentifier.Payroll2021
		dbRow("State") = "**"
		dbRow("IdRef") = 0
		dbRow("Title") = "Timesheet Type 2"
		dbRow("ButtonText") = "TmType2"
		dbRow("TitleFontName") = "Arial"
		dbRow("TitleFontSize") = 12
		dbRow("TitleFontStyle") = 1
		dbRow("HeadingFontName") = "Arial"
		dbRow("HeadingFontSize") = 10
		dbRow("HeadingFontStyle") = 1
		dbRow("BodyFontName") = "Arial"
		dbRow("BodyFontSize") = 10
		dbRow("BodyFontStyle") = 0
		dbRow("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter
		dbRow("PaperSourceKind") = 15
		dbRow("PaperSourceName") = ""
		dbRow("Landscape") = 0
		dbRow("LinesPerRow") = 1
		' Matches the first timesheet row except for its title, button text and one column per
		' page instead of six.
		dbRow("ColumnsPerPage") = 1
		dbRow("Copies") = 1
		dbRow("DateStamp") = 0
		dbRow("PrintPageNumber") = 1
		dbRow("PagePause") = 0
		dbRow("FormOption") = RpFormOption.Both
		dbRow("FormOptionCont") = 1
		dbRow("UpDownOffset") = 0
		dbRow("LeftRightOffset") = 0
		dbRow("LeftMargin") = 75
		dbRow("TopMargin") = 25
		dbRow("RightMargin") = 25
		dbRow("BottomMargin") = 25
		dbRow("MiscIntA") = 0
		dbRow("MiscIntB") = 0
		dbRow("MiscIntC") = 0
		dbRow("MiscIntD") = 0
		dbData.Rows.Add(dbRow)

		'-- Payroll Batch
		dbRow = dbData.NewRow
		dbRow("Identifier") = RpIdentifier.Batch
		dbRow("State") = "**"
		dbRow("IdRef") = 0
		dbRow("Title") = "Payroll Batch"
		dbRow("ButtonText") = "Batch"
		dbRow("TitleFontName") = "Arial"
		dbRow("TitleFontSize") = 12
		dbRow("TitleFontStyle") = 1
		dbRow("HeadingFontName") = "Arial"
		dbRow("HeadingFontSize") = 10
		dbRow("HeadingFontStyle") = 1
		dbRow("BodyFontName") = "Arial"
		dbRow("BodyFontSize") = 10
		dbRow("BodyFontStyle") = 0
		dbRow("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter
		dbRow("PaperSourceKind") = 15
		dbRow("PaperSourceName") = ""
		dbRow("Landscape") = 0
		' Unlike the timesheets, the batch row prints two lines per row in three columns, uses no
		' form option and clears FormOptionCont.
		dbRow("LinesPerRow") = 2
		dbRow("ColumnsPerPage") = 3
		dbRow("Copies") = 1
		dbRow("DateStamp") = 0
		dbRow("PrintPageNumber") = 1
		dbRow("PagePause") = 0
		dbRow("FormOption") = RpFormOption.None
		dbRow("FormOptionCont") = 0
		dbRow("UpDownOffset") = 0
		dbRow("LeftRightOffset") = 0
		dbRow("LeftMargin") = 75
		dbRow("TopMargin") = 25
		dbRow("RightMargin") = 25
		dbRow("BottomMargin") = 25
		dbRow("MiscIntA") = 0
		dbRow("MiscIntB") = 0
		dbRow("MiscIntC") = 0
		dbRow("MiscIntD") = 0
		dbData.Rows.Add(dbRow)

		'-- Invoice
		dbRow = dbData.NewRow
		' This row takes its identifier from InvIdentRL rather than RpIdentifier, though it goes
		' into the same Identifier column.
		dbRow("Identifier") = InvIdentRL.Invoice
		dbRow("State") = "**"
		dbRow("IdRef") = 0
		dbRow("Title") = "Invoice Report"
		dbRow("ButtonText") = ""
		dbRow("TitleFontName") = "Arial"
		dbRow("TitleFontSize") = 12
		dbRow("TitleFontStyle") = 1
		dbRow("HeadingFontName") = "Arial"
		' Heading and body text are 12 point here, where the other rows use 10.
		dbRow("HeadingFontSize") = 12
		dbRow("HeadingFontStyle") = 1
		dbRow("BodyFontName") = "Arial"
		dbRow("BodyFontSize") = 12
		dbRow("BodyFontStyle") = 0
		dbRow("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter
		dbRow("PaperSourceKind") = 15
		dbRow("PaperSourceName") = ""
		dbRow("Landscape") = 0
		dbRow("LinesPerRow") = 1
		dbRow("ColumnsPerPage") = 6
		dbRow("Copies") = 1
		dbRow("DateStamp") = 0
		dbRow("PrintPageNumber") = 1
		dbRow("PagePause") = 0
		dbRow("FormOption") = RpFormOption.Printed
		dbRow("FormOptionCont") = 0
		dbRow("UpDownOffset") = 0
		dbRow("LeftRightOffset") = 0
		dbRow("LeftMargin") = 75
		dbRow("TopMargin") = 25
		dbRow("RightMargin") = 25
		dbRow("BottomMargin") = 25
		dbRow("MiscIntA") = 0
		dbRow("MiscIntB") = 0
		dbRow("MiscIntC") = 0
		dbRow("MiscIntD") = 0
		dbData.Rows.Add(dbRow)

		' Finally, update the DataTable to the database
		dbAdapt.Update(dbData)

	End Sub

#End Region

#Region "Init_aRpLayout - Initialize aRpLayout Table"

	''' <summary>
	''' Adds one default payroll layout row to aRpLayout, with the same fonts, Letter paper, tray
	''' number and margins as the controller rows. Being Shared, it uses no instance state, only the
	''' connection argument.
	''' </summary>
	Private Shared Sub Init_aRpLayout(ByVal dbCnn As OleDbConnection)
		Dim dbAdapt As New OleDbDataAdapter
		Dim dbComd As OleDbCommandBuilder
		Dim dbData As DataTable
		Dim dbRow As DataRow

		' Create the OleDbDataAdapter and the OleDbCommandBuilder.
		dbAdapt.SelectCommand = New OleDbCommand("SELECT * FROM aRpLayout", dbCnn)
		dbComd = New OleDbCommandBuilder(dbAdapt)

		' Load the data to the DataTable
		dbData = New DataTable
		' This table names its flags IncludeDateStamp and IncludePageNumber rather than DateStamp
		' and PrintPageNumber, so the column names cannot be copied between the two tables.
		dbAdapt.Fill(dbData)

		'-- Init_aRpLayout 
		dbRow = dbData.NewRow
		dbRow("Identifier") = RpIdentifier.Payroll
		dbRow("State") = "**"
		dbRow("IdRef") = 0
		dbRow("TitleStyle") = 0			' Font Info
		dbRow("TitleFontName") = "Arial"
		dbRow("TitleFontSize") = 12
		dbRow("TitleFontStyle") = 1
		dbRow("HeadingFontName") = "Arial"
		dbRow("HeadingFontSize") = 10
		dbRow("HeadingFontStyle") = 1
		dbRow("BodyFontName") = "Arial"
		dbRow("BodyFontSize") = 10
		dbRow("BodyFontStyle") = 0
		dbRow("PaperSizeKind") = System.Drawing.Printing.PaperKind.Letter			' Paper Info
		dbRow("PaperSourceKind") = 15
		dbRow("PaperSourceName") = ""
		dbRow("Landscape") = 0
		dbRow("Copies") = 1			' Extra Printing Options
		dbRow("IncludeDateStamp") = 0
		dbRow("IncludePageNumber") = 1
		dbRow("LeftMargin") = 75				' Margins
		dbRow("RightMargin") = 25
		dbRow("TopMargin") = 25
		dbRow("BottomMargin") = 25
		dbData.Rows.Add(dbRow)

		' Finally, update the DataTable to the database
		dbAdapt.Update(dbData)

	End Sub

#End Region

#Region "Init_aRpFile - Initialize aRpFile Table"

	''' <summary>
	''' Adds one export-file row for the payroll report to aRpFile; here the key column is
	''' RpIdentifier rather than Identifier.
	''' </summary>
	Private Sub Init_aRpFile(ByVal dbCnn As OleDbConnection)
		Dim dbAdapt As New OleDbDataAdapter
		Dim dbComd As OleDbCommandBuilder
		Dim dbData As DataTable
		Dim dbRow As DataRow

		' Create the OleDbDataAdapter and the OleDbCommandBuilder.
		dbAdapt.SelectCommand = New OleDbCommand("SELECT * FROM aRpFile", dbCnn)
		dbComd = New OleDbCommandBuilder(dbAdapt)

		' Load the data to the DataTable
		dbData = New DataTable
		dbAdapt.Fill(dbData)

		'-- Payroll Final
		dbRow = dbData.NewRow
		dbRow("RpIdentifier") = RpIdentifier.Payroll
		' StartupPath has no trailing separator, so the literal supplies the backslash. The
		' default output file sits in the executable's startup folder, and the path is fixed when
		' the row is seeded.
		dbRow("FileSpec") = System.Windows.Forms.Application.StartupPath & "\Report.txt"
		dbRow("RunSpec") = ""
		' Headings and totals are switched on with 1, while quoting, delimiter, advanced mode and
		' file passing all stay at 0.
		dbRow("OptionHeading") = 1
		dbRow("OptionTotals") = 1
		dbRow("OptionQuotes") = 0
		dbRow("Delimiter") = 0
		dbRow("Advanced") = 0
		dbRow("OptionPassFile") = 0
		dbRow("OptionUseQuotes") = 0
		dbData.Rows.Add(dbRow)

		' Finally, update the DataTable to the database
		dbAdapt.Update(dbData)

	End Sub

#End Region

#End Region

End Class
