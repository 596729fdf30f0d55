' Builds a warning text listing which downstream steps a record has already gone through, and
' holds one direct deposit line stored in the aPyDD table. clsPyDD either copies a line from an
' aEmDD row, leaving Id and IdPy at zero so it counts as new, or loads an existing aPyDD row. Save
' then inserts or updates the aPyDD row, depending on whether Id is zero. All database work uses
' the shared go_Company.Connection, which must be open when a constructor or Save runs.
Partial Class clsPy

    Public ReadOnly Property ModifyText() As String
        Get
            ' A negative check number counts as none assigned. Zero and up count as assigned.
            Dim lb_HasCheckNumber As Boolean = (mi_CheckNumber >= 0)
            ' Flags 0, 1 and 2 of ms_Switches are read as check printed, direct deposit processed
            ' and exported, matching the sentences built below.
            Dim lb_CheckUsed As Boolean = RenbeTix.Support.cGen.BitCheck(ms_Switches, 0)
            Dim lb_DirectDepositUsed As Boolean = RenbeTix.Support.cGen.BitCheck(ms_Switches, 1)
            Dim lb_ExportUsed As Boolean = RenbeTix.Support.cGen.BitCheck(ms_Switches, 2)

            Dim ls_Return As String = ""
            ' Both check facts merge into one sentence. For example, check number 1001 with flag 0
            ' clear gives only "This record has been assigned a check number. ".
            If lb_HasCheckNumber Or lb_CheckUsed Then
                If lb_HasCheckNumber And lb_CheckUsed Then
                    ls_Return = "This record has been assigned a check number and the check has been printed. "
                ElseIf lb_HasCheckNumber Then
                    ls_Return = "This record has been assigned a check number. "
                Else
                    ls_Return = "A check for this record has been printed. "
                End If
            End If

            ' Each sentence ends in a space so the next one can be appended directly. With nothing
            ' set, the result is an empty string.
            If lb_DirectDepositUsed Then
                ls_Return = ls_Return & "The direct deposit data for this record has already been processed. "
            End If

            If lb_ExportUsed Then
                ls_Return = ls_Return & "The data in this record has been exported. "
            End If

            Return ls_Return
        End Get
    End Property

End Class

