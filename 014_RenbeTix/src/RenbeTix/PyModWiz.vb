' Provides three modal payroll-modification dialogs: one takes a gross-up net amount, and two pick
' a company deduction/tax or income definition to add. The two pickers query
' AppState.Company.Connection in their Load handler for active definitions ordered by
' ListPosition. They leave out any definition whose Id already appears in the ArrayList given to
' the constructor, so that list must be supplied before the form is shown. Each dialog sets
' DialogResult and closes, and the caller then reads IdCoDed or IdCoInc, which hold a chosen Id
' only after an OK result.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
''' <summary>
''' Gross-up dialog whose own code only normalizes the net amount, handles Enter-as-Tab and shows
''' help; OK and Cancel just set DialogResult.
''' </summary>
Public Class frmPyModGrossUp

   Public Sub New()

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.

   End Sub

   '===================================================================================
   ' Class Declarations
   '===================================================================================


   '===================================================================================
   ' Objects
   '===================================================================================

   '===================================================================================
   ' Variable Declarations
   '===================================================================================

   '===================================================================================
   ' Form Events
   '===================================================================================

   ' --- form buttons ---
   Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

      DialogResult = DialogResult.OK
      Me.Close()

   End Sub

   Private Sub btnCancel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

      DialogResult = DialogResult.Cancel
      Me.Close()

   End Sub

   ' --- form controls ---
   Private Sub objControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
   Handles cboInc.KeyPress, txtNet.KeyPress

      ' Character code 13 is Enter; when the user's TabOnEnter setting is on it moves focus like
      ' Tab, and marking the key handled keeps the control from processing Enter itself.
      If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
         SendTab()
         e.Handled = True
      End If

   End Sub

   Private Sub txtNet_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
   Handles txtNet.Validating

      ' Never cancels validation; it rewrites the text instead, so "12.5" becomes "12.50" and
      ' "abc" becomes "0.00", which guarantees the field always holds a two-decimal number once
      ' focus leaves.
      Dim ls_Value As String = txtNet.Text
      If IsNumeric(ls_Value) Then
         txtNet.Text = Format(CDec(ls_Value), "0.00")
      Else
         txtNet.Text = "0.00"
      End If

   End Sub

   ' --- form help ---
   Private Sub btnHelp_Click(ByVal sender As System.Object, _
   ByVal e As System.EventArgs) Handles btnHelp.Click
      ShowHelp()
   End Sub

   Private Sub frmPyModGH_HelpRequested(ByVal sender As Object, _
   ByVal evtArgs As HelpEventArgs) Handles MyBase.HelpRequested
      ' Marking the event handled stops F1 from bubbling to a parent form, so only this form's
      ' topic is shown.
      evtArgs.Handled = True
      ShowHelp()
   End Sub

   '===================================================================================
   ' Form Routines
   '===================================================================================

   Private Sub ShowHelp()
      ' Opens the "PyModGrossUp" help topic with the main form as owner, shared by the Help button
      ' and F1.
      ShowHelpTopic(AppState.MainForm, "PyModGrossUp")
   End Sub

End Class

