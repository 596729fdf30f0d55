' Builds column descriptors for an expandable export file format and handles the buttons and list
' that drive saving the format and its fixed-width header. BuildReportItem maps one ppExpandExport
' value to a clsRpItem carrying a title, an abbreviation, a family and a numeric IdItem, then
' appends it to the form-wide _reportItems list. The header-save handler saves the format
' settings, runs LoadColumns and hands _reportItems to a fixed-width dialog; it takes the list
' back only when that dialog reports OKToSave. _category is shared state throughout: it picks
' titles, custom-field sources and families here, and the settings key in the options handler.
' _reportItems is the list these routines fill, pass to the dialog and replace.
#Region "Namespaces"
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports N09_Sp.cDatabase

Imports N09_Cn.cConstants
Imports RenbeTix.cMessage
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cConvert
Imports N09_Sp.cPhone
Imports N09_Cm
Imports N09_Co
Imports N09_Pr
Imports N09_Ps
Imports N09_Db.Support
Imports N09_Pl
Imports N09_Ck
Imports N09_Ab
#End Region

Namespace RenbeTix

Partial Public Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

#Region " Private Classes "
    ''' <summary>
    ''' Pairs an export item with an integer width so a fixed-width layout can keep each column's
    ''' item and size together as one value.
    ''' </summary>
    Friend Structure FixedWidthFileType
        Dim FixedWidth As Integer
        Dim Item As ppExpandExport
    End Structure
#End Region '  PRIVATE CLASSES

#Region " Private Variables "
#End Region '  PRIVATE VARIABLES

