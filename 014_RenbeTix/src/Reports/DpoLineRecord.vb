' Keeps one aCoDpoLine row in memory and moves it to and from the database over the shared company
' connection. The parameterless constructor prepares an unsaved line whose Anchor is one past the
' largest stored Anchor. The Id constructor copies an existing row into the fields. Save inserts
' when the Id is 0 and updates otherwise, then reads back the new identity so later saves update
' the same row. DpoRecord builds its lines through the Id constructor, saves them through Save and
' sets Index, which lives only in memory, while the shared functions read single columns without
' building an object.
Imports RenbeTix.Support

Namespace Reports

    Friend Class DpoLineRecord

#Region "INSTANCE VARIABLES"

        ''' <summary>
        ''' Zero marks a line not yet written; Save branches on it, and after an insert it holds the
        ''' identity read back.
        ''' </summary>
        Private ibCoDpoLineId As Integer

        ''' <summary>
        ''' Id of the owning aCoDpo row, written to IdCoDpo; DpoRecord.Save overwrites it with its
        ''' own Id before saving each line.
        ''' </summary>
        Private ibCoDpoId As Integer
        Private pe_Status As cEnum.Status
        Private pe_RecordType As cEnum.RecordType
        Private ips_Title As String
        Private pbo_ApplyToLiability As Boolean
        Private pbo_IsRefund As Boolean
        Private pbo_ReportIfZero As Boolean
        Private pi_ListPosition As Integer
        Private pe_Anchor As cEnum.DpoLineAnchor

        ''' <summary>
        ''' One-based position in the owner's line list; no constructor reads it and Save never
        ''' writes it, so it is lost on reload unless the owner sets it again.
        ''' </summary>
        Private pi_Index As Integer

#End Region

#Region " CONSTRUCTORS"

        ''' <summary>
        ''' Runs a query at construction, so the company connection must be open. The Id field keeps
        ''' its default of 0, which makes the first Save an insert.
        ''' </summary>
        Sub New()

            Dim lo_Command As New OleDb.OleDbCommand
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoDpoLine"

            ' MAX over an empty table yields DBNull, which is taken as 0 before adding 1.
            Dim lo_MaxAnchor As Object = lo_Command.ExecuteScalar
            Dim li_NewAnchor As Integer = If(IsDBNull(lo_MaxAnchor), 0, CInt(lo_MaxAnchor)) + 1

            ' Anchors start no lower than 1000: an empty table gives 0 + 1 = 1, raised to 1000,
            ' while a stored maximum of 1500 gives 1501. The value is only read here and reaches
            ' the table when Save writes the row.
            If li_NewAnchor < 1000 Then
                li_NewAnchor = 1000
            End If

            Me.ibCoDpoId = 0
            Me.pe_Status = cEnum.Status.Active
            Me.pe_RecordType = cEnum.RecordType.Dpo
            Me.ips_Title = ""
            Me.pbo_ApplyToLiability = True
            Me.pbo_IsRefund = False
            Me.pbo_ReportIfZero = True
            Me.pi_ListPosition = 0
            Me.pe_Anchor = CType(li_NewAnchor, cEnum.DpoLineAnchor)

        End Sub

        ''' <summary>
        ''' Copies the row with the given Id into the fields. When no row matches, the loop body
        ''' never runs, so Id stays 0 and the other fields keep their defaults.
        ''' </summary>
        Sub New(ByVal ai_Id As Integer)

            Dim lo_Command As OleDb.OleDbCommand
            Dim lo_DReader As OleDb.OleDbDataReader

            lo_Command = New OleDb.OleDbCommand
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT * FROM aCoDpoLine WHERE Id =" & CStr(ai_Id)

            lo_DReader = lo_Command.ExecuteReader

            Try
                While lo_DReader.Read
                    ' Each cast throws on a DBNull column value; the Finally block still closes
                    ' the reader.
                    Me.ibCoDpoLineId = CInt(lo_DReader("Id"))
                    Me.ibCoDpoId = CInt(lo_DReader("IdCoDpo"))
                    Me.pe_Status = CType(lo_DReader("Status"), cEnum.Status)
                    Me.pe_RecordType = CType(lo_DReader("RecordType"), cEnum.RecordType)
                    Me.ips_Title = CStr(lo_DReader("Title"))
                    Me.pbo_ApplyToLiability = CBool(lo_DReader("ApplyToLiability"))
                    Me.pbo_IsRefund = CBool(lo_DReader("IsRefund"))
                    Me.pbo_ReportIfZero = CBool(lo_DReader("ReportIfZero"))
                    Me.pi_ListPosition = CInt(lo_DReader("ListPosition"))
                    Me.pe_Anchor = CType(lo_DReader("Anchor"), cEnum.DpoLineAnchor)
                End While

            Finally
                ' A connection with an open reader cannot run other commands. The reader must be
                ' closed here, also when a read throws, before the owner's load loop builds the
                ' next line.
                lo_DReader.Close()
            End Try

        End Sub
