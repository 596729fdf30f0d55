Option Explicit On

Namespace RenbeTix.Support

#Region " Status "
  '***************************************************************************
  ' Enum:       Status
  ' Summary:    Enumerates the status of a Project/Disbursement
  ' Date:        5 MAR 02
  '***************************************************************************
  Partial Friend Class cEnum
    ''' <summary>
    ''' None is 0, so a Status field that was never assigned reads as None rather than any working
    ''' state.
    ''' </summary>
    Public Enum Status As Integer
      [None] = 0
      Active = 1
      Inactive = 2
      Archive = 3       ' Archive
      Modified = 4
      Deleted = 5
      IsNew = 6
      Voided = 7
      VoidAndModify = 8
      VoidOnly = 9
      Open = 10         'Used by APOwner and Invoices
      Processed = 11    ' As opposed to Generated or Entered
      Cleared = 12      ' Bank reconciliation
      Bad = 13          'bad data
      IsInEdit = 14
      Unconverted_Active = 15
      Unconverted_Archive = 16
      Blank = 17
      Void = Voided
    End Enum
  End Class
#End Region

#Region " ValidateDataType "
  '***************************************************************************
  ' Enum:       ValidateDataType
  ' Summary:    Enumerates the data types that can be validated by Common
  ' Date:       4 DEC '08
  '***************************************************************************
  Partial Class cEnum
    Public Enum ValidateDataType As Integer
      PostalCode = 1
      State = 2
      ACH = 3
      SSAN = 4
      EIN = 5
      Telephone = 6
      NumericOnly = 7
      AccountNumber = 8
      MICRAccountNumber = 9
      PTIN = 10
    End Enum
  End Class
#End Region

#Region " EmSwitches "
  '***************************************************************************
  ' Enum:       EmSwitches
  ' Summary:    Enumerates the individual binary states for all employees
  ' Date:       9 JAN 03
  ' Log:        4/12/3 Add SuffixOnSSCard
  '***************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' The values run 0 to 7, eight positions, so they are not masks. Or-ing members collides:
    ''' WithholdState Or WithholdLocal = 3, which is IsOfficer.
    ''' </summary>
    Public Enum EmSwitches As Integer
      WithholdFederal = 0
      WithholdState = 1
      WithholdLocal = 2
      IsOfficer = 3
      IsStatutory = 4
      IsFamily = 5
      IsSeasonal = 6
      SuffixOnSSCard = 7
    End Enum
  End Class
#End Region

#Region " PySwitches "
  '***************************************************************************
  ' Enum:       PySwitches
  ' Summary:    Enumerates the individual binary states for a check
  ' Date:       14 FEB 03
  '***************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Zero-based positions like EmSwitches, not Or-able masks. CheckPrinted = 0 is also the
    ''' default of an unassigned field.
    ''' </summary>
    Public Enum PySwitches As Integer
      CheckPrinted = 0
      DDProcessed = 1
      Exported = 2
      Reversal = 3
    End Enum
  End Class
#End Region

#Region " RecordType "
  '*************************************************************************************************************
  ' Enum:     RecordType
  ' Summary:  Defines the type of data record
  ' Date:     17 APR 04
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' No member is 0, so an unassigned RecordType matches none of them.
    ''' </summary>
    Public Enum RecordType As Integer
      PermanentHidden = 1
      Permanent = 2
      Normal = 3
      TrueBalance = PermanentHidden
    End Enum
  End Class
#End Region

#Region " DDCalculation "
#Region " Comments "
  '***************************************************************************
  ' Enum:       DDCalculation
  ' Summary:    Enumerates the difference calculation options
  ' Date:       27 JAN 03
  ' ChangeLog:  3/4/30 Add Percent
  '***************************************************************************
#End Region
  Partial Class cEnum
    Public Enum DDCalculation As Integer
      Amount = 0
      Percent = 1
    End Enum

  End Class
#End Region

#Region " ExFamily "
  '***************************************************************************
  ' Enum:       ExFamily
  ' Summary:    Enumerates the Expression families
  ' Date:        6 MAR 03
  ' Changelog:  3/4/15 Add 400's for expression copy features
  '***************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Families sit in blocks of a hundred: 0 to 7, then 100s, 200s, 300s, 400s, 500s. 400 to 403
    ''' follow JobType order at JobType + 399, e.g. JobClass 3 gives 402.
    ''' </summary>
    Public Enum ExFamily As Integer
      Blank = 0
      Income = 1
      CoDeduction = 2
      NetPay = 3
      Deduction = 4
      NonMonetary = 5
      NetPayOnly = 6
      NetPayByDp = 7
      Compensation = 100
      Tax = 101
      DpoLine = 200
      DpoLineRefund = 201
      DpoAmount = 202
      DpoAmountOnly = 203
      Header = 300
      Totals = 301
      Department = 400
      JobCode = 401
      JobClass = 402
      JobCategory = 403
      RoundingDebit = 500
      RoundingCredit = 501
    End Enum
  End Class
#End Region

#Region " HoursMap "
  '*************************************************************************************************************
  ' Enums:     Enums of HoursMap
  ' Purpose:   Defines various inputs into a chart of accounts section
  ' Date:      17 APR 04 07:49 pm
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Bit flags: Hours 1, Pieces 2, Sales 4. Each combined member is the Or of its parts, e.g.
    ''' HoursSales = 1 Or 4 = 5. Test one part with (value And HoursMap.Sales) &lt;&gt; 0. As a Byte
    ''' it has room for eight such bits.
    ''' </summary>
    Public Enum HoursMap As Byte
      None = &H0
      Hours = &H1
      Pieces = &H2
      HoursPieces = &H3
      Sales = &H4
      HoursSales = &H5     'units + sales
      PiecesSales = &H6    'units + sales
      HoursPiecesSales = &H7    'units + sales
    End Enum
  End Class
