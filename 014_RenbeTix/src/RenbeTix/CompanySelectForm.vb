' Lets the user pick, reorder, open, edit, register and browse to company data files from a list
' held in the program database's aCompany table. The list is filled from active aCompany rows,
' sorted by name or by a stored ListPosition. Any manual order is written back to ListPosition
' when a company is opened. Most other buttons push this form onto the shared FormStack before
' showing another form. The blnStartup flag makes fillList do nothing until Load has finished
' restoring the sort setting, so the list is first filled when the form becomes visible.
Imports System.Data.OleDb

Imports RenbeTix.Support
Imports RenbeTix.Company
Imports RenbeTix.Controls

Namespace RenbeTix
Public Class CompanySelectForm

#Region "Constructor"
    'Load previous form's settings...
    Dim blnStartup As Boolean
    Private Shared s_defInstance As CompanySelectForm
    ''' <summary>
    ''' Lazily creates the shared instance, and creates a new one again once the previous instance
    ''' has been disposed. The flag around the constructor call tells New that it is being built for
    ''' this property.
    ''' </summary>
    Public Shared Property DefInstance() As CompanySelectForm
        Get
            If s_defInstance Is Nothing OrElse s_defInstance.IsDisposed Then
                m_bInitializingDefInstance = True
                s_defInstance = New CompanySelectForm
                m_bInitializingDefInstance = False
            End If
            Return s_defInstance
        End Get
        Set(ByVal value As CompanySelectForm)
            s_defInstance = value
        End Set
    End Property
    Private Shared m_bInitializingDefInstance As Boolean
    ''' <summary>
    ''' Builds the form, registers it as the default instance when appropriate, and makes it a child
    ''' of the application's main MDI form.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Save app-level default form instance if needed...
        If s_defInstance Is Nothing Then
            ' When the instance is being built for DefInstance, record it here so the property and
            ' the constructor agree on the same object.
            If m_bInitializingDefInstance Then
                s_defInstance = Me
            Else
                ' Outside DefInstance, the first instance counts as the default only when this
                ' form's type declares the assembly's entry point. Any reflection error, such as
                ' an assembly with no entry point, is swallowed and the default stays unset.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        s_defInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        MdiParent = Reports.AppState.MainForm
    End Sub
#End Region

