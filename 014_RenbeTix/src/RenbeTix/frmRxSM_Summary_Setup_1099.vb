' Lets a user lay out a summary report for one RpIdentifier by dragging data items onto a grid of
' drop cells, three rows by twelve columns. Load reads the saved title, button label, row and
' column counts and include choice. It then fills five source lists from company tables and fixed
' enums, and shows the current items of the ReportForm2 layer in the cells. Dragging from a list
' or a cell packs a copy of a clsRpItem into a DataObject under a private format. A drop marks
' whatever the target cell showed as Deleted and appends the copy to RpItemAL, after which
' ResetDropBoxProperties redraws every cell from the Active items. ConfigGrids greys out the cells
' beyond the chosen counts, and OK deletes any live item left there before writing the settings
' and saving every item.
#Region " Imports "

Imports System.Data.OleDb
Imports RenbeTix.Controls
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

#End Region

Namespace RenbeTix
''' <summary>
''' Edits one report's layout in memory through m_RxSummaryOL; no setting or item is written to the
''' database by this form before the OK handler runs.
''' </summary>
Public Class frmRxSM_Summary_Setup_1099 : Inherits System.Windows.Forms.Form

#Region " Class data "
  ''' <summary>
  ''' Setting key for the row count. Load reads it and OK writes it under the same text, so both
  ''' must keep this exact string or the saved value is no longer found and the default of 2 comes
  ''' back.
  ''' </summary>
  Private Const mc_kl_LinesPerRow As String = "Lines Per Row"
  ''' <summary>
  ''' Setting key for the column count, shared by Load and OK in the same way as the row key, with
  ''' the same default of 2 when nothing is stored.
  ''' </summary>
  Private Const mc_kl_ColumnsPerPage As String = "Columns Per Page"
  ''' <summary>
  ''' Identifier passed to the constructor. It decides which controls Load shows or enables and
  ''' which 'other' items appear. It keys every default setting and is stamped on every item dragged
  ''' or dropped.
  ''' </summary>
  Private mc_IDENTIFIER As RpIdentifier
  ''' <summary>
  ''' Object layer whose RpItemAL is the in-memory list of layout items. Cells display its Active
  ''' items, drops append to it and OK saves each entry; the code here never removes an entry, it
  ''' only marks it Deleted.
  ''' </summary>
  Private m_RxSummaryOL As Reports.ReportForm2
  ''' <summary>
  ''' False until Load has filled the controls, then True. ConfigGrids does nothing while it is
  ''' False, so the ValueChanged events raised when Load sets nudLines and nudColumns do not
  ''' configure the grid early.
  ''' </summary>
  Private m_Loading As Boolean = False
  ''' <summary>
  ''' Source of Index values for items created by a drag. Load sets it to 100 and each drag raises
  ''' it by one before use, so the first dragged item gets 101 and the next 102. DragDrop and
  ''' drp_MouseDown use Index to find the entry a cell shows.
  ''' </summary>
  Private m_dragCounter As Integer
  ''' <summary>
  ''' Named data format for dragged items. Every DataObject built here uses its Name, and DragDrop
  ''' ignores data that lacks that name.
  ''' </summary>
  Private m_Format As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
#End Region

#Region " Form methods "
  'constructor for the Form object
  Public Sub New(ByVal ae_Identifier As RpIdentifier)
    MyBase.New()

    'This call is required by the Win Form Designer.
    InitializeComponent()

    'Save the report item ID and object layer object.
    mc_IDENTIFIER = ae_Identifier
    ' Creates the layer for this identifier; its RpItemAL is what ResetDropBoxProperties shows at
    ' the end of Load and what OK saves.
    m_RxSummaryOL = New Reports.ReportForm2(ae_Identifier)
  End Sub

#End Region

#Region " Form event handlers "
  'closing event handler
  'Removes the Form object from the form stack.
  Private Sub frmRxSM_Summary_Setup_1099_Closing(ByVal ao_Sender As Object, _
                                                 ByVal ae_E As System.ComponentModel.CancelEventArgs) _
                                        Handles MyBase.Closing

    ' Pops one entry from the session's form stack each time the form closes, whether through OK,
    ' Cancel or the window's close box, since every one of those paths raises this event.
    Reports.AppState.Session.FormStack.Pop()

  End Sub

  'load event handler
  'The Form object's Load() event handler for the Form object.
  Private Sub frmRpSM_Summary_Setup_1099(ByVal ao_Sender As Object, _
                                     ByVal as_E As EventArgs) _
                              Handles MyBase.Load

    ' One command on the company connection serves all three list queries in turn; its text is
    ' replaced and the previous reader closed before each ExecuteReader.
    Dim l_cmd As New OleDbCommand
    Dim l_rdr As OleDbDataReader
    Dim lo_RpItm As clsRpItem
    ' Holds the secondary quantity item built from the same row as lo_RpItm.
    Dim lo_RpItm0 As clsRpItem
    Dim l_StrLen As Integer
    ' Holds the abbreviation being shortened for the secondary item.
    Dim mc_Str As String

    l_cmd.Connection = Reports.AppState.Company.Connection

    'Fill the controls with the summary document preference.
    Me.txtTitle.Text = Reports.ReportPrinterBase.ResolveTitle(mc_IDENTIFIER, 0, "")
    Me.txtButton.Text = Reports.ReportPrinterBase.ResolveLabel(mc_IDENTIFIER)
    ' Both counts default to 2 when no setting is stored. Setting Value raises ValueChanged, which
    ' reaches ConfigGrids, but it returns at once because m_Loading is still False. A stored
    ' number outside the control's Minimum to Maximum makes this assignment throw.
    Me.nudLines.Value = _
        CInt(Reports.ReportPrinterBase.ReadDefaultSetting(mc_IDENTIFIER, mc_kl_LinesPerRow, "2"))
    Me.nudColumns.Value = _
        CInt(Reports.ReportPrinterBase.ReadDefaultSetting(mc_IDENTIFIER, mc_kl_ColumnsPerPage, "2"))

    ' Only SmSum1099 ties the title and button text boxes to the tech-support flag. The two SUVW
    ' identifiers hide the include choice, and every other identifier shows it with both text
    ' boxes editable.
    Select Case Me.mc_IDENTIFIER
      Case RpIdentifier.SmSum1099
        Me.lblInclude.Visible = True
        Me.cboInclude.Visible = True
        ' For SmSum1099 the title and button label are editable only in tech-support mode.
        ' Otherwise both boxes are read-only, but OK still writes their text back.
        If Reports.AppState.Program.TechSupport = True Then
          Me.txtTitle.Enabled = True
          Me.txtButton.Enabled = True
        Else
          Me.txtTitle.Enabled = False
          Me.txtButton.Enabled = False
        End If

      Case RpIdentifier.SmSUVWPay, RpIdentifier.SmSUVWRet
        ' The include filter is hidden for these identifiers, yet cboInclude is still filled below
        ' and OK still saves its index.
        Me.lblInclude.Visible = False
        Me.cboInclude.Visible = False
        Me.txtTitle.Enabled = True
        Me.txtButton.Enabled = True

      Case Else
        Me.lblInclude.Visible = True
        Me.cboInclude.Visible = True
        Me.txtTitle.Enabled = True
        Me.txtButton.Enabled = True
    End Select

    ' Populate the data items drop down list.
    Me.cboInclude.Items.Add("Recipients with Pay Records")
    Me.cboInclude.Items.Add("Recipients with Non-Zero Data")
    Me.cboInclude.Items.Add("All Active and Inactive Recipients")
    ' The stored Include Data value is an index into these three entries, so their order is part
    ' of the saved setting: 0 pay records, 1 non-zero data, 2 all recipients. Nothing stored gives
    ' 0, and a number outside 0 to 2 makes the assignment throw.
    Me.cboInclude.SelectedIndex = _
        CInt(Reports.ReportPrinterBase.ReadDefaultSetting(mc_IDENTIFIER, "Include Data", "0"))

    ' Set the flag that indicates that the load is complete.
    Me.m_Loading = True

    ' Set up the grids.
    Me.ConfigGrids()

    'Populate the compensation list box.
    l_cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation" _
        & " FROM aCoCmp" _
        & " WHERE Status = " & CInt(Status.Active) _
        & " ORDER BY ListPosition"
    ' Reads active compensation rows in ListPosition order. Each row adds one COMPENSATION item,
    ' then for Calculation 1, 2 or 5 a second COMPENSATION_QUANTITY item with the same Id for
    ' hours, pieces or sales. Any other Calculation adds only the first item.
    l_rdr = l_cmd.ExecuteReader()
    Me.lstCmp.Items.Clear()
    ' The list shows each clsRpItem's Title; the same object is what lstItm_MouseDown copies when
    ' a drag starts from it.
    Me.lstCmp.DisplayMember = "Title"
    ' Add the compensation data items to the list.
    Do While l_rdr.Read = True
      ' Populate the money component.
      lo_RpItm = New clsRpItem
      ' CStr on a NULL column throws, so Title and Abbreviation must be filled for every active
      ' row read here.
      lo_RpItm.Title = CStr(l_rdr("Title"))
      lo_RpItm.Abbreviation = CStr(l_rdr("Abbreviation"))
      lo_RpItm.Family() = RpItemFamily.COMPENSATION
      ' CShort keeps the Id in a 16-bit item id; an Id above 32767 throws an overflow error.
      lo_RpItm.IdItem = CShort(l_rdr("Id"))
      Me.lstCmp.Items.Add(lo_RpItm)

      ' Determine if there are secondary items.
      Select Case CInt(l_rdr("Calculation"))
        ' Quantity items reuse the parent's Id and differ only by Family, so the two are told
        ' apart by Family, not by IdItem.
        Case 1
          ' Add the hours.
          lo_RpItm0 = New clsRpItem
          lo_RpItm0.Title = CStr(l_rdr("Title")) & " (Hours)"
          mc_Str = CStr(l_rdr("Abbreviation"))
          l_StrLen = mc_Str.Length
          ' Abbreviation is cut to its first three characters: 'Regular' becomes 'Reg' and the
          ' item reads 'Hrs: Reg', while 'OT' is kept whole as 'Hrs: OT'.
          If l_StrLen > 3 Then
            mc_Str = mc_Str.Substring(0, 3)
          End If
          lo_RpItm0.Abbreviation = "Hrs: " & mc_Str
          lo_RpItm0.Family() = RpItemFamily.COMPENSATION_QUANTITY
          lo_RpItm0.IdItem = CShort(l_rdr("Id"))
          Me.lstCmp.Items.Add(lo_RpItm0)

        Case 2
          ' Add the pieces.
          lo_RpItm0 = New clsRpItem
          lo_RpItm0.Title = CStr(l_rdr("Title")) & " (Pieces)"
          ' Same three-character cut as the hours item, so 'Regular' gives 'Pcs: Reg'.
          mc_Str = CStr(l_rdr("Abbreviation"))
          l_StrLen = mc_Str.Length
          If l_StrLen > 3 Then
            mc_Str = mc_Str.Substring(0, 3)
          End If
          lo_RpItm0.Abbreviation = "Pcs: " & mc_Str
          lo_RpItm0.Family() = RpItemFamily.COMPENSATION_QUANTITY
          lo_RpItm0.IdItem = CShort(l_rdr("Id"))
          Me.lstCmp.Items.Add(lo_RpItm0)

        Case 5
          ' Add the sales.
          lo_RpItm0 = New clsRpItem
          lo_RpItm0.Title = CStr(l_rdr("Title")) & " (Sales)"
          ' Same cut again, giving for example 'Sls: Reg'.
          mc_Str = CStr(l_rdr("Abbreviation"))
          l_StrLen = mc_Str.Length
          If l_StrLen > 3 Then
            mc_Str = mc_Str.Substring(0, 3)
          End If
          lo_RpItm0.Abbreviation = "Sls: " & mc_Str
          lo_RpItm0.Family() = RpItemFamily.COMPENSATION_QUANTITY
          lo_RpItm0.IdItem = CShort(l_rdr("Id"))
          Me.lstCmp.Items.Add(lo_RpItm0)
      End Select
      ' Go to the next payroll compensation item.
    Loop
    ' Closed before the command is reused for the tax query.
    l_rdr.Close()

    'Populate the tax list box.
    l_cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax" _
        & " WHERE TaxDed = " & 1 _
        & " AND Id = IdHook" _
        & " AND Status = " & CInt(Status.Active) _
        & " ORDER BY ListPosition"
    ' Only active rows with TaxDed 1 whose Id equals IdHook are read as taxes; a row with a
    ' different IdHook never appears in the list.
    l_rdr = l_cmd.ExecuteReader()
    ' Cleared once here. The deduction query below appends to the same list without clearing, so
    ' taxes come first and deductions follow, each group in ListPosition order.
    Me.lstTax.Items.Clear()
    Me.lstTax.DisplayMember = "Title"

    ' Add the Tax data items to the list.
    Do While l_rdr.Read = True
      lo_RpItm = New clsRpItem
      lo_RpItm.Title = CStr(l_rdr("Title"))
      lo_RpItm.Abbreviation = CStr(l_rdr("Abbreviation"))
      lo_RpItm.Family() = RpItemFamily.TAX
      lo_RpItm.IdItem = CShort(l_rdr("Id"))
      Me.lstTax.Items.Add(lo_RpItm)
    Loop
    l_rdr.Close()


    ' Add the Deduction data items to the list.

    l_cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax" _
                    & " WHERE TaxDed = " & 2 _
                    & " AND Id = IdHook" _
                    & " AND Status = " & CInt(Status.Active) _
                   & " ORDER BY ListPosition"

    ' Same filter with TaxDed 2. These rows become DEDUCTION items in lstTax, so one list holds
    ' both families and Family tells them apart.
    l_rdr = l_cmd.ExecuteReader()

    Do While l_rdr.Read = True

      lo_RpItm = New clsRpItem
      lo_RpItm.Title = CStr(l_rdr("Title"))
      lo_RpItm.Abbreviation = CStr(l_rdr("Abbreviation"))
      lo_RpItm.Family() = RpItemFamily.DEDUCTION
      lo_RpItm.IdItem = CShort(l_rdr("Id"))
      Me.lstTax.Items.Add(lo_RpItm)

    Loop
    ' Closed before the command is left unused for the rest of Load.
    l_rdr.Close()


    'Populate the form 1099 box list.
    Me.lstBox.Items.Clear()
    ' The 1099 box list is fixed, not read from the database. Each entry's Title is a form label,
    ' a tab character, then Form1099BoxAsString of the box, and every entry has Family TAX_FORM.
    Me.lstBox.DisplayMember = "Title"

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.Rents)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.Rents)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    ' IdItem takes the Form1099Box value itself, so a placed item identifies its box by that
    ' number; the order of entries here changes only the list order.
    lo_RpItm.IdItem = Form1099Box.Rents
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.Royalties)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.Royalties)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.Royalties
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.OtherIncome)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.OtherIncome)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.OtherIncome
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.FedIncomeTaxWithHeld)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.FedIncomeTaxWithHeld)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.FedIncomeTaxWithHeld
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.FishingBoatProceeds)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.FishingBoatProceeds)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.FishingBoatProceeds
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.MedicalAndHealthPayments)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.MedicalAndHealthPayments)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.MedicalAndHealthPayments
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.AttorneyFees)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.AttorneyFees)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.AttorneyFees
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.NonEmployeeComp)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.NonEmployeeComp)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.NonEmployeeComp
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.InsuranceProceeds)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.InsuranceProceeds)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.InsuranceProceeds
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "MISC" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.StateIncomeTaxWithheld)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.StateIncomeTaxWithheld)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.StateIncomeTaxWithheld
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "INT" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.InterestIncome)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.InterestIncome)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.InterestIncome
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "INT" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.EarlyWithdraw)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.EarlyWithdraw)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.EarlyWithdraw
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "DIV" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.Dividends)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.Dividends)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.Dividends
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "DIV" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.TaxableGrants)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.TaxableGrants)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.TaxableGrants
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "DIV" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.CapitalGainTotal)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.CapitalGainTotal)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.CapitalGainTotal
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "DIV" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.UnrecapSec1250Gian)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.UnrecapSec1250Gian)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.UnrecapSec1250Gian
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "DIV" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.Section1202Gains)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.Section1202Gains)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.Section1202Gains
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "DIV" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.CollectibleGains)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.CollectibleGains)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.CollectibleGains
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "DIV" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.Non80039NonTaxDistrib)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.Non80039NonTaxDistrib)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.Non80039NonTaxDistrib
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "DIV" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.foreignTaxPaid)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.foreignTaxPaid)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.foreignTaxPaid
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "R" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.Distribution)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.Distribution)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.Distribution
    Me.lstBox.Items.Add(lo_RpItm)


    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "ANY" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.Employee)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.Employee)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.Employee
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "ANY" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.EmployerTotal)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.EmployerTotal)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.EmployerTotal
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "ANY" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.PayerTotal)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.PayerTotal)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.PayerTotal
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "ANY" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.Money)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.Money)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.Money
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "ANY" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.AdjEmployeeInfo)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.AdjEmployeeInfo)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.AdjEmployeeInfo
    Me.lstBox.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "ANY" & ControlChars.Tab & Form1099BoxAsString(Form1099Box.AdjEmployerInfo)
    lo_RpItm.Abbreviation = Form1099BoxAbbreviation(Form1099Box.AdjEmployerInfo)
    lo_RpItm.Family() = RpItemFamily.TAX_FORM
    lo_RpItm.IdItem = Form1099Box.AdjEmployerInfo
    Me.lstBox.Items.Add(lo_RpItm)


    'Populate the management data list box.
    Me.lstMan.Items.Clear()
    Me.lstMan.DisplayMember = "Title"

    ' Management items are offered for every identifier except the two SUVW ones, which get an
    ' empty, disabled list and label.
    Select Case Me.mc_IDENTIFIER
      Case RpIdentifier.SmSUVWPay, RpIdentifier.SmSUVWRet
        Me.lblMan.Enabled = False
        Me.lstMan.Enabled = False

      Case Else
        Me.lblMan.Enabled = True
        Me.lstMan.Enabled = True

        ' Each fixed management entry takes its Title and Abbreviation from ManagementItemAsString
        ' and ManagementAbbreviation for the same RpManagementItem, and that enum value becomes
        ' IdItem with Family MGT.
        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.Co2)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.Co2)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.Co2
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.CoId)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.CoId)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.CoId
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.CoState)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.CoState)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.CoState
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.CoTaxCounty)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.CoTaxCounty)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.CoTaxCounty
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.CoTaxState)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.CoTaxState)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.CoTaxState
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.CoName)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.CoName)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.CoName
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmFullName)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmFullName)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmFullName
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmComp)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmComp)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmComp
        Me.lstMan.Items.Add(lo_RpItm)


        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmDepartment)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmDepartment)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmDepartment
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmEid)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmEid)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmEid
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmNickname)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmNickname)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmNickname
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.DateHire)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.DateHire)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.DateHire
        Me.lstMan.Items.Add(lo_RpItm)


        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmAddress1)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmAddress1)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmAddress1
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmAddress2)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmAddress2)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmAddress2
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmAddress3)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmAddress3)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmAddress3
        Me.lstMan.Items.Add(lo_RpItm)


        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmCity)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmCity)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmCity
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmState)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmState)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmState
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmZipCode)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmZipCode)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmZipCode
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmCountry)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmCountry)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmCountry
        Me.lstMan.Items.Add(lo_RpItm)


        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmFirstName)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmFirstName)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmFirstName
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmLastNameFirst)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmLastNameFirst)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmLastNameFirst
        Me.lstMan.Items.Add(lo_RpItm)

        lo_RpItm = New clsRpItem
        lo_RpItm.Title = ManagementItemAsString(RpManagementItem.EmLastName)
        lo_RpItm.Abbreviation = ManagementAbbreviation(RpManagementItem.EmLastName)
        lo_RpItm.Family() = RpItemFamily.MGT
        lo_RpItm.IdItem = RpManagementItem.EmLastName
        Me.lstMan.Items.Add(lo_RpItm)


        ' Add customized management items.
        If Reports.AppState.Program.Feature(ProgramFeature.UserCoFieldNames) = True Then
          ' Add the custom employee fields.
          Dim lo_CoCustom As clsCoCustom

          ' With the user-named company fields feature on, eight custom employee slots, 0 to 7,
          ' are added. Each takes Title and Abbreviation from clsCoCustom for its slot, and IdItem
          ' holds the slot number rather than an enum value; Family MGT_EMPLOYEE_CUSTOM marks the
          ' difference.
          lo_CoCustom = New clsCoCustom(RecordCategory.Employee, 0)
          lo_RpItm = New clsRpItem()
          lo_RpItm.Title = lo_CoCustom.Title
          lo_RpItm.Abbreviation = lo_CoCustom.Abbreviation
          lo_RpItm.Family = Support.cEnum.RpItemFamily.MGT_EMPLOYEE_CUSTOM
          lo_RpItm.IdItem = 0
          Me.lstMan.Items.Add(lo_RpItm)

          lo_CoCustom = New clsCoCustom(RecordCategory.Employee, 1)
          lo_RpItm = New clsRpItem()
          lo_RpItm.Title = lo_CoCustom.Title
          lo_RpItm.Abbreviation = lo_CoCustom.Abbreviation
          lo_RpItm.Family = Support.cEnum.RpItemFamily.MGT_EMPLOYEE_CUSTOM
          lo_RpItm.IdItem = 1
          Me.lstMan.Items.Add(lo_RpItm)

          lo_CoCustom = New clsCoCustom(RecordCategory.Employee, 2)
          lo_RpItm = New clsRpItem()
          lo_RpItm.Title = lo_CoCustom.Title
          lo_RpItm.Abbreviation = lo_CoCustom.Abbreviation
          lo_RpItm.Family = Support.cEnum.RpItemFamily.MGT_EMPLOYEE_CUSTOM
          lo_RpItm.IdItem = 2
          Me.lstMan.Items.Add(lo_RpItm)

          lo_CoCustom = New clsCoCustom(RecordCategory.Employee, 3)
          lo_RpItm = New clsRpItem()
          lo_RpItm.Title = lo_CoCustom.Title
          lo_RpItm.Abbreviation = lo_CoCustom.Abbreviation
          lo_RpItm.Family = Support.cEnum.RpItemFamily.MGT_EMPLOYEE_CUSTOM
          lo_RpItm.IdItem = 3
          Me.lstMan.Items.Add(lo_RpItm)

          lo_CoCustom = New clsCoCustom(RecordCategory.Employee, 4)
          lo_RpItm = New clsRpItem()
          lo_RpItm.Title = lo_CoCustom.Title
          lo_RpItm.Abbreviation = lo_CoCustom.Abbreviation
          lo_RpItm.Family = Support.cEnum.RpItemFamily.MGT_EMPLOYEE_CUSTOM
          lo_RpItm.IdItem = 4
          Me.lstMan.Items.Add(lo_RpItm)

          lo_CoCustom = New clsCoCustom(RecordCategory.Employee, 5)
          lo_RpItm = New clsRpItem()
          lo_RpItm.Title = lo_CoCustom.Title
          lo_RpItm.Abbreviation = lo_CoCustom.Abbreviation
          lo_RpItm.Family = Support.cEnum.RpItemFamily.MGT_EMPLOYEE_CUSTOM
          lo_RpItm.IdItem = 5
          Me.lstMan.Items.Add(lo_RpItm)

          lo_CoCustom = New clsCoCustom(RecordCategory.Employee, 6)
          lo_RpItm = New clsRpItem()
          lo_RpItm.Title = lo_CoCustom.Title
          lo_RpItm.Abbreviation = lo_CoCustom.Abbreviation
          lo_RpItm.Family = Support.cEnum.RpItemFamily.MGT_EMPLOYEE_CUSTOM
          lo_RpItm.IdItem = 6
          Me.lstMan.Items.Add(lo_RpItm)

          lo_CoCustom = New clsCoCustom(RecordCategory.Employee, 7)
          lo_RpItm = New clsRpItem()
          lo_RpItm.Title = lo_CoCustom.Title
          lo_RpItm.Abbreviation = lo_CoCustom.Abbreviation
          lo_RpItm.Family = Support.cEnum.RpItemFamily.MGT_EMPLOYEE_CUSTOM
          lo_RpItm.IdItem = 7
          Me.lstMan.Items.Add(lo_RpItm)

        End If

    End Select


    'Populate the 'other' list box.
    Me.lstOther.Items.Clear()
    ' The 'other' list depends on the identifier: Check Number for SmSum1099 and the two SUVW
    ' identifiers, the pay and period dates only for the SUVW ones, then the eight TOTAL items for
    ' every identifier.
    Me.lstOther.DisplayMember = "Title"
    If Me.mc_IDENTIFIER = RpIdentifier.SmSum1099 Or _
                Me.mc_IDENTIFIER = RpIdentifier.SmSUVWPay Or _
                Me.mc_IDENTIFIER = RpIdentifier.SmSUVWRet Then
      lo_RpItm = New clsRpItem
      lo_RpItm.Title = "Check Number"
      lo_RpItm.Abbreviation = "Chk Num"
      lo_RpItm.Family() = RpItemFamily.OTHER
      ' IdItem comes from RpOtherItem with Family OTHER; the totals below also use RpOtherItem ids
      ' but with Family TOTAL.
      lo_RpItm.IdItem = RpOtherItem.CheckNum
      Me.lstOther.Items.Add(lo_RpItm)
    End If

    ' Only the two SUVW identifiers get the pay date and the period begin and end dates.
    If Me.mc_IDENTIFIER = RpIdentifier.SmSUVWPay Or _
                   Me.mc_IDENTIFIER = RpIdentifier.SmSUVWRet Then
      lo_RpItm = New clsRpItem
      lo_RpItm.Title = "Pay Date"
      lo_RpItm.Abbreviation = "Pay Date"
      lo_RpItm.Family() = RpItemFamily.OTHER
      lo_RpItm.IdItem = RpOtherItem.PayDate
      Me.lstOther.Items.Add(lo_RpItm)

      lo_RpItm = New clsRpItem
      lo_RpItm.Title = "Period Beginning Date"
      lo_RpItm.Abbreviation = "Begin"
      lo_RpItm.Family() = RpItemFamily.OTHER
      lo_RpItm.IdItem = RpOtherItem.PayPeriodBeginDate
      Me.lstOther.Items.Add(lo_RpItm)

      lo_RpItm = New clsRpItem
      lo_RpItm.Title = "Period Ending Date"
      lo_RpItm.Abbreviation = "End"
      lo_RpItm.Family() = RpItemFamily.OTHER
      lo_RpItm.IdItem = RpOtherItem.PayPeriodEndDate
      Me.lstOther.Items.Add(lo_RpItm)
    End If


    ' The total items are added for every identifier, after any Check Number and date items.
    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "Total Compensation"
    lo_RpItm.Abbreviation = "Tot Cmp"
    lo_RpItm.Family() = RpItemFamily.TOTAL
    lo_RpItm.IdItem = RpOtherItem.TotCmp
    Me.lstOther.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "Net Pay"
    lo_RpItm.Abbreviation = "Net Pay"
    lo_RpItm.Family() = RpItemFamily.TOTAL
    ' Net Pay is stored under the Cash id.
    lo_RpItm.IdItem = RpOtherItem.Cash
    Me.lstOther.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "Total Hours"
    lo_RpItm.Abbreviation = "Tot Hrs"
    lo_RpItm.Family() = RpItemFamily.TOTAL
    lo_RpItm.IdItem = RpOtherItem.TotHours
    Me.lstOther.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "Total Pieces"
    lo_RpItm.Abbreviation = "Tot Pcs"
    lo_RpItm.Family() = RpItemFamily.TOTAL
    lo_RpItm.IdItem = RpOtherItem.TotPieces
    Me.lstOther.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "Total Sales"
    lo_RpItm.Abbreviation = "Tot Sls"
    lo_RpItm.Family() = RpItemFamily.TOTAL
    lo_RpItm.IdItem = RpOtherItem.TotSales
    Me.lstOther.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "Total Taxes"
    lo_RpItm.Abbreviation = "Tot Tax"
    lo_RpItm.Family() = RpItemFamily.TOTAL
    lo_RpItm.IdItem = RpOtherItem.TotTax
    Me.lstOther.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "Total Deductions"
    lo_RpItm.Abbreviation = "Tot Ded"
    lo_RpItm.Family() = RpItemFamily.TOTAL
    lo_RpItm.IdItem = RpOtherItem.TotDed
    Me.lstOther.Items.Add(lo_RpItm)

    lo_RpItm = New clsRpItem
    lo_RpItm.Title = "Total Taxes and Deductions"
    lo_RpItm.Abbreviation = "Tax/Ded"
    lo_RpItm.Family() = RpItemFamily.TOTAL
    lo_RpItm.IdItem = RpOtherItem.TaxDed
    Me.lstOther.Items.Add(lo_RpItm)

    ' Initialize the drag and drop routine.
    Me.m_dragCounter = 100
    ' Blanks every cell and then shows the layer's Active items. The counter was just set to 100,
    ' so items created by dragging from now on get Index 101 onward.
    Me.ResetDropBoxProperties()

  End Sub

  'button ok
  'The OK button's Click() event handler. This handler validates, saves, and applies the layout document
  'changes, then closes the Form object.
  Private Sub _
      btnOK_Click(ByVal ao_Sender As System.Object, _
                  ByVal ae_E As System.EventArgs) _
              Handles btnOK.Click

    Dim lo_RpItm As clsRpItem
    ' Set when at least one live item sits in a row or column beyond the chosen counts.
    Dim lb_RemoveItems As Boolean = False

    ' Test to see if the report has items outside the extents.
    For Each lo_RpItm In Me.m_RxSummaryOL.RpItemAL
      ' Rows and columns are zero-based: with 2 lines and 5 columns, valid cells are rows 0 to 1
      ' and columns 0 to 4, so an item at LinNumber 2 or ColNumber 5 is outside. Items already
      ' Deleted are ignored, so a cleared layout never triggers the prompt.
      If (lo_RpItm.LinNumber > Convert.ToInt32(Me.nudLines.Value) - 1 Or _
                                   lo_RpItm.ColNumber > Convert.ToInt32(Me.nudColumns.Value) - 1) _
                                   AndAlso lo_RpItm.Status <> Support.cEnum.Status.Deleted Then
        lb_RemoveItems = True
        ' One hit is enough to ask the question, so the scan stops here.
        Exit For
      End If
    Next lo_RpItm

    If lb_RemoveItems = True Then
      Dim ls_Msg As String = "Some report items are located outside" _
                & " the row or column limits.  These items must either be" _
                & " deleted or moved to locations inside the limits." _
                & "  Do you want to delete these items?"

      ' Yes is the default button, so pressing Enter in the prompt deletes the out-of-range items.
      If MessageBox.Show(ls_Msg, "Invalid Item Location", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Warning, _
                               MessageBoxDefaultButton.Button1) _
            = Windows.Forms.DialogResult.No Then
        ' Answering No leaves the form open with nothing written, so the user can move the items
        ' or raise the counts and press OK again.
        Exit Sub
      Else
        ' This pass does not check Status; marking an already Deleted item again changes nothing.
        For Each lo_RpItm In Me.m_RxSummaryOL.RpItemAL
          If lo_RpItm.LinNumber > Convert.ToInt32(Me.nudLines.Value) - 1 _
                    Or lo_RpItm.ColNumber > Convert.ToInt32(Me.nudColumns.Value) - 1 Then
            ' The item stays in RpItemAL with Deleted status and is passed to Save with the rest
            ' below.
            lo_RpItm.Status = Status.Deleted
          End If
        Next lo_RpItm
      End If
    End If

    'Save data in the form to the DB.
    Reports.ReportPrinterBase.WriteDefaultSetting(mc_IDENTIFIER, "Title", Me.txtTitle.Text)
    ' Settings are written under the same keys Load reads. The counts and the include index are
    ' stored as text, so 3 lines is written as '3' and read back with CInt.
    Reports.ReportPrinterBase.WriteDefaultSetting(mc_IDENTIFIER, "Button", Me.txtButton.Text)
    Reports.ReportPrinterBase.WriteDefaultSetting(mc_IDENTIFIER, mc_kl_LinesPerRow, CStr(Me.nudLines.Value))
    Reports.ReportPrinterBase.WriteDefaultSetting(mc_IDENTIFIER, mc_kl_ColumnsPerPage, CStr(Me.nudColumns.Value))
    Reports.ReportPrinterBase.WriteDefaultSetting(mc_IDENTIFIER, "Include Data", CStr(Me.cboInclude.SelectedIndex))

    ' Every item in the layer, whatever its Status, is handed to its own Save on the session
    ' company's command connection, so deleted items go to Save along with active ones.
    For Each lo_RpItm In Me.m_RxSummaryOL.RpItemAL
      lo_RpItm.Save(Reports.AppState.Session.Co.Cmd.Connection)
    Next lo_RpItm

    ' DialogResult is set only after every setting and item has been written.
    Me.DialogResult = Windows.Forms.DialogResult.OK

    ' Close raises Closing, which pops the form stack.
    Me.Close()

  End Sub

  'button clear
  'The Clear button's Click() event handler. Marks all report items as deleted, then resets the
  'drop box contents.
  Private Sub btnClear_Click(ByVal ao_Sender As System.Object, _
                          ByVal as_E As System.EventArgs) _
                     Handles btnClear.Click

    Dim lo_RpItm As clsRpItem

    ' Set the delete flag on all items.
    For Each lo_RpItm In Me.m_RxSummaryOL.RpItemAL
      ' Every item is marked Deleted, not removed, so OK later passes them to Save as deleted
      ' ones. Nothing is stored until OK, so Cancel leaves the saved layout as it was. The reset
      ' then blanks every cell, since no Active item is left.
      lo_RpItm.Status = Status.Deleted
    Next

    ' Refresh the label attributes.
    Me.ResetDropBoxProperties()
  End Sub

  'button cancel
  'The Cancel button's Click() event handler. Sets the return value of the Form object to Cancel, then
  'closes the Form object.
  Private Sub btnCancel_Click(ByVal ao_Sender As System.Object, _
                               ByVal as_E As System.EventArgs) _
                          Handles btnCancel.Click

    ' Nothing is written on this path; the edits exist only in this form's m_RxSummaryOL.
    Me.DialogResult = DialogResult.Cancel
    Me.Close()

  End Sub

  ' List box drag and drop event handlers.
  ' Design elements.
  Private Sub _
      lstItm_MouseDown(ByVal ao_Sender As Object, _
                        ByVal ae_E As MouseEventArgs) _
                  Handles lstCmp.MouseDown, _
                              lstTax.MouseDown, _
                              lstBox.MouseDown, _
                              lstMan.MouseDown, _
                              lstOther.MouseDown

    ' Starts a drag from any of the five source lists. The list entry itself is never dragged: a
    ' new clsRpItem copies its Title, Abbreviation, Family and IdItem, gets this report's
    ' identifier and the next m_dragCounter Index, and starts as Deleted. Only drp_DragDrop makes
    ' it Active and adds it to the layer.
    Dim l_ListBox As ListBox
    Dim l_RpItm As clsRpItem
    Dim l_O As clsRpItem
    Dim l_ItemIdx As Integer
    Dim l_DraggedItem As DataObject

    ' Get the selected item.
    l_ListBox = CType(ao_Sender, ListBox)
    ' IndexFromPoint returns -1 when the press is below the last entry or the list is empty, and
    ' then no drag starts.
    l_ItemIdx = l_ListBox.IndexFromPoint _
                   (New Point(ae_E.X, ae_E.Y))
    If l_ItemIdx >= 0 Then

      ' Selects the pressed entry so the list shows what is being dragged.
      l_ListBox.SetSelected(l_ItemIdx, True)

      ' Create the report item.
      Me.m_dragCounter += 1
      ' The cast relies on every list entry being a clsRpItem, which holds for all the lists Load
      ' fills.
      l_O = CType(l_ListBox.Items(l_ItemIdx), clsRpItem)
      l_RpItm = New clsRpItem()
      l_RpItm.Title = l_O.Title
      l_RpItm.Abbreviation = l_O.Abbreviation
      l_RpItm.Family = l_O.Family
      l_RpItm.IdItem = l_O.IdItem
      l_RpItm.RpIdentifier = Me.mc_IDENTIFIER
      ' A fresh Index per drag gives each placed item its own identity, so later drops and drags
      ' on its cell can find this exact entry in RpItemAL.
      l_RpItm.Index = Me.m_dragCounter
      ' Deleted until dropped; if the drag is abandoned the item never enters RpItemAL, so nothing
      ' is left behind.
      l_RpItm.Status = Status.Deleted

      ' Start the drag operation.
      l_DraggedItem = New DataObject _
                            (Me.m_Format.Name, l_RpItm)

      ' DoDragDrop does not return until the drag ends; only Copy is offered, matching the effect
      ' drp_DragEnter sets.
      l_ListBox.DoDragDrop _
            (l_DraggedItem, DragDropEffects.Copy)
    End If
  End Sub

  ' Element as drop taregets.
  Private Sub _
      drp_DragDrop(ByVal ao_Sender As Object, _
                    ByVal ae_E As DragEventArgs) _
              Handles CellRow0Col0.DragDrop, _
                          CellRow0Col1.DragDrop, _
                          CellRow0Col2.DragDrop, _
                          CellRow0Col3.DragDrop, _
                          CellRow0Col4.DragDrop, _
                          CellRow0Col5.DragDrop, _
                          CellRow0Col6.DragDrop, _
                          CellRow0Col7.DragDrop, _
                          CellRow0Col8.DragDrop, _
                          CellRow0Col9.DragDrop, _
                          CellRow0Col10.DragDrop, _
                          CellRow0Col11.DragDrop, _
                          CellRow1Col0.DragDrop, _
                          CellRow1Col1.DragDrop, _
                          CellRow1Col2.DragDrop, _
                          CellRow1Col3.DragDrop, _
                          CellRow1Col4.DragDrop, _
                          CellRow1Col5.DragDrop, _
                          CellRow1Col6.DragDrop, _
                          CellRow1Col7.DragDrop, _
                          CellRow1Col8.DragDrop, _
                          CellRow1Col9.DragDrop, _
                          CellRow1Col10.DragDrop, _
                          CellRow1Col11.DragDrop, _
                          CellRow2Col0.DragDrop, _
                          CellRow2Col1.DragDrop, _
                          CellRow2Col2.DragDrop, _
                          CellRow2Col3.DragDrop, _
                          CellRow2Col4.DragDrop, _
                          CellRow2Col5.DragDrop, _
                          CellRow2Col6.DragDrop, _
                          CellRow2Col7.DragDrop, _
                          CellRow2Col8.DragDrop, _
                          CellRow2Col9.DragDrop, _
                          CellRow2Col10.DragDrop, _
                          CellRow2Col11.DragDrop

    ' Places a dragged item in the cell it was dropped on. Whatever the cell showed is marked
    ' Deleted. The dropped item takes the cell's row and column, becomes Active and is appended to
    ' the layer, and all cells are redrawn. Dropping on an occupied cell therefore replaces its
    ' item, and the replaced one stays in RpItemAL as Deleted.
    Dim l_DropBox As DropBox
    Dim l_RpItem As New clsRpItem
    Dim lo_RpItem As clsRpItem

    l_DropBox = CType(ao_Sender, DropBox)
    ' Data without this form's format name is ignored, so text or files dragged in from elsewhere
    ' change nothing.
    If Not ae_E.Data.GetDataPresent(Me.m_Format.Name) Then Exit Sub

    For Each lo_RpItem In Me.m_RxSummaryOL.RpItemAL
      ' The search stops at the first entry whose Index matches the item the cell currently shows.
      If lo_RpItem.Index = l_DropBox.RpItem.Index Then
        lo_RpItem.Status = Status.Deleted
        Exit For
      End If
    Next lo_RpItem

    l_RpItem = CType(ae_E.Data.GetData(Me.m_Format.Name), clsRpItem)
    ' Row and column come from the target cell, not from the source, which is how a drag from one
    ' cell moves an item to another.
    l_RpItem.LinNumber = l_DropBox.LinNumber
    l_RpItem.ColNumber = l_DropBox.ColNumber
    ' Becoming Active is what makes ResetDropBoxProperties show the item and what makes the OK
    ' extent check consider it.
    l_RpItem.Status = Status.Active
    l_RpItem.RpIdentifier = Me.mc_IDENTIFIER
    Me.m_RxSummaryOL.RpItemAL.Add(l_RpItem)
    ' Redraws every cell from the layer so the new item appears and the replaced one disappears.
    Me.ResetDropBoxProperties()
  End Sub

  ''' <summary>
  ''' Offers Copy for anything dragged over a cell; the format check happens only in drp_DragDrop.
  ''' Cells outside the chosen counts have AllowDrop False from ConfigGrids, so they raise neither
  ''' this event nor DragDrop.
  ''' </summary>
  Private Sub _
      drp_DragEnter(ByVal ao_Sender As Object, _
                    ByVal ae_E As DragEventArgs) _
              Handles CellRow0Col0.DragEnter, _
                          CellRow0Col1.DragEnter, _
                          CellRow0Col2.DragEnter, _
                          CellRow0Col3.DragEnter, _
                          CellRow0Col4.DragEnter, _
                          CellRow0Col5.DragEnter, _
                          CellRow0Col6.DragEnter, _
                          CellRow0Col7.DragEnter, _
                          CellRow0Col8.DragEnter, _
                          CellRow0Col9.DragEnter, _
                          CellRow0Col10.DragEnter, _
                          CellRow0Col11.DragEnter, _
                          CellRow1Col0.DragEnter, _
                          CellRow1Col1.DragEnter, _
                          CellRow1Col2.DragEnter, _
                          CellRow1Col3.DragEnter, _
                          CellRow1Col4.DragEnter, _
                          CellRow1Col5.DragEnter, _
                          CellRow1Col6.DragEnter, _
                          CellRow1Col7.DragEnter, _
                          CellRow1Col8.DragEnter, _
                          CellRow1Col9.DragEnter, _
                          CellRow1Col10.DragEnter, _
                          CellRow1Col11.DragEnter, _
                          CellRow2Col0.DragEnter, _
                          CellRow2Col1.DragEnter, _
                          CellRow2Col2.DragEnter, _
                          CellRow2Col3.DragEnter, _
                          CellRow2Col4.DragEnter, _
                          CellRow2Col5.DragEnter, _
                          CellRow2Col6.DragEnter, _
                          CellRow2Col7.DragEnter, _
                          CellRow2Col8.DragEnter, _
                          CellRow2Col9.DragEnter, _
                          CellRow2Col10.DragEnter, _
                          CellRow2Col11.DragEnter
    ' Copy is the only effect both drag sources allow; an effect outside the allowed set would
    ' refuse the drop.
    ae_E.Effect = DragDropEffects.Copy

  End Sub

  'drag and drop report items
  'The drag and drop routine that implements the capability to drag and place report
  'when initiated by a mouse down event.
  Private Sub drp_MouseDown(ByVal ao_Sender As Object, _
                              ByVal ae_E As MouseEventArgs) _
                         Handles CellRow0Col0.MouseDown, _
                                    CellRow0Col1.MouseDown, _
                                    CellRow0Col2.MouseDown, _
                                    CellRow0Col3.MouseDown, _
                                    CellRow0Col4.MouseDown, _
                                    CellRow0Col5.MouseDown, _
                                    CellRow0Col6.MouseDown, _
                                    CellRow0Col7.MouseDown, _
                                    CellRow0Col8.MouseDown, _
                                    CellRow0Col9.MouseDown, _
                                    CellRow0Col10.MouseDown, _
                                    CellRow0Col11.MouseDown, _
                                    CellRow1Col0.MouseDown, _
                                    CellRow1Col1.MouseDown, _
                                    CellRow1Col2.MouseDown, _
                                    CellRow1Col3.MouseDown, _
                                    CellRow1Col4.MouseDown, _
                                    CellRow1Col5.MouseDown, _
                                    CellRow1Col6.MouseDown, _
                                    CellRow1Col7.MouseDown, _
                                    CellRow1Col8.MouseDown, _
                                    CellRow1Col9.MouseDown, _
                                    CellRow1Col10.MouseDown, _
                                    CellRow1Col11.MouseDown, _
                                    CellRow2Col0.MouseDown, _
                                    CellRow2Col1.MouseDown, _
                                    CellRow2Col2.MouseDown, _
                                    CellRow2Col3.MouseDown, _
                                    CellRow2Col4.MouseDown, _
                                    CellRow2Col5.MouseDown, _
                                    CellRow2Col6.MouseDown, _
                                    CellRow2Col7.MouseDown, _
                                    CellRow2Col8.MouseDown, _
                                    CellRow2Col9.MouseDown, _
                                    CellRow2Col10.MouseDown, _
                                    CellRow2Col11.MouseDown


    ' Starts moving an item out of a cell. The cell's item is copied into a new clsRpItem with a
    ' new Index and Deleted status, the original is marked Deleted, and the cell is given an empty
    ' item before the drag begins. Dropping on a cell places the copy there; if the drag ends
    ' anywhere else, the original stays Deleted and the item is gone from the layout.
    Dim l_DropBox As DropBox
    Dim l_RpItem As clsRpItem
    Dim l_NewRpItem As clsRpItem
    Dim l_DraggedItem As DataObject

    ' Get the selected item.
    l_DropBox = CType(ao_Sender, DropBox)
    ' An empty cell holds a new clsRpItem from ResetDropBoxProperties rather than a layer entry,
    ' so pressing it starts nothing. This event does not depend on AllowDrop, so items left in
    ' greyed cells after the counts shrink can still be dragged back into range.
    If Not Me.m_RxSummaryOL.RpItemAL.Contains(l_DropBox.RpItem) Then Exit Sub

    ' Create the report item.
    Me.m_dragCounter += 1
    l_NewRpItem = New clsRpItem()
    l_NewRpItem.Family = l_DropBox.RpItem.Family
    l_NewRpItem.IdItem = l_DropBox.RpItem.IdItem
    l_NewRpItem.Title = l_DropBox.RpItem.Title
    l_NewRpItem.Abbreviation = l_DropBox.RpItem.Abbreviation
    l_NewRpItem.RpIdentifier = Me.mc_IDENTIFIER
    ' Takes a fresh Index like list drags, so the copy becomes a new entry when dropped and is
    ' kept apart from the original it came from.
    l_NewRpItem.Index = Me.m_dragCounter
    l_NewRpItem.Status = Support.cEnum.Status.Deleted

    ' The original is marked Deleted before the drag starts, because the drop handler deletes only
    ' what the target cell shows, not the source.
    For Each l_RpItem In Me.m_RxSummaryOL.RpItemAL
      If l_RpItem.Index = l_DropBox.RpItem.Index Then
        l_RpItem.Status = Support.cEnum.Status.Deleted
        Exit For
      End If
    Next l_RpItem

    ' The cell shows nothing while the drag runs; a drop back onto the same cell adds the copy at
    ' the same row and column.
    l_DropBox.RpItem = New clsRpItem()

    ' Start the drag operation.
    l_DraggedItem = New DataObject _
                          (Me.m_Format.Name, l_NewRpItem)

    ' Blocks until the drag ends; a drop on a cell has already updated the layer and redrawn the
    ' cells by the time it returns.
    l_DropBox.DoDragDrop(l_DraggedItem, DragDropEffects.Copy)

  End Sub

