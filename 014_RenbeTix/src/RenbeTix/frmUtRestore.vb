' Restores a company data file from a zipped backup. When the form loads, it reads the saved
' "Restore to Common" choice and pulls Backup.xml out of the archive as a string. That text fills
' in the company name, backup date and target file path. On OK, the code checks the target name,
' the single-company edition limit and any name mismatch with an existing file. It then extracts
' the archive into the target folder, renaming entries through a callback, registers and opens the
' company, and copies program identification settings into it.
#Region " Imports "

Imports System.IO
Imports System.ComponentModel
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports

#End Region

Namespace RenbeTix
''' <summary>
''' MDI child form. The backup archive path is fixed when the form is built, while the target
''' company file can be edited or browsed.
''' </summary>
Public Class frmUtRestore

    ''' <summary>
    ''' as_FileName is the backup zip path, used both for reading Backup.xml and for the full
    ''' extraction.
    ''' </summary>
    Public Sub New(ByVal as_FileName As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = AppState.MainForm

        m_as_Backup = as_FileName
    End Sub

    ''' <summary>
    ''' Set to True only at the end of LoadFileNameData, so checkbox clicks reload the data only
    ''' after the archive has been read once.
    ''' </summary>
    Private m_b_XMLDocument As Boolean
    Private m_as_Backup As String

    Private Sub frmUtRestore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const ls_False As String = "0"

        Dim ls_Default As String

        m_b_XMLDocument = False

        ls_Default = ls_False

        ' The stored default is "1" (True) only on Windows Vista. The saved value is CStr of a
        ' Boolean ("True"/"False"), which CBool also accepts on later loads.
        If cGen.GetOSVersion() = "Windows Vista" Then ls_Default = "1"
        RestoreCommonCheckBox.Checked = CBool(AppState.Program.GetSetting("Utilities", "Restore to Common", ls_Default))

        ' Must follow the checkbox setup, because LoadFileNameData reads the checkbox to choose
        ' the target path.
        Call Me.LoadFileNameData()
    End Sub

    Private Sub frmUtRestore_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        AppState.Program.SaveSetting("Utilities", "Restore to Common", CStr(RestoreCommonCheckBox.Checked))
    End Sub

    Private Sub frmUtRestore_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help handling, so only this form's topic is
        ' shown.
        hlpevent.Handled = True

        Call Me.ShowHelp()
    End Sub

#Region " Methods "

#Region " LoadFileNameData -- load the file name data from BACKUP.xml "

    Private Sub LoadFileNameData()
        Dim lo_UnZipNet As CDUnZipNET
        Dim ls_FileNameData As String
        Dim li_FNDStartIndex As Integer
        Dim li_FNDFinishIndex As Integer
        Dim lo_XMLDocument As System.Xml.XmlDocument
        Dim lo_XMLNode As System.Xml.XmlNode
        Dim lo_XMLNodeList As System.Xml.XmlNodeList

        Me.txtBackupFile.Text = m_as_Backup

        'Setup UnZIP component.
        lo_UnZipNet = New CDUnZipNET
        lo_UnZipNet.QuietFlag = True

        'Set UnZIP files.
        lo_UnZipNet.ZIPFile = m_as_Backup

        'Document file.
        lo_UnZipNet.Filespec = "Backup.xml"

        'Setup UnZIP Enum.
        lo_UnZipNet.UnZIPStringSize = 1000
        lo_UnZipNet.UnZIPStringOffset = 0
        ' ErrorCode and UnZIPString are read straight after this assignment, so setting ActionDZ
        ' performs the extraction. Only the first 1000 characters of Backup.xml come back, and
        ' both the XML declaration and the closing root tag must fall within them.
        lo_UnZipNet.ActionDZ = CDUnZipNET.DUZACTION.ACTIONDZ_UNZIPSTRING

        If (lo_UnZipNet.ErrorCode = CDUnZipNET.UNZIPRESPONSE.RESPONSEDZ_OK) Then

            ls_FileNameData = lo_UnZipNet.UnZIPString

            li_FNDStartIndex = ls_FileNameData.IndexOf("<?xml version")
            li_FNDFinishIndex = ls_FileNameData.IndexOf("</RenbeTix_Backup>")
            ' Cuts away anything around the document. Example: declaration at 0 and closing tag at
            ' 300 gives length 300 - 0 + 18 = 318, which ends just after "</RenbeTix_Backup>".
            ls_FileNameData = ls_FileNameData.Substring(li_FNDStartIndex, (li_FNDFinishIndex - li_FNDStartIndex + "</RenbeTix_Backup>".Length))

            lo_XMLDocument = New System.Xml.XmlDocument
            lo_XMLDocument.LoadXml(ls_FileNameData)

            lo_XMLNodeList = lo_XMLDocument.SelectNodes("//RenbeTix_Backup")

            ' Each matching node writes to the same text boxes, so with several nodes the last one
            ' present wins.
            For Each lo_XMLNode In lo_XMLNodeList
                If (IsNothing(lo_XMLNode.SelectSingleNode("CompanyName")) = False) Then Me.txtCoName.Text = lo_XMLNode.SelectSingleNode("CompanyName").InnerText
                If (IsNothing(lo_XMLNode.SelectSingleNode("DateTime")) = False) Then Me.txtBackupDate.Text = lo_XMLNode.SelectSingleNode("DateTime").InnerText
                If (IsNothing(lo_XMLNode.SelectSingleNode("FileSpec")) = False) Then
                    ls_FileNameData = lo_XMLNode.SelectSingleNode("FileSpec").InnerText
                    If (Me.RestoreCommonCheckBox.Checked = True) Then
                        ' Keeps only the file name and moves it into the common data folder. For
                        ' example, a stored "C:\Data\Acme.D09" becomes JETCommonFolder\Acme.D09.
                        ls_FileNameData = Path.GetFileName(ls_FileNameData)
                        Me.txtCoFile.Text = AppState.Program.Persisted.JETCommonFolder & "\" & ls_FileNameData
                    Else
                        Me.txtCoFile.Text = ls_FileNameData
                    End If
                End If
            Next
        Else
            ' If Backup.xml cannot be read, all fields are cleared. The later empty-name check in
            ' btnOK_Click then blocks the restore.
            Me.txtCoName.Text = ""
            Me.txtBackupDate.Text = ""
            Me.txtCoFile.Text = ""
        End If

        ' Set even after a failed read, so later checkbox clicks retry the load.
        m_b_XMLDocument = True
    End Sub

#End Region

#Region " RestoreData -- restore data from the backup file to the company file "

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ls_FileName As String
        Dim ls_Message As String
        Dim li_Result As Integer
        Dim lo_OleDbCommand As OleDb.OleDbCommand
        Dim lo_UnZipNet As CDUnZipNET
        Dim ls_BackupFileName As String
        Dim le_Result As CDUnZipNET.UNZIPRESPONSE
        Dim ls_ExePath As String

        ls_FileName = Me.txtCoFile.Text.Trim

        If (ls_FileName = "") Then
            ls_Message = "No company file name has been specified.  You must provide a file name to restore the data."
            MessageBox.Show(ls_Message, "Missing File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The comparison is case-sensitive, so "acme.d09" is rewritten to "acme.D09" and "acme"
        ' becomes "acme.D09".
        If (IO.Path.GetExtension(ls_FileName) <> ".D09") Then ls_FileName = Path.ChangeExtension(ls_FileName, ".D09")

        ' In single-company editions, a restore is allowed when no company exists, or when an
        ' active (Status = 1) company row already has this exact FileSpec.
        If (AppState.Program.Feature(cEnum.ProgramFeature.eFeature_MultipleCompanies) = False) Then
            If (AppState.Program.GetCompanyCount > 0) Then

                lo_OleDbCommand = New OleDb.OleDbCommand
                lo_OleDbCommand.Connection = AppState.Program.Connection

                ' The shared program connection is opened only for this scalar query and closed
                ' again before any message box.
                lo_OleDbCommand.Connection.Open()
                lo_OleDbCommand.CommandText = "SELECT COUNT(*) FROM aCompany WHERE FileSpec = ?" _
                    & " AND Status = 1"
                lo_OleDbCommand.Parameters.AddWithValue("@FileSpec", ls_FileName)

                li_Result = CInt(lo_OleDbCommand.ExecuteScalar)
                lo_OleDbCommand.Connection.Close()

                If (li_Result = 0) Then
                    ls_Message = "This edition of " & AppState.Program.Name & " does not support multiple companies. A company already exists, and the data in the backup file appears to be for a different company. You must delete the current company before you can restore this data."
                    MessageBox.Show(ls_Message, "Multiple Companies Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
        End If

        ' An existing file whose stored company name differs from the backup's asks for
        ' confirmation, with No as the default button.
        If (System.IO.File.Exists(ls_FileName) = True) Then

            ls_Message = CompanyData.CompanyNameFrmCompanyFile(ls_FileName)

            If (ls_Message.Trim <> Me.txtCoName.Text.Trim) Then

                ls_Message = "The file contains data for a company named " & ls_Message & _
                    ".  The backup data is for a company named " & Me.txtCoName.Text & _
                    ".  Are you sure you want to restore to this company file?"

                If (MessageBox.Show(ls_Message, "Overwrite Existing Company", MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> DialogResult.Yes) Then
                    Exit Sub
                End If
            End If
        End If

        'Setup UnZIP component.
        lo_UnZipNet = New CDUnZipNET

        'Attach RenameCallBack event handler!
        AddHandler lo_UnZipNet.UnZipRenameCallback, AddressOf RenameCallBack

        'Need to trap errors
        lo_UnZipNet.QuietFlag = True
        lo_UnZipNet.NoDirectoryItemsFlag = True

        'Set UnZIP files
        lo_UnZipNet.ZIPFile = m_as_Backup
        ' Extraction goes to the folder of the adjusted target file. RenameCallBack decides the
        ' final names within it.
        lo_UnZipNet.Destination = IO.Path.GetDirectoryName(ls_FileName)

        lo_UnZipNet.ActionDZ = CDUnZipNET.DUZACTION.ACTIONDZ_FILELIST
        ' The file list is taken first. With no entries, no extraction runs and the list action's
        ' ErrorCode decides the outcome.
        If (lo_UnZipNet.ReturnCount > 0) Then

            lo_UnZipNet.ActionDZ = CDUnZipNET.DUZACTION.ACTIONDZ_UNZIP

            If (lo_UnZipNet.zi_FileName = "Backup.xml") Then
                lo_UnZipNet.ActionDZ = CDUnZipNET.DUZACTION.ACTIONDZ_UNZIP
            End If


            lo_UnZipNet.Filespec = """" & lo_UnZipNet.zi_FileName & """"

            lo_UnZipNet.OverwriteFlag = True
            lo_UnZipNet.RenameCallbackFlag = True
            ' Overwrite is on and each entry passes through RenameCallBack, so an existing company
            ' file at the target is replaced.
            lo_UnZipNet.ActionDZ = CDUnZipNET.DUZACTION.ACTIONDZ_UNZIPRENAME

        End If

        'Remove RenameCallBack event handler!
        RemoveHandler lo_UnZipNet.UnZipRenameCallback, AddressOf RenameCallBack

        ' Holds the result of the last action run on the component.
        le_Result = lo_UnZipNet.ErrorCode

        If (le_Result = CDUnZipNET.UNZIPRESPONSE.RESPONSEDZ_OK) Then

            ls_BackupFileName = CompanyData.BackupFileNameFrmPath(ls_FileName)
            ' The company is registered under the backup's company name before it is opened. The
            ' success message appears even if OpenCompany does not succeed.
            CompanyData.AddCompanyToDBAlias(Me.txtCoName.Text, ls_FileName, 0, ls_BackupFileName, AppState.Program.Connection)

            If (clsCMain.OpenCompany(cEnum.OpenCoCaller.Utilities, 0, ls_FileName) = cEnum.OpenCoResults.Successful) Then
                Call clsPMain.Init()

                ' Copies the program GUID and authorization option into the restored company, so
                ' the company carries this installation's identification.
                Call AppState.Company.SaveSetting("Identification", "GUID", AppState.Program.GetSetting("Program", "GUID", ""))
                Call AppState.Company.SaveSetting("Identification", "Lock Option", AppState.Program.GetSetting("Program", "Authorization", "1"))
            End If


            ls_Message = "The data for " & Me.txtCoName.Text & " has been restored."
            MessageBox.Show(ls_Message, "Restore Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Me.Close()
        Else
            MessageBox.Show("Restore Data Error: " & le_Result.ToString)
        End If

        ' Whatever the outcome, the process working directory is reset to the executable's folder.
        ls_ExePath = Application.ExecutablePath
        ls_ExePath = IO.Path.GetDirectoryName(ls_ExePath)
        IO.Directory.SetCurrentDirectory(ls_ExePath)
    End Sub

    ''' <summary>
    ''' Builds each new name from the folder and base name in txtCoFile plus the archived entry's
    ''' extension. With txtCoFile "C:\Co\Acme.D09", an entry "Old.D09" goes to "C:\Co\Acme.D09" and
    ''' "Backup.xml" to "C:\Co\Acme.xml", so entries sharing an extension land on the same path.
    ''' </summary>
    Private Sub RenameCallBack(ByRef FileNewName As String, _
             ByRef FileTime As UInteger, _
             ByRef FileDate As UInteger, _
             ByRef FileSize As UInteger, _
             ByVal FileOldName As String, _
             ByRef OverwriteFlag As Integer)

        Dim ls_Path As String = System.IO.Path.GetDirectoryName(Me.txtCoFile.Text).Trim
        Dim ls_File As String = System.IO.Path.GetFileNameWithoutExtension(Me.txtCoFile.Text).Trim
        Dim ls_Ext As String = System.IO.Path.GetExtension(FileOldName)
        FileNewName = ls_Path & "\" & ls_File & ls_Ext

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region " ShowHelp -- show the help context for this window "

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "UtRestore")
    End Sub

#End Region

#Region " btnFileBrowse_Click -- open this file using the operating system's CommonDlg "

    Private Sub btnFileBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim ls_InitialDir As String
        Dim ls_StartingFile As String
        Dim lo_CDO As OpenFileDialog

        Try
            ' Path text that cannot be parsed throws here, and the catch falls back to the program
            ' folder and "company.D09".
            ls_InitialDir = System.IO.Path.GetDirectoryName(Me.txtCoFile.Text)
            ls_StartingFile = System.IO.Path.GetFileName(Me.txtCoFile.Text)
        Catch
            ls_InitialDir = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            ls_StartingFile = "company.D09"
        End Try

        Try
            lo_CDO = New OpenFileDialog
            With lo_CDO
                .Title = "Company Data File"
                .InitialDirectory = ls_InitialDir
                .Filter = "RenbeTix Data Files (*.D09)|*.D09|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = ls_StartingFile
                .DefaultExt = "D09"
                ' Lets the user name a company file that does not exist yet as the restore target.
                .CheckFileExists = False

                Call .ShowDialog()

                Me.txtCoFile.Text = .FileName
            End With
        Catch
        Finally
            lo_CDO = Nothing
        End Try
    End Sub

#End Region

#Region " RestoreCommonCheckBox_Click -- reload the file name data "

    Private Sub RestoreCommonCheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RestoreCommonCheckBox.Click
        ' Reloading recomputes the target path for the new checkbox state. This also replaces any
        ' path the user typed or browsed.
        If (m_b_XMLDocument = True) Then Call Me.LoadFileNameData()
    End Sub

#End Region

#End Region

End Class
End Namespace
