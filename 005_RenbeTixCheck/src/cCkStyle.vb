' Loads, stores and deletes one check style row in table aCkStyle together with the list of
' cCkBlock objects that belong to it. The loading constructor reads the style row and then builds
' each child block from aCkBlock in Slot order. Save writes the style first, takes its new Id when
' the row was inserted, and then saves or deletes each block in BlockAL against that Id. Every
' database method opens the connection it is given and closes it before returning, so the caller
' must pass a connection that is not already open.
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports RenbeTix.Support.cEnum
<Serializable(), _
XmlInclude(GetType(cCkElement)), _
XmlInclude(GetType(cCkBlock))> _
Public Class cCkStyle
#Region "Properties"
    ''' <summary>
    ''' A value of 0 marks a style that is not yet stored; Save uses it to choose between inserting
    ''' a new row and updating the existing one.
    ''' </summary>
    Private mi_Id As Integer 'Identity
    Private me_Anchor As CkStyleAnchor
    Private ms_Title As String
    Private me_RecordType As RecordType
    Private ms_SStyle As String
    Private mi_Slot0 As Integer
    Private mi_Slot1 As Integer
    Private mi_Slot2 As Integer
    Private mb_IsMicr As Boolean
    Private mb_HasMessage As Boolean
    ''' <summary>
    ''' Save expects every item to be a cCkBlock. Items whose Status is Active are saved under this
    ''' style, and any other item is deleted.
    ''' </summary>
    Private mo_BlockAL As New ArrayList
#End Region
#Region "Initialize Variables (Vars)"
    ''' <summary>
    ''' A new style starts with Id 0 and the default slot positions Slot1 = 350 and Slot2 = 700, so
    ''' its first Save inserts it.
    ''' </summary>
    Public Sub New()
        Me.mi_Id = 0
        Me.ms_Title = ""
        Me.me_Anchor = 0
        Me.me_RecordType = RecordType.NotSet
        Me.ms_SStyle = ""
        Me.mi_Slot0 = 0
        Me.mi_Slot1 = 350 'default
        Me.mi_Slot2 = 700 'default
        Me.mb_IsMicr = False
        Me.mb_HasMessage = False
    End Sub
#End Region
#Region "Retrieve (Get)"
    ''' <summary>
    ''' Loads the style with the given Id and its blocks. The connection is opened here and closed
    ''' on both the success and the failure path.
    ''' </summary>
    Public Sub New( _
      ByVal ao_CNN As OleDbConnection, _
      ByVal ai_Id As Integer)

        Dim lo_Cmd As OleDbCommand
        Dim lo_DA As OleDbDataAdapter
        Dim lo_DR As OleDbDataReader
        Dim lo_DT As New DataTable
        Dim li_Instance As Integer
        Dim lo_Block As cCkBlock
        Dim lo_DRow As DataRow

        ao_CNN.Open()
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = ao_CNN
        Try
            lo_Cmd.CommandText = "" & _
              "SELECT * FROM aCkStyle " & _
              "WHERE Id = " & ai_Id
            lo_DR = lo_Cmd.ExecuteReader
            ' Every column is converted directly, so a DBNull value or a missing row raises an
            ' exception that the Catch below handles.
            lo_DR.Read()

            Me.mi_Id = ai_Id
            Me.me_Anchor = CType(lo_DR("Anchor"), CkStyleAnchor)
            Me.ms_Title = CStr(lo_DR("Title"))
            Me.me_RecordType = CType(lo_DR("RecordType"), RecordType)
            Me.ms_SStyle = CStr(lo_DR("SStyle"))
            Me.mi_Slot0 = CInt(lo_DR("Slot0"))
            Me.mi_Slot1 = CInt(lo_DR("Slot1"))
            Me.mi_Slot2 = CInt(lo_DR("Slot2"))
            Me.mb_IsMicr = CBool(lo_DR("IsMicr"))
            Me.mb_HasMessage = CBool(lo_DR("HasMessage"))
            ' The reader is closed before the same command and connection are reused by the
            ' adapter, because an OleDb connection allows only one open data reader at a time.
            lo_DR.Close()

            lo_Cmd.CommandText = "" & _
              "SELECT Id FROM aCkBlock " & _
              "WHERE IdCkStyle = " & Me.mi_Id & " " & _
              "ORDER BY Slot"
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            lo_DT = New DataTable
            lo_DA.Fill(lo_DT)

            li_Instance = 0
            ' Each aCkBlock Id becomes a full cCkBlock that is appended in the query's Slot order.
            ' For example, rows with Slot 1, 2 and 3 end up at BlockAL indexes 0, 1 and 2.
            For Each lo_DRow In lo_DT.Rows
                li_Instance = li_Instance + 1

                lo_Block = New cCkBlock(ao_CNN, CInt(lo_DRow("Id")))
                Me.mo_BlockAL.Add(lo_Block)
            Next

        Catch lo_Exception As Exception
            ' Any failure resets the fields to the defaults of New() and is passed on to the caller
            ' with the connection closed, so no half-loaded style with Id 0 is saved as a new row.
            Me.mi_Id = 0
            Me.ms_Title = ""
            Me.me_Anchor = 0
            Me.me_RecordType = RecordType.NotSet
            Me.ms_SStyle = ""
            Me.mi_Slot0 = 0
            Me.mi_Slot1 = 350 'default
            Me.mi_Slot2 = 700 'default
            Me.mb_IsMicr = False
            Me.mb_HasMessage = False
            ao_CNN.Close()
            Throw

        End Try

        ao_CNN.Close()

    End Sub
