' Shows a pick list of groups, departments or job codes, classes or categories, then selects
' matching rows in a list control owned by the caller. The constructor stores the caller's list
' control and the kind of selection, and the Load handler fills the pick list for that kind. OK or
' a double-click on the pick list calls doSelect. doSelect looks up each row of the caller's
' control in the company database and selects or deselects it according to the picked entry's Id.
' All queries run on the shared Reports.AppState.Company.Connection, which must already be open
' when the form loads.
Namespace RenbeTix
Public Class frmSpSelectForm

    ''' <summary>
    ''' The selection kind given by the caller. Load uses it to choose which pick list to build, and
    ''' doSelect uses it to choose which database column to compare against the picked Id, so both
    ''' methods must branch on the same value.
    ''' </summary>
    Dim mee As Support.cEnum.Selection
    ''' <summary>
    ''' The caller's list control whose row selection doSelect rewrites. Only a ListBox or a
    ''' ListView is handled; any other control type passes through doSelect with no change. For a
    ''' ListBox, the Tag must hold a Support.cEnum.RpIdentifier, because doSelect casts it to decide
    ''' how to read each row.
    ''' </summary>
    Dim moc As Control

    ''' <summary>
    ''' Stores the target control and the selection kind for later use by Load and doSelect, and
    ''' places the form at the given point. Nothing is read from the database here; the pick list is
    ''' built only when the form loads.
    ''' </summary>
    Sub New(ByVal ao_ListControl As Control, _
            ByVal ae_Selection As Support.cEnum.Selection, _
            ByVal ao_Location As Point)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        moc = ao_ListControl
        mee = ae_Selection
        Me.Location = ao_Location

    End Sub

    ''' <summary>
    ''' Builds the pick list for the kind stored in mee, titles the form to match, and enables OK
    ''' only when there is at least one entry. Every entry is a cListItem holding a display text and
    ''' an integer Id; doSelect later reads that Id as its match key.
    ''' </summary>
    Private Sub frmSpSelectForm_Load(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles Me.Load

        lst.Items.Clear()
        lst.DisplayMember = "Display"

        ' A kind outside the five cases listed adds no entries, leaves the title as it was, and
        ' ends with OK disabled.
        Select Case mee
            Case Support.cEnum.Selection.Group
                Me.Text = " Select by Group"
                ' The employee group list always has exactly eight entries with fixed Ids 0 to 7,
                ' whatever is stored. Each label comes from GetSetting on section "Em Groups" with
                ' keys "Group 0" to "Group 7" and a third text per group. The Id is the position
                ' that doSelect passes to BitCheck.
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Em Groups", "Group 0", "Group A"), 0))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Em Groups", "Group 1", "Group B"), 1))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Em Groups", "Group 2", "Group C"), 2))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Em Groups", "Group 3", "Group D"), 3))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Em Groups", "Group 4", "Group E"), 4))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Em Groups", "Group 5", "Group F"), 5))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Em Groups", "Group 6", "Group G"), 6))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Em Groups", "Group 7", "Group H"), 7))

            Case Support.cEnum.Selection.ARGroup
                Me.Text = " Select by Group"
                ' Same eight fixed entries as the Group case, but the labels are read from the "Rc
                ' Groups" section. doSelect matches these Ids against the Groups column of aRc
                ' rather than aEm.
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Rc Groups", "Group 0", "Group A"), 0))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Rc Groups", "Group 1", "Group B"), 1))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Rc Groups", "Group 2", "Group C"), 2))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Rc Groups", "Group 3", "Group D"), 3))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Rc Groups", "Group 4", "Group E"), 4))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Rc Groups", "Group 5", "Group F"), 5))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Rc Groups", "Group 6", "Group G"), 6))
                lst.Items.Add(New cListItem(Reports.AppState.Company.GetSetting("Rc Groups", "Group 7", "Group H"), 7))

            Case Support.cEnum.Selection.Department

                Dim loCommand As OleDb.OleDbCommand
                Dim loReader As OleDb.OleDbDataReader
                Dim lcCommand As String

                Me.Text = " Select by Department"

                'Load Company Depts into listview
                lcCommand = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
                ' The departments come from table aDp in ListPosition order, so the pick list
                ' follows that column's order, and each Id is the aDp Id that doSelect compares
                ' with IdDp.
                loCommand = New OleDb.OleDbCommand(lcCommand, _
                                                   Reports.AppState.Company.Connection)
                ' ExecuteReader needs the shared connection to be open already; this handler never
                ' opens or closes the connection itself.
                loReader = loCommand.ExecuteReader

                lst.DisplayMember = "Display"
                ' Each row adds one entry, with Title as the display text and Id converted to
                ' Integer. No rows gives an empty list, which leaves OK disabled below.
                While loReader.Read
                    lst.Items.Add(New cListItem(CType(loReader("Title"), String), _
                                                CType(loReader("Id"), Integer)))
                End While
                ' Closing the reader releases the shared connection. OleDb allows only one open
                ' reader on a connection, and doSelect runs further commands on this same
                ' connection.
                loReader.Close()

            Case Support.cEnum.Selection.JobCode
                Dim loCommand As OleDb.OleDbCommand
                Dim loReader As OleDb.OleDbDataReader
                Dim lcCommand As String

                Me.Text = " Select by Job Code"

                'Load Company Job Codes into listview
                lcCommand = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                ' Same pattern as the department list, reading job codes from aJ1 in ListPosition
                ' order; doSelect compares these Ids with the IdJ1 column.
                loCommand = New OleDb.OleDbCommand(lcCommand, _
                                                   Reports.AppState.Company.Connection)
                loReader = loCommand.ExecuteReader

                lst.DisplayMember = "Display"
                While loReader.Read
                    lst.Items.Add(New cListItem(CType(loReader("Title"), String), _
                                                CType(loReader("Id"), Integer)))
                End While
                loReader.Close()

            Case Support.cEnum.Selection.JobClass
                Dim loCommand As OleDb.OleDbCommand
                Dim loReader As OleDb.OleDbDataReader
                Dim lcCommand As String

                Me.Text = " Select by Job Class"

                'Load Company Job Classifications into listview
                lcCommand = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                ' Job classes come from aJ2 in ListPosition order; doSelect compares these Ids
                ' with the IdJ2 column.
                loCommand = New OleDb.OleDbCommand(lcCommand, _
                                                   Reports.AppState.Company.Connection)
                loReader = loCommand.ExecuteReader

                lst.DisplayMember = "Display"
                While loReader.Read
                    lst.Items.Add(New cListItem(CType(loReader("Title"), String), _
                                                CType(loReader("Id"), Integer)))
                End While
                loReader.Close()

            Case Support.cEnum.Selection.JobCategory
                Dim loCommand As OleDb.OleDbCommand
                Dim loReader As OleDb.OleDbDataReader
                Dim lcCommand As String

                Me.Text = " Select by Job Category"

                'Load Company Job Categories into listview
                lcCommand = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                ' Job categories come from aJ3 in ListPosition order; doSelect compares these Ids
                ' with the IdJ3 column.
                loCommand = New OleDb.OleDbCommand(lcCommand, _
                                                   Reports.AppState.Company.Connection)
                loReader = loCommand.ExecuteReader

                lst.DisplayMember = "Display"
                While loReader.Read
                    lst.Items.Add(New cListItem(CType(loReader("Title"), String), _
                                                CType(loReader("Id"), Integer)))
                End While
                loReader.Close()
        End Select

        ' Selecting the first entry means OK can be pressed at once without the user clicking the
        ' list first.
        If lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
            btnOK.Enabled = True
        Else
            ' An empty pick list leaves OK disabled, so the only exits are Cancel or closing the
            ' window.
            btnOK.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' A double-click on the list confirms the entry the same way as OK. Double-click does
    ''' nothing when no entry is selected.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick

        If lst.SelectedItem Is Nothing Then Exit Sub
        ' The caller's control is updated before the form closes, so the new row selection is
        ' already in place when the dialog goes away.
        doSelect()
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Cancel never calls doSelect, so the caller's control keeps whatever selection it had
        ' before.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Walks every row of the caller's control and sets its selection from a database lookup. How
    ''' the row Id is read depends on the control: a ListBox uses its Tag, and a ListView uses its
    ''' column 1 type code. Every row costs one ExecuteScalar round trip, so a list of 200 rows runs
    ''' 200 queries. A ListBox keeps several rows selected only if its SelectionMode allows multiple
    ''' selection.
    ''' </summary>
    Private Sub doSelect()

        Dim liContext As Integer
        Dim loSelectedItem As cListItem = Nothing
        Dim liCurrent As Integer
        Dim lcTable As String
        Dim loCommand As OleDb.OleDbCommand
        Dim liID As Integer
        Dim leControlType As Support.cEnum.SelectFrom
        Dim lcGroups As String
        Dim loW2Row As Reports.W2FormController.W2ListType
        Dim lo1099Row As Reports.TaxFormsReport.F1099ListType

        ' The chosen entry's Id is the match key. For the two group lists it is the fixed index 0
        ' to 7 and is passed to Support.cGen.BitCheck with each row's Groups value; for the other
        ' lists it is the table Id and is compared for equality with the row's IdDp, IdJ1, IdJ2 or
        ' IdJ3 value.
        liContext = CType(lst.SelectedItem, cListItem).Id
        ' One command object is reused for every query; only its CommandText changes from row to
        ' row, and it runs on the same shared connection that Load used.
        loCommand = New OleDb.OleDbCommand
        loCommand.Connection = Reports.AppState.Company.Connection

        ' Group and ARGroup test the picked Id with BitCheck against a Groups text. The other four
        ' kinds compare a single Id column for equality.
        Select Case mee

            Case Support.cEnum.Selection.Group
                ' For a ListBox, every row is tested and then either selected or deselected, so
                ' rows that were selected before but do not match are cleared.
                If TypeOf moc Is ListBox Then
                    For liCurrent = 0 To CType(moc, ListBox).Items.Count - 1
                        ' With a W2 tag, each row is read as a W2ListType and its IdEm is used.
                        ' Any other tag requires the rows to be cListItem objects, and their Id is
                        ' used.
                        Select Case CType(CType(moc, ListBox).Tag, Support.cEnum.RpIdentifier)
                            Case Is = Support.cEnum.RpIdentifier.W2
                                loW2Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                                Reports.W2FormController.W2ListType)
                                liID = loW2Row.IdEm
                            Case Else
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                        End Select

                        ' The row Id is joined into the SQL text. For example, Id 42 gives "SELECT
                        ' Groups FROM aEm WHERE Id = 42".
                        loCommand.CommandText = "SELECT Groups " & _
                                                 "FROM aEm WHERE " & _
                                                 "Id = " & CStr(liID)
                        lcGroups = CType(loCommand.ExecuteScalar(), String)

                        ' The Boolean that BitCheck returns for this row's Groups text and the
                        ' picked index 0 to 7 becomes the row's selected state.
                        CType(moc, ListBox).SetSelected(liCurrent, _
                                                        Support.cGen.BitCheck(lcGroups, _
                                                                              liContext))
                    Next
                ElseIf TypeOf moc Is ListView Then
                    ' For a ListView, column 1 of each row holds a numeric type code, parsed as a
                    ' Byte and taken as a Support.cEnum.SelectFrom value.
                    For liCurrent = 0 To _
                            CType(moc, ListView).Items.Count - 1
                        leControlType = CByte(CType(moc, ListView). _
                                        Items(liCurrent).SubItems(1).Text)
                        Select Case leControlType
                            Case Is = Support.cEnum.SelectFrom.Employee
                                ' Employee rows keep their aEm Id as text in column 3. For
                                ' example, "42" in column 3 gives a lookup of aEm row 42.
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(3).Text)

                                loCommand.CommandText = "SELECT Groups " & _
                                             "FROM aEm WHERE " & _
                                             "Id = " & CStr(liID)
                                lcGroups = CType(loCommand.ExecuteScalar(), String)

                                CType(moc, ListView).Items(liCurrent).Selected = _
                                            Support.cGen.BitCheck(lcGroups, liContext)
                            ' Rows of any type other than Employee are always deselected, because
                            ' they cannot belong to an employee group.
                            Case Else
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                            False
                        End Select

                    Next
                End If


            ' Mirrors the Group case, but looks up the Groups column in aRc, and the ListView
            ' branch tests ARClient rows instead of Employee rows.
            Case Support.cEnum.Selection.ARGroup
                If TypeOf moc Is ListBox Then
                    For liCurrent = 0 To CType(moc, ListBox).Items.Count - 1
                        Select Case CType(CType(moc, ListBox).Tag, Support.cEnum.RpIdentifier)

                            ' With these four tags, each row is read as an F1099ListType and its
                            ' IdRc is used. Every other tag requires cListItem rows.
                            Case Is = Support.cEnum.RpIdentifier.W6, _
                                        Support.cEnum.RpIdentifier.W6Void, _
                                        Support.cEnum.RpIdentifier.W2AR, _
                                        Support.cEnum.RpIdentifier.W2ARVoid
                                lo1099Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                            Reports.TaxFormsReport.F1099ListType)
                                liID = lo1099Row.IdRc
                            Case Else
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                        End Select

                        loCommand.CommandText = "SELECT Groups " & _
                                                 "FROM aRc WHERE " & _
                                                 "Id = " & CStr(liID)
                        lcGroups = CType(loCommand.ExecuteScalar(), String)

                        CType(moc, ListBox).SetSelected(liCurrent, _
                                                        Support.cGen.BitCheck(lcGroups, _
                                                                              liContext))
                    Next
                ElseIf TypeOf moc Is ListView Then
                    For liCurrent = 0 To _
                            CType(moc, ListView).Items.Count - 1
                        leControlType = CByte(CType(moc, ListView). _
                                        Items(liCurrent).SubItems(1).Text)
                        Select Case leControlType
                            ' Only ARClient rows are looked up in aRc, using the Id in column 3;
                            ' every other row type is deselected.
                            Case Is = Support.cEnum.SelectFrom.ARClient
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(3).Text)

                                loCommand.CommandText = "SELECT Groups " & _
                                             "FROM aRc WHERE " & _
                                             "Id = " & CStr(liID)
                                lcGroups = CType(loCommand.ExecuteScalar(), String)

                                CType(moc, ListView).Items(liCurrent).Selected = _
                                        Support.cGen.BitCheck(lcGroups, liContext)
                            Case Else
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                            False
                        End Select

                    Next
                End If


            ' Selects a row when its IdDp equals the picked department Id. For example, a picked
            ' Id of 3 selects rows whose IdDp is 3 and deselects rows whose IdDp is 5.
            Case Support.cEnum.Selection.Department
                If TypeOf moc Is ListBox Then
                    For liCurrent = 0 To _
                            CType(moc, ListBox).Items.Count - 1

                        ' The Tag picks both the table and how the row Id is read. Employee, W2
                        ' and the employee listing tags use aEm. ARClient, the W6 and 1099 tags,
                        ' and W2ARUnEmployeeListing use aRc. W2 rows supply IdEm, the four 1099
                        ' tags supply IdRc, and all other tags take Id from a cListItem.
                        Select Case _
                            CType(CType(moc, ListBox).Tag, Support.cEnum.RpIdentifier)
                            Case Is = Support.cEnum.RpIdentifier.Employee
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.ARClient
                                lcTable = "aRc"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W2ListEmployee, _
                                        Support.cEnum.RpIdentifier.W2UnEmployeeListing
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W6ListEmployee, _
                                        Support.cEnum.RpIdentifier.W6UnEmployeeListing
                                lcTable = "aRc"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W2
                                lcTable = "aEm"
                                loW2Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                                Reports.W2FormController.W2ListType)
                                liID = loW2Row.IdEm
                            Case Is = Support.cEnum.RpIdentifier.W6, _
                                         Support.cEnum.RpIdentifier.W2AR, _
                                         Support.cEnum.RpIdentifier.W6Void, _
                                         Support.cEnum.RpIdentifier.W2ARVoid
                                lcTable = "aRc"
                                lo1099Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                            Reports.TaxFormsReport.F1099ListType)
                                liID = lo1099Row.IdRc
                            Case Is = Support.cEnum.RpIdentifier.W2ARUnEmployeeListing
                                lcTable = "aRc"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W2SSNUnEmployeeListing
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            ' Any tag not listed falls back to aEm with a cListItem Id.
                            Case Else
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                        End Select

                        loCommand.CommandText = "SELECT IdDp " & _
                                                 "FROM " & lcTable & " " & _
                                                 "WHERE Id = " & CStr(liID)
                        ' If no row matches, ExecuteScalar returns Nothing, and CInt turns that
                        ' into 0. Such a row is therefore selected only when the picked Id is 0.
                        CType(moc, ListBox).SetSelected(liCurrent, _
                                        CInt(loCommand.ExecuteScalar()) = liContext)
                    Next
                ElseIf TypeOf moc Is ListView Then
                    ' In this ListView branch the Id is read from column 0, not column 3. Employee
                    ' rows are looked up in aPy and ARClient rows in aPa.
                    For liCurrent = 0 To _
                            CType(moc, ListView).Items.Count - 1
                        leControlType = CByte(CType(moc, ListView). _
                                        Items(liCurrent).SubItems(1).Text)
                        Select Case leControlType
                            Case Is = Support.cEnum.SelectFrom.Employee
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(0).Text)
                                loCommand.CommandText = "SELECT IdDp " & _
                                             "FROM aPy WHERE " & _
                                             "Id = " & CStr(liID)
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                        CInt(loCommand.ExecuteScalar()) = _
                                        liContext
                            Case Is = Support.cEnum.SelectFrom.ARClient
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(0).Text)
                                loCommand.CommandText = "SELECT IdDp " & _
                                             "FROM aPa WHERE " & _
                                             "Id = " & CStr(liID)
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                    CInt(loCommand.ExecuteScalar()) = liContext
                            ' Message and Merge rows are always deselected. A type code outside
                            ' the four cases listed leaves that row's selection unchanged, since
                            ' there is no Case Else.
                            Case Is = Support.cEnum.SelectFrom.Message, _
                                      Support.cEnum.SelectFrom.Merge
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                    False
                        End Select
                    Next
                End If

            ' Selects rows whose IdJ1 equals the picked job code Id. Unlike the Department case,
            ' an ARClient tag has no case of its own here, so it falls to Case Else and reads aEm.
            Case Support.cEnum.Selection.JobCode
                If TypeOf moc Is ListBox Then
                    For liCurrent = 0 To _
                            CType(moc, ListBox).Items.Count - 1

                        Select Case _
                            CType(CType(moc, ListBox).Tag, Support.cEnum.RpIdentifier)
                            Case Is = Support.cEnum.RpIdentifier.Employee, _
                                      Support.cEnum.RpIdentifier.W2ListEmployee, _
                                      Support.cEnum.RpIdentifier.W2UnEmployeeListing
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W6ListEmployee, _
                                      Support.cEnum.RpIdentifier.W6UnEmployeeListing
                                lcTable = "aRc"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W2
                                loW2Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                                Reports.W2FormController.W2ListType)
                                lcTable = "aEm"
                                liID = loW2Row.IdEm
                            Case Is = Support.cEnum.RpIdentifier.W6, _
                                         Support.cEnum.RpIdentifier.W2AR, _
                                         Support.cEnum.RpIdentifier.W6Void, _
                                         Support.cEnum.RpIdentifier.W2ARVoid
                                lo1099Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                            Reports.TaxFormsReport.F1099ListType)
                                lcTable = "aRc"
                                liID = lo1099Row.IdRc
                            Case Is = Support.cEnum.RpIdentifier.W2ARUnEmployeeListing
                                lcTable = "aRc"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W2SSNUnEmployeeListing
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Else
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                        End Select

                        ' For example, a W2 row with IdEm 7 under a picked Id of 12 runs "SELECT
                        ' IdJ1 FROM aEm WHERE Id = 7" and is selected only if that returns 12.
                        loCommand.CommandText = "SELECT IdJ1 " & _
                                                 "FROM " & lcTable & " " & _
                                                 "WHERE Id = " & CStr(liID)
                        CType(moc, ListBox).SetSelected(liCurrent, _
                                        CInt(loCommand.ExecuteScalar()) = liContext)
                    Next

                ElseIf TypeOf moc Is ListView Then
                    ' This ListView branch reads the Id from column 3 and looks up aEm or aRc,
                    ' unlike the Department branch, which uses column 0 with aPy and aPa.
                    For liCurrent = 0 To _
                            CType(moc, ListView).Items.Count - 1
                        leControlType = CByte(CType(moc, ListView). _
                                        Items(liCurrent).SubItems(1).Text)
                        Select Case leControlType
                            Case Is = Support.cEnum.SelectFrom.Employee
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(3).Text)

                                loCommand.CommandText = "SELECT IdJ1 " & _
                                             "FROM aEm WHERE " & _
                                             "Id = " & CStr(liID)
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                            CInt(loCommand.ExecuteScalar()) = _
                                            liContext
                            Case Is = Support.cEnum.SelectFrom.ARClient
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(3).Text)
                                loCommand.CommandText = "SELECT IdJ1 " & _
                                             "FROM aRc WHERE " & _
                                             "Id = " & CStr(liID)
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                                    CInt(loCommand.ExecuteScalar()) _
                                = liContext
                            ' Message and Merge rows are deselected; any other type code leaves
                            ' the row as it was.
                            Case Is = Support.cEnum.SelectFrom.Message, _
                                      Support.cEnum.SelectFrom.Merge
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                    False
                        End Select

                    Next

                End If

            ' Same table and Id mapping as the JobCode case, but compares the IdJ2 column with the
            ' picked job class Id.
            Case Support.cEnum.Selection.JobClass
                If TypeOf moc Is ListBox Then
                    For liCurrent = 0 To _
                            CType(moc, ListBox).Items.Count - 1

                        Select Case _
                            CType(CType(moc, ListBox).Tag, Support.cEnum.RpIdentifier)
                            Case Is = Support.cEnum.RpIdentifier.Employee, _
                                      Support.cEnum.RpIdentifier.W2ListEmployee, _
                                      Support.cEnum.RpIdentifier.W2UnEmployeeListing
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W6ListEmployee, _
                                      Support.cEnum.RpIdentifier.W6UnEmployeeListing
                                lcTable = "aRc"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W2
                                loW2Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                                Reports.W2FormController.W2ListType)
                                lcTable = "aEm"
                                liID = loW2Row.IdEm
                            Case Is = Support.cEnum.RpIdentifier.W6, _
                                        Support.cEnum.RpIdentifier.W2AR, _
                                        Support.cEnum.RpIdentifier.W6Void, _
                                        Support.cEnum.RpIdentifier.W2ARVoid
                                lo1099Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                            Reports.TaxFormsReport.F1099ListType)
                                lcTable = "aRc"
                                liID = lo1099Row.IdRc
                            Case Is = Support.cEnum.RpIdentifier.W2ARUnEmployeeListing
                                lcTable = "aRc"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W2SSNUnEmployeeListing
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Else
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                        End Select

                        loCommand.CommandText = "SELECT IdJ2 " & _
                                                 "FROM " & lcTable & " " & _
                                                 "WHERE Id = " & CStr(liID)
                        ' The row is selected only when the stored IdJ2 equals the picked Id; a
                        ' missing row reads as 0.
                        CType(moc, ListBox).SetSelected(liCurrent, _
                                        CInt(loCommand.ExecuteScalar()) = liContext)
                    Next

                ElseIf TypeOf moc Is ListView Then
                    ' ListView rows use the column 3 Id and look up aEm for Employee rows or aRc
                    ' for ARClient rows.
                    For liCurrent = 0 To _
                            CType(moc, ListView).Items.Count - 1
                        leControlType = CByte(CType(moc, ListView). _
                                        Items(liCurrent).SubItems(1).Text)
                        Select Case leControlType
                            Case Is = Support.cEnum.SelectFrom.Employee
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(3).Text)

                                loCommand.CommandText = "SELECT IdJ2 " & _
                                             "FROM aEm WHERE " & _
                                             "Id = " & CStr(liID)
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                    CInt(loCommand.ExecuteScalar()) = liContext
                            Case Is = Support.cEnum.SelectFrom.ARClient
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(3).Text)
                                loCommand.CommandText = "SELECT IdJ2 " & _
                                             "FROM aRc WHERE " & _
                                             "Id = " & CStr(liID)
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                    CInt(loCommand.ExecuteScalar()) = liContext
                            Case Is = Support.cEnum.SelectFrom.Message, _
                                      Support.cEnum.SelectFrom.Merge
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                    False
                        End Select

                    Next
                End If

            ' Same table and Id mapping as the JobCode case, but compares the IdJ3 column with the
            ' picked job category Id.
            Case Support.cEnum.Selection.JobCategory
                If TypeOf moc Is ListBox Then
                    For liCurrent = 0 To _
                            CType(moc, ListBox).Items.Count - 1

                        Select Case _
                            CType(CType(moc, ListBox).Tag, Support.cEnum.RpIdentifier)
                            Case Is = Support.cEnum.RpIdentifier.Employee, _
                                      Support.cEnum.RpIdentifier.W2ListEmployee, _
                                      Support.cEnum.RpIdentifier.W2UnEmployeeListing
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W6ListEmployee, _
                                      Support.cEnum.RpIdentifier.W6UnEmployeeListing
                                lcTable = "aRc"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W2
                                loW2Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                                Reports.W2FormController.W2ListType)
                                lcTable = "aEm"
                                liID = loW2Row.IdEm
                            Case Is = Support.cEnum.RpIdentifier.W6, _
                                        Support.cEnum.RpIdentifier.W2AR, _
                                        Support.cEnum.RpIdentifier.W6Void, _
                                        Support.cEnum.RpIdentifier.W2ARVoid
                                lo1099Row = CType(CType(moc, ListBox).Items(liCurrent), _
                                            Reports.TaxFormsReport.F1099ListType)
                                lcTable = "aRc"
                                liID = lo1099Row.IdRc
                            Case Is = Support.cEnum.RpIdentifier.W2ARUnEmployeeListing
                                lcTable = "aRc"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Is = Support.cEnum.RpIdentifier.W2SSNUnEmployeeListing
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                            Case Else
                                lcTable = "aEm"
                                liID = CType(CType(moc, ListBox).Items(liCurrent), _
                                             cListItem).Id
                        End Select

                        loCommand.CommandText = "SELECT IdJ3 " & _
                                                 "FROM " & lcTable & " " & _
                                                 "WHERE Id = " & CStr(liID)
                        ' The row is selected only when the stored IdJ3 equals the picked Id; a
                        ' missing row reads as 0.
                        CType(moc, ListBox).SetSelected(liCurrent, _
                                        CInt(loCommand.ExecuteScalar()) = liContext)

                    Next

                ElseIf TypeOf moc Is ListView Then
                    ' ListView rows use the column 3 Id with aEm or aRc. Message and Merge rows
                    ' are deselected, and any other type code leaves the row unchanged.
                    For liCurrent = 0 To _
                            CType(moc, ListView).Items.Count - 1
                        leControlType = CByte(CType(moc, ListView). _
                                        Items(liCurrent).SubItems(1).Text)
                        Select Case leControlType
                            Case Is = Support.cEnum.SelectFrom.Employee
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(3).Text)

                                loCommand.CommandText = "SELECT IdJ3 " & _
                                             "FROM aEm WHERE " & _
                                             "Id = " & CStr(liID)
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                    CInt(loCommand.ExecuteScalar()) = liContext
                            Case Is = Support.cEnum.SelectFrom.ARClient
                                liID = CInt(CType(moc, ListView). _
                                            Items(liCurrent).SubItems(3).Text)
                                loCommand.CommandText = "SELECT IdJ3 " & _
                                             "FROM aRc WHERE " & _
                                             "Id = " & CStr(liID)
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                    CInt(loCommand.ExecuteScalar()) = liContext
                            Case Is = Support.cEnum.SelectFrom.Message, _
                                      Support.cEnum.SelectFrom.Merge
                                CType(moc, ListView).Items(liCurrent).Selected = _
                                    False
                        End Select
                    Next
                End If
        End Select

    End Sub

End Class
End Namespace
