' Lets the user pick a pay date and the 1099 recipients to work on, then hands the chosen
' recipients and dates to an entry, clone, batch or worksheet form. Load restores the three dates
' and their lock boxes from company settings, and every time the form becomes visible FillLists
' fills two lists from the database. The left list holds active aRc recipients with no aPa record
' on the pay date, and the right list holds those that have one. Selecting in either list drives
' the buttons through SetOptions, and focusing one list clears the other's selection. SaveLocks
' writes the dates and locks back before most child forms open and again when the form closes.
Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support

Namespace RenbeTix
Public Class PaySelectForm

    '    Description:  Form for selecting recipients to be paid for 1099 filings.

    ' 
    Private _bLoaded As Boolean
    ' 
    Public Sub New()
        MyBase.New()

        ' Registers this instance as the shared default in two cases: while the DefInstance getter
        ' is building it, or when the program's entry point is declared on this form. Any
        ' exception from the entry point check is swallowed, and the form then simply stays
        ' unregistered.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer
        InitializeComponent()

        ' Set after InitializeComponent, so the form opens as a child window inside the main form.
        Me.MdiParent = Reports.AppState.MainForm

    End Sub

#Region " DefInstance "

    Private Shared m_vb6FormDefInstance As PaySelectForm
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Built on first read, and rebuilt whenever the stored form has been disposed, so callers
    ''' never get a closed form back. The setter can replace the stored instance or clear it to
    ''' Nothing.
    ''' </summary>
    Public Shared Property DefInstance() As PaySelectForm
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag tells the constructor to store itself as the default; the assignment on
                ' the next line stores the same object anyway.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New PaySelectForm()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As PaySelectForm)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region

    Private Sub PaySelectForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps FillLists inert during Load. Setting dtpPayDate here fires ValueChanged, which
        ' only clears the lists; the real fill waits for VisibleChanged.
        _bLoaded = False
        ' Today's month and day moved into the program year. DateSerial rolls an invalid day
        ' forward, so a leap day in a non-leap program year becomes the first of March.
        Dim DefPayDate As Date = DateSerial(CInt(Reports.AppState.Program.Year), Month(Today), _
                                DateAndTime.Day(Today))
        ' ..get lock states
        chkPayDate.Checked = CType(Reports.AppState.Company.GetSetting("Payroll 1099", _
                    "Pay Date Lock", "0"), Boolean)
        ' ..get pay date
        If chkPayDate.Checked Then
            ' The saved pay date is used only when the pay date is locked; otherwise the default
            ' date wins. The fallback string uses the same MM/dd/yyyy format that SaveLocks
            ' writes.
            dtpPayDate.Value = cGen.SavedDate(Reports.AppState.Company.GetSetting("Payroll 1099", _
                        "Pay Date", Format(DefPayDate, "MM/dd/yyyy")))
        Else
            dtpPayDate.Value = DefPayDate
        End If
        ' ..get begin date.
        chkBeginDate.Checked = CType(Reports.AppState.Company.GetSetting("Payroll 1099", _
                    "Begin Lock", "0"), Boolean)
        ' Unlike the pay date, the begin and end dates are restored from settings whether or not
        ' they are locked.
        dtpBeginDate.Value = cGen.SavedDate(Reports.AppState.Company.GetSetting("Payroll 1099", _
                    "Begin Date", Format(DefPayDate, "MM/dd/yyyy")))
        ' ..get end date.
        chkEndDate.Checked = CType(Reports.AppState.Company.GetSetting("Payroll 1099", _
                    "End Lock", "0"), Boolean)
        dtpEndDate.Value = cGen.SavedDate(Reports.AppState.Company.GetSetting("Payroll 1099", _
                    "End Date", Format(DefPayDate, "MM/dd/yyyy")))

        ' ..set sort field.
        lstToBePaid.Tag = CStr(2111)
    End Sub

    ''' <summary>
    ''' Rebuilds both lists for the current pay date. Recipients are loaded into the left list
    ''' first, and each one found with a record is then moved to the right list.
    ''' </summary>
    Private Sub FillLists()

        ' Summary:
        '     ' ..enumerates employees into lstToBePaid.
        '     ' ..enumerates from aPa into lstWithRecords.
        '
        Dim Command As OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim D0 As Date
        Dim N0 As Date
        Dim Id As Integer
        Dim IdPa As Integer
        Dim Item As cListItem
        Dim Display As String

        ' Set only by VisibleChanged and cleared by Load and btnClose, so calls made while loading
        ' or closing do nothing.
        If Not _bLoaded Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        lstToBePaid.Items.Clear()
        lstWithRecords.Items.Clear()

        ' ..get pay date.
        D0 = dtpPayDate.Value
        ' A pay date outside the program year disables every action button and leaves both lists
        ' empty.
        If VB.Year(D0) <> CInt(Reports.AppState.Program.Year) Then
            btnEnterData.Enabled = False
            btnClone.Enabled = False
            btnBatch.Enabled = False
            MessageBox.Show("The pay date must be in " & Reports.AppState.Program.Year & ".", _
                    "Invalid Pay Date", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' ..check for DEMO expiration.
        If Reports.AppState.Program.Demo Then
            ' After the call, the message reports whatever date N0 holds. SetOptions runs on the
            ' just-cleared lists, so it disables all three action buttons.
            If Not PGeneral.IsWithinPayPeriod(cEnum.ProgramMode.MODE_1099, D0, N0) Then
                Display = "This is a TRIAL edtion of RenbeTix Payroll." & _
                            "  Data can only be entered for 30 days.  Your" _
                            & " first Form 1099 data was entered on " & Format( _
                            N0, Reports.AppState.Company.DateFormat) & "."
                MessageBox.Show(Display, "Trial Edition", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                SetOptions()
                Exit Sub
            End If
        End If

        ' ..enumerate all records from aRc ordering by ListPosition
        ' ..into listtopaid.
        Command = New OleDb.OleDbCommand
        Command.Connection = Reports.AppState.Company.Connection
        ' Only recipients with Status 1 are listed, in their stored ListPosition order.
        Command.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, " & _
                    "Suffix FROM aRc WHERE Status =1 ORDER BY " & _
                    "ListPosition"
        Reader = Command.ExecuteReader
        Try
            lstToBePaid.DisplayMember = "Display"
            Do While Reader.Read
                Id = CType(Reader("Id"), Integer)
                Display = cGen.FormatName(Reports.AppState.Company.NameFormat, CType( _
                            Reader("FirstName"), String), CType(Reader("MiddleName"), String), _
                            CType(Reader("LastName"), String), CType( _
                            Reader("Prefix"), String), CType(Reader("Suffix"), String))
                ' The new item's last argument is an IdPa of 0, because these recipients have no
                ' aPa record yet.
                lstToBePaid.Items.Add(New cListItem(Display, True, Id, 0))
            Loop
        Finally
            ' The reader is closed even if formatting a name throws, so that the same connection
            ' can run the second query below.
            Reader.Close()
        End Try

        ' ..enumerate all records from aRc joined to aPa for this data-range ordering by 
        ' ..sequency number into lstWithRecords.  Note:  the "SELECT aPa.Id as IdPa," Any
        ' ..other field selection qualifiers will result in a read error and there should
        ' ..not be spaces between ,.
        Command.CommandText = "SELECT aPa.Id as IdPa, aRc.Id as IdRc, Prefix, LastName," _
                & " FirstName, MiddleName, Suffix FROM aRc LEFT JOIN aPa ON aRc.Id = " _
                & "aPa.IdRc WHERE aPa.Status = 1 AND aPa.PayDate = ?" _
                & " ORDER BY ListPosition"
        ' The single "?" is bound by position. D0.Date drops the time part so that it can match
        ' the stored PayDate. The command is rebuilt on every call, so the parameter is added only
        ' once.
        Command.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = D0.Date
        ' The WHERE clause filters on aPa columns, so the LEFT JOIN returns only recipients that
        ' have an active aPa row on this pay date.
        Reader = Command.ExecuteReader
        Try
            lstWithRecords.DisplayMember = "Display"
            Do While Reader.Read
                IdPa = CType(Reader("IdPa"), Integer)
                Id = CType(Reader("IdRc"), Integer)
                ' Exit For is required: removing from the collection being enumerated would throw
                ' on the next iteration. A recipient with two records that day appears twice on
                ' the right but is removed from the left only once.
                For Each Item In lstToBePaid.Items
                    If Item.Id = Id Then
                        lstToBePaid.Items.Remove(Item)
                        Exit For
                    End If
                Next
                Display = cGen.FormatName(Reports.AppState.Company.NameFormat, CType( _
                Reader("FirstName"), String), CType(Reader("MiddleName"), String), _
                CType(Reader("LastName"), String), CType( _
                Reader("Prefix"), String), CType(Reader("Suffix"), String))
                ' The right-list item carries both the recipient Id and the aPa record Id, which
                ' the existing-record form receives.
                lstWithRecords.Items.Add(New cListItem(Display, False, Id, IdPa))
            Loop
        Finally
            Reader.Close()
        End Try

        ' If no employees in left list, select right list if one exists.
        If lstToBePaid.Items.Count > 0 Then
            ' Selecting the first item fires SelectedIndexChanged, which calls SetOptions to
            ' enable the matching buttons.
            lstToBePaid.SelectedIndex = 0
        ElseIf lstWithRecords.Items.Count > 0 Then
            lstWithRecords.SelectedIndex = 0
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub SetOptions()

        ' A selection in the right list takes precedence. Existing records can only be edited,
        ' while clone and batch work only for recipients without a record.
        If lstWithRecords.SelectedIndices.Count > 0 Then
            btnEnterData.Text = "Enter/Modify/Delete Data"
            btnEnterData.Enabled = True
            btnClone.Enabled = False
            btnBatch.Enabled = False
        ElseIf lstToBePaid.SelectedIndices.Count > 0 Then
            btnEnterData.Text = "Enter Form 1099 Data"
            btnEnterData.Enabled = True
            btnClone.Enabled = True
            btnBatch.Enabled = True
        Else
            btnEnterData.Enabled = False
            btnClone.Enabled = False
            btnBatch.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Also bound to double-clicks on both lists. The Enter handlers keep a selection in only one
    ''' list at a time, so just one branch normally applies.
    ''' </summary>
    Private Sub btnEnterData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnterData.Click, lstWithRecords.DoubleClick, lstToBePaid.DoubleClick

        ' Summary:
        '     ' ..loads frmPaMod with selected recipients.

        Dim frmPaMod As frmPaMod
        Dim frmSe As frmPaSelExisting
        Dim D0 As Date
        Dim N0 As Date
        Dim N1 As Date
        Dim Item As cListItem
        Dim Use As Collections.ArrayList

        ' Persists the dates and locks before a child form can read them from settings.
        SaveLocks()
        ' ..get dates.
        D0 = dtpPayDate.Value
        N0 = dtpBeginDate.Value
        N1 = dtpEndDate.Value
        Use = New Collections.ArrayList
        If lstToBePaid.SelectedItems.Count > 0 Then
            For Each Item In lstToBePaid.SelectedItems
                Use.Add(Item)
            Next
            ' This form is pushed before the child opens, so the child can return to it.
            Reports.AppState.FormStack.Push(Me)
            ' ..load frmPaMod with list of recipients.
            frmPaMod = New frmPaMod(Use, D0, N0, N1)
            frmPaMod.Show()
            ' FirstTry is called only after Show, once the form is displayed.
            frmPaMod.FirstTry()
        ElseIf lstWithRecords.SelectedItems.Count > 0 Then
            Reports.AppState.FormStack.Push(Me)
            ' Only the single SelectedItem is passed, even if several rows are selected, and the
            ' form is shown modally.
            Item = CType(lstWithRecords.SelectedItem, cListItem)
            frmSe = New frmPaSelExisting(Item)
            frmSe.ShowDialog()
        Else
            MessageBox.Show( _
                    "No recipients selected", _
                    "", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub btnClone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClone.Click

        ' Summary:
        '     ' ..prevents a clone if no previous payroll entries.
        '
        Dim Command As OleDb.OleDbCommand
        Dim frmPaClone As frmPaClone
        Dim D0 As Date
        Dim N0 As Date
        Dim N1 As Date
        Dim Item As cListItem
        Dim Use As Collections.ArrayList

        Command = New OleDb.OleDbCommand
        Command.Connection = Reports.AppState.Company.Connection
        ' Counts active aPa records for any pay date, not just the current one.
        Command.CommandText = "SELECT COUNT(*) AS TheTotal FROM aPa WHERE Status = 1"
        If CType(Command.ExecuteScalar, Integer) = 0 Then
            MessageBox.Show("There are no previous pay dates to use.  You have " & _
                        "to enter at least one payroll before you can use the clone " _
                        & "feature.", "No Pay Dates", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        SaveLocks()
        D0 = dtpPayDate.Value
        N0 = dtpBeginDate.Value
        N1 = dtpEndDate.Value
        Use = New Collections.ArrayList
        If lstToBePaid.SelectedItems.Count > 0 Then
            For Each Item In lstToBePaid.SelectedItems
                Use.Add(Item)
            Next
            ' ..load clone form with employee lists.
            frmPaClone = New frmPaClone(Use, D0, N0, N1)
            ' ShowDialog blocks until the clone form closes, so FillLists then shows the newly
            ' cloned records. No FormStack push is made here.
            frmPaClone.ShowDialog()
            ' ..the cloned and new records are displayed by calling FillLists once the
            ' ..clone form closes.
            FillLists()
        Else
            MessageBox.Show( _
                    "No recipients selected", _
                    "", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub btnBatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBatch.Click

        ' Summary:
        '     ' ..launches batch mode data entry.

        Dim frmPa As frmPaBatch
        Dim D0 As Date
        Dim N0 As Date
        Dim N1 As Date
        Dim Item As cListItem
        Dim Use As Collections.ArrayList

        ' This handler does not call SaveLocks, and it pushes this form onto FormStack only after
        ' the batch form is shown.
        If lstToBePaid.SelectedItems.Count > 0 Then
            ' ..collect selected employees.
            Use = New Collections.ArrayList
            ' ..get dates.
            D0 = dtpPayDate.Value
            N0 = dtpBeginDate.Value
            N1 = dtpEndDate.Value
            For Each Item In lstToBePaid.SelectedItems
                Use.Add(Item)
            Next
            ' ..load batch form with recipient list.
            frmPa = New frmPaBatch(Use, D0, N0, N1)
            frmPa.Show()
            Reports.AppState.FormStack.Push(Me)
        Else
            MessageBox.Show( _
                    "No recipients selected", _
                    "", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub btnWorksheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWorksheet.Click

        ' Summary:
        '     ' ..presents a recipient worksheet for selecting rc records for 1099 prints.

        Dim frmRcWorksheetSel As frmRcWorksheetSel

        ' The worksheet form is opened whatever is selected in either list.
        SaveLocks()
        Reports.AppState.FormStack.Push(Me)
        frmRcWorksheetSel = New frmRcWorksheetSel
        frmRcWorksheetSel.Show()

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Summary:
        '     ' ..unloads the form to the previous form.

        _bLoaded = False
        ' _bLoaded is cleared first, so a FillLists call triggered during closing, such as from
        ' dtpPayDate validating, returns at once. Closing also runs SaveLocks through the Closing
        ' handler.
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ' Summary:
        '     ' ..launches the Help to the current form.

        DisplayHelp()

    End Sub

    ''' <summary>
    ''' Marking the event handled stops F1 help from also bubbling up to the parent window.
    ''' </summary>
    Private Sub PaySelectForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Summary:
        '     ' ..displays help topic.

        hlpevent.Handled = True
        DisplayHelp()

    End Sub

    Private Sub DisplayHelp()

        ' Opens the "PaSel" topic, with the main form as the help window's owner.
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "PaSel")

    End Sub

    ''' <summary>
    ''' Entering one list clears the other's selection, which keeps SetOptions and btnEnterData
    ''' working from a single list.
    ''' </summary>
    Private Sub lstToBePaid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstToBePaid.Enter

        ' Summary:
        '     ' ..clears other selected list

        lstWithRecords.ClearSelected()

    End Sub

    Private Sub lstWithRecords_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstWithRecords.Enter

        ' Summary:
        '     ' ..clears other selected list

        lstToBePaid.ClearSelected()

    End Sub

    ''' <summary>
    ''' Runs on every show, so changes made in child forms appear when this form becomes visible
    ''' again.
    ''' </summary>
    Private Sub PaySelectForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

        ' Summary:
        '     ' ..populates the left and right list boxes for the year.

        If Me.Visible Then
            _bLoaded = True
            FillLists()
        End If

    End Sub

    Private Sub dtpPayDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpPayDate.KeyPress

        ' Summary:
        '     ' ..implements tab on enter if userpref set.

        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub dtpPayDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.CloseUp

        ' Moving focus after the calendar closes fires Validating, which refills the lists for the
        ' picked date.
        cGen.SendTab()

    End Sub

    Private Sub dtpPayDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpPayDate.Validating

        ' Summary:
        '     ' ..repopulates the left list box.

        FillLists()

    End Sub

    Private Sub dtpPayDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.ValueChanged

        ' Summary:
        '     ' ..clears employee left list box and record right list box.

        lstToBePaid.Items.Clear()
        lstWithRecords.Items.Clear()

    End Sub

    ''' <summary>
    ''' A locked date cannot be edited, and the box caption shows the action that clicking will
    ''' take. Load setting Checked fires this handler when the value changes.
    ''' </summary>
    Private Sub chkPayDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPayDate.CheckedChanged

        ' Summary:
        '     ' ..toggles the lock value of pay date.

        lblPayDate.Enabled = Not chkPayDate.Checked
        dtpPayDate.Enabled = Not chkPayDate.Checked
        If chkPayDate.Checked Then
            chkPayDate.Text = "Unlock"
        Else
            chkPayDate.Text = "Lock"
        End If

    End Sub

    ''' <summary>
    ''' Same lock behaviour as the pay date, applied to the begin date.
    ''' </summary>
    Private Sub chkBeginDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBeginDate.CheckedChanged

        ' Summary:
        '     ' ..toggles thelock value of begin date

        lblBeginDate.Enabled = Not chkBeginDate.Checked
        dtpBeginDate.Enabled = Not chkBeginDate.Checked
        If chkBeginDate.Checked Then
            chkBeginDate.Text = "Unlock"
        Else
            chkBeginDate.Text = "Lock"
        End If

    End Sub

    ''' <summary>
    ''' Same lock behaviour as the pay date, applied to the end date.
    ''' </summary>
    Private Sub chkEndDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEndDate.CheckedChanged

        ' Summary:
        '     ' ..toggles the lock value of end date.

        lblEndDate.Enabled = Not chkEndDate.Checked
        dtpEndDate.Enabled = Not chkEndDate.Checked
        If chkEndDate.Checked Then
            chkEndDate.Text = "Unlock"
        Else
            chkEndDate.Text = "Lock"
        End If

    End Sub

    ''' <summary>
    ''' Lock flags are stored as the Boolean's string form, which Load converts back with CType.
    ''' Dates are stored as MM/dd/yyyy, matching the fallback format Load uses.
    ''' </summary>
    Private Sub SaveLocks()

        Reports.AppState.Company.SaveSetting("Payroll 1099", _
                    "Pay Date Lock", CType(chkPayDate.Checked, String))
        Reports.AppState.Company.SaveSetting("Payroll 1099", _
                    "Pay Date", Format(dtpPayDate.Value, "MM/dd/yyyy"))
        Reports.AppState.Company.SaveSetting("Payroll 1099", _
                    "Begin Lock", CType(chkBeginDate.Checked, String))
        Reports.AppState.Company.SaveSetting( _
                    "Payroll 1099", _
                    "Begin Date", Format(dtpBeginDate.Value, "MM/dd/yyyy"))
        Reports.AppState.Company.SaveSetting( _
                    "Payroll 1099", _
                    "End Lock", CType(chkEndDate.Checked, String))
        Reports.AppState.Company.SaveSetting( _
                    "Payroll 1099", _
                    "End Date", Format(dtpEndDate.Value, "MM/dd/yyyy"))

    End Sub

    Private Sub PaySelectForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Persists the lock states and dates however the form is closed.
        SaveLocks()

    End Sub

    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked

        ' Summary:
        '     ' ..shows a popup menu for name selection to list.

        Dim pt As Point
        Dim SelectList As clsSpSelect

        pt = New Point
        ' The popup is placed 300 pixels right and 100 pixels down from the main form's top-left
        ' corner.
        pt.X = Reports.AppState.MainForm.Left + 300
        pt.Y = Reports.AppState.MainForm.Top + 100
        ' The new object receives the link, the left list, the position and the 1099 mode; nothing
        ' further is done with it here.
        SelectList = New clsSpSelect(lnkSelect, lstToBePaid, pt, cEnum.ProgramMode.MODE_1099)

    End Sub

    ''' <summary>
    ''' Shared by both lists, so any selection change recomputes which buttons are enabled.
    ''' </summary>
    Private Sub lstToBePaid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstToBePaid.SelectedIndexChanged, lstWithRecords.SelectedIndexChanged

        SetOptions()

    End Sub
End Class
End Namespace
