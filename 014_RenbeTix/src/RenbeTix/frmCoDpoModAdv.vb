' A dialog edits the country, country flag and email address of the payee record passed to its
' constructor. On load it places itself relative to the main form and copies the record's values
' into the controls. OK writes those values back into the same record and returns DialogResult.OK;
' Cancel closes without writing anything. The title is shown but never written back.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmCoDpoModAdv
	Inherits System.Windows.Forms.Form
	
	
    Private myPayee As Reports.DpoRecord
    Friend Sub New(ByVal Payee As Reports.DpoRecord)
         InitializeComponent()
         myPayee = Payee
     End Sub
	
	Private Sub initEdit()
		' Offsets the dialog 200 pixels down and right of the main form; a main form at Top 50
		' puts this dialog at Top 250.
		Me.Top = Reports.AppState.MainForm.Top + 200
		Me.Left = Reports.AppState.MainForm.Left + 200
		
        txtTitle.Text = myPayee.Title
        chkCountry.Checked = myPayee.Address.IncludeCountry
        txtCountry.Text = myPayee.Address.Country
        txtEmail.Text = myPayee.EmailAddress
		
	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		showHelpTopic()
	End Sub
	
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        myPayee.Address.IncludeCountry = chkCountry.Checked
        ' With the country unchecked, the stored country is cleared so the record keeps no country
        ' value while IncludeCountry is False.
        If chkCountry.Checked Then
            myPayee.Address.Country = txtCountry.Text
        Else
            myPayee.Address.Country = ""
        End If
        myPayee.EmailAddress = txtEmail.Text
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Sub frmCoDpoModAdv_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		initEdit()
	End Sub
	
	
	Private Sub frmCoDpoModAdv_HelpRequested(ByVal eventSender As Object, ByVal eventArgs As HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops default help processing, so only the application's topic
		' is shown.
		eventArgs.Handled = True
		showHelpTopic()
	End Sub
	
	Private Sub showHelpTopic()
        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoDpoMod_Payee")
	End Sub
	
	
	Private Sub chkCountry_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCountry.CheckStateChanged
		' The country label and box are usable only while the country is included.
		lblCountry.Enabled = chkCountry.Checked
		txtCountry.Enabled = chkCountry.Checked
	End Sub
	
	Private Sub chkCountry_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkCountry.KeyPress, txtEmail.KeyPress, txtCountry.KeyPress
		' Character 13 is Enter; with the tab-on-enter setting it moves focus like Tab and is
		' swallowed.
		If AscW(eventArgs.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            RenbeTix.Support.cGen.SendTab()
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtCountry_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCountry.Validating
        With CType(eventSender, System.Windows.Forms.TextBox)
            ' Capitalisation runs as focus leaves the country box, so OK normally saves the
            ' adjusted text.
            If Reports.AppState.User.Setting_AutoCapitals Then .Text = RenbeTix.Support.cGen.ProperNoun(.Text)
        End With
	End Sub
End Class
End Namespace
