' Lets the user set up a direct deposit export and then create, view or journal it. On load, the
' controls are filled from the shared _organization settings, and the date range comes from the
' latest Status 1 date found in the company tables aPy, aPmt and aPa. SaveSettings copies the
' include flags, export path and ID modifier back into _organization and saves them. It runs
' before each file creation and again when the form closes. The journal button pushes the form
' onto Reports.AppState.FormStack, and closing pops that stack.
Imports System.Data.OleDb
Imports RenbeTix.Support.Utility
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Partial Public Class frmDDProcess
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDDProcess))
        Me.lblOriginator = New System.Windows.Forms.Label
        Me.lblFile = New System.Windows.Forms.Label
        Me.txtOriginator = New System.Windows.Forms.TextBox
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.lblStart = New System.Windows.Forms.Label
        Me.dtpEnding = New RenbeTix.Controls.DatePicker
        Me.lblEnding = New System.Windows.Forms.Label
        Me.dtpBeginning = New RenbeTix.Controls.DatePicker
        Me.grpInclude = New System.Windows.Forms.GroupBox
        Me.chkIncludeForm1099R = New System.Windows.Forms.CheckBox
        Me.chkIncludeForm1099INT = New System.Windows.Forms.CheckBox
        Me.chkIncludeForm1099DIV = New System.Windows.Forms.CheckBox
        Me.chkIncludeDeposit = New System.Windows.Forms.CheckBox
        Me.chkIncludePayment = New System.Windows.Forms.CheckBox
        Me.chkIncludeForm1099MISC = New System.Windows.Forms.CheckBox
        Me.chkIncludePayroll = New System.Windows.Forms.CheckBox
        Me.btnFile = New System.Windows.Forms.Button
        Me.btnJournal = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblDate = New System.Windows.Forms.Label
        Me.dtpDate = New RenbeTix.Controls.DatePicker
        Me.lblTime = New System.Windows.Forms.Label
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.txtId = New System.Windows.Forms.TextBox
        Me.lblId = New System.Windows.Forms.Label
        Me.grpExclude = New System.Windows.Forms.GroupBox
        Me.chkExcludeProcessed = New System.Windows.Forms.CheckBox
        Me.btnView = New System.Windows.Forms.Button
        Me.btnDDFileSpec = New System.Windows.Forms.Button
        Me.grpRange = New System.Windows.Forms.GroupBox
        Me.btnInterceptEFT = New System.Windows.Forms.Button
        Me.grpInclude.SuspendLayout()
        Me.grpExclude.SuspendLayout()
        Me.grpRange.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOriginator
        '
        Me.lblOriginator.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOriginator.Location = New System.Drawing.Point(24, 20)
        Me.lblOriginator.Name = "lblOriginator"
        Me.lblOriginator.Size = New System.Drawing.Size(76, 16)
        Me.lblOriginator.TabIndex = 0
        Me.lblOriginator.Text = "Originator:"
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(24, 44)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(76, 16)
        Me.lblFile.TabIndex = 2
        Me.lblFile.Text = "Export File:"
        '
        'txtOriginator
        '
        Me.txtOriginator.Location = New System.Drawing.Point(104, 16)
        Me.txtOriginator.Name = "txtOriginator"
        Me.txtOriginator.ReadOnly = True
        Me.txtOriginator.Size = New System.Drawing.Size(336, 20)
        Me.txtOriginator.TabIndex = 1
        Me.txtOriginator.TabStop = False
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(104, 40)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(312, 20)
        Me.txtFile.TabIndex = 3
        Me.txtFile.TabStop = False
        '
        'lblStart
        '
        Me.lblStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStart.Location = New System.Drawing.Point(24, 28)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(64, 16)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "Starting on:"
        '
        'dtpEnding
        '
        Me.dtpEnding.Location = New System.Drawing.Point(284, 24)
        Me.dtpEnding.Name = "dtpEnding"
        Me.dtpEnding.Size = New System.Drawing.Size(116, 20)
        Me.dtpEnding.TabIndex = 3
        Me.dtpEnding.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEnding
        '
        Me.lblEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEnding.Location = New System.Drawing.Point(232, 28)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(48, 16)
        Me.lblEnding.TabIndex = 2
        Me.lblEnding.Text = "Through:"
        '
        'dtpBeginning
        '
        Me.dtpBeginning.Location = New System.Drawing.Point(92, 24)
        Me.dtpBeginning.Name = "dtpBeginning"
        Me.dtpBeginning.Size = New System.Drawing.Size(116, 20)
        Me.dtpBeginning.TabIndex = 1
        Me.dtpBeginning.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'grpInclude
        '
        Me.grpInclude.Controls.Add(Me.chkIncludeForm1099R)
        Me.grpInclude.Controls.Add(Me.chkIncludeForm1099INT)
        Me.grpInclude.Controls.Add(Me.chkIncludeForm1099DIV)
        Me.grpInclude.Controls.Add(Me.chkIncludeDeposit)
        Me.grpInclude.Controls.Add(Me.chkIncludePayment)
        Me.grpInclude.Controls.Add(Me.chkIncludeForm1099MISC)
        Me.grpInclude.Controls.Add(Me.chkIncludePayroll)
        Me.grpInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpInclude.Location = New System.Drawing.Point(20, 200)
        Me.grpInclude.Name = "grpInclude"
        Me.grpInclude.Size = New System.Drawing.Size(420, 116)
        Me.grpInclude.TabIndex = 12
        Me.grpInclude.TabStop = False
        Me.grpInclude.Text = "Include:"
        '
        'chkIncludeForm1099R
        '
        Me.chkIncludeForm1099R.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeForm1099R.Location = New System.Drawing.Point(228, 84)
        Me.chkIncludeForm1099R.Name = "chkIncludeForm1099R"
        Me.chkIncludeForm1099R.Size = New System.Drawing.Size(140, 16)
        Me.chkIncludeForm1099R.TabIndex = 6
        Me.chkIncludeForm1099R.Text = "Form 1099-R Items"
        '
        'chkIncludeForm1099INT
        '
        Me.chkIncludeForm1099INT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeForm1099INT.Location = New System.Drawing.Point(228, 64)
        Me.chkIncludeForm1099INT.Name = "chkIncludeForm1099INT"
        Me.chkIncludeForm1099INT.Size = New System.Drawing.Size(140, 16)
        Me.chkIncludeForm1099INT.TabIndex = 5
        Me.chkIncludeForm1099INT.Text = "Form 1099-INT Items"
        '
        'chkIncludeForm1099DIV
        '
        Me.chkIncludeForm1099DIV.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeForm1099DIV.Location = New System.Drawing.Point(228, 44)
        Me.chkIncludeForm1099DIV.Name = "chkIncludeForm1099DIV"
        Me.chkIncludeForm1099DIV.Size = New System.Drawing.Size(140, 16)
        Me.chkIncludeForm1099DIV.TabIndex = 4
        Me.chkIncludeForm1099DIV.Text = "Form 1099-DIV Items"
        '
        'chkIncludeDeposit
        '
        Me.chkIncludeDeposit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeDeposit.Location = New System.Drawing.Point(24, 44)
        Me.chkIncludeDeposit.Name = "chkIncludeDeposit"
        Me.chkIncludeDeposit.Size = New System.Drawing.Size(128, 16)
        Me.chkIncludeDeposit.TabIndex = 1
        Me.chkIncludeDeposit.Text = "Tax Deposits"
        '
        'chkIncludePayment
        '
        Me.chkIncludePayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludePayment.Location = New System.Drawing.Point(24, 64)
        Me.chkIncludePayment.Name = "chkIncludePayment"
        Me.chkIncludePayment.Size = New System.Drawing.Size(128, 16)
        Me.chkIncludePayment.TabIndex = 2
        Me.chkIncludePayment.Text = "Deduction Payments"
        '
        'chkIncludeForm1099MISC
        '
        Me.chkIncludeForm1099MISC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeForm1099MISC.Location = New System.Drawing.Point(228, 24)
        Me.chkIncludeForm1099MISC.Name = "chkIncludeForm1099MISC"
        Me.chkIncludeForm1099MISC.Size = New System.Drawing.Size(140, 16)
        Me.chkIncludeForm1099MISC.TabIndex = 3
        Me.chkIncludeForm1099MISC.Text = "Form 1099-MISC Items"
        '
        'chkIncludePayroll
        '
        Me.chkIncludePayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludePayroll.Location = New System.Drawing.Point(24, 24)
        Me.chkIncludePayroll.Name = "chkIncludePayroll"
        Me.chkIncludePayroll.Size = New System.Drawing.Size(128, 16)
        Me.chkIncludePayroll.TabIndex = 0
        Me.chkIncludePayroll.Text = "Payroll Items"
        '
        'btnFile
        '
        Me.btnFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFile.Location = New System.Drawing.Point(462, 14)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(96, 24)
        Me.btnFile.TabIndex = 14
        Me.btnFile.Text = "Create File"
        '
        'btnJournal
        '
        Me.btnJournal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJournal.Location = New System.Drawing.Point(462, 78)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(96, 24)
        Me.btnJournal.TabIndex = 16
        Me.btnJournal.Text = "Journal"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(462, 110)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(462, 142)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 18
        Me.btnHelp.Text = "Help"
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(24, 68)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(76, 16)
        Me.lblDate.TabIndex = 5
        Me.lblDate.Text = "Export Date:"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(104, 64)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(112, 20)
        Me.dtpDate.TabIndex = 6
        Me.dtpDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblTime
        '
        Me.lblTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTime.Location = New System.Drawing.Point(24, 92)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(76, 16)
        Me.lblTime.TabIndex = 7
        Me.lblTime.Text = "Export Time:"
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(104, 88)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(112, 20)
        Me.txtTime.TabIndex = 8
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(104, 112)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(32, 20)
        Me.txtId.TabIndex = 10
        '
        'lblId
        '
        Me.lblId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblId.Location = New System.Drawing.Point(24, 116)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(76, 16)
        Me.lblId.TabIndex = 9
        Me.lblId.Text = "File ID Modifier:"
        '
        'grpExclude
        '
        Me.grpExclude.Controls.Add(Me.chkExcludeProcessed)
        Me.grpExclude.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpExclude.Location = New System.Drawing.Point(20, 320)
        Me.grpExclude.Name = "grpExclude"
        Me.grpExclude.Size = New System.Drawing.Size(420, 56)
        Me.grpExclude.TabIndex = 13
        Me.grpExclude.TabStop = False
        Me.grpExclude.Text = "Exclude"
        '
        'chkExcludeProcessed
        '
        Me.chkExcludeProcessed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExcludeProcessed.Location = New System.Drawing.Point(24, 24)
        Me.chkExcludeProcessed.Name = "chkExcludeProcessed"
        Me.chkExcludeProcessed.Size = New System.Drawing.Size(360, 16)
        Me.chkExcludeProcessed.TabIndex = 0
        Me.chkExcludeProcessed.Text = "Items that have already been processed."
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(462, 46)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(96, 24)
        Me.btnView.TabIndex = 15
        Me.btnView.Text = "View File"
        '
        'btnDDFileSpec
        '
        Me.btnDDFileSpec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDDFileSpec.Location = New System.Drawing.Point(418, 40)
        Me.btnDDFileSpec.Name = "btnDDFileSpec"
        Me.btnDDFileSpec.Size = New System.Drawing.Size(22, 20)
        Me.btnDDFileSpec.TabIndex = 4
        Me.btnDDFileSpec.TabStop = False
        Me.btnDDFileSpec.Text = "..."
        '
        'grpRange
        '
        Me.grpRange.Controls.Add(Me.lblStart)
        Me.grpRange.Controls.Add(Me.dtpBeginning)
        Me.grpRange.Controls.Add(Me.dtpEnding)
        Me.grpRange.Controls.Add(Me.lblEnding)
        Me.grpRange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpRange.Location = New System.Drawing.Point(20, 140)
        Me.grpRange.Name = "grpRange"
        Me.grpRange.Size = New System.Drawing.Size(420, 56)
        Me.grpRange.TabIndex = 11
        Me.grpRange.TabStop = False
        Me.grpRange.Text = "Date Range"
        '
        'btnInterceptEFT
        '
        Me.btnInterceptEFT.CausesValidation = False
        Me.btnInterceptEFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInterceptEFT.Image = CType(resources.GetObject("btnInterceptEFT.Image"), System.Drawing.Image)
        Me.btnInterceptEFT.Location = New System.Drawing.Point(459, 347)
        Me.btnInterceptEFT.Name = "btnInterceptEFT"
        Me.btnInterceptEFT.Size = New System.Drawing.Size(104, 29)
        Me.btnInterceptEFT.TabIndex = 20
        '
        'frmDDProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(575, 392)
        Me.Controls.Add(Me.btnInterceptEFT)
        Me.Controls.Add(Me.grpRange)
        Me.Controls.Add(Me.btnDDFileSpec)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.grpExclude)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.lblId)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnJournal)
        Me.Controls.Add(Me.btnFile)
        Me.Controls.Add(Me.grpInclude)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.txtOriginator)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.lblOriginator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDDProcess"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Direct Deposit"
        Me.grpInclude.ResumeLayout(False)
        Me.grpExclude.ResumeLayout(False)
        Me.grpRange.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Loads each saved setting into its control, then queries three tables in turn and keeps the
    ''' largest date seen, starting from a 1/1/1753 floor.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtOriginator.Text = _organization.OriginatorName
        txtFile.Text = _organization.DDFileSpec
        dtpDate.Value = Today
        txtTime.Text = Format(Now, "HH:mm")
        txtId.Text = _organization.IdModifier
        chkIncludePayroll.Checked = _organization.IncludePayroll
        chkIncludeDeposit.Checked = _organization.IncludeDeposit
        chkIncludePayment.Checked = _organization.IncludePayment
        chkIncludeForm1099MISC.Checked = _organization.IncludeForm1099MISC
        chkIncludeForm1099DIV.Checked = _organization.IncludeForm1099DIV
        chkIncludeForm1099INT.Checked = _organization.IncludeForm1099INT
        chkIncludeForm1099R.Checked = _organization.IncludeForm1099R
        ' A disabled 1099 box still keeps and saves its loaded checked state.
        chkIncludeForm1099MISC.Enabled = Reports.AppState.Program.Feature(ProgramFeature.Form1099)
        chkIncludeForm1099DIV.Enabled = Reports.AppState.Program.Feature(ProgramFeature.Form1099)
        chkIncludeForm1099INT.Enabled = Reports.AppState.Program.Feature(ProgramFeature.Form1099)
        chkIncludeForm1099R.Enabled = Reports.AppState.Program.Feature(ProgramFeature.Form1099)
        ' The saved ExcludeProcessed value is not read here, so the box starts checked on every
        ' load.
        chkExcludeProcessed.Checked = True
        ' These placeholder values are overwritten at the end of this method once the latest date
        ' is known.
        dtpEnding.Value = Today
        dtpBeginning.Value = Today

        Dim cmd As New OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        cmd.CommandText = "SELECT MAX(PayDate) as TheDate FROM aPy WHERE Status = " & CStr(1)
        Dim lastDate As Date
        ' MAX over no matching rows returns DBNull, so each query is checked before CDate.
        If IsDBNull(cmd.ExecuteScalar()) Then
            ' 1/1/1753 is the floor that any real date beats, and it is tested again below to
            ' detect that no table had a matching row.
            lastDate = #1/1/1753#
        Else
            ' ExecuteScalar runs the query again here, so each table that returns a value is
            ' queried twice.
            lastDate = CDate(cmd.ExecuteScalar())
        End If

        cmd.CommandText = "SELECT MAX(DateOfPayment) as TheDate FROM aPmt WHERE Status = " & CStr(1)
        Dim otherDate As Date
        ' The latest date across the three tables wins.
        If Not IsDBNull(cmd.ExecuteScalar()) Then
            otherDate = CDate(cmd.ExecuteScalar())
            If otherDate > lastDate Then
                lastDate = otherDate
            End If
        End If

        cmd.CommandText = "SELECT MAX(PayDate) as TheDate FROM aPa WHERE Status = " & CStr(1)
        If Not IsDBNull(cmd.ExecuteScalar()) Then
            otherDate = CDate(cmd.ExecuteScalar())
            If otherDate > lastDate Then
                lastDate = otherDate
            End If
        End If

        ' The 1/1/1753 sentinel survives only when none of aPy, aPmt or aPa has a row with Status
        ' 1, so the range falls back to today.
        If lastDate = #1/1/1753# Then
            lastDate = Today
        End If
        dtpEnding.Value = lastDate
        ' The default range is seven days ending on the latest date. For example, an ending date
        ' of March 14 gives a beginning of March 8.
        dtpBeginning.Value = lastDate.AddDays(-6)
    End Sub

    ''' <summary>
    ''' This runs on every close, including Escape through CancelButton, so the settings are always
    ''' written.
    ''' </summary>
    Private Overloads Sub OnFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SaveSettings()
        Reports.AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Only the include flags, the exclude flag, the export path and the ID modifier are stored;
    ''' the export date, time, date range and originator are not written back.
    ''' </summary>
    Private Sub SaveSettings()
        _organization.IncludePayroll = chkIncludePayroll.Checked
        _organization.IncludeDeposit = chkIncludeDeposit.Checked
        _organization.IncludePayment = chkIncludePayment.Checked
        _organization.IncludeForm1099MISC = chkIncludeForm1099MISC.Checked
        _organization.IncludeForm1099DIV = chkIncludeForm1099DIV.Checked
        _organization.IncludeForm1099INT = chkIncludeForm1099INT.Checked
        _organization.IncludeForm1099R = chkIncludeForm1099R.Checked
        _organization.ExcludeProcessed = chkExcludeProcessed.Checked
        _organization.DDFileSpec = txtFile.Text
        _organization.IdModifier = txtId.Text
        ' Settings are saved through the program connection, while the load queries read through
        ' the company connection.
        _organization.Save(Reports.AppState.Program.Connection)
    End Sub

    Private Sub OnCreateFileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFile.Click
        ' The current choices are stored before processing, so they persist even if the export
        ' fails.
        SaveSettings()
        ProcessDirectDeposits()
    End Sub

    Private Sub OnViewFileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        ' Any failure to launch Notepad is silently ignored.
        Try
            Dim viewer As New Process
            viewer.StartInfo.FileName = "Notepad"
            viewer.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' Notepad opens whatever path is in the box at that moment, even if it differs from
            ' the last saved DDFileSpec.
            viewer.StartInfo.Arguments = txtFile.Text
            viewer.Start()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing the form raises Closing, which saves the settings and pops the form stack, so no
        ' save is needed here.
        Close()
    End Sub

    Private Sub OnJournalClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        ' The form is pushed before the report is built, and the stack is popped only in the
        ' closing handler.
        Reports.AppState.FormStack.Push(Me)
        ' The journal reads _organization, which holds the values from the last SaveSettings, not
        ' unsaved changes on the form.
        Dim journal As New Reports.DirectDepositJournal(_organization)
        journal.GenerateReport()
    End Sub
End Class
End Namespace
