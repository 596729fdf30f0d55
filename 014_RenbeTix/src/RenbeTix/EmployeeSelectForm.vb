' Shows a dialog listing the company's incomes, leave types, taxes or deductions, chosen by the
' PayrollFactor given to the constructor, so one can be picked or a new one created. SetUp picks
' the caption, table and sort setting from that factor and then calls FillList. FillList queries
' the table, filters it per factor and restores the selection held in m_SelectedId. The create
' handler opens the matching edit form and, on OK, stores the new Id and refills the list so the
' new record shows selected.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Database
Imports Reports
Namespace RenbeTix
	Public Class EmployeeSelectForm

#Region " Private Member Variables "
		''' <summary>
		''' Id to highlight when the list is refilled; it stays 0 until a record is created, so the
		''' first fill normally falls back to the first row.
		''' </summary>
		Private m_SelectedId As Integer = 0
		Private m_TableNam As String
		Private m_sort As String
		Private m_PyFactor As PayrollFactor
#End Region

#Region " Public Methods "
		Public Sub New(ByVal ae_PyFactor As PayrollFactor)
			'This call is required by the Windows Form Designer.
			InitializeComponent()
			' Must be set before SetUp, which branches on it.
			m_PyFactor = ae_PyFactor
			SetUp()
		End Sub
#End Region

#Region " Private Methods "
		Private Sub SetUp()

			Select Case m_PyFactor
				Case PayrollFactor.Income
					Me.Text = " Add an Income"
					m_TableNam = "aCoInc"
					m_sort = "Company Income Sort"
				Case PayrollFactor.Leave
					Me.Text = " Add a Leave Type"
					m_TableNam = "aCoLv"
					m_sort = "Company Leave Sort"
				Case PayrollFactor.Tax
					Me.Text = " Add a Tax"
					m_TableNam = "aCoDed"
					m_sort = "Company Tax Sort"
				Case PayrollFactor.Deduction
					Me.Text = " Add a Deduction"
					' Taxes and deductions share this table; FillList tells them apart by the
					' TaxDed column.
					m_TableNam = "aCoDed"
					m_sort = "Company Deduction Sort"
			End Select

			FillList()

		End Sub

		Private Sub FillList()
			Dim lcmd As OleDb.OleDbCommand
			Dim ldtr As OleDb.OleDbDataReader
			Dim lIdx As Integer
			Dim litm As cListItem

			' The table name comes from SetUp; the WHERE clause added below narrows the rows per
			' factor, so that Tax, for example, lists only active rows of the tax kind.
			Dim lSql As String = "SELECT Id, Title FROM " & m_TableNam & " "
			Select Case m_PyFactor
				Case Is = PayrollFactor.Leave, _
				PayrollFactor.OtherPaid
					lSql &= "WHERE RecordType <> " & RecordType.Detail & " "
				Case PayrollFactor.Tax
					lSql &= "WHERE TaxDed = " & TaxDeductionKind.Tax & " AND Status = " _
					& DedStatus.Active
				Case PayrollFactor.Deduction
					lSql &= "WHERE TaxDed = " & TaxDeductionKind.Ded & " AND Status = " _
					& DedStatus.Active
			End Select

			' The setting defaults to "False", so rows follow ListPosition unless the company has
			' turned on alphabetical sorting by Title.
			If CType(AppState.Company.getSetting("Program", m_sort, "False"), Boolean) Then
				lSql &= " ORDER BY Title"
			Else
				lSql &= " ORDER BY ListPosition"
			End If

			lcmd = New OleDb.OleDbCommand(lSql, AppState.Company.Connection)
			ldtr = lcmd.ExecuteReader
			lst.Items.Clear()

			lst.DisplayMember = "Display"
			Do While ldtr.Read
				litm = New cListItem(CStr(ldtr.Item("Title")), CInt(ldtr.Item("Id")))
				lIdx = lst.Items.Add(litm)
				' Reselects the row whose Id matches m_SelectedId, such as a record just created
				' in evCreate.
				If litm.Id = m_SelectedId Then
					lst.SelectedIndex = lIdx
				End If
			Loop
			ldtr.Close()

			' If no row matched, the first row is selected so a non-empty list always has a
			' current choice.
			If lst.Items.Count > 0 And lst.SelectedItems.Count = 0 Then
				lst.SelectedIndex = 0
			End If

		End Sub

