' Report layout dialog for one rpid: it edits the title and button text, the columns per page, the
' breakout options and which item heads each column. The constructor builds a
' Reports.PayrollReport and borrows its breakout list. Load reads the saved settings, fills four
' source lists from company tables and fixed entries, and then paints the drop boxes from the
' report's items. Dragging from a source list or from a drop box carries a new clsRpItem in a
' private data format. A drop marks the box's old item Deleted and adds the carried one as Active
' to oReport._rpItems. Nothing is written until OK, which checks the layout, writes the settings
' and saves every report item and breakout.
Imports System.Data.OleDb
Namespace RenbeTix
Public Class frmRxDP_Department_Setup_1099_Supp

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Set once by the constructor. It is stamped onto every item this form creates or drops, and
    ''' it keys every setting read at Load and written at OK.
    ''' </summary>
    Private rpid As Support.cEnum.RpIdentifier
    ''' <summary>
    ''' Report whose _rpItems list is edited in place by the drag-and-drop, Clear and OK handlers.
    ''' Removals are recorded by setting Status to Deleted, and the item stays in the list.
    ''' </summary>
    Private oReport As Reports.PayrollReport

    ''' <summary>
    ''' InitializeComponent runs first so the controls exist. The report is built from the same
    ''' identifier, and alBreakout starts out as the report's own _rpBreakouts list until
    ''' ModifyBreakout replaces it with the editor's result.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As Support.cEnum.RpIdentifier)
        MyBase.New()
        Me.InitializeComponent()
        Me.rpid = ae_Identifier
        Me.oReport = New Reports.PayrollReport(ae_Identifier)
        Me.alBreakout = Me.oReport._rpBreakouts
    End Sub

    ''' <summary>
    ''' The link and a double-click on lstBreakout both open the same breakout editor.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Me.ModifyBreakout()
    End Sub

    Private Sub lstBreakout_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBreakout.DoubleClick
        Me.ModifyBreakout()
    End Sub

    ''' <summary>
    ''' Every close pops one entry from the session's form stack, whether or not OK was pressed. The
    ''' stack stays balanced only if one entry was pushed for this form when it was opened.
    ''' </summary>
    Private Sub frmRxDP_Department_Setup_1099_Supp_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Reports.AppState.Session.FormStack.Pop()
    End Sub

