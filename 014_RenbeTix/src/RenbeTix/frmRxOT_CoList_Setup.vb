Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' Dialog that loads and saves the three column options for the company list report.
''' </summary>
Public Class frmRxOT_CoList_Setup

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Each registry value is passed to ReadDefaultSetting as the fallback, so the file name
    ''' defaults to shown and status and Id to hidden.
    ''' </summary>
    Private Sub frmRxCoList_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iOk As Boolean

        ' Get the setting - set to true if not already set
        iOk = Reports.AppState.RegistrySettings.GetSetting("Reports:OT_CoList", "Include Data Base", "1")

        ' Get the data base file inclusion option
        chkIncludeFile.Checked = Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.rxOT_CoList, "Include File", iOk)

        ' Get the setting - set to false if not already set
        iOk = Reports.AppState.RegistrySettings.GetSetting("Reports:OT_CoList", "Include Status", "0")
        chkIncludeStatus.Checked = Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.rxOT_CoList, "Include Status", iOk)

        ' Get the setting - set to false if not already set
        iOk = Reports.AppState.RegistrySettings.GetSetting("Reports:OT_CoList", "Include Id", "0")
        chkIncludeId.Checked = Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.rxOT_CoList, "Include Id", iOk)
    End Sub
    ''' <summary>
    ''' Cancel closes without writing, so the stored choices stay as they were.
    ''' </summary>
    Private Sub Cancel_Click(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub OK_Click(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles btnOK.Click
        ' Keys must match those read in Load, or a saved choice is never read back.
        Reports.ReportPrinterBase.WriteSetting(RpIdentifier.rxOT_CoList, "**", 0, 6, "Include File", chkIncludeFile.Checked)
        Reports.ReportPrinterBase.WriteSetting(RpIdentifier.rxOT_CoList, "**", 0, 6, "Include Status", chkIncludeStatus.Checked)
        Reports.ReportPrinterBase.WriteSetting(RpIdentifier.rxOT_CoList, "**", 0, 6, "Include Id", chkIncludeId.Checked)
        Me.Close()
    End Sub

    Private Sub Form_Help(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the request from also reaching the parent form.
        hlpevent.Handled = True
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpOT_CoList")
    End Sub

End Class
End Namespace