#End Region

#Region "PUBLIC METHODS"

        ''' <summary>
        ''' Selects the row with the current Id so the command builder can derive INSERT and UPDATE
        ''' statements from that query. With Id 0 the select returns no rows but still gives the
        ''' table its columns for NewRow. With a nonzero Id that matches no row, Rows(0) throws.
        ''' </summary>
        Public Sub Save()
            Dim lo_Command As New OleDb.OleDbCommand
            Dim lo_Adapter As New System.Data.OleDb.OleDbDataAdapter
            Dim lo_Builder As System.Data.OleDb.OleDbCommandBuilder
            Dim lo_Table As DataTable
            Dim lo_Row As DataRow

            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = _
                "SELECT * FROM aCoDpoLine WHERE Id =" & CStr(Me.ibCoDpoLineId)

            lo_Adapter.SelectCommand = lo_Command
            ' The builder attaches itself to the adapter and supplies the insert and update
            ' commands that Update uses.
            lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)

            '-----------------------------------------------------------------------------------------------------
            ' Create and Fill Table
            '-----------------------------------------------------------------------------------------------------
            lo_Table = New DataTable
            lo_Adapter.Fill(lo_Table)

            '-----------------------------------------------------------------------------------------------------
            ' Create Row to Write
            '-----------------------------------------------------------------------------------------------------
            If Me.ibCoDpoLineId = 0 Then
                lo_Row = lo_Table.NewRow
            Else
                ' Editing the fetched row in place marks it Modified, so Update issues an UPDATE
                ' for it.
                lo_Row = lo_Table.Rows(0)
            End If

            '-----------------------------------------------------------------------------------------------------
            ' Insert Fields into Row
            '-----------------------------------------------------------------------------------------------------
            lo_Row("IdCoDpo") = Me.ibCoDpoId
            lo_Row("Status") = Me.pe_Status
            lo_Row("RecordType") = Me.pe_RecordType
            lo_Row("Title") = Me.ips_Title
            lo_Row("ApplyToLiability") = Me.pbo_ApplyToLiability
            lo_Row("IsRefund") = Me.pbo_IsRefund
            lo_Row("ReportIfZero") = Me.pbo_ReportIfZero
            lo_Row("ListPosition") = Me.pi_ListPosition
            lo_Row("Anchor") = Me.pe_Anchor

            If Me.ibCoDpoLineId = 0 Then
                ' Only a new row is added to the table; its Added state makes Update issue an
                ' INSERT.
                lo_Table.Rows.Add(lo_Row)
            End If

            '--------------------------------------------------------------------------
            ' Write Record
            '--------------------------------------------------------------------------
            lo_Adapter.Update(lo_Table)

            '-----------------------------------------------------------------------------------------------------
            ' Get Id of new record
            '-----------------------------------------------------------------------------------------------------
            If Me.ibCoDpoLineId = 0 Then
                ' @@IDENTITY returns the last identity created on this connection, so it has to
                ' run right after Update on the same connection.
                lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoDpoLine"
                ' From here on the Id is nonzero, so a repeated Save updates this row instead of
                ' inserting another.
                Me.ibCoDpoLineId = CInt(lo_Command.ExecuteScalar)
            End If

        End Sub

        ''' <summary>
        ''' Returns False when the command throws and True otherwise, including when no row had the
        ''' Id. The Id field is left as it was.
        ''' </summary>
        Public Function Delete() As Boolean

            Dim lo_Command As OleDb.OleDbCommand

            Try
                lo_Command = New OleDb.OleDbCommand
                lo_Command.Connection = AppState.Company.Connection
                lo_Command.CommandText = "DELETE FROM aCoDpoLine WHERE Id =" & CStr(Me.ibCoDpoLineId)
                lo_Command.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ExecuteScalar gives Nothing when no line of the record has the anchor, and CInt turns
        ''' that into 0; with several matches the first row's Id is returned.
        ''' </summary>
        Friend Shared Function FindLineId(ByVal ai_CoDpoId As Integer, _
                                     ByVal ae_CoDpoLineAnchor As cEnum.DpoLineAnchor) As Integer

            Dim lo_Command As New OleDb.OleDbCommand()
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT Id FROM aCoDpoLine " & _
                        "WHERE IdCoDpo = " & CStr(ai_CoDpoId) & _
                        " AND Anchor = " & CStr(ae_CoDpoLineAnchor)

            Return CInt(lo_Command.ExecuteScalar)

        End Function

        Public Shared Function GetLineTitle(ByVal ai_Id As Integer) As String

            '' Gets the title of a CoDpoLine given Id
            Dim lo_Command As OleDb.OleDbCommand
            Dim ls_Title As String

            lo_Command = New OleDb.OleDbCommand
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT Title FROM aCoDpoLine WHERE Id = " & CStr(ai_Id)

            ls_Title = CStr(lo_Command.ExecuteScalar)

            Return ls_Title

        End Function

        ''' <summary>
        ''' An Id of 0 returns 0 without a query; an Id with no row also gives 0, since
        ''' CInt(Nothing) is 0.
        ''' </summary>
        Public Shared Function GetLinePosition(ByVal ai_CoDpoLineId As Integer) As Integer

            '' Gets the ListPosition of a CoDpoLine given Id

            If ai_CoDpoLineId = 0 Then Return 0

            Dim lo_Command As OleDb.OleDbCommand
            lo_Command = New OleDb.OleDbCommand
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = _
                "SELECT ListPosition FROM aCoDpoLine WHERE Id = " & CStr(ai_CoDpoLineId)

            Return CInt(lo_Command.ExecuteScalar)

        End Function

#End Region

#Region "PROPERTIES"

        Public Property Id() As Integer
            Get
                Return Me.ibCoDpoLineId
            End Get
            Set(ByVal Value As Integer)
                Me.ibCoDpoLineId = Value
            End Set
        End Property

        Public Property IdCoDpo() As Integer
            Get
                Return Me.ibCoDpoId
            End Get
            Set(ByVal Value As Integer)
                Me.ibCoDpoId = Value
            End Set
        End Property

        Friend Property Status() As cEnum.Status
            Get
                Return Me.pe_Status
            End Get
            Set(ByVal Value As cEnum.Status)
                Me.pe_Status = Value
            End Set
        End Property

        Friend Property RecordType() As cEnum.RecordType
            Get
                Return Me.pe_RecordType
            End Get
            Set(ByVal Value As cEnum.RecordType)
                Me.pe_RecordType = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return Me.ips_Title
            End Get
            Set(ByVal Value As String)
                Me.ips_Title = Value
            End Set
        End Property

        Public Property ApplyToLiability() As Boolean
            Get
                Return Me.pbo_ApplyToLiability
            End Get
            Set(ByVal Value As Boolean)
                Me.pbo_ApplyToLiability = Value
            End Set
        End Property

        Public Property IsRefund() As Boolean
            Get
                Return Me.pbo_IsRefund
            End Get
            Set(ByVal Value As Boolean)
                Me.pbo_IsRefund = Value
            End Set
        End Property

        Public Property ReportIfZero() As Boolean
            Get
                Return Me.pbo_ReportIfZero
            End Get
            Set(ByVal Value As Boolean)
                Me.pbo_ReportIfZero = Value
            End Set
        End Property

        Public Property ListPosition() As Integer
            Get
                Return Me.pi_ListPosition
            End Get
            Set(ByVal Value As Integer)
                Me.pi_ListPosition = Value
            End Set
        End Property

        Friend Property Anchor() As cEnum.DpoLineAnchor
            Get
                Return Me.pe_Anchor
            End Get
            Set(ByVal Value As cEnum.DpoLineAnchor)
                Me.pe_Anchor = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept only in memory, as the owner's 1-based order for this line.
        ''' </summary>
        Public Property Index() As Integer
            Get
                Return pi_Index
            End Get
            Set(ByVal Value As Integer)
                pi_Index = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
