' Offers the choices for an existing paycheck row: the constructor loads a PayCheck by the list
' item's IdAux and shows the employee name and pay date. On load, the paycheck's ModifyText
' decides whether the void options appear, and a permission check enables or disables every action
' button. Modify, void-and-modify and add each set the item's Status, put it in a one-item
' ArrayList and open frmPyMod with the paycheck's pay, begin and end dates. Delete and void act on
' the paycheck directly after a Yes. bClosedForReal decides whether Closing pops
' AppState.FormStack.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmPySelExisting

    ''' <summary>
    ''' Set True only by the three handlers that open frmPyMod; while False, closing pops
    ''' AppState.FormStack.
    ''' </summary>
    Private bClosedForReal As Boolean = False
    ''' <summary>
    ''' Result of the TimeEntryModify check in Load, copied onto all five action buttons.
    ''' </summary>
    Private bCanModify As Boolean

    Private oPyLI As cListItem
    Private rs As PayCheck

    Friend Sub New(ByVal ListItem As cListItem)
        MyBase.New()
        InitializeComponent()

        oPyLI = ListItem
        ' rs supplies the employee id, dates and actions used by every handler below.
        rs = New PayCheck(oPyLI.IdAux, True)

        txtName.Text = Employee.GetName(rs.IdEm, AppState.Company.NameFormat)
        txtDate.Text = Format$(rs.PayDate, AppState.Company.DateFormat)

    End Sub

    Private Sub frmPySelExisting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sReason As String = rs.ModifyText

        ' A non-empty ModifyText is appended to the verbiage followed by a blank line; an empty
        ' one hides both void rows and moves Add into the first void slot so no gap remains.
        If sReason <> "" Then
            lblVerbiage.Text += sReason & vbCrLf & vbCrLf
        Else
            lblVoid.Visible = False
            lblVoidArrow.Visible = False
            btnVoid.Visible = False
            lblVoidAndModify.Visible = False
            lblVoidAndModifyArrow.Visible = False
            btnVoidAndModify.Visible = False
            lblAdd.Location = lblVoid.Location
            lblAddArrow.Location = lblVoidArrow.Location
            btnAdd.Location = btnVoid.Location
        End If
        ' Height follows btnAdd's final position, so the form shrinks when the void rows are
        ' hidden.
        Height = btnAdd.Top + btnAdd.Height + 60 ' Set the size of the form
        ' Checked against the paycheck employee's access flags; Close and Help stay enabled either
        ' way.
        If clsCMain.CheckPermissions(AppState.Permissions, Employee.GetAccessFlags(rs.IdEm), cEnum.UserPermission.TimeEntryModify) Then
            bCanModify = True
        Else
            bCanModify = False
        End If
        btnModify.Enabled = bCanModify
        btnDelete.Enabled = bCanModify
        btnVoid.Enabled = bCanModify
        btnVoidAndModify.Enabled = bCanModify
        btnAdd.Enabled = bCanModify
    End Sub

    Private Sub frmPySelExisting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not bClosedForReal Then
            AppState.FormStack.Pop()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmPySelExisting_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "PySelExisting")
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim oPy As frmPyMod
        Dim i As ArrayList = New ArrayList

        ' The Status set here travels with the item into frmPyMod and selects its mode.
        oPyLI.Status = cEnum.Status.Modify
        i.Add(oPyLI)
        oPy = New frmPyMod(i, rs.PayDate, rs.BeginDate, rs.EndDate)
        oPy.Show()
        oPy.Fill()
        ' Set before Close so Closing skips the stack pop for this handoff.
        bClosedForReal = True
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If MessageBox.Show("Are you sure you want to delete this payroll record?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Carried out through ToggleHold on the paycheck; answering No leaves the form open.
            rs.ToggleHold()
            Me.Close()
        End If
    End Sub

    Private Sub txtVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
        If MessageBox.Show("Are you sure you want to void this payroll record?", "Void Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Carried out through Reissue on the paycheck; answering No leaves the form open.
            rs.Reissue()
            Me.Close()
        End If
    End Sub

    Private Sub btnVoidAndModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoidAndModify.Click
        Dim oPy As frmPyMod
        Dim i As ArrayList = New ArrayList

        oPyLI.Status = cEnum.Status.VoidAndModify
        i.Add(oPyLI)
        oPy = New frmPyMod(i, rs.PayDate, rs.BeginDate, rs.EndDate)
        oPy.Show()
        oPy.Fill()
        bClosedForReal = True
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim oPy As frmPyMod
        Dim i As ArrayList = New ArrayList
        ' With IdAux zeroed, frmPyMod gets no existing paycheck id, though the dates still come
        ' from rs; FirstTry runs instead of Fill.
        oPyLI.IdAux = 0
        oPyLI.Status = cEnum.Status.Add
        i.Add(oPyLI)
        oPy = New frmPyMod(i, rs.PayDate, rs.BeginDate, rs.EndDate)
        oPy.Show()
        oPy.FirstTry()
        bClosedForReal = True
        Me.Close()
    End Sub
End Class
End Namespace
