' Holds one row of the aCoInc table in memory and moves it to and from the company database over
' the shared OleDb connection in Reports.AppState.Company. The parameterless constructor builds an
' unsaved record with defaults, a fresh Anchor and flags derived from a bit pattern, while the Id
' constructor loads an existing row. Save inserts when Id is 0 and reads back the new identity,
' otherwise it updates the row with that Id; Delete removes it. Shared functions read single
' columns or find Ids without building an instance. Apart from the adapter fill, every command
' runs directly, so the shared connection must already be open.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class clsCoInc

#Region "Declarations"
    ''' <summary>
    ''' Zero marks a record not yet stored; Save uses it to choose between insert and update.
    ''' </summary>
    Private mi_Id As Integer
    Private menm_Status As Support.cEnum.Status
    Private mi_SId As Integer
    Private menm_RecordType As Support.cEnum.RecordType
    Private ms_Title As String
    Private ms_Abbreviation As String
    ''' <summary>
    ''' New records take the highest stored Anchor plus one, never below 1000.
    ''' </summary>
    Private menm_Anchor As Support.cEnum.IncAnchor
    Private mi_ListPosition As Integer
    ''' <summary>
    ''' Kept beside mi_Pattern; the constructor derives this string from the same bit pattern, but
    ''' the properties let them change independently.
    ''' </summary>
    Private ms_Flags As String
    Private mi_Pattern As Integer
    Private menm_Calculation As Support.cEnum.IncCalculation
    Private md_Rate As Decimal
    Private md_Basis As Decimal
    Private ms_W2Code As String
    Private menm_ReportCode As Support.cEnum.ReportCode
    Private mi_IdCoLv As Integer
    Private ms_IncGUID As String

#End Region