#Region " Private Functions "
    ''' <summary>
    ''' Runs up to four lookup stages in order and stops at the first match: the fixed item table,
    ''' then the category-dependent custom slots, then the record markers, then a blank fallback.
    ''' Whatever stage matches, the caller's itemId and colNumber are stamped on the result, and
    ''' exactly one entry is appended to _reportItems on every call. IdItem comes from the item
    ''' chosen, not from the column, so the same export item always gets the same IdItem wherever it
    ''' is placed.
    ''' </summary>
    Private Sub BuildReportItem(ByVal exportItem As ppExpandExport, ByVal itemId As Integer, ByVal colNumber As Integer)
        Dim found As Boolean
        Dim custom As clsCoCustom
        Dim rpItem As clsRpItem = Nothing

        ' The found flag is what gates the later stages. Each successful Case sets it, and the
        ' custom and marker stages run only while it is still False, so a value matched here can
        ' never be overwritten further down.
        found = False
        ' IdItem numbers do not follow the order of the Case list. Line-level fields use 1 to 19,
        ' name/address/identity fields use 100 to 120, and department and job fields use 200 to
        ' 207. For example, intBeginDate gets 12 even though it appears after intWeeks, which gets
        ' 15.
        Select Case exportItem
            Case ppExpandExport.intPayDate
                rpItem = New clsRpItem
                rpItem.Title = "Pay Date"
                rpItem.Abbreviation = "Pay Date"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.Status = Status.Active
                rpItem.IdItem = 1
                found = True
            Case ppExpandExport.intPayItem
                rpItem = New clsRpItem
                ' Only the payroll and 1099 categories set wording here. For any other _category
                ' value the item keeps clsRpItem's default Title and Abbreviation, but Family,
                ' IdItem 2 and Status are still set, so the column is still built.
                Select Case _category
                    Case ExCategory.ckAll_Py
                        rpItem.Title = "Payroll Item"
                        rpItem.Abbreviation = "Pay Item"
                    Case ExCategory.ckAll_1099
                        rpItem.Title = "Form 1099 Pay Item"
                        rpItem.Abbreviation = "Pay Item"
                End Select
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 2
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intHours
                rpItem = New clsRpItem
                rpItem.Title = "Hours"
                rpItem.Abbreviation = "Hours"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 3
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intPieces
                rpItem = New clsRpItem
                rpItem.Title = "Pieces"
                rpItem.Abbreviation = "Pcs"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 4
                rpItem.Status = Status.Active
                found = True

            Case ppExpandExport.intRate
                rpItem = New clsRpItem
                rpItem.Title = "Rate"
                rpItem.Abbreviation = "Rate"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 5
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intDebit
                rpItem = New clsRpItem
                rpItem.Title = "Debit"
                rpItem.Abbreviation = "Debit"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 6
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intCredit
                rpItem = New clsRpItem
                rpItem.Title = "Credit"
                rpItem.Abbreviation = "Credit"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 7
                rpItem.Status = Status.Active
                found = True
            ' intNegative shares the abbreviation "Credit" with intCredit. Only the Title
            ' ("(-)Credit") and IdItem 8 versus 7 tell the two columns apart, so code that matches
            ' on Abbreviation cannot separate them.
            Case ppExpandExport.intNegative
                rpItem = New clsRpItem
                rpItem.Title = "(-)Credit"
                rpItem.Abbreviation = "Credit"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 8
                rpItem.Status = Status.Active
                found = True
            ' The combined debit/credit column gets its own IdItem 9 rather than reusing 6 or 7.
            ' Its title signals that credits appear as negatives within a single column.
            Case ppExpandExport.intDebitCredit
                rpItem = New clsRpItem
                rpItem.Title = "Debit/(-)Credit"
                rpItem.Abbreviation = "Debit/Credit"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 9
                rpItem.Status = Status.Active
                found = True

            ' Each department and job attribute has a Title variant and an Abbreviation variant
            ' with the same short label; for example, both department entries use "Dept". IdItem
            ' 200 through 207 is the only field on these items that distinguishes the eight of
            ' them: even numbers are titles and odd numbers are abbreviations.
            Case ppExpandExport.intDeptTitle
                rpItem = New clsRpItem
                rpItem.Title = "Department Title"
                rpItem.Abbreviation = "Dept"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 200
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intDeptAbbrev
                rpItem = New clsRpItem
                rpItem.Title = "Department Abbreviation"
                rpItem.Abbreviation = "Dept"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 201
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intJCodeTitle
                rpItem = New clsRpItem
                rpItem.Title = "Job Code Title"
                rpItem.Abbreviation = "Code"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 202
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intJCodeAbbrev
                rpItem = New clsRpItem
                rpItem.Title = "Job Code Abbreviation"
                rpItem.Abbreviation = "Code"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 203
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intJClassTitle
                rpItem = New clsRpItem
                rpItem.Title = "Job Class Title"
                rpItem.Abbreviation = "Class"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 204
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intJClassAbbrev
                rpItem = New clsRpItem
                rpItem.Title = "Job Class Abbreviation"
                rpItem.Abbreviation = "Class"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 205
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intJCategoryTitle
                rpItem = New clsRpItem
                rpItem.Title = "Job Category Title"
                rpItem.Abbreviation = "Category"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 206
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intJCategoryAbbrev
                rpItem = New clsRpItem
                rpItem.Title = "Job Category Abbreviation"
                rpItem.Abbreviation = "Category"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 207
                rpItem.Status = Status.Active
                found = True

            ' The GL account and check number take 10 and 11. This places them between the money
            ' fields (6 to 9) and the period dates (12 and 13), not after the frequency entries
            ' that follow them in the list.
            Case ppExpandExport.intGlAcount
                rpItem = New clsRpItem
                rpItem.Title = "GL Account Number"
                rpItem.Abbreviation = "GL Account"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 10
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intCheckNumber
                rpItem = New clsRpItem
                rpItem.Title = "Check Number"
                rpItem.Abbreviation = "Chk Num"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 11
                rpItem.Status = Status.Active
                found = True

            ' Frequency and weeks are 14 and 15. The begin and end dates that come after them in
            ' the list are 12 and 13, so sorting by IdItem reorders these four relative to the
            ' Case order.
            Case ppExpandExport.intFrequency
                rpItem = New clsRpItem
                rpItem.Title = "Pay Frequency"
                rpItem.Abbreviation = "Frequency"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 14
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intWeeks
                rpItem = New clsRpItem
                rpItem.Title = "Weeks"
                rpItem.Abbreviation = "Weeks"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 15
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intBeginDate
                rpItem = New clsRpItem
                rpItem.Title = "Work Period Beginning Date"
                rpItem.Abbreviation = "Begin Date"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 12
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intEndDate
                rpItem = New clsRpItem
                rpItem.Title = "Work Period Ending Date"
                rpItem.Abbreviation = "End Date"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 13
                rpItem.Status = Status.Active
                found = True
            ' The export-period and system dates use 17 to 19. Record number, further down, fills
            ' the gap at 16.
            Case ppExpandExport.intExportStartDate
                rpItem = New clsRpItem
                rpItem.Title = "Export Period Start Date"
                rpItem.Abbreviation = "Start Date"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 17
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intExportEndDate
                rpItem = New clsRpItem
                rpItem.Title = "Export Period End Date"
                rpItem.Abbreviation = "End Date"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 18
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intSysExpDate
                rpItem = New clsRpItem
                rpItem.Title = "System Export Date"
                rpItem.Abbreviation = "Sys Date"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 19
                rpItem.Status = Status.Active
                found = True

            ' Record Number takes IdItem 16, which completes the 1 to 19 line-level range, except
            ' for 2, which belongs to the pay item above.
            Case ppExpandExport.intRecordNumber
                rpItem = New clsRpItem
                rpItem.Title = "Record Number"
                rpItem.Abbreviation = "Record"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 16
                rpItem.Status = Status.Active
                found = True

            ' The person and address block runs 100 to 120 without gaps, from Full Name at 100 to
            ' Badge Number at 120. The custom slots continue at 121 directly after it.
            Case ppExpandExport.intFullName
                rpItem = New clsRpItem
                rpItem.Title = "Full Name"
                rpItem.Abbreviation = "Name"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 100
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intFirstName
                rpItem = New clsRpItem
                rpItem.Title = "First Name"
                rpItem.Abbreviation = "First"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 101
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intMiddle
                rpItem = New clsRpItem
                rpItem.Title = "Middle Name"
                rpItem.Abbreviation = "Middle"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 102
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intMiddleInitial
                rpItem = New clsRpItem
                rpItem.Title = "Middle Initial"
                rpItem.Abbreviation = "M Initial"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 103
                rpItem.Status = Status.Active
                found = True
            ' Same category rule as the pay item: 1099 exports widen the label to cover a company
            ' name, and any other category leaves the Title and Abbreviation at their defaults.
            Case ppExpandExport.intLastName
                rpItem = New clsRpItem
                Select Case _category
                    Case ExCategory.ckAll_Py
                        rpItem.Title = "Last Name"
                        rpItem.Abbreviation = "Last"
                    Case ExCategory.ckAll_1099
                        rpItem.Title = "Last Name/Company Name"
                        rpItem.Abbreviation = "Last/Company"
                End Select
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 104
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intSuffix
                rpItem = New clsRpItem
                rpItem.Title = "Suffix"
                rpItem.Abbreviation = "Suffix"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 105
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intAddress1
                rpItem = New clsRpItem
                rpItem.Title = "Address Line One"
                rpItem.Abbreviation = "Address"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 106
                rpItem.Status = Status.Active
                found = True
            ' Address Line One, Address Line Two and Address Combined all use the abbreviation
            ' "Address". They differ only by Title and by IdItem 106, 107 and 108.
            Case ppExpandExport.intAddress2
                rpItem = New clsRpItem
                rpItem.Title = "Address Line Two"
                rpItem.Abbreviation = "Address"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 107
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intAddress
                rpItem = New clsRpItem
                rpItem.Title = "Address Combined"
                rpItem.Abbreviation = "Address"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 108
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intCity
                rpItem = New clsRpItem
                rpItem.Title = "City"
                rpItem.Abbreviation = "City"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 109
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intState
                rpItem = New clsRpItem
                rpItem.Title = "State"
                rpItem.Abbreviation = "State"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 110
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intPostalCode
                rpItem = New clsRpItem
                rpItem.Title = "Postal Code"
                rpItem.Abbreviation = "Postal"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 111
                rpItem.Status = Status.Active
                found = True
            ' The combined city/state/zip column (112) is separate from the individual City, State
            ' and Postal Code columns (109 to 111). A format can contain both styles.
            Case ppExpandExport.intCityStateZip
                rpItem = New clsRpItem
                rpItem.Title = "City State Zip"
                rpItem.Abbreviation = "City/State/Zip"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 112
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intCountry
                rpItem = New clsRpItem
                rpItem.Title = "Country"
                rpItem.Abbreviation = "Country"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 113
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intEmployeeNumber
                rpItem = New clsRpItem
                rpItem.Title = "Employee Number"
                rpItem.Abbreviation = "Em Num"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 114
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intSSN
                rpItem = New clsRpItem
                rpItem.Title = "Social Security Number"
                rpItem.Abbreviation = "SSAN"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 115
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intFEIN
                rpItem = New clsRpItem
                rpItem.Title = "Federal Identification Number"
                rpItem.Abbreviation = "FEIN"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 116
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intFormType
                rpItem = New clsRpItem
                rpItem.Title = "Form Type"
                rpItem.Abbreviation = "Form Type"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 117
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intRcAccountCode
                rpItem = New clsRpItem
                rpItem.Title = "Rc Account Number"
                rpItem.Abbreviation = "Rc Account"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 118
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intContractCode
                rpItem = New clsRpItem
                rpItem.Title = "Contract Title"
                rpItem.Abbreviation = "Contract"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 119
                rpItem.Status = Status.Active
                found = True
            Case ppExpandExport.intBadgeNumber
                rpItem = New clsRpItem
                rpItem.Title = "Badge Number"
                rpItem.Abbreviation = "Badge"
                rpItem.Family = RpItemFamily.ckLine
                rpItem.IdItem = 120
                rpItem.Status = Status.Active
                found = True
        End Select
        ' Custom slots are resolved only when the fixed table found nothing. The category decides
        ' where each slot's label comes from and which family it belongs to. A category other than
        ' payroll or 1099 matches neither branch, so intCustom values then fall through to the
        ' marker stage and finally to the blank fallback.
        If found = False Then
            Select Case _category
                Case ExCategory.ckAll_Py
                    Select Case exportItem
                        ' Slot numbers are one-based in the enum but zero-based in clsCoCustom,
                        ' and IdItem is 121 plus the zero-based index. For example, intCustom1
                        ' reads index 0 and gets 121, and intCustom8 reads index 7 and gets 128.
                        Case ppExpandExport.intCustom1
                            ' A new clsCoCustom is constructed for each slot lookup. Title and
                            ' Abbreviation are copied from it when the item is built, so labels
                            ' reflect whatever it yields at that moment.
                            custom = New clsCoCustom(RecordCategory.EarningDeduction, 0)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc
                            rpItem.IdItem = 121
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom2
                            custom = New clsCoCustom(RecordCategory.EarningDeduction, 1)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc
                            rpItem.IdItem = 122
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom3
                            custom = New clsCoCustom(RecordCategory.EarningDeduction, 2)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc
                            rpItem.IdItem = 123
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom4
                            custom = New clsCoCustom(RecordCategory.EarningDeduction, 3)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc
                            rpItem.IdItem = 124
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom5
                            custom = New clsCoCustom(RecordCategory.EarningDeduction, 4)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc
                            rpItem.IdItem = 125
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom6
                            custom = New clsCoCustom(RecordCategory.EarningDeduction, 5)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc
                            rpItem.IdItem = 126
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom7
                            custom = New clsCoCustom(RecordCategory.EarningDeduction, 6)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc
                            rpItem.IdItem = 127
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom8
                            custom = New clsCoCustom(RecordCategory.EarningDeduction, 7)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc
                            rpItem.IdItem = 128
                            rpItem.Status = Status.Active
                            found = True
                    End Select
                ' The 1099 branch reuses IdItem 121 to 128 for its eight slots. Only Family
                ' (EmRc_1099 versus EmRc) and the RecordCategory used to read the labels separate
                ' a 1099 custom column from a payroll custom column with the same IdItem.
                Case ExCategory.ckAll_1099
                    Select Case exportItem
                        Case ppExpandExport.intCustom1
                            custom = New clsCoCustom(RecordCategory.FormFields_1099, 0)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc_1099
                            rpItem.IdItem = 121
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom2
                            custom = New clsCoCustom(RecordCategory.FormFields_1099, 1)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc_1099
                            rpItem.IdItem = 122
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom3
                            custom = New clsCoCustom(RecordCategory.FormFields_1099, 2)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc_1099
                            rpItem.IdItem = 123
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom4
                            custom = New clsCoCustom(RecordCategory.FormFields_1099, 3)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc_1099
                            rpItem.IdItem = 124
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom5
                            custom = New clsCoCustom(RecordCategory.FormFields_1099, 4)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc_1099
                            rpItem.IdItem = 125
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom6
                            custom = New clsCoCustom(RecordCategory.FormFields_1099, 5)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc_1099
                            rpItem.IdItem = 126
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom7
                            custom = New clsCoCustom(RecordCategory.FormFields_1099, 6)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc_1099
                            rpItem.IdItem = 127
                            rpItem.Status = Status.Active
                            found = True
                        Case ppExpandExport.intCustom8
                            custom = New clsCoCustom(RecordCategory.FormFields_1099, 7)
                            rpItem = New clsRpItem
                            rpItem.Title = custom.Title
                            rpItem.Abbreviation = custom.Abbreviation
                            rpItem.Family = RpItemFamily.EmRc_1099
                            rpItem.IdItem = 128
                            rpItem.Status = Status.Active
                            found = True
                    End Select

            End Select
        End If
        ' Start and end record markers are checked last and take 253 and 252. This keeps them well
        ' above every data field range used above.
        If found = False Then
            Select Case exportItem
                Case ppExpandExport.intEOR
                    rpItem = New clsRpItem
                    rpItem.Title = "End of Record Marker"
                    rpItem.Abbreviation = "EOR"
                    rpItem.Family = RpItemFamily.ckLine
                    rpItem.IdItem = 252
                    rpItem.Status = Status.Active
                    found = True
                Case ppExpandExport.intSOR
                    rpItem = New clsRpItem
                    rpItem.Title = "Start of Record Marker"
                    rpItem.Abbreviation = "SOR"
                    rpItem.Family = RpItemFamily.ckLine
                    rpItem.IdItem = 253
                    rpItem.Status = Status.Active
                    found = True
            End Select
            ' Any export value that no stage recognizes still produces an item, with only Status
            ' set. rpItem is therefore never Nothing when the column fields are assigned below,
            ' and such a column keeps clsRpItem's default Title, Abbreviation, Family and IdItem.
            If found = False Then
                rpItem = New clsRpItem
                rpItem.Status = Status.Active
            End If
        End If

        ' Id holds the caller's itemId unchanged. Index is the one-based position and ColNumber
        ' the zero-based one; for example, colNumber 2 gives Index 3 and ColNumber 2.
        rpItem.Id = itemId
        rpItem.Index = colNumber + 1
        rpItem.ColNumber = colNumber
        ' No check is made for an existing entry with the same column or item, so calling this
        ' twice for one column leaves two entries in _reportItems.
        _reportItems.Add(rpItem)
    End Sub
