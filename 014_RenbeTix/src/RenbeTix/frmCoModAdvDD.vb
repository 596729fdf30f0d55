' A dialog for advanced company settings. Its OK and Cancel buttons set DialogResult before
' closing, so the caller reads the choice from the result. Choosing the DUNS or assigned-number
' radio button enables that option's label and text box. Pressing Enter can move focus to the next
' field, depending on a user setting. The Help button and the form's help request both open the
' same help topic.
Option Strict On
Option Explicit On

Imports RenbeTix.Support.cGen

Namespace RenbeTix
Public Class frmCoModAdvDD

    ''' <summary>
    ''' Set once from the constructor argument.
    ''' </summary>
    Private bCanModify As Boolean

    Public Sub New(ByVal ab_CanModify As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        bCanModify = ab_CanModify

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, _
                ByVal e As System.EventArgs) _
                Handles btnOK.Click

        ' The dialog result is set before Close so the caller sees OK rather than the default
        ' result.
        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, _
                    ByVal e As System.EventArgs) _
                    Handles btnCancel.Click

        DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmCoModAdvDD_Load(ByVal sender As Object, _
                        ByVal e As System.EventArgs) _
                        Handles MyBase.Load

    End Sub

    Private Sub GenForm_KeyPress(ByVal sender As System.Object, _
                    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                    Handles _
                    txt1099DIV.KeyPress, txt1099INT.KeyPress, txt1099MISC.KeyPress, _
                    txt1099R.KeyPress, txtAssigned.KeyPress, txtDed.KeyPress, _
                    txtDUNS.KeyPress, txtPayroll.KeyPress, txtTax.KeyPress, txtDisc.KeyPress, _
                    cboClassTax.KeyPress, cboClassDed.KeyPress, _
                    rdoUseAssigned.KeyPress, rdoUseDUNS.KeyPress, rdoUseEIN.KeyPress

        'advance field on enter
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            ' Enter (character 13) moves focus forward only when the user's tab-on-enter setting
            ' is on.
            SendTab()
            ' Marking the key handled stops the control from also acting on the Enter key itself.
            e.Handled = True
        End If

    End Sub

    Private Sub rdoUseDUNS_CheckedChanged(ByVal sender As Object, _
                    ByVal e As System.EventArgs) _
                    Handles rdoUseDUNS.CheckedChanged
        ' CheckedChanged fires on both check and uncheck, so the DUNS field turns off again when
        ' another radio button is chosen.
        lblDUNS.Enabled = rdoUseDUNS.Checked
        txtDUNS.Enabled = rdoUseDUNS.Checked
    End Sub

    Private Sub rdoUseAssigned_CheckedChanged(ByVal sender As Object, _
                        ByVal e As System.EventArgs) _
                        Handles rdoUseAssigned.CheckedChanged
        lblAssigned.Enabled = rdoUseAssigned.Checked
        txtAssigned.Enabled = rdoUseAssigned.Checked
    End Sub

    ' on help request, jump to the appropriate help topic
    Private Sub btnHelp_Click(ByVal sender As Object, _
                    ByVal e As System.EventArgs) _
                    Handles btnHelp.Click

        Help()

    End Sub

    Private Sub frmCoModAdvDD_HelpRequested(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.HelpEventArgs) _
                        Handles MyBase.HelpRequested

        ' Marking the event handled keeps it from reaching parent controls, so help opens only
        ' once.
        e.Handled = True
        Help()

    End Sub

    Private Overloads Sub Help()

        ' The button and the help request both open the "CoMod_DD" topic, shown over the main
        ' form.
        ShowHelpTopic(AppState.MainForm, "CoMod_DD")

    End Sub

End Class
End Namespace
