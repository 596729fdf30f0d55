Option Explicit On
Option Strict On

''' <summary>
''' One user's rights in one company: the aPermissions row of N09.cmn (IdCompany, IdUser and a
''' 64-digit hex Flags string in which each UserPermission value is one bit, read and changed
''' through cGen.BitCheck and BitSetAs), plus the company's UseEmGroups and UseRcGroups flags from
''' aCompany. As with cUser, the connection must be closed on entry and is closed again at the end.
''' </summary>
Public Class cPermissions

    Private mi_IdCompany As Integer
    Private mi_IdUser As Integer
    Private ms_Flags As String
    Private mb_UseEmGroups As Boolean
    Private mb_UseRcGroups As Boolean

    Public Sub New(ByVal ao_CmnCNN As OleDb.OleDbConnection, ByVal ai_IdCompany As Integer, ByVal ai_IdUser As Integer)
        mi_IdCompany = ai_IdCompany
        mi_IdUser = ai_IdUser
        ' A user with no row for this company holds every right until one is taken away in
        ' frmUserPermissions, which then saves a row.
        ms_Flags = New String("F"c, 64)
        Try
            ao_CmnCNN.Open()
            Dim lo_cmd As New OleDb.OleDbCommand
            lo_cmd.Connection = ao_CmnCNN
            lo_cmd.CommandText = "SELECT Flags FROM aPermissions WHERE IdCompany = ? AND IdUser = ?"
            lo_cmd.Parameters.AddWithValue("IdCompany", ai_IdCompany)
            lo_cmd.Parameters.AddWithValue("IdUser", ai_IdUser)
            Dim lo_Flags As Object = lo_cmd.ExecuteScalar()
            If lo_Flags IsNot Nothing AndAlso Not IsDBNull(lo_Flags) Then
                ms_Flags = CStr(lo_Flags)
            End If

            lo_cmd.Parameters.Clear()
            lo_cmd.CommandText = "SELECT UseEmGroups, UseRcGroups FROM aCompany WHERE Id = ?"
            lo_cmd.Parameters.AddWithValue("Id", ai_IdCompany)
            Dim lo_rec As OleDb.OleDbDataReader = lo_cmd.ExecuteReader
            If lo_rec.Read Then
                mb_UseEmGroups = Not IsDBNull(lo_rec("UseEmGroups")) AndAlso CBool(lo_rec("UseEmGroups"))
                mb_UseRcGroups = Not IsDBNull(lo_rec("UseRcGroups")) AndAlso CBool(lo_rec("UseRcGroups"))
            End If
            lo_rec.Close()
        Catch ex As System.Exception
            ' A failed read grants nothing.
            ms_Flags = New String("0"c, 64)
        Finally
            If ao_CmnCNN.State = ConnectionState.Open Then
                ao_CmnCNN.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes Flags to this company and user's aPermissions row, adding the row when there is none.
    ''' </summary>
    Public Sub Save(ByVal ao_CmnCNN As OleDb.OleDbConnection)
        ao_CmnCNN.Open()
        Try
            Dim lo_cmd As New OleDb.OleDbCommand
            lo_cmd.Connection = ao_CmnCNN
            lo_cmd.CommandText = "UPDATE aPermissions SET Flags = ? WHERE IdCompany = ? AND IdUser = ?"
            lo_cmd.Parameters.AddWithValue("Flags", ms_Flags)
            lo_cmd.Parameters.AddWithValue("IdCompany", mi_IdCompany)
            lo_cmd.Parameters.AddWithValue("IdUser", mi_IdUser)
            If lo_cmd.ExecuteNonQuery() = 0 Then
                lo_cmd.Parameters.Clear()
                lo_cmd.CommandText = "INSERT INTO aPermissions (IdCompany, IdUser, Flags) VALUES (?, ?, ?)"
                lo_cmd.Parameters.AddWithValue("IdCompany", mi_IdCompany)
                lo_cmd.Parameters.AddWithValue("IdUser", mi_IdUser)
                lo_cmd.Parameters.AddWithValue("Flags", ms_Flags)
                lo_cmd.ExecuteNonQuery()
            End If
        Finally
            If ao_CmnCNN.State = ConnectionState.Open Then
                ao_CmnCNN.Close()
            End If
        End Try
    End Sub

    Public Property Checked(ByVal ae_Permission As Support.cEnum.UserPermission) As Boolean
        Get
            Return Support.cGen.BitCheck(ms_Flags, ae_Permission)
        End Get
        Set(ByVal Value As Boolean)
            ms_Flags = Support.cGen.BitSetAs(ms_Flags, ae_Permission, Value)
        End Set
    End Property

    Public ReadOnly Property UseEmGroups() As Boolean
        Get
            Return mb_UseEmGroups
        End Get
    End Property

    Public ReadOnly Property UseRcGroups() As Boolean
        Get
            Return mb_UseRcGroups
        End Get
    End Property

End Class
