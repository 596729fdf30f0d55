' Builds and displays North Carolina mag-media labels. First it counts the lines in the wage file
' at filePath that begin with "S", and that count is printed on every label. The remitter number
' is fitted to six characters, and the period comes from the report document. Each label carries
' four lines: a fixed heading, remitter with period, a fixed format line, and the record count
' with an optional volume number. Pages break after slot 29.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class NorthCarolinaLabelWriter
    Inherits LabelPrinter

    ''' <summary>
    ''' Common label report settings; only the title is North Carolina-specific.
    ''' </summary>
    Friend Sub New()
        ReportTitle = "North Carolina Mag-Media Labels"
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MM_Labels
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub

    ''' <summary>
    ''' filePath is the wage file counted by BuildLabels before the window is shown.
    ''' </summary>
    Friend Sub ExportNorthCarolinaLabels(ByVal xmlDoc As System.Xml.XmlDocument, ByVal filePath As String)

        BuildLabels(xmlDoc, filePath)

        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' The record count must be complete before the loop, because every label prints the same
    ''' total.
    ''' </summary>
    Private Sub BuildLabels(ByVal xmlDoc As System.Xml.XmlDocument, ByVal filePath As String)
        Dim isMultiVolume As Boolean
        Dim reportId As RenbeTix.Support.cEnum.RpIdentifier
        Dim labelIndex, recordCount, pageCount As Integer
        Dim reader As System.IO.StreamReader
        Dim fileLine, recordsText, periodText, remitterText As String
        Dim lineElement, labelElement As System.Xml.XmlElement

        Dim pageElement As System.Xml.XmlElement = Nothing

        labelElement = Nothing
        lineElement = Nothing

        Dim newPage As Boolean

        recordCount = 0
        LoadOptions(RenbeTix.Support.cEnum.RpIdentifier.MM_NorthCarolina)

        Try
            reader = New System.IO.StreamReader(filePath)

            While reader.Peek() >= 0

                fileLine = reader.ReadLine()
                ' Only lines starting with "S" count as records.
                If fileLine.StartsWith("S", StringComparison.Ordinal) Then
                    recordCount = recordCount + 1
                End If
            End While


        Catch xcpt As Exception
        Finally
            ' reader stays Nothing if the StreamReader constructor throws, so Close is skipped.
            If reader IsNot Nothing Then reader.Close()
        End Try

        ' Pads on the left to six characters and then keeps the first six. Example: "123" becomes
        ' "   123", and "12345678" becomes "123456".
        remitterText = "Remitter No: " + RenbeTix.cMM_XX_Transmitter.GetNcRemitter().PadLeft(6, " "c).Substring(0, 6) + ""

        ' Quarter and year joined by a slash, as "3/" followed by the year text.
        periodText = xmlDoc.SelectSingleNode("//ReportPeriod/Quarter").InnerText + "/" + xmlDoc.SelectSingleNode("//ReportPeriod/Year").InnerText

        ' CInt throws on non-numeric Identifier text. Only the exact setting "Multi" enables
        ' volume numbering.
        reportId = CInt(xmlDoc.SelectSingleNode("//Identifier").InnerText)
        If ReportPrinterBase.ReadDefaultSetting(reportId, "MM Label Option", "Individual") = "Multi" Then
            isMultiVolume = True
        Else
            isMultiVolume = False
        End If

        newPage = True
        pageCount = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        For labelIndex = 1 To LabelCount
            If newPage Then
                pageCount = pageCount + 1
                pageElement = Document.CreateElement("Page" & pageCount)
                newPage = False
            End If
            labelElement = CreateLabelElement(LabelStartPosition)

            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = "NC Quarterly Wage Data"
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = remitterText + "     " + periodText
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = "ICESA with NCUI 101"
            labelElement.AppendChild(lineElement)

            lineElement = Document.CreateElement("Line")
            recordsText = "Records: " & recordCount
            If isMultiVolume Then
                ' Example: 120 records, label 1 of 2 gives "Records: 120      VOL 1 of 2".
                lineElement.InnerText = recordsText & "      VOL " & labelIndex & " of " & LabelCount
            Else
                lineElement.InnerText = recordsText
            End If
            labelElement.AppendChild(lineElement)


            pageElement.AppendChild(labelElement)

            LabelStartPosition = LabelStartPosition + 1
            ' Passing slot 29 closes the page into the root and restarts at slot 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(pageElement)
                newPage = True
                LabelStartPosition = 0
            End If
        Next labelIndex
        ' Appends a partly filled last page; LabelCount 0 creates no pages, so LastPage2 ends at
        ' 0.
        If Not newPage Then
            Document.DocumentElement.AppendChild(pageElement)
        End If
        LastPage2 = pageCount
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
End Namespace
