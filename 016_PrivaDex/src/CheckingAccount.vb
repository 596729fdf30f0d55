' Wraps one checking-account record from the aCkAct table in the open company database, reached
' through go_Company. Both constructors first confirm that the record exists with a direct query
' and only then build the cCkAct object that holds the data. The properties and Save pass straight
' through to that object. The shared GetCheckingAccounts returns a list without building any
' instance. Every database path needs go_Company to be open and throws CompanyNotOpenException
' otherwise.
Option Explicit On

Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Common

Imports PrivaDex.RenbeTix

Public Class CheckingAccount

Private mo_CkAct As cCkAct

''' <summary>
''' Loads Status 1 rows except Id 1, ordered by ListPosition, into a DataSet table named
''' "CheckingAccount" for binding.
''' </summary>
Public Shared Function GetCheckingAccounts() As DataSet

    Dim lo_Comm As OleDbCommand
    Dim lo_Adapter As OleDbDataAdapter
    Dim lo_Ds As DataSet

    If go_Company.IsOpen Then

        lo_Comm = New OleDbCommand

        lo_Comm.Connection = go_Company.Connection

        lo_Comm.CommandText _
            = "SELECT Id, Title, Account FROM aCkAct " _
             + "WHERE Status = " + CStr(1) + " AND Id <> 1 ORDER BY ListPosition"
        lo_Adapter = New OleDbDataAdapter

        lo_Adapter.SelectCommand = lo_Comm
        lo_Ds = New DataSet

        lo_Adapter.Fill(lo_Ds, "CheckingAccount")

    Else

        Throw New CompanyNotOpenException

    End If

    Return lo_Ds

End Function

Public Sub New(ByVal Id As Int32)

    If go_Company.IsOpen Then

        Dim lo_Comm As New OleDbCommand

        lo_Comm.Connection = go_Company.Connection
        lo_Comm.CommandText = "SELECT Id FROM aCkAct WHERE Id = " + Id.ToString()

        ' ExecuteScalar returns Nothing when no row matches, so an unknown Id is reported before
        ' cCkAct is ever built.
        If IsNothing(lo_Comm.ExecuteScalar) Then

            Throw New AccountNotFoundException("Id: " + Id.ToString() + " not found")

        Else

            mo_CkAct = New cCkAct(go_Company.Connection, Id)

        End If

    Else

        Throw New CompanyNotOpenException

    End If

End Sub

Public Sub New(ByVal AccountNumber As String)

    If go_Company.IsOpen Then

        Dim lo_Comm As New OleDbCommand

        lo_Comm.Connection = go_Company.Connection
        lo_Comm.CommandText = "SELECT Id FROM aCkAct WHERE Account = ?"
        lo_Comm.Parameters.AddWithValue("@Account", If(AccountNumber, ""))

        ' A Nothing AccountNumber is sent as an empty string, so it usually finds no row and the
        ' exception message reads "Account:  not found".
        If IsNothing(lo_Comm.ExecuteScalar) Then

            Throw New AccountNotFoundException("Account: " + AccountNumber + " not found")

        Else

            ' The scalar query runs a second time here to read the matched Id, which then locates
            ' the record exactly as the Id constructor does.
            Dim ln_FileNumber As Int32 = CType(lo_Comm.ExecuteScalar, Int32)

            mo_CkAct = New cCkAct(go_Company.Connection, ln_FileNumber)

        End If

    Else

        Throw New CompanyNotOpenException

    End If

End Sub

Public Sub Save()

    mo_CkAct.Save()

End Sub

Public ReadOnly Property Id() As Int32

    Get

        Id = Me.mo_CkAct.Id

    End Get

End Property

Public ReadOnly Property AccountNumber() As String

    Get

        AccountNumber = Me.mo_CkAct.Account

    End Get

End Property

Public ReadOnly Property RoutingNumber() As String

    Get

        RoutingNumber = Me.mo_CkAct.BankACH

    End Get

End Property

Public Property LastCheckNumber() As Int32

    Get

        LastCheckNumber = Me.mo_CkAct.LastCheckNumber

    End Get

    Set(ByVal Value As Int32)

        Me.mo_CkAct.LastCheckNumber = Value

    End Set

End Property

End Class
