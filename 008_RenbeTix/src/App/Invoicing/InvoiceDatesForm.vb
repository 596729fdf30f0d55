' Dialog that lets the user pick an invoice reporting period and returns it through three
' read-only properties. On load it fills the pay-date list from the database and preselects the
' current calendar month. The range and pay-date option handlers enable only the inputs that their
' option needs. When OK is clicked, the checked option becomes a begin date, an end date and a
' display text, and the form closes with DialogResult OK, so callers should read the properties
' only after that result. Cancel closes without touching those values.
Imports RenbeTix.Invoice.InvoiceCommon

Namespace App.Invoicing
Friend Class InvoiceDatesForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Period bounds and display text are written only in btnOK_Click, so before OK they hold the
    ''' Date default and Nothing.
    ''' </summary>
    Private mdtBegin As Date
    Private mdtEnd As Date
    Private msDateString As String

    Public ReadOnly Property BeginningDate() As Date
        Get
            Return mdtBegin
        End Get
    End Property

    Public ReadOnly Property EndingDate() As Date
        Get
            Return mdtEnd
        End Get
    End Property

    Public ReadOnly Property DateString() As String
        Get
            Return msDateString
        End Get
    End Property

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click

        Dim bOK As Boolean
        ' Every month, quarter and annual preset is built in the year 2009, whatever today's date
        ' is; the range and pay-date options take their dates from their controls instead.
        Dim i_Year As Integer = CInt("2009")
        bOK = True

        ' Only the first checked option in this chain is used. Month options label the period with
        ' the month text of its last day, quarter options with the quarter text, and the annual
        ' option with the bare year.
        If rdoJan.Checked Then
            mdtBegin = DateSerial(i_Year, 1, 1)
            mdtEnd = DateSerial(i_Year, 1, 31)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoFeb.Checked Then
            mdtBegin = DateSerial(i_Year, 2, 1)
            ' February's end is taken as the day before 1 March so that leap years need no special
            ' case: for 2009, 1 March less one day gives 28 February.
            mdtEnd = DateAdd(DateInterval.Day, -1, DateSerial(i_Year, 3, 1))
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoMar.Checked Then
            mdtBegin = DateSerial(i_Year, 3, 1)
            mdtEnd = DateSerial(i_Year, 3, 31)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoApr.Checked Then
            mdtBegin = DateSerial(i_Year, 4, 1)
            mdtEnd = DateSerial(i_Year, 4, 30)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoMay.Checked Then
            mdtBegin = DateSerial(i_Year, 5, 1)
            mdtEnd = DateSerial(i_Year, 5, 31)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoJun.Checked Then
            mdtBegin = DateSerial(i_Year, 6, 1)
            mdtEnd = DateSerial(i_Year, 6, 30)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoJul.Checked Then
            mdtBegin = DateSerial(i_Year, 7, 1)
            mdtEnd = DateSerial(i_Year, 7, 31)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoAug.Checked Then
            mdtBegin = DateSerial(i_Year, 8, 1)
            mdtEnd = DateSerial(i_Year, 8, 31)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoSep.Checked Then
            mdtBegin = DateSerial(i_Year, 9, 1)
            mdtEnd = DateSerial(i_Year, 9, 30)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoOct.Checked Then
            mdtBegin = DateSerial(i_Year, 10, 1)
            mdtEnd = DateSerial(i_Year, 10, 31)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoNov.Checked Then
            mdtBegin = DateSerial(i_Year, 11, 1)
            mdtEnd = DateSerial(i_Year, 11, 30)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdoDec.Checked Then
            mdtBegin = DateSerial(i_Year, 12, 1)
            mdtEnd = DateSerial(i_Year, 12, 31)
            msDateString = RenbeTix.Support.cGen.DateToMonthString(mdtEnd)
        ElseIf rdo1Q.Checked Then
            mdtBegin = DateSerial(i_Year, 1, 1)
            mdtEnd = DateSerial(i_Year, 3, 31)
            msDateString = RenbeTix.Support.cGen.DateToQuarterString(mdtEnd)
        ElseIf rdo2Q.Checked Then
            mdtBegin = DateSerial(i_Year, 4, 1)
            mdtEnd = DateSerial(i_Year, 6, 30)
            msDateString = RenbeTix.Support.cGen.DateToQuarterString(mdtEnd)
        ElseIf rdo3Q.Checked Then
            mdtBegin = DateSerial(i_Year, 7, 1)
            mdtEnd = DateSerial(i_Year, 9, 30)
            msDateString = RenbeTix.Support.cGen.DateToQuarterString(mdtEnd)
        ElseIf rdo4Q.Checked Then
            mdtBegin = DateSerial(i_Year, 10, 1)
            mdtEnd = DateSerial(i_Year, 12, 31)
            msDateString = RenbeTix.Support.cGen.DateToQuarterString(mdtEnd)
        ElseIf rdoAnnual.Checked Then
            mdtBegin = DateSerial(i_Year, 1, 1)
            mdtEnd = DateSerial(i_Year, 12, 31)
            msDateString = CStr(i_Year)
        ElseIf rdoRange.Checked Then
            mdtBegin = dtpStart.Value
            mdtEnd = dtpEnd.Value
            ' Equal bounds give a single formatted date; otherwise the text is "start - end", both
            ' in the date format from fu_Core.Co.
            If mdtBegin = mdtEnd Then
                msDateString = Format(mdtBegin, fu_Core.Co.DateFormat)
            Else
                msDateString = Format(mdtBegin, fu_Core.Co.DateFormat) & " - " & _
                    Format(mdtEnd, fu_Core.Co.DateFormat)
            End If
        ElseIf rdoPayDate.Checked Then
            ' A pay date covers one day, so begin and end are the same. The text is parsed back
            ' from the formatted list entry, which is why OK is disabled while this option is
            ' checked and the list is empty.
            mdtBegin = CDate(cboPaydate.Text)
            mdtEnd = mdtBegin
            msDateString = Format(mdtBegin, fu_Core.Co.DateFormat)
        End If

        If bOK Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' With Cancel, the properties keep whatever they held before, so the caller should check
        ' DialogResult first.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InvoiceDatesForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim rdr_Temp As Data.OleDb.OleDbDataReader
        Dim sSQL As String

        ' Pay dates with status 1 from aPy and aPa are merged. UNION drops dates found in both
        ' tables, and the ascending order puts the latest date last in the list.
        sSQL = "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & _
                1 & _
                " UNION SELECT DISTINCT PayDate FROM aPa WHERE Status = " & _
                1 & _
                " ORDER BY PayDate"
        ' The shared command object is reused, so any earlier CommandText on it is replaced here.
        fu_Core.Co.Cmd.CommandText = sSQL
        rdr_Temp = fu_Core.Co.Cmd.ExecuteReader
        While rdr_Temp.Read
            ' Each date is stored as formatted text; btnOK_Click later turns the chosen text back
            ' into a date with CDate.
            cboPaydate.Items.Add(Format(CDate(rdr_Temp("PayDate")), fu_Core.Co.DateFormat))
        End While
        rdr_Temp.Close()

        ' Preselects the option for the current month, e.g. a date in July checks rdoJul; the
        ' resulting period still falls in the fixed year.
        Select Case Month(Today)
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
    End Sub

    Private Sub rdoRange_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rdoRange.CheckedChanged

        ' The range labels and pickers are usable only while this option is checked.
        lblStart.Enabled = rdoRange.Checked
        lblEnd.Enabled = rdoRange.Checked
        dtpStart.Enabled = rdoRange.Checked
        dtpEnd.Enabled = rdoRange.Checked
        If rdoRange.Checked Then
            Dim dt_Set As Date
            ' Today's month and day are moved into 2009. DateSerial rolls an invalid day forward,
            ' so 29 February becomes 1 March 2009.
            dt_Set = DateSerial("2009", Month(Today), DateAndTime.Day(Today))
            dtpStart.Value = dt_Set
            dtpEnd.Value = dt_Set
        Else
            dtpStart.Value = #1/1/1753#
            dtpEnd.Value = #1/1/1753#
        End If
    End Sub

    Private Sub rdoPayDate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rdoPayDate.CheckedChanged

        ' With an empty list OK is disabled, which keeps btnOK_Click from calling CDate on empty
        ' text; otherwise the last, and so latest, pay date is selected.
        If rdoPayDate.Checked Then
            If cboPaydate.Items.Count > 0 Then
                lblPayDate.Enabled = True
                cboPaydate.Enabled = True
                cboPaydate.SelectedIndex = cboPaydate.Items.Count - 1
                btnOK.Enabled = True
            Else
                lblPayDate.Enabled = False
                cboPaydate.Enabled = False
                cboPaydate.SelectedIndex = -1
                btnOK.Enabled = False
            End If
        Else
            ' Leaving this option clears the selection and re-enables OK, undoing the empty-list
            ' case above.
            lblPayDate.Enabled = False
            cboPaydate.Enabled = False
            cboPaydate.SelectedIndex = -1
            btnOK.Enabled = True
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub InvoiceDatesForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from being passed on, so only this form's topic
        ' opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The Help button and the form's help request both route here, so they open the same topic
        ' over the primary form.
        RenbeTix.Support.cGen.ShowHelpTopic(fu_Core.fPrimary, "RpDates")
    End Sub
End Class
End Namespace
