' Wraps one company compensation record held in a clsCoCmp and exposes its fields as plain
' properties. A caller either starts a new record with the parameterless constructor or opens an
' existing one by Id or CmpGUID. Both lookups first confirm a matching row in aCoCmp over the
' shared go_Company connection, and they throw if the company is not open or no row matches.
' Setters only change the wrapped object, so nothing is stored until Save runs. Set Calculation
' before Rate, since Rate picks the underlying field from the current calculation.
Option Strict On
Imports cyrebex.dataconnect

Public Class CoCompensation

#Region "Declarations"
    ''' <summary>
    ''' Backing record that every property and Save delegate to.
    ''' </summary>
    Private mo_CoCmp As clsCoCmp
#End Region

#Region "New Functions"
    Public Sub New()
        'Creates a new database
        Me.mo_CoCmp = New clsCoCmp(RenbeTix.Support.cEnum.Form1099Type.MISC)
    End Sub

    Public Sub New(ByVal Id As Integer)
        'Finds and opens on an existing database
        If go_Company.IsOpen = True Then
            'Check if file exists
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ocmd.CommandText = "SELECT Id FROM aCoCmp WHERE Id = ?"
            ' OleDb matches parameters to each ? by position, so the @Id name is only a label.
            ocmd.Parameters.AddWithValue("@Id", Id)
            ' ExecuteScalar gives Nothing when no row matches, which is how a missing Id is caught
            ' before clsCoCmp is asked to load it.
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New CompanyCompensationNotFoundException("Id: " & Id & " not found")
            Else
                'Open the file
                Me.mo_CoCmp = New clsCoCmp(Id)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub

    Public Sub New(ByVal CmpGUID As String)
        'Finds and opens on an existing database
        If go_Company.IsOpen = True Then
            'Check if file exists
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ocmd.CommandText = "SELECT Id FROM aCoCmp WHERE CmpGUID = ?"
            ocmd.Parameters.AddWithValue("@CmpGUID", If(CmpGUID, String.Empty))
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New CompanyCompensationNotFoundException("GUID: " & CmpGUID & " not found")
            Else
                'Open the file
                Dim Id As Integer = CInt(ocmd.ExecuteScalar)
                Me.mo_CoCmp = New clsCoCmp(Id)
            End If
            ocmd = Nothing
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
#End Region

#Region "Procedures and Functions"
    Public Sub Save()
        'Saves state information to current file
        Me.mo_CoCmp.Save()
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property Id() As Integer
        Get
            Return Me.mo_CoCmp.Id
        End Get
    End Property

    Public Property Title() As String
        Get
            Return Me.mo_CoCmp.Title
        End Get
        Set(ByVal Value As String)
            ' A 35-character title keeps its first 30 characters; a Nothing value throws on Length
            ' before anything is stored.
            If Value.Length > 30 Then
                Me.mo_CoCmp.Title = Value.Substring(0, 30)
            Else
                Me.mo_CoCmp.Title = Value
            End If
        End Set
    End Property

    Public Property Abbreviation() As String
        Get
            Return Me.mo_CoCmp.Abbreviation
        End Get
        Set(ByVal Value As String)
            If Value.Length > 8 Then
                Me.mo_CoCmp.Abbreviation = Value.Substring(0, 8)
            Else
                Me.mo_CoCmp.Abbreviation = Value
            End If
        End Set
    End Property

    Public Property Calculation() As Integer
        Get
            Return CInt(Me.mo_CoCmp.Calculation)
        End Get
        Set(ByVal Value As Integer)
            ' CType does not range-check, so an integer with no matching enum member is still
            ' stored.
            Me.mo_CoCmp.Calculation = CType(Value, RenbeTix.Support.cEnum.CmpCalculation)
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            ' Hourly, Piece and PercentOfSales keep the amount in Rate, and any other calculation
            ' keeps it in Basis. With Calculation set to Hourly, setting 12.5 writes Rate; after
            ' switching to another calculation, the getter returns Basis instead.
            Select Case Me.mo_CoCmp.Calculation
                Case RenbeTix.Support.cEnum.CmpCalculation.Hourly, _
                RenbeTix.Support.cEnum.CmpCalculation.Piece, _
                RenbeTix.Support.cEnum.CmpCalculation.PercentOfSales
                    'Hourly, Percent of Sales, piece 
                    Return Me.mo_CoCmp.Rate
                Case Else
                    'Fixed, Variable
                    Return Me.mo_CoCmp.Basis
            End Select
        End Get
        Set(ByVal Value As Decimal)
            Select Case Me.mo_CoCmp.Calculation
                Case RenbeTix.Support.cEnum.CmpCalculation.Hourly, _
                RenbeTix.Support.cEnum.CmpCalculation.Piece, _
                RenbeTix.Support.cEnum.CmpCalculation.PercentOfSales
                    Me.mo_CoCmp.Rate = Value
                Case Else
                    Me.mo_CoCmp.Basis = Value
            End Select
        End Set
    End Property

    Public Property CmpGUID() As String
        Get
            Return Me.mo_CoCmp.CmpGUID
        End Get
        Set(ByVal Value As String)
            Me.mo_CoCmp.CmpGUID = Value
        End Set
    End Property
#End Region

End Class
