' Lets the user lay out a payroll report by dragging entries from six source lists onto a grid of
' drop boxes, three rows by twelve columns, whose usable part is set by the line and column
' spinners. Load reads the saved settings into the controls and fills the lists from company
' tables and fixed entries. It then shades the grid through SetDropTargets and shows the Restored
' items of the report's RpItemAL through ShowReportItems. Each drag carries a new clsRpItem with a
' fresh Index from the shared counter, and Dropbox_DDrop appends it to RpItemAL as Restored and
' redraws the grid from that list. The form never removes entries from RpItemAL but flags them
' Deleted, and nothing is written until btnOK_Click stores the settings and calls Save on every
' item.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRxSM_Summary_Setup
    ''' <summary>
    ''' Report kind passed to the constructor. It keys every setting read and written, picks the
    ''' caption, which controls are enabled and which fixed entries the lists get, and is stamped as
    ''' RpIdentifier on every item dragged or dropped.
    ''' </summary>
    Private me_Identifier As cEnum.RpIdentifier
    ''' <summary>
    ''' Holds RpItemAL, the one list that the drag, drop, clear and save handlers all change.
    ''' ShowReportItems points the grid cells at items in it.
    ''' </summary>
    Private mro_Report As Reports.PayrollReport2
    ''' <summary>
    ''' This stays False until Load has set the controls, and SetDropTargets does nothing while it
    ''' is False.
    ''' </summary>
    Private mb_Loaded As Boolean = False
    ''' <summary>
    ''' Last Index handed out to a dragged item. It is set to 100 near the end of Load, and both
    ''' MouseDown handlers add one before each use, so it only grows while the form is open.
    ''' </summary>
    Private mi_ItemIndex As Integer
    ''' <summary>
    ''' Drag data is stored under this format name, and Dropbox_DDrop reads it back by the same
    ''' name.
    ''' </summary>
    Private mo_ItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    ''' <summary>
    ''' Takes the report kind to edit. Both the kind and the report object built from it stay fixed
    ''' for the life of the form.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As cEnum.RpIdentifier)
        MyBase.New()
        InitializeComponent()
        me_Identifier = ae_Identifier
        ' mro_Report holds the item list the grid edits. Nothing is written until OK.
        mro_Report = New Reports.PayrollReport2(ae_Identifier)
    End Sub

    ''' <summary>
    ''' Handles Closing for every way the form shuts. It never sets e.Cancel, so closing always goes
    ''' ahead.
    ''' </summary>
    Private Sub frmRxSMSumSetup_Closing(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' This runs on every close path: OK, Cancel, Escape and the close box. One entry leaves
        ' the stack per dialog shown.
        Reports.AppState.Session.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Fills the dialog in a fixed order: settings into the controls, caption and enabled state by
    ''' report kind, the Include choice, the grid shading, then the six source lists, and last the
    ''' grid from RpItemAL. Nothing here catches exceptions, so a bad setting or a failed query
    ''' stops Load at that step and leaves the later lists unfilled.
    ''' </summary>
    Private Sub frmRxSMSumSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' One command serves all five queries in turn. Only its CommandText changes between them.
        Dim lrc_Command As New OleDb.OleDbCommand
        Dim lrc_Reader As OleDb.OleDbDataReader
        Dim lrc_Cust As clsCoCustom
        Dim lro_Item As clsRpItem
        Dim ls_AbrBase As String

        ' Load never opens this connection, so it must already be open; ExecuteReader on a closed
        ' connection throws.
        lrc_Command.Connection = Reports.AppState.Company.Connection
        ' Both boxes start from the title and caption resolved for this kind, and btnOK_Click
        ' stores whatever they hold at that point as the Title and Button settings.
        txtTitle.Text = Reports.ReportPrinterBase.ResolveTitle(me_Identifier, 0, "")
        txtButton.Text = Reports.ReportPrinterBase.ResolveLabel(me_Identifier)
        ' NumericUpDown throws ArgumentOutOfRangeException for a value outside its limits. The
        ' stored value must be 1 to 3 here and 2 to 12 for columns. CInt throws on a non-numeric
        ' setting.
        nudLines.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(me_Identifier, "Lines Per Row", "2"))
        nudColumns.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(me_Identifier, "Columns Per Page", "2"))

        ' This replaces the designer's caption according to report kind.
        Select Case me_Identifier
            Case cEnum.RpIdentifier.AuxiliaryReportEx, cEnum.RpIdentifier.AuxiliaryReportIn
                Me.Text = "Auxiliary Report Setup"
            Case cEnum.RpIdentifier.OverviewReport
                Me.Text = "Overview Report Setup"
            ' Every kind not named above, including QuarterlyMa and both W2 forms, gets the
            ' summary caption.
            Case Else
                Me.Text = "Summary Report Setup"
        End Select

        ' For these report kinds, title and caption are editable only when TechSupport is on. The
        ' W2 forms always allow editing and hide the Include choice.
        Select Case me_Identifier
            ' These two kinds keep the Include choice visible, unlike the other TechSupport-locked
            ' pair below.
            Case cEnum.RpIdentifier.QuarterlyMa, cEnum.RpIdentifier.AuxiliaryReportEx
                lblInclude.Visible = True
                cboInclude.Visible = True
                txtTitle.Enabled = Reports.AppState.Program.TechSupport
                txtButton.Enabled = Reports.AppState.Program.TechSupport
            ' The W2 forms also get Check Number, Pay Date and both period dates in lstOther, and
            ' a disabled, empty management list.
            Case cEnum.RpIdentifier.W2Form, cEnum.RpIdentifier.W2FormStatePlus
                lblInclude.Visible = False
                cboInclude.Visible = False
                txtTitle.Enabled = True
                txtButton.Enabled = True
            ' These two hide the Include choice and lock the text boxes unless TechSupport is on.
            ' Further down they also get a disabled management list.
            Case cEnum.RpIdentifier.AuxiliaryReportIn, cEnum.RpIdentifier.OverviewReport
                lblInclude.Visible = False
                cboInclude.Visible = False
                txtTitle.Enabled = Reports.AppState.Program.TechSupport
                txtButton.Enabled = Reports.AppState.Program.TechSupport
            ' Any kind not named above shows the Include choice and lets everyone edit the title
            ' and caption.
            Case Else
                lblInclude.Visible = True
                cboInclude.Visible = True
                txtTitle.Enabled = True
                txtButton.Enabled = True
        End Select

        ' The three entries are added whatever the visibility above. Kinds that hide the combo
        ' therefore still get a SelectedIndex here, and btnOK_Click still saves it as Include
        ' Data.
        cboInclude.Items.Add("Employees with Pay Records")
        cboInclude.Items.Add("Employees with Non-Zero Data")
        cboInclude.Items.Add("All Active and Inactive Employees")
        ' The stored setting is the list position, so the order of the three items above is part
        ' of the saved format. Reordering them changes what existing settings mean. A stored value
        ' outside 0 to 2 throws.
        cboInclude.SelectedIndex = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(me_Identifier, "Include Data", "0"))

        ' This must follow the nudLines and nudColumns assignments above, so the grid is shaded
        ' once using the final values.
        mb_Loaded = True
        ' Example: with 2 lines and 2 columns this enables the four cells (0,0), (0,1), (1,0) and
        ' (1,1) and greys the other 32.
        SetDropTargets()

        '----- Incomes
        lrc_Command.CommandText = _
            "SELECT Id, Title, Abbreviation, Calculation " & _
            "FROM aCoInc " & _
            "WHERE Status = " & cEnum.Status.Current & " " & _
            "ORDER BY ListPosition"

        ' A command cannot run ExecuteReader while its previous reader is open. Each reader is
        ' closed before the command text changes and the next query runs.
        lrc_Reader = lrc_Command.ExecuteReader
        ' Clearing first leaves only this query's rows. DisplayMember makes the list show each
        ' clsRpItem's Title property, while the whole object stays in the list for lst_MouseDown
        ' to copy.
        lstInc.Items.Clear()
        lstInc.DisplayMember = "Title"
        ' A company with no current incomes leaves lstInc empty without error, and the reader is
        ' still closed below.
        Do While lrc_Reader.Read
            lro_Item = New clsRpItem
            lro_Item.Title = lrc_Reader("Title")
            lro_Item.Abbreviation = lrc_Reader("Abbreviation")
            lro_Item.Family = cEnum.RpItemFamily.Income
            ' CShort throws OverflowException for an Id above 32767.
            lro_Item.IdItem = CShort(lrc_Reader("Id"))
            ' The income goes in before its qualifier, so any qualifier sits directly under its
            ' income in the list.
            lstInc.Items.Add(lro_Item)
            ' Hours, pieces and sales calculations add a second entry. It has the same Id as the
            ' income but the IncomQualifier family, and the title gets a suffix naming the
            ' quantity.
            Select Case CInt(lrc_Reader("Calculation"))
                ' These three calculation kinds all get the same Hours entry. A Calculation value
                ' not named anywhere in this Select adds nothing beyond the income itself.
                Case cEnum.CoIncCalculation.AmountTimesRate, cEnum.CoIncCalculation.AmountPayPeriods, cEnum.CoIncCalculation.HoursTimesRate
                    lro_Item = New clsRpItem
                    lro_Item.Title = CStr(lrc_Reader("Title")) & " (Hours)"
                    ls_AbrBase = lrc_Reader("Abbreviation")
                    ' This keeps the abbreviation to at most 8 characters. Example: "ABCDE" gives
                    ' "Hrs: ABC", and "AB" gives "Hrs: AB".
                    If ls_AbrBase.Length > 3 Then
                        ls_AbrBase = ls_AbrBase.Substring(0, 3)
                    End If
                    lro_Item.Abbreviation = "Hrs: " & ls_AbrBase
                    lro_Item.Family = cEnum.RpItemFamily.IncomQualifier
                    lro_Item.IdItem = CShort(lrc_Reader("Id"))
                    lstInc.Items.Add(lro_Item)
                ' Pieces use the same three-letter cut as hours: "ABCDE" gives "Pcs: ABC".
                Case cEnum.CoIncCalculation.Piecework
                    lro_Item = New clsRpItem
                    lro_Item.Title = CStr(lrc_Reader("Title")) & " (Pieces)"
                    ls_AbrBase = lrc_Reader("Abbreviation")
                    If ls_AbrBase.Length > 3 Then
                        ls_AbrBase = ls_AbrBase.Substring(0, 3)
                    End If
                    lro_Item.Abbreviation = "Pcs: " & ls_AbrBase
                    lro_Item.Family = cEnum.RpItemFamily.IncomQualifier
                    lro_Item.IdItem = CShort(lrc_Reader("Id"))
                    lstInc.Items.Add(lro_Item)
                ' Sales use the same cut: "ABCDE" gives "Sls: ABC", and "AB" gives "Sls: AB".
                Case cEnum.CoIncCalculation.CommissionOnSales
                    lro_Item = New clsRpItem
                    lro_Item.Title = CStr(lrc_Reader("Title")) & " (Sales)"
                    ls_AbrBase = lrc_Reader("Abbreviation")
                    If ls_AbrBase.Length > 3 Then
                        ls_AbrBase = ls_AbrBase.Substring(0, 3)
                    End If
                    lro_Item.Abbreviation = "Sls: " & ls_AbrBase
                    lro_Item.Family = cEnum.RpItemFamily.IncomQualifier
                    lro_Item.IdItem = CShort(lrc_Reader("Id"))
                    lstInc.Items.Add(lro_Item)
            End Select
        Loop
        lrc_Reader.Close()

        '----- Deductions
        lrc_Command.CommandText = _
            "SELECT Id, Title, Abbreviation " & _
            "FROM aCoDed " & _
            "WHERE Payer = " & cEnum.TriState.Yes & " AND TaxDed = " & cEnum.TaxDed.Deduction & " AND Id = IdHook AND Status = " & cEnum.Status.Current & " " & _
            "ORDER BY ListPosition"

        lrc_Reader = lrc_Command.ExecuteReader
        ' lstDed is cleared only here, and the tax loop below appends to it.
        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"
        Do While lrc_Reader.Read
            lro_Item = New clsRpItem
            lro_Item.Title = lrc_Reader("Title")
            lro_Item.Abbreviation = lrc_Reader("Abbreviation")
            lro_Item.Family = cEnum.RpItemFamily.Deduction
            lro_Item.IdItem = CShort(lrc_Reader("Id"))
            lstDed.Items.Add(lro_Item)
        Loop
        lrc_Reader.Close()

        '----- Taxes and Contributions
        lrc_Command.CommandText = _
            "SELECT Id, Title, Abbreviation " & _
            "FROM aCoDed " & _
            "WHERE TaxDed = " & cEnum.CoDedType.TaxContribution & " AND Status = " & cEnum.Status.Current & " " & _
            "ORDER BY ListPosition"

        ' Taxes go into lstDed after the deductions without clearing it. The list shows deductions
        ' first, then taxes, each group in ListPosition order.
        lrc_Reader = lrc_Command.ExecuteReader
        Do While lrc_Reader.Read
            lro_Item = New clsRpItem
            lro_Item.Title = lrc_Reader("Title")
            lro_Item.Abbreviation = lrc_Reader("Abbreviation")
            ' Family Taxes tells these entries apart from the deductions in the same list, since
            ' both groups come from aCoDed.
            lro_Item.Family = cEnum.RpItemFamily.Taxes
            lro_Item.IdItem = CShort(lrc_Reader("Id"))
            lstDed.Items.Add(lro_Item)
        Loop
        lrc_Reader.Close()

        '----- Pay-Levys
        lrc_Command.CommandText = _
            "SELECT Id, Title, Abbreviation " & _
            "FROM aCoDed " & _
            "WHERE TaxDed = " & cEnum.TaxDed.Deduction & " AND Id = IdHook AND Status = " & cEnum.Status.Current & " " & _
            "ORDER BY ListPosition"

        lrc_Reader = lrc_Command.ExecuteReader
        LstPot.Items.Clear()
        LstPot.DisplayMember = "Title"
        Do While lrc_Reader.Read
            lro_Item = New clsRpItem
            lro_Item.Title = lrc_Reader("Title")
            ' These are deduction rows with Id = IdHook, without the Payer filter, in the
            ' Potential family. The brackets keep this abbreviation apart from the same
            ' deduction's plain one.
            lro_Item.Abbreviation = "[" & CStr(lrc_Reader("Abbreviation")) & "]"
            lro_Item.Family = cEnum.RpItemFamily.Potential
            lro_Item.IdItem = CShort(lrc_Reader("Id"))
            LstPot.Items.Add(lro_Item)
        Loop
        lrc_Reader.Close()

        '----- Leave
        lrc_Command.CommandText = _
            "SELECT Id, Title, Abbreviation " & _
            "FROM aCoLv " & _
            "WHERE Status = " & cEnum.Status.Current & " AND RecordType <> " & cEnum.LvRecType.System & " " & _
            "ORDER BY ListPosition"

        lrc_Reader = lrc_Command.ExecuteReader
        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"
        ' Each leave type yields two entries with the same Id, Earned and Used, told apart by
        ' Family.
        Do While lrc_Reader.Read
            lro_Item = New clsRpItem
            ' Example: a leave type titled "Vacation" with abbreviation "Vac" yields "Vacation
            ' Earned" shown as "Vac Earn", then "Vacation Used" shown as "Vac Use".
            lro_Item.Title = CStr(lrc_Reader("Title")) & " Earned"
            lro_Item.Abbreviation = CStr(lrc_Reader("Abbreviation")) & " Earn"
            lro_Item.Family = cEnum.RpItemFamily.LeaveEarned
            lro_Item.IdItem = CShort(lrc_Reader("Id"))
            lstLv.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = CStr(lrc_Reader("Title")) & " Used"
            lro_Item.Abbreviation = CStr(lrc_Reader("Abbreviation")) & " Use"
            lro_Item.Family = cEnum.RpItemFamily.LeaveUsed
            lro_Item.IdItem = CShort(lrc_Reader("Id"))
            lstLv.Items.Add(lro_Item)
        Loop
        lrc_Reader.Close()

        '----- Management Data
        lstMan.Items.Clear()
        lstMan.DisplayMember = "Title"
        ' For these report kinds the management list stays empty and disabled, so no management
        ' data can be dragged.
        If me_Identifier = cEnum.RpIdentifier.W2Form _
        Or me_Identifier = cEnum.RpIdentifier.W2FormStatePlus _
        Or me_Identifier = cEnum.RpIdentifier.AuxiliaryReportIn _
        Or me_Identifier = cEnum.RpIdentifier.OverviewReport Then
            lblMan.Enabled = False
            lstMan.Enabled = False
        Else
            ' All other kinds, including QuarterlyMa and AuxiliaryReportEx, get the management
            ' entries.
            lblMan.Enabled = True
            lstMan.Enabled = True
            ' The list gets 28 fixed entries, then 8 more if the custom feature is on, in the
            ' order of these blocks. Each fixed entry takes its title and abbreviation from cGen
            ' for its RpManagementItem and stores that same value as IdItem.
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category01)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category01)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category01
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category23)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category23)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category23
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Registration)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Registration)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Registration
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.RegBedgrade)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.RegBedgrade)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.RegBedgrade
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.RegGrade)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.RegGrade)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.RegGrade
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.RegBased)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.RegBased)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.RegBased
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.RegReason)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.RegReason)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.RegReason
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.HireRehireDate)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.HireRehireDate)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.HireRehireDate
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.HireReason)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.HireReason)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.HireReason
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.BudgeterReviewer)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.BudgeterReviewer)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.BudgeterReviewer
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category4)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category4)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category4
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category5)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category5)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category5
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category6)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category6)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category6
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category7)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category7)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category7
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category8)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category8)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category8
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category15)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category15)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category15
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category910)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category910)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category910
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category1112)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category1112)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category1112
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Category1314)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Category1314)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Category1314
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.PenSys)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.PenSys)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.PenSys
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.AccountingSplit)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.AccountingSplit)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.AccountingSplit
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.AcctSplitPercent)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.AcctSplitPercent)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.AcctSplitPercent
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.AcctSplitDistrib)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.AcctSplitDistrib)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.AcctSplitDistrib
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.AcctSplitField1)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.AcctSplitField1)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.AcctSplitField1
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.AcctSplitField2)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.AcctSplitField2)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.AcctSplitField2
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.AcctSplitField3)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.AcctSplitField3)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.AcctSplitField3
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.AcctSplitField4)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.AcctSplitField4)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.AcctSplitField4
            lstMan.Items.Add(lro_Item)
            lro_Item = New clsRpItem
            lro_Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Amount201314)
            lro_Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Amount201314)
            lro_Item.Family = cEnum.RpItemFamily.ManagementData
            lro_Item.IdItem = cEnum.RpManagementItem.Amount201314
            lstMan.Items.Add(lro_Item)
            ' The eight custom slots, 0 to 7, are added only when this feature is on. IdItem holds
            ' the slot number passed to clsCoCustom.
            If Reports.AppState.Program.Feature(cEnum.ProgramFeature.UserDefinedMgtFields) Then
                ' Each clsCoCustom is built for CustomString with its slot number and supplies the
                ' title and abbreviation the list shows.
                lrc_Cust = New clsCoCustom(cEnum.RecordCategory.CustomString, 0)
                lro_Item = New clsRpItem
                lro_Item.Title = lrc_Cust.Title
                lro_Item.Abbreviation = lrc_Cust.Abbreviation
                ' Family ManagementCustom keeps these slot numbers apart from the fixed entries
                ' above, whose IdItem holds an RpManagementItem value.
                lro_Item.Family = cEnum.RpItemFamily.ManagementCustom
                lro_Item.IdItem = 0
                lstMan.Items.Add(lro_Item)
                lrc_Cust = New clsCoCustom(cEnum.RecordCategory.CustomString, 1)
                lro_Item = New clsRpItem
                lro_Item.Title = lrc_Cust.Title
                lro_Item.Abbreviation = lrc_Cust.Abbreviation
                lro_Item.Family = cEnum.RpItemFamily.ManagementCustom
                lro_Item.IdItem = 1
                lstMan.Items.Add(lro_Item)
                lrc_Cust = New clsCoCustom(cEnum.RecordCategory.CustomString, 2)
                lro_Item = New clsRpItem
                lro_Item.Title = lrc_Cust.Title
                lro_Item.Abbreviation = lrc_Cust.Abbreviation
                lro_Item.Family = cEnum.RpItemFamily.ManagementCustom
                lro_Item.IdItem = 2
                lstMan.Items.Add(lro_Item)
                lrc_Cust = New clsCoCustom(cEnum.RecordCategory.CustomString, 3)
                lro_Item = New clsRpItem
                lro_Item.Title = lrc_Cust.Title
                lro_Item.Abbreviation = lrc_Cust.Abbreviation
                lro_Item.Family = cEnum.RpItemFamily.ManagementCustom
                lro_Item.IdItem = 3
                lstMan.Items.Add(lro_Item)
                lrc_Cust = New clsCoCustom(cEnum.RecordCategory.CustomString, 4)
                lro_Item = New clsRpItem
                lro_Item.Title = lrc_Cust.Title
                lro_Item.Abbreviation = lrc_Cust.Abbreviation
                lro_Item.Family = cEnum.RpItemFamily.ManagementCustom
                lro_Item.IdItem = 4
                lstMan.Items.Add(lro_Item)
                lrc_Cust = New clsCoCustom(cEnum.RecordCategory.CustomString, 5)
                lro_Item = New clsRpItem
                lro_Item.Title = lrc_Cust.Title
                lro_Item.Abbreviation = lrc_Cust.Abbreviation
                lro_Item.Family = cEnum.RpItemFamily.ManagementCustom
                lro_Item.IdItem = 5
                lstMan.Items.Add(lro_Item)
                lrc_Cust = New clsCoCustom(cEnum.RecordCategory.CustomString, 6)
                lro_Item = New clsRpItem
                lro_Item.Title = lrc_Cust.Title
                lro_Item.Abbreviation = lrc_Cust.Abbreviation
                lro_Item.Family = cEnum.RpItemFamily.ManagementCustom
                lro_Item.IdItem = 6
                lstMan.Items.Add(lro_Item)
                lrc_Cust = New clsCoCustom(cEnum.RecordCategory.CustomString, 7)
                lro_Item = New clsRpItem
                lro_Item.Title = lrc_Cust.Title
                lro_Item.Abbreviation = lrc_Cust.Abbreviation
                lro_Item.Family = cEnum.RpItemFamily.ManagementCustom
                lro_Item.IdItem = 7
                lstMan.Items.Add(lro_Item)
            End If
        End If

        '----- Other
        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"
        ' Check Number is offered only for QuarterlyMa and the W2 forms. Pay Date is offered for
        ' the W2 forms, AuxiliaryReportIn and OverviewReport. Period dates are offered for those
        ' same kinds except OverviewReport.
        If me_Identifier = cEnum.RpIdentifier.QuarterlyMa Or me_Identifier = cEnum.RpIdentifier.W2Form Or me_Identifier = cEnum.RpIdentifier.W2FormStatePlus Then
            lro_Item = New clsRpItem
            lro_Item.Title = "Check Number"
            lro_Item.Abbreviation = "Chk Num"
            lro_Item.Family = cEnum.RpItemFamily.PayrollData
            lro_Item.IdItem = cEnum.RpPayrollData.CheckNumber
            lstOther.Items.Add(lro_Item)
        End If
        If me_Identifier = cEnum.RpIdentifier.W2Form Or me_Identifier = cEnum.RpIdentifier.W2FormStatePlus Or me_Identifier = cEnum.RpIdentifier.AuxiliaryReportIn Or me_Identifier = cEnum.RpIdentifier.OverviewReport Then
            lro_Item = New clsRpItem
            lro_Item.Title = "Pay Date"
            lro_Item.Abbreviation = "Pay Date"
            lro_Item.Family = cEnum.RpItemFamily.PayrollData
            lro_Item.IdItem = cEnum.RpPayrollData.PayDate
            lstOther.Items.Add(lro_Item)
            If me_Identifier <> cEnum.RpIdentifier.OverviewReport Then
                lro_Item = New clsRpItem
                lro_Item.Title = "Period Beginning Date"
                lro_Item.Abbreviation = "Begin"
                lro_Item.Family = cEnum.RpItemFamily.PayrollData
                lro_Item.IdItem = cEnum.RpPayrollData.DateBegin
                lstOther.Items.Add(lro_Item)
                lro_Item = New clsRpItem
                lro_Item.Title = "Period Ending Date"
                lro_Item.Abbreviation = "End"
                lro_Item.Family = cEnum.RpItemFamily.PayrollData
                lro_Item.IdItem = cEnum.RpPayrollData.DateEnd
                lstOther.Items.Add(lro_Item)
            End If
        End If
        ' The totals from here down are offered for every report kind.
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Income"
        lro_Item.Abbreviation = "Tot Inc"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.Income
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Income Less Reimbursements"
        lro_Item.Abbreviation = "Inc-Reim"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.IncomeNonReim
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Income Less Fringe Benefits"
        lro_Item.Abbreviation = "Inc-Frng"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.IncomeNonFringe
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Net Pay"
        lro_Item.Abbreviation = "Net Pay"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.NetPay
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Hours"
        lro_Item.Abbreviation = "Tot Hrs"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.HoursTotal
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Pieces"
        lro_Item.Abbreviation = "Tot Pcs"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.Pieces
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Sales"
        lro_Item.Abbreviation = "Tot Sls"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.Sales
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Leave Earned"
        lro_Item.Abbreviation = "Lv Earn"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.LeaveEarned
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Leave Used"
        lro_Item.Abbreviation = "Lv Used"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.LeaveUsed
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Taxes"
        lro_Item.Abbreviation = "Tot Tax"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.TaxesContrib
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Deductions"
        lro_Item.Abbreviation = "Tot Ded"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.Deductions
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Total Taxes and Deductions"
        lro_Item.Abbreviation = "Tax/Ded"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.TaxesDeductions
        lstOther.Items.Add(lro_Item)
        lro_Item = New clsRpItem
        lro_Item.Title = "Weeks"
        lro_Item.Abbreviation = "Weeks"
        lro_Item.Family = cEnum.RpItemFamily.Totals
        lro_Item.IdItem = cEnum.CoDetailTotalsSummary.Weeks
        lstOther.Items.Add(lro_Item)

        ' Dragged items take Index 101, 102 and so on, because each drag adds one before using the
        ' value. Dropbox_DDrop and drp_MouseDown find the item in a cell by Index. If two items in
        ' RpItemAL shared an Index, a drop or drag could flag the wrong one as Deleted.
        mi_ItemIndex = 100
        ' Runs last, after the counter is set, to place every Restored item of RpItemAL into the
        ' cell matching its line and column.
        ShowReportItems()

    End Sub

    ''' <summary>
    ''' Checks that no live item lies outside the current limits, offers to delete any that do, then
    ''' writes five settings, saves every item and closes with OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lrx_Item As clsRpItem
        Dim lb_ItemOutsideGrid As Boolean = False

        For Each lrx_Item In mro_Report.RpItemAL
            If (lrx_Item.LinNumber > Convert.ToInt32(nudLines.Value) - 1 _
            Or lrx_Item.ColNumber > Convert.ToInt32(nudColumns.Value) - 1) _
            AndAlso lrx_Item.Status <> cEnum.Status.Deleted Then
                lb_ItemOutsideGrid = True
                ' One such item is enough to ask.
                Exit For
            End If
        Next

        If lb_ItemOutsideGrid Then
            Dim ls_Message As String
            ls_Message = "Some report items are located outside the row or column limits.  These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?"
            ' Yes is the default button, so pressing Enter deletes the out-of-range items.
            If MessageBox.Show( _
                ls_Message, "Invalid Item Location", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) _
                = DialogResult.No Then
                ' Answering No leaves the dialog open with nothing saved, so the user can move the
                ' items or widen the grid.
                Exit Sub
            End If
            ' This pass flags every item beyond the limits, including ones already Deleted, which
            ' changes nothing for those.
            For Each lrx_Item In mro_Report.RpItemAL
                If lrx_Item.LinNumber > Convert.ToInt32(nudLines.Value) - 1 _
                Or lrx_Item.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
                    lrx_Item.Status = cEnum.Status.Deleted
                End If
            Next
        End If

        ' Settings are written before the items. If an item save throws, the settings are already
        ' stored.
        Reports.ReportPrinterBase.WriteDefaultSetting(me_Identifier, "Title", txtTitle.Text)
        Reports.ReportPrinterBase.WriteDefaultSetting(me_Identifier, "Button", txtButton.Text)
        ' For a whole value such as 2, CStr gives "2", which Load reads back with CInt.
        Reports.ReportPrinterBase.WriteDefaultSetting(me_Identifier, "Lines Per Row", CStr(nudLines.Value))
        Reports.ReportPrinterBase.WriteDefaultSetting(me_Identifier, "Columns Per Page", CStr(nudColumns.Value))
        ' This saves the position in cboInclude, which Load reads back as SelectedIndex.
        Reports.ReportPrinterBase.WriteDefaultSetting(me_Identifier, "Include Data", CStr(cboInclude.SelectedIndex))

        ' Every item is passed to Save whatever its Status, including Deleted ones. What happens
        ' for each status is up to clsRpItem.Save.
        For Each lrx_Item In mro_Report.RpItemAL
            ' If a Save throws partway, the earlier items are already saved, and DialogResult is
            ' never set and Close never runs. Items are saved through the session's command
            ' connection, not the company connection Load queried.
            lrx_Item.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next

        DialogResult = DialogResult.OK
        ' Close raises Closing, where this dialog's form-stack entry is popped.
        Close()

    End Sub

    ''' <summary>
    ''' Clears the layout by flagging every item Deleted rather than removing it, so btnOK_Click
    ''' still passes each one to Save. The source lists, settings and counter stay as they are, and
    ''' since nothing is written before OK, Cancel still discards the clear.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim lrx_Item As clsRpItem
        For Each lrx_Item In mro_Report.RpItemAL
            lrx_Item.Status = cEnum.Status.Deleted
        Next
        ShowReportItems()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Nothing has been saved at this point; edits to the report items are only written in
        ' btnOK_Click.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Starts a copy-drag from any of the six source lists. The list entry itself never reaches the
    ''' grid. A new clsRpItem copies its Abbreviation, Family and IdItem, so one entry can be
    ''' dropped into many cells, each copy with its own Index.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstLv.MouseDown, lstInc.MouseDown, lstMan.MouseDown, lstDed.MouseDown, LstPot.MouseDown, lstOther.MouseDown
        Dim lbx_List As ListBox
        Dim lro_Item As clsRpItem
        Dim lrx_ListItem As clsRpItem
        Dim lo_Drag As DataObject
        Dim li_Row As Integer

        lbx_List = CType(sender, ListBox)
        ' IndexFromPoint returns -1 for a click below the last entry, so clicking empty space
        ' starts no drag.
        li_Row = lbx_List.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
        If li_Row >= 0 Then
            ' Selecting the row marks which entry is being dragged.
            lbx_List.SetSelected(li_Row, True)
            ' This shares the counter with drp_MouseDown, so indices stay distinct across both
            ' kinds of drag.
            mi_ItemIndex += 1
            ' Load adds only clsRpItem objects to these lists, so the cast holds.
            lrx_ListItem = CType(lbx_List.Items(li_Row), clsRpItem)
            lro_Item = New clsRpItem
            lro_Item.Abbreviation = lrx_ListItem.Abbreviation
            lro_Item.Family = lrx_ListItem.Family
            lro_Item.IdItem = lrx_ListItem.IdItem
            lro_Item.RpIdentifier = me_Identifier
            lro_Item.Index = mi_ItemIndex
            ' The copy starts as Deleted and is not yet in RpItemAL. Only Dropbox_DDrop adds it
            ' and marks it Restored, so a drag released outside the grid leaves nothing behind.
            lro_Item.Status = cEnum.Status.Deleted
            lo_Drag = New DataObject(mo_ItemFormat.Name, lro_Item)
            ' DoDragDrop returns only when the drag ends, so if the item landed on a cell,
            ' Dropbox_DDrop has already added it.
            lbx_List.DoDragDrop(lo_Drag, DragDropEffects.Copy)
        End If

    End Sub

    ''' <summary>
    ''' Handles a drop on any of the 36 cells. The dragged item is added to RpItemAL at this cell's
    ''' line and column, and whatever the cell held is flagged Deleted.
    ''' </summary>
    Private Sub Dropbox_DDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop, drp011.DragDrop, drp10.DragDrop, drp11.DragDrop, drp12.DragDrop, drp13.DragDrop, drp14.DragDrop, drp15.DragDrop, drp16.DragDrop, drp17.DragDrop, drp18.DragDrop, drp19.DragDrop, drp110.DragDrop, drp111.DragDrop, drp20.DragDrop, drp21.DragDrop, drp22.DragDrop, drp23.DragDrop, drp24.DragDrop, drp25.DragDrop, drp26.DragDrop, drp27.DragDrop, drp28.DragDrop, drp29.DragDrop, drp210.DragDrop, drp211.DragDrop
        Dim lro_Drop As RenbeTix.Controls.DropBox
        Dim lro_Item As New clsRpItem
        Dim lro_ExistItem As clsRpItem

        lro_Drop = CType(sender, RenbeTix.Controls.DropBox)
        ' Data dragged in from outside, without the RpItemFormat name, is ignored.
        If Not e.Data.GetDataPresent(mo_ItemFormat.Name) Then Exit Sub
        ' A drop replaces whatever the target cell holds. The old item stays in RpItemAL flagged
        ' Deleted, and btnOK_Click still passes it to Save.
        For Each lro_ExistItem In mro_Report.RpItemAL
            ' Matching is by Index, the value both MouseDown handlers set from mi_ItemIndex. Only
            ' the first match is flagged.
            If lro_ExistItem.Index = lro_Drop.RpItem.Index Then
                lro_ExistItem.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next
        ' The item arrives flagged Deleted by the MouseDown handler that built it. Here it takes
        ' the cell's position and becomes Restored.
        lro_Item = CType(e.Data.GetData(mo_ItemFormat.Name), clsRpItem)
        lro_Item.LinNumber = lro_Drop.LinNumber
        lro_Item.ColNumber = lro_Drop.ColNumber
        lro_Item.Status = cEnum.Status.Restored
        lro_Item.RpIdentifier = me_Identifier
        ' The item is appended to RpItemAL, not stored in the cell. ShowReportItems places items
        ' by LinNumber and ColNumber. If two Restored items share a cell, the later one in
        ' RpItemAL is the one shown.
        mro_Report.RpItemAL.Add(lro_Item)

        ' Rebuilding the whole grid clears the replaced item and shows the new one.
        ShowReportItems()

    End Sub

    ''' <summary>
    ''' Any cell the drag enters reports Copy, whatever the data. Only boxes whose AllowDrop
    ''' SetDropTargets left on receive drag events, and Dropbox_DDrop checks the format.
    ''' </summary>
    Private Sub Dropbox_DEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter, drp011.DragEnter, drp10.DragEnter, drp11.DragEnter, drp12.DragEnter, drp13.DragEnter, drp14.DragEnter, drp15.DragEnter, drp16.DragEnter, drp17.DragEnter, drp18.DragEnter, drp19.DragEnter, drp110.DragEnter, drp111.DragEnter, drp20.DragEnter, drp21.DragEnter, drp22.DragEnter, drp23.DragEnter, drp24.DragEnter, drp25.DragEnter, drp26.DragEnter, drp27.DragEnter, drp28.DragEnter, drp29.DragEnter, drp210.DragEnter, drp211.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Starts a move out of a filled cell. A new copy with a fresh Index carries the item, while
    ''' the original is flagged Deleted before the drag begins.
    ''' </summary>
    Private Sub drp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown, drp011.MouseDown, drp10.MouseDown, drp11.MouseDown, drp12.MouseDown, drp13.MouseDown, drp14.MouseDown, drp15.MouseDown, drp16.MouseDown, drp17.MouseDown, drp18.MouseDown, drp19.MouseDown, drp110.MouseDown, drp111.MouseDown, drp20.MouseDown, drp21.MouseDown, drp22.MouseDown, drp23.MouseDown, drp24.MouseDown, drp25.MouseDown, drp26.MouseDown, drp27.MouseDown, drp28.MouseDown, drp29.MouseDown, drp210.MouseDown, drp211.MouseDown
        Dim lro_Drop As RenbeTix.Controls.DropBox
        Dim lo_Drag As DataObject
        Dim lro_Save As clsRpItem
        Dim lro_Item As clsRpItem

        lro_Drop = CType(sender, RenbeTix.Controls.DropBox)
        ' Clicking a cell whose item is not in RpItemAL, such as a blank one, starts no drag.
        If Not mro_Report.RpItemAL.Contains(lro_Drop.RpItem) Then Exit Sub
        ' Advancing first gives the copy an Index this form has not handed out before.
        mi_ItemIndex += 1
        lro_Save = New clsRpItem
        lro_Save.Family = lro_Drop.RpItem.Family
        lro_Save.IdItem = lro_Drop.RpItem.IdItem
        lro_Save.Title = lro_Drop.RpItem.Title
        lro_Save.Abbreviation = lro_Drop.RpItem.Abbreviation
        lro_Save.RpIdentifier = me_Identifier
        lro_Save.Index = mi_ItemIndex
        lro_Save.Status = cEnum.Status.Deleted

        ' The cell's item is flagged Deleted before the drag starts. Releasing it anywhere but an
        ' enabled cell therefore removes it from the layout. Dropping it on a cell adds the copy
        ' lro_Save there instead.
        For Each lro_Item In mro_Report.RpItemAL
            If lro_Item.Index = lro_Drop.RpItem.Index Then
                lro_Item.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next

        ' This empties the source cell at once. After a drop, ShowReportItems rebuilds every cell
        ' from RpItemAL anyway.
        lro_Drop.RpItem = New clsRpItem
        lo_Drag = New DataObject(mo_ItemFormat.Name, lro_Save)
        ' A drop back on the same cell finds nothing to flag, since its RpItem was just replaced,
        ' and the copy returns there with its new Index. Greyed cells can still be dragged from,
        ' which is how an out-of-range item can be moved inside the limits.
        lro_Drop.DoDragDrop(lo_Drag, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Sets the colour and AllowDrop of all 36 cells from nudLines and nudColumns. It does not
    ''' touch RpItemAL, so items in cells that turn grey stay there until btnOK_Click deletes them
    ''' or the user drags them out.
    ''' </summary>
    Private Sub SetDropTargets()
        ' Disable drop targets according to grid size.
        Dim lbo_DropTargets(2, 11) As Boolean
        Dim lco_BackColor(2, 11) As System.Drawing.Color
        Dim li_Row As Integer
        Dim li_Col As Integer
        Dim li_LastRow As Integer
        Dim li_LastCol As Integer

        ' Setting nudLines and nudColumns in Load raises ValueChanged before the lists are filled.
        ' This guard skips those calls until mb_Loaded is set, and Load then calls SetDropTargets
        ' itself.
        If mb_Loaded = False Then Exit Sub

        ' Limits are zero-based. Example: 2 lines and 5 columns enable rows 0-1 and columns 0-4,
        ' which is 10 of the 36 cells. The rest turn Control grey and refuse drops.
        li_LastRow = Convert.ToInt32(nudLines.Value) - 1
        li_LastCol = Convert.ToInt32(nudColumns.Value) - 1
        For li_Row = 0 To 2
            For li_Col = 0 To 11
                If li_Row <= li_LastRow And li_Col <= li_LastCol Then
                    lbo_DropTargets(li_Row, li_Col) = True
                    lco_BackColor(li_Row, li_Col) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Else
                    lbo_DropTargets(li_Row, li_Col) = False
                    lco_BackColor(li_Row, li_Col) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                End If
            Next
        Next

        ' Each box name is drp, then its row, then its column, so drp110 is row 1, column 10 and
        ' drp211 is row 2, column 11. Each box must take the array cell of those numbers.
        drp00.BackColor = lco_BackColor(0, 0)
        drp00.AllowDrop = lbo_DropTargets(0, 0)
        drp01.BackColor = lco_BackColor(0, 1)
        drp01.AllowDrop = lbo_DropTargets(0, 1)
        drp02.BackColor = lco_BackColor(0, 2)
        drp02.AllowDrop = lbo_DropTargets(0, 2)
        drp03.BackColor = lco_BackColor(0, 3)
        drp03.AllowDrop = lbo_DropTargets(0, 3)
        drp04.BackColor = lco_BackColor(0, 4)
        drp04.AllowDrop = lbo_DropTargets(0, 4)
        drp05.BackColor = lco_BackColor(0, 5)
        drp05.AllowDrop = lbo_DropTargets(0, 5)
        drp06.BackColor = lco_BackColor(0, 6)
        drp06.AllowDrop = lbo_DropTargets(0, 6)
        drp07.BackColor = lco_BackColor(0, 7)
        drp07.AllowDrop = lbo_DropTargets(0, 7)
        drp08.BackColor = lco_BackColor(0, 8)
        drp08.AllowDrop = lbo_DropTargets(0, 8)
        drp09.BackColor = lco_BackColor(0, 9)
        drp09.AllowDrop = lbo_DropTargets(0, 9)
        drp010.BackColor = lco_BackColor(0, 10)
        drp010.AllowDrop = lbo_DropTargets(0, 10)
        drp011.BackColor = lco_BackColor(0, 11)
        drp011.AllowDrop = lbo_DropTargets(0, 11)

        drp10.BackColor = lco_BackColor(1, 0)
        drp10.AllowDrop = lbo_DropTargets(1, 0)
        drp11.BackColor = lco_BackColor(1, 1)
        drp11.AllowDrop = lbo_DropTargets(1, 1)
        drp12.BackColor = lco_BackColor(1, 2)
        drp12.AllowDrop = lbo_DropTargets(1, 2)
        drp13.BackColor = lco_BackColor(1, 3)
        drp13.AllowDrop = lbo_DropTargets(1, 3)
        drp14.BackColor = lco_BackColor(1, 4)
        drp14.AllowDrop = lbo_DropTargets(1, 4)
        drp15.BackColor = lco_BackColor(1, 5)
        drp15.AllowDrop = lbo_DropTargets(1, 5)
        drp16.BackColor = lco_BackColor(1, 6)
        drp16.AllowDrop = lbo_DropTargets(1, 6)
        drp17.BackColor = lco_BackColor(1, 7)
        drp17.AllowDrop = lbo_DropTargets(1, 7)
        drp18.BackColor = lco_BackColor(1, 8)
        drp18.AllowDrop = lbo_DropTargets(1, 8)
        drp19.BackColor = lco_BackColor(1, 9)
        drp19.AllowDrop = lbo_DropTargets(1, 9)
        drp110.BackColor = lco_BackColor(1, 10)
        drp110.AllowDrop = lbo_DropTargets(1, 10)
        drp111.BackColor = lco_BackColor(1, 11)
        drp111.AllowDrop = lbo_DropTargets(1, 11)

        drp20.BackColor = lco_BackColor(2, 0)
        drp20.AllowDrop = lbo_DropTargets(2, 0)
        drp21.BackColor = lco_BackColor(2, 1)
        drp21.AllowDrop = lbo_DropTargets(2, 1)
        drp22.BackColor = lco_BackColor(2, 2)
        drp22.AllowDrop = lbo_DropTargets(2, 2)
        drp23.BackColor = lco_BackColor(2, 3)
        drp23.AllowDrop = lbo_DropTargets(2, 3)
        drp24.BackColor = lco_BackColor(2, 4)
        drp24.AllowDrop = lbo_DropTargets(2, 4)
        drp25.BackColor = lco_BackColor(2, 5)
        drp25.AllowDrop = lbo_DropTargets(2, 5)
        drp26.BackColor = lco_BackColor(2, 6)
        drp26.AllowDrop = lbo_DropTargets(2, 6)
        drp27.BackColor = lco_BackColor(2, 7)
        drp27.AllowDrop = lbo_DropTargets(2, 7)
        drp28.BackColor = lco_BackColor(2, 8)
        drp28.AllowDrop = lbo_DropTargets(2, 8)
        drp29.BackColor = lco_BackColor(2, 9)
        drp29.AllowDrop = lbo_DropTargets(2, 9)
        drp210.BackColor = lco_BackColor(2, 10)
        drp210.AllowDrop = lbo_DropTargets(2, 10)
        drp211.BackColor = lco_BackColor(2, 11)
        drp211.AllowDrop = lbo_DropTargets(2, 11)

    End Sub

    ''' <summary>
    ''' Handles both spinners, so the grid is reshaded at every change, while out-of-range items are
    ''' dealt with only at OK.
    ''' </summary>
    Private Sub rows_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged, nudLines.ValueChanged
        SetDropTargets()
    End Sub

    ''' <summary>
    ''' Blanks every drop box, then gives each Restored item in RpItemAL to the box with the same
    ''' line and column. Only Me.Controls is scanned, so drop boxes must be direct children of the
    ''' form to be reached.
    ''' </summary>
    Private Sub ShowReportItems()
        Dim lro_Control As Control

        ' Every drop box is emptied first, so cells whose item became Deleted show blank.
        For Each lro_Control In Me.Controls
            If TypeOf lro_Control Is RenbeTix.Controls.DropBox Then
                Dim lro_Drop As RenbeTix.Controls.DropBox
                lro_Drop = CType(lro_Control, RenbeTix.Controls.DropBox)
                ' A new empty clsRpItem marks a blank cell. Because it is not in RpItemAL,
                ' drp_MouseDown ignores clicks on such a cell.
                lro_Drop.RpItem = New clsRpItem
            End If
        Next

        Dim lrx_Item As clsRpItem

        For Each lrx_Item In mro_Report.RpItemAL
            ' Only Restored items show. Items outside the current limits still appear in their
            ' greyed cells until btnOK_Click deletes them.
            If lrx_Item.Status = cEnum.Status.Restored Then

                Dim lr_Control As Control
                For Each lr_Control In Me.Controls

                    If TypeOf lr_Control Is RenbeTix.Controls.DropBox Then
                        Dim lr_Drop As RenbeTix.Controls.DropBox
                        lr_Drop = CType(lr_Control, RenbeTix.Controls.DropBox)
                        If lr_Drop.LinNumber = lrx_Item.LinNumber _
                        And lr_Drop.ColNumber = lrx_Item.ColNumber Then
                            ' The cell holds the very item from RpItemAL, which lets drp_MouseDown
                            ' find it with Contains and by Index.
                            lr_Drop.RpItem = lrx_Item
                        End If
                    End If

                Next

            End If
        Next

    End Sub

    ''' <summary>
    ''' Handles KeyPress for the eleven input controls named here. Convert.ToInt32 of the character
    ''' gives its code, 13 for Enter, which equals Keys.Enter.
    ''' </summary>
    Private Sub frmRxSMSumSetup_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboInclude.KeyPress, lstOther.KeyPress, lstMan.KeyPress, lstLv.KeyPress, lstInc.KeyPress, lstDed.KeyPress, LstPot.KeyPress, nudLines.KeyPress, nudColumns.KeyPress, txtTitle.KeyPress, txtButton.KeyPress
        ' When the user setting is on, Enter moves to the next control instead of being typed or
        ' pressing a button.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter _
        And Reports.AppState.User.Setting_TabOnEnter Then
            ' Setting Handled keeps the control from also acting on the Enter character.
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' e.Cancel is never set, so focus always moves on.
    ''' </summary>
    Private Sub frmRxSMSumSetup_Validating(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtButton.Validating, txtTitle.Validating
        ' This runs when the title or caption box loses focus. The Help button has
        ' CausesValidation False, so clicking it does not recase the text.
        If Reports.AppState.User.Setting_AutoCapitals Then
            ' The recased text replaces what the box holds, which is what btnOK_Click later saves.
            CType(Sender, TextBox).Text = cGen.ProperNoun(CType(Sender, TextBox).Text)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Raised when the user presses F1 over this form.
    ''' </summary>
    Private Sub frmRxSMSumSetup_HelpRequested(ByVal Sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Handled stops the help request from reaching parent controls, so only this topic opens.
        e.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The topic name lives only here and is shared by the Help button and F1. The main form, not
    ''' this dialog, is passed to cGen.ShowHelpTopic.
    ''' </summary>
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpSM_Setup")
    End Sub

End Class
End Namespace
