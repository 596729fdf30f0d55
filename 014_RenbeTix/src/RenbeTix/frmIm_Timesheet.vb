Imports System.ComponentModel
Imports System.IO
Imports System.Web
Imports System.Web.Services
Imports Reports

Namespace RenbeTix
Public Class frmIm_Timesheet

	' Form-level objects
	Private mcl_Im As ImportController

	' Support for singleton instance
	Private Shared mfrm_DefInstance As frmIm_Timesheet
	Private Shared mbln_Creating As Boolean

    ''' <summary>
    ''' A new form is built when none exists or the last one was disposed, so callers never get a
    ''' closed form.
    ''' </summary>
    Public Shared Property DefInstance() As frmIm_Timesheet
        Get
            If mfrm_DefInstance Is Nothing OrElse mfrm_DefInstance.IsDisposed Then
                ' The constructor checks this flag so it can store itself as the default instance
                ' before this assignment returns.
                mbln_Creating = True
                mfrm_DefInstance = New frmIm_Timesheet
                mbln_Creating = False
            End If
            Return mfrm_DefInstance
        End Get
        Set(ByVal Value As frmIm_Timesheet)
            mfrm_DefInstance = Value
        End Set
    End Property
    Public Sub New()
        MyBase.New()

        If mfrm_DefInstance Is Nothing Then

            ' Because the form could add itself to the forms collection in its constructor,
            ' and for other reasons, a VB 6 form can be in a partially constructed state.
            ' Therefore, when a VB 6 form's constructor is called from the default instance
            ' property, the default instance property still returns Nothing.
            ' This code is included to detect this condition and store the reference in
            ' the default instance. The rest of the VB 6 "initialize form" code is performed
            ' when the default instance property is called after the constructor returns.
            If mbln_Creating Then
                mfrm_DefInstance = Me

            Else
                ' When this form is shown as the main form, it becomes the default instance.
                Try
                    ' EntryPoint is Nothing when the assembly has no entry point, and the empty
                    ' Catch then leaves the default instance unset.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        mfrm_DefInstance = Me
                    End If
                Catch
                End Try
            End If

        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

		' this is an MDI child so set the parent
		Me.MdiParent = AppState.MainForm

    End Sub

    Private Sub frmIm_Timesheet_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' The controller is created on Load, so every handler below needs Load to have run first.
        mcl_Im = New ImportController(Support.cEnum.ImIdentifier.ImportTimesheets)

		txtFile.Text = mcl_Im.GetSetting("File Spec", _
			Path.GetDirectoryName(Application.ExecutablePath) & "\Timesheet.xml")
		chkSkip.Checked = mcl_Im.GetSetting("Skip on Existing Data", "1")

    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim lc_Dialog As OpenFileDialog
        Dim ls_Directory As String
        Dim ls_Filename As String

        Try
            ' If the text is not a valid path this throws, and the fallback uses the program
            ' folder and timesheet.dat.
            ls_Directory = IO.Path.GetDirectoryName(txtFile.Text)
            ls_Filename = IO.Path.GetFileName(txtFile.Text)
        Catch
            ls_Directory = Path.GetDirectoryName(Application.ExecutablePath)
            ls_Filename = "timesheet.dat"
        End Try

        Try
			lc_Dialog = New OpenFileDialog
			lc_Dialog.Title = "Import File"
			lc_Dialog.InitialDirectory = ls_Directory
			lc_Dialog.Filter = "Import Data Files (*.xml)|*.xml|All Files (*.*)|*.*"
            lc_Dialog.FilterIndex = 0
            lc_Dialog.FileName = ls_Filename
            lc_Dialog.DefaultExt = "xml"
            If lc_Dialog.ShowDialog() = DialogResult.OK Then
                txtFile.Text = lc_Dialog.FileName
            End If

        Catch
        Finally
            lc_Dialog = Nothing
        End Try

    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim lc_Notepad As Process

        lc_Notepad = New Process
        lc_Notepad.StartInfo.FileName = "Notepad"
        lc_Notepad.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        ' Embedded quotes are removed and the path is wrapped in quotes, so a path with spaces
        ' reaches Notepad as one argument.
        lc_Notepad.StartInfo.Arguments = """" & Me.txtFile.Text.Replace("""", "") & """"
        lc_Notepad.Start()
        lc_Notepad.Dispose()

    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

		' Settings are saved before the import, so the file and skip choice are kept even if the
		' import fails.
		SaveSettings()
		mcl_Im.TmImport(Me.txtFile.Text)

        AppState.FormStack.Push(Me)
        mcl_Im.ShowLog()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmIm_Timesheet_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        mcl_Im.ShowHelp()
    End Sub

    Private Sub frmIm_Timesheet_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' This saves on every way of closing, including the Close button and Esc.
        SaveSettings()
    End Sub
    Private Sub SaveSettings()
		mcl_Im.SaveSetting("File Spec", Me.txtFile.Text)
		' CStr gives "True" or "False", which read back as a Boolean just as the "1" default does.
		mcl_Im.SaveSetting("Skip on Existing Data", CStr(Me.chkSkip.Checked))
    End Sub


End Class
End Namespace
