' Dialog for editing one recipient's comparison line: the calculation method, the rate or amount,
' and which taxes apply. The constructor stores the line, the tax list and an active flag. Load
' fills the controls from them, and OK runs SaveChanges, which writes the edits back into the same
' ComparisonLine object. When "all" is chosen, SaveChanges also copies the checked parts to every
' other recipient row for the same company component and saves each of them. The edited line
' itself is only changed in memory here.
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb
Imports System.Drawing.Printing

Namespace RenbeTix
    Partial Public Class frmRcCmpMod

        ''' <summary>
        ''' When False, Load disables every editing control and the OK button, so the dialog can
        ''' only be viewed and cancelled.
        ''' </summary>
        Private mblnIsActive As Boolean
        ''' <summary>
        ''' SaveChanges writes the edits directly into this object and reads them back when copying
        ''' to other recipients.
        ''' </summary>
        Private mobjComp As ComparisonLine
        ''' <summary>
        ''' Tax items shown in the checklist; each item's IdCoTax is used as a bit position in
        ''' mobjComp.Flags.
        ''' </summary>
        Private malsTaxes As ArrayList

        Friend Sub New(ByVal staReciipent As String, _
                       ByVal objComp As ComparisonLine, _
                       ByVal alsTaxes As ArrayList, _
                       ByVal blnIsActive As Boolean)
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()
            'Add any initialization after the InitializeComponent() call

            mblnIsActive = blnIsActive
            mobjComp = objComp
            malsTaxes = alsTaxes

            Me.txtRecipient.Text = staReciipent

        End Sub

        Private Sub frmRcCmpMod_Load( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

            ' Places the dialog 150 pixels down and right of the main form's corner.
            Me.Top = AppState.MainForm.Top + 150
            Me.Left = AppState.MainForm.Left + 150

            Dim i As Integer
            Dim objTax As TaxItem

            ' Each item's Id is a CmpCalculation value, so the loop below can select the line's
            ' current method by comparing Ids.
            With Me.cboCalculation
                .DisplayMember = "Display"
                .ValueMember = "Id"
                .Items.Add(New cListItem("Hourly Rate", CmpCalculation.Hourly))
                .Items.Add(New cListItem("Piece Rate", CmpCalculation.Piece))
                .Items.Add(New cListItem("Variable Amount", CmpCalculation.Variable))
                .Items.Add(New cListItem("Fixed Amount", CmpCalculation.Amount))
                .Items.Add(New cListItem("Percentage of Sales", CmpCalculation.Percent))
            End With

            With Me.mobjComp
                Me.txtTitle.Text = .Title

                Me.lblRecipient.Enabled = mblnIsActive
                Me.txtRecipient.Enabled = mblnIsActive
                Me.lblTitle.Enabled = mblnIsActive
                Me.txtTitle.Enabled = mblnIsActive
                Me.lblCalculation.Enabled = mblnIsActive
                Me.cboCalculation.Enabled = mblnIsActive
                Me.lblRate.Enabled = mblnIsActive
                Me.txtRate.Enabled = mblnIsActive
                Me.grp.Enabled = mblnIsActive
                Me.btnOK.Enabled = mblnIsActive

                For i = 0 To Me.cboCalculation.Items.Count - 1
                    If CType(Me.cboCalculation.Items.Item(i), cListItem).Id = .Calculation Then
                        Me.cboCalculation.SelectedIndex = i
                        Exit For
                    End If
                Next

                ' The same grouping as in SaveChanges decides which field is shown: a Rate of 12.5
                ' shows "12.50", 0.1234567 shows "0.123457", and a Basis of 100 shows "100.00".
                Select Case .Calculation
                    Case CmpCalculation.Hourly, CmpCalculation.Piece, CmpCalculation.Percent
                        Me.txtRate.Text = Format(.Rate, "0.00####")
                    Case Else
                        Me.txtRate.Text = Format(.Basis, "0.00")
                End Select

            End With

            ' A tax is checked when its IdCoTax bit is set in the line's Flags.
            With Me.lst
                .DisplayMember = "Display"
                For Each objTax In malsTaxes
                    If BitCheck(Me.mobjComp.Flags, objTax.IdCoTax) Then
                        .Items.Add(New cListItem(objTax.Title, objTax.IdCoTax), True)
                    Else
                        .Items.Add(New cListItem(objTax.Title, objTax.IdCoTax), False)
                    End If
                Next
            End With

        End Sub

        ''' <summary>
        ''' Keeps the label in step with the grouping that SaveChanges uses to choose between Rate
        ''' and Basis.
        ''' </summary>
        Private Sub cboCalculation_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles cboCalculation.SelectedIndexChanged

            With Me.cboCalculation
                Select Case CType(.SelectedItem, cListItem).Id
                    Case CmpCalculation.Hourly, CmpCalculation.Piece, CmpCalculation.Percent
                        Me.lblRate.Text = "Rate:"
                    Case Else
                        Me.lblRate.Text = "Amount:"
                End Select
            End With

        End Sub

        ''' <summary>
        ''' The three copy options matter only when changes are pushed to all recipients, so they
        ''' are enabled only while rdoAll is selected.
        ''' </summary>
        Private Sub rdoAll_CheckedChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles rdoAll.CheckedChanged

            Me.chkAllCalculation.Enabled = Me.rdoAll.Checked
            Me.chkAllRate.Enabled = Me.rdoAll.Checked
            Me.chkAllConfiguration.Enabled = Me.rdoAll.Checked

        End Sub

        Private Sub btnOK_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles btnOK.Click

            ' If validation fails the dialog stays open with focus on the rate box.
            If Me.SaveChanges() Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If

        End Sub

        Private Sub btnCancel_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles btnCancel.Click

            Me.DialogResult = DialogResult.Cancel
            Me.Close()

        End Sub

        Private Sub btnHelp_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles btnHelp.Click

            Me.ShowHelp()

        End Sub

        Private Sub frmRcCmpMod_HelpRequested( _
        ByVal sender As Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
        Handles MyBase.HelpRequested

            ' Marking the event handled suppresses the default help processing, so only the
            ' program's own topic is shown.
            hlpevent.Handled = True
            Me.ShowHelp()

        End Sub

        Private Sub ShowHelp()

            ShowHelpTopic(AppState.MainForm, "RcCmpMod")

        End Sub

        Private Function SaveChanges() As Boolean

            ' Validation happens before any field is changed, so a rejected entry leaves the line
            ' untouched.
            If Not IsNumeric(Me.txtRate.Text) Then
                MessageBox.Show("Please enter a valid number.", Me.Text)
                Me.txtRate.Focus()
                Return False
            End If

            With Me.mobjComp
                ' Hourly, Piece and Percent store the entry in Rate and the other methods store it
                ' in Basis; the other field keeps its old value.
                .Calculation = CType(CType(Me.cboCalculation.SelectedItem, cListItem).Id, CmpCalculation)
                Select Case .Calculation
                    Case CmpCalculation.Hourly, CmpCalculation.Piece, CmpCalculation.Percent
                        .Rate = CType(Me.txtRate.Text, Decimal)
                    Case Else
                        .Basis = CType(Me.txtRate.Text, Decimal)
                End Select
            End With

            Dim DbCmd As OleDbCommand
            Dim DbDadp As OleDbDataAdapter
            Dim i As Integer
            Dim intIdTax As Integer
            Dim objComp As RecipientComponent
            Dim row As DataRow
            Dim tbl As DataTable
            Dim strFlags As String

            ' Every listed tax sets or clears its bit, so Flags matches the checklist afterwards;
            ' bits for taxes not in the list keep their old values.
            strFlags = Me.mobjComp.Flags
            For i = 0 To Me.lst.Items.Count - 1
                intIdTax = CType(Me.lst.Items.Item(i), cListItem).Id
                If Me.lst.GetItemCheckState(i) = CheckState.Checked Then
                    strFlags = BitSet(strFlags, intIdTax)
                Else
                    strFlags = BitReset(strFlags, intIdTax)
                End If
            Next
            Me.mobjComp.Flags = strFlags

            ' Copies the edits to every other recipient that has the same company component,
            ' identified by IdCoCmp with IdRc different from this line's recipient.
            If Me.rdoAll.Checked Then

                Cursor.Current = Cursors.WaitCursor

                DbCmd = New OleDbCommand()
                DbCmd.Connection = AppState.Company.Connection
                ' OleDb uses positional "?" parameters, so the AddWithValue calls must stay in
                ' this order; the parameter names are not used for matching.
                DbCmd.CommandText = _
                    "SELECT Id FROM aRcCmp " & _
                    "WHERE IdCoCmp = ? " & _
                    "AND IdRc <> ?"
                DbCmd.Parameters.AddWithValue("@IdCoCmp", Me.mobjComp.IdCoCmp)
                DbCmd.Parameters.AddWithValue("@IdRc", Me.mobjComp.IdRc)
                DbDadp = New OleDbDataAdapter()
                DbDadp.SelectCommand = DbCmd
                tbl = New DataTable()
                DbDadp.Fill(tbl)

                For Each row In tbl.Rows
                    ' Each row's component is loaded by Id, only the checked parts are
                    ' overwritten, and it is saved at once. Rate and Basis are copied together, so
                    ' the field not edited here is copied as well.
                    objComp = New RecipientComponent(CType(row.Item("Id"), Integer))
                    If Me.chkAllCalculation.Checked Then objComp.Calculation = mobjComp.Calculation
                    If Me.chkAllRate.Checked Then
                        objComp.Rate = mobjComp.Rate
                        objComp.Basis = mobjComp.Basis
                    End If
                    If Me.chkAllConfiguration.Checked Then objComp.Flags = mobjComp.Flags
                    objComp.Save()
                Next

            End If

            ' Runs whether or not the copy was done, restoring the cursor set before the query.
            Cursor.Current = Cursors.Default

            Return True

        End Function

    End Class
End Namespace
