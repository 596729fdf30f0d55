Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' Electronic file processing of a state UI wage list (the E-File/Mag Media button of a wage-list
''' report, WageListReportBase). The state comes from the report's TaxState element; the state's
''' wage file class (Reports/*WageFile, *UiReport, *WageExporter ...) writes the file named by the
''' "State Mag Media" file spec setting and prints its log.
''' </summary>
Public Class frmMM_XX_Process

    Private meIdentifier As RpIdentifier
    Private moRpXML As XmlDocument
    Private msState As String = ""
    Private meUiIdentifier As RpIdentifier
    Private msPrefix As String = ""

    Public Sub New(ByVal ae_Identifier As RpIdentifier, ByVal ao_RpXML As XmlDocument)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        meIdentifier = ae_Identifier
        moRpXML = ao_RpXML

        Dim node As XmlNode = moRpXML.SelectSingleNode("//TaxState")
        If node IsNot Nothing Then msState = node.InnerText.Trim.ToUpper
        meUiIdentifier = UiIdentifier(msState)
        msPrefix = Reports.MagneticMediaReport.GetFormName(meUiIdentifier)

    End Sub

    ''' <summary>
    ''' The state's UI magnetic media identifier, e.g. "TX" gives TX_UIMagMedia. The District of
    ''' Columbia's is D2_UIMagMedia. A state with none gives 0.
    ''' </summary>
    Friend Shared Function UiIdentifier(ByVal as_State As String) As RpIdentifier
        Dim name As String = If(as_State = "DC", "D2", as_State) & "_UIMagMedia"
        If as_State.Length = 2 AndAlso [Enum].IsDefined(GetType(RpIdentifier), name) Then
            Return CType([Enum].Parse(GetType(RpIdentifier), name), RpIdentifier)
        End If
        Return 0
    End Function

    Private Sub frmMM_XX_Process_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim node As XmlNode

        node = moRpXML.SelectSingleNode("//Title")
        If node IsNot Nothing Then lblTitle.Text = node.InnerText.Replace("&", "&&")
        node = moRpXML.SelectSingleNode("//ReportPeriod/Display")
        If node IsNot Nothing Then lblPeriod.Text = node.InnerText

        If msPrefix.Length = 0 Then
            ' No wage file layout for this state: nothing can be created.
            lblState.Text = "No electronic file format is available for this report."
            txtFile.Enabled = False
            btnBrowse.Enabled = False
            btnCreate.Enabled = False
            btnView.Enabled = False
            btnTransmitter.Enabled = False
        Else
            lblState.Text = "State: " & msState & "    Format: " & msPrefix.Trim
            txtFile.Text = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", msPrefix & " File Spec", "")
        End If

    End Sub

    ''' <summary>
    ''' Saves the file spec (the wage file classes read it) and writes the file for the open company,
    ''' or for every company chosen under Companies.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click

        If txtFile.Text.Trim.Length = 0 Then
            MessageBox.Show("Enter the name of the file to create.", "Electronic File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtFile.Focus()
            Exit Sub
        End If
        Reports.AppState.Session2.SettingsStore.SaveSetting("State Mag Media", msPrefix & " File Spec", txtFile.Text.Trim)

        Reports.AppState.FormStack.Push(Me)
        WriteWageFile(meUiIdentifier, Reports.AppState.Company.Id, moRpXML)

    End Sub

    ''' <summary>
    ''' Hands the report to the wage file class of the state. Every class opens, writes and closes
    ''' its own file and log.
    ''' </summary>
    Friend Shared Sub WriteWageFile(ByVal ae_UiIdentifier As RpIdentifier, ByVal ai_IdCo As Integer, ByVal ao_RpXML As XmlDocument)
        Select Case ae_UiIdentifier
            Case RpIdentifier.AL_UIMagMedia : Call New Reports.AlabamaWageReport().ExportWages(ai_IdCo, ao_RpXML)
            Case RpIdentifier.AR_UIMagMedia : Call New Reports.ArkansasWageReport().ExportWages(ai_IdCo, ao_RpXML)
            Case RpIdentifier.AZ_UIMagMedia : Call New Reports.ArizonaWageReport().ExportWages(ai_IdCo, ao_RpXML)
            Case RpIdentifier.CA_UIMagMedia : Call New Reports.CaWageReport().WriteCaReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.CO_UIMagMedia : Call New Reports.CoWageReport().WriteCoReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.CT_UIMagMedia : Call New Reports.CtWageReport().WriteCtReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.D2_UIMagMedia : Call New Reports.DcWageReport().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.DE_UIMagMedia : Call New Reports.DeWageReport().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.FL_UIMagMedia : Call New Reports.FloridaUiReturnBuilder().BuildReturn(ai_IdCo, ao_RpXML)
            Case RpIdentifier.GA_UIMagMedia : Call New Reports.UiWageFileBuilder().BuildWageFile(ai_IdCo, ao_RpXML)
            Case RpIdentifier.HI_UIMagMedia : Call New Reports.HiWageFile().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.IA_UIMagMedia : Call New Reports.IaWageFile().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.ID_UIMagMedia : Call New Reports.IdWageFile().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.IL_UIMagMedia : Call New Reports.IllinoisUiReport().WriteUiReports(ai_IdCo, ao_RpXML)
            Case RpIdentifier.IN_UIMagMedia : Call New Reports.IndianaUiReport().WriteInReports(ai_IdCo, ao_RpXML)
            Case RpIdentifier.KS_UIMagMedia : Call New Reports.KansasUiReport().WriteKsReports(ai_IdCo, ao_RpXML)
            Case RpIdentifier.KY_UIMagMedia : Call New Reports.KentuckyUiReport().WriteKyReports(ai_IdCo, ao_RpXML)
            Case RpIdentifier.LA_UIMagMedia : Call New Reports.LouisianaW2Report().GenerateW2Report(ai_IdCo, ao_RpXML)
            Case RpIdentifier.MA_UIMagMedia : Call New Reports.MassachusettsQuarterlyWages().GenerateQuarterlyReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.MD_UIMagMedia : Call New Reports.MarylandUiWages().GenerateTransmittalXml(ai_IdCo, ao_RpXML)
            Case RpIdentifier.ME_UIMagMedia : Call New Reports.MaineUiWages().GenerateUiWagesReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.MI_UIMagMedia : Call New Reports.MichiganUiReport().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.MN_UIMagMedia : Call New Reports.MinnesotaW2Report().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.MO_UIMagMedia : Call New Reports.MissouriUiWageReport().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.MS_UIMagMedia : Call New Reports.MississippiUiWageReport().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.MT_UIMagMedia : Call New Reports.MontanaUiReport().WriteMontanaReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.NC_UIMagMedia : Call New Reports.NorthCarolinaUiReport().WriteNorthCarolinaReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.ND_UIMagMedia : Call New Reports.NorthDakotaUiReport().WriteNorthDakotaReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.NE_UIMagMedia : Call New Reports.NebraskaUiReport2().WriteNebraskaReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.NJ_UIMagMedia : Call New Reports.NewJerseyUiReport().BuildReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.NH_UIMagMedia : Call New Reports.NewHampshireUiReport().BuildReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.NV_UIMagMedia : Call New Reports.NevadaUiReport().BuildReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.NY_UIMagMedia : Call New Reports.NewYorkUiReport().BuildReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.OH_UIMagMedia : Call New Reports.OhUiWageExport().ExportOhWages(ai_IdCo, ao_RpXML)
            Case RpIdentifier.OK_UIMagMedia : Call New Reports.OkUiWageExport().ExportOkWages(ai_IdCo, ao_RpXML)
            Case RpIdentifier.OR_UIMagMedia : Call New Reports.OrUiWageReport().ExportOrReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.PA_UIMagMedia, RpIdentifier.PR_UIMagMedia : Call New Reports.PaUiWageExport().ExportPaWages(ai_IdCo, ao_RpXML)
            Case RpIdentifier.RI_UIMagMedia : Call New Reports.RhodeIslandWageExporter().WriteWageReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.SC_UIMagMedia : Call New Reports.ScWageExporter().WriteWageReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.SD_UIMagMedia : Call New Reports.SdEmployerFileExporter().WriteWageReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.TN_UIMagMedia : Call New Reports.TennesseeWageExporter().WriteWageReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.TX_UIMagMedia : Call New Reports.TexasWageFile().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.UT_UIMagMedia : Call New Reports.UtahWageFile().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.VA_UIMagMedia : Call New Reports.VirginiaWageFile().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.VT_UIMagMedia : Call New Reports.VermontWageFile().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.WA_UIMagMedia : Call New Reports.WashingtonUiReport().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.WI_UIMagMedia : Call New Reports.WisconsinUiReport().WriteReport(ai_IdCo, ao_RpXML)
            Case RpIdentifier.WV_UIMagMedia : Call New Reports.WestVirginiaUiReport().WriteReport(ai_IdCo, ao_RpXML)
        End Select
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim sdlgBrowse As New SaveFileDialog
        sdlgBrowse.FileName = txtFile.Text
        sdlgBrowse.Filter = ""
        sdlgBrowse.Title = "Electronic Filing File"
        sdlgBrowse.CheckPathExists = True
        sdlgBrowse.CreatePrompt = False
        ' The wage file classes create the file anew, so an existing one is confirmed first.
        sdlgBrowse.OverwritePrompt = True
        If txtFile.Text.Length > 0 Then sdlgBrowse.InitialDirectory = System.IO.Path.GetDirectoryName(txtFile.Text)
        If sdlgBrowse.ShowDialog = DialogResult.OK Then
            txtFile.Text = sdlgBrowse.FileName
        End If
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim prsViewer As Process
        Try
            prsViewer = New Process
            prsViewer.StartInfo.FileName = "Notepad"
            prsViewer.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            prsViewer.StartInfo.Arguments = txtFile.Text
            prsViewer.Start()
            prsViewer.Dispose()
        Catch ex As Exception
            MessageBox.Show("Unable to run the viewer.", "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnCompanies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompanies.Click
        Dim frmThisForm As New frmMM_XX_CoSel
        frmThisForm.ShowDialog()
        frmThisForm.Dispose()
    End Sub

    Private Sub btnTransmitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransmitter.Click
        Dim frmThisForm As New frmMM_XX_TransmitterSetup(meIdentifier)
        frmThisForm.ShowDialog()
        frmThisForm.Dispose()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmMM_XX_Process_HelpRequested(ByVal sender As System.Object, ByVal hlpev As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpev.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "MMProcessing")
    End Sub

End Class
End Namespace
