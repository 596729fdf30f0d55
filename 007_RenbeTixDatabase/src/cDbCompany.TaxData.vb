' Inserts one state tax deduction row into the aCoDed table for a given state. The row is one of
' four kinds: income tax, additional income tax, fixed-rate income tax or unemployment insurance.
' The method first picks the linked dpo line and a single-bit pattern type from the anchor and the
' state, then takes the next free Id. It builds the row field by field on a table filled only to
' get its columns, and saves it through a command-builder adapter. After the insert, the new Id
' and the pattern type are passed to UpdateAuto and then UpdateManual. The additional and
' fixed-rate rows hook to the state's income tax row, and shared fields keep the Ids of the latest
' income tax and UI rows.
#Region " Imports "
Imports Microsoft.VisualBasic
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb
#End Region


Partial Public Class cDbCompany

#Region " Declarations "

    ''' <summary>
    ''' Holds the Id of the most recent income tax (TxInc) row built by UpdateTaxData; it is set on
    ''' every TxInc insert whatever sState is, and is shared by all callers of this class.
    ''' </summary>
    Private Shared m_TaxNJISLR As Integer
    ''' <summary>
    ''' Holds the Id of the most recent unemployment insurance (Ui) row, likewise set for any state,
    ''' not only NJ.
    ''' </summary>
    Private Shared m_TaxNJUI As Integer

#End Region

