' Lets the user pick one company-level 1099 compensation, tax or deduction item of a single kind,
' or create a new one. The constructor stores the payroll factor and form type, then FormLoad uses
' the factor to choose the table, caption, sort-setting key and radio text before calling
' ListRefresh. ListRefresh builds a filtered, sorted query from those fields and fills lst,
' selecting the row whose Id equals mId. CreateNew_Click opens the matching modify form, and after
' a confirmed save it stores the new Id in mId and reloads so that item comes up selected.
Imports RenbeTix.Support
Imports RenbeTix.Database

Namespace RenbeTix
Partial Public Class frmRcFacSel

#Region " Procedure Division "

#Region " Declarations "
	''' <summary>
	''' Changed only by CreateNew_Click after a confirmed save; ListRefresh selects the row with
	''' this Id and falls back to the first row when none matches.
	''' </summary>
	Private mId As Integer = 0				' Id of the item to select
	Private mTableName As String			' Table name
	''' <summary>
	''' ListRefresh reads this key to choose between ORDER BY Title and ORDER BY ListPosition.
	''' </summary>
	Private mNewTitle As String			' Settings key for the list's sort order

	Private mPayrollFactor As cEnum.PayrollFactor
	''' <summary>
	''' Used only as a bit mask on FormType for tax and deduction rows; compensation rows are
	''' filtered in the SQL by the payroll factor instead.
	''' </summary>
	Private mForm1099Type As cEnum.Form1099Type
#End Region

#Region " Constructors "
	Friend Sub New(ByVal factor As cEnum.PayrollFactor, ByVal type As cEnum.Form1099Type)
		MyBase.New()
		InitializeComponent()
		mPayrollFactor = factor
		mForm1099Type = type
		' Runs after InitializeComponent and the field assignments, because it sets control text,
		' fills lst and switches on mPayrollFactor.
		FormLoad()
	End Sub
#End Region

#Region " Methods "
	''' <summary>
	''' The four 1099 compensation kinds share table aCoCmp and differ only in sort key and radio
	''' text; tax and deduction share aCoTax.
	''' </summary>
	Private Sub FormLoad()
		' Use the right table, and name the list.
		Select Case mPayrollFactor
			Case cEnum.PayrollFactor.pyCpCoCompensation
				Me.Text = " Add a Compensation"
				mTableName = "aCoCmp"
				mNewTitle = "Company 1099 MISC Sort"
				Me.rdoAll.Text = "Add to all Form 1099-MISC recipients."
			Case cEnum.PayrollFactor.pyCpCoInterest
				Me.Text = " Add a Compensation"
				mTableName = "aCoCmp"
				mNewTitle = "Company 1099 INT Sort"
				Me.rdoAll.Text = "Add to all Form 1099-INT recipients."
			Case cEnum.PayrollFactor.pyCpCoDividend
				Me.Text = " Add a Compensation"
				mTableName = "aCoCmp"
				mNewTitle = "Company 1099 DIV Sort"
				Me.rdoAll.Text = "Add to all Form 1099-DIV recipients."
			Case cEnum.PayrollFactor.pyCpCoRetirement
				Me.Text = " Add a Compensation"
				mTableName = "aCoCmp"
				mNewTitle = "Company 1099 R Sort"
				Me.rdoAll.Text = "Add to all Form 1099-R recipients."

			Case cEnum.PayrollFactor.pyCpCoTaxWh
				Me.Text = " Add a Tax"
				mTableName = "aCoTax"
				mNewTitle = "Company 1099 Tax Sort"
				Me.rdoAll.Text = "Add to all recipients."

			Case cEnum.PayrollFactor.pyCpCoDeductionCo
				Me.Text = " Add a Deduction"
				mTableName = "aCoTax"
				mNewTitle = "Company 1099 Deduction Sort"
				Me.rdoAll.Text = "Add to all recipients."

		End Select

		' Load up the list.
		ListRefresh()
	End Sub

	''' <summary>
	''' The query is assembled in three parts: the table chosen in FormLoad, a WHERE on FormType or
	''' TaxDed picked by the factor, and an ORDER BY. For a dividend list it reads FROM aCoCmp WHERE
	''' FormType = Div AND Anchor &lt;&gt; apCoDivOther28, then the ORDER BY, with each enum
	''' concatenated as its number.
	''' </summary>
	Private Sub ListRefresh()
		' Declare variables.
		Dim cmd As OleDb.OleDbCommand				' Database command object
		Dim rdr As OleDb.OleDbDataReader			' Database data reader object
		Dim intListIndex As Integer				' List index
		Dim clsItem As cListItem					' List item

		' Declare or intialize variables.
		Dim strName As String = "SELECT Id, Title, FormType FROM " & mTableName & " "

		' Sort correctly
		Select Case mPayrollFactor
			Case cEnum.PayrollFactor.pyCpCoCompensation
				strName &= "WHERE FormType = " & cEnum.Form1099Type.Misc & " "
			Case cEnum.PayrollFactor.pyCpCoInterest
				strName &= "WHERE FormType = " & cEnum.Form1099Type.Int & " "
			Case cEnum.PayrollFactor.pyCpCoDividend
				strName &= "WHERE FormType = " & cEnum.Form1099Type.Div & " "
				' Dividend lists also leave out the row anchored to apCoDivOther28.
				strName &= "AND Anchor <> " & cEnum.Form1099Anchor.apCoDivOther28 & " "
			Case cEnum.PayrollFactor.pyCpCoRetirement
				strName &= "WHERE FormType = " & cEnum.Form1099Type.R & " "
			Case cEnum.PayrollFactor.pyCpCoTaxEr, cEnum.PayrollFactor.pyCpCoTaxWh
				' Tax and deduction rows are split by TaxDed here and filtered further by form
				' type in the read loop below.
				strName &= "WHERE TaxDed = " & cEnum.TaxDeductionKind.Tax & " "
			Case cEnum.PayrollFactor.pyCpCoDeductionCo, cEnum.PayrollFactor.pyCpCoDeductionEe
				strName &= "WHERE TaxDed = " & cEnum.TaxDeductionKind.Ded & " "
		End Select
		' Apply alphabetical or list sorting to the query.
		If AppHost.AppContext.Company.GetSetting("Program", mNewTitle, "False") Then
			' The stored setting is converted to Boolean, and the default "False" gives
			' list-position order when no setting exists.
			strName &= " ORDER BY Title"
		Else
			strName &= " ORDER BY ListPosition"
		End If

		' Create the command object
		cmd = New OleDb.OleDbCommand(strName, AppHost.AppContext.Company.Connection)

		' Get records and fill in the list.
		rdr = cmd.ExecuteReader
		' Clearing first keeps a reload after CreateNew_Click from adding rows twice; the list
		' shows each item's Display member.
		lst.Items.Clear()
		lst.DisplayMember = "Display"
		Do While rdr.Read
			' For tax and deduction lists FormType is read as bit flags, and a row is kept only
			' when every bit of mForm1099Type is set. With mForm1099Type = 2, a FormType of 6
			' gives 6 And 2 = 2 and is kept, while 4 gives 0 and is dropped.
			If mPayrollFactor = cEnum.PayrollFactor.pyCpCoTaxWh Or _
			mPayrollFactor = cEnum.PayrollFactor.pyCpCoDeductionCo Then
				' If it's a tax or deduction
				If (CInt(rdr.Item("FormType")) And mForm1099Type) = mForm1099Type Then
					' Get the next list item
					clsItem = New cListItem(CStr(rdr.Item("Title")), _
					  CInt(rdr.Item("Id")))
					' Add it to the list
					intListIndex = lst.Items.Add(clsItem)
					' Select the item if it will be the resulting item
					If (clsItem.Id = mId) Then
						lst.SelectedIndex = intListIndex
					End If
				End If
			Else
				' Get the next list item
				clsItem = New cListItem(CStr(rdr.Item("Title")), _
				 CInt(rdr.Item("Id")))
				' Add it to the list
				intListIndex = lst.Items.Add(clsItem)
				' Select the item If it will be resulting compensation item
				If (clsItem.Id = mId) Then
					lst.SelectedIndex = intListIndex
				End If
			End If
		Loop
		' The reader is closed before any later command runs on the same company connection.
		rdr.Close()

		' If nothing is selected, select the first item.
		If lst.Items.Count > 0 And lst.SelectedItems.Count = 0 Then
			' Reached when mId matched no loaded row, including the first load; an empty list
			' keeps no selection.
			lst.SelectedIndex = 0
		End If
	End Sub


	''' <summary>
	''' A double-click on the list confirms the highlighted item, just as OK does.
	''' </summary>
	Private Sub Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub
	Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub
	''' <summary>
	''' Each case builds a blank record of its kind and shows the modify form modally. A cancelled
	''' modify form leaves mId and the list unchanged.
	''' </summary>
	Private Sub CreateNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click
		' Show the appropriate modify form, based on our mode.
		Select Case mPayrollFactor
			Case cEnum.PayrollFactor.pyCpCoCompensation
				Dim frm As frmCoCmpMod
				Dim cmp As New ComparisonRecord(cEnum.Form1099Type.Misc)
				frm = New frmCoCmpMod(cmp)
				If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					mId = frm.Id
					ListRefresh()
				End If
			Case cEnum.PayrollFactor.pyCpCoInterest
				Dim frm As frmCoCmpMod
				Dim cmp As New ComparisonRecord(cEnum.Form1099Type.Int)
				frm = New frmCoCmpMod(cmp)
				If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					mId = frm.Id
					ListRefresh()
				End If
			Case cEnum.PayrollFactor.pyCpCoDividend
				Dim frm As frmCoCmpMod
				Dim cmp As New ComparisonRecord(cEnum.Form1099Type.Div)
				frm = New frmCoCmpMod(cmp)
				If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					mId = frm.Id
					ListRefresh()
				End If
			Case cEnum.PayrollFactor.pyCpCoRetirement
				Dim frm As frmCoCmpMod
				Dim cmp As New ComparisonRecord(cEnum.Form1099Type.R)
				frm = New frmCoCmpMod(cmp)
				If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					mId = frm.Id
					ListRefresh()
				End If

			Case cEnum.PayrollFactor.pyCpCoTaxWh
				' The returned Id is thrown away, so the call works only as a capacity check, and
				' an exception of any type is reported as a full list.
				Try
					' The call runs before the modify form opens; an exception from it shows the
					' list-full message.
					Dim Id As Integer = cDbCompany.Find_NextIdCoTax(AppHost.AppContext.Company.Connection)
				Catch ex As Exception
					MessageBox.Show("You have entered the maximum number of taxes and deductions.  You must " & _
					  "delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", _
					  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End Try
				Dim frm As frmCoTaxMod
				Dim coTax As New clsCoTax(cEnum.TaxDeductionKind.Tax)
				frm = New frmCoTaxMod(coTax)
				If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					mId = frm.Id
					ListRefresh()
				End If

			' Same capacity check as for taxes, because taxes and deductions share aCoTax.
			Case cEnum.PayrollFactor.pyCpCoDeductionCo
				Try
					' If there are not too many...
					Dim Id As Integer = cDbCompany.Find_NextIdCoTax(AppHost.AppContext.Company.Connection)
				Catch ex As Exception
					MessageBox.Show("You have entered the maximum number of taxes and deductions.  You must " & _
					  "delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", _
					  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Sub
				End Try
				Dim frm As frmCoTaxMod
				Dim coTax As New clsCoTax(cEnum.TaxDeductionKind.Ded)
				frm = New frmCoTaxMod(coTax)
				If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
					mId = frm.Id
					ListRefresh()
				End If
		End Select
	End Sub
	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		FormHelp()
	End Sub
	Private Sub frmHelp(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the default F1 handling, so only the topic chosen in
		' FormHelp is shown.
		hlpevent.Handled = True
		FormHelp()
	End Sub

	''' <summary>
	''' Picks the help topic from the payroll factor; a factor not listed here shows no help.
	''' </summary>
	Private Sub FormHelp()
		' Handles all help screens.
		Select Case mPayrollFactor
			Case cEnum.PayrollFactor.pyCpCoCompensation, cEnum.PayrollFactor.pyCpCoInterest, _
			cEnum.PayrollFactor.pyCpCoDividend, cEnum.PayrollFactor.pyCpCoRetirement
				cGen.ShowHelpTopic(AppHost.AppContext.MainForm, "RcCmpNew")
			Case cEnum.PayrollFactor.pyCpCoTaxWh
				cGen.ShowHelpTopic(AppHost.AppContext.MainForm, "RcTaxNew")
			Case cEnum.PayrollFactor.pyCpCoDeductionCo
				cGen.ShowHelpTopic(AppHost.AppContext.MainForm, "RcDedNew")
		End Select
	End Sub

#End Region

#End Region

End Class
End Namespace
