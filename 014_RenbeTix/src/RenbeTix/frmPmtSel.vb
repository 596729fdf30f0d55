' Lists tax deposits and deduction payments and lets the user filter, sort, add, change, delete
' and print them. The constructor registers the default instance, attaches the form to the main
' MDI window and sizes the list columns. Load applies permissions, fills the four combo boxes,
' restores the saved choices and then sets mFirstTime so that FillList may run. FillList is called
' when the form becomes visible and when any combo changes; it builds its query through
' TaxDeposit.PmtSelect and fills the list. The buttons save the current choices as company
' settings and open other forms, and clsPMain.IdSelected carries the chosen payment Id so FillList
' can select that row again.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmPmtSel
    Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Gate for FillList: it stays False until Load has filled and restored every combo, so the
    ''' SelectedIndexChanged events raised while Load sets them up do not run queries against
    ''' half-filled selections.
    ''' </summary>
    Private mFirstTime as boolean
    ''' <summary>
    ''' Set in Load from the modify permission; FillList reads it to decide whether Delete is
    ''' enabled once rows exist.
    ''' </summary>
    Private mCanModify as boolean
	
#Region " Class Support Code "

#Region "Default Instance"

    'default form instance
	Private Shared DefInstancefrmPmtSel as frmPmtSel
    Private Shared DefInstancefrmPmtSelCreated as boolean
    
    ''' <summary>
    ''' Creates a new form when none exists or the last one was disposed. The Created flag is True
    ''' only while that New runs, which tells the constructor to register itself as the default
    ''' instance.
    ''' </summary>
    Public Shared Property DefInstance() As frmPmtSel
        Get
            If DefInstancefrmPmtSel Is Nothing OrElse DefInstancefrmPmtSel.IsDisposed Then
                DefInstancefrmPmtSelCreated = True
                DefInstancefrmPmtSel = New frmPmtSel
                DefInstancefrmPmtSelCreated = False
            End If
            
            Return DefInstancefrmPmtSel
        End Get
        Set(ByVal Value As frmPmtSel)
            DefInstancefrmPmtSel = Value
        End Set
    End Property

#End Region

