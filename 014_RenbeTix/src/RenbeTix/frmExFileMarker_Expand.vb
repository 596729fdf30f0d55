' Lets the user edit the beginning-of-file, end-of-file and per-record marker settings of an
' export profile. The profile passed to the constructor is read when the form loads and written
' back only when OK is clicked, so Cancel discards every edit. Each marker text field is enabled
' only while its controlling checkbox or stored flag is on. The Py and Pa record-marker flags are
' read here only to enable their fields and are never saved by this form.
Namespace RenbeTix
Public Class frmExFileMarker_Expand

    ''' <summary>
    ''' Export profile that both Load and fnSaveSetup read and write, so it must be set before the
    ''' form is shown.
    ''' </summary>
    Private psh As Reports.ExportProfile

    Friend Sub New(ByVal sf As Reports.ExportProfile, ByVal loc As System.Drawing.Point)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Location = loc
        psh = sf

    End Sub

    Private Sub txtField_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtBOF.KeyPress, chkBOFMarker.KeyPress, chkDataOnNewLine.KeyPress, chkEOFMarker.KeyPress, _
     txtEOF.KeyPress, txtPySOR.KeyPress, txtPyEOR.KeyPress, txtPaSOR.KeyPress, txtPaEOR.KeyPress
        ' Enter (character 13) moves focus like Tab when the user setting asks for it; marking the
        ' key handled stops its normal Enter behaviour.
        If Convert.ToInt32(e.KeyChar) = 13 And _
         Reports.AppState.User.Setting_TabOnEnter = True Then
            RenbeTix.Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    Private Sub frmExFileMarker_Expand_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles MyBase.Load
        Dim yesPA As Boolean = False, yesPY As Boolean = False

        ' Missing settings default to "0", which CBool turns into False; values saved by
        ' fnSaveSetup are "True" or "False", which CBool also reads back.
        chkBOFMarker.Checked = CBool(psh.ReadSetting("Use BOF File Marker", "0"))
        chkEOFMarker.Checked = CBool(psh.ReadSetting("Use EOF File Marker", "0"))
        chkDataOnNewLine.Checked = _
         CBool(psh.ReadSetting("BOF Data New Line", "1"))
        txtBOF.Text = psh.ReadSetting("Beginning of File", "BOF")
        txtEOF.Text = psh.ReadSetting("End of File", "EOF")
        txtPySOR.Text = psh.ReadSetting("Start of RecordPy", "SOR")
        txtPyEOR.Text = psh.ReadSetting("End of RecordPy", "EOR")
        txtPaSOR.Text = psh.ReadSetting("Start of RecordPa", "SOR")
        txtPaEOR.Text = psh.ReadSetting("End of RecordPa", "EOR")
        ' Repeats the CheckedChanged rule so the enabled state matches the loaded values even if
        ' setting Checked above raised no change event.
        If chkBOFMarker.Checked = True Then
            chkDataOnNewLine.Enabled = True
            txtBOF.Enabled = True
            lblBOF.Enabled = True
        Else
            chkDataOnNewLine.Enabled = False
            txtBOF.Enabled = False
            lblBOF.Enabled = False
        End If
        If chkEOFMarker.Checked = True Then
            txtEOF.Enabled = True
            lblEOF.Enabled = True
        Else
            txtEOF.Enabled = False
            lblEOF.Enabled = False
        End If

        ' These flags can only turn the Py and Pa fields on; this method never disables them.
        yesPY = CBool(psh.ReadSetting("Include Record MarkerPy", "0"))
        yesPA = CBool(psh.ReadSetting("Include Record MarkerPa", "0"))
        If yesPY = True Then
            Me.lblPySOR.Enabled = True
            Me.txtPySOR.Enabled = True
            Me.lblPyEOR.Enabled = True
            Me.txtPyEOR.Enabled = True
        End If
        If yesPA = True Then
            Me.lblPaSOR.Enabled = True
            Me.txtPaSOR.Enabled = True
            Me.lblPaEOR.Enabled = True
            Me.txtPaEOR.Enabled = True
        End If

    End Sub

    Private Sub fnSaveSetup()
        ' CStr of a Boolean writes "True" or "False", the form Load converts back with CBool.
        psh.WriteSetting("Use BOF File Marker", CStr(chkBOFMarker.Checked))
        psh.WriteSetting("Use EOF File Marker", CStr(chkEOFMarker.Checked))
        psh.WriteSetting("Beginning of File", txtBOF.Text)
        psh.WriteSetting("End of File", txtEOF.Text)
        psh.WriteSetting("BOF Data New Line", CStr(chkDataOnNewLine.Checked))
        psh.WriteSetting("Start of RecordPy", txtPySOR.Text)
        psh.WriteSetting("End of RecordPy", txtPyEOR.Text)
        psh.WriteSetting("Start of RecordPa", txtPaSOR.Text)
        psh.WriteSetting("End of RecordPa", txtPaEOR.Text)
    End Sub

    ''' <summary>
    ''' The new-line option and the BOF text only matter while a BOF marker is used, so they follow
    ''' this checkbox.
    ''' </summary>
    Private Sub chkBOFMarker_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles chkBOFMarker.CheckedChanged
        If chkBOFMarker.Checked = True Then
            chkDataOnNewLine.Enabled = True
            txtBOF.Enabled = True
            lblBOF.Enabled = True
        Else
            chkDataOnNewLine.Enabled = False
            txtBOF.Enabled = False
            lblBOF.Enabled = False
        End If
    End Sub

    Private Sub chkEOFMarker_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles chkEOFMarker.CheckedChanged
        If chkEOFMarker.Checked = True Then
            txtEOF.Enabled = True
            lblEOF.Enabled = True
        Else
            txtEOF.Enabled = False
            lblEOF.Enabled = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles btnOK.Click
        ' Saves before closing; Cancel closes without this call.
        fnSaveSetup()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles btnHelp.Click
        fnHelp()
    End Sub

    Private Sub frmExFileMarker_Expand_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
     Handles MyBase.HelpRequested
        ' Marking the help request handled keeps it from being passed on, so help opens only once.
        hlpevent.Handled = True
        fnHelp()
    End Sub

    Private Sub fnHelp()
        ' Shows the setup help topic, owned by the application's main form.
        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExExpand_Setup")
    End Sub

End Class
End Namespace
