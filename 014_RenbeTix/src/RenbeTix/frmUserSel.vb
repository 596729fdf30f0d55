' Lists the active users from the aUser table in an MDI child form and lets the user add, modify
' or delete them. A shared default instance follows the VB6 form pattern: DefInstance builds the
' form on demand, and the constructor registers itself either while DefInstance is building it or
' when the form is the entry point's type. Each visibility change runs ShowData, which reloads the
' list and sets which buttons are enabled. Add and Modify open frmUserMod on a cUser and push this
' form onto AppState.FormStack, and closing this form pops that stack. Delete marks the user
' Deleted and saves it rather than removing the row.
Imports RenbeTix.Common
Imports Reports
Imports System.Reflection
Imports System.Drawing.Printing
Imports Microsoft.Win32
Namespace RenbeTix
Public Class frmUserSel

    ''' <summary>
    ''' Shared default instance returned by DefInstance, which replaces it whenever it is Nothing or
    ''' disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmUserSel
    ''' <summary>
    ''' True only while DefInstance is constructing a new form, so the constructor knows to register
    ''' itself as the default.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' If reflection fails, for example because EntryPoint is Nothing, the exception is
                ' swallowed and the default stays unset.
                Try
                    ' For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
        ' Every instance, default or not, becomes an MDI child of the main form.
        MdiParent = AppState.MainForm
    End Sub

    Public Shared Property DefInstance() As frmUserSel
        Get
            ' A disposed instance, such as one that was closed, is replaced, so callers never get
            ' back a closed form.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmUserSel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmUserSel)
            m_vb6FormDefInstance = value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmUserSel_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        AppState.FormStack.Pop()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim u As New RenbeTix.Common.cUser
        Dim f As New frmUserMod
        f.MdiParent = AppState.MainForm
        f.LoadUser(u)
        ' The stack receives this form each time an editor is opened, and this form's Closed
        ' handler pops one entry.
        AppState.FormStack.Push(Me)
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        ' The button is enabled only when ShowData found at least one user and selected index 0,
        ' so a user is selected here.
        Dim u As cUser = UserList.SelectedItem
        Dim f As New frmUserMod
        f.MdiParent = AppState.MainForm
        f.LoadUser(u)
        AppState.FormStack.Push(Me)
    End Sub

    Private Sub ShowData()
        Dim c As New OleDb.OleDbCommand
        Dim da As New OleDb.OleDbDataAdapter
        Dim cb As New OleDb.OleDbCommandBuilder
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim sql As String
        Dim id As Integer

        UserList.Items.Clear()
        UserList.DisplayMember = "DisplayName"

        ' Populate the listbox.

        Try
            ' The connection is open only for the fill and is closed before the loop, so each
            ' cUser is built with the shared connection closed.
            AppState.Program.Connection.Open()
            sql = "SELECT * FROM aUser"
            c.CommandText = sql
            c.Connection = AppState.Program.Connection
            da.SelectCommand = c
            cb.DataAdapter = da
            ' Fill loads every row, including deleted users, and the loop keeps only Active ones.
            da.Fill(dt)
            AppState.Program.Connection.Close()
            Dim u As cUser
            For Each dr In dt.Rows
                id = CInt(dr("Id"))
                u = New cUser(id, AppState.Program.Connection)
                If u.Status = Support.cEnum.Status.Active Then
                    UserList.Items.Add(u)
                End If
            Next
        Catch e As Exception
            ' Any failure shows the full exception text, and the list keeps whatever users were
            ' added before it.
            MessageBox.Show(e.ToString)
        Finally
            ' Ensures the shared connection is not left open when an exception occurs between Open
            ' and Close.
            If AppState.Program.Connection.State = ConnectionState.Open Then AppState.Program.Connection.Close()
        End Try

        ' Set the enable state of the buttons

        If UserList.Items.Count > 0 Then
            UserList.SelectedIndex = 0
            btnModify.Enabled = True
            btnDelete.Enabled = True
        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If

    End Sub

    Private Sub frmUserSel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged fires on both showing and hiding, so the list reloads each time.
        ShowData()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim u As cUser
        Dim msg As String

        ' If it's a System user, it cannot be deleted.

        u = UserList.SelectedItem
        ' Only RecordType.User records can be deleted, and any other type is refused before asking
        ' for confirmation.
        If u.RecordType <> Support.cEnum.RecordType.User Then
            msg = "This user cannot be deleted."
            MessageBox.Show(msg, "Delete a User", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Ask the user if they really want to delete it.

        msg = DirectCast(UserList.SelectedItem, cUser).DisplayName & ControlChars.CrLf & ControlChars.CrLf
        msg &= "Do you really want to delete this user?"
        If MessageBox.Show(msg, "Delete a User", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            u = UserList.SelectedItem
            ' A soft delete: the status is saved as Deleted, and the reload then drops the user
            ' because only Active users are listed.
            u.Status = Support.cEnum.Status.Deleted
            u.Save(AppState.Program.Connection)
            ShowData()
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmUserSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops it from reaching the parent form, so F1 opens only this
        ' topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(AppState.MainForm, "SysUsers")
    End Sub
End Class
End Namespace