#End Region

    ''' <summary>
    ''' Stays False while Load sets nudColumns, so the ValueChanged event raised by that assignment
    ''' reaches UpdateDropBoxes and returns at once. Load then sets it True and paints the boxes
    ''' itself.
    ''' </summary>
    Private blnAllowUpdate As Boolean = False
    ''' <summary>
    ''' Source of the Index for each dragged item. Load sets it to 100 and each drag start adds 1
    ''' before use, so the first dragged item gets 101 and each later one a larger value.
    ''' </summary>
    Private lngNewItemIndex As Integer
    ''' <summary>
    ''' Named data format used as the key of every DataObject this form builds. The drop handler
    ''' ignores data without it, so drags that did not start on this form add nothing.
    ''' </summary>
    Private oDataFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    ''' <summary>
    ''' Order matters here. The settings and the breakout list load before blnAllowUpdate is set,
    ''' the boxes are painted once after that, and the box contents are filled last from the
    ''' report's saved items.
    ''' </summary>
    Private Sub frmRxDP_Department_Setup_1099_Supp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim oCmd As New OleDbCommand
        Dim oReader As OleDbDataReader
        ' One command on the company connection serves all three queries. Each reader is closed in
        ' its Finally block before the next ExecuteReader reuses the command.
        oCmd.Connection = Reports.AppState.Company.Connection

        ' Report Title
        Me.txtTitle.Text = Reports.ReportPrinterBase.ResolveTitle(Me.rpid, 0, "")
        Me.txtButton.Text = Reports.ReportPrinterBase.ResolveLabel(Me.rpid)

        ' Missing settings fall back to the given defaults: 2 columns, and "0" for each flag,
        ' which CBool turns into False. Flags written at OK come back as "True" or "False", which
        ' CBool also accepts.
        Me.nudColumns.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(Me.rpid, "Columns Per Page", "2"))
        Me.chkPage.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Me.rpid, "New Page", "0"))
        Me.chkSubtotal.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Me.rpid, "Include Subtotal", "0"))
        Me.chkGrandTotal.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(Me.rpid, "Include Grand Total", "0"))

        ' Must follow the checkbox loads, because it sets their captions and decides whether they
        ' are visible.
        Me.LoadBreakoutListBox()

        Me.blnAllowUpdate = True
        Me.UpdateDropBoxes()

        ' Compensations
        oCmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoCmp WHERE Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
        ' Lists active compensations in ListPosition order. Each row gives a Cmp_Base entry, and
        ' Calculation 1, 2 or 5 adds a second Cmp_Value entry with the same IdItem.
        oReader = oCmd.ExecuteReader

        Me.lstCmp.Items.Clear()
        Me.lstCmp.DisplayMember = "Title"
        Dim oItem As clsRpItem
        Try
            ' CStr on a null Title or Abbreviation throws, and so does CShort on an Id outside the
            ' Int16 range. The Finally block still closes the reader when that happens.
            While oReader.Read()
                oItem = New clsRpItem
                oItem.Title = CStr(oReader("Title"))
                oItem.Abbreviation = CStr(oReader("Abbreviation"))
                oItem.Family = Support.cEnum.RpItemFamily.Cmp_Base
                oItem.IdItem = CInt(CShort(oReader("Id")))
                Me.lstCmp.Items.Add(oItem)
                ' Example: a row titled Overtime, abbreviation OTime, Calculation 1 adds Overtime
                ' (OTime), then Overtime (Hours) (Hrs: OTi). Any other Calculation value adds only
                ' the base entry.
                Select Case CInt(oReader("Calculation"))
                    Case 1
                        oItem = New clsRpItem
                        oItem.Title = CStr(oReader("Title")) & " (Hours)"
                        ' At most the first three characters of the abbreviation are used. The result
                        ' is the prefix followed by those characters.
                        oItem.Abbreviation = "Hrs: " & Microsoft.VisualBasic.Left(CStr(oReader("Abbreviation")), 3)
                        oItem.Family = Support.cEnum.RpItemFamily.Cmp_Value
                        oItem.IdItem = CInt(CShort(oReader("Id")))
                        Me.lstCmp.Items.Add(oItem)
                    Case 2
                        oItem = New clsRpItem
                        oItem.Title = CStr(oReader("Title")) & " (Pieces)"
                        oItem.Abbreviation = "Pcs: " & Microsoft.VisualBasic.Left(CStr(oReader("Abbreviation")), 3)
                        oItem.Family = Support.cEnum.RpItemFamily.Cmp_Value
                        oItem.IdItem = CInt(CShort(oReader("Id")))
                        Me.lstCmp.Items.Add(oItem)
                    Case 5
                        oItem = New clsRpItem
                        oItem.Title = CStr(oReader("Title")) & " (Sales)"
                        oItem.Abbreviation = "Sls: " & Microsoft.VisualBasic.Left(CStr(oReader("Abbreviation")), 3)
                        oItem.Family = Support.cEnum.RpItemFamily.Cmp_Value
                        oItem.IdItem = CInt(CShort(oReader("Id")))
                        Me.lstCmp.Items.Add(oItem)
                End Select
            End While
        Finally
            oReader.Close()
        End Try

        ' Form 1099 Boxes
        Me.lstBox.Items.Clear()
        ' Fixed list of form boxes in the order added. Each Title is the form prefix, a tab, then
        ' the box text from Support.cGen. IdItem holds the Form1099Box value itself.
        Me.lstBox.DisplayMember = "Title"
        Dim oItem1099 As clsRpItem

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC01)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC01)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC01
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC02)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC02)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC02
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC03)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC03)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC03
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC04)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC04)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC04
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC05)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC05)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC05
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC06)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC06)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC06
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC07)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC07)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC07
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC09)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC09)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC09
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC10)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC10)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC10
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "MISC" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.MISC11)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.MISC11)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.MISC11
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "INT" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.INT01)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.INT01)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.INT01
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "INT" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.INT02)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.INT02)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.INT02
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "DIV" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DIV01)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DIV01)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DIV01
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "DIV" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DIV02)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DIV02)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DIV02
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "DIV" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DIV03)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DIV03)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DIV03
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "DIV" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DIV04)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DIV04)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DIV04
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "DIV" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DIV05)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DIV05)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DIV05
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "DIV" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DIV06)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DIV06)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DIV06
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "DIV" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DIV07)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DIV07)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DIV07
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "DIV" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DIV08)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DIV08)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DIV08
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "DIV" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DIV09)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DIV09)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DIV09
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "R" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.R)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.R)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.R
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "ANY" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.A)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.A)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.A
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "ANY" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DC)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DC)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DC
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "ANY" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.E)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.E)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.E
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "ANY" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.DG)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.DG)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.DG
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "ANY" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.FA)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.FA)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.FA
        Me.lstBox.Items.Add(oItem1099)

        oItem1099 = New clsRpItem
        oItem1099.Title = "ANY" & Chr(9) & Support.cGen.Form1099BoxAsString(Support.cEnum.Form1099Box.FB)
        oItem1099.Abbreviation = Support.cGen.Form1099BoxAbbreviation(Support.cEnum.Form1099Box.FB)
        oItem1099.Family = Support.cEnum.RpItemFamily.Box1099
        oItem1099.IdItem = Support.cEnum.Form1099Box.FB
        Me.lstBox.Items.Add(oItem1099)

        ' Additional Taxes and Deductions
        oCmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = " & Support.cEnum.TaxDed.Tax & " AND Id = IdHook AND Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
        oReader = oCmd.ExecuteReader

        Me.lstTax.Items.Clear()
        Me.lstTax.DisplayMember = "Title"
        Try
            While oReader.Read()
                oItem = New clsRpItem
                oItem.Title = CStr(oReader("Title"))
                oItem.Abbreviation = CStr(oReader("Abbreviation"))
                oItem.Family = Support.cEnum.RpItemFamily.Tax_Base
                oItem.IdItem = CInt(CShort(oReader("Id")))
                Me.lstTax.Items.Add(oItem)
            End While
        Finally
            oReader.Close()
        End Try

        ' Deductions are appended to the same lstTax without clearing it. The list therefore shows
        ' the qualifying taxes first, then the active deductions, each group in ListPosition
        ' order.
        oCmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = " & Support.cEnum.TaxDed.Ded & " AND Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
        oReader = oCmd.ExecuteReader

        Try
            While oReader.Read()
                oItem = New clsRpItem
                oItem.Title = CStr(oReader("Title"))
                oItem.Abbreviation = CStr(oReader("Abbreviation"))
                oItem.Family = Support.cEnum.RpItemFamily.Ded_Base
                oItem.IdItem = CInt(CShort(oReader("Id")))
                Me.lstTax.Items.Add(oItem)
            End While
        Finally
            oReader.Close()
        End Try

        ' Other Items
        Me.lstOther.Items.Clear()
        ' Fixed totals, all in the xDollars family, with IdItem carrying the xDollarsType value.
        Me.lstOther.DisplayMember = "Title"

        oItem = New clsRpItem
        oItem.Title = "Total Compensation"
        oItem.Abbreviation = "Tot Cmp"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.CalcGross
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Form 1099-MISC Compensation"
        oItem.Abbreviation = "MISC Cmp"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.Calc1099Misc
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Form 1099-DIV Compensation"
        oItem.Abbreviation = "DIV Cmp"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.Calc1099Div
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Form 1099-INT Compensation"
        oItem.Abbreviation = "INT Cmp"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.Calc1099Int
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Form 1099-R Compensation"
        oItem.Abbreviation = "R Cmp"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.Calc1099R
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Net Pay"
        oItem.Abbreviation = "Net Pay"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.NetPay
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Hours"
        oItem.Abbreviation = "Tot Hrs"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.Hours
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Pieces"
        oItem.Abbreviation = "Tot Pcs"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.Pieces
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Sales"
        oItem.Abbreviation = "Tot Sls"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.Sales
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Taxes"
        oItem.Abbreviation = "Tot Tax"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.Taxes
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Deductions"
        oItem.Abbreviation = "Tot Ded"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.Deductions
        Me.lstOther.Items.Add(oItem)

        oItem = New clsRpItem
        oItem.Title = "Total Taxes and Deductions"
        oItem.Abbreviation = "Tax/Ded"
        oItem.Family = Support.cEnum.RpItemFamily.xDollars
        oItem.IdItem = Support.cEnum.xDollarsType.TaxDed
        Me.lstOther.Items.Add(oItem)

        ' Update New Item Index
        Me.lngNewItemIndex = 100
        ' Fills the drop boxes from the report's active items now that everything else on the form
        ' is loaded.
        Me.RemoveDropBoxItems()

    End Sub

