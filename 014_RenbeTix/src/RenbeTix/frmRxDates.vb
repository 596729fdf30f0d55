#Region " Namespaces "
'
' Imports
'
Imports System.Data.OleDb
Imports RenbeTix.Support
#End Region

Namespace RenbeTix
''' <summary>
''' Modal dialog that turns the user's choice of month, quarter, year, custom range or pay date into
''' a start date, an end date and a display caption, which the caller reads through the read-only
''' properties after the dialog returns OK.
''' </summary>
Public Class frmRxDates

#Region " Calling Parameters "
    ''' <summary>
    ''' Picks the title shown on the form and which table(s) the pay date list is read from in the
    ''' Load handler.
    ''' </summary>
    Private mIdentifier As cEnum.RpIdentifier
    ''' <summary>
    ''' Controls which period radio buttons the Load handler leaves enabled, and whether a custom
    ''' range must stay inside one quarter when OK is pressed.
    ''' </summary>
    Private mAllowableDates As cEnum.RpAllowableDates
    ''' <summary>
    ''' Chooses which radio button starts checked when the form loads.
    ''' </summary>
    Private mDefaultDates As cEnum.RpDefaultDates
#End Region

#Region " Private Declarations "
    ''' <summary>
    ''' The results are written only by btnOK_Click; until OK is pressed the properties return the
    ''' default Date value and Nothing for the string.
    ''' </summary>
    Private mDateStart As Date
    Private mDateEnd As Date
    ''' <summary>
    ''' Caption for the chosen period: a month or quarter string from cGen, the year alone, a single
    ''' formatted date, or "start - end".
    ''' </summary>
    Private mDateString As String
    Private mState As String
#End Region

#Region " Public Interface "
    ''' <summary>
    ''' The settings are only stored here; they are used in the Load handler, so they must be passed
    ''' in before the form is shown.
    ''' </summary>
    Sub New(ByVal ae_Identifier As cEnum.RpIdentifier, _
            ByVal ae_AllowableDates As cEnum.RpAllowableDates, _
            ByVal ae_DefaultDates As cEnum.RpDefaultDates, _
            Optional ByVal as_State As String = "")

      '
      ' Constructor
      '
      InitializeComponent()

      '
      ' Store parameters
      '
      mIdentifier = ae_Identifier
      mAllowableDates = ae_AllowableDates
      mDefaultDates = ae_DefaultDates
      mState = as_State
    End Sub

    ''' <summary>
    ''' Read this after ShowDialog returns OK; after Cancel it still holds whatever an earlier OK
    ''' click set.
    ''' </summary>
    ReadOnly Property DateStart() As Date
        Get
            DateStart = mDateStart
        End Get
    End Property

    ReadOnly Property DateEnd() As Date
        Get
            DateEnd = mDateEnd
        End Get
    End Property

    ReadOnly Property DateString() As String
        Get
            DateString = mDateString
        End Get
    End Property
#End Region

