' Report settings object for running a report stack, with a fixed identifier and title, date-range
' selection, and default dates taken from the supplied options. ConfirmPrint first shows a printer
' dialog when a label print is requested, then prompts for dates. It returns True only if every
' dialog shown was confirmed, after which StartDate, EndDate and PrinterSettings hold the choices.
Imports RenbeTix.Support

Namespace Reports
Friend Class ReportRunDialog
	Inherits ReportPrinterBase

	Private mo_PrinterSettings As New System.Drawing.Printing.PrinterSettings
	Private Shared ms_DefaultTitle As String = "Report Stack Set"

	Friend Sub New(ByVal ao_Options As ReportOptions)
		Identifier2 = cEnum.RpIdentifier.ReportStack
		ReportTitle = ms_DefaultTitle
		AllowableDates2 = cEnum.RpAllowableDates.DateRange
		DefaultDates2 = ao_Options.Period
	End Sub

	Public Shared Function GetDefaultStackName() As String
		Return ms_DefaultTitle
	End Function

	Public Function ConfirmPrint() As Boolean
		If PrintLabelRequested Then
			Dim lo_PrintDialog As New PrintDialog
			lo_PrintDialog.PrinterSettings = mo_PrinterSettings
			lo_PrintDialog.AllowSomePages = False
			lo_PrintDialog.AllowSelection = False
			lo_PrintDialog.PrintToFile = False
			lo_PrintDialog.AllowPrintToFile = False
			' Cancelling the printer choice returns False at once, and the date prompt is never
			' shown.
			If lo_PrintDialog.ShowDialog() = DialogResult.OK Then
				mo_PrinterSettings.PrinterName = lo_PrintDialog.PrinterSettings.PrinterName
			Else
				Return False
			End If
		End If
		If PromptDates("") = DialogResult.OK Then
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Meaningful only after ConfirmPrint has returned True, when the date prompt has set the
	''' range.
	''' </summary>
	Friend ReadOnly Property StartDate() As DateTime
		Get
			Return DateStart2
		End Get
	End Property

	Friend ReadOnly Property EndDate() As DateTime
		Get
			Return DateEnd2
		End Get
	End Property

	Friend ReadOnly Property PrinterSettings() As System.Drawing.Printing.PrinterSettings
		Get
			Return mo_PrinterSettings
		End Get
	End Property
End Class
End Namespace
