' Renders a direct deposit file as a paged journal report. The constructor keeps the clsDDOrg
' whose file path and originator name are used, and GenerateReport runs LoadData before opening
' the display window. LoadData reads the file line by line and turns each record into a Line
' element through LoadLineData, choosing by the record's first character. It groups the lines into
' numbered Page elements by adding Layout.BodyHeight per line, starting a new page past
' Layout.UsableHeight less 50. All pages go under one ReportData element appended to the base
' class Document, LastPage2 receives the final page number, and open or parse failures add a
' message page instead of raising.
Imports System.Xml

Namespace Reports
    Friend Class DirectDepositJournal : Inherits ReportPrinterBase ' rgEmployees

        ''' <summary>
        ''' ReportTitle and HelpTopic take the shared NameR and RpxTagR, which are initialised
        ''' before any instance is built; dd is kept in DDo for LoadData.
        ''' </summary>
        Friend Sub New(ByVal dd As RenbeTix.clsDDOrg)
            MyBase.New()
            Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.rnDDJournal
            ReportTitle = NameR
            CanChangeLayout = True
            IsPageNumbered = False
            HelpTopic = RpxTagR

            DDo = dd

            ApplyPrinterSettings(False, False, "**", 0)
        End Sub

        ''' <summary>
        ''' Source of the file path (DDFileSpec) and the originator name read by LoadData; it is set
        ''' only in the constructor.
        ''' </summary>
        Private DDo As RenbeTix.clsDDOrg

        Private Shared NameR As String = "Direct Deposit Journal"
        ''' <summary>
        ''' Shared, so the title can be read without building a report.
        ''' </summary>
        Public Shared Function GetTitle() As String
            GetTitle = NameR
        End Function

        ''' <summary>
        ''' Returns True with no condition attached.
        ''' </summary>
        Public Shared Function IsEnabled2() As Boolean
            IsEnabled2 = True
        End Function

        Private Shared RpxTagR As String = "DDJournal"
        ''' <summary>
        ''' Shared accessor for the report code, the same string the constructor uses as the help
        ''' topic.
        ''' </summary>
        Public Shared Function GetCode() As String
            GetCode = RpxTagR
        End Function

        ''' <summary>
        ''' When CanChangeLayout is False, the data load is skipped and ResetReport runs instead;
        ''' the display window opens in both branches.
        ''' </summary>
        Public Sub GenerateReport()
            If Not CanChangeLayout Then
                ResetReport()
                ShowDisplayWindow(True)
            Else
                LoadData()
                ShowDisplayWindow(True)
            End If
        End Sub

        ''' <summary>
        ''' BuildReportXml and WriteLayoutXml must run first, because every element below is created
        ''' from Document and the finished ReportData is appended to its DocumentElement.
        ''' </summary>
        Private Sub LoadData()

            Dim PageNumber As Integer = 0
            ' PageFree is True only until the first page is opened; later pages are opened by the
            ' overflow checks, so the loop never sets it back to True.
            Dim PageFree As Boolean = True
            Dim ds As IO.StreamReader = Nothing
            Dim heightUsed As Single

            Dim el As XmlElement : Dim elPage As XmlElement = Nothing
            Dim elLine As XmlElement = Nothing
            Dim elDoc As XmlElement

            Dim dataline As String = ""
            Dim value As String
            Dim datevar As DateTime

            Call BuildReportXml()
            Call WriteLayoutXml()

            elDoc = Document.CreateElement("ReportData")
            el = Document.CreateElement("Originator")
            el.InnerText = DDo.OriginatorName
            elDoc.AppendChild(el)

            Try
                ds = New IO.StreamReader(DDo.DDFileSpec)
                ' An empty file never enters the loop, so no page is created and LastPage2 ends up
                ' 0.
                While ds.Peek > -1
                    ' Procedural Detail
                    If PageFree Then
                        PageNumber += 1
                        elPage = Document.CreateElement("Page")
                        elPage.SetAttribute("Number", PageNumber)
                        ' A new page starts its height count at 110.
                        heightUsed = 110
                        PageFree = False
                    End If

                    dataline = ds.ReadLine

                    ' Blank lines are skipped without adding height, although the first page may
                    ' already have been opened for them.
                    If dataline.Length > 0 Then
                        ' Each branch only sets elLine, except the 8 and 9 cases noted below; the
                        ' common height check after the Select places it on a page.
                        Select Case dataline.Substring(0, 1)
                            Case "1"
                                ' A record starting with 1 becomes an empty spacer line.
                                elLine = LoadLineData("", "", "", "", "", "")
                            Case "5"
                                ' A batch header record must be at least 75 characters, because
                                ' the date read ends at offset 74. A shorter record throws and
                                ' lands in the Catch.
                                value = "--- " + dataline.Substring(4, 36).Trim + " (" + dataline.Substring(50, 3) + " - " + dataline.Substring(53, 10).Trim + ")"
                                ' The two-digit year at offset 69 is read as 2000 plus its value.
                                ' Month and day follow at offsets 71 and 73.
                                datevar = New DateTime(2000 + CInt(dataline.Substring(69, 2)), CInt(dataline.Substring(71, 2)), CInt(dataline.Substring(73, 2)))
                                elLine = LoadLineData(value, "", "", "", "", "Effective:  " + Format(datevar, "MM/dd/yyyy").Trim)
                            Case "6"
                                ' The amount is a 10-digit count of cents, so 0000012345 becomes
                                ' 123.45.
                                value = dataline.Substring(29, 10)
                                value = Format(CDec(value) / 100, "0.00")
                                ' Fields map positionally onto LoadLineData: 22 characters at 54
                                ' as Payee, 9 at 3 as Routing, 17 at 12 as Account, 2 at 1 as Code
                                ' and 15 at 79 as Trace. A record shorter than 94 characters fails
                                ' the last substring and goes to the Catch.
                                elLine = LoadLineData(dataline.Substring(54, 22), dataline.Substring(3, 9), dataline.Substring(12, 17), dataline.Substring(1, 2), dataline.Substring(79, 15), value)
                            Case "7"
                                ' Needs at least 83 characters for the 80-character substring
                                ' starting at offset 3.
                                elLine = LoadLineData("  Related Info: " + dataline.Substring(3, 80), "", "", "", "", "")
                            Case "8"
                                ' Debit and credit totals are 12-digit cent values divided by 100,
                                ' shown with labels in the first two columns.
                                elLine = LoadLineData("Debits: " + Format(CDec(dataline.Substring(20, 12)) / 100, "0.00"), "Credits: " + Format(CDec(dataline.Substring(32, 12)) / 100, "0.00"), "", "", "", "")
                                ' The summary line is placed here with its own height check.
                                ' elLine is then replaced by a blank line that the common check
                                ' below also places, so a record starting with 8 takes two body
                                ' heights.
                                heightUsed += Layout.BodyHeight
                                If heightUsed > Layout.UsableHeight - 50 Then
                                    elDoc.AppendChild(elPage)
                                    PageNumber += 1
                                    elPage = Document.CreateElement("Page")
                                    elPage.SetAttribute("Number", PageNumber)
                                    elPage.AppendChild(elLine)
                                    heightUsed = 110 + Layout.BodyHeight
                                Else
                                    elPage.AppendChild(elLine)
                                End If
                                elLine = LoadLineData("", "", "", "", "", "")
                            Case "9"
                                ' A record made entirely of 94 nines adds nothing, not even
                                ' height.
                                If dataline <> New String("9"c, 94) Then
                                    ' The totals at offsets 31 and 43 are cents. The 8-digit entry
                                    ' count at 13 goes through CInt, so 00000012 prints as 12 in
                                    ' the Trace column.
                                    elLine = LoadLineData("Total Debits: " + Format(CDec(dataline.Substring(31, 12)) / 100, "0.00"), "Total Credits: " + Format(CDec(dataline.Substring(43, 12)) / 100, "0.00") _
                                                          , "", "", "Total Entries/Addenda: " + CStr(CInt(dataline.Substring(13, 8))), "")
                                Else
                                    Continue While
                                End If
                            Case Else
                                ' Any other first character prints the whole record prefixed with
                                ' "Header: ".
                                elLine = LoadLineData("Header: " + dataline, "", "", "", "", "")
                        End Select
                    Else
                        Continue While
                    End If

                    ' Example: with BodyHeight 20 and UsableHeight 1000 the limit is 950. The 43rd
                    ' line reaches 970, so it starts page 2 at 130 and page 1 keeps 42 lines.
                    heightUsed += Layout.BodyHeight
                    If heightUsed > Layout.UsableHeight - 50 Then
                        elDoc.AppendChild(elPage)
                        PageNumber += 1
                        elPage = Document.CreateElement("Page")
                        elPage.SetAttribute("Number", PageNumber)
                        elPage.AppendChild(elLine)
                        heightUsed = 110 + Layout.BodyHeight
                    Else
                        elPage.AppendChild(elLine)
                    End If
                End While
            Catch ex As Exception
                ' This also runs when a record fails to parse partway through. Pages already added
                ' to elDoc remain, the open page is kept, and the message page follows them.
                If Not PageFree Then elDoc.AppendChild(elPage)
                ' The message page takes the next number after whatever page was open, and it
                ' starts with a blank line.
                PageNumber += 1

                elPage = Document.CreateElement("Page")
                elPage.SetAttribute("Number", PageNumber)

                elLine = LoadLineData("", "", "", "", "", "")
                elPage.AppendChild(elLine)
                ' ds is still Nothing only when the StreamReader constructor failed; once the file
                ' has opened, any later failure counts as a read failure.
                If ds Is Nothing Then
                    value = "The direct deposit file could not be opened."
                Else
                    value = "The direct deposit file could not be read."
                End If
                ' The message goes in the second column, the Routing slot.
                elLine = LoadLineData("", value, "", "", "", "")
                elPage.AppendChild(elLine)

                ' Marks the message page as open so the close step below appends it.
                PageFree = False

            Finally
                ' Closes the reader on every path, including after the Catch.
                If ds IsNot Nothing Then ds.Close()
            End Try

            ' close report
            If Not PageFree Then
                ' Appends the last open page, whether it came from normal reading or from the
                ' Catch.
                elDoc.AppendChild(elPage)
            End If

            ' append document to Xml Dataset 
            Document.DocumentElement.AppendChild(elDoc)

            ' set property for page length
            LastPage2 = PageNumber
        End Sub
        ''' <summary>
        ''' Builds one Line with six children in a fixed order (Payee, Routing, Account, Code,
        ''' Trace, Amount), filled positionally from c01 to c06. Callers reuse these slots for
        ''' labels such as Credits or the error message, so the element names do not limit the
        ''' content. The Line is created from Document but not attached; the caller appends it to a
        ''' page.
        ''' </summary>
        Private Function LoadLineData(ByVal c01 As String, ByVal c02 As String _
                                      , ByVal c03 As String, ByVal c04 As String _
                                      , ByVal c05 As String, ByVal c06 As String) As XmlElement
            Dim el As XmlElement : Dim elLine As XmlElement

            elLine = Document.CreateElement("Line")
            el = Document.CreateElement("Payee")
            el.InnerText = c01
            elLine.AppendChild(el)
            el = Document.CreateElement("Routing")
            el.InnerText = c02
            elLine.AppendChild(el)
            el = Document.CreateElement("Account")
            el.InnerText = c03
            elLine.AppendChild(el)
            el = Document.CreateElement("Code")
            el.InnerText = c04
            elLine.AppendChild(el)
            el = Document.CreateElement("Trace")
            el.InnerText = c05
            elLine.AppendChild(el)
            el = Document.CreateElement("Amount")
            el.InnerText = c06
            elLine.AppendChild(el)

            Return elLine
        End Function

    End Class
End Namespace
