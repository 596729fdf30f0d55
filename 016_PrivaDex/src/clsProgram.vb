' Keeps program-wide settings: the persisted folder settings and the connection to the common
' database file N09.cmn in that folder. SetCmnConnection builds that connection and test-opens it.
' Year is a fixed string.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Friend Class clsProgram

    Private mo_Persisted As New clsPersisted
    Private mo_Connection As OleDbConnection

    Public Function SetCmnConnection() As Boolean

        Dim ls_CNNString As String

        ' With JETCommonFolder still at its starting value of "", the path becomes "\N09.cmn".
        ls_CNNString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & Persisted.JETCommonFolder & "\N09.cmn"
        '
        ' Set reference to Active Connection
        '
        mo_Connection = New OleDbConnection(ls_CNNString)

        ' The result reports only whether opening worked. The connection is stored either way and
        ' is closed again in Finally, so users must open it themselves.
        Try

            mo_Connection.Open()
            SetCmnConnection = True

        Catch eA As Exception

            SetCmnConnection = False

        Finally

            If mo_Connection.State = ConnectionState.Open Then
                mo_Connection.Close()
            End If

        End Try

    End Function

    Public Property Connection() As OleDbConnection

        Get

            Connection = mo_Connection

        End Get

        Set(ByVal Value As OleDbConnection)

            mo_Connection = Value

        End Set

    End Property

    Public Property Persisted() As clsPersisted

        Get

            Persisted = mo_Persisted

        End Get

        Set(ByVal Value As clsPersisted)

            mo_Persisted = Value

        End Set

    End Property

    Public ReadOnly Property Year() As String

        Get

            Year = "2009"

        End Get

    End Property

End Class
