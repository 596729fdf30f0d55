' Builds and shows a paginated batch processing report from a list of rows. RenderReport sets the
' period from the batch date in the company's date format. BuildReportData then turns the rows
' into XML under a ReportData element, and the display window is opened. The first row supplies
' the column headings, and every later row becomes a Line, grouped into numbered Page elements by
' measuring line heights against the layout's break position.
Imports System.Xml

Namespace Reports
    Friend Class BatchReport
        Inherits ReportPrinterBase

        ''' <summary>
        ''' The identifier chooses the help topic: Py_Batch_Processing uses PyBatch, and any other
        ''' value uses PaBatch.
        ''' </summary>
        Friend Sub New(ByVal identifier As RenbeTix.Support.cEnum.RpIdentifier)
            Identifier2 = identifier
            ReportTitle = "Batch Processing Report"
            CanChangeLayout = True
            IsPageNumbered = True
            If identifier = RenbeTix.Support.cEnum.RpIdentifier.Py_Batch_Processing Then
                HelpTopic = "PyBatch"
            Else
                HelpTopic = "PaBatch"
            End If
            Me.ApplyPrinterSettings(False, False, "**", 0)
        End Sub

        Public Sub RenderReport(ByVal batchDate As DateTime, ByVal rows As ArrayList)
            Period = Format(batchDate, AppState.Session2.CompanyFormats.DateFormat)
            Me.BuildReportData(rows)
            Me.ShowDisplayWindow(True)
        End Sub

        Private Sub BuildReportData(ByVal rows As ArrayList)
            Dim isHeading, isNewPage As Boolean
            Dim breakIndex, pageCount As Integer
            Dim item As BatchItemType
            Dim row As BatchRowType
            Dim itemElement, lineElement As XmlElement
            Dim groupElement As XmlElement = Nothing
            lineElement = Nothing
            BuildReportXml()
            WriteLayoutXml()
            Me.AddCompanyElement(False, False)
            AddReportPeriod()
            Dim dataElement As XmlElement = Document.CreateElement("ReportData")
            pageCount = 0
            isNewPage = True
            isHeading = True
            Dim lineTop As Single
            For Each row In rows
                If isHeading Then
                    groupElement = Document.CreateElement("Heading")
                    groupElement.SetAttribute("Count", CStr(row.DataAL.Count))
                    For Each item In row.DataAL
                        lineElement = Document.CreateElement("Column")
                        ' Heading text may hold two lines split by CRLF. "Gross" & vbCrLf & "Pay"
                        ' gives Head1 Gross and Head2 Pay, skipping the two break characters. A
                        ' break at position 0 does not count as a split, so the whole text goes to
                        ' Head1.
                        breakIndex = item.Text.IndexOf(vbCrLf)
                        If breakIndex > 0 Then
                            lineElement.SetAttribute("Head1", item.Text.Substring(0, breakIndex))
                            lineElement.SetAttribute("Head2", item.Text.Substring(breakIndex + 2))
                        Else
                            lineElement.SetAttribute("Head1", item.Text)
                            lineElement.SetAttribute("Head2", "")
                        End If
                        groupElement.AppendChild(lineElement)
                    Next
                    dataElement.AppendChild(groupElement)
                    isHeading = False
                Else
                    If isNewPage Then
                        pageCount += 1
                        groupElement = Document.CreateElement("Page")
                        groupElement.SetAttribute("Number", CStr(pageCount))
                        isNewPage = False
                        ' Each page starts three heading heights below the start position, and a
                        ' page is closed once the next line would pass BreakPosition. With
                        ' StartPosition 100, HeadingHeight 20, BodyHeight 20 and BreakPosition
                        ' 210, the first line leaves lineTop at 180 and 200 still fits. The second
                        ' line leaves it at 200, and 220 does not fit, so each page holds two
                        ' lines.
                        lineTop = Layout.StartPosition + Layout.HeadingHeight * 3
                    End If
                    lineElement = Document.CreateElement("Line")
                    lineElement.SetAttribute("Name", row.Name)
                    lineElement.SetAttribute("Net", row.Net)
                    For Each item In row.DataAL
                        itemElement = Document.CreateElement("Item")
                        itemElement.InnerText = item.Text
                        lineElement.AppendChild(itemElement)
                    Next
                    groupElement.AppendChild(lineElement)
                    lineTop += Layout.BodyHeight
                    If lineTop + Layout.BodyHeight > Layout.BreakPosition Then
                        dataElement.AppendChild(groupElement)
                        isNewPage = True
                    End If
                End If
            Next
            ' A page still open after the loop is appended here, since a page that was just closed
            ' has already been added. If only the heading row or no rows came in, no page is added
            ' and the count is forced to 1.
            If Not isNewPage Then
                dataElement.AppendChild(groupElement)
            End If
            If pageCount = 0 Then
                pageCount = 1
            End If
            LastPage2 = pageCount
            Document.DocumentElement.AppendChild(dataElement)
        End Sub

        ''' <summary>
        ''' One cell of a row; only Text is written to the XML here.
        ''' </summary>
        Friend Structure BatchItemType
            Public Index As Integer
            Public Text As String
        End Structure

        ''' <summary>
        ''' One row of the batch. DataAL holds BatchItemType values, one per column, and Name and
        ''' Net become attributes of the Line.
        ''' </summary>
        Friend Structure BatchRowType
            Public Index As Integer
            Public Name As String
            Public DataAL As ArrayList
            Public Net As String
        End Structure

    End Class
End Namespace
