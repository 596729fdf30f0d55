' Lists the company's employees with status 1 and lets the user pick one or more of them. From
' that selection it opens one of three kinds of MDI child form under the main form: a timesheet
' entry form chosen by the stored "Current Mode" setting, a processing form, or the mode selection
' form. Load fills the list, and each selection change turns the Enter and Process buttons on or
' off. The form pushes itself onto the shared FormStack each time one of those buttons opens a
' child form, and pops the stack once whenever it closes.
Option Explicit On

Imports N09_Ck.TGeneral
Imports N09_Ck.TSystem

Namespace RenbeTix
Public Class TimesheetSelectForm

#Region " Initialization/Closing "

    ''' <summary>
    ''' Pops whatever entry is on top of the shared stack, without checking that it is this form, so
    ''' the pushes made by the button handlers below have to line up with this single pop.
    ''' </summary>
    Private Sub frmTmSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        '* remove this form from the stack
        Reports.AppState.FormStack.Pop()

    End Sub

    ''' <summary>
    ''' Fills EmployeeList from aEm. Each row becomes a cListItem that holds a formatted name and
    ''' the integer Id, and the list box shows each item's Display member.
    ''' </summary>
    Private Sub frmTmSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '* collect the employee data
        Dim lcmdLocalEm As New OleDb.OleDbCommand
        lcmdLocalEm.Connection = Reports.AppState.Company.Connection
        ' CStr(1) yields "1", so the filter reads "Status =1". Rows come back in ListPosition
        ' order, and the list box keeps that order.
        lcmdLocalEm.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aEm WHERE Status =" & CStr(1) & " ORDER BY ListPosition"
        ' ExecuteReader runs before the Try, so if the query fails there is no reader to close and
        ' the exception leaves Load.
        Dim lrdrLocalEm As OleDb.OleDbDataReader = lcmdLocalEm.ExecuteReader
        Try
            EmployeeList.DisplayMember = "Display"
            Dim lstrName As String
            Do While lrdrLocalEm.Read = True
                ' Convert.ToString turns a DBNull column into an empty string, so a missing name
                ' part reaches FormatName as "" and does not throw.
                lstrName = Support.cGen.FormatName(Reports.AppState.Company.NameFormat, Convert.ToString(lrdrLocalEm("FirstName")), Convert.ToString(lrdrLocalEm("MiddleName")), Convert.ToString(lrdrLocalEm("LastName")), Convert.ToString(lrdrLocalEm("Prefix")), Convert.ToString(lrdrLocalEm("Suffix")))
                ' CType needs a non-null Id that converts to Integer. A null Id throws here, and
                ' the Finally still closes the reader.
                EmployeeList.Items.Add(New cListItem(lstrName, CType(lrdrLocalEm("Id"), Integer)))
            Loop
        Finally
            ' The reader is always closed after reading, because an OleDb connection holds only one
            ' open reader at a time and this connection is shared across the company.
            lrdrLocalEm.Close()
        End Try

        '* set the default selection if we have data
        If EmployeeList.Items.Count > 0 Then
            ' Setting the index raises SelectedIndexChanged, which enables the Enter and Process
            ' buttons. An empty list skips this, so no selection is made and the handler is not
            ' run from here.
            EmployeeList.SelectedIndex = 0
        End If

    End Sub

#End Region

#Region " Employee Interaction "

    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked

        ' The dialog is placed at a fixed offset from the main form's top-left corner. For
        ' example, a main form at (50, 20) gives the point (350, 120).
        Dim lpntCoord As New Point

        '* get the coordinates for the specific select dialog
        lpntCoord.X = Reports.AppState.MainForm.Left + 300
        lpntCoord.Y = Reports.AppState.MainForm.Top + 100

        '* make the employee select dialog for multiple selection
        Dim lclsTmp As New clsSpSelect(CType(lnkSelect, Control), CType(EmployeeList, Control), lpntCoord, Support.cEnum.ProgramMode.Standard)

    End Sub

#End Region

#Region " Event Handlers "

    Private Sub EmployeeList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmployeeList.SelectedIndexChanged

        ' The buttons are usable only while at least one employee is selected, which matches the
        ' guard inside both click handlers.
        If EmployeeList.SelectedItems.Count > 0 Then
            btnEnter.Enabled = True
            btnProcess.Enabled = True
        Else
            btnEnter.Enabled = False
            btnProcess.Enabled = False
        End If

    End Sub

#End Region

