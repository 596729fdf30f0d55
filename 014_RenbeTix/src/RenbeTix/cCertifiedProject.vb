' Holds one certified payroll project as a row of the aProject table and moves it between that
' table and memory. The Id constructor fills the fields from the row, Save writes them back by
' inserting when Id is 0 or updating otherwise, and Delete removes the row. All three go through
' the one shared command object in Reports.AppState.Session.Co.Cmd and replace its CommandText
' each time. DateOfReport, PayDate, WeekEnding and FinalPayroll live only in memory and are never
' read from or written to the table. The nested enumerations give the integer codes stored in the
' Contractor, Records and WorkClass columns.
Namespace RenbeTix
Public Class cCertifiedProject

#Region "  Member Variables "
    Private mi_Id As Integer
    Private mi_ListPosition As Integer
    Private ms_Title As String
    Private ms_Location As String
    Private ms_Contract As String
    Private me_Contractor As ppProjectContractor
    Private me_Records As ppRecords
    Private mi_IdDpJb As Integer
    Private me_WorkClass As ppWorkClass
    Private mb_IncludeSex As Boolean
    Private mb_IncludeRace As Boolean
    Private mi_IdCoDed_1 As Integer
    Private mi_IdCoDed_2 As Integer
    Private mb_IncludeDedList As Boolean
    Private mi_LastPayroll As Integer
    Private mb_IncludeCertification As Boolean
    Private mb_FringeProgram As Boolean
    Private mb_FringeCash As Boolean
    Private ms_SignatoryName As String
    Private ms_SignatoryTitle As String
    ''' <summary>
    ''' Neither constructor sets these last four fields, so they start at the language defaults for
    ''' Date and Boolean until a caller assigns them.
    ''' </summary>
    Private mdt_DateOfReport As Date
    Private mdt_PayDate As Date
    Private mdt_WeekEnding As Date
    Private mb_FinalPayroll As Boolean
#End Region

#Region "  Constructors "
    ''' <summary>
    ''' Defaults for a project not yet stored; an Id of 0 is what makes Save insert instead of
    ''' update.
    ''' </summary>
    Public Sub New()
        mi_Id = 0
        mi_ListPosition = 0
        ms_Title = ""
        ms_Location = ""
        ms_Contract = ""
        me_Contractor = ppProjectContractor.Contractor
        me_Records = ppRecords.All
        mi_IdDpJb = 1
        me_WorkClass = ppWorkClass.JobTitle
        mb_IncludeSex = False
        mb_IncludeRace = False
        ' 1001 equals ppCertItem.StateWithholding and 0 equals ppCertItem.Blank, so a new project
        ' starts with those two item codes.
        mi_IdCoDed_1 = 1001
        mi_IdCoDed_2 = 0
        mb_IncludeDedList = True
        mi_LastPayroll = 0
        mb_IncludeCertification = False
        mb_FringeProgram = False
        mb_FringeCash = False
        ms_SignatoryName = ""
        ms_SignatoryTitle = ""
    End Sub

    ''' <summary>
    ''' Loads the project whose Id is given. If no row matches, nothing is assigned: Id stays 0, the
    ''' strings stay Nothing and the enums stay 0, which no member of theirs uses. A later Save on
    ''' such an object would then insert a new row.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        ' The command is shared, so its reader must be closed before any other code sets
        ' CommandText again; the Finally below closes it even when a column read throws.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT * " & "FROM aProject " & "WHERE Id = " & ai_Id

        Dim lo_Reader As OleDb.OleDbDataReader
        lo_Reader = Reports.AppState.Session.Co.Cmd.ExecuteReader
        Try

            If lo_Reader.HasRows Then
                lo_Reader.Read()
                mi_Id = ai_Id
                ' Columns are read without DBNull checks, so each must hold a value; the enum and
                ' Boolean fields take the column values by implicit conversion.
                mi_ListPosition = lo_Reader("ListPosition")
                ms_Title = lo_Reader("Title")
                ms_Location = lo_Reader("Location")
                ms_Contract = lo_Reader("Contract")
                me_Contractor = lo_Reader("Contractor")
                me_Records = lo_Reader("Records")
                mi_IdDpJb = lo_Reader("IdDpJb")
                me_WorkClass = lo_Reader("WorkClass")
                mb_IncludeSex = lo_Reader("IncludeSex")
                mb_IncludeRace = lo_Reader("IncludeRace")
                mi_IdCoDed_1 = lo_Reader("IdCoDed_1")
                mi_IdCoDed_2 = lo_Reader("IdCoDed_2")
                mb_IncludeDedList = lo_Reader("IncludeDedList")
                mi_LastPayroll = lo_Reader("LastPayroll")
                mb_IncludeCertification = lo_Reader("IncludeCertification")
                mb_FringeProgram = lo_Reader("FringeProgram")
                mb_FringeCash = lo_Reader("FringeCash")
                ms_SignatoryName = lo_Reader("SignatoryName")
                ms_SignatoryTitle = lo_Reader("SignatoryTitle")
            End If
        Finally
            lo_Reader.Close()
        End Try
    End Sub
