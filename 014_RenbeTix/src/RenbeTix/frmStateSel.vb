Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Lets frmCoMod pick a state to add to the company. The pick is returned as "AB Name" (the
''' abbreviation, a space, then the state's name), or "CANCEL" when the form is closed.
''' </summary>
Public Class frmStateSel

    Private ms_Selection As String = "CANCEL"

    Public Sub New(ByVal ao_Location As Point)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Location = ao_Location
    End Sub

    ''' <summary>
    ''' Fills the list with the states of the given set, shows the form and returns the pick.
    ''' </summary>
    Public Function __n5feceb66ffc86f38d952786c(ByVal ae_Set As cEnum.StateSet) As String
        Dim ls_Entry As String
        Dim ls_Abbreviation As String

        lstStates.Items.Clear()
        For Each ls_Entry In cGen.StateNames(ae_Set)
            If ls_Entry IsNot Nothing AndAlso ls_Entry.Length >= 2 Then
                ls_Abbreviation = ls_Entry.Substring(0, 2)
                If cGen.StateName(ls_Abbreviation) <> "" Then
                    lstStates.Items.Add(ls_Abbreviation & " " & cGen.StateName(ls_Abbreviation))
                End If
            End If
        Next
        If lstStates.Items.Count > 0 Then lstStates.SelectedIndex = 0

        Me.ShowDialog()
        Return ms_Selection
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, lstStates.DoubleClick
        If lstStates.SelectedIndex = -1 Then Exit Sub
        ms_Selection = CStr(lstStates.SelectedItem)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
