' Builds paged report XML from a fixed-width text file. Each line carries an employer number at
' columns 24–33, followed by 739-character blocks of up to 14 employee slots.
' GenerateEmployerReport loads the report document, then ReadEmployerRecords walks the file line
' by line. It emits an employer header record whenever the employer number changes and hands each
' line to ParseEmployeeLine for its employees. Every record passes through AddRecord, which
' charges its line count against the shared _currentPosition, starts a new page when the break
' position would be passed, and then calls AppendRecord.
Imports System.Xml
Imports System.IO

Namespace Reports
Friend Class EmployerListReport
    Inherits MagneticMediaJournalReport

    Private _pageNumber As Integer = 1
    Private _isFirstPage As Boolean = True

    ''' <summary>
    ''' Measured in Layout units, so each record advances it by BodyHeight times its line count.
    ''' ReadEmployerRecords sets it back to StartPosition before reading.
    ''' </summary>
    Private _currentPosition As Single = MyBase.Layout.StartPosition

    Friend Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Records are created through Document and attached to the page and report elements, so
    ''' loading comes first. The report data is attached to the root only after every record is in
    ''' it, just before the window opens.
    ''' </summary>
    Friend Sub GenerateEmployerReport(ByVal reportDocument As XmlDocument, ByVal fileName As String)
        Me.LoadDocument(reportDocument, fileName)

        Me.ReadEmployerRecords(fileName)

        Document.DocumentElement.AppendChild(Me._reportDataElement)
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Any exception, such as a line too short for the Substring calls, ends the read with the
    ''' records added so far kept. LastPage2 is still set afterwards.
    ''' </summary>
    Friend Sub ReadEmployerRecords(ByVal fileName As String)
        Dim RecordType As Integer
        Dim StreamObj As StreamReader = Nothing
        Dim DataLine As String, EmployerNumber As String
        Dim xeChild As XmlElement = Nothing
        EmployerNumber = ""

        _currentPosition = MyBase.Layout.StartPosition

        Try
            StreamObj = New StreamReader(fileName)
            While StreamObj.Peek() >= 0
                DataLine = StreamObj.ReadLine

                RecordType = 0
                ' EmployerNumber starts shorter than the 10-character field, so the first line
                ' always opens a header. Later lines open one only when the untrimmed number
                ' differs from the previous line's.
                If EmployerNumber <> DataLine.Substring(24, 10) Then
                    EmployerNumber = DataLine.Substring(24, 10)
                    xeChild = Me.CreateEmployerRecord(DataLine)
                    RecordType = 1

                    AddRecord(xeChild, RecordType)
                End If

                Me.ParseEmployeeLine(DataLine, EmployerNumber)

            End While

        Catch ex As Exception
            'Error in processing the search file
        Finally
            If StreamObj IsNot Nothing Then StreamObj.Close()
        End Try

        LastPage2 = _pageNumber
    End Sub

    ''' <summary>
    ''' AppendChild on a node already in the tree moves it. Re-appending the page element after each
    ''' record therefore keeps one copy of it at the end of the report data.
    ''' </summary>
    Private Sub AppendRecord(ByVal recordElement As XmlElement)
        _currentPageElement.AppendChild(recordElement)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

    Private Function CreateEmployerRecord(ByVal dataLine As String) As XmlElement
        Dim RecordType As Integer

        Dim xeChild, xeRecord As XmlElement

        xeRecord = Document.CreateElement("Record")
        xeChild = Document.CreateElement("RecordType")
        xeChild.InnerText = ""
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("EmployerNumber")
        xeChild.SetAttribute("Label", "Employer Number:")
        xeChild.InnerText = dataLine.Substring(24, 10)
        xeRecord.AppendChild(xeChild)

        RecordType = 2
        Return xeRecord
    End Function

    ''' <summary>
    ''' Block i starts at i*739. Within it, slot h (0 to 13) starts at 46 + h*48 and holds a
    ''' 9-character SSN, a 26-character name at +9 and a 13-character wage field at +35. Blocks
    ''' after the first compare their trimmed employer number at block offset 24 with the last one
    ''' seen, and open a two-line header when it differs.
    ''' </summary>
    Private Sub ParseEmployeeLine(ByVal dataLine As String, ByVal employerNumber As String)
        Dim h As Integer = 0

        Dim rowCount As Integer
        Dim i As Integer
        Dim k As Integer
        Dim RecordType As Integer
        Dim TempString As String
        Dim TempEmpNum As String = employerNumber.Trim()
        Dim ln As Integer

        rowCount = 1
        ln = dataLine.Length
        ' The loop always runs at least once, so block 0 is read even when the line is shorter
        ' than 734 characters.
        If 734 > ln Then
            rowCount = 0
        Else
            ln = ln - 734
            ' "\" is integer division, so any remainder is dropped. For example, length 2212
            ' gives 1478 \ 739 = 2, so blocks 0 to 2 are read.
            rowCount = (ln \ 739)
        End If

        For i = 0 To rowCount
            If i > 0 Then
                If TempEmpNum <> dataLine.Substring(24 + (i * 739), 10).Trim() Then
                    TempEmpNum = dataLine.Substring(24 + (i * 739), 10).Trim()
                    Dim xeChild As XmlElement
                    Dim xeRecord As XmlElement

                    xeRecord = Document.CreateElement("Record")
                    xeChild = Document.CreateElement("RecordType")
                    xeChild.InnerText = ""
                    xeRecord.AppendChild(xeChild)

                    xeChild = Document.CreateElement("EmployerNumber")
                    xeChild.SetAttribute("Label", "Employer Number:")
                    xeChild.InnerText = TempEmpNum
                    xeRecord.AppendChild(xeChild)

                    RecordType = 2
                    Me.AddRecord(xeRecord, RecordType)
                End If

            End If

            For h = 0 To 13
                If (dataLine.Substring(46 + (i * 739) + (h * 48), 9).Trim() <> "") Then
                    Dim xeChild As XmlElement
                    Dim xeRecord As XmlElement
                    xeRecord = Document.CreateElement("Record")
                    xeChild = Document.CreateElement("RecordType")
                    xeChild.InnerText = ""
                    xeRecord.AppendChild(xeChild)
                    xeChild = Document.CreateElement("SSN")
                    xeChild.SetAttribute("Label", "SSN:")
                    xeChild.InnerText = dataLine.Substring(46 + (i * 739) + (h * 48), 9)
                    xeRecord.AppendChild(xeChild)
                    xeChild = Document.CreateElement("EmployeeName")
                    xeChild.SetAttribute("Label", "Name:")
                    xeChild.InnerText = dataLine.Substring(55 + (i * 739) + (h * 48), 26).TrimEnd
                    xeRecord.AppendChild(xeChild)
                    xeChild = Document.CreateElement("TotWages")
                    xeChild.SetAttribute("Label", "Total Wages:")
                    TempString = dataLine.Substring(81 + (i * 739) + (h * 48), 13)
                    ' Cuts everything before the first character that is not 0. For example,
                    ' 0000001234.56 becomes 1234.56, while 0000000000.75 stops at the dot, giving
                    ' .75 and then 0.75. An all-zero field is left unchanged.
                    For k = 0 To TempString.Length - 1
                        If TempString.Substring(k, 1) <> "0" Then
                            TempString = TempString.Remove(0, k)
                            Exit For
                        End If
                    Next
                    If TempString.StartsWith(".") Then TempString = "0" & TempString
                    xeChild.InnerText = TempString
                    xeRecord.AppendChild(xeChild)
                    RecordType = 4
                    Me.AddRecord(xeRecord, RecordType)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Checks before moving, so a record that would pass BreakPosition is counted as the first item
    ''' on the new page. For example, with StartPosition 50, BodyHeight 10 and BreakPosition 700, a
    ''' four-line record at 670 gives 710. Page 2 therefore starts and the position becomes 90.
    ''' </summary>
    Private Sub AddRecord(ByVal recordElement As XmlElement, ByVal lineCount As Integer)
        If (_currentPosition + (MyBase.Layout.BodyHeight * lineCount) > MyBase.Layout.BreakPosition) Then
            _pageNumber += 1
            MyBase.StartPage3(_pageNumber)
            _currentPosition = MyBase.Layout.StartPosition + (MyBase.Layout.BodyHeight * lineCount)
        Else
            _currentPosition += (MyBase.Layout.BodyHeight * lineCount)
        End If
        AppendRecord(recordElement)
    End Sub

End Class
End Namespace
