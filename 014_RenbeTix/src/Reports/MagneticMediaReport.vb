' Builds fixed-width wage report files, and an XML state UI return, for derived classes that
' supply the per-state details. A run starts with InitializeReport, which loads the company list,
' the reporting period and the ReportLogger that later steps write to. The file path then goes
' through OpenOutputFile, repeated WriteRecord calls fed by the Build* record functions, and
' CloseFile. The XML path goes through BuildTransmissionHeader, BuildStateReturnXml, AddUiWages
' and AddPaymentSection, then FinishElectronicFile. WriteRecord moves output onto a new disk and
' file name when the free-space count runs out. Two shared lookups map a report identifier to its
' state class's file name or prefix.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
''' <summary>
''' Cannot be created directly. Each state report derives from it, sets ReportCode, and may change
''' RecordLength, WriteWithoutNewLine, ZipAfterWrite, ZeroPad or DecimalSeparator before writing.
''' The fields carry one run's state from call to call, so an instance serves one report run at a
''' time. fileSpec, freeSectors and sectorCount change as WriteRecord moves across disks, and
''' FileSequence only grows, except when a new file fails to open.
''' </summary>
Friend MustInherit Class MagneticMediaReport
    Protected ReportTitle As String                     ' Report Name
    ''' <summary>
    ''' Besides naming the output, it forms the settings key "&lt;ReportCode&gt; File Spec" read by
    ''' OpenOutputFile and FinishElectronicFile. NextFileName compares it with values such as "CO UI
    ''' " that end in a space, so the exact text, trailing space included, decides which file name
    ''' pattern is used.
    ''' </summary>
    Protected ReportCode As String                      ' Report Filename Prefix
    ''' <summary>
    ''' Width that WriteRecord cuts every record to, and the record size CheckDisk divides free
    ''' space by. The RA, RE, RS and RF builders place fields at offsets up to 512, so their whole
    ''' layout reaches the file only when a derived class raises this to 512. At 275, WriteRecord
    ''' keeps just the first 275 characters.
    ''' </summary>
    Protected RecordLength As Integer = 275             ' Record Length
    ''' <summary>
    ''' Chooses Write over WriteLine in WriteRecord, so the file becomes one continuous run of
    ''' fixed-width records with no line breaks.
    ''' </summary>
    Protected WriteWithoutNewLine As Boolean = False    ' Write records without line break
    ''' <summary>
    ''' Zipping works on fileSpec alone, so after a disk change only the last file opened is
    ''' archived.
    ''' </summary>
    Protected ZipAfterWrite As Boolean = False          ' Zip file?
    Protected PeriodStart As Date                       ' Date Start
    Protected PeriodEnd As Date                         ' Date End
    ''' <summary>
    ''' Filled by InitializeReport with either the current company's id or every active company
    ''' flagged for inclusion, in list order, and may be empty. FinishElectronicFile logs its length
    ''' as the company total.
    ''' </summary>
    Protected CompanyIds() As Integer                   ' Company Ids
    ''' <summary>
    ''' Full path of the file being written. OpenOutputFile reads it from settings, NextFileName
    ''' replaces it on each disk change, and CloseFile and ZipOutputFile act on whatever value it
    ''' holds at the end.
    ''' </summary>
    Private fileSpec As String                          ' File spec
    Private outputStream As FileStream                  ' File stream
    Private outputWriter As StreamWriter                ' Stream writer
    ''' <summary>
    ''' Record slots free, from CheckDisk. 0 means the drive was not ready or the check, or the
    ''' next-disk prompt of WriteRecord, was cancelled.
    ''' </summary>
    Private freeSectors As Long                         ' Total sectors free on disk
    ''' <summary>
    ''' Records written to the current disk. Reset to 0 by OpenOutputFile and by each disk change,
    ''' and compared with freeSectors in WriteRecord.
    ''' </summary>
    Private sectorCount As Integer                      ' Sector counter
    Protected ReservedCounter As Integer
    ''' <summary>
    ''' TotalEmployees and TotalCompanies are only read here, by CloseFile, which logs them. Nothing
    ''' in this class changes them.
    ''' </summary>
    Protected TotalEmployees As Integer                 ' Number of employees in file
    Protected TotalCompanies As Integer                 ' Number of companies reported

    Protected ReservedTotalA As Long
    Protected ReservedTotalB As Long
    Protected ReservedTotalC As Long
    ''' <summary>
    ''' CloseFile writes it as 13 zero-padded digits into the finished file when asked to. Nothing
    ''' in this class sets it.
    ''' </summary>
    Protected ControlTotal As Long                      ' Control total written into the file
    Protected ReservedIndexA As Integer
    Protected ReservedIndexB As Integer
    Protected ReservedIndexC As Integer
    ''' <summary>
    ''' Created by InitializeReport. OpenOutputFile, CloseFile, FinishElectronicFile and most
    ''' builders write to it without checking, so InitializeReport must run before any of them.
    ''' </summary>
    Protected ReportLogger As MagneticMediaLogReport    ' Report Logger
    ''' <summary>
    ''' Output XML tree, created fresh by BuildTransmissionHeader. BuildStateReturnXml, AddUiWages
    ''' and AddPaymentSection add to it, and FinishElectronicFile saves it.
    ''' </summary>
    Protected Document As XmlDocument
    Protected TransmissionElement As XmlElement
    ''' <summary>
    ''' Never assigned in this class. BuildStateReturnXml appends its StateReturn to it, so it must
    ''' already hold an element of Document by then.
    ''' </summary>
    Protected StateReturnsElement As XmlElement
    Protected StateReturnElement As XmlElement
    ''' <summary>
    ''' Set by BuildStateReturnXml. AddUiWages and AddPaymentSection append under it, so they must
    ''' follow that call.
    ''' </summary>
    Protected StateUiElement As XmlElement
    Protected Const SpaceChar As Char = " "c    ' space character (subclasses call Strings.Space(n) as Space(n))
    ''' <summary>
    ''' Fill character for every zero-padded numeric field, including the control total, month
    ''' numbers and the amount fields. The four properties that follow all return it, so changing it
    ''' here changes each alias too.
    ''' </summary>
    Protected ZeroPad As Char = "0"c        ' numeric padding
    ' The state files name the numeric padding character in their own ways.
    Protected ReadOnly Property PadChar As Char
        Get
            Return ZeroPad
        End Get
    End Property
    Protected ReadOnly Property ZeroChar As Char
        Get
            Return ZeroPad
        End Get
    End Property
    Protected ReadOnly Property PaddingChar As Char
        Get
            Return ZeroPad
        End Get
    End Property
    Protected ReadOnly Property FillerZero As Char
        Get
            Return ZeroPad
        End Get
    End Property
    ''' <summary>
    ''' BuildSsaRecord deletes this character from the UI wage text before zero-padding, so
    ''' "1234.56" becomes "00000123456".
    ''' </summary>
    Protected DecimalSeparator As Char = "."c   ' numeric unpadding
    ''' <summary>
    ''' Starts at 1 for the first file. NextFileName adds one before building each later name, so
    ''' the second disk gets 2. WriteRecord takes one back when that file cannot be opened, so the
    ''' retry reuses the number.
    ''' </summary>
    Protected FileSequence As Integer = 1   ' File number

    ''' <summary>
    ''' Maps a state UI report identifier to the output file name its state class gives. Only the
    ''' CO, HI, IL, UT and WA cases pass newDate on. PR shares PA's name, and an identifier not
    ''' listed returns an empty string.
    ''' </summary>
    Public Shared Function GetFormNameForDate(uiDict As RpIdentifier, newDate As Date) As String
        Select Case uiDict
            Case RpIdentifier.AL_UIMagMedia : Return AlabamaWageReport.GetOutputFileName()
            Case RpIdentifier.AR_UIMagMedia : Return ArkansasWageReport.GetOutputFileName()
            Case RpIdentifier.AZ_UIMagMedia : Return ArizonaWageReport.GetOutputFileName()
            Case RpIdentifier.CA_UIMagMedia : Return CaWageReport.GetReportCode()
            Case RpIdentifier.CO_UIMagMedia : Return CoWageReport.BuildFileName(newDate)
            Case RpIdentifier.CT_UIMagMedia : Return CtWageReport.GetReportCode()
            Case RpIdentifier.D2_UIMagMedia : Return DcWageReport.OutputFileName()
            Case RpIdentifier.DE_UIMagMedia : Return DeWageReport.OutputFileName()
            Case RpIdentifier.FL_UIMagMedia : Return FloridaUiReturnBuilder.GetFileName()
            Case RpIdentifier.GA_UIMagMedia : Return UiWageFileBuilder.GetWageFileName()
            Case RpIdentifier.HI_UIMagMedia : Return HiWageFile.BuildFileName(newDate)
            Case RpIdentifier.IA_UIMagMedia : Return IaWageFile.GetFileName()
            Case RpIdentifier.ID_UIMagMedia : Return IdWageFile.GetFileName()
            Case RpIdentifier.IL_UIMagMedia : Return IllinoisUiReport.BuildFileName(newDate)
            Case RpIdentifier.IN_UIMagMedia : Return IndianaUiReport.GetFileName()
            Case RpIdentifier.KS_UIMagMedia : Return KansasUiReport.GetFileName()
            Case RpIdentifier.KY_UIMagMedia : Return KentuckyUiReport.GetFileName()
            Case RpIdentifier.LA_UIMagMedia : Return LouisianaW2Report.GetReportName()
            Case RpIdentifier.MA_UIMagMedia : Return MassachusettsQuarterlyWages.GetQuarterlyFileName()
            Case RpIdentifier.MD_UIMagMedia : Return MarylandUiWages.GetUiWagesFileName()
            Case RpIdentifier.ME_UIMagMedia : Return MaineUiWages.GetUiWagesExportName()
            Case RpIdentifier.MI_UIMagMedia : Return MichiganUiReport.GetFileName()
            Case RpIdentifier.MN_UIMagMedia : Return MinnesotaW2Report.GetFileName()
            Case RpIdentifier.MO_UIMagMedia : Return MissouriUiWageReport.GetFileName()
            Case RpIdentifier.MS_UIMagMedia : Return MississippiUiWageReport.GetFileName()
            Case RpIdentifier.MT_UIMagMedia : Return MontanaUiReport.GetWageFileName()
            Case RpIdentifier.NC_UIMagMedia : Return NorthCarolinaUiReport.GetWageFileName()
            Case RpIdentifier.ND_UIMagMedia : Return NorthDakotaUiReport.GetTransmitterFileName()
            Case RpIdentifier.NE_UIMagMedia : Return NebraskaUiReport2.GetWageFileName()
            Case RpIdentifier.NH_UIMagMedia : Return NewHampshireUiReport.GetReportFileName()
            Case RpIdentifier.NJ_UIMagMedia : Return NewJerseyUiReport.GetReportFileName()
            Case RpIdentifier.NV_UIMagMedia : Return NevadaUiReport.GetReportFileName()
            Case RpIdentifier.NY_UIMagMedia : Return NewYorkUiReport.GetReportFileName()
            Case RpIdentifier.OH_UIMagMedia : Return OhUiWageExport.FileName()
            Case RpIdentifier.OK_UIMagMedia : Return OkUiWageExport.FileName()
            Case RpIdentifier.OR_UIMagMedia : Return OrUiWageReport.FileName()
            Case RpIdentifier.PA_UIMagMedia : Return PaUiWageExport.FileName()
            Case RpIdentifier.PR_UIMagMedia : Return PaUiWageExport.FileName()
            Case RpIdentifier.RI_UIMagMedia : Return RhodeIslandWageExporter.GetFileName()
            Case RpIdentifier.SC_UIMagMedia : Return ScWageExporter.GetFileName()
            Case RpIdentifier.SD_UIMagMedia : Return SdEmployerFileExporter.GetFileName()
            Case RpIdentifier.TN_UIMagMedia : Return TennesseeWageExporter.GetFileName()
            Case RpIdentifier.TX_UIMagMedia : Return TexasWageFile.GetFileName()
            Case RpIdentifier.UT_UIMagMedia : Return UtahWageFile.BuildFileName(newDate)
            Case RpIdentifier.VA_UIMagMedia : Return VirginiaWageFile.GetFileName()
            Case RpIdentifier.VT_UIMagMedia : Return VermontWageFile.GetFileName()
            Case RpIdentifier.WA_UIMagMedia : Return WashingtonUiReport.BuildFileName(newDate)
            Case RpIdentifier.WI_UIMagMedia : Return WisconsinUiReport.GetStateAccountPrefix()
            Case RpIdentifier.WV_UIMagMedia : Return WestVirginiaUiReport.GetFileName()
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Same dispatch as GetFormNameForDate, but returns each state's prefix, label or header text
    ''' instead of a file name. PR again uses PA's value, and an unlisted identifier gives an empty
    ''' string.
    ''' </summary>
    Public Shared Function GetFormName(uiDict As RpIdentifier) As String
        Select Case uiDict
            Case RpIdentifier.AL_UIMagMedia : Return AlabamaWageReport.GetReportPrefix()
            Case RpIdentifier.AR_UIMagMedia : Return ArkansasWageReport.GetReportPrefix()
            Case RpIdentifier.AZ_UIMagMedia : Return ArizonaWageReport.GetReportPrefix()
            Case RpIdentifier.CA_UIMagMedia : Return CaWageReport.GetPrefix()
            Case RpIdentifier.CO_UIMagMedia : Return CoWageReport.GetPrefix()
            Case RpIdentifier.CT_UIMagMedia : Return CtWageReport.GetPrefix()
            Case RpIdentifier.D2_UIMagMedia : Return DcWageReport.UiPrefix()
            Case RpIdentifier.DE_UIMagMedia : Return DeWageReport.UiPrefix()
            Case RpIdentifier.FL_UIMagMedia : Return FloridaUiReturnBuilder.GetFilePrefix()
            Case RpIdentifier.GA_UIMagMedia : Return UiWageFileBuilder.GetWageFilePrefix()
            Case RpIdentifier.HI_UIMagMedia : Return HiWageFile.GetPrefix()
            Case RpIdentifier.IA_UIMagMedia : Return IaWageFile.GetPrefix()
            Case RpIdentifier.ID_UIMagMedia : Return IdWageFile.GetPrefix()
            Case RpIdentifier.IL_UIMagMedia : Return IllinoisUiReport.GetLabel()
            Case RpIdentifier.IN_UIMagMedia : Return IndianaUiReport.GetLabel()
            Case RpIdentifier.KS_UIMagMedia : Return KansasUiReport.GetLabel()
            Case RpIdentifier.KY_UIMagMedia : Return KentuckyUiReport.GetLabel()
            Case RpIdentifier.LA_UIMagMedia : Return LouisianaW2Report.GetStateLabel()
            Case RpIdentifier.MA_UIMagMedia : Return MassachusettsQuarterlyWages.GetStateLabel()
            Case RpIdentifier.MD_UIMagMedia : Return MarylandUiWages.GetStateLabel()
            Case RpIdentifier.ME_UIMagMedia : Return MaineUiWages.GetStateLabel()
            Case RpIdentifier.MI_UIMagMedia : Return MichiganUiReport.GetStatePrefix()
            Case RpIdentifier.MN_UIMagMedia : Return MinnesotaW2Report.GetStatePrefix()
            Case RpIdentifier.MO_UIMagMedia : Return MissouriUiWageReport.GetStatePrefix()
            Case RpIdentifier.MS_UIMagMedia : Return MississippiUiWageReport.GetStatePrefix()
            Case RpIdentifier.MT_UIMagMedia : Return MontanaUiReport.GetProgramPrefix()
            Case RpIdentifier.NC_UIMagMedia : Return NorthCarolinaUiReport.GetProgramPrefix()
            Case RpIdentifier.ND_UIMagMedia : Return NorthDakotaUiReport.GetProgramPrefix()
            Case RpIdentifier.NE_UIMagMedia : Return NebraskaUiReport2.GetProgramPrefix()
            Case RpIdentifier.NJ_UIMagMedia : Return NewJerseyUiReport.GetStateLabel()
            Case RpIdentifier.NH_UIMagMedia : Return NewHampshireUiReport.GetStateLabel()
            Case RpIdentifier.NV_UIMagMedia : Return NevadaUiReport.GetStateLabel()
            Case RpIdentifier.NY_UIMagMedia : Return NewYorkUiReport.GetStateLabel()
            Case RpIdentifier.OH_UIMagMedia : Return OhUiWageExport.HeaderText()
            Case RpIdentifier.OK_UIMagMedia : Return OkUiWageExport.HeaderText()
            Case RpIdentifier.OR_UIMagMedia : Return OrUiWageReport.HeaderText()
            Case RpIdentifier.PA_UIMagMedia : Return PaUiWageExport.HeaderText()
            Case RpIdentifier.PR_UIMagMedia : Return PaUiWageExport.HeaderText()
            Case RpIdentifier.RI_UIMagMedia : Return RhodeIslandWageExporter.GetStatePrefix()
            Case RpIdentifier.SC_UIMagMedia : Return ScWageExporter.GetStatePrefix()
            Case RpIdentifier.SD_UIMagMedia : Return SdEmployerFileExporter.GetStatePrefix()
            Case RpIdentifier.TN_UIMagMedia : Return TennesseeWageExporter.GetStatePrefix()
            Case RpIdentifier.TX_UIMagMedia : Return TexasWageFile.GetUiPrefix()
            Case RpIdentifier.UT_UIMagMedia : Return UtahWageFile.GetUiPrefix()
            Case RpIdentifier.VA_UIMagMedia : Return VirginiaWageFile.GetUiPrefix()
            Case RpIdentifier.VT_UIMagMedia : Return VermontWageFile.GetUiPrefix()
            Case RpIdentifier.WA_UIMagMedia : Return WashingtonUiReport.GetReportPrefix()
            Case RpIdentifier.WI_UIMagMedia : Return WisconsinUiReport.GetReportPrefix()
            Case RpIdentifier.WV_UIMagMedia : Return WestVirginiaUiReport.GetReportPrefix()
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Must be the first call of a run: it fills CompanyIds, parses PeriodStart and PeriodEnd and
    ''' creates ReportLogger, which later methods use without checking. xDoc must contain
    ''' //ReportPeriod/DateStart, DateEnd and Display, and //Title; a missing node makes InnerText
    ''' fail on Nothing. CDate reads the dates using the current culture.
    ''' </summary>
    Protected Sub InitializeReport(xDoc As XmlDocument)
        Cursor.Current = Cursors.WaitCursor

        ' Build Company IDs list
        Dim _sql As OleDb.OleDbCommand
        Dim _reader As OleDb.OleDbDataReader
        Dim _index As Integer

        ' The setting is stored as text and defaults to "1", so an unset value means current
        ' company only. A value that is not numeric makes CInt throw.
        If CInt(AppState.RegistrySettings.GetSetting("State Mag Media", "Include Company Option", "1")) = 1 Then
            ' Current company only
            _index = 0
            ReDim CompanyIds(_index)
            CompanyIds(_index) = AppState.Company.Id
        Else
            ' The connection is opened here and closed after the reader, so it must be closed when
            ' this runs; opening an already open OleDbConnection throws.
            AppState.Session2.SettingsStore.Connection.Open()
            _sql = New OleDb.OleDbCommand
            _sql.Connection = AppState.Session2.SettingsStore.Connection
            ' Only companies with a nonzero MMInclude and Status 1 are taken, in ListPosition
            ' order, so CompanyIds follows the same order as the company list.
            _sql.CommandText = "SELECT Id FROM aCompany WHERE MMInclude <> 0 AND Status = 1 ORDER BY ListPosition"
            _reader = _sql.ExecuteReader()

            ' Starts at -1 so the first row goes into slot 0. With no rows, CompanyIds stays an
            ' empty array.
            _index = -1
            ReDim CompanyIds(_index)
            Do While _reader.Read()
                _index += 1
                ' ReDim Preserve copies the array into a new one that is one slot larger for each
                ' row read.
                ReDim Preserve CompanyIds(_index)
                CompanyIds(_index) = CInt(_reader.Item("Id"))
            Loop
            _reader.Close()
            AppState.Session2.SettingsStore.Connection.Close()
        End If

        ' Set current start and end dates
        PeriodStart = CDate(xDoc.SelectSingleNode("//ReportPeriod/DateStart").InnerText)
        PeriodEnd = CDate(xDoc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)

        ' Open report log
        Dim title As String = xDoc.SelectSingleNode("//Title").InnerText
        Dim period As String = xDoc.SelectSingleNode("//ReportPeriod/Display").InnerText
        ' Logger title and period text come from xDoc. Every later log line of the run is
        ' collected under them until FlushReportLog completes the log.
        ReportLogger = New MagneticMediaLogReport(title, period)

    End Sub

    ''' <summary>
    ''' Starts a new Document, dropping any earlier tree. Its Transmission root carries the efile
    ''' default namespace and a schema location, and TransmissionHeader and OriginHeaders are added
    ''' under it. Every value written is a fixed literal or cGen.TimeStamp(), and xDoc is not read.
    ''' Must run before BuildStateReturnXml and FinishElectronicFile.
    ''' </summary>
    Protected Sub BuildTransmissionHeader(xDoc As XmlDocument)
        Dim section As XmlElement
        Dim originHeaders As XmlElement
        Dim group As XmlElement
        Dim header As XmlElement
        Dim item As XmlElement

        Dim _TargetNameSpace As String = ""

        Document = New XmlDocument
        Dim xmldeclaration As XmlDeclaration = Document.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        Document.AppendChild(xmldeclaration)

        TransmissionElement = Document.CreateElement("Transmission")
        Dim nsa As XmlAttribute

        TransmissionElement.SetAttribute("xmlns", "http://www.irs.gov/efile")
        TransmissionElement.SetAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        Dim ns As XmlNamespaceManager = New XmlNamespaceManager(Document.NameTable)
        ns.AddNamespace("xsi", "http://www.w3.org/2001/XMLSchema-instance")
        ' CreateAttribute with the xsi prefix and namespace URI produces the qualified
        ' xsi:schemaLocation attribute. Its value pairs the efile namespace with a relative schema
        ' path.
        nsa = Document.CreateAttribute("xsi", "schemaLocation", "http://www.w3.org/2001/XMLSchema-instance")
        nsa.Value = "http://www.irs.gov/efile ..\schemas\Transmission.xsd"
        TransmissionElement.SetAttributeNode(nsa)

        Document.AppendChild(TransmissionElement)

        ' set transmission header
        header = Document.CreateElement("TransmissionHeader")

        ' OriginHeaders is built alongside the header but appended to the root only at the end,
        ' after TransmissionHeader, which fixes their order in the output.
        originHeaders = Document.CreateElement("OriginHeaders")

        item = Document.CreateElement("Jurisdiction")
        item.InnerText = "Test"
        header.AppendChild(item)

        item = Document.CreateElement("TransmissionId")
        item.InnerText = "00000000"
        header.AppendChild(item)

        item = Document.CreateElement("Timestamp")
        item.InnerText = cGen.TimeStamp()
        header.AppendChild(item)

        ' Transmitter holds only ETIN. ProcessType is appended to the header itself, after
        ' Transmitter.
        group = Document.CreateElement("Transmitter")
        header.AppendChild(group)

        item = Document.CreateElement("ETIN")
        item.InnerText = "00000"
        group.AppendChild(item)

        item = Document.CreateElement("ProcessType")
        item.InnerText = "T"
        header.AppendChild(item)

        TransmissionElement.AppendChild(header)

        ' set return header
        group = Document.CreateElement("ReturnOriginHeader")
        originHeaders.AppendChild(group)

        item = Document.CreateElement("OriginId")
        item.InnerText = "00000000"
        group.AppendChild(item)

        ' set origin manifest
        item = Document.CreateElement("Timestamp")
        item.InnerText = cGen.TimeStamp()
        group.AppendChild(item)

        ' itemCount is the literal "1", matching the single ItemReference child added next.
        section = Document.CreateElement("OriginManifest")
        section.SetAttribute("itemCount", "1")

        item = Document.CreateElement("ItemReference")
        item.SetAttribute("contentLocation", "contentLocation")
        section.AppendChild(item)
        group.AppendChild(section)

        ' set originator
        section = Document.CreateElement("Originator")

        item = Document.CreateElement("AgentIdentifier")
        item.InnerText = "A0000000"
        section.AppendChild(item)
        group.AppendChild(section)

        TransmissionElement.AppendChild(originHeaders)

    End Sub

    ''' <summary>
    ''' Returns True with outputStream and outputWriter open on fileSpec, or False after logging or
    ''' showing why; WriteRecord and CloseFile assume a True result. The first two characters of the
    ''' spec, such as "A:", name the drive that CheckDisk measures. A spec shorter than two
    ''' characters throws inside Substring and ends in the general handler.
    ''' </summary>
    Protected Function OpenOutputFile() As Boolean
        Cursor.Current = Cursors.WaitCursor

        fileSpec = AppState.Session2.SettingsStore.GetSetting("State Mag Media", ReportCode & " File Spec", "")

        ReportLogger.AddItem("File Specification: " & fileSpec)

        Try
            freeSectors = CheckDisk(fileSpec.Substring(0, 2), RecordLength)
            ' Zero also covers the user cancelling CheckDisk's own prompt. Returning here leaves
            ' no stream open, and the log records the reason.
            If freeSectors = 0 Then
                ReportLogger.AddItem("Drive not ready or no space available on disk.")
                Return False
            End If

            sectorCount = 0
            ' FileMode.Create replaces an existing file of the same name, and FileShare.None keeps
            ' anything else from opening the file while it is written.
            outputStream = New FileStream(fileSpec, FileMode.Create, FileAccess.Write, FileShare.None)
            outputWriter = New StreamWriter(outputStream)

            Return True
        Catch ex As System.IO.IOException
            Dim msg As String

            ' Ask the user to try again with the possibly corrected condition.
            msg = "The file could not be opened.  This could be because there is no disk " & vbCrLf
            msg &= "in the drive or because the disk is write protected or because there " & vbCrLf
            msg &= "is not enough room on the disk." & vbCrLf
            msg &= "Check the drive and try again." & vbCrLf & vbCrLf
            msg = msg & "File: " & fileSpec
            MessageBox.Show(msg, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Application.DoEvents()

            Cursor.Current = Cursors.Default
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.ToString)

            ' Close the file.
            Try
                outputWriter.Close()
            Catch
            End Try

            Cursor.Current = Cursors.Default
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Pads or cuts sb to RecordLength, writes it, and counts it against the record slots CheckDisk
    ''' found. Setting Length on a StringBuilder drops characters past the limit and would pad with
    ''' null characters if the text were shorter. Every builder starts from RecordLength spaces, so
    ''' only cutting happens. Needs a successful OpenOutputFile first.
    ''' </summary>
    Protected Sub WriteRecord(sb As StringBuilder)
        ' After Cancel on the next-disk prompt the file is closed, so nothing more is written.
        If freeSectors = 0 Then Exit Sub

        ' Set the length
        sb.Length = RecordLength

        ' Put a record
        If WriteWithoutNewLine Then
            outputWriter.Write(sb.ToString)
        Else
            outputWriter.WriteLine(sb.ToString)
        End If
        ' Two slots are held back. With freeSectors at 5262, the disk change starts once
        ' sectorCount reaches 5261, so at most 5261 records go on each disk.
        sectorCount += 1

        ' If Disk is full then insert a new disk.
        If sectorCount > freeSectors - 2 Then

            ' Close the file
            outputWriter.Close()
            ' Writer and stream are both closed before the prompt, so the full file is finished on
            ' the old disk before it is taken out.
            outputStream.Close()

            Application.DoEvents()

' Reached again after a failed space check or a failed open, so the user keeps being asked for
' another disk until a file opens or Cancel is chosen.
InsertNewDisk:
            If MessageBox.Show("The disk is full. Please insert another disk.", _
                               "Next Disk", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button1) = DialogResult.OK Then

                Cursor.Current = Cursors.WaitCursor

                ' Ensure disk drive is ready
                Dim _root As String = Path.GetPathRoot(fileSpec)
                Dim _di As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(_root)
                ' The file list is not used. If the root cannot be read, GetFiles throws, and the
                ' exception leaves WriteRecord, since this part has no handler.
                Dim _fi As System.IO.FileInfo() = _di.GetFiles()
                Application.DoEvents()

                ' A zero here means CheckDisk's own prompt was cancelled or the disk has no room.
                ' Control then returns to the next-disk prompt rather than leaving.
                freeSectors = CheckDisk(fileSpec.Substring(0, 2), RecordLength)
                If freeSectors = 0 Then GoTo InsertNewDisk

                sectorCount = 0
                ' The new name comes from NextFileName, which bumps FileSequence and keeps the old
                ' spec's directory.
                fileSpec = NextFileName()

                Try
                    outputStream = New FileStream(fileSpec, FileMode.Create, FileAccess.Write, FileShare.None)
                    outputWriter = New StreamWriter(outputStream)
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                    ' Undoes NextFileName's increment, so the retry after the prompt calls
                    ' NextFileName again and gets the same number.
                    FileSequence -= 1
                    GoTo InsertNewDisk
                End Try
            Else
                ReportLogger.AddItem("The disk is full. The records after this point were not written.")
                ' Zero makes every later WriteRecord return at once, and makes CloseFile skip the
                ' control total.
                freeSectors = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the path for the next disk's file. Example: FileSequence 1 becomes 2, and for "KS UI
    ''' " the result is the old directory plus "UIWAGE2.TXT". A report code not listed keeps the old
    ''' file name on the new disk. FileNumber adds a leading "0" for sequences up to 9 and is used
    ''' only in the CO name.
    ''' </summary>
    Protected Function NextFileName() As String
        ' Increment the file number used in the file spec
        Dim baseSpec As String
        Dim sFile As String
        Dim sPath As String

        Dim FileNumber As String = ""
        FileSequence += 1
        If FileSequence > 9 Then
            FileNumber = ""
        Else
            FileNumber = "0"
        End If

        ' Allow for multiple files
        Select Case ReportCode
            Case "CO UI "
                sFile = CoWageReport.BuildFileName(PeriodEnd)
                ' Drops the last four characters of the CO name and appends the sequence. At 2 the
                ' new tail is ".02.wdf"; at 12 it is ".12.wdf".
                sFile = sFile.Substring(0, sFile.Length - 4) & "." & FileNumber & FileSequence & ".wdf"
            Case "DC UI " : sFile = "DCWAGE" & FileSequence & ".TXT"
            Case "IN UI " : sFile = "UIWAGE" & FileSequence & ".TXT"
            Case "KS UI " : sFile = "UIWAGE" & FileSequence & ".TXT"
            Case "MO UI " : sFile = "UIWAGE" & FileSequence & ".TXT"
            Case "MT UI " : sFile = "UIWAGE" & FileSequence & ".TXT"
            Case "OH UI " : sFile = "UIWAGE" & FileSequence & ".TXT"
            Case "SC UI " : sFile = "UIWAGE" & FileSequence & ".TXT"
            Case Else : sFile = System.IO.Path.GetFileName(fileSpec)
        End Select
        baseSpec = fileSpec
        ' An empty spec falls back to drive A's root. GetDirectoryName returns Nothing for a root
        ' path, so "A:\" gives Nothing, which is replaced by "A:", and the backslash is added back
        ' next.
        If baseSpec.Length = 0 Then baseSpec = "A:\"
        sPath = System.IO.Path.GetDirectoryName(baseSpec)
        If sPath Is Nothing Then sPath = "A:"
        ' A directory without a trailing backslash gets one, so "A:\DIR\X.TXT" gives "A:\DIR\" and
        ' the file name is joined straight onto it.
        If sPath.Substring(sPath.Length - 1, 1) <> "\" Then
            sPath &= "\"
        End If
        Dim gfs As String = sPath & sFile
        Return gfs
    End Function

    ''' <summary>
    ''' Ends the fixed-width path. It closes the writer, optionally stamps ControlTotal into the
    ''' file, zips when ZipAfterWrite is set, logs the company and employee totals, reopens the
    ''' company through clsCMain with ProgramID, and completes the log. The Try around Close
    ''' swallows the error when no file was ever opened.
    ''' </summary>
    Protected Sub CloseFile(ByVal ProgramID As Integer, Optional ByVal WriteControlTotal As Boolean = False)
        Dim i As Integer
        Dim ss As String = ""

        ' Close the file
        Try
            outputWriter.Close()
        Catch
        End Try

        If WriteControlTotal Then
            ' freeSectors is 0 when OpenOutputFile found no space, or its check was cancelled,
            ' and returned before creating the stream, or when the next-disk prompt was cancelled.
            If freeSectors = 0 Then
                ReportLogger.AddItem("Drive not ready or no space available on disk.")
            Else
                ' write out control total
                i = FreeFile()
                ss = CStr(ControlTotal)
                ss = ss.PadLeft(13, ZeroPad)
                FileOpen(i, fileSpec, OpenMode.Binary)
                For x As Integer = 0 To 12
                    FilePut(i, CChar(ss.Substring(x, 1)), 230 + x)
                Next x
                FileClose(i)
            End If
        End If

        ' Runs after the writer is closed and the control total is in place, so the archive gets
        ' the final content.
        If ZipAfterWrite Then ZipOutputFile()

        ReportLogger.AddItem("")
        ReportLogger.AddItem("Total Companies Reported: " & TotalCompanies)
        ReportLogger.AddItem("Total Employees in File: " & TotalEmployees)
        clsCMain.OpenCompany(OpenCoCaller.Report, ProgramID, "")
        Cursor.Current = Cursors.Default

        ' Close Report Log
        FlushReportLog()

    End Sub

    ''' <summary>
    ''' Zips the file at fileSpec into an archive beside it, with the extension swapped for .zip:
    ''' "A:\UIWAGE.TXT" gives "A:\UIWAGE.zip", and a name without an extension just gets ".zip"
    ''' added. All options are set before ActionDZ, which is assigned last, and ErrorCode is read
    ''' right after it. Only success is logged.
    ''' </summary>
    Protected Sub ZipOutputFile()

        Dim _diF As System.IO.FileInfo
        Dim _Zip As CDZipNET

        _diF = New FileInfo(fileSpec)
        _Zip = New CDZipNET
        _Zip.QuietFlag = True
        If _diF.Extension = "" Then
            _Zip.ZIPFile = _diF.ToString() & ".zip"
        Else
            _Zip.ZIPFile = _diF.DirectoryName & "\" & _diF.Name.Replace(_diF.Extension, "") & ".zip"
        End If
        _Zip.NoDirectoryNamesFlag = True
        _Zip.NoDirectoryEntriesFlag = True
        _Zip.MultiVolumeControl = CDZipNET.MULTIVOLCONTROL.VolOff
        _Zip.ItemList = Chr(34) & fileSpec & Chr(34)
        _Zip.MinorStatusFlag = True
        _Zip.ActionDZ = CDZipNET.DZACTION.ZipFile
        If _Zip.ErrorCode = CDZipNET.ZIPRESPONSE.ZR_OK Then
            ReportLogger.AddItem("")
            ' For a file at a drive root, DirectoryName already ends in a backslash, so the built
            ' path has a doubled one. The log line collapses it.
            ReportLogger.AddItem("File Zipped Successfully at: " & _Zip.ZIPFile.Replace("\\", "\").ToString)
        End If
    End Sub

    ''' <summary>
    ''' Ends the XML path. It re-reads the spec from the same "&lt;ReportCode&gt; File Spec" setting
    ''' OpenOutputFile uses and saves Document there, replacing any existing file. It then logs
    ''' CompanyIds.Length and EmployeeCount rather than TotalCompanies and TotalEmployees, reopens
    ''' the company and completes the log. Document must have been built by BuildTransmissionHeader
    ''' first.
    ''' </summary>
    Protected Sub FinishElectronicFile(ProgramID As Integer, EmployeeCount As Integer)

        fileSpec = AppState.Session2.SettingsStore.GetSetting("State Mag Media", ReportCode & " File Spec", "")
        Document.Save(fileSpec)

        ReportLogger.AddItem("")
        ReportLogger.AddItem("Total Companies Reported: " & CompanyIds.Length)
        ReportLogger.AddItem("Total Employees in File: " & EmployeeCount)

        clsCMain.OpenCompany(OpenCoCaller.Report, ProgramID, "")
        Cursor.Current = Cursors.Default

        ' Close Report Log
        FlushReportLog()

    End Sub

    ''' <summary>
    ''' Both ending paths call this last, after their totals are logged, so every log line is in
    ''' place before Complete.
    ''' </summary>
    Protected Sub FlushReportLog()

        ReportLogger.Complete()

    End Sub

    ''' <summary>
    ''' Builds the "A" transmitter record from cMM_XX_Transmitter values. Every builder here starts
    ''' from RecordLength spaces and Inserts each field at its offset. Each offset equals the length
    ''' inserted so far, so the fields form a prefix and the starting spaces trail behind, until
    ''' WriteRecord cuts them off. A value shorter than its slot leaves the next offset inside the
    ''' trailing spaces, which fills the gap. A value longer than its slot would be split by the
    ''' next Insert, which is why names and addresses are cut.
    ''' </summary>
    Protected Function BuildTransmitterRecord() As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        ' Record Type 
        strbldr.Insert(0, "A")

        ' Tax year
        strbldr.Insert(1, PeriodEnd.Year.ToString)

        ' Filer Fein
        Dim FEIN As String = cMM_XX_Transmitter.GetTransmitterFein().Replace("-", "")
        ' Missing or bad values are only logged; the record is still built with what was supplied,
        ' so the log can list every problem in one run.
        If Not IsValidTaxIdPrefix(FEIN, True) Then ReportLogger.AddItem("  Error: Transmitter's FEIN is missing or invalid.")
        strbldr.Insert(5, FEIN)

        ' Enter Service Bureau Designated Code.
        strbldr.Insert(14, "UTAX")

        ' Filler
        strbldr.Insert(18, New String(" "c, 5))

        ' Transmitter Fiscal Agent Name
        Dim _name As String = cMM_XX_Transmitter.GetTransmitterName().Trim
        If _name.Length = 0 Then ReportLogger.AddItem("  Error: Transmitter's name is missing.")
        ' Upper-cased, then padded and cut to 50, so the name fills exactly offsets 23 to 72.
        ' Street, city and contact name follow the same pattern at their own widths.
        _name = _name.ToUpper.PadRight(50, " "c)
        If _name.Length > 50 Then _name = _name.Substring(0, 50)
        strbldr.Insert(23, _name)

        ' Transmitter address line
        Dim _addr As String = cMM_XX_Transmitter.GetTransmitterStreet().Trim
        If _addr.Length = 0 Then ReportLogger.AddItem("  Error: Transmitter's street address is missing.")
        _addr = _addr.ToUpper.PadRight(40, " "c)
        If _addr.Length > 40 Then _addr = _addr.Substring(0, 40)
        strbldr.Insert(73, _addr)

        ' Transmitter city
        Dim _city As String = cMM_XX_Transmitter.GetTransmitterCity().Trim
        If _city.Length = 0 Then ReportLogger.AddItem("  Error: Transmitter's city is missing.")
        _city = _city.ToUpper.PadRight(25, " "c)
        If _city.Length > 25 Then _city = _city.Substring(0, 25)
        strbldr.Insert(113, _city)

        ' Transmitter state code
        Dim _state As String = cMM_XX_Transmitter.GetTransmitterState().Trim
        If _state.Length = 0 Then ReportLogger.AddItem("  Error: Transmitter's state is missing.")
        _state = _state.ToUpper.PadRight(2, " "c)
        strbldr.Insert(138, _state)

        ' Transmitter filler.
        strbldr.Insert(140, New String(" "c, 13))

        'Transmitter zipcode
        Dim _zip As String = ExtractPart(5, cMM_XX_Transmitter.GetTransmitterPostalCode())
        If _zip.Trim.Length <> 5 Then ReportLogger.AddItem("  Error: Transmitter's postal code is missing or invalid.")
        strbldr.Insert(153, _zip)

        'Transmitter zipcode extension
        _zip = ExtractPart(4, cMM_XX_Transmitter.GetTransmitterPostalCode())
        If _zip.Length = 4 Then _zip = "-" & _zip
        strbldr.Insert(158, _zip)

        ' Contact person name
        Dim _cname As String = cMM_XX_Transmitter.GetTransmitterContactName().Trim
        If _cname.Length = 0 Then ReportLogger.AddItem("  Error: Transmitter's contact name is missing.")
        _cname = _cname.ToUpper.PadRight(30, " "c)
        If _cname.Length > 30 Then _cname = _cname.Substring(0, 30)
        strbldr.Insert(163, _cname)

        ' Contact telephone number
        Dim _ctel As String = cMM_XX_Transmitter.GetTransmitterContactTelephone()
        _ctel = _ctel.Replace("(", "")
        _ctel = _ctel.Replace(")", "")
        _ctel = _ctel.Replace("-", "")
        _ctel = _ctel.Replace(" ", "").Trim
        If _ctel.Length = 0 Then ReportLogger.AddItem(" Error: Transmitter's contact telephone number is missing.")
        _ctel = _ctel.ToUpper.PadRight(10, " "c)
        strbldr.Insert(193, _ctel)

        ' Contact extension
        Dim _cext As String = cMM_XX_Transmitter.GetTransmitterContactExtension().PadRight(4, " "c)
        strbldr.Insert(203, _cext)

        ' Contact fax number
        strbldr.Insert(207, "      ")

        ' Business email address 
        strbldr.Insert(213, " ")

        ' Contact email available
        strbldr.Insert(214, "     ")

        ' Filler
        strbldr.Insert(219, " ")

        ' Report year
        strbldr.Insert(220, New String(" "c, 9))

        ' Filler
        strbldr.Insert(229, New String(" "c, 13))

        ' Date Prepared
        strbldr.Insert(242, Format(Now(), "MMddyyyy"))

        ' Filler
        strbldr.Insert(250, New String(" "c, 25))

        ' Filler
        strbldr.Insert(275, " ")

        ' The final Insert at 275 lands past the default RecordLength, so WriteRecord's cut drops
        ' it.
        Return strbldr

    End Function

    ''' <summary>
    ''' Builds the "B" record from the same transmitter values as BuildTransmitterRecord, at
    ''' different offsets and widths (name 44, street 35, city 20) and without any logging. The FEIN
    ''' is inserted with hyphens removed, but it is not padded or checked.
    ''' </summary>
    Protected Function BuildFileHeaderRecordB() As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        ' Record Type 
        strbldr.Insert(0, "B")

        ' Tax year
        strbldr.Insert(1, PeriodEnd.Year.ToString)

        ' Fiscal Agent Fein
        strbldr.Insert(5, cMM_XX_Transmitter.GetTransmitterFein().Replace("-", ""))

        ' Computer brand
        strbldr.Insert(14, cMM_XX_Transmitter.GetComputerBrand().ToUpper.PadRight(8, " "c))

        ' Filler
        strbldr.Insert(22, "  ")

        ' Prior Year Code Indicator
        strbldr.Insert(24, " ")

        ' Filler
        strbldr.Insert(25, "  ")

        ' Tape Format
        strbldr.Insert(27, "ASC")

        ' Filler
        strbldr.Insert(30, "  ")

        ' Tape Density
        strbldr.Insert(32, "  ")

        ' Service Bureau Code
        strbldr.Insert(34, "UTAX")

        ' Filler
        strbldr.Insert(38, New String(" "c, 108))

        ' Transmitter Fiscal Agent Name
        Dim _name As String = cMM_XX_Transmitter.GetTransmitterName().ToUpper.PadRight(44, " "c)
        ' Padded then cut, so the name is exactly 44 characters. The street and city use the same
        ' pattern at 35 and 20.
        If _name.Length > 44 Then _name = _name.Substring(0, 44)
        strbldr.Insert(146, _name)

        ' Transmitter address line
        Dim _addr As String = cMM_XX_Transmitter.GetTransmitterStreet().ToUpper.PadRight(35, " "c)
        If _addr.Length > 35 Then _addr = _addr.Substring(0, 35)
        strbldr.Insert(190, _addr)

        ' Transmitter city
        Dim _city As String = cMM_XX_Transmitter.GetTransmitterCity().ToUpper.PadRight(20, " "c)
        If _city.Length > 20 Then _city = _city.Substring(0, 20)
        strbldr.Insert(225, _city)

        ' Transmitter state code
        Dim _state As String = cMM_XX_Transmitter.GetTransmitterState().ToUpper.PadRight(2, " "c)
        strbldr.Insert(245, _state)

        ' Transmitter filler.
        strbldr.Insert(247, New String(" "c, 5))

        'Transmitter zipcode
        Dim _zip As String = ExtractPart(5, cMM_XX_Transmitter.GetTransmitterPostalCode())
        strbldr.Insert(252, _zip)

        'Transmitter zipcode extension
        _zip = ExtractPart(4, cMM_XX_Transmitter.GetTransmitterPostalCode())
        If _zip.Length = 4 Then _zip = "-" & _zip
        strbldr.Insert(257, _zip)

        ' Contact telephone number
        strbldr.Insert(262, New String(" "c, 13))

        ' Filler
        strbldr.Insert(275, " ")

        Return strbldr

    End Function

    ''' <summary>
    ''' Builds the "E" employer record for the company in xDoc, reading //Company, //TaxState,
    ''' //ReportPeriod/DateEnd and //Employee nodes. Every node read must exist, or InnerText fails
    ''' on Nothing. Problems are logged, and the record is still returned.
    ''' </summary>
    Protected Function BuildCompanyRecord(xDoc As XmlDocument) As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        ' Record Type 
        strbldr.Insert(0, "E")

        ' Tax year for the enclosed wage data
        strbldr.Insert(1, CDate(xDoc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText).Year.ToString)

        Dim Fein As String = xDoc.SelectSingleNode("//Company/FEIN").InnerText
        ' The validity check runs on the raw text. That works with hyphens present because only
        ' the first two characters are checked, and hyphens are removed before padding to nine.
        If Not IsValidTaxIdPrefix(Fein, False) Then ReportLogger.AddItem("  Error: Company's FEIN is missing or invalid.")
        Fein = Fein.Replace("-", "").PadRight(9, " "c)
        strbldr.Insert(5, Fein)

        ' Filler
        strbldr.Insert(14, New String(" "c, 9))

        ' Company name
        Dim _name As String = xDoc.SelectSingleNode("//Company/Name").InnerText
        _name = _name.ToUpper.PadRight(50, " "c)
        If _name.Length > 50 Then _name = _name.Substring(0, 50)
        strbldr.Insert(23, _name)

        'Company delivery address line 
        Dim _addr As String = xDoc.SelectSingleNode("//Company/Street1").InnerText & " "
        ' Street1 and Street2 are joined with one space and then cut to 40, so a long Street1 can
        ' push Street2 out entirely.
        _addr &= xDoc.SelectSingleNode("//Company/Street2").InnerText
        If _addr.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's street address is missing.")
        _addr = _addr.ToUpper.PadRight(40, " "c)
        If _addr.Length > 40 Then _addr = _addr.Substring(0, 40)
        strbldr.Insert(73, _addr)

        'Company delivery city
        Dim _city As String = xDoc.SelectSingleNode("//Company/City").InnerText
        If _city.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's city is missing.")
        _city = _city.ToUpper.PadRight(25, " "c)
        If _city.Length > 25 Then _city = _city.Substring(0, 25)
        strbldr.Insert(113, _city)

        'Company delivery state
        Dim _state As String = xDoc.SelectSingleNode("//Company/State").InnerText
        If _state.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's state is missing.")
        _state = _state.ToUpper.PadRight(2, " "c)
        strbldr.Insert(138, _state)

        ' Filler
        strbldr.Insert(140, New String(" "c, 8))

        ' Company delivery zipcode extension 
        Dim _zip As String = ExtractPart(4, xDoc.SelectSingleNode("//Company/PostalCode").InnerText)
        ' Here the zip extension slot (148) comes before the five-digit zip (153), the reverse of
        ' the transmitter record.
        If _zip.Length = 4 Then _zip = "-" & _zip
        strbldr.Insert(148, _zip)

        ' Company delivery zipcode 
        _zip = ExtractPart(5, xDoc.SelectSingleNode("//Company/PostalCode").InnerText)
        If _zip.Trim.Length <> 5 Then ReportLogger.AddItem("  Error: Company's postal code is missing or invalid.")
        strbldr.Insert(153, _zip)

        ' Filler
        strbldr.Insert(158, " "c)

        ' Type of establishment
        Dim _type As String = xDoc.SelectSingleNode("//Company/Type").InnerText
        _type = _type.ToUpper.PadRight(1, " "c)
        strbldr.Insert(159, _type)

        ' Filler
        strbldr.Insert(160, "  ")

        ' Filler
        strbldr.Insert(162, New String(" "c, 4))

        ' Service bureau ID code
        strbldr.Insert(166, "UTAX")

        ' State code
        _state = xDoc.SelectSingleNode("//TaxState").InnerText
        ' GetStateCode turns the two-letter tax state into its two-digit code, for example "CA"
        ' into "06". An unknown state gives "", which leaves two spaces.
        _state = GetStateCode(_state)
        strbldr.Insert(170, _state)

        ' State account # 
        Dim Acct As String = xDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        If Acct.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's UI account number is missing.")
        Acct = Acct.PadRight(15, " "c)
        strbldr.Insert(172, Acct)

        ' Report month
        Dim mt As Integer = CDate(xDoc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText).Month
        ' Month of the period end, padded to two digits with ZeroPad: 3 becomes "03", and 12 stays
        ' "12".
        strbldr.Insert(187, mt.ToString.PadLeft(2, ZeroPad))

        ' Has employee records?
        Dim _count As String
        ' Any Employee element anywhere in xDoc sets this flag to "1"; the search covers the whole
        ' document, not only the company node.
        If xDoc.SelectNodes("//Employee").Count = 0 Then
            _count = "0"
        Else
            _count = "1"
        End If
        strbldr.Insert(189, _count)

        ' Filler
        strbldr.Insert(190, " "c)

        ' Filler
        strbldr.Insert(191, New String(" "c, 5))

        ' Filler
        strbldr.Insert(196, New String(" "c, 7))

        ' Filler
        strbldr.Insert(203, New String(" "c, 5))

        ' Filler 
        strbldr.Insert(208, New String(" "c, 47))

        ' Foreign address indicator
        If xDoc.SelectSingleNode("//Company/IsForeign").InnerText Then
            ' The If converts IsForeign's text to Boolean, so it must be "True", "False" or a
            ' number; any other text throws InvalidCastException.
            _type = "X"
        Else
            _type = " "
        End If
        strbldr.Insert(255, _type)

        ' Filler
        strbldr.Insert(256, " "c)

        ' Filler
        strbldr.Insert(257, New String(" "c, 9))

        ' Filler
        strbldr.Insert(266, New String(" "c, 9))

        ' Filler
        strbldr.Insert(275, " "c)

        Return strbldr

    End Function

    ''' <summary>
    ''' Builds the "S" record for the employee node xNode, taking company and period values from
    ''' xDoc. empName, formed as "Last, First M." from the trimmed names, is used only in log
    ''' messages. LastName, FirstName, MiddleName and SSAN children are required; a missing one
    ''' fails on Nothing.
    ''' </summary>
    Protected Function BuildEmployeeRecord(xDoc As XmlDocument, xNode As XmlNode) As StringBuilder
        Dim strbldr As StringBuilder
        Dim _ssan As String

        Dim empName As String = xNode.SelectSingleNode("LastName").InnerText.Trim
        Dim nm As String = xNode.SelectSingleNode("FirstName").InnerText.Trim
        If nm.Length > 0 Then empName &= ", " & nm
        nm = xNode.SelectSingleNode("MiddleName").InnerText.Trim
        If nm.Length > 0 Then empName &= " " & nm.Substring(0, 1) & "."

        strbldr = New StringBuilder(New String(" "c, RecordLength))

        ' Record Type 
        strbldr.Insert(0, "S")

        ' Claimant/employee's social security number
        _ssan = xNode.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        ' An empty or rejected SSN is logged and replaced by nine zeros, so the record keeps its
        ' width. Or evaluates both sides, which is harmless because IsValidSsn returns False for
        ' an empty string.
        If _ssan = "" Or Not IsValidSsn(_ssan) Then
            ReportLogger.AddItem("  Error: " & empName & " SSAN is missing or invalid.")
            _ssan = "000000000"
        End If
        strbldr.Insert(1, _ssan)

        ' Claimant/employee's last name
        nm = xNode.SelectSingleNode("LastName").InnerText.ToUpper.PadRight(20, " "c)
        strbldr.Insert(10, nm)

        ' Claimant/employee's first name
        nm = xNode.SelectSingleNode("FirstName").InnerText.ToUpper.PadRight(23, " "c)
        ' Padded to 23, then cut to 12, so the first name always takes exactly 12 characters,
        ' offsets 30 to 41.
        If nm.Length > 12 Then nm = nm.Substring(0, 12)
        strbldr.Insert(30, nm)

        ' Claimant/employee's middle initial
        nm = xNode.SelectSingleNode("MiddleName").InnerText.ToUpper.PadRight(1, " "c)
        ' Only the first letter of the middle name is kept, and an empty middle name becomes one
        ' space.
        If nm.Length > 1 Then nm = nm.Substring(0, 1)
        strbldr.Insert(42, nm)

        ' Claimant Employee's State Code/National ID
        nm = xDoc.SelectSingleNode("//TaxState").InnerText
        nm = GetStateCode(nm)
        strbldr.Insert(43, nm)

        ' Claimant Employee's State Code/National ID (alpha)
        strbldr.Insert(45, New String(" "c, 4))

        ' Claimant/employee's occupation code
        strbldr.Insert(49, New String(" "c, 14))

        ' Claimant/employee's rate code
        strbldr.Insert(63, New String(" "c, 14))

        ' Claimant/employee's location code
        strbldr.Insert(77, New String(" "c, 14))

        ' Claimant/employee's group code
        strbldr.Insert(91, New String(" "c, 14))

        ' Claimant/employee's street address
        strbldr.Insert(105, New String(" "c, 15))

        ' Claimant/employee's state/territory
        strbldr.Insert(120, New String(" "c, 9))

        ' Claimant/employee's zipcode (first 5 digit)
        strbldr.Insert(129, New String(" "c, 2))

        ' Claimant/employee's zipcode (last 4 digit)
        strbldr.Insert(131, New String(" "c, 3))

        ' Filler
        strbldr.Insert(134, New String(" "c, 8))

        ' Service bureau ID code
        strbldr.Insert(142, "UTAX")

        ' State account #
        Dim Acct As String = xDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        Acct = Acct.PadRight(15, " "c)
        strbldr.Insert(146, Acct)

        ' Claimant/employee's alternate name
        strbldr.Insert(161, New String(" "c, 15))

        ' Claimant/employee's prior employer state code/National ID
        strbldr.Insert(176, New String(" "c, 14))

        ' Claimant/employee's prior employer state code/National ID (alpha)
        strbldr.Insert(190, New String(" "c, 14))

        ' Claimant/employee's school status
        strbldr.Insert(204, New String(" "c, 2))

        ' Claimant/employee's language
        strbldr.Insert(206, " "c)

        ' Claimant/employee's marital status
        strbldr.Insert(207, " "c)

        ' Claimant/employee's FLSES Code
        strbldr.Insert(208, " "c)

        ' Claimant/employee's 408P Code
        strbldr.Insert(209, " "c)

        ' Claimant/employee's 530R Code
        strbldr.Insert(210, " "c)

        ' Claimant/employee's Days worked week 1
        strbldr.Insert(211, "0")

        ' Claimant/employee's Days worked week 2
        strbldr.Insert(212, "0")

        ' Claimant/employee's Days worked week 3
        strbldr.Insert(213, "0")

        ' Employee Termination Quarter
        Dim quarterEnd As Date = CDate(xDoc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
        nm = quarterEnd.Month.ToString.PadLeft(2, ZeroPad)
        ' Month and year of the period end form six characters: a period ending in March gives
        ' "03" followed by the four-digit year.
        strbldr.Insert(214, nm & quarterEnd.Year.ToString)

        ' Claimant/employee's federal military Wage Credit
        strbldr.Insert(220, New String(" "c, 6))

        ' Claimant/employee's State Military Wage Credit
        strbldr.Insert(226, New String(" "c, 6))

        ' Filler
        strbldr.Insert(232, New String(" "c, 43))

        ' Filler
        strbldr.Insert(275, " ")

        Return strbldr
    End Function

    ''' <summary>
    ''' Builds the "T" total record. Besides the service bureau code, only the three monthly
    ''' employee counts under //EmployeeCount come from xDoc; every other field is spaces or a run
    ''' of ZeroPad.
    ''' </summary>
    Protected Function BuildTotalRecord(xDoc As XmlDocument) As StringBuilder
        Dim empName As String = ""
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        ' Record Type 
        strbldr.Insert(0, "T")

        ' Filler
        strbldr.Insert(1, New String(" "c, 7))

        ' Service bureau ID code
        strbldr.Insert(8, "UTAX")

        ' UI taxable wages
        strbldr.Insert(12, New String(" "c, 14))

        ' UI taxable wages in excess of the quarterly maximum
        strbldr.Insert(26, New String(" "c, 14))

        ' Employing unit reporting the name change of an employee
        strbldr.Insert(40, New String(" "c, 14))

        ' Excess wages (state code or national ID)
        strbldr.Insert(54, New String(" "c, 14))

        ' Excess wages (FIPS code)
        strbldr.Insert(68, New String(" "c, 13))

        ' Filler
        strbldr.Insert(81, New String(" "c, 6))

        ' Figure to net Quarter
        strbldr.Insert(87, New String(" "c, 13))

        ' Third quarter 
        strbldr.Insert(100, New String(ZeroPad, 11))

        ' Second Quarter
        strbldr.Insert(111, New String(ZeroPad, 11))

        ' First Quarter
        strbldr.Insert(122, New String(ZeroPad, 11))

        ' Fourth quarter
        strbldr.Insert(133, New String(ZeroPad, 11))

        ' Filler 
        strbldr.Insert(144, New String(" "c, 4))

        ' 4th Quarter duration of unemployment
        strbldr.Insert(148, New String(ZeroPad, 11))

        ' 3rd Quarter duration of unemployment
        strbldr.Insert(159, New String(" "c, 4))

        ' 2nd Quarter duration of unemployment
        strbldr.Insert(163, New String(ZeroPad, 11))

        ' 1st Quarter duration of unemployment
        strbldr.Insert(174, New String(ZeroPad, 11))

        ' 4th Quarter first week ending date 
        strbldr.Insert(185, New String(ZeroPad, 13))

        ' 3rd Quarter first week ending date 
        strbldr.Insert(198, New String(ZeroPad, 14))

        ' Branching Quarter
        strbldr.Insert(212, New String(ZeroPad, 14))

        ' Employee 1st month employment
        empName = xDoc.SelectSingleNode("//EmployeeCount/Month1").InnerText
        ' Left-padded to seven with ZeroPad, so a count of 42 becomes "0000042". A count longer
        ' than seven digits is not cut. The same holds for the second and third months.
        empName = empName.PadLeft(7, ZeroPad)
        strbldr.Insert(226, empName)

        ' Employee 2nd month employment
        empName = xDoc.SelectSingleNode("//EmployeeCount/Month2").InnerText
        empName = empName.PadLeft(7, ZeroPad)
        strbldr.Insert(233, empName)

        ' Employee 3rd month employment
        empName = xDoc.SelectSingleNode("//EmployeeCount/Month3").InnerText
        empName = empName.PadLeft(7, ZeroPad)
        strbldr.Insert(240, empName)

        ' Filler
        strbldr.Insert(247, New String(" "c, 3))

        ' Filler
        strbldr.Insert(250, New String(" "c, 7))

        ' Filler
        strbldr.Insert(257, New String(" "c, 10))

        ' Filler
        strbldr.Insert(267, New String(" "c, 8))

        ' Filler
        strbldr.Insert(275, " ")

        Return strbldr
    End Function

    ''' <summary>
    ''' Builds the "F" record holding the service bureau code and ZeroPad-filled amount fields only;
    ''' xDoc is not read.
    ''' </summary>
    Protected Function BuildFinalRecord(xDoc As XmlDocument) As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        'Record Type 
        strbldr.Insert(0, "F")

        'Filler
        strbldr.Insert(1, New String(" "c, 10))

        'Filler
        strbldr.Insert(11, New String(" "c, 10))

        'Service bureau ID code
        strbldr.Insert(21, "UTAX")

        'UI Taxable Wages
        strbldr.Insert(25, New String(ZeroPad, 15))

        'UI Taxable Wages in Excess of the Quarterly Maximum
        strbldr.Insert(40, New String(ZeroPad, 15))

        'Excess Wages (State Code or National ID)
        strbldr.Insert(55, New String(ZeroPad, 15))

        'Excess Wages (FIPS Code)
        strbldr.Insert(70, New String(ZeroPad, 15))

        'Figure to Net Quarter
        strbldr.Insert(85, New String(ZeroPad, 15))

        'Employer Experience Rate
        strbldr.Insert(100, New String(ZeroPad, 15))

        'Employer Contribution Earned
        strbldr.Insert(115, New String(ZeroPad, 8))

        'Employer Contribution Due
        strbldr.Insert(123, New String(ZeroPad, 8))

        'Employer Contribution Due Date
        strbldr.Insert(131, New String(ZeroPad, 8))

        'Filler
        strbldr.Insert(139, New String(" "c, 136))

        'Filler
        strbldr.Insert(275, " ")

        Return strbldr
    End Function

    ''' <summary>
    ''' Builds the "RA" submitter record entirely from the "Mag Media Submitter" registry settings.
    ''' The same name, location, delivery and city settings fill both the submitter part and the
    ''' payer part. Field offsets run to 512, so only a RecordLength of 512 or more keeps the whole
    ''' record through WriteRecord.
    ''' </summary>
    Protected Function BuildSubmitterRecord() As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        ' Record Type 
        strbldr.Insert(0, "RA")

        '------------------------------------------------
        ' Submitters info
        ' Transmitter's Fein
        Dim FEIN As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "FEIN", "").Replace("-", "")
        ' Here the transmitter FEIN comes from the submitter settings, not from cMM_XX_Transmitter
        ' as in the A and B records.
        If Not IsValidTaxIdPrefix(FEIN, True) Then ReportLogger.AddItem("  Error: Transmitter's FEIN is missing or invalid.")
        strbldr.Insert(2, FEIN)

        ' Transmitter's PIN
        Dim PIN As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "PIN", "")
        If PIN.Trim.Length = 0 Then
            ReportLogger.AddItem("  Error: Transmitter's PIN is missing.")
            ' An empty or all-space PIN is logged and replaced by eight spaces, keeping the
            ' 8-character slot.
            PIN = New String(" "c, 8)
        End If
        strbldr.Insert(11, PIN)

        ' Filler
        strbldr.Insert(19, New String(" "c, 9))

        ' Transmitter's WFID
        Dim WFID As String
        ' The If converts the setting text to Boolean: "0" means a first submission, while "1" or
        ' "True" marks a resubmission. The field is "1" followed by the WFID, or "0" followed by
        ' six spaces, seven characters in all.
        If AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Is Resubmission", "0") Then
            WFID = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "WFID", "")
            If WFID.Trim.Length = 0 Then ReportLogger.AddItem("Error: Resubmission WFID is missing.")
            WFID = "1" & WFID
        Else
            WFID = "0" & New String(" "c, 6)
        End If
        strbldr.Insert(28, WFID)

        ' Software Code
        strbldr.Insert(35, "99")

        ' Transmitter's unit name 
        Dim _name As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Name", "").ToUpper
        If _name.Trim.Length = 0 Then ReportLogger.AddItem("Error: Submitter's Name is missing.")
        _name = _name.PadRight(57, " "c)
        strbldr.Insert(37, _name)

        ' Transmitter's location address
        Dim _location As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Location", "").ToUpper
        ' Location, delivery and city are not padded or cut. A shorter value is filled out with
        ' spaces because the next Insert's offset lies in the trailing spaces, but a value longer
        ' than its 22-character slot is split by the next field.
        strbldr.Insert(94, _location)

        ' Transmitter's delivery address 
        Dim _delivery As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Delivery", "").ToUpper
        If _delivery.Trim.Length = 0 Then ReportLogger.AddItem("Error: Submitter's delivery address is missing.")
        strbldr.Insert(116, _delivery)

        ' Transmitter's city
        Dim _city As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "City", "").ToUpper
        If _city.Trim.Length = 0 Then ReportLogger.AddItem("Error: Submitter's city is missing.")
        strbldr.Insert(138, _city)

        ' Foreign addresses leave the domestic state and zip slots blank and fill the province,
        ' postal code and country code. Domestic ones do the reverse.
        If AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Is Foreign", "0") Then
            ' Filler
            strbldr.Insert(160, "  ")

            ' Filler
            strbldr.Insert(162, "     ")

            ' Filler
            strbldr.Insert(167, "    ")

            ' Filler
            strbldr.Insert(171, "     ")

            ' Transmitter's state / province code
            Dim _prov As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Province", "").ToUpper
            If _prov.Trim.Length = 0 Then ReportLogger.AddItem("Error: Submitter's state/province is missing.")
            strbldr.Insert(176, _prov)

            ' Transmitter's postal code
            Dim _postal As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", "")
            If _postal.Trim.Length = 0 Then ReportLogger.AddItem("Error: Submitter's postal code is missing.")
            strbldr.Insert(199, _postal)

            ' Transmitter's country code
            Dim _country As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Country Code", "").ToUpper
            If _country.Trim.Length = 0 Then ReportLogger.AddItem("Error: Submitter's country code is missing.")
            strbldr.Insert(214, _country)

        Else
            ' Transmitter's state code
            Dim _state As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "State", "").ToUpper
            If _state.Trim.Length = 0 Then ReportLogger.AddItem("Error: Submitter's state is missing.")
            strbldr.Insert(160, _state)

            ' Transmitter's postal code
            Dim _postal As String = ExtractPart(5, AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", ""))
            ' The check only logs; the postal code text is inserted whatever its length.
            If _postal.Trim.Length <> 5 Then ReportLogger.AddItem("Error: Submitter's postal code is missing.")
            strbldr.Insert(162, _postal)

            ' Transmitter's zip + 4
            _postal = ExtractPart(4, AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", ""))
            strbldr.Insert(167, _postal)

            ' Transmitter's filler
            strbldr.Insert(171, "     ")

            ' Transmitter's state / province code
            strbldr.Insert(176, New String(" "c, 23))

            ' Transmitter's postal code
            strbldr.Insert(199, New String(" "c, 15))

            ' Transmitter's country code
            strbldr.Insert(214, "  ")
        End If

        '-----------------------------------------------
        ' Payer's info 
        ' Taxpayer's corporation name
        _name = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Name", "").ToUpper
        ' The payer fields repeat the submitter name, location, delivery and city settings at
        ' offsets from 216 onward, with the same foreign or domestic split.
        strbldr.Insert(216, _name)

        ' Taxpayer's location address
        _location = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Location", "").ToUpper
        strbldr.Insert(273, _location)

        ' Taxpayer's delivery address 
        _delivery = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Delivery", "").ToUpper
        strbldr.Insert(295, _delivery)

        ' Taxpayer's city
        _city = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "City", "").ToUpper
        strbldr.Insert(317, _city)

        If AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Is Foreign", "0") Then
            ' Filler
            strbldr.Insert(339, "  ")

            ' Filler
            strbldr.Insert(341, "     ")

            ' Filler
            strbldr.Insert(346, "    ")

            ' Filler
            strbldr.Insert(350, "     ")

            ' Taxpayer's state / province code
            Dim _prov As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Province", "").ToUpper
            strbldr.Insert(355, _prov)

            ' Taxpayer's postal code
            Dim _postal As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", "")
            strbldr.Insert(378, _postal)

            ' Taxpayer's country code
            Dim _country As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Country Code", "").ToUpper
            strbldr.Insert(393, _country)

        Else
            ' Taxpayer's state / province code
            Dim _state As String = ExtractPart(5, AppState.RegistrySettings.GetSetting("Mag Media Submitter", "State", "")).ToUpper
            ' A two-letter state passes through ExtractPart(5) unchanged, since only its first
            ' five characters are kept.
            strbldr.Insert(339, _state)

            ' Taxpayer's postal code
            Dim _postal As String = ExtractPart(5, AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", ""))
            strbldr.Insert(341, _postal)

            ' Taxpayer's zip + 4
            _postal = ExtractPart(4, AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", ""))
            strbldr.Insert(346, _postal)

            ' Taxpayer's filler
            strbldr.Insert(350, "     ")

            ' Taxpayer's state / province code
            strbldr.Insert(355, New String(" "c, 23))

            ' Taxpayer's postal code
            strbldr.Insert(378, New String(" "c, 15))

            ' Taxpayer's country code
            strbldr.Insert(393, "  ")

        End If

        ' Contact's name
        Dim _contact As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Contact", "").ToUpper
        If _contact.Trim.Length = 0 Then ReportLogger.AddItem("Error: Submitter's contact name is missing.")
        strbldr.Insert(395, _contact)

        ' Contact's telephone
        Dim _telephone As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Telephone", "")
        _telephone = _telephone.Replace("(", "")
        _telephone = _telephone.Replace(")", "")
        _telephone = _telephone.Replace("-", "")
        _telephone = _telephone.Replace(" ", "")
        If _telephone.Trim.Length = 0 Then ReportLogger.AddItem("Error: Submitter's telephone number is missing.")
        ' Brackets, hyphens and spaces are removed, as for the fax below. Nothing is padded, so
        ' the offsets after it rely on the value fitting its 15 characters.
        strbldr.Insert(422, _telephone)

        ' Contact's extension
        Dim _extension As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Extension", "")
        strbldr.Insert(437, _extension)

        ' Filler
        strbldr.Insert(442, "   ")

        ' Contact's email
        Dim _email As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Email", "")
        ' The missing-email warning appears only when Notification is 1, its default in this
        ' check. Notification must be numeric for CInt.
        If _email.Trim.Length = 0 AndAlso CInt(AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Notification", "1")) = 1 Then ReportLogger.AddItem("Warning: Submitter's email address is missing.")
        strbldr.Insert(445, _email)

        ' Filler
        strbldr.Insert(485, "   ")

        'Facsimile transaction number
        Dim _fax As String = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "FAX", "")
        _fax = _fax.Replace("(", "")
        _fax = _fax.Replace(")", "")
        _fax = _fax.Replace("-", "")
        _fax = _fax.Replace(" ", "")
        strbldr.Insert(488, _fax)

        ' Bill Code
        Select Case CInt(AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Notification", "2"))
            Case 1 : _fax = "1"
            Case 2 : _fax = "2"
            Case Else : _fax = "0"
        End Select
        strbldr.Insert(498, _fax)

        ' Preparation code
        Select Case CInt(AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Preparer Code", "2"))
            Case 1 : _fax = "A"
            Case 2 : _fax = "L"
            Case 3 : _fax = "S"
            Case 4 : _fax = "P"
            Case Else : _fax = "O"
        End Select
        strbldr.Insert(499, _fax)

        ' Filler
        strbldr.Insert(500, New String(" "c, 12))

        Return strbldr

    End Function

    ''' <summary>
    ''' Builds the "RE" employer record from //Company. IsForeign is read separately for each
    ''' address part: foreign companies get blank state and zip slots and fill the province, postal
    ''' code and country; domestic ones get the reverse. Offsets run to 512, like the RA record.
    ''' </summary>
    Protected Function BuildCompanyRecordRE(xDoc As XmlDocument) As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))
        Dim ad As String

        ' Type of Record
        strbldr.Insert(0, "RE")

        ' Tax Year
        strbldr.Insert(2, CDate(xDoc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText).Year.ToString)

        ' Filler
        strbldr.Insert(6, " ")

        ' Company Fein code
        Dim Fein As String = xDoc.SelectSingleNode("//Company/FEIN").InnerText
        If Not IsValidTaxIdPrefix(Fein, False) Then ReportLogger.AddItem("  Error: Company's FEIN is missing or invalid.")
        ' As in the E record, the FEIN check runs on the raw text, and hyphens are removed before
        ' padding to nine.
        Fein = Fein.Replace("-", "").PadRight(9, " "c)
        strbldr.Insert(7, Fein)

        ' Filler
        strbldr.Insert(16, New String(" "c, 9))

        ' Federal reserved field
        strbldr.Insert(25, "0")

        ' Prior year record indicator
        strbldr.Insert(26, New String(" "c, 4))

        ' Filler
        strbldr.Insert(30, New String(" "c, 9))

        ' Company primary name line #1
        ad = xDoc.SelectSingleNode("//Company/Name").InnerText
        If ad.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's name is missing.")
        ' Company name padded and cut to exactly 57 characters, offsets 39 to 95.
        ad = ad.ToUpper.PadRight(57, " "c)
        If ad.Length > 57 Then ad = ad.Substring(0, 57)
        strbldr.Insert(39, ad)

        ' Company organization line #2
        ad = xDoc.SelectSingleNode("//Company/Street2").InnerText
        ' Street2 goes in the slot at 96 and Street1 in the one at 118, each fixed at 22
        ' characters.
        ad = ad.ToUpper.PadRight(22, " "c)
        If ad.Length > 22 Then ad = ad.Substring(0, 22)
        strbldr.Insert(96, ad)

        ' Company organization line #3 eg. street, rr, route #
        ad = xDoc.SelectSingleNode("//Company/Street1").InnerText
        If ad.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's delivery address is missing.")
        ad = ad.ToUpper.PadRight(22, " "c)
        If ad.Length > 22 Then ad = ad.Substring(0, 22)
        strbldr.Insert(118, ad)

        ' Company organization line #4 eg. city, country
        ad = xDoc.SelectSingleNode("//Company/City").InnerText
        If ad.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's city is missing.")
        ad = ad.ToUpper.PadRight(22, " "c)
        If ad.Length > 22 Then ad = ad.Substring(0, 22)
        strbldr.Insert(140, ad)

        ' Company state code
        If xDoc.SelectSingleNode("//Company/IsForeign").InnerText Then  ' Is company a foreign address
            ad = New String(" "c, 2)
        Else
            ad = xDoc.SelectSingleNode("//Company/State").InnerText
            If ad.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's state is missing.")
            ad = ad.ToUpper.PadRight(2, " "c)
        End If
        strbldr.Insert(162, ad)

        ' Company zip code part 1 
        If xDoc.SelectSingleNode("//Company/IsForeign").InnerText Then  ' Is company a foreign address
            ad = New String(" "c, 5)
        Else
            ad = ExtractPart(5, xDoc.SelectSingleNode("//Company/PostalCode").InnerText)
            If ad.Trim.Length <> 5 Then ReportLogger.AddItem("  Error: Company's postal code is missing or invalid.")
        End If
        strbldr.Insert(164, ad)

        ' Company zip code part 2 
        If xDoc.SelectSingleNode("//Company/IsForeign").InnerText Then  ' Is company a foreign address
            ad = New String(" "c, 4)
        Else
            ad = ExtractPart(4, xDoc.SelectSingleNode("//Company/PostalCode").InnerText)
        End If
        strbldr.Insert(169, ad)

        ' Filler
        strbldr.Insert(173, New String(" "c, 5))

        ' Company Foreign Address State Code, Province, Territory or County
        If xDoc.SelectSingleNode("//Company/IsForeign").InnerText Then
            ad = xDoc.SelectSingleNode("//Company/Province").InnerText
            ad = ad.ToUpper.PadRight(23, " "c)
            If ad.Length > 23 Then ad = ad.Substring(0, 23)
        Else
            ad = New String(" "c, 23)
        End If
        strbldr.Insert(178, ad)

        ' Company Foreign Address Postal Code
        If xDoc.SelectSingleNode("//Company/IsForeign").InnerText Then
            ' The whole foreign postal code, not an ExtractPart piece, goes here, padded and cut
            ' to 15.
            ad = xDoc.SelectSingleNode("//Company/PostalCode").InnerText
            ad = ad.ToUpper.PadRight(15, " "c)
            If ad.Length > 15 Then ad = ad.Substring(0, 15)
        Else
            ad = New String(" "c, 15)
        End If
        strbldr.Insert(201, ad)

        ' Company foreign address country code
        If xDoc.SelectSingleNode("//Company/IsForeign").InnerText Then
            ad = xDoc.SelectSingleNode("//Company/CountryCode").InnerText
            ad = ad.ToUpper.PadRight(2, " "c)
        Else
            ad = New String(" "c, 2)
        End If
        strbldr.Insert(216, ad)

        ' Employer type code
        ad = xDoc.SelectSingleNode("//Company/Type").InnerText
        ' Type is inserted as read, neither padded nor cut, so it must be exactly one character to
        ' keep the later offsets in place.
        strbldr.Insert(218, ad)

        ' Employer state code
        Dim _state As String = xDoc.SelectSingleNode("//Company/State").InnerText
        ' Only VI, GU, AS and PR get a one-letter code here (V, G, S, P), and every other state
        ' leaves a space. The test uses the company's State, not //TaxState.
        If _state = "VI" Then
            ad = "V"
        ElseIf _state = "GU" Then
            ad = "G"
        ElseIf _state = "AS" Then
            ad = "S"
        ElseIf _state = "PR" Then
            ad = "P"
        Else
            ad = " "
        End If
        strbldr.Insert(219, ad)

        ' Report quarter delinquent
        strbldr.Insert(220, "0")

        ' Filler
        strbldr.Insert(221, New String(" "c, 291))
        Return strbldr
    End Function

    ''' <summary>
    ''' Builds an "RW" record holding only the SSN and the four name parts, which end at offset 65;
    ''' the rest stays as trailing spaces. xDoc is not read. Names are padded and cut to 15, 15, 20
    ''' and 4 characters.
    ''' </summary>
    Protected Function BuildWageRecord(xDoc As XmlDocument, xNode As XmlNode) As StringBuilder
        Dim strbldr As StringBuilder
        Dim sn As String

        Dim empName As String = xNode.SelectSingleNode("LastName").InnerText.Trim
        Dim nm As String = xNode.SelectSingleNode("FirstName").InnerText.Trim
        If nm.Length > 0 Then empName &= ", " & nm
        nm = xNode.SelectSingleNode("MiddleName").InnerText.Trim
        If nm.Length > 0 Then empName &= " " & nm.Substring(0, 1) & "."

        strbldr = New StringBuilder(New String(" "c, RecordLength))

        ' Record Type 
        strbldr.Insert(0, "RW")

        ' Employee Social Security Number
        sn = xNode.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        ' Same SSN rule as BuildEmployeeRecord: a missing or rejected number is logged and nine
        ' zeros are written.
        If sn = "" Or Not IsValidSsn(sn) Then
            ReportLogger.AddItem("  Error: " & empName & " SSAN is missing or invalid.")
            sn = "000000000"
        End If
        strbldr.Insert(2, sn)

        ' Employee's first name
        nm = xNode.SelectSingleNode("FirstName").InnerText.ToUpper.PadRight(15, " "c)
        If nm.Length > 15 Then nm = nm.Substring(0, 15)
        strbldr.Insert(11, nm)

        ' Employee's Middle name
        nm = xNode.SelectSingleNode("MiddleName").InnerText.ToUpper.PadRight(15, " "c)
        If nm.Length > 15 Then nm = nm.Substring(0, 15)
        strbldr.Insert(26, nm)

        ' Employee's Last Name
        nm = xNode.SelectSingleNode("LastName").InnerText.ToUpper.PadRight(20, " "c)
        If nm.Length > 20 Then nm = nm.Substring(0, 20)
        strbldr.Insert(41, nm)

        ' Employee's suffix
        nm = xNode.SelectSingleNode("Suffix").InnerText.ToUpper.PadRight(4, " "c)
        If nm.Length > 4 Then nm = nm.Substring(0, 4)
        strbldr.Insert(61, nm)

        Return strbldr
    End Function

    ''' <summary>
    ''' Only the "RO" type code is set; the rest is spaces, and xDoc is not read.
    ''' </summary>
    Protected Function BuildRecordO(xDoc As XmlDocument) As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        ' Record Type. 
        strbldr.Insert(0, "RO")

        Return strbldr
    End Function

    ''' <summary>
    ''' Builds the "RS" state record for one employee: SSN and names, home address, period, UI
    ''' wages, hire and termination dates, and the employer's account and state codes.
    ''' Address/UseCountryCode chooses the foreign or domestic address layout. Suffix, UIWages,
    ''' DateHired, DateTerminated and the Address children must all exist, or InnerText fails on
    ''' Nothing.
    ''' </summary>
    Protected Function BuildSsaRecord(xDoc As XmlDocument, xNode As XmlNode) As StringBuilder
        Dim strbldr As StringBuilder
        Dim sn As String

        Dim empName As String = xNode.SelectSingleNode("LastName").InnerText.Trim
        Dim nm As String = xNode.SelectSingleNode("FirstName").InnerText.Trim
        If nm.Length > 0 Then empName &= ", " & nm
        nm = xNode.SelectSingleNode("MiddleName").InnerText.Trim
        If nm.Length > 0 Then empName &= " " & nm.Substring(0, 1) & "."

        strbldr = New StringBuilder(New String(" "c, RecordLength))

        ' Record Type 
        strbldr.Insert(0, "RS")

        ' Region State Code (Federal Reads)
        nm = xDoc.SelectSingleNode("//TaxState").InnerText
        nm = GetStateCode(nm)
        strbldr.Insert(2, nm)

        ' Filler
        strbldr.Insert(4, New String(" "c, 5))

        ' Employee Social Security Number
        sn = xNode.SelectSingleNode("SSAN").InnerText.Replace("-", "").Trim
        If sn = "" Or Not IsValidSsn(sn) Then
            ReportLogger.AddItem("  Error: " & empName & "  social security number is missing or invalid.")
            sn = "000000000"
        End If
        strbldr.Insert(9, sn)

        ' Employee's first name
        nm = xNode.SelectSingleNode("FirstName").InnerText.ToUpper.PadRight(15, " "c)
        If nm.Length > 15 Then nm = nm.Substring(0, 15)
        strbldr.Insert(18, nm)

        ' Employee's Middle name
        nm = xNode.SelectSingleNode("MiddleName").InnerText.ToUpper.PadRight(15, " "c)
        If nm.Length > 15 Then nm = nm.Substring(0, 15)
        strbldr.Insert(33, nm)

        ' Employee's Last Name
        nm = xNode.SelectSingleNode("LastName").InnerText.ToUpper.PadRight(20, " "c)
        If nm.Length > 20 Then nm = nm.Substring(0, 20)
        strbldr.Insert(48, nm)

        ' Employee's suffix
        nm = xNode.SelectSingleNode("Suffix").InnerText.ToUpper.PadRight(4, " "c)
        If nm.Length > 4 Then nm = nm.Substring(0, 4)
        strbldr.Insert(68, nm)

        ' Employee IRS Street Address 2
        nm = xNode.SelectSingleNode("Address/Street2").InnerText.ToUpper.PadRight(22, " "c)
        If nm.Length > 22 Then nm = nm.Substring(0, 22)
        strbldr.Insert(72, nm)

        ' Employee IRS Street Address 1
        nm = xNode.SelectSingleNode("Address/Street1").InnerText.ToUpper
        If nm = "" Then
            ReportLogger.AddItem("  Error: " & empName & "  delivery address is missing.")
        End If
        nm = nm.PadRight(22, " "c)
        If nm.Length > 22 Then nm = nm.Substring(0, 22)
        strbldr.Insert(94, nm)

        ' Employee IRS City
        nm = xNode.SelectSingleNode("Address/City").InnerText.ToUpper
        If nm = "" Then
            ReportLogger.AddItem("  Error: " & empName & "  city is missing.")
        End If
        nm = nm.PadRight(22, " "c)
        If nm.Length > 22 Then nm = nm.Substring(0, 22)
        strbldr.Insert(116, nm)

        ' UseCountryCode's text becomes a Boolean here, as IsForeign does in the company records.
        ' Foreign addresses blank the state and zip slots and fill the province, postal code and
        ' country code.
        If xNode.SelectSingleNode("Address/UseCountryCode").InnerText Then
            ' Employee IRS State Code
            strbldr.Insert(138, New String(" "c, 2))

            ' Employee Zip
            strbldr.Insert(140, New String(" "c, 5))

            ' Employee Zip Extension
            strbldr.Insert(145, New String(" "c, 4))

            ' Filler
            strbldr.Insert(149, New String(" "c, 5))

            ' Employee Country State Code
            nm = xNode.SelectSingleNode("Address/Province").InnerText.ToUpper
            If nm = "" Then
                ReportLogger.AddItem("  Error: " & empName & "  State/Province is missing.")
            End If
            nm = nm.PadRight(23, " "c)
            strbldr.Insert(154, nm)

            ' Employee Foreign Address Postal Code
            nm = xNode.SelectSingleNode("Address/PostalCode").InnerText.ToUpper
            If nm = "" Then
                ReportLogger.AddItem("  Error: " & empName & "  postal code is missing.")
            End If
            nm = nm.PadRight(15, " "c)
            strbldr.Insert(177, nm)

            ' Employee Foreign Address Country Code
            nm = xNode.SelectSingleNode("Address/CountryCode").InnerText.ToUpper
            If nm = "" Then
                ReportLogger.AddItem("  Error: " & empName & "  country code is missing.")
            End If
            ' The country code is inserted without padding, so it must be two characters to keep
            ' the later offsets in place.
            strbldr.Insert(192, nm)

        Else
            ' Employee IRS State Code
            nm = xNode.SelectSingleNode("Address/State").InnerText
            If nm = "" Then
                ReportLogger.AddItem("  Error: " & empName & "  State/Province is missing.")
            End If
            ' The domestic state is inserted as read and must be two characters. The zip and
            ' extension that follow come from ExtractPart.
            strbldr.Insert(138, nm)

            ' Employee Zip
            nm = ExtractPart(5, xNode.SelectSingleNode("Address/PostalCode").InnerText)
            If nm = "" Then
                ReportLogger.AddItem("  Error: " & empName & "  postal code is missing.")
            End If
            strbldr.Insert(140, nm)

            ' Employee Zip Extension
            nm = ExtractPart(4, xNode.SelectSingleNode("Address/PostalCode").InnerText)
            strbldr.Insert(145, nm)

            ' Filler
            strbldr.Insert(149, New String(" "c, 5))

            ' Employee Country State Code
            strbldr.Insert(154, New String(" "c, 23))

            ' Employee Foreign Address Postal Code
            strbldr.Insert(177, New String(" "c, 15))

            ' Employee Foreign Address Country Code
            strbldr.Insert(192, New String(" "c, 2))
        End If

        ' Employee Code
        strbldr.Insert(194, New String(" "c, 2))

        ' Report Date
        nm = xDoc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
        ' Period end written as the month and four-digit year, six characters.
        nm = Format(CDate(nm), "MMyyyy")
        strbldr.Insert(196, nm)

        ' UI Wages reported
        nm = xNode.SelectSingleNode("UIWages").InnerText
        ' Only DecimalSeparator is removed before left-padding to 11 with ZeroPad; any other
        ' character in the wage text stays.
        nm = nm.Replace(DecimalSeparator, "").PadLeft(11, ZeroPad)
        strbldr.Insert(202, nm)

        ' State UI Wage Base
        strbldr.Insert(213, New String(" "c, 11))

        ' Federal Insured Wage Base
        strbldr.Insert(224, New String(" "c, 11))

        ' Employee Hire Date
        nm = xNode.SelectSingleNode("DateHired").InnerText
        ' The literal "1753-01-01" means no date and becomes eight spaces. Any other value is
        ' parsed with CDate and written as month, day and year. DateTerminated follows the same
        ' rule.
        If nm = "1753-01-01" Then
            nm = New String(" "c, 8)
        Else
            nm = Format(CDate(nm), "MMddyyyy")
        End If
        strbldr.Insert(226, nm)

        ' Employee Termination Date
        nm = xNode.SelectSingleNode("DateTerminated").InnerText
        If nm = "1753-01-01" Then
            nm = New String(" "c, 8)
        Else
            nm = Format(CDate(nm), "MMddyyyy")
        End If
        strbldr.Insert(234, nm)

        ' Employer Commuted Value upon Termination
        strbldr.Insert(242, New String(" "c, 5))

        ' Employer State Account Number
        nm = xDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        If nm.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's UI account number is missing.")
        ' Account padded to 20, offsets 247 to 266; a longer number is not cut.
        nm = nm.PadRight(20, " "c)
        strbldr.Insert(247, nm)

        ' Filler 
        strbldr.Insert(267, New String(" "c, 6))

        ' Employer State Code 
        nm = xDoc.SelectSingleNode("//TaxState").InnerText
        ' Two-digit code from GetStateCode. With RecordLength at 275 it fills the last two kept
        ' characters, and WriteRecord cuts everything after it.
        nm = GetStateCode(nm)
        strbldr.Insert(273, nm)

        ' Federal Taxable Tips
        strbldr.Insert(275, New String(ZeroPad, 11))

        ' Federal Insured Taxable Wages
        strbldr.Insert(286, New String(ZeroPad, 11))

        ' Employee Separation Pay
        strbldr.Insert(297, New String(" "c, 10))

        ' Filler
        strbldr.Insert(307, " "c)

        ' SIT Tax Withheld
        strbldr.Insert(308, New String(ZeroPad, 11))

        ' SIT Taxable Tips
        strbldr.Insert(319, New String(ZeroPad, 11))

        'Filler
        strbldr.Insert(330, New String(" "c, 7))

        ' Alternate Name Indicator
        strbldr.Insert(337, New String(" "c, 75))

        'Alternate Name
        strbldr.Insert(412, New String(" "c, 75))

        'Filler
        strbldr.Insert(487, New String(" "c, 25))

        Return strbldr
    End Function

    ''' <summary>
    ''' Sets the "RT" type code and three blank fillers; xDoc is not read.
    ''' </summary>
    Protected Function BuildRecordT(xDoc As XmlDocument) As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        'Type of Record
        strbldr.Insert(0, "RT")

        'Filler
        strbldr.Insert(2, New String(" "c, 7))

        'Filler
        strbldr.Insert(9, New String(" "c, 15))

        'Filler
        strbldr.Insert(24, New String(" "c, 15))

        Return strbldr
    End Function

    ''' <summary>
    ''' Only the "RU" type code is set.
    ''' </summary>
    Protected Function BuildRecordU(xDoc As XmlDocument) As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        'Type of Record
        strbldr.Insert(0, "RU")

        Return strbldr
    End Function

    ''' <summary>
    ''' Sets "RF" and blank fields; the employee count slot is left as nine spaces.
    ''' </summary>
    Protected Function BuildRecordF(xDoc As XmlDocument) As StringBuilder
        Dim strbldr As New StringBuilder(New String(" "c, RecordLength))

        'Type of Record
        strbldr.Insert(0, "RF")

        'Filler
        strbldr.Insert(2, New String(" "c, 5))

        'Number of Employees
        strbldr.Insert(7, New String(" "c, 9))

        'Filler
        strbldr.Insert(16, New String(" "c, 496))

        Return strbldr
    End Function

    ''' <summary>
    ''' Adds one StateReturn holding a StateUI form to Document, and fills its ReturnHeader from
    ''' xDoc's company, period and contact nodes. Must follow BuildTransmissionHeader, and
    ''' StateReturnsElement must already hold an element of Document, because the StateReturn is
    ''' appended to it at the end. Problems are logged, and the header is still built.
    ''' </summary>
    Protected Sub BuildStateReturnXml(xDoc As XmlDocument)
        Dim street As String = ""
        Dim zip As String = ""
        Dim text As String = ""

        StateReturnElement = Document.CreateElement("StateReturn")
        StateUiElement = Document.CreateElement("StateUI")

        StateUiElement.SetAttribute("documentType", "Form")
        StateUiElement.SetAttribute("documentId", "A")
        StateUiElement.SetAttribute("documentName", "FSET StateUI")

        ' StateUI is attached before its children are built; XmlDocument allows adding children to
        ' a node already in a tree.
        StateReturnElement.AppendChild(StateUiElement)

        ' Header area
        Dim header As XmlElement = Document.CreateElement("ReturnHeader")
        Dim item As XmlElement = Document.CreateElement("ElectronicPostmark")

        item.SetAttribute("DateSupplier", "Originator")
        item.InnerText = cGen.TimeStamp()

        header.AppendChild(item)

        item = Document.CreateElement("Quarter")
        item.InnerText = xDoc.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        header.AppendChild(item)

        item = Document.CreateElement("DueDate")
        item.InnerText = xDoc.SelectSingleNode("//ReportPeriod/DateDue").InnerText
        header.AppendChild(item)

        item = Document.CreateElement("DateReceived")
        ' DateReceived is today's date from the local clock in year-month-day form, not a value
        ' from xDoc.
        item.InnerText = Format(Today(), "yyyy-MM-dd")
        header.AppendChild(item)

        item = Document.CreateElement("Taxyear")
        item.InnerText = xDoc.SelectSingleNode("//ReportPeriod/Year").InnerText
        header.AppendChild(item)

        item = Document.CreateElement("SoftwareId")
        item.InnerText = "00000000"
        header.AppendChild(item)

        item = Document.CreateElement("ReturnType")
        item.InnerText = "StateUI"
        header.AppendChild(item)

        StateUiElement.AppendChild(header)

        ' Filing action
        Dim filingAction As XmlElement = Document.CreateElement("FilingAction")
        item = Document.CreateElement("Action")
        item.InnerText = "Original"
        filingAction.AppendChild(item)

        item = Document.CreateElement("Reason")
        item.InnerText = "String"
        filingAction.AppendChild(item)

        ' FilingAction, TIN, StateEIN, StateCode, BusinessAddress, Contact and
        ' PaymentIncludedElect all go inside ReturnHeader, in the order they are appended here.
        header.AppendChild(filingAction)

        ' Federal tax ID
        Dim tin As XmlElement = Document.CreateElement("TIN")
        item = Document.CreateElement("TypeTIN")
        item.InnerText = "FEIN"
        tin.AppendChild(item)

        ' FEIN with no hyphens
        item = Document.CreateElement("TINTypeValue")
        ' Hyphens are removed before the check, which reads only the first two characters.
        text = xDoc.SelectSingleNode("//Company/FEIN").InnerText.Replace("-", "")
        If Not IsValidTaxIdPrefix(text, True) Then ReportLogger.AddItem("  Error: Company's FEIN is missing or invalid.")
        item.InnerText = text
        tin.AppendChild(item)

        header.AppendChild(tin)

        ' set state ein
        Dim stateEin As XmlElement = Document.CreateElement("StateEIN")
        item = Document.CreateElement("TypeStateEIN")
        item.InnerText = "UIAccountNo"
        stateEin.AppendChild(item)

        item = Document.CreateElement("StateEINValue")
        item.InnerText = xDoc.SelectSingleNode("//Company/StateAccountUI").InnerText
        stateEin.AppendChild(item)

        header.AppendChild(stateEin)

        ' State code
        item = Document.CreateElement("StateCode")
        item.InnerText = xDoc.SelectSingleNode("//TaxState").InnerText
        header.AppendChild(item)

        ' Set company name and address
        Dim businessAddress As XmlElement = Document.CreateElement("BusinessAddress")
        item = Document.CreateElement("BusinessName")
        text = xDoc.SelectSingleNode("//Company/Name").InnerText
        If text.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company name is missing.")
        item.InnerText = text
        businessAddress.AppendChild(item)

        item = Document.CreateElement("AddressLine")
        street = xDoc.SelectSingleNode("//Company/Street1").InnerText & " "
        street &= xDoc.SelectSingleNode("//Company/Street2").InnerText
        If street.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's street address is missing.")
        item.InnerText = street
        businessAddress.AppendChild(item)

        item = Document.CreateElement("City")
        text = xDoc.SelectSingleNode("//Company/City").InnerText
        If text.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's city is missing.")
        item.InnerText = text
        businessAddress.AppendChild(item)

        item = Document.CreateElement("StateOrProvince")
        text = xDoc.SelectSingleNode("//Company/State").InnerText
        If text.Trim.Length = 0 Then ReportLogger.AddItem("  Error: Company's state is missing.")
        item.InnerText = text
        businessAddress.AppendChild(item)

        item = Document.CreateElement("ZipCode")
        text = ExtractPart(5, xDoc.SelectSingleNode("//Company/PostalCode").InnerText)
        ' A code whose first five characters are not five long is logged and replaced by nine
        ' zeros. Otherwise hyphens and spaces are removed, and a shorter code is padded on the
        ' right with 9s after a warning: "12345" becomes "123459999", while "12345-6789" becomes
        ' "123456789".
        If text.Trim.Length <> 5 Then
            ReportLogger.AddItem("  Error: Company's postal code is missing or invalid.")
            zip = "000000000"
        Else
            zip = xDoc.SelectSingleNode("//Company/PostalCode").InnerText.Replace("-", "")
            zip = zip.Replace(" ", "")
            If zip.Length < 9 Then
                ReportLogger.AddItem("  Warning: Company's postal code should be full nine digit format.")
                zip = zip.PadRight(9, "9"c)
            End If
        End If
        item.InnerText = zip
        businessAddress.AppendChild(item)

        item = Document.CreateElement("PhoneNumber")
        text = xDoc.SelectSingleNode("//Contact/Phone").InnerText.Replace("-", "")
        text = text.Replace("(", "")
        text = text.Replace(")", "")
        text = text.Replace(" ", "")
        ' Fewer than ten characters after stripping is logged, but the text is still written as it
        ' is.
        If text.Length < 10 Then ReportLogger.AddItem("  Error: Company's contact phone number is missing or invalid.")
        item.InnerText = text
        businessAddress.AppendChild(item)

        header.AppendChild(businessAddress)

        ' Contact node
        Dim contact As XmlElement = Document.CreateElement("Contact")
        Dim contactName As XmlElement = Document.CreateElement("ContactName")

        ' Contact name/title
        item = Document.CreateElement("Title")
        ' Title and name come straight from //Contact with no check.
        item.InnerText = xDoc.SelectSingleNode("//Contact/Title").InnerText
        contactName.AppendChild(item)

        ' Contact full name
        item = Document.CreateElement("FullName")
        item.InnerText = xDoc.SelectSingleNode("//Contact/Name").InnerText
        contactName.AppendChild(item)

        ' The contact's street, city, state and zip reuse the company values, including the zip as
        ' adjusted for BusinessAddress.
        item = Document.CreateElement("StreetAddress")
        item.InnerText = street
        contactName.AppendChild(item)

        item = Document.CreateElement("City")
        item.InnerText = xDoc.SelectSingleNode("//Company/City").InnerText
        contactName.AppendChild(item)

        item = Document.CreateElement("StateOrProvince")
        item.InnerText = xDoc.SelectSingleNode("//Company/State").InnerText
        contactName.AppendChild(item)

        item = Document.CreateElement("ZipCode")
        item.InnerText = zip
        contactName.AppendChild(item)

        contact.AppendChild(contactName)

        ' Phone number
        item = Document.CreateElement("Phone")
        text = xDoc.SelectSingleNode("//Contact/Phone").InnerText.Replace("-", "")
        text = text.Replace("(", "")
        text = text.Replace(")", "")
        text = text.Replace(" ", "")
        item.InnerText = text
        contact.AppendChild(item)

        item = Document.CreateElement("EmailAddress")
        item.InnerText = xDoc.SelectSingleNode("//Contact/Email").InnerText
        contact.AppendChild(item)

        header.AppendChild(contact)

        item = Document.CreateElement("PaymentIncludedElect")
        item.InnerText = "X"
        header.AppendChild(item)

        ' The return is attached last, once its header is complete.
        StateReturnsElement.AppendChild(StateReturnElement)

    End Sub

    ''' <summary>
    ''' Copies the UI amounts from xDoc's //UIData node into StateUiElement as text, in this order,
    ''' with UIAmountPaid fixed at "0.00". Needs BuildStateReturnXml first and every UIData child
    ''' present; amounts are not reformatted.
    ''' </summary>
    Protected Sub AddUiWages(ByVal xDoc As XmlDocument)

        Dim note As XmlElement

        ' record TW - total wage
        note = Document.CreateElement("UITotalWages")
        note.InnerText = xDoc.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        StateUiElement.AppendChild(note)

        note = Document.CreateElement("ExcessWages")
        note.InnerText = xDoc.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
        StateUiElement.AppendChild(note)

        note = Document.CreateElement("UITaxableWages")
        note.InnerText = xDoc.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
        StateUiElement.AppendChild(note)

        note = Document.CreateElement("ContributionRate")
        note.InnerText = xDoc.SelectSingleNode("//UIData/UI_Rate").InnerText
        StateUiElement.AppendChild(note)

        note = Document.CreateElement("ContributionDue")
        note.InnerText = xDoc.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        StateUiElement.AppendChild(note)

        note = Document.CreateElement("UIAmountPaid")
        note.InnerText = "0.00"
        StateUiElement.AppendChild(note)

        note = Document.CreateElement("UIInterest")
        note.InnerText = xDoc.SelectSingleNode("//UIData/UI_Interest").InnerText
        StateUiElement.AppendChild(note)

        note = Document.CreateElement("UIPenalty")
        note.InnerText = xDoc.SelectSingleNode("//UIData/UI_Penalty").InnerText
        StateUiElement.AppendChild(note)

        note = Document.CreateElement("UITotalDue")
        note.InnerText = xDoc.SelectSingleNode("//UIData/UI_TotalDue").InnerText
        StateUiElement.AppendChild(note)

    End Sub

    Protected Sub ProcessNode(xNode As XmlNode)

    End Sub

    ''' <summary>
    ''' Appends a Payment block under StateUiElement built only from fixed literal text; xDoc is not
    ''' read. Must come after BuildStateReturnXml.
    ''' </summary>
    Protected Sub AddPaymentSection(xDoc As XmlDocument)
        Dim pay As XmlElement
        Dim ins As XmlElement
        Dim ACH As XmlElement
        Dim note As XmlElement
        Dim amount As XmlElement
        Dim payor As XmlElement
        Dim contact As XmlElement
        Dim n2 As XmlElement

        ' pay element
        pay = Document.CreateElement("Payment")
        StateUiElement.AppendChild(pay)

        ' Payment instrument
        ins = Document.CreateElement("PaymentInstrument")
        note = Document.CreateElement("PaymentMethodType")
        note.InnerText = "DBT"
        ins.AppendChild(note)

        ACH = Document.CreateElement("ACHDebit")
        note = Document.CreateElement("RoutingTransitNumber")
        note.InnerText = "?????????"
        ACH.AppendChild(note)

        note = Document.CreateElement("BankAccountNumber")
        note.InnerText = "???????"
        ACH.AppendChild(note)

        note = Document.CreateElement("AccountType")
        note.InnerText = "1"
        ACH.AppendChild(note)

        note = Document.CreateElement("AccountHolderType")
        note.InnerText = "1"
        ACH.AppendChild(note)
        ins.AppendChild(ACH)
        pay.AppendChild(ins)

        note = Document.CreateElement("PaymentIdentifier")
        note.InnerText = "1"
        pay.AppendChild(note)

        'ACH amount
        amount = Document.CreateElement("PaymentAmount")
        note = Document.CreateElement("DebitAmount")
        note.InnerText = "???.??"
        amount.AppendChild(note)
        pay.AppendChild(amount)

        note = Document.CreateElement("OriginationDate")
        note.InnerText = "0000-00-00"
        pay.AppendChild(note)

        note = Document.CreateElement("RequestedSettlementDate")
        note.InnerText = "0000-00-00"
        pay.AppendChild(note)

        ' Payor
        payor = Document.CreateElement("Payor")
        note = Document.CreateElement("StateAccountID")
        note.InnerText = "????????"
        payor.AppendChild(note)

        note = Document.CreateElement("PayorName")
        note.InnerText = "????????"
        payor.AppendChild(note)
        pay.AppendChild(payor)

        contact = Document.CreateElement("Contact")
        n2 = Document.CreateElement("ContactName")
        note = Document.CreateElement("FullName")
        note.InnerText = "????????"
        n2.AppendChild(note)
        contact.AppendChild(n2)

        note = Document.CreateElement("Phone")
        note.InnerText = "(000)000-0000"
        contact.AppendChild(note)

        note = Document.CreateElement("EmailAddress")
        note.InnerText = "you@somewhere.com"
        contact.AppendChild(note)
        pay.AppendChild(contact)

    End Sub
#Region "Tools"

    ''' <summary>
    ''' Splits ZIP code text. Size 5 returns the first five characters, or the whole text if
    ''' shorter. Size 4 returns "" for a five-character code and the last four characters of a
    ''' ten-character code, so "12345-6789" gives "6789". Any other length comes back whole, so
    ''' "123456789" is returned unchanged. Any other size returns "". The input must not be Nothing.
    ''' </summary>
    Protected Function ExtractPart(size As Integer, input As String) As String
        ' size to read back zip with extension or not
        ' input of zip code
        ' output of zip code either normal five characters or extension or empty
        Select Case size
            Case 5
                If input.Length >= 5 Then
                    Return input.Substring(0, 5)
                Else
                    Return input
                End If
            Case 4
                If input.Length = 5 Then
                    Return ""
                ElseIf input.Length = 10 Then
                    Return input.Substring(6, 4)
                Else
                    Return input
                End If
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Checks only the first two characters against a fixed list of rejected pairs, and prefix
    ''' False also rejects "00". Text of one character or less is rejected. Later hyphens don't
    ''' matter, so "12-3456789" passes. The remaining characters and the length are not checked.
    ''' </summary>
    Protected Function IsValidTaxIdPrefix(fein As String, prefix As Boolean) As Boolean
        If fein.Length <= 1 Then
            Return False
        End If
        Dim _cc As String = fein.Substring(0, 2)
        If prefix Then
            Select Case _cc
                Case "07", "08", "09", "17", "18", "19", "28", "29", "49", "69", "70", "78", "79", "89" : Return False
                Case Else : Return True
            End Select
        Else
            Select Case _cc
                Case "00", "07", "08", "09", "17", "18", "19", "28", "29", "49", "69", "70", "78", "79", "89" : Return False
                Case Else : Return True
            End Select
        End If
    End Function

    ''' <summary>
    ''' Rejects an empty string, a first character of 8 or 9, any length other than nine, and three
    ''' listed sequences; it does not check that the characters are digits. Callers strip hyphens
    ''' first, so "123-45-6789" arrives as "123456789", which is in the list and rejected.
    ''' </summary>
    Protected Function IsValidSsn(ssn As String) As Boolean
        If ssn.Length = 0 Then Return False
        If ssn.Substring(0, 1) = "8" Then Return False
        If ssn.Substring(0, 1) = "9" Then Return False
        If ssn.Length <> 9 Then Return False
        Select Case ssn
            Case "111111111", "333333333", "123456789" : Return False
            Case Else : Return True
        End Select
    End Function

    ''' <summary>
    ''' Maps a two-letter state abbreviation to a two-digit numeric code, for example "TX" to "48".
    ''' Anything not listed, including "PR", returns "".
    ''' </summary>
    Protected Function GetStateCode(sTax As String) As String
        Select Case sTax
            Case "AL" : Return "01"
            Case "AK" : Return "02"
            Case "AZ" : Return "04"
            Case "AR" : Return "05"
            Case "CA" : Return "06"
            Case "CO" : Return "08"
            Case "CT" : Return "09"
            Case "DE" : Return "10"
            Case "DC" : Return "11"
            Case "FL" : Return "12"
            Case "GA" : Return "13"
            Case "HI" : Return "15"
            Case "ID" : Return "16"
            Case "IL" : Return "17"
            Case "IN" : Return "18"
            Case "IA" : Return "19"
            Case "KS" : Return "20"
            Case "KY" : Return "21"
            Case "LA" : Return "22"
            Case "ME" : Return "23"
            Case "MD" : Return "24"
            Case "MA" : Return "25"
            Case "MI" : Return "26"
            Case "MN" : Return "27"
            Case "MS" : Return "28"
            Case "MO" : Return "29"
            Case "MT" : Return "30"
            Case "NE" : Return "31"
            Case "NV" : Return "32"
            Case "NH" : Return "33"
            Case "NJ" : Return "34"
            Case "NM" : Return "35"
            Case "NY" : Return "36"
            Case "NC" : Return "37"
            Case "ND" : Return "38"
            Case "OH" : Return "39"
            Case "OK" : Return "40"
            Case "OR" : Return "41"
            Case "PA" : Return "42"
            Case "RI" : Return "44"
            Case "SC" : Return "45"
            Case "SD" : Return "46"
            Case "TN" : Return "47"
            Case "TX" : Return "48"
            Case "UT" : Return "49"
            Case "VT" : Return "50"
            Case "VA" : Return "51"
            Case "WA" : Return "53"
            Case "WV" : Return "54"
            Case "WI" : Return "55"
            Case "WY" : Return "56"
            Case Else : Return ""
        End Select
    End Function

    ' Check disk and return free sectors
    Private Function CheckDisk(DriveSpec As String, BytesPerSector As Integer) As Long
        ' Loops until space is found or the user cancels: OK on the prompt measures the drive
        ' again, and Cancel returns 0. The drive comes from the first two characters of DriveSpec,
        ' in "A:" form.
        Dim TotalSectors As Long
        Dim Answer As DialogResult

        ' Check to see if there is enough disk space available.
GetDrive:
        ' Each record takes RecordLength bytes plus 2 for the CR LF that WriteLine adds, so this
        ' is the number of records that fit. Example: 1,457,664 free bytes with 275-byte records
        ' gives 1,457,664 / 277 = 5262.3, which is rounded down to 5262. The 2 bytes
        ' are counted even when WriteWithoutNewLine is set.
        TotalSectors = CLng(Math.Floor(PGeneral.GetDiskSpace(DriveSpec.Substring(0, 2)) / (BytesPerSector + 2)))
        If TotalSectors = 0 Then
            Answer = MessageBox.Show("There is either no disk in the drive or no space " & _
                "available on the disk.  If you are using a removable disk then insert a " & _
                "clean disk.", "Disk Not Available", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If Answer = DialogResult.OK Then
                GoTo GetDrive
            End If
        End If

        ' Return found value
        Return TotalSectors
    End Function
#End Region

End Class
End Namespace
