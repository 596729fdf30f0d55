Namespace Reports
    ''' <summary>
    ''' Builds the Montana transmittal form. The transmitter block sits directly under ReportData.
    ''' The employer list is read from the magnetic media file and spread over pages numbered from
    ''' Page2.
    ''' </summary>
    Friend Class MontanaMagneticMediaForm
        Inherits ReportBase

        Friend ReportTitle4 As String     ' The Report Name
        Friend PeriodEnd As String    ' The report period.

        Private SourceDocument As Xml.XmlDocument
        Protected ReportDataElement, PageElement As Xml.XmlElement
        Protected PageLength As Single

        Public Sub New()

            '////////////////////////////////////////////////////////////////////////
            '// Set only the minimum values to identify the report
            '////////////////////////////////////////////////////////////////////////
            Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Report821
            Me.ReportTitle = "Montana - Magnetic Media Transmittal Form"
            Me.IsForm = True ' True if report has unique pagination

            '////////////////////////////////////////////////////////////////////////
            '// FALSE=Use state initials only (SC), or true = State followed by description
            '// (South Carolina)
            '////////////////////////////////////////////////////////////////////////
            Me.CanChangeLayout = True

            '////////////////////////////////////////////////////////////////////////
            '// True=Do not allow landscape page formatting, False= Allow
            '////////////////////////////////////////////////////////////////////////
            Me.IsPageNumbered = False

            '////////////////////////////////////////////////////////////////////////
            '// Set True if report allows FAX_Options
            '////////////////////////////////////////////////////////////////////////
            Me.IsSorted = False

            '////////////////////////////////////////////////////////////////////////
            '// True if report allows multiple copies (page number on each page)
            '////////////////////////////////////////////////////////////////////////
            Me.IsBusy = True

            ' Create a dummy output option and place it in the class
            Me.ApplyPrinterSettings(True, False, "**", 0)

        End Sub
        ''' <summary>
        ''' w is the source report XML. p is the path of the magnetic media file passed to
        ''' AppendEmployerPages.
        ''' </summary>
        Friend Sub WriteReport(ByVal w As System.Xml.XmlDocument, ByVal p As String)
            '////////////////////////////////////////////////////////////////////////
            '// Add a report output options node for calling functions.
            '////////////////////////////////////////////////////////////////////////
            Dim x, XOptionNode As Xml.XmlElement

            '////////////////////////////////////////////////////////////////////////
            '// Add output types node to the out report options node
            '////////////////////////////////////////////////////////////////////////
            Me.BuildReportXml()

            x = Document.CreateElement("OutputTypes")
            XOptionNode = Document.CreateElement("Output")
            XOptionNode.SetAttribute("Type", "1")
            ' The Tabs coding refers to the form arrangement in the
            ' Form_Letter table.
            XOptionNode.SetAttribute("Tabs", "111")
            XOptionNode.SetAttribute("FormsPerPage", "1")
            XOptionNode.InnerText = "Generate and fill-in the form on plain-paper"
            x.AppendChild(XOptionNode)
            ' A Preprinted form requires that you draw the form in the form file.
            XOptionNode = Document.CreateElement("Output")
            XOptionNode.SetAttribute("Type", "2")
            ' The Tabs coding refers to the form arrangement in the
            ' Form_Letter table.
            XOptionNode.SetAttribute("Tabs", "100")
            XOptionNode.SetAttribute("FormsPerPage", "1")
            XOptionNode.InnerText = "Fill-in the data on an existing blank form"
            x.AppendChild(XOptionNode)
            Document.DocumentElement.AppendChild(x)

            '////////////////////////////////////////////////////////////////////////
            '// Add a OutputOptions node to reflect this class's report settings
            '////////////////////////////////////////////////////////////////////////
            x = Document.CreateElement("OutputOptions")
            XOptionNode = Document.CreateElement("Show_DataOffsets")
            XOptionNode.InnerText = CStr(True)
            x.AppendChild(XOptionNode)

            ' Show the Box Headers on the form
            XOptionNode = Document.CreateElement("Show_FormOffsets")
            XOptionNode.InnerText = CStr(True)
            x.AppendChild(XOptionNode)

            XOptionNode = Document.CreateElement("Show_Shading")
            XOptionNode.InnerText = CStr(True)
            x.AppendChild(XOptionNode)

            x.AppendChild(XOptionNode)
            Document.DocumentElement.AppendChild(x)

            '////////////////////////////////////////////////////////////////////////
            '// In order to construct this form we need to save the reference to the document
            '////////////////////////////////////////////////////////////////////////
            SourceDocument = w

            '////////////////////////////////////////////////////////////////////////
            '// Get the report name and display period
            '////////////////////////////////////////////////////////////////////////
            ReportTitle4 = SourceDocument.SelectSingleNode("//Title").InnerText()
            ' PeriodEnd is normalised to MM/dd/yyyy here. DateEnd must parse with CDate in the
            ' current culture, or InvalidCastException is thrown before any page data is built.
            PeriodEnd = Format(CDate(SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText()), "MM/dd/yyyy")

            '////////////////////////////////////////////////////////////////////////
            '// Add page data to the OutputRptData Node
            '////////////////////////////////////////////////////////////////////////
            ' Add The Report Name
            XOptionNode = Document.CreateElement("Title")
            XOptionNode.InnerText = Me.ReportTitle
            XOptionNode = Document.CreateElement("BaseReport")
            XOptionNode.InnerText = ReportTitle4
            Document.DocumentElement.AppendChild(XOptionNode)

            XOptionNode = Document.CreateElement("Period")
            XOptionNode.InnerText = PeriodEnd
            Document.DocumentElement.AppendChild(XOptionNode)

            WriteLayoutXml()

            '////////////////////////////////////////////////////////////////////////
            '// Set that this function always uses the full page size
            '////////////////////////////////////////////////////////////////////////
            ReportDataElement = Document.CreateElement("ReportData")
            ' No Page1 element is made here; AppendEmployerPages creates its own pages starting at
            ' Page2.
            PageLength = 110 '  The bottom of the page

            '////////////////////////////////////////////////////////////////////////
            '// Call the appropriate magnetic media for this state
            '////////////////////////////////////////////////////////////////////////
            AppendEmployerPages(p)

            '////////////////////////////////////////////////////////////////////////
            '// Add the final page data
            '////////////////////////////////////////////////////////////////////////
            Document.DocumentElement.AppendChild(ReportDataElement)

            Me.ShowDisplayWindow(True)

        End Sub


        Private Structure EmployerType
            Dim Name As String
            Dim Account As String
        End Structure

        ''' <summary>
        ''' Reads the media file line by line and keeps only lines starting with "E" as employer
        ''' records. The name is the 50 characters at offset 23 and the account the 15 characters at
        ''' offset 172, both trimmed, so an E line must be at least 187 characters long.
        ''' </summary>
        Friend Sub AppendEmployerPages(ByVal MMediaFile As String)

            '////////////////////////////////////////////////////////////////////////
            '// Variables used to control printing, etc
            '////////////////////////////////////////////////////////////////////////
            Dim first As Boolean
            Dim PgCount As Integer      ' Total number of pages
            Dim SubPgCount As Integer   ' Total companies printed on a page.
            Dim sText As String         ' General purpose text string
            Dim MyDoc As Xml.XmlDocument = Nothing ' XML Document reference.
            Dim SR As System.IO.StreamReader = Nothing    ' Reads the source magnetic media file as a text stream
            Dim S As String
            ' EmployerType is a structure, so E1.Add stores a boxed copy. Replacing ERecord
            ' afterwards leaves the stored entry unchanged.
            Dim ERecord As New EmployerType
            Dim EmployerName As String      ' Employer Name

            '////////////////////////////////////////////////////////////////////////
            '// Create the form data
            '////////////////////////////////////////////////////////////////////////
            PgCount = 1
            SubPgCount = 0
            sText = ""
            EmployerName = ""

            '////////////////////////////////////////////////////////////////////////
            '// Transmitter Information
            '////////////////////////////////////////////////////////////////////////
            Dim x, y As Xml.XmlElement


            '////////////////////////////////////////////////////////////////////////
            '// Transmitter Information
            '////////////////////////////////////////////////////////////////////////
            x = Document.CreateElement("XmitFormData")

            ' Report Due Date
            y = Document.CreateElement("ReportDue")
            ' DateDue and DateEnd must both exist and parse as dates. A missing node throws
            ' NullReferenceException and bad text throws InvalidCastException.
            y.InnerText = Format(CDate(SourceDocument.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MM/dd/yyyy")
            x.AppendChild(y)

            ' Report End Date
            y = Document.CreateElement("ReportEnd")
            y.InnerText = Format(CDate(SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MM/dd/yyyy")
            x.AppendChild(y)

            ' Contribution Rate
            y = Document.CreateElement("ContributionRate")
            ' The UIData rate, wage base, credit and payment values are copied as text with no
            ' formatting, so they print exactly as they appear in the source report.
            y.InnerText = SourceDocument.SelectSingleNode("//UIData/UI_Rate").InnerText
            x.AppendChild(y)

            ' A&F Rate
            y = Document.CreateElement("AFRate")
            y.InnerText = SourceDocument.SelectSingleNode("//UIData/UI_AFRate").InnerText
            x.AppendChild(y)

            ' Total Rate
            y = Document.CreateElement("TotalRate")
            y.InnerText = SourceDocument.SelectSingleNode("//UIData/UI_CombinedRate").InnerText
            x.AppendChild(y)

            ' Employer's Wage Base
            y = Document.CreateElement("WageBase")
            y.InnerText = SourceDocument.SelectSingleNode("//UIData/UI_Wagebase").InnerText
            x.AppendChild(y)

            ' Submitter's Name
            y = Document.CreateElement("TransmitterName")
            y.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
            x.AppendChild(y)

            ' UI Account Number
            y = Document.CreateElement("Account")
            y.InnerText = SourceDocument.SelectSingleNode("//Company/StateAccountUI").InnerText
            x.AppendChild(y)

            ' Federal Employer Identification Number
            y = Document.CreateElement("FEIN")
            y.InnerText = SourceDocument.SelectSingleNode("//Company/FEIN").InnerText
            x.AppendChild(y)

            ' Address
            y = Document.CreateElement("Address")
            y.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterStreet()
            x.AppendChild(y)

            ' City
            y = Document.CreateElement("City")
            y.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterCity()
            x.AppendChild(y)

            ' State
            y = Document.CreateElement("State")
            y.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterState()
            x.AppendChild(y)

            ' Zip
            y = Document.CreateElement("Zip")
            y.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterPostalCode()
            x.AppendChild(y)

            ' Contact's Name
            y = Document.CreateElement("Contact")
            y.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactName()
            x.AppendChild(y)

            ' Telephone Number
            y = Document.CreateElement("Telephone")
            y.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactTelephone()
            x.AppendChild(y)

            ' Extension
            y = Document.CreateElement("Extension")
            y.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactExtension()
            x.AppendChild(y)

            ' Transmitted Media Type
            y = Document.CreateElement("MediaType")
            y.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterMedia()
            x.AppendChild(y)

            ' A Credit?
            y = Document.CreateElement("Credit")
            y.InnerText = SourceDocument.SelectSingleNode("//UIData/UI_Credit").InnerText
            x.AppendChild(y)

            ' Total Contribution Enclosed
            y = Document.CreateElement("Payment")
            y.InnerText = SourceDocument.SelectSingleNode("//UIData/UI_PaymentEnclosed").InnerText
            x.AppendChild(y)

            ' The transmitter block is appended straight to ReportData ahead of any page node, so
            ' it always comes first there.
            ReportDataElement.AppendChild(x)

            '////////////////////////////////////////////////////////////////////////
            '// Get the list of employers
            '////////////////////////////////////////////////////////////////////////
            Dim E1 As New ArrayList


            Try

                SR = New System.IO.StreamReader(MMediaFile)
                Do While SR.Peek() >= 0
                    S = SR.ReadLine()
                    ' An empty line matches no record type. A short E line below makes Substring
                    ' throw ArgumentOutOfRangeException, and the general handler then ends reading
                    ' with a warning.
                    If S.StartsWith("E", StringComparison.Ordinal) Then
                        ' Each record is added only when the next E line starts, and the last one
                        ' after the loop. first stays False until an E line is seen, so the empty
                        ' starting record is never listed.
                        If first = True Then
                            E1.Add(ERecord)
                        End If
                        ERecord = New EmployerType

                        ' Single Employer Record
                        ERecord.Name = S.Substring(23, 50).Trim()
                        ERecord.Account = S.Substring(172, 15).Trim()
                        first = True
                    End If
                Loop

                If first = True Then
                    E1.Add(ERecord)
                End If

            Catch ex As System.IO.IOException
                ' An IOException while opening or reading warns the user. The form is still built
                ' with the employers added before the failure. Under any exception, the record
                ' held in ERecord at that moment is not added.
                MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch ex As Exception
                MessageBox.Show("The magnetic media file could not be read completely. Some employers may be missing from the form.", "Magnetic Media File", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If SR IsNot Nothing Then SR.Close()
            End Try

            '////////////////////////////////////////////////////////////////////////
            '// For this state we will attach the employers directly to form 
            '////////////////////////////////////////////////////////////////////////

            PgCount = 2
            SubPgCount = 0

            PageElement = Document.CreateElement("Page" & PgCount)

            For Each ERecord In E1

                If (PgCount = 1 And SubPgCount >= 2) Or SubPgCount >= 30 Then
                    ' Add the page to the parent node and create a new page node
                    ReportDataElement.AppendChild(PageElement)
                    SubPgCount = 0
                    PgCount += 1
                    PageElement = Document.CreateElement("Page" & PgCount)
                End If

                ' Add the Employer information
                x = Document.CreateElement("Company")

                ' Add the employer Name
                y = Document.CreateElement("Name")
                y.InnerText = ERecord.Name
                x.AppendChild(y)

                ' Add the employer's account
                y = Document.CreateElement("Account")
                y.InnerText = ERecord.Account
                x.AppendChild(y)

                ' Add the company data to the page
                PageElement.AppendChild(x)

                ' Increment the employer count
                SubPgCount += 1

            Next

            ' The current page is appended even when E1 is empty, giving a Page2 with no companies
            ' and a LastPage2 of 2.
            ReportDataElement.AppendChild(PageElement)
            LastPage2 = PgCount

        End Sub
    End Class
End Namespace
