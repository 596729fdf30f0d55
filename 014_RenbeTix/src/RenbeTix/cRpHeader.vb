Namespace RenbeTix
''' <summary>
''' Utilities > Common Report Header: the header line every report prints when it is enabled.
''' ReportPrinterBase reads the same "Utilities" settings (Header Enabled, Header Text, Header Font
''' Name, Header Font Size, Header Font Style) from the program settings.
''' </summary>
Public Class cRpHeader
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Private mFont As System.Drawing.Font

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.lblText = New System.Windows.Forms.Label
        Me.txtText = New System.Windows.Forms.TextBox
        Me.lblFont = New System.Windows.Forms.Label
        Me.btnFont = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.chkEnabled.Location = New System.Drawing.Point(12, 12)
        Me.chkEnabled.Size = New System.Drawing.Size(360, 20)
        Me.chkEnabled.Text = "Print this header at the top of every report"
        Me.lblText.Location = New System.Drawing.Point(12, 42)
        Me.lblText.Size = New System.Drawing.Size(60, 20)
        Me.lblText.Text = "Header:"
        Me.txtText.Location = New System.Drawing.Point(76, 40)
        Me.txtText.Size = New System.Drawing.Size(296, 20)
        Me.lblFont.Location = New System.Drawing.Point(12, 74)
        Me.lblFont.Size = New System.Drawing.Size(270, 20)
        Me.btnFont.Location = New System.Drawing.Point(292, 70)
        Me.btnFont.Size = New System.Drawing.Size(80, 24)
        Me.btnFont.Text = "&Font..."
        Me.btnOK.Location = New System.Drawing.Point(206, 108)
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.Text = "OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(292, 108)
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.Text = "Cancel"
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(384, 144)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkEnabled, Me.lblText, Me.txtText, Me.lblFont, Me.btnFont, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Common Report Header"
        Me.ResumeLayout(False)
    End Sub

    Private Sub cRpHeader_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Reports.AppState.Program
            chkEnabled.Checked = CBool(.GetSetting("Utilities", "Header Enabled", "0"))
            txtText.Text = .GetSetting("Utilities", "Header Text", "")
            mFont = New System.Drawing.Font(.GetSetting("Utilities", "Header Font Name", "Arial"), _
                CSng(.GetSetting("Utilities", "Header Font Size", "10")), _
                CType(CInt(.GetSetting("Utilities", "Header Font Style", "1")), System.Drawing.FontStyle))
        End With
        ShowFont()
    End Sub

    Private Sub ShowFont()
        lblFont.Text = mFont.Name & ", " & CStr(mFont.SizeInPoints) & " pt, " & mFont.Style.ToString
    End Sub

    Private Sub btnFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim dlg As New System.Windows.Forms.FontDialog
        dlg.Font = mFont
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            mFont = dlg.Font
            ShowFont()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With Reports.AppState.Program
            .SaveSetting("Utilities", "Header Enabled", CStr(chkEnabled.Checked))
            .SaveSetting("Utilities", "Header Text", txtText.Text)
            .SaveSetting("Utilities", "Header Font Name", mFont.Name)
            .SaveSetting("Utilities", "Header Font Size", CStr(mFont.SizeInPoints))
            .SaveSetting("Utilities", "Header Font Style", CStr(CInt(mFont.Style)))
        End With
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