''' <summary>
''' One direct deposit line. Index is kept in memory only: the constructors never read it and Save
''' never writes it.
''' </summary>
Class clsPyDD
    Private mi_Index As Integer
    Private mi_Id As Integer
    Private mi_IdPy As Integer
    Private mi_ListPosition As Integer
    Private ms_BankACH As String
    Private ms_Account As String
    Private me_Calculation As RenbeTix.Support.cEnum.DDCalculation
    Private mc_Rate As Decimal
    Private mc_Amount As Decimal
    Private me_TransactionCode As RenbeTix.Support.cEnum.DDTransactionCode
    Private mb_Cleared As Boolean
    Private mb_IsProcessed As Boolean

    ''' <summary>
    ''' Seeds a new line from the aEmDD row. Bank, account, calculation, rate, transaction code and
    ''' list position are copied, Amount starts at zero, and both status flags start false. Id stays
    ''' zero so Save inserts, and IdPy must be set before Save or the row is written with IdPy zero.
    ''' </summary>
    Public Sub New(ByVal ai_IdEmDD As Integer, ByVal ai_Dummy As Integer)

        Dim lo_Command As New OleDb.OleDbCommand()
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aEmDD WHERE Id = " & ai_IdEmDD

        Dim lo_Reader As OleDb.OleDbDataReader = lo_Command.ExecuteReader()
        Try
            ' If no row matches, the fields keep their defaults. If several match, the last one
            ' read wins.
            While lo_Reader.Read
                mi_Id = 0
                mi_IdPy = 0
                mi_ListPosition = CInt(lo_Reader("ListPosition"))
                ms_BankACH = CStr(lo_Reader("BankACH"))
                ms_Account = CStr(lo_Reader("Account"))
                me_Calculation = CInt(lo_Reader("Calculation"))
                mc_Rate = CDec(lo_Reader("Rate"))
                mc_Amount = 0
                me_TransactionCode = CInt(lo_Reader("TransactionCode"))
                mb_Cleared = False
                mb_IsProcessed = False
            End While
        Finally
            ' Closing in Finally releases the shared connection for the next command, even when a
            ' column conversion throws.
            lo_Reader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads an existing saved line, including its amount and both status flags.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        Dim lo_Command As New OleDb.OleDbCommand()
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aPyDD WHERE Id = " & ai_Id

        Dim lo_Reader As OleDb.OleDbDataReader = lo_Command.ExecuteReader()
        Try
            While lo_Reader.Read
                mi_Id = CInt(lo_Reader("Id"))
                mi_IdPy = CInt(lo_Reader("IdPy"))
                mi_ListPosition = CInt(lo_Reader("ListPosition"))
                ms_BankACH = CStr(lo_Reader("BankACH"))
                ms_Account = CStr(lo_Reader("Account"))
                me_Calculation = CInt(lo_Reader("Calculation"))
                mc_Rate = CDec(lo_Reader("Rate"))
                mc_Amount = CDec(lo_Reader("Amount"))
                me_TransactionCode = CInt(lo_Reader("TransactionCode"))
                mb_Cleared = CBool(lo_Reader("Cleared"))
                mb_IsProcessed = CBool(lo_Reader("IsProcessed"))
            End While
        Finally
            lo_Reader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The command builder derives the INSERT and UPDATE statements from this SELECT, so the SELECT
    ''' must keep returning the table's key column.
    ''' </summary>
    Public Sub Save()


        Dim lo_Command As New OleDb.OleDbCommand()
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT TOP 1 * FROM aPyDD WHERE Id = " & mi_Id

        Dim lo_Adapter As New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        Dim lo_Builder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(lo_Adapter)

        Dim lo_Table As New DataTable
        lo_Adapter.Fill(lo_Table)

        Dim lo_Row As DataRow
        ' Id zero marks a line not yet stored, so a fresh row is built. Otherwise the row fetched
        ' by Id is edited in place.
        If mi_Id = 0 Then
            lo_Row = lo_Table.NewRow()
        Else
            lo_Row = lo_Table.Rows(0)
        End If

        lo_Row("IdPy") = mi_IdPy
        lo_Row("ListPosition") = mi_ListPosition
        lo_Row("BankACH") = ms_BankACH
        lo_Row("Account") = ms_Account
        lo_Row("Calculation") = me_Calculation
        lo_Row("Rate") = mc_Rate
        lo_Row("Amount") = mc_Amount
        lo_Row("TransactionCode") = me_TransactionCode
        lo_Row("Cleared") = mb_Cleared
        lo_Row("IsProcessed") = mb_IsProcessed

        ' Only a new row is added to the table. An edited row is already tracked, so Update issues
        ' an UPDATE for it.
        If mi_Id = 0 Then
            lo_Table.Rows.Add(lo_Row)
        End If

        lo_Adapter.Update(lo_Table)


        ' The identity query runs after Update on the same connection so it returns the key just
        ' inserted. Storing it in mi_Id makes a later Save update this row instead of inserting
        ' another.
        If mi_Id = 0 Then
            lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyDD"
            mi_Id = lo_Command.ExecuteScalar()
        End If

    End Sub

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Public Property IdPy() As Integer
        Get
            Return mi_IdPy
        End Get
        Set(ByVal Value As Integer)
            mi_IdPy = Value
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
    ''' Masks every character except the last four with x. For example, "123456789" gives
    ''' "xxxxx6789", an account of four or fewer characters comes back unchanged, and an empty one
    ''' gives an empty string.
    ''' </summary>
    Public ReadOnly Property Account_LastFour() As String
        Get
            Dim ls As String = ""
            Dim i As Integer
            For i = 0 To ms_Account.Length - 1
                If i < (ms_Account.Length - 4) Then
                    ls = ls & "x"
                Else
                    ls = ls & ms_Account.Substring(i, 1)
                End If
            Next
            Return ls
        End Get
    End Property
    Public Property Calculation() As RenbeTix.Support.cEnum.DDCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DDCalculation)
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
    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property
    Public Property TransactionCode() As RenbeTix.Support.cEnum.DDTransactionCode
        Get
            Return me_TransactionCode
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.DDTransactionCode)
            me_TransactionCode = Value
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
    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

End Class
