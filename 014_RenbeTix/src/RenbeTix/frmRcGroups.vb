' Lets the user switch the "Rc Groups" feature on or off and rename its eight groups, which are
' held as a checkbox and eight text boxes. On load, the form reads the flag and the labels "Group
' 0" to "Group 7" from company settings. Any edit sets a dirty flag. recordData writes the values
' to the database usage table, to the settings and to the in-memory company object. Closing the
' form asks whether to save when the flag is set, so OK, Cancel and the window's close box all end
' in the same check.
Option Strict Off
Option Explicit On

Imports Reports
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmRcGroups
  Inherits System.Windows.Forms.Form
  ''' <summary>
  ''' Dirty flag read by the Closing handler; it is set by checkbox or text edits and cleared after
  ''' loading and after every save.
  ''' </summary>
  Private dataChanged As Boolean

	Public Sub New()
		MyBase.New()
		' A form built while DefInstance is constructing becomes the shared default; otherwise
		' only the start-up form's first instance claims it.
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
		' Set after InitializeComponent so the form opens as an MDI child of the main window.
		Me.MdiParent = AppState.MainForm
  End Sub
	Private Shared m_vb6FormDefInstance As frmRcGroups
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmRcGroups
		Get
			' A closed form shown with Show is disposed, so the default instance is rebuilt
			' instead of returning a dead form.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmRcGroups()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmRcGroups)
			m_vb6FormDefInstance = Value
		End Set
	End Property

  Private Sub frmRcGroups_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The group box stays hidden while the fields are filled and is shown again at the end of
    ' Load.
    grp.Visible = False
    ' The flag is stored as text: "0" reads as False, and the "-1" written by CStr(CInt(True))
    ' reads as True.
    chk.Checked = CBool(AppState.Company.GetSetting("Rc Groups", "Use Groups", "0"))
    txtA.Text = AppState.Company.GetSetting("Rc Groups", "Group 0", "Group A")
    txtB.Text = AppState.Company.GetSetting("Rc Groups", "Group 1", "Group B")
    txtC.Text = AppState.Company.GetSetting("Rc Groups", "Group 2", "Group C")
    txtD.Text = AppState.Company.GetSetting("Rc Groups", "Group 3", "Group D")
    txtE.Text = AppState.Company.GetSetting("Rc Groups", "Group 4", "Group E")
    txtF.Text = AppState.Company.GetSetting("Rc Groups", "Group 5", "Group F")
    txtG.Text = AppState.Company.GetSetting("Rc Groups", "Group 6", "Group G")
    txtH.Text = AppState.Company.GetSetting("Rc Groups", "Group 7", "Group H")
    ' Filling the controls above fires CheckedChanged and TextChanged, which set the flag;
    ' resetting it here stops a save prompt for unedited data.
    Me.dataChanged = False
    Me.grp.Visible = True
  End Sub

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' recordData clears dataChanged, so the Close that follows does not prompt again.
    recordData()
    Me.Close()
  End Sub
  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Closing still runs, so unsaved edits trigger the save prompt instead of being dropped
    ' silently.
    Me.Close()
  End Sub
  Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
    Me.grp.Enabled = Me.chk.Checked
    Me.txtA.Enabled = Me.chk.Checked
    Me.txtB.Enabled = Me.chk.Checked
    Me.txtC.Enabled = Me.chk.Checked
    Me.txtD.Enabled = Me.chk.Checked
    Me.txtE.Enabled = Me.chk.Checked
    Me.txtF.Enabled = Me.chk.Checked
    Me.txtG.Enabled = Me.chk.Checked
    Me.txtH.Enabled = Me.chk.Checked
    Me.dataChanged = True
  End Sub
  Private Sub Text_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtA.TextChanged, txtB.TextChanged, txtC.TextChanged, txtD.TextChanged, txtE.TextChanged, txtF.TextChanged, txtG.TextChanged, txtH.TextChanged
    Me.dataChanged = True
  End Sub
  Private Sub KeyPress_Triggered(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chk.KeyPress, txtA.KeyPress, txtB.KeyPress, txtC.KeyPress, txtD.KeyPress, txtE.KeyPress, txtF.KeyPress, txtG.KeyPress, txtH.KeyPress
    ' Character 13 is Enter; when the user setting is on, it acts as Tab and the keystroke is
    ' swallowed.
    If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
      Call cGen.SendTab()
      e.Handled = True
    End If
  End Sub
  Private Sub Text_Validated(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtA.Validating, txtB.Validating, txtC.Validating, txtD.Validating, txtE.Validating, txtF.Validating, txtG.Validating, txtH.Validating
    If AppState.User.Setting_AutoCapitals Then
      CType(sender, System.Windows.Forms.TextBox).Text = cGen.ProperNoun(CType(sender, System.Windows.Forms.TextBox).Text)
    End If
  End Sub
  Private Sub frmRcGroups_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    If dataChanged Then
      ' Yes saves and closes, Cancel keeps the form open, and No closes without saving.
      Dim msg As Windows.Forms.DialogResult = MessageBox.Show("Do you want to save the changes?", "Groups Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
      If msg = DialogResult.Yes Then
        ' Moving focus off the active text box lets its Validating handler run before its text is
        ' saved.
        Me.btnOK.Focus()
        recordData()
        e.Cancel = False
      ElseIf msg = DialogResult.Cancel Then
        e.Cancel = True
      ElseIf msg = DialogResult.No Then
        e.Cancel = False
      End If
    End If
  End Sub

  ''' <summary>
  ''' Index n of SetDisplayRcGroup, settings key "Group n" and text boxes txtA to txtH all line up,
  ''' so 2 means txtC.
  ''' </summary>
  Private Sub recordData()
    Dim company As CompanyData = AppState.Company
    Dim conn As System.Data.OleDb.OleDbConnection = AppState.Program.Connection
    company.UpdateGroupUsage(conn, cEnum.ProgramMode.Form1099, Me.chk.Checked)
    AppState.Company.WriteSetting("Rc Groups", "Use Groups", CStr(CInt(Me.chk.Checked)))
    AppState.Company.WriteSetting("Rc Groups", "Group 0", Me.txtA.Text)
    AppState.Company.WriteSetting("Rc Groups", "Group 1", Me.txtB.Text)
    AppState.Company.WriteSetting("Rc Groups", "Group 2", Me.txtC.Text)
    AppState.Company.WriteSetting("Rc Groups", "Group 3", Me.txtD.Text)
    AppState.Company.WriteSetting("Rc Groups", "Group 4", Me.txtE.Text)
    AppState.Company.WriteSetting("Rc Groups", "Group 5", Me.txtF.Text)
    AppState.Company.WriteSetting("Rc Groups", "Group 6", Me.txtG.Text)
    AppState.Company.WriteSetting("Rc Groups", "Group 7", Me.txtH.Text)
    AppState.Company.UseRcGroups = Me.chk.Checked
    AppState.Company.SetDisplayRcGroup(0, Me.txtA.Text)
    AppState.Company.SetDisplayRcGroup(1, Me.txtB.Text)
    AppState.Company.SetDisplayRcGroup(2, Me.txtC.Text)
    AppState.Company.SetDisplayRcGroup(3, Me.txtD.Text)
    AppState.Company.SetDisplayRcGroup(4, Me.txtE.Text)
    AppState.Company.SetDisplayRcGroup(5, Me.txtF.Text)
    AppState.Company.SetDisplayRcGroup(6, Me.txtG.Text)
    AppState.Company.SetDisplayRcGroup(7, Me.txtH.Text)
    Me.dataChanged = False
  End Sub
  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub
  Private Sub frmRcGroups_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled keeps the default help processing from also running after the
    ' topic is shown.
    hlpevent.Handled = True
    ShowHelp()
  End Sub
  Private Sub ShowHelp()
    cGen.ShowHelpTopic(AppState.MainForm, "RcGroups")
  End Sub

End Class
End Namespace
