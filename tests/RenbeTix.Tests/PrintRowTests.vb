Imports System.Drawing
Imports System.Xml
Imports RenbeTix.Print
Imports Xunit

' 009/010 RenbeTixPrint: the list layout draws the values a report writes as attributes, as the
' import log (014 ImportLogReport) writes each line: <Line col0="..." col1="..."/>, and the
' headings a report writes beside its pages, as the Retirement Plan Summary writes its DataHeading.
Public Class PrintRowTests

    ''' <summary>Page 1 of a report whose ReportData holds as_Data, drawn by a layout on a white 850 x 1100 bitmap.</summary>
    Private Shared Function DrawPage(ByVal as_Data As String, ByVal ao_Print As Action(Of cPrBase.PrArgsType)) As Bitmap
        Dim lo_Doc As New XmlDocument()
        lo_Doc.LoadXml("<Report><Permission>True</Permission>" &
            "<Layout><PaperSize>Letter</PaperSize><PageWidth>850</PageWidth><PageHeight>1100</PageHeight>" &
            "<LeftMargin>25</LeftMargin><RightMargin>25</RightMargin><TopMargin>25</TopMargin><BottomMargin>25</BottomMargin>" &
            "<FontName_Title>Arial</FontName_Title><FontSize_Title>12</FontSize_Title><FontStyle_Title>1</FontStyle_Title>" &
            "<FontName_Heading>Arial</FontName_Heading><FontSize_Heading>10</FontSize_Heading><FontStyle_Heading>1</FontStyle_Heading>" &
            "<FontName_Body>Arial</FontName_Body><FontSize_Body>9</FontSize_Body><FontStyle_Body>0</FontStyle_Body>" &
            "<DateFormat>MM/dd/yyyy</DateFormat><TitleStyle>0</TitleStyle><IncludePageNumber>False</IncludePageNumber>" &
            "<IncludeDateStamp>False</IncludeDateStamp></Layout><Title>Import Log</Title>" &
            "<Company><Name>Acme</Name></Company><ReportData>" & as_Data & "</ReportData></Report>")
        Dim lo_Bitmap As New Bitmap(850, 1100)
        Using lo_Graphics As Graphics = Graphics.FromImage(lo_Bitmap)
            lo_Graphics.Clear(Color.White)
            Dim lu_Args As New cPrBase.PrArgsType
            lu_Args.Graphics = lo_Graphics
            lu_Args.RpXML = lo_Doc.DocumentElement
            lu_Args.Page = 1
            lu_Args.IsDisplayed = True
            ao_Print(lu_Args)
        End Using
        Return lo_Bitmap
    End Function

    Private Shared Function DrawImportLog(ByVal as_Verbiage As String) As Bitmap
        Return DrawPage("<Page Number=""1""><Line col0=""Record No: 1"" col1=""" & as_Verbiage & """/></Page>",
            Sub(lu_Args) Call New cPlMC_ImLog(lu_Args).Print())
    End Function

    Private Shared Function DrawRetirement(ByVal as_Heading As String) As Bitmap
        Return DrawPage("<DataHeading><Item Line=""0"" Column=""0"">" & as_Heading & "</Item></DataHeading>" &
            "<Page Number=""1""><Row Label=""Lee, Ann""><Item Line=""0"" Column=""0"">800.00</Item></Row></Page>",
            Sub(lu_Args) Call New cPrTX_Retirement(lu_Args).Print())
    End Function

    ''' <summary>A Combined report row whose gross (column 1) is as_Gross and whose unnamed column 5 holds as_Other.</summary>
    Private Shared Function DrawCombined(ByVal as_Gross As String, ByVal as_Other As String) As Bitmap
        Dim ls_Item As String = "<Item Column=""{0}"" Line=""0""><D>0.00</D><M>0.00</M><Q>{1}</Q><Y>{1}</Y></Item>"
        Return DrawPage("<Heading><Item Column=""0"">Name</Item><Item Column=""1"">Tot Inc</Item><Item Column=""4"">Med-E</Item><Item Column=""5""></Item></Heading>" &
            "<Page Number=""1""><Row Label1=""Lee, Ann"" Label2=""234-56-7890""><Item Column=""0"" Line=""0"" />" &
            String.Format(ls_Item, 1, as_Gross) & String.Format(ls_Item, 4, "1174.50") & String.Format(ls_Item, 5, as_Other) & "</Row></Page>",
            Sub(lu_Args) Call New cPrCM_Combined(lu_Args).Print())
    End Function

    ''' <summary>A Tax Status page (as TaxStatusReport writes it) of a row and a second row titled as_Title, with the same figures.</summary>
    Private Shared Function DrawTaxStatus(ByVal as_Title As String) As Bitmap
        Dim ls_Item As String = "<Item Type=""Data""><Title>{0}</Title><Liability Quarter=""1"">455.40</Liability><Liability Quarter=""2"">683.10</Liability>" &
            "<Liability Quarter=""3"">0.00</Liability><Liability Quarter=""4"">0.00</Liability><LiabilityTotal>1138.50</LiabilityTotal><Deposit Quarter=""1"">0.00</Deposit>" &
            "<Deposit Quarter=""2"">0.00</Deposit><Deposit Quarter=""3"">0.00</Deposit><Deposit Quarter=""4"">0.00</Deposit><DepositTotal>0.00</DepositTotal><Balance>1138.50</Balance></Item>"
        Return DrawPage("<Heading>Tax</Heading><Page Number=""1"">" & String.Format(ls_Item, "Social Security - Employee") & String.Format(ls_Item, as_Title) & "</Page>",
            Sub(lu_Args) Call New cPrTX_Status(lu_Args).Print())
    End Function

    ''' <summary>The two pages differ right of ai_FromX.</summary>
    Private Shared Function Differs(ByVal ao_A As Bitmap, ByVal ao_B As Bitmap, Optional ByVal ai_FromX As Integer = 0) As Boolean
        For x As Integer = ai_FromX To 849
            For y As Integer = 0 To 1099
                If ao_A.GetPixel(x, y).ToArgb() <> ao_B.GetPixel(x, y).ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub ImportLogLineDrawsItsAttributeCells()
        ' Two logs that differ only in the line's col1 attribute: the pages differ where it is drawn.
        Using lo_A As Bitmap = DrawImportLog("Employee added"),
              lo_B As Bitmap = DrawImportLog("Employee skipped: no SSAN")
            Assert.True(Differs(lo_A, lo_B))
        End Using
    End Sub

    <Fact>
    Public Sub RetirementSummaryDrawsItsDataHeading()
        ' Two summaries that differ only in the DataHeading's column title: the pages differ where it is drawn.
        Using lo_A As Bitmap = DrawRetirement("Income"), lo_B As Bitmap = DrawRetirement("Cntrib")
            Assert.True(Differs(lo_A, lo_B))
        End Using
    End Sub

    <Fact>
    Public Sub CombinedPrintsWideAmountsAndItsUnnamedColumn()
        ' A last digit of 81000.00 and a value of the column with no name change the page: both are drawn.
        Using lo_A As Bitmap = DrawCombined("81000.00", "0.00"), lo_B As Bitmap = DrawCombined("81000.01", "0.00"), lo_C As Bitmap = DrawCombined("81000.00", "1.00")
            Assert.True(Differs(lo_A, lo_B))
            Assert.True(Differs(lo_A, lo_C))
        End Using
    End Sub

    <Fact>
    Public Sub TaxStatusFiguresStandInTheirColumns()
        ' Two rows whose titles differ in length: the second row's figures, right of the titles, stand where
        ' they stand under a short title, in the columns all rows share.
        Using lo_A As Bitmap = DrawTaxStatus("FUTA Tax"), lo_B As Bitmap = DrawTaxStatus("StateWithholding")
            Assert.False(Differs(lo_A, lo_B, 200))
        End Using
    End Sub

End Class
