''' <summary>
''' Represents one row of the aCoDpo table and the ordered list of its aCoDpoLine children, reading
''' and writing through go_Company.Connection. The first constructor builds an unsaved record with
''' Id 0, default values and the next free anchor; the second loads an existing row and its lines by
''' Id. Save inserts or updates the row, takes the new identity, then saves every line under the
''' parent Id and creates one line when there are none. Delete refuses while active payments or
''' deductions refer to the record, marks it Deleted when only inactive ones do, and otherwise
''' removes the row. Shared functions read single columns without building an instance.
''' </summary>
Friend Class clsCoDpo
    Private mi_Id As Integer
    Private mi_IdCkAct As Integer
    ''' <summary>
    ''' Delete changes Status only in the database, so this field keeps its old value after a soft
    ''' delete.
    ''' </summary>
    Private me_Status As RenbeTix.Support.cEnum.Status
    Private mi_SId As Integer
    Private me_RecordType As RenbeTix.Support.cEnum.RecordType
    Private ms_Title As String
    Private mi_ListPosition As Integer
    ''' <summary>
    ''' New records get one more than the table's current maximum anchor, never less than 1000;
    ''' GetId(anchor, state) finds a row by this value together with TaxState.
    ''' </summary>
    Private me_Anchor As RenbeTix.Support.cEnum.DpoAnchor
    Private me_TaxDed As RenbeTix.Support.cEnum.TaxDed
    Private me_ProgramMode As RenbeTix.Support.cEnum.ProgramMode
    Private ms_TaxState As String
    ''' <summary>
    ''' Raw stored payee, which may be empty; the Payee property replaces an empty value with the
    ''' bracketed title, while Payee_Clean and Save use it unchanged.
    ''' </summary>
    Private ms_Payee As String
    ''' <summary>
    ''' Created with the instance so both constructors can assign the address parts directly without
    ''' a Nothing check.
    ''' </summary>
    Private mo_Address As New RenbeTix.Support.cAddress
    Private ms_EmailAddress As String
    Private mi_CheckMemoOption As Integer
    Private ms_CheckMemo As String
    Private ms_CheckMemoUI As String
    Private ms_CheckMemoWH As String
    Private ms_DDBankACH As String
    Private ms_DDAccount As String
    Private me_DDTransactionCode As RenbeTix.Support.cEnum.DDTransactionCode
    Private ms_DDIdNumber As String
    Private mb_DDIsActive As Boolean
    Private mb_DDUseAddenda As Boolean
    Private ms_DDRelatedInfo As String
    Private mi_MsgOption As Integer
    Private ms_MsgFile As String
    Private ms_MsgText As String
    ''' <summary>
    ''' Holds clsCoDpoLine objects, in ListPosition order when loaded; Save writes each one and
    ''' casts every element to clsCoDpoLine.
    ''' </summary>
    Private mo_LineAL As New ArrayList
    Private mb_MsgActive As Boolean

    ''' <summary>
    ''' Builds a record that exists only in memory until Save runs; it already queries the table to
    ''' reserve an anchor number, so the connection must be open.
    ''' </summary>
    Sub New(ByVal ae_TaxDed As RenbeTix.Support.cEnum.TaxDed, ByVal ae_ProgramMode As RenbeTix.Support.cEnum.ProgramMode)
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoDpo"
        Dim lo_MaxAnchor As Object = lo_Cmd.ExecuteScalar
        ' MAX over an empty table yields DBNull, which counts as 0, so the first anchor would be 1
        ' before the floor below; a current maximum of 1500 gives 1501.
        Dim li_Anchor As Integer = If(IsDBNull(lo_MaxAnchor), 0, CInt(lo_MaxAnchor)) + 1
        ' Keeps new anchors at 1000 or above, so an empty table or one whose maximum is below 999
        ' yields exactly 1000.
        If li_Anchor < 1000 Then li_Anchor = 1000
        ' Id 0 marks the record as unsaved; Save inserts a new row and reads back the identity
        ' whenever it sees 0.
        mi_Id = 0
        mi_IdCkAct = 0
        me_Status = RenbeTix.Support.cEnum.Status.Active
        mi_SId = 0
        me_RecordType = RenbeTix.Support.cEnum.RecordType.Normal
        ms_Title = ""
        mi_ListPosition = 10000
        me_Anchor = CType(li_Anchor, RenbeTix.Support.cEnum.DpoAnchor)
        me_TaxDed = ae_TaxDed
        me_ProgramMode = ae_ProgramMode
        ' New records start with the literal "**" as tax state, which GetId(anchor, state)
        ' compares verbatim.
        ms_TaxState = "**"
        ms_Payee = ""
        mo_Address.Street1 = ""
        mo_Address.Street2 = ""
        mo_Address.City = ""
        mo_Address.State = ""
        mo_Address.PostalCode = ""
        mo_Address.IncludeCountry = False
        mo_Address.Country = ""
        ms_EmailAddress = ""
        mi_CheckMemoOption = 0
        ms_CheckMemo = ""
        ms_CheckMemoUI = ""
        ms_CheckMemoWH = ""
        ms_DDBankACH = ""
        ms_DDAccount = ""
        me_DDTransactionCode = RenbeTix.Support.cEnum.DDTransactionCode.CheckingDeposit
        ms_DDIdNumber = ""
        mb_DDIsActive = False
        mb_DDUseAddenda = False
        ms_DDRelatedInfo = ""
        mi_MsgOption = 0
        ms_MsgFile = ""
        ms_MsgText = ""
    End Sub

    ''' <summary>
    ''' Loads the row with the given Id and then every line that belongs to it; if no row has that
    ''' Id, Rows(0) raises an exception and no instance is made.
    ''' </summary>
    Sub New(ByVal ai_Id As Integer)
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoDpo WHERE Id =" & ai_Id
        Dim lo_Da As New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        Dim lo_Dt As New DataTable
        lo_Da.Fill(lo_Dt)
        Dim lo_Dr As DataRow = lo_Dt.Rows(0)
        ' Each column is assigned through implicit conversion, so a NULL in any of them raises a
        ' cast error instead of loading a default.
        mi_Id = lo_Dr("Id")
        mi_IdCkAct = lo_Dr("IdCkAct")
        me_Status = lo_Dr("Status")
        mi_SId = lo_Dr("SId")
        me_RecordType = lo_Dr("RecordType")
        ms_Title = lo_Dr("Title")
        mi_ListPosition = lo_Dr("ListPosition")
        me_Anchor = lo_Dr("Anchor")
        me_TaxDed = lo_Dr("TaxDed")
        me_ProgramMode = lo_Dr("ProgramMode")
        ms_TaxState = lo_Dr("TaxState")
        ms_Payee = lo_Dr("Payee")
        mo_Address.Street1 = lo_Dr("Street1")
        mo_Address.Street2 = lo_Dr("Street2")
        mo_Address.City = lo_Dr("City")
        mo_Address.State = lo_Dr("State")
        mo_Address.PostalCode = lo_Dr("PostalCode")
        mo_Address.IncludeCountry = lo_Dr("IncludeCountry")
        mo_Address.Country = lo_Dr("Country")
        ms_EmailAddress = lo_Dr("EmailAddress")
        mi_CheckMemoOption = lo_Dr("CheckMemoOption")
        ms_CheckMemo = lo_Dr("CheckMemo")
        ms_CheckMemoUI = lo_Dr("CheckMemoUI")
        ms_CheckMemoWH = lo_Dr("CheckMemoWH")
        ms_DDBankACH = lo_Dr("DDBankACH")
        ms_DDAccount = lo_Dr("DDAccount")
        me_DDTransactionCode = lo_Dr("DDTransactionCode")
        ms_DDIdNumber = lo_Dr("DDIdNumber")
        mb_DDIsActive = lo_Dr("DDIsActive")
        mb_DDUseAddenda = lo_Dr("DDUseAddenda")
        ms_DDRelatedInfo = lo_Dr("DDRelatedInfo")
        mi_MsgOption = lo_Dr("MsgOption")
        ms_MsgFile = lo_Dr("MsgFile")
        'read/build CoDpoLine items
        lo_Cmd.CommandText = "SELECT Id FROM aCoDpoLine WHERE IdCoDpo =" & mi_Id & " ORDER BY ListPosition;"
        lo_Da.SelectCommand = lo_Cmd
        lo_Dt = New DataTable
        lo_Da.Fill(lo_Dt)
        Dim li_I As Integer = 0
        For Each lo_Dr In lo_Dt.Rows
            ' Index is 1-based in load order, so three lines get 1, 2 and 3 whatever their
            ' ListPosition values are.
            li_I += 1
            Dim lo_DpoLine As New clsCoDpoLine(CInt(lo_Dr("Id")))
            lo_DpoLine.Index = li_I
            mo_LineAL.Add(lo_DpoLine)
        Next
    End Sub

    ''' <summary>
    ''' Writes every persisted field to aCoDpo and then saves all lines; lines can only be linked
    ''' after the parent has an Id, so the row is written first.
    ''' </summary>
    Public Sub Save()
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' With mi_Id 0 this select matches no rows, but the table still receives the schema needed
        ' for NewRow and for the command builder.
        lo_Cmd.CommandText = "SELECT * FROM aCoDpo WHERE Id =" & mi_Id
        Dim lo_Da As New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        ' The builder derives INSERT and UPDATE statements from the select, so Update below can
        ' issue either statement from the row state.
        Dim lo_CB As New OleDb.OleDbCommandBuilder(lo_Da)
        Dim lo_Dt As New DataTable
        lo_Da.Fill(lo_Dt)
        Dim lo_Dr As DataRow
        If mi_Id = 0 Then
            lo_Dr = lo_Dt.NewRow
        Else
            lo_Dr = lo_Dt.Rows(0)
        End If
        lo_Dr("IdCkAct") = mi_IdCkAct
        lo_Dr("Status") = me_Status
        lo_Dr("SId") = mi_SId
        lo_Dr("RecordType") = me_RecordType
        lo_Dr("Title") = ms_Title
        lo_Dr("ListPosition") = mi_ListPosition
        lo_Dr("Anchor") = me_Anchor
        ' SAnchor has no field in this class and is written as 0 on every save.
        lo_Dr("SAnchor") = 0
        lo_Dr("TaxDed") = me_TaxDed
        lo_Dr("ProgramMode") = me_ProgramMode
        lo_Dr("TaxState") = ms_TaxState
        lo_Dr("Payee") = ms_Payee
        lo_Dr("Street1") = mo_Address.Street1
        lo_Dr("Street2") = mo_Address.Street2
        lo_Dr("City") = mo_Address.City
        lo_Dr("State") = mo_Address.State
        lo_Dr("Postalcode") = mo_Address.PostalCode
        lo_Dr("IncludeCountry") = mo_Address.IncludeCountry
        lo_Dr("Country") = mo_Address.Country
        lo_Dr("EmailAddress") = ms_EmailAddress
        lo_Dr("CheckMemoOption") = mi_CheckMemoOption
        lo_Dr("CheckMemo") = ms_CheckMemo
        lo_Dr("CheckMemoUI") = ms_CheckMemoUI
        lo_Dr("CheckMemoWH") = ms_CheckMemoWH
        lo_Dr("DDBankACH") = ms_DDBankACH
        lo_Dr("DDAccount") = ms_DDAccount
        lo_Dr("DDTransactionCode") = me_DDTransactionCode
        lo_Dr("DDIdNumber") = ms_DDIdNumber
        lo_Dr("DDIsActive") = mb_DDIsActive
        lo_Dr("DDUseAddenda") = mb_DDUseAddenda
        lo_Dr("DDRelatedInfo") = ms_DDRelatedInfo
        lo_Dr("MsgOption") = mi_MsgOption
        lo_Dr("MsgFile") = ms_MsgFile
        ' An existing row is already in the table and Update sends an UPDATE for it; only a new
        ' row is added, which makes Update send an INSERT.
        If mi_Id = 0 Then
            lo_Dt.Rows.Add(lo_Dr)
        End If
        lo_Da.Update(lo_Dt)
        If mi_Id = 0 Then
            ' @@IDENTITY returns the last identity created on this connection, which is the row
            ' just inserted, so this query must follow Update directly.
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoDpo"
            mi_Id = CInt(lo_Cmd.ExecuteScalar)
        End If
        'Dpo Line handling -----------------
        If mo_LineAL.Count = 0 Then
            Dim lo_DpoLine As New clsCoDpoLine
            lo_DpoLine.IdCoDpo = mi_Id
            lo_DpoLine.Title = ms_Title
            lo_DpoLine.Save()
            mo_LineAL.Add(lo_DpoLine)
        Else
            For Each lo_DpoLine As clsCoDpoLine In mo_LineAL
                lo_DpoLine.IdCoDpo = mi_Id
                ' Lines with an empty title take the parent's title; lines that already have a
                ' title keep it even when the parent title changes.
                If lo_DpoLine.Title = "" Then lo_DpoLine.Title = ms_Title
                lo_DpoLine.Save()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the payee straight from the table; an empty payee falls back to the bracketed title,
    ''' so Title "Rent" gives "[Rent]", and an empty title gives "[]" where the Payee property
    ''' returns "".
    ''' </summary>
    Public Shared Function GetPayee(ByVal ai_Id As Integer) As String
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Payee FROM aCoDpo WHERE Id = " & ai_Id
        Dim ls_Payee As String = CStr(lo_Cmd.ExecuteScalar)
        If ls_Payee.Length = 0 Then
            lo_Cmd.CommandText = "SELECT Title FROM aCoDpo WHERE Id = " & ai_Id
            ls_Payee = "[" & CStr(lo_Cmd.ExecuteScalar) & "]"
        End If
        Return ls_Payee
    End Function

    ''' <summary>
    ''' Returns 1 when active payments use the record and 2 when active deductions on its lines do;
    ''' it returns 0 after a soft or hard delete and 100 when the final DELETE fails.
    ''' </summary>
    Public Function Delete() As Integer
        'Used Payments? ------------------------------------------------
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' The Status enum is joined into the SQL as its numeric value; active usage is checked
        ' first, so any active reference blocks both kinds of delete.
        lo_Cmd.CommandText = "SELECT Count(*) FROM aPmt WHERE IdCoDpo = " & mi_Id & " AND Status = " & RenbeTix.Support.cEnum.Status.Active
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then Return 1
        'Used Deduction? -----------------------------------------------
        lo_Cmd.CommandText = "SELECT Count(*) " & _
           " FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo)" & _
           " INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" & _
           " WHERE aCoDpoLine.IdCoDpo = " & mi_Id & " AND aCoDed.Status = " & RenbeTix.Support.cEnum.Status.Active
        ' Counts deductions reached through this record's lines, joining aCoDpo to aCoDpoLine to
        ' aCoDed.
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then Return 2
        'Some used?...make inactive instead
        lo_Cmd.CommandText = "SELECT Count(*) FROM aPmt WHERE IdCoDpo = " & mi_Id & " AND Status <> " & RenbeTix.Support.cEnum.Status.Active
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then
            lo_Cmd.CommandText = "UPDATE aCoDpo SET Status = " & RenbeTix.Support.cEnum.Status.Deleted & " WHERE Id = " & mi_Id
            lo_Cmd.ExecuteNonQuery()
            Return 0
        End If
        lo_Cmd.CommandText = "SELECT Count(*) " & _
           " FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo)" & _
           " INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" & _
           " WHERE aCoDpoLine.IdCoDpo = " & mi_Id & " AND aCoDed.Status <> " & RenbeTix.Support.cEnum.Status.Active
        ' The same soft delete applies when only inactive deductions refer to the record's lines.
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then
            lo_Cmd.CommandText = "UPDATE aCoDpo SET Status = " & RenbeTix.Support.cEnum.Status.Deleted & " WHERE Id = " & mi_Id
            lo_Cmd.ExecuteNonQuery()
            Return 0
        End If
        'delete all --------------------------------------------------------
        Try
            lo_Cmd.CommandText = "DELETE FROM aCoDpo WHERE Id=" & mi_Id
            lo_Cmd.ExecuteNonQuery()
            Return 0
        Catch ex As Exception
            Return 100
        End Try
    End Function

    ''' <summary>
    ''' An Id of 0 returns "" without touching the database.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
        If ai_Id = 0 Then Return ""
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Title FROM aCoDpo WHERE Id = " & ai_Id
        Return CStr(lo_Cmd.ExecuteScalar)
    End Function

    ''' <summary>
    ''' An Id of 0 returns 0 without a query, matching the unsaved Id value.
    ''' </summary>
    Public Shared Function GetPosition(ByVal ai_Id As Integer) As Integer
        If ai_Id = 0 Then Return 0
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT ListPosition FROM aCoDpo WHERE Id = " & ai_Id
        Return CInt(lo_Cmd.ExecuteScalar)
    End Function

    ''' <summary>
    ''' ExecuteScalar returns Nothing when no row matches, and CInt turns that into 0; when several
    ''' rows share the SId, the first row returned wins.
    ''' </summary>
    Public Shared Function GetId(ByVal ai_SId As Integer) As Integer
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id FROM aCoDpo WHERE SId = " & ai_SId
        Return CInt(lo_Cmd.ExecuteScalar)
    End Function
    ''' <summary>
    ''' TaxState goes in as a positional parameter, since OleDb binds "?" markers by order and not
    ''' by name; a Nothing state is sent as "".
    ''' </summary>
    Public Shared Function GetId(ByVal ae_Anchor As RenbeTix.Support.cEnum.DpoAnchor, ByVal as_State As String) As Integer
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id FROM aCoDpo WHERE Anchor = " & ae_Anchor & " AND TaxState = ?"
        lo_Cmd.Parameters.AddWithValue("@TaxState", If(as_State, ""))
        Return CInt(lo_Cmd.ExecuteScalar)
    End Function

#Region " Propertys "
    ''' <summary>
    ''' Setting this changes which row Save updates; setting it to 0 makes the next Save insert a
    ''' new row.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdCkAct() As Integer
        Get
            Return mi_IdCkAct
        End Get
        Set(ByVal Value As Integer)
            mi_IdCkAct = Value
        End Set
    End Property

    ''' <summary>
    ''' Save writes this value, but the loading constructor and Delete read and change the database
    ''' status on their own.
    ''' </summary>
    Friend Property Status() As RenbeTix.Support.cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.Status)
            me_Status = Value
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

    Public Property RecordType() As RenbeTix.Support.cEnum.RecordType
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

    ''' <summary>
    ''' New records start at 10000; the value is saved as-is and GetPosition reads it back.
    ''' </summary>
    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' Save writes whatever anchor is set here, and nothing in this class checks it against other
    ''' rows.
    ''' </summary>
    Public Property Anchor() As RenbeTix.Support.cEnum.DpoAnchor
        Get
            Return me_Anchor
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DpoAnchor)
            me_Anchor = Value
        End Set
    End Property

    Public Property TaxDed() As RenbeTix.Support.cEnum.TaxDed
        Get
            Return me_TaxDed
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.TaxDed)
            me_TaxDed = Value
        End Set
    End Property

    Public Property ProgramMode() As RenbeTix.Support.cEnum.ProgramMode
        Get
            Return me_ProgramMode
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.ProgramMode)
            me_ProgramMode = Value
        End Set
    End Property

    Public Property TaxState() As String
        Get
            Return ms_TaxState
        End Get
        Set(ByVal Value As String)
            ms_TaxState = Value
        End Set
    End Property

    ''' <summary>
    ''' For display: Payee "" with Title "Rent" returns "[Rent]", and when both are empty it returns
    ''' "".
    ''' </summary>
    Public Property Payee() As String
        Get
            If ms_Payee = "" Then
                If ms_Title = "" Then Return ""
                Return "[" & ms_Title & "]"
            Else
                Return ms_Payee
            End If
        End Get
        Set(ByVal Value As String)
            ms_Payee = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored payee without the title fallback, so an empty payee stays "" here while
    ''' Payee would show "[Rent]".
    ''' </summary>
    Public ReadOnly Property Payee_Clean() As String
        Get
            Return ms_Payee
        End Get
    End Property

    ''' <summary>
    ''' Returns the same address object the class holds, so changes made through it are written on
    ''' the next Save.
    ''' </summary>
    Public Property Address() As RenbeTix.Support.cAddress
        Get
            Return mo_Address
        End Get
        Set(ByVal Value As RenbeTix.Support.cAddress)
            mo_Address = Value
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return ms_EmailAddress
        End Get
        Set(ByVal Value As String)
            ms_EmailAddress = Value
        End Set
    End Property

    Public Property CheckMemoOption() As Integer
        Get
            Return mi_CheckMemoOption
        End Get
        Set(ByVal Value As Integer)
            mi_CheckMemoOption = Value
        End Set
    End Property

    Public Property CheckMemo() As String
        Get
            Return ms_CheckMemo
        End Get
        Set(ByVal Value As String)
            ms_CheckMemo = Value
        End Set
    End Property

    Public Property CheckMemoUI() As String
        Get
            Return ms_CheckMemoUI
        End Get
        Set(ByVal Value As String)
            ms_CheckMemoUI = Value
        End Set
    End Property

    Public Property CheckMemoWH() As String
        Get
            Return ms_CheckMemoWH
        End Get
        Set(ByVal Value As String)
            ms_CheckMemoWH = Value
        End Set
    End Property

    Public Property DDBankACH() As String
        Get
            Return ms_DDBankACH
        End Get
        Set(ByVal Value As String)
            ms_DDBankACH = Value
        End Set
    End Property

    Public Property DDAccount() As String
        Get
            Return ms_DDAccount
        End Get
        Set(ByVal Value As String)
            ms_DDAccount = Value
        End Set
    End Property

    Public Property DDTransactionCode() As RenbeTix.Support.cEnum.DDTransactionCode
        Get
            Return me_DDTransactionCode
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DDTransactionCode)
            me_DDTransactionCode = Value
        End Set
    End Property

    Public Property DDIdNumber() As String
        Get
            Return ms_DDIdNumber
        End Get
        Set(ByVal Value As String)
            ms_DDIdNumber = Value
        End Set
    End Property

    Public Property DDIsActive() As Boolean
        Get
            Return mb_DDIsActive
        End Get
        Set(ByVal Value As Boolean)
            mb_DDIsActive = Value
        End Set
    End Property

    Public Property DDUseAddenda() As Boolean
        Get
            Return mb_DDUseAddenda
        End Get
        Set(ByVal Value As Boolean)
            mb_DDUseAddenda = Value
        End Set
    End Property

    Public Property DDRelatedInfo() As String
        Get
            Return ms_DDRelatedInfo
        End Get
        Set(ByVal Value As String)
            ms_DDRelatedInfo = Value
        End Set
    End Property

    Public Property MsgOption() As Integer
        Get
            Return mi_MsgOption
        End Get
        Set(ByVal Value As Integer)
            mi_MsgOption = Value
        End Set
    End Property

    Public Property MsgFile() As String
        Get
            Return ms_MsgFile
        End Get
        Set(ByVal Value As String)
            ms_MsgFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Replacing the list changes which lines Save writes; every element must be a clsCoDpoLine or
    ''' the loop in Save fails.
    ''' </summary>
    Public Property LineAL() As ArrayList
        Get
            Return mo_LineAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_LineAL = Value
        End Set
    End Property
#End Region
End Class
