' Sets up the retirement report. It loads this report's saved defaults into combos, check boxes,
' radio buttons and two spin boxes, and lets report items be dragged from two list boxes onto a
' fixed three-by-five grid of DropBox cells. The grid contents are the items in mlst._rpItems, and
' this form only ever adds to that list. An item leaves the grid by having its Status set to
' Removed, and ClearValues redraws the grid from the Active items. PrintItems greys out the cells
' beyond the chosen line and column counts and blocks drops on them, but mblnBuilding holds it off
' until Load has filled the controls. btnOK_Click checks that no Active item lies outside those
' limits, writes each setting through ReportPrinterBase.WriteDefaultSetting, and then saves every
' item over the session connection.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Statements "

Imports System.ComponentModel
Imports System.Data.OleDb
Imports RenbeTix.Controls
Imports RenbeTix.Support

#End Region

Namespace RenbeTix
''' <summary>
''' Items are never taken out of mlst._rpItems here. Replacing, moving, clearing and rejecting all
''' work by switching Status between Active and Removed, so any code that reads the list must skip
''' Removed entries, as ClearValues does.
''' </summary>
Public Class frmRxTX_Retirement_Setup

#Region " Form Level Declarations "

    ''' <summary>
    ''' Stays False until Load has read every stored setting. The ValueChanged events raised while
    ''' the spin boxes are being filled reach PrintItems and return at once, instead of repainting
    ''' the grid from half-loaded values.
    ''' </summary>
    Private mblnBuilding As Boolean = False
    ''' <summary>
    ''' Counter for the Index given to each item a drag creates. Load sets it to 100 and both drag
    ''' handlers add one before using it, so the first dragged item gets 101 and each later one a
    ''' higher value. DropGrpItem_DragDrop and DropGrpItem_MouseDown use this Index to find the item
    ''' a cell holds.
    ''' </summary>
    Private mintTempIndex As Integer
    ''' <summary>
    ''' Its _rpItems list is the one source of grid contents: drops add to it, ClearValues reads it,
    ''' and btnOK_Click saves from it.
    ''' </summary>
    Private mlst As Reports.RetirementReport
    ''' <summary>
    ''' A drag-and-drop format registered under its own name, so DropGrpItem_DragEnter accepts only
    ''' data that this form's MouseDown handlers put on the drag.
    ''' </summary>
    Private mfmt As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
    ''' <summary>
    ''' Identifier of this report. It is passed to every setting read and write and stamped on each
    ''' dragged item, so the saved settings and the saved items refer to the same report.
    ''' </summary>
    Private mrpi As cEnum.RpIdentifier

#End Region

#Region "Form Events"

#Region " New "

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mrpi = CType(cEnum.RpIdentifier.RxTX_Retirement_Setup, cEnum.RpIdentifier)

        mlst = New Reports.RetirementReport

    End Sub

#End Region

#Region " Closing "

    Private Sub frmRxTX_Retirement_Setup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Runs on every close, whether through OK, Cancel or the window's close box, so one entry
        ' comes off the session form stack each time this form closes.
        Reports.AppState.Session.FormStack.Pop()

    End Sub

#End Region