#Region "Form Control Processing"
    Private Sub CompanySelectForm_Load(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                                  Handles MyBase.Load
        blnStartup = False
        ' Restores the saved sort choice, defaulting to "True". This also fires CheckedChanged,
        ' which sets the up/down button state, but its fillList call is skipped because blnStartup
        ' is still False.
        SortCheckBox.Checked = _
            CBool(Reports.AppState.Program.GetSetting( _
                "Program", _
                "Company Sort", _
                "True"))
        blnStartup = True
        btnAdd.Enabled = Reports.AppState.User.Setting_AddCompany
        btnArchive.Visible = Reports.AppState.Program.Feature(cEnum.ProgramFeature.pgArchive)
        btnLabels.Visible = Reports.AppState.Program.Feature(cEnum.ProgramFeature.pgLabels)
        ' Closes the gaps left by hidden optional buttons, using a 44-pixel step. For example, if
        ' only Labels is shown, it moves into Archive's slot and Help goes 44 below it. If both
        ' are shown, the designer layout is kept.
        If btnArchive.Visible = True And btnLabels.Visible = False Then
            btnHelp.Top = btnArchive.Top + 44
        ElseIf btnArchive.Visible = False And btnLabels.Visible = True Then
            btnLabels.Top = btnArchive.Top
            btnHelp.Top = btnLabels.Top + 44
        ElseIf btnArchive.Visible = False And btnLabels.Visible = False Then
            btnHelp.Top = btnBrowse.Top + 44
        End If
    End Sub
    Private Sub CompanySelectForm_VisibleChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                            Handles MyBase.VisibleChanged
        ' Runs on every show, so the list is refreshed with any companies added or changed by the
        ' forms opened from here.
        btnTech.Visible = Reports.AppState.Program.TechSupport
        If Me.Visible Then fillList()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CompanyList.SelectedIndex > -1 Then
            Dim oListItem As cListItem = CType(CompanyList.SelectedItem, cListItem)
            ' The selected item's key identifies the company to open. The result decides whether
            ' the form closes, stays open (ccInitialized) or offers to drop a missing file.
            Dim iResult As cEnum.OpenCoResults = clsCMain.OpenCompany(cEnum.OpenCoCaller.ccoSelOK, 0, oListItem.Key)
            Select Case iResult
                Case cEnum.OpenCoResults.ccPgFound
                    clsPMain.Init()
                    Reports.AppState.Program.Connection.Open()
                    Dim i As Integer
                    ' Stores each item's current index as its ListPosition, so a manually arranged
                    ' order comes back when sorting is off.
                    For i = 0 To CompanyList.Items.Count - 1
                        Dim oCommand As New OleDbCommand
                        oCommand.Connection = Reports.AppState.Program.Connection
                        oCommand.CommandText = "UPDATE aCompany SET ListPosition = " & CStr(i) & " WHERE Id =" & CStr(CType(CompanyList.Items(i), cListItem).Id)
                        oCommand.ExecuteNonQuery()
                    Next
                    Reports.AppState.Program.Connection.Close()
                    SaveSettings()
                    MyBase.Close()
                Case cEnum.OpenCoResults.ccDefault
                    SaveSettings()
                    MyBase.Close()
                Case cEnum.OpenCoResults.ccInitialized
                Case cEnum.OpenCoResults.ccNoPgFile
                    If MessageBox.Show("The company could not be opened. Do you want to remove it from the list?", _
                                        "No Company File", _
                                        MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question) = _
                                            DialogResult.Yes Then
                        Reports.CompanyData.RemoveCompany(oListItem.Key, Reports.AppState.Program.Connection)
                        fillList()
                    End If
                    ' The form closes whether or not the user chose to remove the entry.
                    MyBase.Close()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Persists the sort choice and the current list order. It opens and closes the shared program
    ''' connection itself, so callers must not leave that connection open. Example: the company
    ''' shown third gets ListPosition = 2.
    ''' </summary>
    Private Sub SaveSettings()
        Reports.AppState.Program.SaveSetting("Program", "Company Sort", CStr(SortCheckBox.Checked))
        Reports.AppState.Program.Connection.Open()
        Dim oCommand As New OleDbCommand
        oCommand.Connection = Reports.AppState.Program.Connection
        Dim i As Integer
        For i = 0 To CompanyList.Items.Count - 1
            oCommand.CommandText = "UPDATE aCompany SET ListPosition = " & CStr(i) & " WHERE Id =" & CStr(CType(CompanyList.Items(i), cListItem).Id)
            oCommand.ExecuteNonQuery()
        Next
        Reports.AppState.Program.Connection.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        MyBase.Close()
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Adding a company from admin mode first switches the program to edit mode.
        If Reports.AppState.Program.ProgramMode = cEnum.ProgramMode.pmAdmin Then clsPMain.SetProgramMode( _
                cEnum.ProgramMode.pmEdit, False)
        Reports.AppState.FormStack.Push(Me)
        clsPMain.AddCompany()
    End Sub
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Reports.AppState.FormStack.Push(Me)
        Dim oFrm As New frmCoFind
        oFrm.Show()
    End Sub
    ''' <summary>
    ''' Also handles double-clicks on the list. The list always has a selection when it has items,
    ''' because fillList falls back to index 0, so SelectedItem is safe to cast here.
    ''' </summary>
    Private Sub btnMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMod.Click, CompanyList.DoubleClick
        If CompanyList.Items.Count > 0 Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Moves focus off the list before the open starts.
            btnMod.Focus()
            Dim iResult As cEnum.OpenCoResults
            Dim sKey As String = CType(CompanyList.SelectedItem, cListItem).Key
            iResult = clsCMain.OpenCompany(cEnum.OpenCoCaller.ccoSelOK, 0, sKey)
            ' Both results lead to the modify form; only ccPgFound needs clsPMain.Init first.
            ' Other results leave the form as it is.
            If iResult = cEnum.OpenCoResults.ccPgFound Then
                clsPMain.Init()
                Reports.AppState.FormStack.Push(Me)
                frmCoMod.DefInstance.Show()
            ElseIf iResult = cEnum.OpenCoResults.ccDefault Then
                Reports.AppState.FormStack.Push(Me)
                frmCoMod.DefInstance.Show()
            End If
        End If
        ' Reached on every path, so the wait cursor is always cleared, even when the list is
        ' empty.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim dlg As New OpenFileDialog
        dlg.Title = "Open Company"
        dlg.InitialDirectory = _
            Reports.AppState.Program.Persisted.JETCommonFolder
        dlg.Filter = _
            "RenbeTix Payroll 2009 Files (*.D09)|*.D09|" & _
                "All Files (*.*)|*.*"
        dlg.FilterIndex = 0
        dlg.DefaultExt = "D09"
        dlg.ShowDialog()
        Dim sMessage As String
        ' An empty company name means the chosen file cannot be read as company data, or no file
        ' was chosen, so nothing happens.
        Dim sFileSpec As String = Reports.CompanyData.ReadCompanyName(dlg.FileName)
        If sFileSpec <> "" Then
            Dim sKey As String = _
                Reports.CompanyData.GetCompanyKey(dlg.FileName, True)
            'Make sure the file isn't in use by another copy of the program.
            If _
                sKey <> "UNLOCKED" And _
                sKey <> Reports.AppState.Program.GetSetting("Program", "GUID", "") _
            Then
                sMessage = _
                    "The data you are trying to use is associated with another copy of " & _
                        Reports.AppState.Program.Name & " and cannot be opened in this copy."
                MessageBox.Show( _
                    sMessage, _
                    "Unable to Access Data", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim sVersion As String = Company.cCo.GetVersion(dlg.FileName)
            ' Versions of four characters or fewer skip the year check. Longer ones must have "09"
            ' as their third and fourth characters, matching the .D09 file type this dialog
            ' filters for.
            If sVersion.Length > 4 Then
                If sVersion.Substring(2, 2) <> "09" Then
                    sMessage = "Data Version: " & sVersion & vbNewLine
                    sMessage = sMessage & _
                        "The data you are trying to use is from a different year and " & _
                            "cannot be opened by this version of the " & Reports.AppState.Session.Pg.Name & "."
                    MessageBox.Show( _
                        sMessage, _
                        "Unable to Access Data", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
            Dim sGuid As String = Reports.CompanyData.GetFileGuid(dlg.FileName)
            ' Registers the file in aCompany at list position 0 before opening it, so it appears
            ' in the list even if the open does not succeed.
            Reports.CompanyData.SaveCompany(sFileSpec, dlg.FileName, 0, sGuid, Reports.AppState.Program.Connection)
            If clsCMain.OpenCompany(cEnum.OpenCoCaller.ccoSelAdd, 0, dlg.FileName) = _
                    cEnum.OpenCoResults.ccPgFound _
            Then
                ' Re-applies the company's own group settings for edit mode ("Em Groups") and
                ' admin mode ("Rc Groups"), defaulting to off, to the program database.
                Dim bUseGroups As Boolean = CBool(Reports.AppState.Company.GetSetting( _
                        "Em Groups", _
                        "Use Groups", _
                        "0"))
                Reports.AppState.Company.UpdateGroupUsage( _
                    Reports.AppState.Program.Connection, cEnum.ProgramMode.pmEdit, bUseGroups)
                bUseGroups = CBool(Reports.AppState.Company.GetSetting( _
                        "Rc Groups", _
                        "Use Groups", "0"))
                Reports.AppState.Company.UpdateGroupUsage( _
                    Reports.AppState.Program.Connection, cEnum.ProgramMode.pmAdmin, bUseGroups)
                clsPMain.Init()
                ' Stamps the newly opened company with this program's GUID and authorization
                ' option, so later key checks match this copy.
                sKey = Reports.AppState.Program.GetSetting("Program", "GUID", "")
                Reports.AppState.Company.SaveSetting( _
                    "Identification", "GUID", sKey)
                sKey = Reports.AppState.Program.GetSetting("Program", "Authorization", CStr(1))
                Reports.AppState.Company.SaveSetting( _
                    "Identification", "Lock Option", sKey)
            End If
            ' Refreshes the list whatever the open result was, so the newly registered entry is
            ' shown.
            fillList()
        End If
    End Sub
    Private Sub btnArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchive.Click
        Reports.AppState.FormStack.Push(Me)
        frmCoSelArchive.DefInstance.Show()
    End Sub
    Private Sub btnLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabels.Click
        Reports.AppState.FormStack.Push(Me)
        Dim oPrt As New frmSpLabels(cEnum.RpIdentifier.idSpCoLB)
        oPrt.Show()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub CompanySelectForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default F1 processing, so only the CoSel topic is
        ' shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoSel")
    End Sub
    Private Sub btnTech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTech.Click
        Reports.AppState.FormStack.Push(Me)
        Dim oFrm As New frmTechSupport
        oFrm.Show()
    End Sub
#End Region

#Region "Control Specific Processing"
    ''' <summary>
    ''' Moves the selected company one place up by removing it and reinserting it at the lower
    ''' index, then reselects it. Example: index 3 becomes index 2. At index 0 it only beeps. The
    ''' button is enabled only while name sorting is off.
    ''' </summary>
    Private Sub UpRepeatButton_Click() Handles UpRepeatButton.Click
        Dim oListItem As cListItem
        Dim iIndex As Integer = CompanyList.SelectedIndex
        If iIndex < 0 Then Exit Sub 'nothing is selected, so return...
        oListItem = CType(CompanyList.Items(CompanyList.SelectedIndex), cListItem)
        iIndex = iIndex - 1
        If iIndex >= 0 Then
            CompanyList.Items.RemoveAt(CompanyList.SelectedIndex)
            CompanyList.Items.Insert(iIndex, oListItem)
            CompanyList.SelectedIndex = iIndex
        Else
            Beep()
            'Already at the beginning, so nothing to do...
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the up button: moves the selected company one place down and beeps when it is
    ''' already last.
    ''' </summary>
    Private Sub rptDown_Click() Handles rptDown.Click
        Dim oListItem As cListItem
        Dim iIndex As Integer = CompanyList.SelectedIndex
        If iIndex < 0 Then Exit Sub 'nothing is selected, so return...
        oListItem = CType(CompanyList.Items(CompanyList.SelectedIndex), cListItem)
        iIndex = iIndex + 1
        If iIndex <= CompanyList.Items.Count - 1 Then
            CompanyList.Items.RemoveAt(CompanyList.SelectedIndex)
            CompanyList.Items.Insert(iIndex, oListItem)
            CompanyList.SelectedIndex = iIndex
        Else
            Beep()
            'already at the end, so nothing to do...
        End If
    End Sub
#End Region

#Region "Company Loading/Fetching"
    ''' <summary>
    ''' Manual reordering is allowed only when the list is not sorted by name. The list is then
    ''' reloaded in the newly chosen order.
    ''' </summary>
    Private Sub SortCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                        Handles SortCheckBox.CheckedChanged
        UpRepeatButton.Enabled = Not SortCheckBox.Checked
        rptDown.Enabled = Not SortCheckBox.Checked
        fillList()
    End Sub
    ''' <summary>
    ''' Reloads the active companies from aCompany, then selects the company that is currently open,
    ''' or the first item if none matches. It also sets the Add, Browse and Modify buttons and the
    ''' count label to match the result.
    ''' </summary>
    Private Sub fillList()
        'avoid getting unnecessary information by not running this during startup...
        If Not blnStartup Then Exit Sub
        Reports.AppState.Program.Connection.Open()
        Dim oCommand As New OleDbCommand
        oCommand.Connection = Reports.AppState.Program.Connection
        ' Name order when sorting, otherwise the stored ListPosition order written by
        ' SaveSettings.
        If SortCheckBox.Checked Then
            oCommand.CommandText = "SELECT * FROM aCompany WHERE Status = " & cEnum.RecordStatus.rsActive & _
                                        " ORDER BY Name"
        Else
            oCommand.CommandText = "SELECT * FROM aCompany WHERE Status = " & cEnum.RecordStatus.rsActive & _
                                        " ORDER BY ListPosition"
        End If
        Dim oReader As OleDbDataReader = oCommand.ExecuteReader
        CompanyList.DisplayMember = "Display"
        CompanyList.ValueMember = "Key"
        CompanyList.Items.Clear()
        ' Each row becomes an item built from its Name, FileSpec and Id. The Id is used later when
        ' writing ListPosition back.
        While oReader.Read
            CompanyList.Items.Add( _
                New cListItem( _
                    CStr(oReader("Name")), _
                    CStr(oReader("FileSpec")), _
                    CInt(oReader("Id"))))
        End While
        oReader.Close()
        Reports.AppState.Program.Connection.Close()
        If CompanyList.Items.Count > 0 Then
            Dim i As Integer
            For i = 0 To CompanyList.Items.Count - 1
                ' Selects the item whose key equals the open company's Database value.
                If CType(CompanyList.Items(i), cListItem).Key = Reports.AppState.Company.Database Then
                    CompanyList.SelectedIndex = i
                    Exit For
                End If
            Next
            'check to see if the correct item was selected...
            'Make sure something is selected...
            If CompanyList.SelectedIndex = -1 Then CompanyList.SelectedIndex = 0
            ' With companies present, Add and Browse also require the browse-to-companies feature.
            ' With an empty list, user permission alone enables them, so a first company can
            ' always be added.
            btnAdd.Enabled = Reports.AppState.Program.Feature(cEnum.ProgramFeature.pgBrowseToCompanies) And Reports.AppState.User.Setting_AddCompany
            btnBrowse.Enabled = Reports.AppState.Program.Feature(cEnum.ProgramFeature.pgBrowseToCompanies) And Reports.AppState.User.Setting_AddCompany
            btnMod.Enabled = True
        Else
            btnAdd.Enabled = Reports.AppState.User.Setting_AddCompany
            btnBrowse.Enabled = Reports.AppState.User.Setting_AddCompany
            btnMod.Enabled = False
        End If
        lblCount.Text = CStr(CompanyList.Items.Count)
    End Sub
#End Region

End Class
End Namespace
