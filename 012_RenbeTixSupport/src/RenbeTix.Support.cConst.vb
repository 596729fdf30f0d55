''' <summary>
''' Holds fixed values for the payroll program as public constants, grouped by region: program
''' identity strings, database event counts and the Jet connection prefix, .NET custom numeric and
''' date format strings for reports, sentinel values, and federal and per-state rates, wage bases
''' and limits. No member has logic, and every member is a Public Const. VB copies a constant's
''' value into each assembly that references it at compile time, so an edit here reaches other
''' assemblies only after they are rebuilt. Rates are written in percent units rather than as
''' fractions, as the 6.2 for FICA shows.
''' </summary>
Public Class cConst

#Region "Names of programs and system files"
    Public Const PROGRAM_NAME As String = "RenbeTix Payroll"
    Public Const YEAR4 As String = "2009"
    ''' <summary>
    ''' YEAR2 matches the last two characters of YEAR4, but nothing derives one from the other. Both
    ''' must be edited by hand to stay in step, and HELP_FILE below carries the same two digits as
    ''' literal text.
    ''' </summary>
    Public Const YEAR2 As String = "09"
    Public Const MINIMUM_VERSION As String = "3.09.2.04"
    Public Const NACTP_VENDOR_ID As String = "1156"
#End Region

#Region "Constants for the database"

    ''' <summary>
    ''' The stem ends with a semicolon, so further OLE DB key=value pairs such as the data source
    ''' can be appended directly without adding a separator.
    ''' </summary>
    Public Const JET_CONNECTION_STEM As String = "Provider=Microsoft.Jet.OLEDB.4.0;"

    'INCREMENT This value (DBCOMPANY_EVENTCOUNT) WHEN A NEW EVENT IS ADDED.
    'THIS IS THE NUMBER AFTER THE LAST DBEVENT CONSTANT, IN DBCOMPANY EVENTS.
    Public Const DBCOMPANY_EVENTCOUNT As Integer = 74
    Public Const DBCOMMON_EVENTCOUNT As Integer = 29

#End Region 'DB related

#Region "Constants applied to reports"
    '    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '    '' Report standard constants
    '    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Const HELP_FILE As String = "N09.chm"

    ''' <summary>
    ''' Always shows two decimals and at most four more, six in all. This is the same scale as
    ''' MIN_DECIMAL. For example, 1.5 gives "1.50" and 0.0765 gives "0.0765".
    ''' </summary>
    Public Const FMT_RATE As String = "0.00####"
    ''' <summary>
    ''' The backslash makes % a literal character. Without it, .NET would multiply the value by 100.
    ''' A percent-unit rate such as 6.2 therefore prints as "6.20%".
    ''' </summary>
    Public Const FMT_RATE_PERCENT As String = "#0.00####\%"
    Public Const FMT_AMOUNT As String = "0.00"
    ''' <summary>
    ''' The two sections split positive from negative values, and zero falls into the first section.
    ''' The minus in the second section is literal because .NET drops the sign there. So 12.5 gives
    ''' "+12.50", -12.5 gives "-12.50", and 0 gives "+0.00".
    ''' </summary>
    Public Const FMT_AMOUNT_SIGN As String = "+0.00;-0.00"
    ''' <summary>
    ''' Same two-section rule as FMT_AMOUNT_SIGN, but the negative section wraps the unsigned digits
    ''' in brackets. So -3.5 gives "[3.50]", and zero and positives print plainly.
    ''' </summary>
    Public Const FMT_AMOUNT_SIGNBRACKET As String = "0.00;[0.00]"
    Public Const FMT_AMOUNT_SIGNPARENTHESES As String = "0.00;(0.00)"
    ''' <summary>
    ''' The comma inserts culture group separators, so 1234.5 gives "1,234.50". The dollar variant
    ''' below only adds a literal leading $ to the same pattern.
    ''' </summary>
    Public Const FMT_AMOUNT_COMMA As String = "#,##0.00"
    Public Const FMT_AMOUNT_DOLLAR As String = "$#,##0.00"
    ''' <summary>
    ''' With no decimal places, the value is rounded to a whole number when formatted, so 1234.6
    ''' prints as "$1,235". The stored amount is unchanged.
    ''' </summary>
    Public Const FMT_AMOUNT_WHOLE_DOLLAR As String = "$#,##0"
    Public Const FMT_AMOUNT_WHOLE_COMMA As String = "#,##0"
    Public Const FMT_AMOUNT_WHOLE As String = "#0"
    Public Const FMT_AMOUNT_ROUND As String = "#####0"
    ''' <summary>
    ''' Shows up to four decimals, and the decimal point is dropped when no digits follow it. So 2.5
    ''' gives "2.5" and 3 gives "3".
    ''' </summary>
    Public Const FMT_COUNT As String = "0.####"
    ''' <summary>
    ''' Three separate period characters rather than a single ellipsis character, so appending it
    ''' lengthens a string by three.
    ''' </summary>
    Public Const ELIPSIS As String = "..."

    Public Const CKSCALEFACTOR As Single = 1.2
#End Region 'Formatting constants, enums

#Region "Long constants"


    Public Const ANNUAL As Integer = 5
    Public Const PERMANENT As Integer = 6
    ''' <summary>
    ''' In .NET custom date formats, "/" is replaced by the current culture's date separator. Output
    ''' can therefore differ from slashes on machines with other regional settings.
    ''' </summary>
    Public Const STDDATE As String = "MM/dd/yyyy"
    ''' <summary>
    ''' Produces six digits with no separators: two each for year, month and day.
    ''' </summary>
    Public Const DDDATE As String = "yyMMdd"
    ''' <summary>
    ''' Hyphens are literal here, unlike the "/" in STDDATE, so the output does not depend on the
    ''' culture's separator.
    ''' </summary>
    Public Const XMLDATE As String = "yyyy-MM-dd"
    Public Const FL_UCT6_VENDOR_CODE As String = "8937"
    Public Const FLAG_OR_OFFSET As Boolean = True

