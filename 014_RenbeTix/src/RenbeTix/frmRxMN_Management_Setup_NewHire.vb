' Lets the user choose which identifying fields the MN new hire report includes and which state
' supplies its withholding and unemployment numbers. On load, each checkbox and state choice is
' restored from the report's saved default settings, and both state lists are filled from the
' Abbreviation column of aCoState. The checked-changed handler enables the dependent controls only
' while identification is included. OK writes every choice back under the same setting names
' Form_Load reads and then closes, while Cancel closes without saving.
Namespace RenbeTix
    Public Class frmRxMN_Management_Setup_NewHire

        Private Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
            ' Settings are stored as the strings CStr gives for a Boolean, True or False, so CBool
            ' can read them back. The third argument is used when nothing has been saved, so name,
            ' address and FEIN start checked and the rest unchecked.
            chkIdentification.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include Identification", "False"))
            chkCoName.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include Name", "True"))
            chkCoAddress.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include Address", "True"))
            chkFEIN.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include FEIN", "True"))
            chkWH.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include WH Number", "False"))
            chkUI.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include UI Number", "False"))

            ' Both lists get the same abbreviations in the same order, so a state saved for either
            ' one can be looked up in its own list.
            Reports.AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Abbreviation FROM aCoState"
            Dim Reader As OleDb.OleDbDataReader = Reports.AppState.Session2.CompanyFormats.Cmd.ExecuteReader
            Do While Reader.Read
                cboWH.Items.Add(CStr(Reader.Item("Abbreviation")))
                cboUI.Items.Add(CStr(Reader.Item("Abbreviation")))
            Loop
            Reader.Close()

            ' Restores the saved withholding state by exact text match. If the saved text is not
            ' in the list, for example an abbreviation no longer in aCoState, the first state is
            ' selected instead, and an empty list leaves nothing selected.
            Dim setting As String = Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "WH State", "")
            For index As Integer = 0 To cboWH.Items.Count - 1
                If cboWH.Items.Item(index).ToString = setting Then
                    cboWH.SelectedIndex = index
                    Exit For
                End If
            Next
            If cboWH.SelectedIndex < 0 And cboWH.Items.Count > 0 Then
                cboWH.SelectedIndex = 0
            End If

            setting = Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "UI State", "")
            For index As Integer = 0 To cboUI.Items.Count - 1
                If cboUI.Items.Item(index).ToString = setting Then
                    cboUI.SelectedIndex = index
                    Exit For
                End If
            Next
            If cboUI.SelectedIndex < 0 And cboUI.Items.Count > 0 Then
                cboUI.SelectedIndex = 0
            End If

        End Sub

        ''' <summary>
        ''' Handles all three checkboxes and recomputes every enabled state from scratch, so the
        ''' result does not depend on which box changed. A state list can be used only when
        ''' identification and its own number box are both checked.
        ''' </summary>
        Private Sub chkIdentification_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIdentification.CheckedChanged, chkWH.CheckedChanged, chkUI.CheckedChanged
            chkCoName.Enabled = chkIdentification.Checked
            chkCoAddress.Enabled = chkIdentification.Checked
            chkFEIN.Enabled = chkIdentification.Checked
            chkWH.Enabled = chkIdentification.Checked
            cboWH.Enabled = chkIdentification.Checked And chkWH.Checked
            chkUI.Enabled = chkIdentification.Checked
            cboUI.Enabled = chkIdentification.Checked And chkUI.Checked
        End Sub

        Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
            Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include Identification", CStr(chkIdentification.Checked))
            Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include Name", CStr(chkCoName.Checked))
            Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include Address", CStr(chkCoAddress.Checked))
            Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include FEIN", CStr(chkFEIN.Checked))
            Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include WH Number", CStr(chkWH.Checked))
            ' Saves the list's text, which is empty when the list has no entries. That matches the
            ' empty default Form_Load reads on the next load.
            Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "WH State", cboWH.Text)
            Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "Include UI Number", CStr(chkUI.Checked))
            Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MN_Report_New_Hire, "UI State", cboUI.Text)
            Me.Close()
        End Sub

        Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
            Me.Close()
        End Sub

    End Class
End Namespace
