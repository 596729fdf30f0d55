' Turns a fixed-width magnetic media text file into the page XML of a transmittal form.
' BuildReport reads the title and quarter/year from the input XML and writes them and the layout
' under Document's root. It then passes the file path to BuildEmployerPages, which places
' transmitter details and empty count slots on Page1, parses E, S and T records into a list of
' employers, and splits that list into Page1, Page2 and so on under ReportData. Only after that
' method returns does BuildReport append ReportData to the root and show the display window.
Namespace Reports

Friend Class DcMagneticMediaReport
    Inherits ReportBase
    '-------------------------------------------------------------------------------------------------------------------------
    'Output data, for DC Magnetic Media Transmittal Form, and totals as needed:
    '-------------------------------------------------------------------------------------------------------------------------
    Friend _baseReportTitle As String     '           Report title;      Input XML
    ''' <summary>
    ''' Built as Quarter &amp; " / " &amp; Year, so Quarter "3" and Year "NNNN" give "3 / NNNN";
    ''' BuildEmployerPages copies it into the QtrYear slot.
    ''' </summary>
    Friend _reportPeriod As String        '           Quarter/Year       Input XML
    '-------------------------------------------------------------------------------------------------------------------------
    Private _inputDocument As System.Xml.XmlDocument
    Private _outputFilePath As String
    '-------------------------------------------------------------------------------------------------------------------------
    Protected _reportDataElement As System.Xml.XmlElement
    ''' <summary>
    ''' The page element being filled. BuildEmployerPages appends it to _reportDataElement when it
    ''' is full and then replaces it with the next PageN element.
    ''' </summary>
    Protected _currentPageElement As System.Xml.XmlElement
    Protected _pageLength As Single
    '-------------------------------------------------------------------------------------------------------------------------


    Public Sub New()
        MyBase.New()
        '---------------------------------------------------------------------------------------------------------------------
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.DC_Magnetic_Media_Form
        ReportTitle = "District of Columbia Magnetic Media Transmittal Form for Quarterly Wage Reporting"
        IsForm = True
        CanChangeLayout = True
        '---------------------------------------------------------------------------------------------------------------------
        IsPageNumbered = False
        IsSorted = False
        IsBusy = True
        AllowPrintOptions = False
        '---------------------------------------------------------------------------------------------------------------------
        Me.ApplyPrinterSettings(True, False, "**", 0)
        '---------------------------------------------------------------------------------------------------------------------
    End Sub


    ''' <summary>
    ''' The steps run in a fixed order: BuildReportXml first, then the header elements and layout,
    ''' then the pages. ReportData joins the root only after every page is built. If //Title,
    ''' //ReportPeriod/Quarter or //ReportPeriod/Year is missing from XmlDoc, SelectSingleNode
    ''' returns Nothing and the InnerText read throws.
    ''' </summary>
    Friend Sub BuildReport(ByVal XmlDoc As System.Xml.XmlDocument, ByVal pval_OutputFilePath As String)
        '---------------------------------------------------------------------------------------------------------------------
        BuildReportXml()
        '------------------------------------------------------------
        _inputDocument = XmlDoc
        _outputFilePath = pval_OutputFilePath
        '------------------------------------------------------------
        _baseReportTitle = _inputDocument.SelectSingleNode("//Title").InnerText
        _reportPeriod = _inputDocument.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " / "
        _reportPeriod = _reportPeriod & _inputDocument.SelectSingleNode("//ReportPeriod/Year").InnerText
        '------------------------------------------------------------
        Dim xe As System.Xml.XmlElement
        xe = Document.CreateElement("Title") : xe.InnerText = ReportTitle
        xe = Document.CreateElement("BaseReport") : xe.InnerText = _baseReportTitle
        Document.DocumentElement.AppendChild(xe)
        xe = Document.CreateElement("Period") : xe.InnerText = _reportPeriod
        Document.DocumentElement.AppendChild(xe)
        '------------------------------------------------------------
        WriteLayoutXml()
        '--------------------------------------------------
        _reportDataElement = Document.CreateElement("ReportData")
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
    ''' One employer row. Name, FEIN and UIAcct come from its E record, and Remit comes from a T
    ''' record read after it. Because it is a Structure, the row is copied by value into the list
    ''' when stored.
    ''' </summary>
    Private Structure EmployerType
        Dim Name As String
        Dim FEIN As String
        Dim UIAcct As String
        Dim Remit As Decimal
    End Structure

    ''' <summary>
    ''' Needs _reportPeriod, _currentPageElement and _reportDataElement set by BuildReport first;
    ''' with _currentPageElement still Nothing, the AppendChild that places XmitFormData throws.
    ''' Reading and paging are two passes: the file fills a list, and the list is then split into
    ''' pages.
    ''' </summary>
    Friend Sub BuildEmployerPages(ByVal pvalFilePath As String)
        '---------------------------------------------------------------------------------------------------------------------
        Dim lbln_HaveAnyCompaniesBeenRead As Boolean
        Dim ldec_Total As Decimal
        Dim lint_PageLineCounter, lint_CompanyCounter, lint_EmployeeCounter As Integer
        Dim lint_PageCounter As Integer = 1
        Dim larr_Processed_Companies As New ArrayList
        Dim lstrm_General As System.IO.StreamReader
        Dim lstr_Line As String
        Dim lstru_Employer As EmployerType
        Dim xeL As System.Xml.XmlElement
        Dim xeL1 As System.Xml.XmlElement
        Dim lstr_QtrYear As String = ""
        '--------------------------------------------------
        lint_CompanyCounter = 0 : lint_EmployeeCounter = 0
        ldec_Total = 0
        lbln_HaveAnyCompaniesBeenRead = False
        '--------------------------------------------------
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
        xeL1 = Document.CreateElement("FEIN") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterFein()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("DCAccountNumber") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetDcAccountNumber()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("DCTestData") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetDcTestData()
        xeL.AppendChild(xeL1)

        '-----------------------------------
        xeL1 = Document.CreateElement("QtrYear") : xeL1.InnerText = _reportPeriod : xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("EmployerCount") : xeL1.InnerText = "" : xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("EmployeeCount") : xeL1.InnerText = "" : xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("TotalRemit") : xeL1.InnerText = "" : xeL.AppendChild(xeL1)
        '-----------------------------------
        _currentPageElement.AppendChild(xeL)
        '--------------------------------------------------
        Try
            lstrm_General = New System.IO.StreamReader(pvalFilePath)
            While lstrm_General.Peek >= 0
                lstr_Line = lstrm_General.ReadLine()
                ' An empty line matches no record type. Any error other than IOException ends
                ' reading with a warning: employers already stored still print, but the one being
                ' read is dropped.
                If lstr_Line.StartsWith("E", StringComparison.Ordinal) Then
                    If lbln_HaveAnyCompaniesBeenRead = True Then
                        larr_Processed_Companies.Add(lstru_Employer)
                    End If
                    lint_CompanyCounter = lint_CompanyCounter + 1
                    lstru_Employer = New EmployerType
                    lstru_Employer.Name = lstr_Line.Substring(23, 50).Trim()
                    lstru_Employer.FEIN = lstr_Line.Substring(5, 9).Trim()
                    lstru_Employer.UIAcct = (lstr_Line.Substring(172, 15)).Trim()
                    lbln_HaveAnyCompaniesBeenRead = True
                Else
                    ' S records raise only the file-wide employee count; no count is kept per
                    ' employer.
                    If lstr_Line.StartsWith("S", StringComparison.Ordinal) Then
                        lint_EmployeeCounter = lint_EmployeeCounter + 1
                    Else
                        If lstr_Line.StartsWith("T", StringComparison.Ordinal) Then
                            ' Columns 174-184 hold whole cents, so "00000123456" becomes 1234.56.
                            ' A second T for the same employer replaces Remit but still adds to
                            ' the total. A T before any E adds to the total but to no stored row,
                            ' because the first E replaces the structure.
                            lstru_Employer.Remit = CDec(lstr_Line.Substring(174, 11)) / 100
                            ldec_Total = ldec_Total + (CDec(lstr_Line.Substring(174, 11)) / 100)
                        End If
                    End If
                End If
            End While
            ' The last employer has no following E to store it, so it is added here.
            If lbln_HaveAnyCompaniesBeenRead = True Then
                larr_Processed_Companies.Add(lstru_Employer)
            End If
        Catch eX_IO As System.IO.IOException
            MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch eX As Exception
            MessageBox.Show("The magnetic media file could not be read completely. Some employers may be missing from the form.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If lstrm_General IsNot Nothing Then lstrm_General.Close()
        End Try
        '--------------------------------------------------------------------------------------------
        lint_PageCounter = 1 : lint_PageLineCounter = 0
        '-----------------------------------
        For Each lstru_Employer In larr_Processed_Companies
            ' And binds tighter than Or, so this means (page 1 and 16 rows) or 27 rows: Page1
            ' takes 16 companies and later pages take 27. For 50 employers that gives 16, 27 and 7
            ' rows, and LastPage2 ends at 3. The check runs before each add, so no empty trailing
            ' page is made.
            If lint_PageCounter = 1 And lint_PageLineCounter >= 16 Or lint_PageLineCounter >= 27 Then
                _reportDataElement.AppendChild(_currentPageElement)
                lint_PageLineCounter = 0
                lint_PageCounter += 1
                _currentPageElement = Document.CreateElement("Page" & CStr(lint_PageCounter))
            End If
            '--------------------------------------------------------------------------------
            xeL = Document.CreateElement("Company")
            xeL1 = Document.CreateElement("Name") : xeL1.InnerText = lstru_Employer.Name : xeL.AppendChild(xeL1)
            xeL1 = Document.CreateElement("FEIN") : xeL1.InnerText = lstru_Employer.FEIN : xeL.AppendChild(xeL1)
            xeL1 = Document.CreateElement("UIAcct") : xeL1.InnerText = lstru_Employer.UIAcct : xeL.AppendChild(xeL1)
            xeL1 = Document.CreateElement("Remittance") : xeL1.InnerText = Format(lstru_Employer.Remit, "0.00") : xeL.AppendChild(xeL1)
            '--------------------------------------------------------------------------------
            _currentPageElement.AppendChild(xeL)
            lint_PageLineCounter += 1
            '--------------------------------------------------------------------------------
        Next
        '-----------------------------------
        _reportDataElement.AppendChild(_currentPageElement)
        '--------------------------------------------------
        _reportDataElement.SelectSingleNode("//XmitFormData/EmployerCount").InnerText = CStr(lint_CompanyCounter)
        _reportDataElement.SelectSingleNode("//XmitFormData/EmployeeCount").InnerText = CStr(lint_EmployeeCounter)
        ' Written with CStr rather than the "0.00" pattern used for each Remittance, so its
        ' decimal places follow the Decimal value.
        _reportDataElement.SelectSingleNode("//XmitFormData/TotalRemit").InnerText = CStr(ldec_Total)
        '--------------------------------------------------------------------------------------------
        LastPage2 = lint_PageCounter
        '--------------------------------------------------------------------------------------------
    End Sub


End Class

End Namespace
