' Lets the user pick one export format from a list and then either run it or open its setup. Load
' fills the list and reselects the format saved under "Export"/"Last Export Type". OK and Setup
' each check the export permission, save the chosen format back to that setting, push this form
' onto AppState.FormStack and open the next form. The selection-changed handler keeps OK and Setup
' enabled only while an item is selected, and both click handlers depend on that.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class ExportSelectionForm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Besides building the form, the constructor stores this instance as the shared default in two
  ''' cases: when DefInstance is creating it, or when this form type declares the assembly's entry
  ''' point. Any reflection failure is ignored and leaves no default set.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    If m_vb6FormDefInstance Is Nothing Then
      If m_InitializingDefInstance Then
        m_vb6FormDefInstance = Me
      Else
        Try
          'For the start-up form, the first instance created is the default instance.
          If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
            m_vb6FormDefInstance = Me
          End If
        Catch
        End Try
      End If
    End If

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    Me.MdiParent = Reports.AppState.MainForm
  End Sub

#Region " Upgrade Support "
  Private Shared m_vb6FormDefInstance As ExportSelectionForm
  Private Shared m_InitializingDefInstance As Boolean
  ''' <summary>
  ''' Creates the shared instance on first use and creates it again after it has been disposed. The
  ''' flag set around the constructor call makes that constructor store itself as the default.
  ''' </summary>
  Public Shared Property DefInstance() As ExportSelectionForm
    Get
      If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
        m_InitializingDefInstance = True
        m_vb6FormDefInstance = New ExportSelectionForm()
        m_InitializingDefInstance = False
      End If
      Return m_vb6FormDefInstance
    End Get
    Set(ByVal Value As ExportSelectionForm)
      m_vb6FormDefInstance = Value
    End Set
  End Property
#End Region

  Private Sub ExportSelectionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Me.ExportList.DisplayMember = "Display"

    ' The formats frmExFile writes, in the order and under the titles ExportProfile.GetTitle gives them.
    For Each id As ExIdentifier In New ExIdentifier() {ExIdentifier.Business, ExIdentifier.Charter, ExIdentifier.CompUFloor, ExIdentifier.Custom, ExIdentifier.CaltaNorSolutions, ExIdentifier.Expand, ExIdentifier.GenericGLSDetail, ExIdentifier.STISummary, ExIdentifier.Juris, ExIdentifier.Money, ExIdentifier.MoneyManager, ExIdentifier.Peachtree, ExIdentifier.P21Acclaim, ExIdentifier.QuickBooks, ExIdentifier.Quicken, ExIdentifier.STIDetail, ExIdentifier.YesICan}
      Me.ExportList.Items.Add(New cListItem(Reports.ExportProfile.GetTitle(id), id))
    Next

    ' CInt throws if the stored text is not numeric. If the value matches no listed id, the loop
    ' below selects nothing and SelectedIndexChanged is not raised, so the buttons keep their
    ' current state.
    Dim iExportType As ExIdentifier = CInt(Reports.AppState.Company.ReadString("Export", "Last Export Type", "0"))

    Dim i As Integer
    For i = 0 To Me.ExportList.Items.Count - 1
      If DirectCast(Me.ExportList.Items(i), cListItem).Id = iExportType Then
        Me.ExportList.SelectedIndex = i
        Exit For
      End If
    Next i
  End Sub

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim fls As System.Windows.Forms.Form

    Dim ExportType As ExIdentifier

    If Not Reports.AppState.Permissions.Checked(UserPermission.Export) Then
      System.Windows.Forms.MessageBox.Show("You do not have permission to export data.  See your system administrator.", "No Permission", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
      Exit Sub
    End If

    ' SelectedItem is Nothing when no item is selected, so this line relies on
    ' ExportList_SelectedIndexChanged enabling the button only while there is a selection.
    ExportType = DirectCast(Me.ExportList.SelectedItem, cListItem).Id
    ' Saving the format before opening the next form lets Load reselect it the next time this form
    ' is opened.
    Reports.AppState.Company.WriteString("Export", "Last Export Type", CStr(ExportType))

    fls = New frmExFile(ExportType)
    ' Show is non-modal and returns at once; this form is pushed onto FormStack first and is not
    ' closed here.
    Reports.AppState.FormStack.Push(Me)
    fls.Show()

  End Sub

  Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetup.Click
    Dim ExportType As ExIdentifier

    If Not Reports.AppState.Permissions.Checked(UserPermission.Export) Then
      System.Windows.Forms.MessageBox.Show("You do not have permission to export data so you can't change the export setup either.  See your system administrator.", "No Permission", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
      Exit Sub
    End If

    ExportType = DirectCast(Me.ExportList.SelectedItem, cListItem).Id
    Reports.AppState.Company.WriteString("Export", "Last Export Type", CStr(ExportType))

    ' AccountBalances gets a profile that is edited through frmExAccounts and saved with
    ' SaveAccounts once the dialog closes. Every other type pushes this form onto FormStack and
    ' opens frmExSetup as a dialog.
    Select Case ExportType
      Case ExIdentifier.AccountBalances
        Dim ex As New Reports.ExportProfile(ExIdentifier.AccountBalances)
        Dim frm As New frmExAccounts(ex, ExCategory.Account, ExModifier.Screen)
        frm.ShowDialog()
        frm.Dispose()
        ex.SaveAccounts()

      Case Else
        Reports.AppState.FormStack.Push(Me)
        Dim frm As New frmExSetup(ExportType)
        frm.ShowDialog()
        frm.Dispose()
    End Select

  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub ExportSelectionForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled stops it from being passed on to parent controls, so only this
    ' help topic is shown.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExOverview")
  End Sub

  Private Sub ExportList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportList.SelectedIndexChanged
    If Me.ExportList.SelectedIndex <> -1 Then
      Me.btnOK.Enabled = True
      Me.btnSetup.Enabled = True
    Else
      Me.btnOK.Enabled = False
      Me.btnSetup.Enabled = False
    End If
  End Sub
End Class

End Namespace