#End Region

#Region "Single Date Constants"
    Public Const NODATE As Date = #1/1/1753#
#End Region

#Region "Single Decimal Constants"
    ''' <summary>
    ''' Same value as WAGEBASE_NONE and WAGEBASE_HI_HLTH. A comparison against -1 cannot tell these
    ''' apart, so a real amount of -1 would read as "no value".
    ''' </summary>
    Public Const NOVALUE As Decimal = -1D
    Public Const WAGEBASE_HI_SDI As Decimal = 45639.88D
    Public Const WEEKLIMIT_HI_SDI As Decimal = 4.39D
    Public Const WEEKLIMIT_NY_SDI_E As Decimal = 0.6D
    Public Const RATE_MN_ADDASSESS As Decimal = 0.14D
    Public Const RATE_MN_FEDLOAN As Decimal = 0D
#End Region

#Region "Auxilliary / Federal numeric constants"
    Public Const RATE_NONRESIDENT_ALIEN As Decimal = 7180D
    ''' <summary>
    ''' Equals one unit in the sixth decimal place, the finest step that FMT_RATE can display.
    ''' </summary>
    Public Const MIN_DECIMAL As Decimal = 0.000001D
    Public Const ZERODATE As Date = #12/30/1899#
    Public Const MINIMUM_WAGE As Decimal = 6.55D
#End Region

#Region "Federal numeric constants"
    Public Const RATE_FEDERAL_FIXED As Decimal = 25D

    Public Const RATE_FEDERAL_BACKUP As Decimal = 28D

    ''' <summary>
    ''' Held in percent units, so applying the rate to pay takes a division by 100. For example,
    ''' 1000 in wages at 6.2 comes to 62. The employee (_E) and employer (_C) pairs carry equal
    ''' values but are separate constants.
    ''' </summary>
    Public Const RATE_FICA_E As Decimal = 6.2D
    Public Const RATE_FICA_C As Decimal = 6.2D
    Public Const RATE_MEDICARE_E As Decimal = 1.45D
    Public Const RATE_MEDICARE_C As Decimal = 1.45D
    ' Dimension = Decimal
    Public Const WAGEBASE_FICA As Decimal = 106800D

    ''' <summary>
    ''' The values are consistent with one another: RATE_FUTA_ALL minus RATE_FUTA_CREDIT (6.2 - 5.4)
    ''' equals RATE_FUTA_EFFECTIVE (0.8). Editing one of the three does not update the others.
    ''' </summary>
    Public Const RATE_FUTA_ALL As Decimal = 6.2D
    Public Const RATE_FUTA_CREDIT As Decimal = 5.4D
    Public Const RATE_FUTA_EFFECTIVE As Decimal = 0.8D
    Public Const RATE_FUTA_PENALTY As Decimal = 0.9D
    Public Const WAGEBASE_FUTA As Decimal = 7000D

    Public Const LIMIT_SCHEDULEH_YEAR As Decimal = 1700D
    Public Const LIMIT_SCHEDULEH_QUARTER As Decimal = 1000D

    Public Const LIMIT_FORM1099_MISC As Decimal = 600D
    Public Const LIMIT_FORM1099_DIV As Decimal = 10D
    Public Const LIMIT_FORM1099_INT As Decimal = 10D
    Public Const LIMIT_FORM1099_R As Decimal = 10D

