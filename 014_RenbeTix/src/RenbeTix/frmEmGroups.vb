' Edits the "Em Groups" company settings: a checkbox that turns the groups on and eight text boxes
' naming groups 0 to 7. Load fills the controls from setup values. Any edit sets a change flag,
' and closing with unsaved edits asks whether to save. SaveData writes the values to setup
' storage, to the company through the program connection, and to the in-memory AppState.Company. A
' shared default instance, rebuilt after disposal, lets callers reach one open copy as an MDI
' child of the main form.
Option Strict On
Option Explicit On 

#Region "Imports"
Imports System.Data.OleDb
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum
Imports Reports
#End Region


Namespace RenbeTix
Public Class frmEmGroups


#Region "Instance Management"
    ''' <summary>
    ''' Holds the shared default instance; m_InitializingDefInstance is True only while DefInstance
    ''' builds a new form, so the constructor stores itself.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmEmGroups
    Private Shared m_InitializingDefInstance As Boolean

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

        ' Every instance, default or not, opens inside the main MDI window.
        Me.MdiParent = AppState.MainForm

    End Sub

    Public Shared Property DefInstance() As frmEmGroups
        Get
            ' A closed form is disposed, so the next DefInstance call builds a fresh form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEmGroups()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmEmGroups)
            m_vb6FormDefInstance = value
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Unsaved-changes flag: set by checkbox and text edits, cleared at the end of Load and by
    ''' SaveData, and read by frmClosing.
    ''' </summary>
    Dim xBlnChgfl As Boolean

    Private Sub frmEmGroups_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Filling the controls fires TextChanged and CheckedChanged, which set the flag; that is
        ' why it is reset after loading.
        grp.Visible = False
        ' The string converts to Boolean: "0" gives False, and the "-1" that SaveData writes for a
        ' checked box gives True. CheckedChanged, which enables the inputs, runs here only if the
        ' loaded value differs from the checkbox's current state.
        chk.Checked = CType(AppState.Company.GetSetupValue("Em Groups", "Use Groups", "0"), Boolean)
        txtA.Text = AppState.Company.GetSetupValue("Em Groups", "Group 0", "Group A")
        txtB.Text = AppState.Company.GetSetupValue("Em Groups", "Group 1", "Group B")
        txtC.Text = AppState.Company.GetSetupValue("Em Groups", "Group 2", "Group C")
        txtD.Text = AppState.Company.GetSetupValue("Em Groups", "Group 3", "Group D")
        txtE.Text = AppState.Company.GetSetupValue("Em Groups", "Group 4", "Group E")
        txtF.Text = AppState.Company.GetSetupValue("Em Groups", "Group 5", "Group F")
        txtG.Text = AppState.Company.GetSetupValue("Em Groups", "Group 6", "Group G")
        txtH.Text = AppState.Company.GetSetupValue("Em Groups", "Group 7", "Group H")
        xBlnChgfl = False
        grp.Visible = True

    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click

        ' SaveData clears the flag first, so this Close does not bring up the save prompt.
        SaveData()
        Me.Close()

    End Sub


    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click

        ' Closing still runs frmClosing, so pending edits still prompt.
        Me.Close()

    End Sub


    Private Sub chk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk.CheckedChanged

        ' Group names can be edited only while groups are in use.
        grp.Enabled = chk.Checked
        txtA.Enabled = chk.Checked
        txtB.Enabled = chk.Checked
        txtC.Enabled = chk.Checked
        txtD.Enabled = chk.Checked
        txtE.Enabled = chk.Checked
        txtF.Enabled = chk.Checked
        txtG.Enabled = chk.Checked
        txtH.Enabled = chk.Checked

        xBlnChgfl = True

    End Sub

    Private Sub TextBox_EnterChangeFlag(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
    Handles txtA.TextChanged, txtB.TextChanged, txtC.TextChanged, txtD.TextChanged, _
    txtE.TextChanged, txtF.TextChanged, txtG.TextChanged, txtH.TextChanged

        xBlnChgfl = True

    End Sub

    Private Sub KeyPress_TabOnReturn(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) _
   Handles txtA.KeyPress, txtB.KeyPress, txtC.KeyPress, txtD.KeyPress, _
   txtE.KeyPress, txtF.KeyPress, txtG.KeyPress, txtH.KeyPress, chk.KeyPress

        ' Character 13 is Enter. Marking the key handled stops the Enter from reaching the control
        ' after the tab.
        If Convert.ToInt32(eventArgs.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            SendTab()
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub TextBox_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) _
    Handles txtA.Validating, txtB.Validating, txtC.Validating, txtD.Validating, _
    txtE.Validating, txtF.Validating, txtG.Validating, txtH.Validating

        If AppState.User.Setting_AutoCapitals = True Then
            ' ProperNoun reformats the text as focus leaves the box, and this applies only when
            ' the user has auto-capitals on.
            DirectCast(eventSender, TextBox).Text = ProperNoun(DirectCast(eventSender, TextBox).Text)
        End If

    End Sub

    Private Sub frmClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If xBlnChgfl Then
            Dim ntfdlgres As DialogResult = MessageBox.Show("Do you want to save the changes?", "Groups Setup", _
                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If ntfdlgres = Windows.Forms.DialogResult.Yes Then
                btnOK.Focus()
                SaveData()
                eventArgs.Cancel = False
            ElseIf ntfdlgres = Windows.Forms.DialogResult.Cancel Then
                ' Cancel keeps the form open and the edits unsaved.
                eventArgs.Cancel = True
            ElseIf ntfdlgres = Windows.Forms.DialogResult.No Then
                eventArgs.Cancel = False
            End If
        End If

    End Sub

    Private Sub SaveData()

        ' Writes the on/off state to the company through the program connection in edit mode, and
        ' then to the setup values below.
        AppState.Company.SetUseEmGroups(AppState.Program.Connection, ProgramMode.Edit, chk.Checked)
        ' CInt(True) is -1, so "-1" or "0" is stored and read back by Load.
        AppState.Company.PutSetupValue("Em Groups", "Use Groups", CStr(CInt(chk.Checked)))
        AppState.Company.PutSetupValue("Em Groups", "Group 0", txtA.Text)
        AppState.Company.PutSetupValue("Em Groups", "Group 1", txtB.Text)
        AppState.Company.PutSetupValue("Em Groups", "Group 2", txtC.Text)
        AppState.Company.PutSetupValue("Em Groups", "Group 3", txtD.Text)
        AppState.Company.PutSetupValue("Em Groups", "Group 4", txtE.Text)
        AppState.Company.PutSetupValue("Em Groups", "Group 5", txtF.Text)
        AppState.Company.PutSetupValue("Em Groups", "Group 6", txtG.Text)
        AppState.Company.PutSetupValue("Em Groups", "Group 7", txtH.Text)

        AppState.Company.UseEmGroups = chk.Checked

        ' Indexes 0 to 7 match the "Group 0" to "Group 7" keys and the boxes txtA to txtH.
        AppState.Company(0) = txtA.Text
        AppState.Company(1) = txtB.Text
        AppState.Company(2) = txtC.Text
        AppState.Company(3) = txtD.Text
        AppState.Company(4) = txtE.Text
        AppState.Company(5) = txtF.Text
        AppState.Company(6) = txtG.Text
        AppState.Company(7) = txtH.Text
        xBlnChgfl = False

    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click

        ShowHelp()
    End Sub

    Private Sub frmEmGroups_HelpRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Handling the request keeps it from passing to the parent window and shows the form's own
        ' help topic.
        eventArgs.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        ShowHelpTopic(AppState.MainForm, "EmGroups")
    End Sub

End Class


End Namespace
