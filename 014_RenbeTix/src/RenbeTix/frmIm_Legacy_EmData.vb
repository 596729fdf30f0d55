Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' File > Import > Legacy Imports: reads an employee or recipient file in the layouts that
''' frmEx_LegacyEmData writes (102 employee complete, 104 employee limited, 103 recipient complete,
''' 105 recipient limited) and adds each record, or updates the one with the same social security
''' number (recipients: the same number or Federal EIN). The record number column is not used.
''' Employees and recipients are written through the program's Employee and Recipient classes.
''' </summary>
Partial Public Class frmIm_Legacy_EmData

    Private mi_Identifier As Integer
    Private ms_Prefix As String = ""

    ' Column order of each layout, as frmEx_LegacyEmData writes it; "" is a column that is skipped
    ' (record number, education) and Status is the letter A, I or R.
    Private Shared ReadOnly ma_EmComplete() As String = {"", "Status", "LastName", "FirstName", "MiddleName", "SSAN", "EmNumber", _
        "Street1", "Street2", "City", "State", "PostalCode", "Country", "HomePhone", "EmergencyPhone", "Sex", "SpouseName", _
        "ContactName", "Race", "DateOfBirth", "Badge", "JobTitle", "DateHired", "DateRaise", "DateTerminated", "TerminationReason", "DateEval", ""}
    Private Shared ReadOnly ma_EmLimited() As String = {"", "Status", "LastName", "FirstName", "MiddleName", "SSAN", "EmNumber", _
        "Street1", "City", "State", "PostalCode", "HomePhone", "EmergencyPhone", "Sex", "SpouseName", _
        "DateOfBirth", "Badge", "JobTitle", "DateHired", "DateRaise", "DateTerminated"}
    Private Shared ReadOnly ma_RcComplete() As String = {"", "Status", "FormType", "LastName", "FirstName", "MiddleName", _
        "Street1", "Street2", "City", "State", "PostalCode", "Country", "Sex", "HomePhone", "EmergencyPhone", "SSAN", _
        "FederalEIN", "DateOfBirth", "Race", "SpouseName", "ContactName", "Contract", "Account", "DateStart", "DateTerminated", "TerminationReason"}
    Private Shared ReadOnly ma_RcLimited() As String = {"", "Status", "LastName", "FirstName", "MiddleName", _
        "Street1", "City", "State", "PostalCode", "HomePhone", "EmergencyPhone", "SSAN", "FederalEIN"}

    ''' <summary>
    ''' ai_Identifier is the menu item's layout number (102 to 105).
    ''' </summary>
    Public Sub New(ByVal ai_Identifier As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mi_Identifier = ai_Identifier
        Me.MdiParent = CType(AppState.MainForm, Form)
    End Sub

    Private ReadOnly Property IsRecipient() As Boolean
        Get
            Return mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpCom OrElse mi_Identifier = cEnum.MenuItem.m_Rc1099LegExpLim
        End Get
    End Property

    Private Sub frmIm_Legacy_EmData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case mi_Identifier
            Case cEnum.MenuItem.m_EmLegExpCom
                Me.Text = "Employee Data Import - Complete Format"
                ms_Prefix = "LegacyImportEmComp"
            Case cEnum.MenuItem.m_EmLegExpLim
                Me.Text = "Employee Data Import - Limited Format"
                ms_Prefix = "LegacyImportEmLtd"
            Case cEnum.MenuItem.m_Rc1099LegExpCom
                Me.Text = "Recipient Data Import - Complete Format"
                ms_Prefix = "LegacyImportRcComp"
            Case cEnum.MenuItem.m_Rc1099LegExpLim
                Me.Text = "Recipient Data Import - Limited Format"
                ms_Prefix = "LegacyImportRcLtd"
        End Select
        Me.txtFile.Text = AppState.Company.GetOption(ms_Prefix, "File Spec", IO.Path.GetDirectoryName(Application.ExecutablePath) & If(IsRecipient, "\Recipient.Dat", "\Employee.Dat"))
        Me.cboDelimiter.SelectedIndex = If(AppState.Company.GetOption(ms_Prefix, "Delimiter", "Comma") = "Tab", 1, 0)
        Me.chkHeading.Checked = CBool(AppState.Company.GetOption(ms_Prefix, "Include Heading", "0"))
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim lo_CDO As New OpenFileDialog
        lo_CDO.Title = Me.Text
        lo_CDO.Filter = "Data Files (*.Dat)|*.Dat|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        lo_CDO.FileName = Me.txtFile.Text
        If lo_CDO.ShowDialog(Me) = DialogResult.OK Then Me.txtFile.Text = lo_CDO.FileName
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        If Not IO.File.Exists(Me.txtFile.Text) Then
            MessageBox.Show(Me.txtFile.Text & vbCrLf & vbCrLf & "This file doesn't exist.  Check the file name.", "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        AppState.Company.SaveSetting(ms_Prefix, "File Spec", Me.txtFile.Text)
        AppState.Company.SaveSetting(ms_Prefix, "Delimiter", CStr(Me.cboDelimiter.SelectedItem))
        AppState.Company.SaveSetting(ms_Prefix, "Include Heading", If(Me.chkHeading.Checked, "1", "0"))

        Cursor.Current = Cursors.WaitCursor
        Dim li_Added, li_Updated, li_Skipped As Integer
        ImportFile(Me.txtFile.Text, If(Me.cboDelimiter.SelectedIndex = 1, vbTab, ","), Me.chkHeading.Checked, li_Added, li_Updated, li_Skipped)
        Cursor.Current = Cursors.Default
        MessageBox.Show("Records added: " & li_Added & vbCrLf & "Records updated: " & li_Updated & vbCrLf & "Records skipped: " & li_Skipped, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Reads every line of as_File into aEm (or aRc). A line with fewer columns than the layout, or
    ''' with no social security number (and, for recipients, no Federal EIN), is skipped.
    ''' </summary>
    Friend Sub ImportFile(ByVal as_File As String, ByVal as_Delimiter As String, ByVal ab_Heading As Boolean, _
            ByRef ai_Added As Integer, ByRef ai_Updated As Integer, ByRef ai_Skipped As Integer)
        Dim la_Columns() As String
        Dim ls_Table As String = If(IsRecipient, "aRc", "aEm")
        Select Case mi_Identifier
            Case cEnum.MenuItem.m_EmLegExpCom : la_Columns = ma_EmComplete
            Case cEnum.MenuItem.m_EmLegExpLim : la_Columns = ma_EmLimited
            Case cEnum.MenuItem.m_Rc1099LegExpCom : la_Columns = ma_RcComplete
            Case Else : la_Columns = ma_RcLimited
        End Select

        Dim lo_Parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(as_File)
        lo_Parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
        lo_Parser.SetDelimiters(as_Delimiter)
        lo_Parser.HasFieldsEnclosedInQuotes = True
        If ab_Heading AndAlso Not lo_Parser.EndOfData Then lo_Parser.ReadLine()

        Do While Not lo_Parser.EndOfData
            Dim la_Fields() As String = lo_Parser.ReadFields()
            If la_Fields Is Nothing OrElse la_Fields.Length < la_Columns.Length Then
                ai_Skipped += 1
                Continue Do
            End If
            Dim lo_Values As New Collections.Specialized.OrderedDictionary
            For li As Integer = 0 To la_Columns.Length - 1
                If la_Columns(li) <> "" AndAlso Not lo_Values.Contains(la_Columns(li)) Then lo_Values.Add(la_Columns(li), la_Fields(li).Trim)
            Next
            Dim ls_SSAN As String = CStr(lo_Values("SSAN"))
            Dim ls_EIN As String = If(lo_Values.Contains("FederalEIN"), CStr(lo_Values("FederalEIN")), "")
            If ls_SSAN = "" AndAlso ls_EIN = "" Then
                ai_Skipped += 1
                Continue Do
            End If

            Dim li_Id As Integer = FindId(ls_Table, ls_SSAN, ls_EIN)
            If IsRecipient Then SaveRecipient(li_Id, lo_Values) Else SaveEmployee(li_Id, lo_Values)
            If li_Id = 0 Then ai_Added += 1 Else ai_Updated += 1
        Loop
        lo_Parser.Close()
    End Sub

    ''' <summary>
    ''' Status letters become the status values the export wrote them from; date columns become dates
    ''' (an empty or unreadable date is stored as no date); everything else stays text.
    ''' </summary>
    Private Shared Function FieldValue(ByVal as_Column As String, ByVal as_Text As String) As Object
        If as_Column = "Status" Then
            Select Case as_Text.ToUpper
                Case "I" : Return CInt(cEnum.Status.Inactive)
                Case "R" : Return CInt(cEnum.Status.Removed)
                Case Else : Return CInt(cEnum.Status.Active)
            End Select
        ElseIf as_Column.StartsWith("Date") Then
            If IsDate(as_Text) Then Return CDate(as_Text)
            Return DBNull.Value
        End If
        Return as_Text
    End Function

    ''' <summary>
    ''' Adds the employee as Employee Selection's Add does (Employee: the default employee's, or the
    ''' company's mandatory, incomes and deductions) or loads the one with Id ai_Id, sets the
    ''' layout's columns (a missing date as the program's blank date) and saves it.
    ''' </summary>
    Private Shared Sub SaveEmployee(ByVal ai_Id As Integer, ByVal ao_Values As Collections.Specialized.OrderedDictionary)
        Dim lo_Em As Employee
        If ai_Id = 0 Then
            lo_Em = New Employee("", CInt(AppState.Company.ReadPref("Employees", "Id Default", "0")), CStr(ao_Values("State")))
            lo_Em.ListPosition = NextListPosition("aEm")
        Else
            lo_Em = New Employee(ai_Id, True)
        End If
        For Each ls_Key As String In ao_Values.Keys
            Dim lo_Value As Object = FieldValue(ls_Key, CStr(ao_Values(ls_Key)))
            If IsDBNull(lo_Value) Then lo_Value = #1/1/1753#
            Select Case ls_Key
                Case "LastName" : lo_Em.Name.Last = CStr(lo_Value)
                Case "FirstName" : lo_Em.Name.First = CStr(lo_Value)
                Case "MiddleName" : lo_Em.Name.Middle = CStr(lo_Value)
                Case "Street1", "Street2", "City", "State", "PostalCode", "Country" : CallByName(lo_Em.Address, ls_Key, CallType.Let, lo_Value)
                Case Else : CallByName(lo_Em, ls_Key, CallType.Let, lo_Value)
            End Select
        Next
        lo_Em.Save()
    End Sub

    ''' <summary>
    ''' Adds the recipient as Recipient Selection's Add does (Recipient: the form type the file names as
    ''' cGen.Form1099TypeAsString writes it, else the type added last, and that type's default recipient)
    ''' or loads the one with Id ai_Id, sets the layout's columns (a missing date as the blank date) and
    ''' saves it.
    ''' </summary>
    Private Shared Sub SaveRecipient(ByVal ai_Id As Integer, ByVal ao_Values As Collections.Specialized.OrderedDictionary)
        Dim lo_Rc As Recipient
        If ai_Id = 0 Then
            Dim le_Type As cEnum.Form1099Type = CType(CInt(AppState.Company.GetDatSetting("Recipient", "Last Type Added", CStr(CInt(cEnum.Form1099Type.Misc)))), cEnum.Form1099Type)
            For Each le As cEnum.Form1099Type In New cEnum.Form1099Type() {cEnum.Form1099Type.Misc, cEnum.Form1099Type.Div, cEnum.Form1099Type.Int, cEnum.Form1099Type.Radj}
                If cGen.Form1099TypeAsString(le) = CStr(ao_Values("FormType")) Then le_Type = le
            Next
            lo_Rc = New Recipient(le_Type, CInt(AppState.Company.GetDatSetting("Recipients", "Id Default " & cGen.Form1099TypeAsString(le_Type), "0")), CStr(ao_Values("State")))
            lo_Rc.ListPosition = NextListPosition("aRc")
        Else
            lo_Rc = New Recipient(ai_Id)
        End If
        For Each ls_Key As String In ao_Values.Keys
            Dim lo_Value As Object = FieldValue(ls_Key, CStr(ao_Values(ls_Key)))
            If IsDBNull(lo_Value) Then lo_Value = #1/1/1753#
            Select Case ls_Key
                Case "FormType"
                Case "Status" : lo_Rc.Status = CType(lo_Value, cEnum.Status)
                Case "LastName" : lo_Rc.Name.Last = CStr(lo_Value)
                Case "FirstName" : lo_Rc.Name.First = CStr(lo_Value)
                Case "MiddleName" : lo_Rc.Name.Middle = CStr(lo_Value)
                Case "Street1", "Street2", "City", "State", "PostalCode", "Country" : CallByName(lo_Rc.Address, ls_Key, CallType.Let, lo_Value)
                Case Else : CallByName(lo_Rc, ls_Key, CallType.Let, lo_Value)
            End Select
        Next
        lo_Rc.Save()
    End Sub

    Private Shared Function FindId(ByVal as_Table As String, ByVal as_SSAN As String, ByVal as_EIN As String) As Integer
        Dim lo_Cmd As New OleDb.OleDbCommand("", AppState.Company.Connection)
        If as_SSAN <> "" Then
            lo_Cmd.CommandText = "SELECT Id FROM " & as_Table & " WHERE SSAN = ?"
            lo_Cmd.Parameters.AddWithValue("@SSAN", as_SSAN)
        Else
            lo_Cmd.CommandText = "SELECT Id FROM " & as_Table & " WHERE FederalEIN = ?"
            lo_Cmd.Parameters.AddWithValue("@FederalEIN", as_EIN)
        End If
        Dim lo_Id As Object = lo_Cmd.ExecuteScalar()
        If lo_Id Is Nothing OrElse IsDBNull(lo_Id) Then Return 0
        Return CInt(lo_Id)
    End Function

    Private Shared Function NextListPosition(ByVal as_Table As String) As Integer
        Dim lo_Cmd As New OleDb.OleDbCommand("SELECT MAX(ListPosition) FROM " & as_Table, AppState.Company.Connection)
        Dim lo_Max As Object = lo_Cmd.ExecuteScalar()
        If lo_Max Is Nothing OrElse IsDBNull(lo_Max) Then Return 1
        Return CInt(lo_Max) + 1
    End Function

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmIm_Legacy_EmData_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "ImLegacyEmData")
    End Sub

End Class
End Namespace