#Region " Breakout "

    ''' <summary>
    ''' Breakout list shown in lstBreakout and saved at OK. ModifyBreakout replaces it with a whole
    ''' new list, so other code must read the field each time rather than keep the old reference.
    ''' </summary>
    Private alBreakout As ArrayList

    ''' <summary>
    ''' Opens the breakout editor modally with the current list. After it closes, _resultItems
    ''' becomes the new list whatever closed the dialog, and lstBreakout and the checkbox captions
    ''' are rebuilt.
    ''' </summary>
    Private Sub ModifyBreakout()
        Dim frm As New frmRxDP_Breakout_Setup(Me.alBreakout, Me.rpid)
        ' ShowDialog blocks until the editor closes, so _resultItems is read only after the user
        ' has finished with it.
        frm.ShowDialog()
        Me.alBreakout = frm._resultItems
        frm.Dispose()
        Me.LoadBreakoutListBox()
    End Sub

    Private Sub LoadBreakoutListBox()
        ' Lists only Active breakouts, each wrapped in a cListItem built from its TabTitle and Id.
        lstBreakout.Items.Clear()
        lstBreakout.DisplayMember = "Display"
        Dim oBo As clsRpBreakout
        For Each oBo In Me.alBreakout
            If oBo.Status = Support.cEnum.Status.Active Then lstBreakout.Items.Add(New cListItem(oBo.TabTitle, oBo.Id))
        Next
        ' The first Active breakout in list order supplies the captions. A Title of Department
        ' gives "Print each department on a new page." If none is Active, all three checkboxes are
        ' hidden, Grand Total included, yet OK still writes their values.
        Dim booTrue As Boolean = False
        For Each oBo In Me.alBreakout
            If oBo.Status = Support.cEnum.Status.Active Then
                chkPage.Text = "Print each " & oBo.Title.ToLower & " on a new page."
                chkSubtotal.Text = "Include subtotal for each " & oBo.Title.ToLower & "."
                booTrue = True
                Exit For
            End If
        Next
        chkPage.Visible = booTrue
        chkSubtotal.Visible = booTrue
        chkGrandTotal.Visible = booTrue
    End Sub

#End Region

#Region " OK Button "

    ''' <summary>
    ''' Runs three checks in order, and each can stop the save. After that it writes the settings
    ''' and saves every report item and breakout. Only a full pass sets DialogResult and closes the
    ''' form.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim oRp As clsRpItem
        Dim oBo As clsRpBreakout
        Dim booFound As Boolean
        Dim strPrompt As String

        ' Check for rp items that can not be modified
        booFound = False
        For Each oRp In oReport._rpItems
            ' Columns are numbered from 0, so ColNumber must be below the column count. With
            ' nudColumns at 3, boxes 0 to 2 are valid, and a non-Deleted item at column 3 or
            ' higher triggers the prompt.
            If oRp.ColNumber > CInt(Me.nudColumns.Value) - 1 AndAlso oRp.Status <> Support.cEnum.Status.Deleted Then
                booFound = True
                Exit For
            End If
        Next
        If booFound Then
            strPrompt = "Some report items are located outside the row or column limits.  " _
                & "These items must either be deleted or moved to locations inside the limits.  " _
                & "Do you want to delete these items?"
            ' No leaves the form open with nothing saved. Yes marks every item past the limit
            ' Deleted and goes on to the next check.
            If MessageBox.Show(strPrompt, "Invalid Item Location", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub
            For Each oRp In oReport._rpItems
                If oRp.ColNumber > CInt(Me.nudColumns.Value) - 1 Then oRp.Status = Support.cEnum.Status.Deleted
            Next
        End If

        ' Check to see if a breakout item is present
        booFound = False
        ' One Active breakout anywhere in the list is enough to pass this check.
        For Each oBo In Me.alBreakout
            If oBo.Status = Support.cEnum.Status.Active Then booFound = True
        Next

        ' Check to see if a breakout item is present
        If Not booFound Then
            strPrompt = "There are no breakout items in the list.  " _
                & "The resulting report will be blank.  " _
                & "Do you want to add items to the breakout list?"
            ' Yes opens the breakout editor and returns without saving, so OK must be pressed
            ' again. No goes on and saves a report with no active breakouts.
            If MessageBox.Show(strPrompt, "No Breakout Items", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Me.ModifyBreakout()
                Exit Sub
            End If
        End If

        ' Check to see if a rp item heading is present
        booFound = False
        For Each oRp In oReport._rpItems
            ' Stops at the first Active item. Items marked Deleted by the column check above do
            ' not count.
            If oRp.Status = Support.cEnum.Status.Active Then booFound = True : Exit For
        Next

        If Not booFound Then
            strPrompt = "There are no column headings selected for the report.  " _
                & "The resulting report will be blank.  " _
                & "Do you want to save the report setup anyway?"
            ' Button2 makes No the default button, so pressing Enter at this prompt cancels the
            ' save.
            If MessageBox.Show(strPrompt, "No Breakout Items", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        End If

        ' Report Title
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.rpid, "Title", Me.txtTitle.Text)
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.rpid, "Button", Me.txtButton.Text)
        ' CStr writes the column count as digits and each checkbox as True or False. Load reads
        ' these forms back with CInt and CBool.
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.rpid, "Columns Per Page", CStr(Me.nudColumns.Value))
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.rpid, "New Page", CStr(Me.chkPage.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.rpid, "Include Subtotal", CStr(Me.chkSubtotal.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(Me.rpid, "Include Grand Total", CStr(Me.chkGrandTotal.Checked))

        ' Every item is passed to Save whatever its Status, including those marked Deleted by
        ' drags, Clear or the column check. Closing the form any other way saves none of these
        ' edits.
        For Each oRp In oReport._rpItems
            oRp.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next

        ' Saves the items of whichever list alBreakout now holds, which is the editor's result
        ' once ModifyBreakout has run.
        For Each oBo In Me.alBreakout
            oBo.Save()
        Next

        ' Setting DialogResult before Close lets a caller of ShowDialog see OK. Every earlier exit
        ' from this handler leaves the form open.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

#End Region

#Region " Help and Clear Buttons "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled stops the help request from passing on to parent controls, so F1 opens only
    ''' this form's topic.
    ''' </summary>
    Private Sub Form_Help(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpDP1099_Setup_SingleLine")
    End Sub

    ''' <summary>
    ''' Marks every report item Deleted and empties the boxes. As with other edits, nothing is
    ''' stored until OK.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim oItem As clsRpItem
        For Each oItem In oReport._rpItems
            oItem.Status = Support.cEnum.Status.Deleted
        Next
        Me.RemoveDropBoxItems()
    End Sub

