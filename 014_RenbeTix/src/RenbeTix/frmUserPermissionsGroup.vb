' Shows a dialog that labels eight check boxes with either the employee or the recipient group
' names of a company, then closes with OK or Cancel. On load it saves the id of the company in
' AppState.Company, calls OpenCompany with the id given to the constructor, and reads the group
' names from AppState.Company. It then reopens the saved company. The Help button and a help
' request on the form both open the same help topic.
Option Strict On
Option Explicit On 

Namespace RenbeTix
Public Class frmUserPermissionsGroup
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The mode decides which set of group names the load step shows.
	''' </summary>
	Friend Sub New(ByVal userId As Integer, ByVal mode As Support.cEnum.ProgramMode)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
        Me.mUser = userId
		Me.mMode = mode
	End Sub

	Private mUser As Integer
	Private mMode As Support.cEnum.ProgramMode

	''' <summary>Loads the permission group names of the selected user's company into the check boxes.</summary>
	Private Sub frmUserGroupPermission_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Holds the company open before the switch so the last OpenCompany call can return to it;
		' inside this method only Me.mUser refers to the field.
		Dim mUser As Integer = AppState.Company.Id
		Dim pegruser As Support.cEnum.OpenCoResults = clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.MainSysUserModification, Me.mUser, "")

		' Names are filled only when the switch succeeds; otherwise the check boxes keep their
		' existing text.
		If pegruser = Support.cEnum.OpenCoResults.AccessGranted Or pegruser = Support.cEnum.OpenCoResults.DataLoaded Then

			If Me.mMode = Support.cEnum.ProgramMode.Employee Then

				' This is a group of employees
				PermissionGroupBox.Text = "Employee Groups"


                ' Eight fixed slots: indexes 0 to 7 go to boxes A to H in order.
                chkGroupA.Text = AppState.Company(0)
                chkGroupB.Text = AppState.Company(1)
                chkGroupC.Text = AppState.Company(2)
                chkGroupD.Text = AppState.Company(3)
                chkGroupE.Text = AppState.Company(4)
                chkGroupF.Text = AppState.Company(5)
                chkGroupG.Text = AppState.Company(6)
                chkGroupH.Text = AppState.Company(7)
            Else

				' This is a group of recipients
				PermissionGroupBox.Text = "Recipient Groups"

                chkGroupA.Text = AppState.Company.RecipientGroup(0)
                chkGroupB.Text = AppState.Company.RecipientGroup(1)
                chkGroupC.Text = AppState.Company.RecipientGroup(2)
                chkGroupD.Text = AppState.Company.RecipientGroup(3)
                chkGroupE.Text = AppState.Company.RecipientGroup(4)
                chkGroupF.Text = AppState.Company.RecipientGroup(5)
                chkGroupG.Text = AppState.Company.RecipientGroup(6)
                chkGroupH.Text = AppState.Company.RecipientGroup(7)
			End If

		End If

		' Runs whether or not the switch succeeded, reopening the company whose id was saved at
		' the start.
		clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.SysUserModification, mUser, "")

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click


        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub frmUserPermissionsGroup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the request handled stops it passing on to parent controls, so only this form's
        ' topic opens.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(AppState.MainForm, "SysUserMod")
    End Sub


End Class
End Namespace
