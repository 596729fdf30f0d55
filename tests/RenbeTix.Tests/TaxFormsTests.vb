Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 014_RenbeTix (N09P) tax forms, e-filing and report stacks: the W-2 e-file employee record (RW)
' written from an employee's pay records, a report stack's items coming back in their list order
' (the order StackPrintJob prints them in), and the state form setup's amount boxes.
' Needs N09P to build, a ProjectReference to 014_RenbeTix/src/App.vbproj and
' <InternalsVisibleTo Include="RenbeTix.Tests" /> in it (AppState, W2FormController, frmMMProcess's
' record builder and clsRpStackItem.Identifier are Friend or Private).
Public Class TaxFormsTests
    Inherits AcmeCompanyTests

    ''' <summary>
    ''' The company's federal withholding deduction (anchor FedWH), added when the new company has
    ''' none.
    ''' </summary>
    Private Shared Function FederalWithholding() As Integer
        Dim lo_Id As Object = Scalar("SELECT MIN(Id) FROM aCoDed WHERE Anchor = ?", CInt(cEnum.DedAnchor.FedWH))
        If lo_Id Is Nothing OrElse IsDBNull(lo_Id) Then
            ' aCoDed's Id is not an IDENTITY: the next one is given.
            Dim lo_Last As Object = Scalar("SELECT MAX(Id) FROM aCoDed")
            lo_Id = If(IsDBNull(lo_Last), 0, CInt(lo_Last)) + 1
            Exec("INSERT INTO aCoDed (Id, Status, ListPosition, Title, Abbreviation, Anchor, TaxDed, TaxState, IsLocalTax, ReportCode, Calculation, W2Code, TaxEntityCode, TaxTypeCode) " & _
                 "VALUES (?, ?, 1, 'Federal Withholding', 'FWH', ?, ?, '**', 0, 0, 0, '', '', '')", _
                 lo_Id, CInt(cEnum.Status.Active), CInt(cEnum.DedAnchor.FedWH), CInt(cEnum.TaxDed.Tax))
        End If
        Return CInt(lo_Id)
    End Function

    ''' <summary>
    ''' Two past pay records of one employee: federal wages 1,000.00 and 234.56, withholding 100.00
    ''' and 23.45.
    ''' </summary>
    Private Shared Function AddPaidEmployee() As Integer
        ' Saved by the program's own Employee, so the row holds every column its loader reads.
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.SSAN = "234-56-7890"
        lo_Em.EmNumber = "1"
        lo_Em.Save()
        Dim li_IdEm As Integer = CInt(Scalar("SELECT MAX(Id) FROM aEm"))
        Dim li_IdCoDed As Integer = FederalWithholding()
        Dim ld_PayDate As New Date(CInt(AppState.Program.Year), 3, 13)
        For Each lo_Pay As Decimal() In New Decimal()() {New Decimal() {1000D, 100D}, New Decimal() {234.56D, 23.45D}}
            Exec("INSERT INTO aPy (IdEm, Status, PayDate, BeginDate, EndDate, GrossPay, NetPay, Switches, Frequency) VALUES (?, ?, ?, ?, ?, ?, ?, '00', ?)", _
                 li_IdEm, CInt(cEnum.PayStatus.Past), ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate, lo_Pay(0), lo_Pay(0) - lo_Pay(1), CInt(cEnum.Frequency.Weekly))
            Dim li_IdPy As Integer = CInt(Scalar("SELECT MAX(Id) FROM aPy"))
            Exec("INSERT INTO aPyDed (IdPy, IdCoDed, Calculation, Pot, Wagebase, Rate, Basis, Amount, Switches) VALUES (?, ?, 0, ?, 0, 0, 0, ?, '0')", _
                 li_IdPy, li_IdCoDed, lo_Pay(0), lo_Pay(1))
            ld_PayDate = ld_PayDate.AddDays(7)
        Next
        Return li_IdEm
    End Function

    <Fact>
    Public Sub TheW2FileRecordOfAnEmployeeCarriesHisWagesFromThePayRecords()
        Dim lo_List As New W2FormController.W2ListType
        lo_List.IdEm = AddPaidEmployee()
        lo_List.IsPrimary = True
        lo_List.ControlNumber = "1"
        lo_List.State0 = ""
        lo_List.State1 = ""
        Dim lo_W2 As W2FormController.W2Type = W2FormController.BuildW2Record(lo_List)

        Using lo_Form As New frmMMProcess(cEnum.MMCoOption.One)
            Dim ls_Record As String = CType(GetType(frmMMProcess).GetMethod("gcGetRecRW", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Form, New Object() {lo_W2}), System.Text.StringBuilder).ToString()
            ' RW, the SSN without dashes, the names in capitals, then the wages and the tax in cents
            ' from position 188 on, 11 digits each.
            Assert.StartsWith("RW234567890ANN", ls_Record)
            Assert.Equal("LEE", ls_Record.Substring(41, 3))
            Assert.Equal("00000123456", ls_Record.Substring(187, 11))
            Assert.Equal("00000012345", ls_Record.Substring(198, 11))
        End Using
    End Sub

    <Fact>
    Public Sub AReportStackGivesItsItemsInTheirListOrder()
        Dim lo_Stack As New clsRpStack
        lo_Stack.Name = "Quarter end"
        ' Added in one order and placed in another, as frmRpStackMod's up and down buttons leave them.
        Dim la_Added() As cEnum.RpIdentifier = {cEnum.RpIdentifier.GeneralLedger, cEnum.RpIdentifier.PayrollTotals, cEnum.RpIdentifier.PayrollIssued}
        Dim la_Position() As Integer = {3, 1, 2}
        For i As Integer = 0 To la_Added.Length - 1
            Dim lo_Item As New clsRpStackItem(0, la_Added(i))
            lo_Item.ListPosition = la_Position(i)
            lo_Stack.ItemAL.Add(lo_Item)
        Next
        lo_Stack.Save()

        ' StackPrintJob prints the ItemAL of the stack loaded by its Id, item by item.
        Dim lo_Loaded As New clsRpStack(lo_Stack.Id)
        Dim lo_Printed As New List(Of cEnum.RpIdentifier)
        For Each lo_Item As clsRpStackItem In lo_Loaded.ItemAL
            lo_Printed.Add(lo_Item.Identifier)
        Next
        Assert.Equal(New cEnum.RpIdentifier() {cEnum.RpIdentifier.PayrollTotals, cEnum.RpIdentifier.PayrollIssued, cEnum.RpIdentifier.GeneralLedger}, lo_Printed.ToArray())
    End Sub

    Private Shared Function Box(ByVal ao_Form As Form, ByVal as_Name As String) As TextBox
        ' The designer's controls are Friend WithEvents, each compiled as a property of that name.
        Return CType(ao_Form.GetType().GetProperty(as_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(ao_Form, Nothing), TextBox)
    End Function

    Private Shared Sub Leave(ByVal ao_Box As TextBox, ByVal as_Typed As String)
        ao_Box.Text = as_Typed
        GetType(Control).GetMethod("OnValidating", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ao_Box, New Object() {New CancelEventArgs()})
    End Sub

    ''' <summary>
    ''' From the events helper's EventsTests: the form is built but not shown, so its Load does not
    ''' run; Validating is raised on the box as Windows Forms raises it when focus leaves it.
    ''' </summary>
    <Fact>
    Public Sub StateSetupAmountBoxesRefuseLettersAndFormatTheAmount()
        Using lo_Form As New frmRxTX_XX_Setup(cEnum.RpIdentifier.State_AR, 1, "1st Quarter")
            Dim lo_Credit As TextBox = Box(lo_Form, "txtAR_Credit")
            Leave(lo_Credit, "12abc")
            Assert.Equal("0.00", lo_Credit.Text)
            Leave(lo_Credit, "1234.5")
            Assert.Equal("1234.50", lo_Credit.Text)

            ' One handler serves every amount box, whichever state it belongs to.
            Dim lo_Balance As TextBox = Box(lo_Form, "txt_WA_5208_Balance")
            Leave(lo_Balance, "7")
            Assert.Equal("7.00", lo_Balance.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Prints page 1 of a state form (not displayed) in the given output type on a white
    ''' 850 x 1100 bitmap and returns it.
    ''' </summary>
    Private Shared Function PrintStateForm(ByVal as_Xml As String, ByVal ai_OutputType As Integer, ByVal ao_Print As Action(Of RenbeTix.Print.cPrBase.PrArgsType)) As Bitmap
        Dim lo_Doc As New Xml.XmlDocument()
        ' The layout and period the DE 6 tests print with; Permission True: the form may print.
        lo_Doc.LoadXml("<Report>" & String.Format(PrintTests.LayoutXml, "True") & as_Xml & "</Report>")
        Dim lo_Bitmap As New Bitmap(850, 1100)
        Using lo_Graphics As Graphics = Graphics.FromImage(lo_Bitmap)
            lo_Graphics.Clear(Color.White)
            Dim lu_Args As New RenbeTix.Print.cPrBase.PrArgsType
            lu_Args.Graphics = lo_Graphics
            lu_Args.RpXML = lo_Doc.DocumentElement
            lu_Args.Page = 1
            lu_Args.OutputType = ai_OutputType
            ao_Print(lu_Args)
        End Using
        Return lo_Bitmap
    End Function

    ''' <summary>A K-CNS 100 return of one employee, with the given UI account number.</summary>
    Private Shared Function KsXml(ByVal as_Account As String) As String
        Return "<Company><Name>Sample Payroll Co</Name><Street1>1 Main St</Street1><Street2></Street2><City>Topeka</City>" &
            "<State>KS</State><PostalCode>66601</PostalCode><StateAccountUI>" & as_Account & "</StateAccountUI></Company>" &
            "<UIData><UI_Rate>2.7</UI_Rate><UI_SubjectWages>1000.00</UI_SubjectWages><UI_ExcessWages>0.00</UI_ExcessWages>" &
            "<UI_TaxableWages>1000.00</UI_TaxableWages><UI_TaxDue>27.00</UI_TaxDue><UI_SUTA_Amount>27.00</UI_SUTA_Amount>" &
            "<UI_Penalty>0.00</UI_Penalty><UI_Interest>0.00</UI_Interest><UI_Overpayment>0.00</UI_Overpayment>" &
            "<UI_PriorAmount>0.00</UI_PriorAmount><UI_TotalAmountDue>27.00</UI_TotalAmountDue></UIData>" &
            "<WageList><LastPage>1</LastPage></WageList>" &
            "<EmployeeCount><Month1>1</Month1><Month2>1</Month2><Month3>1</Month3></EmployeeCount>" &
            "<Signatory><Telephone>785-555-0100</Telephone></Signatory>" &
            "<Page Number=""1""><PageType>Primary</PageType><Employee><SSAN>123-45-6789</SSAN><FirstName>Ann</FirstName>" &
            "<MiddleName>B</MiddleName><LastName>Cole</LastName><UIWages>1000.00</UIWages><UIExcessWages>0.00</UIExcessWages></Employee>" &
            "<UIWages>1000.00</UIWages><UIExcessWages>0.00</UIExcessWages></Page>"
    End Function

    <Fact>
    Public Sub KansasReturnPrintsAnAccountNumberOfFewerThanSixCharacters()
        ' OutputType 2: the employer details and figures on the preprinted form. The account's
        ' characters go one to a box, 29 apart from x 25 - 25 - 24 + 544 = 520, at y 127.
        Dim lo_Print As Action(Of RenbeTix.Print.cPrBase.PrArgsType) = Sub(lu_Args) Call New RenbeTix.Print.cPrTX_KS_CNS100(lu_Args).Print()
        Using lo_A As Bitmap = PrintStateForm(KsXml("12345"), 2, lo_Print),
              lo_B As Bitmap = PrintStateForm(KsXml("54321"), 2, lo_Print)
            Assert.True(PrintTests.DiffersIn(lo_A, lo_B, New Rectangle(510, 115, 160, 35)))
        End Using
    End Sub

    ''' <summary>An MA Form 1 contribution report of one employee; the period (quarter 2, due 7/1/2009) is the layout's.</summary>
    Private Shared Function MaForm1Xml() As String
        Return "<Company><Name>Sample Payroll Co</Name><DoingBusinessAs></DoingBusinessAs><Street1>1 Main St</Street1><Street2></Street2>" &
            "<City>Boston</City><State>MA</State><PostalCode>02101</PostalCode><StateAccountUI>1234567</StateAccountUI><FEIN>12-3456789</FEIN>" &
            "<ScanLine>0912345672</ScanLine><Type>Corporation</Type></Company>" &
            "<UIData><WTFRate>0.12</WTFRate><UI_Wagebase>14000</UI_Wagebase><UI_Rate>2.42</UI_Rate><UI_SubjectWages>1000</UI_SubjectWages>" &
            "<UI_ExcessWages>0</UI_ExcessWages><UI_TaxableWages>1000</UI_TaxableWages><WTFTaxDue>1</WTFTaxDue><UI_TaxDue>24</UI_TaxDue></UIData>" &
            "<UIAdjustments><PreviousDeferral>0</PreviousDeferral><Credit>0</Credit><MaxDeferral>8</MaxDeferral><SubTotalH>25</SubTotalH>" &
            "<AmountDue>25</AmountDue></UIAdjustments>" &
            "<EmployeeCount><Month1>1</Month1><Month2>1</Month2><Month3>1</Month3></EmployeeCount>" &
            "<Signatory><Title>Owner</Title><Telephone>617-555-0100</Telephone></Signatory>"
    End Function

    ''' <summary>Prints all of MA Form 1 (OutputType 1: the form, the scan line and the figures) with the given body font size.</summary>
    Private Shared Function PrintMaForm1(ByVal as_BodySize As String) As Bitmap
        Return PrintStateForm(MaForm1Xml(), 1,
            Sub(lu_Args)
                lu_Args.RpXML.SelectSingleNode("//Layout/FontSize_Body").InnerText = as_BodySize
                lu_Args.FontFamily_OCRA = FontFamily.GenericMonospace
                Call New RenbeTix.Print.cPrTX_MA_Form1(lu_Args).Print()
            End Sub)
    End Function

    <Fact>
    Public Sub MaForm1DueDateKeepsItsPlaceWhateverTheReportBodyFont()
        ' The due date in the account box is drawn in its own font, right-aligned near x 800 at
        ' y 25 - 14 - 43 + 161.125 = 129: the body font chosen for reports does not move it.
        Using lo_A As Bitmap = PrintMaForm1("9"), lo_B As Bitmap = PrintMaForm1("12")
            Assert.False(PrintTests.DiffersIn(lo_A, lo_B, New Rectangle(680, 124, 122, 20)))
        End Using
    End Sub

    <Fact>
    Public Sub MaForm1QuarterTwoLineHPrintsThenSubtractOnTheRowOfItsOtherWords()
        ' Line H's words sit 2 below its green letters: "then subtract" at x 25 - 25 - 2 + 262 =
        ' 260, y 25 - 14 - 43 + 725 + 2 = 695, like "Add" and "and" before it.
        Using lo_Page As Bitmap = PrintMaForm1("9"), lo_Words As New Bitmap(850, 1100),
              lo_Graphics As Graphics = Graphics.FromImage(lo_Words),
              lo_Font As New Font("Times New Roman", 9.5F, FontStyle.Regular)
            lo_Graphics.Clear(Color.White)
            lo_Graphics.DrawString("then subtract", lo_Font, Brushes.Black, 260, 695)
            Assert.False(PrintTests.DiffersIn(lo_Page, lo_Words, New Rectangle(259, 686, 70, 24)))
        End Using
    End Sub

    <Fact>
    Public Sub MaineC1ReturnDrawsLineEightsDotLeader()
        ' OutputType 1 adds the form to what 2 prints. Line 8's dots end at x 25 - 25 - 14 + 493 =
        ' 479, y 25 - 14 - 25 + 595 = 581, and start past its label.
        Dim lo_Print As Action(Of RenbeTix.Print.cPrBase.PrArgsType) = Sub(lu_Args) Call New RenbeTix.Print.cPrTX_ME_941C1(lu_Args).Print()
        Dim ls_Xml As String = "<TestData>True</TestData><IncludeSchedule1>True</IncludeSchedule1><UIData><UI_Wagebase>12000</UI_Wagebase><UI_CSSFRate>0.06</UI_CSSFRate></UIData>" &
            "<Page Number=""1""><PageType>Form941C1</PageType></Page>"
        Using lo_Form As Bitmap = PrintStateForm(ls_Xml, 1, lo_Print), lo_Data As Bitmap = PrintStateForm(ls_Xml, 2, lo_Print)
            Assert.True(PrintTests.DiffersIn(lo_Form, lo_Data, New Rectangle(300, 578, 170, 6)))
        End Using
    End Sub

    ''' <summary>A C-3 continuation page (page 1 of the XML, not Primary) of one employee with the given last name.</summary>
    Private Shared Function TxC3ContinuationXml(ByVal as_LastName As String) As String
        Return "<WageList><LastPage>2</LastPage></WageList>" &
            "<Page Number=""1""><PageType>Secondary</PageType><Employee><SSAN>123-45-6789</SSAN><FirstName>Ann</FirstName>" &
            "<MiddleName>B</MiddleName><LastName>" & as_LastName & "</LastName><UIWages>1.00</UIWages></Employee>" &
            "<UIWages>1.00</UIWages></Page>"
    End Function

    <Fact>
    Public Sub TxC3ContinuationPageShortensALongLastNameClearOfTheWages()
        ' OutputType 3: the figures only. The row is at y 11 + 253; the last name starts at x 240
        ' and, as on page 1, is cut to 170 wide, clear of the wages that end at x 534.
        Dim lo_Print As Action(Of RenbeTix.Print.cPrBase.PrArgsType) = Sub(lu_Args) Call New RenbeTix.Print.cPrTX_TX_C3(lu_Args).Print()
        Using lo_Long As Bitmap = PrintStateForm(TxC3ContinuationXml("WOLFESCHLEGELSTEINHAUSENBERGERDORFF"), 3, lo_Print),
              lo_Short As Bitmap = PrintStateForm(TxC3ContinuationXml("COLE"), 3, lo_Print)
            Assert.True(PrintTests.DiffersIn(lo_Long, lo_Short, New Rectangle(300, 258, 100, 25)))
            Assert.False(PrintTests.DiffersIn(lo_Long, lo_Short, New Rectangle(415, 258, 65, 25)))
        End Using
    End Sub

    ''' <summary>A DE 7 annual return of one year's figures, no "no wages" or final mark.</summary>
    Private Shared Function De7Xml() As String
        Return "<Company><Name>Sample Payroll Co</Name><DoingBusinessAs></DoingBusinessAs><Street1>1 Main St</Street1><Street2></Street2>" &
            "<City>Fresno</City><State>CA</State><PostalCode>93701</PostalCode><StateAccountUI>123-4567-8</StateAccountUI><FEIN>12-3456789</FEIN></Company>" &
            "<Options><NoPayroll>0</NoPayroll><Final>0</Final><FinalDate></FinalDate></Options>" &
            "<Data><UISubjectWages>2,500.00</UISubjectWages><UIRate>3.4</UIRate><UIWagebase>7000</UIWagebase><UITaxableWages>2,500.00</UITaxableWages>" &
            "<UIAmount>85.00</UIAmount><ETTRate>0.1</ETTRate><ETTAmount>2.50</ETTAmount><SDIRate>1.1</SDIRate><SDIWagebase>90669</SDIWagebase>" &
            "<SDITaxableWages>2,500.00</SDITaxableWages><SDIAmount>27.50</SDIAmount><PITAmount>50.00</PITAmount><SubTotal>165.00</SubTotal>" &
            "<Deposits>0.00</Deposits><TotalDue>165.00</TotalDue></Data>" &
            "<Preparer><Title>Owner</Title><Telephone>559-555-0100</Telephone></Preparer>"
    End Function

    <Fact>
    Public Sub De7ShownInTheLaserLayoutDrawsItsFiguresOnce()
        ' On screen the DE 7 is the whole form in every output type, its figures from x 565 (585
        ' less the shift of 20). The laser blocks' figures, right-aligned to x 770 from y 454 on,
        ' are for the printer only, so OutputType 2 shows as OutputType 1 does.
        Dim lo_Print As Action(Of RenbeTix.Print.cPrBase.PrArgsType) =
            Sub(lu_Args)
                lu_Args.IsDisplayed = True
                Call New RenbeTix.Print.cPrTx_CA_DE7(lu_Args).Print()
            End Sub
        Using lo_Full As Bitmap = PrintStateForm(De7Xml(), 1, lo_Print),
              lo_Laser As Bitmap = PrintStateForm(De7Xml(), 2, lo_Print)
            Assert.False(PrintTests.DiffersIn(lo_Full, lo_Laser, New Rectangle(640, 440, 160, 500)))
        End Using
    End Sub

    <Fact>
    Public Sub TheForm1099FileControlRecordGivesAWholeDollarTotalInCents()
        Using lo_Form As New frmMM1099Process(cEnum.MMCoOption.One)
            ' The rents of the block's B records add up to 1,000 dollars even.
            Dim lo_Field As FieldInfo = GetType(frmMM1099Process).GetField("ControlTotals", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim lo_Totals As ValueType = CType(lo_Field.GetValue(lo_Form), ValueType)
            lo_Totals.GetType().GetField("Total1").SetValue(lo_Totals, 1000D)
            lo_Field.SetValue(lo_Form, lo_Totals)
            Dim ls_Record As String = GetType(frmMM1099Process).GetMethod("CRecord", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Form, New Object() {1}).ToString()
            ' C, the count, six blanks, then the first total in cents, 18 digits from position 16.
            Assert.Equal("000000000000100000", ls_Record.Substring(15, 18))
        End Using
    End Sub

    <Fact>
    Public Sub TheConnecticutW2FileTotalRecordOfASecondCompanyGivesItsOwnStateWages()
        Using lo_Form As New frmMMProcess(cEnum.MMCoOption.Many)
            ' The first company paid 1,000.00 in CT wages, the second 500.00.
            GetType(frmMMProcess).GetField("mdcRVGrossWage", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(lo_Form, 1500D)
            GetType(frmMMProcess).GetField("mdcRSGrossWage", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(lo_Form, 500D)
            Dim ls_Record As String = GetType(frmMMProcess).GetMethod("gcGetRecRT", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Form, New Object() {New W2FormController.W2Type, 1, "CT", 0}).ToString()
            ' RT, the count, then the state wages in cents, 15 digits from position 10.
            Assert.Equal("000000000050000", ls_Record.Substring(9, 15))
        End Using
    End Sub

    <Fact>
    Public Sub TheMinnesotaWageFileTakesAThreeCharacterUiAccount()
        Dim lo_Report As New MinnesotaW2Report()
        Dim lf As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        ' A Minnesota wage list's company, whose UI account has three characters, and its employee.
        Dim lo_Doc As New Xml.XmlDocument()
        lo_Doc.LoadXml("<Report><TaxState>MN</TaxState><Company><StateAccountUI>123</StateAccountUI></Company>" &
            "<ReportPeriod><Quarter>1</Quarter><DateEnd>2009-03-31</DateEnd></ReportPeriod><Employee><SSAN>234-56-7890</SSAN>" &
            "<LastName>Lee</LastName><FirstName>Ann</FirstName><MiddleName>B</MiddleName><Suffix></Suffix>" &
            "<Address><Street1>1 Main St</Street1><Street2></Street2><City>Duluth</City><State>MN</State><PostalCode>55802</PostalCode>" &
            "<UseCountryCode>False</UseCountryCode></Address><UIWages>1234.56</UIWages><DateHired>1753-01-01</DateHired>" &
            "<DateTerminated>1753-01-01</DateTerminated><Month1>1</Month1><Month2>1</Month2><Month3>1</Month3><Hours>100</Hours>" &
            "<Officer>False</Officer></Employee></Report>")
        Dim ls_Record As String = GetType(MinnesotaW2Report).GetMethod("Print_RS_Employee", lf).Invoke(lo_Report, New Object() {lo_Doc, lo_Doc.SelectSingleNode("//Employee")}).ToString()
        ' The account, padded to eight from position 248; the tax rate area after it is blank.
        Assert.Equal("00000123    ", ls_Record.Substring(247, 12))
    End Sub

    <Fact>
    Public Sub A945DecreaseConfirmedTwiceInTheSetupIsTakenOffTheLiabilitiesOnce()
        ' A payee's federal withholding: 2,000.00 in March and 1,000.00 in June.
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.Misc)
        lo_Rc.Name.Last = "Cole"
        lo_Rc.Save()
        Dim li_IdTax As Integer = CInt(Scalar("SELECT MIN(Id) FROM aCoTax WHERE Anchor = ?", CInt(cEnum.TaxAnchor.Cost)))
        For Each lo_Pay As Object() In New Object()() {New Object() {New Date(2009, 3, 13), 2000D}, New Object() {New Date(2009, 6, 12), 1000D}}
            Exec("INSERT INTO aPa (IdRc, Status, PayDate, GrossPay, NetPay, Switches) VALUES (?, ?, ?, 0, 0, '00')", lo_Rc.Id, CInt(cEnum.PaStatus.Stored), lo_Pay(0))
            Exec("INSERT INTO aPaTax (IdPa, IdCoTax, Calculation, Pot, Rate, Basis, Amount, Switches) VALUES (?, ?, 0, 0, 0, 0, ?, '0')", LastId("aPa"), li_IdTax, lo_Pay(1))
        Next
        ' The 945 setup's adjustment: a decrease of 100.00 from March 1, as its OK saves it.
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Adjustment", "-100.00")
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Adjustment Date", CStr(New Date(2009, 3, 1)))

        Dim lo_Report As New Form945Report()
        lo_Report.ComputeTotals()
        lo_Report.BuildXmlReport()
        ' OK in the shown report's setup again rebuilds it (SetupClicked).
        lo_Report.BuildXmlReport()
        Assert.Equal("2900.00", ReportDocument(lo_Report).SelectSingleNode("//TotalLiability").InnerText)
    End Sub
    <Fact>
    Public Sub TheConnecticutUiFileHeaderKeepsTheCompanysZipPlusFour()
        Dim lo_Doc As New Xml.XmlDocument()
        lo_Doc.LoadXml("<Report><TaxState>CT</TaxState><ReportPeriod><DateEnd>2009-03-31</DateEnd></ReportPeriod>" &
            "<Company><FEIN>12-3456789</FEIN><Name>Sample Payroll Co</Name><Street1>1 Main St</Street1><Street2></Street2><City>Hartford</City>" &
            "<State>CT</State><PostalCode>06103-1234</PostalCode><Type>C</Type><StateAccountUI>1234567</StateAccountUI><IsForeign>False</IsForeign></Company></Report>")
        Dim ls_Record As String = GetType(CtWageReport).GetMethod("BuildCompanyHeader", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(New CtWageReport(), New Object() {lo_Doc}).ToString()
        ' "-", the extension, then the zip, from position 149.
        Assert.Equal("-123406103", ls_Record.Substring(148, 10))
    End Sub

    <Fact>
    Public Sub TheGeorgiaTransmittalCountsTheEmployeesOfAnAccountShorterThanEightCharacters()
        ' An N record of account 12345 (columns 2-9, blank-padded) with wages 2,500.00, and two Y records of it.
        Dim ls_File As String = Path.GetTempFileName()
        File.WriteAllLines(ls_File, New String() {"N12345   " & New String(" "c, 20) & "00000250000", "Y12345   ", "Y12345   "})
        Try
            Dim lo_Report As New GeorgiaMagneticMediaReport()
            Dim le_Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            GetType(ReportPrinterBase).GetMethod("BuildReportXml", le_Flags).Invoke(lo_Report, Nothing)
            Dim lo_Doc As Xml.XmlDocument = ReportDocument(lo_Report)
            Dim lx_Input As New Xml.XmlDocument()
            lx_Input.LoadXml("<Report/>")
            GetType(GeorgiaMagneticMediaReport).GetField("_inputDocument", le_Flags).SetValue(lo_Report, lx_Input)
            GetType(GeorgiaMagneticMediaReport).GetField("_reportDataElement", le_Flags).SetValue(lo_Report, lo_Doc.CreateElement("ReportData"))
            GetType(GeorgiaMagneticMediaReport).GetField("_currentPageElement", le_Flags).SetValue(lo_Report, lo_Doc.CreateElement("Page1"))
            lo_Report.BuildEmployerPages(ls_File)
            Dim lx_Data As Xml.XmlElement = CType(GetType(GeorgiaMagneticMediaReport).GetField("_reportDataElement", le_Flags).GetValue(lo_Report), Xml.XmlElement)
            Assert.Equal("2", lx_Data.SelectSingleNode("Page1/Company/EmCount").InnerText)
            Assert.Equal("2", lx_Data.SelectSingleNode("Page1/XmitFormData/EmployeeCount").InnerText)
        Finally
            File.Delete(ls_File)
        End Try
    End Sub

    <Fact>
    Public Sub TheIllinoisUi340OffersFillingInAnExistingFormAsItsOwnOutputType()
        Dim lo_Report As New IllinoisUi340Report()
        GetType(ReportPrinterBase).GetMethod("BuildReportXml", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Report, Nothing)
        GetType(IllinoisUi340Report).GetMethod("LoadState_ExtraInit", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Report, New Object() {True, True, False})
        ' cPrTX_IL_UI340 draws the blank form for OutputType 1 only.
        Dim lo_Types As New List(Of String)
        For Each lx_Output As Xml.XmlElement In ReportDocument(lo_Report).SelectNodes("//OutputTypes/Output")
            lo_Types.Add(lx_Output.GetAttribute("Type"))
        Next
        Assert.Equal(New String() {"1", "2"}, lo_Types.ToArray())
    End Sub

    <Fact>
    Public Sub ScheduleHCountsTheSocialSecurityWagesOfAnEmployeePaidExactlyTheThreshold()
        ' One household employee paid 1,700.00 of social security wages in the year: $1,700 or more counts.
        Dim lo_Em As New Employee()
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Exec("INSERT INTO aPy (IdEm, Status, PayDate, BeginDate, EndDate, GrossPay, NetPay, Switches, Frequency) VALUES (?, ?, ?, ?, ?, 1700, 1700, '00', ?)", _
             LastId("aEm"), CInt(cEnum.PayStatus.Past), New Date(2009, 3, 13), New Date(2009, 3, 7), New Date(2009, 3, 13), CInt(cEnum.Frequency.Weekly))
        Exec("INSERT INTO aPyDed (IdPy, IdCoDed, Calculation, Pot, Wagebase, Rate, Basis, Amount, Switches) VALUES (?, ?, 0, 1700, 0, 0, 0, 0, '0')", _
             LastId("aPy"), Scalar("SELECT MIN(Id) FROM aCoDed WHERE Anchor = ?", CInt(cEnum.DedAnchor.FedSsEr)))
        Dim lo_Report As New ScheduleHForm()
        lo_Report.CalculateTotals()
        lo_Report.BuildXmlReport()
        Assert.Equal("1700.00", ReportDocument(lo_Report).SelectSingleNode("//SocialSecurityWages").InnerText)
    End Sub

    <Fact>
    Public Sub OkInTheForm1099MiscSetupKeepsTheRecipientsStored1099RAndIntValues()
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.Misc)
        lo_Rc.Name.Last = "Cole"
        lo_Rc.Save()
        Dim lo_Record As New Rc1099Record(lo_Rc.Id)
        lo_Record.R_CapitalGain = 250D
        lo_Record.INT_RTN = "123456789"
        lo_Record.Save()
        Using lo_Form As New RecipientSetupForm2(cEnum.Form1099Type.F1099_MISC, lo_Rc.Id)
            Invoke(lo_Form, "SaveSettings")
        End Using
        lo_Record = New Rc1099Record(lo_Rc.Id)
        Assert.Equal(250D, lo_Record.R_CapitalGain)
        Assert.Equal("123456789", lo_Record.INT_RTN)
    End Sub

    <Fact>
    Public Sub TheAlabamaWageFilePadsAShortUiAccountWithBlanks()
        Dim lo_Doc As New Xml.XmlDocument()
        lo_Doc.LoadXml("<Report><TaxState>AL</TaxState><Company><StateAccountUI>1234567</StateAccountUI></Company>" &
            "<ReportPeriod><DateEnd>2009-03-31</DateEnd></ReportPeriod><Employee><SSAN>234-56-7890</SSAN>" &
            "<LastName>Lee</LastName><FirstName>Ann</FirstName><MiddleName>B</MiddleName>" &
            "<UIWages>1234.56</UIWages></Employee></Report>")
        Dim ls_Record As String = Invoke(New AlabamaWageReport(), "RecS21_2711SF_1", lo_Doc, lo_Doc.SelectSingleNode("//Employee")).ToString()
        ' The period, the wages, then the seven-character account padded to its ten columns.
        Assert.Equal("03090001234561234567   ", ls_Record.Substring(127, 23))
    End Sub

    <Fact>
    Public Sub TheWageFileJournalsPassOnARecordTooShortToRead()
        ' Each journal's file holds a record that ends before the fields it reads, so no journal
        ' opens on the part read before it.
        Dim lo_Source As New Xml.XmlDocument()
        lo_Source.LoadXml("<R><Title>UI</Title><ReportPeriod><Display>2009</Display></ReportPeriod></R>")
        Dim ls_File As String = Path.GetTempFileName()
        Try
            ' The quarterly edit list: an E record, then an S record that ends after the SSN.
            File.WriteAllLines(ls_File, New String() {"E".PadRight(75), "S234567890"})
            Dim lo_EditList As New LegacyWageImporter()
            lo_EditList.LoadDocument(lo_Source, ls_File)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() lo_EditList.ImportFile(ls_File))
            ' The New York and DE-9W journals: an employee record that ends after its record type.
            File.WriteAllLines(ls_File, New String() {"S"})
            Dim lo_Quarterly As New QuarterlyFilingWriter()
            lo_Quarterly.LoadDocument(lo_Source, ls_File)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() lo_Quarterly.ParseFile(ls_File))
            Dim lo_Employer As New EmployerEmployeeWriter()
            lo_Employer.LoadDocument(lo_Source, ls_File)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() lo_Employer.ParseFile(ls_File))
            Dim lo_De9w As New RecordFileImporter()
            lo_De9w.LoadDocument(lo_Source, ls_File)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() lo_De9w.ParseRecordFile(ls_File))
            ' The employee-line journal, whose lines hold no record type: a line of one character.
            Dim lo_Employee As New EmployeeRecordExporter2()
            lo_Employee.LoadDocument(lo_Source, ls_File)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() lo_Employee.ReadRecords(ls_File))
            ' The A/B/E/S/T/F transmitter and W-2 file journals and the E/S employer journal; the first two
            ' also pass on a file that is not there.
            Dim lo_Transmitter As New TransmitterReportWriter()
            lo_Transmitter.LoadDocument(lo_Source, ls_File)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() lo_Transmitter.ReadTransmitterRecordFile(ls_File))
            Assert.Throws(Of FileNotFoundException)(Sub() lo_Transmitter.ReadTransmitterRecordFile(ls_File & ".none"))
            Dim lo_W2File As New W2FileBuilder()
            lo_W2File.LoadDocument(lo_Source, ls_File)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() lo_W2File.ReadRecords(ls_File))
            Assert.Throws(Of FileNotFoundException)(Sub() lo_W2File.ReadRecords(ls_File & ".none"))
            Dim lo_EmployerFile As New EmployerReportWriter()
            lo_EmployerFile.LoadDocument(lo_Source, ls_File)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() lo_EmployerFile.ReadEmployerRecordFile(ls_File))
            File.WriteAllLines(ls_File, New String() {"RS"})
            Dim lo_Resubmission As New ResubmissionRecordWriter()
            lo_Resubmission.LoadDocument(lo_Source, ls_File)
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() lo_Resubmission.ParseFile(ls_File))
            ' The W-2 e-file journal: an RW record that ends after the SSN.
            File.WriteAllLines(ls_File, New String() {"RW234567890"})
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() Call New W2JournalBuilder().BuildReport(ls_File, "**"))
        Finally
            File.Delete(ls_File)
        End Try
    End Sub

    <Fact>
    Public Sub NevadaAndArizonaLabelsPassOnAWageFileTheyCannotRead()
        ' For Nevada an E record, then an F record that ends before its remittance columns.
        Dim ls_File As String = Path.GetTempFileName()
        File.WriteAllLines(ls_File, New String() {"E", "F000012345"})
        Try
            Dim lo_Doc As New Xml.XmlDocument()
            lo_Doc.LoadXml("<Report><ReportPeriod><Quarter>1</Quarter><Year>2009</Year></ReportPeriod><Company><Name>Acme</Name>" &
                "<Street1>1 Main St</Street1><City>Reno</City><State>NV</State><PostalCode>89501</PostalCode><StateAccountUI>1234567</StateAccountUI></Company>" &
                "<Contact><Name>Ann Lee</Name><Telephone>555-0100</Telephone></Contact><Identifier>" & CInt(cEnum.RpIdentifier.AZ_Mag_Media_Label) & "</Identifier></Report>")
            Dim lo_Error As Exception = Assert.Throws(Of TargetInvocationException)(Sub() Invoke(New NevadaMagMediaLabels(), "FillNevadaPages", lo_Doc, ls_File))
            Assert.IsType(Of ArgumentOutOfRangeException)(lo_Error.InnerException)
            ' For Arizona a wage file that is not there.
            lo_Error = Assert.Throws(Of TargetInvocationException)(Sub() Invoke(New ArizonaLabelReport(), "MakePdf", lo_Doc, ls_File & ".none"))
            Assert.IsType(Of FileNotFoundException)(lo_Error.InnerException)
        Finally
            File.Delete(ls_File)
        End Try
    End Sub

    <Fact>
    Public Sub AWageFileWhoseDiskFillsEndsThereWhenTheNextDiskIsCancelled()
        ' The disk has room for two records, and the prompt for another disk is cancelled.
        Dim lo_Report As New MinnesotaW2Report()
        Dim lf As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim ls_File As String = Path.GetTempFileName()
        Dim lo_Stream As New FileStream(ls_File, FileMode.Create)
        GetType(MagneticMediaReport).GetField("outputStream", lf).SetValue(lo_Report, lo_Stream)
        GetType(MagneticMediaReport).GetField("outputWriter", lf).SetValue(lo_Report, New StreamWriter(lo_Stream))
        GetType(MagneticMediaReport).GetField("freeSectors", lf).SetValue(lo_Report, 3L)
        GetType(MagneticMediaReport).GetField("ReportLogger", lf).SetValue(lo_Report, New MagneticMediaLogReport("UI", "2009"))
        Dim lo_Timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler lo_Timer.Tick, Sub()
                                      For Each lo_Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          If lo_Open.Modal Then lo_Open.DialogResult = DialogResult.Cancel : Exit For
                                      Next
                                  End Sub
        Try
            lo_Timer.Start()
            For li As Integer = 1 To 3
                Invoke(lo_Report, "WriteRecord", New System.Text.StringBuilder("E"))
            Next
            Assert.Equal(2, File.ReadAllLines(ls_File).Length)
        Finally
            lo_Timer.Stop()
            File.Delete(ls_File)
        End Try
    End Sub

    <Fact>
    Public Sub TheCaliforniaWageFileGivesABranchOfOneDigitItsLeadingZeros()
        ' An employee of a company whose CA branch is "1".
        AppState.Company.SaveSetting("State Additional CA", "Branch", "1")
        Dim lo_Doc As New Xml.XmlDocument()
        lo_Doc.LoadXml("<Report><TaxState>CA</TaxState><Company><StateAccountUI>12345678</StateAccountUI></Company>" &
            "<ReportPeriod><DateEnd>2009-03-31</DateEnd></ReportPeriod><Employee><SSAN>234-56-7890</SSAN>" &
            "<LastName>Lee</LastName><FirstName>Ann</FirstName><MiddleName>B</MiddleName><Suffix></Suffix>" &
            "<Address><Street1>1 Main St</Street1><Street2></Street2><City>Fresno</City><State>CA</State><PostalCode>93721</PostalCode>" &
            "<UseCountryCode>False</UseCountryCode></Address><UIWages>1234.56</UIWages><DateHired>1753-01-01</DateHired>" &
            "<DateTerminated>1753-01-01</DateTerminated><WHWages>1234.56</WHWages><WHAmount>12.34</WHAmount></Employee></Report>")
        Dim ls_Record As String = Invoke(New CaWageReport(), "BuildEmployeeLine", lo_Doc, lo_Doc.SelectSingleNode("//Employee")).ToString()
        ' The account, the branch with its leading zeros at 256, 17 blanks, then the wages in cents.
        Assert.Equal("12345678001" & New String(" "c, 17) & "00000123456", ls_Record.Substring(247, 39))
    End Sub

End Class
