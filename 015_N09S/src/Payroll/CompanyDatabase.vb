' Tracks one company at a time. OpenFile or OpenById first look up the missing half of the
' company's identity (Id or file path) in the aCompany table through a caller-supplied common
' connection. They then open a private connection to the company file and cache its name, group
' labels and formats. After a successful open, instance methods read and write Section/Key rows in
' aCoSetting, aCoSettingYear, aCoMemo and aCoMemoYear over that private connection, which stays
' open until Close. Shared methods work on a company file or on the aCompany list without an
' instance, opening their own connection or the one passed in for each call.
Option Strict On

Imports System.Data.OleDb
Imports RenbeTix.Database
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.IO

Namespace Reports
''' <summary>
''' Open methods need the common connection from the second constructor; with the parameterless one
''' mCommonConnection stays Nothing.
''' </summary>
Friend Class CompanyData

#Region " Private Structures, Constants And Class Variables "

    ''' <summary>
    ''' Becomes True only after both lookups, the company connection and LoadSettings have all
    ''' succeeded; every failure path and Close set it back to False.
    ''' </summary>
    Private mIsOpen As Boolean = False

    ''' <summary>
    ''' Row Id in aCompany; it is the key that UpdateCompanyName and UpdateGroupUsage put in their
    ''' WHERE clauses, so those only touch the last opened company.
    ''' </summary>
    Private mId As Integer

    Private mName As String

    ''' <summary>
    ''' Rebuilt on every read of Address, so it only ever holds the object last returned.
    ''' </summary>
    Private mAddress As cAddress

    ''' <summary>
    ''' Company file path; CNNString is built from it at read time, so it must be set before
    ''' mConnection is created.
    ''' </summary>
    Private mDatabase As String

    Private mList As New ArrayList

    ''' <summary>
    ''' Private connection to the company file, left open between calls and used by every setting
    ''' and memo method; it is also exposed through Connection.
    ''' </summary>
    Private mConnection As OleDb.OleDbConnection

    ''' <summary>
    ''' Bound to mConnection when a company opens and exposed through Command; the methods here
    ''' build their own commands instead.
    ''' </summary>
    Private mCommand As OleDb.OleDbCommand

    ''' <summary>
    ''' Caller-owned connection to the database holding aCompany; the open methods open and close it
    ''' themselves, so it must be closed when they are called, or Open throws and the open returns
    ''' False.
    ''' </summary>
    Private mCommonConnection As OleDb.OleDbConnection

    Private mUseEmGroups As Boolean

    Private mUseRcGroups As Boolean

    ''' <summary>
    ''' Eight slots, indexes 0 to 7, filled by LoadSettings from keys "Group 0" to "Group 7".
    ''' </summary>
    Private mEmGroups(7) As String

    Private mRcGroups(7) As String

    ''' <summary>
    ''' .NET date format string, "MM/dd/yyyy" when the company has none stored.
    ''' </summary>
    Private mDateFormat As String

    ''' <summary>
    ''' Stored in the company file as the enum's integer value.
    ''' </summary>
    Private mNameFormat As FormatName

#End Region

#Region " New Class "
    ' Initialize class
    Public Sub New()
        mIsOpen = False
    End Sub

    ''' <summary>
    ''' Only the reference is kept; the connection is not opened here.
    ''' </summary>
    Public Sub New(ByVal ao_CmnCNN As OleDbConnection)
        mIsOpen = False
        mCommonConnection = ao_CmnCNN
    End Sub

#End Region

