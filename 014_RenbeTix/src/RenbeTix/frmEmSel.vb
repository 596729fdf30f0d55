' Lists the company's active employees in a user-chosen sort order and lets the user add, modify,
' delete, find and reorder them, opening other forms for the detailed work. Load fills the sort
' choices and reads saved preferences, then clears mLoading; only after that does UpdateGrid run,
' driven by sort changes and by the form becoming visible. clsPMain.IdSelected carries the chosen
' employee id to the child forms and back, so UpdateGrid can reselect that row. SaveSettings runs
' on closing and before the labels and worksheets forms open; it writes the preferences and stores
' ListPosition, either from the hand-arranged list or recomputed from the chosen sort.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmEmSel

  ''' <summary>
  ''' Stays True until Load has read all preferences, so the SelectedIndexChanged raised by setting
  ''' cbo in Load does not query the database before mAddNewAtTop and the lock state are known.
  ''' </summary>
  Private mLoading As Boolean = True
  Private Shared mDefInstance As frmEmSel
  ''' <summary>
  ''' Set only while the DefInstance getter builds a form, so the constructor knows to register that
  ''' new form as the default instance.
  ''' </summary>
  Private Shared s_InitializingDefInstance As Boolean

  Public Shared Property DefInstance() As frmEmSel
    Get
      ' A closed form is disposed, so the getter builds a fresh one instead of returning a dead
      ' form.
      If mDefInstance Is Nothing OrElse mDefInstance.IsDisposed Then
        s_InitializingDefInstance = True
        mDefInstance = New frmEmSel()
        s_InitializingDefInstance = False
      End If
      DefInstance = mDefInstance
    End Get
    Set(ByVal Value As frmEmSel)
      mDefInstance = Value
    End Set
  End Property

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    ' The constructor registers itself only when no default instance exists yet; any later
    ' instance leaves mDefInstance unchanged.
    If mDefInstance Is Nothing Then
      If s_InitializingDefInstance Then
        mDefInstance = Me
      Else
        ' Assembly.EntryPoint is Nothing when the assembly has no entry point, so reading
        ' DeclaringType can throw; the failure is swallowed and the form just does not become the
        ' default.
        Try
          'For the start-up form, the first instance created is the default instance.
          If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
            mDefInstance = Me
          End If
        Catch
        End Try
      End If
    End If

    MdiParent = AppState.MainForm

    '--- move/hide buttons if required
    Dim diffTopWorksheetsRemote As Integer = (btnRemote.Top - btnAdd.Top)
    If Not AppState.Session.Pg.Feature(cEnum.ProgramFeature.Worksheets) Then
      btnWorksheets.Visible = False
      btnClose.Top -= diffTopWorksheetsRemote
      btnHelp.Top -= diffTopWorksheetsRemote
    End If

  End Sub

