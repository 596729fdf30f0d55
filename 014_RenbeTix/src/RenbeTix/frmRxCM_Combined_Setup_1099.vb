' Lets the user lay out a combined 1099 report by dragging item templates from five list boxes
' onto a grid of DropBox cells, then saves that layout along with four report settings. The
' ReportForm built in the constructor holds _rpItems, the working set. Each drop appends an Active
' clsRpItem, and each replacement or move marks an older one Deleted. DisplayClear repaints the
' grid from whatever is Active, while Display greys out columns beyond the Columns Per Page value.
' Only btnOK writes anything back, after offering to delete items lying past the column limit, and
' every close pops the session form stack.
Imports RenbeTix.Controls
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
''' <summary>
''' Column 0 of the grid (drp00, drp10, drp20, drp30) accepts only Employee-family items, and
''' columns 1 to 11 (drp01 through drp011) accept every other family. The two DragEnter handlers
''' enforce this entirely, using the family recorded when a drag starts.
''' </summary>
Public Class frmRxCM_Combined_Setup_1099

#Region " Private Declarations"
    ''' <summary>
    ''' Identifies the report whose settings and items this form reads and writes; it is also
    ''' stamped onto every item created by a drag.
    ''' </summary>
    Private mRpIdentifier As RpIdentifier
    ''' <summary>
    ''' Gate for Display: while False, Display returns at once. This means the ValueChanged raised
    ''' when Load assigns nudColumns does nothing. Load sets it True just before its own Display
    ''' call, and it stays True afterwards.
    ''' </summary>
    Private mbLoading As Boolean = False
    ''' <summary>
    ''' Holds the report's item collection. _rpItems keeps Deleted entries as well as Active ones,
    ''' so every loop over it must look at Status, and btnOK hands every entry to Save.
    ''' </summary>
    Private mRp As ReportForm
    ''' <summary>
    ''' Source of Index values for newly dragged items. Load sets it to 100, and each mouse-down
    ''' that starts a drag adds one before using it, so the first new item gets 101. Cancelled drags
    ''' still consume a number, so the values handed out always increase but are not contiguous.
    ''' </summary>
    Private mcOrdinal As Integer
    ''' <summary>
    ''' Family of the item currently being dragged. It is set before DoDragDrop so the DragEnter
    ''' handlers can decide whether a cell accepts the item, and it keeps its last value after the
    ''' drag ends.
    ''' </summary>
    Private meRpItemFamily_Drag As RpItemFamily
    ''' <summary>
    ''' Custom data format name shared by the drag sources and drp_DragDrop. GetFormat registers the
    ''' name if it does not exist yet, so both sides agree on one format with no further setup.
    ''' </summary>
    Private oDataFormat As DataFormats.Format = _
        DataFormats.GetFormat("RpItemFormat")

#End Region

