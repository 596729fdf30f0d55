' Pairs a text box that holds the value with a combo box of state names that serves only for
' picking one. Opening the drop-down preselects the item whose first two characters match the
' text, with SettingComboFromTextBox cleared so that the preselection is ignored. A later user
' selection copies the item's first two characters into the text box and empties the combo. Style
' reloads the list, and the text box's TextChanged and KeyPress are raised again as this control's
' own events.
Imports RenbeTix.Support
Public Class StatePicker
    Public Event TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Private sStyle As cEnum.StateSet = cEnum.StateSet.All
    Private SettingComboFromTextBox As Boolean
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        SetCboList()
    End Sub
#Region "Properties"
    Public Property Style() As cEnum.StateSet
        Get
            Return sStyle
        End Get
        Set(ByVal value As cEnum.StateSet)
            sStyle = value
            SetCboList()
        End Set
    End Property
    Public Overrides Property Text() As String
        Get
            Return txt.Text
        End Get
        Set(ByVal Value As String)
            txt.Text = Value
        End Set
    End Property
#End Region
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo.SelectedIndexChanged
        ' Selections are ignored before the first drop-down and during its preselection; after
        ' that the flag stays True.
        If Not SettingComboFromTextBox Then Return
        ' Each item needs at least two characters, because Substring(0, 2) throws on shorter text.
        txt.Text = cbo.Text.Substring(0, 2)
        cbo.Text = ""
        txt.Focus()
    End Sub
    Private Sub cbo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo.DropDown
        SettingComboFromTextBox = False
        ' Clearing first means no item is shown selected when the text matches none of them.
        cbo.SelectedIndex = -1
        For Index As Integer = 0 To cbo.Items.Count - 1
            If txt.Text = CType(cbo.Items(Index), String).Substring(0, 2) Then
                cbo.SelectedIndex = Index
                Exit For
            End If
        Next
        SettingComboFromTextBox = True
    End Sub
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.TextChanged
        RaiseEvent TextChanged(sender, e)
    End Sub
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        RaiseEvent KeyPress(sender, e)
    End Sub
    Private Sub SetCboList()
        Dim Index As Integer
        Dim States As String() = cGen.StateNames(sStyle)
        cbo.Items.Clear()
        ' The loop starts at 1, so element 0 is skipped; a five-element array adds elements 1 to
        ' 4, which makes four items.
        For Index = 1 To States.GetUpperBound(0)
            cbo.Items.Add(States(Index))
        Next
    End Sub

    Private Sub StatePickerBack(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        If Me.Enabled Then
            txt.BackColor = SystemColors.Window
            txt.ForeColor = SystemColors.WindowText
            lbl.BackColor = SystemColors.Window
        Else
            txt.BackColor = SystemColors.Control
            txt.ForeColor = SystemColors.ControlText
            lbl.BackColor = SystemColors.Control
        End If
    End Sub
End Class
