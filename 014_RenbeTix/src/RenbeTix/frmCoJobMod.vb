' Shows one department, job code, job class or job category record, lets its title and
' abbreviation be edited when adding, and lists the tax and deduction rates that apply to it. The
' constructor stores the record and add flag, then Populate fills the fields and the grid from the
' record and the database. OK calls SaveIt, which writes the record and then inserts or updates
' one rate row per grid row; Id exposes the saved job's id afterwards. Populate and SaveIt each
' map the job type to the same rate table and id column, so the two mappings must stay in step.
' The grid's hidden columns 0 and 1 carry the deduction id and the rate row id from loading to
' saving.
Option Explicit On

Namespace RenbeTix
Public Class frmCoJobMod

    ' This form is used to Add or Modify Department, Job Code, Job Class, Job Category

    Private bJobId As Integer

    ''' <summary>
    ''' The record being shown; SaveIt writes the edited fields back into it and calls its Save.
    ''' </summary>
    Private bJob As Reports.JobRecord

    ''' <summary>
    ''' Gates the title, abbreviation and OK controls; when False the dialog cannot save through OK.
    ''' </summary>
    Private bIsAdd As Boolean

    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

    ''' <summary>
    ''' InitializeComponent must run before Populate, because Populate sets properties on the
    ''' designer's controls.
    ''' </summary>
    Friend Sub New( _
     ByVal pJob As Reports.JobRecord, _
     ByVal pIsAdd As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        bJob = pJob
        bIsAdd = pIsAdd

        Me.Populate()
        Me.txtTitle.Focus()

    End Sub

    Private Sub Populate()

        Dim sd1 As String
        Dim sd07 As String
        Dim sd17 As String
        Dim sd2 As String
        Dim sForm As String
        Dim aId As String
        Dim bNumber As Integer
        Dim bHeight As Integer
        Dim bCoDedRow As DataRow
        Dim cmd As OleDb.OleDbCommand
        Dim odr As OleDb.OleDbDataReader = Nothing
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable

        sd2 = ""

        sd07 = ""
        sd17 = ""
        aId = ""

        ' The caption depends on whether the record has an Id, while editing is gated separately
        ' by bIsAdd.
        If bJob.Id = 0 Then
            sForm = " Add a New "
        Else
            sForm = " Modify a "
        End If

        ' Each job type picks the rate table, its job id column and two Calculation codes used to
        ' find deductions; for example JobCode gives table aJ1Rate, column IdJ1 and codes 201 and
        ' 211.
        Select Case bJob.JobType
            Case RenbeTix.Support.cEnum.JobType.Department
                Me.Text = sForm + "Department"
                sd1 = "aDp"
                sd2 = "aDpRate"
                sd07 = CStr(200)
                sd17 = CStr(210)
                aId = "IdDp"
            Case RenbeTix.Support.cEnum.JobType.JobCode
                Me.Text = sForm + "Job Code"
                sd1 = "aJ1"
                sd2 = "aJ1Rate"
                sd07 = CStr(201)
                sd17 = CStr(211)
                aId = "IdJ1"
            Case RenbeTix.Support.cEnum.JobType.JobClass
                Me.Text = sForm + "Job Class"
                sd1 = "aJ2"
                sd2 = "aJ2Rate"
                sd07 = CStr(202)
                sd17 = CStr(212)
                aId = "IdJ2"
            Case RenbeTix.Support.cEnum.JobType.JobCategory
                Me.Text = sForm + "Job Category"
                sd1 = "aJ3"
                sd2 = "aJ3Rate"
                sd07 = CStr(203)
                sd17 = CStr(213)
                aId = "IdJ3"
        End Select

        txtId.Text = CStr(bJob.Id)
        txtStatus.Text = CStr(CInt(bJob.Status))
        txtRecType.Text = CStr(CInt(bJob.RecordType))
        txtTitle.Text = bJob.Title
        txtAbbreviation.Text = bJob.Abbreviation
        grpTech.Visible = Reports.AppState.Program.TechSupport
        lnkShowGUID.Visible = Reports.AppState.Program.TechSupport AndAlso bJob.JobType = RenbeTix.Support.cEnum.JobType.Department

        lblTitle.Enabled = bIsAdd
        txtTitle.Enabled = bIsAdd
        lblAbbreviation.Enabled = bIsAdd
        txtAbbreviation.Enabled = bIsAdd
        btnOK.Enabled = bIsAdd

        ' Columns 0 and 1 have zero width, so they stay hidden while holding the deduction Id and
        ' the rate row Id that SaveIt reads back.
        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        grd.Column(0).Text = ""
        grd.Column(0).Width = 0

        grd.Column(1).Alignment = ContentAlignment.MiddleLeft
        grd.Column(1).Text = ""
        grd.Column(1).Width = 0

        grd.Column(2).Alignment = ContentAlignment.MiddleLeft
        grd.Column(2).Text = "Tax / Deduction"
        grd.Column(2).Width = 184

        grd.Column(3).Alignment = ContentAlignment.MiddleRight
        grd.Column(3).Text = "Rate"
        grd.Column(3).Width = 80

        grd.ColumnCalc()

        cmd = New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection

        ' Returns active company deductions whose Calculation is either code, plus any deduction
        ' referenced by an employee deduction with one of those codes; UNION drops duplicates so
        ' each deduction gets one grid row.
        cmd.CommandText = "SELECT aCoDed.Id, aCoDed.Title FROM aCoDed" & _
         " WHERE Status = " & CStr(1) & _
         " AND (Calculation = " & CStr(sd07) & _
         " OR Calculation = " & CStr(sd17) & _
         ") UNION SELECT aCoDed.Id, aCoDed.Title FROM aCoDed" & _
         " INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed" & _
         " WHERE (aEmDed.Calculation = " & CStr(sd07) & _
         " OR aEmDed.Calculation = " & CStr(sd17) & ")"

        da = New OleDb.OleDbDataAdapter
        da.SelectCommand = cmd
        dt = New DataTable

        da.Fill(dt)
        ' Starts at -1 so it ends as the last row index, and stays -1 when no deduction matched,
        ' which selects the shorter layout below.
        bNumber = -1

        For Each bCoDedRow In dt.Rows

            bNumber += 1
            grd.Rows = bNumber + 1

            grd.Row(bNumber).Cell(0).Text = CStr(bCoDedRow.Item("Id"))
            grd.Row(bNumber).Cell(2).Text = CStr(bCoDedRow.Item("Title"))

            Try

                ' When no rate row exists for this deduction and job, Read finds no row and
                ' reading Item throws, so the Catch sets rate row id 0, which SaveIt treats as
                ' insert, and a rate of 0.00.
                cmd.CommandText = "SELECT Id, Rate FROM " & sd2 & _
                 " WHERE IdCoDed = " & CStr(bCoDedRow.Item("Id")) & _
                 " AND " & aId & " = " & CStr(bJob.Id)

                odr = cmd.ExecuteReader
                odr.Read()

                grd.Row(bNumber).Cell(1).Text = CStr(odr.Item("Id"))
                ' Shows between two and six decimals: 3 becomes "3.00" and 0.125 becomes "0.125".
                grd.Row(bNumber).Cell(3).Text = Format(CDbl(odr.Item("Rate")), "0.00####")

            Catch

                grd.Row(bNumber).Cell(1).Text = "0"
                grd.Row(bNumber).Cell(3).Text = "0.00"

            End Try

            ' The same command and connection are reused for the next lookup, so the reader is
            ' closed on every pass.
            odr.Close()
            ' Only the rate column is made editable.
            grd.Row(bNumber).Cell(3).EditStatus = RenbeTix.Support.cEnum.EditStatus.NormalEdit

        Next

        ' The non-client height (title bar and borders) is added so the client area reaches the
        ' chosen control plus a 25-pixel margin.
        bHeight = Me.Height - Me.ClientSize.Height

        If bNumber > -1 Then
            grd.Visible = True
            Me.Height = grd.Top + grd.Height + bHeight + 25
        Else
            grd.Visible = False
            Me.Height = btnHelp.Top + btnHelp.Height + bHeight + 25
        End If

        ' For tech support the grid is always shown and the form is sized to reach the tech group
        ' instead.
        If Reports.AppState.Program.TechSupport Then
            grd.Visible = True
            Me.Height = grpTech.Top + grpTech.Height + bHeight + 25
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The dialog closes only when SaveIt returns True, so a blank title keeps it open.
        If Me.SaveIt Then
            Me.Close()
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Function SaveIt() As Boolean

        Dim bTitle As String
        Dim sd2 As String
        Dim cmd As OleDb.OleDbCommand
        Dim bRateId As Integer
        Dim i As Integer
        Dim aId As String

        sd2 = ""
        aId = ""

        bTitle = txtTitle.Text.Trim

        ' The check uses the trimmed title; the error marker is cleared again by
        ' txtTitle_TextChanged.
        If bTitle = "" Then
            Me.erp.SetError(Me.txtTitle, "Blank Title")
            MessageBox.Show( _
             "The title cannot be blank.", _
             "Missing Data", _
             MessageBoxButtons.OK, _
             MessageBoxIcon.Exclamation)
            Me.txtTitle.Focus()
            Return False
        End If

        ' The title is stored as typed, but the trimmed text feeds the default abbreviation.
        bJob.Title = Me.txtTitle.Text

        ' A blank abbreviation defaults to the first 8 characters of the trimmed title, so
        ' "Maintenance Crew" gives "Maintena".
        If txtAbbreviation.Text.Trim = "" Then

            If bTitle.Length <= 8 Then
                bJob.Abbreviation = bTitle
            Else
                bJob.Abbreviation = bTitle.Substring(0, 8)
            End If

        Else
            bJob.Abbreviation = txtAbbreviation.Text
        End If

        ' Status and record type are converted back from the numeric text Populate put in the tech
        ' fields.
        bJob.Status = CType(txtStatus.Text, RenbeTix.Support.cEnum.Status)
        bJob.RecordType = CType(txtRecType.Text, RenbeTix.Support.cEnum.RecordType)

        ' bJob.Id is read after Save, so the rate rows use the id the record holds once saved.
        bJob.Save()

        bJobId = bJob.Id

        ' Must match the table and column mapping in Populate.
        Select Case bJob.JobType
            Case RenbeTix.Support.cEnum.JobType.Department : sd2 = "aDpRate" : aId = "IdDp"
            Case RenbeTix.Support.cEnum.JobType.JobCode : sd2 = "aJ1Rate" : aId = "IdJ1"
            Case RenbeTix.Support.cEnum.JobType.JobClass : sd2 = "aJ2Rate" : aId = "IdJ2"
            Case RenbeTix.Support.cEnum.JobType.JobCategory : sd2 = "aJ3Rate" : aId = "IdJ3"
        End Select

        If grd.Rows > 0 Then

            cmd = New OleDb.OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection

            For i = 0 To grd.Rows - 1

                ' A rate row id of 0 inserts a new row with status 1 for this deduction and job;
                ' any other value updates that row.
                bRateId = CInt(grd.Row(i).Cell(1).Text)

                If bRateId = 0 Then
                    cmd.CommandText = _
                     "INSERT INTO " & sd2 & _
                     " (IdCoDed, " & aId & ", Rate, Status)" & _
                     " VALUES " & _
                     "(" & grd.Row(i).Cell(0).Text & _
                     ", " & CStr(bJob.Id) & _
                     ", ?" & _
                     ", " & CStr(1) & _
                     ")"
                Else
                    cmd.CommandText = _
                     "UPDATE " & sd2 & _
                     " SET Rate = ?" & _
                     " WHERE Id = " & CStr(bRateId)
                End If

                ' The command is reused for every row, and the rate is the only positional ?
                ' placeholder, so the parameter list is rebuilt each time.
                cmd.Parameters.Clear()
                ' The cell text is a number, because grd_EditComplete replaces anything
                ' unparseable with 0.00.
                cmd.Parameters.AddWithValue("@Rate", CDec(grd.Row(i).Cell(3).Text))

                cmd.ExecuteNonQuery()

            Next

        End If

        Return True

    End Function

    Public ReadOnly Property Id() As Integer
        Get
            Return bJobId
        End Get
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAbbreviation.KeyPress, txtTitle.KeyPress

        ' With the user's Tab-on-Enter setting, Enter moves focus to the next control and is
        ' swallowed.
        If Convert.ToInt32(e.KeyChar) = CType(Keys.Enter, Integer) And Reports.AppState.User.Setting_TabOnEnter Then
            RenbeTix.Support.cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        erp.SetError(Me.txtTitle, "")
    End Sub

    Private Sub txtProper_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating, txtTitle.Validating

        If Reports.AppState.User.Setting_AutoCapitals Then
            ' Both boxes share this handler, so the proper-noun casing is applied to whichever box
            ' is being left.
            DirectCast(sender, TextBox).Text = RenbeTix.Support.cGen.ProperNoun(DirectCast(sender, TextBox).Text)
        End If

    End Sub

    Private Sub grd_EditComplete( _
     ByVal Row As Integer, _
     ByVal Column As Integer) _
     Handles grd.EditComplete
        ' Unparseable input becomes zero, so "abc" turns into "0.00" while "1.5" turns into
        ' "1.50".
        Dim bRate As Decimal
        Dim sRate As String
        sRate = grd.Row(Row).Cell(Column).Text
        Try
            bRate = CDec(sRate)
        Catch
            bRate = 0D
        End Try
        grd.Row(Row).Cell(Column).Text = Format(bRate, "0.00####")
    End Sub

    Private Sub btnHelp_Click( _
     ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
     Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub CoMod_HelpRequested( _
     ByVal sender As Object, _
     ByVal e As HelpEventArgs) _
     Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so F1 and the Help button
        ' open the same topic.
        e.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoMod_Dp")
    End Sub

    Private Sub lnkShowGUID_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowGUID.LinkClicked
        ' The link is only visible to tech support and only for departments.
        MessageBox.Show(bJob.DpGUID)
    End Sub

End Class
End Namespace