#Region " Constructor"

    ''' <summary>
    ''' mRp is created here, before Load runs, so it already exists when Load's final DisplayClear
    ''' places whatever its _rpItems list holds.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As RpIdentifier)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mRpIdentifier = ae_Identifier
        mRp = New ReportForm(ae_Identifier)

    End Sub

#End Region

#Region " Events"

    Private Sub frmCoCmbSetup_Closing(ByVal e_Sender As Object, _
                                      ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                      Handles Me.FormClosing
        ' Runs on every close, whether through OK, Cancel or the window's close box, so one entry
        ' leaves the session's form stack each time this form closes.
        AppState.Session.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' The order of steps matters. Settings are read first, then Display paints the column limits,
    ''' then the five source lists are filled. Only after that does DisplayClear lay the existing
    ''' report items onto the grid.
    ''' </summary>
    Private Sub frmCoCmbSetup_Load(ByVal e_Sender As Object, _
                                   ByVal e As System.EventArgs) Handles MyBase.Load

        'Load report parameters
        txtTitle.Text = ReportPrinterBase.ResolveTitle(mRpIdentifier, 0, "")
        txtButton.Text = ReportPrinterBase.ResolveLabel(mRpIdentifier)
        ' The setting comes back as a string, with "7" as the default, and CInt converts it. The
        ' result must lie within the NumericUpDown's Minimum and Maximum or assigning Value
        ' throws. Because mbLoading is still False, the ValueChanged this raises does not repaint
        ' the grid.
        nudColumns.Value = CInt(ReportPrinterBase.ReadDefaultSetting(mRpIdentifier, "Columns Per Page", "7"))
        ' The three choices are added in a fixed order because btnOK stores their position, not
        ' their text, under Include Data.
        cboInclude.Items.Add("Recipients with Pay Records")
        cboInclude.Items.Add("Recipients with Non-Zero Data")
        cboInclude.Items.Add("All Active and Inactive Recipients")
        ' A stored index outside 0 to 2 would make the SelectedIndex setter throw, since only
        ' three entries exist.
        cboInclude.SelectedIndex = CInt(ReportPrinterBase.ReadDefaultSetting(mRpIdentifier, "Include Data", "0"))

        ' Setting the flag first lets Display do its work, and from now on every change to
        ' nudColumns repaints the grid.
        mbLoading = True
        Display()

        '-- Load up items
        Dim oRds As OleDb.OleDbDataReader
        Dim oCus As clsCoCustom
        Dim oRpItm As clsRpItem
        Dim s_Sql As String

        'Compensations
        s_Sql = "SELECT Id, Title, Abbreviation, Calculation " & _
                "FROM aCoCmp " & _
                "WHERE Status = " & CInt(Status.Active) & " " & _
                "ORDER BY ListPosition"

        ' Every query in Load runs on the session's single shared command, whose text is replaced
        ' each time. Each reader is closed before the next ExecuteReader, because the connection
        ' cannot serve a second reader while one is still open.
        AppState.Session.Co.Cmd.CommandText = s_Sql
        oRds = AppState.Session.Co.Cmd.ExecuteReader

        lstCmp.Items.Clear()
        ' DisplayMember makes the list show each clsRpItem's Title property rather than the
        ' object's ToString text; the other four lists are set up the same way.
        lstCmp.DisplayMember = "Title"
        Do While oRds.Read

            ' Every active compensation row yields one CmpBase item, and the Select below may add
            ' a second item for the same row. CType throws on a null Title or Abbreviation, and on
            ' an Id outside the Int16 range.
            oRpItm = New clsRpItem
            oRpItm.Title = CType(oRds("Title"), String)
            oRpItm.Abbreviation = CType(oRds("Abbreviation"), String)
            oRpItm.Family = RpItemFamily.CmpBase
            oRpItm.IdItem = CType(oRds("Id"), Int16)
            lstCmp.Items.Add(oRpItm)

            ' Calculation 1, 2 and 5 each add a companion item suffixed (Hours), (Pieces) or
            ' (Sales); any other value adds nothing. All three companions carry family HrsAsCmp
            ' and the same IdItem as the base item, so only Title and Abbreviation tell them
            ' apart. Example: abbreviation Regular with Calculation 1 gives Hrs: Reg, since Left
            ' keeps at most three characters and also accepts shorter text.
            Select Case CType(oRds("Calculation"), Int32)
                Case 1
                    oRpItm = New clsRpItem
                    oRpItm.Title = CType(oRds("Title"), String) & " (Hours)"
                    oRpItm.Abbreviation = "Hrs: " & Strings.Left(CType(oRds("Abbreviation"), String), 3)
                    oRpItm.Family = RpItemFamily.HrsAsCmp
                    oRpItm.IdItem = CType(oRds("Id"), Int16)
                    lstCmp.Items.Add(oRpItm)
                Case 2
                    oRpItm = New clsRpItem
                    oRpItm.Title = CType(oRds("Title"), String) & " (Pieces)"
                    oRpItm.Abbreviation = "Pcs: " & Strings.Left(CType(oRds("Abbreviation"), String), 3)
                    oRpItm.Family = RpItemFamily.HrsAsCmp
                    oRpItm.IdItem = CType(oRds("Id"), Int16)
                    lstCmp.Items.Add(oRpItm)
                Case 5
                    oRpItm = New clsRpItem
                    oRpItm.Title = CType(oRds("Title"), String) & " (Sales)"
                    oRpItm.Abbreviation = "Sls: " & Strings.Left(CType(oRds("Abbreviation"), String), 3)
                    oRpItm.Family = RpItemFamily.HrsAsCmp
                    oRpItm.IdItem = CType(oRds("Id"), Int16)
                    lstCmp.Items.Add(oRpItm)
            End Select

        Loop
        ' Closing this reader frees the shared command for the tax query that follows.
        oRds.Close()

        'Tax
        s_Sql = "SELECT Id, Title, Abbreviation " & _
                "FROM aCoTax " & _
                "WHERE TaxDed = 1 " & _
                        "AND Id = IdHook AND Status = " & CInt(Status.Active) & " " & _
                "ORDER BY ListPosition"

        ' Only active rows whose Id equals their own IdHook are listed. Rows with TaxDed = 1
        ' become TaxBase items, and the next query turns TaxDed = 2 rows into DedBase items.
        AppState.Session.Co.Cmd.CommandText = s_Sql
        oRds = AppState.Session.Co.Cmd.ExecuteReader

        lstTax.Items.Clear()
        lstTax.DisplayMember = "Title"
        Do While oRds.Read

            oRpItm = New clsRpItem
            oRpItm.Title = CType(oRds("Title"), String)
            oRpItm.Abbreviation = CType(oRds("Abbreviation"), String)
            oRpItm.Family = RpItemFamily.TaxBase
            oRpItm.IdItem = CType(oRds("Id"), Int16)
            lstTax.Items.Add(oRpItm)

        Loop
        oRds.Close()

        'Add deductions now
        s_Sql = "SELECT Id, Title, Abbreviation " & _
                "FROM aCoTax " & _
                "WHERE TaxDed = 2 " & _
                        "AND Id = IdHook AND Status = " & CInt(Status.Active) & " " & _
                "ORDER BY ListPosition"

        AppState.Session.Co.Cmd.CommandText = s_Sql
        oRds = AppState.Session.Co.Cmd.ExecuteReader

        ' lstTax is not cleared again, so deductions are appended after the taxes in the same box,
        ' each group ordered by ListPosition on its own.
        Do While oRds.Read

            oRpItm = New clsRpItem
            oRpItm.Title = CType(oRds("Title"), String)
            oRpItm.Abbreviation = CType(oRds("Abbreviation"), String)
            oRpItm.Family = RpItemFamily.DedBase
            oRpItm.IdItem = CType(oRds("Id"), Int16)
            lstTax.Items.Add(oRpItm)

        Loop
        oRds.Close()

        ' Form1099 Box List Populate
        LstBox.Items.Clear()
        ' The 1099 box list is built from fixed entries rather than a query. Each Title is a form
        ' prefix and a tab followed by the box text, and IdItem is the Form1099Box value cast to
        ' Int16. The list order is the order of these Add calls, not enum order; for example,
        ' AnyBox2 appears after AnyBox4.
        LstBox.DisplayMember = "Title"

        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox1)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox1)
        ' Every box entry has family M1099Box, which the column-0 cells refuse, so these can only
        ' be dropped in columns 1 to 11.
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox1, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox2)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox2)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox2, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox3)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox3)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox3, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox4)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox4)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox4, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox5)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox5)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox5, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox6)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox6)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox6, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox7)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox7)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox7, Int16)
        LstBox.Items.Add(oRpItm)

        ' The MISC entries run MiscBox1 to MiscBox7 and then continue with MiscBox9 to MiscBox11.
        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox9)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox9)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox9, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox10)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox10)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox10, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "MISC" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.MiscBox11)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.MiscBox11)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.MiscBox11, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "INT" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.IntBox1)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.IntBox1)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.IntBox1, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "INT" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.IntBox2)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.IntBox2)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.IntBox2, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "DIV" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.DivBox1)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.DivBox1)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.DivBox1, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "DIV" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.DivBox2)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.DivBox2)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.DivBox2, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "DIV" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.DivBox3Long)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.DivBox3Long)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.DivBox3Long, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "DIV" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.DivBox3Short)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.DivBox3Short)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.DivBox3Short, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "DIV" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.DivBox3Rate28)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.DivBox3Rate28)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.DivBox3Rate28, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "DIV" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.DivBox5)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.DivBox5)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.DivBox5, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "DIV" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.DivBox6)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.DivBox6)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.DivBox6, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "DIV" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.DivBox7)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.DivBox7)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.DivBox7, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "DIV" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.DivBox8)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.DivBox8)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.DivBox8, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "R" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.RRBox1)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.RRBox1)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.RRBox1, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "ANY" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.AnyBox1)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.AnyBox1)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.AnyBox1, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "ANY" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.AnyBox3)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.AnyBox3)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.AnyBox3, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "ANY" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.AnyBox4)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.AnyBox4)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.AnyBox4, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "ANY" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.AnyBox2)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.AnyBox2)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.AnyBox2, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "ANY" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.Blank0)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.Blank0)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.Blank0, Int16)
        LstBox.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "ANY" & ControlChars.Tab _
                      & cGen.Form1099BoxAsString(Form1099Box.Blank11)
        oRpItm.Abbreviation = cGen.Form1099BoxAbbreviation(Form1099Box.Blank11)
        oRpItm.Family = RpItemFamily.M1099Box
        oRpItm.IdItem = CType(Form1099Box.Blank11, Int16)
        LstBox.Items.Add(oRpItm)


        'Management Items
        lstMan.Items.Clear()
        ' Management items all use family Employee. That is the only family the column-0 cells
        ' accept, and the one family the other cells refuse.
        lstMan.DisplayMember = "Title"

        ' Both controls are enabled here on every load, whatever state the designer left them in.
        lblMan.Enabled = True
        lstMan.Enabled = True

        ' IdItem is the RpManagementItem value cast to Int16, and Title and Abbreviation come from
        ' cGen lookups keyed by that same value.
        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.PieceRecipientId)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PieceRecipientId)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.PieceRecipientId, Int16)
        lstMan.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.RecipAnnualNum)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.RecipAnnualNum)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.RecipAnnualNum, Int16)
        lstMan.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.TaxpayerCode)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.TaxpayerCode)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.TaxpayerCode, Int16)
        lstMan.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.RecipAddressCntry)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.RecipAddressCntry)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.RecipAddressCntry, Int16)
        lstMan.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.RecipAddressSt)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.RecipAddressSt)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.RecipAddressSt, Int16)
        lstMan.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.RecipAddressCSZ)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.RecipAddressCSZ)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.RecipAddressCSZ, Int16)
        lstMan.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.PayerAddressCntry)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayerAddressCntry)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.PayerAddressCntry, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.PayerAddressSt)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayerAddressSt)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.PayerAddressSt, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.PayerAddressCSZ)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayerAddressCSZ)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.PayerAddressCSZ, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.PayerTaxOffice)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayerTaxOffice)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.PayerTaxOffice, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.StateTaxNum)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.StateTaxNum)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.StateTaxNum, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.TransmitControlCode)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.TransmitControlCode)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.TransmitControlCode, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.PayerTIN)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayerTIN)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.PayerTIN, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.PayerContactName)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayerContactName)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.PayerContactName, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.PayerContactPhone)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.PayerContactPhone)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.PayerContactPhone, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.RecipNameCorp)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.RecipNameCorp)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.RecipNameCorp, Int16)
        lstMan.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = cGen.ManagementItemAsString(RpManagementItem.RecipNameFirst)
        oRpItm.Abbreviation = cGen.ManagementAbbreviation(RpManagementItem.RecipNameFirst)
        oRpItm.Family = RpItemFamily.Employee
        oRpItm.IdItem = CType(RpManagementItem.RecipNameFirst, Int16)
        lstMan.Items.Add(oRpItm)

        ' Custom fields are offered only when the program feature is on. Each of the eight slots,
        ' 0 through 7, becomes an item whose IdItem is the slot number. Their family is EmpCustom,
        ' not Employee, so unlike the management items above they go to columns 1 to 11 and are
        ' refused by column 0.
        If AppState.Program.Feature(ProgramFeature.EmployeeCustomFields) Then
            ' A clsCoCustom is built for each slot only to read its Title and Abbreviation for the
            ' list entry.
            oCus = New clsCoCustom(RecordCategory.Recipient, 0)

            oRpItm = New clsRpItem
            oRpItm.Title = oCus.Title
            oRpItm.Abbreviation = oCus.Abbreviation
            oRpItm.Family = RpItemFamily.EmpCustom
            oRpItm.IdItem = 0
            lstMan.Items.Add(oRpItm)

            oCus = New clsCoCustom(RecordCategory.Recipient, 1)
            oRpItm = New clsRpItem
            oRpItm.Title = oCus.Title
            oRpItm.Abbreviation = oCus.Abbreviation
            oRpItm.Family = RpItemFamily.EmpCustom
            oRpItm.IdItem = 1
            lstMan.Items.Add(oRpItm)

            oCus = New clsCoCustom(RecordCategory.Recipient, 2)
            oRpItm = New clsRpItem
            oRpItm.Title = oCus.Title
            oRpItm.Abbreviation = oCus.Abbreviation
            oRpItm.Family = RpItemFamily.EmpCustom
            oRpItm.IdItem = 2
            lstMan.Items.Add(oRpItm)

            oCus = New clsCoCustom(RecordCategory.Recipient, 3)
            oRpItm = New clsRpItem
            oRpItm.Title = oCus.Title
            oRpItm.Abbreviation = oCus.Abbreviation
            oRpItm.Family = RpItemFamily.EmpCustom
            oRpItm.IdItem = 3
            lstMan.Items.Add(oRpItm)

            oCus = New clsCoCustom(RecordCategory.Recipient, 4)
            oRpItm = New clsRpItem
            oRpItm.Title = oCus.Title
            oRpItm.Abbreviation = oCus.Abbreviation
            oRpItm.Family = RpItemFamily.EmpCustom
            oRpItm.IdItem = 4
            lstMan.Items.Add(oRpItm)

            oCus = New clsCoCustom(RecordCategory.Recipient, 5)
            oRpItm = New clsRpItem
            oRpItm.Title = oCus.Title
            oRpItm.Abbreviation = oCus.Abbreviation
            oRpItm.Family = RpItemFamily.EmpCustom
            oRpItm.IdItem = 5
            lstMan.Items.Add(oRpItm)


            oCus = New clsCoCustom(RecordCategory.Recipient, 6)
            oRpItm = New clsRpItem
            oRpItm.Title = oCus.Title
            oRpItm.Abbreviation = oCus.Abbreviation
            oRpItm.Family = RpItemFamily.EmpCustom
            oRpItm.IdItem = 6
            lstMan.Items.Add(oRpItm)


            oCus = New clsCoCustom(RecordCategory.Recipient, 7)
            oRpItm = New clsRpItem
            oRpItm.Title = oCus.Title
            oRpItm.Abbreviation = oCus.Abbreviation
            oRpItm.Family = RpItemFamily.EmpCustom
            oRpItm.IdItem = 7
            lstMan.Items.Add(oRpItm)

        End If

        ' Other items are fixed YtdTotalBalance entries. Their IdItem codes are passed through as
        ' written and do not follow list order: Total Compensation carries 15 while Net Pay
        ' carries 4.
        lstOther.Items.Clear()

        'Other
        lstOther.DisplayMember = "Title"

        oRpItm = New clsRpItem
        oRpItm.Title = "Total Compensation"
        oRpItm.Abbreviation = "Tot Cmp"
        oRpItm.Family = RpItemFamily.YtdTotalBalance
        oRpItm.IdItem = 15
        lstOther.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "Net Pay"
        oRpItm.Abbreviation = "Net Pay"
        oRpItm.Family = RpItemFamily.YtdTotalBalance
        oRpItm.IdItem = 4
        lstOther.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "Total Hours"
        oRpItm.Abbreviation = "Tot Hrs"
        oRpItm.Family = RpItemFamily.YtdTotalBalance
        oRpItm.IdItem = 5
        lstOther.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "Total Pieces"
        oRpItm.Abbreviation = "Tot Pcs"
        oRpItm.Family = RpItemFamily.YtdTotalBalance
        oRpItm.IdItem = 6
        lstOther.Items.Add(oRpItm)


        oRpItm = New clsRpItem
        oRpItm.Title = "Total Sales"
        oRpItm.Abbreviation = "Tot Sls"
        oRpItm.Family = RpItemFamily.YtdTotalBalance
        oRpItm.IdItem = 7
        lstOther.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "Total Taxes"
        oRpItm.Abbreviation = "Tot Tax"
        oRpItm.Family = RpItemFamily.YtdTotalBalance
        oRpItm.IdItem = 8
        lstOther.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "Total Deductions"
        oRpItm.Abbreviation = "Tot Ded"
        oRpItm.Family = RpItemFamily.YtdTotalBalance
        oRpItm.IdItem = 9
        lstOther.Items.Add(oRpItm)

        oRpItm = New clsRpItem
        oRpItm.Title = "Total Taxes and Deductions"
        oRpItm.Abbreviation = "Tax/Ded"
        oRpItm.Family = RpItemFamily.YtdTotalBalance
        oRpItm.IdItem = 10
        lstOther.Items.Add(oRpItm)
        '-------------
        mcOrdinal = 100
        ' mcOrdinal is reset just above, before any drag can start. DisplayClear then places every
        ' Active item already held by mRp onto the cell matching its line and column.
        DisplayClear()
        '--

    End Sub

    ''' <summary>
    ''' Checks the layout against the column limit, then writes settings and items. If the user
    ''' answers No to the warning, the form stays open and nothing is saved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal e_Sender As Object, _
                            ByVal e As System.EventArgs) Handles btnOK.Click

        '-- Warn user before destroying columns that are outside the limit
        Dim s_Msg As String
        Dim bFoundOutOfBounds As Boolean = False
        Dim o_RpItm As clsRpItem

        For Each o_RpItm In mRp._rpItems
            ' Column numbers are zero-based, so with 7 columns per page the last allowed ColNumber
            ' is 6, and an item at 7 or beyond is out of bounds. Deleted items are ignored here
            ' because they are not shown on the grid.
            If o_RpItm.ColNumber > CType(nudColumns.Value, Int32) - 1 _
               AndAlso o_RpItm.Status <> Status.Deleted Then
                bFoundOutOfBounds = True
                Exit For
            End If
        Next

        ' When any live item lies past the limit, the user must agree to delete such items before
        ' any setting or item is saved.
        If bFoundOutOfBounds Then
            s_Msg = "Some report items are located outside the column limit. " _
                  & " These items must either be deleted or moved to locations " _
                  & "inside the limit.  Do you want to delete these items?"


            ' Answering No returns without saving or closing, so the user can drag those items
            ' back inside the limit or raise the column count.
            If MessageBox.Show(s_Msg, _
                               "Invalid Item Location", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If

            ' This pass marks every item past the limit Deleted without checking Status, which
            ' changes nothing for items that were already Deleted.
            For Each o_RpItm In mRp._rpItems
                If o_RpItm.ColNumber > CType(nudColumns.Value, Int32) - 1 Then
                    o_RpItm.Status = Status.Deleted
                End If
            Next
        End If

        '---
        ReportPrinterBase.WriteDefaultSetting(mRpIdentifier, "Title", txtTitle.Text)
        ' The settings are written only after the column check passes, so backing out of the
        ' warning leaves the stored settings as they were.
        ReportPrinterBase.WriteDefaultSetting(mRpIdentifier, "Button", txtButton.Text)
        ReportPrinterBase.WriteDefaultSetting(mRpIdentifier, "Columns Per Page", CStr(nudColumns.Value))
        ReportPrinterBase.WriteDefaultSetting(mRpIdentifier, "Include Data", CStr(cboInclude.SelectedIndex))

        ' Every item in the collection is passed to Save through the session's connection,
        ' including those marked Deleted during this session. How each Status is stored is decided
        ' inside clsRpItem.
        For Each o_RpItm In mRp._rpItems
            Call o_RpItm.Save(AppState.Session.Co.Cmd.Connection)
        Next

        '---
        DialogResult = DialogResult.OK
        ' DialogResult is set before Close so the caller sees OK. Closing also raises FormClosing,
        ' which pops the form stack.
        Me.Close()

    End Sub
    ''' <summary>
    ''' Clear only marks every item Deleted and repaints. Nothing is removed from the collection,
    ''' and nothing reaches storage unless OK is pressed afterwards.
    ''' </summary>
    Private Sub btnClear_Click(ByVal e_Sender As Object, _
                               ByVal e As System.EventArgs) Handles btnClear.Click

        Dim o_RpItm As clsRpItem
        For Each o_RpItm In mRp._rpItems
            o_RpItm.Status = Status.Deleted
        Next
        DisplayClear()
    End Sub

    Private Sub btnCancel_Click(ByVal e_Sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnCancel.Click
        ' Cancel closes without calling Save or WriteDefaultSetting, so drops, moves and clears
        ' made while the form was open are not written by this form.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts a copy-drag from any of the five source lists. The payload is a new clsRpItem, not
    ''' the list entry itself, so the template stays in its list and can be dragged again.
    ''' </summary>
    Private Sub lstList_MouseDown(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.MouseEventArgs) _
                                  Handles lstCmp.MouseDown, _
                                          lstMan.MouseDown, _
                                          lstOther.MouseDown, _
                                          lstTax.MouseDown, _
                                          LstBox.MouseDown

        Dim LstSender As ListBox = CType(sender, ListBox)
        Dim oPt As New Point(e.X, e.Y)
        ' IndexFromPoint returns -1 when the click is not on an entry, so clicking empty list
        ' space starts no drag.
        Dim i_Index As Int32 = LstSender.IndexFromPoint(oPt)

        If i_Index >= 0 Then
            LstSender.SetSelected(i_Index, True)
            ' Each drag attempt takes the next ordinal, even if the drag is later cancelled or
            ' refused.
            mcOrdinal += 1
            Dim o_RpItmSender As clsRpItem = CType(LstSender.Items(i_Index), clsRpItem)
            ' Only Abbreviation, Family and IdItem are copied. Title is left unset on list drags,
            ' whereas drp_MouseDown copies it from the cell.
            Dim o_RpItmTarget As New clsRpItem
            o_RpItmTarget.Abbreviation = o_RpItmSender.Abbreviation
            o_RpItmTarget.Family = o_RpItmSender.Family
            o_RpItmTarget.IdItem = o_RpItmSender.IdItem
            o_RpItmTarget.RpIdentifier = mRpIdentifier
            o_RpItmTarget.Index = mcOrdinal
            ' The payload starts Deleted and becomes Active only in drp_DragDrop. An item that is
            ' never dropped is never added to the collection.
            o_RpItmTarget.Status = Status.Deleted
            Dim oDataObject As DataObject = New DataObject( _
                oDataFormat.Name, o_RpItmTarget)

            ' The family must be recorded before DoDragDrop, which does not return until the drag
            ' ends, because the DragEnter handlers read it while the drag is in progress.
            meRpItemFamily_Drag = o_RpItmSender.Family
            LstSender.DoDragDrop(oDataObject, DragDropEffects.Copy)
        End If

    End Sub
    ''' <summary>
    ''' Puts the dragged item into the target cell. The runtime raises DragDrop only when the last
    ''' DragEnter effect was not None, so the family rules are already settled when this runs.
    ''' </summary>
    Private Sub drp_DragDrop(ByVal e_Sender As Object, _
                             ByVal e As System.Windows.Forms.DragEventArgs) _
                             Handles drp00.DragDrop, _
                                     drp01.DragDrop, _
                                     drp02.DragDrop, _
                                     drp03.DragDrop, _
                                     drp04.DragDrop, _
                                     drp05.DragDrop, _
                                     drp06.DragDrop, _
                                     drp07.DragDrop, _
                                     drp08.DragDrop, _
                                     drp09.DragDrop, _
                                     drp010.DragDrop, _
                                     drp011.DragDrop, _
                                     drp10.DragDrop, _
                                     drp20.DragDrop, _
                                     drp30.DragDrop

        Dim o_RpItmTarget As New clsRpItem
        ' The sender is the DropBox that received the drop, and its LinNumber and ColNumber become
        ' the item's position.
        Dim drpTarget As DropBox = CType(e_Sender, DropBox)
        ' Data in any other format, such as text dragged in from another program, is ignored.
        If Not e.Data.GetDataPresent(oDataFormat.Name) Then Exit Sub
        '-- Check first to see if the item being dragged already exists
        '   if so, remove the original
        Dim o_Obj As clsRpItem
        ' The cell's current occupant is found by Index and marked Deleted, so a replaced item
        ' stays in the collection but is no longer displayed or checked by btnOK's column test.
        For Each o_Obj In mRp._rpItems
            If o_Obj.Index = drpTarget.RpItem.Index Then
                o_Obj.Status = Status.Deleted
                Exit For
            End If
        Next

        '-- Create a new item based on dragsource, and put into
        '   current location
        o_RpItmTarget = CType(e.Data.GetData(oDataFormat.Name), clsRpItem)
        ' The payload takes its line and column from the cell, becomes Active and is appended.
        ' DisplayClear then rebuilds every cell from the collection rather than updating just this
        ' one.
        o_RpItmTarget.LinNumber = drpTarget.LinNumber
        o_RpItmTarget.ColNumber = drpTarget.ColNumber
        o_RpItmTarget.Status = Status.Active
        o_RpItmTarget.RpIdentifier = mRpIdentifier
        mRp._rpItems.Add(o_RpItmTarget)
        DisplayClear()
    End Sub
    ''' <summary>
    ''' Columns 1 to 11 accept any family except Employee. For example, dragging Net Pay
    ''' (YtdTotalBalance) shows the copy cursor, while dragging a management item shows the no-drop
    ''' cursor and the drop is refused.
    ''' </summary>
    Private Sub drp_Enter(ByVal e_Sender As Object, _
                          ByVal e As System.Windows.Forms.DragEventArgs) _
                          Handles drp01.DragEnter, _
                                  drp02.DragEnter, _
                                  drp03.DragEnter, _
                                  drp04.DragEnter, _
                                  drp05.DragEnter, _
                                  drp06.DragEnter, _
                                  drp07.DragEnter, _
                                  drp08.DragEnter, _
                                  drp09.DragEnter, _
                                  drp010.DragEnter, _
                                  drp011.DragEnter

        ' Cells beyond the column limit have AllowDrop set to False by Display, so this handler
        ' and drp_Moved are not reached for them.
        If meRpItemFamily_Drag = RpItemFamily.Employee Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Copy
        End If

    End Sub

    ''' <summary>
    ''' Applies the inverse rule to the four column-0 cells: only Employee items are accepted there.
    ''' It handles DragEnter for drp00, drp10, drp20 and drp30.
    ''' </summary>
    Private Sub drp_Moved(ByVal e_Sender As Object, _
                          ByVal e As System.Windows.Forms.DragEventArgs) _
                          Handles drp00.DragEnter, _
                                  drp10.DragEnter, _
                                  drp20.DragEnter, _
                                  drp30.DragEnter

        If meRpItemFamily_Drag = RpItemFamily.Employee Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub
    ''' <summary>
    ''' Starts a move-drag from a filled grid cell. The check against the collection skips empty
    ''' cells, whose RpItem is a blank placeholder that is not in the list.
    ''' </summary>
    Private Sub drp_MouseDown(ByVal e_Sender As Object, _
                              ByVal e As System.Windows.Forms.MouseEventArgs) _
                              Handles drp00.MouseDown, _
                                      drp01.MouseDown, _
                                      drp02.MouseDown, _
                                      drp03.MouseDown, _
                                      drp04.MouseDown, _
                                      drp05.MouseDown, _
                                      drp06.MouseDown, _
                                      drp07.MouseDown, _
                                      drp08.MouseDown, _
                                      drp09.MouseDown, _
                                      drp010.MouseDown, _
                                      drp011.MouseDown, _
                                      drp10.MouseDown, _
                                      drp20.MouseDown, _
                                      drp30.MouseDown

        Dim drpSource As DropBox = CType(e_Sender, DropBox)
        If Not mRp._rpItems.Contains(drpSource.RpItem) Then Exit Sub
        ' A new ordinal gives the moved copy its own Index, distinct from the original it
        ' replaces.
        mcOrdinal += 1

        '-- Create a new object for drag target
        Dim o_RpItmTarget As New clsRpItem
        ' Unlike list drags, Title is copied here too. The copy starts Deleted and becomes Active
        ' only if it is dropped on an accepting cell.
        o_RpItmTarget.Family = drpSource.RpItem.Family
        o_RpItmTarget.IdItem = drpSource.RpItem.IdItem
        o_RpItmTarget.Title = drpSource.RpItem.Title
        o_RpItmTarget.Abbreviation = drpSource.RpItem.Abbreviation
        o_RpItmTarget.RpIdentifier = mRpIdentifier
        o_RpItmTarget.Index = mcOrdinal
        o_RpItmTarget.Status = Status.Deleted

        '-- Check first to see if the item being dragged already exists
        '   UPDATE: Determine its Family for the purpose of limiting drag targets
        Dim o_RpItemFromObject As clsRpItem
        ' Moving a cell's item marks the original Deleted before the drag starts. If the drop does
        ' not land in an open cell, the item stays Deleted, so dragging it off the grid removes
        ' it.
        For Each o_RpItemFromObject In mRp._rpItems
            ' Index identifies the original in the collection. Besides being marked Deleted, its
            ' Family becomes the drag family, so the DragEnter rules apply to moves just as they
            ' do to list drags.
            If o_RpItemFromObject.Index = drpSource.RpItem.Index Then
                o_RpItemFromObject.Status = Status.Deleted
                meRpItemFamily_Drag = o_RpItemFromObject.Family
                Exit For
            End If
        Next
        '--
        drpSource.RpItem = New clsRpItem

        ' The source cell has just been blanked, so it already looks empty while the item is in
        ' motion, and it stays empty if the drop is refused.
        Dim oDataObject As DataObject = New DataObject( _
            oDataFormat.Name, o_RpItmTarget)

        ' Only Copy is offered, matching the effect the DragEnter handlers set. The move itself
        ' comes from the Deleted mark above, not from DragDropEffects.Move.
        drpSource.DoDragDrop(oDataObject, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. First every DropBox gets a blank item, then each Active item
    ''' is assigned to the DropBox whose LinNumber and ColNumber match. Only the form's direct child
    ''' controls are visited.
    ''' </summary>
    Private Sub DisplayClear()
        'Clear display
        Dim c_Ctr As Control
        For Each c_Ctr In Controls
            If TypeOf c_Ctr Is DropBox Then
                CType(c_Ctr, DropBox).RpItem = New clsRpItem
            End If
        Next

        Dim oRpItm As clsRpItem
        For Each oRpItm In mRp._rpItems
            ' Deleted items are skipped, so replaced, moved-away and cleared items vanish from the
            ' grid while staying in the collection. An Active item whose position matches no
            ' DropBox is not shown. If two Active items share a cell, the one later in the
            ' collection ends up displayed.
            If oRpItm.Status = Status.Active Then
                For Each c_Ctr In Controls
                    If TypeOf c_Ctr Is DropBox Then
                        If CType(c_Ctr, DropBox).LinNumber = oRpItm.LinNumber _
                                And CType(c_Ctr, DropBox).ColNumber = oRpItm.ColNumber Then
                            CType(c_Ctr, DropBox).RpItem = oRpItm
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    Private Sub lblTextBox_Validating(ByVal e_Sender As Object, _
                        ByVal e As System.ComponentModel.CancelEventArgs) _
                        Handles txtTitle.Validating, _
                        txtButton.Validating

        ' When the user's auto-capitals setting is on, the title and button text pass through
        ' cGen.ProperNoun as focus leaves them. The text is rewritten, never rejected, since
        ' e.Cancel is left alone.
        If AppState.User.Setting_AutoCapitals Then CType(e_Sender, Windows.Forms.TextBox).Text = cGen.ProperNoun(CType(e_Sender, Windows.Forms.TextBox).Text)

    End Sub
    Private Sub lblTextbox_Keypress(ByVal e_Sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtTitle.KeyPress, _
                txtButton.KeyPress, _
                lstOther.KeyPress, _
                lstMan.KeyPress, _
                cboInclude.KeyPress, _
                nudColumns.KeyPress, _
                lstCmp.KeyPress, _
                lstTax.KeyPress, _
                LstBox.KeyPress


        ' Character 13 is Enter. With the tab-on-enter setting, Enter moves focus onward and
        ' Handled stops further processing of the key. The same handler covers the text boxes,
        ' lists, combo box and column spinner.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal e_Sender As Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnHelp.Click
        Call ShowHelp()
    End Sub
    Private Sub frmCoCmbSetup_HelpRequested(ByVal e_Sender As Object, _
                                            ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                            Handles Me.HelpRequested
        ' Marking the event handled keeps the F1 request from also going to parent controls. The
        ' button and F1 both open the same topic through ShowHelp.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "RpCM1099_Setup")
    End Sub

    Private Sub nudColumns_ValueChanged( _
                                        ByVal e_Sender As Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles nudColumns.ValueChanged
        ' Each change of the column count repaints the grid limits once Load has set mbLoading.
        ' Items in the collection are untouched until btnOK checks them.
        Call Display()
    End Sub
#End Region

#Region " Private Methods"
    ''' <summary>
    ''' Applies the column limit to the grid without looking at any items. The arrays declared with
    ''' 11 hold 12 entries, indices 0 to 11, one per grid column.
    ''' </summary>
    Private Sub Display()

        Dim bEnabled(11) As Boolean
        Dim icol As Int32
        Dim maxcol As Int32
        Dim clrBackColor(11) As System.Drawing.Color
        Dim clrForeColor(11) As System.Drawing.Color
        Dim sText(11) As String

        ' Returns while mbLoading is False, which covers the ValueChanged raised when Load assigns
        ' nudColumns.Value.
        If Not mbLoading Then Exit Sub

        ' Example: with 7 columns maxcol is 6, so columns 0 to 6 get Window colour, the -----
        ' placeholder and AllowDrop True. Columns 7 to 11 get Control colour, empty text and
        ' AllowDrop False.
        maxcol = CType(nudColumns.Value, Int32) - 1
        For icol = 0 To 11
            If icol <= maxcol Then
                bEnabled(icol) = True
                clrBackColor(icol) = SystemColors.Window
                ' The fore-colour array is applied to the labels' BackColor, and in both branches
                ' it equals the cell colour, so the labels match their column's shading.
                clrForeColor(icol) = SystemColors.Window
                sText(icol) = "-----"
            Else
                bEnabled(icol) = False
                clrBackColor(icol) = SystemColors.Control
                clrForeColor(icol) = SystemColors.Control
                sText(icol) = ""
            End If
        Next

        ' Column 0 has no placeholder labels. All four of its cells follow bEnabled(0) and
        ' clrBackColor(0); drp00 is set here and drp10, drp20 and drp30 at the end.
        drp00.BackColor = clrBackColor(0)
        drp00.AllowDrop = bEnabled(0)

        drp01.BackColor = clrBackColor(1)
        drp01.AllowDrop = bEnabled(1)

        ' Each of columns 1 to 11 has one drop cell plus three placeholder labels, and all three
        ' take that column's colour and text.
        lbl11.BackColor = clrForeColor(1)
        lbl11.Text = sText(1)
        lbl21.BackColor = clrForeColor(1)
        lbl21.Text = sText(1)
        lbl31.BackColor = clrForeColor(1)
        lbl31.Text = sText(1)


        drp02.BackColor = clrBackColor(2)
        drp02.AllowDrop = bEnabled(2)

        lbl12.BackColor = clrForeColor(2)
        lbl12.Text = sText(2)
        lbl22.BackColor = clrForeColor(2)
        lbl22.Text = sText(2)
        lbl32.BackColor = clrForeColor(2)
        lbl32.Text = sText(2)


        drp03.BackColor = clrBackColor(3)
        drp03.AllowDrop = bEnabled(3)

        lbl13.BackColor = clrForeColor(3)
        lbl13.Text = sText(3)
        lbl23.BackColor = clrForeColor(3)
        lbl23.Text = sText(3)
        lbl33.BackColor = clrForeColor(3)
        lbl33.Text = sText(3)


        drp04.BackColor = clrBackColor(4)
        drp04.AllowDrop = bEnabled(4)

        lbl14.BackColor = clrForeColor(4)
        lbl14.Text = sText(4)
        lbl24.BackColor = clrForeColor(4)
        lbl24.Text = sText(4)
        lbl34.BackColor = clrForeColor(4)
        lbl34.Text = sText(4)

        drp05.BackColor = clrBackColor(5)
        drp05.AllowDrop = bEnabled(5)

        lbl15.BackColor = clrForeColor(5)
        lbl15.Text = sText(5)
        lbl25.BackColor = clrForeColor(5)
        lbl25.Text = sText(5)
        lbl35.BackColor = clrForeColor(5)
        lbl35.Text = sText(5)

        drp06.BackColor = clrBackColor(6)
        drp06.AllowDrop = bEnabled(6)

        lbl16.BackColor = clrForeColor(6)
        lbl16.Text = sText(6)
        lbl26.BackColor = clrForeColor(6)
        lbl26.Text = sText(6)
        lbl36.BackColor = clrForeColor(6)
        lbl36.Text = sText(6)

        drp07.BackColor = clrBackColor(7)
        drp07.AllowDrop = bEnabled(7)

        lbl17.BackColor = clrForeColor(7)
        lbl17.Text = sText(7)
        lbl27.BackColor = clrForeColor(7)
        lbl27.Text = sText(7)
        lbl37.BackColor = clrForeColor(7)
        lbl37.Text = sText(7)


        drp08.BackColor = clrBackColor(8)
        drp08.AllowDrop = bEnabled(8)

        lbl18.BackColor = clrForeColor(8)
        lbl18.Text = sText(8)
        lbl28.BackColor = clrForeColor(8)
        lbl28.Text = sText(8)
        lbl38.BackColor = clrForeColor(8)
        lbl38.Text = sText(8)

        drp09.BackColor = clrBackColor(9)
        drp09.AllowDrop = bEnabled(9)

        lbl19.BackColor = clrForeColor(9)
        lbl19.Text = sText(9)
        lbl29.BackColor = clrForeColor(9)
        lbl29.Text = sText(9)
        lbl39.BackColor = clrForeColor(9)
        lbl39.Text = sText(9)

        drp010.BackColor = clrBackColor(10)
        drp010.AllowDrop = bEnabled(10)

        lbl110.BackColor = clrForeColor(10)
        lbl110.Text = sText(10)
        lbl210.BackColor = clrForeColor(10)
        lbl210.Text = sText(10)
        lbl310.BackColor = clrForeColor(10)
        lbl310.Text = sText(10)

        drp011.BackColor = clrBackColor(11)
        drp011.AllowDrop = bEnabled(11)

        lbl111.BackColor = clrForeColor(11)
        lbl111.Text = sText(11)
        lbl211.BackColor = clrForeColor(11)
        lbl211.Text = sText(11)
        lbl311.BackColor = clrForeColor(11)
        lbl311.Text = sText(11)

        ' Turning AllowDrop off for a column only blocks new drops there. Items already placed in
        ' greyed-out columns stay Active until btnOK offers to delete them.
        drp10.BackColor = clrBackColor(0)
        drp10.AllowDrop = bEnabled(0)

        drp20.BackColor = clrBackColor(0)
        drp20.AllowDrop = bEnabled(0)

        drp30.BackColor = clrBackColor(0)
        drp30.AllowDrop = bEnabled(0)

    End Sub

#End Region

End Class
End Namespace
