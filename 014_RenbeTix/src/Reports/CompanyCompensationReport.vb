Namespace Reports
'
'   Subclass to Company Form 1099 Compensation List
'
Friend Class CompanyCompensationReport
    Inherits ReportPrinterBase
    '
    '   Report constants
    '
    Private Shared ReportName As String = "Company Form 1099 Compensation List"
    ''' <summary>
    ''' This report needs the Developer permission.
    ''' </summary>
    Private Shared UserPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.Developer
    '
    '   Class Constructor
    '
    Public Sub New()
        '
        '   Define object level variables
        '
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RpCompany1099Compensation
        ReportTitle = ReportName
        CanChangeLayout = AppState.Session.Permissions.Checked(UserPermission)
        IsPageNumbered = False
        '
        '   Set up the report parameters
        '
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub
    '
    '   Constants access
    '
    Public Shared Function GetTitle() As String
        Return ReportName
    End Function
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(UserPermission)
    End Function
    '
    '   Main process routine
    '
    Friend Sub Run()
        '
        '   Compile the selected data
        '
        If CanChangeLayout Then
            BuildReportData()
        Else
            ResetReport()
        End If
        '
        '   Display report
        '
        ShowDisplayWindow(True)
    End Sub
    '
    '   Compile data and create XML file.
    '   No Date Selection
    '   No User Interface
    '
    Friend Sub BuildReportData()
        '
        '   Compile parameters
        '
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim Companies As ArrayList
        Dim Counter As Integer
        Dim Page As Integer
        Dim Cmp As RenbeTix.ComparisonRecord
        '
        '   Data rows
        '
        Dim RowElem As System.Xml.XmlElement
        Dim PageElem As System.Xml.XmlElement = Nothing
        Dim ParentElem As System.Xml.XmlElement
        ' Only the Ids are collected first, and the reader is closed before each record is loaded
        ' by Id in the loop below.
        Companies = New ArrayList
        Counter = 0
        '
        '   Prepare to use the new XML report
        '
        Me.BuildReportXml()
        Me.WriteLayoutXml()
        Me.AddCompanyElement(False, False)
        Me.AddReportPeriod()
        '
        '   Create Report Data
        '
        ParentElem = Document.CreateElement("ReportData")
        '
        '   Load the Company data ids into an collection
        '
        Companies.Clear()
        AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aCoCmp ORDER BY ListPosition"
        dr = AppState.Session.Co.Cmd.ExecuteReader
        Do While dr.Read
            Companies.Add(dr.Item("Id"))
        Loop
        dr.Close()
        '
        '   Add a new record
        '
        Dim FirstAddup As Boolean
        Dim StartPosition As Single
        Dim Convert As String
        ' When aCoCmp has no rows, no Page element is added and Page stays 0.
        Page = 0
        FirstAddup = True
        Do While Counter <= (Companies.Count - 1)
            If FirstAddup Then
                '
                '   Page Header
                '
                Page += 1
                PageElem = Document.CreateElement("Page")
                PageElem.SetAttribute("Number", CStr(Page))
                FirstAddup = False
                '
                '   Set the start position
                '
                StartPosition = Layout.StartPosition
            End If
            '
            '   DATA
            '
            Cmp = New RenbeTix.ComparisonRecord(CInt(Companies.Item(Counter)))
            ' The title is the element text; every other field is an attribute.
            RowElem = Document.CreateElement("Compensation")
            RowElem.SetAttribute("Id", CStr(Cmp.Id))
            RowElem.InnerText = Cmp.Title
            RowElem.SetAttribute("Abbreviation", Cmp.Abbreviation)
            RowElem.SetAttribute("Status", RenbeTix.Support.cGen.StatusAsString(Cmp.Status))
            RowElem.SetAttribute("Anchor", CStr(CInt(Cmp.Anchor)))
            ' The rate shows two to six decimals. For example, 0.075 gives 0.075 and 5 gives 5.00.
            RowElem.SetAttribute("Rate", Format(Cmp.Rate, "0.00####"))
            RowElem.SetAttribute("Basis", Format(Cmp.Basis, "0.00"))
            RowElem.SetAttribute("Box", RenbeTix.Support.cGen.Form1099BoxAsString(Cmp.Box))
            Convert = RenbeTix.Support.cGen.CmpCalculationAsString(Cmp.Calculation)
            RowElem.SetAttribute("Calc", Convert)
            Select Case Cmp.FormType
                Case RenbeTix.Support.cEnum.Form1099Type.MISC
                    Convert = "MISC"
                Case RenbeTix.Support.cEnum.Form1099Type.INT
                    Convert = "INT"
                Case RenbeTix.Support.cEnum.Form1099Type.DIV
                    Convert = "DIV"
                Case RenbeTix.Support.cEnum.Form1099Type.RetirementDistributions
                    Convert = "R"
            End Select
            RowElem.SetAttribute("FormType", Convert)
            RowElem.SetAttribute("RecordType", CStr(CInt(Cmp.RecordType)))
            ' SAnchor is always written as 0.
            RowElem.SetAttribute("SAnchor", "0")
            RowElem.SetAttribute("ReportCode", CStr(Cmp.ReportCode))
            RowElem.SetAttribute("Flags", Cmp.Flags)
            '
            '   Add the Compensation data to the Page
            '
            PageElem.AppendChild(RowElem)
            '
            '   Check if new Page is required
            '
            StartPosition += Layout.BodyHeight * (8)
            ' Each record reserves eight body lines, and the page closes when the next record
            ' would pass BreakPosition. For example, start 100, body 10 and break 400 close the
            ' page after the third record (420 > 400).
            If (StartPosition + (Layout.BodyHeight * (8))) > Layout.BreakPosition Then
                ParentElem.AppendChild(PageElem)
                FirstAddup = True
            End If
            Counter += 1
        Loop
        '
        '   Take care of a residual entry which did not fill the bottom of the page
        '
        If Not FirstAddup Then
            ' A page that was not closed by the break test is still open and must be added.
            ParentElem.AppendChild(PageElem)
        End If
        Document.DocumentElement.AppendChild(ParentElem)
        '
        '   Save total number of pages
        '
        LastPage2 = Page
    End Sub
End Class
End Namespace