#End Region

#Region " Drag and Drop "

    ''' <summary>
    ''' A press on a list item starts a drag at once, so even a plain click runs DoDragDrop. A press
    ''' on empty space gets -1 from IndexFromPoint and is ignored.
    ''' </summary>
    Private Sub StartItem_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstOther.MouseDown, lstBox.MouseDown, lstTax.MouseDown, lstCmp.MouseDown
        Dim lst As ListBox = CType(sender, ListBox)
        Dim intIndex As Integer = lst.IndexFromPoint(New Point(e.X, e.Y))
        If Not intIndex < 0 Then
            lst.SetSelected(intIndex, True)
            ' The counter advances on every press over an item, whether or not the drag ends in a
            ' drop, so used Index values can skip numbers.
            Me.lngNewItemIndex = Me.lngNewItemIndex + 1
            Dim clickedItem As clsRpItem = CType(lst.Items(intIndex), clsRpItem)
            Dim oItem As New clsRpItem
            oItem.Abbreviation = clickedItem.Abbreviation
            oItem.Family = clickedItem.Family
            oItem.IdItem = clickedItem.IdItem
            oItem.RpIdentifier = Me.rpid
            oItem.Index = Me.lngNewItemIndex
            ' The carried item stays Deleted until a drop box makes it Active, so a drag released
            ' outside a box adds nothing to the report.
            oItem.Status = Support.cEnum.Status.Deleted
            Dim dataObj As New DataObject(Me.oDataFormat.Name, oItem)
            ' DoDragDrop returns only after the drag ends, by which time any drop handler has
            ' already run.
            lst.DoDragDrop(dataObj, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' Steps: ignore data without the private format, mark the target box's current item Deleted by
    ''' matching Index, then place the carried item as Active at the box's line and column, add it
    ''' to the report and repaint every box.
    ''' </summary>
    Private Sub EndItem_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop
        Dim oItem As New clsRpItem

        Dim dropBox As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)
        If Not e.Data.GetDataPresent(Me.oDataFormat.Name) Then Exit Sub
        ' Matching by Index is what makes a drop replace the heading already shown in this box.
        ' The replaced item stays in the list and is passed to Save as Deleted at OK.
        For Each oItem In oReport._rpItems
            If oItem.Index = dropBox.RpItem.Index Then oItem.Status = Support.cEnum.Status.Deleted : Exit For
        Next

        ' The carried item takes the box's LinNumber and ColNumber. RpIdentifier is set again, so
        ' the item carries this form's rpid whichever handler built it.
        oItem = CType(e.Data.GetData(Me.oDataFormat.Name), clsRpItem)
        oItem.LinNumber = dropBox.LinNumber
        oItem.ColNumber = dropBox.ColNumber
        oItem.Status = Support.cEnum.Status.Active
        oItem.RpIdentifier = Me.rpid
        oReport._rpItems.Add(oItem)
        Me.RemoveDropBoxItems()

    End Sub

    ''' <summary>
    ''' Only boxes whose AllowDrop was set True by UpdateDropBoxes raise this event, so columns past
    ''' the count refuse drops without a check here.
    ''' </summary>
    Private Sub Item_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' A mouse down on a heading box that shows an item clears the box and marks that item
    ''' Deleted before the drag starts. Releasing the drag outside a box therefore removes the
    ''' heading, and dropping it on another box moves it. An empty box starts no drag.
    ''' </summary>
    Private Sub DropItem_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown
        Dim dropBox As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)
        If Not oReport._rpItems.Contains(dropBox.RpItem) Then Exit Sub
        ' The copy takes a fresh Index from the counter. The original is marked Deleted below, so
        ' a later drop adds the copy as a new Active item instead of reviving the original.
        Me.lngNewItemIndex = Me.lngNewItemIndex + 1
        Dim oItem As New clsRpItem, oRp As clsRpItem
        oItem.Family = dropBox.RpItem.Family
        oItem.IdItem = dropBox.RpItem.IdItem
        oItem.Title = dropBox.RpItem.Title
        oItem.Abbreviation = dropBox.RpItem.Abbreviation
        oItem.RpIdentifier = Me.rpid
        oItem.Index = Me.lngNewItemIndex
        oItem.Status = Support.cEnum.Status.Deleted
        For Each oRp In oReport._rpItems
            If oRp.Index = dropBox.RpItem.Index Then oRp.Status = Support.cEnum.Status.Deleted : Exit For
        Next
        ' Clearing the box before the drag lets it show empty while the user moves the heading.
        dropBox.RpItem = New clsRpItem
        Dim dataObj As New DataObject(Me.oDataFormat.Name, oItem)
        dropBox.DoDragDrop(dataObj, DragDropEffects.Copy)
    End Sub