#Region " Load "

    ''' <summary>
    ''' cn is passed ByRef but never reassigned here; the same connection serves the Id lookups, the
    ''' insert and both pattern updates. Anchor selects which of the four row templates below is
    ''' filled in.
    ''' </summary>
    Friend Shared Sub UpdateTaxData(ByRef cn As OleDb.OleDbConnection, ByVal Anchor As cEnum.DedAnchor, ByVal sState As String)
        Dim PatternType As cEnum.DedPatternType
        Dim AnchorDpo As Integer
        ' Every template stores this same string of 70 "0" characters in Flags.
        Dim zFlags As String = New String("0", 70)
        ' The Id is fetched once, before the insert, and used as the row Id and as the key passed
        ' to UpdateAuto and UpdateManual, so all three refer to the same record.
        Dim intNextId As Integer = Find_NextIdCoDed(cn)

        ' Only these four anchors are handled; for any other value neither Select sets anything,
        ' so PatternType and AnchorDpo both stay 0.
        Select Case Anchor
            Case cEnum.DedAnchor.TxInc, cEnum.DedAnchor.TxIncAdd
                ' Both income tax kinds link to this state's Edpo5 dpo line, while the UI row
                ' links to Edpo6.
                AnchorDpo = Find_IdCoDpoLine(cn, cEnum.DpoLineAnchor.Edpo5, sState)
                Select Case sState
                    Case "NJ"
                        ' Each pattern type is a single bit; ^ yields a Double that is converted
                        ' to the enum on assignment. NJ gets bit 16 here and bit 17 for the fixed
                        ' rate, while other states get 2^4 = 16 and 2^9 = 512, the values written
                        ' literally into the income rows' PatternType below.
                        PatternType = 2 ^ 16
                    Case Else
                        PatternType = 2 ^ 4
                End Select
            Case cEnum.DedAnchor.TxIncFix
                AnchorDpo = Find_IdCoDpoLine(cn, cEnum.DpoLineAnchor.Edpo5, sState)
                Select Case sState
                    Case "NJ"
                        PatternType = 2 ^ 17
                    Case Else
                        PatternType = 2 ^ 9
                End Select
            Case cEnum.DedAnchor.Ui
                AnchorDpo = Find_IdCoDpoLine(cn, cEnum.DpoLineAnchor.Edpo6, sState)
                Select Case sState
                    ' These 26 states get bit 5 and every other state code gets bit 7; for the UI
                    ' row this variable is what gets stored in PatternType.
                    Case "AR", "AZ", "CA", "CO", "FL", "GA", "ID", "IL", "IN", "KS", "LA", "ME", "MD", _
                         "MA", "MO", "MS", "NE", "NC", "OH", "OK", "RI", "SC", "UT", "VA", "WI", "WY"
                        PatternType = 2 ^ 5
                    Case Else
                        PatternType = 2 ^ 7
                End Select
        End Select

        Dim dAdp As OleDb.OleDbDataAdapter
        Dim dTbl As DataTable
        Dim dRow As DataRow
        Dim dCmb As OleDb.OleDbCommandBuilder

        Try
            dAdp = New OleDb.OleDbDataAdapter
            ' TOP 1 returns at most one existing row. The table is filled so it has the aCoDed
            ' columns for NewRow and the builder. Any fetched row is left unchanged, so Update
            ' writes only the new row.
            dAdp.SelectCommand = New OleDb.OleDbCommand("SELECT TOP 1 * FROM aCoDed", cn)
            ' The command builder derives the INSERT that dAdp.Update runs from this SELECT, so
            ' the select must stay a plain single-table query.
            dCmb = New OleDb.OleDbCommandBuilder(dAdp)
            dTbl = New DataTable
            dAdp.Fill(dTbl)
            dRow = dTbl.NewRow

            Select Case Anchor
                Case cEnum.DedAnchor.TxInc
                    ' The income tax row is its own hook: IdHook is set to its own Id and it is
                    ' marked paired.
                    m_TaxNJISLR = intNextId
                    dRow("Id") = intNextId
                    dRow("IdCoDpoLine") = AnchorDpo
                    dRow("Status") = cEnum.Status.Active
                    dRow("SId") = 0
                    dRow("RecordType") = cEnum.RecordType.Standard
                    dRow("Title") = sState & " Income Tax"
                    dRow("Abbreviation") = sState & " Tax"
                    ' The four rows of a state sit together in list order: income 90, additional
                    ' 91, fixed 92, UI 93. For example, a StatePosition of 3 gives 120, 121, 122
                    ' and 123, and the next state starts at 130.
                    dRow("ListPosition") = cGen.StatePosition(sState) * 10 + 90
                    dRow("TaxDed") = cEnum.TaxDed.Tax
                    dRow("Payer") = cEnum.DedPayer.Employee
                    dRow("Anchor") = cEnum.DedAnchor.TxInc
                    dRow("SAnchor") = 0
                    dRow("IdHook") = intNextId
                    dRow("IsPaired") = True
                    dRow("Pattern") = 0
                    dRow("PatternType") = CType(16, cEnum.DedPatternType)
                    dRow("Flags") = zFlags
                    dRow("TaxState") = sState
                    dRow("StateSetup") = False
                    dRow("IsLocalTax") = False
                    dRow("Calculation") = cEnum.DedCalculation.Percent
                    dRow("Rate0") = 0
                    dRow("Rate1") = 0
                    dRow("Rate2") = 0
                    dRow("Rate3") = 0
                    dRow("Basis") = 0
                    ' The income tax kinds all store -1 here, while the UI row below gets a
                    ' per-state amount.
                    dRow("WageBase") = -1
                    dRow("Priority") = cEnum.DedPriority.Standard
                    dRow("W2Code") = ""
                    dRow("TaxEntityCode") = ""
                    ' TaxTypeCode is a single space while W2Code and TaxEntityCode are empty
                    ' strings; this holds in all four templates.
                    dRow("TaxTypeCode") = " "
                    dRow("ReportCode") = cEnum.ReportCode.Unknown
                    dRow("ModCodeC") = cEnum.DedModCodeC.Standard
                    dRow("ModCodeE") = cEnum.DedModCodeE.Standard
                    ' Each insert gets a fresh GUID string, so even repeated calls for the same
                    ' state and anchor produce distinct DedGUID values.
                    dRow("DedGUID") = System.Guid.NewGuid.ToString

                Case cEnum.DedAnchor.TxIncAdd
                    dRow("Id") = intNextId
                    dRow("IdCoDpoLine") = AnchorDpo
                    dRow("Status") = cEnum.Status.Active
                    dRow("SId") = 0
                    dRow("RecordType") = cEnum.RecordType.Standard
                    ' Compared with the base income row, the additional row uses STaxDed
                    ' calculation, Add priority, is not paired and uses StandardNoEdit for
                    ' ModCodeE.
                    dRow("Title") = sState & " Income Tax Additional"
                    dRow("Abbreviation") = sState & " TxAdd"
                    dRow("ListPosition") = cGen.StatePosition(sState) * 10 + 91
                    dRow("TaxDed") = cEnum.TaxDed.Tax
                    dRow("Payer") = cEnum.DedPayer.Employee
                    dRow("Anchor") = cEnum.DedAnchor.TxIncAdd
                    dRow("SAnchor") = 0
                    ' IdHook is looked up with the TxInc anchor and the same state, so this row
                    ' hooks to that state's income tax row rather than to itself. The call order
                    ' relative to the TxInc insert therefore matters.
                    dRow("IdHook") = Find_IdCoDed(cn, cEnum.DedAnchor.TxInc, sState)
                    dRow("IsPaired") = False
                    dRow("Pattern") = 0
                    dRow("PatternType") = CType(16, cEnum.DedPatternType)
                    dRow("Flags") = zFlags
                    dRow("TaxState") = sState
                    dRow("StateSetup") = False
                    dRow("IsLocalTax") = False
                    dRow("Calculation") = cEnum.DedCalculation.STaxDed
                    dRow("Rate0") = 0
                    dRow("Rate1") = 0
                    dRow("Rate2") = 0
                    dRow("Rate3") = 0
                    dRow("Basis") = 0
                    dRow("WageBase") = -1
                    dRow("Priority") = cEnum.DedPriority.Add
                    dRow("W2Code") = ""
                    dRow("TaxEntityCode") = ""
                    dRow("TaxTypeCode") = " "
                    dRow("ReportCode") = cEnum.ReportCode.Unknown
                    dRow("ModCodeC") = cEnum.DedModCodeC.Standard
                    dRow("ModCodeE") = cEnum.DedModCodeE.StandardNoEdit
                    dRow("DedGUID") = System.Guid.NewGuid.ToString

                Case cEnum.DedAnchor.TxIncFix
                    dRow("Id") = intNextId
                    dRow("IdCoDpoLine") = AnchorDpo
                    dRow("Status") = cEnum.Status.Active
                    dRow("SId") = 0
                    dRow("RecordType") = cEnum.RecordType.Standard
                    ' The fixed-rate row also hooks to the state's TxInc row but is marked paired,
                    ' and it computes by Amount rather than Percent.
                    dRow("Title") = sState & " Income Tax Fixed Rate"
                    dRow("Abbreviation") = sState & " TxFix"
                    dRow("ListPosition") = cGen.StatePosition(sState) * 10 + 92
                    dRow("TaxDed") = cEnum.TaxDed.Tax
                    dRow("Payer") = cEnum.DedPayer.Employee
                    dRow("Anchor") = cEnum.DedAnchor.TxIncFix
                    dRow("SAnchor") = 0
                    dRow("IdHook") = Find_IdCoDed(cn, cEnum.DedAnchor.TxInc, sState)
                    dRow("IsPaired") = True
                    dRow("Pattern") = 0
                    dRow("PatternType") = CType(512, cEnum.DedPatternType)
                    dRow("Flags") = zFlags
                    dRow("TaxState") = sState
                    dRow("StateSetup") = False
                    dRow("IsLocalTax") = False
                    dRow("Calculation") = cEnum.DedCalculation.Amount
                    ' All four rate slots start at the same amount of 5, stored as Decimal.
                    dRow("Rate0") = CDec(5)
                    dRow("Rate1") = CDec(5)
                    dRow("Rate2") = CDec(5)
                    dRow("Rate3") = CDec(5)
                    dRow("Basis") = 0
                    dRow("WageBase") = -1
                    dRow("Priority") = cEnum.DedPriority.Add
                    dRow("W2Code") = ""
                    dRow("TaxEntityCode") = ""
                    dRow("TaxTypeCode") = " "
                    dRow("ReportCode") = cEnum.ReportCode.Unknown
                    dRow("ModCodeC") = cEnum.DedModCodeC.Standard
                    dRow("ModCodeE") = cEnum.DedModCodeE.StandardNoEdit
                    dRow("DedGUID") = System.Guid.NewGuid.ToString

                Case cEnum.DedAnchor.Ui
                    ' The UI row hooks to itself like the income tax row, but is not paired.
                    m_TaxNJUI = intNextId
                    dRow("Id") = intNextId
                    dRow("IdCoDpoLine") = AnchorDpo
                    dRow("Status") = cEnum.Status.Active
                    dRow("SId") = 0
                    dRow("RecordType") = cEnum.RecordType.Standard
                    ' AK, NJ and PA get a title naming the company side, RI gets an Employment
                    ' Security title with ES, and every other state gets the plain UI title.
                    Select Case sState
                        Case "AK", "NJ", "PA"
                            dRow("Title") = sState & " Unemployment Ins - Company"
                            dRow("Abbreviation") = sState & " UI"
                        Case "RI"
                            dRow("Title") = sState & " Employment Security"
                            dRow("Abbreviation") = sState & " ES"
                        Case Else
                            dRow("Title") = sState & " Unemployment Insurance"
                            dRow("Abbreviation") = sState & " UI"
                    End Select
                    dRow("ListPosition") = cGen.StatePosition(sState) * 10 + 93
                    dRow("TaxDed") = cEnum.TaxDed.Tax
                    ' This is the only template paid by the company rather than the employee, and
                    ' the only one with StateSetup set to True.
                    dRow("Payer") = cEnum.DedPayer.Company
                    dRow("Anchor") = cEnum.DedAnchor.Ui
                    dRow("SAnchor") = 0
                    dRow("IdHook") = intNextId
                    dRow("IsPaired") = False
                    dRow("Pattern") = 0
                    ' Unlike the income templates, which store a literal, the UI row stores the
                    ' bit chosen above from the state list.
                    dRow("PatternType") = PatternType
                    dRow("Flags") = zFlags
                    dRow("TaxState") = sState
                    dRow("StateSetup") = True
                    dRow("IsLocalTax") = False
                    dRow("Calculation") = cEnum.DedCalculation.UI
                    dRow("Rate0") = 0
                    dRow("Rate1") = 0
                    dRow("Rate2") = 0
                    dRow("Rate3") = 0
                    dRow("Basis") = 0

                    ' Per-state wage base amounts; a state code not listed here, such as a
                    ' misspelt or lower-case one, leaves WageBase unassigned on the new row.
                    Select Case sState
                        Case "AL"
                            dRow("WageBase") = CDec(8000)
                        Case "AK"
                            dRow("WageBase") = CDec(32700)
                        Case "AZ"
                            dRow("WageBase") = CDec(7000)
                        Case "AR"
                            dRow("WageBase") = CDec(10000)
                        Case "CA"
                            dRow("WageBase") = CDec(7000)
                        Case "CO"
                            dRow("WageBase") = CDec(10000)
                        Case "CT"
                            dRow("WageBase") = CDec(15000)
                        Case "DE"
                            dRow("WageBase") = CDec(10500)
                        Case "DC"
                            dRow("WageBase") = CDec(9000)
                        Case "FL"
                            dRow("WageBase") = CDec(7000)
                        Case "GA"
                            dRow("WageBase") = CDec(8500)
                        Case "HI"
                            dRow("WageBase") = CDec(13000)
                        Case "ID"
                            dRow("WageBase") = CDec(33200)
                        Case "IL"
                            dRow("WageBase") = CDec(12300)
                        Case "IN"
                            dRow("WageBase") = CDec(7000)
                        Case "IA"
                            dRow("WageBase") = CDec(23700)
                        Case "KS"
                            dRow("WageBase") = CDec(8000)
                        Case "KY"
                            dRow("WageBase") = CDec(8000)
                        Case "LA"
                            dRow("WageBase") = CDec(7000)
                        Case "ME"
                            dRow("WageBase") = CDec(12000)
                        Case "MD"
                            dRow("WageBase") = CDec(8500)
                        Case "MA"
                            dRow("WageBase") = CDec(14000)
                        Case "MI"
                            dRow("WageBase") = CDec(9000)
                        Case "MN"
                            dRow("WageBase") = CDec(26000)
                        Case "MO"
                            dRow("WageBase") = CDec(12500)
                        Case "MS"
                            dRow("WageBase") = CDec(7000)
                        Case "MT"
                            dRow("WageBase") = CDec(25100)
                        Case "NE"
                            dRow("WageBase") = CDec(9000)
                        Case "NV"
                            dRow("WageBase") = CDec(26600)
                        Case "NH"
                            dRow("WageBase") = CDec(8000)
                        Case "NJ"
                            dRow("WageBase") = CDec(28900)
                        Case "NM"
                            dRow("WageBase") = CDec(20900)
                        Case "NY"
                            dRow("WageBase") = CDec(8500)
                        Case "NC"
                            dRow("WageBase") = CDec(19300)
                        Case "ND"
                            dRow("WageBase") = CDec(23700)
                        Case "OH"
                            dRow("WageBase") = CDec(9000)
                        Case "OK"
                            dRow("WageBase") = CDec(14200)
                        Case "OR"
                            dRow("WageBase") = CDec(31300)
                        Case "PA"
                            dRow("WageBase") = CDec(8000)
                        Case "PR"
                            dRow("WageBase") = CDec(7000)
                        Case "RI"
                            dRow("WageBase") = CDec(18000)
                        Case "SC"
                            dRow("WageBase") = CDec(7000)
                        Case "SD"
                            dRow("WageBase") = CDec(9500)
                        Case "TN"
                            dRow("WageBase") = CDec(7000)
                        Case "TX"
                            dRow("WageBase") = CDec(9000)
                        Case "UT"
                            dRow("WageBase") = CDec(27800)
                        Case "VT"
                            dRow("WageBase") = CDec(8000)
                        Case "VA"
                            dRow("WageBase") = CDec(8000)
                        Case "VI"
                            dRow("WageBase") = CDec(22100)
                        Case "WA"
                            dRow("WageBase") = CDec(35700)
                        Case "WV"
                            dRow("WageBase") = CDec(8000)
                        Case "WI"
                            dRow("WageBase") = CDec(12000)
                        Case "WY"
                            dRow("WageBase") = CDec(21500)
                    End Select
                    dRow("Priority") = cEnum.DedPriority.Standard
                    dRow("W2Code") = ""
                    dRow("TaxEntityCode") = ""
                    dRow("TaxTypeCode") = " "
                    dRow("ReportCode") = cEnum.ReportCode.Unknown
                    ' Only the UI template uses CustomEuEr for ModCodeC.
                    dRow("ModCodeC") = cEnum.DedModCodeC.CustomEuEr
                    dRow("ModCodeE") = cEnum.DedModCodeE.Standard
                    dRow("DedGUID") = System.Guid.NewGuid.ToString
            End Select

            ' The new row is in the Added state, so Update issues a single INSERT for it through
            ' the builder's command.
            dTbl.Rows.Add(dRow)
            dAdp.Update(dTbl)

            ' The pattern updates run only after the insert has returned. They get the computed
            ' PatternType, which for income rows is the NJ or non-NJ bit chosen at the top.
            UpdateAuto(cn, intNextId, PatternType)

            UpdateManual(cn, intNextId, PatternType)

        Catch ex As Exception
            ' Every error is shown and then passed on, so the caller can tell the insert failed.
            ' If the error comes after Update, the row stays saved without its pattern data.
            MsgBox(ex.ToString)
            ' A bare Throw rethrows the same exception with its original stack trace after the
            ' message box.
            Throw
        End Try

    End Sub

#End Region

End Class
