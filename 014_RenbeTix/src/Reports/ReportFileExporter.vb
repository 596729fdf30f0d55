' Base for reports that can also be saved as a delimited text file. WriteDelimitedFile reads the
' column and line counts from the built report XML and can write the heading items as the first
' row. It then writes one row for each page Row element, taking items column by column and, within
' a column, line by line. Quoting, delimiter, heading, totals and target path all come from the
' cRpFile options for the report's identifier. File errors are shown in a message box rather than
' thrown.
Imports RenbeTix.Support, System.Data.SqlClient
Namespace Reports
Friend MustInherit Class ReportFileExporter : Inherits ReportItemBase
	Protected Structure RowDataType
		Dim IdRec As Integer
		Dim IsTotal As Boolean
		Dim HasData As Boolean
		Dim SmItemAL As ArrayList
	End Structure

	Protected Structure SmItemType
		Dim IsInUse As Boolean
		Dim Family As Integer
		Dim IdItem As Integer
		Dim LinNumber As Integer
		Dim ColNumber As Integer
		Dim Amount As Decimal
		Dim Text As String
	End Structure

	Friend Sub New()
		MyBase.New()
		HasData2 = True
	End Sub

	''' <summary>
	''' Sets the identifier first, then takes the title from the stored default setting and the item
	''' list from LoadRpItems for the same identifier.
	''' </summary>
	Protected Sub SetReportIdentifier(ByVal ud_Ident As RenbeTix.Support.cEnum.RpIdentifier)

		Identifier2 = ud_Ident
		ReportTitle = Me.LookUpTitle(ud_Ident)
		_rpItems = LoadRpItems(ud_Ident, True)

	End Sub

	Public Shared Function LookUpTitle(ByVal ud_Ident As RenbeTix.Support.cEnum.RpIdentifier) As String
		LookUpTitle = ReportPrinterBase.ReadDefaultSetting(ud_Ident, "Title", "")
	End Function

	''' <summary>
	''' Doubles each quote inside the text, so with a double quote a"b becomes a""b; with no quote
	''' character the text is returned unchanged.
	''' </summary>
	Protected Shared Function EscapeField(ByVal text As String, ByVal quote As String) As String
		If quote = "" Then Return text
		Return text.Replace(quote, quote & quote)
	End Function

	''' <summary>
	''' Runs when bf_File raises ClickCreateFile.
	''' </summary>
	Friend Overridable Sub WriteDelimitedFile() Handles bf_File.ClickCreateFile

		Dim hasItem As Boolean

		Dim column As Integer
		Dim line As Integer
		Dim columnCount As Integer
		Dim lineCount As Integer

		Dim fileOptions As New RenbeTix.cRpFile(Me.Identifier2)

		Dim writer As System.IO.StreamWriter = Nothing
		Dim delimiter As String
		Dim quote As String

		If fileOptions.OptionQuotes Then quote = """" Else quote = ""
		Select Case fileOptions.Delimiter
			Case cEnum.RpDelimiter.rfTab
				delimiter = vbTab
			Case cEnum.RpDelimiter.rfComma
				delimiter = ","
			Case cEnum.RpDelimiter.rfSemicolon
				delimiter = ";"
			Case cEnum.RpDelimiter.rfSpaces
				delimiter = " "
			Case Else
				' Any other delimiter option writes the fields with nothing between them.
				delimiter = ""
		End Select

		columnCount = CType(Me.Document.SelectSingleNode("//ColumnsPerPage").InnerText, Integer)
		lineCount = CType(Me.Document.SelectSingleNode("//LinesPerRow").InnerText, Integer)


		Dim item, row As System.Xml.XmlNode

		Try
			writer = New System.IO.StreamWriter(fileOptions.FileSpec)


			'Write a Column Heading from the first Page, if selected

			If fileOptions.OptionHeading Then
				hasItem = False

				For column = 0 To columnCount - 1
					For line = 0 To lineCount - 1
						item = Me.Document.SelectSingleNode("//Heading/Item[@Line=" & line & " and @Column=" & column & "]")
						If item IsNot Nothing Then
							If hasItem Then
								writer.Write(delimiter)
							Else
								hasItem = True
							End If

							writer.Write(quote)
							writer.Write(EscapeField(item.InnerText, quote))
							writer.Write(quote)
						End If
					Next
				Next column

				writer.WriteLine("")

			End If

			'For all data Rows in all Pages that are of type "Data" write out
			'the each Item of the Row
			For Each row In Document.SelectNodes("//Page/Row")
				' Data rows are always written; rows of any other type are written only when the
				' totals option is on.
				If row.Attributes("Type").Value = "Data" Or fileOptions.OptionTotals Then

					hasItem = False
					For column = 0 To columnCount - 1
						For line = 0 To lineCount - 1
							item = row.SelectSingleNode("Item[@Line=" & line & " and @Column=" & column & "]")
							If item IsNot Nothing Then
								If hasItem Then
									writer.Write(delimiter)
								Else
									hasItem = True
								End If

								writer.Write(quote)
								writer.Write(EscapeField(item.InnerText, quote))
								writer.Write(quote)
							End If
						Next
					Next

					writer.WriteLine("")
				End If
			Next row

			writer.Close()
			System.Windows.Forms.MessageBox.Show("The file has been created successfully", "Report File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
		Catch ex As System.IO.DirectoryNotFoundException
			System.Windows.Forms.MessageBox.Show("Could not open the file", "Invalid Path", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
		Catch ex As System.UnauthorizedAccessException
			System.Windows.Forms.MessageBox.Show("Access to the file was denied", "Access Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show(ex.ToString)
		Finally
			' Closes the writer even after an error was shown; closing an already closed
			' StreamWriter does nothing.
			If writer IsNot Nothing Then writer.Close()
		End Try
	End Sub

End Class
End Namespace
