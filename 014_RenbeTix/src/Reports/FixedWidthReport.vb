' Turns a fixed-width text file into paged report XML. Lines beginning with N hold employer totals
' and lines beginning with Y hold one employee's wages. ReadFixedWidthRecords builds each line's
' record with CreateEmployerRecord or CreateEmployeeRecord and tracks the vertical position in a
' local counter. It starts a new page when the break position is near, and AppendRecord then
' attaches the record to the current page element. GenerateFixedWidthReport loads the document,
' reads the file, attaches the report data to the root and shows the window, in that order.
Option Explicit On

Imports System.Xml
Imports System.IO

Namespace Reports
Friend Class FixedWidthReport
    Inherits MagneticMediaJournalReport

    Private _recordCount As Integer = 0
    Private _isFirstPage As Boolean = True

    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Sub GenerateFixedWidthReport(ByVal reportDocument As XmlDocument, ByVal fileName As String)
        LoadDocument(reportDocument, fileName)
        ReadFixedWidthRecords(fileName)

        Document.DocumentElement.AppendChild(_reportDataElement)
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' The page number and position are locals, so every call starts from page 1 at StartPosition,
    ''' whatever earlier calls did.
    ''' </summary>
    Friend Sub ReadFixedWidthRecords(ByVal fileName As String)
        Dim RecordType As Integer
        Dim PageNumber As Integer = 1
        Dim LineCount As Integer = 0

        Dim StreamObj As StreamReader = Nothing
        Dim DataLine As String
        Dim FunctionReturn As XmlElement = Nothing

        Dim iCount As Single
        iCount = MyBase.Layout.StartPosition

        Try
            StreamObj = New StreamReader(fileName)
            While StreamObj.Peek() >= 0
                DataLine = StreamObj.ReadLine()
                ' An empty line matches neither record type and is passed over.
                If DataLine.StartsWith("N", StringComparison.Ordinal) Then
                    ' StartsWith with an ordinal comparison is case-sensitive, so a line starting
                    ' with a lowercase n or y is skipped like any other.
                    FunctionReturn = Me.CreateEmployerRecord(DataLine)
                    RecordType = 8
                    iCount = iCount + (MyBase.Layout.BodyHeight * (RecordType))
                ElseIf DataLine.StartsWith("Y", StringComparison.Ordinal) Then
                    FunctionReturn = Me.CreateEmployeeRecord(DataLine)
                    RecordType = 4
                    iCount = iCount + (MyBase.Layout.BodyHeight * (RecordType))
                Else
                    Continue While
                End If

                ' This check runs after the position has already been advanced for the current
                ' record, and it keeps 4 more lines of headroom. On a break, the record just read
                ' goes on the new page, and the position restarts at StartPosition plus that
                ' record's lines.
                If iCount + (MyBase.Layout.BodyHeight * 4) > MyBase.Layout.BreakPosition Then
                    ' For example, with StartPosition 50, BodyHeight 10 and BreakPosition 700, an
                    ' N line read at 620 has already moved the count to 700. Adding the 40 of
                    ' headroom gives 740, so page 2 starts and the count becomes 50 + 80 = 130.
                    PageNumber += 1
                    iCount = MyBase.Layout.StartPosition + (MyBase.Layout.BodyHeight * (RecordType))
                    MyBase.StartPage3(PageNumber)
                End If
                RecordType = 0

                AppendRecord(FunctionReturn)
            End While

        Finally
            If StreamObj IsNot Nothing Then StreamObj.Close()
        End Try

        ' Runs only once reading has finished without an error, which is passed on to the caller.
        LastPage2 = PageNumber
    End Sub

    ''' <summary>
    ''' Expects an N line of at least 71 characters. The account is at columns 1–8, and three
    ''' 5-character monthly employee counts sit at 14, 19 and 24. Amounts are stored without a point
    ''' as 9 digits plus 2 cents digits at 29, 40 and 51, and as 7 plus 2 at 62. Each amount is
    ''' rebuilt with a dot before its cents and has its leading zeros stripped.
    ''' </summary>
    Private Function CreateEmployerRecord(ByVal dataLine As String) As XmlElement
        Dim RecordType As Integer
        Dim TempString As String
        Dim xeChild, xeRecord As XmlElement

        xeRecord = Document.CreateElement("Record")
        xeChild = Document.CreateElement("RecordType")
        xeChild.InnerText = "N"
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("Account")
        xeChild.SetAttribute("Label", "Account #:")
        xeChild.InnerText = dataLine.Substring(1, 8)
        xeRecord.AppendChild(xeChild)

        ' All three monthly counts share the element name TotalEmployee and differ only in their
        ' Label attribute and their order.
        xeChild = Document.CreateElement("TotalEmployee")
        xeChild.SetAttribute("Label", "Month 1 Employees:")
        TempString = dataLine.Substring(14, 5).TrimEnd

        ' Removes every character before the first one that is not 0, so 00012 becomes 12, as does
        ' 012 after TrimEnd. An all-zero count is never cut and stays 00000.
        For i As Integer = 0 To TempString.Length - 1
            If TempString.Substring(i, 1) <> "0" Then
                TempString = TempString.Remove(0, i)
                Exit For
            End If
        Next


        ' Money fields under a dollar reduce to "." and the cents (".00" when all zero), which
        ' then get a leading "0", as in "0.00".
        If TempString.StartsWith(".") Then TempString = "0" & TempString
        xeChild.InnerText = TempString

        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("TotalEmployee")
        xeChild.SetAttribute("Label", "Month 2 Employees:")
        TempString = dataLine.Substring(19, 5).TrimEnd
        For i As Integer = 0 To TempString.Length - 1
            If TempString.Substring(i, 1) <> "0" Then
                TempString = TempString.Remove(0, i)
                Exit For
            End If
        Next
        If TempString.StartsWith(".") Then TempString = "0" & TempString
        xeChild.InnerText = TempString
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("TotalEmployee")
        xeChild.SetAttribute("Label", "Month 3 Employees:")
        TempString = dataLine.Substring(24, 5).TrimEnd
        For i As Integer = 0 To TempString.Length - 1
            If TempString.Substring(i, 1) <> "0" Then
                TempString = TempString.Remove(0, i)
                Exit For
            End If
        Next
        If TempString.StartsWith(".") Then TempString = "0" & TempString
        xeChild.InnerText = TempString
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("TotWages")
        xeChild.SetAttribute("Label", "Total Wages:")
        ' Rebuilds the decimal point: 000012345 and 67 give 000012345.67, which the stripping
        ' turns into 12345.67.
        TempString = dataLine.Substring(29, 9) & "." & dataLine.Substring(38, 2)
        For i As Integer = 0 To TempString.Length - 1
            If TempString.Substring(i, 1) <> "0" Then
                TempString = TempString.Remove(0, i)
                Exit For
            End If
        Next
        If TempString.StartsWith(".") Then TempString = "0" & TempString
        xeChild.InnerText = TempString
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("NonTaxable")
        xeChild.SetAttribute("Label", "Non Taxable Wages:")
        TempString = dataLine.Substring(40, 9) & "." & dataLine.Substring(49, 2)
        For i As Integer = 0 To TempString.Length - 1
            If TempString.Substring(i, 1) <> "0" Then
                TempString = TempString.Remove(0, i)
                Exit For
            End If
        Next
        If TempString.StartsWith(".") Then TempString = "0" & TempString
        xeChild.InnerText = TempString
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("TaxableWages")
        xeChild.SetAttribute("Label", "Taxable Wages:")
        TempString = dataLine.Substring(51, 9) & "." & dataLine.Substring(60, 2)
        For i As Integer = 0 To TempString.Length - 1
            If TempString.Substring(i, 1) <> "0" Then
                TempString = TempString.Remove(0, i)
                Exit For
            End If
        Next
        If TempString.StartsWith(".") Then TempString = "0" & TempString
        xeChild.InnerText = TempString
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("Remittance")
        xeChild.SetAttribute("Label", "Remittance:")
        TempString = dataLine.Substring(62, 7) & "." & dataLine.Substring(69, 2)
        For i As Integer = 0 To TempString.Length - 1
            If TempString.Substring(i, 1) <> "0" Then
                TempString = TempString.Remove(0, i)
                Exit For
            End If
        Next
        If TempString.StartsWith(".") Then TempString = "0" & TempString
        xeChild.InnerText = TempString
        xeRecord.AppendChild(xeChild)

        RecordType = 8
        Return xeRecord
    End Function

    ''' <summary>
    ''' Expects a Y line of at least 46 characters. The SSN is at columns 1–9 and the last name is
    ''' 12 characters at 23. Two single-character name fields sit at 35 and 36, and wages are 7
    ''' digits plus 2 cents digits at 37.
    ''' </summary>
    Private Function CreateEmployeeRecord(ByVal dataLine As String) As XmlElement
        Dim RecordType As Integer, i As Integer
        Dim TempString As String
        Dim xeChild, xeRecord As XmlElement

        xeRecord = Document.CreateElement("Record")
        xeChild = Document.CreateElement("RecordType")
        xeChild.InnerText = "Y"
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("EmployeeName")
        xeChild.SetAttribute("Label", "Employee Name:")
        ' The last name is followed by a comma and then the two single characters separated by a
        ' space, so LASTNAME, A and B give LASTNAME, A B. Blank single characters still leave the
        ' comma and spaces.
        TempString = dataLine.Substring(23, 12).Trim & ", " & dataLine.Substring(35, 1).Trim & " " & dataLine.Substring(36, 1).Trim
        xeChild.InnerText = TempString
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("SSN")
        xeChild.SetAttribute("Label", "SSAN:")
        ' Only trailing blanks are removed, so leading zeros in the SSN are kept, unlike in the
        ' amount fields.
        TempString = dataLine.Substring(1, 9).TrimEnd
        xeChild.InnerText = TempString
        xeRecord.AppendChild(xeChild)

        xeChild = Document.CreateElement("TotWages")
        xeChild.SetAttribute("Label", "Total Wages:")
        ' Stripped like the employer amounts, so 0012345 and 00 give 12345.00.
        TempString = dataLine.Substring(37, 7) & "." & dataLine.Substring(44, 2)

        For i = 0 To TempString.Length - 1
            If TempString.Substring(i, 1) <> "0" Then
                TempString = TempString.Remove(0, i)
                Exit For
            End If
        Next

        If TempString.StartsWith(".") Then TempString = "0" & TempString
        xeChild.InnerText = TempString
        xeRecord.AppendChild(xeChild)

        RecordType = 4
        Return xeRecord
    End Function

    ''' <summary>
    ''' AppendChild first removes a node from its current place, so re-appending the page element
    ''' after each record moves it rather than duplicating it.
    ''' </summary>
    Private Sub AppendRecord(ByVal recordElement As XmlElement)
        _currentPageElement.AppendChild(recordElement)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

End Class
End Namespace
