' Edits the advanced MICR settings of one cCkAct: bank-address country, On-Us start position, and
' whether and where the check number appears in the On-Us field. The constructor copies the
' object's values into the controls. Only btnOK_Click writes them back before closing with OK,
' while Cancel closes without writing. Both help routes go to the same help topic.
Namespace RenbeTix
Public Class frmCkActModMICRAdv 'MICR Setup Form - Advanced Options

#Region " Fields "

    ''' <summary>
    ''' The check account being edited. Nothing is written to it until OK is pressed.
    ''' </summary>
    Private mCkAct As RenbeTix.Check.cCkAct

#End Region

    Friend Sub New(ByVal newCkAct As RenbeTix.Check.cCkAct)
        MyBase.New()
        InitializeComponent()
        ' Must be set after InitializeComponent creates the controls and before InitializeForm
        ' reads from it.
        mCkAct = newCkAct
        InitializeForm()
    End Sub 'New

#Region " Methods: Private "

    Private Sub InitializeForm()
        'Set the location
        Me.Left = Reports.AppState.MainForm.Left + 250
        Me.Top = Reports.AppState.MainForm.Top + 200

        'Initialize the form
        chkCountry.Checked = mCkAct.MICRBankAddress.IncludeCountry
        txtCountry.Text = mCkAct.MICRBankAddress.Country
        txtOnUsStart.Text = mCkAct.MICROnUsPosition
        ' Setting chkOnUs here can raise chkOnUs_CheckedChanged, which may tick rdoLeading. The If
        ' below runs afterwards, so it settles the radio buttons.
        chkOnUs.Checked = mCkAct.MICROnUsCheckNo

        'Now correctly set rdoLeading/Trailing, only one of which should be set
        If mCkAct.MICROnUsCheckNoOption = Check.eMICROnUsCheckNoOption.Leading Then
            rdoLeading.Checked = True
        ElseIf mCkAct.MICROnUsCheckNoOption = Check.eMICROnUsCheckNoOption.Trailing Then
            rdoTrailing.Checked = True
        Else
            rdoLeading.Checked = False
            rdoTrailing.Checked = False
        End If
    End Sub 'InitializeForm

    Private Sub ShowHelp()
        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CkActModMICRAdv")
    End Sub 'ShowHelp

#End Region

#Region " Methods: Private Event "

    Private Sub chkOnUs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOnUs.CheckedChanged
        'Enable Leading/Trailing radio buttons everytime this property is changed
        rdoLeading.Enabled = chkOnUs.Checked
        rdoTrailing.Enabled = chkOnUs.Checked

        'Do not set defaults if already a defined value is set
        If mCkAct.MICROnUsCheckNoOption = Check.eMICROnUsCheckNoOption.Undefined Then
            rdoLeading.Checked = True
        End If
    End Sub

    Private Sub chkCountry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCountry.CheckedChanged
        lblCountry.Enabled = chkCountry.Checked
        txtCountry.Enabled = chkCountry.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mCkAct.MICRBankAddress.IncludeCountry = chkCountry.Checked
        mCkAct.MICRBankAddress.Country = txtCountry.Text
        mCkAct.MICROnUsPosition = txtOnUsStart.Text
        mCkAct.MICROnUsCheckNo = chkOnUs.Checked
        ' Example: with the box ticked but neither radio checked, the stored option keeps its old
        ' value. Unticking always resets it to Undefined.
        If chkOnUs.Checked Then
            If rdoLeading.Checked Then
                mCkAct.MICROnUsCheckNoOption = Check.eMICROnUsCheckNoOption.Leading
            ElseIf rdoTrailing.Checked Then
                mCkAct.MICROnUsCheckNoOption = Check.eMICROnUsCheckNoOption.Trailing
            End If
        Else
            mCkAct.MICROnUsCheckNoOption = Check.eMICROnUsCheckNoOption.Undefined
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub 'btnOk_Click

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub 'btnCancel_Click

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub 'btnHelp_Click

    Private Sub frmCkActModMICR_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from passing on to a parent control, so help is shown
        ' only here.
        hlpevent.Handled = True
        ShowHelp()
    End Sub 'frmCkActModMICR_HelpRequested

#End Region

End Class
End Namespace
