' Maps one row of the aCoLv table onto an object, using the shared company OleDb connection in
' Global.Reports.AppState.Company. That connection must already be open, because the commands here
' call ExecuteScalar, ExecuteReader and ExecuteNonQuery on it directly. A new instance starts with
' defaults and an Anchor one above the table's current maximum. The Id constructor copies a stored
' row into the fields. Save writes the fields back, inserting when Id is 0 and updating otherwise,
' then stores the generated Id; Delete and the shared GetTitle work by Id without loading the row.
Namespace RenbeTix
Public Class CompensatoryLeave
    '*******************************************************************************************************
    '* Attributes
    '*******************************************************************************************************
    '* Primary Attributes
    Private mi_Id As Integer  'Id
    Private me_Status As Support.cEnum.Status  'Status
    Private me_RecordType As Support.cEnum.RecordType  'RecordType

    '* Specific Attibutes
    Private ms_Title As String  'Title
    Private ms_ShortTitle As String  'ShortTitle
    Private ms_Abbreviation As String  'Abbreviation
    Private mi_ListPosition As Integer  'ListPosition
    Private me_Anchor As Support.cEnum.LvAnchor  'Anchor
    Private ms_SAnchor As String  'SAnchor
    Private me_EarnCalculation As Support.cEnum.LvEarnCalculation  'EarnCalculation
    Private me_UseCalculation As Support.cEnum.LvUseCalculation  'UseCalculation
    Private mb_OvertimeFlag As Boolean  'OvertimeFlag


    '*******************************************************************************************************
    '* Constructors
    '*******************************************************************************************************
    Public Sub New()
        'Get Lv Anchor.
        Dim ldtm_Command As New OleDb.OleDbCommand
        ' The next Anchor is the largest stored Anchor plus one, with a floor of 1000. On an empty
        ' table MAX returns DBNull, giving 0 + 1 = 1, which is raised to 1000. A stored maximum of
        ' 1004 gives 1005, and a maximum of 12 gives 13, which is also raised to 1000.
        ldtm_Command.Connection = Global.Reports.AppState.Company.Connection
        ldtm_Command.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoLv"
        Dim lo_MaxAnchor As Object = ldtm_Command.ExecuteScalar()
        Dim li_Anchor As Integer = If(IsDBNull(lo_MaxAnchor), 0, CInt(lo_MaxAnchor)) + 1
        If li_Anchor < 1000 Then
            li_Anchor = 1000
        End If

        'Attributes
        mi_Id = 0  'Id
        me_Status = Support.cEnum.Status.Active  'Status
        me_RecordType = Support.cEnum.RecordType.LvDefinition  'RecordType

        ms_Title = ""  'Title
        ms_ShortTitle = ""  'ShortTitle
        ms_Abbreviation = ""  'Abbreviation
        mi_ListPosition = 0  'ListPosition
        ' CShort throws an OverflowException if the computed anchor exceeds 32767, so construction
        ' fails once stored anchors reach that value.
        me_Anchor = CType(CShort(li_Anchor), Support.cEnum.LvAnchor)  'Anchor
        ms_SAnchor = "0"  'SAnchor
        me_EarnCalculation = Support.cEnum.LvEarnCalculation.Formula  'EarnCalculation
        me_UseCalculation = Support.cEnum.LvUseCalculation.Formula  'UseCalculation
        mb_OvertimeFlag = False  'OvertimeFlag

        End Sub

    ''' <summary>
    ''' If no row matches ai_Id, the loop never runs and every field keeps its type default: 0,
    ''' Nothing for strings and False. A DBNull in any column makes its implicit conversion throw.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim ldtm_Command As New OleDb.OleDbCommand
        ldtm_Command.Connection = Global.Reports.AppState.Company.Connection
        ldtm_Command.CommandText = "SELECT * FROM aCoLv WHERE Id =" & ai_Id
        Dim ldtr_Reader As OleDb.OleDbDataReader = ldtm_Command.ExecuteReader
        While ldtr_Reader.Read
            mi_Id = ldtr_Reader("Id")
            me_Status = CType(ldtr_Reader("Status"), Support.cEnum.Status)
            me_RecordType = CType(ldtr_Reader("RecordType"), Support.cEnum.RecordType)

            ms_Title = ldtr_Reader("Title")
            ms_ShortTitle = ldtr_Reader("ShortTitle")
            ms_Abbreviation = ldtr_Reader("Abbreviation")
            mi_ListPosition = ldtr_Reader("ListPosition")
            me_Anchor = CType(ldtr_Reader("Anchor"), Support.cEnum.LvAnchor)
            ms_SAnchor = ldtr_Reader("SAnchor")
            me_EarnCalculation = CType(ldtr_Reader("EarnCalculation"), Support.cEnum.LvEarnCalculation)
            me_UseCalculation = CType(ldtr_Reader("UseCalculation"), Support.cEnum.LvUseCalculation)
            mb_OvertimeFlag = ldtr_Reader("OvertimeFlag")
        End While
        ' The reader must be closed before the connection can run another command, since an OleDb
        ' connection allows only one open data reader.
        ldtr_Reader.Close()
    End Sub

    '*******************************************************************************************************
    '* Methods
    '*******************************************************************************************************
    '* Save
    Public Sub Save()
        Dim ldtt_Table As New DataTable
        Dim ldtr_Row As DataRow
        Dim ldtm_Command As New OleDb.OleDbCommand
        Dim ldta_Adapter As OleDb.OleDbDataAdapter
        Dim ldtcb_Builder As OleDb.OleDbCommandBuilder

        'Establish table.
        ldtm_Command.Connection = Global.Reports.AppState.Company.Connection
        ' Filling from this query gives the command builder the column schema it needs to generate
        ' the INSERT and UPDATE statements. For an existing Id it also supplies the row to change.
        ldtm_Command.CommandText = "SELECT TOP 1 * FROM aCoLv WHERE Id =" & mi_Id
        ldta_Adapter = New OleDb.OleDbDataAdapter
        ldta_Adapter.SelectCommand = ldtm_Command
        ldtcb_Builder = New OleDb.OleDbCommandBuilder(ldta_Adapter)
        ldta_Adapter.Fill(ldtt_Table)

        'Define record to be updated.
        If mi_Id = 0 Then
            ldtr_Row = ldtt_Table.NewRow()
        Else
            ' If the stored row no longer exists, for example after Delete, the table is empty and
            ' Rows(0) throws.
            ldtr_Row = ldtt_Table.Rows(0)
        End If

        'Set rows to class values.
        ldtr_Row("Status") = me_Status
        ldtr_Row("RecordType") = me_RecordType

        ldtr_Row("Title") = ms_Title
        ldtr_Row("ShortTitle") = ms_ShortTitle
        ldtr_Row("Abbreviation") = ms_Abbreviation
        ldtr_Row("ListPosition") = mi_ListPosition
        ldtr_Row("Anchor") = me_Anchor
        ldtr_Row("SAnchor") = ms_SAnchor
        ldtr_Row("EarnCalculation") = me_EarnCalculation
        ldtr_Row("UseCalculation") = me_UseCalculation
        ldtr_Row("OvertimeFlag") = mb_OvertimeFlag

        ' Only a new row is added to the table. A fetched row is already in it, and its edits mark
        ' it Modified, so Update issues an UPDATE rather than an INSERT.
        If mi_Id = 0 Then
            ldtt_Table.Rows.Add(ldtr_Row)
        End If
        'Save to database and get new id.
        ldta_Adapter.Update(ldtt_Table)
        If mi_Id = 0 Then
            ' @@IDENTITY returns the last identity value generated on this connection. It
            ' therefore has to run on the same connection immediately after Update, and
            ' ExecuteScalar takes the first column of the first returned row.
            ldtm_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoLv"
            mi_Id = CInt(ldtm_Command.ExecuteScalar)
        End If
    End Sub
    '* Delete
    Public Function Delete() As Boolean
        Dim ldtm_Command As New OleDb.OleDbCommand
        ldtm_Command.Connection = Global.Reports.AppState.Company.Connection
        ' The count of affected rows from ExecuteNonQuery is not checked, so True is returned even
        ' when no row had this Id. The object keeps its Id afterwards.
        ldtm_Command.CommandText = "DELETE FROM aCoLv WHERE Id = " & mi_Id
        ldtm_Command.ExecuteNonQuery()
        Return True
    End Function


    '*******************************************************************************************************
    '* Functions
    '*******************************************************************************************************
    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
        Dim ldtm_Command As New OleDb.OleDbCommand
        ldtm_Command.Connection = Global.Reports.AppState.Company.Connection
        ldtm_Command.CommandText = "SELECT Title FROM aCoLv WHERE Id = " & ai_Id
        ' CStr throws if the stored Title is DBNull.
        Return CStr(ldtm_Command.ExecuteScalar)

    End Function

    '*******************************************************************************************************
    '* Properties
    '*******************************************************************************************************
    '* Primary - No Display 
    Public Property Id() As Integer
        Get
            ' Id alone decides what Save does: 0 appends a new row, and any other value makes Save
            ' load and overwrite the row with that Id.
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Friend Property Status() As Support.cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As Support.cEnum.Status)
            me_Status = Value
        End Set
    End Property
    Friend Property RecordType() As Support.cEnum.RecordType
        Get
            Return me_RecordType
        End Get
        Set(ByVal Value As Support.cEnum.RecordType)
            me_RecordType = Value
        End Set
    End Property

    '* Specific - No Display
     'Anchor
    Friend Property Anchor() As Support.cEnum.LvAnchor
        Get
            ' A value assigned here is saved unchanged; the max-plus-one rule applies only in the
            ' parameterless constructor.
            Return me_Anchor
        End Get
        Set(ByVal Value As Support.cEnum.LvAnchor)
            me_Anchor = Value
        End Set
    End Property
    Public Property SAnchor() As String
        Get
            ' Held as free text with no conversion; new instances start at "0".
            Return ms_SAnchor
        End Get
        Set(ByVal Value As String)
            ms_SAnchor = Value
        End Set
    End Property
    Friend Property EarnCalculation() As Support.cEnum.LvEarnCalculation
        Get
            ' Persisted as the enum's numeric value and cast back from the column when loaded; new
            ' instances default to Formula.
            Return me_EarnCalculation
        End Get
        Set(ByVal Value As Support.cEnum.LvEarnCalculation)
            me_EarnCalculation = Value
        End Set
    End Property
    Friend Property UseCalculation() As Support.cEnum.LvUseCalculation
        Get
            ' Handled in the same way as EarnCalculation: stored as a number and defaulting to
            ' Formula.
            Return me_UseCalculation
        End Get
        Set(ByVal Value As Support.cEnum.LvUseCalculation)
            me_UseCalculation = Value
        End Set
    End Property


    '* Specific - Display
    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property
    Public Property ShortTitle() As String
        Get
            Return ms_ShortTitle
        End Get
        Set(ByVal Value As String)
            ms_ShortTitle = Value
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
    Public Property OvertimeFlag() As Boolean
        Get
            ' Read from the OvertimeFlag column by implicit conversion, so a DBNull there makes
            ' the Id constructor throw.
            Return mb_OvertimeFlag
        End Get
        Set(ByVal Value As Boolean)
            mb_OvertimeFlag = Value
        End Set
    End Property

End Class
End Namespace