#End Region
	
	Public Sub New()
        MyBase.New()

        ' A form registers itself only when no default exists and it is being built through
        ' DefInstance or is the assembly's entry-point type. The empty Catch covers EntryPoint
        ' being Nothing, which happens when the assembly has no entry point.
        If DefInstancefrmPmtSel Is Nothing Then
            If DefInstancefrmPmtSelCreated Then
                DefInstancefrmPmtSel = Me
            Else
                Try
                    'The start-up form becomes the default instance
                    If System.Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
                        DefInstancefrmPmtSel = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.MdiParent = AppState.MainForm
		
        mFirstTime = False
		
        PaymentListView.Width = pnlSize.Width
        ' Columns take fixed fractions of the panel width. For example, a 568-pixel panel gives
        ' about 198 pixels for the title and 50, 50, 80, 80 and 80 for the rest. The Id column
        ' added in FillList gets no width here.
        PaymentListView.Columns(0).Width = PaymentListView.Width * 0.3485915492957746
        PaymentListView.Columns(1).Width = PaymentListView.Width * 0.0880281690140845
        PaymentListView.Columns(2).Width = PaymentListView.Width * 0.0880281690140845
        PaymentListView.Columns(3).Width = PaymentListView.Width * 0.14084507042253522
        PaymentListView.Columns(4).Width = PaymentListView.Width * 0.14084507042253522
        PaymentListView.Columns(5).Width = PaymentListView.Width * 0.14084507042253522
    End Sub

    Private Sub frmPmtSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mCanModify = True
        ' Without access, every action button is disabled. Without modify rights, only Add and
        ' Delete are turned off.
        If AppState.Permissions.Checked(cEnum.UserPermission.CanAccessTaxCalc) = False Then
            btnOK.Enabled = False
            btnAdd.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
            btnPrint.Enabled = False
        Else
            If AppState.Permissions.Checked(cEnum.UserPermission.CanModifyTaxCalc) = False Then
                mCanModify = False
                btnAdd.Enabled = mCanModify
                btnDelete.Enabled = mCanModify
                'OK, Cancel, Modify enabled so user can look
            End If
        End If

        FillIncludeSelect()

        Dim i As Integer
        cboPeriod.Items.Add("All")

        ' The period combo order is index 0 "All", 1 to 4 the quarters, and 5 to 16 the months.
        ' FillList passes the index, not the text, to PmtSelect, and SaveFromPrefs stores the
        ' index, so reordering these items changes what saved settings mean.
        For i = 0 To 3
            cboPeriod.Items.Add(cGen.QuarterAsString(i))
        Next i
        For i = 1 To 12
            cboPeriod.Items.Add(cGen.MonthsAsString(i))
        Next i

        ' The sort position is used the same way as the period index: PmtSelect and the saved
        ' "Sort By Index" both rely on this item order.
        cboSort.Items.Add("Deposit or Payment Type")
        cboSort.Items.Add("Quarter")
        cboSort.Items.Add("Month")
        cboSort.Items.Add("Date")
        cboSort.Items.Add("Check Number")
        cboSort.Items.Add("Amount")

        cboOrder.Items.Add("Ascending")
        cboOrder.Items.Add("Descending")

        ' Restores the saved indexes, with defaults of All, Date and Descending. Each assignment
        ' raises SelectedIndexChanged, but FillList returns at once because mFirstTime is still
        ' False. A stored value outside the item range would make the assignment throw.
        cboPeriod.SelectedIndex = CInt(AppState.Company.GetSetting("Payment", "Period Index", "0"))
        cboSort.SelectedIndex = CInt(AppState.Company.GetSetting("Payment", "Sort By Index", "3"))
        cboOrder.SelectedIndex = CInt(AppState.Company.GetSetting("Payment", "Sort Order Index", "1"))

        ' From here on FillList runs. The first fill comes from VisibleChanged, and since
        ' IdSelected is cleared, the first row is selected.
        mFirstTime = True
        clsPMain.IdSelected = 0
    End Sub

    Private Sub btnOK_Click(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles btnOK.Click
        SaveFromPrefs()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Do not use try catch here -- let the error fall to the general
        ' system-wide error dialog. Only specific expected errors should
        ' be caught by code for fine error detail.

        ' Call SaveFromPrefs to get default values
        SaveFromPrefs()

        ' The type-selection dialog is offset from this form's position. A Retry result means the
        ' include list must be rebuilt from the table.
        Dim pc As frmPmtTypeSel = New frmPmtTypeSel(Me)
		pc.Left = AppState.MainForm.Left + Me.Left + 200
		pc.Top = AppState.MainForm.Top + Me.Top + 100
        If pc.ShowDialog(Me) = DialogResult.Retry Then
            FillIncludeSelect()
        End If
    End Sub
	
	''' <summary>
	''' Double-clicking a row does the same as Modify. The payment Id is read from sub-item 6, the
	''' last column FillList adds.
	''' </summary>
	Private Sub btnModify_Click(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles btnModify.Click, PaymentListView.DoubleClick
        ' Do not use try catch here -- let the error fall to the general
        ' system-wide error dialog. Only specific expected errors should
        ' be caught by code for fine error detail.
        Dim vId as integer
		
        If PaymentListView.SelectedItems.Count = 0 Then
			Exit Sub
		End If

		SaveFromPrefs()
        vId = CInt(PaymentListView.SelectedItems(0).SubItems(6).Text)

        Dim mPmt As TaxDeposit = New TaxDeposit(vId, True)
        mPmt.Status = cEnum.Status.AccessModify
        ' Stores the Id so the next FillList, run when this form is shown again, reselects the
        ' edited payment.
        clsPMain.IdSelected = vId
        Dim pc As frmPmtMod = New frmPmtMod(mPmt)
        pc.Show()
        ' The edit form is modeless, so this form is pushed onto the stack to return to rather
        ' than waiting here.
        AppState.FormStack.Push(Me)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim vId As Integer
        Dim mPmt as TaxDeposit
        Dim msg As String = ""
        Dim Title As String = ""

        If PaymentListView.SelectedItems.Count = 0 Then Exit Sub

        vId = CInt(PaymentListView.SelectedItems(0).SubItems(6).Text)

        mPmt = New TaxDeposit(vId, True)

        ' Payments with a real check number (zero or more), a processed direct deposit or an
        ' active EFTPS entry go through the dedicated delete dialog. The rest only need a yes/no
        ' confirmation. Or evaluates all three properties.
        If mPmt.CheckNumber >= 0 Or mPmt.DDIsProcessed Or mPmt.EFTPSIsActive Then
            Dim f as frmPmtDelete = New frmPmtDelete(mPmt)
            Dim r As DialogResult
            r = f.ShowDialog
            ' Any result except Cancel is treated as a change, so the selection is cleared and the
            ' list reloaded.
            If r <> DialogResult.Cancel Then
                clsPMain.IdSelected = 0
                FillList()
            End If
        Else
            msg = "You have selected: "
            msg = msg & mPmt.Title & ", dated " & Format(mPmt.DateOfPayment, AppState.Company.DateFormat) & "." & ControlChars.NewLine
            msg = msg & "Are you sure you want to delete this "
            If mPmt.TaxDed = cEnum.TaxDeductionKind.Tax Then
                msg = msg & "tax deposit?"
                Title = "Delete Tax Deposit"
            Else
                msg = msg & "deduction payment?"
                Title = "Delete Deduction Payment"
            End If
    
            If MessageBox.Show(msg, Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                mPmt.Delete()
                clsPMain.IdSelected = 0
                FillList()
            End If
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles btnPrint.Click
        ' Stores the current filter and sort choices before the report is generated.
        SaveFromPrefs()
        Dim p as TaxDepositReport = New TaxDepositReport
        p.Generate()
    End Sub

    Private Sub FillList()
        If mFirstTime = False Then Exit Sub
        ' Without access, a single placeholder row replaces the list, and the buttons keep the
        ' disabled state set by Load.
        If AppState.Permissions.Checked(cEnum.UserPermission.CanAccessTaxCalc) = False Then
            Dim lviNone as ListViewItem = New ListViewItem
            lviNone.SubItems(0).Text = "No permission to view payments"
            PaymentListView.Items.Clear()
            PaymentListView.Items.Add(lviNone)
            Exit Sub
        End If

        ' The Include Id is negative for the three fixed groups and an aCoDpo record Id otherwise.
        Dim vInclude as integer = CType(cboInclude.SelectedItem, cListItem).Id
        Dim vPeriod as integer = cboPeriod.SelectedIndex
        Dim vSortBy as integer = cboSort.SelectedIndex
        Dim vSortOrder as integer = cboOrder.SelectedIndex
        Dim sSelect As String = TaxDeposit.PmtSelect(vInclude, vPeriod, vSortBy, vSortOrder)
        Dim olecmd As New OleDbCommand
        Dim olerdr As OleDbDataReader

        olecmd.Connection = AppState.Company.Connection
        olecmd.CommandText = sSelect
        olerdr = olecmd.ExecuteReader

        Dim lvi as ListViewItem
        Dim CheckNumber as integer
        Dim CheckColumn As String

        PaymentListView.Items.Clear()

        Dim row as integer
        Dim vId As Integer
        ' Finally closes the reader even when a field conversion inside the loop throws, so the
        ' shared company connection is not left with an open reader.
        Try
            While olerdr.Read
                lvi = New ListViewItem
                lvi.SubItems(0).Text = olerdr.Item("Title")
                lvi.SubItems.Add(cGen.QuarterAsString3(olerdr.Item("QuarterApply")))
                lvi.SubItems.Add(cGen.MonthsAsString3(olerdr.Item("MonthApply")))
                lvi.SubItems.Add(Format(CDate(olerdr.Item("DateOfPayment")), AppState.Company.DateFormat))

                'Set the CheckColumn String if it's an EFTPS payment or if its a check payment
                If olerdr.Item("EFTPSIsActive") Then
                    'Set the EFTPS Returned Number if it has one
                    CheckColumn = olerdr.Item("EFTPSNumber")
                Else
                    'Set the CheckNumber and if -1 Set CheckColumn to "None", if -2 to EFTPS, otherwise use the CheckNumber
                    CheckNumber = olerdr.Item("CheckNumber")

                    ' For example, a non-EFTPS row with CheckNumber -2 shows "EFTPS", and one with
                    ' 1045 shows "1045" through implicit string conversion.
                    If CheckNumber = -1 Then
                        CheckColumn = "None"
                    ElseIf CheckNumber = -2 Then
                        CheckColumn = "EFTPS"
                    Else
                        CheckColumn = CheckNumber
                    End If
                End If
                ' Sub-items are 0 title, 1 quarter, 2 month, 3 date, 4 check or EFTPS, 5 amount
                ' and 6 Id. Modify and Delete depend on Id staying at 6.
                lvi.SubItems.Add(CheckColumn)

                lvi.SubItems.Add(Format(CDec(olerdr.Item("PaymentAmount")), "0.00"))
                lvi.SubItems.Add(CStr(olerdr.Item("Id")))
                PaymentListView.Items.Add(lvi)
                vId = olerdr.Item("Id")
                ' Remembers the index of the row whose Id matches IdSelected. If nothing matches,
                ' row stays 0 and the first item is selected.
                If vId = clsPMain.IdSelected Then
                    row = PaymentListView.Items.Count - 1
                End If
            End While
        Finally
            olerdr.Close()
        End Try
        If PaymentListView.Items.Count > 0 Then
            btnModify.Enabled = True
            ' Modify and Print stay available whenever rows exist, so view-only users can open
            ' payments. Delete also needs modify rights.
            btnDelete.Enabled = mCanModify
            btnPrint.Enabled = True
            PaymentListView.Items(row).Selected = True
        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False
            btnPrint.Enabled = False
        End If

    End Sub

    Private Sub FillIncludeSelect()

        cboInclude.Items.Clear()
        cboInclude.DisplayMember = "Display"
        ' The three fixed entries use Ids -1, -2 and -3 so they cannot be confused with table Ids.
        ' Table entries follow in ListPosition order.
        cboInclude.Items.Add(New cListItem("All Deposits and Payments", -1))
        cboInclude.Items.Add(New cListItem("All Tax Deposits", -2))
        cboInclude.Items.Add(New cListItem("All Deduction Payments", -3))

        Dim sSelect as string = "SELECT Id, Title FROM aCoDpo " _
            & "WHERE RecordType <> " _
            & CStr(1) _
            & " AND Status = " _
            & CStr(1) & " ORDER BY ListPosition"
        Dim olecmd As New OleDbCommand(sSelect, AppState.Company.Connection)
        Dim olerdr As OleDbDataReader = olecmd.ExecuteReader()
        While olerdr.Read
            cboInclude.Items.Add(New cListItem(CStr(olerdr.Item("Title")), CInt(olerdr.Item("Id"))))
        End While
        olerdr.Close()
        ' The first entry ("All") is the fallback. If the saved Include Id is no longer in the
        ' list, for example because the record was removed or filtered out, the selection stays
        ' there.
        cboInclude.SelectedIndex = 0

        Dim vInclude as integer = CInt(AppState.Company.GetSetting("Payment", "Include Id", "-1"))

        Dim i As Integer
        For i = 0 To cboInclude.Items.Count - 1
            If CType(cboInclude.Items(i), cListItem).Id = vInclude Then
                cboInclude.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub SaveFromPrefs()
        ' Include is saved by Id rather than index because its items come from a table whose rows
        ' can change. The other three combos have fixed items, so their indexes are enough.
        Dim vIncludeId as integer = CType(cboInclude.SelectedItem, cListItem).Id
        AppState.Company.SaveSetting("Payment", "Include Id", CStr(vIncludeId))
        AppState.Company.SaveSetting("Payment", "Period Index", CStr(cboPeriod.SelectedIndex))
        AppState.Company.SaveSetting("Payment", "Sort By Index", CStr(cboSort.SelectedIndex))
        AppState.Company.SaveSetting("Payment", "Sort Order Index", CStr(cboOrder.SelectedIndex))
    End Sub

    Private Sub frmPaymentList_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Reloading whenever the form becomes visible refreshes the list after returning from the
        ' edit or batch forms.
        If Me.Visible = True Then
            FillList()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all four combos, so any filter or sort change reloads the list, subject
    ''' to the mFirstTime gate.
    ''' </summary>
    Private Sub cboInclude_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInclude.SelectedIndexChanged, cboPeriod.SelectedIndexChanged, cboSort.SelectedIndexChanged, cboOrder.SelectedIndexChanged
        FillList()
    End Sub

	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	
	Private Sub frmPaymentList_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops it from bubbling up to the parent form, which would open
		' a second help topic.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "PmtSel")
    End Sub

    Private Sub lnkEFTPS_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEFTPS.LinkClicked

        ' The batch form is parented to Session.fPrimary and this form is pushed onto
        ' Session.FormStack, whereas Modify uses AppState.MainForm's MDI and AppState.FormStack.
        Dim frm As New frmPmtEFTPSBatchProcess
        frm.MdiParent = AppState.Session.fPrimary
        frm.Show()
        AppState.Session.FormStack.Push(Me)

    End Sub
End Class
End Namespace
