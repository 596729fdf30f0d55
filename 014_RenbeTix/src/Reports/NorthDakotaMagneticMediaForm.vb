Namespace Reports
''' <summary>
''' Builds the North Dakota transmittal form. The period display text supplies the quarter and year
''' by position. Employers are read from "E" records of the media file, starting on Page1 under the
''' transmitter block.
''' </summary>
Friend Class NorthDakotaMagneticMediaForm
    Inherits ReportBase

    Friend ReportTitle6 As String     ' The Report Name
    Friend ReportDisplay As String    ' The report period.

    Private SourceDocument As Xml.XmlDocument
    Private MediaFilePath As String

    Protected ReportDataElement, PageElement As Xml.XmlElement
    Protected PageLength As Single

    Public Sub New()

        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Report823
        Me.ReportTitle = "North Dakota Magnetic Media Transmittal Form"
        Me.IsForm = True ' True if report has unique pagination
        Me.CanChangeLayout = True
        Me.IsPageNumbered = False
        Me.IsSorted = False
        Me.IsBusy = True
        Me.AllowPrintOptions = False  ' Do not print header attachment from cPR_Setup
        Me.ApplyPrinterSettings(True, False, "**", 0)

    End Sub

    Friend Sub WriteReport(ByVal w As System.Xml.XmlDocument, ByVal p As String)
        '////////////////////////////////////////////////////////////////////////
        '// Add a report output options node for calling functions.
        '////////////////////////////////////////////////////////////////////////
        Dim XOptionNode As Xml.XmlElement

        '////////////////////////////////////////////////////////////////////////
        '// Add output types node to the out report options node
        '////////////////////////////////////////////////////////////////////////
        Me.BuildReportXml()

        '////////////////////////////////////////////////////////////////////////
        '// In order to construct this form we need to save the reference to the document
        '////////////////////////////////////////////////////////////////////////
        SourceDocument = w
        MediaFilePath = p

        '////////////////////////////////////////////////////////////////////////
        '// Get the report name and display period
        '////////////////////////////////////////////////////////////////////////
        ReportTitle6 = SourceDocument.SelectSingleNode("//Title").InnerText()
        ' ReportDisplay is sliced by position in AppendEmployerPages: index 0 is used as the
        ' quarter and indexes 12 to 15 as the year. Text shorter than 16 characters throws
        ' ArgumentOutOfRangeException there, outside the Try block.
        ReportDisplay = SourceDocument.SelectSingleNode("//ReportPeriod/Display").InnerText()

        '////////////////////////////////////////////////////////////////////////
        '// Add page data to the OutputRptData Node
        '////////////////////////////////////////////////////////////////////////
        ' Add The Report Name
        XOptionNode = Document.CreateElement("Title")
        XOptionNode.InnerText = Me.ReportTitle
        XOptionNode = Document.CreateElement("BaseReport")
        XOptionNode.InnerText = ReportTitle6
        Document.DocumentElement.AppendChild(XOptionNode)

        XOptionNode = Document.CreateElement("Period")
        XOptionNode.InnerText = ReportDisplay
        Document.DocumentElement.AppendChild(XOptionNode)

        WriteLayoutXml()

        '////////////////////////////////////////////////////////////////////////
        '// Set that this function always uses the full page size
        '////////////////////////////////////////////////////////////////////////
        ReportDataElement = Document.CreateElement("ReportData")
        PageElement = Document.CreateElement("Page1")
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
        Dim Gross As Decimal
    End Structure

    ''' <summary>
    ''' Name is the 50 characters at offset 23 and is trimmed. Account is the 15 characters at
    ''' offset 172 and is not trimmed, so it keeps any padding. An E line shorter than 187
    ''' characters throws.
    ''' </summary>
    Friend Sub AppendEmployerPages(ByVal MMediaFile As String)

        '////////////////////////////////////////////////////////////////////////
        '// Variables used to control printing, etc
        '////////////////////////////////////////////////////////////////////////
        Dim first As Boolean
        Dim PgCount As Integer      ' Total number of pages
        Dim SubPgCount As Integer   ' Total companies printed on a page.
        Dim E1 As ArrayList
        Dim SR As System.IO.StreamReader = Nothing    ' Reads the source magnetic media file as a text stream
        Dim S As String = ""
        Dim ERecord As EmployerType

        '////////////////////////////////////////////////////////////////////////
        '// Define element objects to use
        '////////////////////////////////////////////////////////////////////////
        ' XmitData is the parent node for employer
        Dim XmitData As Xml.XmlElement = Nothing
        Dim DataNode As Xml.XmlElement = Nothing

        '////////////////////////////////////////////////////////////////////////
        ' PgCount is the current page being processed.  It starts counting here at 1.
        ' SubPgCount is the count for employers (companies) on the page starting at 0
        '////////////////////////////////////////////////////////////////////////
        PgCount = 1

        ERecord = New EmployerType
        E1 = New ArrayList
        ' first stays False until an E line is seen, so the empty starting record is never added.
        first = False


        '////////////////////////////////////////////////////////////////////////
        '// Transmitter Information
        '////////////////////////////////////////////////////////////////////////
        XmitData = Document.CreateElement("XmitFormData")
        DataNode = Document.CreateElement("TransmitterName")
        DataNode.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
        XmitData.AppendChild(DataNode)

        ' Transmitter Address
        DataNode = Document.CreateElement("Address")
        DataNode.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterStreet()
        XmitData.AppendChild(DataNode)

        ' Transmitter City
        DataNode = Document.CreateElement("City")
        DataNode.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterCity()
        XmitData.AppendChild(DataNode)

        ' Transmitter State
        DataNode = Document.CreateElement("State")
        DataNode.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterState()
        XmitData.AppendChild(DataNode)

        'Transmitter Zip
        DataNode = Document.CreateElement("Zip")
        DataNode.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterPostalCode()
        XmitData.AppendChild(DataNode)

        ' Transmitter Contact
        DataNode = Document.CreateElement("Contact")
        DataNode.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactName()
        XmitData.AppendChild(DataNode)

        ' Transmitter Telephone
        DataNode = Document.CreateElement("Telephone")
        DataNode.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactTelephone()
        XmitData.AppendChild(DataNode)

        ' Quarter
        '//////////////////////////////////////////////////////////////////////////
        '// Extract the quarter to use on the report.
        DataNode = Document.CreateElement("Qtr")
        DataNode.InnerText = ReportDisplay.Substring(0, 1)
        XmitData.AppendChild(DataNode)
        '//////////////////////////////////////////////////////////////////////////

        '//////////////////////////////////////////////////////////////////////////
        '// Extract the year to use on the report.
        DataNode = Document.CreateElement("Year")
        DataNode.InnerText = ReportDisplay.Substring(12, 4)
        XmitData.AppendChild(DataNode)
        '//////////////////////////////////////////////////////////////////////////

        ' Media Type
        DataNode = Document.CreateElement("Media")
        DataNode.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterMedia()
        XmitData.AppendChild(DataNode)

        '//////////////////////////////////////////////////////////////////////////
        '// Add the XmitData node at the Page node of the doc.
        PageElement.AppendChild(XmitData)
        '//////////////////////////////////////////////////////////////////////////

        '//////////////////////////////////////////////////////////////////////////
        '// Get the list of employers on the Magnetic Media File
        '//////////////////////////////////////////////////////////////////////////

        Try

            SR = New System.IO.StreamReader(MMediaFile)
            Do While SR.Peek() >= 0
                S = SR.ReadLine()
                ' An empty line matches no record type and is passed over.
                If S.StartsWith("E", StringComparison.Ordinal) Then
                    ' A record is added only when the next E line starts, and the last one after
                    ' the loop. EmployerType is a structure, so the list stores a boxed copy and
                    ' assigning a new ERecord does not change it.
                    If first = True Then
                        E1.Add(ERecord)
                    End If
                    ERecord = New EmployerType

                    ' Single Employer Record
                    ERecord.Name = S.Substring(23, 50).Trim()
                    ERecord.Account = S.Substring(172, 15)

                    first = True
                End If
            Loop

            If first = True Then
                E1.Add(ERecord)
            End If

        Catch ex As System.IO.IOException
            ' Any exception warns the user. The employers already added are still paged, but the
            ' record held in ERecord at that moment is not.
            MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            MessageBox.Show("The magnetic media file could not be read completely. Some employers may be missing from the form.", "Magnetic Media File", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If SR IsNot Nothing Then
                SR.Close()
            End If
        End Try

        '////////////////////////////////////////////////////////////////////////
        '// Get the list of employers on the Magnetic Media File and add them to the page
        '////////////////////////////////////////////////////////////////////////
        PgCount = 1
        SubPgCount = 0

        For Each ERecord In E1

            ' Page 1 takes 16 employers and later pages 50; the test runs before each employer is
            ' added. For 70 employers, Page1 has 16, Page2 has 50, Page3 has 4, and LastPage2 is
            ' 3.
            If (PgCount = 1 And SubPgCount >= 16) Or SubPgCount >= 50 Then
                ' Add the page to the parent node and create a new page node
                ReportDataElement.AppendChild(PageElement)
                SubPgCount = 0
                PgCount += 1
                PageElement = Document.CreateElement("Page" & PgCount)
            End If

            ' Add the Employer information
            XmitData = Document.CreateElement("Company")

            ' Add the employer Name
            DataNode = Document.CreateElement("Name")
            DataNode.InnerText = ERecord.Name
            XmitData.AppendChild(DataNode)

            ' Add the employer's account
            DataNode = Document.CreateElement("Account")
            DataNode.InnerText = ERecord.Account
            XmitData.AppendChild(DataNode)

            ' Add the company data to the page
            PageElement.AppendChild(XmitData)

            ' Increment the employer count
            SubPgCount += 1

        Next

        '////////////////////////////////////////////////////////////////////////
        '// Add the final account lists to the form and page
        '////////////////////////////////////////////////////////////////////////
        ReportDataElement.AppendChild(PageElement)
        LastPage2 = PgCount

    End Sub

End Class
End Namespace
