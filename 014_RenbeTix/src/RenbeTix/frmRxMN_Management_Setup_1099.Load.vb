' Prepares the 1099 management report setup form when it first loads, turning saved report
' defaults and company data into the controls the user edits. Defaults for _reportIdentifier are
' read through ReportPrinterBase into the title, button label, checkboxes, column count and sort
' choice. The sort combo and the four pick lists are then filled with cListItem and clsRpItem
' entries. Standard management fields come from cGen lookups, custom employee fields and guarantee
' fields join only when their program features are on, and companies, taxes and deductions are
' read from the company database. UpdateDropBoxes and RefreshDropBoxes are called only after the
' lists they draw on have been filled.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Partial Public Class frmRxMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the form's Load event, so _reportIdentifier must already be set and
    ''' AppState.Company.Connection must already be open when the form is shown; nothing here opens
    ''' the connection. The work runs in a fixed order: button images, permissions, saved defaults,
    ''' the sort combo and its saved selection, the field list lstMan, the database lists lstCmp,
    ''' lstTax and lstDed, and finally the drop-box refresh. Each later step reads what the earlier
    ''' ones filled, so reordering them would let the selection or RefreshDropBoxes see partly
    ''' filled lists.
    ''' </summary>
    Private Sub LoadManagementSetup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Load all of the required data
        Dim xCmd As New OleDbCommand, xRs As OleDbDataReader

        xCmd.Connection = AppState.Company.Connection

        Dim i As Integer
        Dim bmp As Bitmap
        ' Each arrow image is copied into a new Bitmap, its white pixels are made transparent, and
        ' the copy is put back on the button, so the button background shows through wherever the
        ' picture was white. The buttons must already hold an image from the designer for the copy
        ' to be made.
        bmp = New Bitmap(btnLeft.Image)
        bmp.MakeTransparent(Color.White)
        btnLeft.Image = bmp
        bmp = New Bitmap(btnRight.Image)
        bmp.MakeTransparent(Color.White)
        btnRight.Image = bmp

        ' For the three management report identifiers, the title, button label and the active and
        ' inactive checkboxes can be edited only in tech-support mode. Other identifiers keep
        ' whatever enabled state the designer gave these controls.
        Select Case _reportIdentifier
            Case RpIdentifier.ManagementMulti, RpIdentifier.ManagementRange, RpIdentifier.ManagementSingle
                txtTitle.Enabled = AppState.Program.TechSupport
                txtButton.Enabled = AppState.Program.TechSupport
                chkActive.Enabled = AppState.Program.TechSupport
                chkInactive.Enabled = AppState.Program.TechSupport
        End Select

        ' The terminated-this-year option is shown only for the single-management report and
        ' hidden for every other identifier, though its Checked value is still loaded from the
        ' saved default below.
        If _reportIdentifier = RpIdentifier.ManagementSingle Then
            chkTerminated.Visible = True
        Else
            chkTerminated.Visible = False
        End If

        ' The title is resolved with 0 and an empty string as its extra arguments, and the button
        ' label from the identifier alone; both replace any designer text.
        txtTitle.Text = ReportPrinterBase.ResolveTitle(_reportIdentifier, 0, "")
        txtButton.Text = ReportPrinterBase.ResolveLabel(_reportIdentifier)

        ' Saved settings come back as strings and are converted with CType, so a stored value must
        ' convert to Boolean or the conversion throws. With nothing stored, the fallbacks leave
        ' Include Active checked and both Include Inactive and Terminated This Year unchecked.
        chkActive.Checked = CType(ReportPrinterBase.ReadDefaultSetting(_reportIdentifier, "Include Active", "True"), Boolean)
        chkInactive.Checked = CType(ReportPrinterBase.ReadDefaultSetting(_reportIdentifier, "Include Inactive", "False"), Boolean)
        chkTerminated.Checked = CType(ReportPrinterBase.ReadDefaultSetting(_reportIdentifier, "Terminated This Year", "False"), Boolean)

        ' The column count is converted from its stored string to Integer and falls back to 2. The
        ' value must lie within the NumericUpDown's Minimum and Maximum, or assigning Value throws
        ' ArgumentOutOfRangeException.
        nudColumns.Value = CType(ReportPrinterBase.ReadDefaultSetting(_reportIdentifier, "Columns Per Page", "2"), Integer)

        ' Only the two-column case applies the fixed layout here. Example: a stored value of 3
        ' skips this block and leaves the layout as designed. The default of 2 runs
        ' ApplyFixedLayout and UpdateDropBoxes now, and UpdateDropBoxes then runs a second time
        ' further down once the column flag is set.
        If nudColumns.Value = 2 Then
            ApplyFixedLayout()
            UpdateDropBoxes()
        End If

        ' Sort entries are cListItem objects shown through their Display property, and each
        ' carries an Id and a Family. The standard entries below are added unconditionally and in
        ' the order the user sees them.
        cboSort.DisplayMember = "Display"

        'The standard ones.
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.PayFrequency1), _
                                                    RpManagementItem.PayFrequency1, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.PayFrequency2), _
                                                    RpManagementItem.PayFrequency2, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.PayFrequency3), _
                                                    RpManagementItem.PayFrequency3, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.PayFrequency4), _
                                                    RpManagementItem.PayFrequency4, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.Template), _
                                                    RpManagementItem.Template, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.City), _
                                                    RpManagementItem.City, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.GroupByAddress5), _
                                                    RpManagementItem.GroupByAddress5, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.GroupByAddress6), _
                                                    RpManagementItem.GroupByAddress6, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.GroupByAddress7), _
                                                    RpManagementItem.GroupByAddress7, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.Sex), _
                                                    RpManagementItem.Sex, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.BirthDate), _
                                                    RpManagementItem.BirthDate, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.TerminationDate), _
                                                    RpManagementItem.TerminationDate, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.FT_PT_8020), _
                                                    RpManagementItem.FT_PT_8020, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.AverageWeeklyHours), _
                                                    RpManagementItem.AverageWeeklyHours, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.HourlyRate), _
                                                    RpManagementItem.HourlyRate, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.FreeThree), _
                                                    RpManagementItem.FreeThree, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.LocalSorting), _
                                                    RpManagementItem.LocalSorting, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.Category), _
                                                    RpManagementItem.Category, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.FreeFour), _
                                                    RpManagementItem.FreeFour, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.Department), _
                                                    RpManagementItem.Department, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.CurrentStatus), _
                                                    RpManagementItem.CurrentStatus, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.PensionStatus), _
                                                    RpManagementItem.PensionStatus, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.Adaption), _
                                                    RpManagementItem.Adaption, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.HireDate), _
                                                    RpManagementItem.HireDate, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.FullTime), _
                                                    RpManagementItem.FullTime, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.LastReviewDate), _
                                                    RpManagementItem.LastReviewDate, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.LastRaiseDate), _
                                                    RpManagementItem.LastRaiseDate, RpItemFamily.Standard))
        ' Npl comes before LastIncreaseAmount here but is the last standard field in lstMan below.
        ' The two lists are ordered independently, and nothing ties a sort entry's position to a
        ' column field's position.
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.Npl), _
                                                    RpManagementItem.Npl, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.LastIncreaseAmount), _
                                                    RpManagementItem.LastIncreaseAmount, RpItemFamily.Standard))
        ' FreeOne and FreeTwo close the standard sort keys. Several fields offered as report
        ' columns below, namely the full name, the address lines, the combined address, Ssn and
        ' EmployeeNumber, have no sort entry, so they can be printed but not chosen for sorting.
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.FreeOne), _
                      RpManagementItem.FreeOne, RpItemFamily.Standard))
        cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.FreeTwo), _
                      RpManagementItem.FreeTwo, RpItemFamily.Standard))

        'Custom lists.
        If AppState.Program.Feature(ProgramFeature.PayrollScheduling) = True Then
            ' With payroll scheduling on, eight custom employee fields are offered for sorting.
            ' Their Id is the custom index 0 to 7 rather than an RpManagementItem value, and only
            ' Family Custom tells them apart from a standard entry with the same number. The
            ' shared LoadTitle call supplies just the display text.
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmpCustomization, 0), 0, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmpCustomization, 1), 1, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmpCustomization, 2), 2, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmpCustomization, 3), 3, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmpCustomization, 4), 4, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmpCustomization, 5), 5, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmpCustomization, 6), 6, RpItemFamily.Custom))
            cboSort.Items.Add(New cListItem(clsCoCustom.LoadTitle(RecordCategory.EmpCustomization, 7), 7, RpItemFamily.Custom))
        End If

        'Payroll Items
        If AppState.Program.Feature(ProgramFeature.Money2000) = True Then
            ' With the Money2000 feature on, the guarantee and deduction sort keys follow the
            ' custom ones. Because entries appear or vanish with features, an entry's position in
            ' the combo differs between setups, and the saved choice is therefore matched by Id
            ' below rather than by position.
            cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.GuaranteeStatus), _
                                      RpManagementItem.GuaranteeStatus, RpItemFamily.Standard))
            cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.EffectiveGuarantee), _
                                                        RpManagementItem.EffectiveGuarantee, RpItemFamily.Standard))
            cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.EndingGuarantee), _
                                                        RpManagementItem.EndingGuarantee, RpItemFamily.Standard))
            cboSort.Items.Add(New cListItem(cGen.ManagementItemAsString(RpManagementItem.Deductions), _
                          RpManagementItem.Deductions, RpItemFamily.Standard))

        End If

        ' xExtra reads one custom field's title and abbreviation. xItem is reused as the variable
        ' for every list entry built below, and each New gives every entry its own object.
        Dim xExtra As clsCoCustom
        Dim xItem As clsRpItem

        'Standard likely clears
        For i = 0 To cboSort.Items.Count - 1
            ' Finds the saved sort key among the combo entries and selects the first match. Only
            ' Id is compared, not Family, so a custom entry and a standard entry with the same
            ' number match alike, and whichever comes first in the list wins. Example: with
            ' nothing stored, the fallback is PayFrequency4 turned into a string and back into an
            ' Integer, which matches the fourth entry added, index 3. The saved value must convert
            ' to Integer or the conversion throws.
            If CType(cboSort.Items(i), cListItem).Id = CType(ReportPrinterBase.ReadDefaultSetting(_reportIdentifier, "Sort Item", _
                                                                                    CStr(RpManagementItem.PayFrequency4)), _
                                                                                    Integer) Then
                cboSort.SelectedIndex = i
                Exit For
            End If
        Next

        ' When no entry matches, for instance a saved key whose feature is now off, the first
        ' entry, PayFrequency1, is selected, so after this line the combo always has a selection.
        If cboSort.SelectedIndex = -1 Then cboSort.SelectedIndex = 0

        'Load all of the regular items
        _isColumnLayoutActive = True
        ' The column-layout flag is raised before this call, so UpdateDropBoxes sees the column
        ' layout as active whatever the saved column count was.
        UpdateDropBoxes()

        ' Any earlier entries are dropped before filling, and each clsRpItem is shown through its
        ' Title property.
        lstMan.Items.Clear()
        lstMan.DisplayMember = "Title"

        ' This Select has only a Case Else, so the block runs for every report identifier. The
        ' label and list are always enabled here, unlike the tech-support-gated controls above.
        Select Case _reportIdentifier
            Case Else
                'no technical support differences here.
                lblMan.Enabled = True
                lstMan.Enabled = True

                'Setup the regular fields
                xItem = New clsRpItem
                ' Full Name and the three address entries below take a fixed title written in code
                ' instead of the cGen text, while their abbreviation still comes from cGen. Each
                ' entry gets Family Standard and its RpManagementItem value as IdItem.
                xItem.Title = "Full Name"
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.FullName)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.FullName
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.PayFrequency1)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayFrequency1)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.PayFrequency1
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.PayFrequency2)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayFrequency2)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.PayFrequency2
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.PayFrequency3)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayFrequency3)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.PayFrequency3
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.PayFrequency4)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayFrequency4)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.PayFrequency4
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.Template)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Template)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.Template
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = "Address Line One"
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Address1)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.Address1
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = "Address Line Two"
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Address2)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.Address2
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = "Address Combined"
                ' The combined-address entry uses GroupByAddress4All, which is offered only as a
                ' column; the sort combo has no entry for it.
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.GroupByAddress4All)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.GroupByAddress4All
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.City)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.City)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.City
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.GroupByAddress5)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.GroupByAddress5)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.GroupByAddress5
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.GroupByAddress6)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.GroupByAddress6)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.GroupByAddress6
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.GroupByAddress7)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.GroupByAddress7)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.GroupByAddress7
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.Sex)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Sex)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.Sex
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.Ssn)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Ssn)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.Ssn
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.BirthDate)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.BirthDate)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.BirthDate
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.HireDate)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.HireDate)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.HireDate
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.TerminationDate)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.TerminationDate)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.TerminationDate
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.FT_PT_8020)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.FT_PT_8020)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.FT_PT_8020
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.HourlyRate)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.HourlyRate)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.HourlyRate
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.AverageWeeklyHours)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.AverageWeeklyHours)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.AverageWeeklyHours
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.EmployeeNumber)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.EmployeeNumber)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.EmployeeNumber
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.FreeThree)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.FreeThree)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.FreeThree
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.LocalSorting)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.LocalSorting)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.LocalSorting
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.FreeFour)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.FreeFour)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.FreeFour
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.Department)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Department)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.Department
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.Category)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Category)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.Category
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.CurrentStatus)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.CurrentStatus)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.CurrentStatus
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.PensionStatus)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PensionStatus)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.PensionStatus
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.Adaption)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Adaption)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.Adaption
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.FullTime)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.FullTime)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.FullTime
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.LastReviewDate)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.LastReviewDate)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.LastReviewDate
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.LastRaiseDate)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.LastRaiseDate)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.LastRaiseDate
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.LastIncreaseAmount)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.LastIncreaseAmount)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.LastIncreaseAmount
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.FreeOne)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.FreeOne)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.FreeOne
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.FreeTwo)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.FreeTwo)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.FreeTwo
                lstMan.Items.Add(xItem)

                xItem = New clsRpItem
                ' Npl is the last field added regardless of features; everything after this
                ' depends on a feature flag, except the dollar entry.
                xItem.Title = cGen.ManagementItemAsString(RpManagementItem.Npl)
                xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Npl)
                xItem.Family = RpItemFamily.Standard
                xItem.IdItem = RpManagementItem.Npl
                lstMan.Items.Add(xItem)

        End Select

        'Options for maximum creativity come to you courtesy of the custom items.

        If AppState.Program.Feature(ProgramFeature.PayrollScheduling) = True Then
            ' Each custom field is loaded as a clsCoCustom for index 0 to 7 and copied into a list
            ' entry with its own title and abbreviation. These entries use the same indexes and
            ' Family Custom as the custom sort entries, so they are told apart from standard
            ' fields in the same way.
            xExtra = New clsCoCustom(RecordCategory.EmpCustomization, 0)
            xItem = New clsRpItem
            xItem.Title = xExtra.Title
            xItem.Abbreviation = xExtra.Abbreviation
            xItem.Family = RpItemFamily.Custom
            ' IdItem is the custom index itself, 0 here. Only the Family tag separates this entry
            ' from any standard field whose enum value is also 0.
            xItem.IdItem = 0
            lstMan.Items.Add(xItem)

            xExtra = New clsCoCustom(RecordCategory.EmpCustomization, 1)
            xItem = New clsRpItem
            xItem.Title = xExtra.Title
            xItem.Abbreviation = xExtra.Abbreviation
            xItem.Family = RpItemFamily.Custom
            xItem.IdItem = 1
            lstMan.Items.Add(xItem)

            xExtra = New clsCoCustom(RecordCategory.EmpCustomization, 2)
            xItem = New clsRpItem
            xItem.Title = xExtra.Title
            xItem.Abbreviation = xExtra.Abbreviation
            xItem.Family = RpItemFamily.Custom
            xItem.IdItem = 2
            lstMan.Items.Add(xItem)

            xExtra = New clsCoCustom(RecordCategory.EmpCustomization, 3)
            xItem = New clsRpItem
            xItem.Title = xExtra.Title
            xItem.Abbreviation = xExtra.Abbreviation
            xItem.Family = RpItemFamily.Custom
            xItem.IdItem = 3
            lstMan.Items.Add(xItem)

            xExtra = New clsCoCustom(RecordCategory.EmpCustomization, 4)
            xItem = New clsRpItem
            xItem.Title = xExtra.Title
            xItem.Abbreviation = xExtra.Abbreviation
            xItem.Family = RpItemFamily.Custom
            xItem.IdItem = 4
            lstMan.Items.Add(xItem)

            xExtra = New clsCoCustom(RecordCategory.EmpCustomization, 5)
            xItem = New clsRpItem
            xItem.Title = xExtra.Title
            xItem.Abbreviation = xExtra.Abbreviation
            xItem.Family = RpItemFamily.Custom
            xItem.IdItem = 5
            lstMan.Items.Add(xItem)

            xExtra = New clsCoCustom(RecordCategory.EmpCustomization, 6)
            xItem = New clsRpItem
            xItem.Title = xExtra.Title
            xItem.Abbreviation = xExtra.Abbreviation
            xItem.Family = RpItemFamily.Custom
            xItem.IdItem = 6
            lstMan.Items.Add(xItem)

            xExtra = New clsCoCustom(RecordCategory.EmpCustomization, 7)
            xItem = New clsRpItem
            xItem.Title = xExtra.Title
            xItem.Abbreviation = xExtra.Abbreviation
            xItem.Family = RpItemFamily.Custom
            xItem.IdItem = 7
            lstMan.Items.Add(xItem)

        End If

        'Some funny options for the more logicially minded.
        If AppState.Program.Feature(ProgramFeature.Money2000) = True Then
            ' This uses the same Money2000 gate as the sort combo, so the guarantee and deduction
            ' fields appear in both lists or in neither.
            xItem = New clsRpItem
            xItem.Title = cGen.ManagementItemAsString(RpManagementItem.GuaranteeStatus)
            xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.GuaranteeStatus)
            xItem.Family = RpItemFamily.Standard
            xItem.IdItem = RpManagementItem.GuaranteeStatus
            lstMan.Items.Add(xItem)

            xItem = New clsRpItem
            xItem.Title = cGen.ManagementItemAsString(RpManagementItem.EffectiveGuarantee)
            xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.EffectiveGuarantee)
            xItem.Family = RpItemFamily.Standard
            xItem.IdItem = RpManagementItem.EffectiveGuarantee
            lstMan.Items.Add(xItem)

            xItem = New clsRpItem
            xItem.Title = cGen.ManagementItemAsString(RpManagementItem.EndingGuarantee)
            xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.EndingGuarantee)
            xItem.Family = RpItemFamily.Standard
            xItem.IdItem = RpManagementItem.EndingGuarantee
            lstMan.Items.Add(xItem)

            xItem = New clsRpItem
            xItem.Title = cGen.ManagementItemAsString(RpManagementItem.Deductions)
            xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Deductions)
            xItem.Family = RpItemFamily.Standard
            xItem.IdItem = RpManagementItem.Deductions
            lstMan.Items.Add(xItem)

        End If

        'Now all of the miscellaneous options
        xItem = New clsRpItem
        ' The dollar entry is added unconditionally and always ends the field list, after any
        ' feature-gated entries.
        xItem.Title = cGen.ManagementItemAsString(RpManagementItem.Dollar)
        xItem.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.Dollar)
        xItem.Family = RpItemFamily.Standard
        xItem.IdItem = RpManagementItem.Dollar
        lstMan.Items.Add(xItem)

        'All of the companies.
        xCmd = New OleDbCommand
        ' A fresh command replaces the one made at the start, on the same company connection. It
        ' is reused for all three queries below by changing only CommandText.
        xCmd.Connection = AppState.Company.Connection

        ' Only companies with Status 1 are listed, and they appear in lstCmp in their stored
        ' ListPosition order.
        xCmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp " & _
                            "WHERE Status = 1" & _
                            " ORDER BY ListPosition"
        ' The reader is forward-only, so each row is consumed once by the loop below.
        xRs = xCmd.ExecuteReader

        lstCmp.Items.Clear()
        lstCmp.DisplayMember = "Title"
        Do While xRs.Read
            xItem = New clsRpItem

            ' Title and Abbreviation are assigned straight from the reader's Object values,
            ' relying on implicit conversion to the clsRpItem property types.
            xItem.Title = xRs.Item("Title")
            xItem.Abbreviation = xRs.Item("Abbreviation")
            xItem.Family = RpItemFamily.Company

            ' Database Id values are narrowed to Short, so they must lie between -32768 and 32767;
            ' an Id such as 40000 would throw OverflowException and stop the load. The Family tag
            ' Company keeps these ids apart from field, tax and deduction ids that may share the
            ' same number.
            xItem.IdItem = CType(xRs.Item("Id"), Short)
            lstCmp.Items.Add(xItem)
        Loop

        ' The reader must be closed before the command runs again, because an OleDb connection
        ' allows only one open reader at a time.
        xRs.Close()

        'now all of the taxes and deductions.
        xCmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax " & _
                            "WHERE Status = 1" & " AND TaxDed = 1" & _
                            " ORDER BY ListPosition"
        ' Taxes and deductions share the aCoTax table. Rows with TaxDed 1 go to lstTax tagged Tax,
        ' and the next query takes TaxDed 2 for deductions, so rows with any other TaxDed value
        ' appear in neither list.
        xRs = xCmd.ExecuteReader

        lstTax.Items.Clear()
        lstTax.DisplayMember = "Title"
        Do While xRs.Read
            xItem = New clsRpItem

            xItem.Title = xRs.Item("Title")
            xItem.Abbreviation = xRs.Item("Abbreviation")
            xItem.Family = RpItemFamily.Tax

            xItem.IdItem = CType(xRs.Item("Id"), Short)
            lstTax.Items.Add(xItem)
        Loop

        xRs.Close()


        ' This is the same query with TaxDed 2, and it fills lstDed. As with taxes, a row whose
        ' Status is anything other than 1 is left out.
        xCmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax " & _
                    "WHERE Status = 1" & " AND TaxDed = 2" & _
                    " ORDER BY ListPosition"
        xRs = xCmd.ExecuteReader

        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"
        Do While xRs.Read
            xItem = New clsRpItem

            xItem.Title = xRs.Item("Title")
            xItem.Abbreviation = xRs.Item("Abbreviation")
            xItem.Family = RpItemFamily.Deduction

            xItem.IdItem = CType(xRs.Item("Id"), Short)
            lstDed.Items.Add(xItem)
        Loop

        ' Closing this last reader frees the connection before the method ends. Only after all
        ' four lists are full does the method set _nextItemIndex to 100 and call RefreshDropBoxes,
        ' so the refresh sees every field, company, tax and deduction.
        xRs.Close()

        'Specify the first set of rows to be displayed.
        _nextItemIndex = 100

        'Now update all available and selected items.
        RefreshDropBoxes()

    End Sub

End Class
End Namespace
