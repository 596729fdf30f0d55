Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Picks one report stack of the open company for a stack set (frmRpStackSetMod's Add button). The
''' chosen stack's Id and name are read back through IdCoStack and CoStackName after OK.
''' </summary>
Public Class frmRpStackSetList

    Private mi_IdCoStack As Integer
    Private ms_CoStackName As String = ""

    Public ReadOnly Property IdCoStack() As Integer
        Get
            Return mi_IdCoStack
        End Get
    End Property

    Public ReadOnly Property CoStackName() As String
        Get
            Return ms_CoStackName
        End Get
    End Property

    Private Sub frmRpStackSetList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmd As New OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        cmd.Connection = Reports.AppState.Company.Connection
        cmd.CommandText = "SELECT Id, Name FROM aRpStack ORDER BY Name"
        reader = cmd.ExecuteReader()
        lst.DisplayMember = "Display"
        lst.Items.Clear()
        While reader.Read()
            lst.Items.Add(New cListItem(CStr(reader("Name")), CInt(reader("Id"))))
        End While
        reader.Close()
        If lst.Items.Count > 0 Then lst.SelectedIndex = 0
        btnOK.Enabled = lst.Items.Count > 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick
        If lst.SelectedItem Is Nothing Then Exit Sub
        mi_IdCoStack = CType(lst.SelectedItem, cListItem).Id
        ms_CoStackName = CType(lst.SelectedItem, cListItem).Display
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpStackSet_Setup")
    End Sub

End Class
End Namespace
