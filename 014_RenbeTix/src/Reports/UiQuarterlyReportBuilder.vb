' Reads a fixed-width quarterly wage file and shows it as a paged XML report. Every line is
' treated as one employee record, with no check of a record-type character. WriteReport loads the
' document, runs ProcessFile, then attaches the report data element to the root before showing the
' window. ProcessFile keeps a running position in Layout units to decide when StartPage3 opens a
' new page. AppendRecord then places each record in the current page element.
Imports System.Xml

Namespace Reports
Friend Class UiQuarterlyReportBuilder : Inherits MagneticMediaJournalReport

    Private _totalLines As Integer = 0 'number of total lines
    Private _isFirstRecord As Boolean = True

    Friend Sub New()
    End Sub

    Friend Sub WriteReport(ByVal document As System.Xml.XmlDocument, ByVal fileName As String)
        LoadDocument(document, fileName)

        '-----------------------------------------------
        ProcessFile(fileName)

        '-----------------------------------------------
        Document.DocumentElement.AppendChild(_reportDataElement)
        Me.ShowDisplayWindow(True)

    End Sub

    Friend Sub ProcessFile(ByVal fileName As String)
        Dim height As Integer
        Dim pageNumber As Integer = 1 'start at 1 so is current page
        Dim linesWritten As Integer = 0 'which lines have be written to the report already
        Dim reader As System.IO.StreamReader = Nothing
        Dim line As String
        Dim record As System.Xml.XmlElement = Nothing
        Dim position As Single = Layout.StartPosition

        ' Any exception inside, such as from a line shorter than 220 characters, is caught and
        ' dropped. The loop stops, records appended so far stay in the report, and LastPage2 is
        ' still set.
        Try
            reader = New System.IO.StreamReader(fileName)
            While reader.Peek >= 0
                line = reader.ReadLine()

                record = BuildEmployeeRecord(line)
                ' Every record counts as 7 body lines, added before the break test.
                position += Layout.BodyHeight * 7 'height of individual record section
                height = 0

                Dim extraHeight As Integer
                ' On page 1 the break comes only when this record itself would pass BreakPosition.
                ' Later pages also demand room for 7 more body lines. With BodyHeight 10 and
                ' BreakPosition 700, position 680 stays on page 1 but breaks on page 2 (680 + 70 >
                ' 700).
                If pageNumber = 1 Then
                    extraHeight = 0
                Else
                    extraHeight = 7
                End If

                If position + (Layout.BodyHeight * extraHeight) > Layout.BreakPosition Then
                    pageNumber += 1
                    position = Layout.StartPosition + Layout.BodyHeight * 7
                    Me.StartPage3(pageNumber)
                End If

                AppendRecord(record)
            End While
        Catch ex As Exception
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        LastPage2 = pageNumber
    End Sub

    ''' <summary>
    ''' XmlNode.AppendChild moves an already attached page element instead of copying it, so
    ''' re-appending it per record keeps a single copy.
    ''' </summary>
    Private Sub AppendRecord(ByVal inner As System.Xml.XmlElement)
        _currentPageElement.AppendChild(inner)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

    Private Function BuildEmployeeRecord(ByVal line As String) As System.Xml.XmlElement
        Dim result As System.Xml.XmlElement
        Dim text As String
        Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")

        field.InnerText = "S"
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("SSN")
        field.SetAttribute("Label", "SSAN:")
        field.InnerText = line.Substring(1, 9).TrimEnd
        record.AppendChild(field)
        '-----------------------------------------------
        text = line.Substring(10, 20).Trim
        If line.Substring(30, 12).Trim <> "" Then
            text += " " & line.Substring(30, 12).Trim & " " & line.Substring(42, 1).Trim
        Else
            text += " " & line.Substring(42, 1).Trim
        End If
        field = Document.CreateElement("EmployeeName")
        field.SetAttribute("Label", "Employee Name:")
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("StateCode")
        field.SetAttribute("Label", "State Code:")
        field.InnerText = line.Substring(43, 2).TrimEnd
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TotWages")
        field.SetAttribute("Label", "Quarterly Wages:")
        ' Implied decimal with 12 whole digits and 2 cents; leading zeros are trimmed, but an
        ' amount under a dollar keeps one, so an all-zero amount prints "0.00".
        text = line.Substring(49, 12) & "." & line.Substring(61, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("UINumber")
        field.SetAttribute("Label", "Employer No.:")
        field.InnerText = line.Substring(146, 15).TrimEnd
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("QtrYr")
        field.SetAttribute("Label", "Quarter/Year:")
        ' Two characters, a slash and four characters, all taken untrimmed.
        field.InnerText = line.Substring(214, 2) & "/" & line.Substring(216, 4)
        record.AppendChild(field)
        '-----------------------------------------------

        result = record
        Return result
    End Function

End Class
End Namespace
