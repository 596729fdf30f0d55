Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' Dialog shown when the recipient already has a pay record on the chosen date. It offers modify,
''' delete, void, void-and-modify, or add another record.
''' </summary>
Public Class frmPaSelExisting

    ' ----members-----
    Private mModelessFormModified As Boolean = False
    Private mListItem As cListItem
    Private mPayRecord As Reports.PayRecord

    Friend Sub New(ByVal listItem As cListItem)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        ' Initialization
        mListItem = listItem
        ' Loads the existing record by the item's IdAux. This must happen before btnAdd_Click
        ' zeroes IdAux, because its dates are reused for the new form.
        mPayRecord = New Reports.PayRecord(mListItem.IdAux, True)
        txtName.Text = Reports.Recipient.GetNameFmted(mPayRecord.IdRc, Reports.AppState.Company.NameFormat)
        txtDate.Text = Format(mPayRecord.PayDate, Reports.AppState.Company.DateFormat)
    End Sub

    ' ----event processing-----
    Private Sub frmPaExist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim verbiage As String = mPayRecord.ModifyText

        ' A non-empty ModifyText means a copy can exist on this date. It is appended after the
        ' designer text with a blank line between.
        If verbiage <> "" Then
            lblVerbiage.Text &= verbiage & vbCrLf & vbCrLf
        Else
            'If a copy does not exist on the selected date, then the user cannot create a copy.  Therefore, hide
            ' the void and modify options.  Hide the void option too, since you do not void a copy.
            lblVoid.Visible = False
            lblVoidArrow.Visible = False
            btnVoid.Visible = False

            lblVoidAndModify.Visible = False
            lblVoidAndModifyArrow.Visible = False
            btnVoidAndModify.Visible = False

            'Keep the visible options in the same place.
            lblAdd.Location = lblVoid.Location
            lblAddArrow.Location = lblVoidArrow.Location
            btnAdd.Location = btnVoid.Location

            'Resize the form
            Me.Height = (btnAdd.Top + btnAdd.Height) + 60
        End If
    End Sub

    Private Sub frmPaExist_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The Modify, Void and Modify, and Add handlers set the flag before closing, so the stack
        ' entry stays for the frmPaMod they opened. Close, Delete and Void pop it.
        If mModelessFormModified = False Then
            Reports.AppState.FormStack.Pop()
        End If
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region " Help Button Processing "
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmPaExist_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from reaching the parent's help handling, so only
        ' this topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Show the appropriate help topic.
        ShowHelpTopic(Reports.AppState.MainForm, "PaSelExisting")
    End Sub
#End Region

#Region " Modify record "
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' Bring up payroll modifier.
        Dim frmPayrollMod As frmPaMod
        Dim listStatic As New ArrayList

        ' Tell the modifier what (record) to modify/work with.
        mListItem.Status = Status.Modify ' change

        ' First add the record the user selected to an arrayList
        listStatic.Add(mListItem)

        ' Now pass the formatted ArrayList to the form
        frmPayrollMod = New frmPaMod(listStatic, mPayRecord.PayDate, mPayRecord.BeginDate, mPayRecord.EndDate)
        frmPayrollMod.Show()

        ' Fill the form
        frmPayrollMod.Fill()

        ' This form is no longer needed.
        mModelessFormModified = True
        Me.Close()
    End Sub
#End Region

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Check if user is sure about wanting to delete the payroll record.
        If MessageBox.Show("Are you sure you want to delete this Form 1099 payroll record?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Delete pay record
            mPayRecord.ToggleExported()
            Me.Close()
        End If
    End Sub

    Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
        ' Confirm that the user wants to void this pay record.
        If MessageBox.Show("Are you sure you want to void this Form 1099 payroll record?", "Void Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            mPayRecord.MarkForReissue()
            Me.Close()
        End If
    End Sub

#Region " Void and Modify record "
    Private Sub btnVoidAndModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoidAndModify.Click
        ' Bring up payroll modifier.
        Dim frmPayrollMod As frmPaMod
        Dim listStatic As New ArrayList

        ' Tell the modifier what (record) to modify/work with.
        mListItem.Status = Status.Retired ' change

        ' First add the record the user selected to a staticList
        listStatic.Add(mListItem)

        ' Now pass the formatted static ArrayList to the form
        frmPayrollMod = New frmPaMod(listStatic, mPayRecord.PayDate, mPayRecord.BeginDate, mPayRecord.EndDate)
        frmPayrollMod.Show()

        ' Fill the form
        frmPayrollMod.Fill()

        ' This form is no longer needed.
        mModelessFormModified = True
        Me.Close()
    End Sub
#End Region

#Region " Add record "
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Bring up payroll modifier.
        Dim frmPayrollMod As frmPaMod
        Dim listStatic As New ArrayList

        ' First add the record the user selected to an arrayList
        ' We want to ensure the record is added, not modified.
        mListItem.IdAux = 0
        mListItem.Status = Status.Add
        listStatic.Add(mListItem)

        ' Now pass the formatted ArrayList to the form
        frmPayrollMod = New frmPaMod(listStatic, mPayRecord.PayDate, mPayRecord.BeginDate, mPayRecord.EndDate)
        frmPayrollMod.Show()

        ' First time try
        frmPayrollMod.FirstTry()

        ' This form is no longer needed.
        mModelessFormModified = True
        Me.Close()
    End Sub
#End Region

End Class
End Namespace
