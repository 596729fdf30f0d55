' Wraps one company income record held in a clsCoInc and exposes its fields as plain properties. A
' new record comes from the parameterless constructor. An existing one is opened by Id or IncGUID
' after a query on aCoInc over the shared go_Company connection confirms the row, with an
' exception if the company is not open or nothing matches. Property changes live only in the
' wrapped object until Save is called. Rate reads and writes a different field depending on
' Calculation, so Calculation must be set first.
Option Strict On
Imports cyrebex.dataconnect

Public Class CoIncome

#Region "Declarations"
    Private mo_CoInc As clsCoInc
#End Region

#Region "New Functions"
    Public Sub New()
        'Creates a new database
        Me.mo_CoInc = New clsCoInc
    End Sub

    Public Sub New(ByVal Id As Integer)
        'Finds and opens on an existing database
        If go_Company.IsOpen = True Then
            'Check if file exists
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ' The ? placeholder is filled by position from the one parameter added below.
            ocmd.CommandText = "SELECT Id FROM aCoInc WHERE Id = ?"
            ocmd.Parameters.AddWithValue("@Id", Id)
            ' A Nothing result from ExecuteScalar means no row has this Id.
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New CompanyIncomeNotFoundException("Id: " & Id & " not found")
            Else
                'Open the file
                Me.mo_CoInc = New clsCoInc(Id)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub

    Public Sub New(ByVal IncGUID As String)
        'Finds and opens on an existing database
        If go_Company.IsOpen = True Then
            'Check if file exists
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ocmd.CommandText = "SELECT Id FROM aCoInc WHERE IncGUID = ?"
            ' Passing an empty string for a Nothing GUID keeps the parameter valued; the exception
            ' text then shows an empty GUID.
            ocmd.Parameters.AddWithValue("@IncGUID", If(IncGUID, String.Empty))
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New CompanyIncomeNotFoundException("GUID: " & IncGUID & " not found")
            Else
                'Open the file
                Dim Id As Integer = CInt(ocmd.ExecuteScalar)
                Me.mo_CoInc = New clsCoInc(Id)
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
        Me.mo_CoInc.Save()
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property Id() As Integer
        Get
            Return Me.mo_CoInc.Id
        End Get
    End Property

    Public Property Title() As String
        Get
            Return Me.mo_CoInc.Title
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                Me.mo_CoInc.Title = Value.Substring(0, 30)
            Else
                Me.mo_CoInc.Title = Value
            End If
        End Set
    End Property

    Public Property Abbreviation() As String
        Get
            Return Me.mo_CoInc.Abbreviation
        End Get
        Set(ByVal Value As String)
            ' Abbreviations over 8 characters are cut, e.g. "ABCDEFGHIJ" is stored as "ABCDEFGH".
            If Value.Length > 8 Then
                Me.mo_CoInc.Abbreviation = Value.Substring(0, 8)
            Else
                Me.mo_CoInc.Abbreviation = Value
            End If
        End Set
    End Property

    Public Property Calculation() As Integer
        Get
            Return CInt(Me.mo_CoInc.Calculation)
        End Get
        Set(ByVal Value As Integer)
            ' Any integer is accepted here, since CType to an enum performs no range check.
            Me.mo_CoInc.Calculation = CType(Value, RenbeTix.Support.cEnum.IncCalculation)
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            ' HourlyNoCount joins Hourly, Piece and PercentOfSales in using Rate, and all other
            ' calculations use Basis. Setting Rate to 20 under Piece stores Rate = 20, while under
            ' another calculation the same call stores Basis = 20.
            Select Case Me.mo_CoInc.Calculation
                Case RenbeTix.Support.cEnum.IncCalculation.Hourly, _
                RenbeTix.Support.cEnum.IncCalculation.Piece, _
                RenbeTix.Support.cEnum.IncCalculation.PercentOfSales, _
                RenbeTix.Support.cEnum.IncCalculation.HourlyNoCount
                    'Hourly, Percent of Sales, piece 
                    Return Me.mo_CoInc.Rate
                Case Else
                    'Fixed, Salary
                    Return Me.mo_CoInc.Basis
            End Select
        End Get
        Set(ByVal Value As Decimal)
            Select Case Me.mo_CoInc.Calculation
                Case RenbeTix.Support.cEnum.IncCalculation.Hourly, _
                RenbeTix.Support.cEnum.IncCalculation.Piece, _
                RenbeTix.Support.cEnum.IncCalculation.PercentOfSales, _
                RenbeTix.Support.cEnum.IncCalculation.HourlyNoCount
                    Me.mo_CoInc.Rate = Value
                Case Else
                    Me.mo_CoInc.Basis = Value
            End Select
        End Set
    End Property

    Public Property IncGUID() As String
        Get
            Return Me.mo_CoInc.IncGUID
        End Get
        Set(ByVal Value As String)
            Me.mo_CoInc.IncGUID = Value
        End Set
    End Property
#End Region

End Class
