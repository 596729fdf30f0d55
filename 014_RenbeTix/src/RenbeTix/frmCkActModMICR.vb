' A dialog edits the MICR check-printing settings of one check account object passed to its
' constructor. The constructor stores that object and fills the controls from it. OK copies the
' controls back onto the same object and packs two checkbox choices into positions 7 and 8 of its
' Options string. Cancel writes none of the controls back. Advanced and Fonts open child dialogs
' on the same object, and Alignment prints one sample MICR check from it.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmCkActModMICR

    Private WithEvents erp As System.Windows.Forms.ErrorProvider

    ''' <summary>
    ''' The check object must be assigned before LoadCheckData reads it, and InitializeComponent
    ''' must run first because loading fills the controls it creates.
    ''' </summary>
    Friend Sub New(ByVal cCkAct As Check.cCkAct)
        MyBase.New()
        erp = New System.Windows.Forms.ErrorProvider
        InitializeComponent()
        mCkAct = cCkAct '   assign specified check
        LoadCheckData()
    End Sub

#Region " Form Members"
    Private mCkAct As Check.cCkAct '    modular check object
#End Region

#Region " Form Events"

    Private Sub LoadCheckData()
        ' The item order matches the number stored in MICRSignatureLines: index 0 is none, 1 is
        ' one line and 2 is two lines. That is why SelectedIndex is used both to load and to save
        ' the value.
        cboSignatureLines.Items.Add("Don't Print Any Signature Lines")
        cboSignatureLines.Items.Add("Print One Signature Line")
        cboSignatureLines.Items.Add("Print Two Signature Lines")
        '
        txtAccountName.Text = mCkAct.Title
        '
        txtBankName.Text = mCkAct.MICRBankName
        txtStreet1.Text = mCkAct.MICRBankAddress.Street1
        txtStreet2.Text = mCkAct.MICRBankAddress.Street2
        txtCity.Text = mCkAct.MICRBankAddress.City
        usrState.Text = mCkAct.MICRBankAddress.State
        txtPostalCode.Text = mCkAct.MICRBankAddress.PostalCode
        txtABAFraction.Text = mCkAct.MICRABAFraction
        ' A stored value outside 0 to 2, other than -1, makes this assignment throw.
        cboSignatureLines.SelectedIndex = mCkAct.MICRSignatureLines
        ' Options holds flags as a string read through cGen.BitCheck. Position 7 drives the
        ' print-bank box and 8 the company-address box, the same positions btnOK_Click writes.
        chkPrintBank.Checked = cGen.BitCheck(mCkAct.Options, 7)
        chkPrintCoAddress.Checked = cGen.BitCheck(mCkAct.Options, 8)
    End Sub

#End Region

#Region " Control Events"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' txtAccountName is loaded but never written back, so the title is only shown on this
        ' form.
        mCkAct.MICRBankName = txtBankName.Text
        mCkAct.MICRBankAddress.Street1 = txtStreet1.Text
        mCkAct.MICRBankAddress.Street2 = txtStreet2.Text
        mCkAct.MICRBankAddress.City = txtCity.Text
        mCkAct.MICRBankAddress.State = usrState.Text
        mCkAct.MICRBankAddress.PostalCode = txtPostalCode.Text
        mCkAct.MICRSignatureLines = cboSignatureLines.SelectedIndex
        mCkAct.MICRABAFraction = txtABAFraction.Text
        '
        Dim strTemp As String = mCkAct.Options
        '
        If chkPrintBank.Checked Then
            ' Each flag is either set or reset explicitly, so unchecking a box clears a flag that
            ' was saved earlier. Only positions 7 and 8 are touched here.
            strTemp = cGen.BitSet(strTemp, 7)
        Else
            strTemp = cGen.BitReset(strTemp, 7)
        End If
        If chkPrintCoAddress.Checked Then
            strTemp = cGen.BitSet(strTemp, 8)
        Else
            strTemp = cGen.BitReset(strTemp, 8)
        End If
        '
        mCkAct.Options = strTemp
        '
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtBankName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBankName.KeyPress, usrState.KeyPress, cboSignatureLines.KeyPress, chkPrintBank.KeyPress, chkPrintCoAddress.KeyPress, txtABAFraction.KeyPress, txtStreet1.KeyPress, txtStreet2.KeyPress, txtCity.KeyPress, txtPostalCode.KeyPress
        ' Key code 13 is Enter. When the user setting asks for it, Enter is turned into a Tab, and
        ' e.Handled stops the default Enter handling.
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Only the four address text boxes are handled here, which the TextBox cast relies on.
    ''' </summary>
    Private Sub txtBankName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBankName.Validating, txtStreet1.Validating, txtStreet2.Validating, txtCity.Validating
        If Reports.AppState.User.Setting_AutoCapitals Then
            DirectCast(sender, System.Windows.Forms.TextBox).Text = cGen.ProperNoun(DirectCast(sender, System.Windows.Forms.TextBox).Text)
        End If
    End Sub

    Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating
        ' The postal code is reformatted first and then validated. A failing check cancels
        ' Validating, which keeps focus in the box and shows both the error icon and a message
        ' box.
        txtPostalCode.Text = cGen.FormatString(txtPostalCode.Text, cEnum.ValidateDataType.ZipCode, False)
        ValidatePostalCode(e)
    End Sub
    Private Sub ValidatePostalCode(ByVal e As System.ComponentModel.CancelEventArgs)
        If Not cGen.IsValid(txtPostalCode.Text, cEnum.ValidateDataType.ZipCode, True) Then
            e.Cancel = True
            erp.SetError(txtPostalCode, "Invalid Postal Code")
            MessageBox.Show("Enter a valid postal code.", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            e.Cancel = False
            erp.SetError(txtPostalCode, "")
        End If
    End Sub
    Private Sub txtPostalCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostalCode.TextChanged
        ' Editing the text clears the icon right away.
        erp.SetError(txtPostalCode, "")
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        Using ff As New frmCkActModMICRAdv(mCkAct)
            ' The result of ShowDialog is not checked.
            ff.ShowDialog()
        End Using
    End Sub

    Private Sub chkPrintBank_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintBank.CheckedChanged
        pnlBank.Enabled = chkPrintBank.Checked
    End Sub

    Private Sub btnFonts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFonts.Click
        Using ff As New frmCkActModMICRFonts(mCkAct)
            ff.ShowDialog()
        End Using
    End Sub

    Private Sub btnAlignment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlignment.Click
        ' The sample uses mCkAct as it stands, so values typed on this form but not yet saved with
        ' OK do not appear on it. The list holds a single MICR-family entry with record id 0.
        Dim llCks As New List(Of Reports.CheckXmlBuilder.CkType)
        Dim lee As Reports.CheckXmlBuilder, ldCk As Reports.CheckXmlBuilder.CkType
        '
        'define ck object
        ldCk = New Reports.CheckXmlBuilder.CkType
        ldCk.Family = cEnum.CkFamily.MICR
        ldCk.IdRecord = 0
        llCks.Add(ldCk)
        '
        'print it
        lee = New Reports.CheckXmlBuilder(mCkAct, 0)
        lee.PrintChecks(llCks)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub frmCkActModMICR_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the F1 request handled keeps it from being passed on, and it opens the same
        ' topic as the Help button.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "CkActModMICR")
    End Sub


#End Region

End Class
End Namespace