#Region " Load and Unload Forms Procedures "
    ''' <summary>
    ''' Works out the period from whichever radio button is checked, and closes with OK unless a
    ''' check fails.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                        Handles btnOK.Click

      Dim blnClose As Boolean
      Dim lnyYear As Integer

      ' Every fixed period below is built in this one year, so the chosen month or quarter is that
      ' month or quarter of this year.
      lnyYear = CInt("2009")
      blnClose = True

      ' Select Case True runs the first Case whose Checked value is True, so if the radio buttons
      ' are grouped, exactly one branch runs.
      Select Case True
      Case rdoJan.Checked
        mDateStart = DateSerial(lnyYear, 1, 1)
        mDateEnd = DateSerial(lnyYear, 1, 31)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoFeb.Checked
        mDateStart = DateSerial(lnyYear, 2, 1)
        ' The day before March 1 is taken so that February's length follows the year: with 2009 it
        ' gives February 28, and a leap year would give the 29th.
        mDateEnd = DateAdd(DateInterval.Day, -1, DateSerial(lnyYear, 3, 1))
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoMar.Checked
        mDateStart = DateSerial(lnyYear, 3, 1)
        mDateEnd = DateSerial(lnyYear, 3, 31)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoApr.Checked
        mDateStart = DateSerial(lnyYear, 4, 1)
        mDateEnd = DateSerial(lnyYear, 4, 30)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoMay.Checked
        mDateStart = DateSerial(lnyYear, 5, 1)
        mDateEnd = DateSerial(lnyYear, 5, 31)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoJun.Checked
        mDateStart = DateSerial(lnyYear, 6, 1)
        mDateEnd = DateSerial(lnyYear, 6, 30)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoJul.Checked
        mDateStart = DateSerial(lnyYear, 7, 1)
        mDateEnd = DateSerial(lnyYear, 7, 31)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoAug.Checked
        mDateStart = DateSerial(lnyYear, 8, 1)
        mDateEnd = DateSerial(lnyYear, 8, 31)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoSep.Checked
        mDateStart = DateSerial(lnyYear, 9, 1)
        mDateEnd = DateSerial(lnyYear, 9, 30)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoOct.Checked
        mDateStart = DateSerial(lnyYear, 10, 1)
        mDateEnd = DateSerial(lnyYear, 10, 31)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoNov.Checked
        mDateStart = DateSerial(lnyYear, 11, 1)
        mDateEnd = DateSerial(lnyYear, 11, 30)
        mDateString = cGen.DateToMonthString(mDateEnd)
      Case rdoDec.Checked
        mDateStart = DateSerial(lnyYear, 12, 1)
        mDateEnd = DateSerial(lnyYear, 12, 31)
        mDateString = cGen.DateToMonthString(mDateEnd)
      ' The quarter branches cover three whole months each; the caption comes from the quarter's
      ' last day, for example 3/31 for the first quarter.
      Case rdo1Q.Checked
        mDateStart = DateSerial(lnyYear, 1, 1)
        mDateEnd = DateSerial(lnyYear, 3, 31)
        mDateString = cGen.DateToQuarterString(mDateEnd)
      Case rdo2Q.Checked
        mDateStart = DateSerial(lnyYear, 4, 1)
        mDateEnd = DateSerial(lnyYear, 6, 30)
        mDateString = cGen.DateToQuarterString(mDateEnd)
      Case rdo3Q.Checked
        mDateStart = DateSerial(lnyYear, 7, 1)
        mDateEnd = DateSerial(lnyYear, 9, 30)
        mDateString = cGen.DateToQuarterString(mDateEnd)
      Case rdo4Q.Checked
        mDateStart = DateSerial(lnyYear, 10, 1)
        mDateEnd = DateSerial(lnyYear, 12, 31)
        mDateString = cGen.DateToQuarterString(mDateEnd)
      ' The annual caption is just the year number, for example "2009".
      Case rdoAnnual.Checked
        mDateStart = DateSerial(lnyYear, 1, 1)
        mDateEnd = DateSerial(lnyYear, 12, 31)
        mDateString = CStr(lnyYear)
      Case rdoRange.Checked
        ' A custom range uses the two pickers as they stand; the Range CheckedChanged handler has
        ' already set both to the same date.
        mDateStart = dtpStart.Value
        mDateEnd = dtpEnd.Value
        ' When both ends are the same day, the caption is that one date rather than "d - d".
        If mDateStart = mDateEnd Then
          mDateString = Format(mDateStart, Reports.AppState.Session2.CompanyFormats.DateFormat)
        Else
          mDateString = Format(mDateStart, Reports.AppState.Session2.CompanyFormats.DateFormat)
          mDateString &= " - " & Format(mDateEnd, Reports.AppState.Session2.CompanyFormats.DateFormat)
        End If
        ' The quarter check runs only in timekeeping mode and after the dates and caption are set,
        ' so a failed check keeps the dialog open but the fields already hold the rejected range.
        If mAllowableDates = cEnum.RpAllowableDates.AnyForTimekeeping And _
            Not (cGen.Quarter(dtpStart.Value) = cGen.Quarter(dtpEnd.Value)) Then
          MessageBox.Show("The beginning and ending dates must be in the same quarter.", "Invalid Date Range", _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
          blnClose = False
        End If
      Case rdoPayDate.Checked
        ' The combo box text is parsed back into a date, which works because the Load handler
        ' filled the list in the company date format; the OK button is disabled while the list is
        ' empty, so this line is never reached with no dates.
        mDateStart = CDate(cboPaydate.Text)
        mDateEnd = mDateStart
        mDateString = Format(mDateStart, Reports.AppState.Session2.CompanyFormats.DateFormat)
      End Select

      ' Setting DialogResult and then closing makes ShowDialog return OK to the caller.
      If blnClose Then
        Me.DialogResult = DialogResult.OK
        Me.Close()
      End If

    End Sub

    ''' <summary>
    ''' Cancel leaves the date fields as they were, so the caller should check the DialogResult
    ''' before reading them.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                            Handles btnCancel.Click
      '
      ' Cancel the action: Close the form
      '
      Me.DialogResult = DialogResult.Cancel
      Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the title, fills the pay date list, enables the radio buttons the settings allow, and
    ''' checks a default. The list must be filled before the default is checked, because checking
    ''' rdoPayDate runs its handler, which looks at the item count.
    ''' </summary>
    Private Sub frmRepDat_Load(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
                              Handles MyBase.Load

      Dim iDr As OleDbDataReader
      Dim lnyQuarter As Integer
      Dim lsynPayDates As String

      '
      ' Format the labels
      '
      If mState.Length > 0 Then
        ' Doubling each "&" makes the label show a literal ampersand rather than treating it as an
        ' access-key marker.
        lblTitle.Text = Reports.ReportPrinterBase.ResolveTitle(mIdentifier, 0, mState).Replace("&", "&&")
      Else
        lblTitle.Text = Reports.ReportPrinterBase.ResolveTitle(mIdentifier, 0, "").Replace("&", "&&")
      End If

      '
      ' Read the pay period dates from the SQL database and add them to
      ' the combo box
      '
      If Reports.AppState.Session2.SettingsStore.ProgramMode = cEnum.ProgramMode.Timekeeping Then
        ' Timesheet reports list the distinct calendar days on which punches were recorded, and
        ' the radio button is renamed to match.
        Select Case mIdentifier
          Case cEnum.RpIdentifier.TimesheetB, _
               cEnum.RpIdentifier.TimesheetO,
               cEnum.RpIdentifier.TimesheetW
            lsynPayDates = "SELECT DISTINCT DATEVALUE(PunchIn) AS PayDate FROM aTm "
            lsynPayDates &= "ORDER BY DATEVALUE(PunchIn)"
            rdoPayDate.Text = "Timesheet Date"
          Case Else
            ' Other timekeeping reports list pay dates from aPy. Only completed ones are kept
            ' unless tech-support mode is on or the report is ExportDDT, in which case every
            ' status is listed.
            lsynPayDates = "SELECT DISTINCT PayDate FROM aPy "
            If Not Reports.AppState.Session2.SettingsStore.TechSupport And _
                mIdentifier <> cEnum.RpIdentifier.ExportDDT  Then
              lsynPayDates &= "WHERE Status = " & cEnum.PayStatusTypeP.Complete & " "
            End If
            Select Case mIdentifier
              Case cEnum.RpIdentifier.MIP, _
                  cEnum.RpIdentifier.NACLIF
                ' For these two reports the completed pay dates from aPa are added. UNION drops
                ' dates that appear in both tables, and the ORDER BY at the end sorts the whole
                ' combined list.
                lsynPayDates &= "UNION SELECT DISTINCT PayDate FROM aPa " & _
                                "WHERE Status = " & cEnum.PayStatusTypeP.Complete & " "
            End Select
            lsynPayDates &= "ORDER BY PayDate"
        End Select

      Else
        ' Outside timekeeping mode the tables swap roles: aPa is the main source, the status
        ' filter is skipped for ExportPayDataImport or tech support, and aPy supplies the extra
        ' union rows.
        lsynPayDates = "SELECT DISTINCT PayDate FROM aPa "
        If Not Reports.AppState.Session2.SettingsStore.TechSupport And _
           mIdentifier <> cEnum.RpIdentifier.ExportPayDataImport Then
          lsynPayDates &= "WHERE Status = " & cEnum.PayStatusTypeP.Complete & " "
        End If
        Select Case mIdentifier
          Case cEnum.RpIdentifier.MIP, _
              cEnum.RpIdentifier.NACLIF
            lsynPayDates &= "UNION SELECT DISTINCT PayDate FROM aPy " & _
                            "WHERE Status = " & cEnum.PayStatusTypeP.Complete & " "
        End Select
        lsynPayDates &= "ORDER BY PayDate"
      End If
      '
      Reports.AppState.Session2.CompanyFormats.Cmd.CommandText = lsynPayDates
      ' The shared command object of CompanyFormats is reused, so its CommandText is overwritten
      ' here.
      iDr = Reports.AppState.Session2.CompanyFormats.Cmd.ExecuteReader
      While iDr.Read
        ' The dates are added in ascending order, so the last item is the latest date;
        ' rdoPayDate_CheckedChanged relies on this to select it.
        cboPaydate.Items.Add(Format(CDate(iDr("PayDate")), Reports.AppState.Session2.CompanyFormats.DateFormat))
      End While
      ' The reader is closed straight away so the shared command's connection is free for other
      ' readers.
      iDr.Close()

      '
      ' Show the appropriate radio buttons (default to all hidden)
      '
      Select Case mAllowableDates
        '
        ' Paydate only
        ' e.g. Pay Data Imports (Export Pay Data)
        '
        Case cEnum.RpAllowableDates.PayDateOnly, _
             cEnum.RpAllowableDates.PayDateOnlyPY

          ' rdoPayDate is not set in this branch, so it keeps the state it was given in the
          ' designer.
          rdoJan.Enabled = False
          rdo1Q.Enabled = False
          rdoFeb.Enabled = False
          rdo2Q.Enabled = False
          rdoMar.Enabled = False
          rdo3Q.Enabled = False
          rdoApr.Enabled = False
          rdo4Q.Enabled = False
          rdoMay.Enabled = False
          rdoAnnual.Enabled = False
          rdoJun.Enabled = False
          rdoRange.Enabled = False
          rdoJul.Enabled = False
          rdoAug.Enabled = False
          rdoSep.Enabled = False
          rdoOct.Enabled = False
          rdoNov.Enabled = False
          rdoDec.Enabled = False

        ' Month-only turns off the quarter, annual, range and pay date options.
        Case cEnum.RpAllowableDates.MonthOnly
          rdoJan.Enabled = True
          rdo1Q.Enabled = False
          rdoFeb.Enabled = True
          rdo2Q.Enabled = False
          rdoMar.Enabled = True
          rdo3Q.Enabled = False
          rdoApr.Enabled = True
          rdo4Q.Enabled = False
          rdoMay.Enabled = True
          rdoAnnual.Enabled = False
          rdoJun.Enabled = True
          rdoRange.Enabled = False
          rdoJul.Enabled = True
          rdoPayDate.Enabled = False
          rdoAug.Enabled = True
          rdoSep.Enabled = True
          rdoOct.Enabled = True
          rdoNov.Enabled = True
          rdoDec.Enabled = True

        Case cEnum.RpAllowableDates.QuarterOnly
          rdoJan.Enabled = False
          rdo1Q.Enabled = True
          rdoFeb.Enabled = False
          rdo2Q.Enabled = True
          rdoMar.Enabled = False
          rdo3Q.Enabled = True
          rdoApr.Enabled = False
          rdo4Q.Enabled = True
          rdoMay.Enabled = False
          rdoAnnual.Enabled = False
          rdoJun.Enabled = False
          rdoRange.Enabled = False
          rdoJul.Enabled = False
          rdoPayDate.Enabled = False
          rdoAug.Enabled = False
          rdoSep.Enabled = False
          rdoOct.Enabled = False
          rdoNov.Enabled = False
          rdoDec.Enabled = False

        ' Everything except Annual is enabled here, and btnOK_Click adds the same-quarter rule for
        ' ranges.
        Case cEnum.RpAllowableDates.AnyForTimekeeping
          rdoJan.Enabled = True
          rdo1Q.Enabled = True
          rdoFeb.Enabled = True
          rdo2Q.Enabled = True
          rdoMar.Enabled = True
          rdo3Q.Enabled = True
          rdoApr.Enabled = True
          rdo4Q.Enabled = True
          rdoMay.Enabled = True
          rdoAnnual.Enabled = False
          rdoJun.Enabled = True
          rdoRange.Enabled = True
          rdoJul.Enabled = True
          rdoPayDate.Enabled = True
          rdoAug.Enabled = True
          rdoSep.Enabled = True
          rdoOct.Enabled = True
          rdoNov.Enabled = True
          rdoDec.Enabled = True

        ' Only the four quarters and the full year can be picked.
        Case cEnum.RpAllowableDates.NewJerseyUC

          rdoJan.Enabled = False
          rdo1Q.Enabled = True
          rdoFeb.Enabled = False
          rdo2Q.Enabled = True
          rdoMar.Enabled = False
          rdo3Q.Enabled = True
          rdoApr.Enabled = False
          rdo4Q.Enabled = True
          rdoMay.Enabled = False
          rdoAnnual.Enabled = True
          rdoJun.Enabled = False
          rdoRange.Enabled = False
          rdoJul.Enabled = False
          rdoPayDate.Enabled = False
          rdoAug.Enabled = False
          rdoSep.Enabled = False
          rdoOct.Enabled = False
          rdoNov.Enabled = False
          rdoDec.Enabled = False

        '
        ' RpAllowableDates.Any
        '
        '   Leave all the options enabled.
        '
        Case cEnum.RpAllowableDates.Any
      End Select

      '
      ' Set default date(s)
      '
      Select Case mDefaultDates
      ' Checking a radio button raises its CheckedChanged handler, so the pay date and range
      ' defaults also set up the combo box or the date pickers.
      Case cEnum.RpDefaultDates.Paydate, cEnum.RpDefaultDates.PaydatePY
        rdoPayDate.Checked = True
      Case cEnum.RpDefaultDates.Year
        rdoAnnual.Checked = True
      Case cEnum.RpDefaultDates.Range
        rdoRange.Checked = True
      Case cEnum.RpDefaultDates.Month
        ' For example, a form opened in May checks rdoMay, which then gives May of the year fixed
        ' in btnOK_Click.
        Select Case Month(Today())
          Case 1
            rdoJan.Checked = True
          Case 2
            rdoFeb.Checked = True
          Case 3
            rdoMar.Checked = True
          Case 4
            rdoApr.Checked = True
          Case 5
            rdoMay.Checked = True
          Case 6
            rdoJun.Checked = True
          Case 7
            rdoJul.Checked = True
          Case 8
            rdoAug.Checked = True
          Case 9
            rdoSep.Checked = True
          Case 10
            rdoOct.Checked = True
          Case 11
            rdoNov.Checked = True
          Case 12
            rdoDec.Checked = True
        End Select
      Case cEnum.RpDefaultDates.Quarter
        ' cGen.Quarter is treated as zero-based here: 0 selects the first quarter and 3 the
        ' fourth.
        lnyQuarter = cGen.Quarter(Today())
        Select Case lnyQuarter
          Case 0
            rdo1Q.Checked = True
          Case 1
            rdo2Q.Checked = True
          Case 2
            rdo3Q.Checked = True
          Case 3
            rdo4Q.Checked = True
        End Select
      End Select

    End Sub

    ''' <summary>
    ''' Runs both when Range becomes checked and when it becomes unchecked, so the pickers and their
    ''' labels are only usable while Range is selected.
    ''' </summary>
    Private Sub rdoRange_CheckedChanged(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
                              Handles rdoRange.CheckedChanged

      lblStart.Enabled = rdoRange.Checked
      lblEnd.Enabled = rdoRange.Checked
      dtpStart.Enabled = rdoRange.Checked
      dtpEnd.Enabled = rdoRange.Checked

      If rdoRange.Checked Then

        ' Today's month and day are moved into the same fixed year as the other periods, so the
        ' range starts in that year.
        Dim ldyToday As Date = DateSerial(CInt("2009"), Month(Today), DateAndTime.Day(Today))

        dtpStart.Value = ldyToday
        dtpEnd.Value = ldyToday

      Else

        ' When Range is cleared, both pickers are reset to this fixed date instead of keeping the
        ' last values shown.
        dtpStart.Value = #1/1/1753#
        dtpEnd.Value = #1/1/1753#

      End If

    End Sub

    ''' <summary>
    ''' Keeps the OK button in step with the pay date list: with no dates loaded, choosing Pay Date
    ''' disables OK so btnOK_Click never parses empty text.
    ''' </summary>
    Private Sub rdoPayDate_CheckedChanged(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) _
                                    Handles rdoPayDate.CheckedChanged

      If rdoPayDate.Checked Then
        If cboPaydate.Items.Count > 0 Then
          lblPayDate.Enabled = True
          cboPaydate.Enabled = True
          ' Selects the last item, which is the latest date because the query sorts in ascending
          ' order.
          cboPaydate.SelectedIndex = cboPaydate.Items.Count - 1
          btnOK.Enabled = True
        Else
          lblPayDate.Enabled = False
          cboPaydate.Enabled = False
          cboPaydate.SelectedIndex = -1
          btnOK.Enabled = False
        End If
      Else
        lblPayDate.Enabled = False
        cboPaydate.Enabled = False
        cboPaydate.SelectedIndex = -1
        ' Any other option can be accepted, so OK is enabled again even if an empty list disabled
        ' it earlier.
        btnOK.Enabled = True
      End If

    End Sub
#End Region

#Region " Help Event Handlers and Procedures "
    Private Sub btnHelp_Click(ByVal sender As Object, _
                              ByVal e As System.EventArgs) _
                          Handles btnHelp.Click
      '
      ' Handle requests for help
      '
      Call ShowHelp()
    End Sub

    Private Sub frmRxDates_HelpRequested(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.HelpEventArgs) _
                                   Handles MyBase.HelpRequested
      '
      ' The user has clicked on the "?" give them help
      '
      e.Handled = True
      ' Marking the event handled stops the default help handling from also running after the
      ' topic is shown.
      Call ShowHelp()
    End Sub

    ''' <summary>
    ''' Both help triggers open the same "RpDates" topic, with the primary form as the owner.
    ''' </summary>
    Private Sub ShowHelp()
      '
      ' Drill down to ShowHelpTopic() in cGen.  Send the name of the topic
      ' we want to see as a string.
      '
      cGen.ShowHelpTopic(Reports.AppState.Session2.fPrimary, "RpDates")
    End Sub
#End Region

End Class
End Namespace
