Imports Reports

Namespace RenbeTix

''' <summary>
''' Form listing archived (inactive) companies so one can be reopened. Other code reaches it through
''' DefInstance.
''' </summary>
Public Class frmCoSelArchive

	''' <summary>
	''' Shared default instance returned by DefInstance. It is replaced once the form is disposed.
	''' </summary>
	Private Shared m_InstancePtr As frmCoSelArchive
	Private Shared m_InitializingDefInstance As Boolean

	Public Sub New()
		MyBase.New()

		If m_InstancePtr Is Nothing Then
			' While DefInstance is building the form, the new object becomes the default instance.
			' Otherwise only the start-up form claims it.
			If m_InitializingDefInstance Then
				m_InstancePtr = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_InstancePtr = Me
					End If
				Catch
				End Try
			End If
		End If

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

		MdiParent = _
		 AppState.MainForm	' Set parent form. This is very important, because when parent form closes so will this form

	End Sub

	Public Shared Property DefInstance() As frmCoSelArchive
		Get
			' A closed form is disposed, so DefInstance builds a fresh form instead of returning
			' the dead one.
			If m_InstancePtr Is Nothing OrElse m_InstancePtr.IsDisposed Then
				m_InitializingDefInstance = True
				m_InstancePtr = New frmCoSelArchive()
				m_InitializingDefInstance = False
			End If
			Return m_InstancePtr
		End Get
		Set(ByVal Value As frmCoSelArchive)
			m_InstancePtr = Value
		End Set
	End Property

#Region " Form Handlers "

	''' <summary>
	''' The list is rebuilt every time the form becomes visible, so it reflects companies archived
	''' or restored while it was hidden.
	''' </summary>
	Private Sub Form_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged

		If Me.Visible = True Then
			PopulateList()
		End If

	End Sub

	Private Sub frmSelArchive_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

		' The red item count is shown only in tech support mode.
		lblCount.Visible = AppState.Program.TechSupport

	End Sub

	Private Sub Form_Closing(ByVal EventSender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
	 Handles MyBase.Closing

		' Every close pops exactly one entry, including a close through Cancel or Escape, so this
		' must stay paired with a push for this form.
		AppState.FormStack.Pop()

	End Sub

#End Region

	Private Sub PopulateList()

		'===================================================================================================
		' Populates the "Company List" box from a database query  selecting all records from the aCompany
		' table where Status = cStatus.Archive
		'===================================================================================================

		Dim CmdObj As OleDb.OleDbCommand
		Dim DrRes As OleDb.OleDbDataReader
		Dim Index As Integer

		' Open Connection
		AppState.Program.Connection.Open()
		Try

			' Setup Command Object
			CmdObj = New OleDb.OleDbCommand()
			CmdObj.Connection = AppState.Program.Connection
			' Only archived companies (Status 3, as Company Setup saves them and N09U and Find read them)
			' are listed, in name order.
			CmdObj.CommandText = "SELECT * FROM aCompany WHERE Status = " & Support.cEnum.Status.Archive & " ORDER BY Name"

			' Execute
			DrRes = CmdObj.ExecuteReader()

			' Populate Company List box
			With lst
				.DisplayMember = "Display"	' Define name of public property to list
				.ValueMember = "Key"		' Define name of public property to access
				.Items.Clear()
			End With
			Do While DrRes.Read
				lst.Items.Add( _
					New cListItem(CStr(DrRes("Name")), CStr(DrRes("FileSpec")), CInt(DrRes("Id"))))
			Loop

		Finally
			' The reader has to be closed before the shared connection is closed below.
			If Not DrRes Is Nothing Then DrRes.Close()

			' Close
			AppState.Program.Connection.Close()
		End Try

		' If some where found, select currently open co
		If lst.Items.Count > 0 Then
			For Index = 0 To lst.Items.Count - 1
				' Preselects the company that is currently open if it appears in the archived
				' list.
				If CType(lst.Items.Item(Index), cListItem).Key = AppState.Company.Database Then
					lst.SelectedIndex = Index
					Exit For
				End If
			Next

			' If currently open not found thus in archive, select first one instead
			If lst.SelectedIndex = -1 Then lst.SelectedIndex = 0

			' Open is enabled only when there is something to open.
			btnOpen.Enabled = True

		Else
			btnOpen.Enabled = False 'disable open button as nothing to open

		End If

		lblCount.Text = CStr(lst.Items.Count)

	End Sub

	Private Sub btnOpen_Click(ByVal EventSender As Object, ByVal EventArgs As EventArgs) _
	 Handles btnOpen.Click

		Dim Result As Support.cEnum.OpenCoResults
		Dim Selected As cListItem

		' Guards against clicking with an empty list, where SelectedItem would be Nothing.
		If lst.Items.Count > 0 Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			Selected = CType(lst.SelectedItem, cListItem)
			Result = clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.CoArchiveChange, 0, Selected.Key)

			' Success and Demoing both go on to the company form; any other result leaves this
			' form open.
			If Result = Support.cEnum.OpenCoResults.Success Or _
			 Result = Support.cEnum.OpenCoResults.Demoing Then

				clsPMain.Init()
				AppState.FormStack.Push(Me)	' Needed incase faults on open
				frmCoMod.DefInstance.Show()
			End If
		End If

		' The cursor is reset even when nothing was opened.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

	End Sub

	Private Sub btnCancel_Click(ByVal EventSender As Object, ByVal EventArgs As EventArgs) _
	 Handles btnCancel.Click

		Me.Close()

	End Sub

	Private Sub btnHelp_Click(ByVal EventSender As Object, ByVal EventArgs As EventArgs) _
	 Handles btnHelp.Click

		ShowHelp()

	End Sub

	Private Sub frmSelArchive_HelpRequested(ByVal EventSender As Object, _
	 ByVal EventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

		' Marking the event handled keeps it from reaching the parent form, so the help topic is
		' shown once.
		EventArgs.Handled = True
		ShowHelp()

	End Sub

#Region " Utility "

	Private Sub ShowHelp()

		Support.cGen.ShowHelpTopic(AppState.MainForm, "CoArchive")

	End Sub

#End Region

End Class

End Namespace
