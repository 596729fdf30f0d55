' Builds a fixed-width Form 1099 electronic filing file, either for the open company or for every
' company flagged for inclusion, and then shows a log of what was written and what was missing.
' CreateMagMedia writes one T record first. Then, for each company it can open and each active
' form type, it writes one A record, a B record per permitted primary payee and one C record, and
' it ends with one F record. The record builders share form fields: RecordSequence numbers every
' record, ControlTotals carries amounts from B records to the next C record, counters feed the C
' and F records, and LogLines collects the filing log. Settings are saved before building because
' the builders read them back from settings.
Imports Reports

Namespace RenbeTix
Public Class frmMM1099Process
    ''' <summary>
    ''' Running sums for the fourteen amount fields of one A record group. Total1 to Total9 match
    ''' amount codes 1 to 9, and TotalA to TotalE match codes A to E. ARecord resets it, each
    ''' BRecord overload adds its payee's amounts into the slots its own layout uses, and CRecord
    ''' prints each slot as an 18-digit field.
    ''' </summary>
    Private Structure ControlTotalsType
        Public Total1 As Decimal
        Public Total2 As Decimal
        Public Total3 As Decimal
        Public Total4 As Decimal
        Public Total5 As Decimal
        Public Total6 As Decimal
        Public Total7 As Decimal
        Public Total8 As Decimal
        Public Total9 As Decimal
        Public TotalA As Decimal
        Public TotalB As Decimal
        Public TotalC As Decimal
        Public TotalD As Decimal
        Public TotalE As Decimal
    End Structure

    ''' <summary>
    ''' Set by the caller. CurrentCompany limits the run to the open company; any other value makes
    ''' CreateMagMedia gather every active company marked for inclusion.
    ''' </summary>
    Private CoOption As Support.cEnum.MMCoOption
    ''' <summary>
    ''' Upper index of LogLines, not a count of lines, so the array always holds LogCount + 1
    ''' entries. Each append in this form increments it, grows the array with ReDim Preserve and
    ''' then writes the new last slot, so those three steps must stay together and in that order.
    ''' </summary>
    Private LogCount As Integer
    Private LogLines() As String
    ''' <summary>
    ''' Holds Original, Replacement or Test as read from the saved settings. TRecord sets it and
    ''' ARecord reads it without reloading, so no A record may be built before the T record of the
    ''' same run.
    ''' </summary>
    Private FileType As String
    ''' <summary>
    ''' Sequence number printed in every record at index 499. TRecord sets it to 1 and each A, B, C
    ''' and F record adds one, so numbering runs unbroken through the whole file, even across a disk
    ''' change.
    ''' </summary>
    Private RecordSequence As Integer
    ''' <summary>
    ''' File-wide counts of A and B records. Both are reset at the start of CreateMagMedia and
    ''' printed by FRecord; ARecordCount also goes into the final log line.
    ''' </summary>
    Private ARecordCount As Integer
    Private BRecordCount As Integer
    ''' <summary>
    ''' Per-company state, cleared when each company starts. The BRecord overloads set
    ''' CompanyHasRecords and bump the count for their own form type. CreateMagMedia uses these
    ''' counts for the C record quantity and for the per-company log totals.
    ''' </summary>
    Private CompanyHasRecords As Boolean
    Private MiscCount As Integer
    Private DivCount As Integer
    Private IntCount As Integer
    Private RCount As Integer
    Private ControlTotals As ControlTotalsType

    Public Sub New(ByVal ae_MMCoOption As Support.cEnum.MMCoOption)
        MyBase.New()

        '   This call is required by the Win Form Designer.
        InitializeComponent()

        '   Add any initialization after the InitializeComponent() call
        CoOption = ae_MMCoOption
    End Sub

    Private Sub MM1099Check_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restore the settings.
        Dim ls_Temp As String

        ' Restores the form from saved settings. Any stored value other than Replacement or Test,
        ' including the Original default returned when nothing is saved, selects Original.
        ls_Temp = AppState.Program.GetSetting("Form 1099 Mag Media", "File Type", "Original")
        Select Case ls_Temp
            Case "Replacement"
                rdoReplacement.Checked = True
            Case "Test"
                rdoTest.Checked = True
            Case Else   ' Original
                rdoOriginal.Checked = True
        End Select
        ' Setting the option buttons above fires rdoReplacement_CheckedChanged, so the replacement
        ' character box is already enabled or disabled to match before its text is restored.
        txtReplacement.Text = AppState.Program.GetSetting("Form 1099 Mag Media", "Replacement Character", "")
        txtFile.Text = AppState.Program.GetSetting("Form 1099 Mag Media", "File Spec", "A:\IRSTAX")
        ' SaveSettings stores this flag as CStr of a Boolean, which is True or False, while the
        ' default here is 0. CBool accepts both forms, so a first run reads False.
        chkPriorYear.Checked = CBool(AppState.Program.GetSetting("Form 1099 Mag Media", "Prior Year", "0"))
    End Sub

    ''' <summary>
    ''' Writes the current choices to the program settings. TRecord, ARecord and the BRecord
    ''' overloads read File Type, Replacement Character and Prior Year back from these settings
    ''' rather than from the controls, so this must run before any record is built.
    ''' </summary>
    Private Sub SaveSettings()
        Dim ls_Temp As String

        If rdoReplacement.Checked Then
            ls_Temp = "Replacement"
        ElseIf rdoTest.Checked Then
            ls_Temp = "Test"
        Else
            ls_Temp = "Original"
        End If
        AppState.Program.SaveSetting("Form 1099 Mag Media", "File Type", ls_Temp)
        AppState.Program.SaveSetting("Form 1099 Mag Media", "Replacement Character", txtReplacement.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media", "File Spec", txtFile.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media", "Prior Year", CStr(chkPriorYear.Checked))
    End Sub

    Private Sub MM1099Check_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Save the settings.
        SaveSettings()

        ' Removes one FormStack entry. btnJournal_Click and CreateMagMedia push this form before
        ' handing control to a report.
        AppState.FormStack.Pop()
    End Sub

    Private Sub btnTransmitter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransmitter.Click
        Dim lfrm As New frmMM1099Transmitter

        lfrm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the dialog returns.
        lfrm.Dispose()
    End Sub

    Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        ' Saving first matters because the record builders read the file type, replacement
        ' character and prior-year flag from settings. Without this step, control values changed
        ' since the last save would be ignored by the run.
        SaveSettings()

        CreateMagMedia()
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim lprc As System.Diagnostics.Process
        Dim ls_FileSpec As String

        ls_FileSpec = txtFile.Text
        Try
            lprc = New System.Diagnostics.Process
            ' Opens the output file in Notepad, passing the path from txtFile as the command-line
            ' argument. Any failure to start the process is reported with a single generic
            ' message.
            lprc.StartInfo.FileName = "Notepad"
            lprc.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
            lprc.StartInfo.Arguments = ls_FileSpec
            lprc.Start()
            ' Disposing the Process object only releases this handle; the started Notepad keeps
            ' running.
            lprc.Dispose()
        Catch loEx As Exception
            MessageBox.Show("Unable to run the viewer.", "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnJournal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        Dim lo_JournalForm As New Form1099JournalReport

        ' The form is pushed before the report builds so the report can come back to it;
        ' MM1099Check_Closing pops it later.
        AppState.FormStack.Push(Me)

        lo_JournalForm.LoadAndBuild()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help()
    End Sub

    Private Sub frmMM1099Process_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops it bubbling to parent forms, so only this form's help
        ' topic opens.
        e.Handled = True
        Help()
    End Sub

    Private Sub Help()
        ' Both the Help button and the HelpRequested event route here, so the topic name is kept
        ' in one place.
        Support.cGen.ShowHelpTopic(AppState.MainForm, "MM1099Processing")
    End Sub

    ''' <summary>
    ''' Writes the whole file. It builds the list of company Ids, starts the filing log, checks
    ''' drive capacity and writes the T record. It then visits each company in list order, and for
    ''' each active form type writes an A record, the B records and a C record, checking after each
    ''' write whether the disk holds more. It finishes with the F record, restores the company that
    ''' was open before and generates the filing log report. Every exit from inside the Try,
    ''' including cancelled disk prompts, passes through Finally.
    ''' </summary>
    Private Sub CreateMagMedia()
        Dim Company As OleDb.OleDbCommand
        Dim DataAdapter As OleDb.OleDbDataAdapter
        Dim DataReader As OleDb.OleDbDataReader
        Dim result As Support.cEnum.OpenCoResults
        Dim FirstRecord As Boolean
        Dim Form1099Type As Support.cEnum.Form1099Type
        Dim M As Integer
        Dim MagMediaCoCount As Integer
        Dim CompanyIds() As Integer = Nothing
        Dim PriorCoId As Integer
        Dim RestorePending As Boolean = False
        Dim i As Integer
        Dim j As Integer
        Dim N As Integer
        Dim DriveSpace As Long
        Dim Count As Long
        Dim GoodList As List(Of TaxFormsReport.F1099ListType)
        Dim OneDrive As System.IO.DirectoryInfo
        Dim fs As System.IO.FileStream = Nothing
        Dim w As System.IO.StreamWriter = Nothing
        Dim FormTypes As DataTable
        Dim FileSpec As String = ""
        Const ksMsgDiskFull As String = "The disk is full.  Please insert a new disk."

        Cursor.Current = Cursors.WaitCursor
        Company = New OleDb.OleDbCommand

        ' In current-company mode the array holds only the open company's Id at index 0, so the
        ' company loop below runs once.
        If Me.CoOption = Support.cEnum.MMCoOption.CurrentCompany Then
            MagMediaCoCount = 0
            ReDim CompanyIds(MagMediaCoCount)
            CompanyIds(MagMediaCoCount) = AppState.Company.Id
        Else
            '   Determine how many companies want mag-media.
            AppState.Program.Connection.Open()
            Company.Connection = AppState.Program.Connection
            ' Only companies with MMInclude set and Status 1 are taken, in ListPosition order,
            ' which is also the order of their A record groups in the file.
            Company.CommandText = "SELECT Id FROM aCompany WHERE MMInclude <> 0 AND Status = 1 ORDER BY ListPosition"
            DataReader = Company.ExecuteReader
            ' Starts at -1 so it ends as the upper index of CompanyIds. If no company matches, it
            ' stays -1, CompanyIds stays Nothing and the whole file-writing block below is
            ' skipped, so no file is written and no log is shown.
            MagMediaCoCount = -1
            Do While DataReader.Read
                MagMediaCoCount = MagMediaCoCount + 1
                ReDim Preserve CompanyIds(MagMediaCoCount)
                CompanyIds(MagMediaCoCount) = CInt(DataReader("Id"))
            Loop
            DataReader.Close()
            AppState.Program.Connection.Close()
        End If

        '   Initialize the Error Log report.
        Me.LogCount = 0
        ' The log is restarted on every run. Entry 0 is the report title, and every later entry is
        ' appended through LogCount.
        ReDim Me.LogLines(Me.LogCount)
        Me.LogLines(Me.LogCount) = "Form 1099 Electronic Filing Log"
        ' Both counts span every company and form type in the file and end up in the F record.
        Me.ARecordCount = 0
        Me.BRecordCount = 0

        Dim Item As TaxFormsReport.F1099ListType
        Dim MiscRecord As TaxFormsReport.F1099MISCType
        Dim DivRecord As TaxFormsReport.F1099DIVType
        Dim IntRecord As TaxFormsReport.F1099INTType
        Dim RRecord As TaxFormsReport.F1099RType
        Dim FilingLog As Form1099FilingLogReport

        If MagMediaCoCount > -1 Then
            '   Initialize variables.
            FileSpec = txtFile.Text
            ' N starts at 1 and rises at each disk change. Count tracks records counted toward the
            ' current disk and is compared with DriveSpace, which is that disk's capacity in
            ' records.
            N = 1
            Count = 0
            Try
                '   If a zero is returned, no disk or the disk is full.
                DriveSpace = GetDiskSpace(FileSpec.Substring(0, 2))
                ' Only the first two characters of the path are measured, so A:\IRSTAX is checked
                ' on A:. A return of 0 means the user cancelled the disk prompt in GetDiskSpace;
                ' this Exit Sub still runs Finally, where w and fs are still Nothing and no
                ' company has been switched yet.
                If DriveSpace = 0 Then Exit Sub

                '   Open the file.
                fs = New System.IO.FileStream(FileSpec, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
                w = New System.IO.StreamWriter(fs)

                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "File Specification: " & FileSpec

                '   Write the Transmitter ("T") record.
                w.WriteLine(TRecord())
                Count = Count + 1
                ' Count > DriveSpace - 1 is the same as Count >= DriveSpace, so the change happens
                ' once the disk holds as many records as it can; with a capacity of 3, the third
                ' write triggers it. The current file is closed. On OK, the same path is recreated
                ' on the new disk, Count restarts at 0 and writing continues. Cancel ends the run
                ' through Finally.
                If Count > DriveSpace - 1 Then
                    w.Close()
                    fs.Close()
                    ' Pending window messages are processed before the modal prompt is shown and
                    ' again after the new disk is read.
                    Application.DoEvents()
                    If MessageBox.Show(ksMsgDiskFull, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
                        OneDrive = New System.IO.DirectoryInfo(System.IO.Path.GetPathRoot(FileSpec))
                        ' Reads the file list of the drive root so the new disk is accessed before
                        ' its free space is measured again; the returned list is not kept.
                        OneDrive.GetFiles()
                        Application.DoEvents()
                        '   If a zero is returned, no disk or the disk is full.
                        DriveSpace = GetDiskSpace(FileSpec.Substring(0, 2))
                        If DriveSpace = 0 Then Exit Sub
                        Count = 0
                        N = N + 1
                        ' The file on the new disk starts with whatever record comes next. No
                        ' header record is repeated there, and record sequence numbers continue
                        ' from the previous disk.
                        fs = New System.IO.FileStream(FileSpec, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
                        w = New System.IO.StreamWriter(fs)
                    Else
                        Exit Sub
                    End If
                End If

                '   Save the current company
                PriorCoId = AppState.Company.Id
                ' From here on, Finally reopens PriorCoId if the run stops early. The flag is
                ' cleared after the normal restore so the company is not reopened twice.
                RestorePending = True

                '   Write the "A" records
                For i = 0 To CompanyIds.GetUpperBound(0)
                    ' Per-company counters are cleared before opening each company, so the log
                    ' totals and C record quantities never mix companies.
                    Me.CompanyHasRecords = False
                    Me.MiscCount = 0
                    Me.DivCount = 0
                    Me.IntCount = 0
                    Me.RCount = 0
                    M = 0
                    '   Open files.
                    result = clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.Multi_Company_Magnetic, CompanyIds(i), "")
                    ' Only Success and EffectiveDateChange let the company be processed. Any other
                    ' result skips that company with no log entry and no records.
                    If result = Support.cEnum.OpenCoResults.Success Or result = Support.cEnum.OpenCoResults.EffectiveDateChange Then
                        Me.LogCount = Me.LogCount + 1
                        ReDim Preserve Me.LogLines(Me.LogCount)
                        Me.LogLines(Me.LogCount) = ""

                        Me.LogCount = Me.LogCount + 1
                        ReDim Preserve Me.LogLines(Me.LogCount)
                        Me.LogLines(Me.LogCount) = AppState.Company.Name

                        ' Marks the company's first A record, so ARecord logs missing payer
                        ' details once per company rather than once per form type.
                        FirstRecord = True

                        '   Loop through all Form 1099 types
                        Company.Connection = AppState.Company.Connection
                        ' One A, B and C group is written for each distinct active form type in
                        ' this company's aPa table. A company with no active rows gets no records
                        ' and is logged as having none.
                        Company.CommandText = "SELECT DISTINCT FormType FROM aPa WHERE Status = 1"
                        DataAdapter = New OleDb.OleDbDataAdapter
                        DataAdapter.SelectCommand = Company
                        FormTypes = New DataTable
                        DataAdapter.Fill(FormTypes)
                        For Each DataRow As DataRow In FormTypes.Rows
                            Form1099Type = CType(CInt(DataRow("FormType")), Support.cEnum.Form1099Type)
                            ' Counted before writing, so FRecord's A record total includes every
                            ' group started, even one that ends up with no B records.
                            Me.ARecordCount = Me.ARecordCount + 1
                            '   Write the "A" record.
                            w.WriteLine(ARecord(Form1099Type, FirstRecord))
                            Count = Count + 1
                            FirstRecord = False
                            '   Check for full disk.
                            If Count > DriveSpace - 1 Then
                                w.Close()
                                fs.Close()
                                Application.DoEvents()
                                If MessageBox.Show(ksMsgDiskFull, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
                                    OneDrive = New System.IO.DirectoryInfo(System.IO.Path.GetPathRoot(FileSpec))
                                    OneDrive.GetFiles()
                                    Application.DoEvents()
                                    '   If a zero is returned, no disk or the disk is full.
                                    DriveSpace = GetDiskSpace(FileSpec.Substring(0, 2))
                                    If DriveSpace = 0 Then Exit Sub
                                    Count = 0
                                    N = N + 1
                                    fs = New System.IO.FileStream(FileSpec, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
                                    w = New System.IO.StreamWriter(fs)
                                Else
                                    Exit Sub
                                End If
                            End If

                            '   Collect the vendors
                            GoodList = TaxFormsReport.BuildForms(Form1099Type)
                            AppState.MainForm.ProgressStart("Processing Mag-Media:", GoodList.Count)
                            '   Write the "B" records.
                            For j = 0 To GoodList.Count - 1
                                AppState.MainForm.ProgressUpdate(j, "")
                                Item = GoodList(j)
                                ' Payees without permission are logged by name and skipped. For
                                ' permitted payees, only primary records are written, through the
                                ' BRecord overload that matches the record type; that overload
                                ' also updates the counters and control totals.
                                If Item.PermissionOK Then
                                    Select Case Form1099Type
                                        Case Support.cEnum.Form1099Type.Misc
                                            MiscRecord = TaxFormsReport.LoadMiscData(Item, True)
                                            If MiscRecord.Common.IsPrimary Then w.WriteLine(BRecord(MiscRecord))
                                        Case Support.cEnum.Form1099Type.Div
                                            DivRecord = TaxFormsReport.LoadDivData(Item, True)
                                            If DivRecord.Common.IsPrimary Then w.WriteLine(BRecord(DivRecord))
                                        Case Support.cEnum.Form1099Type.Int
                                            IntRecord = TaxFormsReport.LoadIntData(Item, True)
                                            If IntRecord.Common.IsPrimary Then w.WriteLine(BRecord(IntRecord))
                                        Case Support.cEnum.Form1099Type.R
                                            RRecord = TaxFormsReport.LoadRData(Item, True)
                                            If RRecord.Common.IsPrimary Then w.WriteLine(BRecord(RRecord))
                                    End Select
                                    ' Count rises once per permitted payee, whether or not a line
                                    ' was written for that payee.
                                    Count = Count + 1

                                    '   Check for disk full.
                                    If Count > DriveSpace - 1 Then
                                        w.Close()
                                        fs.Close()
                                        Application.DoEvents()
                                        If MessageBox.Show(ksMsgDiskFull, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
                                            OneDrive = New System.IO.DirectoryInfo(System.IO.Path.GetPathRoot(FileSpec))
                                            OneDrive.GetFiles()
                                            Application.DoEvents()
                                            '   If a zero is returned, no disk or the disk is full.
                                            DriveSpace = GetDiskSpace(FileSpec.Substring(0, 2))
                                            If DriveSpace = 0 Then Exit Sub
                                            Count = 0
                                            N = N + 1
                                            fs = New System.IO.FileStream(FileSpec, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
                                            w = New System.IO.StreamWriter(fs)
                                        Else
                                            Exit Sub
                                        End If
                                    End If
                                Else
                                    Me.LogCount = Me.LogCount + 1
                                    ReDim Preserve Me.LogLines(Me.LogCount)
                                    ' The skipped payee is logged by name, and no counter or
                                    ' control total changes for it.
                                    Me.LogLines(Me.LogCount) = "Skipped: " & Item.Name & " " & "NO PERMISSION"
                                End If
                            Next

                            '   Select the total records for the appropriate Form1099Type
                            Select Case Form1099Type
                                Case Support.cEnum.Form1099Type.Misc
                                    M = Me.MiscCount
                                Case Support.cEnum.Form1099Type.Div
                                    M = Me.DivCount
                                Case Support.cEnum.Form1099Type.Int
                                    M = Me.IntCount
                                Case Support.cEnum.Form1099Type.R
                                    M = Me.RCount
                            End Select
                            '   Create and write the "C" record.
                            w.WriteLine(CRecord(M))
                            Count = Count + 1
                            ' Same disk-change step, run after the C record.
                            If Count > DriveSpace - 1 Then
                                w.Close()
                                fs.Close()
                                Application.DoEvents()
                                If MessageBox.Show(ksMsgDiskFull, "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
                                    OneDrive = New System.IO.DirectoryInfo(System.IO.Path.GetPathRoot(FileSpec))
                                    OneDrive.GetFiles()
                                    Application.DoEvents()
                                    '   If a zero is returned, no disk or the disk is full.
                                    DriveSpace = GetDiskSpace(FileSpec.Substring(0, 2))
                                    If DriveSpace = 0 Then Exit Sub
                                    Count = 0
                                    N = N + 1
                                    fs = New System.IO.FileStream(FileSpec, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
                                    w = New System.IO.StreamWriter(fs)
                                Else
                                    Exit Sub
                                End If
                            End If

                            ' The progress bar is closed per form type, so the next type starts a
                            ' fresh one sized to its own payee list.
                            AppState.MainForm.ProgressEnd()
                        Next

                        ' Per-company log summary: one line for each form type that has records,
                        ' or one line saying the company had none.
                        If Me.CompanyHasRecords Then
                            If Me.MiscCount > 0 Then
                                Me.LogCount = Me.LogCount + 1
                                ReDim Preserve Me.LogLines(Me.LogCount)
                                Me.LogLines(Me.LogCount) = "  Total Form 1099-MISC records: " & CStr(Me.MiscCount)
                            End If
                            If Me.DivCount > 0 Then
                                Me.LogCount = Me.LogCount + 1
                                ReDim Preserve Me.LogLines(Me.LogCount)
                                Me.LogLines(Me.LogCount) = "  Total Form 1099-DIV records: " & CStr(Me.DivCount)
                            End If
                            If Me.IntCount > 0 Then
                                Me.LogCount = Me.LogCount + 1
                                ReDim Preserve Me.LogLines(Me.LogCount)
                                Me.LogLines(Me.LogCount) = "  Total Form 1099-INT records: " & CStr(Me.IntCount)
                            End If
                            If Me.RCount > 0 Then
                                Me.LogCount = Me.LogCount + 1
                                ReDim Preserve Me.LogLines(Me.LogCount)
                                Me.LogLines(Me.LogCount) = "  Total Form 1099-R records: " & CStr(Me.RCount)
                            End If
                        Else
                            Me.LogCount = Me.LogCount + 1
                            ReDim Preserve Me.LogLines(Me.LogCount)
                            Me.LogLines(Me.LogCount) = "  No Form 1099 records"
                        End If
                    End If
                Next

                '   Create and write the F Record.
                w.WriteLine(FRecord())

                ' The F record carries the file-wide A and B counts, so it follows the last
                ' company. After it, the log gets a blank line and the file-wide A record total.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = ""

                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Total A records: " & CStr(Me.ARecordCount)

                '   Close the file.
                w.Close()

                '   Restore the prior current company
                clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.RestoreOldCurrentCo, PriorCoId, "")
                ' Clearing the flag after the explicit restore keeps Finally from reopening the
                ' same company a second time.
                RestorePending = False

                ' The form is pushed before the filing log report is generated;
                ' MM1099Check_Closing pops it.
                AppState.FormStack.Push(Me)

                '   Print the error log
                FilingLog = New Form1099FilingLogReport(Me.LogLines)
                FilingLog.Generate()

                AppState.MainForm.ProgressEnd()
                ' This Exit Sub still runs Finally, which closes the writer again inside its own
                ' Try and resets the cursor.
                Exit Sub
            Catch ioEx As System.IO.IOException
                Dim DriveError As String

                DriveError = "The file could not be opened.  This could be because there is no disk " & vbCrLf
                DriveError = DriveError & "in the drive or because the disk is write protected.  " & vbCrLf
                DriveError = DriveError & "Check the drive and try again." & vbCrLf & vbCrLf
                DriveError = DriveError & "File: " & FileSpec
                MessageBox.Show(DriveError, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Application.DoEvents()
                Exit Sub
            Catch ex As Exception
                ' Any other error is shown as full exception text and ends the run. The partly
                ' written file stays on disk, and Finally still restores the prior company.
                MessageBox.Show(ex.ToString)
                Exit Sub
            Finally
                ' Cleanup runs on every exit from the Try. The writer is closed inside its own Try
                ' because it may already have been closed on the normal path or at a disk change.
                If w IsNot Nothing Then
                    Try
                        w.Close()
                    Catch
                    End Try
                End If
                If fs IsNot Nothing Then fs.Close()
                ' True only between saving PriorCoId and the normal restore. The previous company
                ' is reopened here exactly when the run stopped while another company could be
                ' current.
                If RestorePending Then
                    clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.RestoreOldCurrentCo, PriorCoId, "")
                End If
                AppState.MainForm.ProgressEnd()
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the transmitter record. Each field is placed with StringBuilder.Insert at its
    ''' zero-based start, which is one less than the 1-based position in the trailing comments.
    ''' Insert shifts text rather than overwriting, so the fields pile up at the front in order, the
    ''' starting 748 spaces are pushed behind them, and the final Length = 748 cuts the excess. A
    ''' value shorter than its field is padded by the spaces that follow it. No value may be longer
    ''' than its field, because the next Insert uses a fixed index.
    ''' </summary>
    Private Function TRecord() As System.Text.StringBuilder
        ' 748 Position record.

        Dim Message As New System.Text.StringBuilder(New String(" "c, 748))
        Dim MessageSegment As String

        Message.Insert(0, "T")                                      '   Name = Record Identifier, Length = 1, Position = 1
        Message.Insert(1, AppState.Program.Year)                    '   Name = Payment Year, Length = 4, Position = 2
        ' Prior Year is read back from settings, so the value stored by SaveSettings just before
        ' the run decides whether P is written.
        If CBool(AppState.Program.GetSetting("Form 1099 Mag Media", "Prior Year", "0")) Then
            MessageSegment = "P"                                    '   Name = Prior Year Data Indicator, Length = 1, Position = 6
        Else
            MessageSegment = " "
        End If
        Message.Insert(5, MessageSegment)

        '   Name = Transmitter's TIN, Length = 9, Position = 7
        MessageSegment = AppState.Company.GetSetting("Federal", "EIN", "")
        ' The program-level transmitter TIN wins, with the company's federal EIN passed as the
        ' fallback value. Hyphens are then removed, so 12-3456789 becomes 123456789.
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "TIN", MessageSegment)
        MessageSegment = MessageSegment.Replace("-", "")
        ' A missing value is logged, but the record is still built, with spaces left in the field.
        ' The other required transmitter fields below follow the same pattern.
        If MessageSegment.Trim = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing or invalid transmitter TIN."
        End If
        Message.Insert(6, MessageSegment)

        '   Name = Transmitter Control Code, Length = 5, Position = 16
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Control Code", "")
        ' The control code must be exactly five characters. Any other length, including empty, is
        ' logged as missing but still inserted as it is.
        If MessageSegment.Length <> 5 Then
            '   Error. Add to error report
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing transmitter control code."
        End If
        Message.Insert(15, MessageSegment)
        Message.Insert(20, "       ")                               '   Name = Blank, Length = 7, Position = 21

        '   Name = Test File Indicator, Length = 1, Position = 28
        Me.FileType = AppState.Program.GetSetting("Form 1099 Mag Media", "File Type", "Original")
        If Me.FileType = "Test" Then
            MessageSegment = "T"
        Else
            MessageSegment = " "
        End If
        Message.Insert(27, MessageSegment)
        Message.Insert(28, " ")                                     '   Name = Foreign Transmitter, Length = 1, Position = 29

        '   Name = Transmitter Name, Length = 40, Position = 30
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Name", "")
        ' Values are uppercased and trimmed before the empty check, so a value made only of spaces
        ' counts as missing.
        MessageSegment = MessageSegment.ToUpper.Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing transmitter name."
        End If
        Message.Insert(29, MessageSegment)
        Message.Insert(69, New String(" "c, 40))                    '   Name = Blank, Length = 40, Position = 70

        '   Name = Transmitter Company, Length = 40, Position = 110
        MessageSegment = AppState.Company.Name
        ' Program setting first, with the current company's name as the fallback. The current
        ' company here is the one open when Create was pressed, because TRecord runs before any
        ' company is switched.
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Company", MessageSegment)
        MessageSegment = MessageSegment.ToUpper.Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing transmitter contact company."
        End If
        Message.Insert(109, MessageSegment)
        Message.Insert(149, New String(" "c, 40))                   '   Name = Blank, Length = 40, Position = 150

        '   Name = Transmitter Contact Street Address, Length = 40, Position = 190
        MessageSegment = AppState.Company.Address.Lines2(0)
        ' Only the first line of the company address is offered as the fallback street value.
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Address", MessageSegment)
        MessageSegment = MessageSegment.ToUpper.Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing transmitter contact address."
        End If
        Message.Insert(189, MessageSegment)

        '   Name = Transmitter's Contact City, Length = 40, Position = 230
        MessageSegment = AppState.Company.Address.City
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact City", MessageSegment)
        MessageSegment = MessageSegment.ToUpper.Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing transmitter contact city."
        End If
        Message.Insert(229, MessageSegment)

        '   Name = Transmitter's Contact State, Length = 2, Position = 270
        MessageSegment = AppState.Company.Address.State
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact State", MessageSegment)
        MessageSegment = MessageSegment.ToUpper.Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing transmitter contact state."
        End If
        Message.Insert(269, MessageSegment)

        '   Name = Transmitter's Contact Postal Code, Length = 9, Position = 272
        MessageSegment = AppState.Company.Address.PostalCode
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Postal Code", MessageSegment)
        ' Hyphens are removed and the code is padded to nine, so 12345-6789 becomes 123456789 and
        ' 12345 becomes 12345 followed by four spaces. The empty check trims again because the
        ' padding would otherwise make a blank value look filled.
        MessageSegment = MessageSegment.ToUpper.Trim.Replace("-", "")
        MessageSegment = MessageSegment.PadRight(9, " "c)
        If MessageSegment.Trim = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing transmitter contact postal code."
        End If
        Message.Insert(271, MessageSegment)

        MessageSegment = New String(" "c, 15)                       '   Name = Blank, Length = 15, Position = 281
        Message.Insert(280, MessageSegment)

        ' The payee count field is written as eight zeros, not as a computed count.
        MessageSegment = New String("0"c, 8)                        '   Name = Total Number of Payees, Length = 8, Position = 296
        Message.Insert(295, MessageSegment)

        '   Name = Transmitter's Contact Name, Length = 40, Position = 304
        MessageSegment = AppState.Company.GetSetting("Contact", "Name", "")
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Name", MessageSegment)
        MessageSegment = MessageSegment.ToUpper.Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing transmitter contact name."
        End If
        Message.Insert(303, MessageSegment)

        '   Name = Transmitter's Contact Phone Number, Length = 15, Position = 344
        MessageSegment = AppState.Company.GetSetting("Contact", "Telephone", "")
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Telephone", MessageSegment)
        ' Hyphens, parentheses and spaces are stripped, so (555) 010-2000 becomes 5550102000. Any
        ' other characters, such as dots, pass through unchanged.
        MessageSegment = MessageSegment.Replace("-", "")
        MessageSegment = MessageSegment.Replace("(", "")
        MessageSegment = MessageSegment.Replace(")", "")
        MessageSegment = MessageSegment.Replace(" ", "")
        MessageSegment = MessageSegment.ToUpper.Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing transmitter contact telephone number."
        End If
        Message.Insert(343, MessageSegment)

        '   Name = Transmitter's Contact Email Address, Length = 35, Position = 359
        MessageSegment = AppState.Company.GetSetting("Contact", "Email", "")
        MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Email", MessageSegment).Trim
        ' A missing email only produces a Warning line, unlike the fields above, which log an
        ' Error.
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Warning: Missing transmitter contact email address."
        End If
        Message.Insert(358, MessageSegment)

        ' These blanks fill the gap from index 393 up to the sequence number at 499: 2 + 15 + 6 +
        ' 83 characters.
        Message.Insert(393, "  ")
        Message.Insert(395, New String(" "c, 15))

        MessageSegment = New String(" "c, 6)
        Message.Insert(410, MessageSegment)
        Message.Insert(416, New String(" "c, 83))

        '   Name = Record Sequence Number, Length = 8, Position = 500
        Me.RecordSequence = 1
        Message.Insert(499, CStr(Me.RecordSequence).PadLeft(8, "0"c))

        Message.Insert(507, New String(" "c, 10))                   '   Name = Blank, Length = 10, Position = 508

        ' The vendor block from index 517 to the end of the record is filled with fixed literal
        ' values, not with settings or company data.
        Message.Insert(517, "V")                                    '   Name = Vendor Indicator, Length = 1, Position = 518
        MessageSegment = "SAMPLE VENDOR".PadRight(40, " "c)         '   Name = Vendor Name, Length = 40, Position = 519
        Message.Insert(518, MessageSegment)
        MessageSegment = "100 MAIN STREET SUITE 1".PadRight(40, " "c) '   Name = Vendor Mailing Address, Length = 40, Position = 559
        Message.Insert(558, MessageSegment)
        MessageSegment = "ANYTOWN".PadRight(40, " "c)               '   Name = Vendor City, Length = 40, Position = 599
        Message.Insert(598, MessageSegment)
        Message.Insert(638, "NY")                                   '   Name = Vendor State, Length = 2, Position = 639
        Message.Insert(640, "00000    ")                            '   Name = Vendor Postal Code, Length = 9, Position = 641
        MessageSegment = "JOHN DOE".PadRight(40, " "c)              '   Name = Vendor Contact, Length = 40, Position = 650
        Message.Insert(649, MessageSegment)
        '   Name = Vendor Phone Number, Length = 15, Position = 690
        MessageSegment = "5555550100".PadRight(15, " "c)
        Message.Insert(689, MessageSegment)
        MessageSegment = "contact@vendor.example".PadRight(35, " "c) '   Name = Vendor Email Address, Length = 35, Position = 705
        Message.Insert(704, MessageSegment)
        Message.Insert(739, " ")
        Message.Insert(740, New String(" "c, 8))

        '   Set the standard length
        Message.Length = 748

        '   Return the record.
        Return Message
    End Function

    ''' <summary>
    ''' Builds the payer record for one form type of the current company. It resets ControlTotals
    ''' for the group, scans every active aPa row of that type to find which amount boxes have data,
    ''' turns those boxes into the amount code string, and fills in payer or transfer agent details.
    ''' Missing-field errors are logged only when ab_FirstRecord is True, so each company's problems
    ''' appear once. It reads the FileType set by TRecord and adds one to RecordSequence.
    ''' </summary>
    Private Function ARecord(ByVal ae_FormType As Support.cEnum.Form1099Type, ByVal ab_FirstRecord As Boolean) As System.Text.StringBuilder
        Dim Command As OleDb.OleDbCommand
        Dim DataAdapter As OleDb.OleDbDataAdapter
        Dim I As Integer
        Dim N As Integer
        Dim Box(14) As Boolean 'Note: Box() starts with 0, boxes start with 1.
        Dim bll_UseAgent As Boolean
        Dim By(15) As Integer

        ' Reset per A record so each C record totals only the B records of its own group.
        Me.ControlTotals = New ControlTotalsType
        Command = New OleDb.OleDbCommand
        Command.Connection = AppState.Company.Connection

        Dim Pay As PayRecord
        Dim W2GAnalysis As Rc1099Record
        Dim VendorAnalysis As DataTable
        Dim Message As New System.Text.StringBuilder(New String(" "c, 748))
        Dim MessageSegment As String

        Message.Insert(0, "A")                                              '   Name = Record Identifier, Length = 1, Position = 1
        Message.Insert(1, AppState.Program.Year)                            '   Name = Payment Year, Length = 4, Position = 2
        Message.Insert(5, New String(" "c, 6))                             '   Name = Blank, Length = 6, Position = 6

        '   Name = Payer's TIN, Length = 9, Position = 12
        MessageSegment = AppState.Company.GetSetting("Federal", "EIN", "").Replace("-", "").Trim
        ' Logged only on the company's first A record; later groups of the same company repeat the
        ' same payer data without logging.
        If MessageSegment = "" And ab_FirstRecord Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing taxpayer identification number."
        End If
        Message.Insert(11, MessageSegment)

        ' Indexes 20 to 25 are blank, which places the return type at index 26.
        Message.Insert(20, "    ")
        Message.Insert(24, " ")
        Message.Insert(25, " ")

        '   Name = Type of Return, Length = 1, Position = 27
        Select Case ae_FormType
            Case Support.cEnum.Form1099Type.Misc
                MessageSegment = "A"
            Case Support.cEnum.Form1099Type.Div
                MessageSegment = "1"
            Case Support.cEnum.Form1099Type.Int
                MessageSegment = "6"
            Case Support.cEnum.Form1099Type.R
                MessageSegment = "9"
        End Select
        Message.Insert(26, MessageSegment)

        '   Analyze the forms that are present.
        Command.CommandText = "SELECT Id FROM aPa WHERE Status = 1 AND FormType = " & CStr(CInt(ae_FormType))
        DataAdapter = New OleDb.OleDbDataAdapter
        DataAdapter.SelectCommand = Command
        VendorAnalysis = New DataTable
        DataAdapter.Fill(VendorAnalysis)

        For Each VRow As DataRow In VendorAnalysis.Rows
            ' Each row's full pay record is loaded with its components and taxes. The box flags
            ' are OR-ed across all rows, so a box set by any payee appears in the amount codes.
            Pay = New PayRecord(CInt(VRow("Id")), False)

            For Each Item As PayrollItem In Pay.Components
                Select Case ae_FormType
                    Case Support.cEnum.Form1099Type.Misc
                        ' For MISC, box 4 is set from the federal tax line in the taxes loop
                        ' below, not from components; no MISC case sets box 9.
                        Select Case Item.Box
                            Case Support.cEnum.Form1099Box.MiscRents
                                Box(1) = True
                            Case Support.cEnum.Form1099Box.MiscRoyalties
                                Box(2) = True
                            Case Support.cEnum.Form1099Box.MiscOtherIncome
                                Box(3) = True
                            Case Support.cEnum.Form1099Box.MiscFishingBoat
                                Box(5) = True
                            Case Support.cEnum.Form1099Box.MiscMedicalPayments
                                Box(6) = True
                            Case Support.cEnum.Form1099Box.MiscNonEmployeeCompensation
                                Box(7) = True
                            Case Support.cEnum.Form1099Box.MiscInLieuOfDividend
                                Box(8) = True
                            Case Support.cEnum.Form1099Box.MiscCropInsurance
                                Box(10) = True
                            Case Support.cEnum.Form1099Box.MiscGoldenParachute
                                Box(11) = True
                            Case Support.cEnum.Form1099Box.MiscAttorney
                                Box(12) = True
                        End Select
                    Case Support.cEnum.Form1099Type.Div
                        Select Case Item.Box
                            Case Support.cEnum.Form1099Box.DivOrdinary
                                Box(1) = True
                                ' Tests a single bit of the item's report code with And; when that
                                ' bit is set, box 2 is flagged along with box 1. The three gain
                                ' cases below use the same test with a different bit to flag box
                                ' 4.
                                If (CInt(Item.ReportCode) And 4096) = 4096 Then
                                    Box(2) = True
                                End If
                            Case Support.cEnum.Form1099Box.DivGain1250
                                ' Each gain type sets its own box and also box 3, so any of the
                                ' three gains yields amount code 3.
                                Box(6) = True
                                Box(3) = True
                                If (CInt(Item.ReportCode) And 8192) = 8192 Then
                                    Box(4) = True
                                End If
                            Case Support.cEnum.Form1099Box.DivGain1202
                                Box(7) = True
                                Box(3) = True
                                If (CInt(Item.ReportCode) And 8192) = 8192 Then
                                    Box(4) = True
                                End If
                            Case Support.cEnum.Form1099Box.DivGain28
                                Box(8) = True
                                Box(3) = True
                                If (CInt(Item.ReportCode) And 8192) = 8192 Then
                                    Box(4) = True
                                End If
                            Case Support.cEnum.Form1099Box.DivNonDividend
                                Box(9) = True
                            Case Support.cEnum.Form1099Box.DivCash
                                Box(13) = True
                            Case Support.cEnum.Form1099Box.DivNonCash
                                Box(14) = True
                        End Select
                    Case Support.cEnum.Form1099Type.Int
                        Select Case Item.Box
                            Case Support.cEnum.Form1099Box.IntInterest
                                Box(1) = True
                            Case Support.cEnum.Form1099Box.IntSavingsBonds
                                Box(3) = True
                        End Select
                    Case Support.cEnum.Form1099Type.R
                        ' For R, only the gross distribution component sets boxes, and a separate
                        ' report code bit adds box 10, which prints as amount code A.
                        If Item.Box = Support.cEnum.Form1099Box.RGrossDistribution Then
                            Box(1) = True
                            If (CInt(Item.ReportCode) And 16384) = 16384 Then
                                Box(10) = True
                            End If
                        End If
                End Select
            Next

            ' Withholding and expense boxes come from tax lines rather than components, and the
            ' box each maps to depends on the form type. Federal tax, for example, is box 4 for
            ' MISC and INT, boxes 2 and 4 for R, and box 10 for DIV.
            For Each Tax As TaxLine2 In Pay.Taxes
                Select Case ae_FormType
                    Case Support.cEnum.Form1099Type.Misc
                        If Tax.Box = Support.cEnum.Form1099Box.FederalTax Then
                            Box(4) = True
                        End If
                    Case Support.cEnum.Form1099Type.Div
                        Select Case Tax.Box
                            Case Support.cEnum.Form1099Box.FederalTax
                                Box(10) = True
                            Case Support.cEnum.Form1099Box.InvestmentExpense
                                Box(11) = True
                            Case Support.cEnum.Form1099Box.ForeignTax
                                Box(12) = True
                        End Select
                    Case Support.cEnum.Form1099Type.Int
                        Select Case Tax.Box
                            Case Support.cEnum.Form1099Box.EarlyWithdrawal
                                Box(2) = True
                            Case Support.cEnum.Form1099Box.FederalTax
                                Box(4) = True
                            Case Support.cEnum.Form1099Box.InvestmentExpense
                                Box(5) = True
                            Case Support.cEnum.Form1099Box.ForeignTax
                                Box(6) = True
                        End Select
                    Case Support.cEnum.Form1099Type.R
                        If Tax.Box = Support.cEnum.Form1099Box.FederalTax Then
                            Box(4) = True
                            Box(2) = True
                        End If
                End Select
            Next

            '   Box(3) = 3, Box(5) = 5, Box(6) = 6, Box(8) = 8, and Box(9) = 9
            If ae_FormType = Support.cEnum.Form1099Type.R Then
                ' The linked Rc1099Record is loaded once per row from the pay record's IdRc, and
                ' any nonzero amount in it sets the matching box.
                W2GAnalysis = New Rc1099Record(Pay.IdRc)
                If W2GAnalysis.R_CapitalGain <> 0 Then Box(3) = True
                If W2GAnalysis.R_Contributions <> 0 Then Box(5) = True
                If W2GAnalysis.R_Appreciation <> 0 Then Box(6) = True
                If W2GAnalysis.R_Other <> 0 Then Box(8) = True
                If W2GAnalysis.R_TotalContribution <> 0 Then Box(9) = True
            End If
        Next

        '   Load the "A" array with the vendor box data.
        MessageSegment = ""
        N = 0
        For I = 1 To 9
            If Box(I) Then
                MessageSegment = MessageSegment & CStr(I).Trim
                N = N + 1
                By(N) = I
            End If
        Next

        If Box(10) Then
            MessageSegment = MessageSegment & "A"
            N = N + 1
            By(N) = 10
        End If

        If Box(11) Then
            MessageSegment = MessageSegment & "B"
            N = N + 1
            By(N) = 11
        End If

        If Box(12) Then
            MessageSegment = MessageSegment & "C"
            N = N + 1
            By(N) = 12
        End If

        If Box(13) Then
            MessageSegment = MessageSegment & "D"
            N = N + 1
            By(N) = 13
        End If

        If Box(14) Then
            MessageSegment = MessageSegment & "E"
            N = N + 1
            By(N) = 14
        End If

        ' There are at most 14 codes, so the padded string always fits its 14-character field.
        MessageSegment = MessageSegment.PadRight(14, " "c)                           '   Name = Amount Codes, Length = 14, Position = 28
        Message.Insert(27, MessageSegment)

        Message.Insert(41, New String(" "c, 6))                                      '   Name = Blank, Length = 6, Position = 42

        '   Insert Original File indicator.
        If FileType = "Original" Then
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(47, MessageSegment)                                           '   Name = Original File Indicator, Length = 1, Position = 48

        '   Insert Replacement File indicator.
        If FileType = "Replacement" Then
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(48, MessageSegment)                                           '   Name = Replacement File Indicator, Length = 1, Position = 49

        Message.Insert(49, " "c)
        Message.Insert(50, " "c)
        Message.Insert(51, " "c)

        ' The payer name always comes from the current company, even when a transfer agent is
        ' used. PadRight does not shorten a name longer than 40 characters.
        MessageSegment = AppState.Company.Name.ToUpper.PadRight(40, " "c)
        Message.Insert(52, MessageSegment)                                           '   Name = Payer Name, Length = 40

        ' When Include Agent is set, the agent's name fills the second name field and the agent's
        ' address, city, state and postal code replace the company's. Otherwise the second name is
        ' blank and the company's address is used. The indicator at index 132 is 1 or 0 to match.
        bll_UseAgent = CBool(AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Include Agent", "0"))
        If bll_UseAgent Then
            MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Name", "").Trim.ToUpper
            If MessageSegment = "" And ab_FirstRecord Then
                '   Write to error log.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Error: Missing transfer agent name."
            End If
        Else
            MessageSegment = ""
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)
        Message.Insert(92, MessageSegment)

        If bll_UseAgent Then
            MessageSegment = "1"
        Else
            MessageSegment = "0"                                                     '   Name = Transfer Agent Indicator, Length = 1
        End If
        Message.Insert(132, MessageSegment)

        If bll_UseAgent Then
            '   Insert agent information.
            MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Address", "").Trim.ToUpper
            If MessageSegment = "" And ab_FirstRecord Then
                '   Write to error log.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Error: Missing transfer agent address."
            End If
        Else
            '   Insert payer information.
            MessageSegment = AppState.Company.Address.Lines2(0).Trim.ToUpper
            If MessageSegment = "" And ab_FirstRecord Then
                '   Write to error log.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Error: Missing payer address."
            End If
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)                                  '   Name = Payer Shipping Address, Length = 40
        Message.Insert(133, MessageSegment)

        If bll_UseAgent Then
            '   Insert agent information.
            MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent City", "").Trim.ToUpper
            If MessageSegment = "" And ab_FirstRecord Then
                '   Write to error log.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Error: Missing transfer agent city."
            End If
        Else
            '   Insert payer information.
            MessageSegment = AppState.Company.Address.City.Trim.ToUpper
            If MessageSegment = "" And ab_FirstRecord Then
                '   Write to error log.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Error: Missing payer city."
            End If
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)                                  '   Name = Payer City, Length = 40
        Message.Insert(173, MessageSegment)

        If bll_UseAgent Then
            '   Insert agent information.
            MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent State", "").Trim.ToUpper
            If MessageSegment = "" And ab_FirstRecord Then
                '   Write to error log.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Error: Missing transfer agent state."
            End If
        Else
            '   Insert payer information.
            MessageSegment = AppState.Company.Address.State.Trim.ToUpper
            If MessageSegment = "" And ab_FirstRecord Then
                '   Write to error log.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Error: Missing payer state."
            End If
        End If
        MessageSegment = MessageSegment.PadRight(2, " "c)                                   '   Name = Payer State, Length = 2
        Message.Insert(213, MessageSegment)

        If bll_UseAgent Then
            '   Insert agent information.
            MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Postal Code", "").Trim.ToUpper
            If MessageSegment = "" And ab_FirstRecord Then
                '   Write to error log.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Error: Missing transfer agent ZIP code."
            End If
        Else
            '   Insert payer information.
            MessageSegment = AppState.Company.Address.PostalCode.Replace("-", "").Trim.ToUpper
            If MessageSegment = "" And ab_FirstRecord Then
                '   Write to error log.
                Me.LogCount = Me.LogCount + 1
                ReDim Preserve Me.LogLines(Me.LogCount)
                Me.LogLines(Me.LogCount) = "Error: Missing payer ZIP code."
            End If
        End If
        MessageSegment = MessageSegment.PadRight(9, " "c)                                   '   Name = Payer Postal Code, Length = 9
        Message.Insert(215, MessageSegment)

        '   Insert payer contact telephone
        MessageSegment = AppState.Company.GetSetting("Contact", "Telephone", "")
        MessageSegment = MessageSegment.Replace("-", "")
        MessageSegment = MessageSegment.Replace("(", "")
        MessageSegment = MessageSegment.Replace(")", "")
        MessageSegment = MessageSegment.Replace(" ", "")
        MessageSegment = MessageSegment.ToUpper.Trim
        If MessageSegment = "" And ab_FirstRecord Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing payer contact telephone number."
        End If
        MessageSegment = MessageSegment.PadRight(15, " "c)                                  '   Name = Payer Telephone Number, Length = 15
        Message.Insert(224, MessageSegment)

        ' Blank from index 239 up to the sequence number at 499, then blank from 507 to the end.
        Message.Insert(239, New String(" "c, 260))                  '   Name = Blank, Length = 260

        ' Continues the file-wide numbering begun by TRecord, so the first A record after the T
        ' record is 00000002.
        Me.RecordSequence = Me.RecordSequence + 1
        MessageSegment = CStr(Me.RecordSequence).PadLeft(8, "0"c)   '   Name = Record Sequence Number, Length = 8, Position = 500
        Message.Insert(499, MessageSegment)

        Message.Insert(507, New String(" "c, 241))                  '   Name = Blank, Length = 241, Position = 508
        Message.Length = 748

        Return Message
    End Function

    ''' <summary>
    ''' Builds one 1099-MISC payee record and adds its amounts into ControlTotals. All four
    ''' overloads share one layout: a four-character name control, TIN type and TIN, fourteen
    ''' 12-digit amounts in the slots matching amount codes 1 to 9 and A to E, then payee name and
    ''' address; only the area from index 543 on differs by form type. Each call raises BRecordCount
    ''' and MiscCount and marks the company as having records.
    ''' </summary>
    Private Function BRecord(ByVal Record As TaxFormsReport.F1099MISCType) As System.Text.StringBuilder
        Dim dec(14) As Decimal
        Dim Message As New System.Text.StringBuilder(New String(" "c, 748))

        ' Insert literal 'B' for this record type.
        Message.Insert(0, "B")                                              '   Name = Record Identifier, Length = 1, Position = 1

        ' Insert payment year.
        Message.Insert(1, AppState.Program.Year)                            '   Name = Payment Year, Length = 4, Position = 2

        '   Name = Corrected Return Indicator, Length = 1, Position = 6
        Me.FileType = AppState.Program.GetSetting("Form 1099 Mag Media", "File Type", "Original")
        Dim Name As String
        Dim MessageSegment As String
        If Me.FileType = "Replacement" Then
            MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media", "Replacement Character", "") & " "
        Else
            MessageSegment = " "
        End If
        Message.Insert(5, MessageSegment)

        '   Name = Name Control, Length = 4, Position = 7
        Name = Record.Common.Name.ToUpper
        Name = Name.Replace(",", "")
        Name = Name.Replace(".", "")
        Name = Name.Replace("/", "")
        Name = Name.Replace("\", "")
        Name = Name.Replace("#", "")
        Name = Name.Replace("!", "")
        Name = Name.Replace("_", "")
        Name = Name.Replace("'", "")
        MessageSegment = Name.Replace(" ", "")
        If MessageSegment.Length > 4 Then
            MessageSegment = MessageSegment.Substring(0, 4)
        Else
            MessageSegment = MessageSegment.PadRight(4, " "c)
        End If
        Message.Insert(6, MessageSegment)

        '   Name = Type of TIN, Length = 1, Position = 11
        If Record.Common.TINType = TaxFormsReport.ppTINType.EIN Then
            MessageSegment = "1"
        Else
            MessageSegment = "2"
        End If
        Message.Insert(10, MessageSegment)

        '   Name = Payee's TIN, Length = 9, Position = 12
        MessageSegment = Record.Common.TIN.Replace("-", "").Trim
        ' A missing TIN is logged with the payee's name and left in the record as nine spaces.
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee TIN: " & Name
        End If
        MessageSegment = MessageSegment.Replace("-", "").PadRight(9, " "c)
        Message.Insert(11, MessageSegment)

        ' Indexes 20 to 53, between the TIN and the first amount, end up blank.
        Message.Insert(40, New String(" "c, 2))
        Message.Insert(44, New String(" "c, 10))

        '   Payment Amounts, Length = 12 each
        Me.ControlTotals.Total1 += Record.Rents
        MessageSegment = Format(Record.Rents, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(54, MessageSegment)

        Me.ControlTotals.Total2 += Record.Royalties
        MessageSegment = Format(Record.Royalties, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(66, MessageSegment)

        Me.ControlTotals.Total3 += Record.OtherIncome
        MessageSegment = Format(Record.OtherIncome, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(78, MessageSegment)

        Me.ControlTotals.Total4 += Record.FederalTax
        MessageSegment = Format(Record.FederalTax, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(90, MessageSegment)

        Me.ControlTotals.Total5 += Record.FishingBoat
        MessageSegment = Format(Record.FishingBoat, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(102, MessageSegment)

        Me.ControlTotals.Total6 += Record.MedicalPayments
        MessageSegment = Format(Record.MedicalPayments, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(114, MessageSegment)

        Me.ControlTotals.Total7 += Record.NonEmployeeCompensation
        MessageSegment = Format(Record.NonEmployeeCompensation, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(126, MessageSegment)

        Me.ControlTotals.Total8 += Record.InLieuOfDividend
        MessageSegment = Format(Record.InLieuOfDividend, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(138, MessageSegment)

        ' MISC has no amount for slots 9, D or E, so zero is written and those totals do not
        ' change.
        Me.ControlTotals.Total9 += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(150, MessageSegment)

        Me.ControlTotals.TotalA += Record.CropInsurance
        MessageSegment = Format(Record.CropInsurance, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(162, MessageSegment)

        Me.ControlTotals.TotalB += Record.GoldenParachute
        MessageSegment = Format(Record.GoldenParachute, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(174, MessageSegment)

        Me.ControlTotals.TotalC += Record.Attorney
        MessageSegment = Format(Record.Attorney, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(186, MessageSegment)

        Me.ControlTotals.TotalD += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(198, MessageSegment)

        Me.ControlTotals.TotalE += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(210, MessageSegment)

        ' Blank from index 222, just after the fourteenth amount, up to the foreign country
        ' indicator at 246.
        Message.Insert(222, New String(" "c, 24))

        '   Name = Foreign Country Indicator, Length = 1, Position = 247
        If Record.Common.Address.UseCountryCode Then
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(246, MessageSegment)

        MessageSegment = Name.PadRight(80, " "c)           '   Name = Payee Name, Length = 80, Position = 248
        Message.Insert(247, MessageSegment)

        ' A 40-character blank field between the payee name and the mailing address.
        Message.Insert(327, New String(" "c, 40))
        ' Only the first address line is written. A blank address, city, state or postal code is
        ' logged with the payee name, but the record is still produced.
        MessageSegment = Record.Common.Address.Lines2(0).ToUpper.Trim       '   Name = Payee Mailing Address, Length = 40, Position = 368
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee Address: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)
        Message.Insert(367, MessageSegment)

        Message.Insert(407, New String(" "c, 40))
        MessageSegment = Record.Common.Address.City.ToUpper.Trim            '   Name = Payee City, Length = 40, Position = 448
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee City: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)
        Message.Insert(447, MessageSegment)
        MessageSegment = Record.Common.Address.State.ToUpper.Trim           '   Name = Payee State, Length = 2, Position = 488
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee State: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(2, " "c)
        Message.Insert(487, MessageSegment)
        ' Unlike the other address fields, the postal code is not trimmed; hyphens are removed and
        ' the result is padded to nine.
        MessageSegment = Record.Common.Address.PostalCode.ToUpper           '   Name = Payee Postal Code, Length = 9, Position = 490
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee Postal Code: " & Name
        End If
        MessageSegment = MessageSegment.Replace("-", "").PadRight(9, " "c)
        Message.Insert(489, MessageSegment)

        Message.Insert(498, " "c)                                    '   Name = Blank, Length = 1, Position = 499

        Me.RecordSequence = Me.RecordSequence + 1
        MessageSegment = CStr(Me.RecordSequence).PadLeft(8, "0"c)   '   Name = Record Sequence Number, Length = 8, Position = 500
        Message.Insert(499, MessageSegment)

        Message.Insert(507, New String(" "c, 36))            '   Name = Blank, Length = 36, Position = 508

        ' The second TIN notice prints 2 at index 543, and indexes 544 and 545 stay blank.
        If Record.Check2ndTIN Then                            '   Name = Second TIN Notice, Length = 1
            MessageSegment = "2"
        Else
            MessageSegment = " "
        End If
        Message.Insert(543, MessageSegment)

        Message.Insert(544, "  ")

        '   Name = Direct Sales Indicator, Length = 1
        If Record.CheckDirectSales Then
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(546, MessageSegment)

        ' Index 547 to 661 is blank, followed by the special data entries, state and local
        ' withholding and combined federal/state code, all written blank.
        Message.Insert(547, New String(" "c, 115))          '   Name = Blank, Length = 115

        Message.Insert(662, New String(" "c, 60))           '   Name = Special Data Entries, Length = 60, Position = 663
        Message.Insert(722, New String(" "c, 12))           '   Name = State Income Tax Withheld, Length = 12, Position = 723
        Message.Insert(734, New String(" "c, 12))           '   Name = Local Income Tax Withheld, Length = 12, Position = 735
        Message.Insert(746, "  ")                            '   Name = Combined Federal/State Code, Length = 2, Position = 747

        Message.Length = 748

        ' These counters feed the C record quantity, the F record and the per-company log totals.
        ' CompanyHasRecords switches the company's log entry from "No Form 1099 records" to
        ' per-type totals.
        Me.BRecordCount = Me.BRecordCount + 1
        Me.MiscCount = Me.MiscCount + 1
        Me.CompanyHasRecords = True

        Return Message
    End Function

    ''' <summary>
    ''' Builds one 1099-DIV payee record in the shared B layout. The amount slots carry Ordinary,
    ''' Qualified, GainTotal, Gain1250, Gain1202, Gain28, NonDividend, FederalTax,
    ''' InvestmentExpense, ForeignTax, Cash and NonCash, each added to its ControlTotals slot. Index
    ''' 546 holds the foreign country name. Each call raises BRecordCount and DivCount and marks the
    ''' company as having records.
    ''' </summary>
    Private Function BRecord(ByVal Record As TaxFormsReport.F1099DIVType) As System.Text.StringBuilder
        Dim Message As New System.Text.StringBuilder(New String(" "c, 748))

        ' Insert literal 'B' for this record type.
        Message.Insert(0, "B")                                              '   Name = Record Identifier, Length = 1, Position = 1

        ' Insert payment year.
        Message.Insert(1, AppState.Program.Year)                            '   Name = Payment Year, Length = 4, Position = 2

        '   Name = Corrected Return Indicator, Length = 1, Position = 6
        Me.FileType = AppState.Program.GetSetting("Form 1099 Mag Media", "File Type", "Original")
        Dim Name As String
        Dim MessageSegment As String
        If Me.FileType = "Replacement" Then
            MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media", "Replacement Character", "") & " "
        Else
            MessageSegment = " "
        End If
        Message.Insert(5, MessageSegment)

        '   Name = Name Control, Length = 4, Position = 7
        Name = Record.Common.Name.ToUpper
        Name = Name.Replace(",", "")
        Name = Name.Replace(".", "")
        Name = Name.Replace("/", "")
        Name = Name.Replace("\", "")
        Name = Name.Replace("#", "")
        Name = Name.Replace("!", "")
        Name = Name.Replace("_", "")
        Name = Name.Replace("'", "")
        MessageSegment = Name.Replace(" ", "")
        If MessageSegment.Length > 4 Then
            MessageSegment = MessageSegment.Substring(0, 4)
        Else
            MessageSegment = MessageSegment.PadRight(4, " "c)
        End If
        Message.Insert(6, MessageSegment)

        '   Name = Type of TIN, Length = 1, Position = 11
        If Record.Common.TINType = TaxFormsReport.ppTINType.EIN Then
            MessageSegment = "1"
        Else
            MessageSegment = "2"
        End If
        Message.Insert(10, MessageSegment)

        '   Name = Payee's TIN, Length = 9, Position = 12
        MessageSegment = Record.Common.TIN.Replace("-", "").Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee TIN: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(9, " "c)
        Message.Insert(11, MessageSegment)

        Message.Insert(40, New String(" "c, 2))
        Message.Insert(44, New String(" "c, 10))

        '   Payment Amounts, Length = 12 each
        Me.ControlTotals.Total1 += Record.Ordinary
        MessageSegment = Format(Record.Ordinary, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(54, MessageSegment)

        Me.ControlTotals.Total2 += Record.Qualified
        MessageSegment = Format(Record.Qualified, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(66, MessageSegment)

        Me.ControlTotals.Total3 += Record.GainTotal
        MessageSegment = Format(Record.GainTotal, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(78, MessageSegment)

        ' Slots 4 and 5 carry no DIV amount and are written as twelve zeros.
        Me.ControlTotals.Total4 += 0
        MessageSegment = "0".PadLeft(12, "0"c)
        Message.Insert(90, MessageSegment)

        Me.ControlTotals.Total5 = 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(102, MessageSegment)

        Me.ControlTotals.Total6 += Record.Gain1250
        MessageSegment = Format(Record.Gain1250, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(114, MessageSegment)

        Me.ControlTotals.Total7 += Record.Gain1202
        MessageSegment = Format(Record.Gain1202, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(126, MessageSegment)

        Me.ControlTotals.Total8 += Record.Gain28
        MessageSegment = Format(Record.Gain28, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(138, MessageSegment)

        Me.ControlTotals.Total9 += Record.NonDividend
        MessageSegment = Format(Record.NonDividend, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(150, MessageSegment)

        Me.ControlTotals.TotalA += Record.FederalTax
        MessageSegment = Format(Record.FederalTax, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(162, MessageSegment)

        Me.ControlTotals.TotalB += Record.InvestmentExpense
        MessageSegment = Format(Record.InvestmentExpense, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(174, MessageSegment)

        Me.ControlTotals.TotalC += Record.ForeignTax
        MessageSegment = Format(Record.ForeignTax, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(186, MessageSegment)

        Me.ControlTotals.TotalD += Record.Cash
        MessageSegment = Format(Record.Cash, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(198, MessageSegment)

        Me.ControlTotals.TotalE += Record.NonCash
        MessageSegment = Format(Record.NonCash, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(210, MessageSegment)

        Message.Insert(222, New String(" "c, 24))

        '   Name = Foreign Country Indicator, Length = 1, Position = 247
        If Record.Common.Address.UseCountryCode Then
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(246, MessageSegment)

        MessageSegment = Name.PadRight(80, " "c)           '   Name = Payee Name, Length = 80, Position = 248
        Message.Insert(247, MessageSegment)

        Message.Insert(327, New String(" "c, 40))
        MessageSegment = Record.Common.Address.Lines2(0).ToUpper.Trim       '   Name = Payee Mailing Address, Length = 40, Position = 368
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee Address: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)
        Message.Insert(367, MessageSegment)

        Message.Insert(407, New String(" "c, 40))
        MessageSegment = Record.Common.Address.City.ToUpper.Trim            '   Name = Payee City, Length = 40, Position = 448
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee City: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)
        Message.Insert(447, MessageSegment)
        MessageSegment = Record.Common.Address.State.ToUpper.Trim           '   Name = Payee State, Length = 2, Position = 488
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee State: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(2, " "c)
        Message.Insert(487, MessageSegment)
        MessageSegment = Record.Common.Address.PostalCode.ToUpper           '   Name = Payee Postal Code, Length = 9, Position = 490
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee Postal Code: " & Name
        End If
        MessageSegment = MessageSegment.Replace("-", "").PadRight(9, " "c)
        Message.Insert(489, MessageSegment)

        Message.Insert(498, " "c)                                    '   Name = Blank, Length = 1, Position = 499

        Me.RecordSequence = Me.RecordSequence + 1
        MessageSegment = CStr(Me.RecordSequence).PadLeft(8, "0"c)   '   Name = Record Sequence Number, Length = 8, Position = 500
        Message.Insert(499, MessageSegment)

        Message.Insert(507, New String(" "c, 36))            '   Name = Blank, Length = 36, Position = 508

        If Record.Check2ndTIN Then                            '   Name = Second TIN Notice, Length = 1
            MessageSegment = "2"
        Else
            MessageSegment = " "
        End If
        Message.Insert(543, MessageSegment)

        Message.Insert(544, "  ")

        ' The foreign country is uppercased and padded to 40 characters starting at index 546, and
        ' indexes 586 to 661 stay blank.
        MessageSegment = Record.ForeignCountry.ToUpper.PadRight(40, " "c)   '   Name = Foreign Country or U.S. Possession, Length = 40
        Message.Insert(546, MessageSegment)

        Message.Insert(586, New String(" "c, 76))          '   Name = Blank, Length = 76

        Message.Insert(662, New String(" "c, 60))           '   Name = Special Data Entries, Length = 60, Position = 663
        Message.Insert(722, New String(" "c, 12))           '   Name = State Income Tax Withheld, Length = 12, Position = 723
        Message.Insert(734, New String(" "c, 12))           '   Name = Local Income Tax Withheld, Length = 12, Position = 735
        Message.Insert(746, "  ")                            '   Name = Combined Federal/State Code, Length = 2, Position = 747

        Message.Length = 748

        Me.BRecordCount = Me.BRecordCount + 1
        Me.DivCount = Me.DivCount + 1
        Me.CompanyHasRecords = True

        Return Message
    End Function

    ''' <summary>
    ''' Builds one 1099-INT payee record in the shared B layout. Only slots 1 to 6 carry amounts:
    ''' Interest, EarlyWithdrawal, SavingsBonds, FederalTax, InvestmentExpense and ForeignTax. Slots
    ''' 7 to 9 and A to E are zero. Index 546 holds the foreign country. Each call raises
    ''' BRecordCount and IntCount and marks the company as having records.
    ''' </summary>
    Private Function BRecord(ByVal Record As TaxFormsReport.F1099INTType) As System.Text.StringBuilder
        Dim Message As New System.Text.StringBuilder(New String(" "c, 748))

        ' Insert literal 'B' for this record type.
        Message.Insert(0, "B")                                              '   Name = Record Identifier, Length = 1, Position = 1

        ' Insert payment year.
        Message.Insert(1, AppState.Program.Year)                            '   Name = Payment Year, Length = 4, Position = 2

        '   Name = Corrected Return Indicator, Length = 1, Position = 6
        Me.FileType = AppState.Program.GetSetting("Form 1099 Mag Media", "File Type", "Original")
        Dim Name As String
        Dim MessageSegment As String
        If Me.FileType = "Replacement" Then
            MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media", "Replacement Character", "") & " "
        Else
            MessageSegment = " "
        End If
        Message.Insert(5, MessageSegment)

        '   Name = Name Control, Length = 4, Position = 7
        Name = Record.Common.Name.ToUpper
        Name = Name.Replace(",", "")
        Name = Name.Replace(".", "")
        Name = Name.Replace("/", "")
        Name = Name.Replace("\", "")
        Name = Name.Replace("#", "")
        Name = Name.Replace("!", "")
        Name = Name.Replace("_", "")
        Name = Name.Replace("'", "")
        MessageSegment = Name.Replace(" ", "")
        If MessageSegment.Length > 4 Then
            MessageSegment = MessageSegment.Substring(0, 4)
        Else
            MessageSegment = MessageSegment.PadRight(4, " "c)
        End If
        Message.Insert(6, MessageSegment)

        '   Name = Type of TIN, Length = 1, Position = 11
        If Record.Common.TINType = TaxFormsReport.ppTINType.EIN Then
            MessageSegment = "1"
        Else
            MessageSegment = "2"
        End If
        Message.Insert(10, MessageSegment)

        '   Name = Payee's TIN, Length = 9, Position = 12
        MessageSegment = Record.Common.TIN.Replace("-", "").Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee TIN: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(9, " "c)
        Message.Insert(11, MessageSegment)

        Message.Insert(40, New String(" "c, 2))
        Message.Insert(44, New String(" "c, 10))

        '   Payment Amounts, Length = 12 each
        Me.ControlTotals.Total1 += Record.Interest
        MessageSegment = Format(Record.Interest, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(54, MessageSegment)

        Me.ControlTotals.Total2 += Record.EarlyWithdrawal
        MessageSegment = Format(Record.EarlyWithdrawal, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(66, MessageSegment)

        Me.ControlTotals.Total3 += Record.SavingsBonds
        MessageSegment = Format(Record.SavingsBonds, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(78, MessageSegment)

        Me.ControlTotals.Total4 += Record.FederalTax
        MessageSegment = Format(Record.FederalTax, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(90, MessageSegment)

        Me.ControlTotals.Total5 += Record.InvestmentExpense
        MessageSegment = Format(Record.InvestmentExpense, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(102, MessageSegment)

        Me.ControlTotals.Total6 += Record.ForeignTax
        MessageSegment = Format(Record.ForeignTax, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(114, MessageSegment)

        Me.ControlTotals.Total7 += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(126, MessageSegment)

        Me.ControlTotals.Total8 += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(138, MessageSegment)

        Me.ControlTotals.Total9 += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(150, MessageSegment)

        Me.ControlTotals.TotalA += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(162, MessageSegment)

        Me.ControlTotals.TotalB += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(174, MessageSegment)

        Me.ControlTotals.TotalC += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(186, MessageSegment)

        Me.ControlTotals.TotalD += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(198, MessageSegment)

        Me.ControlTotals.TotalE += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(210, MessageSegment)

        Message.Insert(222, New String(" "c, 24))

        '   Name = Foreign Country Indicator, Length = 1, Position = 247
        If Record.Common.Address.UseCountryCode Then
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(246, MessageSegment)

        MessageSegment = Name.PadRight(80, " "c)           '   Name = Payee Name, Length = 80, Position = 248
        Message.Insert(247, MessageSegment)

        Message.Insert(327, New String(" "c, 40))
        MessageSegment = Record.Common.Address.Lines2(0).ToUpper.Trim       '   Name = Payee Mailing Address, Length = 40, Position = 368
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee Address: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)
        Message.Insert(367, MessageSegment)

        Message.Insert(407, New String(" "c, 40))
        MessageSegment = Record.Common.Address.City.ToUpper.Trim            '   Name = Payee City, Length = 40, Position = 448
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee City: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)
        Message.Insert(447, MessageSegment)
        MessageSegment = Record.Common.Address.State.ToUpper.Trim           '   Name = Payee State, Length = 2, Position = 488
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee State: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(2, " "c)
        Message.Insert(487, MessageSegment)
        MessageSegment = Record.Common.Address.PostalCode.ToUpper           '   Name = Payee Postal Code, Length = 9, Position = 490
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee Postal Code: " & Name
        End If
        MessageSegment = MessageSegment.Replace("-", "").PadRight(9, " "c)
        Message.Insert(489, MessageSegment)

        Message.Insert(498, " "c)                                    '   Name = Blank, Length = 1, Position = 499

        Me.RecordSequence = Me.RecordSequence + 1
        MessageSegment = CStr(Me.RecordSequence).PadLeft(8, "0"c)   '   Name = Record Sequence Number, Length = 8, Position = 500
        Message.Insert(499, MessageSegment)

        Message.Insert(507, New String(" "c, 36))            '   Name = Blank, Length = 36, Position = 508

        If Record.Check2ndTIN Then                            '   Name = Second TIN Notice, Length = 1
            MessageSegment = "2"
        Else
            MessageSegment = " "
        End If
        Message.Insert(543, MessageSegment)

        Message.Insert(544, "  ")

        MessageSegment = Record.ForeignCountry.ToUpper.PadRight(40, " "c)   '   Name = Foreign Country or U.S. Possession, Length = 40
        Message.Insert(546, MessageSegment)

        Message.Insert(586, New String(" "c, 76))          '   Name = Blank, Length = 76

        Message.Insert(662, New String(" "c, 60))           '   Name = Special Data Entries, Length = 60, Position = 663
        Message.Insert(722, New String(" "c, 12))           '   Name = State Income Tax Withheld, Length = 12, Position = 723
        Message.Insert(734, New String(" "c, 12))           '   Name = Local Income Tax Withheld, Length = 12, Position = 735
        Message.Insert(746, "  ")                            '   Name = Combined Federal/State Code, Length = 2, Position = 747

        Message.Length = 748

        Me.BRecordCount = Me.BRecordCount + 1
        Me.IntCount = Me.IntCount + 1
        Me.CompanyHasRecords = True

        Return Message
    End Function

    ''' <summary>
    ''' Builds one 1099-R payee record in the shared B layout. Slots carry GrossDistribution,
    ''' TaxableAmount, CapitalGain, FederalTax, Contributions, Appreciation, Other,
    ''' TotalContribution and, in slot A, IRASEPSIMPLEDistribution; slots 7 and B to E are zero.
    ''' Indexes 543 to 550 hold a blank, the distribution code, three indicators and the percentage.
    ''' Each call raises BRecordCount and RCount and marks the company as having records.
    ''' </summary>
    Private Function BRecord(ByVal Record As TaxFormsReport.F1099RType) As System.Text.StringBuilder
        Dim Message As New System.Text.StringBuilder(New String(" "c, 748))

        ' Insert literal 'B' for this record type.
        Message.Insert(0, "B")                                              '   Name = Record Identifier, Length = 1, Position = 1

        ' Insert payment year.
        Message.Insert(1, AppState.Program.Year)                            '   Name = Payment Year, Length = 4, Position = 2

        '   Name = Corrected Return Indicator, Length = 1, Position = 6
        Me.FileType = AppState.Program.GetSetting("Form 1099 Mag Media", "File Type", "Original")
        Dim Name As String
        Dim MessageSegment As String
        If Me.FileType = "Replacement" Then
            MessageSegment = AppState.Program.GetSetting("Form 1099 Mag Media", "Replacement Character", "") & " "
        Else
            MessageSegment = " "
        End If
        Message.Insert(5, MessageSegment)

        '   Name = Name Control, Length = 4, Position = 7
        Name = Record.Common.Name.ToUpper
        Name = Name.Replace(",", "")
        Name = Name.Replace(".", "")
        Name = Name.Replace("/", "")
        Name = Name.Replace("\", "")
        Name = Name.Replace("#", "")
        Name = Name.Replace("!", "")
        Name = Name.Replace("_", "")
        Name = Name.Replace("'", "")
        MessageSegment = Name.Replace(" ", "")
        If MessageSegment.Length > 4 Then
            MessageSegment = MessageSegment.Substring(0, 4)
        Else
            MessageSegment = MessageSegment.PadRight(4, " "c)
        End If
        Message.Insert(6, MessageSegment)

        '   Name = Type of TIN, Length = 1, Position = 11
        If Record.Common.TINType = TaxFormsReport.ppTINType.EIN Then
            MessageSegment = "1"
        Else
            MessageSegment = "2"
        End If
        Message.Insert(10, MessageSegment)

        '   Name = Payee's TIN, Length = 9, Position = 12
        MessageSegment = Record.Common.TIN.Replace("-", "").Trim
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee TIN: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(9, " "c)
        Message.Insert(11, MessageSegment)

        Message.Insert(40, New String(" "c, 2))
        Message.Insert(44, New String(" "c, 10))

        '   Payment Amounts, Length = 12 each
        Me.ControlTotals.Total1 += Record.GrossDistribution
        MessageSegment = Format(Record.GrossDistribution, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(54, MessageSegment)

        Me.ControlTotals.Total2 += Record.TaxableAmount
        MessageSegment = Format(Record.TaxableAmount, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(66, MessageSegment)

        Me.ControlTotals.Total3 += Record.CapitalGain
        MessageSegment = Format(Record.CapitalGain, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(78, MessageSegment)

        Me.ControlTotals.Total4 += Record.FederalTax
        MessageSegment = Format(Record.FederalTax, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(90, MessageSegment)

        Me.ControlTotals.Total5 += Record.Contributions
        MessageSegment = Format(Record.Contributions, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(102, MessageSegment)

        Me.ControlTotals.Total6 += Record.Appreciation
        MessageSegment = Format(Record.Appreciation, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(114, MessageSegment)

        Me.ControlTotals.Total7 += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(126, MessageSegment)

        Me.ControlTotals.Total8 += Record.Other
        MessageSegment = Format(Record.Other, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(138, MessageSegment)

        Me.ControlTotals.Total9 += Record.TotalContribution
        MessageSegment = Format(Record.TotalContribution, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(150, MessageSegment)

        Me.ControlTotals.TotalA += Record.IRASEPSIMPLEDistribution
        MessageSegment = Format(Record.IRASEPSIMPLEDistribution, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(162, MessageSegment)

        Me.ControlTotals.TotalB += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(174, MessageSegment)

        Me.ControlTotals.TotalC += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(186, MessageSegment)

        Me.ControlTotals.TotalD += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(198, MessageSegment)

        Me.ControlTotals.TotalE += 0
        MessageSegment = Format(0, "0.00")
        MessageSegment = MessageSegment.Replace(".", "").PadLeft(12, "0"c)
        Message.Insert(210, MessageSegment)

        Message.Insert(222, New String(" "c, 24))

        '   Name = Foreign Country Indicator, Length = 1, Position = 247
        If Record.Common.Address.UseCountryCode Then
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(246, MessageSegment)

        MessageSegment = Name.PadRight(80, " "c)           '   Name = Payee Name, Length = 80, Position = 248
        Message.Insert(247, MessageSegment)

        Message.Insert(327, New String(" "c, 40))
        MessageSegment = Record.Common.Address.Lines2(0).ToUpper.Trim       '   Name = Payee Mailing Address, Length = 40, Position = 368
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee Address: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)
        Message.Insert(367, MessageSegment)

        Message.Insert(407, New String(" "c, 40))
        MessageSegment = Record.Common.Address.City.ToUpper.Trim            '   Name = Payee City, Length = 40, Position = 448
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee City: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(40, " "c)
        Message.Insert(447, MessageSegment)
        MessageSegment = Record.Common.Address.State.ToUpper.Trim           '   Name = Payee State, Length = 2, Position = 488
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee State: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(2, " "c)
        Message.Insert(487, MessageSegment)
        MessageSegment = Record.Common.Address.PostalCode.ToUpper           '   Name = Payee Postal Code, Length = 9, Position = 490
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee Postal Code: " & Name
        End If
        MessageSegment = MessageSegment.Replace("-", "").PadRight(9, " "c)
        Message.Insert(489, MessageSegment)

        Message.Insert(498, " "c)                                    '   Name = Blank, Length = 1, Position = 499

        Me.RecordSequence = Me.RecordSequence + 1
        MessageSegment = CStr(Me.RecordSequence).PadLeft(8, "0"c)   '   Name = Record Sequence Number, Length = 8, Position = 500
        Message.Insert(499, MessageSegment)

        Message.Insert(507, New String(" "c, 36))            '   Name = Blank, Length = 36, Position = 508

        Message.Insert(543, " "c)

        ' The distribution code must fit in two characters. A blank code is logged with the
        ' payee's name and written as two spaces.
        MessageSegment = Record.DistributionCodes.ToUpper.Trim          '   Name = Distribution Code, Length = 2
        If MessageSegment = "" Then
            '   Write to error log.
            Me.LogCount = Me.LogCount + 1
            ReDim Preserve Me.LogLines(Me.LogCount)
            Me.LogLines(Me.LogCount) = "Error: Missing Payee Distribution Code: " & Name
        End If
        MessageSegment = MessageSegment.PadRight(2, " "c)
        Message.Insert(544, MessageSegment)

        ' Each of the three flags prints 1 when set and a space otherwise, at indexes 546, 547 and
        ' 548.
        If Record.CheckNotDetermined Then                   '   Name = Taxable Amount Not Determined Indicator, Length = 1
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(546, MessageSegment)

        If Record.CheckIRASEPSIMPLE Then                     '   Name = IRA/SEP/SIMPLE Indicator, Length = 1
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(547, MessageSegment)

        If Record.CheckTotalDistribution Then                '   Name = Total Distribution Indicator, Length = 1
            MessageSegment = "1"
        Else
            MessageSegment = " "
        End If
        Message.Insert(548, MessageSegment)

        ' CInt rounds to the nearest whole number, sending halves to the even neighbour, and the
        ' result is zero-padded to two digits: 7.4 gives 07 and 12.5 gives 12.
        MessageSegment = CStr(CInt(Record.PercentOfTotal)).PadLeft(2, "0"c)  '   Name = Percentage of Total Distribution, Length = 2
        Message.Insert(549, MessageSegment)

        Message.Insert(551, New String(" "c, 111))          '   Name = Blank, Length = 111

        Message.Insert(662, New String(" "c, 60))           '   Name = Special Data Entries, Length = 60, Position = 663
        Message.Insert(722, New String(" "c, 12))           '   Name = State Income Tax Withheld, Length = 12, Position = 723
        Message.Insert(734, New String(" "c, 12))           '   Name = Local Income Tax Withheld, Length = 12, Position = 735
        Message.Insert(746, "  ")                            '   Name = Combined Federal/State Code, Length = 2, Position = 747

        Message.Length = 748

        Me.BRecordCount = Me.BRecordCount + 1
        Me.RCount = Me.RCount + 1
        Me.CompanyHasRecords = True

        Return Message
    End Function

    ''' <summary>
    ''' Builds the control total record that closes one A record group: the B record count passed
    ''' in, then the fourteen ControlTotals sums in 18-digit fields from index 15 to 266, in the
    ''' same slot order as the B record amounts. It relies on ARecord having reset ControlTotals and
    ''' on the group's BRecord calls having added into it, so it must follow the last B record of
    ''' its group.
    ''' </summary>
    Private Function CRecord(ByVal ai_Qty As Integer) As System.Text.StringBuilder
        Dim Message As New System.Text.StringBuilder(New String(" "c, 748))

        Message.Insert(0, "C")
        ' ai_Qty is the group's B record count, zero-padded to eight, so 12 becomes 00000012.
        Dim MessageSegment As String = CStr(ai_Qty).PadLeft(8, "0"c)
        Message.Insert(1, MessageSegment)

        Message.Insert(9, New String(" "c, 6))

        ' Totals use the same cents conversion as the B records but are padded to 18 digits, so
        ' 98765.43 becomes 9876543 preceded by eleven zeros.
        MessageSegment = Format(Me.ControlTotals.Total1, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(15, MessageSegment)

        MessageSegment = Format(Me.ControlTotals.Total2, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(33, MessageSegment)

        MessageSegment = Format(Me.ControlTotals.Total3, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(51, MessageSegment)

        MessageSegment = Format(Me.ControlTotals.Total4, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(69, MessageSegment)

        MessageSegment = Format(Me.ControlTotals.Total5, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(87, MessageSegment)

        MessageSegment = Format(Me.ControlTotals.Total6, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(105, MessageSegment)

        MessageSegment = Format(Me.ControlTotals.Total7, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(123, MessageSegment)

        MessageSegment = Format(Me.ControlTotals.Total8, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(141, MessageSegment)

        MessageSegment = Format(Me.ControlTotals.Total9, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(159, MessageSegment)

        MessageSegment = Format(Me.ControlTotals.TotalA, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(177, MessageSegment)
        MessageSegment = Format(Me.ControlTotals.TotalB, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(195, MessageSegment)
        MessageSegment = Format(Me.ControlTotals.TotalC, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(213, MessageSegment)
        MessageSegment = Format(Me.ControlTotals.TotalD, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(231, MessageSegment)
        MessageSegment = Format(Me.ControlTotals.TotalE, "0.00").Replace(".", "")
        MessageSegment = MessageSegment.PadLeft(18, "0"c)
        Message.Insert(249, MessageSegment)

        ' Blank from index 267 up to the sequence number at 499, then blank from 507 to the end.
        Message.Insert(267, New String(" "c, 232))

        Me.RecordSequence = Me.RecordSequence + 1
        MessageSegment = CStr(Me.RecordSequence).PadLeft(8, "0"c)
        Message.Insert(499, MessageSegment)

        Message.Insert(507, New String(" "c, 241))

        '   Set the standard length
        Message.Length = 748

        Return Message
    End Function

    ''' <summary>
    ''' Builds the end-of-transmission record from the file-wide counters: the A record count at
    ''' index 1, a run of 21 zeros, the B record count at index 49, and the next sequence number. It
    ''' must come after every company has been written, because both counts are complete only then.
    ''' </summary>
    Private Function FRecord() As System.Text.StringBuilder
        Dim Message As New System.Text.StringBuilder(New String(" "c, 748))

        Message.Insert(0, "F")
        Dim MessageSegment As String = CStr(Me.ARecordCount).PadLeft(8, "0"c)
        Message.Insert(1, MessageSegment)
        ' Indexes 9 to 29 are zero-filled and 30 to 48 are blank, which places the B record count
        ' at index 49.
        Message.Insert(9, New String("0"c, 21))
        Message.Insert(30, New String(" "c, 19))
        MessageSegment = CStr(Me.BRecordCount).PadLeft(8, "0"c)
        Message.Insert(49, MessageSegment)
        Message.Insert(57, New String(" "c, 442))

        Me.RecordSequence = Me.RecordSequence + 1
        MessageSegment = CStr(Me.RecordSequence).PadLeft(8, "0"c)
        Message.Insert(499, MessageSegment)

        Message.Insert(507, New String(" "c, 241))

        '   Set the standard record length
        Message.Length = 748

        Return Message
    End Function

    ''' <summary>
    ''' Returns how many records fit on the drive named by the first two characters of the path, for
    ''' example "A:" from "A:\IRSTAX". 750 is one 748-character record plus the two-character line
    ''' break that WriteLine adds. For example, a reading of 1,457,664 gives 1943.55, which is
    ''' rounded down to 1943. A result of 0 comes back only when the user cancels the prompt, and callers
    ''' treat 0 as a stop.
    ''' </summary>
    Private Function GetDiskSpace(ByVal as_DriveSpec As String) As Long
        Dim Space As Long

        ' Repeats until a nonzero capacity is found or the prompt is answered with anything but
        ' OK. OK just measures again, so the user can insert a disk and retry as often as needed.
        Do
            ' Math.Floor keeps whole records only, so a disk with room for less than one record
            ' yields 0 and brings up the prompt.
            Space = CLng(Math.Floor(PGeneral.GetDiskSpace(as_DriveSpec.Substring(0, 2)) / 750))
            If Space = 0 Then
                If MessageBox.Show("There is either no disk in the drive or no space available on the disk.  If you are using a removable disk then insert a clean disk.", "Disk Not Available", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Do
            End If
        Loop While Space = 0

        Return Space

    End Function

    Private Sub rdoReplacement_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoReplacement.CheckedChanged
        ' Keeps the replacement character input usable only while Replacement is selected.
        ' SaveSettings stores the text whatever the choice, but only the BRecord overloads read
        ' it, and only under Replacement.
        lblReplacement.Enabled = rdoReplacement.Checked
        txtReplacement.Enabled = rdoReplacement.Checked
    End Sub

    Private Sub txtFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFile.TextChanged

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim SaveFileDialog As New Windows.Forms.SaveFileDialog

        ' Seeds the dialog from the current path, so the default A:\IRSTAX opens in A:\ with
        ' IRSTAX as the file name. OverwritePrompt asks before an existing file is chosen, and the
        ' text box changes only when the dialog returns OK.
        SaveFileDialog.FileName = txtFile.Text
        ' An empty filter leaves the dialog with no file type list.
        SaveFileDialog.Filter = ""
        SaveFileDialog.Title = "Magnetic-Media File"
        SaveFileDialog.CheckPathExists = True
        SaveFileDialog.CreatePrompt = False
        SaveFileDialog.OverwritePrompt = True
        SaveFileDialog.InitialDirectory = System.IO.Path.GetDirectoryName(txtFile.Text)
        If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFile.Text = SaveFileDialog.FileName
        End If
    End Sub

End Class
End Namespace
