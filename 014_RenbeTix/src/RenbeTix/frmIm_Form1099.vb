Namespace RenbeTix
''' <summary>
''' MDI child screen that collects a file path and dates and hands them to the Form1099 import
''' controller.
''' </summary>
Public Class frmIm_Form1099

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Besides the default-instance bookkeeping, this makes every instance a child of the main
    ''' form.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'For the default instance, the first instance created is stored.
        If mDefault Is Nothing Then
            ' Set only while DefInstance is constructing, so that instance becomes the default
            ' rather than a second one.
            If mbInitializingDefaultInstance Then
                mDefault = Me
            Else
                ' The empty Catch leaves mDefault unset if the entry-point check fails, for
                ' example when there is no entry point.
                Try

                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        mDefault = Me
                    End If

                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'This form is an MDI child.
        Me.MdiParent = Reports.AppState.MainForm
    End Sub

#End Region

#Region " Windows Form Designer Default Instance "

    '''-----------------------------------------------------------------------------
    ''' <summary>
    ''' Provides a project data entry dialog instance, for which 
    ''' no variable has been declared.
    ''' </summary>
    ''' <value>A <see cref="frmIm_Form1099"/> instance</value>
    ''' <returns>A <see cref="frmIm_Form1099"/> instance.</returns>
    ''' <remarks>
    ''' <para>
    ''' This instance gives developers access to te form's 
    ''' namespace-scope procedures and variables. Calling
    ''' <tt>Friend</tt> members from this instance is not 
    ''' recommended.
    ''' </para>
    ''' <para>
    ''' Setting this form value to <b>Nothing</b> causes the next 
    ''' access to the <b>DefInstance</b> property to create a new 
    ''' instance of the form.
    ''' </para>
    ''' </remarks>
    '''-----------------------------------------------------------------------------
    Public Shared Property DefInstance() As frmIm_Form1099
        Get
            ' A closed form is disposed, so the next access after Close builds a fresh instance
            ' instead of returning the dead one.
            If mDefault Is Nothing OrElse mDefault.IsDisposed Then
                mbInitializingDefaultInstance = True
                mDefault = New frmIm_Form1099
                mbInitializingDefaultInstance = False
            End If
            Return mDefault
        End Get
        Set(ByVal value As frmIm_Form1099)
            mDefault = value
        End Set
    End Property

    Private Shared mDefault As frmIm_Form1099

    Private Shared mbInitializingDefaultInstance As Boolean
#End Region

    Dim fImport As ImportController

    '**********************************************************************
    ' Windows Form
    '   LoadForm
    '**********************************************************************
    Private Sub frmIm_Form1099_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dtm As Date

        ' Every other handler uses this controller, so it must exist before any button is pressed;
        ' it is created only here.
        fImport = New ImportController(Support.cEnum.ImIdentifier.Form1099)

        '--- load setup options
        txtFile.Text = fImport.GetSetting("File Spec", System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Form1099.xml")

        '--- set default period to today's date in the payroll year
        dtm = DateSerial(CInt(Reports.AppState.Program.Year), Today.Month, Today.Day)
        With dtpPayDate
            .MinDate = DateSerial(CInt(Reports.AppState.Program.Year), 1, 1)
            .MaxDate = DateSerial(CInt(Reports.AppState.Program.Year), 12, 31)

            ' DateSerial rolls an out-of-range day forward, so running on Feb 29 with a non-leap
            ' payroll year gives Mar 1 of that year.
            dtm = DateSerial(CInt(Reports.AppState.Program.Year), Month(Today), DateAndTime.Day(Today))
            .Value = dtm
        End With

        ' The period is the seven days ending on the pay date, e.g. pay date 3/13 gives 3/7
        ' through 3/13.
        dtpBeginning.Value = dtm.AddDays(-6)
        dtpEnding.Value = dtm
    End Sub
    '**********************************************************************
    ' Button Click Event Procedure
    '   Displays a browse for files dialog
    '**********************************************************************
    Private Sub btnFileBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim PathDlg As OpenFileDialog
        Dim strDir As String
        Dim strFile As String

        '--- synchronize the dialog with the current settings
        Try
            ' An empty or malformed path makes these calls throw, so the dialog then starts in the
            ' program folder with payroll.dat.
            strDir = IO.Path.GetDirectoryName(txtFile.Text)
            strFile = IO.Path.GetFileName(txtFile.Text)
        Catch
            strDir = IO.Path.GetDirectoryName(Application.ExecutablePath)
            strFile = "payroll.dat"
        End Try

        Try
            PathDlg = New OpenFileDialog
            PathDlg.Title = "Import File"
            PathDlg.InitialDirectory = strDir
            PathDlg.Filter = "Import Data Files (*.xml)|*.xml|All Files (*.*)|*.*"
            PathDlg.FilterIndex = 0
            PathDlg.FileName = strFile
            PathDlg.DefaultExt = "xml"
            If PathDlg.ShowDialog() = DialogResult.OK Then
                txtFile.Text = PathDlg.FileName
            End If
        Catch
        Finally
            PathDlg = Nothing
        End Try
    End Sub
    '**********************************************************************
    ' Button Click Event Procedure
    '   Launches the Notepad application to display the file
    '**********************************************************************
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim proc As System.Diagnostics.Process

        proc = New System.Diagnostics.Process()
        ' Start returns without waiting for Notepad to close, so the form stays usable while the
        ' file is shown.
        proc.StartInfo.FileName = "Notepad" '--Call NotePad
        proc.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
        proc.StartInfo.Arguments = txtFile.Text '-- File in String
        proc.Start()
        proc.Dispose()
    End Sub
    '**********************************************************************
    ' Button Click Event Procedure
    '   Loads and validates the data for import
    '**********************************************************************
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' Dates are passed as picked; nothing here checks that the beginning date precedes the
        ' ending date.
        fImport.PaImport(txtFile.Text, dtpPayDate.Value, dtpBeginning.Value, dtpEnding.Value)
        Reports.AppState.FormStack.Push(Me)
        fImport.ShowLog()
    End Sub
    '**********************************************************************
    ' Button Click Event Procedure
    '   Displays the import options screen
    '**********************************************************************
    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        Dim frm As frmIm_Form1099_Options
        '-----------------------------------------------------------------------------

        frm = New frmIm_Form1099_Options(fImport)
        ' The options screen gets this form's controller instance, not a new one, and runs modally
        ' before import can resume.
        frm.ShowDialog()
        frm.Dispose()

    End Sub
    '**********************************************************************
    ' Button Click Event Procedure
    '   Closes the form
    '**********************************************************************
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
    '**********************************************************************
    ' Button Click Event Procedure
    '   Shows context sensitive help
    '**********************************************************************
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    '**********************************************************************
    ' Windows Form Event Procedure
    '   Shows context sensitive help
    '**********************************************************************
    Private Sub MyForm_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from also reaching the parent form's handler.
        e.Handled = True
        ShowHelp()
    End Sub
    '**********************************************************************
    ' Windows Form Procedure
    '   Shows context sensitive help
    '**********************************************************************
    Private Sub ShowHelp()
        fImport.ShowHelp()
    End Sub


    '**********************************************************************
    ' Windows Form Event Procedure
    '   Save setup
    '**********************************************************************
    Private Sub frmIm_Form1099_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saves the text as typed, even if empty or invalid; the next load reads it back as the
        ' File Spec setting.
        fImport.SaveSetting("File Spec", txtFile.Text)
    End Sub

End Class
End Namespace
