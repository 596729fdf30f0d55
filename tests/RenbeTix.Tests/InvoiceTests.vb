Imports System.Data.OleDb
Imports System.IO
Imports RenbeTix.Common
Imports RenbeTix.Invoice
Imports RenbeTix.Support
Imports Xunit

' 008_RenbeTix (invoicing): a company's invoice lines (aInCoItem) start each new invoice, whose
' total is worked out from its lines, stored (aIn, aInItem) and read back; the next invoice's
' balance-forward line carries the last invoice's total.
Public Class InvoiceTests
    Implements IDisposable

    Private ReadOnly ms_Folder As String = Path.Combine(Path.GetTempPath(), "InvoiceTests_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly mo_Cnx As OleDbConnection

    ''' <summary>
    ''' An empty common file (N09.cmn) and company file in a folder of their own, with the invoice
    ''' tables cInvoice makes and the common and company settings tables.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(ms_Folder)
        File.WriteAllBytes(Path.Combine(ms_Folder, "N09.cmn"), New Byte() {})
        Dim ls_Co As String = Path.Combine(ms_Folder, "Test.D09")
        File.WriteAllBytes(ls_Co, New Byte() {})

        Dim lo_Pg As New cProgram
        lo_Pg.Persisted.JETCommonFolder = ms_Folder
        Assert.True(lo_Pg.SetCmnConnection())
        ' The common file's settings table, as cDbCommon makes it (invoice numbers are kept there).
        lo_Pg.Connection.Open()
        Call New OleDbCommand("CREATE TABLE aSetting (Id INT IDENTITY PRIMARY KEY, " & _
            "[Section] VARCHAR(30), [Key] VARCHAR(30), [Value] VARCHAR(255))", lo_Pg.Connection).ExecuteNonQuery()
        lo_Pg.Connection.Close()

        mo_Cnx = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_Co)
        mo_Cnx.Open()
        Dim lo_Co As New RenbeTix.Company.cCo
        lo_Co.Cmd = New OleDbCommand("CREATE TABLE aCoSetting (Id INT IDENTITY PRIMARY KEY, " & _
            "[Section] VARCHAR(30), [Key] VARCHAR(30), [Value] VARCHAR(255))", mo_Cnx)
        lo_Co.Cmd.ExecuteNonQuery()

        Dim lu_Core As CoreType
        lu_Core.Co = lo_Co
        lu_Core.Pg = lo_Pg
        Call New cInvoice(lo_Pg).AddCommonTables()
        Call New cInvoice(lu_Core).AddCoTables()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mo_Cnx.Close()
        Try
            Directory.Delete(ms_Folder, True)
        Catch
        End Try
    End Sub

    Private Shared Sub AddCoItem(ByVal ae_Calc As cEnum.InCalculation, ByVal an_Qty As Decimal, ByVal an_Rate As Decimal, _
                                 ByVal an_Amount As Decimal, ByVal ab_Credit As Boolean, ByVal ab_ToTotal As Boolean, ByVal ai_Pos As Integer)
        Dim lo_Item As New cInCoItem
        lo_Item.Calculation = ae_Calc
        lo_Item.Quantity = an_Qty
        lo_Item.Rate = an_Rate
        lo_Item.Amount = an_Amount
        lo_Item.ApplyAsCredit = ab_Credit
        lo_Item.ApplyToTotal = ab_ToTotal
        lo_Item.ListPosition = ai_Pos
        lo_Item.Save()
        Assert.NotEqual(0, lo_Item.Id)
    End Sub

    <Fact>
    Public Sub InvoiceTotalComesFromItsLinesAndIsStoredAndALineThatCannotBeReadFailsTheLoad()
        ' 25 checks at 0.40, a 110.00 service fee, a 20.00 credit, and a 99.00 line kept out of
        ' the total.
        AddCoItem(cEnum.InCalculation.Checks, 25, 0.4D, 0, False, True, 1)
        AddCoItem(cEnum.InCalculation.Fixed, 0, 0, 110, False, True, 2)
        AddCoItem(cEnum.InCalculation.Fixed, 0, 0, 20, True, True, 3)
        AddCoItem(cEnum.InCalculation.Fixed, 0, 0, 99, False, False, 4)

        Dim lo_In As New InvoiceRecord
        Assert.Equal(4, lo_In.ItemList.Count)
        lo_In.Calculate()
        Assert.Equal(10D, lo_In.ItemList(0).Amount)
        Assert.Equal(120D, lo_In.Subtotal)
        Assert.Equal(20D, lo_In.Credit)
        Assert.Equal(100D, lo_In.Total)

        lo_In.Save()
        Assert.NotEqual(0, lo_In.Id)
        Dim lo_Back As New InvoiceRecord(lo_In.Id)
        Assert.Equal(100D, lo_Back.Total)
        Assert.Equal(4, lo_Back.ItemList.Count)
        lo_Back.Calculate()
        Assert.Equal(100D, lo_Back.Total)

        ' The stored service fee line with a null rate fails the load instead of coming back blank
        ' with Id 0, which the next Save would store again as a new line.
        Call New OleDbCommand("UPDATE aInItem SET Rate = NULL WHERE Amount = 110", mo_Cnx).ExecuteNonQuery()
        Assert.ThrowsAny(Of InvalidCastException)(Function() New InvoiceRecord(lo_In.Id))
    End Sub

    <Fact>
    Public Sub NextInvoiceBringsTheLastTotalForward()
        AddCoItem(cEnum.InCalculation.PreviousTotal, 0, 0, 0, False, True, 1)
        AddCoItem(cEnum.InCalculation.Fixed, 0, 0, 50, False, True, 2)

        Dim lo_First As New InvoiceRecord
        lo_First.Calculate()
        Assert.Equal(50D, lo_First.Total)
        lo_First.Save()

        Dim lo_Next As New InvoiceRecord
        Assert.Equal(50D, lo_Next.ItemList(0).Amount)
        lo_Next.Calculate()
        Assert.Equal(100D, lo_Next.Total)
    End Sub

    <Fact>
    Public Sub PaymentCountCoversThePeriodWhereDatesReadDayFirst()
        ' Payments on 4 March and 1 May; the invoice covers 1 to 10 March on a machine whose
        ' dates read day first.
        Call New OleDbCommand("CREATE TABLE aPy (Id INT IDENTITY PRIMARY KEY, Status INT, CheckNumber INT, PayDate DATETIME)", mo_Cnx).ExecuteNonQuery()
        For Each ld_Pay As Date In New Date() {#3/4/2026#, #5/1/2026#}
            Dim lo_Cmd As New OleDbCommand("INSERT INTO aPy (Status, CheckNumber, PayDate) VALUES (?, 0, ?)", mo_Cnx)
            lo_Cmd.Parameters.AddWithValue("Status", CInt(cEnum.Status.Current))
            lo_Cmd.Parameters.AddWithValue("PayDate", ld_Pay)
            lo_Cmd.ExecuteNonQuery()
        Next
        AddCoItem(cEnum.InCalculation.Payments, 0, 2D, 0, False, True, 1)

        Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Dim lo_In As New InvoiceRecord
            lo_In.BeginningDate = #3/1/2026#
            lo_In.EndingDate = #3/10/2026#
            GetType(InvoiceRecord).GetMethod("UpdatePaymentCounts", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lo_In, Nothing)
            Assert.Equal(1D, lo_In.ItemList(0).Quantity)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
        End Try
    End Sub

    <Fact>
    Public Sub TypedQuantityOnAnEntryRowRecalculatesItsAmount()
        ' A Rate line of 2 at 5.00 and a Quantity line of 4 at 2.50; the quantities are typed
        ' over with 3 and 6 in the entry form.
        AddCoItem(cEnum.InCalculation.Rate, 2, 5D, 0, False, True, 1)
        AddCoItem(cEnum.InCalculation.Quantity, 4, 2.5D, 0, False, True, 2)
        Dim lo_In As New InvoiceRecord
        lo_In.Calculate()
        Assert.Equal(20D, lo_In.Total)

        InvoiceCommon.fu_Core.FormStack = New cFormStack
        Dim lt_Form As Type = GetType(InvoiceRecord).Assembly.GetType("App.Invoicing.InvoiceEntryForm")
        Using lf_Entry As Form = CType(Activator.CreateInstance(lt_Form, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance, Nothing, New Object() {lo_In}, Nothing), Form)
            lf_Entry.Show()
            Dim lo_Grd As RenbeTix.Controls.Grid = CType(lf_Entry.Controls.Find("grd", True)(0), RenbeTix.Controls.Grid)
            Dim lo_Edit As Reflection.MethodInfo = lt_Form.GetMethod("grd_EditComplete", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            lo_Grd.Row(0).Cell(2).Text = "3"
            lo_Edit.Invoke(lf_Entry, New Object() {0, 2})
            lo_Grd.Row(1).Cell(2).Text = "6"
            lo_Edit.Invoke(lf_Entry, New Object() {1, 2})
            Assert.Equal(15D, lo_In.ItemList(0).Amount)
            Assert.Equal(15D, lo_In.ItemList(1).Amount)
            Assert.Equal(30D, lo_In.Total)
            lf_Entry.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DefaultSetupOpensAfterAnInvoiceNumberWithLetters()
        ' Invoice A7 is saved, so the common last number becomes "A7".
        Dim lo_In As New InvoiceRecord
        lo_In.InvoiceNumber = "A7"
        lo_In.Save()
        Assert.NotEqual(0, lo_In.Id)

        Using lf_Setup As New frmInDefaultSetup
            lf_Setup.Show()
            Assert.Equal("A7", lf_Setup.Controls.Find("txtNumberNext", True)(0).Text)
        End Using
    End Sub
End Class
