' Lets the user edit an export profile's settings: the output file path and whether to skip
' entries with no social security number. The constructor stores the profile and sets the caption
' from its Identifier. Load reads both settings from the profile, falling back to defaults. OK
' writes them back, while Close and the window's close box discard edits. The Help button and F1
' both defer to the profile's own help.
Imports System.IO.Path
Imports System.Windows.Forms.Application
Imports System.Windows.Forms.HelpEventArgs
Namespace RenbeTix
Public Class frmEx_Employees_Setup
    ''' <summary>
    ''' Set only by the constructor; Load, OK and help all go through it.
    ''' </summary>
    Private this As Global.Reports.ExportProfile

    Friend Sub New(ByVal exBase As Global.Reports.ExportProfile)
        MyBase.New()

        InitializeComponent()
        this = exBase

        ' For any Identifier other than these two, the designer caption stays.
        Select Case this.Identifier
            Case Support.cEnum.ExIdentifier.Employees
                Me.Text = " Export Employee Data Setup"
            Case Support.cEnum.ExIdentifier.Recipients
                Me.Text = " Export Recipient Data Setup"
        End Select

    End Sub

    Private Sub frmEx_Employees_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' For any other Identifier, the text box and check box keep their designer values.
        Select Case this.Identifier
            Case Support.cEnum.ExIdentifier.Employees
                txtFile.Text = this.ReadSetting("File Spec", GetDirectoryName(ExecutablePath) & "\Employees.xml")
                chkSkipNoSSAN.Text = "Skip any employee without a social security number."
                ' The default "1" converts to True; after OK saves CStr's "True" or "False", CBool
                ' reads that text back.
                chkSkipNoSSAN.Checked = CBool(this.ReadSetting("Skip No SSAN", "1"))
            Case Support.cEnum.ExIdentifier.Recipients
                txtFile.Text = this.ReadSetting("File Spec", GetDirectoryName(ExecutablePath) & "\Recipients.xml")
                chkSkipNoSSAN.Text = "Skip any recipient without either a social security number or federal EIN."
                chkSkipNoSSAN.Checked = CBool(this.ReadSetting("Skip No SSAN", "1"))
        End Select
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Settings are written only here, so any other way of closing loses the edits.
        this.WriteSetting("File Spec", txtFile.Text)
        this.WriteSetting("Skip No SSAN", CStr(chkSkipNoSSAN.Checked))
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim SaveFileDialog As SaveFileDialog

        SaveFileDialog = New SaveFileDialog
        SaveFileDialog.Title = "Export File"
        ' The dialog opens in the folder of the path currently in the text box.
        SaveFileDialog.InitialDirectory = GetDirectoryName(txtFile.Text)
        SaveFileDialog.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
        SaveFileDialog.FilterIndex = 0
        SaveFileDialog.FileName = txtFile.Text
        SaveFileDialog.DefaultExt = "xml"
        SaveFileDialog.AddExtension = False

        SaveFileDialog.ShowDialog()
        txtFile.Text = SaveFileDialog.FileName
        SaveFileDialog = Nothing
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        DisplayHelp()
    End Sub

    Private Sub frmEx_Employees_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from reaching parent controls.
        hlpevent.Handled = True
        DisplayHelp()
    End Sub

    Private Sub DisplayHelp()
        this.ShowHelp()
    End Sub

End Class
End Namespace
