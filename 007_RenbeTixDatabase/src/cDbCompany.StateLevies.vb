' Builds one row in the aCoDed table for a given DedAnchor, filling every column from constants
' chosen by that anchor, and then passes the new row's id to two follow-up creators. Control runs
' in three steps. First, a Select on the anchor obtains a line id from CoDpoLineCreateState and
' picks a PatternType. Second, a matching Select on the same anchor fills a new DataRow, which is
' inserted through an OleDb adapter. Third, CoDedSecondaryCreateState and CoDedHistoryCreateState
' receive the same id and PatternType. The id, the line id and the PatternType are the only state
' carried between the steps, so both Select blocks have to list the same anchors.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Partial Public Class cDbCompany
     ''' <summary>
     ''' Takes the connection ByRef, but nothing in this sub reassigns it; the same object goes to
     ''' every helper and to the adapter's command. Anchor drives both Select blocks. An anchor with
     ''' no case in the first Select leaves the line id at 0 and PatternType at its zero-valued
     ''' member. Failures in the id lookup or the line creation happen before the Try, so they reach
     ''' the caller without the message box. Later failures show it and are rethrown.
     ''' </summary>
     Friend Shared Sub CoDedPrimaryCreateState(ByRef cn As OleDb.OleDbConnection, ByVal Anchor As DedAnchor)
          ' Chosen once by the first Select and then used twice: it is written to the row's
          ' PatternType column and passed to both follow-up creators. Because of this, the stored
          ' row and the secondary and history records all start from one value. It keeps the
          ' enum's zero-valued member if no case assigns it.
          Dim PatternType As DedPatternType
          ' Holds the value CoDpoLineCreateState returns for this anchor and goes unchanged into
          ' the IdCoDpoLine column. As an Integer local it starts at 0, which is what the column
          ' receives if the anchor has no case in the first Select.
          Dim idCoDpoLine_st As Integer
          ' A 70-character string in which every character is '0'. Every case writes this one
          ' value to the Flags column, so each row built here starts with the same all-'0' flag
          ' string regardless of anchor.
          Dim Flags As String = New String("0"c, 70)
          ' One id serves as the row's Id, as its IdHook and as the first argument to both
          ' follow-up creators. Keeping it in a single local is what ties the three together.
          Dim id As Integer

          ' Fetched before any row exists and outside the Try. An exception from the lookup
          ' therefore propagates straight to the caller without the message box. The value is held
          ' only in this local until Update writes the row; the first Select and the schema read
          ' run in between.
          id = Find_NextIdCoDed(cn)

          ' Maps the anchor to a line anchor plus a state code for CoDpoLineCreateState, and to a
          ' PatternType. Each matching case makes exactly one CoDpoLineCreateState call. The state
          ' code passed equals the TaxState later written to the row, except for the five anchors
          ' on cDpoLineAnchor_Null, which pass "**". Because this block sits outside the Try, a
          ' failure in CoDpoLineCreateState reaches the caller directly and no aCoDed row is
          ' written.
          Select Case Anchor
               ' AL gets its own line anchor and Limit_Sc. This fits the company-paid row with the
               ' Pr_Et calculation that the second Select builds for AL. Moving a call between
               ' cases changes which line id ends up in IdCoDpoLine for that anchor.
               Case DedAnchor.cDedAnchor_Al_100
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Al_200, "AL")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               ' One of five anchors sent to the shared cDpoLineAnchor_StateUnemployment line; the
               ' others are Nj_720, Or_520, Pa_550 and Pr_650. Only the state code argument
               ' differs between their calls. Perm_Au is chosen here, and every anchor given
               ' Perm_Au in this block gets an employee-paid row in the second Select.
               Case DedAnchor.cDedAnchor_Ak_250
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_StateUnemployment, "AK")
                    PatternType = DedPatternType.cDedPatternType_Perm_Au
               Case DedAnchor.cDedAnchor_Az_240
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Az_820, "AZ")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               ' Limit_Ic goes to exactly four anchors: Ca_550, Hi_512, Ny_791 and Ri_700. Each of
               ' them gets Payer Employee and the Pr_Gross calculation in the second Select, so
               ' the choice here and the row values below go together for these four.
               Case DedAnchor.cDedAnchor_Ca_550
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ca_980, "CA")
                    PatternType = DedPatternType.cDedPatternType_Limit_Ic
               Case DedAnchor.cDedAnchor_Ca_570
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ca_990, "CA")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Dc_400
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Dc_1400, "DC")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Ga_500
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ga_1450, "GA")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Hi_510
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Hi_1800, "HI")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               ' Hi_511 and Hi_512 are the HI anchors that do not use a HI line: both pass
               ' cDpoLineAnchor_Null with "**". Their rows still get TaxState "HI" later. Hi_511
               ' takes Perm_Su while Hi_512 takes Limit_Ic, so the two rows differ in PatternType
               ' even though their CoDpoLineCreateState arguments are identical.
               Case DedAnchor.cDedAnchor_Hi_511
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Null, "**")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Hi_512
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Null, "**")
                    PatternType = DedPatternType.cDedPatternType_Limit_Ic
               Case DedAnchor.cDedAnchor_Id_530
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Id_2150, "ID")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Id_531
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Id_2151, "ID")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Ia_540
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ia_2250, "IA")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Ia_541
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ia_2251, "IA")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               ' Hold_Tc is given to exactly five anchors: In_550, Ny_800, Ny_810, Ny_811 and
               ' Or_525. Those same five are the only rows that set IsLocalTax True in the second
               ' Select. A new local anchor given Hold_Tc here would only match that pairing if
               ' its row also sets IsLocalTax True.
               Case DedAnchor.cDedAnchor_In_550
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_In_2650, "IN")
                    PatternType = DedPatternType.cDedPatternType_Hold_Tc
               Case DedAnchor.cDedAnchor_Me_610
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Me_3100, "ME")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Ma_590
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ma_2900, "MA")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Ma_591
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ma_2910, "MA")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Mn_630
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Mn_3300, "MN")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Ms_650
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ms_3500, "MS")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Mo_640
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Mo_3400, "MO")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Mt_660
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Mt_3600, "MT")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Ne_690
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ne_3900, "NE")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Nv_700
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nv_4400, "NV")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Nh_710
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nh_4000, "NH")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               ' Nj_720 is the only NJ anchor on the shared StateUnemployment line; Nj_721 through
               ' Nj_727 all pass cDpoLineAnchor_Nj_4120 instead. It takes Perm_Au, matching its
               ' employee-paid row.
               Case DedAnchor.cDedAnchor_Nj_720
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_StateUnemployment, "NJ")
                    PatternType = DedPatternType.cDedPatternType_Perm_Au
               ' The NJ cases are not in name order (725 and 726 come before 721), which has no
               ' effect because each anchor value appears once. Within the Nj_4120 group, Limit_Sc
               ' goes to the company-paid anchors 721, 723 and 725. Perm_Au goes to the
               ' employee-paid anchors 722, 724, 726 and 727.
               Case DedAnchor.cDedAnchor_Nj_725
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nj_4120, "NJ")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Nj_726
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nj_4120, "NJ")
                    PatternType = DedPatternType.cDedPatternType_Perm_Au
               Case DedAnchor.cDedAnchor_Nj_721
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nj_4120, "NJ")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Nj_722
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nj_4120, "NJ")
                    PatternType = DedPatternType.cDedPatternType_Perm_Au
               Case DedAnchor.cDedAnchor_Nj_723
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nj_4120, "NJ")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Nj_724
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nj_4120, "NJ")
                    PatternType = DedPatternType.cDedPatternType_Perm_Au
               Case DedAnchor.cDedAnchor_Nj_727
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nj_4120, "NJ")
                    PatternType = DedPatternType.cDedPatternType_Perm_Au
               Case DedAnchor.cDedAnchor_Nm_760
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Nm_4300, "NM")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               ' Ny_790 passes cDpoLineAnchor_Ny_4300, a different member from the
               ' cDpoLineAnchor_Nm_4300 used for Nm_760 just above, together with the "NY" state
               ' code.
               Case DedAnchor.cDedAnchor_Ny_790
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ny_4300, "NY")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               ' Ny_791, Ny_792 and Ny_793 all use the Null line with "**". Only PatternType tells
               ' their calls apart: Limit_Ic for 791 and Perm_Su for 792 and 793.
               Case DedAnchor.cDedAnchor_Ny_791
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Null, "**")
                    PatternType = DedPatternType.cDedPatternType_Limit_Ic
               Case DedAnchor.cDedAnchor_Ny_792
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Null, "**")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Ny_793
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Null, "**")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               ' Three anchors share this branch. Each gets a line from cDpoLineAnchor_LocalTax
               ' with "NY" and the Hold_Tc pattern, while the second Select gives each its own
               ' title and calculation. Every call of this sub still makes just one
               ' CoDpoLineCreateState call, because Anchor holds a single value.
               Case DedAnchor.cDedAnchor_Ny_800, DedAnchor.cDedAnchor_Ny_810, DedAnchor.cDedAnchor_Ny_811
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_LocalTax, "NY")
                    PatternType = DedPatternType.cDedPatternType_Hold_Tc
               ' Or_510 and Or_511 share the Or_470 line and Perm_Su. The second Select separates
               ' them by Payer: company for 510, employee for 511.
               Case DedAnchor.cDedAnchor_Or_510, DedAnchor.cDedAnchor_Or_511
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Or_470, "OR")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Or_512
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Or_471, "OR")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Or_513
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Or_472, "OR")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Or_520
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_StateUnemployment, "OR")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               ' Or_525 is the OR anchor that gets Hold_Tc and the Or_473 line, consistent with
               ' its row being one of the five local ones built later.
               Case DedAnchor.cDedAnchor_Or_525
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Or_473, "OR")
                    PatternType = DedPatternType.cDedPatternType_Hold_Tc
               ' Pa_550 uses the shared StateUnemployment line with "PA" and Perm_Au, consistent
               ' with the employee-paid row it gets in the second Select.
               Case DedAnchor.cDedAnchor_Pa_550
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_StateUnemployment, "PA")
                    PatternType = DedPatternType.cDedPatternType_Perm_Au
               ' Pr_650 takes the StateUnemployment line, while Pr_651 and Pr_652 share
               ' cDpoLineAnchor_Pr_490. The two Pr_490 anchors differ only in PatternType:
               ' Limit_Sc for the company side and Perm_Au for the employee side.
               Case DedAnchor.cDedAnchor_Pr_650
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_StateUnemployment, "PR")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Pr_651
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Pr_490, "PR")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Pr_652
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Pr_490, "PR")
                    PatternType = DedPatternType.cDedPatternType_Perm_Au
               Case DedAnchor.cDedAnchor_Ri_700
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ri_500, "RI")
                    PatternType = DedPatternType.cDedPatternType_Limit_Ic
               Case DedAnchor.cDedAnchor_Ri_701
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Ri_501, "RI")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Sc_930
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Sc_510, "SC")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
               Case DedAnchor.cDedAnchor_Sd_940
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Sd_520, "SD")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Tn_950
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Tn_530, "TN")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Tx_970
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Tx_540, "TX")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               Case DedAnchor.cDedAnchor_Tx_971
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Tx_541, "TX")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               ' Wa_1010 uses the Wa_591 line, while Wa_1011 and Wa_1012 share Wa_590 in the next
               ' branch. All three WA anchors get Limit_Sc.
               Case DedAnchor.cDedAnchor_Wa_1010
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Wa_591, "WA")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               ' The company and employee WA industrial anchors share a branch, so both call
               ' CoDpoLineCreateState with identical arguments, each in its own call of this sub.
               Case DedAnchor.cDedAnchor_Wa_1011, DedAnchor.cDedAnchor_Wa_1012
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Wa_590, "WA")
                    PatternType = DedPatternType.cDedPatternType_Limit_Sc
               ' Last case, and there is no Case Else. An anchor not listed anywhere above reaches
               ' the Try with idCoDpoLine_st at 0 and PatternType at its default, without any
               ' CoDpoLineCreateState call.
               Case DedAnchor.cDedAnchor_Wy_1050
                    idCoDpoLine_st = CoDpoLineCreateState(cn, DpoLineAnchor.cDpoLineAnchor_Wy_580, "WY")
                    PatternType = DedPatternType.cDedPatternType_Perm_Su
          End Select
          ' Only the schema read, the row build, the insert and the two follow-up creators are
          ' inside this handler. The id lookup and the line creation above are not.
          Try
               ' The adapter is used twice. Fill reads the table layout through SelectCommand.
               ' Update writes the new row through the INSERT that the command builder derives
               ' from that same SELECT.
               Dim da As New OleDb.OleDbDataAdapter
               ' TOP 1 keeps the read to at most one existing row; the query is what gives the
               ' DataTable the aCoDed columns. Every name used with dr.Item below has to exist in
               ' that result, or the assignment throws an ArgumentException that lands in the
               ' Catch.
               da.SelectCommand = New OleDb.OleDbCommand("SELECT TOP 1 * FROM aCoDed", cn)

               ' Creating the builder attaches it to the adapter. When Update runs with no
               ' InsertCommand set, the builder generates one from the SELECT's table and columns.
               ' Without this line, Update would have no command for the added row and would
               ' throw.
               Dim cb As New OleDb.OleDbCommandBuilder(da)
               ' Local table that ends up holding the aCoDed columns from Fill, the one fetched
               ' row if there is one, and the new row.
               Dim dt As New DataTable

               ' Fill opens the connection if it is closed and returns it to its earlier state
               ' afterwards. If aCoDed already has rows, one is loaded as Unchanged and is never
               ' written back. If the table is empty, dt still receives its columns.
               da.Fill(dt)
               Dim dr As DataRow

               ' NewRow returns a detached row with dt's columns. The values set below stay in
               ' memory until the row is added to dt and Update runs.
               dr = dt.NewRow()

               ' Fills the row for the same anchor that drove the first Select; every anchor with
               ' a case there has a case here. Every case sets the same fixed values: Status
               ' Active, SId 0, RecordType System, TaxDed StateUnemployment, SAnchor 0, IsPaired
               ' False, Pattern Null, Basis 0, and empty W2Code and TaxEntityCode. Every case also
               ' copies Id, IdHook, IdCoDpoLine, PatternType and Flags from the locals and adds a
               ' fresh DedGUID. What varies between cases is the title pair, payer, state flags,
               ' calculation, rates, WageBase, priority and the report and modifier codes.
               Select Case Anchor
                    ' AL: company-paid, Pr_Et calculation, all four rates 0, WageBase 8000,
                    ' priority Second, ModCodeC J, ModCodeE Manual_Flat and a one-space
                    ' TaxTypeCode. Most cases below repeat this set of codes and change only
                    ' title, payer, rates and WageBase.
                    Case DedAnchor.cDedAnchor_Al_100
                         ' The same id is also written to IdHook a few lines down, so Id and
                         ' IdHook are equal on every row this sub builds.
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "AL Employment Security Asmt"
                         dr.Item("Abbreviation") = "AL ESA"
                         ' StatePosition is called with the same code that is written to TaxState.
                         ' Its result times 10, plus the Anchor enum's underlying integer, gives
                         ' ListPosition. For example, a StatePosition result of 3 and an Anchor
                         ' value of 7 give 3 * 10 + 7 = 37. All anchors of one state share the
                         ' state's base and differ only by their enum values.
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("AL") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         ' The Anchor column always receives the enum member the case matched, so
                         ' it equals the Anchor parameter on every row built here.
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Al_100
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         ' Pattern is set to cDedPatternType_Null in every case. The type chosen
                         ' by the first Select goes to the separate PatternType column on the next
                         ' line instead.
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "AL"
                         ' StateSetup is True for every anchor except Ny_800, Ny_810, Ny_811 and
                         ' Or_525, which set it False.
                         dr.Item("StateSetup") = True

                         ' False here and in most cases. The five rows that set IsLocalTax True
                         ' are exactly the anchors given Hold_Tc in the first Select.
                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         ' Rate0 through Rate3 always receive the same value within a case, so
                         ' changing a rate means changing all four lines. Whether the literal is 0
                         ' or 0D, the DataTable converts the value to the column's type on
                         ' assignment.
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         ' WageBase is 8000 here. The value differs by anchor, and several anchors
                         ' store -1 instead; this code writes whichever value it is given without
                         ' checking it.
                         dr.Item("WageBase") = 8000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         ' TaxTypeCode is a single space, not an empty string, in every case
                         ' except the three NY local rows ("C") and Or_525 ("D").
                         dr.Item("TaxTypeCode") = " "
                         ' ReportCode is cW2Code_Null in every case except Ca_550.
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         ' Guid.NewGuid().ToString gives a new 36-character hyphenated string on
                         ' each call, so each row built here gets its own DedGUID.
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' AK employee side: Payer Employee and the Pr_Gross calculation instead of
                    ' Pr_Et, all four rates 0, WageBase 32700. Its IdCoDpoLine comes from the
                    ' shared StateUnemployment line created with "AK", and its PatternType is
                    ' Perm_Au. The remaining codes match AL: J, Manual_Flat, one-space TaxTypeCode
                    ' and priority Second.
                    Case DedAnchor.cDedAnchor_Ak_250
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "AK Unemployment Ins - Employee"
                         dr.Item("Abbreviation") = "AK UI-E"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("AK") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ak_250
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "AK"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 32700D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' AZ company-paid row on the Az_820 line with Perm_Su: Pr_Et, each rate 0.1,
                    ' WageBase 7000. Apart from title, abbreviation, state, anchor and line, these
                    ' values are identical to Ca_570's.
                    Case DedAnchor.cDedAnchor_Az_240
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "AZ Job Training Tax"
                         dr.Item("Abbreviation") = "AZ JTT"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("AZ") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Az_240
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "AZ"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.1D
                         dr.Item("Rate1") = 0.1D
                         dr.Item("Rate2") = 0.1D
                         dr.Item("Rate3") = 0.1D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 7000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' CA employee-paid disability row on the Ca_980 line with Limit_Ic: Pr_Gross,
                    ' each rate 1.1, WageBase 90669. It is the only case that sets a ReportCode
                    ' other than cW2Code_Null, using cW2Code_StateDisabilityInsEmployee.
                    Case DedAnchor.cDedAnchor_Ca_550
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "CA Disability Insurance"
                         dr.Item("Abbreviation") = "CA SDI"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("CA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ca_550
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "CA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 1.1D
                         dr.Item("Rate1") = 1.1D
                         dr.Item("Rate2") = 1.1D
                         dr.Item("Rate3") = 1.1D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 90669D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_StateDisabilityInsEmployee
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' CA company-paid training row on the Ca_990 line with Perm_Su: Pr_Et, each
                    ' rate 0.1, WageBase 7000. Both CA rows share the StatePosition("CA") * 10
                    ' base, so their ListPosition values differ only by their Anchor values.
                    Case DedAnchor.cDedAnchor_Ca_570
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "CA Employee Training Tax"
                         dr.Item("Abbreviation") = "CA ETT"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("CA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ca_570
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "CA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.1D
                         dr.Item("Rate1") = 0.1D
                         dr.Item("Rate2") = 0.1D
                         dr.Item("Rate3") = 0.1D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 7000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' DC company-paid row on the Dc_1400 line with Limit_Sc: Pr_Et, each rate 0.2,
                    ' WageBase 9000. The other codes match AL.
                    Case DedAnchor.cDedAnchor_Dc_400
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "DC Administrative Assessment"
                         dr.Item("Abbreviation") = "DC AA"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("DC") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Dc_400
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "DC"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.2D
                         dr.Item("Rate1") = 0.2D
                         dr.Item("Rate2") = 0.2D
                         dr.Item("Rate3") = 0.2D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 9000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' GA company-paid row on the Ga_1450 line with Perm_Su: Pr_Et, each rate 0.08,
                    ' WageBase 8500. The other codes match AL.
                    Case DedAnchor.cDedAnchor_Ga_500
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "GA Administrative Assessment"
                         dr.Item("Abbreviation") = "GA AA"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("GA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ga_500
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "GA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.08D
                         dr.Item("Rate1") = 0.08D
                         dr.Item("Rate2") = 0.08D
                         dr.Item("Rate3") = 0.08D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 8500D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' First of three HI rows, on the Hi_1800 line with Perm_Su: company-paid,
                    ' Pr_Et, rates 0D, WageBase 13000. It is the only HI anchor whose line comes
                    ' from a HI line anchor.
                    Case DedAnchor.cDedAnchor_Hi_510
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "HI E&T Assessment"
                         dr.Item("Abbreviation") = "HI ETA"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("HI") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Hi_510
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "HI"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 13000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' Company-paid HI row on the Null line with Perm_Su: Pr_Et, rates 0D, and
                    ' WageBase -1D instead of a positive amount. TaxState is still "HI", even
                    ' though "**" was passed to CoDpoLineCreateState.
                    Case DedAnchor.cDedAnchor_Hi_511
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "HI Health Insurance"
                         dr.Item("Abbreviation") = "HI HLTH"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("HI") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Hi_511
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "HI"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' Employee-paid HI disability row with Limit_Ic: Pr_Gross, rates 0D. Its
                    ' WageBase of 45639.88 is the only one in this sub with a fractional part. Its
                    ' line came from the Null anchor with "**".
                    Case DedAnchor.cDedAnchor_Hi_512
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "HI Disability Insurance"
                         dr.Item("Abbreviation") = "HI SDI"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("HI") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Hi_512
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "HI"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 45639.88D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' ID company-paid row on the Id_2150 line with Perm_Su: Pr_Et, rates 0D,
                    ' WageBase 33200. Id_531 uses the same numbers and codes and differs only in
                    ' title, abbreviation, anchor and line.
                    Case DedAnchor.cDedAnchor_Id_530
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "ID Administrative Reserve"
                         dr.Item("Abbreviation") = "ID AR"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("ID") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Id_530
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "ID"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 33200D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' Second ID row, on the Id_2151 line. It matches Id_530 in payer, calculation,
                    ' rates 0D, WageBase 33200, PatternType and codes, so the two ID rows share a
                    ' ListPosition base and differ only by Anchor value.
                    Case DedAnchor.cDedAnchor_Id_531
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "ID Workforce Development"
                         dr.Item("Abbreviation") = "ID WFD"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("ID") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Id_531
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "ID"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 33200D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' IA company-paid row on the Ia_2250 line with Limit_Sc: Pr_Et, rates 0D,
                    ' WageBase 23700. Ia_541 repeats these values on its own line.
                    Case DedAnchor.cDedAnchor_Ia_540
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "IA Reserve Fund"
                         dr.Item("Abbreviation") = "IA Res"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("IA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ia_540
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "IA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 23700D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' IA surcharge row with the same payer, calculation, rates, WageBase 23700 and
                    ' PatternType as Ia_540. It differs only in title, abbreviation, anchor and
                    ' the Ia_2251 line.
                    Case DedAnchor.cDedAnchor_Ia_541

                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "IA Surcharge"
                         dr.Item("Abbreviation") = "IA Sur"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("IA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ia_541
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "IA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 23700D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' IN county row, one of the five local anchors: employee-paid, IsLocalTax
                    ' True, calculation Pr_Et_Manual_Taxing_Entity, rates 0, WageBase -1,
                    ' PatternType Hold_Tc. StateSetup stays True, unlike the NY and OR local rows.
                    ' It is the only case using ModCodeC Local_Code_K, which it pairs with
                    ' ModCodeE Manual_Taxing_Entity.
                    Case DedAnchor.cDedAnchor_In_550
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "IN County Tax"
                         dr.Item("Abbreviation") = "IN Cnty"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("IN") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_In_550
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "IN"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = True
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Manual_Taxing_Entity
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_Local_Code_K
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Taxing_Entity
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' ME company-paid row on the Me_3100 line with Perm_Su: Pr_Et, each rate 0.05,
                    ' WageBase 12000.
                    Case DedAnchor.cDedAnchor_Me_610
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "ME Competitive Skills"
                         dr.Item("Abbreviation") = "ME CSSF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("ME") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Me_610
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "ME"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.05D
                         dr.Item("Rate1") = 0.05D
                         dr.Item("Rate2") = 0.05D
                         dr.Item("Rate3") = 0.05D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 12000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' MA company-paid health row on the Ma_2900 line with Perm_Su: Pr_Et, rates
                    ' 0D, WageBase 14000. Ma_591 has the same WageBase but a nonzero rate.
                    Case DedAnchor.cDedAnchor_Ma_590
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "MA Health Insurance"
                         dr.Item("Abbreviation") = "MA HLTH"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("MA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ma_590
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "MA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 14000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' MA company-paid workforce row on the Ma_2910 line with Perm_Su: Pr_Et, each
                    ' rate 0.06, WageBase 14000, the same WageBase as Ma_590.
                    Case DedAnchor.cDedAnchor_Ma_591
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "MA Workforce Training Fund"
                         dr.Item("Abbreviation") = "MA WTF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("MA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ma_591
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "MA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.06D
                         dr.Item("Rate1") = 0.06D
                         dr.Item("Rate2") = 0.06D
                         dr.Item("Rate3") = 0.06D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 14000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' MN company-paid row on the Mn_3300 line with Limit_Sc: Pr_Et, each rate 0.1,
                    ' WageBase 26000.
                    Case DedAnchor.cDedAnchor_Mn_630
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "MN Workforce Enhancement Fee"
                         dr.Item("Abbreviation") = "MN WEF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("MN") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Mn_630
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "MN"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.1D
                         dr.Item("Rate1") = 0.1D
                         dr.Item("Rate2") = 0.1D
                         dr.Item("Rate3") = 0.1D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 26000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' MS company-paid row on the Ms_3500 line with Perm_Su: Pr_Et, rates 0D,
                    ' WageBase 7000.
                    Case DedAnchor.cDedAnchor_Ms_650
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "MS Training Contribution"
                         dr.Item("Abbreviation") = "MS TC"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("MS") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ms_650
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "MS"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 7000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' MO company-paid row on the Mo_3400 line with Perm_Su: Pr_Et, rates 0D,
                    ' WageBase 12500.
                    Case DedAnchor.cDedAnchor_Mo_640
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "MO Unemployment Auto Fund"
                         dr.Item("Abbreviation") = "MO UAF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("MO") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Mo_640
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "MO"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 12500D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' MT company-paid row on the Mt_3600 line with Limit_Sc: Pr_Et, rates 0D,
                    ' WageBase 25100.
                    Case DedAnchor.cDedAnchor_Mt_660
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "MT Administrative Fund"
                         dr.Item("Abbreviation") = "MT AF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("MT") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Mt_660
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "MT"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 25100D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' NE company-paid row on the Ne_3900 line with Perm_Su, where Title and
                    ' Abbreviation hold the same string: Pr_Et, rates 0D, WageBase 9000.
                    Case DedAnchor.cDedAnchor_Ne_690
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NE SUIT"
                         dr.Item("Abbreviation") = "NE SUIT"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NE") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ne_690
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NE"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 9000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' NH company-paid row on the Nh_4000 line with Limit_Sc: Pr_Et, rates 0D,
                    ' WageBase 8000. Its Abbreviation is just "NH", as the NV row's is "NV".
                    Case DedAnchor.cDedAnchor_Nh_710
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NH Administrative Contribution"
                         dr.Item("Abbreviation") = "NH"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NH") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nh_710
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NH"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 8000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' NV company-paid row on the Nv_4400 line with Limit_Sc: Pr_Et, rates 0D,
                    ' WageBase 26600. Here NV comes after NH, while the first Select lists it
                    ' before NH; with distinct anchor values, case order does not change which
                    ' branch runs.
                    Case DedAnchor.cDedAnchor_Nv_700
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NV Career Enhancement"
                         dr.Item("Abbreviation") = "NV"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NV") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nv_700
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NV"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 26600D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' First of eight NJ rows. All eight use WageBase 28900 and ModCodeC
                    ' State_Code_B instead of J. Nj_720 is employee-paid, with Pr_Gross, rates 0
                    ' and Perm_Au, and is the only NJ row whose line is the shared
                    ' StateUnemployment one.
                    Case DedAnchor.cDedAnchor_Nj_720
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NJ Unemployment Ins - Employee"
                         dr.Item("Abbreviation") = "NJ UI-E"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NJ") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nj_720
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NJ"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 28900D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         ' State_Code_B is used by the eight NJ rows and the three NY local rows.
                         ' The other anchors use J, except In_550 (Local_Code_K), Or_525
                         ' (Local_Code_County) and the two WA industrial rows (X).
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' NJ company-paid disability side on the shared Nj_4120 line: Pr_Et, rates 0,
                    ' Limit_Sc. Its employee side, Nj_722, differs in payer, calculation and
                    ' PatternType.
                    Case DedAnchor.cDedAnchor_Nj_721
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NJ Disability Ins - Company"
                         dr.Item("Abbreviation") = "NJ SDI-C"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NJ") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nj_721
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NJ"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 28900D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' NJ employee-paid disability side: Pr_Gross, rates 0, Perm_Au. Every
                    ' employee-paid NJ row uses Pr_Gross, and every company-paid NJ row uses
                    ' Pr_Et.
                    Case DedAnchor.cDedAnchor_Nj_722
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NJ Disability Ins - Employee"
                         dr.Item("Abbreviation") = "NJ SDI-E"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NJ") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nj_722
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NJ"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 28900D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' NJ company-paid workforce side on the Nj_4120 line: Pr_Et, rates 0,
                    ' Limit_Sc, WageBase 28900.
                    Case DedAnchor.cDedAnchor_Nj_723
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NJ Workforce Dev - Company"
                         dr.Item("Abbreviation") = "NJ WFD-C"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NJ") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nj_723
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NJ"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 28900D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' NJ employee-paid workforce side: Pr_Gross, rates 0, Perm_Au. Its company
                    ' side is Nj_723.
                    Case DedAnchor.cDedAnchor_Nj_724
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NJ Workforce Dev - Employee"
                         dr.Item("Abbreviation") = "NJ WFD-E"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NJ") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nj_724
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NJ"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 28900D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' NJ company-paid healthcare side on the Nj_4120 line: Pr_Et, rates 0,
                    ' Limit_Sc, WageBase 28900.
                    Case DedAnchor.cDedAnchor_Nj_725
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NJ Healthcare Sub - Company"
                         dr.Item("Abbreviation") = "NJ HCS-C"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NJ") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nj_725
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NJ"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 28900D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' NJ employee-paid healthcare side: Pr_Gross, rates 0, Perm_Au. Its company
                    ' side is Nj_725.
                    Case DedAnchor.cDedAnchor_Nj_726
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NJ Healthcare Sub - Employee"
                         dr.Item("Abbreviation") = "NJ HCS-E"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NJ") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nj_726
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NJ"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 28900D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' NJ employee-paid family leave row with no company counterpart in this sub:
                    ' Pr_Gross and Perm_Au. Its rates of 0.09 make it the only NJ row with a
                    ' nonzero rate.
                    Case DedAnchor.cDedAnchor_Nj_727
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NJ Family Leave Ins - Employee"
                         dr.Item("Abbreviation") = "NJ FLI-E"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NJ") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nj_727
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NJ"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.09D
                         dr.Item("Rate1") = 0.09D
                         dr.Item("Rate2") = 0.09D
                         dr.Item("Rate3") = 0.09D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 28900D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' NM company-paid row on the Nm_4300 line with Limit_Sc: Pr_Et, rates 0D,
                    ' WageBase 20900.
                    Case DedAnchor.cDedAnchor_Nm_760
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NM State Trust Fund"
                         dr.Item("Abbreviation") = "NM STF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NM") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Nm_760
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NM"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 20900D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' First NY row, on the Ny_4300 line with Limit_Sc: company-paid, Pr_Et, each
                    ' rate 0.075, WageBase 8500, priority Second. The NY rows after it use
                    ' priority Third.
                    Case DedAnchor.cDedAnchor_Ny_790
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NY Reemployment Service Fund"
                         dr.Item("Abbreviation") = "NY RSF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NY") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ny_790
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NY"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.075D
                         dr.Item("Rate1") = 0.075D
                         dr.Item("Rate2") = 0.075D
                         dr.Item("Rate3") = 0.075D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 8500D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' NY employee-paid disability row on the Null line with Limit_Ic: Pr_Gross,
                    ' each rate 0.5, WageBase -1D, priority Third.
                    Case DedAnchor.cDedAnchor_Ny_791
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NY Disability Ins - Employee"
                         dr.Item("Abbreviation") = "NY SDI"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NY") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ny_791
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NY"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.5D
                         dr.Item("Rate1") = 0.5D
                         dr.Item("Rate2") = 0.5D
                         dr.Item("Rate3") = 0.5D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1D
                         ' Priority Third is set for NY anchors 791 through 811 and for OR anchors
                         ' 512, 513, 520 and 525. Every other row uses Second.
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' NY disability row with Payer Company: Pr_Gross, rates 0, WageBase 6000,
                    ' Perm_Su, priority Third. It and Ny_793 are the only company-paid rows that
                    ' use the Pr_Gross calculation.
                    Case DedAnchor.cDedAnchor_Ny_792
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NY Disability Ins - Male"
                         dr.Item("Abbreviation") = "NY SDI-M"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NY") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ny_792
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NY"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 6000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' Counterpart of Ny_792 with identical values apart from title, abbreviation
                    ' and anchor: company-paid, Pr_Gross, rates 0, WageBase 6000, priority Third.
                    Case DedAnchor.cDedAnchor_Ny_793
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "NY Disability Ins - Female"
                         dr.Item("Abbreviation") = "NY SDI-F"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NY") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ny_793
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NY"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 6000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' First of three NY local rows on the LocalTax line with Hold_Tc:
                    ' employee-paid, IsLocalTax True, StateSetup False, calculation
                    ' Pr_Et_Post_Tax_Stmt_Tax_4. It also sets rates 0, WageBase -1, priority
                    ' Third, TaxTypeCode "C" and ModCodeC B.
                    Case DedAnchor.cDedAnchor_Ny_800
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "New York City Resident"
                         dr.Item("Abbreviation") = "NYC Res"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NY") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ny_800
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NY"
                         dr.Item("StateSetup") = False


                         dr.Item("IsLocalTax") = True
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_4
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = "C"
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' Second NY local row. It matches Ny_800 except for title, abbreviation,
                    ' anchor and calculation, which is Pr_Et_Post_Tax_Stmt_Tax_10.
                    Case DedAnchor.cDedAnchor_Ny_810
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "Yonkers Resident"
                         dr.Item("Abbreviation") = "Ykr Res"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NY") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ny_810
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NY"
                         dr.Item("StateSetup") = False


                         dr.Item("IsLocalTax") = True
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_10
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = "C"
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' Third NY local row, differing from Ny_810 only in title, abbreviation,
                    ' anchor and calculation Pr_Et_Post_Tax_Stmt_Tax_5. Each of the three NY local
                    ' rows uses a different Post_Tax_Stmt_Tax member.
                    Case DedAnchor.cDedAnchor_Ny_811
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "Yonkers Non-Resident"
                         dr.Item("Abbreviation") = "Ykr NRes"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("NY") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ny_811
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "NY"
                         dr.Item("StateSetup") = False

                         dr.Item("IsLocalTax") = True
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_5
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = "C"
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_B
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString
                    ' OR company-paid benefit row on the Or_470 line with Perm_Su: calculation
                    ' Pr_Et_Percent_Each_Subject_Table_Override, each rate 0.014, WageBase -1D,
                    ' priority Second. The Override calculation is used only by this row, Or_511
                    ' and the two WA industrial rows.
                    Case DedAnchor.cDedAnchor_Or_510
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "OR Worker's Benefit - Company"
                         dr.Item("Abbreviation") = "OR WBF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("OR") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Or_510
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "OR"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table_Override
                         dr.Item("Rate0") = 0.014D
                         dr.Item("Rate1") = 0.014D
                         dr.Item("Rate2") = 0.014D
                         dr.Item("Rate3") = 0.014D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' Employee side of Or_510, with every value equal except Title, Payer and
                    ' Anchor. The Abbreviation "OR WBF" is the same on both rows, so Title and
                    ' Payer are what tell them apart in the table.
                    Case DedAnchor.cDedAnchor_Or_511
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "OR Worker's Benefit - Employee"
                         dr.Item("Abbreviation") = "OR WBF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("OR") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Or_511
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "OR"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table_Override
                         dr.Item("Rate0") = 0.014D
                         dr.Item("Rate1") = 0.014D
                         dr.Item("Rate2") = 0.014D
                         dr.Item("Rate3") = 0.014D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' OR company-paid transit row on the Or_471 line with Perm_Su: Pr_Et, each
                    ' rate 0.6718, WageBase -1, priority Third.
                    Case DedAnchor.cDedAnchor_Or_512
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "OR Tri-Met Transit District"
                         dr.Item("Abbreviation") = "OR Tri"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("OR") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Or_512
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "OR"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.6718D
                         dr.Item("Rate1") = 0.6718D
                         dr.Item("Rate2") = 0.6718D
                         dr.Item("Rate3") = 0.6718D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' OR company-paid transit row on the Or_472 line with Perm_Su: Pr_Et, each
                    ' rate 0.65, WageBase -1, priority Third.
                    Case DedAnchor.cDedAnchor_Or_513
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "OR Lane Transit District"
                         dr.Item("Abbreviation") = "OR Lane"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("OR") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Or_513
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "OR"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.65D
                         dr.Item("Rate1") = 0.65D
                         dr.Item("Rate2") = 0.65D
                         dr.Item("Rate3") = 0.65D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' OR company-paid row on the shared StateUnemployment line with Perm_Su. Its
                    ' calculation, Pr_Et_Percent_Tax, appears in no other case. It sets each rate
                    ' to 0.09, WageBase to -1D and priority to Third.
                    Case DedAnchor.cDedAnchor_Or_520
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "OR Special Payroll Tax Offset"
                         dr.Item("Abbreviation") = "OR Spcl"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("OR") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Or_520
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "OR"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Tax
                         dr.Item("Rate0") = 0.09D
                         dr.Item("Rate1") = 0.09D
                         dr.Item("Rate2") = 0.09D
                         dr.Item("Rate3") = 0.09D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1D
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' OR county row, the last of the five local anchors: employee-paid, IsLocalTax
                    ' True, StateSetup False, calculation Pr_Et_Post_Tax_Stmt_Tax_9, Hold_Tc,
                    ' rates 0, WageBase -1, priority Third. TaxTypeCode "D" and ModCodeC
                    ' Local_Code_County appear only here, paired with ModCodeE
                    ' Manual_Taxing_Entity.
                    Case DedAnchor.cDedAnchor_Or_525
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "Multnomah County Tax"
                         dr.Item("Abbreviation") = "Multnoma"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("OR") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Or_525
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "OR"
                         dr.Item("StateSetup") = False

                         dr.Item("IsLocalTax") = True
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_9
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1
                         dr.Item("Priority") = DedPriority.cDedPriority_Third
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = "D"
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_Local_Code_County
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Taxing_Entity
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' PA employee-paid row on the StateUnemployment line with Perm_Au: Pr_Gross,
                    ' rates 0, WageBase -1D, priority Second.
                    Case DedAnchor.cDedAnchor_Pa_550
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "PA Unemployment Ins - Employee"
                         dr.Item("Abbreviation") = "PA UI-E"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("PA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Pa_550
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "PA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' PR company-paid row on the StateUnemployment line with Limit_Sc: Pr_Et,
                    ' rates 0, WageBase 7000.
                    Case DedAnchor.cDedAnchor_Pr_650
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "PR Special Assessment"
                         dr.Item("Abbreviation") = "PR SA"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("PR") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Pr_650
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "PR"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 7000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' PR company-paid disability side on the Pr_490 line with Limit_Sc: Pr_Et,
                    ' rates 0, WageBase 9000.
                    Case DedAnchor.cDedAnchor_Pr_651
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "PR Disability Ins - Company"
                         dr.Item("Abbreviation") = "PR SDI-C"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("PR") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Pr_651
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "PR"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 9000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' PR employee-paid disability side. It shares the Pr_490 line and WageBase
                    ' 9000 with Pr_651 but uses Pr_Gross and Perm_Au.
                    Case DedAnchor.cDedAnchor_Pr_652
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "PR Disability Ins - Employee"
                         dr.Item("Abbreviation") = "PR SDI-E"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("PR") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Pr_652
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "PR"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 9000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' RI employee-paid disability row on the Ri_500 line with Limit_Ic: Pr_Gross,
                    ' each rate 1.5, WageBase 56000.
                    Case DedAnchor.cDedAnchor_Ri_700
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "RI Temporary Disability Ins"
                         dr.Item("Abbreviation") = "RI SDI"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("RI") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ri_700
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "RI"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Gross_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 1.5D
                         dr.Item("Rate1") = 1.5D
                         dr.Item("Rate2") = 1.5D
                         dr.Item("Rate3") = 1.5D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 56000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' RI company-paid row on the Ri_501 line with Perm_Su: Pr_Et, each rate 0.21,
                    ' WageBase 18000.
                    Case DedAnchor.cDedAnchor_Ri_701
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "RI Job Development Fund"
                         dr.Item("Abbreviation") = "RI JDF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("RI") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Ri_701
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "RI"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.21D
                         dr.Item("Rate1") = 0.21D
                         dr.Item("Rate2") = 0.21D
                         dr.Item("Rate3") = 0.21D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 18000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' SC company-paid row on the Sc_510 line with Perm_Su: Pr_Et, rates 0D,
                    ' WageBase 7000.
                    Case DedAnchor.cDedAnchor_Sc_930
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "SC Contingency Assessment"
                         dr.Item("Abbreviation") = "SC CA"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("SC") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Sc_930
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "SC"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 7000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' SD company-paid row on the Sd_520 line with Limit_Sc: Pr_Et, rates 0D,
                    ' WageBase 9500.
                    Case DedAnchor.cDedAnchor_Sd_940
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "SD Investment Fee"
                         dr.Item("Abbreviation") = "SD Inv"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("SD") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Sd_940
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "SD"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 9500D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' TN company-paid row on the Tn_530 line with Limit_Sc: Pr_Et, rates 0D,
                    ' WageBase 7000.
                    Case DedAnchor.cDedAnchor_Tn_950
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "TN Job Skills Fee"
                         dr.Item("Abbreviation") = "TN JSF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("TN") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Tn_950
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "TN"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 7000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString

                    ' TX company-paid row on the Tx_540 line with Limit_Sc: Pr_Et, each rate 0.1,
                    ' WageBase 9000. Tx_971 keeps the same WageBase but has rates 0D.
                    Case DedAnchor.cDedAnchor_Tx_970
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "TX Employment & Training"
                         dr.Item("Abbreviation") = "TX ETA"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("TX") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Tx_970
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "TX"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0.1D
                         dr.Item("Rate1") = 0.1D
                         dr.Item("Rate2") = 0.1D
                         dr.Item("Rate3") = 0.1D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 9000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' TX company-paid assessment on the Tx_541 line with Limit_Sc: Pr_Et, rates
                    ' 0D, WageBase 9000.
                    Case DedAnchor.cDedAnchor_Tx_971
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "TX UI Obligation Assessment"
                         dr.Item("Abbreviation") = "TX UIO"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("TX") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Tx_971
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "TX"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 9000D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' WA company-paid row on the Wa_591 line with Limit_Sc: Pr_Et, rates 0,
                    ' WageBase 35700, codes J and Manual_Flat.
                    Case DedAnchor.cDedAnchor_Wa_1010
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "WA Employment Admin Fund"
                         dr.Item("Abbreviation") = "WA EAF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("WA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Wa_1010
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "WA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 35700D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' WA industrial company side on the shared Wa_590 line: Override calculation,
                    ' rates 0, WageBase -1D. ModCodeC State_Code_X appears only on this row and
                    ' Wa_1012, both with ModCodeE Manual_Taxing_Entity.
                    Case DedAnchor.cDedAnchor_Wa_1011
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "WA Industrial Ins - Company"
                         dr.Item("Abbreviation") = "WA IIF-C"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("WA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Wa_1011
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "WA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table_Override
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_X
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Taxing_Entity
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' Employee side of Wa_1011. All values match except Title, Abbreviation, Payer
                    ' and Anchor.
                    Case DedAnchor.cDedAnchor_Wa_1012
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "WA Industrial Ins - Employee"
                         dr.Item("Abbreviation") = "WA IIF-E"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("WA") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Employee
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Wa_1012
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "WA"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table_Override
                         dr.Item("Rate0") = 0
                         dr.Item("Rate1") = 0
                         dr.Item("Rate2") = 0
                         dr.Item("Rate3") = 0
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = -1D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_X
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Taxing_Entity
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


                    ' WY company-paid row on the Wy_580 line with Perm_Su: Pr_Et, rates 0D,
                    ' WageBase 21500. This is the last case and there is no Case Else, so an
                    ' anchor missing here reaches Add with none of the row's columns assigned.
                    Case DedAnchor.cDedAnchor_Wy_1050
                         dr.Item("Id") = id
                         dr.Item("IdCoDpoLine") = idCoDpoLine_st

                         dr.Item("Status") = Status.cStatus_Active
                         dr.Item("SId") = 0
                         dr.Item("RecordType") = RecordType.cRecordType_System
                         dr.Item("Title") = "WY Employment Support Fund"
                         dr.Item("Abbreviation") = "WY ESF"
                         dr.Item("ListPosition") = RenbeTix.Support.cGen.StatePosition("WY") * 10 + Anchor
                         dr.Item("TaxDed") = TaxDed.cTaxDed_StateUnemployment
                         dr.Item("Payer") = DedPayer.cDedPayer_Company
                         dr.Item("Anchor") = DedAnchor.cDedAnchor_Wy_1050
                         dr.Item("SAnchor") = 0
                         dr.Item("IdHook") = id
                         dr.Item("IsPaired") = False
                         dr.Item("Pattern") = DedPatternType.cDedPatternType_Null
                         dr.Item("PatternType") = PatternType
                         dr.Item("Flags") = Flags
                         dr.Item("TaxState") = "WY"
                         dr.Item("StateSetup") = True

                         dr.Item("IsLocalTax") = False
                         dr.Item("Calculation") = DedCalculation.cDedCalculation_Pr_Et_Percent_Each_Subject_Table
                         dr.Item("Rate0") = 0D
                         dr.Item("Rate1") = 0D
                         dr.Item("Rate2") = 0D
                         dr.Item("Rate3") = 0D
                         dr.Item("Basis") = 0
                         dr.Item("WageBase") = 21500D
                         dr.Item("Priority") = DedPriority.cDedPriority_Second
                         dr.Item("W2Code") = ""
                         dr.Item("TaxEntityCode") = ""
                         dr.Item("TaxTypeCode") = " "
                         dr.Item("ReportCode") = ReportCode.cW2Code_Null
                         dr.Item("ModCodeC") = DedModCodeC.cDedModCodeC_State_Code_J
                         dr.Item("ModCodeE") = DedModCodeE.cDedModCodeE_Manual_Flat
                         dr.Item("DedGUID") = Guid.NewGuid().ToString


               End Select

               ' Add attaches the row to dt in the Added state. The fetched existing row, if any,
               ' stays Unchanged, so the Update below sends exactly one INSERT.
               dt.Rows.Add(dr)
               ' Update runs the builder-generated INSERT for the Added row and then marks the row
               ' Unchanged. A constraint or type error raised here jumps to the Catch before
               ' either follow-up creator runs.
               da.Update(dt)

               ' Runs only after the insert has returned, receiving the same id and PatternType
               ' that were written to the row.
               CoDedSecondaryCreateState(cn, id, PatternType)
               ' Called last, after the secondary creator returns, with the same id and
               ' PatternType. If the secondary creator throws, this call never happens.
               CoDedHistoryCreateState(cn, id, PatternType)


          Catch excp As Exception
               ' Any exception from Fill, Update or either follow-up creator ends up here. The
               ' full exception text is shown in a message box, and the exception is then
               ' rethrown to the caller. Work committed before the exception stays in the
               ' database. For example, the aCoDed row remains when a follow-up creator throws.
               MsgBox(excp.ToString)
               ' A bare Throw rethrows the same exception object with its original stack trace, so
               ' the caller sees where Fill, Update or a follow-up creator failed rather than only
               ' this handler.
               Throw
          End Try
     End Sub

End Class