#End Region

#Region " JobType "
  '*************************************************************************************************************
  ' Enums:      JobType
  ' Purpose:    Enumerates various Job Types
  ' Date:       16 APR 04
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum JobType As Byte
      [None] = &H0
      Department = &H1
      JobCode = &H2
      JobClass = &H3
      JobCategory = &H4
    End Enum
  End Class
#End Region

#Region " Round "
  '***************************************************************************
  ' Enum:       Round
  ' Summary:    Enumerates rounding & truncation values
  ' Date:        5 JUN 02   11:20PM
  ' Changelog:  1/3/27  added these 
  '***************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' No member is 0, so an unassigned Round matches none of them.
    ''' </summary>
    Public Enum Round As Byte
      OneCent = 1
      Dollar = 2
      TruncateToCents = 3
      TruncateToDollars = 4
      Tenth = 5
    End Enum
  End Class
#End Region

#Region " Frequency "
  '***************************************************************************
  ' Enum:       Frequency
  ' Summary:    Enumerates eight possible pay frequencies
  ' Date:       21 MAR 02
  '*************************************************************************************************************
  ' Enums:     Enums of Frequency
  ' Purpose:   Defines how often an entity gets paid
  ' Date:      17 APR 04
  ' Changelog: 03/07/06 Change Biweekly from 27 to 26
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Each value is the number of pay periods in a year. A 52,000 annual salary paid Biweekly (26)
    ''' gives 2,000 a period. Paid Semimonthly (24) it gives 2,166.67.
    ''' </summary>
    Public Enum Frequency As Integer
      Daily = 365
      Weekly = 52
      Biweekly = 26
      Semimonthly = 24
      Monthly = 12
      Quarterly = 4
      Semiannually = 2
      Annually = 1
    End Enum
  End Class
#End Region

#Region " FormatName "
  '*************************************************************************************************************
  ' Enum:       FormatName
  ' Summary:    Enumerates the ways a person's name can be formatted
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' 1 to 11 put the first name first, 20 to 26 put the last name first, and 100 to 104 drop
    ''' punctuation. LastFirstNoComma = 17 is last-name-first yet lies outside 20 to 26, so a range
    ''' test on that block misses it.
    ''' </summary>
    Public Enum FormatName As Integer
      FLast = 1
      FMLast = 2
      FirstLast = 3
      FirstMLast = 4
      PrefixFirstMLast = 5
      FirstMLastSuffix = 6
      PrefixFirstMLastSuffix = 7
      FirstMiddleLast = 8
      PrefixFirstMiddleLast = 9
      FirstMiddleLastSuffix = 10
      PrefixFirstMiddleLastSuffix = 11
      LastF = 20
      LastFM = 21
      LastFirst = 22
      LastFirstM = 23
      LastFirstMiddle = 24
      LastSuffixFirstM = 25
      LastSuffixFirstMiddle = 26
      LastFirstNoComma = 17
      FMLast_NoPunc = 100
      LastFirstM_NoPunc = 101
      LastFM_NoPunc = 102
      LastFirst_NoPunc = 103
      FLast_NoPunc = 104
    End Enum
  End Class