#End Region

#Region "  Methods "
    ''' <summary>
    ''' Writes the fields to aProject. A nonzero Id must name an existing row, since Rows(0) is read
    ''' without a check. With Id 0 a row is inserted and its generated key is read back into Id, so
    ''' a second Save on the same object updates that row instead of inserting again.
    ''' </summary>
    Public Sub Save()
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT TOP 1 * " & "FROM aProject " & _
            "WHERE Id = " & mi_Id

        ' The command builder derives the INSERT and UPDATE statements from the adapter's SELECT,
        ' so that SELECT has to return the table's key column, which SELECT * does.
        Dim lo_Adp As New OleDb.OleDbDataAdapter
        lo_Adp.SelectCommand = Reports.AppState.Session.Co.Cmd

        Dim lo_Cb As New OleDb.OleDbCommandBuilder(lo_Adp)
        Dim lo_Row As DataRow
        Dim lo_Tbl As New DataTable

        ' Filling gives the table its columns even when no row comes back, and NewRow needs those
        ' columns in the new-row case.
        lo_Adp.Fill(lo_Tbl)

        If mi_Id = 0 Then
            lo_Row = lo_Tbl.NewRow
        Else
            lo_Row = lo_Tbl.Rows(0)
        End If

        lo_Row("ListPosition") = mi_ListPosition
        lo_Row("Title") = ms_Title
        lo_Row("Location") = ms_Location
        lo_Row("Contract") = ms_Contract
        lo_Row("Contractor") = me_Contractor
        lo_Row("Records") = me_Records
        lo_Row("IdDpJb") = mi_IdDpJb
        lo_Row("WorkClass") = me_WorkClass
        lo_Row("IncludeSex") = mb_IncludeSex
        lo_Row("IncludeRace") = mb_IncludeRace
        lo_Row("IdCoDed_1") = mi_IdCoDed_1
        lo_Row("IdCoDed_2") = mi_IdCoDed_2
        lo_Row("IncludeDedList") = mb_IncludeDedList
        lo_Row("LastPayroll") = mi_LastPayroll
        lo_Row("IncludeCertification") = mb_IncludeCertification
        lo_Row("FringeProgram") = mb_FringeProgram
        lo_Row("FringeCash") = mb_FringeCash
        lo_Row("SignatoryName") = ms_SignatoryName
        lo_Row("SignatoryTitle") = ms_SignatoryTitle

        ' A new row becomes an insert only once it is added to the table; an existing row is
        ' already tracked and goes out as an update.
        If mi_Id = 0 Then lo_Tbl.Rows.Add(lo_Row)

        lo_Adp.Update(lo_Tbl)

        If mi_Id = 0 Then
            ' @@IDENTITY returns the last autonumber generated on this connection, which is the
            ' row Update just inserted, and ExecuteScalar takes its first value. It must run right
            ' after Update, before any other insert on the connection.
            Reports.AppState.Session.Co.Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aProject"
            mi_Id = Reports.AppState.Session.Co.Cmd.ExecuteScalar
        End If
    End Sub

    ''' <summary>
    ''' Removes the row by Id and leaves this object's fields, Id included, unchanged.
    ''' </summary>
    Public Sub Delete()
        Reports.AppState.Session.Co.Cmd.CommandText = "DELETE FROM aProject " & _
            "WHERE Id =" & mi_Id
        Reports.AppState.Session.Co.Cmd.ExecuteNonQuery()
    End Sub

#End Region

