' Lets the user choose whether the 1099 details output shows SSAN, federal EIN and check values,
' storing the three choices as company settings under the Report:PD_Details_1099 section.
Option Strict On
Option Explicit On

Namespace RenbeTix
	Public Class frmRxPD_Details_1099_Setup

#Region " Construction "

		Public Sub New()
			MyBase.New()

			'This call is required by the Windows Form Designer.
			InitializeComponent()

			'Add any initialization after the InitializeComponent() call
		End Sub

#End Region

#Region " Form Loading and Closing "

		Private Sub frmRxPy1099_Loading(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

			' Each box defaults to "1", which converts to True, so all three start checked until a
			' choice has been saved.
			chkSSAN.Checked = CBool(Reports.AppState.Session.Co.GetSetting("Report:PD_Details_1099", "SSAN", "1"))
			chkFederalEIN.Checked = CBool(Reports.AppState.Session.Co.GetSetting("Report:PD_Details_1099", "FederalEIN", "1"))
			chkCheck.Checked = CBool(Reports.AppState.Session.Co.GetSetting("Report:PD_Details_1099", "Check", "1"))

		End Sub

		Private Sub btnOK_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

			' Stored as the Boolean's text, "True" or "False", which CBool reads back on the next
			' load.
			Reports.AppState.Session.Co.SaveSetting("Report:PD_Details_1099", "SSAN", CStr(chkSSAN.Checked))
			Reports.AppState.Session.Co.SaveSetting("Report:PD_Details_1099", "FederalEIN", CStr(chkFederalEIN.Checked))
			Reports.AppState.Session.Co.SaveSetting("Report:PD_Details_1099", "Check", CStr(chkCheck.Checked))

			Me.Close()

		End Sub

		Private Sub btnCancel_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

			' Cancel closes without saving, so the stored choices stay as they were.
			Me.Close()

		End Sub

#End Region

	End Class
End Namespace
