' Builds, stores and renders one invoice held in the aIn table, with its line items in aInItem.
' The parameterless constructor starts a new record from InvoiceSettings and stored settings: a
' proposed number, today's dates, terms, memo and one cInItem for each configured item. The
' Integer constructor reloads a stored row and its items. The usual call order is
' UpdatePaymentCounts to refresh count-based quantities, then Calculate to set amounts and the
' subtotal, credit and total, then GetHTML or Save. All database work goes through the shared
' fu_Core.Co.Cmd command, and the inclusion flags and client fields are copied from settings when
' the object is built.
Option Explicit On
Option Strict On

Imports System.Data.OleDb
Imports System.Text
Imports System.Windows.Forms
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix.Invoice

    Public Class InvoiceRecord
        'Private Properties
        Private ii_MaxIndex As Integer = 0
        ''' <summary>
        ''' Zero marks a record not yet in aIn. Save inserts such a record and replaces this with
        ''' the identity value it reads back; any other value makes Save update the existing row
        ''' instead.
        ''' </summary>
        Private ii_Id As Integer
        Private ie_Status As Status
        Private is_ExternalNote As String
        Private is_InvoiceNumber As String
        Private is_Suffix As String

        Private id_InvoiceDate As DateTime
        Private id_BeginningDate As DateTime
        Private id_EndingDate As DateTime
        Private is_InvoicePeriod As String

        Private ib_IncludeTerms As Boolean
        Private is_InvoiceTerms As String
        Private ib_IncludeMemo As Boolean
        Private is_InvoiceMemo As String
        ''' <summary>
        ''' Subtotal and credit are not stored columns and only Calculate fills them. After a stored
        ''' invoice is loaded they stay 0 until Calculate runs, while the total comes from the row.
        ''' </summary>
        Private id_Subtotal As Decimal
        Private id_Credit As Decimal
        Private id_Total As Decimal

        ''' <summary>
        ''' Line items in display and save order. Save stamps each one with this invoice's Id before
        ''' saving it, and GetHTML prints them in this order.
        ''' </summary>
        Private ii_ItemList As New List(Of cInItem)

        'Private Property Copies from the Co

        Private PI_IncludeBureau As Boolean
        ''' <summary>
        ''' This block, starting with the bureau flag above it, is filled only by
        ''' GetAddress(InvoiceSettings) during construction. Later changes to settings are not seen
        ''' until a new instance is made.
        ''' </summary>
        Private PI_IncludeAccount As Boolean
        Private PS_Account As String
        Private PI_IncludeCompany As Boolean
        Private PI_IncludeClient As Boolean
        Private PS_ClientName As String
        Private PS_ClientStreet1 As String
        Private PS_ClientStreet2 As String
        Private PS_ClientCity As String
        Private PS_ClientState As String
        Private PS_ClientPostalCode As String

        ''' <summary>
        ''' Starts an unsaved invoice (Id 0) whose number, text, flags and items all come from the
        ''' current settings. Nothing is written to the database until Save runs.
        ''' </summary>
        Public Sub New()
            Dim Co As New InvoiceSettings
            ' Id of the invoice whose stored total seeds PreviousTotal items. Save writes each
            ' newly inserted invoice's Id here. For example, after invoice 57 is saved with a
            ' total of 120.00, the next new invoice's PreviousTotal line starts at 120.00.
            Dim IdBalance As Integer = CInt(fu_Core.Co.GetSetting("Invoice", "Id Balance", "0"))
            Dim Item As cInItem
            Dim CoMaster As cInCoItem
            Dim MasterRaw As String

            'Get the copies
            ii_Id = 0
            ie_Status = Status.Current
            is_ExternalNote = Co.Note

            'Number
            Select Case fu_Core.Co.GetSetting("Invoice", "Number Option", "Common")
                Case "Common"
                    'Get the next number for the common tables
                    MasterRaw = fu_Core.Pg.GetSetting("Invoice", "Last Number", "0")
                    ' A numeric value is incremented through Decimal, so "1041" gives "1042", and
                    ' "0099" gives "100" because the leading zeros are lost in the conversion. A
                    ' non-numeric value such as "INV-A" is reused unchanged.
                    If IsNumeric(MasterRaw) Then
                        'Add the 1 to the current value
                        is_InvoiceNumber = CStr(CDec(MasterRaw) + 1)
                    Else
                        'If it is not numeric, just return the raw
                        is_InvoiceNumber = MasterRaw
                    End If
                ' Same increment rule as the Common branch, read from fu_Core.Co settings instead.
                Case "Company"
                    'Get the next number for the company
                    MasterRaw = fu_Core.Co.GetSetting("Invoice", "Last Number", "0")
                    If IsNumeric(MasterRaw) Then
                        'Add the 1 to the current value
                        is_InvoiceNumber = CStr(CDec(MasterRaw) + 1)
                    Else
                        'If it is not numeric, just return the raw
                        is_InvoiceNumber = MasterRaw
                    End If
                ' Any other option value leaves the number blank for the user to fill in.
                Case Else
                    'Return empty
                    is_InvoiceNumber = ""
            End Select
            'Suffix
            is_Suffix = ""

            'Dates
            id_InvoiceDate = Today
            id_BeginningDate = Today
            id_EndingDate = Today
            is_InvoicePeriod = ""

            'Get the Co List
            ib_IncludeTerms = Co.IncludeTerms
            is_InvoiceTerms = Co.Terms
            ib_IncludeMemo = Co.IncludeMemo
            is_InvoiceMemo = Co.Memo
            'Totals
            id_Total = 0

            ' Each configured item becomes a new cInItem with no Id of its own yet. Its display
            ' and total flags always come from the settings entry, while quantity, rate and amount
            ' come from the master item when UseMasterRates is set.
            For Each CoMaster In Co.ItemList
                'Make each master an instance
                Item = New cInItem
                Item.IdMaster = CoMaster.IdMaster
                Item.Description = CoMaster.Description
                Item.Calculation = CoMaster.Calculation
                If Co.UseMasterRates Then
                    'Use the MasterItem Info
                    Dim ItemMaster As New cInMasterItem(fu_Core.Pg.Connection, CoMaster.IdMaster)
                    Item.Quantity = ItemMaster.Quantity
                    Item.Rate = ItemMaster.Rate
                    Item.Amount = ItemMaster.Amount
                Else
                    Item.Quantity = CoMaster.Quantity
                    Item.Rate = CoMaster.Rate
                    Item.Amount = CoMaster.Amount
                End If
                ' This runs after the rate source is chosen, so a PreviousTotal item always
                ' carries the stored total of the invoice named by the Id Balance setting,
                ' whichever source supplied its amount first.
                If Item.Calculation = InCalculation.PreviousTotal Then
                    Item.Amount = GetStoredTotal(IdBalance)
                End If
                Item.IncludeIfZero = CoMaster.IncludeIfZero
                Item.IncludeQuantity = CoMaster.IncludeQuantity
                Item.IncludeRate = CoMaster.IncludeRate
                Item.CanEditDescription = CoMaster.CanEditDescription
                Item.ApplyAsCredit = CoMaster.ApplyAsCredit
                Item.ApplyToTotal = CoMaster.ApplyToTotal

                'Assign an Index serially
                ii_MaxIndex += 1
                Item.Index = ii_MaxIndex
                ii_ItemList.Add(Item)
            Next
            'Take the Address from the Co
            GetAddress(Co)
        End Sub

        ''' <summary>
        ''' Loads the aIn row with this Id, then each aInItem whose IdIn matches. If no row matches,
        ''' the fields keep their defaults (Id 0, strings Nothing), and the item query then looks
        ''' for IdIn = 0.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer)
            'Create the invoice and load the ItemList
            Dim DaL As OleDbDataAdapter
            Dim DaR As OleDbDataReader
            Dim Item As cInItem
            Dim DR As DataRow
            Dim DT As New DataTable

            fu_Core.Co.Cmd.CommandText = "SELECT * FROM aIn WHERE Id = " & ai_Id
            DaR = fu_Core.Co.Cmd.ExecuteReader()
            ' Each row read overwrites every field, so if several rows came back the last one
            ' would win.
            Do While DaR.Read
                'Get the invoice
                ii_Id = CInt(DaR("Id"))
                ' CStr, CDate, CBool and CDec throw on DBNull, so those columns must hold values.
                ' ExternalNote uses ToString and becomes an empty string when it is null.
                ie_Status = CType(DaR("Status"), Status)
                is_ExternalNote = DaR("ExternalNote").ToString()
                is_InvoiceNumber = CStr(DaR("InvoiceNumber"))
                is_Suffix = CStr(DaR("Suffix"))
                id_InvoiceDate = CDate(DaR("InvoiceDate"))
                id_BeginningDate = CDate(DaR("BeginningDate"))
                id_EndingDate = CDate(DaR("EndingDate"))
                is_InvoicePeriod = CStr(DaR("InvoicePeriod"))
                ib_IncludeTerms = CBool(DaR("IncludeTerms"))
                is_InvoiceTerms = CStr(DaR("InvoiceTerms"))
                ib_IncludeMemo = CBool(DaR("IncludeMemo"))
                is_InvoiceMemo = CStr(DaR("InvoiceMemo"))
                id_Total = CDec(DaR("Total"))
            Loop
            ' Closed before the adapter reuses the same command, because an OleDb connection
            ' cannot run another command while a reader on it is still open.
            DaR.Close()

            'Get the Detail
            DaL = New OleDbDataAdapter
            ' Only the Ids are fetched here. Each cInItem(Id) then loads its own row, which costs
            ' one more query per item.
            fu_Core.Co.Cmd.CommandText = "SELECT Id FROM aInItem WHERE IdIn = " & ii_Id
            DaL.SelectCommand = fu_Core.Co.Cmd
            DaL.Fill(DT)

            For Each DR In DT.Rows
                'Make each details
                Item = New cInItem(CInt(DR("Id")))

                'Assign an Index serially
                ii_MaxIndex += 1
                Item.Index = ii_MaxIndex
                ii_ItemList.Add(Item)
            Next
            'Take the Address from the Co
            GetAddress(New InvoiceSettings)
        End Sub

        ''' <summary>
        ''' Copies the inclusion flags, the account and the client address from settings into the
        ''' fields behind the read-only properties. GetHTML reads the client address through
        ''' GetAddress("Client") instead of using these copies.
        ''' </summary>
        Private Sub GetAddress(ByVal Co As InvoiceSettings)
            'Load the Information
            PI_IncludeBureau = Co.IncludeBureau

            PI_IncludeAccount = Co.IncludeAccount
            PS_Account = Co.Account

            PI_IncludeCompany = Co.IncludeCompany
            PI_IncludeClient = Co.IncludeClient
            PS_ClientName = Co.ClientName
            PS_ClientStreet1 = Co.ClientStreet1
            PS_ClientStreet2 = Co.ClientStreet2
            PS_ClientCity = Co.ClientCity
            PS_ClientState = Co.ClientState
            PS_ClientPostalCode = Co.ClientPostalCode
        End Sub

        ''' <summary>
        ''' Inserts the invoice when ii_Id is 0 and otherwise updates its row, then saves every item
        ''' under this Id. Any exception is shown in a message box and not rethrown, so callers get
        ''' no signal; items saved before a failure stay saved.
        ''' </summary>
        Public Sub Save()
            Dim DaL As OleDbDataAdapter
            Dim CB As OleDbCommandBuilder
            Dim DR As DataRow
            Dim DT As DataTable
            Dim Item As cInItem

            Dim ErrorMessage As String = ""

            Try
                ' Selecting by Id gives the adapter a schema to build its commands from. For a new
                ' record, Id 0 returns an empty table that still carries every column.
                fu_Core.Co.Cmd.CommandText = "SELECT TOP 1 * FROM aIn WHERE Id = " & ii_Id
                DaL = New OleDbDataAdapter
                DaL.SelectCommand = fu_Core.Co.Cmd
                'Needed for the Updateable DataTable
                CB = New OleDbCommandBuilder(DaL)
                DT = New DataTable
                DaL.Fill(DT)

                If ii_Id = 0 Then
                    DR = DT.NewRow
                Else
                    ' For a non-zero Id the row must already exist. An empty table makes Rows(0)
                    ' throw, and that exception lands in the Catch below.
                    DR = DT.Rows(0)
                End If
                DR.Item("Status") = ie_Status
                DR.Item("ExternalNote") = is_ExternalNote
                DR.Item("InvoiceNumber") = is_InvoiceNumber
                DR.Item("Suffix") = is_Suffix
                DR.Item("InvoiceDate") = id_InvoiceDate
                DR.Item("BeginningDate") = id_BeginningDate
                DR.Item("EndingDate") = id_EndingDate
                DR.Item("InvoicePeriod") = is_InvoicePeriod
                DR.Item("IncludeTerms") = ib_IncludeTerms
                DR.Item("InvoiceTerms") = is_InvoiceTerms
                DR.Item("IncludeMemo") = ib_IncludeMemo
                DR.Item("InvoiceMemo") = is_InvoiceMemo
                ' Rounded to two places through a formatted string before it is stored, so 12.3456
                ' is saved as 12.35. The in-memory id_Total keeps its full precision.
                DR.Item("Total") = CDec(Format(id_Total, "0.00"))

                If ii_Id = 0 Then
                    'Only need to add a row if New.  If old, it's already there and is tracked in the DataTable
                    DT.Rows.Add(DR)
                End If
                ' Sends the INSERT for an added row or the UPDATE for a changed one. Without the
                ' Rows.Add above, a new row would never reach the table.
                DaL.Update(DT)
                If ii_Id = 0 Then
                    'Get the Id for the children
                    fu_Core.Co.Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aIn"
                    ii_Id = CInt(fu_Core.Co.Cmd.ExecuteScalar)
                    ' Uses the same option test as the constructor but has only two branches: any
                    ' option other than Common writes to fu_Core.Co settings.
                    If fu_Core.Co.GetSetting("Invoice", "Number Option", "Common") = "Common" Then
                        fu_Core.Pg.SaveSetting("Invoice", "Last Number", is_InvoiceNumber)
                    Else
                        fu_Core.Co.SaveSetting("Invoice", "Last Number", is_InvoiceNumber)
                    End If
                    ' Records this invoice as the source of the next new invoice's PreviousTotal
                    ' amount.
                    fu_Core.Co.SaveSetting("Invoice", "Id Balance", CStr(ii_Id))
                End If

                'Fix the ID of the added lines
                For Each Item In ii_ItemList
                    ' Set on every pass, so new items get the parent key and loaded items keep the
                    ' same value before each item saves itself.
                    Item.IdIn = ii_Id
                    Item.Save()
                Next
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try

        End Sub

        ''' <summary>
        ''' Removes only the aIn row with ii_Id. aInItem rows are not deleted here, and ii_Id keeps
        ''' its value afterwards. Errors are shown in a message box and not rethrown.
        ''' </summary>
        Public Sub Delete()
            'Delete the items
            Try
                fu_Core.Co.Cmd.CommandText = "DELETE FROM aIn WHERE Id = " & ii_Id
                fu_Core.Co.Cmd.ExecuteNonQuery()
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Sets Quantity on count-based items from counts over BeginningDate to EndingDate (BETWEEN
        ''' includes both ends), counting only rows whose Status equals Status.Current. Call it
        ''' before Calculate, which multiplies these quantities by the rate; items of any other kind
        ''' keep their quantity.
        ''' </summary>
        Friend Sub UpdatePaymentCounts()
            For Each Item As cInItem In ii_ItemList
                Select Case Item.Calculation
                    Case InCalculation.Payments
                        ' Payments counts qualifying aPy rows. The # marks are the Access SQL
                        ' delimiters for date literals around the output of cGen.SqlDate.
                        fu_Core.Co.Cmd.CommandText = _
                            "SELECT DISTINCT COUNT(Id) AS Total" & _
                            " FROM aPy" & _
                            " WHERE Status =" & CStr(CInt(Status.Current)) & _
                            " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(id_BeginningDate) & "# AND #" & cGen.SqlDate(id_EndingDate) & "#"
                        ' COUNT always returns one row, so the scalar is 0 when nothing matches
                        ' and CInt does not see a null.
                        Item.Quantity = CInt(fu_Core.Co.Cmd.ExecuteScalar)
                    ' Checks adds CheckNumber > -1, so payments whose check number is -1 or lower
                    ' are left out.
                    Case InCalculation.Checks
                        fu_Core.Co.Cmd.CommandText = _
                            "SELECT DISTINCT COUNT(Id) AS Total" & _
                            " FROM aPy" & _
                            " WHERE CheckNumber > -1" & _
                            " AND Status =" & CStr(CInt(Status.Current)) & _
                            " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(id_BeginningDate) & "# AND #" & cGen.SqlDate(id_EndingDate) & "#"
                        Item.Quantity = CInt(fu_Core.Co.Cmd.ExecuteScalar)
                    ' Splits counts child rows in aPyDD joined to qualifying aPy rows, so a
                    ' payment with three aPyDD rows adds 3 to the quantity.
                    Case InCalculation.Splits
                        fu_Core.Co.Cmd.CommandText = _
                            "SELECT DISTINCT COUNT(aPyDD.Id) AS Total" & _
                            " FROM aPy INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy" & _
                            " WHERE aPy.Status = " & CStr(CInt(Status.Current)) & _
                            " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(id_BeginningDate) & "# AND #" & cGen.SqlDate(id_EndingDate) & "#"
                        Item.Quantity = CInt(fu_Core.Co.Cmd.ExecuteScalar)
                    ' Deposits, CheckDeposits and DepositSplits repeat the three queries above
                    ' against aPa and aPaDD, with the same status and date rules.
                    Case InCalculation.Deposits
                        fu_Core.Co.Cmd.CommandText = _
                        "SELECT DISTINCT COUNT(Id) AS Total" & _
                        " FROM aPa" & _
                        " WHERE Status = " & CStr(CInt(Status.Current)) & _
                        " AND aPa.PayDate BETWEEN #" & cGen.SqlDate(id_BeginningDate) & "# AND #" & cGen.SqlDate(id_EndingDate) & "#"
                        Item.Quantity = CInt(fu_Core.Co.Cmd.ExecuteScalar)
                    Case InCalculation.CheckDeposits
                        fu_Core.Co.Cmd.CommandText = _
                        "SELECT DISTINCT COUNT(Id) AS Total" & _
                        " FROM aPa" & _
                        " WHERE CheckNumber > -1" & _
                        " AND Status =" & CStr(CInt(Status.Current)) & _
                        " AND aPa.PayDate BETWEEN #" & cGen.SqlDate(id_BeginningDate) & "# AND #" & cGen.SqlDate(id_EndingDate) & "#"
                        Item.Quantity = CInt(fu_Core.Co.Cmd.ExecuteScalar)
                    Case InCalculation.DepositSplits
                        fu_Core.Co.Cmd.CommandText = _
                        "SELECT DISTINCT COUNT(aPaDD.Id) AS Total" & _
                        " FROM aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa" & _
                        " WHERE aPa.Status = " & CStr(CInt(Status.Current)) & _
                        " AND aPa.PayDate BETWEEN #" & cGen.SqlDate(id_BeginningDate) & "# AND #" & cGen.SqlDate(id_EndingDate) & "#"
                        Item.Quantity = CInt(fu_Core.Co.Cmd.ExecuteScalar)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Recomputes item amounts and all three totals from scratch, using the quantities and
        ''' rates the items currently hold. The totals are reset first so that repeated calls do not
        ''' accumulate.
        ''' </summary>
        Public Sub Calculate()
            'Calculates the Amount for each item.
            'Reset the Totals
            id_Subtotal = 0
            id_Credit = 0
            id_Total = 0
            For Each Item As cInItem In ii_ItemList
                Select Case Item.Calculation
                    ' The quantity-driven kinds get Amount = Quantity × Rate, for example 12 ×
                    ' 0.75 = 9.00. Every other kind, such as Fees or PreviousTotal, keeps whatever
                    ' Amount it already holds.
                    Case InCalculation.Standard, _
                        InCalculation.Media, _
                        InCalculation.Payments, _
                        InCalculation.Checks, _
                        InCalculation.Splits, _
                        InCalculation.Transactions, _
                        InCalculation.Deposits, _
                        InCalculation.CheckDeposits, _
                        InCalculation.DepositSplits
                        Item.Amount = Item.Quantity * Item.Rate
                End Select
                'Adds to the appropriate bucket.
                If Item.ApplyToTotal Then
                    If Item.ApplyAsCredit Then
                        id_Credit += Item.Amount
                    Else
                        id_Subtotal += Item.Amount
                    End If
                End If
            Next
            'Get the Total
            id_Total = id_Subtotal - id_Credit
        End Sub

        ''' <summary>
        ''' Reads the stored Total column of another invoice. The parameterless constructor uses it
        ''' to seed PreviousTotal items.
        ''' </summary>
        Friend Function GetStoredTotal(ByVal ci_Id As Integer) As Decimal
            Try
                fu_Core.Co.Cmd.CommandText = "SELECT Total FROM aIn WHERE Id = " & ci_Id
                ' ExecuteScalar returns Nothing when no row matches, which gives 0; otherwise the
                ' query runs a second time to get the value. A null Total makes CDec throw, and
                ' the empty Catch lets the function end with Decimal's default of 0.
                If IsNothing(fu_Core.Co.Cmd.ExecuteScalar) Then
                    Return 0
                Else
                    Return CDec(fu_Core.Co.Cmd.ExecuteScalar)
                End If
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Renders the invoice as one HTML page in nested tables: a header with the bureau block
        ''' and the invoice number, date and account, then the client and company boxes, the item
        ''' table, the totals and the memo. It prints the stored values and does not call Calculate,
        ''' so the subtotal and credit must already be current. Every free-text value passes through
        ''' HTMLSafe.
        ''' </summary>
        Public Function GetHTML() As String
            'Serves As HTML factory
            Dim AV_Lines() As String
            Dim S_HTML As String
            Dim S_Line As String
            Dim I_RowCount As Integer
            Dim AV_1 As cAddress
            Dim Item As cInItem
            Dim I_Next As Integer
            Dim Item2 As cInItem
            Dim b As New StringBuilder
            'The HTML Formatting
            Dim Q As String = Chr(34)
            Dim EOS As String 'End Of String

            ' When the Email "HTML Formatting" setting is true, EOS puts a carriage return after
            ' each tag; otherwise the markup is one unbroken string. The default "1" converts to
            ' True, and CBool throws on a value it cannot read as Boolean.
            If CBool(fu_Core.Pg.GetSetting("Email", "HTML Formatting", "1")) Then
                EOS = vbCr
            Else
                EOS = ""
            End If
            b.Append("<HTML>" & EOS)
            b.Append("<HEAD><TITLE>Invoice</TITLE></HEAD>" & EOS)
            b.Append("<BODY>" & EOS)
            b.Append("<TABLE BORDER=" & Q & "0" & Q & " CELLPADDING=" & Q & "2" & Q & " CELLSPACING=" & Q & "0" & Q & " STYLE=" & Q & "border-collapse: collapse" & Q & " BORDERCOLOR=" & Q & "#111111" & Q & " WIDTH=" & Q & "100%" & Q & " ID=" & Q & "AutoNumber1" & Q & " HEIGHT=" & Q & "250" & Q & ">" & EOS)
            b.Append("  <TR>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "326" & Q & " ROWSPAN=" & Q & "5" & Q & " VALIGN=" & Q & "top" & Q & " HEIGHT=" & Q & "59" & Q & " COLSPAN=" & Q & "2" & Q & ">" & EOS)
            b.Append("      <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            ' The bureau name, address and contact lines all come from fu_Core.Pg settings.
            ' Telephone, FAX and web site print only when they are non-blank after trimming; email
            ' prints only when it is non-blank and also enabled.
            If PI_IncludeBureau Then
                b.Append("      <b>" & _
                    HTMLSafe(fu_Core.Pg.GetSetting("Invoice", "Bureau Name", "")) & "</b><br>" & EOS)
                AV_1 = GetAddress("Bureau")
                AV_Lines = AV_1.Lines
                For Each S_Line In AV_Lines
                    b.Append("      " & HTMLSafe(S_Line) & "<br>" & EOS)
                Next
                S_Line = fu_Core.Pg.GetSetting("Invoice", "Bureau Telephone", "").Trim
                If S_Line.Length > 0 Then
                    b.Append("      Telephone: " & HTMLSafe(S_Line) & "<br>" & EOS)
                End If
                S_Line = fu_Core.Pg.GetSetting("Invoice", "Bureau FAX", "").Trim
                If S_Line.Length > 0 Then
                    b.Append("      FAX: " & HTMLSafe(S_Line) & "<br>" & EOS)
                End If
                If CBool(fu_Core.Pg.GetSetting("Invoice", "Bureau Include Email", "False")) Then
                    S_Line = fu_Core.Pg.GetSetting("Invoice", "Bureau Email", "").Trim
                    If S_Line.Length > 0 Then
                        b.Append("      " & HTMLSafe(S_Line) & "<br>" & EOS)
                    End If
                End If
                S_Line = fu_Core.Pg.GetSetting("Invoice", "Bureau Web Site", "").Trim
                If S_Line.Length > 0 Then
                    b.Append("      " & HTMLSafe(S_Line) & "<br>" & EOS)
                End If
            End If
            b.Append("    </TD>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "365" & Q & " VALIGN=" & Q & "top" & Q & " COLSPAN=" & Q & "3" & Q & " HEIGHT=" & Q & "59" & Q & ">" & EOS)
            b.Append("      <p ALIGN=" & Q & "right" & Q & ">" & EOS)
            b.Append("      <FONT SIZE=" & Q & "6" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("      <b>INVOICE</b>" & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("  </TR>" & EOS)
            b.Append("  <TR>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "16" & Q & " VALIGN=" & Q & "top" & Q & " HEIGHT=" & Q & "76" & Q & " ROWSPAN=" & Q & "4" & Q & ">" & EOS)
            b.Append("      &nbsp;" & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "145" & Q & " HEIGHT=" & Q & "26" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
            b.Append("      <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("      <b>Invoice Number:<b>")
            b.Append("    </TD>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "187" & Q & " HEIGHT=" & Q & "26" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
            b.Append("      <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("      " & HTMLSafe(is_InvoiceNumber) & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("  </TR>" & EOS)
            b.Append("  <TR>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "145" & Q & " HEIGHT=" & Q & "25" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
            b.Append("      <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("      <b>Invoice Date:<b>")
            b.Append("    </TD>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "187" & Q & " HEIGHT=" & Q & "25" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
            b.Append("      <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("      " & HTMLSafe(Format(id_InvoiceDate, fu_Core.Co.DateFormat)) & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("  </TR>" & EOS)
            b.Append("  <TR>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "145" & Q & " HEIGHT=" & Q & "13" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
            b.Append("      <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            ' When the account is excluded, both account cells get an empty string, so the row and
            ' its cells still render but stay blank.
            If PI_IncludeAccount Then
                S_HTML = "<b>Account:<b>"
            Else
                S_HTML = ""
            End If
            b.Append("      " & S_HTML & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "187" & Q & " HEIGHT=" & Q & "13" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
            b.Append("      <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            If PI_IncludeAccount Then
                S_HTML = HTMLSafe(PS_Account)
            Else
                S_HTML = ""
            End If
            b.Append("      " & S_HTML & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("  </TR>" & EOS)
            b.Append("  <TR>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "145" & Q & " HEIGHT=" & Q & "12" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
            b.Append("      &nbsp;" & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "187" & Q & " HEIGHT=" & Q & "12" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
            b.Append("      &nbsp;" & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("  </TR>" & EOS)
            b.Append("  <TR>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "18" & Q & " HEIGHT=" & Q & "170" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("      &nbsp;" & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "304" & Q & " HEIGHT=" & Q & "170" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            ' The left box shows the client when IncludeClient is set and the company otherwise.
            ' The right box appears only when both flags are set, and then it always holds the
            ' company. With neither flag set, both cells stay empty.
            If PI_IncludeClient Or PI_IncludeCompany Then
                b.Append("      <TABLE BORDER=" & Q & "1" & Q & " CELLPADDING=" & Q & "3" & Q & " CELLSPACING=" & Q & "0" & Q & " STYLE=" & Q & "border-collapse: collapse" & Q & " BORDERCOLOR=" & Q & "#111111" & Q & " WIDTH=" & Q & "96%" & Q & " ID=" & Q & "AutoNumber2" & Q & " HEIGHT=" & Q & "143" & Q & ">" & EOS)
                b.Append("        <TR>" & EOS)
                b.Append("          <TD WIDTH=" & Q & "100%" & Q & " HEIGHT=" & Q & "19" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
                b.Append("            <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
                Dim S_Title As String
                Dim S_ClientName As String
                If PI_IncludeClient Then
                    S_Title = "Client"
                    ' The client name is read from fu_Core.Co settings at render time, not from
                    ' PS_ClientName.
                    S_ClientName = fu_Core.Co.GetSetting("Invoice", "Client Name", "")
                    AV_1 = GetAddress("Client")
                Else
                    S_Title = "Company"
                    S_ClientName = fu_Core.Co.Name
                    AV_1 = GetAddress("Company")
                End If
                b.Append("            <b>" & S_Title & "</b>" & EOS)
                b.Append("          </TD>" & EOS)
                b.Append("        </TR>" & EOS)
                b.Append("        <TR>" & EOS)
                b.Append("          <TD WIDTH=" & Q & "100%" & Q & " HEIGHT=" & Q & "111" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
                b.Append("            <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
                b.Append("            " & HTMLSafe(S_ClientName) & "<br>" & EOS)
                AV_Lines = AV_1.Lines
                For Each S_Line In AV_Lines
                    b.Append("            " & HTMLSafe(S_Line) & "<br>" & EOS)
                Next
                b.Append("          </TD>" & EOS)
                b.Append("        </TR>" & EOS)
                b.Append("      </TABLE>" & EOS)
            End If
            b.Append("    </TD>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "16" & Q & " HEIGHT=" & Q & "170" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("      &nbsp;" & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "336" & Q & " HEIGHT=" & Q & "170" & Q & " VALIGN=" & Q & "top" & Q & " COLSPAN=" & Q & "2" & Q & " STYLE=" & Q & "border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            If PI_IncludeClient And PI_IncludeCompany Then
                b.Append("      <TABLE BORDER=" & Q & "1" & Q & " CELLPADDING=" & Q & "3" & Q & " CELLSPACING=" & Q & "0" & Q & " STYLE=" & Q & "border-collapse: collapse" & Q & " BORDERCOLOR=" & Q & "#111111" & Q & " WIDTH=" & Q & "91%" & Q & " ID=" & Q & "AutoNumber5" & Q & " HEIGHT=" & Q & "143" & Q & ">" & EOS)
                b.Append("        <TR>" & EOS)
                b.Append("          <TD WIDTH=" & Q & "100%" & Q & " HEIGHT=" & Q & "19" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
                b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
                b.Append("             <b>Company</b>" & EOS)
                b.Append("          </TD>" & EOS)
                b.Append("        </TR>" & EOS)
                b.Append("        <TR>" & EOS)
                b.Append("          <TD WIDTH=" & Q & "100%" & Q & " HEIGHT=" & Q & "111" & Q & " VALIGN=" & Q & "top" & Q & ">" & EOS)
                b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
                b.Append("             " & HTMLSafe(fu_Core.Co.Name) & "<br>" & EOS)
                ' The company name and address lines come straight from fu_Core.Co, with no
                ' settings lookup.
                AV_Lines = fu_Core.Co.Address.Lines
                For Each S_Line In AV_Lines
                    b.Append("             " & HTMLSafe(S_Line) & "<br>" & EOS)
                Next
                b.Append("          </TD>" & EOS)
                b.Append("        </TR>" & EOS)
                b.Append("      </TABLE>" & EOS)
            End If
            b.Append("    </TD>" & EOS)
            b.Append("  </TR>" & EOS)
            'Begin the Detail
            b.Append("  <TR>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "686" & Q & " HEIGHT=" & Q & "25" & Q & " COLSPAN=" & Q & "5" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-style: none; border-width: medium" & Q & ">" & EOS)
            b.Append("      <TABLE BORDER=" & Q & "1" & Q & " CELLPADDING=" & Q & "3" & Q & " CELLSPACING=" & Q & "0" & Q & " STYLE=" & Q & "border-collapse: collapse; border-left-width: 0" & Q & " BORDERCOLOR=" & Q & "#111111" & Q & " WIDTH=" & Q & "100%" & Q & " ID=" & Q & "AutoNumber6" & Q & " HEIGHT=" & Q & "210" & Q & ">" & EOS)
            b.Append("        <TR>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "70%" & Q & " HEIGHT=" & Q & "14" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-left-color: #111111; border-left-width: 1" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("             <b>Description<b>" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "14" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("             <b>Quantity<b>" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "14" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("             <b>Rate<b>" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "14" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("             <b>Amount<b>" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("        </TR>" & EOS)
            b.Append("        <TR>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "70%" & Q & " HEIGHT=" & Q & "2" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-left-color: #111111; border-left-width: 1; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("             " & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "2" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "2" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "2" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("        </TR>" & EOS)
            ' Counts the printed item rows so the table can be padded to a minimum height below.
            I_RowCount = 0

            For Each Item In ii_ItemList
                ' An item prints when IncludeIfZero is set or its Amount is non-zero. A skipped
                ' item is also left out of the row count.
                If Item.IncludeIfZero Or Item.Amount <> 0 Then
                    b.Append(RowDetail(Item, EOS))
                    I_RowCount += 1
                End If
            Next
            'Now add more blank rows
            If I_RowCount < 10 Then
                For I_Next = I_RowCount To 10
                    Item2 = New cInItem
                    Item2.Calculation = InCalculation.Spacer
                    b.Append(RowDetail(Item2, EOS))
                Next
            End If

            'Totals
            b.Append("        <TR>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "70%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-left-color: #111111; border-left-width: 1; border-top-style: none; border-top-width: medium" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-top-style: none; border-top-width: medium" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-top-style: none; border-top-width: medium" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-top-style: none; border-top-width: medium" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("        </TR>" & EOS)
            b.Append("        <TR>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "70%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-left-color: #111111; border-left-width: 1; border-right-style: none; border-right-width: medium; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: none; border-left-width: medium; border-right-style: none; border-right-width: medium; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "left" & Q & " STYLE=" & Q & "border-left-style: none; border-left-width: medium; border-right-style: solid; border-right-width: 1; border-top-style: solid; border-top-width: 1; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            ' The Subtotal and Credit lines appear only when there is a credit. Otherwise only
            ' Total shows, and after Calculate it equals the subtotal.
            If id_Credit <> 0 Then
                b.Append("             <b>Subtotal:<b>" & EOS)
            End If
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            If id_Credit <> 0 Then
                b.Append("             " & Format(id_Subtotal, "0.00") & EOS)
            End If
            b.Append("          </TD>" & EOS)
            b.Append("        </TR>" & EOS)
            b.Append("        <TR>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "70%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-left-color: #111111; border-left-width: 1; border-right-style: none; border-right-width: medium; border-top-style: none; border-top-width: medium; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-style: none; border-width: medium; " & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "left" & Q & " STYLE=" & Q & "border-left-style: none; border-left-width: medium; border-right-style: solid; border-right-width: 1; border-top-style: none; border-top-width: medium; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            If id_Credit <> 0 Then
                b.Append("             <b>Credit:<b>" & EOS)
            End If
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-top-style: none; border-top-width: medium; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            If id_Credit <> 0 Then
                b.Append("             " & Format(id_Credit, "0.00") & EOS)
            End If
            b.Append("          </TD>" & EOS)
            b.Append("        </TR>" & EOS)
            b.Append("        <TR>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "70%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-left-color: #111111; border-left-width: 1; border-right-style: none; border-right-width: medium; border-top-style: none; border-top-width: medium; border-bottom-color: #111111; border-bottom-width: 1" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            ' Terms print in the left cell of the Total row, and only when IncludeTerms is set.
            If ib_IncludeTerms Then
                b.Append("             " & HTMLSafe(is_InvoiceTerms) & EOS)
            End If
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: none; border-left-width: medium; border-right-style: none; border-right-width: medium; border-top-style: none; border-top-width: medium; border-bottom-color: #111111; border-bottom-width: 1" & Q & ">" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "left" & Q & " STYLE=" & Q & "border-left-style: none; border-left-width: medium; border-right-style: solid; border-right-width: 1; border-top-style: none; border-top-width: medium; border-bottom-style: solid; border-bottom-width: 1" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            b.Append("             <b>Total:<b>" & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-top-style: none; border-top-width: medium; border-bottom-color: #111111; border-bottom-width: 1" & Q & ">" & EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            ' The total uses "0.00" with no thousands separator, unlike the "#,##0.00" of the
            ' detail rows, so 1234.5 shows as "1234.50" here and as "1,234.50" in an item row.
            b.Append("             " & Format(id_Total, "0.00") & EOS)
            b.Append("          </TD>" & EOS)
            b.Append("        </TR>" & EOS)
            b.Append("      </TABLE>" & EOS)
            b.Append("    </TD>" & EOS)
            b.Append("  </TR>" & EOS)
            b.Append("  <TR>" & EOS)
            b.Append("    <TD WIDTH=" & Q & "686" & Q & " HEIGHT=" & Q & "40" & Q & " COLSPAN=" & Q & "5" & Q & " STYLE=" & Q & "border-top-style: none; border-top-width: medium" & Q & ">" & EOS)
            b.Append("       <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & EOS)
            ' The memo fills the last full-width row, and only when IncludeMemo is set; otherwise
            ' the row renders empty.
            If ib_IncludeMemo Then
                b.Append("       " & HTMLSafe(is_InvoiceMemo) & EOS)
            End If
            b.Append("    </TD>" & EOS)
            b.Append("  </TR>" & EOS)
            b.Append("</TABLE>" & EOS)
            b.Append("<BR>" & EOS)
            b.Append("</BODY>" & EOS)
            b.Append("</HTML>" & EOS)
            Return b.ToString
        End Function

        ''' <summary>
        ''' Builds one four-cell detail row, where the calculation kind decides which cells are
        ''' filled and any kind not handled below leaves all four empty. Only the description passes
        ''' through HTMLSafe; the other cells hold formatted numbers or nothing.
        ''' </summary>
        Private Function RowDetail(ByVal ai_Item As cInItem, ByVal ai_EOS As String) As String
            'EOS is an End of Line character if a pre-neat otput is desired
            Dim b As New StringBuilder
            Dim S_Description As String
            Dim S_Quantity As String
            Dim S_Rate As String
            Dim S_Amount As String
            'The HTML Formatting
            Dim Q As String = Chr(34)
            'Initialize the values
            S_Description = ""
            S_Quantity = ""
            S_Rate = ""
            S_Amount = ""
            Select Case ai_Item.Calculation
                Case InCalculation.Standard, InCalculation.Media, InCalculation.Payments, InCalculation.Checks, InCalculation.Splits, _
                    InCalculation.Transactions, InCalculation.Deposits, InCalculation.CheckDeposits, InCalculation.DepositSplits
                    'Include all fields
                    S_Description = ai_Item.Description
                    ' "0.####" drops trailing zeros, so 2 shows as "2" and 3.5 as "3.5". The rate
                    ' keeps at least two decimals, so 2.5 shows as "2.50" and 0.012345 as
                    ' "0.012345". The amount gets grouping, so 1234.5 shows as "1,234.50".
                    S_Quantity = Format(ai_Item.Quantity, "0.####")
                    S_Rate = Format(ai_Item.Rate, "0.00####")
                    S_Amount = Format(ai_Item.Amount, "#,##0.00")
                ' Fees show quantity and amount but no rate, because Calculate does not derive
                ' their amount from a rate.
                Case InCalculation.Fees
                    'Skip the rate
                    S_Description = ai_Item.Description
                    S_Quantity = Format(ai_Item.Quantity, "0.####")
                    S_Rate = ""
                    S_Amount = Format(ai_Item.Amount, "#,##0.00")
                ' Spacer rows come from the padding loop in GetHTML; their four cells stay empty
                ' so they only add height.
                Case InCalculation.Spacer
                    'Skip the Description Field
                    S_Description = ""
                    S_Quantity = ""
                    S_Rate = ""
                    S_Amount = ""
                ' Balance-type lines and PreviousTotal show just the description and the amount;
                ' their amount was set when the item was filled and is not quantity times rate.
                Case InCalculation.StatusBalance, InCalculation.Balance, InCalculation.PreviousTotal
                    S_Description = ai_Item.Description
                    S_Quantity = ""
                    S_Rate = ""
                    S_Amount = Format(ai_Item.Amount, "#,##0.00")
                ' Only the description is shown; the numeric cells stay blank.
                Case InCalculation.StatusBalanceDate
                    S_Description = ai_Item.Description
                    'Remove these lines
                    S_Quantity = ""
                    S_Rate = ""
                    S_Amount = ""
                ' The period text is appended after a space, so a description "Balance for" with
                ' period "Q1" renders as "Balance for Q1".
                Case InCalculation.PeriodBalance
                    'Add in (In) the Invoice Period
                    S_Description = ai_Item.Description & " " & is_InvoicePeriod
                    'Remove these lines
                    S_Quantity = ""
                    S_Rate = ""
                    S_Amount = ""
                ' Dates are formatted with fu_Core.Co.DateFormat, the same format used for the
                ' invoice date in the header.
                Case InCalculation.BeginningBalance
                    'Add in (In) the Beginning Date
                    S_Description = ai_Item.Description & " " & _
                        Format(id_BeginningDate, fu_Core.Co.DateFormat)
                    'Remove these lines
                    S_Quantity = ""
                    S_Rate = ""
                    S_Amount = ""
                Case InCalculation.EndingBalance
                    'Add in (In) the Ending Date
                    S_Description = ai_Item.Description & " " & _
                        Format(id_EndingDate, fu_Core.Co.DateFormat)
                    'Remove these lines
                    S_Quantity = ""
                    S_Rate = ""
                    S_Amount = ""
            End Select
            b.Append("        <TR>" & ai_EOS)
            b.Append("          <TD WIDTH=" & Q & "70%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-top-style: none; border-top-width: medium; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & ai_EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & ai_EOS)
            b.Append("             " & HTMLSafe(S_Description) & ai_EOS)
            b.Append("          </TD>" & ai_EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-top-style: none; border-top-width: medium; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & ai_EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & ai_EOS)
            b.Append("             " & S_Quantity & ai_EOS)
            b.Append("          </TD>" & ai_EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-top-style: none; border-top-width: medium; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & ai_EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & ai_EOS)
            b.Append("             " & S_Rate & ai_EOS)
            b.Append("          </TD>" & ai_EOS)
            b.Append("          <TD WIDTH=" & Q & "10%" & Q & " HEIGHT=" & Q & "18" & Q & " VALIGN=" & Q & "top" & Q & " ALIGN=" & Q & "right" & Q & " STYLE=" & Q & "border-left-style: solid; border-left-width: 1; border-top-style: none; border-top-width: medium; border-bottom-style: none; border-bottom-width: medium" & Q & ">" & ai_EOS)
            b.Append("             <FONT SIZE=" & Q & "2" & Q & " FACE=" & Q & "Arial" & Q & ">" & ai_EOS)
            b.Append("             " & S_Amount & ai_EOS)
            b.Append("          </TD>" & ai_EOS)
            b.Append("        </TR>" & ai_EOS)
            Return b.ToString
        End Function

        ''' <summary>
        ''' Returns the address for "Bureau" (fu_Core.Pg settings) or "Client" (fu_Core.Co settings)
        ''' without a country. "Company" uses fu_Core.Co.Address as is, and any other type string
        ''' returns an empty cAddress.
        ''' </summary>
        Private Function GetAddress(ByVal as_Type As String) As cAddress
            Dim Address As New cAddress
            Select Case as_Type
                Case "Bureau"
                    Address.Street1 = fu_Core.Pg.GetSetting("Invoice", "Bureau Street1", "")
                    Address.Street2 = fu_Core.Pg.GetSetting("Invoice", "Bureau Street2", "")
                    Address.City = fu_Core.Pg.GetSetting("Invoice", "Bureau City", "")
                    Address.State = fu_Core.Pg.GetSetting("Invoice", "Bureau State", "")
                    Address.PostalCode = fu_Core.Pg.GetSetting("Invoice", "Bureau Postal Code", "")
                    Address.UseCountryCode = False
                    Address.Country = ""
                Case "Client"
                    'Use the Client's Address
                    Address.Street1 = fu_Core.Co.GetSetting("Invoice", "Client Street1", "")
                    Address.Street2 = fu_Core.Co.GetSetting("Invoice", "Client Street2", "")
                    Address.City = fu_Core.Co.GetSetting("Invoice", "Client City", "")
                    Address.State = fu_Core.Co.GetSetting("Invoice", "Client State", "")
                    Address.PostalCode = fu_Core.Co.GetSetting("Invoice", "Client Postal Code", "")
                    Address.UseCountryCode = False
                    Address.Country = ""
                Case "Company"
                    Address = fu_Core.Co.Address
            End Select
            Return Address
        End Function

        ''' <summary>
        ''' Escapes the four characters that would break HTML text or a quoted attribute. as_Old
        ''' must not be Nothing, because Replace is called on it directly.
        ''' </summary>
        Private Function HTMLSafe(ByVal as_Old As String) As String
            ' The ampersand is replaced first so that the entities added by the later replacements
            ' are not escaped again: "A<B & C" becomes "A&lt;B &amp; C".
            as_Old = as_Old.Replace("&", "&amp;")
            as_Old = as_Old.Replace("<", "&lt;")
            as_Old = as_Old.Replace(">", "&gt;")
            as_Old = as_Old.Replace("""", "&quot;")
            Return as_Old
        End Function

        Public Property Id() As Integer
            Get
                Return ii_Id
            End Get
            Set(ByVal Value As Integer)
                ii_Id = Value
            End Set
        End Property
        ''' <summary>
        ''' Read by callers that add items, so the next item can take MaxIndex + 1 and follow the
        ''' serial numbering the constructors use.
        ''' </summary>
        Public Property MaxIndex() As Integer
            Get
                Return ii_MaxIndex
            End Get
            Set(ByVal Value As Integer)
                ii_MaxIndex = Value
            End Set
        End Property
        Public Property Status() As Status
            Get
                Return ie_Status
            End Get
            Set(ByVal Value As Status)
                ie_Status = Value
            End Set
        End Property
        Public Property ExternalNote() As String
            Get
                Return is_ExternalNote
            End Get
            Set(ByVal Value As String)
                is_ExternalNote = Value
            End Set
        End Property
        Public Property InvoiceNumber() As String
            Get
                Return is_InvoiceNumber
            End Get
            Set(ByVal Value As String)
                is_InvoiceNumber = Value
            End Set
        End Property
        Public Property Suffix() As String
            Get
                Return is_Suffix
            End Get
            Set(ByVal Value As String)
                is_Suffix = Value
            End Set
        End Property

        Public Property InvoiceDate() As Date
            Get
                Return id_InvoiceDate
            End Get
            Set(ByVal Value As Date)
                id_InvoiceDate = Value
            End Set
        End Property

        Public Property BeginningDate() As Date
            Get
                Return id_BeginningDate
            End Get
            Set(ByVal Value As Date)
                id_BeginningDate = Value
            End Set
        End Property
        Public Property EndingDate() As Date
            Get
                Return id_EndingDate
            End Get
            Set(ByVal Value As Date)
                id_EndingDate = Value
            End Set
        End Property
        Public Property InvoicePeriod() As String
            Get
                Return is_InvoicePeriod
            End Get
            Set(ByVal Value As String)
                is_InvoicePeriod = Value
            End Set
        End Property
        Public Property IncludeTerms() As Boolean
            Get
                Return ib_IncludeTerms
            End Get
            Set(ByVal Value As Boolean)
                ib_IncludeTerms = Value
            End Set
        End Property
        Public Property InvoiceTerms() As String
            Get
                Return is_InvoiceTerms
            End Get
            Set(ByVal Value As String)
                is_InvoiceTerms = Value
            End Set
        End Property
        Public Property IncludeMemo() As Boolean
            Get
                Return ib_IncludeMemo
            End Get
            Set(ByVal Value As Boolean)
                ib_IncludeMemo = Value
            End Set
        End Property
        Public Property InvoiceMemo() As String
            Get
                Return is_InvoiceMemo
            End Get
            Set(ByVal Value As String)
                is_InvoiceMemo = Value
            End Set
        End Property
        ''' <summary>
        ''' Overwritten by the next Calculate, so a value set here lasts only until then.
        ''' </summary>
        Public Property Subtotal() As Decimal
            Get
                Return id_Subtotal
            End Get
            Set(ByVal Value As Decimal)
                id_Subtotal = Value
            End Set
        End Property
        Public Property Credit() As Decimal
            Get
                Return id_Credit
            End Get
            Set(ByVal Value As Decimal)
                id_Credit = Value
            End Set
        End Property
        ''' <summary>
        ''' Saved to aIn rounded to two places; like Subtotal and Credit, it is overwritten by the
        ''' next Calculate.
        ''' </summary>
        Public Property Total() As Decimal
            Get
                Return id_Total
            End Get
            Set(ByVal Value As Decimal)
                id_Total = Value
            End Set
        End Property
        ''' <summary>
        ''' Replacing the list does not reset MaxIndex, and Save, Calculate and GetHTML all work on
        ''' whatever list is current at the time they run.
        ''' </summary>
        Public Property ItemList() As List(Of cInItem)
            Get
                Return ii_ItemList
            End Get
            Set(ByVal Value As List(Of cInItem))
                ii_ItemList = Value
            End Set
        End Property

        ''' <summary>
        ''' This and the read-only properties below return the copies taken from InvoiceSettings at
        ''' construction, not live settings.
        ''' </summary>
        Public ReadOnly Property IncludeBureau() As Boolean
            Get
                Return PI_IncludeBureau
            End Get
        End Property
        Public ReadOnly Property IncludeAccount() As Boolean
            Get
                Return PI_IncludeAccount
            End Get
        End Property
        Public ReadOnly Property Account() As String
            Get
                Return PS_Account
            End Get
        End Property
        Public ReadOnly Property IncludeCompany() As Boolean
            Get
                Return PI_IncludeCompany
            End Get
        End Property
        Public ReadOnly Property IncludeClient() As Boolean
            Get
                Return PI_IncludeClient
            End Get
        End Property

        Public ReadOnly Property ClientName() As String
            Get
                Return PS_ClientName
            End Get
        End Property
        Public ReadOnly Property ClientStreet1() As String
            Get
                Return PS_ClientStreet1
            End Get
        End Property
        Public ReadOnly Property ClientStreet2() As String
            Get
                Return PS_ClientStreet2
            End Get
        End Property
        Public ReadOnly Property ClientCity() As String
            Get
                Return PS_ClientCity
            End Get
        End Property
        Public ReadOnly Property ClientState() As String
            Get
                Return PS_ClientState
            End Get
        End Property
        Public ReadOnly Property ClientPostalCode() As String
            Get
                Return PS_ClientPostalCode
            End Get
        End Property
    End Class
End Namespace
