' Keeps one aCoDpo row in memory together with its lines, each a DpoLineRecord held in one list. A
' new record gets the caller's tax kind and program mode and an Anchor one past the stored
' maximum. Loading by Id copies the row, then builds a DpoLineRecord for each line, ordered by
' ListPosition and numbered from 1. Save writes the record first so its Id exists, then writes
' every line with that Id, creating one default line when the list is empty. ResolvePaymentState
' counts aPmt and aCoDed rows that refer to the record and either reports them or marks or deletes
' the row, while the shared functions read single columns by Id, SId or anchor and tax state.
Imports RenbeTix.Support

Namespace Reports

    Friend Class DpoRecord

        ''' <summary>
        ''' The Status of a pay record or deposit that was issued and is in force (aPy, aPmt), as
        ''' clsEX_Peachtree selects them.
        ''' </summary>
        Friend Enum eCk As Integer
            Issued = cEnum.Status.Active
        End Enum

#Region "INSTANCE VARIABLES"

        ''' <summary>
        ''' Zero until Save inserts the row; Save branches on it, and the lines receive it as their
        ''' IdCoDpo.
        ''' </summary>
        Private ibDpoId As Integer
        Private ibCkActId As Integer

        Private pe_Status As cEnum.Status
        ''' <summary>
        ''' Written to the SId column; GetIdBySId finds a record by this value.
        ''' </summary>
        Private pi_SId As Integer

        Private pe_RecordType As cEnum.RecordType

        Private ips_Title As String
        Private pi_ListPosition As Integer
        Private pe_Anchor As cEnum.DpoAnchor

        Private pe_TaxDed As cEnum.TaxDeductionKind
        Private pe_ProgramMode As cEnum.ProgramMode
        ''' <summary>
        ''' Set to "**" for a new record; FindIdByAnchorAndState matches on this column together
        ''' with Anchor.
        ''' </summary>
        Private ips_TaxState As String


        Private ips_Payee As String
        ''' <summary>
        ''' Created with the object so both constructors can assign its fields directly; the Address
        ''' setter can swap in another instance, which Save then reads.
        ''' </summary>
        Private pc_Address As New cAddress

        Private ips_EMailAddress As String
        Private pi_CheckMemoOption As Integer
        Private ips_CheckMemo As String
        Private ips_CheckMemoUI As String
        Private ips_CheckMemoWH As String

        Private ips_DDBankACH As String
        Private ips_DDAccount As String
        Private pe_DDTransactionCode As cEnum.DDTransactionCode
        Private ips_DDIdNumber As String
        Private pbo_DDIsActive As Boolean
        Private pbo_DDUseAddenda As Boolean
        Private ips_DDRelatedInfo As String

        Private pi_MsgOpt As Integer
        Private ips_MsgFile As String
        Private ips_Reserved As String

        ''' <summary>
        ''' Holds DpoLineRecord objects; LineAL hands out this same list, so the items callers add
        ''' or remove are the ones Save writes.
        ''' </summary>
        Private pal_CoDpoLine As New ArrayList
        Private pbo_Reserved As Boolean

#End Region

#Region "CONSTRUCTORS"

        ''' <summary>
        ''' Queries the connection at construction. The anchor follows the same rule as for lines:
        ''' an empty aCoDpo gives 1, raised to 1000, and a stored maximum of 2000 gives 2001. Id
        ''' stays 0, so the first Save inserts.
        ''' </summary>
        Sub New(ByVal ae_TaxDed As cEnum.TaxDeductionKind, _
                     ByVal ae_ProgramMode As cEnum.ProgramMode)

            'Set the Anchor property

            Dim lo_Command As New OleDb.OleDbCommand
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoDpo"

            Dim lo_MaxAnchor As Object = lo_Command.ExecuteScalar
            Dim li_NewAnchor As Integer = If(IsDBNull(lo_MaxAnchor), 0, CInt(lo_MaxAnchor)) + 1

            If li_NewAnchor < 1000 Then
                li_NewAnchor = 1000
            End If

            Me.ibDpoId = 0
            Me.ibCkActId = 0
            Me.pe_Status = cEnum.Status.Active
            Me.pi_SId = 0
            Me.pe_RecordType = cEnum.RecordType.Dpo
            Me.ips_Title = ""
            ' New records start at position 10000 until a caller sets ListPosition.
            Me.pi_ListPosition = 10000
            Me.pe_Anchor = CType(li_NewAnchor, cEnum.DpoAnchor)

            Me.pe_TaxDed = ae_TaxDed
            Me.pe_ProgramMode = ae_ProgramMode
            Me.ips_TaxState = "**"
            Me.ips_Payee = ""
            Me.pc_Address.Street1 = ""
            Me.pc_Address.Street2 = ""
            Me.pc_Address.City = ""
            Me.pc_Address.State = ""
            Me.pc_Address.PostalCode = ""
            Me.pc_Address.IncludeCountry = False
            Me.pc_Address.Country = ""
            Me.ips_EMailAddress = ""
            Me.pi_CheckMemoOption = 0
            Me.ips_CheckMemo = ""
            Me.ips_CheckMemoUI = ""
            Me.ips_CheckMemoWH = ""
            Me.ips_DDBankACH = ""
            Me.ips_DDAccount = ""
            Me.pe_DDTransactionCode = cEnum.DDTransactionCode.CheckDeposit
            Me.ips_DDIdNumber = ""
            Me.pbo_DDIsActive = False
            Me.pbo_DDUseAddenda = False
            Me.ips_DDRelatedInfo = ""
            Me.pi_MsgOpt = 0
            Me.ips_MsgFile = ""
            Me.ips_Reserved = ""

        End Sub

        ''' <summary>
        ''' Loads by Id with a DataTable rather than a reader, so the connection is free again once
        ''' Fill returns. Rows(0) throws when no row has the Id, and each cast throws on a DBNull
        ''' column.
        ''' </summary>
        Sub New(ByVal ai_Id As Integer)

            Dim lo_Command As New OleDb.OleDbCommand()
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT * FROM aCoDpo WHERE Id =" & CStr(ai_Id)

            Dim lo_Adapter As New System.Data.OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command

            Dim lo_Table As New DataTable
            lo_Adapter.Fill(lo_Table)

            Dim lo_Row As DataRow
            lo_Row = lo_Table.Rows(0)

            Me.ibDpoId = CInt(lo_Row("Id"))
            Me.ibCkActId = CInt(lo_Row("IdCkAct"))
            Me.pe_Status = CType(lo_Row("Status"), cEnum.Status)
            Me.pi_SId = CInt(lo_Row("SId"))
            Me.pe_RecordType = CType(lo_Row("RecordType"), cEnum.RecordType)

            Me.ips_Title = CStr(lo_Row("Title"))
            Me.pi_ListPosition = CInt(lo_Row("ListPosition"))
            Me.pe_Anchor = CType(lo_Row("Anchor"), cEnum.DpoAnchor)


            Me.pe_TaxDed = CType(lo_Row("TaxDed"), cEnum.TaxDeductionKind)
            Me.pe_ProgramMode = CType(lo_Row("ProgramMode"), cEnum.ProgramMode)
            Me.ips_TaxState = CStr(lo_Row("TaxState"))
            Me.ips_Payee = CStr(lo_Row("Payee"))
            Me.pc_Address.Street1 = CStr(lo_Row("Street1"))
            Me.pc_Address.Street2 = CStr(lo_Row("Street2"))
            Me.pc_Address.City = CStr(lo_Row("City"))
            Me.pc_Address.State = CStr(lo_Row("State"))
            Me.pc_Address.PostalCode = CStr(lo_Row("PostalCode"))
            Me.pc_Address.IncludeCountry = CBool(lo_Row("IncludeCountry"))
            Me.pc_Address.Country = CStr(lo_Row("Country"))
            Me.ips_EMailAddress = CStr(lo_Row("EmailAddress"))
            Me.pi_CheckMemoOption = CInt(lo_Row("CheckMemoOption"))
            Me.ips_CheckMemo = CStr(lo_Row("CheckMemo"))
            Me.ips_CheckMemoUI = CStr(lo_Row("CheckMemoUI"))
            Me.ips_CheckMemoWH = CStr(lo_Row("CheckMemoWH"))
            Me.ips_DDBankACH = CStr(lo_Row("DDBankACH"))
            Me.ips_DDAccount = CStr(lo_Row("DDAccount"))
            Me.pe_DDTransactionCode = CType(lo_Row("DDTransactionCode"), cEnum.DDTransactionCode)
            Me.ips_DDIdNumber = CStr(lo_Row("DDIdNumber"))
            Me.pbo_DDIsActive = CBool(lo_Row("DDIsActive"))
            Me.pbo_DDUseAddenda = CBool(lo_Row("DDUseAddenda"))
            Me.ips_DDRelatedInfo = CStr(lo_Row("DDRelatedInfo"))
            Me.pi_MsgOpt = CInt(lo_Row("MsgOption"))
            Me.ips_MsgFile = CStr(lo_Row("MsgFile"))


            ' Reuses the same command and adapter for the line query. Because Fill has already
            ' read all Ids into the table, no reader is open while each DpoLineRecord constructor
            ' runs its own reader on the shared connection.
            lo_Command.CommandText = _
                "SELECT Id FROM aCoDpoLine WHERE IdCoDpo =" & CStr(ibDpoId) & " ORDER BY ListPosition;"
            lo_Adapter.SelectCommand = lo_Command
            lo_Table = New DataTable
            lo_Adapter.Fill(lo_Table)

            Dim li_Index As Integer = 0
            Dim lc_CoDpoLine As DpoLineRecord
            For Each lo_Row In lo_Table.Rows
                ' Incremented before use, so the lines get Index 1, 2, 3 and so on in ListPosition
                ' order.
                li_Index += 1
                lc_CoDpoLine = New DpoLineRecord(CInt(lo_Row("Id")))
                lc_CoDpoLine.Index = li_Index
                Me.pal_CoDpoLine.Add(lc_CoDpoLine)
            Next

        End Sub

#End Region

#Region "PUBIC METHODS"

        ''' <summary>
        ''' Writes the record the same way DpoLineRecord.Save does: select by Id, let the command
        ''' builder supply INSERT or UPDATE, and read back the identity after an insert. The lines
        ''' are saved only after that, because they need this record's Id.
        ''' </summary>
        Public Sub Save()
            Dim lo_Command As New OleDb.OleDbCommand
            Dim lo_Adapter As New System.Data.OleDb.OleDbDataAdapter
            Dim lo_Builder As OleDb.OleDbCommandBuilder
            Dim lo_Table As DataTable
            Dim lo_Row As DataRow
            Dim lo_CoDeposit As DpoLineRecord

            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT * FROM aCoDpo WHERE Id =" & CStr(Me.ibDpoId)

            lo_Adapter.SelectCommand = lo_Command
            lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)

            '-----------------------------------------------------------------------------------------------------
            ' Create and Fill Table
            '-----------------------------------------------------------------------------------------------------
            lo_Table = New DataTable
            lo_Adapter.Fill(lo_Table)

            '-----------------------------------------------------------------------------------------------------
            ' Create Row to Write
            '-----------------------------------------------------------------------------------------------------
            If Me.ibDpoId = 0 Then
                lo_Row = lo_Table.NewRow
            Else
                lo_Row = lo_Table.Rows(0)
            End If

            '-----------------------------------------------------------------------------------------------------
            ' Insert Fields into Row
            '-----------------------------------------------------------------------------------------------------
            lo_Row("IdCkAct") = Me.ibCkActId
            lo_Row("Status") = Me.pe_Status
            lo_Row("SId") = Me.pi_SId
            lo_Row("RecordType") = Me.pe_RecordType
            lo_Row("Title") = Me.ips_Title
            lo_Row("ListPosition") = Me.pi_ListPosition
            lo_Row("Anchor") = Me.pe_Anchor
            ' SAnchor is always written as 0, on inserts and updates alike.
            lo_Row("SAnchor") = 0

            lo_Row("TaxDed") = Me.pe_TaxDed
            lo_Row("ProgramMode") = Me.pe_ProgramMode
            lo_Row("TaxState") = Me.ips_TaxState
            lo_Row("Payee") = Me.ips_Payee
            lo_Row("Street1") = Me.pc_Address.Street1
            lo_Row("Street2") = Me.pc_Address.Street2
            lo_Row("City") = Me.pc_Address.City
            lo_Row("State") = Me.pc_Address.State
            ' DataRow column names are matched without regard to case when no exact match exists,
            ' so this still reaches the column that the Id constructor reads as PostalCode.
            lo_Row("Postalcode") = Me.pc_Address.PostalCode
            lo_Row("IncludeCountry") = Me.pc_Address.IncludeCountry
            lo_Row("Country") = Me.pc_Address.Country
            lo_Row("EmailAddress") = Me.ips_EMailAddress
            lo_Row("CheckMemoOption") = Me.pi_CheckMemoOption
            lo_Row("CheckMemo") = Me.ips_CheckMemo
            lo_Row("CheckMemoUI") = Me.ips_CheckMemoUI
            lo_Row("CheckMemoWH") = Me.ips_CheckMemoWH
            lo_Row("DDBankACH") = Me.ips_DDBankACH
            lo_Row("DDAccount") = Me.ips_DDAccount
            lo_Row("DDTransactionCode") = Me.pe_DDTransactionCode
            lo_Row("DDIdNumber") = Me.ips_DDIdNumber
            lo_Row("DDIsActive") = Me.pbo_DDIsActive
            lo_Row("DDUseAddenda") = Me.pbo_DDUseAddenda
            lo_Row("DDRelatedInfo") = Me.ips_DDRelatedInfo
            lo_Row("MsgOption") = Me.pi_MsgOpt
            lo_Row("MsgFile") = Me.ips_MsgFile

            If Me.ibDpoId = 0 Then
                lo_Table.Rows.Add(lo_Row)
            End If

            '--------------------------------------------------------------------------
            ' Write Record
            '--------------------------------------------------------------------------
            lo_Adapter.Update(lo_Table)

            '-----------------------------------------------------------------------------------------------------
            ' Get Id of new record
            '-----------------------------------------------------------------------------------------------------
            If Me.ibDpoId = 0 Then
                lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoDpo"
                ' From here the Id is nonzero, so the lines below receive a real parent Id and a
                ' repeated Save updates instead of inserting.
                Me.ibDpoId = CInt(lo_Command.ExecuteScalar)
            End If

            ' A record always ends up with at least one line. When none are held, a default line
            ' titled after the record is created. That line is added to LineAL.
            If Me.pal_CoDpoLine.Count = 0 Then
                ' The default line takes its anchor from the DpoLineRecord constructor and is
                ' saved before Index is set, since Index is never stored.
                lo_CoDeposit = New DpoLineRecord
                lo_CoDeposit.IdCoDpo = ibDpoId
                lo_CoDeposit.Title = ips_Title
                lo_CoDeposit.Save()
                lo_CoDeposit.Index = 1
                Me.pal_CoDpoLine.Add(lo_CoDeposit)
            Else
                ' Every held line is pointed at this record, whatever IdCoDpo it had, and a blank
                ' title is filled from the record's title. Each line inserts or updates according
                ' to its own Id.
                For Each lo_CoDeposit In Me.pal_CoDpoLine
                    lo_CoDeposit.IdCoDpo = ibDpoId
                    If lo_CoDeposit.Title = "" Then
                        lo_CoDeposit.Title = ips_Title
                    End If
                    lo_CoDeposit.Save()
                Next
            End If

        End Sub

        ''' <summary>
        ''' Falls back to the bracketed title when Payee is empty: Payee "" and Title "Main" give
        ''' "[Main]". Unlike the Payee property, both empty give "[]" rather than "".
        ''' </summary>
        Public Shared Function GetPayeeOrTitle(ByVal ai_DpoId As Integer) As String

            Dim lo_Command As New OleDb.OleDbCommand()
            Dim ls_Payee, ls_Title As String
            lo_Command.Connection = AppState.Company.Connection

            lo_Command.CommandText = "SELECT Payee FROM aCoDpo WHERE Id = " & CStr(ai_DpoId)
            ls_Payee = CStr(lo_Command.ExecuteScalar)
            If ls_Payee.Length = 0 Then
                lo_Command.CommandText = "SELECT Title FROM aCoDpo WHERE Id = " & CStr(ai_DpoId)
                ls_Title = CStr(lo_Command.ExecuteScalar)
                ls_Payee = "[" & ls_Title & "]"
            End If

            GetPayeeOrTitle = ls_Payee

        End Function

        ''' <summary>
        ''' Returns 1 when active aPmt rows refer to this record and 2 when active aCoDed rows refer
        ''' to any of its lines; the checks run in that order, so 1 wins when both exist. Otherwise,
        ''' references that are not active set the stored Status to ToDelete and return 0. No
        ''' references at all delete the row and return 0, or 100 if the delete throws.
        ''' </summary>
        Public Function ResolvePaymentState() As Integer
            Dim lo_Command As New OleDb.OleDbCommand()
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT Count(*) FROM aPmt " & _
                                "WHERE IdCoDpo = " & CStr(Me.ibDpoId) & _
                                " AND Status = " & CStr(cEnum.Status.Active)

            If CInt(lo_Command.ExecuteScalar) > 0 Then
                Return 1
            Else
                ' Reaches aCoDed through aCoDpoLine, so only deductions tied to one of this
                ' record's lines count.
                lo_Command.CommandText = "SELECT Count(*) " & _
                        " FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo)" & _
                        " INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" & _
                        " WHERE aCoDpoLine.IdCoDpo = " & CStr(Me.ibDpoId) & _
                        " AND aCoDed.Status = " & CStr(cEnum.Status.Active)

                If CInt(lo_Command.ExecuteScalar) > 0 Then
                    Return 2
                Else
                    'There are no Pmts or CoDeds that are active

                    lo_Command.CommandText = "SELECT Count(*) FROM aPmt " & _
                                                "WHERE IdCoDpo = " & CStr(Me.ibDpoId) & _
                                                " AND Status <> " & CStr(cEnum.Status.Active)

                    If CInt(lo_Command.ExecuteScalar) > 0 Then
                        ' Only the stored Status changes; the pe_Status field keeps its value, so
                        ' a later Save writes that value back over ToDelete.
                        lo_Command.CommandText = _
                            "UPDATE aCoDpo SET Status = " & CStr(cEnum.Status.ToDelete) & _
                                              " WHERE Id = " & CStr(Me.ibDpoId)
                        lo_Command.ExecuteNonQuery()
                        Return 0
                    Else
                        lo_Command.CommandText = "SELECT Count(*) " & _
                                " FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo)" & _
                                " INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" & _
                                " WHERE aCoDpoLine.IdCoDpo = " & CStr(Me.ibDpoId) & _
                                " AND aCoDed.Status <> " & CStr(cEnum.Status.Active)

                        If CInt(lo_Command.ExecuteScalar) > 0 Then
                            lo_Command.CommandText = _
                                "UPDATE aCoDpo SET Status = " & CStr(cEnum.Status.ToDelete) & _
                                                  " WHERE Id = " & CStr(Me.ibDpoId)
                            lo_Command.ExecuteNonQuery()
                            Return 0
                        Else

                            'OK, we can zap this guy

                            Try
                                ' Only the aCoDpo row is deleted here; its aCoDpoLine rows are
                                ' left in place.
                                lo_Command.CommandText = _
                                        "DELETE FROM aCoDpo WHERE Id=" & CStr(Me.ibDpoId)
                                lo_Command.ExecuteNonQuery()
                                Return 0
                            Catch ex As Exception
                                Return 100
                            End Try
                        End If
                    End If
                End If
            End If

        End Function

        ''' <summary>
        ''' An Id of 0 returns an empty string without querying.
        ''' </summary>
        Public Shared Function GetTitleById(ByVal ai_Id As Integer) As String

            '' Gets the title of a CoDpo given Id
            Dim lo_Command As OleDb.OleDbCommand

            If ai_Id = 0 Then Return ""
            lo_Command = New OleDb.OleDbCommand
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT Title FROM aCoDpo WHERE Id = " & CStr(ai_Id)

            Return CStr(lo_Command.ExecuteScalar)

        End Function

        ''' <summary>
        ''' An Id of 0 returns 0 without querying; an Id with no row also gives 0, since
        ''' CInt(Nothing) is 0.
        ''' </summary>
        Public Shared Function GetListPositionById(ByVal ai_Id As Integer) As Integer

            '' Gets the ListPosition of a Dpo given Id
            Dim lo_Command As OleDb.OleDbCommand

            If ai_Id = 0 Then Return 0
            lo_Command = New OleDb.OleDbCommand
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT ListPosition FROM aCoDpo WHERE Id = " & CStr(ai_Id)

            Return CInt(lo_Command.ExecuteScalar)

        End Function

        ''' <summary>
        ''' Returns 0 when no record has the SId, and the first match's Id when several do.
        ''' </summary>
        Public Shared Function GetIdBySId(ByVal ai_SId As Integer) As Integer
            Dim lo_Command As New OleDb.OleDbCommand()
            lo_Command.Connection = AppState.Company.Connection

            lo_Command.CommandText = "SELECT Id FROM aCoDpo WHERE SId = " & _
                        CStr(ai_SId)
            Return CInt(lo_Command.ExecuteScalar)

        End Function

        Public Shared Function FindIdByAnchorAndState(ByVal ae_DpoAnchor As cEnum.DpoAnchor, _
                                    ByVal as_TaxState As String) As Integer

            Dim lo_Command As New OleDb.OleDbCommand()
            lo_Command.Connection = AppState.Company.Connection
            lo_Command.CommandText = "SELECT Id FROM aCoDpo " & _
                    "WHERE Anchor = " & CStr(ae_DpoAnchor) & _
                    " AND TaxState = ?"
            ' OleDb binds parameters by position to the ? marker, so the name plays no part in
            ' matching. A Nothing tax state is sent as an empty string.
            lo_Command.Parameters.AddWithValue("@TaxState", If(as_TaxState, ""))

            ' No match gives 0 through CInt(Nothing).
            Return CInt(lo_Command.ExecuteScalar)

        End Function

