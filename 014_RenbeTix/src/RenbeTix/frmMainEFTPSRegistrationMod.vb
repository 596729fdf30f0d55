' Edits one EFTPS registration record supplied by the caller. Load copies its title, registration
' ID and master PIN into the text boxes. OK validates the two numeric fields, writes all three
' values back into the same object and saves it through the program's connection. Invalid input is
' flagged on the field with an ErrorProvider, and the flag clears as soon as that field is edited.
' Every close removes the top entry of the session's form stack.
Option Strict On
Option Explicit On
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Common

Namespace RenbeTix
    Partial Public Class frmMainEFTPSRegistrationMod

        Private WithEvents erp As System.Windows.Forms.ErrorProvider

        ''' <summary>
        ''' The caller's registration object; OK changes it in place, so the caller holds the edited
        ''' values even though the form returns nothing.
        ''' </summary>
        Private moRegistration As cEFTPSRegistration

        Public Sub New(ByVal ao_Reg As cEFTPSRegistration)
            MyBase.New()

            'This call is required by the Windows Form Designer.
            Me.erp = New ErrorProvider
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call
            moRegistration = ao_Reg
        End Sub

        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            ' The registration ID must be exactly nine characters that IsNumeric accepts. The PIN
            ' check runs only after the ID passes, so at most one field is flagged per click.
            If CStr(Me.txtRegistrationId.Text).Length <> 9 _
                Or Not IsNumeric(CStr(Me.txtRegistrationId.Text)) Then
                Me.erp.SetError(Me.txtRegistrationId, "Invalid Registration ID")
                MessageBox.Show("Invalid or missing Registration ID", "Invalid Registration ID", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtRegistrationId.Focus()
            ElseIf CStr(Me.txtMasterPIN.Text).Length <> 4 _
                Or Not IsNumeric(CStr(Me.txtMasterPIN.Text)) Then
                ' The master PIN needs exactly four characters accepted by IsNumeric; for example
                ' "0042" passes while "42" fails on length.
                Me.erp.SetError(Me.txtMasterPIN, "Invalid Master PIN")
                MessageBox.Show("Invalid or missing Master PIN", "Invalid Master PIN", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtMasterPIN.Focus()
            Else
                With moRegistration
                    .Title = CStr(Me.txtTitle.Text)
                    .RegistrationId = CStr(Me.txtRegistrationId.Text)
                    .MasterPIN = CStr(Me.txtMasterPIN.Text)
                    ' All three fields are assigned before Save, and the form closes only after
                    ' Save returns.
                    .Save(AppState.Program.Connection)
                    Me.Close()
                End With
            End If
        End Sub

        Private Sub frmMainEFTPSRegistrationMod_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
            ' Pops once per close, whether from OK, Cancel or the window's close box, so whoever
            ' showed this form must have pushed onto FormStack first.
            AppState.Session.FormStack.Pop()
        End Sub

        Private Sub frmMainEFTPSRegistrationMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            'Populate the form
            Me.txtTitle.Text = moRegistration.Title
            Me.txtRegistrationId.Text = moRegistration.RegistrationId
            Me.txtMasterPIN.Text = moRegistration.MasterPIN
        End Sub

        Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
            If AppState.User.Setting_AutoCapitals Then
                ' Runs when focus leaves the title, so the capitalization the user sees is what OK
                ' later saves.
                Me.txtTitle.Text = cGen.ProperNoun(Me.txtTitle.Text)
            End If
        End Sub

        Private Sub Controls_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, txtMasterPIN.KeyPress, txtRegistrationId.KeyPress
            ' A typed Enter arrives as character 13, which equals the Keys.Enter value. With the
            ' tab-on-enter setting, it moves focus as Tab would and is marked handled so the key
            ' does nothing else.
            If Convert.ToInt32(e.KeyChar) = System.Windows.Forms.Keys.Enter And AppState.User.Setting_TabOnEnter Then
                cGen.SendTab()
                e.Handled = True
            End If
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            Me.Close()
        End Sub

        Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
            ShowHelp()
        End Sub

        Private Sub frmMainEFTPSRegistrationMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
            hlpevent.Handled = True
            ShowHelp()
        End Sub

        Private Sub ShowHelp()
            cGen.ShowHelpTopic(AppState.MainForm, "PmtEFTPSBatchRegistration")
        End Sub

        Private Sub txtRegistrationId_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtRegistrationId.TextChanged
            ' Any edit clears the ID's error icon, including the text set during Load.
            Me.erp.SetError(Me.txtRegistrationId, "")
        End Sub

        Private Sub txtMasterPIN_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMasterPIN.TextChanged
            Me.erp.SetError(Me.txtMasterPIN, "")
        End Sub

    End Class
End Namespace
