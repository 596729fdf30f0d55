Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
''' <summary>
''' Edits one company tax or deduction (aCoDed) for frmCoFacSel and EmployeeSelectForm; control
''' values are written back into the Deduction only when Save runs. Id is the saved row's Id.
''' </summary>
Public Class frmCoDedMod

    Dim mi_Id As Integer

    'Was a change made to the form?
    Dim mb_Changed As Boolean

    Dim moCoDed As Deduction

#Region " Setup and Teardown "

    Public Sub New(ByVal ao_CoDed As Deduction)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        moCoDed = ao_CoDed
        mi_Id = moCoDed.Id

        Display()
        mb_Changed = False
    End Sub

#End Region

#Region " Sub Displays - Fills - Populates "

    Private Sub Display()
        Dim iChild As Integer
        Dim eCalc As DedCalculation

        grpTech.Visible = AppState.RegistrySettings.TechSupport

        If moCoDed.TaxDed = TaxDeductionKind.Tax Then
            Me.Text = IIf(moCoDed.Id = 0, " Add a New Tax", " Modify a Tax")
        Else
            Me.Text = IIf(moCoDed.Id = 0, " Add a New Deduction", " Modify a Deduction")
        End If

        cboPayer.DisplayMember = "Display"
        cboPayer.Items.Add(New cListItem("Employee", DedPayer.Employee))
        cboPayer.Items.Add(New cListItem("Company", DedPayer.Company))

        cboCalculation.DisplayMember = "Display"
        For Each eCalc In New DedCalculation() {DedCalculation.Percent, DedCalculation.CoPercent, DedCalculation.Variable, _
                DedCalculation.Fixed, DedCalculation.Hourly, DedCalculation.CoHourly, DedCalculation.Annual, _
                DedCalculation.Piece, DedCalculation.PercentAfterTax, DedCalculation.NoCalc}
            cboCalculation.Items.Add(New cListItem(DedCalculationAsString(eCalc), eCalc))
        Next

        With moCoDed
            txtTitle.Text = .Title
            txtAbbreviation.Text = .Abbreviation

            For iChild = 0 To cboPayer.Items.Count - 1
                If DirectCast(cboPayer.Items(iChild), cListItem).Id = .Payer Then
                    cboPayer.SelectedIndex = iChild
                    Exit For
                End If
            Next

            For iChild = 0 To cboCalculation.Items.Count - 1
                If DirectCast(cboCalculation.Items(iChild), cListItem).Id = .Calculation Then
                    cboCalculation.SelectedIndex = iChild
                    Exit For
                End If
            Next
            ' A calculation outside the usual list (a federal or state formula) is added so it
            ' stays as it is.
            If cboCalculation.SelectedIndex = -1 AndAlso .Calculation <> 0 Then
                cboCalculation.SelectedIndex = cboCalculation.Items.Add(New cListItem(DedCalculationAsString(.Calculation), .Calculation))
            End If

            txtRate.Text = Format(.Rate0, "0.0000")
            txtBasis.Text = Format(.Basis, "0.00")
            txtWagebase.Text = Format(.Wagebase, "0.00")
            txtW2Code.Text = .W2Code
            txtTaxState.Text = .TaxState

            'tech support only
            txtId.Text = CStr(.Id)
            txtStatus.Text = CStr(CInt(.Status))
            txtAnchor.Text = CStr(CInt(.Anchor))
        End With
    End Sub

#End Region

#Region " Form Events "

    Private Sub OnClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim i_Answer As DialogResult

        If mb_Changed Then
            i_Answer = MessageBox.Show("Do you want to save the changes?", "Tax and Deduction Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If i_Answer = DialogResult.Yes Then
                e.Cancel = Not Save()
                If Not e.Cancel Then Me.DialogResult = Windows.Forms.DialogResult.OK
            ElseIf i_Answer = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Save() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mb_Changed = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, txtAbbreviation.TextChanged, _
            cboPayer.SelectedIndexChanged, cboCalculation.SelectedIndexChanged, txtRate.TextChanged, txtBasis.TextChanged, _
            txtWagebase.TextChanged, txtW2Code.TextChanged, txtTaxState.TextChanged, txtStatus.TextChanged, txtAnchor.TextChanged
        mb_Changed = True
    End Sub

    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtAbbreviation.Validating
        If AppState.User.Setting_AutoCapitals Then CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
    End Sub

    Private Sub TabOnEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, _
            txtAbbreviation.KeyPress, cboPayer.KeyPress, cboCalculation.KeyPress, txtRate.KeyPress, txtBasis.KeyPress, _
            txtWagebase.KeyPress, txtW2Code.KeyPress, txtTaxState.KeyPress
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then
            SendTab()
            e.Handled = True
        End If
    End Sub

#End Region

#Region " End User Methods "

    ''' <summary>
    ''' Returns False when the title is blank or a number is not numeric; nothing is written then.
    ''' </summary>
    Private Function Save() As Boolean
        Dim s_Title As String = txtTitle.Text.Trim()

        If s_Title = "" Then
            MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTitle.Focus()
            Return False
        End If
        For Each txt As TextBox In New TextBox() {txtRate, txtBasis, txtWagebase}
            If Not IsNumeric(txt.Text) Then
                MessageBox.Show("Please enter a number.", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txt.Focus()
                Return False
            End If
        Next

        With moCoDed
            .Title = s_Title
            ' A blank abbreviation defaults to the start of the title, as long as the box allows.
            If txtAbbreviation.Text.Trim() = "" Then
                .Abbreviation = Microsoft.VisualBasic.Left(s_Title, txtAbbreviation.MaxLength)
            Else
                .Abbreviation = txtAbbreviation.Text.Trim()
            End If
            If cboPayer.SelectedIndex <> -1 Then .Payer = CType(DirectCast(cboPayer.SelectedItem, cListItem).Id, DedPayer)
            If cboCalculation.SelectedIndex <> -1 Then .Calculation = CType(DirectCast(cboCalculation.SelectedItem, cListItem).Id, DedCalculation)
            .Rate0 = CDec(txtRate.Text)
            .Basis = CDec(txtBasis.Text)
            .Wagebase = CDec(txtWagebase.Text)
            .W2Code = txtW2Code.Text.Trim()
            .TaxState = txtTaxState.Text.Trim()
            If grpTech.Visible Then
                .Status = CType(CInt(txtStatus.Text), Status)
                .Anchor = CType(CInt(txtAnchor.Text), DedAnchor)
            End If

            .Save()
            mi_Id = .Id
        End With

        mb_Changed = False
        Return True
    End Function

    ''' <summary>
    ''' The id of the object added/modified
    ''' </summary>
    ReadOnly Property Id() As Integer
        Get
            Return mi_Id
        End Get
    End Property

#End Region

#Region " Help "

    Private Sub OnClick_Help(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowScreenHelp()
    End Sub
    Private Sub OnRequest_Help(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowScreenHelp()
    End Sub
    Private Sub ShowScreenHelp()
        ShowHelpTopic(AppState.MainForm, "CoDedMod")
    End Sub

#End Region

End Class
End Namespace
