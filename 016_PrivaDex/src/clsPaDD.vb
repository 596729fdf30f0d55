' Holds one aPaDD row: the BankACH and Account values, a calculation with Rate and Amount, a
' transaction code, and the Cleared and IsProcessed status, linked by IdPa. An instance is either
' copied from an aRcDD row or loaded from aPaDD by Id. A copy is an unsaved entry with Id, IdPa
' and Amount at 0 and both status flags False. Save inserts when Id is 0, updates otherwise, and
' then keeps the stored Id. Account_LastFour derives a masked form of Account.
Imports PrivaDex.RenbeTix.Support

Friend Class clsPaDD

    ''' <summary>
    ''' Collection position only; neither constructor reads it and Save does not write it.
    ''' </summary>
    Private mi_Index As Integer
    ''' <summary>
    ''' Zero marks an entry not yet stored in aPaDD; Save inserts in that case and then replaces it
    ''' with the generated key.
    ''' </summary>
    Private mi_Id As Integer
    Private mi_IdPa As Integer
    Private mi_ListPosition As Integer
    Private ms_BankACH As String
    Private ms_Account As String
    Private me_Calculation As cEnum.DDCalculation
    Private mc_Rate As Decimal
    Private mc_Amount As Decimal
    Private me_TransactionCode As cEnum.DDTransactionCode
    Private mb_Cleared As Boolean
    Private mb_IsProcessed As Boolean

    ''' <summary>
    ''' Copies the aRcDD row with the given Id into a new, unsaved entry. ListPosition, BankACH,
    ''' Account, Calculation, Rate and TransactionCode carry over, while Id, IdPa and Amount reset
    ''' to 0. If several rows match, the last one read wins. If none match, the fields keep Nothing
    ''' and 0.
    ''' </summary>
    Public Sub New(ByVal ai_IdRcDD As Integer, ByVal ai_Dummy As Integer)

        Dim loCmd As New OleDb.OleDbCommand
        Dim loRdr As OleDb.OleDbDataReader

        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = "SELECT * FROM aRcDD WHERE Id = " & ai_IdRcDD
        loRdr = loCmd.ExecuteReader
        Try
            Do While loRdr.Read
                mi_Id = 0
                mi_IdPa = 0
                mi_ListPosition = loRdr!ListPosition
                ms_BankACH = loRdr!BankACH
                ms_Account = loRdr!Account
                me_Calculation = loRdr!Calculation
                mc_Rate = loRdr!Rate
                mc_Amount = 0.0D
                me_TransactionCode = loRdr!TransactionCode
                mb_Cleared = False
                mb_IsProcessed = False
            Loop
        Finally
            loRdr.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the stored aPaDD row with the given Id, keeping Amount, Cleared and IsProcessed as
    ''' saved. As in the other constructor, the last matching row wins and no match leaves defaults.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        Dim loCmd As New OleDb.OleDbCommand
        Dim loRdr As OleDb.OleDbDataReader

        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = "SELECT * FROM aPaDD WHERE Id = " & ai_Id
        loRdr = loCmd.ExecuteReader
        Try
            Do While loRdr.Read
                mi_Id = loRdr!Id
                mi_IdPa = loRdr!IdPa
                mi_ListPosition = loRdr!ListPosition
                ms_BankACH = loRdr!BankACH
                ms_Account = loRdr!Account
                me_Calculation = loRdr!Calculation
                mc_Rate = loRdr!Rate
                mc_Amount = loRdr!Amount
                me_TransactionCode = loRdr!TransactionCode
                mb_Cleared = loRdr!Cleared
                mb_IsProcessed = loRdr!IsProcessed
            Loop
        Finally
            loRdr.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Writes every field except Index to aPaDD through a command-builder adapter over a single-row
    ''' SELECT. Fill supplies the columns even when no row matches, and a nonzero Id requires its
    ''' row to exist because Rows(0) is read directly.
    ''' </summary>
    Public Sub Save()

        Dim loCmd As New OleDb.OleDbCommand
        Dim loDap As OleDb.OleDbDataAdapter
        Dim loDtb As DataTable
        Dim loDrw As DataRow
        Dim loCmb As OleDb.OleDbCommandBuilder

        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = "SELECT TOP 1 * FROM aPaDD WHERE Id = " & mi_Id
        loDap = New OleDb.OleDbDataAdapter
        loDap.SelectCommand = loCmd
        loCmb = New OleDb.OleDbCommandBuilder(loDap)

        loDtb = New DataTable
        loDap.Fill(loDtb)

        If mi_Id = 0 Then
            loDrw = loDtb.NewRow
        Else
            loDrw = loDtb.Rows(0)
        End If

        loDrw!IdPa = mi_IdPa
        loDrw!ListPosition = mi_ListPosition
        loDrw!BankACH = ms_BankACH
        loDrw!Account = ms_Account
        loDrw!Calculation = me_Calculation
        loDrw!Rate = mc_Rate
        loDrw!Amount = mc_Amount
        loDrw!TransactionCode = me_TransactionCode
        loDrw!Cleared = mb_Cleared
        loDrw!IsProcessed = mb_IsProcessed
        ' Adding only a new row makes Update insert it, while an existing row edited in place is
        ' updated.
        If mi_Id = 0 Then loDtb.Rows.Add(loDrw)
        loDap.Update(loDtb)

        ' Keeping the generated key means a second Save updates this row instead of inserting
        ' another.
        If mi_Id = 0 Then
            'Needed to write child records.
            loCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaDD"
            mi_Id = loCmd.ExecuteScalar
        End If

    End Sub
    '==[Data Access Properties]===============================================
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Public Property IdPa() As Integer
        Get
            Return mi_IdPa
        End Get
        Set(ByVal Value As Integer)
            mi_IdPa = Value
        End Set
    End Property
    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal value As Integer)
            mi_ListPosition = value
        End Set
    End Property
    Public Property BankACH() As String
        Get
            Return ms_BankACH
        End Get
        Set(ByVal Value As String)
            ms_BankACH = Value
        End Set
    End Property
    Public Property Account() As String
        Get
            Return ms_Account
        End Get
        Set(ByVal Value As String)
            ms_Account = Value
        End Set
    End Property
    ''' <summary>
    ''' Masks every character but the last four with x. For example, "123456789" has length 9, so
    ''' indices 0 to 4 (I &lt; 5) become x and the result is "xxxxx6789". An account of four or
    ''' fewer characters comes back unchanged and an empty one as "". ms_Account must not be
    ''' Nothing, because its Length is read.
    ''' </summary>
    Public ReadOnly Property Account_LastFour() As String
        Get
            Dim lsShort As String = ""
            Dim I As Integer
            For I = 0 To ms_Account.Length - 1
                If I < ms_Account.Length - 4 Then
                    lsShort &= "x"
                Else
                    lsShort &= ms_Account.Substring(I, 1)
                End If
            Next
            Return lsShort
        End Get
    End Property
    Friend Property Calculation() As cEnum.DDCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal value As cEnum.DDCalculation)
            me_Calculation = value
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
    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property
    Friend Property TransactionCode() As cEnum.DDTransactionCode
        Get
            Return me_TransactionCode
        End Get
        Set(ByVal value As cEnum.DDTransactionCode)
            me_TransactionCode = value
        End Set
    End Property
    Public Property Cleared() As Boolean
        Get
            Return mb_Cleared
        End Get
        Set(ByVal Value As Boolean)
            mb_Cleared = Value
        End Set
    End Property
    Public Property IsProcessed() As Boolean
        Get
            Return mb_IsProcessed
        End Get
        Set(ByVal Value As Boolean)
            mb_IsProcessed = Value
        End Set
    End Property
    '==[Collection Properties]================================================
    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property
    '=========================================================================
End Class
