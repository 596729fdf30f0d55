' ComparisonRecord maps one row of the aCoCmp table to typed fields. There are two ways to create
' one. The Friend constructor builds an unsaved record with Id 0 and a fresh GUID. The Id
' constructor loads a stored row. Save, Delete and the shared lookups all run on the company
' connection held in Reports.AppState. A record whose Id is 0 is inserted by Save, which then
' reads back the new identity. Records with any other Id are updated in place.
Namespace RenbeTix
Public Class ComparisonRecord
    Private mi_Id As Integer
    Private me_Status As Support.cEnum.Status
    Private me_RecordType As Support.cEnum.RecordType
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private me_Anchor As Support.cEnum.CmpAnchor
    Private mi_ListPosition As Integer
    Private ms_Flags As String
    Private me_Calculation As Support.cEnum.CmpCalculation
    Private md_Rate As Decimal
    Private md_Basis As Decimal
    Private me_FormType As Support.cEnum.Form1099Type
    Private me_Box As Support.cEnum.Form1099Box
    Private mi_ReportCode As Integer
    Private ms_CmpGUID As String
    ''' <summary>
    ''' Starts a new record. The Id stays 0 until Save assigns one, and Flags is set to 70 "F"
    ''' characters.
    ''' </summary>
    Friend Sub New(ByVal ae_FormType As Support.cEnum.Form1099Type)
        mi_Id = 0
        me_Status = Support.cEnum.Status.Active
        me_RecordType = Support.cEnum.RecordType.F9996_9CompensationIdSetup
        ms_Title = ""
        ms_Abbreviation = ""
        me_Anchor = Support.cEnum.CmpAnchor.Undefined_1000
        ms_Flags = StrDup(70, "F")
        me_Calculation = Support.cEnum.CmpCalculation.Hours_3
        md_Rate = 0
        md_Basis = 0
        me_FormType = ae_FormType
        ' Picks a default box for each known form type. Any other form type leaves me_Box at its
        ' zero default.
        Select Case me_FormType
            Case Support.cEnum.Form1099Type.MISC : me_Box = Support.cEnum.Form1099Box.Rents_6
            Case Support.cEnum.Form1099Type.NEC : me_Box = Support.cEnum.Form1099Box.NonemployeeComp_20
            Case Support.cEnum.Form1099Type.DIV : me_Box = Support.cEnum.Form1099Box.OrdinaryDividends_40
            Case Support.cEnum.Form1099Type.INT : me_Box = Support.cEnum.Form1099Box.InterestIncome_50
        End Select
        mi_ReportCode = 0
        ' Generates a new GUID so the record can later be found through GetId_FromGUID.
        ms_CmpGUID = Guid.NewGuid.ToString()
    End Sub
    ''' <summary>
    ''' Loads the row with the given Id. If no row matches, every field keeps its default: 0 for
    ''' numbers and Nothing for strings. Each column value is converted late to the field's type, so
    ''' a DBNull column throws here.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim lo_cmd As New OleDb.OleDbCommand
        lo_cmd.Connection = Reports.AppState.Company.Connection
        lo_cmd.CommandText = "SELECT * FROM aCoCmp WHERE Id =" & ai_Id
        Dim lo_reader As OleDb.OleDbDataReader = lo_cmd.ExecuteReader
        ' The loop runs once for a unique Id. If several rows matched, the last one read would
        ' win.
        While lo_reader.Read
            mi_Id = lo_reader("Id")
            me_Status = lo_reader("Status")
            me_RecordType = lo_reader("RecordType")
            ms_Title = lo_reader("Title")
            ms_Abbreviation = lo_reader("Abbreviation")
            mi_ListPosition = lo_reader("ListPosition")
            me_Anchor = lo_reader("Anchor")
            ms_Flags = lo_reader("Flags")
            me_Calculation = lo_reader("Calculation")
            md_Rate = lo_reader("Rate")
            md_Basis = lo_reader("Basis")
            me_FormType = lo_reader("FormType")
            me_Box = lo_reader("Box")
            mi_ReportCode = lo_reader("ReportCode")
            ms_CmpGUID = lo_reader("CmpGUID")
        End While
        lo_reader.Close()
    End Sub

    ''' <summary>
    ''' Rereads the stored row and copies every field into it. The data adapter then writes the
    ''' changes through the commands the command builder derives from the SELECT.
    ''' </summary>
    Public Sub Save()
        Dim lo_cmd As New OleDb.OleDbCommand
        Dim lo_adp As OleDb.OleDbDataAdapter
        Dim lo_row As DataRow
        Dim lo_tbl As New DataTable
        Dim LoCmdBuilder As OleDb.OleDbCommandBuilder
        lo_cmd.Connection = Reports.AppState.Company.Connection
        lo_cmd.CommandText = "SELECT TOP 1 * FROM aCoCmp WHERE Id =" & mi_Id
        lo_adp = New OleDb.OleDbDataAdapter
        lo_adp.SelectCommand = lo_cmd
        ' The builder has to be attached before Update so the adapter gets insert and update
        ' commands for aCoCmp.
        LoCmdBuilder = New OleDb.OleDbCommandBuilder(lo_adp)
        lo_adp.Fill(lo_tbl)
        ' With Id 0 the fill returns no row, so a new row is created. Any other Id expects the row
        ' to exist, and Rows(0) throws when it does not.
        If mi_Id = 0 Then
            lo_row = lo_tbl.NewRow
        Else
            lo_row = lo_tbl.Rows(0)
        End If

        lo_row("Status") = me_Status
        lo_row("RecordType") = me_RecordType
        lo_row("Title") = ms_Title
        lo_row("Abbreviation") = ms_Abbreviation
        lo_row("ListPosition") = mi_ListPosition
        lo_row("Anchor") = me_Anchor
        ' SAnchor has no field on this class and is written as 0 on every save.
        lo_row("SAnchor") = 0
        lo_row("Flags") = ms_Flags
        lo_row("Calculation") = me_Calculation
        lo_row("Rate") = md_Rate
        lo_row("Basis") = md_Basis
        lo_row("FormType") = me_FormType
        lo_row("Box") = me_Box
        lo_row("ReportCode") = mi_ReportCode
        lo_row("CmpGUID") = ms_CmpGUID

        ' Only a new row is added to the table. For an existing row, Update writes the edited
        ' values.
        If mi_Id = 0 Then lo_tbl.Rows.Add(lo_row)
        lo_adp.Update(lo_tbl)
        ' After an insert, @@IDENTITY on the same connection returns the identity the database
        ' just generated. That value becomes mi_Id, so the next Save updates the row instead of
        ' inserting it again.
        If mi_Id = 0 Then
            lo_cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoCmp"
            mi_Id = CType(lo_cmd.ExecuteScalar, Integer)
        End If
    End Sub
    ''' <summary>
    ''' Returns True when at least one row with this Id was removed. The in-memory fields are left
    ''' unchanged.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim lo_cmd As New OleDb.OleDbCommand()
        lo_cmd.Connection = Reports.AppState.Company.Connection
        lo_cmd.CommandText = "DELETE FROM aCoCmp WHERE Id=" & mi_Id
        Delete = lo_cmd.ExecuteNonQuery() > 0
    End Function
    ''' <summary>
    ''' Returns the Title of the given Id. When no row matches, ExecuteScalar gives Nothing, which
    ''' is returned as the string.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
        Dim lo_cmd As New OleDb.OleDbCommand()
        lo_cmd.Connection = Reports.AppState.Company.Connection
        lo_cmd.CommandText = "SELECT Title FROM aCoCmp WHERE Id = " & ai_Id
        Return lo_cmd.ExecuteScalar
    End Function
    ''' <summary>
    ''' Works like GetTitle but reads CmpGUID.
    ''' </summary>
    Public Shared Function GetGUID(ByVal ai_Id As Integer) As String
        Dim lo_cmd As New OleDb.OleDbCommand()
        lo_cmd.Connection = Reports.AppState.Company.Connection
        lo_cmd.CommandText = "SELECT CmpGUID FROM aCoCmp WHERE Id = " & ai_Id
        Return lo_cmd.ExecuteScalar
    End Function
    ''' <summary>
    ''' Finds the Id of an Active record with the given GUID. A Nothing argument is sent as an empty
    ''' string.
    ''' </summary>
    Public Shared Function GetId_FromGUID(ByVal as_CmpGUID As String) As Integer
        Dim lo_cmd As New OleDb.OleDbCommand
        lo_cmd.Connection = Reports.AppState.Company.Connection
        lo_cmd.CommandText = "SELECT Id FROM aCoCmp WHERE CmpGUID = ? AND Status = " & Support.cEnum.Status.Active
        lo_cmd.Parameters.AddWithValue("@CmpGUID", If(as_CmpGUID, ""))
        ' The query runs once for this test and a second time for the value. A DBNull result gives
        ' 0. When no row matches, Nothing is returned, which converts to 0 as an Integer.
        If IsDBNull(lo_cmd.ExecuteScalar()) Then
            GetId_FromGUID = 0
        Else
            GetId_FromGUID = lo_cmd.ExecuteScalar()
        End If
    End Function
    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal value As Integer)
            mi_Id = value
        End Set
    End Property
    Friend Property Status() As Support.cEnum.Status
        Get
            Status = me_Status
        End Get
        Set(ByVal value As Support.cEnum.Status)
            me_Status = value
        End Set
    End Property
    Friend Property RecordType() As Support.cEnum.RecordType
        Get
            RecordType = me_RecordType
        End Get
        Set(ByVal value As Support.cEnum.RecordType)
            me_RecordType = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Title = ms_Title
        End Get
        Set(ByVal value As String)
            ms_Title = value
        End Set
    End Property
    Public Property Abbreviation() As String
        Get
            Abbreviation = ms_Abbreviation
        End Get
        Set(ByVal value As String)
            ms_Abbreviation = value
        End Set
    End Property
    Friend Property Anchor() As Support.cEnum.CmpAnchor
        Get
            Anchor = me_Anchor
        End Get
        Set(ByVal value As Support.cEnum.CmpAnchor)
            me_Anchor = value
        End Set
    End Property
    Public Property ListPosition() As Integer
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal value As Integer)
            mi_ListPosition = value
        End Set
    End Property
    Public Property Flags() As String
        Get
            Flags = ms_Flags
        End Get
        Set(ByVal value As String)
            ms_Flags = value
        End Set
    End Property
    Friend Property Calculation() As Support.cEnum.CmpCalculation
        Get
            Calculation = me_Calculation
        End Get
        Set(ByVal value As Support.cEnum.CmpCalculation)
            me_Calculation = value
        End Set
    End Property
    Public Property Rate() As Decimal
        Get
            Rate = md_Rate
        End Get
        Set(ByVal value As Decimal)
            md_Rate = value
        End Set
    End Property
    Public Property Basis() As Decimal
        Get
            Basis = md_Basis
        End Get
        Set(ByVal value As Decimal)
            md_Basis = value
        End Set
    End Property
    Friend Property FormType() As Support.cEnum.Form1099Type
        Get
            FormType = me_FormType
        End Get
        Set(ByVal value As Support.cEnum.Form1099Type)
            me_FormType = value
        End Set
    End Property
    Friend Property Box() As Support.cEnum.Form1099Box
        Get
            Box = me_Box
        End Get
        Set(ByVal value As Support.cEnum.Form1099Box)
            me_Box = value
        End Set
    End Property
    Public Property ReportCode() As Integer
        Get
            ReportCode = mi_ReportCode
        End Get
        Set(ByVal value As Integer)
            mi_ReportCode = value
        End Set
    End Property
    Public Property CmpGUID() As String
        Get
            CmpGUID = ms_CmpGUID
        End Get
        Set(ByVal value As String)
            ms_CmpGUID = value
        End Set
    End Property
End Class
End Namespace