#End Region

#Region "Auxilliary number constants"
    Public Const CUTOFF_401K_E As Decimal = 16500D
    Public Const CUTOFF_401K_C As Decimal = 49000D
    Public Const CUTOFF_401A As Decimal = 10500D
    Public Const CUTOFF_403B As Decimal = 16500D
    Public Const CUTOFF_457B As Decimal = 16500D
    Public Const CUTOFF_SARSEP_E As Decimal = 16500D
    Public Const CUTOFF_SARSEP_C As Decimal = 49000D
    Public Const CUTOFF_SIMPLE_IRA_E As Decimal = 11500D
    Public Const CUTOFF_SIMPLE_IRA_C As Decimal = 11500D
    Public Const CUTOFF_SIMPLE_401k_E As Decimal = 11500D
    Public Const CUTOFF_SIMPLE_401k_C As Decimal = 11500D

    Public Const CUTOFF_DEPENDENT_CARE As Decimal = 5000D
    Public Const CUTOFF_HEALTHSAVINGS_C As Decimal = 1150D
    Public Const CUTOFF_HEALTHSAVINGS_E As Decimal = 1150D
#End Region

#Region "State numeric constants"

    ' State numeric constants
    Public Const WAGEBASE_NONE As Decimal = -1D
    Public Const RATE_STATE_FIXED As Decimal = 5D

    Public Const WAGEBASE_AL_UI As Decimal = 8000D
    Public Const WAGEBASE_AL_ESA As Decimal = 8000D
    Public Const WAGEBASE_AK_UI As Decimal = 32700D
    Public Const WAGEBASE_AZ_UI As Decimal = 7000D
    Public Const WAGEBASE_AZ_JTT As Decimal = 7000D
    Public Const RATE_AZ_JTT As Decimal = 0.1D
    Public Const WAGEBASE_AR_UI As Decimal = 10000D
    Public Const WAGEBASE_CA_UI As Decimal = 7000D
    Public Const WAGEBASE_CA_SDI As Decimal = 90669D
    Public Const RATE_CA_SDI As Decimal = 1.1D
    Public Const WAGEBASE_CA_ETT As Decimal = 7000D
    Public Const RATE_CA_ETT As Decimal = 0.1D
    Public Const WAGEBASE_CO_UI As Decimal = 10000D
    Public Const WAGEBASE_CT_UI As Decimal = 15000D
    Public Const WAGEBASE_DE_UI As Decimal = 10500D
    Public Const WAGEBASE_DC_UI As Decimal = 9000D
    Public Const WAGEBASE_DC_AA As Decimal = 9000D
    Public Const RATE_DC_AA As Decimal = 0.2D
    Public Const WAGEBASE_FL_UI As Decimal = 7000D

    Public Const WAGEBASE_GA_UI As Decimal = 8500D
    Public Const WAGEBASE_GA_AA As Decimal = 8500D
    Public Const RATE_GA_AA As Decimal = 0.08D
    Public Const WAGEBASE_HI_UI As Decimal = 13000D
    Public Const WAGEBASE_HI_ETA As Decimal = 13000D
    ''' <summary>
    ''' Several state rates in this region are 0. Any amount computed as wages times such a rate is
    ''' zero, whatever its paired wage base.
    ''' </summary>
    Public Const RATE_HI_ETA As Decimal = 0D
    ''' <summary>
    ''' Set to -1 rather than an amount, the same value as WAGEBASE_NONE. Unlike the other wage
    ''' bases, it is not a cap.
    ''' </summary>
    Public Const WAGEBASE_HI_HLTH As Decimal = -1D
    Public Const RATE_HI_HLTH As Decimal = 0D
    Public Const RATE_HI_SDI As Decimal = 0D
    Public Const WAGEBASE_ID_UI As Decimal = 33200D
    Public Const WAGEBASE_ID_AR As Decimal = 33200D
    Public Const WAGEBASE_ID_WFD As Decimal = 33200D
    Public Const RATE_ID_AR As Decimal = 0D
    Public Const RATE_ID_WFD As Decimal = 0D
    Public Const WAGEBASE_IL_UI As Decimal = 12300D
    Public Const WAGEBASE_IN_UI As Decimal = 7000D
    Public Const WAGEBASE_IA_UI As Decimal = 23700D
    Public Const WAGEBASE_IA_RESERVE As Decimal = 23700D
    Public Const RATE_IA_RESERVE As Decimal = 0D
    Public Const WAGEBASE_IA_SURCHARGE As Decimal = 23700D
    Public Const RATE_IA_SURCHARGE As Decimal = 0D
    Public Const WAGEBASE_KS_UI As Decimal = 8000D
    Public Const WAGEBASE_KY_UI As Decimal = 8000D
    Public Const WAGEBASE_LA_UI As Decimal = 7000D
    Public Const WAGEBASE_ME_UI As Decimal = 12000D
    Public Const WAGEBASE_ME_CSSF As Decimal = 12000D
    Public Const RATE_ME_CSSF As Decimal = 0.05D
    Public Const WAGEBASE_MD_UI As Decimal = 8500D
    Public Const WAGEBASE_MA_UI As Decimal = 14000D
    Public Const WAGEBASE_MA_HLTH As Decimal = 14000D
    Public Const RATE_MA_HLTH As Decimal = 0D
    Public Const WAGEBASE_MA_WTF As Decimal = 14000D
    Public Const RATE_MA_WTF As Decimal = 0.06D
    Public Const RATE_MAX_DEFERRAL As Decimal = 34D
    Public Const WAGEBASE_MI_UI As Decimal = 9000D
    Public Const WAGEBASE_MN_UI As Decimal = 26000D
    Public Const WAGEBASE_MN_WEF As Decimal = 26000D
    Public Const RATE_MN_WEF As Decimal = 0.1D
    Public Const WAGEBASE_MO_UI As Decimal = 12500D
    Public Const WAGEBASE_MO_UAF As Decimal = 12500D
    Public Const RATE_MO_UAF As Decimal = 0D
    Public Const WAGEBASE_MS_UI As Decimal = 7000D
    Public Const WAGEBASE_MS_TC As Decimal = 7000D
    Public Const RATE_MS_TC As Decimal = 0D

    Public Const WAGEBASE_MT_UI As Decimal = 25100D
    Public Const WAGEBASE_MT_AF As Decimal = 25100D
    Public Const RATE_MT_AF As Decimal = 0D
    Public Const WAGEBASE_NE_UI As Decimal = 9000D
    Public Const WAGEBASE_NE_SUIT As Decimal = 9000D
    Public Const RATE_NE_SUIT As Decimal = 0D
    Public Const WAGEBASE_NV_UI As Decimal = 26600D
    Public Const WAGEBASE_NV_CEP As Decimal = 26600D
    Public Const RATE_NV_CEP As Decimal = 0D
    Public Const RATE_NV_MBT As Decimal = 0.7D
    Public Const WAGEBASE_NH_UI As Decimal = 8000D
    Public Const WAGEBASE_NH_AC As Decimal = 8000D
    Public Const RATE_NH_AC As Decimal = 0D
    Public Const WAGEBASE_NJ_UI As Decimal = 28900D
    Public Const WAGEBASE_NJ_WFD As Decimal = 28900D
    Public Const WAGEBASE_NJ_HCS As Decimal = 28900D
    Public Const WAGEBASE_NJ_FLI As Decimal = 28900D
    Public Const WEEKLIMIT_NJ As Decimal = 143D
    Public Const RATE_NJ_FLI As Decimal = 0.09D
    Public Const WAGEBASE_NM_UI As Decimal = 20900D
    Public Const WAGEBASE_NM_STF As Decimal = 20900D
    Public Const RATE_NM_STF As Decimal = 0D

    Public Const WAGEBASE_NY_UI As Decimal = 8500D
    Public Const WAGEBASE_NY_SDI_M As Decimal = 6000D
    Public Const WAGEBASE_NY_SDI_F As Decimal = 6000D
    Public Const RATE_NY_SDI_E As Decimal = 0.5D
    Public Const WAGEBASE_NY_RSF As Decimal = 8500D
    Public Const RATE_NY_RSF As Decimal = 0.075D

    Public Const WAGEBASE_NC_UI As Decimal = 19300D

    Public Const WAGEBASE_ND_UI As Decimal = 23700D
    Public Const WAGEBASE_OH_UI As Decimal = 9000D
    Public Const WAGEBASE_OK_UI As Decimal = 14200D
    Public Const WAGEBASE_OR_UI As Decimal = 31300D
    Public Const RATE_OR_WBF_C As Decimal = 0.014D
    Public Const RATE_OR_WBF_E As Decimal = 0.014D
    ''' <summary>
    ''' The four quarterly values are separate constants that currently hold the same 0.09. Changing
    ''' one leaves the other three unchanged.
    ''' </summary>
    Public Const RATE_OR_OFFSET_Q1 As Decimal = 0.09D
    Public Const RATE_OR_OFFSET_Q2 As Decimal = 0.09D
    Public Const RATE_OR_OFFSET_Q3 As Decimal = 0.09D
    Public Const RATE_OR_OFFSET_Q4 As Decimal = 0.09D
    Public Const RATE_OR_TriMet As Decimal = 0.6718D
    Public Const RATE_OR_Lane As Decimal = 0.65D
    Public Const WAGEBASE_PA_UI As Decimal = 8000D
    Public Const WEEKLIMIT_PA As Decimal = 50D
    Public Const WAGEBASE_PR_UI As Decimal = 7000D
    Public Const WAGEBASE_PR_SDI As Decimal = 9000D
    Public Const WAGEBASE_RI_UI As Decimal = 18000D
    Public Const WAGEBASE_RI_TDI As Decimal = 56000D
    ''' <summary>
    ''' A percent-unit rate paired with its own wage base. For example, 1000 in wages at 1.5 gives
    ''' 15.
    ''' </summary>
    Public Const RATE_RI_TDI As Decimal = 1.5D
    Public Const WAGEBASE_RI_JDF As Decimal = 18000D
    Public Const RATE_RI_JDF As Decimal = 0.21D
    Public Const WAGEBASE_RI_REA As Decimal = 18000D
    Public Const RATE_RI_REA As Decimal = 0D
    Public Const WAGEBASE_SC_UI As Decimal = 7000D
    Public Const WAGEBASE_SC_CA As Decimal = 7000D
    Public Const RATE_SC_Cont As Decimal = 0D
    Public Const WAGEBASE_SD_UI As Decimal = 9500D
    Public Const WAGEBASE_SD_IF As Decimal = 9500D
    Public Const RATE_SD_IF As Decimal = 0D
    Public Const WAGEBASE_TN_UI As Decimal = 7000D
    Public Const WAGEBASE_TN_JSF As Decimal = 7000D
    Public Const RATE_TN_JSF As Decimal = 0D
    Public Const WAGEBASE_TX_UI As Decimal = 9000D
    Public Const WAGEBASE_TX_ETA As Decimal = 9000D
    Public Const RATE_TX_ETA As Decimal = 0.1D
    Public Const WAGEBASE_TX_UIO As Decimal = 9000D
    Public Const RATE_TX_UIO As Decimal = 0D
    Public Const WAGEBASE_UT_UI As Decimal = 27800D
    Public Const WAGEBASE_VT_UI As Decimal = 8000D
    Public Const WAGEBASE_VA_UI As Decimal = 8000D
    Public Const WAGEBASE_VI_UI As Decimal = 22100D

    Public Const WAGEBASE_WA_UI As Decimal = 35700D

    Public Const WAGEBASE_WV_UI As Decimal = 8000D
    Public Const WAGEBASE_WI_UI As Decimal = 12000D

    Public Const WAGEBASE_WY_UI As Decimal = 21500D
    Public Const WAGEBASE_WY_ESF As Decimal = 21500D
    ''' <summary>
    ''' The last entry follows the region's pattern of a wage base beside a rate of the same suffix.
    ''' Here the rate is 0, so it adds nothing while it keeps that value.
    ''' </summary>
    Public Const RATE_WY_ESF As Decimal = 0D

#End Region 'state constants
End Class
