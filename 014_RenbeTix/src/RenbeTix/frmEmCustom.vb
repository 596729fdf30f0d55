' Lets the user edit eight custom field definitions (title, abbreviation, field type) for one
' record category, employees or Form 1099 recipients, in a child window of the main form. A shared
' instance lets GetInstance hand back the same live form until it is disposed. On construction,
' slots 0 to 7 are read through clsCoCustom into matching controls. OK writes every slot back and
' closes the form, and Cancel closes without saving. Every edit or selection change sets the dirty
' flag.
Imports System.ComponentModel

Namespace RenbeTix
Partial Public Class frmEmCustom
#Region " Custom Form Code "

    Friend Shared Function GetInstance(ByVal Category As Support.cEnum.RecordCategory) As frmEmCustom
        ' A closed form is disposed, so reopening builds a new one. If a live form exists, it is
        ' returned as is, even when it was built for a different category.
        If _instancia Is Nothing OrElse _instancia.IsDisposed Then
            ' While cerrando is True, the constructor claims the shared slot itself, before
            ' InitializeComponent and LoadFormData run.
            cerrando = True
            _instancia = New frmEmCustom(Category)
            cerrando = False
        End If
        Return _instancia
    End Function
    ''' <summary>
    ''' Overwrites the shared reference directly; Category is ignored, and passing Nothing makes the
    ''' next GetInstance build a fresh form.
    ''' </summary>
    Friend Shared Sub SetInstance(ByVal Category As Support.cEnum.RecordCategory, ByVal Value As frmEmCustom)
        _instancia = Value
    End Sub
    Friend Sub New(ByVal Category As Support.cEnum.RecordCategory)
        MyBase.New()

        ' Only an empty slot is claimed, so a second form built directly never displaces the
        ' registered one.
        If _instancia Is Nothing Then
            If cerrando Then
                _instancia = Me
            Else
                Try
                    ' The form also registers itself when its type declares the assembly entry
                    ' point, so a form started as the entry point is still tracked as the single
                    ' instance.
                    If Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
                        _instancia = Me
                    End If
                Catch
                    'No entry point.
                End Try
            End If
        End If

        'Requerido por Windows Form Designer
        InitializeComponent()

        ' Must be set before LoadFormData, which picks the caption and the eight records by this
        ' category.
        Me.Category = Category

        ' Setting control values here raises the change handlers wired by InitializeComponent, so
        ' dirty may already be True once loading finishes.
        LoadFormData()

        ' Assigned last; Windows Forms throws if the main form is not an MDI container.
        MdiParent = Reports.AppState.MainForm
    End Sub
    Private Shared _instancia As frmEmCustom
    Private Shared cerrando As Boolean

    ''' <summary>
    ''' Set to True by cbo_SelectedIndexChanged on any edit; it is never reset to False.
    ''' </summary>
    Private dirty As Boolean
    Private Category As Support.cEnum.RecordCategory
#End Region
#Region " Code Added by Programmer "

    ''' <summary>
    ''' Any category other than the two listed keeps the caption from the designer. Slot N fills
    ''' txtTitleN and txtAbbreviationN but FieldTypeCombo(N+1). FieldType is used directly as the
    ''' combo index, so a stored value outside the combo's item range throws.
    ''' </summary>
    Private Sub LoadFormData()
        Select Case Category
            Case Support.cEnum.RecordCategory.Employees
                Me.Text = " Custom Fields: Employees"
            Case Support.cEnum.RecordCategory.Form1099
                Me.Text = " Custom Fields: Form 1099 Recipients"
        End Select

        Dim Custom1 As New clsCoCustom(Category, 0)
        txtTitle0.Text = Custom1.Title
        txtAbbreviation0.Text = Custom1.Abbreviation
        FieldTypeCombo1.SelectedIndex = Custom1.FieldType

        Custom1 = New clsCoCustom(Category, 1)
        txtTitle1.Text = Custom1.Title
        txtAbbreviation1.Text = Custom1.Abbreviation
        FieldTypeCombo2.SelectedIndex = Custom1.FieldType

        Custom1 = New clsCoCustom(Category, 2)
        txtTitle2.Text = Custom1.Title
        txtAbbreviation2.Text = Custom1.Abbreviation
        FieldTypeCombo3.SelectedIndex = Custom1.FieldType

        Custom1 = New clsCoCustom(Category, 3)
        txtTitle3.Text = Custom1.Title
        txtAbbreviation3.Text = Custom1.Abbreviation
        FieldTypeCombo4.SelectedIndex = Custom1.FieldType

        Custom1 = New clsCoCustom(Category, 4)
        txtTitle4.Text = Custom1.Title
        txtAbbreviation4.Text = Custom1.Abbreviation
        FieldTypeCombo5.SelectedIndex = Custom1.FieldType

        Custom1 = New clsCoCustom(Category, 5)
        txtTitle5.Text = Custom1.Title
        txtAbbreviation5.Text = Custom1.Abbreviation
        FieldTypeCombo6.SelectedIndex = Custom1.FieldType

        Custom1 = New clsCoCustom(Category, 6)
        txtTitle6.Text = Custom1.Title
        txtAbbreviation6.Text = Custom1.Abbreviation
        FieldTypeCombo7.SelectedIndex = Custom1.FieldType

        Custom1 = New clsCoCustom(Category, 7)
        txtTitle7.Text = Custom1.Title
        txtAbbreviation7.Text = Custom1.Abbreviation
        FieldTypeCombo8.SelectedIndex = Custom1.FieldType
    End Sub
    ''' <summary>
    ''' Each slot is loaded fresh, overwritten from the controls and saved on its own. An exception
    ''' from one Save leaves earlier slots written and skips the rest. The function always returns
    ''' True when it finishes.
    ''' </summary>
    Private Function SaveFormData() As Boolean

        Dim Custom1 As New clsCoCustom(Category, 0)
        Dim Save_Abbreviation As String

        Custom1.Title = txtTitle0.Text
        Save_Abbreviation = txtAbbreviation0.Text
        ' A blank abbreviation falls back to the title cut to 8 characters. For example,
        ' "Emergency Contact" becomes "Emergenc", "Dept" stays "Dept", and a blank title leaves it
        ' blank.
        If Save_Abbreviation = "" Then
            Save_Abbreviation = txtTitle0.Text
            If Save_Abbreviation.Length > 8 Then Save_Abbreviation = Save_Abbreviation.Substring(0, 8)
        End If
        Custom1.Abbreviation = Save_Abbreviation
        ' SelectedIndex is -1 when nothing is chosen, and that value is stored as the field type
        ' unchanged.
        Custom1.FieldType = FieldTypeCombo1.SelectedIndex
        Custom1.Save()

        Custom1 = New clsCoCustom(Category, 1)
        Custom1.Title = txtTitle1.Text
        Save_Abbreviation = txtAbbreviation1.Text
        If Save_Abbreviation = "" Then
            Save_Abbreviation = txtTitle1.Text
            If Save_Abbreviation.Length > 8 Then Save_Abbreviation = Save_Abbreviation.Substring(0, 8)
        End If
        Custom1.Abbreviation = Save_Abbreviation
        Custom1.FieldType = FieldTypeCombo2.SelectedIndex
        Custom1.Save()

        Custom1 = New clsCoCustom(Category, 2)
        Custom1.Title = txtTitle2.Text
        Save_Abbreviation = txtAbbreviation2.Text
        If Save_Abbreviation = "" Then
            Save_Abbreviation = txtTitle2.Text
            If Save_Abbreviation.Length > 8 Then Save_Abbreviation = Save_Abbreviation.Substring(0, 8)
        End If
        Custom1.Abbreviation = Save_Abbreviation
        Custom1.FieldType = FieldTypeCombo3.SelectedIndex
        Custom1.Save()

        Custom1 = New clsCoCustom(Category, 3)
        Custom1.Title = txtTitle3.Text
        Save_Abbreviation = txtAbbreviation3.Text
        If Save_Abbreviation = "" Then
            Save_Abbreviation = txtTitle3.Text
            If Save_Abbreviation.Length > 8 Then Save_Abbreviation = Save_Abbreviation.Substring(0, 8)
        End If
        Custom1.Abbreviation = Save_Abbreviation
        Custom1.FieldType = FieldTypeCombo4.SelectedIndex
        Custom1.Save()

        Custom1 = New clsCoCustom(Category, 4)
        Custom1.Title = txtTitle4.Text
        Save_Abbreviation = txtAbbreviation4.Text
        If Save_Abbreviation = "" Then
            Save_Abbreviation = txtTitle4.Text
            If Save_Abbreviation.Length > 8 Then Save_Abbreviation = Save_Abbreviation.Substring(0, 8)
        End If
        Custom1.Abbreviation = Save_Abbreviation
        Custom1.FieldType = FieldTypeCombo5.SelectedIndex
        Custom1.Save()

        Custom1 = New clsCoCustom(Category, 5)
        Custom1.Title = txtTitle5.Text
        Save_Abbreviation = txtAbbreviation5.Text
        If Save_Abbreviation = "" Then
            Save_Abbreviation = txtTitle5.Text
            If Save_Abbreviation.Length > 8 Then Save_Abbreviation = Save_Abbreviation.Substring(0, 8)
        End If
        Custom1.Abbreviation = Save_Abbreviation
        Custom1.FieldType = FieldTypeCombo6.SelectedIndex
        Custom1.Save()

        Custom1 = New clsCoCustom(Category, 6)
        Custom1.Title = txtTitle6.Text
        Save_Abbreviation = txtAbbreviation6.Text
        If Save_Abbreviation = "" Then
            Save_Abbreviation = txtTitle6.Text
            If Save_Abbreviation.Length > 8 Then Save_Abbreviation = Save_Abbreviation.Substring(0, 8)
        End If
        Custom1.Abbreviation = Save_Abbreviation
        Custom1.FieldType = FieldTypeCombo7.SelectedIndex
        Custom1.Save()

        Custom1 = New clsCoCustom(Category, 7)
        Custom1.Title = txtTitle7.Text
        Save_Abbreviation = txtAbbreviation7.Text
        If Save_Abbreviation = "" Then
            Save_Abbreviation = txtTitle7.Text
            If Save_Abbreviation.Length > 8 Then Save_Abbreviation = Save_Abbreviation.Substring(0, 8)
        End If
        Custom1.Abbreviation = Save_Abbreviation
        Custom1.FieldType = FieldTypeCombo8.SelectedIndex
        Custom1.Save()

        Return True

    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The form closes only when the save reports success; an exception from a Save leaves it
        ' open.
        If SaveFormData() Then Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' One handler serves all 24 inputs, because only the fact that something changed matters, not
    ''' which control changed.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldTypeCombo1.SelectedIndexChanged, FieldTypeCombo2.SelectedIndexChanged, FieldTypeCombo3.SelectedIndexChanged, FieldTypeCombo4.SelectedIndexChanged, FieldTypeCombo5.SelectedIndexChanged, FieldTypeCombo6.SelectedIndexChanged, FieldTypeCombo7.SelectedIndexChanged, FieldTypeCombo8.SelectedIndexChanged, txtTitle0.TextChanged, txtTitle1.TextChanged, txtTitle2.TextChanged, txtTitle3.TextChanged, txtTitle4.TextChanged, txtTitle5.TextChanged, txtTitle6.TextChanged, txtTitle7.TextChanged, txtAbbreviation0.TextChanged, txtAbbreviation1.TextChanged, txtAbbreviation2.TextChanged, txtAbbreviation3.TextChanged, txtAbbreviation4.TextChanged, txtAbbreviation5.TextChanged, txtAbbreviation6.TextChanged, txtAbbreviation7.TextChanged
        Me.dirty = True
    End Sub
    Private Sub input_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle0.KeyPress, txtTitle1.KeyPress, txtTitle2.KeyPress, txtTitle3.KeyPress, txtTitle4.KeyPress, txtTitle5.KeyPress, txtTitle6.KeyPress, txtTitle7.KeyPress, txtAbbreviation0.KeyPress, txtAbbreviation1.KeyPress, txtAbbreviation2.KeyPress, txtAbbreviation3.KeyPress, txtAbbreviation4.KeyPress, txtAbbreviation5.KeyPress, txtAbbreviation6.KeyPress, txtAbbreviation7.KeyPress, FieldTypeCombo1.KeyPress, FieldTypeCombo2.KeyPress, FieldTypeCombo3.KeyPress, FieldTypeCombo4.KeyPress, FieldTypeCombo5.KeyPress, FieldTypeCombo6.KeyPress, FieldTypeCombo7.KeyPress, FieldTypeCombo8.KeyPress
        ' Character 13 is Enter. Because And does not short-circuit, the user setting is read on
        ' every key press.
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            ' Marking the key as handled stops the Enter character from reaching the control after
            ' focus has moved on.
            e.Handled = True
        End If
    End Sub
    Private Sub input_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle0.Validating, txtTitle1.Validating, txtTitle2.Validating, txtTitle3.Validating, txtTitle4.Validating, txtTitle5.Validating, txtTitle6.Validating, txtTitle7.Validating, txtAbbreviation0.Validating, txtAbbreviation1.Validating, txtAbbreviation2.Validating, txtAbbreviation3.Validating, txtAbbreviation4.Validating, txtAbbreviation5.Validating, txtAbbreviation6.Validating, txtAbbreviation7.Validating
        ' Validating fires as focus leaves a text box, so the reformatted text is what
        ' SaveFormData later reads.
        If Reports.AppState.User.Setting_AutoCapitals Then
            DirectCast(sender, TextBox).Text = Support.cGen.ProperNoun(DirectCast(sender, TextBox).Text)
        End If
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    ''' <summary>
    ''' Marking the event as handled keeps F1 help from also reaching parent controls.
    ''' </summary>
    Private Sub frmEmCustom_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    ''' <summary>
    ''' The topic follows the category; any other category shows no help.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case Category
            Case Support.cEnum.RecordCategory.Employees
                Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "EmCustom")
            Case Support.cEnum.RecordCategory.Form1099
                Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcCustom")
        End Select
    End Sub

#End Region

End Class
End Namespace