#Region " User Initiated Functions "

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        '* close the form
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        '* show the help topic
        showHelp()


    End Sub

    ''' <summary>
    ''' Marking the request handled stops it from going on to parent controls, so F1 shows the topic
    ''' only once.
    ''' </summary>
    Private Sub frmTmSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        '* mark the event as handled
        hlpevent.Handled = True

        '* show the help topic
        showHelp()


    End Sub

    ''' <summary>
    ''' The Help button and F1 both come here, so the topic name "PyTimesheets" and the main form as
    ''' owner are set in one place.
    ''' </summary>
    Private Sub showHelp()

        '* show the help topic
        Support.cGen.ShowHelpTopic(CType(Reports.AppState.MainForm, Form), "PyTimesheets")

    End Sub

    Private Sub btnMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMode.Click

        '* launch the mode selection form
        Dim fsysMode As New frmTmMode
        ' The mode form is an MDI child of the main form, and this form stays open behind it.
        fsysMode.MdiParent = CType(Reports.AppState.MainForm, Form)
        fsysMode.Show()

        '* add this to the stack
        Reports.AppState.FormStack.Push(Me)

    End Sub

    ''' <summary>
    ''' Takes a snapshot of the selection as an ArrayList and hands it to the entry form that
    ''' matches the current mode. Later changes to the list box do not change the collection that
    ''' was passed.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnter.Click

        '* make sure there are selected items
        If EmployeeList.SelectedItems.Count > 0 Then

            '* collect the selections
            Dim llstSel As New ArrayList
            Dim lSel As cListItem
            For Each lSel In EmployeeList.SelectedItems
                llstSel.Add(lSel)
            Next

            '* launch the form depending on the mode
            Dim lppMode As TGeneral.ppTmMode
            ' CStr(10) passes the text "10" as the third argument. CType turns the returned string
            ' into the enum through its number, so a stored "3" gives mode value 3, and text that
            ' is not numeric throws InvalidCastException.
            lppMode = CType(Reports.AppState.Company.GetSetting("Timesheet", "Current Mode", CStr(10)), TGeneral.ppTmMode)
            Select Case lppMode
                Case TGeneral.ppTmMode.A_Mode
                    Dim ftmA As New RenbeTix.frmTmModeA(llstSel)
                    ftmA.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmA.Show()
                Case TGeneral.ppTmMode.B_Mode
                    Dim ftmB As New RenbeTix.frmTmModeB(llstSel)
                    ftmB.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmB.Show()
                Case TGeneral.ppTmMode.C_Mode
                    Dim ftmC As New RenbeTix.frmTmModeC(llstSel)
                    ftmC.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmC.Show()
                ' All four D variants build the same form, whose constructor gets only the
                ' selection and not the mode.
                Case TGeneral.ppTmMode.DHourly_Mode, TGeneral.ppTmMode.DPiece_Mode, TGeneral.ppTmMode.DSales_Mode, TGeneral.ppTmMode.DOther_Mode
                    Dim ftmD As New RenbeTix.frmTmModeD(llstSel)
                    ftmD.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmD.Show()
                Case TGeneral.ppTmMode.E_Mode
                    Dim ftmE As New RenbeTix.frmTmModeE(llstSel)
                    ftmE.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmE.Show()
                Case TGeneral.ppTmMode.F_Mode
                    Dim ftmF As New RenbeTix.frmTmModeF(llstSel)
                    ftmF.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmF.Show()
                Case TGeneral.ppTmMode.GHourly_Mode, TGeneral.ppTmMode.GPiece_Mode, TGeneral.ppTmMode.GSales_Mode, TGeneral.ppTmMode.GOther_Mode
                    Dim ftmG As New RenbeTix.frmTmModeG(llstSel)
                    ftmG.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmG.Show()
                Case TGeneral.ppTmMode.H_Mode
                    Dim ftmH As New RenbeTix.frmTmModeH(llstSel)
                    ftmH.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmH.Show()
                    ' StartFocus is called only after Show, and only for the H, I, J and K forms.
                    ftmH.StartFocus()
                Case TGeneral.ppTmMode.I_Mode
                    Dim ftmI As New RenbeTix.frmTmModeI(llstSel)
                    ftmI.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmI.Show()
                    ftmI.StartFocus()
                Case TGeneral.ppTmMode.JHourly_Mode, TGeneral.ppTmMode.JPiece_Mode, TGeneral.ppTmMode.JSales_Mode, TGeneral.ppTmMode.JOther_Mode
                    Dim ftmJ As New RenbeTix.frmTmModeJ(llstSel)
                    ftmJ.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmJ.Show()
                    ftmJ.StartFocus()
                Case TGeneral.ppTmMode.KHourly_Mode, TGeneral.ppTmMode.KPiece_Mode, TGeneral.ppTmMode.KSales_Mode, TGeneral.ppTmMode.KOther_Mode
                    Dim ftmK As New RenbeTix.frmTmModeK(llstSel)
                    ftmK.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmK.Show()
                    ftmK.StartFocus()
                Case TGeneral.ppTmMode.L_Mode
                    Dim ftmL As New RenbeTix.frmTmModeL(llstSel)
                    ftmL.MdiParent = CType(Reports.AppState.MainForm, Form)
                    ftmL.Show()
            End Select

            '* add this to the stack
            Reports.AppState.FormStack.Push(Me)

        End If

    End Sub


    ''' <summary>
    ''' Passes the same kind of snapshot to frmTmProcess whatever the mode is, and then pushes this
    ''' form onto the stack as the other handlers do.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcess.Click

        '* make sure there are selected items
        If EmployeeList.SelectedItems.Count > 0 Then

            '* collect the selections
            Dim llstSel As New ArrayList
            Dim lSel As cListItem
            For Each lSel In EmployeeList.SelectedItems
                llstSel.Add(lSel)
            Next

            '* find out what mode we are in
            Dim lppMode As TGeneral.ppTmMode
            lppMode = CType(Reports.AppState.Company.GetSetting("Timesheet", "Current Mode", CStr(10)), TGeneral.ppTmMode)

            '* launch the processing form
            Dim fsyProcess As New frmTmProcess(llstSel)
            fsyProcess.MdiParent = CType(Reports.AppState.MainForm, Form)
            fsyProcess.Show()

            '* add this to the stack
            Reports.AppState.FormStack.Push(Me)

        End If

    End Sub

#End Region

End Class
End Namespace
