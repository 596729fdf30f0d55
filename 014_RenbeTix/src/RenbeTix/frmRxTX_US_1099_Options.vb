Namespace RenbeTix
Public Class frmRxTX_US_1099_Options

    ''' <summary>
    ''' Sets which form type's settings are read in Load and written in save_Options.
    ''' </summary>
    Private rpi As Support.cEnum.RpIdentifier
    Private WithEvents erp As New ErrorProvider

    Friend Sub New(ByVal RpId As Support.cEnum.RpIdentifier)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        rpi = RpId

    End Sub

    ' Event Handlers –––––––––––––––––––––––––––––––––––––––––––
    Private Sub frmRxTX_US_1099_Options_Load(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles MyBase.Load
        ' .. Procedure Purpose ..
        '
        ' Initialize the various selections for the report.

        Dim lmtDef As String = ""

        Select Case rpi
            Case Support.cEnum.RpIdentifier.RpTX1099_Form1099MISC
                ' lmtDef is a String, so 600D is stored as "600". After the read below it shows as
                ' "600.00". If rpi matches none of these cases, lmtDef stays empty.
                lmtDef = 600D
                Me.Text = " Form 1099-MISC Setup"
            Case Support.cEnum.RpIdentifier.RpTX1099_Form1099DIV
                lmtDef = 10D
                Me.Text = " Form 1099-DIV Setup"
            Case Support.cEnum.RpIdentifier.RpTX1099_Form1099INT
                lmtDef = 10D
                Me.Text = " Form 1099-INT Setup"
            Case Support.cEnum.RpIdentifier.RpTX1099_Form1099R
                lmtDef = 10D
                Me.Text = " Form 1099-R Setup"
        End Select

        ' Initialize Recipient Name Format options.
        ' Note:     Available Name formats are predefined to avoid garbage data
        '           set to the Notes table. DO NOT change order -- they are
        '           enumerated to set up compatibility with prior RenbeTix apps.
        cboNameFormat.DisplayMember = "Display"
        ' The Id, not the list position, is what gets saved and matched. The Ids have gaps and are
        ' not in ascending order (8 before 7), so keep each Id paired with its format.
        cboNameFormat.Items.Add(New cListItem( _
                Support.cGen.FormatNameAsString( _
                Support.cEnum.FormatName.DocNameCo), _
                1))                 ' company name
        cboNameFormat.Items.Add(New cListItem( _
                Support.cGen.FormatNameAsString( _
                Support.cEnum.FormatName.DocNameFullWithMiddle), _
                2))                 ' full name (first middle last)
        cboNameFormat.Items.Add(New cListItem( _
                Support.cGen.FormatNameAsString( _
                Support.cEnum.FormatName.DocNameLFM), _
                3))                 ' full name (last, first mi)
        cboNameFormat.Items.Add(New cListItem( _
                Support.cGen.FormatNameAsString( _
                Support.cEnum.FormatName.DocNameFullWithoutMiddle), _
                4))                 ' full name (first last)
        cboNameFormat.Items.Add(New cListItem( _
                Support.cGen.FormatNameAsString( _
                Support.cEnum.FormatName.DocNameSalute), _
                8))                 ' salutation
        cboNameFormat.Items.Add(New cListItem( _
                                  Support.cGen.FormatNameAsString( _
                                          Support.cEnum.FormatName.DocNameFFMLShortSalute), _
                                          7))                 ' full name in short salutation
        cboNameFormat.Items.Add(New cListItem( _
                                  Support.cGen.FormatNameAsString( _
                                            Support.cEnum.FormatName.DocNameLShortSalute), _
                                            11))            ' full name in short salute
        cboNameFormat.Items.Add(New cListItem( _
                                  Support.cGen.FormatNameAsString( _
                                            Support.cEnum.FormatName.Export_CoName), _
                                            20))            ' Company name
        cboNameFormat.Items.Add(New cListItem( _
                                  Support.cGen.FormatNameAsString( _
                                            Support.cEnum.FormatName.Export_FullName), _
                                            21))            ' Full name (first MI last)
        cboNameFormat.Items.Add(New cListItem( _
                                  Support.cGen.FormatNameAsString( _
                                            Support.cEnum.FormatName.Export_FirstLast), _
                                            22))            ' First Name  Last Name
        cboNameFormat.Items.Add(New cListItem( _
                                  Support.cGen.FormatNameAsString( _
                                            Support.cEnum.FormatName.Export_LastFirst), _
                                            23))            ' Last Name, First name
        cboNameFormat.Items.Add(New cListItem( _
                                  Support.cGen.FormatNameAsString( _
                                        Support.cEnum.FormatName.Export_LastFirstMi), _
                                        24))                ' Last Name, First Name MI
        cboNameFormat.Items.Add(New cListItem( _
                                  Support.cGen.FormatNameAsString( _
                                        Support.cEnum.FormatName.Export_FirstMiLast), _
                                        25))                ' First Name MI Last Name
        cboNameFormat.Items.Add(New cListItem( _
                             Support.cGen.FormatNameAsString( _
                             Support.cEnum.FormatName.Export_FirstLastCommaDegree), _
                             26))            ' First Last Name, Degree 

        Dim minComp As String = _
            CStr((Reports.ReportPrinterBase.ReadDefaultSetting(rpi, "Minimum Compensation", lmtDef)))

        ' A stored value that is not numeric falls back to "0.00", not to lmtDef.
        If IsNumeric(minComp) _
        Then ' retrieve it, if previously set
            ' Shows a stored value with two decimals, so "12.5" is displayed as "12.50".
            minComp = Format(CType(minComp, Decimal), "0.00")
        Else ' it's not there or corrupted -- set default
            minComp = "0.00"
        End If
        txtLimit.Text = minComp ' display the param

        ' The default is the enum value of DocNameFullWithoutMiddle as text, so a stored name
        ' format is read back as an integer Id.
        Dim iNf As Integer = _
            CInt(Reports.ReportPrinterBase.ReadDefaultSetting(rpi, "Name Format", _
                CStr(Support.cEnum.FormatName.DocNameFullWithoutMiddle)))

        ' prime name format array with indicated (or default) item selected
        Dim iCount As Integer
        ' Looks up the item by stored Id. If no item has that Id, the loop ends with nothing
        ' selected.
        For iCount = 0 To cboNameFormat.Items.Count - 1
            If DirectCast(cboNameFormat.Items.Item(iCount), _
                    cListItem).Id = iNf _
            Then
                cboNameFormat.SelectedIndex = iCount
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' KeyChar 13 is Enter. Setting e.Handled stops the control from also acting on the key after
    ''' the tab is sent.
    ''' </summary>
    Private Sub txtFields_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimit.KeyPress, cboNameFormat.KeyPress
        ' EVENT:  All Controls -- KeyPress
        ' .. Procedure Purpose ..
        '
        ' Enables tabbing based on user option.

        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub save_Options()
        ' .. Procedure Purpose ..
        '
        ' Saves user selections for report.

        Reports.ReportPrinterBase.WriteSetting(rpi, "**", 0, 6, "Minimum Compensation", _
                txtLimit.Text)
        ' This cast needs an item to be selected. Load only selects one when the stored Id matches
        ' an item in the list.
        Dim iNf As Integer = DirectCast(cboNameFormat.SelectedItem, _
                cListItem).Id
        Reports.ReportPrinterBase.WriteSetting(rpi, "**", 0, 6, "Name Format", CStr(iNf))
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the box until the entry passes, so OK cannot save an invalid
    ''' limit. Cancel has CausesValidation off, so it still closes while the text is invalid.
    ''' </summary>
    Private Sub txtLimit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLimit.Validating
        ' EVENT: txtLimit.Validating
        ' .. Procedure Purpose ..
        '
        ' Validates data and triggers error provider if invalid data
        ' is entered in control

        If Not Support.cGen.IsValid(txtLimit.Text, _
                Support.cEnum.ValidateDataType.Dollars, False) _
        Then
            e.Cancel = True
            erp.SetError(txtLimit, "Must be numeric.")
            Dim sMsg As String = _
                If(txtLimit.Text.Trim = "", _
                    "This entry cannot be left blank.", _
                    "This entry must be numeric.")
            MessageBox.Show(sMsg, "Invalid Data", _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else ' properly format the text entry
            ' Normalizes the text so "1234.5" becomes "1234.50". This raises TextChanged, which
            ' clears any error icon.
            txtLimit.Text = _
                Format((CDec(txtLimit.Text)), "0.00")
        End If

    End Sub

    ''' <summary>
    ''' Runs on every edit and on the reformat in Validating, so a stale error icon never stays
    ''' beside corrected text.
    ''' </summary>
    Private Sub txtLimit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimit.TextChanged
        ' EVENT: txtLimit.TextChanged
        ' .. Procedure Purpose ..
        '
        ' Reset validity check to clear error symbol.

        erp.SetError(txtLimit, "")
    End Sub

    ' Button Handlers ––––––––––––––––––––––––––––––––––––––––––
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Settings are written before the form closes. The limit is in the validated two-decimal
        ' format because Validating runs before this Click.
        Call save_Options()
        Me.Close()
    End Sub

    Private Sub frmRxTX_US_1099_Options_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling from also running.
        hlpevent.Handled = True
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpTX1099_Form1099_Setup")
    End Sub

End Class
End Namespace