#Region " - EVENT HANDLERS - FORM EVENTS - "

  Private Sub frmEmSel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    SaveSettings()
  End Sub

  Private Sub frmEmSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    '--- Sort Orders
    cbo.Items.Add("Custom Order")
    ' The item indexes are the sort codes that UpdateGrid and UpdateListPositionFromSort switch on
    ' (0 custom through 5 postal code), so the order of these Add calls must match their Case
    ' branches.
    cbo.Items.Add("Last Name, Alphabetically")
    cbo.Items.Add("First Name, Alphabetically")
    cbo.Items.Add("Employee Number")
    cbo.Items.Add("Social Security Number")
    cbo.Items.Add("Postal Code")

    '-- use this feature if set--
    If AppState.Program.Feature(cEnum.ProgramFeature.PayrollAccrual) Then
      ' Indexes 6 to 9 exist only with this feature on.
      cbo.Items.Add("Default Department")
      cbo.Items.Add("Default Job Code")
      cbo.Items.Add("Default Job Class")
      cbo.Items.Add("Default Job Category")
    End If

    Dim defaultSortOrder As Integer = CInt(AppState.Company.ReadPref("Employee", "Sort Order", "1"))
    ' A saved order that no longer exists falls back to last name, e.g. a saved 8 with the feature
    ' off gives Count 6, and 8 > 5 resets it to 1.
    If defaultSortOrder > cbo.Items.Count - 1 Then
      defaultSortOrder = 1
    End If
    ' Raises SelectedIndexChanged, which sets the up/down and checkbox states; its UpdateGrid call
    ' returns at once because mLoading is still True.
    cbo.SelectedIndex = defaultSortOrder

    chk.Checked = CBool(AppState.Company.ReadPref("Employee", "New Position", "0"))

    ' When True, UpdateGrid prefixes the employee whose id matches the "Id Default" preference
    ' with "--> ".
    mAddNewAtTop = CBool(AppState.Company.ReadPref("Employees", "Mark Default", "1"))

    chkSortLock.Checked = CBool(AppState.Company.ReadPref("Employee", "Sort Lock", "0"))
    lblSort.Enabled = Not chkSortLock.Checked
    cbo.Enabled = Not chkSortLock.Checked
    chk.Enabled = Not chkSortLock.Checked

    mLoading = False
  End Sub

  '--- Close form
  Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  '--- Add Employee
  Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
    Me.Cursor = Cursors.WaitCursor

    '--- check permissions
    Dim hasPerm As Boolean = False
    Dim i As Integer
    ' rowR and rowW are base indexes of two runs of eight permission slots; pass i checks slot
    ' rowR+i against rowW+i, and one pair with both checked is enough, e.g. i = 3 tests
    ' EmployeeReview+3 and EmployeeEntry+3.
    Dim rowR As Integer = cEnum.UserPermission.EmployeeReview
    Dim rowW As Integer = cEnum.UserPermission.EmployeeEntry

    For i = 0 To 7
      If AppState.Permissions.Checked(rowR + i) AndAlso AppState.Permissions.Checked(rowW + i) Then
        hasPerm = True
        Exit For
      End If
    Next

    If Not hasPerm Then
      ' The wait cursor is reset before the message box, because this path leaves before the reset
      ' at the end.
      Me.Cursor = Cursors.Default
      Dim _msg As String = "You don't have permission to add an employee.  See your system administrator."
      MessageBox.Show(_msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Exit Sub
    End If

    '--- add employee
    Dim empId As Integer = CInt(AppState.Company.ReadPref("Employees", "Id Default", "0"))
    Dim empStateDefault As String = AppState.Company.ReadPref("Address", "State", "")
    Dim nextEmployeeNumber As String = ""

    '--- Default Employee Number
    If CBool(AppState.Company.ReadPref("Employees", "Auto Increment Em Number", "0")) Then
      '--- get next employee number
      nextEmployeeNumber = AppState.Company.ReadPref("Employees", "Last Em Number", "0")
      ' With auto increment off, the number stays empty; a non-numeric last number is passed on
      ' unchanged, e.g. "A17" stays "A17".
      If IsNumeric(nextEmployeeNumber) Then
        '--- add 1
        nextEmployeeNumber = CStr(CDbl(nextEmployeeNumber) + 1)
        '--- pad, if option was selected
        If CBool(AppState.Company.ReadPref("Employees", "Auto Pad Em Number", "0")) Then
          Dim iDigits As Integer = CInt(AppState.Company.ReadPref("Employees", "Digits in Em Number", "6"))
          ' Example: last number "41" becomes "42", and with 6 digits it is padded to "000042";
          ' PadLeft never shortens, so "1234567" stays at seven digits.
          nextEmployeeNumber = nextEmployeeNumber.PadLeft(iDigits, "0"c)
        End If
      End If
    End If

    Dim objEm As New Employee(nextEmployeeNumber, empId, empStateDefault)

    ' The custom order sorts by ListPosition, and the saved positions start at 0 or 1, so -1 puts
    ' the new employee first and Integer.MaxValue puts it last.
    If chk.Checked Then
      objEm.ListPosition = -1
    Else
      objEm.ListPosition = Integer.MaxValue
    End If

    AppState.FormStack.Push(Me)
    ' Resets the selection id so the new employee form starts from no selected employee;
    ' UpdateGrid then falls back to the first row unless an id matches 0.
    clsPMain.IdSelected = 0
    Dim frmEmMod As New frmEmMod(objEm)
    frmEmMod.Show()

    Me.Cursor = Cursors.Default

  End Sub

  '--- Modify Employee
  Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click, lst.DoubleClick
    ' Also wired to a double-click on the list; with no row selected there is nothing to open.
    If lst.SelectedIndex = -1 Then Exit Sub
    Me.Cursor = Cursors.WaitCursor

    ' UpdateGrid reselects this employee when the form is shown again.
    clsPMain.IdSelected = CType(lst.SelectedItem, cListItem).Id
    AppState.FormStack.Push(Me)
    Dim frmEmMod As New frmEmMod(New Employee(clsPMain.IdSelected, True))
    frmEmMod.Show()

    Me.Cursor = Cursors.Default
  End Sub

  '--- Delete Employee
  Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
    If lst.SelectedIndex = -1 Then Exit Sub
    Dim item As cListItem = CType(lst.SelectedItem, cListItem)
    Dim objEm As New Employee(item.Id, False)

    ' An employee with payroll records is refused before the confirmation is asked, so only
    ' employees without payments can reach Delete.
    If Not objEm.HasNoPayments() Then
      MessageBox.Show("This employee has payroll records and can't be deleted.  Make the employee inactive instead.", "Can't Delete Employee", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Exit Sub
    End If

    If MessageBox.Show("Are you sure you want to delete " & item.Display & "?", "Delete Employee", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
      objEm.Delete()
      ' Re-queries the list so the deleted row is gone and the first row is selected, unless the
      ' IdSelected row is still listed.
      UpdateGrid()
    End If
  End Sub

  '--- Find Employee
  Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
    AppState.FormStack.Push(Me)
    Dim frm As New frmEmFind()
    frm.Show()
  End Sub

  '--- Inactive
  Private Sub btnInactive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInactive.Click
    AppState.FormStack.Push(Me)
    ' The same form serves inactive and archived employees, chosen by the status passed in.
    Dim frm As New frmEmSelInactive(cEnum.Status.InActive)
    frm.Show()
  End Sub

  '--- Archive
  Private Sub btnArchive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArchive.Click
    AppState.FormStack.Push(Me)
    Dim frm As New frmEmSelInactive(cEnum.Status.Archive)
    frm.Show()
  End Sub

  '--- Help
  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub frmEmSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled keeps it from passing on to the parent form, so only this form's
    ' help topic opens.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

#End Region ' - EVENT HANDLERS - FORM EVENTS - 

#Region " - EVENT HANDLERS - CONTROLS - "
  Private mAddNewAtTop As Boolean
  Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo.SelectedIndexChanged
    ' Only the custom order (index 0) is arranged by hand, so the up/down buttons and the
    ' new-employee-position checkbox apply there alone; every change of order re-queries the list.
    If cbo.SelectedIndex = 0 Then
      chk.Visible = True
      rptUp.Enabled = True
      rptDown.Enabled = True
    Else
      chk.Visible = False
      rptUp.Enabled = False
      rptDown.Enabled = False
    End If
    UpdateGrid()
  End Sub

  Private Sub frmEmSel_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged

    ' VisibleChanged also fires on hiding, so the list is refreshed only when the form is being
    ' shown.
    If CType(sender, Form).Visible Then
      UpdateGrid()
    End If

  End Sub

#End Region ' - EVENT HANDLERS - CONTROLS - 

#Region " - EMPLOYEE ACTION"

  Private Sub UpdateGrid()
    Dim objCmd As OleDb.OleDbCommand
    Dim objDr As OleDb.OleDbDataReader
    Dim id, idDefault, index As Integer
    Dim strFrom As String = ""
    Dim strOrder As String = ""

    ' Skipped while Load is still setting up the controls.
    If mLoading Then Exit Sub

    idDefault = CInt(AppState.Company.ReadPref("Employees", "Id Default", "0"))
    Dim strSql As String = "SELECT aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix "
    ' Only active employees are listed, so the inactive and archived forms cover the rest.
    Dim strWhere As String = "WHERE aEm.Status =" & CStr(cEnum.Status.Active) & " "

    '--- initialize the sort order
    Select Case cbo.SelectedIndex

      Case 0  'Custom Order
        strFrom = "FROM aEm "
        strOrder = "ORDER BY ListPosition"

      Case 1 ' "Last Name" 
        strFrom = "FROM aEm "
        strOrder = "ORDER BY LastName, FirstName, MiddleName"

      Case 2 ' "First Name" 
        strFrom = "FROM aEm "
        strOrder = "ORDER BY FirstName, MiddleName, LastName"

      Case 3 ' "Employee Number" 
        strFrom = "FROM aEm "
        strOrder = "ORDER BY EmNumber, LastName, FirstName, MiddleName"

      Case 4 ' "SSN"
        strFrom = "FROM aEm "
        strOrder = "ORDER BY SSAN"

      Case 5 ' "Zip Code"
        strFrom = "FROM aEm "
        strOrder = "ORDER BY PostalCode, LastName, FirstName, MiddleName"

      Case 6 'Department"
        ' The joined orders use INNER JOIN, so an employee whose IdDp matches no department row
        ' drops out of the list while this order is chosen.
        strFrom = "FROM aDp INNER JOIN aEm ON aDp.Id = aEm.IdDp "
        strOrder = "ORDER BY aDp.ListPosition, LastName, FirstName, MiddleName"

      Case 7 ' "Job Code" 
        strFrom = "FROM aJ1 INNER JOIN aEm ON aJ1.Id = aEm.IdJ1 "
        strOrder = "ORDER BY aJ1.ListPosition, LastName, FirstName, MiddleName"

      Case 8 ' "Job Class" 
        strFrom = "FROM aJ2 INNER JOIN aEm ON aJ2.Id = aEm.IdJ2 "
        strOrder = "ORDER BY aJ2.ListPosition, LastName, FirstName, MiddleName"

      Case 9 ' "Job Category" 
        strFrom = "FROM aJ3 INNER JOIN aEm ON aJ3.Id = aEm.IdJ3 "
        strOrder = "ORDER BY aJ3.ListPosition, LastName, FirstName, MiddleName"

      ' An index outside 0 to 9 falls back to the stored custom order.
      Case Else
        strFrom = "FROM aEm "
        strOrder = "ORDER BY ListPosition"
    End Select

    '--- setup command
    objCmd = New OleDb.OleDbCommand
    objCmd.Connection = AppState.Company.Connection
    ' Each piece ends in a space, e.g. "SELECT ... FROM aEm WHERE aEm.Status =<active> ORDER BY
    ' LastName, FirstName, MiddleName".
    objCmd.CommandText = strSql & strFrom & strWhere & strOrder
    objDr = objCmd.ExecuteReader()

    lst.Items.Clear()
    lst.DisplayMember = "Display"
    ' The list is hidden while the reader fills it and shown again once the reader is closed.
    lst.Visible = False

    Do While objDr.Read()
      id = CInt(objDr("Id"))
      Dim strName As String
      If mAddNewAtTop AndAlso idDefault = id Then
        strName = "--> " & cGen.FormatName(AppState.Company.NameFormat, CStr(objDr("FirstName")), CStr(objDr("MiddleName")), CStr(objDr("LastName")), CStr(objDr("Prefix")), CStr(objDr("Suffix")))
      Else
        strName = cGen.FormatName(AppState.Company.NameFormat, CStr(objDr("FirstName")), CStr(objDr("MiddleName")), CStr(objDr("LastName")), CStr(objDr("Prefix")), CStr(objDr("Suffix")))
      End If
      index = lst.Items.Add(New cListItem(strName, id))
      ' Restores the employee chosen before a child form opened, which is how the list keeps its
      ' place after a modify.
      If id = clsPMain.IdSelected Then
        lst.SelectedIndex = index
      End If
    Loop
    objDr.Close()

    lst.Visible = True
    ' With no match, the first row is selected so that Modify and Delete have a target.
    If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then
      lst.SelectedIndex = 0
    End If

    If lst.Items.Count = 0 Then
      btnModify.Enabled = False
      btnDelete.Enabled = False
    Else
      btnModify.Enabled = True
      btnDelete.Enabled = True
    End If

    lblCount.Text = lst.Items.Count.ToString()

    '--- employee limit
    If AppState.Session.Co.IsAddingEmRcOK(AppState.Session.Pg.EmployeeLimit, cEnum.ProgramMode.Payroll) Then
      btnAdd.Enabled = True
      btnRemote.Enabled = True
      lnkEmLimit.Visible = False
    Else
      btnAdd.Enabled = False
      btnRemote.Enabled = False
      lnkEmLimit.Visible = True
    End If
  End Sub

  Private Sub SaveSettings()
    Cursor.Current = Cursors.WaitCursor

    ' The saved index is read back by Load, which resets it to 1 if it is out of range.
    AppState.Company.WritePref("Employee", "Sort Order", CStr(cbo.SelectedIndex))
    AppState.Company.WritePref("Employee", "New Position", CStr(chk.Checked))
    AppState.Company.WritePref("Employee", "Sort Lock", CStr(chkSortLock.Checked))

    '--- Save custom order
    If cbo.SelectedIndex = 0 Then
      '--- setup command
      Dim objDrSaveList As New OleDb.OleDbCommand
      objDrSaveList.Connection = AppState.Company.Connection

      ' In the custom order, the order on screen, after any MoveUp/MoveDown, becomes ListPosition
      ' 0 to n-1; only active employees are listed, so the others keep their old positions.
      For i As Integer = 0 To lst.Items.Count - 1
        objDrSaveList.CommandText = "UPDATE aEm SET ListPosition = ? WHERE Id = ?"
        objDrSaveList.Parameters.Clear()
        objDrSaveList.Parameters.AddWithValue("ListPosition", i)
        objDrSaveList.Parameters.AddWithValue("Id", CType(lst.Items(i), cListItem).Id)
        objDrSaveList.ExecuteNonQuery()
      Next
      objDrSaveList.Dispose()
    Else
      ' For any other order, the positions are recomputed from that sort, so a later switch to the
      ' custom order starts from the last chosen sort.
      UpdateListPositionFromSort()
    End If

    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Unlike UpdateGrid, this query has no status filter, so employees of every status are numbered;
  ''' the positions start at 1, e.g. three employees by last name get 1, 2, 3, and in the joined
  ''' orders employees with no matching row keep their old positions.
  ''' </summary>
  Private Sub UpdateListPositionFromSort()

    Dim strFrom As String = ""
    Dim strOrder As String = ""

    Dim strSql As String = ""
    strFrom = ""

    strSql = "SELECT aEm.Id "

    '--- initialize the sort order
    Select Case cbo.SelectedIndex

      Case 0  'Custom Order
        strFrom = "FROM aEm "
        strOrder = "ORDER BY ListPosition"

      Case 1 ' "Last Name" 
        strFrom = "FROM aEm "
        strOrder = "ORDER BY LastName, FirstName, MiddleName"

      Case 2 ' "First Name" 
        strFrom = "FROM aEm "
        strOrder = "ORDER BY FirstName, MiddleName, LastName"

      Case 3 ' "Employee Number" 
        strFrom = "FROM aEm "
        strOrder = "ORDER BY EmNumber, LastName, FirstName, MiddleName"

      Case 4 ' "SSN"
        strFrom = "FROM aEm "
        strOrder = "ORDER BY SSAN"

      Case 5 ' "Zip Code"
        strFrom = "FROM aEm "
        strOrder = "ORDER BY PostalCode, LastName, FirstName, MiddleName"

      Case 6 'Department"
        strFrom = "FROM aDp INNER JOIN aEm ON aDp.Id = aEm.IdDp "
        strOrder = "ORDER BY aDp.ListPosition, LastName, FirstName, MiddleName"

      Case 7 ' "Job Code" 
        strFrom = "FROM aJ1 INNER JOIN aEm ON aJ1.Id = aEm.IdJ1 "
        strOrder = "ORDER BY aJ1.ListPosition, LastName, FirstName, MiddleName"

      Case 8 ' "Job Class" 
        strFrom = "FROM aJ2 INNER JOIN aEm ON aJ2.Id = aEm.IdJ2 "
        strOrder = "ORDER BY aJ2.ListPosition, LastName, FirstName, MiddleName"

      Case 9 ' "Job Category" 
        strFrom = "FROM aJ3 INNER JOIN aEm ON aJ3.Id = aEm.IdJ3 "
        strOrder = "ORDER BY aJ3.ListPosition, LastName, FirstName, MiddleName"

      Case Else
        strFrom = "FROM aEm "
        strOrder = "ORDER BY ListPosition"
    End Select

    '--- setup command
    Dim objDrSort As New OleDb.OleDbCommand
    objDrSort.Connection = AppState.Company.Connection
    objDrSort.CommandText = strSql & strFrom & strOrder

    Dim objDaRows As New OleDb.OleDbDataAdapter()
    objDaRows.SelectCommand = objDrSort
    Dim objDtRows As New DataTable()
    ' Fill reads all the ids into memory and returns before any update runs, so the same command
    ' object can be reused below for the UPDATEs.
    objDaRows.Fill(objDtRows)

    Dim i As Integer = 0
    For Each dr As DataRow In objDtRows.Rows
      i += 1

      '--- Set position
      objDrSort.CommandText = "UPDATE aEm SET ListPosition = ? WHERE Id = ?"
      objDrSort.Parameters.Clear()
      objDrSort.Parameters.AddWithValue("ListPosition", i)
      objDrSort.Parameters.AddWithValue("Id", dr("Id"))
      objDrSort.ExecuteNonQuery()
    Next

    objDrSort.Dispose()

  End Sub

  '--- Move Up
  Private Sub MoveUp() Handles rptUp.Click
    Dim intCurrentItem As Integer = lst.SelectedIndex

    ' Nothing happens when no row is selected.
    If intCurrentItem < 0 Then Exit Sub

    Dim parts As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)

    intCurrentItem -= 1    'minus one
    ' Example: the selected row at index 3 is removed and inserted at index 2 and stays selected;
    ' the top row only beeps.
    If intCurrentItem >= 0 Then
      lst.Items.RemoveAt(lst.SelectedIndex)
      lst.Items.Insert(intCurrentItem, parts)
      lst.SelectedIndex = intCurrentItem
    Else
      Beep()
    End If
  End Sub

  '--- Move Down
  Private Sub MoveDown() Handles rptDown.Click
    Dim intCurrentItem As Integer = lst.SelectedIndex
    If intCurrentItem < 0 Then Exit Sub

    Dim parts As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)

    intCurrentItem += 1
    ' The last row cannot move down and beeps instead, the mirror of the top-row case in MoveUp.
    If intCurrentItem <= lst.Items.Count - 1 Then
      lst.Items.RemoveAt(lst.SelectedIndex)
      lst.Items.Insert(intCurrentItem, parts)
      lst.SelectedIndex = intCurrentItem
    Else
      Beep()
    End If
  End Sub

#End Region ' - EMPLOYEE ACTION

#Region " - Panel Buttons - "

  '--- Labels
  Private Sub btnLabels_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLabels.Click
    ' Saving first makes ListPosition in the database match the order on screen before the labels
    ' form opens.
    SaveSettings()
    AppState.FormStack.Push(Me)
    Dim frm As New frmSpLabels(cEnum.RpIdentifier.Em)
    frm.Show()
  End Sub

  Private Sub btnWorksheets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWorksheets.Click

    SaveSettings()

    AppState.FormStack.Push(Me)
    Dim frm As New frmEmWorksheetSel
    frm.Show()

  End Sub

  '--- Remote
  Private Sub btnRemote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemote.Click

    ' Unlike the other buttons, this one pushes the form onto AppState.Session.FormStack, only
    ' after the child is shown, and only when the user check passes; returning early opens
    ' nothing.
    AppSession.Init()

    '--- check for a valid server
    If Not AppSession.CurrentUserIsValid() Then Return

    Dim frm As New frmRmEmployeeSel()

    frm.MdiParent = AppState.Session.fPrimary
    frm.Show()

    AppState.Session.FormStack.Push(Me)
  End Sub

  Private Sub lnkEmLimit_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmLimit.LinkClicked
    '--- help
    cGen.ShowHelpTopic(AppState.MainForm, "EmNew")
  End Sub
#End Region ' - Panel Buttons - 

#Region "- Lock Sort Button -"
  Private Sub chkSortLock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSortLock.CheckedChanged
    ' Keeps the sort controls in step with the lock in the same way Load does; the caption names
    ' the action the next click will perform.
    lblSort.Enabled = Not chkSortLock.Checked
    cbo.Enabled = Not chkSortLock.Checked
    chk.Enabled = Not chkSortLock.Checked
    If chkSortLock.Checked Then
      chkSortLock.Text = "Unlock"
    Else
      chkSortLock.Text = "Lock"
    End If
  End Sub
#End Region

#Region "- Help -"
  ''' <summary>
  ''' Shared by the Help button and F1 (HelpRequested), so both open the same topic.
  ''' </summary>
  Private Sub ShowHelp()
    cGen.ShowHelpTopic(AppState.MainForm, "EmEmployee")
  End Sub
#End Region ' - Help - 

End Class
End Namespace
