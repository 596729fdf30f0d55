' Gives each report in the program a fixed integer identity and defines a set of title frame
' styles, as two enums nested in cEnum and referenced as cEnum.RpIdentifier and
' cEnum.RpTitleStyle. RpIdentifier numbers reports in blocks by category, so a report's category
' can be read from its numeric range. Many reports have a 1099 twin at a fixed offset inside the
' same block. Every member carries an explicit value, so declaration order has no effect and only
' the numbers matter. No two members share a value, so converting a name to its number and back is
' unambiguous, and a new member needs an unused number in its category's block.
Namespace RenbeTix.Support
Public Class cEnum

#Region " "

    ''' <summary>
    ''' Backed by Integer, the Visual Basic default, so even the largest value here, 21255, fits
    ''' easily. A field of this type that is never assigned reads as None, since None is the zero
    ''' member.
    ''' </summary>
    Public Enum RpIdentifier

        ''' <summary>
        ''' Values 0 to 2 sit below the first category block at 100, keeping these reserved entries
        ''' apart from real reports.
        ''' </summary>
        None = 0                                              'Reserved
        DefaultReport = 1                                              'Reserved
        PreviewReport = 2                                              'Reserved

        'Payroll Reports
        PD_PayDates = 100
        PD_Totals = 101
        PD_Deposit = 102
        PD_GeneralLedger = 103
        PD_Summary = 104
        PD_Details = 105
        PD_Records = 106
        PD_CheckRegister = 107
        PD_GeneralLedger_Dept = 108

        ''' <summary>
        ''' In the payroll block a 1099 twin adds 10 to its base: PD_Totals 101 becomes
        ''' PD_Totals_1099 111, and PD_Details 105 becomes 115. PD_GeneralLedger, PD_CheckRegister
        ''' and PD_GeneralLedger_Dept have no twin here.
        ''' </summary>
        PD_PayDates_1099 = 110
        PD_Totals_1099 = 111
        PD_Deposit_1099 = 112
        PD_Summary_1099 = 114
        PD_Details_1099 = 115
        PD_Records_1099 = 116

        ''' <summary>
        ''' Declared after the 1099 group but numbered 109, so it still falls among the base
        ''' reports, and its twin at 119 keeps the plus-10 offset.
        ''' </summary>
        PD_Overview = 109
        PD_Overview_1099 = 119

        'Summary Reports
        SM_Overview = 300
        SM_Income = 301
        SM_TaxDed = 302
        SM_User0 = 310
        SM_User1 = 311
        SM_User2 = 312
        SM_User3 = 313
        SM_User4 = 314
        SM_User5 = 315
        SM_ByEmployee0 = 320
        SM_ByEmployee1 = 321

        ''' <summary>
        ''' The summary and company blocks put 1099 twins 50 above their base: SM_Overview 300 pairs
        ''' with 350, and SM_User0 310 pairs with 360. The 1099 user slots stop at 3, while the base
        ''' slots run to 5.
        ''' </summary>
        SM_Overview_1099 = 350
        SM_User0_1099 = 360
        SM_User1_1099 = 361
        SM_User2_1099 = 362
        SM_User3_1099 = 363
        SM_ByRecipient0 = 370
        SM_ByRecipient1 = 371

        'Company Reports
        CM_Overview = 400
        CM_Income = 401
        CM_TaxDed = 402
        CM_User0 = 410
        CM_User1 = 411
        CM_User2 = 412
        CM_User3 = 413
        CM_User4 = 414
        CM_User5 = 415

        CM_Overview_1099 = 450
        CM_User0_1099 = 460
        CM_User1_1099 = 461
        CM_User2_1099 = 462
        CM_User3_1099 = 463

        'Employee Reports
        MN_AddressList = 500
        MN_BirthDayList = 501
        MN_LastRaise = 502
        MN_NewHire = 503
        MN_Terminated = 504
        MN_Education = 505
        MN_User0 = 510
        MN_User1 = 511
        MN_User2 = 512
        MN_User3 = 513
        MN_User4 = 514
        MN_User5 = 515

        ''' <summary>
        ''' Employee 1099 entries do not all follow the plus-50 pattern. MN_AddressList 500 maps to
        ''' 550, but MN_BirthDayList 501 maps to 551 and MN_Terminated 504 maps to 552, so a pairing
        ''' here cannot be computed by adding a constant.
        ''' </summary>
        MN_AddressList_1099 = 550
        MN_BirthDayList_1099 = 551
        MN_Terminated_1099 = 552
        MN_User0_1099 = 560
        MN_User1_1099 = 561
        MN_User2_1099 = 562
        MN_User3_1099 = 563

        ' Department Reports
        DP_DepartmentOverview = 600
        DP_JobCodeOverview = 601
        DP_User0 = 610
        DP_User1 = 611
        DP_User2 = 612
        DP_User3 = 613
        DP_User4 = 614
        DP_User5 = 615
        DP_Supplemental0 = 616
        DP_Supplemental1 = 617

        ''' <summary>
        ''' Unlike the summary and company blocks, every department report, including both
        ''' supplemental slots, has a twin exactly 50 higher, with 617 pairing with 667.
        ''' </summary>
        DP_DepartmentOverview_1099 = 650
        DP_JobCodeOverview_1099 = 651
        DP_User0_1099 = 660
        DP_User1_1099 = 661
        DP_User2_1099 = 662
        DP_User3_1099 = 663
        DP_User4_1099 = 664
        DP_User5_1099 = 665
        DP_Supplemental0_1099 = 666
        DP_Supplemental1_1099 = 667

        ' Tax Reports
        TX_Status = 1000
        ''' <summary>
        ''' Tax status and liability reports pair with their 1099 twin at the next integer, 1000
        ''' with 1001 and 1004 with 1005, rather than at a plus-50 offset.
        ''' </summary>
        TX_Status_1099 = 1001
        TX_LiabilityByDpo = 1002
        TX_LiabilityByDpo_1099 = 1003
        TX_LiabilityByTax = 1004
        TX_LiabilityByTax_1099 = 1005

        TX_US_FUTA = 1100
        TX_US_Form940 = 1101
        TX_US_Form940_ExemptList = 1103
        TX_US_Form940_WageList = 1104
        TX_US_Form941 = 1105
        TX_US_Form943 = 1106
        ''' <summary>
        ''' Numbered 1109 although declared before Form945 at 1107. Enum.GetValues returns members
        ''' sorted by value, so the listing order in code and the order seen at run time differ
        ''' here.
        ''' </summary>
        TX_US_Form944 = 1109
        TX_US_Form945 = 1107
        TX_US_ScheduleH = 1108

        TX_US_FormW2 = 1120
        TX_US_FormW3 = 1121
        TX_US_Form1099MISC = 1130
        TX_US_Form1099INT = 1131
        TX_US_Form1099DIV = 1132
        TX_US_Form1099R = 1133
        TX_US_Form1096 = 1136

        TX_AuxReports = 1140
        TX_Aux_FICARecap = 1141
        TX_Aux_SubjectWages = 1142
        TX_Aux_SubjectWagesByEmployee = 1143
        TX_Aux_ExcessTips = 1144

        ''' <summary>
        ''' State reports mostly fill 1200 to 1465, usually five apart per state, with consecutive
        ''' numbers for a state's extra forms, such as the CA entries 1230 to 1232.
        ''' </summary>
        TX_StateReports = 1200
        TX_XX_UI = 1201
        TX_XX_WageList = 21202
        TX_XX_WH = 1203
        TX_AK_TQ01C = 1210
        TX_AL_UCCR4 = 1215
        TX_AR_209B = 1220
        TX_AZ_UC018 = 1225
        TX_CA_DE6 = 1230
        TX_CA_DE7 = 1231
        TX_CA_DE88 = 1232
        TX_CO_UITR1 = 1235
        TX_CT_941 = 1240
        TX_CT_UC2 = 1241
        TX_DC_UC30 = 1245
        TX_DE_UC8 = 1250
        TX_FL_UCT6 = 21255
        TX_GA_DOL4NI = 1260
        TX_GA_DOL4NII = 1261
        TX_HI_UCB6 = 1265
        TX_IA_655300 = 1270
        TX_ID_TAX020 = 1275
        TX_IL_UI340 = 1280
        TX_IN_UC1 = 1285
        TX_IN_UC5 = 1286
        TX_KS_CNS100 = 1290
        TX_KY_UI3 = 1295
        TX_LA_ES4 = 1300
        TX_MA_Form1 = 1305
        TX_MA_1700HI = 1306
        TX_MA_HIList = 1307
        TX_MA_WR1 = 1308
        TX_MD_UI15 = 1310
        TX_MD_MW508 = 1311
        TX_ME_941C1 = 1316
        TX_MI_UIA1020 = 1321
        TX_MN_MDES1 = 1325
        TX_MO_MODES47 = 1330
        TX_MS_UI2 = 1335
        TX_MT_UI5 = 1340
        TX_NC_UI101 = 1345
        TX_ND_SFN41263 = 1350
        TX_NE_UI11T = 1355
        TX_NH_DES200 = 1360
        TX_NJ_927 = 1365
        TX_NJ_WR30 = 1366
        TX_NM_ES903 = 1370
        TX_NY_NYS45 = 1375
        TX_NV_NUCS4072 = 1380
        TX_OH_JFS66113 = 1385
        TX_OH_JFS66111 = 1386
        TX_OK_OES3 = 1390
        TX_OR_FormOQ = 1395
        TX_PA_UC2 = 1400
        TX_PA_UC2A = 1401
        TX_PA_UC2A_PrintOnForm = 1402
        TX_RI_TX17 = 1410
        TX_SC_UCE120 = 1415
        TX_SD_UID21 = 1420
        TX_TN_LB0456 = 1425
        TX_TX_C3 = 1430
        TX_UT_UI3 = 1435
        TX_VA_FC20 = 1440
        TX_VT_C101 = 1450
        TX_WA_5208 = 1455
        TX_WA_IIF = 1457
        TX_WI_UC101 = 1460
        TX_WV_WVUCA154 = 1465

        ''' <summary>
        ''' Local tax reports occupy 1601 to 1604, still within the tax category that begins at
        ''' 1000.
        ''' </summary>
        TX_LocalCombined = 1601
        TX_LocalWH = 1602
        TX_LocalByEmployee = 1603
        TX_LocalByEmployeeWithAddress = 1604


        ' Deduction Reports
        DN_Status = 1800
        ''' <summary>
        ''' Deduction reports step by two from 1800, so the odd numbers in this block are free.
        ''' </summary>
        DN_LiabilityByDpo = 1802
        DN_LiabilityByDed = 1804
        DN_Retirement = 1806

        ' Other Reports
        OT_CoList = 1901
        OT_CoNotes = 1902
        OT_Abbreviations = 1903
        OT_CoAddress = 1904
        OT_CoSetup = 1905
        OT_EmSetup = 1910
        OT_EmNotes = 1911
        OT_RcSetup = 1920
        OT_RcNotes = 1921
        OT_Invoicing = 1930

        ' Maintenance Reports
        MC_CoLabels = 2001
        MC_EmLabels = 2002
        MC_RcLabels = 2003
        MC_EmWorksheet = 2004
        MC_RcWorksheet = 2005
        MC_PmtList = 2006
        MC_DDLog = 2007
        MC_DDJournal = 2008
        MC_DDIntercept = 2009
        MC_PyBatch = 2010
        MC_PaBatch = 2011
        MC_ExLog = 2012
        MC_ExSetup = 2013
        MC_MMLabels = 2016
        MC_ImLog = 2017
        MC_EFTPSBatchLog = 2018
        MC_EFTPSBatchJournal = 2019
        MC_TmLog = 2020
        MC_TmType2 = 2021

        MC_MM1099Log = 2030
        MC_MM1099Journal = 2031
        MC_EFile94xLog = 2040

        MC_GLSetup = 2050

        MC_Stack = 2100
        MC_StackCover = 2101
        MC_StackSet = 2102
        MC_ExExpand = 2105

        MC_Payroll = 2110
        MC_Form1099 = 2111

        MC_RmPyProcess = 2120
        MC_RmBilling = 2121
        MC_RmClientBatch = 2122
        MC_RmPyNotes = 2123

        MC_SummaryEmailLog = 2130

        ' Report Module, Check Sub_Module
        CK_Check = 2200
        CK_Summary = 2201
        CK_Email = 2203

        ' Report Module, Liabilities Sub_Module
        LV_SummaryReports = 2300
        LV_Summary = 2301
        LV_Balances = 2302
        LV_Details = 2303

        ' Report Module, Timeclock Sub_Module
        TM_Dates = 2400
        TM_Detail_Daily = 2401
        TM_Detail_Employee = 2402
        TM_Summary = 2403
        TM_CertifiedPayroll = 2450

        ' Report Module, MagicMedia Sub_Module
        MMx_Log = 2600
        MMx_Journal = 2601
        MMx_EFile_Journal = 2602
        MMx_Labels = 2603
        MMx_VA_VECMM001 = 2614
        MMx_SC_ControlSheet = 2615
        MMx_AL_XmitForm = 2616
        MMx_MD_XmitForm = 2617
        MMx_KS_XmitForm = 2618
        MMx_NV_XmitForm = 2619
        MMx_DC_XmitForm = 2620
        MMx_TN_XmitForm = 2621
        MMx_TX_XmitForm = 2622
        MMx_CT_XmitForm = 2623
        MMx_CA_DE166 = 2624
        MMx_NY_NYS202 = 2625
        MMx_NC_UI101 = 2626
        MMx_GA_XmitForm = 2627
        MMx_OR_XmitForm = 2628
        MMx_MT_XmitForm = 2629
        MMx_VT_XmitForm = 2630
        MMx_NH_XmitForm = 2631
        MMx_ND_XmitForm = 2632

        MMx_US_4804 = 2690
        MMx_US_W2_Journal = 2691

        ' Report Module, Invoice Sub_Module
        IN_Invoice = 2700

        ' Report Module, Time Log Sub_Module
        TL_LogOnSummary = 2800

        ' DbSetup Module
        TS_CoIncList = 10001
        TS_CoDedList = 10002
        TS_CoCmpList = 10003
        TS_CoTaxList = 10004
        TS_CoDpoList = 10005
        TS_CoLvList = 10006
        TS_EmIncList = 10020
        TS_EmDedList = 10021
        TS_RcCmpList = 10040
        TS_RcTaxList = 10041
        TS_PyRecord = 10100
        TS_PaRecord = 10101
        TS_RemoteGUID = 10200

        ' Catalyst Reports
        CN_US_Form940 = 11000
        ''' <summary>
        ''' DbSetup ids begin at 10001 and Catalyst ids at 11000, far above the report module blocks
        ''' that end at 2800, so these ranges stay clear of them.
        ''' </summary>
        CN_US_Form941 = 11002

        CN_XX_UI = 12000
        CN_XX_WageList = 12001
        CN_XX_WH = 12002
    End Enum

    ''' <summary>
    ''' Has no zero member, so an unassigned variable of this type holds 0, a value that matches no
    ''' named style here.
    ''' </summary>
    Public Enum RpTitleStyle

        ''' <summary>
        ''' Styles come in families of three (plain, double and shadow), and the gray family repeats
        ''' the box order 3 higher: Box 1 maps to GrayBox 4, and BoxShadow 3 maps to GrayBoxShadow
        ''' 6.
        ''' </summary>
        Box = 1
        BoxDouble = 2
        BoxShadow = 3
        GrayBox = 4
        GrayBoxDouble = 5
        GrayBoxShadow = 6

        ''' <summary>
        ''' Classic styles continue the count at 7 to 9 as a separate family, with a line and
        ''' double-line variant instead of a shadow.
        ''' </summary>
        Classic = 7
        ClassicLine = 8
        ClassicDoubleLine = 9

    End Enum

#End Region


End Class
End Namespace