#End Region
#Region "Save (Set)"
    Public Sub Save(ByVal ao_CNN As OleDbConnection)
        Dim lo_DT As New DataTable
        Dim lo_CB As OleDbCommandBuilder
        Dim lo_Cmd As OleDbCommand
        Dim lo_DA As OleDbDataAdapter
        Dim lo_Block As cCkBlock
        Dim ls_Sql As String
        Dim lo_DRow As DataRow

        'Open connection
        ao_CNN.Open()
        Try

            'Populate datatable
            ls_Sql = "SELECT TOP 1 * FROM aCkStyle WHERE Id = " & Me.mi_Id
            ' The command builder generates the INSERT and UPDATE statements from this
            ' single-table select. When Id is 0, the filled table is used only as the column
            ' schema for NewRow.
            lo_DA = New OleDbDataAdapter(ls_Sql, ao_CNN)
            lo_CB = New OleDbCommandBuilder(lo_DA)
            lo_DA.Fill(lo_DT)
            If Me.mi_Id = 0 Then
                lo_DRow = lo_DT.NewRow
            Else
                ' With a non-zero Id, the row is expected to exist; if the select returned
                ' nothing, Rows(0) throws and the Finally block still closes the connection.
                lo_DRow = lo_DT.Rows(0)
            End If

            'Assign to datatable columns
            lo_DRow.Item("Title") = Me.ms_Title
            lo_DRow.Item("Anchor") = Me.me_Anchor
            lo_DRow.Item("RecordType") = Me.me_RecordType
            lo_DRow.Item("SStyle") = Me.ms_SStyle
            lo_DRow.Item("Slot0") = Me.mi_Slot0
            lo_DRow.Item("Slot1") = Me.mi_Slot1
            lo_DRow.Item("Slot2") = Me.mi_Slot2
            lo_DRow.Item("IsMicr") = Me.mb_IsMicr
            lo_DRow.Item("HasMessage") = Me.mb_HasMessage
            ' Only a new row is added to the table. An existing row is edited in place, so Update
            ' issues an INSERT for the first case and an UPDATE for the second.
            If Me.mi_Id = 0 Then
                lo_DT.Rows.Add(lo_DRow)
            End If

            'Update database
            lo_DA.Update(lo_DT)

            'Reselect record to get Id
            If Me.mi_Id = 0 Then
                ' This runs on the same open connection right after the insert and before any
                ' block is saved. That way @@IDENTITY returns this row's Id, and the blocks
                ' receive that Id as their parent.
                ls_Sql = "SELECT @@IDENTITY AS IdNew FROM aCkStyle"
                lo_Cmd = New OleDbCommand(ls_Sql, ao_CNN)
                Me.mi_Id = CInt(lo_Cmd.ExecuteScalar)
            End If

            'Update blocks
            For Each lo_Block In Me.mo_BlockAL
                ' For example, if a style has three blocks and one is not Active, the two active
                ' blocks get the style's Id and are saved, while the third is deleted.
                If lo_Block.Status = Status.Active Then
                    lo_Block.IdCkStyle = Me.mi_Id
                    lo_Block.Save(ao_CNN)
                Else
                    lo_Block.Delete(ao_CNN)
                End If
            Next

        Finally
            ' Closing here also runs when a step throws. Because the insert and Id assignment may
            ' already have happened by then, a retried Save would update that row instead of
            ' inserting again.
            ao_CNN.Close()
        End Try

    End Sub
