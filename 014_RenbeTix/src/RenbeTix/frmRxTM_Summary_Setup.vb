' Setup dialog for the timesheet summary report. Loading the form fills the employee-scope list
' and the column check boxes from the saved TM_Summary defaults. OK writes the current choices
' back under the same keys and closes the form, while Cancel closes it without saving.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmRxTM_Summary_Setup
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmRxTM_Summary_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Item order matters: the chosen position is saved as a number, and the report picks its
        ' query by that index, so inserting or reordering items changes what a saved setting
        ' selects.
        cboInclude.Items.Clear()
        cboInclude.Items.Add("All Active Employees")
        cboInclude.Items.Add("Employees with Timesheet Data")
        cboInclude.Items.Add("Employees with Unprocessed Data")
        cboInclude.Items.Add("Employees with Processed Data")

        ' With nothing saved, the second item is selected and only hours are checked.
        cboInclude.SelectedIndex = Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.TM_Summary, "Include Employees", "1")
        chkHours.Checked = Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.TM_Summary, "Include Hours", "1")
        chkPieces.Checked = Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.TM_Summary, "Include Pieces", "0")
        chkSales.Checked = Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.TM_Summary, "Include Sales", "0")
        chkAmount.Checked = Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.TM_Summary, "Include Amount", "0")

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The report reads each value back under these same key names, so a key must be renamed in
        ' both places at once.
        Reports.ReportPrinterBase.WriteSetting(RenbeTix.Support.cEnum.RpIdentifier.TM_Summary, "**", 0, 6, "Include Employees", cboInclude.SelectedIndex)
        Reports.ReportPrinterBase.WriteSetting(RenbeTix.Support.cEnum.RpIdentifier.TM_Summary, "**", 0, 6, "Include Hours", chkHours.Checked)
        Reports.ReportPrinterBase.WriteSetting(RenbeTix.Support.cEnum.RpIdentifier.TM_Summary, "**", 0, 6, "Include Pieces", chkPieces.Checked)
        Reports.ReportPrinterBase.WriteSetting(RenbeTix.Support.cEnum.RpIdentifier.TM_Summary, "**", 0, 6, "Include Sales", chkSales.Checked)
        Reports.ReportPrinterBase.WriteSetting(RenbeTix.Support.cEnum.RpIdentifier.TM_Summary, "**", 0, 6, "Include Amount", chkAmount.Checked)

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmRxTM_Summary_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the help request from passing to parent controls, so
        ' only this form's topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpTM_Summary_Setup")
    End Sub

End Class
End Namespace
