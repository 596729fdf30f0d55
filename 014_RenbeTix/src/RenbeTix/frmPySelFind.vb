Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Finds an employee in PaySelectForm2's list of employees to be paid by name, social security
''' number or employee number; each Find Next selects the next match after the last one found.
''' </summary>
Public Class frmPySelFind

    Private mo_List As ListBox
    Private mi_Last As Integer = -1

    Public Sub New(ByVal ao_List As ListBox)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_List = ao_List
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim ls_Search As String = txtSearch.Text.Trim().ToUpper()
        Dim li_Count As Integer = mo_List.Items.Count
        Dim li_Index As Integer
        Dim li As cListItem

        lblResults.Visible = False
        If ls_Search = "" Or li_Count = 0 Then
            txtSearch.Focus()
            Exit Sub
        End If

        For i As Integer = 1 To li_Count
            li_Index = (mi_Last + i) Mod li_Count
            li = CType(mo_List.Items(li_Index), cListItem)
            If li.Display.ToUpper().Contains(ls_Search) OrElse ("" & li.Key).ToUpper().Contains(ls_Search) _
                    OrElse ("" & li.KeyAux).ToUpper().Contains(ls_Search) Then
                mo_List.ClearSelected()
                mo_List.SelectedIndex = li_Index
                mo_List.TopIndex = li_Index
                mi_Last = li_Index
                Exit Sub
            End If
        Next

        lblResults.Text = "No matches for " & txtSearch.Text.Trim()
        lblResults.Visible = True
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' A new search starts again from the top of the list.
        mi_Last = -1
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
