' Shows one category of an export profile's account mappings in a grid and writes the user's
' account codes back into that profile. The constructor stores the profile, category and modifier.
' Load picks the column layout, asks the profile to load that category's accounts, and fills one
' row per account. It also stamps each account with its row index. EditComplete raises the
' profile's dirty flag for the category, while OK and Print copy column 3 back through
' updateVariables, which relies on those stamped indexes and on the list not changing after Load.
#Region " Imports "

Imports RenbeTix.Support

#End Region

Namespace RenbeTix

Public Class frmExAccounts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The modifier defaults to Line_Item. For the deposit and payment categories it picks between
    ''' the four-column layout and the layout with a hidden first column. It is also passed on to
    ''' LoadCategoryAccounts.
    ''' </summary>
    Friend Sub New(ByVal obj As Reports.ExportProfile, ByVal oType As RenbeTix.Support.cEnum.ExCategory, Optional ByVal oModifier As RenbeTix.Support.cEnum.ExModifier = cEnum.ExModifier.Line_Item)
        MyBase.New()

        InitializeComponent()

        ExAO = obj
        ExOType = oType
        ExOModifier = oModifier

    End Sub

#Region " Properties "

    ''' <summary>
    ''' The caller's profile. Its account lists are read in Load and their Account values are
    ''' overwritten in updateVariables, so edits show up on the object the caller passed in.
    ''' </summary>
    Private ExAO As Reports.ExportProfile
    Private ExOType As cEnum.ExCategory
    Private ExOModifier As cEnum.ExModifier

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Columns are laid out first and the category's accounts loaded. The grid is then cleared and
    ''' rebuilt with row i holding the account whose Index is i.
    ''' </summary>
    Private Sub frmExAccounts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim iCount As Integer
        Dim aColumnWidths(4) As Integer
        Dim oExAccount As clsExAccount
        Dim sText As String = ""

        If ExAO.Identifier = cEnum.ExIdentifier.C_Works Or ExAO.Identifier = cEnum.ExIdentifier.C_Works_Bank Then
            Me.Text = " General Ledger Report Setup"
        Else
            Me.Text = " Export to " & ExAO.Title & " Setup"
        End If
        ' The print button is made visible here only for this identifier.
        If ExAO.Identifier = cEnum.ExIdentifier.Sage_50_Payroll_Database Then btnPrint.Visible = True

        ' Widths are fractions of the grid width over 51.1 and are stored as Integer, so they
        ' round. For a 511-wide grid, 17.5, 7 and 26.25 give 175, 70 and 262 (262.5 rounds to
        ' even). Setting column 0 to 0 hides the deposit-type column in categories whose rows
        ' leave cell 0 empty.
        Select Case ExOType

            Case cEnum.ExCategory.Liability_Accounts
                sText = "Payroll Data"
                aColumnWidths(0) = 0
                aColumnWidths(1) = grd.Width * (17.5 / 51.1)
                aColumnWidths(2) = grd.Width * (7.0 / 51.1)
                aColumnWidths(3) = grd.Width * (26.25 / 51.1)
                ExAO.LoadCategoryAccounts(cEnum.ExCategory.Liability_Accounts, ExOModifier)

            ' In line-item mode both title columns get 13.125 parts. The four fractions then total
            ' 59.5/51.1, so the columns together are wider than the grid: 131+131+70+262 = 594 for
            ' a 511-wide grid.
            Case cEnum.ExCategory.Deposit_Line_Item
                If ExOModifier = cEnum.ExModifier.Line_Item Then
                    aColumnWidths(0) = grd.Width * (13.125 / 51.1)
                    aColumnWidths(1) = grd.Width * (13.125 / 51.1)
                    aColumnWidths(2) = grd.Width * (7.0 / 51.1)
                    aColumnWidths(3) = grd.Width * (26.25 / 51.1)
                    sText = "Tax Deposit Line Item"
                Else : aColumnWidths(0) = 0
                    aColumnWidths(1) = grd.Width * (17.5 / 51.1)
                    aColumnWidths(2) = grd.Width * (7.0 / 51.1)
                    aColumnWidths(3) = grd.Width * (26.25 / 51.1)
                    sText = "Tax Deposit Data"
                End If
                ExAO.LoadCategoryAccounts(cEnum.ExCategory.Deposit_Line_Item, ExOModifier)

            Case cEnum.ExCategory.Payment_Line_Item
                If ExOModifier = cEnum.ExModifier.Line_Item Then
                    aColumnWidths(0) = grd.Width * (13.125 / 51.1)
                    aColumnWidths(1) = grd.Width * (13.125 / 51.1)
                    aColumnWidths(2) = grd.Width * (7.0 / 51.1)
                    aColumnWidths(3) = grd.Width * (26.25 / 51.1)
                    sText = "Deduction Payment Line Item"
                Else : aColumnWidths(0) = 0
                    aColumnWidths(1) = grd.Width * (17.5 / 51.1)
                    aColumnWidths(2) = grd.Width * (7.0 / 51.1)
                    aColumnWidths(3) = grd.Width * (26.25 / 51.1)
                    sText = "Deduction Payment Data"
                End If
                ExAO.LoadCategoryAccounts(cEnum.ExCategory.Payment_Line_Item, ExOModifier)

            Case cEnum.ExCategory.Payment_Adjustments
                sText = "Form 1099 Data"
                aColumnWidths(0) = 0
                aColumnWidths(1) = grd.Width * (17.5 / 51.1)
                aColumnWidths(2) = grd.Width * (7.0 / 51.1)
                aColumnWidths(3) = grd.Width * (26.25 / 51.1)
                ExAO.LoadCategoryAccounts(cEnum.ExCategory.Payment_Adjustments, ExOModifier)

        End Select

        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        grd.Column(0).Width = aColumnWidths(0)
        grd.Column(0).Text = "Deposit Type"

        grd.Column(1).Alignment = ContentAlignment.MiddleLeft
        grd.Column(1).Width = aColumnWidths(1)
        grd.Column(1).Text = sText

        grd.Column(2).Alignment = ContentAlignment.MiddleLeft
        grd.Column(2).Width = aColumnWidths(2)
        grd.Column(2).Text = "Type"

        grd.Column(3).Alignment = ContentAlignment.MiddleLeft
        grd.Column(3).Width = aColumnWidths(3)
        ' The account column's header text comes from the profile rather than a fixed label.
        grd.Column(3).Text = ExAO.AccountText

        grd.ColumnCalc()

        ' The counter starts at -1 so the first account gets row and Index 0. If the list is
        ' empty, no rows are added after Clear.
        iCount = -1

        grd.Clear()

        Select Case ExOType

            Case cEnum.ExCategory.Liability_Accounts
                For Each oExAccount In ExAO.PayAccountList

                    iCount += 1
                    ' updateVariables uses this Index to find the row to read back, so it must
                    ' match the row written here.
                    oExAccount.Index = iCount

                    ' The row count grows by one per account before the new row's cells are
                    ' addressed.
                    grd.Rows = iCount + 1
                    grd.Row(iCount).Cell(1).Text = oExAccount.Title

                    ' The account family only picks the debit or credit label for the Type column.
                    ' The account cell is editable for every liability account.
                    Select Case oExAccount.Family
                        Case cEnum.ExFamily.Dr_Asset, _
                        cEnum.ExFamily.Dr_Asset_Fic_Mn, _
                        cEnum.ExFamily.Cr_Asset_Fic_Mn
                            grd.Row(iCount).Cell(2).Text = ExAO.DebitText
                        Case Else : grd.Row(iCount).Cell(2).Text = ExAO.CreditText
                    End Select

                    grd.Row(iCount).Cell(3).Text = oExAccount.Account
                    grd.Row(iCount).Cell(3).EditStatus = cEnum.EditStatus.Edit_Fast
                Next

            Case cEnum.ExCategory.Deposit_Line_Item
                For Each oExAccount In ExAO.DpoTaxAccountList

                    iCount += 1
                    oExAccount.Index = iCount

                    grd.Rows = iCount + 1
                    grd.Row(iCount).Cell(0).Text = oExAccount.DpoTitle
                    grd.Row(iCount).Cell(1).Text = oExAccount.Title

                    Select Case oExAccount.Family
                        ' This family gets a blank Type and a Fixed account cell, unlike every
                        ' other family here. Its Account text is still displayed, and
                        ' updateVariables still reads it back.
                        Case cEnum.ExFamily.Pr_Empr_Med_Match
                            grd.Row(iCount).Cell(2).Text = ""
                            grd.Row(iCount).Cell(3).EditStatus = cEnum.EditStatus.Fixed
                        Case cEnum.ExFamily.Cr_Asset, _
                            cEnum.ExFamily.Dr_Liability
                            grd.Row(iCount).Cell(2).Text = ExAO.DebitText
                            grd.Row(iCount).Cell(3).EditStatus = cEnum.EditStatus.Edit_Fast
                        Case Else
                            grd.Row(iCount).Cell(2).Text = ExAO.CreditText
                            grd.Row(iCount).Cell(3).EditStatus = cEnum.EditStatus.Edit_Fast
                    End Select

                    grd.Row(iCount).Cell(3).Text = oExAccount.Account
                Next

            Case cEnum.ExCategory.Payment_Line_Item
                For Each oExAccount In ExAO.DpoDedAccountList

                    iCount += 1
                    oExAccount.Index = iCount

                    grd.Rows = iCount + 1
                    grd.Row(iCount).Cell(0).Text = oExAccount.DpoTitle
                    grd.Row(iCount).Cell(1).Text = oExAccount.Title

                    ' Same family rules as the deposit branch, applied to the deduction list.
                    Select Case oExAccount.Family
                        Case cEnum.ExFamily.Pr_Empr_Med_Match
                            grd.Row(iCount).Cell(2).Text = ""
                            grd.Row(iCount).Cell(3).EditStatus = cEnum.EditStatus.Fixed
                        Case cEnum.ExFamily.Cr_Asset, _
                            cEnum.ExFamily.Dr_Liability
                            grd.Row(iCount).Cell(2).Text = ExAO.DebitText
                            grd.Row(iCount).Cell(3).EditStatus = cEnum.EditStatus.Edit_Fast
                        Case Else
                            grd.Row(iCount).Cell(2).Text = ExAO.CreditText
                            grd.Row(iCount).Cell(3).EditStatus = cEnum.EditStatus.Edit_Fast
                    End Select

                    grd.Row(iCount).Cell(3).Text = oExAccount.Account
                Next

            Case cEnum.ExCategory.Payment_Adjustments
                For Each oExAccount In ExAO.PaAccountList

                    iCount += 1
                    oExAccount.Index = iCount

                    grd.Rows = iCount + 1
                    grd.Row(iCount).Cell(1).Text = oExAccount.Title

                    ' In this category, Dr_Expense and Dr_Asset_Fic_Mn show the debit label and
                    ' every other family the credit label.
                    Select Case oExAccount.Family
                        Case cEnum.ExFamily.Dr_Expense, _
                            cEnum.ExFamily.Dr_Asset_Fic_Mn
                            grd.Row(iCount).Cell(2).Text = ExAO.DebitText
                        Case Else : grd.Row(iCount).Cell(2).Text = ExAO.CreditText
                    End Select

                    grd.Row(iCount).Cell(3).Text = oExAccount.Account
                    grd.Row(iCount).Cell(3).EditStatus = cEnum.EditStatus.Edit_Fast

                Next

        End Select

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Grid text is copied into the accounts before the dialog result is set, so a caller seeing OK
    ''' finds the profile already updated.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        updateVariables()

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without copying grid text back, so the accounts keep their earlier values. A dirty
    ''' flag already raised by EditComplete stays set.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ExAO.ShowSetupHelp()
    End Sub

    ''' <summary>
    ''' Row and column are ignored. Any completed edit marks the whole category's list dirty on the
    ''' profile.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal row As Integer, ByVal col As Integer) Handles grd.EditComplete

        Select Case ExOType
            Case cEnum.ExCategory.Liability_Accounts
                ExAO.IsDirty_Py = True
            Case cEnum.ExCategory.Deposit_Line_Item
                ExAO.IsDirty_DpoTax = True
            Case cEnum.ExCategory.Payment_Line_Item
                ExAO.IsDirty_DpoDed = True
            Case cEnum.ExCategory.Payment_Adjustments
                ExAO.IsDirty_Pa = True
        End Select

    End Sub

    ''' <summary>
    ''' Grid edits are copied into the profile before the report is built, so the printout matches
    ''' the screen. Those copied values remain in the profile even if the form is then cancelled.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        updateVariables()

        Dim oPrint As New Reports.ExportSetupReport

        oPrint.ExportSetup(ExAO)

    End Sub

#End Region

#Region " Procedures "

    ''' <summary>
    ''' Copies each account's column-3 text back into its Account, locating the row through the
    ''' Index set in Load. The list must still hold the same accounts as when the grid was filled.
    ''' Text longer than 100 characters is cut to its first 100; a 130-character entry keeps
    ''' characters 0 to 99.
    ''' </summary>
    Private Sub updateVariables()

        Dim oExAccount As clsExAccount
        Dim sAccount As String

        Select Case ExOType

            Case RenbeTix.Support.cEnum.ExCategory.Liability_Accounts
                For Each oExAccount In ExAO.PayAccountList
                    sAccount = grd.Row(oExAccount.Index).Cell(3).Text
                    If sAccount.Length > 100 Then sAccount = sAccount.Substring(0, 100)
                    oExAccount.Account = sAccount
                Next

            ' Fixed cells are read back as well, which simply rewrites the value Load put there.
            Case RenbeTix.Support.cEnum.ExCategory.Deposit_Line_Item
                For Each oExAccount In ExAO.DpoTaxAccountList
                    sAccount = grd.Row(oExAccount.Index).Cell(3).Text
                    If sAccount.Length > 100 Then sAccount = sAccount.Substring(0, 100)
                    oExAccount.Account = sAccount
                Next

            Case RenbeTix.Support.cEnum.ExCategory.Payment_Line_Item
                For Each oExAccount In ExAO.DpoDedAccountList
                    sAccount = grd.Row(oExAccount.Index).Cell(3).Text
                    If sAccount.Length > 100 Then sAccount = sAccount.Substring(0, 100)
                    oExAccount.Account = sAccount
                Next

            ' Same copy-back for the 1099 adjustment list, using the same 100-character limit.
            Case RenbeTix.Support.cEnum.ExCategory.Payment_Adjustments
                For Each oExAccount In ExAO.PaAccountList
                    sAccount = grd.Row(oExAccount.Index).Cell(3).Text
                    If sAccount.Length > 100 Then sAccount = sAccount.Substring(0, 100)
                    oExAccount.Account = sAccount
                Next

        End Select

    End Sub

#End Region

End Class

End Namespace
