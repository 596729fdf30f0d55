' Imports payroll data from an XML file chosen by the user. On load the form builds an
' ImportController for the payroll identifier, restores the last file path from its settings, and
' limits the pay date to the program year. Import passes the file, pay date and period to the
' controller's PyImport and then shows its log. Options, Help, Import and closing all go through
' that one controller, so it must be created on Load before they run. Closing writes the file path
' back to the settings.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmIm_Payroll
    Inherits System.Windows.Forms.Form

    Private mclsIm As ImportController 'Main import class
    '
    ' Access the one and only instance using DefInstance
    '
    Private Shared mfrmDefInst As frmIm_Payroll
    ''' <summary>
    ''' True only while the DefInstance getter is building a form, so the constructor knows to
    ''' register that new form as the default instance.
    ''' </summary>
    Private Shared mblnCreatingDefInst As Boolean
    '
    ' Access to single UI element
    '
    Public Shared Property DefInstance() As frmIm_Payroll
        Get
            ' A closed form is disposed, so the next access builds a fresh one instead of
            ' returning the dead instance.
            If (mfrmDefInst Is Nothing) OrElse mfrmDefInst.IsDisposed Then
                mblnCreatingDefInst = True
                mfrmDefInst = New frmIm_Payroll()
                mblnCreatingDefInst = False
            End If
            Return mfrmDefInst
        End Get
        Set(ByVal Value As frmIm_Payroll)
            mfrmDefInst = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        ' A constructor registers itself only when no default exists: either DefInstance is
        ' building it, or this form's type declares the assembly's entry point. Any exception from
        ' that check, such as EntryPoint being Nothing, is swallowed and the form is not
        ' registered.
        If mfrmDefInst Is Nothing Then
            If mblnCreatingDefInst Then
                mfrmDefInst = Me
            Else
                Try
                    If Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        mfrmDefInst = Me
                    End If
                Catch exc As Exception
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Opens as an MDI child of the main form held in AppState.
        Me.MdiParent = Reports.AppState.MainForm
    End Sub

    Private Sub frmIm_PY_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mclsIm = New ImportController(cEnum.ImIdentifier.Payroll)

        ' With no saved setting, the default is Payroll.xml in the executable's folder.
        Me.txtFile.Text = mclsIm.GetSetting("File Spec", System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\Payroll.xml")
        ' Today's month and day are moved into the program year. DateSerial rolls a day past the
        ' month's end forward, so 29 February becomes 1 March in a non-leap year.
        Dim dte As Date = DateSerial(CInt(Reports.AppState.Program.Year), Today.Month, Today.Day)
        dtpPayDate.MinDate = DateSerial(CInt(Reports.AppState.Program.Year), 1, 1)
        dtpPayDate.MaxDate = DateSerial(CInt(Reports.AppState.Program.Year), 12, 31)
        dte = DateSerial(CInt(Reports.AppState.Program.Year), Month(Today), DateAndTime.Day(Today))
        dtpPayDate.Value = dte
        ' Six days back gives a seven-day inclusive period that ends on the pay date.
        dtpBeginning.Value = dte.AddDays(-6) '7 days total
        dtpEnding.Value = dte
    End Sub

    Private Sub btnBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFileBrowse.Click
        Dim fld As OpenFileDialog
        Dim strDir As String
        Dim strFile As String

        ' GetDirectoryName throws on an invalid path, and then the executable's folder and the
        ' default file name are used instead.
        Try
            strDir = System.IO.Path.GetDirectoryName(txtFile.Text)
            strFile = System.IO.Path.GetFileName(txtFile.Text)
        Catch
            strDir = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            strFile = "payroll.xml"
        End Try

        Try
            fld = New OpenFileDialog

            With fld
                .Title = "Import File"
                .InitialDirectory = strDir
                .Filter = "Import Data Files (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = strFile
                .DefaultExt = "xml"
            End With
            If fld.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtFile.Text = fld.FileName
            End If
        Catch
        Finally
            fld = Nothing
        End Try
    End Sub

    Private Sub btnView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnView.Click
        Dim prc As New Process

        With prc
            .StartInfo.FileName = "Notepad"
            .StartInfo.WindowStyle = ProcessWindowStyle.Normal
            .StartInfo.Arguments = txtFile.Text
            .Start()
            ' Dispose only releases this process handle; Notepad keeps running.
            .Dispose()
        End With
    End Sub

    Private Sub btnImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnImport.Click
        Dim dteFirst, dtePayDate As Date
        Dim str As String

        dtePayDate = Me.dtpPayDate.Value

        ' Only in demo mode, the pay date must pass the trial-period check; dteFirst is used to
        ' report when the first payroll data was entered.
        If Reports.AppState.Program.Demo AndAlso _
           Not PGeneral.IsWithinPayPeriod(cEnum.ProgramMode.Payroll, dtePayDate, dteFirst) Then
            str = "This is a TRIAL edtion of RenbeTix Payroll. Data can only be entered for 30 days. Your first payroll data was entered on " & Format(dteFirst, Reports.AppState.Company.DateFormat) & "."
            MessageBox.Show(str, "Trial Edition", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dtpPayDate.Focus()
            Exit Sub
        End If

        mclsIm.PyImport(txtFile.Text, _
                         dtePayDate, _
                         dtpBeginning.Value, dtpEnding.Value)

        Reports.AppState.FormStack.Push(Me)

        mclsIm.ShowLog()

    End Sub

    Private Sub btnOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOptions.Click
        ' The options dialog gets this form's controller rather than a new one.
        Dim fri As New frmIm_Payroll_Options(Me.mclsIm)

        fri.ShowDialog()
        fri.Dispose()

    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        ShowHelpIndex()
    End Sub

    Private Sub frmIm_PY_HelpRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the help request from bubbling up to the parent form.
        eventArgs.Handled = True
        ShowHelpIndex()
    End Sub

    Private Sub ShowHelpIndex()
        Me.mclsIm.ShowHelp()
    End Sub

    Private Sub frmIm_PY_Closing(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saved here so the next Load restores the same file path.
        mclsIm.SaveSetting("File Spec", Me.txtFile.Text)
    End Sub
End Class
End Namespace
