Imports System.Data.OleDb

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
''' <summary>
''' Copies each listed employee's Status = 1 payrolls from the chosen base date to a new pay date
''' and period, then shows one summary of added and skipped records.
''' </summary>
Public Class frmPyClone

#Region "Declarations"

    ' ----------------------------------------------------------------------------------------------
    ' Declarations

    ' Form-level variables
    Private ikcArr As ArrayList     ' Array of employee IDs to process
    ''' <summary>
    ''' These are fixed for the life of the form and shared by every employee cloned.
    ''' </summary>
    Private ipyPayDate As Date      ' Payroll date for the new payroll record
    Private ipyBeginDate As Date    ' Pay period begin date for the new payroll record
    Private ipyEndDate As Date      ' Pay period end date for the new payroll record
#End Region

    ' ==============================================================================================
    '
    ' Class    : frmPyClone
    '
    ' Desc     : Clone employee payrolls.
    '
#Region "Methods - Constructors"

    ''' <summary>
    ''' Every item in ao_ToPayAL must be a cListItem, since Clone casts each one to read its Id. The
    ''' three dates are applied unchanged to every cloned record.
    ''' </summary>
    Public Sub New(ByVal ao_ToPayAL As ArrayList, _
                   ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

        ' Set the array of employee history to process
        ikcArr = ao_ToPayAL

        ' Pay date and period information
        ipyPayDate = ad_PayDate
        ipyBeginDate = ad_BeginDate
        ipyEndDate = ad_EndDate

    End Sub

#End Region

#Region "Methods - Event Handlers"

#Region "Form Events"

    Private Sub frmPyClone_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles MyBase.Load
        ' ----------------------------------------------------------------------------------------------
        ' Handles the form's Load event.
        ' 

        Dim s_Command As String
        Dim o_OleDbCommand As OleDbCommand
        Dim o_OleDbDataReader As OleDbDataReader

        ' Show Direct Deposit option?
        chkDD.Visible = AppState.Program.Feature(ProgramFeature.DirectDeposit)

        ' Populate the pay date textbox
        txtPayDate.Text = Format(ipyPayDate, AppState.Company.DateFormat)

        ' Set the options to default state
        chkLeaveEarned.Checked = CBool(AppState.Company.ReadOption( _
                                       "Payroll Cloning Option", "Include Leave Earned", "1"))
        ' Defaults are the strings "1" and "0"; CBool("1") gives True and CBool("0") gives False.
        chkLeaveUsed.Checked = CBool(AppState.Company.ReadOption( _
                                       "Payroll Cloning Option", "Include Leave Used", "0"))
        chkDD.Checked = CBool(AppState.Company.ReadOption( _
                                       "Payroll Cloning Option", "Include Direct Deposit Data", "1"))

        ' Create the database command 
        o_OleDbCommand = New OleDbCommand()
        o_OleDbCommand.Connection = AppState.Company.Connection

        ' Find the previous payrolls and add pay dates to the base pay date combo box 
        s_Command = "SELECT DISTINCT PayDate FROM aPy " & _
                    "WHERE Status = 1 " & _
                    "ORDER BY PayDate"
        o_OleDbCommand.CommandText = s_Command
        o_OleDbDataReader = o_OleDbCommand.ExecuteReader()

        cboBaseDate.DisplayMember = "Display"

        While o_OleDbDataReader.Read()
            ' CDate fails on a null PayDate, so every row returned must hold a date.
            cboBaseDate.Items.Add(New cListDate( _
                CDate(o_OleDbDataReader("PayDate")), AppState.Company.DateFormat))
        End While

        ' Closed before the shared company connection is used for any other command.
        o_OleDbDataReader.Close()

        If cboBaseDate.Items.Count > 0 Then
            ' There are pay dates to use as the basis for the new pay
            ' Enable the OK button and select the most recent pay date by default
            btnOK.Enabled = True
            ' Dates are read in ascending order, so the last item is the most recent pay date.
            cboBaseDate.SelectedIndex = cboBaseDate.Items.Count - 1
        Else
            ' No base pay dates available
            btnOK.Enabled = False
            ' OK stays disabled, so Clone never runs with no selected base date; Cancel still
            ' closes the form.
            MessageBox.Show("There are no previous pay dates to use.  You have to enter at least one payroll before you can use the clone feature.", "No Pay Dates", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

#End Region

#Region "Control Events"

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                            Handles btnOK.Click
        ' ----------------------------------------------------------------------------------------------
        ' Handles clicking the OK button
        ' 

        ' Save cloning options in the DB
        AppState.Company.WriteOption("Payroll Cloning Option", "Include Leave Earned", _
                                                    CStr(chkLeaveEarned.Checked))
        ' CStr of a Boolean writes "True" or "False", which CBool reads back when the form loads.
        AppState.Company.WriteOption("Payroll Cloning Option", "Include Leave Used", _
                                                    CStr(chkLeaveUsed.Checked))
        AppState.Company.WriteOption("Payroll Cloning Option", "Include Direct Deposit Data", _
                                                    CStr(chkDD.Checked))

        ' Do the work
        Clone()

        ' Close the form
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btnCancel.Click
        ' ----------------------------------------------------------------------------------------------
        ' Handles clicking the Cancel button
        '

        Me.Close()
    End Sub

#End Region

#Region "Help Events"

    ' ==============================================================================================
    '
    ' Methods  : Help button and key events
    ' 
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles btnHelp.Click
        ' ----------------------------------------------------------------------------------------------
        ' Handles clicking the Help button.
        '

        ShowHelpTopic()
    End Sub

    ''' <summary>
    ''' Handled is set before the topic is shown so the framework's own help lookup never runs.
    ''' </summary>
    Private Sub Form_HelpRequested(ByVal sender As Object, ByVal hlpEvent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' ----------------------------------------------------------------------------------------------
        ' Handles pressing the F1 function key.
        ' NOTE: hlpEvent.Handled is set to True to block the .Net help library from being called.
        '

        hlpEvent.Handled = True
        ShowHelpTopic()

    End Sub
    Private Sub ShowHelpTopic()
        ' ----------------------------------------------------------------------------------------------
        ' Shows the help topic for the form.
        ' 

        cGen.ShowHelpTopic(AppState.MainForm, "PyClone")

    End Sub

#End Region

#End Region

#Region "Methods - Private Subs and Functions"

    Private Sub Clone()
        ' ----------------------------------------------------------------------------------------------
        ' Clones the payroll of the selected base pay date for each employee in the list.
        ' 

        Dim s_Message As String
        Dim o_OleDbCommand As OleDbCommand
        Dim o_DataAdapter As OleDbDataAdapter
        Dim o_DataTable As DataTable
        Dim o_DataRow As DataRow
        Dim o_StoPy As PayCheck
        Dim o_StoDD As DirectDeposit2
        Dim o_StoDe As Deduction2
        Dim o_StoIn As PayrollIncome
        Dim o_StoJb As PayrollJob
        Dim o_StoLv As LeavePolicy
        Dim i_Count As Integer
        Dim i_NoPayCount As Integer
        Dim i_NoPy As Integer
        Dim i_NoPe As Integer
        Dim i_EmpCount As Integer
        Dim i_IdEm As Integer
        Dim s_ClonedFrom As Date

        ' Initialize counters and working variables
        i_NoPayCount = 0
        i_NoPe = 0

        ' Set the mouse pointer
        Cursor.Current = Cursors.WaitCursor

        ' Date of the payroll we're cloning
        s_ClonedFrom = CType(cboBaseDate.SelectedItem, cListDate).ListDate

        ' Start the progress meter
        AppState.MainForm.ProgressStart( _
            "Cloning Payroll from: " & Format(s_ClonedFrom, AppState.Company.DateFormat), ikcArr.Count)

        ' Create the database command 
        o_OleDbCommand = New OleDbCommand()
        o_OleDbCommand.Connection = AppState.Company.Connection

        ' Captured before the loop and includes skipped employees, since the summary reports how
        ' many were selected.
        i_EmpCount = ikcArr.Count

        ' Progress is reported with the zero-based index before the employee is processed, so the
        ' meter reaches Count - 1 and then ends.
        For i_Count = 0 To ikcArr.Count - 1
            ' Update the progress bar
            AppState.MainForm.ProgressUpdate(i_Count, "")

            ' Process the employee at the current index
            i_IdEm = CType(ikcArr(i_Count), cListItem).Id

            ' Check authorization to prepare it
            If Not (clsCMain.CheckPermissions(AppState.Permissions, Employee.GetAccessRights(i_IdEm), UserPermission.PreparePayroll)) Then
                ' Employees without permission are counted here and never queried, so they do not
                ' appear in the no-payroll count.
                i_NoPe = i_NoPe + 1
            Else
                ' Load the employee's raw payroll data 
                o_OleDbCommand.CommandText = _
                        "SELECT Id FROM aPy " & _
                        "WHERE PayDate = ? " & _
                        "AND Status = 1 " & _
                        "AND IdEm = ?"
                ' The command object is reused for every employee, so old parameters must go
                ' first; OleDb binds by position, so add order must match the ? placeholders.
                o_OleDbCommand.Parameters.Clear()
                o_OleDbCommand.Parameters.Add("@PayDate", OleDbType.Date).Value = s_ClonedFrom
                o_OleDbCommand.Parameters.Add("@IdEm", OleDbType.Integer).Value = i_IdEm
                o_DataAdapter = New OleDbDataAdapter()
                o_DataAdapter.SelectCommand = o_OleDbCommand
                o_DataTable = New DataTable()
                o_DataAdapter.Fill(o_DataTable)

                If o_DataTable.Rows.Count > 0 Then
                    ' Each matching row is cloned on its own; none are merged.
                    For Each o_DataRow In o_DataTable.Rows
                        ' Open the raw payroll data to clone the base pay information
                        o_StoPy = New PayCheck(CInt(o_DataRow("Id")), False)

                        ' Set base payroll properties
                        o_StoPy.PayDate = ipyPayDate                        ' New pay date
                        ' These loads run after PayDate already holds the new date and before Id
                        ' is set to 0, so they still see the base payroll's Id.
                        o_StoPy.LoadYearToDate()
                        o_StoPy.LoadJobs(False)
                        o_StoPy.Id = 0                                      ' Make it a new record
                        o_StoPy.IdUser = AppState.User.Id                   ' Who id prepared this payroll
                        o_StoPy.BeginDate = ipyBeginDate                    ' Pay period start date
                        o_StoPy.EndDate = ipyEndDate                        ' Pay period end date
                        o_StoPy.CheckNumber = -1                            ' No check number yet
                        o_StoPy.Switches = "00"                             ' Not certified, no stops

                        ' Clear any update information
                        For Each o_StoIn In o_StoPy.IncAL
                            o_StoIn.Id = 0                                  ' Make a new inc record
                        Next

                        ' Clear any update information
                        For Each o_StoDe In o_StoPy.DeductionItems
                            o_StoDe.Id = 0                                  ' Make a new ded record
                        Next

                        ' Process each leave record
                        For Each o_StoLv In o_StoPy.LeaveItems
                            o_StoLv.Id = 0
                            ' Leave rows are kept with an amount of 0 rather than removed; only
                            ' Earned and Taken rows are affected, each by its own checkbox.
                            If o_StoLv.UseEarn = LvUseEarn.Earned And Not chkLeaveEarned.Checked Then
                                o_StoLv.Amount = 0
                            End If
                            If o_StoLv.UseEarn = LvUseEarn.Taken And Not chkLeaveUsed.Checked Then
                                o_StoLv.Amount = 0
                            End If
                        Next

                        ' Clone direct deposit setup settings
                        If chkDD.Checked Then
                            For Each o_StoDD In o_StoPy.DDAL
                                o_StoDD.Id = 0
                                ' Both flags are reset so the new deposit starts unprocessed and
                                ' uncleared, whatever state the base payroll's deposit reached.
                                o_StoDD.IsProcessed = False
                                o_StoDD.Cleared = False
                            Next
                        Else
                            ' Not cloning direct deposit settings so clear the array
                            o_StoPy.DDAL.Clear()
                        End If

                        ' Do jobs if part of the history is paid by job
                        If o_StoPy.PayByJob Then
                            ' Job entries get new Ids only when PayByJob is set; the list is left
                            ' as loaded otherwise.
                            For Each o_StoJb In o_StoPy.JobEntries
                                o_StoJb.Id = 0
                            Next
                        End If

                        ' Calculate and save the record
                        o_StoPy.Calculate(False)
                        o_StoPy.Save()

                        ' This counts payroll records, not employees; an employee with two
                        ' approved payrolls on the base date gets two new records.
                        i_NoPy = i_NoPy + 1

                    Next    ' Each datatable row (cloned historical pay period)
                Else
                    ' No payroll to clone
                    i_NoPayCount = i_NoPayCount + 1
                End If  ' There is data from a previous pay period to clone for this employee
            End If
        Next

        ' Release the progress meter
        AppState.MainForm.ProgressEnd()

        ' Set the mouse pointer
        Cursor.Current = Cursors.Default

        ' Show count of employees cloned
        If i_EmpCount = 1 Then
            s_Message = "You selected one employee."
        Else
            s_Message = "You selected " & CStr(i_EmpCount) & " employees."
        End If
        s_Message = s_Message & vbCrLf & vbCrLf

        ' Uses the new pay date; the skip messages below use the base date.
        If i_NoPy = 0 Then
            s_Message = s_Message & "No new payroll records were added."
        ElseIf i_NoPy = 1 Then
            s_Message = s_Message & "One new payroll record was added for " & _
                            Format(ipyPayDate, AppState.Company.DateFormat) & "."
        Else
            s_Message = s_Message & CStr(i_NoPy) & " new payroll records were added for " & _
                            Format(ipyPayDate, AppState.Company.DateFormat) & "."
        End If

        ' Each skip section is appended only when its count is above 0, and each starts with a
        ' blank line.
        If i_NoPayCount > 0 Then
            s_Message = s_Message & vbCrLf & vbCrLf
            If i_NoPayCount = 1 Then
                s_Message = s_Message & "One employee was skipped because there were no payroll records on " & _
                                Format(s_ClonedFrom, AppState.Company.DateFormat) & "."
            Else
                s_Message = s_Message & CStr(i_NoPayCount) & _
                                " employees were skipped because they had no payroll records on " & _
                                Format(s_ClonedFrom, AppState.Company.DateFormat) & "."
            End If
        End If

        If i_NoPe > 0 Then
            s_Message = s_Message & vbCrLf & vbCrLf
            If i_NoPe = 1 Then
                s_Message = s_Message & "One employee was skipped because you do not have permission to enter payroll data."
            Else
                s_Message = s_Message & CStr(i_NoPe) & _
                                " employees were skipped because you do not have permission to enter payroll data."
            End If
        End If

        ' Show summary of cloning operation
        MessageBox.Show(s_Message, "Clone Payroll", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

#End Region

End Class
End Namespace
