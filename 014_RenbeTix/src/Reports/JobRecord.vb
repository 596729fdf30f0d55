' JobRecord maps one row of a job lookup table to an object, with the table (aDp, aJ1, aJ2 or aJ3)
' chosen from the JobType. One constructor builds a blank record with Id 0. The other loads an
' existing row by Id. Save then inserts when Id is 0, reading back the generated Id, and updates
' the row otherwise. Delete removes the row and turns a database error into a False result. The
' shared functions read single columns or a rate without building an object, and every method runs
' its commands on AppState.Company.Connection without opening or closing it.
Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace Reports

    Friend Class JobRecord

#Region "Attributes"

        ''' <summary>
        ''' Id 0 marks a record that has not been stored yet, and Save and the property setter both
        ''' depend on that meaning.
        ''' </summary>
        Private mi_Id As Integer
        Private mi_SId As Integer
        Private me_Status As cEnum.Status
        Private me_RecordType As cEnum.RecordType
        Private me_JobType As cEnum.JobType
        Private ms_Title As String
        Private ms_Abbreviation As String
        Private mi_ListPosition As Integer
        ''' <summary>
        ''' Stored in the database only for DP records; for other job types it keeps the value from
        ''' construction, which is Nothing after loading.
        ''' </summary>
        Private ms_DpGUID As String

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Builds an unsaved record, so the first Save inserts a row; a fresh GUID is made here so
        ''' a new DP record has a DpGUID to write.
        ''' </summary>
        Public Sub New(ByVal ae_JobType As cEnum.JobType)
            Me.mi_Id = 0
            Me.mi_SId = 0
            Me.me_Status = cEnum.Status.Active
            Me.me_RecordType = cEnum.RecordType.Normal
            Me.me_JobType = ae_JobType
            Me.ms_Title = ""
            Me.ms_Abbreviation = ""
            Me.mi_ListPosition = 0
            Me.ms_DpGUID = System.Guid.NewGuid.ToString
        End Sub

        ''' <summary>
        ''' Loads one row from the table for the job type; any type not listed falls back to aDp,
        ''' unlike Save and Delete, which have no fallback.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer, ByVal ae_JobType As cEnum.JobType)
            Dim cmd As OleDbCommand
            Dim dr As OleDbDataReader

            Dim strTableName As String = ""
            Select Case ae_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3"
                Case Else
                    strTableName = "aDp"
            End Select

            cmd = New OleDbCommand
            cmd.Connection = AppState.Company.Connection
            ' ai_Id is an Integer, so it enters the SQL as a plain number, for example "SELECT *
            ' FROM aJ1 WHERE Id = 12".
            cmd.CommandText = "SELECT * FROM " & strTableName & " WHERE Id = " & ai_Id

            dr = cmd.ExecuteReader

            ' The Finally closes the reader even when a column conversion throws, so the shared
            ' connection is free for the next command.
            Try
                dr.Read()
                ' The Id comes from the argument rather than the row, and the row is assumed to
                ' exist once Read has run.
                Me.mi_Id = ai_Id
                Me.mi_SId = dr.Item("SId")
                Me.me_JobType = ae_JobType
                ' Status and RecordType are stored as numbers and converted implicitly into the
                ' enum types here.
                Me.me_Status = dr.Item("Status")
                Me.me_RecordType = dr.Item("RecordType")
                Me.ms_Title = dr.Item("Title")
                Me.ms_Abbreviation = dr.Item("Abbreviation")
                Me.mi_ListPosition = dr.Item("ListPosition")

                If ae_JobType = cEnum.JobType.DP Then
                    Me.ms_DpGUID = dr.Item("DpGUID")
                End If

            Finally
                dr.Close()
            End Try
        End Sub

#End Region

#Region "Saving"

        ''' <summary>
        ''' Writes the fields back to the job type's table, using a data adapter whose INSERT or
        ''' UPDATE is generated by the command builder.
        ''' </summary>
        Public Sub Save()
            Dim strTableName As String = ""
            Select Case Me.me_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3"
            End Select

            Dim cmd As New OleDbCommand
            cmd.Connection = AppState.Company.Connection
            ' The select gives the command builder the table's columns and key; with Id 0 it
            ' returns no rows but still fills the DataTable's schema, so NewRow works.
            cmd.CommandText = "SELECT TOP 1 * FROM " & strTableName & " WHERE Id =" & Me.mi_Id
            Dim da As New OleDbDataAdapter
            da.SelectCommand = cmd
            Dim cb As New OleDbCommandBuilder(da)
            Dim dt As New DataTable
            da.Fill(dt)
            Dim dr As DataRow
            ' Id 0 starts a new row, while any other Id edits the first row returned, which must
            ' exist.
            If Me.mi_Id = 0 Then
                dr = dt.NewRow
            Else
                dr = dt.Rows(0)
            End If

            ' Fields to be updated
            dr.Item("SId") = Me.mi_SId
            dr.Item("Status") = Me.me_Status
            dr.Item("RecordType") = Me.me_RecordType
            dr.Item("Title") = Me.ms_Title
            dr.Item("Abbreviation") = Me.ms_Abbreviation
            dr.Item("ListPosition") = Me.mi_ListPosition

            If Me.me_JobType = cEnum.JobType.DP Then
                dr.Item("DpGUID") = Me.ms_DpGUID
            End If

            ' Only a row added to the table is marked Added, so Update sends an INSERT for it; the
            ' loaded row is marked Modified and gets an UPDATE instead.
            If Me.mi_Id = 0 Then
                dt.Rows.Add(dr)
            End If
            da.Update(dt)

            ' @@IDENTITY is read on the same connection right after the insert, and storing it in
            ' mi_Id makes later Save and Delete calls target the new row instead of inserting
            ' again.
            If Me.mi_Id = 0 Then
                cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM " & strTableName
                Me.mi_Id = cmd.ExecuteScalar
            End If
        End Sub

#End Region

#Region "Delete"

        ''' <summary>
        ''' Returns True whenever the DELETE runs without an OleDbException, even if no row had that
        ''' Id; other exception types are not caught and reach the caller.
        ''' </summary>
        Public Function Delete(Optional ByVal ab_Silent As Boolean = False) As Boolean
            Dim strTableName As String = ""
            Select Case Me.me_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3"
            End Select

            Dim cmd As OleDbCommand

            Try
                cmd = New OleDbCommand
                cmd.Connection = AppState.Company.Connection
                cmd.CommandText = "DELETE FROM " & strTableName & " WHERE Id=" & Me.mi_Id
                cmd.ExecuteNonQuery()
                Return True
            Catch ep_Err As OleDbException
                ' ab_Silent lets callers delete in bulk without a message box per refused row;
                ' they still get False back.
                If Not ab_Silent Then
                    MessageBox.Show("This item cannot be deleted because it is the default in at least one employee or recipient or it has been used in one or more pay records.", "Can't Delete Item", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Return False
            End Try
        End Function

#End Region

#Region "Shared Functions"

        ''' <summary>
        ''' Looks up the Id for an abbreviation, trimmed first; an unknown job type leaves the table
        ''' name empty.
        ''' </summary>
        Public Shared Function FindIdByAbbreviation(ByVal as_Abbreviation As String, ByVal ae_JobType As cEnum.JobType) As Integer
            Dim strTableName As String = ""
            Dim cmd As New OleDbCommand
            cmd.Connection = AppState.Company.Connection
            Select Case ae_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3"
                Case Else
                    strTableName = ""
            End Select

            ' OleDb parameters are positional, so the "?" is filled by the single added parameter
            ' whatever name it is given.
            cmd.CommandText = "SELECT Id FROM " & strTableName & " WHERE Abbreviation = ?"
            cmd.Parameters.AddWithValue("@Abbreviation", as_Abbreviation.Trim)
            Dim i_Value As Integer
            ' ExecuteScalar runs twice, once for the test and once for the value. With no matching
            ' row it returns Nothing rather than DBNull, and Nothing converts to 0, so both no
            ' match and a null Id give 0.
            If IsDBNull(cmd.ExecuteScalar) Then
                i_Value = 0
            Else
                i_Value = cmd.ExecuteScalar
            End If
            Return i_Value
        End Function

        ''' <summary>
        ''' Works like FindIdByAbbreviation but matches the trimmed Title; if several rows share a
        ''' title, the first Id returned is used.
        ''' </summary>
        Public Shared Function FindIdByTitle(ByVal as_Title As String, ByVal ae_JobType As cEnum.JobType) As Integer
            Dim strTableName As String = ""
            Dim cmd As New OleDbCommand
            cmd.Connection = AppState.Company.Connection
            Select Case ae_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3"
                Case Else
                    strTableName = ""
            End Select

            cmd.CommandText = "SELECT Id FROM " & strTableName & " WHERE Title = ?"
            cmd.Parameters.AddWithValue("@Title", as_Title.Trim)
            Dim i_Value As Integer
            If IsDBNull(cmd.ExecuteScalar) Then
                i_Value = 0
            Else
                i_Value = cmd.ExecuteScalar
            End If
            Return i_Value
        End Function

        ''' <summary>
        ''' Returns Nothing when no row has the Id, because ExecuteScalar yields Nothing and it is
        ''' assigned straight to a String.
        ''' </summary>
        Public Shared Function GetTitle(ByVal ai_Id As Integer, ByVal ae_JobType As cEnum.JobType) As String
            Dim strTableName As String = ""
            Select Case ae_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3"
            End Select

            Dim s_Sql As String = "SELECT Title FROM " & strTableName & " WHERE Id = " & ai_Id
            Dim cmd As New OleDbCommand(s_Sql, AppState.Company.Connection)
            Dim s_Title As String = cmd.ExecuteScalar()
            Return s_Title
        End Function

        Public Shared Function GetAbbreviation(ByVal ai_Id As Integer, ByVal ae_JobType As cEnum.JobType) As String
            Dim strTableName As String = ""
            Select Case ae_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3"
            End Select

            Dim s_Sql As String = "SELECT Abbreviation FROM " & strTableName & " WHERE Id = " & ai_Id
            Dim cmd As New OleDbCommand(s_Sql, AppState.Company.Connection)
            Dim s_Abbreviation As String = cmd.ExecuteScalar()
            Return s_Abbreviation
        End Function

        ''' <summary>
        ''' Reads the active rate linking a job to an IdCoDed value, from the job type's rate table
        ''' and its key column.
        ''' </summary>
        Public Shared Function GetRate(ByVal ai_Id As Integer, ByVal ae_JobType As cEnum.JobType, ByVal ai_IdCoDed As Integer) As Decimal
            Dim strTableName As String = ""
            Dim strField As String = ""

            Dim cmd As New OleDbCommand
            cmd.Connection = AppState.Company.Connection
            Select Case ae_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDpRate"
                    strField = "IdDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1Rate"
                    strField = "IdJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2Rate"
                    strField = "IdJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3Rate"
                    strField = "IdJ3"
            End Select

            ' For J2, Id 5 and IdCoDed 3 the text becomes "SELECT Rate FROM aJ2Rate WHERE IdJ2 = 5
            ' AND IdCoDed = 3 AND Status = " followed by Active's numeric value, since
            ' concatenating the enum gives its number.
            cmd.CommandText = "SELECT Rate FROM " & strTableName & " WHERE " & strField & " = " & ai_Id & " AND IdCoDed = " & ai_IdCoDed & " AND Status = " & cEnum.Status.Active
            Dim ld_Rate As Decimal
            ' No matching active rate gives Nothing, which converts to 0, so callers get 0 for
            ' both a missing rate and a null one.
            If IsDBNull(cmd.ExecuteScalar) Then
                ld_Rate = 0
            Else
                ld_Rate = cmd.ExecuteScalar
            End If
            Return ld_Rate
        End Function

        ''' <summary>
        ''' With no matching row, ExecuteScalar gives Nothing, and it converts to 0.
        ''' </summary>
        Public Shared Function GetListPosition(ByVal ai_Id As Integer, ByVal ae_JobType As cEnum.JobType) As Integer
            Dim strTableName As String = ""
            Select Case ae_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3"
            End Select

            Dim s_Sql As String = "SELECT ListPosition FROM " & strTableName & " WHERE Id = " & ai_Id
            Dim cmd As New OleDbCommand(s_Sql, AppState.Company.Connection)
            Dim i_ListPosition As Integer = cmd.ExecuteScalar()
            Return i_ListPosition
        End Function

        ''' <summary>
        ''' The stored number is converted to cEnum.Status on return; a missing row gives Nothing,
        ''' which becomes the enum's zero value.
        ''' </summary>
        Public Shared Function GetStatus(ByVal ai_Id As Integer, ByVal ae_JobType As cEnum.JobType) As cEnum.Status
            Dim strTableName As String = ""
            Select Case ae_JobType
                Case cEnum.JobType.DP
                    strTableName = "aDp"
                Case cEnum.JobType.J1
                    strTableName = "aJ1"
                Case cEnum.JobType.J2
                    strTableName = "aJ2"
                Case cEnum.JobType.J3
                    strTableName = "aJ3"
            End Select

            Dim cmd As New OleDbCommand
            cmd.Connection = AppState.Company.Connection
            cmd.CommandText = "SELECT Status FROM " & strTableName & " WHERE Id = " & ai_Id
            Return cmd.ExecuteScalar
        End Function

