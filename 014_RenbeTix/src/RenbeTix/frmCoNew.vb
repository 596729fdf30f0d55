Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' File > New Company (and Add on the company selection): asks for the company name and its data
''' file, creates the .D09 file through cDbCompany.CreateJet, enters it in the company list and
''' opens it, as Open Company does for an existing file.
''' </summary>
Public Class frmCoNew

    Sub New()
        MyBase.New()

        '   This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmCoNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' New files go to the common data folder unless the user browses elsewhere.
        txtFile.Text = IO.Path.Combine(Reports.AppState.Program.Persisted.JETCommonFolder, "Company.D09")
    End Sub

    Private Sub txtName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating
        If Reports.AppState.User.Setting_AutoCapitals Then txtName.Text = cGen.ProperNoun(txtName.Text)
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim lo As New System.Windows.Forms.SaveFileDialog
        lo.Title = "New Company"
        lo.InitialDirectory = IO.Path.GetDirectoryName(txtFile.Text)
        lo.FileName = IO.Path.GetFileName(txtFile.Text)
        lo.Filter = "RenbeTix Payroll 2009 Files (*.D09)|*.D09|All Files (*.*)|*.*"
        lo.DefaultExt = "D09"
        lo.OverwritePrompt = False
        If lo.ShowDialog() = DialogResult.OK Then txtFile.Text = lo.FileName
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Db As New RenbeTix.Database.cDbCompany
        Dim ls_File As String = txtFile.Text.Trim
        Dim ls_Key As String
        Dim ls_Msg As String = ""

        Cursor.Current = Cursors.WaitCursor
        Select Case lo_Db.CreateJet(txtName.Text.Trim, Reports.AppState.Program.Version, ls_File)
            Case cEnum.NewCoStatus.DONE
                ' Enter the new file in the company list under this copy's GUID, then open it.
                ls_Key = Reports.CompanyData.ReadCompanyName(ls_File)
                Reports.CompanyData.SaveCompany(ls_Key, ls_File, 0, Reports.CompanyData.ReadGuid(ls_File), Reports.AppState.Program.Connection)
                If clsCMain.OpenCompany(cEnum.OpenCoCaller.Open, 0, ls_File) = cEnum.OpenCoResults.Opened Then
                    clsPMain.Init()
                    Reports.AppState.Company.SetSetting("Identification", "GUID", Reports.AppState.Program.GetSetting("Program", "GUID", ""))
                    Reports.AppState.Company.SetSetting("Identification", "Lock Option", Reports.AppState.Program.GetSetting("Program", "Authorization", CStr(1)))
                End If
                Cursor.Current = Cursors.Default
                Me.Close()
                Exit Sub
            Case cEnum.NewCoStatus.COMPANY_MANDATORY
                ls_Msg = "Enter the name of the new company."
                txtName.Focus()
            Case cEnum.NewCoStatus.FILE_MANDATORY
                ls_Msg = "Enter the name of the file for the new company."
                txtFile.Focus()
            Case cEnum.NewCoStatus.FILE_EXISTS
                ls_Msg = "The file " & ls_File & " already exists. Choose another file name."
                txtFile.Focus()
            Case cEnum.NewCoStatus.FILE_INVALID
                ls_Msg = "The folder for " & ls_File & " cannot be used. Choose another folder."
                txtFile.Focus()
            Case Else
                ls_Msg = "The file " & ls_File & " could not be created."
        End Select
        Cursor.Current = Cursors.Default
        MessageBox.Show(ls_Msg, "New Company", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress, txtFile.KeyPress
        ' 13 is the Enter key.
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmCoNew_HelpRequested(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing after our topic is shown.
        e.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoNew")
    End Sub

End Class
End Namespace
