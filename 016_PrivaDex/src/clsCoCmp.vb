' Represents one row of the aCoCmp table and moves it between memory and the database over
' go_Company's connection. The Friend constructor makes an unsaved record with Id 0; the Integer
' constructor loads an existing one. Save inserts when Id is 0 and then reads back the generated
' Id; otherwise it updates the matching row. Delete removes the row by Id, and shared helpers look
' up one column or an Id without building an object.
Imports PrivaDex.RenbeTix.Support

Public Class clsCoCmp
    Private mi_Id As Integer
    Private me_Status As cEnum.Status
    Private me_RecordType As cEnum.RecordType
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private me_Anchor As cEnum.CmpAnchor
    Private mi_ListPosition As Integer ' 300 series
    Private ms_Flags As String
    ' Calculations
    Private me_Calculation As cEnum.CmpCalculation
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    ' Reporting
    Private me_FormType As cEnum.Form1099Type
    Private me_Box As cEnum.Form1099Box
    Private mi_ReportCode As Integer
    Private ms_CmpGUID As String

    ''' <summary>
    ''' Builds an unsaved record. Id 0 marks it for insertion on Save, and a fresh GUID lets
    ''' GetId_FromGUID find it later. ListPosition is not set here and stays 0.
    ''' </summary>
    Friend Sub New(ByVal ae_FormType As cEnum.Form1099Type)
        mi_Id = 0
        me_Status = cEnum.Status.Active
        me_RecordType = cEnum.RecordType.Normal
        ms_Title = ""
        ms_Abbreviation = ""
        me_Anchor = cEnum.CmpAnchor.UserDefined
        ms_Flags = New String("F"c, 70)
        ' Calculations
        me_Calculation = cEnum.CmpCalculation.Variable
        mc_Rate = 0D
        mc_Basis = 0D
        ' Reporting
        me_FormType = ae_FormType
        ' The default box depends on the form type: for example, a DIV record starts on ordinary
        ' dividends and an R record on gross distribution. Any other form type leaves the box at
        ' the enum's zero value.
        Select Case me_FormType
            Case cEnum.Form1099Type.MISC
                me_Box = cEnum.Form1099Box.MISC_NonEmployeeCompensation
            Case cEnum.Form1099Type.DIV
                me_Box = cEnum.Form1099Box.DIV_OrdinaryDividends
            Case cEnum.Form1099Type.INT
                me_Box = cEnum.Form1099Box.INT_Interest
            Case cEnum.Form1099Type.R
                me_Box = cEnum.Form1099Box.R_GrossDistribution
        End Select
        mi_ReportCode = 0
        ms_CmpGUID = System.Guid.NewGuid().ToString
    End Sub
    ''' <summary>
    ''' Loads the record with the given Id. If no row matches, the loop body never runs and every
    ''' field keeps its default: 0, the zero enum value, or Nothing for strings.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim loCmd As New System.Data.OleDb.OleDbCommand
        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = "SELECT * FROM aCoCmp WHERE Id =" & CStr(ai_Id)
        Dim loDR As System.Data.OleDb.OleDbDataReader = loCmd.ExecuteReader
        Try
            While loDR.Read
                mi_Id = CInt(loDR("Id"))
                ' Enum fields are stored as integers, so each is read with CInt and cast back to
                ' its enum type. A DBNull in any of these columns makes its conversion throw.
                me_Status = CType(CInt(loDR("Status")), cEnum.Status)
                me_RecordType = CType(CInt(loDR("RecordType")), cEnum.RecordType)
                ms_Title = CStr(loDR("Title"))
                ms_Abbreviation = CStr(loDR("Abbreviation"))
                mi_ListPosition = CInt(loDR("ListPosition"))
                me_Anchor = CType(CInt(loDR("Anchor")), cEnum.CmpAnchor)
                ms_Flags = CStr(loDR("Flags"))
                ' Calculations
                me_Calculation = CType(CInt(loDR("Calculation")), cEnum.CmpCalculation)
                mc_Rate = CDec(loDR("Rate"))
                mc_Basis = CDec(loDR("Basis"))
                ' Reporting
                me_FormType = CType(CInt(loDR("FormType")), cEnum.Form1099Type)
                me_Box = CType(CInt(loDR("Box")), cEnum.Form1099Box)
                mi_ReportCode = CInt(loDR("ReportCode"))
                ms_CmpGUID = CStr(loDR("CmpGUID"))
            End While
        Finally
            ' Closing the reader in Finally frees the connection for the next command even if a
            ' conversion throws midway.
            loDR.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the fields through a DataAdapter whose insert and update commands the
    ''' OleDbCommandBuilder generates from this one-row SELECT. With Id 0 the SELECT returns no rows
    ''' but still yields the table schema, so a new row is built from it. Otherwise the row for Id
    ''' must exist, because Rows(0) is taken directly.
    ''' </summary>
    Public Sub Save()
        Dim loCmd As New System.Data.OleDb.OleDbCommand
        loCmd.Connection = go_Company.Connection
        Dim loCmdBuilder As System.Data.OleDb.OleDbCommandBuilder
        loCmd.CommandText = "SELECT TOP 1 * FROM aCoCmp WHERE Id =" & CStr(mi_Id)
        Dim loDA As New System.Data.OleDb.OleDbDataAdapter
        loDA.SelectCommand = loCmd
        loCmdBuilder = New System.Data.OleDb.OleDbCommandBuilder(loDA)
        Dim loDR As System.Data.DataRow
        Dim loDT As New System.Data.DataTable
        loDA.Fill(loDT)
        If mi_Id = 0 Then
            loDR = loDT.NewRow
        Else
            loDR = loDT.Rows(0)
        End If
        '========================================================
        loDR("Status") = me_Status
        loDR("RecordType") = me_RecordType
        loDR("Title") = ms_Title
        loDR("Abbreviation") = ms_Abbreviation
        loDR("ListPosition") = mi_ListPosition
        loDR("Anchor") = me_Anchor
        ' SAnchor has no field in this class and is always written as 0.
        loDR("SAnchor") = 0
        loDR("Flags") = ms_Flags
        ' Calculations
        loDR("Calculation") = me_Calculation
        loDR("Rate") = mc_Rate
        loDR("Basis") = mc_Basis
        ' Reporting
        loDR("FormType") = me_FormType
        loDR("Box") = me_Box
        loDR("ReportCode") = mi_ReportCode
        loDR("CmpGUID") = ms_CmpGUID
        '========================================================
        If mi_Id = 0 Then
            loDT.Rows.Add(loDR)
        End If
        loDA.Update(loDT)
        If mi_Id = 0 Then
            ' After an insert, the same command is reused to read the identity generated on this
            ' connection. Storing it in mi_Id makes a later Save on this object update the row
            ' instead of inserting again.
            loCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoCmp"
            mi_Id = CInt(loCmd.ExecuteScalar)
        End If
    End Sub
    ''' <summary>
    ''' Returns True when at least one row with this Id was removed. The object keeps its Id and
    ''' field values afterwards.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim loCmd As New System.Data.OleDb.OleDbCommand
        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = "DELETE FROM aCoCmp WHERE Id=" & CStr(mi_Id)
        Return loCmd.ExecuteNonQuery() > 0
    End Function
    Public Overloads Shared Function GetTitle(ByVal ai_Id As Integer) As String
        Dim loCmd As New System.Data.OleDb.OleDbCommand
        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = "SELECT Title FROM aCoCmp WHERE Id = " & CStr(ai_Id)
        Return CStr(loCmd.ExecuteScalar)
    End Function
    Public Overloads Shared Function GetGUID(ByVal ai_Id As Integer) As String
        Dim loCmd As New System.Data.OleDb.OleDbCommand
        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = "SELECT CmpGUID FROM aCoCmp WHERE Id = " & CStr(ai_Id)
        Return CStr(loCmd.ExecuteScalar)
    End Function
    Public Overloads Shared Function GetId_FromGUID(ByVal as_CmpGUID As String) As Integer
        Dim loCmd As New System.Data.OleDb.OleDbCommand
        loCmd.Connection = go_Company.Connection
        ' The GUID goes in as a positional OleDb parameter. Only Active records qualify, so an
        ' inactive record with that GUID yields 0.
        loCmd.CommandText = "SELECT Id FROM aCoCmp WHERE CmpGUID = ? AND Status = " & CStr(CInt(cEnum.Status.Active))
        ' A Nothing GUID is sent as DBNull, which matches no row in an equality test.
        loCmd.Parameters.AddWithValue("@CmpGUID", If(as_CmpGUID, CObj(DBNull.Value)))
        ' Returns 0 for a DBNull value. When no row matches, ExecuteScalar gives Nothing, which
        ' CInt also turns into 0, so 0 means not found either way.
        If IsDBNull(loCmd.ExecuteScalar) Then
            Return 0
        Else
            Return CInt(loCmd.ExecuteScalar)
        End If
    End Function
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Friend Property Status() As cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            me_Status = Value
        End Set
    End Property
    Friend Property RecordType() As cEnum.RecordType
        Get
            Return me_RecordType
        End Get
        Set(ByVal Value As cEnum.RecordType)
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
    Friend Property Anchor() As cEnum.CmpAnchor
        Get
            Return me_Anchor
        End Get
        Set(ByVal Value As cEnum.CmpAnchor)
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
    Friend Property Calculation() As cEnum.CmpCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal Value As cEnum.CmpCalculation)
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
    Friend Property FormType() As cEnum.Form1099Type
        Get
            Return me_FormType
        End Get
        Set(ByVal Value As cEnum.Form1099Type)
            me_FormType = Value
        End Set
    End Property
    Friend Property Box() As cEnum.Form1099Box
        Get
            Return me_Box
        End Get
        Set(ByVal Value As cEnum.Form1099Box)
            me_Box = Value
        End Set
    End Property
    Public Property ReportCode() As Integer
        Get
            Return mi_ReportCode
        End Get
        Set(ByVal Value As Integer)
            mi_ReportCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Save writes this value as is, and GetId_FromGUID uses it to find the record's Id.
    ''' </summary>
    Public Property CmpGUID() As String
        Get
            Return ms_CmpGUID
        End Get
        Set(ByVal Value As String)
            ms_CmpGUID = Value
        End Set
    End Property
End Class
