' Loads saved per-state report options into the setup form when it opens, and shows the one panel
' of controls that matches the report being set up. A single Load handler switches on
' _reportIdentifier and reads each field through ReportPrinterBase.ReadSetting or
' ReadDefaultSetting, with a few fields taken from company-level settings. It copies the values
' into that state's text boxes, checkboxes, radio buttons and date pickers, then reparents,
' positions and shows the panel. A running point, loc, starts under lblPeriod and moves down past
' the shown panel; the button panel and the form's size are derived from where it ends. The fields
' _reportIdentifier, _setupIndex and _periodText must already hold their values before Load fires.
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Partial Public Class frmRxTX_XX_Setup
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Runs on the form's Load event, so it fires once, before the form is first shown. Only one Case
  ''' of the Select can match, so at most one state panel is placed and made visible here, and every
  ''' other panel is left as the designer set it. String values returned by ReadSetting are assigned
  ''' straight to Boolean, Date and Integer properties, which relies on Visual Basic's implicit
  ''' conversions: "0" becomes False, "1" or "True" becomes True, and text that can't convert raises
  ''' InvalidCastException out of the handler.
  ''' </summary>
  Private Sub LayoutStatePanels(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Layout cursor: X lines the panels up with the left edge of lblPeriod, and Y begins 10 pixels
    ' below its bottom edge. System.Drawing.Point is a structure, so assigning loc to a panel's
    ' Location copies it, and later changes to loc.Y don't move panels already placed. For
    ' example, a label at Y = 20 with Height 15 puts the first panel at Y = 45.
    Dim loc As System.Drawing.Point = New System.Drawing.Point(Me.lblPeriod.Location.X, Me.lblPeriod.Location.Y + Me.lblPeriod.Height + 10)
    ' Scratch string reused within a case. The IA case uses it in turn for the payment method, the
    ' reason flags and the media type, and the OR case uses it as the default for the Offset flag.
    ' Nothing carries over between cases, because only one case runs.
    Dim RptMethod As String = ""
    ' Every case follows the same pattern: load the values, make the panel a child of this form,
    ' place it at loc, show it, then advance loc.Y by the panel's height plus a 10-pixel gap. If
    ' _reportIdentifier matches no case, no panel is shown and loc stays just under lblPeriod, so
    ' the button panel sits directly below the label.
    Select Case _reportIdentifier
      Case RpIdentifier.State_AL
        ' ReadSetting receives the report identifier, the state code, 0, the setup index and the
        ' setting name, and its last argument is the default text, "0.00" for every amount. The
        ' text boxes receive the returned string unchanged; nothing here validates or reformats
        ' it.
        txtAL_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AL, "AL", 0, _setupIndex, "Credit", "0.00")
        txtAL_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AL, "AL", 0, _setupIndex, "Interest", "0.00")
        txtAL_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AL, "AL", 0, _setupIndex, "Penalty", "0.00")

        ' Assigning Parent puts the panel into this form's Controls collection, taking it out of
        ' any container it had. The Location set next is therefore measured from the form's client
        ' area.
        pnlAL.Parent = Me
        pnlAL.Location = loc
        pnlAL.Visible = True
        ' Advancing by Height + 10 leaves a 10-pixel gap. With loc.Y at 45 and a panel 100 pixels
        ' tall, loc.Y becomes 155, and that is where pnlButton is placed after the Select.
        loc.Y += pnlAL.Height + 10

      Case RpIdentifier.State_AK
        ' ReadDefaultSetting receives only the identifier, a setting name and a default, with no
        ' state code and no setup index. The same geographic code therefore appears whatever
        ' _setupIndex holds, and the box stays empty when nothing is returned.
        txtAK_GeoCode.Text = ReportPrinterBase.ReadDefaultSetting(RpIdentifier.State_AK, "Geographic Code", "")

        pnlAK.Parent = Me
        pnlAK.Location = loc
        pnlAK.Visible = True
        loc.Y += pnlAK.Height + 10

      Case RpIdentifier.State_AR
        txtAR_PriorAmount.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AR, "AR", 0, _setupIndex, "Prior Amount", "0.00")
        txtAR_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AR, "AR", 0, _setupIndex, "Credit", "0.00")
        txtAR_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AR, "AR", 0, _setupIndex, "Interest", "0.00")
        txtAR_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AR, "AR", 0, _setupIndex, "Penalty", "0.00")

        pnlAR.Parent = Me
        pnlAR.Location = loc
        pnlAR.Visible = True
        loc.Y += pnlAR.Height + 10

      Case RpIdentifier.State_AZ
        txtAZ_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AZ, "AZ", 0, _setupIndex, "Credit", "0.00")
        txtAZ_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AZ, "AZ", 0, _setupIndex, "Interest", "0.00")
        txtAZ_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_AZ, "AZ", 0, _setupIndex, "Penalty", "0.00")

        pnlAZ.Parent = Me
        pnlAZ.Location = loc
        pnlAZ.Visible = True
        loc.Y += pnlAZ.Height + 10

      Case RpIdentifier.State_CA_DE6
        ' These checkboxes take the stored string through implicit String-to-Boolean conversion.
        ' The "0" default leaves a box unchecked, and a stored "1" or "True" checks it; any other
        ' non-numeric text can't convert and stops the Load handler with an exception.
        chk_CA_DE6_Religious.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE6, "CA", 0, _setupIndex, "Exemption: Religious", "0")
        chk_CA_DE6_Stockholder.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE6, "CA", 0, _setupIndex, "Exemption: Stock Holder", "0")
        chk_CA_DE6_Sickpay.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE6, "CA", 0, _setupIndex, "Exemption: Sick Pay", "0")
        chk_CA_DE6_VoluntaryDI.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE6, "CA", 0, _setupIndex, "Voluntary DI", "0")
        chk_CA_DE6_NoPayroll.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE6, "CA", 0, _setupIndex, "No Payroll", "0")
        chk_CA_DE6_Final.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE6, "CA", 0, _setupIndex, "Final", "0")
        ' CStr turns the default date into text using the current culture, and assigning that text
        ' to Value converts it back to a Date. 1/1/1753 is the DateTimePicker's lowest allowed
        ' date, so the default is accepted. A stored date outside the picker's MinDate to MaxDate
        ' range raises ArgumentOutOfRangeException.
        dtp_CA_DE6_FinalDate.Value = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE6, "CA", 0, _setupIndex, "Final Date", CStr(#1/1/1753#))

        pnlCA_DE6.Parent = Me
        pnlCA_DE6.Location = loc
        pnlCA_DE6.Visible = True
        loc.Y += pnlCA_DE6.Height + 10

      Case RpIdentifier.State_CA_DE7
        ' The DE7 reads pass a fixed setup index of 5 instead of _setupIndex. These three values
        ' are therefore the same whichever index the form was opened with, unlike the DE6 values
        ' above.
        chk_CA_DE7_NoPayroll.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE7, "CA", 0, 5, "No Payroll", "0")
        chk_CA_DE7_Final.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE7, "CA", 0, 5, "Final", "0")
        dtp_CA_DE7_FinalDate.Value = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE7, "CA", 0, 5, "Final Date", CStr(#1/1/1753#))

        pnlCA_DE7.Parent = Me
        pnlCA_DE7.Location = loc
        pnlCA_DE7.Visible = True
        loc.Y += pnlCA_DE7.Height + 10

      Case RpIdentifier.State_CA_DE88
        ' Payment type comes from ReadDefaultSetting, so it doesn't depend on _setupIndex. "Next
        ' Banking Day", "Semiweekly" and "Monthly" (the default) pick their options, and any other
        ' value, including "Quarterly" or an empty string, falls to the quarterly option. With the
        ' default AutoCheck behaviour, checking one radio button clears the others in the same
        ' container.
        Select Case ReportPrinterBase.ReadDefaultSetting(RpIdentifier.State_CA_DE88, "Payment Type", "Monthly")
          Case "Next Banking Day"
            rdoCADE88_NextDay.Checked = True
          Case "Semiweekly"
            rdoCADE88_SemiWeekly.Checked = True
          Case "Monthly"
            rdoCADE88_Monthly.Checked = True
          Case Else
            rdoCADE88_Quarterly.Checked = True
        End Select

        ' Unlike the payment type above, interest and penalty are read per setup index, so this
        ' panel mixes shared and per-index values.
        txtCA_DE88_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE88, "CA", 0, _setupIndex, "Interest", "0.00")
        txtCA_DE88_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CA_DE88, "CA", 0, _setupIndex, "Penalty", "0.00")

        pnlCA_DE88.Parent = Me
        pnlCA_DE88.Location = loc
        pnlCA_DE88.Visible = True
        loc.Y += pnlCA_DE88.Height + 10

      Case RpIdentifier.State_CO
        txtCO_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CO, "CO", 0, _setupIndex, "Interest", "0.00")
        txtCO_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CO, "CO", 0, _setupIndex, "Penalty", "0.00")
        txtCO_Debit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CO, "CO", 0, _setupIndex, "Debit", "0.00")
        txtCO_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CO, "CO", 0, _setupIndex, "Credit", "0.00")

        ' The same "ReportMethod" key is read again for each comparison. "Form", "MagMedia" and
        ' "Internet" each check their radio button, and an empty value unchecks rdoCO_Form. Any
        ' other value changes nothing, so the three radio buttons keep whatever state they already
        ' had.
        If ReportPrinterBase.ReadSetting(RpIdentifier.State_CO, "CO", 0, _setupIndex, "ReportMethod", "") = "Form" Then
          rdoCO_Form.Checked = True
        End If
        If ReportPrinterBase.ReadSetting(RpIdentifier.State_CO, "CO", 0, _setupIndex, "ReportMethod", "") = "MagMedia" Then
          rdoCO_MagMedia.Checked = True
        End If
        If ReportPrinterBase.ReadSetting(RpIdentifier.State_CO, "CO", 0, _setupIndex, "ReportMethod", "") = "Internet" Then
          rdoCO_Internet.Checked = True
        End If
        ' An empty report method clears only rdoCO_Form and leaves the other two options alone.
        ' This step therefore has an effect only when rdoCO_Form was already checked.
        If ReportPrinterBase.ReadSetting(RpIdentifier.State_CO, "CO", 0, _setupIndex, "ReportMethod", "") = "" Then
          rdoCO_Form.Checked = False
        End If

        pnlCO.Parent = Me
        pnlCO.Location = loc
        pnlCO.Visible = True
        loc.Y += pnlCO.Height + 10

      Case RpIdentifier.State_CT
        txtCT_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CT, "CT", 0, _setupIndex, "Interest", "0.00")
        txtCT_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CT, "CT", 0, _setupIndex, "Penalty", "0.00")
        txtCT_LateFee.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CT, "CT", 0, _setupIndex, "Late Fee", "0.00")
        pnlCT.Parent = Me
        pnlCT.Location = loc
        pnlCT.Visible = True
        loc.Y += pnlCT.Height + 10

      Case RpIdentifier.State_CT941
        txtCT941_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CT941, "CT", 0, _setupIndex, "Penalty", "0.00")
        txtCT941_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CT941, "CT", 0, _setupIndex, "Interest", "0.00")
        txtCT941_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CT941, "CT", 0, _setupIndex, "Credit", "0.00")
        txtCT941_Refund.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_CT941, "CT", 0, _setupIndex, "Refund", "0.00")

        ' The remittance schedule is a default setting, not a per-index one. "Quarterly" and
        ' "Monthly" pick their options, and everything else, including the "Weekly" default and an
        ' empty string, picks weekly.
        Select Case ReportPrinterBase.ReadDefaultSetting(RpIdentifier.State_CT941, "Remittance Schedule", "Weekly")
          Case "Quarterly"
            rdoCT941_Quarterly.Checked = True
          Case "Monthly"
            rdoCT941_Monthly.Checked = True
          Case Else
            rdoCT941_Weekly.Checked = True
        End Select

        Ct941Panel.Parent = Me
        Ct941Panel.Location = loc
        Ct941Panel.Visible = True
        loc.Y += Ct941Panel.Height + 10

      Case RpIdentifier.State_DE
        txtDE_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_DE, "DE", 0, _setupIndex, "Credit", "0.00")
        txtDE_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_DE, "DE", 0, _setupIndex, "Interest", "0.00")
        txtDE_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_DE, "DE", 0, _setupIndex, "Penalty", "0.00")
        chkDE_MagMedia.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_DE, "DE", 0, _setupIndex, "Mag Media", "0")

        pnlDE.Parent = Me
        pnlDE.Location = loc
        pnlDE.Visible = True
        loc.Y += pnlDE.Height + 10

      Case RpIdentifier.State_DC
        txtDC_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_DC, "DC", 0, _setupIndex, "Interest", "0.00")
        txtDC_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_DC, "DC", 0, _setupIndex, "Penalty", "0.00")
        txtDC_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_DC, "DC", 0, _setupIndex, "Credit", "0.00")
        chkDC_MagMedia.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_DC, "DC", 0, _setupIndex, "Mag Media", "0")
        chkDC_SelfInsured.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_DC, "DC", 0, _setupIndex, "Self Insured", "0")

        pnlDC.Parent = Me
        pnlDC.Location = loc
        pnlDC.Visible = True
        loc.Y += pnlDC.Height + 10

      Case RpIdentifier.State_FL
        txtFL_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_FL, "FL", 0, _setupIndex, "Interest", "0.00")
        txtFL_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_FL, "FL", 0, _setupIndex, "Penalty", "0.00")
        ' The domestic-employment flag depends on the sole-proprietor box. When that box loads
        ' checked, chkFL_Domestic is enabled and its stored value is read. Otherwise
        ' chkFL_Domestic is disabled, its stored value is never read, and it keeps whatever
        ' Checked state it had.
        chkFL_SoleProprietor.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_FL, "FL", 0, _setupIndex, "Sole Proprietor", "0")
        If chkFL_SoleProprietor.Checked = True Then
          chkFL_Domestic.Enabled = True
          chkFL_Domestic.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_FL, "FL", 0, _setupIndex, "Domestic Employment", "0")
        Else
          chkFL_Domestic.Enabled = False
        End If

        pnlFL.Parent = Me
        pnlFL.Location = loc
        pnlFL.Visible = True
        loc.Y += pnlFL.Height + 10


      Case RpIdentifier.State_GA
        txtGA_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_GA, "GA", 0, _setupIndex, "Interest", "0.00")
        txtGA_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_GA, "GA", 0, _setupIndex, "Penalty", "0.00")
        txtGA_Balance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_GA, "GA", 0, _setupIndex, "Balance", "0.00")
        pnlGA.Parent = Me
        pnlGA.Location = loc
        pnlGA.Visible = True
        loc.Y += pnlGA.Height + 10

      Case RpIdentifier.State_HI
        txtHI_Overpayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_HI, "HI", 0, _setupIndex, "Overpayment", "0.00")
        txtHI_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_HI, "HI", 0, _setupIndex, "Interest", "0.00")
        txtHI_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_HI, "HI", 0, _setupIndex, "Penalty", "0.00")
        txtHI_Remittance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_HI, "HI", 0, _setupIndex, "Remittance", "0.00")
        HiPanel.Parent = Me
        HiPanel.Location = loc
        HiPanel.Visible = True
        loc.Y += HiPanel.Height + 10

      Case RpIdentifier.State_IA
        txtIA_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "Interest", "0.00")
        txtIA_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "Penalty", "0.00")
        txtIA_AmountDue.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "AmountDue", "0.00")
        txtIA_CreditDue.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "CreditDue", "0.00")
        txtIA_AmountPaid.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "AmountPaid", "0.00")
        ' The payment method is compared against five exact strings with separate If statements,
        ' so at most one matches. A match such as "eCheck" checks rdoIA_eCheck. The empty default
        ' or any unlisted value checks none of them, leaving the radio buttons as they were.
        RptMethod = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "Payment Method", "")
        If RptMethod = "Credit Card" Then
          rdoIA_CreditCard.Checked = True
        End If
        If RptMethod = "Paper Check" Then
          rdoIA_PaperCheck.Checked = True
        End If
        If RptMethod = "eCheck" Then
          rdoIA_eCheck.Checked = True
        End If
        If RptMethod = "None" Then
          rdoIA_None.Checked = True
        End If
        If RptMethod = "Credit Memo" Then
          rdoIA_CreditMemo.Checked = True
        End If

        ' "Reasons" is a six-character flag string with one position per reason checkbox, read
        ' left to right. A "1" at a position checks that box, and any other character clears it;
        ' for example "010001" checks reasons 2 and 6 and clears the rest. The string must be at
        ' least six characters long, or Substring throws ArgumentOutOfRangeException. The "000000"
        ' default clears all six.
        RptMethod = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "Reasons", "000000")
        If RptMethod.Substring(0, 1) = "1" Then
          chkIA_Reason1.Checked = True
        Else
          chkIA_Reason1.Checked = False
        End If
        If RptMethod.Substring(1, 1) = "1" Then
          chkIA_Reason2.Checked = True
        Else
          chkIA_Reason2.Checked = False
        End If
        If RptMethod.Substring(2, 1) = "1" Then
          chkIA_Reason3.Checked = True
        Else
          chkIA_Reason3.Checked = False
        End If
        If RptMethod.Substring(3, 1) = "1" Then
          chkIA_Reason4.Checked = True
        Else
          chkIA_Reason4.Checked = False
        End If
        If RptMethod.Substring(4, 1) = "1" Then
          chkIA_Reason5.Checked = True
        Else
          chkIA_Reason5.Checked = False
        End If
        If RptMethod.Substring(5, 1) = "1" Then
          chkIA_Reason6.Checked = True
        Else
          chkIA_Reason6.Checked = False
        End If

        ' Only the exact value "Paper", which is also the default, selects paper. Any other stored
        ' value, including an empty string, selects the CD option.
        RptMethod = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "Media Type", "Paper")
        If RptMethod = "Paper" Then
          rdoIA_Paper.Checked = True
        Else
          rdoIA_CD.Checked = True
        End If

        ' County and email are free text, so their default is empty. County is trimmed on load, so
        ' padding stored around it doesn't show in the box. Exceeding is an amount and defaults to
        ' "0.00".
        txtIA_County.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "County", "").Trim
        txtIA_Exceeding.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "Exceeding", "0.00")
        txtIA_Email.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "Email", "")
        ' Same date round trip as the California final dates. A stored text date must convert
        ' under the current culture and fall inside the picker's allowed range.
        dtpIA_DateSubmitted.Value = ReportPrinterBase.ReadSetting(RpIdentifier.State_IA, "IA", 0, _setupIndex, "Date Submitted", CStr(#1/1/1753#))

        pnlIA.Parent = Me
        pnlIA.Location = loc
        pnlIA.Visible = True
        loc.Y += pnlIA.Height + 10

      Case RpIdentifier.State_ID
        txtID_Balance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_ID, "ID", 0, _setupIndex, "Balance", "0.00")
        txtID_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_ID, "ID", 0, _setupIndex, "Penalty", "0.00")
        chkID_EFT.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_ID, "ID", 0, _setupIndex, "EFT", "0")
        chkID_MagMedia.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_ID, "ID", 0, _setupIndex, "Mag Media", "0")

        pnlID.Parent = Me
        pnlID.Location = loc
        pnlID.Visible = True
        loc.Y += pnlID.Height + 10

      Case RpIdentifier.State_IL
        ' The document control number has surrounding spaces trimmed before display. The four
        ' amounts that follow are shown exactly as stored.
        txtIL_DocCtrlNum.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IL, "IL", 0, _setupIndex, "DocumentControlNumber", "").Trim
        txtIL_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IL, "IL", 0, _setupIndex, "Interest", "0.00")
        txtIL_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IL, "IL", 0, _setupIndex, "Penalty", "0.00")
        txtIL_Overpayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IL, "IL", 0, _setupIndex, "Overpayment", "0.00")
        txtIL_Underpayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IL, "IL", 0, _setupIndex, "Underpayment", "0.00")

        pnlIL.Parent = Me
        pnlIL.Location = loc
        pnlIL.Visible = True
        loc.Y += pnlIL.Height + 10

      Case RpIdentifier.State_IN
        ' The IN county comes from AppState.Session2.CompanyFormats under the section "State
        ' Additional IN", not from ReportPrinterBase, so it isn't keyed by _setupIndex. The UC5
        ' case reads the same section and key, so both panels show the same county.
        txtIN_County.Text = AppState.Session2.CompanyFormats.GetSetting("State Additional IN", "County", "").Trim
        txtIN_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IN, "IN", 0, _setupIndex, "Interest", "0.00")
        txtIN_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IN, "IN", 0, _setupIndex, "Penalty", "0.00")
        txtIN_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_IN, "IN", 0, _setupIndex, "Credit", "0.00")

        pnlIN_UC1.Parent = Me
        pnlIN_UC1.Location = loc
        pnlIN_UC1.Visible = True
        loc.Y += pnlIN_UC1.Height + 10

      Case RpIdentifier.State_IN_UC5
        ' Every value in this case comes from CompanyFormats, so nothing here depends on
        ' _setupIndex or _periodText. All three values are trimmed before display.
        txtIN_UC5_County.Text = AppState.Session2.CompanyFormats.GetSetting("State Additional IN", "County", "").Trim
        txtIN_UC5_Seasonal.Text = AppState.Session2.CompanyFormats.GetSetting("State Additional IN", "Seasonal", "").Trim
        txtIN_UC5_Location.Text = AppState.Session2.CompanyFormats.GetSetting("State Additional IN", "LocationNumber", "").Trim

        pnlIN_UC5.Parent = Me
        pnlIN_UC5.Location = loc
        pnlIN_UC5.Visible = True
        loc.Y += pnlIN_UC5.Height + 10

      Case RpIdentifier.State_KS
        txtKS_SUTA.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_KS, "KS", 0, _setupIndex, "SUTA", "0.00")
        txtKS_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_KS, "KS", 0, _setupIndex, "Penalty", "0.00")
        txtKS_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_KS, "KS", 0, _setupIndex, "Interest", "0.00")
        txtKS_Overpayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_KS, "KS", 0, _setupIndex, "Overpayment", "0.00")
        txtKS_PriorAmount.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_KS, "KS", 0, _setupIndex, "Prior Amount", "0.00")

        pnlKS.Parent = Me
        pnlKS.Location = loc
        pnlKS.Visible = True
        loc.Y += pnlKS.Height + 10

      Case RpIdentifier.State_KY
        txtKY_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_KY, "KY", 0, _setupIndex, "Interest", "0.00")
        txtKY_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_KY, "KY", 0, _setupIndex, "Penalty", "0.00")
        txtKY_PriorAmt.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_KY, "KY", 0, _setupIndex, "Prior Amount", "0.00")

        pnlKY.Parent = Me
        pnlKY.Location = loc
        pnlKY.Visible = True
        loc.Y += pnlKY.Height + 10

      Case RpIdentifier.State_LA
        txtLA_Overpayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_LA, "LA", 0, _setupIndex, "Overpayment", "0.00")
        txtLA_Delinquency.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_LA, "LA", 0, _setupIndex, "Delinquency", "0.00")
        txtLA_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_LA, "LA", 0, _setupIndex, "Interest", "0.00")
        txtLA_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_LA, "LA", 0, _setupIndex, "Penalty", "0.00")

        pnlLA.Parent = Me
        pnlLA.Location = loc
        pnlLA.Visible = True
        loc.Y += pnlLA.Height + 10

      Case RpIdentifier.State_MA
        ' Both deferral amounts are always loaded. Whether they can be edited depends on
        ' _setupIndex in the Select below.
        txtMA_PrevDef.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MA, "MA", 0, _setupIndex, "Previous Deferral", "0.00")
        txtMA_MaxDef.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MA, "MA", 0, _setupIndex, "Max Deferral", "0.00")
        txtMA_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MA, "MA", 0, _setupIndex, "Credit", "0.00")
        ' Enable rules by setup index: 0 enables only the maximum deferral, 1 enables both, 2
        ' enables only the previous deferral, and 3 disables both, with each label following its
        ' text box. Any other index matches no case and leaves the Enabled states unchanged.
        Select Case _setupIndex
          Case 0
            lblMA_PrevDef.Enabled = False
            txtMA_PrevDef.Enabled = False
            lblMA_MaxDef.Enabled = True
            txtMA_MaxDef.Enabled = True
          Case 1
            lblMA_PrevDef.Enabled = True
            txtMA_PrevDef.Enabled = True
            lblMA_MaxDef.Enabled = True
            txtMA_MaxDef.Enabled = True
          Case 2
            lblMA_PrevDef.Enabled = True
            txtMA_PrevDef.Enabled = True
            lblMA_MaxDef.Enabled = False
            txtMA_MaxDef.Enabled = False
          Case 3
            lblMA_PrevDef.Enabled = False
            txtMA_PrevDef.Enabled = False
            lblMA_MaxDef.Enabled = False
            txtMA_MaxDef.Enabled = False
        End Select

        ' Organization type is matched exactly. "Individual", "Corporation", "Estate",
        ' "Partnership" and "Trust" pick their radio buttons, and the "Corporation" default picks
        ' corporation when nothing is stored. Any other value, including an empty string, selects
        ' Other. Only in that branch is the free-text "Other" setting loaded into txtMA_TypeOther;
        ' in every other branch the box is left untouched.
        Select Case ReportPrinterBase.ReadSetting(RpIdentifier.State_MA, "MA", 0, _setupIndex, "Organization", "Corporation")
          Case "Individual"
            rdo_MA_Form1_Individual.Checked = True
          Case "Corporation"
            rdo_MA_Form1_Corporation.Checked = True
          Case "Estate"
            rdo_MA_Form1_Estate.Checked = True
          Case "Partnership"
            rdo_MA_Form1_Partnership.Checked = True
          Case "Trust"
            rdo_MA_Form1_Trust.Checked = True
          Case Else
            rdo_MA_Form1_Other.Checked = True
            txtMA_TypeOther.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MA, "MA", 0, _setupIndex, "Other", "")
        End Select

        pnlMA_Form1.Parent = Me
        pnlMA_Form1.Location = loc
        pnlMA_Form1.Visible = True

        loc.Y += pnlMA_Form1.Height + 10

      Case RpIdentifier.State_MA_1700HI
        ' Only an exact "Yes", which is also the default, checks the Yes option. "No", an empty
        ' string or any other value checks No.
        If ReportPrinterBase.ReadSetting(RpIdentifier.State_MA_1700HI, "MA", 0, _setupIndex, "Future Employees", "Yes") = "Yes" Then
          rdo_MA_1700HI_Yes.Checked = True
        Else
          rdo_MA_1700HI_No.Checked = True
        End If
        txtMA_HICredit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MA_1700HI, "MA", 0, _setupIndex, "Credit", "0.00")

        pnlMA_1700HI.Parent = Me
        pnlMA_1700HI.Location = loc
        pnlMA_1700HI.Visible = True
        loc.Y += pnlMA_1700HI.Height + 10

      Case RpIdentifier.State_MD
        txtMD_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MD, "MD", 0, _setupIndex, "Penalty", "0.00")
        txtMD_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MD, "MD", 0, _setupIndex, "Interest", "0.00")
        txtMD_Balance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MD, "MD", 0, _setupIndex, "Balance", "0.00")
        txtMD_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MD, "MD", 0, _setupIndex, "Credit", "0.00")

        pnlMD.Parent = Me
        pnlMD.Location = loc
        pnlMD.Visible = True
        loc.Y += pnlMD.Height + 10

      Case RpIdentifier.State_MD_MW508
        ' These reads use the fixed setup index 5, not _setupIndex. The reported amount defaults
        ' to an empty string and the credit to "0" rather than "0.00", so those are the texts
        ' shown when nothing is stored.
        txtMD508_Reported.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MD_MW508, "MD", 0, 5, "Reported Amount", "")
        txtMD508_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MD_MW508, "MD", 0, 5, "Credit", "0")
        ' The checkbox chkMD_ApplyAsCredit loads the "Overpayment Refund" setting, also at fixed
        ' index 5, and is unchecked by default.
        chkMD_ApplyAsCredit.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_MD_MW508, "MD", 0, 5, "Overpayment Refund", "0")

        pnlMD_MW508.Parent = Me
        pnlMD_MW508.Location = loc
        pnlMD_MW508.Visible = True
        loc.Y += pnlMD_MW508.Height + 10

      Case RpIdentifier.State_ME
        ' Most ME reads pass the fixed setup index 6, but the test-data flag below passes
        ' _setupIndex. That flag can therefore differ between indexes while the other ME values
        ' stay the same.
        chkME_Semiweekly.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_ME, "ME", 0, 6, "Semiweekly", "0")
        txtME_Seasonal.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_ME, "ME", 0, 6, "Seasonal Code", "")
        ' The start and end defaults are formatted with the company's DateFormat. Assigning the
        ' string to Value converts it back with Visual Basic's culture-based date conversion, so a
        ' default only loads when that format is readable in the current culture.
        dtpME_Start.Value = ReportPrinterBase.ReadSetting(RpIdentifier.State_ME, "ME", 0, 6, "Start Date", Format(#1/1/1753#, AppState.Session2.CompanyFormats.DateFormat))
        dtpME_End.Value = ReportPrinterBase.ReadSetting(RpIdentifier.State_ME, "ME", 0, 6, "End Date", Format(#1/1/1753#, AppState.Session2.CompanyFormats.DateFormat))
        chkME_FileElectronically.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_ME, "ME", 0, 6, "File Electronically", "0")
        ' The test-data box is shown only when SettingsStore.TechSupport is True. Its stored value
        ' is loaded either way, so a hidden box can still hold a checked value.
        chkME_TestData.Visible = AppState.Session2.SettingsStore.TechSupport
        chkME_TestData.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_ME, "ME", 0, _setupIndex, "Test Data", "0")

        pnlME.Parent = Me
        pnlME.Location = loc
        pnlME.Visible = True
        loc.Y += pnlME.Height + 10

      Case RpIdentifier.State_MI
        txtMI_Balance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MI, "MI", 0, _setupIndex, "Balance", "0.00")
        txtMI_Enclosed.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MI, "MI", 0, _setupIndex, "Enclosed", "0.00")
        pnlMI.Parent = Me
        pnlMI.Location = loc
        pnlMI.Visible = True
        loc.Y += pnlMI.Height + 10

      Case RpIdentifier.State_MN
        txtMN_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MN, "MN", 0, _setupIndex, "Interest", "0.00")
        txtMN_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MN, "MN", 0, _setupIndex, "Penalty", "0.00")
        txtMN_PriorQtrs.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MN, "MN", 0, _setupIndex, "PriorQuarter", "0.00")

        pnlMN.Parent = Me
        pnlMN.Location = loc
        pnlMN.Visible = True
        loc.Y += pnlMN.Height + 10

      Case RpIdentifier.State_MO
        txtMO_Assessment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MO, "MO", 0, _setupIndex, "Assessment", "0.00")
        txtMO_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MO, "MO", 0, _setupIndex, "Interest", "0.00")
        txtMO_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MO, "MO", 0, _setupIndex, "Penalty", "0.00")
        txtMO_Outstanding.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MO, "MO", 0, _setupIndex, "Outstanding", "0.00")
        txtMO_Adjustment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MO, "MO", 0, _setupIndex, "Adjustment", "0.00")
        chkMO_Sold.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_MO, "MO", 0, _setupIndex, "Sold", "0")
        chkMO_CeasedEmployment.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_MO, "MO", 0, _setupIndex, "Ceased Employment", "0")
        chkMO_AddressChanged.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_MO, "MO", 0, _setupIndex, "Address Changed", "0")

        pnlMO.Parent = Me
        pnlMO.Location = loc
        pnlMO.Visible = True
        loc.Y += pnlMO.Height + 10

      Case RpIdentifier.State_MS
        txtMS_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MS, "MS", 0, _setupIndex, "Interest", "0.00")
        txtMS_Damages.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MS, "MS", 0, _setupIndex, "Damages", "0.00")

        pnlMS.Parent = Me
        pnlMS.Location = loc
        pnlMS.Visible = True
        loc.Y += pnlMS.Height + 10

      Case RpIdentifier.State_MT
        txtMT_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MT, "MT", 0, _setupIndex, "Credit", "0.00")
        txtMT_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MT, "MT", 0, _setupIndex, "Interest", "0.00")
        txtMT_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MT, "MT", 0, _setupIndex, "Penalty", "0.00")
        ' The key is spelled "PriorQtrAjustment" here. Changing the spelling changes which stored
        ' value is read.
        txtMT_PriorAdj.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_MT, "MT", 0, _setupIndex, "PriorQtrAjustment", "0.00")

        pnlMT.Parent = Me
        pnlMT.Location = loc
        pnlMT.Visible = True
        loc.Y += pnlMT.Height + 10

      Case RpIdentifier.State_NC
        txtNC_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NC, "NC", 0, _setupIndex, "Interest", "0.00")
        txtNC_PenaltyFile.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NC, "NC", 0, _setupIndex, "Penalty Late Filing", "0.00")
        txtNC_PenaltyPayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NC, "NC", 0, _setupIndex, "Penalty Late Payment", "0.00")
        pnlNC.Parent = Me
        pnlNC.Location = loc
        pnlNC.Visible = True
        loc.Y += pnlNC.Height + 10

      Case RpIdentifier.State_ND
        txtND_Balance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_ND, "ND", 0, _setupIndex, "Balance", "0.00")
        txtND_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_ND, "ND", 0, _setupIndex, "Penalty", "0.00")
        txtND_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_ND, "ND", 0, _setupIndex, "Interest", "0.00")

        pnlND.Parent = Me
        pnlND.Location = loc
        pnlND.Visible = True
        loc.Y += pnlND.Height + 10

      Case RpIdentifier.State_NE
        txtNE_Overpayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NE, "NE", 0, _setupIndex, "Overpayment", "0.00")
        txtNE_Adjustment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NE, "NE", 0, _setupIndex, "Adjustment", "0.00")

        pnlNE.Parent = Me
        pnlNE.Location = loc
        pnlNE.Visible = True
        loc.Y += pnlNE.Height + 10

      Case RpIdentifier.State_NJ
        ' The disability plan is a one-letter code. "P" selects private, "C" selects combination,
        ' and anything else, including the "S" default, selects the state plan.
        Select Case ReportPrinterBase.ReadSetting(RpIdentifier.State_NJ, "NJ", 0, _setupIndex, "DI Plan", "S")
          Case "P"
            rdoNJ_Private.Checked = True
          Case "C"
            rdoNJ_Combination.Checked = True
          Case Else
            rdoNJ_State.Checked = True
        End Select
        ' The private-plan worker count goes through CInt and back to text, which normalizes the
        ' stored value. For example, "07" displays as "7", and "2.5" becomes 2 under Visual
        ' Basic's round-half-to-even rule. A non-numeric or empty stored value raises
        ' InvalidCastException.
        txtNJ_Workers.Text = CStr(CInt(ReportPrinterBase.ReadSetting(RpIdentifier.State_NJ, "NJ", 0, _setupIndex, "Private Plan", "0")))
        ' Only "Credit" selects the credit option. The "Refund" default and every other value
        ' select refund.
        Select Case ReportPrinterBase.ReadSetting(RpIdentifier.State_NJ, "NJ", 0, _setupIndex, "Overpayment", "Refund")
          Case "Credit"
            rdoNJ_Credit.Checked = True
          Case Else
            rdoNJ_Refund.Checked = True
        End Select
        pnlNJ.Parent = Me
        pnlNJ.Location = loc
        pnlNJ.Visible = True
        loc.Y += pnlNJ.Height + 10

      Case RpIdentifier.State_NV
        txtNV_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NV, "NV", 0, _setupIndex, "Credit", "0.00")
        txtNV_LateFile.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NV, "NV", 0, _setupIndex, "Late File Penalty", "0.00")
        txtNV_LateAddit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NV, "NV", 0, _setupIndex, "Late Additional", "0.00")
        txtNV_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NV, "NV", 0, _setupIndex, "Interest", "0.00")
        pnlNV.Parent = Me
        pnlNV.Location = loc
        pnlNV.Visible = True
        loc.Y += pnlNV.Height + 10

      Case RpIdentifier.State_NH
        txtNH_LatePayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NH, "NH", 0, _setupIndex, "Late Payment", "0.00")
        txtNH_LateReport.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NH, "NH", 0, _setupIndex, "Late Report", "0.00")
        txtNH_Line16.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NH, "NH", 0, _setupIndex, "Line 16", "0.00")
        ' Only an exact "Balance Due", which is also the default, selects balance due. Any other
        ' stored value selects the credit option.
        If ReportPrinterBase.ReadSetting(RpIdentifier.State_NH, "NH", 0, _setupIndex, "Adjustment Type", "Balance Due") = "Balance Due" Then
          rdoNH_BalanceDue.Checked = True
        Else
          rdoNH_Credit.Checked = True
        End If
        NhPanel.Parent = Me
        NhPanel.Location = loc
        NhPanel.Visible = True
        loc.Y += NhPanel.Height + 10

      Case RpIdentifier.State_NY
        chkNY_Seasonal.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_NY, "NY", 0, _setupIndex, "Seasonal", "0")
        chkNY_Amended.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_NY, "NY", 0, _setupIndex, "Amended", "0")
        ' Both refund flags default to "1", so they load checked when nothing is stored, unlike
        ' the Seasonal and Amended flags above.
        chkNY_UIRefund.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_NY, "NY", 0, _setupIndex, "UI Refund", "1")
        chkNY_WTRefund.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_NY, "NY", 0, _setupIndex, "WT Refund", "1")
        txtNY_Underpaid.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_NY, "NY", 0, _setupIndex, "Underpaid", "0.00")
        ' Same pattern as ME: the test-print box is visible only for TechSupport, but its stored
        ' value is loaded regardless.
        chkNY_TestPrint.Visible = AppState.Session2.SettingsStore.TechSupport
        chkNY_TestPrint.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_NY, "NY", 0, _setupIndex, "Print Test Pages", "0")

        pnlNY.Parent = Me
        pnlNY.Location = loc
        pnlNY.Visible = True
        loc.Y += pnlNY.Height + 10

      Case RpIdentifier.State_OH
        txtOH_Forfeiture.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_OH, "OH", 0, _setupIndex, "Forfeiture", "0.00")
        txtOH_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_OH, "OH", 0, _setupIndex, "Interest", "0.00")

        pnlOH.Parent = Me
        pnlOH.Location = loc
        pnlOH.Visible = True
        loc.Y += pnlOH.Height + 10

      Case RpIdentifier.State_OK
        chkOK_Disk.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_OK, "OK", 0, _setupIndex, "Disk", "0")
        txtOK_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_OK, "OK", 0, _setupIndex, "Interest", "0.00")
        txtOK_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_OK, "OK", 0, _setupIndex, "Penalty", "0.00")
        txtOK_Debit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_OK, "OK", 0, _setupIndex, "Debit", "0.00")
        txtOK_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_OK, "OK", 0, _setupIndex, "Credit", "0.00")

        pnlOK.Parent = Me
        pnlOK.Location = loc
        pnlOK.Visible = True
        loc.Y += pnlOK.Height + 10

      Case RpIdentifier.State_OR
        ' RptMethod is set to "1" only to serve as the Offset default, so Offset loads checked
        ' when unset. The Monthly flag below likewise defaults to "1".
        RptMethod = "1"
        txtOR_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_OR, "OR", 0, _setupIndex, "Penalty", "0.00")
        ' Monthly and the two other checkboxes read with ReadDefaultSetting get no state code or
        ' setup index. Penalty, Offset and MagMedia are read per setup index.
        chkOR_Monthly.Checked = ReportPrinterBase.ReadDefaultSetting(RpIdentifier.State_OR, "Monthly", "1")
        chkOR_Offset.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_OR, "OR", 0, _setupIndex, "Offset", RptMethod)
        OrTriMetCheckBox.Checked = ReportPrinterBase.ReadDefaultSetting(RpIdentifier.State_OR, "TriMet", "0")
        chkOR_Lane.Checked = ReportPrinterBase.ReadDefaultSetting(RpIdentifier.State_OR, "Lane", "0")
        chkOR_MagMedia.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_OR, "OR", 0, _setupIndex, "MagMedia", "0")

        OrPanel.Parent = Me
        OrPanel.Location = loc
        OrPanel.Visible = True
        loc.Y += OrPanel.Height + 10

      Case RpIdentifier.State_PA
        txtPA_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_PA, "PA", 0, _setupIndex, "Interest", "0.00")
        txtPA_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_PA, "PA", 0, _setupIndex, "Penalty", "0.00")
        pnlPA.Parent = Me
        pnlPA.Location = loc
        pnlPA.Visible = True
        loc.Y += pnlPA.Height + 10

      Case RpIdentifier.State_RI
        chkRI_Change.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_RI, "RI", 0, _setupIndex, "Change", "0")
        RiEftCheckBox.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_RI, "RI", 0, _setupIndex, "EFT", "0")
        chkRI_MagMedia.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_RI, "RI", 0, _setupIndex, "Mag Media", "0")
        ' This Select has no Case Else. "Diskette" (the default), "CD" and "Internet" select their
        ' options, and any other value leaves all three radio buttons unchanged.
        Select Case ReportPrinterBase.ReadSetting(RpIdentifier.State_RI, "RI", 0, _setupIndex, "Filing Method", "Diskette")
          Case "Diskette"
            rdoRI_Diskette.Checked = True
          Case "CD"
            rdoRI_CD.Checked = True
          Case "Internet"
            rdoRI_Internet.Checked = True
        End Select
        RiPanel.Parent = Me
        RiPanel.Location = loc
        RiPanel.Visible = True
        loc.Y += RiPanel.Height + 10

      Case RpIdentifier.State_SC
        txtSC_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_SC, "SC", 0, _setupIndex, "Interest", "0.00")
        txtSC_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_SC, "SC", 0, _setupIndex, "Penalty", "0.00")
        txtSC_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_SC, "SC", 0, _setupIndex, "Credit", "0.00")
        ' These dates come from AppState.Company, not ReportPrinterBase, so they are not keyed by
        ' _setupIndex.
        dtpSC_Establish.Value = AppState.Company.GetSetting("State Additional SC", "Establish Date", CStr(#1/1/1753#))
        dtpSC_Accomplish.Value = AppState.Company.GetSetting("State Additional SC", "Accomplish Date", CStr(#1/1/1753#))
        pnlSC.Parent = Me
        pnlSC.Location = loc
        pnlSC.Visible = True
        loc.Y += pnlSC.Height + 10

      Case RpIdentifier.State_SD
        txtSD_Adjustments.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_SD, "SD", 0, _setupIndex, "Adjustments", "0.00")
        txtSD_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_SD, "SD", 0, _setupIndex, "Interest", "0.00")
        txtSD_LateFiling.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_SD, "SD", 0, _setupIndex, "LateFilingPenalty", "0.00")
        txtSD_LatePayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_SD, "SD", 0, _setupIndex, "LatePaymentPenalty", "0.00")
        chkSD_MultipleLocales.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_SD, "SD", 0, _setupIndex, "MultipleLocations", "0")

        pnlSD.Parent = Me
        pnlSD.Location = loc
        pnlSD.Visible = True
        loc.Y += pnlSD.Height + 10

      Case RpIdentifier.State_TN
        txtTN_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_TN, "TN", 0, _setupIndex, "Interest", "0.00")
        txtTN_JSFInterest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_TN, "TN", 0, _setupIndex, "JSF Interest", "0.00")
        txtTN_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_TN, "TN", 0, _setupIndex, "Penalty", "0.00")
        txtTN_Debit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_TN, "TN", 0, _setupIndex, "Outstanding Debit", "0.00")
        txtTN_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_TN, "TN", 0, _setupIndex, "Outstanding Credit", "0.00")

        pnlTN.Parent = Me
        pnlTN.Location = loc
        pnlTN.Visible = True
        loc.Y += pnlTN.Height + 10

      Case RpIdentifier.State_TX
        txtTX_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_TX, "TX", 0, _setupIndex, "Interest", "0.00")
        txtTX_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_TX, "TX", 0, _setupIndex, "Penalty", "0.00")
        txtTX_BalanceDue.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_TX, "TX", 0, _setupIndex, "BalanceDue", "0.00")
        ' County defaults to the text "0", not an empty string. The State checkbox uses the usual
        ' "0"/"1" conversion.
        txtTX_County.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_TX, "TX", 0, _setupIndex, "County", "0")
        chkTX_State.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_TX, "TX", 0, _setupIndex, "State", "0")

        pnlTX.Parent = Me
        pnlTX.Location = loc
        pnlTX.Visible = True
        loc.Y += pnlTX.Height + 10

      Case RpIdentifier.State_UT
        txtUT_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_UT, "UT", 0, _setupIndex, "Interest", "0.00")
        txtUT_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_UT, "UT", 0, _setupIndex, "Penalty", "0.00")
        txtUT_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_UT, "UT", 0, _setupIndex, "Credit", "0.00")

        pnlUT.Parent = Me
        pnlUT.Location = loc
        pnlUT.Visible = True
        loc.Y += pnlUT.Height + 10

      Case RpIdentifier.State_VT
        txtVT_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_VT, "VT", 0, _setupIndex, "Credit", "0.00")
        txtVT_HCContrib.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_VT, "VT", 0, _setupIndex, "HCContribution", "0.00")
        txtVT_UncoveredFTE.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_VT, "VT", 0, _setupIndex, "UncoveredFTE", "0")
        pnlVT.Parent = Me
        pnlVT.Location = loc
        pnlVT.Visible = True
        loc.Y += pnlVT.Height + 10

      Case RpIdentifier.State_VA
        txtVA_Balance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_VA, "VA", 0, _setupIndex, "Balance", "0.00")
        txtVA_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_VA, "VA", 0, _setupIndex, "Interest", "0.00")
        txtVA_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_VA, "VA", 0, _setupIndex, "Penalty", "0.00")
        txtVA_Enclosed.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_VA, "VA", 0, _setupIndex, "Enclosed", "0.00")
        pnlVA.Parent = Me
        pnlVA.Location = loc
        pnlVA.Visible = True
        loc.Y += pnlVA.Height + 10

      Case RpIdentifier.State_WA_5208
        txt_WA_5208_LatePayment.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_5208, "WA", 0, _setupIndex, "Late Payment Penalty", "0.00")
        txt_WA_5208_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_5208, "WA", 0, _setupIndex, "Interest", "0.00")
        txt_WA_5208_LateReport.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_5208, "WA", 0, _setupIndex, "Late Report Penalty", "0.00")
        txt_WA_5208_Balance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_5208, "WA", 0, _setupIndex, "Balance", "0.00")
        txt_WA_5208_ExemptAmount.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_5208, "WA", 0, _setupIndex, "Exempt Amount", "0.00")
        ' The exempt count defaults to "0", while the money fields around it default to "0.00".
        txt_WA_5208_ExemptCount.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_5208, "WA", 0, _setupIndex, "Exempt Count", "0")
        txt_WA_5208_Remit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_5208, "WA", 0, _setupIndex, "Amount Remitted", "0.00")
        pnlWA.Parent = Me
        pnlWA.Location = loc
        pnlWA.Visible = True
        loc.Y += pnlWA.Height + 10

      Case RpIdentifier.State_WA_IIF
        txt_WA_IIF_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, _setupIndex, "Penalty", "0.00")
        txt_WA_IIF_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, _setupIndex, "Interest", "0.00")
        txt_WA_IIF_Balance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, _setupIndex, "Balance", "0.00")
        ' The rate option is stored as a list position and becomes SelectedIndex through implicit
        ' conversion to Integer. Like the IIF fields below, it is read at fixed setup index 6,
        ' while penalty, interest and balance above use _setupIndex. The index must be -1 or
        ' within the combo's items, so the "0" default needs at least one item, or
        ' ArgumentOutOfRangeException stops the load.
        cbo_WA_IIF_Base.SelectedIndex = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, 6, "Rate Option", CStr(0))
        txt_WA_IIF_Account.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, 6, "IIF Account Id", "")
        txt_WA_IIF_Class.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, 6, "IIF Class", "")
        txt_WA_IIF_SubClass.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, 6, "IIF SubClass", "")
        txt_WA_IIF_Work.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, 6, "IIF Work", "")

        ' Organization codes "Corp", "LLC", "Individual" and "Partnership" pick their options, and
        ' the empty default or any other code selects Other. These codes differ from the MA case's
        ' "Corporation", so the stored values aren't interchangeable between the two states.
        Select Case ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, 6, "Organization", "")
          Case "Corp"
            rdo_WA_Corp.Checked = True
          Case "LLC"
            rdo_WA_LLC.Checked = True
          Case "Individual"
            rdo_WA_Individual.Checked = True
          Case "Partnership"
            rdo_WA_Partnership.Checked = True
          Case Else
            rdo_WA_Other.Checked = True
        End Select

        ' The zero flag is also read at fixed setup index 6 and defaults to unchecked.
        chk_WA_Zero.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_WA_IIF, "WA", 0, 6, "IIF Zero", "0")
        pnlWA_IIF.Parent = Me
        pnlWA_IIF.Location = loc
        pnlWA_IIF.Visible = True
        loc.Y += pnlWA_IIF.Height + 10

      Case RpIdentifier.State_WV
        txtWV_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WV, "WV", 0, _setupIndex, "Penalty", "0.00")
        txtWV_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WV, "WV", 0, _setupIndex, "Interest", "0.00")
        txtWV_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WV, "WV", 0, _setupIndex, "Credit", "0.00")
        txtWV_Balance.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WV, "WV", 0, _setupIndex, "Balance", "0.00")
        pnlWV.Parent = Me
        pnlWV.Location = loc
        pnlWV.Visible = True
        loc.Y += pnlWV.Height + 10

      Case RpIdentifier.State_WI
        ' The text boxes here don't match the keys they load: txtWI_AfterDueDate shows the
        ' "Interest" setting and txtWI_ReportLate shows "Penalty". The account number uses the
        ' fixed setup index 6, so it stays the same across indexes while the amounts follow
        ' _setupIndex.
        txtWI_AfterDueDate.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WI, "WI", 0, _setupIndex, "Interest", "0.00")
        txtWI_ReportLate.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WI, "WI", 0, _setupIndex, "Penalty", "0.00")
        txtWI_EFTPayments.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WI, "WI", 0, _setupIndex, "EFTPayments", "0.00")
        txtWI_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WI, "WI", 0, _setupIndex, "Credit", "0.00")
        txtWI_AcctNum.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WI, "WI", 0, 6, "AccountNumber", "")
        txtWI_AmtEnclosed.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_WI, "WI", 0, _setupIndex, "AmtEnclosed", "0.00")
        pnlWI.Parent = Me
        pnlWI.Location = loc
        pnlWI.Visible = True
        loc.Y += pnlWI.Height + 10

      Case RpIdentifier.State_UI
        ' The UI case passes _periodText where the other cases pass a state code. The stored
        ' values therefore depend on the period text the form was opened with as well as on
        ' _setupIndex.
        txtXX_UI_Credit.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_UI, _periodText, 0, _setupIndex, "Credit", "0.00")
        txtXX_UI_Interest.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_UI, _periodText, 0, _setupIndex, "Interest", "0.00")
        txtXX_UI_Penalty.Text = ReportPrinterBase.ReadSetting(RpIdentifier.State_UI, _periodText, 0, _setupIndex, "Penalty", "0.00")

        ' These three flags use the fixed setup index 6. Their defaults, CStr(True) and
        ' CStr(False), give "True" and "False", which convert back to Booleans. When nothing is
        ' stored, FEIN and account load checked and rounding loads unchecked.
        chkXX_UI_IncludeFEIN.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_UI, _periodText, 0, 6, "Include FEIN", CStr(True))
        chkXX_UI_IncludeAccount.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_UI, _periodText, 0, 6, "Include Account", CStr(True))
        chkXX_UI_Round.Checked = ReportPrinterBase.ReadSetting(RpIdentifier.State_UI, _periodText, 0, 6, "Round", CStr(False))

        pnlXX_UI.Parent = Me
        pnlXX_UI.Location = loc
        pnlXX_UI.Visible = True
        loc.Y += pnlXX_UI.Height + 10
    End Select

    ' After the Select, loc.Y is just below the panel that was placed, or below lblPeriod if none
    ' was. The button panel goes there, with the same left edge as the panels.
    pnlButton.Location = loc
    ' The width depends only on lblPeriod and is 50 pixels wider than the label; a 400-pixel label
    ' gives a 450-pixel form. Panel widths are not considered.
    Me.Width = Me.lblPeriod.Width + 50
    ' Height is the form's outer height, including the title bar and borders. After the button
    ' panel's own height, the second button-panel height is all the space left for the window
    ' frame and any bottom margin. For example, loc.Y at 155 and a 40-pixel button panel give a
    ' height of 235, with the button panel spanning 155 to 195.
    Me.Height = loc.Y + (pnlButton.Height * 2)
  End Sub
End Class
End Namespace
