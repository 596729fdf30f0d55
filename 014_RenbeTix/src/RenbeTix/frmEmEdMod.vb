' Edits one education record for an employee in a dialog. The constructor stores the record and an
' edit-permission flag, then Load_Form fills the course list from existing courses, copies the
' record into the controls and disables them when editing is not allowed. OK checks the input,
' writes the control values back into the record and closes with DialogResult.OK, while Cancel
' closes without touching the record. The expire checkbox turns the expiration date and stop-pay
' controls on or off, and unchecking it resets them to 1/1/1753 and unchecked.
Namespace RenbeTix
Partial Public Class frmEmEdMod

	Friend Sub New(ByVal strEmployee As String, ByVal rcThis As EducationRecord, ByVal blnModAllowed As Boolean)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

		mRecEdit = rcThis
		mblnModAllowed = blnModAllowed
		txtEmployee.Text = strEmployee

		' Load_Form reads mRecEdit and mblnModAllowed, so it has to run after both are set.
		Load_Form()

	End Sub

	Private mRecEdit As EducationRecord
	Private mblnModAllowed As Boolean

	Private WithEvents erp As System.Windows.Forms.ErrorProvider = New System.Windows.Forms.ErrorProvider

	Private Sub Load_Form()

		' Places the dialog at a fixed offset from the main form rather than at a screen position.
		Me.Left = AppState.MainForm.Left + 100
		Me.Top = AppState.MainForm.Top + 200

		' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
		'	Populate the combo box with master list of courses.
		' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
		Dim imdcReader As New System.Data.OleDb.OleDbCommand

		imdcReader.Connection = AppState.Company.Connection
		imdcReader.CommandText = _
			"SELECT DISTINCT Course " & _
			"FROM aEmEd " & _
			"ORDER BY Course"
		' Every distinct course already in aEmEd becomes a choice, but the user can still type a
		' new one.
		Dim imdrRead As System.Data.OleDb.OleDbDataReader = imdcReader.ExecuteReader
		Do While imdrRead.Read
			cboCourse.Items.Add(CStr(imdrRead("Course")))
		Loop
		imdrRead.Close()

		' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
		'	Disable all controls if modification isn't allowed.
		' - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
		lblEmployee.Enabled = mblnModAllowed
		txtEmployee.Enabled = mblnModAllowed

		' Text is set after the list is filled, so a course that is not in the list still shows.
		cboCourse.Text = mRecEdit.Course
		lblCourse.Enabled = mblnModAllowed
		cboCourse.Enabled = mblnModAllowed

		dtpStart.Value = mRecEdit.DateStart
		lblStart.Enabled = mblnModAllowed
		dtpStart.Enabled = mblnModAllowed

		dtpComplete.Value = mRecEdit.DateComplete
		lblComplete.Enabled = mblnModAllowed
		dtpComplete.Enabled = mblnModAllowed

		' When this changes the checked state, chkExpire_CheckedChanged runs and sets which expiry
		' controls are enabled. Unchecking also resets the date and stop-pay, which the next two
		' lines then overwrite with the record's values.
		chkExpire.Checked = mRecEdit.DoesExpire
		chkExpire.Enabled = mblnModAllowed

		dtpExpire.Value = mRecEdit.DateExpire
		chkStopPay.Checked = mRecEdit.StopPay

		' These guards only turn controls off. Expiry controls that are already disabled because
		' the record does not expire stay disabled even when editing is allowed.
		If lblExpire.Enabled Then lblExpire.Enabled = mblnModAllowed
		If dtpExpire.Enabled Then dtpExpire.Enabled = mblnModAllowed
		If chkStopPay.Enabled Then chkStopPay.Enabled = mblnModAllowed
		If lblStopPay.Enabled Then lblStopPay.Enabled = mblnModAllowed

		btnOK.Enabled = mblnModAllowed

	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

		If cboCourse.Text.Trim = "" Then
			erp.SetError(cboCourse, "Blank Course Name")
			MessageBox.Show("The course name cannot be left blank.", "Blank Course Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		ElseIf chkExpire.Checked And dtpExpire.Value = #1/1/1753# Then
			erp.SetError(dtpExpire, "No Expiration Date")
			MessageBox.Show("You need to specify an expiration date.", "No Expiration Date", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Else
			' The record is changed only after both checks pass, so a rejected OK leaves it as it
			' was.
			mRecEdit.Course = cboCourse.Text
			mRecEdit.DateStart = dtpStart.Value
			mRecEdit.DateComplete = dtpComplete.Value
			mRecEdit.DoesExpire = chkExpire.Checked
			mRecEdit.DateExpire = dtpExpire.Value
			mRecEdit.StopPay = chkStopPay.Checked
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
			Me.Close()
		End If

	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	''' <summary>
	''' Enables the date and stop-pay controls only while expiry is checked.
	''' </summary>
	Private Sub chkExpire_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpire.CheckedChanged

		lblExpire.Enabled = chkExpire.Checked
		dtpExpire.Enabled = chkExpire.Checked
		chkStopPay.Enabled = chkExpire.Checked
		lblStopPay.Enabled = chkExpire.Checked
		If chkExpire.Checked = False Then
			dtpExpire.Value = #1/1/1753#
			chkStopPay.Checked = False
		End If

	End Sub

	''' <summary>
	''' Clears the blank-course error as soon as the user edits the text.
	''' </summary>
	Private Sub CboCourse_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCourse.TextChanged
		erp.SetError(cboCourse, "")
	End Sub
	Private Sub DoKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
	 Handles dtpStart.KeyPress, dtpComplete.KeyPress, _
			cboCourse.KeyPress, chkStopPay.KeyPress, chkExpire.KeyPress, dtpExpire.KeyPress

		' Key code 13 is Enter. When the user setting is on, it moves focus like Tab, and Handled
		' stops the default Enter handling.
		If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
			Support.cGen.SendTab()
			e.Handled = True
		End If

	End Sub

	Private Sub cboCourse_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
	 Handles cboCourse.Validating
		' Rewrites the course text with Support.cGen.ProperNoun when focus leaves the box, before
		' it can be saved.
		If AppState.User.Setting_AutoCapitals Then
			DirectCast(sender, ComboBox).Text = Support.cGen.ProperNoun(DirectCast(sender, ComboBox).Text)
		End If
	End Sub
	''' <summary>
	''' Any new expiration date clears the missing-date error.
	''' </summary>
	Private Sub DtpExpire_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpExpire.ValueChanged
		erp.SetError(dtpExpire, "")
	End Sub
	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	Private Sub frmEmEdMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the F1 request handled stops it being passed on, so only this help topic opens.
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	Private Sub ShowHelp()
		Support.cGen.ShowHelpTopic(AppState.MainForm, "EmEdMod")
	End Sub
End Class
End Namespace
