' Edits one clsDDOrg record that the caller passes in and keeps a reference to. The constructor
' copies the object's fields into text boxes. Validating handlers check the routing numbers and
' the FEIN as focus leaves each box. OK writes the edited fields back and saves through the
' program's shared connection. The Advanced button opens frmDDOrgModAdv to set the originator
' option and header file settings, and those values go onto the same object as soon as that form
' returns OK. They are saved only if OK is later pressed here. The originator option also decides
' whether the FEIN box is treated as a Federal EIN or a Company ID.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen

Namespace RenbeTix
Public Class frmDDOrgMod

    ''' <summary>
    ''' Record being edited, changed in place, so the caller's object reflects every assignment made
    ''' by this form.
    ''' </summary>
    Private ctp As clsDDOrg
    ''' <summary>
    ''' Marks fields that failed validation; the marks are cleared again by any keystroke in the
    ''' edit boxes.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    Public Sub New(ByVal ao_DDOrg As clsDDOrg, ByVal ao_Location As Point)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ctp = ao_DDOrg
        ' Offsets the dialog from the given point, e.g. a point of (300, 200) gives Top 180 and
        ' Left 250.
        Me.Top = ao_Location.Y - 20
        Me.Left = ao_Location.X - 50

        ' Must come after ctp is assigned, because ShowData reads every field from it.
        ShowData()

    End Sub

    Private Sub ShowData()

        txtOriginatorName.Text = ctp.OriginatorName
        txtOriginatorACH.Text = ctp.OriginatorACH
        txtOriginatorFEIN.Text = ctp.OriginatorFEIN
        ' The label depends on the stored originator option, so it is set here and again after the
        ' Advanced form changes that option.
        ShowOriginatorFEINLabel()

        txtDestinationName.Text = ctp.DestinationName
        txtDestinationACH.Text = ctp.DestinationACH

        txtId.Text = ctp.Id
        txtSId.Text = ctp.SId
        ' Status is shown as its integer value and converted back from the text in btnOK_Click.
        txtStatus.Text = CInt(ctp.Status)
        ' The technical fields appear only in tech-support mode. Id is shown but never written
        ' back, while SId and Status are.
        grpTech.Visible = Reports.AppState.Program.TechSupport

        txtOriginatorName.Focus()


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Fields are copied without rechecking here; format checks happen only in the Validating
        ' handlers, which run as focus leaves each box.
        ctp.OriginatorName = txtOriginatorName.Text
        ctp.OriginatorACH = txtOriginatorACH.Text
        ctp.OriginatorFEIN = txtOriginatorFEIN.Text

        ctp.DestinationName = txtDestinationName.Text
        ctp.DestinationACH = txtDestinationACH.Text

        ctp.SId = txtSId.Text
        ctp.Status = txtStatus.Text
        ' If Save throws, the lines below never run and the dialog stays open with the edits
        ' already on ctp.
        ctp.Save(Reports.AppState.Program.Connection)

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles txtDestinationName.KeyPress, txtDestinationACH.KeyPress, _
                    txtOriginatorName.KeyPress, txtOriginatorACH.KeyPress, txtOriginatorFEIN.KeyPress

        ' Any keystroke in the five edit boxes clears all three error marks, not only the one for
        ' the box being typed in.
        erp.SetError(txtOriginatorACH, "")
        erp.SetError(txtDestinationACH, "")
        erp.SetError(txtOriginatorFEIN, "")

        ' Character 13 is Enter; when the user's setting is on, it moves focus like Tab, and
        ' Handled stops the default handling of the key.
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub txtOriginatorName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtOriginatorName.Validating

        If Reports.AppState.User.Setting_AutoCapitals Then
            txtOriginatorName.Text = ProperNoun(txtOriginatorName.Text)
        End If

    End Sub

    Private Sub txtDestinationName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtDestinationName.Validating

        If Reports.AppState.User.Setting_AutoCapitals Then
            txtDestinationName.Text = ProperNoun(txtDestinationName.Text)
        End If

    End Sub

    Private Sub txtOriginatorACH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtOriginatorACH.Validating

        ' Setting Cancel keeps focus in the box until a valid routing number is entered.
        If Not IsValid(txtOriginatorACH.Text, cEnum.ValidateDataType.BankRoutingNumber, True) Then
            e.Cancel = True
            erp.SetError(txtOriginatorACH, "Invalid Bank Routing Number")
            MessageBox.Show("The originator's bank routing number is not valid.", "Invalid Bank Routing Number", System.Windows.Forms.MessageBoxButtons.OK, _
                            System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub txtDestinationACH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtDestinationACH.Validating

        If Not IsValid(txtDestinationACH.Text, cEnum.ValidateDataType.BankRoutingNumber, True) Then
            e.Cancel = True
            erp.SetError(txtDestinationACH, "Invalid Bank Routing Number")
            MessageBox.Show("The destinations's bank routing number is not valid.", "Invalid Bank Routing Number", System.Windows.Forms.MessageBoxButtons.OK, _
                            System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub txtOriginatorFEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtOriginatorFEIN.Validating

        ' With the Right9 option the value is a company ID, so both formatting and the FEIN check
        ' are skipped; only the length check in btnAdvanced_Click applies.
        If ctp.OriginatorOption = cEnum.DDOriginatorOption.Right9 Then Exit Sub
        ' The text is reformatted before the check, so the check sees the reformatted value.
        txtOriginatorFEIN.Text = FormatString(txtOriginatorFEIN.Text, cEnum.ValidateDataType.FederalEIN, False)
        If Not IsValid(txtOriginatorFEIN.Text, cEnum.ValidateDataType.FederalEIN, True) Then
            e.Cancel = True
            erp.SetError(txtOriginatorFEIN, "Invalid Federal Employer Identification Number")
            System.Windows.Forms.MessageBox.Show("The originator's federal employer identification number is invalid", "Invalid Federal Employer Identification Number", _
                                                 System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnAdvanced.Click

        Dim cl_Form As New frmDDOrgModAdv
        cl_Form.Top = Me.Top + 80
        cl_Form.Left = Me.Left + 80

        Select Case ctp.OriginatorOption
            Case cEnum.DDOriginatorOption.ACH
                cl_Form.rdoACH.Checked = True
            Case cEnum.DDOriginatorOption.LeftSpace
                cl_Form.rdoFEIN_LeftSpace.Checked = True
            Case cEnum.DDOriginatorOption.Right1
                cl_Form.rdoFEIN_Right1.Checked = True
            Case cEnum.DDOriginatorOption.Right2
                cl_Form.rdoFEIN_Right2.Checked = True
            Case cEnum.DDOriginatorOption.RightSpace
                cl_Form.rdoFEIN_RightSpace.Checked = True
            Case cEnum.DDOriginatorOption.Right9
                cl_Form.rdoFEIN_Right9.Checked = True
        End Select
        cl_Form.chkUseHeader.Checked = ctp.UseHeaderFile
        cl_Form.txtHeaderFileSpec.Text = ctp.HeaderFileSpec

        ' Saved so that a change of option can be detected after the Advanced form closes.
        Dim enm_DDOriginatorOption As cEnum.DDOriginatorOption = ctp.OriginatorOption

        ' On Cancel, ctp and the form are left as they were.
        If cl_Form.ShowDialog = Windows.Forms.DialogResult.OK Then

            ctp.UseHeaderFile = cl_Form.chkUseHeader.Checked
            ctp.HeaderFileSpec = cl_Form.txtHeaderFileSpec.Text

            If cl_Form.rdoACH.Checked Then
                ctp.OriginatorOption = cEnum.DDOriginatorOption.ACH
            ElseIf cl_Form.rdoFEIN_LeftSpace.Checked Then
                ctp.OriginatorOption = cEnum.DDOriginatorOption.LeftSpace
            ElseIf cl_Form.rdoFEIN_Right1.Checked Then
                ctp.OriginatorOption = cEnum.DDOriginatorOption.Right1
            ElseIf cl_Form.rdoFEIN_Right2.Checked Then
                ctp.OriginatorOption = cEnum.DDOriginatorOption.Right2
            ElseIf cl_Form.rdoFEIN_RightSpace.Checked Then
                ctp.OriginatorOption = cEnum.DDOriginatorOption.RightSpace
            Else
                ' Reached when none of the other five radio buttons is checked.
                ctp.OriginatorOption = cEnum.DDOriginatorOption.Right9
                ' This warns but keeps the Right9 choice; e.g. a 10-character value gets an error
                ' mark and focus while the option stays Right9.
                If txtOriginatorFEIN.Text.Length > 9 Then
                    erp.SetError(txtOriginatorFEIN, "Invalid ID Number")
                    txtOriginatorFEIN.Focus()
                    System.Windows.Forms.MessageBox.Show("The originator's ID number is too long.  It cannot be more than 9 characters.", "Invalid ID Number", _
                                                         System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                End If
            End If

            ShowOriginatorFEINLabel()

            ' Refocusing the FEIN box makes its Validating handler run again under the new option
            ' when the user leaves it.
            If ctp.OriginatorOption <> enm_DDOriginatorOption Then
                txtOriginatorFEIN.Focus()
            End If

        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here on
        ' both the OK and Cancel paths.
        cl_Form.Dispose()

    End Sub

    Private Sub ShowOriginatorFEINLabel()

        If ctp.OriginatorOption = cEnum.DDOriginatorOption.Right9 Then
            lblOriginatorFEIN.Text = "Company ID:"
        Else
            lblOriginatorFEIN.Text = "Federal EIN:"
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnHelp.Click
        ShowHelp()
    End Sub


    Private Sub frmDDOrgMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops default help processing, so only the "DDOriginator"
        ' topic is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        ShowHelpTopic(Reports.AppState.MainForm, "DDOriginator")
    End Sub

End Class
End Namespace
