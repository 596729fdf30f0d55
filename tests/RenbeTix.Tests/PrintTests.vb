Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports RenbeTix.Print
Imports Xunit

' 009/010 RenbeTixPrint: a state wage report (California DE 6) and the check layout draw their
' page onto a Graphics from the print arguments, with the report's amounts where the form puts
' them. Each test draws the page twice, with two different amounts, and compares the pixels
' where the amount goes.
Public Class PrintTests

    Friend Const LayoutXml As String =
        "<Permission>{0}</Permission>" &
        "<Layout><PaperSize>Letter</PaperSize><PageWidth>850</PageWidth><PageHeight>1100</PageHeight>" &
        "<LeftMargin>25</LeftMargin><RightMargin>25</RightMargin><TopMargin>25</TopMargin><BottomMargin>25</BottomMargin>" &
        "<FontName_Title>Arial</FontName_Title><FontSize_Title>12</FontSize_Title><FontStyle_Title>1</FontStyle_Title>" &
        "<FontName_Heading>Arial</FontName_Heading><FontSize_Heading>10</FontSize_Heading><FontStyle_Heading>1</FontStyle_Heading>" &
        "<FontName_Body>Arial</FontName_Body><FontSize_Body>9</FontSize_Body><FontStyle_Body>0</FontStyle_Body>" &
        "<DateFormat>MM/dd/yyyy</DateFormat><TitleStyle>0</TitleStyle><IncludePageNumber>False</IncludePageNumber>" &
        "<IncludeDateStamp>False</IncludeDateStamp></Layout>" &
        "<Title>DE 6</Title><ReportPeriod><Display>2nd Quarter 2009</Display>" &
        "<DateEnd>6/30/2009</DateEnd><DateDue>7/1/2009</DateDue><DelinquentDate>7/31/2009</DelinquentDate>" &
        "<Year>2009</Year><Quarter>2</Quarter></ReportPeriod>"

    ''' <summary>A one-employee DE 6 report: the employee's UI wages, and the page and report totals (the same unless given).</summary>
    Private Shared Function De6Xml(ByVal as_Permission As String, ByVal as_UIWages As String, Optional ByVal as_TotalUIWages As String = Nothing) As XmlDocument
        If as_TotalUIWages Is Nothing Then as_TotalUIWages = as_UIWages
        Dim lo_Doc As New XmlDocument()
        lo_Doc.LoadXml("<Report>" & String.Format(LayoutXml, as_Permission) &
            "<Company><Name>Sample Payroll Co</Name><DoingBusinessAs></DoingBusinessAs><Street1>1 Main St</Street1>" &
            "<Street2></Street2><City>Fresno</City><State>CA</State><PostalCode>93701</PostalCode>" &
            "<StateAccountUI>123-4567-8</StateAccountUI></Company>" &
            "<WageList><LastPage>1</LastPage><UIWages>" & as_TotalUIWages & "</UIWages><WHWages>900.00</WHWages>" &
            "<WHAmount>45.00</WHAmount></WageList>" &
            "<Options><ExemptReligious>0</ExemptReligious><ExemptStockHolder>0</ExemptStockHolder>" &
            "<ExemptSickPay>0</ExemptSickPay><VoluntaryDI>0</VoluntaryDI><NoPayroll>0</NoPayroll>" &
            "<Final>0</Final><FinalDate></FinalDate></Options>" &
            "<EmployeeCount><Month1>1</Month1><Month2>1</Month2><Month3>1</Month3></EmployeeCount>" &
            "<Preparer><Title>Owner</Title><Telephone>559-555-0100</Telephone></Preparer>" &
            "<Page Number=""1""><PageType>Primary</PageType>" &
            "<Employee><SSAN>123-45-6789</SSAN><FirstName>Ann</FirstName><MiddleName>B</MiddleName>" &
            "<LastName>Cole</LastName><UIWages>" & as_UIWages & "</UIWages><WHWages>900.00</WHWages>" &
            "<WHAmount>45.00</WHAmount></Employee>" &
            "<UIWages>" & as_TotalUIWages & "</UIWages><WHWages>900.00</WHWages><WHAmount>45.00</WHAmount></Page>" &
            "</Report>")
        Return lo_Doc
    End Function

    ''' <summary>Draws page 1 of the DE 6 on a white 850 x 1100 bitmap and returns it.</summary>
    Private Shared Function DrawDe6(ByVal ax_Doc As XmlDocument, ByVal ai_OutputType As Integer, ByVal ab_Displayed As Boolean) As Bitmap
        Dim lo_Bitmap As New Bitmap(850, 1100)
        Using lo_Graphics As Graphics = Graphics.FromImage(lo_Bitmap)
            lo_Graphics.Clear(Color.White)
            Dim lu_Args As New cPrBase.PrArgsType
            lu_Args.Graphics = lo_Graphics
            lu_Args.RpXML = ax_Doc.DocumentElement
            lu_Args.Page = 1
            lu_Args.IsDisplayed = ab_Displayed
            lu_Args.OutputType = ai_OutputType
            Dim lo_Form As New cPrTX_CA_DE6(lu_Args)
            lo_Form.Print()
        End Using
        Return lo_Bitmap
    End Function

    ''' <summary>Whether the two bitmaps differ anywhere inside the rectangle.</summary>
    Friend Shared Function DiffersIn(ByVal a As Bitmap, ByVal b As Bitmap, ByVal r As Rectangle) As Boolean
        For x As Integer = r.Left To r.Right - 1
            For y As Integer = r.Top To r.Bottom - 1
                If a.GetPixel(x, y).ToArgb() <> b.GetPixel(x, y).ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    Private Shared Function InkIn(ByVal a As Bitmap, ByVal r As Rectangle) As Boolean
        For x As Integer = r.Left To r.Right - 1
            For y As Integer = r.Top To r.Bottom - 1
                If a.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    ' The data origin is LeftMargin/TopMargin (25) less the form's own shift (16 and 24): the
    ' employee's UI wages are drawn at X 9 + 130 - 14 and Y 1 + 27 rows of 16.67 - 17.
    Private Shared ReadOnly EmployeeUIWages As New Rectangle(110, 425, 160, 25)
    ' The page's UI wages total sits on row 54.
    Private Shared ReadOnly PageUIWages As New Rectangle(110, 875, 160, 25)

    <Fact>
    Public Sub De6DrawsTheEmployeeAndPageWagesItIsGiven()
        Using lo_A As Bitmap = DrawDe6(De6Xml("True", "1234.56"), 1, True),
              lo_B As Bitmap = DrawDe6(De6Xml("True", "7777.77"), 1, True)
            Assert.True(InkIn(lo_A, New Rectangle(0, 0, 850, 1100)))
            Assert.True(DiffersIn(lo_A, lo_B, EmployeeUIWages))
            Assert.True(DiffersIn(lo_A, lo_B, PageUIWages))
        End Using
    End Sub

    <Fact>
    Public Sub De6WithoutPermissionDrawsNoAmounts()
        ' Permission False: only the title block and the No Permission notice are drawn.
        Using lo_A As Bitmap = DrawDe6(De6Xml("False", "1234.56"), 1, True),
              lo_B As Bitmap = DrawDe6(De6Xml("False", "7777.77"), 1, True)
            Assert.True(InkIn(lo_A, New Rectangle(0, 0, 850, 1100)))
            Assert.False(DiffersIn(lo_A, lo_B, New Rectangle(0, 0, 850, 1100)))
        End Using
    End Sub

    <Fact>
    Public Sub De6PrintedLastPageOnlyLeavesOutTheFormDetail()
        ' Printed output type 3 leaves out the form detail (the form number, agency code and
        ' barcode across the top); type 1 draws it.
        Dim lr_Top As New Rectangle(0, 0, 850, 55)
        Using lo_Full As Bitmap = DrawDe6(De6Xml("True", "1234.56"), 1, False),
              lo_Last As Bitmap = DrawDe6(De6Xml("True", "1234.56"), 3, False)
            Assert.True(InkIn(lo_Full, lr_Top))
            Assert.False(InkIn(lo_Last, lr_Top))
            Assert.True(InkIn(lo_Last, New Rectangle(0, 0, 850, 1100)))
        End Using
    End Sub

    ''' <summary>
    ''' A check page: one check-body block holding the amount field (element code 4) at X 700. The
    ''' layout's Style comes first: the check takes the first //Style in the document.
    ''' </summary>
    Private Shared Function CheckXml(ByVal as_Amount As String) As XmlDocument
        Dim lo_Doc As New XmlDocument()
        Dim ls_Font As String = "<Name>Arial</Name><Size>10</Size><Style>0</Style>"
        lo_Doc.LoadXml("<Report>" &
            "<Style IsMICR=""False"">" &
            "<Block Type=""1"" Slot=""0"" SlotTop=""0"" BaseLeft=""25"" BaseTop=""25"" BaseWidth=""800"" BaseHeight=""300"" BaseRight=""825"">" &
            "<Element X=""700"" Y=""100"">4</Element></Block></Style>" &
            "<Fonts><FontData>" & ls_Font & "</FontData><FontCoNm>" & ls_Font & "</FontCoNm>" &
            "<FontCoAd>" & ls_Font & "</FontCoAd><FontBkAd>" & ls_Font & "</FontBkAd><FontLbls>" & ls_Font & "</FontLbls></Fonts>" &
            "<Checks><Check Page=""1"" Number=""1050"" Family=""1""><Data_4>" & as_Amount & "</Data_4></Check></Checks>" &
            "</Report>")
        Return lo_Doc
    End Function

    Private Shared Function DrawCheck(ByVal ax_Doc As XmlDocument) As Bitmap
        Dim lo_Bitmap As New Bitmap(850, 400)
        Using lo_Graphics As Graphics = Graphics.FromImage(lo_Bitmap)
            lo_Graphics.Clear(Color.White)
            Dim lu_Args As New cPrBase.PrArgsType
            lu_Args.Graphics = lo_Graphics
            lu_Args.RpXML = ax_Doc.DocumentElement
            lu_Args.Page = 1
            lu_Args.IsDisplayed = False
            Dim lo_Check As New cPrCK_Check(lu_Args, New XmlDocument())
            lo_Check.Print(1052)
        End Using
        Return lo_Bitmap
    End Function

    <Fact>
    Public Sub CheckDrawsItsAmountRightAlignedAtTheAmountField()
        ' Printed, the block moves 25 left and up from its place in the layout (25, 25), so the
        ' amount ends at X 700 on row 100.
        Using lo_A As Bitmap = DrawCheck(CheckXml("***1,234.56")),
              lo_B As Bitmap = DrawCheck(CheckXml("***9,876.54"))
            Dim lr_Left As New Rectangle(575, 95, 125, 25)
            Dim lr_Right As New Rectangle(702, 95, 100, 25)
            Assert.True(InkIn(lo_A, lr_Left))
            Assert.True(DiffersIn(lo_A, lo_B, lr_Left))
            Assert.False(InkIn(lo_A, lr_Right))
        End Using
    End Sub

    ''' <summary>
    ''' A check page whose only block is a stub as_Height high holding one stub element (205 the
    ''' stub, 206 the hours stub) at X ai_X, of the given Type and Section, as CheckXmlBuilder writes them.
    ''' </summary>
    Private Shared Function StubXml(ByVal ai_Code As Integer, ByVal ai_X As Integer, ByVal ai_Height As Integer, ByVal as_Type As String, ByVal as_Section As String) As XmlDocument
        Dim lo_Doc As New XmlDocument()
        Dim ls_Font As String = "<Name>Arial</Name><Size>10</Size><Style>0</Style>"
        lo_Doc.LoadXml("<Report>" &
            "<Style IsMICR=""False"">" &
            "<Block Type=""2"" Slot=""0"" SlotTop=""0"" BaseLeft=""25"" BaseTop=""25"" BaseWidth=""800"" BaseHeight=""" & ai_Height & """ BaseRight=""825"">" &
            "<Element X=""" & ai_X & """ Y=""0"">" & ai_Code & "</Element></Block></Style>" &
            "<Fonts><FontData>" & ls_Font & "</FontData><FontCoNm>" & ls_Font & "</FontCoNm>" &
            "<FontCoAd>" & ls_Font & "</FontCoAd><FontBkAd>" & ls_Font & "</FontBkAd><FontLbls>" & ls_Font & "</FontLbls></Fonts>" &
            "<Checks><Check Page=""1"" Number=""1050"" Family=""1""><Data_" & ai_Code & " Type=""" & as_Type & """><Section>" & as_Section &
            "</Section></Data_" & ai_Code & "></Check></Checks>" &
            "</Report>")
        Return lo_Doc
    End Function

    ''' <summary>A deposit stub of ten payment lines, too many for a 300-high stub, the last a refund of as_Refund.</summary>
    Private Shared Function DepositStubXml(ByVal as_Refund As String) As XmlDocument
        Dim ls_Lines As String = ""
        For li_I As Integer = 1 To 9
            ls_Lines &= "<Line Amount=""" & li_I & "0.00"" IsRefund=""False"">Line " & li_I & "</Line>"
        Next
        ls_Lines &= "<Line Amount=""" & as_Refund & """ IsRefund=""True"">Refund</Line>"
        Return StubXml(205, 50, 300, "Deposit",
            "<PayeeAddress><Street1>1 Main St</Street1><Street2></Street2><City>Fresno</City><State>CA</State>" &
            "<PostalCode>93701</PostalCode><IncludeCountry>False</IncludeCountry><Country></Country></PayeeAddress>" &
            "<Title>Federal Deposit</Title><Lines>" & ls_Lines & "</Lines><Total>450.00</Total>" &
            "<DirectDeposit>0.00</DirectDeposit><ThisCheck>450.00</ThisCheck><Memo></Memo>")
    End Function

    <Fact>
    Public Sub DepositStubLeavesAFoldedRefundOutOfTheOtherLine()
        ' The lines that do not fit are summed into Other; a refund is not part of the payment
        ' total, so its amount does not change the page.
        Using lo_A As Bitmap = DrawCheck(DepositStubXml("10.00")),
              lo_B As Bitmap = DrawCheck(DepositStubXml("99.00"))
            Assert.True(InkIn(lo_A, New Rectangle(0, 0, 850, 400)))
            Assert.False(DiffersIn(lo_A, lo_B, New Rectangle(0, 0, 850, 400)))
        End Using
    End Sub

    ''' <summary>
    ''' A 1099 hours stub of six taxes, too many for a 150-high stub; the last, folded into Other, has
    ''' only a year-to-date amount, and CheckXmlBuilder writes its Amount as as_Amount ("" there).
    ''' </summary>
    Private Shared Function Hours1099StubXml(ByVal as_Amount As String) As XmlDocument
        Dim ls_Taxs As String = ""
        For li_I As Integer = 1 To 5
            ls_Taxs &= "<Tax Amount=""" & li_I & ".00"" YTD=""" & li_I & "0.00"">Tax " & li_I & "</Tax>"
        Next
        ls_Taxs &= "<Tax Amount=""" & as_Amount & """ YTD=""60.00"">Tax 6</Tax>"
        Return StubXml(206, 500, 150, "Form1099",
            "<CheckAmount>500.00</CheckAmount><DirectDeposit>0.00</DirectDeposit>" &
            "<EndingDate Print=""False"">6/30/2009</EndingDate><BeginningDate Print=""False"">6/1/2009</BeginningDate>" &
            "<Taxs>" & ls_Taxs & "</Taxs><Totals Amount=""15.00"" YTD=""210.00"" />")
    End Function

    <Fact>
    Public Sub Hours1099StubFoldsATaxWithNoAmountThisCheck()
        Using lo_A As Bitmap = DrawCheck(Hours1099StubXml("")),
              lo_B As Bitmap = DrawCheck(Hours1099StubXml("0.00"))
            Assert.True(InkIn(lo_A, New Rectangle(0, 0, 850, 400)))
            Assert.False(DiffersIn(lo_A, lo_B, New Rectangle(0, 0, 850, 400)))
        End Using
    End Sub

    <Fact>
    Public Sub AddressOnTwoLinesWithOnlyASecondStreetStartsWithIt()
        ' Tax forms print Lines2(0) as the street line; with no Street1 it is Street2 alone.
        Dim lo_Doc As New XmlDocument()
        lo_Doc.LoadXml("<Company><Street1></Street1><Street2>Suite 4</Street2><City>Fresno</City><State>CA</State><PostalCode>93701</PostalCode></Company>")
        Assert.Equal("Suite 4", New cPrAddress(lo_Doc.DocumentElement).Lines2(0))
    End Sub

    ''' <summary>The print arguments of page 1 of a report made of the DE 6 tests' layout and the given XML.</summary>
    Private Shared Function LayoutArgs(ByVal as_Xml As String) As cPrBase.PrArgsType
        Dim lo_Doc As New XmlDocument()
        lo_Doc.LoadXml("<Report>" & String.Format(LayoutXml, "True") & as_Xml & "</Report>")
        Dim lu_Args As New cPrBase.PrArgsType
        lu_Args.RpXML = lo_Doc.DocumentElement
        lu_Args.Page = 1
        lu_Args.OutputType = 1
        Return lu_Args
    End Function

    <Fact>
    Public Sub PrepareGivesTheHeightOfThePageBetweenItsTopAndBottomMargins()
        ' Letter, 1100 high, with top and bottom margins of 25.
        Dim lo_Form As New cPrTX_CA_DE6(LayoutArgs(""))
        Assert.Equal(1050.0F, CSng(GetType(cPrBase).GetField("LineHeight", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lo_Form)))
    End Sub

    ''' <summary>The scan number of an Arizona UC-018 for the given UI account.</summary>
    Private Shared Function ArizonaScanNumber(ByVal as_Account As String) As String
        Dim lo_Form As New cPrTx_AZ_UC018(LayoutArgs("<Company><StateAccountUI>" & as_Account & "</StateAccountUI></Company>" &
            "<AdditionalData><Reimbursable>0</Reimbursable><MagMedia>0</MagMedia><Branch>1</Branch></AdditionalData>"))
        Return CStr(GetType(cPrTx_AZ_UC018).GetMethod("Generate_ANS", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Form, Nothing))
    End Function

    <Fact>
    Public Sub ArizonaScanNumberFillsAShortAccountWithLeadingZeros()
        ' Account 12345 is account 0012345, whose check digits follow it.
        Assert.StartsWith("0012345", ArizonaScanNumber("12345"))
        Assert.Equal(ArizonaScanNumber("0012345"), ArizonaScanNumber("12345"))
    End Sub

    ''' <summary>Company "Acme" opened, for the reports of the payroll program, which read its settings.</summary>
    Private NotInheritable Class AcmeCompany
        Inherits AcmeCompanyTests
    End Class

    ''' <summary>An S record of Michigan's UIA 1017 file as MichiganUiReport writes it, with the given family flag.</summary>
    Private Shared Function MichiganSRecord(ByVal as_Family As String) As String
        Return "S" & "1234567" & "000" & "2009" & "2" & "123456789" & Space(7) & "DOE".PadRight(16) & "JOHN".PadRight(12) & "Q" & "0000150000" & as_Family
    End Function

    <Fact>
    Public Sub TheUiQuarterlyJournalShowsYesForAnEmployeeMarkedFamily()
        Dim ls_File As String = Path.GetTempFileName()
        File.WriteAllText(ls_File, MichiganSRecord("F") & vbCrLf & MichiganSRecord(" ") & vbCrLf)
        Using New AcmeCompany()
            Dim lo_Source As New XmlDocument()
            lo_Source.LoadXml("<R><Title>UIA 1017</Title><ReportPeriod><Display>2nd Quarter 2009</Display></ReportPeriod></R>")
            Dim lo_Report As New Reports.UiQuarterlyRecordBuilder()
            lo_Report.LoadDocument(lo_Source, ls_File)
            lo_Report.ParseFile(ls_File)
            File.Delete(ls_File)
            Dim lo_Data As XmlElement = CType(GetType(Reports.MagneticMediaJournalReport).GetField("_reportDataElement", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lo_Report), XmlElement)
            Assert.Equal(New String() {"YES", "NO"}, lo_Data.SelectNodes("*/Record/Family").Cast(Of XmlNode)().Select(Function(n) n.InnerText).ToArray())
        End Using
    End Sub

    ''' <summary>The lines of the labels that a mag-media label report's private builder (with its arguments) puts in its document.</summary>
    Private Shared Function LabelLines(ByVal ao_Labels As Object, ByVal as_Build As String, ByVal ParamArray aa_Args() As Object) As String()
        ao_Labels.GetType().GetMethod(as_Build, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ao_Labels, aa_Args)
        Dim lo_Doc As XmlDocument = CType(GetType(Reports.ReportPrinterBase).GetField("Document", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ao_Labels), XmlDocument)
        Return lo_Doc.SelectNodes("//Label/Line[last()]").Cast(Of XmlNode)().Select(Function(n) n.InnerText).ToArray()
    End Function

    <Fact>
    Public Sub IndividualMagMediaLabelsEachReadVolumeOneOfOne()
        Using New AcmeCompany()
            ' The label option is left at Individual, with two labels, for Pennsylvania and Arizona.
            Reports.ReportPrinterBase.WriteDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.PA_UIMagMedia, "MM Label Individual Count", "2")
            Reports.ReportPrinterBase.WriteDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.AZ_Mag_Media_Label, "MM Label Individual Count", "2")
            Dim lo_Data As New XmlDocument()
            lo_Data.LoadXml("<Report><Identifier>" & CInt(RenbeTix.Support.cEnum.RpIdentifier.PA_UIMagMedia) & "</Identifier>" &
                "<ReportPeriod><DateEnd>6/30/2009</DateEnd></ReportPeriod><Company><Name>Acme</Name></Company></Report>")
            Assert.Equal(New String() {"Vol. 1 of 1", "Vol. 1 of 1"}, LabelLines(New Reports.PennsylvaniaMagMediaLabel(), "Pennsylvania_MagMedia", lo_Data))

            Dim ls_File As String = Path.GetTempFileName()
            File.WriteAllText(ls_File, "RS" & vbCrLf)
            lo_Data.LoadXml("<Report><Identifier>" & CInt(RenbeTix.Support.cEnum.RpIdentifier.AZ_Mag_Media_Label) & "</Identifier>" &
                "<ReportPeriod><Quarter>2</Quarter><Year>2009</Year></ReportPeriod><Company><Name>Acme</Name><StateAccountUI>1234567</StateAccountUI></Company>" &
                "<Contact><Name>Ann Lee</Name><Telephone>555-0100</Telephone></Contact></Report>")
            Assert.Equal(New String() {"Records:  1   Vol 1 of 1", "Records:  1   Vol 1 of 1"}, LabelLines(New Reports.ArizonaLabelReport(), "MakePdf", lo_Data, ls_File))
            File.Delete(ls_File)
        End Using
    End Sub

End Class
