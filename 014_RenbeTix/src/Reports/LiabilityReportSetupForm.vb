' A dialog that edits, per report identifier, whether zero-amount rows appear, reading and storing
' the "Include Zero" setting that LiabilityReport's BuildReport consults.
Namespace Reports
Friend Class LiabilityReportSetupForm

    Private stRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier

    Friend Sub New(ByVal pRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier)
        InitializeComponent()
        stRpIdentifier = pRpIdentifier
        chkIncludeZero.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(pRpIdentifier, "Include Zero", "1"))
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Stores the checkbox as True/False text on OK only; Cancel closes without saving
        ' anything.
        ReportPrinterBase.WriteSetting(stRpIdentifier, "**", 0, 6, "Include Zero", CStr(chkIncludeZero.Checked))
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class
End Namespace