#End Region

#Region " LvAnchor "
  '*************************************************************************************************************
  ' Enum:       LVAnchor
  ' Summary:    Enumerates the identities of standard Leave types
  ' Date:       14 APR '09
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' As a Short, user-defined anchors can run from 1000 up to 32767 only.
    ''' </summary>
    Public Enum LvAnchor As Short
      None = 0
      Vacation = 1
      Sick = 2
      Personal = 3
      UserDefined = 1000S  'anything above this is a user transaction
    End Enum
  End Class
#End Region

#Region " LvEarnCalculation "
  '*************************************************************************************************************
  ' Enum:       LvEarnCalculation
  ' Summary:    Enumerates the methods by which a Leave is earned (accumulated)
  '								Used by both LvType and Employee.LvEarn
  ' Date:       13 APR '09
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum LvEarnCalculation As Short
      None = 0
      ByPeriod = 1
      ByHour = 2
      ByPercentageOfIncome = 3
      OnAnniversary = 4
    End Enum
  End Class
#End Region

#Region " LvUseCalculation "
  '*************************************************************************************************************
  ' Enum:       LvUseCalculation
  ' Summary:    Enumerates the methods by which a Leave is used (spent)
  '								Used by both LvType and Employee.LvUse
  ' Date:       13 APR '09
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum LvUseCalculation As Short
      None = 0
      ByHour = 1
      ByAmount = 2
      Added = 3               'added to withholding at flagged tax vs. withheld
    End Enum
  End Class
#End Region

#Region " LvUseEarn "
  '*************************************************************************************************************
  ' Enum:       LvUseEarn
  ' Summary:    Enumerates whether a Leave is earned or used
  ' Date:       13 APR '09
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum LvUseEarn As Byte
      Earn = 1
      Use = 2
    End Enum
  End Class
#End Region

#Region " Program "
#Region " ProgramMode "
  '*************************************************************************************************************
  ' Enum:       ProgramMode
  ' Summary:    Defines various modes of operation
  ' Date:       2/22/03
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' All = 10 is not Payroll Or Form1099 (which is 3), so test for All by equality, not with And.
    ''' </summary>
    Public Enum ProgramMode As Integer
      None = 0
      Payroll = 1
      Form1099 = 2
      All = 10
    End Enum
  End Class
#End Region

#Region " ProgramEdition "
  '*************************************************************************************************************
  ' Enum:       ProgramEdition
  ' Summary:    Defines various editions
  ' Date:       29 MAR 04
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' 6 to 8 are unnamed. Lite = 9 ranks above Accounting in any ordered comparison.
    ''' </summary>
    Public Enum ProgramEdition As Integer
      Undetermined = 0
      Standard = 1
      Professional = 2
      Enterprise = 3
      Platinum = 4
      Accounting = 5
      Lite = 9
    End Enum
  End Class
#End Region
#End Region

  '*************************************************************************************************************
  ' Enum:     DpoAnchor
  ' Summary:  Defines DPO table Anchors
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Names here reuse DpoLineAnchor names with other numbers: IN_County is 100 here and 250
    ''' there, OR_Multnomah 104 and 473. Only the 1099 members 10 to 12 agree in both.
    ''' </summary>
    Public Enum DpoAnchor As Integer
      None = 0
      Form941 = 1
      FUTA = 2
      State = 3
      StateWH = 4
      StateUI = 5
      Form1099_Form945 = 10
      Form1099_State = 11
      Form1099_Foreign = 12
      IN_County = 100
      MA_HLTH = 101
      PR_SDI = 102
      WA_IIF = 103
      OR_Multnomah = 104
      UserDefined = 1000
    End Enum

    ''' <summary>
    ''' Many members share name and value with DedAnchor, e.g. AL_ESA 110 and CA_SDI 140. From NH
    ''' onward the two enums part. NH_AC is 400 here, while 400 in DedAnchor is NV_CEP, and NM_STF
    ''' is 420 here but 430 there. Map between them by name, never by casting the number.
    ''' [Enum].GetValues returns members in numeric order, so WY_ESF 580 comes before the WA members
    ''' despite its place in the list.
    ''' </summary>
    Public Enum DpoLineAnchor As Integer
      None = 0
      Form941_FedIncomeTax = 1
      Form941_SocialSecurity = 2
      Form941_Medicare = 3
      Form941_CreditOverpayment = 4
      Form941_CreditCOBRA = 5
      Form1099_Form945 = 10
      Form1099_State = 11
      Form1099_Foreign = 12
      FUTA = 20
      FUTA_CreditOverpayment = 21
      StateWH = 50
      StateWH_Credit = 51
      StateWH_Interest = 52
      StateWH_Penalty = 53
      StateWH_AmountDue = 54
      StateUI = 60
      StateUI_Credit = 61
      StateUI_Interest = 62
      StateUI_Penalty = 63
      StateUI_AmountDue = 64
      AL_ESA = 110
      AZ_JTT = 130
      CA_SDI = 140
      CA_ETT = 141
      DC_AA = 170
      GA_AA = 200
      HI_ETA = 210
      HI_HLTH = 211
      HI_SDI = 212
      IA_Reserve = 220
      IA_Surcharge = 221
      ID_AR = 230
      ID_WFD = 231
      IN_County = 250
      KY_SCUF = 270
      MA_HLTH = 290
      MA_WTF = 291
      ME_CSSF = 310
      MN_WEF = 330
      MO_UAF = 340
      MS_TC = 350
      MT_AF = 360
      NE_SUIT = 390
      NH_AC = 400
      NJ_DI_WF_HC_FL = 410
      NM_STF = 420
      NY_RSF = 430
      NY_SDI = 431
      NV_CEP = 440
      NV_MBT = 441
      OR_WBF = 470
      OR_TriMet = 471
      OR_Lane = 472
      OR_Multnomah = 473
      PR_SDI = 490
      PR_SA = 491
      RI_TDI = 500
      RI_JDF = 501
      RI_REA = 502
      SC_CA = 510
      SD_IF = 520
      TN_JSF = 530
      TX_ETA = 540
      TX_UIO = 541
      WA_IIF = 590
      WA_EAF = 591
      WY_ESF = 580
      UserDefined = 1000
    End Enum
  End Class