Public Class frmPyModNewDed

   ''' <summary>
   ''' ao_DedAL holds the Deduction2 entries already present, used to hide duplicates; ab_Tax and
   ''' ab_Ded choose which query Load runs, and passing both False falls through to the
   ''' deductions-only query.
   ''' </summary>
   Public Sub New(ByVal ao_DedAL As ArrayList, ByVal ab_Tax As Boolean, ByVal ab_Ded As Boolean)

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.

      mb_ShowTaxes = ab_Tax
      mb_ShowDeds = ab_Ded
      moColl_Ded = ao_DedAL

   End Sub

   '===================================================================================
   ' Class Declarations
   '===================================================================================


   '===================================================================================
   ' Objects
   '===================================================================================

   '===================================================================================
   ' Variable Declarations
   '===================================================================================

   Private mb_ShowTaxes As Boolean
   Private mb_ShowDeds As Boolean
   Private mi_IdCoDed As Integer
   Private moColl_Ded As ArrayList

   '===================================================================================
   ' Form Events
   '===================================================================================

   Private Sub frmPyModNewDed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      ' populate form grid
      DedList.Items.Clear()
      DedList.DisplayMember = "Display"
      Dim loCmd As New OleDbCommand
      loCmd.Connection = AppState.Company.Connection
      Dim loRead As OleDbDataReader
      ' Both flags list rows with TaxDed = 2 or Payer = 1; taxes only requires TaxDed = 1 and
      ' Payer = 1; otherwise only TaxDed = 2. Every branch keeps Status = 1 rows only.
      If mb_ShowTaxes And mb_ShowDeds Then
         Me.Text = " Add a New Tax or Deduction"
         loCmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = 1" _
                           & " AND (TaxDed = 2" _
                           & " OR Payer = 1" _
                           & ") ORDER BY ListPosition"
      ElseIf mb_ShowTaxes Then
         Me.Text = " Add a New Tax"
         loCmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = 1" _
                           & " AND TaxDed = 1" _
                           & " AND Payer = 1" _
                           & " ORDER BY ListPosition"
      Else
         Me.Text = " Add a New Deduction"
         loCmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = 1" _
                           & " AND TaxDed = 2" _
                           & " ORDER BY ListPosition"
      End If
      loRead = loCmd.ExecuteReader
      Do While loRead.Read
         Dim lb_OK As Boolean = True
         Dim li_Ndx As Integer
         ' Linear scan of the existing list for each returned row; e.g. if the list holds an entry
         ' with IdCoDed 7, the row with Id 7 is skipped. Every list element must be a Deduction2
         ' or the cast throws.
         For li_Ndx = 0 To moColl_Ded.Count - 1
            If CType(moColl_Ded(li_Ndx), Deduction2).IdCoDed = CInt(loRead("Id")) Then
               lb_OK = False
               Exit For
            End If
         Next
         If lb_OK Then
            DedList.Items.Add(New cListItem(CStr(loRead("Title")), CInt(loRead("Id"))))
         End If
      Loop
      loRead.Close()
      ' Preselecting the first item lets OK work at once; with nothing left to add, OK and the
      ' list are disabled so only Cancel can close the form.
      If DedList.Items.Count > 0 Then
         DedList.SelectedIndex = 0
      Else
         btnOK.Enabled = False
         DedList.Enabled = False
      End If
      Me.Refresh()

   End Sub

   ' --- form buttons ---
   Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, DedList.DoubleClick

      ' Also reached by double-clicking the list; without a selection the result is Cancel and
      ' mi_IdCoDed is left unchanged.
      If DedList.SelectedIndex >= 0 Then
         mi_IdCoDed = CType(DedList.SelectedItem, cListItem).Id
         DialogResult = DialogResult.OK
      Else
         DialogResult = DialogResult.Cancel
      End If
      Me.Close()

   End Sub

   Private Sub btnCancel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

      DialogResult = DialogResult.Cancel
      Me.Close()

   End Sub

   '===================================================================================
   ' Form Routines
   '===================================================================================

   Public ReadOnly Property IdCoDed() As Integer
      Get
         ' Meaningful only after an OK result; before any OK it is the Integer default of 0.
         Return mi_IdCoDed
      End Get
   End Property

End Class

''' <summary>
''' Income counterpart of frmPyModNewDed, with the same Load, duplicate-filter and OK/Cancel flow
''' but a single unfiltered income query.
''' </summary>
Public Class frmPyModNewInc

   ''' <summary>
   ''' ao_IncAL holds the PayrollIncome entries already present; Load reads it, so it must not be
   ''' Nothing.
   ''' </summary>
   Public Sub New(ByVal ao_IncAL As ArrayList)

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.

      moColl_Inc = ao_IncAL

   End Sub

   '===================================================================================
   ' Class Declarations
   '===================================================================================


   '===================================================================================
   ' Objects
   '===================================================================================

   '===================================================================================
   ' Variable Declarations
   '===================================================================================

   Private mi_IdCoInc As Integer
   Private moColl_Inc As ArrayList

   '===================================================================================
   ' Form Events
   '===================================================================================

   Private Sub frmPyModNewInc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      ' populate form grid
      IncList.Items.Clear()
      IncList.DisplayMember = "Display"
      Dim loCmd As New OleDbCommand
      loCmd.Connection = AppState.Company.Connection
      ' Unlike the deduction picker there is no type filter, so every active income definition is
      ' a candidate.
      loCmd.CommandText = "SELECT Id, Title FROM aCoInc WHERE Status = 1" _
                        & " ORDER BY ListPosition"
      Dim loRead As OleDbDataReader
      loRead = loCmd.ExecuteReader
      Do While loRead.Read
         Dim lb_OK As Boolean = True
         Dim li_Ndx As Integer
         ' Skips rows whose Id matches an existing entry's IdCoInc; each list element must be a
         ' PayrollIncome or the cast throws.
         For li_Ndx = 0 To moColl_Inc.Count - 1
            If CType(moColl_Inc(li_Ndx), PayrollIncome).IdCoInc = CInt(loRead("Id")) Then
               lb_OK = False
               Exit For
            End If
         Next
         If lb_OK Then
            IncList.Items.Add(New cListItem(CStr(loRead("Title")), CInt(loRead("Id"))))
         End If
      Loop
      loRead.Close()
      ' Same rule as the deduction picker: select the first item, or disable OK and the list when
      ' every income is already present.
      If IncList.Items.Count > 0 Then
         IncList.SelectedIndex = 0
      Else
         btnOK.Enabled = False
         IncList.Enabled = False
      End If

   End Sub

   ' --- form buttons ---
   Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, IncList.DoubleClick

      ' Shared with the list's DoubleClick, so a double-click confirms the highlighted item; with
      ' no selection the dialog cancels and mi_IdCoInc keeps its prior value.
      If IncList.SelectedIndex >= 0 Then
         mi_IdCoInc = CType(IncList.SelectedItem, cListItem).Id
         DialogResult = DialogResult.OK
      Else
         DialogResult = DialogResult.Cancel
      End If
      Me.Close()

   End Sub

   Private Sub btnCancel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

      DialogResult = DialogResult.Cancel
      Me.Close()

   End Sub

   '===================================================================================
   ' Form Routines
   '===================================================================================

   Public ReadOnly Property IdCoInc() As Integer
      Get
         ' Holds the chosen income definition Id only after an OK result; otherwise it stays 0.
         Return mi_IdCoInc
      End Get
   End Property


End Class
End Namespace
