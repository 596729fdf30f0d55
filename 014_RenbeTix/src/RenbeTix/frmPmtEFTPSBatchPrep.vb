' Prepares an EFTPS batch payment for the tax deposit held by the parent TaxDeposit object, which
' supplies the payment type, period, date, amount and batch status. On load the payment details
' are shown, and on every activation the registration list and status display are reloaded. The
' status moves between Created, Ready and Exported only in memory, through btnSet and lnkReset.
' SaveCoSetup persists the chosen registration, the PIN and the status, and it runs when the form
' closes or before the process form opens. Each child form that is opened pushes this form onto
' the session FormStack.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmPmtEFTPSBatchPrep
    ''' <summary>
    ''' Shared owner of the payment data and of EFTPSBatchStatus; every status change here writes
    ''' straight into it.
    ''' </summary>
    Private oParent As Reports.TaxDeposit
    Private WithEvents erp As New ErrorProvider
    Friend Sub New(ByVal oForm As Reports.TaxDeposit)
        MyBase.New()
        InitializeComponent()
        oParent = oForm
    End Sub
#Region "  Form Events  "
    ''' <summary>
    ''' Activated fires again when this form regains focus, for example after the registration
    ''' selection form is used, so the list reloads. DisplayCoSetup runs second, so its setting of
    ''' btnSet is the one that stays.
    ''' </summary>
    Private Sub frmPmtEFTPSBatchPrep_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        DisplayRegistrations()
        DisplayCoSetup()
        btnSet.Focus()
    End Sub
    ''' <summary>
    ''' The stack is popped only when the save succeeds; a failed save cancels the close, so the
    ''' form and the stack entry both stay.
    ''' </summary>
    Private Sub frmPmtEFTPSBatchPrep_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If SaveCoSetup() Then
            Reports.AppState.Session.FormStack.Pop()
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Returns False, saving nothing, when the status is Ready and the PIN or registration is
    ''' invalid, or when the registration update fails.
    ''' </summary>
    Private Function SaveCoSetup() As Boolean
        Dim ocmd As OleDb.OleDbCommand
        Dim iReg As Integer
        Dim sPIN As String = txtPIN.Text
        ' The PIN check applies only in Ready. In Created or Exported any text is saved, for
        ' example "0420" passes while "042" or "12a4" fails.
        If oParent.EFTPSBatchStatus = cEnum.Status.Ready And (sPIN.Length <> 4 Or Not IsNumeric(sPIN)) Then
            erp.SetError(txtPIN, "Invalid PIN")
            MessageBox.Show("The taxpayer PIN is invalid. Either enter a valid PIN or reset the status.", "Invalid PIN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPIN.Focus()
            Return False
        End If
        If cboRegistration.SelectedIndex >= 0 Then
            iReg = DirectCast(Me.cboRegistration.SelectedItem, cListItem).Id
        Else
            ' In a non-Ready status, 0 is written to the company row when no registration is
            ' selected.
            iReg = 0
            If oParent.EFTPSBatchStatus = cEnum.Status.Ready Then
                MessageBox.Show("The registration is not set. Ether select a registration or reset the status.", "Invalid Registration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        ocmd = New OleDb.OleDbCommand
        Try
            ocmd.Connection = Reports.AppState.Session.Pg.Connection
            ocmd.Connection.Open()
            ocmd.CommandText = "UPDATE aCompany SET EFTPSIdRegistration = " & iReg & " WHERE Id = " & Reports.AppState.Company.Id
            ocmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("The registration could not be saved. " & ex.Message, "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Checking State avoids a second exception when Open itself failed. It still runs when
            ' the Catch returns False.
            If ocmd.Connection.State = ConnectionState.Open Then ocmd.Connection.Close()
        End Try
        Reports.AppState.Session.Co.SaveSetting("EFTPS Batch", "Taxpayer PIN", txtPIN.Text)
        ' The status is persisted only after the registration update succeeded.
        oParent.SaveStatus()
        Return True
    End Function
#End Region
#Region "  Display  "
    Private Sub frmPmtEFTPSBatchPrep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowPaySetup()
    End Sub
    Private Sub ShowPaySetup()
        Dim sDate As String = ""
        Select Case oParent.Anchor
            Case cEnum.DpoAnchor.Form941
                Me.txtType.Text = "Form 941 Taxes"
                ' Each index from 0 to 3 maps to a fixed date inside the matching quarter, so only
                ' the quarter reaches txtPeriod; the 940 case uses the last quarter.
                Select Case oParent.QuarterApply
                    Case 0
                        sDate = "3/1/2009"
                    Case 1
                        sDate = "6/1/2009"
                    Case 2
                        sDate = "9/1/2009"
                    Case 3
                        sDate = "12/1/2009"
                End Select
            Case cEnum.DpoAnchor.Form940
                Me.txtType.Text = "FUTA Taxes"
                sDate = "12/1/2009"
        End Select
        txtPeriod.Text = cGen.DateToQuarterString(CDate(sDate))
        Me.txtDate.Text = Format(oParent.DateOfPayment, "MM/dd/yyyy")
        ' For example, 1234.5 is shown as "1234.50".
        Me.txtAmount.Text = Format(oParent.PaymentAmount, "0.00")
        Me.txtPIN.Text = Reports.AppState.Company.GetSetting("EFTPS Batch", "Taxpayer PIN", "")
    End Sub
    ''' <summary>
    ''' Rebuilds the list ordered by ListPosition and reselects the saved registration; an unknown
    ''' or zero id selects the first item, and an empty list disables btnSet. A registration picked
    ''' before the rebuild and still listed is then selected again.
    ''' </summary>
    Private Sub DisplayRegistrations()
        ' The selection is captured before Items.Clear, since clearing discards it.
        Dim oSel As cListItem = TryCast(cboRegistration.SelectedItem, cListItem)
        Dim oCmd As New OleDb.OleDbCommand
        Dim oDR As OleDb.OleDbDataReader
        Dim iReg As Integer
        Dim bGot As Boolean

        Try
            oCmd.Connection = Reports.AppState.Session.Pg.Connection
            oCmd.Connection.Open()
            oCmd.CommandText = "SELECT * FROM aEFTPSRegistration ORDER BY ListPosition"
            oDR = oCmd.ExecuteReader
            Me.cboRegistration.Items.Clear()
            Me.cboRegistration.DisplayMember = "Display"
            Do While oDR.Read
                Me.cboRegistration.Items.Add(New cListItem(CStr(oDR.Item("Title")), CInt(oDR.Item("Id"))))
            Loop
            oDR.Close()
            oCmd.CommandText = "SELECT EFTPSIdRegistration FROM aCompany WHERE Id = " & Reports.AppState.Company.Id
            ' This runs on the same open connection after the reader is closed; a reader must be
            ' closed before the command is reused.
            iReg = CInt(oCmd.ExecuteScalar)
            bGot = False
            If cboRegistration.Items.Count > 0 Then
                For i As Integer = 0 To cboRegistration.Items.Count - 1
                    If DirectCast(cboRegistration.Items(i), cListItem).Id = iReg Then
                        cboRegistration.SelectedIndex = i
                        bGot = True
                        Exit For
                    End If
                Next i
                If Not bGot Then cboRegistration.SelectedIndex = 0
                btnSet.Enabled = True
            Else
                btnSet.Enabled = False
            End If
        Catch ex As Exception
        Finally
            If oCmd.Connection.State = ConnectionState.Open Then oCmd.Connection.Close()
        End Try
        ' Ids are compared because the rebuild creates new cListItem objects, so the old reference
        ' never matches.
        If oSel IsNot Nothing Then
            For Each oItem As cListItem In cboRegistration.Items
                If oItem.Id = oSel.Id Then cboRegistration.SelectedItem = oItem : Exit For
            Next
        End If
    End Sub
    ''' <summary>
    ''' Any status other than these three leaves the label and buttons as they were.
    ''' </summary>
    Private Sub DisplayCoSetup()
        Select Case oParent.EFTPSBatchStatus
            Case cEnum.Status.Created
                lblStatusData.ForeColor = Color.Black
                lblStatusData.Text = "New"
                btnSet.Enabled = True
                lnkReset.Enabled = False
            Case cEnum.Status.Ready
                lblStatusData.ForeColor = Color.Red
                lblStatusData.Text = "Ready"
                btnSet.Enabled = False
                lnkReset.Enabled = True
            Case cEnum.Status.Exported
                lblStatusData.ForeColor = Color.Gray
                lblStatusData.Text = "Exported"
                btnSet.Enabled = True
                lnkReset.Enabled = True
        End Select
    End Sub
#End Region
#Region "  LinkLabel Events  "
    Private Sub lnkRegistration_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRegistration.LinkClicked
        ' The selection form opens as an MDI child and this form is pushed. When it becomes active
        ' again, Activated reloads the list.
        Dim ofrm As New frmMainEFTPSRegistrationSel()
        ofrm.MdiParent = Reports.AppState.Session.fPrimary
        ofrm.Show()
        Reports.AppState.Session.FormStack.Push(Me)
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim sPIN As String = txtPIN.Text
        ' This check applies whatever the current status is. The registration is not checked here;
        ' SaveCoSetup rejects a missing one while Ready.
        If sPIN.Length <> 4 Or Not IsNumeric(sPIN) Then
            erp.SetError(txtPIN, "Invalid PIN")
            MessageBox.Show("Invalid or missing taxpayer PIN", "Invalid PIN", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPIN.Focus()
            Return
        End If
        ' The change is held only in the parent until SaveCoSetup calls SaveStatus.
        oParent.EFTPSBatchStatus = cEnum.Status.Ready
        DisplayCoSetup()
    End Sub
    Private Sub lnkReset_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReset.LinkClicked
        oParent.EFTPSBatchStatus = cEnum.Status.Created
        ' Reset clears the PIN error icon, since a Created status no longer needs a valid PIN to
        ' save.
        erp.SetError(txtPIN, "")
        DisplayCoSetup()
    End Sub

#End Region
#Region "  Change Events  "
    Private Sub txtPIN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPIN.TextChanged
        ' Any edit clears the error icon; the PIN is checked again at the next Set or save.
        erp.SetError(Me.txtPIN, "")
    End Sub
#End Region
#Region "  Button Events  "
    Private Sub btnProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        ' The process screen opens only after a successful save.
        If Not SaveCoSetup() Then Return
        ' The process form receives the same parent, so it sees the status and amounts just saved.
        Dim ofrm As New frmPmtEFTPSBatchProcess(oParent)
        ofrm.MdiParent = Reports.AppState.Session.fPrimary
        ofrm.Show()
        Reports.AppState.Session.FormStack.Push(Me)
    End Sub
#End Region
#Region "  Help  "
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub frmPmtEFTPSBatchPrep_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Setting Handled stops the help request from passing to parent controls, so the topic
        ' opens only once.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "PmtEFTPSBatch")
    End Sub
#End Region
End Class
End Namespace
