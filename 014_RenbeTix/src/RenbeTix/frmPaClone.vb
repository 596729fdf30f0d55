' Clones paid Form 1099 payroll records from one earlier pay date onto a new pay date for a list
' of recipients supplied by the caller. The constructor stores that list and the new pay, begin
' and end dates. The Load handler fills the base-date list with the distinct pay dates of paid
' records and preselects the latest one. OK saves the direct deposit choice, then zClone walks the
' recipients, copies every paid record each one has on the chosen base date with its ids reset and
' the new dates applied, saves the copies, and reports the counts in one summary message.
#Region " Imports "

Imports System.Data.OleDb

Imports RenbeTix.Support

Imports Reports

#End Region

Namespace RenbeTix

    Public Class frmPaClone

#Region "Properties"

        ' These fields are initialized in the constructor and use when initializing
        ' the cloned payroll to overwrite existing values on the previous payroll.
        Private mo_ToPayAL As ArrayList

        Private md_PayDate As Date
        Private md_BeginDate As Date
        Private md_EndDate As Date

#End Region

        ''' <summary>
        ''' zClone reads each entry of the list as a cListItem whose Id is a recipient id; the three
        ''' dates are written unchanged into every cloned record.
        ''' </summary>
        Public Sub New(ByVal ao_ToPayAL As ArrayList, ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date)

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call

            mo_ToPayAL = ao_ToPayAL

            md_PayDate = ad_PayDate
            md_BeginDate = ad_BeginDate
            md_EndDate = ad_EndDate

        End Sub

        Private Sub cInit_Form(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            Dim ol_Cmd As New OleDb.OleDbCommand
            Dim ol_Reader As OleDb.OleDbDataReader

            ' The checkbox is only shown when the direct deposit feature is on, but its checked
            ' state is still loaded from the saved setting, and zClone honours it either way.
            chkDD.Visible = AppState.Program.Feature(cEnum.ProgramFeature.DirectDeposit)
            txtPayDate.Text = Format(md_PayDate, AppState.Company.DateFormat)
            ' The default "1" converts to True, and OK saves CStr of the checkbox ("True" or
            ' "False"), which CBool also reads back.
            chkDD.Checked = CBool(AppState.Company.GetSetting("Form 1099 Cloning Option", "Include Direct Deposit Data", "1"))

            ol_Cmd.Connection = AppState.Company.Connection
            ' zClone repeats the same Paid status filter, so every date listed here has at least
            ' one paid record for some recipient.
            ol_Cmd.CommandText = "SELECT DISTINCT PayDate FROM aPa WHERE Status = " & cEnum.PaymentStatus.Paid & " ORDER BY PayDate"

            ol_Reader = ol_Cmd.ExecuteReader

            cboBaseDate.DisplayMember = "Display"
            Do While ol_Reader.Read
                cboBaseDate.Items.Add(New cListDate(CType(ol_Reader("PayDate"), Date), AppState.Company.DateFormat))
            Loop
            ol_Reader.Close()

            ' Dates arrive in ascending order, so the last item is the most recent pay date; with
            ' no items OK stays disabled and only Cancel or Help remain useful.
            If cboBaseDate.Items.Count > 0 Then
                btnOK.Enabled = True
                cboBaseDate.SelectedIndex = cboBaseDate.Items.Count - 1
            Else
                btnOK.Enabled = False
                MessageBox.Show("There are no previous pay dates to use.  You have to enter at least one payroll" & _
                    " before you can use the clone feature.", "No Pay Dates", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End Sub

        Private Sub cCmd_OK(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

            ' Saved before cloning so the next opening of this dialog starts with the same choice.
            AppState.Company.SaveSetting("Form 1099 Cloning Option", "Include Direct Deposit Data", CStr(chkDD.Checked))

            zClone()
            ' zClone has already shown its summary message by the time the dialog closes.
            Close()

        End Sub

        Private Sub cCmd_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

            Close()

        End Sub

        Private Sub cCmd_Help(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click

            zHelp()

        End Sub

        Private Sub c_Help(ByVal sender As Object, ByVal he As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

            ' This disables the system-generated Help display.
            he.Handled = True

            zHelp()

        End Sub

        Private Sub zHelp()

            cGen.ShowHelpTopic(AppState.MainForm, "PaClone")

        End Sub

        Private Sub zClone()

            Dim ol_Cmd As OleDbCommand
            Dim ol_Adapter As OleDbDataAdapter
            Dim i_Row As Integer

            Dim i_ToSelect As Integer = 0
            Dim i_CloneCount As Integer = 0
            Dim i_SkipCount As Integer = 0
            Dim i_SkipNoAccountCount As Integer = 0

            Dim mlo_Pa As PayRecord
            Dim mlo_Cmp As PayrollItem
            Dim mlo_DD As DirectDeposit
            Dim mlo_Jb As PayJob
            Dim mlo_Tax As TaxLine2

            Dim md_CloneDate As Date
            Dim i_IdRc As Integer

            Dim mob_Dr As DataRow
            Dim mob_Dt As DataTable
            Dim s_Msg As String

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' OK is enabled only when the list has items and one is preselected, so SelectedItem
            ' is set here.
            md_CloneDate = CType(cboBaseDate.SelectedItem, cListDate).ListDate

            ' The progress total counts recipients, not records, because one recipient can have
            ' several records on the base date.
            AppState.MainForm.ProgressStart("Cloning Form 1099 Payroll from: " & Format(md_CloneDate, AppState.Company.DateFormat), mo_ToPayAL.Count)

            ol_Cmd = New OleDb.OleDbCommand
            ol_Cmd.Connection = AppState.Company.Connection

            ' Kept separately for the summary so the recipient count is reported even when every
            ' recipient is skipped.
            i_ToSelect = mo_ToPayAL.Count

            For i_Row = 0 To mo_ToPayAL.Count - 1

                AppState.MainForm.ProgressUpdate(i_Row, "")

                i_IdRc = CType(mo_ToPayAL(i_Row), cListItem).Id
                ' Recipients failing the PaEnter permission check are counted apart from those
                ' with no records and are never queried.
                If Not clsCMain.CheckPermissions(AppState.Permissions, Recipient.GetGroups(i_IdRc), cEnum.UserPermission.PaEnter) Then
                    i_SkipNoAccountCount += 1
                    Continue For
                End If

                ' OleDb binds "?" placeholders by position, so PayDate must be added before IdRc;
                ' Clear is needed because the same command object is reused for every recipient.
                ol_Cmd.CommandText = "SELECT Id FROM aPa WHERE PayDate = ?" & _
                    " AND Status = " & cEnum.PaymentStatus.Paid & " AND IdRc = ?"
                ol_Cmd.Parameters.Clear()
                ol_Cmd.Parameters.Add("PayDate", OleDbType.Date).Value = md_CloneDate
                ol_Cmd.Parameters.Add("IdRc", OleDbType.Integer).Value = i_IdRc

                ol_Adapter = New OleDbDataAdapter
                ol_Adapter.SelectCommand = ol_Cmd

                mob_Dt = New DataTable
                ol_Adapter.Fill(mob_Dt)

                ' Every matching record is cloned, so counts can differ from recipients: with
                ' three recipients where A has two records, B one and C none, i_CloneCount ends at
                ' 3 and i_SkipCount at 1.
                If mob_Dt.Rows.Count > 0 Then

                    For Each mob_Dr In mob_Dt.Rows

                        mlo_Pa = New PayRecord(CType(mob_Dr("Id"), Integer), False)
                        ' These loads run before Id is reset below, while the object still carries
                        ' the source record's id.
                        mlo_Pa.LoadYtdTotals()
                        mlo_Pa.LoadJobs(False)

                        ' We're cloning.
                        mlo_Pa.Id = 0
                        ' The copy is attributed to the current user rather than to whoever
                        ' entered the source record.
                        mlo_Pa.IdUser = AppState.User.Id

                        ' Set incoming dates and check # values.
                        mlo_Pa.PayDate = md_PayDate
                        mlo_Pa.BeginDate = md_BeginDate
                        mlo_Pa.EndDate = md_EndDate
                        mlo_Pa.CheckNumber = -1

                        mlo_Pa.Switches = "00"

                        '** Cmp AL

                        For Each mlo_Cmp In mlo_Pa.Components

                            ' PayrollItem.Save inserts a new row when Id is 0, so each component
                            ' is written as a new row instead of overwriting the source record's
                            ' row.
                            mlo_Cmp.Id = 0

                        Next

                        '** Tax AL

                        For Each mlo_Tax In mlo_Pa.Taxes

                            mlo_Tax.Id = 0

                        Next

                        '** DD AL

                        If chkDD.Checked = True Then

                            ' With direct deposit included, the lines are kept but their ids are
                            ' zeroed; otherwise they are dropped so the copy carries no deposit
                            ' data.
                            For Each mlo_DD In mlo_Pa.DDAL
                                mlo_DD.Id = 0
                            Next

                        Else
                            mlo_Pa.DDAL.Clear()
                        End If

                        '** Jb AL

                        If mlo_Pa.PayByJob = True Then

                            ' Job lines are reset only when the record pays by job; otherwise they
                            ' are left as loaded.
                            For Each mlo_Jb In mlo_Pa.Jobs
                                mlo_Jb.Id = 0
                            Next

                        End If

                        ' Totals are recalculated after the ids, dates and lists have changed and
                        ' before Save writes the record.
                        mlo_Pa.CalculateTotals(False)
                        mlo_Pa.Save()

                        ' Counted per saved record, not per recipient.
                        i_CloneCount += 1

                    Next

                Else
                    ' This recipient did not have a payroll on the
                    ' selected pay date, so skip it.
                    i_SkipCount += 1
                End If

            Next

            AppState.MainForm.ProgressEnd()
            System.Windows.Forms.Cursor.Current = Cursors.Default

            ' The message is built in up to three blank-line-separated parts: selection size,
            ' records added, then each kind of skip only when its count is above zero.
            If i_ToSelect = 1 Then
                s_Msg = "You selected one recipient."
            Else
                s_Msg = "You selected " & i_ToSelect & " recipients."
            End If
            s_Msg &= ControlChars.CrLf & ControlChars.CrLf

            If i_CloneCount = 0 Then
                s_Msg &= "No new Form 1099 payroll records were added."
            ElseIf i_CloneCount = 1 Then
                s_Msg &= "One new Form 1099 payroll record was added for " & Format(md_PayDate, AppState.Company.DateFormat) & "."
            Else
                s_Msg &= i_CloneCount & " new Form 1099 payroll records were added for " & Format(md_PayDate, AppState.Company.DateFormat) & "."
            End If

            If i_SkipCount > 0 Then

                s_Msg &= ControlChars.CrLf & ControlChars.CrLf

                If i_SkipCount = 1 Then
                    s_Msg &= "One recipient was skipped because there were no payroll records on " & Format(md_CloneDate, AppState.Company.DateFormat) & "."
                Else
                    s_Msg &= i_SkipCount & " recipients were skipped because they had no payroll records on " & Format(md_CloneDate, AppState.Company.DateFormat) & "."
                End If

            End If

            If i_SkipNoAccountCount > 0 Then

                s_Msg &= ControlChars.CrLf & ControlChars.CrLf

                If i_SkipNoAccountCount = 1 Then
                    s_Msg &= "One recipient was skipped because you do not have permission to enter payroll data."
                Else
                    s_Msg &= i_SkipNoAccountCount & " recipients were skipped because you do not have permission to enter payroll data."
                End If

            End If

            MessageBox.Show(s_Msg, "Clone Form 1099 Payroll", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Sub

    End Class

End Namespace
