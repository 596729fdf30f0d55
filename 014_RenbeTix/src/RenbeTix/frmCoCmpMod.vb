' Lets the user add or edit one compensation record in a dialog. The constructor takes a
' ComparisonRecord, and Display fills the title, calculation, 1099 box and raw technical fields
' from it, plus the report-code check boxes and a checked list of active taxes read from the
' company database. Every edit handler sets a shared dirty flag, and the four report-code check
' boxes keep their bits in step with the report-code text box. Save checks the title, copies every
' control back into the record, merges the checked taxes into the record's flag bits and calls the
' record's own Save. OK saves before closing; closing with unsaved edits asks whether to save, and
' a failed save keeps the form open.
Option Strict On
Option Explicit On 

#Region " Imports "

Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

#End Region


Namespace RenbeTix

''' <summary>
''' Every path that edits a control ends by setting mbChanged, and both Display and a successful
''' Save clear it, so the flag means edits since the last load or save.
''' </summary>
Public Class frmCoCmpMod

    ''' <summary>
    ''' Display runs inside the constructor, so the form is fully filled before the caller shows it;
    ''' the record must not be Nothing, since its Id is read at once.
    ''' </summary>
    Public Sub New(ByVal ao_CoCmp As ComparisonRecord)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        moCoCmp = ao_CoCmp
        ' Kept apart from the record so the Id property can report it; Save refreshes it from the
        ' record after each save.
        mnCmpId = moCoCmp.Id

        'Show the company's information
        Display()

    End Sub


    '
    ' Module level variables
    '
    Private mnCmpId As Integer
    ''' <summary>
    ''' Read from the user's permissions on each Display; it gates every editable control and the OK
    ''' button.
    ''' </summary>
    Private mbCan_CoCmp_Edit As Boolean
    ''' <summary>
    ''' Set by the TextChanged, CheckedChanged, ItemCheck and selection handlers, and cleared at the
    ''' end of Display and after a successful Save; the Closing handler reads it to decide whether
    ''' to prompt.
    ''' </summary>
    Private mbChanged As Boolean

    '
    ' Module level objects
    '
    Private moCoCmp As ComparisonRecord


    '-----------------------------------------------------------------------------
    ' Procedure: Display
    ' Purpose:   Display the current data
    ' Inputs:    none
    ' Returns:   the new company id
    '-----------------------------------------------------------------------------
    Public Function Display() As Integer

        '
        ' Local variables
        '
        Dim nIndex As Integer

        '
        ' Security
        '
        mbCan_CoCmp_Edit = Reports.AppState.Permissions.Checked(UserPermission.CoCmp_Edit)

        ' The form is resized to end 25 pixels past either the technical group or the Help button,
        ' so the raw technical fields are hidden unless the session is in tech support mode.
        If Reports.AppState.Session.Pg.TechSupport Then
            Me.Width = Me.grpTech.Left + Me.grpTech.Width + 25
            Me.grpTech.Visible = True
        Else
            Me.Width = Me.btnHelp.Left + Me.btnHelp.Width + 25
            Me.grpTech.Visible = False
        End If

        '
        ' Set up the title
        '
        If moCoCmp.Id = 0 Then
            ' A record with Id zero is treated as new.
            Me.Text = " Add a New Compensation"
        Else
            Me.Text = " Modify a Compensation"
        End If

        '
        ' Set up the dropdown lists
        '
        With Me.cboCalculation
            ' Five calculation choices are offered; each list item carries its enum value as Id,
            ' which the selection loop and Save match against.
            .DisplayMember = "Display"
            .Items.Add(New cListItem(cGen.CmpCalculationAsString(CmpCalculation.Fixed), CmpCalculation.Fixed))
            .Items.Add(New cListItem(cGen.CmpCalculationAsString(CmpCalculation.Percent_Net), CmpCalculation.Percent_Net))
            .Items.Add(New cListItem(cGen.CmpCalculationAsString(CmpCalculation.Per_Unit), CmpCalculation.Per_Unit))
            .Items.Add(New cListItem(cGen.CmpCalculationAsString(CmpCalculation.Percent_Gross), CmpCalculation.Percent_Gross))
            .Items.Add(New cListItem(cGen.CmpCalculationAsString(CmpCalculation.Commission), CmpCalculation.Commission))
        End With

        With Me.cboBox
            .DisplayMember = "Display"
            ' Custom is offered for every form type; the other boxes depend on the record's form
            ' type, and a form type not listed below gets Custom alone.
            .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Custom), Form1099Box.Custom))
            Select Case moCoCmp.FormType
                Case Form1099Type.Misc
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_Rent), Form1099Box.Misc_Rent))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_Royalty), Form1099Box.Misc_Royalty))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_Other_Income), Form1099Box.Misc_Other_Income))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_Fed_Tax_W), Form1099Box.Misc_Fed_Tax_W))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_Fishing_Boat_Proc), Form1099Box.Misc_Fishing_Boat_Proc))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_Medical_Pmts), Form1099Box.Misc_Medical_Pmts))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_Nonemployee_Comp), Form1099Box.Misc_Nonemployee_Comp))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_Substitute_PmtsI), Form1099Box.Misc_Substitute_PmtsI))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_Substitute_PmtsII), Form1099Box.Misc_Substitute_PmtsII))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_State_Tax_W_o), Form1099Box.Misc_State_Tax_W_o))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_State_Tax_W), Form1099Box.Misc_State_Tax_W))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Misc_State_Tax_W_q), Form1099Box.Misc_State_Tax_W_q))
                Case Form1099Type.Dividend
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Div_Ord), Form1099Box.Div_Ord))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Div_Qua), Form1099Box.Div_Qua))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Div_Cap), Form1099Box.Div_Cap))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Div_Fed_Tax_W), Form1099Box.Div_Fed_Tax_W))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Div_Sec_199_Dividends), Form1099Box.Div_Sec_199_Dividends))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Div_State_Tax_W_o), Form1099Box.Div_State_Tax_W_o))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Div_State_Tax_W_p), Form1099Box.Div_State_Tax_W_p))
                Case Form1099Type.Interest
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Int_Int), Form1099Box.Int_Int))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Int_Pre_Pen), Form1099Box.Int_Pre_Pen))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Int_US_Sav_Bonds), Form1099Box.Int_US_Sav_Bonds))
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.Int_Fed_Tax_W), Form1099Box.Int_Fed_Tax_W))
                ' The R form type has a single box.
                Case Form1099Type.R
                    .Items.Add(New cListItem(cGen.Form1099BoxAsString(Form1099Box.R), Form1099Box.R))
            End Select
        End With

        '
        ' Set the values
        '
        With moCoCmp
            Me.txtTitle.Text = .Title
            Me.txtAbbreviation.Text = .Abbreviation
            ' Selecting a matching item fires cboCalculation_SelectedIndexChanged, which sets the
            ' Rate/Amount label and reformats whatever txtRate holds; txtRate is filled just after
            ' this loop. If no item matches, nothing is selected.
            For nIndex = 0 To Me.cboCalculation.Items.Count - 1
                If CType(Me.cboCalculation.Items(nIndex), cListItem).Id = .Calculation Then
                    Me.cboCalculation.SelectedIndex = nIndex
                    Exit For
                End If
            Next
            ' Fixed and Percent_Net show Rate with up to six decimals; every other calculation
            ' shows Basis as a two-decimal amount. For example, a Rate of 0.1234567 appears as
            ' 0.123457 and a Basis of 7 as 7.00.
            Select Case .Calculation
                Case CmpCalculation.Fixed, CmpCalculation.Percent_Net
                    Me.txtRate.Text = Format(.Rate, "0.00####")
                Case Else
                    Me.txtRate.Text = Format(.Basis, "0.00")
            End Select
            ' Selecting the box fires cboBox_SelectedIndexChanged, which enables or disables the
            ' report-code check boxes for that box before they are given their values below.
            For nIndex = 0 To Me.cboBox.Items.Count - 1
                If CType(Me.cboBox.Items(nIndex), cListItem).Id = .Box Then
                    Me.cboBox.SelectedIndex = nIndex
                    Exit For
                End If
            Next
            Me.txtId.Text = CStr(.Id)
            Me.txtStatus.Text = CStr(CInt(.Status))
            Me.txtFormType.Text = CStr(CInt(.FormType))
            Me.txtAnchor.Text = CStr(CInt(.Anchor))
            Me.txtRecordType.Text = CStr(CInt(.RecordType))
            ' The report-code text must be filled before the check boxes are set, because their
            ' CheckedChanged handlers parse it with CInt and write it back.
            Me.txtReportCode.Text = CStr(.ReportCode)
            ' Each check box mirrors one bit of ReportCode: &H400 is 1024, &H1000 is 4096, &H2000
            ' is 8192 and &H4000 is 16384. So a ReportCode of 5120 checks NonMonetary and
            ' QualifiedDividend.
            Me.chkNonMonetary.Checked = ((.ReportCode And &H400) = &H400)
            Me.chkQualifiedDividend.Checked = ((.ReportCode And &H1000) = &H1000)
            Me.chkPostMay5.Checked = ((.ReportCode And &H2000) = &H2000)
            Me.chkIRASEPSIMPLE.Checked = ((.ReportCode And &H4000) = &H4000)
        End With

        '
        ' Loop thru the tax table and fill in the checkmarks
        '
        Dim cmdTemp As New OleDb.OleDbCommand
        Dim drTemp As OleDb.OleDbDataReader

        With cmdTemp
            .Connection = Reports.AppState.Company.Connection
            ' Only active tax rows are listed, in list-position order; the Status value is joined
            ' into the SQL text as a number.
            .CommandText = "SELECT Id, Title FROM aCoTax WHERE Status = " & CStr(Status.Active) & " ORDER BY ListPosition"
        End With
        drTemp = cmdTemp.ExecuteReader

        With Me.TaxItemList
            .DisplayMember = "Display"
            .ValueMember = "Id"
            Dim nId As Integer
            Dim sTitle As String
            ' Each tax's Id serves as a bit number in the record's Flags, and the item starts
            ' checked when that bit is set.
            Do While drTemp.Read
                nId = CInt(drTemp("Id"))
                sTitle = CStr(drTemp("Title"))
                If cGen.BitCheck(moCoCmp.Flags, nId) Then
                    .Items.Add(New cListItem(sTitle, nId), True)
                Else
                    .Items.Add(New cListItem(sTitle, nId), False)
                End If
            Loop
        End With
        ' Only the reader is closed; the connection comes from the company object and is left as
        ' it was.
        drTemp.Close()

        '
        ' Control Enables
        '
        Me.txtTitle.Enabled = mbCan_CoCmp_Edit
        Me.txtAbbreviation.Enabled = mbCan_CoCmp_Edit
        Me.cboCalculation.Enabled = mbCan_CoCmp_Edit
        Me.txtRate.Enabled = mbCan_CoCmp_Edit
        Me.cboBox.Enabled = mbCan_CoCmp_Edit
        Me.txtStatus.Enabled = mbCan_CoCmp_Edit
        Me.txtFormType.Enabled = mbCan_CoCmp_Edit
        Me.txtAnchor.Enabled = mbCan_CoCmp_Edit
        Me.txtSAnchor.Enabled = mbCan_CoCmp_Edit
        Me.txtRecordType.Enabled = mbCan_CoCmp_Edit
        Me.txtReportCode.Enabled = mbCan_CoCmp_Edit
        Me.TaxItemList.Enabled = mbCan_CoCmp_Edit
        ' These four are ANDed with their current Enabled value, so the permission can only
        ' disable them and never re-enables one that the box selection turned off.
        Me.chkNonMonetary.Enabled = Me.chkNonMonetary.Enabled And mbCan_CoCmp_Edit
        Me.chkQualifiedDividend.Enabled = Me.chkQualifiedDividend.Enabled And mbCan_CoCmp_Edit
        Me.chkPostMay5.Enabled = Me.chkPostMay5.Enabled And mbCan_CoCmp_Edit
        Me.chkIRASEPSIMPLE.Enabled = Me.chkIRASEPSIMPLE.Enabled And mbCan_CoCmp_Edit
        Me.btnOK.Enabled = mbCan_CoCmp_Edit
        ' The GUID link follows the program-level tech support flag, which is read from a
        ' different object than the session flag that sized the form. mbChanged is cleared after
        ' all of this because filling the controls fires the change handlers.
        Me.lnkShowGUID.Visible = Reports.AppState.Program.TechSupport

        '
        ' Tells about edit
        '
        mbChanged = False

        '
        ' Return the id
        '
        Return mnCmpId

    End Function

    '-----------------------------------------------------------------------------
    ' Procedure: frmCoCmpMod_Closing
    ' Purpose:   Prompts to save before closing if changes were made
    ' Inputs:    sender
    '            e
    ' Returns:   nothing
    '-----------------------------------------------------------------------------
    Private Sub frmCoCmpMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only edits made since the last Display or Save trigger the prompt.
        If mbChanged Then

            ' Yes saves, and the form stays open if Save rejects the data; No discards the edits;
            ' Cancel aborts the close.
            Select Case MessageBox.Show("Do you want to save the changes?", "Company Compensation Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    If Save() Then
                        e.Cancel = False
                    Else
                        e.Cancel = True
                    End If
                Case DialogResult.No
                    e.Cancel = False
                Case DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If

    End Sub

    '-----------------------------------------------------------------------------
    ' Procedure: Save
    ' Purpose:   Saves the changes
    ' Inputs:    none
    ' Returns:   Boolean success
    '-----------------------------------------------------------------------------
    Private Function Save() As Boolean

        '
        ' Local variables
        '
        Dim sTitle As String
        ' Held as a String because, with Option Strict on, it takes the record's Flags directly
        ' and the results of cGen.BitSet and BitReset.
        Dim nFlags As String
        Dim nBit As Integer
        Dim nIndex As Integer

        '
        ' Make sure the necessary fields are filled in
        '
        sTitle = Me.txtTitle.Text.Trim
        ' Only the title is checked. A blank or all-whitespace title stops the save, returns focus
        ' to the field and returns False, so the Closing handler keeps the form open.
        If sTitle = "" Then
            MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtTitle.Focus()
            Return False
        End If

        '
        ' Save the information
        '
        '*****
        With moCoCmp
            ' The title is stored untrimmed, as typed, while the default abbreviation uses the
            ' trimmed text.
            .Title = Me.txtTitle.Text
            If Me.txtAbbreviation.Text.Trim = "" Then
                ' A blank abbreviation defaults to the first eight characters of the trimmed
                ' title. For example, "Consulting Fees" gives "Consulti"; a title of eight or
                ' fewer characters is used whole.
                If sTitle.Length <= 8 Then
                    .Abbreviation = sTitle
                Else
                    .Abbreviation = sTitle.Substring(0, 8)
                End If
            Else
                .Abbreviation = Me.txtAbbreviation.Text
            End If
            ' With no calculation chosen, the record keeps its previous Calculation, which then
            ' decides whether the rate text goes to Rate or to Basis.
            If Not Me.cboCalculation.SelectedItem Is Nothing Then
                .Calculation = CType(CType(Me.cboCalculation.SelectedItem, cListItem).Id, CmpCalculation)
            End If
            Select Case .Calculation
                Case CmpCalculation.Fixed, CmpCalculation.Percent_Net
                    ' CDec needs numeric text; txtRate_Validating normally rewrites the box as a
                    ' formatted number before this runs.
                    .Rate = CDec(Me.txtRate.Text)
                Case Else
                    .Basis = CDec(Me.txtRate.Text)
            End Select
            .Box = CType(CType(Me.cboBox.SelectedItem, cListItem).Id, Form1099Box)
            ' Each technical text box is parsed with CInt and cast to its enum, so each must hold
            ' whole-number text.
            .Status = CType(CInt(Me.txtStatus.Text), Status)
            .FormType = CType(CInt(Me.txtFormType.Text), Form1099Type)
            .RecordType = CType(CInt(Me.txtRecordType.Text), RecordType)
            .Anchor = CType(CInt(Me.txtAnchor.Text), CmpAnchor)
            .ReportCode = CInt(Me.txtReportCode.Text)
            ' Starting from the existing Flags leaves bits unchanged for taxes not shown in the
            ' list, such as inactive ones; each listed tax sets or clears only its own bit.
            nFlags = .Flags
            With Me.TaxItemList
                For nIndex = 0 To .Items.Count - 1
                    nBit = CType(.Items(nIndex), cListItem).Id
                    If .GetItemCheckState(nIndex) = CheckState.Checked Then
                        nFlags = cGen.BitSet(nFlags, nBit)
                    Else
                        nFlags = cGen.BitReset(nFlags, nBit)
                    End If
                Next
            End With
            .Flags = nFlags

            '
            ' Save this account
            '
            .Save()
            ' The Id is read again after the record's Save, so the Id property reflects the saved
            ' record.
            mnCmpId = .Id
        End With
        '*****

        '
        ' Tell about saving
        '
        mbChanged = False

        '
        ' Return success
        '
        Return True

    End Function

    ''' <summary>
    ''' Id of the record as of construction or the last successful Save; callers can read it after
    ''' the dialog closes.
    ''' </summary>
    Public ReadOnly Property Id() As Integer
        Get
            Return mnCmpId
        End Get
    End Property

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        ' A successful Save clears mbChanged, so the Closing handler does not prompt again. A
        ' failed save leaves the form open.
        If Save() Then
            Me.Close()
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' The Closing handler still runs here, so unsaved edits still get the save prompt.
        Me.Close()
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Parses the current report-code text, sets or clears bit &amp;H400 and writes the result
    ''' back. For example, 4096 becomes 5120 when checked and returns to 4096 when cleared; the
    ''' write also fires cFld_TextChanged.
    ''' </summary>
    Private Sub chkNonMonetary_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNonMonetary.CheckedChanged
        Dim nFlags As Integer = CInt(Me.txtReportCode.Text)
        If Me.chkNonMonetary.Checked Then
            nFlags = nFlags Or &H400
        Else
            nFlags = nFlags And Not &H400
        End If
        Me.txtReportCode.Text = CStr(nFlags)
        mbChanged = True
    End Sub

    ''' <summary>
    ''' Works like the non-monetary handler, for bit &amp;H1000 (4096).
    ''' </summary>
    Private Sub chkQualifiedDividend_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkQualifiedDividend.CheckedChanged
        Dim nFlags As Integer = CInt(Me.txtReportCode.Text)
        If Me.chkQualifiedDividend.Checked Then
            nFlags = nFlags Or &H1000
        Else
            nFlags = nFlags And Not &H1000
        End If
        Me.txtReportCode.Text = CStr(nFlags)
        mbChanged = True
    End Sub

    ''' <summary>
    ''' Works like the non-monetary handler, for bit &amp;H2000 (8192).
    ''' </summary>
    Private Sub chkPostMay5_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPostMay5.CheckedChanged
        Dim nFlags As Integer = CInt(Me.txtReportCode.Text)
        If Me.chkPostMay5.Checked Then
            nFlags = nFlags Or &H2000
        Else
            nFlags = nFlags And Not &H2000
        End If
        Me.txtReportCode.Text = CStr(nFlags)
        mbChanged = True
    End Sub

    ''' <summary>
    ''' Works like the non-monetary handler, for bit &amp;H4000 (16384).
    ''' </summary>
    Private Sub chkIRASEPSIMPLE_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIRASEPSIMPLE.CheckedChanged
        Dim nFlags As Integer = CInt(Me.txtReportCode.Text)
        If Me.chkIRASEPSIMPLE.Checked Then
            nFlags = nFlags Or &H4000
        Else
            nFlags = nFlags And Not &H4000
        End If
        Me.txtReportCode.Text = CStr(nFlags)
        mbChanged = True
    End Sub

    ''' <summary>
    ''' When the user's setting asks for it, Enter (character 13) moves to the next field; marking
    ''' the key handled stops the control from also processing it.
    ''' </summary>
    Private Sub cFld_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, txtAbbreviation.KeyPress, cboCalculation.KeyPress, txtRate.KeyPress, cboBox.KeyPress, txtStatus.KeyPress, txtFormType.KeyPress, txtAnchor.KeyPress, txtSAnchor.KeyPress, txtRecordType.KeyPress, txtReportCode.KeyPress
        If Convert.ToInt32(eventArgs.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            Call cGen.SendTab()
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' With auto-capitals on, cGen.ProperNoun rewrites the title when focus leaves the field, and
    ''' the write passes through cFld_TextChanged.
    ''' </summary>
    Private Sub txtTitle_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        If Reports.AppState.User.Setting_AutoCapitals Then
            Me.txtTitle.Text = cGen.ProperNoun(Me.txtTitle.Text)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same auto-capitals treatment to the abbreviation.
    ''' </summary>
    Private Sub txtAbbreviation_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating
        If Reports.AppState.User.Setting_AutoCapitals Then
            Me.txtAbbreviation.Text = cGen.ProperNoun(Me.txtAbbreviation.Text)
        End If
    End Sub

    ''' <summary>
    ''' Val reads the leading number and gives 0 for non-numeric text, so after this runs the box
    ''' holds a formatted number; for example, "abc" becomes 0.00 under an amount calculation. The
    ''' handler does nothing while no calculation is selected.
    ''' </summary>
    Private Sub txtRate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating
        If Me.cboCalculation.SelectedItem Is Nothing Then Exit Sub
        Select Case CType(Me.cboCalculation.SelectedItem, cListItem).Id
            Case CmpCalculation.Fixed, CmpCalculation.Percent_Net, CmpCalculation.Percent_Gross_Limited_by_Max, CmpCalculation.Percent_Net_Ordinary_with_Boni
                Me.txtRate.Text = Format(Val(Me.txtRate.Text), "0.00####")
            Case Else
                Me.txtRate.Text = Format(Val(Me.txtRate.Text), "0.00")
        End Select
    End Sub

    ''' <summary>
    ''' The label and the rate format follow the calculation, using the same rate/amount split as
    ''' txtRate_Validating.
    ''' </summary>
    Private Sub cboCalculation_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
        Select Case CType(Me.cboCalculation.SelectedItem, cListItem).Id
            Case CmpCalculation.Fixed, CmpCalculation.Percent_Net, CmpCalculation.Percent_Gross_Limited_by_Max, CmpCalculation.Percent_Net_Ordinary_with_Boni
                Me.lblRate.Text = "Rate:"
                Me.txtRate.Text = Format(Val(Me.txtRate.Text), "0.00####")
            Case Else
                Me.lblRate.Text = "Amount:"
                Me.txtRate.Text = Format(Val(Me.txtRate.Text), "0.00")
        End Select
        mbChanged = True
    End Sub

    ''' <summary>
    ''' Any text change marks the form dirty, including text written by code.
    ''' </summary>
    Private Sub cFld_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTitle.TextChanged, txtAbbreviation.TextChanged, txtRate.TextChanged, txtStatus.TextChanged, txtFormType.TextChanged, txtAnchor.TextChanged, txtSAnchor.TextChanged, txtRecordType.TextChanged, txtReportCode.TextChanged
        mbChanged = True
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the new state is applied, which is fine here because Save reads the
    ''' check states later; only the dirty flag is set.
    ''' </summary>
    Private Sub TaxItemList_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles TaxItemList.ItemCheck
        mbChanged = True
    End Sub

    ''' <summary>
    ''' The chosen box decides which report-code check box applies: Div_Ord allows the
    ''' qualified-dividend box, the Div_Fed_Tax_W to Div_Cap range allows chkPostMay5, R allows the
    ''' IRA/SEP/SIMPLE box, and any other box allows none. Unchecking a box fires its CheckedChanged
    ''' handler, which removes that bit from the report code.
    ''' </summary>
    Private Sub cboBox_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBox.SelectedIndexChanged
        Dim nBox As Integer = CType(Me.cboBox.SelectedItem, cListItem).Id
        Select Case nBox
            Case Form1099Box.Div_Ord
                Me.chkQualifiedDividend.Enabled = True
                Me.chkPostMay5.Enabled = False
                Me.chkPostMay5.Checked = False
                Me.chkIRASEPSIMPLE.Enabled = False
                Me.chkIRASEPSIMPLE.Checked = False
            ' A Select Case range compares the enum's numeric values, so which boxes fall here
            ' depends on how Form1099Box numbers Div_Fed_Tax_W and Div_Cap.
            Case Form1099Box.Div_Fed_Tax_W To Form1099Box.Div_Cap
                Me.chkQualifiedDividend.Enabled = False
                Me.chkQualifiedDividend.Checked = False
                Me.chkPostMay5.Enabled = True
                Me.chkIRASEPSIMPLE.Enabled = False
                Me.chkIRASEPSIMPLE.Checked = False
            Case Form1099Box.R
                Me.chkQualifiedDividend.Enabled = False
                Me.chkQualifiedDividend.Checked = False
                Me.chkPostMay5.Enabled = False
                Me.chkPostMay5.Checked = False
                Me.chkIRASEPSIMPLE.Enabled = True
                ' Selecting R enables the IRA/SEP/SIMPLE box but clears it, which also clears its
                ' bit; the user must tick it again. During Display the box is selected before the
                ' check boxes are set, so the stored value still shows.
                Me.chkIRASEPSIMPLE.Checked = False
            Case Else
                Me.chkQualifiedDividend.Enabled = False
                Me.chkQualifiedDividend.Checked = False
                Me.chkPostMay5.Enabled = False
                Me.chkPostMay5.Checked = False
                Me.chkIRASEPSIMPLE.Enabled = False
                Me.chkIRASEPSIMPLE.Checked = False
        End Select
        mbChanged = True
    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmCoCmpMod_HelpRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the help request handled stops it from going further; F1 and the Help button
        ' show the same topic.
        eventArgs.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Picks a help topic by the record's form type; a form type not listed shows no help.
        Select Case moCoCmp.FormType
            Case Form1099Type.Misc
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoCmpMISCMod")
            Case Form1099Type.Dividend
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoCmpDIVMod")
            Case Form1099Type.Interest
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoCmpINTMod")
            Case Form1099Type.R
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoCmpRMod")
        End Select
    End Sub

    Private Sub lnkShowGUID_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowGUID.LinkClicked
        ' Shows the record's GUID in a plain message box; the link is visible only in tech support
        ' mode.
        Call MessageBox.Show(moCoCmp.CmpGUID)
    End Sub
End Class

End Namespace
