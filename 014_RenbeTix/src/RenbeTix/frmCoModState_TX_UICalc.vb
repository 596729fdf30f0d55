' Edits five rate percentages for a Texas UI calculation. They are loaded from company settings
' under the "Texas UI Calc" section and written back when the form closes. Each input box is
' normalized on Validating, and UpdateRates then recomputes the read-only totals, so the sums
' follow the last validated entries. Values are kept as text ending in "%", and every calculation
' strips that sign before converting to Decimal.
Imports RenbeTix.Support.cGen

Namespace RenbeTix
Public Class frmCoModState_TX_UICalc

#Region "  Form Load  "

    ''' <summary>
    ''' Fills the inputs from saved settings. Missing rates fall back to "0.00%", except the
    ''' training rate, which falls back to 0.1 formatted as "0.10%". UpdateRates then runs so the
    ''' totals match the loaded values before any edit.
    ''' </summary>
    Private Sub frmCoModState_TX_UICalc_Load(ByVal Sender As Object, ByVal E As System.EventArgs) Handles MyBase.Load

        ' Retrieve the saved values from the Variables table.
        Me.txtGeneralRate.Text = Reports.AppState.Company.GetSetting("Texas UI Calc", "General Rate", "0.00%")
        Me.txtObligationRate.Text = Reports.AppState.Company.GetSetting("Texas UI Calc", "Obligation Rate", "0.00%")
        Me.txtDeficitRate.Text = Reports.AppState.Company.GetSetting("Texas UI Calc", "Deficit Rate", "0.00%")
        Me.txtTrainingRate.Text = Reports.AppState.Company.GetSetting("Texas UI Calc", "Training Rate", Format(0.1D, "#0.00####\%"))
        Me.txtReplenishmentRate.Text = Reports.AppState.Company.GetSetting("Texas UI Calc", "Replenishment Rate", "0.00%")

        Call UpdateRates()

    End Sub

#End Region

#Region "  Validation  "

    ''' <summary>
    ''' Shared by all five rate boxes: it strips "%", turns anything IsNumeric rejects into 0 and
    ''' rewrites the text in the standard format, so "1.5" becomes "1.50%" and "abc" becomes
    ''' "0.00%". It never cancels, so focus always moves on.
    ''' </summary>
    Private Sub Input_Validating(ByVal Sender As Object, ByVal E As ComponentModel.CancelEventArgs) Handles txtGeneralRate.Validating, txtObligationRate.Validating, txtDeficitRate.Validating, txtTrainingRate.Validating, txtReplenishmentRate.Validating

        Dim myTb As TextBox = Sender
        Dim myTx As String = myTb.Text
        Dim myValue As Decimal

        myTx = myTx.Replace("%", "")

        If IsNumeric(myTx) = True Then
            myValue = CType(myTx, Decimal)
        Else
            myValue = 0
        End If

        ' The backslash makes % a literal, so the value is not scaled by 100; between two and six
        ' decimals are kept.
        myTb.Text = Format(myValue, "#0.00####\%")

        UpdateRates()

    End Sub

#End Region

#Region "  Form KeyPress  "

    Private Sub Form_KeyPress(ByVal Sender As Object, ByVal E As System.Windows.Forms.KeyPressEventArgs) Handles txtGeneralRate.KeyPress, txtObligationRate.KeyPress, txtDeficitRate.KeyPress, txtTrainingRate.KeyPress, txtReplenishmentRate.KeyPress

        ' Enter (character 13) acts as Tab when the user setting asks for it; marking it handled
        ' stops the key reaching the box.
        If Convert.ToInt32(E.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            Call SendTab()
            E.Handled = True
        End If

    End Sub

#End Region

#Region "  Rate Updates  "

    ''' <summary>
    ''' The effective rate adds all five inputs, while the UI rate adds only general, deficit and
    ''' replenishment. With general 1.00%, obligation 0.05%, deficit 0.00%, training 0.10% and
    ''' replenishment 0.20%, the effective rate is 1.35% and the UI rate 1.20%. Each text must
    ''' convert to Decimal once "%" is removed.
    ''' </summary>
    Private Sub UpdateRates()

        Dim myUIRate, myETARate As Decimal

        myETARate = CType(txtGeneralRate.Text.Replace("%", ""), Decimal)
        myUIRate = myETARate

        myETARate += CType(txtObligationRate.Text.Replace("%", ""), Decimal)
        myETARate += CType(txtDeficitRate.Text.Replace("%", ""), Decimal)
        myUIRate += CType(txtDeficitRate.Text.Replace("%", ""), Decimal)

        myETARate += CType(txtTrainingRate.Text.Replace("%", ""), Decimal)
        myETARate += CType(txtReplenishmentRate.Text.Replace("%", ""), Decimal)
        myUIRate += CType(txtReplenishmentRate.Text.Replace("%", ""), Decimal)

        txtEffectiveRate.Text = Format(myETARate, "#0.00####\%")
        txtUIRate.Text = Format(myUIRate, "#0.00####\%")

        ' The training and obligation rates are shown again as copied text, not recomputed.
        txtETARate.Text = txtTrainingRate.Text
        txtUIORate.Text = txtObligationRate.Text

    End Sub

#End Region

#Region "  Store Variables  "

    Private Sub StoreVars()

        ' Save the values to the Variables table.
        Reports.AppState.Company.SaveSetting("Texas UI Calc", "General Rate", Me.txtGeneralRate.Text)
        Reports.AppState.Company.SaveSetting("Texas UI Calc", "Obligation Rate", Me.txtObligationRate.Text)
        Reports.AppState.Company.SaveSetting("Texas UI Calc", "Deficit Rate", Me.txtDeficitRate.Text)
        Reports.AppState.Company.SaveSetting("Texas UI Calc", "Training Rate", Me.txtTrainingRate.Text)
        Reports.AppState.Company.SaveSetting("Texas UI Calc", "Replenishment Rate", Me.txtReplenishmentRate.Text)

    End Sub

#End Region

#Region "  Form Closing  "

    ''' <summary>
    ''' Runs however the form closes, so the current texts are stored after Cancel as well as after
    ''' Apply.
    ''' </summary>
    Private Sub Form_Closing(ByVal Sender As Object, ByVal E As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Call StoreVars()

    End Sub

#End Region

#Region "  Apply and Cancel  "

    Private Sub btnApply_Click(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles btnApply.Click

        Me.DialogResult = DialogResult.OK

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel

        Me.Close()

    End Sub

#End Region

#Region "  Help  "

    Private Sub btnHelp_Click(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles btnHelp.Click

        Call ShowForm_Help()

    End Sub

    Private Sub Form_HelpRequested(ByVal Sender As Object, ByVal E As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the request handled keeps the default help from also running.
        E.Handled = True

        Call ShowForm_Help()

    End Sub

    Private Sub ShowForm_Help()

        Call ShowHelpTopic(Reports.AppState.MainForm, "CoMod_State_TX_UICalc")

    End Sub

#End Region

End Class
End Namespace
