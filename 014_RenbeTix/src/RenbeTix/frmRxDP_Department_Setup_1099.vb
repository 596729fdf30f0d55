' Lets the user lay out the columns of a payroll report that includes Form 1099 boxes by dragging
' headings onto a grid of drop cells, and saves that layout together with the report's title,
' button label, grid size and breakouts. The constructor loads a PayrollReport for the given
' identifier. Load fills four source lists (compensation from aCoCmp, fixed 1099 boxes, taxes and
' deductions from aCoTax, fixed totals) and then draws the saved items. Every layout edit works on
' the report's item list in memory: replaced or removed items are marked Deleted rather than taken
' out, and new ones are appended as Active. update_report redraws the cells from the Active
' entries, and nothing is stored until OK passes its checks and calls Save on each item and
' breakout.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmRxDP_Department_Setup_1099

    ''' <summary>
    ''' Identifies which report this form configures; it selects the PayrollReport, keys every
    ''' default-setting read and write, and is stamped on each item created by a drag or a drop.
    ''' </summary>
    Private ds_identifier As cEnum.RpIdentifier
    ''' <summary>
    ''' The report being edited; its _rpItems list is the one layout state that the drag handlers,
    ''' Clear, OK and update_report all read and change.
    ''' </summary>
    Private RL As PayrollReport
    ''' <summary>
    ''' Stays False until Load has filled the controls, so set_column_colors ignores the
    ''' ValueChanged events raised by Load's own assignments to nudLines and nudColumns.
    ''' </summary>
    Private mb_Rendered As Boolean = False
    ''' <summary>
    ''' Counter for the Index given to dragged items; each drag start adds one before use, so every
    ''' dragged item gets a fresh Index that a later drop can match on.
    ''' </summary>
    Private ml_Index As Integer
    ''' <summary>
    ''' Custom data format used as the key for drag data; both drag sources store items under its
    ''' name and DragEnter and Drop look only for that name, so only items from this form are
    ''' accepted.
    ''' </summary>
    Private mo_Format As System.Windows.Forms.DataFormats.Format
    ''' <summary>
    ''' Breakout list shown in lstBreakout and saved by OK; it starts as the report's own list and
    ''' is replaced by whatever the breakout dialog hands back.
    ''' </summary>
    Private mar_Breakout As ArrayList

    Public Sub New(ByVal ae_Identifier As RenbeTix.Support.cEnum.RpIdentifier)
        MyBase.New()

        ' GetFormat registers the name if it is not yet known and returns the same format on later
        ' calls, so every instance of the form shares one format.
        mo_Format = DataFormats.GetFormat("RpItemFormat")

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ds_identifier = ae_Identifier

        ' The report is loaded here, before Load runs, so its item and breakout lists exist when
        ' Load draws them.
        RL = New PayrollReport(ae_Identifier)
        mar_Breakout = RL._rpBreakouts
    End Sub

#Region " Form Events "

    ''' <summary>
    ''' The link and a double-click on the breakout list both open the same breakout dialog.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        modify_breakout()
    End Sub

    Private Sub lstBreakout_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBreakout.DoubleClick
        modify_breakout()
    End Sub

    Private Sub frmRxDP_Department_Setup_1099_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Removes the top entry of the session's form stack whenever the form closes, whatever the
        ' close reason.
        AppState.Session.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Order matters: saved settings first, then breakouts, then the rendered flag and cell
    ''' colours, then the source lists, and last the drawing of saved items into the grid.
    ''' </summary>
    Private Sub frmRxDP_Department_Setup_1099_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cmdData As New OleDbCommand
        Dim drwData As OleDbDataReader
        Dim lie As clsRpItem
        Dim ls As String

        ' Set connection...
        cmdData.Connection = AppState.Company.Connection

        ' Set Title, Button, Lines Per Row, Columns Per Page, New Page
        txtTitle.Text = ReportPrinterBase.ResolveTitle(ds_identifier, 0, "")
        txtButton.Text = ReportPrinterBase.ResolveLabel(ds_identifier)
        ' Fallbacks when no saved value exists are 2 lines per row, 7 columns per page and no new
        ' page; CInt turns the stored text back into counter values.
        nudLines.Value = CInt(ReportPrinterBase.ReadDefaultSetting(ds_identifier, "Lines Per Row", "2"))
        nudColumns.Value = CInt(ReportPrinterBase.ReadDefaultSetting(ds_identifier, "Columns Per Page", "7"))
        ' CBool reads the fallback "0" as False and also reads the "True" or "False" text that OK
        ' writes back.
        chkPage.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(ds_identifier, "New Page", "0"))

        ' Display breakout...
        display_breakout()

        ' Set only after both counters hold their final values, so the colour pass below runs once
        ' with the right limits.
        mb_Rendered = True

        set_column_colors()

        ' Display items...
        cmdData.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoCmp WHERE Status = 1 ORDER BY ListPosition"
        ' Each active compensation row, in list order, adds one heading, and some rows add a
        ' second unit heading right after it.
        drwData = cmdData.ExecuteReader
        lstCmp.Items.Clear()
        lstCmp.DisplayMember = "Title"
        Do While drwData.Read
            lie = New clsRpItem
            lie.Title = CStr(drwData("Title"))
            lie.Abbreviation = CStr(drwData("Abbreviation"))
            lie.Family = cEnum.RpItemFamily.Compensation
            ' Id passes through Short first, so an Id outside the Int16 range raises an overflow
            ' instead of loading.
            lie.IdItem = CInt(CShort(drwData("Id")))
            lstCmp.Items.Add(lie)
            ' Calculation 1 adds an hours heading, 2 a pieces heading and 5 a sales heading, all
            ' in the Units family with the same IdItem as the compensation heading, so only Family
            ' tells the two apart; any other value adds nothing more.
            Select Case CInt(drwData("Calculation"))
                Case 1
                    lie = New clsRpItem
                    lie.Title = CStr(drwData("Title")) & " (Hours)"
                    ls = CStr(drwData("Abbreviation"))
                    ' Keeps at most the first three characters: an abbreviation "Salary" becomes
                    ' "Hrs: Sal", while a shorter one such as "OT" stays whole as "Hrs: OT".
                    If ls.Length >= 3 Then ls = ls.Substring(0, 3)
                    lie.Abbreviation = "Hrs: " & ls
                    lie.Family = cEnum.RpItemFamily.Units
                    lie.IdItem = CInt(CShort(drwData("Id")))
                    lstCmp.Items.Add(lie)
                Case 2
                    lie = New clsRpItem
                    lie.Title = CStr(drwData("Title")) & " (Pieces)"
                    ls = CStr(drwData("Abbreviation"))
                    If ls.Length >= 3 Then ls = ls.Substring(0, 3)
                    lie.Abbreviation = "Pcs: " & ls
                    lie.Family = cEnum.RpItemFamily.Units
                    lie.IdItem = CInt(CShort(drwData("Id")))
                    lstCmp.Items.Add(lie)
                Case 5
                    lie = New clsRpItem
                    lie.Title = CStr(drwData("Title")) & " (Sales)"
                    ls = CStr(drwData("Abbreviation"))
                    If ls.Length >= 3 Then ls = ls.Substring(0, 3)
                    lie.Abbreviation = "Sls: " & ls
                    lie.Family = cEnum.RpItemFamily.Units
                    lie.IdItem = CInt(CShort(drwData("Id")))
                    lstCmp.Items.Add(lie)
            End Select
        Loop
        drwData.Close()

        ' Fixed list of 1099 boxes grouped by form; each title is the form prefix, a Tab character
        ' and the box text, and IdItem is the box's enum value.
        lstBox.Items.Clear()
        lstBox.DisplayMember = "Title"

        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R1_Rents)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R1_Rents)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R1_Rents
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R2_Royalties)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R2_Royalties)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R2_Royalties
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R3_OtherIncome)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R3_OtherIncome)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R3_OtherIncome
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R4_FedIncomeTaxWithheld)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R4_FedIncomeTaxWithheld)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R4_FedIncomeTaxWithheld
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R5_FishingPayments)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R5_FishingPayments)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R5_FishingPayments
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R6_MedicalPayments)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R6_MedicalPayments)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R6_MedicalPayments
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R7_NonemployeeCompensation)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R7_NonemployeeCompensation)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R7_NonemployeeCompensation
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R9_Unused)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R9_Unused)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R9_Unused
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R10_AttorneysFees)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R10_AttorneysFees)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R10_AttorneysFees
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "MISC" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R11_ExcessGoldenParachutes)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R11_ExcessGoldenParachutes)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R11_ExcessGoldenParachutes
        lstBox.Items.Add(lie)

        lie = New clsRpItem
        ' Interest boxes follow the miscellaneous ones; the order of adding here is the order
        ' shown in the list.
        lie.Title = "INT" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.I1_InterestIncome)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.I1_InterestIncome)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.I1_InterestIncome
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "INT" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.I3_US_Bonds)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.I3_US_Bonds)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.I3_US_Bonds
        lstBox.Items.Add(lie)

        lie = New clsRpItem
        ' Dividend boxes, added in box order from D1 to D9.
        lie.Title = "DIV" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.D1_DividendsAndOtherDistributions)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.D1_DividendsAndOtherDistributions)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.D1_DividendsAndOtherDistributions
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "DIV" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.D2_Qualified_1997_Gain)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.D2_Qualified_1997_Gain)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.D2_Qualified_1997_Gain
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "DIV" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.D3_UnrecapturedSection1250Gain)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.D3_UnrecapturedSection1250Gain)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.D3_UnrecapturedSection1250Gain
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "DIV" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.D4_Section1202Gain)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.D4_Section1202Gain)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.D4_Section1202Gain
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "DIV" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.D5_CollectibleGain)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.D5_CollectibleGain)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.D5_CollectibleGain
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "DIV" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.D6_Section897OrdinaryDividends)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.D6_Section897OrdinaryDividends)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.D6_Section897OrdinaryDividends
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "DIV" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.D7_Section897CapitalGain)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.D7_Section897CapitalGain)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.D7_Section897CapitalGain
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "DIV" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.D8_NondividendDistributions)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.D8_NondividendDistributions)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.D8_NondividendDistributions
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "DIV" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.D9_FedIncomeTaxWithheld)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.D9_FedIncomeTaxWithheld)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.D9_FedIncomeTaxWithheld
        lstBox.Items.Add(lie)

        lie = New clsRpItem
        ' A single pension box under the R prefix.
        lie.Title = "R" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.R_PensionAnnuityOrProfitSharing)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.R_PensionAnnuityOrProfitSharing)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.R_PensionAnnuityOrProfitSharing
        lstBox.Items.Add(lie)

        lie = New clsRpItem
        ' Boxes under the ANY prefix appear in the order added here (X1, X3, X4, X2, Z0, Z1), not
        ' in enum-name order.
        lie.Title = "ANY" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.X1_EmployeeCashCompensation)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.X1_EmployeeCashCompensation)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.X1_EmployeeCashCompensation
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "ANY" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.X3_BusinessTravel)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.X3_BusinessTravel)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.X3_BusinessTravel
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "ANY" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.X4_AdvancesAndReimbursements)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.X4_AdvancesAndReimbursements)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.X4_AdvancesAndReimbursements
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "ANY" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.X2_OtherCashPayments)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.X2_OtherCashPayments)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.X2_OtherCashPayments
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "ANY" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.Z0_BonusesAndIncentives)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.Z0_BonusesAndIncentives)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.Z0_BonusesAndIncentives
        lstBox.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "ANY" & Chr(9) & cGen.Form1099BoxAsString(cEnum.Form1099Box.Z1_TipsAndGratuities)
        lie.Abbreviation = cGen.Form1099BoxAbbreviation(cEnum.Form1099Box.Z1_TipsAndGratuities)
        lie.Family = cEnum.RpItemFamily.Form1099
        lie.IdItem = cEnum.Form1099Box.Z1_TipsAndGratuities
        lstBox.Items.Add(lie)

        'SELECT Taxes
        cmdData.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = 1 AND Id = IdHook AND Status = 1 ORDER BY ListPosition"
        ' Taxes: only active rows whose Id equals their IdHook are listed, each as a Tax item in
        ' list-position order.
        drwData = cmdData.ExecuteReader
        lstTax.Items.Clear()
        lstTax.DisplayMember = "Title"
        Do While drwData.Read
            lie = New clsRpItem
            lie.Title = CStr(drwData("Title"))
            lie.Abbreviation = CStr(drwData("Abbreviation"))
            lie.Family = cEnum.RpItemFamily.Tax
            lie.IdItem = CInt(CShort(drwData("Id")))
            lstTax.Items.Add(lie)
        Loop
        drwData.Close()

        'SELECT deductions
        cmdData.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = 2 AND Status = 1 ORDER BY ListPosition"
        ' Deductions are appended to the same lstTax without clearing it, so taxes come first and
        ' deductions after, told apart by Family.
        drwData = cmdData.ExecuteReader
        Do While drwData.Read
            lie = New clsRpItem
            lie.Title = CStr(drwData("Title"))
            lie.Abbreviation = CStr(drwData("Abbreviation"))
            lie.Family = cEnum.RpItemFamily.Deduction
            lie.IdItem = CInt(CShort(drwData("Id")))
            lstTax.Items.Add(lie)
        Loop
        drwData.Close()

        ' Fixed total headings; their IdItem comes from the HeaderItem enum rather than from a
        ' table Id.
        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"
        lie = New clsRpItem
        lie.Title = "Total Compensation"
        lie.Abbreviation = "Tot Cmp"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.TotalCompensation
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Form 1099-MISC Compensation"
        lie.Abbreviation = "MISC Cmp"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.Total1099MISC
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Form 1099-DIV Compensation"
        lie.Abbreviation = "DIV Cmp"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.Total1099DIV
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Form 1099-INT Compensation"
        lie.Abbreviation = "INT Cmp"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.Total1099INT
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Form 1099-R Compensation"
        lie.Abbreviation = "R Cmp"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.Total1099R
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Net Pay"
        lie.Abbreviation = "Net Pay"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.NetPay
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Hours"
        lie.Abbreviation = "Tot Hrs"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.TotalHours
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Pieces"
        lie.Abbreviation = "Tot Pcs"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.TotalPieces
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Sales"
        lie.Abbreviation = "Tot Sls"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.TotalSales
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Taxes"
        lie.Abbreviation = "Tot Tax"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.TotalTaxes
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Deductions"
        lie.Abbreviation = "Tot Ded"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.TotalDeductions
        lstOther.Items.Add(lie)
        lie = New clsRpItem
        lie.Title = "Total Taxes and Deductions"
        lie.Abbreviation = "Tax/Ded"
        lie.Family = cEnum.RpItemFamily.TotalHeaders
        lie.IdItem = cEnum.HeaderItem.TotalTaxeDeductions
        lstOther.Items.Add(lie)

        ' Starting value for the drag Index counter, so the first drag of this session gets 101.
        ml_Index = 100

        ' Draws the report's saved Active items into the grid.
        update_report()

    End Sub

    ''' <summary>
    ''' Passes the current breakout list to the breakout dialog, then adopts the dialog's result and
    ''' redraws the list.
    ''' </summary>
    Private Sub modify_breakout()
        ' PURPOSE: Show breakout dialog

        Dim lif As frmRxDP_Breakout_Setup

        ' Show dialog...
        lif = New frmRxDP_Breakout_Setup(mar_Breakout, ds_identifier)
        lif.ShowDialog()

        ' Get breakout array...
        mar_Breakout = lif._resultItems
        ' The result is taken however the dialog was closed, and the dialog is disposed only after
        ' that.
        lif.Dispose()

        ' Display breakout
        display_breakout()

    End Sub

    ''' <summary>
    ''' Rebuilds lstBreakout from the Active breakouts and ties the new-page checkbox to the first
    ''' of them.
    ''' </summary>
    Private Sub display_breakout()
        ' PURPOSE: Display breakout items in display list

        Dim lie As clsRpBreakout
        Dim lb As Boolean

        ' Initialize list...
        lstBreakout.Items.Clear()
        lstBreakout.DisplayMember = "Display"

        For Each lie In mar_Breakout
            ' Inactive breakouts stay in mar_Breakout, so OK still passes them to Save, but they
            ' are not listed.
            If lie.Status = cEnum.Status.Active Then lstBreakout.Items.Add(New cListItem(lie.TabTitle, lie.Id))
        Next lie

        lb = False
        ' Uses the first Active breakout for the checkbox text: a title "Department" gives "Print
        ' each department on a new page."
        For Each lie In mar_Breakout
            If lie.Status = cEnum.Status.Active Then
                chkPage.Text = "Print each " & lie.Title.ToLower & " on a new page."
                lb = True
                Exit For
            End If
        Next lie

        ' With no Active breakout the checkbox is hidden, though OK still writes its checked
        ' value.
        chkPage.Visible = lb

    End Sub

    ''' <summary>
    ''' Runs three checks before saving; each can stop the save and leave the form open for more
    ''' edits.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim ld As clsRpBreakout
        Dim li As clsRpItem
        Dim lb As Boolean
        Dim ls As String

        ' Check out of bounds items...
        lb = False
        For Each li In RL._rpItems
            If li.LinNumber > (CInt(nudLines.Value) - 1) Or li.ColNumber > (CInt(nudColumns.Value) - 1) Then
                If li.Status <> cEnum.Status.Deleted Then
                    lb = True
                    Exit For
                End If
            End If
        Next li
        If lb = True Then
            ls = "Some report items are located outside the row or column limits.  These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?"
            ' Answering No returns without saving anything.
            If MessageBox.Show(ls, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub
            ' Yes marks every out-of-bounds item Deleted; it stays in the list and is still passed
            ' to Save below.
            For Each li In RL._rpItems
                If li.LinNumber > (CInt(nudLines.Value) - 1) Or li.ColNumber > (CInt(nudColumns.Value) - 1) Then
                    li.Status = cEnum.Status.Deleted
                End If
            Next li
        End If

        ' Check if breakout array is empty...
        lb = False
        ' Scans all breakouts; any Active one counts.
        For Each ld In mar_Breakout
            If ld.Status = cEnum.Status.Active Then lb = True
        Next ld
        If lb = False Then
            ls = "There are no breakout items in the list.  The resulting report will be blank.  Do you want to add items to the breakout list?"
            ' Yes opens the breakout dialog and ends this click, so the user must press OK again;
            ' No carries on with no breakout.
            If MessageBox.Show(ls, "No Breakout Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                modify_breakout()
                Exit Sub
            End If
        End If

        ' Check if item array is empty...
        lb = False
        ' Stops at the first Active item.
        For Each li In RL._rpItems
            If li.Status = cEnum.Status.Active Then
                lb = True
                Exit For
            End If
        Next li
        If lb = False Then
            ls = "There are no column headings selected for the report.  The resulting report will be blank.  Do you want to save the report setup anyway?"
            ' No is the default button here, so pressing Enter at this prompt cancels the save.
            If MessageBox.Show(ls, "No Breakout Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        End If

        ' Save title and button...
        ReportPrinterBase.WriteDefaultSetting(ds_identifier, "Title", txtTitle.Text)
        ReportPrinterBase.WriteDefaultSetting(ds_identifier, "Button", txtButton.Text)
        ' The counters are written as decimal text such as "2", which CInt reads back at Load;
        ' CStr of the checkbox state below gives "True" or "False".
        ReportPrinterBase.WriteDefaultSetting(ds_identifier, "Lines Per Row", CStr(nudLines.Value))
        ReportPrinterBase.WriteDefaultSetting(ds_identifier, "Columns Per Page", CStr(nudColumns.Value))
        ReportPrinterBase.WriteDefaultSetting(ds_identifier, "New Page", CStr(chkPage.Checked))

        ' Save items...
        For Each li In RL._rpItems
            ' Every item is passed to Save, Deleted ones included, using the session's connection.
            li.Save(AppState.Session.Co.Cmd.Connection)
        Next li

        ' Save breakout items...
        For Each ld In mar_Breakout
            ' Every breakout is saved too, whatever its status.
            ld.Save()
        Next ld

        ' The caller sees OK only when the checks passed and everything was saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        show_help()
    End Sub

    Private Sub frmRxDP_Department_Setup_1099_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the F1 request handled stops it from passing on to parent controls, so only this
        ' form's topic opens.
        hlpevent.Handled = True
        show_help()
    End Sub

    ''' <summary>
    ''' The Help button and F1 both open the same topic over the main form.
    ''' </summary>
    Private Sub show_help()
        cGen.ShowHelpTopic(AppState.MainForm, "RpDP1099_Setup")
    End Sub

    ''' <summary>
    ''' Marks every item Deleted and redraws an empty grid; nothing is stored until OK saves.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' PURPOSE: Delete all report items from LAYOUT

        Dim li As clsRpItem


        For Each li In RL._rpItems
            li.Status = cEnum.Status.Deleted
        Next li

        update_report()

    End Sub

    ''' <summary>
    ''' Starts a drag from any of the four source lists, carrying a copy of the heading under the
    ''' mouse.
    ''' </summary>
    Private Sub RL_DragDataStart(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstOther.MouseDown, lstCmp.MouseDown, lstBox.MouseDown, lstTax.MouseDown

        ' PURPOSE: Begin drag operation on pre-existing report item. Used by DataHeaders
        Dim lx As ListBox
        Dim li_source As clsRpItem
        Dim li_new As clsRpItem
        Dim ldo_data As DataObject
        Dim point As Point
        Dim index As Integer

        ' Get listbox from sender...
        lx = CType(sender, ListBox)

        ' Get selected index...
        point = New Point(e.X, e.Y)
        ' IndexFromPoint returns -1 when the mouse is below the last entry, and then no drag
        ' starts.
        index = lx.IndexFromPoint(point)

        If index >= 0 Then

            ' Select item...
            lx.SetSelected(index, True)

            ' Increment index counter...
            ml_Index += 1

            ' Get listbox item as RpItemSimple...
            li_source = CType(lx.Items(index), clsRpItem)

            ' Create temporary item...
            li_new = New clsRpItem
            ' Only Abbreviation, Family and IdItem are copied; line and column are set by the
            ' drop.
            li_new.Abbreviation = li_source.Abbreviation
            li_new.Family = li_source.Family
            li_new.IdItem = li_source.IdItem
            li_new.RpIdentifier = ds_identifier
            li_new.Index = ml_Index
            ' The copy joins the report only through a drop, which also makes it Active.
            li_new.Status = cEnum.Status.Deleted

            ' Begin drag operation...
            ldo_data = New DataObject(mo_Format.Name, li_new)
            ' DoDragDrop returns only when the drag ends; Copy is the one effect DragEnter allows.
            lx.DoDragDrop(ldo_data, DragDropEffects.Copy)

        End If

    End Sub

    ''' <summary>
    ''' Drops a heading into a cell: the item already shown there is marked Deleted, and the dropped
    ''' item takes the cell's line and column, becomes Active and is appended to the report list.
    ''' </summary>
    Private Sub RL_DragDataDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop, drp10.DragDrop, drp11.DragDrop, drp12.DragDrop, drp13.DragDrop, drp14.DragDrop, drp15.DragDrop, drp16.DragDrop, drp17.DragDrop, drp18.DragDrop, drp19.DragDrop, drp110.DragDrop, drp20.DragDrop, drp21.DragDrop, drp22.DragDrop, drp23.DragDrop, drp24.DragDrop, drp25.DragDrop, drp26.DragDrop, drp27.DragDrop, drp28.DragDrop, drp29.DragDrop, drp210.DragDrop

        ' PURPOSE: Add RpItemSimple array element to array

        Dim li_item As clsRpItem
        Dim li_source As clsRpItem
        Dim di_dropbox As RenbeTix.Controls.DropBox

        ' Reset value of existing item if needed...
        li_source = New clsRpItem
        ' Find old item...
        For Each li_item In RL._rpItems
            ' The cell's current item is found by Index, and only the first match is marked
            ' Deleted.
            If li_item.Index = CType(sender, RenbeTix.Controls.DropBox).RpItem.Index Then
                li_item.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next li_item

        ' Get new data object...
        li_source = CType(e.Data.GetData(mo_Format.Name), clsRpItem)

        di_dropbox = CType(sender, RenbeTix.Controls.DropBox)
        ' These become the item's position, which update_report uses to place it and OK's bounds
        ' check tests.
        li_source.LinNumber = di_dropbox.LinNumber
        li_source.ColNumber = di_dropbox.ColNumber
        li_source.Status = cEnum.Status.Active
        li_source.RpIdentifier = ds_identifier

        ' Add item to array...
        RL._rpItems.Add(li_source)

        ' Update layout...
        update_report()

    End Sub

    ''' <summary>
    ''' Accepts only data stored under this form's format, and only as a copy; any other data gets
    ''' the no-drop cursor.
    ''' </summary>
    Private Sub RL_DragDataDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter, drp10.DragEnter, drp11.DragEnter, drp12.DragEnter, drp13.DragEnter, drp14.DragEnter, drp15.DragEnter, drp16.DragEnter, drp17.DragEnter, drp18.DragEnter, drp19.DragEnter, drp110.DragEnter, drp20.DragEnter, drp21.DragEnter, drp22.DragEnter, drp23.DragEnter, drp24.DragEnter, drp25.DragEnter, drp26.DragEnter, drp27.DragEnter, drp28.DragEnter, drp29.DragEnter, drp210.DragEnter
        ' PURPOSE: Set effect property for data grid type

        If e.Data.GetDataPresent(mo_Format.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <summary>
    ''' Starts moving a heading out of a filled cell: the old item is marked Deleted and the cell
    ''' cleared before the drag begins.
    ''' </summary>
    Private Sub RL_DragDataMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown, drp10.MouseDown, drp11.MouseDown, drp12.MouseDown, drp13.MouseDown, drp14.MouseDown, drp15.MouseDown, drp16.MouseDown, drp17.MouseDown, drp18.MouseDown, drp19.MouseDown, drp110.MouseDown, drp20.MouseDown, drp21.MouseDown, drp22.MouseDown, drp23.MouseDown, drp24.MouseDown, drp25.MouseDown, drp26.MouseDown, drp27.MouseDown, drp28.MouseDown, drp29.MouseDown, drp210.MouseDown

        ' PURPOSE: Begin drag operation on pre-existing dropbox

        Dim li_new As clsRpItem
        Dim li As clsRpItem
        Dim ldo_data As DataObject
        Dim di As RenbeTix.Controls.DropBox

        di = CType(sender, RenbeTix.Controls.DropBox)

        ' An empty cell shows no heading from the report list, so there is nothing to drag.
        If Not RL._rpItems.Contains(di.RpItem) Then Exit Sub

        ' Increment counter...
        ml_Index += 1

        ' Create temporary drag item...
        li_new = New clsRpItem
        ' The new item copies the heading, but gets a fresh Index and stays Deleted until it is
        ' dropped.
        li_new.Family = di.RpItem.Family
        li_new.IdItem = di.RpItem.IdItem
        li_new.Title = di.RpItem.Title
        li_new.Abbreviation = di.RpItem.Abbreviation
        li_new.RpIdentifier = ds_identifier
        li_new.Index = ml_Index
        li_new.Status = cEnum.Status.Deleted

        ' Delete old item...
        For Each li In RL._rpItems
            ' Only the first item with the cell's Index is marked Deleted.
            If li.Index = di.RpItem.Index Then
                li.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next li

        ' Delete existing data...
        di.RpItem = New clsRpItem

        ' Begin drag operation...
        ldo_data = New DataObject(mo_Format.Name, li_new)
        ' A drag that ends outside any accepting cell re-adds nothing, so dragging a heading off
        ' the grid removes it from the layout.
        di.DoDragDrop(ldo_data, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Greys out cells beyond the line and column counters and disables drops on them.
    ''' </summary>
    Private Sub set_column_colors()
        ' PURPOSE: Set color and AllowDrop property for DropBoxs

        Dim ll_maxc As Integer
        Dim ll_maxl As Integer
        Dim ll_colm As Integer
        Dim ll_line As Integer
        Dim lar_avail(2, 11) As Boolean
        Dim lo_color(2, 11) As System.Drawing.Color

        ' Dont show color changes before form renders...
        If mb_Rendered = False Then Exit Sub

        ' Get max line and max column from setup...
        ll_maxc = CInt(nudColumns.Value) - 1
        ' Highest 0-based line and column index the counters allow.
        ll_maxl = CInt(nudLines.Value) - 1

        ' Setup array referencing items/availability
        ' and color value...
        For ll_line = 0 To 2
            For ll_colm = 0 To 11
                If ll_line <= ll_maxl And ll_colm <= ll_maxc Then
                    lar_avail(ll_line, ll_colm) = True
                    lo_color(ll_line, ll_colm) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Else
                    lar_avail(ll_line, ll_colm) = False
                    lo_color(ll_line, ll_colm) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                End If
            Next ll_colm
        Next ll_line

        ' Set properties...
        drp00.BackColor = lo_color(0, 0)
        drp00.AllowDrop = lar_avail(0, 0)
        drp01.BackColor = lo_color(0, 1)
        drp01.AllowDrop = lar_avail(0, 1)
        drp02.BackColor = lo_color(0, 2)
        drp02.AllowDrop = lar_avail(0, 2)
        drp03.BackColor = lo_color(0, 3)
        drp03.AllowDrop = lar_avail(0, 3)
        drp04.BackColor = lo_color(0, 4)
        drp04.AllowDrop = lar_avail(0, 4)
        drp05.BackColor = lo_color(0, 5)
        drp05.AllowDrop = lar_avail(0, 5)
        drp06.BackColor = lo_color(0, 6)
        drp06.AllowDrop = lar_avail(0, 6)
        drp07.BackColor = lo_color(0, 7)
        drp07.AllowDrop = lar_avail(0, 7)
        drp08.BackColor = lo_color(0, 8)
        drp08.AllowDrop = lar_avail(0, 8)
        drp09.BackColor = lo_color(0, 9)
        drp09.AllowDrop = lar_avail(0, 9)
        drp010.BackColor = lo_color(0, 10)
        drp010.AllowDrop = lar_avail(0, 10)

        drp10.BackColor = lo_color(1, 0)
        drp10.AllowDrop = lar_avail(1, 0)
        drp11.BackColor = lo_color(1, 1)
        drp11.AllowDrop = lar_avail(1, 1)
        drp12.BackColor = lo_color(1, 2)
        drp12.AllowDrop = lar_avail(1, 2)
        drp13.BackColor = lo_color(1, 3)
        drp13.AllowDrop = lar_avail(1, 3)
        drp14.BackColor = lo_color(1, 4)
        drp14.AllowDrop = lar_avail(1, 4)
        drp15.BackColor = lo_color(1, 5)
        drp15.AllowDrop = lar_avail(1, 5)
        drp16.BackColor = lo_color(1, 6)
        drp16.AllowDrop = lar_avail(1, 6)
        drp17.BackColor = lo_color(1, 7)
        drp17.AllowDrop = lar_avail(1, 7)
        drp18.BackColor = lo_color(1, 8)
        drp18.AllowDrop = lar_avail(1, 8)
        drp19.BackColor = lo_color(1, 9)
        drp19.AllowDrop = lar_avail(1, 9)
        drp110.BackColor = lo_color(1, 10)
        drp110.AllowDrop = lar_avail(1, 10)

        drp20.BackColor = lo_color(2, 0)
        drp20.AllowDrop = lar_avail(2, 0)
        drp21.BackColor = lo_color(2, 1)
        drp21.AllowDrop = lar_avail(2, 1)
        drp22.BackColor = lo_color(2, 2)
        drp22.AllowDrop = lar_avail(2, 2)
        drp23.BackColor = lo_color(2, 3)
        drp23.AllowDrop = lar_avail(2, 3)
        drp24.BackColor = lo_color(2, 4)
        drp24.AllowDrop = lar_avail(2, 4)
        drp25.BackColor = lo_color(2, 5)
        drp25.AllowDrop = lar_avail(2, 5)
        drp26.BackColor = lo_color(2, 6)
        drp26.AllowDrop = lar_avail(2, 6)
        drp27.BackColor = lo_color(2, 7)
        drp27.AllowDrop = lar_avail(2, 7)
        drp28.BackColor = lo_color(2, 8)
        drp28.AllowDrop = lar_avail(2, 8)
        drp29.BackColor = lo_color(2, 9)
        drp29.AllowDrop = lar_avail(2, 9)
        drp210.BackColor = lo_color(2, 10)
        drp210.AllowDrop = lar_avail(2, 10)

    End Sub

    ''' <summary>
    ''' Both counters recolour the grid as they change; items already outside the new limits stay
    ''' until OK deals with them.
    ''' </summary>
    Private Sub nudColumns_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged, nudLines.ValueChanged
        ' Set colors for DropBoxs...
        set_column_colors()
    End Sub

    ''' <summary>
    ''' Clears every drop cell, then puts each Active item into the cell with its line and column.
    ''' </summary>
    Private Sub update_report()

        Dim lcm As System.Windows.Forms.Control
        Dim li_item As clsRpItem

        ' Reset dropbox controls...
        For Each lcm In Me.Controls
            ' Only DropBoxes placed directly on the form are reached, since Me.Controls holds only
            ' its direct children.
            If TypeOf lcm Is RenbeTix.Controls.DropBox Then
                CType(lcm, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        ' Populate dropbox controls....
        For Each li_item In RL._rpItems
            ' A fresh empty item marks a cell as empty; the cell drag handler relies on that item
            ' not being in the report list.
            If li_item.Status = cEnum.Status.Active Then
                For Each lcm In Me.Controls
                    If TypeOf lcm Is RenbeTix.Controls.DropBox Then
                        ' If two Active items share a cell, the one later in the list is the one
                        ' shown.
                        If CType(lcm, RenbeTix.Controls.DropBox).LinNumber = li_item.LinNumber And CType(lcm, RenbeTix.Controls.DropBox).ColNumber = li_item.ColNumber Then
                            CType(lcm, RenbeTix.Controls.DropBox).RpItem = li_item
                        End If
                    End If
                Next lcm
            End If
        Next li_item

    End Sub

    Private Sub nud_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudColumns.KeyPress, nudLines.KeyPress, txtTitle.KeyPress, txtButton.KeyPress, lstOther.KeyPress, lstCmp.KeyPress, lstBox.KeyPress, lstTax.KeyPress
        ' When the user's Tab-on-Enter setting is on, Enter moves focus to the next control and is
        ' marked handled, so the control does not act on it.
        If Convert.ToInt32(e.KeyChar) = CType(Keys.Enter, Integer) And AppState.User.Setting_TabOnEnter = True Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On leaving the title or button box, rewrites its text through cGen.ProperNoun when the
    ''' user's auto-capitals setting is on; validation is never cancelled.
    ''' </summary>
    Private Sub text_CapitalLetters(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating
        If AppState.User.Setting_AutoCapitals = True Then
            CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub
#End Region

End Class
End Namespace
