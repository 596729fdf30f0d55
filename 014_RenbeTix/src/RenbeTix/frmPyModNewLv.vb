Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Picks the leave type for a new leave line in frmPyMod. Only the types already on the payroll
''' record are offered; Index is the Index of the chosen record item.
''' </summary>
Public Class frmPyModNewLv

    Private mi_Index As Integer

    Friend Sub New(ByVal ao_LeaveItems As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim lv As Reports.LeavePolicy
        Dim seen As New ArrayList

        lstLeave.DisplayMember = "Display"
        For Each lv In ao_LeaveItems
            ' One entry per leave type; its first line stands for it.
            If Not seen.Contains(lv.IdCoLv) Then
                seen.Add(lv.IdCoLv)
                lstLeave.Items.Add(New cListItem(lv.Title, lv.Index))
            End If
        Next
        If lstLeave.Items.Count > 0 Then lstLeave.SelectedIndex = 0
        btnOK.Enabled = lstLeave.Items.Count > 0
    End Sub

    ''' <summary>
    ''' The Index of the leave item chosen.
    ''' </summary>
    ReadOnly Property Index() As Integer
        Get
            Return mi_Index
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, lstLeave.DoubleClick
        If lstLeave.SelectedIndex = -1 Then Exit Sub
        mi_Index = CType(lstLeave.SelectedItem, cListItem).Id
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
