''' <summary>
''' Holds one row of the aCoDpoLine table in memory and moves it to and from the database through
''' go_Company.Connection. The parameterless constructor prepares an unsaved line with a fresh
''' anchor, and the Id constructor loads an existing row. Save writes the fields back, inserting
''' when Id is 0 and updating otherwise, then reads the new Id so later saves update the same row.
''' Delete removes the row by Id, and the shared Get functions read single columns without building
''' an object. Every query runs on the shared connection, which must be open when these methods are
''' called.
''' </summary>
Friend Class clsCoDpoLine

    ' This = aCoDpoLine

    Private mi_Index As Integer

    ''' <summary>
    ''' Zero until the row exists in the table; Save uses zero to choose between inserting and
    ''' updating.
    ''' </summary>
    Private mi_Id As Integer
    Private mi_IdCoDpo As Integer

    Private me_Status As RenbeTix.Support.cEnum.Status
    Private me_RecordType As RenbeTix.Support.cEnum.RecordType

    Private ms_Title As String

    Private mb_ApplyToLiability As Boolean
    Private mb_IsRefund As Boolean
    Private mb_ReportIfZero As Boolean
    ''' <summary>
    ''' Stored in the ListPosition column, which GetPosition also reads directly by Id.
    ''' </summary>
    Private mi_ListPosition As Integer

    ''' <summary>
    ''' Written to the Anchor column; GetId combines it with IdCoDpo to find a line's Id.
    ''' </summary>
    Private me_Anchor As RenbeTix.Support.cEnum.DpoLineAnchor


    ' --------------------------------------------------------------------------------------------------
    '   New
    '       - Called when a new line is added to Dpo List
    ' --------------------------------------------------------------------------------------------------
    Public Sub New()

        ' The anchor is one more than the largest Anchor already stored, so it is fixed when the
        ' object is built, not when it is saved.
        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoDpoLine"

        Dim lo_MaxAnchor As Object = lo_Cmd.ExecuteScalar()
        ' MAX over an empty table gives DBNull, which counts as 0: no rows gives 1, and a stored
        ' maximum of 1204 gives 1205.
        Dim li_Anchor As Integer = If(IsDBNull(lo_MaxAnchor), 0, CInt(lo_MaxAnchor)) + 1
        ' Values below 1000 are raised to 1000, so the first line in an empty table gets 1000 and
        ' this constructor never produces an anchor under 1000.
        If li_Anchor < 1000 Then li_Anchor = 1000

        ' mi_Id keeps its default of 0, which marks the line as new for Save; the parent IdCoDpo
        ' is left at 0 for the caller to set.
        mi_IdCoDpo = 0

        me_Status = RenbeTix.Support.cEnum.Status.Active
        me_RecordType = RenbeTix.Support.cEnum.RecordType.Normal

        ms_Title = ""

        mb_ApplyToLiability = True     ' remained for supporting versions
        mb_IsRefund = False            ' remained for supporting versions
        mb_ReportIfZero = True         ' remained for supporting versions
        mi_ListPosition = 0

        me_Anchor = li_Anchor

    End Sub


    ' --------------------------------------------------------------------------------------------------
    '   New (Constructor)
    '       - Called when a line is selected from Dpo List
    ' --------------------------------------------------------------------------------------------------
    Public Sub New(ByVal ai_Id As Integer)

        ' Loads the row with the given Id; when no row matches, the loop never runs and every
        ' field keeps its default, so Id stays 0 and a later Save inserts a new row.
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_ReadLine As OleDb.OleDbDataReader

        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT * FROM aCoDpoLine WHERE Id =" & ai_Id
        lo_ReadLine = lo_Cmd.ExecuteReader
        Try

            ' Each column read here must hold a value, because the implicit conversion of DBNull
            ' to these field types throws.
            Do While lo_ReadLine.Read

                mi_Id = lo_ReadLine("Id")
                mi_IdCoDpo = lo_ReadLine("IdCoDpo")

                me_Status = lo_ReadLine("Status")
                me_RecordType = lo_ReadLine("RecordType")

                ms_Title = lo_ReadLine("Title")

                mb_ApplyToLiability = lo_ReadLine("ApplyToLiability")
                mb_IsRefund = lo_ReadLine("IsRefund")
                mb_ReportIfZero = lo_ReadLine("ReportIfZero")
                mi_ListPosition = lo_ReadLine("ListPosition")

                me_Anchor = lo_ReadLine("Anchor")

            Loop
        Finally
            ' Closing in Finally releases the reader even when a column conversion throws.
            lo_ReadLine.Close()
        End Try

    End Sub


    ' ----------------------------------------------------------------------------------------
    '   Save
    '       - Called when a line is saved to Dpo List
    ' ----------------------------------------------------------------------------------------
    Public Sub Save()

        ' The SELECT by Id gives the adapter the table's column layout and, for an existing line,
        ' its current row to edit.
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Cb As OleDb.OleDbCommandBuilder
        Dim lo_Row As DataRow
        Dim lo_Dt As DataTable

        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT * FROM aCoDpoLine WHERE Id =" & mi_Id

        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        ' Creating the builder attaches it to the adapter, so Update can generate INSERT and
        ' UPDATE commands from the SELECT; without it Update has no command for the changed row.
        lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)
        lo_Dt = New DataTable
        lo_Da.Fill(lo_Dt)

        ' A new line gets a blank row with the filled schema; an existing line edits the first
        ' fetched row in place.
        If mi_Id = 0 Then
            lo_Row = lo_Dt.NewRow
        Else
            lo_Row = lo_Dt.Rows(0)
        End If

        ' The Id column is never written here; for a new row the database assigns it and it is
        ' read back after the update.
        lo_Row("IdCoDpo") = mi_IdCoDpo

        lo_Row("Status") = me_Status
        lo_Row("RecordType") = me_RecordType

        lo_Row("Title") = ms_Title

        lo_Row("ApplyToLiability") = mb_ApplyToLiability
        lo_Row("IsRefund") = mb_IsRefund
        lo_Row("ReportIfZero") = mb_ReportIfZero
        lo_Row("ListPosition") = mi_ListPosition

        lo_Row("Anchor") = me_Anchor

        ' Only a new row is added to the table; an existing row is already there and becomes
        ' Modified through the assignments above, so Update issues an UPDATE for it.
        If mi_Id = 0 Then lo_Dt.Rows.Add(lo_Row)

        lo_Da.Update(lo_Dt)

        ' After an insert, the identity just generated on this connection is read into mi_Id, so a
        ' second Save on the same object updates instead of inserting again.
        If mi_Id = 0 Then
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoDpoLine"
            mi_Id = lo_Cmd.ExecuteScalar
        End If

    End Sub


    ' --------------------------------------------------------------------------------------------------
    '   Delete
    ' --------------------------------------------------------------------------------------------------
    Public Function Delete() As Boolean

        ' Returns True whenever the statement runs, even if no row had this Id, and False when any
        ' exception is raised.
        Try
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection

            lo_Cmd.CommandText = "DELETE FROM aCoDpoLine WHERE Id =" & mi_Id
            lo_Cmd.ExecuteNonQuery()

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function


    ' ---------------------------------------------------------------------------------------
    '   Public Shared Function GetId
    ' ---------------------------------------------------------------------------------------
    Friend Shared Function GetId(ByVal ai_IdCoDpo As Integer, ByVal ae_Anchor As RenbeTix.Support.cEnum.DpoLineAnchor) As Integer

        ' Finds the line with the given parent and anchor; with no match ExecuteScalar returns
        ' Nothing, which CInt turns into 0.
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT Id FROM aCoDpoLine WHERE IdCoDpo = " & ai_IdCoDpo & " AND Anchor = " & ae_Anchor

        Return CInt(lo_Cmd.ExecuteScalar())

    End Function


    ' ---------------------------------------------------------------------------------------
    '   Public Shared Function GetTitle
    ' ---------------------------------------------------------------------------------------
    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT Title FROM aCoDpoLine WHERE Id = " & ai_Id

        Return CStr(lo_Cmd.ExecuteScalar())

    End Function

    ' ---------------------------------------------------------------------------------------
    '   Public Shared Function GetPosition
    ' ---------------------------------------------------------------------------------------
    Public Shared Function GetPosition(ByVal ai_Id As Integer) As Integer

        ' Id 0 is an unsaved line, so it returns 0 without querying.
        If ai_Id = 0 Then Return 0

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT ListPosition FROM aCoDpoLine WHERE Id = " & ai_Id

        ' A missing row also gives 0, since CInt of Nothing is 0.
        Return CInt(lo_Cmd.ExecuteScalar())

    End Function


    ' ********************************************************************************************
    '   Properties
    ' ********************************************************************************************
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            ' Setting Id to 0 makes the next Save insert a new row; a nonzero Id makes it update
            ' the row with that Id.
            mi_Id = Value
        End Set
    End Property

    ''' <summary>
    ''' Parent key written to the IdCoDpo column and matched by GetId together with the anchor.
    ''' </summary>
    Public Property IdCoDpo() As Integer
        Get
            Return mi_IdCoDpo
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoDpo = Value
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

    Friend Property RecordType() As RenbeTix.Support.cEnum.RecordType
        Get
            Return me_RecordType
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.RecordType)
            me_RecordType = Value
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


    Public Property ApplyToLiability() As Boolean
        Get
            Return mb_ApplyToLiability
        End Get
        Set(ByVal Value As Boolean)
            mb_ApplyToLiability = Value
        End Set
    End Property

    Public Property IsRefund() As Boolean
        Get
            Return mb_IsRefund
        End Get
        Set(ByVal Value As Boolean)
            mb_IsRefund = Value
        End Set
    End Property

    Public Property ReportIfZero() As Boolean
        Get
            Return mb_ReportIfZero
        End Get
        Set(ByVal Value As Boolean)
            mb_ReportIfZero = Value
        End Set
    End Property

    ''' <summary>
    ''' New lines start at position 0 until a caller sets another value.
    ''' </summary>
    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property


    Friend Property Anchor() As RenbeTix.Support.cEnum.DpoLineAnchor
        Get
            Return me_Anchor
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DpoLineAnchor)
            me_Anchor = Value
        End Set
    End Property


    ' ********************************************************************************************
    '   Fields
    ' ********************************************************************************************
    ' - Not stored in aCoDpoLine table
    '   mi_Index
    ' --------------------------------------------------------------------------------------------
    Public Property Index() As Integer
        Get
            ' Neither constructor sets it and Save does not write it, so it stays 0 until a caller
            ' assigns it.
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

End Class