#Region " Load "

    Private Sub frmRxTX_Retirement_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The title box is filled first; btnOK_Click later writes whatever it holds back as the
        ' Title setting.
        txtRpTitle.Text = Reports.ReportPrinterBase.ResolveTitle(mrpi, 0, "")

        Dim strCommand As String
        Dim reader As OleDbDataReader
        Dim intTemp As Integer
        Dim rcd As cEnum.ReportCode
        Dim intNameFormat As Integer
        Dim intDed As Integer
        Dim com As clsCoCustom
        Dim rpi As clsRpItem

        Dim intIncludeOption As Integer

        ' Only Active deductions are read, in ListPosition order, so both combos list them in that
        ' order.
        strCommand = "SELECT Id, Title, Payer, ReportCode FROM aCoDed WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        Reports.AppState.Session.Co.Cmd.CommandText = strCommand
        reader = Reports.AppState.Session.Co.Cmd.ExecuteReader
        cboRpBase.DisplayMember = "Display"
        cboRpMatch.DisplayMember = "Display"
        cboRpBase.Items.Clear()
        cboRpMatch.Items.Clear()
        ' The <None> entry carries Id 0 and is always the first match entry, so a stored or
        ' anchor-derived match Id of 0 selects it.
        cboRpMatch.Items.Add(New cListItem("<None>", 0))
        Do While reader.Read
            ' ReportCode is a bit set. Each retirement flag is tested separately with And, so one
            ' deduction can carry both flags.
            rcd = CType(reader("ReportCode"), cEnum.ReportCode)
            If (rcd And cEnum.ReportCode.Retirement_Base) = cEnum.ReportCode.Retirement_Base Then
                cboRpBase.Items.Add(New cListItem(CStr(reader("Title")), CInt(reader("Id"))))
            End If
            ' A match-coded deduction is offered in the base combo as well as the match combo. A
            ' deduction with both flags therefore appears twice in the base combo, and the
            ' selection loop below picks the first of the two.
            If (rcd And cEnum.ReportCode.Retirement_Match) = cEnum.ReportCode.Retirement_Match Then
                cboRpBase.Items.Add(New cListItem(CStr(reader("Title")), CInt(reader("Id"))))
                cboRpMatch.Items.Add(New cListItem(CStr(reader("Title")), CInt(reader("Id"))))
            End If
        Loop
        reader.Close()

        ' The Id found for the base anchor is only the fallback. A stored Id Base Deduction
        ' setting overrides it, and CInt turns the stored text back into a number.
        intDed = Deduction.FindIdByAnchor(cEnum.DedAnchor.Retirement_Base, "**")
        intDed = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Id Base Deduction", CStr(intDed)))
        ' Selects the first entry whose Id matches. If none does, for example when the stored
        ' deduction is no longer Active, the combo keeps the empty selection left by Items.Clear,
        ' and btnOK_Click then leaves that setting unwritten.
        For intTemp = 0 To cboRpBase.Items.Count - 1
            If CType(cboRpBase.Items(intTemp), cListItem).Id = intDed Then
                cboRpBase.SelectedIndex = intTemp
                Exit For
            End If
        Next

        ' The match default works the same way against the match combo, where an Id of 0 finds the
        ' <None> entry.
        intDed = Deduction.FindIdByAnchor(cEnum.DedAnchor.Retirement_Match, "**")
        intDed = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Id Match Deduction", CStr(intDed)))
        For intTemp = 0 To cboRpMatch.Items.Count - 1
            If CType(cboRpMatch.Items(intTemp), cListItem).Id = intDed Then
                cboRpMatch.SelectedIndex = intTemp
                Exit For
            End If
        Next

        ' Each entry's Id is its FormatName value, so the number stored under Name Format maps
        ' straight back to an entry; the display text comes from cGen.FormatNameAsString.
        cboEmFormat.DisplayMember = "Display"
        cboEmFormat.Items.Clear()
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FirstM_LastF), cEnum.FormatName.FirstM_LastF))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.Initials_Last), cEnum.FormatName.Initials_Last))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.Initials_LastF), cEnum.FormatName.Initials_LastF))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.Initials_FirstMI_LastF), cEnum.FormatName.Initials_FirstMI_LastF))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LastF_FirstM), cEnum.FormatName.LastF_FirstM))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LastF_FirstM_MidI), cEnum.FormatName.LastF_FirstM_MidI))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FirstMI_LastF), cEnum.FormatName.FirstMI_LastF))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FirstM_MidI_LastF), cEnum.FormatName.FirstM_MidI_LastF))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LastF_First), cEnum.FormatName.LastF_First))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LastF_First_MidI), cEnum.FormatName.LastF_First_MidI))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LastF_First_MidB), cEnum.FormatName.LastF_First_MidB))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LastF_FirstMI), cEnum.FormatName.LastF_FirstMI))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LastF_FirstMI_MidI), cEnum.FormatName.LastF_FirstMI_MidI))
        cboEmFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.AddressLine30_CityStateZIP), cEnum.FormatName.AddressLine30_CityStateZIP))
        ' When nothing is stored, LastF_First_MidB is selected. A stored value that matches none
        ' of the fourteen entries leaves the combo with no selection.
        intNameFormat = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Name Format", CStr(cEnum.FormatName.LastF_First_MidB)))
        For intTemp = 0 To cboEmFormat.Items.Count - 1
            If CType(cboEmFormat.Items(intTemp), cListItem).Id = intNameFormat Then
                cboEmFormat.SelectedIndex = intTemp
                Exit For
            End If
        Next

        ' Setting Checked raises chkEmAddress_CheckedChanged when the value changes. When checked,
        ' that handler forces nudLines to 3 and disables it, but the Lines Per Row value read
        ' further down still replaces that 3. CBool accepts both the 1/0 text written for this
        ' option and True/False text.
        chkEmAddress.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Address Option", "1"))

        ' The stored number picks the radio button: 0 all, 1 active, 2 deduction, 3 paid. Any
        ' other value picks the deduction-and-paid button, which btnOK_Click stores as 4. The
        ' default of 2 selects rdoIncludeDeduction.
        intIncludeOption = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Include Option", "2"))
        Select Case intIncludeOption
            Case 0
                rdoIncludeAll.Checked = True

            Case 1
                rdoIncludeActive.Checked = True

            Case 2
                rdoIncludeDeduction.Checked = True

            Case 3
                rdoIncludePaid.Checked = True

            Case Else
                rdoIncludeDeductionAndPaid.Checked = True

        End Select

        ' btnOK_Click writes these five back as CStr of a Boolean, that is True or False, while
        ' the defaults here are 1 and 0; CBool reads either form. A change to chkCo fires
        ' chkCo_CheckedChanged, which decides whether the four detail boxes can be changed.
        chkCo.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Include Company Heading", "1"))
        chkCoName.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Include Company Plan Name", "1"))
        chkCoAccount.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Include Company Account", "1"))
        chkCoAdministrator.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Include Company Administrator", "0"))
        chkCoPhone.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Include Company Telephone", "0"))

        ' Both spin boxes default to 3. Each assignment raises LinesOrCols_Changed, but PrintItems
        ' returns early because mblnBuilding is still False. A stored value outside a spin box's
        ' Minimum and Maximum makes NumericUpDown throw.
        nudLines.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Lines Per Row", "3"))
        nudColumns.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(mrpi, "Columns Per Page", "3"))

        ' Only now may the grid be drawn. The explicit PrintItems call applies both counts at
        ' once, and from here on every spin box change repaints the grid.
        mblnBuilding = True
        PrintItems()

        ' The list shows each entry by Title. Each entry also keeps the Family and IdItem that a
        ' drag copies onto the new grid item.
        lstMan.Items.Clear()
        lstMan.DisplayMember = "Title"

        ' The eleven fixed management items are built the same way. Only Title, Abbreviation,
        ' Family and IdItem are set here; the drag and drop handlers fill in the rest on the
        ' copies they make.
        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Employer_Name)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Employer_Name)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.Employer_Name
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Trust_Name)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Trust_Name)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.Trust_Name
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.RetirementPlan_Name)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.RetirementPlan_Name)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.RetirementPlan_Name
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.RetirementPlan_Number)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.RetirementPlan_Number)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.RetirementPlan_Number
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.TrustAccount_Number)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.TrustAccount_Number)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.TrustAccount_Number
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.YearQuarterMonth_and_Date)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.YearQuarterMonth_and_Date)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.YearQuarterMonth_and_Date
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.PayPeriod_Number)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.PayPeriod_Number)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.PayPeriod_Number
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.PayPeriod_EndDate)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.PayPeriod_EndDate)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.PayPeriod_EndDate
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.ReportDate)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.ReportDate)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.ReportDate
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.ReportTime)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.ReportTime)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.ReportTime
        lstMan.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.ReportPage)
        rpi.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.ReportPage)
        rpi.Family = cEnum.RpItemFamily.Management
        rpi.IdItem = cEnum.RpManagementItem.ReportPage
        lstMan.Items.Add(rpi)

        ' Eight custom employee fields, numbered 0 through 7, are offered only when the program's
        ' Custom_Fields feature is on. Each one's IdItem is its field number, and its Title and
        ' Abbreviation come from the clsCoCustom built for that number in the Primary category.
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.Custom_Fields) Then

            com = New clsCoCustom(cEnum.RecordCategory.Primary, 0)
            rpi = New clsRpItem
            rpi.Title = com.Title
            rpi.Abbreviation = com.Abbreviation
            rpi.Family = cEnum.RpItemFamily.EmployeeCustom
            rpi.IdItem = 0
            lstMan.Items.Add(rpi)

            com = New clsCoCustom(cEnum.RecordCategory.Primary, 1)
            rpi = New clsRpItem
            rpi.Title = com.Title
            rpi.Abbreviation = com.Abbreviation
            rpi.Family = cEnum.RpItemFamily.EmployeeCustom
            rpi.IdItem = 1
            lstMan.Items.Add(rpi)

            com = New clsCoCustom(cEnum.RecordCategory.Primary, 2)
            rpi = New clsRpItem
            rpi.Title = com.Title
            rpi.Abbreviation = com.Abbreviation
            rpi.Family = cEnum.RpItemFamily.EmployeeCustom
            rpi.IdItem = 2
            lstMan.Items.Add(rpi)

            com = New clsCoCustom(cEnum.RecordCategory.Primary, 3)
            rpi = New clsRpItem
            rpi.Title = com.Title
            rpi.Abbreviation = com.Abbreviation
            rpi.Family = cEnum.RpItemFamily.EmployeeCustom
            rpi.IdItem = 3
            lstMan.Items.Add(rpi)

            com = New clsCoCustom(cEnum.RecordCategory.Primary, 4)
            rpi = New clsRpItem
            rpi.Title = com.Title
            rpi.Abbreviation = com.Abbreviation
            rpi.Family = cEnum.RpItemFamily.EmployeeCustom
            rpi.IdItem = 4
            lstMan.Items.Add(rpi)

            com = New clsCoCustom(cEnum.RecordCategory.Primary, 5)
            rpi = New clsRpItem
            rpi.Title = com.Title
            rpi.Abbreviation = com.Abbreviation
            rpi.Family = cEnum.RpItemFamily.EmployeeCustom
            rpi.IdItem = 5
            lstMan.Items.Add(rpi)

            com = New clsCoCustom(cEnum.RecordCategory.Primary, 6)
            rpi = New clsRpItem
            rpi.Title = com.Title
            rpi.Abbreviation = com.Abbreviation
            rpi.Family = cEnum.RpItemFamily.EmployeeCustom
            rpi.IdItem = 6
            lstMan.Items.Add(rpi)

            com = New clsCoCustom(cEnum.RecordCategory.Primary, 7)
            rpi = New clsRpItem
            rpi.Title = com.Title
            rpi.Abbreviation = com.Abbreviation
            rpi.Family = cEnum.RpItemFamily.EmployeeCustom
            rpi.IdItem = 7
            lstMan.Items.Add(rpi)

        End If


        ' The contribution list holds ten fixed items, built like the management items but with
        ' Family set to Contribution.
        lstCnt.Items.Clear()
        lstCnt.DisplayMember = "Title"

        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.BeginningBalance)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.BeginningBalance)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.BeginningBalance
        lstCnt.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.Employee_Distributions)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.Employee_Distributions)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.Employee_Distributions
        lstCnt.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.Company_Distributions)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.Company_Distributions)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.Company_Distributions
        lstCnt.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.Employer_Contributions)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.Employer_Contributions)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.Employer_Contributions
        lstCnt.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.Company_Heading)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.Company_Heading)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.Company_Heading
        lstCnt.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.Employee_Heading)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.Employee_Heading)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.Employee_Heading
        lstCnt.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.Employee_Total)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.Employee_Total)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.Employee_Total
        lstCnt.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.Company_Total)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.Company_Total)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.Company_Total
        lstCnt.Items.Add(rpi)

        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.EndingBalance)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.EndingBalance)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.EndingBalance
        lstCnt.Items.Add(rpi)

        ' After this last entry the drag counter is reset to 100, and ClearValues fills the grid
        ' from the Active items already in mlst, so the grid shows that layout when the form
        ' opens.
        rpi = New clsRpItem
        rpi.Title = cGen.ContributionItemAsString(cEnum.RpContributionItem.Vested_Balance)
        rpi.Abbreviation = cGen.ContributionAbbreviation(cEnum.RpContributionItem.Vested_Balance)
        rpi.Family = cEnum.RpItemFamily.Contribution
        rpi.IdItem = cEnum.RpContributionItem.Vested_Balance
        lstCnt.Items.Add(rpi)

        ' manage the mouse drop logic
        mintTempIndex = 100

        ' Lets make sure we show all of the report items.
        ClearValues()

    End Sub