#End Region ' PRIVATE FUNCTIONS

#Region " Private Component/Control Events "
    ''' <summary>
    ''' Saves the current cboGroup choice before opening the detail dialog, so the dialog opens
    ''' after the group setting for this category has been written. cboGroup must have a selected
    ''' item that is a cListItem, because its Id is read directly.
    ''' </summary>
    Private Sub OnOpenDetailClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnOptions.Click
        ' The group Id is stored under "Sort ItemsPy" for payroll and "Sort ItemsPa" for 1099. Any
        ' other category writes no setting but still opens the dialog.
        Select Case _category
            Case ExCategory.ckAll_Py
                _logger.WriteSetting("Sort ItemsPy", CStr(CType(cboGroup.SelectedItem, cListItem).Id))
            Case ExCategory.ckAll_1099
                _logger.WriteSetting("Sort ItemsPa", CStr(CType(cboGroup.SelectedItem, cListItem).Id))
        End Select
        ' The detail form receives the category, the breakout value, the shared logger and this
        ' form's Location. ShowDialog blocks here until that form is closed.
        Dim detailForm As New frmExDetailOp_Expand(_category, _breakout, _logger, Location)
        detailForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves the format, rebuilds the columns and opens the fixed-width header editor over the
    ''' resulting item list. Its changes are kept only when the editor reports OKToSave.
    ''' </summary>
    Private Sub OnSaveFileHeaderClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnFixed.Click
        Dim fixedWidthForm As frmExFixedWidth_Expand
        Dim progress As Integer
        Dim headerItems As New ArrayList
        Dim rpItem As clsRpItem = Nothing

        headerItems.Clear()
        ' The progress bar is given a range of 5, and the counter ends at 5, but only three
        ' updates are pushed. Tracing it: 1 after the start, 2 after the settings save, then a
        ' jump from 2 to 5 just before the bar is closed.
        Reports.AppState.MainForm.ProgressStart("Saving File Header:", 5)
        progress = 0
        progress += 1
        Reports.AppState.MainForm.ProgressUpdate(progress, "")
        ' A failed settings save ends the progress bar before leaving. The fixed-width editor is
        ' then never created, and _reportItems is left as it is.
        If Not SaveFormatSettings() Then
            Reports.AppState.MainForm.ProgressEnd()
            Exit Sub
        End If
        progress += 1
        Reports.AppState.MainForm.ProgressUpdate(progress, "")
        ' LoadColumns runs between the save and the hand-off. The editor therefore receives
        ' _reportItems as LoadColumns leaves it, not as it was when the button was clicked.
        LoadColumns()
        progress += 1
        fixedWidthForm = New frmExFixedWidth_Expand(_logger, _category, pnlIn)
        progress += 1
        fixedWidthForm.RpItemAL = _reportItems
        progress += 1
        ' GetHeaderWidth is called after RpItemAL has been assigned, so it works on the list just
        ' handed over. The progress bar is closed before the modal dialog opens.
        fixedWidthForm.GetHeaderWidth()
        Reports.AppState.MainForm.ProgressUpdate(progress, "")
        Reports.AppState.MainForm.ProgressEnd()
        fixedWidthForm.ShowDialog()
        ' Accepting replaces _reportItems with the editor's RpItemAL, then saves and reloads the
        ' columns again. The result of this second SaveFormatSettings call is not checked, so
        ' LoadColumns runs even if that save fails.
        If fixedWidthForm.OKToSave Then
            _reportItems = fixedWidthForm.RpItemAL
            SaveFormatSettings()
            LoadColumns()
        Else
            ' Cancelling lowers every item's Id by one; for example, an item with Id 4 becomes 3.
            ' This happens on each cancel, so two cancels in a row lower the same items by two.
            For Each rpItem In _reportItems
                rpItem.Id -= 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only the third entry (index 2) shows txtNoJobs. Every other index, including -1 when nothing
    ''' is selected, hides it.
    ''' </summary>
    Private Sub OnNoJobsIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbNoJobs.SelectedIndexChanged
        If cmbNoJobs.SelectedIndex = 2 Then
            txtNoJobs.Visible = True
        Else
            txtNoJobs.Visible = False
        End If
    End Sub
#End Region  ' PRIVATE COMPONENT/CONTROL EVENTS

End Class
End Namespace