#Region " DDAnchor "
  '***************************************************************************
  ' Enum:      DDTransactionCode
  ' Summary:   Enumerates the Transaction codes: Anchors
  ' Date:      04 AUG 03
  '***************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' ACH transaction codes. The tens digit gives the account type: 2 checking, 3 savings, 4
    ''' general ledger, 5 loan. The units digit gives the entry kind: 2 credit, 3 credit prenote, 7
    ''' debit, 8 debit prenote. A prenote is always its live code plus one, e.g. SavingsPayment 37
    ''' pairs with 38. Loan accounts have deposit codes only.
    ''' </summary>
    Public Enum DDTransactionCode As Integer
      CheckingDeposit = 22
      CheckingDepositPrenote = 23
      SavingsDeposit = 32
      SavingsDepositPrenote = 33
      GeneralLedgerDeposit = 42
      GeneralLedgerDepositPrenote = 43
      LoanAccountDeposit = 52
      LoanAccountDepositPrenote = 53
      CheckingPayment = 27
      CheckingPaymentPrenote = 28
      SavingsPayment = 37
      SavingsPaymentPrenote = 38
      GeneralLedgerPayment = 47
      GeneralLedgerPaymentPrenote = 48
    End Enum
  End Class
#End Region

#Region " DDEntryClassType "
  '*************************************************************************************************************
  ' Enum:     DDEntryClassType
  ' Summary:  Defines the entry class type
  ' Date:     18 SEP 07
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum DDEntryClassType As Integer
      PPD = 1
      CCD = 2
    End Enum
  End Class
#End Region

#Region " Form1099Type "
  '*************************************************************************************************************
  ' Enums:    Form1099Type
  ' Purpose:  Defines the 4 documents whose boxes are part of a large form
  ' Date:     16 AUG 06
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Powers of two, so a set of forms combines with Or, e.g. MISC Or INT = 5. The next free value
    ''' is 16.
    ''' </summary>
    Public Enum Form1099Type As Integer
      MISC = 1
      DIV = 2
      INT = 4
      R = 8
    End Enum
  End Class
#End Region

