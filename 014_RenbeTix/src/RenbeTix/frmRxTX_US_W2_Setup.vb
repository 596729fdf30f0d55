' Shows and edits one employee's W-2 setup record. The constructor loads an EmployeeW2 for the
' given employee id. The Load handler copies its amounts, two override codes and four "other"
' strings into the controls. SaveData copies them back and calls Save, both on OK and before the
' sick-pay dialog opens. Most editing controls depend on the user's tax-form update permission,
' and each "other" box can also be locked by the caller's flag.
Namespace RenbeTix
Public Class frmRxTX_US_W2_Setup

    ''' <summary>
    ''' Record shared by every handler: Load reads from it, SaveData writes into it, and the
    ''' sick-pay dialog receives the same instance.
    ''' </summary>
    Private myW2 As EmployeeW2
    ''' <summary>
    ''' These four flags are set only in the constructor, and each one disables the matching
    ''' txtOther box when True.
    ''' </summary>
    Private myHardCodedIsOther0 As Boolean
    Private myHardCodedIsOther1 As Boolean
    Private myHardCodedIsOther2 As Boolean
    Private myHardCodedIsOther3 As Boolean

    Public Sub New(ByVal ai_IdEm As Integer, _
                    ByVal ab_IsHard0 As Boolean, _
                    ByVal ab_IsHard1 As Boolean, _
                    ByVal ab_IsHard2 As Boolean, _
                    ByVal ab_Ishard3 As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        myW2 = New EmployeeW2(ai_IdEm)
        myHardCodedIsOther0 = ab_IsHard0
        myHardCodedIsOther1 = ab_IsHard1
        myHardCodedIsOther2 = ab_IsHard2
        myHardCodedIsOther3 = ab_Ishard3

    End Sub

    Private Sub frmRxTX_US_W2_Setup_Load(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles MyBase.Load

        txtEmployee.Text = Reports.Employee.GetFormattedName(myW2.IdEm, Reports.AppState.Company.NameFormat)

        txtAllocatedTips.Text = Format(myW2.AllocatedTips, "0.00")
        txtNonQualPlans.Text = Format(myW2.NonQualPlans, "0.00")

        ' Stored code 0 selects Check, 1 selects Don't check, and any other value selects Default.
        ' SaveData writes Default back as 2, so a stored 7 becomes 2 after OK.
        Select Case myW2.OverrideRetirement
            Case 0
                MyClass.rdoRetirementCheck.Checked = True
            Case 1
                MyClass.rdoRetirementDontCheck.Checked = True
            Case Else
                MyClass.rdoRetirementDefault.Checked = True
        End Select

        Select Case myW2.OverrideSickPay
            Case 0
                MyClass.rdoSickPayCheck.Checked = True
            Case 1
                MyClass.rdoSickPayDontCheck.Checked = True
            Case Else
                MyClass.rdoSickPayDefault.Checked = True
        End Select

        ' A single permission result drives the amount fields, both groups, the sick-pay button
        ' and OK, so a user without it can only cancel or read help.
        Dim lb_Enable As Boolean = clsCMain.CheckPermissions(Reports.AppState.Permissions, _
                                                        Reports.Employee.GetAccessFlags(myW2.IdEm), _
                                                        Support.cEnum.UserPermission.UpdTaxForm)
        lblAllocatedTips.Enabled = lb_Enable
        txtAllocatedTips.Enabled = lb_Enable
        lblNonQualPlans.Enabled = lb_Enable
        txtNonQualPlans.Enabled = lb_Enable
        grpOverrides.Enabled = lb_Enable
        grpOther.Enabled = lb_Enable
        btnSickPay.Enabled = lb_Enable
        btnOK.Enabled = lb_Enable

        ' The enabled state here comes only from the caller's flag, while the text is always
        ' shown.
        txtOther0.Enabled = Not myHardCodedIsOther0
        txtOther0.Text = myW2.Other0

        txtOther1.Enabled = Not myHardCodedIsOther1
        txtOther1.Text = myW2.Other1

        txtOther2.Enabled = Not myHardCodedIsOther2
        txtOther2.Text = myW2.Other2

        txtOther3.Enabled = Not myHardCodedIsOther3
        txtOther3.Text = myW2.Other3

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        SaveData()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub SaveData()

        ' Text that is not numeric, including an empty box, is saved as zero rather than raising
        ' an error. For example, "abc" saves 0.
        If IsNumeric(txtAllocatedTips.Text) Then
            myW2.AllocatedTips = CDec(txtAllocatedTips.Text)
        Else
            myW2.AllocatedTips = 0D
        End If

        If IsNumeric(txtNonQualPlans.Text) Then
            myW2.NonQualPlans = CDec(txtNonQualPlans.Text)
        Else
            myW2.NonQualPlans = 0D
        End If

        ' This is the inverse of the load mapping, with the Default choice written as code 2.
        If MyClass.rdoRetirementCheck.Checked Then
            myW2.OverrideRetirement = 0
        ElseIf MyClass.rdoRetirementDontCheck.Checked Then
            myW2.OverrideRetirement = 1
        Else
            myW2.OverrideRetirement = 2
        End If

        If MyClass.rdoSickPayCheck.Checked Then
            myW2.OverrideSickPay = 0
        ElseIf MyClass.rdoSickPayDontCheck.Checked Then
            myW2.OverrideSickPay = 1
        Else
            myW2.OverrideSickPay = 2
        End If

        myW2.Other0 = txtOther0.Text
        myW2.Other1 = txtOther1.Text
        myW2.Other2 = txtOther2.Text
        myW2.Other3 = txtOther3.Text

        ' Save runs before the OK handler sets DialogResult, so a closed dialog with OK means the
        ' data was saved.
        myW2.Save()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub txtControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles rdoRetirementCheck.KeyPress, rdoRetirementDontCheck.KeyPress, rdoRetirementDefault.KeyPress, _
            rdoSickPayCheck.KeyPress, rdoSickPayDontCheck.KeyPress, rdoSickPayDefault.KeyPress, _
            txtOther0.KeyPress, txtOther1.KeyPress, txtOther2.KeyPress, txtOther3.KeyPress, _
            txtNonQualPlans.KeyPress, txtAllocatedTips.KeyPress

        ' Enter moves focus like Tab only when the user's setting is on. Marking the key as
        ' handled keeps the control from also processing Enter.
        If Convert.ToInt32(e.KeyChar) = CInt(Keys.Enter) And Reports.AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub txtControl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtNonQualPlans.Validating, txtAllocatedTips.Validating

        ' make sure this has a value or
        ' make sure that this value has two decimals

        Dim lo_Text As TextBox = CType(sender, TextBox)

        ' Leaving an amount box normalizes it to two decimals, so "12.5" becomes "12.50" and blank
        ' or invalid text becomes "0.00".
        If IsNumeric(lo_Text.Text) Then
            lo_Text.Text = Format(CDec(lo_Text.Text), "0.00")
        Else
            lo_Text.Text = "0.00"
        End If

    End Sub

    Private Sub btnSickPay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSickPay.Click

        ' The save happens first so the sick-pay dialog works with current values. A later Cancel
        ' on this form does not undo that save.
        SaveData()

        Using lo_SickPayDialog As New frmRxTX_US_W2_SickPay(myW2)

            lo_SickPayDialog.ShowDialog()

        End Using

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowForm_HelpTopic()

    End Sub

    Private Sub frmRxTX_US_W2_Setup_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the help request handled stops default help processing, so F1 opens the same
        ' topic as the Help button.
        hlpevent.Handled = True
        ShowForm_HelpTopic()
    End Sub

    Private Sub ShowForm_HelpTopic()
        Call Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpTX_FormW2_Setup")
    End Sub

End Class
End Namespace