#End Region

#Region " Events and Handlers "
		''' <summary>
		''' Double-clicking a row accepts it just as the OK button does.
		''' </summary>
		Private Sub evOkay(ByVal sender As Object, ByVal e As System.EventArgs) _
		Handles btnOK.Click, lst.DoubleClick
			DialogResult = DialogResult.OK
			Me.Close()
		End Sub

		Private Sub evCancel(ByVal sender As Object, ByVal e As System.EventArgs) _
		Handles btnCancel.Click
			DialogResult = DialogResult.Cancel
			Me.Close()
		End Sub

		Private Sub evCreate(ByVal sender As Object, ByVal e As System.EventArgs) _
		Handles btnCreateNew.Click

			Dim lInt As Integer
			Select Case m_PyFactor
				Case PayrollFactor.Income
					Dim lCoInc As New clsCoInc
					Dim lfrm As New frmCoIncMod(lCoInc)
					If lfrm.ShowDialog(Me) = DialogResult.OK Then
						m_SelectedId = lfrm.Id
						FillList()
					End If
				Case PayrollFactor.Leave
					Dim lCoLv As New CompensatoryLeave
					Dim lfrm As New frmCoLvMod(lCoLv)
					If lfrm.ShowDialog(Me) = DialogResult.OK Then
						m_SelectedId = lfrm.Id
						FillList()
					End If
				Case PayrollFactor.Tax
					Try
						' The next free Id is looked up before the form opens; an exception here
						' or inside the dialog is reported as a full tax and deduction list.
						lInt = cDbCompany.Find_NextIdCoDed(AppState.Company.Connection)
						Dim lcoDed As New Deduction(TaxDeductionKind.Tax)
						Dim lfrm As New frmCoDedMod(lcoDed)
						If lfrm.ShowDialog(Me) = DialogResult.OK Then
							m_SelectedId = lfrm.Id
							FillList()
						End If
					Catch ex As Exception
						MessageBox.Show("You have entered the maximum number " & _
						"of taxes and deductions.  You must delete a tax " & _
						"or deduction before you can add any more.", _
						"Tax and Deduction List Full", MessageBoxButtons.OK, _
						MessageBoxIcon.Exclamation)
					End Try
				Case PayrollFactor.Deduction
					Try
						lInt = cDbCompany.Find_NextIdCoDed(AppState.Company.Connection)
						Dim lcoDed As New Deduction(TaxDeductionKind.Ded)
						Dim lfrm As New frmCoDedMod(lcoDed)
						If lfrm.ShowDialog(Me) = DialogResult.OK Then
							m_SelectedId = lfrm.Id
							FillList()
						End If
					Catch ex As Exception
						MessageBox.Show("You have entered the maximum number " & _
						"of taxes and deductions.  You must delete a tax " & _
						"or deduction before you can add any more.", _
						"Tax and Deduction List Full", MessageBoxButtons.OK, _
						MessageBoxIcon.Exclamation)
					End Try
			End Select
		End Sub

		Private Sub evButtonHelp(ByVal sender As Object, ByVal e As System.EventArgs) _
		Handles btnHelp.Click
			GetHelp()
		End Sub

		Private Sub evFormHelp(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
		Handles MyBase.HelpRequested
			' Marks the F1 request handled so it doesn't go on to parent controls, then shows this
			' dialog's own topic.
			e.Handled = True
			GetHelp()
		End Sub

		''' <summary>
		''' The help topic follows the factor; a factor with no case here shows no help.
		''' </summary>
		Private Sub GetHelp()
			Select Case m_PyFactor
				Case PayrollFactor.Income
					Support.cGen.ShowHelpTopic(AppState.MainForm, "EmIncNew")
				Case PayrollFactor.Tax
					Support.cGen.ShowHelpTopic(AppState.MainForm, "EmTaxNew")
				Case PayrollFactor.Deduction
					Support.cGen.ShowHelpTopic(AppState.MainForm, "EmDedNew")
				Case PayrollFactor.Leave
					Support.cGen.ShowHelpTopic(AppState.MainForm, "EmLvNew")
			End Select
		End Sub

#End Region

	End Class

End Namespace
