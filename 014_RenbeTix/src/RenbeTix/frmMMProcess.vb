' Builds a fixed-width W-2 electronic filing text file from the payroll data of the included
' companies, and provides the form where the file path, state option and local option are chosen.
' ProcessClick reads the list of companies and writes the RA submitter record once. For each
' company that opens, it writes the RE record, then RW, RO and RS records for each employee, then
' the RV, RT and RU totals, and ends the file with one RF record. Each record comes from a
' gcGetRec* builder that inserts fields into a 512-blank StringBuilder and cuts it back to 512
' characters. The builders read and update the form-level totals, so they must be called in the
' order ProcessClick uses. The chosen state format decides which records appear and whether a
' record ends with a line break.
Imports System.Text
Imports System.IO

Namespace RenbeTix
''' <summary>
''' The form-level fields below are set up only by ProcessClick, which also creates mrsResults.
''' Every record builder adds messages to mrsResults, so none of them may run before a processing
''' run has started.
''' </summary>
Public Class frmMMProcess

    ''' <summary>
    ''' The company option is set once by the constructor and is read by Load, by the local check
    ''' box handler and by ProcessClick. With CheetahFile, only the current company is processed and
    ''' the single-local choice can be enabled. With AllCo, Load forces the all-locals choice.
    ''' </summary>
    Private mwiMMCoOption As Support.cEnum.MMCoOption

    ''' <summary>
    ''' ProcessClick replaces this structure with a new, zeroed instance for each company it opens.
    ''' After each company, its wage and month fields are added into mFTotals.
    ''' </summary>
    Private Structure StateDataType
        Dim GrossWages As Decimal
        Dim TaxDue As Decimal
        Dim Month1 As Integer
        Dim Month2 As Integer
        Dim Month3 As Integer
        Dim UISubjectWages As Decimal
        Dim UIExcessWages As Decimal
        Dim UIExemptWages As Decimal
        Dim UITaxableWages As Decimal
        Dim UIRate As Decimal
        Dim UITax As Decimal
        Dim AuxRate As Decimal
        Dim AuxTax As Decimal
        Dim AuxRate2 As Decimal
        Dim AuxTax2 As Decimal
        Dim WHWages As Decimal
        Dim WHTax As Decimal
        Dim Employees As Integer
    End Structure
    ''' <summary>
    ''' These are run-wide sums, reset once before the company loop. ECount goes up by one for each
    ''' RE record written.
    ''' </summary>
    Private Structure FTotalsType
        Dim SCount As Integer
        Dim ECount As Integer
        Dim GrossWages As Decimal
        Dim UISubjectWages As Decimal
        Dim UIExcessWages As Decimal
        Dim UITaxableWages As Decimal
        Dim Month1 As Integer
        Dim Month2 As Integer
        Dim Month3 As Integer
    End Structure
    ''' <summary>
    ''' Tells gcGetRecRS and gcGetRecRSIN which slot of the W-2 a record comes from. State0/State1
    ''' and Local0/Local1 are the first and second state and local slots. Combo0/Combo1 write a
    ''' state record whose local block is filled from the local slot with the same number, which
    ''' lets ProcessClick skip the separate local record for that slot. StateUI takes a blank entity
    ''' code and zero amounts.
    ''' </summary>
    Private Enum ppRSSource
        State0 = 1
        State1 = 2
        Local0 = 3
        Local1 = 4
        StateUI = 5
        Combo0 = 6
        Combo1 = 7
    End Enum

    ''' <summary>
    ''' These sums are per company. They are zeroed before each company opens and are read by the RT
    ''' record (CT, MA, PA), the NE and IN RV records, and the MD RV record. Those records must
    ''' therefore be built after the company's employee loop and before the next company resets
    ''' them.
    ''' </summary>
    Private mdcRSGrossWage As Decimal
    Private mdcRSTaxWithheld As Decimal
    ''' <summary>
    ''' The local sums are also per company. Among the shown builders, only the IN RV record reads
    ''' the local tax total.
    ''' </summary>
    Private mdcRSLocGrossWage As Decimal
    Private mdcRSLocTaxWithheld As Decimal
    Private mStateData As StateDataType
    Private mFTotals As FTotalsType
    ''' <summary>
    ''' These are run-wide state sums, zeroed once before the company loop and never per company.
    ''' The RF record uses them for the CT and PA formats.
    ''' </summary>
    Private mdcRVGrossWage As Decimal
    Private mdcRVTaxWithheld As Decimal
    ''' <summary>
    ''' A run-wide count, raised by the RS builders and written by the NE RV record. Because it is
    ''' not reset per company, each NE RV record carries the count so far for the whole file.
    ''' </summary>
    Private miRVEmpCount As Integer
    ''' <summary>
    ''' The processing log. It is created at the start of ProcessClick and completed at the end of a
    ''' successful run.
    ''' </summary>
    Private mrsResults As Reports.MagneticMediaLogReport
    Private mdcTotalWages As Decimal

    ''' <summary>
    ''' Stores the option before the form is shown. Load runs later and reads it to decide which
    ''' local choices are allowed.
    ''' </summary>
    Public Sub New(ByVal ae_MMCoOption As Support.cEnum.MMCoOption)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Both option panels are shown for every company option. The enabling rules in the
        ' CheckedChanged handlers control what the user can change.
        pnlState.Visible = True
        pnlLocal.Visible = True

        Me.Text = " Electronic File Processing"

        'store the company option for the form
        mwiMMCoOption = ae_MMCoOption
    End Sub

    ''' <summary>
    ''' Saves the settings before processing, so the choices persist even when the run stops on an
    ''' error.
    ''' </summary>
    Private Sub Submit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click

        '================================================================
        'PURPOSE:  Process all companies and fill the file specification.
        '================================================================

        SaveSettings()
        ProcessClick()

    End Sub
    Private Sub View_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click

        '===================================
        'PURPOSE: View the electronic file.
        '===================================

        Dim sFileName As String
        Dim prsViewer As Process


        'store the file name in a variable
        sFileName = txtFile.Text

        ' Opens the current file spec in Notepad, passing the path as the command-line argument.
        ' Failure to start the program is reported by the message box below.
        Try
            prsViewer = New Process
            prsViewer.StartInfo.FileName = "Notepad"
            prsViewer.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            prsViewer.StartInfo.Arguments = sFileName
            prsViewer.Start()
            ' Dispose only releases this Process object. The Notepad window that was started keeps
            ' running.
            prsViewer.Dispose()


        Catch ex As Exception
            MessageBox.Show("Unable to run the viewer.", "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Loads the file just written into the journal report. A state key is passed only for a
    ''' specific-state format; otherwise the wildcard "**" is passed.
    ''' </summary>
    Private Sub Journal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click

        '======================================
        'PURPOSE:  View the process execution.
        '======================================

        'create a journal
        Dim ojJournal As New Reports.W2JournalBuilder

        'send the file name to the journal
        If chkState.Checked = True And rdoStateSpecific.Checked = True Then
            ' When <None> is the specific selection, the key passed is "None".
            ojJournal.ImportFile(txtFile.Text, CType(cboStateSpecific.SelectedItem, cListItem).Key)
        Else
            ojJournal.ImportFile(txtFile.Text, "**")
        End If

        'show the form on the stack
        Reports.AppState.Session2.FormStack.Push(Me)

    End Sub
    ''' <summary>
    ''' Pushes this form onto AppState.FormStack before opening the labels form, which is shown
    ''' modelessly as an MDI child of the main form.
    ''' </summary>
    Private Sub Labels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabel.Click

        '===========================
        'PURPOSE  Show Disk Labels.
        '===========================

        Dim frmForm As RenbeTix.frmMMLabels

        'store values from form
        SaveSettings()

        'show the form on the stack
        Reports.AppState.FormStack.Push(Me)

        'Create a new instance of the form and make it the MDI child.
        frmForm = New RenbeTix.frmMMLabels
        frmForm.MdiParent = Reports.AppState.MainForm
        frmForm.Show()

    End Sub
    ''' <summary>
    ''' Shows the submitter setup as a modal dialog. The RA record builder later reads those
    ''' submitter settings from the settings store.
    ''' </summary>
    Private Sub Submitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmitter.Click

        '===============================
        'PURPOSE: View submitter setup.
        '===============================

        Dim frmThisForm As New frmMMSubmitter
        'display the dialog
        frmThisForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        frmThisForm.Dispose()
    End Sub
    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        '=======================
        'PURPOSE:  Close window
        '=======================

        Me.Close()

    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        '===============================================
        'PURPOSE:  Show help on the current open window
        '===============================================

        ShowHelp()

    End Sub
    ''' <summary>
    ''' Handling F1 and setting Handled stops the help request from also going up to the parent
    ''' window.
    ''' </summary>
    Private Sub btnHelp_HelpRequested(ByVal sender As System.Object, ByVal hlpev As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        '=================================================
        'PURPOSE:  Show help on the current open window.
        '=================================================

        'mark the help event as being handled
        hlpev.Handled = True

        'Show the help topic for this window.
        ShowHelp()

    End Sub
    ''' <summary>
    ''' Both help paths end here and show the same topic key against the main form.
    ''' </summary>
    Private Sub ShowHelp()

        '=================================================
        'PURPOSE:  Show help on the current open window.
        '=================================================

        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "MMProcessing")

    End Sub

    ''' <summary>
    ''' Restores the last-used choices from the settings store. It also fills the specific-state
    ''' list and the local list, and applies the rules for which local options are allowed.
    ''' </summary>
    Private Sub frmMM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '==============================================
        'PURPOSE:  Open the window when it is initially
        'loaded.
        '==============================================

        Dim rsStates As OleDb.OleDbDataReader
        Dim iIndex As Integer
        Dim iIdLocal As Integer
        Dim sState As String

        Cursor.Current = Cursors.WaitCursor

        'store settings from registry
        txtFile.Text = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "File Spec", "C:\W2REPORT")
        ' CBool reads both the "0" default and the "True"/"False" strings that SaveSettings
        ' writes.
        chkState.Checked = CBool(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Include State", "0"))

        'detemine which state option is selected
        Select Case Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "State Option", "One")
            ' An unknown stored value matches no Case, so the radio buttons keep their designer
            ' state.
            Case "One"
                rdoStateOne.Checked = True
            Case "All"
                rdoStateAll.Checked = True
            Case "Specific"
                rdoStateSpecific.Checked = True
        End Select

        'set the state
        sState = Reports.AppState.Session2.CompanyFormats.GetSetting("Address", "State", "")
        usrState.Text = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Selected State", sState)

        ' The combo shows each item's Display member, while the code compares the Key or Id
        ' member.
        cboStateSpecific.DisplayMember = "Display"

        cboStateSpecific.Items.Clear()
        ' The "<None>" entry sits at index 0 with key "None", and it is the fallback selection at
        ' the end of the search below.
        cboStateSpecific.Items.Add(New cListItem("<None>", "None"))
        cboStateSpecific.Items.Add(New cListItem("Alabama", "AL"))
        cboStateSpecific.Items.Add(New cListItem("Arkansas", "AR"))
        cboStateSpecific.Items.Add(New cListItem("Connecticut", "CT"))
        cboStateSpecific.Items.Add(New cListItem("Georgia", "GA"))
        cboStateSpecific.Items.Add(New cListItem("Indiana", "IN"))
        cboStateSpecific.Items.Add(New cListItem("Kentucky", "KY"))
        cboStateSpecific.Items.Add(New cListItem("Louisiana", "LA"))
        cboStateSpecific.Items.Add(New cListItem("Maryland", "MD"))
        cboStateSpecific.Items.Add(New cListItem("Massachusetts", "MA"))
        cboStateSpecific.Items.Add(New cListItem("Nebraska", "NE"))
        cboStateSpecific.Items.Add(New cListItem("New Jersey", "NJ"))
        cboStateSpecific.Items.Add(New cListItem("Ohio", "OH"))
        cboStateSpecific.Items.Add(New cListItem("Pennsylvania", "PA"))

        ' A stored specific state wins. If nothing is stored, the company's state is searched for,
        ' so a company in one of the listed states starts with that state selected.
        sState = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Specific State", sState)
        ' This is a linear search on Key, and the first match stops the loop.
        For iIndex = 0 To cboStateSpecific.Items.Count - 1
            If CType(cboStateSpecific.Items.Item(iIndex), cListItem).Key = sState Then
                cboStateSpecific.SelectedIndex = iIndex
                Exit For
            End If
        Next
        ' No match, for example a company state that is not in the list, selects "<None>". This
        ' keeps SelectedItem non-null for SaveSettings and ProcessClick.
        If cboStateSpecific.SelectedIndex = -1 Then cboStateSpecific.SelectedIndex = 0

        ' Lists the active deductions flagged as local tax. The status value is concatenated into
        ' the SQL text.
        Reports.AppState.Session2.CompanyFormats.Cmd.CommandText = _
          "SELECT Id, Title " & _
          "FROM aCoDed " & _
          "WHERE IsLocalTax <> 0 " & _
          "AND Status = " & Support.cEnum.PayrollStatus.Active

        ' The reader uses the shared CompanyFormats command and is closed below, before anything
        ' else uses that command.
        rsStates = Reports.AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        cboLocal.Items.Clear()
        cboLocal.DisplayMember = "Display"

        Do While rsStates.Read

            ' Each local item keeps its integer Id. The saved selection is matched on that Id,
            ' while ProcessClick compares the displayed text.
            cboLocal.Items.Add(New cListItem( _
                    CType(rsStates("Title"), String), _
                    CType(rsStates("Id"), Integer)))

        Loop

        rsStates.Close()

        'get the last selected local
        iIdLocal = CType(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Selected IdLocal", "0"), Integer)
        For iIndex = 0 To cboLocal.Items.Count - 1
            If CType(cboLocal.Items.Item(iIndex), cListItem).Id = iIdLocal Then
                cboLocal.SelectedIndex = iIndex
                Exit For
            End If
        Next

        ' The fallback applies only to a non-empty list. With no locals, SelectedIndex stays -1,
        ' and SaveSettings stores 0 for that case.
        If cboLocal.Items.Count > 0 AndAlso cboLocal.SelectedIndex = -1 Then
            cboLocal.SelectedIndex = 0
        End If

        'get the last setting for local
        chkLocal.Checked = CBool(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Include Local", "0"))

        ' In all-companies mode, or with no local deductions, only the all-locals choice is
        ' possible. In the other cases the saved one-local flag is restored.
        If mwiMMCoOption = Support.cEnum.MMCoOption.AllCo Then
            rdoLocalAll.Checked = True
            rdoLocalOne.Enabled = False
        ElseIf cboLocal.Items.Count = 0 Then
            rdoLocalAll.Checked = True
            rdoLocalOne.Enabled = False
        Else
            If CBool(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Include One Local", "0")) Then
                rdoLocalOne.Checked = True
            Else
                rdoLocalAll.Checked = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Saves on every close. It then pops one entry from AppState.FormStack, the stack that
    ''' ProcessClick and the labels button push onto.
    ''' </summary>
    Private Sub MMCancel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'save all setting into the registry
        SaveSettings()

        'remove the form from the stack
        Reports.AppState.FormStack.Pop()

    End Sub
    ''' <summary>
    ''' The sub-controls follow the check box. The text box and the combo are also tied to their own
    ''' radio button, so unchecking the box disables everything.
    ''' </summary>
    Private Sub IncState_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkState.CheckedChanged

        'Enable the controls that depend on includes state
        'unless it is unchecked.
        rdoStateAll.Enabled = chkState.Checked
        rdoStateOne.Enabled = chkState.Checked
        usrState.Enabled = (chkState.Checked And rdoStateOne.Checked)
        rdoStateSpecific.Enabled = chkState.Checked
        cboStateSpecific.Enabled = (chkState.Checked And rdoStateSpecific.Checked)

    End Sub
    ''' <summary>
    ''' Only the radio button's own text box changes here. The check box handler covers the case
    ''' where the whole state option is turned off.
    ''' </summary>
    Private Sub rdoSeparate_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoStateOne.CheckedChanged

        'Enable the controls that depend on the user state
        'unless it is set to another value.
        usrState.Enabled = (chkState.Checked And rdoStateOne.Checked)

    End Sub
    Private Sub rdoStateSpecific_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoStateSpecific.CheckedChanged

        'Enable the controls that depend on the user state
        'unless it is set to another value.
        cboStateSpecific.Enabled = (chkState.Checked And rdoStateSpecific.Checked)

    End Sub
    ''' <summary>
    ''' The one-local choice is available only with the CheetahFile option and a non-empty local
    ''' list. Under every other option it stays disabled, whatever the check box says.
    ''' </summary>
    Private Sub IncLocal_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocal.CheckedChanged

        'Enable the controls that depend on includes local
        'unless it is unchecked.
        rdoLocalAll.Enabled = chkLocal.Checked
        If mwiMMCoOption = Support.cEnum.MMCoOption.CheetahFile Then
            If cboLocal.Items.Count = 0 Then
                rdoLocalOne.Enabled = False
                cboLocal.Enabled = False
            Else
                rdoLocalOne.Enabled = chkLocal.Checked
                cboLocal.Enabled = (chkLocal.Checked And rdoLocalOne.Checked)
            End If
        Else
            rdoLocalOne.Enabled = False
            cboLocal.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' The combo is usable only when locals are included and the one-local choice is selected.
    ''' </summary>
    Private Sub rdoLocational_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoLocalOne.CheckedChanged

        'Enable the controls that depend on the user locality
        'unless it is set to another value.
        cboLocal.Enabled = (chkLocal.Checked And rdoLocalOne.Checked)

    End Sub


    ''' <summary>
    ''' Booleans are written with CStr, which gives "True" or "False", and Load reads them back with
    ''' CBool.
    ''' </summary>
    Private Sub SaveSettings()

        '===========================================
        'PURPOSE:  Save all settings into the regsitry.
        '===========================================

        Dim iLocalKey As Integer
        Dim sRegister As String

        'save settings in registry
        Reports.AppState.Session2.SettingsStore.SaveSetting("Mag Media Submitter", "File Spec", txtFile.Text)
        Reports.AppState.Session2.SettingsStore.SaveSetting("Mag Media Submitter", "Include State", CStr(chkState.Checked))

        ' Maps the radio buttons back to the three strings that Load's Select recognises. If no
        ' radio button is checked, "Specific" is written.
        If rdoStateAll.Checked Then
            sRegister = "All"
        ElseIf rdoStateOne.Checked Then
            sRegister = "One"
        Else
            sRegister = "Specific"
        End If
        Reports.AppState.Session2.SettingsStore.SaveSetting("Mag Media Submitter", "State Option", sRegister)
        Reports.AppState.Session2.SettingsStore.SaveSetting("Mag Media Submitter", "Selected State", usrState.Text)
        ' SelectedItem is not null after Load, because Load falls back to index 0.
        Reports.AppState.Session2.SettingsStore.SaveSetting("Mag Media Submitter", "Specific State", _
                         CType(cboStateSpecific.SelectedItem, cListItem).Key)

        Reports.AppState.Session2.SettingsStore.SaveSetting("Mag Media Submitter", "Include Local", CStr(chkLocal.Checked))
        Reports.AppState.Session2.SettingsStore.SaveSetting("Mag Media Submitter", "Include One Local", CStr(rdoLocalOne.Checked))
        ' With an empty local list, Id 0 is stored.
        If cboLocal.SelectedIndex = -1 Then
            iLocalKey = 0
        Else
            iLocalKey = CType(cboLocal.SelectedItem, cListItem).Id
        End If
        Reports.AppState.Session2.SettingsStore.SaveSetting("Mag Media Submitter", "Selected IdLocal", CStr(iLocalKey))

    End Sub
    ''' <summary>
    ''' Runs one complete filing. It builds the company list, opens the output file, writes the RA
    ''' record, and loops over the companies writing their records. It then writes the RF record,
    ''' restores the company that was open before, and completes the log.
    ''' </summary>
    Private Sub ProcessClick()

        '============================================
        'PURPOSE:  Create the electronic filing file.
        '============================================

        Dim ocmCompanies As OleDb.OleDbCommand
        Dim rsCompanies As OleDb.OleDbDataReader
        Dim eResult As Support.cEnum.OpenCoResults
        Dim iCoCount, iCoIndex, iCoList() As Integer
        Dim iW2Count As Integer
        Dim iCurrentIdCo As Integer
        Dim lMMFileSize As Integer
        Dim iTotalCoCount As Integer
        Dim iMMTotalCount As Integer
        Dim iRSCount As Integer
        Dim iRSTotalCount As Integer
        Dim iRWCount As Integer
        Dim iROCount As Integer
        Dim flsNull As IO.FileStream
        Dim stwMM As StreamWriter
        Dim lstW2List As List(Of Reports.W2FormController.W2ListType)
        Dim sPath As String
        Dim sName As String
        Dim sState As String
        Dim zW2Print As Reports.W2FormController.W2Type
        Dim zW2 As Reports.W2FormController.W2Type
        Dim zW2Dat As Reports.W2FormController.W2ListType
        Dim sSSAN As String = ""
        Dim sFileInfo As String

        ' stwMM starts as Nothing. If the file never opens, the Close in Finally throws, and that
        ' exception is swallowed there.
        sName = ""
        sPath = ""
        zW2Print = New Reports.W2FormController.W2Type
        stwMM = Nothing

        Cursor.Current = Cursors.WaitCursor

        'get the list of companies approved for inclusion
        'in mag media reporting
        If Not mwiMMCoOption = Support.cEnum.MMCoOption.CheetahFile Then

            'open the database
            Reports.AppState.Program.Connection.Open()

            'create the command object
            ocmCompanies = New OleDb.OleDbCommand
            ' The program connection is opened here and closed right after the read, so it is open
            ' only while the ids are collected.
            ocmCompanies.Connection = Reports.AppState.Program.Connection
            ocmCompanies.CommandText = "SELECT Id FROM aCompany " & _
            "WHERE MMInclude <> 0 AND Status = " & Support.cEnum.PayrollStatus.Active & " " & _
            "ORDER BY ListPosition"
            rsCompanies = ocmCompanies.ExecuteReader

            ' iCoCount holds the highest index, not the count. With no rows it stays -1 and
            ' nothing below runs. For example, three rows give iCoCount 2 and iCoList(0) to
            ' iCoList(2).
            iCoCount = -1
            Do While rsCompanies.Read
                iCoCount += 1
                ReDim Preserve iCoList(iCoCount)
                iCoList(iCoCount) = CType(rsCompanies("Id"), Integer)
            Loop

            'close the recordset and database
            rsCompanies.Close()
            Reports.AppState.Program.Connection.Close()

        Else

            'set the total companies to only one
            iCoCount = 0

            'redim the company list to the selected company only
            ReDim iCoList(iCoCount)
            ' The single-company list holds the current company's Id.
            iCoList(iCoCount) = Reports.AppState.Company.Id

        End If

        'create the results object
        mrsResults = New Reports.MagneticMediaLogReport("Forms W-2", "2009")

        'initiaize totals
        iTotalCoCount = 0
        iMMTotalCount = 0
        iRSTotalCount = 0
        iCoIndex = 0
        ' A new structure zeroes the run-wide file totals. The run-wide state sums and the NE
        ' employee count are also reset only here, once per run.
        mFTotals = New FTotalsType
        mdcRVGrossWage = 0
        mdcRVTaxWithheld = 0
        miRVEmpCount = 0

        ' With no companies to process, no file is created and no log entries are added.
        If iCoCount > -1 Then

            'if state income tax reporting is for connecticut
            'then force the user to use subfolder called CTTAX09
            'that is under the selected folder.
            If chkState.Checked = True AndAlso rdoStateSpecific.Checked = True AndAlso _
                CType(cboStateSpecific.SelectedItem, cListItem).Key = "CT" Then

                'create a file info object
                Dim fi As New IO.FileInfo(txtFile.Text)

                'get the folder for the selected file
                sPath = fi.DirectoryName

                'if the folder ends with a backslash then 
                'only add the CTTAX09, other wise add a backslash
                'plus CTTAX09
                If sPath.Substring(sPath.Length - 1, 1) = "\" Then
                    ' Examples: "C:\W2REPORT" has directory "C:\", which already ends in a
                    ' backslash, so the subfolder name is appended directly. "D:\Out\W2.TXT" gets
                    ' "\" plus the subfolder name. The resulting path is then used as the output
                    ' file name itself.
                    sPath += "CTTAX09"
                Else
                    sPath += "\CTTAX09"
                End If

                'store the path back into the text box
                txtFile.Text = sPath

            Else

                ' In every other case the file spec is used exactly as typed.
                sPath = txtFile.Text

            End If

            'store the state to generate specific format for
            sState = "<None>"
            ' Only specific-state mode selects a state format. Any key not listed, including
            ' "None", becomes "<None>", which every later Select treats as the default format.
            If chkState.Checked = True AndAlso rdoStateSpecific.Checked = True Then
                Select Case CType(cboStateSpecific.SelectedItem, cListItem).Key
                    Case "AL" : sState = "AL"
                    Case "AR" : sState = "AR"
                    Case "CT" : sState = "CT"
                    Case "GA" : sState = "GA"
                    Case "IN" : sState = "IN"
                    Case "KY" : sState = "KY"
                    Case "LA" : sState = "LA"
                    Case "MA" : sState = "MA"
                    Case "MD" : sState = "MD"
                    Case "NE" : sState = "NE"
                    Case "NJ" : sState = "NJ"
                    Case "OH" : sState = "OH"
                    Case "PA" : sState = "PA"
                    Case Else : sState = "<None>"
                End Select

            End If

            'set the initial record file size
            lMMFileSize = 512

            'create the stream
            Try

                'open the file stream
                flsNull = New FileStream(sPath, FileMode.Create, FileAccess.Write, FileShare.None)

                'create the stream writer
                stwMM = New StreamWriter(flsNull)

                'output the file specification to the journal
                mrsResults.AddItem("File Specification: " & sPath)

                'output the submitter record to the file
                Select Case sState
                    ' The AL format gets no RA record. Every other format, including "<None>",
                    ' starts the file with one RA line.
                    Case "AL"
                    Case Else
                        stwMM.WriteLine(gcGetRecRE())
                End Select

                ' This is reset once per run. It is not referenced again in the shown code.
                mdcTotalWages = 0

                'store the current company
                iCurrentIdCo = Reports.AppState.Company.Id

                'loop through each company
                For iCoIndex = 0 To iCoList.GetUpperBound(0)

                    'initialize per-company values
                    iRSCount = 0
                    ' Per-company counters and sums are cleared before the company is opened, so
                    ' the RT, RU and RV records describe only this company.
                    iRWCount = 0
                    iROCount = 0
                    mdcRSGrossWage = 0
                    mdcRSTaxWithheld = 0
                    mdcRSLocGrossWage = 0
                    mdcRSLocTaxWithheld = 0

                    'get the next company
                    eResult = clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.MMProcessing, iCoList(iCoIndex), "")


                    ' Only an opened or reopened company writes records. For any other result, the
                    ' company is skipped, but the totals step after this block still runs.
                    If eResult = Support.cEnum.OpenCoResults.Reopened Or _
                       eResult = Support.cEnum.OpenCoResults.Opened Then

                        'reset the state data for the next company
                        lstW2List = Reports.W2FormController.LoadEmployeeList()
                        ' The structure is replaced by a zeroed one for each company that opens.
                        mStateData = New StateDataType

                        ' For AL the RE record is written without a line break, so AL records run
                        ' together as back-to-back 512-character blocks. The builder also writes
                        ' the company's header lines to the log.
                        Select Case sState
                            Case "AL" : stwMM.Write(gcGetRecEW2(sState))
                            Case Else : stwMM.WriteLine(gcGetRecEW2(sState))
                        End Select
                        ' iTotalCoCount and ECount count the RE records written, one per opened
                        ' company.
                        iTotalCoCount += 1
                        mFTotals.ECount += 1

                        'loop through each w2 on the list
                        Reports.AppState.MainForm.ProgressStart("Processing Mag-Media:", lstW2List.Count)

                        ' The print summary restarts for each company, so the RT and RU amounts
                        ' cover only this company's employees.
                        zW2Print = New Reports.W2FormController.W2Type

                        For iW2Count = 0 To lstW2List.Count - 1

                            ' Progress is reported by list index, so the last update shows Count -
                            ' 1.
                            Reports.AppState.MainForm.ProgressUpdate(iW2Count, "")

                            zW2Dat = lstW2List.Item(iW2Count)
                            ' Each list entry is expanded into a full W-2 record before any check
                            ' is made. The name below is used only in log messages.
                            zW2 = Reports.W2FormController.BuildW2Record(zW2Dat)

                            'get the formatted name
                            sName = Support.cGen.FormatName(Reports.AppState.Company.NameFormat, _
                                                            zW2.FirstName, _
                                                            zW2.MiddleName, _
                                                            zW2.LastName, _
                                                            "", _
                                                            zW2.Suffix)

                            'make double sure you have permission to access
                            'this data
                            If zW2Dat.PermissionOK Then

                                'if the primary is selected then add this payroll
                                'to the first part of the record state RW.
                                If zW2.IsPrimary = True Then

                                    'get the ssan and clean up any extra zeros
                                    sSSAN = zW2.SSAN.Replace("-", "").Trim

                                    'report a missing or invalid ssan
                                    If sSSAN.Length = 0 Then
                                        ' These checks only log problems. The RW and RS records
                                        ' are still written, and the builders put nine zeros in
                                        ' place of a missing or invalid SSN.
                                        mrsResults.AddItem("  Error: " & sName & _
                                                     " social security number is missing.")
                                    ElseIf Not ValidSsan(sSSAN) Then
                                        mrsResults.AddItem("  Error: " & sName & _
                                                     " social security number is invalid.")
                                    End If

                                    'report a missing address
                                    If zW2.Address.Street1.Trim.Length = 0 Then
                                        mrsResults.AddItem("  Error: " & sName & _
                                                     " delivery address is missing.")
                                    End If

                                    'report a missing city
                                    If zW2.Address.City.Trim.Length = 0 Then
                                        mrsResults.AddItem("  Error: " & sName & _
                                                     " city is missing.")
                                    End If

                                    'report a missing state
                                    If zW2.Address.State.Trim.Length = 0 Then
                                        mrsResults.AddItem("  Error: " & sName & _
                                                     " state is missing.")
                                    End If

                                    'report a missing postal code
                                    If zW2.Address.PostalCode.Trim.Length = 0 Then
                                        mrsResults.AddItem("  Error: " & sName & _
                                                     " postal code is missing.")
                                    End If

                                    ' No RW record is written for the AL, LA, CT and MD formats.
                                    ' The sums and counters below still advance. The RT and RF
                                    ' records for those formats are either not written or use RS
                                    ' counts instead.
                                    Select Case sState
                                        Case "AL", "LA", "CT", "MD"

                                        Case Else
                                            'write on RW record
                                            stwMM.WriteLine(gcGetRecRW(zW2))
                                    End Select

                                    'add this w2 to the print summary
                                    zW2Print.FedWages += zW2.FedWages
                                    ' These running sums become the RT record amounts after the
                                    ' employee loop.
                                    zW2Print.FedTax += zW2.FedTax
                                    zW2Print.SSWages += zW2.SSWages
                                    zW2Print.SSTax += zW2.SSTax
                                    zW2Print.MedWages += zW2.MedWages
                                    zW2Print.MedTax += zW2.MedTax
                                    zW2Print.SSTips += zW2.SSTips
                                    zW2Print.EIC += zW2.EIC
                                    zW2Print.DependentCare += zW2.DependentCare
                                    zW2Print.Plan401k += zW2.Plan401k
                                    zW2Print.Plan403b += zW2.Plan403b
                                    zW2Print.Plan408k6 += zW2.Plan408k6
                                    zW2Print.Plan457b += zW2.Plan457b
                                    zW2Print.Plan501c18d += zW2.Plan501c18d
                                    zW2Print.HealthSavings += zW2.HealthSavings
                                    zW2Print.NonQual457 += zW2.NonQual457
                                    zW2Print.NonQualNot457 += zW2.NonQualNot457
                                    zW2Print.LifeInsurance += zW2.LifeInsurance
                                    zW2Print.Fed3rdParty += zW2.Fed3rdParty
                                    zW2Print.StockIncome += zW2.StockIncome
                                    zW2Print.CombatPay += zW2.CombatPay
                                    zW2Print.Plan409A_Y += zW2.Plan409A_Y
                                    zW2Print.Roth401k += zW2.Roth401k
                                    zW2Print.Roth403b += zW2.Roth403b

                                    'increment counters
                                    iRWCount += 1
                                    ' iMMTotalCount is the run-wide RW count written in the
                                    ' default RF record.
                                    iMMTotalCount += 1

                                    'if one record is required then add this
                                    'payroll to the second part of the record state RO.
                                    If zW2.RORequired Then

                                        ' No RO record is written for the AL, AR and LA formats,
                                        ' but the RO sums and iROCount still advance. The RU step
                                        ' later skips AL, AR, LA and MD.
                                        Select Case sState
                                            Case "AL", "AR", "LA"
                                            Case Else
                                                'write one RO record
                                                stwMM.WriteLine(gcGetRecRO(zW2))
                                        End Select

                                        'add this w2 to the print summary
                                        zW2Print.AllocatedTips += zW2.AllocatedTips
                                        ' These RO sums feed the RU record.
                                        zW2Print.MedicalSavings += zW2.MedicalSavings
                                        zW2Print.Simple += zW2.Simple
                                        zW2Print.AdoptionCost += zW2.AdoptionCost
                                        zW2Print.Plan409A_Z += zW2.Plan409A_Z

                                        'increment the ro count
                                        iROCount += 1

                                    End If

                                End If

                                'create the state record.
                                'the employee name, ssan, and address is
                                'the same for all state records
                                Dim bSkipLocal0 As Boolean = False
                                ' An OH state record carries that slot's local data itself, so the
                                ' flag set for OH stops the separate local record for the same
                                ' slot.
                                Dim bSkipLocal1 As Boolean = False

                                ' State and local records are written for every permitted
                                ' employee, not only for primary W-2s. They count toward the RS
                                ' totals and the state sums.
                                If chkState.Checked = True Then

                                    ' A slot is written when either its wages or its tax is
                                    ' nonzero. For example, wages 0 with tax 5.00 is written, but
                                    ' 0 with 0 is not.
                                    If Not (zW2.State0Wages = 0 And zW2.State0Tax = 0) Then
                                        ' All writes every slot. One compares the typed state
                                        ' code. Specific compares the mapped format state, so with
                                        ' "<None>" no slot matches unless the slot holds that same
                                        ' text.
                                        If (rdoStateAll.Checked = True) Or _
                                           (rdoStateOne.Checked = True And usrState.Text = zW2.State0) Or _
                                           (rdoStateSpecific.Checked = True And sState = zW2.State0) Then

                                            'generate different types of record formats
                                            'depending on the state.
                                            Select Case zW2.State0
                                                ' AL records are written without a line break, IN
                                                ' uses its own layout, and OH uses the combined
                                                ' layout. Every other state uses the default RS
                                                ' layout.
                                                Case "AL"
                                                    stwMM.Write(gcGetRecRS(zW2, ppRSSource.State0))
                                                Case "OH"
                                                    stwMM.WriteLine(gcGetRecRS(zW2, ppRSSource.Combo0))
                                                    bSkipLocal0 = True
                                                Case "IN"
                                                    stwMM.WriteLine(gcGetRecRSIN(zW2, ppRSSource.State0))
                                                Case Else
                                                    stwMM.WriteLine(gcGetRecRS(zW2, ppRSSource.State0))
                                            End Select

                                            'increment counters
                                            iRSCount += 1
                                            ' iRSCount is per company and iRSTotalCount covers the
                                            ' whole run. The RT and RF records use them.
                                            iRSTotalCount += 1

                                            'update totals for print summary and file grand totals
                                            mdcRSGrossWage += zW2.State0Wages
                                            ' The same amounts go into the per-company sums
                                            ' (mdcRS) and the run-wide sums (mdcRV).
                                            mdcRSTaxWithheld += zW2.State0Tax
                                            mdcRVGrossWage += zW2.State0Wages
                                            mdcRVTaxWithheld += zW2.State0Tax

                                        End If
                                    End If

                                    ' The second state slot follows the same rules as the first.
                                    If Not (zW2.State1Wages = 0 And zW2.State1Tax = 0) Then
                                        If (rdoStateAll.Checked = True) Or _
                                           (rdoStateOne.Checked = True And usrState.Text = zW2.State1) Or _
                                           (rdoStateSpecific.Checked = True And sState = zW2.State1) Then

                                            'generate different types of record formats
                                            'depending on the state.
                                            Select Case zW2.State1
                                                Case "AL"
                                                    stwMM.Write(gcGetRecRS(zW2, ppRSSource.State1))
                                                Case "OH"
                                                    stwMM.WriteLine(gcGetRecRS(zW2, ppRSSource.Combo1))
                                                    bSkipLocal1 = True
                                                Case "IN"
                                                    stwMM.WriteLine(gcGetRecRSIN(zW2, ppRSSource.State1))
                                                Case Else
                                                    stwMM.WriteLine(gcGetRecRS(zW2, ppRSSource.State1))
                                            End Select

                                            'increment counters
                                            iRSCount += 1
                                            iRSTotalCount += 1

                                            'update totals for print summary and file grand totals
                                            mdcRSGrossWage += zW2.State1Wages
                                            mdcRSTaxWithheld += zW2.State1Tax
                                            mdcRVGrossWage += zW2.State1Wages
                                            mdcRVTaxWithheld += zW2.State1Tax

                                        End If
                                    End If

                                End If

                                ' Local records are written only when locals are included. In
                                ' one-local mode, the slot's locality name must equal the text
                                ' shown in the combo.
                                If chkLocal.Checked = True Then

                                    If Not (zW2.Local0Wages = 0 And zW2.Local0Tax = 0) Then
                                        ' AndAlso makes an OH combined state record on the same
                                        ' slot suppress this local record.
                                        If ((rdoLocalAll.Checked = True) Or _
                                           (rdoLocalOne.Checked = True And cboLocal.Text = zW2.Locality0)) _
                                           AndAlso bSkipLocal0 = False Then

                                            'check to see if this is a state wage record type 100
                                            If zW2.Local0Calc = Support.cEnum.DedCalculation.ToWages Then
                                                ' A local computed against wages uses the IN layout,
                                                ' which always writes the IN state code, whatever
                                                ' the slot's state.
                                                stwMM.WriteLine(gcGetRecRSIN(zW2, ppRSSource.Local0))
                                            Else
                                                stwMM.WriteLine(gcGetRecRS(zW2, ppRSSource.Local0))
                                            End If

                                            'increment counters
                                            iRSCount += 1
                                            ' Local records count as RS records in both counters.
                                            iRSTotalCount += 1

                                            'update totals for print summary and file grand totals
                                            mdcRSLocGrossWage += zW2.Local0Wages
                                            ' The local sums go only into the per-company totals,
                                            ' not into the run-wide state sums.
                                            mdcRSLocTaxWithheld += zW2.Local0Tax

                                        End If
                                    End If

                                    ' The second local slot follows the same rules as the first.
                                    If Not (zW2.Local1Wages = 0 And zW2.Local1Tax = 0) Then
                                        If ((rdoLocalAll.Checked = True) Or _
                                           (rdoLocalOne.Checked = True And cboLocal.Text = zW2.Locality1)) _
                                           AndAlso bSkipLocal1 = False Then

                                            'check to see if this is a state wage record type 100
                                            If zW2.Local1Calc = Support.cEnum.DedCalculation.ToWages Then
                                                stwMM.WriteLine(gcGetRecRSIN(zW2, ppRSSource.Local1))
                                            Else
                                                stwMM.WriteLine(gcGetRecRS(zW2, ppRSSource.Local1))
                                            End If

                                            'increment counters
                                            iRSCount += 1
                                            iRSTotalCount += 1

                                            'update totals for print summary and file grand totals
                                            mdcRSLocGrossWage += zW2.Local1Wages
                                            mdcRSLocTaxWithheld += zW2.Local1Tax

                                        End If
                                    End If

                                End If

                            Else

                                'otherwise let the mag media know that no permission
                                'was given to incude the employee
                                mrsResults.AddItem("  Skipped: " & sName & " NO PERMISSION.")

                            End If

                        Next

                        ' The MD and NE summary records come right after the employees, before the
                        ' RT record, and read the per-company state sums.
                        Select Case sState
                            Case "MD"
                                stwMM.WriteLine(gcGetRecRV1(iRSCount))
                            Case "NE"
                                stwMM.WriteLine(gcGetRecRV())
                        End Select

                        'write the control RT record
                        Select Case sState
                            ' No RT record is written for the AL, LA and MD formats. CT passes its
                            ' RS count as the record count and 0 as the fourth value. Every other
                            ' format passes the RW count and the RS count, and only PA prints the
                            ' RS count.
                            Case "AL", "LA", "MD"
                            Case "CT"
                                'write one RT record
                                stwMM.WriteLine(gcGetRecRT(zW2Print, _
                                                         iRSCount, _
                                                         sState, _
                                                         0))
                            Case Else
                                'write one RT record
                                stwMM.WriteLine(gcGetRecRT(zW2Print, _
                                                         iRWCount, _
                                                         sState, _
                                                         iRSCount))
                        End Select

                        'write the state control RV record
                        Select Case sState
                            ' The IN summary follows the RT record and uses this company's RS
                            ' count and tax sums.
                            Case "IN"
                                stwMM.WriteLine(gcGetRecRV(iRSCount))
                        End Select

                        'write the control RU record
                        If iROCount > 0 Then
                            ' An RU record is written only when this company had at least one RO,
                            ' and never for the AL, AR, LA and MD formats. The RU builder also
                            ' logs the RO count.
                            Select Case sState
                                Case "AL", "AR", "LA", "MD"
                                Case Else
                                    'write one RU record
                                    stwMM.WriteLine(gcGetRecRU(zW2Print, _
                                                             iROCount))
                            End Select
                        End If

                        ' These log lines appear even when a format wrote no RW records, because
                        ' iRWCount still counts them.
                        mrsResults.AddItem("  Total RW records: " & iRWCount)
                        mrsResults.AddItem("  Total RS records: " & iRSCount)

                    End If

                    'store totals
                    mFTotals.GrossWages += mStateData.GrossWages
                    mFTotals.UISubjectWages += mStateData.UISubjectWages
                    mFTotals.UIExcessWages += mStateData.UIExcessWages
                    mFTotals.UITaxableWages += mStateData.UITaxableWages
                    mFTotals.Month1 += mStateData.Month1
                    mFTotals.Month2 += mStateData.Month2
                    mFTotals.Month3 += mStateData.Month3

                Next iCoIndex

                'write all the control totals
                mrsResults.AddItem("")
                ' The grand total is the run-wide RW count, including RW records that a state
                ' format did not write.
                mrsResults.AddItem("Grand Total RW records: " & iMMTotalCount)
                Select Case sState

                    ' No RF record is written for AL, LA and MD. CT passes its run-wide RS count
                    ' as the count. Every other format passes the RW total and the RS total, and
                    ' only PA prints the RS total.
                    Case "AL", "LA", "MD"

                    Case "CT"
                        stwMM.WriteLine(gcGetRecRF(iRSTotalCount, sState, 0))
                    Case Else
                        stwMM.WriteLine(gcGetRecRF(iMMTotalCount, sState, iRSTotalCount))

                End Select

                'close mag media file
                stwMM.Close()

                'reopen the company that was current before processing
                clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.MMProcessingRestore, iCurrentIdCo, "")

                ' Pushes onto the stack that the Closing handler pops.
                Reports.AppState.FormStack.Push(Me)

                'Close journal file
                mrsResults.Complete()

                ' Return still runs the Finally block below, which resets the cursor.
                Reports.AppState.MainForm.ProgressEnd()

                Return

            Catch exIO As IOException

                ' An IOException from creating or writing the file lands here. The message ends
                ' with the path that was tried.
                sFileInfo = "The file could not be opened.  This could be because there is no disk " & _
                                vbNewLine

                sFileInfo = sFileInfo & "in the drive or because the disk is write protected or because there " & _
                                vbNewLine
                sFileInfo = sFileInfo & "is not enough room on the disk." & vbNewLine
                sFileInfo = sFileInfo & "Check the drive and try again." & vbNewLine & vbNewLine
                sFileInfo = sFileInfo + "File: " + sPath
                MessageBox.Show(sFileInfo, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Lets the screen repaint after the message box before the company is reopened.
                Application.DoEvents()
                ' iCurrentIdCo is set only after the file opened. If creating the file failed, it
                ' is still 0, no company was switched, and no restore is needed.
                If iCurrentIdCo <> 0 Then clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.MMProcessingRestore, iCurrentIdCo, "")
                Return

            Catch ex As Exception

                'show any errors raised when writing the mag media file
                MessageBox.Show(ex.ToString)
                ' Any other exception is shown in full. The earlier company is restored only if
                ' the loop had started.
                If iCurrentIdCo <> 0 Then clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.MMProcessingRestore, iCurrentIdCo, "")
                Return

            Finally

                'guarrentee the file is closed
                Try
                    ' Closing an already closed writer does nothing. A writer that is Nothing
                    ' throws, and that exception is swallowed below.
                    stwMM.Close()
                Catch enullex As Exception
                    'file already closed
                End Try


                'set the cursor to default
                Cursor.Current = Cursors.Default

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Builds the RA submitter record from the "Mag Media Submitter" settings. Missing or invalid
    ''' values are logged, and the record is still written.
    ''' </summary>
    Private Function gcGetRecRE() As System.Text.StringBuilder

        '=====================================================
        'PUPOSR:  Get the RA record for the electronic file.
        '=====================================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String = ""

        ' Fields are inserted in ascending offset order into a record that starts as 512 blanks. A
        ' value shorter than its slot leaves the rest of the slot blank, because the next insert
        ' goes at its own fixed offset. A value longer than its slot has the next field inserted
        ' inside it. Setting Length to 512 at the end drops the surplus blanks pushed to the
        ' right.
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RA")

        'set the fein
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "FEIN", "").Replace("-", "")
        ' An invalid FEIN is still inserted, after its dashes are removed. For the submitter, the
        ' prefix "00" is accepted.
        If ValidFein(sData, True) = False Then
            mrsResults.AddItem("Error: Missing or invalid submitter FEIN.")
        End If
        sbRecord.Insert(2, sData)

        'set the submitter's pin
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "PIN", "")
        If sData.Trim.Length = 0 Then
            mrsResults.AddItem("Error: Missing submitter PIN.")
        End If
        ' The PIN is cut to its 8-character slot at offset 11.
        If sData.Length > 8 Then sData = sData.Substring(0, 8)
        sbRecord.Insert(11, sData)

        sbRecord.Insert(19, "1156")
        ' These five blanks sit in front of the resubmission block at offset 28.
        sbRecord.Insert(23, New String(" ", 5))

        'for original use a zero, for resubmition use
        '1 followed by the prior wage file id
        If CBool(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Is Resubmission", "0")) Then

            'get the prior wage id
            sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "WFID", "")
            ' A missing WFID is logged, and "1" is still written in front of whatever text was
            ' stored.
            If sData.Trim.Length = 0 Then
                mrsResults.AddItem("Error: Missing resubmission WFID.")
            End If
            ' For example, a stored WFID "ABC123" gives "1ABC123", seven characters, which fills
            ' offsets 28 to 34.
            sData = "1" & sData

        Else

            'add zero and blanks
            sData = "0" & New String(" ", 6)

        End If

        ' The original-filing value is "0" followed by six blanks, the same seven-character width.
        sbRecord.Insert(28, sData)

        'set the software code
        sbRecord.Insert(35, "99")

        'set the submitter's name
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Name", "").ToUpper
        If sData.Trim.Length = 0 Then
            mrsResults.AddItem("Error: Submitter's name is missing.")
        End If
        ' PadRight only lengthens, so a name longer than 57 characters is not shortened.
        sData = sData.PadRight(57, " ")
        sbRecord.Insert(37, sData)

        'set the submitter location
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Location", "").ToUpper
        ' Location has no check and no padding. A shorter value leaves the rest of its slot blank,
        ' because the next insert uses its own fixed offset.
        sbRecord.Insert(94, sData)

        'set the submitters delivery address
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Delivery", "").ToUpper
        If sData.Trim.Length = 0 Then
            mrsResults.AddItem("Error: Submitter's delivery address is missing.")
        End If
        sbRecord.Insert(116, sData)

        'set the submitters city
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "City", "").ToUpper
        If sData.Trim.Length = 0 Then
            mrsResults.AddItem("Error: Submitter's city is missing.")
        End If
        sbRecord.Insert(138, sData)

        'set the state or province data and if domestic include the
        'state
        If CBool(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Is Foreign", "0")) Then

            'foreign address information (use blanks and zeros)
            sbRecord.Insert(160, "  ")
            ' For a foreign address, the state, ZIP and ZIP-extension slots are blank, and the
            ' province, postal code and country code are filled in.
            sbRecord.Insert(162, "     ")
            sbRecord.Insert(167, "    ")
            sbRecord.Insert(171, "     ")

            'set the submitters province
            sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Province", "").ToUpper
            If sData.Trim.Length = 0 Then
                mrsResults.AddItem("Error: Submitter's state/province is missing.")
            End If
            sbRecord.Insert(176, sData)

            'set the submitters postal code
            sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Postal Code", "")
            If sData.Trim.Length = 0 Then
                mrsResults.AddItem("Error: Submitter's postal code is missing")
            End If
            sbRecord.Insert(199, sData)

            'set the submitter's country code
            sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Country Code", "").ToUpper
            If sData.Trim.Length = 0 Then
                mrsResults.AddItem("Error: Submitter's country code is missing")
            End If
            sbRecord.Insert(214, sData)

        Else

            'set the submitter's state
            sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "State", "").ToUpper
            If sData.Trim.Length = 0 Then
                mrsResults.AddItem("Error: Submitter's state is missing.")
            End If
            sbRecord.Insert(160, sData)

            'set the submitter's postal code
            sData = lPadRight(5, Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Postal Code", ""))
            ' Only five characters are taken. For example, "12345-6789" passes as "12345", while
            ' "1234" fails the length check and is still inserted.
            If (sData.Trim.Length <> 5) Then
                mrsResults.AddItem("Error: Submitter's postal code is missing or invalid.")
            End If
            sbRecord.Insert(162, sData)

            'get the four digit zip code
            sData = lPadRight(4, Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Postal Code", ""))
            ' For example, "12345-6789" gives "6789" and "12345" gives an empty string. See
            ' lPadRight for other lengths.
            sbRecord.Insert(167, sData)
            sbRecord.Insert(171, "     ")
            sbRecord.Insert(176, New String(" ", 23))
            sbRecord.Insert(199, New String(" ", 15))
            sbRecord.Insert(214, "  ")

        End If

        'set the submitters's contact name
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Name", "").ToUpper
        ' The contact name slot at offset 216 repeats the submitter Name setting, uppercased but
        ' not padded.
        sbRecord.Insert(216, sData)

        'set the submitters's location contact
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Location", "").ToUpper
        sbRecord.Insert(273, sData)

        'set the submitters's delivery address
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Delivery", "").ToUpper
        sbRecord.Insert(295, sData)

        'set the submitters's contact city
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "City", "").ToUpper
        sbRecord.Insert(317, sData)

        'set the submitters's foreign or domestic address
        If CBool(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Is Foreign", "0")) Then

            'set foreign filler
            sbRecord.Insert(339, "  ")
            sbRecord.Insert(341, "     ")
            sbRecord.Insert(346, "    ")
            sbRecord.Insert(350, "     ")

            'set the submitter's contact province
            sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Province", "").ToUpper
            sbRecord.Insert(355, sData)

            'set the submitters's contact postal code
            sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Postal Code", "")
            sbRecord.Insert(378, sData)

            'set the submitter's contact country code
            sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Country Code", "").ToUpper
            sbRecord.Insert(393, sData)

        Else

            'set the submitter's contact state
            sData = lPadRight(5, Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "State", "")).ToUpper
            ' lPadRight(5) only cuts a longer value to five characters. A two-letter state code is
            ' passed through unchanged.
            sbRecord.Insert(339, sData)

            'set the submitter's contact postal code
            sData = lPadRight(5, Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Postal Code", ""))
            sbRecord.Insert(341, sData)

            'get the submitter's contact code plus 4
            'address block
            sData = lPadRight(4, Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Postal Code", ""))
            sbRecord.Insert(346, sData)
            sbRecord.Insert(350, "     ")
            sbRecord.Insert(355, New String(" ", 23))
            sbRecord.Insert(378, New String(" ", 15))
            sbRecord.Insert(393, "  ")

        End If

        'set the submitters's contact name
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Contact", "").ToUpper
        If sData.Trim.Length = 0 Then
            mrsResults.AddItem("Error: Submitter's contact name is missing.")
        End If
        sbRecord.Insert(395, sData)

        'set the submitters's telephone number
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Telephone", "")
        ' Removes the formatting characters. For example, "(111) 222-3333" becomes "1112223333".
        sData = sData.Replace("(", "")
        sData = sData.Replace(")", "")
        sData = sData.Replace("-", "")
        sData = sData.Replace(" ", "")
        If sData.Trim.Length = 0 Then
            mrsResults.AddItem("Error: Submitter's contact telephone number is missing.")
        End If
        sbRecord.Insert(422, sData)

        'set the submitters's telephone extension
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Extension", "")
        sbRecord.Insert(437, sData)

        'add filler
        sbRecord.Insert(442, "   ")

        'set the submitters's email
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Email", "")
        If sData.Trim.Length = 0 Then
            ' The warning appears only when notification is by email. A missing notification
            ' setting counts as Email in this check.
            If CInt(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Notification", CStr(Support.cEnum.MMMailMethod.Email))) = Support.cEnum.MMMailMethod.Email Then
                mrsResults.AddItem("Warning: Submitter's contact email address is missing.")
            End If
        End If
        sbRecord.Insert(445, sData)

        'add filler
        sbRecord.Insert(485, "   ")

        'set the submitters's FAX
        sData = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "FAX", "")
        sData = sData.Replace("(", "")
        sData = sData.Replace(")", "")
        sData = sData.Replace("-", "")
        sData = sData.Replace(" ", "")
        sbRecord.Insert(488, sData)

        'set the preferred method of response and response requested
        Select Case CInt(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Notification", CStr(Support.cEnum.MMMailMethod.Fax)))

            ' Email maps to "1", Fax to "2", and any other method to "0". Here a missing
            ' notification setting defaults to Fax.
            Case Support.cEnum.MMMailMethod.Email
                sData = "1"

            Case Support.cEnum.MMMailMethod.Fax
                sData = "2"

            Case Else
                sData = "0"

        End Select
        sbRecord.Insert(498, sData)

        'set the preparer code
        Select Case CInt(Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Preparer Code", CStr(Support.cEnum.MMPreparerCode.Lawfirm)))
            ' A missing setting defaults to Lawfirm, which maps to "L". An unrecognised code maps
            ' to "O".
            Case Support.cEnum.MMPreparerCode.Agent
                sData = "A"
            Case Support.cEnum.MMPreparerCode.Lawfirm
                sData = "L"
            Case Support.cEnum.MMPreparerCode.Standard
                sData = "S"
            Case Support.cEnum.MMPreparerCode.ServiceProvider
                sData = "P"
            Case Else
                sData = "O"
        End Select
        sbRecord.Insert(499, sData)

        'add filler
        sbRecord.Insert(500, New String(" ", 12))

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function
    ''' <summary>
    ''' Builds the RE employer record for the company that is currently open. It first writes a
    ''' blank line and the company name to the log, which head that company's messages.
    ''' </summary>
    Private Function gcGetRecEW2(ByVal sState As String) As System.Text.StringBuilder

        '=========================================
        'PUPOSE:  Get the RE record.
        '=========================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String = ""

        mrsResults.AddItem("")
        mrsResults.AddItem(Reports.AppState.Session2.CompanyFormats.Name)

        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RE")

        'year and blank
        sbRecord.Insert(2, "2009")
        sbRecord.Insert(6, " ")

        'set the company's fein
        sData = Reports.AppState.Company.GetSetting("Federal", "EIN", "").Replace("-", "")
        ' For the company FEIN, the prefix "00" is also rejected. The value is inserted even when
        ' invalid.
        If ValidFein(sData, False) = False Then
            mrsResults.AddItem("  Error: Missing or invalid company FEIN.")
        End If
        sbRecord.Insert(7, sData)

        'company number and other filer area
        Select Case sState
            ' MD fills the company-number slot with zeros; every other format leaves it blank.
            Case "MD"
                sbRecord.Insert(16, New String("0", 9)) 'company number
            Case Else
                sbRecord.Insert(16, New String(" ", 9)) 'company number
        End Select
        sbRecord.Insert(25, "0")                    'establishment code
        ' The establishment number and other EIN come from the annual W-2 report defaults, not
        ' from the company settings.
        sData = Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.AnnualW2, "Establishment Number", "").ToUpper
        sbRecord.Insert(27, sData) 'other filer's establistment number
        sData = Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.AnnualW2, "Other EIN", "").Replace("-", "")
        ' The other EIN is checked only when one is given. An empty value simply leaves its slot
        ' blank.
        If sData.Length > 0 And Not ValidFein(sData, False) Then
            mrsResults.AddItem("  Error: The other FEIN is invalid")
        End If
        sbRecord.Insert(30, sData)                  'other EIN

        'set the company's name
        sData = Reports.AppState.Company.Name.ToUpper.PadRight(57, " ")
        ' Padding to 57 and then cutting to 57 gives exactly 57 characters. For example, a
        ' 60-character name loses its last 3 characters.
        If sData.Length > 57 Then sData = sData.Substring(0, 57)
        sbRecord.Insert(39, sData)

        'set the company address block
        Dim zAddress As Support.cAddress

        zAddress = Reports.AppState.Company.Address

        ' Street2 goes at offset 96, ahead of Street1 at 118. Each is padded or cut to exactly 22
        ' characters.
        sData = zAddress.Street2.ToUpper.PadRight(22, " ")
        If sData.Length > 22 Then sData = sData.Substring(0, 22)
        sbRecord.Insert(96, sData)

        sData = zAddress.Street1.ToUpper.PadRight(22, " ")
        If sData.Length > 22 Then sData = sData.Substring(0, 22)
        ' The check runs on the padded value, so trimming is what detects an address made only of
        ' blanks.
        If sData.Trim.Length = 0 Then
            'error: missing company's address line 1
            mrsResults.AddItem("  Error: Company address is missing.")
        End If
        sbRecord.Insert(118, sData)

        'set the company's city
        sData = zAddress.City.ToUpper.PadRight(22, " ")
        If sData.Length > 22 Then sData = sData.Substring(0, 22)
        If sData.Trim.Length = 0 Then
            'error: missing company's city
            mrsResults.AddItem("  Error: Company's city is missing.")
        End If
        sbRecord.Insert(140, sData)

        'set the state or province data and if domestic include the
        'state
        If zAddress.UseCountryCode Then

            'foreign address information (use blanks and zeros)
            sbRecord.Insert(162, "  ")
            sbRecord.Insert(164, "     ")
            sbRecord.Insert(169, "    ")
            sbRecord.Insert(173, "     ")

            'set the company's province
            sData = zAddress.Province.ToUpper
            sbRecord.Insert(178, sData)

            'set the company's postal code
            sData = zAddress.PostalCode
            sbRecord.Insert(201, sData)

            'set the company's country code
            sData = zAddress.CountryCode.ToUpper
            sbRecord.Insert(216, sData)

        Else

            'set the company's state
            sData = zAddress.State
            ' The domestic state is checked without Trim, so an all-blank state is not reported.
            If sData.Length = 0 Then
                mrsResults.AddItem("  Error: Company's state is missing.")
            End If
            sbRecord.Insert(162, sData)

            'set the company's zip code
            sData = lPadRight(5, zAddress.PostalCode)
            If sData.Trim.Length <> 5 Then
                mrsResults.AddItem("  Error: Company's postal code is missing or invalid.")
            End If
            sbRecord.Insert(164, sData)

            'set the company's extended zip code
            sData = lPadRight(4, zAddress.PostalCode)
            sbRecord.Insert(169, sData)
            sbRecord.Insert(173, "     ")
            sbRecord.Insert(178, New String(" ", 23))
            sbRecord.Insert(201, New String(" ", 15))
            sbRecord.Insert(216, "  ")

        End If

        'set the comapny filer type
        Select Case CInt(Reports.AppState.Company.GetSetting("Federal", "Company Type", CStr(Support.cEnum.TransmitterType.NotApparent)))
            ' Payroll agent maps to "A", hotel to "H", and anything else, including the
            ' NotApparent default, to "R".
            Case Support.cEnum.TransmitterType.PayrollAgent : sData = "A"
            Case Support.cEnum.TransmitterType.PayrollHotel : sData = "H"
            Case Else : sData = "R"
        End Select
        sbRecord.Insert(218, sData)

        'set the territoral code
        Select Case zAddress.State
            ' Only the four codes listed get a letter; every other address state gets a blank.
            Case "VI" : sData = "V"
            Case "GU" : sData = "G"
            Case "AS" : sData = "S"
            Case "PR" : sData = "P"
            Case Else : sData = " "
        End Select
        sbRecord.Insert(219, sData)

        'method of filing
        If sState = "PA" Then
            ' PA leaves this slot blank; every other format writes "0".
            sbRecord.Insert(220, " ")
        Else
            sbRecord.Insert(220, "0")
        End If

        'add state area
        Select Case sState

            ' AL blanks offsets 221 to 399 and places the withholding account, left-padded with
            ' zeros to 10 characters, at offset 400.
            Case "AL" 'option state (2)
                sbRecord.Insert(221, New String(" ", 179))

                'state withholding account number
                sbRecord.Insert(400, clsCoState.GetAccountWH("AL").PadLeft(10, "0"))

                'add blank space
                sbRecord.Insert(410, New String(" ", 102))
            ' PA blanks the area up to offset 503 and puts the 8-character, zero-padded
            ' withholding account in the last eight positions.
            Case "PA" 'option state (3)

                'add blank space
                sbRecord.Insert(221, New String(" ", 283))

                'state withholding account number
                sbRecord.Insert(504, clsCoState.GetAccountWH("PA").PadLeft(8, "0"))

            ' MD puts its account at offset 221, then stamps the record with the run's date and
            ' time at offsets 496 and 504.
            Case "MD" 'option state (4)

                'withholding account number
                sData = clsCoState.GetAccountWH("MD").PadLeft(8, "0")
                sbRecord.Insert(221, sData)

                'fill in blank space
                sbRecord.Insert(229, New String(" ", 267))

                'set the current date using format CCYYMMDD
                sbRecord.Insert(496, Format(Now, "yyyyMMdd"))

                'set the time
                sbRecord.Insert(504, Format(Now, "HHmmss") & "22")

            ' Every other format leaves the state area blank.
            Case Else 'option default

                'add blank space
                sbRecord.Insert(221, New String(" ", 291))

        End Select

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function
    ''' <summary>
    ''' Builds one RW employee record from a built W-2. It is called only for primary W-2s and only
    ''' when the chosen format writes RW records.
    ''' </summary>
    Private Function gcGetRecRW(ByVal zW2 As Reports.W2FormController.W2Type) As System.Text.StringBuilder

        '============================================================================
        'PUPOSE: Get the RW record for the W2 data.
        '============================================================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String
        Dim sName As String

        'get the formatted name
        sName = Support.cGen.FormatName(Reports.AppState.Company.NameFormat, _
                                        zW2.FirstName, _
                                        zW2.MiddleName, _
                                        zW2.LastName, _
                                        "", _
                                        zW2.Suffix) & _
                ", "

        'create a new record
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RW")

        'ssan
        sData = zW2.SSAN.Replace("-", "").Trim
        ' An empty or invalid SSN is written as nine zeros. ProcessClick has already logged the
        ' problem.
        If sData = "" Or Not ValidSsan(sData) Then
            sbRecord.Insert(2, "000000000")
        Else
            sbRecord.Insert(2, sData)
        End If

        'first name
        sData = zW2.FirstName.Trim.ToUpper
        ' Names are not padded. For example, "ANN" fills offsets 11 to 13, offsets 14 to 25 keep
        ' the blank fill, and the middle name goes at 26.
        sbRecord.Insert(11, sData)

        'middle initial
        sData = zW2.MiddleName.Trim.ToUpper
        sbRecord.Insert(26, sData)

        'last name
        sData = zW2.LastName.Trim.ToUpper
        sbRecord.Insert(41, sData)

        'suffix
        sData = zW2.Suffix.Trim.ToUpper
        ' The suffix, address lines and city are cut to their slot widths, so the next fixed
        ' offset never lands inside them.
        If sData.Length > 4 Then
            sData = sData.Substring(0, 4)
        End If
        sbRecord.Insert(61, sData)

        'street address 2
        sData = zW2.Address.Street2.Trim.ToUpper
        If sData.Length > 22 Then
            sData = sData.Substring(0, 22)
        End If
        sbRecord.Insert(65, sData)

        'street address 1
        sData = zW2.Address.Street1.Trim.ToUpper
        If sData.Length > 22 Then
            sData = sData.Substring(0, 22)
        End If
        sbRecord.Insert(87, sData)

        'city address
        sData = zW2.Address.City.Trim.ToUpper
        If sData.Length > 22 Then
            sData = sData.Substring(0, 22)
        End If
        sbRecord.Insert(109, sData)

        'add province or state
        If zW2.Address.UseCountryCode Then


            'foreign address information (use blanks and zeros)
            sbRecord.Insert(131, "  ")
            sbRecord.Insert(133, "     ")
            sbRecord.Insert(138, "    ")
            sbRecord.Insert(142, "     ")

            'get the province for the foreign address
            sData = zW2.Address.Province.ToUpper
            sbRecord.Insert(147, sData)

            'get the postal code
            sData = zW2.Address.PostalCode
            sbRecord.Insert(170, sData)

            'get the address code
            sData = zW2.Address.CountryCode.ToUpper
            sbRecord.Insert(185, sData)

        Else

            'get the state for the domestic address
            sData = zW2.Address.State
            ' The domestic state is inserted as stored, with no Trim and no case change.
            sbRecord.Insert(131, sData)

            'get the five digit zip code for domestic address
            sData = lPadRight(5, zW2.Address.PostalCode)
            sbRecord.Insert(133, sData)

            'get the four digit zip code
            sData = lPadRight(4, zW2.Address.PostalCode)
            sbRecord.Insert(138, sData)
            sbRecord.Insert(142, "     ")
            sbRecord.Insert(147, New String(" ", 23))
            sbRecord.Insert(170, New String(" ", 15))
            sbRecord.Insert(185, "  ")

        End If

        'add code 1
        sData = Format(zW2.FedWages, "0.00")
        ' Every amount is formatted with two decimals, has the point removed and is left-padded
        ' with zeros. For example, 1234.5 becomes "1234.50", then "123450", then "00000123450".
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(187, sData)

        'add code 2
        sData = Format(zW2.FedTax, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(198, sData)

        'add code a
        sData = Format(zW2.SSWages, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(209, sData)

        'add code as
        sData = Format(zW2.SSTax, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(220, sData)

        'add code c
        sData = Format(zW2.MedWages, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(231, sData)

        'add code cs
        sData = Format(zW2.MedTax, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(242, sData)

        'add code t
        sData = Format(zW2.SSTips, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(253, sData)

        'add code e
        sData = Format(zW2.EIC, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(264, sData)

        'add code dependent care
        sData = Format(zW2.DependentCare, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(275, sData)

        'add code d
        sData = Format(zW2.Plan401k, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(286, sData)

        'add code e
        sData = Format(zW2.Plan403b, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(297, sData)

        'add code f
        sData = Format(zW2.Plan408k6, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(308, sData)

        'add code g
        sData = Format(zW2.Plan457b, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(319, sData)

        'add code h
        sData = Format(zW2.Plan501c18d, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(330, sData)

        'add code ee
        sbRecord.Insert(341, New String("0", 11))

        'add code ja
        sData = Format(zW2.NonQual457, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(352, sData)

        'add code jb
        sData = Format(zW2.HealthSavings, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(363, sData)

        'add code jc
        sData = Format(zW2.NonQualNot457, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(374, sData)

        'add code jd
        sData = Format(zW2.CombatPay, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(385, sData)

        'add code je
        sbRecord.Insert(396, New String(" ", 11))

        'add code ls
        sData = Format(zW2.LifeInsurance, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(407, sData)

        'add code zz
        sData = Format(0, "0.00")
        ' A zero amount gives "000", which pads to eleven zeros.
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(418, sData)

        'add code to
        sData = Format(zW2.Plan409A_Y, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(429, sData)

        'add code aa
        sData = Format(zW2.Roth401k, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(440, sData)

        'add code bb
        sData = Format(zW2.Roth403b, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(451, sData)

        'add filler
        sbRecord.Insert(462, New String(" ", 23))

        'statutory employee
        If zW2.Statutory Then
            sData = "1"
        Else
            sData = "0"
        End If
        sbRecord.Insert(485, sData)
        ' Offset 486 is a single blank between the statutory flag and the retirement flag.
        sbRecord.Insert(486, " ")

        'retirement employee
        If zW2.Retirement Then
            sData = "1"
        Else
            sData = "0"
        End If
        sbRecord.Insert(487, sData)

        'sick pay
        If zW2.SickPay Then
            sData = "1"
        Else
            sData = "0"
        End If
        sbRecord.Insert(488, sData)

        'add filler
        sbRecord.Insert(489, New String(" ", 23))

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function
    ''' <summary>
    ''' Builds the RO record for an employee whose W-2 requires one. Besides the five amounts taken
    ''' from the W-2, the other amount slots are written as zeros or blanks.
    ''' </summary>
    Private Function gcGetRecRO(ByVal zW2 As Reports.W2FormController.W2Type) As System.Text.StringBuilder

        '============================================================================
        'PUPOSE: Get the RO record for the W2 data only if one form W-2 is required.
        '============================================================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String

        'create a new record
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RO")

        'blank filler
        sbRecord.Insert(2, New String(" ", 9))

        'add code a
        sData = Format(zW2.AllocatedTips, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        ' The amounts use the same format as the RW record: two decimals, no point, and eleven
        ' digits with leading zeros.
        sbRecord.Insert(11, sData)

        'add code v
        sbRecord.Insert(22, New String("0", 11))

        'add code n
        sData = Format(zW2.MedicalSavings, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(33, sData)

        'add code ep
        sData = Format(zW2.Simple, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(44, sData)

        'add code t
        sData = Format(zW2.AdoptionCost, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(55, sData)

        'add code ie
        sData = New String("0", 11)
        sbRecord.Insert(66, sData)

        'add code ib
        sData = New String("0", 11)
        sbRecord.Insert(77, sData)

        'add code to
        sData = Format(zW2.Plan409A_Z, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        sbRecord.Insert(88, sData)

        'add ira indicator and blanks
        sbRecord.Insert(99, New String(" ", 165))

        'add union a
        sbRecord.Insert(265, " ")

        'add filler
        sbRecord.Insert(265, New String(" ", 9))

        'add gross life ins
        sData = New String("0", 11)
        sbRecord.Insert(274, sData)

        'add code fa
        sData = New String("0", 11)
        sbRecord.Insert(285, sData)

        'add code fb
        sData = New String("0", 11)
        sbRecord.Insert(296, sData)

        'add code fc
        sData = New String("0", 11)
        sbRecord.Insert(307, sData)

        'add code fd
        sData = New String("0", 11)
        sbRecord.Insert(318, sData)

        'add code fe
        sData = New String("0", 11)
        sbRecord.Insert(329, sData)

        'add code d1
        sData = New String("0", 11)
        sbRecord.Insert(340, sData)

        'add code d2
        sData = New String(" ", 11)
        ' The code d2 slot is filled with blanks rather than zeros.
        sbRecord.Insert(351, sData)

        'add code g
        sData = New String("0", 11)
        sbRecord.Insert(362, sData)

        'add code gd
        sData = New String("0", 11)
        sbRecord.Insert(373, sData)

        'add filler
        sbRecord.Insert(384, New String(" ", 128))

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function
    ''' <summary>
    ''' The second argument is the record count printed at offset 2. The fourth is printed only for
    ''' PA, and ProcessClick fills it with the company's RS count.
    ''' </summary>
    Private Function gcGetRecRT(ByVal zW2 As Reports.W2FormController.W2Type, _
                                ByVal iW2Count As Integer, _
                                ByVal sState As String, _
                                ByVal iRWCount As Integer) As System.Text.StringBuilder

        '==========================================
        'PURPOSE:  Get the RT record for the w2.
        '==========================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String

        'create a new record
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RT")

        'add record count
        sData = CType(iW2Count, String).PadLeft(7, "0")
        ' The count is left-padded with zeros to seven digits. For example, 42 gives "0000042".
        sbRecord.Insert(2, sData)

        'add fed wages
        If sState = "CT" Or sState = "MA" Then
            ' For CT and MA, the two leading amount slots hold the company's state wages and state
            ' tax instead of the federal amounts.
            sData = Format(mdcRSGrossWage, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
        Else
            sData = Format(zW2.FedWages, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
        End If
        sbRecord.Insert(9, sData)

        'add code 2
        If sState = "CT" Or sState = "MA" Then
            sData = Format(mdcRSTaxWithheld, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
        Else
            sData = Format(zW2.FedTax, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
        End If
        sbRecord.Insert(24, sData)

        'add code a
        If sState = "CT" Or sState = "MA" Then
            ' For CT and MA, everything after the two amounts is blank.
            sbRecord.Insert(39, New String(" ", 473))
        Else
            sData = Format(zW2.SSWages, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            ' RT amounts are fifteen digits wide. For example, 1234.5 becomes "000000000123450".
            sbRecord.Insert(39, sData)

            'add code as
            sData = Format(zW2.SSTax, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(54, sData)

            'add code c
            sData = Format(zW2.MedWages, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(69, sData)

            'add code cs
            sData = Format(zW2.MedTax, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(84, sData)

            'add code t
            sData = Format(zW2.SSTips, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(99, sData)

            'add code e
            sData = Format(zW2.EIC, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(114, sData)

            'add code o
            sData = Format(zW2.DependentCare, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(129, sData)

            'add code d
            sData = Format(zW2.Plan401k, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(144, sData)

            'add code e
            sData = Format(zW2.Plan403b, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(159, sData)

            'add code f
            sData = Format(zW2.Plan408k6, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(174, sData)

            'add code g
            sData = Format(zW2.Plan457b, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(189, sData)

            'add code h
            sData = Format(zW2.Plan501c18d, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(204, sData)

            'add code ee
            sData = New String("0", 15)
            sbRecord.Insert(219, sData)

            'add code j
            sData = Format(zW2.NonQual457, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(234, sData)

            'add code w
            sData = Format(zW2.HealthSavings, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(249, sData)

            'add code jc
            sData = Format(zW2.NonQualNot457, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(264, sData)

            'add code y
            sData = Format(zW2.CombatPay, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(279, sData)

            'add code ls
            sData = Format(zW2.LifeInsurance, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            ' The combat pay field ends at offset 293, so offsets 294 to 308 keep the blank fill
            ' before the life insurance amount.
            sbRecord.Insert(309, sData)

            'add code ga
            sData = Format(zW2.Fed3rdParty, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(15, "0")
            sbRecord.Insert(324, sData)

            'add undeclared income
            If sState = "PA" Then
                ' PA leaves this slot blank; every other format writes the stock income amount.
                sData = New String(" ", 15)
            Else
                sData = Format(zW2.StockIncome, "0.00")
                sData = sData.Replace(".", "")
                sData = sData.PadLeft(15, "0")
            End If
            sbRecord.Insert(339, sData)

            If sState = "PA" Then

                'add blank fill for option state (3) here
                sbRecord.Insert(354, New String(" ", 136))

                'add state total count field
                sData = CType(iRWCount, String).PadLeft(7, "0")
                ' PA adds the company's RS count and the company's state wage and tax sums at the
                ' end of the record.
                sbRecord.Insert(475, sData)

                'add state wages
                sData = Format(mdcRSGrossWage, "0.00")
                sData = sData.Replace(".", "")
                sData = sData.PadLeft(15, "0")
                sbRecord.Insert(482, sData)

                'add state tax withheld 
                sData = Format(mdcRSTaxWithheld, "0.00")
                sData = sData.Replace(".", "")
                sData = sData.PadLeft(15, "0")
                sbRecord.Insert(497, sData)

            Else

                'add code ta
                sData = Format(zW2.Plan409A_Y, "0.00")
                sData = sData.Replace(".", "")
                sData = sData.PadLeft(15, "0")
                sbRecord.Insert(354, sData)

                'add code aa
                sData = Format(zW2.Roth401k, "0.00")
                sData = sData.Replace(".", "")
                sData = sData.PadLeft(15, "0")
                sbRecord.Insert(369, sData)

                'add code bb
                sData = Format(zW2.Roth403b, "0.00")
                sData = sData.Replace(".", "")
                sData = sData.PadLeft(15, "0")
                ' The three amounts end at offset 398, and the rest of the record is blank.
                sbRecord.Insert(384, sData)

                'add filler
                sbRecord.Insert(399, New String(" ", 113))

            End If

        End If

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord
    End Function
    ''' <summary>
    ''' Builds the RU totals from the company's RO sums. The second argument is the RO count, and
    ''' the method also writes that count to the log.
    ''' </summary>
    Private Function gcGetRecRU(ByVal zW2 As Reports.W2FormController.W2Type, ByVal iW2Count As Integer) As System.Text.StringBuilder

        '==========================================
        'PURPOSE:  Get the RU record.
        '==========================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String

        'create a new record
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RU")

        'add record count
        sData = CType(iW2Count, String).PadLeft(7, "0")
        ' The RO count is left-padded with zeros to seven digits.
        sbRecord.Insert(2, sData)

        'add code a
        sData = Format(zW2.AllocatedTips, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(15, "0")
        ' Amounts are fifteen digits wide, as in the RT record.
        sbRecord.Insert(9, sData)

        'add code v
        sbRecord.Insert(24, New String("0", 15))

        'add code n
        sData = Format(zW2.MedicalSavings, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(15, "0")
        sbRecord.Insert(39, sData)

        'add code ep
        sData = Format(zW2.Simple, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(15, "0")
        sbRecord.Insert(54, sData)

        'add code t
        sData = Format(zW2.AdoptionCost, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(15, "0")
        sbRecord.Insert(69, sData)

        'add code ie
        sbRecord.Insert(84, New String("0", 15))

        'add code ib
        sbRecord.Insert(99, New String("0", 15))

        'add code oe
        sData = Format(zW2.Plan409A_Z, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(15, "0")
        sbRecord.Insert(114, sData)

        'add filler
        sbRecord.Insert(129, New String(" ", 225))

        'add code fa
        sbRecord.Insert(354, New String("0", 15))

        'add code fb
        sbRecord.Insert(369, New String("0", 15))

        'add code fc
        sbRecord.Insert(384, New String("0", 15))

        'add code fd
        sbRecord.Insert(399, New String("0", 15))

        'add code fe
        sbRecord.Insert(414, New String("0", 15))

        'add code fg
        sbRecord.Insert(429, New String("0", 15))

        'add code d1
        sbRecord.Insert(444, New String("0", 15))

        'add code d2
        sbRecord.Insert(459, New String("0", 15))

        'add code g
        sbRecord.Insert(474, New String("0", 15))

        'add code gd
        sbRecord.Insert(489, New String(" ", 23))

        'print the individual totals
        mrsResults.AddItem("  Total RO records: " & iW2Count)

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord
    End Function
    ''' <summary>
    ''' Builds the final RF record. The first argument is the main count; the third is printed only
    ''' for PA.
    ''' </summary>
    Private Function gcGetRecRF(ByVal iRWCount As Integer, _
                               ByVal sState As String, _
                               ByVal iRTCount As Integer) As System.Text.StringBuilder

        '==========================================
        'PURPOSE:  Get the RF record.
        '==========================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String

        'create a new record
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RF")

        'add record count
        If sState = "CT" Then
            ' CT writes its RS total as a nine-digit count, followed by the run-wide state wages
            ' and tax as sixteen-digit amounts.
            sData = CType(iRWCount, String).PadLeft(9, "0")
            sbRecord.Insert(2, sData)

            'add state wages
            sData = Format(mdcRVGrossWage, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(16, "0")
            ' For example, 1234.5 becomes "0000000000123450".
            sbRecord.Insert(11, sData)

            'add state tax
            sData = Format(mdcRVTaxWithheld, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(16, "0")
            sbRecord.Insert(27, sData)
            sbRecord.Insert(43, New String(" ", 469))
        Else

            ' Every other format puts five blanks before the nine-digit count at offset 7.
            sbRecord.Insert(2, "     ")
            sData = CType(iRWCount, String).PadLeft(9, "0")
            sbRecord.Insert(7, sData)
            Select Case sState
                Case "PA"
                    ' Inserting blanks into an area that is already blank changes nothing. PA's
                    ' net result is blanks up to offset 474, then the count and the run-wide state
                    ' sums.
                    sbRecord.Insert(16, New String(" ", 459)) 'company number
                    sbRecord.Insert(354, New String(" ", 136))
                    sData = CType(iRTCount, String).PadLeft(7, "0")
                    sbRecord.Insert(475, sData)
                    sData = Format(mdcRVGrossWage, "0.00")
                    sData = sData.Replace(".", "")
                    sData = sData.PadLeft(15, "0")
                    sbRecord.Insert(482, sData)
                    sData = Format(mdcRVTaxWithheld, "0.00")
                    sData = sData.Replace(".", "")
                    sData = sData.PadLeft(15, "0")
                    sbRecord.Insert(497, sData)
                Case Else
                    ' For the default format, everything after the count is blank.
                    sbRecord.Insert(16, New String(" ", 496)) 'company number
            End Select
        End If

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function


    ''' <summary>
    ''' Builds the default RS record for one state or local slot of an employee. The record's state
    ''' is the state of the matching slot, so a local record is laid out by its state slot's rules.
    ''' Many fields depend on that state.
    ''' </summary>
    Private Function gcGetRecRS(ByVal zW2 As Reports.W2FormController.W2Type, _
                                ByVal iFlag As ppRSSource) As System.Text.StringBuilder

        '==============================================
        'PUPOSE: Get the RS record for the W2 data.
        '==============================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String
        Dim sControl As String = ""
        Dim sState As String = ""

        ' Both working strings start empty, so a StateUI call leaves the state empty, and later
        ' selects fall to their empty or Else cases.
        sControl = ""
        sState = ""

        'create a new record
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RS")

        'set the state
        Select Case iFlag
            ' State and combined records use the state's two-digit code, except MD, which gets two
            ' blanks.
            Case ppRSSource.State0, ppRSSource.Combo0
                sState = zW2.State0
                If sState = "MD" Then
                    sControl = "  "
                Else
                    sControl = ControlNumber(sState)
                End If
            ' A local record gets the OH code only when its state slot is OH; otherwise it gets
            ' two blanks.
            Case ppRSSource.Local0
                sState = zW2.State0
                If sState = "OH" Then
                    sControl = ControlNumber("OH")
                Else
                    sControl = "  "
                End If
            Case ppRSSource.State1, ppRSSource.Combo1
                sState = zW2.State1
                If sState = "MD" Then
                    sControl = "  "
                Else
                    sControl = ControlNumber(sState)
                End If
            Case ppRSSource.Local1
                sState = zW2.State1
                If sState = "OH" Then
                    sControl = ControlNumber("OH")
                Else
                    sControl = "  "
                End If

        End Select
        ' A StateUI call reaches here with an empty string, so offsets 2 and 3 keep the blank
        ' fill.
        sbRecord.Insert(2, sControl)

        'set the taxing entity code
        If sState = "AR" Then
            ' AR, MD, NJ and OH leave the five-character entity slot blank; every other state uses
            ' the slot's own entity code.
            sControl = New String(" ", 5)
        ElseIf sState = "MD" Then
            sControl = New String(" ", 5)
        ElseIf sState = "NJ" Then
            sControl = New String(" ", 5)
        ElseIf sState = "OH" Then
            sControl = New String(" ", 5)
        Else

            Select Case iFlag
                Case ppRSSource.State0, ppRSSource.Combo0
                    sControl = zW2.State0Entity
                Case ppRSSource.Local0
                    sControl = zW2.Local0Entity
                Case ppRSSource.State1, ppRSSource.Combo1
                    sControl = zW2.State1Entity
                Case ppRSSource.Local1
                    sControl = zW2.Local1Entity
                Case ppRSSource.StateUI
                    sControl = New String(" ", 5)
            End Select

        End If
        ' The entity code is not padded, so a shorter code leaves the rest of offsets 4 to 8
        ' blank.
        sbRecord.Insert(4, sControl)


        'add ssan
        sControl = zW2.SSAN.Replace("-", "").Trim
        ' An empty or invalid SSN is written as nine zeros, as in the RW record.
        If sControl = "" Or Not ValidSsan(sControl) Then
            sbRecord.Insert(9, "000000000")
        Else
            sbRecord.Insert(9, sControl)
        End If

        'add first name
        sControl = zW2.FirstName.Trim.ToUpper.PadRight(15, " ")
        ' The first name is padded to its 15-character width but not cut, so only names longer
        ' than 15 characters can run past the slot.
        sbRecord.Insert(18, sControl)

        'add middle name
        sControl = zW2.MiddleName.Trim.ToUpper.PadRight(15, " ")
        sbRecord.Insert(33, sControl)

        'add last name
        sControl = zW2.LastName.Trim.ToUpper.PadRight(20, " ")
        sbRecord.Insert(48, sControl)

        'add suffix
        sControl = zW2.Suffix.Trim.ToUpper
        If sControl.Length > 4 Then
            sControl = sControl.Substring(0, 4)
        End If
        ' The suffix and the address lines are cut to their widths.
        sbRecord.Insert(68, sControl)

        'add address line 2
        sControl = zW2.Address.Street2.Trim.ToUpper
        If sControl.Length > 22 Then
            sControl = sControl.Substring(0, 22)
        End If
        sbRecord.Insert(72, sControl)

        'add address line 1
        sControl = zW2.Address.Street1.Trim.ToUpper
        If sControl.Length > 22 Then
            sControl = sControl.Substring(0, 22)
        End If
        sbRecord.Insert(94, sControl)

        'add city
        sControl = zW2.Address.City.Trim.ToUpper
        If sControl.Length > 22 Then
            sControl = sControl.Substring(0, 22)
        End If
        sbRecord.Insert(116, sControl)

        'set the state of record
        If zW2.Address.UseCountryCode Then
            ' For a foreign address, the state, ZIP and extension slots are blank.
            sControl = New String(" ", 2)
        Else
            sControl = zW2.Address.State
        End If
        sbRecord.Insert(138, sControl)

        'set the five digit zipcode
        If zW2.Address.UseCountryCode Then
            sControl = New String(" ", 5)
        Else
            sControl = lPadRight(5, zW2.Address.PostalCode)
        End If
        sbRecord.Insert(140, sControl)

        'set the four digut zipcode
        If zW2.Address.UseCountryCode Then
            sControl = New String(" ", 4)
        Else
            sControl = lPadRight(4, zW2.Address.PostalCode)
        End If
        sbRecord.Insert(145, sControl)
        ' Five blanks close the ZIP block before offset 154.
        sbRecord.Insert(149, New String(" ", 5))

        'set the foreign or domestic address
        If sState = "MD" Then
            ' For MD, the entire foreign-address, unemployment and account area from offset 154 to
            ' 277 is blank.
            sbRecord.Insert(154, New String(" ", 124))
        Else

            'set the domestic or foreign address
            If zW2.Address.UseCountryCode Then
                ' For a domestic address, the province, postal code and country slots are blank.
                sControl = zW2.Address.Province.ToUpper
            Else
                sControl = New String(" ", 23)
            End If
            sbRecord.Insert(154, sControl)

            If zW2.Address.UseCountryCode Then
                sControl = zW2.Address.PostalCode
            Else
                sControl = New String(" ", 15)
            End If
            sbRecord.Insert(177, sControl)

            If zW2.Address.UseCountryCode Then
                sControl = zW2.Address.CountryCode.ToUpper
            Else
                sControl = New String(" ", 2)
            End If
            sbRecord.Insert(192, sControl)


            'reserved area
            sbRecord.Insert(194, New String(" ", 2))

            ' NJ, GA and MD write blanks in this unemployment block; every other state writes
            ' zeros.
            Select Case sState
                Case "NJ", "GA", "MD"
                    sControl = New String(" ", 6)
                Case Else
                    sControl = "000000"
            End Select
            sbRecord.Insert(196, sControl)

            Select Case sState
                Case "NJ", "GA", "MD"
                    sControl = New String(" ", 11)
                Case Else
                    sControl = New String("0", 11)
            End Select
            sbRecord.Insert(202, sControl)

            Select Case sState
                Case "NJ", "GA", "MD"
                    sControl = New String(" ", 11)
                Case Else
                    sControl = New String("0", 11)
            End Select
            sbRecord.Insert(213, sControl)

            Select Case sState
                Case "NJ", "GA", "MD"
                    sControl = "  "
                Case Else
                    sControl = "00"
            End Select
            sbRecord.Insert(224, sControl)


            'add unemployment insurance date entered
            Select Case sState
                Case "AR", "GA", "MD", "NJ"
                    sControl = New String(" ", 8)
                Case Else

                    ' This fixed sentinel date means no date was set, so the field is left blank.
                    If zW2.DateHired = New Date(1753, 1, 1) Then
                        sControl = New String(" ", 8)
                    Else
                        ' For example, a hire date of March 5 is written as "03" then "05"
                        ' followed by the four-digit year.
                        sControl = Format(zW2.DateHired, "MMddyyyy")
                    End If

            End Select
            sbRecord.Insert(226, sControl)

            'add unemployment insurance date ended
            Select Case sState
                Case "AR", "GA", "MD", "NJ"
                    sControl = New String(" ", 8)
                Case Else

                    If zW2.DateTerminated = New Date(1753, 1, 1) Then
                        sControl = New String(" ", 8)
                    Else
                        sControl = Format(zW2.DateTerminated, "MMddyyyy")
                    End If
            End Select
            sbRecord.Insert(234, sControl)

            'add blank fill
            sbRecord.Insert(242, New String(" ", 5))

            'add state unemployment account and tax reporting number
            Select Case sState
                ' The account slot is 20 characters. AL builds it from the 10-digit withholding
                ' account, the 9-digit EIN and one blank.
                Case "AR"
                    sControl = New String(" ", 20)
                Case "AL"
                    sControl = clsCoState.GetAccountWH("AL").PadLeft(10, "0")
                    sControl = sControl & Reports.AppState.Company.GetSetting("Federal", "EIN", "").Replace("-", "").PadLeft(9, "0")
                    sControl = sControl & " "
                Case "GA"
                    'individual State WH records were combined into the RT record
                    sControl = New String(" ", 20)
                Case "KY"
                    ' KY left-pads the account with zeros; LA and NJ remove dashes, slashes and
                    ' spaces and pad it on the right with blanks.
                    sControl = clsCoState.GetAccountWH(sState).PadLeft(20, "0")
                Case "LA"
                    sControl = clsCoState.GetAccountWH(sState).Replace("-", "")
                    sControl = sControl.Replace("/", "")
                    sControl = sControl.Replace(" ", "")
                    sControl = sControl.PadRight(20, " ")
                Case "MD"
                    sControl = New String(" ", 20)
                Case "NE"
                    ' NE removes the literal "21-" from the account before padding it with zeros.
                    sControl = clsCoState.GetAccountWH(sState).Replace("21-", "")
                    sControl = sControl.PadLeft(20, "0")
                Case "NJ"
                    sControl = clsCoState.GetAccountWH(sState).Replace("-", "")
                    sControl = sControl.Replace("/", "")
                    sControl = sControl.Replace(" ", "")
                    sControl = sControl.PadRight(20, " ")
                Case "OH"
                    sControl = clsCoState.GetAccountWH(sState).Replace("-", "")
                    sControl = sControl.PadRight(20, " ")
                ' A record with no state gets a blank account, and the account lookup is never
                ' called with an empty code.
                Case ""
                    sControl = New String(" ", 20)
                Case Else
                    sControl = clsCoState.GetAccountWH(sState).PadRight(20, " ")
            End Select
            sbRecord.Insert(247, sControl)
            ' Six blanks close the block before the state code at offset 273.
            sbRecord.Insert(267, New String(" ", 6))

        End If


        'add state code
        Select Case sState
            ' For NJ nothing is inserted at offset 273, so its two positions keep the blank fill.
            Case "NJ"
                sControl = "  "
            Case Else
                Select Case iFlag
                    Case ppRSSource.State0, ppRSSource.Combo0
                        sControl = ControlNumber(sState)
                    Case ppRSSource.Local0
                        sControl = "  "
                    Case ppRSSource.State1, ppRSSource.Combo1
                        sControl = ControlNumber(sState)
                    Case ppRSSource.Local1
                        sControl = "  "
                    Case ppRSSource.StateUI
                        sControl = ControlNumber(sState)
                End Select
                ' Local slots get two blanks, and state, combined and StateUI slots get the
                ' state's code.
                sbRecord.Insert(273, sControl)
        End Select

        'add state wages
        Select Case iFlag
            ' Only state and combined slots carry state wages; local and StateUI slots get eleven
            ' zeros.
            Case ppRSSource.State0, ppRSSource.Combo0
                sControl = Format(zW2.State0Wages, "0.00")
            Case ppRSSource.State1, ppRSSource.Combo1
                sControl = Format(zW2.State1Wages, "0.00")
            Case Else
                sControl = New String("0", 11)
        End Select
        ' Eleven zeros pass through the point removal and the padding unchanged.
        sControl = sControl.Replace(".", "")
        sControl = sControl.PadLeft(11, "0")
        sbRecord.Insert(275, sControl)

        'add state tax
        Select Case iFlag
            Case ppRSSource.State0, ppRSSource.Combo0
                sControl = Format(zW2.State0Tax, "0.00")
            Case ppRSSource.State1, ppRSSource.Combo1
                sControl = Format(zW2.State1Tax, "0.00")
            Case Else
                sControl = New String("0", 11)
        End Select
        sControl = sControl.Replace(".", "")
        sControl = sControl.PadLeft(11, "0")
        sbRecord.Insert(286, sControl)

        'add the other state data
        Select Case sState
            ' AL places the federal tax as ten digits at offset 297.
            Case "AL"
                sControl = Format(zW2.FedTax, "0.00")
                sControl = sControl.Replace(".", "")
                sControl = sControl.PadLeft(10, "0")
                sbRecord.Insert(297, sControl)
            Case "GA"
                'reserved for the period end date
                sControl = "12/31/2009"
                sbRecord.Insert(297, sControl)
            ' OH combined records carry the federal wages here. Other OH records write "0", which
            ' pads to ten zeros.
            Case "OH"
                If iFlag = ppRSSource.Combo0 Or iFlag = ppRSSource.Combo1 Then
                    sControl = Format(zW2.FedWages, "0.00")
                Else
                    sControl = "0"
                End If
                sControl = sControl.Replace(".", "")
                sControl = sControl.PadLeft(10, "0")
                sbRecord.Insert(297, sControl)
            ' MD fills this slot with zeros; states not listed leave it blank.
            Case "MD"
                sbRecord.Insert(297, New String("0", 10))
            Case Else
                sbRecord.Insert(297, New String(" ", 10))
        End Select

        'set the local tax block
        Select Case sState

            ' AR leaves the 30-character local block blank.
            Case "AR"

                sbRecord.Insert(307, New String(" ", 30))

            Case "GA"

                'add local tax code
                Select Case iFlag
                    ' GA takes the local type code from the local or combined slot with the same
                    ' number. If the code is Nothing, a single blank is used.
                    Case ppRSSource.Local0, ppRSSource.Combo0
                        sControl = zW2.Local0TypeCode
                    Case ppRSSource.Local1, ppRSSource.Combo1
                        sControl = zW2.Local1TypeCode
                    Case Else
                        sControl = " "
                End Select
                If IsNothing(sControl) Then sControl = " "
                sbRecord.Insert(307, sControl)

                sbRecord.Insert(308, New String(" ", 22))

                'state withholding account number
                sControl = clsCoState.GetAccountWH(sState).Replace("-", "")
                ' GA's account has dashes, slashes and spaces removed.
                sControl = sControl.Replace("/", "")
                sControl = sControl.Replace(" ", "")
                If IsNothing(sControl) Then sControl = New String(" ", 9)
                ' The account is cut to 9 and left-padded with blanks. For example, "1234567"
                ' becomes two blanks followed by "1234567".
                If (sControl.Length > 9) Then sControl = sControl.Substring(0, 9)
                sControl = sControl.PadLeft(9, " ")
                sbRecord.Insert(330, sControl)

            Case "NJ"
                ' NJ writes "000" and blanks for the local block.
                sbRecord.Insert(307, "000")
                sbRecord.Insert(310, New String(" ", 27))
            Case "MD"
                sbRecord.Insert(307, New String(" ", 30))
                ' MD leaves the block blank except for the company EIN, without dashes, at offset
                ' 327.
                sData = Reports.AppState.Company.GetSetting("Federal", "EIN", "").Replace("-", "")
                sbRecord.Insert(327, sData)
                sbRecord.Insert(336, " ")
            Case Else
                ' For the default layout, state slots get a blank type code and zero amounts,
                ' while local and combined slots carry their local amounts.
                Select Case iFlag
                    Case ppRSSource.Local0, ppRSSource.Combo0
                        sControl = zW2.Local0TypeCode
                    Case ppRSSource.Local1, ppRSSource.Combo1
                        sControl = zW2.Local1TypeCode
                    Case Else
                        sControl = " "
                End Select
                If IsNothing(sControl) Then sControl = " "
                sbRecord.Insert(307, sControl)

                Select Case iFlag
                    Case ppRSSource.Local0, ppRSSource.Combo0
                        sControl = Format(zW2.Local0Wages, "0.00")
                    Case ppRSSource.Local1, ppRSSource.Combo1
                        sControl = Format(zW2.Local1Wages, "0.00")
                    Case Else
                        sControl = New String("0", 11)
                End Select
                sControl = sControl.Replace(".", "")
                sControl = sControl.PadLeft(11, "0")
                sbRecord.Insert(308, sControl)

                ' This Select has no Else. A state slot keeps the eleven zeros from the wages
                ' step, so its local tax is also zeros.
                Select Case iFlag
                    Case ppRSSource.Local0, ppRSSource.Combo0
                        sControl = Format(zW2.Local0Tax, "0.00")
                    Case ppRSSource.Local1, ppRSSource.Combo1
                        sControl = Format(zW2.Local1Tax, "0.00")
                End Select
                sControl = sControl.Replace(".", "")
                sControl = sControl.PadLeft(11, "0")
                sbRecord.Insert(319, sControl)

                Select Case iFlag
                    Case ppRSSource.Local0, ppRSSource.Combo0
                        sControl = zW2.Local0Entity
                    Case ppRSSource.Local1, ppRSSource.Combo1
                        sControl = zW2.Local1Entity
                    Case Else
                        sControl = New String(" ", 7)
                End Select
                If IsNothing(sControl) Then sControl = New String(" ", 7)
                ' The entity code is left-padded with blanks to seven characters. A longer code is
                ' not cut.
                sControl = sControl.PadLeft(7, " ")
                sbRecord.Insert(330, sControl)
        End Select

        'set the state specific data
        Select Case sState

            Case "AL" 'option state (2)

                ' AL adds zeros, blanks and the year literal at offset 392.
                sbRecord.Insert(337, New String("0", 11))
                sbRecord.Insert(348, New String(" ", 44))

                'add tax year
                sbRecord.Insert(392, "2009")

                sbRecord.Insert(396, New String(" ", 16))

            Case "AR"

                ' AR puts the company EIN, without dashes, padded to 75 characters, in the state
                ' data area.
                sControl = Reports.AppState.Company.GetSetting("Federal", "EIN", "").Replace("-", "")
                sbRecord.Insert(337, sControl.PadRight(75, " "))

            Case "GA"

                'the employers name
                sControl = Reports.AppState.Company.Name.PadRight(57, " ")
                ' GA's employer name starts at offset 339, leaving 337 and 338 blank. It is padded
                ' to 57 characters but not cut.
                sbRecord.Insert(339, sControl)

                'the employers address information
                Dim zAddress As Support.cAddress

                zAddress = Reports.AppState.Company.Address
                sControl = zAddress.Street2.ToUpper.PadRight(22, " ")
                If sControl.Length > 22 Then sControl = sControl.Substring(0, 22)
                sbRecord.Insert(396, sControl)

                sControl = zAddress.Street1.ToUpper.PadRight(22, " ")
                If sControl.Length > 22 Then sControl = sControl.Substring(0, 22)
                sbRecord.Insert(418, sControl)

                'set the company's city
                sControl = zAddress.City.ToUpper.PadRight(22, " ")
                If sControl.Length > 22 Then sControl = sControl.Substring(0, 22)
                If sControl.Trim.Length = 0 Then
                    'error: missing company's city 
                    mrsResults.AddItem("  Error: Company's city is missing.")
                End If
                sbRecord.Insert(440, sControl)

                ' A foreign GA employer gets blank state and ZIP slots.
                If zAddress.UseCountryCode Then
                    'foreign address information (use blanks and zeros)
                    sbRecord.Insert(462, "  ")
                    sbRecord.Insert(464, "     ")
                    sbRecord.Insert(469, "    ")
                Else
                    'set the company's state
                    sControl = zAddress.State
                    sbRecord.Insert(462, sControl)

                    'set the company's zip code
                    sControl = lPadRight(5, zAddress.PostalCode)
                    sbRecord.Insert(464, sControl)

                    'set the company's extended zip code
                    sControl = lPadRight(4, zAddress.PostalCode)
                    sbRecord.Insert(469, sControl)
                End If

            Case "KY"

                ' KY fills four eleven-digit slots with zeros, followed by blanks.
                sbRecord.Insert(337, New String("0", 11))
                sbRecord.Insert(348, New String("0", 11))
                sbRecord.Insert(359, New String("0", 11))
                sbRecord.Insert(370, New String("0", 11))
                sbRecord.Insert(381, New String(" ", 31))

            Case "NJ"

                'first block = other state data
                sbRecord.Insert(337, New String(" ", 1))
                ' NJ blanks offsets 337 to 351 before its own amounts.
                sbRecord.Insert(338, New String(" ", 14))

                'look for all possible instances
                'of the UI/HC/WD amount
                sControl = ""
                ' The four "Other" boxes are scanned in order, and the last box with the prefix
                ' wins. For example, "UI/HC/WD12.34" gives "12.34", then "1234", padded to
                ' "01234".
                If Not IsNothing(zW2.Other0) Then
                    If zW2.Other0.Length > 8 Then
                        If zW2.Other0.Substring(0, 8) = "UI/HC/WD" Then
                            sControl = zW2.Other0.Substring(8)
                        End If
                    End If

                End If
                If Not IsNothing(zW2.Other1) Then
                    If zW2.Other1.Length > 8 Then
                        If zW2.Other1.Substring(0, 8) = "UI/HC/WD" Then
                            sControl = zW2.Other1.Substring(8)
                        End If
                    End If

                End If
                If Not IsNothing(zW2.Other2) Then
                    If zW2.Other2.Length > 8 Then
                        If zW2.Other2.Substring(0, 8) = "UI/HC/WD" Then
                            sControl = zW2.Other2.Substring(8)
                        End If
                    End If

                End If
                If Not IsNothing(zW2.Other3) Then
                    If zW2.Other3.Length > 8 Then
                        If zW2.Other3.Substring(0, 8) = "UI/HC/WD" Then
                            sControl = zW2.Other3.Substring(8)
                        End If
                    End If

                End If
                sControl = sControl.Replace(".", "")
                ' The value is padded to five characters but not cut.
                sControl = sControl.Trim.PadLeft(5, "0")
                sbRecord.Insert(352, sControl)

                'look for all possible instances
                'of the DI amount
                sControl = ""
                ' The same scan runs for the "DI" prefix, and again the last matching box wins.
                If Not IsNothing(zW2.Other0) Then
                    If zW2.Other0.Length > 2 Then
                        If zW2.Other0.Substring(0, 2) = "DI" Then
                            sControl = zW2.Other0.Substring(2)
                        End If
                    End If
                End If
                If Not IsNothing(zW2.Other1) Then
                    If zW2.Other1.Length > 2 Then
                        If zW2.Other1.Substring(0, 2) = "DI" Then
                            sControl = zW2.Other1.Substring(2)
                        End If
                    End If
                End If
                If Not IsNothing(zW2.Other2) Then
                    If zW2.Other2.Length > 2 Then
                        If zW2.Other2.Substring(0, 2) = "DI" Then
                            sControl = zW2.Other2.Substring(2)
                        End If
                    End If
                End If
                If Not IsNothing(zW2.Other3) Then
                    If zW2.Other3.Length > 2 Then
                        If zW2.Other3.Substring(0, 2) = "DI" Then
                            sControl = zW2.Other3.Substring(2)
                        End If
                    End If
                End If
                sControl = sControl.Replace(".", "")
                sControl = sControl.Trim.PadLeft(5, "0")
                sbRecord.Insert(357, sControl)

                'add retirement plan code
                If zW2.Retirement = True Then
                    ' NJ marks retirement plan participation with "P"; otherwise the slot is
                    ' blank.
                    sControl = "P"
                Else
                    sControl = " "
                End If
                sbRecord.Insert(362, sControl)

                'add section 125 from box 12 code d
                Dim blnHasBox As Boolean = False

                ' Each Box 12 slot with code D overwrites the earlier one, so the last match wins.
                ' For example, 150.00 gives "D" followed by "000015000".
                blnHasBox = False
                If zW2.Box12aCode = "D" Then blnHasBox = True : sControl = Format(zW2.Box12a, "0.00")
                If zW2.Box12bCode = "D" Then blnHasBox = True : sControl = Format(zW2.Box12b, "0.00")
                If zW2.Box12cCode = "D" Then blnHasBox = True : sControl = Format(zW2.Box12c, "0.00")
                If zW2.Box12dCode = "D" Then blnHasBox = True : sControl = Format(zW2.Box12d, "0.00")
                ' With no code D, the slot holds a blank and nine zeros.
                If blnHasBox = True Then
                    sbRecord.Insert(363, "D")
                    sControl = sControl.Replace(".", "")
                    sControl = sControl.Trim.PadLeft(9, "0")
                    sbRecord.Insert(364, sControl)
                Else
                    sbRecord.Insert(363, " ")
                    sbRecord.Insert(364, New String("0", 9))
                End If


            Case "MD"

                'use the state withholding account
                sControl = clsCoState.GetAccountWH(sState)
                ' MD's account is cut to eight characters.
                If sControl.Length > 8 Then sControl = sControl.Substring(0, 8)
                sbRecord.Insert(337, sControl)


                'total wages
                sControl = Format(zW2.FedWages, "0.00")
                ' MD writes the federal wages and the federal tax as eleven digits each.
                sControl = sControl.Replace(".", "")
                sControl = sControl.PadLeft(11, "0")
                sbRecord.Insert(345, sControl)

                'total tax
                sControl = Format(zW2.FedTax, "0.00")
                sControl = sControl.Replace(".", "")
                sControl = sControl.PadLeft(11, "0")
                sbRecord.Insert(356, sControl)

                'number of MD dependents
                Dim iMDDependents As Integer = 0

                ' Reads the exemption count from the employee's federal deduction. The employee Id
                ' is concatenated into the SQL text.
                Reports.AppState.Session2.CompanyFormats.Cmd.CommandText = _
                    "SELECT aEmDed.ExemptionsA " & _
                    "FROM aEm INNER JOIN (aCoDed INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed) ON aEm.Id = aEmDed.IdEm " & _
                    "WHERE aEm.Id = " & zW2.IdEm & " AND " & _
                          "aCoDed.Anchor = " & Support.cEnum.DedAnchor.CoFederal

                ' ExecuteScalar returns Nothing when there is no row, and IsDBNull(Nothing) is
                ' False. CType then turns Nothing into 0, so an employee with no row gets 0
                ' dependents.
                If Not IsDBNull(Reports.AppState.Session2.CompanyFormats.Cmd.ExecuteScalar) Then _
                    iMDDependents = CType(Reports.AppState.Session2.CompanyFormats.Cmd.ExecuteScalar, Integer)

                ' The count is two digits; for example, 3 becomes "03".
                sControl = CType(iMDDependents, String).PadLeft(2, "0")
                sbRecord.Insert(367, sControl)

                sbRecord.Insert(369, New String(" ", 43))

            Case Else

                sbRecord.Insert(337, New String(" ", 75))

        End Select

        'add state account number
        Select Case sState

            Case "AR"

                ' AR puts the withholding account, without dashes, padded to 75 characters, at
                ' offset 412.
                sControl = clsCoState.GetAccountWH(sState).Replace("-", "").PadRight(75, " ")
                sbRecord.Insert(412, sControl)

            Case "GA"

                ' GA's 9-digit EIN ends at offset 481, and five blanks follow at 482.
                sControl = Reports.AppState.Company.GetSetting("Federal", "EIN", "").Replace("-", "")
                sbRecord.Insert(473, sControl)
                sbRecord.Insert(482, New String(" ", 5))

            Case Else

                sbRecord.Insert(412, New String(" ", 75))

        End Select

        If sState = "MD" Then
            ' MD closes the record with the run's date at offset 496 and the time at 504.
            sbRecord.Insert(487, New String(" ", 10))
            sbRecord.Insert(496, Format(Now, "yyyyMMdd"))
            sbRecord.Insert(504, Format(Now, "HHmmss") & "22")
        Else
            sbRecord.Insert(487, New String(" ", 25))
        End If

        ' Because the record's state comes from one of the employee's two state slots, this counts
        ' nearly every RS record. The NE RV record prints the count.
        If zW2.State0 = sState Or zW2.State1 = sState Then
            miRVEmpCount += 1
        End If

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function
    ''' <summary>
    ''' Builds the NE summary record, which ProcessClick writes after each NE company's employees.
    ''' </summary>
    Private Function gcGetRecRV() As System.Text.StringBuilder

        '============================================================================
        'PUPOSE: Get the RV NE record for the state totals.
        '============================================================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String

        sData = ""

        'create a new summary record
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RV")

        'total employee count
        sData = miRVEmpCount.ToString.PadLeft(7, "0")
        ' The employee count is run-wide, while the amounts below are this company's sums.
        sbRecord.Insert(2, sData)

        'total NE wages
        sData = Format(mdcRSGrossWage, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(15, "0")
        ' Amounts are fifteen digits, as in the RT record.
        sbRecord.Insert(9, sData)

        'total NE tax
        sData = Format(mdcRSTaxWithheld, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(15, "0")
        sbRecord.Insert(24, sData)

        'add filler
        sbRecord.Insert(39, New String(" ", 473))

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function
    ''' <summary>
    ''' Builds the IN-style RS record. ProcessClick uses it for IN state slots and for any local
    ''' slot computed against wages, and it always writes the IN state code.
    ''' </summary>
    Private Function gcGetRecRSIN(ByVal zW2 As Reports.W2FormController.W2Type, _
                                  ByVal iFlag As ppRSSource) As System.Text.StringBuilder

        '===================================================
        'PUPOSE: Get the RS IN record for the W2 data only
        '===================================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String
        Dim sControl As String = ""
        Dim dcWages As Decimal
        Dim sState As String

        sState = "IN"

        'create a new record
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RS")

        'set the state id
        sControl = ControlNumber(sState)
        ' The state code at offset 2 is IN's code, and the entity slot is blank.
        sbRecord.Insert(2, sControl)

        'set the state entity code
        sControl = New String(" ", 5)

        sbRecord.Insert(4, sControl)

        'add ssan
        sControl = zW2.SSAN.Replace("-", "").Trim
        ' An empty or invalid SSN is written as nine zeros.
        If sControl = "" Or Not ValidSsan(sControl) Then
            sbRecord.Insert(9, "000000000")
        Else
            sbRecord.Insert(9, sControl)
        End If

        'add first name
        sControl = zW2.FirstName.Trim.ToUpper.PadRight(15, " ")
        sbRecord.Insert(18, sControl)

        'add middle name
        sControl = zW2.MiddleName.Trim.ToUpper.PadRight(15, " ")
        sbRecord.Insert(33, sControl)

        'add last name
        sControl = zW2.LastName.Trim.ToUpper.PadRight(20, " ")
        sbRecord.Insert(48, sControl)

        'add suffix
        sControl = zW2.Suffix.Trim.ToUpper
        If sControl.Length > 4 Then
            sControl = sControl.Substring(0, 4)
        End If
        sbRecord.Insert(68, sControl)

        'add address line 1
        sControl = zW2.Address.Street1.Trim.ToUpper
        If sControl.Length > 22 Then
            sControl = sControl.Substring(0, 22)
        End If
        ' Street1 goes at offset 72 and Street2 at 94, which is the opposite order to the default
        ' RS layout.
        sbRecord.Insert(72, sControl)

        'add address line 2
        sControl = zW2.Address.Street2.Trim.ToUpper
        If sControl.Length > 22 Then
            sControl = sControl.Substring(0, 22)
        End If
        sbRecord.Insert(94, sControl)

        'add city
        sControl = zW2.Address.City.Trim.ToUpper
        If sControl.Length > 22 Then
            sControl = sControl.Substring(0, 22)
        End If
        sbRecord.Insert(116, sControl)

        'set the state of record
        If zW2.Address.UseCountryCode Then
            sControl = New String(" ", 2)
        Else
            sControl = zW2.Address.State
        End If
        sbRecord.Insert(138, sControl)

        'set the five digit zipcode
        If zW2.Address.UseCountryCode Then
            sControl = New String(" ", 5)
        Else
            sControl = lPadRight(5, zW2.Address.PostalCode)
        End If
        sbRecord.Insert(140, sControl)

        'set the four digut zipcode
        If zW2.Address.UseCountryCode Then
            sControl = New String(" ", 4)
        Else
            sControl = lPadRight(4, zW2.Address.PostalCode)
        End If
        sbRecord.Insert(145, sControl)
        sbRecord.Insert(149, New String(" ", 5))

        'set the domestic or foreign address
        If zW2.Address.UseCountryCode Then
            sControl = zW2.Address.Province.ToUpper
        Else
            sControl = New String(" ", 23)
        End If
        sbRecord.Insert(154, sControl)

        If zW2.Address.UseCountryCode Then
            sControl = zW2.Address.PostalCode
        Else
            sControl = New String(" ", 15)
        End If
        sbRecord.Insert(177, sControl)

        'add eic amount
        sData = Format(zW2.EIC, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(11, "0")
        ' The EIC amount goes at offset 192, where the default layout has its reserved and
        ' unemployment area.
        sbRecord.Insert(192, sData)

        'add blank data
        sbRecord.Insert(203, New String(" ", 70))

        'add state code
        sControl = ControlNumber(sState)
        sbRecord.Insert(273, sControl)

        'add state wages
        Select Case iFlag
            ' Only the State0 and State1 slots carry state amounts; local slots get eleven zeros.
            Case ppRSSource.State0
                sControl = Format(zW2.State0Wages, "0.00")
            Case ppRSSource.State1
                sControl = Format(zW2.State1Wages, "0.00")
            Case Else
                sControl = New String("0", 11)
        End Select
        sControl = sControl.Replace(".", "")
        sControl = sControl.PadLeft(11, "0")
        sbRecord.Insert(275, sControl)

        'add state tax
        Select Case iFlag
            Case ppRSSource.State0
                sControl = Format(zW2.State0Tax, "0.00")
            Case ppRSSource.State1
                sControl = Format(zW2.State1Tax, "0.00")
            Case Else
                sControl = New String("0", 11)
        End Select
        sControl = sControl.Replace(".", "")
        sControl = sControl.PadLeft(11, "0")
        sbRecord.Insert(286, sControl)

        'add reserved area 
        sbRecord.Insert(297, New String(" ", 2))

        'add locality entity ID
        Select Case iFlag
            Case ppRSSource.Local0
                sControl = zW2.Local0Entity
            Case ppRSSource.Local1
                sControl = zW2.Local1Entity
            Case Else
                sControl = "  "
        End Select
        ' The locality code is padded and then cut to two characters. For example, "ABC" gives
        ' "AB" and "A" gives " A".
        sbRecord.Insert(306, sControl.PadLeft(2, " ").Substring(0, 2))

        'add locality wages
        Select Case iFlag
            Case ppRSSource.Local0
                ' Only the Local0 and Local1 slots carry local amounts; state slots write zeros.
                dcWages = zW2.Local0Wages
            Case ppRSSource.Local1
                dcWages = zW2.Local1Wages
            Case Else
                dcWages = 0
        End Select
        sControl = Format(dcWages, "0.00")
        sControl = sControl.Replace(".", "")
        sControl = sControl.PadLeft(11, "0")
        sbRecord.Insert(308, sControl)

        'add locality taxes
        Select Case iFlag
            Case ppRSSource.Local0
                dcWages = zW2.Local0Tax
            Case ppRSSource.Local1
                dcWages = zW2.Local1Tax
            Case Else
                dcWages = 0
        End Select
        sControl = Format(dcWages, "0.00")
        sControl = sControl.Replace(".", "")
        sControl = sControl.PadLeft(11, "0")
        sbRecord.Insert(319, sControl)

        'add state account number
        sControl = clsCoState.GetAccountWH(sState)
        ' The account is cut to ten characters.
        If clsCoState.GetAccountWH(sState).Length > 10 Then
            sControl = sControl.Substring(0, 10)
        End If
        sbRecord.Insert(330, sControl)

        'add location number
        sControl = Reports.AppState.Company.GetSetting("State Additional IN", "LocationNumber", "   ")
        ' A location number setting that is Nothing becomes three blanks.
        If IsNothing(sControl) Then
            sControl = "   "
        End If
        ' The location number is padded or cut to exactly three characters.
        sbRecord.Insert(340, sControl.PadRight(3, " ").Substring(0, 3))

        'state tax exemptions
        sbRecord.Insert(343, New String("0", 11))

        'add filler
        sbRecord.Insert(354, New String(" ", 5))

        'filler
        sbRecord.Insert(359, New String(" ", 153))

        ' Counts the record when the employee has IN in either state slot, which is the same
        ' run-wide count the NE summary reads.
        If zW2.State0 = sState Or zW2.State1 = sState Then
            miRVEmpCount += 1
        End If

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function
    ''' <summary>
    ''' This overload builds the IN summary, which ProcessClick writes after the RT record of each
    ''' IN company.
    ''' </summary>
    Private Function gcGetRecRV(ByVal iRSCount As Integer) As System.Text.StringBuilder

        '==========================================
        'PURPOSE:  Get the RV IN record.
        '==========================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String

        'create a new record
        sData = ""
        sbRecord = New System.Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RV")

        'get the state control number
        sData = ControlNumber("IN")
        sbRecord.Insert(2, sData)

        'add record count
        sData = iRSCount.ToString.PadLeft(13, "0")
        ' The RS count is padded with zeros to thirteen digits.
        sbRecord.Insert(4, sData)

        'add state tax
        sData = Format(mdcRSTaxWithheld, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(13, "0")
        ' The state tax and local tax are this company's sums, thirteen digits each.
        sbRecord.Insert(17, sData)

        'add local tax
        sData = Format(mdcRSLocTaxWithheld, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(13, "0")
        sbRecord.Insert(30, sData)

        'blank
        sbRecord.Insert(43, New String(" ", 13))

        'add filler
        sbRecord.Insert(56, New String(" ", 456))

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function
    ''' <summary>
    ''' Builds the MD summary record. It combines the company's state sums with the released MD
    ''' deposits and a stored credit to work out either the balance due or the overpayment.
    ''' </summary>
    Private Function gcGetRecRV1(ByVal iRSCount As Integer) As System.Text.StringBuilder

        '================================================================
        'PUPOSE:  Get the RV MD record for the state withholding totals
        '================================================================

        Dim sbRecord As System.Text.StringBuilder
        Dim sData As String
        Dim rsIW4 As OleDb.OleDbDataReader
        Dim iIdCoDpo As Integer
        Dim dcCreditAmount As Decimal
        Dim dcDImnDue As Decimal
        Dim dcDImnUnder As Decimal
        Dim dcMDTotalDeposit As Decimal = 0

        sData = ""

        'create a new summary record
        sbRecord = New Text.StringBuilder(New String(" ", 512))

        'record ID
        sbRecord.Insert(0, "RV")

        'insert md state code
        sData = ControlNumber("MD")
        ' The record carries MD's code, a form id, the year literal, the EIN and the account cut
        ' to eight characters.
        sbRecord.Insert(2, sData)

        'insert form id
        sbRecord.Insert(4, "MW508")

        'insert tax period year
        sbRecord.Insert(9, "2009")

        'insert ein
        sData = Reports.AppState.Company.GetSetting("Federal", "EIN", "").Replace("-", "")
        sbRecord.Insert(13, sData)

        'insert withholding account number
        sData = clsCoState.GetAccountWH("MD")
        If sData.Length > 8 Then
            sData = sData.Substring(0, 8)
        End If
        sbRecord.Insert(22, sData)

        'add company name
        sData = Reports.AppState.Company.Name.ToUpper.PadRight(57, " ")
        If sData.Length > 57 Then
            sData = sData.Substring(0, 57)
        End If
        ' The company name is padded and then cut to exactly 57 characters, as in the RE record.
        sbRecord.Insert(30, sData)

        'get the company address
        Dim zAddress As Support.cAddress

        zAddress = Reports.AppState.Company.Address

        'set the company's delivery address
        sData = zAddress.Street1.ToUpper.PadRight(22, " ")
        If sData.Length > 22 Then
            sData = sData.Substring(0, 22)
        End If
        sbRecord.Insert(87, sData)

        'set the company's city
        sData = zAddress.City.ToUpper.PadRight(22, " ")
        If sData.Length > 22 Then
            sData = sData.Substring(0, 22)
        End If
        sbRecord.Insert(109, sData)

        ' A foreign address leaves the state and ZIP slots blank.
        If zAddress.UseCountryCode Then

            'foreign address information (use blanks and zeros)
            sbRecord.Insert(131, "  ")
            sbRecord.Insert(133, "     ")
            sbRecord.Insert(138, "    ")

        Else

            'set the company's state
            sData = zAddress.State
            sbRecord.Insert(131, sData)

            'set the company's zip code
            sData = lPadRight(5, zAddress.PostalCode)
            sbRecord.Insert(133, sData)

            'set the company's extended zip code
            sData = lPadRight(4, zAddress.PostalCode)
            sbRecord.Insert(138, sData)

        End If

        'insert the number of state records
        sData = iRSCount.ToString.PadLeft(6, "0")
        ' The count of RS records is padded with zeros to six digits.
        sbRecord.Insert(142, sData)

        'get the deposit account for the maryland withholding
        Reports.AppState.Session2.CompanyFormats.Cmd.CommandText = _
            "SELECT aCoDpo.Id " & _
            "FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id=aCoDpoLine.IdCoDpo) " & _
                 "INNER JOIN aCoDed ON aCoDpoLine.Id=aCoDed.IdCoDpoLine " & _
            "WHERE aCoDed.Anchor = " & Support.cEnum.DedAnchor.CoState & " AND " & _
                 "aCoDed.TaxState = 'MD'"
        ' Finds the deposit account for the MD state deduction. With no row, CType of Nothing
        ' gives 0.
        iIdCoDpo = CType(Reports.AppState.Session2.CompanyFormats.Cmd.ExecuteScalar, Integer)

        'total the released deposits
        Reports.AppState.Session2.CompanyFormats.Cmd.CommandText = _
            "SELECT MonthApply, SUM(ApplyAmount) as TotalDeposit " & _
            "FROM aPmt " & _
            "WHERE IdCoDpo = " & iIdCoDpo & " AND " & _
                "Status = " & Support.cEnum.PayStatus.Released & _
            " GROUP BY MonthApply" & _
            " ORDER BY MonthApply"
        rsIW4 = Reports.AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        Do While rsIW4.Read
            ' The per-month sums of released payments are added together into one deposit total.
            dcMDTotalDeposit = dcMDTotalDeposit + CType(rsIW4("TotalDeposit"), Decimal)
        Loop

        'close the recordset
        rsIW4.Close()

        sData = Format(dcMDTotalDeposit, "0.00")
        sData = sData.Replace(".", "")
        ' The deposit total fills twelve digits at offset 148, and again at offset 172 as taxes
        ' paid.
        sbRecord.Insert(148, sData.PadLeft(12, "0"))


        'add tax withheld
        sData = Format(mdcRSTaxWithheld, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(12, "0")
        sbRecord.Insert(160, sData)

        'add taxes paid
        sData = Format(dcMDTotalDeposit, "0.00")
        sData = sData.Replace(".", "")
        sbRecord.Insert(172, sData.PadLeft(12, "0"))

        'get the credit
        dcCreditAmount = CType(Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.AnnualMagMedia, "MD", 0, 5, "Credit", "0"), Decimal)

        'add the credit
        sData = Format(dcCreditAmount, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(12, "0")
        sbRecord.Insert(184, sData)

        'calculate whether or not the employer
        'either has a total amount due or
        'claims an over payment
        dcDImnDue = 0

        'calculate the total due by taking the tax withheld
        'less the deposits and less the credit
        dcDImnDue = mdcRSTaxWithheld - dcMDTotalDeposit - dcCreditAmount
        ' Example: withheld 1000.00, deposits 900.00 and credit 50.00 leave 50.00 due. Deposits of
        ' 1100.00 with no credit give minus 100.00, which becomes an overpayment of 100.00 with
        ' nothing due.
        dcDImnUnder = 0

        'if the total is negative then they must have overpayed
        If dcDImnDue < 0 Then
            dcDImnUnder = dcDImnDue * -1
            dcDImnDue = 0
        End If

        'if the total is positive then they have
        'something due
        If dcDImnDue > 0 Then
            ' Only one of the two slots at offsets 196 and 208 is nonzero; the other is twelve
            ' zeros.
            sData = Format(dcDImnDue, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(12, "0")
            sbRecord.Insert(196, sData)
            sbRecord.Insert(208, New String("0", 12))
        Else
            sbRecord.Insert(196, New String("0", 12))
            sData = Format(dcDImnUnder, "0.00")
            sData = sData.Replace(".", "")
            sData = sData.PadLeft(12, "0")
            sbRecord.Insert(208, sData)
        End If

        ' The refund setting decides whether an overpayment goes in the refund slot at 220 or the
        ' other slot at 232. Without an overpayment, both slots are zeros.
        If dcDImnUnder > 0 Then
            If CType(Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.AnnualMagMedia, "MD", 0, 5, "Overpayment Refund", "False"), Boolean) Then
                'the overpayment is refunded
                sData = Format(dcDImnUnder, "0.00")
                sData = sData.Replace(".", "")
                sData = sData.PadLeft(12, "0")
                sbRecord.Insert(220, sData)
                sbRecord.Insert(232, New String("0", 12))
            Else
                sbRecord.Insert(220, New String("0", 12))
                sData = Format(dcDImnUnder, "0.00")
                sData = sData.Replace(".", "")
                sData = sData.PadLeft(12, "0")
                sbRecord.Insert(232, sData)
            End If
        Else
            'add zero balance and overpayment field for maryland
            sbRecord.Insert(220, New String("0", 12))
            sbRecord.Insert(232, New String("0", 12))
        End If

        'add the gross wages
        sData = Format(mdcRSGrossWage, "0.00")
        sData = sData.Replace(".", "")
        sData = sData.PadLeft(12, "0")
        ' Gross wages are the company's state wage sum, twelve digits wide.
        sbRecord.Insert(244, sData)

        'add the Commerce Account Number
        sData = New String("0", 12)
        sbRecord.Insert(256, sData)

        'add the signatory name
        sData = Reports.AppState.Company.GetSetting("Signatory", "Name", "")
        ' The signatory name, title and telephone are each cut and padded to their exact widths.
        If sData.Length > 28 Then
            sData = sData.Substring(0, 28)
        End If
        sbRecord.Insert(268, sData.PadRight(28, " "))

        'add the signatory title
        sData = Reports.AppState.Company.GetSetting("Signatory", "Title", "")
        If sData.Length > 15 Then
            sData = sData.Substring(0, 15)
        End If
        sbRecord.Insert(296, sData.PadRight(15, " "))

        'add the signatory date
        sData = Format(Today(), "yyyyMMdd")
        ' The signature date is the date the file is built.
        sbRecord.Insert(311, sData)

        'add the signatory telephone number
        sData = Reports.AppState.Company.GetSetting("Signatory", "Telephone", "")
        sData = sData.Replace("(", "")
        sData = sData.Replace(")", "")
        sData = sData.Replace("-", "")
        sData = sData.Replace(" ", "")
        If sData.Length > 10 Then
            sData = sData.Substring(0, 10)
        End If
        sbRecord.Insert(319, sData.PadRight(10, " "))

        'add the preparer submission flag
        sbRecord.Insert(329, "Y")

        'add the optional signatory filler data
        sbRecord.Insert(330, New String(" ", 166))

        'set the current date using format CCYYMMDD
        sbRecord.Insert(496, Format(Now, "yyyyMMdd"))

        'set the time
        sbRecord.Insert(504, Format(Now, "HHmmss") & "22")

        'clean up record length
        sbRecord.Length = 512

        'return the function result
        Return sbRecord

    End Function

    ''' <summary>
    ''' Despite its name, this function extracts part of a postal code. Length 5 takes the first
    ''' five characters. Length 4 takes characters 6 to 9 of a ten-character code, such as "6789"
    ''' from "12345-6789", returns an empty string for a five-character code, and returns any other
    ''' value whole.
    ''' </summary>
    Private Function lPadRight(ByVal iLength As Integer, ByVal sValue As String) As String

        '========================================================
        'PURPOSE:  Get the five digit zip code or the four digit
        'extension from a postal code.
        '========================================================

        Dim sResult As String

        Select Case iLength
            Case 5
                ' A code shorter than five characters is returned as-is, and the callers then log
                ' it as invalid.
                If sValue.Length >= 5 Then
                    sResult = sValue.Substring(0, 5)
                Else
                    sResult = sValue
                End If
            Case 4
                If sValue.Length = 5 Then
                    sResult = ""
                ElseIf sValue.Length = 10 Then
                    sResult = sValue.Substring(6, 4)
                Else
                    sResult = sValue
                End If
            Case Else
                sResult = sValue
        End Select

        Return sResult

    End Function
    ''' <summary>
    ''' Checks only the first two characters of an EIN without dashes. A value shorter than two
    ''' characters fails. The company check also rejects "00".
    ''' </summary>
    Private Function ValidFein(ByVal sFein As String, ByVal bSubmitter As Boolean) As Boolean

        '=========================================================
        'PURPOSE:  Determine whether the prefix of the FEIN is valid.
        '=========================================================

        Dim bResult As Boolean

        If sFein.Length > 1 Then
            Dim sPrefix As String = sFein.Substring(0, 2)
            ' Any prefix not listed passes.
            If bSubmitter Then
                Select Case sPrefix
                    Case "07", "08", "09", "17", "18", "19", "28", "29", "49", "69", "70", "78", "79", "89"
                        bResult = False
                    Case Else
                        bResult = True
                End Select
            Else
                Select Case sPrefix
                    Case "00", "07", "08", "09", "17", "18", "19", "28", "29", "49", "69", "70", "78", "79", "89"
                        bResult = False
                    Case Else
                        bResult = True
                End Select
            End If
        Else
            bResult = False
        End If

        Return bResult

    End Function
    ''' <summary>
    ''' Rejects an empty value and any value starting with 8 or 9. A nine-character value then fails
    ''' only if it equals one of the three listed strings; any other length fails. For example,
    ''' "123456780" passes and "12345678" fails.
    ''' </summary>
    Private Function ValidSsan(ByVal sSsan As String) As Boolean

        '==============================================
        'PURPOSE:  Determine whether the ssan is valid.
        '==============================================

        Dim bResult As Boolean

        If sSsan.Length = 0 Then
            bResult = False
        ElseIf sSsan.Substring(0, 1) = "8" Then
            bResult = False
        ElseIf sSsan.Substring(0, 1) = "9" Then
            bResult = False
        ElseIf sSsan.Length = 9 Then
            ' The content is not checked for digits, so any nine characters that do not start with
            ' 8 or 9 pass.
            Select Case sSsan
                Case "111111111", "333333333", "123456789"
                    bResult = False
                Case Else
                    bResult = True
            End Select
        Else
            bResult = False
        End If

        Return bResult

    End Function
    ''' <summary>
    ''' Maps a two-letter state code to the two-digit string used in the RS and RV records.
    ''' </summary>
    Private Function ControlNumber(ByVal sState As String) As String

        '==============================================
        'PURPOSE:  Get the numeric code for the state.
        '==============================================

        Dim sCode As String

        Select Case sState
            Case "AL" : sCode = "01"
            Case "AK" : sCode = "02"
            Case "AZ" : sCode = "04"
            Case "AR" : sCode = "05"
            Case "CA" : sCode = "06"
            Case "CO" : sCode = "08"
            Case "CT" : sCode = "09"
            Case "DE" : sCode = "10"
            Case "DC" : sCode = "11"
            Case "FL" : sCode = "12"
            Case "GA" : sCode = "13"
            Case "HI" : sCode = "15"
            Case "ID" : sCode = "16"
            Case "IL" : sCode = "17"
            Case "IN" : sCode = "18"
            Case "IA" : sCode = "19"
            Case "KS" : sCode = "20"
            Case "KY" : sCode = "21"
            Case "LA" : sCode = "22"
            Case "ME" : sCode = "23"
            Case "MD" : sCode = "24"
            Case "MA" : sCode = "25"
            Case "MI" : sCode = "26"
            Case "MN" : sCode = "27"
            Case "MS" : sCode = "28"
            Case "MO" : sCode = "29"
            Case "MT" : sCode = "30"
            Case "NE" : sCode = "31"
            Case "NV" : sCode = "32"
            Case "NH" : sCode = "33"
            Case "NJ" : sCode = "34"
            Case "NM" : sCode = "35"
            Case "NY" : sCode = "36"
            Case "NC" : sCode = "37"
            Case "ND" : sCode = "38"
            Case "OH" : sCode = "39"
            Case "OK" : sCode = "40"
            Case "OR" : sCode = "41"
            Case "PA" : sCode = "42"
            Case "RI" : sCode = "44"
            Case "SC" : sCode = "45"
            Case "SD" : sCode = "46"
            Case "TN" : sCode = "47"
            Case "TX" : sCode = "48"
            Case "UT" : sCode = "49"
            Case "VT" : sCode = "50"
            Case "VA" : sCode = "51"
            Case "WA" : sCode = "53"
            Case "WV" : sCode = "54"
            Case "WI" : sCode = "55"
            Case "WY" : sCode = "56"
            ' An unknown or empty code gives "00".
            Case Else : sCode = "00"
        End Select

        Return sCode

    End Function

    ''' <summary>
    ''' Returns how many records of iFileLength fit in the free space on the drive named by the
    ''' first two characters of sFileDrive, such as "C:". Each record counts two extra bytes, the CR
    ''' LF that WriteLine adds. Example: 1,457,664 free bytes / (512 + 2) = 2835.9, which is
    ''' rounded down to 2835. The prompt repeats while the result is 0, and Cancel returns 0.
    ''' </summary>
    Private Function LengthOfFile(ByVal sFileDrive As String, ByVal iFileLength As Integer) As Long

        '=============================================
        'PURPOSE:  Determine how many records fit on the disk.
        '=============================================

        Dim lSize As Long

        Do
            lSize = CLng(Math.Floor(PGeneral.GetDiskSpace(sFileDrive.Substring(0, 2)) / (iFileLength + 2)))
            If lSize = 0 Then
                Select Case MessageBox.Show("There is either no disk in the drive or no space available" & _
                        " on the disk.  If you are using a removable disk then insert a clean disk.", "Disk Not Available", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    ' OK does nothing here, so the loop measures the free space again after the
                    ' user changes the disk.
                    Case DialogResult.OK
                    Case DialogResult.Cancel
                        Exit Do
                End Select

            End If
        Loop While lSize = 0
        Return lSize

    End Function
    ''' <summary>
    ''' The chosen name goes back into the file spec box. SaveSettings stores it on the next save.
    ''' </summary>
    Private Sub Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        '============================================
        'PURPOSE:  Display the save as file dialog.
        '============================================

        Dim sdlgBrowse As SaveFileDialog

        sdlgBrowse = New SaveFileDialog
        sdlgBrowse.FileName = txtFile.Text
        sdlgBrowse.Filter = ""
        sdlgBrowse.Title = "Electronic Filing File"
        sdlgBrowse.CheckPathExists = True
        sdlgBrowse.CreatePrompt = False
        sdlgBrowse.OverwritePrompt = True
        ' The dialog starts in the folder of the current file spec.
        sdlgBrowse.InitialDirectory = System.IO.Path.GetDirectoryName(txtFile.Text)
        If sdlgBrowse.ShowDialog = DialogResult.OK Then
            txtFile.Text = sdlgBrowse.FileName
        End If
    End Sub


    ''' <summary>
    ''' When CT becomes the specific state, the file spec is rewritten to the folder plus the
    ''' subfolder name, the same rule ProcessClick applies. Running it twice gives the same path,
    ''' because the directory of the rewritten path is the original folder again.
    ''' </summary>
    Private Sub rdoStateSpecific_CheckChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStateSpecific.SelectedIndexChanged

        Dim fi As New IO.FileInfo(txtFile.Text)

        If chkState.Checked = True AndAlso rdoStateSpecific.Checked = True AndAlso _
            CType(cboStateSpecific.SelectedItem, cListItem).Key = "CT" Then
            Dim sPath As String = fi.DirectoryName

            ' As in ProcessClick, a folder ending in a backslash, such as "C:\", gets the
            ' subfolder name appended directly; any other folder gets a backslash first.
            If sPath.Substring(sPath.Length - 1, 1) = "\" Then
                sPath += "CTTAX09"
            Else
                sPath += "\CTTAX09"
            End If

            'store the path back into the text box
            txtFile.Text = sPath
        End If

    End Sub
End Class
End Namespace
