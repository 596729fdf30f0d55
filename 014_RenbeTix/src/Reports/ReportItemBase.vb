' Loads the ordered line items and breakout rows a report is built from, and opens the
' export-to-file form when the display raises its file event. LoadRpItems and LoadBreakouts are
' shared functions: each runs an Id query, wraps every returned row in an item object, and numbers
' the items from 1 in query order. Custom reports read through the SettingsStore connection. Every
' other identifier, and all breakouts, reuse the shared CompanyFormats command and overwrite its
' CommandText.
Namespace Reports
Friend MustInherit Class ReportItemBase
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Item and breakout lists held for derived reports. RpItemAL returns the _rpItems list object
    ''' itself, so any change a caller makes to that list is seen here.
    ''' </summary>
    Friend _rpItems As ArrayList
    Friend _rpBreakouts As ArrayList
    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can attach to the export form's events. DoFile
    ''' replaces it with a new form on each file request.
    ''' </summary>
    Protected WithEvents bf_File As RenbeTix.frmRxToFile

    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Shared Function LoadRpItems(ByVal pnIdentifier As RenbeTix.Support.cEnum.RpIdentifier, ByVal plIsQuarterly As Boolean) As ArrayList
        If pnIdentifier = RenbeTix.Support.cEnum.RpIdentifier.aCustReport Then
            Dim loAda As System.Data.OleDb.OleDbDataAdapter
            Dim loDtt As DataTable
            Dim loItems As ArrayList
            Dim loRpItem As clsRpItem
            Dim loDrw As DataRow
            Dim lnIndex As Integer
            Dim loCom As OleDb.OleDbCommand

            loCom = New OleDb.OleDbCommand
            loCom.Connection = AppState.Session2.SettingsStore.Connection
            ' Custom reports use the SettingsStore connection, opened here. OleDbConnection.Open
            ' throws InvalidOperationException if the connection is already open. It is closed
            ' once loading ends, whether or not it succeeds.
            loCom.Connection.Open()
            Try
                ' The enum is concatenated as its numeric value. Ordering by LinNumber and then
                ' ColNumber fixes the Index numbering: rows (1,2), (1,1), (2,1) get Index 1 for
                ' (1,1), 2 for (1,2) and 3 for (2,1).
                loCom.CommandText = "SELECT Id FROM aRpItem WHERE RpIdentifier = " & pnIdentifier & " ORDER BY LinNumber, ColNumber"

                loAda = New OleDb.OleDbDataAdapter
                loAda.SelectCommand = loCom
                loDtt = New DataTable
                loAda.Fill(loDtt)
                loItems = New ArrayList

                lnIndex = 0
                For Each loDrw In loDtt.Rows
                    ' Each item is built while the connection is still open, because the Finally
                    ' closes it only after the loop ends.
                    loRpItem = New clsRpItem(loCom.Connection, CType(loDrw("Id"), Integer), plIsQuarterly)
                    lnIndex += 1
                    loRpItem.Index = lnIndex
                    loItems.Add(loRpItem)
                Next

            Finally
                loCom.Connection.Close()
            End Try
            ' An empty result returns an empty list. If Fill or an item constructor throws, the
            ' exception propagates after the connection has been closed.
            Return loItems
        Else
            ' This command object is shared, so its CommandText is overwritten on every call.
            ' DbDataAdapter.Fill opens a closed connection for the fill and closes it again
            ' afterwards, but leaves an already open connection open.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id FROM aRpItem WHERE RpIdentifier = " & pnIdentifier & " ORDER BY LinNumber, ColNumber"

            Dim loAda As System.Data.OleDb.OleDbDataAdapter
            Dim loDtt As DataTable
            Dim loDrw As DataRow
            Dim loItems As ArrayList
            Dim loRpItem As clsRpItem
            Dim lnIndex As Integer

            loAda = New OleDb.OleDbDataAdapter
            loAda.SelectCommand = AppState.Session2.CompanyFormats.Cmd
            loDtt = New DataTable
            loAda.Fill(loDtt)
            loItems = New ArrayList

            lnIndex = 0
            For Each loDrw In loDtt.Rows
                loRpItem = New clsRpItem(AppState.Session2.CompanyFormats.Cmd.Connection, CType(loDrw("Id"), Integer), plIsQuarterly)
                lnIndex += 1
                loRpItem.Index = lnIndex
                loItems.Add(loRpItem)
            Next

            Return loItems
        End If
    End Function

    Friend Shared Function LoadBreakouts(ByVal pnIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As ArrayList
        ' Breakouts always use the shared command, whatever the identifier, and are numbered from
        ' 1 in ListPosition order.
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id FROM aRpBreakout WHERE Identifier = " & pnIdentifier & " ORDER BY ListPosition"

        Dim loAda As System.Data.OleDb.OleDbDataAdapter
        Dim loDtt As DataTable
        Dim loDrw As DataRow
        Dim loItems As ArrayList
        Dim loRpBrk As RenbeTix.clsRpBreakout
        Dim lnIndex As Integer

        loAda = New OleDb.OleDbDataAdapter
        loAda.SelectCommand = AppState.Session2.CompanyFormats.Cmd
        loDtt = New DataTable
        loAda.Fill(loDtt)
        loItems = New ArrayList
        lnIndex = 0

        For Each loDrw In loDtt.Rows
            loRpBrk = New RenbeTix.clsRpBreakout(CType(loDrw("Id"), Integer))
            lnIndex += 1
            loRpBrk.Index = lnIndex
            loItems.Add(loRpBrk)
        Next

        Return loItems
    End Function

    ''' <summary>
    ''' Each file request creates a fresh export form for this report's identifier, fills in the
    ''' report title, and shows the form as an MDI child of the main form. The previous bf_File
    ''' reference is dropped.
    ''' </summary>
    Protected Overridable Sub DoFile() Handles bf_Display.ClickFile
        bf_File = New RenbeTix.frmRxToFile(Identifier2)
        bf_File.txtReport.Text = ReportTitle
        bf_File.MdiParent = AppState.Session2.fPrimary
        bf_File.Show()
    End Sub

    Friend ReadOnly Property RpItemAL() As ArrayList
        Get
            Return _rpItems
        End Get
    End Property

End Class
End Namespace