#End Region

#End Region

#Region " Printing Methods "

#Region " Save Setup "

    ''' <summary>
    ''' Validation comes first. If an Active item sits outside the chosen counts and the user
    ''' answers No, nothing is written and the form stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' *******************************************************************
        ' * Declare Variables.
        ' *******************************************************************

        Dim intTemp As Integer
        ' Set when at least one item that is not Removed lies outside the limits.
        Dim blnTemp As Boolean = False
        Dim rp As clsRpItem
        Dim strTemp As String

        ' *******************************************************************
        ' * Verify that there is nothing outside of the print matrix.
        ' *******************************************************************

        For Each rp In mlst._rpItems
            If (rp.LinNumber > Convert.ToInt32(nudLines.Value) - 1) Or (rp.ColNumber > Convert.ToInt32(nudColumns.Value) - 1) Then
                ' Items already Removed are ignored, since they are not drawn and their position
                ' does not matter.
                If rp.Status <> cEnum.Status.Removed Then
                    blnTemp = True
                    Exit For
                End If
            End If
        Next

        If blnTemp Then
            strTemp = "Some report items are located outside the row or column limits.  " _
                    & "These items must either be deleted or moved to locations inside the limits.  " _
                    & "Do you want to delete these items?"

            ' Yes is the default button, so pressing Enter accepts deleting the misplaced items.
            If MessageBox.Show(strTemp, _
                               "Invalid Item Location", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub

            Else
                ' Every item beyond the limits is marked Removed, including ones that already
                ' were. They stay in the list and are passed to Save below with that status.
                For Each rp In mlst._rpItems
                    If (rp.LinNumber > Convert.ToInt32(nudLines.Value) - 1) Or (rp.ColNumber > Convert.ToInt32(nudColumns.Value) - 1) Then
                        rp.Status = cEnum.Status.Removed
                    End If
                Next

            End If

        End If

        ' *******************************************************************
        ' * Write the report setup values.
        ' *******************************************************************

        ' A deduction setting is left as it was when its combo has nothing selected. The name
        ' format combo needs a selected item here, because SelectedItem is cast and its Id read
        ' directly.
        If cboRpBase.SelectedItem IsNot Nothing Then
            intTemp = CType(cboRpBase.SelectedItem, cListItem).Id
            Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Id Base Deduction", CStr(intTemp))
        End If

        If cboRpMatch.SelectedItem IsNot Nothing Then
            intTemp = CType(cboRpMatch.SelectedItem, cListItem).Id
            Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Id Match Deduction", CStr(intTemp))
        End If

        intTemp = CType(cboEmFormat.SelectedItem, cListItem).Id
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Name Format", CStr(intTemp))

        ' The address option is stored as 1 or 0, unlike the company options below, which are
        ' stored as True or False.
        If chkEmAddress.Checked Then
            strTemp = "1"

        Else
            strTemp = "0"

        End If
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Address Option", strTemp)

        ' The radio buttons map back to the numbers Load reads: 0 all, 1 active, 2 deduction, 3
        ' paid, 4 deduction and paid.
        If rdoIncludeAll.Checked Then
            intTemp = 0

        ElseIf rdoIncludeActive.Checked Then
            intTemp = 1

        ElseIf rdoIncludeDeduction.Checked Then
            intTemp = 2

        ElseIf rdoIncludePaid.Checked Then
            intTemp = 3

        ElseIf rdoIncludeDeductionAndPaid.Checked Then
            intTemp = 4

        End If
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Include Option", CStr(intTemp))

        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Include Company Heading", CStr(chkCo.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Include Company Plan Name", CStr(chkCoName.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Include Company Account", CStr(chkCoAccount.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Include Company Administrator", CStr(chkCoAdministrator.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Include Company Telephone", CStr(chkCoPhone.Checked))

        ' The title is stored as it stands; txtEnter_Validating may already have changed its
        ' capitals when the box lost focus.
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Title", txtRpTitle.Text)
        ' Both counts are written as text from the spin box values, which Load turns back into
        ' numbers with CInt.
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Columns Per Page", CStr(nudColumns.Value))
        Reports.ReportPrinterBase.WriteDefaultSetting(mrpi, "Lines Per Row", CStr(nudLines.Value))

        ' *******************************************************************
        ' * Write the report item values.
        ' *******************************************************************

        For Each rp In mlst._rpItems
            ' Every item, Active or Removed, is saved over the session command's connection. The
            ' list is never pruned on this form, so Save receives the Removed status of deleted or
            ' moved items.
            rp.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next

        ' *******************************************************************
        ' * Close the window and pass OK back to the controlling window.
        ' *******************************************************************

        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

#End Region

#Region " PrintClear "

    ''' <summary>
    ''' Clearing only marks items Removed. Nothing reaches storage until OK, and Cancel writes
    ''' nothing at all.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Dim rp As clsRpItem

        For Each rp In mlst._rpItems
            rp.Status = cEnum.Status.Removed
        Next
        ' With no Active items left, ClearValues leaves every cell holding a blank item.
        ClearValues()

    End Sub

