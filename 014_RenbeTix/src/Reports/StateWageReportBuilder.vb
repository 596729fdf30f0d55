' Builds an XML report from a state wage text file by sending each line, by its two-letter prefix,
' to a builder that cuts fixed-width fields into a Record element. AppendRecord gathers the
' records into _reportDataElement, which WriteReport attaches to the document root after reading
' and before the display window opens. A running vertical position, advanced by each record's row
' count, drives page breaks, and the last page number reached goes to LastPage2.
Namespace Reports
Friend Class StateWageReportBuilder : Inherits MagneticMediaJournalReport
    Private _rowTotal As Integer = 0
    Private _isFirstRecord As Boolean = True

    ''' <summary>
    ''' LoadDocument runs before reading because every builder creates elements through Me.Document.
    ''' </summary>
    Friend Sub WriteReport(ByVal document As Xml.XmlDocument, ByVal filePath As String)
        LoadDocument(document, filePath)
        ReadRecordsFromFile(filePath)
        Me.Document.DocumentElement.AppendChild(_reportDataElement)
        Me.ShowDisplayWindow(True)
    End Sub

    Friend Sub ReadRecordsFromFile(ByVal filePath As String)
        Dim rowCount As Integer
        Dim pageNumber As Integer = 1
        Dim recordIndex As Integer = 0
        Dim reader As IO.StreamReader = Nothing
        Dim line As String
        Dim record As Xml.XmlElement = Nothing
        Dim position As Single = Layout.StartPosition
        Try
            reader = New IO.StreamReader(filePath)
            ' A line under two characters matches no record type and is passed over.
            While reader.Peek >= 0
                line = reader.ReadLine
                ' Any line beginning with RS goes to BuildStateWageRecord, whatever follows the
                ' prefix.
                If line.StartsWith("RA", StringComparison.Ordinal) Then
                    record = BuildAgentRecord(line) : rowCount = 12 : position += Layout.BodyHeight * rowCount
                ElseIf line.StartsWith("RE", StringComparison.Ordinal) Then
                    record = BuildRecipientRecord(line) : rowCount = 6 : position += Layout.BodyHeight * rowCount
                ElseIf line.StartsWith("RS", StringComparison.Ordinal) Then
                    record = BuildStateWageRecord(line) : rowCount = 6 : position += Layout.BodyHeight * rowCount
                ElseIf line.StartsWith("RU", StringComparison.Ordinal) Then
                    record = BuildTotalRecord(line) : rowCount = 2 : position += Layout.BodyHeight * rowCount
                ElseIf line.StartsWith("RF", StringComparison.Ordinal) Then
                    record = BuildFinalRecord(line) : rowCount = 2 : position += Layout.BodyHeight * rowCount
                End If
                ' The test reserves room for a six-row record beyond the current position, so a
                ' page closes before it would overflow. After a break, position restarts at
                ' StartPosition plus the height of the record just built, because that record is
                ' appended after StartPage3 runs.
                If position + (Layout.BodyHeight * 6) > Layout.BreakPosition Then pageNumber += 1 : position = Layout.StartPosition + Layout.BodyHeight * rowCount : Me.StartPage3(pageNumber) ' Make a new page if the next determined row
                rowCount = 0 ' Always reset the row count
                If record IsNot Nothing Then AppendRecord(record)
            End While
        Catch readError As Exception

        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        ' Set after the Finally block, so it holds the page reached even when a short line stops
        ' reading through the empty Catch.
        Me.LastPage2 = pageNumber

    End Sub

    ''' <summary>
    ''' XmlNode.AppendChild moves a page element that is already under _reportDataElement to the end
    ''' instead of copying it, so each page element appears there once.
    ''' </summary>
    Private Sub AppendRecord(ByVal record As Xml.XmlElement)
        Me._currentPageElement.AppendChild(record)
        Me._reportDataElement.AppendChild(Me._currentPageElement)
    End Sub

    ''' <summary>
    ''' Needs at least 297 characters, through the state tax cents. The SSN keeps leading spaces
    ''' because only TrimEnd is applied.
    ''' </summary>
    Private Function BuildStateWageRecord(ByVal line As String) As Xml.XmlElement
        Dim record As Xml.XmlElement = Document.CreateElement("Record")
        Dim field As Xml.XmlElement = Document.CreateElement("RecordType") : field.InnerText = "RS" : record.AppendChild(field)
        ' Create Employee Name
        Dim value As String = line.Substring(18, 15).Trim
        If line.Substring(33, 15).Trim <> "" Then value = value & " " & line.Substring(33, 15).Trim & " " & line.Substring(48, 20).Trim _
        Else value = value & " " & line.Substring(48, 20).Trim
        field = Document.CreateElement("EmployeeName") : field.SetAttribute("Label", "Employee Name:") : field.InnerText = value : record.AppendChild(field)
        ' Pare SSAN
        field = Document.CreateElement("SSN") : field.SetAttribute("Label", "SSAN:") : value = line.Substring(9, 9).TrimEnd : field.InnerText = value : record.AppendChild(field)
        ' Create Totwage
        field = Document.CreateElement("TotWages") : field.SetAttribute("Label", "Total Wages:")
        ' Dollar digits at 202–210 and cents at 211–212, with leading zeros cut: "000012345" and
        ' "67" give "12345.67", and all zeros give "0.00".
        value = line.Substring(202, 9) & "." & line.Substring(211, 2)
        For i As Integer = 0 To value.Length - 1
            If value.Substring(i, 1) <> "0" Then value = value.Remove(0, i) : Exit For
        Next
        If value.StartsWith(".") Then value = "0" & value
        field.InnerText = value : record.AppendChild(field)
        ' Create State Wages
        field = Document.CreateElement("StateWages") : field.SetAttribute("Label", "State Wages:")
        ' State wages come from 275–285 and state tax from 286–296, each formatted the same way.
        value = line.Substring(275, 9) & "." & line.Substring(284, 2)
        For i As Integer = 0 To value.Length - 1
            If value.Substring(i, 1) <> "0" Then value = value.Remove(0, i) : Exit For
        Next
        If value.StartsWith(".") Then value = "0" & value
        field.InnerText = value : record.AppendChild(field)
        ' Create State Tax
        field = Document.CreateElement("StateTax") : field.SetAttribute("Label", "State Tax:")
        value = line.Substring(286, 9) & "." & line.Substring(295, 2)
        For i As Integer = 0 To value.Length - 1
            If value.Substring(i, 1) <> "0" Then value = value.Remove(0, i) : Exit For
        Next
        If value.StartsWith(".") Then value = "0" & value
        field.InnerText = value : record.AppendChild(field)
        Dim rowCount As Integer = 6

        Return record
    End Function

    ''' <summary>
    ''' Reads the seven-digit count at columns 2–8 and drops up to six leading zeros, one per pass,
    ''' so at least the last digit stays: "0000123" gives "123", and "0000000" gives "0".
    ''' </summary>
    Private Function BuildTotalRecord(ByVal line As String) As Xml.XmlElement
        ' Format the Total_RS_Count wage
        Dim index As Integer
        Dim rowCount As Integer
        Dim record As Xml.XmlElement, field As Xml.XmlElement
        Dim value As String = ""
        record = Document.CreateElement("Record")
        field = Document.CreateElement("RecordType") : field.InnerText = "RU" : record.AppendChild(field)
        value = line.Substring(2, 7)
        For index = 0 To 5
            If line.Substring(2 + index, 1) = "0" Then
                value = line.Substring(2 + index + 1, 7 - (index + 1))
            Else
                Exit For
            End If
        Next
        field = Document.CreateElement("RWTotal") : field.SetAttribute("Label", "Total RS Records:") : field.InnerText = value : record.AppendChild(field)
        rowCount = 2

        Return record
    End Function

    ''' <summary>
    ''' Only the RecordType is filled; the line's content is not read.
    ''' </summary>
    Private Function BuildFinalRecord(ByVal line As String) As Xml.XmlElement
        Dim record As Xml.XmlElement = Document.CreateElement("Record")
        Dim field As Xml.XmlElement = Document.CreateElement("RecordType") : field.InnerText = "RF" : record.AppendChild(field)
        Dim rowCount As Integer = 2

        Return record
    End Function
End Class
End Namespace
