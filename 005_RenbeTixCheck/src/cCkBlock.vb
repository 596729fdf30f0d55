' Models one row of the aCkBlock table, its child cCkElement objects, and the base layout
' dimensions that follow from the block's Identifier. The loading constructor reads the block row
' and calls SetBase to fill the base dimensions. It then builds a cCkElement for each aCkElement
' row whose IdCkBlock matches. Save inserts or updates the row, reads back the identity for a new
' row, then saves or deletes each element according to its Status. Every constructor and the
' Identifier setter call SetBase, so the base dimensions track the current Identifier.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum
Imports System.Collections

Public Class cCkBlock

    Public Sub New()
        MyBase.New()
        m_Id = 0
        m_Status = Status.Enabled
        m_IdCkStyle = 0
        m_Identifier = CkBlock.aNone
        m_Slot = 0
        SetBase()
    End Sub

    Public Sub New(ByVal ae_Identifier As CkBlock)
        MyBase.New()
        m_Id = 0
        m_Status = Status.Enabled
        m_IdCkStyle = 0
        m_Identifier = ae_Identifier
        m_Slot = 0
        SetBase()
    End Sub

    ''' <summary>
    ''' Expects an open connection and an Id that exists in aCkBlock, because the result of Read is
    ''' not checked before the columns are accessed.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDbConnection, ByVal ai_Id As Integer)
        MyBase.New()

        'Retrieve CkBlock
        Dim ls_SQL As String = "SELECT * FROM aCkBlock " & _
                               "WHERE Id = " & CStr(ai_Id)

        Dim ao_CMD As OleDbCommand = New OleDbCommand(ls_SQL, ao_CNN)
        Dim ao_DR As OleDbDataReader = ao_CMD.ExecuteReader
        ao_DR.Read()

        m_Id = CInt(ao_DR.Item("Id"))
        ' Status is not a column here, so a loaded block always starts as Enabled.
        m_Status = Status.Enabled
        m_IdCkStyle = CInt(ao_DR.Item("IdCkStyle"))
        ' The Identifier column is converted to Short and then cast to the CkBlock enum, so the
        ' stored number must match an enum value.
        m_Identifier = CType(CShort(ao_DR.Item("Identifier")), CkBlock)
        m_Slot = CInt(ao_DR.Item("Slot"))

        ' The reader is closed before the element query because an OleDb connection will not run
        ' another command while a reader is open on it.
        ao_DR.Close()

        SetBase()

        'Retrieve CkElement collection
        ls_SQL = "SELECT Id FROM aCkElement " & _
                 "WHERE IdCkBlock = " & CStr(ai_Id)

        Dim lo_DA As New OleDbDataAdapter
        lo_DA.SelectCommand = New OleDbCommand(ls_SQL, ao_CNN)

        Dim ldt_Element As New DataTable
        lo_DA.Fill(ldt_Element)

        Dim li_Counter As Integer = 0
        Dim lo_Row As DataRow
        Dim lo_CkElement As cCkElement
        For Each lo_Row In ldt_Element.Rows

            li_Counter += 1
            ' Each element loads itself with its own query on the same connection. The list order
            ' is the order the adapter returns, since the query has no ORDER BY.
            lo_CkElement = New cCkElement(ao_CNN, CInt(lo_Row.Item("Id")))

            m_ElementAL.Add(lo_CkElement)
        Next

        ao_CNN = Nothing

    End Sub

    ''' <summary>
    ''' Identifiers outside these cases leave the six fields unchanged: zero on a new object, or the
    ''' previous style's values when reached through the Identifier setter.
    ''' </summary>
    Private Sub SetBase()
        '------------------------------------------------------------------------------------------
        '   Set Base DBU for each style
        '------------------------------------------------------------------------------------------
        Select Case Identifier
            Case CkBlock.aNone, CkBlock.Executed, CkBlock.PCH, _
                  CkBlock.Message, CkBlock.CheckHandwritten, CkBlock.StubHandwritten
                m_BaseLeft = 25
                m_BaseTop = 25
                m_BaseWidth = 800
                m_BaseHeight = 325
                ' In this group BaseRight equals BaseLeft plus BaseWidth (25 + 800 = 825). In the
                ' other groups BaseRight equals BaseWidth (750).
                m_BaseRight = 825
                m_BasePerf = 350

            Case CkBlock.Inkless
                m_BaseLeft = 50
                m_BaseTop = 34
                m_BaseWidth = 750
                m_BaseHeight = 282
                m_BaseRight = 750
                m_BasePerf = 366

            Case CkBlock.NewStyle1
                m_BaseLeft = 50
                m_BaseTop = 50
                m_BaseWidth = 750
                m_BaseHeight = 316
                m_BaseRight = 750
                m_BasePerf = 366

            ' NewStyle2 uses the same values as NewStyle1.
            Case CkBlock.NewStyle2
                m_BaseLeft = 50
                m_BaseTop = 50
                m_BaseWidth = 750
                m_BaseHeight = 316
                m_BaseRight = 750
                m_BasePerf = 366

        End Select
    End Sub

    ''' <summary>
    ''' The command builder generates the INSERT or UPDATE from this SELECT. For a new block (Id 0),
    ''' the filled table supplies only the schema needed by NewRow.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDbConnection)

        Dim ldt_CkBlock As New DataTable

        'Update CkBlock table
        Dim ls_SQL As String = "SELECT TOP 1 * FROM aCkBlock " & _
                               "WHERE Id = " & CStr(m_Id)

        Dim lo_DA As New OleDbDataAdapter(ls_SQL, ao_CNN)
        Dim lo_CB As New OleDbCommandBuilder(lo_DA)
        lo_DA.Fill(ldt_CkBlock)

        Dim lo_Row As DataRow
        If m_Id = 0 Then
            lo_Row = ldt_CkBlock.NewRow
        Else
            ' For a nonzero Id the row must exist; otherwise Rows(0) has nothing to return.
            lo_Row = ldt_CkBlock.Rows(0)
        End If

        lo_Row.Item("IdCkStyle") = m_IdCkStyle
        lo_Row.Item("Identifier") = m_Identifier
        lo_Row.Item("Slot") = m_Slot

        If m_Id = 0 Then
            ldt_CkBlock.Rows.Add(lo_Row)
        End If
        ' Update sends an INSERT for the added row or an UPDATE for the modified one.
        lo_DA.Update(ldt_CkBlock)

        If m_Id = 0 Then
            'Recover new Id
            ls_SQL = "SELECT @@IDENTITY AS IdNew FROM aCkBlock"
            Dim lo_CMD As New OleDbCommand(ls_SQL, ao_CNN)
            m_Id = CInt(lo_CMD.ExecuteScalar())
        End If

        'Update following detail lists

        'CkBlock elements
        Dim lo_El As cCkElement
        ' Elements are processed after m_Id is known, so a newly inserted block passes its real Id
        ' to each element. Disabled elements are deleted from the database but stay in the list.
        For Each lo_El In m_ElementAL
            If lo_El.Status = Status.Enabled Then
                lo_El.IdCkBlock = m_Id
                lo_El.Save(ao_CNN)
            Else
                lo_El.Delete(ao_CNN)
            End If
        Next

        ao_CNN = Nothing

    End Sub

    ''' <summary>
    ''' Removes only the block row with m_Id. The object's fields and its element list are left as
    ''' they are.
    ''' </summary>
    Public Sub Delete(ByVal ao_CNN As OleDbConnection)

        'Delete CkBlock (CkElement, CkDims and CkExit
        'are supposed to have been deleted previously)
        Dim ls_SQL As String = "DELETE FROM aCkBlock " & _
                               "WHERE Id = " & CStr(m_Id)

        Dim lo_CMD As New OleDbCommand(ls_SQL, ao_CNN)
        lo_CMD.ExecuteNonQuery()

        ao_CNN = Nothing
    End Sub