#Region " Form1099Box "
  '*************************************************************************************************************
  ' Enum:       Form1099Box
  ' Summary:    Defines the individual boxes of 1099 documents
  ' Date:       16 AUG 06
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Boxes are grouped by form: 1 to 13 MISC (8 unused), 20s DIV, 40s INT, 50 R, 60s taxes, 70s
    ''' deductions. NONE is 100, not 0, so an unassigned Form1099Box (0) matches no member.
    ''' </summary>
    Public Enum Form1099Box As Integer
      MISC_Rents = 1
      MISC_Royalties = 2
      MISC_OtherIncome = 3
      MISC_FishingBoat = 4
      MISC_MedicalPayments = 5
      MISC_NonEmployeeCompensation = 6
      MISC_InLieuOfDividend = 7
      MISC_CropInsurance = 9
      MISC_GoldenParachute = 10
      MISC_Attorney = 11
      MISC_409ADeferral = 12
      MISC_409AIncome = 13
      DIV_OrdinaryDividends = 20
      DIV_GainTotal = 21
      DIV_Gain28 = 22
      DIV_Gain5Year = 23
      DIV_Gain1250 = 24
      DIV_Gain1202 = 25
      DIV_NonDividend = 26
      DIV_Cash = 27
      DIV_NonCash = 28
      INT_Interest = 40
      INT_SavingsBonds = 41
      INT_TaxExempt = 42
      INT_BondInterest = 43
      R_GrossDistribution = 50
      TAX_Federal = 60
      TAX_Foreign = 61
      TAX_State = 62
      TAX_Local = 63
      DED_EarlyWithdrawal = 70
      DED_InvestmentExpenses = 71
      NONE = 100
    End Enum
  End Class
#End Region

#Region " Enums for EntityCollection comparisons: Dispatch & In outs "
#Region " TaxDed "
  '*************************************************************************************************************
  ' Enums:      TaxDed
  ' Purpose:    Is it a tax or a deduction
  ' Date:       31 DEC 02
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum TaxDed As Integer
      None = 0
      Tax = 1
      Deduction = 2
      Other = 3
    End Enum
  End Class
#End Region

#Region " DedSwitches "
  '*************************************************************************************************************
  ' Enums:      DedSwitches
  ' Purpose:    Describes the various states of the original DD
  ' Date:       23 DEC 02
  ' Changelog:  4/1/11
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum DedSwitches As Integer
      Round = 1
      Withhold = 2
    End Enum
  End Class
#End Region

#Region " CmpCalculation "
  '*************************************************************************************************************
  ' Enums:      CmpCalculation
  ' Purpose:    Describes the various states of the original DD
  ' Date:       23 DEC 02
  ' Change:     09/07/22 (P4.09.2.12)  Convert to Enum, use currency amounts
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Hourly and Piece equal IncCalculation, but Variable (3 vs 4), Fixed (4 vs 5) and
    ''' PercentOfSales (5 vs 6) do not. Convert between them by name.
    ''' </summary>
    Public Enum CmpCalculation As Integer
      [Hourly] = 1
      [Piece] = 2
      [Variable] = 3  'to be calculated
      [Fixed] = 4
      [PercentOfSales] = 5
      Salary = [Fixed]
    End Enum
  End Class
#End Region

#Region " DedCalculation "
  '*************************************************************************************************************
  ' Enums:      DedCalculation
  ' Purpose:    Describes the various ways a tax or deduction is calculated
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' 1 to 18 are general methods and 100 to 105 local ones. In 200 to 203 and 210 to 213 the last
    ''' digit is 0 for Dp and 1 to 3 for J1 to J3, e.g. Percent_J2 = 210 + 2.
    ''' </summary>
    Public Enum DedCalculation As Integer
      Federal = 1
      State = 2
      Percent = 3
      CoPercent = 4
      [Variable] = 5
      [Fixed] = 6
      MatchTips = 7
      [Hourly] = 8
      CoHourly = 9
      EIC_Single = 10
      EIC_Married = 11
      EIC_Dual = 12
      Annual = 13
      [Piece] = 14
      AgPercent = 15
      PercentDeduction = 16
      PercentAfterTax = 17
      NoCalc = 18
      IN_County = 100
      OH_School = 101
      NY_NewYorkResident = 102
      NY_YonkersResident = 103
      NY_YonkersNonResident = 104
      OR_Multnomah = 105
      Hourly_Dp = 200
      Hourly_J1 = 201
      Hourly_J2 = 202
      Hourly_J3 = 203
      Percent_Dp = 210
      Percent_J1 = 211
      Percent_J2 = 212
      Percent_J3 = 213
      PercentOfGross = Percent
      PercentOfTaxGross = CoPercent
      PercentOfTaxable = AgPercent
      PercentOfTax = PercentDeduction
      PercentOfNet = PercentAfterTax
    End Enum
  End Class
#End Region

