' Dialog that edits a clsRpStack's cover settings in place. On load it shows the stack name and
' reads five numbered positions of CoverOptions into checkboxes. OK writes each checkbox back to
' its position and closes, while Cancel closes without changing anything. Neither button calls
' Save, and the name textbox is never copied back, so persisting the stack is left to the caller.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRpStackCover

	Public Sub New(ByVal ao_RpStack As clsRpStack)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		mo_RpStack = ao_RpStack
	End Sub

	Private mo_RpStack As clsRpStack

	Private Sub frmRpStackCover_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		txtStackName.Text = mo_RpStack.Name

		' The position numbers here must match those in btnOK_Click: company 1, stack 2, period 3,
		' list 4, address 5.
		chkIncludeCompany.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, 1)
		chkIncludeAddress.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, 5)
		chkIncludeStack.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, 2)
		chkIncludePeriod.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, 3)
		chkIncludeList.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, 4)
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		' Each call takes the string produced by the previous one, so all five updates build up on
		' the same value.
		mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, 1, chkIncludeCompany.Checked)
		mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, 5, chkIncludeAddress.Checked)
		mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, 2, chkIncludeStack.Checked)
		mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, 3, chkIncludePeriod.Checked)
		mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, 4, chkIncludeList.Checked)
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub lnkLayout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLayout.LinkClicked
		' Opens the layout editor of the cover report itself; this does not depend on the stack
		' being edited.
		Dim lo_LayoutHelp As New Reports.StackCoverReport
		lo_LayoutHelp.ShowLayoutEditor(True)
	End Sub
	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	Private Sub Form_CshRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		' Marking the event handled stops the default help processing, so only the help topic is
		' shown.
		e.Handled = True
		ShowHelp()
	End Sub
	Private Sub ShowHelp()
		cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpStack_Setup")
	End Sub
End Class
End Namespace