#End Region

#Region " Drop Box Tweaks "

    ''' <summary>
    ''' Enables and colours the first nudColumns boxes and greys out the rest. With a value of 4,
    ''' drp00 to drp03 take drops on a Window background, while drp04 to drp010 use the Control
    ''' colour and refuse drops.
    ''' </summary>
    Private Sub UpdateDropBoxes()
        Dim aintAllow(11) As Boolean, acolColor(11) As Drawing.Color, i As Integer
        If Not Me.blnAllowUpdate Then Exit Sub
        For i = 0 To CInt(Me.nudColumns.Value) - 1
            aintAllow(i) = True
            acolColor(i) = Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
        Next
        For i = CInt(Me.nudColumns.Value) To 11
            aintAllow(i) = False
            acolColor(i) = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
        Next
        drp00.BackColor = acolColor(0)
        drp00.AllowDrop = aintAllow(0)
        drp01.BackColor = acolColor(1)
        drp01.AllowDrop = aintAllow(1)
        drp02.BackColor = acolColor(2)
        drp02.AllowDrop = aintAllow(2)
        drp03.BackColor = acolColor(3)
        drp03.AllowDrop = aintAllow(3)
        drp04.BackColor = acolColor(4)
        drp04.AllowDrop = aintAllow(4)
        drp05.BackColor = acolColor(5)
        drp05.AllowDrop = aintAllow(5)
        drp06.BackColor = acolColor(6)
        drp06.AllowDrop = aintAllow(6)
        drp07.BackColor = acolColor(7)
        drp07.AllowDrop = aintAllow(7)
        drp08.BackColor = acolColor(8)
        drp08.AllowDrop = aintAllow(8)
        drp09.BackColor = acolColor(9)
        drp09.AllowDrop = aintAllow(9)
        drp010.BackColor = acolColor(10)
        drp010.AllowDrop = aintAllow(10)
    End Sub

    ''' <summary>
    ''' Every DropBox first gets a fresh empty item. Then each Active report item is put into each
    ''' box whose ColNumber matches, so the boxes mirror the current Active items.
    ''' </summary>
    Private Sub RemoveDropBoxItems()
        Dim oDropBox As Control, oRp As clsRpItem
        ' Visits only controls placed directly in Me.Controls, not those inside container
        ' controls.
        For Each oDropBox In Me.Controls
            If TypeOf oDropBox Is RenbeTix.Controls.DropBox Then
                CType(oDropBox, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next
        ' If two Active items share a column, the one later in _rpItems is the one left showing.
        For Each oRp In oReport._rpItems
            If oRp.Status = Support.cEnum.Status.Active Then
                For Each oDropBox In Me.Controls
                    If TypeOf oDropBox Is RenbeTix.Controls.DropBox AndAlso CType(oDropBox, RenbeTix.Controls.DropBox).ColNumber = oRp.ColNumber Then
                        CType(oDropBox, RenbeTix.Controls.DropBox).RpItem = oRp
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub AnyKey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, txtButton.KeyPress, nudColumns.KeyPress, lstOther.KeyPress, lstBox.KeyPress, lstTax.KeyPress, lstCmp.KeyPress
        ' With the user's TabOnEnter setting on, Enter moves focus the way Tab does. The key is
        ' marked handled, so the control gets no Enter of its own.
        If AscW(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then Support.cGen.SendTab() : e.Handled = True
    End Sub

    Private Sub AnyText_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating
        ' Runs when focus leaves either text box, so with AutoCapitals on, the capitalised text is
        ' what OK writes.
        If Reports.AppState.User.Setting_AutoCapitals Then CType(sender, TextBox).Text = Support.cGen.ProperNoun(CType(sender, TextBox).Text)
    End Sub

    ''' <summary>
    ''' A new column count changes which boxes accept drops. Items already past the new limit stay
    ''' in place until OK asks about them.
    ''' </summary>
    Private Sub nudColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        Me.UpdateDropBoxes()
    End Sub

#End Region

End Class
End Namespace
