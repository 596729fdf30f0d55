' Lets the user point the program at the folder holding a shared JET database, connect to it, and
' manage the company list stored in that database. On load the form fills its fields and calls
' setConnection; changing the folder, by browsing or by editing the text box, calls it again.
' Opening the company tab reloads the list from aCompany through setCompanies, and each delete,
' remove or archive toggle runs it again so the buttons and the count stay in step. Each database
' handler opens the shared SharedState.ProgramInfo.Connection itself and closes it in a Finally,
' so the connection must be closed between handlers.
Option Strict Off
Imports AppState

Namespace N09U
Public Class frmMain
    '
    '  Initialize the form
    '
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        '  Populate form fields
        '
        Me.txtVersion.Text = SharedState.ProgramInfo.Version
        Me.txtProvider.Text = "JET 4.0"
        Me.txtJet.Text = SharedState.ProgramInfo.Persisted.JETCommonFolder
        Me.pnlJET.Visible = True
        ' Tab availability is decided here at load, and again each time the folder is changed.
        Call setConnection()
    End Sub
    Private Sub setConnection()
        Cursor.Current = Cursors.WaitCursor
        '
        '  We have to create the common database the very first time------------
        '
        If Not SharedState.ProgramInfo.SetCmnConnection() Then
            Dim mCMsg As String = "The common database could not be found or could not be opened. "
            MessageBox.Show(mCMsg, "No common database")
            Me.MainTabs.Enabled = False
        Else
            Me.MainTabs.Enabled = True
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Two handlers share the name jetSet and differ only by argument type: this one handles the
    ''' browse button, the other handles validation of the text box.
    ''' </summary>
    Private Sub jetSet(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJET.Click
        '
        '  Set JET data folder---------------------------------------------------------
        '
        Dim fb As New cFolderBrowser
        fb.Description = "Select a folder for the data that is common to all companies."
        fb.ShowDialog()
        '
        '  Change path and possibly create common database for first time--------------
        '
        If Not fb.DirectoryPath = "" Then
            Me.txtJet.Text = fb.DirectoryPath
            SharedState.ProgramInfo.Persisted.JETCommonFolder = fb.DirectoryPath
            setConnection()
        End If
    End Sub
    ''' <summary>
    ''' Validating fires each time the box loses focus, so this reconnects even when the text is
    ''' unchanged; e.Cancel is never set, so focus always moves on.
    ''' </summary>
    Private Sub jetSet(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtJet.Validating
        '
        '  Set JET data folder---------------------------------------------------------
        '
        SharedState.ProgramInfo.Persisted.JETCommonFolder = Me.txtJet.Text
        setConnection()
    End Sub
    Private Sub procMain(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Call clsMain.mainRun()
    End Sub
#Region " Last Four "
    ''' <summary>
    ''' The UPDATE has no WHERE clause, so all four LastFour columns become 0 on every aUser row.
    ''' </summary>
    Private Sub btnLastFour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLastFour.Click
        '
        '  Clear the last four values for all users
        '
        Try
            '
            '  Update
            '
            SharedState.ProgramInfo.Connection.Open()
            Dim mCmd As New OleDb.OleDbCommand
            mCmd.Connection = SharedState.ProgramInfo.Connection
            mCmd.CommandText = "UPDATE aUser SET LastFour0 = 0, LastFour1 = 0, LastFour2 = 0, LastFour3 = 0"
            mCmd.ExecuteNonQuery()
            MessageBox.Show("The last four open companies have been cleared.", "Last Four Cleared", MessageBoxButtons.OK, MessageBoxIcon.Information)
            '
            '  Problems-------------------------------------------------------------------
            '
        Catch ex As Exception
            ' The success message is shown only when the update did not throw; any error shows the
            ' full exception text instead.
            MessageBox.Show(ex.ToString)
        Finally
            If SharedState.ProgramInfo.Connection.State = ConnectionState.Open Then SharedState.ProgramInfo.Connection.Close()
        End Try

    End Sub
#End Region
#Region " All Companies "
    Private Sub setCompanies()
        Dim mRdrReport As OleDb.OleDbDataReader = Nothing
        Try
            SharedState.ProgramInfo.Connection.Open()
            Dim mCmd As New OleDb.OleDbCommand
            mCmd.Connection = SharedState.ProgramInfo.Connection
            '
            '  Create tables from list of companies
            '
            If chkIncludeArchived.Checked Then
                ' Status 1 rows are always listed, and Status 3 rows are added when the archived
                ' box is checked, all sorted by ListPosition.
                mCmd.CommandText = "SELECT * FROM aCompany WHERE Status = " & 1 & " OR Status = " & 3 & " ORDER BY ListPosition"
            Else
                mCmd.CommandText = "SELECT * FROM aCompany WHERE Status = " & 1 & " ORDER BY ListPosition"
            End If
            mRdrReport = mCmd.ExecuteReader
            Me.lstCo.DisplayMember = "Display"
            Me.lstCo.ValueMember = "Key"
            Me.lstCo.Items.Clear()
            While mRdrReport.Read
                ' Each item keeps Name as its display text, FileSpec as Key (the company's data
                ' file path) and Id as the row key; the delete, remove, repair and backup handlers
                ' read these back from SelectedItem.
                Me.lstCo.Items.Add(New cListItem(CStr(mRdrReport.Item("Name")), CStr(mRdrReport.Item("FileSpec")), CInt(mRdrReport.Item("Id"))))
            End While
            ' The reader and connection are closed here on the normal path. With no Catch, an
            ' error goes up to the calling event handler after Finally closes whatever is still
            ' open.
            mRdrReport.Close()
            SharedState.ProgramInfo.Connection.Close()
        Finally
            If mRdrReport IsNot Nothing AndAlso Not mRdrReport.IsClosed Then mRdrReport.Close()
            If SharedState.ProgramInfo.Connection.State = ConnectionState.Open Then SharedState.ProgramInfo.Connection.Close()
        End Try
        ' The first item is selected when none is, so the handlers that cast SelectedItem have an
        ' item. An empty list disables delete, remove and backup.
        If Me.lstCo.Items.Count > 0 Then
            If Me.lstCo.SelectedIndex = -1 Then Me.lstCo.SelectedIndex = 0
            Me.btnCoDelete.Enabled = True
            Me.btnCoRemove.Enabled = True
            Me.btnCoBackup.Enabled = True
        Else
            Me.btnCoDelete.Enabled = False
            Me.btnCoRemove.Enabled = False
            Me.btnCoBackup.Enabled = False
        End If
        Me.lblCoCount.Text = CStr(Me.lstCo.Items.Count)
    End Sub
    Private Sub MainTabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainTabs.SelectedIndexChanged
        '
        '  Set data appropriately
        '
        Select Case CType(sender, TabControl).SelectedTab.Name
            ' The program tab needs no refresh.
            Case "tabProgram"
            Case "tabCompany"
                Call setCompanies()
        End Select
    End Sub
    ''' <summary>
    ''' Delete removes the aCompany row and then the company's data file. The list is refreshed even
    ''' when the user answers No.
    ''' </summary>
    Private Sub coRemove(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCoDelete.Click
        '
        '  Delete selected company and remove from list
        '
        Dim mMsg As String
        mMsg = "Are you really sure you want to delete this company?"
        If MessageBox.Show(mMsg, "Delete Company", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim mFile As String = CType(Me.lstCo.SelectedItem, cListItem).Key
            Dim mId As Integer = CType(Me.lstCo.SelectedItem, cListItem).Id
            ' The overload sets mCoRemoveFailed, so the file is deleted only when the DELETE did
            ' not raise an OleDbException.
            coRemove(mId)
            Try
                ' A failed file delete is ignored; the row is already gone by this point.
                If Not mCoRemoveFailed Then IO.File.Delete(mFile)
            Catch ex As Exception
            End Try
        End If
        setCompanies()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Set by coRemove(Integer) and read right after it returns; it is reset to False on each call.
    ''' </summary>
    Private mCoRemoveFailed As Boolean
    Private Sub coRemove(ByVal mId As Integer)
        '
        '  Companies can appear in this list only once, but should be removed using the primary key anyway--------------
        '
        mCoRemoveFailed = False
        Try
            SharedState.ProgramInfo.Connection.Open()
            Dim mCmd As New OleDb.OleDbCommand
            mCmd.Connection = SharedState.ProgramInfo.Connection
            mCmd.CommandText = "DELETE FROM aCompany WHERE Id = " & mId
            mCmd.ExecuteNonQuery()
        Catch ex As OleDb.OleDbException
            MessageBox.Show(ex.ToString)
            mCoRemoveFailed = True
            Exit Sub
        Finally
            If SharedState.ProgramInfo.Connection.State = ConnectionState.Open Then SharedState.ProgramInfo.Connection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Remove deletes only the aCompany row and leaves the data file on disk.
    ''' </summary>
    Private Sub coRemove0(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCoRemove.Click
        Dim mId As Integer = CType(Me.lstCo.SelectedItem, cListItem).Id
        Dim mTitle As String = CType(Me.lstCo.SelectedItem, cListItem).Display
        Dim mMsg As String = "This will remove '" & mTitle & "' from the list of companies but will not delete the data.  Is that what you want to do?"
        If MessageBox.Show(mMsg, "Remove Company", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            coRemove(mId)
        End If
        setCompanies()
    End Sub
    Private Sub coRepair(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRepair.Click
        If Me.lstCo.SelectedItem Is Nothing Then Exit Sub
        '
        '  Company path
        '
        Dim mConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        Dim mPath As String = CType(Me.lstCo.SelectedItem, cListItem).Key
        ' The compacted copy goes to xxx.xxx in the current working directory. It is deleted first
        ' because JRO's CompactDatabase fails when the destination already exists.
        If IO.File.Exists("xxx.xxx") Then IO.File.Delete("xxx.xxx")
        Dim mJet As New JRO.JetEngine
        ' Engine Type=5 writes the copy in the Jet 4.0 format.
        mJet.CompactDatabase(mConnection & mPath, mConnection & "xxx.xxx;Jet OLEDB:Engine Type=5")
        If MessageBox.Show("The data base has been compacted... Do you want to replace it?", "Compact Complete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' On Yes the compacted copy overwrites the company file; on No the original is left as
            ' it was. The temporary copy is removed in both cases.
            IO.File.Copy("xxx.xxx", mPath, True)
        End If
        If IO.File.Exists("xxx.xxx") Then IO.File.Delete("xxx.xxx")
    End Sub
#End Region
#Region " Backup "


    Private Sub backup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCoBackup.Click
        Cursor.Current = Cursors.WaitCursor
        '
        '  Initialize
        '
        Dim mTitle As String = CType(Me.lstCo.SelectedItem, cListItem).Display
        Dim mFile As String = CType(Me.lstCo.SelectedItem, cListItem).Key
        ' The backup is named after the company file with a .B09 extension and placed on the
        ' desktop; for example C:\Data\Co1.mdb becomes <Desktop>\Co1.B09.
        Dim mBak As String = IO.Path.ChangeExtension(mFile, ".B09")
        mBak = IO.Path.GetFileName(mBak)
        Dim mPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\" & mBak
        '
        '  Backup
        '
        Me.lblProgress.Visible = True
        Me.prg.Visible = True
        ' The progress label and bar are shown only while this call runs, and prg is passed in for
        ' it to update.
        clsUtilities.BackupCompany(mTitle, mFile, mPath, False, False, False, 1.4, Me.prg, True)
        Me.lblProgress.Visible = False
        Me.prg.Visible = False
        Cursor.Current = Cursors.Default
    End Sub
#End Region
#Region " Helpers "
    Private Sub JetFolderWindowsExplorer(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkExplore.LinkClicked
        '
        '  Open window explorer on the data path
        '
        Dim mProcess As New System.Diagnostics.Process
        ' Starting a folder path as the FileName opens it through the shell, which normally shows
        ' it in Windows Explorer.
        mProcess.StartInfo.FileName = Me.txtJet.Text
        mProcess.Start()
    End Sub
#End Region
#Region " Changes "

    ''' <summary>
    ''' Toggling the archived filter reloads the list, so Status 3 companies appear or disappear at
    ''' once.
    ''' </summary>
    Private Sub chkIncludeArchived_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeArchived.CheckedChanged
        setCompanies()
    End Sub
#End Region

End Class
End Namespace
