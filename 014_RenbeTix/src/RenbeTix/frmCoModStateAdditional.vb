' Shows and saves extra company settings for one state, chosen by the two-letter code given to the
' constructor. The constructor stores the code and calls SetupDisplay, which shows that state's
' panel and fills any lists it needs. The Load handler then reads the saved values into the
' panel's controls, and btnOK_Click writes them back under the same section and key names before
' closing. Checkbox values go to storage as "1" or "0", and Load turns them back into Checked.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen

Namespace RenbeTix
Public Class frmCoModStateAdditional

	''' <summary>
	''' State code that each handler switches on; set once in the constructor and never changed.
	''' </summary>
	Private mstrState As String

  Public Sub New(ByVal as_State As String)
    MyBase.New()

    ' The panels and combo box must exist before SetupDisplay reparents them, so
    ' InitializeComponent has to run first.
    Call InitializeComponent()
    mstrState = as_State
    Call SetupDisplay()
  End Sub

  Private Sub SetupDisplay()
    ' Every state panel is moved to the form's top-left corner, so one layout serves all states.
    Dim l_p As System.Drawing.Point = New Point(0, 0)

    ' Only the matching panel is given the form as parent and made visible. A code not listed here
    ' shows no panel and leaves the title unchanged, and Load and OK then do nothing either.
    Select Case mstrState
      Case "AZ"
        Text = " Additional Data - Arizona"
        With pnlAZ
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

      Case "CA"
        Text = " Additional Data - California"
        ' The list is filled here, before Load runs, so Load's search for the saved key has items
        ' to match against. The visible text comes from each item's Display member, and the stored
        ' value is its Key.
        With Me.cboCA_WageCode
          .DisplayMember = "Display"
          .Items.Add(New cListItem("(S) State Plan for Both UI and DI", "S"))
          .Items.Add(New cListItem("(U) State Plan fro UI, Voluntary Plan for DI", "U"))
          .Items.Add(New cListItem("(J) Exempt from UI, State Plan for DI", "J"))
          .Items.Add(New cListItem("(L) Exempt from UI, Voluntary Plan for DI", "L"))
          .Items.Add(New cListItem("(R) State Plan for UI, Exempt from DI", "R"))
					.Items.Add(New cListItem("(A) State Plan for UI, Public Employees", "A"))
          .Items.Add(New cListItem("(P) Personal Income Tax Withholding Only", "P"))
        End With
        With pnlCA
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

      Case "FL"
        Text = " Additional Data - Florida"
        With Me.pnlFL
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

      Case "IL"
        Text = " Additional Data - Illinois"
        With Me.pnlIL
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

      Case "IN"
        Text = " Additional Data - Indiana"
        With Me.pnlIN
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

      Case "LA"
        Text = " Additional Data - Louisiana"
        With Me.pnlLA
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

      Case "NJ"
        Text = " Additional Data - New Jersey"
        With Me.pnlNJ
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

      Case "OH"
        Text = " Additional Data - Ohio"
        With Me.pnlOH
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

      Case "SC"
        Text = " Additional Data - South Carolina"
        With Me.pnlSC
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

      Case "TX"
        Text = " Additional Data - Texas"
        With Me.pnlTX
          .Parent = Me
          .Location = l_p
          .Visible = True
        End With

    End Select
  End Sub

	Private Sub frmCoModStateAdditional_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim l_s As String
    Dim l_i As Integer

    Select Case mstrState
      Case "AZ"
        ' The stored strings "0" and "1" become Checked False or True through implicit conversion,
        ' and "0" is the default when nothing has been saved.
        Me.chkAZ_Reimbursable.Checked = AppState.Company.GetSetting("State Additional AZ", "Reimbursable Employer", "0")
        Me.chkAZ_MagMedia.Checked = AppState.Company.GetSetting("State Additional AZ", "Mag Media Filer", "0")
        Me.chkAZ_Branch.Checked = AppState.Company.GetSetting("State Additional AZ", "Branch Numbers", "0")
        Me.chkAZ_JobTraining.Checked = AppState.Company.GetSetting("State Additional AZ", "Job Training Exempt", "0")

      Case "CA"
        l_s = AppState.Company.GetSetting("State Additional CA", "Wage Plan", "S")
        ' Finds the item whose Key equals the stored code; for example a stored "R" selects index
        ' 4. If no key matches, SelectedIndex stays unset and nothing is selected.
        For l_i = 0 To cboCA_WageCode.Items.Count - 1
          If CType(Me.cboCA_WageCode.Items(l_i), cListItem).Key = l_s Then
            Me.cboCA_WageCode.SelectedIndex = l_i
            Exit For
          End If
        Next
        Me.txtCA_Branch.Text = AppState.Company.GetSetting("State Additional CA", "Branch", "000")

      Case "FL"
        Me.chkFL_Electric.Checked = AppState.Company.GetSetting("State Additional FL", "Electric UI Payment", "0")

      Case "IL"
        Me.txtIL_Plant.Text = AppState.Company.GetSetting("State Additional IL", "Plant", "")

      Case "IN"
        ' The Indiana values are read and saved through AppState.Session.Co rather than
        ' AppState.Company, with the same section and key names in both handlers.
        txtIN_County.Text = AppState.Session.Co.GetSetting("State Additional IN", "County", "")
        txtIN_Seasonal.Text = AppState.Session.Co.GetSetting("State Additional IN", "Seasonal", "")
        txtIN_LocationNumber.Text = AppState.Session.Co.GetSetting("State Additional IN", "LocationNumber", "")

      Case "LA"
        Me.chkLA_Electric.Checked = AppState.Company.GetSetting("State Additional LA", "Electric UI Payment", "0")

      Case "NJ"
        Me.txtNJ_Syn.Text = AppState.Company.GetSetting("State Additional NJ", "Syn Code", "000000")

      Case "OH"
        Me.txtOH_Unit.Text = AppState.Company.GetSetting("State Additional OH", "Unit", "000")

			Case "SC"
				' The default is passed as a DateTime, and CDate converts whatever GetSetting
				' returns before it is assigned to the picker.
				Me.dtpSC_Establish.Value = CDate(AppState.Company.GetSetting("State Additional SC", "Establish Date", New DateTime(1753, 1, 1, 0, 0, 0, 0)))
				Me.dtpSC_Accomplish.Value = CDate(AppState.Company.GetSetting("State Additional SC", "Accomplish Date", New DateTime(1753, 1, 1, 0, 0, 0, 0)))

      Case "TX"
        Me.txtTX_CountyCode.Text = AppState.Company.GetSetting("State Additional TX", "County Code", "")
        Me.txtTX_MostEmployees.Text = AppState.Company.GetSetting("State Additional TX", "Most Employees", "")
        Me.txtTX_NAICSCode.Text = AppState.Company.GetSetting("State Additional TX", "NAICS Code", "")

    End Select
	End Sub

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim l_s As String

    Select Case mstrState
      Case "AZ"
        ' Booleans are written as "1" or "0", the form that Load converts back to Checked.
        l_s = If(Me.chkAZ_Reimbursable.Checked, "1", "0")
        AppState.Company.SaveSetting("State Additional AZ", "Reimbursable Employer", l_s)
        l_s = If(Me.chkAZ_MagMedia.Checked, "1", "0")
        AppState.Company.SaveSetting("State Additional AZ", "Mag Media Filer", l_s)
        l_s = If(Me.chkAZ_Branch.Checked, "1", "0")
        AppState.Company.SaveSetting("State Additional AZ", "Branch Numbers", l_s)
        l_s = If(Me.chkAZ_JobTraining.Checked, "1", "0")
        AppState.Company.SaveSetting("State Additional AZ", "Job Training Exempt", l_s)

      Case "CA"
        ' With no wage plan selected, the stored plan is left as it was, while the branch below is
        ' still saved.
        If Me.cboCA_WageCode.SelectedItem IsNot Nothing Then
          AppState.Company.SaveSetting("State Additional CA", "Wage Plan", _
            CType(Me.cboCA_WageCode.SelectedItem, cListItem).Key)
        End If
        AppState.Company.SaveSetting("State Additional CA", "Branch", Me.txtCA_Branch.Text)

      Case "FL"
        l_s = If(Me.chkFL_Electric.Checked, "1", "0")
        AppState.Company.SaveSetting("State Additional FL", "Electric UI Payment", l_s)


      Case "IL"
        AppState.Company.SaveSetting("State Additional IL", "Plant", Me.txtIL_Plant.Text)

      Case "IN"
        AppState.Session.Co.SaveSetting("State Additional IN", "County", txtIN_County.Text)
        AppState.Session.Co.SaveSetting("State Additional IN", "Seasonal", txtIN_Seasonal.Text)
        AppState.Session.Co.SaveSetting("State Additional IN", "LocationNumber", txtIN_LocationNumber.Text)

      Case "LA"
        l_s = If(Me.chkLA_Electric.Checked, "1", "0")
        AppState.Company.SaveSetting("State Additional LA", "Electric UI Payment", l_s)

      Case "NJ"
        AppState.Company.SaveSetting("State Additional NJ", "Syn Code", Me.txtNJ_Syn.Text)

      Case "OH"
        AppState.Company.SaveSetting("State Additional OH", "Unit", Me.txtOH_Unit.Text)

      Case "SC"
        ' The picker values are passed as DateTime, which is the type Load converts the stored
        ' value back from with CDate.
        AppState.Company.SaveSetting("State Additional SC", "Establish Date", Me.dtpSC_Establish.Value)
        AppState.Company.SaveSetting("State Additional SC", "Accomplish Date", Me.dtpSC_Accomplish.Value)

      Case "TX"
        AppState.Company.SaveSetting("State Additional TX", "County Code", Me.txtTX_CountyCode.Text)
        AppState.Company.SaveSetting("State Additional TX", "Most Employees", Me.txtTX_MostEmployees.Text)
        AppState.Company.SaveSetting("State Additional TX", "NAICS Code", Me.txtTX_NAICSCode.Text)

    End Select

    ' The form closes only after every setting for the current state has been saved; other states'
    ' settings are never touched.
    Me.Close()
  End Sub

  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Closes without saving, so edits made on the panel are discarded.
    Me.Close()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Call ShowHelp()
  End Sub

  Private Sub frmCoModStateAdditionals_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled keeps the default help handling from also running, so only the
    ' topic below opens.
    hlpevent.Handled = True
    Call ShowHelp()
  End Sub

  Private Sub ShowHelp()
    ' Both the Help button and the form's help request open this same topic, with the main form as
    ' the owner.
    Call ShowHelpTopic(AppState.MainForm, "CoMod_StateAdditional")
  End Sub

	''' <summary>
	''' Wired only to the Indiana county and seasonal boxes; the location number box is not
	''' included.
	''' </summary>
	Private Sub txtNumbers_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIN_Seasonal.KeyPress, txtIN_County.KeyPress
		' Character code 13 is the Enter key. When the user's setting asks for it, focus moves to
		' the next control and the keypress is suppressed; otherwise Enter is handled normally.
		If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
			SendTab()
			e.Handled = True
		End If
	End Sub

End Class
End Namespace
