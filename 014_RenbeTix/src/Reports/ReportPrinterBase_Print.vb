' Draws one page of a report each time the print system raises its page event, choosing the layout
' class from the report's identifier. It first changes the graphics units and origin when it runs
' on Mono and the output goes to a real printer. It then packs the report document, the current
' page number and the class's print settings into one argument object and hands that object to the
' single layout built for this page. After drawing it frees the two font families it created,
' advances CurrentPage, may flip the page orientation and decides whether another page event
' follows. Page progress is kept in CurrentPage across calls, because every call builds new layout
' objects.
#Region " Imports "

Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports RenbeTix

#End Region
#Region " ReportPrinterBase "

Namespace Reports
Partial Friend MustInherit Class ReportPrinterBase

  ' Generate the form's own lines on plain paper (layouts draw them anyway when displayed).
  Private GenerateForm As Boolean

  ' === Methods ========================================================================================================

#Region " Print Page "

  ''' <summary>
  ''' Handles one page. b is cast to PrintDocument only under Mono, so there it must be the document
  ''' that raised the event. c supplies the Graphics to draw on and receives the HasMorePages
  ''' decision and any orientation change. Nothing drawn on one page carries to the next except
  ''' through CurrentPage and the other class fields, because the layout, its arguments and the
  ''' fonts are all rebuilt on every call.
  ''' </summary>
  Public Sub PrintPage(ByVal b As Object, ByVal c As PrintPageEventArgs)

    ' On a printer's page Mono draws text at coordinates taken as points (1/72 inch) while lines
    ' follow the page unit (1/100 inch), so text lands 100/72 too far right and down, past the
    ' page's edge. Points scaled to hundredths put both where the layouts mean them (and bring
    ' Mono's text, sized for 96 dots an inch, back near its point size). Mono's page also starts
    ' at the paper's corner, where Windows starts it at the printable area's (an office printer's
    ' quarter inch, which the layouts take off when printing): the page is moved by it.
    If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not CType(b, PrintDocument).PrintController.IsPreview Then
      ' Type.GetType returns Nothing unless the Mono runtime type is loaded, and AndAlso stops the
      ' cast of b from being evaluated on Windows. IsPreview is True when output goes to the
      ' on-screen preview, so the preview keeps the default units and origin.
      c.Graphics.PageUnit = Drawing.GraphicsUnit.Point
      ' The matrix maps a layout point (x, y) in hundredths of an inch to (0.72x + 18, 0.72y + 18)
      ' points. For example, x = 100, one inch in the layout, becomes 72 + 18 = 90 points, which
      ' is one inch plus the 18-point (quarter-inch) shift. x = 0 lands a quarter inch in from the
      ' paper's corner. Assigning Transform replaces the transform the Graphics already held, so
      ' this must happen before any layout draws.
      c.Graphics.Transform = New Drawing.Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 18, 18)
    End If

    ' One argument object is filled for each page. Identifier2 is not copied into it, so this
    ' method gives identical arguments to every case that shares a layout class, and those cases
    ' differ only in how the Select below routes them.
    Dim pa As New Print.cPrBase.PrArgsType
    pa.Graphics = c.Graphics
    ' The layout receives the report document itself as its data source. Every case gets the same
    ' document, whatever identifier is chosen.
    pa.RpXML = Document
    ' The layout sees the page number before this call's increment near the end of the method. So
    ' the first page drawn carries whatever CurrentPage held when printing began, and each later
    ' event sees a number one higher.
    pa.Page = CurrentPage
    pa.IsDisplayed = IsLandscape
    ' This handler always marks the output as local. No branch here sets IsRemote to True,
    ' including the remote manager cases further down.
    pa.IsRemote = False
    ' GenerateForm is a Boolean field, so it stays False unless another member of the class sets
    ' it. Its value passes unchanged into the arguments of every layout.
    pa.Form_Generate = GenerateForm
    ' From here to the offsets, each argument field is copied directly from a class member, with
    ' no scaling, range check or conversion in this method. Any change to what a member holds
    ' therefore reaches every layout as it stands.
    pa.Form_PrintLabelData = HasDatesSet
    pa.Form_PrintOtherData = HasPrinterSet
    pa.OutputType = StartPage
    pa.Blank = IsLocked
    ' The data offsets and form offsets are copied as two separate pairs, so the layout can
    ' receive different shifts for each.
    pa.OffsetX_Data = OffsetX
    pa.OffsetY_Data = OffsetY
    pa.OffsetX_Form = OffsetX2
    pa.OffsetY_Form = LineSpacing
    pa.Shading = ZoomPercent
    ' Constructing a FontFamily by name throws ArgumentException when no installed font has that
    ' name. These constructors run before the permission check and before any layout, so a missing
    ' font stops every page in this method, not only the reports that draw with it.
    pa.FontFamily_OCRA = New Drawing.FontFamily("RenbeTix OCRA")
    pa.FontFamily_MICR = New Drawing.FontFamily("RenbeTix MICR")

    ' When CanChangeLayout is False, the report is replaced by a single notice page drawn from the
    ' same arguments. The method then leaves before the page counter, the orientation switch and
    ' the SinglePage check run, so CurrentPage keeps its value.
    If CanChangeLayout = False Then
      Dim rp As New Print.cPlMC_NoPermission(pa)
      rp.Print()
      ' Forcing HasMorePages to False makes this notice the only page of the job, whatever
      ' MarginRight or SinglePage hold.
      c.HasMorePages = False
      ' The fonts are freed here because Exit Sub skips the disposal lines after the Select.
      pa.FontFamily_OCRA.Dispose()
      pa.FontFamily_MICR.Dispose()
      Exit Sub
    End If

    ' Each call builds and draws exactly one layout. An identifier that matches no Case draws
    ' nothing, but the page counter still advances and HasMorePages is still decided below. Such a
    ' report therefore produces empty pages until CurrentPage passes MarginRight, or a single page
    ' when SinglePage applies.
    Select Case Identifier2
      ' Master Control always draws through the preview layout class. This choice does not look at
      ' IsPreview, so printed output and screen output use the same class.
      Case Support.cEnum.RpIdentifier.Master_Control
        '== Master Control
        Dim rp As New Print.cPlMC_Preview(pa)
        rp.Print()
      ' Form Setup is the only case that also receives c, so that call can reach the Graphics and
      ' page settings directly. Whatever it sets in c.HasMorePages is later overwritten by the
      ' page-count logic at the end of this method.
      Case Support.cEnum.RpIdentifier.Setup_FSET
        '== Form Setup
        CheckXmlBuilder.PrintCheckPage(pa, c)
      ' Checks_Summary has its own summary layout. The print-media identifiers in the next case
      ' all share the combined layout instead.
      Case Support.cEnum.RpIdentifier.Checks_Summary
        '== Checks
        '==== Summary
        Dim rp As New Print.cPrCK_Summary(pa)
        rp.Print()
      ' All fourteen check and combined identifiers listed here build the same combined layout.
      ' Since the identifier is not passed on, each of them receives identical arguments from this
      ' method.
      Case Support.cEnum.RpIdentifier.Checks_Combined, Support.cEnum.RpIdentifier.Checks_Register, Support.cEnum.RpIdentifier.Checks_Separate, Support.cEnum.RpIdentifier.Checks_Wells_Type_A, _
          Support.cEnum.RpIdentifier.Checks_Wells_Type_B, Support.cEnum.RpIdentifier.Combined_Ckdh, Support.cEnum.RpIdentifier.Combined_Ckdh_Type_A, Support.cEnum.RpIdentifier.Combined_Ckdh_Type_B, _
          Support.cEnum.RpIdentifier.Combined_Ck, Support.cEnum.RpIdentifier.Combined_Dh, Support.cEnum.RpIdentifier.Combined_Mb, Support.cEnum.RpIdentifier.Combined_Mo, _
          Support.cEnum.RpIdentifier.Combined_Ck_Type_A, Support.cEnum.RpIdentifier.Combined_Dh_Type_A
        '== Checks
        '==== Print Media
        Dim rp As New Print.cPrCM_Combined(pa)
        rp.Print()

      ' Payroll pay dates and 1099 pay dates share this layout class.
      Case Support.cEnum.RpIdentifier.PayDates
        '== Pay Dates
        Dim rp As New Print.cPrPD_PayDates(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Totals_Payroll
        '== Totals Payroll
        Dim rp As New Print.cPrPD_Totals(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Totals_Deposit
        '== Totals Deposit
        Dim rp As New Print.cPrPD_Deposit(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.General_Ledger
        '== General Ledger
        Dim rp As New Print.cPrPD_GeneralLedger(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.DepartmentDist_GL
        '== Department Distributions
        Dim rp As New Print.cPrPD_GLDept(pa)
        rp.Print()
      ' The same summary layout also serves the 1099 summary and total cases, both tips summaries,
      ' and every 401K, cafeteria, garnishment and HSA identifier further down.
      Case Support.cEnum.RpIdentifier.Summary
        '== Summary
        Dim rp As New Print.cPrSM_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Details
        '== Payroll Details
        Dim rp As New Print.cPrPD_Details(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Records
        '== Payroll Records
        Dim rp As New Print.cPrPD_Records(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Register
        '== Payroll Register
        Dim rp As New Print.cPrPD_Register(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Summary_1099
        '== 1099 Summary
        Dim rp As New Print.cPrSM_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.PayDates_1099
        '== 1099 Pay Dates
        Dim rp As New Print.cPrPD_PayDates(pa)
        rp.Print()
      ' The 1099 totals, deposit, details and records reports each have their own _1099 class. The
      ' 1099 pay dates and summaries reuse the payroll classes instead.
      Case Support.cEnum.RpIdentifier.Totals_1099
        '== 1099 Totals
        Dim rp As New Print.cPrPD_Totals_1099(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Deposit_1099
        '== 1099 Deposit
        Dim rp As New Print.cPrPD_Deposit_1099(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Total_1099
        '== 1099 Summary
        Dim rp As New Print.cPrSM_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Detail_1099
        '== 1099 Details
        Dim rp As New Print.cPrPD_Details_1099(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Records_1099
        '== 1099 Records
        Dim rp As New Print.cPrPD_Records_1099(pa)
        rp.Print()

        '== Federal
      Case Support.cEnum.RpIdentifier.US_Status
        '== US Status
        Dim rp As New Print.cPrTX_Status(pa)
        ' One status layout serves the US status, the US 1099 status and the CO status
        ' identifiers.
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_LiabilityPay
        '== US Liability Pay
        Dim rp As New Print.cPrTX_Liability(pa)
        ' Pay and voucher share one liability layout, as they do for the 1099 and CO liabilities
        ' below. That makes six identifiers in all routed to this class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_LiabilityVouch
        '== US Liability Voucher
        Dim rp As New Print.cPrTX_Liability(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_1099Status
        '== US 1099 Status
        Dim rp As New Print.cPrTX_Status(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_1099LiabilityPay
        '== US 1099 Liability Pay
        Dim rp As New Print.cPrTX_Liability(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_1099LiabilityVouch
        '== US 1099 Liability Voucher
        Dim rp As New Print.cPrTX_Liability(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_940
        '== US 940
        Dim rp As New RenbeTix.Print_2009.cPsTX_US_940(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_940WageList
        '== US 940 Wage List
        Dim rp As New Print.cPrTX_940_WageList(pa)
        ' The 940 wage list and exempt list each have their own class rather than sharing the 940
        ' form's layout.
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_940ExemptList
        '== US 940 Exempt List
        Dim rp As New Print.cPrTX_940_ExemptList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_941
        '== US 941
        Dim rp As New Print_2009.cPsTX_US_941(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_943
        '== US 943
        Dim rp As New Print_2009.cPsTX_US_943(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_944
        '== US 944
        Dim rp As New Print_2009.cPsTX_US_944(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_ScheduleH
        '== US Schedule H
        Dim rp As New Print_2009.cPsTX_US_ScheduleH(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_W2
        '== US W2
        Dim rp As New Print_2009.cPsTX_US_W2(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_W3
        '== US W3
        Dim rp As New Print_2009.cPsTX_US_W3(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_945
        '== US 945
        Dim rp As New Print_2009.cPsTX_US_945(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_1096
        '== US 1096
        Dim rp As New Print_2009.cPsTX_US_1096(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_1099MISC
        '== US 1099 MISC
        Dim rp As New Print_2009.cPsTX_US_1099(pa)
        ' All four 1099 variants build the same layout class and pick the form only by the string
        ' given to Print: MISC, DIV, INT or R. These are the only calls in the Select that pass an
        ' argument to Print.
        rp.Print("MISC")
      Case Support.cEnum.RpIdentifier.US_1099DIV
        '== US 1099 DIV
        Dim rp As New Print_2009.cPsTX_US_1099(pa)
        rp.Print("DIV")
      Case Support.cEnum.RpIdentifier.US_1099INT
        '== US 1099 INT
        Dim rp As New Print_2009.cPsTX_US_1099(pa)
        rp.Print("INT")
      Case Support.cEnum.RpIdentifier.US_1099R
        '== US 1099R
        Dim rp As New Print_2009.cPsTX_US_1099(pa)
        rp.Print("R")

        '== State
      Case Support.cEnum.RpIdentifier.AK_941
        '== Alaska, 941
        Dim rp As New Print.cPrTX_AK_TQ01C(pa)
        ' Each state identifier maps to one layout class named after that state's form. A state
        ' with two or three forms, such as Massachusetts or Pennsylvania, has one identifier per
        ' form rather than one class with a switch.
        rp.Print()
      Case Support.cEnum.RpIdentifier.AL_941
        '== Alabama, 941
        Dim rp As New Print.cPrTX_AL_UCCR4(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.AR_941
        '== Arkansas, 941
        Dim rp As RenbeTix.Print.cPrTX_AR_209B = New Print.cPrTX_AR_209B(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.AZ_941
        '== Arizona, 941
        Dim rp As New Print.cPrTx_AZ_UC018(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CA_DE6
        '== Calif., DE6
        Dim rp As New Print.cPrTX_CA_DE6(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CA_DE7
        '== Calif., DE7
        Dim rp As New Print.cPrTx_CA_DE7(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CA_DE88
        '== California, DE88
        Dim rp As New Print.cPrTX_CA_DE88(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CO_941
        '== Colorado, 941
        Dim rp As New Print.cPrTX_CO_UITR1(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CT_941
        '== Connecticut, 941
        Dim rp As New Print.cPrTX_CT_UC2(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CT_Contractor_941
        '== Connecticut Contractor, 941
        Dim rp As New Print.cPrTX_CT_941(pa)
        ' Connecticut's contractor report has a class separate from the regular Connecticut form.
        rp.Print()
      Case Support.cEnum.RpIdentifier.DC_941
        '== Dist. Columbia 941
        Dim rp As New Print.cPrTx_DC_UC30(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.DE_941
        '== Delaware, 941
        Dim rp As New Print.cPrTX_DE_UC8(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.FL_941
        '== Florida, 941
        Dim rp As New Print.cPrTX_FL_UCT6(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.GA_941
        '== Georgia, DOL-4N Schedule I
        Dim rp As New Print.cPrTX_GA_DOL4NI(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.GA_941II
        '== Georgia, DOL-4N Schedule II
        Dim rp As New Print.cPrTX_GA_DOL4NII(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.HI_941
        '== Hawaii, 941
        Dim rp As New Print.cPrTX_HI_UCB6(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.IA_941
        '== Iowa, 941
        Dim rp As New Print.cPrTX_IA_655300(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.ID_941
        '== Idaho, 941
        Dim rp As New Print.cPrTX_ID_TAX020(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.IL_941
        '== Illinois, 941
        Dim rp As New Print.cPrTX_IL_UI340(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.IN_941
        '== Indiana, 941
        Dim rp As New Print.cPrTX_IN_UC1(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.IN_941II
        '== Indiana, 941
        Dim rp As New Print.cPrTX_IN_UC5(pa)
        ' The second Indiana identifier builds a different class from the first, although both
        ' cases carry the same label.
        rp.Print()
      Case Support.cEnum.RpIdentifier.KS_941
        '== KANSAS, 941
        Dim rp As New Print.cPrTX_KS_CNS100(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.KY_941
        '== Kentucky, 941
        Dim rp As New Print.cPrTX_KY_UI3(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.LA_941
        '== Louisiana, 941
        Dim rp As New Print.cPrTX_LA_ES4(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MA_941
        '== Massachusetts, 941
        Dim rp As New Print.cPrTX_MA_Form1(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MA_941WR
        '== Massachusetts, 941WR
        Dim rp As New Print.cPrTX_MA_WR1(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MA_941_1700HI
        '== Massachusetts, 941_1700HI
        Dim rp As New Print.cPrTX_MA_1700HI(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MD_941
        '== Maryland, OUI-15
        Dim rp As New Print.cPrTX_MD_OUI15(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MD_941_MW508
        '== Maryland, MW508
        Dim rp As New Print.cPrTX_MD_MW508(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.ME_941
        '== Maine, 941C1
        Dim rp As New Print.cPrTX_ME_941C1(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MI_941
        '== Michigan, 941
        Dim rp As New Print.cPrTX_MI_UIA1020(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MN_941
        '== Minnesota, 941
        Dim rp As New Print.cPrTX_MN_MDES1(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MO_941
        '== Missouri, 941
        Dim rp As New Print.cPrTX_MO_MODES47(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MS_941
        '== Mississippi, 941
        Dim rp As New Print.cPrTX_MS_UI2(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MT_941
        '== Montana, 941
        Dim rp As New Print.cPrTx_MT_UI5(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.NC_941
        '== North Carolina, 941
        Dim rp As New Print.cPrTx_NC_NCUI101(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.ND_941
        '== North Dakota, 941
        Dim rp As New Print.cPrTX_ND_SFN41263(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.NE_941
        '== Nebraska, 941
        Dim rp As New Print.cPrTX_NE_UI11T(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.NH_941
        '== New Hampshire, 941
        Dim rp As New Print.cPrTX_NH_DES200(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.NJ_941
        '== New jersey 941 NJ927
        Dim rp As New Print.cPrTx_NJ_NJ927(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.NJ_941WR
        '== New jersey 941WR
        Dim rp As New Print.cPrTx_NJ_WR30(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.NM_941
        '== New Mexico, 941
        Dim rp As New Print.cPrTX_NM_ES903(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.NV_941
        '== Nevada, 941
        Dim rp As New Print.cPrTX_NV_NUCS4072(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.NY_941
        '== New York, 941
        Dim rp As New Print.cPrTX_NY_NYS45(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.OH_941
        '== Ohio, 941
        Dim rp As New Print.cPrTX_OH_JFS66111(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.OH_941_bg6
        '== Ohio, 941
        Dim rp As New Print.cPrTX_OH_JFS66113(pa)
        ' The second Ohio identifier builds a different class from the first, although both carry
        ' the same label.
        rp.Print()
      Case Support.cEnum.RpIdentifier.OK_941
        '== Oklahoma, 941
        Dim rp As New Print.cPrTX_OK_OES3(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.OR_941
        '== Oregon, 941
        Dim rp As New Print.cPrTX_OR_FormOQ(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.PA_941
        '== Pennsylvania, 941
        Dim rp As New Print.cPrTX_PA_UC2(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.PA_941WR
        '== Pennsylvania, 941WR-Version1
        Dim rp As New Print.cPrTX_PA_UC2A(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.PA_941WR_Version2
        '== Pennsylvania, 941WR-Version2
        Dim rp As New Print.cPrTX_PA_UC2A_Version2(pa)
        ' Pennsylvania's two wage-report versions are separate identifiers with separate classes.
        ' The choice between them is made by the identifier, not inside one class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.RI_941
        '== Rhode Island, 941
        Dim rp As New Print.cPrTX_RI_TX17(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.SC_941
        '== South Carolina, 941
        Dim rp As New Print.cPrTX_SC_UCE120(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.SD_941
        '== South Dakota, 941
        Dim rp As New Print.cPrTX_SD_UID21(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TN_941
        '== Tennessee, 941
        Dim rp As New Print.cPrTx_TN_LB0456(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TX_941
        '== Texas, 941
        Dim rp As New Print.cPrTX_TX_C3(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.UT_941
        '== Utah, 941
        Dim rp As New Print.cPrTX_UT_UI3(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.VT_941
        '== Vermont, 941
        Dim rp As New Print.cPrTX_VT_C101(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.VA_941
        '== Virginia, 941
        Dim rp As New Print.cPrTX_VA_FC20(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.WA_941
        '== Washington, 941
        Dim rp As New Print.cPrTX_WA_5208(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.WA_941_B
        '== Washington, 941
        Dim rp As New Print.cPrTX_WA_IIF(pa)
        ' The second Washington identifier builds its own class, separate from the first.
        rp.Print()
      Case Support.cEnum.RpIdentifier.WI_941
        '== Wisconsin, 941
        Dim rp As New Print.cPrTX_WI_UCT101(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.WV_941
        '== West Virginia, 941
        Dim rp As New Print.cPrTX_WV_WVUCA154(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.XX_941
        '== State 941 Default
        Dim rp As New Print.cPrTX_XX_UI(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.XX_941WageList
        '== State 941 Wage List
        Dim rp As New Print.cPrTX_XX_WageList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.XX_941WH
        '== State 941 Worksheet
        Dim rp As New Print.cPrTX_XX_WH(pa)
        rp.Print()

        '== Local
      Case Support.cEnum.RpIdentifier.Local_Combined
        '== Local Combined
        Dim rp As New Print.cPrTX_LocalCombined(pa)
        ' Local Combined and the two by-employee reports each have their own class. Only the
        ' withholding worksheet is shared with the state section.
        rp.Print()
      Case Support.cEnum.RpIdentifier.LocalWH
        '== Local Withholding
        Dim rp As New Print.cPrTX_XX_WH(pa)
        ' Local withholding reuses the state worksheet class, so both identifiers receive the same
        ' arguments and the same drawing code.
        rp.Print()
      Case Support.cEnum.RpIdentifier.Local_ByEmployee
        '== Local By Employee
        Dim rp As New Print.cPrTX_LocalByEmployee(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Local_ByEmployeeWithAddress
        '== Local By Employee with address
        Dim rp As New Print.cPrTX_LocalByEmployeeWithAddress(pa)
        rp.Print()

        '== Other
      Case Support.cEnum.RpIdentifier.US_FICARecap
        '== US FICA Recap
        Dim rp As New Print.cPrTX_FICARecap(pa)
        ' The FICA recap has its own class, while the two tips summaries after it reuse the
        ' general summary layout.
        rp.Print()
      Case Support.cEnum.RpIdentifier.Summary_TPREP
        '== US FICA Tips (TPREP)
        Dim rp As New Print.cPrSM_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Summary_NYTIPS
        '== US FICA Tips (NY TIPS)
        Dim rp As New Print.cPrSM_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_941XT
        '== US FICA Tips (Excess Tips)
        Dim rp As New Print.cPrTX_ExcessTips(pa)
        ' The excess tips report draws through its own class rather than the summary layout used
        ' by the other tips reports.
        rp.Print()
      Case Support.cEnum.RpIdentifier.Summary_401K, Support.cEnum.RpIdentifier.Summary_401K401A, Support.cEnum.RpIdentifier.Summary_401K401A9, _
           Support.cEnum.RpIdentifier.Summary_401K403B, Support.cEnum.RpIdentifier.Summary_401K457, Support.cEnum.RpIdentifier.Summary_401K501C_9, _
           Support.cEnum.RpIdentifier.Summary_401K501C_18, Support.cEnum.RpIdentifier.Summary_401K_Hartford, Support.cEnum.RpIdentifier.Summary_401K_Other
        ' All nine 401K and related plan identifiers share the general summary layout.
        Dim rp As New Print.cPrSM_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Summary_Cafeteria, Support.cEnum.RpIdentifier.Summary_CafeteriaDetail
        ' Cafeteria summary and cafeteria detail are both drawn by the summary layout.
        Dim rp As New Print.cPrSM_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Summary_Garnishment, Support.cEnum.RpIdentifier.Summary_Garnishment_ChildSupport, Support.cEnum.RpIdentifier.Summary_Garnishment_Levy, _
           Support.cEnum.RpIdentifier.Summary_Garnishment_Creditor, Support.cEnum.RpIdentifier.Summary_Garnishment_StudentLoan
        ' All five garnishment identifiers, from the general one to student loan, share the
        ' summary layout.
        Dim rp As New Print.cPrSM_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Summary_HSA, Support.cEnum.RpIdentifier.Summary_HSA_Employer
        ' Employee and employer HSA summaries share the summary layout as well.
        Dim rp As New Print.cPrSM_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TXX_US_Status
        '== CO Status
        Dim rp As New Print.cPrTX_Status(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CO_UI_LiabilityPay
        '== CO Liability Pay
        Dim rp As New Print.cPrTX_Liability(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CO_UI_LiabilityVouch
        '== CO Liability Voucher
        Dim rp As New Print.cPrTX_Liability(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.US_RetirementStatus
        '== US Retirement Status
        Dim rp As New Print.cPrTX_Retirement(pa)
        ' Retirement status uses its own class and does not share the status layout used by the
        ' federal and CO status cases.
        rp.Print()
      Case Support.cEnum.RpIdentifier.LV_Balances
        '== Leave Balances
        Dim rp As New Print.cPrLV_Balances(pa)
        ' Balances, summary and details for leave each build a separate class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.LV_Summary
        '== Leave Summary
        Dim rp As New Print.cPrLV_Summary(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.LV_Details
        '== Leave Details
        Dim rp As New Print.cPrLV_Details(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Department_Management, Support.cEnum.RpIdentifier.Department_Date, Support.cEnum.RpIdentifier.Department_1099, _
           Support.cEnum.RpIdentifier.Department_Accrual, Support.cEnum.RpIdentifier.Department_Utilization, Support.cEnum.RpIdentifier.Department_ListPlusYTD, _
           Support.cEnum.RpIdentifier.Department_Leave, Support.cEnum.RpIdentifier.Department_Tax
        ' The eight department summary identifiers share one department layout.
        Dim rp As New Print.cPrDP_Department(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Department_Management_Detail, Support.cEnum.RpIdentifier.Department_Date_Detail, Support.cEnum.RpIdentifier.Department_1099_Detail, _
           Support.cEnum.RpIdentifier.Department_Accrual_Detail, Support.cEnum.RpIdentifier.Department_Utilization_Detail, Support.cEnum.RpIdentifier.Department_ListPlusYTD_Detail, _
           Support.cEnum.RpIdentifier.Department_Leave_Detail, Support.cEnum.RpIdentifier.Department_Tax_Detail
        ' The eight matching detail identifiers build the same department class as the summaries
        ' above. Detail and summary therefore receive identical arguments here.
        Dim rp As New Print.cPrDP_Department(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Department_Supp, Support.cEnum.RpIdentifier.Department_ListPlusYTD_Supp, _
           Support.cEnum.RpIdentifier.Department_Detail_Supp, Support.cEnum.RpIdentifier.Department_ListPlusYTD_Detail_Supp
        ' The four supplemental department identifiers use the separate supplemental class.
        Dim rp As New Print.cPrDP_Department_Supp(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MN_ECSE
        '== Minnesota ECSE
        Dim rp As New Print.cPrMN_Education(pa)
        ' The education report has its own class, separate from the management layout that
        ' follows.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MN_Management, Support.cEnum.RpIdentifier.MN_Management_Summary, Support.cEnum.RpIdentifier.MN_Management_Individual, _
           Support.cEnum.RpIdentifier.MN_Management_Bargain, Support.cEnum.RpIdentifier.MN_Management_GrievName, Support.cEnum.RpIdentifier.MN_Management_GrievBarg, _
           Support.cEnum.RpIdentifier.MN_Management_GrievIssue, Support.cEnum.RpIdentifier.MN_Management_CalcMethod, Support.cEnum.RpIdentifier.MN_Management_CalcSick, _
           Support.cEnum.RpIdentifier.MN_Management_CalcVaca, Support.cEnum.RpIdentifier.MN_Management_Adjustment
        '== Minnesota Management
        Dim rp As New Print.cPrMN_Management(pa)
        ' The eleven management identifiers build a single management class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.PW_GLI, Support.cEnum.RpIdentifier.PW_Hospital, Support.cEnum.RpIdentifier.PW_Income, _
           Support.cEnum.RpIdentifier.PW_ReconcileCSI, Support.cEnum.RpIdentifier.PW_ReconcileFlex, Support.cEnum.RpIdentifier.PW_ReconcileGLI, Support.cEnum.RpIdentifier.PW_ReconcileHSA
        ' The seven PW identifiers reuse the same management class, giving it eighteen identifiers
        ' in all.
        Dim rp As New Print.cPrMN_Management(pa)
        rp.Print()

        '== Other
      Case Support.cEnum.RpIdentifier.CompanyList
        '== Company Listing
        Dim rp As New Print.cPrOT_CoList(pa)
        ' The company list and company address reports each have their own class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.CompanyAddr
        '== Company Address
        Dim rp As New Print.cPrOT_CoAddress(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.EmployeeSetup
        '== Employee Setup
        Dim rp As New Print.cPrOT_EmSetup(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.EmployeeNotes
        '== Employee Notes
        Dim rp As New Print.cPrOT_Notes(pa)
        ' One notes layout serves employee notes, recipient notes and company notes.
        rp.Print()
      Case Support.cEnum.RpIdentifier.RecipientSetup
        '== Recipient Setup
        Dim rp As New Print.cPrOT_RcSetup(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.RecipientNotes
        '== Recipient Notes
        Dim rp As New Print.cPrOT_Notes(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Abbreviations
        '== Abbreviations
        Dim rp As New Print.cPrOT_Abbreviations(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CompanyNotes
        '== Company Notes
        Dim rp As New Print.cPrOT_Notes(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.CompanySetup
        '== Company Setup
        Dim rp As New Print.cPrOT_CoSetup(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.PowerHourAfterHours
        '== Power Hour After Hours
        Dim rp As New Print.cPrOT_Invoicing(pa)
        ' This identifier draws through the invoicing class. The IN_Invoice identifier near the
        ' end uses a different invoice class.
        rp.Print()

        '== Manage
      Case Support.cEnum.RpIdentifier.MM_LogOnSummary
        '== Logon Summary
        Dim rp As New Print.cPlMM_XX_Log(pa)
        ' The manage section's logon summary uses a different class from the UT logon summary at
        ' the end of the Select.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_Journal
        '== Journal
        Dim rp As New Print.cPlMM_XX_Journal(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_eFile_Journal
        '== eFile Journal
        Dim rp As New Print.cPlMM_XX_EFile_Journal(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_W2_Journal
        '== US W2 Journal
        Dim rp As New Print.cPlMM_US_W2_Journal(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_Label
        '== Labels
        Dim rp As New Print.cPrMC_Label(pa)
        ' One label class serves the plain label identifier and the checks, envelope, logo and
        ' remittance label identifiers further down, five in all.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_VECMM001_Report
        '== Labels
        Dim rp As New Print.cPlMM_VA_VECMM001(pa)
        ' This identifier and the control sheet each build their own class despite sharing a label
        ' with the label case above.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_Control_Sheet
        '== Labels
        Dim rp As New Print.cPlMM_SC_ControlSheet(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_Alabama_Xmit_Form
        '== MM Alabama Transmit Form
        Dim rp As New Print.cPlMM_AL_XmitForm(pa)
        ' Each transmit form in this run has its own class per state. No transmit identifier
        ' shares a layout with another.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_Maryland_Xmit_Form
        '== MM Maryland Transmit Form
        Dim rp As New Print.cPlMM_MD_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_NewHampshire_Xmit_Form
        '== MM New Hampshire Transmit Form
        Dim rp As New Print.cPlMM_NH_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_Nevada_Xmit_Form
        '== MM Nevada Transmit Form
        Dim rp As New Print.cPlMM_NV_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_Kansas_Xmit_Form
        '== MM Kansas Transmit Form
        Dim rp As New Print.cPlMM_KS_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_DistrictOfColumbia_Xmit_Form
        '== MM DC Transmit Form
        Dim rp As New Print.cPlMM_DC_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_Tennessee_Xmit_Form
        '== MM Tennessee Transmit Form
        Dim rp As New Print.cPlMM_TN_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_Texas_Xmit_Form
        '== MM Texas Transmit Form
        Dim rp As New Print.cPlMM_TX_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_Connecticut_Xmit_Form
        '== MM Connecticut Transmit Form
        Dim rp As New Print.cPlMM_CT_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_CA_DE166
        '== MM CA DE166 Transmit Form
        Dim rp As New Print.cPlMM_CA_DE166(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_NorthCarolina_Xmit_Form
        '== MM North Carolina Transmit Form
        Dim rp As New Print.cPlMM_NC_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_ND_NorthDakota_Xmit_Form
        '== MM North Dakota Transmit Form
        Dim rp As New Print.cPlMM_ND_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_NewYork_NYS50F
        '== MM New York State NYS50F - Xmit Form
        Dim rp As New Print.cPlMM_NY_NYS202(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_Georgia_Xmit_Form
        '== MM Georgia Transmit Form
        Dim rp As New Print.cPlMM_GA_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_OR_Oregon_Xmit_Form
        '== MM Oregon Transmit Form
        Dim rp As New Print.cPlMM_OR_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_XX_Montana_Xmit_Form
        '== MM Montana Transmit Form
        Dim rp As New Print.cPlMM_MT_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_VT_Vermont_Xmit_Form
        '== Vermont VT Transmit Form
        Dim rp As New Print.cPlMM_VT_XmitForm(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.Batch_Summary
        '== Batch
        Dim rp As New Print.cPrMC_Batch(pa)
        ' Batch summary and batch detail share one batch class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.Batch_Detail
        '== Batch
        Dim rp As New Print.cPrMC_Batch(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_ChgDateJournal
        '== Change Date of Payment
        Dim rp As New Print.cPrMC_DDJournal(pa)
        ' The journal and the log for changing the payment date each have their own class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_ChgDateLog
        '== Change Date of Payment
        Dim rp As New Print.cPrMC_DDLog(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_Intercept
        '== Intercept
        Dim rp As New Print.cPlMC_Intercept(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.RM_PayrollProcess
        '== Remote Manager Payroll Process
        Dim rp As New Print.cPrRM_PyProcess(pa)
        ' The remote manager reports are drawn here with IsRemote still False, as it is for every
        ' case in this method.
        rp.Print()
      Case Support.cEnum.RpIdentifier.RM_Notes
        '== Remote Manager Notes
        Dim rp As New Print.cPlRM_Notes(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.RM_Billing
        '== Remote Manager Billing
        Dim rp As New Print.cPlRM_Billing(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_PBatchEFTPSLog
        '== EFTPS Log
        Dim rp As New Print.cPlMC_PmtEFTPSBatch_Log(pa)
        ' The EFTPS log and journal each build separate classes.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_PBatchEFTPSJnl
        '== EFTPS Journal
        Dim rp As New Print.cPlMC_PmtEFTPSBatch_Journal(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.SummaryEmailLog
        '== Custom Email Log
        Dim rp As New Print.cPlMC_SummaryEmailLog(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_Label_Checks
        '== Multi-media Label Checks
        Dim rp As New Print.cPrMC_Label(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_Label_Envelope
        '== Multi-media Label Envelope
        Dim rp As New Print.cPrMC_Label(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_Label_Logo
        '== Multi-media Label Logo
        Dim rp As New Print.cPrMC_Label(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_Checks_Stack
        '== MM Checks Stack
        Dim rp As New Print.cPrMC_StackCover(pa)
        ' The check stack cover has its own class, distinct from the label class used by the other
        ' check-related labels.
        rp.Print()
      Case Support.cEnum.RpIdentifier.PmtList
        '== PmtList
        Dim rp As New Print.cPlMC_PmtList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_TimeJournal
        '== Time Journal
        Dim rp As New Print.cPlMC_TmLog(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_Label_Remittance
        '== Label Remittance
        Dim rp As New Print.cPrMC_Label(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.ExLog
        '== Export Log
        Dim rp As New Print.cPlMC_ExLog(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.PW_Worksheets
        '== Summary Worksheets
        Dim rp As New Print.cPrMC_Worksheets(pa)
        ' Both the summary worksheets and the deduction arrears worksheet build the same
        ' worksheets class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_Worksheet_Deduction_Arrears
        '== Summary Worksheets Deduction Arrears
        Dim rp As New Print.cPrMC_Worksheets(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_MM1099Log
        '== MM 1099 Log
        Dim rp As New Print.cPlMC_MM1099Log(pa)
        ' The 1099 log and journal each build their own class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_MM1099Journal
        '== MM 1099 Journal
        Dim rp As New Print.cPlMC_MM1099Journal(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_ImportLog
        '== Import Log
        Dim rp As New Print.cPlMC_ImLog(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_ExportSetup
        '== Export Setup
        Dim rp As New Print.cPlMC_ExSetup(pa)
        ' The standard and expanded export setups build different classes.
        rp.Print()
      Case Support.cEnum.RpIdentifier.MM_ExportSetupExpanded
        '== MC Export Setup Expanded
        Dim rp As New Print.cPlMC_ExSetupExpanded(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.MC_Efile94xLog
        '== Efile94x Accounting Log
        Dim rp As New Print.cPlMC_Efile94xLog(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TM_Summary_Dates
        '== Time Management Summary Payroll Dates
        Dim rp As New Print.cPrTM_Dates(pa)
        ' The time management dates report and the saved summary each have their own class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.TM_Summary_Detail
        '== Time Management Summary Detail
        Dim rp As New Print.cPrTM_Detail(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TM_Deduction_Arrears
        '== Time Management Deduction Arrears
        Dim rp As New Print.cPrTM_Detail(pa)
        ' Time management deduction arrears reuses the detail class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.TM_Saved_Summary
        '== Time Management Saved Summary
        Dim rp As New Print.cPrTM_Summary(pa)
        rp.Print()

        '== Administration
      Case Support.cEnum.RpIdentifier.MC_Certified
        '== MC Certified
        Dim rp As New Print.cPrTM_Certified(pa)
        ' The certified report in the administration section builds a time management class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_PgGUID
        '== Documentation - Page GUID
        Dim rp As New Print.cPlTS_PgGUID(pa)
        ' Each documentation identifier from here down builds its own class. None of these classes
        ' is shared with another identifier.
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_CoCmpList
        '== Documentation - Company Comprehensive List
        Dim rp As New Print.cPlTS_CoCmpList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_CoIncList
        '== Documentation - Company Income List
        Dim rp As New Print.cPlTS_CoIncList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_CoDedList
        '== Documentation - Company Deduction List
        Dim rp As New Print.cPlTS_CoDedList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_CoDpoList
        '== Documentation - Company Department List
        Dim rp As New Print.cPlTS_CoDpoList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_CoLvList
        '== Documentation - Company Leave List
        Dim rp As New Print.cPlTS_CoLvList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_CoTaxList
        '== Documentation - Company Tax List
        Dim rp As New Print.cPlTS_CoTaxList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_EmIncList
        '== Documentation - Employee Income List
        Dim rp As New Print.cPlTS_EmIncList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_EmDedList
        '== Documentation - Employee Deduction List
        Dim rp As New Print.cPlTS_EmDedList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_RcCmpList
        '== Documentation - Recipient List
        Dim rp As New Print.cPlTS_RcCmpList(pa)
        rp.Print()
      ' The recipient tax list builds its own class, separate from the recipient list above,
      ' although both cases carry the same label.
      Case Support.cEnum.RpIdentifier.TS_RcTaxList
        '== Documentation - Recipient List
        Dim rp As New Print.cPlTS_RcTaxList(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_PaRecord
        '== Documentation - Check
        Dim rp As New Print.cPlTS_PaRecord(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.TS_PyRecord
        '== Documentation - Paycheck
        Dim rp As New Print.cPlTS_PyRecord(pa)
        rp.Print()
      Case Support.cEnum.RpIdentifier.IN_Invoice
        '== Invoice
        Dim rp As New Print.cPrIN_Invoice(pa)
        ' The invoice identifier uses its own invoice class.
        rp.Print()
      Case Support.cEnum.RpIdentifier.UT_LogOnSummary
        '== Logon Summary
        Dim rp As New Print.cPlTL_LogOnSummary(pa)
        ' The UT logon summary uses its own class, separate from the manage section's logon class.
        rp.Print()
    End Select
    ' Freeing the families only after the layout's Print returns means each layout must finish
    ' with them during that call. A layout that kept them for a later page would hold freed
    ' objects, because new families are created on every call.
    pa.FontFamily_OCRA.Dispose()
    pa.FontFamily_MICR.Dispose()

    ' The counter advances after drawing. For example, if the page just drawn had CurrentPage 2,
    ' the next event's layout receives 3.
    CurrentPage += 1
    ' A ChangeOrientation of zero or less turns the switch off. Otherwise the orientation flips
    ' once, when the incremented counter equals it exactly. For example, with ChangeOrientation 3,
    ' the flip happens at the end of the call that drew page 2, and later pages never match again.
    If ChangeOrientation > 0 Then
      If CurrentPage = ChangeOrientation Then
        c.PageSettings.Landscape = Not c.PageSettings.Landscape
      End If
    End If
    ' Printing continues while the incremented counter has not passed MarginRight. For example,
    ' with MarginRight 3, drawing page 2 sets CurrentPage to 3 and asks for another page; drawing
    ' page 3 sets it to 4 and ends the job. This also overrides anything the Form Setup call set.
    If CurrentPage > MarginRight Then
      c.HasMorePages = False
    Else
      c.HasMorePages = True
    End If

    ' SinglePage ends the job after this page only when IsLandscape is False. With IsLandscape
    ' True, the MarginRight rule above still decides. Both operands are Booleans, so the
    ' non-short-circuit And gives the same result as AndAlso.
    If SinglePage = True And IsLandscape = False Then
      c.HasMorePages = False
    End If

  End Sub

#End Region

End Class
End Namespace

#End Region
