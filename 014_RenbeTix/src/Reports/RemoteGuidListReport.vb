' Builds a report that lists the active companies with the remote GUID stored in each company's
' settings, and marks any GUID that more than one company shares. BuildReportData works in three
' passes over one in-memory list of RemoteGuidEntry: it reads company rows over the Pg connection,
' opens each company in turn to read its GUID, then compares every GUID with every other. After
' that it reopens the company that was open at the start and writes the rows into numbered Page
' elements under ReportData. Run builds the data only when CanChangeLayout is set from the
' Developer permission; otherwise it resets the report, and in both cases it shows the display
' window.
Namespace Reports
'
'   Subclass to handle remote GUID file for Collections
'
Friend Class RemoteGuidListReport
    Inherits ReportPrinterBase
    '
    '   Report constants
    '
    Private Shared ReportName As String = "Remote GUID List"
    Private Shared UserPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.Developer
    ''' <summary>
    ''' The same string serves as the help topic in the constructor and is returned by
    ''' GetCoListName.
    ''' </summary>
    Private Shared FileNameWildcard As String = "RpOT_CoList"
    '
    '   Company list entry
    '
    Friend Class RemoteGuidEntry
        ''' <summary>
        ''' One entry per company row; the GUID and duplicate passes fill in Guid and DuplicateMark
        ''' after the list is built.
        ''' </summary>
        Friend CompanyName As String
        Friend CompanyId As Integer
        Friend Status As RenbeTix.Support.cEnum.Status
        ''' <summary>
        ''' Stays empty when the company could not be opened with csOK or csNotFound.
        ''' </summary>
        Friend Guid As String
        Friend DuplicateMark As String
    End Class
    '
    '   Class Constructor
    '
    Friend Sub New()
        '
        '   Define object level variables
        '
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RpRemoteGuidList
        ReportTitle = ReportName
        ' This flag decides in Run whether report data is built at all.
        CanChangeLayout = AppState.Session.Permissions.Checked(UserPermission)
        IsPageNumbered = False
        HelpTopic = FileNameWildcard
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
    Public Shared Function GetCoListName() As String
        Return FileNameWildcard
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
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim rc As RenbeTix.Support.cEnum.OpenCoResults
        ' This list is filled from the query, then updated in place by the GUID and duplicate
        ' passes, then written out.
        Dim Companies As New List(Of RemoteGuidEntry)
        Dim FirstAddup As Boolean
        Dim IdCompanyWork As Integer
        ' Vertical position on the current page, reset to Layout.StartPosition whenever a new Page
        ' element starts.
        Dim UsedHeight As Single
        Dim Page As Integer
        '
        '   Data rows
        '
        Dim RowElem As System.Xml.XmlElement
        Dim NodeElem As System.Xml.XmlElement
        Dim PageElem As System.Xml.XmlElement = Nothing
        Dim ParentElem As System.Xml.XmlElement
        '
        '   Turn On Hourglass
        '
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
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
        '   Switch to connection Pg
        '
        AppState.Session.Pg.Connection.Open()
        '
        '   Load the Company data
        '
        cmd = New System.Data.OleDb.OleDbCommand
        cmd.Connection = AppState.Session.Pg.Connection
        ' Only rows with Status 1 or 3 are listed, ordered first by Status and then by
        ' ListPosition; this sets the row order of the report.
        cmd.CommandText = "SELECT Id, Name, Status FROM aCompany WHERE Status = 1 OR Status = 3 ORDER BY Status, ListPosition"
        dr = cmd.ExecuteReader
        '
        '   Add a new company record
        '
        Page = 0
        FirstAddup = True
        ' The GUID pass replaces AppState.Company with each listed company in turn, so this Id is
        ' saved to reopen the working company afterwards.
        IdCompanyWork = AppState.Company.Id
        Do While dr.Read
            Dim col As New RemoteGuidEntry
            col.CompanyName = CStr(dr.Item("Name"))
            col.CompanyId = CInt(dr.Item("Id"))
            col.Status = CType(CInt(dr.Item("Status")), RenbeTix.Support.cEnum.Status)
            col.Guid = ""
            col.DuplicateMark = ""
            Companies.Add(col)
        Loop
        dr.Close()
        ' The Pg connection is closed before any company is opened.
        AppState.Session.Pg.Connection.Close()
        '
        '   Extract the GUID
        '
        For Each file As RemoteGuidEntry In Companies
            rc = RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.REM_RpRemoteGuidList, file.CompanyId, "")
            ' Only csNotFound or csOK results read a setting. Any other result leaves Guid as the
            ' empty string it was given.
            If rc = RenbeTix.Support.cEnum.OpenCoResults.csNotFound Or rc = RenbeTix.Support.cEnum.OpenCoResults.csOK Then
                '
                '   Extract GUID File
                '
                file.Guid = AppState.Company.GetSetting("Identification", "Remote GUID", "Not Found")
                ' Each company is closed before the next one is opened.
                AppState.Company.Close(True)
                '
                '   Clear the current user's company link
                '
                If Not IsNothing(RenbeTix.cVALSANEX.CurrentUser) Then
                    ' After each close, the current user's company link is set to 0 when a user
                    ' exists.
                    RenbeTix.cVALSANEX.CurrentUser.IdCompany = 0
                End If
            End If
        Next
        '
        '   Look for duplicates
        '
        For Each file1 As RemoteGuidEntry In Companies
            ' Each entry is also compared with itself, so Matches is at least 1 and only a count
            ' above 1 means a real duplicate. For GUIDs A, B, A, the first and third entries count
            ' 2 and are marked. Two entries left with an empty GUID, or both given the "Not Found"
            ' default, are also counted as matches of each other.
            Dim Matches As Integer = 0
            For Each file2 As RemoteGuidEntry In Companies
                If file1.Guid = file2.Guid Then
                    Matches += 1
                End If
            Next
            If Matches > 1 Then
                file1.DuplicateMark = "<< Duplicate"
            End If
        Next
        '
        '   Reopen the working company
        '
        RenbeTix.clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.CompanyBrowser, IdCompanyWork, "")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        '
        '   Add data to the Xml file
        '
        For Each file As RemoteGuidEntry In Companies
            ' A new Page element starts on the first row and again after each page break.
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
                UsedHeight = Layout.StartPosition
            End If
            '
            '   DATA
            '
            RowElem = Document.CreateElement("Item")
            '
            '   Company name
            '
            NodeElem = Document.CreateElement("Name")
            NodeElem.InnerText = file.CompanyName
            RowElem.AppendChild(NodeElem)
            '
            '   Company Id
            '
            NodeElem = Document.CreateElement("Id")
            NodeElem.InnerText = CStr(file.CompanyId)
            RowElem.AppendChild(NodeElem)
            '
            '   Status
            '
            NodeElem = Document.CreateElement("Status")
            NodeElem.InnerText = RenbeTix.Support.cGen.StatusAsString(file.Status)
            RowElem.AppendChild(NodeElem)
            '
            '   GUID
            '
            NodeElem = Document.CreateElement("GUID")
            NodeElem.InnerText = file.Guid
            RowElem.AppendChild(NodeElem)
            '
            '   Duplicate
            '
            NodeElem = Document.CreateElement("Duplicate")
            NodeElem.InnerText = file.DuplicateMark
            RowElem.AppendChild(NodeElem)
            '
            '   Add the Company data to the Page
            '
            PageElem.AppendChild(RowElem)
            '
            '   Check if new Page is required
            '
            UsedHeight += CType(Layout.BodyHeight * (3), Single)
            ' Each row takes three body heights. With StartPosition 100, BodyHeight 20 and
            ' UsableHeight 400, the rows end at 160, 220, 280 and 340, and 340 is over 330, so the
            ' page closes after four rows.
            If UsedHeight > (Layout.UsableHeight - 70) Then
                ParentElem.AppendChild(PageElem)
                FirstAddup = True
            End If
        Next
        '
        '   Take care of a residual entry which did not fill the bottom of the page
        '
        If Not FirstAddup Then
            ' Appends the last page when it was not already closed by the height check.
            ParentElem.AppendChild(PageElem)
        End If
        ' Closes the Pg connection only if it is still open.
        If AppState.Session.Pg.Connection.State = ConnectionState.Open Then
            AppState.Session.Pg.Connection.Close()
        End If
        Document.DocumentElement.AppendChild(ParentElem)
        '
        '   Save total number of pages
        '
        LastPage2 = Page
        ' With no companies Page stays 0, and the page count is raised to 1.
        If LastPage2 = 0 Then LastPage2 = 1
        '
        '   Turn Off Hourglass
        '
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
End Namespace