#End Region

#Region "PROPERTIES"

        Public Property Id() As Integer
            Get
                Return ibDpoId
            End Get
            Set(ByVal Value As Integer)
                ibDpoId = Value
            End Set
        End Property

        Public Property IdCkAct() As Integer
            Get
                Return ibCkActId
            End Get
            Set(ByVal Value As Integer)
                ibCkActId = Value
            End Set
        End Property

        Friend Property Status() As cEnum.Status
            Get
                Return pe_Status
            End Get
            Set(ByVal Value As cEnum.Status)
                pe_Status = Value
            End Set
        End Property

        Public Property SId() As Integer
            Get
                Return pi_SId
            End Get
            Set(ByVal Value As Integer)
                pi_SId = Value
            End Set
        End Property

        Public Property RecordType() As cEnum.RecordType
            Get
                Return pe_RecordType
            End Get
            Set(ByVal Value As cEnum.RecordType)
                pe_RecordType = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return ips_Title
            End Get
            Set(ByVal Value As String)
                ips_Title = Value
            End Set
        End Property

        Public Property ListPosition() As Integer
            Get
                Return pi_ListPosition
            End Get
            Set(ByVal Value As Integer)
                pi_ListPosition = Value
            End Set
        End Property

        Public Property Anchor() As cEnum.DpoAnchor
            Get
                Return pe_Anchor
            End Get
            Set(ByVal Value As cEnum.DpoAnchor)
                pe_Anchor = Value
            End Set
        End Property

        Public Property TaxDed() As cEnum.TaxDeductionKind
            Get
                Return pe_TaxDed
            End Get
            Set(ByVal Value As cEnum.TaxDeductionKind)
                pe_TaxDed = Value
            End Set
        End Property

        Public Property ProgramMode() As cEnum.ProgramMode
            Get
                Return pe_ProgramMode
            End Get
            Set(ByVal Value As cEnum.ProgramMode)
                pe_ProgramMode = Value
            End Set
        End Property

        Public Property TaxState() As String
            Get
                Return ips_TaxState
            End Get
            Set(ByVal Value As String)
                ips_TaxState = Value
            End Set
        End Property

        ''' <summary>
        ''' Derived on read: an empty Payee falls back to the title in brackets, so Title "Main"
        ''' gives "[Main]", and both empty give "". Save stores the raw field, so reading this and
        ''' setting it back would store the bracketed title as the payee.
        ''' </summary>
        Public Property Payee() As String
            Get
                If Me.ips_Payee = "" Then
                    If Me.ips_Title = "" Then
                        Return ""
                    Else
                        Return "[" & ips_Title & "]"
                    End If
                Else
                    Return ips_Payee
                End If
            End Get
            Set(ByVal Value As String)
                ips_Payee = Value
            End Set
        End Property

        ''' <summary>
        ''' The stored payee with no fallback, matching what Save writes.
        ''' </summary>
        Public ReadOnly Property Payee_Clean() As String
            Get
                Return Me.ips_Payee
            End Get
        End Property

        ''' <summary>
        ''' Returns the held instance, so changes to its fields reach the next Save; setting Nothing
        ''' here makes Save throw when it reads the fields.
        ''' </summary>
        Public Property Address() As cAddress
            Get
                Return pc_Address
            End Get
            Set(ByVal Value As cAddress)
                pc_Address = Value
            End Set
        End Property

        Public Property EmailAddress() As String
            Get
                Return ips_EMailAddress
            End Get
            Set(ByVal Value As String)
                ips_EMailAddress = Value
            End Set
        End Property

        Public Property CheckMemoOption() As Integer
            Get
                Return pi_CheckMemoOption
            End Get
            Set(ByVal Value As Integer)
                pi_CheckMemoOption = Value
            End Set
        End Property

        Public Property CheckMemo() As String
            Get
                Return ips_CheckMemo
            End Get
            Set(ByVal Value As String)
                ips_CheckMemo = Value
            End Set
        End Property

        Public Property CheckMemoUI() As String
            Get
                Return ips_CheckMemoUI
            End Get
            Set(ByVal Value As String)
                ips_CheckMemoUI = Value
            End Set
        End Property

        Public Property CheckMemoWH() As String
            Get
                Return ips_CheckMemoWH
            End Get
            Set(ByVal Value As String)
                ips_CheckMemoWH = Value
            End Set
        End Property

        Public Property DDBankACH() As String
            Get
                Return ips_DDBankACH
            End Get
            Set(ByVal Value As String)
                ips_DDBankACH = Value
            End Set
        End Property

        Public Property DDAccount() As String
            Get
                Return ips_DDAccount
            End Get
            Set(ByVal Value As String)
                ips_DDAccount = Value
            End Set
        End Property

        Public Property DDTransactionCode() As cEnum.DDTransactionCode
            Get
                Return pe_DDTransactionCode
            End Get
            Set(ByVal Value As cEnum.DDTransactionCode)
                pe_DDTransactionCode = Value
            End Set
        End Property

        Public Property DDIdNumber() As String
            Get
                Return ips_DDIdNumber
            End Get
            Set(ByVal Value As String)
                ips_DDIdNumber = Value
            End Set
        End Property

        Public Property DDIsActive() As Boolean
            Get
                Return pbo_DDIsActive
            End Get
            Set(ByVal Value As Boolean)
                pbo_DDIsActive = Value
            End Set
        End Property

        Public Property DDUseAddenda() As Boolean
            Get
                Return pbo_DDUseAddenda
            End Get
            Set(ByVal Value As Boolean)
                pbo_DDUseAddenda = Value
            End Set
        End Property

        Public Property DDRelatedInfo() As String
            Get
                Return ips_DDRelatedInfo
            End Get
            Set(ByVal Value As String)
                ips_DDRelatedInfo = Value
            End Set
        End Property

        Public Property MsgOption() As Integer
            Get
                Return Me.pi_MsgOpt
            End Get
            Set(ByVal Value As Integer)
                Me.pi_MsgOpt = Value
            End Set
        End Property

        Public Property MsgFile() As String
            Get
                Return Me.ips_MsgFile
            End Get
            Set(ByVal Value As String)
                Me.ips_MsgFile = Value
            End Set
        End Property

        ''' <summary>
        ''' Save walks this list with a DpoLineRecord loop variable, so every item must be a
        ''' DpoLineRecord; setting it replaces the list Save writes.
        ''' </summary>
        Public Property LineAL() As ArrayList
            Get
                Return pal_CoDpoLine
            End Get
            Set(ByVal Value As ArrayList)
                pal_CoDpoLine = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
