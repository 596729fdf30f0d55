' Lets the user pick up to two deduction items for a certified project by dragging them from a
' list into two drop boxes. Load fills the list with a state withholding entry, the matching
' deduction rows from the database and a blank entry, then turns the project's two saved ids into
' items for the boxes. The fields CoDed_1O and CoDed_2O hold the chosen items, and SetObjectValues
' copies them into the boxes after every change. Dragging out of a box empties it, and dropping
' into a box replaces its item. OK writes the item ids and the checkbox back to the project, while
' Cancel closes without writing.
Imports RenbeTix.Support
Imports RenbeTix.cCertifiedProject
Imports RenbeTix.Support.cEnum
Namespace Reports
Friend Class DeductionSetupForm

    ''' <summary>
    ''' The project is read on Load and written only by OK, so closing any other way leaves it
    ''' unchanged.
    ''' </summary>
    Private cpj As RenbeTix.cCertifiedProject
    '
    Private CoDed_1O As clsRpItem
    Private CoDed_2O As clsRpItem
    '
    Private rpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    ''' <summary>
    ''' Only stores the project; the list and boxes are filled later, in Load.
    ''' </summary>
    Friend Sub New(ByVal CertifiedProject As RenbeTix.cCertifiedProject)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        cpj = CertifiedProject

    End Sub

    Private Sub frmCertified_ProjSetup_Ded_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DeductionList.Items.Clear()

        ' The list shows each item's Title; Abbreviation is what the drop boxes are given.
        DeductionList.DisplayMember = "Title"
        Dim dr As OleDb.OleDbDataReader
        Dim rpItem As clsRpItem

        'state w/h
        rpItem = New clsRpItem
        rpItem.Title = "State Withholding"
        rpItem.Abbreviation = CertItemAbbreviation(ppCertItem.StateWithholding)
        rpItem.Family = RpItemFamily.Withholding
        ' The fixed id 1001 marks state withholding, and Load matches the project's saved ids
        ' against it below.
        rpItem.IdItem = 1001
        DeductionList.Items.Add(rpItem)

        'other deductions
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation " _
                & "FROM aCoDed " _
                & "WHERE Payer = " & 1 _
                & " AND Id = IdHook " _
                & "AND Status = " & 1 _
                & " AND Anchor <> " & 5 _
                & " AND Anchor <> " & 7 _
                & " AND Anchor <> " & 1 _
                & " AND Anchor <> " & 2 _
                & " AND Anchor <> " & 3 _
                & " AND Anchor <> " & 9 _
                & " AND Anchor <> " & 10 _
                & " AND Anchor <> " & 11 _
                & " ORDER BY ListPosition"
        ' Rows are kept only when Payer and Status equal 1, Id equals IdHook and Anchor is none of
        ' the listed values, in ListPosition order.
        dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
        Try
            Do While dr.Read
                rpItem = New clsRpItem
                rpItem.Title = dr.Item("Title")
                rpItem.Abbreviation = dr.Item("Abbreviation")
                rpItem.Family = RpItemFamily.Other
                ' The id is converted to Short, so an id outside that range throws here.
                rpItem.IdItem = CType(dr.Item("Id"), Short)
                DeductionList.Items.Add(rpItem)
            Loop
        Finally
            ' The reader is closed even when a read throws, so it is not left open on the shared
            ' command.
            dr.Close()
        End Try

        'Blank
        rpItem = New clsRpItem
        rpItem.Title = CertItemAbbreviation(ppCertItem.Blank)
        rpItem.Abbreviation = CertItemAbbreviation(ppCertItem.Blank)
        rpItem.Family = RpItemFamily.Blank
        ' Id 0 is the blank choice, and Load reads a saved id of 0 back as blank.
        rpItem.IdItem = 0
        DeductionList.Items.Add(rpItem)
        '
        'drp1
        If cpj.IdCoDed_1 = 0 Then
            CoDed_1O = New clsRpItem(RpIdentifier.RpItem, RpItemFamily.Blank, 0)
            CoDed_1O.Abbreviation = CertItemAbbreviation(ppCertItem.Blank)
        ElseIf cpj.IdCoDed_1 = 1001 Then
            CoDed_1O = New clsRpItem(RpIdentifier.RpItem, RpItemFamily.Withholding, 1001)
            CoDed_1O.Abbreviation = CertItemAbbreviation(ppCertItem.StateWithholding)
        ElseIf cpj.IdCoDed_1 = 1002 Then
            CoDed_1O = New clsRpItem(RpIdentifier.RpItem, RpItemFamily.Withholding, 1002)
            CoDed_1O.Abbreviation = CertItemAbbreviation(ppCertItem.LocalWithholding)
        Else
            ' Any other id is treated as a database deduction, and its abbreviation is looked up
            ' by id.
            CoDed_1O = New clsRpItem(RpIdentifier.RpItem, RpItemFamily.Other, cpj.IdCoDed_1)
            CoDed_1O.Abbreviation = Deduction.GetAbbreviation(cpj.IdCoDed_1)
        End If

        'drp2
        If cpj.IdCoDed_2 = 0 Then
            CoDed_2O = New clsRpItem(RpIdentifier.RpItem, RpItemFamily.Blank, 0)
            CoDed_2O.Abbreviation = CertItemAbbreviation(ppCertItem.Blank)
        ElseIf cpj.IdCoDed_2 = 1001 Then
            CoDed_2O = New clsRpItem(RpIdentifier.RpItem, RpItemFamily.Withholding, 1001)
            CoDed_2O.Abbreviation = CertItemAbbreviation(ppCertItem.StateWithholding)
        ElseIf cpj.IdCoDed_2 = 1002 Then
            CoDed_2O = New clsRpItem(RpIdentifier.RpItem, RpItemFamily.Withholding, 1002)
            CoDed_2O.Abbreviation = CertItemAbbreviation(ppCertItem.LocalWithholding)
        Else
            CoDed_2O = New clsRpItem(RpIdentifier.RpItem, RpItemFamily.Other, cpj.IdCoDed_2)
            CoDed_2O.Abbreviation = Deduction.GetAbbreviation(cpj.IdCoDed_2)
        End If

        ' Both boxes only show their items after this call.
        Me.SetObjectValues()

        IncludeDedCheckBox.Checked = cpj.IncludeDedList

    End Sub

    ''' <summary>
    ''' A click below the last item gives an index of -1, so no drag starts.
    ''' </summary>
    Private Sub drp_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DeductionList.MouseDown
        '*******************************************************************
        'the source in the drag operation
        '*******************************************************************
        Dim box As ListBox = DirectCast(sender, ListBox), index As Integer
        Dim point As System.Drawing.Point = New Drawing.Point(e.X, e.Y)
        index = box.IndexFromPoint(point)
        If index >= 0 Then
            box.SetSelected(index, True)
            'source block
            Dim rpItemO As clsRpItem = DirectCast(box.Items(index), clsRpItem)
            ' The drag carries a new item with copied fields rather than the list's own object, so
            ' a later change to a box never reaches the list.
            Dim source As clsRpItem = New clsRpItem
            source.Abbreviation = rpItemO.Abbreviation
            source.Family = rpItemO.Family
            source.IdItem = rpItemO.IdItem
            source.Status = cEnum.Status.Active
            'data object
            Dim data As DataObject = New DataObject(rpItemFormat.Name, source)
            '
            box.DoDragDrop(data, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' The dropped item replaces the first box's item and both boxes are redrawn.
    ''' </summary>
    Private Sub drp1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FirstDropBox.DragDrop
        '*******************************************************************
        'on drop in destination control
        '*******************************************************************
        'object received from parent
        CoDed_1O = DirectCast(e.Data.GetData(rpItemFormat.Name), clsRpItem)
        'update display
        Me.SetObjectValues()

    End Sub

    ''' <summary>
    ''' Same as the first box's drop, for the second box.
    ''' </summary>
    Private Sub drp2_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SecondDropBox.DragDrop
        '*******************************************************************
        'on drop in destination control
        '*******************************************************************
        'object received from parent
        CoDed_2O = DirectCast(e.Data.GetData(rpItemFormat.Name), clsRpItem)
        'update display
        Me.SetObjectValues()

    End Sub

    Private Sub drp_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FirstDropBox.DragEnter, SecondDropBox.DragEnter
        ' Data that carries no item, such as text or a file from another program, is refused.
        If e.Data.GetDataPresent(rpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The box is emptied before the drag starts, so dropping on the other box moves the item,
    ''' dropping back here restores it and dropping anywhere else leaves this box empty.
    ''' </summary>
    Private Sub drp1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FirstDropBox.MouseDown
        '*******************************************************************
        'the source in the drag operation
        '*******************************************************************
        'source block
        Dim source As clsRpItem = New clsRpItem
        source.Family = FirstDropBox.RpItem.Family
        source.IdItem = FirstDropBox.RpItem.IdItem
        source.Abbreviation = FirstDropBox.RpItem.Abbreviation
        source.Status = cEnum.Status.Active
        'default object for current owner
        CoDed_1O = New clsRpItem
        FirstDropBox.RpItem = New clsRpItem
        'source -> data object
        Dim data As DataObject = New DataObject(rpItemFormat.Name, source)
        '
        FirstDropBox.DoDragDrop(data, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Same as the first box, but the item's Title is copied as well.
    ''' </summary>
    Private Sub drp2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SecondDropBox.MouseDown
        '*******************************************************************
        'the source in the drag operation
        '*******************************************************************
        'source block
        Dim source As clsRpItem = New clsRpItem
        source.Family = SecondDropBox.RpItem.Family
        source.IdItem = SecondDropBox.RpItem.IdItem
        source.Title = SecondDropBox.RpItem.Title
        source.Abbreviation = SecondDropBox.RpItem.Abbreviation
        source.Status = cEnum.Status.Active
        'default object for current owner
        CoDed_2O = New clsRpItem
        SecondDropBox.RpItem = New clsRpItem
        'source -> data object
        Dim data As DataObject = New DataObject(rpItemFormat.Name, source)
        '
        SecondDropBox.DoDragDrop(data, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Every change to either field goes through here so the boxes match what OK will save.
    ''' </summary>
    Private Sub SetObjectValues()
        FirstDropBox.RpItem = CoDed_1O
        SecondDropBox.RpItem = CoDed_2O
    End Sub

    ''' <summary>
    ''' Only the ids are saved; titles and abbreviations are rebuilt from the ids the next time Load
    ''' runs.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        cpj.IdCoDed_1 = CoDed_1O.IdItem
        cpj.IdCoDed_2 = CoDed_2O.IdItem

        cpj.IncludeDedList = IncludeDedCheckBox.Checked

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The project keeps the values it had before the form opened.
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelpTopic()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help, so F1 opens the same topic as the Help
    ''' button.
    ''' </summary>
    Private Sub ctl_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        e.Handled = True
        Me.ShowHelpTopic()
    End Sub

    Private Sub ShowHelpTopic()
        ' The topic name is shared by the Help button and F1.
        RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "RpTM_Certified_Ded")
    End Sub
End Class
End Namespace
