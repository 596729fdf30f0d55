' Dialog that lets the user pick more companies to include in a report, where the report is chosen
' by the identifier passed to the constructor. On load it reads active companies from the settings
' store, keeps those where the user's permission for this report is checked and that are not the
' current company, and lists them with check boxes. OK builds an id array with the current company
' first, followed by each checked company, and closes with an OK result. The caller should read
' SelectedCompanyIds only after an OK result, because until then the array holds one unset
' element.
Namespace RenbeTix
Public Class frmRxCN_CoSel
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The identifier is kept for later use: Form_Load uses it to resolve the window title and to
  ''' pick which user permission decides whether a company is listed.
  ''' </summary>
  Public Sub New(ByVal ae_Identifier As Support.cEnum.RpIdentifier)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

    mo_Identifier = ae_Identifier
  End Sub

#Region "  Data Entry Form  "

  '/////////////////////////////////////////////////////////////////////////////////
  '//                                                                             //
  '//                    D A T A   E N T R Y   F O R M                            //
  '//                                                                             //
  '/////////////////////////////////////////////////////////////////////////////////

#Region "  Windows variables  "

  '///////////////////////////////////////////////////////////////////////////////////
  '//                                                                               //
  '//                   W I N D O W S   V A R I A B L E S                           //
  '//                                                                               //
  '///////////////////////////////////////////////////////////////////////////////////

  Private mo_Identifier As Support.cEnum.RpIdentifier
  ''' <summary>
  ''' Index 0 is reserved for the current company and the checked company ids follow it; btnOK_Click
  ''' grows the array.
  ''' </summary>
  Private marli_IdCo(0) As Integer

#End Region

#Region "  Windows methods  "

  '///////////////////////////////////////////////////////////////////////////////////
  '//                                                                               //
  '//                     W I N D O W S   M E T H O D S                             //
  '//                                                                               //
  '///////////////////////////////////////////////////////////////////////////////////

  Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim ls_SQL As String
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Dap As OleDb.OleDbDataAdapter
    Dim lt_Co As System.Data.DataTable
    Dim lr_Co As DataRow
    Dim lo_Perm As Common.cPermissions
    Dim lb_Checked As Boolean
    Dim li_Entity As Integer
    Dim ll_Checked As Boolean

    Cursor.Current = Cursors.WaitCursor

    Me.Text = " " & Reports.ReportPrinterBase.ResolveTitle(mo_Identifier, 0, "")

    ' Shows the current company's name, which is included in the result whether or not anything is
    ' checked.
    Me.txtPrimary.Text = Reports.AppState.Session.CompanyFormats.Name

    'Fill the data table
    Reports.AppState.Session.SettingsStore.Connection.Open()
    ' The connection is opened before the Try, so the Finally closes it whether or not the fill
    ' succeeds.
    Try
      lo_Cmd = New OleDb.OleDbCommand
      lo_Cmd.Connection = Reports.AppState.Session.SettingsStore.Connection
      ' Only rows with Status 1 are read, and ListPosition sets the order in which companies
      ' appear in the list.
      ls_SQL = "SELECT * FROM aCompany " & _
               "WHERE Status = " & CStr(1) & " " & _
               "ORDER BY ListPosition"
      lo_Cmd.CommandText = ls_SQL
      lo_Dap = New OleDb.OleDbDataAdapter
      lo_Dap.SelectCommand = lo_Cmd
      lt_Co = New DataTable
      lo_Dap.Fill(lt_Co)
    Finally
      If lo_Dap IsNot Nothing Then lo_Dap.Dispose()
      If lo_Cmd IsNot Nothing Then lo_Cmd.Dispose()
      Reports.AppState.Session.SettingsStore.Connection.Close()
    End Try

    'Populate the list
    With Me.CompanyList
      .DisplayMember = "Display"
      .Items.Clear()
      For Each lr_Co In lt_Co.Rows
        li_Entity = CType(lr_Co.Item("Id"), Integer)
        ' Permissions are loaded for this company and the current user, then tested against the
        ' permission that belongs to this report.
        lo_Perm = New Common.cPermissions(Reports.AppState.Session.SettingsStore.Connection, li_Entity, Reports.AppState.User.Id)
        lb_Checked = lo_Perm.Checked(Reports.ReportBase.GetUserPermission(mo_Identifier))
        ' The current company is left out of the list because btnOK_Click always puts it at index
        ' 0, so listing it could add it twice.
        ll_Checked = lb_Checked And (li_Entity <> Reports.AppState.Company.Id)
        If ll_Checked Then
          ' The company id is stored in the item so btnOK_Click can read it back from checked
          ' entries.
          .Items.Add(New cListItem(CType(lr_Co.Item("Name"), String), CType(lr_Co.Item("FileSpec"), String), li_Entity))
        End If
      Next
    End With

    Cursor.Current = Cursors.Default
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

    ' The selection array is not touched, so it keeps whatever it held before.
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()

  End Sub

  ''' <summary>
  ''' Checks every listed company; it never clears a check.
  ''' </summary>
  Private Sub SelectAllLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllLink.Click
    Dim i As Integer

    With Me.CompanyList
      For i = 0 To (.Items.Count - 1)
        .SetItemChecked(i, True)
      Next i
    End With

  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim lr_Item As cListItem
    Dim i As Integer
    Dim j As Integer

    j = 0
    ' For example, if the current company is 4 and the checked items carry ids 7 and 9, the result
    ' is {4, 7, 9}.
    marli_IdCo(0) = Reports.AppState.Company.Id

    With Me.CompanyList
      For i = 0 To (.Items.Count - 1)
        If .GetItemChecked(i) Then
          j = j + 1
          ' Each checked item grows the array by one, and Preserve keeps the ids already written.
          ReDim Preserve marli_IdCo(j)
          lr_Item = CType(.Items(i), cListItem)
          marli_IdCo(j) = lr_Item.Id
        End If
      Next i
    End With

    ' Setting DialogResult to OK makes the caller's ShowDialog return OK, which tells it the array
    ' is ready to read.
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()

  End Sub

#End Region

#Region "  Properties  "

  '///////////////////////////////////////////////////////////////////////////////////
  '//                                                                               //
  '//                           P R O P E R T I E S                                 //
  '//                                                                               //
  '///////////////////////////////////////////////////////////////////////////////////

  Public ReadOnly Property SelectedCompanyIds() As Integer()
    Get
      ' The field itself is returned, so changes the caller makes to the array also change the
      ' form's copy.
      Return marli_IdCo
    End Get
  End Property

#End Region

#Region "  Button events  "

  '///////////////////////////////////////////////////////////////////////////////////
  '//                                                                               //
  '//                       B U T T O N   E V E N T S                               //
  '//                                                                               //
  '///////////////////////////////////////////////////////////////////////////////////

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

    ' Opens the same help topic that F1 opens through Form_HelpRequested.
    ShowFormHelp()

  End Sub

#End Region

#Region "  Other events  "

  '///////////////////////////////////////////////////////////////////////////////////
  '//                                                                               //
  '//                          O T H E R   E V E N T S                              //
  '//                                                                               //
  '///////////////////////////////////////////////////////////////////////////////////

  Private Sub Form_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

    ' Marking the event handled stops the default help handling, so only this topic is shown.
    hlpevent.Handled = True
    ShowFormHelp()

  End Sub

  Private Sub ShowFormHelp()

    ' The topic opens with the main application form as its owner, not this dialog.
    Support.cGen.ShowHelpTopic(CType(Reports.AppState.MainForm, System.Windows.Forms.Form), "RpCON_CoSel")

  End Sub

#End Region

#End Region

End Class
End Namespace
