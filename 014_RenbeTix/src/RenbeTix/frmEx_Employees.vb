' Lists the active employees, or the Form 1099 recipients, from the company database and writes
' the selected ones to an indented XML file. The program mode read in the constructor picks the
' export profile and caption. The same mode is read again to pick the table in LoadList and the
' export routine behind the Export button. LoadList fills the list on Load and again whenever the
' inactive checkbox changes. Both exports stream elements through one XmlTextWriter, share the
' WriteCommon overloads for name and address, and read the target path and skip rule from the
' shared profile. The View, Setup and Help actions also go through that profile.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' A form that keeps its own shared default instance and one export profile. The Load event, the
''' checkbox and the buttons all act on EmployeeList, whose selected items are the rows the export
''' writes.
''' </summary>
Public Class frmEx_Employees

    ''' <summary>
    ''' The shared default instance handed out by DefInstance. It is set either by that getter or by
    ''' the constructor.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmEx_Employees
    ''' <summary>
    ''' True only while the DefInstance getter is running New, so the constructor can tell that it
    ''' is building the default instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Returns the shared form and creates a new one when there is none yet or the last one was
    ''' disposed, for example after the user closed it. Callers therefore always get a usable form,
    ''' but it may be a fresh one that lost the previous list state.
    ''' </summary>
    Public Shared Property DefInstance() As frmEx_Employees
        Get
            ' IsDisposed is checked as well as Nothing, because a closed form keeps its reference
            ' but can no longer be shown.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag brackets the New call so that the constructor, seeing it set, stores
                ' itself as the default instance before InitializeComponent runs.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEx_Employees
                m_InitializingDefInstance = False
            End If
            ' Assigning to the property name sets the getter's return value.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmEx_Employees)
            ' Storing Nothing here makes the next Get build a new form.
            m_vb6FormDefInstance = value
        End Set
    End Property

    ''' <summary>
    ''' The export profile chosen once in the constructor. It supplies the output path, the skip
    ''' setting and help, and it is passed to the setup dialog.
    ''' </summary>
    Dim mo_Profile As Reports.ExportProfile

    ''' <summary>
    ''' Registers the form as the default instance when that is needed, builds the controls, then
    ''' picks the profile and caption from the program mode and docks the form in the main MDI
    ''' window.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Only the first form becomes the default instance. Forms created later with New stay
        ' independent.
        If m_vb6FormDefInstance Is Nothing Then
            ' This branch is taken when the DefInstance getter is the caller.
            If m_InitializingDefInstance = True Then
                m_vb6FormDefInstance = Me
            Else
                ' Otherwise the form becomes the default only when it is the startup class. If the
                ' assembly has no entry point, EntryPoint is Nothing, the member access throws,
                ' and the empty Catch leaves the default unset.
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint _
                        .DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        InitializeComponent()

        ' Only PayrollMode gets the employee profile. Every other mode falls to Case Else and gets
        ' the recipient profile and caption.
        Select Case Reports.AppState.Program.ProgramMode
            Case ProgramMode.PayrollMode
                mo_Profile = New Reports.ExportProfile(ExIdentifier.EmployeeExport)
                Me.Text = " Export Employee Data"
            Case Else
                mo_Profile = New Reports.ExportProfile(ExIdentifier.RecipientExport)
                Me.Text = " Export Form 1099 Recipient Data"
        End Select

        ' This is set after InitializeComponent so that the form opens inside the main window as
        ' an MDI child.
        Me.MdiParent = Reports.AppState.MainForm

    End Sub

    ''' <summary>
    ''' Sends the click to the export that matches the current mode. In a mode other than these two
    ''' the click does nothing.
    ''' </summary>
    Private Sub btnExport_Click(ByVal a_s As System.Object, ByVal a_e As System.EventArgs) _
        Handles btnExport.Click
        Select Case Reports.AppState.Program.ProgramMode
            Case ProgramMode.PayrollMode
                ExportEmployees()
            Case ProgramMode.Form1099Mode
                ExportRecipients()
        End Select
    End Sub

    ''' <summary>
    ''' The list is filled when the form loads, not in the constructor.
    ''' </summary>
    Private Sub frmEx_Employees_Load(ByVal a_s As System.Object, ByVal a_e As System.EventArgs) _
        Handles MyBase.Load
        '
        LoadList()
        '
    End Sub

    ''' <summary>
    ''' Rebuilds EmployeeList from the database. It selects the globally chosen record if that
    ''' record is present, and otherwise the first row, then enables Export only when there is at
    ''' least one row.
    ''' </summary>
    Private Sub LoadList()

        Dim lo_Command As OleDb.OleDbCommand
        Dim lo_DataReader As OleDb.OleDbDataReader
        Dim li_Id As Integer
        Dim li_Add As Integer

        Dim ls_Display As String
        Dim ls_FileName As String
        Dim ls_SQL As String

        ' Picks the table name by mode. In any other mode the name stays empty.
        ls_FileName = ""
        Select Case Reports.AppState.Program.ProgramMode
            Case ProgramMode.PayrollMode
                ls_FileName = "aEm"
            Case ProgramMode.Form1099Mode
                ls_FileName = "aRc"
        End Select

        ' Active rows are always included. The Status values are concatenated as their numeric
        ' enum values, so the query reads like WHERE Status =<n> ORDER BY ListPosition. Archived
        ' rows are never listed.
        ls_SQL = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " _
            & "FROM " & ls_FileName & " WHERE Status =" & Status.Active & " "
        ' When the checkbox is ticked, an OR clause for inactive rows is added before the ORDER
        ' BY, and the list keeps the stored ListPosition order.
        If Me.chkInactive.Checked = True Then
            ls_SQL = ls_SQL & "OR Status =" & Status.Inactive & " "
        End If
        ls_SQL = ls_SQL & "ORDER BY ListPosition"

        ' Runs on the shared company connection, which must already be open. The reader is closed
        ' after the loop, before any other command is run.
        lo_Command = New OleDb.OleDbCommand(ls_SQL, Reports.AppState.Company.Connection)
        lo_DataReader = lo_Command.ExecuteReader()

        ' Clearing drops the current selection. DisplayMember makes the list show the Display
        ' member of each cListItem added below.
        Me.EmployeeList.Items.Clear()
        Me.EmployeeList.DisplayMember = "Display"

        Do While lo_DataReader.Read() = True
            ' The Id column is converted with CInt. The name columns go through CStr, and CStr
            ' throws on a DBNull value, so those columns must not be null.
            li_Id = CInt(lo_DataReader.Item("Id"))
            '
            ls_Display = RenbeTix.Support.cGen.FormatName(Reports.AppState.Company.NameFormat, _
                CStr(lo_DataReader.Item("FirstName")), _
                CStr(lo_DataReader.Item("MiddleName")), _
                CStr(lo_DataReader.Item("LastName")), _
                CStr(lo_DataReader.Item("Prefix")), _
                CStr(lo_DataReader.Item("Suffix")))
            ' Items.Add returns the index of the new row, which is kept so that this row can be
            ' selected when it matches.
            li_Add = Me.EmployeeList.Items.Add(New cListItem(ls_Display, li_Id))
            '
            If li_Id = clsPMain.IdSelected Then
                ' Preselects the record whose Id equals the globally selected Id, so the record
                ' the user was working on is highlighted.
                Me.EmployeeList.SelectedIndex = li_Add
            End If
        Loop
        lo_DataReader.Close()

        ' If the global Id was not in the list, for example because that record is inactive and
        ' the box is unticked, the first row is selected instead so that the selection is never
        ' empty while rows exist.
        If Me.EmployeeList.SelectedIndex = -1 AndAlso Me.EmployeeList.Items.Count > 0 Then
            Me.EmployeeList.SelectedIndex = 0
        End If

        ' With no rows there is nothing to export, so the button is disabled.
        If Me.EmployeeList.Items.Count = 0 Then
            Me.btnExport.Enabled = False
        Else
            Me.btnExport.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Closing only ends this form. Any export file already written stays on disk.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal a_s As System.Object, ByVal a_e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Held in a field so the selector object stays referenced after the link handler returns.
    ''' </summary>
    Private WithEvents mo_SpSelect As clsSpSelect

    ''' <summary>
    ''' Opens the selector tied to the link and the list. It is placed 300 pixels right of and 100
    ''' pixels below the main window's top-left corner, which is read at the moment of the click.
    ''' </summary>
    Private Sub lnkSelect_LinkClicked(ByVal a_s As System.Object, ByVal a_e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        '
        Dim lp_Upper As System.Drawing.Point
        '
        lp_Upper = New Point
        ' Left and Top are screen coordinates of the main form. For example, a main window at
        ' 50,40 places the selector at 350,140.
        lp_Upper.X = Reports.AppState.MainForm.Left + 300
        lp_Upper.Y = Reports.AppState.MainForm.Top + 100
        '
        Me.mo_SpSelect = New clsSpSelect(Me.lnkSelect, Me.EmployeeList, lp_Upper, ProgramMode.PayrollMode)
        '
    End Sub

    ''' <summary>
    ''' Rebuilds the list whenever the box changes, so the query includes or excludes inactive rows.
    ''' The prior selection is replaced by the default selection rule in LoadList.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        LoadList()
    End Sub

    ''' <summary>
    ''' Opens the export file for viewing. It resolves the path with the same setting name and
    ''' default as the export routine for that mode, so it shows the file the last export wrote.
    ''' </summary>
    Private Sub btnView_Click(ByVal a_s As System.Object, ByVal a_e As System.EventArgs) Handles btnView.Click
        Dim lo_FilePrm As Process
        Dim ls_Value As String
        '
        ls_Value = ""
        ' The path is handed to Process.Start so the system opens it. If no file exists at that
        ' path yet, starting fails with an exception.
        lo_FilePrm = New Process
        '
        Select Case Reports.AppState.Program.ProgramMode
            Case ProgramMode.PayrollMode
                ls_Value = mo_Profile.ReadSetting("File Spec", Path.GetDirectoryName _
                    (System.Windows.Forms.Application.ExecutablePath) & "\Employees.xml")
            Case ProgramMode.Form1099Mode
                ls_Value = mo_Profile.ReadSetting("File Spec", Path.GetDirectoryName _
                    (System.Windows.Forms.Application.ExecutablePath) & "\Recipients.xml")
        End Select
        '
        lo_FilePrm.StartInfo.FileName = ls_Value
        ' Normal window style so the viewer opens neither minimized nor hidden.
        lo_FilePrm.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        lo_FilePrm.Start()
        '
    End Sub

    ''' <summary>
    ''' F1 on this form shows the profile's help.
    ''' </summary>
    Private Sub frmEx_Employees_HelpRequested(ByVal a_S As Object, _
        ByVal a_E As System.Windows.Forms.HelpEventArgs) _
        Handles MyBase.HelpRequested
        ' Marking the event handled stops it from bubbling up to the parent MDI form, which would
        ' otherwise show its own help as well.
        a_E.Handled = True
        DisplayHelp()
    End Sub

    Private Sub btnHelp_Click(ByVal a_s As System.Object, ByVal a_e As System.EventArgs) Handles btnHelp.Click
        DisplayHelp()
    End Sub

    ''' <summary>
    ''' Both the F1 key and the Help button route here, so help comes from the profile that matches
    ''' the current mode.
    ''' </summary>
    Private Sub DisplayHelp()
        Me.mo_Profile.ShowHelp()
    End Sub

    'Xml Employee File

    Private Sub ExportEmployees()
        '
        Dim ls_Ind4 As String = New String(" ", 2)
        ' Despite their names, the three indents are 2, 4 and 6 spaces. They give the root's
        ' children, the record's fields and the nested DirectDeposit and Education fields one
        ' level each.
        Dim ls_Ind8 As String = New String(" ", 4)
        Dim ls_Ind12 As String = New String(" ", 6)
        '
        Dim lm_Count_Skipped As Integer
        ' Counts per selected row. Exported and skipped together equal the number of selected
        ' items; a summary message built from both is shown at the end.
        Dim lm_Count_Exported As Integer
        ' Loaded with True as a second argument. Its DDAL and EdAL lists and its custom fields are
        ' read further down.
        Dim lm_Employee As Reports.Employee
        Dim lm_DirectDeposit As Reports.DirectDepositRecord
        Dim lm_Education As Reports.EducationRecord
        Dim lm_Item As cListItem
        ' The writer is created with the default non-indented formatting, so every line break and
        ' indent in the file comes from the explicit WriteWhitespace calls.
        Dim lmXml As XmlTextWriter
        Dim ls_String As String
        ' Comes from the profile's File Spec setting, or defaults to Employees.xml beside the
        ' executable.
        Dim ls_FileSpec As String
        '
        ls_FileSpec = mo_Profile.ReadSetting("File Spec", Path.GetDirectoryName _
            (System.Windows.Forms.Application.ExecutablePath) & "\Employees.xml")
        ' Start the XML Employee file.
        lmXml = New XmlTextWriter(ls_FileSpec, System.Text.Encoding.UTF8)
        ' Namespaces defaults to True and must stay True, or the prefixed xmlns declaration
        ' written after the root start tag is refused. That declaration only binds the RenbeTix
        ' prefix. The elements are written without a prefix, so they sit in no namespace. The
        ' writer above creates or overwrites the file, and with Encoding.UTF8 it writes a
        ' byte-order mark first.
        lmXml.Namespaces = True
        ' Write the XML declaration.
        lmXml.WriteStartDocument()
        '
        lmXml.WriteWhitespace(vbCrLf)
        '
        ' Write start element - the root level element.
        lmXml.WriteStartElement("RenbeTix_Employees")
        '
        ' Write the namespace declaration.
        lmXml.WriteAttributeString("xmlns", "RenbeTix", _
            "http://www.w3.org/2000/xmlns/", "www.vendor.example/xml/employees")
        '
        lmXml.WriteWhitespace(vbCrLf)
        '
        lm_Count_Skipped = 0
        ' Only the rows selected in EmployeeList are exported, in list order.
        lm_Count_Exported = 0
        '
        For Each lm_Item In Me.EmployeeList.SelectedItems
            '
            lm_Item = lm_Item
            '
            lm_Employee = New Reports.Employee(lm_Item.Id, True)
            '
            If Not CBool(mo_Profile.ReadSetting("Skip No SSAN", "1")) Or lm_Employee.SSAN <> "" Then
                '
                lm_Count_Exported = lm_Count_Exported + 1
                '
                lmXml.WriteWhitespace(ls_Ind4)
                ' Reached when the profile's Skip No SSAN setting is off or the employee has an
                ' SSAN. The default "1" converts to True with CBool, so by default an employee
                ' with an empty SSAN is counted as skipped and written nowhere. A stored "0"
                ' exports every selected row. The setting is read again for each row.
                lmXml.WriteStartElement("Employee")
                ' Every field follows the same three-call pattern: indent, element, CRLF. Dropping
                ' the CRLF would put the next field on the same line as this one.
                lmXml.WriteWhitespace(vbCrLf)
                '
                If lm_Employee.SSAN <> "" Then
                    ' This is only absent when skipping is turned off, because otherwise a blank
                    ' SSAN never reaches this point.
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("SocialSecurity", lm_Employee.SSAN)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.EmNumber.Trim <> "" Then
                    ' The emptiness test uses the trimmed number but the untrimmed value is
                    ' written. For example, " 12 " is written with its spaces, while a number of
                    ' only spaces is left out.
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("EmployeeNumber", lm_Employee.EmNumber)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                Select Case lm_Employee.Status
                    ' Maps the status enum to a word. Status is always written, unlike the
                    ' optional text fields.
                    Case Status.Active
                        ls_String = "Active"
                    Case Status.Inactive
                        ls_String = "Inactive"
                    Case Status.Archive
                        ls_String = "Archive"
                End Select
                '
                lmXml.WriteWhitespace(ls_Ind8)
                lmXml.WriteElementString("Status", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                lmXml.WriteWhitespace(ls_Ind8)
                ' Written even when zero, so that an import can restore the list order.
                lmXml.WriteElementString("ListPosition", CStr(lm_Employee.ListPosition))
                lmXml.WriteWhitespace(vbCrLf)
                '
                WriteCommon(lmXml, lm_Employee.Name)
                '
                WriteCommon(lmXml, lm_Employee.Address)
                '
                If lm_Employee.DateOfBirth <> #1/1/1753# Then
                    ' The date 1 January 1753 serves as "no date" and the element is then left
                    ' out. Any other date is written as yyyy-MM-dd, so 5 March 1980 becomes
                    ' 1980-03-05. The same rule applies to every date field below.
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("DateOfBirth", _
                        Format(lm_Employee.DateOfBirth, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Sex = "M" Or lm_Employee.Sex = "F" Then
                    ' The outer test lets only the codes "M" and "F" through, so any other stored
                    ' code writes no Sex element at all rather than a placeholder word.
                    Select Case lm_Employee.Sex
                        Case "M"
                            ls_String = "Male"
                        Case "F"
                            ls_String = "Female"
                        Case Else
                            ls_String = "Unknown"
                    End Select
                    '
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Sex", ls_String)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Race <> "" Then
                    ' Optional text fields are written only when non-empty. An importer must treat
                    ' a missing element as blank.
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Race", lm_Employee.Race)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.HomePhone <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("HomePhone", lm_Employee.HomePhone)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.EmergencyPhone <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("EmergencyPhone", lm_Employee.EmergencyPhone)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.MobilePhone <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("MobilePhone", lm_Employee.MobilePhone)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.SpouseName <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("SpouseName", lm_Employee.SpouseName)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.ContactName <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("ContactName", lm_Employee.ContactName)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.EMailAddress <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("EMailAddress", lm_Employee.EMailAddress)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.JobTitle <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("JobTitle", lm_Employee.JobTitle)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Badge <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Badge", lm_Employee.Badge)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If RenbeTix.Support.cGen.BitCheck(lm_Employee.Switches, 4) Then
                    ' Bit position 4 of Switches, tested by BitCheck, drives IsStatutory. Booleans
                    ' are written as lowercase true or false and are always present, even when
                    ' false.
                    ls_String = "true"
                Else
                    ls_String = "false"
                End If
                '
                lmXml.WriteWhitespace(ls_Ind8)
                lmXml.WriteElementString("IsStatutory", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                If lm_Employee.DateHired <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("DateHired", _
                        Format(lm_Employee.DateHired, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.DateRehired <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("DateRehired", _
                        Format(lm_Employee.DateRehired, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.DateRaise <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("DateOfLastRaise", _
                        Format(lm_Employee.DateRaise, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.DateEval <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("DateOfLastEvaluation", _
                        Format(lm_Employee.DateEval, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.IsTerminated Then
                    ' IsTerminated is always written. DateTerminated below appears only when a
                    ' real date is stored, so the two can disagree and are exported as they are.
                    ls_String = "true"
                Else
                    ls_String = "false"
                End If
                '
                lmXml.WriteWhitespace(ls_Ind8)
                lmXml.WriteElementString("IsTerminated", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                If lm_Employee.DateTerminated <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("DateTerminated", _
                        Format(lm_Employee.DateTerminated, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.TerminationReason <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("ReasonForTermination", lm_Employee.TerminationReason)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.CkMemo <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("CheckMemo", lm_Employee.CkMemo)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.PayByJob Then
                    ls_String = "true"
                Else
                    ls_String = "false"
                End If
                '
                lmXml.WriteWhitespace(ls_Ind8)
                ' Written in both states, like the other flags.
                lmXml.WriteElementString("PayByJob", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                lmXml.WriteWhitespace(ls_Ind8)
                ' Frequency is written as its CStr text with no mapping to a word.
                lmXml.WriteElementString("Frequency", CStr(lm_Employee.Frequency))
                lmXml.WriteWhitespace(vbCrLf)
                '
                If RenbeTix.Support.cGen.BitCheck(lm_Employee.Switches, 0) Then
                    ' Bits 0, 1 and 2 of the same Switches value drive the federal, state and
                    ' local withholding flags, in that order.
                    ls_String = "true"
                Else
                    ls_String = "false"
                End If
                '
                lmXml.WriteWhitespace(ls_Ind8)
                lmXml.WriteElementString("WithholdFederal", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                If RenbeTix.Support.cGen.BitCheck(lm_Employee.Switches, 1) Then
                    ls_String = "true"
                Else
                    ls_String = "false"
                End If
                '
                lmXml.WriteWhitespace(ls_Ind8)
                lmXml.WriteElementString("WithholdState", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                If RenbeTix.Support.cGen.BitCheck(lm_Employee.Switches, 2) Then
                    ls_String = "true"
                Else
                    ls_String = "false"
                End If
                '
                lmXml.WriteWhitespace(ls_Ind8)
                lmXml.WriteElementString("WithholdLocal", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                If lm_Employee.RetireAccount <> "" Then
                    ' Retirement fields appear only in the employee file. The recipient export has
                    ' no counterpart.
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("RetirementAccount", lm_Employee.RetireAccount)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.RetireDateEligible <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("RetirementDateEligible", _
                        Format(lm_Employee.RetireDateEligible, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.RetireDateEnrollment <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("RetirementDateOfEnrollment", _
                        Format(lm_Employee.RetireDateEnrollment, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                lm_Employee.LoadCustomFields()
                '
                If lm_Employee.Custom0 <> "" Then
                    ' The Custom0 to Custom7 values are read only after LoadCustomFields has been
                    ' called on this employee. Moving these reads above that call breaks that
                    ' order.
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom0", lm_Employee.Custom0)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom1 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom1", lm_Employee.Custom1)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom2 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom2", lm_Employee.Custom2)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom3 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom3", lm_Employee.Custom3)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom4 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom4", lm_Employee.Custom4)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom5 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom5", lm_Employee.Custom5)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom6 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom6", lm_Employee.Custom6)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom7 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom7", lm_Employee.Custom7)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Notes <> "" Then
                    ' Notes may span lines. WriteElementString escapes markup characters in the
                    ' text, and line breaks inside it are kept as they are.
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Notes", lm_Employee.Notes)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.DDAL.Count > 0 Then
                    ' Only entries whose Status is Active are exported. Each becomes a
                    ' DirectDeposit child nested one level deeper inside the Employee element, and
                    ' an employee may have several.
                    For Each lm_DirectDeposit In lm_Employee.DDAL
                        If lm_DirectDeposit.Status = Status.Active Then
                            lmXml.WriteWhitespace(ls_Ind8)
                            lmXml.WriteStartElement("DirectDeposit")
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            ' The entry's own list position is written so that their order can be
                            ' rebuilt.
                            lmXml.WriteElementString("ListPosition", CStr(lm_DirectDeposit.ListPosition))
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            If lm_DirectDeposit.BankACH <> "" Then
                                lmXml.WriteWhitespace(ls_Ind12)
                                lmXml.WriteElementString("BankRoutingNumber", lm_DirectDeposit.BankACH)
                                lmXml.WriteWhitespace(vbCrLf)
                            End If
                            '
                            If lm_DirectDeposit.Account <> "" Then
                                lmXml.WriteWhitespace(ls_Ind12)
                                lmXml.WriteElementString("Account", lm_DirectDeposit.Account)
                                lmXml.WriteWhitespace(vbCrLf)
                            End If
                            '
                            If lm_DirectDeposit.Calculation = DDCalculation.ACalculateOnAmount Then
                                ' Any calculation other than ACalculateOnAmount is labelled
                                ' Percent.
                                ls_String = "Amount"
                            Else
                                ls_String = "Percent"
                            End If
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("Calculation", ls_String)
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            If lm_DirectDeposit.Rate = -1D Then
                                ' A rate of -1 marks the entry that takes the remaining balance
                                ' and is written as the word Balance. Any other rate goes through
                                ' CStr, which follows the current culture; 12.5 is written as 12,5
                                ' under a comma-decimal culture.
                                ls_String = "Balance"
                            Else
                                ls_String = CStr(lm_DirectDeposit.Rate)
                            End If
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("Rate", ls_String)
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("TransactionCode", CStr(lm_DirectDeposit.TransactionCode))
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            If lm_DirectDeposit.IsActive Then
                                ' IsActive is a separate flag from Status. An entry that passed
                                ' the Active status test can still be written with IsActive false.
                                ls_String = "true"
                            Else
                                ls_String = "false"
                            End If
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("IsActive", ls_String)
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            lmXml.WriteWhitespace(ls_Ind8)
                            ' Closes DirectDeposit. Each WriteStartElement inside the record needs
                            ' exactly one WriteEndElement, or the Employee close further down
                            ' would close the wrong element.
                            lmXml.WriteEndElement()
                            lmXml.WriteWhitespace(vbCrLf)
                        End If
                    Next
                End If
                '
                If lm_Employee.EdAL.Count > 0 Then
                    ' Education entries are handled the same way as direct deposits: only Status
                    ' Active entries are exported, each as a nested Education element at the
                    ' deeper indent.
                    For Each lm_Education In lm_Employee.EdAL
                        If lm_Education.Status = Status.Active Then
                            lmXml.WriteWhitespace(ls_Ind8)
                            lmXml.WriteStartElement("Education")
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("ListPosition", CStr(lm_Education.ListPosition))
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            If lm_Education.Course <> "" Then
                                lmXml.WriteWhitespace(ls_Ind12)
                                lmXml.WriteElementString("Course", lm_Education.Course)
                                lmXml.WriteWhitespace(vbCrLf)
                            End If
                            '
                            If lm_Education.DateStart <> #1/1/1753# Then
                                lmXml.WriteWhitespace(ls_Ind12)
                                lmXml.WriteElementString("DateStart", _
                                    Format(lm_Education.DateStart, "yyyy-MM-dd"))
                                lmXml.WriteWhitespace(vbCrLf)
                            End If
                            '
                            If lm_Education.DateComplete <> #1/1/1753# Then
                                lmXml.WriteWhitespace(ls_Ind12)
                                lmXml.WriteElementString("DateComplete", _
                                    Format(lm_Education.DateComplete, "yyyy-MM-dd"))
                                lmXml.WriteWhitespace(vbCrLf)
                            End If
                            '
                            If lm_Education.DoesExpire Then
                                ls_String = "true"
                            Else
                                ls_String = "false"
                            End If
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            ' DoesExpire is always written. DateExpires appears only when a real
                            ' date is stored.
                            lmXml.WriteElementString("DoesExpire", ls_String)
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            If lm_Education.DateExpire <> #1/1/1753# Then
                                lmXml.WriteWhitespace(ls_Ind12)
                                lmXml.WriteElementString("DateExpires", _
                                    Format(lm_Education.DateExpire, "yyyy-MM-dd"))
                                lmXml.WriteWhitespace(vbCrLf)
                            End If
                            '
                            If lm_Education.StopPay Then
                                ls_String = "true"
                            Else
                                ls_String = "false"
                            End If
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            ' StopPay is always written as a lowercase boolean.
                            lmXml.WriteElementString("StopPay", ls_String)
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            lmXml.WriteWhitespace(ls_Ind8)
                            lmXml.WriteEndElement()
                            lmXml.WriteWhitespace(vbCrLf)
                        End If
                    Next
                End If
                '
                lmXml.WriteWhitespace(ls_Ind4)
                ' Closes this Employee element. The root stays open until all selected rows are
                ' processed.
                lmXml.WriteEndElement()
                lmXml.WriteWhitespace(vbCrLf)
                '
            Else
                '
                lm_Count_Skipped = lm_Count_Skipped + 1
                '
            End If
            '
        Next
        '
        ' Write the end tag for the root element.
        lmXml.WriteEndElement()
        ' The root is closed explicitly before WriteEndDocument, so the trailing CRLF comes after
        ' the root end tag.
        lmXml.WriteWhitespace(vbCrLf)
        '
        ' Write end of document instruction.
        lmXml.WriteEndDocument()
        '
        ' Close the Xml Employee file.
        lmXml.Close()
        '
        ls_String = "Export Complete." & vbCrLf & vbCrLf
        ' Builds the summary with singular and plural wording. For example, three selected with
        ' one lacking an SSAN under the default setting gives "Data for 2 employees was exported."
        ' followed by "One employee was skipped because there was no social security number."
        If lm_Count_Exported = 0 Then
            ls_String = ls_String & "No data was exported."
        ElseIf lm_Count_Exported = 1 Then
            ls_String = ls_String & "Data for one employee was exported."
        Else
            ls_String = ls_String & "Data for " & CStr(lm_Count_Exported) & " employees was exported."
        End If
        '
        If lm_Count_Skipped > 0 Then
            ' The skip line is added only when something was skipped, on its own line below the
            ' export count.
            ls_String = ls_String & vbCrLf
            If lm_Count_Skipped = 1 Then
                ls_String = ls_String & "One employee was skipped " & _
                    "because there was no social security number."
            Else
                ls_String = ls_String & CStr(lm_Count_Skipped) & " employees were skipped " & _
                    "because there were no social security numbers."
            End If
        End If
        '
        MessageBox.Show(ls_String, "Export Employee Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
        '
    End Sub

    'Xml form 1099 recipient file

    Private Sub ExportRecipients()
        '
        Dim ls_Ind4 As String = New String(" ", 2)
        ' Same 2, 4 and 6 space indent levels as the employee export.
        Dim ls_Ind8 As String = New String(" ", 4)
        Dim ls_Ind12 As String = New String(" ", 6)
        '
        Dim lm_Count_Skipped, lm_Count_Exported As Integer
        Dim lm_Recipient As cListItem
        ' Despite its name this holds a Recipient, loaded from the selected item's Id.
        Dim lm_Employee As Reports.Recipient
        Dim lm_DirectDeposit As Reports.DirectDepositEntry
        ' The file path comes from the File Spec setting with Recipients.xml beside the executable
        ' as the default. The writer starts the same way as the employee export: UTF-8, namespaces
        ' on, an XML declaration, then a root element carrying the prefixed namespace declaration.
        Dim lmXml As XmlTextWriter
        Dim ls_String As String
        Dim ls_FileSpec As String
        '
        ls_FileSpec = mo_Profile.ReadSetting("File Spec", Path.GetDirectoryName _
            (System.Windows.Forms.Application.ExecutablePath) & "\Recipients.xml")
        '
        lmXml = New XmlTextWriter(ls_FileSpec, System.Text.Encoding.UTF8)
        '
        lmXml.Namespaces = True
        '
        lmXml.WriteStartDocument()
        '
        lmXml.WriteWhitespace(vbCrLf)
        '
        lmXml.WriteStartElement("RenbeTix_Recipients")
        '
        ' Write the namespace declaration.
        lmXml.WriteAttributeString("xmlns", "RenbeTix", _
            "http://www.w3.org/2000/xmlns/", "www.vendor.example/xml/recipients")
        '
        lmXml.WriteWhitespace(vbCrLf)
        '
        For Each lm_Recipient In EmployeeList.SelectedItems
            '
            lm_Recipient = lm_Recipient
            '
            lm_Employee = New Reports.Recipient(lm_Recipient.Id)
            '
            If CBool(mo_Profile.ReadSetting("Skip No SSAN", "1")) = False Or lm_Employee.SSAN <> "" _
                Or lm_Employee.FederalEIN <> "" Then
                '
                lm_Count_Exported = lm_Count_Exported + 1
                '
                lmXml.WriteWhitespace(ls_Ind4)
                ' A recipient is exported when skipping is off or when it has either an SSAN or a
                ' federal EIN. The filter tests the values untrimmed, while the fields below test
                ' them trimmed. So an SSAN of only spaces lets the row through but writes no
                ' SocialSecurity element.
                lmXml.WriteStartElement("Recipient")
                lmXml.WriteWhitespace(vbCrLf)
                '
                If lm_Employee.SSAN.Trim <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("SocialSecurity", lm_Employee.SSAN)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                lmXml.WriteWhitespace(ls_Ind8)
                ' FormType is always written, as the text that Form1099TypeAsString gives for the
                ' stored type.
                lmXml.WriteElementString("FormType", RenbeTix.Support.cGen.Form1099TypeAsString(lm_Employee.FormType))
                lmXml.WriteWhitespace(vbCrLf)
                '
                If lm_Employee.FederalEIN.Trim <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    ' Written untrimmed once its trimmed value is non-empty, like the SSAN above.
                    lmXml.WriteElementString("FederalEIN", lm_Employee.FederalEIN)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                Select Case lm_Employee.Status
                    Case Status.Active
                        ls_String = "Active"
                    Case Status.Inactive
                        ls_String = "Inactive"
                    Case Status.Archive
                        ls_String = "Archive"
                End Select
                '
                lmXml.WriteWhitespace(ls_Ind8)
                ' Status and ListPosition are always written, with the same mapping as in the
                ' employee file.
                lmXml.WriteElementString("Status", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                lmXml.WriteWhitespace(ls_Ind8)
                lmXml.WriteElementString("ListPosition", CStr(lm_Employee.ListPosition))
                lmXml.WriteWhitespace(vbCrLf)
                '
                WriteCommon(lmXml, lm_Employee.Name)
                '
                WriteCommon(lmXml, lm_Employee.Address)
                '
                If lm_Employee.DateOfBirth <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("DateOfBirth", _
                        Format(lm_Employee.DateOfBirth, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Sex = "M" Or lm_Employee.Sex = "F" Then
                    Select Case lm_Employee.Sex
                        Case "M"
                            ls_String = "Male"
                        Case "F"
                            ls_String = "Female"
                        Case Else
                            ls_String = "Unknown"
                    End Select
                    '
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Sex", ls_String)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Race <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Race", lm_Employee.Race)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.HomePhone <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("HomePhone", lm_Employee.HomePhone)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.EmergencyPhone <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("EmergencyPhone", lm_Employee.EmergencyPhone)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.MobilePhone <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("MobilePhone", lm_Employee.MobilePhone)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.SpouseName <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("SpouseName", lm_Employee.SpouseName)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.ContactName <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("ContactName", lm_Employee.ContactName)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.EMailAddress <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("EMailAddress", lm_Employee.EMailAddress)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Contract <> "" Then
                    ' Contract, Account and DateStart belong to the recipient file only. The hire,
                    ' raise, evaluation, retirement, withholding and education fields of the
                    ' employee file have no counterpart here.
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Contract", lm_Employee.Contract)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Account <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Account", lm_Employee.Account)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.DateStart <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("DateStart", _
                        Format(lm_Employee.DateStart, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.IsTerminated Then
                    ' IsTerminated is always written. DateTerminated and ReasonForTermination are
                    ' optional.
                    ls_String = "true"
                Else
                    ls_String = "false"
                End If
                '
                lmXml.WriteWhitespace(ls_Ind8)
                lmXml.WriteElementString("IsTerminated", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                If lm_Employee.DateTerminated <> #1/1/1753# Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("DateTerminated", _
                        Format(lm_Employee.DateTerminated, "yyyy-MM-dd"))
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.TerminationReason <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("ReasonForTermination", lm_Employee.TerminationReason)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.CkMemo <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("CheckMemo", lm_Employee.CkMemo)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.PayByJob Then
                    ls_String = "true"
                Else
                    ls_String = "false"
                End If
                '
                lmXml.WriteWhitespace(ls_Ind8)
                lmXml.WriteElementString("PayByJob", ls_String)
                lmXml.WriteWhitespace(vbCrLf)
                '
                lmXml.WriteWhitespace(ls_Ind8)
                ' Frequency is always written as its CStr text, as in the employee file.
                lmXml.WriteElementString("Frequency", CStr(lm_Employee.Frequency))
                lmXml.WriteWhitespace(vbCrLf)
                '
                lm_Employee.LoadCustomFields()
                '
                If lm_Employee.Custom0 <> "" Then
                    ' LoadCustomFields runs first so that Custom0 to Custom7 can be read. Each one
                    ' is written only when non-empty.
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom0", lm_Employee.Custom0)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom1 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom1", lm_Employee.Custom1)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom2 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom2", lm_Employee.Custom2)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom3 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom3", lm_Employee.Custom3)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom4 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom4", lm_Employee.Custom4)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom5 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom5", lm_Employee.Custom5)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom6 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom6", lm_Employee.Custom6)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Custom7 <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Custom7", lm_Employee.Custom7)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.Notes <> "" Then
                    lmXml.WriteWhitespace(ls_Ind8)
                    lmXml.WriteElementString("Notes", lm_Employee.Notes)
                    lmXml.WriteWhitespace(vbCrLf)
                End If
                '
                If lm_Employee.DDAL.Count > 0 Then
                    ' The entries here are DirectDepositEntry rather than DirectDepositRecord, but
                    ' they are written to the same layout as the employee file. Only Status Active
                    ' entries are exported, and a rate of -1 is written as Balance.
                    For Each lm_DirectDeposit In lm_Employee.DDAL
                        If lm_DirectDeposit.Status = Status.Active Then
                            lmXml.WriteWhitespace(ls_Ind8)
                            lmXml.WriteStartElement("DirectDeposit")
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("ListPosition", CStr(lm_DirectDeposit.ListPosition))
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            If lm_DirectDeposit.BankACH <> "" Then
                                lmXml.WriteWhitespace(ls_Ind12)
                                lmXml.WriteElementString("BankRoutingNumber", lm_DirectDeposit.BankACH)
                                lmXml.WriteWhitespace(vbCrLf)
                            End If
                            '
                            If lm_DirectDeposit.Account <> "" Then
                                lmXml.WriteWhitespace(ls_Ind12)
                                lmXml.WriteElementString("Account", lm_DirectDeposit.Account)
                                lmXml.WriteWhitespace(vbCrLf)
                            End If
                            '
                            If lm_DirectDeposit.Calculation = DDCalculation.ACalculateOnAmount Then
                                ls_String = "Amount"
                            Else
                                ls_String = "Percent"
                            End If
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("Calculation", ls_String)
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            If lm_DirectDeposit.Rate = -1D Then
                                ls_String = "Balance"
                            Else
                                ls_String = CStr(lm_DirectDeposit.Rate)
                            End If
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("Rate", ls_String)
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("TransactionCode", CStr(lm_DirectDeposit.TransactionCode))
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            If lm_DirectDeposit.IsActive Then
                                ls_String = "true"
                            Else
                                ls_String = "false"
                            End If
                            '
                            lmXml.WriteWhitespace(ls_Ind12)
                            lmXml.WriteElementString("IsActive", ls_String)
                            lmXml.WriteWhitespace(vbCrLf)
                            '
                            lmXml.WriteWhitespace(ls_Ind8)
                            ' Closes DirectDeposit at the 4-space indent, matching its start tag.
                            lmXml.WriteEndElement()
                            lmXml.WriteWhitespace(vbCrLf)
                        End If
                    Next
                End If
                '
                lmXml.WriteWhitespace(ls_Ind4)
                ' Closes this Recipient element. The root stays open for the next selected row.
                lmXml.WriteEndElement()
                lmXml.WriteWhitespace(vbCrLf)
                '
            Else
                '
                lm_Count_Skipped = lm_Count_Skipped + 1
                '
            End If
            '
        Next
        '
        lmXml.WriteEndElement()
        ' The root is closed, followed by a final CRLF, before the document is ended and the file
        ' is closed.
        lmXml.WriteWhitespace(vbCrLf)
        '
        lmXml.WriteEndDocument()
        '
        lmXml.Close()
        '
        ls_String = "Export Complete." & vbCrLf & vbCrLf
        ' Same summary rules as the employee export, with recipient wording. The skip line names
        ' both the SSAN and the EIN, since either one keeps a row.
        If lm_Count_Exported = 0 Then
            ls_String = ls_String & "No data was exported."
        ElseIf lm_Count_Exported = 1 Then
            ls_String = ls_String & "Data for one recipient was exported."
        Else
            ls_String = ls_String & "Data for " & CStr(lm_Count_Exported) & " recipients was exported."
        End If
        '
        If lm_Count_Skipped > 0 Then
            ls_String = ls_String & vbCrLf
            If lm_Count_Skipped = 1 Then
                ls_String = ls_String & "One recipient was skipped " &
                    "because there was no social security number and no federal EIN."
            Else
                ls_String = ls_String & CStr(lm_Count_Skipped) & " recipients were skipped " &
                    "because there were no social security numbers and no federal EINs."
            End If
        End If
        '
        MessageBox.Show(ls_String, "Export Form 1099 Recipient Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
        '
    End Sub

    ' Below: Xml elements common to employee and form 1099 recipient file.

    Private Sub WriteCommon(ByVal ao_XmlWriter As XmlTextWriter, ByVal ao_Name As RenbeTix.Support.cName)
        '
        Dim ls_Ind8 As String = New String(" ", 4)
        '
        If ao_Name.Prefix <> "" Then
            ' Name overload, picked by VB overload resolution when a cName is passed. Its 4-space
            ' indent matches the record-field level of both exports. Prefix, FirstName, MiddleName
            ' and Suffix are optional.
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("Prefix", ao_Name.Prefix)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
        If ao_Name.First <> "" Then
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("FirstName", ao_Name.First)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
        If ao_Name.Middle <> "" Then
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("MiddleName", ao_Name.Middle)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
        ao_XmlWriter.WriteWhitespace(ls_Ind8)
        ' LastName is written even when empty, so every exported record has one.
        ao_XmlWriter.WriteElementString("LastName", ao_Name.Last)
        ao_XmlWriter.WriteWhitespace(vbCrLf)
        '
        If ao_Name.Suffix <> "" Then
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("Suffix", ao_Name.Suffix)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
    End Sub

    ''' <summary>
    ''' Address overload of WriteCommon, picked when a cAddress is passed. It writes the optional
    ''' address lines and then the country flag at the same 4-space field level.
    ''' </summary>
    Private Sub WriteCommon(ByVal ao_XmlWriter As XmlTextWriter, ByVal ao_Address As RenbeTix.Support.cAddress)
        '
        Dim ls_Ind8 As String = New String(Chr(32), 4)
        '
        Dim ls_Value As String
        '
        If ao_Address.Street1 <> "" Then
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("Street1", ao_Address.Street1)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
        If ao_Address.Street2 <> "" Then
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("Street2", ao_Address.Street2)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
        If ao_Address.City <> "" Then
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("City", ao_Address.City)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
        If ao_Address.State <> "" Then
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("State", ao_Address.State)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
        If ao_Address.PostalCode <> "" Then
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("PostalCode", ao_Address.PostalCode)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
        If ao_Address.IncludeCountry Then
            ' IncludeCountry is always written as a lowercase boolean. Country itself appears only
            ' when non-empty, so the flag can be true with no Country element.
            ls_Value = "true"
        Else
            ls_Value = "false"
        End If
        '
        ao_XmlWriter.WriteWhitespace(ls_Ind8)
        ao_XmlWriter.WriteElementString("IncludeCountry", ls_Value)
        ao_XmlWriter.WriteWhitespace(vbCrLf)
        '
        If ao_Address.Country <> "" Then
            ao_XmlWriter.WriteWhitespace(ls_Ind8)
            ao_XmlWriter.WriteElementString("Country", ao_Address.Country)
            ao_XmlWriter.WriteWhitespace(vbCrLf)
        End If
        '
    End Sub

    ''' <summary>
    ''' Opens the setup dialog modally and passes this form's own profile instance. The dialog works
    ''' on the same object that the export, View and Help read their settings from.
    ''' </summary>
    Private Sub btnSetup_Click(ByVal a_s As System.Object, ByVal a_e As System.EventArgs) Handles btnSetup.Click
        Dim lo_Form As New frmEx_Employees_Setup(Me.mo_Profile)
        lo_Form.ShowDialog()
    End Sub

End Class
End Namespace
