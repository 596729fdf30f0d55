' Runs a two-page first-run wizard on one form: the first page asks for a folder for common data,
' and the second builds a JET common database there and reports the outcome. mcPanel records which
' page is showing, and the Next and Previous handlers branch on it. Leaving the folder page stores
' the trimmed folder in persisted settings. The build page saves those settings, then calls
' CreateJET on mo_DBCommon, whose WayPoint events move the progress bar. The form closes with
' DialogResult Yes when the user moves past the build page, and with No when the user confirms
' quitting.
Imports System.Drawing
Imports System.Environment
Imports System.Windows.Forms
Imports System.IO

Namespace RenbeTix
Public Class frmMainStartWizard

    ' current panel
    Dim mcPanel As String

    ' position of first panel
    Dim mo_pPanelStart As Point

	''' <summary>
	''' Declared WithEvents so that wayPoint can handle its WayPoint event while CreateJET runs.
	''' </summary>
	Private WithEvents mo_DBCommon As New RenbeTix.Database.cDbCommon

	Private Sub frmMainStartWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' The wizard always opens on the folder page.
		Call zzShow_JETCommonFolder()
	End Sub

	Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

		Dim oFi As FileInfo
		Dim ex As Exception

        Select Case mcPanel

            Case "JETCommonFolder"

                ' validate the JET data base folder
                If txtJETCommonFolder.Text.Trim() = "" Then

                    ' Returning here keeps the folder page open, so a blank folder is never saved
                    ' and never reaches the build page.
                    MessageBox.Show("The folder for common data cannot be blank.", _
                     "Invalid Folder", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    txtJETCommonFolder.Focus()
                    Return

                End If

                ' Order matters: hiding the folder page writes the folder into persisted data,
                ' which zzShow_JETMakeDatabase reads next.
                Call zzHide_JETCommonFolder()
                zzShow_JETMakeDatabase()

            Case "JETMakeDatabase"

                ' are we deleting the current common database?
                If rdoJETMakeDatabase_Delete.Checked Then

                    ' (re)make the common data base.
                    Try
                        ' If the delete fails, a warning is shown, but the Finally block still
                        ' reruns the build page either way.
                        oFi = New FileInfo(AppState.Program.JETCommonFileSpec)
                        oFi.Delete()

                    Catch ex

                        MessageBox.Show("Unable to delete existing common database", _
                            "Cannot Delete Database", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    Finally

                        ' get rid of the existing common database options 
                        ' Make now uses the existing common database.
                        rdoJETMakeDatabase_UseExisting.Visible = False
                        rdoJETMakeDatabase_Delete.Visible = False
                        ' Selecting UseExisting means the next Next click closes the wizard with
                        ' Yes instead of deleting the database again.
                        rdoJETMakeDatabase_UseExisting.Checked = True
                        zzShow_JETMakeDatabase()

                    End Try

                Else

                    ' Reached after a successful build (button reads Finish) or when the user
                    ' keeps an existing database; Yes marks the setup as complete.
                    DialogResult = DialogResult.Yes
                    Me.Close()

                End If

            ' Only the two named pages exist, so any other value does nothing.
            Case Else

        End Select

	End Sub

	Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

		Select Case mcPanel

			Case "JETCommonFolder"
                ' Previous is disabled on this page, so this branch only hides the panel and saves
                ' the folder, without showing another page.
                Call zzHide_JETCommonFolder()

			Case "JETMakeDatabase"
				Call zzHide_JETMakeDatabase()
				' Showing the folder page again reloads the text box from the folder that was just
				' persisted.
				Call zzShow_JETCommonFolder()

			Case Else

				' do nothing!

		End Select

	End Sub

	Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

		If MessageBox.Show("The initial setup is not complete. It won't hurt anything to " & _
				"quit at this point, but you won't be able to use the program either. If you " & _
				"quit now you will have to complete the setup the next time you run the program.  " & _
				"Are you sure you want to quit?", "Setup Incomplete", MessageBoxButtons.YesNo, _
				MessageBoxIcon.Question) = DialogResult.Yes Then

			' No tells the caller that setup was abandoned, as opposed to the Yes set on
			' completion.
			DialogResult = DialogResult.No

			Me.Close()

		End If

	End Sub

	Private Sub zzShow_JETCommonFolder()

		Dim cTx As String
		Dim cDir As String

		' Builds the instruction text, whose middle sentence depends on the Windows version.
		cTx = "Before starting, you need to designate a folder for data that will be common to all companies. "

		' windows vista or above?
		If OSVersion.Version.Major >= 6 Then

			' yes, we'll use the public user folder
			cTx += "The most practical location is the 'Public' folder." & vbNewLine & vbNewLine

		Else

			' older version of windows.  Use the program folder.
			cTx += "Normally this is the folder where the program is installed." & vbNewLine & vbNewLine

		End If

		cTx += "If you are using a network, however, and want the data to be accessable from multiple " & _
		  "workstations, you should designate a folder that is common to all users." & vbNewLine & vbNewLine

		cTx += "In any case you must make sure that any user accessing the data has both read and write privileges."  & vbNewLine & vbNewLine

		cTx += "If you are unsure, just click the Next button."

		Me.lblJETCommonFolder_Verbiage.Text = cTx

		' if persisted data folder blank?
		cDir = AppState.Program.Persisted.JETCommonFolder 
		' Only an empty saved folder is replaced by a default: on version 6 or later, %PUBLIC% is
		' expanded and the subfolder appended; otherwise the program's startup folder is used.
		If cDir = "" Then

			' yes, windows vista or above?
			If OSVersion.Version.Major >= 6 Then

				' yes, put public data in the public folder
				cDir = ExpandEnvironmentVariables("%PUBLIC%\RenbeTix\Payroll 2009")

			Else

				' old version of windows, use the app folder
				cDir = Application.StartupPath.Trim()

			End If

		End If

		Me.txtJETCommonFolder.Text = cDir

		' The panel is parented to the form and placed at the shared start point before it is made
		' visible.
		Me.pnlJETCommonFolder.Parent = Me
		Me.pnlJETCommonFolder.Location = mo_pPanelStart
		Me.pnlJETCommonFolder.Visible = True

		mcPanel = "JETCommonFolder"

		' This is the first page, so there is nothing to go back to.
		Me.btnPrevious.Enabled = False

		Me.btnNext.Text = "Next"
		Me.btnNext.Enabled = True

	End Sub

	Private Sub zzHide_JETCommonFolder()

		' update the persistent data
		AppState.Program.Persisted.JETCommonFolder = txtJETCommonFolder.Text.Trim()

		Me.pnlJETCommonFolder.Visible = False

	End Sub

	Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

		' An empty DirectoryPath after the dialog is treated as a cancel, and the text box is left
		' unchanged.
		Dim oFb As New cFolderBrowser

		oFb.Description = "Select a folder for the data that is common to all companies."
		oFb.ShowDialog()

		' user pick a folder?
		If oFb.DirectoryPath <> "" Then

			' yes, set the control
			Me.txtJETCommonFolder.Text = oFb.DirectoryPath

		End If

	End Sub

	Private Sub zzShow_JETMakeDatabase()

		Dim cDir As String

		' Settings are saved before the build, so the chosen folder is kept even if creation fails
		' or the user quits.
		AppState.Program.SavePersistedData()

		Cursor.Current = Cursors.WaitCursor

		' Every option is hidden first; each outcome branch below shows only what it needs.
		rdoJETMakeDatabase_UseExisting.Visible = False
		rdoJETMakeDatabase_Delete.Visible = False
		lblJETMakeDatabase_ClickNext.Visible = False

		pnlJETMakeDatabase.Parent = Me
		pnlJETMakeDatabase.Location = mo_pPanelStart
		pnlJETMakeDatabase.Visible = True

		' remember the current panel
		mcPanel = "JETMakeDatabase"

		btnNext.Text = "Next"

		' refresh the form
		Refresh()

		cDir = AppState.Program.Persisted.JETCommonFolder

		' common data folder specified?
		If cDir = "" Then

			' no, tell him he has to use the previous button
			lblJETMakeDatabase_Verbiage.Text = _
					"The folder for common data cannot be blank!  Click the Previous button and enter a valid folder."

			' disable the next button
			btnNext.Enabled = False
			' Returning here skips the button and cursor restoration at the end of the routine.
			Return

		End If

		' does the folder exist?
		If Support.cGen.CheckDir(cDir) Then

			' yes wait cursor
            Cursor.Current = Cursors.WaitCursor

			' yes, show he progress bar 
			prgJETMakeDatabase.Location = lblJETMakeDatabase_Verbiage.Location
			' The bar runs from 0 to 29, and wayPoint assigns counts directly, so reported counts
			' must stay in that range or the ProgressBar rejects them.
			prgJETMakeDatabase.Minimum = 0
			prgJETMakeDatabase.Maximum = 29
			prgJETMakeDatabase.Value = 0
			prgJETMakeDatabase.Visible = True
            lblJETMakeDatabase_Verbiage.Visible = False

			' CreateJET runs synchronously on the UI thread, so all buttons are disabled and the
			' form is refreshed before the blocking call.
			btnNext.Enabled = False
			btnPrevious.Enabled = False

			btnClose.Enabled = False

			' refresh the form
			Refresh()

			' (re)make the common data base.
			Dim eReturnCode As Database.cDbCommon.CommonDataReturnCode = mo_DBCommon.CreateJET(cDir)

			' Next is re-enabled here; each failure branch disables it again.
			btnNext.Enabled = True

			Select Case eReturnCode

				Case Database.cDbCommon.CommonDataReturnCode.Successful

					prgJETMakeDatabase.Visible = False
					lblJETMakeDatabase_Verbiage.Visible = True

					lblJETMakeDatabase_Verbiage.Text = "The common database has been created and initialized successfully!"
                    lblJETMakeDatabase_ClickNext.Visible = True
                    ' Renamed to Finish; clicking it takes the close-with-Yes path in
                    ' btnNext_Click, unless the Delete option is checked.
                    btnNext.Text = "Finish"

                Case Database.cDbCommon.CommonDataReturnCode.CommonDatabaseAlreadyExists

                    prgJETMakeDatabase.Visible = False
                    lblJETMakeDatabase_Verbiage.Visible = True

                    lblJETMakeDatabase_Verbiage.Text = "An existing common database for RenbeTix Payroll 2009 was found.  What would you like to do?"
                    ' The user's choice between these two options is read by btnNext_Click through
                    ' rdoJETMakeDatabase_Delete.
                    rdoJETMakeDatabase_UseExisting.Visible = True
                    rdoJETMakeDatabase_Delete.Visible = True
                    lblJETMakeDatabase_ClickNext.Visible = False
                    btnNext.Text = "Next"

                Case Database.cDbCommon.CommonDataReturnCode.CannotCreateTemplate

                    prgJETMakeDatabase.Visible = False
                    lblJETMakeDatabase_Verbiage.Visible = True

                    ' build the verbiage
                    cDir = "Unable to create the database because a critical component is missing.!"
                    cDir += vbNewLine & vbNewLine
                    cDir += "Could not find: "
                    cDir += System.IO.Path.GetDirectoryName( _
                     System.Windows.Forms.Application.ExecutablePath()) & "\N09.mdb"
                    lblJETMakeDatabase_Verbiage.Text = cDir

                    btnNext.Enabled = False

                Case Database.cDbCommon.CommonDataReturnCode.CannotCreateCommonDatabase

                    prgJETMakeDatabase.Visible = False
                    lblJETMakeDatabase_Verbiage.Visible = True

                    lblJETMakeDatabase_Verbiage.Text = "Unable to Create the common database."
                    btnNext.Enabled = False

                ' Any other return code is reported as a generic initialization failure, with Next
                ' disabled.
                Case Else

                    prgJETMakeDatabase.Visible = False
                    lblJETMakeDatabase_Verbiage.Visible = True

                    lblJETMakeDatabase_Verbiage.Text = "Unable to initialize the database."
                    btnNext.Enabled = False

            End Select

		Else

			' no, redo the folder
			Call zzHide_JETMakeDatabase()
			' When CheckDir fails, the user is sent back to the folder page, which resets mcPanel
			' to JETCommonFolder.
			zzShow_JETCommonFolder()

		End If

		' Previous stays enabled only if the build page is still showing; after a fall back to the
		' folder page it remains disabled.
		btnPrevious.Enabled = (mcPanel = "JETMakeDatabase")

		btnClose.Enabled = True

		' restore the cursor
		Cursor.Current = Cursors.Default

	End Sub

	Private Sub zzHide_JETMakeDatabase()

		pnlJETMakeDatabase.Visible = False

	End Sub

	''' <summary>
	''' Each WayPoint count from the database class becomes the progress value directly.
	''' </summary>
	Private Sub wayPoint( ByVal nCount As Integer ) Handles mo_DBCommon.WayPoint

		prgJETMakeDatabase.Value = nCount

	End Sub

	Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCommonFolder.LinkClicked

		ShowHelp()

	End Sub

	''' <summary>
	''' Marking the request handled keeps it from being passed on before the help topic opens.
	''' </summary>
	Private Sub frmMainStartWizard_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs)

		' indicate he have processed the help request
		e.Handled = True

		ShowHelp()

	End Sub

	''' <summary>
	''' The link and the help request both open the same topic, with the main form as owner.
	''' </summary>
	Private Sub ShowHelp()

		' show the help topic
		Support.cGen.ShowHelpTopic(AppState.MainForm, "SysCommonData")

	End Sub

End Class
End Namespace
