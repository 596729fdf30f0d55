' Shows and saves the setup options for a withholding tax report. The constructor loads saved
' values for the report chosen by identifier, name and tax authority number into the controls. OK
' writes them back through the same ReportPrinterBase keys and closes with an OK result. Cancel
' closes without saving.
Option Strict Off
Option Explicit On
Namespace Reports
Friend Class IncomeTaxReportSetupForm
    Inherits System.Windows.Forms.Form
#Region "Variables"
    ''' <summary>
    ''' These three values pick which report's settings are read and written, and are passed
    ''' unchanged to every ReadSetting and WriteSetting call.
    ''' </summary>
    Private mpRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier
    Private mpName As String
    Private mpTaxAuthorityNumber As Integer
#End Region
#Region "Constructors"
    Friend Sub New(ByVal pRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier, _
                   ByVal pName As String, _
                   ByVal pTaxAuthorityNumber As Integer)

        Call InitializeComponent()
        mpRpIdentifier = pRpIdentifier
        mpName = pName
        mpTaxAuthorityNumber = pTaxAuthorityNumber

        lblTitle.Text = ReportPrinterBase.ResolveTitle(mpRpIdentifier, mpTaxAuthorityNumber, mpName)
        ' The local withholding report hides the account-number option, and OnConfirmClicked skips
        ' saving it for the same identifier.
        If mpRpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.RpTX_LocalWH Then
            chkIncludeAccountNumber.Visible = False
        Else
            ' The default "1" converts to True, so the box starts checked when nothing is saved
            ' yet; saved values come back as "True" or "False" from CStr.
            chkIncludeAccountNumber.Checked = CBool(ReportPrinterBase.ReadSetting(mpRpIdentifier, mpName, mpTaxAuthorityNumber, 6, "Include Account Number", "1"))
            chkIncludeAccountNumber.Visible = True
        End If
        chkIncludeFEIN.Checked = CBool(ReportPrinterBase.ReadSetting(mpRpIdentifier, mpName, mpTaxAuthorityNumber, 6, "Include FEIN", "0"))

        ' The codes 0, 1 and 2 mean pay date, month and quarter, matching the values written on
        ' OK; any other stored number leaves no option selected.
        Select Case CInt(ReportPrinterBase.ReadSetting(mpRpIdentifier, mpName, mpTaxAuthorityNumber, 6, "Data Option", "1"))
            Case 0
                rdoPaydate.Checked = True
            Case 1
                rdoMonth.Checked = True
            Case 2
                rdoQuarter.Checked = True
        End Select
    End Sub

#End Region
#Region "Control_Events"
    Friend Sub OnConfirmClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        If mpRpIdentifier <> RenbeTix.Support.cEnum.RpIdentifier.RpTX_LocalWH Then _
            Call ReportPrinterBase.WriteSetting(mpRpIdentifier, mpName, mpTaxAuthorityNumber, 6, "Include Account Number", CStr(chkIncludeAccountNumber.Checked))
        Call ReportPrinterBase.WriteSetting(mpRpIdentifier, mpName, mpTaxAuthorityNumber, 6, "Include FEIN", CStr(chkIncludeFEIN.Checked))
        Dim myDataOption As String
        If rdoPaydate.Checked = True Then
            myDataOption = "0"
        ElseIf rdoMonth.Checked = True Then
            myDataOption = "1"
        Else
            myDataOption = "2"
        End If
        Call ReportPrinterBase.WriteSetting(mpRpIdentifier, mpName, mpTaxAuthorityNumber, 6, "Data Option", myDataOption)
        ' All settings are written before the OK result, so the caller can rely on them being
        ' stored.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmRxTX_XX_WH_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing; the topic depends on whether
        ' the report is local or state withholding.
        hlpevent.Handled = True
        If mpRpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.RpTX_LocalWH Then
            Call RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "RpTX_LocalWH_Setup")
        Else
            Call RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "RpTX_StateWH_Setup")
        End If
    End Sub
#End Region
End Class
End Namespace
