' A dialog for viewing and editing the sick-pay amounts of the EmployeeW2 record given to its
' constructor. Load copies fourteen amounts into text boxes as two-decimal text, and each box is
' reformatted the same way whenever it is validated. OK reads every box back into the record,
' storing zero for any non-numeric text, then calls Save and closes with an OK result. Cancel
' closes without touching the record. Help opens the same topic from the Help button or from the
' form's help request.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRxTX_US_W2_SickPay
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The record this form edits, set once by the constructor. Load only reads it, and only the OK
	''' handler writes to it.
	''' </summary>
	Private mo_EmW2 As EmployeeW2


    ''' <summary>
    ''' The record is only stored here. The text boxes are filled later in Load, after the designer
    ''' controls exist.
    ''' </summary>
    Public Sub New(ByVal ao_EmW2 As EmployeeW2)
        MyBase.New()

        '- This call is required by the Windows Form Designer.
        InitializeComponent()

        '- Add any initialization after the InitializeComponent() call.
        mo_EmW2 = ao_EmW2

    End Sub
	
	''' <summary>
	''' The name is formatted with the company's name-format setting. The "0.00" pattern has no
	''' thousands separator, so 1234.5 shows as "1234.50", and that text passes IsNumeric and CDec
	''' unchanged when OK reads it back.
	''' </summary>
	Private Sub frmRxTX_US_W2_SickPay_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load	

        '- Employee's name.
        Me.txtEmployee.Text = Reports.Employee.GetName(mo_EmW2.IdEm, Reports.AppState.Company.NameFormat)
		
		
        '- Paste W-2 values.
        Me.txtSickFedWages.Text = Format(mo_EmW2.SickFedWages, "0.00")
        Me.txtSickFedTax.Text = Format(mo_EmW2.SickFedTax, "0.00")
        Me.txtSickSSWages.Text = Format(mo_EmW2.SickSSWages, "0.00")
        Me.txtSickSSTax.Text = Format(mo_EmW2.SickSSTax, "0.00")
        Me.txtSickMedWages.Text = Format(mo_EmW2.SickMedWages, "0.00")
        Me.txtSickMedTax.Text = Format(mo_EmW2.SickMedTax, "0.00")

        ' The state and local amounts come in two sets with suffixes 0 and 1, each holding one
        ' wage and one tax value for state and for local.
        Me.txtSickStateWages0.Text = Format(mo_EmW2.SickStateWages0, "0.00")
        Me.txtSickStateTax0.Text = Format(mo_EmW2.SickStateTax0, "0.00")
        Me.txtSickLocalWages0.Text = Format(mo_EmW2.SickLocalWages0, "0.00")
        Me.txtSickLocalTax0.Text = Format(mo_EmW2.SickLocalTax0, "0.00")
        Me.txtSickStateWages1.Text = Format(mo_EmW2.SickStateWages1, "0.00")
        Me.txtSickStateTax1.Text = Format(mo_EmW2.SickStateTax1, "0.00")
        Me.txtSickLocalWages1.Text = Format(mo_EmW2.SickLocalWages1, "0.00")
        Me.txtSickLocalTax1.Text = Format(mo_EmW2.SickLocalTax1, "0.00")

    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click

        ' Each box is parsed on its own, and bad input is never rejected. Empty or non-numeric
        ' text such as "abc" is stored as zero, while "12.5" is stored as 12.5. All fourteen
        ' fields are assigned before Save, so every field reflects the current text.
        With Me
            '== 2008-12-29: Require decimal values.
            If IsNumeric(.txtSickFedWages.Text) = True Then
                mo_EmW2.SickFedWages = CDec(.txtSickFedWages.Text)
            Else
                mo_EmW2.SickFedWages = decimal.Zero
            End If
            If IsNumeric(.txtSickFedTax.Text) = True Then
                mo_EmW2.SickFedTax = CDec(.txtSickFedTax.Text)
            Else
                mo_EmW2.SickFedTax = decimal.Zero
            End If
            If IsNumeric(.txtSickSSWages.Text) = True Then
                mo_EmW2.SickSSWages = CDec(.txtSickSSWages.Text)
            Else
                mo_EmW2.SickSSWages = decimal.Zero
            End If
            If IsNumeric(.txtSickSSTax.Text) = True Then
                mo_EmW2.SickSSTax = CDec(.txtSickSSTax.Text)
            Else
                mo_EmW2.SickSSTax = decimal.Zero
            End If
            If IsNumeric(.txtSickMedWages.Text) = True Then
                mo_EmW2.SickMedWages = CDec(.txtSickMedWages.Text)
            Else
                mo_EmW2.SickMedWages = decimal.Zero
            End If
            If IsNumeric(.txtSickMedTax.Text) = True Then
                mo_EmW2.SickMedTax = CDec(.txtSickMedTax.Text)
            Else
                mo_EmW2.SickMedTax = decimal.Zero
            End If

            If IsNumeric(.txtSickStateWages0.Text) = True Then
                mo_EmW2.SickStateWages0 = CDec(.txtSickStateWages0.Text)
            Else
                mo_EmW2.SickStateWages0 = decimal.Zero
            End If
            If IsNumeric(.txtSickStateTax0.Text) = True Then
                mo_EmW2.SickStateTax0 = CDec(.txtSickStateTax0.Text)
            Else
                mo_EmW2.SickStateTax0 = decimal.Zero
            End If
            If IsNumeric(.txtSickLocalWages0.Text) = True Then
                mo_EmW2.SickLocalWages0 = CDec(.txtSickLocalWages0.Text)
            Else
                mo_EmW2.SickLocalWages0 = decimal.Zero
            End If
            If IsNumeric(.txtSickLocalTax0.Text) = True Then
                mo_EmW2.SickLocalTax0 = CDec(.txtSickLocalTax0.Text)
            Else
                mo_EmW2.SickLocalTax0 = decimal.Zero
            End If

            If IsNumeric(.txtSickStateWages1.Text) = True Then
                mo_EmW2.SickStateWages1 = CDec(.txtSickStateWages1.Text)
            Else
                mo_EmW2.SickStateWages1 = decimal.Zero
            End If
            If IsNumeric(.txtSickStateTax1.Text) = True Then
                mo_EmW2.SickStateTax1 = CDec(.txtSickStateTax1.Text)
            Else
                mo_EmW2.SickStateTax1 = decimal.Zero
            End If
            If IsNumeric(.txtSickLocalWages1.Text) = True Then
                mo_EmW2.SickLocalWages1 = CDec(.txtSickLocalWages1.Text)
            Else
                mo_EmW2.SickLocalWages1 = decimal.Zero
            End If
            If IsNumeric(.txtSickLocalTax1.Text) = True Then
                mo_EmW2.SickLocalTax1 = CDec(.txtSickLocalTax1.Text)
            Else
                mo_EmW2.SickLocalTax1 = decimal.Zero
            End If
        End With

        '- Save results.
        mo_EmW2.Save()

        ' The result is set only after Save returns, so an exception from Save leaves the dialog
        ' open. Under ShowDialog, setting the result closes the form.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click

        ' Edits typed into the boxes are discarded because nothing is copied into the record on
        ' this path.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub   

	
	Private Sub txtSick_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSickFedWages.KeyPress, txtSickFedTax.KeyPress, txtSickSSWages.KeyPress, txtSickSSTax.KeyPress, txtSickMedWages.KeyPress, txtSickMedTax.KeyPress, txtSickStateWages0.KeyPress, txtSickStateTax0.KeyPress, txtSickLocalWages0.KeyPress, txtSickLocalTax0.KeyPress, txtSickStateWages1.KeyPress, txtSickStateTax1.KeyPress, txtSickLocalWages1.KeyPress, txtSickLocalTax1.KeyPress
		' KeyChar 13 (carriage return) equals Keys.Return. The key turns into a focus move only
		' when the user's tab-on-enter setting is on. Marking it handled stops the Enter character
		' from reaching the box.
		If Convert.ToInt32(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return And Reports.AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
			eventArgs.Handled = True
		End If
	End Sub

    Private Sub txtSick_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) _
    Handles txtSickFedWages.Validating, txtSickFedTax.Validating, _
    txtSickSSWages.Validating, txtSickSSTax.Validating, _
    txtSickMedWages.Validating, txtSickMedTax.Validating, _
    txtSickStateWages0.Validating, txtSickStateTax0.Validating, _
    txtSickLocalWages0.Validating, txtSickLocalTax0.Validating, _
    txtSickStateWages1.Validating, txtSickStateTax1.Validating, _
    txtSickLocalWages1.Validating, txtSickLocalTax1.Validating

        ' The cast relies on this handler being attached only to the fourteen text boxes listed
        ' above.
        Dim lo_TextBox As System.Windows.Forms.TextBox = CType(eventSender, System.Windows.Forms.TextBox)

        ' The event is never cancelled, so focus can always leave the box. Invalid text is
        ' replaced with "0.00", and valid text is rewritten with two decimals, so "7" becomes
        ' "7.00".
        If IsNumeric(lo_TextBox.Text) = True Then
            lo_TextBox.Text = Format(CDec(lo_TextBox.Text), "0.00")
        Else
            lo_TextBox.Text = "0.00"
        End If

    End Sub

    Private Sub ShowHelp() Handles btnHelp.Click

        ' The form-level help request below opens this same topic.
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpTX_FormW2_Setup") 'Expert: Form W-2 Setup

    End Sub
	
	Private Sub frmRxTX_US_W2_SickPay_HelpRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the request handled keeps the default help processing from also running.
		eventArgs.Handled = True
        ShowHelp()
	End Sub	
	
End Class
End Namespace
