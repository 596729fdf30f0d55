' Turns an RS32 text file into an XML report. WriteReport loads the document, then
' ReadRecordsFromFile reads the file line by line. Each line goes, by its leading prefix, to a
' builder that cuts fixed-width fields into a Record element, and AppendRecord gathers the records
' into _reportDataElement. That element is attached to the document root before the display window
' opens. Each record's row count advances a running vertical position that decides page breaks,
' and the final page number is stored in LastPage2.
Namespace Reports
Friend Class Rs32ReportBuilder : Inherits MagneticMediaJournalReport
    Private _rowTotal As Integer = 0
    Private _isFirstRecord As Boolean = True

    ''' <summary>
    ''' LoadDocument runs first because every builder creates its elements through Me.Document, and
    ''' _reportDataElement joins the root only after every line has been read.
    ''' </summary>
    Friend Sub WriteReport(ByVal document As Xml.XmlDocument, ByVal filePath As String)
        LoadDocument(document, filePath)
        ReadRecordsFromFile(filePath)
        Me.Document.DocumentElement.AppendChild(_reportDataElement)
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' A line too short for the fields its builder reads makes Substring throw. That ends reading
    ''' in the empty Catch, keeps the records read so far, and still sets LastPage2. An empty line
    ''' is passed over.
    ''' </summary>
    Friend Sub ReadRecordsFromFile(ByVal filePath As String)
        ' Rs32 Master Summary
        Dim rowCount As Integer
        Dim pageNumber As Integer = 1
        Dim recordIndex As Integer = 0
        Dim reader As IO.StreamReader = Nothing
        Dim line As String
        Dim record As Xml.XmlElement = Nothing
        ' Running vertical offset on the current page; each record adds BodyHeight times its row
        ' count, so an RA record adds twelve rows.
        Dim position As Single = Layout.StartPosition
        Try
            reader = New IO.StreamReader(filePath)
            While reader.Peek >= 0
                line = reader.ReadLine
                ' Prefixes are tested in this order and the first match wins; the RS32 types are
                ' compared on all eight characters.
                If line.StartsWith("RS32TEST", StringComparison.Ordinal) Then
                    record = BuildTestRecord(line) : rowCount = 1 : position += Layout.BodyHeight * rowCount
                ElseIf line.StartsWith("RA", StringComparison.Ordinal) Then
                    record = BuildAgentRecord(line) : rowCount = 12 : position += Layout.BodyHeight * rowCount
                ElseIf line.StartsWith("RE", StringComparison.Ordinal) Then
                    record = BuildRecipientRecord(line) : rowCount = 6 : position += Layout.BodyHeight * rowCount
                ElseIf line.StartsWith("RS32WAGE", StringComparison.Ordinal) Then
                    record = BuildWageRecord(line) : rowCount = 4 : position += Layout.BodyHeight * rowCount
                ElseIf line.StartsWith("RS32SUMM", StringComparison.Ordinal) Then
                    record = BuildSummaryRecord(line) : rowCount = 3 : position += Layout.BodyHeight * rowCount
                ElseIf line.StartsWith("RF", StringComparison.Ordinal) Then
                    record = BuildRFRecord(line) : rowCount = 2 : position += Layout.BodyHeight * rowCount
                End If
                ' A break comes 50 units before BreakPosition. Position then restarts at
                ' StartPosition plus the height of the record just built, because that record is
                ' appended after StartPage3 runs. Example: an RA record resets it to StartPosition
                ' + 12 × BodyHeight.
                If position > Layout.BreakPosition - 50 Then pageNumber += 1 : position = Layout.StartPosition + Layout.BodyHeight * rowCount : Me.StartPage3(pageNumber) ' Make a new page if the next determined row
                rowCount = 0 ' Always reset the row count
                If record IsNot Nothing Then AppendRecord(record)
            End While
        Catch readError As Exception

        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        Me.LastPage2 = pageNumber
    End Sub

    ''' <summary>
    ''' A page element already under _reportDataElement is moved to the end by XmlNode.AppendChild,
    ''' not copied, so each page element appears there once.
    ''' </summary>
    Private Sub AppendRecord(ByVal record As Xml.XmlElement)
        Me._currentPageElement.AppendChild(record)
        Me._reportDataElement.AppendChild(Me._currentPageElement)
    End Sub

    ''' <summary>
    ''' The line's content is never read, so every RS32TEST line gives the same element.
    ''' </summary>
    Private Function BuildTestRecord(ByVal line As String) As Xml.XmlElement
        Dim record As Xml.XmlElement = Document.CreateElement("Record")
        Dim field As Xml.XmlElement = Document.CreateElement("RecordType") : field.InnerText = "TEST" : record.AppendChild(field)
        field = Document.CreateElement("RSTestRecords") : field.SetAttribute("Label", "") : field.InnerText = "" : record.AppendChild(field)
        Dim rowCount As Integer = 2

        Return record
    End Function

    ''' <summary>
    ''' Needs at least 213 characters. The name comes from columns 18–32, 33–47 and 48–67, and a
    ''' blank middle part gives "First Last" with one space.
    ''' </summary>
    Private Function BuildWageRecord(ByVal line As String) As Xml.XmlElement
        Dim record As Xml.XmlElement = Document.CreateElement("Record")
        Dim field As Xml.XmlElement = Document.CreateElement("RecordType") : field.InnerText = "RS" : record.AppendChild(field)
        ' Create Employee Name
        Dim value As String = line.Substring(18, 15).Trim
        If line.Substring(33, 15).Trim <> "" Then value = value & " " & line.Substring(33, 15).Trim & " " & line.Substring(48, 20).Trim _
        Else value = value & " " & line.Substring(48, 20).Trim
        field = Document.CreateElement("EmployeeName") : field.SetAttribute("Label", "Employee Name:") : field.InnerText = value : record.AppendChild(field)
        ' Pare SSAN
        field = Document.CreateElement("SSN") : field.SetAttribute("Label", "SSAN:") : field.InnerText = line.Substring(9, 9).Trim : record.AppendChild(field)
        ' Create Totwage
        field = Document.CreateElement("TotWages") : field.SetAttribute("Label", "Total Wages:")
        ' Nine dollar digits and two cent digits are joined by a point, then leading zeros are
        ' cut: "000012345" and "67" give "12345.67". All zeros leave ".00", which becomes "0.00".
        value = line.Substring(202, 9) & "." & line.Substring(211, 2)
        For i As Integer = 0 To value.Length - 1
            If value.Substring(i, 1) <> "0" Then value = value.Remove(0, i) : Exit For
        Next
        If value.StartsWith(".") Then value = "0" & value
        field.InnerText = value : record.AppendChild(field)
        Dim rowCount As Integer = 4

        Return record
    End Function

    ''' <summary>
    ''' Needs at least 59 characters. Both fields are named RSRecords and differ only by Label.
    ''' </summary>
    Private Function BuildSummaryRecord(ByVal line As String) As Xml.XmlElement
        Dim record As Xml.XmlElement = Document.CreateElement("Record")
        Dim field As Xml.XmlElement = Document.CreateElement("RecordType") : field.InnerText = "SUMM" : record.AppendChild(field)
        ' Create RS Record Count
        field = Document.CreateElement("RSRecords") : field.SetAttribute("Label", "Total RS Records:")
        Dim value As String = line.Substring(37, 7).Trim
        ' "0000123" becomes "123"; an all-zero count meets no other character and stays "0000000".
        For i As Integer = 0 To value.Length - 1
            If value.Substring(i, 1) <> "0" Then value = value.Remove(0, i) : Exit For
        Next
        field.InnerText = value : record.AppendChild(field)
        ' Create Total Wages
        field = Document.CreateElement("RSRecords") : field.SetAttribute("Label", "Total Wages:")
        value = line.Substring(45, 12) & "." & line.Substring(57, 2)
        For i As Integer = 0 To value.Length - 1
            If value.Substring(i, 1) <> "0" Then value = value.Remove(0, i) : Exit For
        Next
        If value.StartsWith(".") Then value = "0" & value
        field.InnerText = value : record.AppendChild(field)
        Dim rowCount As Integer = 3

        Return record
    End Function
End Class
End Namespace
