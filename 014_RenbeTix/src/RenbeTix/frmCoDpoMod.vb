' Drives a dialog that edits one deposit type (a tax deposit or a deduction payment) held in a
' Reports.DpoRecord passed in by the caller. The constructor calls Display, which fills every tab
' from the record and from lookup queries on the company connection. Change handlers set
' m_DataModified and keep dependent controls enabled or disabled. Save copies the controls back
' onto the same record, checks the title and direct-deposit fields, and calls the record's own
' Save. Line items live in the record's LineAL, are keyed by their Index and are edited through
' child dialogs, while their on-screen order becomes ListPosition.
#Region " Imports "
Imports System.Windows.Forms
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Check
#End Region
Namespace RenbeTix
''' <summary>
''' Form whose controls mirror the fields of m_TmpDpo; the caller reads Id after the dialog closes
''' with OK.
''' </summary>
Public Class frmCoDpoMod
  ''' <summary>  Data has been modified (or edited) if true. </summary>
  Private m_DataModified As Boolean
  ''' <summary>  cObj currently being modified. </summary>
  Private m_TmpDpo As Reports.DpoRecord
  ''' <summary>  Id of the deposit type. </summary>
  Private m_Id As Integer
  ''' <summary>  Primary key for the selected line item. </summary>
  Private m_LineIndexSelected As Integer
  ''' <summary>  Highest line index. </summary>
  Private m_LineIndexMax As Integer
  ''' <summary>
  ''' Marks the field that failed validation; the TextChanged handler on the title, account and bank
  ''' routing controls clears the mark.
  ''' </summary>
  Private WithEvents erp As System.Windows.Forms.ErrorProvider = New ErrorProvider

  ''' <summary>
  ''' Display reads m_TmpDpo and the designer controls, so it must run after both
  ''' InitializeComponent and the assignment of m_TmpDpo.
  ''' </summary>
  Friend Sub New(ByVal TmpDpo As Reports.DpoRecord)
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
    m_TmpDpo = TmpDpo
    Display()
  End Sub
#Region " Methods and Properties "
  ''' <summary>  Displays a user form to add/modify a deposit type. </summary>
  Public Sub Display()
    ' The tech support group sits right of the help button, so the form is widened to show it or
    ' narrowed to hide it, with a 25 pixel margin either way.
    If Reports.AppState.Session2.SettingsStore.TechSupport Then
      Me.Width = Me.grpTechSupport.Left + Me.grpTechSupport.Width + 25
      Me.grpTechSupport.Visible = True
    Else
      Me.Width = Me.btnHelp.Left + Me.btnHelp.Width + 25
      Me.grpTechSupport.Visible = False
    End If

    ' An Id of 0 marks a record that is not yet saved, so the caption reads Add; TaxDed picks tax
    ' wording or deduction wording.
    If m_TmpDpo.Id = 0 Then
      If m_TmpDpo.TaxDed = Support.cEnum.TaxDeductionKind.TAX Then
        Me.Text = " Add a New Tax Deposit Type"
      Else
        Me.Text = " Add a New Deduction Payment Type"
      End If
    Else
      If m_TmpDpo.TaxDed = Support.cEnum.TaxDeductionKind.TAX Then
        Me.Text = " Modify a Tax Deposit Type"
      Else
        Me.Text = " Modify a Deduction Payment Type"
      End If
    End If

    ' Without the electronic banking feature the direct deposit tab is taken off the tab control
    ' entirely, not just hidden.
    If Not (Reports.AppState.Program.Feature(Support.cEnum.ProgramFeature.ElectronicBanking)) Then
      Me.tbs.Controls.Remove(Me.tabDD)
    End If
    Me.tbs.SelectedIndex = 0

    ' Populate controls that are always visible.
    Me.txtTitle.Text = Me.m_TmpDpo.Title
    ' The title is locked for records that are not MODIFIABLE unless the program is in tech
    ' support mode, and focus then moves to the pay-from combo. This flag comes from
    ' AppState.Program, while the tech support group above uses SettingsStore.
    If Not (m_TmpDpo.RecordType = Support.cEnum.RecordType.MODIFIABLE) And Not (Reports.AppState.Program.TechSupport) Then
      Me.txtTitle.ReadOnly = True
      Me.txtTitle.BackColor = System.Drawing.SystemColors.Control
      Me.txtTitle.TabStop = False
      Me.cboPayFrom.Focus()
    Else
      Me.txtTitle.ReadOnly = False
      Me.txtTitle.BackColor = System.Drawing.SystemColors.Window
      Me.txtTitle.TabStop = True
      Me.txtTitle.Focus()
    End If

    Dim Acn As Data.OleDb.OleDbCommand
    Dim Acr As Data.OleDb.OleDbDataReader
    Dim lidx As Integer
    Dim Acv As String

    ' CkAct combo.
    Acn = New Data.OleDb.OleDbCommand
    Acn.Connection = Reports.AppState.Company.Connection
    ' Lists only active, modifiable check accounts. Each item carries the account Id and its
    ' IdCkStyle, which cboPayFrom_SelectedIndexChanged reads later.
    Acn.CommandText = "SELECT Id, IdCkStyle, Title " & _
                      "FROM aCkAct " & _
                      "WHERE Status = " & CStr(Support.cEnum.Status.ACTIVE) & " AND " & _
                            "RecordType = " & CStr(Support.cEnum.RecordType.MODIFIABLE)
    Acr = Acn.ExecuteReader
    Do While Acr.Read
      Me.cboPayFrom.Items.Add(New cListItem(CStr(Acr("Title")), True, CInt(Acr("Id")), CInt(Acr("IdCkStyle"))))
    Loop
    Acr.Close()
    Me.cboPayFrom.DisplayMember = "Display"
    If (Me.cboPayFrom.Items.Count > 0) Then
      ' An IdCkAct of 0 selects the first account. A nonzero IdCkAct with no matching item leaves
      ' nothing selected, and Save then keeps the stored IdCkAct.
      If Me.m_TmpDpo.IdCkAct = 0 Then
        Me.cboPayFrom.SelectedIndex = 0
      Else
        For lidx = 0 To Me.cboPayFrom.Items.Count - 1
          If CType(Me.cboPayFrom.Items.Item(lidx), cListItem).Id = Me.m_TmpDpo.IdCkAct Then
            Me.cboPayFrom.SelectedIndex = lidx
            Exit For
          End If
        Next lidx
      End If
    End If

    ' Address.
    Me.txtPayee.Text = Me.m_TmpDpo.Payee_Clean
    Me.txtAddress1.Text = Me.m_TmpDpo.Address.Street1
    Me.txtAddress2.Text = Me.m_TmpDpo.Address.Street2
    Me.txtCity.Text = Me.m_TmpDpo.Address.City
    Me.usrState.Text = Me.m_TmpDpo.Address.State
    Me.txtPostalCode.Text = Me.m_TmpDpo.Address.PostalCode

    ' State UI combo box.
    Acn.CommandText = "SELECT Id, Abbreviation FROM aCoState"
    Acr = Acn.ExecuteReader
    Me.cboUI.Items.Clear()
    Do While Acr.Read
      Acv = CStr(Acr("Abbreviation"))
      Me.cboUI.Items.Add(Acv)
      Me.cboWH.Items.Add(Acv)
    Loop
    Acr.Close()

    ' Options for check's memo field.
    Select Case m_TmpDpo.CheckMemoOption
      Case 0 : Me.optNone.Checked = True
      Case 1 : Me.optPrintText.Checked = True
      Case 2 : Me.optEIN.Checked = True
      Case 3 : Me.optStateUI.Checked = True
      Case 4 : Me.optStateWH.Checked = True
    End Select

    ' Options for stub message block.
    Select Case m_TmpDpo.MsgOption
      Case 0 : Me.rdoMsgBlank.Checked = True
      Case 1 : Me.rdoMsgText.Checked = True
      Case 2 : Me.rdoMsgFile.Checked = True
    End Select
    Me.txtMsgFile.Text = m_TmpDpo.MsgFile

    ' Direct Deposit - Transaction type combo.
    Me.cboTransactionCode.DisplayMember = "Display"
    ' The six transaction codes are fixed entries; each item's Id is the enum's integer, so the
    ' record's code can be matched by number further down.
    Me.cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.ACP_ACH_CHECKING), CInt(Support.cEnum.DDTransactionCode.ACP_ACH_CHECKING)))
    Me.cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.ACP_ACH_SAVINGS), CInt(Support.cEnum.DDTransactionCode.ACP_ACH_SAVINGS)))
    Me.cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.ACP_ACH_GL), CInt(Support.cEnum.DDTransactionCode.ACP_ACH_GL)))
    Me.cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.PRE_ACH_CHECKING), CInt(Support.cEnum.DDTransactionCode.PRE_ACH_CHECKING)))
    Me.cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.PRE_ACH_SAVINGS), CInt(Support.cEnum.DDTransactionCode.PRE_ACH_SAVINGS)))
    Me.cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.PRE_ACH_GL), CInt(Support.cEnum.DDTransactionCode.PRE_ACH_GL)))

    ' Direct Deposit - Bank ACH combo.
    Acn = New Data.OleDb.OleDbCommand
    Acn.Connection = Reports.AppState.Company.Connection
    ' Offers every distinct routing number already used by any deposit type as a suggestion,
    ' skipping blank ones, and then the record's own value is put into the combo text.
    Acn.CommandText = "SELECT DISTINCT DDBankACH FROM aCoDpo ORDER BY DDBankACH"
    Acr = Acn.ExecuteReader
    Do While Acr.Read
      If CStr(Acr("DDBankACH")).Trim.Length > 0 Then
        Me.cboBankACH.Items.Add(CStr(Acr("DDBankACH")))
      End If
    Loop
    Acr.Close()

    ' Direct Deposit - other controls.
    Me.chkInclude.Checked = Me.m_TmpDpo.DDIsActive
    Me.cboBankACH.Text = Me.m_TmpDpo.DDBankACH
    Me.txtAccount.Text = Me.m_TmpDpo.DDAccount
    ' Selects the combo item whose Id equals the record's transaction code; if none matches,
    ' nothing is selected.
    For lidx = 0 To Me.cboTransactionCode.Items.Count - 1
      If CType(Me.cboTransactionCode.Items.Item(lidx), cListItem).Id = CInt(Me.m_TmpDpo.DDTransactionCode) Then
        Me.cboTransactionCode.SelectedIndex = lidx
        Exit For
      End If
    Next lidx
    Me.txtIdNumber.Text = Me.m_TmpDpo.DDIdNumber
    Me.chkAddenda.Checked = Me.m_TmpDpo.DDUseAddenda
    Me.txtAddenda.Text = Me.m_TmpDpo.DDRelatedInfo

    ' Set values to the Tech Support items.
    Me.txtId.Text = CStr(Me.m_TmpDpo.Id)
    Me.txtStatus.Text = CStr(Me.m_TmpDpo.Status)
    Me.txtRec.Text = CStr(Me.m_TmpDpo.RecordType)
    Me.txtAnchor.Text = CStr(Me.m_TmpDpo.Anchor)
    Me.txtTaxDed.Text = CStr(Me.m_TmpDpo.TaxDed)
    Me.txtMode.Text = CStr(Me.m_TmpDpo.ProgramMode)
    Me.txtTaxState.Text = Me.m_TmpDpo.TaxState

    DisplayLineItems()
  End Sub
  ''' <summary>
  ''' Rebuilds the list from LineAL, showing each line's Title with its Index in a second column
  ''' that the other handlers use as the key. It also recomputes m_LineIndexMax and enables Modify
  ''' and Delete only when lines exist.
  ''' </summary>
  Private Sub DisplayLineItems()
    Dim Itm As System.Windows.Forms.ListViewItem
    Dim oLnTmp As Reports.DpoLineRecord

    Me.lsv.Items.Clear()
    m_LineIndexMax = 0
    For Each oLnTmp In Me.m_TmpDpo.LineAL
      ' m_LineIndexSelected only goes from 0 to 1 here. For example, with lines whose Index values
      ' are 1, 3 and 4, the line with Index 1 is selected and m_LineIndexMax ends at 4.
      If m_LineIndexSelected = 0 Then
        m_LineIndexSelected = 1
      End If
      Itm = New Windows.Forms.ListViewItem
      Itm.SubItems(0).Text = oLnTmp.Title
      Itm.SubItems.Add(CStr(oLnTmp.Index))
      If oLnTmp.Index > m_LineIndexMax Then
        m_LineIndexMax = oLnTmp.Index
      End If
      Me.lsv.Items.Add(Itm).Selected = (oLnTmp.Index = m_LineIndexSelected)
    Next
    If Me.lsv.Items.Count > 0 Then
      Me.btnMod.Enabled = True
      Me.btnDel.Enabled = True
    Else
      Me.btnMod.Enabled = False
      Me.btnDel.Enabled = False
    End If
  End Sub
  ''' <summary>
  ''' m_Id is copied only after a successful save, so the Id property reflects whatever
  ''' m_TmpDpo.Save leaves on the record.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    If Me.Save Then
      Me.m_Id = m_TmpDpo.Id
      Me.DialogResult = DialogResult.OK
    End If
  End Sub
  ''' <summary>  Saves all pending changes within the form. </summary>
  ''' <remark>  We assume this routine is in a Try-Catch Block; therefore, no additional error handling is required. </remark>
  Public Function Save() As Boolean
    Dim lIdx As Integer
    Dim oLnTmp As Reports.DpoLineRecord
    Dim Itm As System.Windows.Forms.ListViewItem
    Dim wTitle As String

    ' Verify all required entities are non-zero.
    wTitle = Me.txtTitle.Text
    If wTitle = "" Then
      Me.erp.SetError(Me.txtTitle, "Deposit Type Title")
      MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Me.txtTitle.Focus()
      Return False
    End If

    ' Populate controls that are always visible.
    Me.m_TmpDpo.Title = wTitle
    If Me.cboPayFrom.SelectedItem IsNot Nothing Then
      Me.m_TmpDpo.IdCkAct = CType(Me.cboPayFrom.SelectedItem, cListItem).Id
    End If

    ' Populate address group.
    Me.m_TmpDpo.Payee = Me.txtPayee.Text
    Me.m_TmpDpo.Address.Street1 = Me.txtAddress1.Text
    Me.m_TmpDpo.Address.Street2 = Me.txtAddress2.Text
    Me.m_TmpDpo.Address.City = Me.txtCity.Text
    Me.m_TmpDpo.Address.State = Me.usrState.Text
    Me.m_TmpDpo.Address.PostalCode = Me.txtPostalCode.Text

    ' CType from String to an enum parses the numeric text written by Display. Non-numeric text
    ' raises InvalidCastException, which the remark above leaves to the caller.
    Me.m_TmpDpo.Status = CType(Me.txtStatus.Text, Status)
    Me.m_TmpDpo.RecordType = CType(Me.txtRec.Text, RecordType)
    Me.m_TmpDpo.Anchor = CType(Me.txtAnchor.Text, DpoAnchor)
    Me.m_TmpDpo.TaxDed = CType(Me.txtTaxDed.Text, TaxDeductionKind)
    Me.m_TmpDpo.ProgramMode = CType(Me.txtMode.Text, ProgramMode)
    Me.m_TmpDpo.TaxState = Me.txtTaxState.Text

    ' Take the list positions as displayed and write them to the object array.
    For Each Itm In Me.lsv.Items
      lIdx = CInt(Itm.SubItems(1).Text)
      For Each oLnTmp In Me.m_TmpDpo.LineAL
        If oLnTmp.Index = lIdx Then
          oLnTmp.ListPosition = Itm.Index
          Exit For
        End If
      Next
    Next

    ' Populate Cehck Memo Option group.
    If Me.optNone.Checked Then
      Me.m_TmpDpo.CheckMemoOption = 0
    ElseIf Me.optPrintText.Checked Then
      Me.m_TmpDpo.CheckMemoOption = 1
    ElseIf Me.optEIN.Checked Then
      Me.m_TmpDpo.CheckMemoOption = 2
    ElseIf Me.optStateUI.Checked Then
      Me.m_TmpDpo.CheckMemoOption = 3
    ElseIf Me.optStateWH.Checked Then
      Me.m_TmpDpo.CheckMemoOption = 4
    End If
    Me.m_TmpDpo.CheckMemo = Me.txtMemo.Text
    Me.m_TmpDpo.CheckMemoUI = Me.cboUI.Text
    Me.m_TmpDpo.CheckMemoWH = Me.cboWH.Text

    If Me.rdoMsgBlank.Checked Then
      Me.m_TmpDpo.MsgOption = 0
    ElseIf Me.rdoMsgText.Checked Then
      Me.m_TmpDpo.MsgOption = 1
    ElseIf Me.rdoMsgFile.Checked Then
      Me.m_TmpDpo.MsgOption = 2
    End If
    Me.m_TmpDpo.MsgFile = Me.txtMsgFile.Text

    ' Verify we have a routing number and account if we are paying by direct deposit.
    If Me.chkInclude.Checked And cboBankACH.Text.Trim = "" Then
      Me.erp.SetError(Me.cboBankACH, "Blank Routing Number")
      MessageBox.Show("If you elect to include this item in direct deposit then the bank routing number cannot be blank.", "Blank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Me.tbs.SelectedIndex = 3
      Me.cboBankACH.Focus()
      Return False
    ElseIf Me.chkInclude.Checked And Me.txtAccount.Text.Trim = "" Then
      Me.erp.SetError(Me.txtAccount, "Blank Account Number")
      MessageBox.Show("If you elect to include this item in direct deposit then the account number cannot be blank.", "Blank Account Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Me.tbs.SelectedIndex = 3
      Me.txtAccount.Focus()
      Return False
    End If

    ' Populate DD tab.
    Me.m_TmpDpo.DDIsActive = Me.chkInclude.Checked
    Me.m_TmpDpo.DDBankACH = Me.cboBankACH.Text
    Me.m_TmpDpo.DDAccount = Me.txtAccount.Text
    Me.m_TmpDpo.DDTransactionCode = CType(CType(Me.cboTransactionCode.SelectedItem, cListItem).Id, DDTransactionCode)
    Me.m_TmpDpo.DDIdNumber = Me.txtIdNumber.Text
    Me.m_TmpDpo.DDUseAddenda = Me.chkAddenda.Checked
    Me.m_TmpDpo.DDRelatedInfo = Me.txtAddenda.Text

    ' Save data to the database.
    Me.m_TmpDpo.Save()
    m_DataModified = False
    Save = True
  End Function
  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' We do not need to unmodify this record.  It was never modified.  m_TmpDpo was a copy.
    Me.DialogResult = DialogResult.Cancel
  End Sub
  Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
    Dim frmAdv As frmCoDpoModAdv

    ' The title is copied first so the advanced dialog works on the record with the current title;
    ' OK there only marks the data modified.
    Me.m_TmpDpo.Title = Me.txtTitle.Text
    frmAdv = New frmCoDpoModAdv(Me.m_TmpDpo)
    If frmAdv.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
      m_DataModified = True
    End If
  End Sub
  Private Sub cControlChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles usrState.TextChanged, _
                        txtPayee.TextChanged, txtAddress1.TextChanged, txtAddress2.TextChanged, txtCity.TextChanged, txtPostalCode.TextChanged, _
                        txtMemo.TextChanged, txtMsgFile.TextChanged, txtIdNumber.TextChanged, _
                        cboTransactionCode.SelectedIndexChanged, txtAddenda.TextChanged
    m_DataModified = True
  End Sub
  ''' <summary>
  ''' These three controls can carry an error mark from Save or validation, so any edit clears the
  ''' mark as well as setting the modified flag.
  ''' </summary>
  Private Sub cControlChangedClearError(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, txtAccount.TextChanged, cboBankACH.TextChanged
    m_DataModified = True
    Me.erp.SetError(CType(sender, System.Windows.Forms.Control), "")
  End Sub
  ''' <summary>
  ''' Every direct deposit control follows the include box. The addenda text also needs chkAddenda,
  ''' which is why both handlers compute the same And.
  ''' </summary>
  Private Sub chkInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInclude.CheckedChanged
    m_DataModified = True
    Me.lblBankACH.Enabled = Me.chkInclude.Checked
    Me.cboBankACH.Enabled = Me.chkInclude.Checked
    Me.lblAccount.Enabled = Me.chkInclude.Checked
    Me.txtAccount.Enabled = Me.chkInclude.Checked
    Me.lblTransactionCode.Enabled = Me.chkInclude.Checked
    Me.cboTransactionCode.Enabled = Me.chkInclude.Checked
    Me.lblIdNumber.Enabled = Me.chkInclude.Checked
    Me.txtIdNumber.Enabled = Me.chkInclude.Checked
    Me.chkAddenda.Enabled = Me.chkInclude.Checked
    Me.lblAddenda.Enabled = Me.chkInclude.Checked And Me.chkAddenda.Checked
    Me.txtAddenda.Enabled = Me.chkInclude.Checked And Me.chkAddenda.Checked
  End Sub
  Private Sub chkAddenda_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAddenda.CheckedChanged
    Me.lblAddenda.Enabled = Me.chkInclude.Checked And Me.chkAddenda.Checked
    Me.txtAddenda.Enabled = Me.chkInclude.Checked And Me.chkAddenda.Checked
  End Sub
  Private Sub ControlKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, _
                        cboPayFrom.KeyPress, txtPayee.KeyPress, txtAddress1.KeyPress, txtAddress2.KeyPress, txtCity.KeyPress, usrState.KeyPress, _
                        txtPostalCode.KeyPress, optNone.KeyPress, optPrintText.KeyPress, optEIN.KeyPress, optStateUI.KeyPress, optStateWH.KeyPress, _
                        rdoMsgBlank.KeyPress, rdoMsgText.KeyPress, rdoMsgFile.KeyPress, txtMsgFile.KeyPress, _
                        chkInclude.KeyPress, cboBankACH.KeyPress, txtAccount.KeyPress, txtIdNumber.KeyPress, _
                        cboTransactionCode.KeyPress, chkAddenda.KeyPress, txtAddenda.KeyPress

    ' Character 13 is Enter. With the user's tab-on-enter setting on, it moves to the next control
    ' and is swallowed so it is not also handled as Enter.
    If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
      Support.cGen.SendTab()
      e.Handled = True
    End If
  End Sub
  ''' <summary>
  ''' Selecting all the text on focus lets typing replace the existing value.
  ''' </summary>
  Private Sub cSelectAllTxt(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.GotFocus, _
                      txtPayee.GotFocus, txtAddress1.GotFocus, txtAddress2.GotFocus, txtCity.GotFocus, txtPostalCode.GotFocus
    CType(sender, System.Windows.Forms.TextBox).SelectAll()
  End Sub
  ''' <summary>
  ''' A new line gets Index m_LineIndexMax + 1 only when the child dialog returns OK. For example,
  ''' existing Index values 1 and 3 give the new line Index 4, so keys stay unique within the form.
  ''' </summary>
  Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
    Dim oLiTmp As Reports.DpoLineRecord
    Dim frmLineMod As frmCoDpoLineMod

    oLiTmp = New Reports.DpoLineRecord
    frmLineMod = New frmCoDpoLineMod(m_TmpDpo.Title, oLiTmp)
    frmLineMod.ShowDialog()
    If frmLineMod.DialogResult = DialogResult.OK Then
      m_LineIndexMax += 1
      oLiTmp.Index = m_LineIndexMax
      Me.m_TmpDpo.LineAL.Add(oLiTmp)
      DisplayLineItems()
    End If
  End Sub
  ''' <summary>
  ''' Also runs on double-click. The selected row's second column holds the line's Index, which is
  ''' used to find the matching object in LineAL.
  ''' </summary>
  Private Sub btnMod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMod.Click, lsv.DoubleClick
    Dim oLiTmp As Reports.DpoLineRecord = Nothing
    Dim frmLineMod As frmCoDpoLineMod
    Dim iIndex As Integer

    ' Extract the currently selected data.
    If lsv.SelectedItems.Count = 0 Then Return
    iIndex = CInt(lsv.SelectedItems.Item(0).SubItems(1).Text)
    For Each oLiTmp In Me.m_TmpDpo.LineAL
      If oLiTmp.Index = iIndex Then Exit For
    Next

    ' Open the Modify form.
    frmLineMod = New frmCoDpoLineMod(m_TmpDpo.Title, oLiTmp)
    frmLineMod.ShowDialog()
    If frmLineMod.DialogResult = DialogResult.OK Then
      DisplayLineItems()
    End If
  End Sub
  ''' <summary>
  ''' Lines that are not MODIFIABLE need an explicit Yes, with No as the default button. The line is
  ''' removed from LineAL and the list redrawn only if its own Delete returns True.
  ''' </summary>
  Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
    Dim oLiTmp As Reports.DpoLineRecord = Nothing
    Dim iIndex As Integer
    Dim sMsg As String

    If lsv.SelectedItems.Count = 0 Then Return
    iIndex = CInt(lsv.SelectedItems.Item(0).SubItems(1).Text)
    For Each oLiTmp In Me.m_TmpDpo.LineAL
      If oLiTmp.Index = iIndex Then Exit For
    Next

    If oLiTmp.RecordType <> Support.cEnum.RecordType.MODIFIABLE Then
      sMsg = "This item will be difficult or impossible to replace if it is deleted.  THIS IS A BAD IDEA!  Do you still want to delete this item?"
      If MessageBox.Show(sMsg, "Delete Deposit Type Line Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
        Exit Sub
      End If
    End If
    If oLiTmp.Delete() Then
      Me.m_TmpDpo.LineAL.Remove(oLiTmp)
      DisplayLineItems()
    Else
      sMsg = "Sorry, but this item cannot be deleted because it is used as the deposit type by at least one tax or deduction."
      MessageBox.Show(sMsg, "Delete Deposit Type Line Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End If
  End Sub
  ''' <summary>
  ''' With the user's auto-capitals setting on, the text is replaced by ProperNoun's version of
  ''' itself when the field is validated.
  ''' </summary>
  Private Sub cTxtCapsValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtPayee.Validating, txtAddress1.Validating, txtAddress2.Validating, txtCity.Validating
    If Reports.AppState.User.Setting_AutoCapitals Then
      CType(sender, Windows.Forms.TextBox).Text = Support.cGen.ProperNoun(CType(sender, Windows.Forms.TextBox).Text)
    End If
  End Sub
  ''' <summary>
  ''' Invalid input refocuses the box but does not cancel validation, and the text is left as typed;
  ''' valid input is replaced by its formatted form.
  ''' </summary>
  Private Sub txtPostalCode_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating
    Dim sization As String
    sization = Support.cGen.FormatString(Me.txtPostalCode.Text, Support.cEnum.ValidateDataType.PostalCode, False)
    If Not (Support.cGen.IsValid(sization, Support.cEnum.ValidateDataType.PostalCode, True)) Then
      Me.txtPostalCode.Focus()
    Else
      Me.txtPostalCode.Text = sization
    End If
  End Sub
  ''' <summary>
  ''' Runs for the radio being unchecked as well as the one being checked. The memo text and the UI
  ''' or WH state are reloaded from the record when their option is chosen and cleared otherwise, so
  ''' Save stores only the chosen option's value.
  ''' </summary>
  Private Sub ckMemoOption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged, optPrintText.CheckedChanged, optEIN.CheckedChanged, optStateUI.CheckedChanged, optStateWH.CheckedChanged
    Me.txtMemo.Enabled = Me.optPrintText.Checked
    Me.cboUI.Enabled = Me.optStateUI.Checked
    Me.cboWH.Enabled = Me.optStateWH.Checked

    If Me.optPrintText.Checked Then
      Me.txtMemo.Text = m_TmpDpo.CheckMemo
    Else
      Me.txtMemo.Text = ""
    End If

    If Me.optStateUI.Checked Then
      Me.cboUI.Text = m_TmpDpo.CheckMemoUI
      ' If the stored state is not in the list, the first state is selected instead.
      If Me.cboUI.SelectedIndex = -1 And Me.cboUI.Items.Count > 0 Then
        Me.cboUI.SelectedIndex = 0
      End If
    Else
      Me.cboUI.SelectedIndex = -1
    End If

    If Me.optStateWH.Checked Then
      Me.cboWH.Text = m_TmpDpo.CheckMemoWH
      If Me.cboWH.SelectedIndex = -1 And Me.cboWH.Items.Count > 0 Then
        Me.cboWH.SelectedIndex = 0
      End If
    Else
      Me.cboWH.SelectedIndex = -1
    End If
  End Sub
  ''' <summary>  Returns the id of deposit type. </summary>
  Public ReadOnly Property Id() As Integer
    Get
      Return m_Id
    End Get
  End Property
  ''' <summary>
  ''' Moves the selected row up one place by removing it and inserting it again; at the top it
  ''' beeps. The new order is applied to ListPosition only by Save.
  ''' </summary>
  Private Sub rptUp_Click() Handles rptUp.Click
    Dim iSelected As Integer
    Dim itmSwap As System.Windows.Forms.ListViewItem

    If Me.lsv.SelectedItems.Count = 0 Then Return
    iSelected = Me.lsv.SelectedItems.Item(0).Index
    If iSelected < 0 Then Return

    itmSwap = Me.lsv.SelectedItems(0)
    iSelected -= 1
    If iSelected >= 0 Then
      Me.lsv.Items.RemoveAt(Me.lsv.SelectedItems.Item(0).Index)
      Me.lsv.Items.Insert(iSelected, itmSwap)
      Me.lsv.Items(iSelected).Selected = True
    Else
      Beep()
    End If
    m_DataModified = True
  End Sub
  ''' <summary>
  ''' Same as rptUp_Click but one place down; at the bottom it beeps.
  ''' </summary>
  Private Sub rptDown_Click() Handles rptDown.Click
    Dim iSelected As Integer
    Dim itmSwap As System.Windows.Forms.ListViewItem

    If Me.lsv.SelectedItems.Count = 0 Then Return
    iSelected = Me.lsv.SelectedItems.Item(0).Index
    If iSelected < 0 Then Return

    itmSwap = Me.lsv.SelectedItems(0)
    iSelected += 1
    If iSelected <= Me.lsv.Items.Count - 1 Then
      Me.lsv.Items.RemoveAt(Me.lsv.SelectedItems.Item(0).Index)
      Me.lsv.Items.Insert(iSelected, itmSwap)
      Me.lsv.Items(iSelected).Selected = True
    Else
      Beep()
    End If
    m_DataModified = True
  End Sub
  Private Sub cboPayFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPayFrom.SelectedIndexChanged
    Dim iIdCkStyle As Integer
    Dim oCkStyle As Check.cCkStyle

    ' The selected pay-from item's IdAux is read as its check style id, and a check style object
    ' is built only when that id is positive.
    iIdCkStyle = CType(Me.cboPayFrom.SelectedItem, cListItem).IdAux
    If iIdCkStyle > 0 Then
      oCkStyle = New Check.cCkStyle(Reports.AppState.Program.Connection, iIdCkStyle)
    End If
    m_DataModified = True
  End Sub
  ''' <summary>
  ''' Handles only rdoMsgFile, but CheckedChanged also fires when it is unchecked, so the file
  ''' controls are turned off again.
  ''' </summary>
  Private Sub rdoMsg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMsgFile.CheckedChanged
    Me.lblMsgFile.Enabled = Me.rdoMsgFile.Checked
    Me.txtMsgFile.Enabled = Me.rdoMsgFile.Checked
    Me.btnMsgBrowse.Enabled = Me.rdoMsgFile.Checked
  End Sub
  Private Sub rdoMsgText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMsgText.CheckedChanged
    Me.btnMsg.Enabled = Me.rdoMsgText.Checked
  End Sub
  Private Sub btnMsgBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsgBrowse.Click
    Dim sDir As String
    Dim sFile As String

    ' If the current text cannot be split into a folder and a file name, the dialog starts in the
    ' program's folder with words.txt.
    Try
      sDir = System.IO.Path.GetDirectoryName(Me.txtMsgFile.Text)
      sFile = System.IO.Path.GetFileName(Me.txtMsgFile.Text)
    Catch
      sDir = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
      sFile = "words.txt"
    End Try
    Try
      With New System.Windows.Forms.OpenFileDialog
        .Title = "Check Message File"
        .InitialDirectory = sDir
        .Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        .FilterIndex = 0
        .FileName = sFile
        .DefaultExt = "txt"
        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
          Me.txtMsgFile.Text = .FileName
        End If
      End With
    Catch
    End Try
  End Sub
  Private Sub btnMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsg.Click
    Dim tfrmCkMsg As frmCkOptionsMsg

    ' The message editor is opened for the tax or the deduction posting family, chosen by TaxDed,
    ' and for this record's Id.
    If Me.m_TmpDpo.TaxDed = Support.cEnum.TaxDeductionKind.TAX Then
      tfrmCkMsg = New frmCkOptionsMsg(Support.cEnum.CkFamily.POSTING_TAX, Me.m_TmpDpo.Id)
    Else
      tfrmCkMsg = New frmCkOptionsMsg(Support.cEnum.CkFamily.POSTING_DEDUCTION, Me.m_TmpDpo.Id)
    End If
    tfrmCkMsg.ShowDialog()
  End Sub
  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelpTopic()
  End Sub
  Private Sub frmCoDpoMod_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    e.Handled = True
    ShowHelpTopic()
  End Sub
  ''' <summary>
  ''' Chooses the help topic from the name of the selected tab; any other tab name shows no help.
  ''' </summary>
  Private Sub ShowHelpTopic()
    Dim sCurrentTabName As String

    sCurrentTabName = Me.tbs.SelectedTab.Name
    If sCurrentTabName = "tabAddress" Then
      Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoDpoMod_Payee")
    ElseIf sCurrentTabName = "tabLineItems" Then
      Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoDpoMod_LineItems")
    ElseIf sCurrentTabName = "tabCheck" Then
      Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoDpoMod_Check")
    ElseIf sCurrentTabName = "tabDD" Then
      Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoDpoMod_DD")
    End If
  End Sub
  ''' <summary>
  ''' e.Cancel keeps focus on the routing number until it passes the ISO_ABA check.
  ''' </summary>
  Private Sub cboBankACH_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBankACH.Validating
    If Not (Support.cGen.IsValid(Me.cboBankACH.Text, Support.cEnum.ValidateDataType.ISO_ABA, True)) Then
      e.Cancel = True
      Me.erp.SetError(Me.cboBankACH, "Invalid Bank Routing Number")
      MessageBox.Show("The bank routing number is invalid", "Invalid Bank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End If
  End Sub
#End Region
End Class
End Namespace