#Region " Methods "
    ' Open company by file path
    Public Function OpenFile(ByVal fileSpec As String) As Boolean

        ' Set before the existence check, so Database reports the requested path even when the
        ' open fails.
        mDatabase = fileSpec

        ' A missing file returns False without resetting mIsOpen.
        If File.Exists(fileSpec) = False Then Return False

        ' If no aCompany row matches the path, ExecuteScalar returns Nothing, which converts to 0,
        ' so mId becomes 0 and the open still goes on.
        Try
            ' Get company ID from aCompany table
            mCommonConnection.Open()
            ' Create command to find company ID
            Dim cmd As New OleDbCommand
            ' Assign connection
            cmd.Connection = mCommonConnection
            ' Assign the command text
            cmd.CommandText = "SELECT Id FROM aCompany WHERE FileSpec = ?;"
            ' OleDb placeholders are positional, so the "?" name is only a label; AddWithValue
            ' calls must follow the order of the ? marks.
            cmd.Parameters.AddWithValue("?", fileSpec)
            ' Retrieve company ID
            mId = CType(cmd.ExecuteScalar, Integer)
            ' Close connection
            mCommonConnection.Close()

            ' Open company database
            mConnection = New OleDbConnection(CNNString)
            ' CNNString reads mDatabase, which was set at the top of the method.
            mConnection.Open()

            ' Create new command
            mCommand = New OleDbCommand
            ' Assign connection
            mCommand.Connection = mConnection

            ' Get company name
            mName = GetSetting("Identification", "Name", "")

            ' Get em groups, rc groups, datetype...  
            LoadSettings()

            ' Connection is open
            mIsOpen = True
            ' LoadSettings and the name lookup ran first, so cached values are ready by the time
            ' IsOpen reports True.
            Return True

        Catch OleEx As OleDbException When OleEx.Errors(0).Message = "Could not use ''; file already in use."
            ' The filter matches the provider's first error message exactly; only that case shows
            ' a message box, while every other failure returns False silently.
            System.Windows.Forms.MessageBox.Show("This selected company is already in use by another user.", "Company in Use", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

            mIsOpen = False
            Return False
        Catch ex As Exception
            mIsOpen = False
            Return False
        Finally
            ' Closes the common connection when an exception skipped the Close inside the Try;
            ' when it is already closed, nothing happens.
            If mCommonConnection.State = ConnectionState.Open Then
                mCommonConnection.Close()
            End If
        End Try

    End Function

    ' Open company by ID
    Public Function OpenById(ByVal companyId As Integer) As Boolean

        ' Set before the lookup, so Id keeps the requested value even when the open fails.
        mId = companyId

        Try

            ' Get file spec from aCompany table
            mCommonConnection.Open()
            ' Create command to find company ID
            Dim cmd As New OleDbCommand
            ' Assign connection
            cmd.Connection = mCommonConnection
            ' Assign the command text
            cmd.CommandText = "SELECT FileSpec FROM aCompany WHERE Id = " & companyId & ";"
            ' Get company path from the table
            mDatabase = CType(cmd.ExecuteScalar, String)

            ' Close connection
            mCommonConnection.Close()

            ' No aCompany row for the Id gives Nothing here, and the method stops before touching
            ' the company file.
            If mDatabase Is Nothing Then mIsOpen = False : Return False
            ' Unlike OpenFile, the existence check can only happen after the lookup, because the
            ' path comes from the table.
            If File.Exists(mDatabase) = False Then mIsOpen = False : Return False

            ' Same steps as OpenFile from here on: connection, command, name, then LoadSettings.
            mConnection = New OleDbConnection(CNNString)
            mConnection.Open()

            ' Create new command
            mCommand = New OleDbCommand
            ' Assign connection
            mCommand.Connection = mConnection

            ' Get company name
            mName = GetSetting("Identification", "Name", "")

            ' Get em groups, rc groups, datetype...  
            LoadSettings()

            ' Reached only when the lookup, file check, connection and settings load all
            ' succeeded.
            mIsOpen = True
            Return True

        Catch OleEx As OleDbException When OleEx.Errors(0).Message = "Could not use ''; file already in use."
            System.Windows.Forms.MessageBox.Show("This selected company is already in use by another user.", "Company in Use", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

            mIsOpen = False
            Return False
        Catch ex As Exception
            mIsOpen = False
            Return False
        Finally
            If mCommonConnection.State = ConnectionState.Open Then
                mCommonConnection.Close()
            End If
        End Try

    End Function

    ' Get various values associated with the company 
    Private Sub LoadSettings()
        ' Get em groups
        mUseEmGroups = CType(GetSetting("Em Groups", "Use Groups", "0"), Boolean)
        ' The Use Groups string above converts through CType: "0" gives False, any other number
        ' True, "True"/"False" parse, and other text throws, which makes the calling open return
        ' False.
        mEmGroups(0) = GetSetting("Em Groups", "Group 0", "Group A")
        mEmGroups(1) = GetSetting("Em Groups", "Group 1", "Group B")
        mEmGroups(2) = GetSetting("Em Groups", "Group 2", "Group C")
        mEmGroups(3) = GetSetting("Em Groups", "Group 3", "Group D")
        mEmGroups(4) = GetSetting("Em Groups", "Group 4", "Group E")
        mEmGroups(5) = GetSetting("Em Groups", "Group 5", "Group F")
        mEmGroups(6) = GetSetting("Em Groups", "Group 6", "Group G")
        mEmGroups(7) = GetSetting("Em Groups", "Group 7", "Group H")

        ' Get rc groups
        mUseRcGroups = CType(GetSetting("Rc Groups", "Use Groups", "0"), Boolean)
        ' Same layout as the Em groups, read from the "Rc Groups" section.
        mRcGroups(0) = GetSetting("Rc Groups", "Group 0", "Group A")
        mRcGroups(1) = GetSetting("Rc Groups", "Group 1", "Group B")
        mRcGroups(2) = GetSetting("Rc Groups", "Group 2", "Group C")
        mRcGroups(3) = GetSetting("Rc Groups", "Group 3", "Group D")
        mRcGroups(4) = GetSetting("Rc Groups", "Group 4", "Group E")
        mRcGroups(5) = GetSetting("Rc Groups", "Group 5", "Group F")
        mRcGroups(6) = GetSetting("Rc Groups", "Group 6", "Group G")
        mRcGroups(7) = GetSetting("Rc Groups", "Group 7", "Group H")

        ' Get datetype
        mNameFormat = CType(CInt(GetSetting("Settings", "Name Format", CStr(FormatName.LastFirstMidPre))), FormatName)
        ' The Name Format line above stores the enum as a number, with LastFirstMidPre's value as
        ' text for the default; non-numeric text makes CInt throw and fails the open.
        mDateFormat = GetSetting("Settings", "Date Format", "MM/dd/yyyy")

    End Sub

    ' Change the company's name
    Public Sub UpdateCompanyName(ByVal companyName As String, ByVal companyStatus As Status, ByRef cnn As OleDbConnection)

        ' Convert single quote (x'x) to double quote (x''x)
        companyName = companyName.Replace("'", "''")

        ' Opened outside the Try, so a failed Open leaves nothing to close; the caller must pass a
        ' closed connection.
        cnn.Open()

        Try
            Dim cmd As New OleDbCommand
            cmd.Connection = cnn
            ' Apostrophes were doubled above, so a name like A'B is written as A''B inside the
            ' quotes; CType turns the Status enum into its number, and mId comes from the last
            ' open.
            cmd.CommandText = "UPDATE aCompany SET [Name] = '" & companyName & "', Status = " & CType(companyStatus, String) & " WHERE Id =" & mId

            cmd.ExecuteNonQuery()
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try

    End Sub

    ' Set groups
    Public Sub UpdateGroupUsage(ByRef cnn As OleDbConnection, ByVal mode As ProgramMode, ByVal useGroups As Boolean)

        ' Same connection contract as UpdateCompanyName: passed closed, opened here and closed in
        ' Finally.
        cnn.Open()

        Try
            Dim cmd As New OleDbCommand
            cmd.Connection = cnn

            ' A mode other than Em or Rc leaves CommandText empty, so ExecuteNonQuery throws and
            ' the exception reaches the caller after Finally runs.
            Select Case mode
                ' CType on a Boolean gives -1 for True and 0 for False, so useGroups = True writes
                ' -1.
                Case ProgramMode.Em : cmd.CommandText = "UPDATE aCompany SET UseEmGroups = " & CType(useGroups, Int32) & " WHERE Id = " & mId

                Case ProgramMode.Rc : cmd.CommandText = "UPDATE aCompany SET UseRcGroups = " & CType(useGroups, Int32) & " WHERE Id = " & mId

            End Select

            cmd.ExecuteNonQuery()
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try

    End Sub

    ' Get setting from CompanyDb
    Public Function GetSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String

        ' Runs on mConnection, so it needs a successful open; a closed or Nothing connection lands
        ' in the Catch and returns defaultValue.
        Try

            ' Create new command
            Dim cmd As New OleDbCommand
            ' Assign command object's connection
            cmd.Connection = mConnection
            ' Create command
            cmd.CommandText = "SELECT [Value] FROM aCoSetting WHERE [Section] = ? AND [Key] = ?;"
            ' Nothing becomes an empty string, which only matches rows with an empty Section or
            ' Key.
            cmd.Parameters.AddWithValue("?", If(section, ""))
            cmd.Parameters.AddWithValue("?", If(key, ""))
            ' Get return value
            Dim setting As String = CType(cmd.ExecuteScalar, String)

            ' No matching row gives Nothing, so the caller's default is used.
            If setting Is Nothing Then
                Return defaultValue
            ElseIf setting = "" Then
                ' A stored empty string is returned as "", not as the default, so a blank row
                ' overrides the default.
                Return ""
            Else
                Return setting
            End If

        Catch ex As Exception
            ' A NULL Value column fails the String conversion and ends up here, so it also yields
            ' the default.
            Return defaultValue
        End Try

    End Function

    ' Remove a item
    Public Sub DeleteSetting(ByVal section As String, ByVal key As String)
        ' Errors are swallowed and no row count is returned, so a missing row and a failed delete
        ' look the same to the caller.
        Try
            ' Create new command
            Dim cmd As New OleDbCommand
            ' Assign command object's connection
            cmd.Connection = mConnection
            ' Create command
            cmd.CommandText = "DELETE FROM aCoSetting WHERE [Section] = ? AND [Key] = ?;"
            cmd.Parameters.AddWithValue("?", If(section, ""))
            cmd.Parameters.AddWithValue("?", If(key, ""))
            ' Execute
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ' Get Year setting from CompanyDb
    Public Function GetYearSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        ' Same lookup and default rules as GetSetting, against aCoSettingYear.
        Dim cmd As OleDbCommand

        Try
            ' Create new command
            cmd = New OleDbCommand

            ' Assign command object's connection
            cmd.Connection = mConnection

            ' Create command
            cmd.CommandText = "SELECT [Value] FROM aCoSettingYear WHERE [Section] = ? AND [Key] = ?;"
            cmd.Parameters.AddWithValue("?", If(section, ""))
            cmd.Parameters.AddWithValue("?", If(key, ""))

            ' Get return value
            Dim ar_Setting As String = CType(cmd.ExecuteScalar, String)

            ' Missing row gives defaultValue, a stored "" stays "", and errors fall to the Catch.
            If ar_Setting Is Nothing Then
                Return defaultValue
            ElseIf ar_Setting = "" Then
                Return ""
            Else
                Return ar_Setting
            End If

        Catch ex As Exception
            Return defaultValue
        End Try
    End Function

    ' Save setting to CompanyDb
    Public Sub SaveSetting(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        ' Create new command
        Dim cmd As OleDbCommand
        ' Create work variable
        Dim settingId As Integer
        ' Duplicate Value
        Dim newValue As String = settingValue

        ' Check Value For ' character
        If newValue.IndexOf("'") <> -1 Then
            ' Only values containing an apostrophe go through cGen.DblApostrophe; all others are
            ' put into the SQL text unchanged.
            newValue = cGen.DblApostrophe(settingValue)
        End If

        ' Every failure, including a closed connection, is swallowed, so the caller gets no sign
        ' that the save did not happen.
        Try
            ' Create new command
            cmd = New OleDbCommand

            ' Assign command object's connection
            cmd.Connection = mConnection

            ' Create command
            cmd.CommandText = "SELECT Id FROM aCoSetting WHERE [Section] = ? AND [Key] = ?;"
            ' No matching row makes ExecuteScalar return Nothing, which converts to 0, so the test
            ' below relies on real Ids being above 0.
            cmd.Parameters.AddWithValue("?", If(section, ""))
            cmd.Parameters.AddWithValue("?", If(key, ""))

            ' Get return value
            settingId = CType(cmd.ExecuteScalar, Integer)

            ' If item already exists, update it
            If settingId > 0 Then
                ' The UPDATE targets the row by Id and has no placeholders, so the Section/Key
                ' parameters are removed.
                cmd.Parameters.Clear()
                cmd.CommandText = "UPDATE aCoSetting SET [Value] = '" & newValue & "' WHERE Id =" & settingId
                ' If it doesn't, insert new row into table
            Else
                ' The INSERT reuses the two parameters still attached from the lookup. For
                ' example, SaveSetting("Settings", "Date Format", "dd/MM/yyyy") with no row fills
                ' ? with Settings and Date Format, in that order.
                cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES (?, ?, '" & newValue & "')"
            End If

            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
    End Sub

    ' Save setting Year To CompanyDb
    Public Sub SaveYearSetting(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        ' Create new command
        Dim cmd As OleDbCommand
        ' Create work variable
        Dim settingId As Integer
        ' Duplicate Value
        Dim newValue As String = settingValue

        ' Check Value For ' character
        If newValue.IndexOf("'") <> -1 Then
            ' Same upsert as SaveSetting on aCoSettingYear, but without a Try, so any database
            ' error goes to the caller.
            newValue = cGen.DblApostrophe(settingValue)
        End If

        ' Create new command
        cmd = New OleDbCommand

        ' Assign command object's connection
        cmd.Connection = mConnection

        ' Create command
        cmd.CommandText = "SELECT Id FROM aCoSettingYear WHERE [Section] = ? AND [Key] = ?;"
        cmd.Parameters.AddWithValue("?", If(section, ""))
        cmd.Parameters.AddWithValue("?", If(key, ""))

        ' Get return value
        settingId = CType(cmd.ExecuteScalar, Integer)

        ' If item already exists, update it
        If settingId > 0 Then
            ' Cleared for the same reason as in SaveSetting: the UPDATE matches by Id only.
            cmd.Parameters.Clear()
            cmd.CommandText = "UPDATE aCoSettingYear SET [Value] = '" & newValue & "' WHERE Id =" & settingId
            ' If it doesn't, insert new row into table
        Else
            ' Section and Key still come from the lookup's parameters.
            cmd.CommandText = "INSERT INTO aCoSettingYear ([Section], [Key], [Value]) VALUES (?, ?, '" & newValue & "')"
        End If

        ' Runs either the UPDATE or the INSERT chosen above.
        cmd.ExecuteNonQuery()
    End Sub

    ' Get memo from CompanyDb
    Public Function GetMemo(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        ' Same read rules as GetSetting, against aCoMemo.
        Dim cmd As OleDbCommand
        Try
            ' Create new command
            cmd = New OleDbCommand
            ' Assign command object's connection
            cmd.Connection = mConnection
            ' Create command
            cmd.CommandText = "SELECT [Value] FROM aCoMemo WHERE [Section] = ? AND [Key] = ?;"
            cmd.Parameters.AddWithValue("?", If(section, ""))
            cmd.Parameters.AddWithValue("?", If(key, ""))
            ' Get return value
            Dim ar_Setting As String = CType(cmd.ExecuteScalar, String)
            ' Missing row gives the default, a stored "" stays "", and a NULL or error falls to
            ' the Catch.
            If ar_Setting Is Nothing Then
                Return defaultValue
            ElseIf ar_Setting = "" Then
                Return ""
            Else
                Return ar_Setting
            End If
        Catch ex As Exception
            Return defaultValue
        End Try
    End Function

    ' Get memoYear from CompanyDb
    Public Function GetYearMemo(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        ' Same read rules as GetSetting, against aCoMemoYear.
        Dim cmd As OleDbCommand
        Try
            ' Create new command
            cmd = New OleDbCommand
            ' Assign command object's connection
            cmd.Connection = mConnection
            ' Create command
            cmd.CommandText = "SELECT [Value] FROM aCoMemoYear WHERE [Section] = ? AND [Key] = ?;"
            cmd.Parameters.AddWithValue("?", If(section, ""))
            cmd.Parameters.AddWithValue("?", If(key, ""))
            ' Get return value
            Dim ar_Setting As String = CType(cmd.ExecuteScalar, String)
            ' Missing row gives the default, a stored "" stays "".
            If ar_Setting Is Nothing Then
                Return defaultValue
            ElseIf ar_Setting = "" Then
                Return ""
            Else
                Return ar_Setting
            End If
        Catch ex As Exception
            Return defaultValue
        End Try
    End Function

    ' Save memo to CompanyDb
    Public Sub SaveMemo(ByVal section As String, ByVal key As String, ByVal memoValue As String)
        ' Create new command
        Dim cmd As OleDbCommand
        ' Create work variable
        Dim memoId As Integer
        ' Duplicate Value
        Dim newValue As String = memoValue

        ' Check Value For ' character
        If newValue.IndexOf("'") <> -1 Then
            ' Memo upsert, with the same id-or-insert logic as SaveSetting, but errors are not
            ' caught here.
            newValue = cGen.DblApostrophe(memoValue)
        End If

        ' Create new command
        cmd = New OleDbCommand

        ' Assign command object's connection
        cmd.Connection = mConnection

        ' Create command
        cmd.CommandText = "SELECT Id FROM aCoMemo WHERE [Section] = ? AND [Key] = ?;"
        cmd.Parameters.AddWithValue("?", If(section, ""))
        cmd.Parameters.AddWithValue("?", If(key, ""))

        ' Get return value
        memoId = CType(cmd.ExecuteScalar, Integer)

        ' If item already exists, update it
        If memoId > 0 Then
            ' The UPDATE matches by Id, so the lookup parameters are dropped.
            cmd.Parameters.Clear()
            cmd.CommandText = "UPDATE aCoMemo SET [Value] = '" & newValue & "' WHERE Id =" & memoId
            ' If it doesn't, insert new row into table
        Else
            ' The INSERT keeps the lookup's Section and Key parameters for its two ? marks.
            cmd.CommandText = "INSERT INTO aCoMemo ([Section], [Key], [Value]) VALUES (?, ?, '" & newValue & "')"
        End If

        ' Exceptions from either statement go straight to the caller.
        cmd.ExecuteNonQuery()
    End Sub

    ' Save memoYear to CompanyDb
    Public Sub SaveYearMemo(ByVal section As String, ByVal key As String, ByVal memoValue As String)
        ' Create new command
        Dim cmd As OleDbCommand

        ' Create work variable
        Dim memoId As Integer

        ' Duplicate Value
        Dim newValue As String = memoValue

        ' Check Value For ' character
        If newValue.IndexOf("'") <> -1 Then
            ' Same upsert on aCoMemoYear, also with no Try.
            newValue = cGen.DblApostrophe(memoValue)
        End If

        ' Create new command
        cmd = New OleDbCommand

        ' Assign command object's connection
        cmd.Connection = mConnection

        ' Create command
        cmd.CommandText = "SELECT Id FROM aCoMemoYear WHERE [Section] = ? AND [Key] = ?;"
        cmd.Parameters.AddWithValue("?", If(section, ""))
        cmd.Parameters.AddWithValue("?", If(key, ""))

        ' Get return value
        memoId = CType(cmd.ExecuteScalar, Integer)

        ' If item already exists, update it
        If memoId > 0 Then
            ' Parameters are cleared for the Id-only UPDATE.
            cmd.Parameters.Clear()
            cmd.CommandText = "UPDATE aCoMemoYear SET [Value] = '" & newValue & "' WHERE Id =" & memoId
            ' If it doesn't, insert new row into table
        Else
            ' The INSERT reuses the Section and Key parameters in order.
            cmd.CommandText = "INSERT INTO aCoMemoYear ([Section], [Key], [Value]) VALUES (?, ?, '" & newValue & "')"
        End If

        ' Exceptions from either statement go straight to the caller.
        cmd.ExecuteNonQuery()

    End Sub

    ' set the supplied state works for computer requirement, states do not automatically 
    ' obtain the necessary payroll tax information in payroll programs
    Public Function AddState(ByVal abbreviation As String) As Boolean
        ' The state record is saved before the tax rows are added.
        Dim state As New N09S.clsCoState()


        state.Status = Status.Active
        state.Abbreviation = abbreviation
        state.Save()

        ' Passes this company's open connection, so AddState needs a successful open first.
        cDbCompany.AddStateTaxes(mConnection, abbreviation)
        ' Returns True whenever both calls above finish; their failures come out as exceptions,
        ' not as False.
        Return True

    End Function

    ' Disconnect and set class Boolean to closed
    Public Sub Close(Optional ByVal closeAll As Boolean = False)

        ' The Nothing check lets Close run before any open; the connection is closed but kept, and
        ' a later open replaces it.
        If Not IsNothing(mConnection) Then

            If mConnection.State = ConnectionState.Open Then mConnection.Close()

        End If

        ' The common connection is not touched here; it is already closed after each open.
        mIsOpen = False

    End Sub

#End Region

#Region " Shared Functions and Subroutines"

    ' Get company name
    Public Shared Function ReadCompanyName(ByVal fileSpec As String) As String
        Dim cmd As OleDbCommand
        Dim cnn As OleDbConnection = Nothing

        Try
            ' Uses its own connection to the given file, independent of any instance; Dispose in
            ' Finally closes it.
            cnn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fileSpec)
            cnn.Open()
            Dim sql As String = "SELECT [Value] FROM aCoSetting WHERE [Section] = 'Identification' AND [Key] = 'Name';"

            cmd = New OleDbCommand(sql, cnn)
            ' A missing Name row returns Nothing, while any error returns "".
            Dim companyName As String = CType(cmd.ExecuteScalar, String)
            Return companyName
        Catch ex As Exception
            Return ""
        Finally
            If cnn IsNot Nothing Then cnn.Dispose()
        End Try

    End Function

    ' Get company name
    Public Shared Function GetCompanyName(ByVal companyId As Integer, ByVal cnn As OleDbConnection) As String

        Dim cmd As OleDbCommand

        Try
            ' Opened inside the Try, so an already-open connection makes Open throw and the method
            ' return ""; Finally then closes that connection.
            cnn.Open()
            ' The result comes from the aCompany list, not from the company file as in
            ' ReadCompanyName.
            Dim sql As String = "SELECT Name FROM aCompany WHERE Id = " & companyId

            cmd = New OleDbCommand(sql, cnn)
            Dim companyName As String = CType(cmd.ExecuteScalar, String)
            Return companyName
        Catch ex As Exception
            Return ""
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try

    End Function

    ' identifies company guid exist in the database file
    Public Shared Function ReadGuid(ByVal fileSpec As String, Optional ByVal checkLock As Boolean = False) As String
        Dim cmd As New OleDbCommand

        Try
            ' Opens the company file directly, as ReadCompanyName does.
            cmd.Connection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fileSpec)
            cmd.Connection.Open()

            cmd.CommandText = "SELECT [Value] FROM aCoSetting WHERE [Section] = 'Identification' AND [Key] = 'GUID';"
            Dim guid As String = CType(cmd.ExecuteScalar, String)

            If checkLock Then
                cmd.CommandText = "SELECT [Value] FROM aCoSetting WHERE [Section] = 'Identification' AND [Key] = 'Lock Option';"
                ' When checkLock is set, any Lock Option other than 3, including a missing row
                ' that converts to 0, replaces the result with "UNLOCKED"; non-numeric text throws
                ' and gives "".
                If CType(cmd.ExecuteScalar, Integer) <> 3 Then guid = "UNLOCKED"
            End If

            Return guid

        Catch ex As Exception
            Return ""
        Finally
            ' The connection is created inside the Try, so it may still be Nothing if creating it
            ' failed.
            If cmd.Connection IsNot Nothing Then cmd.Connection.Dispose()
        End Try
    End Function

    ' identifies company remote guid exist in the database file, 
    Public Shared Function ReadRemoteGuid(ByVal fileSpec As String) As String
        Dim cmd As New OleDbCommand

        Try
            ' Same pattern as ReadGuid, without the lock check; a missing row returns Nothing, an
            ' error returns "".
            cmd.Connection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fileSpec)
            cmd.Connection.Open()

            cmd.CommandText = "SELECT [Value] FROM aCoSetting WHERE [Section] = 'Identification' AND [Key] = 'Remote GUID';"
            Dim remoteGuid As String = CType(cmd.ExecuteScalar, String)

            Return remoteGuid

        Catch ex As Exception
            Return ""
        Finally
            If cmd.Connection IsNot Nothing Then cmd.Connection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Removes the aCompany entry by path only; the company file itself is not touched.
    ''' </summary>
    Public Shared Sub DeleteCompany(ByVal fileSpec As String, ByVal cnn As OleDb.OleDbConnection)

        Dim cmd As OleDbCommand

        Try
            ' Apostrophes are doubled because the path is put inside quotes in the SQL.
            Dim safeFileSpec As String = fileSpec.Replace("'", "''")

            cnn.Open()
            cmd = New OleDbCommand
            cmd.Connection = cnn

            cmd.CommandText = "DELETE FROM aCompany WHERE FileSpec = '" & safeFileSpec & "'"
            cmd.ExecuteNonQuery()

        Catch ex As OleDbException
            ' Only OleDbException is caught and shown; other exception types reach the caller
            ' after Finally closes the connection.
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Upserts the aCompany entry in three ways. Name and path both matching does nothing; the path
    ''' matching under another name renames that row; no row for the path inserts one. For example,
    ''' renaming a company whose path is already listed takes the UPDATE branch.
    ''' </summary>
    Public Shared Sub SaveCompany(ByVal companyName As String, ByVal fileSpec As String, ByVal listPosition As Integer, ByVal coGuid As String, ByVal cnn As OleDbConnection)

        ' Open the company database
        cnn.Open()

        Try

            ' Create new command
            Dim cmd As New OleDbCommand
            ' Assign connection
            cmd.Connection = cnn

            ' Convert single quote (x'x) to double quote (x''x)
            Dim safeName As String = companyName.Replace("'", "''")
            ' Both strings are put inside quoted SQL, so each apostrophe is doubled.
            Dim safeFileSpec As String = fileSpec.Replace("'", "''")

            ' Create command
            cmd.CommandText = "SELECT Id FROM aCompany WHERE Name = '" & safeName & "' AND FileSpec = '" & safeFileSpec & "'"
            ' Get result
            Dim companyId As Integer = CType(cmd.ExecuteScalar, Integer)

            ' If company doesn't exist
            If companyId = 0 Then
                ' Create command
                cmd.CommandText = "SELECT Id FROM aCompany WHERE FileSpec = '" & safeFileSpec & "'"
                ' Get result
                companyId = CType(cmd.ExecuteScalar, Integer)

                ' If company no longer exists, insert company
                If companyId = 0 Then
                    ' Create insertion
                    cmd.CommandText = "INSERT INTO aCompany (ListPosition, Status, Name, UseEmGroups, UseRcGroups, " _
                    & "IdDDOriginator, DDInclude, MMInclude, FileSpec, OldFileSpec, AddedThisYear, EFTPSIdRegistration, EFTPSInclude, CoGUID) VALUES (" & listPosition.ToString & ", " _
                    & CType(Status.Active, String) & ", '" & safeName & "', 0, 0, 0, 1, 1, '" & safeFileSpec _
                    & "','',1,0,1,?);"
                    ' Only CoGUID goes in as a parameter, with Nothing turned into ""; the other
                    ' columns get the fixed literals above.
                    cmd.Parameters.AddWithValue("?", If(coGuid, ""))

                    ' Execute command
                    cmd.ExecuteNonQuery()

                Else
                    ' Create command
                    cmd.CommandText = "UPDATE aCompany SET Name = '" & safeName & "' WHERE FileSpec = '" & safeFileSpec & "'"
                    ' Updates every aCompany row with this path.
                    cmd.ExecuteNonQuery()
                End If

            End If

        Finally
            ' Close the database
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try

    End Sub

#End Region

#Region " Properties "
#Region "Identification"

    ' Get company Id
    Public ReadOnly Property Id() As Integer
        Get
            ' 0 before any open, and also after OpenFile on a path that aCompany does not list.
            Id = mId
        End Get
    End Property

    ''' <summary>
    ''' Path of the last open attempt, set even when that attempt failed.
    ''' </summary>
    Public ReadOnly Property Database() As String
        Get
            Database = mDatabase
        End Get
    End Property

    ' Check if open
    Public ReadOnly Property IsOpen() As Boolean
        Get
            ' Reflects the last open or Close.
            IsOpen = mIsOpen
        End Get
    End Property

    ' Get company Name
    Public Property Name() As String
        Get
            ' The setter changes only the cached value; OpenFile and OpenById overwrite it from
            ' the Identification/Name setting.
            Name = mName
        End Get
        Set(ByVal value As String)
            mName = value
        End Set
    End Property

#End Region

#Region " Company address, phone, fax, etc. "
    ' Get company address fields
    Public ReadOnly Property Address() As cAddress
        Get
            ' Each read runs eight GetSetting queries and returns a new object; absent keys give
            ' "".
            mAddress = New cAddress
            mAddress.Street1 = GetSetting("Address", "Street1", "")
            mAddress.Street2 = GetSetting("Address", "Street2", "")
            mAddress.City = GetSetting("Address", "City", "")
            mAddress.State = GetSetting("Address", "State", "")
            mAddress.PostalCode = GetSetting("Address", "Postal Code", "")
            ' Converted with the same CType rules as the Use Groups flags.
            mAddress.IncludeCountry = CType(GetSetting("Address", "Include Country", "0"), Boolean)
            mAddress.Country = GetSetting("Address", "Country", "")
            mAddress.Province = GetSetting("Address", "Province", "")
            Return mAddress
        End Get
    End Property

#End Region

#Region " Permanent Class Properties "

    Public ReadOnly Property CNNString() As String
        Get
            ' Built from mDatabase each time it is read, so it follows the latest path set by an
            ' open.
            CNNString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & mDatabase
        End Get
    End Property

    ''' <summary>
    ''' Nothing until the first open, and still set but closed after Close.
    ''' </summary>
    Public ReadOnly Property Connection() As OleDb.OleDbConnection
        Get
            Connection = mConnection
        End Get
    End Property

    ''' <summary>
    ''' Bound to mConnection at open time.
    ''' </summary>
    Public ReadOnly Property Command() As OleDb.OleDbCommand
        Get
            Command = mCommand
        End Get
    End Property

#End Region

#Region " Settings Properties "
#Region " Em Groups "

    ''' <summary>
    ''' The setter changes only the cached flag; UpdateGroupUsage writes aCompany and SaveSetting
    ''' writes the company file.
    ''' </summary>
    Public Property UseEmGroups() As Boolean
        Get
            UseEmGroups = mUseEmGroups
        End Get
        Set(ByVal value As Boolean)
            mUseEmGroups = value
        End Set
    End Property

    ''' <summary>
    ''' As the Default property, obj(i) reads this; valid indexes are 0 to 7, and anything else
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Default Public Property EmGroup(ByVal index As Integer) As String
        Get
            EmGroup = mEmGroups(index)
        End Get
        Set(ByVal value As String)
            mEmGroups(index) = value
        End Set
    End Property

#End Region

#Region " Rc Groups "

    ''' <summary>
    ''' Cached only; nothing here writes it back.
    ''' </summary>
    Public Property UseRcGroups() As Boolean
        Get
            UseRcGroups = mUseRcGroups
        End Get
        Set(ByVal value As Boolean)
            mUseRcGroups = value
        End Set
    End Property

    ''' <summary>
    ''' Methods rather than a second indexed property, since a class can have only one Default
    ''' property; the valid range is also 0 to 7.
    ''' </summary>
    Public Function GetRcGroupName(ByVal index As Integer) As String
        GetRcGroupName = mRcGroups(index)
    End Function

    Public Sub SetRcGroupName(ByVal index As Integer, ByVal value As String)
        mRcGroups(index) = value
    End Sub

#End Region

#Region " Name And Date Formats "

    ' Get date format type
    Public Property DateFormat() As String
        Get
            ' Cached from LoadSettings; the setter does not persist.
            DateFormat = mDateFormat
        End Get
        Set(ByVal value As String)
            mDateFormat = value
        End Set
    End Property

    ' Get name format type
    Public Property NameFormat() As FormatName
        Get
            ' Cached from LoadSettings; the setter does not persist.
            NameFormat = mNameFormat
        End Get
        Set(ByVal value As FormatName)
            mNameFormat = value
        End Set
    End Property

#End Region
#End Region
#End Region

    ' The name IncomeList gives GetSetting.
    Public Function ReadPreference(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        ' Same missing-row, empty-string and error rules as GetSetting.
        Return GetSetting(section, key, defaultValue)
    End Function

End Class
End Namespace
