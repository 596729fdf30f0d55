' Lets the user lay out a combined report as a grid of drop boxes by dragging entries from six
' palette list boxes, and saves that layout together with the title, button caption, column count
' and include option as report settings. Load fills the palettes from the company income, tax,
' deduction and leave tables plus fixed management and total entries, then shows the items already
' in the report's item list. Every drag builds a new item with a fresh Index from a shared
' counter. The drag handlers mark replaced or picked-up items deleted rather than removing them,
' and LoadExistingItems redraws the grid from the active items. Nothing is written back until OK,
' which first deals with items beyond the column limit and then saves each item through the
' session connection.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRxCM_Combined_Setup
    ''' <summary>
    ''' Report identifier; it keys every default setting read and written here and is stamped on
    ''' each item placed in the grid.
    ''' </summary>
    Private ae_Identifier As cEnum.RpIdentifier
    ''' <summary>
    ''' Stays False until Load has set the column count, so the ValueChanged event raised while the
    ''' form is being built does not lay out the grid early.
    ''' </summary>
    Private bln_Loaded As Boolean = False
    ''' <summary>
    ''' Owns the working item list _rpItems that the grid displays and OK saves; this form only
    ''' appends to that list or changes an item's status.
    ''' </summary>
    Private ae_Report As Reports.ReportForm
    ''' <summary>
    ''' Counter for the Index given to each newly dragged item. Load sets it to 100 and each drag
    ''' start adds one before use, so the first drag gets 101.
    ''' </summary>
    Private int_Item As Integer
    ''' <summary>
    ''' Family of the item being dragged, recorded when the drag starts so the DragEnter handlers
    ''' can accept or refuse a box without reading the drag data.
    ''' </summary>
    Private ae_Family As cEnum.RpItemFamily
    ''' <summary>
    ''' Named data format that carries an item through drag and drop; GetFormat registers the name
    ''' if it is not yet known, and drop boxes ignore data lacking it.
    ''' </summary>
    Private af_Format As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
    ''' <summary>
    ''' Builds the report form before Load runs, because Load ends with LoadExistingItems, which
    ''' reads that report's item list.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As cEnum.RpIdentifier)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.ae_Identifier = ae_Identifier
        Me.ae_Report = New Reports.ReportForm(ae_Identifier)
    End Sub

    ''' <summary>
    ''' Removes the top entry of the session form stack whenever the form closes, whether through
    ''' OK, Cancel or the window's close box.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Reports.AppState.Session.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Reads the saved settings, fills every palette list, then draws the existing layout. Order
    ''' matters: bln_Loaded is set only after nudColumns has its saved value, and LoadExistingItems
    ''' runs last so the grid shows the report's items.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Get report title
        Me.txtTitle.Text = Reports.ReportPrinterBase.ResolveTitle(Me.ae_Identifier, 0, "")
        ' Get button caption
        Me.txtButton.Text = Reports.ReportPrinterBase.ResolveLabel(Me.ae_Identifier)
        ' Get number of columns per page
        Me.nudColumns.Value = CType(Reports.ReportPrinterBase.ReadDefaultSetting(Me.ae_Identifier, "Columns Per Page", "7"), Integer)
        ' Load include combobox
        Me.cboInclude.Items.Add("Employees with Pay Records")
        ' The saved Include Data setting is a position in this list, so the order of these three
        ' entries fixes what each stored value means; with the default "0" the first entry is
        ' selected.
        Me.cboInclude.Items.Add("Employees with Non-Zero Data")
        Me.cboInclude.Items.Add("All Active and Inactive Employees")
        ' Select saved value
        Me.cboInclude.SelectedIndex = CType(Reports.ReportPrinterBase.ReadDefaultSetting(Me.ae_Identifier, "Include Data", "0"), Integer)
        ' Set Loaded Flag
        Me.bln_Loaded = True
        ' Set columns
        Me.ShowVisibleDropBoxes()
        ' Populate the listboxes
        Dim cmd_Ref As OleDb.OleDbDataReader
        Dim str_SQL As String
        Dim rp_Item As clsRpItem
        ' Income lists
        str_SQL = "SELECT Id, Title, Abbreviation, Calculation FROM aCoInc WHERE Status = " & cEnum.Status.aActive _
            & " ORDER BY ListPosition"
        ' Each palette query runs on the session's shared command, and its reader is closed before
        ' the command text is replaced for the next query.
        Reports.AppState.Session.Co.Cmd.CommandText = str_SQL
        cmd_Ref = Reports.AppState.Session.Co.Cmd.ExecuteReader
        ' Every income row gives one dollars item; rows whose Calculation is an hours-based,
        ' pieces or percent-of-sales kind add a companion item right after it with the same Id.
        With Me.lstInc
            .Items.Clear()
            .DisplayMember = "Title"
            ' Rows arrive in ListPosition order, so each palette follows the company's list order.
            Do While cmd_Ref.Read()
                rp_Item = New clsRpItem
                rp_Item.Title = CType(cmd_Ref("Title"), String)
                rp_Item.Abbreviation = CType(cmd_Ref("Abbreviation"), String)
                rp_Item.Family = cEnum.RpItemFamily.aIncomeDollars
                ' The Id is converted to Int16 for IdItem and reused unchanged for any companion
                ' row added below.
                rp_Item.IdItem = CType(cmd_Ref("Id"), Int16)
                .Items.Add(rp_Item)
                Dim aae_Calc As Integer = CType(cmd_Ref("Calculation"), Integer)
                Dim str_Temp As String
                Select Case aae_Calc
                    ' For an hours-based income titled "Overtime" with abbreviation "OvTm", the
                    ' companion is "Overtime (Hours)" abbreviated "Hrs: OvT"; abbreviations of
                    ' three characters or fewer are kept whole.
                    Case cEnum.CoCalculation.DollarsFlatHours, cEnum.CoCalculation.DollarsPercentHours, cEnum.CoCalculation.DollarsMinimumHours
                        ' Add the hourly record
                        rp_Item = New clsRpItem
                        rp_Item.Title = CType(cmd_Ref("Title"), String) & " (Hours)"
                        str_Temp = CType(cmd_Ref("Abbreviation"), String)
                        If str_Temp.Length > 3 Then
                            str_Temp = str_Temp.Substring(0, 3)
                        End If
                        rp_Item.Abbreviation = "Hrs: " & str_Temp
                        rp_Item.Family = cEnum.RpItemFamily.aIncomeHours
                        rp_Item.IdItem = CType(cmd_Ref("Id"), Int16)
                        .Items.Add(rp_Item)
                    Case cEnum.CoCalculation.InputPieces
                        ' Add the pieces record
                        rp_Item = New clsRpItem
                        rp_Item.Title = CType(cmd_Ref("Title"), String) & " (Pieces)"
                        str_Temp = CType(cmd_Ref("Abbreviation"), String)
                        If str_Temp.Length > 3 Then
                            str_Temp = str_Temp.Substring(0, 3)
                        End If
                        rp_Item.Abbreviation = "Pcs: " & str_Temp
                        ' Family is set to aIncomeHours here as for the hours row, so these
                        ' companion rows differ only by title and abbreviation prefix.
                        rp_Item.Family = cEnum.RpItemFamily.aIncomeHours
                        rp_Item.IdItem = CType(cmd_Ref("Id"), Int16)
                        .Items.Add(rp_Item)
                    Case cEnum.CoCalculation.PercentOfSales
                        ' Add the sales record
                        rp_Item = New clsRpItem
                        rp_Item.Title = CType(cmd_Ref("Title"), String) & " (Sales)"
                        str_Temp = CType(cmd_Ref("Abbreviation"), String)
                        If str_Temp.Length > 3 Then
                            str_Temp = str_Temp.Substring(0, 3)
                        End If
                        rp_Item.Abbreviation = "Sls: " & str_Temp
                        rp_Item.Family = cEnum.RpItemFamily.aIncomeHours
                        rp_Item.IdItem = CType(cmd_Ref("Id"), Int16)
                        .Items.Add(rp_Item)
                End Select
            Loop
            cmd_Ref.Close()
        End With
        ' Tax lists
        str_SQL = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE Payer = " & cEnum.CoPayer.aCompany & " AND TaxDed = " & cEnum.CoTaxDed.aTax _
            & " AND Id = IdHook AND Status = " & cEnum.Status.aActive & " ORDER BY ListPosition"
        ' Lists only active rows paid by the company, marked as taxes, whose Id equals their
        ' IdHook, in ListPosition order.
        Reports.AppState.Session.Co.Cmd.CommandText = str_SQL
        cmd_Ref = Reports.AppState.Session.Co.Cmd.ExecuteReader
        With Me.lstTax
            .Items.Clear()
            .DisplayMember = "Title"
            Do While cmd_Ref.Read()
                rp_Item = New clsRpItem
                rp_Item.Title = CType(cmd_Ref("Title"), String)
                rp_Item.Abbreviation = CType(cmd_Ref("Abbreviation"), String)
                rp_Item.Family = cEnum.RpItemFamily.aTaxDollars
                rp_Item.IdItem = CType(cmd_Ref("Id"), Int16)
                .Items.Add(rp_Item)
            Loop
            cmd_Ref.Close()
        End With
        ' Deduction lists
        str_SQL = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE TaxDed = " & cEnum.CoTaxDed.aDeduction & " AND Status = " & cEnum.Status.aActive _
            & " ORDER BY ListPosition"
        ' Deductions are listed whatever the payer, unlike the tax query, which filters on Payer.
        Reports.AppState.Session.Co.Cmd.CommandText = str_SQL
        cmd_Ref = Reports.AppState.Session.Co.Cmd.ExecuteReader
        With Me.LstDed
            .Items.Clear()
            .DisplayMember = "Title"
            Do While cmd_Ref.Read()
                rp_Item = New clsRpItem
                rp_Item.Title = CType(cmd_Ref("Title"), String)
                rp_Item.Abbreviation = CType(cmd_Ref("Abbreviation"), String)
                rp_Item.Family = cEnum.RpItemFamily.aDedDollars
                rp_Item.IdItem = CType(cmd_Ref("Id"), Int16)
                .Items.Add(rp_Item)
            Loop
            cmd_Ref.Close()
        End With
        ' Leave lists
        str_SQL = "SELECT Id, Title, Abbreviation FROM aCoLv WHERE Status = " & cEnum.Status.aActive & " AND RecordType <> " & cEnum.CoLvType.aNumeric _
            & " ORDER BY ListPosition"
        ' Leave types whose RecordType is the numeric kind are left out.
        Reports.AppState.Session.Co.Cmd.CommandText = str_SQL
        cmd_Ref = Reports.AppState.Session.Co.Cmd.ExecuteReader
        With Me.lstLv
            .Items.Clear()
            .DisplayMember = "Title"
            ' Each leave type yields two items with the same Id: a type titled "Vacation"
            ' abbreviated "Vac" gives "Vacation Earned"/"Vac Earn" with family aLvEarn and
            ' "Vacation Used"/"Vac Use" with family aLvUse.
            Do While cmd_Ref.Read()
                ' Add the earned row
                rp_Item = New clsRpItem
                rp_Item.Title = CType(cmd_Ref("Title"), String) & " Earned"
                rp_Item.Abbreviation = CType(cmd_Ref("Abbreviation"), String) & " Earn"
                rp_Item.Family = cEnum.RpItemFamily.aLvEarn
                rp_Item.IdItem = CType(cmd_Ref("Id"), Int16)
                .Items.Add(rp_Item)
                ' Add the used row
                rp_Item = New clsRpItem
                rp_Item.Title = CType(cmd_Ref("Title"), String) & " Used"
                rp_Item.Abbreviation = CType(cmd_Ref("Abbreviation"), String) & " Use"
                rp_Item.Family = cEnum.RpItemFamily.aLvUse
                rp_Item.IdItem = CType(cmd_Ref("Id"), Int16)
                .Items.Add(rp_Item)
            Loop
            cmd_Ref.Close()
        End With
        ' Management lists
        Me.lstMan.Items.Clear()
        ' Management entries are fixed rather than read from a table; each takes its title and
        ' abbreviation from cGen, uses its RpManagementItem value as IdItem and has family
        ' aManagementData, which is what lets it into the drp00, drp10, drp20 and drp30 boxes.
        Me.lstMan.DisplayMember = "Title"
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aPayFrequency)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aPayFrequency)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aPayFrequency
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aHourFrequency)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aHourFrequency)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aHourFrequency
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aVacationFrequency)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aVacationFrequency)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aVacationFrequency
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aPayType)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aPayType)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aPayType
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aMinimumWageRule)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aMinimumWageRule)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aMinimumWageRule
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aLeaveFrequency)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aLeaveFrequency)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aLeaveFrequency
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aHireDate)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aHireDate)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aHireDate
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aRateLastChange)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aRateLastChange)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aRateLastChange
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aFullPartTime)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aFullPartTime)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aFullPartTime
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aLevel)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aLevel)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aLevel
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aReviewDate)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aReviewDate)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aReviewDate
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aReviewFrequency)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aReviewFrequency)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aReviewFrequency
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aRaiseFrequency)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aRaiseFrequency)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aRaiseFrequency
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aGroup1)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aGroup1)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aGroup1
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aGroup2)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aGroup2)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aGroup2
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aGroup3)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aGroup3)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aGroup3
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aGroup4)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aGroup4)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aGroup4
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aGroup5)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aGroup5)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aGroup5
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aGroup6)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aGroup6)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aGroup6
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aItemAccrualRateBase)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aItemAccrualRateBase)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aItemAccrualRateBase
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aHoursPerPayHoliday)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aHoursPerPayHoliday)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aHoursPerPayHoliday
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aHoursPerPayVacation)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aHoursPerPayVacation)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aHoursPerPayVacation
        Me.lstMan.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.aHoursPerPaySick)
        rp_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.aHoursPerPaySick)
        rp_Item.Family = cEnum.RpItemFamily.aManagementData
        rp_Item.IdItem = cEnum.RpManagementItem.aHoursPerPaySick
        Me.lstMan.Items.Add(rp_Item)
        ' If custom fields are activated for this company,
        ' display Them at this time
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.aCustomFields) Then
            ' The eight custom long-string slots, 0 to 7, are added with the slot number as IdItem
            ' and names read through clsCoCustom. Their family is aCustomField, not
            ' aManagementData, so although they sit in the management list the DragEnter handlers
            ' treat them as data items: the data columns take them and the drp00, drp10, drp20 and
            ' drp30 boxes refuse them.
            Dim obj_Custom As clsCoCustom
            obj_Custom = New clsCoCustom(cEnum.RecordCategory.aEmRcLongString, 0)
            rp_Item = New clsRpItem
            rp_Item.Title = obj_Custom.Title
            rp_Item.Abbreviation = obj_Custom.Abbreviation
            rp_Item.Family = cEnum.RpItemFamily.aCustomField
            rp_Item.IdItem = 0
            Me.lstMan.Items.Add(rp_Item)
            obj_Custom = New clsCoCustom(cEnum.RecordCategory.aEmRcLongString, 1)
            rp_Item = New clsRpItem
            rp_Item.Title = obj_Custom.Title
            rp_Item.Abbreviation = obj_Custom.Abbreviation
            rp_Item.Family = cEnum.RpItemFamily.aCustomField
            rp_Item.IdItem = 1
            Me.lstMan.Items.Add(rp_Item)
            obj_Custom = New clsCoCustom(cEnum.RecordCategory.aEmRcLongString, 2)
            rp_Item = New clsRpItem
            rp_Item.Title = obj_Custom.Title
            rp_Item.Abbreviation = obj_Custom.Abbreviation
            rp_Item.Family = cEnum.RpItemFamily.aCustomField
            rp_Item.IdItem = 2
            Me.lstMan.Items.Add(rp_Item)
            obj_Custom = New clsCoCustom(cEnum.RecordCategory.aEmRcLongString, 3)
            rp_Item = New clsRpItem
            rp_Item.Title = obj_Custom.Title
            rp_Item.Abbreviation = obj_Custom.Abbreviation
            rp_Item.Family = cEnum.RpItemFamily.aCustomField
            rp_Item.IdItem = 3
            Me.lstMan.Items.Add(rp_Item)
            obj_Custom = New clsCoCustom(cEnum.RecordCategory.aEmRcLongString, 4)
            rp_Item = New clsRpItem
            rp_Item.Title = obj_Custom.Title
            rp_Item.Abbreviation = obj_Custom.Abbreviation
            rp_Item.Family = cEnum.RpItemFamily.aCustomField
            rp_Item.IdItem = 4
            Me.lstMan.Items.Add(rp_Item)
            obj_Custom = New clsCoCustom(cEnum.RecordCategory.aEmRcLongString, 5)
            rp_Item = New clsRpItem
            rp_Item.Title = obj_Custom.Title
            rp_Item.Abbreviation = obj_Custom.Abbreviation
            rp_Item.Family = cEnum.RpItemFamily.aCustomField
            rp_Item.IdItem = 5
            Me.lstMan.Items.Add(rp_Item)
            obj_Custom = New clsCoCustom(cEnum.RecordCategory.aEmRcLongString, 6)
            rp_Item = New clsRpItem
            rp_Item.Title = obj_Custom.Title
            rp_Item.Abbreviation = obj_Custom.Abbreviation
            rp_Item.Family = cEnum.RpItemFamily.aCustomField
            rp_Item.IdItem = 6
            Me.lstMan.Items.Add(rp_Item)
            obj_Custom = New clsCoCustom(cEnum.RecordCategory.aEmRcLongString, 7)
            rp_Item = New clsRpItem
            rp_Item.Title = obj_Custom.Title
            rp_Item.Abbreviation = obj_Custom.Abbreviation
            rp_Item.Family = cEnum.RpItemFamily.aCustomField
            rp_Item.IdItem = 7
            Me.lstMan.Items.Add(rp_Item)
        End If
        ' Now the Other list
        Me.lstOther.Items.Clear()
        ' Report totals use family aAmounts with fixed IdItem codes that do not follow display
        ' order; Total Income Less Reimbursements is 3 while Less Fringe Benefits is 2, and the
        ' leave totals are 11 and 12. The code, not the list position, is what a placed item
        ' keeps.
        Me.lstOther.DisplayMember = "Title"
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Income"
        rp_Item.Abbreviation = "Tot Inc"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 1
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Income Less Reimbursements"
        rp_Item.Abbreviation = "Inc-Reim"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 3
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Income Less Fringe Benefits"
        rp_Item.Abbreviation = "Inc-Frng"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 2
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Net Pay"
        rp_Item.Abbreviation = "Net Pay"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 4
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Hours"
        rp_Item.Abbreviation = "Tot Hrs"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 5
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Pieces"
        rp_Item.Abbreviation = "Tot Pcs"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 6
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Sales"
        rp_Item.Abbreviation = "Tot Sls"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 7
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Leave Earned"
        rp_Item.Abbreviation = "Lv Earn"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 11
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Leave Used"
        rp_Item.Abbreviation = "Lv Used"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 12
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Taxes"
        rp_Item.Abbreviation = "Tot Tax"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 8
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Deductions"
        rp_Item.Abbreviation = "Tot Ded"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 9
        Me.lstOther.Items.Add(rp_Item)
        rp_Item = New clsRpItem
        rp_Item.Title = "Total Taxes and Deductions"
        rp_Item.Abbreviation = "Tax/Ded"
        rp_Item.Family = cEnum.RpItemFamily.aAmounts
        rp_Item.IdItem = 10
        Me.lstOther.Items.Add(rp_Item)
        ' Initialize item index number
        Me.int_Item = 100
        ' Place existing items on the form
        Me.LoadExistingItems()
    End Sub

    ''' <summary>
    ''' Checks the layout against the column count, writes the four settings, saves every item and
    ''' closes with OK. Valid columns run from 0 to the count minus one; with 7 columns an item at
    ''' column 7 or higher is out of range.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Don't let the user go if there are any items
        ' located outside the column limit
        For Each rp_Item As clsRpItem In Me.ae_Report._rpItems
            ' Only items not already deleted raise the question. No returns with the form still
            ' open and nothing saved; Yes leaves the loop at the first hit, since one answer
            ' covers all such items.
            If (rp_Item.ColNumber > Convert.ToInt32(Me.nudColumns.Value) - 1) AndAlso (rp_Item.Status <> cEnum.Status.aDeleted) Then
                Dim str_Message As String = "Some report items are located outside the column limit.  These items must either be deleted or moved to locations inside the limit.  Do you want to delete these items?"
                Dim ae_Result As DialogResult = MessageBox.Show(str_Message, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                If ae_Result = DialogResult.No Then
                    Return
                Else
                    Exit For
                End If
            End If
        Next
        ' Mark items outside limit for deletion
        For Each rp_Item As clsRpItem In Me.ae_Report._rpItems
            ' Applies the Yes answer to every item beyond the limit, including ones already
            ' deleted.
            If rp_Item.ColNumber > Convert.ToInt32(Me.nudColumns.Value) - 1 Then
                rp_Item.Status = cEnum.Status.aDeleted
            End If
        Next
        ' Save the settings
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.ae_Identifier, "Title", Me.txtTitle.Text)
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.ae_Identifier, "Button", Me.txtButton.Text)
        ' Column count and include position are stored as strings, matching the string defaults
        ' Load converts back with CType.
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.ae_Identifier, "Columns Per Page", CStr(Me.nudColumns.Value))
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.ae_Identifier, "Include Data", CStr(Me.cboInclude.SelectedIndex))
        ' Save the rpItems
        For Each rp_Item As clsRpItem In Me.ae_Report._rpItems
            ' Every item is passed to Save, deleted ones included, so the status set while editing
            ' the grid is what Save receives for each.
            rp_Item.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next
        ' All done, set dialog result
        Me.DialogResult = DialogResult.OK
        ' Close
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks every item deleted and redraws an empty grid; nothing is saved here, so the change
    ''' only reaches storage if OK is pressed afterwards.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        For Each rp_Item As clsRpItem In Me.ae_Report._rpItems
            rp_Item.Status = cEnum.Status.aDeleted
        Next
        Me.LoadExistingItems()
    End Sub

    ''' <summary>
    ''' Closes without writing any settings or items.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Set dialog result
        Me.DialogResult = DialogResult.Cancel
        ' Close
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts a drag from any palette list box; IndexFromPoint returns -1 when the press is not on
    ''' an entry, and then no drag starts.
    ''' </summary>
    Private Sub lstItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstInc.MouseDown, LstDed.MouseDown, lstLv.MouseDown, lstMan.MouseDown, lstTax.MouseDown, lstOther.MouseDown
        ' Get ref to sender
        Dim lst As ListBox = CType(sender, ListBox)
        ' Can drag?
        Dim int_Index As Integer = lst.IndexFromPoint(New Point(e.X, e.Y))
        If int_Index >= 0 Then
            lst.SetSelected(int_Index, True)
            ' The counter advances before the clone is built, giving it an Index one above the
            ' previous drag; drp_DragDrop and drp_MouseDown find list entries by that Index.
            Me.int_Item += 1
            ' Get the selected item
            Dim rp_Template As clsRpItem = CType(lst.Items(int_Index), clsRpItem)
            ' Create a new item (clone template)
            Dim rp_Item As New clsRpItem
            ' The clone copies abbreviation, family and id from the palette entry, which stays in
            ' the list so it can be dragged again.
            rp_Item.Abbreviation = rp_Template.Abbreviation
            rp_Item.Family = rp_Template.Family
            rp_Item.IdItem = rp_Template.IdItem
            rp_Item.RpIdentifier = Me.ae_Identifier
            rp_Item.Index = Me.int_Item
            ' The clone starts deleted and only becomes active when drp_DragDrop accepts it; a
            ' drag released anywhere else never reaches the item list.
            rp_Item.Status = cEnum.Status.aDeleted
            ' Create a DataObject from this item
            Dim af_Data As DataObject = New DataObject(af_Format.Name, CType(rp_Item, Object))
            ' Save this family value
            Me.ae_Family = rp_Template.Family
            ' Do the dragdrop
            lst.DoDragDrop(af_Data, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' Places the dragged item in the box it was dropped on. Any item already there is replaced:
    ''' the list entry whose Index matches the box's current item is marked deleted, then the
    ''' dropped item takes the box's line and column, becomes active, is appended and the grid is
    ''' redrawn.
    ''' </summary>
    Private Sub drp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop, drp011.DragDrop, drp10.DragDrop, drp20.DragDrop, drp30.DragDrop
        ' Create a clsRpItem to drop here
        Dim rp_Item As New clsRpItem
        ' Get ref to drop box
        Dim drp As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)
        ' Ignores data that did not come from this form's own drag sources.
        If Not e.Data.GetDataPresent(af_Format.Name) Then Return
        ' Look for a matching control that already has this same
        ' rpItem value and mark it for deletion
        For Each rp_Item In Me.ae_Report._rpItems
            ' Only the first match is flagged; the loop variable is then overwritten by the
            ' dropped item below.
            If rp_Item.Index = drp.RpItem.Index Then
                ' Set status to deleted
                rp_Item.Status = cEnum.Status.aDeleted
                Exit For
            End If
        Next
        ' Get the data
        rp_Item = CType(e.Data.GetData(af_Format.Name), clsRpItem)
        ' Update the rows and columns for this clsRpItem
        rp_Item.LinNumber = drp.LinNumber
        rp_Item.ColNumber = drp.ColNumber
        rp_Item.Status = cEnum.Status.aActive
        rp_Item.RpIdentifier = Me.ae_Identifier
        ' Add this item to the existing rpItemList
        Me.ae_Report._rpItems.Add(rp_Item)
        ' Update display
        Me.LoadExistingItems()
    End Sub

    ''' <summary>
    ''' Boxes outside column slot 0 refuse management items and accept every other family, including
    ''' custom fields and totals; the decision rests on ae_Family as set when the drag began.
    ''' </summary>
    Private Sub drp_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter, drp011.DragEnter
        ' Data columns don't accept management items
        If Me.ae_Family = cEnum.RpItemFamily.aManagementData Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' The drp00, drp10, drp20 and drp30 boxes accept only aManagementData items; every other
    ''' family gets no drop effect.
    ''' </summary>
    Private Sub drp_DragEnter_2(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp10.DragEnter, drp20.DragEnter, drp30.DragEnter
        ' In the case of a management control, we only allow
        ' drop if the item is management
        If Me.ae_Family = cEnum.RpItemFamily.aManagementData Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Picks up an item already in a box so it can be moved. A clone with a new Index goes into the
    ''' drag data, the original list entry is marked deleted and the box is emptied before the drag
    ''' starts.
    ''' </summary>
    Private Sub drp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown, drp011.MouseDown, drp10.MouseDown, drp20.MouseDown, drp30.MouseDown
        ' Get ref to sender
        Dim drp_Source As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)
        ' Create a new item (clone template)
        Me.int_Item += 1
        Dim rp_Item As New clsRpItem
        rp_Item.Family = drp_Source.RpItem.Family
        rp_Item.IdItem = drp_Source.RpItem.IdItem
        rp_Item.Title = drp_Source.RpItem.Title
        rp_Item.Abbreviation = drp_Source.RpItem.Abbreviation
        rp_Item.RpIdentifier = Me.ae_Identifier
        rp_Item.Index = Me.int_Item
        ' As with palette drags, the clone stays deleted until a drop makes it active.
        rp_Item.Status = cEnum.Status.aDeleted
        ' Mark the existing item for deletion
        Dim bln_Found As Boolean = False
        ' Matching is by Index against the box's current item. If the drag then ends outside any
        ' drop box, the original stays deleted and the box stays empty, so dragging an item off
        ' the grid removes it from the layout once OK saves.
        For Each rp_Delete As clsRpItem In Me.ae_Report._rpItems
            If rp_Delete.Index = drp_Source.RpItem.Index Then
                rp_Delete.Status = cEnum.Status.aDeleted
                ' ae_Family comes from the list entry, so the DragEnter handlers apply the same
                ' family rules as for a palette drag.
                Me.ae_Family = rp_Delete.Family
                bln_Found = True
                Exit For
            End If
        Next
        ' An empty box has nothing to drag
        If Not bln_Found Then Return
        ' Clear the source drop box
        drp_Source.RpItem = New clsRpItem
        ' Create a DataObject
        Dim af_Data As New DataObject(af_Format.Name, CType(rp_Item, Object))
        ' Do the dragdrop
        drp_Source.DoDragDrop(af_Data, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Enables and colours the grid for the current column count. Slots below the count accept
    ''' drops on a Window-coloured background and show "-----" headings; the rest refuse drops, take
    ''' the Control colour and have blank headings. With 7 columns, slots 0 to 6 are open and 7 to
    ''' 11 closed.
    ''' </summary>
    Private Sub ShowVisibleDropBoxes()
        ' Twelve slots, 0 to 11, one per grid column; the gray and white arrays receive the same
        ' colours.
        Dim bln_AllowDrop(11) As Boolean
        Dim int_Column As Integer
        Dim clr_Gray(11) As Color
        Dim clr_White(11) As Color
        Dim str_Heading(11) As String
        ' Don't do anything if the form is not
        ' fully loaded
        If Me.bln_Loaded = False Then Return
        ' Set the visibility for the dropbox controls
        For int_Column = 0 To Convert.ToInt32(Me.nudColumns.Value) - 1
            bln_AllowDrop(int_Column) = True
            clr_Gray(int_Column) = Color.FromKnownColor(KnownColor.Window)
            clr_White(int_Column) = Color.FromKnownColor(KnownColor.Window)
            str_Heading(int_Column) = "-----"
        Next
        ' The second loop starts where the first stopped, so each slot is set exactly once; at a
        ' count of 12 it does not run.
        For int_Column = Convert.ToInt32(Me.nudColumns.Value) To 11
            bln_AllowDrop(int_Column) = False
            clr_Gray(int_Column) = Color.FromKnownColor(KnownColor.Control)
            clr_White(int_Column) = Color.FromKnownColor(KnownColor.Control)
            str_Heading(int_Column) = ""
        Next

        ' Each data column has one drop box and three heading labels, lbl1n to lbl3n; slot 0 has
        ' no heading labels here.
        Me.drp00.BackColor = clr_Gray(0)
        Me.drp00.AllowDrop = bln_AllowDrop(0)

        Me.drp01.BackColor = clr_Gray(1)
        Me.drp01.AllowDrop = bln_AllowDrop(1)

        Me.lbl11.BackColor = clr_White(1)
        Me.lbl11.Text = str_Heading(1)
        Me.lbl21.BackColor = clr_White(1)
        Me.lbl21.Text = str_Heading(1)
        Me.lbl31.BackColor = clr_White(1)
        Me.lbl31.Text = str_Heading(1)

        Me.drp02.BackColor = clr_Gray(2)
        Me.drp02.AllowDrop = bln_AllowDrop(2)

        Me.lbl12.BackColor = clr_White(2)
        Me.lbl12.Text = str_Heading(2)
        Me.lbl22.BackColor = clr_White(2)
        Me.lbl22.Text = str_Heading(2)
        Me.lbl32.BackColor = clr_White(2)
        Me.lbl32.Text = str_Heading(2)

        Me.drp03.BackColor = clr_Gray(3)
        Me.drp03.AllowDrop = bln_AllowDrop(3)

        Me.lbl13.BackColor = clr_White(3)
        Me.lbl13.Text = str_Heading(3)
        Me.lbl23.BackColor = clr_White(3)
        Me.lbl23.Text = str_Heading(3)
        Me.lbl33.BackColor = clr_White(3)
        Me.lbl33.Text = str_Heading(3)

        Me.drp04.BackColor = clr_Gray(4)
        Me.drp04.AllowDrop = bln_AllowDrop(4)

        Me.lbl14.BackColor = clr_White(4)
        Me.lbl14.Text = str_Heading(4)
        Me.lbl24.BackColor = clr_White(4)
        Me.lbl24.Text = str_Heading(4)
        Me.lbl34.BackColor = clr_White(4)
        Me.lbl34.Text = str_Heading(4)

        Me.drp05.BackColor = clr_Gray(5)
        Me.drp05.AllowDrop = bln_AllowDrop(5)

        Me.lbl15.BackColor = clr_White(5)
        Me.lbl15.Text = str_Heading(5)
        Me.lbl25.BackColor = clr_White(5)
        Me.lbl25.Text = str_Heading(5)
        Me.lbl35.BackColor = clr_White(5)
        Me.lbl35.Text = str_Heading(5)

        Me.drp06.BackColor = clr_Gray(6)
        Me.drp06.AllowDrop = bln_AllowDrop(6)

        Me.lbl16.BackColor = clr_White(6)
        Me.lbl16.Text = str_Heading(6)
        Me.lbl26.BackColor = clr_White(6)
        Me.lbl26.Text = str_Heading(6)
        Me.lbl36.BackColor = clr_White(6)
        Me.lbl36.Text = str_Heading(6)

        Me.drp07.BackColor = clr_Gray(7)
        Me.drp07.AllowDrop = bln_AllowDrop(7)

        Me.lbl17.BackColor = clr_White(7)
        Me.lbl17.Text = str_Heading(7)
        Me.lbl27.BackColor = clr_White(7)
        Me.lbl27.Text = str_Heading(7)
        Me.lbl37.BackColor = clr_White(7)
        Me.lbl37.Text = str_Heading(7)

        Me.drp08.BackColor = clr_Gray(8)
        Me.drp08.AllowDrop = bln_AllowDrop(8)

        Me.lbl18.BackColor = clr_White(8)
        Me.lbl18.Text = str_Heading(8)
        Me.lbl28.BackColor = clr_White(8)
        Me.lbl28.Text = str_Heading(8)
        Me.lbl38.BackColor = clr_White(8)
        Me.lbl38.Text = str_Heading(8)

        Me.drp09.BackColor = clr_Gray(9)
        Me.drp09.AllowDrop = bln_AllowDrop(9)

        Me.lbl19.BackColor = clr_White(9)
        Me.lbl19.Text = str_Heading(9)
        Me.lbl29.BackColor = clr_White(9)
        Me.lbl29.Text = str_Heading(9)
        Me.lbl39.BackColor = clr_White(9)
        Me.lbl39.Text = str_Heading(9)

        Me.drp010.BackColor = clr_Gray(10)
        Me.drp010.AllowDrop = bln_AllowDrop(10)

        Me.lbl110.BackColor = clr_White(10)
        Me.lbl110.Text = str_Heading(10)
        Me.lbl210.BackColor = clr_White(10)
        Me.lbl210.Text = str_Heading(10)
        Me.lbl310.BackColor = clr_White(10)
        Me.lbl310.Text = str_Heading(10)

        Me.drp011.BackColor = clr_Gray(11)
        Me.drp011.AllowDrop = bln_AllowDrop(11)

        Me.lbl111.BackColor = clr_White(11)
        Me.lbl111.Text = str_Heading(11)
        Me.lbl211.BackColor = clr_White(11)
        Me.lbl211.Text = str_Heading(11)
        Me.lbl311.BackColor = clr_White(11)
        Me.lbl311.Text = str_Heading(11)

        ' The drp10, drp20 and drp30 boxes follow slot 0 together with drp00.
        Me.drp10.BackColor = clr_Gray(0)
        Me.drp10.AllowDrop = bln_AllowDrop(0)

        Me.drp20.BackColor = clr_Gray(0)
        Me.drp20.AllowDrop = bln_AllowDrop(0)

        Me.drp30.BackColor = clr_Gray(0)
        Me.drp30.AllowDrop = bln_AllowDrop(0)
    End Sub

    ''' <summary>
    ''' Fires on every change to the column count, including the assignment in Load made before
    ''' bln_Loaded is set, which ShowVisibleDropBoxes ignores.
    ''' </summary>
    Private Sub nudColumns_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        Me.ShowVisibleDropBoxes()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the item list: every drop box gets a fresh empty item, then each
    ''' active item is put in the box whose LinNumber and ColNumber match. Only the form's direct
    ''' child controls are searched, and when two active items share a position the later one in the
    ''' list is shown.
    ''' </summary>
    Private Sub LoadExistingItems()
        Dim rp_Item As clsRpItem
        Dim ctl_Control As Control
        ' Clear all drop boxes
        For Each ctl_Control In Me.Controls
            ' The fresh empty item makes the box show nothing, and it is what drp_DragDrop and
            ' drp_MouseDown compare by Index when the box is empty.
            If TypeOf ctl_Control Is RenbeTix.Controls.DropBox Then
                CType(ctl_Control, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next
        ' Now place each active item in its drop box
        For Each rp_Item In Me.ae_Report._rpItems
            If rp_Item.Status = cEnum.Status.aActive Then
                For Each ctl_Control In Me.Controls
                    If TypeOf ctl_Control Is RenbeTix.Controls.DropBox _
                    AndAlso (CType(ctl_Control, RenbeTix.Controls.DropBox).LinNumber = rp_Item.LinNumber _
                    And CType(ctl_Control, RenbeTix.Controls.DropBox).ColNumber = rp_Item.ColNumber) Then
                        CType(ctl_Control, RenbeTix.Controls.DropBox).RpItem = rp_Item
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Character 13 is Enter; when the user setting asks for it, Enter sends a Tab through cGen and
    ''' is marked handled so the control does not also act on it.
    ''' </summary>
    Private Sub TabAtEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudColumns.KeyPress, cboInclude.KeyPress, txtButton.KeyPress, txtTitle.KeyPress, lstOther.KeyPress, lstLv.KeyPress, lstMan.KeyPress, LstDed.KeyPress, lstTax.KeyPress, lstInc.KeyPress
        ' Tab if user hits Enter
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' With the auto-capitals setting on, the title and button text pass through cGen.ProperNoun as
    ''' focus leaves them, so the converted text is what OK saves.
    ''' </summary>
    Private Sub TxtValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating
        If Reports.AppState.User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled stops the help request from passing on to a parent control once this form
    ''' has shown its topic.
    ''' </summary>
    Private Sub Form_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Both the Help button and F1 open the same help topic, with the main form passed along.
    ''' </summary>
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpCM_Setup")
    End Sub
End Class
End Namespace
