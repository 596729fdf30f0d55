' Exports selected employees or recipients to a delimited text file in either a complete or a
' limited column layout, chosen by the menu identifier passed to the constructor. On load that
' identifier fixes the window title, the option prefix and a default file path, and LoadLst then
' fills the list from the database. The Create button dispatches on program mode to CreateEmFile
' or CreateRcFile. Each of these first re-reads the stored file settings through GetFileSettings,
' then writes an optional heading line and one line per selected list entry that passes the SSN
' filter. The Include Inactive choice is stored under the prefix when the form closes, unless the
' Close button was used.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmEx_LegacyEmData

#Region "   Member Variables"

    ''' <summary>
    ''' Menu item that opened the form. It is compared against the cEnum.MenuItem values throughout
    ''' to pick employee or recipient data and the complete or limited layout.
    ''' </summary>
    Private mi_Identifier As Integer
    ''' <summary>
    ''' Option group name passed to every GetOption and SetOption call, so each of the four export
    ''' variants keeps its own path, delimiter and flags. It stays empty until the Load handler sets
    ''' it.
    ''' </summary>
    Private ms_Prefix As String = ""
    Private WithEvents mo_SpSelect As clsSpSelect
    ''' <summary>
    ''' Output path. It is set on load and refreshed by GetFileSettings before each export and after
    ''' Setup closes. The View button reads it without re-reading the options.
    ''' </summary>
    Private ms_FileSpec As String
    ''' <summary>
    ''' Field separator, derived in GetFileSettings from the stored Delimiter option. It is empty
    ''' when the option is None.
    ''' </summary>
    Private ms_Delimiter As String
    ''' <summary>
    ''' Text written immediately before and after every field value. It is either a double quote or
    ''' empty, depending on the Use Quotes option.
    ''' </summary>
    Private ms_Quote As String
    ''' <summary>
    ''' When true, the first column of every data line holds 0 instead of the record's Id.
    ''' </summary>
    Private mb_ZeroIdNumber As Boolean
    ''' <summary>
    ''' When true, employees with an empty SSN are skipped, and recipients are skipped only when
    ''' both SSN and federal EIN are empty.
    ''' </summary>
    Private mb_SkipNoSSAN As Boolean
    ''' <summary>
    ''' When true, a line of column titles precedes the data lines.
    ''' </summary>
    Private mb_IncludeHeading As Boolean
    Private mb_UseQuotes As Boolean
    ''' <summary>
    ''' After GetFileSettings runs, exactly one of these three delimiter flags is true.
    ''' </summary>
    Private mb_IsTab As Boolean
    Private mb_IsComma As Boolean
    Private mb_IsNone As Boolean
    ''' <summary>
    ''' Set only by the Close button. It tells the Closing handler not to save settings.
    ''' </summary>
    Private mb_IsClosed As Boolean = False
#End Region

#Region "   Constructor"

    ''' <summary>
    ''' Receives the menu identifier, labels the inactive checkbox to match the program mode and
    ''' attaches the form to the main MDI window. No data is read here; that waits for the Load
    ''' event.
    ''' </summary>
    Public Sub New(ByVal ai_Identifier As Integer)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mi_Identifier = ai_Identifier
        ' In a program mode other than these two, the checkbox keeps its designer text.
        Select Case AppState.Program.ProgramMode
            Case cEnum.ProgramMode.Employee
                Me.chkInactive.Text = "Include inactive employees."
            Case cEnum.ProgramMode.Recipient
                Me.chkInactive.Text = "Include inactive recipients."
        End Select

        Me.MdiParent = CType(AppState.MainForm, Form)

    End Sub

#End Region

