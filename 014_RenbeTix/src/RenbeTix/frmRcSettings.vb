' Lets the user choose a default recipient for each of four recipient form types, loading the
' choices from the aRc table and storing the chosen Id in the company's "Recipients" settings. The
' constructor attaches the form to the main MDI form and fills all four combo boxes right away
' through OnLoad and GetSettings. OK reads each combo's selected cListItem and saves its Id, while
' Cancel closes without saving. A shared default instance is created on demand through
' DefInstance. The Help button and F1 both open the same help topic.
Imports RenbeTix.Support

Namespace RenbeTix

Public Class frmRcSettings

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Shared default instance; DefInstance builds a new one whenever this is Nothing or has been
    ''' disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmRcSettings
    ''' <summary>
    ''' True only while DefInstance's getter is constructing, so the constructor stores itself as
    ''' the default instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        ' An instance registers itself as default only when none exists, and only if DefInstance
        ' is building it or this type declares the assembly entry point; any exception from the
        ' reflection lookup is swallowed so construction still finishes.
        If m_vb6FormDefInstance Is Nothing Then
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

        'Add any initialization after the InitializeComponent() call

        Me.MdiParent = Reports.AppState.MainForm

        ' Runs after InitializeComponent so the combo boxes exist; the lists are therefore filled
        ' when the form is constructed, not on its Load event.
        Call OnLoad()

    End Sub

    Public Shared Property DefInstance() As frmRcSettings
        Get
            ' A closed and disposed form is replaced by a fresh one, which reloads all four lists
            ' from the database.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRcSettings()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRcSettings)
            ' Replaces the stored instance directly, without the Nothing or disposed checks the
            ' getter makes.
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region

    Private Sub OnLoad()

        Call GetSettings()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Each combo holds cListItem entries, and the "None Selected" entry carries Id 0, so choosing
    ''' it saves 0, the same value GetSettings falls back to when nothing is stored.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim Choice As cListItem

        Choice = cboDefaultMISC.SelectedItem()
        Reports.AppState.Company.SaveSetting("Recipients", "Id Default MISC", Choice.Id)

        Choice = cboDefaultINT.SelectedItem()
        Reports.AppState.Company.SaveSetting("Recipients", "Id Default INT", Choice.Id)

        Choice = cboDefaultDIV.SelectedItem()
        Reports.AppState.Company.SaveSetting("Recipients", "Id Default DIV", Choice.Id)

        Choice = cboDefaultR.SelectedItem()
        Reports.AppState.Company.SaveSetting("Recipients", "Id Default R", Choice.Id)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Repeats one pattern for four form types: read the saved Id (default "0"), query that type's
    ''' aRc rows in ListPosition order, put "None Selected" first, then add one formatted name per
    ''' row and select the row whose Id matches. Example: saved 17 and rows with Ids 5 and 17 give
    ''' indexes 1 and 2, and index 2 is selected.
    ''' </summary>
    Private Sub GetSettings()

        Dim cmd As OleDb.OleDbCommand
        Dim rcd As OleDb.OleDbDataReader
        Dim Id As Integer
        Dim Full As String
        Dim Idx As Integer
        Dim Save As Integer

        '   Form 1099-MISC Default Recipient
        Save = CInt(Reports.AppState.Company.GetSetting("Recipients", "Id Default MISC", "0"))
        cmd = New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        cmd.CommandText = _
            "SELECT Id, Prefix, FirstName, MiddleName, LastName, Suffix " + _
            "FROM aRc WHERE FormType = " + CStr(1) + " ORDER BY ListPosition"
        ' The reader is closed in Finally so the shared connection is free for the next query even
        ' if formatting a name throws.
        rcd = cmd.ExecuteReader()

        cboDefaultMISC.Items.Clear()
        cboDefaultMISC.DisplayMember = "Display"
        cboDefaultMISC.Items.Add(New cListItem("None Selected", 0))

        Try
            While rcd.Read()

                Id = rcd.Item("Id")

                ' Convert.ToString turns a DBNull in MiddleName, Prefix or Suffix into an empty
                ' string; FirstName and LastName are passed as raw field objects.
                Full = cGen.FormatName(Reports.AppState.Company.NameFormat, rcd.Item("FirstName"), Convert.ToString(rcd.Item("MiddleName")), rcd.Item("LastName"), Convert.ToString(rcd.Item("Prefix")), Convert.ToString(rcd.Item("Suffix")))

                Idx = cboDefaultMISC.Items.Add(New cListItem(Full, Id))
                If Id = Save Then
                    cboDefaultMISC.SelectedIndex = Idx
                End If

            End While
        Finally
            rcd.Close()
        End Try

        ' Count is at least 1 because of the placeholder, so a saved Id that matches no row
        ' (including 0) falls back to "None Selected".
        If cboDefaultMISC.SelectedIndex = -1 AndAlso cboDefaultMISC.Items.Count > 0 Then
            cboDefaultMISC.SelectedIndex = 0
        End If

        '   Form 1099-DIV Default Recipient
        Save = CInt(Reports.AppState.Company.GetSetting("Recipients", "Id Default DIV", "0"))
        ' Same steps as the MISC block, using FormType 2 and the "Id Default DIV" key.
        cmd = New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        cmd.CommandText = _
            "SELECT Id, Prefix, FirstName, MiddleName, LastName, Suffix " + _
            "FROM aRc WHERE FormType = " + CStr(2) + " ORDER BY ListPosition"
        rcd = cmd.ExecuteReader()

        cboDefaultDIV.Items.Clear()
        cboDefaultDIV.DisplayMember = "Display"
        cboDefaultDIV.Items.Add(New cListItem("None Selected", 0))

        Try
            While rcd.Read()

                Id = rcd.Item("Id")

                Full = cGen.FormatName(Reports.AppState.Company.NameFormat, rcd.Item("FirstName"), Convert.ToString(rcd.Item("MiddleName")), rcd.Item("LastName"), Convert.ToString(rcd.Item("Prefix")), Convert.ToString(rcd.Item("Suffix")))

                Idx = cboDefaultDIV.Items.Add(New cListItem(Full, Id))
                If Id = Save Then
                    cboDefaultDIV.SelectedIndex = Idx
                End If

            End While
        Finally
            rcd.Close()
        End Try

        If cboDefaultDIV.SelectedIndex = -1 AndAlso cboDefaultDIV.Items.Count > 0 Then
            cboDefaultDIV.SelectedIndex = 0
        End If

        '   Form 1099-INT Default Recipient
        Save = CInt(Reports.AppState.Company.GetSetting("Recipients", "Id Default INT", "0"))
        ' Same steps again, using FormType 4 and the "Id Default INT" key.
        cmd = New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        cmd.CommandText = _
            "SELECT Id, Prefix, FirstName, MiddleName, LastName, Suffix " + _
            "FROM aRc WHERE FormType = " + CStr(4) + " ORDER BY ListPosition"
        rcd = cmd.ExecuteReader()

        cboDefaultINT.Items.Clear()
        cboDefaultINT.DisplayMember = "Display"
        cboDefaultINT.Items.Add(New cListItem("None Selected", 0))

        Try
            While rcd.Read()

                Id = rcd.Item("Id")

                Full = cGen.FormatName(Reports.AppState.Company.NameFormat, rcd.Item("FirstName"), Convert.ToString(rcd.Item("MiddleName")), rcd.Item("LastName"), Convert.ToString(rcd.Item("Prefix")), Convert.ToString(rcd.Item("Suffix")))

                Idx = cboDefaultINT.Items.Add(New cListItem(Full, Id))
                If Id = Save Then
                    cboDefaultINT.SelectedIndex = Idx
                End If

            End While
        Finally
            rcd.Close()
        End Try

        If cboDefaultINT.SelectedIndex = -1 AndAlso cboDefaultINT.Items.Count > 0 Then
            cboDefaultINT.SelectedIndex = 0
        End If

        '   Form 1099-R Default Recipient
        Save = CInt(Reports.AppState.Company.GetSetting("Recipients", "Id Default R", "0"))
        ' Same steps again, using FormType 8 and the "Id Default R" key.
        cmd = New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        cmd.CommandText = _
            "SELECT Id, Prefix, FirstName, MiddleName, LastName, Suffix " + _
            "FROM aRc WHERE FormType = " + CStr(8) + " ORDER BY ListPosition"
        rcd = cmd.ExecuteReader()

        cboDefaultR.Items.Clear()
        cboDefaultR.DisplayMember = "Display"
        cboDefaultR.Items.Add(New cListItem("None Selected", 0))

        Try
            While rcd.Read()

                Id = rcd.Item("Id")

                Full = cGen.FormatName(Reports.AppState.Company.NameFormat, rcd.Item("FirstName"), Convert.ToString(rcd.Item("MiddleName")), rcd.Item("LastName"), Convert.ToString(rcd.Item("Prefix")), Convert.ToString(rcd.Item("Suffix")))

                Idx = cboDefaultR.Items.Add(New cListItem(Full, Id))
                If Id = Save Then
                    cboDefaultR.SelectedIndex = Idx
                End If

            End While
        Finally
            rcd.Close()
        End Try

        If cboDefaultR.SelectedIndex = -1 AndAlso cboDefaultR.Items.Count > 0 Then
            cboDefaultR.SelectedIndex = 0
        End If


    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Call OnHelpRequested()

    End Sub

    ''' <summary>
    ''' Setting Handled stops F1 help from being passed on to the parent, so only this form's topic
    ''' is shown.
    ''' </summary>
    Private Sub OnHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        hlpevent.Handled = True
        Call OnHelpRequested()

    End Sub

    Private Sub OnHelpRequested()

        ' Both help paths end here and open the "RcSettings" topic with the main form as owner.
        Call cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcSettings")

    End Sub

End Class

End Namespace
