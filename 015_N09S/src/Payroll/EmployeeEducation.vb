' Holds one employee education entry stored in aEmEd: a course, its start and completion dates,
' whether and when it expires, and a stop-pay flag. The parameterless constructor builds an
' unsaved entry with defaults and Id 0, and the Id constructor loads an existing row.
' SaveEducation inserts or updates the row when Status is Active and removes it when Status is
' Deleted, all through the shared AppContext.gDatabase connection.
Imports RenbeTix.Support.cEnum

Namespace Reports

Friend Class EducationRecord
    Private mnId As Integer
    ''' <summary>
    ''' IdTemp is never loaded or saved and holds only what a caller sets.
    ''' </summary>
    Private mnIdTemp As Integer
    Private mnIdEm As Integer
    Private msStatus As Status
    Private mnListPosition As Integer
    Private msCourse As String
    Private mdDateStart As Date
    Private mdDateComplete As Date
    Private mbDoesExpire As Boolean
    Private mdDateExpire As Date
    Private mbStopPay As Boolean

    ''' <summary>
    ''' IdEm starts at 0, and SaveEducation writes it as it stands, so an entry saved before IdEm is
    ''' assigned stores 0. All three dates share one fixed default, which is what gets stored if
    ''' they are never set.
    ''' </summary>
    Public Sub New()
        mnId = 0
        mnIdEm = 0
        msStatus = Status.Active
        mnListPosition = 1000
        msCourse = ""
        mdDateStart = #1/1/1753#
        mdDateComplete = #1/1/1753#
        mbDoesExpire = False
        mdDateExpire = #1/1/1753#
        mbStopPay = False
    End Sub
    Public Sub New(ByVal ai_Id As Integer)
        Dim cmd As New OleDb.OleDbCommand
        Dim rdr As OleDb.OleDbDataReader

        cmd.Connection = AppContext.gDatabase.Connection
        cmd.CommandText = "SELECT * FROM aEmEd WHERE Id = " & ai_Id
        rdr = cmd.ExecuteReader
        Try
            ' The result of Read is ignored, so a missing row makes the first column read throw. A
            ' DBNull in any column, including the dates, fails its CType.
            rdr.Read()
            mnId = ai_Id
            mnIdEm = CType(rdr("IdEm"), System.Int32)
            msStatus = CType(rdr("Status"), Status)
            mnListPosition = CType(rdr("ListPosition"), System.Int32)
            msCourse = CType(rdr("Course"), System.String)
            mdDateStart = CType(rdr("DateStart"), Date)
            mdDateComplete = CType(rdr("DateComplete"), Date)
            mbDoesExpire = CType(rdr("DoesExpire"), System.Boolean)
            mdDateExpire = CType(rdr("DateExpire"), Date)
            mbStopPay = CType(rdr("StopPay"), System.Boolean)
        Finally
            rdr.Close()
        End Try
    End Sub
    Public Sub SaveEducation()
        Dim cmd As OleDb.OleDbCommand
        Dim cmdBuilder As OleDb.OleDbCommandBuilder
        Dim dataAdapter As OleDb.OleDbDataAdapter
        Dim dTable As DataTable
        Dim dRow As DataRow

        cmd = New OleDb.OleDbCommand
        cmd.Connection = AppContext.gDatabase.Connection
        If msStatus = Status.Active Then
            cmd.CommandText = "SELECT TOP 1 * FROM aEmEd WHERE Id =" & mnId
            dataAdapter = New OleDb.OleDbDataAdapter
            dataAdapter.SelectCommand = cmd
            cmdBuilder = New OleDb.OleDbCommandBuilder(dataAdapter)
            dTable = New DataTable
            ' An Id of 0 is expected to give an empty table used only as the schema for NewRow.
            ' Otherwise Rows(0) is the existing row, and it throws if that row no longer exists.
            dataAdapter.Fill(dTable)
            If mnId = 0 Then
                dRow = dTable.NewRow
            Else
                dRow = dTable.Rows(0)
            End If
            dRow("IdEm") = mnIdEm
            dRow("Status") = msStatus
            dRow("ListPosition") = mnListPosition
            dRow("Course") = msCourse
            dRow("DateStart") = mdDateStart
            dRow("DateComplete") = mdDateComplete
            dRow("DoesExpire") = mbDoesExpire
            ' DateExpire is written whatever DoesExpire says, so an entry that does not expire
            ' still stores its current date value.
            dRow("DateExpire") = mdDateExpire
            dRow("StopPay") = mbStopPay
            If mnId = 0 Then
                dTable.Rows.Add(dRow)
            End If
            dataAdapter.Update(dTable)
            If mnId = 0 Then
                ' Reading back the new identity makes later saves update this row rather than
                ' insert again.
                cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmEd"
                mnId = cmd.ExecuteScalar
            End If
        ElseIf msStatus = Status.Deleted Then
            ' An entry deleted before its first save leaves nothing to remove, so no command runs.
            If mnId > 0 Then
                cmd.CommandText = "DELETE FROM aEmEd WHERE Id =" & mnId
                cmd.ExecuteNonQuery()
            End If
        End If
    End Sub

    Public Property Id() As Integer
        Get
            Return mnId
        End Get
        Set(ByVal Value As Integer)
            mnId = Value
        End Set
    End Property
    Public Property IdTemp() As Integer
        Get
            Return mnIdTemp
        End Get
        Set(ByVal Value As Integer)
            mnIdTemp = Value
        End Set
    End Property
    Public Property IdEm() As Integer
        Get
            Return mnIdEm
        End Get
        Set(ByVal Value As Integer)
            mnIdEm = Value
        End Set
    End Property
    Public Property Status() As Status
        Get
            Return msStatus
        End Get
        Set(ByVal Value As Status)
            msStatus = Value
        End Set
    End Property
    Public Property ListPosition() As Integer
        Get
            Return mnListPosition
        End Get
        Set(ByVal Value As Integer)
            mnListPosition = Value
        End Set
    End Property
    Public Property Course() As String
        Get
            Return msCourse
        End Get
        Set(ByVal Value As String)
            msCourse = Value
        End Set
    End Property
    Public Property DateStart() As Date
        Get
            Return mdDateStart
        End Get
        Set(ByVal Value As Date)
            mdDateStart = Value
        End Set
    End Property
    Public Property DateComplete() As Date
        Get
            Return mdDateComplete
        End Get
        Set(ByVal Value As Date)
            mdDateComplete = Value
        End Set
    End Property
    Public Property DoesExpire() As Boolean
        Get
            Return mbDoesExpire
        End Get
        Set(ByVal Value As Boolean)
            mbDoesExpire = Value
        End Set
    End Property
    Public Property DateExpire() As Date
        Get
            Return mdDateExpire
        End Get
        Set(ByVal Value As Date)
            mdDateExpire = Value
        End Set
    End Property
    Public Property StopPay() As Boolean
        Get
            Return mbStopPay
        End Get
        Set(ByVal Value As Boolean)
            mbStopPay = Value
        End Set
    End Property
End Class

End Namespace