#Region "   Form Event Handlers"
    ''' <summary>
    ''' Maps the menu identifier to a title, an option prefix and a default path. The path defaults
    ''' to Employee.Dat or Recipient.Dat in the executable's folder when no File Spec option is
    ''' stored. For example, an executable in a folder named Tools gives Tools\Employee.Dat for
    ''' either employee layout.
    ''' </summary>
    Private Sub frmEx_LegacyEmData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' An identifier outside these four leaves ms_Prefix empty and ms_FileSpec unset, so the
        ' later option reads use an empty group name.
        Select Case mi_Identifier
            Case cEnum.MenuItem.m_EmLegExpCom
                Me.Text = "Employee Data Export - Complete Format"
                ms_Prefix = "LegacyExportEmComp"
                ms_FileSpec = AppState.Company.GetOption(ms_Prefix, "File Spec", IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
            Case cEnum.MenuItem.m_EmLegExpLim
                Me.Text = "Employee Data Export - Limited Format"
                ms_Prefix = "LegacyExportEmLtd"
                ms_FileSpec = AppState.Company.GetOption(ms_Prefix, "File Spec", IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
            Case cEnum.MenuItem.m_Rc1099LegExpCom
                Me.Text = "Recipient Data Export - Complete Format"
                ms_Prefix = "LegacyExportRcComp"
                ms_FileSpec = AppState.Company.GetOption(ms_Prefix, "File Spec", IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
            Case cEnum.MenuItem.m_Rc1099LegExpLim
                Me.Text = "Recipient Data Export - Limited Format"
                ms_Prefix = "LegacyExportRcLtd"
                ms_FileSpec = AppState.Company.GetOption(ms_Prefix, "File Spec", IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
        End Select

        ' The stored text is converted to Boolean by VB's implicit conversion, so "0" gives False.
        ' If this assignment changes the check state, CheckedChanged fires and LoadLst runs once
        ' from there before the explicit call below.
        Me.chkInactive.Checked = AppState.Company.GetOption(ms_Prefix, "Include Inactive", "0")
        LoadLst()

    End Sub

    ''' <summary>
    ''' Builds a screen point 300 pixels right of and 100 pixels below the main window's top-left
    ''' corner. It passes that point, together with the link label and the list, to a new
    ''' clsSpSelect.
    ''' </summary>
    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked

        Dim oPoint As New Point

        oPoint.X = AppState.MainForm.Left + 300
        oPoint.Y = AppState.MainForm.Top + 100
        mo_SpSelect = New clsSpSelect(Me.lnkSelect, Me.lst, oPoint, cEnum.ProgramMode.Employee)

    End Sub

    ''' <summary>
    ''' Re-queries the list so inactive records appear or disappear as soon as the box is toggled.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        LoadLst()
    End Sub

#End Region

#Region "   Public Procedures"

    ''' <summary>
    ''' Reloads the path and every format option from storage under ms_Prefix. It turns them into
    ''' the quote and delimiter strings that the two Create methods write between fields. It returns
    ''' False, after warning the user, only when the path is blank. Otherwise it returns True.
    ''' </summary>
    Private Function GetFileSettings() As Boolean

        ' The path is read again here so that a change made in the Setup dialog takes effect
        ' without reopening the form.
        Select Case mi_Identifier
            Case cEnum.MenuItem.m_EmLegExpCom
                ms_FileSpec = AppState.Company.GetOption(ms_Prefix, "File Spec", IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
            Case cEnum.MenuItem.m_EmLegExpLim
                ms_FileSpec = AppState.Company.GetOption(ms_Prefix, "File Spec", IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Employee.Dat")
            Case cEnum.MenuItem.m_Rc1099LegExpCom
                ms_FileSpec = AppState.Company.GetOption(ms_Prefix, "File Spec", IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
            Case cEnum.MenuItem.m_Rc1099LegExpLim
                ms_FileSpec = AppState.Company.GetOption(ms_Prefix, "File Spec", IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Recipient.Dat")
        End Select

        ' A path made only of spaces counts as blank as well.
        If ms_FileSpec.Trim = "" Then
            MessageBox.Show("File path can not be blank. Verify file path by clicking the Setup button.", "Invailed File Path", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            ' Stored option text is converted to Boolean implicitly. The defaults are: no heading,
            ' quotes on, real record numbers, and records without an SSN kept.
            mb_IncludeHeading = AppState.Company.GetOption(ms_Prefix, "Include Heading", "0")
            mb_UseQuotes = AppState.Company.GetOption(ms_Prefix, "Use Quotes", "1")
            mb_ZeroIdNumber = AppState.Company.GetOption(ms_Prefix, "Zero Record Numbers", "0")
            mb_SkipNoSSAN = AppState.Company.GetOption(ms_Prefix, "Skip No SSAN", "0")
            mb_IsTab = False
            mb_IsComma = False
            mb_IsNone = False
            ' Any stored value other than Tab or None, including an unrecognised one, falls
            ' through to comma.
            Select Case AppState.Company.GetOption(ms_Prefix, "Delimiter", "Comma")
                Case "Tab"
                    mb_IsTab = True
                Case "None"
                    mb_IsNone = True
                Case Else ' Comma
                    mb_IsComma = True
            End Select
            ' For example, with quotes on and a comma delimiter, a last name of Smith is written
            ' as "Smith", followed by the next field.
            If mb_UseQuotes Then
                ms_Quote = Chr(34)
            Else
                ms_Quote = ""
            End If
            ' With None, the delimiter is empty and the fields are written back to back with
            ' nothing between them.
            If mb_IsTab Then
                ms_Delimiter = Chr(9)
            ElseIf mb_IsComma Then
                ms_Delimiter = ","
            Else
                ms_Delimiter = ""
            End If
            Return True
        End If

    End Function

    ''' <summary>
    ''' Opens the current output path in Notepad so the user can inspect the last file created.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim s As String = ""
        Dim oProcess As Process

        s = "Unable to view the specified file. Make sure the file has been created." & vbCrLf
        s = s & "Also, verify export path by clicking the Setup button."

        Try
            ' The path used is the one held from the last load or GetFileSettings call; it is not
            ' re-read from storage here.
            If ms_FileSpec.Trim = "" Then
                MessageBox.Show("File Path can not be blank. Verify the file path by Clicking the Setup button", "Invailed File Path", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            Else
                oProcess = New Process
                oProcess.StartInfo.FileName = "Notepad"
                oProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                oProcess.StartInfo.Arguments = ms_FileSpec
                ' If the process cannot be started, the exception is caught below and the generic
                ' message built above is shown.
                oProcess.Start()
            End If
        Catch ex As Exception
            MessageBox.Show(s, "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the list with every active record from the employee or recipient table, plus inactive
    ''' records when the box is checked. Entries appear in ListPosition order. It preselects the
    ''' record matching clsPMain.IdSelected, or the first row if none matches, and enables Create
    ''' only when the list is not empty.
    ''' </summary>
    Private Sub LoadLst()
        Dim oCmd As OleDb.OleDbCommand
        Dim oDr As OleDb.OleDbDataReader
        Dim ls_Table As String
        Dim ln_Id As Integer
        Dim li_ItemIndex As Integer
        Dim ls_SQL As String
        Dim s As String

        s = ""
        ls_SQL = ""
        ls_Table = ""
        ' The table is chosen by program mode. An unmatched mode leaves the table name empty.
        Select Case AppState.Program.ProgramMode
            Case cEnum.ProgramMode.Employee
                ls_Table = "aEm"
            Case cEnum.ProgramMode.Recipient
                ls_Table = "aRc"
        End Select

        ' Example: with the box checked, the text becomes SELECT ... WHERE Status = Active OR
        ' Status = Inactive ORDER BY ListPosition. Records with any other status, such as Removed,
        ' never reach the list.
        ls_SQL = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM " & ls_Table & " WHERE Status =" & cEnum.Status.Active & " "
        If Me.chkInactive.Checked Then
            ls_SQL = ls_SQL & "OR Status =" & cEnum.Status.Inactive & " "
        End If
        ls_SQL = ls_SQL & "ORDER BY ListPosition"
        oCmd = New OleDb.OleDbCommand(ls_SQL, AppState.Company.Connection)
        ' The query runs on the company's shared connection, and the reader is closed once all
        ' rows have been read.
        oDr = oCmd.ExecuteReader()
        Me.lst.Items.Clear()
        ' The ListBox shows each item's Display property as its text.
        Me.lst.DisplayMember = "Display"

        While oDr.Read()
            ln_Id = oDr("Id")
            ' The name is built from the five name columns in the company's configured name
            ' format. The Id travels with it inside the cListItem so that the export can load the
            ' full record later.
            s = cGen.FormatName(AppState.Company.NameFormat, oDr("FirstName"), oDr("MiddleName"), oDr("LastName"), oDr("Prefix"), oDr("Suffix"))
            li_ItemIndex = lst.Items.Add(New cListItem(s, ln_Id))
            ' When the list holds the currently chosen record, that entry starts out selected.
            If ln_Id = clsPMain.IdSelected Then
                lst.SelectedIndex = li_ItemIndex
            End If
        End While

        oDr.Close()
        ' With no match, the first entry is selected so that an export has at least one record.
        If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
        End If

        ' An empty list disables Create, because the export loops over selected list entries and
        ' would write only a heading.
        If lst.Items.Count = 0 Then
            Me.btnCreate.Enabled = False
        Else
            Me.btnCreate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the employee export to ms_FileSpec. The output is an optional heading line, then one
    ''' line per selected list entry. Each field is wrapped in ms_Quote and followed by
    ''' ms_Delimiter, except the last field on a line. It returns False without touching the file
    ''' when GetFileSettings rejects the path.
    ''' </summary>
    Private Function CreateEmFile() As Boolean
        Dim oEm As Employee
        Dim oSw As IO.StreamWriter
        Dim ln_RecordCount As Integer
        Dim ln_WrittenCount As Integer
        Dim ln_Type As Integer
        Dim ls_Status As String = ""
        Dim li As cListItem
        Dim lo_Ed As EducationRecord

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ln_Type = mi_Identifier
        ' The settings are re-read first so that the quote and delimiter strings are current
        ' before any text is written.
        If Not GetFileSettings() Then Return False
        ' The StreamWriter constructor that takes a path replaces any existing file rather than
        ' appending to it.
        oSw = New IO.StreamWriter(ms_FileSpec)
        ln_RecordCount = 0
        ln_WrittenCount = 0
        ' The complete layout has 28 heading columns and the limited layout has 21. The extra
        ' complete columns are a second Street Address, Country, Contact, Race, Reason, Evaluation
        ' and Education.
        If mb_IncludeHeading Then
            oSw.Write(ms_Quote)
            oSw.Write("Record Number")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Status")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Last Name")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("First Name")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Middle Initial")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Social Security")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Employee No.")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Street Address")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            ' Each complete-only heading block here has a matching block in the data row below, so
            ' that values stay under their titles. Adding a column means changing both places in
            ' the same position.
            If mi_Identifier = cEnum.MenuItem.m_EmLegExpCom Then
                oSw.Write(ms_Quote)
                oSw.Write("Street Address")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

            End If
            oSw.Write(ms_Quote)
            oSw.Write("City")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("State")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Zip Code")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            If mi_Identifier = cEnum.MenuItem.m_EmLegExpCom Then
                oSw.Write(ms_Quote)
                oSw.Write("Country")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
            End If

            oSw.Write(ms_Quote)
            oSw.Write("Home Telephone")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Emergency Telephone")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Sex")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Spouse")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)

            If mi_Identifier = cEnum.MenuItem.m_EmLegExpCom Then
                oSw.Write(ms_Quote)
                oSw.Write("Contact")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Race")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

            End If

            oSw.Write(ms_Quote)
            oSw.Write("Birth Date")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Badge Number")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Job Title")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Date Hired")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Last Raise")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            ' The last column gets no trailing delimiter. In the complete layout it is Education;
            ' in the limited layout it is Termination.
            If mi_Identifier = cEnum.MenuItem.m_EmLegExpCom Then
                oSw.Write(ms_Quote)
                oSw.Write("Termination")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Reason")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Evaluation")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Education")
                oSw.Write(ms_Quote)

            Else
                oSw.Write(ms_Quote)
                oSw.Write("Termination")
                oSw.Write(ms_Quote)

            End If
            ' WriteLine with an empty string only ends the heading line.
            oSw.WriteLine("")
        End If
        ' Only the entries the user has selected are exported, in list order. Each one is reloaded
        ' as a full Employee from its stored Id.
        For Each li In lst.SelectedItems
            li = CType(li, cListItem)
            oEm = New Employee(li.Id, True)
            ' A record is written when skipping is off or its SSN is not empty. For example, with
            ' Skip No SSAN on, an employee with an empty SSN produces no line at all.
            If (Not mb_SkipNoSSAN Or oEm.SSAN <> "") Then
                ' The number of written lines is counted here.
                ln_WrittenCount += 1
                ' The first column is either the database Id or a literal 0, as chosen by the Zero
                ' Record Numbers option.
                If Not mb_ZeroIdNumber Then
                    oSw.Write(ms_Quote)
                    oSw.Write(CStr(oEm.Id))
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                Else
                    oSw.Write(ms_Quote)
                    oSw.Write(CStr(0))
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If

                ' The status is reduced to one letter: Active gives A, Inactive gives I, and
                ' Removed gives R.
                Select Case oEm.Status
                    Case cEnum.Status.Active
                        ls_Status = "A"
                    Case cEnum.Status.Inactive
                        ls_Status = "I"
                    Case cEnum.Status.Removed
                        ls_Status = "R"
                End Select

                oSw.Write(ms_Quote)
                oSw.Write(ls_Status)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oEm.Name.Last)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oEm.Name.First)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oEm.Name.MiddleInitial)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                oSw.Write(ms_Quote)
                oSw.Write(oEm.SSAN)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oEm.EmNumber)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                oSw.Write(ms_Quote)
                oSw.Write(oEm.Address.Street1)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                ' The second street line appears only in the complete layout, matching the second
                ' Street Address heading.
                If mi_Identifier = cEnum.MenuItem.m_EmLegExpCom Then
                    oSw.Write(ms_Quote)
                    oSw.Write(oEm.Address.Street2)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If

                oSw.Write(ms_Quote)
                oSw.Write(oEm.Address.City)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oEm.Address.State)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                oSw.Write(ms_Quote)
                oSw.Write(oEm.Address.PostalCode)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                ' Country is a complete-only column, again matching the heading.
                If mi_Identifier = cEnum.MenuItem.m_EmLegExpCom Then
                    oSw.Write(ms_Quote)
                    oSw.Write(oEm.Address.Country)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)


                End If

                oSw.Write(ms_Quote)
                oSw.Write(oEm.HomePhone)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oEm.EmergencyPhone)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oEm.Sex)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oEm.SpouseName)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                ' Contact and Race fill the two complete-only columns between Spouse and Birth
                ' Date.
                If mi_Identifier = cEnum.MenuItem.m_EmLegExpCom Then
                    oSw.Write(ms_Quote)
                    oSw.Write(oEm.ContactName)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                    oSw.Write(ms_Quote)
                    oSw.Write(oEm.Race)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If

                ' A date equal to 12/30/1899, the zero value of an OLE Automation date, or to the
                ' program's empty date cConst.NODATE (1/1/1753) is treated as no date and written as
                ' an empty field. Every date column in both files uses this same test.
                If oEm.DateOfBirth <> #12/30/1899# AndAlso oEm.DateOfBirth <> cConst.NODATE Then
                    oSw.Write(ms_Quote)
                    oSw.Write(Format(oEm.DateOfBirth, AppState.Company.DateFormat))
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                Else
                    oSw.Write(ms_Quote)
                    oSw.Write("")
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If
                oSw.Write(ms_Quote)
                oSw.Write(oEm.Badge)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oEm.JobTitle)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                If oEm.DateHired <> #12/30/1899# AndAlso oEm.DateHired <> cConst.NODATE Then
                    oSw.Write(ms_Quote)
                    oSw.Write(Format(oEm.DateHired, AppState.Company.DateFormat))
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                Else
                    oSw.Write(ms_Quote)
                    oSw.Write("")
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If

                If oEm.DateRaise <> #12/30/1899# AndAlso oEm.DateRaise <> cConst.NODATE Then
                    oSw.Write(ms_Quote)
                    oSw.Write(Format(oEm.DateRaise, AppState.Company.DateFormat))
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                Else
                    oSw.Write(ms_Quote)
                    oSw.Write("")
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If
                ' In the complete layout the line ends with four columns: termination date,
                ' termination reason, evaluation date and education course.
                If mi_Identifier = cEnum.MenuItem.m_EmLegExpCom Then
                    If oEm.DateTerminated <> #12/30/1899# AndAlso oEm.DateTerminated <> cConst.NODATE Then
                        oSw.Write(ms_Quote)
                        oSw.Write(Format(oEm.DateTerminated, AppState.Company.DateFormat))
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)
                    Else
                        oSw.Write(ms_Quote)
                        oSw.Write("")
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)
                    End If

                    oSw.Write(ms_Quote)
                    oSw.Write(oEm.TerminationReason)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)

                    If oEm.DateEval <> #12/30/1899# AndAlso oEm.DateEval <> cConst.NODATE Then
                        oSw.Write(ms_Quote)
                        oSw.Write(Format(oEm.DateEval, AppState.Company.DateFormat))
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)
                    Else
                        oSw.Write(ms_Quote)
                        oSw.Write("")
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)
                    End If

                    ' The education column holds the course of the first active education record
                    ' that has a non-empty course. It is empty when no such record exists. The
                    ' variable is reused from the status letter.
                    ls_Status = ""
                    If oEm.EdAL.Count > 0 Then
                        For Each lo_Ed In oEm.EdAL
                            If lo_Ed.Status = cEnum.Status.Active Then
                                If lo_Ed.Course <> "" Then
                                    ls_Status = lo_Ed.Course
                                    Exit For
                                End If

                            End If
                        Next
                    End If
                    oSw.Write(ms_Quote)
                    oSw.Write(ls_Status)
                    oSw.Write(ms_Quote)

                Else
                    ' The limited layout ends with the termination date alone, with no delimiter
                    ' after it.
                    If oEm.DateTerminated <> #12/30/1899# AndAlso oEm.DateTerminated <> cConst.NODATE Then
                        oSw.Write(ms_Quote)
                        oSw.Write(Format(oEm.DateTerminated, AppState.Company.DateFormat))
                        oSw.Write(ms_Quote)
                    Else
                        oSw.Write(ms_Quote)
                        oSw.Write("")
                        oSw.Write(ms_Quote)
                    End If
                End If

                oSw.WriteLine("")
            End If
        Next
        ' Closing the writer flushes the buffered text to disk before the success message reports
        ' the path.
        oSw.Close()
        Return True

    End Function

    ''' <summary>
    ''' Writes the recipient export in the same field format as CreateEmFile, using the recipient
    ''' columns. The layout differs between complete and limited, and the SSN filter here also
    ''' accepts a federal EIN. It returns False when GetFileSettings rejects the path.
    ''' </summary>
    Private Function CreateRcFile() As Boolean
        Dim oRc As Recipient
        Dim oSw As IO.StreamWriter
        Dim ln_RecordCount As Integer
        Dim ln_WrittenCount As Integer
        Dim ln_Type As Integer
        Dim ls_Status As String = ""
        Dim li As cListItem

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ln_Type = mi_Identifier
        If Not GetFileSettings() Then Return False
        oSw = New IO.StreamWriter(ms_FileSpec)
        ln_RecordCount = 0
        ln_WrittenCount = 0
        ' The complete layout has 26 heading columns and the limited layout has 13. The limited
        ' line ends with Federal EIN, and the complete line ends with Reason.
        If mb_IncludeHeading Then
            oSw.Write(ms_Quote)
            oSw.Write("Record Number")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Status")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            ' The Type column appears only in the complete layout and sits between Status and Last
            ' Name. The data row writes the form type at the same position.
            If mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpCom Then
                oSw.Write(ms_Quote)
                oSw.Write("Type")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
            End If
            oSw.Write(ms_Quote)
            oSw.Write("Last Name")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("First Name")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Middle Initial")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Street Address")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)


            If mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpCom Then
                oSw.Write(ms_Quote)
                oSw.Write("Street Address")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

            End If
            oSw.Write(ms_Quote)
            oSw.Write("City")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("State")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Zip Code")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)

            ' In the complete layout, Country and Sex follow Zip Code. The data row below follows
            ' the same order.
            If mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpCom Then
                oSw.Write(ms_Quote)
                oSw.Write("Country")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Sex")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
            End If

            oSw.Write(ms_Quote)
            oSw.Write("Home Telephone")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Emergency Telephone")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)
            oSw.Write(ms_Quote)
            oSw.Write("Social Security")
            oSw.Write(ms_Quote)
            oSw.Write(ms_Delimiter)

            ' The complete layout continues after Social Security with nine more columns. The
            ' limited layout stops at Federal EIN.
            If mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpCom Then
                oSw.Write(ms_Quote)
                oSw.Write("Federal EIN")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Birth Date")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Race")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Spouse")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Contact Name")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Contract")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Account")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Start Date")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write("Termination")
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                oSw.Write(ms_Quote)
                oSw.Write("Reason")
                oSw.Write(ms_Quote)
            Else
                oSw.Write(ms_Quote)
                oSw.Write("Federal EIN")
                oSw.Write(ms_Quote)
            End If
            oSw.WriteLine("")
        End If
        ' Each selected entry is reloaded as a full Recipient from its stored Id.
        For Each li In lst.SelectedItems
            li = CType(li, cListItem)
            oRc = New Recipient(li.Id)
            ' A recipient is written when skipping is off, or when it has either an SSN or a
            ' federal EIN. For example, an empty SSN with an EIN present is still exported.
            If (Not mb_SkipNoSSAN Or oRc.SSAN <> "" Or oRc.FederalEIN <> "") Then
                ln_WrittenCount += 1
                If Not mb_ZeroIdNumber Then
                    oSw.Write(ms_Quote)
                    oSw.Write(CStr(oRc.Id))
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                Else
                    oSw.Write(ms_Quote)
                    oSw.Write(CStr(0))
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If

                Select Case oRc.Status
                    Case cEnum.Status.Active
                        ls_Status = "A"
                    Case cEnum.Status.Inactive
                        ls_Status = "I"
                    Case cEnum.Status.Removed
                        ls_Status = "R"
                End Select

                oSw.Write(ms_Quote)
                oSw.Write(ls_Status)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                If mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpCom Then
                    oSw.Write(ms_Quote)
                    ' The stored form type is written as text through cGen.Form1099TypeAsString.
                    oSw.Write(cGen.Form1099TypeAsString(oRc.FormType))
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If

                oSw.Write(ms_Quote)
                oSw.Write(oRc.Name.Last)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oRc.Name.First)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oRc.Name.MiddleInitial)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                oSw.Write(ms_Quote)
                oSw.Write(oRc.Address.Street1)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                If mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpCom Then
                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.Address.Street2)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If

                oSw.Write(ms_Quote)
                oSw.Write(oRc.Address.City)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oRc.Address.State)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)

                oSw.Write(ms_Quote)
                oSw.Write(oRc.Address.PostalCode)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                If mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpCom Then
                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.Address.Country)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.Sex)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                End If

                oSw.Write(ms_Quote)
                oSw.Write(oRc.HomePhone)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oRc.EmergencyPhone)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                oSw.Write(ms_Quote)
                oSw.Write(oRc.SSAN)
                oSw.Write(ms_Quote)
                oSw.Write(ms_Delimiter)
                ' The complete layout writes EIN, birth date, race, spouse, contact, contract,
                ' account, start date, termination date and reason. This matches the heading
                ' order, and only the last of these fields lacks a trailing delimiter.
                If mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpCom Then

                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.FederalEIN)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)
                    If oRc.DateOfBirth <> #12/30/1899# AndAlso oRc.DateOfBirth <> cConst.NODATE Then
                        oSw.Write(ms_Quote)
                        oSw.Write(Format(oRc.DateOfBirth, AppState.Company.DateFormat))
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)
                    Else
                        oSw.Write(ms_Quote)
                        oSw.Write("")
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)
                    End If
                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.Race)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)

                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.SpouseName)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)

                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.ContactName)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)

                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.Contract)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)

                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.Account)
                    oSw.Write(ms_Quote)
                    oSw.Write(ms_Delimiter)

                    If oRc.DateStart <> #12/30/1899# AndAlso oRc.DateStart <> cConst.NODATE Then
                        oSw.Write(ms_Quote)
                        oSw.Write(Format(oRc.DateStart, AppState.Company.DateFormat))
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)
                    Else
                        oSw.Write(ms_Quote)
                        oSw.Write("")
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)
                    End If

                    If oRc.DateTerminated <> #12/30/1899# AndAlso oRc.DateTerminated <> cConst.NODATE Then
                        oSw.Write(ms_Quote)
                        oSw.Write(Format(oRc.DateTerminated, AppState.Company.DateFormat))
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)
                    Else
                        oSw.Write(ms_Quote)
                        oSw.Write("")
                        oSw.Write(ms_Quote)
                        oSw.Write(ms_Delimiter)

                    End If

                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.TerminationReason)
                    oSw.Write(ms_Quote)
                Else
                    oSw.Write(ms_Quote)
                    oSw.Write(oRc.FederalEIN)
                    oSw.Write(ms_Quote)
                End If

                oSw.WriteLine("")
            End If
        Next
        oSw.Close()
        Return True

    End Function

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' F1 on the form is marked handled, so the request does not bubble up to the parent window,
    ''' and the same help topic as the Help button is shown.
    ''' </summary>
    Private Sub frmEx_LegacyEmData_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The help topic depends on the program mode, not on the complete or limited layout. Any other
    ''' mode shows nothing.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case AppState.Program.ProgramMode
            Case cEnum.ProgramMode.Employee
                cGen.ShowHelpTopic(CType(AppState.MainForm, Form), "ExEm_Legacy")
            Case cEnum.ProgramMode.Recipient
                cGen.ShowHelpTopic(CType(AppState.MainForm, Form), "ExRc_Legacy")
        End Select

    End Sub

    ''' <summary>
    ''' Builds the message box title from the menu identifier, then runs the employee or recipient
    ''' export according to the program mode. It reports the path only when the export returned
    ''' True.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim s As String

        Select Case mi_Identifier
            Case cEnum.MenuItem.m_EmLegExpCom
                s = "Employee Data - Complete Format"
            Case cEnum.MenuItem.m_EmLegExpLim
                s = "Employee Data - Limited Format"
            Case cEnum.MenuItem.m_Rc1099LegExpCom
                s = "Recipient Data - Complete Format"
            ' Every identifier other than the first three, including the limited recipient one,
            ' gets the limited recipient title.
            Case Else
                s = "Recipient Data - Limited Format"
        End Select
        ' The exporter is chosen by program mode, while the column layout inside it is chosen by
        ' mi_Identifier.
        Select Case AppState.Program.ProgramMode
            Case cEnum.ProgramMode.Employee
                If CreateEmFile() Then
                    MessageBox.Show("File has been created successfully." & vbCrLf & _
                    "File Path: " & ms_FileSpec, _
                    s, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Case cEnum.ProgramMode.Recipient
                If CreateRcFile() Then
                    MessageBox.Show("File has been created successfully." & vbCrLf & _
                    "File Path: " & ms_FileSpec, _
                    s, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Stores the checkbox state as the text produced by converting the Boolean, which the Load
    ''' handler converts back on the next open. No other option is saved by this form.
    ''' </summary>
    Private Sub SaveSettings()
        AppState.Company.SetOption(ms_Prefix, "Include Inactive", CType(Me.chkInactive.Checked, String))
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        mb_IsClosed = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog for the same menu identifier modally. It then re-reads the options so
    ''' that ms_FileSpec and the format fields reflect any change. A blank path is warned about at
    ''' this point, and the return value is not used.
    ''' </summary>
    Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim oSetup As frmEx_LegacyEmData_Setup
        oSetup = New frmEx_LegacyEmData_Setup(mi_Identifier)
        oSetup.ShowDialog()
        GetFileSettings()

    End Sub

    ''' <summary>
    ''' Saves the Include Inactive choice when the form closes any way other than through the Close
    ''' button, for example through the window's close box.
    ''' </summary>
    Private Sub frmEx_LegacyEmData_Closing _
    (ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing
        If Not mb_IsClosed Then
            SaveSettings()
        End If
    End Sub

#End Region

End Class
End Namespace