#End Region

#End Region

#Region " Button Methods "

#Region " Close "

    ''' <summary>
    ''' Closes without writing any setting or item, so edits made in this form reach storage only
    ''' through btnOK_Click.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

#End Region

#Region " Help Topics "

    ''' <summary>
    ''' Opens the same topic as F1; both go through ShowHelpTopic.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelpTopic()
    End Sub

#End Region

#End Region

#Region " Drag Events "

#Region " Drag from List Box "

    ''' <summary>
    ''' Shared by both list boxes. Pressing an item starts a copy drag that carries a new item built
    ''' from the list entry; the list entry itself is never placed on the grid.
    ''' </summary>
    Private Sub lstMan_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCnt.MouseDown, lstMan.MouseDown

        Dim intIndex As Integer
        Dim lst As ListBox
        Dim obj As DataObject
        Dim rpiFrom, rpiTo As clsRpItem

        lst = CType(sender, ListBox)
        ' IndexFromPoint returns -1 when the press misses every entry, and the check below then
        ' starts no drag.
        intIndex = lst.IndexFromPoint(New Point(e.X, e.Y))

        If intIndex >= 0 Then
            lst.SetSelected(intIndex, True)

            ' A new Index is taken for every drag started, even one that is dropped nowhere, so
            ' the numbers in use have gaps.
            mintTempIndex += 1

            rpiFrom = CType(lst.Items(intIndex), clsRpItem)

            rpiTo = New clsRpItem
            rpiTo.Abbreviation = rpiFrom.Abbreviation
            rpiTo.Family = rpiFrom.Family
            rpiTo.IdItem = rpiFrom.IdItem
            ' Only Abbreviation, Family and IdItem travel from the list entry here; the drag from
            ' a cell also copies Title.
            rpiTo.RpIdentifier = mrpi
            rpiTo.Index = mintTempIndex
            ' The copy starts as Removed and outside the list. It joins mlst._rpItems and becomes
            ' Active only if DropGrpItem_DragDrop receives it, so an abandoned drag adds nothing.
            rpiTo.Status = cEnum.Status.Removed

            ' The item travels under this form's own format name, which is what
            ' DropGrpItem_DragEnter checks for.
            obj = New System.Windows.Forms.DataObject(mfmt.Name, rpiTo)
            ' DoDragDrop does not return until the drag ends, so any drop handler has already run
            ' by the time this line finishes.
            lst.DoDragDrop(obj, DragDropEffects.Copy)

        End If

    End Sub

#End Region

#Region " Drop on DropBox "

    ''' <summary>
    ''' Handles drops on all fifteen cells. The item the cell showed is looked up by Index and
    ''' marked Removed, so dropping on an occupied cell replaces what it held.
    ''' </summary>
    Private Sub DropGrpItem_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp03.DragDrop, drp02.DragDrop, drp01.DragDrop, drp13.DragDrop, drp12.DragDrop, drp11.DragDrop, drp10.DragDrop, drp00.DragDrop, drp04.DragDrop, drp24.DragDrop, drp23.DragDrop, drp22.DragDrop, drp21.DragDrop, drp20.DragDrop, drp14.DragDrop

        Dim drp As DropBox
        Dim rpi As clsRpItem

        rpi = New clsRpItem
        drp = CType(sender, DropBox)
        For Each rpi In mlst._rpItems
            ' Only the first item with the cell's Index is marked, which is why every dragged item
            ' gets its own Index.
            If (rpi.Index = drp.RpItem.Index) Then
                rpi.Status = cEnum.Status.Removed
                Exit For
            End If
        Next

        ' The copy made by either MouseDown handler arrives here and takes this cell's line and
        ' column. The same object that was on the drag becomes the list entry.
        rpi = CType(e.Data.GetData(mfmt.Name), clsRpItem)
        rpi.LinNumber = drp.LinNumber
        rpi.ColNumber = drp.ColNumber
        rpi.Status = cEnum.Status.Active
        rpi.RpIdentifier = mrpi

        ' Added as a new entry rather than updating an old one; a move from another cell already
        ' marked the old entry Removed when the drag began.
        mlst._rpItems.Add(rpi)
        ' Redraws the whole grid from the list, which puts the new item into this cell.
        ClearValues()

    End Sub

    ''' <summary>
    ''' Only cells whose AllowDrop PrintItems left on receive this event. Of those, only data in
    ''' this form's format shows the copy cursor; anything else is refused.
    ''' </summary>
    Private Sub DropGrpItem_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp03.DragEnter, drp02.DragEnter, drp01.DragEnter, drp13.DragEnter, drp12.DragEnter, drp11.DragEnter, drp10.DragEnter, drp00.DragEnter, drp04.DragEnter, drp24.DragEnter, drp23.DragEnter, drp22.DragEnter, drp21.DragEnter, drp20.DragEnter, drp14.DragEnter
        If e.Data.GetDataPresent(mfmt.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

#End Region

#Region " Drag from DropBox "

    ''' <summary>
    ''' Starts a move from a filled cell. The original item is marked Removed and the cell is
    ''' blanked before the drag begins. A drop on another cell moves the item, a drop back on the
    ''' same cell puts a fresh copy there, and a drop where no cell accepts it leaves the item off
    ''' the layout.
    ''' </summary>
    Private Sub DropGrpItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp03.MouseDown, drp02.MouseDown, drp01.MouseDown, drp13.MouseDown, drp12.MouseDown, drp11.MouseDown, drp10.MouseDown, drp00.MouseDown, drp04.MouseDown, drp24.MouseDown, drp23.MouseDown, drp22.MouseDown, drp21.MouseDown, drp20.MouseDown, drp14.MouseDown

        Dim drp As DropBox
        Dim rpiTo, rpiFrom As clsRpItem
        Dim obj As DataObject

        drp = CType(sender, DropBox)

        ' An empty cell holds a blank item that is not in the list, so no drag starts from it.
        If Not mlst._rpItems.Contains(drp.RpItem) Then Exit Sub

        mintTempIndex += 1

        rpiFrom = drp.RpItem
        rpiTo = New clsRpItem
        rpiTo.Family = rpiFrom.Family
        rpiTo.IdItem = rpiFrom.IdItem
        ' Title is carried along with Abbreviation, Family and IdItem, unlike the drag from a list
        ' box.
        rpiTo.Title = rpiFrom.Title
        rpiTo.Abbreviation = rpiFrom.Abbreviation
        rpiTo.RpIdentifier = mrpi
        rpiTo.Index = mintTempIndex
        rpiTo.Status = cEnum.Status.Removed

        ' Finds the original by its Index. rpiFrom is reused as the loop variable, but the copy
        ' has already taken everything it needs from it.
        For Each rpiFrom In mlst._rpItems
            If rpiFrom.Index = drp.RpItem.Index Then
                rpiFrom.Status = cEnum.Status.Removed
                Exit For
            End If
        Next

        ' The blank item leaves the cell looking empty during the drag, and makes the Contains
        ' check fail if the cell is pressed again before a redraw.
        drp.RpItem = New clsRpItem
        obj = New System.Windows.Forms.DataObject(mfmt.Name, rpiTo)
        drp.DoDragDrop(obj, DragDropEffects.Copy)

    End Sub

#End Region

#End Region

#Region " Method PrintItems "

    ''' <summary>
    ''' Sets which of the fifteen cells are usable. Cells within the first nudLines rows and
    ''' nudColumns columns get the window colour and accept drops; the rest get the control colour
    ''' and refuse them. Only colours and AllowDrop change, so items already placed beyond the
    ''' limits are still shown until btnOK_Click deals with them.
    ''' </summary>
    Private Sub PrintItems()

        ' *******************************************************************
        ' *  Part ONE: Setup Local Variables
        ' *******************************************************************

        Const intROWS As Integer = 3
        ' The grid is fixed at three rows of five cells, named drp followed by the row digit and
        ' then the column digit, so the spin box counts can only narrow it.
        Const intCOLS As Integer = 5

        Dim intLine, intColumn As Integer
        Dim blsAllowDrop(intROWS - 1, intCOLS - 1) As Boolean
        Dim intMaxColumn, intMaxLine As Integer
        Dim clr(intROWS - 1, intCOLS - 1) As Color

        ' *******************************************************************
        ' *  Part TWO: Exit Conditions
        ' *******************************************************************

        If Not mblnBuilding Then
            ' Returns while Load is still filling the controls.
            Exit Sub
        End If

        ' *******************************************************************
        ' *  Part THREE: Load Allow Drop Matrix
        ' *******************************************************************

        intMaxLine = Convert.ToInt32(nudLines.Value) - 1
        ' For example, with 2 lines and 3 columns the maxima are 1 and 2. Rows 0 to 1 and columns
        ' 0 to 2 are enabled, six cells in all, and row 2 and columns 3 and 4 are greyed.
        intMaxColumn = Convert.ToInt32(nudColumns.Value) - 1
        For intLine = 0 To intROWS - 1
            For intColumn = 0 To intCOLS - 1
                If intLine <= intMaxLine And intColumn <= intMaxColumn Then
                    blsAllowDrop(intLine, intColumn) = True
                    clr(intLine, intColumn) = Color.FromKnownColor(KnownColor.Window)
                Else
                    blsAllowDrop(intLine, intColumn) = False
                    clr(intLine, intColumn) = Color.FromKnownColor(KnownColor.Control)
                End If
            Next
        Next

        ' Each cell is set by hand from the two matrices. A cell added to the grid needs its own
        ' pair of lines here and must also be added to the Handles lists of the three cell event
        ' handlers.
        drp00.BackColor = clr(0, 0)
        drp00.AllowDrop = blsAllowDrop(0, 0)

        drp01.BackColor = clr(0, 1)
        drp01.AllowDrop = blsAllowDrop(0, 1)

        drp02.BackColor = clr(0, 2)
        drp02.AllowDrop = blsAllowDrop(0, 2)

        drp03.BackColor = clr(0, 3)
        drp03.AllowDrop = blsAllowDrop(0, 3)

        drp04.BackColor = clr(0, 4)
        drp04.AllowDrop = blsAllowDrop(0, 4)

        drp10.BackColor = clr(1, 0)
        drp10.AllowDrop = blsAllowDrop(1, 0)

        drp11.BackColor = clr(1, 1)
        drp11.AllowDrop = blsAllowDrop(1, 1)

        drp12.BackColor = clr(1, 2)
        drp12.AllowDrop = blsAllowDrop(1, 2)

        drp13.BackColor = clr(1, 3)
        drp13.AllowDrop = blsAllowDrop(1, 3)

        drp14.BackColor = clr(1, 4)
        drp14.AllowDrop = blsAllowDrop(1, 4)

        drp20.BackColor = clr(2, 0)
        drp20.AllowDrop = blsAllowDrop(2, 0)

        drp21.BackColor = clr(2, 1)
        drp21.AllowDrop = blsAllowDrop(2, 1)

        drp22.BackColor = clr(2, 2)
        drp22.AllowDrop = blsAllowDrop(2, 2)

        drp23.BackColor = clr(2, 3)
        drp23.AllowDrop = blsAllowDrop(2, 3)

        drp24.BackColor = clr(2, 4)
        drp24.AllowDrop = blsAllowDrop(2, 4)

    End Sub

#End Region

#Region " Item Manipulation "

#Region " Number of cells "

    ''' <summary>
    ''' Fires on every change to either spin box, including the one chkEmAddress_CheckedChanged
    ''' makes.
    ''' </summary>
    Private Sub LinesOrCols_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged, nudLines.ValueChanged
        PrintItems()
    End Sub

#End Region

#Region " Clear Values "

    ''' <summary>
    ''' Redraws the grid in two passes. First every DropBox in grpData gets a blank item, then each
    ''' Active item is handed to the box with the same line and column. If two Active items share a
    ''' cell, the later one in the list is shown.
    ''' </summary>
    Private Sub ClearValues()

        Dim ctl As Control
        Dim rpi As clsRpItem

        ' Only DropBox controls placed directly in grpData are reached.
        For Each ctl In Me.grpData.Controls
            If TypeOf ctl Is DropBox Then
                CType(ctl, DropBox).RpItem = New clsRpItem
            End If
        Next

        For Each rpi In mlst._rpItems
            If rpi.Status = cEnum.Status.Active Then
                For Each ctl In Me.grpData.Controls
                    If TypeOf ctl Is DropBox Then
                        ' An item whose line or column matches no box is simply not shown.
                        If (CType(ctl, DropBox).LinNumber = rpi.LinNumber) And (CType(ctl, DropBox).ColNumber = rpi.ColNumber) Then
                            CType(ctl, DropBox).RpItem = rpi
                        End If
                    End If
                Next
            End If
        Next

    End Sub

