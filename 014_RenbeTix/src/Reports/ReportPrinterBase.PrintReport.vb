Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Partial Friend MustInherit Class ReportPrinterBase
	Protected PrintPagesIndividually As Boolean	'Print pages one at a time
	' Set by the tax returns when they print the voucher only; nothing reads it yet.
	Protected min As Boolean
	' The page pause (print pages one at a time) under the names
	' the label printers (mb_RxPause), the check printer (PausePrinting) and PrintPage (SinglePage) use.
	Protected Property mb_RxPause() As Boolean
		Get
			Return PrintPagesIndividually
		End Get
		Set(ByVal value As Boolean)
			PrintPagesIndividually = value
		End Set
	End Property
	Protected Property PausePrinting() As Boolean
		Get
			Return PrintPagesIndividually
		End Get
		Set(ByVal value As Boolean)
			PrintPagesIndividually = value
		End Set
	End Property
	Protected Property SinglePage() As Boolean
		Get
			Return PrintPagesIndividually
		End Get
		Set(ByVal value As Boolean)
			PrintPagesIndividually = value
		End Set
	End Property
	Private Event BeforePrint As BeforePrintHandler
	Protected Sub PrintReport()
		IsLandscape = False
		' When IsPrintPending is set, these defaults are used unchanged, so the full range 1 to
		' LastPage2 is printed without any printer checks.
		FirstPageNumber = 1
		MarginRight = LastPage2
		CurrentPage = 1
		Dim ErrorMessage As String
		If Not IsPrintPending Then
			If Identifier2 = cEnum.RpIdentifier.Rp2200_ChecksPreprinted Then
				'Special cases
				Document2.PrinterSettings.Copies = 1
				'Must recheck that printing settings are correct for printing checks.
				ErrorMessage = "You should check the checking account setup" & " (Setup Menu, Checking Accounts...)" & " and make sure that you have selected a valid printer."
			Else
				If IsSaved Then
					Document2.PrinterSettings.PrinterName = Notes
				Else
					'For all of the other Forms that use the user's settings for the printer
					If AppState.Session2.SettingsStore.GetSetting("Program", "Printer Option", "User") = "User" Then
						Document2.PrinterSettings.PrinterName = AppState.Session2.User.PrinterName
					Else
						Document2.PrinterSettings.PrinterName = AppState.Session2.SettingsStore.Persisted.PrinterName
					End If
				End If
				Document2.PrinterSettings.Copies = Layout.Copies
				ErrorMessage = "You should check the User Settings (File Menu, User Settings...)" & " and make sure that you have selected a valid printer."
			End If
			' The check is skipped when the dialog will be shown, because another printer can be
			' chosen there.
			If Document2.PrinterSettings.IsValid = False And PrintLabelRequested = False Then
				Dim Message As String = "Selected printer: " & Document2.PrinterSettings.PrinterName & vbNewLine
				Message &= "The printer you have selected is not valid.  " & "This will almost certainly cause unavoidable errors." & vbNewLine & vbNewLine
				Message &= ErrorMessage
				MessageBox.Show(Message, "Invalid Printer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If
			If PrintLabelRequested Then
				Dim objPrintDialog As New PrintDialog
				objPrintDialog.PrinterSettings = Document2.PrinterSettings
				objPrintDialog.PrinterSettings.FromPage = 1
				objPrintDialog.PrinterSettings.ToPage = LastPage2
				objPrintDialog.AllowSomePages = True
				objPrintDialog.AllowSelection = False
				objPrintDialog.PrintToFile = False
				objPrintDialog.Document = Document2
				If objPrintDialog.ShowDialog = DialogResult.OK Then
					FirstPageNumber = objPrintDialog.PrinterSettings.FromPage
					MarginRight = objPrintDialog.PrinterSettings.ToPage
					CurrentPage = objPrintDialog.PrinterSettings.FromPage
					Layout.Copies = objPrintDialog.PrinterSettings.Copies
					Document2.PrinterSettings.PrinterName = objPrintDialog.PrinterSettings.PrinterName
				Else
					Exit Sub
				End If
			End If
			' This keeps the printer that was chosen or validated.
			Notes = Document2.PrinterSettings.PrinterName
		End If
		' This is raised for pending and non-pending prints alike, before the page range is copied
		' to the document.
		RaiseEvent BeforePrint()
		Document2.PrinterSettings.FromPage = FirstPageNumber
		Document2.PrinterSettings.ToPage = MarginRight

		If AppState.User.Setting_SetDefaultPrinter Then
			SetDefaultPrinter(Document2.PrinterSettings.PrinterName)
		End If
		' Under Mono the preview (and the print dialog) leave their own controller on the document,
		' which would print into the preview: the printer's controller is put back.
		Document2.PrintController = New Drawing.Printing.StandardPrintController

		Try
			If PrintPagesIndividually Then
				' Each OK prints the whole document once. For example, a range of 2 to 4 gives up
				' to three prompts, and Cancel ends the remaining ones.
				For PageIndex As Integer = FirstPageNumber To MarginRight
					If MessageBox.Show("Are you ready to print page " & CurrentPage & "?", " Print Report", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
						Document2.Print()
					Else
						Exit For
					End If
				Next
			Else
				Document2.Print()
			End If
		Catch EX As System.ComponentModel.Win32Exception
			MessageBox.Show("The printer is not available. Check the printer and " & "any network connections.", "Unable to Print", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Catch EX As Exception
			MessageBox.Show("Check the printer.", "Unable to Print", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

		Finally
			If AppState.User.Setting_SetDefaultPrinter Then
				SetDefaultPrinter(DefaultPrinterName)
			End If
		End Try

		IsLandscape = True
	End Sub

End Class
End Namespace
