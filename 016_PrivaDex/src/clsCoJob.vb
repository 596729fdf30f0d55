' Loads, saves, deletes and looks up one record from one of four parallel lookup tables, and the
' JobType passed in picks the table: Department uses aDp, JobCode uses aJ1, JobClass uses aJ2 and
' JobCategory uses aJ3. An instance holds one row's fields. The Id constructor fills them from the
' database, while the JobType constructor starts a blank record with Id 0. Save inserts or updates
' depending on that Id. The shared functions read a single column, or a rate from the matching
' Rate table, without building an object. Every query runs on go_Company.Connection, so that
' connection must be open before any member is used.
Imports PrivaDex.RenbeTix.Support
Friend Class clsCoJob
    Private mi_Id As Integer
    Private mi_SId As Integer
    Private me_Status As RenbeTix.Support.cEnum.Status
    Private me_RecordType As RenbeTix.Support.cEnum.RecordType
    Private me_JobType As RenbeTix.Support.cEnum.JobType
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_ListPosition As Integer
    ''' <summary>
    ''' Only Department records store this value; the Id constructor and Save touch the DpGUID
    ''' column only when the JobType is Department.
    ''' </summary>
    Private ms_DpGUID As String
    ''' <summary>
    ''' Builds an unsaved record. Id 0 makes Save insert a new row and then read back its generated
    ''' Id. A fresh GUID is always made here, but it reaches the database only for departments.
    ''' </summary>
    Public Sub New(ByVal ae_JobType As RenbeTix.Support.cEnum.JobType)
        mi_Id = 0
        mi_SId = 0
        me_Status = RenbeTix.Support.cEnum.Status.Active
        me_RecordType = RenbeTix.Support.cEnum.RecordType.Normal
        me_JobType = ae_JobType
        ms_Title = ""
        ms_Abbreviation = ""
        mi_ListPosition = 0
        ms_DpGUID = System.Guid.NewGuid().ToString
    End Sub
    ''' <summary>
    ''' Loads the row with the given Id from the table the JobType selects; here any JobType outside
    ''' the four known ones falls back to aDp.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer, ByVal ae_JobType As RenbeTix.Support.cEnum.JobType)
        Dim lo_Command As OleDb.OleDbCommand
        Dim lo_Read As OleDb.OleDbDataReader
        Dim ls_TableName As String = ""
        Select Case ae_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3"
            Case Else
                ls_TableName = "aDp"
        End Select
        lo_Command = New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM " & ls_TableName & " WHERE Id = " & ai_Id
        lo_Read = lo_Command.ExecuteReader
        ' The Finally block closes the reader even when a column conversion throws, so the shared
        ' connection is not left with an open reader.
        Try
            lo_Read.Read()
            mi_Id = ai_Id
            mi_SId = CType(lo_Read.Item("SId"), Integer)
            me_JobType = ae_JobType
            me_Status = CType(lo_Read.Item("Status"), RenbeTix.Support.cEnum.Status)
            me_RecordType = CType(lo_Read.Item("RecordType"), RenbeTix.Support.cEnum.RecordType)
            ms_Title = CType(lo_Read.Item("Title"), String)
            ms_Abbreviation = CType(lo_Read.Item("Abbreviation"), String)
            mi_ListPosition = CType(lo_Read.Item("ListPosition"), Integer)
            ' For non-department types nothing sets ms_DpGUID in this constructor, so it stays
            ' Nothing.
            If ae_JobType = cEnum.JobType.Department Then ms_DpGUID = CType(lo_Read.Item("DpGUID"), String)
        Finally
            lo_Read.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the fields back through a DataAdapter whose CommandBuilder generates the INSERT or
    ''' UPDATE from the SELECT below. With Id 0 the SELECT matches no row, so a new row is built and
    ''' added; otherwise the fetched row is changed in place.
    ''' </summary>
    Public Sub Save()
        Dim lo_Command As OleDb.OleDbCommand
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Builder As OleDb.OleDbCommandBuilder
        Dim lo_Table As DataTable
        Dim lo_Row As DataRow
        Dim ls_TableName As String = ""
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3"
        End Select
        lo_Command = New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT TOP 1 * FROM " & ls_TableName & " WHERE Id =" & mi_Id
        lo_Adapter = New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        ' The builder must be attached to the adapter before Update, because it supplies the
        ' commands Update runs; it derives them from the SELECT, which includes the Id column.
        lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)
        lo_Table = New DataTable
        lo_Adapter.Fill(lo_Table)
        If mi_Id = 0 Then
            lo_Row = lo_Table.NewRow
        Else
            lo_Row = lo_Table.Rows(0)
        End If
        lo_Row("SId") = mi_SId
        lo_Row("Status") = me_Status
        lo_Row("RecordType") = me_RecordType
        lo_Row("Title") = ms_Title
        lo_Row("Abbreviation") = ms_Abbreviation
        lo_Row("ListPosition") = mi_ListPosition
        ' A GUID made by the blank constructor is written only here, and only for departments.
        If me_JobType = cEnum.JobType.Department Then lo_Row("DpGUID") = ms_DpGUID
        If mi_Id = 0 Then
            lo_Table.Rows.Add(lo_Row)
        End If
        ' Update sends the added or changed row; for an added row the database assigns the Id.
        lo_Adapter.Update(lo_Table)
        If mi_Id = 0 Then
            ' For a new row the Id is read back with @@IDENTITY on the same connection right after
            ' Update. For example, if the insert got identity 42, mi_Id becomes 42, and a second
            ' Save updates row 42 instead of inserting again.
            lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM " & ls_TableName
            mi_Id = CType(lo_Command.ExecuteScalar, Integer)
        End If
    End Sub
    ''' <summary>
    ''' Deletes the row with the current Id and returns True. It returns False when the database
    ''' rejects the delete with an OleDbException, and unless ab_Quiet is True the user also sees a
    ''' warning that the item is still in use. A delete that matches no row still returns True.
    ''' </summary>
    Public Function Delete(Optional ByVal ab_Quiet As Boolean = False) As Boolean
        Dim lo_Command As OleDb.OleDbCommand
        Dim lb_Result As Boolean
        Dim ls_TableName As String = ""
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3"
        End Select
        Try
            lo_Command = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "DELETE FROM " & ls_TableName & " WHERE Id=" & mi_Id
            lo_Command.ExecuteNonQuery()
            lb_Result = True
        Catch ex As OleDb.OleDbException
            If ab_Quiet = False Then
                System.Windows.Forms.MessageBox.Show("This item cannot be deleted because it is the default in at least one employee or recipient or it has been used in one or more pay records.", "Can't Delete Item", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            End If
            lb_Result = False
        End Try
        Return lb_Result
    End Function
    ''' <summary>
    ''' Returns the Id whose Abbreviation equals the trimmed argument. When no row matches,
    ''' ExecuteScalar gives Nothing and CType turns it into 0, so 0 means not found.
    ''' </summary>
    Public Shared Function GetId(ByVal as_Abbreviation As String, ByVal me_JobType As RenbeTix.Support.cEnum.JobType) As Integer
        Dim ls_TableName As String = ""
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3"
            Case Else
                ls_TableName = ""
        End Select
        lo_Command.CommandText = "SELECT Id FROM " & ls_TableName & " WHERE Abbreviation = ?"
        ' OleDb binds parameters by position, so the name given here need not match the ?
        ' placeholder.
        lo_Command.Parameters.AddWithValue("@Abbreviation", as_Abbreviation.Trim)
        If IsDBNull(lo_Command.ExecuteScalar) = True Then
            Return 0
        Else
            Return CType(lo_Command.ExecuteScalar, Integer)
        End If
    End Function
    ''' <summary>
    ''' Same lookup as GetId but on the trimmed Title; if several rows share a title, ExecuteScalar
    ''' returns the Id from the first row read.
    ''' </summary>
    Public Shared Function GetIdFromTitle(ByVal as_Title As String, ByVal me_JobType As RenbeTix.Support.cEnum.JobType) As Integer
        Dim ls_TableName As String = ""
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3"
            Case Else
                ls_TableName = ""
        End Select
        lo_Command.CommandText = "SELECT Id FROM " & ls_TableName & " WHERE Title = ?"
        lo_Command.Parameters.AddWithValue("@Title", as_Title.Trim)
        If IsDBNull(lo_Command.ExecuteScalar) = True Then
            Return 0
        Else
            Return CType(lo_Command.ExecuteScalar, Integer)
        End If
    End Function
    ''' <summary>
    ''' Reads only the Title column for an Id; when no row has that Id, ExecuteScalar yields Nothing
    ''' and the function returns Nothing rather than an empty string.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ai_Id As Integer, ByVal me_JobType As RenbeTix.Support.cEnum.JobType) As String

        Dim ls_TableName As String = ""
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3"
        End Select
        Dim ls_SQL As String = "SELECT Title FROM " & ls_TableName & " WHERE Id = " & ai_Id
        Dim lo_Command As New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
        Return CType(lo_Command.ExecuteScalar, String)
    End Function
    ''' <summary>
    ''' Same as GetTitle, but for the Abbreviation column.
    ''' </summary>
    Public Shared Function GetAbbreviation(ByVal ai_Id As Integer, ByVal me_JobType As RenbeTix.Support.cEnum.JobType) As String
        Dim ls_TableName As String = ""
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3"
        End Select
        Dim ls_SQL As String = "SELECT Abbreviation FROM " & ls_TableName & " WHERE Id = " & ai_Id
        Dim lo_Command As New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
        Return CType(lo_Command.ExecuteScalar, String)
    End Function
    ''' <summary>
    ''' Looks up the active rate for a job record and an IdCoDed in the rate table paired with the
    ''' JobType; each rate table names its key column after the record type (IdDp, IdJ1, IdJ2,
    ''' IdJ3). For example, JobCode 7 with IdCoDed 3 queries aJ1Rate WHERE IdJ1 = 7 AND IdCoDed = 3
    ''' plus the active status. A NULL rate and a missing row both give 0.
    ''' </summary>
    Public Shared Function GetRate(ByVal ai_Id As Integer, ByVal me_JobType As RenbeTix.Support.cEnum.JobType, ByVal ai_IdCoDed As Integer) As Decimal
        Dim ls_TableName As String = ""
        Dim ls_SQL As String
        Dim ls_Where As String = ""
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDpRate"
                ls_Where = "IdDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1Rate"
                ls_Where = "IdJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2Rate"
                ls_Where = "IdJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3Rate"
                ls_Where = "IdJ3"
        End Select
        ' The Status filter keeps inactive rates out, so a deactivated rate reads as 0 rather than
        ' its stored value.
        ls_SQL = "SELECT Rate FROM " & ls_TableName & " WHERE " & ls_Where & " = " & ai_Id & " AND IdCoDed = " & ai_IdCoDed & " AND Status = " & cEnum.Status.Active
        lo_Command.CommandText = ls_SQL
        If IsDBNull(lo_Command.ExecuteScalar) Then
            Return 0
        Else
            Return CType(lo_Command.ExecuteScalar, Decimal)
        End If
    End Function
    ''' <summary>
    ''' Returns the stored ListPosition for an Id; when no row matches, CType of Nothing gives 0.
    ''' </summary>
    Public Shared Function GetPosition(ByVal ai_Id As Integer, ByVal me_JobType As RenbeTix.Support.cEnum.JobType) As Integer
        Dim ls_TableName As String = ""
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3"
        End Select
        Dim ls_SQL As String = "SELECT ListPosition FROM " & ls_TableName & " WHERE Id = " & ai_Id
        Dim lo_Command As New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)

        Return CType(lo_Command.ExecuteScalar, Integer)
    End Function
    ''' <summary>
    ''' Returns the stored Status converted to the enum; when no row matches, the result is the
    ''' enum's zero value.
    ''' </summary>
    Public Shared Function GetStatus(ByVal ai_Id As Integer, ByVal me_JobType As RenbeTix.Support.cEnum.JobType) As RenbeTix.Support.cEnum.Status
        Dim ls_TableName As String = ""
        Dim lo_Command As OleDb.OleDbCommand
        Select Case me_JobType
            Case cEnum.JobType.Department
                ls_TableName = "aDp"
            Case cEnum.JobType.JobCode
                ls_TableName = "aJ1"
            Case cEnum.JobType.JobClass
                ls_TableName = "aJ2"
            Case cEnum.JobType.JobCategory
                ls_TableName = "aJ3"
        End Select
        lo_Command = New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Status FROM " & ls_TableName & " WHERE Id = " & ai_Id
        Return CType(lo_Command.ExecuteScalar, RenbeTix.Support.cEnum.Status)

    End Function
