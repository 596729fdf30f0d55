' Shows a dialog that collects a company file path, either typed in or picked through a browse
' dialog. The browse filter is built from the year suffix given to the constructor. OK stays
' enabled only while the text box has text, and the dialog returns OK or Cancel.
Namespace N09S
Public Class frmWizardFileName

    Public Sub New(ByVal as_Year2 As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        is_Year2 = as_Year2

    End Sub

    Private is_Year2 As String

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim lo_FileNameProcess As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()

        ' With is_Year2 "09" the filter becomes "Company Files (*.D09)|*.D09|All Files (*.*)|*.*".
        lo_FileNameProcess.Filter = "Company Files (*.D" + is_Year2 + ")|*.D" + is_Year2 + "|All Files (*.*)|*.*"
        lo_FileNameProcess.FilterIndex = 0

        ' Starts the browse dialog at the name already typed; the text is replaced only when the
        ' user confirms with OK.
        lo_FileNameProcess.FileName = Me.txtFileName.Text

        If lo_FileNameProcess.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.txtFileName.Text = lo_FileNameProcess.FileName
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged
        ' Any text counts, even spaces; only an empty box disables OK.
        If Me.txtFileName.Text.Length > 0 Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If
    End Sub
End Class
End Namespace
