' Opens one company's Jet database and holds its connection, name and open flag for the rest of
' the program. Each Open overload uses a different key (Id, file path, name or GUID) to look up
' the company's FileSpec in aCompany over the common connection mo_CmnCNN. It then checks that the
' file exists, connects through CNNString and reads the company name from aCoSetting. The common
' connection is opened only for that lookup and is closed again in Finally. GetSetting,
' SaveSetting and Connection all use mo_Connection, so an Open must succeed before they are
' called.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports PrivaDex.RenbeTix.Support
Friend Class clsCo

    Private mb_IsOpen As Boolean = False
    Private mi_Id As Integer
    Private ms_Name As String

    Private mo_Connection As OleDbConnection

    Private ms_Database As String
    Private mo_CmnCNN As OleDbConnection

    Public Sub New()

        MyBase.New()

        mb_IsOpen = False

    End Sub

    ''' <summary>
    ''' Open needs this common connection. An instance built with the parameterless constructor has
    ''' none, so its Open calls fail.
    ''' </summary>
    Public Sub New(ByVal ao_CmnCNN As OleDbConnection)

        MyBase.New()

        mb_IsOpen = False

        mo_CmnCNN = ao_CmnCNN

    End Sub

    Public Sub Open(ByVal ai_Id As Integer)

        mi_Id = ai_Id

        Try
            mo_CmnCNN.Open()

            Dim lo_Comm As New OleDbCommand
            lo_Comm.Connection = mo_CmnCNN

            ' ExecuteScalar gives Nothing when no aCompany row has this Id, and the check below
            ' turns that into a "No record found" exception.
            lo_Comm.CommandText = "SELECT FileSpec FROM aCompany WHERE Id = " + ai_Id.ToString & ";"
            ms_Database = CType(lo_Comm.ExecuteScalar(), String)
            mo_CmnCNN.Close()

            If ms_Database Is Nothing Then
                Throw New CompanyCouldNotBeOpenedException("No record found for Id number: " & ai_Id.ToString)
            End If
            If Not File.Exists(ms_Database) Then
                Throw New CompanyCouldNotBeOpenedException("'" & ms_Database & "' not found")
            End If

            ' CNNString reads ms_Database, so the connection string is built only after the path
            ' has been found and checked.
            mo_Connection = New OleDbConnection(CNNString)
            mo_Connection.Open()
            ms_Name = Me.GetSetting("Identification", "Name")
            mb_IsOpen = True

        Catch eA As OleDbException When eA.Errors(0).Message = "Could not use ''; file already in use."

            mb_IsOpen = False

        Catch eB As CompanyCouldNotBeOpenedException

            Throw New CompanyCouldNotBeOpenedException("Company number " & ai_Id.ToString & " could not be opened", eB)

        Catch

            Throw New CompanyCouldNotBeOpenedException("Company number " & ai_Id.ToString & " could not be opened")

        Finally

            If mo_CmnCNN IsNot Nothing AndAlso mo_CmnCNN.State = ConnectionState.Open Then
                mo_CmnCNN.Close()
            End If

        End Try

    End Sub

    Friend Sub Open(ByVal as_DataBase As String)

        ' This method is used to override the default "database domain" concept and uses
        '   a given database.

        Dim ls_FilePath As String = System.IO.Path.GetDirectoryName(as_DataBase)
        ' Keeps the directory and base name but forces the .D09 extension, so "C:\Data\Co1.xyz"
        ' becomes "C:\Data\Co1.D09".
        ms_Database = ls_FilePath & "\" & System.IO.Path.GetFileNameWithoutExtension(as_DataBase) & ".D09"

        ' This check runs before the Try, so a missing file throws its own message without being
        ' wrapped.
        If File.Exists(ms_Database) = False Then
            Throw New CompanyCouldNotBeOpenedException("'" & ms_Database & "' not found")
        End If

        Try

            mo_CmnCNN.Open()

            Dim lo_Comm As New OleDbCommand

            lo_Comm.Connection = mo_CmnCNN

            lo_Comm.CommandText = "SELECT Id FROM aCompany WHERE FileSpec = ?;"
            lo_Comm.Parameters.AddWithValue("@FileSpec", ms_Database)
            ' When no aCompany row has this FileSpec, CType turns Nothing into 0, and the company
            ' still opens with mi_Id equal to 0.
            mi_Id = CType(lo_Comm.ExecuteScalar(), Integer)

            mo_CmnCNN.Close()

            mo_Connection = New OleDbConnection(CNNString)

            mo_Connection.Open()

            ms_Name = Me.GetSetting("Identification", "Name")

            mb_IsOpen = True

        Catch eA As OleDbException When eA.Errors(0).Message = "Could not use ''; file already in use."

            mb_IsOpen = False

        Catch

            Throw New CompanyCouldNotBeOpenedException("'" + ms_Database + "' could not be opened")

        Finally

            If mo_CmnCNN.State = ConnectionState.Open Then
                mo_CmnCNN.Close()
            End If

        End Try

    End Sub

    Public Sub Open(ByVal as_Name As String, ByVal ab_ExactOption As Boolean)

        Try

            mo_CmnCNN.Open()
            Dim lo_Comm As New OleDbCommand

            lo_Comm.Connection = mo_CmnCNN

            ' An exact search compares the whole name. Otherwise the name is wrapped in %
            ' wildcards, so "ab" matches "Cabinet", and a Nothing name becomes "%%", which matches
            ' every row.
            If (ab_ExactOption = True) Then
                lo_Comm.CommandText _
                    = "SELECT Id FROM aCompany WHERE Name = ?;"
                lo_Comm.Parameters.AddWithValue("@Name", If(as_Name, ""))
            Else
                lo_Comm.CommandText _
                    = "SELECT Id FROM aCompany WHERE Name LIKE ?;"
                lo_Comm.Parameters.AddWithValue("@Name", "%" & as_Name & "%")
            End If

            ' If several rows match, the Id comes from the first row returned. If none match, it
            ' becomes 0 and the FileSpec lookup below fails with "Company name not found".
            mi_Id = CType(lo_Comm.ExecuteScalar, Integer)

            ' The FileSpec query puts the Id inline and has no placeholders, so the name parameter
            ' is removed before it runs.
            lo_Comm.Parameters.Clear()
            lo_Comm.CommandText = "SELECT FileSpec FROM aCompany WHERE Id = " + mi_Id.ToString & ";"
            ms_Database = CType(lo_Comm.ExecuteScalar(), String)
            mo_CmnCNN.Close()

            If ms_Database Is Nothing Then
                Throw New CompanyCouldNotBeOpenedException("Company name not found: " & as_Name)
            End If
            If Not File.Exists(ms_Database) Then
                Throw New CompanyCouldNotBeOpenedException("'" & ms_Database & "' not found")
            End If

            mo_Connection = New OleDbConnection(CNNString)
            mo_Connection.Open()

            ms_Name = Me.GetSetting("Identification", "Name")

            mb_IsOpen = True

        Catch eA As OleDbException When eA.Errors(0).Message = "Could not use ''; file already in use."

            mb_IsOpen = False

        Catch eB As CompanyCouldNotBeOpenedException

            Throw New CompanyCouldNotBeOpenedException("Company named: " + as_Name + " could not be opened", eB)

        Catch

            Throw New CompanyCouldNotBeOpenedException("Company named: " + as_Name + " could not be opened")

        Finally

            If mo_CmnCNN IsNot Nothing AndAlso mo_CmnCNN.State = ConnectionState.Open Then
                mo_CmnCNN.Close()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Dummy is never read. It only gives this overload a signature distinct from Open(String).
    ''' </summary>
    Public Sub Open(ByVal as_CoGUID As String, ByVal Dummy As Int32)

        Try

            mo_CmnCNN.Open()

            Dim lo_Comm As New OleDbCommand
            Dim lo_DataReader As OleDbDataReader

            lo_Comm.Connection = mo_CmnCNN

            lo_Comm.CommandText = "SELECT Id, FileSpec FROM aCompany WHERE CoGUID = ?;"
            lo_Comm.Parameters.AddWithValue("@CoGUID", If(as_CoGUID, ""))
            lo_DataReader = lo_Comm.ExecuteReader()

            ' Only the first matching row is read. With no rows, ms_Database keeps its earlier
            ' value, which is Nothing on a fresh instance and leads to the "No record found"
            ' exception.
            If lo_DataReader.HasRows Then
                lo_DataReader.Read()
                mi_Id = lo_DataReader("Id")
                ms_Database = lo_DataReader("FileSpec")
            End If
            mo_CmnCNN.Close()

            If ms_Database Is Nothing Then
                Throw New CompanyCouldNotBeOpenedException("No record found for GUID: " & as_CoGUID)
            End If
            If Not File.Exists(ms_Database) Then
                Throw New CompanyCouldNotBeOpenedException("'" & ms_Database & "' not found")
            End If

            mo_Connection = New OleDbConnection(CNNString)
            mo_Connection.Open()

            ms_Name = Me.GetSetting("Identification", "Name")

            mb_IsOpen = True

        Catch eA As OleDbException When eA.Errors(0).Message = "Could not use ''; file already in use."

            mb_IsOpen = False

        Catch eB As CompanyCouldNotBeOpenedException

            Throw New CompanyCouldNotBeOpenedException("Company with GUID " & as_CoGUID & " could not be opened", eB)

        Catch eC As Exception

            ' The original exception is folded into the message text rather than attached as an
            ' inner exception.
            Throw New CompanyCouldNotBeOpenedException("Company with GUID " & as_CoGUID & " could not be opened. " & eC.ToString)

        Finally

            If mo_CmnCNN IsNot Nothing AndAlso mo_CmnCNN.State = ConnectionState.Open Then
                mo_CmnCNN.Close()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Looks up one value by section and key in the open company database. A missing row, or any
    ''' failure such as no open connection, returns as_DefaultValue. A stored empty string comes
    ''' back as "" rather than as the default.
    ''' </summary>
    Friend Function GetSetting(ByVal as_Section As String, _
                               ByVal as_Key As String, _
                      Optional ByVal as_DefaultValue As String = "") As String

        Try


            Dim lo_Comm As New OleDbCommand
            Dim ls_RetVal As String

            lo_Comm.Connection = mo_Connection
            lo_Comm.CommandText _
                = "SELECT [Value] FROM aCoSetting WHERE [Section] = ? AND [Key] = ?;"
            lo_Comm.Parameters.AddWithValue("@Section", If(as_Section, ""))
            lo_Comm.Parameters.AddWithValue("@Key", If(as_Key, ""))

            ls_RetVal = CType(lo_Comm.ExecuteScalar, String)

            If ls_RetVal Is Nothing Then
                GetSetting = as_DefaultValue
            ElseIf ls_RetVal = "" Then
                GetSetting = ""
            Else
                GetSetting = ls_RetVal
            End If

        Catch eA As Exception

            GetSetting = as_DefaultValue

        End Try

    End Function

    ''' <summary>
    ''' Updates the row when one exists for the section and key, and inserts one otherwise. Database
    ''' errors are not caught here and reach the caller.
    ''' </summary>
    Friend Sub SaveSetting(ByVal as_Section As String, _
                             ByVal as_Key As String, _
                             ByVal as_Value As String)

        Dim lo_Comm As OleDbCommand
        Dim li_Id As Integer
        Dim ls_Value As String

        ls_Value = as_Value

        lo_Comm = New OleDbCommand

        lo_Comm.Connection = mo_Connection

        lo_Comm.CommandText _
            = "SELECT Id FROM aCoSetting WHERE [Section] = ? AND [Key] = ?;"
        lo_Comm.Parameters.AddWithValue("@Section", If(as_Section, ""))
        lo_Comm.Parameters.AddWithValue("@Key", If(as_Key, ""))

        ' No matching row gives Nothing, which CType turns into 0, so any Id that is not positive
        ' leads to an INSERT.
        li_Id = CType(lo_Comm.ExecuteScalar, Integer)

        lo_Comm.Parameters.Clear()

        If li_Id > 0 Then
            lo_Comm.CommandText = "UPDATE aCoSetting SET [Value] = ? WHERE Id =" + li_Id.ToString()
            lo_Comm.Parameters.AddWithValue("@Value", If(ls_Value, ""))
        Else
            lo_Comm.CommandText _
                = "INSERT INTO aCoSetting ([Section], [Key], [Value]) " _
                 + "VALUES (?, ?, ?)"
            lo_Comm.Parameters.AddWithValue("@Section", If(as_Section, ""))
            lo_Comm.Parameters.AddWithValue("@Key", If(as_Key, ""))
            lo_Comm.Parameters.AddWithValue("@Value", If(ls_Value, ""))

        End If

        lo_Comm.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Safe to call when nothing was opened. The flag is reset either way, but Name keeps its last
    ''' value.
    ''' </summary>
    Friend Sub Close()

        If Not IsNothing(mo_Connection) AndAlso _
           mo_Connection.State = ConnectionState.Open Then

            mo_Connection.Close()

        End If

        mb_IsOpen = False

    End Sub

    ''' <summary>
    ''' Only meaningful after an Open overload has set ms_Database, since before that the Data
    ''' Source is blank.
    ''' </summary>
    Friend ReadOnly Property CNNString() As String

        Get

            CNNString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ms_Database

        End Get

    End Property

    Friend ReadOnly Property IsOpen() As Boolean

        Get

            IsOpen = mb_IsOpen

        End Get

    End Property

    Friend ReadOnly Property Name() As String

        Get

            Name = ms_Name

        End Get

    End Property

    Friend ReadOnly Property Connection() As OleDbConnection

        Get

            Connection = mo_Connection

        End Get

    End Property


End Class