#End Region
#Region "Delete"
    ''' <summary>
    ''' Removes only the aCkStyle row matching the current Id; the objects in BlockAL are left
    ''' unchanged by this method.
    ''' </summary>
    Public Sub Delete(ByVal ao_CNN As OleDbConnection)
        ao_CNN.Open()
        Dim lo_Cmd As New OleDbCommand

        lo_Cmd.Connection = ao_CNN

        lo_Cmd.CommandText = _
         "DELETE FROM aCkStyle " & _
         "WHERE Id = " & Me.mi_Id

        Try
            lo_Cmd.ExecuteNonQuery()
        Finally
            ao_CNN.Close()
        End Try
    End Sub
#End Region
#Region "Custom Functions/Subs"
    ''' <summary>
    ''' Passes SStyle as a positional ? parameter and maps Nothing to an empty string. When no row
    ''' matches, ExecuteScalar returns Nothing, IsNumeric is False and the result is 0. When several
    ''' rows match, the first one returned supplies the Id.
    ''' </summary>
    Public Shared Function FindId( _
      ByVal ao_CNN As OleDbConnection, _
      ByVal as_SStyle As String) As Integer

        ao_CNN.Open()
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = ao_CNN

        lo_Cmd.CommandText = "" & _
          "SELECT Id FROM aCkStyle " & _
          "WHERE SStyle = ?"
        lo_Cmd.Parameters.AddWithValue("@SStyle", If(as_SStyle, ""))

        Try
            If IsNumeric(lo_Cmd.ExecuteScalar()) Then
                FindId = CInt(lo_Cmd.ExecuteScalar)
            Else
                FindId = 0
            End If
        Finally
            ao_CNN.Close()
        End Try

    End Function

    ''' <summary>
    ''' Reads only the IsMICR flag for an Id without loading the whole style. When no row matches,
    ''' CBool of Nothing gives False.
    ''' </summary>
    Public Shared Function GetIsMICRFromId( _
      ByVal ao_CNN As OleDbConnection, _
      ByVal ai_Id As Integer) As Boolean
        ao_CNN.Open()
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = ao_CNN

        lo_Cmd.CommandText = "" & _
          "SELECT IsMICR FROM aCkStyle " & _
          "WHERE Id = " & ai_Id
        Dim lb_IsMicr As Boolean
        Try
            lb_IsMicr = CBool(lo_Cmd.ExecuteScalar())
        Finally
            ao_CNN.Close()
        End Try
        Return lb_IsMicr

    End Function
#End Region
#Region "Component Interfaces"
    ''' <summary>
    ''' Setting Id decides whether the next Save updates that row or, when set to 0, inserts a new
    ''' one.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return Me.mi_Id
        End Get
        Set(ByVal Value As Integer)
            Me.mi_Id = Value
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
    Public Property Anchor() As CkStyleAnchor
        Get
            Return Me.me_Anchor
        End Get
        Set(ByVal Value As CkStyleAnchor)
            Me.me_Anchor = Value
        End Set
    End Property
    Public Property IsMICR() As Boolean
        Get
            Return Me.mb_IsMicr
        End Get
        Set(ByVal Value As Boolean)
            Me.mb_IsMicr = Value
        End Set
    End Property
    Public Property HasMessage() As Boolean
        Get
            Return Me.mb_HasMessage
        End Get
        Set(ByVal Value As Boolean)
            Me.mb_HasMessage = Value
        End Set
    End Property
    Public Property RecordType() As RecordType
        Get
            Return Me.me_RecordType
        End Get
        Set(ByVal Value As RecordType)
            Me.me_RecordType = Value
        End Set
    End Property
    Public Property SStyle() As String
        Get
            Return Me.ms_SStyle
        End Get
        Set(ByVal Value As String)
            Me.ms_SStyle = Value
        End Set
    End Property
    Public Property Slot0() As Integer
        Get
            Return Me.mi_Slot0
        End Get
        Set(ByVal Value As Integer)
            Me.mi_Slot0 = Value
        End Set
    End Property
    Public Property Slot1() As Integer
        Get
            Return Me.mi_Slot1
        End Get
        Set(ByVal Value As Integer)
            Me.mi_Slot1 = Value
        End Set
    End Property
    Public Property Slot2() As Integer
        Get
            Return Me.mi_Slot2
        End Get
        Set(ByVal Value As Integer)
            Me.mi_Slot2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Replacing the list changes which blocks the next Save writes or deletes.
    ''' </summary>
    Public Property BlockAL() As ArrayList
        Get
            Return Me.mo_BlockAL
        End Get
        Set(ByVal Value As ArrayList)
            Me.mo_BlockAL = Value
        End Set
    End Property

#End Region
End Class
