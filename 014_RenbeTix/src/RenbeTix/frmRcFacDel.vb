Namespace RenbeTix
Public Class frmRcFacDel

  ''' <summary>
  ''' ab_Multiple only switches the caption to the plural. rdoOne starts checked, so OK with no
  ''' change means this recipient only.
  ''' </summary>
  Public Sub New(ByVal ae_Factor As Support.cEnum.PayrollFactor, _
                 ByVal as_Name As String, _
                 ByVal as_Title As String, _
                 ByVal ab_Multiple As Boolean)

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Save the ae_Factor.
    m_Factor = ae_Factor

    ' Set the dialog caption and the factor label.
    Select Case ae_Factor

      ' For a factor with no Case here, the caption stays empty and the label keeps the designer
      ' text "Compensation:".
      Case Support.cEnum.PayrollFactor.Compensation, _
           Support.cEnum.PayrollFactor.Pension, _
           Support.cEnum.PayrollFactor.Vacation, _
           Support.cEnum.PayrollFactor.Sick_Leave
        If ab_Multiple Then
          Me.Text = " Delete Compensations"
        Else
          Me.Text = " Delete Compensation"
        End If
        Me.lblFactor.Text = "Compensation:"

      Case Support.cEnum.PayrollFactor.Tax
        If ab_Multiple Then
          Me.Text = " Delete Taxes"
        Else
          Me.Text = " Delete Tax"
        End If
        Me.lblFactor.Text = "Tax:"

      Case Support.cEnum.PayrollFactor.Deduction
        If ab_Multiple Then
          Me.Text = " Delete Deductions"
        Else
          Me.Text = " Delete Deduction"
        End If
        Me.lblFactor.Text = "Deduction:"

    End Select

    ' Set the Name and the Factor.name.
    Me.txtName.Text = as_Name
    Me.txtFactor.Text = as_Title

  End Sub

#Region " Private Storage "

  ''' <summary>
  ''' Kept so ShowHelp can pick the topic after construction.
  ''' </summary>
  Private m_Factor As Support.cEnum.PayrollFactor

#End Region

#Region " Event Handlers "

  ''' <summary>
  ''' btnOK has no DialogResult in the designer, so this assignment is what returns OK.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) _
              Handles btnOK.Click

    ' Return OK.
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()

  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
              Handles btnCancel.Click

    'Return Cancel.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()

  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
              Handles btnHelp.Click

    ShowHelp()

  End Sub

  Private Sub frmEvent_HelpRequested(ByVal sender As Object, _
                                     ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
              Handles MyBase.HelpRequested

    ' Flag that the HelpRequested event was handled so it
    ' won't be passed up to the parent form.
    hlpevent.Handled = True
    ' Display the help.
    ShowHelp()

  End Sub
#End Region

#Region " Private Procedures "

  Private Sub ShowHelp()

    ' Display the help based on the ae_Factor.
    Select Case Me.m_Factor

      ' Pension, Vacation and Sick_Leave share the compensation help topic.
      Case Support.cEnum.PayrollFactor.Compensation, _
           Support.cEnum.PayrollFactor.Pension, _
           Support.cEnum.PayrollFactor.Vacation, _
           Support.cEnum.PayrollFactor.Sick_Leave
        Support.cGen.ShowHelpTopic(AppState.MainForm, "RcCmpDel")

      Case Support.cEnum.PayrollFactor.Tax
        Support.cGen.ShowHelpTopic(AppState.MainForm, "RcTaxDel")

      ' Any factor not listed here shows no help.
      Case Support.cEnum.PayrollFactor.Deduction
        Support.cGen.ShowHelpTopic(AppState.MainForm, "RcDedDel")

    End Select

  End Sub

#End Region

End Class
End Namespace