#End Region

#Region " Private code "
  ''' <summary>
  ''' Greys out and closes to drops every cell beyond the current row and column counts, and opens
  ''' the rest. Items in closed cells are left in place and still shown; only the OK check deals
  ''' with them.
  ''' </summary>
  Private Sub ConfigGrids()
    ' Sized (2, 11), that is 3 rows by 12 columns, matching the cells CellRow0Col0 to
    ' CellRow2Col11 set below.
    Dim l_Mask(2, 11) As Boolean
    Dim l_Lin As Integer
    Dim l_Col As Integer
    Dim l_Color(2, 11) As Color
    Dim l_MaxLin As Integer
    Dim l_MaxCol As Integer

    ' Does nothing until Load has filled the controls, as described for m_Loading.
    If Not Me.m_Loading Then Exit Sub
    ' Get the extents of the area in which data can be entered.
    l_MaxLin = Convert.ToInt32(Me.nudLines.Value) - 1
    ' Counts become zero-based limits: 2 lines and 5 columns give l_MaxLin 1 and l_MaxCol 4, so 2
    ' x 5 = 10 cells open and the other 26 are grey.
    l_MaxCol = Convert.ToInt32(Me.nudColumns.Value) - 1

    ' Determine the visibility and background color for each
    ' drop box.
    For l_Lin = 0 To 2
      For l_Col = 0 To 11
        ' A cell opens only when its row and its column are both within the limits. A count beyond
        ' 3 rows or 12 columns opens every cell in that direction.
        If l_Lin <= l_MaxLin And l_Col <= l_MaxCol Then
          l_Mask(l_Lin, l_Col) = True
          ' Open cells use the window background colour and closed ones the control colour, so the
          ' usable area stands out.
          l_Color(l_Lin, l_Col) = Color.FromKnownColor(System.Drawing.KnownColor.Window)
        Else
          l_Mask(l_Lin, l_Col) = False
          l_Color(l_Lin, l_Col) = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        End If
      Next
    Next

    ' Set the mask for each drop box.
    Me.CellRow0Col0.BackColor = l_Color(0, 0)
    ' Each cell is set by hand from the arrays; a further cell control would need its own pair of
    ' lines here as well as entries in the drag and drop handler lists.
    Me.CellRow0Col0.AllowDrop = l_Mask(0, 0)

    Me.CellRow0Col1.BackColor = l_Color(0, 1)
    Me.CellRow0Col1.AllowDrop = l_Mask(0, 1)

    Me.CellRow0Col2.BackColor = l_Color(0, 2)
    Me.CellRow0Col2.AllowDrop = l_Mask(0, 2)

    Me.CellRow0Col3.BackColor = l_Color(0, 3)
    Me.CellRow0Col3.AllowDrop = l_Mask(0, 3)

    Me.CellRow0Col4.BackColor = l_Color(0, 4)
    Me.CellRow0Col4.AllowDrop = l_Mask(0, 4)

    Me.CellRow0Col5.BackColor = l_Color(0, 5)
    Me.CellRow0Col5.AllowDrop = l_Mask(0, 5)

    Me.CellRow0Col6.BackColor = l_Color(0, 6)
    Me.CellRow0Col6.AllowDrop = l_Mask(0, 6)

    Me.CellRow0Col7.BackColor = l_Color(0, 7)
    Me.CellRow0Col7.AllowDrop = l_Mask(0, 7)

    Me.CellRow0Col8.BackColor = l_Color(0, 8)
    Me.CellRow0Col8.AllowDrop = l_Mask(0, 8)

    Me.CellRow0Col9.BackColor = l_Color(0, 9)
    Me.CellRow0Col9.AllowDrop = l_Mask(0, 9)

    Me.CellRow0Col10.BackColor = l_Color(0, 10)
    Me.CellRow0Col10.AllowDrop = l_Mask(0, 10)

    Me.CellRow0Col11.BackColor = l_Color(0, 11)
    Me.CellRow0Col11.AllowDrop = l_Mask(0, 11)

    ' Set the mask for each drop box.
    Me.CellRow1Col0.BackColor = l_Color(1, 0)
    Me.CellRow1Col0.AllowDrop = l_Mask(1, 0)

    Me.CellRow1Col1.BackColor = l_Color(1, 1)
    Me.CellRow1Col1.AllowDrop = l_Mask(1, 1)

    Me.CellRow1Col2.BackColor = l_Color(1, 2)
    Me.CellRow1Col2.AllowDrop = l_Mask(1, 2)

    Me.CellRow1Col3.BackColor = l_Color(1, 3)
    Me.CellRow1Col3.AllowDrop = l_Mask(1, 3)

    Me.CellRow1Col4.BackColor = l_Color(1, 4)
    Me.CellRow1Col4.AllowDrop = l_Mask(1, 4)

    Me.CellRow1Col5.BackColor = l_Color(1, 5)
    Me.CellRow1Col5.AllowDrop = l_Mask(1, 5)

    Me.CellRow1Col6.BackColor = l_Color(1, 6)
    Me.CellRow1Col6.AllowDrop = l_Mask(1, 6)

    Me.CellRow1Col7.BackColor = l_Color(1, 7)
    Me.CellRow1Col7.AllowDrop = l_Mask(1, 7)

    Me.CellRow1Col8.BackColor = l_Color(1, 8)
    Me.CellRow1Col8.AllowDrop = l_Mask(1, 8)

    Me.CellRow1Col9.BackColor = l_Color(1, 9)
    Me.CellRow1Col9.AllowDrop = l_Mask(1, 9)

    Me.CellRow1Col10.BackColor = l_Color(1, 10)
    Me.CellRow1Col10.AllowDrop = l_Mask(1, 10)

    Me.CellRow1Col11.BackColor = l_Color(1, 11)
    Me.CellRow1Col11.AllowDrop = l_Mask(1, 11)

    ' Set the mask for each drop box.
    Me.CellRow2Col0.BackColor = l_Color(2, 0)
    Me.CellRow2Col0.AllowDrop = l_Mask(2, 0)

    Me.CellRow2Col1.BackColor = l_Color(2, 1)
    Me.CellRow2Col1.AllowDrop = l_Mask(2, 1)

    Me.CellRow2Col2.BackColor = l_Color(2, 2)
    Me.CellRow2Col2.AllowDrop = l_Mask(2, 2)

    Me.CellRow2Col3.BackColor = l_Color(2, 3)
    Me.CellRow2Col3.AllowDrop = l_Mask(2, 3)

    Me.CellRow2Col4.BackColor = l_Color(2, 4)
    Me.CellRow2Col4.AllowDrop = l_Mask(2, 4)

    Me.CellRow2Col5.BackColor = l_Color(2, 5)
    Me.CellRow2Col5.AllowDrop = l_Mask(2, 5)

    Me.CellRow2Col6.BackColor = l_Color(2, 6)
    Me.CellRow2Col6.AllowDrop = l_Mask(2, 6)

    Me.CellRow2Col7.BackColor = l_Color(2, 7)
    Me.CellRow2Col7.AllowDrop = l_Mask(2, 7)

    Me.CellRow2Col8.BackColor = l_Color(2, 8)
    Me.CellRow2Col8.AllowDrop = l_Mask(2, 8)

    Me.CellRow2Col9.BackColor = l_Color(2, 9)
    Me.CellRow2Col9.AllowDrop = l_Mask(2, 9)

    Me.CellRow2Col10.BackColor = l_Color(2, 10)
    Me.CellRow2Col10.AllowDrop = l_Mask(2, 10)

    Me.CellRow2Col11.BackColor = l_Color(2, 11)
    Me.CellRow2Col11.AllowDrop = l_Mask(2, 11)

  End Sub

  ''' <summary>
  ''' Both counters share this handler, so any change to rows or columns re-applies the grid mask at
  ''' once. During Load it does nothing because m_Loading is still False.
  ''' </summary>
  Private Sub _
      nudLines_ValueChanged(ByVal ao_Sender As Object, _
                            ByVal ae_E As System.EventArgs) _
                      Handles nudLines.ValueChanged, _
                              nudColumns.ValueChanged

    ' Greys out cells but leaves their items as they are; the OK handler is what checks them
    ' against the new counts.
    Me.ConfigGrids()

  End Sub

  ''' <summary>
  ''' Rebuilds what every cell shows from RpItemAL. Each DropBox first gets a new empty clsRpItem,
  ''' then each Active item is given to the cell whose LinNumber and ColNumber match. If two Active
  ''' items share a cell, the one later in RpItemAL wins, since it is assigned last. Only DropBoxes
  ''' placed directly on the form are reached, because the loops walk Me.Controls.
  ''' </summary>
  Private Sub ResetDropBoxProperties()

    Dim ao_Ctl As Control
    Dim lo_RpItm As clsRpItem

    ' Clear all controls.
    For Each ao_Ctl In Me.Controls
      If TypeOf (ao_Ctl) Is DropBox Then
        CType(ao_Ctl, DropBox).RpItem = New clsRpItem
      End If
    Next ao_Ctl

    ' Set the report items in the controls.
    For Each lo_RpItm In Me.m_RxSummaryOL.RpItemAL
      ' Deleted items are skipped, which is how marking an item Deleted takes it off the grid.
      If lo_RpItm.Status = Status.Active Then
        For Each ao_Ctl In Me.Controls
          If TypeOf (ao_Ctl) Is DropBox Then
            ' An Active item whose row or column matches no cell is shown nowhere but stays in the
            ' layer.
            If CType(ao_Ctl, DropBox).LinNumber = lo_RpItm.LinNumber _
                    And CType(ao_Ctl, DropBox).ColNumber = lo_RpItm.ColNumber Then
              ' The cell holds the layer's own object, not a copy, which is why drp_MouseDown can
              ' find it in RpItemAL with Contains and why DragDrop can match it by Index.
              CType(ao_Ctl, DropBox).RpItem = lo_RpItm
            End If
          End If
        Next ao_Ctl
      End If
    Next lo_RpItm

  End Sub

  ''' <summary>
  ''' When the user's TabOnEnter setting is on, Enter (character 13) in these controls moves focus
  ''' like Tab instead.
  ''' </summary>
  Private Sub _
      ItemInList_PressTab(ByVal ao_Sender As Object, _
                          ByVal ae_E As KeyPressEventArgs) _
                  Handles txtTitle.KeyPress, _
                          txtButton.KeyPress, _
                          nudLines.KeyPress, _
                          nudColumns.KeyPress, _
                          cboInclude.KeyPress, _
                          lstCmp.KeyPress, _
                          lstTax.KeyPress, _
                          lstBox.KeyPress, _
                          lstOther.KeyPress

    ' Test for the enter key.
    If Convert.ToInt32(ae_E.KeyChar) = 13 _
              And Reports.AppState.User.Setting_TabOnEnter Then
      ' Send a Tab key to move to the next control.
      SendTab()
      ' Marking the key handled keeps the Enter character from reaching the control after focus
      ' has moved.
      ae_E.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' When the user's AutoCapitals setting is on, the title or button text is replaced by
  ''' ProperNoun's result as focus leaves the box, before OK writes it. Validation is never
  ''' cancelled here.
  ''' </summary>
  Private Sub _
      textbox_Validating(ByVal ao_Sender As Object, _
                         ByVal ae_E As System.ComponentModel.CancelEventArgs) _
                 Handles txtTitle.Validating, _
                         txtButton.Validating

    If Reports.AppState.User.Setting_AutoCapitals Then
      CType(ao_Sender, TextBox).Text = ProperNoun(CType(ao_Sender, TextBox).Text)
    End If

  End Sub

  'help button
  'The Help button's Click() event handler.
  Private Sub btnHelp_Click(ByVal ao_Sender As Object, ByVal ae_E As System.EventArgs) _
              Handles btnHelp.Click

    ' Shares HelpTopic with the F1 path, so both open the same page.
    HelpTopic()

  End Sub

  'The handler for other help requests.
  Private Sub frmRxSM_Summary_Setup_1099_HelpRequested(ByVal ao_Sender As Object, _
                                             ByVal ae_E As System.Windows.Forms.HelpEventArgs) _
                                    Handles MyBase.HelpRequested

    ' Marking the request handled stops it from passing on to a parent, so F1 shows only this
    ' form's topic.
    ae_E.Handled = True
    HelpTopic()

  End Sub

  'The pop-up help
  Private Sub HelpTopic()

    ' Both the Help button and F1 open the topic key RpSM1099_Setup against the main form.
    ShowHelpTopic(Reports.AppState.MainForm, "RpSM1099_Setup")

  End Sub
#End Region

End Class
End Namespace