#Region " DedPatternType "
  '*************************************************************************************************************
  ' Enums:      DedPatternType
  ' Purpose:    Values that can be put together to describe a pattern of taxes and deductions
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Each member is a single bit, and patterns are built with Or, e.g. Federal Or State Or
    ''' LocalTax = 1 + 16 + 1024 = 1041. The next free bit is 262144. Integer is signed, so bits up
    ''' to 2^30 keep the value positive.
    ''' </summary>
    Public Enum DedPatternType As Integer
      None = 0
      Federal = 1
      FedOtherC = 2
      FedOtherE = 4
      FedAux = 8
      State = 16
      StateTaxExemptC = 32
      StateTaxExemptE = 64
      StateTaxNotExemptC = 128
      StateTaxNotExemptE = 256
      StateAux = 512
      LocalTax = 1024
      ForeignTax = 2048
      DeductionE = 4096
      DeductionC = 8192
      StateNoCafe = 16384
      StateNoRetire = 32768
      StateNJ = 65536
      StateNJAux = 131072
    End Enum
  End Class
#End Region

#Region " DedPayer @ cEnum "
  '*************************************************************************************************************
  ' Enum:       DedPayer
  ' Summary:    Defines what ded payer is
  ' Date:       13 NOV 02
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum DedPayer As Integer
      None = 0
      Employee = 1
      Company = 2
    End Enum
  End Class
#End Region

#Region " DedPriority "
  '*************************************************************************************************************
  ' Enums:      DedPriority
  ' Purpose:    Describes the various ways to prioritize the application of deductions
  ' Date:       19 JAN 03
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum DedPriority As Integer
      Always = 1  'If there is enough net pay to avoid a stop, it takes precedence 
      ByState = 2  'what state a check is put in determines the priority 
      Never = 3  'the deduction always has the lowest priority 
    End Enum
  End Class
#End Region

#Region " CheckNum "
  '*************************************************************************************************************
  ' Enum:     CheckNum
  ' Summary:  Defines check numbers < 0 and replace negative numbers
  ' Date:     25 JUL 03
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Markers are negative to stay apart from ordinary check numbers; as a Short they cannot go
    ''' below -32768.
    ''' </summary>
    Public Enum CheckNum As Short
      None = -1
      EFTPS = -2  'This is for a deposit check
    End Enum
  End Class
#End Region

#Region " TaxAnchor "
  '***************************************************************************
  ' Enum:      TaxAnchor
  ' Summary:   Enumerates the Tax Anchors
  ' Date:      25 MAY 02
  ' Changelog: 4/2/4 Add FedFixed
  '***************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' EarlyWithdrawal and InvestmentExpenses (300, 301) do not share numbers with Form1099Box
    ''' DED_EarlyWithdrawal and DED_InvestmentExpenses (70, 71).
    ''' </summary>
    Public Enum TaxAnchor As Integer
      'Federal
      Fed = 1
      FedAdd = 2
      FedFixed = 3
      FedBackup = 4
      'generic State anchors
      State = 100
      StateAdd = 101
      StateFixed = 102
      EarlyWithdrawal = 300
      InvestmentExpenses = 301
      UserDefined = 1000
      FED_EXC = Fed
      FED_SET = FedFixed
      FED_PRES = FedBackup
    End Enum
  End Class

#End Region

#Region " TaxCalculation "
  '*************************************************************************************************************
  ' Enums:      TaxCalculation
  ' Purpose:    Defines the various ways a tax is calculated
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Federal, State and Percent equal DedCalculation 1 to 3. Variable, Fixed and Hourly do not
    ''' (4, 5, 6 here against 5, 6, 8 there).
    ''' </summary>
    Public Enum TaxCalculation As Integer
      Federal = 1
      State = 2
      Percent = 3
      [Variable] = 4
      [Fixed] = 5
      [Hourly] = 6
      FedFed = Federal
      FedState = State
      FlatPercent = Percent
      FreeStyle = [Variable]
      Cutoff = [Fixed]
      FlatHours = [Variable]
      PiecesAmount = [Hourly]
    End Enum
  End Class
#End Region

#Region "   DEDUCTION ANCHORs "

#Region " DedAnchor "
  '*************************************************************************************************************
  ' Enums:      DedAnchor
  ' Purpose:    Describes the letter anchors of DD cards
  ' Date:       25 OCT 02  
  ' Changelog:  3/2/27 Remove Electronic
  '             3/4/19 Replace Dependent Care with CafeAlt
  '             3/6/17 Replace "How to" with "State" prefix
  '             4/05/18 Add "StateNJ" to Std data
  '*************************************************************************************************************
#End Region
  Partial Class cEnum
    ''' <summary>
    ''' Ranges: 1 to 11 federal, 90 to 93 generic state, 100 to 599 state specific in blocks of ten,
    ''' 900 to 910 retirement plans, 920 to 927, 940 to 942, and 1000 user defined. WA_EAF skips
    ''' 592, and WY_ESF 580 is listed after the WA members. GetValues still orders by number.
    ''' </summary>
    Public Enum DedAnchor As Integer
      'Federal
      Fed = 1
      FedAdd = 2
      FedFixed = 3
      FICA_C = 4
      FICA_E = 5
      Medicare_C = 6
      Medicare_E = 7
      FUTA = 8
      EIC_Single = 9
      EIC_Married = 10
      EIC_Dual = 11
      State = 90
      StateAdd = 91
      StateFixed = 92
      StateUI = 93
      'specific State anchors
      AK_UI_E = 100
      AL_ESA = 110
      AZ_JTT = 130
      CA_SDI = 140
      CA_ETT = 141
      DC_AA = 170
      GA_AA = 200
      HI_ETA = 210
      HI_HLTH = 211
      HI_SDI = 212
      IA_Reserve = 220
      IA_Surcharge = 221
      ID_AR = 230
      ID_WFD = 231
      IN_County = 250
      KY_SCUF = 270
      MA_HLTH = 290
      MA_WTF = 291
      ME_CSSF = 310
      MN_WEF = 330
      MO_UAF = 340
      MS_TC = 350
      MT_AF = 360
      NE_SUIT = 390
      NV_CEP = 400
      NH_AC = 410
      NJ_UI_E = 420
      NJ_SDI_C = 421
      NJ_SDI_E = 422
      NJ_WFD_C = 423
      NJ_WFD_E = 424
      NJ_HCS_C = 425
      NJ_HCS_E = 426
      NJ_FLI_E = 427
      NM_STF = 430
      NY_RSF = 440
      NY_SDI = 441
      NY_SDI_M = 442
      NY_SDI_F = 443   '5/25/3 not the right amount
      NY_NYC_Res = 445
      NY_YNK_Res = 446
      NY_YNK_Non = 447
      OR_WBF_C = 470
      OR_WBF_E = 471
      OR_TriMet = 472
      OR_Lane = 473
      OR_Offset = 474
      OR_Multnomah = 475
      PA_UI_E = 480
      PR_SDI_C = 490
      PR_SDI_E = 491
      PR_SA = 492
      RI_JDF = 500
      RI_REA = 501
      RI_TDI = 502
      SC_CA = 510
      SD_IF = 520
      TN_JSF = 530
      TX_ETA = 540
      TX_UIO = 541
      WA_IIF_C = 590
      WA_IIF_E = 591
      WA_EAF = 593
      WY_ESF = 580
      Plan401A = 900 'It seems we are in the same IRS reporting box as a SARSEP
      Plan401k_E = 901
      Plan401k_C = 902
      Plan403B = 903
      Plan457B = 904
      SIMPLE_IRA_E = 905
      SIMPLE_IRA_C = 906
      SARSEP_E = 907
      SARSEP_C = 908
      SIMPLE_401k_E = 909
      SIMPLE_401k_C = 910
      Cafe = 920
      CafeAlt = 921
      FlexSpendingAcct = 922
      Garnishment = 923
      AdvancedWages = 924
      AdvancedTips = 925
      HealthSavings_E = 926
      HealthSavings_C = 927
      SavingsBond = 940
      UnionDues = 941
      Charity = 942
      UserDefined = 1000
      FICA = FICA_E
      Medicare = Medicare_E
      FED_EMP = FICA_C
      FED_EMR = Medicare_C
      RR_EMP = NJ_UI_E
      RR_GVT = PA_UI_E
      FED_CA = AK_UI_E
    End Enum
  End Class
