' Builds the page XML of the Georgia transmittal form from a fixed-width magnetic media file.
' BuildReport reads the title and period end from the input XML, writes them and the layout under
' Document's root, and calls BuildEmployerPages. That method puts transmitter details and empty
' count slots on Page1, reads N and Y records into employer rows, looks up each employer's name
' and FEIN in the input XML's TransmittalCompanies list, and splits the rows into pages.
' BuildReport then appends ReportData to the root and shows the display window.
Namespace Reports

Friend Class GeorgiaMagneticMediaReport
    Inherits ReportBase
    '-------------------------------------------------------------------------------------------------------------------------
    'Output data, for Georgia Magnetic Media Transmittal Form:
    '-------------------------------------------------------------------------------------------------------------------------
    Friend _baseReportTitle As String     '           Report title;      Input XML
    ''' <summary>
    ''' Raw text of //ReportPeriod/DateEnd, written unchanged into Period.
    ''' </summary>
    Friend _periodEnd As String           '           Period             Input XML
    '-------------------------------------------------------------------------------------------------------------------------
    Private _inputDocument As System.Xml.XmlDocument
    Private _outputFilePath As String
    Protected _reportDataElement As System.Xml.XmlElement
    ''' <summary>
    ''' The page element being filled; at each page break it is appended to _reportDataElement and
    ''' replaced by the next PageN element.
    ''' </summary>
    Protected _currentPageElement As System.Xml.XmlElement
    Protected _pageLength As Single
    '-------------------------------------------------------------------------------------------------------------------------


    Public Sub New()
        MyBase.New()
        '---------------------------------------------------------------------------------------------------------------------
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Georgia_Magnetic_Media_Form
        ReportTitle = "Georgia Magnetic Media Transmittal Form"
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
    ''' BuildReportXml runs first, and _inputDocument must be set before BuildEmployerPages, which
    ''' searches it for company details. If //Title or //ReportPeriod/DateEnd is missing,
    ''' SelectSingleNode returns Nothing and the InnerText read throws.
    ''' </summary>
    Friend Sub BuildReport(ByVal XmlDoc As System.Xml.XmlDocument, ByVal pval_OutputFilePath As String)
        '---------------------------------------------------------------------------------------------------------------------
        BuildReportXml()
        '------------------------------------------------------------
        _inputDocument = XmlDoc
        _outputFilePath = pval_OutputFilePath
        '------------------------------------------------------------
        _baseReportTitle = _inputDocument.SelectSingleNode("//Title").InnerText
        _periodEnd = _inputDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
        '------------------------------------------------------------
        Dim xe As System.Xml.XmlElement
        xe = Document.CreateElement("Title") : xe.InnerText = ReportTitle
        xe = Document.CreateElement("BaseReport") : xe.InnerText = _baseReportTitle
        Document.DocumentElement.AppendChild(xe)
        xe = Document.CreateElement("Period") : xe.InnerText = _periodEnd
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
    End Sub

    ''' <summary>
    ''' One employer row. UIAcct and Wages come from its N record, Name and FEIN from the input XML,
    ''' and Employees is counted from matching Y records. As a Structure, the row is copied into the
    ''' list by value.
    ''' </summary>
    Private Structure EmployerType
        Dim Name As String
        Dim FEIN As String
        Dim UIAcct As String
        Dim Employees As Decimal
        Dim Wages As Decimal
    End Structure

    ''' <summary>
    ''' Needs _inputDocument, _currentPageElement and _reportDataElement set by BuildReport first.
    ''' The file is read into a list in one pass, and the list is split into pages in a second pass.
    ''' </summary>
    Friend Sub BuildEmployerPages(ByVal pvalFilePath As String)
        '---------------------------------------------------------------------------------------------------------------------
        Dim lbln_HaveAnyCompaniesBeenRead, lbln_FoundEmployerAcct As Boolean
        Dim lint_PageLineCounter, lint_CompanyCounter, lint_EmployeeCounter As Integer
        Dim lint_PageCounter As Integer = 1
        Dim larr_Processed_Companies As New ArrayList
        Dim lstrm_General As System.IO.StreamReader
        Dim lstr_Employer_Account, lstr_Line As String
        Dim lstru_Employer As EmployerType
        Dim xeL, xeL1 As System.Xml.XmlElement
        Dim lxln_Element As System.Xml.XmlNode
        Dim lstr_QtrYear As String = ""
        '--------------------------------------------------
        lstr_Employer_Account = ""
        lint_CompanyCounter = 0 : lint_EmployeeCounter = 0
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
        xeL1 = Document.CreateElement("Email") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterEmail()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("FEIN") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterFein()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("TestData") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetGaTestData()
        xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("Media") : xeL1.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterMedia()
        xeL.AppendChild(xeL1)

        '-----------------------------------
        xeL1 = Document.CreateElement("EmployerCount") : xeL1.InnerText = "" : xeL.AppendChild(xeL1)
        xeL1 = Document.CreateElement("EmployeeCount") : xeL1.InnerText = "" : xeL.AppendChild(xeL1)
        '-----------------------------------
        _currentPageElement.AppendChild(xeL)
        '--------------------------------------------------------------------------------------------
        lint_PageCounter = 1 : lint_PageLineCounter = 0
        '-----------------------------------
        xeL = Document.CreateElement("Company")
        '--------------------------------------------------
        Try
            lstrm_General = New System.IO.StreamReader(pvalFilePath)
            While lstrm_General.Peek >= 0
                lstr_Line = lstrm_General.ReadLine()
                ' An empty line matches no record type. Errors other than IOException end
                ' reading with a warning: employers already stored still print, but the one in
                ' progress is dropped.
                If lstr_Line.StartsWith("N", StringComparison.Ordinal) Then
                    If lbln_HaveAnyCompaniesBeenRead = True Then
                        larr_Processed_Companies.Add(lstru_Employer)
                    End If
                    lint_CompanyCounter = lint_CompanyCounter + 1
                    lstru_Employer = New EmployerType
                    lstr_Employer_Account = lstr_Line.Substring(1, 8).Trim()
                    lstru_Employer.UIAcct = lstr_Employer_Account
                    lstru_Employer.Wages = CDec(lstr_Line.Substring(29, 11)) / 100
                    lbln_HaveAnyCompaniesBeenRead = True
                    lbln_FoundEmployerAcct = False
                    '-----------------------------------
                    For Each lxln_Element In _inputDocument.SelectNodes("//TransmittalCompanies/Company")
                        If lxln_Element.SelectSingleNode("Account").InnerText = lstr_Employer_Account Then
                            lstru_Employer.Name = lxln_Element.SelectSingleNode("Name").InnerText
                            lstru_Employer.FEIN = lxln_Element.SelectSingleNode("FEIN").InnerText
                            lbln_FoundEmployerAcct = True
                            Exit For
                        End If
                    Next
                    '---------------------------
                    If lbln_FoundEmployerAcct = False Then
                        lstru_Employer.Name = "Unknown"
                        lstru_Employer.FEIN = "Unknown"
                    End If
                Else
                    If lstr_Line.StartsWith("Y", StringComparison.Ordinal) Then
                        ' The trimmed columns 2-9 must equal the stored trimmed account. A Y
                        ' record before any N record meets an unset account and is not counted.
                        If lstr_Line.Substring(1, 8).Trim() = lstru_Employer.UIAcct Then
                            lstru_Employer.Employees += 1
                            lint_EmployeeCounter = lint_EmployeeCounter + 1
                        End If
                    End If
                End If
            End While
            ' The last employer has no later N to store it, so it is added here.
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
        '-----------------------------------------------------------
        For Each lstru_Employer In larr_Processed_Companies
            ' And binds tighter than Or, so this means (page 1 and 20 rows) or 50 rows: Page1
            ' takes 20 companies and later pages take 50. For 75 employers that gives 20, 50 and 5
            ' rows, and LastPage2 becomes 3. The check runs before each add, so no empty trailing
            ' page is made.
            If lint_PageCounter = 1 And lint_PageLineCounter >= 20 Or lint_PageLineCounter >= 50 Then
                _reportDataElement.AppendChild(_currentPageElement)
                lint_PageLineCounter = 0
                lint_PageCounter += 1
                _currentPageElement = Document.CreateElement("Page" & CStr(lint_PageCounter))
            End If
            '--------------------------------------------------------------------------------
            xeL = Document.CreateElement("Company")
            xeL1 = Document.CreateElement("Name") : xeL1.InnerText = lstru_Employer.Name : xeL.AppendChild(xeL1)
            xeL1 = Document.CreateElement("Account") : xeL1.InnerText = lstru_Employer.UIAcct : xeL.AppendChild(xeL1)
            xeL1 = Document.CreateElement("FEIN") : xeL1.InnerText = lstru_Employer.FEIN : xeL.AppendChild(xeL1)
            ' Employees is a Decimal holding a whole count, so CStr gives for example "3". Wages
            ' come only from the N record and are not summed from Y records.
            xeL1 = Document.CreateElement("EmCount") : xeL1.InnerText = CStr(lstru_Employer.Employees) : xeL.AppendChild(xeL1)
            xeL1 = Document.CreateElement("Wages") : xeL1.InnerText = Format(lstru_Employer.Wages, "0.00") : xeL.AppendChild(xeL1)
            '--------------------------------------------------------------------------------
            _currentPageElement.AppendChild(xeL)
            lint_PageLineCounter += 1
            '--------------------------------------------------------------------------------
        Next
        '-----------------------------------------------------------
        _reportDataElement.AppendChild(_currentPageElement)
        '-----------------------------------
        _reportDataElement.SelectSingleNode("//XmitFormData/EmployerCount").InnerText = CStr(lint_CompanyCounter)
        _reportDataElement.SelectSingleNode("//XmitFormData/EmployeeCount").InnerText = CStr(lint_EmployeeCounter)
        '--------------------------------------------------------------------------------------------
        LastPage2 = lint_PageCounter
        '--------------------------------------------------------------------------------------------
    End Sub

End Class

End Namespace