#Region "Properties"
    ''' <summary>
    ''' The Id decides what Save does: 0 inserts a new row, and any other value updates the row with
    ''' that Id.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal value As Integer)
            mi_Id = value
        End Set
    End Property
    Public Property SId() As Integer
        Get
            Return mi_SId
        End Get
        Set(ByVal Value As Integer)
            mi_SId = Value
        End Set
    End Property
    Friend Property Status() As RenbeTix.Support.cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.Status)
            me_Status = Value
        End Set
    End Property
    Public Property RecordType() As RenbeTix.Support.cEnum.RecordType
        Get
            Return me_RecordType
        End Get
        Set(ByVal value As RenbeTix.Support.cEnum.RecordType)
            me_RecordType = value
        End Set
    End Property
    ''' <summary>
    ''' JobType picks the table for Save and Delete, so changing it after loading points them at
    ''' another table while Id still refers to the old row.
    ''' </summary>
    Public Property JobType() As RenbeTix.Support.cEnum.JobType
        Get
            Return me_JobType
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.JobType)
            me_JobType = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property
    Public Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property
    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property
    Public Property DpGUID() As String
        Get
            Return ms_DpGUID
        End Get
        Set(ByVal value As String)
            ms_DpGUID = value
        End Set
    End Property
#End Region

End Class