#End Region

#End Region

#Region " Inc Ded Cmp Tax "

#Region " IncAnchor "
  '***************************************************************************
  ' Enum:      IncAnchor
  ' Summary:   Enumerates the Income Anchors
  ' Date:       24 MAY 02
  ' ChangeLog: 2/2/23 Add ByScheduleIncome
  '***************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Vacation, Sick and Personal (15 to 17) equal LvAnchor Vacation, Sick and Personal (1 to 3)
    ''' plus 14.
    ''' </summary>
    Public Enum IncAnchor As Integer
      RegularWages = 1
      OvertimeWages = 2
      DoubletimeWages = 3
      PieceWork = 4
      Salary = 5
      Tips = 6
      Bonus = 7
      Commission = 8
      Reimbursement = 9
      FringeBenefits = 10
      Meals = 11
      ThirdPartySick = 12
      ThirdPartySickNoTax = 13
      LifeInsurance50000 = 14
      Vacation = 15
      Sick = 16
      Personal = 17
      UserDefined = 1000
    End Enum
  End Class
#End Region

#Region " CmpAnchor "
  '***************************************************************************
  ' Enum:      CmpAnchor
  ' Summary:   Enumerates the Compensation Anchors
  '***************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Members 1 to 4 match IncAnchor 1 to 4 by name and number; from 5 on the two differ (Rent
    ''' here, Salary there). The 20s, 40s and 50s follow the Form1099Box blocks, but values inside
    ''' do not match, e.g. Qualified5YearGain 21 versus DIV_Gain5Year 23.
    ''' </summary>
    Public Enum CmpAnchor As Integer
      RegularWages = 1
      OvertimeWages = 2
      DoubletimeWages = 3
      PieceWork = 4
      Rent = 5
      Royalty = 6
      OtherIncome = 7
      Medical = 8
      InLieuOfInterest = 9
      CropInsurance = 10
      Fishing = 11
      NonEmployee = 12
      Parachute = 13
      Attorney = 14
      OrdinaryDividend = 20
      Qualified5YearGain = 21
      Section1202Gain = 22
      Section1250Gain = 23
      Percent28Gain = 24
      CashLiquidation = 25
      NonDividendDistribution = 26
      NonCashDistributions = 27
      InterestIncome = 40
      USSavingsBonds = 41
      BondInterest = 42
      Distribution = 50
      CapitalGain = 51
      UnrealizedAppreciation = 52
      UserDefined = 1000
    End Enum
  End Class
#End Region

#Region " IncCalculation "
  '*************************************************************************************************************
  ' Enums:      IncCalculation
  ' Purpose:    Defines the various calculation types available
  ' Date:       31 DEC 02
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum IncCalculation As Integer
      [Hourly] = 1
      [Piece] = 2
      Salary = 3
      [Variable] = 4  'to be calculated
      [Fixed] = 5
      [PercentOfSales] = 6
      HourlyNoCount = 7
      HoursAndAmount = 8
    End Enum
  End Class
#End Region

#End Region


#Region " ReportCode "
  '*************************************************************************************************************
  ' Enums:      ReportCode
  ' Purpose:    Lists values that can be put together to reflect special reporting attributes
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Each member is one bit, so attributes combine, e.g. Tips Or SickPay = 4 + 8 = 12. Test a
    ''' single attribute with And, not equality, when several may be set.
    ''' </summary>
    Public Enum ReportCode As Integer
      None = 0
      MinWage = 1
      FringeBenefit = 2
      Tips = 4
      SickPay = 8
      Advance = 16
      Reimbursement = 32
      Overtime = 64
      RetirementPlanE = 128
      RetirementPlanC = 256
      DependentCare = 512
      NonMonetary = 1024
      W2OtherBox = 2048
      F1099QualifiedDividend = 4096
      F1099PostMay5 = 8192
      F1099IRASEPSIMPLE = 16384
      Tip = Tips
    End Enum
  End Class
#End Region

#Region " SHIFT "
  '*************************************************************************************************************
  ' Enums:      ShiftMethod
  ' Purpose:    Enumerates ways that hours adjustments can be made
  ' Date:       31 DEC 02
  '*************************************************************************************************************
  Partial Class cEnum
    Public Enum ShiftMethod As Integer
      Multiply = 1
      Add = 2
    End Enum
  End Class
#End Region

#Region " CkActOptions "
  '*************************************************************************************************************
  ' Enums:      CkActOptions
  ' Summaru:    Enumerates the available checking account options
  ' Date:       16 NOV 02
  ' Changelog:   1/2/14 add Print CompanyNameAndAddress
  '*************************************************************************************************************
  Partial Class cEnum
    ''' <summary>
    ''' Sequential 1 to 9, not flags: 1 Or 2 = 3 is PrintCompanyNameAndAddress.
    ''' </summary>
    Public Enum CkActOptions As Short
      PrintCheckNumber = 1
      IncrementInReverse = 2
      PrintCompanyNameAndAddress = 3
      PrintZeroChecks = 4
      PrintNegativeChecks = 5
      PrintSignature = 6
      PrintBankNameAndAddress = 7
      PrintCompanyAddressOnStub = 8
      IncrementOnTest = 9
    End Enum
  End Class
#End Region

End Namespace
