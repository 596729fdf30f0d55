' Runs a small wizard in one window that takes an activation code, checks it through
' AppSession.pro and saves it. After that it either shows a trial page or asks for a reference
' number before closing. The field sz records the current step, and the Next handler branches on
' it. Step1, Step2 and Step3 each show one panel over the bounds of tbs and set sz last. The
' Closing handler pops AppSession.cProg.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports Payroll

Namespace N09S
Public Class frmActivation
  ''' <summary>
  ''' Current wizard step: 1 is activation, 2 is reference and 3 is trial; it is set at the end of
  ''' each Step method and read by btnNext_Click.
  ''' </summary>
  Private sz As Integer
  Private WithEvents erp As New ErrorProvider

  Public Sub New()
    MyBase.New()

    InitializeComponent()

  End Sub

  Private Sub frmActivation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Step1()
  End Sub

  Private Sub frmActivation_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    AppSession.cProg.Pop()
  End Sub

  Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
    Select Case sz
      Case 1
        Dim s As String

        AppSession.pro.ValidateActivation(txtAct.Text.ToUpper)

        ' ValidateActivation gives its verdict through Edition, not a return value; None means the
        ' code was rejected and nothing is saved.
        If AppSession.pro.Edition <> cEnum.ProgramEdition.None Then
          AppSession.pro.Persisted.Authentication.Activation = txtAct.Text.ToUpper

          AppSession.pro.SavePersistedData()

          ' Demo editions skip the reference step and go straight to the trial page.
          If AppSession.pro.Demo Then
            Step3()
          Else
            Step2()
          End If
        Else

          s = "The activation code you entered does not seem to be correct! Please check and re-enter it."

          MessageBox.Show(s, "Invalid Activation Code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

          txtAct.Focus()

        End If

      Case 2
        Dim s As String

        If Not IsNumeric(txtRef.Text) Then
          s = "You have not entered a valid reference number." & vbCrLf & _
                 "The reference number contains only numeric digits." & vbCrLf & _
                 vbCrLf & _
                 "Please check your packing list for the correct number."

          MessageBox.Show(s, "Invalid Reference Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

          txtRef.Focus()

        Else
          ' The reference is stored before CustomerNumber is checked; if that check fails, the
          ' value stays in Persisted but SavePersistedData is not called.
          AppSession.pro.Persisted.Authentication.Reference = txtRef.Text

          If AppSession.pro.CustomerNumber = "" Then
            s = "You have not entered a valid reference number.  " & _
                "Please check your packing list for the correct number."

            MessageBox.Show(s, "Invalid Reference Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            txtRef.Focus()

          Else
            AppSession.pro.SavePersistedData()
            Close()

          End If
        End If

      Case 3
        Close()
    End Select
  End Sub

  ''' <summary>
  ''' Previous always returns to step 1, from either the reference page or the trial page.
  ''' </summary>
  Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
    Step1()
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Close()
  End Sub

  Private Sub Step1()
    pnlRef.Visible = False
    pnlTrial.Visible = False

    ' Reparenting to the form and copying the location and size of tbs lays the panel exactly over
    ' it, so the three panels share one area.
    pnlAct.Parent = Me
    pnlAct.Location = tbs.Location
    pnlAct.Size = tbs.Size
    pnlAct.Visible = True

    txtAct.Text = AppSession.pro.Persisted.Authentication.Activation

    btnPrevious.Enabled = False
    btnNext.Text = "Next"

    txtAct.Focus()

    sz = 1
  End Sub

  Private Sub Step2()
    pnlAct.Visible = False
    pnlTrial.Visible = False

    pnlRef.Parent = Me
    pnlRef.Location = tbs.Location
    pnlRef.Size = tbs.Size
    pnlRef.Visible = True

    txtRef.Text = AppSession.pro.Persisted.Authentication.Reference

    btnPrevious.Enabled = True
    btnNext.Text = "Finish"

    txtRef.Focus()

    sz = 2
  End Sub

  Private Sub Step3()
    pnlAct.Visible = False
    pnlRef.Visible = False

    pnlTrial.Parent = Me
    pnlTrial.Location = tbs.Location
    pnlTrial.Size = tbs.Size
    pnlTrial.Visible = True

    btnPrevious.Enabled = True
    btnNext.Text = "Finish"

    sz = 3
  End Sub

  '	<remarks>Trap Enter key</remarks>
  Private Sub txts_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAct.KeyPress, txtRef.KeyPress
    ' Character 13 is Enter; it is turned into a tab and marked handled, so the text box does not
    ' process it.
    If Convert.ToInt32(e.KeyChar) = 13 Then
      SendTab()
      e.Handled = True
    End If
  End Sub

  Private Sub frmActivation_HelpRequested(ByVal sender As Object, ByVal hevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled stops the default help handling before the topic is shown.
    hevent.Handled = True
    cGen.ShowHelpTopic(AppSession.sty, "SysActivationCode")
  End Sub

End Class
End Namespace
