' Sets up default data in a company database over an OleDb connection and finds rows by their
' anchor value. UpdateRpItem takes one aRpItem row of a given identifier out of family Blank,
' gives it a family and links it to an item Id. AddCustomFields inserts sixteen aCoCustom rows:
' fields 0 to 7 for Employee and again for Resource. AddIncAnchors calls AddIncAnchor in a fixed
' order, and the Get*Id functions read one Id from aCoInc, aCoCmp or aCoTax. The scalar queries
' need a connection that the caller has already opened.
Imports RenbeTix.Support

Partial Public Class cDbCompany

    ''' <summary>
    ''' Reads the Id of a matching aRpItem row, loads it as a clsRpItem, sets Family by identifier
    ''' and IdItem to itemId, then saves both in one Save call. If several rows match, only the
    ''' first row the provider returns is changed.
    ''' </summary>
    Private Shared Sub UpdateRpItem(ByVal connection As System.Data.OleDb.OleDbConnection, _
                                    ByVal identifier As cEnum.RpIdentifier, _
                                    ByVal itemId As Integer)

        Dim command As System.Data.OleDb.OleDbCommand
        Dim id As Integer
        Dim item As clsRpItem

        Dim sql As String

        sql = "SELECT Id"
        sql &= " FROM aRpItem"
        sql &= " WHERE RpIdentifier = " & CInt(identifier)
        ' Only items still in family Blank (15) are picked up. Each one found is given a new family
        ' below, so the same identifier is not processed twice unless that new family is Blank.
        sql &= " AND Family = " & CInt(cEnum.RpItemFamily.Blank)

        command = New System.Data.OleDb.OleDbCommand(sql, connection)
        ' ExecuteScalar returns the first column of the first row, or Nothing when no row matches.
        ' Nothing converts to 0 when stored in the Integer.
        id = command.ExecuteScalar()

        ' An Id of 0 counts as False, so no change is made when nothing matched. Any nonzero Id
        ' counts as True.
        If id Then

            item = New clsRpItem(connection, id, False)

            ' Example: LbCost goes to Report, CM_User2_1099 goes to System, and any identifier not
            ' listed goes to Equation.
            Select Case identifier
                Case cEnum.RpIdentifier.LbTime, _
                     cEnum.RpIdentifier.LbCost

                    item.Family = cEnum.RpItemFamily.Report
                ' Case order matters: the first matching branch decides the family.
                Case cEnum.RpIdentifier.SM_Overview_1099, cEnum.RpIdentifier.SM_User0_1099, _
                     cEnum.RpIdentifier.SM_User1_1099, cEnum.RpIdentifier.SM_User2_1099, _
                     cEnum.RpIdentifier.SM_User3_1099, cEnum.RpIdentifier.SM_ByRecipient0, _
                     cEnum.RpIdentifier.SM_ByRecipient1, _
                     cEnum.RpIdentifier.CM_Overview_1099, cEnum.RpIdentifier.CM_User0_1099, _
                     cEnum.RpIdentifier.CM_User1_1099, cEnum.RpIdentifier.CM_User2_1099, _
                     cEnum.RpIdentifier.CM_User3_1099

                    item.Family = cEnum.RpItemFamily.System
                Case Else
                    item.Family = cEnum.RpItemFamily.Equation
            End Select

            ' IdItem is set on the loaded object next to Family, so the same Save writes both
            ' values.
            item.IdItem = itemId
            item.Save(connection)

        End If

    End Sub

    ''' <summary>
    ''' Loads at most one existing row only to get the aCoCustom schema, appends new rows, and
    ''' inserts them. Nothing checks for rows already there, so a second call adds another sixteen
    ''' rows unless the table rejects them.
    ''' </summary>
    Private Sub AddCustomFields(ByVal connection As System.Data.OleDb.OleDbConnection)

        Dim builder As System.Data.OleDb.OleDbCommandBuilder
        ' Because of TOP 1, Fill brings back at most one row. That row stays Unchanged, so Update
        ' does not write it again.
        Dim adapter As New System.Data.OleDb.OleDbDataAdapter("SELECT TOP 1 * FROM aCoCustom", connection)
        ' The builder attaches to the adapter and builds the INSERT command from the SELECT.
        ' Without it, Update has no command for the added rows.
        builder = New System.Data.OleDb.OleDbCommandBuilder(adapter)

        Dim row As System.Data.DataRow
        Dim table As New System.Data.DataTable
        adapter.Fill(table)

        ' Each block sets EmRc to the enum's numeric value as text, and a FieldNumber from 0 to 7
        ' whose title is that number plus one. Example: FieldNumber 0 gets "Custom 1".
        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Employee)
        row.Item("FieldNumber") = 0
        row.Item("Title") = "Custom 1"
        row.Item("Abbreviation") = "Custom 1"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Employee)
        row.Item("FieldNumber") = 1
        row.Item("Title") = "Custom 2"
        row.Item("Abbreviation") = "Custom 2"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Employee)
        row.Item("FieldNumber") = 2
        row.Item("Title") = "Custom 3"
        row.Item("Abbreviation") = "Custom 3"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Employee)
        row.Item("FieldNumber") = 3
        row.Item("Title") = "Custom 4"
        row.Item("Abbreviation") = "Custom 4"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Employee)
        row.Item("FieldNumber") = 4
        row.Item("Title") = "Custom 5"
        row.Item("Abbreviation") = "Custom 5"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Employee)
        row.Item("FieldNumber") = 5
        row.Item("Title") = "Custom 6"
        row.Item("Abbreviation") = "Custom 6"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Employee)
        row.Item("FieldNumber") = 6
        row.Item("Title") = "Custom 7"
        row.Item("Abbreviation") = "Custom 7"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Employee)
        row.Item("FieldNumber") = 7
        row.Item("Title") = "Custom 8"
        row.Item("Abbreviation") = "Custom 8"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        ' These eight blocks repeat the Employee set for Resource. Both kinds use the same
        ' FieldNumber range, 0 to 7, so EmRc together with FieldNumber tells the rows apart.
        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Resource)
        row.Item("FieldNumber") = 0
        row.Item("Title") = "Custom 1"
        row.Item("Abbreviation") = "Custom 1"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Resource)
        row.Item("FieldNumber") = 1
        row.Item("Title") = "Custom 2"
        row.Item("Abbreviation") = "Custom 2"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Resource)
        row.Item("FieldNumber") = 2
        row.Item("Title") = "Custom 3"
        row.Item("Abbreviation") = "Custom 3"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Resource)
        row.Item("FieldNumber") = 3
        row.Item("Title") = "Custom 4"
        row.Item("Abbreviation") = "Custom 4"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Resource)
        row.Item("FieldNumber") = 4
        row.Item("Title") = "Custom 5"
        row.Item("Abbreviation") = "Custom 5"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Resource)
        row.Item("FieldNumber") = 5
        row.Item("Title") = "Custom 6"
        row.Item("Abbreviation") = "Custom 6"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Resource)
        row.Item("FieldNumber") = 6
        row.Item("Title") = "Custom 7"
        row.Item("Abbreviation") = "Custom 7"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        row = table.NewRow
        row.Item("EmRc") = CStr(cEnum.EmRc.Resource)
        row.Item("FieldNumber") = 7
        row.Item("Title") = "Custom 8"
        row.Item("Abbreviation") = "Custom 8"
        row.Item("FieldType") = cEnum.InputMode.Text
        table.Rows.Add(row)

        ' Sends one INSERT for each row in the Added state, which means only the sixteen rows
        ' built above.
        adapter.Update(table)

    End Sub

    ''' <summary>
    ''' Runs AddIncAnchor once for each of seventeen anchors, passing along the caller's connection.
    ''' </summary>
    Private Shared Sub AddIncAnchors(ByRef connection As System.Data.OleDb.OleDbConnection)

        ' Anchors 1 to 17 are passed in ascending order.
        AddIncAnchor(connection, cEnum.IncAnchor.RegularWages)
        AddIncAnchor(connection, cEnum.IncAnchor.OvertimeWages)
        AddIncAnchor(connection, cEnum.IncAnchor.DoubletimeWages)
        AddIncAnchor(connection, cEnum.IncAnchor.PieceWork)
        AddIncAnchor(connection, cEnum.IncAnchor.Salary)
        AddIncAnchor(connection, cEnum.IncAnchor.Tips)
        AddIncAnchor(connection, cEnum.IncAnchor.Bonus)
        AddIncAnchor(connection, cEnum.IncAnchor.Commission)
        AddIncAnchor(connection, cEnum.IncAnchor.Reimbursement)
        AddIncAnchor(connection, cEnum.IncAnchor.FringeBenefits)
        AddIncAnchor(connection, cEnum.IncAnchor.Meals)
        AddIncAnchor(connection, cEnum.IncAnchor.ThirdPartySick)
        AddIncAnchor(connection, cEnum.IncAnchor.ThirdPartySickNoTax)
        AddIncAnchor(connection, cEnum.IncAnchor.LifeInsurance50000)
        AddIncAnchor(connection, cEnum.IncAnchor.Vacation)
        AddIncAnchor(connection, cEnum.IncAnchor.Sick)
        AddIncAnchor(connection, cEnum.IncAnchor.Personal)

    End Sub

    ''' <summary>
    ''' Returns the aCoInc Id whose Anchor equals the enum's integer value. The value is joined into
    ''' the SQL as a number, so it needs no quotes. When no row matches, Nothing converts to 0.
    ''' </summary>
    Private Shared Function GetIncId(ByRef connection As System.Data.OleDb.OleDbConnection, _
                                     ByVal anchor As cEnum.IncAnchor _
                                     ) As Integer

        Dim command As New System.Data.OleDb.OleDbCommand()
        command.Connection = connection
        command.CommandText = "SELECT Id FROM aCoInc WHERE Anchor =" & CInt(anchor)

        Return command.ExecuteScalar()

    End Function

    ''' <summary>
    ''' Works like GetIncId but reads aCoCmp. It returns 0 when no row has the anchor.
    ''' </summary>
    Private Shared Function GetCmpId(ByRef connection As System.Data.OleDb.OleDbConnection, _
                                     ByVal anchor As cEnum.CmpAnchor _
                                     ) As Integer

        Dim command As New System.Data.OleDb.OleDbCommand()
        command.Connection = connection
        command.CommandText = "SELECT Id FROM aCoCmp WHERE Anchor =" & CInt(anchor)

        Return command.ExecuteScalar()

    End Function

    ''' <summary>
    ''' Finds the aCoTax row for an anchor and a tax state. The anchor is joined into the SQL as an
    ''' integer, and the state is sent as a parameter. When no row matches, the function returns 0.
    ''' </summary>
    Private Shared Function GetTaxId(ByVal connection As System.Data.OleDb.OleDbConnection, _
                                     ByVal anchor As cEnum.TaxAnchor, _
                                     ByVal taxState As String _
                                     ) As Integer

        Dim command As New System.Data.OleDb.OleDbCommand()
        command.Connection = connection
        command.CommandText = "SELECT Id FROM aCoTax WHERE Anchor =" & CInt(anchor) & " AND TaxState = ?;"
        ' OleDb fills ? placeholders by position, so the name "@TaxState" has no effect. A Nothing
        ' state is sent as an empty string. It then matches rows that hold an empty string, but
        ' not rows whose TaxState is Null.
        command.Parameters.AddWithValue("@TaxState", If(taxState, ""))

        Return command.ExecuteScalar()

    End Function

End Class
