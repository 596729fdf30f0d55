' Lets the user choose which fields print on company, employee or Form 1099 recipient labels, in
' what order, and with which name format. Init fills lstItems with the source fields for the label
' kind in _Id, loads the saved items into _Items and calls UpdateBox, which rebuilds lstLabel from
' the active entries of _Items. Add, double-click and drag-and-drop append copies of a source
' entry to _Items, Remove marks an entry Closed, and the move buttons reorder lstLabel only. OK
' writes the name format, numbers each item's line from its lstLabel position, saves every entry
' of _Items and closes the form. Entries in lstLabel and _Items are matched by Index, so Index
' must be unique within _Items.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmSpLabelsSet

#Region " Friend meths "

    ''' <summary>
    ''' Init branches on _Id to choose the source fields and the window title, so _Id is set first.
    ''' Both steps run after InitializeComponent because Init fills controls that it creates.
    ''' </summary>
    Friend Sub New(ByVal aRpId As cEnum.RpIdentifier)

        ' This call is required by the Windows Form Designer
        InitializeComponent()

        _Id = aRpId

        Init()

    End Sub

#End Region

#Region " Private members "

    ''' <summary>
    ''' Working set of label items for this label kind: the stored ones plus any added in this
    ''' session. Removed entries stay here with Closed status rather than being deleted, and
    ''' UpdateBox shows only the Active ones.
    ''' </summary>
    Private _Items As ArrayList = New ArrayList 'array of items
    ''' <summary>
    ''' Counter for the Index of newly created items. It is incremented before use, so the first new
    ''' item gets 101. Each mouse-down on an lstItems entry also uses up a number, even when no drop
    ''' follows.
    ''' </summary>
    Private _NewItemIndex As Integer = 100

    Private Const cxDataFormat As String = "RpItemFormat"

    ''' <summary>
    ''' GetFormat registers the custom format name with Windows if it is not yet known. The same
    ''' name puts the item on the drag in lstItems_MouseDown and takes it off again in
    ''' lstLabel_DragDrop.
    ''' </summary>
    Private _Format As DataFormats.Format = DataFormats.GetFormat(cxDataFormat)

    ''' <summary>
    ''' Label kind this form edits. It selects the fields offered, the stored items loaded, the
    ''' connection used for saving and the layout report opened by the link.
    ''' </summary>
    Private _Id As cEnum.RpIdentifier

    ''' <summary>
    ''' Name format read from the default settings; UpdateBox uses it to preselect the matching
    ''' FormatCombo entry.
    ''' </summary>
    Private _NameFormat As cEnum.FormatName

#End Region

#Region " Private methods "

    ''' <summary>
    ''' Builds the source list, fills the name-format choices and loads the stored label items. The
    ''' entries in lstItems are never saved themselves; only copies added to _Items are saved.
    ''' </summary>
    Private Sub Init()

        'standard fields
        Dim obj As clsRpItem

        lstItems.DisplayMember = "Title"

        ' Each label kind gets its own source fields and window title. Any other _Id gets only the
        ' common field added after the Select.
        Select Case _Id
            Case cEnum.RpIdentifier.rpCOLabels
                Text = " Company Labels Setup"

                ' Company labels offer no name format choice, so its label and combo are hidden.
                lblFormat.Visible = False
                FormatCombo.Visible = False

                '20140114 added fields
                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manCoFax)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manCoFax)
                lstItems.Items.Add(obj)

                '20110323
                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manCoFEIN)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manCoFEIN)
                lstItems.Items.Add(obj)

                '20150709 added fields
                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manCoName1)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manCoName1)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manCoName2)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manCoName2)
                lstItems.Items.Add(obj)


                ' Both address entries use family rpLabels with item AddressFull and differ only
                ' in title. Once added to the label, UpdateBox retitles them from the label item,
                ' so in lstLabel they show the same title.
                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpLabels, cEnum.RpLabelItem.AddressFull)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manCoAddr1)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpLabels, cEnum.RpLabelItem.AddressFull)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manCoAddr2)
                lstItems.Items.Add(obj)
                '20150709 end 

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manCoQuery)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manCoQuery)
                lstItems.Items.Add(obj)

            ' Employee labels offer identifier, account, name, department, alternate fields, both
            ' address entries, locator code and emergency contact, in that order.
            Case cEnum.RpIdentifier.rpEELabels
                Text = " Employee Labels Setup"

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmId)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmId)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmAcctNo)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmAcctNo)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmName)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmName)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmDeptName)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmDeptName)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmAltFld1)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmAltFld1)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmAltFld2)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmAltFld2)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpLabels, cEnum.RpLabelItem.AddressFull)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmAddress1)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpLabels, cEnum.RpLabelItem.AddressFull)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmAddress2)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmLocatorCode)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmLocatorCode)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmEmergencyContact)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmEmergencyContact)
                lstItems.Items.Add(obj)

                ' The eight employee custom fields, slots 0 to 7, are offered only when this
                ' program feature is on. Each title comes from the clsCoCustom record for its
                ' slot, and IdItem keeps the slot number so that UpdateBox can reload the title
                ' later.
                If AppState.Program.Feature(cEnum.ProgramFeature.pfEmCustomFlds) Then
                    Dim objc As clsCoCustom

                    objc = New clsCoCustom(cEnum.RecordCategory.Employee, 0)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanCustom
                    obj.IdItem = 0
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Employee, 1)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanCustom
                    obj.IdItem = 1
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Employee, 2)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanCustom
                    obj.IdItem = 2
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Employee, 3)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanCustom
                    obj.IdItem = 3
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Employee, 4)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanCustom
                    obj.IdItem = 4
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Employee, 5)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanCustom
                    obj.IdItem = 5
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Employee, 6)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanCustom
                    obj.IdItem = 6
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Employee, 7)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanCustom
                    obj.IdItem = 7
                    lstItems.Items.Add(obj)
                End If

            ' Recipient labels reuse the employee item numbers for identifier, name, alternate
            ' fields and address, then add the company name and address.
            Case cEnum.RpIdentifier.rpVendors1099Labels
                Text = " Form 1099 Recipient Labels Setup"

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmId)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmId)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmName)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmName)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmAltFld1)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmAltFld1)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manEmAltFld2)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmAltFld2)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpLabels, cEnum.RpLabelItem.AddressFull)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmAddress1)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpLabels, cEnum.RpLabelItem.AddressFull)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manEmAddress2)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpmanItz, cEnum.RpManagementItem.manCoName)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manCoName)
                lstItems.Items.Add(obj)

                obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpLabels, cEnum.RpLabelItem.AddressFull)
                obj.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.manCoAddr)
                lstItems.Items.Add(obj)

                ' The same feature flag gates these custom fields, but they read the Supplier
                ' category and use the supplier custom-field family, which UpdateBox maps back to
                ' Supplier titles.
                If AppState.Program.Feature(cEnum.ProgramFeature.pfEmCustomFlds) Then
                    Dim objc As clsCoCustom

                    objc = New clsCoCustom(cEnum.RecordCategory.Supplier, 0)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanSupplierCustomFields
                    obj.IdItem = 0
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Supplier, 1)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanSupplierCustomFields
                    obj.IdItem = 1
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Supplier, 2)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanSupplierCustomFields
                    obj.IdItem = 2
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Supplier, 3)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanSupplierCustomFields
                    obj.IdItem = 3
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Supplier, 4)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanSupplierCustomFields
                    obj.IdItem = 4
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Supplier, 5)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanSupplierCustomFields
                    obj.IdItem = 5
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Supplier, 6)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanSupplierCustomFields
                    obj.IdItem = 6
                    lstItems.Items.Add(obj)

                    objc = New clsCoCustom(cEnum.RecordCategory.Supplier, 7)
                    obj = New clsRpItem()
                    obj.Title = objc.Title
                    obj.Family = cEnum.RpItemFamily.rpmanSupplierCustomFields
                    obj.IdItem = 7
                    lstItems.Items.Add(obj)
                End If
        End Select

        'common fields
        obj = New clsRpItem(_Id, cEnum.RpItemFamily.rpLabels, 0)
        ' Label item 0 is added for every label kind after the kind-specific fields, so it is
        ' always the last source entry.
        obj.Title = cGen.LabelItemAsString(0)
        lstItems.Items.Add(obj)

        'name format

        FormatCombo.DisplayMember = "Display"

        ' Each entry pairs its display text with its FormatName value in Id; btnOK saves that Id,
        ' and UpdateBox compares _NameFormat with it.
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtClsCck), cEnum.FormatName.fmtClsCck))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtLastNm), cEnum.FormatName.fmtLastNm))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtFirstNm1L), cEnum.FormatName.fmtFirstNm1L))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtFirstNmLastNm), cEnum.FormatName.fmtFirstNmLastNm))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCoCk), cEnum.FormatName.fmtCoCk))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtAccount), cEnum.FormatName.fmtAccount))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtFolder), cEnum.FormatName.fmtFolder))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsLnmFnmMin), cEnum.FormatName.fmtCsLnmFnmMin))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsLnm2FnmMin), cEnum.FormatName.fmtCsLnm2FnmMin))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsFnmLnm), cEnum.FormatName.fmtCsFnmLnm))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsFnm1LLnm), cEnum.FormatName.fmtCsFnm1LLnm))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsFnm2LLnm), cEnum.FormatName.fmtCsFnm2LLnm))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsFnm1LMinMnmLnm), cEnum.FormatName.fmtCsFnm1LMinMnmLnm))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsFnm2LMinMnmLnm), cEnum.FormatName.fmtCsFnm2LMinMnmLnm))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsNNnm), cEnum.FormatName.fmtCsNNnm))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsN1Nnm), cEnum.FormatName.fmtCsN1Nnm))
        FormatCombo.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmtCsN2Nnm), cEnum.FormatName.fmtCsN2Nnm))


        ' Replaces the empty list created at declaration with the stored items for this label
        ' kind.
        _Items = ReportItemBase.LoadRpItems(_Id, True)

        ' The setting is stored as text holding the enum's integer, and fmtFirstNm1L is the
        ' default when nothing is stored. For example, stored text equal to CStr(fmtLastNm) goes
        ' through CInt and CType back to fmtLastNm. Stored text that is not a number makes CInt
        ' throw.
        _NameFormat = CType(CInt(ReportPrinterBase.ReadDefaultSetting(_Id, "Name Format", CStr(cEnum.FormatName.fmtFirstNm1L))), cEnum.FormatName)

        'update items in the box
        UpdateBox()

    End Sub

    ''' <summary>
    ''' Rebuilds lstLabel from scratch in _Items order and refreshes each active item's Title from
    ''' its family and IdItem. It then enables the name format choice and selects the saved format
    ''' when a name item is present. Whenever this runs, any order set by the move buttons is
    ''' replaced by _Items order.
    ''' </summary>
    Private Sub UpdateBox()

        Dim i As Integer
        Dim f As Boolean
        Dim A As cListItem

        lstLabel.DisplayMember = "Title"
        lstLabel.Items.Clear()

        For Each obj As clsRpItem In _Items
            If obj.Status = cEnum.Status.Active Then
                Select Case obj.Family
                    Case cEnum.RpItemFamily.rpmanItz
                        ' IdItem is narrowed with CShort before the enum conversion, so it must
                        ' fit in 16 bits.
                        obj.Title = cGen.ManagementItemAsString(CType(CShort(obj.IdItem), cEnum.RpManagementItem))
                    Case cEnum.RpItemFamily.rpLabels
                        obj.Title = cGen.LabelItemAsString(CShort(obj.IdItem))
                    Case cEnum.RpItemFamily.rpmanCustom
                        ' Custom field titles are read again on every rebuild, so a renamed custom
                        ' field shows its current title.
                        obj.Title = clsCoCustom.LoadTitle(cEnum.RecordCategory.Employee, obj.IdItem)
                    Case cEnum.RpItemFamily.rpmanSupplierCustomFields
                        obj.Title = clsCoCustom.LoadTitle(cEnum.RecordCategory.Supplier, obj.IdItem)
                End Select

                lstLabel.Items.Add(obj)
                ' The name format is enabled only while an active management item with IdItem 2
                ' is on the label.
                If obj.Family = cEnum.RpItemFamily.rpmanItz AndAlso obj.IdItem = 2 Then f = True 'employee name is selected
            End If
        Next

        ' f starts False, so with no active name item, or an empty _Items, the format controls are
        ' disabled.
        lblFormat.Enabled = f
        FormatCombo.Enabled = f

        ' Clearing the selection also makes btnOK skip writing the Name Format setting.
        If Not f Then
            'employee name fields is not selected
            FormatCombo.SelectedIndex = -1
        Else
            'find selected format type
            For i = 0 To FormatCombo.Items.Count - 1
                ' If no entry's Id equals _NameFormat, the loop ends without selecting anything,
                ' and the combo keeps whatever selection it had.
                A = CType(FormatCombo.Items.Item(i), cListItem)
                If A.Id = _NameFormat Then
                    FormatCombo.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

    End Sub

#End Region

#Region " Event handlers "

    ''' <summary>
    ''' Closes without saving; changes made to _Items are dropped with the form.
    ''' </summary>
    Private Sub Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Also handles double-click on lstItems. The copy gets a fresh Index from _NewItemIndex, so
    ''' Remove and btnOK can tell it apart from other entries for the same field, and the same field
    ''' can be added more than once. LinNumber 0 is a placeholder until btnOK numbers the lines.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstItems.DoubleClick, btnAdd.Click

        If lstItems.SelectedIndex < 0 Then Exit Sub

        Dim objSrc As clsRpItem = CType(lstItems.SelectedItem, clsRpItem)
        Dim obj As New clsRpItem()
        obj.Title = objSrc.Title
        obj.Family = objSrc.Family
        obj.IdItem = objSrc.IdItem

        _NewItemIndex += 1
        obj.Index = _NewItemIndex
        obj.LinNumber = 0
        obj.Status = cEnum.Status.Active
        obj.RpIdentifier = _Id
        _Items.Add(obj)

        UpdateBox()

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        If lstLabel.SelectedIndex < 0 Then Exit Sub

        ' Matches on Index and stops at the first match. The entry is marked Closed rather than
        ' removed, and since btnOK saves every entry of _Items, it is saved with that status.
        For Each obj As clsRpItem In _Items
            If obj.Index = (CType(lstLabel.SelectedItem, clsRpItem).Index) Then
                obj.Status = cEnum.Status.Closed
                Exit For
            End If
        Next

        UpdateBox()

    End Sub

    ''' <summary>
    ''' The name format is written only when a combo entry is selected, which UpdateBox allows only
    ''' while a name item is on the label.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click


        Dim i As Integer

        If FormatCombo.SelectedIndex >= 0 Then
            ReportPrinterBase.WriteSetting(_Id, "**", 0, 6, "Name Format", CStr(CType(FormatCombo.SelectedItem, cListItem).Id))
        End If

        'update LinNumber property
        For i = 0 To lstLabel.Items.Count - 1
            ' For each position i in lstLabel, the entry in _Items with the same Index gets
            ' LinNumber i. For example, if lstLabel holds items with Index 5 and then 101, they
            ' get LinNumber 0 and 1. Closed entries are not in lstLabel and keep their earlier
            ' LinNumber.
            For Each obj As clsRpItem In _Items
                If obj.Index = CType(lstLabel.Items(i), clsRpItem).Index Then
                    obj.LinNumber = i
                End If
            Next
        Next

        ' Every entry is saved, Closed ones included. Company labels save through the Pg session
        ' connection, which is opened and closed around each save. Other kinds use the company
        ' command's connection as it stands, without opening it here.
        For Each obj As clsRpItem In _Items
            Select Case _Id
                Case cEnum.RpIdentifier.rpCOLabels
                    AppState.Session.Pg.Connection.Open()
                    obj.Save(AppState.Session.Pg.Connection)
                    AppState.Session.Pg.Connection.Close()
                Case Else
                    obj.Save(AppState.Session.Co.Cmd.Connection)
            End Select
        Next

        _Items.Clear()
        ' Reloads the stored items just before the form closes.
        _Items = ReportItemBase.LoadRpItems(_Id, True)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Starts a drag from lstItems that carries a Closed copy of the clicked field with a fresh
    ''' Index; the drop handler makes it Active. A press outside any entry gives -1 and starts no
    ''' drag. DoDragDrop does not return until the drag ends.
    ''' </summary>
    Private Sub lstItems_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstItems.MouseDown

        'when user clicks on the item, finds out which one and sets it as selected
        Dim i As Integer = lstItems.IndexFromPoint(e.X, e.Y)
        If i < 0 Then Exit Sub
        lstItems.SetSelected(i, True)

        _NewItemIndex += 1

        Dim objSrc As clsRpItem = CType(lstItems.Items(i), clsRpItem)
        Dim o As New clsRpItem

        o.Title = objSrc.Title
        o.Family = objSrc.Family
        o.IdItem = objSrc.IdItem
        o.RpIdentifier = _Id
        o.Index = _NewItemIndex
        ' A copy that is never dropped is not added to _Items; lstLabel_DragDrop switches a
        ' dropped copy to Active.
        o.Status = cEnum.Status.Closed

        'initialize the drag and drop operation
        Dim m As New DataObject(_Format.Name, o)
        lstItems.DoDragDrop(m, DragDropEffects.Copy)


    End Sub

    ''' <summary>
    ''' Accepts any drag entering lstLabel as a copy; the drop handler ignores data that lacks the
    ''' custom format.
    ''' </summary>
    Private Sub lstLabel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstLabel.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Shows the copy effect while a drag passes over lstItems, where the drag starts.
    ''' </summary>
    Private Sub lstLabel_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstItems.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub lstLabel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstLabel.DragDrop

        Dim o As New clsRpItem()

        ' GetData returns Nothing when the drag carries no data in the custom format, so such
        ' drops change nothing.
        o = CType(e.Data.GetData(_Format.Name), clsRpItem)
        If o Is Nothing Then Exit Sub

        'prepare for insert
        o.LinNumber = 0
        o.ColNumber = 0
        o.Status = cEnum.Status.Active
        o.RpIdentifier = _Id

        ' The dropped item is appended to _Items, so it appears last in lstLabel whatever point it
        ' was dropped on.
        _Items.Add(o)
        UpdateBox()

    End Sub

    ''' <summary>
    ''' Moves the selected label line up one place and keeps it selected, beeping when it is already
    ''' first. Only lstLabel changes. btnOK reads the order from lstLabel, but an add or remove
    ''' before OK rebuilds the list in _Items order.
    ''' </summary>
    Private Sub Up() Handles MoveUpButton.Click
        Dim iTo As Integer = lstLabel.SelectedIndex
        Dim o As clsRpItem

        If iTo < 0 Then Exit Sub

        o = CType(lstLabel.Items(lstLabel.SelectedIndex), clsRpItem)
        iTo -= 1
        If iTo >= 0 Then
            lstLabel.Items.RemoveAt(lstLabel.SelectedIndex)
            lstLabel.Items.Insert(iTo, o)
            lstLabel.SelectedIndex = iTo
        Else
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Counterpart of Up: moves the selected line down one place and beeps when it is already last.
    ''' </summary>
    Private Sub Down() Handles rptDown.Click
        Dim iTo As Integer = lstLabel.SelectedIndex
        Dim o As clsRpItem

        If iTo < 0 Then Exit Sub
        o = CType(lstLabel.Items(lstLabel.SelectedIndex), clsRpItem)
        iTo += 1
        If iTo <= lstLabel.Items.Count - 1 Then
            lstLabel.Items.RemoveAt(lstLabel.SelectedIndex)
            lstLabel.Items.Insert(iTo, o)
            lstLabel.SelectedIndex = iTo
        Else
            Beep()
        End If
    End Sub

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the request handled stops it passing on to a parent control, so F1 opens the same
    ''' topic as the Help button.
    ''' </summary>
    Private Sub frmSpLabelsWrite_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "SysLabelSetup")
    End Sub

#End Region

#End Region

#Region " Event handlers (subs for linklabel) "

    ''' <summary>
    ''' Opens the layout editor of the report that matches the label kind; for any other _Id the
    ''' link does nothing.
    ''' </summary>
    Private Sub lnk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLayout.LinkClicked

        Dim wl As CompanyLabelReport
        Dim we As EmployeeLabelReport
        Dim w1 As Form1099LabelReport

        Select Case _Id
            Case cEnum.RpIdentifier.rpCOLabels
                wl = New CompanyLabelReport
                wl.ShowLayoutEditor(True)
            Case cEnum.RpIdentifier.rpEELabels
                we = New EmployeeLabelReport
                we.ShowLayoutEditor(True)
            Case cEnum.RpIdentifier.rpVendors1099Labels
                w1 = New Form1099LabelReport
                w1.ShowLayoutEditor(True)
        End Select

    End Sub

#End Region

End Class
End Namespace
