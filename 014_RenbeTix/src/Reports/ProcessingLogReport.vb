' Shows a processing log, passed in as a string array, as a paged report. The constructor stores
' the array in the shared SysLog, and GenerateReport runs LoadData and then shows the display
' window. LoadData makes entry 0 the Originator and entry 1 the Date of the Heading, and turns
' every later entry into a Line. Lines are grouped into numbered Page elements by adding
' Layout.BodyHeight per line from a start of 110. The heading and pages go under one ReportData
' element appended to Document, with LastPage2 set to the page count.
Imports System.Xml

Namespace Reports
    Friend Class ProcessingLogReport : Inherits ReportPrinterBase ' rgSysLog

        Friend Sub New(ByVal log() As String)
            MyBase.New()
            Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.rnSysLog
            ReportTitle = NameR
            CanChangeLayout = True
            IsPageNumbered = False
            HelpTopic = RpxTagR

            ' SysLog is Shared, so building a new report replaces the log that every instance
            ' reads.
            SysLog = log

            ApplyPrinterSettings(False, False, "**", 0)
        End Sub

        ''' <summary>
        ''' Entries 0 and 1 are heading values, and log lines start at index 2.
        ''' </summary>
        Private Shared SysLog() As String
        Private Shared NameR As String = "Direct Deposit Process Log"
        Public Shared Function GetTitle() As String
            GetTitle = NameR
        End Function

        ''' <summary>
        ''' Returns True with no condition attached.
        ''' </summary>
        Public Shared Function IsEnabled3() As Boolean
            IsEnabled3 = True
        End Function

        Private Shared RpxTagR As String = "DDProcessing_Log"
        Public Shared Function GetCode() As String
            GetCode = RpxTagR
        End Function

        Public Sub GenerateReport()
            ' Without layout permission ResetReport replaces the data load; the window opens
            ' either way.
            If Not CanChangeLayout Then
                ResetReport()
                ShowDisplayWindow(True)
            Else
                LoadData()
                ShowDisplayWindow(True)
            End If
        End Sub

        Private Sub LoadData()

            Dim PageNumber As Integer = 0
            Dim PageFree As Boolean = True

            Dim heightUsed As Single
            Dim line As String = ""

            Dim el As XmlElement : Dim elHead As XmlElement = Nothing
            Dim elPage As XmlElement = Nothing
            Dim elDoc As XmlElement

            Call BuildReportXml()
            Call WriteLayoutXml()

            ' create report data element
            elDoc = Document.CreateElement("ReportData")

            ' create heading elements
            elHead = Document.CreateElement("Heading")
            el = Document.CreateElement("Originator")
            ' The array must hold at least two entries; these reads come before the Try, so a
            ' shorter array raises out of LoadData.
            el.InnerText = SysLog(0)
            elHead.AppendChild(el)
            el = Document.CreateElement("Date")
            el.InnerText = SysLog(1)
            elHead.AppendChild(el)
            elDoc.AppendChild(elHead)

            ' create a 'page' element for each page & 'line' elements for the page
            Dim il As Integer
            Try
                ' With exactly two entries the loop body never runs, so no page is created and
                ' LastPage2 becomes 0.
                For il = 2 To SysLog.GetUpperBound(0)
                    ' Procedural Detail
                    If PageFree Then
                        PageNumber += 1
                        elPage = Document.CreateElement("Page")
                        elPage.SetAttribute("Number", PageNumber)
                        heightUsed = 110
                        PageFree = False
                    End If

                    ' Body Detail
                    el = Document.CreateElement("Line")
                    el.InnerText = SysLog(il)

                    heightUsed += Layout.BodyHeight
                    ' An overflow past UsableHeight less 50 moves the current line to a fresh
                    ' page, whose height count restarts at 110 plus that line.
                    If heightUsed > Layout.UsableHeight - 50 Then
                        elDoc.AppendChild(elPage)
                        PageNumber += 1

                        elPage = Document.CreateElement("Page")
                        elPage.SetAttribute("Number", PageNumber)
                        elPage.AppendChild(el)
                        heightUsed = 110 + Layout.BodyHeight
                    Else
                        elPage.AppendChild(el)
                    End If
                Next
            Catch ex As Exception
            End Try

            ' close report
            If Not PageFree Then
                ' Any exception in the loop is swallowed silently; pages already built are kept,
                ' and the open page is appended here.
                elDoc.AppendChild(elPage)
            End If

            ' append document to Xml Dataset 
            Document.DocumentElement.AppendChild(elDoc)

            ' set property for page length
            LastPage2 = PageNumber
        End Sub


    End Class
End Namespace
