' Adds six fixed HQ-family rows to aRpBreakout, each linking a report masthead identifier to a
' company or division breakout at list position 0. It reads the table into a DataTable, adds the
' rows there and writes them back through an insert the command builder generates.
Partial Public Class cDbCompany

#Region "Local Routines"
    ''' <summary>
    ''' pConnection may be open or closed, because Fill and Update open it when needed and restore
    ''' its state. Nothing checks whether these rows already exist, so each call adds them again.
    ''' </summary>
    Private Sub pPreBreakout(ByVal pConnection As System.Data.OleDb.OleDbConnection)
        Dim mCommand As New System.Data.OleDb.OleDbCommand
        mCommand.Connection = pConnection
        'get the table data
        mCommand.CommandText = _
        "SELECT * FROM aRpBreakout"
        'run the command
        Dim mAdapter As New System.Data.OleDb.OleDbDataAdapter()
        mAdapter.SelectCommand = mCommand
        ' The builder derives an INSERT from the SELECT; without it Update has no command for the
        ' added rows and throws.
        Dim mBuilder As New System.Data.OleDb.OleDbCommandBuilder(mAdapter)

        Dim mTable As New DataTable
        ' Fill leaves loaded rows Unchanged, so they supply the column schema and Update skips
        ' them.
        mAdapter.Fill(mTable)

        Dim mRow As DataRow
        ' NewRow takes the table's columns but joins the table only at Rows.Add.
        mRow = mTable.NewRow
        mRow.Item("Family") = Support.cEnum.BreakoutFamily.HQ
        mRow.Item("Identifier") = Support.cEnum.RpIdentifier.HQMastheadCo
        mRow.Item("Breakout") = Support.cEnum.Breakout.Company
        mRow.Item("ListPosition") = 0
        mTable.Rows.Add(mRow)
        '
        mRow = mTable.NewRow
        mRow.Item("Family") = Support.cEnum.BreakoutFamily.HQ
        mRow.Item("Identifier") = Support.cEnum.RpIdentifier.HQMastheadDiv
        mRow.Item("Breakout") = Support.cEnum.Breakout.Division
        mRow.Item("ListPosition") = 0
        mTable.Rows.Add(mRow)
        '
        mRow = mTable.NewRow
        mRow.Item("Family") = Support.cEnum.BreakoutFamily.HQ
        mRow.Item("Identifier") = Support.cEnum.RpIdentifier.HQMastheadJob
        mRow.Item("Breakout") = Support.cEnum.Breakout.Company
        mRow.Item("ListPosition") = 0
        mTable.Rows.Add(mRow)
        '
        mRow = mTable.NewRow
        mRow.Item("Family") = Support.cEnum.BreakoutFamily.HQ
        mRow.Item("Identifier") = Support.cEnum.RpIdentifier.EmplExpRptMastheadCo
        mRow.Item("Breakout") = Support.cEnum.Breakout.Company
        mRow.Item("ListPosition") = 0
        mTable.Rows.Add(mRow)
        '
        mRow = mTable.NewRow
        mRow.Item("Family") = Support.cEnum.BreakoutFamily.HQ
        mRow.Item("Identifier") = Support.cEnum.RpIdentifier.EmplExpRptMastheadDiv
        mRow.Item("Breakout") = Support.cEnum.Breakout.Division
        mRow.Item("ListPosition") = 0
        mTable.Rows.Add(mRow)
        '
        mRow = mTable.NewRow
        mRow.Item("Family") = Support.cEnum.BreakoutFamily.HQ
        mRow.Item("Identifier") = Support.cEnum.RpIdentifier.EmplExpRptMastheadJob
        mRow.Item("Breakout") = Support.cEnum.Breakout.Company
        mRow.Item("ListPosition") = 0
        mTable.Rows.Add(mRow)

        ' Sends one INSERT per Added row, six here, then marks them Unchanged.
        mAdapter.Update(mTable)
    End Sub               'pre breakout
#End Region

End Class
