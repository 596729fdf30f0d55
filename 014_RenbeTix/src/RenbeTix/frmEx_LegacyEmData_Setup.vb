' Lets the user set up one of four legacy employee or recipient data export formats, chosen by the
' integer the constructor receives. Load turns that number into captions and a settings section,
' then fills the controls from company settings stored under that section. RecordSetting writes
' the controls back to the same section. The mfOkPressed flag ties the exit paths together: OK
' saves once, Cancel skips saving, and closing any other way saves through the Closing handler.
' Other buttons browse for the export file and for a program to run, launch that program, and open
' help based on the program mode.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmEx_LegacyEmData_Setup

    ''' <summary>
    ''' The identifier is only stored here; Load reads it later to decide the captions and the
    ''' settings section.
    ''' </summary>
    Public Sub New(ByVal ai_Identifier As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.ai_Identifier = ai_Identifier

    End Sub


    ''' <summary>
    ''' Set in Load and then used as the section name by every setting read in Load and every write
    ''' in RecordSetting, so both address the same stored values.
    ''' </summary>
    Private sSection As String = ""
    Private ai_Identifier As Integer
    ''' <summary>
    ''' Becomes True once settings are saved by OK or deliberately skipped by Cancel; the Closing
    ''' handler saves only while it is still False.
    ''' </summary>
    Private mfOkPressed As Boolean = False


    Private Sub frmEx_Employee_New_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'DECIDE WHAT TO SHOW AND WHERE TO SAVE SETTING
        Select Case ai_Identifier
            ' Codes 102 and 104 are employee exports and 103 and 105 are recipient exports;
            ' complete and limited formats differ only in captions and section name. The default
            ' file sits in the executable's folder.
            Case 102
                grpExport.Text = "Employee Data Export"
                Me.Text = "Employee Data Export - Complete Format Setup"
                sSection = "LegacyExportEmComp"
                txtFile.Text = Reports.AppState.Company.GetSetting(sSection, "File Spec", System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
                ' With no saved run path the box starts blank, and btnRunBrowse then falls back on
                ' its own defaults.
                txtRun.Text = Reports.AppState.Company.GetSetting(sSection, "File Spec Run", "")
                Me.chkSkipNoSSAN.Text = "Skip any employee without a social security number."
            Case 104
                grpExport.Text = "Employee Data Export"
                Me.Text = "Employee Data Export - Limited Format Setup"
                sSection = "LegacyExportEmLtd"
                txtFile.Text = Reports.AppState.Company.GetSetting(sSection, "File Spec", System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
                txtRun.Text = Reports.AppState.Company.GetSetting(sSection, "File Spec Run", "")
                Me.chkSkipNoSSAN.Text = "Skip any employee without a social security number."
            Case 103
                grpExport.Text = "Recipient Data Export"
                Me.Text = "Recipient Data Export - Complete Format Setup"
                sSection = "LegacyExportRcComp"
                txtFile.Text = Reports.AppState.Company.GetSetting(sSection, "File Spec", System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
                txtRun.Text = Reports.AppState.Company.GetSetting(sSection, "File Spec Run", "")
                Me.chkSkipNoSSAN.Text = "Skip any recipient without either a social security number or federal EIN."
            Case 105
                grpExport.Text = "Recipient Data Export"
                Me.Text = "Recipient Data Export - Limited Format Setup"
                sSection = "LegacyExportRcLtd"
                txtFile.Text = Reports.AppState.Company.GetSetting(sSection, "File Spec", System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
                txtRun.Text = Reports.AppState.Company.GetSetting(sSection, "File Spec Run", "")
                Me.chkSkipNoSSAN.Text = "Skip any recipient without either a social security number or federal EIN."
        End Select

        ' DISPLAY SAVED VALUES
        Me.chkIncHeading.Checked = CBool(Reports.AppState.Company.GetSetting(sSection, "Include Heading", "0"))
        ' Quoting is on by default ("1"); the other options default off. Saved values come back as
        ' "True" or "False" from CStr, and CBool accepts those as well as "0" or "1".
        Me.chkUseQuotes.Checked = CBool(Reports.AppState.Company.GetSetting(sSection, "Use Quotes", "1"))
        Me.chkUseZero.Checked = CBool(Reports.AppState.Company.GetSetting(sSection, "Zero Record Numbers", "0"))
        Me.chkSkipNoSSAN.Checked = CBool(Reports.AppState.Company.GetSetting(sSection, "Skip No SSAN", "0"))
        ' A missing or unrecognised delimiter value selects comma, which matches the comma that
        ' RecordSetting writes when neither other button is checked.
        Select Case Reports.AppState.Company.GetSetting(sSection, "Delimiter", "Comma")
            Case "Tab"
                Me.rdoTabDelimited.Checked = True
            Case "None"
                Me.rdoUndelimited.Checked = True
            Case Else
                Me.rdoCommaDelimited.Checked = True
        End Select

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' RecordSetting sets mfOkPressed before Close, so the Closing handler does not save a
        ' second time.
        RecordSetting()
        Me.Close()

    End Sub

    Private Sub RecordSetting()

        Dim sDelimChoice As String

        ' SAVE VALUES FOR NEXT TIME
        Reports.AppState.Company.SaveSetting(sSection, "File Spec", Me.txtFile.Text)
        Reports.AppState.Company.SaveSetting(sSection, "File Spec Run", Me.txtRun.Text)
        Reports.AppState.Company.SaveSetting(sSection, "Include Heading", CStr(Me.chkIncHeading.Checked))                  ' BOOLEANS ARE STORED AS STRING BECAUSE ONCE UPON A TIME THEY WERE STORED AS INTEGERS IN INI FILES AND CSTR IS USED TO ALLOW ALL LEGACY VALUES TO WORK.
        Reports.AppState.Company.SaveSetting(sSection, "Use Quotes", CStr(Me.chkUseQuotes.Checked))
        Reports.AppState.Company.SaveSetting(sSection, "Zero Record Numbers", CStr(Me.chkUseZero.Checked))
        Reports.AppState.Company.SaveSetting(sSection, "Skip No SSAN", CStr(Me.chkSkipNoSSAN.Checked))
        ' Checks tab first, then none, and otherwise comma, so exactly one of the three names is
        ' saved.
        If Me.rdoTabDelimited.Checked Then
            sDelimChoice = "Tab"
        ElseIf Me.rdoUndelimited.Checked Then
            sDelimChoice = "None"
        Else
            sDelimChoice = "Comma"
        End If
        Reports.AppState.Company.SaveSetting(sSection, "Delimiter", sDelimChoice)
        ' Marks the save as done so the Closing handler skips it.
        mfOkPressed = True

    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click

        Dim s As String = ""
        Dim d As SaveFileDialog

        d = New SaveFileDialog
        d.Title = "Export File"
        ' A blank path opens the dialog in the executable's folder in both program modes; any
        ' other mode leaves the starting folder unset.
        If txtFile.Text.Trim = "" Then
            Select Case Reports.AppState.Program.ProgramMode
                Case cEnum.ProgramMode.pyEmploye
                    d.InitialDirectory = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
                Case cEnum.ProgramMode.pyRecipie
                    d.InitialDirectory = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            End Select
        Else
            d.InitialDirectory = System.IO.Path.GetDirectoryName(txtFile.Text)
        End If
        d.Filter = "Data Files (*.Dat)|*.Dat|All Files (*.*)|*.*"
        d.FilterIndex = 0
        d.FileName = txtFile.Text
        d.DefaultExt = "Dat"
        If d.ShowDialog = Windows.Forms.DialogResult.OK Then
            s = d.FileName
            ' The file name is copied only when the user confirms with OK, so a cancelled dialog
            ' keeps the earlier path.
            If s <> "" Then
                txtFile.Text = s
            End If
        End If
        d = Nothing

    End Sub

    Private Sub btnRunBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunBrowse.Click

        Dim d As OpenFileDialog

        Dim sPath As String
        Dim sFile As String

        Try
            ' If the current text cannot be parsed as a path, the Catch starts the dialog in the
            ' executable's folder with "program.exe" as the suggested name.
            sPath = System.IO.Path.GetDirectoryName(txtRun.Text)
            sFile = System.IO.Path.GetFileName(txtRun.Text)
        Catch
            sPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
            sFile = "program.exe"
        End Try

        ' Any error raised while showing the dialog is ignored, and txtRun keeps its previous
        ' text.
        Try
            d = New OpenFileDialog
            d.Title = "Program"
            d.InitialDirectory = sPath
            d.Filter = "Executable Programs (*.exe)|*.exe|All Files (*.*)|*.*"
            d.FilterIndex = 0
            d.FileName = sFile
            d.DefaultExt = "exe"
            If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtRun.Text = d.FileName
            End If
        Catch
        Finally
            d = Nothing
        End Try

    End Sub

    Private Sub frmEx_Employee_New_Setup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' This runs for OK, for Cancel and for the window's close box. OK and Cancel have already
        ' set the flag, so only a close by other means saves the current values here.
        If Not mfOkPressed Then
            RecordSetting()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting the flag without calling RecordSetting makes the Closing handler skip saving, so
        ' changes made in the form are dropped.
        mfOkPressed = True
        Me.Close()
    End Sub

    ' RUN A PROGRAM AND/OR LINK TO A WEB SITE ON CLICK
    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click

        Dim oProcess As System.Diagnostics.Process

        Try
            oProcess = New System.Diagnostics.Process
            ' Starts whatever the text box holds at that moment, even if it has not been saved.
            ' Any error while starting the process shows the message below instead of being
            ' raised.
            oProcess.StartInfo.FileName = Me.txtRun.Text
            oProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            oProcess.StartInfo.Arguments = ""
            oProcess.Start()
        Catch ex As Exception
            MessageBox.Show("Unable to open the specified program.", "Invalid Executable File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ' SHOW HELP
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ' SHOW HELP
    Private Sub Me_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True ' PREVENTS THE WINDOWS <HELP NOT FOUND> MESSAGE BOX
        ShowHelp()
    End Sub

    ' SHOW HELP
    Private Sub ShowHelp()
        ' The help topic depends on the program mode and not on the export identifier; any other
        ' mode opens no help.
        Select Case Reports.AppState.Program.ProgramMode
            Case cEnum.ProgramMode.pyEmploye
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExEm_Legacy")
            Case cEnum.ProgramMode.pyRecipie
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExRc_Legacy")
        End Select
    End Sub

End Class
End Namespace
