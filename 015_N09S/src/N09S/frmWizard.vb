' Carries payroll data from the previous year's installation into the current one. It copies the
' old common database and each chosen company file to new locations, then runs conversion routines
' over the copies. Each step is a panel shown by a Load_ routine and hidden by a matching Unload_
' routine, and btnNext_Click and btnPrevious_Click pick the next pair from the step name held in
' ksWhere. Answers from the option steps are stored on the shared converter object, which the
' later steps and the per-employee and per-recipient passes read back. The company steps loop
' through setup and convert until the converter's index passes the end of its list, then the Done
' panel is shown.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Environment
Imports RenbeTix.Common
Imports RenbeTix.Company
Imports RenbeTix.Database
Imports Payroll

Imports RenbeTix.Support.cGen

Imports PN = RenbeTix.Support.cEnum.FormatName
Imports PS = RenbeTix.Support.cEnum.Status
Imports PF = RenbeTix.Support.cEnum.ProgramFeature
Imports PG = RenbeTix.Support.cEnum.ProgramMode

Namespace N09S
Partial Public Class frmWizard
    '********** Module Level Declarations ********************
    Private Class CompanyEntry
        Implements IComparable

        'shell class that gets passed back from the Company list selection
        Public Property Sort As String
        Public Property Name As String
        ''' <summary>
        ''' Id of the company's row in the common aCompany table; TransferICompanyData uses it in
        ''' its UPDATE statements, and the alternate file link sets it to 0.
        ''' </summary>
        Public Property Record As Integer
        ''' <summary>
        ''' Path of the company's file in the old installation, read from OldFileSpec, or whatever
        ''' file name the user typed through the alternate link.
        ''' </summary>
        Public Property FileSpec As String

        ''' <summary>
        ''' Orders entries by String.Compare on Sort. Because Load_CoList pads ListPosition to five
        ''' digits, text order matches numeric order: "00007" sorts before "00042".
        ''' </summary>
        Private Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            'required to sort the long list of companies
            Dim oSi As CompanyEntry = CType(obj, CompanyEntry)
            Dim iRtnVal As Integer
            iRtnVal = String.Compare(Sort, oSi.Sort)
            Return iRtnVal
        End Function

    End Class

    '********** Instance Variables ********************
    Dim miFieldLength() As Integer
    Dim miFieldWidth() As Integer
    Dim miFieldHeight() As Integer
    Dim miFontSize() As Integer
    Dim miTextAlignment() As Integer

    ''' <summary>
    ''' Help topic key passed to ShowHelpTopic when help is requested; each Load_ routine sets it
    ''' for its own step.
    ''' </summary>
    Dim ksJumpTo As String = "SysTransferringData"
    ''' <summary>
    ''' Name of the step on screen. btnNext_Click and btnPrevious_Click branch on it, so each Load_
    ''' routine must set exactly the text those Select Case labels expect.
    ''' </summary>
    Dim ksWhere As String  'records where you are

    'misc variables
    Dim mo_Converter As clsConverter
    Dim moCoList As CompanyEntry
    Dim moCnOldCmnData As OleDbConnection
    ''' <summary>
    ''' Cleared by TransferICompanyData before the employee and recipient passes; either pass sets
    ''' it when its query or any single row fails, so one flag covers both passes.
    ''' </summary>
    Dim mbSetupsFailed As Boolean

    '********** Properties ********************
    Private WithEvents mo_Doc As PrintDocument
    ''' <summary>
    ''' Declared WithEvents so that mo_DBCompany_WayPoint can write progress into the conversion
    ''' log.
    ''' </summary>
    Private WithEvents mo_DBCompany As cDbCompany = New cDbCompany

    '==========  Code for the form level (this) ==========
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The converter is created first because Load_Welcome and every later step read its year
        ' fields.
        mo_Converter = New clsConverter
        ' OLD_Year is the year before the fixed target year, kept as a four-digit string.
        mo_Converter.OLD_Year = CStr(CInt("2009") - 1)
        ' Substring(2, 2) keeps the last two of the four digits; Load_OldCommonDatabase and the
        ' alternate file dialog use this short form.
        mo_Converter.OLD_Year2 = mo_Converter.OLD_Year.Substring(2, 2)

        ' The two other picture boxes take picStart's exact bounds so they occupy the same spot;
        ' Load_Welcome makes only picStart visible.
        picShiva.Location = picStart.Location
        picShiva.Size = picStart.Size
        picNemesis.Location = picStart.Location
        picNemesis.Size = picStart.Size

        ' Starts the step chain at the welcome step, the only step that disables Previous.
        Load_Welcome()
    End Sub

    Private Sub frmDataTransferWizard_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Removes the top entry from the application's shared form stack whenever the form closes,
        ' whether through Cancel, the Done step or the window's close box.
        AppSession.mo_FormStack.Pop()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing runs the Closed handler above, which pops the form stack.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Advances the wizard. Each case saves the current step through its Unload_ routine and shows
    ''' the next step through its Load_ routine, except where a check keeps the user on the current
    ''' step.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Select Case ksWhere
            Case "Welcome"
                Unload_Welcome()
                Load_CoNotes()
            Case "CoNotes"
                Unload_CoNotes()
                Load_EmNotes()
            Case "EmNotes"
                Unload_EmNotes()
                Load_Inactive()
            Case "Inactive"
                Unload_Inactive()
                Load_Archive()
            Case "Archive"
                Unload_Archive()
                Load_OldCommonDatabase()
            Case "OldCommonDatabase"
                ' The path typed or browsed on this step must name an existing file before the
                ' wizard moves on, because Load_JETCopyDatabase copies that file.
                Dim sFileSpec As String = txtOldCommonDatabase_JETFile.Text.Trim
                If System.IO.File.Exists(sFileSpec) Then
                    Unload_OldCommonDatabase()
                    Load_JETCommonFolder()
                Else
                    ' The message reuses sFileSpec. The step stays on screen because no Unload_
                    ' routine is called.
                    sFileSpec = "The common database for " & mo_Converter.OLD_Year & " could not be found." & vbCrLf & vbCrLf
                    sFileSpec &= "This data must be located before proceeding!"
                    MessageBox.Show(sFileSpec, "Common Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Case "JETCommonFolder"
                Dim sFolder As String
                sFolder = txtJETCommonFolder.Text.Trim
                ' An empty folder stops here. A non-empty folder must also pass CheckDir before
                ' Unload_JETCommonFolder stores it.
                If sFolder = "" Then
                    sFolder = "The folder for common data cannot be blank!"
                    MessageBox.Show(sFolder, "No Folder for Common Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    If CheckDir(sFolder) Then
                        Unload_JETCommonFolder()
                        Load_JETCopyDatabase()
                    End If
                End If

            Case "JETCopyDatabase"
                ' Deleting the existing new common file and then calling Load_JETCopyDatabase
                ' again makes that routine find no file and take its copy branch. If the delete
                ' fails the file is still there, so the reload offers the keep-or-delete choice
                ' again.
                If rdoJETCopyDatabase_Delete.Checked Then
                    Try
                        Dim sFolder As String = mo_Converter.NEW_JETCommonFolder & "\N09.cmn"
                        Dim oFI As New IO.FileInfo(sFolder)
                        oFI.Delete()
                    Catch oEx As Exception
                        MessageBox.Show("Unable to delete existing common database", "Cannot Delete Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Finally
                        ' Both radios are hidden and reset to the keep choice before the reload;
                        ' the reload shows them again only if the file still exists.
                        rdoJETCopyDatabase_UseExisting.Visible = False
                        rdoJETCopyDatabase_Delete.Visible = False
                        rdoJETCopyDatabase_UseExisting.Checked = True
                        Load_JETCopyDatabase()
                    End Try
                Else
                    ' Keeping the existing file skips the copy and initialization. Only the user's
                    ' common folder setting and connection are pointed at that file.
                    Unload_JETCopyDatabase()

                    'set common folder for the user to the new folder selected
                    AppSession.mo_Application.Persisted.JETCommonFolder = mo_Converter.NEW_JETCommonFolder
                    'reset the user's connections
                    AppSession.mo_Application.SetCmnConnection()

                    ' Records which step led to the company list.
                    lblCoList_Return.Text = "JETCopyDatabase"
                    Load_CoList()
                End If
            Case "CoList"
                Unload_CoList()
                Load_CoSetup()
            Case "JETCoSetup"
                Unload_JETCoSetup()
                lblCoConvert_Return.Text = "JETCoSetup"
                Load_CoConvert()
            Case "CoConvert"
                Unload_CoConvert()
                ' Load_CoConvert has already advanced IndexCurrentCompany after a clean transfer,
                ' so this compares the next index with the list size. With three chosen companies,
                ' an index of 3 means all are done and Done is shown.
                If mo_Converter.IndexCurrentCompany < mo_Converter.CompanyList.Count Then
                    Load_CoSetup()
                Else
                    Load_Done()
                End If
            ' Next on the Done step closes the form.
            Case "Done"
                Unload_Done()
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Steps back one panel. Each Unload_ routine still stores its step's answers and each Load_
    ''' routine reselects them from the converter, so choices survive moving back and forth.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Dim oPoint As New System.Drawing.Point(156, 20)
        Dim oSize As New System.Drawing.Size(424, 300)

        ' Next is re-enabled because some steps disable it, such as an empty company list or a
        ' failed copy, and going back must not leave it off.
        btnNext.Enabled = True

        Select Case ksWhere
            Case "CoNotes"
                Unload_CoNotes()
                Load_Welcome()
            Case "EmNotes"
                Unload_EmNotes()
                Load_CoNotes()
            Case "Inactive"
                Unload_Inactive()
                Load_EmNotes()
            Case "Archive"
                Unload_Archive()
                Load_Inactive()
            Case "OldCommonDatabase"
                Unload_OldCommonDatabase()
                Load_Archive()
            Case "JETCommonFolder"
                Unload_JETCommonFolder()
                Load_OldCommonDatabase()
            Case "JETCopyDatabase"
                Unload_JETCopyDatabase()
                Load_JETCommonFolder()
            ' Going back from the company list reruns Load_JETCopyDatabase. The new common file
            ' now exists, so that routine offers the keep-or-delete choice instead of copying
            ' again.
            Case "CoList"
                Unload_CoList()
                Load_JETCopyDatabase()
            Case "JETCoSetup"
                Unload_JETCoSetup()
                Load_CoList()
            Case "CoConvert"
                Unload_CoConvert()
                ' lblCoConvert_Return holds the step that started the conversion; btnNext_Click
                ' sets it to JETCoSetup.
                Select Case lblCoConvert_Return.Text
                    Case "JETCoSetup"
                        Load_CoSetup()
                    Case "CoList"
                        Load_CoList()
                End Select
            Case "Done"
                Unload_Done()
                ' From Done the user returns to the company list to pick more companies.
                Load_CoList()
        End Select
    End Sub

    ''' <summary>
    ''' Shows the welcome text with the previous year filled in.
    ''' </summary>
    Private Sub Load_Welcome()
        Dim sVerbiage As String

        sVerbiage = "This wizard will take you through the steps required to transfer data from "
        sVerbiage &= "RenbeTix Payroll.net " & mo_Converter.OLD_Year & " "
        sVerbiage &= "for use with RenbeTix Payroll 2009."
        sVerbiage &= vbCrLf & vbCrLf
        sVerbiage &= "This process WILL NOT affect the " & mo_Converter.OLD_Year & " Data!  A copy of each company's data is created and then converted for use in 2009.  "
        sVerbiage &= "The original data is unchanged.  You will still be able to use RenbeTix Payroll.net " & mo_Converter.OLD_Year & " after this process is completed."
        sVerbiage &= vbCrLf & vbCrLf
        sVerbiage &= "Click the Next button to get started..."
        lblWelcome_Verbiage.Text = sVerbiage
        ' tbsStore serves only as a layout template. Each panel copies its size and location and
        ' is reparented to the form, so every step appears in the same spot.
        pnlWelcome.Size = tbsStore.Size
        pnlWelcome.Parent = Me
        pnlWelcome.Location = tbsStore.Location
        pnlWelcome.Visible = True

        ksWhere = "Welcome"

        picShiva.Visible = False
        picNemesis.Visible = False
        picStart.Visible = True

        btnPrevious.Enabled = False

        ksJumpTo = "SysTransferringData"
    End Sub

    Private Sub Unload_Welcome()
        pnlWelcome.Visible = False
    End Sub

    Private Sub Load_CoNotes()
        Dim sVerbiage As String

        sVerbiage = "You may have entered notes for companies in " & mo_Converter.OLD_Year & ".  If so, what would you like to do with them?"
        lblCoNotes_Verbiage.Text = sVerbiage
        rdoCoNotes_Copy.Text = "Bring all company notes from " & mo_Converter.OLD_Year & " forward to 2009."
        rdoCoNotes_DontCopy.Text = "Clear all company notes for 2009."
        rdoCoNotes_StopAndAsk.Text = "Stop and ask this question as each company is converted."

        ' Reselects the radio that matches the stored choice. If CoNotes holds none of the three
        ' values, no radio is set here.
        Select Case mo_Converter.CoNotes
            Case SEnums.ppNotes.Copy
                rdoCoNotes_Copy.Checked = True
            Case SEnums.ppNotes.DontCopy
                rdoCoNotes_DontCopy.Checked = True
            Case SEnums.ppNotes.StopAndAsk
                rdoCoNotes_StopAndAsk.Checked = True
        End Select

        pnlCoNotes.Size = tbsStore.Size
        pnlCoNotes.Parent = Me
        pnlCoNotes.Location = tbsStore.Location
        pnlCoNotes.Visible = True
        ksWhere = "CoNotes"

        btnPrevious.Enabled = True

        ksJumpTo = "CoMod_Notes"
    End Sub

    Private Sub Unload_CoNotes()
        ' Reads the radios in turn. If none is checked, CoNotes keeps its previous value; if more
        ' than one were checked, the last one tested would win.
        If rdoCoNotes_Copy.Checked Then
            mo_Converter.CoNotes = SEnums.ppNotes.Copy
        End If

        If rdoCoNotes_DontCopy.Checked Then
            mo_Converter.CoNotes = SEnums.ppNotes.DontCopy
        End If

        If rdoCoNotes_StopAndAsk.Checked Then
            mo_Converter.CoNotes = SEnums.ppNotes.StopAndAsk
        End If

        pnlCoNotes.Visible = False
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the company notes step but is bound to EmNotes. Both
    ''' ProcessEmployeeSetups and ProcessRecipientSetups read this value.
    ''' </summary>
    Private Sub Load_EmNotes()
        Dim sVerbiage As String

        sVerbiage = "If you have entered notes for individual employees, what would you like to do with them?"
        lblEmNotes_Verbiage.Text = sVerbiage
        rdoEmNotes_Copy.Text = "Bring all employee notes from " & mo_Converter.OLD_Year & " forward to 2009."
        rdoEmNotes_DontCopy.Text = "Clear all employee notes for 2009."
        rdoEmNotes_StopAndAsk.Text = "Stop and ask this question as each employee is converted."

        Select Case mo_Converter.EmNotes
            Case SEnums.ppNotes.Copy
                rdoEmNotes_Copy.Checked = True
            Case SEnums.ppNotes.DontCopy
                rdoEmNotes_DontCopy.Checked = True
            Case SEnums.ppNotes.StopAndAsk
                rdoEmNotes_StopAndAsk.Checked = True
        End Select

        pnlEmNotes.Size = tbsStore.Size
        pnlEmNotes.Parent = Me
        pnlEmNotes.Location = tbsStore.Location
        pnlEmNotes.Visible = True
        ksWhere = "EmNotes"

        ksJumpTo = "EmMod_Notes"
    End Sub

    Private Sub Unload_EmNotes()
        If rdoEmNotes_Copy.Checked Then
            mo_Converter.EmNotes = SEnums.ppNotes.Copy
        End If

        If rdoEmNotes_DontCopy.Checked Then
            mo_Converter.EmNotes = SEnums.ppNotes.DontCopy
        End If

        If rdoEmNotes_StopAndAsk.Checked Then
            mo_Converter.EmNotes = SEnums.ppNotes.StopAndAsk
        End If

        pnlEmNotes.Visible = False
    End Sub

    ''' <summary>
    ''' The five choices map to ppInactive values. The per-row passes use this choice for rows whose
    ''' old status is Inactive.
    ''' </summary>
    Private Sub Load_Inactive()
        Dim sVerbiage As String

        sVerbiage = "Some employees (and Form 1099 recipients) may be marked as inactive.  What would you like to do with inactive employees?"
        lblInactive_Verbiage.Text = sVerbiage
        rdoInactive_Active.Text = "Bring all inactive employees forward to 2009 and make them active."
        rdoInactive_Inactive.Text = "Bring all inactive employees forward to 2009 and leave them inactive."
        rdoInactive_Archive.Text = "Bring all inactive employees forward to 2009 but put them in the archive."
        rdoInactive_Remove.Text = "Remove all inactive employees for 2009."
        rdoInactive_StopAndAsk.Text = "Stop and ask this question as each employee is converted."

        Select Case mo_Converter.Inactive
            Case SEnums.ppInactive.CopyActive
                rdoInactive_Active.Checked = True
            Case SEnums.ppInactive.CopyInactive
                rdoInactive_Inactive.Checked = True
            Case SEnums.ppInactive.CopyArchive
                rdoInactive_Archive.Checked = True
            Case SEnums.ppInactive.DontCopy
                rdoInactive_Remove.Checked = True
            Case SEnums.ppInactive.StopAndAsk
                rdoInactive_StopAndAsk.Checked = True
        End Select

        pnlInactive.Size = tbsStore.Size
        pnlInactive.Parent = Me
        pnlInactive.Location = tbsStore.Location
        pnlInactive.Visible = True
        ksWhere = "Inactive"

        ksJumpTo = "EmInactive"
    End Sub

    Private Sub Unload_Inactive()
        ' As in Unload_CoNotes, an unchecked set of radios leaves the stored choice unchanged.
        If rdoInactive_Active.Checked Then
            mo_Converter.Inactive = SEnums.ppInactive.CopyActive
        End If

        If rdoInactive_Inactive.Checked Then
            mo_Converter.Inactive = SEnums.ppInactive.CopyInactive
        End If

        If rdoInactive_Archive.Checked Then
            mo_Converter.Inactive = SEnums.ppInactive.CopyArchive
        End If

        If rdoInactive_Remove.Checked Then
            mo_Converter.Inactive = SEnums.ppInactive.DontCopy
        End If

        If rdoInactive_StopAndAsk.Checked Then
            mo_Converter.Inactive = SEnums.ppInactive.StopAndAsk
        End If

        pnlInactive.Visible = False
    End Sub

    ''' <summary>
    ''' Reuses the ppInactive values but stores them in Archive, which the per-row passes read for
    ''' rows whose old status is Archive.
    ''' </summary>
    Private Sub Load_Archive()
        Dim sVerbiage As String

        sVerbiage = "Some of the employees (or Form 1099 recipients) may have been placed in the archive.  What would you like to do with archived employees?"
        lblArchive_Verbiage.Text = sVerbiage
        rdoArchive_Active.Text = "Bring all archive employees forward to 2009 and make them active."
        rdoArchive_Inactive.Text = "Bring all archive employees forward to 2009 and make them inactive."
        rdoArchive_Archive.Text = "Bring all archive employees forward to 2009 and leave them in the archive."
        rdoArchive_Remove.Text = "Remove all archive employees for 2009."
        rdoArchive_StopAndAsk.Text = "Stop and ask this question as each employee is converted."

        Select Case mo_Converter.Archive
            Case SEnums.ppInactive.CopyActive
                rdoArchive_Active.Checked = True
            Case SEnums.ppInactive.CopyInactive
                rdoArchive_Inactive.Checked = True
            Case SEnums.ppInactive.CopyArchive
                rdoArchive_Archive.Checked = True
            Case SEnums.ppInactive.DontCopy
                rdoArchive_Remove.Checked = True
            Case SEnums.ppInactive.StopAndAsk
                rdoArchive_StopAndAsk.Checked = True
        End Select

        pnlArchive.Size = tbsStore.Size
        pnlArchive.Parent = Me
        pnlArchive.Location = tbsStore.Location
        pnlArchive.Visible = True
        ksWhere = "Archive"

        ksJumpTo = "EmArchived"
    End Sub

    Private Sub Unload_Archive()
        If rdoArchive_Active.Checked Then
            mo_Converter.Archive = SEnums.ppInactive.CopyActive
        End If

        If rdoArchive_Inactive.Checked Then
            mo_Converter.Archive = SEnums.ppInactive.CopyInactive
        End If

        If rdoArchive_Archive.Checked Then
            mo_Converter.Archive = SEnums.ppInactive.CopyArchive
        End If

        If rdoArchive_Remove.Checked Then
            mo_Converter.Archive = SEnums.ppInactive.DontCopy
        End If

        If rdoArchive_StopAndAsk.Checked Then
            mo_Converter.Archive = SEnums.ppInactive.StopAndAsk
        End If

        pnlArchive.Visible = False
    End Sub

    ''' <summary>
    ''' Looks under HKEY_LOCAL_MACHINE, read-only, for the previous year's settings and proposes a
    ''' common database path built from the folder stored there.
    ''' </summary>
    Private Sub Load_OldCommonDatabase()
        Dim oKey As Microsoft.Win32.RegistryKey
        Dim sKey As String
        Dim sUse As String
        Dim sVerbiage As String

        lblOldCommonDatabase_Title.Text = " Common Database for " & mo_Converter.OLD_Year
        ' The subkey path is built from the four-digit previous year.
        sKey = "SOFTWARE\\RenbeTix\\" & mo_Converter.OLD_Year & "\\"
        oKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sKey, False)
        If oKey Is Nothing Then
            sUse = "No setting for the location of the common database for " & mo_Converter.OLD_Year & " was not detected." & vbCrLf
            sUse &= "Please enter the file name for the common database."
        Else
            ' The proposed file is the stored folder plus "\N", the two-digit year and ".cmn", so
            ' a two-digit year YY yields folder\NYY.cmn. A missing value reads as "", which leaves
            ' only the file name after the backslash.
            mo_Converter.OLD_CommonDataBase = CStr(oKey.GetValue("JET Folder", "")) & "\N" & mo_Converter.OLD_Year2 & ".cmn"

            ' The text box is filled only when the key exists; otherwise it keeps its current
            ' text, and the user must type or browse a path.
            txtOldCommonDatabase_JETFile.Text = mo_Converter.OLD_CommonDataBase

            If System.IO.File.Exists(mo_Converter.OLD_CommonDataBase) Then
                sUse = "The common database file has been detected. If the database file is correct, click the Next button to continue."
            Else
                sUse = "The common database file COULD NOT be found!" & vbCrLf
                sUse &= "Please enter the file name for the common database."
            End If
        End If

        ' The key is closed once its value has been read, on both branches.
        If oKey IsNot Nothing Then oKey.Close()
        sVerbiage = sUse

        lblOldCommonDatabase_Verbiage.Text = sVerbiage

        pnlOldCommonDatabase.Size = tbsStore.Size
        pnlOldCommonDatabase.Parent = Me
        pnlOldCommonDatabase.Location = tbsStore.Location
        pnlOldCommonDatabase.Visible = True

        ksWhere = "OldCommonDatabase"

        ksJumpTo = "SysCommonData"
    End Sub

    Private Sub Unload_OldCommonDatabase()
        ' The trimmed text box wins over the registry proposal, so a path the user typed or
        ' browsed replaces OLD_CommonDataBase.
        mo_Converter.OLD_CommonDataBase = txtOldCommonDatabase_JETFile.Text.Trim
        pnlOldCommonDatabase.Visible = False
    End Sub

    ''' <summary>
    ''' Operating system major version 6 and above is treated as having a Public folder, both in the
    ''' advice text and in the default path.
    ''' </summary>
    Private Sub Load_JETCommonFolder()
        Dim sVerbiage As String
        Dim sUse As String

        sVerbiage = "Before starting, you need to designate a folder for data that will be common to all companies. "
        If Environment.OSVersion.Version.Major >= 6 Then
            'in Windows Vista, 7, and 2008 use the Public folder for all users
            sVerbiage &= "The most practical location is the 'Public' folder." & vbCrLf & vbCrLf
        Else
            'in versions prior to windows vista use the executable directory
            sVerbiage &= "Normally this is the folder where the program is installed." & vbCrLf & vbCrLf
        End If
        sVerbiage &= "If you are using a network, however, and want the data to be accessible from multiple workstations, you should designate a folder that is common to all users." & vbCrLf & vbCrLf
        sVerbiage &= "In any case you must make sure that any user accessing the data has both read and write privileges." & vbCrLf & vbCrLf
        sVerbiage &= "If you are unsure, just click the Next button."
        lblJETCommonFolder_Verbiage.Text = sVerbiage

        ' A folder chosen earlier in this session is kept; only an empty value is replaced by the
        ' default.
        sUse = mo_Converter.NEW_JETCommonFolder
        If sUse = "" Then
            ' The default is a fixed subfolder of %PUBLIC% on major version 6 or later, and the
            ' program's startup folder otherwise.
            If Environment.OSVersion.Version.Major >= 6 Then
                'in Windows Vista, 7, and 2008 use the Public folder for all users
                sUse = ExpandEnvironmentVariables("%PUBLIC%\RenbeTix\Payroll 2009")
            Else
                'in versions prior to windows vista use the executable directory
                sUse = System.Windows.Forms.Application.StartupPath.Trim
            End If
        End If
        txtJETCommonFolder.Text = sUse

        pnlJETCommonFolder.Size = tbsStore.Size
        pnlJETCommonFolder.Parent = Me
        pnlJETCommonFolder.Location = tbsStore.Location
        pnlJETCommonFolder.Visible = True
        ksWhere = "JETCommonFolder"
        ksJumpTo = "SysCommonData"
    End Sub

    Private Sub Unload_JETCommonFolder()
        mo_Converter.NEW_JETCommonFolder = txtJETCommonFolder.Text.Trim
        pnlJETCommonFolder.Visible = False
    End Sub

    Private Sub btnJETCommonFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJETCommonFolder.Click
        Dim oFolder As New cFolderBrowser

        oFolder.Description = "Select a folder for the data that is common to all companies."
        oFolder.ShowDialog()

        ' Only a non-empty DirectoryPath replaces the text box.
        If oFolder.DirectoryPath <> "" Then
            txtJETCommonFolder.Text = oFolder.DirectoryPath
        End If
    End Sub

    ''' <summary>
    ''' Either offers a choice when the new common file already exists, or copies the old file there
    ''' and prepares it. Next is disabled if the copy or the preparation throws.
    ''' </summary>
    Private Sub Load_JETCopyDatabase()
        Dim sFolder As String
        Dim sVerbiage As String

        Cursor.Current = Cursors.WaitCursor

        lblJETCopyDatabase_Verbiage.Text = "Transferring common data from " & mo_Converter.OLD_Year & " to 2009." & vbCrLf
        lblJETCopyDatabase_Verbiage.Text &= "Please wait one moment..."

        rdoJETCopyDatabase_UseExisting.Visible = False
        rdoJETCopyDatabase_Delete.Visible = False

        pnlJETCopyDatabase.Size = tbsStore.Size
        pnlJETCopyDatabase.Parent = Me
        pnlJETCopyDatabase.Location = tbsStore.Location
        pnlJETCopyDatabase.Visible = True
        ksWhere = "JETCopyDatabase"
        ' Refresh paints the wait message and the panel before the copy blocks the UI thread.
        Me.Refresh()

        ' The new common file always has the fixed name N09.cmn inside the chosen folder. The
        ' Delete case in btnNext_Click removes this same path.
        sFolder = mo_Converter.NEW_JETCommonFolder & "\N09.cmn"

        ' An existing file is never overwritten here. The user chooses to keep or delete it
        ' through the two radios, which btnNext_Click handles.
        If IO.File.Exists(sFolder) Then
            sVerbiage = "An existing common database for RenbeTix Payroll 2009 was found.  What would you like to do?"
            lblJETCopyDatabase_Verbiage.Text = sVerbiage
            rdoJETCopyDatabase_UseExisting.Visible = True
            rdoJETCopyDatabase_Delete.Visible = True
        Else
            Try
                ' The old file is copied, not moved, so the previous installation's data stays in
                ' place.
                IO.File.Copy(mo_Converter.OLD_CommonDataBase, sFolder)
                ' The new folder is persisted and the common connection reset before
                ' Initialize_Common_Database runs, so the session's connection points at the copy
                ' from here on.
                AppSession.mo_Application.Persisted.CommonFolderSelected = True
                AppSession.mo_Application.Persisted.JETCommonFolder = mo_Converter.NEW_JETCommonFolder
                AppSession.mo_Application.SavePersistedData()
                AppSession.mo_Application.SetCmnConnection()

                Initialize_Common_Database()

                sVerbiage = "The new common database has been initialized successfully." & vbCrLf
                sVerbiage &= "Click Next to continue..."
                lblJETCopyDatabase_Verbiage.Text = sVerbiage

                btnNext.Enabled = True

                ' A cUser login is created on the new common connection; TransferICompanyData
                ' later shifts its LastFour history and saves it.
                AppSession.mo_OperatorLogin = New cUser(1, AppSession.mo_Application.Connection)
            Catch oEx As Exception
                ' The exception text is shown on the panel so the user can see why the transfer
                ' stopped.
                lblJETCopyDatabase_Verbiage.Text = "The common database could not be transferred." & vbCrLf & oEx.Message
                btnNext.Enabled = False
            End Try
        End If

        ksJumpTo = "SysCommonData"
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Unload_JETCopyDatabase()
        pnlJETCopyDatabase.Visible = False
    End Sub

    ''' <summary>
    ''' Reads the companies from the new common database, sorts them by list position and fills the
    ''' list box. Any read error is swallowed, which leaves the list empty.
    ''' </summary>
    Private Sub Load_CoList()
        'creates an ArrayList of company files
        Dim oCmd As OleDbCommand
        Dim oDR As OleDbDataReader = Nothing
        Dim oCoList As CompanyEntry
        Dim oAL As ArrayList
        Dim iFreeFileHandle As Integer
        Dim iRecs As Integer
        Dim sUse As String

        iFreeFileHandle = FreeFile()
        oAL = New ArrayList
        iRecs = 0
        sUse = New String(CChar(" "), 128)

        Cursor.Current = Cursors.WaitCursor

        Try
            oCmd = New OleDbCommand
            oCmd.Connection = AppSession.mo_Application.Connection

            ' The shared application connection is opened here and closed both after the read and
            ' in Finally, so it is closed on every path out of the Try.
            oCmd.Connection.Open()
            oCmd.CommandText = "SELECT * FROM aCompany WHERE AddedThisYear = 0"
            oDR = oCmd.ExecuteReader

            Do While oDR.Read
                oCoList = New CompanyEntry
                ' ListPosition is padded to five digits, so 7 becomes "00007" and sorts before 42
                ' ("00042") under CompareTo's string order.
                oCoList.Sort = CStr(CInt(oDR("ListPosition"))).PadLeft(5, "0"c)
                oCoList.Name = CStr(oDR("Name"))
                oCoList.Record = CInt(oDR("Id"))
                ' OldFileSpec is the company's file in the old installation; TransferICompanyData
                ' later copies from this path.
                oCoList.FileSpec = CStr(oDR("OldFileSpec"))
                oAL.Add(oCoList)
            Loop
            oDR.Close()

            oCmd.Connection.Close()

        Catch oEx As Exception
            'ignore the error
        Finally
            If oDR IsNot Nothing AndAlso Not oDR.IsClosed Then oDR.Close()
            If AppSession.mo_Application.Connection.State <> ConnectionState.Closed Then AppSession.mo_Application.Connection.Close()
        End Try

        ' The alternate link group is always shown, so a company file can be named directly even
        ' when the list is empty.
        grpCoListAlt.Visible = True

        ' ArrayList.Sort calls CompanyEntry.CompareTo.
        oAL.Sort()

        ' DisplayMember "Name" makes the list show CompanyEntry.Name while the items stay whole
        ' entries, which Unload_CoList hands to the converter.
        lstCoList.DisplayMember = "Name"
        lstCoList.Items.Clear()

        For Each oCoList In oAL
            lstCoList.Items.Add(oCoList)
        Next

        If lstCoList.Items.Count > 0 Then
            ' The first company is preselected so Next works without a click.
            lstCoList.SelectedIndex = 0
            If lstCoList.Items.Count = 1 Then
                sUse = "One company from " & mo_Converter.OLD_Year & " was found." & vbCrLf & vbCrLf
            Else
                ' Editions without the MultiCompany feature limit the list to a single selection.
                If AppSession.mo_Application.Feature(PF.MultiCompany) Then
                    sUse = CStr(lstCoList.Items.Count) & " companies from " & mo_Converter.OLD_Year & " were found.  Select one or more of the companies to transfer." & vbCrLf & vbCrLf
                Else
                    sUse = CStr(lstCoList.Items.Count) & " companies from " & mo_Converter.OLD_Year & " were found.  Select one and only one of the companies to transfer." & vbCrLf & vbCrLf
                    lstCoList.SelectionMode = SelectionMode.One
                End If
            End If
            sUse &= "Click the Next button to continue."

            lblCoList_Verbiage.Text = sUse
            lnkCoList.Enabled = True
            btnNext.Enabled = True
        Else
            ' With no companies, both Next and select-all are disabled; only the alternate link
            ' remains.
            lnkCoList.Enabled = False
            btnNext.Enabled = False
        End If

        pnlCoList.Size = tbsStore.Size
        pnlCoList.Parent = Me
        pnlCoList.Location = tbsStore.Location
        pnlCoList.Visible = True

        ksWhere = "CoList"
        ksJumpTo = "SysTransferringData"

        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Rebuilds the converter's company list from the selected items, in list order, and points the
    ''' index at the first entry. With nothing selected the index becomes -1.
    ''' </summary>
    Private Sub Unload_CoList()
        Dim oCoList As CompanyEntry

        mo_Converter.CompanyList.Clear()
        For Each oCoList In lstCoList.SelectedItems
            mo_Converter.CompanyList.Add(oCoList)
        Next

        If mo_Converter.CompanyList.Count > 0 Then
            mo_Converter.IndexCurrentCompany = 0
        Else
            mo_Converter.IndexCurrentCompany = -1
        End If
        pnlCoList.Visible = False
    End Sub

    ''' <summary>
    ''' Selects every item in the list.
    ''' </summary>
    Private Sub lnkCoList_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCoList.LinkClicked
        Dim iLoop As Integer
        Dim iBound As Integer

        iBound = lstCoList.Items.Count - 1
        For iLoop = 0 To iBound
            lstCoList.SetSelected(iLoop, True)
        Next
    End Sub

    ''' <summary>
    ''' Fills the per-company setup step from the converter's current entry. When
    ''' GetCurrentCompanyData reports that the index has reached the end, the Done panel is shown
    ''' instead.
    ''' </summary>
    Private Sub Load_CoSetup()
        If GetCurrentCompanyData() Then
            txtJETCoSetup_CoName.Text = mo_Converter.CoName

            lblJETCoSetup_OldFile.Text = mo_Converter.OLD_Year & " Company File:"
            txtJETCoSetup_OldFile.Text = mo_Converter.OLD_JETCoFileSpec

            ' The new name reuses the old base name without apostrophes, with a .D09 extension, in
            ' the new common folder. An old file "Shop's.dat" becomes "<folder>\Shops.D09".
            Dim sUse As String = IO.Path.GetFileNameWithoutExtension(mo_Converter.OLD_JETCoFileSpec).Replace("'", "")
            mo_Converter.NEW_JETCoFileSpec = mo_Converter.NEW_JETCommonFolder & "\" & sUse & ".D09"

            lblJETCoSetup_NewFile.Text = "2009 Company File:"
            txtJETCoSetup_NewFile.Text = mo_Converter.NEW_JETCoFileSpec

            pnlJETCoSetup.Size = tbsStore.Size
            pnlJETCoSetup.Parent = Me
            pnlJETCoSetup.Location = tbsStore.Location
            pnlJETCoSetup.Visible = True

            ksWhere = "JETCoSetup"
        Else
            Load_Done()
        End If
        ksJumpTo = "SysTransferringData"
    End Sub

    Private Sub Unload_JETCoSetup()
        ' The path is read back from the text box, untrimmed, so an edited name replaces the
        ' proposed one.
        mo_Converter.NEW_JETCoFileSpec = txtJETCoSetup_NewFile.Text
        pnlJETCoSetup.Visible = False
    End Sub

    ''' <summary>
    ''' Copies the entry at IndexCurrentCompany into the converter's CoName, ListPosition and
    ''' OLD_JETCoFileSpec and returns True. It returns False once the index equals or passes the
    ''' list size.
    ''' </summary>
    Private Function GetCurrentCompanyData() As Boolean
        Dim oCoList As CompanyEntry

        If mo_Converter.IndexCurrentCompany < mo_Converter.CompanyList.Count Then
            oCoList = CType(mo_Converter.CompanyList(mo_Converter.IndexCurrentCompany), CompanyEntry)
            mo_Converter.CoName = oCoList.Name
            ' Sort holds the padded position text, so CInt turns "00042" back into 42, and the
            ' alternate entry's "10000" gives 10000.
            mo_Converter.ListPosition = CInt(oCoList.Sort)
            mo_Converter.OLD_JETCoFileSpec = oCoList.FileSpec

            GetCurrentCompanyData = True
        Else
            GetCurrentCompanyData = False
        End If
    End Function

    ''' <summary>
    ''' Runs the transfer for the current company with Cancel, Previous and Next disabled, so the
    ''' user cannot leave mid-conversion. The buttons are re-enabled once TransferICompanyData
    ''' returns.
    ''' </summary>
    Private Sub Load_CoConvert()
        btnCancel.Enabled = False
        btnPrevious.Enabled = False
        btnNext.Enabled = False
        lnkCoConvert.Visible = False
        lblCoConvert_Verbiage.Text = ""
        txtCoConvert.Clear()

        pnlCoConvert.Size = tbsStore.Size
        pnlCoConvert.Parent = Me
        pnlCoConvert.Location = tbsStore.Location
        pnlCoConvert.Visible = True

        ksWhere = "CoConvert"

        ' True advances to the next company. False leaves the index unchanged and reloads the
        ' setup step so the same company can be retried, for example under another file name.
        If TransferICompanyData() Then
            mo_Converter.IndexCurrentCompany += 1
        Else
            Load_CoSetup()
        End If

        btnCancel.Enabled = True
        btnPrevious.Enabled = True
        btnNext.Enabled = True
        lnkCoConvert.Visible = True
        lblCoConvert_Verbiage.Text = "Click the Next button to continue..."

        ksJumpTo = "SysTransferringData"
    End Sub

    Private Sub Unload_CoConvert()
        pnlCoConvert.Visible = False
    End Sub

    ''' <summary>
    ''' The Done panel is also shown by Load_CoSetup when no company is left.
    ''' </summary>
    Private Sub Load_Done()
        pnlDone.Size = tbsStore.Size
        pnlDone.Parent = Me
        pnlDone.Location = tbsStore.Location
        pnlDone.Visible = True

        ksWhere = "Done"
    End Sub

    Private Sub Unload_Done()
        pnlDone.Visible = False
    End Sub

    ''' <summary>
    ''' Runs the five common-database conversion steps in a fixed order. Load_JETCopyDatabase calls
    ''' this only after the copy and the connection reset, and an exception from any step reaches
    ''' that caller's Catch.
    ''' </summary>
    Private Sub Initialize_Common_Database()
        clsConNemesis_Common.ApplyOldUpdates()                       'Apply old updates NOT applied to old common database
        clsConNemesis_Common.ApplyNewUpdates()                       'Apply new updates to old common database
        clsConNemesis_Common.ApplyNewChanges()                       'Apply new changes to the old common database
        clsConNemesis_Common.InitialReSet(mo_Converter)              'ReSet the values in the common database.
        clsConNemesis_Common.UpdateStructure()                       'Update the Structure of the old common database
    End Sub

    ''' <summary>
    ''' Copies and converts the company at IndexCurrentCompany. Returns True to move on: after a
    ''' clean transfer, a skip, a failed file copy or a single-company refusal. Returns False to
    ''' stay on this company: after a transfer that finished with errors, a request for another file
    ''' name, or an existing file that could not be deleted.
    ''' </summary>
    Private Function TransferICompanyData() As Boolean
        Dim oCo As CompanyEntry = CType(mo_Converter.CompanyList(mo_Converter.IndexCurrentCompany), CompanyEntry)
        Dim oCmd As OleDbCommand
        Dim bReturnValue As Boolean
        Dim bCopyIt As Boolean
        Dim bProceed As Boolean
        Dim bCompanyTransferred As Boolean
        Dim iResult As Integer
        Dim oConversionStatus As PS
        Dim sUse As String
        Dim sVersion As String

        bProceed = True
        txtCoConvert.Text = "Transfering: " & mo_Converter.CoName & "..." & vbCrLf
        ' DoEvents lets the log line paint before the blocking work starts.
        Application.DoEvents()

        ' Editions without MultiCompany allow a transfer only when no company exists yet or when
        ' the target file already belongs to a current company.
        If Not AppSession.mo_Application.Feature(PF.MultiCompany) Then
            If AppSession.mo_Application.GetCompanyCount() > 0 Then
                oCmd = New OleDbCommand
                oCmd.Connection = AppSession.mo_Application.Connection
                oCmd.Connection.Open()
                ' Counts current companies already registered at the new file path; a count of 0
                ' means the existing company is a different one.
                oCmd.CommandText = "SELECT COUNT(*) FROM aCompany WHERE FileSpec = ? AND Status = " & CStr(CInt(PS.Current))
                oCmd.Parameters.AddWithValue("@FileSpec", mo_Converter.NEW_JETCoFileSpec)

                iResult = CInt(oCmd.ExecuteScalar)
                oCmd.Connection.Close()
                If iResult = 0 Then
                    sUse = "This edition of " & AppSession.mo_Application.Name & " does not support multiple companies."
                    sUse &= " A company already exists, and you are attempting to transfer data from a different company."
                    sUse &= " You must delete the current company before you can transfer any more data."
                    MessageBox.Show(sUse, "Multiple Companies Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Returning True makes the caller advance past this company without converting
                    ' it.
                    TransferICompanyData = True
                    Exit Function
                End If
            End If
        End If

        ' The loop repeats only while bProceed stays True. That happens after the user agrees to
        ' overwrite and the file is deleted, or after the common database update fails; in that
        ' case the next pass finds the just-copied file and asks about overwriting.
        Do While bProceed
            If Not IO.File.Exists(mo_Converter.NEW_JETCoFileSpec) Then
                Try
                    ' If this copy throws, the outer Catch reports it, returns True and skips the
                    ' company.
                    IO.File.Copy(mo_Converter.OLD_JETCoFileSpec, mo_Converter.NEW_JETCoFileSpec)

                    ' The copied file is opened as the session's company, and the operator's
                    ' company command and program are set, so the conversion classes called below
                    ' work on this copy.
                    AppSession.mo_Company = New CompanyData(AppSession.mo_Application.Connection)
                    AppSession.mo_Company.OpenFile(mo_Converter.NEW_JETCoFileSpec)
                    AppSession.mo_Operator.Co = New cCo
                    AppSession.mo_Operator.Co.Cmd = AppSession.mo_Company.Command
                    AppSession.mo_Operator.Pg = AppSession.mo_Application

                    Try
                        ' Modify aCompany in common database
                        AppSession.mo_Application.Connection.Open()
                        oCmd = New OleDbCommand
                        oCmd.Connection = AppSession.mo_Application.Connection
                        ' Repoints the company's aCompany row at the new file path.
                        oCmd.CommandText = "UPDATE aCompany SET FileSpec = ? WHERE Id = " & CStr(oCo.Record)
                        oCmd.Parameters.AddWithValue("@FileSpec", mo_Converter.NEW_JETCoFileSpec)
                        oCmd.ExecuteNonQuery()
                        oCmd.Parameters.Clear()

                        ' Copies the company's own Identification/Status setting, which defaults
                        ' to Current, into the aCompany Status column.
                        oConversionStatus = CType(CInt(AppSession.mo_Company.GetSetting("Identification", "Status", CStr(CInt(PS.Current)))), PS)
                        oCmd.CommandText = "UPDATE aCompany SET Status = '" & CStr(CInt(oConversionStatus)) & "' WHERE Id = " & CStr(oCo.Record)
                        oCmd.ExecuteNonQuery()

                        'mark the company database to be compacted
                        oCmd.CommandText = "UPDATE aCompany Set Compact = 1 WHERE Id = " & CStr(oCo.Record)
                        oCmd.ExecuteNonQuery()

                        ' On success the loop ends and the conversion below runs.
                        bCopyIt = True
                        bProceed = False
                        bReturnValue = True
                    Catch oEx As Exception
                        sUse = "Unable to update the common database for '" & mo_Converter.CoName & "'."
                        MessageBox.Show(sUse, "Can't Update", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' On failure bProceed stays True, so the loop runs again.
                        bCopyIt = False
                        bProceed = True
                        bReturnValue = False
                    Finally
                        If AppSession.mo_Application.Connection.State <> ConnectionState.Closed Then AppSession.mo_Application.Connection.Close()
                    End Try
                Catch oEx As Exception
                    sUse = "Unable to create the database for '" & mo_Converter.CoName & "'."
                    MessageBox.Show(sUse, "No Database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    bCopyIt = False
                    bReturnValue = True
                    bProceed = False
                End Try
            Else
                sUse = "A database with the file name: " & mo_Converter.NEW_JETCoFileSpec & " already exists." & vbCrLf & vbCrLf
                sUse &= "Do you want to overwrite the current file with data for '" & mo_Converter.CoName & "'?"
                ' Yes deletes the existing file and loops back to copy. A failed delete returns
                ' False, which keeps this company on screen.
                If MessageBox.Show(sUse, "Database Already Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    Try
                        IO.File.Delete(mo_Converter.NEW_JETCoFileSpec)
                    Catch oEx As Exception
                        MessageBox.Show("Unable to delete the existing file", "Database Already Exists", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End Try
                    bProceed = True
                Else
                    sUse = "If you want to enter a different file name for this company then click 'Yes'.  If you just want to skip this company then click 'No'."
                    ' On this second question, Yes returns False so Load_CoConvert reopens the
                    ' setup step for a new file name. No returns True, skips the company and logs
                    ' the interruption.
                    If MessageBox.Show(sUse, "Database Already Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                        bCopyIt = False
                        bReturnValue = False
                        bProceed = False
                    Else
                        bCopyIt = False
                        bReturnValue = True
                        bProceed = False
                        txtCoConvert.Text = txtCoConvert.Text & "Conversion Interupted" & vbCrLf
                    End If
                End If
            End If
        Loop

        ' Any step below that fails sets bCompanyTransferred to True, which selects the
        ' NOT-successful outcome at the end.
        If bCopyIt Then
            bCompanyTransferred = False
            txtCoConvert.Text &= vbCrLf
            Cursor.Current = Cursors.WaitCursor

            ' The conversion steps run in order on the opened copy. Only the deduction update has
            ' its own Try here, so an exception from the other steps leaves this function.
            clsConNemesis_Company.ApplyVersionUpdates()
            clsConNemesis_Company.TransferCompanyData()
            Update_Conversion_Status("Updates Applied.")
            Application.DoEvents()

            clsConNemesis_Company.Notes(mo_Converter)           'Process Company Notes
            Update_Conversion_Status("Company Notes Processed.")
            Application.DoEvents()

            Try
                clsConUpdate.UpdateDeductions()                 'Update company deductions
                Update_Conversion_Status("Company Data Updated")
            Catch oEx As Exception
                Update_Conversion_Status("Company Data NOT Updated!")
                bCompanyTransferred = True
            End Try
            Application.DoEvents()

            ' The flag is cleared here and checked after both the employee pass and the recipient
            ' pass.
            mbSetupsFailed = False
            ProcessEmployeeSetups()                             'Process Employee Setups
            Application.DoEvents()

            Cursor.Current = Cursors.WaitCursor
            ProcessRecipientSetups()                            'Process Recipient Setups
            If mbSetupsFailed Then bCompanyTransferred = True
            Application.DoEvents()

            Cursor.Current = Cursors.WaitCursor
            clsConUpdate.RpSetting()                            'update report settings
            ' PurgeData reports "OK!" on success. Any other text counts as a failure and is
            ' written to the log.
            sUse = clsConNemesis_Company.PurgeData()            'Clear Non-Compliant Data
            If sUse <> "OK!" Then bCompanyTransferred = True
            Update_Conversion_Status("Data Cleared: " & sUse)
            clsConNemesis_Company.UpdateStructure()             'Update the structure of the company database
            Update_Conversion_Status("Structure Updated.")
            clsConNemesis_Company.FinalSettings()               'make the major version numbers the same
            ' After FinalSettings, the company's Identification/Version setting must equal the
            ' application version; otherwise the transfer counts as failed.
            sVersion = AppSession.mo_Company.GetSetting("Identification", "Version", "")
            If sVersion = AppSession.mo_Application.Version Then
                Update_Conversion_Status("Settings Finalized.")
            Else
                Update_Conversion_Status("Settings NOT Finalized!")
                bCompanyTransferred = True
            End If

            ' An entry added through the alternate link has the name "Undetermined". It takes the
            ' name from the opened company file and is registered in the common database.
            If mo_Converter.CoName = "Undetermined" Then
                mo_Converter.CoName = AppSession.mo_Company.Name
                sUse = CompanyData.ReadRemoteGuid(mo_Converter.NEW_JETCoFileSpec)
                CompanyData.SaveCompany(mo_Converter.CoName, mo_Converter.NEW_JETCoFileSpec, mo_Converter.ListPosition, sUse, AppSession.mo_Application.Connection)
                ' Opening the file again reads the Id the company was just registered under.
                AppSession.mo_Company.Close()
                AppSession.mo_Company.OpenFile(mo_Converter.NEW_JETCoFileSpec)
            End If

            ' Shifts the recent-company history down one slot and puts this company's Id in slot
            ' 0. With slots A, B, C, D and new Id X the result is X, A, B, C, so the oldest entry
            ' drops off.
            AppSession.mo_OperatorLogin.LastFour3 = AppSession.mo_OperatorLogin.LastFour2
            AppSession.mo_OperatorLogin.LastFour2 = AppSession.mo_OperatorLogin.LastFour1
            AppSession.mo_OperatorLogin.LastFour1 = AppSession.mo_OperatorLogin.LastFour0
            AppSession.mo_OperatorLogin.LastFour0 = AppSession.mo_Company.Id
            AppSession.mo_OperatorLogin.Save(AppSession.mo_Application.Connection)

            If bCompanyTransferred Then
                Update_Conversion_Status("Company Data Transfer was NOT successful!")
            Else
                Update_Conversion_Status("Company Data Transfer Complete.")
            End If
            Cursor.Current = Cursors.Default

            ' A failed transfer is reported in a message box and returns False, so Load_CoConvert
            ' reopens the setup step for this company.
            If bCompanyTransferred Then
                MessageBox.Show("The data transfer for this company was NOT completed successfully!", "Data Transfer Unsuccessful", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                TransferICompanyData = False
            Else
                TransferICompanyData = True
            End If
        Else
            ' No conversion ran, so the result set inside the loop decides whether the caller
            ' advances.
            TransferICompanyData = bReturnValue
        End If
    End Function

    ''' <summary>
    ''' Appends one log line, moves the caret to the end and scrolls to it, then yields so the text
    ''' paints. The wait cursor is set again afterwards because processing messages can restore the
    ''' default cursor.
    ''' </summary>
    Private Sub Update_Conversion_Status(ByVal psText As String)
        txtCoConvert.Text &= psText & vbCrLf
        txtCoConvert.SelectionStart = txtCoConvert.Text.Length
        txtCoConvert.ScrollToCaret()
        txtCoConvert.Focus()
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Reads every employee row from the company file. For each row it decides, from the old status
    ''' and the Inactive and Archive choices, whether to keep it and with which status, then adjusts
    ''' and saves the employee. A failed query or row sets mbSetupsFailed; a failed row does not
    ''' stop the loop.
    ''' </summary>
    Private Sub ProcessEmployeeSetups()
        Dim oCmd As OleDbCommand
        Dim oDA As OleDbDataAdapter
        Dim oEmDef As frmWizardEmInactive
        Dim oDT As DataTable = Nothing
        Dim oDR As DataRow
        Dim oEmp As Employee
        Dim sEmpName As String
        Dim iEmID As Integer
        Dim iEmCount As Integer
        Dim iTextLen As Integer
        Dim oConversionStatus As PS
        Dim bCopyIt As Boolean

        txtCoConvert.Text &= "Processing Employees: "
        ' The text length after the label marks where the running count starts, so each row
        ' replaces the previous number instead of appending. After three rows the line reads
        ' "Processing Employees: 3".
        iTextLen = txtCoConvert.Text.Length

        Try
            oCmd = New OleDbCommand
            oCmd.Connection = AppSession.mo_Company.Connection
            oCmd.CommandText = "SELECT Id, Status, FirstName, MiddleName, LastName FROM aEm"

            oDA = New OleDbDataAdapter(oCmd)
            oDT = New DataTable
            oDA.Fill(oDT)
        Catch
            ' A failed read is recorded in the shared flag.
            mbSetupsFailed = True
        End Try

        For Each oDR In oDT.Rows
            Try
                iEmID = CInt(oDR("Id"))
                sEmpName = FormatName(PN.MiFmLFm_FL, CStr(oDR("FirstName")).Trim, CStr(oDR("MiddleName")).Trim, CStr(oDR("LastName")).Trim, "", "")
                oEmp = New Employee(iEmID, True)

                ' Current rows are always kept as Current. Rows with any status other than
                ' Current, Inactive or Archive are also kept, as Current.
                Select Case CInt(oDR("Status"))
                    Case PS.Current
                        'Add as a current
                        bCopyIt = True
                        oConversionStatus = PS.Current
                    Case PS.Inactive
                        'Inactive
                        Select Case mo_Converter.Inactive
                            Case SEnums.ppInactive.CopyActive
                                'Copy as Active
                                bCopyIt = True
                                oConversionStatus = PS.Current
                            Case SEnums.ppInactive.CopyArchive
                                'Copy as Archive
                                bCopyIt = True
                                oConversionStatus = PS.Archive
                            Case SEnums.ppInactive.CopyInactive
                                'Copy as Inactive
                                bCopyIt = True
                                oConversionStatus = PS.Inactive
                            Case SEnums.ppInactive.DontCopy
                                'Don't Copy
                                bCopyIt = False
                                oConversionStatus = PS.OutOfBusiness
                            Case SEnums.ppInactive.StopAndAsk
                                'Ask
                                oEmDef = New frmWizardEmInactive(PS.Inactive, sEmpName, PG.Employee)
                                ' The per-row dialog result maps to a status: OK gives Current,
                                ' Retry gives Inactive, Abort gives Archive, Cancel drops the row,
                                ' and any other result keeps the row as Inactive.
                                Select Case oEmDef.ShowDialog(Me)
                                    Case DialogResult.OK
                                        'active status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Current
                                    Case DialogResult.Retry
                                        'inactive status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Inactive
                                    Case DialogResult.Abort
                                        'archive status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Archive
                                    Case DialogResult.Cancel
                                        'quit clicked
                                        bCopyIt = False
                                        oConversionStatus = PS.OutOfBusiness
                                    Case Else
                                        'they used a keyboard close keystroke - same as inactive
                                        bCopyIt = True
                                        oConversionStatus = PS.Inactive
                                End Select
                        End Select
                    Case PS.Archive
                        'Archive
                        Select Case mo_Converter.Archive
                            Case SEnums.ppInactive.CopyActive
                                'Copy as Active
                                bCopyIt = True
                                oConversionStatus = PS.Current
                            Case SEnums.ppInactive.CopyArchive
                                'Copy as Archive
                                bCopyIt = True
                                oConversionStatus = PS.Archive
                            Case SEnums.ppInactive.DontCopy
                                'Don't Copy
                                bCopyIt = False
                                oConversionStatus = PS.OutOfBusiness
                            Case SEnums.ppInactive.CopyInactive
                                'Copy as Inactive
                                bCopyIt = True
                                oConversionStatus = PS.Inactive
                            Case SEnums.ppInactive.StopAndAsk
                                'Ask
                                oEmDef = New frmWizardEmInactive(PS.Archive, sEmpName, PG.Employee)
                                Select Case oEmDef.ShowDialog(Me)
                                    Case DialogResult.OK
                                        'active status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Current
                                    Case DialogResult.Retry
                                        'inactive status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Inactive
                                    Case DialogResult.Abort
                                        'archive status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Archive
                                    Case DialogResult.Cancel
                                        'quit clicked
                                        bCopyIt = False
                                        oConversionStatus = PS.OutOfBusiness
                                    Case Else
                                        'they used a keyboard close keystroke - same as inactive
                                        bCopyIt = True
                                        oConversionStatus = PS.Inactive
                                End Select
                        End Select
                    Case Else
                        'Copy as active - in the new program
                        bCopyIt = True
                        oConversionStatus = PS.Current
                End Select
                ' The dialog is disposed once its answer has been read.
                If oEmDef IsNot Nothing Then
                    oEmDef.Dispose()
                    oEmDef = Nothing
                End If

                iEmCount += 1
                ' Kept rows have their accruals rolled over and deduction cutoffs applied, and
                ' MonthlyEmployment is set to a fixed value, before their notes are handled.
                If bCopyIt Then
                    clsConNemesis_Employee.RollOverAccruals(oEmp)
                    clsConNemesis_Employee.ApplyDeductionCutoffs(oEmp)

                    oEmp.MonthlyEmployment = "FFFF"

                    'set select employee notes to ""
                    If mo_Converter.EmNotes = SEnums.ppNotes.StopAndAsk Then
                        ' StopAndAsk asks for each employee and clears the notes only on No.
                        ' DontCopy clears them without asking, and Copy leaves them unchanged.
                        If MessageBox.Show("Do you want to transfer the notes for " & sEmpName, "Transfer Notes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            oEmp.Notes = ""
                        End If
                    ElseIf mo_Converter.EmNotes = SEnums.ppNotes.DontCopy Then
                        oEmp.Notes = ""
                    End If
                End If
                ' Every row is saved, including dropped rows, which get OutOfBusiness status
                ' instead of being deleted.
                oEmp.Status = oConversionStatus
                oEmp.Save()

                txtCoConvert.Text = txtCoConvert.Text.Substring(0, iTextLen) & CStr(iEmCount)
                txtCoConvert.SelectionStart = txtCoConvert.Text.Length
                txtCoConvert.Focus()
                Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor
            Catch oEx As Exception
                'go on to the next one
                mbSetupsFailed = True
            End Try
        Next

        txtCoConvert.Text &= vbCrLf
    End Sub

    ''' <summary>
    ''' Applies the same selection as ProcessEmployeeSetups to recipient rows in aRc. Recipients use
    ''' the same Inactive, Archive and EmNotes choices, get tax cutoffs instead of accrual and
    ''' deduction handling, and share mbSetupsFailed.
    ''' </summary>
    Private Sub ProcessRecipientSetups()
        Dim oCmd As OleDbCommand
        Dim oDA As OleDbDataAdapter
        Dim oRcDef As frmWizardEmInactive
        Dim oDT As DataTable = Nothing
        Dim oDR As DataRow
        Dim oRecipient As Recipient
        Dim sEmpName As String
        Dim iRcID As Integer
        Dim iRcCount As Integer
        Dim iTextLen As Integer
        Dim oConversionStatus As PS
        Dim bCopyIt As Boolean

        txtCoConvert.Text &= "Processing Recipients: "
        ' The count after the label is replaced in place for each row, as in the employee pass.
        iTextLen = txtCoConvert.Text.Length

        Try
            oCmd = New OleDbCommand
            oCmd.Connection = AppSession.mo_Company.Connection
            oCmd.CommandText = "SELECT Id, Status, FirstName, MiddleName, LastName FROM aRc"

            oDA = New OleDbDataAdapter(oCmd)
            oDT = New DataTable
            oDA.Fill(oDT)
        Catch
            mbSetupsFailed = True
        End Try

        For Each oDR In oDT.Rows
            Try
                iRcID = CInt(oDR("Id"))
                sEmpName = FormatName(PN.MiFmLFm_FL, CStr(oDR("FirstName")).Trim, CStr(oDR("MiddleName")).Trim, CStr(oDR("LastName")).Trim, "", "")
                oRecipient = New Recipient(iRcID)

                Select Case CInt(oDR("Status"))
                    Case PS.Current
                        'Add as a current
                        bCopyIt = True
                        oConversionStatus = PS.Current
                    Case PS.Inactive
                        'Inactive
                        Select Case mo_Converter.Inactive
                            Case SEnums.ppInactive.CopyActive
                                'Copy as Active
                                bCopyIt = True
                                oConversionStatus = PS.Current
                            Case SEnums.ppInactive.CopyArchive
                                'Copy as Archive
                                bCopyIt = True
                                oConversionStatus = PS.Archive
                            Case SEnums.ppInactive.CopyInactive
                                'Copy as Inactive
                                bCopyIt = True
                                oConversionStatus = PS.Inactive
                            Case SEnums.ppInactive.DontCopy
                                'Don't Copy
                                bCopyIt = False
                                oConversionStatus = PS.OutOfBusiness
                            Case SEnums.ppInactive.StopAndAsk
                                'Ask
                                oRcDef = New frmWizardEmInactive(PS.Inactive, sEmpName, PG.Recipent)
                                Select Case oRcDef.ShowDialog(Me)
                                    Case DialogResult.OK
                                        'active status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Current
                                    Case DialogResult.Retry
                                        'inactive status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Inactive
                                    Case DialogResult.Abort
                                        'archive status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Archive
                                    Case DialogResult.Cancel
                                        'quit clicked
                                        bCopyIt = False
                                        oConversionStatus = PS.OutOfBusiness
                                    Case Else
                                        'they used a keyboard close keystroke - same as inactive
                                        bCopyIt = True
                                        oConversionStatus = PS.Inactive
                                End Select
                        End Select
                    Case PS.Archive
                        'Archive
                        Select Case mo_Converter.Archive
                            Case SEnums.ppInactive.CopyActive
                                'Copy as Active
                                bCopyIt = True
                                oConversionStatus = PS.Current
                            Case SEnums.ppInactive.CopyArchive
                                'Copy as Archive
                                bCopyIt = True
                                oConversionStatus = PS.Archive
                            Case SEnums.ppInactive.DontCopy
                                'Don't Copy
                                bCopyIt = False
                                oConversionStatus = PS.OutOfBusiness
                            Case SEnums.ppInactive.CopyInactive
                                'Copy as Inactive
                                bCopyIt = True
                                oConversionStatus = PS.Inactive
                            Case SEnums.ppInactive.StopAndAsk
                                'Ask
                                oRcDef = New frmWizardEmInactive(PS.Archive, sEmpName, PG.Recipent)
                                ' Uses the same dialog and result mapping as for employees, opened
                                ' with PG.Recipent.
                                Select Case oRcDef.ShowDialog(Me)
                                    Case DialogResult.OK
                                        'active status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Current
                                    Case DialogResult.Retry
                                        'inactive status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Inactive
                                    Case DialogResult.Abort
                                        'archive status selected
                                        bCopyIt = True
                                        oConversionStatus = PS.Archive
                                    Case DialogResult.Cancel
                                        'quit clicked
                                        bCopyIt = False
                                        oConversionStatus = PS.OutOfBusiness
                                    Case Else
                                        'they used a keyboard close keystroke - same as inactive
                                        bCopyIt = True
                                        oConversionStatus = PS.Inactive
                                End Select
                        End Select
                    Case Else
                        'Copy as active - in the new program
                        bCopyIt = True
                        oConversionStatus = PS.Current
                End Select
                If oRcDef IsNot Nothing Then
                    oRcDef.Dispose()
                    oRcDef = Nothing
                End If

                iRcCount += 1
                If bCopyIt Then
                    clsConNemesis_Employee.ApplyTaxCutoffs(oRecipient)

                    'set select recipient notes to ""
                    If mo_Converter.EmNotes = SEnums.ppNotes.StopAndAsk Then
                        If MessageBox.Show("Do you want to transfer the notes for " & sEmpName, "Transfer Notes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            oRecipient.Notes = ""
                        End If
                    ElseIf mo_Converter.EmNotes = SEnums.ppNotes.DontCopy Then
                        oRecipient.Notes = ""
                    End If
                End If
                ' Dropped recipients are still saved, with OutOfBusiness status.
                oRecipient.Status = oConversionStatus
                oRecipient.Save()

                txtCoConvert.Text = txtCoConvert.Text.Substring(0, iTextLen) & CStr(iRcCount)
                txtCoConvert.SelectionStart = txtCoConvert.Text.Length
                txtCoConvert.Focus()
                Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor
            Catch oEx As Exception
                'go on to the next one
                mbSetupsFailed = True
            End Try
        Next

        txtCoConvert.Text &= vbCrLf
    End Sub

    ''' <summary>
    ''' Writes progress from the company object's WayPoint event into the log. Number 1 restarts the
    ''' log with a header, number 74 appends the creation message, and any other number appends a
    ''' dot.
    ''' </summary>
    Private Sub mo_DBCompany_WayPoint(ByVal piNumber As Integer) Handles mo_DBCompany.WayPoint
        Select Case piNumber
            Case 1
                'Return From Module
                txtCoConvert.Text = "Company: " & mo_Converter.CoName & vbCrLf
                txtCoConvert.Text = txtCoConvert.Text & "Creating new database"
            Case 74
                'Create New Database
                txtCoConvert.Text = txtCoConvert.Text & vbCrLf & "New database created and initialized successfully." & vbCrLf
            Case Else
                'Normal
                txtCoConvert.Text = txtCoConvert.Text & "."
        End Select

        ' Refresh repaints at once because the event arrives during blocking work.
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Prints the conversion log. After the user confirms a printer, a new PrintDocument is
    ''' created, and Print raises PrintDoc_PrintPage through the WithEvents field.
    ''' </summary>
    Private Sub lnkCoConvert_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCoConvert.LinkClicked
        Dim oPSs As New PrinterSettings()
        Dim oPDg As New PrintDialog
        oPDg.PrinterSettings = oPSs
        If oPDg.ShowDialog() = DialogResult.OK Then
            mo_Doc = New PrintDocument
            mo_Doc.PrinterSettings = oPDg.PrinterSettings
            mo_Doc.Print()
        End If
    End Sub

    ''' <summary>
    ''' Draws the whole log as one string at (10, 10) in 10-point Arial. Setting HasMorePages to
    ''' False ends the job after this single page.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mo_Doc.PrintPage
        Dim e_Font As New Font("Arial", 10, FontStyle.Regular)
        Dim o_Brush As New SolidBrush(Color.Black)

        Dim sString As String = txtCoConvert.Text

        e.Graphics.DrawString(sString, e_Font, o_Brush, 1 * 10, 1 * 10)
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Marks the request handled and opens the help topic named by ksJumpTo, so help follows
    ''' whichever step set that field last.
    ''' </summary>
    Private Sub frmDataTransferWizard_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelpTopic(CType(AppSession.mo_MainForm, Form), ksJumpTo)
    End Sub

    ''' <summary>
    ''' Lets the user name one old company file directly. The converter's list is replaced by a
    ''' single entry with the name "Undetermined", Record 0 and sort "10000", and the setup step is
    ''' shown at once.
    ''' </summary>
    Private Sub lnkCoListAlt_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCoListAlt.LinkClicked
        Dim oFrm As frmWizardFileName
        Dim oCoList As CompanyEntry

        ' The file name dialog receives the two-digit previous year.
        oFrm = New frmWizardFileName(mo_Converter.OLD_Year2)
        If oFrm.ShowDialog = DialogResult.OK Then
            mo_Converter.CompanyList.Clear()
            oCoList = New CompanyEntry
            oCoList.FileSpec = oFrm.txtFileName.Text
            oCoList.Name = "Undetermined"
            oCoList.Record = 0
            oCoList.Sort = "10000"
            mo_Converter.CompanyList.Add(oCoList)
            If mo_Converter.CompanyList.Count > 0 Then
                mo_Converter.IndexCurrentCompany = 0
            Else
                mo_Converter.IndexCurrentCompany = -1
            End If
            ' The list panel is hidden directly rather than through Unload_CoList, which would
            ' rebuild CompanyList from the list box selection and discard this entry.
            pnlCoList.Visible = False

            Load_CoSetup()
            btnNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens a file dialog seeded with the current path. Only an OK result replaces the text box,
    ''' and any exception is ignored so the step stays usable.
    ''' </summary>
    Private Sub btnOldCommonDatabase_JETFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOldCommonDatabase_JETFile.Click
        Dim openFileDialog1 As OpenFileDialog = Nothing

        Try
            'file dialog box.
            openFileDialog1 = New OpenFileDialog
            openFileDialog1.Title = "Common Database"
            openFileDialog1.InitialDirectory = mo_Converter.OLD_CommonDataBase
            openFileDialog1.Filter = "RenbeTix Database (*.cmn)|*.cmn|All Files (*.*)|*.*"
            openFileDialog1.FilterIndex = 0
            openFileDialog1.DefaultExt = "cmn"
            openFileDialog1.FileName = txtOldCommonDatabase_JETFile.Text

            'show the dialog box.
            If openFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtOldCommonDatabase_JETFile.Text = openFileDialog1.FileName
            End If
        Catch
            'do nothing
        Finally
            openFileDialog1 = Nothing
        End Try
    End Sub
End Class
End Namespace
