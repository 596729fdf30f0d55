' Builds the XML for a Kansas magnetic media transmittal form from an input report document and a
' fixed-width export file. BuildReport adds output types and options, copies the title and period
' from the input XML, creates ReportData with a first page element, and then hands the export path
' to BuildEmployerPages. That method puts transmitter details and the quarter-year on page 1 and
' collects name, account and FEIN from each E record. It then spreads the employers over page
' elements and records the page count. The fields _periodDisplay, _reportDataElement and
' _currentPageElement carry state between the two methods, so BuildEmployerPages depends on
' BuildReport setting them first.
Namespace Reports

''' <summary>
''' Kansas transmittal form. It lists only the employers from E records, with no counts or amounts
''' per employer. Page 1 holds 2 employers and each later page holds 30.
''' </summary>
Friend Class KansasMagneticMediaReport
    Inherits ReportBase
    '-------------------------------------------------------------------------------------------------------------------------
    'Output data, for Kansas Magnetic Media Transmittal Form:
    '-------------------------------------------------------------------------------------------------------------------------
    Friend _baseReportTitle As String     '           Report title;      Input XML
    Friend _periodDisplay As String       '           Period             Input XML
    '-------------------------------------------------------------------------------------------------------------------------
    Private _inputDocument As System.Xml.XmlDocument
    Private _outputFilePath As String
    ''' <summary>
    ''' _reportDataElement collects finished page elements; _currentPageElement is the page being
    ''' filled and is replaced each time BuildEmployerPages reaches a page limit.
    ''' </summary>
    Protected _reportDataElement As System.Xml.XmlElement
    Protected _currentPageElement As System.Xml.XmlElement
    Protected _pageLength As Single
    '-------------------------------------------------------------------------------------------------------------------------


    Public Sub New()
        ' Only sets identity, title and form flags; no data is read until BuildReport runs.
        MyBase.New()
        '---------------------------------------------------------------------------------------------------------------------
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Kansas_Magnetic_Media_Form
        ReportTitle = "Kansas Magnetic Media Transmittal Form for Quarterly Wage Reporting"
        IsForm = True
        CanChangeLayout = True
        '---------------------------------------------------------------------------------------------------------------------
        IsPageNumbered = False
        IsSorted = False
        IsBusy = True
        '------------------------------------------------------------
        Me.ApplyPrinterSettings(True, False, "**", 0)
        '---------------------------------------------------------------------------------------------------------------------
    End Sub


    ''' <summary>
    ''' The input XML must contain //Title and //ReportPeriod/Display. A missing node makes
    ''' InnerText throw.
    ''' </summary>
    Friend Sub BuildReport(ByVal XmlDoc As System.Xml.XmlDocument, ByVal pval_OutputFilePath As String)
        '---------------------------------------------------------------------------------------------------------------------
        BuildReportXml()
        '------------------------------------------------------------
        Dim XeE As Xml.XmlElement = Document.CreateElement("OutputTypes")
        ' Two output choices are offered: plain paper as Type 1 and an existing blank form as Type
        ' 2, each one form per page; the Tabs strings are passed through as given.
        Dim XeL As Xml.XmlElement = Document.CreateElement("Output")
        XeL.SetAttribute("Type", "1")
        XeL.SetAttribute("Tabs", "111")
        XeL.SetAttribute("FormsPerPage", "1")
        XeL.InnerText = "Generate and fill-in the form on plain-paper"
        XeE.AppendChild(XeL)
        XeL = Document.CreateElement("Output")
        XeL.SetAttribute("Type", "2")
        XeL.SetAttribute("Tabs", "100")
        XeL.SetAttribute("FormsPerPage", "1")
        XeL.InnerText = "Fill-in the data on an existing blank form"
        XeE.AppendChild(XeL)
        Document.DocumentElement.AppendChild(XeE)
        XeE = Document.CreateElement("OutputOptions")
        ' Data and form offsets are shown and shading is off.
        XeL = Document.CreateElement("Show_DataOffsets") : XeL.InnerText = CStr(True) : XeE.AppendChild(XeL)
        XeL = Document.CreateElement("Show_FormOffsets") : XeL.InnerText = CStr(True) : XeE.AppendChild(XeL)
        XeL = Document.CreateElement("Show_Shading") : XeL.InnerText = CStr(False) : XeE.AppendChild(XeL)
        XeE.AppendChild(XeL)
        Document.DocumentElement.AppendChild(XeE)
        '------------------------------------------------------------
        _inputDocument = XmlDoc
        _outputFilePath = pval_OutputFilePath
        '------------------------------------------------------------
        _baseReportTitle = _inputDocument.SelectSingleNode("//Title").InnerText
        ' _periodDisplay must be set here, before BuildEmployerPages cuts the quarter-year from
        ' it; calling that method first would fail on a Nothing string.
        _periodDisplay = _inputDocument.SelectSingleNode("//ReportPeriod/Display").InnerText
        '------------------------------------------------------------
        XeL = Document.CreateElement("Title") : XeL.InnerText = ReportTitle
        ' BaseReport carries the input document's title and Period its display text, both as
        ' direct children of the document element.
        XeL = Document.CreateElement("BaseReport") : XeL.InnerText = _baseReportTitle
        Document.DocumentElement.AppendChild(XeL)
        XeL = Document.CreateElement("Period") : XeL.InnerText = _periodDisplay
        Document.DocumentElement.AppendChild(XeL)
        '------------------------------------------------------------
        WriteLayoutXml()
        '--------------------------------------------------
        _reportDataElement = Document.CreateElement("ReportData")
        ' Page1 exists before BuildEmployerPages runs, so the transmitter block lands on the first
        ' page ahead of any employer.
        _currentPageElement = Document.CreateElement("Page1")
        _pageLength = 110
        '--------------------------------------------------
        BuildEmployerPages(pval_OutputFilePath)
        '--------------------------------------------------
        Document.DocumentElement.AppendChild(_reportDataElement)
        '------------------------------------------------------------
        Call ShowDisplayWindow(True)
        '------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' This is a value type. The ArrayList keeps the copy made at Add, which happens when the next
    ''' E record arrives or after the last line.
    ''' </summary>
    Private Structure EmployerType
        Dim Name As String
        Dim Account As String
        Dim FEIN As String
    End Structure

    ''' <summary>
    ''' Reads only E records from the export and skips every other record type. Adds a TotalPages
    ''' element after the last page.
    ''' </summary>
    Friend Sub BuildEmployerPages(ByVal pvalFilePath As String)
        '---------------------------------------------------------------------------------------------------------------------
        Dim lbln_HaveAnyCompaniesBeenRead As Boolean
        ' Counts employers on the current page and is reset to 0 at each page break.
        Dim lint_PageLineCounter As Integer
        ' Starts at 1 because Page1 already exists when this method begins.
        Dim lint_PageCounter As Integer = 1
        ' Holds each employer as a boxed EmployerType in file order, which is also form order
        ' because nothing sorts the list.
        Dim larr_Processed_Companies As New ArrayList
        Dim lstrm_General As System.IO.StreamReader = Nothing
        Dim lstr_Line As String
        ' Filled from the current E record, then reused as the loop variable when the pages are
        ' built.
        Dim lstru_Employer As EmployerType
        '--------------------------------------------------
        lbln_HaveAnyCompaniesBeenRead = False
        '--------------------------------------------------
        Dim xeL As System.Xml.XmlElement
        Dim xeL1 As System.Xml.XmlElement
        ' XmitFormData holds the transmitter details, each read through cMM_XX_Transmitter, plus
        ' QtrYear and EmployerCount, and it goes on page 1 only.
        xeL = Document.CreateElement("XmitFormData")
        xeL1 = Document.CreateElement("TransmitterName") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("Address") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterStreet()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("City") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterCity()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("State") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterState()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("Zip") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterPostalCode()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("Contact") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactName()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("Telephone") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactTelephone()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("Extension") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactExtension()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("Email") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterEmail()
        xeL.AppendChild(xeL1)

        '-----------------------------------
        xeL1 = Document.CreateElement("QtrYear") : xeL1.InnerText = _periodDisplay.Substring(0, 1) & _periodDisplay.Substring(12, 4) : xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("EmployerCount") : xeL1.InnerText = "" : xeL.AppendChild(xeL1)
        '-----------------------------------
        _currentPageElement.AppendChild(xeL)
        '--------------------------------------------------
        Try
            ' A missing file raises FileNotFoundException, which is an IOException, so it gets the
            ' could-not-be-opened message and no employers are read.
            lstrm_General = New System.IO.StreamReader(pvalFilePath)
            ' Peek returns -1 at end of stream, which ends the loop.
            While lstrm_General.Peek >= 0
                lstr_Line = lstrm_General.ReadLine()
                ' An empty line matches no record type. Errors other than IOException end
                ' reading with a warning and drop the employer in progress.
                If lstr_Line.StartsWith("E", StringComparison.Ordinal) Then
                    If lbln_HaveAnyCompaniesBeenRead = True Then
                        larr_Processed_Companies.Add(lstru_Employer)
                    End If
                    lstru_Employer = New EmployerType
                    ' Offsets are zero-based: the name is columns 24-73, the account columns
                    ' 173-187 and the FEIN columns 6-14. The FEIN keeps all nine characters
                    ' untrimmed.
                    lstru_Employer.Name = lstr_Line.Substring(23, 50).Trim()
                    ' An E record shorter than 187 characters makes this Substring throw
                    ' ArgumentOutOfRangeException, which reaches the general handler.
                    lstru_Employer.Account = (lstr_Line.Substring(172, 15)).Trim()
                    lstru_Employer.FEIN = lstr_Line.Substring(5, 9)
                    lbln_HaveAnyCompaniesBeenRead = True
                End If
            End While
            ' Stores the last employer, because no following E record will flush it.
            If lbln_HaveAnyCompaniesBeenRead = True Then
                larr_Processed_Companies.Add(lstru_Employer)
            End If
        Catch eX_IO As System.IO.IOException
            ' Any IOException, from opening or from reading, lands here; employers already stored
            ' stay in the list and are still laid out below.
            MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch eX As Exception
            MessageBox.Show("The magnetic media file could not be read completely. Some employers may be missing from the form.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Closes the reader on every path, including after either handler.
            If lstrm_General IsNot Nothing Then lstrm_General.Close()
        End Try
        '--------------------------------------------------------------------------------------------
        lint_PageCounter = 1 : lint_PageLineCounter = 0
        For Each lstru_Employer In larr_Processed_Companies
            ' And binds tighter than Or, so page 1 takes 2 employers and each later page 30. For
            ' example, 33 employers give pages of 2, 30 and 1.
            If lint_PageCounter = 1 And lint_PageLineCounter >= 2 Or lint_PageLineCounter >= 30 Then
                ' The full page is attached before the next one is created, so ReportData receives
                ' Page1, Page2 and so on in order.
                _reportDataElement.AppendChild(_currentPageElement)
                lint_PageLineCounter = 0
                lint_PageCounter += 1
                _currentPageElement = Document.CreateElement("Page" & CStr(lint_PageCounter))
            End If
            '--------------------------------------------------------------------------------
            xeL = Document.CreateElement("Company")
            xeL1 = Document.CreateElement("Name") : xeL1.InnerText = lstru_Employer.Name : xeL.AppendChild(xeL1)
            xeL1 = Document.CreateElement("Account") : xeL1.InnerText = lstru_Employer.Account : xeL.AppendChild(xeL1)
            xeL1 = Document.CreateElement("FEIN") : xeL1.InnerText = lstru_Employer.FEIN : xeL.AppendChild(xeL1)
            '--------------------------------------------------------------------------------
            _currentPageElement.AppendChild(xeL)
            ' Counted after the append, so the check at the top of the loop sees how many
            ' employers this page already holds; with 2 on page 1, the third employer opens Page2.
            lint_PageLineCounter += 1
            '--------------------------------------------------------------------------------
        Next
        '-----------------------------------
        _reportDataElement.AppendChild(_currentPageElement)

        ' By now the last page, full or not, has been appended; LastPage2 takes the counter, which
        ' equals the number of page elements in ReportData.
        LastPage2 = lint_PageCounter
        ' Page total for the form, taken from LastPage2. With no employers it is 1.
        xeL = Document.CreateElement("TotalPages")
        xeL.InnerText = CStr(LastPage2)
        ' TotalPages goes after the page elements inside ReportData, as their sibling.
        _reportDataElement.AppendChild(xeL)
        '-----------------------------------
    End Sub

End Class

End Namespace
