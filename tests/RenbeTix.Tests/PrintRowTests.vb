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

    Private Shared Function Differs(ByVal ao_A As Bitmap, ByVal ao_B As Bitmap) As Boolean
        For x As Integer = 0 To 849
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

End Class