#Region " Properties definition "

    Private m_Id As Integer
    Public Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal Value As Integer)
            m_Id = Value
        End Set
    End Property

    Private m_Status As Status
    Public Property Status() As Status
        Get
            Return m_Status
        End Get
        Set(ByVal Value As Status)
            m_Status = Value
        End Set
    End Property

    Private m_IdCkStyle As Integer
    Public Property IdCkStyle() As Integer
        Get
            Return m_IdCkStyle
        End Get
        Set(ByVal Value As Integer)
            m_IdCkStyle = Value
        End Set
    End Property

    Private m_Identifier As CkBlock
    Public Property Identifier() As CkBlock
        Get
            Return m_Identifier
        End Get
        Set(ByVal Value As CkBlock)
            ' Setting Identifier re-runs SetBase, so the base dimensions follow the new style.
            m_Identifier = Value
            SetBase()
        End Set
    End Property

    Private m_Slot As Integer
    Public Property Slot() As Integer
        Get
            Return m_Slot
        End Get
        Set(ByVal Value As Integer)
            m_Slot = Value
        End Set
    End Property

    ''' <summary>
    ''' Initialized at declaration, so the list exists before the loading constructor adds to it.
    ''' The setter can replace it, including with Nothing.
    ''' </summary>
    Private m_ElementAL As New ArrayList
    Public Property ElementAL() As ArrayList
        Get
            Return m_ElementAL
        End Get
        Set(ByVal Value As ArrayList)
            m_ElementAL = Value
        End Set
    End Property

    'Base dimensions given by flyweight paradigm
    Private m_BaseLeft As Integer
    ''' <summary>
    ''' The six Base properties are read-only and change only through SetBase.
    ''' </summary>
    Public ReadOnly Property BaseLeft() As Integer
        Get
            Return m_BaseLeft
        End Get
    End Property

    Private m_BaseTop As Integer
    Public ReadOnly Property BaseTop() As Integer
        Get
            Return m_BaseTop
        End Get
    End Property

    Private m_BaseWidth As Integer
    Public ReadOnly Property BaseWidth() As Integer
        Get
            Return m_BaseWidth
        End Get
    End Property

    Private m_BaseHeight As Integer
    Public ReadOnly Property BaseHeight() As Integer
        Get
            Return m_BaseHeight
        End Get
    End Property

    Private m_BaseRight As Integer
    Public ReadOnly Property BaseRight() As Integer
        Get
            Return m_BaseRight
        End Get
    End Property

    Private m_BasePerf As Integer
    Public ReadOnly Property BasePerf() As Integer
        Get
            Return m_BasePerf
        End Get
    End Property

    'Relative to collection of Blocks
    Private m_Index As Integer
    ''' <summary>
    ''' No code in this class reads or writes Index; its owner sets it.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return m_Index
        End Get
        Set(ByVal Value As Integer)
            m_Index = Value
        End Set
    End Property

    'Relative to selected element
    Private m_Selected As Boolean
    ''' <summary>
    ''' Like Index, no code in this class reads or writes Selected; it is state for the owner.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return m_Selected
        End Get
        Set(ByVal Value As Boolean)
            m_Selected = Value
        End Set
    End Property

#End Region

End Class
