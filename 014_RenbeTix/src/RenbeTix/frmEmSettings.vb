' Loads and saves the current company's employee settings: the default employee, whether to mark
' it, the next employee number for auto-increment, and zero-padding of employee numbers. The
' constructor fills the controls through DisplaySettings, which calls SetDefaultEm to fill the
' employee combo box. btnOK_Click checks the next number, writes each setting back, and can
' rewrite every EmNumber in aEm to the padded width. The stored "Last Em Number" is one less than
' the number shown, so loading adds one and saving subtracts one. DefInstance keeps one shared
' form, which is recreated once the old one is disposed.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Namespace RenbeTix
Public Class frmEmSettings

#Region " VB Single Instance Code "

    ' Required for VB single instance forms.
    ' Returns the instance of frmEmSettings.
    ' If the instance is Nothing, creates a new instance.
    Public Shared Property DefInstance() As frmEmSettings
        Get
            ' A new form is built when none exists or the old one was disposed. The flag tells the
            ' constructor to register the new object as the default instance.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmEmSettings
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmEmSettings)
            m_vb6FormDefInstance = value
        End Set
    End Property
    ' Required for VB single instance forms.
    ' Used to make the default form instance.
    Private Shared m_vb6FormDefInstance As frmEmSettings

    ' Required for VB single instance forms.
    ' Indicates that the default form instance is being initialized.
    ' Used to prevent recursion.
    Private Shared m_InitializingDefInstance As Boolean

#End Region

    Public Sub New()
        MyBase.New()

        If m_vb6FormDefInstance Is Nothing Then
            ' When DefInstance is building the form, this object becomes the default. Otherwise it
            ' becomes the default only if this form type declares the program's entry point, and
            ' any error from that check is ignored.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set initial values.
        Me.MdiParent = AppState.MainForm
        ' This must follow InitializeComponent, because DisplaySettings and SetDefaultEm write to
        ' the designer's controls.
        Call DisplaySettings()

    End Sub

