' Lists the regular payroll records for one certified project's pay date so the user can choose
' which employees go into the certified payroll report. The constructor stores the project, and
' Form_Load builds an Access SQL query from its Records mode, PayDate and IdDpJb. Each row becomes
' one list item holding an employee id and a pay record id, and OK is enabled only when something
' was found. OK pushes this form onto the session FormStack and passes the project and the
' selected items to CertifiedPayrollReport.Generate; closing the form pops that stack.
Imports RenbeTix.Support
Imports RenbeTix.Shared

Namespace Reports
Friend Class RecordSelectForm

    ''' <summary>
    ''' Set once in the constructor; Form_Load reads its title, pay date, record mode and IdDpJb,
    ''' and OK hands it to the report.
    ''' </summary>
    Private mProject As RenbeTix.cCertifiedProject


    ''' <summary>
    ''' Form_Load reads the project's members without a null check, so a project must be supplied.
    ''' </summary>
    Friend Sub New(ByVal Job As RenbeTix.cCertifiedProject)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.mProject = Job

    End Sub


    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dr As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim strMessage As String
        Dim strDisplay As String

        strSQL = ""
        strMessage = ""

        With Me.mProject

            Me.txtTitle.Text = .Title

            ' Every branch keeps only Regular aPy rows on the project's pay date. The three job
            ' branches join aPyJb and match IdDpJb against IdJ1, IdJ2 or IdJ3. Only the filtered
            ' branches set strMessage, so in the All case it keeps its initial value.
            Select Case mProject.Records

                Case RenbeTix.cCertifiedProject.ppRecords.All

                    ' The # signs delimit a date literal in Access SQL around the text from
                    ' cGen.SqlDate. The Status enum is cast to Integer so the number goes into the
                    ' SQL text.
                    strSQL = "SELECT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix" & _
                             " FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm" & _
                             " WHERE PayDate = #" & cGen.SqlDate(.PayDate) & "#" & _
                             " AND aPy.Status =" & CType(RenbeTix.Support.cEnum.Status.Regular, Integer) & _
                             " ORDER BY ListPosition"

                Case RenbeTix.cCertifiedProject.ppRecords.Department

                    strSQL = "SELECT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix" & _
                             " FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm" & _
                             " WHERE PayDate = #" & cGen.SqlDate(.PayDate) & "#" & _
                             " AND aPy.Status = " & CType(RenbeTix.Support.cEnum.Status.Regular, Integer) & _
                             " AND aPy.IdDp = " & .IdDpJb & _
                             " ORDER BY ListPosition"

                    ' The empty-result message names the pay date in the company date format and
                    ' the title looked up for IdDpJb.
                    strMessage = "There are no payroll records on " & Format(.PayDate, AppState.Session.Co.DateFormat) & _
                                 " that are based on department: " & JobRecord.GetTitle(.IdDpJb, RenbeTix.Support.cEnum.JobType.Department)

                Case RenbeTix.cCertifiedProject.ppRecords.JobCode

                    ' A pay record can have several aPyJb rows, so DISTINCT collapses them to one
                    ' row per employee and pay record. ListPosition is selected because Access
                    ' rejects an ORDER BY field missing from a DISTINCT select list.
                    strSQL = "SELECT DISTINCT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix, ListPosition" & _
                             " FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm)" & _
                             " INNER JOIN aPyJb ON aPy.Id = aPyJb.IdPy" & _
                             " WHERE PayDate = #" & cGen.SqlDate(.PayDate) & "#" & _
                             " AND aPy.Status = " & CType(RenbeTix.Support.cEnum.Status.Regular, Integer) & _
                             " AND aPyJb.IdJ1 = " & .IdDpJb & _
                             " ORDER BY ListPosition"

                    strMessage = "There are no payroll records on " & Format(.PayDate, AppState.Session.Co.DateFormat) & _
                                " that are based on job code: " & JobRecord.GetTitle(.IdDpJb, RenbeTix.Support.cEnum.JobType.JobCode)

                Case RenbeTix.cCertifiedProject.ppRecords.JobClass

                    strSQL = "SELECT DISTINCT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix, ListPosition" & _
                             " FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm)" & _
                             " INNER JOIN aPyJb ON aPy.Id = aPyJb.IdPy" & _
                             " WHERE PayDate = #" & cGen.SqlDate(.PayDate) & "#" & _
                             " AND aPy.Status = " & CType(RenbeTix.Support.cEnum.Status.Regular, Integer) & _
                             " AND aPyJb.IdJ2 = " & .IdDpJb & _
                             " ORDER BY ListPosition"

                    strMessage = "There are no payroll records on " & Format(.PayDate, AppState.Session.Co.DateFormat) & _
                                 " that are based on job class: " & JobRecord.GetTitle(.IdDpJb, RenbeTix.Support.cEnum.JobType.JobClass)

                Case RenbeTix.cCertifiedProject.ppRecords.JobCategory

                    strSQL = "SELECT DISTINCT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix, ListPosition" & _
                             " FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm)" & _
                             " INNER JOIN aPyJb ON aPy.Id = aPyJb.IdPy" & _
                             " WHERE PayDate = #" & cGen.SqlDate(.PayDate) & "#" & _
                             " AND aPy.Status = " & CType(RenbeTix.Support.cEnum.Status.Regular, Integer) & _
                             " AND aPyJb.IdJ3 = " & .IdDpJb & _
                             " ORDER BY ListPosition"

                    strMessage = "There are no payroll records on " & Format(.PayDate, AppState.Session.Co.DateFormat) & _
                                " that are based on job category: " & JobRecord.GetTitle(.IdDpJb, RenbeTix.Support.cEnum.JobType.JobCategory)

            End Select

            ' The session's shared command runs the query. OleDb allows one open reader per
            ' connection, so the Finally closes it even if a row fails to convert.
            AppState.Session.Co.Cmd.CommandText = strSQL
            dr = AppState.Session.Co.Cmd.ExecuteReader
            Try

                Me.lst.Items.Clear()

                Me.lst.DisplayMember = "Display"
                Do While dr.Read()
                    ' Convert.ToString turns a DBNull name column into an empty string, so a null
                    ' name part does not stop the load.
                    strDisplay = cGen.FormatName(AppState.Session.Co.NameFormat, _
                                                  Convert.ToString(dr("FirstName")), _
                                                  Convert.ToString(dr("MiddleName")), _
                                                  Convert.ToString(dr("LastName")), _
                                                  Convert.ToString(dr("Prefix")), _
                                                  Convert.ToString(dr("Suffix")))

                    ' Each item carries the formatted name plus the employee id and the pay record
                    ' id that OK passes on.
                    Me.lst.Items.Add(New cListItem( _
                                     strDisplay, _
                                     CType(dr("IdEm"), Integer), _
                                     CType(dr("IdPy"), Integer)))
                Loop
            Finally
                dr.Close()
            End Try

            ' Selecting row 0 enables OK. With no rows, the message is brought in front of the
            ' list and OK stays disabled.
            If Me.lst.Items.Count > 0 Then
                Me.lst.SelectedIndex = 0
                Me.btnOK.Enabled = True
                Me.lblMessage.Visible = False
            Else
                Me.lblMessage.Text = strMessage
                Me.lblMessage.Visible = True
                Me.lblMessage.BringToFront()
                Me.btnOK.Enabled = False
            End If

        End With

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Here the bare lst is the loop variable and Me.lst is the list box. The selection is
        ' copied into a new list in SelectedItems order.
        Dim lstPy As New List(Of cListItem)
        Dim lst As cListItem
        For Each lst In Me.lst.SelectedItems
            lstPy.Add(lst)
        Next

        ' Form_Closing pops the top FormStack entry when this form closes.
        AppState.Session.FormStack.Push(CType(Me, Form))
        Dim frm As New CertifiedPayrollReport()
        frm.Generate(Me.mProject, lstPy)

    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        AppState.Session.FormStack.Pop()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        ' The helper is placed 300 right of and 100 below the main form's top-left corner and is
        ' given the link, the list box and View mode. Focus then returns to the list.
        Dim pt As Point = New Point()
        pt.X = AppState.MainForm.Left + 300
        pt.Y = AppState.MainForm.Top + 100

        Dim sp As New RenbeTix.clsSpSelect(Me.lnkSelect, Me.lst, pt, RenbeTix.Support.cEnum.ProgramMode.View)
        Me.lst.Select()
    End Sub

    ''' <summary>
    ''' OK is enabled only while at least one item is selected.
    ''' </summary>
    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        If Me.lst.SelectedItems.Count > 0 Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled keeps it from passing up to the parent control.
    ''' </summary>
    Private Sub Form_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    ''' <summary>
    ''' The Help button and F1 both open topic RpTM_Certified_Param against the main form.
    ''' </summary>
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(CType(AppState.MainForm, System.Windows.Forms.Form), "RpTM_Certified_Param")
    End Sub


End Class
End Namespace
