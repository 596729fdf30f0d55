Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRxToFile

#Region "Local Variables"

    Private lfile As cRpFile

#End Region

#Region "Events"

    Public Event ClickCreateFile()

#End Region

#Region "Constructor and Destructor"

    Public Sub New(ByVal ae_Identifier As cEnum.RpIdentifier)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        ' Create the File object
        lfile = New cRpFile(ae_Identifier)

        ' Put the description of the report in the title
        txtReport.Text = Reports.ReportPrinterBase.ResolveTitle(ae_Identifier, 0, "")
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Every way of closing runs this, including the title bar button, so the form must have been
    ''' pushed on the stack before it was shown, and exactly one entry is popped per close.
    ''' </summary>
    Private Sub frmRxToFile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Remove this form from the stack
        Reports.AppState.Session.FormStack.Pop()

    End Sub

#End Region

#Region "Button and Menu Handlers"

    ''' <summary>
    ''' btnClose is also the CancelButton, so Escape goes through this handler and saves the
    ''' settings too; closing from the title bar skips this handler and saves nothing.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Save the settings
        PutObject()

        ' Close the form
        Me.Close()

    End Sub

    ''' <summary>
    ''' The settings are stored before the event is raised, so they match what is on screen when the
    ''' handler runs.
    ''' </summary>
    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click

        ' Save the settings
        PutObject()

        ' Create the File
        RaiseEvent ClickCreateFile()

    End Sub

#End Region

#Region "Private Procedures"

    Private Sub frmRxToFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Get the defaults from the object
        txtFile.Text = lfile.FileSpec
        ' Setting the text raises TextChanged, which enables btnRun (disabled at design time) when
        ' a program is named.
        txtRun.Text = lfile.RunSpec

        chkHeading.Checked = lfile.OptionHeading
        chkTotals.Checked = lfile.OptionTotals
        chkQuotes.Checked = lfile.OptionQuotes
        ' The stored value is the index into cboDelimiter's items: 0 Tab, 1 Comma, 2 Semicolon, 3
        ' Space. Reordering those items changes the meaning of saved settings, and a value outside
        ' -1 to 3 throws here.
        cboDelimiter.SelectedIndex = lfile.Delimiter()

        ' A change here raises CheckedChanged, which enables chkUseQuotes; it starts disabled.
        chkPassFile.Checked = lfile.OptionPassFile
        chkUseQuotes.Checked = lfile.OptionUseQuotes

    End Sub

    Private Sub PutObject()

        lfile.FileSpec = txtFile.Text
        lfile.RunSpec = txtRun.Text

        lfile.OptionHeading = chkHeading.Checked
        lfile.OptionTotals = chkTotals.Checked
        lfile.OptionQuotes = chkQuotes.Checked
        lfile.Delimiter = cboDelimiter.SelectedIndex()

        lfile.OptionPassFile = chkPassFile.Checked
        lfile.OptionUseQuotes = chkUseQuotes.Checked

        ' Every action calls PutObject first, so whatever was on screen at the last action is what
        ' the next use loads.
        lfile.Save()

    End Sub

    ''' <summary>
    ''' The local lfile in this handler is a String that hides the cRpFile field.
    ''' </summary>
    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        'Show save file dialog box to get the file name from the user

        Dim ldir As String, lfile As String

        ' Initialize the directory and file name
        Try
            ' An empty or malformed path throws here, so the Catch falls back to the program's
            ' folder and a default name.
            ldir = IO.Path.GetDirectoryName(txtFile.Text)
            lfile = IO.Path.GetFileName(txtFile.Text)
        Catch
            ' Code for when no file name is yet specified
            ldir = IO.Path.GetDirectoryName(Application.ExecutablePath)
            lfile = "export.txt"
        End Try

        Dim sd As SaveFileDialog

        Try
            ' Create the common dialog box
            sd = New SaveFileDialog()

            ' Title
            sd.Title = "Export File"
            ' Set the startup directory
            sd.InitialDirectory = ldir
            ' Set up the filters
            sd.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            sd.FilterIndex = 0
            ' Set the file name
            sd.FileName = lfile
            ' Set the default extension to "txt"
            sd.DefaultExt = "txt"

            ' Display the save dialog
            If sd.ShowDialog() = DialogResult.OK Then
                ' Get the file name
                txtFile.Text = sd.FileName
            End If
        Catch
            ' User must have canceled out
        Finally
            ' Release the dialog
            sd = Nothing
        End Try
    End Sub
    Private Sub btnRunBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunBrowse.Click
        'Show open file dialog box to get the file name from the user

        Dim ldir As String, lfile As String

        ' Initialize the directory and file name
        Try
            ldir = IO.Path.GetDirectoryName(txtRun.Text)
            lfile = IO.Path.GetFileName(txtRun.Text)
        Catch
            ' Code for when no file name is yet specified
            ldir = IO.Path.GetDirectoryName(Application.ExecutablePath)
            lfile = "program.exe"
        End Try

        Dim cd As OpenFileDialog

        Try
            ' Create the common dialog box
            cd = New OpenFileDialog()

            ' Title
            cd.Title = "Run Program"
            ' Set the startup directory
            cd.InitialDirectory = ldir
            ' Set up the filters
            cd.Filter = "Executable Programs (*.exe)|*.exe|All Files (*.*)|*.*"
            cd.FilterIndex = 0
            ' Set the file name
            cd.FileName = lfile
            ' Set the default extension to "exe"
            cd.DefaultExt = "exe"

            ' Display the open dialog
            If cd.ShowDialog() = DialogResult.OK Then
                ' Get the file name
                txtRun.Text = cd.FileName
            End If
        Catch
            ' User must have canceled out
        Finally
            ' Release the dialog
            cd = Nothing
        End Try
    End Sub

    Private Sub txtFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFile.TextChanged
        ' Disable the export button if no file specified

        If txtFile.Text = "" Then
            btnFile.Enabled = False
        Else
            btnFile.Enabled = True
        End If

    End Sub

    Private Sub txtRun_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRun.TextChanged
        ' Disable the run button if no program specified

        If txtRun.Text = "" Then
            btnRun.Enabled = False
        Else
            btnRun.Enabled = True
        End If

    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click

        ' Save the settings
        PutObject()

        ' Open the file in Notepad
        Try
            Dim proc As New System.Diagnostics.Process

            proc.StartInfo.FileName = "Notepad"
            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal

            proc.StartInfo.Arguments = txtFile.Text

            ' A failure to start Notepad is ignored and no message is shown.
            proc.Start()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub chkPassFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPassFile.CheckedChanged

        ' The quoting option only matters when the file name is passed.
        chkUseQuotes.Enabled = chkPassFile.Checked

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        DisplayHelp()
    End Sub

    Private Sub frmRxToFile_HelpRequested(ByVal sender As Object, ByVal hevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking it handled keeps the request from going on to the parent, so help opens only
        ' once.
        hevent.Handled = True

        DisplayHelp()

    End Sub

    Private Sub DisplayHelp()

        ' Display the topic
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpFile")

    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click

        ' Save the settings
        PutObject()

        ' Start the external program
        Try
            Dim proc As New System.Diagnostics.Process

            proc.StartInfo.FileName = txtRun.Text
            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal

            If chkPassFile.Checked Then
                If chkUseQuotes.Checked Then
                    ' Chr(34) is a double quote, so C:\My Files\out.txt is passed as "C:\My
                    ' Files\out.txt" and stays one argument despite the space.
                    proc.StartInfo.Arguments = Chr(34) & txtFile.Text & Chr(34)
                Else
                    proc.StartInfo.Arguments = txtFile.Text
                End If
            Else
                proc.StartInfo.Arguments = ""
            End If

            proc.Start()

        Catch ex As ComponentModel.Win32Exception
            MessageBox.Show("Can't find: " & txtRun.Text & ", or else it is not an executable program.", "Unable to Execute Program", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

#End Region

End Class
End Namespace