#Region " Class Level Declarations "

    ''' <summary>
    ''' Marks txtAutoIncrement when its text is not an integer. txtAutoIncrement_TextChanged clears
    ''' the mark on the next edit.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

#End Region

#Region " Private / Public Methods "

    Private Sub DisplaySettings()

        Dim lastEm As Integer
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Default employee
        Dim EmId As Integer = AppState.Company.GetSetting("Employees", "Id Default", "0")   '0 = None selected.
        ' The combo box must be filled here, before any setting depends on it, so that btnOK_Click
        ' always finds a selected item.
        Call SetDefaultEm(EmId)
        chkMarkDefault.Checked = AppState.Company.GetSetting("Employees", "Mark Default", "1")

        'Get the next available em number. try and get from settings, last em number.
        lastEm = AppState.Company.GetSetting("Employees", "Last Em Number", "0")
        ' A stored 0 means no number has been saved, so the highest EmNumber in aEm is used
        ' instead. If aEm is empty, MAX returns DBNull and converting it to Integer throws, so the
        ' Catch falls back to 0.
        If lastEm = 0 Then
            Try 'Get the highest employee number.
                Dim SQL As String
                Dim CMD As New OleDb.OleDbCommand

                CMD.Connection = AppState.Company.Connection
                SQL = "SELECT MAX(EmNumber) AS MaxEmNumber " & _
                            "FROM aEm"
                CMD.CommandText = SQL
                lastEm = CMD.ExecuteScalar

            Catch ex As Exception
                lastEm = 0
            End Try
        End If
        ' For example, a stored 41 or a MAX of 41 shows 42, and pressing OK saves 41 again.
        lastEm = lastEm + 1 ' Display the next available.

        'Auto increment.
        chkAutoIncrement.Checked = AppState.Company.GetSetting("Employees", "Auto Increment Em Number", "0")
        txtAutoIncrement.Text = lastEm

        'Auto pad
        chkAutoPad.Checked = AppState.Company.GetSetting("Employees", "Auto Pad Em Number", "0")
        nudAutoPad.Value = CInt(AppState.Company.GetSetting("Employees", "Digits in Em Number", "6"))
        chkAutoPadApply.Checked = AppState.Company.GetSetting("Employees", "Auto Pad Apply", "0")

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim isNumeric As Boolean
        Dim SQL As String
        Dim MAX As Integer
        Dim Em As cListItem

        'Validate last em number.
        isNumeric = IsValid(txtAutoIncrement.Text, cEnum.ValidateDataType.IsInteger, False)
        ' A bad number blocks saving only when auto-increment is on. When it is off, the text is
        ' reset to 1, which saves 0, and the next load then takes the number from MAX(EmNumber).
        If isNumeric = False AndAlso chkAutoIncrement.Checked Then
            erp.SetError(txtAutoIncrement, "Must be numeric.")
            MessageBox.Show("The next employee number must be numeric.", "Invalid Data", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf isNumeric = False Then
            txtAutoIncrement.Text = CStr(1)
        End If

        ' The "None Selected" entry has Id 0, so choosing it stores 0 as the default.
        Em = cboDefaultEm.SelectedItem
        Call AppState.Company.SaveSetting("Employees", "Id Default", CStr(Em.Id))
        Call AppState.Company.SaveSetting("Employees", "Mark Default", CStr(chkMarkDefault.Checked))

        ' The saved value is one below the number shown, which undoes the +1 that DisplaySettings
        ' adds on load.
        MAX = CInt(txtAutoIncrement.Text) - 1
        Call AppState.Company.SaveSetting("Employees", _
                "Auto Increment Em Number", CStr(chkAutoIncrement.Checked))
        Call AppState.Company.SaveSetting("Employees", "Last Em Number", CStr(MAX))

        Call AppState.Company.SaveSetting("Employees", "Auto Pad Em Number", _
                            CStr(chkAutoPad.Checked))
        Call AppState.Company.SaveSetting("Employees", "Digits in Em Number", _
                CStr(nudAutoPad.Value))
        Call AppState.Company.SaveSetting("Employees", "Auto Pad Apply", _
                CStr(chkAutoPadApply.Checked))


        'AutoPad.
        If chkAutoPad.Checked And nudAutoPad.Value > 1 And _
                                chkAutoPadApply.Checked Then
            ' This block runs only when padding is on, the width is above 1 and "apply" is
            ' checked. It rewrites the EmNumber of every employee row.
            Dim PADcmd As OleDb.OleDbCommand
            Dim numRecs As Integer
            Dim DT As DataTable
            Dim DA As OleDb.OleDbDataAdapter
            Dim Dr As DataRow

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            PADcmd = New OleDb.OleDbCommand
            PADcmd.Connection = AppState.Company.Connection
            ' All Ids and numbers are read into a DataTable first. The same command object is then
            ' reused for the updates, with its text and parameters replaced on each row.
            PADcmd.CommandText = "SELECT Id, EmNumber FROM aEm"

            DA = New OleDb.OleDbDataAdapter
            DA.SelectCommand = PADcmd

            DT = New DataTable
            Call DA.Fill(DT)

            AppState.MainForm.ProgressStart("Updating Employees", DT.Rows.Count)

            numRecs = 0
            For Each Dr In DT.Rows
                ' The progress value is updated before it is incremented, so it runs from 0 to
                ' Rows.Count - 1.
                Call AppState.MainForm.ProgressUpdate(numRecs, "")
                numRecs += 1

                Dim newPadNumber As String
                newPadNumber = Dr.Item("EmNumber")
                ' Empty numbers are skipped. PadLeft only adds zeros, so "42" at 6 digits becomes
                ' "000042", while "1234567" stays unchanged.
                If newPadNumber.Length > 0 Then
                    newPadNumber = newPadNumber.PadLeft(Convert.ToInt32(nudAutoPad.Value), "0"c)
                    SQL = "UPDATE aEm SET EmNumber = ? WHERE Id = ?"
                    PADcmd.CommandText = SQL
                    ' OleDb binds the ? placeholders by position, so EmNumber must be added before
                    ' Id.
                    PADcmd.Parameters.Clear()
                    PADcmd.Parameters.AddWithValue("EmNumber", newPadNumber)
                    PADcmd.Parameters.AddWithValue("Id", Dr.Item("Id"))
                    Call PADcmd.ExecuteNonQuery()
                End If
            Next
            AppState.MainForm.ProgressEnd()
        End If


        'Done.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.Close()

    End Sub
    Private Sub chkAutoIncrement_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                        Handles chkAutoIncrement.CheckedChanged

        ' The next-number box can be edited only while auto-increment is on. Its value is still
        ' saved either way.
        lblAutoIncrement.Enabled = chkAutoIncrement.Checked
        txtAutoIncrement.Enabled = chkAutoIncrement.Checked

    End Sub
    Private Sub chkAutoPad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles chkAutoPad.CheckedChanged

        lblAutoPad.Enabled = chkAutoPad.Checked
        nudAutoPad.Enabled = chkAutoPad.Checked
        ' The digit count and the "apply to existing" option depend on padding being on.
        chkAutoPadApply.Enabled = chkAutoPad.Checked

    End Sub
    ''' <summary>
    ''' Fills the combo box with "None Selected" (Id 0) followed by the employees in ListPosition
    ''' order. It selects the entry whose Id equals defaultId.
    ''' </summary>
    Private Sub SetDefaultEm(ByVal defaultId As Integer)

        Dim CMD As OleDb.OleDbCommand
        Dim RS As OleDb.OleDbDataReader = Nothing
        Dim lbPosition As Integer
        Dim emName As String
        Dim emNumber As Integer


        Dim SQL As String = _
            "SELECT Id, LastName, FirstName, MiddleName " & _
            "FROM aEm " & _
            "ORDER BY ListPosition"

        cboDefaultEm.Items.Clear()
        cboDefaultEm.DisplayMember = "Display"

        ' This entry is added before the query runs, so the list always has at least one item even
        ' if the query fails.
        cboDefaultEm.Items.Add(New cListItem("None Selected", 0))

        Try
            CMD = New OleDb.OleDbCommand(SQL, AppState.Company.Connection)
            RS = CMD.ExecuteReader

            Do While RS.Read
                emNumber = CInt(RS.Item("Id"))

                emName = FormatName(cEnum.FormatName.LastFirstMiddle, RS.Item("FirstName").ToString(), RS.Item("MiddleName").ToString(), _
                                    RS.Item("LastName").ToString(), "", "")

                lbPosition = cboDefaultEm.Items.Add(New cListItem(emName, emNumber))

                If emNumber = defaultId Then
                    ' Items.Add returns the index of the new item, which is used here to select
                    ' the matching employee.
                    cboDefaultEm.SelectedIndex = lbPosition
                End If
            Loop

        Catch ex As Exception
            ' A read error is shown but not rethrown, so the form still opens with a partial list.
            MessageBox.Show(ex.Message, "Employee List", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The reader is closed even after an error. This frees the shared company connection
            ' for later commands, such as the ones in btnOK_Click.
            If RS IsNot Nothing AndAlso Not RS.IsClosed Then
                RS.Close()
            End If
        End Try

        ' If the stored Id is not in the list, or the list could not be read, the first entry is
        ' selected. This keeps SelectedItem set for btnOK_Click.
        If cboDefaultEm.SelectedIndex = -1 AndAlso cboDefaultEm.Items.Count > 0 Then
            cboDefaultEm.SelectedIndex = 0
        End If
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Call DisplayHelp()

    End Sub
    Private Sub frmSettings_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        ' Setting Handled stops the help request from also being passed on to the parent form.
        hlpevent.Handled = True
        Call DisplayHelp()

    End Sub
    Private Sub DisplayHelp()
        'Creates a link to the current help file based on this calling form.

        Call ShowHelpTopic(AppState.MainForm, "EmSettings")

    End Sub
    Private Sub txtAutoIncrement_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                        Handles txtAutoIncrement.TextChanged

        ' The error mark is cleared on any edit. btnOK_Click checks the number again when OK is
        ' pressed.
        erp.SetError(txtAutoIncrement, "")

    End Sub

#End Region

End Class
End Namespace
