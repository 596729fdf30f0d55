' Turns each line of a fixed-width text file that starts with E or S into a Record element of
' labelled fields, and skips every other line. Each record moves a running vertical position down
' by a per-type number of Layout body heights. Crossing BreakPosition calls StartPage3 for a new
' page before the record is appended under _currentPageElement in _reportDataElement.
' GenerateDocument runs LoadDocument, then the read, then attaches the report data to the document
' root and shows the display window.
Namespace Reports
Class EmployerReportWriter
    Inherits MagneticMediaJournalReport
    Dim mGrandTotalRecord As Integer = 0
    Dim mRunAsNew As Boolean = True

    Friend Sub GenerateDocument(ByVal aDoc As System.Xml.XmlDocument, ByVal sFile As String)

        LoadDocument(aDoc, sFile)
        ReadEmployerRecordFile(sFile)
        Document.DocumentElement.AppendChild(_reportDataElement)

        Call ShowDisplayWindow(True)
    End Sub

    Friend Sub ReadEmployerRecordFile(ByVal sFile As String)
        Dim RecCtr As Integer

        Dim iPage As Integer = 1
        Dim lTotalLines As Integer = 0

        Dim objFile As System.IO.StreamReader = Nothing
        Dim strRecord As String
        Dim objRec As System.Xml.XmlElement = Nothing

        'PAGE BREAK INFO
        Dim curJobY As Single = Layout.StartPosition
        Try
            objFile = New System.IO.StreamReader(sFile)
            Do While objFile.Peek() >= 0
                strRecord = objFile.ReadLine()
                ' PadRight(1) turns an empty line into a single space so Substring(0, 1) can't
                ' throw. That space, like any first character other than E or S, goes to Case
                ' Else, and the line is skipped without moving curJobY.
                Select Case strRecord.PadRight(1).Substring(0, 1)
                    Case "E"
                        objRec = CreateRecord_E(strRecord)
                        RecCtr = 5
                        curJobY = curJobY + (Layout.BodyHeight * RecCtr)
                    Case "S"
                        objRec = CreateRecord_S(strRecord)
                        RecCtr = 6
                        curJobY = curJobY + (Layout.BodyHeight * RecCtr)
                    Case Else
                        Continue Do
                End Select

                'CHECK WHETHER NEW PAGE
                If curJobY > Layout.BreakPosition Then
                    iPage = iPage + 1
                    curJobY = Layout.StartPosition + (Layout.BodyHeight * RecCtr)
                    'FORCE NEW PAGE TO BE SHOWN
                    StartPage3(iPage)
                End If
                RecCtr = 0

                AddW7Record(objRec)
            Loop

        Finally
            ' The Nothing check covers a reader that failed to open. Any exception still reaches
            ' the caller, so LastPage2 is then never set.
            If objFile IsNot Nothing Then objFile.Close()
        End Try
        LastPage2 = iPage
    End Sub

    ''' <summary>
    ''' Offsets are zero-based, so Substring(16, 6) covers the noted span 16-21. A line shorter than
    ''' 73 characters makes Substring throw.
    ''' </summary>
    Private Function CreateRecord_E(ByVal lrec As String) As System.Xml.XmlElement
        Dim iPosition As Integer

        Dim objRec As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim objData As System.Xml.XmlElement = Document.CreateElement("RecordType")
        objData.InnerText = "E"
        objRec.AppendChild(objData)

        objData = Document.CreateElement("ReportPeriod")
        objData.SetAttribute("Label", "Report Period:") '1-4
        objData.InnerText = lrec.Substring(1, 4)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("FEIN")
        objData.SetAttribute("Label", "FEIN:") '5-13
        objData.InnerText = lrec.Substring(5, 9)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("UIAccount")
        objData.SetAttribute("Label", "Account No.:") '16-21
        objData.InnerText = lrec.Substring(16, 6)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("EmployerName")
        objData.SetAttribute("Label", "Employer Name:") '23-72
        objData.InnerText = lrec.Substring(23, 50)
        objRec.AppendChild(objData)

        iPosition = 5

        Return objRec
    End Function

    ''' <summary>
    ''' A line needs at least 140 characters or Substring throws. The name joins the characters at
    ''' 10 and 11 and the 24 characters from 12, separated by spaces and untrimmed.
    ''' </summary>
    Private Function CreateRecord_S(ByVal lrec As String) As System.Xml.XmlElement
        Dim iPosition As Integer
        Dim sTemp As String
        Dim PaddedWages As Integer

        Dim objRec As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim objData As System.Xml.XmlElement = Document.CreateElement("RecordType")
        objData.InnerText = "S"
        objRec.AppendChild(objData)

        objData = Document.CreateElement("SSN")
        objData.SetAttribute("Label", "SSAN:") '1-9
        sTemp = lrec.Substring(1, 9).TrimEnd
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("EmployeeName")
        objData.SetAttribute("Label", "Employee Name:")
        objData.InnerText = lrec.Substring(10, 1) _
        & " " & lrec.Substring(11, 1) _
        & " " & lrec.Substring(12, 24)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("StateCode")
        objData.SetAttribute("Label", "State Code:") '123-124
        objData.InnerText = lrec.Substring(123, 2)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("ReportPeriod")
        objData.SetAttribute("Label", "Report Period:") '127-130
        objData.InnerText = lrec.Substring(127, 4)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("EmployeeWages")
        objData.SetAttribute("Label", "Employee Wages:")
        ' For example, 0001234 and 56 give 0001234.56; the loop meets 1 at index 3 and removes
        ' three zeros, leaving 1234.56. An all-zero amount stops at the point, giving .00 and then
        ' 0.00.
        sTemp = lrec.Substring(131, 7) & "." & lrec.Substring(138, 2)
        For PaddedWages = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedWages, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedWages)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        iPosition = 6

        Return objRec
    End Function

    ''' <summary>
    ''' AppendChild moves a node that is already in the tree, so re-appending _currentPageElement
    ''' for each record leaves one copy of it at the end of _reportDataElement.
    ''' </summary>
    Private Sub AddW7Record(ByVal rec As System.Xml.XmlElement)
        _currentPageElement.AppendChild(rec)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub
End Class
End Namespace
