' Edits one invoice record in place and lets the caller act on it through events. Load copies the
' header fields into text boxes and builds the item grid; grid edits and added items change the
' record's item list, then Calculate runs and the grid is redrawn. fs_RefreshGrd rebuilds the rows
' and their edit rights and then calls fs_FillGrdGrd, which writes only cell text and totals, so
' value-only changes call fs_FillGrdGrd alone. Each action button first copies the header boxes
' back with fs_Save, then calls Save, then raises its event. mb_Saved lets Cancel still report
' such a save, and every close pops fu_Core.FormStack, which Display pushes onto.
Imports RenbeTix.Invoice
Imports RenbeTix.Invoice.InvoiceCommon
Imports RenbeTix.Support

Namespace App.Invoicing
Partial Friend Class InvoiceEntryForm

    ''' <summary>
    ''' Marks txtNumber when OK is pressed with a blank number; txtNumber_TextChanged clears the
    ''' mark as soon as the text changes.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider
    ''' <summary>
    ''' Drives the note flash in tim_Tick; it is only enabled from Load.
    ''' </summary>
    Private WithEvents tim As New Timer
    ''' <summary>
    ''' Counts flash ticks; flashing stops on the seventh tick, about 2.1 seconds at the 300 ms
    ''' interval.
    ''' </summary>
    Private tk As Integer = 0
    ''' <summary>
    ''' Declared WithEvents so the add dialog's ClickOK reaches mf_Add_ClickOK while that dialog is
    ''' still shown modally.
    ''' </summary>
    Private WithEvents mf_Add As frmInItemAdd

    Friend Delegate Sub ClickOkHandler()
    Friend Delegate Sub DisplayClickHandler(ByVal ai_Id As Integer)
    Friend Delegate Sub PrintClickHandler(ByVal ai_Id As Integer)
    Friend Delegate Sub PostClickHandler(ByVal ai_Id As Integer)
    Friend Delegate Sub EmailClickHandler(ByVal ai_Id As Integer)

    ''' <summary>
    ''' Tells the owner the invoice was saved; raised by OK, and by Cancel when an action button
    ''' saved earlier.
    ''' </summary>
    Friend Event Click_OK As ClickOkHandler

    ''' <summary>
    ''' These four events carry mo_Invoice.Id and are raised only after fs_Save and Save have run.
    ''' </summary>
    Friend Event Display_Click As DisplayClickHandler
    Friend Event Print_Click As PrintClickHandler
    Friend Event Post_Click As PostClickHandler
    Friend Event Email_Click As EmailClickHandler

    ''' <summary>
    ''' The record being edited; grid edits are written into its items at once, not only on OK.
    ''' </summary>
    Private mo_Invoice As InvoiceRecord

    ''' <summary>
    ''' Set by Display, Print, Post and Email so Cancel can still raise Click_OK after one of those
    ''' saves.
    ''' </summary>
    Private mb_Saved As Boolean = False

    ''' <summary>
    ''' Only keeps the record; the controls are filled from it in Load.
    ''' </summary>
    Friend Sub New(ByVal ao_Invoice As InvoiceRecord)

        MyBase.New()
        InitializeComponent()
        mo_Invoice = ao_Invoice
    End Sub

    ''' <summary>
    ''' Pops on every close, whichever button closed the form; btnDisplay_Click is the only push in
    ''' this form.
    ''' </summary>
    Private Sub InvoiceEntryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        fu_Core.FormStack.Pop()
    End Sub

    Private Sub InvoiceEntryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Column 0 is hidden but holds each item's Index, which grd_EditComplete uses to find the
        ' item behind a row.
        grd.Column(0).Width = 0

        grd.Column(1).Alignment = ContentAlignment.MiddleLeft
        grd.Column(1).Text = "Description"
        grd.Column(1).Width = 344

        grd.Column(2).Alignment = ContentAlignment.MiddleRight
        grd.Column(2).Text = "Quantity"
        grd.Column(2).Width = 70

        grd.Column(3).Alignment = ContentAlignment.MiddleRight
        grd.Column(3).Text = "Rate"
        grd.Column(3).Width = 70

        grd.Column(4).Alignment = ContentAlignment.MiddleRight
        grd.Column(4).Text = "Amount"
        grd.Column(4).Width = 70

        grd.ColumnCalc()

        txtNote.Text = mo_Invoice.ExternalNote

        txtNumber.Text = mo_Invoice.InvoiceNumber
        txtSuffix.Text = mo_Invoice.Suffix
        dtpInvoiceDate.Value = mo_Invoice.InvoiceDate

        txtPeriod.Text = mo_Invoice.InvoicePeriod
        txtAccount.Text = mo_Invoice.Account

        ' Row text is built from the record's period and dates, not from txtPeriod, so the grid is
        ' filled after the header boxes.
        fs_RefreshGrd()

        ' When terms are excluded the box is blanked and disabled, and fs_Save then writes that
        ' empty text back to InvoiceTerms.
        If mo_Invoice.IncludeTerms = True Then
            txtInvoiceTerms.Text = mo_Invoice.InvoiceTerms
        Else
            txtInvoiceTerms.Text = ""
        End If

        lblInvoiceTerms.Enabled = mo_Invoice.IncludeTerms
        txtInvoiceTerms.Enabled = mo_Invoice.IncludeTerms
        txtInvoiceTerms.TabStop = mo_Invoice.IncludeTerms

        ' Same rule as terms: excluded memo text is blanked here and stored empty by fs_Save.
        If mo_Invoice.IncludeMemo = True Then
            txtInvoiceMemo.Text = mo_Invoice.InvoiceMemo
        Else
            txtInvoiceMemo.Text = ""
        End If

        lblInvoiceMemo.Enabled = mo_Invoice.IncludeMemo
        txtInvoiceMemo.Enabled = mo_Invoice.IncludeMemo
        txtInvoiceMemo.TabStop = mo_Invoice.IncludeMemo

        ' Flash
        Dim lb_Global As Boolean = CType(fu_Core.Pg.GetSetting("Invoice", "Default Note Flash", True), Boolean)
        ' The company setting overrides the program-wide default, and the default is True when
        ' neither is set; the flash then toggles every 300 ms.
        If CType(fu_Core.Co.GetSetting("Invoice", "Note Flash", lb_Global), Boolean) = True Then
            tim.Interval = 300
            tim.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from ItemList in list order, so row n always shows the n-th item. Sets
    ''' per-row edit rights and the text of purely descriptive rows, and leaves the numeric text to
    ''' fs_FillGrdGrd. Call it whenever the item count or order changes.
    ''' </summary>
    Private Sub fs_RefreshGrd()

        ' Starts at -1 so the first item lands on row 0; grd.Rows grows by one per item.
        Dim liv_Row As Integer = -1
        Dim lo_InItm As cInItem

        grd.Clear()
        For Each lo_InItm In mo_Invoice.ItemList
            liv_Row += 1
            grd.Rows = liv_Row + 1

            ' Stores the item's Index in the hidden column so an edited row can be matched back to
            ' its item.
            grd.Row(liv_Row).Cell(0).Text = CStr(lo_InItm.Index)
            ' Description editing follows the item's own flag, separate from the calculation kind
            ' handled below.
            If lo_InItm.CanEditDescription = True Then
                grd.Row(liv_Row).Cell(1).EditStatus = cEnum.EditStatus.Keyboard
            Else
                grd.Row(liv_Row).Cell(1).EditStatus = cEnum.EditStatus.None
            End If

            ' The calculation kind decides which of quantity, rate and amount can be typed;
            ' text-only kinds lock all three.
            Select Case lo_InItm.Calculation

                ' Trim drops the joining space when the period is empty, e.g. "Service" & " " & ""
                ' gives "Service".
                Case cEnum.InCalculation.Period
                    grd.Row(liv_Row).Cell(1).Text = _
                        Trim(lo_InItm.Description & " " & _
                             mo_Invoice.InvoicePeriod)
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                ' The service date is formatted with the company date format and appended to the
                ' description.
                Case cEnum.InCalculation.L_BeginningSvcDt
                    grd.Row(liv_Row).Cell(1).Text = _
                        Trim(lo_InItm.Description & " " & _
                             Format(mo_Invoice.BeginningDate, fu_Core.Co.DateFormat))
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                Case cEnum.InCalculation.L_EndingSvcDt
                    grd.Row(liv_Row).Cell(1).Text = _
                        Trim(lo_InItm.Description & " " & _
                             Format(mo_Invoice.EndingDate, fu_Core.Co.DateFormat))
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                Case cEnum.InCalculation.Desc
                    grd.Row(liv_Row).Cell(1).Text = Trim(lo_InItm.Description)
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                Case cEnum.InCalculation.Space
                    grd.Row(liv_Row).Cell(1).Text = ""
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                ' Reading rows accept only an amount.
                Case cEnum.InCalculation.G_ReadingNote, _
                        cEnum.InCalculation.G_ReadingQuantity
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.Keyboard

                ' These rows show values but accept no numeric input.
                Case cEnum.InCalculation.G_Minimum, _
                        cEnum.InCalculation.G_NewScheme, _
                        cEnum.InCalculation.G_PrevScheme
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                ' Quantity and rate are typed; the amount cell stays locked.
                Case cEnum.InCalculation.G_BalanceAdjust, _
                        cEnum.InCalculation.G_Discount, _
                        cEnum.InCalculation.G_NSF, _
                        cEnum.InCalculation.G_ReadingMinimum, _
                        cEnum.InCalculation.G_ReadingPer, _
                        cEnum.InCalculation.G_TieredDollarRate, _
                        cEnum.InCalculation.G_TieredPercentRate
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.Keyboard
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.Keyboard
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                Case cEnum.InCalculation.AccountCharge, _
                        cEnum.InCalculation.G_FixedItems, _
                        cEnum.InCalculation.G_TieredDollar, _
                        cEnum.InCalculation.G_TieredPercent, _
                        cEnum.InCalculation.Quantity, _
                        cEnum.InCalculation.Rate
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.Keyboard
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.Keyboard
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                ' Only the rate cell takes input for these kinds.
                Case cEnum.InCalculation.Hours, _
                        cEnum.InCalculation.Installments
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.Keyboard
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                Case cEnum.InCalculation.HoursRate
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.Keyboard
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.Keyboard
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                ' Plain amount rows take only the amount.
                Case cEnum.InCalculation.Amount
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.Keyboard

                ' Credit rows lock all three numeric cells.
                Case cEnum.InCalculation.CreditAmount
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
                    grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

                End Select

        Next

        ' Add Row in last row
        If CType(fu_Core.Co.GetSetting("Invoice", "Add Item", False), Boolean) = True Then
            ' An extra row without an index in column 0; grd_EditComplete exits on it, and
            ' fs_FillGrdGrd never touches it because it loops over items only.
            liv_Row = liv_Row + 1
            grd.Rows = liv_Row + 1

            grd.Row(liv_Row).Cell(1).EditStatus = cEnum.EditStatus.None
            grd.Row(liv_Row).Cell(2).EditStatus = cEnum.EditStatus.None
            grd.Row(liv_Row).Cell(3).EditStatus = cEnum.EditStatus.None
            grd.Row(liv_Row).Cell(4).EditStatus = cEnum.EditStatus.None

            ' Clicking this button raises ButtonClicked, handled by grd_ButtonClicked.
            grd.ShowButton(liv_Row, 1, "Add")
        End If

        ' Text is filled only after the layout and edit rights are in place.
        fs_FillGrdGrd()

    End Sub

    ''' <summary>
    ''' Writes the cell text for each item, assuming rows still match ItemList order as
    ''' fs_RefreshGrd laid them out, then shows the totals. It never changes row count or edit
    ''' rights.
    ''' </summary>
    Private Sub fs_FillGrdGrd()

        Dim liv_Row As Integer = -1
        Dim lo_InItm As cInItem

        For Each lo_InItm In mo_Invoice.ItemList
            liv_Row += 1

            Select Case lo_InItm.Calculation

                ' Text-only kinds keep the numeric cells blank.
                Case cEnum.InCalculation.Period
                    grd.Row(liv_Row).Cell(1).Text = Trim(lo_InItm.Description & " " & _
                                                         mo_Invoice.InvoicePeriod)
                    grd.Row(liv_Row).Cell(2).Text = ""
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = ""

                Case cEnum.InCalculation.L_BeginningSvcDt
                    grd.Row(liv_Row).Cell(1).Text = Trim(lo_InItm.Description & " " & _
                                                         Format(mo_Invoice.BeginningDate, fu_Core.Co.DateFormat))
                    grd.Row(liv_Row).Cell(2).Text = ""
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = ""

                Case cEnum.InCalculation.L_EndingSvcDt
                    grd.Row(liv_Row).Cell(1).Text = Trim(lo_InItm.Description & " " & _
                                                         Format(mo_Invoice.EndingDate, fu_Core.Co.DateFormat))
                    grd.Row(liv_Row).Cell(2).Text = ""
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = ""

                Case cEnum.InCalculation.Desc
                    grd.Row(liv_Row).Cell(1).Text = Trim(lo_InItm.Description)
                    grd.Row(liv_Row).Cell(2).Text = ""
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = ""

                Case cEnum.InCalculation.Space
                    grd.Row(liv_Row).Cell(1).Text = ""
                    grd.Row(liv_Row).Cell(2).Text = ""
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = ""

                Case cEnum.InCalculation.G_ReadingNote
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).Text = ""
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = Format(CDbl(lo_InItm.Amount), "0.00")

                ' Quantity shows up to 4 decimals with no trailing zeros, rate at least 2 and up
                ' to 6, and amount 2. E.g. 1.5, 0.125 and 0.1875 show as "1.5", "0.125" and
                ' "0.19".
                Case cEnum.InCalculation.G_ReadingQuantity, _
                        cEnum.InCalculation.G_Minimum, _
                        cEnum.InCalculation.G_ReadingMinimum, _
                        cEnum.InCalculation.G_ReadingPer, _
                        cEnum.InCalculation.G_TieredDollarRate, _
                        cEnum.InCalculation.G_TieredPercentRate, _
                        cEnum.InCalculation.AccountCharge, _
                        cEnum.InCalculation.G_FixedItems, _
                        cEnum.InCalculation.G_TieredDollar, _
                        cEnum.InCalculation.G_TieredPercent, _
                        cEnum.InCalculation.Quantity, _
                        cEnum.InCalculation.Rate
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).Text = Format(CDbl(lo_InItm.Quantity), "0.####")
                    grd.Row(liv_Row).Cell(3).Text = Format(CDbl(lo_InItm.Rate), "0.00####")
                    grd.Row(liv_Row).Cell(4).Text = Format(CDbl(lo_InItm.Amount), "0.00")

                Case cEnum.InCalculation.G_BalanceAdjust, _
                        cEnum.InCalculation.G_Discount, _
                        cEnum.InCalculation.G_NSF
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    ' Quantity is shown with CStr, without a fixed format.
                    grd.Row(liv_Row).Cell(2).Text = CStr(lo_InItm.Quantity)
                    grd.Row(liv_Row).Cell(3).Text = Format(CDbl(lo_InItm.Rate), "0.00####")
                    grd.Row(liv_Row).Cell(4).Text = Format(CDbl(lo_InItm.Amount), "0.00")

                ' The rate cell is shown blank for these kinds.
                Case cEnum.InCalculation.Hours, _
                        cEnum.InCalculation.Installments
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).Text = CStr(lo_InItm.Quantity)
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = Format(CDbl(lo_InItm.Amount), "0.00")

                ' Only the amount is shown for hours-rate rows.
                Case cEnum.InCalculation.HoursRate
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).Text = ""
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = Format(CDbl(lo_InItm.Amount), "0.00")

                Case cEnum.InCalculation.Amount
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).Text = ""
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = Format(CDbl(lo_InItm.Amount), "0.00")

                Case cEnum.InCalculation.CreditAmount
                    grd.Row(liv_Row).Cell(1).Text = lo_InItm.Description
                    grd.Row(liv_Row).Cell(2).Text = ""
                    grd.Row(liv_Row).Cell(3).Text = ""
                    grd.Row(liv_Row).Cell(4).Text = Format(CDbl(lo_InItm.Amount), "0.00")

            End Select

        Next

        ' One repaint after all the cell writes.
        grd.Refresh()

        ' Totals use grouped thousands, e.g. 1234.5 shows as "1,234.50".
        txtSubtotal.Text = Format(mo_Invoice.Subtotal, "#,##0.00")
        txtCredit.Text = Format(mo_Invoice.Credit, "#,##0.00")
        txtTotal.Text = Format(mo_Invoice.Total, "#,##0.00")

    End Sub

    ''' <summary>
    ''' On OK the form stores the header, saves, notifies the owner and closes; closing runs
    ''' FormClosing, which pops the form stack.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' A number of only spaces counts as blank; the form stays open with the error mark.
        If txtNumber.Text.Trim.Length = 0 Then
            erp.SetError(txtNumber, "Invalid Invoice Number")
            Exit Sub
        End If

        ' The header boxes must be copied into the record before Save; item edits are already in
        ' it.
        fs_Save()

        mo_Invoice.Save()

        RaiseEvent Click_OK()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancel does not save. Item edits made since the last save remain only in the in-memory
    ''' record.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If mb_Saved = True Then
            RaiseEvent Click_OK()
        End If
        Me.Close()
    End Sub

    Private Sub txtNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged
        erp.SetError(txtNumber, "")
    End Sub

    ''' <summary>
    ''' Each tick swaps the note between blank and ExternalNote. If the note is empty it stays
    ''' empty, and text typed into txtNote during the flash is replaced.
    ''' </summary>
    Private Sub tim_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tim.Tick

        If txtNote.Text.Trim.Length > 0 Then
            txtNote.Text = ""
        Else
            txtNote.Text = mo_Invoice.ExternalNote
        End If

        tk += 1
        ' tk reaches 7 on the seventh tick, which stops the timer and leaves the full note
        ' showing.
        If tk > 6 Then
            tim.Enabled = False
            txtNote.Text = mo_Invoice.ExternalNote
        End If

    End Sub

    ''' <summary>
    ''' The clicked row is not used; the new item arrives through mf_Add_ClickOK while the dialog is
    ''' open, and the dialog is disposed after it closes.
    ''' </summary>
    Private Sub grd_ButtonClicked(ByVal ar_Row As Integer) Handles grd.ButtonClicked

        mf_Add = New frmInItemAdd(True)
        mf_Add.StartPosition = FormStartPosition.CenterParent
        mf_Add.ShowDialog()
        mf_Add.Dispose()

    End Sub

    Private Sub mf_Add_ClickOK(ByVal ai_Id As Integer) Handles mf_Add.ClickOK

        ' Loads the chosen master item by ai_Id and copies its settings into a new invoice item.
        Dim lo_Master As New cInMasterItem(fu_Core.Pg.Connection, ai_Id)
        Dim lo_Item As New cInItem

        lo_Item.IdMaster = lo_Master.Id
        lo_Item.ListPosition = 99999
        lo_Item.Description = lo_Master.Description
        lo_Item.Calculation = lo_Master.Calculation
        lo_Item.Quantity = lo_Master.Quantity
        lo_Item.Rate = lo_Master.Rate
        lo_Item.Amount = lo_Master.Amount
        lo_Item.IncludeIfZero = lo_Master.IncludeIfZero
        lo_Item.IncludeQuantity = lo_Master.IncludeQuantity
        lo_Item.IncludeRate = lo_Master.IncludeRate
        lo_Item.ApplyAsCredit = lo_Master.ApplyAsCredit
        lo_Item.CanEditDescription = lo_Master.CanEditDescription
        lo_Item.ApplyToTotal = lo_Master.ApplyToTotal

        ' The new item takes the next Index after MaxIndex, e.g. 7 gives 8; rows are matched back
        ' to items by this value.
        mo_Invoice.MaxIndex = mo_Invoice.MaxIndex + 1
        lo_Item.Index = mo_Invoice.MaxIndex
        lo_Item.Status = cEnum.Status.Active

        mo_Invoice.ItemList.Add(lo_Item)

        ' Calculate runs before the full refresh because the row count changed and the new amounts
        ' must show.
        mo_Invoice.Calculate()

        fs_RefreshGrd()

    End Sub

    ''' <summary>
    ''' Maps the edited row to its item through the hidden index, stores the parsed cells according
    ''' to the calculation kind, then recalculates and refills the text only.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal ar_Row As Integer, ByVal ar_Col As Integer) Handles grd.EditComplete

        Dim liv_IndexMax As Integer
        Dim lv_Index As String
        Dim lo_InItm As cInItem

        lv_Index = grd.Row(ar_Row).Cell(0).Text
        ' An empty index means the Add row, so nothing is stored.
        If lv_Index = "" Then
            Exit Sub
        Else
            liv_IndexMax = CInt(lv_Index)
        End If

        ' Stops at the first item whose Index matches.
        For Each lo_InItm In mo_Invoice.ItemList
            If lo_InItm.Index = liv_IndexMax Then

                If lo_InItm.CanEditDescription = True Then
                    lo_InItm.Description = grd.Row(ar_Row).Cell(1).Text
                End If

                Select Case lo_InItm.Calculation

                    Case cEnum.InCalculation.G_ReadingQuantity, _
                            cEnum.InCalculation.G_Minimum, _
                            cEnum.InCalculation.G_ReadingMinimum, _
                            cEnum.InCalculation.G_ReadingPer, _
                            cEnum.InCalculation.G_TieredDollarRate, _
                            cEnum.InCalculation.G_TieredPercentRate, _
                            cEnum.InCalculation.AccountCharge, _
                            cEnum.InCalculation.G_FixedItems, _
                            cEnum.InCalculation.G_TieredDollar, _
                            cEnum.InCalculation.G_TieredPercent, _
                            cEnum.InCalculation.Hours, _
                            cEnum.InCalculation.Installments, _
                            cEnum.InCalculation.HoursRate, _
                            cEnum.InCalculation.Rate, _
                            cEnum.InCalculation.Quantity

                        ' A cell is accepted only if it is numeric and shorter than 15 characters,
                        ' otherwise it becomes 0: "12.5" gives 12.5, "abc" gives 0. All three
                        ' cells are read, including locked ones holding formatted text.
                        If IsNumeric(grd.Row(ar_Row).Cell(2).Text) And _
                           grd.Row(ar_Row).Cell(2).Text.Length < 15 Then
                            lo_InItm.Quantity = CDec(grd.Row(ar_Row).Cell(2).Text)
                        Else
                            lo_InItm.Quantity = 0
                        End If

                        If IsNumeric(grd.Row(ar_Row).Cell(3).Text) And _
                           grd.Row(ar_Row).Cell(3).Text.Length < 15 Then
                            lo_InItm.Rate = CDec(grd.Row(ar_Row).Cell(3).Text)
                        Else
                            lo_InItm.Rate = 0
                        End If

                        If IsNumeric(grd.Row(ar_Row).Cell(4).Text) And _
                           grd.Row(ar_Row).Cell(4).Text.Length < 15 Then
                            lo_InItm.Amount = CDec(grd.Row(ar_Row).Cell(4).Text)
                        Else
                            lo_InItm.Amount = 0
                        End If

                    ' For these kinds nothing from the grid is stored here; the refill that
                    ' follows rewrites the row from the item.
                    Case cEnum.InCalculation.G_BalanceAdjust, _
                                cEnum.InCalculation.G_Discount, _
                                cEnum.InCalculation.G_NSF

                    Case cEnum.InCalculation.G_ReadingNote, _
                            cEnum.InCalculation.CreditAmount, _
                            cEnum.InCalculation.Amount

                        ' Amount-only kinds keep quantity and rate at zero.
                        lo_InItm.Quantity = 0
                        lo_InItm.Rate = 0

                        If IsNumeric(grd.Row(ar_Row).Cell(4).Text) And grd.Row(ar_Row).Cell(4).Text.Length < 15 Then
                            lo_InItm.Amount = CDec(grd.Row(ar_Row).Cell(4).Text)
                        Else
                            lo_InItm.Amount = 0
                        End If

                End Select

                Exit For
            End If
        Next

        ' Only text is refilled, because an edit never changes the row layout.
        mo_Invoice.Calculate()
        fs_FillGrdGrd()

    End Sub

    ''' <summary>
    ''' Saves first, then pushes this form before raising Display_Click; the Cancel button becomes
    ''' Close because the save cannot be undone.
    ''' </summary>
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click

        fs_Save()

        mo_Invoice.Save()

        mb_Saved = True
        btnCancel.Text = "Close"

        fu_Core.FormStack.Push(Me)
        RaiseEvent Display_Click(mo_Invoice.Id)

    End Sub

    ''' <summary>
    ''' Same save sequence as Display, without touching the form stack.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        fs_Save()

        mo_Invoice.Save()

        mb_Saved = True
        btnCancel.Text = "Close"

        RaiseEvent Print_Click(mo_Invoice.Id)

    End Sub

    ''' <summary>
    ''' Same save sequence, then the owner posts the invoice by its Id.
    ''' </summary>
    Private Sub btnPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click

        fs_Save()

        mo_Invoice.Save()

        mb_Saved = True
        btnCancel.Text = "Close"

        RaiseEvent Post_Click(mo_Invoice.Id)

    End Sub

    ''' <summary>
    ''' Same save sequence, then the owner handles the email for this Id.
    ''' </summary>
    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click

        fs_Save()

        mo_Invoice.Save()

        mb_Saved = True
        btnCancel.Text = "Close"

        RaiseEvent Email_Click(mo_Invoice.Id)

    End Sub

    ''' <summary>
    ''' Refreshes payment counts, recalculates and refills the text; nothing is saved.
    ''' </summary>
    Private Sub lnkRefresh_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRefresh.LinkClicked

        mo_Invoice.UpdatePaymentCounts()
        mo_Invoice.Calculate()

        fs_FillGrdGrd()

    End Sub

    ''' <summary>
    ''' Copies only the editable header boxes into the record; period and account are display-only
    ''' here, and grid values are already stored in the items.
    ''' </summary>
    Private Sub fs_Save()

        mo_Invoice.ExternalNote = txtNote.Text
        mo_Invoice.InvoiceNumber = txtNumber.Text
        mo_Invoice.Suffix = txtSuffix.Text
        mo_Invoice.InvoiceDate = dtpInvoiceDate.Value

        mo_Invoice.InvoiceTerms = txtInvoiceTerms.Text
        mo_Invoice.InvoiceMemo = txtInvoiceMemo.Text

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        fs_Help()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops further help processing, so F1 and the Help button both show
    ''' the same topic once.
    ''' </summary>
    Private Sub InvoiceEntryForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        hlpevent.Handled = True

        fs_Help()

    End Sub

    Private Sub fs_Help()

        ' Opens the help topic for this form, with fu_Core.fPrimary as the owner window.
        cGen.ShowHelpTopic(fu_Core.fPrimary, "InvCoInvoice")

    End Sub

End Class
End Namespace
