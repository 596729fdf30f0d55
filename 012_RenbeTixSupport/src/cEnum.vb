Option Explicit On
Option Infer Off
Option Strict On

#Region " Notes "
'=================================================================================================================================
' Class ....... cEnum
' Date ........ 6/20/09
' Notes ....... This class is a central storage location for all Class/Module Level Enums.
'               All Public/Global Enums are contained in this class.
'=================================================================================================================================
#End Region

''' <summary>
''' Every enum here is stored by number in company databases, so a member's number must not change
''' once it is in use; appending new members is the only change that leaves stored data readable.
''' Under Option Strict On, a stored Integer comes back only through an explicit conversion such as
''' CType. That conversion accepts any number, even one no member names, and Enum.IsDefined tells
''' the two cases apart.
''' </summary>
Public Class cEnum

#Region " Data "

#Region " General Enums "

    ''' <summary>
    ''' Kinds of coded field values a grid cell translates for display (005 cGridCell); None shows
    ''' the value as stored.
    ''' </summary>
    Public Enum ComboBox
        None = 0
        Status = 1
        Frequency = 2
        State = 3
        Sex = 4
    End Enum

    ''' <summary>
    ''' Sections and keys of the settings CoreType.Ini reads and writes (005 cCore).
    ''' </summary>
    Public Enum Section
        General = 0
        User = 1
    End Enum

    Public Enum Key
        Rx4WInput = 0
        Site = 1
        SiteRevision = 2
    End Enum

    ''' <summary>
    ''' Quarter of a report setting (aRpSetting.Quarter); company-wide settings hold none (007).
    ''' </summary>
    Public Enum RpQuarter
        NotApplicable = 0
    End Enum

    ''' <summary>
    ''' TaxAnchor under the name cDbCompany.20 (007) uses.
    ''' </summary>
    Public Enum TxAnchor
        MdIncome = TaxAnchor.MdIncome
    End Enum

    ''' <summary>
    ''' Undetermined is 0, so an unset edition reads as Undetermined; 6 to 8 are unused and Lite is
    ''' 9.
    ''' </summary>
    Public Enum ProgramEdition
        Undetermined = 0
        Standard = 1
        Professional = 2
        Enterprise = 3
        Platinum = 4
        Accounting = 5
        Lite = 9
        ' The editions cProgram.ValidateActivation gives; [Nothing] is Undetermined.
        [Nothing] = 0
        PowerPayroll = 10
        PenRenbeTix = 11
        PowerPayrollFS = 12
        GScale = 13
        SensPayroll = 14
        CyberRenbeTix = 15
        ' Names the setup program (015) uses; None is no edition.
        None = [Nothing]
    End Enum

    ''' <remarks>Do Not Change Order Of These Enums</remarks>
    Public Enum Status
        ''' <summary>
        ''' Values run 0 to 17 with no gaps, and a new status goes at the end as 18. None is 0, so
        ''' an unset Status reads as None.
        ''' </summary>
        None = 0
        Active = 1
        Inactive = 2
        Archive = 3
        Modified = 4
        Deleted = 5
        IsNew = 6
        Voided = 7
        VoidAndModify = 8
        VoidOnly = 9
        Open = 10
        Processed = 11
        Cleared = 12
        Bad = 13
        IsInEdit = 14
        Unconverted_Active = 15
        Unconverted_Archive = 16
        Blank = 17
        ' Names the invoice files (008) give Active and Deleted.
        Current = Active
        nNormal = Active
        Delete = Deleted
        nDeleted = Deleted
        ' A check block or element in use (005 cCkBlock, cCkElement, frmCkEdit_BlockLayout).
        Enabled = Active
        Exists = Active
        Valid = Active
        ' Names the database part (007) uses; new ones numbered after the members above.
        ACTIVE_CURRENT = Active
        cStatus_Active = Active
        ' Names the setup program (015) uses; Add, Chg and Del are a record's edit state,
        ' Add2/Chg2 the company status the conversion leaves, OutOfBusiness a row not carried
        ' forward, _Missing a record that is not found (no row holds it).
        Ok = Active
        Add = IsNew
        Chg = Modified
        Del = Deleted
        Add2 = Active
        Chg2 = Active
        OutOfBusiness = Deleted
        _Missing = -1
    End Enum

    ''' <summary>
    ''' Employee and recipient status names over the Status values aEm and aRc rows hold;
    ''' Suspended takes 18, the next Status number.
    ''' </summary>
    Public Enum EmployeeStatus
        Active = Status.Active
        Inactive = Status.Inactive
        Archived = Status.Archive
        Suspended = 18
    End Enum

    Public Enum RecordType
        ''' <summary>
        ''' Permanent and Normal take implicit values 2 and 3; a member inserted above them changes
        ''' both.
        ''' </summary>
        PermanentHidden = 1
        Permanent
        Normal
        ' cUser's name for a user added by hand: an ordinary record.
        Personal = Normal
        ' Check styles and accounts (005, 007): Standard styles are predefined (stored as 4, see
        ' cDbCompany.10), User styles are the user's own; NotSet is a style not yet saved; a new
        ' account (Name) is a Normal one.
        NotSet = 0
        Standard = 4
        User = 5
        Custom = User
        Template = User
        Name = Normal
        ' Names the database part (007) uses; new ones numbered after the members above.
        CMP = 6
        Defined = 7
        FactoryGenerated = 8
        Fixed = 9
        Income = 10
        Line = 11
        Master = 12
        Preset = 13
        Regular = 14
        Title = 15
        UserDefined = 16
        cRecordType_System = 17
    End Enum

    Public Enum AddSuffix
        Void = 1
        a = 2
        b = 3
        c = 4
        one = 5
        two = 6
        three = 7
    End Enum

    Public Enum Breakout
        Employee = 1
        Recipient = 2
        Department = 3
        JobCode = 4
        JobClass = 5
        JobCategory = 6
        ' Names the database part (007) uses; new ones numbered after the members above.
        Company = 7
        Division = 8
    End Enum

    Public Enum BreakoutFamily
        Report = 1
        Export = 2
        ' Names the database part (007) uses; new ones numbered after the members above.
        HQ = 3
    End Enum

    Public Enum CheckNum As Short
        ''' <summary>
        ''' Both values are negative, so neither can be mistaken for a check number of zero or more;
        ''' a Short holds up to 32,767.
        ''' </summary>
        None = -1
        EFTPS = -2
    End Enum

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

    Public Enum CkBlock As Short
        Check = 1
        Stub = 2
        Message = 4
        ZStub = 6
        ZCheck = 7
        ZAddress = 8
        Data = 9
        CheckHandwritten = 10
        StubHandwritten = 11
        ' Other names the check editor (005) uses for the blocks above.
        CheckFolded = ZCheck
        StubFolded = ZStub
        AddressFolded = ZAddress
        Setup = Data
        CheckNoStub = CheckHandwritten
        StubNoCheck = StubHandwritten
        PERF_LN = Check
        ELEC_JNL_LN = ZCheck
        CHK_BLK = CheckHandwritten
        ' Blocks of the editor's other layouts, from 20; aNone is no block.
        aNone = 0
        Executed = 20
        PCH = 21
        dot_oo1 = 22
        dot_o1 = 23
        dot_io2 = 24
        Inkless = 25
        NewStyle1 = 26
        NewStyle2 = 27
        BLANK = 28
        MSG_BLK = 29
        SIG_LN = 30
        ART_BLK = 31
        LTR_BLK = 32
        STUB_LN = 33
        BND_LN = 34
        FLD_BOX = 35
        CHK_BLK_RT = 36
        STUB_BLK = 37
        ELEC_JNL_BLK = 38
        BND_LN_RT = 39
        BND_LN_LT = 40
        ' Names the database part (007) uses; new ones numbered after the members above.
        ZFoldCheckBottom = 41
        ZFoldCheckTop = 42
        ZFoldStub = ZStub
    End Enum

    Public Enum CkElement
        ''' <summary>
        ''' Members are numbered in ranges by prefix: CHECK_ 1 to 13, CHECKMICR_ 100 to 155, STUB_
        ''' 200 to 213, STUBMICR_ 220 to 253, ZFOLD_ 300s, MSG_ 400 and SETUP_ from 1000. A new
        ''' element goes in the free numbers of its own prefix's range.
        ''' </summary>
        CHECK_CheckNumber = 1
        CHECK_AmountInWords = 2
        CHECK_AmountWithDollarSign_Leading = 3
        CHECK_AmountWithoutDollarSign = 4
        CHECK_DateOfCheck = 5
        CHECK_Payee = 6
        CHECK_PayeeNameAndAddress = 7
        CHECK_CompanyNameAndAddress = 8
        CHECK_Memo = 9
        CHECK_SignatureBlock = 10
        CHECK_CheckNumberWithLabel = 11
        CHECK_AmountInWords_UpperCase = 12
        CHECK_AmountWithDollarSign_Trailing = 13
        CHECKMICR_BankNameAndAddress = 100
        CHECKMICR_Dollars = 101
        CHECKMICR_PayTo2Lines = 102
        CHECKMICR_PayTo4Lines = 103
        CHECKMICR_Memo = 104
        CHECKMICR_Date = 105
        CHECKMICR_Amount = 106
        CHECKMICR_CheckNumber = 107
        CHECKMICR_SignatureLine = 108
        CHECKMICR_Line_PayTo = 150
        CHECKMICR_Line_AmountNumber = 151
        CHECKMICR_Line_AmountScript = 152
        CHECKMICR_DollarSign = 153
        CHECKMICR_Line_Date = 154
        CHECKMICR_Line_Memo = 155
        STUB_CheckNumber = 200
        STUB_Payee = 201
        STUB_SSAN = 202
        STUB_EmNumber = 203
        STUB_Date = 204
        STUB_IncList = 205
        STUB_DedList = 206
        STUB_FedStatus = 207
        STUB_FedExemptions = 208
        STUB_StateStatus = 209
        STUB_StateExemptionsA = 210
        STUB_StateExemptionsB = 211
        STUB_Department = 212
        STUB_SSAN_LastFour = 213
        STUBMICR_CompanyName = 220
        STUBMICR_CompanyNameAndAddress = 221
        STUBMICR_CompanyFEIN = 222
        STUBMICR_Date = 250
        STUBMICR_To = 251
        STUBMICR_Amount = 252
        STUBMICR_Memo = 253
        ZFOLD_CompanyNameAndAddress = 300
        ZFOLD_PayeeNameAndAddress = 301
        MSG_StandardMessage = 400
        SETUP_Payee = 1000
        SETUP_PayeeNameAndAddress = 1001
        SETUP_EmNumber = 1002
        SETUP_SSAN = 1003
        SETUP_DateOfBirth = 1004
        SETUP_Sex = 1005
        SETUP_Race = 1006
        SETUP_HomePhone = 1010
        SETUP_SpouseName = 1011
        SETUP_EmergencyPhone = 1012
        SETUP_ContactName = 1013
        SETUP_MobilePhone = 1014
        SETUP_EMailAddress = 1015
        SETUP_Custom0 = 1020
        SETUP_Custom1 = 1021
        SETUP_Custom2 = 1022
        SETUP_Custom3 = 1023
        SETUP_Custom4 = 1024
        SETUP_Custom5 = 1025
        SETUP_Custom6 = 1026
        SETUP_Custom7 = 1027
        SETUP_Dp = 1030
        SETUP_J1 = 1031
        SETUP_J2 = 1032
        SETUP_J3 = 1033
        SETUP_JobTitle = 1040
        SETUP_Badge = 1041
        SETUP_DateHired = 1042
        SETUP_DateRehired = 1043
        SETUP_DateEval = 1044
        SETUP_DateRaise = 1045
        SETUP_Frequency = 1050
        SETUP_CkMemo = 1051
        SETUP_RetireAccount = 1060
        SETUP_RetireDateEligible = 1061
        SETUP_RetireDateEnrolled = 1062
        SETUP_FedStatus = 1070
        SETUP_FedExemptions = 1071
        SETUP_StateStatus = 1072
        SETUP_StateExemptionsA = 1073
        SETUP_StateExemptionsB = 1074
        ' Other names the check editor (005) and the style seeds (007) use for the members above.
        AmountAsWords = CHECK_AmountInWords
        AmountWithLeadingAsteriks = CHECK_AmountWithDollarSign_Leading
        AmountWithTrailingAsteriks = CHECK_AmountWithDollarSign_Trailing
        AmountWithoutSign = CHECK_AmountWithoutDollarSign
        CheckNo = CHECK_CheckNumber
        CheckNoWithLabel = CHECK_CheckNumberWithLabel
        CompanyAndAddress = CHECK_CompanyNameAndAddress
        [Date] = CHECK_DateOfCheck
        Memo = CHECK_Memo
        Payee = CHECK_Payee
        PayeeAndAddress = CHECK_PayeeNameAndAddress
        SignatureBlock = CHECK_SignatureBlock
        AmountAsWordsUpper = CHECK_AmountInWords_UpperCase
        DetailAmount = CHECKMICR_Amount
        DetailBankName = CHECKMICR_BankNameAndAddress
        DetailCheckNo = CHECKMICR_CheckNumber
        DetailDate = CHECKMICR_Date
        DetailDollars = CHECKMICR_Dollars
        DetailMemo = CHECKMICR_Memo
        DetailPayToTheOrderOf2Lines = CHECKMICR_PayTo2Lines
        DetailPayToTheOrderOf4Lines = CHECKMICR_PayTo4Lines
        DetailSignatureLine = CHECKMICR_SignatureLine
        DetailDateLine = CHECKMICR_Line_Date
        DetailPayToLine = CHECKMICR_Line_PayTo
        DetailAmountLine01 = CHECKMICR_Line_AmountNumber
        DetailAmountLine02 = CHECKMICR_Line_AmountScript
        DetailMemoLine = CHECKMICR_Line_Memo
        DetailDollarSign = CHECKMICR_DollarSign
        AppChkNo_CheckNo = STUB_CheckNumber
        AppChkNo_Date = STUB_Date
        AppChkNo_TaxDeductSummaryList = STUB_DedList
        AppChkNo_EmployeeNo = STUB_EmNumber
        AppChkNo_IncomeLeaveCompensationList = STUB_IncList
        AppChkNo_Payee = STUB_Payee
        AppChkNo_SSAN = STUB_SSAN
        AppChkNo_Fed_Status = STUB_FedStatus
        AppChkNo_Fed_Exemptions = STUB_FedExemptions
        AppChkNo_State_Status = STUB_StateStatus
        AppChkNo_State_Exemptions = STUB_StateExemptionsA
        AppChkNo_State_Allowances = STUB_StateExemptionsB
        AppChkNo_Department = STUB_Department
        AppChkNo_SSAN_LastFour = STUB_SSAN_LastFour
        CompanyName = STUBMICR_CompanyName
        CompanyNameAndAddress = STUBMICR_CompanyNameAndAddress
        CompanyFEIN = STUBMICR_CompanyFEIN
        AppxEnvChkNo_Date = STUBMICR_Date
        AppxEnvChkNo_To = STUBMICR_To
        AppxEnvChkNo_Amount = STUBMICR_Amount
        AppxEnvChkNo_Memo = STUBMICR_Memo
        AppxEnvChkStu_CompanyAndAddress = ZFOLD_CompanyNameAndAddress
        AppxEnvChkStu_PayeeAndAddress = ZFOLD_PayeeNameAndAddress
        MessageBox = MSG_StandardMessage
        EmployeeProfile_Payee = SETUP_Payee
        EmployeeProfile_PayeeAndAddress = SETUP_PayeeNameAndAddress
        EmployeeProfile_LabeledEmployeeNumber = SETUP_EmNumber
        EmployeeProfile_LabeledSocialSecurity = SETUP_SSAN
        EmployeeProfile_LabeledDateOfBirth = SETUP_DateOfBirth
        EmployeeProfile_LabeledSex = SETUP_Sex
        EmployeeProfile_LabeledRace = SETUP_Race
        EmployeeProfile_LabeledHomePhone = SETUP_HomePhone
        EmployeeProfile_LabeledSpouse = SETUP_SpouseName
        EmployeeProfile_LabeledEmergencyPhone = SETUP_EmergencyPhone
        EmployeeProfile_LabeledContactName = SETUP_ContactName
        EmployeeProfile_LabeledMobilePhone = SETUP_MobilePhone
        EmployeeProfile_LabeledEmailAddress = SETUP_EMailAddress
        EmployeeProfile_LabeledNr1 = SETUP_Custom0
        EmployeeProfile_LabeledNr2 = SETUP_Custom1
        EmployeeProfile_LabeledNr3 = SETUP_Custom2
        EmployeeProfile_LabeledNr4 = SETUP_Custom3
        EmployeeProfile_LabeledNr5 = SETUP_Custom4
        EmployeeProfile_LabeledNr6 = SETUP_Custom5
        EmployeeProfile_LabeledNr7 = SETUP_Custom6
        EmployeeProfile_LabeledNr8 = SETUP_Custom7
        EmployeeProfile_LabeledDepartment = SETUP_Dp
        EmployeeProfile_LabeledDefaultJobCode = SETUP_J1
        EmployeeProfile_LabeledDefaultJobClass = SETUP_J2
        EmployeeProfile_LabeledDefaultJobCategory = SETUP_J3
        EmployeeProfile_LabeledJobTitle = SETUP_JobTitle
        EmployeeProfile_LabeledBadgeNumber = SETUP_Badge
        EmployeeProfile_LabeledDateHired = SETUP_DateHired
        EmployeeProfile_LabeledDateRehired = SETUP_DateRehired
        EmployeeProfile_LabeledEvaluationDate = SETUP_DateEval
        EmployeeProfile_LabeledDateOfLastRaise = SETUP_DateRaise
        EmployeeProfile_LabeledFrequency = SETUP_Frequency
        EmployeeProfile_LabeledCheckMemo = SETUP_CkMemo
        EmployeeProfile_LabeledRetirementAccountNo = SETUP_RetireAccount
        EmployeeProfile_LabeledEligibilityDate = SETUP_RetireDateEligible
        EmployeeProfile_LabeledEnrollmentDate = SETUP_RetireDateEnrolled
        EmployeeProfile_LabeledFederalStatus = SETUP_FedStatus
        EmployeeProfile_LabeledFederalExemptions = SETUP_FedExemptions
        EmployeeProfile_LabeledStateStatus = SETUP_StateStatus
        EmployeeProfile_LabeledStateExemptions = SETUP_StateExemptionsA
        EmployeeProfile_LabeledStateAllowances = SETUP_StateExemptionsB
        ' Elements of the block editors (frmCkEdit_BlockEdit, frmCkSF_BlockEdit) and of the style
        ' seeds (cDbCommon) with no member above, from 2000.
        AcctNum = 2000
        AcctNumMICR = 2001
        AddEarrowLine = 2002
        AddEarrowText = 2003
        AddrLn = 2004
        AlignText = 2005
        Amount = 2006
        AmountBottom = 2007
        AmountBottomCaption = 2008
        AmountMICR = 2009
        AmtLine = 2010
        ArtAcctNumMICR = 2011
        ArtBnkNumMICR = 2012
        ArtBrnchAddrMICR = 2013
        ArtChkNumMICR = 2014
        AuthSigX = 2015
        Authorize = 2016
        AuthorizeLine = 2017
        BCTPClip = 2018
        BindBottom = 2019
        BindDraw = 2020
        BindLogo = 2021
        BindMrk = 2022
        BindOpNum = 2023
        BindText = 2024
        BindTop = 2025
        BnkAddr = 2026
        BnkName = 2027
        BnkNumMICR = 2028
        BrnchAddr = 2029
        BrnchAddrMICR = 2030
        CheckLine = 2031
        ChkAmt = 2032
        ChkAmtTic = 2033
        ChkNum = 2034
        ChkNumCheck = 2035
        ChkNumMICR = 2036
        CkNum = 2037
        ComName = 2038
        ComNameBottom = 2039
        ComNameBottomCaption = 2040
        ComNameBottomLine2 = 2041
        ComNameTop = 2042
        CstmrField = 2043
        Custom01 = 2044
        Custom01MICR = 2045
        Cutout = 2046
        DateBottom = 2047
        DateBox = 2048
        DateCheck = 2049
        DateLine = 2050
        DatePaid = 2051
        DatePaidRC = 2052
        DateText = 2053
        Digits = 2054
        DigitsRC = 2055
        DigitsX = 2056
        DollarsBox = 2057
        ELEC_JNL_Name = 2058
        Envlp = 2059
        FldBoxBotMICR = 2060
        FldBoxCstmrField = 2061
        FldBoxLeft = 2062
        FldBoxLeftMICR = 2063
        FldBoxMICR = 2064
        FldBoxRight = 2065
        FldBoxRightMICR = 2066
        FldBoxTic = 2067
        FldBoxTopMICR = 2068
        ForEmployerOnlyLine = 2069
        FromLine = 2070
        GLCodeCheck = 2071
        Img = 2072
        Left = 2073
        LeftDash = 2074
        LeftTitle = 2075
        LegalCopy = 2076
        Logo = 2077
        MFGLogo = 2078
        MICR = 2079
        MICRLine = 2080
        MICRTopLeft = 2081
        Memo1Check = 2082
        Memo2Check = 2083
        Memo3Check = 2084
        MemoLine = 2085
        MemoX = 2086
        Message = 2087
        MessageLine = 2088
        MsgLine = 2089
        NumberLine = 2090
        ObjectOf = 2091
        ObjectOfLine = 2092
        OrdAuth = 2093
        PayTo = 2094
        PayToBottom = 2095
        PerfHorizMICR = 2096
        PerfThruMICR = 2097
        PerfVertMICR = 2098
        Pointer = 2099
        Right = 2100
        RightDash = 2101
        RightTitle = 2102
        STTicSymb = 2103
        SecDocHeader = 2104
        SecDocIcon = 2105
        SecDocName = 2106
        SecDocOPNum = 2107
        SecFeat = 2108
        SecLine = 2109
        SecondCopyLine = 2110
        SeqNum = 2111
        SerialMICR = 2112
        ShipAddr = 2113
        SignLine = 2114
        SpecHdlg = 2115
        StubAdData1 = 2116
        StubAdData2 = 2117
        StubAdData3 = 2118
        StubAdData4 = 2119
        StubAmt = 2120
        StubCheckAmt = 2121
        StubData01 = 2122
        StubData02 = 2123
        StubData03 = 2124
        StubData04 = 2125
        StubData05 = 2126
        StubData06 = 2127
        StubDataHeader = 2128
        StubDataSubtotal = 2129
        StubDate = 2130
        StubDesc = 2131
        StubElecJnl01 = 2132
        StubElecJnl02 = 2133
        StubElecJnl03 = 2134
        StubElecJnl04 = 2135
        StubElecJnl05 = 2136
        StubElecJnl06 = 2137
        StubElecJnl07 = 2138
        StubElecJnl08 = 2139
        StubElectronicCheckNumber = 2140
        StubFoldMrk = 2141
        StubFoldText = 2142
        StubInv = 2143
        StubManual01 = 2144
        StubManual02 = 2145
        StubManual03 = 2146
        StubManual04 = 2147
        StubName = 2148
        StubPayNum = 2149
        StubSubtotal01 = 2150
        StubSubtotal02 = 2151
        StubSubtotal03 = 2152
        StubTax = 2153
        StubTotal01 = 2154
        StubTotal02 = 2155
        StubTotal03 = 2156
        StubTotal04 = 2157
        StubTotal05 = 2158
        StubUnitPrice = 2159
        TCBPClip = 2160
        [To] = 2161
        ToLine = 2162
        TopRight = 2163
        TransitRouting = 2164
        VNSB = 2165
        VendAddrCheck = 2166
        VendNameCheck = 2167
        VendNumCheck = 2168
        VoidAfterLine = 2169
        VoidCheckNum = 2170
        VoidDate = 2171
        VoidDayPay = 2172
        VoidText = 2173
        WinExtraLine = 2174
        WinGroupLine = 2175
        WinWarrantyLine = 2176
        Words1 = 2177
        Words1RC = 2178
        Words2 = 2179
        Words3RC = 2180
        ' Names the check XML builders (014 CheckXmlBuilder.3/.5/.7, Default.CheckElement) use; each
        ' stands at the place of the same element in CheckXmlBuilder.8's list of cases.
        CheckVoid = CHECK_CheckNumber
        Amount_wDollar = CHECK_AmountInWords
        AmountText = CHECK_AmountWithDollarSign_Leading
        AmountLeadingDollar = CHECK_AmountWithDollarSign_Trailing
        AmountNumbers = CHECK_AmountWithoutDollarSign
        PayDate = CHECK_DateOfCheck
        PayeeFormatted = CHECK_Payee
        PayeeFormattedAddress = CHECK_PayeeNameAndAddress
        Intransferable = CHECK_CompanyNameAndAddress
        CkMemo = CHECK_Memo
        NonNegotiable = CHECK_SignatureBlock
        PrintAmountAsVoid = CHECK_CheckNumberWithLabel
        TextAsVoid = CHECK_AmountInWords_UpperCase
        DoubleOriginator = CHECKMICR_BankNameAndAddress
        CheckDocument = CHECKMICR_Dollars
        NoMICR = CHECKMICR_PayTo2Lines
        Positive_Pay = CHECKMICR_PayTo4Lines
        RemitDateOfCheck = CHECKMICR_Memo
        RemitRecord = CHECKMICR_Date
        AllReferences = CHECKMICR_Amount
        RemitAmount = CHECKMICR_CheckNumber
        SignatureLine = CHECKMICR_SignatureLine
        VoucherVoidCheck = CHECKMICR_Line_PayTo
        VoucherCompanyName = CHECKMICR_Line_AmountNumber
        VoucherCompanyAddress = CHECKMICR_Line_AmountScript
        VoucherCheckNumber = CHECKMICR_DollarSign
        VoucherCheckAmount = CHECKMICR_Line_Date
        VoucherTotals = CHECKMICR_Line_Memo
        VoucherPrintAmountAsVoid = STUB_CheckNumber
        VoucherMemo = STUB_Payee
        VoucherSSN = STUB_SSAN
        VoucherEmployeeNumber = STUB_EmNumber
        VoucherPayDate = STUB_Date
        VoucherDeductions = STUB_IncList
        VoucherPay = STUB_DedList
        VoucherMarital = STUB_FedStatus
        VoucherNumberExemptions = STUB_FedExemptions
        VoucherStateMarital = STUB_StateStatus
        VoucherNumberExemptionsA = STUB_StateExemptionsA
        VoucherNumberExemptionsB = STUB_StateExemptionsB
        VoucherJobNumber = STUB_Department
        VoucherSSNLast4 = STUB_SSAN_LastFour
        VoucherShowPhone = STUBMICR_CompanyName
        VoucherShowStub = STUBMICR_CompanyNameAndAddress
        ListOfDepts = STUBMICR_CompanyFEIN
        L_DedHealth = STUBMICR_Date
        L_DedLife = STUBMICR_To
        L_DedDental = STUBMICR_Amount
        L_DedOther = STUBMICR_Memo
        L_Print = ZFOLD_CompanyNameAndAddress
        L_Address = ZFOLD_PayeeNameAndAddress
        L_Memo = MSG_StandardMessage
        C_PayeeFormatted = SETUP_Payee
        C_AddressBlock = SETUP_PayeeNameAndAddress
        C_EmployeeNumber = SETUP_EmNumber
        C_SSAN = SETUP_SSAN
        C_DOB = SETUP_DateOfBirth
        C_Gender = SETUP_Sex
        C_Race = SETUP_Race
        C_HomePhone = SETUP_HomePhone
        C_SpouseName = SETUP_SpouseName
        C_EmergencyPhone = SETUP_EmergencyPhone
        C_EmergencyContact = SETUP_ContactName
        C_MobilePhone = SETUP_MobilePhone
        C_EMail = SETUP_EMailAddress
        C_CustomEmployee0 = SETUP_Custom0
        C_CustomEmployee1 = SETUP_Custom1
        C_CustomEmployee2 = SETUP_Custom2
        C_CustomEmployee3 = SETUP_Custom3
        C_CustomEmployee4 = SETUP_Custom4
        C_CustomEmployee5 = SETUP_Custom5
        C_CustomEmployee6 = SETUP_Custom6
        C_CustomEmployee7 = SETUP_Custom7
        C_JobNumber = SETUP_Dp
        C_JobNumber1 = SETUP_J1
        C_JobNumber2 = SETUP_J2
        C_JobNumber3 = SETUP_J3
        C_EmployeeTitle = SETUP_JobTitle
        C_EmployeeBadge = SETUP_Badge
        C_EmployeeDateHired = SETUP_DateHired
        C_EmployeeDateRehired = SETUP_DateRehired
        C_EmployeeDateEvaluation = SETUP_DateEval
        C_EmployeeDateRaise = SETUP_DateRaise
        C_PayrollFrequency = SETUP_Frequency
        C_Memo = SETUP_CkMemo
        C_RetirementAccount = SETUP_RetireAccount
        C_RetirementDateEligibility = SETUP_RetireDateEligible
        C_RetirementDateEnrollment = SETUP_RetireDateEnrolled
        C_FederalMarital = SETUP_FedStatus
        C_FederalExemptions = SETUP_FedExemptions
        C_StateMarital = SETUP_StateStatus
        C_StateExemptionsA = SETUP_StateExemptionsA
        C_StateExemptionsB = SETUP_StateExemptionsB
        _xa_OrientationLandscape = CHECK_CheckNumber
        _xa_Amount = CHECK_AmountInWords
        _xl_Amount = CHECK_AmountWithDollarSign_Leading
        _xl_AmountWords = CHECK_AmountWithDollarSign_Trailing
        _xl_AmountCents = CHECK_AmountWithoutDollarSign
        _xl_Date = CHECK_DateOfCheck
        _xc_Payee = CHECK_Payee
        _xd_Payee = CHECK_PayeeNameAndAddress
        _xa_OrientationPortrait = CHECK_CompanyNameAndAddress
        _xl_Memo = CHECK_Memo
        _xa_EnableDD = CHECK_SignatureBlock
        _xa_EnablePrint = CHECK_CheckNumberWithLabel
        _xp_Amount1 = CHECK_AmountInWords_UpperCase
        _xch_EnableScrollAmount = CHECKMICR_BankNameAndAddress
        _xch_EnableScrollMemo = CHECKMICR_Dollars
        _xch_EnableScrollDate = CHECKMICR_PayTo2Lines
        _xch_EnableScrollPayee = CHECKMICR_PayTo4Lines
        _xch_EnablePrintMemo = CHECKMICR_Memo
        _xch_EnablePrintDate = CHECKMICR_Date
        _xch_EnablePrintPayee = CHECKMICR_Amount
        _xch_EnablePrintAmount1 = CHECKMICR_CheckNumber
        _xa_SignatureLineQty = CHECKMICR_SignatureLine
        _xM_IncludePreAuth = CHECKMICR_Line_PayTo
        _xM_IncludeEft = CHECKMICR_Line_AmountNumber
        _xM_IncludeHold = CHECKMICR_Line_AmountScript
        _xM_IncludeKeep = CHECKMICR_DollarSign
        _xM_IncludeOrder = CHECKMICR_Line_Date
        _xM_IncludeItem = CHECKMICR_Line_Memo
        _xa_OrientationLandscape1099 = STUB_CheckNumber
        _xl_RcPayee = STUB_Payee
        _xl_RcSsan = STUB_SSAN
        _xl_RcFein = STUB_EmNumber
        _xl_PayDate = STUB_Date
        _xa_CkBl_Addr = STUB_IncList
        _xa_CkBl_Atr = STUB_DedList
        _xl_TaxStatus = STUB_FedStatus
        _xl_TaxAllow = STUB_FedExemptions
        _xl_TaxMarital = STUB_StateStatus
        _xl_TaxAllowA = STUB_StateExemptionsA
        _xl_TaxAllowC = STUB_StateExemptionsB
        _xl_RcJob1 = STUB_Department
        _xl_RcSsan_Last4 = STUB_SSAN_LastFour
        _xch_CkBlock_PrintTaxInfo = STUBMICR_CompanyName
        _xch_CkBlock_PrintFedExempt = STUBMICR_CompanyNameAndAddress
        _xch_CkBlock_PrintStateExempt = STUBMICR_CompanyFEIN
        _xch_EnablePrintCompanyName = STUBMICR_Date
        _xch_EnablePrintStateTaxOnCheck = STUBMICR_To
        _xch_EnablePrintFedTaxOnCheck = STUBMICR_Amount
        _xch_EnablePrintAddressOnCkstub = STUBMICR_Memo
        _xch_EnablePrintJobCodeOnCkStub = ZFOLD_CompanyNameAndAddress
        _xd_RcPayee = ZFOLD_PayeeNameAndAddress
        _xl_Message = MSG_StandardMessage
        _xc_Name = SETUP_Payee
        _xc_Address = SETUP_PayeeNameAndAddress
        _xc_Fein = SETUP_EmNumber
        _xc_Ssan = SETUP_SSAN
        _xc_DateOfBirth = SETUP_DateOfBirth
        _xc_Sex = SETUP_Sex
        _xc_Race = SETUP_Race
        _xc_HomePhone = SETUP_HomePhone
        _xc_SpouseName = SETUP_SpouseName
        _xc_EmergencyPhone = SETUP_EmergencyPhone
        _xc_ContactName = SETUP_ContactName
        _xc_MobilePhone = SETUP_MobilePhone
        _xc_EMailAddress = SETUP_EMailAddress
        _xc_RcUsr_1 = SETUP_Custom0
        _xc_RcUsr_2 = SETUP_Custom1
        _xc_RcUsr_3 = SETUP_Custom2
        _xc_RcUsr_4 = SETUP_Custom3
        _xc_RcUsr_5 = SETUP_Custom4
        _xc_RcUsr_6 = SETUP_Custom5
        _xc_RcUsr_7 = SETUP_Custom6
        _xc_RcUsr_8 = SETUP_Custom7
        _xc_DpJobCode = SETUP_Dp
        _xc_RcJobAC = SETUP_J1
        _xc_RcJobVN = SETUP_J2
        _xc_RcJobUW = SETUP_J3
        _xc_DpHourToDate = SETUP_JobTitle
        _xc_DpGrossToDate = SETUP_Badge
        _xc_DpNetToDate = SETUP_DateHired
        _xc_HourToDate = SETUP_DateRehired
        _xc_GrossToDate = SETUP_DateEval
        _xc_DeductionToDate = SETUP_DateRaise
        _xl_Frequency = SETUP_Frequency
        _xl_NoteUnit = SETUP_CkMemo
        _xl_VoidUnit = SETUP_RetireAccount
        _xl_AdjustedFlag = SETUP_RetireDateEligible
        _xl_Ctrl = SETUP_RetireDateEnrolled
        _xl_MaritalStatus = SETUP_FedStatus
        _xl_Allow = SETUP_FedExemptions
        _xl_State = SETUP_StateStatus
        _xl_StateAllow = SETUP_StateExemptionsA
        _xl_StateAllow2 = SETUP_StateExemptionsB
        Checks_BoolAlsoUseGlobalSettings = CHECK_CheckNumber
        Checks_CurNetAmount = CHECK_AmountInWords
        Checks_CurGrossAmount = CHECK_AmountWithDollarSign_Leading
        Checks_CurGrossAmount_NoCents = CHECK_AmountWithDollarSign_Trailing
        Checks_StrAmountSpelledOut = CHECK_AmountWithoutDollarSign
        Checks_DtDate = CHECK_DateOfCheck
        Checks_StrPayToTheOrderOf = CHECK_Payee
        Checks_RtfPayeeAddress = CHECK_PayeeNameAndAddress
        Checks_BoolPrintVoid = CHECK_CompanyNameAndAddress
        Checks_StrCheckMemo = CHECK_Memo
        Checks_BoolLtrHead = CHECK_SignatureBlock
        Checks_BoolBorder = CHECK_CheckNumberWithLabel
        Checks_CurNetAmount_Upper = CHECK_AmountInWords_UpperCase
        Checks_BoolPrint1099SAmt_Federal_7RCTotal_01_NEC = CHECKMICR_BankNameAndAddress
        Checks_BoolPrint1099SAmt_Federal_0009_00500502_02_INT_OID_DIV_MO = CHECKMICR_Dollars
        Checks_BoolPrint1099SAmt_Federal_0015_00701202_03_MISC_REP = CHECKMICR_PayTo2Lines
        Checks_BoolPrint1099SAmt_Federal_0001_01601402_the_Remaining_MISC_Types = CHECKMICR_PayTo4Lines
        Checks_StrMemoForPrint1099SAmt_Fed_SameAsEMC = CHECKMICR_Memo
        Checks_BoolPrint1099SAmt_UI_SUTAWGenericWA_SUTAWGenericWA = CHECKMICR_Date
        Checks_BoolPrint1099SAmt_UI_SUTAWGenericWA_Older_Ragged_Right = CHECKMICR_Amount
        Checks_BoolPrint1099SAmt_UI_SUTAWOpenFormWA = CHECKMICR_CheckNumber
        Checks_NumPrintFirstNSignatureLinesPopup = CHECKMICR_SignatureLine
        CheckNumber = CHECK_AmountWithDollarSign_Leading
        Custom = CHECK_AmountWithDollarSign_Trailing
        MemoNormal = CHECK_AmountWithoutDollarSign
        MemoCheckName = CHECK_DateOfCheck
        MemoDdbNumber = CHECK_Payee
        Address = CHECK_PayeeNameAndAddress
        AmountInWords = CHECK_CompanyNameAndAddress
        AmountInWordsNumeric = CHECK_Memo
        FedTIN = CHECK_CheckNumberWithLabel
        MemoDdbLine = CHECK_AmountInWords_UpperCase
        Bar_Amount = CHECKMICR_BankNameAndAddress
        Bar_Date = CHECKMICR_Dollars
        Bar_CheckNumber = CHECKMICR_PayTo2Lines
        Bar_Custom = CHECKMICR_PayTo4Lines
        Bar_Address = CHECKMICR_Memo
        Bar_AmountInWords = CHECKMICR_Date
        Bar_FedTIN = CHECKMICR_Amount
        Bar_Memo = CHECKMICR_CheckNumber
        Bar_SignatureLine = CHECKMICR_SignatureLine
        Bar_PayPeriod = CHECKMICR_Line_PayTo
        Bar_BeginPeriod = CHECKMICR_Line_AmountNumber
        Bar_EndPeriod = CHECKMICR_Line_AmountScript
        Bar_PayDate = CHECKMICR_DollarSign
        Bar_PayFrequency = CHECKMICR_Line_Date
        Bar_PayrollDescription = CHECKMICR_Line_Memo
        Form_LaserOrInk = STUB_CheckNumber
        Form_CheckNumber = STUB_Payee
        Form_Amount = STUB_SSAN
        Form_Date = STUB_EmNumber
        Form_Payee = STUB_Date
        Blank_LineTop = STUB_IncList
        Blank_LineBottom = STUB_DedList
        StubVerticalPositionAdjust = STUB_FedStatus
        StubFont = STUB_FedExemptions
        StubHorizontalScaling = STUB_StateStatus
        StubVerticalScaling = STUB_StateExemptionsA
        StubVerticalCompression = STUB_StateExemptionsB
        StubBottomMargin = STUB_Department
        StubLineHeight = STUB_SSAN_LastFour
        ShowVoucherDetail = STUBMICR_CompanyName
        ShowVoucherStubDetail = STUBMICR_CompanyNameAndAddress
        StubAddHeight = STUBMICR_CompanyFEIN
        Voucher_IncludeDate = STUBMICR_Date
        Voucher_IncludeAmount = STUBMICR_To
        Voucher_SupportAddress = STUBMICR_Amount
        Voucher_IncludeNotation = STUBMICR_Memo
        CheckPrintedOnStub = ZFOLD_CompanyNameAndAddress
        AddressOnStub = ZFOLD_PayeeNameAndAddress
        LogoCheck = MSG_StandardMessage
        CompanyAddress = SETUP_PayeeNameAndAddress
        CompanyFedTIN = SETUP_EmNumber
        CompanyStateTIN = SETUP_SSAN
        CompanySUTA = SETUP_DateOfBirth
        CompanySUID = SETUP_Sex
        CompanyPhone = SETUP_Race
        PayPeriod = SETUP_HomePhone
        BeginPeriod = SETUP_SpouseName
        EndPeriod = SETUP_EmergencyPhone
        PayFrequency = SETUP_MobilePhone
        PayrollDescription = SETUP_EMailAddress
        UserField1 = SETUP_Custom0
        UserField2 = SETUP_Custom1
        UserField3 = SETUP_Custom2
        UserField4 = SETUP_Custom3
        UserField1b = SETUP_Custom4
        UserField2b = SETUP_Custom5
        UserField3b = SETUP_Custom6
        UserField4b = SETUP_Custom7
        PeopleCodes = SETUP_Dp
        PC_Code = SETUP_J1
        PC_Description = SETUP_J2
        PC_Amount = SETUP_J3
        BankEFTNumber = SETUP_JobTitle
        BankABANumber = SETUP_Badge
        BankAccountNumber = SETUP_DateHired
        BankName = SETUP_DateRehired
        BankAddress = SETUP_DateEval
        BankFractional = SETUP_DateRaise
        EmployeeEFTNumber = SETUP_Frequency
        EmployeeABANumber = SETUP_CkMemo
        EmployeeAccountNumber = SETUP_RetireAccount
        EmployeeAccountType = SETUP_RetireDateEligible
        EmployeeAccountAmount = SETUP_RetireDateEnrolled
        EmployeeAccount2Number = SETUP_FedStatus
        EmployeeAccount2Type = SETUP_FedExemptions
        EmployeeStatus_Blank = SETUP_StateStatus
        StateCodeExempt_Blank = SETUP_StateExemptionsA
        StateCodeDependents_Blank = SETUP_StateExemptionsB
    End Enum

    Public Enum CkFamily
        Payroll = 1
        Form1099 = 2
        Deposit = 3
        Payment = 4
        MICRAlignment = 5
        Test = 6
        Blank = 7
    End Enum

    Public Enum CkStyleAnchor
        ''' <summary>
        ''' Custom is 0, so a style left unset reads as Custom.
        ''' </summary>
        Custom = 0
        No876 = 1
        No876_1Stub = 2
        No877 = 3
        No877_1Stub = 4
        No878_MICR = 5
        No879_MICR = 6
        No880_ZFold = 7
        PDS_MICR = 8
        PDS_Standard = 9
        StubOnly = 10
        ' Names the database part (007) uses; new ones numbered after the members above.
        Fold31StubMICR = No880_ZFold
        MICR3rdStubOnly = No879_MICR
        One3rdStubMICR = No878_MICR
        OneThreeStub = No876
        PDS = PDS_Standard
        PDSMICR = PDS_MICR
        Stub = StubOnly
        ThreeOneStub = No877
        ThreeStubOnly = No877_1Stub
    End Enum

    Public Enum CmpAnchor
        ''' <summary>
        ''' Numbers here do not line up with Form1099Box (Rent is 5, MISC_Rents is 1), so map
        ''' between them by name.
        ''' </summary>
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
        ' Names the database part (007) uses; new ones numbered after the members above.
        Address = 1001
        BinderDist = 1002
        CROP = 1003
        CashLiq = 1004
        City = 1005
        DOUBLE_TIME_CMP = 1006
        Dist = 1007
        FISH = 1008
        FirstName = 1009
        IN_LIEU_INT = 1010
        Interest = 1011
        L28Rate = 1012
        NONE_CMP = 1013
        Name = 1014
        NoncashLiq = 1015
        OTHER_INCOME = OtherIncome
        OVERTIME_CMP = 1016
        OrdinaryDiv = 1017
        PAT_DOUBLE_TIME = 1018
        PAT_HOURLY_SAL = 1019
        PAT_NONEMPLOYEE_COMP = 1020
        PAT_OTHER_INCOME = 1021
        PAT_OVERTIME = 1022
        PAT_PAY_WH = 1023
        PAT_PIECE_WORK = 1024
        PAT_RENT = 1025
        PAT_ROYALTY = 1026
        PAT_TAX = 1027
        PIECE_WORK = PieceWork
        REGULAR_CMP = 1028
        U1202 = 1029
        U1250 = 1030
        US_Bond_Int = 1031
    End Enum

    Public Enum CmpCalculation
        Hourly = 1
        Piece = 2
        Variable = 3
        Fixed = 4
        PercentOfSales = 5
        Amount_Hours = Hourly
        Pieces = Piece
        SalesOnly = PercentOfSales
        ' Names the database part (007) uses; new ones numbered after the members above.
        Actual = 6
        ENTERED_AMOUNT = 7
        PATTERN = 8
        TIMESRATE = 9
    End Enum

    Public Enum CoOpt
        ''' <summary>
        ''' Message formats take 1 to 5, and the level and invoice-number choices sit apart at 100
        ''' to 102.
        ''' </summary>
        Msg = 1
        MsgDate = 2
        MsgNum = 3
        MsgNumDate = 4
        NumDate = 5
        UseGlobal = 100
        UseCompany = 101
        NoInvNum = 102
    End Enum

    Public Enum CoType
        Regular = 0
        Agricultural = 1
        Household = 2
        Annual = 3
    End Enum

    Public Enum DDCalculation
        Amount = 0
        Percent = 1
        ' Names the setup program (015) uses.
        CheckAmount = Amount
    End Enum

    Public Enum DDCoOption
        One = 1
        Many = 2
    End Enum

    Public Enum DDCompanyIdOption As Byte
        EIN = 1
        DUNS = 2
        Assigned = 3
    End Enum

    Public Enum DDDiscretionaryField As Byte
        Intercept = 1
        ExtendedName = 2
    End Enum

    Public Enum DDEntryClassType
        PPD = 1
        CCD = 2
        ' Names the setup program (015) uses.
        Normal = PPD
    End Enum

    Public Enum DDFileBalanceOption As Byte
        Balanced = 1
        CompanyZero = 2
        OmitCompany = 3
    End Enum

    Public Enum DDOriginatorOption As Byte
        ACH = 1
        FEIN_LeftSpace = 2
        FEIN_Right1 = 3
        FEIN_RightSpace = 4
        FEIN_Right9 = 5
        FEIN_Right2 = 6
    End Enum

    Public Enum DDTransactionCode
        ''' <summary>
        ''' These numbers are the NACHA transaction codes written into ACH entry detail records, so
        ''' they follow that standard, not the numbering of the other enums. Each prenote code is
        ''' its live code plus one (22 to 23, 27 to 28). Deposits (credits) end in 2 and payments
        ''' (debits) end in 7.
        ''' </summary>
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
        ' The default of a new checking account (005 cCkAct).
        PPD = CheckingDeposit
        ' Names the database part (007) uses; new ones numbered after the members above.
        Disabled = 54
        FederalTaxPayment = 55
        ' Names the setup program (015) uses.
        CheckingDepositWithNoPrenote = CheckingDeposit
    End Enum

    Public Enum DataSource
        Unknown = 0
        Shiva = 1
        Nemesis = 2
    End Enum

    Public Enum DebitOrCredit
        Neither = 0
        Credit = 1
        Debit = 2
        Both = 3
    End Enum

    Public Enum DedAnchor
        ''' <summary>
        ''' Built-in anchors stay below UserDefined at 1000, and the state anchors sit in blocks of
        ''' ten per state. The lines are not in numeric order (WY_ESF at 580 comes after the 590s),
        ''' so choose a new value from the numbers, not from its position.
        ''' </summary>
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
        NY_SDI_F = 443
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
        Plan401A = 900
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
        ' Names the database part (007) uses; new ones numbered after the members above.
        AK1 = 1001
        AL1 = 1002
        AMisc1 = 1003
        Adds = 1004
        AdvTips = 1005
        AdvWages = 1006
        BonusUicME = 1007
        CafePlan = 1008
        CafePlanAlt = 1009
        ConstructionFund = 1010
        Contributed = 1011
        DC1 = 1012
        DED401a = 1013
        DED401k_C = 1014
        DED401k_E = 1015
        DED403b = 1016
        DED457b = 1017
        DEDSarsep_C = 1018
        DEDSarsep_E = 1019
        DEDSimple401k_C = 1020
        DEDSimple401k_E = 1021
        DEDSimple_C = 1022
        DEDSimple_E = 1023
        Description = 1024
        DisabilityEE = 1025
        DisabilityER = 1026
        EICDul = 1027
        EICMar = 1028
        EICSng = 1029
        ERAD = 1030
        ErUicsMandatory = 1031
        ErUicsOptional = 1032
        ErUnemployment = 1033
        ErUnemploymentR = 1034
        FLUTax = 1035
        FPSAllianzVZP = 1036
        FPSAllianzVZPSluz = 1037
        FPSAllianzVZPVetek = 1038
        FPSICZU = 1039
        FPSICZUVS = 1040
        FPSOZavod = 1041
        FPSOpavia = 1042
        FPSPMB = 1043
        FPSPMB_UP = 1044
        FPSPredDuchod = 1045
        FPSVPS = 1046
        FSA_DepCare = 1047
        GA1 = 1048
        HSA_Cpy = 1049
        HSA_Emp = 1050
        HTDF = 1051
        HealthCare = 1052
        IA1 = 1053
        IA2 = 1054
        ID1 = 1055
        ID2 = 1056
        IdCdlHire = 1057
        IdCdlRehire = 1058
        Invested = 1059
        Invoicee = 1060
        MELifeNetOfAdmin = 1061
        MSTermLife = 1062
        MT1 = 1063
        MdIncome = 1064
        Misc = 1065
        NE1 = 1066
        NH1 = 1067
        NJ1 = 1068
        NJ2 = 1069
        NJ3 = 1070
        NJ4 = 1071
        NJ5 = 1072
        NJ6 = 1073
        NJ7 = 1074
        NJ8 = 1075
        NM1 = 1076
        NV1 = 1077
        NY1 = 1078
        NY2 = 1079
        NY3 = 1080
        NY4 = 1081
        NY6 = 1082
        NY7 = 1083
        NY8 = 1084
        NbrAction = 1085
        NetCSP = 1086
        NumDef = 1087
        OR1 = 1088
        OR2 = 1089
        OR3 = 1090
        OR4 = 1091
        OR5 = 1092
        OR_KICKER = 1093
        OSSCSSZKontrola = 1094
        OSSCSSZPojistne = 1095
        OSSCSSZPreplatek = 1096
        OSSCSSZRuzne = 1097
        OSSKraj = 1098
        OSSMPSV = 1099
        OSSObec = 1100
        OSSUradPrace = 1101
        OnCallState = 1102
        P2Axa = 1103
        P2Generali = 1104
        P2Kooperativa = 1105
        PA1 = 1106
        POST_TAX = 1107
        PR1 = 1108
        PR2 = 1109
        PR3 = 1110
        PollutionRemovalTax = 1111
        PreTax = 1112
        PreTaxFederalIncomeTax = 1113
        PreTaxStateIncomeTax = 1114
        PriceNot = 1115
        RI1 = 1116
        RI3 = 1117
        Reference = 1118
        SC1 = 1119
        SD1 = 1120
        SUTA = 1121
        SUTARA = 1122
        Simple401kCo = 1123
        Simple401kEmpl = 1124
        SimpleCoIra = 1125
        SimpleEmplIra = 1126
        StateAddTax = 1127
        TDI = 1128
        TN1 = 1129
        TX1 = 1130
        TX2 = 1131
        TaxFICA_C = 1132
        TaxFICA_E = 1133
        TaxFUTA = 1134
        TaxFed = 1135
        TaxFedAdd = 1136
        TaxFedFix = 1137
        TaxMed_C = 1138
        TaxMed_E = 1139
        TxInc = 1140
        TxIncAdd = 1141
        TxIncFix = 1142
        Ui = 1143
        Value = 1144
        WA1 = 1145
        WA2 = 1146
        WA4 = 1147
        WY1 = 1148
        WorkersComp = 1149
        WvUnemploymentComp = 1150
        WyWorkersCompensation = 1151
        ZPBrigg = 1152
        ZPCKP = 1153
        ZPCPZP = 1154
        ZPCesko = 1155
        ZPMetalB = 1156
        ZPOZP = 1157
        ZPRBP = 1158
        ZPVOZP = 1159
        ZPVOZPS = 1160
        ZPVZP = 1161
        ZPVerejna = 1162
        cDedAnchor_Ak_250 = 1163
        cDedAnchor_Al_100 = 1164
        cDedAnchor_Az_240 = 1165
        cDedAnchor_Ca_550 = 1166
        cDedAnchor_Ca_570 = 1167
        cDedAnchor_Dc_400 = 1168
        cDedAnchor_Ga_500 = 1169
        cDedAnchor_Hi_510 = 1170
        cDedAnchor_Hi_511 = 1171
        cDedAnchor_Hi_512 = 1172
        cDedAnchor_Ia_540 = 1173
        cDedAnchor_Ia_541 = 1174
        cDedAnchor_Id_530 = 1175
        cDedAnchor_Id_531 = 1176
        cDedAnchor_In_550 = 1177
        cDedAnchor_Ma_590 = 1178
        cDedAnchor_Ma_591 = 1179
        cDedAnchor_Me_610 = 1180
        cDedAnchor_Mn_630 = 1181
        cDedAnchor_Mo_640 = 1182
        cDedAnchor_Ms_650 = 1183
        cDedAnchor_Mt_660 = 1184
        cDedAnchor_Ne_690 = 1185
        cDedAnchor_Nh_710 = 1186
        cDedAnchor_Nj_720 = 1187
        cDedAnchor_Nj_721 = 1188
        cDedAnchor_Nj_722 = 1189
        cDedAnchor_Nj_723 = 1190
        cDedAnchor_Nj_724 = 1191
        cDedAnchor_Nj_725 = 1192
        cDedAnchor_Nj_726 = 1193
        cDedAnchor_Nj_727 = 1194
        cDedAnchor_Nm_760 = 1195
        cDedAnchor_Nv_700 = 1196
        cDedAnchor_Ny_790 = 1197
        cDedAnchor_Ny_791 = 1198
        cDedAnchor_Ny_792 = 1199
        cDedAnchor_Ny_793 = 1200
        cDedAnchor_Ny_800 = 1201
        cDedAnchor_Ny_810 = 1202
        cDedAnchor_Ny_811 = 1203
        cDedAnchor_Or_510 = 1204
        cDedAnchor_Or_511 = 1205
        cDedAnchor_Or_512 = 1206
        cDedAnchor_Or_513 = 1207
        cDedAnchor_Or_520 = 1208
        cDedAnchor_Or_525 = 1209
        cDedAnchor_Pa_550 = 1210
        cDedAnchor_Pr_650 = 1211
        cDedAnchor_Pr_651 = 1212
        cDedAnchor_Pr_652 = 1213
        cDedAnchor_Ri_700 = 1214
        cDedAnchor_Ri_701 = 1215
        cDedAnchor_Sc_930 = 1216
        cDedAnchor_Sd_940 = 1217
        cDedAnchor_Tn_950 = 1218
        cDedAnchor_Tx_970 = 1219
        cDedAnchor_Tx_971 = 1220
        cDedAnchor_Wa_1010 = 1221
        cDedAnchor_Wa_1011 = 1222
        cDedAnchor_Wa_1012 = 1223
        cDedAnchor_Wy_1050 = 1224
        ' Names the setup program (015) uses; the federal ones are the anchors whose
        ' rates clsConUpdate sets (supplemental 25%, social security, Medicare, FUTA). The state and
        ' InAb (Colombian works) names match no deduction the database seeds.
        FUIFed = Fed
        MediFed = FICA_C
        SocFed = FICA_E
        WCompFed = Medicare_C
        MediOnly = FUTA
        EIC = EIC_Single
        AL_Med = 2001
        AL_Hosp = 2002
        AR_MedHosp = 2003
        AR_Multi = 2004
        AR_Multi2 = 2005
        AZ_Fam = 2006
        AZ_Crime = 2007
        CA_OESC = 2008
        CA_Voluntary = 2009
        DE_Admin = 2010
        DE_Technology = 2011
        ME_Intergovernmental = 2012
        ME_Surcharge = 2013
        Multi_Tax_State = 2014
        MD_Supplemental = 2015
        WV_PEIA = 2016
        Special1 = 2017
        MO_Surcharge = 2018
        NorthDakota = 2019
        Alaska_TVEP = 2020
        Montana_State = 2021
        Montana_Local = 2022
        Montana_Empl_Plan = 2023
        NE_Fund = 2024
        ID_UI = 2025
        ID_Det = 2026
        IA_Rep = 2027
        IA_Re = 2028
        KY_Maintenance = 2029
        ME_Health = 2030
        ME_Employment = 2031
        MN_Special = 2032
        MS_Maint = 2033
        MO_Admin = 2034
        MT_Special = 2035
        NV_Special = 2036
        NH_Admin = 2037
        NJ_Health_Fund = 2038
        NJ_EdSupp = 2039
        NJ_SerSupp = 2040
        NJ_Health = 2041
        NJ_Sup_Emp_Bene = 2042
        NJ_Class_Support = 2043
        NJ_Workforce = 2044
        NJ_Oth_Comp = 2045
        NM_Special_Admin = 2046
        NY_Admin = 2047
        NY_State_Dis = 2048
        NY_State_Unemp = 2049
        NC_Hire = 2050
        NC_Voluntary = 2051
        NC_Childsupt = 2052
        NC_Medical = 2053
        OH_Disability = 2054
        OH_Admin = 2055
        OH_SierraClub = 2056
        OH_Texas = 2057
        OH_Fund_Mulch = 2058
        OR_LocalTransit = 2059
        RI_Legacy = 2060
        SD_Law = 2061
        Texas_Special = 2062
        VT_Re = 2063
        Virgin_Islands = 2064
        WI_Admin = 2065
        RetIcaObra = 2066
        RetIcaServ = 2067
        RetFte = 2068
        RetIva = 2069
        RetEtc = 2070
        Return5Percent = 2071
        Other = 2072
        FonGarantia = 2073
        cxpAs = 2074
        cxpLb = 2075
        cxpSd = 2076
        InvAccAs = 2077
        InvAccLb = 2078
        InvAccSd = 2079
        CxcAccAs = 2080
        CxcAccLb = 2081
        CxcAccSd = 2082
        CxcAccPr = 2083
        CxcAccEm = 2084
        CxcAccOt = 2085
        CxcAccSu = 2086
        Per_mem_can_mas = 2087
        Per_men_can_men = 2088
        Per_men_subco = 2089
        Per_men_otro = 2090
    End Enum

    Public Enum DedCalculation
        Federal = 1
        State = 2
        Percent = 3
        CoPercent = 4
        Variable = 5
        Fixed = 6
        MatchTips = 7
        Hourly = 8
        CoHourly = 9
        EIC_Single = 10
        EIC_Married = 11
        EIC_Dual = 12
        Annual = 13
        Piece = 14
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
        ' The same calculations under the names the labels and the setup forms use.
        FederalFormula = Federal
        StateFormula = State
        PercentOfIncome = Percent
        ComPctCom = CoPercent
        VariableAmount = Variable
        FixedAmount = Fixed
        HourlyRate = Hourly
        HourlyComSetup = CoHourly
        EICSingleFormula = EIC_Single
        EICMarriedFormula = EIC_Married
        EICDoubleTaxFormula = EIC_Dual
        AnnualAmount = Annual
        PieceRate = Piece
        AggregateRate = AgPercent
        PercentOfDeduction = PercentDeduction
        PercentOfTakeHome = PercentAfterTax
        IndianaCountyFormula = IN_County
        OhioSchoolDistrictFormula = OH_School
        NewYorkCityResidentFormula = NY_NewYorkResident
        YonkersResidentFormula = NY_YonkersResident
        YonkersNonResidentFormula = NY_YonkersNonResident
        MnMultnomahCountyFormula = OR_Multnomah
        DedHourlyDepartment = Hourly_Dp
        DedHourlyJobCode = Hourly_J1
        DedHourlyJobClass = Hourly_J2
        DedHourlyJobCategory = Hourly_J3
        DedPercentDepartment = Percent_Dp
        DedPercentJobCode = Percent_J1
        DedPercentJobClass = Percent_J2
        DedPercentJobCategory = Percent_J3
        ' A PreDeduct calculation is its plain calculation plus 1000.
        PreDeductTAXFed = 1001
        PreDeductTAXst = 1002
        PreDeductPctInc = 1003
        PreDeductPerNoEIC = 1004
        PreDeductAmtQ = 1005
        PreDeductAmtVar = 1006
        PreDeductMatchTips = 1007
        PreDeductHR = 1008
        PreDeductComHR = 1009
        PreDeductEICSingle = 1010
        PreDeductEICMarried = 1011
        PreDeductEICDouble = 1012
        PreDeductAmt = 1013
        PreDeductPR = 1014
        PreDeductPer = 1015
        PreDeductPctDed = 1016
        PreDeductComp = 1017
        PreDeductTAXInCnty = 1100
        PreDeductTAXOnScl = 1101
        PreDeductTAXNYCity = 1102
        PreDeductTAXYona = 1103
        PreDeductTAXYonNR = 1104
        PreDeductHRDept = 1200
        PreDeductHRJobCode = 1201
        PreDeductHRJobClass = 1202
        PreDeductHRJobCategory = 1203
        PreDeductPctDepartment = 1210
        PreDeductPctJobCode = 1211
        PreDeductPctJobClass = 1212
        PreDeductPctJobCategory = 1213
        ' Names the database part (007) uses; new ones numbered after the members above.
        Amount = 1214
        Both = 1215
        Computer = 1216
        CourtOrder = 1217
        EIC = 1218
        FixedMatch = 1219
        FromRate0 = 1220
        FromW2 = 1221
        NumUnitsTimesRate2 = 1222
        NumUnitsTimesRate3 = 1223
        PayrollHours = 1224
        STaxDed = 1225
        SalaryPercent = 1226
        UI = 1227
        UserAmount = 1228
        cDedCalculation_Pr_Et_Manual_Taxing_Entity = 1229
        cDedCalculation_Pr_Et_Percent_Each_Subject_Table = 1230
        cDedCalculation_Pr_Et_Percent_Each_Subject_Table_Override = 1231
        cDedCalculation_Pr_Et_Percent_Tax = 1232
        cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_10 = 1233
        cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_4 = 1234
        cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_5 = 1235
        cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_9 = 1236
        cDedCalculation_Pr_Gross_Percent_Each_Subject_Table = 1237
    End Enum

    Public Enum DedModCodeC
        ''' <summary>
        ''' Each member is a single bit (32 is not assigned), so values can be combined with Or and
        ''' tested with And. The enum has no Flags attribute, so ToString on a combination such as
        ''' ModifyDpo Or ModifyCalculation returns "20", not the names.
        ''' </summary>
        Unrestricted = 1
        NoModification = 2
        ModifyDpo = 4
        ModifyW2Other = 8
        ModifyCalculation = 16
        ModifyCoRate = 64
        ' Names the database part (007) uses; new ones numbered after the members above.
        Amt_Default = 128
        CALCCL = 256
        CALCLL = 512
        CALCNP = 1024
        CustomEuEr = 2048
        None_Ess = 4096
        Standard = 8192
        _401k_Simple_IRA = 16384
        cDedModCodeC_Local_Code_County = 32768
        cDedModCodeC_Local_Code_K = 65536
        cDedModCodeC_State_Code_B = 131072
        cDedModCodeC_State_Code_J = 262144
        cDedModCodeC_State_Code_X = 524288
    End Enum

    Public Enum DedModCodeE
        ''' <summary>
        ''' These are single bits like DedModCodeC, but ModifyCoRate is 8 here and 64 there, so the
        ''' two enums cannot be mapped onto each other by number.
        ''' </summary>
        Unrestricted = 1
        NoModification = 2
        ModifyRate = 4
        ModifyCoRate = 8
        ' Names the database part (007) uses; new ones numbered after the members above.
        DAToAnchor = 16
        EE_CL = 32
        EE_NP = 64
        IRA = 128
        Nbr_IN = 256
        NotApplicable = 512
        Standard = 1024
        StandardNoEdit = 2048
        cDedModCodeE_Manual_Flat = 4096
        cDedModCodeE_Manual_Taxing_Entity = 8192
    End Enum

    Public Enum DedPatternType
        ''' <summary>
        ''' Each pattern after None is one bit, doubling from 1 up to StateNJAux at 131072; the next
        ''' free bit is 262144, well inside Integer. None is 0, not a bit, so And-ing any value with
        ''' None always gives 0.
        ''' </summary>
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
        ' Names the database part (007) uses; new ones numbered after the members above.
        ByCoCpy = 262144
        ByEePre = 524288
        Company = 1048576
        Compensation = 2097152
        Contributions = 4194304
        Employee = 8388608
        Match = 16777216
        NA = 33554432
        Public_Enterprise = 67108864
        Simple = 134217728
        SimpleMatch = 268435456
        cDedPatternType_Hold_Tc = 536870912
        cDedPatternType_Limit_Ic = 1073741824
        cDedPatternType_Limit_Sc = 1073741825
        cDedPatternType_Null = 1073741826
        cDedPatternType_Perm_Au = 1073741827
        cDedPatternType_Perm_Su = 1073741828
    End Enum

    Public Enum DedPayer
        None = 0
        Employee = 1
        Company = 2
        ' Names the database part (007) uses; new ones numbered after the members above.
        Comp = Company
        Cpy = Company
        Emp = Employee
        Empl = Employee
        Employer = Company
        cDedPayer_Company = Company
        cDedPayer_Employee = Employee
    End Enum

    Public Enum DedPriority
        Always = 1
        ByState = 2
        Never = 3
        ' Names the database part (007) uses; new ones numbered after the members above.
        Add = 4
        Normal = 5
        Post_Param_Ded_Adv = 6
        Pre_Tax_Deduction = 7
        Standard = 8
        TaxDeferredEmployeeContribution = 9
        Third = 10
        cDedPriority_Second = 11
        cDedPriority_Third = 12
        ' Names the setup program (015) uses.
        Mandatory = Always
        MandatoryState = ByState
    End Enum

    Public Enum DedSwitches
        Round = 1
        Withhold = 2
    End Enum

    Public Enum DpoAnchor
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
        ' Names the database part (007) uses; new ones numbered after the members above.
        BusinessActivitesBASMonthly = 1001
        CountyTax = 1002
        DisabilityTax = 1003
        Flfed = 1004
        Flstatei = 1005
        Flstatep = 1006
        Form1099Tax = 1007
        Form1099TaxForeign = 1008
        Form941Tax = 1009
        Form945Tax = 1010
        FutaTax = 1011
        GrossPayroll = 1012
        HealthCare = 1013
        HealthTax = 1014
        InfoForOurQuotes = 1015
        MultnomahTax = 1016
        NJ_UITaxDeposits = 1017
        NetPayOnCall = 1018
        NetPayroll = 1019
        OARL = 1020
        OR_KICKER = 1021
        PRPayroll = 1022
        Purchases = 1023
        ReportsOption = 1024
        Sales = 1025
        State100 = 1026
        State101 = 1027
        State102 = 1028
        State103 = 1029
        State104 = 1030
        StateIncomeTax = 1031
        StateTax = 1032
        StateWithholding = 1033
        TheDeposit = 1034
        UicOptions = 1035
        UnemploymentTax = 1036
        WorkersCompensationTax = 1037
        WyDeptEmplSecurity = 1038
        frm941 = 1039
        frm941fed = 1040
        frm941s = 1041
        frm941si = 1042
        frmUc = 1043
    End Enum

    Public Enum DpoLineAnchor
        ''' <summary>
        ''' From NH_AC on, several names shared with DedAnchor carry different numbers: NH_AC is 400
        ''' here and 410 there, and RI_TDI is 500 here and 502 there. Map between the two enums by
        ''' name.
        ''' </summary>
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
        ' Names the database part (007) uses; new ones numbered after the members above.
        AL1 = 1001
        BankInfo = 1002
        ChkAndForms = 1003
        Comments = 1004
        ConstructionFund = 1005
        CreditsAndAdjustments = 1006
        DC1 = 1007
        Deduction = 1008
        DepositFUTAWages = 1009
        DepositSUIWages = 1010
        DepositSUTAWages = 1011
        DepositStateWages = 1012
        DeptL_AndI_Wyoming = 1013
        DisabilityWagesEE = 1014
        DisabilityWagesER = 1015
        Edpo5 = 1016
        Edpo6 = 1017
        ErUicrZones = 1018
        ErUicsMandatory = 1019
        ErUicsOptional = 1020
        FUTAWages = 1021
        Fed = 1022
        FedTax = 1023
        Flfed = 1024
        Flstatei = 1025
        Flstatep = 1026
        Frm941al = 1027
        Frm941az = 1028
        Frm941ca = 1029
        Frm941ca1 = 1030
        Frm941ccobra = 1031
        Frm941credot = 1032
        Frm941dc = 1033
        Frm941f17ret = 1034
        Frm941fed = 1035
        Frm941fmed = 1036
        Frm941ga = 1037
        Frm941hi = 1038
        Frm941ia = 1039
        Frm941ia1 = 1040
        Frm941id = 1041
        Frm941id1 = 1042
        Frm941in = 1043
        Frm941ma = 1044
        Frm941ma1 = 1045
        Frm941me = 1046
        Frm941mn = 1047
        Frm941mo = 1048
        Frm941ms = 1049
        Frm941mt = 1050
        Frm941ne = 1051
        Frm941nh = 1052
        Frm941nj = 1053
        Frm941nm = 1054
        Frm941nv = 1055
        Frm941nv1 = 1056
        Frm941ny = 1057
        Frm941or = 1058
        Frm941or1 = 1059
        Frm941or2 = 1060
        Frm941oregon_municipal_rules = 1061
        Frm941pr = 1062
        Frm941pr1 = 1063
        Frm941ri = 1064
        Frm941ri1 = 1065
        Frm941sc = 1066
        Frm941scbra = 1067
        Frm941scredot = 1068
        Frm941sd = 1069
        Frm941sifed = 1070
        Frm941slctfed = 1071
        Frm941sres = 1072
        Frm941tn = 1073
        Frm941tx = 1074
        Frm941tx1 = 1075
        Frm941wa = 1076
        Frm941wa1 = 1077
        Frm941wy = 1078
        FrmHd = 1079
        FrmUCccr = 1080
        FrmUCcredot = 1081
        FrmUCdhr = 1082
        FrmUCei = 1083
        FrmUCes = 1084
        FrmUCudol = 1085
        FrmUCui = 1086
        GA1 = 1087
        HealthCare = 1088
        IA1 = 1089
        IA2 = 1090
        ID1 = 1091
        ID2 = 1092
        Intfancy = 1093
        MELifeNetOfAdmin = 1094
        MICRAndSignature = 1095
        MSTermLife = 1096
        MT1 = 1097
        MassachusettsUCTax = 1098
        NE1 = 1099
        NH1 = 1100
        NJ1 = 1101
        NJ_UITax = 1102
        NM1 = 1103
        NV1 = 1104
        NY1 = 1105
        NetCSP = 1106
        NetPayroll = 1107
        NoneOrNotApplicable = 1108
        OR1 = 1109
        OR2 = 1110
        OR3 = 1111
        OR_KICKER = 1112
        OnCallState = 1113
        Options = 1114
        PR1 = 1115
        PR2 = 1116
        Paid = 1117
        Purchases = 1118
        RI1 = 1119
        RI2 = 1120
        SC1 = 1121
        SD1 = 1122
        SUIWages = 1123
        SUTAWages = 1124
        Sales = 1125
        StateAddTax = 1126
        StateWages = 1127
        StateWithholding = 1128
        State_Tax_TxBl = 1129
        TDI = 1130
        TN1 = 1131
        TX1 = 1132
        TX2 = 1133
        TaxESSI = 1134
        TaxFUTA = 1135
        TaxFed = 1136
        TaxMed = 1137
        TheDeposit = 1138
        UicMeBonusRate = 1139
        WA1 = 1140
        WA2 = 1141
        WY1 = 1142
        cDpoLineAnchor_Al_200 = 1143
        cDpoLineAnchor_Az_820 = 1144
        cDpoLineAnchor_Ca_980 = 1145
        cDpoLineAnchor_Ca_990 = 1146
        cDpoLineAnchor_Dc_1400 = 1147
        cDpoLineAnchor_Ga_1450 = 1148
        cDpoLineAnchor_Hi_1800 = 1149
        cDpoLineAnchor_Ia_2250 = 1150
        cDpoLineAnchor_Ia_2251 = 1151
        cDpoLineAnchor_Id_2150 = 1152
        cDpoLineAnchor_Id_2151 = 1153
        cDpoLineAnchor_In_2650 = 1154
        cDpoLineAnchor_LocalTax = 1155
        cDpoLineAnchor_Ma_2900 = 1156
        cDpoLineAnchor_Ma_2910 = 1157
        cDpoLineAnchor_Me_3100 = 1158
        cDpoLineAnchor_Mn_3300 = 1159
        cDpoLineAnchor_Mo_3400 = 1160
        cDpoLineAnchor_Ms_3500 = 1161
        cDpoLineAnchor_Mt_3600 = 1162
        cDpoLineAnchor_Ne_3900 = 1163
        cDpoLineAnchor_Nh_4000 = 1164
        cDpoLineAnchor_Nj_4120 = 1165
        cDpoLineAnchor_Nm_4300 = 1166
        cDpoLineAnchor_Null = 1167
        cDpoLineAnchor_Nv_4400 = 1168
        cDpoLineAnchor_Ny_4300 = 1169
        cDpoLineAnchor_Or_470 = 1170
        cDpoLineAnchor_Or_471 = 1171
        cDpoLineAnchor_Or_472 = 1172
        cDpoLineAnchor_Or_473 = 1173
        cDpoLineAnchor_Pr_490 = 1174
        cDpoLineAnchor_Ri_500 = 1175
        cDpoLineAnchor_Ri_501 = 1176
        cDpoLineAnchor_Sc_510 = 1177
        cDpoLineAnchor_Sd_520 = 1178
        cDpoLineAnchor_StateUnemployment = 1179
        cDpoLineAnchor_Tn_530 = 1180
        cDpoLineAnchor_Tx_540 = 1181
        cDpoLineAnchor_Tx_541 = 1182
        cDpoLineAnchor_Wa_590 = 1183
        cDpoLineAnchor_Wa_591 = 1184
        cDpoLineAnchor_Wy_580 = 1185
    End Enum

    Public Enum EditStatus As Byte
        Never = 0
        Possible = 1
        Always = 2
        NonEditable = Never
        KeyedUnchanged = Possible
        KeyedChanged = Always
        ' Names the invoice entry grid (008) uses: Keyboard opens a cell to typing.
        None = Never
        Keyboard = KeyedUnchanged
    End Enum

    Public Enum EmRc
        Employee = 1
        Recipient = 2
        ' Names the database part (007) uses; new ones numbered after the members above.
        Resource = 3
    End Enum

    Public Enum EmSwitches
        ''' <summary>
        ''' Zero is a real switch here, not an empty state, so a variable left at its default reads
        ''' as WithholdFederal.
        ''' </summary>
        WithholdFederal = 0
        WithholdState = 1
        WithholdLocal = 2
        IsOfficer = 3
        IsStatutory = 4
        IsFamily = 5
        IsSeasonal = 6
        SuffixOnSSCard = 7
    End Enum

    Public Enum EmailAuthentication
        None = 0
        Basic = 1
        NTLM = 2
    End Enum

    Public Enum Encoding
        Encode_None = 0
        Encode_ASCII = 1
        Encode_Unicode = 2
        Encode_UTF7 = 3
        Encode_UTF8 = 4
    End Enum

    Public Enum ExCategory
        Payroll = 1
        TaxDeposit = 2
        DeductionPayment = 3
        Form1099 = 4
        ' Names the setup program (015) uses; Cash is the employee payroll accounts, Check
        ' the tax deposits and DedLiab the deduction payments; Budget is the InAb export's.
        Cash = 5
        Check = TaxDeposit
        DedLiab = DeductionPayment
        Budget = 6
    End Enum

    Public Enum ExFamily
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
        ' Names the setup program (015) uses; the No* families are the placeholder lines
        ' for items with no department or job, Aiu/Legalization/Direct the InAb export's.
        EmpComp = Compensation
        EmpTax = Tax
        DedCmp = CoDeduction
        Dedution = Deduction
        SubTotal = Totals
        Adjustment = RoundingDebit
        AdjustmentCredit = RoundingCredit
        DepositAmount = DpoAmount
        DpoRefund = DpoLineRefund
        DpoTitle = 502
        NoDepartment = 503
        NoJobCode = 504
        NoJobClass = 505
        NoJobCategory = 506
        Aiu = 507
        Legalization = 508
        Direct = 509
        NoAccount = Blank
    End Enum

    Public Enum ExIdentifier
        None = 0
        Business = 1
        Charter = 2
        CompUFloor = 3
        Custom = 4
        GeneralLedger = 5
        GeneralLedger_Dept = 6
        MicrosoftMoney = 7
        MoneyManager = 8
        PeachTree = 9
        P21_Acclaim = 10
        QuickBooks = 11
        Quicken = 12
        SoftwareTechnology = 13
        GenericGLS_Summary = 14
        YesICan = 15
        GenericGLS_Detail = 16
        CaltaNorSolutions = 17
        Universal = 18
        Juris = 22
        Employee = 100
        Recipient = 101
        LegacyEmployeeComp = 102
        LegacyRecipientComp = 103
        LegacyEmployeeLtd = 104
        LegacyRecipientLtd = 105
        ' Names the setup program (015) uses; InAb is the Colombian works export.
        GLDepartment = GeneralLedger_Dept
        Money = MicrosoftMoney
        Prophet21_Acclaim = P21_Acclaim
        ComputFloor = CompUFloor
        CustomExport = Custom
        ExportCaltaNorSolutions = CaltaNorSolutions
        Expand = 19
        ExportExpand = Expand
        InAb = 20
    End Enum

    Public Enum ExModifier
        Full = 1
        NetOnly = 2
        NetByDepartment = 3
        UseSetup = 4
        UseDpTitle = 5
        UseJ1Title = 6
        UseJ2Title = 7
        UseJ3Title = 8
        ' Names the setup program (015) uses.
        Account = Full
        ClassDepartment = Full
        [Class] = NetOnly
        Department = NetByDepartment
        DepartmentCode = UseDpTitle
        JobCode = UseJ1Title
        JobClass = UseJ2Title
        JobCategory = UseJ3Title
    End Enum

    Public Enum ExResult
        Successful = 1
        Failed = 2
        Qualified = 3
        FailedHard = 4
    End Enum

    Public Enum Form1099Box
        ''' <summary>
        ''' Grouped by form: MISC 1 to 13 (8 unused), DIV 20s, INT 40s, R 50, TAX 60s, DED 70s. NONE
        ''' is 100, not 0, so an unset value holds 0, which names no box.
        ''' </summary>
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
        ' Names the database part (007) uses; new ones numbered after the members above.
        CashLiq = 101
        Dist = 102
        Distr = 103
        Early_Withdraw_Penalty = 104
        Expense = 105
        Interest = 106
        L28Rate = 107
        NoncashLiq = 108
        OrdinaryDiv = 109
        OtherTax = 110
        Sec1202 = 111
        Sec1250 = 112
        StateTax = 113
        USBondInt = 114
        ' Form1096Report: BoxN names the box whose value is N.
        Box1 = MISC_Rents
        Box2 = MISC_Royalties
        Box3 = MISC_OtherIncome
        Box4 = MISC_FishingBoat
        Box5 = MISC_MedicalPayments
        Box6 = MISC_NonEmployeeCompensation
        Box7 = MISC_InLieuOfDividend
        Box9 = MISC_CropInsurance
        Box10 = MISC_GoldenParachute
        Box11 = MISC_Attorney
        Box13 = MISC_409AIncome
        Box20 = DIV_OrdinaryDividends
        Box22 = DIV_Gain28
        Box23 = DIV_Gain5Year
        Box24 = DIV_Gain1250
        Box25 = DIV_Gain1202
        Box26 = DIV_NonDividend
        Box27 = DIV_Cash
        Box28 = DIV_NonCash
        Box40 = INT_Interest
        Box41 = INT_SavingsBonds
        Box42 = INT_TaxExempt
        Box43 = INT_BondInterest
        Box50 = R_GrossDistribution
        Box60 = TAX_Federal
        ' Co.1099CM: MiscBoxN / IntBoxN / AnyBoxN by the number, the others by their place in the list.
        MiscBox1 = MISC_Rents
        MiscBox2 = MISC_Royalties
        MiscBox3 = MISC_OtherIncome
        MiscBox4 = MISC_FishingBoat
        MiscBox5 = MISC_MedicalPayments
        MiscBox6 = MISC_NonEmployeeCompensation
        MiscBox7 = MISC_InLieuOfDividend
        MiscBox9 = MISC_CropInsurance
        MiscBox10 = MISC_GoldenParachute
        MiscBox11 = MISC_Attorney
        IntBox1 = INT_Interest
        IntBox2 = INT_SavingsBonds
        DivBox1 = DIV_OrdinaryDividends
        DivBox2 = DIV_GainTotal
        DivBox3Long = DIV_Gain5Year
        DivBox3Short = DIV_Gain1250
        DivBox3Rate28 = DIV_Gain28
        DivBox5 = DIV_Gain1202
        DivBox6 = DIV_NonDividend
        DivBox7 = DIV_Cash
        DivBox8 = DIV_NonCash
        RRBox1 = R_GrossDistribution
        AnyBox1 = TAX_Federal
        AnyBox2 = TAX_Foreign
        AnyBox3 = TAX_State
        AnyBox4 = TAX_Local
        Blank0 = DED_EarlyWithdrawal
        Blank11 = DED_InvestmentExpenses
        ' frmRxDP_Department_Setup_1099: the same list as Co.1099CM, place by place.
        R1_Rents = MISC_Rents
        R2_Royalties = MISC_Royalties
        R3_OtherIncome = MISC_OtherIncome
        R4_FedIncomeTaxWithheld = MISC_FishingBoat
        R5_FishingPayments = MISC_MedicalPayments
        R6_MedicalPayments = MISC_NonEmployeeCompensation
        R7_NonemployeeCompensation = MISC_InLieuOfDividend
        R9_Unused = MISC_CropInsurance
        R10_AttorneysFees = MISC_GoldenParachute
        R11_ExcessGoldenParachutes = MISC_Attorney
        I1_InterestIncome = INT_Interest
        I3_US_Bonds = INT_SavingsBonds
        D1_DividendsAndOtherDistributions = DIV_OrdinaryDividends
        D2_Qualified_1997_Gain = DIV_GainTotal
        D3_UnrecapturedSection1250Gain = DIV_Gain5Year
        D4_Section1202Gain = DIV_Gain1250
        D5_CollectibleGain = DIV_Gain28
        D6_Section897OrdinaryDividends = DIV_Gain1202
        D7_Section897CapitalGain = DIV_NonDividend
        D8_NondividendDistributions = DIV_Cash
        D9_FedIncomeTaxWithheld = DIV_NonCash
        R_PensionAnnuityOrProfitSharing = R_GrossDistribution
        X1_EmployeeCashCompensation = TAX_Federal
        X3_BusinessTravel = TAX_State
        X4_AdvancesAndReimbursements = TAX_Local
        X2_OtherCashPayments = TAX_Foreign
        Z0_BonusesAndIncentives = DED_EarlyWithdrawal
        Z1_TipsAndGratuities = DED_InvestmentExpenses
        ' frmRxDP_Department_Setup_1099_Supp: the same list again.
        MISC01 = MISC_Rents
        MISC02 = MISC_Royalties
        MISC03 = MISC_OtherIncome
        MISC04 = MISC_FishingBoat
        MISC05 = MISC_MedicalPayments
        MISC06 = MISC_NonEmployeeCompensation
        MISC07 = MISC_InLieuOfDividend
        MISC09 = MISC_CropInsurance
        MISC10 = MISC_GoldenParachute
        MISC11 = MISC_Attorney
        INT01 = INT_Interest
        INT02 = INT_SavingsBonds
        DIV01 = DIV_OrdinaryDividends
        DIV02 = DIV_GainTotal
        DIV03 = DIV_Gain5Year
        DIV04 = DIV_Gain1250
        DIV05 = DIV_Gain28
        DIV06 = DIV_Gain1202
        DIV07 = DIV_NonDividend
        DIV08 = DIV_Cash
        DIV09 = DIV_NonCash
        R = R_GrossDistribution
        A = TAX_Federal
        DC = TAX_State
        E = TAX_Local
        DG = TAX_Foreign
        FA = DED_EarlyWithdrawal
        FB = DED_InvestmentExpenses
        ' frmRxSM_Summary_Setup_1099: the same list (one DIV box fewer), place by place.
        Rents = MISC_Rents
        Royalties = MISC_Royalties
        OtherIncome = MISC_OtherIncome
        FedIncomeTaxWithHeld = MISC_FishingBoat
        FishingBoatProceeds = MISC_MedicalPayments
        MedicalAndHealthPayments = MISC_NonEmployeeCompensation
        AttorneyFees = MISC_InLieuOfDividend
        NonEmployeeComp = MISC_CropInsurance
        InsuranceProceeds = MISC_GoldenParachute
        StateIncomeTaxWithheld = MISC_Attorney
        InterestIncome = INT_Interest
        EarlyWithdraw = INT_SavingsBonds
        Dividends = DIV_OrdinaryDividends
        TaxableGrants = DIV_GainTotal
        CapitalGainTotal = DIV_Gain5Year
        UnrecapSec1250Gian = DIV_Gain1250
        Section1202Gains = DIV_Gain1202
        CollectibleGains = DIV_Gain28
        Non80039NonTaxDistrib = DIV_NonDividend
        foreignTaxPaid = DIV_Cash
        Distribution = R_GrossDistribution
        Employee = TAX_Federal
        EmployerTotal = TAX_State
        PayerTotal = TAX_Local
        Money = TAX_Foreign
        AdjEmployeeInfo = DED_EarlyWithdrawal
        AdjEmployerInfo = DED_InvestmentExpenses
        ' frmCoCmpMod: Custom is "no box"; each form's boxes in the enum's order.
        Custom = NONE
        Misc_Rent = MISC_Rents
        Misc_Royalty = MISC_Royalties
        Misc_Other_Income = MISC_OtherIncome
        Misc_Fed_Tax_W = MISC_FishingBoat
        Misc_Fishing_Boat_Proc = MISC_MedicalPayments
        Misc_Medical_Pmts = MISC_NonEmployeeCompensation
        Misc_Nonemployee_Comp = MISC_InLieuOfDividend
        Misc_Substitute_PmtsI = MISC_CropInsurance
        Misc_Substitute_PmtsII = MISC_GoldenParachute
        Misc_State_Tax_W_o = MISC_Attorney
        Misc_State_Tax_W = MISC_409ADeferral
        Misc_State_Tax_W_q = MISC_409AIncome
        Div_Ord = DIV_OrdinaryDividends
        Div_Qua = DIV_GainTotal
        Div_Cap = DIV_Gain28
        Div_Fed_Tax_W = DIV_Gain5Year
        Div_Sec_199_Dividends = DIV_Gain1250
        Div_State_Tax_W_o = DIV_Gain1202
        Div_State_Tax_W_p = DIV_NonDividend
        Int_Int = INT_Interest
        Int_Pre_Pen = INT_SavingsBonds
        Int_US_Sav_Bonds = INT_TaxExempt
        Int_Fed_Tax_W = INT_BondInterest
        ' frmMM1099Process, TaxFormsReport, ComparisonRecord, clsCoTax: by meaning.
        MiscRents = MISC_Rents
        MiscRoyalties = MISC_Royalties
        MiscOtherIncome = MISC_OtherIncome
        MiscFishingBoat = MISC_FishingBoat
        MiscMedicalPayments = MISC_MedicalPayments
        MiscNonEmployeeCompensation = MISC_NonEmployeeCompensation
        MiscInLieuOfDividend = MISC_InLieuOfDividend
        MiscCropInsurance = MISC_CropInsurance
        MiscGoldenParachute = MISC_GoldenParachute
        MiscAttorney = MISC_Attorney
        DivOrdinary = DIV_OrdinaryDividends
        DivGain1250 = DIV_Gain1250
        DivGain1202 = DIV_Gain1202
        DivGain28 = DIV_Gain28
        DivNonDividend = DIV_NonDividend
        DivCash = DIV_Cash
        DivNonCash = DIV_NonCash
        IntInterest = INT_Interest
        IntSavingsBonds = INT_SavingsBonds
        RGrossDistribution = R_GrossDistribution
        FederalTax = TAX_Federal
        ForeignTax = TAX_Foreign
        InvestmentExpense = DED_InvestmentExpenses
        EarlyWithdrawal = DED_EarlyWithdrawal
        R_Rents = MISC_Rents
        R_Royalties = MISC_Royalties
        R_OtherIncome = MISC_OtherIncome
        R_FishingBoat = MISC_FishingBoat
        R_MedicalPayments = MISC_MedicalPayments
        R_NonEmployeeCompensation = MISC_NonEmployeeCompensation
        R_InLieuOfDividend = MISC_InLieuOfDividend
        R_CropInsurance = MISC_CropInsurance
        R_GoldenParachute = MISC_GoldenParachute
        R_Attorney = MISC_Attorney
        R_Section409ADeferrals = MISC_409ADeferral
        R_Section409AIncome = MISC_409AIncome
        R_OrdinaryDividend = DIV_OrdinaryDividends
        R_Gain1250 = DIV_Gain1250
        R_Gain1202 = DIV_Gain1202
        R_Gain28 = DIV_Gain28
        R_NonDividend = DIV_NonDividend
        R_CashPaid = DIV_Cash
        R_NonCashPaid = DIV_NonCash
        R_Interest = INT_Interest
        R_SavingsBonds = INT_SavingsBonds
        R_TaxExempt = INT_TaxExempt
        R_BondInterest = INT_BondInterest
        R_FederalTax = TAX_Federal
        R_ForeignTax = TAX_Foreign
        R_StateTax = TAX_State
        R_LocalTax = TAX_Local
        R_EarlyWithdrawal = DED_EarlyWithdrawal
        R_InvestmentExpense = DED_InvestmentExpenses
        R_SumOfSections410005 = NONE
        Rents_6 = MISC_Rents
        NonemployeeComp_20 = MISC_NonEmployeeCompensation
        OrdinaryDividends_40 = DIV_OrdinaryDividends
        InterestIncome_50 = INT_Interest
        Unknown = NONE
    End Enum

    Public Enum Form1099Option
        FillBlankA = 1
        FillBlankB = 2
        FillBlankC = 3
        FillBlankD = 4
        FillBlank1 = 5
        FillBlank2 = 6
        CopyA = 10
        CopyB = 11
        CopyB_Reverse = 12
        CopyC = 13
        CopyC_Reverse = 14
        CopyD = 15
        CopyD_Reverse = 16
        Copy1 = 17
        Copy2 = 18
    End Enum

    Public Enum Form1099Type
        ''' <summary>
        ''' Single-bit values, so form types can be combined, e.g. MISC Or INT = 5; the next type
        ''' would take 16.
        ''' </summary>
        MISC = 1
        DIV = 2
        INT = 4
        R = 8
        ' Names the database part (007) uses; new ones numbered after the members above.
        Form_1099_DSf = 16
        Form_1099_Dist = 32
        Form_1099_Div = 64
        Form_1099_Int = 128
        Form_1099_Misc = 256
        Form_1099_Oid = 512
        ' Names the setup program (015) uses; None is no form.
        None = 0
        F1099MISC = MISC
        F1099R = R
        F1099NEC = 1024
        NEC = F1099NEC
        F945SS = 2048
    End Enum

    Public Enum FormW2Option
        FillBlank = 1
        CopyA_2Up = 2
        CopyB_2Up = 3
        CopyB_2Up_Reverse = 4
        CopyC_2Up = 5
        CopyC_2Up_Reverse = 6
        CopyD_2Up = 7
        Copy1_2Up = 8
        Copy2_2Up = 9
        Employee_4Up = 10
        Company_4Up = 11
        CopyD_2Up_Reverse = 12
        Copy2_2Up_Reverse = 13
    End Enum

    Public Enum Frequency
        ''' <summary>
        ''' Each value is the number of pay periods in a year, so a yearly amount divides by it
        ''' directly. For example, 52,000 a year is 52,000 / 52 = 1,000 per Weekly period and 52,000
        ''' / 24 = 2,166.67 per Semimonthly period. No member is 0, so an unset Frequency holds 0,
        ''' which names no member and cannot serve as a divisor.
        ''' </summary>
        Daily = 365
        Weekly = 52
        Biweekly = 26
        Semimonthly = 24
        Monthly = 12
        Quarterly = 4
        Semiannually = 2
        Annually = 1
    End Enum

    Public Enum HoursMap As Byte
        None = 0
        ''' <summary>
        ''' Hours (1), Pieces (2) and Sales (4) are bits, and every other member is their sum, e.g.
        ''' HoursPiecesSales = 1 + 2 + 4 = 7. A test such as (map And Pieces) &lt;&gt; 0 matches
        ''' every member that includes pieces.
        ''' </summary>
        Hours = 1
        Pieces = 2
        HoursPieces = 3
        Sales = 4
        HoursSales = 5
        PiecesSales = 6
        HoursPiecesSales = 7
        NoHours = None
        HoursOnly = Hours
        PiecesOnly = Pieces
        SalesOnly = Sales
    End Enum

    Public Enum ImExistingRecordOption
        Skip = 1
        DoubleUp = 2
    End Enum

    Public Enum ImIdentifier
        ''' <summary>
        ''' Legacy formats take 1 to 6, and XML file types step by 10 from 10.
        ''' </summary>
        Legacy_PyStandard = 1
        Legacy_PyAdvanced = 2
        Legacy_EmLimited = 3
        Legacy_EmComplete = 4
        Legacy_RcLimited = 5
        Legacy_RcComplete = 6
        Payroll_XML_File = 10
        Form1099_XML_File = 20
        Timesheet_XML_File = 30
        Employee_XML_File = 40
        Recipient_XML_File = 50
    End Enum

    Public Enum InCalculation
        ''' <summary>
        ''' Individual, at 99999, lies outside the grouped ranges (1 to 14, 20s, 30s, 100s).
        ''' </summary>
        Fixed = 1
        Variable = 2
        Hourly = 3
        BlankLine = 4
        DescriptionOnly = 5
        Period = 6
        PeriodBeginningDate = 7
        PeriodEndingDate = 8
        ManualCount = 9
        AmountPerPayrollRecord = 10
        AmountPerPayrollCheck = 11
        AmountPerPayrollDD = 12
        FixedCountAndRate = 13
        FixedCountAndAmount = 14
        AmountPer1099Record = 20
        AmountPer1099Check = 21
        AmountPer1099DD = 22
        BalanceForward = 30
        PreviousCredit = 31
        PreviousDebit = 32
        PreviousRemainder = 33
        EmployeeHoursZeroRate = 100
        EmployeeHoursZeroAmount = 101
        EmployeeTitleOnly = 102
        Individual = 99999
        ' The invoice files (008) name these kinds in several ways; each name below stands for the kind
        ' its file treats it as. None is an item not yet given a kind.
        None = 0
        LineValue = None
        ' Master items seeded and converted by cInvoice.
        NoCalc = Period
        ItemBsBeginningPeriodMdy = PeriodBeginningDate
        ItemBsEndingPeriodMdy = PeriodEndingDate
        Previous = BalanceForward
        ItemBsHourlyRate = Hourly
        ItemBsBasicFee = Fixed
        Blank = BlankLine
        PrAllExceptEx = AmountPerPayrollRecord
        PrChkManOnly = AmountPerPayrollCheck
        PrDdOnly = AmountPerPayrollDD
        Pr9AllExceptEx = AmountPer1099Record
        Pr9ChkManOnly = AmountPer1099Check
        Pr9DdOnly = AmountPer1099DD
        PrChkOnUseFixed = AmountPerPayrollCheck
        PrChkFixed = FixedCountAndRate
        ' Old date kinds the conversion drops; they match no kind in use.
        ItemBsBeginningPeriodMdyEd = 40
        ItemBsEndingPeriodMdyEd = 41
        ItemBsOrigEndingPeriodMdyEd = 42
        ' InvoiceRecord (totals and the printed page).
        Standard = FixedCountAndRate
        Media = ManualCount
        Transactions = Hourly
        Fees = Fixed
        Payments = AmountPerPayrollRecord
        Checks = AmountPerPayrollCheck
        Splits = AmountPerPayrollDD
        Deposits = AmountPer1099Record
        CheckDeposits = AmountPer1099Check
        DepositSplits = AmountPer1099DD
        Spacer = BlankLine
        PreviousTotal = BalanceForward
        Balance = PreviousDebit
        StatusBalance = Variable
        StatusBalanceDate = DescriptionOnly
        PeriodBalance = Period
        BeginningBalance = PeriodBeginningDate
        EndingBalance = PeriodEndingDate
        ' InvoiceEntryForm (which cells take typing).
        L_BeginningSvcDt = PeriodBeginningDate
        L_EndingSvcDt = PeriodEndingDate
        Desc = DescriptionOnly
        Space = BlankLine
        G_ReadingNote = Variable
        Amount = Variable
        G_ReadingQuantity = FixedCountAndAmount
        CreditAmount = Fixed
        G_Minimum = BalanceForward
        G_NewScheme = PreviousCredit
        G_PrevScheme = PreviousDebit
        Quantity = ManualCount
        Rate = FixedCountAndRate
        HoursRate = Hourly
        Hours = AmountPerPayrollRecord
        Installments = AmountPerPayrollCheck
        G_TieredDollar = AmountPerPayrollDD
        G_TieredPercent = AmountPer1099Record
        G_FixedItems = AmountPer1099Check
        AccountCharge = AmountPer1099DD
        ' Entry-grid kinds no invoice item is given (each keeps its own number).
        G_BalanceAdjust = 200
        G_Discount = 201
        G_NSF = 202
        G_ReadingMinimum = 203
        G_ReadingPer = 204
        G_TieredDollarRate = 205
        G_TieredPercentRate = 206
        ' frmInMasterItemSel (figure shown in the list).
        Gallons = PeriodBeginningDate
        Haps = PeriodEndingDate
        Manual = Variable
        MaxAmount = BlankLine
        PerHour = DescriptionOnly
        Flat = Fixed
        MaxFlat = FixedCountAndAmount
        ProRateMonth = PreviousCredit
        ProRateYear = PreviousDebit
        PrevBalPercent = Hourly
        PercentTotal = PreviousRemainder
        ' frmInDefaultSetup (figure shown in the list).
        nClientDue = Period
        nClientResponsible = PeriodBeginningDate
        nDueBySep = PeriodEndingDate
        nSpaceHolder = BlankLine
        nUnbillableHours = DescriptionOnly
        nAmountPerPageNew = Variable
        nFirstClientResponsible = BalanceForward
        nAmount = Fixed
        nAmountPerObject = FixedCountAndAmount
        nAmountPerObjectCurrent = PreviousCredit
        nAmountPerSetCurrent = PreviousDebit
        nSubAmountPer = Hourly
        nSubDiscount = PreviousRemainder
        ' InvoiceSetupForm (figure shown in the list).
        SubtotalTitle = Period
        TotalTitle = PeriodBeginningDate
        StartInvoices = PeriodEndingDate
        StartCredits = BlankLine
        Split = DescriptionOnly
        ShipVendor = Variable
        BarCodeGroup = BalanceForward
        JobHours = Fixed
        JobMinutes = FixedCountAndAmount
        Carat = PreviousCredit
        CreditHours = PreviousDebit
        Cost = Hourly
        NonTax = PreviousRemainder
        ' frmInMasterItemMod (which boxes a kind uses).
        flat_amount = BlankLine
        flat_quantity = DescriptionOnly
        minutes_to_amount_direct = Period
        hundredths_to_amount_direct = PeriodBeginningDate
        days_to_amount_direct = PeriodEndingDate
        fixed_fee = Fixed
        fixed_fee_add_to_sub_total = Variable
        specific_percentage_amount = PreviousDebit
        specific_percentage_amount_add_to_sub_total = PreviousRemainder
        specific_rate_quantity_summary = FixedCountAndRate
        amount_specific_quantity = FixedCountAndAmount
        percentage_admin_fee = BalanceForward
        asked_when_billed_add_percentage_to_total = PreviousCredit
        rate_multiplied_by_quantity = Hourly
        percentage_of_total = ManualCount
        minutes_to_hundredths_conversion_direct = AmountPerPayrollRecord
        minutes_to_days_conversion_direct = AmountPerPayrollCheck
        minutes_to_units_conversion_direct = AmountPerPayrollDD
        percentage_of_firstname_only = AmountPer1099Record
        percentage_of_firstname_only_flat_minimum = AmountPer1099Check
        amount_of_transaction_number = AmountPer1099DD
        ' Names the database part (007) uses; new ones numbered after the members above.
        BasicService = 100000
        Credit = 100001
        FormCheck = 100002
        FormDirectDeposit = 100003
        FormRecord = 100004
        HourlyRate = 100005
        PayrollCheck = 100006
        PayrollDirectDeposit = 100007
        PayrollRecord = 100008
        PeriodBegining = 100009
        PeriodCaption = 100010
        PeriodEnding = 100011
        PreviousBalance = 100012
    End Enum

    Public Enum InSort
        None = 0
        Number_Ascending = 1
        Number_Descending = 2
        Date_Ascending = 3
        Date_Descending = 4
        Total_Ascending = 5
        Total_Descending = 6
        ' Names the invoice list (008) uses.
        NumberAscending = Number_Ascending
        NumberDescending = Number_Descending
        DateAscending = Date_Ascending
        DateDescending = Date_Descending
        TotalAscending = Total_Ascending
        TotalDescending = Total_Descending
    End Enum

    Public Enum IncAnchor
        ''' <summary>
        ''' RegularWages through PieceWork share 1 to 4 with CmpAnchor; from 5 on the two enums
        ''' diverge (Salary here, Rent there).
        ''' </summary>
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
        ' Names the database part (007) uses; new ones numbered after the members above.
        Code = 1001
        FirstName = 1002
        Initials = 1003
        LifeInsuranceOver50k = 1004
        MealsFurnished = 1005
        Name = 1006
        NonTaxedReimbursements = 1007
        PayRate = 1008
        PayRate2 = 1009
        PayRate3 = 1010
        ShortName = 1011
        ThirdPartySickPay = 1012
        ThirdPartySickPayNT = 1013
        ' Names the setup program (015) uses; the InAb (Colombian works) export's anchors
        ' match no item the database seeds.
        Running = RegularWages
        Overtime50 = OvertimeWages
        Overtime100 = DoubletimeWages
        Aiu_a = 2001
        Aiu_d = 2002
        Aiu_l = 2003
        Imprev = 2004
        Invtec = 2005
        Other = 2006
        RetEtc = 2007
        RetFte = 2008
        RetIva = 2009
        RetPartial = 2010
        Vac_amor = 2011
        Vac_pe = 2012
        Vac_rea = 2013
        Rend = 2014
    End Enum

    Public Enum IncCalculation
        Hourly = 1
        Piece = 2
        Salary = 3
        Variable = 4
        Fixed = 5
        PercentOfSales = 6
        HourlyNoCount = 7
        HoursAndAmount = 8
        AmountRate = Hourly
        AmountRep = HourlyNoCount
        Amount = HoursAndAmount
        Pieces = Piece
        SalesOnly = PercentOfSales
        ' Names the database part (007) uses; new ones numbered after the members above.
        FixedAmount = 9
        Leave = 10
        Other = 11
        PieceWork = 12
        ' Names other files use (mostly 014), each mapped from the Select Case groups it stands in
        ' (rate-based: Hourly, Piece, PercentOfSales, HourlyNoCount; amount-based: Fixed, Salary,
        ' Variable, HoursAndAmount).
        Gross = Hourly
        Hours = Hourly
        Units = Piece
        FlatAmount = HoursAndAmount
        HrsRate = Hourly
        UnitRate = Piece
        TransRate = PercentOfSales
        TransNT = HourlyNoCount
        CheckOnly = Fixed
        CalcAddBack = Salary
        Deducting = Variable
        BasisRate = Salary
        AmountTimesUnits = Hourly
        PayRateTimesUnits = Piece
        ScheduleAmountTimesUnits = PercentOfSales
        ScheduleRateTimesUnits = HourlyNoCount
        calcHourlyAmount = Hourly
        calcHourlyRate = Piece
        calcSalary = PercentOfSales
        calcSalary55 = HourlyNoCount
        calcBonus = Fixed
        calcCommission = Salary
        calcOther = Variable
        calcReimbursement = HoursAndAmount
        HoursAndRate = Hourly
        UnitAndRate = Piece
        HoursAndRateNoHours = HourlyNoCount
        FixedAnnual = Salary
        VariableAmount = Variable
        HourAndAmount = HoursAndAmount
        HourlyRate = Hourly
        PieceRate = Piece
        PercentageSales = PercentOfSales
        HourlyRateNoUnpaidHours = HourlyNoCount
        HoursTimesMonthRate = HourlyNoCount
        Tips = PercentOfSales
        Overtime = HourlyNoCount
        DoubleTime = PercentOfSales
        Rate = Hourly
        RateMult = Piece
        RateSupp = PercentOfSales
        FlatRate = Fixed
        RateHrly = Salary
        FlatHrly = Variable
        FixedAmountPerHour = Hourly
        UnitsAtRate = Piece
        PercentPerHour = PercentOfSales
        CommissionPerHour = HourlyNoCount
        VacationPaidOutPerHour = HoursAndAmount
        StandardTimeA = Piece
        StandardTimeB = PercentOfSales
        HourlyTime = HourlyNoCount
        ComposedA = Salary
        ComposedC = Variable
        ComposedNH = HoursAndAmount
        HoursXRateEquHours = Hourly
        PiecesXRateEquPieces = Piece
        PercentGrossSales = PercentOfSales
        CompGrant = HourlyNoCount
        IncomeXPercentEquHours = HoursAndAmount
        Manual = Salary
        NonMonetary = Fixed
        IncomeXPercent = Variable
        cpIncHourly = Hourly
        cpIncSalary = HourlyNoCount
        cpIncPiece = Piece
        cpIncTipsPercent = PercentOfSales
        TmStdHourRate_Calculation = Hourly
        TmShfHourRate_Calculation = HourlyNoCount
        TmPiece_Calculation = Piece
        TmStdSalesComm_Calculation = PercentOfSales
        SSN = Hourly
        Cust = Piece
        Extern = PercentOfSales
        HoursGrowSalesPct = Hourly
        HoursSalesAmnt = HoursAndAmount
        HoursNoAmnt = HourlyNoCount
        PiecesGrowSalesPct = Piece
        SalesGrowHoursPct = PercentOfSales
        AddHours = Hourly
        AddRate = Piece
        CompUnit = PercentOfSales
        CompPeriod = HourlyNoCount
        BaseSalary = Piece
        CostPerFlatAmt = HourlyNoCount
        PercentOfGross = PercentOfSales
        [Default] = Hourly
        VARRATE = HourlyNoCount
        RATES = HoursAndAmount
        SOURCERATE = PercentOfSales
        AsHours = Hourly
        EstimatorPay = HourlyNoCount
        DdEstimatorPieceRate = HoursAndAmount
        VacationPay = Piece
        SickPay = PercentOfSales
        Regular = Hourly
        FixedAccrual = HoursAndAmount
        Daily = HoursAndAmount
        RegularFrozen = HoursAndAmount
        OT = HourlyNoCount
        Vacation = Piece
        cSalAddOn = Hourly
        cSalPercent = Piece
        cTipAddOn = PercentOfSales
        cTipPercent = HourlyNoCount
        cSalHourly = Salary
        NotChanging = Variable
        ByHour = Hourly
        PerUnits = Piece
        ByPercentage = PercentOfSales
        OneTime = HourlyNoCount
        BySalary = Salary
        FixedWithHours = HoursAndAmount
        ' The export setup (frmExAccountSetup_CaltaNor) splits wage and tip incomes of programs and
        ' managers; no calculation above stands for these, so they are numbered after the members above.
        IncomeProgram = 20
        ManagerIncome = 21
        CalculatedIncome = 22
        CalculatedManagerIncome = 23
        ManagerTips = 24
        CalculatedTips = 25
        CalculatedManagerTips = 26
    End Enum

    Public Enum InputMode As Byte
        AlphaNumeric = 0
        DatePicker = 1
        DateMode = DatePicker
        ' Names the database part (007) uses; new ones numbered after the members above.
        Text = 2
    End Enum

    Public Enum InvActivity
        Active = 1
        NonActive = 2
    End Enum

    Public Enum InvActivitySort
        CoByDateByNum = 1
        InvNum = 2
        InvDate = 3
    End Enum

    Public Enum InvAnchor
        Period = 1
        PeriodBeginingDate = 2
        PeriodEndingDate = 3
        BalanceForward = 4
        HourlyRate = 5
        BasicService = 6
        PayrollRecordsProcessed = 7
        PayrollChecksPrinted = 8
        PayrollDDProcessed = 9
        Form1099RecordsProcessed = 10
        Form1099ChecksPrinted = 11
        Form1099DDProcessed = 12
        Credit = 13
        PaymentReceived = 14
        BlankLine = 15
    End Enum

    Public Enum InvFrmRtn
        MainFrm = 1
        CoOptFrm = 2
        CoSetFrm = 3
        InvLstFrm = 4
    End Enum

    Public Enum InvIdentRL
        ''' <summary>
        ''' Numbered consecutively from 35000 to 35007; the next identifier would be 35008.
        ''' </summary>
        Inv_DefaultSetup = 35000
        Inv_Email = 35001
        Inv_Paper = 35002
        Inv_DisplayOnly = 35003
        Inv_Dates = 35004
        Inv_GlbPrintInvNum = 35005
        Inv_CoPrintInvNum = 35006
        Inv_PrintNote = 35007
        ' Names the database part (007) uses; new ones numbered after the members above.
        Invoice = 35008
    End Enum

    Public Enum InvLevel
        CompanyLevel = 1
        GlobalLevel = 2
    End Enum

    Public Enum InvMemoTerms
        InvCo = 1
        InvDef = 2
        Manual = 3
        EditMemo = 4
        EditTerms = 5
        Modified = 6
    End Enum

    Public Enum InvSort
        NoEffect = 0
        InvAlphaNum = 1
        InvDateNum = 2
        InvAmount = 3
        ''' <summary>
        ''' NoEffect to InvAmount pick the sort field. From 20, each order is a pair with ascending
        ''' even and descending odd (AlphaNumAsc 20, AlphaNumDec 21).
        ''' </summary>
        AlphaNumAsc = 20
        AlphaNumDec = 21
        NumAsc = 22
        NumDec = 23
        DateAlphaNumAsc = 24
        DateAlphaNumDec = 25
        DateNumAsc = 26
        DateNumDec = 27
        AmtAsc = 28
        AmtDec = 29
        ActualOrderAsc = 30
        ActualOrderDec = 31
    End Enum

    Public Enum KeyAction As Byte
        None = 0
        TimeCalc = 1
        NumberCalc = 2
        TimeOrNumber = 3
        LoadCalculator_TotalBox = TimeCalc
        LoadCalculator_Numeric = NumberCalc
    End Enum

    Public Enum LvAnchor As Short
        ''' <summary>
        ''' As Short; UserDefined at 1000 fits the range, which tops out at 32,767.
        ''' </summary>
        None = 0
        Vacation = 1
        Sick = 2
        Personal = 3
        UserDefined = 1000
        ' Names the database part (007) uses; new ones numbered after the members above.
        Number = 1001
        OpenDate = 1002
        [Type] = 1003
    End Enum

    Public Enum LvEarnCalculation As Short
        None = 0
        ByPeriod = 1
        ByHour = 2
        ByPercentageOfIncome = 3
        OnAnniversary = 4
        ' Names the database part (007) uses; new ones numbered after the members above.
        EveryHour = 5
    End Enum

    Public Enum LvUseCalculation As Short
        None = 0
        ByHour = 1
        ByAmount = 2
        Added = 3
        PreDeductHrs = 1001
        ' Names the database part (007) uses; new ones numbered after the members above.
        HoursOnCheck = 1002
    End Enum

    Public Enum LvUseEarn As Byte
        Earn = 1
        Use = 2
    End Enum

    Public Enum MMCoOption
        One = 1
        Many = 2
    End Enum

    Public Enum MMNotification
        Email = 1
        Postal = 2
    End Enum

    Public Enum MMPreparerCode
        AccountingFirm = 1
        SelfPrepared = 2
        ServiceBureau = 3
        ParentCompany = 4
        Other = 5
    End Enum

    Public Enum MagMediaType
        ICESA = 1
        MMREF = 2
        XML = 3
    End Enum

    Public Enum NewCoStatus
        OK = 0
        NoName = 1
        NoFile = 2
        FileExists = 3
        CantCreateFile = 4
        NewDirRefused = 5
        NewDirFailed = 6
        NoIdFound = 7
        NoSeedFile = 8
        NoDatabaseName = 9
        UnanticipatedError = 10
        InvalidDBName = 11
        DBExists = 12
        ' Names the database part (007) uses; new ones numbered after the members above.
        COMPANY_MANDATORY = 13
        DONE = 14
        FILE_ERROR = 15
        FILE_EXISTS = FileExists
        FILE_INVALID = 16
        FILE_MANDATORY = 17
    End Enum

    Public Enum OpenCoCaller
        LastOpen = 1
        LastFour = 2
        CommandLine = 3
        Selection = 4
        IsNew = 5
        Menu = 6
        Browse = 7
        Restore = 8
        Permission = 9
        DirectDeposit = 10
        PreviouslyOpen = 11
        InternalProcess = 12
    End Enum

    Public Enum OpenCoResults
        AlreadyOpen = 1
        OK = 2
        BadPassword = 3
        OpenFailed = 4
        NoPermission = 5
        VersionConflict = 6
    End Enum

    Public Enum Orientation
        None = 0
        Up = 1
        Down = 2
        Left = 3
        Right = 4
        nUp = Up
        nDown = Down
    End Enum

    Public Enum PasswordOption
        ''' <summary>
        ''' None is 1, not 0; an unset PasswordOption holds 0, which names no member.
        ''' </summary>
        None = 1
        Required = 2
        Logon = 3
    End Enum

    Public Enum PasswordType
        System = 1
        Company = 2
        Administrator = 3
        User = 4
    End Enum

    Public Enum PayrollFactor
        Income = 1
        Tax = 2
        Deduction = 3
        CompensationMISC = 4
        CompensationDIV = 5
        CompensationINT = 6
        CompensationR = 7
        Tax1099 = 10
        Deduction1099 = 11
        CheckingAccount = 12
        DepositType = 13
        LeaveType = 14
    End Enum

    Public Enum PayrollSequence
        ''' <summary>
        ''' Cancel is 0, so an unset PayrollSequence means Cancel.
        ''' </summary>
        Cancel = 0
        MoveNext = 1
        MoveBack = 2
        ''' <summary>
        ''' Continue is a Visual Basic keyword, so the member name is bracketed here; callers still
        ''' write PayrollSequence.Continue.
        ''' </summary>
        [Continue] = 3
        Void = 4
        Delete = 5
    End Enum

    Public Enum PySwitches
        ''' <summary>
        ''' Zero is CheckPrinted, so a variable left at its default reads as CheckPrinted, not as
        ''' "no switch".
        ''' </summary>
        CheckPrinted = 0
        DDProcessed = 1
        Exported = 2
    End Enum

    Public Enum RegisterSort
        ByNumber = 1
        ByDate = 2
        ByPayee = 3
        ByType = 4
    End Enum

    Public Enum RegisterSource
        PayrollCheck = 1
        PayrollDD = 2
        Form1099Check = 3
        Form1099DD = 4
        TaxDepositCheck = 5
        TaxDepositEFTPS = 6
        DeductionPaymentCheck = 7
        DeductionPaymentDD = 8
        Account = 100
        Total = 101
    End Enum

    Public Enum ReportCode
        ''' <summary>
        ''' None is 0 and each code after it is a single bit, up to 16384; a combination prints as a
        ''' number, since the enum has no Flags attribute.
        ''' </summary>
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
        ' Names the database part (007) uses; new ones numbered after the members above.
        DepCare = 32768
        E1 = 65536
        E2 = 131072
        NonTaxed = 262144
        Regular = 524288
        ThirteenQ = 1048576
        USE_CkHr = 2097152
        USE_Reimb = 4194304
        USE_W2_Unique = 8388608
        Unknown = 16777216
        cW2Code_Null = 33554432
        cW2Code_StateDisabilityInsEmployee = 67108864
    End Enum

    Public Enum SelectFrom As Byte
        None = 0
        Employees = 1
        Recipients = 2
        Payroll = 3
        Form1099 = 4
        Deposits = 5
        Payments = 6
        EmW2Item = 7
        Checks = 8
    End Enum

    Public Enum Selection As Byte
        ByEmployeeGroup = 1
        ByRecipientGroup = 2
        ByDepartment = 3
        ByJobCode = 4
        ByJobClass = 5
        ByJobCategory = 6
    End Enum

    ''' <summary>
    ''' The setup program's (015) names: aCoCmp anchors a recipient's 1099 form takes (SS is no
    ''' anchor the database seeds), aCoDpo.TaxDed, and the payer of a deposit line.
    ''' </summary>
    Public Enum Distributable
        Income = CmpAnchor.OtherIncome
        Expense = CmpAnchor.Rent
        Retirement = CmpAnchor.Distribution
        NEC = CmpAnchor.NonEmployee
        SS = 60
    End Enum

    Public Enum PaTaxDed
        Tax = TaxDed.Tax
        Ded = TaxDed.Deduction
    End Enum

    Public Enum PaTaxDedPayer
        Employee = DedPayer.Employee
        Company = DedPayer.Company
    End Enum

    Public Enum ShiftMethod
        Multiply = 1
        Add = 2
        ' Names the setup program (015) uses.
        Percent = Multiply
    End Enum

    Public Enum TaxAnchor
        Fed = 1
        FedAdd = 2
        FedFixed = 3
        FedBackup = 4
        State = 100
        StateAdd = 101
        StateFixed = 102
        EarlyWithdrawal = 300
        InvestmentExpenses = 301
        UserDefined = 1000
        ' Names the database part (007) uses; new ones numbered after the members above.
        AdditionalWithholding = 1001
        Binder = 1002
        Code = 1003
        Early_Penalty = 1004
        Fed_Tax = 1005
        Fed_Tax_Addl = 1006
        Invest_Expense = 1007
        Rate = 1008
        State_Tax_Addl_TxBl = 1009
        State_Tax_TxBl = 1010
        WithholdingExMedicare = 1011
        ' Names the setup program (015) uses.
        FederalTax = Fed
        StateTax = State
        ' Names the database part (007) uses; new ones numbered after the members above.
        MdIncome = 1012
    End Enum

    Public Enum TaxCalculation
        Federal = 1
        State = 2
        Percent = 3
        Variable = 4
        Fixed = 5
        Hourly = 6
        FederalFormula = Federal
        StateFormula = State
        PercentOfCompensation = Percent
        VariableAmount = Variable
        FixedAmount = Fixed
        HourlyRate = Hourly
        ' Names the database part (007) uses; new ones numbered after the members above.
        DefaultCalculation = 7
        ManualCalculation = 8
        NA_Use_Ded_Id = 9
        ' Names the setup program (015) uses.
        Amount = Fixed
        Rate = Percent
    End Enum

    Public Enum TaxDed
        None = 0
        Tax = 1
        Deduction = 2
        Other = 3
        ' Names the database part (007) uses; new ones numbered after the members above.
        Ded = Deduction
        Expense = 4
        IsDed = Deduction
        Unused = 5
        cTaxDed_StateUnemployment = 6
    End Enum

    ''' <summary>
    ''' These are codes, not bit flags, and Or-ing them does not make a set. For example,
    ''' PyViewEmployee (16) Or ExportData (8) gives 24, which is PyModifyEmployee. Payroll
    ''' permissions step by 8 from 16 and 1099 permissions step by 8 from 128. The list-report
    ''' entries, 65 and 177, sit one past the entry before them.
    ''' </summary>
    Public Enum UserPermission
        OpenCompany = 1
        ModifyCompany = 2
        BackupData = 3
        ViewDeposits = 4
        ModifyDeposits = 5
        PrintDepositChecks = 6
        ImportData = 7
        ExportData = 8
        PyViewEmployee = 16
        PyModifyEmployee = 24
        PyEnterData = 32
        PyPrintChecks = 40
        PyProcessDD = 48
        PyEmployeeReports = 56
        PyAgReports = 64
        PyListReports = 65
        PaViewRecipient = 128
        PaModifyRecipient = 136
        PaEnterData = 144
        PaPrintChecks = 152
        PaProcessDD = 160
        PaRecipientReports = 168
        PaAgReports = 176
        PaListReports = 177
    End Enum

    Public Enum UserSetting
        Administrator = 1
        AddUser = 2
        AddCompany = 3
        RestoreData = 4
        TabOnEnter = 5
        UseSound = 6
        AutoCapitals = 7
        ShowPrintDialog = 8
        ModifyDDOriginator = 9
        AutoTelephone = 10
        UseAntiAlias = 11
        DirectExport = 12
        SetDefaultPrinter = 13
    End Enum

    Public Enum ValidateDataType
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
        nPostalCode = PostalCode
        PhoneNumber = Telephone
    End Enum

    Public Enum ppExpandExport
        ''' <summary>
        ''' Grouped by hundreds: payroll fields 1 to 19, name and address 100 to 129, job fields
        ''' 200s, file markers 250s, delimiters 500s, adjustments 600s, blank handling 700s, formats
        ''' 8000s, summary and debit/credit choices 9000s.
        ''' </summary>
        PayDate = 1
        PayrollItem = 2
        Hours = 3
        Pieces = 4
        Rate = 5
        Debit = 6
        Credit = 7
        CreditNeg = 8
        Debit_Credit = 9
        AccountNo = 10
        CheckNum = 11
        BeginDate = 12
        EndDate = 13
        Frequency = 14
        Weeks = 15
        RecordNumber = 16
        ExportStartDate = 17
        ExportEndDate = 18
        SystemDate = 19
        FullName = 100
        FirstName = 101
        MiddleName = 102
        MiddleInitial = 103
        LastName = 104
        Suffix = 105
        Street1 = 106
        Street2 = 107
        AddressCombined = 108
        City = 109
        State = 110
        PostalCode = 111
        CityStateZip = 112
        Country = 113
        EmNumber = 114
        SSAN = 115
        FEIN = 116
        FormType = 117
        RcAccountNo = 118
        ContractTitle = 119
        Badge = 120
        Custom0 = 121
        Custom1 = 122
        Custom2 = 123
        Custom3 = 124
        Custom4 = 125
        Custom5 = 126
        Custom6 = 127
        Custom7 = 128
        Custom8 = 129
        Department = 200
        DepartAbbreviation = 201
        JobCode = 202
        JobCodeAbbreviation = 203
        JobClass = 204
        JobClassAbbreviation = 205
        JobCategory = 206
        JobCategoryAbbreviation = 207
        EOF = 250
        BOF = 251
        EOR = 252
        SOR = 253
        RcName = 300
        SortEmployee = 400
        SortPayrollItems = 401
        DelimiterComma = 500
        DelimiterTab = 501
        DelimiterSemicolon = 502
        DelimiterSpace = 503
        DelimiterNone = 504
        DelimiterOther = 505
        AdjDONot = 600
        AdjByEm = 601
        AdjByFile = 602
        ExportAsIs = 700
        ExportAsBlank = 701
        ExportAsSelectedText = 702
        DateYYYYMMDD = 8000
        DateYYYYMMDDSlashes = 8001
        LastFirstMNoComma = 8002
        SummaryJobOne = 9001
        SummaryJobMulti = 9002
        DetailEm = 9003
        AllCredits = 9004
        AllDebits = 9005
        IncomeDebit = 9006
        IncomeCredit = 9007
        TaxDedDebit = 9008
        TaxDedCredit = 9009
        NonRateIncDebit = 9010
        NonRateIncCredit = 9011
        RateIncDebit = 9012
        RateIncCredit = 9013
        TaxOnlyDebit = 9014
        TaxOnlyCredit = 9015
        DedOnlyDebit = 9016
        DedOnlyCredit = 9017
        NetPay = 9018
    End Enum

#End Region

#Region " International "

    Public Enum StateSet
        ''' <summary>
        ''' IncludeAll is 100 and not a sum of the other members, so compare it by equality.
        ''' </summary>
        IncludeUS = 1
        IncludeCanada = 2
        IncludeUSPlusMU = 3
        IncludeAll = 100
        All = IncludeAll
        ' Names 008's state pickers use.
        UsaOnly = IncludeUS
        USAPlus = IncludeUSPlusMU
        StatesAndProvinces = IncludeCanada
    End Enum

#End Region

#Region " Appearance "

    ''' <remarks>Do Not Change Order Of These Enums, Table Key In Database</remarks>
    Public Enum FormatName
        ''' <summary>
        ''' The members from here to PrefixFirstMiddleLastSuffix take implicit values 1 through 11,
        ''' each one more than the line above. Inserting or reordering a line renumbers every later
        ''' member in the run and breaks its stored table key, so give any new format an explicit
        ''' value.
        ''' </summary>
        FLast = 1
        FMLast
        FirstLast
        FirstMLast
        PrefixFirstMLast
        FirstMLastSuffix
        PrefixFirstMLastSuffix
        FirstMiddleLast
        PrefixFirstMiddleLast
        FirstMiddleLastSuffix
        PrefixFirstMiddleLastSuffix

        ''' <summary>
        ''' LastF is 20, so the implicit members that follow run 21 to 26, ending with
        ''' LastSuffixFirstMiddle at 26.
        ''' </summary>
        LastF = 20
        LastFM
        LastFirst
        LastFirstM
        LastFirstMiddle
        LastSuffixFirstM
        LastSuffixFirstMiddle

        ''' <summary>
        ''' Set explicitly to 17, inside the gap between 11 and 20, so it collides with neither
        ''' implicit run; its place in the list does not reflect its value.
        ''' </summary>
        LastFirstNoComma = 17

        ''' <summary>
        ''' FMLast_NoPunc is 100 and the next four lines follow implicitly as 101 to 104, ending
        ''' with FLast_NoPunc at 104.
        ''' </summary>
        FMLast_NoPunc = 100
        LastFirstM_NoPunc
        LastFM_NoPunc
        LastFirst_NoPunc
        FLast_NoPunc
        ' cUser's name for "Last, First Middle".
        LastFirst_Middle = LastFirstMiddle
        ' Names the setup program (015) uses.
        MiFmLFm_FL = FirstMiddleLast
        LastFirstMidPre = LastFirstMiddle
    End Enum

#End Region

#Region " Reports "

#Region " Positioning "

    Public Enum Round As Byte
        ''' <summary>
        ''' Values are choices, not rounding units: Dollar is 2 and Tenth is 5.
        ''' </summary>
        OneCent = 1
        Dollar = 2
        TruncateToCents = 3
        TruncateToDollars = 4
        Tenth = 5
    End Enum

    Public Enum JobType As Byte
        ''' <summary>
        ''' No explicit values: None is 0, Department 1, JobCode 2, JobClass 3, JobCategory 4.
        ''' Breakout and Selection give Department 3, so convert between these enums by name, not by
        ''' number.
        ''' </summary>
        None
        Department
        JobCode
        JobClass
        JobCategory
    End Enum

#End Region

    Public Enum RpAllowableDates
        All = 1
        Month = 2
        Quarter = 3
        PayDate = 4
        UpToQuarter = 5
        QuarterAndAnnual = 6
        TimeDate = 7
    End Enum

    Public Enum RpContributionItem As Short
        ''' <summary>
        ''' Each item is followed by its year-to-date form at the next number: the period item is
        ''' odd and its YTD is even (Hours 3, HoursYTD 4).
        ''' </summary>
        Income = 1
        IncomeYTD = 2
        Hours = 3
        HoursYTD = 4
        Contribution = 5
        ContributionYTD = 6
        Match = 7
        MatchYTD = 8
        CombinedContribution = 9
        CombinedContributionYTD = 10
        ' Names the database part (007) uses; new ones numbered after the members above.
        Title_MontantInvestir = 11
        Title_PU = 12
        TotalFunded1 = 13
        TotalFunded2 = 14
        _FundedA1 = 15
        _FundedP1 = 16
    End Enum

    Public Enum RpDefaultDates
        Month = 1
        Quarter = 2
        PayDate = 3
        Range = 4
        Annual = 5
        TimeDate = 6
    End Enum

    Public Enum RpDelimiter As Byte
        ''' <summary>
        ''' Tab is 0, so an RpDelimiter left unset means Tab.
        ''' </summary>
        Tab = 0
        Comma = 1
        Semicolon = 2
        Space = 3
    End Enum

    Public Enum RpFormOption
        None = 0
        GenerateForm = 1
        GenerateBlank = 2
        FillInForm = 3
        FillInPreaddressed = 4
        WorkSheet = 5
        GenerateFacsimile = 6
        ' Names the database part (007) uses; new ones numbered after the members above.
        Both = 7
        ContinuousPrint = 8
        Printed = 9
    End Enum

    Public Enum RpIdentifier
        ''' <summary>
        ''' Values are grouped by prefix (PD_ in the 100s, SM_ 300s, CM_ 400s, MN_ 500s, DP_ 600s,
        ''' TX_ from 1000, TS_ from 10001, CN_ from 11000). Lines are not in numeric order
        ''' (PD_Overview at 109 comes after the 110s), so check a new number against the whole list,
        ''' not just the neighbouring lines.
        ''' </summary>
        None = 0
        DefaultReport = 1
        PreviewReport = 2
        PD_PayDates = 100
        PD_Totals = 101
        PD_Deposit = 102
        PD_GeneralLedger = 103
        PD_Summary = 104
        PD_Details = 105
        PD_Records = 106
        PD_CheckRegister = 107
        PD_GeneralLedger_Dept = 108
        PD_PayDates_1099 = 110
        PD_Totals_1099 = 111
        PD_Deposit_1099 = 112
        PD_Summary_1099 = 114
        PD_Details_1099 = 115
        PD_Records_1099 = 116
        PD_Overview = 109
        PD_Overview_1099 = 110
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
        SM_Overview_1099 = 350
        SM_User0_1099 = 360
        SM_User1_1099 = 361
        SM_User2_1099 = 362
        SM_User3_1099 = 363
        SM_ByRecipient0 = 370
        SM_ByRecipient1 = 371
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
        MN_AddressList_1099 = 550
        MN_BirthDayList_1099 = 551
        MN_Terminated_1099 = 552
        MN_User0_1099 = 560
        MN_User1_1099 = 561
        MN_User2_1099 = 562
        MN_User3_1099 = 563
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
        TX_Status = 1000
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
        TX_LocalCombined = 1601
        TX_LocalWH = 1602
        TX_LocalByEmployee = 1603
        TX_LocalByEmployeeWithAddress = 1604
        DN_Status = 1800
        DN_LiabilityByDpo = 1802
        DN_LiabilityByDed = 1804
        DN_Retirement = 1806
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
        CK_Check = 2200
        CK_Summary = 2201
        CK_Email = 2203
        LV_SummaryReports = 2300
        LV_Summary = 2301
        LV_Balances = 2302
        LV_Details = 2303
        TM_Dates = 2400
        TM_Detail_Daily = 2401
        TM_Detail_Employee = 2402
        TM_Summary = 2403
        TM_CertifiedPayroll = 2450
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
        IN_Invoice = 2700
        TL_LogOnSummary = 2800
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
        CN_US_Form940 = 11000
        CN_US_Form941 = 11002
        CN_XX_UI = 12000
        CN_XX_WageList = 12001
        CN_XX_WH = 12002
        ' Names the database part (007) uses; new ones numbered after the members above.
        Abstr_101 = 21256
        Abstr_101_NoCo = 21257
        AppreciationAsset = 21258
        AppreciationLiquidity = 21259
        Asset = 21260
        Asset3 = 21261
        AssetCmp = 21262
        AssetsCAI = 21263
        AssetsCAICmp = 21264
        AssetsDotationExtra = 21265
        AssetsDotationGenera = 21266
        AssetsKA = 21267
        AssetsKACmp = 21268
        AssetsPM = 21269
        AssetsPMCmp = 21270
        AssetsPrestat = 21271
        AssetsPrestatCmp = 21272
        Bank = 21273
        BankExtra = 21274
        BankTransferDone = 21275
        Batch = 21276
        BenefeciaryBeneficiary = 21277
        BenefeciaryBeneficiary2 = 21278
        BenefeciaryFiscalYear = 21279
        CheckBook = 21280
        Company = 21281
        CompanyCmp = 21282
        Company_ = 21283
        CompteSums = 21284
        CompteSums2 = 21285
        CompteSums2Cmp = 21286
        CompteSums3 = 21287
        CompteSums4 = 21288
        CompteSums5 = 21289
        CompteSums5Cmp = 21290
        CompteSumsCmp = 21291
        Costs = 21292
        CurrentTaxPayable = 21293
        DedPayMethod = 21294
        DedicateSummary = 21295
        DedicateSummary2 = 21296
        DelinTaxPayable = 21297
        DpoPayMethod = 21298
        EmplExpRptMastheadCo = 21299
        EmplExpRptMastheadDiv = 21300
        EmplExpRptMastheadJob = 21301
        Employee = 21302
        EmployeeSummary = 21303
        EmployeeSummary2 = 21304
        EmployeeSummary3 = 21305
        EmployeeTitle = 21306
        EmployeeTitleCmp = 21307
        ExpenseAccount = 21308
        ExpenseBudget = 21309
        HQMastheadCo = 21310
        HQMastheadDiv = 21311
        HQMastheadJob = 21312
        IN_Master = 21313
        IQTaxPayable = 21314
        Income = 21315
        Income2 = 21316
        Income3 = 21317
        IncomeCmp = 21318
        IncomeTax = 21319
        InterestExpense = 21320
        Invested = 21321
        InvestedCmp = 21322
        Invoice = 21323
        InvoiceCmp = 21324
        LbCost = 21325
        LbTime = 21326
        LiabilityAccount = 21327
        Liquidative = 21328
        LiquidativeAccount = 21329
        LiquidativeCmp = 21330
        Livret = 21331
        LongCompany = 21332
        LongEmployee = 21333
        PayDate = 21334
        Payroll = 21335
        Payroll2021 = 21336
        PenaltyExpense = 21337
        PensionDistributed = 21338
        PensionDistributedCmp = 21339
        PensionNonDistributed = 21340
        PensionNonDistributedCmp = 21341
        PurchaseExtra = 21342
        PurchaseExtraCmp = 21343
        QuantinizedMini = 21344
        QuantinizedMiniCmp = 21345
        Quotation = 21346
        RpAddressList = 21347
        RpBirthday = 21348
        RpCombined1099Overview = 21349
        RpCombined1099Supplemental = 21350
        RpCombined1099Supplemental_1 = 21351
        RpCombined1099Supplemental_2 = 21352
        RpCombined1099Supplemental_3 = 21353
        RpCombinedIncome = 21354
        RpCombinedOverview = 21355
        RpCombinedSupplemental = 21356
        RpCombinedSupplemental_1 = 21357
        RpCombinedSupplemental_2 = 21358
        RpCombinedSupplemental_3 = 21359
        RpCombinedSupplemental_4 = 21360
        RpCombinedSupplemental_5 = 21361
        RpCombinedTax = 21362
        RpCustomList_1 = 21363
        RpCustomList_2 = 21364
        RpDepartment = 21365
        RpDepartment_1 = 21366
        RpDepartment_2 = 21367
        RpDepartment_3 = 21368
        RpDepartment_4 = 21369
        RpDepartment_5 = 21370
        RpDepartment_Ext_1 = 21371
        RpDepartment_Ext_2 = 21372
        RpDeptOverview = 21373
        RpF1099Overview = 21374
        RpF1099SummaryRec = 21375
        RpF1099SummaryTranDate = 21376
        RpF1099SummaryTranRec = 21377
        RpF1099Supplemental = 21378
        RpF1099Supplemental_1 = 21379
        RpF1099Supplemental_2 = 21380
        RpF1099Supplemental_3 = 21381
        RpF1099_AddressList = 21382
        RpF1099_Birthday = 21383
        RpF1099_Department = 21384
        RpF1099_Department_1 = 21385
        RpF1099_Department_2 = 21386
        RpF1099_Department_3 = 21387
        RpF1099_Department_4 = 21388
        RpF1099_Department_5 = 21389
        RpF1099_Department_Ext_1 = 21390
        RpF1099_Department_Ext_2 = 21391
        RpF1099_DeptOverview = 21392
        RpF1099_JobOverview = 21393
        RpF1099_Supplemental = 21394
        RpF1099_Supplemental_1 = 21395
        RpF1099_Supplemental_2 = 21396
        RpF1099_Supplemental_3 = 21397
        RpF1099_Terminated = 21398
        RpJobOverview = 21399
        RpLastRaise = 21400
        RpNewHire = 21401
        RpPayrollIncome = 21402
        RpPayrollOverview = 21403
        RpPayrollSubjectWages = 21404
        RpPayrollSubjectWagesByEmp = 21405
        RpPayrollSummaryEmp = 21406
        RpPayrollSummaryTranDate = 21407
        RpPayrollSummaryTranEmp = 21408
        RpPayrollSupplemental = 21409
        RpPayrollSupplemental_1 = 21410
        RpPayrollSupplemental_2 = 21411
        RpPayrollSupplemental_3 = 21412
        RpPayrollSupplemental_4 = 21413
        RpPayrollSupplemental_5 = 21414
        RpPayrollTax = 21415
        RpSupplemental = 21416
        RpSupplemental_1 = 21417
        RpSupplemental_2 = 21418
        RpSupplemental_3 = 21419
        RpSupplemental_4 = 21420
        RpSupplemental_5 = 21421
        RpTerminated = 21422
        SumDedicated = 21423
        SumDedicatedCmp = 21424
        TaxPayMethod = 21425
        Template = 21426
        TitleExtra = 21427
        TitleExtraCmp = 21428
        Year = 21429
    End Enum

    Public Enum RpItemFamily
        None = 0
        Predefined = 1
        CustomEm = 2
        Income = 3
        IncomeHours = 4
        Tax = 5
        Deduction = 6
        LeaveEarned = 7
        LeaveUsed = 8
        LeaveType = 9
        CustomRc = 10
        Pot = 11
        Management = 12
        Label = 13
        PredefinedText = 14
        Blank = 15
        Compensation = 50
        CompensationHours = 51
        Tax1099 = 52
        Deduction1099 = 53
        Box1099 = 54
        Contribution = 60
        WSIncome = 100
        WSIncomeRate = 101
        WSDeduction = 102
        WSDeductionRate = 103
        WSLeaveEarned = 104
        WSLeaveUsed = 105
        WSLeaveRate = 106
        WSOther = 107
        WSOtherRate = 108
        WSCompensation = 109
        WSCompensationRate = 110
        WSTax = 111
        WSTaxRate = 112
        WSCustomEm = 113
        WSCustomEmRate = 114
        WSCustomRc = 115
        WSCustomRcRate = 116
        BatchIncomeAmount = 200
        BatchIncomeHours = 201
        BatchIncomeRate = 202
        BatchCompensationAmount = 203
        BatchCompensationHours = 204
        BatchCompensationRate = 205
        BatchLeaveEarned = 206
        BatchLeaveUsed = 207
        BatchTaxAmount = 208
        BatchTaxRate = 209
        BatchDeductionAmount = 210
        BatchDeductionRate = 211
        BatchIncomePieces = 212
        BatchIncomeSales = 213
        CertBlank = 300
        CertDeduction = 301
        CertCombined = 302
        ' Names the database part (007) uses; new ones numbered after the members above.
        Anchor = 303
        Anchor2 = 304
        CmpInclude = 305
        CmpInclude2 = 306
        Contributed = 307
        Dedicate = 308
        Dedicate2 = 309
        EmployeeAnchor = 310
        Equation = 311
        Include = 312
        Investor = 313
        Lapse = 314
        Livret = 315
        LongCompanyAnchor = 316
        LongEmployeeAnchor = 317
        Purchase = 318
        Report = 319
        System = 320
        Textual = 321
        Titles = 322
        ' Names the database part (007) uses; new ones numbered after the members above.
        Format = 323
    End Enum

    Public Enum RpLabelItem As Short
        Blank = 0
        AddressFull = 1
        ' Names the database part (007) uses; new ones numbered after the members above.
        Total = 2
        Year = 3
    End Enum

    Public Enum RpManagementItem As Short
        Id = 1
        Name = 2
        SSAN = 3
        EmNumber = 4
        Status = 5
        FederalEIN = 6
        Form1099Type = 7
        SSAN4 = 8
        Street1 = 10
        Street2 = 11
        City = 12
        State = 13
        PostalCode = 14
        Country = 15
        StreetCombined = 16
        DateOfBirth = 20
        Age = 21
        BirthdayReminder = 22
        BirthDay = 23
        Title = 24
        Suffix = 25
        FirstName = 26
        MIddleName = 27
        LastName = 28
        HomePhone = 30
        EmergencyPhone = 31
        SpouseName = 32
        ContactName = 33
        MobilePhone = 34
        EmailAddress = 35
        Race = 36
        Sex = 37
        JobTitle = 40
        Badge = 41
        DateHired = 42
        DateRehired = 43
        DateRaise = 44
        DateEval = 45
        DateTerminated = 46
        TerminationReason = 47
        PeriodSinceRaise = 48
        PeriodSinceEval = 49
        Seniority = 50
        Frequency = 60
        DefaultDepartment = 61
        DefaultJobCode = 62
        DefaultJobClass = 63
        DefaultJobCategory = 64
        NoPay = 65
        RetireAccount = 70
        RetireDateEligible = 71
        RetireDateEnrollment = 72
        Contract = 80
        Account = 81
        DateStart = 82
        DistributionCodes = 83
        TelephoneNumber = 100
        FaxNumber = 101
        LegalName = 102
        Blank = 103
        ' Names the database part (007) uses; new ones numbered after the members above.
        Acquired = 104
        Assets = 105
        AveragePlus = 106
        Borrowing = 107
        Classification = 108
        Company = 109
        Contribution = 110
        Description1 = 111
        Income = 112
        Interests = 113
        Lapse = 114
        Mortgage = 115
        Regularization = 116
        Sum = 117
        Valuation = 118
        Year = 119
        Year3 = 120
    End Enum

    Public Enum RpPredefinedItem As Short
        TotalIncome = 1
        TotalIncomeLessFringe = 2
        TotalIncomeLessReimbursemnts = 3
        NetPay = 4
        TotalHours = 5
        TotalPieces = 6
        TotalSales = 7
        TotalTaxes = 8
        TotalDeductions = 9
        TotalTaxesAndDeductions = 10
        TotalLeaveEarned = 11
        TotalLeaveUsed = 12
        CheckAmount = 13
        DirectDepositAmount = 14
        TotalCompensation = 15
        TotalCompensationMISC = 16
        TotalCompensationDIV = 17
        TotalCompensationINT = 18
        TotalCompensationR = 19
        TotalTaxes_Employee = 20
        TotalTaxes_Company = 21
        Weeks = 22
        CheckNumber = 100
        PayDate = 101
        BeginDate = 102
        EndDate = 103
        ' Names the database part (007) uses; new ones numbered after the members above.
        Address = 104
        Amount = 105
        Comment = 106
        Fax = 107
        Fax2 = 108
        HeadQuarter = 109
        PhoneNumber = 110
        PhoneNumber2 = 111
        Quantity = 112
        SeparatorFull = 113
        Text = 114
    End Enum

    ''' <summary>
    ''' The predefined report totals (RpPredefinedItem) under the names the report items use.
    ''' </summary>
    Public Enum RpBase As Short
        Income = RpPredefinedItem.TotalIncome
        IncomeFrgBnf = RpPredefinedItem.TotalIncomeLessFringe
        IncomeFringe = RpPredefinedItem.TotalIncomeLessReimbursemnts
        NetPay = RpPredefinedItem.NetPay
        Hours = RpPredefinedItem.TotalHours
        Pieces = RpPredefinedItem.TotalPieces
        Sales = RpPredefinedItem.TotalSales
        Tax = RpPredefinedItem.TotalTaxes
        Deduction = RpPredefinedItem.TotalDeductions
        TaxDeduction = RpPredefinedItem.TotalTaxesAndDeductions
        LeaveEarned = RpPredefinedItem.TotalLeaveEarned
        LeaveUsed = RpPredefinedItem.TotalLeaveUsed
        CmpTotal = RpPredefinedItem.TotalCompensation
        CmpMisc = RpPredefinedItem.TotalCompensationMISC
        CmpDiv = RpPredefinedItem.TotalCompensationDIV
        CmpInt = RpPredefinedItem.TotalCompensationINT
        CmpR = RpPredefinedItem.TotalCompensationR
        TaxEm = RpPredefinedItem.TotalTaxes_Employee
        TaxCo = RpPredefinedItem.TotalTaxes_Company
        WeekCounter = RpPredefinedItem.Weeks
    End Enum

    Public Enum RpBaseText As Short
        CheckNumber = RpPredefinedItem.CheckNumber
        PayDate = RpPredefinedItem.PayDate
        CurBegin = RpPredefinedItem.BeginDate
        CurEnd = RpPredefinedItem.EndDate
    End Enum

    ''' <summary>
    ''' Worksheet "other" items, stored with the value of the matching RpManagementItem.
    ''' </summary>
    Public Enum ManagementItem As Short
        ShortSSAN = RpManagementItem.SSAN
        EmployeeNumber = RpManagementItem.EmNumber
        CompanyEIN = RpManagementItem.FederalEIN
        Badge = RpManagementItem.Badge
        HireDate = RpManagementItem.DateHired
        Frequency = RpManagementItem.Frequency
        DefaultDepartment = RpManagementItem.DefaultDepartment
        DefaultJobCode = RpManagementItem.DefaultJobCode
        DefaultJobClass = RpManagementItem.DefaultJobClass
        DefaultJobCategory = RpManagementItem.DefaultJobCategory
        HasNoPay = RpManagementItem.NoPay
        Blank = RpManagementItem.Blank
    End Enum

    ''' <summary>
    ''' The EmRc value of aCoCustom rows: employee fields, and the recipients' (company side) fields.
    ''' </summary>
    Public Enum CustomEmRc
        Employee = EmRc.Employee
        Company = EmRc.Recipient
    End Enum

    ''' <summary>
    ''' Quarter numbers count from 0 (1st = 0, 2nd = 1 …), as cGen.Quarter returns them.
    ''' </summary>
    Public Enum Quarter As Byte
        First = 0
        Second = 1
        Third = 2
        Fourth = 3
    End Enum

    Public Enum RpTitleStyle
        Box = 1
        BoxDouble = 2
        BoxShadow = 3
        GrayBox = 4
        GrayBoxDouble = 5
        GrayBoxShadow = 6
        Classic = 7
        ClassicLine = 8
        ClassicDoubleLine = 9
    End Enum

    Public Enum StackCoverOptions As Short
        IncludeCompanyName = 1
        IncludeStackName = 2
        IncludePeriod = 3
        IncludeListOfReorts = 4
        IncludeCompanyAddress = 5
    End Enum

#End Region

#Region " License "

    Public Enum ProgramFeature
        ''' <summary>
        ''' The members after this one take implicit values: Form1099Mode is 2 and the count runs to
        ''' ReportHeader at 21. The blank lines skip no numbers, and a line inserted anywhere above
        ''' ReportHeader shifts every later feature up by one.
        ''' </summary>
        MultipleUsers = 1
        Form1099Mode
        Departments
        DirectDeposit
        ShiftDifferential
        MagMediaW2
        MagMedia1099
        Invoicing
        MICRChecks
        TimeSheet
        CertifiedPayroll

        ConsolidatedReports

        Prophet21
        CustomFields
        EducationData

        ArchiveCompanies
        CompanyLabels
        ThirdPartyDesignee
        TaxFormPreparer

        ReportStackSets
        ReportHeader

        ' ******** *************************************************************** ********
        ' Plans    ********** Items Below Intended For Future Versions ONLY ********  Plans
        MultipleCompanies = 30
        ''' <summary>
        ''' MultipleCompanies restarts the count at 30, so this run is ExportData 31 through
        ''' WorkSheets 35. Features appended after ReportHeader can use 22 to 29 before they reach
        ''' this range.
        ''' </summary>
        ExportData
        ImportData
        CombinedReports
        ReportStacks
        WorkSheets

        ' The features cProgram.Feature switches on by edition. Department, Import and Export are
        ' the same features as Departments, ImportData and ExportData; the rest run from 40.
        Department = Departments
        Import = ImportData
        Export = ExportData
        Report = 40
        Backup = 41
        Restore = 42
        Utility = 43
        Absence = 44
        AccrueManual = 45
        Accrue = 46
        Benefit = 47
        Compensation = 48
        DisabledAmerican = 49
        GarnishmentFee = 50
        Division = 51
        Employee = 52
        Loan = 53
        Process = 54
        ProcessLoad = 55
        Quarter = 56
        Setup = 57
        MonetaryTable = 58
        ProcessExport = 59
        SchoolDistrict = 60
        SickLeave = 61
        Salary = 62
        State = 63
        ' Check-editor features (005); MICR is MICRChecks.
        MICR = MICRChecks
        HandWriting = 80
        ImagePayWaveI = 81
        ElectronicJournal = 82
        DesignerGeneral = 83
        Source_File_Edit = 84
        ' Names the setup program (015) uses; MultipleTax is no edition's feature.
        MultiCompany = MultipleCompanies
        id09_MultipleTax = 85
    End Enum

    ''' <summary>
    ''' The state of an aCompany row in N09.cmn, on the Status values.
    ''' </summary>
    Public Enum DataState
        Active = Status.Active
    End Enum

    Public Enum EmployeeLimit
        ''' <summary>
        ''' The value is a tier code, not the cap: Max100 is 4 and Unlimited is 7. The employee
        ''' count for a tier has to be mapped from the member and never read from its number.
        ''' </summary>
        None = 0
        Max10 = 1
        Max25 = 2
        Max50 = 3
        Max100 = 4
        Max250 = 5
        Max500 = 6
        Unlimited = 7
        ' The names cProgram and cCo use: the same tiers, plus 200, 1000 and 2000.
        [Nothing] = 0
        Ten = 1
        TwentyFive = 2
        Fifty = 3
        OneHundred = 4
        TwoHundredFifty = 5
        FiveHundred = 6
        Limit_10 = 1
        Limit_100 = 4
        Limit_500 = 6
        Limit_Unlimited = 7
        Limit_200 = 8
        Limit_1000 = 9
        Limit_2000 = 10
    End Enum

    Public Enum ProgramMode
        ''' <summary>
        ''' All is 10, not Payroll Or Form1099 (which would be 3), so All has to be tested by
        ''' equality, not by bits.
        ''' </summary>
        None = 0
        Payroll = 1
        Form1099 = 2
        All = 10
        ' [Nothing] is None; Recruiting is the Form 1099 (recipient, aRc) mode.
        [Nothing] = 0
        Recruiting = 2
        ' Names the database part (007) uses; new ones numbered after the members above.
        Basic = 11
        Business = 12
        ' Names the setup program (015) uses.
        Em = Payroll
        Employee = Payroll
        N09 = Payroll
        id09_Payroll = Payroll
        Rc = Form1099
        Recipent = Form1099
    End Enum

#End Region

#End Region


End Class
