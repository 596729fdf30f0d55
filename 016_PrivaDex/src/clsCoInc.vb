''' <summary>
''' Holds one row of the aCoInc table and moves it between memory and the database through
''' go_Company.Connection. The parameterless constructor builds an unsaved record with a default bit
''' pattern, a flags string derived from it, a fresh anchor and a new GUID; the Id constructor loads
''' an existing row. Save inserts when Id is 0 and updates otherwise, reading the new identity back
''' after an insert, and Delete reports whether a row was removed. The shared functions read single
''' columns or look up an Id by anchor, abbreviation or GUID without building an object, the last
''' two only among active rows.
''' </summary>
Public Class clsCoInc

    ' This = aCoInc

    Private mi_Id As Integer
    Private me_Status As RenbeTix.Support.cEnum.Status
    Private mi_SId As Integer
    Private me_RecordType As RenbeTix.Support.cEnum.RecordType
    Private ms_Title As String
    Private ms_Abbreviation As String
    ''' <summary>
    ''' GetId looks records up by this value alone, without any parent key.
    ''' </summary>
    Private me_Anchor As RenbeTix.Support.cEnum.IncAnchor
    Private mi_ListPosition As Integer
    ''' <summary>
    ''' Built in the parameterless constructor by cGen.SetFlags from a 70-character string and the
    ''' pattern; after that it is stored and loaded as it stands.
    ''' </summary>
    Private ms_Flags As String
    ''' <summary>
    ''' Integer used as a set of bit values; the default is assembled in the parameterless
    ''' constructor.
    ''' </summary>
    Private mi_Pattern As Integer
    Private me_Calculation As RenbeTix.Support.cEnum.IncCalculation
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    Private ms_W2Code As String
    ''' <summary>
    ''' GetOvertime treats the stored value as a set of bits and tests the Overtime bits.
    ''' </summary>
    Private me_ReportCode As RenbeTix.Support.cEnum.ReportCode
    Private mi_IdCoLv As Integer
    ''' <summary>
    ''' Generated once for each new record and saved in IncGUID, where GetId_FromGUID can find it
    ''' later.
    ''' </summary>
    Private ms_IncGUID As String


    ' --------------------------------------------------------------------------------------------------
    '   New
    ' --------------------------------------------------------------------------------------------------
    Public Sub New()

        ' Prepares an unsaved record: Id 0 so Save inserts, a default pattern, the flags derived
        ' from it, the next anchor and a fresh GUID.
        Dim lo_Cmd As OleDb.OleDbCommand

        ' --------------------------------------------------------------------------------------------------
        ' Set default pattern (does not use bit 14)
        ' --------------------------------------------------------------------------------------------------
        Dim li_Pattern As Integer = 1
        ' Summing the values gives 1+2+4+16+32+64+128+256+1024+2048+4096+8192 = 15863; the values
        ' 8, 512 and 16384 are left out, so those bits are clear in the default.
        li_Pattern = li_Pattern + 2 + 4
        li_Pattern = li_Pattern + 16
        li_Pattern = li_Pattern + 32 + 64
        li_Pattern = li_Pattern + 128 + 256
        li_Pattern = li_Pattern + 1024 + 2048
        li_Pattern = li_Pattern + 4096 + 8192


        ' --------------------------------------------------------------------------------------------------
        ' Compute anchor
        ' --------------------------------------------------------------------------------------------------
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' As for DPO lines, the next anchor is one more than the stored maximum, with DBNull from
        ' an empty table counting as 0.
        lo_Cmd.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoInc"
        Dim lo_MaxAnchor As Object = lo_Cmd.ExecuteScalar()
        Dim li_Anchor As Integer = If(IsDBNull(lo_MaxAnchor), 0, CInt(lo_MaxAnchor)) + 1

        ' An empty table gives 1000, and a stored maximum of 1500 gives 1501.
        If li_Anchor < 1000 Then li_Anchor = 1000

        mi_Id = 0
        me_Status = RenbeTix.Support.cEnum.Status.Active
        mi_SId = 0
        me_RecordType = RenbeTix.Support.cEnum.RecordType.Normal
        ms_Title = ""
        ms_Abbreviation = ""
        ' New records get ListPosition -1 and keep it until a caller sets another value.
        mi_ListPosition = -1
        me_Anchor = li_Anchor
        ' SetFlags receives the connection, a string of 70 'F' characters and the pattern, and its
        ' result becomes Flags; the pattern is computed first because this call needs it.
        ms_Flags = RenbeTix.Support.cGen.SetFlags(go_Company.Connection, New String("F"c, 70), li_Pattern)
        mi_Pattern = li_Pattern
        me_Calculation = RenbeTix.Support.cEnum.IncCalculation.Hourly
        mc_Rate = 0
        mc_Basis = 0
        ' W2Code defaults to a single space rather than an empty string.
        ms_W2Code = " "
        me_ReportCode = RenbeTix.Support.cEnum.ReportCode.MinWage
        mi_IdCoLv = 1

        ' Each new object gets its own GUID string here.
        ms_IncGUID = System.Guid.NewGuid.ToString

    End Sub


    ' --------------------------------------------------------------------------------------------------
    '   New (Constructor)
    ' --------------------------------------------------------------------------------------------------
    Public Sub New(ByVal ai_Id As Integer)

        ' When no row has this Id nothing is read, so Id stays 0 and the string fields stay
        ' Nothing; a later Save then inserts a new row.
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Read As OleDb.OleDbDataReader

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoInc WHERE Id =" & ai_Id
        lo_Read = lo_Cmd.ExecuteReader

        Try
            ' Every column read must be non-null, because the implicit conversion of DBNull to
            ' these field types throws.
            Do While lo_Read.Read
                mi_Id = lo_Read("Id")
                me_Status = lo_Read("Status")
                mi_SId = lo_Read("SId")
                me_RecordType = lo_Read("RecordType")
                ms_Title = lo_Read("Title")
                ms_Abbreviation = lo_Read("Abbreviation")
                mi_ListPosition = lo_Read("ListPosition")
                me_Anchor = lo_Read("Anchor")
                ms_Flags = lo_Read("Flags")
                mi_Pattern = lo_Read("Pattern")
                me_Calculation = lo_Read("Calculation")
                mc_Rate = lo_Read("Rate")
                mc_Basis = lo_Read("Basis")
                ms_W2Code = lo_Read("W2Code")
                me_ReportCode = lo_Read("ReportCode")
                mi_IdCoLv = lo_Read("IdCoLv")
                ms_IncGUID = lo_Read("IncGUID")
            Loop
        Finally
            ' Closing in Finally releases the reader even when a column conversion throws.
            lo_Read.Close()
        End Try

    End Sub


    ' --------------------------------------------------------------------------------------------------
    '   Save
    ' --------------------------------------------------------------------------------------------------
    Public Sub Save()
        ' Follows the same steps as clsCoDpoLine.Save: the Id-filtered SELECT supplies the schema
        ' and, for existing records, the row to edit.
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Cb As OleDb.OleDbCommandBuilder
        Dim lo_Row As DataRow
        Dim lo_Dt As DataTable

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoInc WHERE Id =" & mi_Id
        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        ' The builder attached here generates the INSERT or UPDATE command that Update runs;
        ' without it Update has nothing to execute.
        lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)

        lo_Dt = New DataTable
        lo_Da.Fill(lo_Dt)
        ' A new record gets a blank row with the filled schema; an existing one edits the first
        ' fetched row.
        If mi_Id = 0 Then
            lo_Row = lo_Dt.NewRow
        Else
            lo_Row = lo_Dt.Rows(0)
        End If
        lo_Row("SId") = mi_SId
        lo_Row("Status") = me_Status
        lo_Row("RecordType") = me_RecordType
        lo_Row("Title") = ms_Title
        lo_Row("Abbreviation") = ms_Abbreviation
        lo_Row("ListPosition") = mi_ListPosition
        lo_Row("Anchor") = me_Anchor
        ' SAnchor has no field: every save writes 0 to it, and on an update this replaces the
        ' stored value.
        lo_Row("SAnchor") = 0
        lo_Row("Flags") = ms_Flags
        lo_Row("Pattern") = mi_Pattern
        lo_Row("Calculation") = me_Calculation
        lo_Row("Rate") = mc_Rate
        lo_Row("Basis") = mc_Basis
        lo_Row("W2Code") = ms_W2Code
        lo_Row("ReportCode") = me_ReportCode
        lo_Row("IdCoLv") = mi_IdCoLv
        lo_Row("IncGUID") = ms_IncGUID


        ' Only a new row is added; an existing row is already in the table and is marked Modified
        ' by the assignments above.
        If mi_Id = 0 Then lo_Dt.Rows.Add(lo_Row)

        lo_Da.Update(lo_Dt)

        ' The identity generated by the insert is read back so further saves on this object update
        ' the same row.
        If mi_Id = 0 Then
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoInc"
            mi_Id = lo_Cmd.ExecuteScalar
        End If

    End Sub


    ' --------------------------------------------------------------------------------------------------
    '   Delete
    ' --------------------------------------------------------------------------------------------------
    Public Function Delete() As Boolean
        ' Exceptions are not caught here; the result is True only when at least one row was
        ' removed, so a record already deleted gives False.
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "DELETE FROM aCoInc WHERE Id=" & mi_Id
        Return lo_Cmd.ExecuteNonQuery() > 0

    End Function


    ' --------------------------------------------------------------------------------------------------
    '   GetId
    ' --------------------------------------------------------------------------------------------------
    Friend Shared Function GetId(ByVal ae_Anchor As RenbeTix.Support.cEnum.IncAnchor) As Integer
        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        ' Matches on anchor alone; when no row matches ExecuteScalar returns Nothing, which
        ' converts to 0 on return.
        lo_Cmd.CommandText = "SELECT Id FROM aCoInc WHERE Anchor =" & ae_Anchor
        Return lo_Cmd.ExecuteScalar

    End Function


    ' --------------------------------------------------------------------------------------------------
    '   GetTitle
    ' --------------------------------------------------------------------------------------------------
    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Title FROM aCoInc WHERE Id = " & ai_Id
        Return CStr(lo_Cmd.ExecuteScalar())

    End Function


    ' --------------------------------------------------------------------------------------------------
    '   GetAbbreviation
    ' --------------------------------------------------------------------------------------------------
    Public Shared Function GetAbbreviation(ByVal ai_Id As Integer) As String
        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Abbreviation FROM aCoInc WHERE Id = " & ai_Id
        Return CStr(lo_Cmd.ExecuteScalar())

    End Function


    ' --------------------------------------------------------------------------------------------------
    '   GetGUID
    ' --------------------------------------------------------------------------------------------------
    Public Shared Function GetGUID(ByVal ai_Id As Integer) As String

        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT IncGUID FROM aCoInc WHERE Id = " & ai_Id
        Return CStr(lo_Cmd.ExecuteScalar())

    End Function


    ' --------------------------------------------------------------------------------------------------
    '   GetOvertime
    ' --------------------------------------------------------------------------------------------------
    Public Shared Function GetOvertime(ai_id As Integer) As Boolean

        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT ReportCode FROM aCoInc WHERE Id = " & ai_id
        ' A missing row gives Nothing, which CInt turns into code 0.
        Dim le_code As RenbeTix.Support.cEnum.ReportCode = CInt(lo_Cmd.ExecuteScalar())

        ' The And keeps only the Overtime bits, so a code that combines Overtime with other flags
        ' still returns True, while one without all the Overtime bits returns False.
        If (le_code And RenbeTix.Support.cEnum.ReportCode.Overtime) = RenbeTix.Support.cEnum.ReportCode.Overtime Then
            Return True
        Else
            Return False
        End If
    End Function


    ' --------------------------------------------------------------------------------------------------
    '   GetId_FromAbbreviation
    ' --------------------------------------------------------------------------------------------------
    Public Shared Function GetId_FromAbbreviation(ByVal as_Abbreviation As String) As Integer
        '   This function is used to locate benefits in aCoInc table based on old aCoLh.Code for conversion purposes only

        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        ' The abbreviation is passed through a positional OleDb parameter, a Nothing argument is
        ' sent as an empty string, and only rows with Active status are searched.
        lo_Cmd.CommandText = "SELECT Id FROM aCoInc WHERE Abbreviation = ? AND Status = " & RenbeTix.Support.cEnum.Status.Active
        lo_Cmd.Parameters.AddWithValue("?", If(as_Abbreviation, ""))
        ' A DBNull result gives 0; when no row matches ExecuteScalar returns Nothing, which also
        ' converts to 0 on return.
        If IsDBNull(lo_Cmd.ExecuteScalar) Then Return 0
        Return lo_Cmd.ExecuteScalar

    End Function


    ' --------------------------------------------------------------------------------------------------
    '   GetId_FromGUID
    ' --------------------------------------------------------------------------------------------------
    Public Shared Function GetId_FromGUID(ByVal as_IncGUID As String) As Integer

        ' This function is used to locate benefits in aCoInc table based on aEeIncView.IncGUID - sp_UpdateCoInc()

        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        ' Same lookup as by abbreviation, keyed on the IncGUID set by the parameterless
        ' constructor; inactive rows are ignored.
        lo_Cmd.CommandText = "SELECT Id FROM aCoInc WHERE IncGUID = ? AND Status = " & RenbeTix.Support.cEnum.Status.Active
        lo_Cmd.Parameters.AddWithValue("?", If(as_IncGUID, ""))
        If IsDBNull(lo_Cmd.ExecuteScalar) Then Return 0
        Return lo_Cmd.ExecuteScalar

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


    Public Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property


    Friend Property Anchor() As RenbeTix.Support.cEnum.IncAnchor
        Get
            Return me_Anchor
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.IncAnchor)
            me_Anchor = Value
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


    Public Property Flags() As String
        Get
            Return ms_Flags
        End Get
        Set(ByVal Value As String)
            ms_Flags = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a pattern leaves Flags unchanged, because the two are only tied together in the
    ''' parameterless constructor.
    ''' </summary>
    Public Property Pattern() As Integer
        Get
            Return mi_Pattern
        End Get
        Set(ByVal Value As Integer)
            mi_Pattern = Value
        End Set
    End Property

    Friend Property Calculation() As RenbeTix.Support.cEnum.IncCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.IncCalculation)
            me_Calculation = Value
        End Set
    End Property


    Public Property Rate() As Decimal
        Get
            Return mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        Get
            Return mc_Basis
        End Get
        Set(ByVal Value As Decimal)
            mc_Basis = Value
        End Set
    End Property


    Public Property W2Code() As String
        Get
            Return ms_W2Code
        End Get
        Set(ByVal Value As String)
            ms_W2Code = Value
        End Set
    End Property

    Friend Property ReportCode() As RenbeTix.Support.cEnum.ReportCode
        Get
            Return me_ReportCode
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.ReportCode)
            me_ReportCode = Value
        End Set
    End Property


    ''' <summary>
    ''' New records default to 1.
    ''' </summary>
    Public Property IdCoLv() As Integer
        Get
            Return mi_IdCoLv
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoLv = Value
        End Set
    End Property

    Public Property IncGUID() As String
        Get
            Return ms_IncGUID
        End Get
        Set(ByVal Value As String)
            ' Overwriting the GUID changes which record GetId_FromGUID finds after the next Save.
            ms_IncGUID = Value
        End Set
    End Property
End Class