#End Region

#Region "Properties"

        ''' <summary>
        ''' Setting Id to 0 makes the next Save insert a new row, and any other value makes Save and
        ''' Delete act on that row.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.mi_Id
            End Get
            Set(ByVal Value As Integer)
                Me.mi_Id = Value
            End Set
        End Property

        Public Property SId() As Integer
            Get
                Return Me.mi_SId
            End Get
            Set(ByVal Value As Integer)
                Me.mi_SId = Value
            End Set
        End Property

        Friend Property Status() As cEnum.Status
            Get
                Return Me.me_Status
            End Get
            Set(ByVal Value As cEnum.Status)
                Me.me_Status = Value
            End Set
        End Property

        Public Property RecordType() As cEnum.RecordType
            Get
                Return Me.me_RecordType
            End Get
            Set(ByVal Value As cEnum.RecordType)
                Me.me_RecordType = Value
            End Set
        End Property

        ''' <summary>
        ''' Changing the job type also changes which table Save and Delete use, and whether DpGUID
        ''' is written.
        ''' </summary>
        Public Property JobType() As cEnum.JobType
            Get
                Return Me.me_JobType
            End Get
            Set(ByVal Value As cEnum.JobType)
                Me.me_JobType = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return Me.ms_Title
            End Get
            Set(ByVal Value As String)
                Me.ms_Title = Value
            End Set
        End Property

        Public Property Abbreviation() As String
            Get
                Return Me.ms_Abbreviation
            End Get
            Set(ByVal Value As String)
                Me.ms_Abbreviation = Value
            End Set
        End Property

        Public Property ListPosition() As Integer
            Get
                Return Me.mi_ListPosition
            End Get
            Set(ByVal Value As Integer)
                Me.mi_ListPosition = Value
            End Set
        End Property

        ''' <summary>
        ''' Only Save for a DP record stores this value; for other types it is kept in memory only.
        ''' </summary>
        Public Property DpGUID() As String
            Get
                Return Me.ms_DpGUID
            End Get
            Set(ByVal Value As String)
                Me.ms_DpGUID = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
