' Builds and displays Mississippi mag-media labels. First it scans the wage file at filePath to
' see whether every record carries the same 15-character account field. That result picks the
' account line. Company name comes from the transmitter settings or the application's company, and
' the period comes from the report document. Each label has four lines. Pages break after slot 29,
' as in the other state writers.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class MississippiLabelWriter
    Inherits LabelPrinter

    Friend Sub New()
        ReportTitle = "Mississippi Mag-Media Labels"
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MM_Labels
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub

    ''' <summary>
    ''' filePath is the wage file that BuildLabels scans before the labels are built; the window
    ''' opens afterwards.
    ''' </summary>
    Friend Sub ExportMississippiLabels(ByVal xmlDoc As System.Xml.XmlDocument, ByVal filePath As String)

        BuildLabels(xmlDoc, filePath)

        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' The file scan must finish before the account line is chosen, since a mixed file blanks the
    ''' account number on every label.
    ''' </summary>
    Private Sub BuildLabels(ByVal xmlDoc As System.Xml.XmlDocument, ByVal filePath As String)
        Dim recordCount As Integer = 0
        Dim isMultiVolume As Boolean
        Dim reportId As RenbeTix.Support.cEnum.RpIdentifier
        Dim labelIndex, pageCount As Integer
        Dim reader As System.IO.StreamReader = Nothing
        Dim previousAccount, fileLine, periodText, accountText, companyName As String
        Dim labelElement, lineElement As System.Xml.XmlElement

        Dim pageElement As System.Xml.XmlElement = Nothing

        labelElement = Nothing
        lineElement = Nothing


        labelIndex = 0
        previousAccount = ""
        ' Becomes True once any record's account field differs from the one before it.
        Dim hasMixedAccounts As Boolean = False


        LoadOptions(RenbeTix.Support.cEnum.RpIdentifier.MM_Mississippi)

        Dim fieldText As String
        Try
            reader = New System.IO.StreamReader(filePath)

            While reader.Peek() >= 0


                fileLine = reader.ReadLine()
                ' Takes 15 characters starting at index 146. A line shorter than 161 characters
                ' throws here, which ends the scan.
                fieldText = fileLine.Substring(146, 15)
                '15 characters long and the UI Account number is 146 to 161

                If recordCount > 0 Then
                    If fieldText <> previousAccount Then
                        hasMixedAccounts = True
                    End If
                End If

                previousAccount = fieldText
                recordCount = recordCount + 1
            End While


        Catch xcpt As Exception
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try

        companyName = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
        ' An empty transmitter name falls back to the application's company name, not to the XML.
        If companyName.Length() = 0 Then
            companyName = AppState.Company.Name
        End If

        ' If accounts are mixed, only the "Account No.: " prefix is printed, because no single
        ' number fits all records. Otherwise the stored MS account is used.
        If hasMixedAccounts = True Then
            accountText = "Account No.: "
        Else
            accountText = "Account No.: " + RenbeTix.clsCoState.GetAccountUI("MS")
        End If

        ' Example: quarter "3" gives "Qtr/Yr: 3 / " followed by the year.
        periodText = "Qtr/Yr: " + xmlDoc.SelectSingleNode("//ReportPeriod/Quarter").InnerText + " "
        periodText = periodText + "/ " + xmlDoc.SelectSingleNode("//ReportPeriod/Year").InnerText

        ' Non-numeric Identifier text makes CInt throw; numbering needs the exact setting "Multi".
        reportId = CInt(xmlDoc.SelectSingleNode("//Identifier").InnerText)
        If ReportPrinterBase.ReadDefaultSetting(reportId, "MM Label Option", "Individual") = "Multi" Then
            isMultiVolume = True
        Else
            isMultiVolume = False
        End If

        Dim newPage As Boolean = True
        pageCount = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Labels fill from LabelStartPosition, and a new Page element begins whenever the previous
        ' one closed.
        For labelIndex = 1 To LabelCount
            If newPage Then
                pageCount = pageCount + 1
                pageElement = Document.CreateElement("Page" & pageCount)
                newPage = False
            End If
            labelElement = CreateLabelElement(LabelStartPosition)

            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = "MDESR022000"
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = companyName
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            lineElement.InnerText = accountText
            labelElement.AppendChild(lineElement)
            lineElement = Document.CreateElement("Line")
            If isMultiVolume Then
                ' fieldText is reused here after the scan. Example: label 2 of 3 gives "Vol 2 of
                ' 3".
                fieldText = "Vol " + CStr(labelIndex) + " of " + CStr(LabelCount)
            Else
                fieldText = ""
            End If
            ' When numbering is off, the period line still ends with six spaces.
            lineElement.InnerText = periodText + "      " + fieldText
            labelElement.AppendChild(lineElement)

            pageElement.AppendChild(labelElement)

            LabelStartPosition = LabelStartPosition + 1
            ' Passing slot 29 appends the page to the root and restarts at slot 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(pageElement)
                newPage = True
                LabelStartPosition = 0
            End If
        Next labelIndex
        ' Appends a partly filled last page; exact page fills were appended inside the loop.
        If Not newPage Then
            Document.DocumentElement.AppendChild(pageElement)
        End If
        LastPage2 = pageCount
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
End Namespace
