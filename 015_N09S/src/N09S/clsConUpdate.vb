' Two shared routines rewrite tables in the company database that
' Payroll.AppSession.AppCompany.Connection points at. UpdateDeductions reads every aCoDed Id into
' memory and loads each row as a CompanyDeduction. It then picks fixed rates and wage bases by the
' row's Anchor and saves rows one at a time. RpSetting deletes every aRpSetting row whose Quarter
' is not 6 and ignores any error while doing so. The two routines share only that connection, and
' neither depends on the other having run.
Imports RenbeTix.Support.cEnum

Namespace N09S
''' <summary>
''' Every member is Shared and the class keeps no fields, so callers use the routines without
''' creating an instance.
''' </summary>
Public Class clsConUpdate
    ''' <summary>
    ''' Rewrites rates and wage bases for each company deduction whose anchor is listed below. Rows
    ''' with any other anchor are read but neither changed nor saved. Any exception ends the whole
    ''' pass and is passed on to the caller; deductions saved before it keep their new values and
    ''' the rest stay as they were.
    ''' </summary>
    Shared Sub UpdateDeductions()
        'Updates Company Deduction Table as if it was built during installation.
        Try
            ' The command uses the live company connection and is not given a transaction, so each
            ' Save inside the loop stands on its own.
            Dim c As New OleDb.OleDbCommand
            c.Connection = Payroll.AppSession.AppCompany.Connection
            ' No WHERE clause is used, so the pass visits every row in aCoDed whatever its status
            ' or anchor; the Select Case below decides which rows change.
            c.CommandText = "SELECT Id FROM aCoDed"
            Dim da As New OleDb.OleDbDataAdapter
            da.SelectCommand = c
            Dim t As New DataTable
            ' Fill opens the connection if it is closed and returns it to its earlier state. All
            ' Ids are therefore in memory before any Save runs, and saving rows cannot change the
            ' set being looped over.
            da.Fill(t)
            For Each r As DataRow In t.Rows
                ' If an Id is DBNull, CInt throws InvalidCastException and the whole pass stops at
                ' that row. Each row is loaded by its own Id, so the order of rows has no effect
                ' on the result.
                Dim Cl As New CompanyDeduction(CInt(r("Id")))
                ' Select Case runs only the first Case whose value equals Anchor. Each branch sets
                ' only the fields it names, and every other field keeps the value loaded from the
                ' row. An anchor listed in no Case gets no Save at all.
                Select Case Cl.Anchor
                    ' This branch sets all four rate slots to 25 and leaves the wage base as
                    ' stored.
                    Case DedAnchor.FUIFed
                        Cl.Rate0 = CDec(25)
                        Cl.Rate1 = CDec(25)
                        Cl.Rate2 = CDec(25)
                        Cl.Rate3 = CDec(25)
                        Cl.Save()
                    ' Worked case: a MediFed row leaves with Rate0 through Rate3 all 6.2 and a
                    ' wage base of 106800, and the SocFed branch below writes the same values.
                    ' CDec turns the Double literal into the Decimal 6.2.
                    Case DedAnchor.MediFed
                        Cl.Rate0 = CDec(6.2)
                        Cl.Rate1 = CDec(6.2)
                        Cl.Rate2 = CDec(6.2)
                        Cl.Rate3 = CDec(6.2)
                        Cl.Wagebase = CDec(106800)
                        Cl.Save()
                    Case DedAnchor.SocFed
                        Cl.Rate0 = CDec(6.2)
                        Cl.Rate1 = CDec(6.2)
                        Cl.Rate2 = CDec(6.2)
                        Cl.Rate3 = CDec(6.2)
                        Cl.Wagebase = CDec(106800)
                        Cl.Save()
                    Case DedAnchor.WCompFed
                        Cl.Rate0 = CDec(1.45)
                        Cl.Rate1 = CDec(1.45)
                        Cl.Rate2 = CDec(1.45)
                        Cl.Rate3 = CDec(1.45)
                        ' This row gets -1 instead of a positive wage base, as do the EIC and
                        ' Montana_Empl_Plan branches.
                        Cl.Wagebase = -1
                        Cl.Save()
                    Case DedAnchor.EIC
                        Cl.Rate0 = CDec(1.45)
                        Cl.Rate1 = CDec(1.45)
                        Cl.Rate2 = CDec(1.45)
                        Cl.Rate3 = CDec(1.45)
                        Cl.Wagebase = -1
                        Cl.Save()
                    ' MediOnly sets all four rates to 0.8 and the wage base to 7000 in a single
                    ' save.
                    Case DedAnchor.MediOnly
                        Cl.Rate0 = CDec(0.8)
                        Cl.Rate1 = CDec(0.8)
                        Cl.Rate2 = CDec(0.8)
                        Cl.Rate3 = CDec(0.8)
                        Cl.Wagebase = CDec(7000)
                        Cl.Save()
                    ' From here on, most branches change only the wage base and keep the stored
                    ' rates. The branches that do change rates set all four slots to one value.
                    Case DedAnchor.AL_Med
                        Cl.Wagebase = CDec(10500) 'effective 03/01/2011
                        Cl.Save()
                    Case DedAnchor.AL_Hosp
                        Cl.Wagebase = CDec(49000) 'effective 03/01/2011
                        Cl.Save()
                    Case DedAnchor.AR_MedHosp
                        Cl.Wagebase = CDec(16500) 'New AR Grouping effective 01/01/2011
                        Cl.Save()
                    Case DedAnchor.AR_Multi
                        Cl.Wagebase = CDec(16500) 'New AR Grouping effective 01/01/2011
                        Cl.Save()
                    Case DedAnchor.AR_Multi2
                        Cl.Wagebase = CDec(16500) 'New AR Grouping effective 01/01/2011
                        Cl.Save()
                    Case DedAnchor.AZ_Fam
                        Cl.Wagebase = CDec(11500) 'effective 01/2011
                        Cl.Save()
                    Case DedAnchor.AZ_Crime
                        Cl.Wagebase = CDec(11500) 'was 10500 in ver 8
                        Cl.Save()
                    Case DedAnchor.CA_OESC 'Employment_Training_Fund
                        Cl.Wagebase = CDec(49000) 'ver 8 was 32000
                        Cl.Save()
                    Case DedAnchor.CA_Voluntary 'Admin Fund aka Voluntary_Contribution_Fund
                        Cl.Wagebase = CDec(16500)
                        Cl.Save()
                    Case DedAnchor.DE_Admin
                        Cl.Wagebase = CDec(11500)
                        Cl.Save()
                    Case DedAnchor.DE_Technology 'Ver 8 was Special Administrative Board
                        Cl.Wagebase = CDec(11500)
                        Cl.Save()
                    Case DedAnchor.ME_Intergovernmental
                        Cl.Wagebase = CDec(1150)
                        Cl.Save()
                    Case DedAnchor.ME_Surcharge
                        Cl.Wagebase = CDec(1150)
                        Cl.Save()
                    ' For a multi-state row, the wage base comes from the row's TaxState through
                    ' an exact string match on the codes below. For example, "CT" gives 15000 and
                    ' "WA" gives 35700.
                    Case DedAnchor.Multi_Tax_State
                        ' TaxState is read once, before the match, so the branch works from the
                        ' value loaded for this row.
                        Dim st As String = Cl.TaxState
                        ' A TaxState that matches no Case, including an empty, padded or Nothing
                        ' value, leaves the wage base as loaded.
                        Select Case st
                            Case "AL"
                                Cl.Wagebase = CDec(8000)
                            Case "AK"
                                Cl.Wagebase = CDec(32700)
                            Case "AZ"
                                Cl.Wagebase = CDec(7000)
                            Case "AR"
                                Cl.Wagebase = CDec(10000)
                            Case "CA"
                                Cl.Wagebase = CDec(7000)
                            Case "CO"
                                Cl.Wagebase = CDec(10000)
                            Case "CT"
                                Cl.Wagebase = CDec(15000)
                            Case "DE"
                                Cl.Wagebase = CDec(10500)
                            Case "DC"
                                Cl.Wagebase = CDec(9000)
                            Case "FL"
                                Cl.Wagebase = CDec(7000)
                            Case "GA"
                                Cl.Wagebase = CDec(8500)
                            Case "HI"
                                Cl.Wagebase = CDec(13000)
                            Case "ID"
                                Cl.Wagebase = CDec(33200)
                            Case "IL"
                                Cl.Wagebase = CDec(12300)
                            Case "IN"
                                Cl.Wagebase = CDec(7000)
                            Case "IA"
                                Cl.Wagebase = CDec(23700)
                            Case "KS"
                                Cl.Wagebase = CDec(8000)
                            Case "KY"
                                Cl.Wagebase = CDec(8000)
                            Case "LA"
                                Cl.Wagebase = CDec(7000)
                            Case "ME"
                                Cl.Wagebase = CDec(12000)
                            Case "MD"
                                Cl.Wagebase = CDec(8500)
                            Case "MA"
                                Cl.Wagebase = CDec(14000)
                            Case "MI"
                                Cl.Wagebase = CDec(9000)
                            Case "MN"
                                Cl.Wagebase = CDec(26000)
                            Case "MO"
                                Cl.Wagebase = CDec(12500)
                            Case "MS"
                                Cl.Wagebase = CDec(7000)
                            Case "MT"
                                Cl.Wagebase = CDec(25100)
                            Case "NE"
                                Cl.Wagebase = CDec(9000)
                            Case "NV"
                                Cl.Wagebase = CDec(26600)
                            Case "NH"
                                Cl.Wagebase = CDec(8000)
                            Case "NJ"
                                Cl.Wagebase = CDec(28900)
                            Case "NM"
                                Cl.Wagebase = CDec(20900)
                            Case "NY"
                                Cl.Wagebase = CDec(8500)
                            Case "NC"
                                Cl.Wagebase = CDec(19300)
                            Case "ND"
                                Cl.Wagebase = CDec(23700)
                            Case "OH"
                                Cl.Wagebase = CDec(9000)
                            Case "OK"
                                Cl.Wagebase = CDec(14200)
                            Case "OR"
                                Cl.Wagebase = CDec(31300)
                            Case "PA"
                                Cl.Wagebase = CDec(8000)
                            Case "PR"
                                Cl.Wagebase = CDec(7000)
                            Case "RI"
                                Cl.Wagebase = CDec(18000)
                            Case "SC"
                                Cl.Wagebase = CDec(7000)
                            Case "SD"
                                Cl.Wagebase = CDec(9500)
                            Case "TN"
                                Cl.Wagebase = CDec(7000)
                            Case "TX"
                                Cl.Wagebase = CDec(9000)
                            Case "UT"
                                Cl.Wagebase = CDec(27800)
                            Case "VT"
                                Cl.Wagebase = CDec(8000)
                            Case "VA"
                                Cl.Wagebase = CDec(8000)
                            Case "VI"
                                Cl.Wagebase = CDec(22100)
                            Case "WA"
                                Cl.Wagebase = CDec(35700)
                            Case "WV"
                                Cl.Wagebase = CDec(8000)
                            Case "WI"
                                Cl.Wagebase = CDec(12000)
                            Case "WY"
                                Cl.Wagebase = CDec(21500)
                        End Select
                        ' Save runs for every multi-state row, even when no state code matched, so
                        ' such a row is written back with the wage base it was loaded with.
                        Cl.Save()
                    Case DedAnchor.MD_Supplemental 'MD SUI town Supplemental
                        Cl.Wagebase = CDec(32700)
                        Cl.Save()
                    Case DedAnchor.WV_PEIA
                        Cl.Wagebase = CDec(8000)
                        Cl.Save()
                    ' Special1 and MO_Surcharge below get identical values: a 7000 wage base and
                    ' all four rates at 0.1.
                    Case DedAnchor.Special1 'ver 8 didn't have wagebase for MN id=130
                        Cl.Wagebase = CDec(7000)
                        Cl.Rate0 = CDec(0.1)
                        Cl.Rate1 = CDec(0.1)
                        Cl.Rate2 = CDec(0.1)
                        Cl.Rate3 = CDec(0.1)
                        Cl.Save()
                    Case DedAnchor.MO_Surcharge 'ver 8 had wagebase of 16800 id=141
                        Cl.Wagebase = CDec(7000)
                        Cl.Rate0 = CDec(0.1)
                        Cl.Rate1 = CDec(0.1)
                        Cl.Rate2 = CDec(0.1)
                        Cl.Rate3 = CDec(0.1)
                        Cl.Save()
                    ' NorthDakota sets the wage base to 90669 and all four rates to 1.1.
                    Case DedAnchor.NorthDakota
                        Cl.Wagebase = CDec(90669)
                        Cl.Rate0 = CDec(1.1)
                        Cl.Rate1 = CDec(1.1)
                        Cl.Rate2 = CDec(1.1)
                        Cl.Rate3 = CDec(1.1)
                        Cl.Save()
                    Case DedAnchor.Alaska_TVEP
                        ' Alaska_TVEP gets a 9000 wage base with all four rates at 0.2.
                        Cl.Wagebase = CDec(9000) 'Effective 1/2011 Ver.8 was 20000
                        Cl.Rate0 = CDec(0.2)
                        Cl.Rate1 = CDec(0.2)
                        Cl.Rate2 = CDec(0.2)
                        Cl.Rate3 = CDec(0.2)
                        Cl.Save()
                    Case DedAnchor.Montana_State 'Active Ver.8 was 14300
                        ' Montana_State gets an 8500 wage base with all four rates at 0.08.
                        Cl.Wagebase = CDec(8500)
                        Cl.Rate0 = CDec(0.08)
                        Cl.Rate1 = CDec(0.08)
                        Cl.Rate2 = CDec(0.08)
                        Cl.Rate3 = CDec(0.08)
                        Cl.Save()
                    Case DedAnchor.Montana_Local
                        Cl.Wagebase = CDec(13000)
                        Cl.Save()
                    Case DedAnchor.Montana_Empl_Plan
                        Cl.Wagebase = -1
                        Cl.Save()
                    Case DedAnchor.NE_Fund
                        ' CDec turns the Double literal 45639.88 into a Decimal, so the stored
                        ' wage base keeps its cents.
                        Cl.Wagebase = CDec(45639.88)
                        Cl.Save()
                    Case DedAnchor.ID_UI
                        Cl.Wagebase = CDec(33200)
                        Cl.Save()
                    Case DedAnchor.ID_Det
                        Cl.Wagebase = CDec(33200)
                        Cl.Save()
                    Case DedAnchor.IA_Rep
                        Cl.Wagebase = CDec(23700)
                        Cl.Save()
                    Case DedAnchor.IA_Re
                        Cl.Wagebase = CDec(23700)
                        Cl.Save()
                    ' KY_Maintenance gets a 12000 wage base with all four rates at 0.05.
                    Case DedAnchor.KY_Maintenance
                        Cl.Wagebase = CDec(12000)
                        Cl.Rate0 = CDec(0.05)
                        Cl.Rate1 = CDec(0.05)
                        Cl.Rate2 = CDec(0.05)
                        Cl.Rate3 = CDec(0.05)
                        Cl.Save()
                    Case DedAnchor.ME_Health
                        Cl.Wagebase = CDec(14000) 'Effective 1/2011 Ver.8 was 12000
                        Cl.Save()
                    Case DedAnchor.ME_Employment
                        Cl.Wagebase = CDec(14000) 'Effective 1/2011 Ver.8 was 12000
                        Cl.Save()
                    Case DedAnchor.MN_Special
                        Cl.Wagebase = CDec(26000)
                        Cl.Rate0 = CDec(0.1)
                        Cl.Rate1 = CDec(0.1)
                        Cl.Rate2 = CDec(0.1)
                        Cl.Rate3 = CDec(0.1)
                        Cl.Save()
                    Case DedAnchor.MS_Maint
                        Cl.Wagebase = CDec(7000)
                        Cl.Save()
                    Case DedAnchor.MO_Admin
                        Cl.Wagebase = CDec(12500) 'Effective 1/2011 Ver.8 was 12000
                        Cl.Save()
                    Case DedAnchor.MT_Special
                        Cl.Wagebase = CDec(25100)
                        Cl.Save()
                    Case DedAnchor.NV_Special
                        Cl.Wagebase = CDec(9000) 'Effective 1/2011 Ver.8 was 22000
                        Cl.Save()
                    Case DedAnchor.NH_Admin
                        Cl.Wagebase = CDec(8000)
                        Cl.Save()
                    ' All the NJ branches share the 28900 wage base. Only NJ_Oth_Comp also changes
                    ' rates, setting all four to 0.09.
                    Case DedAnchor.NJ_Health_Fund
                        Cl.Wagebase = CDec(28900) 'Effective 7/1/2007
                        Cl.Save()
                    Case DedAnchor.NJ_EdSupp
                        Cl.Wagebase = CDec(28900) 'Effective 7/1/2007
                        Cl.Save()
                    Case DedAnchor.NJ_SerSupp
                        Cl.Wagebase = CDec(28900) 'Effective 7/1/2007
                        Cl.Save()
                    Case DedAnchor.NJ_Health
                        Cl.Wagebase = CDec(28900) 'Effective Jan1,2009
                        Cl.Save()
                    Case DedAnchor.NJ_Sup_Emp_Bene
                        Cl.Wagebase = CDec(28900) 'Effective 7/1/2007
                        Cl.Save()
                    Case DedAnchor.NJ_Class_Support
                        Cl.Wagebase = CDec(28900) 'Effective 7/1/2007
                        Cl.Save()
                    Case DedAnchor.NJ_Workforce
                        Cl.Wagebase = CDec(28900)
                        Cl.Save()
                    Case DedAnchor.NJ_Oth_Comp
                        Cl.Wagebase = CDec(28900) 'Effective 7/1/2007
                        Cl.Rate0 = CDec(0.09)
                        Cl.Rate1 = CDec(0.09)
                        Cl.Rate2 = CDec(0.09)
                        Cl.Rate3 = CDec(0.09)
                        Cl.Save()
                    Case DedAnchor.NM_Special_Admin
                        Cl.Wagebase = CDec(26600) 'Effective 1/1/2011
                        Cl.Save()
                    Case DedAnchor.NY_Admin
                        Cl.Wagebase = CDec(8500) 'Effective 1/1/2011
                        ' NY_Admin pairs the 8500 wage base with a 0.075 rate in all four slots.
                        Cl.Rate0 = CDec(0.075)
                        Cl.Rate1 = CDec(0.075)
                        Cl.Rate2 = CDec(0.075)
                        Cl.Rate3 = CDec(0.075)
                        Cl.Save()
                    Case DedAnchor.NY_State_Dis
                        Cl.Wagebase = CDec(6000)
                        Cl.Save()
                    Case DedAnchor.NY_State_Unemp
                        Cl.Wagebase = CDec(6000)
                        Cl.Save()
                    ' This branch and the three NC branches after it set rates only, so their wage
                    ' bases stay as stored.
                    Case DedAnchor.NC_Hire 'Investment Fund
                        Cl.Rate0 = CDec(0.014)
                        Cl.Rate1 = CDec(0.014)
                        Cl.Rate2 = CDec(0.014)
                        Cl.Rate3 = CDec(0.014)
                        Cl.Save()
                    Case DedAnchor.NC_Voluntary 'HAZ
                        Cl.Rate0 = CDec(0.014)
                        Cl.Rate1 = CDec(0.014)
                        Cl.Rate2 = CDec(0.014)
                        Cl.Rate3 = CDec(0.014)
                        Cl.Save()
                    Case DedAnchor.NC_Childsupt
                        ' NC_Childsupt uses 0.6718 in every slot. CDec keeps all four decimal
                        ' places.
                        Cl.Rate0 = CDec(0.6718)
                        Cl.Rate1 = CDec(0.6718)
                        Cl.Rate2 = CDec(0.6718)
                        Cl.Rate3 = CDec(0.6718)
                        Cl.Save()
                    Case DedAnchor.NC_Medical
                        Cl.Rate0 = CDec(0.65)
                        Cl.Rate1 = CDec(0.65)
                        Cl.Rate2 = CDec(0.65)
                        Cl.Rate3 = CDec(0.65)
                        Cl.Save()
                    Case DedAnchor.OH_Disability 'Ver.8 was 10400
                        Cl.Wagebase = CDec(9000)
                        Cl.Save()
                    Case DedAnchor.OH_Admin
                        Cl.Wagebase = CDec(9000) 'Effective 1/2011 Ver.8 was 10400
                        Cl.Save()
                    Case DedAnchor.OH_SierraClub
                        Cl.Wagebase = CDec(18000)
                        ' OH_SierraClub gets an 18000 wage base with all four rates at 0.21.
                        Cl.Rate0 = CDec(0.21)
                        Cl.Rate1 = CDec(0.21)
                        Cl.Rate2 = CDec(0.21)
                        Cl.Rate3 = CDec(0.21)
                        Cl.Save()
                    Case DedAnchor.OH_Texas 'ver.8 was n/a
                        Cl.Wagebase = CDec(18000)
                        ' OH_Texas uses the same 18000 wage base, but it writes zero into all four
                        ' rate slots, so any rate stored before is cleared.
                        Cl.Rate0 = CDec(0)
                        Cl.Rate1 = CDec(0)
                        Cl.Rate2 = CDec(0)
                        Cl.Rate3 = CDec(0)
                        Cl.Save()
                    Case DedAnchor.OH_Fund_Mulch
                        ' OH_Fund_Mulch gets a 56000 wage base with all four rates at 1.5.
                        Cl.Wagebase = CDec(56000)
                        Cl.Rate0 = CDec(1.5)
                        Cl.Rate1 = CDec(1.5)
                        Cl.Rate2 = CDec(1.5)
                        Cl.Rate3 = CDec(1.5)
                        Cl.Save()
                    Case DedAnchor.OR_LocalTransit 'Ver.8 was 9000
                        Cl.Wagebase = CDec(7000)
                        Cl.Save()
                    Case DedAnchor.RI_Legacy
                        Cl.Wagebase = CDec(9500)
                        Cl.Save()
                    Case DedAnchor.SD_Law 'Ver.8 had a different rate
                        Cl.Wagebase = CDec(7000)
                        Cl.Save()
                    Case DedAnchor.Texas_Special
                        Cl.Wagebase = CDec(9000)
                        ' Texas_Special gets a 9000 wage base with all four rates at 0.1.
                        Cl.Rate0 = CDec(0.1)
                        Cl.Rate1 = CDec(0.1)
                        Cl.Rate2 = CDec(0.1)
                        Cl.Rate3 = CDec(0.1)
                        Cl.Save()
                    Case DedAnchor.VT_Re
                        Cl.Wagebase = CDec(9000)
                        Cl.Save()
                    Case DedAnchor.Virgin_Islands
                        Cl.Wagebase = CDec(35700)
                        Cl.Save()
                    Case DedAnchor.WI_Admin
                        ' WI_Admin is the last listed anchor. Any anchor after this point falls
                        ' out of the Select Case without a Save.
                        Cl.Wagebase = CDec(21500)
                        Cl.Save()
                End Select
            Next
        Catch
            ' A bare Throw passes the exception on with its original stack trace. Nothing is
            ' rolled back, because no transaction surrounds the saves.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes every aRpSetting row whose Quarter is not 6. For example, rows with Quarter 1 to 5
    ''' are deleted and a row with Quarter 6 stays. Under standard SQL a NULL Quarter makes the
    ''' comparison unknown rather than true, so such a row also stays.
    ''' </summary>
    Public Shared Sub RpSetting()
        Dim c As New OleDb.OleDbCommand
        ' Unlike the adapter's Fill, ExecuteNonQuery does not open the connection, so the
        ' connection must already be open when this is called.
        c.Connection = Payroll.AppSession.AppCompany.Connection
        Try
            ' The & operator turns the constant 6 into text, so the command sent reads "Delete
            ' FROM aRpSetting WHERE Quarter <> 6".
            c.CommandText = "Delete FROM aRpSetting WHERE Quarter <> " & 6
            ' Any exception here, including one from a closed connection or a missing table, is
            ' caught by the empty handler. The caller gets no sign of whether the delete happened.
            c.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
