' Builds the company list report from the database and can export it as a delimited text file.
' BuildListXml reads three column switches (file, status and id), queries active and memo-only
' companies, and splits them into Page elements by tracking a running vertical position against
' the layout's usable height. CreateReportFile is raised from the file button and reads the
' switches and items back out of that same XML document, so the list must be built before a file
' is created. RunReport and PrintReport use the layout permission to decide whether to rebuild the
' XML or reset the report.
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class CompanyListReport
    Inherits ReportItemBase
#Region " Controls "
    Private Shared sQ As String = "Company List"
    Private Shared sR As UserPermission = UserPermission.Reports_Office_CompanyList
    Private Shared sS As String = "RpOT_CoList"
#End Region

#Region " Code "

    ''' <summary>
    ''' Sets the same identifier, title, permission and help topic as the other reports here, and
    ''' also marks HasData2 true.
    ''' </summary>
    Friend Sub New()
        Identifier2 = RpIdentifier.OT_CoList
        ReportTitle = sQ
        CanChangeLayout = AppState.Session.Permissions.Checked(sR)
        HasData2 = True
        HelpTopic = sS
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub
    Public Shared Function GetTitle() As String
        Return sQ
    End Function
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(sR)
    End Function
    Public Shared Function GetReportName() As String
        Return sS
    End Function
    ''' <summary>
    ''' Without layout permission the report is reset instead of rebuilt. The display window opens
    ''' in both cases.
    ''' </summary>
    Friend Sub RunReport()
        If Not Me.CanChangeLayout Then
            ResetReport()
        Else
            BuildListXml()
        End If
        ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' When pIn_AsPreview is True the report is saved, otherwise it is printed. With permission,
    ''' the dates are set to now and the given printer is applied first.
    ''' </summary>
    Friend Overloads Sub PrintReport(ByVal pIn_PrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal pIn_AsPreview As Boolean)
        If Not Me.CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(Now, Now, "2009", pIn_PrinterSettings)
            BuildListXml()
        End If
        If pIn_AsPreview Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub
    Friend Sub BuildListXml()
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()
        Dim PageNumber As Int32
        Dim xmlReportData As XmlElement = Document.CreateElement("ReportData")

        'Selection
        Dim includeFile As Boolean = CBool(AppState.Program.GetSetting("Reports:OT_CoList", "Include File", "1"))
        Dim IncludeFileSW As Boolean = CBool(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.OT_CoList, "Include File", CStr(includeFile)))
        Dim xmlIncludeFile As XmlElement = Document.CreateElement("IncludeFile")
        xmlIncludeFile.InnerText = CStr(IncludeFileSW)
        xmlReportData.AppendChild(xmlIncludeFile)

        includeFile = CBool(AppState.Program.GetSetting("Reports:OT_CoList", "Include Status", "0"))
        Dim IncludeStatusSW As Boolean = CBool(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.OT_CoList, "Include Status", CStr(includeFile)))
        xmlIncludeFile = Document.CreateElement("IncludeStatus")
        xmlIncludeFile.InnerText = CStr(IncludeStatusSW)
        xmlReportData.AppendChild(xmlIncludeFile)

        includeFile = CBool(AppState.Program.GetSetting("Reports:OT_CoList", "Include Id", "0"))
        Dim IncludeIdentifyerSW As Boolean = CBool(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.OT_CoList, "Include Id", CStr(includeFile)))
        xmlIncludeFile = Document.CreateElement("IncludeId")
        xmlIncludeFile.InnerText = CStr(IncludeIdentifyerSW)
        xmlReportData.AppendChild(xmlIncludeFile)

        ' The session's shared connection is opened here and closed in the Finally block. Open
        ' throws if the connection is already open, so it must be closed on entry.
        AppState.Session.Pg.Connection.Open()
        Dim objCmd As New OleDb.OleDbCommand
        objCmd.Connection = AppState.Session.Pg.Connection
        ' CStr writes the enum values into the SQL as their numbers. Ordering by Status then
        ' ListPosition groups each status together and keeps the saved list order within it.
        objCmd.CommandText = "SELECT * " & _
                "FROM aCompany " & _
                "WHERE Status = " & CStr(Status.Active) & " OR Status = " & CStr(Status.MemoOnly) & " " & _
                "ORDER BY Status, ListPosition"
        Dim objRdr As OleDb.OleDbDataReader = objCmd.ExecuteReader

        PageNumber = 0
        ' ItemOnPage is true when the next row must start a new page, so the first row always
        ' opens page 1 and resets Y to the layout's start position.
        Dim ItemOnPage As Boolean = True
        Dim xmlPage As XmlElement = Nothing
        Dim Y As Single
        Try
            Do While objRdr.Read
                If ItemOnPage Then
                    PageNumber += 1
                    xmlPage = Document.CreateElement("Page")
                    xmlPage.SetAttribute("Number", CStr(PageNumber))
                    ItemOnPage = False
                    Y = Layout.StartPosition
                End If

                Dim xmlItem As XmlElement = Document.CreateElement("Item")
                ' Inside an Item the elements come in the order Id, Name, Status, File, and each
                ' optional one is present only when its switch is on.
                If IncludeIdentifyerSW Then
                    xmlIncludeFile = Document.CreateElement("Id")
                    xmlIncludeFile.InnerText = CStr(objRdr("Id"))
                    xmlItem.AppendChild(xmlIncludeFile)
                End If
                xmlIncludeFile = Document.CreateElement("Name")
                xmlIncludeFile.InnerText = CStr(objRdr("Name"))
                xmlItem.AppendChild(xmlIncludeFile)
                If IncludeStatusSW Then
                    xmlIncludeFile = Document.CreateElement("Status")
                    xmlIncludeFile.InnerText = cGen.StatusAsString(CType(objRdr("Status"), Status))
                    xmlItem.AppendChild(xmlIncludeFile)
                End If
                If IncludeFileSW Then
                    xmlIncludeFile = Document.CreateElement("File")
                    xmlIncludeFile.InnerText = CStr(objRdr("FileSpec"))
                    xmlItem.AppendChild(xmlIncludeFile)
                End If
                xmlPage.AppendChild(xmlItem)

                ' Each item takes one body height, or three body heights when any optional column
                ' is shown.
                Y = Y + Layout.BodyHeight
                If IncludeFileSW Or IncludeStatusSW Or IncludeIdentifyerSW Then Y = Y + (Layout.BodyHeight * 2)

                ' Page break example: with StartPosition 100, BodyHeight 20 and UsableHeight 1000,
                ' plain items pass 930 after 42 rows, and items with extra columns pass it after
                ' 14 rows (100 + 14 × 60 = 940).
                If Y > Layout.UsableHeight - 70 Then
                    xmlReportData.AppendChild(xmlPage)
                    ItemOnPage = True
                End If
            Loop
        Finally
            ' Runs even if reading fails, so the reader and the shared connection are released.
            objRdr.Close()
            If AppState.Session.Pg.Connection.State = ConnectionState.Open Then AppState.Session.Pg.Connection.Close()
        End Try
        ' Appends a last page that never filled up. With no rows, no page exists and LastPage2
        ' ends as 0.
        If Not ItemOnPage Then xmlReportData.AppendChild(xmlPage)

        Document.DocumentElement.AppendChild(xmlReportData)
        LastPage2 = PageNumber
    End Sub
    ''' <summary>
    ''' Works only from the XML already in Document, reading the Include flags back from ReportData
    ''' rather than from the settings.
    ''' </summary>
    Friend Sub CreateReportFile() Handles bf_File.ClickCreateFile
        Dim IncludeFile As Boolean = CBool(Document.SelectSingleNode("//ReportData/IncludeFile").InnerText)
        Dim IncludeStatus As Boolean = CBool(Document.SelectSingleNode("//ReportData/IncludeStatus").InnerText)
        Dim IncludeId As Boolean = CBool(Document.SelectSingleNode("//ReportData/IncludeId").InnerText)

        Dim RpFile As New cRpFile(Identifier2)
        Dim objStream As System.IO.StreamWriter = Nothing
        Dim Delimiter As String
        Dim Quotes As String
        ' When quoting is on, each field, including the heading names, is wrapped in double
        ' quotes.
        If RpFile.OptionQuotes Then
            Quotes = CStr(ChrW(34))
        Else
            Quotes = ""
        End If
        Select Case RpFile.Delimiter
            Case RpDelimiter.Tab : Delimiter = vbTab
            Case RpDelimiter.Comma : Delimiter = ","
            Case RpDelimiter.Semicolon : Delimiter = ";"
            Case RpDelimiter.Space : Delimiter = " "
            ' An unknown delimiter leaves the fields run together with nothing between them.
            Case Else : Delimiter = ""
        End Select

        Try
            objStream = New System.IO.StreamWriter(RpFile.FileSpec)
            'Heading
            If RpFile.OptionHeading Then
                ' The heading and each row write Name first, then Id, Status and File as switched
                ' on, which differs from the element order inside each Item.
                objStream.Write(Quotes)
                objStream.Write("Name")
                objStream.Write(Quotes)
                If IncludeId Then
                    objStream.Write(Delimiter)
                    objStream.Write(Quotes)
                    objStream.Write("Id")
                    objStream.Write(Quotes)
                End If
                If IncludeStatus Then
                    objStream.Write(Delimiter)
                    objStream.Write(Quotes)
                    objStream.Write("Status")
                    objStream.Write(Quotes)
                End If
                If IncludeFile Then
                    objStream.Write(Delimiter)
                    objStream.Write(Quotes)
                    objStream.Write("File")
                    objStream.Write(Quotes)
                End If
                objStream.WriteLine("")
            End If
            'Body
            Dim node As XmlNode
            ' Items from every page are written in document order, one line each.
            For Each node In Document.SelectNodes("//ReportData/Page/Item")
                objStream.Write(Quotes)
                objStream.Write(node.SelectSingleNode("Name").InnerText)
                objStream.Write(Quotes)
                If IncludeId Then
                    objStream.Write(Delimiter)
                    objStream.Write(Quotes)
                    objStream.Write(node.SelectSingleNode("Id").InnerText)
                    objStream.Write(Quotes)
                End If
                If IncludeStatus Then
                    objStream.Write(Delimiter)
                    objStream.Write(Quotes)
                    objStream.Write(node.SelectSingleNode("Status").InnerText)
                    objStream.Write(Quotes)
                End If
                If IncludeFile Then
                    objStream.Write(Delimiter)
                    objStream.Write(Quotes)
                    objStream.Write(node.SelectSingleNode("File").InnerText)
                    objStream.Write(Quotes)
                End If
                objStream.WriteLine("")
            Next
            objStream.Close()
            ' The success message appears only after every row is written and the stream is
            ' closed.
            System.Windows.Forms.MessageBox.Show("The file has been created successfully", "Report File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Catch DNFex As System.IO.DirectoryNotFoundException
            System.Windows.Forms.MessageBox.Show("Could not open the file", "Invalid Path", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Catch UAother As System.UnauthorizedAccessException
            System.Windows.Forms.MessageBox.Show("Access to the file was denied", "Access Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        Finally
            ' Closes the stream on the error paths. Closing it again after a successful Close has
            ' no effect.
            If objStream IsNot Nothing Then objStream.Close()
        End Try

    End Sub
#End Region

End Class
End Namespace
