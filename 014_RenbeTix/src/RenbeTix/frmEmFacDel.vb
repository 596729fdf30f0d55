' Shows a dialog asking the user to confirm deleting one or more payroll factors, with its caption
' and label worded for the factor kind passed in. The constructor fills in the displayed name and
' title. OK and Cancel set DialogResult for the caller to read, then close the form. Help, from
' the button or F1, opens a topic chosen by the stored factor kind.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports


Namespace RenbeTix
Public Class frmEmFacDel
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Kept so ShowHelpTopic can pick its topic after construction.
   ''' </summary>
   Private Factor As PayrollFactor


   Public Sub New( _
         ByVal ae_Factor As PayrollFactor, ByVal as_Name As String, _
         ByVal as_Title As String, ByVal ab_Multiple As Boolean)
      MyBase.New()

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Initialize members.
      Me.Factor = ae_Factor
      ' ab_Multiple selects the plural caption; any factor value outside these four cases leaves
      ' the caption and label as the designer set them.
      Select Case ae_Factor
      Case PayrollFactor.Income
         If ab_Multiple Then
            Text = " Delete Incomes"
         Else
            Text = " Delete Income"
         End If
         lblFactor.Text = "Income:"
      Case PayrollFactor.Leave
         If ab_Multiple Then
            Text = " Delete Leave Types"
         Else
            Text = " Delete Leave type"
         End If
         lblFactor.Text = "Leave Type:"
      Case PayrollFactor.Tax
         If ab_Multiple Then
            Text = " Delete Taxes"
         Else
            Text = " Delete Tax"
         End If
         lblFactor.Text = "Tax:"
      Case PayrollFactor.Deduction
         If ab_Multiple Then
            Text = " Delete Deductions"
         Else
            Text = " Delete Deduction"
         End If
         lblFactor.Text = "Deduction:"
      End Select
      Me.txtName.Text = as_Name
      Me.txtFactor.Text = as_Title

   End Sub


#Region " Event Handlers "

   Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnOK.Click

      ' The caller reads this value to tell confirmation from cancellation.
      Me.DialogResult = DialogResult.OK
      Me.Close()

   End Sub


   Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnCancel.Click

      Me.DialogResult = DialogResult.Cancel
      Me.Close()

   End Sub

   Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles btnHelp.Click
      ShowHelpTopic()
   End Sub


   Private Sub frmEmFacDel_HelpRequested( _
         ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
         Handles MyBase.HelpRequested

      ' Marking the request handled keeps it from passing on to parent controls, so help opens
      ' once.
      e.Handled = True
      ShowHelpTopic()

   End Sub


   Private Sub ShowHelpTopic()

      ' Uses the same four kinds as the constructor; any other value opens no help.
      Select Case Factor
      Case PayrollFactor.Income
         cGen.ShowHelpTopic(AppState.MainForm, "EmIncDel")
      Case PayrollFactor.Tax
         cGen.ShowHelpTopic(AppState.MainForm, "EmTaxDel")
      Case PayrollFactor.Deduction
         cGen.ShowHelpTopic(AppState.MainForm, "EmDedDel")
      Case PayrollFactor.Leave
         cGen.ShowHelpTopic(AppState.MainForm, "EmLvDel")
     End Select

   End Sub

#End Region

End Class
End Namespace
