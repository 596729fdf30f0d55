' Lets the user choose which details the paydate-with-detail report includes. Loading fills six
' check boxes from stored settings, OK writes all six back, and Cancel closes without writing.
Namespace RenbeTix
Public Class frmRxPD_Details_Setup

    ''' <summary>
    ''' Each stored value is a string passed to CBool, which reads both the "1"/"0" fallbacks and
    ''' the "True"/"False" text that OK saves. Unsaved settings leave SSAN, Em Number, Leave and
    ''' Check checked and both company-paid options unchecked.
    ''' </summary>
    Private Sub frmRxPD_Details_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Bug #3686 20090609
        chkSSAN.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "Include SSAN", "1"))
        chkEmNumber.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "Include Em Number", "1"))
        chkLeave.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "Include Leave", "1"))
        chkCoPaid_Tax.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "Include Co Paid Tax", "0"))
        chkCoPaid_Ded.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "Include Co Paid Ded", "0"))
        chkCheck.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "Include Check", "1"))

    End Sub
    ''' <summary>
    ''' CStr turns each check state into "True" or "False". Names must match the Load handler
    ''' exactly, or a saved choice is ignored and the fallback used.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Bug #3686 20090609
        ' Bug #34            20191220
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "**", 0, 6, "Include SSAN", CStr(chkSSAN.Checked))
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "**", 0, 6, "Include Em Number", CStr(chkEmNumber.Checked))
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "**", 0, 6, "Include Leave", CStr(chkLeave.Checked))
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "**", 0, 6, "Include Co Paid Tax", CStr(chkCoPaid_Tax.Checked))
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "**", 0, 6, "Include Co Paid Ded", CStr(chkCoPaid_Ded.Checked))
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.PaydateWithDetail, "**", 0, 6, "Include Check", CStr(chkCheck.Checked))

        Me.Close()

    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Nothing is written, so the next load shows the previously saved choices.
        Me.Close()

    End Sub
End Class
End Namespace