#Region "Constructors"
    Public Sub New()

        Dim lobj_Comm As OleDb.OleDbCommand
        Dim li_Ser As Integer

        ' Each addend is a distinct power of two, so the sum is a bitmask:
        ' 1+2+4+16+32+64+128+256+1024+2048+4096+8192 = 15863, leaving the bits for 8 and 512
        ' clear.
        li_Ser = 1

        ' Flags:
        li_Ser = li_Ser + 2 + 4
        li_Ser = li_Ser + 16
        li_Ser = li_Ser + 32 + 64

        li_Ser = li_Ser + 128 + 256
        li_Ser = li_Ser + 1024 + 2048

        li_Ser = li_Ser + 4096 + 8192

        ' Look for an available (new) Anchor record:
        lobj_Comm = New OleDb.OleDbCommand
        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoInc"
        ' MAX over an empty table gives DBNull, which is treated as 0, so the first record gets 1
        ' before the floor below applies; with a stored maximum of 1500 the result is 1501.
        Dim lo_MaxAnchor As Object = lobj_Comm.ExecuteScalar
        Dim li_NewAnchor As Integer = If(IsDBNull(lo_MaxAnchor), 0, CInt(lo_MaxAnchor)) + 1

        ' The floor keeps generated anchors at 1000 or above even when the table holds only
        ' smaller values.
        If li_NewAnchor < 1000 Then
            li_NewAnchor = 1000
        End If

        mi_Id = 0
        menm_Status = cEnum.Status.Active
        mi_SId = 0
        menm_RecordType = cEnum.RecordType.CoInc
        ms_Title = ""
        ms_Abbreviation = ""

        mi_ListPosition = -1
        menm_Anchor = CType(li_NewAnchor, cEnum.IncAnchor)
        ' Starts from a 70-character run of "F" and hands it with the pattern to cGen.SetFlags;
        ' the pattern itself is kept in mi_Pattern so both columns are saved together.
        ms_Flags = cGen.SetFlags(Reports.AppState.Company.Connection, New String("F"c, 70), li_Ser)
        mi_Pattern = li_Ser
        menm_Calculation = cEnum.IncCalculation.Gross
        md_Rate = 0D
        md_Basis = 0D
        ms_W2Code = " "
        menm_ReportCode = cEnum.ReportCode.Regular

        mi_IdCoLv = 1
        ' Every new instance gets its own GUID, which GetId_FromGUID can later use to find the
        ' saved row.
        ms_IncGUID = System.Guid.NewGuid.ToString

    End Sub

    ''' <summary>
    ''' If no row has this Id the loop never runs, leaving Id at 0 and the other fields at their
    ''' type defaults, so Save would treat the object as new.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        Dim lobj_Comm As New OleDb.OleDbCommand
        Dim lobj_Reader As OleDb.OleDbDataReader

        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "SELECT * FROM aCoInc WHERE Id =" & ai_Id
        lobj_Reader = lobj_Comm.ExecuteReader

        Try
            ' Should the query return more than one row, the fields end up holding the last one
            ' read.
            While lobj_Reader.Read

                mi_Id = CInt(lobj_Reader("Id"))
                menm_Status = CType(lobj_Reader("Status"), cEnum.Status)
                mi_SId = CInt(lobj_Reader("SId"))
                menm_RecordType = CType(lobj_Reader("RecordType"), cEnum.RecordType)
                ' Every column read here must hold a value, because CStr, CInt and CDec throw on
                ' DBNull.
                ms_Title = CStr(lobj_Reader("Title"))
                ms_Abbreviation = CStr(lobj_Reader("Abbreviation"))

                mi_ListPosition = CInt(lobj_Reader("ListPosition"))
                menm_Anchor = CType(lobj_Reader("Anchor"), cEnum.IncAnchor)
                ms_Flags = CStr(lobj_Reader("Flags"))
                mi_Pattern = CInt(lobj_Reader("Pattern"))
                menm_Calculation = CType(lobj_Reader("Calculation"), cEnum.IncCalculation)
                md_Rate = CDec(lobj_Reader("Rate"))
                md_Basis = CDec(lobj_Reader("Basis"))
                ms_W2Code = CStr(lobj_Reader("W2Code"))
                menm_ReportCode = CType(lobj_Reader("ReportCode"), cEnum.ReportCode)
                mi_IdCoLv = CInt(lobj_Reader("IdCoLv"))
                ms_IncGUID = CStr(lobj_Reader("IncGUID"))

            End While
        Finally
            ' Closing in Finally frees the shared connection even when a conversion throws, since
            ' OleDb will not run another command on it while a reader is open.
            lobj_Reader.Close()
        End Try

    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' The command builder generates the INSERT or UPDATE from the SELECT below when Update runs.
    ''' </summary>
    Public Sub Save()

        Dim lobj_Comm As New OleDb.OleDbCommand

        Dim lobj_Ad As OleDb.OleDbDataAdapter
        Dim lobj_Cb As OleDb.OleDbCommandBuilder
        Dim lobj_Tb As DataTable
        Dim lobj_Rw As DataRow

        lobj_Comm.Connection = Reports.AppState.Company.Connection

        ' Select the record if it exists in the database:
        lobj_Comm.CommandText = "SELECT * FROM aCoInc WHERE Id =" & mi_Id

        lobj_Ad = New OleDb.OleDbDataAdapter
        lobj_Ad.SelectCommand = lobj_Comm
        lobj_Cb = New OleDb.OleDbCommandBuilder(lobj_Ad)

        lobj_Tb = New DataTable
        ' With Id 0 the select finds no rows, but Fill still creates the table's columns, which
        ' NewRow needs.
        lobj_Ad.Fill(lobj_Tb)

        If mi_Id = 0 Then
            lobj_Rw = lobj_Tb.NewRow
        Else
            ' Throws if no stored row has this non-zero Id.
            lobj_Rw = lobj_Tb.Rows(0)
        End If

        lobj_Rw.Item("SId") = mi_SId
        lobj_Rw.Item("Status") = menm_Status
        lobj_Rw.Item("RecordType") = menm_RecordType
        lobj_Rw.Item("Title") = ms_Title
        lobj_Rw.Item("Abbreviation") = ms_Abbreviation
        lobj_Rw.Item("ListPosition") = mi_ListPosition
        lobj_Rw.Item("Anchor") = menm_Anchor
        ' SAnchor has no field here and is written as 0 on every save.
        lobj_Rw.Item("SAnchor") = 0
        lobj_Rw.Item("Flags") = ms_Flags
        lobj_Rw.Item("Pattern") = mi_Pattern
        lobj_Rw.Item("Calculation") = menm_Calculation
        lobj_Rw.Item("Rate") = md_Rate
        lobj_Rw.Item("Basis") = md_Basis
        lobj_Rw.Item("W2Code") = ms_W2Code
        lobj_Rw.Item("ReportCode") = menm_ReportCode
        lobj_Rw.Item("IdCoLv") = mi_IdCoLv
        lobj_Rw.Item("IncGUID") = ms_IncGUID

        ' Only a new row is added; an existing row is already in the table, and changing its items
        ' marks it for update.
        If mi_Id = 0 Then
            lobj_Tb.Rows.Add(lobj_Rw)
        End If

        lobj_Ad.Update(lobj_Tb)

        If mi_Id = 0 Then
            ' @@IDENTITY gives the last identity created on this connection, and ExecuteScalar
            ' takes the first value returned; storing it makes a second Save update this row
            ' instead of inserting again.
            lobj_Comm.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoInc"
            mi_Id = CType(lobj_Comm.ExecuteScalar, Integer)

        End If

    End Sub

    ''' <summary>
    ''' Returns True when at least one row was removed; the in-memory fields, Id included, stay as
    ''' they were.
    ''' </summary>
    Public Function Delete() As Boolean

        Dim lobj_Comm As New OleDb.OleDbCommand

        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "DELETE FROM aCoInc WHERE Id=" & mi_Id
        Return lobj_Comm.ExecuteNonQuery() > 0

    End Function

    ''' <summary>
    ''' With no matching row ExecuteScalar returns Nothing and CInt turns it into 0; unlike the
    ''' abbreviation and GUID lookups, Status is not checked.
    ''' </summary>
    Friend Shared Function GetIdByAnchor(ByVal ai_Anchor As Support.cEnum.IncAnchor) As Integer

        Dim lobj_Comm As OleDb.OleDbCommand

        lobj_Comm = New OleDb.OleDbCommand
        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "SELECT Id FROM aCoInc WHERE Anchor =" & CInt(ai_Anchor)
        Return CInt(lobj_Comm.ExecuteScalar)

    End Function

    ''' <summary>
    ''' A missing row yields Nothing from CStr, while a stored DBNull title throws.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String

        Dim lobj_Comm As OleDb.OleDbCommand

        lobj_Comm = New OleDb.OleDbCommand
        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "SELECT Title FROM aCoInc WHERE Id = " & ai_Id
        Return CStr(lobj_Comm.ExecuteScalar)

    End Function

    Public Shared Function GetAbbreviation(ByVal ai_Id As Integer) As String

        Dim lobj_Comm As OleDb.OleDbCommand

        lobj_Comm = New OleDb.OleDbCommand
        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "SELECT Abbreviation FROM aCoInc WHERE Id = " & ai_Id
        Return CStr(lobj_Comm.ExecuteScalar)

    End Function

    Public Shared Function GetGUID(ByVal ai_Id As Integer) As String

        Dim lobj_Comm As OleDb.OleDbCommand

        lobj_Comm = New OleDb.OleDbCommand
        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "SELECT IncGUID FROM aCoInc WHERE Id = " & ai_Id
        Return CStr(lobj_Comm.ExecuteScalar)

    End Function

    Public Shared Function GetOvertime(ByVal ai_id As Integer) As Boolean

        Dim lobj_Comm As OleDb.OleDbCommand

        lobj_Comm = New OleDb.OleDbCommand
        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "SELECT ReportCode FROM aCoInc WHERE Id = " & ai_id
        ' A missing row gives Nothing, which converts to the enum's zero value.
        Dim lenm_ReportCode As cEnum.ReportCode = CType(lobj_Comm.ExecuteScalar, cEnum.ReportCode)

        ' Masking keeps only the IncOvertimeHours bits, so a code holding that flag plus others
        ' still returns True.
        If (lenm_ReportCode And cEnum.ReportCode.IncOvertimeHours) = cEnum.ReportCode.IncOvertimeHours Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Only Active records match; the status value is written into the SQL text while the
    ''' abbreviation goes through the positional ? parameter.
    ''' </summary>
    Public Shared Function GetId_FromAbbreviation(ByVal as_Abbreviation As String) As Integer
        Dim lobj_Comm As OleDb.OleDbCommand
        Dim li_IncId As Integer

        lobj_Comm = New OleDb.OleDbCommand
        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "SELECT Id FROM aCoInc " & _
                                "WHERE Abbreviation = ? AND " & _
                                "Status = " & Support.cEnum.Status.Active
        ' OleDb binds parameters by position, not by the given name, and a Nothing argument
        ' becomes an empty string so the parameter always has a value.
        lobj_Comm.Parameters.AddWithValue("@Abbreviation", If(as_Abbreviation, String.Empty))
        ' The query runs twice, once for this test and once to read the value; when no row matches
        ' ExecuteScalar returns Nothing rather than DBNull, so the else branch runs and
        ' CInt(Nothing) still yields 0.
        If IsDBNull(lobj_Comm.ExecuteScalar) Then
            li_IncId = 0
        Else
            li_IncId = CInt(lobj_Comm.ExecuteScalar)
        End If
        Return li_IncId
    End Function
    ''' <summary>
    ''' Same pattern as GetId_FromAbbreviation, matching Active records on IncGUID and returning 0
    ''' when none is found.
    ''' </summary>
    Public Shared Function GetId_FromGUID(ByVal as_IncGUID As String) As Integer
        Dim lobj_Comm As OleDb.OleDbCommand
        Dim li_IncId As Integer

        lobj_Comm = New OleDb.OleDbCommand
        lobj_Comm.Connection = Reports.AppState.Company.Connection
        lobj_Comm.CommandText = "SELECT Id FROM aCoInc " & _
                                "WHERE IncGUID = ? AND " & _
                                "Status = " & Support.cEnum.Status.Active
        lobj_Comm.Parameters.AddWithValue("@IncGUID", If(as_IncGUID, String.Empty))
        If IsDBNull(lobj_Comm.ExecuteScalar) Then
            li_IncId = 0
        Else
            li_IncId = CInt(lobj_Comm.ExecuteScalar)
        End If
        Return li_IncId
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Setting a non-zero value makes the next Save update the row with that Id; setting 0 makes it
    ''' insert.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Friend Property Status() As Support.cEnum.Status
        Get
            Return menm_Status
        End Get
        Set(ByVal Value As Support.cEnum.Status)
            menm_Status = Value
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

    Friend Property RecordType() As Support.cEnum.RecordType
        Get
            Return menm_RecordType
        End Get
        Set(ByVal Value As Support.cEnum.RecordType)
            menm_RecordType = Value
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

    Friend Property Anchor() As Support.cEnum.IncAnchor
        Get
            Return menm_Anchor
        End Get
        Set(ByVal Value As Support.cEnum.IncAnchor)
            menm_Anchor = Value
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

    ''' <summary>
    ''' Changing Flags leaves Pattern untouched and the reverse; Save writes each as held.
    ''' </summary>
    Public Property Flags() As String
        Get
            Return ms_Flags
        End Get
        Set(ByVal Value As String)
            ms_Flags = Value
        End Set
    End Property

    Public Property Pattern() As Integer
        Get
            Return mi_Pattern
        End Get
        Set(ByVal Value As Integer)
            mi_Pattern = Value
        End Set
    End Property

    Friend Property Calculation() As Support.cEnum.IncCalculation
        Get
            Return menm_Calculation
        End Get
        Set(ByVal Value As Support.cEnum.IncCalculation)
            menm_Calculation = Value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Return md_Rate
        End Get
        Set(ByVal Value As Decimal)
            md_Rate = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        Get
            Return md_Basis
        End Get
        Set(ByVal Value As Decimal)
            md_Basis = Value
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

    Friend Property ReportCode() As Support.cEnum.ReportCode
        Get
            Return menm_ReportCode
        End Get
        Set(ByVal Value As Support.cEnum.ReportCode)
            menm_ReportCode = Value
        End Set
    End Property

    Public Property IdCoLv() As Integer
        Get
            Return mi_IdCoLv
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoLv = Value
        End Set
    End Property

    ''' <summary>
    ''' A changed value is what GetId_FromGUID will match once the record is saved.
    ''' </summary>
    Public Property IncGUID() As String
        Get
            Return ms_IncGUID
        End Get
        Set(ByVal Value As String)
            ms_IncGUID = Value
        End Set
    End Property

#End Region
End Class
End Namespace