#End Region

#End Region

#Region " Text Box Validating Method "

    ''' <summary>
    ''' Keys.Enter has the same code as the carriage return that the Enter key types, so this
    ''' catches Enter. When the user's Tab-on-Enter setting is on, focus moves to the next control
    ''' and the key is swallowed.
    ''' </summary>
    Private Sub intControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstMan.KeyPress, lstCnt.KeyPress, txtRpTitle.KeyPress, txtRpButton.KeyPress, nudLines.KeyPress, nudColumns.KeyPress
        If (Convert.ToInt32(e.KeyChar) = Keys.Enter) And Reports.AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs as either text box loses focus. With the user's auto-capitals setting on, the text is
    ''' replaced by what cGen.ProperNoun returns for it.
    ''' </summary>
    Private Sub txtEnter_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRpButton.Validating, txtRpTitle.Validating
        If Reports.AppState.User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

#End Region

#Region " Check Box Controls "

    ''' <summary>
    ''' The four company detail boxes can be changed only while the company heading is included.
    ''' Their checked state is kept while they are disabled and is still saved by btnOK_Click.
    ''' </summary>
    Private Sub chkCo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCo.CheckedChanged
        chkCoName.Enabled = chkCo.Checked
        chkCoAccount.Enabled = chkCo.Checked
        chkCoAdministrator.Enabled = chkCo.Checked
        chkCoPhone.Enabled = chkCo.Checked
    End Sub

    ''' <summary>
    ''' Clicking the label beside a radio button selects that button.
    ''' </summary>
    Private Sub lblIncludeDeduction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIncludeDeduction.Click
        rdoIncludeDeduction.Checked = True
    End Sub

    Private Sub lblIncludePaid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIncludePaid.Click
        rdoIncludePaid.Checked = True
    End Sub

    Private Sub lblIncludeDeductionAndPaid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIncludeDeductionAndPaid.Click
        rdoIncludeDeductionAndPaid.Checked = True
    End Sub

    ''' <summary>
    ''' Checking the box fixes nudLines at 3 and locks it, which raises LinesOrCols_Changed and
    ''' redraws the grid. Unchecking unlocks the box without restoring the earlier value.
    ''' </summary>
    Private Sub chkEmAddress_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEmAddress.CheckedChanged
        If chkEmAddress.Checked Then
            nudLines.Value = 3
            lblLines.Enabled = False
            nudLines.Enabled = False
        Else
            lblLines.Enabled = True
            nudLines.Enabled = True
        End If
    End Sub

#End Region

#Region " Help "

#Region " HelpTopics "

    Private Sub frmRxTX_Retirement_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops F1 from being passed on to a parent control once this
        ' form has shown the topic.
        hlpevent.Handled = True
        ShowHelpTopic()
    End Sub

    Private Sub ShowHelpTopic()
        ' The help window is opened with the main form as its owner, under the topic name used by
        ' both the help button and F1.
        cGen.ShowHelpTopic(CType(Reports.AppState.MainForm, Form), "RpDN_Retirement_Setup")
    End Sub

#End Region

#End Region

End Class
End Namespace
