' Builds the invoicing report as an XML document of pages and invoice rows for the inherited
' report machinery to display, print or save. The constructor sets CanChangeLayout from the
' session's invoicing permission, and both Generate and GenerateAndPrint test it. Without that
' permission the report is reset. With it, BuildInvoiceReport reads every invoice in date and
' number order, splits the rows into pages by an estimated vertical position and ends with a grand
' total.
Imports RenbeTix
Imports RenbeTix.Support
Imports System.Xml

Namespace Reports

Friend Class InvoicingReport
    Inherits ReportItemBase
    Private Shared mcName As String = "Invoicing Report"
    Private Shared mcPermission As cEnum.UserPermission = cEnum.UserPermission.Invoicing
    Private Shared mcRpName As String = "RpOT_Invoicing"

    Friend Sub New()
        Identifier2 = cEnum.RpIdentifier.Invoicing
        ReportTitle = mcName
        ' Permission is read once here, and the Generate methods test this flag rather than asking
        ' the session again.
        CanChangeLayout = AppState.Session.Permissions.Checked(mcPermission)
        HelpTopic = mcRpName
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    '
    '  Public Methods
    '
    Public Shared Function GetReportTitle() As String
        Return mcName
    End Function
    
    Public Shared Function HasInvoicingPermission() As Boolean
        Return AppState.Session.Permissions.Checked(mcPermission)
    End Function
    
    Public Shared Function GetReportKey() As String
        Return mcRpName
    End Function
    
    Friend Sub Generate()
        If Not CanChangeLayout Then
            ResetReport()
        Else
            BuildInvoiceReport()
        End If
        ShowDisplayWindow(True)
    End Sub
    
    ''' <summary>
    ''' With permission, start and end are both set to the current moment and the saved printer
    ''' settings are applied before building; JobPost then chooses saving over printing.
    ''' </summary>
    Friend Sub GenerateAndPrint(ByVal SavedPrinterSettings As Printing.PrinterSettings, ByVal JobPost As Boolean)
        If Not CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(Now, Now, "2009", SavedPrinterSettings)
            BuildInvoiceReport()
        End If
        If JobPost Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub
    
    ''' <summary>
    ''' Rebuilds Document from layout, company and period elements, then adds ReportData with Page
    ''' elements holding Item rows and the GrandTotal on the last page; LastPage2 ends as the page
    ''' count.
    ''' </summary>
    Friend Sub BuildInvoiceReport()
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim FirstOnPage As Boolean
        Dim GrandTotal As Decimal
        Dim intLinePageCounter As Integer
        Dim xeItem, xeReportData As XmlElement
        Dim xeNode, xeDetail As XmlElement
        Dim Note As String = ""
        Dim yPos As Single
        
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()
        xeReportData = Document.CreateElement("ReportData")
        Try
            AppState.Session.Co.Cmd.CommandText = "SELECT * FROM aIn ORDER BY InvoiceDate, InvoiceNumber"
            dr = AppState.Session.Co.Cmd.ExecuteReader
            intLinePageCounter = 0
            FirstOnPage = True
            Do While dr.Read
                ' A page opens only on the first row after a flush, so no empty page follows a
                ' full one.
                If FirstOnPage Then
                    intLinePageCounter += 1
                    xeNode = Document.CreateElement("Page")
                    xeNode.SetAttribute("Number", CStr(intLinePageCounter))
                    FirstOnPage = False
                    yPos = Layout.StartPosition + Layout.HeadingHeight
                End If
                xeDetail = Document.CreateElement("Item")
                'Invoice Number
                xeItem = Document.CreateElement("InvNum")
                xeItem.InnerText = CStr(dr.Item("InvoiceNumber")) & " " & CStr(dr.Item("Suffix"))
                xeDetail.AppendChild(xeItem)

                'Invoice Date
                xeItem = Document.CreateElement("InvDate")
                xeItem.InnerText = CStr(dr.Item("InvoiceDate"))
                xeDetail.AppendChild(xeItem)

                'Invoice Total
                xeItem = Document.CreateElement("Total")
                GrandTotal += CDec(dr.Item("Total"))
                xeItem.InnerText = CStr(dr.Item("Total"))
                xeDetail.AppendChild(xeItem)

                'Invoice Period
                xeItem = Document.CreateElement("Period")
                xeItem.InnerText = CStr(dr.Item("InvoicePeriod"))
                xeDetail.AppendChild(xeItem)

                'Note
                xeItem = Document.CreateElement("Note")
                ' ToString turns a database null note into an empty string, so such a row counts
                ' as one without a note.
                Note = dr.Item("ExternalNote").ToString()
                xeItem.InnerText = Note
                xeDetail.AppendChild(xeItem)
                
                xeNode.AppendChild(xeDetail)
                
                ' A row takes one body height, plus two more when it has a note. Example with
                ' StartPosition 100, HeadingHeight 40, BodyHeight 20 and UsableHeight 300: the
                ' limit is 230 and a page starts at 140. A plain row reaches 160, a noted row 220,
                ' and a plain row 240 closes the page after three rows.
                yPos += Layout.BodyHeight
                If Note <> "" Then
                    yPos += (Layout.BodyHeight * 2)
                End If
                
                If yPos > (Layout.UsableHeight - 70) Then
                    xeReportData.AppendChild(xeNode)
                    FirstOnPage = True
                End If
                
            Loop
            dr.Close()
            'Grand Total
            xeItem = Document.CreateElement("GrandTotal")
            ' With no rows no page was opened, so page 1 is opened for the grand total of 0.
            If xeNode Is Nothing Then
                intLinePageCounter = 1
                xeNode = Document.CreateElement("Page")
                xeNode.SetAttribute("Number", CStr(intLinePageCounter))
                FirstOnPage = False
            End If
            ' If the last row closed its page, xeNode is that page, already in ReportData, so the
            ' total is added to it and FirstOnPage keeps it from being added twice.
            xeItem.InnerText = CStr(GrandTotal)
            xeNode.AppendChild(xeItem)
            If Not FirstOnPage Then
                xeReportData.AppendChild(xeNode)
            End If
            
        Catch ex As Exception
            ' A row that can't be read is passed on, so no report is shown without it, the rows
            ' after it and the grand total.
            Throw
        Finally
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try
        Document.DocumentElement.AppendChild(xeReportData)
        ' One page is counted even when there were no invoices.
        LastPage2 = intLinePageCounter
    End Sub

End Class
End Namespace
