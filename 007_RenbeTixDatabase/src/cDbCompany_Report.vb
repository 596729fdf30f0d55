' Writes the default settings for each built-in report, one SystemReportDefault call per report
' and setting, all over one OleDb connection that the caller supplies. Each call names a report by
' an RpIdentifier member, a setting key such as Title, Button, Columns Per Page or an Include key,
' and a value that is always passed as a string: counts are digit strings and the Include, New
' Page and Subtotal keys take "0" or "1". The reports fall into families: payroll and Form 1099
' summaries, employee and Form 1099 lists, department reports, combined reports and two custom
' lists. Reports in the same family share one set of keys, so a new report's settings can be
' copied from a sibling. The method is private to the partial class cDbCompany, so only other
' parts of that class can run it, and it never opens, closes or disposes the connection it is
' given.
#Region " Imports "

Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb

#End Region

Partial Public Class cDbCompany

#Region " System Rpt Defaults ***********************************************"

  ''' <summary>
  ''' Runs straight down the list with no branch, loop or Try block. An exception from any
  ''' SystemReportDefault call therefore leaves this method at once, and the calls after it are not
  ''' made. The same cn goes unchanged to every call, so the connection's state and lifetime belong
  ''' to the caller. To add a report, add calls in the family whose keys it should share, and keep
  ''' values in the same string forms, "0"/"1" for the Include keys and digit strings for counts, so
  ''' the new report matches the rest of the list.
  ''' </summary>
  Private Sub SystemReportDefaults(ByVal cn As OleDbConnection)

    ' Payroll
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryTranDate, "Title", "Pay Date Summary Report")
    ' Each payroll summary report from here to RpPayrollSubjectWages gets the same five keys in
    ' the same order: Title, Button, Lines Per Row, Columns Per Page and Include Data. Include
    ' Data is "0" and Columns Per Page is "7" for every one of them. Lines Per Row is "2" except
    ' for Subject Wages. For example, RpPayrollSummaryTranDate ends up with Button "Summary",
    ' Lines Per Row "2", Columns Per Page "7" and Include Data "0".
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryTranDate, "Button", "Summary")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryTranDate, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryTranDate, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryTranDate, "Include Data", "0")
    ' Overview, Income, Tax and the six user reports reuse the Summary report's numeric values
    ' unchanged. Only Title and Button differ between them, so a change to a shared count such as
    ' Columns Per Page has to be repeated on every block in this family to keep them consistent.
    SystemReportDefault(cn, RpIdentifier.RpPayrollOverview, "Title", "Summary Report - Overview")
    SystemReportDefault(cn, RpIdentifier.RpPayrollOverview, "Button", "Overview")
    SystemReportDefault(cn, RpIdentifier.RpPayrollOverview, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollOverview, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollOverview, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpPayrollIncome, "Title", "Summary Report - Income")
    SystemReportDefault(cn, RpIdentifier.RpPayrollIncome, "Button", "Income")
    SystemReportDefault(cn, RpIdentifier.RpPayrollIncome, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollIncome, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollIncome, "Include Data", "0")
    ' Both the Title and the Button text here contain a slash, "Tax/Deduction". Everything is
    ' passed as a plain string, so any character in these values reaches SystemReportDefault as
    ' written.
    SystemReportDefault(cn, RpIdentifier.RpPayrollTax, "Title", "Summary Report - Tax/Deduction")
    SystemReportDefault(cn, RpIdentifier.RpPayrollTax, "Button", "Tax/Deduction")
    SystemReportDefault(cn, RpIdentifier.RpPayrollTax, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollTax, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollTax, "Include Data", "0")
    ' The six supplemental payroll reports number their captions from the unsuffixed identifier.
    ' RpPayrollSupplemental is "User One", and each _n suffix adds one: _1 is "User Two", and _5
    ' is "User Six". The same mapping holds in every family below that has user reports, so
    ' RpPayrollSupplemental_3 gets Title "Summary Report - User Four" and Button "User Four".
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental, "Title", "Summary Report - User One")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental, "Button", "User One")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_1, "Title", "Summary Report - User Two")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_1, "Button", "User Two")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_1, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_1, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_1, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_2, "Title", "Summary Report - User Three")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_2, "Button", "User Three")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_2, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_2, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_2, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_3, "Title", "Summary Report - User Four")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_3, "Button", "User Four")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_3, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_3, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_3, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_4, "Title", "Summary Report - User Five")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_4, "Button", "User Five")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_4, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_4, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_4, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_5, "Title", "Summary Report - User Six")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_5, "Button", "User Six")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_5, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_5, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSupplemental_5, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSubjectWages, "Title", "Subject Wages Summary")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSubjectWages, "Button", "Subject Wages")
    ' Subject Wages is the only report in this summary family with Lines Per Row "1". All of its
    ' siblings use "2", while its Columns Per Page "7" and Include Data "0" match theirs.
    SystemReportDefault(cn, RpIdentifier.RpPayrollSubjectWages, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSubjectWages, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSubjectWages, "Include Data", "0")

    ' The by-employee reports get only four keys, and Include Data is not set for any of them.
    ' RpPayrollSummaryTranEmp and RpPayrollSummaryEmp receive the same Title, "Summary Report by
    ' Employee", and the same Button, "By Employee". Their stored text cannot tell them apart, and
    ' only the RpIdentifier member distinguishes their rows.
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryTranEmp, "Title", "Summary Report by Employee")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryTranEmp, "Button", "By Employee")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryTranEmp, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryTranEmp, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryEmp, "Title", "Summary Report by Employee")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryEmp, "Button", "By Employee")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryEmp, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSummaryEmp, "Columns Per Page", "7")
    ' Mirrors RpPayrollSubjectWages with Lines Per Row "1" and Columns Per Page "7". It also
    ' shares that report's Button, "Subject Wages", so the two differ only in Title and
    ' identifier, and neither sets Include Data here.
    SystemReportDefault(cn, RpIdentifier.RpPayrollSubjectWagesByEmp, "Title", "Subject Wages Summary by Employee")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSubjectWagesByEmp, "Button", "Subject Wages")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSubjectWagesByEmp, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpPayrollSubjectWagesByEmp, "Columns Per Page", "7")

    ' Form1099
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryTranDate, "Title", "Form 1099 Pay Date Summary Report")
    ' The Form 1099 summaries copy the payroll summary keys and values: Lines Per Row "2", Columns
    ' Per Page "7" and Include Data "0". Every Title carries a "Form 1099" prefix. The set is
    ' smaller than the payroll one: there is no Income, Tax or Subject Wages entry, and the user
    ' reports run only from RpF1099Supplemental ("User One") through RpF1099Supplemental_3 ("User
    ' Four").
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryTranDate, "Button", "Summary")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryTranDate, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryTranDate, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryTranDate, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099Overview, "Title", "Form 1099 Summary Report - Overview")
    SystemReportDefault(cn, RpIdentifier.RpF1099Overview, "Button", "Overview")
    SystemReportDefault(cn, RpIdentifier.RpF1099Overview, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099Overview, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpF1099Overview, "Include Data", "0")
    ' This block runs from User One to User Four under the same suffix rule as payroll, where _n
    ' is User n+1. Adding a fifth would mean a new RpF1099Supplemental_4 block with the same three
    ' numeric values.
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental, "Title", "Form 1099 Summary Report - User One")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental, "Button", "User One")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_1, "Title", "Form 1099 Summary Report - User Two")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_1, "Button", "User Two")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_1, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_1, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_1, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_2, "Title", "Form 1099 Summary Report - User Three")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_2, "Button", "User Three")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_2, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_2, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_2, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_3, "Title", "Form 1099 Summary Report - User Four")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_3, "Button", "User Four")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_3, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_3, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpF1099Supplemental_3, "Include Data", "0")
    ' This recipient pair follows the same pattern as the by-employee pair. There are four keys
    ' with no Include Data, and RpF1099SummaryTranRec and RpF1099SummaryRec get identical Title
    ' and Button text. Unlike their neighbours, these Titles omit the "Form 1099" prefix.
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryTranRec, "Title", "Summary Report by Recipient")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryTranRec, "Button", "By Recipient")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryTranRec, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryTranRec, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryRec, "Title", "Summary Report by Recipient")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryRec, "Button", "By Recipient")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryRec, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099SummaryRec, "Columns Per Page", "7")

    ' AddressList
    SystemReportDefault(cn, RpIdentifier.RpAddressList, "Title", "Address List")
    ' The list reports from here down to the Form 1099 lists use a different key set from the
    ' summaries. They have no Lines Per Row or Include Data. Instead they carry Sort Family, Sort
    ' Item, Include Active and Include Inactive. Sort Family and Sort Item are built with CStr, so
    ' the integers 12 and 28 arrive as the strings "12" and "28". Every list report in this method
    ' uses those same two values.
    SystemReportDefault(cn, RpIdentifier.RpAddressList, "Button", "Address List")
    SystemReportDefault(cn, RpIdentifier.RpAddressList, "Columns Per Page", "5")
    SystemReportDefault(cn, RpIdentifier.RpAddressList, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpAddressList, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpAddressList, "Include Active", "1")
    ' The Address List includes both active and inactive entries, since both Include keys are "1".
    ' The list reports differ only in Include Inactive: it is "1" for Address List, New Hire and
    ' Terminated, and "0" for Birthday, Last Raise and the management reports. Include Active is
    ' "1" throughout.
    SystemReportDefault(cn, RpIdentifier.RpAddressList, "Include Inactive", "1")

    ' Birthday
    SystemReportDefault(cn, RpIdentifier.RpBirthday, "Title", "Birthday List")
    SystemReportDefault(cn, RpIdentifier.RpBirthday, "Button", "Birthdays")
    ' Columns Per Page falls as the list reports get narrower: "5" for Address List, "4" for
    ' Birthdays, "3" for Last Raise, New Hire and Terminated, and "2" for the management reports.
    ' Birthdays otherwise matches Address List except that Include Inactive is "0".
    SystemReportDefault(cn, RpIdentifier.RpBirthday, "Columns Per Page", "4")
    SystemReportDefault(cn, RpIdentifier.RpBirthday, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpBirthday, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpBirthday, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpBirthday, "Include Inactive", "0")

    ' LastRaise
    SystemReportDefault(cn, RpIdentifier.RpLastRaise, "Title", "Last Raise List")
    SystemReportDefault(cn, RpIdentifier.RpLastRaise, "Button", "Last Raise")
    ' Last Raise shares Birthday's Include values, Active "1" and Inactive "0", but uses three
    ' columns instead of four.
    SystemReportDefault(cn, RpIdentifier.RpLastRaise, "Columns Per Page", "3")
    SystemReportDefault(cn, RpIdentifier.RpLastRaise, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpLastRaise, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpLastRaise, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpLastRaise, "Include Inactive", "0")

    ' NewHire
    SystemReportDefault(cn, RpIdentifier.RpNewHire, "Title", "New Hire List")
    SystemReportDefault(cn, RpIdentifier.RpNewHire, "Button", "New Hire")
    ' New Hire and Terminated have identical numeric settings: three columns, the shared sort
    ' values and both Include keys "1". They differ only in Title and Button.
    SystemReportDefault(cn, RpIdentifier.RpNewHire, "Columns Per Page", "3")
    SystemReportDefault(cn, RpIdentifier.RpNewHire, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpNewHire, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpNewHire, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpNewHire, "Include Inactive", "1")

    ' Terminated
    SystemReportDefault(cn, RpIdentifier.RpTerminated, "Title", "Terminated Employee List")
    SystemReportDefault(cn, RpIdentifier.RpTerminated, "Button", "Terminated")
    SystemReportDefault(cn, RpIdentifier.RpTerminated, "Columns Per Page", "3")
    SystemReportDefault(cn, RpIdentifier.RpTerminated, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpTerminated, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpTerminated, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpTerminated, "Include Inactive", "1")

    ' Supplemental
    SystemReportDefault(cn, RpIdentifier.RpSupplemental, "Title", "Management Report - User One")
    ' The six management reports, RpSupplemental through RpSupplemental_5, are identical apart
    ' from Title and Button. Each has Columns Per Page "2", the shared sort values "12" and "28",
    ' Include Active "1" and Include Inactive "0". The captions follow the suffix rule, so
    ' RpSupplemental_4 gets "User Five".
    SystemReportDefault(cn, RpIdentifier.RpSupplemental, "Button", "User One")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_1, "Title", "Management Report - User Two")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_1, "Button", "User Two")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_1, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_1, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_1, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_1, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_1, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_2, "Title", "Management Report - User Three")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_2, "Button", "User Three")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_2, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_2, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_2, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_2, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_2, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_3, "Title", "Management Report - User Four")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_3, "Button", "User Four")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_3, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_3, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_3, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_3, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_3, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_4, "Title", "Management Report - User Five")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_4, "Button", "User Five")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_4, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_4, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_4, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_4, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_4, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_5, "Title", "Management Report - User Six")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_5, "Button", "User Six")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_5, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_5, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_5, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_5, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpSupplemental_5, "Include Inactive", "0")

    ' Form 1099 lists
    SystemReportDefault(cn, RpIdentifier.RpF1099_AddressList, "Title", "Form 1099 Address List")
    ' The Form 1099 lists are a subset of the employee lists: Address List, Birthdays, Terminated
    ' and four management reports, with no Last Raise or New Hire. Some values differ from their
    ' payroll counterparts. The Form 1099 Address List uses Include Inactive "0" where
    ' RpAddressList uses "1", and the Form 1099 Terminated list uses Columns Per Page "4" where
    ' RpTerminated uses "3".
    SystemReportDefault(cn, RpIdentifier.RpF1099_AddressList, "Button", "Address List")
    SystemReportDefault(cn, RpIdentifier.RpF1099_AddressList, "Columns Per Page", "5")
    SystemReportDefault(cn, RpIdentifier.RpF1099_AddressList, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpF1099_AddressList, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpF1099_AddressList, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_AddressList, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Birthday, "Title", "Form 1099 Birthday List")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Birthday, "Button", "Birthdays")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Birthday, "Columns Per Page", "4")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Birthday, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Birthday, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Birthday, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Birthday, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Terminated, "Title", "Form 1099 Terminated Account List")
    ' Terminated is the only Form 1099 list with Include Inactive "1". Its Title says "Account
    ' List" rather than the "Employee List" used for RpTerminated.
    SystemReportDefault(cn, RpIdentifier.RpF1099_Terminated, "Button", "Terminated")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Terminated, "Columns Per Page", "4")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Terminated, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Terminated, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Terminated, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Terminated, "Include Inactive", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental, "Title", "Form 1099 Management Report - User One")
    ' The four Form 1099 management reports match the payroll management reports key for key: two
    ' columns, sort values "12" and "28", Active "1" and Inactive "0". They stop at User Four,
    ' RpF1099_Supplemental_3, instead of running to User Six.
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental, "Button", "User One")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_1, "Title", "Form 1099 Management Report - User Two")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_1, "Button", "User Two")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_1, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_1, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_1, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_1, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_1, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_2, "Title", "Form 1099 Management Report - User Three")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_2, "Button", "User Three")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_2, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_2, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_2, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_2, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_2, "Include Inactive", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_3, "Title", "Form 1099 Management Report - User Four")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_3, "Button", "User Four")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_3, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_3, "Sort Family", CStr(12))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_3, "Sort Item", CStr(28))
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_3, "Include Active", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Supplemental_3, "Include Inactive", "0")

    ' Departments
    SystemReportDefault(cn, RpIdentifier.RpDeptOverview, "Title", "Department Overview Report")
    ' The department family uses its own keys: Columns Per Page, Lines Per Row, New Page and
    ' Include Subtotal, with New Page and Include Subtotal "0" on every report. Here Columns Per
    ' Page is written before Lines Per Row, the reverse of the payroll summaries. The two overview
    ' reports, Department and Job Code, take "7" columns and "2" lines per row.
    SystemReportDefault(cn, RpIdentifier.RpDeptOverview, "Button", "Dept Overview")
    SystemReportDefault(cn, RpIdentifier.RpDeptOverview, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpDeptOverview, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpDeptOverview, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpDeptOverview, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpJobOverview, "Title", "Job Code Overview Report")
    SystemReportDefault(cn, RpIdentifier.RpJobOverview, "Button", "Job Overview")
    SystemReportDefault(cn, RpIdentifier.RpJobOverview, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpJobOverview, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpJobOverview, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpJobOverview, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment, "Title", "Department Report - User One")
    ' The six department user reports take Columns Per Page "2" and Lines Per Row "1", narrower
    ' than the overviews' "7" and "2". They follow the same suffix rule, so RpDepartment_5 gets
    ' "User Six".
    SystemReportDefault(cn, RpIdentifier.RpDepartment, "Button", "User One")
    SystemReportDefault(cn, RpIdentifier.RpDepartment, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpDepartment, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpDepartment, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_1, "Title", "Department Report - User Two")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_1, "Button", "User Two")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_1, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_1, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_1, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_1, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_2, "Title", "Department Report - User Three")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_2, "Button", "User Three")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_2, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_2, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_2, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_2, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_3, "Title", "Department Report - User Four")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_3, "Button", "User Four")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_3, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_3, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_3, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_3, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_4, "Title", "Department Report - User Five")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_4, "Button", "User Five")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_4, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_4, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_4, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_4, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_5, "Title", "Department Report - User Six")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_5, "Button", "User Six")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_5, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_5, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_5, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_5, "Include Subtotal", "0")
    ' Ext_1 and Ext_2 drop Lines Per Row and add a key that no other family uses, Include Grand
    ' Total, also set to "0". Both get the same Title, "Department Report - Supplemental", and the
    ' same Button, "Supplemental". Only the identifier separates them.
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_1, "Title", "Department Report - Supplemental")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_1, "Button", "Supplemental")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_1, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_1, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_1, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_1, "Include Grand Total", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_2, "Title", "Department Report - Supplemental")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_2, "Button", "Supplemental")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_2, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_2, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_2, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpDepartment_Ext_2, "Include Grand Total", "0")

    ' Departments1099
    SystemReportDefault(cn, RpIdentifier.RpF1099_DeptOverview, "Title", "Department Overview Report 1099")
    ' The Form 1099 department reports repeat the department block value for value, with "1099"
    ' added to each Title and RpF1099_ in front of each identifier. Unlike the Form 1099 summaries
    ' and management lists, this family keeps all six user reports plus the two supplemental Ext
    ' entries. A change to a department default usually needs the same edit in both blocks to keep
    ' them aligned.
    SystemReportDefault(cn, RpIdentifier.RpF1099_DeptOverview, "Button", "Dept Overview")
    SystemReportDefault(cn, RpIdentifier.RpF1099_DeptOverview, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpF1099_DeptOverview, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_DeptOverview, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_DeptOverview, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_JobOverview, "Title", "Job Code Overview Report 1099")
    SystemReportDefault(cn, RpIdentifier.RpF1099_JobOverview, "Button", "Job Overview")
    SystemReportDefault(cn, RpIdentifier.RpF1099_JobOverview, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpF1099_JobOverview, "Lines Per Row", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_JobOverview, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_JobOverview, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department, "Title", "Department Report 1099 - User One")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department, "Button", "User One")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_1, "Title", "Department Report 1099 - User Two")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_1, "Button", "User Two")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_1, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_1, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_1, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_1, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_2, "Title", "Department Report 1099 - User Three")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_2, "Button", "User Three")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_2, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_2, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_2, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_2, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_3, "Title", "Department Report 1099 - User Four")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_3, "Button", "User Four")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_3, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_3, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_3, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_3, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_4, "Title", "Department Report 1099 - User Five")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_4, "Button", "User Five")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_4, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_4, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_4, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_4, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_5, "Title", "Department Report 1099 - User Six")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_5, "Button", "User Six")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_5, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_5, "Lines Per Row", "1")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_5, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_5, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_1, "Title", "Department Report 1099 - Supplemental")
    ' As with the payroll Ext pair, RpF1099_Department_Ext_1 and _Ext_2 share one Title and
    ' Button. Both set Include Grand Total "0" in place of Lines Per Row.
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_1, "Button", "Supplemental")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_1, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_1, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_1, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_1, "Include Grand Total", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_2, "Title", "Department Report 1099 - Supplemental")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_2, "Button", "Supplemental")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_2, "Columns Per Page", "2")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_2, "New Page", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_2, "Include Subtotal", "0")
    SystemReportDefault(cn, RpIdentifier.RpF1099_Department_Ext_2, "Include Grand Total", "0")

    ' CombinedPayroll
    SystemReportDefault(cn, RpIdentifier.RpCombinedOverview, "Title", "Combined Report - Overview")
    ' The combined reports set only Title, Button, Columns Per Page "7" and Include Data "0".
    ' Lines Per Row is not set for any of them, although their payroll summary counterparts set it
    ' to "2". The family covers Overview, Income, Tax and six user reports, RpCombinedSupplemental
    ' through _5.
    SystemReportDefault(cn, RpIdentifier.RpCombinedOverview, "Button", "Overview")
    SystemReportDefault(cn, RpIdentifier.RpCombinedOverview, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombinedOverview, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombinedIncome, "Title", "Combined Report - Income")
    SystemReportDefault(cn, RpIdentifier.RpCombinedIncome, "Button", "Income")
    SystemReportDefault(cn, RpIdentifier.RpCombinedIncome, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombinedIncome, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombinedTax, "Title", "Combined Report - Tax/Deduction")
    SystemReportDefault(cn, RpIdentifier.RpCombinedTax, "Button", "Tax/Deduction")
    SystemReportDefault(cn, RpIdentifier.RpCombinedTax, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombinedTax, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental, "Title", "Combined Report - User One")
    ' These user reports follow the same suffix-to-caption rule as the other families: the
    ' unsuffixed RpCombinedSupplemental is "User One", and _5 is "User Six".
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental, "Button", "User One")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_1, "Title", "Combined Report - User Two")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_1, "Button", "User Two")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_1, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_1, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_2, "Title", "Combined Report - User Three")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_2, "Button", "User Three")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_2, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_2, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_3, "Title", "Combined Report - User Four")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_3, "Button", "User Four")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_3, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_3, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_4, "Title", "Combined Report - User Five")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_4, "Button", "User Five")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_4, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_4, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_5, "Title", "Combined Report - User Six")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_5, "Button", "User Six")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_5, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombinedSupplemental_5, "Include Data", "0")

    ' Combined1099
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Overview, "Title", "Form 1099 Combined Report - Overview")
    ' The Form 1099 combined reports use the same four keys as the combined payroll reports. There
    ' is an Overview plus four user reports, RpCombined1099Supplemental through _3. That matches
    ' the Form 1099 summary family, which also has no Income or Tax entry and stops at "User
    ' Four".
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Overview, "Button", "Overview")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Overview, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Overview, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental, "Title", "Form 1099 Combined Report - User One")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental, "Button", "User One")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_1, "Title", "Form 1099 Combined Report - User Two")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_1, "Button", "User Two")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_1, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_1, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_2, "Title", "Form 1099 Combined Report - User Three")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_2, "Button", "User Three")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_2, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_2, "Include Data", "0")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_3, "Title", "Form 1099 Combined Report - User Four")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_3, "Button", "User Four")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_3, "Columns Per Page", "7")
    SystemReportDefault(cn, RpIdentifier.RpCombined1099Supplemental_3, "Include Data", "0")

    ' The two custom lists get only Columns Per Page "4". Title, Button, sort and Include keys are
    ' not set for them in this method, so these two reports are the only ones here without a Title
    ' or Button default.
    SystemReportDefault(cn, RpIdentifier.RpCustomList_1, "Columns Per Page", "4")
    SystemReportDefault(cn, RpIdentifier.RpCustomList_2, "Columns Per Page", "4")

  End Sub

#End Region

End Class