#Region "  Properties "
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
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
    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property
    Public Property Contractor() As ppProjectContractor
        Get
            Return me_Contractor
        End Get
        Set(ByVal Value As ppProjectContractor)
            me_Contractor = Value
        End Set
    End Property
    Public Property Location() As String
        Get
            Return ms_Location
        End Get
        Set(ByVal Value As String)
            ms_Location = Value
        End Set
    End Property
    Public Property Contract() As String
        Get
            Return ms_Contract
        End Get
        Set(ByVal Value As String)
            ms_Contract = Value
        End Set
    End Property
    Public Property Records() As ppRecords
        Get
            Return me_Records
        End Get
        Set(ByVal Value As ppRecords)
            me_Records = Value
        End Set
    End Property
    Public Property IdDpJb() As Integer
        Get
            Return mi_IdDpJb
        End Get
        Set(ByVal Value As Integer)
            mi_IdDpJb = Value
        End Set
    End Property
    Public Property WorkClass() As ppWorkClass
        Get
            Return me_WorkClass
        End Get
        Set(ByVal Value As ppWorkClass)
            me_WorkClass = Value
        End Set
    End Property
    Public Property IncludeSex() As Boolean
        Get
            Return mb_IncludeSex
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeSex = Value
        End Set
    End Property
    Public Property IncludeRace() As Boolean
        Get
            Return mb_IncludeRace
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeRace = Value
        End Set
    End Property
    Public Property IdCoDed_1() As Integer
        Get
            Return mi_IdCoDed_1
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoDed_1 = Value
        End Set
    End Property
    Public Property IdCoDed_2() As Integer
        Get
            Return mi_IdCoDed_2
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoDed_2 = Value
        End Set
    End Property
    Public Property IncludeDedList() As Boolean
        Get
            Return mb_IncludeDedList
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeDedList = Value
        End Set
    End Property
    Public Property LastPayroll() As Integer
        Get
            Return mi_LastPayroll
        End Get
        Set(ByVal Value As Integer)
            mi_LastPayroll = Value
        End Set
    End Property
    Public Property IncludeCertification() As Boolean
        Get
            Return mb_IncludeCertification
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeCertification = Value
        End Set
    End Property
    Public Property FringeProgram() As Boolean
        Get
            Return mb_FringeProgram
        End Get
        Set(ByVal Value As Boolean)
            mb_FringeProgram = Value
        End Set
    End Property
    Public Property FringeCash() As Boolean
        Get
            Return mb_FringeCash
        End Get
        Set(ByVal Value As Boolean)
            mb_FringeCash = Value
        End Set
    End Property
    Public Property SignatoryName() As String
        Get
            Return ms_SignatoryName
        End Get
        Set(ByVal Value As String)
            ms_SignatoryName = Value
        End Set
    End Property
    Public Property SignatoryTitle() As String
        Get
            Return ms_SignatoryTitle
        End Get
        Set(ByVal Value As String)
            ms_SignatoryTitle = Value
        End Set
    End Property
    Public Property DateOfReport() As Date
        Get
            Return mdt_DateOfReport
        End Get
        Set(ByVal Value As Date)
            mdt_DateOfReport = Value
        End Set
    End Property
    Public Property PayDate() As Date
        Get
            Return mdt_PayDate
        End Get
        Set(ByVal Value As Date)
            mdt_PayDate = Value
        End Set
    End Property
    Public Property WeekEnding() As Date
        Get
            Return mdt_WeekEnding
        End Get
        Set(ByVal Value As Date)
            mdt_WeekEnding = Value
        End Set
    End Property
    ''' <summary>
    ''' Start of the seven-day span that ends on WeekEnding. For a WeekEnding on a Saturday this
    ''' returns the Sunday six days earlier, and both days count in the span.
    ''' </summary>
    Public ReadOnly Property WeekBeginning() As Date
        Get
            Return mdt_WeekEnding.AddDays(-6)
        End Get
    End Property
    Public Property FinalPayroll() As Boolean
        Get
            Return mb_FinalPayroll
        End Get
        Set(ByVal Value As Boolean)
            mb_FinalPayroll = Value
        End Set
    End Property
    ''' <summary>
    ''' Gives the short column label for a certification item. The two withholding items are split
    ''' over two lines, Blank gives a placeholder marker, and any other code, including one with no
    ''' enum member, gives an empty string.
    ''' </summary>
    Public Shared Function CertItemAbbreviation( _
            ByVal ae_Item As ppCertItem) As String
        Select Case ae_Item
            Case ppCertItem.Blank
                Return "<BLANK>"
            Case ppCertItem.StateWithholding
                Return "STATE" & ControlChars.NewLine & "W/H"
            Case ppCertItem.LocalWithholding
                Return "LOCAL" & ControlChars.NewLine & "W/H"
            Case Else
                Return ""
        End Select
    End Function
#End Region

#Region "  Enumerations "
    ''' <summary>
    ''' The integer values of these enumerations are what the table columns store, so renumbering
    ''' members or inserting them before existing ones changes the meaning of saved rows.
    ''' </summary>
    Enum ppRecords
        All = 1
        Department
        JobCode
        JobClass
        JobCategory
    End Enum

    ''' <summary>
    ''' Values run from JobTitle = 1 through Custom0 = 2 and Custom7 = 9 to JobCategory = 13.
    ''' </summary>
    Enum ppWorkClass
        JobTitle = 1
        Custom0
        Custom1
        Custom2
        Custom3
        Custom4
        Custom5
        Custom6
        Custom7
        Department
        JobCode
        JobClass
        JobCategory
    End Enum

    Enum ppProjectContractor
        Contractor = 1
        SubContractor
        Unknown
    End Enum

    ''' <summary>
    ''' LocalWithholding follows StateWithholding at 1002.
    ''' </summary>
    Enum ppCertItem
        Blank = 0
        StateWithholding = 1001
        LocalWithholding
    End Enum
#End Region


End Class
End Namespace
