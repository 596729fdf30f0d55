' Lets the user choose between including only the current company or a checked set of companies,
' then stores that choice. On load, the saved option is read and the list is filled with active
' aCompany rows the user has report-use permission for. Rows whose MMInclude flag is set start out
' checked. On OK, the option goes back to the program settings and each relevant company's
' MMInclude flag is written to the database. The OK button is re-evaluated whenever the option or
' the check marks change.
Imports System.Data.OleDb
Imports Reports


Namespace RenbeTix
Public Class frmMM_XX_CoSel
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()


		'This call is required by the Windows Form Designer.
		InitializeComponent()


		'Add any initialization after the InitializeComponent() call

	End Sub

#End Region

	''' <summary>
	''' Stays False until Load has set the company name and option buttons; FillList exits at once
	''' while it is False.
	''' </summary>
	Private blnLoadCompleted As Boolean


	Private Sub frmMM_XX_CoSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		blnLoadCompleted = False
		txtCoName.Text = AppState.Company.Name
		' A stored 1 selects the single-company option and any other value selects the list
		' option; setting either button raises CheckedChanged, which enables the matching
		' controls.
		If CInt(AppState.Program.GetSetting("State Mag Media", "Include Company Option", 1)) = 1 Then
			rdoOne.Checked = True
		Else
			rdoMany.Checked = True
		End If
		' Set before FillList, since FillList does nothing while the flag is False.
		blnLoadCompleted = True
		FillList()
	End Sub

	Private Sub FillList()
        Dim objPrBase As RenbeTix.Common.cPermissions

		If blnLoadCompleted = False Then
			Exit Sub
		End If

		' Clearing first keeps a repeated call from adding duplicate items.
		lst.Items.Clear()

        Dim Dt As New DataTable
        ' The connection is shared by the whole program; the Finally block closes it only if it is
        ' still open, so a failed Fill does not leave it open.
        AppState.Program.Connection.Open()
        Try
            Dim Qry As OleDbCommand
            Qry = New OleDbCommand
            Qry.Connection = AppState.Program.Connection
            ' Only active companies are read, and their ListPosition order becomes the list order.
            Qry.CommandText = "SELECT Id, Name, MMInclude FROM aCompany WHERE Status = " & RenbeTix.Support.cEnum.BASRecordStatus.ACTIVE & " ORDER BY ListPosition"
            Dim Ad As OleDbDataAdapter = New OleDbDataAdapter
            Ad.SelectCommand = Qry

            Ad.Fill(Dt)

        Finally
            If AppState.Program.Connection.State = ConnectionState.Open Then
                AppState.Program.Connection.Close()
            End If
        End Try

        lst.DisplayMember = "Display"

		For Each dr As DataRow In Dt.Rows
            ' Companies without COMPANY_REPORT_USE never reach the list, so SaveToRegistry never
            ' changes their MMInclude flag.
            objPrBase = New RenbeTix.Common.cPermissions(AppState.Program.Connection, CInt(dr("Id")), AppState.User.Id)
            If objPrBase.Checked(RenbeTix.Support.cEnum.UserPermission.COMPANY_REPORT_USE) Then
                Dim bln As Boolean
                If CType(dr("MMInclude"), Boolean) = True Then
                    bln = True
                Else
                    bln = False
                End If

                ' Each item keeps the company Id for saving, and its initial check state mirrors
                ' the stored MMInclude value.
                lst.Items.Add(New cListItem(CType(dr("Name"), String), CType(dr("Id"), Integer)), bln)
            End If
        Next

        ' --  Enable OK button according to criteria  --
        OKButtonEnable()
    End Sub

	''' <summary>
	''' In single mode, only the current company is set to MMInclude = 1 and other rows are left as
	''' they are. In list mode, each listed company is set to 1 if checked and 0 if not.
	''' </summary>
	Private Sub SaveToRegistry()
        Dim Qry As OleDbCommand
        Qry = New OleDbCommand
        Qry.Connection = AppState.Program.Connection
        Try
            If rdoOne.Checked Then
                AppState.Program.SaveSetting("State Mag Media", "Include Company Option", 1)

                AppState.Program.Connection.Open()
                Qry.CommandText = "UPDATE aCompany SET MMInclude = 1 WHERE Id = " & CType(AppState.Company.Id, Integer)
                Qry.ExecuteNonQuery()
            Else
                AppState.Program.SaveSetting("State Mag Media", "Include Company Option", 2)

                AppState.Program.Connection.Open()
                Dim i As Integer
                For i = 0 To lst.Items.Count - 1
                    If lst.GetItemCheckState(i) = CheckState.Checked Then
                        Qry.CommandText = "UPDATE aCompany SET MMInclude = 1 WHERE Id = " & CType(CType(lst.Items.Item(i), cListItem).Id, Integer)
                    Else
                        Qry.CommandText = "UPDATE aCompany SET MMInclude = 0 WHERE Id = " & CType(CType(lst.Items.Item(i), cListItem).Id, Integer)
                    End If
                    Qry.ExecuteNonQuery()
                Next
            End If
        Finally
            If AppState.Program.Connection.State = ConnectionState.Open Then
                AppState.Program.Connection.Close()
            End If
        End Try
    End Sub

	''' <summary>
	''' Handles both option buttons, so either change switches which inputs are usable.
	''' </summary>
	Private Sub rdoMany_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOne.CheckedChanged, rdoMany.CheckedChanged
		If rdoOne.Checked = True Then
			txtCoName.Enabled = True
			lst.Enabled = False
			lnkClear.Enabled = False
			lnkCheck.Enabled = False
		Else
			txtCoName.Enabled = False
			lst.Enabled = True
			lnkClear.Enabled = True
			lnkCheck.Enabled = True
		End If
		OKButtonEnable()
	End Sub

	''' <summary>
	''' For example, in list mode with no items checked, OK is disabled; in single mode it is always
	''' enabled.
	''' </summary>
	Private Sub OKButtonEnable()
		If rdoOne.Checked = True Then
			btnOK.Enabled = True
		ElseIf lst.CheckedItems.Count > 0 Then
			btnOK.Enabled = True
		Else
			btnOK.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Check marks change by mouse click or by the space key, so both events refresh the OK button.
	''' </summary>
	Private Sub lst_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.MouseUp, lst.KeyUp
		OKButtonEnable()
	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
		' Saving runs before DialogResult is set, so if the save throws, the dialog does not close
		' with OK.
		SaveToRegistry()
		Me.DialogResult = DialogResult.OK
	End Sub

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelpTopic()
	End Sub

	Private Sub frmMM_XX_CoSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops default help handling, so F1 shows the same topic as the
		' Help button.
		hlpevent.Handled = True
		ShowHelpTopic()
	End Sub

	Private Sub ShowHelpTopic()
		Call RenbeTix.Support.cGen.ShowHelpTopic(CType(AppState.MainForm, Form), "MMProcessing")
	End Sub

	''' <summary>
	''' Unchecks every item, which in list mode disables OK.
	''' </summary>
	Private Sub lnkClear_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked
		Dim i As Integer
		For i = 0 To lst.Items.Count - 1
			lst.SetItemChecked(i, False)
		Next
		OKButtonEnable()
	End Sub

	''' <summary>
	''' Checks every item, then refreshes OK.
	''' </summary>
	Private Sub lnkCheck_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCheck.LinkClicked
		Dim i As Integer
		For i = 0 To lst.Items.Count - 1
			lst.SetItemChecked(i, True)
		Next
		OKButtonEnable()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Closes without saving the option or any flags.
		Me.DialogResult = DialogResult.Cancel
	End Sub
End Class
End Namespace
