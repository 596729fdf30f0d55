' Saves the setup values entered on this dialog for the report picked by _reportIdentifier, and
' wires the dialog's buttons, help and per-control behaviour. SaveStateReportFields branches on
' that identifier, reads the controls of the matching branch, turns radio buttons and check boxes
' into strings or Booleans, and passes each value to ReportPrinterBase.WriteSetting or
' WriteDefaultSetting; a few values go to AppState.Session2.CompanyFormats or AppState.Company
' instead. btnOK_Click runs that save and then sets DialogResult, so nothing is written on Cancel.
' While the dialog is open, the shared KeyPress and Validating handlers make Enter act as Tab and
' reformat amount boxes to two decimals before they are read. The CheckedChanged handlers only
' switch dependent controls' Enabled state; the save still reads those controls whether they are
' enabled or not.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Partial Public Class frmRxTX_XX_Setup
    Inherits Form

    ''' <summary>
    ''' Writes only the settings of the branch that matches _reportIdentifier. An identifier with no
    ''' Case here writes nothing, and the dialog still closes with OK. Most branches call
    ''' WriteSetting with the identifier, a section string, 0, an index and a key name. The index is
    ''' usually _setupIndex, but some keys pass a fixed 5 or 6, so one report can spread its keys
    ''' over more than one index. Because each call names its own key, moving a control to another
    ''' branch or renaming a key string changes where its value is stored.
    ''' </summary>
    Private Sub SaveStateReportFields()

        ' One scratch string is reused by every branch. VB is case-insensitive, so the lowercase
        ' sr used in several branches is this same SR. Each branch sets it before it is read, so
        ' no value carries over from one key to the next.
        Dim SR As String

        ' Select Case picks a single branch. Keys for other reports are left as they were, even if
        ' their controls hold edited values.
        Select Case _reportIdentifier                       'RpX ID

            Case cEnum.RpIdentifier.AL           '1215
                ' The typical pattern: the section is the two-letter string that matches the case,
                ' and the value is the text box's text as it stands. For amount boxes,
                ' txtAmount_Validating has normally already reformatted that text to two decimals.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AL, "AL", 0, _setupIndex, "Credit", txtAL_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AL, "AL", 0, _setupIndex, "Interest", txtAL_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AL, "AL", 0, _setupIndex, "Penalty", txtAL_Penalty.Text)

            Case cEnum.RpIdentifier.AK           '1210
                ' WriteDefaultSetting takes only the identifier, a key and a value, with no
                ' section or index. This geographic code is therefore stored apart from the
                ' _setupIndex-keyed values of the other branches.
                ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.AK, "Geographic Code", txtAK_GeoCode.Text)

            Case cEnum.RpIdentifier.AR           '1220 Combo Box
                ' Four amount boxes are stored under four keys in the "AR" section. Because the
                ' keys are separate, the order of these calls is not significant within the code
                ' shown.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AR, "AR", 0, _setupIndex, "Prior Amount", txtAR_PriorAmount.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AR, "AR", 0, _setupIndex, "Credit", txtAR_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AR, "AR", 0, _setupIndex, "Interest", txtAR_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AR, "AR", 0, _setupIndex, "Penalty", txtAR_Penalty.Text)

            Case cEnum.RpIdentifier.AZ           '1225 Combo Box
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AZ, "AZ", 0, _setupIndex, "Credit", txtAZ_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AZ, "AZ", 0, _setupIndex, "Interest", txtAZ_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.AZ, "AZ", 0, _setupIndex, "Penalty", txtAZ_Penalty.Text)

            Case cEnum.RpIdentifier.CA           '1230 Combo Box
                ' Each check box becomes "1" or "0". SR is reset to "0" before every test, so an
                ' unchecked box never inherits the "1" left by the box before it.
                sr = "0"
                If chk_CA_DE6_Religious.Checked Then sr = "1"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA, "CA", 0, _setupIndex, "Exemption: Religious", sr)
                sr = "0"
                If chk_CA_DE6_Stockholder.Checked Then sr = "1"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA, "CA", 0, _setupIndex, "Exemption: Stock Holder", sr)
                sr = "0"
                If chk_CA_DE6_Sickpay.Checked Then sr = "1"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA, "CA", 0, _setupIndex, "Exemption: Sick Pay", sr)
                sr = "0"
                If chk_CA_DE6_VoluntaryDI.Checked Then sr = "1"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA, "CA", 0, _setupIndex, "Voluntary DI", sr)
                sr = "0"
                If chk_CA_DE6_NoPayroll.Checked Then sr = "1"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA, "CA", 0, _setupIndex, "No Payroll", sr)
                sr = "0"
                If chk_CA_DE6_Final.Checked Then sr = "1"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA, "CA", 0, _setupIndex, "Final", sr)
                ' The final date is passed as the picker's Value rather than as a string. It is
                ' written even when Final is unchecked and the picker is disabled (see
                ' chk_CA_DE6_Final_CheckedChanged), so it holds whatever date the picker shows.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA, "CA", 0, _setupIndex, "Final Date", dtp_CA_DE6_FinalDate.Value)

            Case cEnum.RpIdentifier.CA9           '1231 Combo Box
                ' This report uses identifier CA9 but section "CA" and a fixed index of 5 instead
                ' of _setupIndex. Its keys are therefore read back under that index no matter
                ' which setup is active.
                sr = "0"
                If chk_CA_DE7_NoPayroll.Checked Then sr = "1"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA9, "CA", 0, 5, "No Payroll", sr)
                sr = "0"
                If chk_CA_DE7_Final.Checked Then sr = "1"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA9, "CA", 0, 5, "Final", sr)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA9, "CA", 0, 5, "Final Date", dtp_CA_DE7_FinalDate.Value)

            Case cEnum.RpIdentifier.CA88           '1232 Combo Box 
                ' SR starts empty, and each selected radio overwrites it. If no radio is checked,
                ' an empty Payment Type is stored. With ordinary grouped radios only one is
                ' checked, so exactly one label is written; for example, Monthly gives "Monthly".
                sr = ""
                If rdoCADE88_NextDay.Checked Then sr = "Next Banking Day"
                If rdoCADE88_SemiWeekly.Checked Then sr = "Semiweekly"
                If rdoCADE88_Monthly.Checked Then sr = "Monthly"
                If rdoCADE88_Quarterly.Checked Then sr = "Quarterly"
                ' Payment Type goes through WriteDefaultSetting, while Interest and Penalty below
                ' are per-setup values keyed by _setupIndex.
                ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.CA88, "Payment Type", sr)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA88, "CA", 0, _setupIndex, "Interest", txtCA_DE88_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CA88, "CA", 0, _setupIndex, "Penalty", txtCA_DE88_Penalty.Text)

            Case cEnum.RpIdentifier.CO           '1235
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CO, "CO", 0, _setupIndex, "Interest", txtCO_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CO, "CO", 0, _setupIndex, "Penalty", txtCO_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CO, "CO", 0, _setupIndex, "Debit", txtCO_Debit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CO, "CO", 0, _setupIndex, "Credit", txtCO_Credit.Text)
                ' Only the checked radio writes ReportMethod. If none of the three is checked, no
                ' ReportMethod write happens and the previously stored value stays.
                If rdoCO_Form.Checked Then ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CO, "CO", 0, _setupIndex, "ReportMethod", "Form")
                If rdoCO_MagMedia.Checked Then ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CO, "CO", 0, _setupIndex, "ReportMethod", "MagMedia")
                If rdoCO_Internet.Checked Then ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CO, "CO", 0, _setupIndex, "ReportMethod", "Internet")

            Case cEnum.RpIdentifier.CT           '1241
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CT, "CT", 0, _setupIndex, "Interest", txtCT_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CT, "CT", 0, _setupIndex, "Penalty", txtCT_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CT, "CT", 0, _setupIndex, "Late Fee", txtCT_LateFee.Text)

            Case cEnum.RpIdentifier.CT941        '1240
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CT941, "CT", 0, _setupIndex, "Penalty", txtCT941_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CT941, "CT", 0, _setupIndex, "Interest", txtCT941_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CT941, "CT", 0, _setupIndex, "Credit", txtCT941_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.CT941, "CT", 0, _setupIndex, "Refund", txtCT941_Refund.Text)
                ' Same last-checked-wins pattern. If none of the three schedule radios is checked,
                ' an empty Remittance Schedule is written through WriteDefaultSetting.
                sr = ""
                If rdoCT941_Quarterly.Checked Then sr = "Quarterly"
                If rdoCT941_Monthly.Checked Then sr = "Monthly"
                If rdoCT941_Weekly.Checked Then sr = "Weekly"
                ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.CT941, "Remittance Schedule", sr)

            Case cEnum.RpIdentifier.DE           '1250
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.DE, "DE", 0, _setupIndex, "Credit", txtDE_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.DE, "DE", 0, _setupIndex, "Interest", txtDE_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.DE, "DE", 0, _setupIndex, "Penalty", txtDE_Penalty.Text)
                ' The Boolean Checked value is passed directly, unlike the CA branches, which
                ' convert to "1"/"0" first. Code that reads these keys back must expect whichever
                ' form its branch writes.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.DE, "DE", 0, _setupIndex, "Mag Media", chkDE_MagMedia.Checked)


            Case cEnum.RpIdentifier.DC           '1245
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.DC, "DC", 0, _setupIndex, "Interest", txtDC_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.DC, "DC", 0, _setupIndex, "Penalty", txtDC_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.DC, "DC", 0, _setupIndex, "Credit", txtDC_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.DC, "DC", 0, _setupIndex, "Mag Media", chkDC_MagMedia.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.DC, "DC", 0, _setupIndex, "Self Insured", chkDC_SelfInsured.Checked)

            Case cEnum.RpIdentifier.FL           '21255
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.FL, "FL", 0, _setupIndex, "Interest", txtFL_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.FL, "FL", 0, _setupIndex, "Penalty", txtFL_Penalty.Text)
                ' The Domestic Employment box is written even while disabled for a
                ' non-sole-proprietor, so its last checked state is kept.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.FL, "FL", 0, _setupIndex, "Sole Proprietor", chkFL_SoleProprietor.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.FL, "FL", 0, _setupIndex, "Domestic Employment", chkFL_Domestic.Checked)

            Case cEnum.RpIdentifier.GA           '1261 Combo Box
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.GA, "GA", 0, _setupIndex, "Interest", txtGA_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.GA, "GA", 0, _setupIndex, "Penalty", txtGA_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.GA, "GA", 0, _setupIndex, "Balance", txtGA_Balance.Text)

            Case cEnum.RpIdentifier.HI           '1265
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.HI, "HI", 0, _setupIndex, "Overpayment", txtHI_Overpayment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.HI, "HI", 0, _setupIndex, "Interest", txtHI_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.HI, "HI", 0, _setupIndex, "Penalty", txtHI_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.HI, "HI", 0, _setupIndex, "Remittance", txtHI_Remittance.Text)

            Case cEnum.RpIdentifier.IA           '1270 Combo Box
                ' SR is cleared first so that Payment Method is empty when none of the five
                ' payment radios is checked.
                sr = ""
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "Interest", txtIA_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "Penalty", txtIA_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "AmountDue", txtIA_AmountDue.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "CreditDue", txtIA_CreditDue.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "AmountPaid", txtIA_AmountPaid.Text)
                ' The five independent Ifs let the last checked radio win. With one radio checked,
                ' say eCheck, the stored value is "eCheck".
                If rdoIA_CreditCard.Checked Then sr = "Credit Card"
                If rdoIA_PaperCheck.Checked Then sr = "Paper Check"
                If rdoIA_eCheck.Checked Then sr = "eCheck"
                If rdoIA_None.Checked Then sr = "None"
                If rdoIA_CreditMemo.Checked Then sr = "Credit Memo"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "Payment Method", sr)
                ' This line assigns SR outright instead of appending, which drops the Payment
                ' Method text before the reasons are built. Each following line appends one
                ' character, giving a six-character flag string in box order. For example, with
                ' boxes 1 and 3 checked, the result is "101000".
                If chkIA_Reason1.Checked Then sr = "1" Else sr = "0"
                If chkIA_Reason2.Checked Then sr = sr & "1" Else sr = sr & "0"
                If chkIA_Reason3.Checked Then sr = sr & "1" Else sr = sr & "0"
                If chkIA_Reason4.Checked Then sr = sr & "1" Else sr = sr & "0"
                If chkIA_Reason5.Checked Then sr = sr & "1" Else sr = sr & "0"
                If chkIA_Reason6.Checked Then sr = sr & "1" Else sr = sr & "0"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "Reasons", sr)
                ' Media Type is written only for a checked radio. With neither CD nor Paper
                ' checked, the old stored Media Type remains.
                If rdoIA_CD.Checked Then ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "Media Type", "CD")
                If rdoIA_Paper.Checked Then ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "Media Type", "Paper")
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "County", txtIA_County.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "Exceeding", txtIA_Exceeding.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "Email", txtIA_Email.Text)
                ' As with the CA final date, the picker's Value is passed as is, not formatted
                ' with the company date format the ME branch uses.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IA, "IA", 0, _setupIndex, "Date Submitted", dtpIA_DateSubmitted.Value)

            Case cEnum.RpIdentifier.ID           '1275
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.ID, "ID", 0, _setupIndex, "Penalty", txtID_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.ID, "ID", 0, _setupIndex, "Balance", txtID_Balance.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.ID, "ID", 0, _setupIndex, "EFT", chkID_EFT.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.ID, "ID", 0, _setupIndex, "Mag Media", chkID_MagMedia.Checked)

            Case cEnum.RpIdentifier.IL           '1280
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IL, "IL", 0, _setupIndex, "DocumentControlNumber", txtIL_DocCtrlNum.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IL, "IL", 0, _setupIndex, "Interest", txtIL_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IL, "IL", 0, _setupIndex, "Penalty", txtIL_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IL, "IL", 0, _setupIndex, "Overpayment", txtIL_Overpayment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.IL, "IL", 0, _setupIndex, "Underpayment", txtIL_Underpayment.Text)

            Case cEnum.RpIdentifier.[IN]           '1285 Combo Box
                ' County goes to CompanyFormats under section "State Additional IN" rather than to
                ' the report settings. The amounts stay in the "IN" report section.
                AppState.Session2.CompanyFormats.SaveSetting("State Additional IN", "County", txtIN_County.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[IN], "IN", 0, _setupIndex, "Interest", txtIN_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[IN], "IN", 0, _setupIndex, "Penalty", txtIN_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[IN], "IN", 0, _setupIndex, "Credit", txtIN_Credit.Text)

            Case cEnum.RpIdentifier.IN_UC5           '1286 Combo Box
                ' IN_UC5 writes the same "State Additional IN"/"County" key as the IN branch, so
                ' saving either report replaces the county shown by the other. It stores all three
                ' of its values there and writes nothing through ReportPrinterBase.
                AppState.Session2.CompanyFormats.SaveSetting("State Additional IN", "County", txtIN_UC5_County.Text)
                AppState.Session2.CompanyFormats.SaveSetting("State Additional IN", "Seasonal", txtIN_UC5_Seasonal.Text)
                AppState.Session2.CompanyFormats.SaveSetting("State Additional IN", "LocationNumber", txtIN_UC5_Location.Text)

            Case cEnum.RpIdentifier.KS           '1290 Combo Box
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.KS, "KS", 0, _setupIndex, "SUTA", txtKS_SUTA.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.KS, "KS", 0, _setupIndex, "Penalty", txtKS_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.KS, "KS", 0, _setupIndex, "Interest", txtKS_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.KS, "KS", 0, _setupIndex, "Overpayment", txtKS_Overpayment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.KS, "KS", 0, _setupIndex, "Prior Amount", txtKS_PriorAmount.Text)

            Case cEnum.RpIdentifier.KY           '1295 Combo Box
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.KY, "KY", 0, _setupIndex, "Interest", txtKY_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.KY, "KY", 0, _setupIndex, "Penalty", txtKY_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.KY, "KY", 0, _setupIndex, "Prior Amount", txtKY_PriorAmt.Text)

            Case cEnum.RpIdentifier.LA           '1300
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.LA, "LA", 0, _setupIndex, "Overpayment", txtLA_Overpayment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.LA, "LA", 0, _setupIndex, "Delinquency", txtLA_Delinquency.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.LA, "LA", 0, _setupIndex, "Interest", txtLA_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.LA, "LA", 0, _setupIndex, "Penalty", txtLA_Penalty.Text)

            Case cEnum.RpIdentifier.MA           '1305
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MA, "MA", 0, _setupIndex, "Previous Deferral", txtMA_PrevDef.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MA, "MA", 0, _setupIndex, "Max Deferral", txtMA_MaxDef.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MA, "MA", 0, _setupIndex, "Credit", txtMA_Credit.Text)
                ' The ElseIf chain keeps the first checked option. When none of the five named
                ' radios is checked, which includes the case where rdo_MA_Form1_Other is selected,
                ' Organization is stored as "Other".
                If rdo_MA_Form1_Individual.Checked Then
                    SR = "Individual"
                ElseIf rdo_MA_Form1_Corporation.Checked Then
                    SR = "Corporation"
                ElseIf rdo_MA_Form1_Estate.Checked Then
                    SR = "Estate"
                ElseIf rdo_MA_Form1_Partnership.Checked Then
                    SR = "Partnership"
                ElseIf rdo_MA_Form1_Trust.Checked Then
                    SR = "Trust"
                Else
                    SR = "Other"
                End If
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MA, "MA", 0, _setupIndex, "Organization", SR)
                ' The free-text type is written every time, even when it is disabled because a
                ' named organisation type is chosen (see rdo_MA_Form1_Other_CheckedChanged).
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MA, "MA", 0, _setupIndex, "Other", txtMA_TypeOther.Text)

            Case cEnum.RpIdentifier.MA1700HI     '1306
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MA1700HI, "MA", 0, _setupIndex, "Credit", txtMA_HICredit.Text)
                ' "Yes" only when the Yes radio is checked; any other state, including nothing
                ' selected, stores "No".
                If rdo_MA_1700HI_Yes.Checked Then SR = "Yes" Else SR = "No"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MA1700HI, "MA", 0, _setupIndex, "Future Employees", SR)

            Case cEnum.RpIdentifier.MD           '1310
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MD, "MD", 0, _setupIndex, "Credit", txtMD_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MD, "MD", 0, _setupIndex, "Balance", txtMD_Balance.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MD, "MD", 0, _setupIndex, "Interest", txtMD_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MD, "MD", 0, _setupIndex, "Penalty", txtMD_Penalty.Text)

            Case cEnum.RpIdentifier.MD508PA      '1311
                ' Non-numeric text is stored as an empty string, not "0". This box is not in
                ' txtAmount_Validating's list, so its text reaches here unformatted; for example,
                ' "12.5" is stored as "12.5".
                If IsNumeric(txtMD508_Reported.Text) Then
                    SR = txtMD508_Reported.Text
                Else
                    SR = ""
                End If
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MD508PA, "MD", 0, 5, "Reported Amount", SR)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MD508PA, "MD", 0, 5, "Credit", txtMD508_Credit.Text)
                ' The ApplyAsCredit check box is saved under the key "Overpayment Refund" as a
                ' Boolean. Like the other MD508 keys, it uses the fixed index 5.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MD508PA, "MD", 0, 5, "Overpayment Refund", chkMD_ApplyAsCredit.Checked)


            Case cEnum.RpIdentifier.[ME]           '1316
                ' ME writes its first five keys at the fixed index 6 and only Test Data at
                ' _setupIndex, so these two groups of values are looked up at different indexes.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[ME], "ME", 0, 6, "Semiweekly", chkME_Semiweekly.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[ME], "ME", 0, 6, "Seasonal Code", txtME_Seasonal.Text)
                ' Dates are converted to text with the company's DateFormat before saving. Reading
                ' them back needs that same format, unlike the CA, IA and SC dates, which are
                ' passed as Date values.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[ME], "ME", 0, 6, "Start Date", Format(dtpME_Start.Value, AppState.Session2.CompanyFormats.DateFormat))
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[ME], "ME", 0, 6, "End Date", Format(dtpME_End.Value, AppState.Session2.CompanyFormats.DateFormat))
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[ME], "ME", 0, 6, "File Electronically", chkME_FileElectronically.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[ME], "ME", 0, _setupIndex, "Test Data", chkME_TestData.Checked)

            Case cEnum.RpIdentifier.MI           '1321
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MI, "MI", 0, _setupIndex, "Balance", txtMI_Balance.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MI, "MI", 0, _setupIndex, "Enclosed", txtMI_Enclosed.Text)

            Case cEnum.RpIdentifier.MN           '1325
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MN, "MN", 0, _setupIndex, "Interest", txtMN_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MN, "MN", 0, _setupIndex, "Penalty", txtMN_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MN, "MN", 0, _setupIndex, "PriorQuarter", txtMN_PriorQtrs.Text)

            Case cEnum.RpIdentifier.MO           '1330
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MO, "MO", 0, _setupIndex, "Assessment", txtMO_Assessment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MO, "MO", 0, _setupIndex, "Interest", txtMO_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MO, "MO", 0, _setupIndex, "Penalty", txtMO_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MO, "MO", 0, _setupIndex, "Outstanding", txtMO_Outstanding.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MO, "MO", 0, _setupIndex, "Adjustment", txtMO_Adjustment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MO, "MO", 0, _setupIndex, "Sold", chkMO_Sold.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MO, "MO", 0, _setupIndex, "Ceased Employment", chkMO_CeasedEmployment.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MO, "MO", 0, _setupIndex, "Address Changed", chkMO_AddressChanged.Checked)

            Case cEnum.RpIdentifier.MS           '1335
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MS, "MS", 0, _setupIndex, "Interest", txtMS_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MS, "MS", 0, _setupIndex, "Damages", txtMS_Damages.Text)

            Case cEnum.RpIdentifier.MT           '1340
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MT, "MT", 0, _setupIndex, "Credit", txtMT_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MT, "MT", 0, _setupIndex, "Interest", txtMT_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MT, "MT", 0, _setupIndex, "Penalty", txtMT_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.MT, "MT", 0, _setupIndex, "PriorQtrAjustment", txtMT_PriorAdj.Text)


            Case cEnum.RpIdentifier.NC           '1345
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NC, "NC", 0, _setupIndex, "Interest", txtNC_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NC, "NC", 0, _setupIndex, "Penalty Late Filing", txtNC_PenaltyFile.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NC, "NC", 0, _setupIndex, "Penalty Late Payment", txtNC_PenaltyPayment.Text)

            Case cEnum.RpIdentifier.ND           '1350
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.ND, "ND", 0, _setupIndex, "Balance", txtND_Balance.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.ND, "ND", 0, _setupIndex, "Penalty", txtND_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.ND, "ND", 0, _setupIndex, "Interest", txtND_Interest.Text)

            Case cEnum.RpIdentifier.NE           '1355
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NE, "NE", 0, _setupIndex, "Overpayment", txtNE_Overpayment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NE, "NE", 0, _setupIndex, "Adjustment", txtNE_Adjustment.Text)

            Case cEnum.RpIdentifier.NJ           '1365
                ' The DI plan is stored as a one-letter code. If neither Private nor Combination
                ' is checked, "S" is written.
                If rdoNJ_Private.Checked Then
                    SR = "P"
                ElseIf rdoNJ_Combination.Checked Then
                    SR = "C"
                Else
                    SR = "S"
                End If
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NJ, "NJ", 0, _setupIndex, "DI Plan", SR)
                ' The worker count is normalised through Decimal: "007" becomes "7", and any
                ' non-numeric text, including empty, becomes "0". The count is written under
                ' "Private Plan" even when the box is disabled because another plan is selected.
                If IsNumeric(txtNJ_Workers.Text) Then SR = CStr(CDec(txtNJ_Workers.Text)) Else SR = "0"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NJ, "NJ", 0, _setupIndex, "Private Plan", SR)
                ' Only a checked Credit radio stores "Credit"; every other state stores "Refund".
                If rdoNJ_Credit.Checked Then SR = "Credit" Else SR = "Refund"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NJ, "NJ", 0, _setupIndex, "Overpayment", SR)

            Case cEnum.RpIdentifier.NV           '1380
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NV, "NV", 0, _setupIndex, "Credit", txtNV_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NV, "NV", 0, _setupIndex, "Late File Penalty", txtNV_LateFile.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NV, "NV", 0, _setupIndex, "Late Additional", txtNV_LateAddit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NV, "NV", 0, _setupIndex, "Interest", txtNV_Interest.Text)

            Case cEnum.RpIdentifier.NH           '1360
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NH, "NH", 0, _setupIndex, "Late Payment", txtNH_LatePayment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NH, "NH", 0, _setupIndex, "Late Report", txtNH_LateReport.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NH, "NH", 0, _setupIndex, "Line 16", txtNH_Line16.Text)
                ' Defaults to "Balance Due" and switches to "Credit" only when that radio is
                ' checked.
                SR = "Balance Due" : If rdoNH_Credit.Checked Then SR = "Credit"
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NH, "NH", 0, _setupIndex, "Adjustment Type", SR)

            Case cEnum.RpIdentifier.NY           '1375
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NY, "NY", 0, _setupIndex, "Seasonal", chkNY_Seasonal.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NY, "NY", 0, _setupIndex, "Amended", chkNY_Amended.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NY, "NY", 0, _setupIndex, "UI Refund", chkNY_UIRefund.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NY, "NY", 0, _setupIndex, "WT Refund", chkNY_WTRefund.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NY, "NY", 0, _setupIndex, "Underpaid", txtNY_Underpaid.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.NY, "NY", 0, _setupIndex, "Print Test Pages", chkNY_TestPrint.Checked)

            Case cEnum.RpIdentifier.OH           '1386
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.OH, "OH", 0, _setupIndex, "Forfeiture", txtOH_Forfeiture.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.OH, "OH", 0, _setupIndex, "Interest", txtOH_Interest.Text)


            Case cEnum.RpIdentifier.OK           '1390 Combo Box
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.OK, "OK", 0, _setupIndex, "Disk", chkOK_Disk.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.OK, "OK", 0, _setupIndex, "Interest", txtOK_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.OK, "OK", 0, _setupIndex, "Penalty", txtOK_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.OK, "OK", 0, _setupIndex, "Debit", txtOK_Debit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.OK, "OK", 0, _setupIndex, "Credit", txtOK_Credit.Text)

            Case cEnum.RpIdentifier.[OR]           '1395
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[OR], "OR", 0, _setupIndex, "Penalty", txtOR_Penalty.Text)
                ' OR mixes two stores: Monthly, TriMet and Lane go through WriteDefaultSetting,
                ' and Penalty, Offset and MagMedia are per-setup values at _setupIndex.
                ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.[OR], "Monthly", chkOR_Monthly.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[OR], "OR", 0, _setupIndex, "Offset", chkOR_Offset.Checked)
                ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.[OR], "TriMet", OrTriMetCheckBox.Checked)
                ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.[OR], "Lane", chkOR_Lane.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.[OR], "OR", 0, _setupIndex, "MagMedia", chkOR_MagMedia.Checked)

            Case cEnum.RpIdentifier.PA           '1400
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.PA, "PA", 0, _setupIndex, "Interest", txtPA_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.PA, "PA", 0, _setupIndex, "Penalty", txtPA_Penalty.Text)

            Case cEnum.RpIdentifier.RI           '1410
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RI, "RI", 0, _setupIndex, "Change", chkRI_Change.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RI, "RI", 0, _setupIndex, "EFT", RiEftCheckBox.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RI, "RI", 0, _setupIndex, "Mag Media", chkRI_MagMedia.Checked)
                ' "Diskette" is preset, so with no filing radio checked the stored method is still
                ' "Diskette". Otherwise the last checked radio wins.
                SR = "Diskette"
                If rdoRI_Diskette.Checked Then SR = "Diskette"
                If rdoRI_CD.Checked Then SR = "CD"
                If rdoRI_Internet.Checked Then SR = "Internet"
                ' The filing method is written even when Mag Media is unchecked and the radios are
                ' disabled by chkRI_MagMedia_CheckedChanged.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RI, "RI", 0, _setupIndex, "Filing Method", SR)

            Case cEnum.RpIdentifier.SC           '1415
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.SC, "SC", 0, _setupIndex, "Interest", txtSC_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.SC, "SC", 0, _setupIndex, "Penalty", txtSC_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.SC, "SC", 0, _setupIndex, "Credit", txtSC_Credit.Text)
                ' These dates go to AppState.Company, not to the report settings or to
                ' CompanyFormats like the IN county.
                AppState.Company.SaveSetting("State Additional SC", "Establish Date", dtpSC_Establish.Value)
                ' Both date pickers' Values are saved as they stand, with no check that one comes
                ' before the other.
                AppState.Company.SaveSetting("State Additional SC", "Accomplish Date", dtpSC_Accomplish.Value)

            Case cEnum.RpIdentifier.SD           '1420
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.SD, "SD", 0, _setupIndex, "Adjustments", txtSD_Adjustments.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.SD, "SD", 0, _setupIndex, "Interest", txtSD_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.SD, "SD", 0, _setupIndex, "LateFilingPenalty", txtSD_LateFiling.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.SD, "SD", 0, _setupIndex, "LatePaymentPenalty", txtSD_LatePayment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.SD, "SD", 0, _setupIndex, "MultipleLocations", chkSD_MultipleLocales.Checked)

            Case cEnum.RpIdentifier.TN           '1425
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TN, "TN", 0, _setupIndex, "Interest", txtTN_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TN, "TN", 0, _setupIndex, "JSF Interest", txtTN_JSFInterest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TN, "TN", 0, _setupIndex, "Penalty", txtTN_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TN, "TN", 0, _setupIndex, "Outstanding Debit", txtTN_Debit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TN, "TN", 0, _setupIndex, "Outstanding Credit", txtTN_Credit.Text)

            Case cEnum.RpIdentifier.TX           '1430
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TX, "TX", 0, _setupIndex, "Interest", txtTX_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TX, "TX", 0, _setupIndex, "Penalty", txtTX_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TX, "TX", 0, _setupIndex, "BalanceDue", txtTX_BalanceDue.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TX, "TX", 0, _setupIndex, "County", txtTX_County.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.TX, "TX", 0, _setupIndex, "State", chkTX_State.Checked)

            Case cEnum.RpIdentifier.UT           '1435
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.UT, "UT", 0, _setupIndex, "Interest", txtUT_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.UT, "UT", 0, _setupIndex, "Penalty", txtUT_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.UT, "UT", 0, _setupIndex, "Credit", txtUT_Credit.Text)

            Case cEnum.RpIdentifier.VT           '1450
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.VT, "VT", 0, _setupIndex, "Credit", txtVT_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.VT, "VT", 0, _setupIndex, "UncoveredFTE", txtVT_UncoveredFTE.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.VT, "VT", 0, _setupIndex, "HCContribution", txtVT_HCContrib.Text)

            Case cEnum.RpIdentifier.VA           '1440
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.VA, "VA", 0, _setupIndex, "Balance", txtVA_Balance.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.VA, "VA", 0, _setupIndex, "Interest", txtVA_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.VA, "VA", 0, _setupIndex, "Penalty", txtVA_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.VA, "VA", 0, _setupIndex, "Enclosed", txtVA_Enclosed.Text)


            Case cEnum.RpIdentifier.WA5208       '1455 with Combo Box
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WA5208, "WA", 0, _setupIndex, "Late Payment Penalty", txt_WA_5208_LatePayment.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WA5208, "WA", 0, _setupIndex, "Interest", txt_WA_5208_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WA5208, "WA", 0, _setupIndex, "Late Report Penalty", txt_WA_5208_LateReport.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WA5208, "WA", 0, _setupIndex, "Balance", txt_WA_5208_Balance.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WA5208, "WA", 0, _setupIndex, "Exempt Amount", txt_WA_5208_ExemptAmount.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WA5208, "WA", 0, _setupIndex, "Exempt Count", txt_WA_5208_ExemptCount.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WA5208, "WA", 0, _setupIndex, "Amount Remitted", txt_WA_5208_Remit.Text)

            Case cEnum.RpIdentifier.WAIIF       '1457 with Combo Box
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, _setupIndex, "Penalty", txt_WA_IIF_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, _setupIndex, "Interest", txt_WA_IIF_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, _setupIndex, "Balance", txt_WA_IIF_Balance.Text)
                ' The combo's SelectedIndex is stored as text, so the first entry is "0" and no
                ' selection is "-1". Changing the order of the combo items changes what stored
                ' values mean.
                SR = CStr(cbo_WA_IIF_Base.SelectedIndex)
                ' From Rate Option on, the WAIIF keys use the fixed index 6, while Penalty,
                ' Interest and Balance above use _setupIndex.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, 6, "Rate Option", SR)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, 6, "IIF Account Id", txt_WA_IIF_Account.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, 6, "IIF Class", txt_WA_IIF_Class.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, 6, "IIF SubClass", txt_WA_IIF_SubClass.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, 6, "IIF Work", txt_WA_IIF_Work.Text)

                ' The first checked organisation radio wins. If none of the four named radios is
                ' checked, "Other" is stored.
                If rdo_WA_Corp.Checked Then
                    SR = "Corp"
                ElseIf rdo_WA_LLC.Checked Then
                    SR = "LLC"
                ElseIf rdo_WA_Individual.Checked Then
                    SR = "Individual"
                ElseIf rdo_WA_Partnership.Checked Then
                    SR = "Partnership"
                Else
                    SR = "Other"
                End If
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, 6, "Organization", SR)
                ' This Boolean is converted with ToString, so it is stored as "True" or "False"
                ' text, while other check boxes in this method pass the Boolean itself.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WAIIF, "WA", 0, 6, "IIF Zero", chk_WA_Zero.Checked.ToString)

            Case cEnum.RpIdentifier.WV           '1465
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WV, "WV", 0, _setupIndex, "Penalty", txtWV_Penalty.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WV, "WV", 0, _setupIndex, "Interest", txtWV_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WV, "WV", 0, _setupIndex, "Credit", txtWV_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WV, "WV", 0, _setupIndex, "Balance", txtWV_Balance.Text)

            Case cEnum.RpIdentifier.WI           '1460
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WI, "WI", 0, _setupIndex, "Interest", txtWI_AfterDueDate.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WI, "WI", 0, _setupIndex, "Penalty", txtWI_ReportLate.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WI, "WI", 0, _setupIndex, "EFTPayments", txtWI_EFTPayments.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WI, "WI", 0, _setupIndex, "Credit", txtWI_Credit.Text)
                ' The account number alone uses the fixed index 6. The other WI keys use
                ' _setupIndex. The account box is not in the Validating list, so its text is saved
                ' as typed.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WI, "WI", 0, 6, "AccountNumber", txtWI_AcctNum.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.WI, "WI", 0, _setupIndex, "AmtEnclosed", txtWI_AmtEnclosed.Text)

            Case cEnum.RpIdentifier.XX_UI        '1201
                ' The section is _periodText instead of a fixed state string, so these values are
                ' stored separately for each period text the dialog was opened with.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.XX_UI, _periodText, 0, _setupIndex, "Credit", txtXX_UI_Credit.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.XX_UI, _periodText, 0, _setupIndex, "Interest", txtXX_UI_Interest.Text)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.XX_UI, _periodText, 0, _setupIndex, "Penalty", txtXX_UI_Penalty.Text)
                ' The three option flags use the fixed index 6 and the same _periodText section,
                ' so they are kept apart from the per-setup amounts above.
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.XX_UI, _periodText, 0, 6, "Include FEIN", chkXX_UI_IncludeFEIN.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.XX_UI, _periodText, 0, 6, "Include Account", chkXX_UI_IncludeAccount.Checked)
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.XX_UI, _periodText, 0, 6, "Round", chkXX_UI_Round.Checked)

        End Select

    End Sub
    ''' <summary>
    ''' Saves first, then sets DialogResult. Setting DialogResult on a modal form closes it, so if
    ''' the save throws, the dialog stays open with no result.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When OK is clicked, the focused amount box's Validating event normally runs before this
        ' Click, so its text has already been turned into the "0.00" form when it is saved here.
        SaveStateReportFields()
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Closes without calling SaveStateReportFields, so edits made in the dialog are discarded and
    ''' stored settings are unchanged.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' The Help button and F1 share ShowHelp, so both open the same topic.
        ShowHelp()
    End Sub

    Private Sub frmRxTX_XX_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops it bubbling up to parent controls, so only this form's
        ' topic is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Every help request from this dialog opens the fixed topic "RpTX_State_Setup" against the
        ' main form, whichever report is being set up.
        cGen.ShowHelpTopic(AppState.MainForm, "RpTX_State_Setup")
    End Sub

    ''' <summary>
    ''' Enter moves to the next control when the user's Tab-on-Enter setting is on. Every other key
    ''' goes to the box; txtAmount_Validating checks an amount when focus leaves it.
    ''' </summary>
    Private Sub txtControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles _
        chkDE_MagMedia.KeyPress, chkIA_Reason1.KeyPress, chkIA_Reason2.KeyPress, chkIA_Reason3.KeyPress, _
        chkIA_Reason4.KeyPress, chkIA_Reason5.KeyPress, chkIA_Reason6.KeyPress, chkME_FileElectronically.KeyPress, _
        chkME_Semiweekly.KeyPress, chkME_TestData.KeyPress, rdoIA_CD.KeyPress, txtAK_GeoCode.KeyPress, _
        txtAR_Credit.KeyPress, txtAR_Interest.KeyPress, txtAR_Penalty.KeyPress, txtAR_PriorAmount.KeyPress, _
        txtAZ_Credit.KeyPress, txtAZ_Interest.KeyPress, txtAZ_Penalty.KeyPress, txtCA_DE88_Interest.KeyPress, _
        txtCA_DE88_Penalty.KeyPress, txtCT941_Credit.KeyPress, txtCT941_Interest.KeyPress, txtCT941_Penalty.KeyPress, _
        txtCT941_Refund.KeyPress, txtCT_Interest.KeyPress, txtCT_LateFee.KeyPress, txtCT_Penalty.KeyPress, _
        txtDC_Credit.KeyPress, txtDC_Interest.KeyPress, txtDC_Penalty.KeyPress, txtDE_Credit.KeyPress, _
        txtDE_Interest.KeyPress, txtDE_Penalty.KeyPress, txtGA_Balance.KeyPress, txtGA_Interest.KeyPress, _
        txtGA_Penalty.KeyPress, txtHI_Interest.KeyPress, txtHI_Overpayment.KeyPress, txtHI_Penalty.KeyPress, _
        txtHI_Remittance.KeyPress, txtIA_County.KeyPress, txtIA_Exceeding.KeyPress, txtID_Balance.KeyPress, _
        txtID_Penalty.KeyPress, txtIN_County.KeyPress, txtIN_Credit.KeyPress, txtIN_Interest.KeyPress, _
        txtIN_Penalty.KeyPress, txtMA_Credit.KeyPress, txtMA_HICredit.KeyPress, txtMA_MaxDef.KeyPress, _
        txtMA_PrevDef.KeyPress, txtMA_TypeOther.KeyPress, txtMD_Balance.KeyPress, txtMD_Credit.KeyPress, _
        txtMD_Interest.KeyPress, txtMD_Penalty.KeyPress, txtMI_Balance.KeyPress, txtMI_Enclosed.KeyPress, _
        txtMN_Interest.KeyPress, txtMN_Penalty.KeyPress, txtMN_PriorQtrs.KeyPress, txtMO_Adjustment.KeyPress, _
        txtMO_Assessment.KeyPress, txtMO_Interest.KeyPress, txtMO_Outstanding.KeyPress, txtMO_Penalty.KeyPress, _
        txtMS_Damages.KeyPress, txtMS_Interest.KeyPress, txtMT_Credit.KeyPress, txtMT_Interest.KeyPress, _
        txtMT_Penalty.KeyPress, txtMT_PriorAdj.KeyPress, txtNC_Interest.KeyPress, txtNC_PenaltyFile.KeyPress, _
        txtNC_PenaltyPayment.KeyPress, txtND_Balance.KeyPress, txtND_Interest.KeyPress, txtND_Penalty.KeyPress, _
        txtNH_LatePayment.KeyPress, txtNH_LateReport.KeyPress, txtNH_Line16.KeyPress, txtNV_Credit.KeyPress, _
        txtNV_Interest.KeyPress, txtNV_LateAddit.KeyPress, txtNV_LateFile.KeyPress, txtNY_Underpaid.KeyPress, _
        txtOH_Forfeiture.KeyPress, txtOH_Interest.KeyPress, txtOK_Credit.KeyPress, txtOK_Debit.KeyPress, _
        txtOK_Interest.KeyPress, txtOK_Penalty.KeyPress, txtPA_Interest.KeyPress, txtPA_Penalty.KeyPress, _
        txtSD_Adjustments.KeyPress, txtSD_Interest.KeyPress, txtSD_LateFiling.KeyPress, txtSD_LatePayment.KeyPress, _
        txtTN_Credit.KeyPress, txtTN_Debit.KeyPress, txtTN_Interest.KeyPress, txtTN_JSFInterest.KeyPress, _
        txtTN_Penalty.KeyPress, txtTX_BalanceDue.KeyPress, txtTX_County.KeyPress, txtTX_Interest.KeyPress, _
        txtTX_Penalty.KeyPress, txtUT_Credit.KeyPress, txtUT_Interest.KeyPress, txtUT_Penalty.KeyPress, _
        txtVA_Balance.KeyPress, txtVA_Enclosed.KeyPress, txtVA_Interest.KeyPress, txtVA_Penalty.KeyPress, _
        txtVT_Credit.KeyPress, txtVT_HCContrib.KeyPress, txtVT_UncoveredFTE.KeyPress, txtWI_AcctNum.KeyPress, _
        txtWI_AfterDueDate.KeyPress, txtWI_AmtEnclosed.KeyPress, txtWI_Credit.KeyPress, txtWI_EFTPayments.KeyPress, _
        txtWI_ReportLate.KeyPress, txtWV_Balance.KeyPress, txtWV_Credit.KeyPress, txtWV_Interest.KeyPress, _
        txtWV_Penalty.KeyPress, txt_WA_5208_Balance.KeyPress, txt_WA_5208_ExemptAmount.KeyPress, txt_WA_5208_ExemptCount.KeyPress, _
        txt_WA_5208_Interest.KeyPress, txt_WA_5208_LatePayment.KeyPress, txt_WA_5208_LateReport.KeyPress, txt_WA_5208_Remit.KeyPress, _
        txt_WA_IIF_Account.KeyPress, txt_WA_IIF_Balance.KeyPress, txt_WA_IIF_Class.KeyPress, txt_WA_IIF_Interest.KeyPress, _
        txt_WA_IIF_Penalty.KeyPress, txt_WA_IIF_SubClass.KeyPress, txt_WA_IIF_Work.KeyPress

        ' Character 13 is the carriage return produced by Enter. Only when the user's Tab-on-Enter
        ' setting is on does the key move focus; otherwise it reaches the control unchanged.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            ' Marking the key handled keeps the Enter character from reaching the control after
            ' focus has moved.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Shared by the amount boxes. It never cancels: "7" becomes "7.00", and text that is not
    ''' numeric becomes "0.00".
    ''' </summary>
    Private Sub txtAmount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles _
        txtAR_Credit.Validating, txtAR_Interest.Validating, txtAR_Penalty.Validating, txtAR_PriorAmount.Validating, _
        txtAZ_Credit.Validating, txtAZ_Interest.Validating, txtAZ_Penalty.Validating, txtCA_DE88_Interest.Validating, _
        txtCA_DE88_Penalty.Validating, txtCT941_Credit.Validating, txtCT941_Interest.Validating, txtCT941_Penalty.Validating, _
        txtCT941_Refund.Validating, txtCT_Interest.Validating, txtCT_LateFee.Validating, txtCT_Penalty.Validating, _
        txtDC_Credit.Validating, txtDC_Interest.Validating, txtDC_Penalty.Validating, txtDE_Credit.Validating, _
        txtDE_Interest.Validating, txtDE_Penalty.Validating, txtFL_Interest.Validating, txtFL_Penalty.Validating, _
        txtGA_Balance.Validating, txtGA_Interest.Validating, txtGA_Penalty.Validating, txtHI_Interest.Validating, _
        txtHI_Overpayment.Validating, txtHI_Penalty.Validating, txtHI_Remittance.Validating, txtIA_AmountDue.Validating, _
        txtIA_AmountPaid.Validating, txtIA_CreditDue.Validating, txtIA_Exceeding.Validating, txtIA_Interest.Validating, _
        txtIA_Penalty.Validating, txtID_Balance.Validating, txtID_Penalty.Validating, txtIL_Interest.Validating, _
        txtIL_Overpayment.Validating, txtIL_Penalty.Validating, txtIL_Underpayment.Validating, txtIN_Credit.Validating, _
        txtIN_Interest.Validating, txtIN_Penalty.Validating, txtKS_Interest.Validating, txtKS_Overpayment.Validating, _
        txtKS_Penalty.Validating, txtKS_PriorAmount.Validating, txtKS_SUTA.Validating, txtKY_Penalty.Validating, _
        txtKY_PriorAmt.Validating, txtMA_Credit.Validating, txtMA_HICredit.Validating, txtMA_MaxDef.Validating, _
        txtMA_PrevDef.Validating, txtMD_Balance.Validating, txtMD_Credit.Validating, txtMD_Interest.Validating, _
        txtMD_Penalty.Validating, txtMI_Balance.Validating, txtMI_Enclosed.Validating, txtMN_Interest.Validating, _
        txtMN_Penalty.Validating, txtMN_PriorQtrs.Validating, txtMO_Adjustment.Validating, txtMO_Assessment.Validating, _
        txtMO_Interest.Validating, txtMO_Outstanding.Validating, txtMO_Penalty.Validating, txtMS_Damages.Validating, _
        txtMS_Interest.Validating, txtMT_Credit.Validating, txtMT_Interest.Validating, txtMT_Penalty.Validating, _
        txtMT_PriorAdj.Validating, txtNC_Interest.Validating, txtNC_PenaltyFile.Validating, txtNC_PenaltyPayment.Validating, _
        txtND_Balance.Validating, txtND_Interest.Validating, txtND_Penalty.Validating, txtNE_Adjustment.Validating, _
        txtNE_Overpayment.Validating, txtNH_LatePayment.Validating, txtNH_LateReport.Validating, txtNH_Line16.Validating, _
        txtNV_Credit.Validating, txtNV_Interest.Validating, txtNV_LateAddit.Validating, txtNV_LateFile.Validating, _
        txtNY_Underpaid.Validating, txtOH_Forfeiture.Validating, txtOH_Interest.Validating, txtOK_Credit.Validating, _
        txtOK_Debit.Validating, txtOK_Interest.Validating, txtOK_Penalty.Validating, txtOR_Penalty.Validating, _
        txtPA_Interest.Validating, txtPA_Penalty.Validating, txtSC_Credit.Validating, txtSC_Interest.Validating, _
        txtSC_Penalty.Validating, txtSD_Adjustments.Validating, txtSD_Interest.Validating, txtSD_LateFiling.Validating, _
        txtSD_LatePayment.Validating, txtTN_Credit.Validating, txtTN_Debit.Validating, txtTN_Interest.Validating, _
        txtTN_JSFInterest.Validating, txtTN_Penalty.Validating, txtTX_BalanceDue.Validating, txtTX_Interest.Validating, _
        txtTX_Penalty.Validating, txtUT_Credit.Validating, txtUT_Interest.Validating, txtUT_Penalty.Validating, _
        txtVA_Balance.Validating, txtVA_Enclosed.Validating, txtVA_Interest.Validating, txtVA_Penalty.Validating, _
        txtVT_Credit.Validating, txtVT_HCContrib.Validating, txtWI_AfterDueDate.Validating, txtWI_AmtEnclosed.Validating, _
        txtWI_Credit.Validating, txtWI_EFTPayments.Validating, txtWI_ReportLate.Validating, txtWV_Balance.Validating, _
        txtWV_Credit.Validating, txtWV_Interest.Validating, txtWV_Penalty.Validating, txt_WA_5208_Balance.Validating, _
        txt_WA_5208_ExemptAmount.Validating, txt_WA_5208_Interest.Validating, txt_WA_5208_LatePayment.Validating, txt_WA_5208_LateReport.Validating, _
        txt_WA_5208_Remit.Validating, txt_WA_IIF_Balance.Validating, txt_WA_IIF_Interest.Validating, txt_WA_IIF_Penalty.Validating

        ' The cast assumes the sender is a TextBox; every control in the Handles list is a text
        ' box.
        Dim t As TextBox = CType(sender, TextBox)
        If IsNumeric(t.Text) Then
            ' CDec then "0.00" rounds to two places and drops group separators. For example,
            ' "7.456" becomes "7.46" and "-3" becomes "-3.00".
            t.Text = Format(CDec(t.Text), "0.00")
        Else
            ' Empty text and text that is not a number are both replaced by "0.00". e.Cancel is
            ' never set, so focus always moves on.
            t.Text = "0.00"
        End If

    End Sub

    ''' <summary>
    ''' Only Enabled changes. The Domestic box keeps its Checked value, and SaveStateReportFields
    ''' writes that value whether the box is enabled or not.
    ''' </summary>
    Private Sub chkFL_SoleProprietor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFL_SoleProprietor.CheckedChanged
        ' Domestic employment is asked only of a sole proprietor, as in Load.
        chkFL_Domestic.Enabled = chkFL_SoleProprietor.Checked
    End Sub

    Private Sub chkRI_MagMedia_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRI_MagMedia.CheckedChanged
        ' The label and all three filing radios follow the Mag Media box. SaveStateReportFields
        ' still writes Filing Method when they are disabled.
        lblRI_FilingMethod.Enabled = chkRI_MagMedia.Checked
        rdoRI_Diskette.Enabled = chkRI_MagMedia.Checked
        rdoRI_CD.Enabled = chkRI_MagMedia.Checked
        rdoRI_Internet.Enabled = chkRI_MagMedia.Checked
    End Sub

    Private Sub chk_CA_DE6_Final_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_CA_DE6_Final.CheckedChanged
        ' Disables the final-date label and picker while Final is unchecked. The picker's date is
        ' still saved as Final Date.
        lbl_CA_DE6_FinalDate.Enabled = chk_CA_DE6_Final.Checked
        dtp_CA_DE6_FinalDate.Enabled = chk_CA_DE6_Final.Checked
    End Sub

    Private Sub chk_CA_DE7_Final_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_CA_DE7_Final.CheckedChanged
        ' Same as the DE6 handler, for the DE7 final date saved at the fixed index 5.
        lbl_CA_DE7_FinalDate.Enabled = chk_CA_DE7_Final.Checked
        dtp_CA_DE7_FinalDate.Enabled = chk_CA_DE7_Final.Checked
    End Sub

    ''' <summary>
    ''' Because the radios are grouped, selecting Combination or the third plan fires this handler
    ''' with Checked False and disables the worker count.
    ''' </summary>
    Private Sub rdoNJ_Private_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNJ_Private.CheckedChanged
        ' The worker count is saved as "Private Plan".
        lblNJ_Workers.Enabled = rdoNJ_Private.Checked
        txtNJ_Workers.Enabled = rdoNJ_Private.Checked
    End Sub

    Private Sub rdo_MA_Form1_Other_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo_MA_Form1_Other.CheckedChanged
        ' The free-text type is usable only while Other is chosen. SaveStateReportFields writes it
        ' as "Other" in every case, and Organization becomes "Other" whenever no named radio is
        ' checked.
        txtMA_TypeOther.Enabled = rdo_MA_Form1_Other.Checked
    End Sub

End Class
End Namespace
