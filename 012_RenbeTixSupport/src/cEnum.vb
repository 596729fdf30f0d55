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
        NotApplicable = 6
    End Enum

    ''' <summary>
    ''' TaxAnchor under the name cDbCompany.UpdateMethods (007) uses.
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
        ' Names the setup program (015) uses; Add, Chg and Del are a record's edit state (Add is
        ' Active, as new records are saved Active), Add2/Chg2 the company status the conversion
        ' leaves, OutOfBusiness a row not carried forward, _Missing a record that is not found (no
        ' row holds it).
        Ok = Active
        Add = Active
        Chg = Modified
        Del = Deleted
        Add2 = Active
        Chg2 = Active
        OutOfBusiness = Deleted
        _Missing = -1
        ' Names 014 gives the members above. Report-setup placeholder items (designers) are Blank;
        ' list items dropped in are IsNew and removed ones Deleted, except in
        ' frmRxLV_Balances_Setup, where a placed item is NW (Active) and a retired one OL (Deleted).
        NotUsed = Blank
        Busy = Blank
        Unassigned = Blank
        NotSet = Blank
        Undefined = Blank
        New_Renamed = Blank
        Unknown = Blank
        Absent = Blank
        NoStatus = Blank
        Total = Blank
        Pending = Deleted
        NotActive = Deleted
        Removed = Deleted
        aDeleted = Deleted
        ToDelete = Deleted
        Cancel = Deleted
        RecordDelete = Deleted
        UNUSED = Deleted
        IsDeleted = Deleted
        Drag = IsNew
        Dropped = IsNew
        NW = Active
        NewRecord = IsNew
        ' TimeEntry (aTm) writes a row only while StartNew, and the timesheet forms and frmTmProcess
        ' read a saved row as Active (1).
        StartNew = Active
        New_ = IsNew
        IsUpdated = Modified
        Modify = Modified
        AccessModify = Modified
        ActiveActive = Active
        aActive = Active
        sActive = Active
        stActive = Active
        OL = Deleted
        Inc = Active
        USED = Active
        DISPLAY = Active
        Update = Active
        Restored = Active
        SendToXDataFile = Active
        ToBeProcessed = Active
        Editable = Active
        success = Active
        ' Records: a pay or payment in force is Active (aPy/aPa Status 1); voided ones Voided.
        Regular = Active
        Actual = Active
        Final = Active
        Paid = Active
        Passed = Active
        Posted = Active
        Added = Active
        ' Delete of a pay record (PayCheck.ToggleHold, PayRecord.ToggleExported) leaves it Deleted.
        OnHold = Deleted
        DDOnly = Deleted
        Void = Voided
        PendingVoid = VoidOnly
        VoidVerified = VoidOnly
        CheckOnly = VoidOnly
        CheckAndDD = VoidAndModify
        UnVoided = VoidAndModify
        Retired = VoidAndModify
        Verified = Modified
        CheckHold = Modified
        OnDemand = Deleted
        Recycled = Deleted
        ' Employees, recipients and companies: Active, Inactive (2, as aEmLv's "Invalid"), Archive.
        sInactive = Inactive
        Inside = Inactive
        Leave = Inactive
        Invalid = Inactive
        Archived = Archive
        Terminated = Archive
        ClosedSale = Archive
        MemoOnly = Archive
        ' EFTPS batch state of a payment: created; ready (frmPmtEFTPSBatchPrep's Set, the New that
        ' Create File selects); exported (the Paid that Create File writes).
        [New] = Open
        Created = IsNew
        Ready = Open
        Exported = Paid
        ' Timesheet rows (TGeneral.GetOverallStatus ranks Error, Processed, Open, Clear): a time record
        ' in force is Active, one processed into a check Processed; a row with no record Blank, an
        ' emptied entry Cleared, bad hours Bad; a record dropped Deleted, a new one IsNew.
        Closed = Active
        cEntered = Active
        A_Active = Active
        Found = Active
        Approved = Active
        ConflictIgnore = Active
        cNoHoursPosted = Active
        Staple = Processed
        A_Complete = Processed
        xDeleted = Processed
        Locked = Processed
        Disabled = Processed
        Draft = Processed
        cHoliday = Processed
        Custom_Readonly = Processed
        Custom_Readonly1 = Processed
        cDefault = Blank
        A_None = Blank
        aNone = Blank
        MissingData = Blank
        NotFound = Blank
        Clear = Cleared
        cNoEntry = Cleared
        A_Blank = Cleared
        Waiting = Cleared
        Empty = Cleared
        xStatusUnknown = Cleared
        NA = Cleared
        Editing = Cleared
        [Error] = Bad
        Err = Bad
        cBadHours = Bad
        A_NotValid = Bad
        InvalidData = Bad
        BadHours = Bad
        xxAddError = Bad
        A_Inactive = Deleted
        ToBeDeleted = Deleted
        ImmediatelyDeleted = Deleted
        Discarded = Deleted
        OldVoid = Deleted
        MarkedForDelete = Deleted
        RemovedFix = Deleted
        ToBeAdded = IsNew
        PunchInOnly = IsNew
        ' frmTmModeH: an entry it saves (TimeEntry writes only StartNew).
        Custom_PunchInOnly = StartNew
        ' Bad data that GetOverallStatus passes over, unlike Error; no member above means it.
        Bad_Data = 18
        ' clsRpStackItem: an item saved while Opened, deleted otherwise.
        Opened = Active
        ' frmExSetup: a breakout row not yet saved.
        NewItem = IsNew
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
        ' cDbCompany.RetirementPlans), User records (styles, users, incomes) are the user's own, ordinary ones;
        ' NotSet is a style not yet saved; a new account (Name) is a Normal one.
        NotSet = 0
        Standard = 4
        User = Normal
        Custom = User
        Template = User
        Name = Normal
        ' Names the database part (007) uses; new ones numbered after the members above.
        CMP = 6
        Defined = 7
        FactoryGenerated = 8
        ' The "<None>" account and "No Leave Type" placeholders the lists leave out (Fixed), and the
        ' accounts and leave types they list (Regular).
        Fixed = PermanentHidden
        Income = 10
        Line = 11
        Master = 12
        ' The "<None>" deposit type (pPopulateDpos), which the deposit lists leave out.
        Preset = PermanentHidden
        Regular = Normal
        Title = 15
        UserDefined = User
        cRecordType_System = 17
        ' Names other files (014) use: the default of a new record (an ordinary one), and the hidden
        ' built-in records the lists leave out.
        Dpo = Normal
        LvDefinition = Normal
        TaxDeb = Normal
        CoInc = Normal
        F9996_9CompensationIdSetup = Normal
        MODIFIABLE = Normal
        TaxDepositMaster = PermanentHidden
        CMND_BUTTON = PermanentHidden
        ' frmUserMod's name for a user that can't be changed (the permanent users).
        [Protected] = Permanent
        ' frmRxLV_Balances_Setup's name for the hidden built-in leave records its list leaves out (aCoLv.RecordType 1, as frmRxDP_Department_Setup).
        Ot = PermanentHidden
        ' frmRmPayrollBatchSetup leaves the hidden built-in leave records (aCoLv.RecordType 1) out.
        Accrual = PermanentHidden
        ' EmployeeSelectForm leaves the hidden built-in leave and other-paid records out (Detail); a new company deduction (Deduction.vb) is an ordinary record (Anchor).
        Detail = PermanentHidden
        Anchor = Normal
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
        Company = Department
        Division = JobCode
        ' Breakout kinds under other spellings in 014.
        Assign = 9
        Job = Department
        Job1 = JobCode
        Job2 = JobClass
        Job3 = JobCategory
        J1 = JobCode
        J2 = JobClass
        J3 = JobCategory
        EmployeeType1 = Employee
        EmployeeType2 = Recipient
        aDep = Department
        aJb1 = JobCode
        aJb2 = JobClass
        aJb3 = JobCategory
        bDepartment = Department
        bJob1 = JobCode
        bJob2 = JobClass
        bJob3 = JobCategory
        brDepartment = Department
        brJobCode = JobCode
        brJobClass = JobClass
        brJobCategory = JobCategory
        DivDep = Department
        Breakout02 = JobClass
        Breakout03 = JobCategory
        [Class] = JobClass
        Category = JobCategory
        JobCatgory = JobCategory
        ' no breakout selected (empty slot)
        unknown = 0
        ' frmExSetup: a general ledger report setup row with no breakout.
        DoNotBreakout = unknown
    End Enum

    Public Enum BreakoutFamily
        Report = 1
        Export = 2
        ' Names the database part (007) uses; new ones numbered after the members above.
        HQ = Report
        ' Report date options under other spellings in 014.
        general = Export
        Job = Export
        DeptJobRecipient = Report
        ' frmExSetup: the general ledger report setups' breakout rows.
        EmployeeData = Report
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
        ' The names cCkBlock.SetBase sizes blocks by (aNone is no block): the standard and
        ' handwritten blocks on 3.5-inch slots, the Z-fold ones on thirds (3.66 inches) of the page.
        aNone = 0
        Executed = Check
        PCH = Stub
        Inkless = ZCheck
        NewStyle1 = ZStub
        NewStyle2 = ZAddress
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
        ' Elements of the block editors (frmCkEdit_BlockEdit, frmCkSF_BlockEdit) with no member above,
        ' from 2000; the names the style seeds (cDbCommon) use stand at the element printed there.
        AcctNum = 2000
        AcctNumMICR = 2001
        AddEarrowLine = 2002
        AddEarrowText = 2003
        AddrLn = 2004
        AlignText = 2005
        Amount = CHECK_CheckNumber
        AmountBottom = STUB_EmNumber
        AmountBottomCaption = STUB_Date
        AmountMICR = CHECK_CheckNumberWithLabel
        AmtLine = 2010
        ArtAcctNumMICR = 2011
        ArtBnkNumMICR = 2012
        ArtBrnchAddrMICR = 2013
        ArtChkNumMICR = 2014
        AuthSigX = CHECK_SignatureBlock
        Authorize = 2016
        AuthorizeLine = 2017
        BCTPClip = ZFOLD_PayeeNameAndAddress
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
        ComName = CHECK_CompanyNameAndAddress
        ComNameBottom = STUB_CheckNumber
        ComNameBottomCaption = STUB_IncList
        ComNameBottomLine2 = STUB_DedList
        ComNameTop = STUBMICR_CompanyName
        CstmrField = 2043
        Custom01 = 2044
        Custom01MICR = 2045
        Cutout = 2046
        DateBottom = STUB_SSAN
        DateBox = 2048
        DateCheck = 2049
        DateLine = 2050
        DatePaid = CHECK_DateOfCheck
        DatePaidRC = CHECKMICR_Date
        DateText = 2053
        Digits = CHECK_AmountWithDollarSign_Leading
        DigitsRC = CHECKMICR_Amount
        DigitsX = CHECK_AmountWithoutDollarSign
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
        MICR = CHECKMICR_SignatureLine
        MICRLine = 2080
        MICRTopLeft = 2081
        Memo1Check = 2082
        Memo2Check = 2083
        Memo3Check = 2084
        MemoLine = 2085
        MemoX = CHECK_Memo
        Message = 2087
        MessageLine = 2088
        MsgLine = 2089
        NumberLine = 2090
        ObjectOf = 2091
        ObjectOfLine = 2092
        OrdAuth = 2093
        PayTo = CHECK_Payee
        PayToBottom = STUB_Payee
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
        TCBPClip = ZFOLD_CompanyNameAndAddress
        [To] = 2161
        ToLine = 2162
        TopRight = 2163
        TransitRouting = CHECKMICR_BankNameAndAddress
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
        Words1 = CHECK_AmountInWords
        Words1RC = CHECKMICR_PayTo2Lines
        Words2 = CHECK_PayeeNameAndAddress
        Words3RC = CHECKMICR_Memo
        ' Names the check XML builders (014 CheckXmlBuilder.PayrollCheck/.Form1099Check/.PaymentCheck/.BlankAndAlignmentChecks) use; each
        ' stands at the place of the same element in CheckXmlBuilder.TestCheck's list of cases.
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
        ' Names the check printing and selection files (014) use for the same families.
        Check = Payroll
        PyParent = Payroll
        eCkPayroll = Payroll
        R = Payroll
        AP = Form1099
        PaParent = Form1099
        Ap1099 = Form1099
        Tips = Form1099
        eCk1099 = Form1099
        VENDOR = Form1099
        I = Form1099
        Tax = Deposit
        Tax_Deposit = Deposit
        PmOnlineParent = Deposit
        Employer = Deposit
        Ap0005 = Deposit
        POSTING_TAX = Deposit
        FWD = Deposit
        RetailSale = Deposit
        eCkAccountsPayable = Deposit
        Ded = Payment
        Deduction_Payment = Payment
        DedPay = Payment
        PmBatchParent = Payment
        Quarterly = Payment
        Ap00US = Payment
        POSTING_DEDUCTION = Payment
        SWD = Payment
        SvcSale = Payment
        eCkMiscellaneous = Payment
        MICR = MICRAlignment
        Reversal = MICRAlignment
        BankTransfer = Test
        Adjustment = Blank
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
        BinderDist = NonDividendDistribution
        CROP = CropInsurance
        CashLiq = CashLiquidation
        City = 1005
        DOUBLE_TIME_CMP = DoubletimeWages
        Dist = Distribution
        FISH = Fishing
        FirstName = 1009
        IN_LIEU_INT = InLieuOfInterest
        Interest = InterestIncome
        L28Rate = Percent28Gain
        NONE_CMP = NonEmployee
        Name = 1014
        NoncashLiq = NonCashDistributions
        OTHER_INCOME = OtherIncome
        OVERTIME_CMP = OvertimeWages
        OrdinaryDiv = OrdinaryDividend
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
        REGULAR_CMP = RegularWages
        U1202 = Section1202Gain
        U1250 = Section1250Gain
        US_Bond_Int = USSavingsBonds
        Regular = RegularWages
        Overtime = OvertimeWages
        Undefined_1000 = UserDefined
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
        Actual = Variable
        ENTERED_AMOUNT = Variable
        PATTERN = Variable
        TIMESRATE = Hourly
        ' Names other files (mostly 014) use, from the groups they stand in: rate-based (Hourly, Piece,
        ' PercentOfSales; quantities kept in Hours) and amount-based (Variable, Fixed).
        Hours = Hourly
        Hour = Hourly
        Hours_3 = Variable ' a new compensation item (ComparisonRecord): Variable Amount, listed by frmCoCmpMod
        HrsRate = Hourly
        Regular = Hourly
        Hours_Enter = Hourly
        Percent_Net_Ordinary_with_Boni = Hourly
        Piecework = Piece
        Percent_Net = Piece
        HoursPieceSales = Piece
        GrossFifty = Piece
        FlatHrsRate = Piece
        TaxableHours = Piece
        Specified = Piece
        Values = Piece
        OT = Piece
        Overtime = Piece
        Bonus = Piece
        Hrs_Total = Piece
        Sales = PercentOfSales
        Percent = PercentOfSales
        Sales_Percentage = PercentOfSales
        Commission = PercentOfSales
        Percent_Gross_Limited_by_Max = PercentOfSales
        HoursPlusExtra = PercentOfSales
        ReasonableComp = PercentOfSales
        BaseHrsRate = PercentOfSales
        AddOn = PercentOfSales
        FringeBenefit = PercentOfSales
        Wages = PercentOfSales
        PctBase = PercentOfSales
        DoubleTime = PercentOfSales
        Override = PercentOfSales
        Hours_PerDay = PercentOfSales
        Amount = Fixed
        Percent_Gross = Fixed
        Manual = Fixed
        SalaryPercent = Fixed
        CalcAddBack = Fixed
        FixedPercentage = Fixed
        Per_Unit = Variable
        Percentage = Variable
        AmountPlusExtra = Variable
        Declined = Variable
        Miscellaneous = Variable
        CheckOnly = Variable
        BasisPercentage = Variable
        ' The export setup (frmExAccountSetup_CaltaNor) splits wage and tip compensation of programs and
        ' managers; no calculation above stands for these, so they are numbered after the members above.
        Income = 20
        ManagerIncome = 21
        CalculatedIncome = 22
        Tips = 24
        ManagerTips = 25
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
        ' frmCoMod.FederalAndStates (the form each type files) and frmCoModCommon list the four types in order.
        Form941 = Regular
        Sole_Proprietor = Regular
        ' frmPmtEFTPSBatchProcess: the type it files under EFTPS code 09435 (Form 943).
        Individual = Agricultural
        Form943 = Agricultural
        Partnership = Agricultural
        ScheduleH = Household
        Employer_LLC = Household
        Form944 = Annual
        Corporation = Annual
    End Enum

    Public Enum DDCalculation
        Amount = 0
        Percent = 1
        ' Names the setup program (015) uses.
        CheckAmount = Amount
        ACalculateOnAmount = Amount
        Dollar = Amount
        PeopleDollarAmount = Amount
        PctOfNet = Percent
        PeoplePercentAmount = Percent
    End Enum

    Public Enum DDCoOption
        One = 1
        Many = 2
        SingleCompany = One
    End Enum

    Public Enum DDCompanyIdOption As Byte
        EIN = 1
        DUNS = 2
        Assigned = 3
        Federal = EIN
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
        CashConcentration = CCD
        PrenoteUsePPD = PPD
    End Enum

    Public Enum DDFileBalanceOption As Byte
        Balanced = 1
        CompanyZero = 2
        OmitCompany = 3
        ' Names frmDDProcess.* and frmCoMod.DirectDepositJobsNotes use: the first of each pair picks the 200 (mixed) batch
        ' with offsets, the second also writes the offset.
        IatSummaryBalancing = Balanced
        ebalTotals = Balanced
        AllEntriesIncludeOffset = Balanced
        EqualDebitsCredits = Balanced
        All_Detail_Net_Detail = Balanced
        CreditBalancing = CompanyZero
        ebalTotalCredits = CompanyZero
        AllEntriesOffsetAtEnd = CompanyZero
        EqualCredits = CompanyZero
        All_Detail_Net_Total = CompanyZero
        Credits = CompanyZero
        BalancedZeroAmount = CompanyZero
        Zero = CompanyZero
        Omit = OmitCompany
    End Enum

    Public Enum DDOriginatorOption As Byte
        ACH = 1
        FEIN_LeftSpace = 2
        FEIN_Right1 = 3
        FEIN_RightSpace = 4
        FEIN_Right9 = 5
        FEIN_Right2 = 6
        ' Names frmDDOrgMod, frmDDProcess.Processing and clsDDOrg use, by the text each writes.
        OriginatorACH = ACH
        OriginatorIncludesID = ACH
        LeftSpace = FEIN_LeftSpace
        FEINLeadingSpace = FEIN_LeftSpace
        Right1 = FEIN_Right1
        FEINPrefix1 = FEIN_Right1
        RightSpace = FEIN_RightSpace
        FEINTrailingSpace = FEIN_RightSpace
        Right9 = FEIN_Right9
        FEINPrefix9 = FEIN_Right9
        Right2 = FEIN_Right2
        FEINPrefix2 = FEIN_Right2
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
        ' The default of a new checking account (005 cCkAct), a payment code frmCkActMod lists.
        PPD = CheckingPayment
        ' Names the database part (007) uses; new ones numbered after the members above.
        Disabled = 54
        ' The seeded deposit types' code: a credit to the agency's checking account, as frmCoDpoMod
        ' lists the codes and gives a new deposit type.
        FederalTaxPayment = CheckingDeposit
        ' Names the setup program (015) uses.
        CheckingDepositWithNoPrenote = CheckingDeposit
        ' Names the direct deposit files (014 frmDDProcess.*, the DD setup forms, the pay records) use;
        ' each is mapped by the NACHA code the same file writes for it.
        CheckingCredit = CheckingDeposit
        Credit = CheckingDeposit
        CheckDeposit = CheckingDeposit
        Checking = CheckingDeposit
        ddSavingsDeposit = CheckingDeposit
        Deposit_Demand_BeginOnPrenote = CheckingDeposit
        CheckingDeposit_NoPrenote = CheckingDeposit
        ACP_ACH_CHECKING = CheckingDeposit
        ChkSavingsEnrollOnlyAuthenticAcctNo = CheckingDeposit
        CheckingCreditPrenote = CheckingDepositPrenote
        CheckingPrenote = CheckingDepositPrenote
        Prenote_Checking_23 = CheckingDepositPrenote
        ddSavingsDepositPrenote = CheckingDepositPrenote
        PrenoteForDeposit_Demand = CheckingDepositPrenote
        CheckingDeposit_WithPrenote = CheckingDepositPrenote
        PRE_ACH_CHECKING = CheckingDepositPrenote
        ChkSavingsPrenoteNonEnrollmentCheck = CheckingDepositPrenote
        SavingsCredit = SavingsDeposit
        SavingCredit = SavingsDeposit
        Saving = SavingsDeposit
        ddCheckingDeposit = SavingsDeposit
        Deposit_Savings_BeginOnPrenote = SavingsDeposit
        SavingsDeposit_NoPrenote = SavingsDeposit
        ACP_ACH_SAVINGS = SavingsDeposit
        ChkSavingsPayrollSavings = SavingsDeposit
        SavingsCreditPrenote = SavingsDepositPrenote
        SavingsPrenote = SavingsDepositPrenote
        Prenote_Savings_33 = SavingsDepositPrenote
        ddCheckingDepositPrenote = SavingsDepositPrenote
        PrenoteForDeposit_Savings = SavingsDepositPrenote
        SavingsDeposit_WithPrenote = SavingsDepositPrenote
        PRE_ACH_SAVINGS = SavingsDepositPrenote
        ChkSavingsPayrollCheckingsCredit = SavingsDepositPrenote
        GLCredit = GeneralLedgerDeposit
        LedgerCredit = GeneralLedgerDeposit
        Gov_Deposit = GeneralLedgerDeposit
        CheckingPenalty = GeneralLedgerDeposit
        ddSavingsPayrollCredit = GeneralLedgerDeposit
        PrenoteWithOffset_Savings_EndOnPrenote = GeneralLedgerDeposit
        ACP_ACH_GL = GeneralLedgerDeposit
        PayrollCheckingsCreditReversal = GeneralLedgerDeposit
        GLCreditPrenote = GeneralLedgerDepositPrenote
        LedgerCreditPrenote = GeneralLedgerDepositPrenote
        CheckingPenaltyPrenote = GeneralLedgerDepositPrenote
        ddSavingsPayrollCreditPrenote = GeneralLedgerDepositPrenote
        PrenoteWithOffset_Savings_Offset = GeneralLedgerDepositPrenote
        CheckingWithdrawal_From_WithPrenote = GeneralLedgerDepositPrenote
        PRE_ACH_GL = GeneralLedgerDepositPrenote
        PayrollCheckingsCreditReversalPrenote = GeneralLedgerDepositPrenote
        LoanCredit = LoanAccountDeposit
        Gov_Savings = LoanAccountDeposit
        SavingsPenalty = LoanAccountDeposit
        ddCheckingPayrollCredit = LoanAccountDeposit
        PrenoteWithOffset_Demand_EndOnPrenote = LoanAccountDeposit
        Reserved = LoanAccountDeposit
        LoanCreditPrenote = LoanAccountDepositPrenote
        Prenote_Loan_53 = LoanAccountDepositPrenote
        SavingsPenaltyPrenote = LoanAccountDepositPrenote
        ddCheckingPayrollCreditPrenote = LoanAccountDepositPrenote
        PrenoteWithOffset_Demand_Offset = LoanAccountDepositPrenote
        SavingsWithdrawal_From_WithPrenote = LoanAccountDepositPrenote
        ReservedReversal = LoanAccountDepositPrenote
        CheckingDebit = CheckingPayment
        ddSavingsCreditPrenote = CheckingPayment
        NonCash_Demand_BeginOnPrenote = CheckingPayment
        CheckingWithdrawal_NoPrenote = CheckingPayment
        CheckingDebitPrenote = CheckingPaymentPrenote
        ddSavingsDebitPrenote = CheckingPaymentPrenote
        PrenoteForNonCash_Demand = CheckingPaymentPrenote
        CheckingWithdrawal_WithPrenote = CheckingPaymentPrenote
        SavingsDebit = SavingsPayment
        ddCheckingCreditPrenote = SavingsPayment
        NonCash_Savings_BeginOnPrenote = SavingsPayment
        SavingsWithdrawal_NoPrenote = SavingsPayment
        SavingsDebitPrenote = SavingsPaymentPrenote
        ddCheckingDebitPrenote = SavingsPaymentPrenote
        PrenoteForNonCash_Savings = SavingsPaymentPrenote
        SavingsWithdrawal_WithPrenote = SavingsPaymentPrenote
        GLDebit = GeneralLedgerPayment
        LedgerDebit = GeneralLedgerPayment
        CheckingPenaltyDebit = GeneralLedgerPayment
        ddSavingsPayrollDebitPrenote = GeneralLedgerPayment
        Voluntary_allotment_BeginOnPrenote = GeneralLedgerPayment
        ControlSavings = GeneralLedgerPayment
        GLDebitPrenote = GeneralLedgerPaymentPrenote
        LedgerDebitPrenote = GeneralLedgerPaymentPrenote
        CheckingPenaltyDebitPrenote = GeneralLedgerPaymentPrenote
        Prenote_GeneralLedger_48 = GeneralLedgerPaymentPrenote
        ddSavingsPayrollDebit = GeneralLedgerPaymentPrenote
        PrenoteForAllotment = GeneralLedgerPaymentPrenote
        ControlChecking = GeneralLedgerPaymentPrenote
        ' NACHA's code for a loan account debit; the recipient setup (frmRcDDMod) lists it after the
        ' other debits.
        LoanDebit = 55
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
        NoDebitOrCredit = Neither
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
        AK1 = AK_UI_E
        AL1 = AL_ESA
        AMisc1 = FICA_E
        ' AddStateTaxes' third Hawaii levy (CoDedPrimaryCreateState's health insurance).
        Adds = cDedAnchor_Hi_511
        AdvTips = AdvancedTips
        AdvWages = AdvancedWages
        BonusUicME = 1007
        CafePlan = Cafe
        CafePlanAlt = CafeAlt
        ' AddStateTaxes' state levies (AZ, CA, HI, IN, MA, ME, MN, MS, OR) under the anchors
        ' CoDedPrimaryCreateState creates them with.
        ConstructionFund = cDedAnchor_Az_240
        Contributed = Plan401k_E
        DC1 = DC_AA
        DED401a = Plan401A
        DED401k_C = Plan401k_C
        DED401k_E = Plan401k_E
        DED403b = Plan403B
        DED457b = Plan457B
        DEDSarsep_C = SARSEP_C
        DEDSarsep_E = SARSEP_E
        DEDSimple401k_C = SIMPLE_401k_C
        DEDSimple401k_E = SIMPLE_401k_E
        DEDSimple_C = SIMPLE_IRA_C
        DEDSimple_E = SIMPLE_IRA_E
        Description = FUTA
        DisabilityEE = CA_SDI
        DisabilityER = cDedAnchor_Ca_570
        EICDul = EIC_Dual
        EICMar = EIC_Married
        EICSng = EIC_Single
        ERAD = 1030
        ErUicsMandatory = 1031
        ErUicsOptional = 1032
        ErUnemployment = StateUI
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
        FSA_DepCare = FlexSpendingAcct
        GA1 = GA_AA
        HSA_Cpy = HealthSavings_C
        HSA_Emp = HealthSavings_E
        HTDF = cDedAnchor_Hi_510
        HealthCare = MA_HLTH
        IA1 = IA_Reserve
        IA2 = IA_Surcharge
        ID1 = ID_AR
        ID2 = ID_WFD
        IdCdlHire = 1057
        IdCdlRehire = 1058
        Invested = Medicare_E
        Invoicee = Fed
        MELifeNetOfAdmin = cDedAnchor_Me_610
        MSTermLife = cDedAnchor_Ms_650
        MT1 = MT_AF
        MdIncome = State
        Misc = FICA_C
        NE1 = NE_SUIT
        NH1 = NH_AC
        NJ1 = NJ_UI_E
        NJ2 = NJ_SDI_C
        NJ3 = NJ_SDI_E
        NJ4 = NJ_WFD_C
        NJ5 = NJ_WFD_E
        NJ6 = NJ_HCS_C
        NJ7 = NJ_HCS_E
        NJ8 = NJ_FLI_E
        NM1 = NM_STF
        NV1 = NV_CEP
        NY1 = NY_RSF
        NY2 = NY_SDI
        NY3 = NY_SDI_M
        NY4 = NY_SDI_F
        NY6 = NY_NYC_Res
        NY7 = NY_YNK_Res
        NY8 = NY_YNK_Non
        NbrAction = Cafe
        NetCSP = cDedAnchor_Mn_630
        NumDef = Plan401k_C
        OR1 = OR_WBF_C
        OR2 = OR_WBF_E
        OR3 = OR_TriMet
        OR4 = OR_Lane
        OR5 = OR_Offset
        OR_KICKER = cDedAnchor_Or_525
        OSSCSSZKontrola = 1094
        OSSCSSZPojistne = 1095
        OSSCSSZPreplatek = 1096
        OSSCSSZRuzne = 1097
        OSSKraj = 1098
        OSSMPSV = 1099
        OSSObec = 1100
        OSSUradPrace = 1101
        OnCallState = cDedAnchor_In_550
        P2Axa = 1103
        P2Generali = 1104
        P2Kooperativa = 1105
        PA1 = PA_UI_E
        POST_TAX = StateUI
        PR1 = PR_SDI_C
        PR2 = PR_SDI_E
        PR3 = PR_SA
        PollutionRemovalTax = 1111
        PreTax = State
        PreTaxFederalIncomeTax = StateFixed
        PreTaxStateIncomeTax = StateAdd
        PriceNot = 1115
        RI1 = RI_JDF
        RI3 = RI_TDI
        Reference = Medicare_C
        SC1 = SC_CA
        SD1 = SD_IF
        SUTA = StateUI
        SUTARA = 1122
        Simple401kCo = SIMPLE_401k_C
        Simple401kEmpl = SIMPLE_401k_E
        SimpleCoIra = SIMPLE_IRA_C
        SimpleEmplIra = SIMPLE_IRA_E
        StateAddTax = cDedAnchor_Ma_591
        TDI = HI_SDI
        TN1 = TN_JSF
        TX1 = TX_ETA
        TX2 = TX_UIO
        TaxFICA_C = FICA_C
        TaxFICA_E = FICA_E
        TaxFUTA = FUTA
        TaxFed = Fed
        TaxFedAdd = FedAdd
        TaxFedFix = FedFixed
        TaxMed_C = Medicare_C
        TaxMed_E = Medicare_E
        TxInc = State
        TxIncAdd = StateAdd
        TxIncFix = StateFixed
        Ui = StateUI
        Value = FUTA
        WA1 = WA_IIF_C
        WA2 = WA_IIF_E
        WA4 = WA_EAF
        WY1 = WY_ESF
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
        cDedAnchor_Ak_250 = AK_UI_E
        cDedAnchor_Al_100 = AL_ESA
        cDedAnchor_Az_240 = AZ_JTT
        cDedAnchor_Ca_550 = CA_SDI
        cDedAnchor_Ca_570 = CA_ETT
        cDedAnchor_Dc_400 = DC_AA
        cDedAnchor_Ga_500 = GA_AA
        cDedAnchor_Hi_510 = HI_ETA
        cDedAnchor_Hi_511 = HI_HLTH
        cDedAnchor_Hi_512 = HI_SDI
        cDedAnchor_Ia_540 = IA_Reserve
        cDedAnchor_Ia_541 = IA_Surcharge
        cDedAnchor_Id_530 = ID_AR
        cDedAnchor_Id_531 = ID_WFD
        cDedAnchor_In_550 = IN_County
        cDedAnchor_Ma_590 = MA_HLTH
        cDedAnchor_Ma_591 = MA_WTF
        cDedAnchor_Me_610 = ME_CSSF
        cDedAnchor_Mn_630 = MN_WEF
        cDedAnchor_Mo_640 = MO_UAF
        cDedAnchor_Ms_650 = MS_TC
        cDedAnchor_Mt_660 = MT_AF
        cDedAnchor_Ne_690 = NE_SUIT
        cDedAnchor_Nh_710 = NH_AC
        cDedAnchor_Nj_720 = NJ_UI_E
        cDedAnchor_Nj_721 = NJ_SDI_C
        cDedAnchor_Nj_722 = NJ_SDI_E
        cDedAnchor_Nj_723 = NJ_WFD_C
        cDedAnchor_Nj_724 = NJ_WFD_E
        cDedAnchor_Nj_725 = NJ_HCS_C
        cDedAnchor_Nj_726 = NJ_HCS_E
        cDedAnchor_Nj_727 = NJ_FLI_E
        cDedAnchor_Nm_760 = NM_STF
        cDedAnchor_Nv_700 = NV_CEP
        cDedAnchor_Ny_790 = NY_RSF
        cDedAnchor_Ny_791 = NY_SDI
        cDedAnchor_Ny_792 = NY_SDI_M
        cDedAnchor_Ny_793 = NY_SDI_F
        cDedAnchor_Ny_800 = NY_NYC_Res
        cDedAnchor_Ny_810 = NY_YNK_Res
        cDedAnchor_Ny_811 = NY_YNK_Non
        cDedAnchor_Or_510 = OR_WBF_C
        cDedAnchor_Or_511 = OR_WBF_E
        cDedAnchor_Or_512 = OR_TriMet
        cDedAnchor_Or_513 = OR_Lane
        cDedAnchor_Or_520 = OR_Offset
        cDedAnchor_Or_525 = OR_Multnomah
        cDedAnchor_Pa_550 = PA_UI_E
        cDedAnchor_Pr_650 = PR_SA
        cDedAnchor_Pr_651 = PR_SDI_C
        cDedAnchor_Pr_652 = PR_SDI_E
        cDedAnchor_Ri_700 = RI_TDI
        cDedAnchor_Ri_701 = RI_JDF
        cDedAnchor_Sc_930 = SC_CA
        cDedAnchor_Sd_940 = SD_IF
        cDedAnchor_Tn_950 = TN_JSF
        cDedAnchor_Tx_970 = TX_ETA
        cDedAnchor_Tx_971 = TX_UIO
        cDedAnchor_Wa_1010 = WA_EAF
        cDedAnchor_Wa_1011 = WA_IIF_C
        cDedAnchor_Wa_1012 = WA_IIF_E
        cDedAnchor_Wy_1050 = WY_ESF
        ' Names the setup program (015) uses; the federal ones are the anchors whose
        ' rates clsConUpdate sets (supplemental 25%, social security, Medicare, FUTA). The state and
        ' InAb (Colombian works) names match no deduction the database seeds.
        FUIFed = FedFixed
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
        ' Names the reports and forms (014) use for the anchors above, by the place they stand in
        ' (federal withholding, social security, Medicare, EIC, state taxes of the state they look up).
        Federal = Fed
        FederalIncome = Fed
        RegularTax = Fed
        Fed_WH = Fed
        FedWH = Fed
        CoFederal = Fed
        DedAnchorFed = Fed
        Tax_Federal_Withholding = Fed
        Percent = Fed
        Gross = Fed
        TopOrUnique = Fed
        dgBase = Fed
        TaxableMedicareOnly = FedAdd
        OverTime = FedAdd
        MiscFederal = FedAdd
        FedWHMarital = FedAdd
        FedWHEIC = FedAdd
        Tax_Local_Withholding = FedAdd
        Flat = FedAdd
        GrossNoFit = FedAdd
        OnFlagTotal = FedAdd
        dgSTFIT = FedAdd
        dpoSuplTax = FedAdd
        TaxableGross = FedFixed
        FLITnoFICA = FedFixed
        CA = FedFixed
        FedPenaltyIncomeTax = FedFixed
        FedWHOS = FedFixed
        NetPay = FedFixed
        GrossNoSsc = FedFixed
        dgFICAEE = FedFixed
        EmployerPrimary = FICA_C
        MTMB2SS = FICA_C
        OASDIEmployer = FICA_C
        FedSsEr = FICA_C
        SscGross = FICA_C
        Commission = FICA_C
        dgFICAEEMiss = FICA_C
        FICA = FICA_E
        SocSec = FICA_E
        ' PayCheck's percent-of-pot cap at 4.39 a week (as PrivaDex's clsPy caps HI_SDI).
        OASDI = HI_SDI
        TaxablePrimary = FICA_E
        FICA_SS = FICA_E
        OASDIEmployee = FICA_E
        FedSsEe = FICA_E
        Tax_Federal_Fica = FICA_E
        GrossNoFicaNoFitw = FICA_E
        YearTransferOnFlag = FICA_E
        deEICSimple = FICA_E
        EmployerMedicare = Medicare_C
        MTMB2Med = Medicare_C
        MedicareEmployer = Medicare_C
        FedMedEr = Medicare_C
        Wagebase = Medicare_C
        SickFicaM = Medicare_C
        Bonus = Medicare_C
        dgDSIInc = Medicare_C
        Medicare = Medicare_E
        MedEe = Medicare_E
        TaxableMedicare = Medicare_E
        FICA_Med = Medicare_E
        MedicareEmployee = Medicare_E
        FedMedEe = Medicare_E
        Tax_Federal_Medicare = Medicare_E
        SickFica = Medicare_E
        OnFlagRemainder = Medicare_E
        ppSTFITE = Medicare_E
        FedUC = FUTA
        Tax_Federal_FUI = FUTA
        ppFICAEE = FUTA
        RefundableCredit = EIC_Single
        AdvanceEIC_Single = EIC_Single
        AepEic = EIC_Single
        FedEic = EIC_Single
        SickFitw = EIC_Single
        ppFICAEEMiss = EIC_Single
        dpoEarnedIncomeCredit = EIC_Single
        StateEITC = EIC_Married
        RefundableCreditETC = EIC_Married
        AdvanceEIC_Married = EIC_Married
        mf_SUIER = EIC_Married
        FedEic2 = EIC_Married
        OnRate = EIC_Married
        ppDSIInc = EIC_Married
        LocalEITC = EIC_Dual
        TaxedMedicareOnlyCreditPrimary = EIC_Dual
        AdvanceEIC_Both = EIC_Dual
        ER_AEXP = EIC_Dual
        FedEic3 = EIC_Dual
        BasedOnDeds = EIC_Dual
        deMedicareEE = EIC_Dual
        StateTax = State
        StateTax1 = State
        State_WH = State
        StateIncome = State
        StateInd = State
        CoState = State
        DedAnchorSt = State
        Tax_State_Withholding = State
        STW = State
        Income = State
        PITWH = State
        CA_PIT_1705 = State
        StateWithhold3 = State
        Wk1Special = State
        BottomAndFewerFlags = State
        deMedicareEEAdd = State
        StateTaxOS = StateAdd
        Tax_City_Withholding = StateAdd
        FICESS_W = StateAdd
        CA_PIT_1111 = StateAdd
        StateWithhold1 = StateAdd
        G1 = StateAdd
        RetireST = StateFixed
        FICEMC_W = StateFixed
        CA_PIT_1703 = StateFixed
        ERTCWH = StateFixed
        StateWithhold2 = StateFixed
        G2 = StateFixed
        StateUnemployment = StateUI
        StateUc = StateUI
        Unemployment = StateUI
        Tax_State_SUI = StateUI
        UICombined = StateUI
        UIInd = StateUI
        SUI_UID = StateUI
        SUI_NC35 = StateUI
        SUI = StateUI
        SUITax = StateUI
        CA_UI_1703 = StateUI
        UITax = TX_ETA
        ERUIRate = StateUI
        emp_UI_SUI_Taxable = StateUI
        OR_STUIRate_GA_OQ = StateUI
        ReimbursableEmployer = StateUI
        deSwedishEmployeeTax = StateUI
        StateUnemploymentEmployee = AK_UI_E
        UnemployComp = AK_UI_E
        EmploymentSecurityAssessment = AL_ESA
        CA_ETT_1705 = CA_ETT
        ETTTax = CA_ETT
        SDITax = CA_SDI
        ' The DE 7's second PIT node (as the DE 88 sums State, StateAdd and StateFixed).
        SDIWH = StateAdd
        CA_DI_1702 = CA_SDI
        StateDisability = CA_SDI
        Tax_State_SDI = CA_SDI
        AntUnemployment = DC_AA
        Anchor_AA = GA_AA
        Anchor_ETA = HI_ETA
        UIDeduction = IA_Reserve
        UISurcharge = IA_Surcharge
        ARF = ID_AR
        WFD = ID_WFD
        MA_PreTax_HealthIns = MA_HLTH
        MA_WorkforceTrainingFund = MA_WTF
        WEF_Fund_NEW = MN_WEF
        emp_UI_SUI_Taxable___Mississippi_Tax_User = MS_TC
        emp_UI_MT_AF_WAGES = MT_AF
        deuSuiEr = NE_SUIT
        CEPInd = NV_CEP
        deAdmTrainEr = NH_AC
        UnemploySick = NJ_UI_E
        DedNJDI = NJ_SDI_E
        DedNJDIWH = NJ_SDI_E
        DedNJDISur = NJ_SDI_C
        DedNJWF = NJ_WFD_E
        DedNJWFWH = NJ_WFD_E
        DedNJWFSur = NJ_WFD_C
        DedNJMAL = NJ_HCS_E
        DedNJMALWH = NJ_HCS_E
        DedNJMALSur = NJ_HCS_C
        DedFLDI = NJ_FLI_E
        FLFC = NJ_FLI_E
        UINonSpecialInd = NY_RSF
        CityInd = NY_NYC_Res
        NYCWage_Tax = NY_NYC_Res
        YonkersInd = NY_YNK_Res
        YWage_Tax = NY_YNK_Res
        YonkersNonInd = NY_YNK_Non
        WorkerBenefitFund = OR_WBF_C
        TriMetBusTxAccount = OR_TriMet
        OR_LaneCounty = OR_Lane
        OR_ORFF_PFMLMSAccount_GA_150_303 = OR_Offset
        EE_SUTA = PA_UI_E
        ColoUI = PA_UI_E
        ER_JDF_RI = RI_JDF
        EE_TDI_RI = RI_TDI
        UIAdminFund = TX_UIO
        UIFund = TX_UIO
        ERETARate = TX_ETA
        WA_PremHrs = WA_IIF_C
        WA_PremHrsWkr = WA_IIF_E
        EAF = WA_EAF
        RetireBase = Plan401k_E
        Retirement_Base = Plan401k_E
        RetireMatch = Plan401k_C
        Retirement_Match = Plan401k_C
        dpoDeferred = Plan401k_E
        SuppRet = Plan457B
        MedicareGross = StateUI
        MedicareNet = CafeAlt
        MedicareFixed = FlexSpendingAcct
        MedicarePercent = HealthSavings_E
        MedicareCafeteria = HealthSavings_C
        dpoBenefit = Cafe
        dpoGarnishment = Garnishment
        dpoChildSupport = Garnishment
        dpoArrears = AdvancedWages
        dpoUnionUnderFunded = UnionDues
        dpoUnionOverFunded = SavingsBond
        dpoFund = Charity
        dpoDedNonTax = UserDefined
        ' State anchors the reports look up that the database seeds under no anchor above; numbered
        ' in the free places of their state's block of ten.
        Anchor_FTA = 201
        UIGrossUp = 292
        DedFLDISur = 428
        DedFLWFSurcharge = 429
        Union_City = 444
        CityNonInd = 448
        YonkersEmpInd = 449
        OR_PaidLeave_GA_150_303 = 476
        PSTUAssessment = 477
        OR_ORFF_PFMLMSRate_GA_150_303 = 478
        OR_ExemptWork_GA_150_303 = 479
        EE_SUTA_JDF_PA = 481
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
        Computer = Federal
        CourtOrder = 1217
        EIC = EIC_Single
        FixedMatch = CoPercent
        FromRate0 = 1220
        FromW2 = 1221
        NumUnitsTimesRate2 = 1222
        NumUnitsTimesRate3 = 1223
        PayrollHours = 1224
        STaxDed = 1225
        SalaryPercent = Percent
        UI = CoPercent
        UserAmount = 1228
        cDedCalculation_Pr_Et_Manual_Taxing_Entity = IN_County
        cDedCalculation_Pr_Et_Percent_Each_Subject_Table = CoPercent
        cDedCalculation_Pr_Et_Percent_Each_Subject_Table_Override = 1231
        cDedCalculation_Pr_Et_Percent_Tax = 1232
        cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_10 = NY_YonkersResident
        cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_4 = NY_NewYorkResident
        cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_5 = NY_YonkersNonResident
        cDedCalculation_Pr_Et_Post_Tax_Stmt_Tax_9 = OR_Multnomah
        cDedCalculation_Pr_Gross_Percent_Each_Subject_Table = Percent
        ' Names other files (mostly 014) use, mapped from the Select Case groups they stand in: rate
        ' shown plain (Hourly, Piece), rate shown as percent (Percent, PercentDeduction, AgPercent,
        ' PercentAfterTax), amount from Basis (Fixed, Variable, Annual), the company's quarterly rate
        ' (CoPercent, CoHourly), department and job rates, and the formulas.
        dlTaxGross = Percent
        dlDedGross = AgPercent
        dlDedGrossAfterTax = PercentAfterTax
        dlPercentOfGross = Hourly
        dlDedGrossBeforePreTax = Piece
        dlDedGrossBeforePreTaxAddBack = Percent
        dlDedPercentOfOther = PercentDeduction
        dlAmount = Variable
        dlTaxAmount = Fixed
        dlDedAmount = Annual
        dlFormula = CoPercent
        dlMatch = MatchTips
        dlPercentOfCurrentAmount = CoHourly
        dlFederalIncomeTax = Federal
        dlFederalTaxTable = EIC_Single
        dlOldFederalTaxTable = EIC_Married
        dlPercentOfTargetNet = EIC_Dual
        dlPercentOfAmount = NoCalc
        dlStateTaxTable = State
        dlDiscretionaryBonus = Hourly_Dp
        dlDiscretionaryBonusByJob = Hourly_J1
        dlDiscretionaryBonusByClass = Hourly_J2
        dlDiscretionaryBonusByCategory = Hourly_J3
        dlDiscretionaryCommission = Percent_Dp
        dlDiscretionaryCommissionByJob = Percent_J1
        dlDiscretionaryCommissionByClass = Percent_J2
        dlDiscretionaryCommissionByCategory = Percent_J3
        Tax_State_Grp = State
        Tax_State_Work_In = IN_County
        Tax_State_Work_Oh = OH_School
        Tax_State_City_Or = OR_Multnomah
        Tax_MTA_Nycd = NY_YonkersNonResident
        Tax_State_City_Yc = NY_YonkersResident
        Tax_State_City_Nyc = NY_NewYorkResident
        ToWages = IN_County
        Basis = Fixed
        Formula = Annual
        Points = CoPercent
        Seasonal = CoHourly
        Level = MatchTips
        Taxable = Percent
        TaxableC = Hourly
        TaxableN = Piece
        NYMCTMT = PercentDeduction
        WCIFWB = AgPercent
        Misc = PercentAfterTax
        BracketU = Federal
        Bracket = EIC_Single
        BracketCT = EIC_Married
        BracketPA = EIC_Dual
        StateMRA = State
        calcNone = NoCalc
        Ignore = NoCalc
        CalcPercent = PercentDeduction
        TipPercent = AgPercent
        NetPercent = PercentAfterTax
        Whole = Annual
        Gross = Variable
        AmtInc = State
        AmtInc100 = EIC_Single
        AmtExc = EIC_Married
        AmtExc100 = EIC_Dual
        Subtotal = IN_County
        SubTotalInc = OH_School
        SubTotalExc = NY_NewYorkResident
        GrsTips = MatchTips
        GrsHours = Fixed
        GrsUnit = Variable
        GrsPeriod = Annual
        GrsPercent = Percent
        GrsWage = PercentDeduction
        GrsWageQtr = AgPercent
        Limit = Hourly
        Smplr = Piece
        MatchDeptEx = Hourly_Dp
        MatchDeptIn = Percent_Dp
        MatchJobClsEx = Hourly_J1
        MatchJobCl1Ex = Hourly_J2
        MatchJobCl2Ex = Hourly_J3
        MatchJobClsIn = Percent_J1
        MatchJobCl1In = Percent_J2
        MatchJobCl2In = Percent_J3
        EmplrContribPerc = CoPercent
        EmplrUnemployment = CoHourly
        ExternalAccrued = CoPercent
        GrossDollarMatch = CoPercent
        AboveBase = CoHourly
        EeMaxEerMax = AgPercent
        PercentOfDeductionTaxable = Hourly
        AdditionalTax = Piece
        PercentOfExcessEveryPaycheckA = Percent
        PercentOfExcessEveryPaycheckB = PercentDeduction
        PercentOfGrossA = AgPercent
        PercentOfGrossB = PercentAfterTax
        FlatAmount = Fixed
        FlatAmountEveryPaycheck = Variable
        UptoLimitYTD = Annual
        DeptRate = Hourly_Dp
        DeptRateEveryPaycheck = Percent_Dp
        JobPaycheck14 = Hourly_J1
        JobPaycheck5 = Hourly_J2
        JobPaycheck630 = Hourly_J3
        JobRateEveryPaycheck = Percent_J1
        JobRange = Percent_J2
        JobTitleRange = Percent_J3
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
        IsListedAsCode = Unrestricted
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
        Hide = NoModification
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
        ByCoCpy = DeductionC
        ByEePre = DeductionE
        Company = FedOtherC
        Compensation = FedAux
        Contributions = DeductionE
        Employee = FedOtherE
        Match = DeductionC
        NA = None
        Public_Enterprise = Federal
        Simple = DeductionE
        SimpleMatch = DeductionC
        cDedPatternType_Hold_Tc = LocalTax
        cDedPatternType_Limit_Ic = 1073741824
        cDedPatternType_Limit_Sc = 1073741825
        cDedPatternType_Null = None
        cDedPatternType_Perm_Au = 1073741827
        cDedPatternType_Perm_Su = 1073741828
        ' Deduction.vb: a new Deduction-kind item is an employee deduction; every other kind is a company-paid benefit.
        Deduction = DeductionE
        Benefit = DeductionC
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
        vEmployee = Employee
        Coded_Employee = Company ' clsEX_Juris: the deductions it expenses
        EmployerMatch = Company
    End Enum

    Public Enum DedPriority
        Always = 1
        ByState = 2
        Never = 3
        ' Names the database part (007) uses, by what their rows are. MakeDefaultDed's federal taxes:
        ' income tax, FICA, Medicare and FUTA go to every employee (Pre_Tax_Deduction), added or fixed
        ' income tax and EIC only when set (Post_Param_Ded_Adv). UpdateTaxData's state income and UI
        ' taxes go to every employee of the state (Standard), its added and fixed income taxes only
        ' when set (Add), as do cDbCompany.AnchorDeds's deductions (Normal) and SIMPLE 401k
        ' (TaxDeferredEmployeeContribution).
        Add = Never
        Normal = Never
        Post_Param_Ded_Adv = Never
        Pre_Tax_Deduction = Always
        Standard = ByState
        TaxDeferredEmployeeContribution = Never
        Third = Never
        cDedPriority_Second = ByState
        cDedPriority_Third = Never
        ' Names the setup program (015) uses.
        Mandatory = Always
        MandatoryState = ByState
        vAlways = Always
        vByState = ByState
        Three = Never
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
        CountyTax = IN_County
        DisabilityTax = PR_SDI
        Flfed = Form1099_Form945
        Flstatei = Form1099_State
        Flstatep = Form1099_Foreign
        Form1099Tax = Form1099_State
        Form1099TaxForeign = Form1099_Foreign
        Form941Tax = Form941
        Form945Tax = Form1099_Form945
        FutaTax = FUTA
        GrossPayroll = 1012
        HealthCare = MA_HLTH
        HealthTax = MA_HLTH
        InfoForOurQuotes = 1015
        MultnomahTax = OR_Multnomah
        NJ_UITaxDeposits = 1017
        NetPayOnCall = 1018
        NetPayroll = 1019
        OARL = 1020
        OR_KICKER = 1021
        PRPayroll = 1022
        Purchases = 1023
        ReportsOption = 1024
        Sales = 1025
        State100 = IN_County
        State101 = MA_HLTH
        State102 = PR_SDI
        State103 = WA_IIF
        State104 = OR_Multnomah
        StateIncomeTax = StateWH
        StateTax = State
        StateWithholding = StateWH
        TheDeposit = 1034
        UicOptions = 1035
        UnemploymentTax = StateUI
        WorkersCompensationTax = WA_IIF
        WyDeptEmplSecurity = 1038
        frm941 = None
        frm941fed = Form941
        frm941s = StateWH
        frm941si = State
        frmUc = FUTA
        ' Names other files (014) use for the deposit anchors.
        Fed = Form941
        FormW2 = Form941
        Window = Form941
        Form940 = FUTA
        OR_FormOQ = State
        Form1096W2 = Form1099_Form945
        dpoDedNonTax = UserDefined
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
        AL1 = AL_ESA
        BankInfo = 1002
        ChkAndForms = 1003
        Comments = 1004
        ' The lines of those levies, as CoDedPrimaryCreateState posts them.
        ConstructionFund = cDpoLineAnchor_Az_820
        CreditsAndAdjustments = 1006
        DC1 = DC_AA
        Deduction = 1008
        DepositFUTAWages = 1009
        DepositSUIWages = 1010
        DepositSUTAWages = 1011
        DepositStateWages = 1012
        DeptL_AndI_Wyoming = 1013
        DisabilityWagesEE = CA_SDI
        DisabilityWagesER = 1015
        ' UpdateTaxData's lines: the state income taxes post to its withholding line, the UI tax to
        ' its deposit's SUI wages line.
        Edpo5 = StateWH
        Edpo6 = DepositSUIWages
        ErUicrZones = 1018
        ErUicsMandatory = 1019
        ErUicsOptional = 1020
        FUTAWages = 1021
        Fed = 1022
        FedTax = 1023
        Flfed = Form1099_Form945
        Flstatei = Form1099_State
        Flstatep = Form1099_Foreign
        Frm941al = AL_ESA
        Frm941az = AZ_JTT
        Frm941ca = CA_SDI
        Frm941ca1 = CA_ETT
        Frm941ccobra = Form941_CreditCOBRA
        Frm941credot = Form941_CreditOverpayment
        Frm941dc = DC_AA
        Frm941f17ret = Form941_SocialSecurity
        Frm941fed = Form941_FedIncomeTax
        Frm941fmed = Form941_Medicare
        Frm941ga = GA_AA
        Frm941hi = HI_ETA
        Frm941ia = IA_Reserve
        Frm941ia1 = IA_Surcharge
        Frm941id = ID_AR
        Frm941id1 = ID_WFD
        Frm941in = IN_County
        Frm941ma = MA_HLTH
        Frm941ma1 = MA_WTF
        Frm941me = ME_CSSF
        Frm941mn = MN_WEF
        Frm941mo = MO_UAF
        Frm941ms = MS_TC
        Frm941mt = MT_AF
        Frm941ne = NE_SUIT
        Frm941nh = NH_AC
        Frm941nj = NJ_DI_WF_HC_FL
        Frm941nm = NM_STF
        Frm941nv = NV_CEP
        Frm941nv1 = NV_MBT
        Frm941ny = NY_RSF
        Frm941or = OR_WBF
        Frm941or1 = OR_TriMet
        Frm941or2 = OR_Lane
        Frm941oregon_municipal_rules = OR_Multnomah
        Frm941pr = PR_SDI
        Frm941pr1 = PR_SA
        Frm941ri = RI_TDI
        Frm941ri1 = RI_JDF
        Frm941sc = SC_CA
        Frm941scbra = StateWH_Interest
        Frm941scredot = StateWH_Credit
        Frm941sd = SD_IF
        Frm941sifed = StateWH
        Frm941slctfed = StateWH_Penalty
        Frm941sres = StateWH_AmountDue
        Frm941tn = TN_JSF
        Frm941tx = TX_ETA
        Frm941tx1 = TX_UIO
        Frm941wa = WA_EAF
        Frm941wa1 = WA_IIF
        Frm941wy = WY_ESF
        FrmHd = None
        FrmUCccr = StateUI_AmountDue
        FrmUCcredot = StateUI_Credit
        FrmUCdhr = StateUI_Penalty
        FrmUCei = FUTA_CreditOverpayment
        FrmUCes = FUTA
        FrmUCudol = StateUI_Interest
        FrmUCui = StateUI
        GA1 = GA_AA
        HealthCare = MA_HLTH
        IA1 = IA_Reserve
        IA2 = IA_Surcharge
        ID1 = ID_AR
        ID2 = ID_WFD
        Intfancy = 1093
        MELifeNetOfAdmin = cDpoLineAnchor_Me_3100
        MICRAndSignature = 1095
        MSTermLife = cDpoLineAnchor_Ms_3500
        MT1 = MT_AF
        MassachusettsUCTax = 1098
        NE1 = NE_SUIT
        NH1 = NH_AC
        NJ1 = NJ_DI_WF_HC_FL
        NJ_UITax = NJ_DI_WF_HC_FL
        NM1 = NM_STF
        NV1 = NV_CEP
        NY1 = NY_RSF
        NetCSP = cDpoLineAnchor_Mn_3300
        NetPayroll = 1107
        NoneOrNotApplicable = None
        OR1 = OR_WBF
        OR2 = OR_TriMet
        OR3 = OR_Lane
        OR_KICKER = 1112
        OnCallState = cDpoLineAnchor_In_2650
        Options = 1114
        PR1 = PR_SDI
        PR2 = PR_SA
        Paid = 1117
        Purchases = 1118
        RI1 = RI_TDI
        RI2 = RI_JDF
        SC1 = SC_CA
        SD1 = SD_IF
        SUIWages = 1123
        SUTAWages = 1124
        Sales = 1125
        StateAddTax = cDpoLineAnchor_Ma_2910
        StateWages = 1127
        StateWithholding = StateWH
        State_Tax_TxBl = 1129
        TDI = HI_SDI
        TN1 = TN_JSF
        TX1 = TX_ETA
        TX2 = TX_UIO
        TaxESSI = Form941_SocialSecurity
        TaxFUTA = FUTA
        TaxFed = Form941_FedIncomeTax
        TaxMed = Form941_Medicare
        TheDeposit = 1138
        UicMeBonusRate = 1139
        WA1 = WA_IIF
        WA2 = WA_EAF
        WY1 = WY_ESF
        cDpoLineAnchor_Al_200 = AL_ESA
        cDpoLineAnchor_Az_820 = AZ_JTT
        cDpoLineAnchor_Ca_980 = CA_SDI
        cDpoLineAnchor_Ca_990 = CA_ETT
        cDpoLineAnchor_Dc_1400 = DC_AA
        cDpoLineAnchor_Ga_1450 = GA_AA
        cDpoLineAnchor_Hi_1800 = HI_ETA
        cDpoLineAnchor_Ia_2250 = IA_Reserve
        cDpoLineAnchor_Ia_2251 = IA_Surcharge
        cDpoLineAnchor_Id_2150 = ID_AR
        cDpoLineAnchor_Id_2151 = ID_WFD
        cDpoLineAnchor_In_2650 = IN_County
        cDpoLineAnchor_LocalTax = 1155
        cDpoLineAnchor_Ma_2900 = MA_HLTH
        cDpoLineAnchor_Ma_2910 = MA_WTF
        cDpoLineAnchor_Me_3100 = ME_CSSF
        cDpoLineAnchor_Mn_3300 = MN_WEF
        cDpoLineAnchor_Mo_3400 = MO_UAF
        cDpoLineAnchor_Ms_3500 = MS_TC
        cDpoLineAnchor_Mt_3600 = MT_AF
        cDpoLineAnchor_Ne_3900 = NE_SUIT
        cDpoLineAnchor_Nh_4000 = NH_AC
        cDpoLineAnchor_Nj_4120 = NJ_DI_WF_HC_FL
        cDpoLineAnchor_Nm_4300 = NM_STF
        cDpoLineAnchor_Null = None
        cDpoLineAnchor_Nv_4400 = NV_CEP
        cDpoLineAnchor_Ny_4300 = NY_RSF
        cDpoLineAnchor_Or_470 = OR_WBF
        cDpoLineAnchor_Or_471 = OR_TriMet
        cDpoLineAnchor_Or_472 = OR_Lane
        cDpoLineAnchor_Or_473 = OR_Multnomah
        cDpoLineAnchor_Pr_490 = PR_SDI
        cDpoLineAnchor_Ri_500 = RI_TDI
        cDpoLineAnchor_Ri_501 = RI_JDF
        cDpoLineAnchor_Sc_510 = SC_CA
        cDpoLineAnchor_Sd_520 = SD_IF
        cDpoLineAnchor_StateUnemployment = StateUI
        cDpoLineAnchor_Tn_530 = TN_JSF
        cDpoLineAnchor_Tx_540 = TX_ETA
        cDpoLineAnchor_Tx_541 = TX_UIO
        cDpoLineAnchor_Wa_590 = WA_IIF
        cDpoLineAnchor_Wa_591 = WA_EAF
        cDpoLineAnchor_Wy_580 = WY_ESF
        FIT = Form941_FedIncomeTax
        TaxFederal = Form941_Medicare
        SSTax = Form941_SocialSecurity
        TaxFica = Form941_SocialSecurity
        MedTax = Form941_Medicare
        TaxWithholding = Form941_FedIncomeTax
        TaxFirmTotals = Form941_CreditOverpayment
        AdjFedCOBRA = Form941_CreditCOBRA
        OR_WithholdingTax = StateWH
        OR_UnemploymentTax = StateUI
        OR_WBFAssessment = OR_WBF
        OR_TaxC = OR_TriMet
        OR_TaxD = OR_Lane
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
        ' Names 014's grids give a cell's edit state: not editable (Never), editable (Possible) or
        ' edited (Always).
        Disabled = Never
        NoEntry = Never
        Viewable = Never
        Forbid = Never
        Locked = Never
        NoEdit = Never
        [ReadOnly] = Never
        aReadOnly = Never
        cpNoEdit = Never
        eNoEdit = Never
        Fixed = Never
        ProtectSkip = Never
        SkipProtect = Never
        Calculated = Never
        Editable = Possible
        Edittable = Possible
        Free = Possible
        EditOnKeyPress = Possible
        Edit_Fast = Possible
        Enabled = Possible
        Normal = Possible
        NormalEdit = Possible
        CanEdit = Possible
        KeySensitive = Possible
        EditNumber = Possible
        NoCellCalculator = Possible
        Computed = Possible
        xxxNone = Possible
        Require = Possible
        [Optional] = Possible
        cpRequired = Possible
        MustEdit = Possible
        Table = Possible
        eGetData = Possible
        IsModified = Possible
        Changed = Always
    End Enum

    Public Enum EmRc
        Employee = 1
        Recipient = 2
        ' The name the database part (007) seeds the recipients' custom fields under.
        Resource = Recipient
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
        eNoAuthentication = None
        Anonymous = None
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
        ' Names 014's export, ledger and account-setup files use for the four export sections:
        ' payroll, tax deposits, deduction payments and Form 1099 payments.
        Py = Payroll
        PyHdr = Payroll
        Paycheck = Payroll
        PAY = Payroll
        Ipe = Payroll
        Earnings = Payroll
        Income = Payroll
        Emp = Payroll
        Employee = Payroll
        Entities = Payroll
        CheckRegisterReport = Payroll
        Expense_Payment = Payroll
        Liability_Accounts = Payroll
        TabPayroll = Payroll
        ckAll_Py = Payroll
        cIncome = Payroll
        Masterfile = Payroll
        DpoTax = TaxDeposit
        Tax = TaxDeposit
        TaxPayment = TaxDeposit
        Tax_Deposit = TaxDeposit
        CoDpo = TaxDeposit
        CASH_PAY = TaxDeposit
        Tdp = TaxDeposit
        DPO = TaxDeposit
        Depositing = TaxDeposit
        PmtTaxDed = TaxDeposit
        Pmt = TaxDeposit
        CashDisbursementReport = TaxDeposit
        Deposit_Line_Item = TaxDeposit
        DepositTaxDed = TaxDeposit
        TabTaxDeposit = TaxDeposit
        Expense = DeductionPayment
        DpoDed = DeductionPayment
        Deduction = DeductionPayment
        DedPay = DeductionPayment
        DED_PAY = DeductionPayment
        Ddp = DeductionPayment
        DPD = DeductionPayment
        DedPayments = DeductionPayment
        PmtDedDed = DeductionPayment
        PmtDed = DeductionPayment
        DeductionPaymentReport = DeductionPayment
        Payment_Line_Item = DeductionPayment
        Deduction_Deposit = DeductionPayment
        DeductionPayments = DeductionPayment
        DedPayment = DeductionPayment
        TabDedPayment = DeductionPayment
        Pa = Form1099
        Payables = Form1099
        PaHdr = Form1099
        Rc = Form1099
        Compensation = Form1099
        Cmp = Form1099
        FORM_1099 = Form1099
        Ipo = Form1099
        Form1099s = Form1099
        Form1099Report = Form1099
        f1099 = Form1099
        Post_Compensation = Form1099
        Company = Form1099
        COMPANY_REV = Form1099
        Payment_Adjustments = Form1099
        TabForm1099 = Form1099
        ckAll_1099 = Form1099
        Empower = Form1099
        Project = Form1099
        A_Total = Form1099
        ' Expand's vendor rows are the tax deposits and its commission rows the deduction payments;
        ' the account-balance screen has no section above.
        Vendor = TaxDeposit
        Commission = DeductionPayment
        Account = 8
        ' clsEX_Juris: the tax deposit, deduction payment and Form 1099 sections.
        TaxDepo = TaxDeposit
        DedDepo = DeductionPayment
        Comp = Form1099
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
        ' Names 014's export, ledger and account-setup files use, each for the family it plays in its
        ' file: income debits, company-paid deductions, net pay, withheld deductions, non-monetary
        ' income, 1099 compensation and tax, deposit lines, deposit amounts and refund lines.
        Inc = Income
        Employer_PayrollDeduction = CoDeduction
        Net = NetPay
        Ded = Deduction
        Dp = Department
        Employee = Compensation
        Employer = Tax
        SelfEmployed_Earnings = NonMonetary
        Co_Dpo = DpoTitle
        Co_DepositLine = DpoLine
        Co_DepositAmount = DpoAmount
        Co_AccountLine = DpoLineRefund
        Empty = Blank
        AdjustmentDebit = RoundingDebit
        AdjustmentNoDepartment = NoDepartment
        AdjustmentNoJobCode = NoJobCode
        AdjustmentNoJobClass = NoJobClass
        AdjustmentNoJobCat = NoJobCategory
        IncomeProgram = Income
        DeductionPlan = CoDeduction
        Company = NetPay
        Payables = Deduction
        Summary = NonMonetary
        CompanyProgram = Compensation
        RoundingDifference = RoundingDebit
        AdjustedForRounding = RoundingCredit
        eDDprtType = NetPay
        Expense_Payment_Income = Income
        Expense_Payment_Deduction = CoDeduction
        Expense_Payment_Deposit = Deduction
        Expense_Payment_Pay = NetPay
        Expense_Payment_AdjustmentNetPay = NetPayOnly
        Expense_Payment_Adjustment = NonMonetary
        Expense_Payment_AdjustmentAmount = RoundingCredit
        Post_Compensation_Comp = Compensation
        Post_Compensation_Deduction = Tax
        Tax_Deposit_Expense = DpoLine
        Tax_Deposit_Contra_Liability = DpoAmount
        Tax_Deposit_Contra_Deposit = DpoLineRefund
        Payroll = Income
        PAYROLL_DED = CoDeduction
        PAYROLL_NET_PAY = NetPay
        PAYROLL_WH = Deduction
        OTHER_ACCOUNT = NonMonetary
        PAYROLL_ROUNDED_OFF = RoundingDebit
        PAYROLL_ROUNDED_ON = RoundingCredit
        COMPANY_REV = ExCategory.Form1099
        COMPANY_DED = Compensation
        COMPANY_WH = Tax
        PayrollTotal = Totals
        PayrollAmount = Income
        PayrollDeduction = Deduction
        RemittanceDed = CoDeduction
        FringeAmount = NonMonetary
        Form1099Amount = Compensation
        Form1099Deduction = Tax
        DepositLine = DpoLine
        DepositPayment = DpoAmount
        DepositRefund = DpoLineRefund
        PAINC = Income
        PADED = CoDeduction
        [DATE] = NetPay
        EMPPD = Deduction
        PAINCEMP = NonMonetary
        DPONONREFUND = DpoLine
        CODPOPAYMENT = DpoAmount
        CMPAMOUNT = Compensation
        CMPWITHHOLD = Tax
        pInc = Income
        pDed = CoDeduction
        pNet = NetPay
        pTax = Deduction
        pCre = NonMonetary
        E13 = RoundingDebit
        E14 = RoundingCredit
        unknown = Blank
        pDpo = DpoLine
        pTaxPmt = DpoAmount
        p1099 = Compensation
        p1099Tax = Tax
        None = Blank
        PayrollBank = Income
        PayrollLimit = CoDeduction
        PayrollFringe = NonMonetary
        LiabilityBank = NetPay
        LiabilityDEF = Deduction
        ExpenseBank = DpoLine
        Wage = Income
        EmployerDed = CoDeduction
        Balance = Deduction
        Total = DpoAmount
        TaxDedRf = DpoLineRefund
        Cmp = Compensation
        Monetary = Income
        Withholding = Deduction
        Payable = NetPay
        Matching = DpoLine
        CoDpo = DpoAmount
        Refund = DpoLineRefund
        Deposit = Department
        J1 = JobCode
        J2 = JobClass
        J3 = JobCategory
        TotalNet = NetPay
        EmployeeTax = Deduction
        NonMon = NonMonetary
        Calc = DpoLine
        Owes = DpoAmount
        Comp = Compensation
        TaxExc = Tax
        Earnings = Income
        CompanyTax = CoDeduction
        PmtLine = DpoLine
        PmtTotal = DpoAmount
        PmtRefund = DpoLineRefund
        RcPayment = Compensation
        RcWithholding = Tax
        Deductions = Deduction
        ' Expand's amount columns: beside Earnings its debit column names the other debit families
        ' its rows carry, beside Deductions its credit column the credit ones; Not_CurrentlyUsed56 none.
        Vac_Sick = Compensation
        Custom_Pay = CoDeduction
        DirMailer = DpoLine
        Tips = RoundingDebit
        EmpExpense = NetPay
        Not_CurrentlyUsed56 = 515
        Fee = Tax
        Benefit_Plan = DpoAmount
        Tips_Distributed = DpoLineRefund
        Tips_Allocated = RoundingCredit
        Additive = Deduction
        Fringe = CoDeduction
        Company_Taxes = Tax
        TaxRate = NetPay
        TaxCalculated = CoDeduction
        ee = NonMonetary
        CompBenefit = Compensation
        TaxCalculation = Tax
        EarningCodes = Income
        TaxDeduction = DpoLine
        TaxLiabilityGrouped = DpoAmount
        RefundedTax = DpoLineRefund
        TaxTermination = Tax
        IncomeDr = Income
        TaxDedDr = CoDeduction
        TaxDedCr = Deduction
        TaxWd = NonMonetary
        CmpDr = Compensation
        TaxCr = Tax
        Payments = CoDeduction
        MdatPayments = Deduction
        Memo = NonMonetary
        Items = DpoLine
        DepositTotal = DpoAmount
        MdatItems = DpoLineRefund
        MdatCmp = Compensation
        TotalsTax = Tax
        EmployerDeduction = CoDeduction
        Item = NetPay
        EmployeeDeduction = Deduction
        RecipientTax = Tax
        PyInc = Income
        PyNonMon = NonMonetary
        PyDedExp = CoDeduction
        PyDedImp = Deduction
        PyNet = NetPay
        PmtTaxDedPmt = DpoLine
        PmtTaxDedByBank = DpoAmount
        PmtTaxDedRef = DpoLineRefund
        PaCmp = Compensation
        PaDep = Tax
        PUR_CKACT = NetPay
        PUR_DP = Department
        PUR_CO_INC = Income
        PUR_CO_DED = CoDeduction
        CASH_CO_DED = Deduction
        CASH_CO_INC = NonMonetary
        CASH_CO_DPO = DpoAmount
        dpo_co_line = DpoLine
        dpo_refund = DpoLineRefund
        PUR_CO_CMP = Compensation
        PUR_CO_TAX = Tax
        pyt = Income
        dee = Deduction
        tot = NetPay
        fri = NonMonetary
        dln = DpoLine
        dtt = DpoAmount
        drf = DpoLineRefund
        EarnInc = Income
        EarnGrs = CoDeduction
        EarnNet = NetPay
        EarnDed = Deduction
        EarnNmi = NonMonetary
        ExpenseInt = DpoLine
        ExpenseNet = DpoAmount
        ExpenseRef = DpoLineRefund
        CmpInvoiced = Compensation
        CmpWithholdings = Tax
        Co = Income
        CoDed = Deduction
        CoDedExpense = CoDeduction
        CoDpoLine = DpoLine
        CoDpoLineRefund = DpoLineRefund
        CoCmp = Compensation
        CoTax = Tax
        Dr_Asset = Income
        Cr_Asset_Fic_Mn = CoDeduction
        Dr_Asset_Fic_Mn = Department
        Dr_Expense = Compensation
        Pr_Empr_Med_Match = DpoTitle
        Cr_Asset = DpoLine
        Dr_Liability = DpoAmountOnly
        ' Names clsEX_Juris gives the standard families: payroll income, employee deductions (debit)
        ' and their offset (credit), net pay, non-monetary income; tax deposit and deduction payment
        ' lines, amounts and refunds; 1099 compensation and tax. clsEx_Custom: company-paid deductions.
        Inc_Inc = Income
        Inc_Ded = CoDeduction
        Inc_Off = Deduction
        Inc_Net = NetPay
        Inc_Buc = NonMonetary
        Dpo_Dtl = DpoLine
        Dpo_Acct = DpoAmount
        Dpo_Ref = DpoLineRefund
        Cmp_Cmp = Compensation
        Cmp_Tax = Tax
        DeductionCodes = CoDeduction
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
        ' Universal Export (clsEx_Expand): frmExSetup places its settings group, grpUniversal, under Universal.
        Expand = Universal
        ExportExpand = Expand
        InAb = 20
        ' Names 014's export files use for the export formats above (frmExSetup.Constructor lists its targets in
        ' the same order as frmExSetup's groups; frmExSetup's Ex* names carry each group's settings).
        NineTen = CaltaNorSolutions
        CaltaNor = CaltaNorSolutions
        CaltaNorCStore = CaltaNorSolutions
        ExMiLLEnium = CaltaNorSolutions
        Payroll = GeneralLedger
        Ledger = GeneralLedger
        PD_GeneralLedger = GeneralLedger
        C_Works = GeneralLedger
        GLDept = GeneralLedger_Dept
        xiGLDept = GeneralLedger_Dept
        PD_GeneralLedger_Dept = GeneralLedger_Dept
        C_Works_Bank = GeneralLedger_Dept
        Department = GeneralLedger_Dept
        ExReportFormatUniversal = GeneralLedger_Dept
        IdCoInc = CompUFloor
        CbCompUFloor = CompUFloor
        ExComputerizedFLOOR = CompUFloor
        STIDetail = SoftwareTechnology
        Solomon = SoftwareTechnology
        STISummary = GenericGLS_Summary
        GenericGLSDetail = GenericGLS_Detail
        Infinity = GenericGLS_Detail
        Infinity_GA = GenericGLS_Summary
        Infinity_JM = Juris
        ExportDataMoneyManager = MoneyManager
        ExReportFormatExpand = Expand
        ExpandApplications = Expand
        ExpandExport = Expand
        ' frmExSetup.Constructor's target without an option group (Expand's is grpUniversal); no listed format has it.
        DataPlus = 19
        doi = Expand
        glo = CaltaNorSolutions
        SRP = YesICan
        Accpac = Business
        Generic = YesICan
        ExMoneyWorks = Charter
        ExInTimeCustom = Custom
        ExQuickenWinDiskI = MicrosoftMoney
        QuickenBanking = MicrosoftMoney
        ExportDataEMS = MicrosoftMoney
        ExPro21_Acclaim = P21_Acclaim
        P21Acclaim = P21_Acclaim
        ExQuickBooksOnline = QuickBooks
        JournalEntry = QuickBooks
        ExQuickenWin = Quicken
        ExportDataRenbeTix40 = Quicken
        Peasoup = PeachTree
        Sage_50_Payroll_Database = PeachTree
        Employees = Employee
        EmployeeExport = Employee
        Recipients = Recipient
        RecipientExport = Recipient
        ' ExportSelectionForm's Setup sets this one up apart; its own value (no format has it).
        AccountBalances = 209
        ' frmExSetup's names for the export targets: Business/SRP, CompUFloor, CaltaNor (the
        ' allocation choices), the two general ledger reports, P21 Acclaim (branch number).
        AccumBook = Business
        AdvanTage = YesICan
        Compu_Floor = CompUFloor
        CheckMate = CaltaNorSolutions
        General_Ledger = GeneralLedger
        General_Ledger_HCR = GeneralLedger_Dept
        Platinum21 = P21_Acclaim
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
        ' Names 014's export files use: the "Export Data" choice (whole data, net only, net by
        ' department) and the department/job title the accounts are kept by.
        Complete = Full
        Detailed = UseSetup ' Charter: numbers from this setup
        Standard = Full
        CoPyDefault = UseSetup ' Charter: numbers from this setup
        Line_Item = Full
        Dpo = Full
        Screen = Full
        Raw = Full
        EXPENSE_CATEGORIES = Full
        Simple = UseDpTitle ' Charter: department titles
        PAY_FROM = NetOnly
        CoPy = NetByDepartment
        PAY_DEPOSIT_TO = NetByDepartment
        AdjustmentDefault = UseDpTitle
        UserDefined = UseDpTitle
        ByDepartment = UseDpTitle
        Job = UseJ1Title
        Job1 = UseJ1Title
        J1 = UseJ1Title
        ByJob = UseJ1Title
        AdjustmentJobCode = UseJ1Title
        Job2 = UseJ2Title
        J2 = UseJ2Title
        ByJobClass = UseJ2Title
        AdjustmentJobClass = UseJ2Title
        Job3 = UseJ3Title
        J3 = UseJ3Title
        ByJobCategory = UseJ3Title
        AdjustmentJobCat = UseJ3Title
        ' Expand's expenditure mode, which no other choice above stands for.
        cAccExpenditures = 9
        ' frmExSetup's defaults: Charter's accounts from this setup, detailed data, and Expand's job
        ' allocation taken from the payroll setup.
        Accounts = UseSetup
        Detail = Full
        RenbeTix_Payroll = UseSetup
    End Enum

    Public Enum ExResult
        Successful = 1
        Failed = 2
        Qualified = 3
        FailedHard = 4
        ' Names the exporters use for the result they log: done, nothing found or failed, done with
        ' missing accounts (qualified), or stopped by an error.
        Success = Successful
        Pass = Successful
        Clean = Successful
        Exported = Successful
        Complete = Successful
        Fail = Failed
        Failure = Failed
        [Error] = Failed
        Err = Failed
        Errors = Failed
        ExportError = Failed
        NothingFound = Failed
        NoItems = Failed
        NoData = Failed
        Empty = Failed
        NO_ACTIVITY = Failed
        None = Failed
        Other = Failed
        Warning = Qualified
        Warnings = Qualified
        MissingAccount = Qualified
        CompleteButMissing = Qualified
        SuccessButMissing = Qualified
        PassMising = Qualified
        ExportedWithErrors = Qualified
        WarningExpectedTransactionsNotFound = Qualified
        Fatal = FailedHard
        Fatal_Error = FailedHard
        FileError = FailedHard
        Exception = FailedHard
        Aborted = FailedHard
        Abort = FailedHard
        Halted = FailedHard
        Interupt = FailedHard
        FailedMyComputer = FailedHard
        ' clsEX_Juris: done, done with missing accounts, stopped by an I/O or other error.
        Ok = Successful
        Invalid = Qualified
        IO = FailedHard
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
        CashLiq = DIV_Cash
        Dist = R_GrossDistribution
        Distr = DIV_NonDividend
        Early_Withdraw_Penalty = DED_EarlyWithdrawal
        Expense = DED_InvestmentExpenses
        Interest = INT_Interest
        L28Rate = DIV_Gain28
        NoncashLiq = DIV_NonCash
        OrdinaryDiv = DIV_OrdinaryDividends
        OtherTax = TAX_Federal
        Sec1202 = DIV_Gain1202
        Sec1250 = DIV_Gain1250
        StateTax = TAX_State
        USBondInt = INT_SavingsBonds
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
        ' frmRxCM_Combined_Setup_1099: MiscBoxN / IntBoxN / AnyBoxN by the number, the others by their place in the list.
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
        ' frmRxDP_Department_Setup_1099: the same list as frmRxCM_Combined_Setup_1099, place by place.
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
        Form_1099_Dist = R
        Form_1099_Div = DIV
        Form_1099_Int = INT
        Form_1099_Misc = MISC
        Form_1099_Oid = 512
        ' Names the setup program (015) uses; None is no form.
        None = 0
        F1099MISC = MISC
        F1099R = R
        F1099NEC = 1024
        NEC = F1099NEC
        F945SS = 2048
        ' Names other files (014) use for the four forms.
        F1099_MISC = MISC
        Form1099MISC = MISC
        eForm1099MISC = MISC
        CorpMisc = MISC
        F1099_DIV = DIV
        Form1099DIV = DIV
        Dividend = DIV
        eFormW2 = DIV
        F1099_INT = INT
        Form1099INT = INT
        eForm1099INT = INT
        Interest = INT
        F1099_R = R
        Form1099R = R
        eForm1099R = R
        Radj = R
        RetirementDistributions = R
        DE = R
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
        ' Names other files (014) use for the same pay periods a year.
        Days365 = Daily
        Days = Daily
        cDaily = Daily
        Weekly52 = Weekly
        Weeks = Weekly
        cWeekly = Weekly
        Weekly26 = Biweekly
        BiWeeks = Biweekly
        cBiWeekly = Biweekly
        SemiMonthly24 = Semimonthly
        cBimonthly = Semimonthly
        Monthly12 = Monthly
        cMonthly = Monthly
        Quarterly4 = Quarterly
        cQuarterly = Quarterly
        Semiannually2 = Semiannually
        cSemiAnnually = Semiannually
        Yearly = Annually
        cAnnually = Annually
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
        ' The option that builds the record although one exists (the options forms offer Skip and DoubleUp).
        rOverWriteIfExists = DoubleUp
        OverWrite = DoubleUp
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
        ImportPayroll = Payroll_XML_File
        itPayroll = Payroll_XML_File
        Payroll = Payroll_XML_File
        ImportPayDataStandard = Legacy_PyStandard
        imLegacyPayrollStandard = Legacy_PyStandard
        PayTplusLeg = Legacy_PyStandard
        ImportPayDataAdvanced = Legacy_PyAdvanced
        imLegacyPayrollAdvanced = Legacy_PyAdvanced
        ImportForm1099 = Form1099_XML_File
        Form1099 = Form1099_XML_File
        bf_mi1099 = Form1099_XML_File
        ImportTimesheet = Timesheet_XML_File
        ImportTimesheets = Timesheet_XML_File
        Py_Employees = Employee_XML_File
        Pa_Employees = Recipient_XML_File
        ' clsIm_Timesheet's log identifier.
        p_Timesheet = Timesheet_XML_File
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
        BasicService = Fixed
        Credit = 100001
        FormCheck = AmountPer1099Check
        FormDirectDeposit = AmountPer1099DD
        FormRecord = AmountPer1099Record
        HourlyRate = Hourly
        PayrollCheck = AmountPerPayrollCheck
        PayrollDirectDeposit = AmountPerPayrollDD
        PayrollRecord = AmountPerPayrollRecord
        PeriodBegining = PeriodBeginningDate
        PeriodCaption = Period
        PeriodEnding = PeriodEndingDate
        PreviousBalance = BalanceForward
        ' Names InvoiceEmailSender (014) uses, by how it prints each line: quantity, rate and amount;
        ' amount only; heading text; dates.
        Time = Hourly
        Custom = ManualCount
        Custom_Percentage = FixedCountAndRate
        Transferred_Total_Hours = AmountPerPayrollRecord
        Transferred_Total_Money = AmountPerPayrollCheck
        Future = AmountPerPayrollDD
        WIP_Incurred = AmountPer1099Record
        WIP_Retainer = AmountPer1099Check
        WIP_Balance = AmountPer1099DD
        Normal = Variable
        Normal_Period = BalanceForward
        Future_Flat = FixedCountAndAmount
        Heading = DescriptionOnly
        Heading_Period = Period
        Beginning_Date = PeriodBeginningDate
        Ending_Date = PeriodEndingDate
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
        Code = DoubletimeWages
        FirstName = OvertimeWages
        Initials = Bonus
        LifeInsuranceOver50k = LifeInsurance50000
        MealsFurnished = Meals
        Name = RegularWages
        NonTaxedReimbursements = Reimbursement
        PayRate = RegularWages
        PayRate2 = OvertimeWages
        PayRate3 = DoubletimeWages
        ShortName = Salary
        ThirdPartySickPay = ThirdPartySick
        ThirdPartySickPayNT = ThirdPartySickNoTax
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
        ' Names other files (014) use for the built-in incomes.
        Regular = RegularWages
        RegularHours = RegularWages
        GrsSub = RegularWages
        BaseRate = RegularWages
        Overtime = OvertimeWages
        OvertimeHours = OvertimeWages
        OverWage = OvertimeWages
        OverMake = DoubletimeWages
        Piece = PieceWork
        Deferred = Salary
        MedShare = Tips
        Subtotal = Bonus
        Making = Commission
        FB = FringeBenefits
        Entertainment = Meals
        FedTax = ThirdPartySick
        FICA = ThirdPartySickNoTax
        FUTA = LifeInsurance50000
        Medicare = Sick
        StateTax = Personal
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
        FixedAmount = Fixed
        Leave = HourlyNoCount
        Other = Variable
        PieceWork = Piece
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
        Text = AlphaNumeric
        TextEntry = Text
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
        ' Names 014's grids give a cell's key handling: no calculator, time or number calculator.
        Disabled = None
        Normal = None
        cpNone = None
        SelectAll = None
        ClearOnEntry = None
        ArrowNext = None
        ArrowVertical = None
        Time = TimeCalc
        ForceHours = TimeCalc
        cpCalcHours = TimeCalc
        HourlyFunction = TimeCalc
        Calculator = NumberCalc
        CalculatorNoDuplicate = NumberCalc
        cpCalcDollar = NumberCalc
        MinusKey = NumberCalc
        OneCalc = NumberCalc
        TwoCalc = TimeOrNumber
        ' frmPyJbMod's name for a cell with no calculator.
        [Nothing] = None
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
        Number = Vacation
        OpenDate = Personal
        [Type] = Sick
    End Enum

    Public Enum LvEarnCalculation As Short
        None = 0
        ByPeriod = 1
        ByHour = 2
        ByPercentageOfIncome = 3
        OnAnniversary = 4
        ' Names the database part (007) uses; new ones numbered after the members above.
        EveryHour = ByHour
        ' Names other files (014) use; frmCoLvMod lists the five in order.
        Standard = None
        NotAccrued = None
        Formula = None
        Pay = ByPeriod
        PayPeriod = ByPeriod
        PerPayPeriod = ByPeriod
        AccrueRate = ByPeriod
        Certify = ByHour
        Hour = ByHour
        PerHour = ByHour
        AccrueAnchor = ByPercentageOfIncome
        Percentage = ByPercentageOfIncome
        WageIncrease = ByPercentageOfIncome
        Anchor = OnAnniversary
        Anniversary = OnAnniversary
        SpecificDate = OnAnniversary
    End Enum

    Public Enum LvUseCalculation As Short
        None = 0
        ByHour = 1
        ByAmount = 2
        Added = 3
        PreDeductHrs = 1001
        ' Names the database part (007) uses (aCoLv.UseCalculation is a TINYINT).
        HoursOnCheck = ByHour
        Never = None
        Formula = None
        Standard = ByHour
        LeaveStart = ByAmount
    End Enum

    Public Enum LvUseEarn As Byte
        Earn = 1
        Use = 2
        ' Names other files (014) use for earning and using leave.
        Earned = Earn
        ucc_Earn = Earn
        LvEarn = Earn
        UseEarn = Earn
        Yes = Earn
        PayMoreEarnings = Earn
        Used = Use
        Subtract = Use
        LvTime = Use
        useUse = Use
        UseSetup = Use
        No = Use
        PayHourEarnings = Use
        Taken = Use
    End Enum

    Public Enum MMCoOption
        One = 1
        Many = 2
        CurrentCo = One
        CurrentCompany = One
        CheetahFile = One
        MultipleCo = Many
        AllCo = Many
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
        ' frmMMProcess writes A, L, S, P for these (the EFW2 preparer codes).
        Agent = AccountingFirm
        Lawfirm = SelfPrepared
        Standard = ServiceBureau
        ServiceProvider = ParentCompany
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
        COMPANY_MANDATORY = NoName
        DONE = OK
        FILE_ERROR = CantCreateFile
        FILE_EXISTS = FileExists
        FILE_INVALID = NewDirFailed
        FILE_MANDATORY = NoFile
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
        ' Names 014 gives the callers of clsCMain.OpenCompany. It opens by database name for
        ' AuditReports, AccessChangeBackup, CheckIssue, AccessChangeTemp, ECoRestore and DirectDeposit,
        ' by id for StartPayroll, BackupCo, Options, UserPermissions, ProgramPermissions and ECoRestart
        ' (a restart: no checks, the open company is not closed); each caller stands with the group
        ' its arguments fit. Loops over companies open by id; returning to the starting company is a
        ' restart.
        AuditReports = CommandLine
        CheckIssue = Selection
        AccessChangeTemp = IsNew
        AccessChangeBackup = Browse
        ECoRestore = Restore
        StartPayroll = LastOpen
        Options = LastFour
        BackupCo = Menu
        UserPermissions = Permission
        ProgramPermissions = PreviouslyOpen
        ECoRestart = InternalProcess
        ccoSelOK = Selection
        CoArchiveChange = Selection
        ccoSelAdd = Browse
        Open = Browse
        frmCoFind = Browse
        Utilities = Restore
        Last4 = LastFour
        LastCoUsed = LastOpen
        Login = LastOpen
        ccuPermissionsSet = Permission
        MainSysUserModification = Permission
        PasswordSave = PreviouslyOpen
        MagneticMedia = PreviouslyOpen
        cMagneticMedia = PreviouslyOpen
        N09Reports = PreviouslyOpen
        CreateCoConsolidation = PreviouslyOpen
        Compliance_UI = PreviouslyOpen
        aa_10_Payroll_Report_Wage = PreviouslyOpen
        DataExchange = PreviouslyOpen
        Print_ProcessRpt = PreviouslyOpen
        isRepWriteXML = PreviouslyOpen
        MMX = PreviouslyOpen
        SWT = PreviouslyOpen
        Report = PreviouslyOpen
        eTaxFiling = PreviouslyOpen
        EFTPSBatch = PreviouslyOpen
        MMProcessing = PreviouslyOpen
        Multi_Company_Magnetic = PreviouslyOpen
        REM_RpRemoteGuidList = PreviouslyOpen
        frmRpVw010 = PreviouslyOpen
        AttachToCoConsolidation = InternalProcess
        DirectDepositDone = InternalProcess
        VB6 = InternalProcess
        RestoreOldCurrentCo = InternalProcess
        MMProcessingRestore = InternalProcess
        CompanyBrowser = InternalProcess
        frmCoVw025 = InternalProcess
        Password = InternalProcess
        SysUserModification = InternalProcess
    End Enum

    Public Enum OpenCoResults
        AlreadyOpen = 1
        OK = 2
        BadPassword = 3
        OpenFailed = 4
        NoPermission = 5
        VersionConflict = 6
        ' Names 014 gives the results of clsCMain.OpenCompany, which returns AlreadyOpen, Open (OK),
        ' FailedToOpen, VersionError, Cancel (PIN not given) and NoPermission; callers that loop over
        ' companies test a pair of names standing for OK and AlreadyOpen.
        Open = OK
        FailedToOpen = OpenFailed
        VersionError = VersionConflict
        Cancel = BadPassword
        Opened = OK
        Success = OK
        Successful = OK
        OpenSuccessfullyForWrite = OK
        OpenSuccessfullyForRead = AlreadyOpen
        Opened_NoExisting = OK
        Opened_OpenExisting = AlreadyOpen
        OpenCoOK = OK
        OpenCoMissing = AlreadyOpen
        bk_openco_completed_ok = OK
        bn_opened_co = AlreadyOpen
        caOK = OK
        caExists = AlreadyOpen
        OpenedOK = OK
        A_New_Instance_Started = AlreadyOpen
        Canceled = OK
        UserAbort = AlreadyOpen
        NewData = OK
        UpdatingData = AlreadyOpen
        eSuccess = OK
        eSuccessClosedByUser = AlreadyOpen
        MismatchCanOpen = AlreadyOpen
        csOK = OK
        csNotFound = AlreadyOpen
        Active = OK
        [ReadOnly] = AlreadyOpen
        ReadOnlyPassword = AlreadyOpen
        SuccessWithBackup = AlreadyOpen
        AccessGranted = OK
        DataLoaded = AlreadyOpen
        Reopened = AlreadyOpen
        EffectiveDateChange = AlreadyOpen
        Demoing = AlreadyOpen
        ccPgFound = OK
        ccDefault = AlreadyOpen
        ccInitialized = BadPassword
        ccNoPgFile = OpenFailed
    End Enum

    Public Enum Orientation
        None = 0
        Up = 1
        Down = 2
        Left = 3
        Right = 4
        nUp = Up
        nDown = Down
        ' Names 014's repeat buttons give their direction.
        Vertical = Down
        Horizontal = Up
        Vertically = Down
        Horizontally = Up
        TopToBottom = Up
        BottomToTop = Down
        Vertical_Down = Down
        Vertical_Up = Up
        Vertical_Bottom = Down
        Vertical_Top = Up
        VERTICAL2 = Down
        VERTICAL1 = Up
        orDown = Down
        orUp = Up
        vbDOWN = Down
        vbUP = Up
        South = Down
        North = Up
        East = Right
        West = Left
    End Enum

    Public Enum PasswordOption
        ''' <summary>
        ''' None is 1, not 0; an unset PasswordOption holds 0, which names no member.
        ''' </summary>
        None = 1
        Required = 2
        Logon = 3
        ' The "Authorization" setting: system password (Required) or user logon (Logon).
        PasswordRequired = Required
        LogonRequired = Logon
        SingleGlobal = Logon
    End Enum

    Public Enum PasswordType
        System = 1
        Company = 2
        Administrator = 3
        User = 4
        SystemWide = System
        PasswordIn = System
        Login = System
        CompanyWide = Company
        Open = Company
        Initialize = Administrator
        PasswordNew = User
        UserNext = User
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
        ' Names other files (014) use for the same factors.
        COINC = Income
        COTAX = Tax
        CODED = Deduction
        CKACT = CheckingAccount
        Check = CheckingAccount
        COLV = LeaveType
        Leave = LeaveType
        OtherPaid = LeaveType
        COCMP_MISC = CompensationMISC
        COCMP_DIV = CompensationDIV
        COCMP_INT = CompensationINT
        COCMP_R = CompensationR
        COTAX_1099 = Tax1099
        CODED_1099 = Deduction1099
        Misc = CompensationMISC
        Div = CompensationDIV
        Int = CompensationINT
        R = CompensationR
        FormTax = Tax1099
        FormDed = Deduction1099
        pyCpCoCompensation = CompensationMISC
        pyCpCoDividend = CompensationDIV
        pyCpCoInterest = CompensationINT
        pyCpCoRetirement = CompensationR
        pyCpCoTaxWh = Tax1099
        pyCpCoTaxEr = Tax1099
        pyCpCoDeductionCo = Deduction1099
        pyCpCoDeductionEe = Deduction1099
        iMiscCmp = CompensationMISC
        iCmp = CompensationDIV
        iIntCmp = CompensationINT
        iRCmp = CompensationR
        iMTa = Tax1099
        Compensation = CompensationMISC
        Pension = CompensationDIV
        Vacation = CompensationINT
        Sick_Leave = CompensationR
        ' frmEmMod's name for the leave types an employee is given.
        EmployeeLeave = LeaveType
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
        ' frmPyMod and frmPaMod's names for the same steps.
        [Stop] = Cancel
        Next_Renamed = MoveNext
        Modify = MoveBack
        Save = Void
        Delete_Renamed = Delete
        Back = MoveBack
        Proceed = MoveNext
        GoNext = [Continue]
        Dlt = Delete
    End Enum

    Public Enum PySwitches
        ''' <summary>
        ''' Zero is CheckPrinted, so a variable left at its default reads as CheckPrinted, not as
        ''' "no switch".
        ''' </summary>
        CheckPrinted = 0
        DDProcessed = 1
        Exported = 2
        ' The export files' names for the bit an export sets on a pay record.
        Printed = Exported
        WasExported = Exported
        IS_EXPORTED = Exported
        DoNotExport = Exported
        DontExportPy = Exported
        NotActivated = Exported
        ExportToGL = Exported
        ExportedCaltanorSolutions = Exported
    End Enum

    Public Enum RegisterSort
        ByNumber = 1
        ByDate = 2
        ByPayee = 3
        ByType = 4
        ' Names used in 014 under other spellings.
        [Date] = ByDate
        Type = ByType
        Payee = ByPayee
        ' no sort chosen: account, pay date, type and payee order
        Empty = 0
        CheckNumberAsc = ByNumber
        DateAsc = ByDate
        PayeeAsc = ByPayee
        PaymentTypeAsc = ByType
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
        ' Names used in 014 under other spellings.
        eAll = Account
        ePyChk = PayrollCheck
        ePyDD = PayrollDD
        eCm = TaxDepositCheck
        eCmDpoEftps = TaxDepositEFTPS
        eCmDpoDD = DeductionPaymentDD
        ePmt = DeductionPaymentCheck
        eTotal = Total
        Check = PayrollCheck
        Deduction = PayrollDD
        Check1099 = Form1099Check
        Deduction1099 = Form1099DD
        Payment = DeductionPaymentCheck
        PaymentDeposit = TaxDepositCheck
        PaymentDD = DeductionPaymentDD
        PaymentEftps = TaxDepositEFTPS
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
        ' Names the database part (007) uses. Incomes (aCoInc.ReportCode, a SMALLINT) have no bit
        ' left above F1099IRASEPSIMPLE, so their codes are the bits above or None; the codes only
        ' deductions carry (aCoDed.ReportCode, an INT) take the next free bits.
        DepCare = DependentCare
        USE_Reimb = Reimbursement
        USE_W2_Unique = W2OtherBox
        USE_CkHr = None
        Regular = None
        Unknown = None
        cW2Code_Null = None
        E1 = 32768
        E2 = 65536
        NonTaxed = 131072
        ThirteenQ = 262144
        cW2Code_StateDisabilityInsEmployee = 524288
        ' Names other files (014) use for the same ReportCode bits.
        Item941SickPay = SickPay
        Item941Tips = Tips
        Item1041NonMonetary = NonMonetary
        NonMon = NonMonetary
        NonMonetaryIncome = NonMonetary
        FB = FringeBenefit
        Reimb = Reimbursement
        W2Box = W2OtherBox
        IRA_SEP_SIMPLE = F1099IRASEPSIMPLE
        Retirement_Base = RetirementPlanE
        Retirement_Match = RetirementPlanC
        IncOvertimeHours = Overtime
        ' The export setup (frmExAccountSetup_CaltaNor) lists an income again as a summary credit when
        ' this bit is set: the item's "non-monetary" box, whose line the exports credit under Summary.
        Summary = NonMonetary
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
        ' A list row's kind in frmSpSelectForm/frmCkSel_Multiple: pay records, 1099 payments, deposits, payments.
        Employee = Payroll
        ARClient = Form1099
        Message = Deposits
        Merge = Payments
        PayRec = Payroll
        PayArc = Form1099
        Dpo = Deposits
        Dpmt = Payments
    End Enum

    Public Enum Selection As Byte
        ByEmployeeGroup = 1
        ByRecipientGroup = 2
        ByDepartment = 3
        ByJobCode = 4
        ByJobClass = 5
        ByJobCategory = 6
        Group = ByEmployeeGroup
        ARGroup = ByRecipientGroup
        Department = ByDepartment
        JobCode = ByJobCode
        JobClass = ByJobClass
        JobCategory = ByJobCategory
        seEmployeeGroup = ByEmployeeGroup
        seRecipientGroup = ByRecipientGroup
        seDepartment = ByDepartment
        seJobCode = ByJobCode
        seJobClass = ByJobClass
        seJobCategory = ByJobCategory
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
        Binder = FedBackup
        Code = 1003
        Early_Penalty = EarlyWithdrawal
        Fed_Tax = Fed
        Fed_Tax_Addl = FedAdd
        Invest_Expense = InvestmentExpenses
        Rate = 1008
        State_Tax_Addl_TxBl = StateAdd
        State_Tax_TxBl = State
        WithholdingExMedicare = 1011
        ' Names the setup program (015) uses.
        FederalTax = Fed
        StateTax = State
        ' Names the database part (007) uses; new ones numbered after the members above.
        MdIncome = State
        ' Names other files (014) use for the recipient (1099) tax anchors.
        Federal = Fed
        FT = Fed
        Status = Fed
        FIC = Fed
        USForm941 = Fed
        Cost = Fed
        CurrentDeduction = FedAdd
        USFormW2 = FedAdd
        SelfEmploymentCost = FedAdd
        Brackets = FedFixed
        USForm941TXC = FedFixed
        USForm1099R = FedBackup
        SelfEmploymentBase = FedBackup
        SP = State
        StateInc = State
        StateWithholding = State
        StateIncomeTax = State
        StateOtherTax = StateAdd
        StateSDI = StateFixed
        ' Form945Report compares it with aCoDpo.Anchor, which holds the 945 deposit's anchor.
        USForm945 = DpoAnchor.Form1099_Form945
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
        DefaultCalculation = Percent
        ManualCalculation = Variable
        NA_Use_Ded_Id = 9
        ' Names the setup program (015) uses.
        Amount = Fixed
        Rate = Percent
        ' Names other files (014, mostly the 1099 recipient taxes) use, from the groups they stand in.
        FIT = Federal
        FIC = Federal
        Checkbox = Federal
        EIC_Year = Federal
        CIT = State
        StateInc = State
        TextboxC = State
        TC_Custom = State
        PercentBox1 = Percent
        PercentPaycheck = Percent
        PctOfPot = Percent
        Specified = Percent
        Percent_ECTaxable = Percent
        OverBox1 = Variable
        Pay = Variable
        Wages = Variable
        PctOfHours = Variable
        PctOfAmount = Fixed
        Maximum = Fixed
        Hours = Hourly
        PercentBox1Deduct = Hourly
        PercentWage = Hourly
        RateLimit = Hourly
    End Enum

    Public Enum TaxDed
        None = 0
        Tax = 1
        Deduction = 2
        Other = 3
        ' Names the database part (007) uses; new ones numbered after the members above.
        Ded = Deduction
        ' The 1099 income taxes 007 seeds in aCoTax (the 1099 reports read them as Tax).
        Expense = Tax
        IsDed = Deduction
        Unused = None
        cTaxDed_StateUnemployment = Tax
        ' ReportForm2's summary items 8 (taxes deposited) and 9 (deductions).
        Taxable_Deposit_TD = Tax
        Taxable_Deduction_TX = Deduction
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
        ' Names 014 gives the rights above (each a bit position of aPermissions.Flags). Tax forms, state
        ' and federal returns and pay-date summaries are the aggregate reports; lists, setups and notes
        ' the list reports; per-employee or per-recipient reports the employee/recipient reports.
        Import = ImportData
        Export = ExportData
        PayrollJournals = PyAgReports
        PayrollReports = PyListReports
        DollarFiguresOnPayroll = PyEmployeeReports
        ViewPayroll = PaAgReports
        ViewGrossPay = PaListReports
        Rp1099Check = PaRecipientReports
        PaAggregateReports = PaAgReports
        Reports = PyAgReports
        Reports1099 = PaAgReports
        FormIS_on_Magtek = PyAgReports
        FL_DE3_Wage = PyAgReports
        ReportsQuarterly = PyAgReports
        ACCESS = PyAgReports
        RpTotals = PyAgReports
        RpSetLayout = PyAgReports
        TaxFormsNJ = PyAgReports
        TaxFormsNM = PyAgReports
        pDesignerOnly = PyAgReports
        EmployerQReport = PyAgReports
        Unemployment = PyAgReports
        ReportFICARecap = PyAgReports
        Oregon_OQ = PyAgReports
        Canned_Gov_State = PyAgReports
        ReportsStateQuarterly = PyAgReports
        ReportsStateAnnual = PyAgReports
        Prnt_StateForms = PyAgReports
        Reports_AccountingReports = PyAgReports
        StateTaxReports = PyAgReports
        StateTaxForms = PyAgReports
        QuarterlyReports = PyAgReports
        RpTaxState = PyAgReports
        rpStateForms = PyAgReports
        rpStateReturns = PyAgReports
        SetupOptions = PyAgReports
        Fed_941 = PyAgReports
        TaxReports = PyAgReports
        TaxReportsAR = PyAgReports
        TaxReportsAK = PyAgReports
        TaxReportsAL = PyAgReports
        Tx_MA_Form1 = PyAgReports
        Tx_MD_MW508 = PyAgReports
        TX_MD_OUI15 = PyAgReports
        TX_ME_941C1 = PyAgReports
        AllTxEfw = PyAgReports
        PrintTaxForm = PyAgReports
        Regulatory = PyAgReports
        RpTX_PA_UC2 = PyAgReports
        Rp_Tx_US_940 = PyAgReports
        Rp_Tx_US_FUTAExemptList = PyAgReports
        Document_FUTA_Report = PyAgReports
        Payroll_Tax_Reports = PyAgReports
        Form944Enabled = PyAgReports
        ReportsPrintEmployer = PyAgReports
        RpTaxPayrollReg = PyAgReports
        RpTX_StateWageList = PyAgReports
        bf_USAdvanced = PyAgReports
        uaTaxation_Taxation = PyAgReports
        Sa = PyAgReports
        Developer = PyAgReports
        ReportPayrollDeptGL = PyAgReports
        PayrollOperator = PyAgReports
        RpPD_Deposit = PyAgReports
        rp_reports = PyAgReports
        ReportExportLog = PyAgReports
        Scheduling = PyAgReports
        Timekeeping = PyAgReports
        AccessTimesheets = PyAgReports
        RpTimesheetSummary = PyAgReports
        TimesheetProcessLog = PyAgReports
        TimeOnLine = PyAgReports
        accPayHasReports = PyAgReports
        COMPANY_REPORT_USE = PyAgReports
        EFW2Open = PyAgReports
        ReportPreview = PyAgReports
        ReportPrint = PyAgReports
        RepCompanyLists = PyListReports
        Reports_Office_Company = PyListReports
        Reports_Office_CompanyList = PyListReports
        Reports_OfficeTables = PyListReports
        RpOT_EmSetup = PyListReports
        RpCompanySetup = PyListReports
        EmployeeNotes = PyListReports
        CompanyNotes = PyListReports
        fa_EmFd_STm1099_PayDates = PyListReports
        accHasRemote = PyListReports
        Invoice = PyListReports
        Invoicing = PyListReports
        Checked = PyListReports
        adm_Checked = PyListReports
        Payroll = PyEmployeeReports
        RpTX_W2 = PyEmployeeReports
        UpdTaxForm = PyEmployeeReports
        ReportEmployee = PyEmployeeReports
        Employee_Payroll = PyEmployeeReports
        ReportPayroll = PyEmployeeReports
        ReportsPayroll = PyEmployeeReports
        Pay_Ded_Rcrd_Pay = PyEmployeeReports
        RpDN_Retirement = PyEmployeeReports
        paEpWorksheet = PyEmployeeReports
        PermissionUserReserved = PyEmployeeReports
        RpSummaryByEmployee = PyEmployeeReports
        LeaveSummaryReport = PyEmployeeReports
        Run = PyEmployeeReports
        Timesheet_Report_Detail_Employee = PyEmployeeReports
        HumanResources = PyEmployeeReports
        PayrollProcessing = PyEmployeeReports
        ReportsOnly = PyEmployeeReports
        Rp1099s_Create = PaRecipientReports
        ExRpPayTst1099 = PaRecipientReports
        IndividualAccess = PaRecipientReports
        ViewPayments = PaRecipientReports
        RpPD1099_Deposit = PaAgReports
        Form1099 = PaAgReports
        Form1099Reports = PaAgReports
        Payroll_Cheques = PaAgReports
        aRp9_PostWageReports = PaAgReports
        RxTX_US_1096 = PaAgReports
        RpTX_US_945 = PaAgReports
        DataMagneticMedia = PaAgReports
        EmRc_Setup = PaListReports
        RecipientNotes = PaListReports
        ViewRecipient = PaViewRecipient
        Assign1099 = PaModifyRecipient
        EmployeeReview = PyViewEmployee
        EmployeeEntry = PyModifyEmployee
        AcctInfoAssign = PyModifyEmployee
        MultRptrAssign = PaModifyRecipient
        PrPayEmployee = PyEnterData
        PreparePayroll = PyEnterData
        PyModify = PyEnterData
        TimeEntryModify = PyEnterData
        Delete = PyEnterData
        PaEnter = PaEnterData
        DoPayroll = PaEnterData
        PayrollDataEntry = PaEnterData
        PayrollDelete = PaEnterData
        FormPayroll = PaEnterData
        PyCkPrint = PyPrintChecks
        ckPayCk = PyPrintChecks
        ckAllowIndivCk = PyPrintChecks
        PaChPrint = PaPrintChecks
        ckAllowRcCk = PaPrintChecks
        ebtnDDPayroll = PyProcessDD
        Direct_Deposit = PyProcessDD
        DirectDeposit = PyProcessDD
        NoDirectDeposit = PyProcessDD
        WriteChecks = PyProcessDD
        ebtnDirectDeposit = PaProcessDD
        ChecksOnly = PaProcessDD
        DDExport = PaProcessDD
        ReadCk = PaProcessDD
        CanAccessTaxCalc = ViewDeposits
        CanModifyTaxCalc = ModifyDeposits
        pmtAuthPrintTaxImpoundChecks = ModifyDeposits
        PrintChecks = PrintDepositChecks
        pmtAuthPrintTaxChecks = PrintDepositChecks
        CoCmp_Edit = ModifyCompany
        EditCompanyIncome = ModifyCompany
        ChkActMaint = ModifyCompany
        SetupTaxes = ModifyCompany
        PARAM = ModifyCompany
        Modify_Records = ModifyCompany
        CompanyModifiable = ModifyCompany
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
        Zip = PostalCode
        ZipCode = PostalCode
        ZIP_Code = PostalCode
        Phone = Telephone
        TelephoneNumber = Telephone
        TelephoneNo = Telephone
        Social_Security_Number = SSAN
        Ssn = SSAN
        SocSecNum = SSAN
        vdtSsanNone = SSAN
        FederalEIN = EIN
        FEIN = EIN
        FederalEmployerId = EIN
        FEDERAL_ID_NUMBER = EIN
        Federal_Identification_Number = EIN
        FedEmpId = EIN
        BankRoutingNumber = ACH
        RoutingTransit = ACH
        Bank_ACH = ACH
        Numeric = NumericOnly
        [Integer] = NumericOnly
        IsInteger = NumericOnly
        DoubleOrZero = NumericOnly
        Dollars = NumericOnly
        MasterAccount_Pr_MICR = MICRAccountNumber
        MasterAccount_Pr_NonMICR = AccountNumber
        ISO_ABA = ACH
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
        ' Names 014's Expand export files use for the fields above (frmExFileFormat_Expand.ReportItems lists its
        ' int* names in this enum's order; clsEx_Expand.ExportField notes each field's position; clsEx_Expand.TaxRowsAndHeaders
        ' gives each column's title).
        intPayDate = PayDate
        intPayItem = PayrollItem
        intHours = Hours
        intPieces = Pieces
        intRate = Rate
        intDebit = Debit
        intCredit = Credit
        intNegative = CreditNeg
        intDebitCredit = Debit_Credit
        intDeptTitle = Department
        intDeptAbbrev = DepartAbbreviation
        intJCodeTitle = JobCode
        intJCodeAbbrev = JobCodeAbbreviation
        intJClassTitle = JobClass
        intJClassAbbrev = JobClassAbbreviation
        intJCategoryTitle = JobCategory
        intJCategoryAbbrev = JobCategoryAbbreviation
        intGlAcount = AccountNo
        intCheckNumber = CheckNum
        intFrequency = Frequency
        intWeeks = Weeks
        intBeginDate = BeginDate
        intEndDate = EndDate
        intExportStartDate = ExportStartDate
        intExportEndDate = ExportEndDate
        intSysExpDate = SystemDate
        intRecordNumber = RecordNumber
        intFullName = FullName
        intFirstName = FirstName
        intMiddle = MiddleName
        intMiddleInitial = MiddleInitial
        intLastName = LastName
        intSuffix = Suffix
        intAddress1 = Street1
        intAddress2 = Street2
        intAddress = AddressCombined
        intCity = City
        intState = State
        intPostalCode = PostalCode
        intCityStateZip = CityStateZip
        intCountry = Country
        intEmployeeNumber = EmNumber
        intSSN = SSAN
        intFEIN = FEIN
        intFormType = FormType
        intRcAccountCode = RcAccountNo
        intContractCode = ContractTitle
        intBadgeNumber = Badge
        ' intCustom1 to 8 (and ppeEmRcCust1 to 8) read custom slots 0 to 7, items 121 to 128.
        intCustom1 = Custom0
        intCustom2 = Custom1
        intCustom3 = Custom2
        intCustom4 = Custom3
        intCustom5 = Custom4
        intCustom6 = Custom5
        intCustom7 = Custom6
        intCustom8 = Custom7
        intEOR = EOR
        intSOR = SOR
        ppcPY_PayDate = PayDate
        ppeje_TpPa = PayrollItem
        ppeje_THrsPa = Hours
        ppeje_TPcsPa = Pieces
        ppeje_TRtPa = Rate
        ppePyPay = Debit
        ppePyDed = Credit
        ppcPY_Pay = CreditNeg
        ppcPY_PayDed = Debit_Credit
        ppcEM_Dept = Department
        ppcEM_DeptName = DepartAbbreviation
        ppcEM_CoTx = JobCode
        ppcEM_CoTxBtCt = JobCodeAbbreviation
        ppeEmRrCdName = JobClass
        ppcEM_RC_Code = JobClassAbbreviation
        ppcEM_CatName = JobCategory
        ppcEM_CatNum = JobCategoryAbbreviation
        ppePyAcct = AccountNo
        ppcPY_ChkNum = CheckNum
        ppeje_TPerid = Frequency
        ppeje_TWeeks = Weeks
        ppcPY_BeginDate = BeginDate
        ppcPY_EndDate = EndDate
        ppcPY_JbStDate = ExportStartDate
        ppcPY_JbEnDate = ExportEndDate
        ppcGL_SysDate = SystemDate
        ppeje_TRcds = RecordNumber
        ppeje_TTail = EOR
        ppeje_THead = SOR
        ppcEM_Name = FullName
        ppcEM_FName = FirstName
        ppcEM_MName = MiddleName
        ppcEM_MIn = MiddleInitial
        ppcEM_LName = LastName
        ppcEM_Suff = Suffix
        ppcEM_Add1 = Street1
        ppcEM_Add2 = Street2
        ppcEM_Add3 = AddressCombined
        ppcEM_City = City
        ppcEM_State = State
        ppcEM_Postal = PostalCode
        ppcEM_CtyStZip = CityStateZip
        ppcEM_Country = Country
        ppcEM_Em = EmNumber
        ppcEM_SSAN = SSAN
        ppcEM_FICA = FEIN
        ppcEM_W2 = FormType
        ppeEmRcAcct = RcAccountNo
        ppeEmRcContract = ContractTitle
        ppeEmRcBadge = Badge
        ppeEmRcCust1 = Custom0
        ppeEmRcCust2 = Custom1
        ppeEmRcCust3 = Custom2
        ppeEmRcCust4 = Custom3
        ppeEmRcCust5 = Custom4
        ppeEmRcCust6 = Custom5
        ppeEmRcCust7 = Custom6
        ppeEmRcCust8 = Custom7
        ppExpandExportCheckDate = PayDate
        ppExpandExportCheckTitle = PayrollItem
        ppExpandExportHours = Hours
        ppExpandExportHours2 = Pieces
        ppExpandExportHoursWeights = Rate
        ppExpandExportEarningsStraight = Debit
        ppExpandExportExemptions = Credit
        ppExpandExportDeductions = CreditNeg
        ppExpandExportPayments = Debit_Credit
        ppExpandExportAccount = AccountNo
        ppExpandExportCheckNumber = CheckNum
        ppExpandExportBeginDate = BeginDate
        ppExpandExportEndDate = EndDate
        ppExpandExportFrequency = Frequency
        ppExpandExportWeekFraction = Weeks
        ppExpandExportRecNumber = RecordNumber
        ppExpandExportTransDate = ExportStartDate
        ppExpandExportReportDate = ExportEndDate
        ppExpandExportProcessDate = SystemDate
        ppExpandExportReportTitle = EOR
        ppExpandExportSubTitle = SOR
        ppExpandExportName = FullName
        ppExpandExportFirstName = FirstName
        ppExpandExportMiddleName = MiddleName
        ppExpandExportMI = MiddleInitial
        ppExpandExportLastName = LastName
        ppExpandExportSuffix = Suffix
        ppExpandExportAddressLine1 = Street1
        ppExpandExportAddressLine2 = Street2
        ppExpandExportAddressFull = AddressCombined
        ppExpandExportCity = City
        ppExpandExportState = State
        ppExpandExportZip = PostalCode
        ppExpandExportCSZ = CityStateZip
        ppExpandExportCountry = Country
        ppExpandExportEmployeeNo = EmNumber
        ppExpandExportSSA = SSAN
        ppExpandExportFederalID = FEIN
        ppExpandExportFormType = FormType
        ppExpandExportAccountNo = RcAccountNo
        ppExpandExportContract = ContractTitle
        ppExpandExportBadge = Badge
        ppExpandExportCustom0 = Custom0
        ppExpandExportCustom1 = Custom1
        ppExpandExportCustom2 = Custom2
        ppExpandExportCustom3 = Custom3
        ppExpandExportCustom4 = Custom4
        ppExpandExportCustom5 = Custom5
        ppExpandExportCustom6 = Custom6
        ppExpandExportCustom7 = Custom7
        ppExpandExportEmployeeDepartment = Department
        ppExpandExportEmployeeDepartmentCode = DepartAbbreviation
        ppExpandExportEmployeeJobCode = JobCode
        ppExpandExportEmployeeJobCodeCode = JobCodeAbbreviation
        ppExpandExportEmployeeJobClass = JobClass
        ppExpandExportEmployeeJobClassCode = JobClassAbbreviation
        ppExpandExportEmployeeJobCategory = JobCategory
        ppExpandExportEmployeeJobCategoryCode = JobCategoryAbbreviation
        ' The default column set of frmExFileFormat_Expand.SpecsAndDragDrop is clsEx_Expand.TaxRowsAndHeaders's default header row.
        OriginatingCode = JobCode
        IdentificationCode = AccountNo
        BatchNumber = PayDate
        AccountAndGovtCode = Debit
        DistrictTextField = Credit
        FreeTextField = PayrollItem
        Description = CheckNum
        BlankColumn = FullName
        ' Blank handling, adjustments and sorting.
        ppExpandExportNoWhenEmpty = ExportAsIs
        ppExpandExportNonDefaultNone = ExportAsSelectedText
        AdjustmentsExcluded = AdjDONot
        AdjustEach = AdjByEm
        AdjustTotal = AdjByFile
        AdjustmentsIncluded = AdjByFile
        Summary = SortPayrollItems
        ' Summary/detail kinds: one job, spread over jobs, detail by employee.
        NoBreakdown = SummaryJobOne
        OrphanTitleDetail = SummaryJobOne
        ppeje_TTxPa = SummaryJobOne
        Breakdown = SummaryJobMulti
        DataFoundInPenBin = SummaryJobMulti
        ObjectAsColumn = DetailEm
        SummaryDataAndStabySalaryData = DetailEm
        ' The "All" item groups of the detail options (frmExDetailOp_Expand, clsEx_Expand.EvaluateExpansion and the
        ' C-Store account setup test the same families for each).
        DrId = AllDebits
        CrId = AllCredits
        DrIncomeId = IncomeDebit
        CrIncomeId = IncomeCredit
        DrTaxDedId = TaxDedDebit
        CrTaxDedId = TaxDedCredit
        DrRateIncomeId = RateIncDebit
        CrRateIncomeId = RateIncCredit
        DrFlatIncomeId = NonRateIncDebit
        CrFlatIncomeId = NonRateIncCredit
        DrTaxId = TaxOnlyDebit
        CrTaxId = TaxOnlyCredit
        DrDeductionId = DedOnlyDebit
        CrDeductionId = DedOnlyCredit
        MtdAndYtdDollar = AllDebits
        MtdAndYtdPercent = AllCredits
        MtdOnly = IncomeDebit
        YtdOnly = IncomeCredit
        NoHourNoMtdNoYtd = TaxDedDebit
        BothMtdYtdNoHr = TaxDedCredit
        MtdByHour = RateIncDebit
        YtdByHour = RateIncCredit
        MtdByDollar = NonRateIncDebit
        YtdByDollar = NonRateIncCredit
        ReimbursementRD = TaxOnlyDebit
        ReimbursementPercent = TaxOnlyCredit
        VariableRd = DedOnlyDebit
        RothIRA = DedOnlyCredit
        AllIncomes = IncomeDebit
        AllSummaries = IncomeCredit
        AllEmployerMatch = TaxDedDebit
        AllDeductionsTaxes = TaxDedCredit
        WageIncomes = RateIncDebit
        WageSummaries = RateIncCredit
        TipIncomes = NonRateIncDebit
        TipSummaries = NonRateIncCredit
        EmployerMatchNetPay = TaxOnlyDebit
        DeductionsTaxesNetPay = TaxOnlyCredit
        EmployerMatchNonNetPay = DedOnlyDebit
        DeductionsTaxesNonNetPay = DedOnlyCredit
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
        ' The state pickers' (usrState) styles under the names the 014 forms use.
        UnitedStates = IncludeUS
        States = IncludeUS
        AllStates = IncludeUS
        StatesAll = IncludeUS
        abbrev = IncludeUS
        SetState = IncludeUS
        TS = IncludeUS
        State_StateNames = IncludeUS
        Company = IncludeUSPlusMU
        AllStatesProvincesAndTerritories = IncludeAll
        ShipTo = IncludeAll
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
        ' Name formats under other spellings in 014; formats with no counterpart get new values from 200.
        ' company, account, salutation, truncated, export-field and other formats with no counterpart: new values
        AccountFirstLastMI = 200
        AddressLine30_CityStateZIP = 201
        AlphaCode = 202
        AlphanumericCode = 203
        AutonumberFirst = 204
        COMPANY_NAME = 205
        COMPANY_NAME_IN_CARE_OF_FIRST_MI_LAST = 206
        COMPANY_NAME_IN_CARE_OF_LAST_FIRST_MI = 207
        CoLastNameOnly = 208
        DateMMDDYYYY = 209
        Date_mm_ddhypjjj = 210
        DocNameCo = 211
        DocNameFFMLShortSalute = 212
        DocNameLShortSalute = 213
        DocNameSalute = 214
        Export_CoName = 215
        Export_FirstLastCommaDegree = 216
        FAMILY_COMMA_FIRST = 217
        FAMILY_UNA_MEMBER_COMMA_FIRST = 218
        FIRST_MI_LAST_NOPUNCT = 219
        FLF = 220
        FLM = 221
        FLMFC = 222
        FirstThenLastSuffix = 223
        FirstTruncated_MIPeriod_Last = 224
        First_Space_Last_Comma_MI = 225
        FreeFormattedName = 226
        LastComma_FirstSpace_MI_TruncatedToTINLength = 227
        Lastname = 228
        LastThenFirstSuffix = 229
        LastTruncated_Comma_First_MiTruncated = 230
        Last_Comma_FirstTruncated_MI_Period = 231
        Last_Comma_First_MI_Space_Truncated_TIN = 232
        Last_Comma_First_MI_Spaces_Truncated = 233
        Last_Comma_First_MiTruncated = 234
        MEMBER_OF_FAMILY_UNA_FIRST_LAST = 235
        MICap = 236
        MICapSuffix = 237
        NumberWithDecimals = 238
        NumberWithNegatives = 239
        NumericCode = 240
        PAYROLL_ACCOUNT_COMPANY = 241
        PAYROLL_ACCOUNT_FIRST_LAST_COMPANY = 242
        PAYROLL_ACCOUNT_LAST_FIRST_COMPANY = 243
        PrefixFirstLast = 244
        PrefixFirstLastSuffix = 245
        _3lfmi = 246
        _3ltr = 247
        eln = 248
        fmtAccount = 249
        fmtClsCck = 250
        fmtCoCk = 251
        fmtCsFnm2LLnm = 252
        fmtCsFnm2LMinMnmLnm = 253
        fmtCsLnm2FnmMin = 254
        fmtCsN1Nnm = 255
        fmtCsN2Nnm = 256
        fmtCsNNnm = 257
        fmtFirstNm1L = 258
        fmtFolder = 259
        fmtLastNm = 260
        ln3fm = 261
        ln3fmi = 262
        ln3fmin = 263
        ln3fni = 264
        pna3 = 265
        FirstThenLast = FirstLast
        FirstNameLastName = FirstLast
        FirstNameSpaceLastName = FirstLast
        First_Last = FirstLast
        First_Space_Last = FirstLast
        Export_FirstLast = FirstLast
        fmtFirstNmLastNm = FirstLast
        fmtCsFnmLnm = FirstLast
        FL = FirstLast
        FirstNames_LastName = FirstLast
        nfl = FirstLast
        fn_Normal = FirstLast
        Standard = FirstLast
        DocNameFullWithoutMiddle = FirstLast
        First_MI_Last = FirstMLast
        FirstThenLastMI = FirstMLast
        FirstMILast = FirstMLast
        First_MiddleInitial_Last = FirstMLast
        First_Space_MI_Period_Space_Last = FirstMLast
        First_Space_MI_Space_Last = FirstMLast
        FirstNameMiddleInitialLastName = FirstMLast
        eFirstMiddleInitialLast = FirstMLast
        Export_FirstMiLast = FirstMLast
        FML = FirstMLast
        fmln = FirstMLast
        FirstMI_LastF = FirstMLast
        FirstM_MidI_LastF = FirstMLast
        FirstM_LastF = FirstMLast
        FirstSpaceMiddleSpaceLast = FirstMiddleLast
        DocNameFullWithMiddle = FirstMiddleLast
        FullNoPreSuf = FirstMiddleLast
        FirstFullMiddleFullLastFullSuffix = FirstMiddleLastSuffix
        Full = PrefixFirstMiddleLastSuffix
        Export_FullName = PrefixFirstMiddleLastSuffix
        Initials_Last = FLast
        Initials_LastF = FLast
        fmtCsFnm1LLnm = FLast
        Initials = FMLast
        Initials_LastName = FMLast
        Initials_FirstMI_LastF = FMLast
        fmtCsFnm1LMinMnmLnm = FMLast
        LastThenFirst = LastFirst
        Last_Comma_First = LastFirst
        LastNameComma_FirstName = LastFirst
        LastNameComma_space_FirstName = LastFirst
        Export_LastFirst = LastFirst
        LastName_FirstNames = LastFirst
        fnLastFirst = LastFirst
        Last_co_FirstName = LastFirst
        LastF_First = LastFirst
        FullNameReverse = LastFirst
        LAST_COMMA_FIRST_MI = LastFirstM
        LastThenFirstMI = LastFirstM
        LastFirstMI = LastFirstM
        Last_Comma_First_MI_Period = LastFirstM
        Last_Comma_First_Space_MI = LastFirstM
        Export_LastFirstMi = LastFirstM
        fmtCsLnmFnmMin = LastFirstM
        LFM = LastFirstM
        DocNameLFM = LastFirstM
        FormalInverted = LastFirstM
        lCf31 = LastFirstM
        LastF_FirstM = LastFirstM
        LastF_FirstMI = LastFirstM
        LastF_First_MidI = LastFirstM
        LastF_FirstM_MidI = LastFirstM
        LastF_FirstMI_MidI = LastFirstM
        LastCommaFirstI_Middle = LastFirstM
        Last_First_Middle = LastFirstMiddle
        FullNameReverseMiddle = LastFirstMiddle
        LastF_First_MidB = LastFirstMiddle
        LastFirstInitial = LastF
        LAST_FIRST_MI = LastFirstNoComma
        LAST_FIRST_MI_NOPUNCT = LastFirstM_NoPunc
        LastSpaceFirstMI = LastFirstM_NoPunc
        PrefixFirstMILast = PrefixFirstMLast
        PrefixFirstMILastSuffix = PrefixFirstMLastSuffix
        FirstThenLastMISuffix = FirstMLastSuffix
        LastThenFirstMISuffix = LastSuffixFirstM
        ' frmExSetup's name-format list and clsEx_Custom's default; First_Only and Dr_Last_First_MI
        ' have no format above.
        First_Middle_Last = FirstMiddleLast
        MI_First_Last = FMLast
        Last_First = LastFirst
        Last_Only = Lastname
        Dr_First_Last = PrefixFirstLast
        Dr_First_MI_Last = PrefixFirstMLast
        LastCommaFirstMI = LastFirstM
        First_Only = 266
        Dr_Last_First_MI = 267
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
        ' Names other files (014) use for the same rounding; a name for 4 decimals has no option above
        ' and takes the next number, which cGen.Round leaves unrounded.
        Cent = OneCent
        Cents = OneCent
        Penny = OneCent
        NearestCent = OneCent
        Normal = OneCent
        Nearest = OneCent
        Money = OneCent
        Standard = OneCent
        Half_Up = OneCent
        CentsForcedB = OneCent
        HundredsOfCents = OneCent
        RoundHundredth = OneCent
        HundredthHourRound = OneCent
        Number = OneCent
        TenThousandths = OneCent
        ToNearestDollar = Dollar
        IntegerRound = Dollar
        DOWNNEAREST01 = TruncateToCents
        DOWNNEAREST1 = TruncateToDollars
        One_Decimal = Tenth
        TenthHourRound = Tenth
        DOWNNEAREST0001 = 6
        Tenths = OneCent
        Multiply = Dollar
        ToDollars = OneCent ' dollars and cents, as Expand's other job splits round
        rpTenth = Tenth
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
        ' Names other files use for the same four job levels.
        Dept = Department
        DP = Department
        cDepartment = Department
        Services = Department
        PyEm = Department
        jtDefault = Department
        JobTypeDepartment = Department
        Job1 = JobCode
        J1 = JobCode
        Cost = JobCode
        Code = JobCode
        Job = JobCode
        cC1 = JobCode
        jt1 = JobCode
        L1 = JobCode
        OneArea = JobCode
        JobName = JobCode
        Project = JobCode
        JobTypeJobCode = JobCode
        Job2 = JobClass
        J2 = JobClass
        Cat = JobClass
        [Class] = JobClass
        cC2 = JobClass
        jt2 = JobClass
        L2 = JobClass
        TwoArea = JobClass
        Job_Class = JobClass
        Task = JobClass
        JobTypeJobClass = JobClass
        Job3 = JobCategory
        J3 = JobCategory
        Sch = JobCategory
        Category = JobCategory
        cC3 = JobCategory
        jt3 = JobCategory
        L3 = JobCategory
        ThreeArea = JobCategory
        Job_Category = JobCategory
        JobTypeJobCategory = JobCategory
        ' clsIm_Timesheet's names for the four job levels.
        p_Department = Department
        p_JobCode = JobCode
        p_JobClass = JobClass
        p_JobCategory = JobCategory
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
        ' Report date options under other spellings in 014.
        Any = All
        MonthOnly = Month
        QuarterOnly = Quarter
        PayDateOnly = PayDate
        PayDateOnlyPY = PayDate
        AnyForTimekeeping = TimeDate
        NewJerseyUC = QuarterAndAnnual
        QtrOnly = Quarter
        MonthAndQtr = UpToQuarter
        bf_AllowMonth = Month
        bf_AllowQuarter = Quarter
        DateQuarter = Quarter
        Custom = All
        YearQuarter = QuarterAndAnnual
        EndDate = All
        rdDateRange = All
        DateRange = All
        DateRangeQuarterYearMonth = All
        Flexible = All
        Qtr = Quarter
        AnyWeek = All
        StartAndStopDates = All
        BeginEndYear = All
        AllowEndingDate = All
        SinglePayDate = PayDate
        StartOrEndDate = All
        PayYear_AllowQuarters = QuarterAndAnnual
        pDateBeforeRun = All
        X1MonthYearDate = All
        Qtr_Plus = Quarter
        Frequency_Quarterly = Quarter
        DateThru = All
        AllDates = TimeDate
        Range = All
        Period = Quarter
        MonthQtr = UpToQuarter
        FilingQtrDates = Quarter
        PayDates = PayDate
        BegAndEndDatesPlus = All
        DEU_FullCalendarQuarters_12mos = Quarter
        rpQuarterly = Quarter
        anyFromPast = All
        PeriodEnd = TimeDate
        MonthsQuartersYears = All
        Quarterly = Quarter
        PayDateAllowed = All
        NoDay = All
        OnePayDate = PayDate
        To_ = All
        Year = All
        MonthYearSetEndDate = All
        BeginEndQuarters = Quarter
        PeriodApplicable = All
        NoDates = All
        YearOnly = All
        MonthQuarterYear = All
        CalendarYear = QuarterAndAnnual
        MonthlyAndQuarterly = UpToQuarter
        DTPeriods = All
        ThisWeek = TimeDate
        ' UnemploymentWageListReport: a calendar quarter or any custom range.
        CalendarQuarterAndCustom = All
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
        Title_MontantInvestir = IncomeYTD
        Title_PU = Income
        TotalFunded1 = CombinedContribution
        TotalFunded2 = CombinedContributionYTD
        _FundedA1 = ContributionYTD
        _FundedP1 = Contribution
        ' Names used in 014 under other spellings.
        ' retirement setup lists the ten contribution items in the enum's order
        BeginningBalance = Income
        Employee_Distributions = IncomeYTD
        Company_Distributions = Hours
        Employer_Contributions = HoursYTD
        Company_Heading = Contribution
        Employee_Heading = ContributionYTD
        Employee_Total = Match
        Company_Total = MatchYTD
        EndingBalance = CombinedContribution
        Vested_Balance = CombinedContributionYTD
    End Enum

    Public Enum RpDefaultDates
        Month = 1
        Quarter = 2
        PayDate = 3
        Range = 4
        Annual = 5
        TimeDate = 6
        ' Report date options under other spellings in 014.
        DateRange = Range
        CurrentQuarter = Quarter
        CurrentMonth = Month
        CurrentPayDate = PayDate
        Year = Annual
        PaydatePY = PayDate
        EndOfQuarter = Quarter
        QtrCur = Quarter
        PrevQuarter = Quarter
        rdCurrentPeriod = Month
        FirstQuarterQuartor = Quarter
        PayrollsLatest = PayDate
        CurrentQtr = Quarter
        SemiMonthly = Range
        PreviousQuarter = Quarter
        EndingDate = Range
        TodayPayDate = PayDate
        StartAndEndOfQuarter = Quarter
        LastQuarter = Quarter
        pYear = Annual
        XFirstDate = Range
        SecondDate_PreviousFirst = Quarter
        Frequency_Quarterly = Quarter
        Today = Range
        Yesterday = TimeDate
        YearToDate = Range
        LastQtr = Quarter
        PrevFilingQtrDates = Quarter
        LastPayDate = PayDate
        PrevMonth = Month
        DEU_CurrentCalendarQuarter = Quarter
        rpThisQuarter = Quarter
        lastMonth = Month
        PeriodCurrent = TimeDate
        PrevQuarterAll = Quarter
        CurrentYear = Annual
        Pds = PayDate
        bf_DefaultQuarter = Quarter
        This_Quarter = Quarter
        PriorYear = Annual
        MonthFirstCurrentYear = Month
        ThisMonth = Month
        QuarterToDate = Quarter
        PeriodSiWeek = Range
        CurrentDate = Range
        DateQuarterPrevious = Quarter
        Assigned = Annual
        TodayLastCalendarQuarter = Quarter
        Monthly = Month
        DDPeriods = Quarter
        ThisWeekToDate = TimeDate
        CalendarQuarter = Quarter
    End Enum

    Public Enum RpDelimiter As Byte
        ''' <summary>
        ''' Tab is 0, so an RpDelimiter left unset means Tab.
        ''' </summary>
        Tab = 0
        Comma = 1
        Semicolon = 2
        Space = 3
        ' Names used in 014 under other spellings.
        DelimTab = Tab
        DelimComma = Comma
        DelimSemicolon = Semicolon
        DelimSpace = Space
        rfTab = Tab
        rfComma = Comma
        rfSemicolon = Semicolon
        rfSpaces = Space
        rpdTab = Tab
        rpdComma = Comma
        rpdSemiColon = Semicolon
        rpdSpace = Space
        eTab = Tab
        eComma = Comma
        eSemiColon = Semicolon
        eSpace = Space
        Semi_Colon = Semicolon
        SingleSpace = Space
        Semi = Semicolon
        COMA = Comma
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
        PD_Overview_1099 = 119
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
        AppreciationAsset = CM_User4
        AppreciationLiquidity = CM_User5
        Asset = SM_Overview
        Asset3 = SM_Income
        AssetCmp = SM_Overview_1099
        AssetsCAI = MN_User1
        AssetsCAICmp = MN_User1_1099
        AssetsDotationExtra = MN_User4
        AssetsDotationGenera = MN_User5
        AssetsKA = MN_User0
        AssetsKACmp = MN_User0_1099
        AssetsPM = MN_User2
        AssetsPMCmp = MN_User2_1099
        AssetsPrestat = MN_User3
        AssetsPrestatCmp = MN_User3_1099
        Bank = MC_RmClientBatch
        BankExtra = SM_User5
        BankTransferDone = MC_TmType2
        Batch = MC_PyBatch
        BenefeciaryBeneficiary = DP_DepartmentOverview_1099
        BenefeciaryBeneficiary2 = DP_JobCodeOverview_1099
        BenefeciaryFiscalYear = DP_Supplemental0_1099
        CheckBook = 21280
        Company = 21281
        CompanyCmp = SM_ByRecipient0
        Company_ = SM_ByEmployee0
        CompteSums = MN_AddressList
        CompteSums2 = MN_BirthDayList
        CompteSums2Cmp = MN_BirthDayList_1099
        CompteSums3 = MN_LastRaise
        CompteSums4 = MN_NewHire
        CompteSums5 = MN_Terminated
        CompteSums5Cmp = MN_Terminated_1099
        CompteSumsCmp = MN_AddressList_1099
        Costs = SM_TaxDed
        CurrentTaxPayable = 21293
        DedPayMethod = 21294
        DedicateSummary = TX_Aux_SubjectWages
        DedicateSummary2 = TX_Aux_SubjectWagesByEmployee
        DelinTaxPayable = 21297
        DpoPayMethod = 21298
        EmplExpRptMastheadCo = DP_DepartmentOverview_1099
        EmplExpRptMastheadDiv = DP_JobCodeOverview_1099
        EmplExpRptMastheadJob = DP_Supplemental0_1099
        Employee = MC_EmLabels
        EmployeeSummary = DP_DepartmentOverview
        EmployeeSummary2 = DP_JobCodeOverview
        EmployeeSummary3 = DP_Supplemental0
        EmployeeTitle = SM_ByEmployee1
        EmployeeTitleCmp = SM_ByRecipient1
        ExpenseAccount = 21308
        ExpenseBudget = 21309
        HQMastheadCo = DP_DepartmentOverview
        HQMastheadDiv = DP_JobCodeOverview
        HQMastheadJob = DP_Supplemental0
        IN_Master = 21313
        IQTaxPayable = 21314
        Income = CM_Overview
        Income2 = CM_Income
        Income3 = CM_TaxDed
        IncomeCmp = CM_Overview_1099
        IncomeTax = 21319
        InterestExpense = 21320
        Invested = SM_User2
        InvestedCmp = SM_User2_1099
        ' 007's layout seeds for the pay-date summaries (104, and 114 for Form 1099).
        Invoice = PD_Summary
        InvoiceCmp = PD_Summary_1099
        LbCost = 21325
        LbTime = 21326
        LiabilityAccount = 21327
        Liquidative = SM_User3
        LiquidativeAccount = SM_User4
        LiquidativeCmp = SM_User3_1099
        Livret = LV_Balances
        LongCompany = MC_RcWorksheet
        LongEmployee = MC_PaBatch
        PayDate = 21334
        Payroll = DefaultReport
        Payroll2021 = MC_TmType2
        PenaltyExpense = 21337
        PensionDistributed = CM_User3
        PensionDistributedCmp = CM_User3_1099
        PensionNonDistributed = CM_User2
        PensionNonDistributedCmp = CM_User2_1099
        PurchaseExtra = SM_User1
        PurchaseExtraCmp = SM_User1_1099
        QuantinizedMini = CM_User0
        QuantinizedMiniCmp = CM_User0_1099
        Quotation = DN_Retirement
        RpAddressList = MN_AddressList
        RpBirthday = MN_BirthDayList
        RpCombined1099Overview = CM_Overview_1099
        RpCombined1099Supplemental = CM_User0_1099
        RpCombined1099Supplemental_1 = CM_User1_1099
        RpCombined1099Supplemental_2 = CM_User2_1099
        RpCombined1099Supplemental_3 = CM_User3_1099
        RpCombinedIncome = CM_Income
        RpCombinedOverview = CM_Overview
        RpCombinedSupplemental = CM_User0
        RpCombinedSupplemental_1 = CM_User1
        RpCombinedSupplemental_2 = CM_User2
        RpCombinedSupplemental_3 = CM_User3
        RpCombinedSupplemental_4 = CM_User4
        RpCombinedSupplemental_5 = CM_User5
        RpCombinedTax = CM_TaxDed
        RpCustomList_1 = 21363
        RpCustomList_2 = 21364
        RpDepartment = DP_User0
        RpDepartment_1 = DP_User1
        RpDepartment_2 = DP_User2
        RpDepartment_3 = DP_User3
        RpDepartment_4 = DP_User4
        RpDepartment_5 = DP_User5
        RpDepartment_Ext_1 = DP_Supplemental0
        RpDepartment_Ext_2 = DP_Supplemental1
        RpDeptOverview = DP_DepartmentOverview
        RpF1099Overview = SM_Overview_1099
        RpF1099SummaryRec = SM_ByRecipient1
        RpF1099SummaryTranDate = PD_Summary_1099
        RpF1099SummaryTranRec = SM_ByRecipient0
        RpF1099Supplemental = SM_User0_1099
        RpF1099Supplemental_1 = SM_User1_1099
        RpF1099Supplemental_2 = SM_User2_1099
        RpF1099Supplemental_3 = SM_User3_1099
        RpF1099_AddressList = MN_AddressList_1099
        RpF1099_Birthday = MN_BirthDayList_1099
        RpF1099_Department = DP_User0_1099
        RpF1099_Department_1 = DP_User1_1099
        RpF1099_Department_2 = DP_User2_1099
        RpF1099_Department_3 = DP_User3_1099
        RpF1099_Department_4 = DP_User4_1099
        RpF1099_Department_5 = DP_User5_1099
        RpF1099_Department_Ext_1 = DP_Supplemental0_1099
        RpF1099_Department_Ext_2 = DP_Supplemental1_1099
        RpF1099_DeptOverview = DP_DepartmentOverview_1099
        RpF1099_JobOverview = DP_JobCodeOverview_1099
        RpF1099_Supplemental = MN_User0_1099
        RpF1099_Supplemental_1 = MN_User1_1099
        RpF1099_Supplemental_2 = MN_User2_1099
        RpF1099_Supplemental_3 = MN_User3_1099
        RpF1099_Terminated = MN_Terminated_1099
        RpJobOverview = DP_JobCodeOverview
        RpLastRaise = MN_LastRaise
        RpNewHire = MN_NewHire
        RpPayrollIncome = SM_Income
        RpPayrollOverview = SM_Overview
        RpPayrollSubjectWages = TX_Aux_SubjectWages
        RpPayrollSubjectWagesByEmp = TX_Aux_SubjectWagesByEmployee
        RpPayrollSummaryEmp = SM_ByEmployee1
        RpPayrollSummaryTranDate = PD_Summary
        RpPayrollSummaryTranEmp = SM_ByEmployee0
        RpPayrollSupplemental = SM_User0
        RpPayrollSupplemental_1 = SM_User1
        RpPayrollSupplemental_2 = SM_User2
        RpPayrollSupplemental_3 = SM_User3
        RpPayrollSupplemental_4 = SM_User4
        RpPayrollSupplemental_5 = SM_User5
        RpPayrollTax = SM_TaxDed
        RpSupplemental = MN_User0
        RpSupplemental_1 = MN_User1
        RpSupplemental_2 = MN_User2
        RpSupplemental_3 = MN_User3
        RpSupplemental_4 = MN_User4
        RpSupplemental_5 = MN_User5
        RpTerminated = MN_Terminated
        SumDedicated = CM_User1
        SumDedicatedCmp = CM_User1_1099
        TaxPayMethod = 21425
        Template = 21426
        TitleExtra = SM_User0
        TitleExtraCmp = SM_User0_1099
        Year = MC_EmLabels
        ' Report-side names used by 014 under other spellings. Aliases take the canonical member's value;
        ' names with no canonical counterpart get new values from 30001 up (one per distinct report/kind).
        ARClient = 30001
        W2ListEmployee = 30002
        W2UnEmployeeListing = 30003
        W6ListEmployee = 30004
        W6UnEmployeeListing = 30005
        W2ARUnEmployeeListing = 30006
        W2SSNUnEmployeeListing = 30007
        NY_RS = 30008
        FY07_OH_XX = 30009
        rnAllReports = RpLayout ' Global Report Layout (AllReports): the default layout frmRxLayoutMod applies to all
        MMProcessing = 30011
        ExportDDT = 30012
        MIP = 30013
        NACLIF = 30014
        ExportPayDataImport = 30015
        rpBreakoutUniversal = 30016
        rpBreakoutGeneral = 30017
        ' company labels: frmSpLabelsSet saves them in the common database, which LoadRpItems reads under this name
        aCustReport = Company
        ' label kinds: frmSpLabels switches on the existing Company / Employee members; keep callers, setup and label reports on the same values
        Person = 30019
        ' state UI magnetic media: one new value per state (MagneticMediaReport), labels/transmitter setup alias it
        AL_UIMagMedia = 30020
        AR_UIMagMedia = 30021
        AZ_UIMagMedia = 30022
        CA_UIMagMedia = 30023
        CO_UIMagMedia = 30024
        CT_UIMagMedia = 30025
        D2_UIMagMedia = 30026
        DE_UIMagMedia = 30027
        FL_UIMagMedia = 30028
        GA_UIMagMedia = 30029
        HI_UIMagMedia = 30030
        IA_UIMagMedia = 30031
        ID_UIMagMedia = 30032
        IL_UIMagMedia = 30033
        IN_UIMagMedia = 30034
        KS_UIMagMedia = 30035
        KY_UIMagMedia = 30036
        LA_UIMagMedia = 30037
        MA_UIMagMedia = 30038
        MD_UIMagMedia = 30039
        ME_UIMagMedia = 30040
        MI_UIMagMedia = 30041
        MN_UIMagMedia = 30042
        MO_UIMagMedia = 30043
        MS_UIMagMedia = 30044
        MT_UIMagMedia = 30045
        NC_UIMagMedia = 30046
        ND_UIMagMedia = 30047
        NE_UIMagMedia = 30048
        NH_UIMagMedia = 30049
        NJ_UIMagMedia = 30050
        NV_UIMagMedia = 30051
        NY_UIMagMedia = 30052
        OH_UIMagMedia = 30053
        OK_UIMagMedia = 30054
        OR_UIMagMedia = 30055
        PA_UIMagMedia = 30056
        PR_UIMagMedia = 30057
        RI_UIMagMedia = 30058
        SC_UIMagMedia = 30059
        SD_UIMagMedia = 30060
        TN_UIMagMedia = 30061
        TX_UIMagMedia = 30062
        UT_UIMagMedia = 30063
        VA_UIMagMedia = 30064
        VT_UIMagMedia = 30065
        WA_UIMagMedia = 30066
        WI_UIMagMedia = 30067
        WV_UIMagMedia = 30068
        MM_Pennsylvania_Labels_Two_Sided = 30069
        Paycheck_Legacy_Checks_Ach = 30070
        Legacy_Tax_Payment_Coupon = 30071
        Payroll_Tax_Payment_Coupon = 30072
        ' frmRpStackMod groups with no matching canonical report list (counts differ): new values
        TX_MultiState_Quarterly = 30073
        TX_ST_Wth = 30074
        TX_ST_UnempQ_AL = 30075
        TX_ST_Unemp = 30076
        TX_ST_UnempB = 30077
        TX_ST_GrsWgs = 30078
        TX_ST_UnempQ = 30079
        TX_ST_UnempB_WV = 30080
        TX_ST_UnempA = 30081
        TX_ST_UnempQ_NC = 30082
        TX_ST_WthQ = 30083
        TX_ST_SupWthQ = 30084
        TX_ST_WthReg = 30085
        TX_ST_UnempQ_IA = 30086
        TX_ST_UnempQ_KY = 30087
        TX_ST_WthM = 30088
        TX_ST_WthQ_NY = 30089
        TX_ST_UnempQ_IN = 30090
        TX_ST_UnempA_NM = 30091
        TX_ST_UnempB_NM = 30092
        TX_ST_WthM_IL = 30093
        TX_ST_WthM_AR = 30094
        TX_ST_WthM_VA = 30095
        TX_ST_WthM_DE = 30096
        TX_ST_WthM_MO = 30097
        TX_ST_WthM_KY = 30098
        TX_OutofStateTaxCollector = 30099
        TX_Surtax = 30100
        TX_W2_MagMed_PR = 30101
        TX_AnnualCalc_WageTaxReport = 30102
        TX_AnnualCalc_Report = 30103
        SU_PayDistribution = 30104
        SU_StWthSum = 30105
        SU_LcTxSum = 30106
        SU_DeSum = 30107
        SU_lvSum = 30108
        SU_PaySum = 30109
        SU_SalSum = 30110
        SU_WagSum = 30111
        CO_ChkSumm = 30112
        CO_PayDis = 30113
        CO_LcTxAcct = 30114
        CO_PostSumm = 30115
        CO_ApByAccount = 30116
        CO_EEByAccount = 30117
        CO_ERByAccount = 30118
        MG_Employee = 30119
        MG_EELostYear = 30120
        MG_EEWgs = 30121
        MG_EEByAcct = 30122
        MG_EEPeriod = 30123
        MG_EELmtBal = 30124
        MG_Label_byAcct_DAP = 30125
        MG_EE_WGS = 30126
        MG_EEBn = 30127
        DP_EEWgs = 30128
        DP_EEWgsDsc = 30129
        DP_EEByAcct = 30130
        DP_EELmtBal = 30131
        DP_EEByJob = 30132
        DP_EEDstByJob = 30133
        DP_EEDst = 30134
        DP_EEDst_ACA = 30135
        DP_EEDstSt = 30136
        DP_Label_byDept = 30137
        DP_Label_byDeptJob = 30138
        DP_Label_bySt = 30139
        DP_Label_byDept__DAP = 30140
        DP_Label_byDeptE__DAP = 30141
        DP_Label_byDeptJob__DAP = 30142
        DP_Label_byDeptJob__Fenrevex = 30143
        VE_ChkReg = 30144
        VE_ChkRegVE = 30145
        VE_ChkDates = 30146
        VE_EE = 30147
        VSU_PayDistribution = 30148
        VSU_StWthSum = 30149
        VSU_LcTxSum = 30150
        VSU_DeSum = 30151
        VSU_PaySum = 30152
        VSU_WgsSum = 30153
        VCO_ChkSum = 30154
        VCO_PayDis = 30155
        VCO_PostSumm = 30156
        VCO_ApByAcct = 30157
        VCO_ERByAcct = 30158
        VMG_VE = 30159
        VMG_VELY = 30160
        VMG_VEG = 30161
        VMG_VEbyAcct = 30162
        VMG_ETbyAcct = 30163
        VMG_TsTfbyDept = 30164
        VDP_VED = 30165
        VDP_VWD = 30166
        VDP_VEDbyAcct = 30167
        VDP_VEDLmtBal = 30168
        VDP_VEDbyJob = 30169
        VDP_MLEDJ = 30170
        VDP_MLED = 30171
        VDP_MLEDN = 30172
        VDP_MLED1096J_DAP = 30173
        VDP_MLEDV_DAP = 30174
        VDP_MLED1096_DAP = 30175
        VDP_MLED1096J__Fenrevex = 30176
        VDP_MLED1096_Fenrevex = 30177
        TimeAwayReport = 30178
        TimeSheetCompDistReport = 30179
        HlthPremDedRpt = 30180
        EE_PayHistory = 30181
        EE_ManualDeductionList = 30182
        LV_AccrLeaveCalcWksht = 30183
        LV_LvTrnReport = 30184
        LV_VE_LvTrnReportLV = 30185
        LV_VE_LvTrnReportbyDept = 30186
        GenericPayForm = 30187
        GenericPayFormTerminated = 30188
        VE_GenericPayForm_Standard = 30189
        VE_GenericPayFormTerminated_Standard = 30190
        GenericPayFormACA = 30191
        GenericPayFormTerminatedACA = 30192
        VDLGenericPayForm_ACA = 30193
        VDLGenericPayFormTerminated_ACA = 30194
        DayCarePayHist = 30195
        DayCarePayInfoHist = 30196
        MR_MaskPayHist = 30197
        Composite_VE_Export = 30198
        Composite_VE_1099_Export = 30199
        SokoKeijyoJiuch = PD_PayDates
        SokoKeijyoNaiyu = PD_Totals
        SokoNyushukoIchiran = PD_Deposit
        SokoNyushukoMeisai = PD_GeneralLedger
        SokoKeijyoNouhin = PD_GeneralLedger_Dept
        SokoZaikoIchiran = PD_Summary
        SokoMotochoIchiran = PD_Details
        SokoTouYamaIchiran = PD_Records
        SokoKarikanjyoIchiran = PD_CheckRegister
        SokoKurikoshiIchiran = PD_Overview
        SokoNounyuuList = PD_PayDates_1099
        SokoSyukkaList = PD_Totals_1099
        SokoZaikoSasiList = PD_Deposit_1099
        SokoHikiatekanrendenpyo = PD_Summary_1099
        SokoGenzaikoHyo = PD_Details_1099
        SokoLogAnalyze = PD_Records_1099
        TanaoroshiShitu = TX_Status
        TanaoroshiZaiko = TX_LiabilityByDpo
        TanaFusokuIchiran = TX_LiabilityByTax
        TanaoroshiZaikoJiuch = TX_Status_1099
        TanaoroshiZaikoMeisai = TX_LiabilityByDpo_1099
        TanaFusokuMeisaiIchiran = TX_LiabilityByTax_1099
        Jinji4AChotatsusha = TX_US_Form940
        Jinji4ASyuseki = TX_US_Form940_WageList
        Jinji4AKaikinYoteibo = TX_US_Form940_ExemptList
        Jinji4BNenryou = TX_US_Form941
        Jinji5ATaishokusha = TX_US_Form943
        Jinji5BBakyu = TX_US_Form944
        JinjiMeibo = TX_US_ScheduleH
        Jinji5BKyugetsu = TX_US_Form945
        DenpyoList = TX_US_Form1099MISC
        DenpyoKeiyohinIchiran = TX_US_Form1099INT
        DenpyoHinmei = TX_US_Form1099DIV
        DenpyoJuchu = TX_US_Form1099R
        JunitFunanushi = TX_Aux_FICARecap
        JunitZaiko = TX_Aux_SubjectWages
        JunitShitei = TX_Aux_SubjectWagesByEmployee
        KanbanSasiTsumitomeIchiran = TX_Aux_ExcessTips
        ShiwakeIchiran = TX_AK_TQ01C
        ShiwakeKamoku = TX_AL_UCCR4
        ShiwakeDaicho = TX_AR_209B
        ' GeneralLedger TX_AZ_UC018 (conflict: StackPrintJob wins)
        GenkinshuBalance = TX_CA_DE6
        KeihiShiwakeIchiran = TX_CA_DE7
        KeihiShiwakeKamoku = TX_CA_DE88
        KaikeiNenkanHikaku = TX_CO_UITR1
        KohyoKari = TX_CT_UC2
        KohyoKashi = TX_CT_941
        ShisanSeisan = TX_DC_UC30
        NenjiKeiyohin = TX_DE_UC8
        ShougoJiuchiIchiran = TX_FL_UCT6
        ShisanNyushutsuIchiran = TX_GA_DOL4NI
        ShisanNyushutsuKamoku = TX_GA_DOL4NII
        UriagoukeList = TX_HI_UCB6
        ShiharaiYoteiKurikoshiList = TX_IA_655300
        ShiharaiYoteiIchiran = TX_ID_TAX020
        AzukarikinKaishu = TX_IL_UI340
        RuikeiUriage = TX_IN_UC1
        Tekiyo = TX_IN_UC5
        ShiharaiUriBetsu = TX_KS_CNS100
        ShotokuShukei = TX_KY_UI3
        ChouhyuKanri = TX_LA_ES4
        ShiharaiIchiran = TX_MA_Form1
        ShiharaiKarikanjyou = TX_MA_WR1
        Shiharai = TX_MA_1700HI
        ShiharaiYoteiOsame = TX_MD_UI15
        ShiharaiShotokuShukei = TX_MD_MW508
        UriagoukeUriBetsu = TX_ME_941C1
        UriageSeikyuIchiran = TX_MI_UIA1020
        SeikyushoIchiran = TX_MN_MDES1
        TantoushaBetsuUriageKaishuYoteiIchiran = TX_MO_MODES47
        KaikakeZandakaIchiran = TX_MS_UI2
        KoutsuuhiSeisan = TX_MT_UI5
        TourokuTorihikisakiMeibo = TX_NC_UI101
        UriageShotokuShukei = TX_ND_SFN41263
        MitsumoriIchiran = TX_NE_UI11T
        SeikyukoTorihikisaki = TX_NH_DES200
        ShukkinHei = TX_NJ_927
        CashVoucher = TX_NJ_WR30
        UriDaichou = TX_NM_ES903
        Kuridaichou = TX_NV_NUCS4072
        Kaikake = TX_NY_NYS45
        KaikakeTourokuMeibo = TX_OH_JFS66111
        UriKakeDaichou = TX_OH_JFS66113
        TouzaiUriageKakeYoteiIchiran = TX_OK_OES3
        UriageSeikyuction = TX_OR_FormOQ
        UriageShukeiSochihin = TX_PA_UC2
        TourokuMeibo = TX_PA_UC2A
        KanbanMei = TX_PA_UC2A_PrintOnForm
        KessanSyoruiHakkouShiji = TX_RI_TX17
        Denpyo_Kuni = TX_XX_UI
        Denpyo_Gyo = TX_XX_WageList
        KeihiDenpyo = TX_XX_WH
        Kurikoshi = TX_SC_UCE120
        KanjoKamoku = TX_SD_UID21
        KanjoKeihi = TX_TN_LB0456
        ReikinKeigen = TX_TX_C3
        funshoKaisyuLIST = TX_UT_UI3
        TorihikisakiKari = TX_VA_FC20
        TorihikisakiKashi = TX_VT_C101
        ToukioroshiList = TX_WA_5208
        ZeiShiwakeJuchuIchiran = TX_WA_IIF
        ZeiShiwakeListSyouhin = TX_WI_UC101
        OurikeUriagedaicholist = TX_WV_WVUCA154
        DaichoPrintList = TX_LocalCombined
        DaichoKingakuhiPrintList = TX_LocalWH
        DaichoSuryouhiPrintList = TX_LocalByEmployee
        DaichoTanaosiKingakuhiPrintList = TX_LocalByEmployeeWithAddress
        Tumitsumebi = SM_Overview
        Tumitsumebidenpyo = SM_Income
        Hatyusyohinbetu = SM_TaxDed
        UriageNenkan = SM_User0
        NyushukoNenkan = SM_User1
        NyushukoGessho = SM_User2
        NyushukoNenkanMen = SM_User3
        NyushukoGesshoMen = SM_User4
        KessanChousei = SM_User5
        UriageNenkanMen = SM_ByEmployee0
        KessanChouseiMen = SM_ByEmployee1
        UriageGessho = SM_Overview_1099
        UriageGesshoMen = SM_User0_1099
        NyushukoShukei = SM_User1_1099
        NyushukoShukeiMen = SM_User2_1099
        UriageShukeiNenkan = SM_User3_1099
        UriageShukeiGessho = SM_ByRecipient0
        KessanChouseiGessho = SM_ByRecipient1
        N1800List = DN_Status
        N1802List = DN_LiabilityByDpo
        N1804List = DN_LiabilityByDed
        N1806List = DN_Retirement
        MstMaker = LV_Summary
        MstHinnmei = LV_Balances
        MstHinnmeiK = LV_Details
        MstTokuisaki = MN_Education
        MstTantoushaTokuisaki = MN_AddressList
        MstTantoushaTokuisakiJ = MN_BirthDayList
        MstTantoushaTokuisakiG = MN_LastRaise
        MstTantoushaMitsumoriTokuisaki = MN_NewHire
        MstTantoushaMitsumoriTokuisakiJ = MN_Terminated
        MstTantoushaMitsumoriTokuisakiG = MN_User0
        MstTantoushaMitsumoriZaikoTokuisaki = MN_User1
        MstTantoushaMitsumoriZaikoTokuisakiJ = MN_User2
        MstTantoushaMitsumoriZaikoTokuisakiG = MN_User3
        MstTantoushaMitsumoriZaikoTokuisakiTJ = MN_User4
        MstTantoushaMitsumoriZaikoTokuisakiTG = MN_User5
        MstTantoushaTokuisakiBetsuJ = MN_AddressList_1099
        MstTantoushaTokuisakiBetsuG = MN_BirthDayList_1099
        MstTantoushaTokuisakiBetsuTG = MN_Terminated_1099
        MstTantoushaTokuisakiBetsuK = MN_User0_1099
        MstTantoushaTokuisakiBetsuKJ = MN_User1_1099
        MstTantoushaTokuisakiBetsuKG = MN_User2_1099
        MstTantoushaTokuisakiBetsuKTJ = MN_User3_1099
        MstTantousha = DP_DepartmentOverview
        MstTantoushaJ = DP_JobCodeOverview
        MstTantoushaG = DP_User0
        MstTantoushaTJ = DP_User1
        MstTantoushaTG = DP_User2
        MstTantoushaBuka = DP_User3
        MstTantoushaBukaJ = DP_User4
        MstTantoushaBukaG = DP_User5
        MstTantoushaBukaTJ = DP_Supplemental0
        MstTantoushaBukaTG = DP_Supplemental1
        MstTantoushaMitsumoriTokuisakiTougou = DP_DepartmentOverview_1099
        MstTantoushaMitsumoriTokuisakiTougouJ = DP_JobCodeOverview_1099
        MstTantoushaMitsumoriTokuisakiTougouG = DP_User0_1099
        MstTantoushaMitsumoriTokuisakiTougouTJ = DP_User1_1099
        MstTantoushaMitsumoriTokuisakiTougouTG = DP_User2_1099
        MstTantoushaMitsumoriTokuisakiBuka = DP_User3_1099
        MstTantoushaMitsumoriTokuisakiBukaJ = DP_User4_1099
        MstTantoushaMitsumoriTokuisakiBukaG = DP_User5_1099
        MstTantoushaMitsumoriTokuisakiBukaTJ = DP_Supplemental0_1099
        MstTantoushaMitsumoriTokuisakiBukaTG = DP_Supplemental1_1099
        MstSiirekaku = OT_CoList
        MstSiharaisakiG = OT_Abbreviations
        MstSiharaisakiTesuryou = OT_CoAddress
        MstSyouhinuriagekeiTanka = OT_CoNotes
        MstTantoushaSiiresaki = OT_EmSetup
        MstTantoushaSiiresakiJ = OT_EmNotes
        MstTantoushaTokuisakiBetsuSiiresaki = OT_RcSetup
        MstTantoushaTokuisakiBetsuSiiresakiJ = OT_RcNotes
        MstShiharaisaki = OT_CoSetup
        MstShiharaisakiHS = OT_Invoicing
        GyoumuJoukyou = MC_RmBilling
        GaikaRate = CN_US_Form941
        Kyouiku_SyozaichiTuuchisyo = CN_XX_UI
        Kyouiku_Seikyuusyo = CN_XX_WageList
        Kyouiku_SeikyuusyoGoudou = CN_XX_WH
        KanbanHatyuu_Kuni = CM_Overview
        KanbanHatyuu_Gyo = CM_Income
        KanbanHatyuu_Tantousha = CM_TaxDed
        KanbanSasiCsv = CM_User0
        KanbanSasiCsv_Matabaro = CM_User1
        KanbanSasiCsv_MetaroListEx = CM_User2
        KanbanSasiCsv_EkuseRuLude = CM_User3
        KanbanSasiCsv_Kuni = CM_User4
        KanbanSasiCsv_Gyo = CM_User5
        KanbanHatyuu_Syouhinbetu = CM_Overview_1099
        HatyuusyoHakkou = CM_User0_1099
        HatyuusyoSaihattou = CM_User1_1099
        HatyuusyoTorikeshi = CM_User2_1099
        HatyuusyoIchiran = CM_User3_1099
        Tanund_TanaosiHyou = TM_Dates
        Tanund_ZaikoHyou = TM_Detail_Daily
        Tanund_TanaVer2HyouROMODOSHI = TM_Detail_Employee
        Tanund_TanaVer2HyouNyuuryoku = TM_Summary
        Anzen_TankaIchiran = TM_CertifiedPayroll
        KaikeiCSV = TS_CoCmpList
        KaikeiCSV_EE = TS_CoIncList
        KaikeiCSV_EXED = TS_CoDedList
        KaikeiCSV_Mikan = TS_CoDpoList
        KaikeiCSV_SMBCmicro100up = TS_CoLvList
        KaikeiCSV_Kani = TS_CoTaxList
        Smbc_voucher_class = TS_EmIncList
        SmbcTourokuJyouhou = TS_EmDedList
        SmbcTougouBankCSV = TS_RcCmpList
        TougouBankCSV = TS_RcTaxList
        F_GinkoSeikyuuMeisai_Ippan = TS_PaRecord
        F_GinkoSeikyuuMeisai_Seijyou = TS_PyRecord
        JinjiCSV10R = MC_PmtList
        JinjiCSVZM = MC_DDJournal
        JinjiCSVSmbc = MC_DDLog
        JinjiCSVSynergy = MC_TmLog
        JinjiCSVKoujinNinzuu = MC_ExLog
        JinjiCSVsikinkanri = MC_EmWorksheet
        JinjiNengaHikakuhyo = MC_RcWorksheet
        Uriagekeijyou_RibbonCSV = MC_Stack
        Uriagekeijyou_KeiriCSV = MC_StackSet
        UriageCSVKeiriTF = MC_MM1099Log
        UriageCSVRibbonTF = MC_MM1099Journal
        Tajigyousyodanwoshiharaisakiirai = TL_LogOnSummary
        RpPayDateList = PD_PayDates
        RpPayrollTotals = PD_Totals
        RpDepositRequirement = PD_Deposit
        RpGeneralLedger = PD_GeneralLedger
        RpGeneralLedger2 = PD_GeneralLedger_Dept
        RpPayrollReport104 = PD_Summary
        RpPayrollDetails = PD_Details
        RpPayrollRecords = PD_Records
        RpRegister = PD_CheckRegister
        RpPayDateOverview = PD_Overview
        RpPayDate = PD_PayDates_1099
        RpForm1099Totals = PD_Totals_1099
        RpDepositRequirement2 = PD_Deposit_1099
        RpReportForm114 = PD_Summary_1099
        RpForm1099Details = PD_Details_1099
        RpForm1099Records = PD_Records_1099
        RpTaxStatus1000 = TX_Status
        RpLiability1002 = TX_LiabilityByDpo
        RpLiability1004 = TX_LiabilityByTax
        RpTaxStatus1001 = TX_Status_1099
        RpLiability1003 = TX_LiabilityByDpo_1099
        RpLiability1005 = TX_LiabilityByTax_1099
        RpForm941 = TX_US_Form941
        RpForm943 = TX_US_Form943
        RpForm944 = TX_US_Form944
        RpScheduleH = TX_US_ScheduleH
        RpForm945 = TX_US_Form945
        RpAlaskaQuarterly = TX_AK_TQ01C
        RpAlabamaQuarterly = TX_AL_UCCR4
        RpArkansasQuarterly = TX_AR_209B
        RpArizonaUi = TX_AZ_UC018
        RpCaliforniaDe6 = TX_CA_DE6
        RpCaliforniaDe7 = TX_CA_DE7
        RpCaDe88Deposit = TX_CA_DE88
        RpColoradoUitr1 = TX_CO_UITR1
        RpCtUc2 = TX_CT_UC2
        RpCtWithholding = TX_CT_941
        RpDcUc30 = TX_DC_UC30
        RpDeUc8 = TX_DE_UC8
        RpFlUct6 = TX_FL_UCT6
        RpGaDol4NPartI = TX_GA_DOL4NI
        RpGaDol4NPartII = TX_GA_DOL4NII
        RpHiUcB6 = TX_HI_UCB6
        RpIaEmployerContribution = TX_IA_655300
        RpIdUnemploymentTax = TX_ID_TAX020
        RpIllinoisUi340 = TX_IL_UI340
        RpIndianaUc1 = TX_IN_UC1
        RpIndianaUc5 = TX_IN_UC5
        RpKansasCns100 = TX_KS_CNS100
        RpKyUi3WageDetail = TX_KY_UI3
        RpLaEs4WageTax = TX_LA_ES4
        RpMaEmployerContribution = TX_MA_Form1
        RpMaWage = TX_MA_WR1
        RpMaHealthInsurance = TX_MA_1700HI
        RpMarylandOui = TX_MD_UI15
        RpMdWithholdingReconciliation = TX_MD_MW508
        RpMaineForm941C1 = TX_ME_941C1
        RpMichiganUia = TX_MI_UIA1020
        RpMinnesotaUi = TX_MN_MDES1
        RpMtUi5 = TX_MT_UI5
        RpMissouriModes = TX_MO_MODES47
        RpNcUi101 = TX_NC_UI101
        RpNorthDakotaWage = TX_ND_SFN41263
        RpNebraskaUi = TX_NE_UI11T
        RpNewHampshireWage = TX_NH_DES200
        RpNjQuarterly = TX_NJ_927
        RpNjWage = TX_NJ_WR30
        RpNmWageContribution = TX_NM_ES903
        RpNevadaWageDetail = TX_NV_NUCS4072
        RpNewYorkCombined = TX_NY_NYS45
        RpOhioContribution = TX_OH_JFS66111
        RpOhioWage = TX_OH_JFS66113
        RpOklahomaOes = TX_OK_OES3
        RpOregonCombinedPayrollTax = TX_OR_FormOQ
        RpPaUc2Employer = TX_PA_UC2
        RpPaUc2FacsimileWage = TX_PA_UC2A
        RpPaUc2PrintOnFormWage = TX_PA_UC2A_PrintOnForm
        RpRiTx17Quarterly = TX_RI_TX17
        RpScUce120 = TX_SC_UCE120
        RpSdUid21 = TX_SD_UID21
        RpTnLb0456 = TX_TN_LB0456
        RpTxC3 = TX_TX_C3
        RpUtUi3 = TX_UT_UI3
        RpVaFc20 = TX_VA_FC20
        RpVtQuarterlyWage = TX_VT_C101
        RpWaWageDetail = TX_WA_5208
        RpWaIif = TX_WA_IIF
        RpWisconsinUc = TX_WI_UC101
        RpWestVirginiaUc = TX_WV_WVUCA154
        RpCombinedLocalTax = TX_LocalCombined
        RpLocalWithholding = TX_LocalWH
        RpLocalTaxByEmployee = TX_LocalByEmployee
        RpLocalTaxByEmployeeAddress = TX_LocalByEmployeeWithAddress
        RpSocialSecurityRecap = TX_Aux_FICARecap
        RpPayrollReport1142 = TX_Aux_SubjectWages
        RpPayrollReportForm1143 = TX_Aux_SubjectWagesByEmployee
        RpExcessTips = TX_Aux_ExcessTips
        RpPayrollReport300 = SM_Overview
        RpPayrollReport301 = SM_Income
        RpPayrollReport302 = SM_TaxDed
        RpPayrollReport310 = SM_User0
        RpPayrollReport311 = SM_User1
        RpPayrollReport312 = SM_User2
        RpPayrollReport313 = SM_User3
        RpPayrollReport314 = SM_User4
        RpPayrollReport315 = SM_User5
        RpPayrollReportForm320 = SM_ByEmployee0
        RpPayrollReportForm321 = SM_ByEmployee1
        RpReportForm350 = SM_Overview_1099
        RpReportForm360 = SM_User0_1099
        RpReportForm361 = SM_User1_1099
        RpReportForm362 = SM_User2_1099
        RpReportForm363 = SM_User3_1099
        RpReportController370 = SM_ByRecipient0
        RpReportController371 = SM_ByRecipient1
        RpTaxStatus1800 = DN_Status
        RpLiability1802 = DN_LiabilityByDpo
        RpLiability1804 = DN_LiabilityByDed
        RpRetirement = DN_Retirement
        RpLeaveBalances = LV_Balances
        RpLeaveSummary = LV_Summary
        RpLeaveDetails = LV_Details
        RpEducationTraining = MN_Education
        RpEmployeeRoster500 = MN_AddressList
        RpEmployeeRoster501 = MN_BirthDayList
        RpEmployeeRoster502 = MN_LastRaise
        RpEmployeeRoster503 = MN_NewHire
        RpEmployeeRoster504 = MN_Terminated
        RpEmployeeRoster510 = MN_User0
        RpEmployeeRoster511 = MN_User1
        RpEmployeeRoster512 = MN_User2
        RpEmployeeRoster513 = MN_User3
        RpEmployeeRoster514 = MN_User4
        RpEmployeeRoster515 = MN_User5
        RpForm1099Report550 = MN_AddressList_1099
        RpForm1099Report551 = MN_BirthDayList_1099
        RpForm1099Report552 = MN_Terminated_1099
        RpForm1099Report560 = MN_User0_1099
        RpForm1099Report561 = MN_User1_1099
        RpForm1099Report562 = MN_User2_1099
        RpForm1099Report563 = MN_User3_1099
        RpPayroll600 = DP_DepartmentOverview
        RpPayroll601 = DP_JobCodeOverview
        RpPayroll610 = DP_User0
        RpPayroll611 = DP_User1
        RpPayroll612 = DP_User2
        RpPayroll613 = DP_User3
        RpPayroll614 = DP_User4
        RpPayroll615 = DP_User5
        RpPayroll616 = DP_Supplemental0
        RpPayroll617 = DP_Supplemental1
        RpPayroll650 = DP_DepartmentOverview_1099
        RpPayroll651 = DP_JobCodeOverview_1099
        RpPayroll660 = DP_User0_1099
        RpPayroll661 = DP_User1_1099
        RpPayroll662 = DP_User2_1099
        RpPayroll663 = DP_User3_1099
        RpPayroll664 = DP_User4_1099
        RpPayroll665 = DP_User5_1099
        RpPayroll666 = DP_Supplemental0_1099
        RpPayroll667 = DP_Supplemental1_1099
        RpCompanyList = OT_CoList
        RpCompanyAddress = OT_CoAddress
        RpEmployeeSetup = OT_EmSetup
        RpNotes1911 = OT_EmNotes
        RpAbbreviations = OT_Abbreviations
        RpNotes1921 = OT_RcNotes
        RpNotes1902 = OT_CoNotes
        RpCompanySetup = OT_CoSetup
        RpInvoicing = OT_Invoicing
        RpRemoteBilling = MC_RmBilling
        RpForm941Report = CN_US_Form941
        RpReportForm400 = CM_Overview
        RpReportForm401 = CM_Income
        RpReportForm402 = CM_TaxDed
        RpReportForm410 = CM_User0
        RpReportForm411 = CM_User1
        RpReportForm412 = CM_User2
        RpReportForm413 = CM_User3
        RpReportForm414 = CM_User4
        RpReportForm415 = CM_User5
        RpReportForm450 = CM_Overview_1099
        RpReportForm460 = CM_User0_1099
        RpReportForm461 = CM_User1_1099
        RpReportForm462 = CM_User2_1099
        RpReportForm463 = CM_User3_1099
        RpTimesheetDateList = TM_Dates
        RpTimesheetDaily = TM_Detail_Daily
        RpTimesheetDetail = TM_Detail_Employee
        RpTimesheetSummary = TM_Summary
        RpCertifiedPayroll = TM_CertifiedPayroll
        RpCompanyCompensation = TS_CoCmpList
        RpIncomeList = TS_CoIncList
        RpDeductionList = TS_CoDedList
        RpDepositTypeList = TS_CoDpoList
        RpLeaveTypeList = TS_CoLvList
        RpForm1099List = TS_CoTaxList
        RpIncome = TS_EmIncList
        RpDeduction = TS_EmDedList
        RpRecipientCompensation = TS_RcCmpList
        RpRecipientTax = TS_RcTaxList
        RpForm1099 = TS_PaRecord
        RpPayrollRecord = TS_PyRecord
        RpTaxDeposit = MC_PmtList
        RpDirectDepositJournal = MC_DDJournal
        RpProcessingLog = MC_DDLog
        RpTimesheetLog = MC_TmLog
        RpExportLog = MC_ExLog
        RpPayrollWorksheet = MC_EmWorksheet
        RpForm1099Worksheet = MC_RcWorksheet
        RpForm1099FilingLog = MC_MM1099Log
        RpForm1099Journal = MC_MM1099Journal
        RpLogOnSummary = TL_LogOnSummary
        rp970_Aged_Trial_Balance = CK_Check
        rp971_CPA = CK_Summary
        rp0102_CkList = PD_Deposit
        rp0103_CkRegister = PD_GeneralLedger
        rp108_check_register_by_payee = PD_GeneralLedger_Dept
        rp0105_CkDetail = PD_Details
        rp0106_CkDepositTicket = PD_Records
        rp107_DepositTicketRx = PD_CheckRegister
        rp109_reprint_checks = PD_Overview
        rp112_checks_in_guaranteed_order = PD_Deposit_1099
        rp115_reprint_Zero_PayAdvice = PD_Details_1099
        rp116_reprint_checks_by_number = PD_Records_1099
        rp1000_Income_Statement = TX_Status
        rp1002_Balance_Sheet = TX_LiabilityByDpo
        rp1004_Balance_Sheet_with_CurrentandPrev_Yrs_Bal_R1 = TX_LiabilityByTax
        rp1001_Income_Statement_1Column = TX_Status_1099
        rp1003_Balance_Sheet_With_Budget = TX_LiabilityByDpo_1099
        rp1005_Balance_Sheet_with_YTD_Activity = TX_LiabilityByTax_1099
        rp1105_Income_Statement_for_3Col_Bud = TX_US_Form941
        rp1106_Income_Statement_for_2Col_Bud = TX_US_Form943
        rp1109_Income_Statement_per_Actile_Column = TX_US_Form944
        rp1108_Income_Statement_for_Columnized_Per_Bud = TX_US_ScheduleH
        rp1107_Income_Statement_for_Columnized_Budget = TX_US_Form945
        rp1210_Check_Journal = TX_AK_TQ01C
        rp1215_Cash_Disbursement_Journal = TX_AL_UCCR4
        rp1220_Recurring_Journal_Master_List = TX_AR_209B
        rp1225_Accrual_Reversal_Journal = TX_AZ_UC018
        rp1230_Recurring_Journal = TX_CA_DE6
        rp1231_Auto_Adjust_Journal_Master_List = TX_CA_DE7
        rp1232_Auto_Adjust_Journal = TX_CA_DE88
        rp1235_Cash_Receipts_Journal = TX_CO_UITR1
        rp1241_Void_Check_Journal = TX_CT_UC2
        rp1240_General_Journal = TX_CT_941
        rp1245_Cash_Flush_Journal = TX_DC_UC30
        rp1250_General_Ledger = TX_DE_UC8
        rp21255_General_Ledger_Detail = TX_FL_UCT6
        rp1260_Dated_Common_Ledger = TX_GA_DOL4NI
        rp1261_GL_Ledger_Locked = TX_GA_DOL4NII
        rp1265_Ledger_Summary = TX_HI_UCB6
        rp1270_Ledger_by_Account = TX_IA_655300
        rp1275_Ledger_by_Fund = TX_ID_TAX020
        rp1280_Ledger_by_Date = TX_IL_UI340
        rp1285_Financial_Statement_Export = TX_IN_UC1
        rp1286_Financial_Statement_Export_Detail = TX_IN_UC5
        rp1290_Ledger_Archive = TX_KS_CNS100
        rp1295_Ledger_Audit_Trail = TX_KY_UI3
        rp1300_AR_Summary = TX_LA_ES4
        rp1305_AR_Aging_Analysis = TX_MA_Form1
        rp1308_Balance_for_Available_MonthlyBudgets = TX_MA_WR1
        rp1306_CIT_Aging_Analysis = TX_MA_1700HI
        rp1310_Baddebt_Estimate_by_Balance_Analysis = TX_MD_UI15
        rp1311_Baddebt_Estimate_by_Accrual_Analysis = TX_MD_MW508
        rp1316_Customer_List = TX_ME_941C1
        rp1321_Long_Customer_List = TX_MI_UIA1020
        rp1325_Missing_Information_Report = TX_MN_MDES1
        rp1330_Customer_Mailing_Labels = TX_MO_MODES47
        rp1340_AR_Statements = TX_MT_UI5
        rp1345_AP_Aging_Analysis_for_date = TX_NC_UI101
        rp1350_AP_Breakdown_for_Selected_Accounts = TX_ND_SFN41263
        rp1355_AP_Breakdown_With_Mtd_and_Ytd_Activity = TX_NE_UI11T
        rp1360_Accountspayable_Monthlyactivity_Report = TX_NH_DES200
        rp1365_Paid_invoicelisting_bydatepaid = TX_NJ_927
        rp1366_Open_invoicelisting_by_dateofinvoice = TX_NJ_WR30
        rp1370_AP_Invoice_List = TX_NM_ES903
        rp1380_AP_Posted_Voucher_List = TX_NV_NUCS4072
        rp1375_AP_Unposted_Voucher_List = TX_NY_NYS45
        rp1386_Missing_Information_Report = TX_OH_JFS66111
        rp1385_AP_Voucher_Listing_By_Status = TX_OH_JFS66113
        rp1390_AP_Voucher_Listing_1099 = TX_OK_OES3
        rp1395_AP_Vendor_List = TX_OR_FormOQ
        rp1400_Miscellaneous_Income_Statement = TX_PA_UC2
        rp1401_Miscellaneous_Aggregated_Income_Statement = TX_PA_UC2A
        rp1402_Miscellaneous_Columnized_Income_Statement = TX_PA_UC2A_PrintOnForm
        rp1410_Subsidiary_Activity_Statement = TX_RI_TX17
        rp1415_General_Ledger_Master_list = TX_SC_UCE120
        rp1420_General_Ledger_Transaction_list = TX_SD_UID21
        rp1425_Trial_Balance_List = TX_TN_LB0456
        rp1430_Trial_Balance_for_Two_Periods_List = TX_TX_C3
        rp1435_GL_Account_List = TX_UT_UI3
        rp1440_Recurring_Journal_Entries_List = TX_VA_FC20
        rp1450_Current_Month_Actual_correctingjournalentriesreport = TX_VT_C101
        rp1455_closing_entries = TX_WA_5208
        rp1457_Accrual_Reversal_Entries = TX_WA_IIF
        rp1460_Journal_Activity = TX_WI_UC101
        rp1465_Fund_Based_Journal_Activity = TX_WV_WVUCA154
        rp1601_Balance_sheet_by_fund = TX_LocalCombined
        rp1602_Balance_sheet_by_account = TX_LocalWH
        rp1603_Income_statement_by_fund = TX_LocalByEmployee
        rp1604_Income_statement_by_account = TX_LocalByEmployeeWithAddress
        rp1141_GL_with_Budget_and_Actual = TX_Aux_FICARecap
        rp1142_GL_with_Prior_Year_Budget_YTD_Activity = TX_Aux_SubjectWages
        rp1143_GL_with_Transaction_Notes = TX_Aux_SubjectWagesByEmployee
        rp1144_GL_with_Generic_Columns = TX_Aux_ExcessTips
        rp320_monthTotals = SM_ByEmployee0
        rp321_quarterTotals = SM_ByEmployee1
        rp370_monthAccountsPayDistr = SM_ByRecipient0
        rp371_quarterAccountsPayDistr = SM_ByRecipient1
        rp1800_Statement_of_Functional_Activities = DN_Status
        rp1802_Statement_of_Cash_Flows = DN_LiabilityByDpo
        rp1804_Statement_of_Cash_Flows_With_MonthAndYR_Columns = DN_LiabilityByDed
        rp1806_Financial_DashBoard = DN_Retirement
        rp2302_VendorListingByAlphabetName = LV_Balances
        rp2301_1099_Misc_Int_Dividend_Report = LV_Summary
        rp2303_TaxableIncomeStatementReport = LV_Details
        rp505_cmRecon = MN_Education
        rp500_PettyCashList = MN_AddressList
        rp501_petty_cash_register_by_date = MN_BirthDayList
        rp502_petty_cash_register_by_account_numbe = MN_LastRaise
        rp503_petty_cash_register_by_account_name = MN_NewHire
        rp504_petty_cash_register_by_payee_name = MN_Terminated
        rp510_petty_cash_recon = MN_User0
        rp511_petty_cash_recon_by_date = MN_User1
        rp512_petty_cash_recon_by_account_number = MN_User2
        rp513_petty_cash_recon_by_account_name = MN_User3
        rp514_petty_cash_recon_by_payee_name = MN_User4
        rp515_petty_cash_recon_summary = MN_User5
        rp550_DepositList = MN_AddressList_1099
        rp551_DepositRegisteredByDate = MN_BirthDayList_1099
        rp552_DepositRegisteredByLdg = MN_Terminated_1099
        rp560_wireList = MN_User0_1099
        rp561_wireByDate = MN_User1_1099
        rp562_wireByLdg = MN_User2_1099
        rp563_wireByPayee = MN_User3_1099
        rp600_tp_monthly_DPL_reconciliation = DP_DepartmentOverview
        rp601_tp_monthly_reconciliation = DP_JobCodeOverview
        rp610_tp_monthly_reconciliation_void_check_only = DP_User0
        rp611_tp_monthly_reconciliation_long_check_only = DP_User1
        rp612_tp_monthly_reconciliation_DPL_only = DP_User2
        rp613_tp_monthly_reconciliation_payroll_only = DP_User3
        rp614_tp_monthly_reconciliation_journal_only = DP_User4
        rp615_tp_monthly_reconciliation_tax_only = DP_User5
        rp616_tp_monthly_reconciliation_entries_only = DP_Supplemental0
        rp617_tp_monthly_reconciliation_transmittal_only = DP_Supplemental1
        rp650_tp_monthly_wire_reconciliation = DP_DepartmentOverview_1099
        rp651_tp_monthly_deposit_reconciliation = DP_JobCodeOverview_1099
        rp660_tp_monthly_reconciliation_with_depandwire_combined = DP_User0_1099
        rp661_tp_monthly_reconciliation_with_depandwir_comb_with_running_bal = DP_User1_1099
        rp662_tp_monthly_reconciliation_void_cks_bottom_page = DP_User2_1099
        rp663_tp_monthly_reconciliation_void_cks_below_checks = DP_User3_1099
        rp664_tp_monthly_reconciliation_VoidbelowCk_combine_deptandwires = DP_User4_1099
        rp665_tp_monthly_reconciliation_VoidbelowCk_combine_depandwires_with_running_bal = DP_User5_1099
        rp666_tp_monthly_reconciliation_void_ck_bottom_page_combine_dep_and_wire_with_running_bal = DP_Supplemental0_1099
        rp667_tp_monthly_reconciliation_VoidCkBelowCk_depandwir_combwith_rbal = DP_Supplemental1_1099
        rp1901_Cost_Distribution_ByObject = OT_CoList
        rp1904_Cost_Distribution_Correction_Report = OT_CoAddress
        rp1902_Cost_Distribution_By_Prg_Act_Cls = OT_CoNotes
        rp1903_Cost_Distribution_Obj_Dept_Prj = OT_Abbreviations
        rp1910_Cost_Distribution_Time_Sheet_by_employee = OT_EmSetup
        rp1911_Cost_Distribution_Time_Sheet_by_employee_With_approval = OT_EmNotes
        rp1920_Employee_Tdd_by_employee_and_Prj_Active = OT_RcSetup
        rp1921_Employee_Tdd_by_employee_and_Prj_Active_with_Approval = OT_RcNotes
        rp1905_Cost_Distribution_By_Department = OT_CoSetup
        rp1930_Employee_Time_And_Attendance_By_Employee_By_Date = OT_Invoicing
        rp401_PurchOrd_Mstr_List = CM_Income
        rp400_Open_Purchase_Order_list = CM_Overview
        rp402_PurchaseOrderActualByMCD = CM_TaxDed
        rp410_Purchase_Order_Maintenance_Form_by_append_wlevelOscardDesc = CM_User0
        rp411_Purchase_Order_Maintenance_Form_by_append_wlevelOscardDescOresrctotal = CM_User1
        rp412_Purchase_Order_Maintenance_Form_bypo_wlevelOscard_ascqty = CM_User2
        rp413_Purchase_Order_Maintenance_Form_bypo_wlevelOscard_ascqty_wsrc_total = CM_User3
        rp414_Purchase_Order_Maint_Form_bypo_wlevelOscard_descqty = CM_User4
        rp415_Purchase_Order_Maintenance_Form_bypo_wlevelOscard_descqty_wsrc_total = CM_User5
        rp450_Purchase_Order_Searching_List = CM_Overview_1099
        rp460_Purchase_Order_Requested_by_Vnd = CM_User0_1099
        rp461_Purchase_Order_Requested_by_NO = CM_User1_1099
        rp462_Purchase_Order_Requested_by_DATE = CM_User2_1099
        rp463_Purchase_Order_Requested_by_Dept_state = CM_User3_1099
        rp2400_Item_Master_Phys_Inventory_by_Item_Code = TM_Dates
        rp2401_Phys_Inventory_Audit_list = TM_Detail_Daily
        rp2402_Inv_Turnover_Summary = TM_Detail_Employee
        rp2403_Asset_Registration_Report = TM_Summary
        rp2450_Property_Mstr_Rcls_byGrp_AND_County_Tn = TM_CertifiedPayroll
        rp2008_Disbursement_Voucher = MC_DDJournal
        rp2007_Purchase_Requisition = MC_DDLog
        rp2020_Mrp_viewListing = MC_TmLog
        rp2012_Mrp_Bills = MC_ExLog
        rp2004_CC_Rmt_PO = MC_EmWorksheet
        rp2005_CC_Rmt_PO_Easy = MC_RcWorksheet
        rp2030_Purchase_requsition_form_separatepurrequsitiondesc = MC_MM1099Log
        rp2031_Purchase_requsition_easyview_form_separatepurrequsitiondesc = MC_MM1099Journal
        FormA = TX_XX_UI
        FormS = TX_XX_WageList
        FormR1 = TX_XX_WH
        FormR0 = TX_AK_TQ01C
        FormF9 = TX_AL_UCCR4
        Form08 = TX_AR_209B
        Form161 = TX_AZ_UC018
        Form106 = TX_CA_DE6
        Form110 = TX_CA_DE7
        Form112 = TX_CA_DE88
        FormCO106 = TX_CO_UITR1
        FormCT106 = TX_CT_UC2
        Form108 = TX_CT_941
        FP3 = TX_DC_UC30
        FormVS = TX_DE_UC8
        Form100294 = TX_FL_UCT6
        FormGA3 = TX_GA_DOL4NI
        FormGA4 = TX_GA_DOL4NII
        FormN6 = TX_HI_UCB6
        Form38 = TX_IA_655300
        FormLD5 = TX_ID_TAX020
        FormIL2 = TX_IL_UI340
        Form102 = TX_IN_UC1
        Form103 = TX_IN_UC5
        FormKSK60 = TX_KS_CNS100
        Form740 = TX_KY_UI3
        FormL1 = TX_LA_ES4
        FormM1 = TX_MA_Form1
        FormM1AP = TX_MA_WR1
        Form63 = TX_MA_1700HI
        FormW6 = TX_MD_UI15
        Form502 = TX_MD_MW508
        FormW9ME = TX_ME_941C1
        MI5141 = TX_MI_UIA1020
        MNPTE501 = TX_MN_MDES1
        MS83110 = TX_MS_UI2
        FormMO1QW1 = TX_MO_MODES47
        Form901 = TX_MT_UI5
        NCBD403CP012 = TX_NC_UI101
        NDDOT4729 = TX_ND_SFN41263
        NETC25 = TX_NE_UI11T
        NHDRA12005WWW = TX_NH_DES200
        NJWRTPA = TX_NJ_927
        NJWRBA = TX_NJ_WR30
        NMRPD41072 = TX_NM_ES903
        NYDTF3022MW = TX_NY_NYS45
        NVNDWWW = TX_NV_NUCS4072
        OHIT4708 = TX_OH_JFS66111
        OHIT4708ES = TX_OH_JFS66113
        OKTAXFORM512 = TX_OK_OES3
        ORFORM150102 = TX_OR_FormOQ
        PAREV1878 = TX_PA_UC2
        PAREV1878APA = TX_PA_UC2A
        PAREV1878CP = TX_PA_UC2A_PrintOnForm
        RIW3 = TX_RI_TX17
        SCWH1301 = TX_SC_UCE120
        SDREV1066 = TX_SD_UID21
        TNSTDCER = TX_TN_LB0456
        TXAP201 = TX_TX_C3
        UTTCBCOV = TX_UT_UI3
        VA814 = TX_VA_FC20
        VTSD500 = TX_VT_C101
        WAREV111127 = TX_WA_5208
        WARevFE0001999WA = TX_WA_IIF
        WVRBPR3922004 = TX_WV_WVUCA154
        WIC22REV691 = TX_WI_UC101
        AddressList = MN_AddressList_1099
        BirthdayList = MN_BirthDayList_1099
        ByRecipient0 = SM_ByRecipient0
        ByRecipient1 = SM_ByRecipient1
        CoNotes = OT_CoNotes
        Combined0 = CM_Overview_1099
        DepOverview = DP_DepartmentOverview_1099
        Form1099Div = TX_US_Form1099DIV
        Form1099Int = TX_US_Form1099INT
        Form1099Misc = TX_US_Form1099MISC
        Form1099R = TX_US_Form1099R
        GrossPayCycleSummary = PD_Summary_1099
        JobCodeOverview = DP_JobCodeOverview_1099
        PRCheckReconcile = PD_CheckRegister
        PayDateCycleSummary = PD_Summary_1099
        RcNotes = OT_RcNotes
        Rp1099CM_Overview = CM_Overview_1099
        Rp1099CM_User0 = CM_User0_1099
        Rp1099CM_User1 = CM_User1_1099
        Rp1099CM_User2 = CM_User2_1099
        Rp1099CM_User3 = CM_User3_1099
        Rp1099DP_Department = DP_DepartmentOverview_1099
        Rp1099DP_JobCode = DP_JobCodeOverview_1099
        Rp1099DP_User0 = DP_User0_1099
        Rp1099DP_User1 = DP_User1_1099
        rp1099DP_User2 = DP_User2_1099
        rp1099DP_User3 = DP_User3_1099
        Rp1099MN_AddressList = MN_AddressList_1099
        Rp1099MN_BirthdayList = MN_BirthDayList_1099
        Rp1099MN_Terminated = MN_Terminated_1099
        Rp1099MN_User0 = MN_User0_1099
        Rp1099MN_User1 = MN_User1_1099
        Rp1099MN_User2 = MN_User2_1099
        Rp1099MN_User3 = MN_User3_1099
        Rp1099PD_Summary = PD_Summary_1099
        Rp1099SM_ByRecipient0 = SM_ByRecipient0
        Rp1099SM_ByRecipient1 = SM_ByRecipient1
        Rp1099SM_Overview = SM_Overview_1099
        Rp1099SM_User0 = SM_User0_1099
        Rp1099SM_User1 = SM_User1_1099
        Rp1099SM_User2 = SM_User2_1099
        Rp1099SM_User3 = SM_User3_1099
        Summary0 = SM_Overview_1099
        Supplemental0 = DP_Supplemental0_1099
        Supplemental1 = DP_Supplemental1_1099
        TaxStatus = TX_Status_1099
        Terminated = MN_Terminated_1099
        User_10 = SM_User0_1099
        User_11 = SM_User1_1099
        User_12 = SM_User2_1099
        User_13 = SM_User3_1099
        User_20 = CM_User0_1099
        User_21 = CM_User1_1099
        User_22 = CM_User2_1099
        User_23 = CM_User3_1099
        User_30 = MN_User0_1099
        User_31 = MN_User1_1099
        User_32 = MN_User2_1099
        User_33 = MN_User3_1099
        User_60 = DP_User0_1099
        User_61 = DP_User1_1099
        User_62 = DP_User2_1099
        User_63 = DP_User3_1099
        User_64 = DP_User4_1099
        User_65 = DP_User5_1099
        tax1099depliab = TX_LiabilityByDpo_1099
        tax1099taxliab = TX_LiabilityByTax_1099
        TX_MN_UI = TX_MN_MDES1
        RptQuarterlyODESOES3 = TX_OK_OES3
        RpDN_Retirement = DN_Retirement
        rp1144_Taxation_ExcessTips = TX_Aux_ExcessTips
        CkChecks = CK_Check
        EmDedList = TS_EmDedList
        rpIdStateWH = TX_XX_WH
        CombinedLocal = TX_LocalCombined
        RpTX_NJ_WR30 = TX_NJ_WR30
        RpTX_LA_ES4 = TX_LA_ES4
        RDG_TX_NE_UI11T = TX_NE_UI11T
        RpTX_NM_ES903 = TX_NM_ES903
        rnEmWorksheet = MC_EmWorksheet
        ReportStack = MC_StackSet
        eSlFICARecap = TX_Aux_FICARecap
        RpTX_WI_UC101 = TX_WI_UC101
        Ot1099_RecipientSetup = OT_RcSetup
        rpPayroll = PD_Details
        TimesheetProcessingLog = MC_TmLog
        Form1099PayrollRecordsReport = PD_Records_1099
        MIVEFEN_NinePass_AZ = TX_AZ_UC018
        MIVEFEN_NinePass_CA = TX_CA_DE6
        PayrollRecord = TS_PyRecord
        PayrollsByRecipient = TS_RcCmpList
        RpTX_NJ_NJ927 = TX_NJ_927
        x109_A9PercentTotalByPayDate = PD_Overview
        x100_PayrollPayDateList = PD_PayDates
        Report_GA_DOL4N_Part2 = TX_GA_DOL4NII
        PayLocalWithholdingTax = TX_LocalWH
        ReportDailys = TM_Detail_Daily
        RDG_TX_ND_SFN41263 = TX_ND_SFN41263
        TaxLinesByRecipient = TS_RcTaxList
        RpTX_CO_UITR1 = TX_CO_UITR1
        RpPD1099_Deposit = PD_Deposit_1099
        RpTX_StateWageList = TX_XX_WageList
        RpTX_CA_DE88 = TX_CA_DE88
        rpTX_IN_UC5 = TX_IN_UC5
        RpTX_KY_UI3 = TX_KY_UI3
        RptQuarterlyODJFSJFS66111 = TX_OH_JFS66111
        P09ARita = TX_AR_209B
        GenerateStackCoverSheet = MC_StackCover
        RemoteBilling = MC_RmBilling
        CompanyDedList = TS_CoDedList
        CompanyDpoList = TS_CoDpoList
        CompanyIncList = TS_CoIncList
        CompanyLvList = TS_CoLvList
        CompanyTaxList = TS_CoTaxList
        VT_C101 = TX_VT_C101
        EmSetup_01 = OT_EmSetup
        Timesheet_Report_Detail_Employee = TM_Detail_Employee
        P09ISA = TX_AK_TQ01C
        rxOT_CoSetup = OT_CoSetup
        Report_HI_UCB6 = TX_HI_UCB6
        TxCT941 = TX_CT_941
        Form1099Totals = PD_Totals_1099
        rnDDJournal = MC_DDJournal
        SC_UCE_120 = TX_SC_UCE120
        rpTX_IN_UC1 = TX_IN_UC1
        RpPD_Deposit = PD_Deposit
        ExportLog = MC_ExLog
        bf_FormUSMSQuarterly = TX_MS_UI2
        bf_FormUSMTUI5 = TX_MT_UI5
        bf_FormUSNCUI101 = TX_NC_UI101
        P09ALita = TX_AL_UCCR4
        PayD_Ledger = PD_GeneralLedger
        Form1099 = PD_Details_1099
        RpCompany1099Compensation = TS_CoCmpList
        Tables_Abbreviations = OT_Abbreviations
        rpTX_IL_UI340 = TX_IL_UI340
        TX_MD_OUI15 = TX_MD_UI15
        X1099Worksheet = MC_RcWorksheet
        TxCT_UC2_UC5 = TX_CT_UC2
        PayrollRecordsReport = PD_Records
        RptQuarterlyODJFSJFS66113 = TX_OH_JFS66113
        RpTX_WV_WVUCA154 = TX_WV_WVUCA154
        EmIncList = TS_EmIncList
        Rp_Tx_US_FUTAExemptList = TX_US_Form940_ExemptList
        TX_PA_UC2AF = TX_PA_UC2A_PrintOnForm
        Invoicing = OT_Invoicing
        RpTX_MA_1700HI = TX_MA_1700HI
        TX_LocalByEmployeeAddress = TX_LocalByEmployeeWithAddress
        rpTX_KS_CNS100 = TX_KS_CNS100
        TM_DateList = TM_Dates
        Report_GA_DOL4N = TX_GA_DOL4NI
        RDG_TX_NH_DES200 = TX_NH_DES200
        TX_FUTAWageList = TX_US_Form940_WageList
        rnSysLog = MC_DDLog
        RpTX_IA_655300 = TX_IA_655300
        RpTX_ID_TAX020 = TX_ID_TAX020
        X1099Processing = MC_MM1099Log
        X1099Pay = MC_PmtList
        RpLV_Details = LV_Details
        TOLLogOn = TL_LogOnSummary
        RpTX_Form941 = TX_US_Form941
        RpTM_Certified = TM_CertifiedPayroll
        RpTX1099_Status = TX_Status_1099
        RpTX_Status = TX_Status
        RpDN_Status = DN_Status
        RpCM1099_Overview = CM_Overview_1099
        RpTX1099_Form1099MISC = TX_US_Form1099MISC
        RpTX1099_Form1099DIV = TX_US_Form1099DIV
        RpTX1099_Form1099INT = TX_US_Form1099INT
        RpTX1099_Form1099R = TX_US_Form1099R
        RpPD_Summary = PD_Summary
        RpTX_DetailsByDeposit = TX_LiabilityByDpo
        RpTX_DetailsByTaxFiscal = TX_LiabilityByTax
        RpDN_DetailsByDeposit = DN_LiabilityByDpo
        RpDN_DetailsByDed = DN_LiabilityByDed
        RpSM_Overview = SM_Overview
        RpSM_Income = SM_Income
        RpSM_TaxDed = SM_TaxDed
        RpSM_User0 = SM_User0
        RpSM_User1 = SM_User1
        RpSM_User2 = SM_User2
        RpSM_User3 = SM_User3
        RpSM_User4 = SM_User4
        RpSM_User5 = SM_User5
        RpSM_ByEmployee0 = SM_ByEmployee0
        RpSM_ByEmployee1 = SM_ByEmployee1
        RpCM_Overview = CM_Overview
        RpCM_Income = CM_Income
        RpCM_TaxDed = CM_TaxDed
        RpCM_User0 = CM_User0
        RpCM_User1 = CM_User1
        RpCM_User2 = CM_User2
        RpCM_User3 = CM_User3
        RpCM_User4 = CM_User4
        RpCM_User5 = CM_User5
        RpMN_AddressList = MN_AddressList
        RpMN_BirthdayList = MN_BirthDayList
        RpMN_LastRaise = MN_LastRaise
        RpMN_User0 = MN_User0
        RpMN_User1 = MN_User1
        RpMN_User2 = MN_User2
        RpMN_User3 = MN_User3
        RpMN_User4 = MN_User4
        RpMN_User5 = MN_User5
        RpMN_AddressListNewHire = MN_NewHire
        RpMN_Terminated = MN_Terminated
        RpDP_Department = DP_DepartmentOverview
        RpDP_JobCode = DP_JobCodeOverview
        RpDP_User0 = DP_User0
        RpDP_User1 = DP_User1
        RpDP_User2 = DP_User2
        RpDP_User3 = DP_User3
        RpDP_User4 = DP_User4
        RpDP_User5 = DP_User5
        RpDP_Supplemental0 = DP_Supplemental0
        RpDP_Supplemental1 = DP_Supplemental1
        RpOT_CoNotes = OT_CoNotes
        RpOT_EmNotes = OT_EmNotes
        RpPD1099_Summary = PD_Summary_1099
        RpTX1099_DetailsByDeposit = TX_LiabilityByDpo_1099
        RpTX1099_DetailsByTaxFiscal = TX_LiabilityByTax_1099
        RpSM1099_Overview = SM_Overview_1099
        RpSM1099_User0 = SM_User0_1099
        RpSM1099_User1 = SM_User1_1099
        RpSM1099_User2 = SM_User2_1099
        RpSM1099_User3 = SM_User3_1099
        RpSM1099_ByRecipient0 = SM_ByRecipient0
        RpSM1099_ByRecipient1 = SM_ByRecipient1
        RpCM1099_User0 = CM_User0_1099
        RpCM1099_User1 = CM_User1_1099
        RpCM1099_User2 = CM_User2_1099
        RpCM1099_User3 = CM_User3_1099
        RpMN1099_AddressList = MN_AddressList_1099
        RpMN1099_BirthdayList = MN_BirthDayList_1099
        RpMN1099_User0 = MN_User0_1099
        RpMN1099_User1 = MN_User1_1099
        RpMN1099_User2 = MN_User2_1099
        RpMN1099_User3 = MN_User3_1099
        RpMN1099_Terminated = MN_Terminated_1099
        RpDP1099_Department = DP_DepartmentOverview_1099
        RpDP1099_JobCode = DP_JobCodeOverview_1099
        RpDP1099_User0 = DP_User0_1099
        RpDP1099_User1 = DP_User1_1099
        prLaborDistributionDepartmentOverview = DP_DepartmentOverview
        prLaborDistributionJobcodeOverview = DP_JobCodeOverview
        prLaborDistributionDepartmentOverview1099 = DP_DepartmentOverview_1099
        prLaborDistributionJobcodeOverview1099 = DP_JobCodeOverview_1099
        prDepartmentOverviewUserOne = DP_User0
        prDepartmentOverviewUserTwo = DP_User1
        prDepartmentOverviewUserThree = DP_User2
        prDepartmentOverviewUserFour = DP_User3
        prDepartmentOverviewUserFive = DP_User4
        prDepartmentOverviewUserSix = DP_User5
        prDepartmentOverviewSupplemental = DP_Supplemental0
        prDepartmentOverview1099Supp11 = DP_Supplemental1
        prDepartmentOverview1099Supplemental = DP_Supplemental0_1099
        prDepartmentOverview1099Supp10 = DP_Supplemental1_1099
        prDepartmentOverview1099UserOne = DP_User0_1099
        prDepartmentOverview1099UserTwo = DP_User1_1099
        prDepartmentOverview1099UserThree = DP_User2_1099
        prDepartmentOverview1099UserFour = DP_User3_1099
        prDepartmentOverview1099UserFive = DP_User4_1099
        prDepartmentOverview1099UserSix = DP_User5_1099
        RpCM_PreDefined1 = CM_Overview
        RpCM_PreDefined2 = CM_Income
        RpCM_PreDefined3 = CM_TaxDed
        rpCM_UserDefined1 = CM_User0
        rpCM_UserDefined2 = CM_User1
        rpCM_UserDefined3 = CM_User2
        rpCM_UserDefined4 = CM_User3
        rpCM_UserDefined5 = CM_User4
        rpCM_UserDefined6 = CM_User5
        rpCM1099_UserDefined1 = CM_User0_1099
        rpCM1099_UserDefined2 = CM_User1_1099
        rpCM1099_UserDefined3 = CM_User2_1099
        rpCM1099_UserDefined4 = CM_User3_1099
        frmRxTX_US_W2 = TX_US_FormW2
        W2 = TX_US_FormW2
        W6 = TX_US_Form1099MISC
        W6Void = TX_US_Form1099DIV
        W2AR = TX_US_Form1099INT
        W2ARVoid = TX_US_Form1099R
        ' list-box tags of frmSpSelectForm: employee / recipient name lists (Employee exists already)
        Em_Names = Employee
        Recipient = ARClient
        TX_NY_NYS_45 = TX_NY_NYS45
        TX_NV_NUCS_4072_4073 = TX_NV_NUCS4072
        VA_FC_20 = TX_VA_FC20
        TX_C3_Employers_QuarterlyW3_Report = TX_TX_C3
        UT_DWS_UI_3_Employer_Quarterly_Report = TX_UT_UI3
        RPT_2019_PmtEFTPSBatchFilingJournal = MC_EFTPSBatchJournal
        RPT_2018_PmtEFTPSBatchFilingLog = MC_EFTPSBatchLog
        Efile_94x_Submission_Log = MC_EFile94xLog
        GenerateSummaryEmailLogReport = MC_SummaryEmailLog
        CkSm = CK_Summary
        RpRemoteGuidList = TS_RemoteGUID
        RemotePayrolProcess = MC_RmPyProcess
        RemotePayrolNotes = MC_RmPyNotes
        Intercept = MC_DDIntercept
        ExportSetup = MC_ExSetup
        oaLedger = PD_GeneralLedger
        LayoutPreview = PreviewReport
        Rp2200_ChecksPreprinted = CK_Check
        ReportEFJournal_W2 = MMx_US_W2_Journal
        RP11_XMLExportPrescreen = MMx_Journal
        RP11_XMLExportLog = MMx_Log
        PayrollDeptGL = PD_GeneralLedger_Dept
        MnNewHire = MN_NewHire
        Report821 = MMx_MT_XmitForm
        Report813 = MMx_MD_XmitForm
        Report818 = MMx_NC_UI101
        Report823 = MMx_ND_XmitForm
        Kansas_Magnetic_Media_Form = MMx_KS_XmitForm
        Georgia_Magnetic_Media_Form = MMx_GA_XmitForm
        DC_Magnetic_Media_Form = MMx_DC_XmitForm
        _rwmd = MMx_NH_XmitForm
        _rwme = MMx_NV_XmitForm
        _rwmf = MMx_NY_NYS202
        AL_ListDDXQW = MMx_AL_XmitForm
        CA_MagMediaListing = MMx_CA_DE166
        CT_QW45 = MMx_CT_XmitForm
        Oregon_MM = MMx_OR_XmitForm
        SouthCarolina = MMx_SC_ControlSheet
        Tennessee_MM = MMx_TN_XmitForm
        Texas_MM = MMx_TX_XmitForm
        ' state mag-media label writers (Identifier2): the state MM labels report
        MM_Labels = MMx_Labels
        lab_StateSpecific_MagMedia = MMx_Labels
        MagMediaLabels = MMx_Labels
        consMMlabels = MMx_Labels
        Mag_Media_Labels = MMx_Labels
        kMagMediaLabels = MMx_Labels
        AK_WSR = TX_AK_TQ01C
        DownloadTXProwage = TX_NY_NYS45
        IL_UIwl_LITE = TX_IL_UI340
        OH_UIC = TX_OH_JFS66113
        kAColoradoLabel = CO_UIMagMedia
        kNevadaQuarterly = CT_UIMagMedia
        kDistrictOfColumbiaQuarterly = D2_UIMagMedia
        kDelawareQuarterly = DE_UIMagMedia
        kGeorgiaQuarterly = GA_UIMagMedia
        kHawaiiQW = HI_UIMagMedia
        kIowaQuarterly = IA_UIMagMedia
        MM_Massachusetts = MA_UIMagMedia
        lab_Texas_MagMedia_3yr = TX_UIMagMedia
        lab_Utah_MagMedia_3yr = UT_UIMagMedia
        MM_Montana = MT_UIMagMedia
        MM_NorthCarolina = NC_UIMagMedia
        VirginiaMagMediaLabels = VA_UIMagMedia
        consMMoh = OH_UIMagMedia
        WestVirginiaMagMediaLabels = WV_UIMagMedia
        consMMnv = NV_UIMagMedia
        AZ_Mag_Media_Label = AZ_UIMagMedia
        CA_Mag_Media_Label = CA_UIMagMedia
        consMMok = OK_UIMagMedia
        WisconsinMagMediaLabels = WI_UIMagMedia
        lab_RhodeIsland_MagMedia_3yr = RI_UIMagMedia
        WashingtonMagMediaLabels = WA_UIMagMedia
        MM_Maryland = MD_UIMagMedia
        lab_SouthDako_MagMedia_3yr = SD_UIMagMedia
        consMMnd = ND_UIMagMedia
        lab_PennMagMedia_3yr = PA_UIMagMedia
        consMMnj = NJ_UIMagMedia
        lab_SouthCarolina_MagMedia_3yr = SC_UIMagMedia
        consMMny = NY_UIMagMedia
        lab_Tennessee_MagMedia_3yr = TN_UIMagMedia
        consMMnh = NH_UIMagMedia
        MM_Missouri = MO_UIMagMedia
        MM_Mississippi = MS_UIMagMedia
        AR_Mag_Media_Label = AR_UIMagMedia
        AL_Mag_Media_Label = AL_UIMagMedia
        lab_Oregon_MagMedia_3yr = OR_UIMagMedia
        VermontMagMediaLabels = VT_UIMagMedia
        MM_AR_UI = AR_UIMagMedia
        MoUiWageReport = MO_UIMagMedia
        TimesheetB = TM_Detail_Daily
        TimesheetO = TM_Detail_Employee
        TimesheetW = TM_Summary
        TX1099_LiabByDpo = TX_LiabilityByDpo_1099
        TX1099_LiabByTax = TX_LiabilityByTax_1099
        TX_LiabByDpo = TX_LiabilityByDpo
        TX_LiabByTax = TX_LiabilityByTax
        DN_LiabByDpo = DN_LiabilityByDpo
        DN_LiabByDed = DN_LiabilityByDed
        RP_TX_StateUnemployment = TX_XX_UI
        RP_CON_StateUnemployment = CN_XX_UI
        RP_TX_StateWageList = TX_XX_WageList
        RP_CON_StateWageList = CN_XX_WageList
        RP_TX_StateWithholding = TX_XX_WH
        RP_CON_StateWithholding = CN_XX_WH
        rp1099DP_User4 = DP_User4_1099
        rp1099DP_User5 = DP_User5_1099
        rp1099DP_Supplemental0 = DP_Supplemental0_1099
        rp1099DP_Supplemental1 = DP_Supplemental1_1099
        rp1099OT_CoNotes = OT_CoNotes
        rp1099OT_RcNotes = OT_RcNotes
        AuxiliaryReportEx = TX_Aux_SubjectWages
        AuxiliaryReportIn = TX_Aux_SubjectWagesByEmployee
        OverviewReport = SM_Overview
        QuarterlyMa = PD_Summary
        W2Form = SM_ByEmployee0
        W2FormStatePlus = SM_ByEmployee1
        MnEmployeeCurrent = MN_AddressList
        MnEmployeeAnniversary = MN_BirthDayList
        MnEmployeeTraining = MN_LastRaise
        MnEmployeeTerminated = MN_Terminated
        MnEmployeeNewHire = MN_NewHire
        TX_Form1099_MISC = TX_US_Form1099MISC
        TX_Form1099_INT = TX_US_Form1099INT
        TX_Form1099_DIV = TX_US_Form1099DIV
        TX_Form1099_r = TX_US_Form1099R
        MnAddressList = MN_AddressList
        MnPhoneList = MN_BirthDayList
        MnNameList = MN_LastRaise
        MnTerminated = MN_Terminated
        ReportDP620ReturnLines1 = DP_Supplemental0
        ReportDP620ReturnLines2 = DP_Supplemental1
        ReportDP620EmployerTotals = DP_Supplemental0_1099
        ReportDP620NoChangeTotals = DP_Supplemental1_1099
        RpHrW2 = TX_US_FormW2
        RpHrW3 = TX_US_FormW3
        RpHr940 = TX_US_Form940
        RpHr941 = TX_US_Form941
        e940Q = TX_US_Form940
        e941Q = TX_US_Form941
        e944Q = TX_US_Form944
        rp1099_Mn_SummaryAnnual = MN_AddressList_1099
        rp1099_Mn_DetailAnnual = MN_BirthDayList_1099
        rp1099_Mn_Terminated = MN_Terminated_1099
        LocalSummary = TX_LocalWH
        LocalByCheck = TX_LocalByEmployee
        LocalBreakdownbyCheck = TX_LocalByEmployeeWithAddress
        Us_Form_940 = TX_US_Form940
        Us_Form_941 = TX_US_Form941
        Us_Form_941SS = TX_US_Form944
        ManagementMulti = MN_AddressList_1099
        ManagementRange = MN_BirthDayList_1099
        ManagementSingle = MN_Terminated_1099
        SmSum1099 = PD_Summary_1099
        SmSUVWPay = SM_ByRecipient0
        SmSUVWRet = SM_ByRecipient1
        rp1141_Taxation_ReportedTips = TX_Aux_FICARecap
        rp1142_Taxation_EarningsSummary = TX_Aux_SubjectWages
        rp1143_Taxation_EarningsSummaryModified = TX_Aux_SubjectWagesByEmployee
        Employee_Notes = OT_EmNotes
        Form1099_Recipient_Notes = OT_RcNotes
        PD1099_Summary = PD_Summary_1099
        SM1099_Overview = SM_Overview_1099
        AnnualW2 = TX_US_FormW3
        AnnualMagMedia = TX_MD_MW508
        form940V = TX_US_Form940
        TX_SubjectWagesByEmployee = TX_Aux_SubjectWagesByEmployee
        Py_Batch_Processing = MC_PyBatch
        tx_us_w3 = TX_US_FormW3
        RpTX_ScheduleH = TX_US_ScheduleH
        TX_US_945 = TX_US_Form945
        TX_MultiGa_30 = TX_US_Form941
        RpTX_LocalWH = TX_LocalWH
        Summary_1099 = PD_Overview
        EmTm = MC_TmType2
        PayrollBatchGrid = MC_RmClientBatch
        Ex_Options = MC_ExExpand
        TimePayInclude = MC_TmType2
        RxTX_US_1096 = TX_US_Form1096
        PayRoll_ReceiverNotes = OT_RcNotes
        RxTX_US_945 = TX_US_Form945
        RecipientWorksheet = MC_RcWorksheet
        EmWs = MC_EmWorksheet
        TimesheetData = MC_TmType2
        PayrollEmNotes = OT_EmNotes
        ExportBreakouts = MC_ExExpand
        RpLayout = DefaultReport
        RpPyBatch = MC_PyBatch
        PaydateWithDetail = PD_Details
        rxMN_Education = MN_Education
        LV_BALANCES_REPORT = LV_Balances
        RPTX_FormW3 = TX_US_FormW3
        PayrollBatchSetup = MC_PyBatch
        RxTX_Retirement_Setup = DN_Retirement
        MN_Report_New_Hire = MN_NewHire
        PaBatch1099Entry = MC_PaBatch
        rxOT_CoList = OT_CoList
        RpTX_Form944 = TX_US_Form944
        MagMedia = MC_MMLabels
        RxTX_Form940 = TX_US_Form940
        W2_US = TX_US_FormW2
        PayrollBatch = MC_PaBatch
        RmPayroll_Batch = MC_RmClientBatch
        ' designer defaults of report-item controls (siblings use None)
        Unknown = None
        UnDefined = None
        Blank = None
        NoIdentifier = None
        RpItem = None
        idSpCoLB = Company
        Em = Employee
        LbRc_Records = Person
        Record1099Env = Person
        rpCOLabels = Company
        rpEELabels = Employee
        rpVendors1099Labels = Person
        Label_Company = Company
        Label_Employee = Employee
        Form1099Recipient = Person
        MM_Label_Checks = Company
        MM_Label_Envelope = Employee
        MM_Label_Logo = Person
        MM_Alabama_Labels = AL_UIMagMedia
        MM_Arizona_Labels = AZ_UIMagMedia
        MM_Arkansas_Labels = AR_UIMagMedia
        MM_California_Labels = CA_UIMagMedia
        MM_Colorado_Labels = CO_UIMagMedia
        MM_Delaware_Labels = DE_UIMagMedia
        MM_DistrictOfColumbia_Labels = D2_UIMagMedia
        MM_Georgia_Labels = GA_UIMagMedia
        MM_Hawaii_Labels = HI_UIMagMedia
        MM_Idaho_Labels = ID_UIMagMedia
        MM_Illinois_Labels = IL_UIMagMedia
        MM_Indiana_Labels = IN_UIMagMedia
        MM_Iowa_Labels = IA_UIMagMedia
        MM_Kansas_Labels = KS_UIMagMedia
        MM_Kentucky_Labels = KY_UIMagMedia
        MM_Louisiana_Labels = LA_UIMagMedia
        MM_Maryland_Labels = MD_UIMagMedia
        MM_Massachusetts_Labels = MA_UIMagMedia
        MM_Mississippi_Labels = MS_UIMagMedia
        MM_Missouri_Labels = MO_UIMagMedia
        MM_Montana_Labels = MT_UIMagMedia
        MM_NevadaFederal_Labels = NE_UIMagMedia
        MM_NevadaWage_Labels = NV_UIMagMedia
        MM_Nevada_Labels = CT_UIMagMedia
        MM_NewJersey_Labels = NJ_UIMagMedia
        MM_NewYork_Labels = NY_UIMagMedia
        MM_NorthCarolina_Labels = NC_UIMagMedia
        MM_NorthDakota_Labels = ND_UIMagMedia
        MM_Ohio_Labels = OH_UIMagMedia
        MM_Oklahoma_Labels = OK_UIMagMedia
        MM_Oregon_Labels = OR_UIMagMedia
        MM_Pennsylvania_Labels = PA_UIMagMedia
        MM_RhodeIsland_Labels = RI_UIMagMedia
        MM_SouthCarolina_Labels = SC_UIMagMedia
        MM_SouthDakota_Labels = SD_UIMagMedia
        MM_Tennessee_Labels = TN_UIMagMedia
        MM_Texas_Labels = TX_UIMagMedia
        MM_Utah_Labels = UT_UIMagMedia
        MM_Vermont_Labels = VT_UIMagMedia
        MM_Virginia_Labels = VA_UIMagMedia
        MM_Washington_Labels = WA_UIMagMedia
        MM_WestVirginia_Labels = WV_UIMagMedia
        MM_Wisconsin_Labels = WI_UIMagMedia
        LM_AL = AL_UIMagMedia
        LM_DC = D2_UIMagMedia
        LM_DE = DE_UIMagMedia
        LM_FL = FL_UIMagMedia
        LM_GA = GA_UIMagMedia
        LM_HI = HI_UIMagMedia
        LM_IA = IA_UIMagMedia
        LM_IL = IL_UIMagMedia
        LM_MA = MA_UIMagMedia
        LM_MD = MD_UIMagMedia
        LM_MO = MO_UIMagMedia
        LM_MT = MT_UIMagMedia
        LM_NC = NC_UIMagMedia
        LM_ND = ND_UIMagMedia
        LM_NJ = NJ_UIMagMedia
        LM_OH = OH_UIMagMedia
        LM_PA = PA_UIMagMedia
        LM_PR = PR_UIMagMedia
        LM_RI = RI_UIMagMedia
        LM_SC = SC_UIMagMedia
        LM_TN = TN_UIMagMedia
        LM_TX = TX_UIMagMedia
        LM_UT = UT_UIMagMedia
        LM_VT = VT_UIMagMedia
        LM_WV = WV_UIMagMedia
        ' ReportPrinterBase_Print.vb : print class decides
        Master_Control = PreviewReport
        Setup_FSET = CK_Check
        Checks_Summary = CK_Summary
        Checks_Combined = CM_Overview
        Checks_Register = CM_Income
        Checks_Separate = CM_TaxDed
        Checks_Wells_Type_A = CM_User0
        Checks_Wells_Type_B = CM_User1
        Combined_Ckdh = CM_User2
        Combined_Ckdh_Type_A = CM_User3
        Combined_Ckdh_Type_B = CM_User4
        Combined_Ck = CM_User5
        Combined_Dh = CM_Overview_1099
        Combined_Mb = CM_User0_1099
        Combined_Mo = CM_User1_1099
        Combined_Ck_Type_A = CM_User2_1099
        Combined_Dh_Type_A = CM_User3_1099
        ' PayDates PD_PayDates (see override)
        Totals_Payroll = PD_Totals
        Totals_Deposit = PD_Deposit
        General_Ledger = PD_GeneralLedger
        DepartmentDist_GL = PD_GeneralLedger_Dept
        Summary = PD_Summary
        Details = PD_Details
        Records = PD_Records
        Register = PD_CheckRegister
        ' PayDates_1099 PD_PayDates_1099 (see override)
        Totals_1099 = PD_Totals_1099
        Deposit_1099 = PD_Deposit_1099
        Total_1099 = PD_Summary_1099
        Detail_1099 = PD_Details_1099
        Records_1099 = PD_Records_1099
        US_Status = TX_Status
        US_LiabilityPay = TX_LiabilityByDpo
        US_LiabilityVouch = TX_LiabilityByTax
        US_1099Status = TX_Status_1099
        US_1099LiabilityPay = TX_LiabilityByDpo_1099
        US_1099LiabilityVouch = TX_LiabilityByTax_1099
        US_940 = TX_US_Form940
        US_940WageList = TX_US_Form940_WageList
        US_940ExemptList = TX_US_Form940_ExemptList
        US_941 = TX_US_Form941
        US_943 = TX_US_Form943
        US_944 = TX_US_Form944
        US_ScheduleH = TX_US_ScheduleH
        US_W2 = TX_US_FormW2
        US_W3 = TX_US_FormW3
        US_945 = TX_US_Form945
        US_1096 = TX_US_Form1096
        US_1099MISC = TX_US_Form1099MISC
        US_1099DIV = TX_US_Form1099DIV
        US_1099INT = TX_US_Form1099INT
        US_1099R = TX_US_Form1099R
        AK_941 = TX_AK_TQ01C
        AL_941 = TX_AL_UCCR4
        AR_941 = TX_AR_209B
        AZ_941 = TX_AZ_UC018
        CA_DE6 = TX_CA_DE6
        CA_DE7 = TX_CA_DE7
        CA_DE88 = TX_CA_DE88
        CO_941 = TX_CO_UITR1
        CT_941 = TX_CT_UC2
        CT_Contractor_941 = TX_CT_941
        DC_941 = TX_DC_UC30
        DE_941 = TX_DE_UC8
        FL_941 = TX_FL_UCT6
        GA_941 = TX_GA_DOL4NI
        GA_941II = TX_GA_DOL4NII
        HI_941 = TX_HI_UCB6
        IA_941 = TX_IA_655300
        ID_941 = TX_ID_TAX020
        IL_941 = TX_IL_UI340
        IN_941 = TX_IN_UC1
        IN_941II = TX_IN_UC5
        KS_941 = TX_KS_CNS100
        KY_941 = TX_KY_UI3
        LA_941 = TX_LA_ES4
        MA_941 = TX_MA_Form1
        MA_941WR = TX_MA_WR1
        MA_941_1700HI = TX_MA_1700HI
        MD_941 = TX_MD_UI15
        MD_941_MW508 = TX_MD_MW508
        ME_941 = TX_ME_941C1
        MI_941 = TX_MI_UIA1020
        MN_941 = TX_MN_MDES1
        MO_941 = TX_MO_MODES47
        MS_941 = TX_MS_UI2
        MT_941 = TX_MT_UI5
        NC_941 = TX_NC_UI101
        ND_941 = TX_ND_SFN41263
        NE_941 = TX_NE_UI11T
        NH_941 = TX_NH_DES200
        NJ_941 = TX_NJ_927
        NJ_941WR = TX_NJ_WR30
        NM_941 = TX_NM_ES903
        NV_941 = TX_NV_NUCS4072
        NY_941 = TX_NY_NYS45
        OH_941 = TX_OH_JFS66111
        OH_941_bg6 = TX_OH_JFS66113
        OK_941 = TX_OK_OES3
        OR_941 = TX_OR_FormOQ
        PA_941 = TX_PA_UC2
        PA_941WR = TX_PA_UC2A
        PA_941WR_Version2 = TX_PA_UC2A_PrintOnForm
        RI_941 = TX_RI_TX17
        SC_941 = TX_SC_UCE120
        SD_941 = TX_SD_UID21
        TN_941 = TX_TN_LB0456
        TX_941 = TX_TX_C3
        UT_941 = TX_UT_UI3
        VT_941 = TX_VT_C101
        VA_941 = TX_VA_FC20
        WA_941 = TX_WA_5208
        WA_941_B = TX_WA_IIF
        WI_941 = TX_WI_UC101
        WV_941 = TX_WV_WVUCA154
        XX_941 = TX_XX_UI
        XX_941WageList = TX_XX_WageList
        XX_941WH = TX_XX_WH
        Local_Combined = TX_LocalCombined
        LocalWH = TX_LocalWH
        Local_ByEmployee = TX_LocalByEmployee
        Local_ByEmployeeWithAddress = TX_LocalByEmployeeWithAddress
        US_FICARecap = TX_Aux_FICARecap
        Summary_TPREP = TX_Aux_SubjectWages
        Summary_NYTIPS = TX_Aux_SubjectWagesByEmployee
        US_941XT = TX_Aux_ExcessTips
        Summary_401K = SM_Overview
        Summary_401K401A = SM_Income
        Summary_401K401A9 = SM_TaxDed
        Summary_401K403B = SM_User0
        Summary_401K457 = SM_User1
        Summary_401K501C_9 = SM_User2
        Summary_401K501C_18 = SM_User3
        Summary_401K_Hartford = SM_User4
        Summary_401K_Other = SM_User5
        Summary_Cafeteria = SM_ByEmployee0
        Summary_CafeteriaDetail = SM_ByEmployee1
        Summary_Garnishment = SM_Overview_1099
        Summary_Garnishment_ChildSupport = SM_User0_1099
        Summary_Garnishment_Levy = SM_User1_1099
        Summary_Garnishment_Creditor = SM_User2_1099
        Summary_Garnishment_StudentLoan = SM_User3_1099
        Summary_HSA = SM_ByRecipient0
        Summary_HSA_Employer = SM_ByRecipient1
        TXX_US_Status = DN_Status
        CO_UI_LiabilityPay = DN_LiabilityByDpo
        CO_UI_LiabilityVouch = DN_LiabilityByDed
        US_RetirementStatus = DN_Retirement
        Department_Management = DP_DepartmentOverview
        Department_Date = DP_JobCodeOverview
        Department_1099 = DP_User0
        Department_Accrual = DP_User1
        Department_Utilization = DP_User2
        Department_ListPlusYTD = DP_User3
        Department_Leave = DP_User4
        Department_Tax = DP_User5
        Department_Management_Detail = DP_DepartmentOverview_1099
        Department_Date_Detail = DP_JobCodeOverview_1099
        Department_1099_Detail = DP_User0_1099
        Department_Accrual_Detail = DP_User1_1099
        Department_Utilization_Detail = DP_User2_1099
        Department_ListPlusYTD_Detail = DP_User3_1099
        Department_Leave_Detail = DP_User4_1099
        Department_Tax_Detail = DP_User5_1099
        Department_Supp = DP_Supplemental0
        Department_ListPlusYTD_Supp = DP_Supplemental1
        Department_Detail_Supp = DP_Supplemental0_1099
        Department_ListPlusYTD_Detail_Supp = DP_Supplemental1_1099
        MN_ECSE = MN_Education
        MN_Management = MN_AddressList
        MN_Management_Summary = MN_BirthDayList
        MN_Management_Individual = MN_LastRaise
        MN_Management_Bargain = MN_NewHire
        MN_Management_GrievName = MN_Terminated
        MN_Management_GrievBarg = MN_User0
        MN_Management_GrievIssue = MN_User1
        MN_Management_CalcMethod = MN_User2
        MN_Management_CalcSick = MN_User3
        MN_Management_CalcVaca = MN_User4
        MN_Management_Adjustment = MN_User5
        PW_GLI = MN_AddressList_1099
        PW_Hospital = MN_BirthDayList_1099
        PW_Income = MN_Terminated_1099
        PW_ReconcileCSI = MN_User0_1099
        PW_ReconcileFlex = MN_User1_1099
        PW_ReconcileGLI = MN_User2_1099
        PW_ReconcileHSA = MN_User3_1099
        CompanyList = OT_CoList
        CompanyAddr = OT_CoAddress
        EmployeeSetup = OT_EmSetup
        EmployeeNotes = OT_EmNotes
        RecipientSetup = OT_RcSetup
        RecipientNotes = OT_RcNotes
        Abbreviations = OT_Abbreviations
        CompanyNotes = OT_CoNotes
        CompanySetup = OT_CoSetup
        PowerHourAfterHours = OT_Invoicing
        MM_LogOnSummary = MMx_Log
        MM_Journal = MMx_Journal
        MM_eFile_Journal = MMx_EFile_Journal
        MM_W2_Journal = MMx_US_W2_Journal
        MM_Label = MMx_Labels
        MM_VECMM001_Report = MMx_VA_VECMM001
        MM_Control_Sheet = MMx_SC_ControlSheet
        MM_XX_Alabama_Xmit_Form = MMx_AL_XmitForm
        MM_XX_Maryland_Xmit_Form = MMx_MD_XmitForm
        MM_XX_NewHampshire_Xmit_Form = MMx_NH_XmitForm
        MM_XX_Nevada_Xmit_Form = MMx_NV_XmitForm
        MM_XX_Kansas_Xmit_Form = MMx_KS_XmitForm
        MM_XX_DistrictOfColumbia_Xmit_Form = MMx_DC_XmitForm
        MM_XX_Tennessee_Xmit_Form = MMx_TN_XmitForm
        MM_XX_Texas_Xmit_Form = MMx_TX_XmitForm
        MM_Connecticut_Xmit_Form = MMx_CT_XmitForm
        MM_CA_DE166 = MMx_CA_DE166
        MM_XX_NorthCarolina_Xmit_Form = MMx_NC_UI101
        MM_ND_NorthDakota_Xmit_Form = MMx_ND_XmitForm
        MM_XX_NewYork_NYS50F = MMx_NY_NYS202
        MM_XX_Georgia_Xmit_Form = MMx_GA_XmitForm
        MM_OR_Oregon_Xmit_Form = MMx_OR_XmitForm
        MM_XX_Montana_Xmit_Form = MMx_MT_XmitForm
        MM_VT_Vermont_Xmit_Form = MMx_VT_XmitForm
        Batch_Summary = MC_PyBatch
        Batch_Detail = MC_PaBatch
        MC_ChgDateJournal = MC_DDJournal
        MC_ChgDateLog = MC_DDLog
        MC_Intercept = MC_DDIntercept
        RM_PayrollProcess = MC_RmPyProcess
        RM_Notes = MC_RmPyNotes
        RM_Billing = MC_RmBilling
        MC_PBatchEFTPSLog = MC_EFTPSBatchLog
        MC_PBatchEFTPSJnl = MC_EFTPSBatchJournal
        SummaryEmailLog = MC_SummaryEmailLog
        MM_Checks_Stack = MC_StackCover
        PmtList = MC_PmtList
        MC_TimeJournal = MC_TmLog
        MC_Label_Remittance = MC_MMLabels
        ExLog = MC_ExLog
        PW_Worksheets = MC_EmWorksheet
        MC_Worksheet_Deduction_Arrears = MC_RcWorksheet
        MM_ImportLog = MC_ImLog
        MM_ExportSetup = MC_ExSetup
        MM_ExportSetupExpanded = MC_ExExpand
        TM_Summary_Dates = TM_Dates
        TM_Summary_Detail = TM_Detail_Daily
        TM_Deduction_Arrears = TM_Detail_Employee
        TM_Saved_Summary = TM_Summary
        MC_Certified = TM_CertifiedPayroll
        TS_PgGUID = TS_RemoteGUID
        UT_LogOnSummary = TL_LogOnSummary
        State_Form_1350 = TX_ND_SFN41263
        State_Form_1285 = TX_IN_UC1
        State_Form_1308 = TX_MA_WR1
        State_Form_1260 = TX_GA_DOL4NI
        State_Form_1220 = TX_AR_209B
        State_Form_1366 = TX_NJ_WR30
        State_Form_1232 = TX_CA_DE88
        State_Form_1275 = TX_ID_TAX020
        State_Form_1420 = TX_SD_UID21
        State_Form_1425 = TX_TN_LB0456
        State_Form_2629 = MMx_MT_XmitForm
        State_Form_1241 = TX_CT_UC2
        State_Form_1306 = TX_MA_1700HI
        State_Form_2622 = MMx_TX_XmitForm
        State_Form_2628 = MMx_OR_XmitForm
        State_Form_2618 = MMx_KS_XmitForm
        State_Form_1330 = TX_MO_MODES47
        State_Form_1265 = TX_HI_UCB6
        State_Form_1250 = TX_DE_UC8
        State_Form_1230 = TX_CA_DE6
        State_Form_1305 = TX_MA_Form1
        State_Form_1335 = TX_MS_UI2
        State_Form_1380 = TX_NV_NUCS4072
        State_Form_1225 = TX_AZ_UC018
        State_Form_1290 = TX_KS_CNS100
        State_Form_1395 = TX_OR_FormOQ
        State_Form_1385 = TX_OH_JFS66113
        State_Form_1375 = TX_NY_NYS45
        State_Form_1215 = TX_AL_UCCR4
        State_Form_1465 = TX_WV_WVUCA154
        State_Form_2624 = MMx_CA_DE166
        State_Form_1300 = TX_LA_ES4
        State_Form_2614 = MMx_VA_VECMM001
        State_Form_1355 = TX_NE_UI11T
        State_Form_1210 = TX_AK_TQ01C
        State_Form_1235 = TX_CO_UITR1
        State_Form_1316 = TX_ME_941C1
        State_Form_1455 = TX_WA_5208
        State_Form_1311 = TX_MD_MW508
        State_Form_1402 = TX_PA_UC2A_PrintOnForm
        State_Form_1261 = TX_GA_DOL4NII
        State_Form_1270 = TX_IA_655300
        State_Form_1345 = TX_NC_UI101
        State_Form_1450 = TX_VT_C101
        State_Form_1400 = TX_PA_UC2
        State_Form_1415 = TX_SC_UCE120
        State_Form_1280 = TX_IL_UI340
        State_Form_1435 = TX_UT_UI3
        State_Form_1245 = TX_DC_UC30
        State_Form_1295 = TX_KY_UI3
        State_Form_2621 = MMx_TN_XmitForm
        State_Form_21255 = TX_FL_UCT6
        State_Form_2630 = MMx_VT_XmitForm
        State_Form_2625 = MMx_NY_NYS202
        State_Form_1457 = TX_WA_IIF
        State_Form_1410 = TX_RI_TX17
        State_Form_1340 = TX_MT_UI5
        State_Form_1390 = TX_OK_OES3
        State_Form_1430 = TX_TX_C3
        State_Form_1310 = TX_MD_UI15
        State_Form_1365 = TX_NJ_927
        State_Form_1321 = TX_MI_UIA1020
        State_Form_2617 = MMx_MD_XmitForm
        State_Form_1360 = TX_NH_DES200
        State_Form_1401 = TX_PA_UC2A
        State_Form_2616 = MMx_AL_XmitForm
        State_Form_1231 = TX_CA_DE7
        State_Form_1370 = TX_NM_ES903
        State_Form_1460 = TX_WI_UC101
        NY3_NYHOME_New12NORM = TX_VA_FC20
        Fed_W2 = TX_US_FormW2
        W3 = TX_US_FormW3
        Fed_1099R = TX_US_Form1099R
        Federal_Form_1099MISC = TX_US_Form1099MISC
        Federal_Form_1099DIV = TX_US_Form1099DIV
        Federal_Form_1099INT = TX_US_Form1099INT
        Fed_1096 = TX_US_Form1096
        Aca_1094 = TX_US_Form940
        Aca_1095 = TX_US_Form941
        Fed_W2C = TX_US_Form943
        Fed_W3C = TX_US_Form944
        Federal_Form_1099NEC = TX_US_Form945
        Federal_Form_1098 = TX_US_ScheduleH
        Federal_Form_8027 = CN_US_Form940
        Payroll_Checks_Ach = CN_US_Form941
        Combined_Income = CM_Income
        Combined_Overview = CM_Overview
        Combined_TaxDed = CM_TaxDed
        Combined_User0 = CM_User0
        Combined_User1 = CM_User1
        Combined_User2 = CM_User2
        Combined_User3 = CM_User3
        Combined_User4 = CM_User4
        Combined_User5 = CM_User5
        Management_AddressList = MN_AddressList
        Management_BirthdayList = MN_BirthDayList
        Management_LastRaise = MN_LastRaise
        PayrollDeductions_Overview = PD_Overview
        PayrollDeductions_Summary = PD_Summary
        SummaryByEmployee_NonYTD = SM_ByEmployee0
        SummaryByEmployee_YTD = SM_ByEmployee1
        Summary_Income = SM_Income
        Summary_Overview = SM_Overview
        Summary_TaxDed = SM_TaxDed
        Summary_User0 = SM_User0
        Summary_User1 = SM_User1
        Summary_User2 = SM_User2
        Summary_User3 = SM_User3
        Summary_User4 = SM_User4
        Summary_User5 = SM_User5
        DP_Department = DP_DepartmentOverview
        DP_JobCode = DP_JobCodeOverview
        DP_Supp0 = DP_Supplemental0
        DP_Supp1 = DP_Supplemental1
        DP_DeptOverview = DP_DepartmentOverview
        DP_SupplementalClassification1 = DP_Supplemental0
        DP_SupplementalClassification2 = DP_Supplemental1
        SM_ByEmployeeOT = SM_ByEmployee0
        SM_ByEmployeeVI = SM_ByEmployee1
        PayrollDeductions_CheckRegister = PD_CheckRegister
        FX_Status = TX_Status
        FX_LiabilityByDeposit = TX_LiabilityByDpo
        FX_LiabilityByTax = TX_LiabilityByTax
        DN_LiabilityByDeposit = DN_LiabilityByDpo
        TK_DailyDetail = TM_Detail_Daily
        TK_EmployeeDetail = TM_Detail_Employee
        TK_Certified = TM_CertifiedPayroll
        CoNote = OT_CoNotes
        EmployeeNote = OT_EmNotes
        PayDateList = PD_PayDates
        PayrollTotals = PD_Totals
        DepositRequirement = PD_Deposit
        GeneralLedger = PD_GeneralLedger
        GeneralLedger2 = PD_GeneralLedger_Dept
        PayrollIssued = PD_Summary
        PayrollDetails = PD_Details
        PayrollRecords = PD_Records
        Totals1099 = PD_Totals_1099
        DepositRequirement2 = PD_Deposit_1099
        PayrollApplied = PD_Summary_1099
        Details1099 = PD_Details_1099
        Records1099 = PD_Records_1099
        ' TaxStatus TX_Status (conflict: Form1099Selection wins)
        Liability = TX_LiabilityByDpo
        LiabilityDetail = TX_LiabilityByTax
        TaxStatusDetail = TX_Status_1099
        LiabilitySummary = TX_LiabilityByDpo_1099
        LiabilitySummaryDetail = TX_LiabilityByTax_1099
        Form940 = TX_US_Form940
        FutaWageList = TX_US_Form940_WageList
        FutaExempt = TX_US_Form940_ExemptList
        Form941 = TX_US_Form941
        Form943 = TX_US_Form943
        Form944 = TX_US_Form944
        Form945 = TX_US_Form945
        ScheduleH = TX_US_ScheduleH
        AK_Quarterly = TX_AK_TQ01C
        AL_Quarterly = TX_AL_UCCR4
        AR_Quarterly = TX_AR_209B
        AZ_UI = TX_AZ_UC018
        CO_UITR1 = TX_CO_UITR1
        CT_UC2 = TX_CT_UC2
        CT_Withholding = TX_CT_941
        DC_UC30 = TX_DC_UC30
        DE_UC8 = TX_DE_UC8
        FL_UCT6 = TX_FL_UCT6
        GA_DOL4N_PartI = TX_GA_DOL4NI
        GA_DOL4N_PartII = TX_GA_DOL4NII
        HI_UCB6 = TX_HI_UCB6
        IA_Contribution = TX_IA_655300
        ID_Unemployment = TX_ID_TAX020
        IN_UC1 = TX_IN_UC1
        IN_UC5 = TX_IN_UC5
        IL_UI340 = TX_IL_UI340
        KS_CNS100 = TX_KS_CNS100
        KY_UI3 = TX_KY_UI3
        LA_ES4 = TX_LA_ES4
        MA_Contribution = TX_MA_Form1
        MA_Wage = TX_MA_WR1
        MA_HealthInsurance = TX_MA_1700HI
        MD_OUI = TX_MD_UI15
        MD_Withholding = TX_MD_MW508
        ME_941C1 = TX_ME_941C1
        MI_UIA = TX_MI_UIA1020
        MO_MODES = TX_MO_MODES47
        MN_UI = TX_MN_MDES1
        MS_UI2 = TX_MS_UI2
        MT_UI5 = TX_MT_UI5
        NC_UI101 = TX_NC_UI101
        ND_Wage = TX_ND_SFN41263
        NE_UI = TX_NE_UI11T
        NH_Wage = TX_NH_DES200
        NJ_Quarterly = TX_NJ_927
        NJ_Wage = TX_NJ_WR30
        NV_WageDetail = TX_NV_NUCS4072
        NY_Combined = TX_NY_NYS45
        OK_OES = TX_OK_OES3
        OH_Contribution = TX_OH_JFS66111
        OH_Wage = TX_OH_JFS66113
        OR_Combined = TX_OR_FormOQ
        PA_UC2 = TX_PA_UC2
        PA_UC2A_Facsimile = TX_PA_UC2A
        PA_UC2A_PrintOnForm = TX_PA_UC2A_PrintOnForm
        RI_TX17 = TX_RI_TX17
        SC_UCE120 = TX_SC_UCE120
        SD_UID21 = TX_SD_UID21
        TN_LB0456 = TX_TN_LB0456
        TX_C3 = TX_TX_C3
        UT_UI3 = TX_UT_UI3
        VA_FC20 = TX_VA_FC20
        VT_Quarterly = TX_VT_C101
        WA_WageDetail = TX_WA_5208
        WA_IIF = TX_WA_IIF
        WI_UC = TX_WI_UC101
        WV_UC = TX_WV_WVUCA154
        StateTax = TX_XX_UI
        StateUnemploymentWageList = TX_XX_WageList
        StateWithholding = TX_XX_WH
        LocalCombined = TX_LocalCombined
        LocalWithholding = TX_LocalWH
        LocalByEmployee = TX_LocalByEmployee
        LocalByEmployeeAddress = TX_LocalByEmployeeWithAddress
        SocialSecurityRecap = TX_Aux_FICARecap
        TipsPayroll = TX_Aux_SubjectWages
        TipsPayrollSummary = TX_Aux_SubjectWagesByEmployee
        ExcessTips = TX_Aux_ExcessTips
        PayrollSummary = SM_Overview
        PayrollSummaryByEmployee = SM_Income
        PayrollSummaryByDepartment = SM_TaxDed
        PayrollJournal = SM_User0
        PayrollJournalByEmployee = SM_User1
        PayrollJournalByDepartment = SM_User2
        PayrollJournalDetail = SM_User3
        PayrollJournalTotals = SM_User4
        PayrollJournalYearToDate = SM_User5
        PayrollRecap = SM_ByEmployee0
        PayrollRecapByEmployee = SM_ByEmployee1
        PaymentSummary = SM_Overview_1099
        PaymentJournal = SM_User0_1099
        PaymentJournalByEmployee = SM_User1_1099
        PaymentJournalByDepartment = SM_User2_1099
        PaymentJournalDetail = SM_User3_1099
        PayrollControl = SM_ByRecipient0
        PayrollControlDetail = SM_ByRecipient1
        EmployeeRoster = MN_AddressList
        EmployeeRosterAddress = MN_BirthDayList
        EmployeeRosterPhone = MN_LastRaise
        EmployeeRosterPeriod = MN_NewHire
        EducationTraining = MN_Education
        EmployeeRosterBirthday = MN_Terminated
        EmployeeList = MN_User0
        EmployeeListByDepartment = MN_User1
        EmployeeListDeductions = MN_User2
        EmployeeListEarnings = MN_User3
        EmployeeListLeave = MN_User4
        EmployeeListLabels = MN_User5
        Form1099Recipients = MN_AddressList_1099
        Form1099Summary = MN_BirthDayList_1099
        Form1099Labels = MN_Terminated_1099
        ' Form1099Misc MN_User0_1099 (conflict: Form1099Selection wins)
        Form1099Nec = MN_User1_1099
        ' Form1099Div MN_User3_1099 (conflict: Form1099Selection wins)
        LeaveSummary = LV_Summary
        LeaveBalances = LV_Balances
        LeaveDetails = LV_Details
        EarningsSummary = CM_Overview
        EarningsByEmployee = CM_Income
        EarningsByDepartment = CM_TaxDed
        DeductionsSummary = CM_User0
        DeductionsByEmployee = CM_User1
        DeductionsByDepartment = CM_User2
        DeductionsDetail = CM_User3
        DeductionsTotals = CM_User4
        DeductionsYearToDate = CM_User5
        WorkersComp = CM_Overview_1099
        CostAllocation = CM_User0_1099
        CostAllocationByEmployee = CM_User1_1099
        CostAllocationByDepartment = CM_User2_1099
        CostAllocationDetail = CM_User3_1099
        Check = DP_DepartmentOverview
        CheckDetail = DP_JobCodeOverview
        ' CheckRegister DP_User0 (conflict: RegisterReport wins, see override)
        CheckRegisterByEmployee = DP_User1
        CheckRegisterByDepartment = DP_User2
        CheckRegisterDetail = DP_User3
        CheckRegisterTotals = DP_User4
        CheckRegisterYearToDate = DP_User5
        CheckRegisterVoided = DP_Supplemental0
        CheckRegisterManual = DP_Supplemental1
        DirectDeposit = DP_DepartmentOverview_1099
        DirectDepositDetail = DP_JobCodeOverview_1099
        DepositRegister = DP_User0_1099
        DepositRegisterByEmployee = DP_User1_1099
        DepositRegisterByDepartment = DP_User2_1099
        DepositRegisterByBank = DP_User3_1099
        DepositRegisterDetail = DP_User4_1099
        DepositRegisterTotals = DP_User5_1099
        DepositRegisterYearToDate = DP_Supplemental0_1099
        DepositRegisterPrenote = DP_Supplemental1_1099
        RetirementStatus = DN_Status
        RetirementLiability = DN_LiabilityByDpo
        RetirementLiabilityDetail = DN_LiabilityByDed
        Retirement = DN_Retirement
        CompanyAddress = OT_CoAddress
        PayrollWorksheet = MC_EmWorksheet
        Worksheet1099 = MC_RcWorksheet
        cmStack = MC_Stack
        PR_CurrentPeriod = PD_PayDates
        PR_YTD = PD_Totals
        PR_MTD_Detail = PD_Deposit
        PR_YTD_Detail = PD_GeneralLedger
        PR_YTD_Detail_Zip = PD_GeneralLedger_Dept
        PR_Summary = PD_Summary
        PR_FedTxStatus = PD_Details
        PR_DedStatus = PD_Records
        PR_CheckRegister = PD_CheckRegister
        PR_HlthPrem = PD_Overview
        TX_SUTA_Quarterly = TX_Status
        TX_SUTA_Quarterly_Expand = TX_LiabilityByDpo
        TX_SUTA_Quarterly_Ind = TX_LiabilityByTax
        TX_Fed941_940_Quarterly_Gov = TX_US_Form940
        TX_Fed941_940_Quarterly_Pvt = TX_US_Form940
        TX_FedW2_Report = TX_US_Form940_WageList
        TX_FICA_Report = TX_US_Form940_ExemptList
        TX_FedW2_Gov_Quarterly_946 = TX_US_Form943
        TX_FedSumComp = TX_US_Form941
        TX_FedDep = TX_US_Form944
        TX_Fed1042Report = TX_US_ScheduleH
        TX_ST_NonResidencyCreditReport = TX_LocalCombined
        TX_Loc_W2_byAcct = TX_LocalWH
        TX_Loc_MonthQtrly_byAcct = TX_LocalByEmployee
        TX_Loc_Qtrly_byAcct = TX_LocalByEmployeeWithAddress
        FC_CheckbookReg = DN_Status
        FC_AcctLedger = DN_LiabilityByDpo
        FC_EEPrj = DN_LiabilityByDed
        FC_ERPrj = DN_Retirement
        LV_LvSum = LV_Summary
        LV_LvPayoutSum = LV_Balances
        LV_LvPayoutHireSum = LV_Details
        VDL_Fed941_Quarterly = TX_Status_1099
        VDL_FedSumComp = TX_LiabilityByDpo_1099
        VDL_Fed1096_Quarterly = TX_LiabilityByTax_1099
        VDL_Fed1042Report = TX_US_Form945
        StateAK = TX_AK_TQ01C
        StateAL = TX_AL_UCCR4
        StateAR = TX_AR_209B
        StateAZ = TX_AZ_UC018
        StateCA_DE6 = TX_CA_DE6
        StateCA_DE7 = TX_CA_DE7
        StateCA_DE88 = TX_CA_DE88
        StateCO = TX_CO_UITR1
        StateCT_UC2 = TX_CT_UC2
        StateCT_Withholding = TX_CT_941
        StateDC = TX_DC_UC30
        StateDE = TX_DE_UC8
        StateFL = TX_FL_UCT6
        StateGA_PartI = TX_GA_DOL4NI
        StateGA_PartII = TX_GA_DOL4NII
        StateHI = TX_HI_UCB6
        StateIA = TX_IA_655300
        StateID = TX_ID_TAX020
        StateIL = TX_IL_UI340
        StateIN_UC1 = TX_IN_UC1
        StateIN_UC5 = TX_IN_UC5
        StateKS = TX_KS_CNS100
        StateKY = TX_KY_UI3
        StateLA = TX_LA_ES4
        StateMA_Contribution = TX_MA_Form1
        StateMA_Wage = TX_MA_WR1
        StateMA_HealthInsurance = TX_MA_1700HI
        StateMD_UI = TX_MD_UI15
        StateMD_Withholding = TX_MD_MW508
        StateME = TX_ME_941C1
        StateMI = TX_MI_UIA1020
        StateMN = TX_MN_MDES1
        StateMO = TX_MO_MODES47
        StateMS = TX_MS_UI2
        StateMT = TX_MT_UI5
        StateNC = TX_NC_UI101
        StateND = TX_ND_SFN41263
        StateNE = TX_NE_UI11T
        StateNH = TX_NH_DES200
        StateNJ = TX_NJ_927
        StateNJ_Wage = TX_NJ_WR30
        StateNM = TX_NM_ES903
        StateNV = TX_NV_NUCS4072
        StateNY = TX_NY_NYS45
        StateOH_Contribution = TX_OH_JFS66111
        StateOH_Wage = TX_OH_JFS66113
        StateOK = TX_OK_OES3
        StateOR = TX_OR_FormOQ
        StatePA_UC2 = TX_PA_UC2
        StatePA_UC2A = TX_PA_UC2A
        StatePA_UC2A_Form = TX_PA_UC2A_PrintOnForm
        StateRI = TX_RI_TX17
        StateSC = TX_SC_UCE120
        StateSD = TX_SD_UID21
        StateTN = TX_TN_LB0456
        StateTX = TX_TX_C3
        StateUT = TX_UT_UI3
        StateVA = TX_VA_FC20
        StateVT = TX_VT_C101
        StateWA = TX_WA_5208
        StateWA_IIF = TX_WA_IIF
        StateWI = TX_WI_UC101
        StateWV = TX_WV_WVUCA154
        StateGenericUI = TX_XX_UI
        StateGenericWageList = TX_XX_WageList
        StateGenericWithholding = TX_XX_WH
        AL = TX_AL_UCCR4
        AK = TX_AK_TQ01C
        AR = TX_AR_209B
        AZ = TX_AZ_UC018
        CA = TX_CA_DE6
        CA9 = TX_CA_DE7
        CA88 = TX_CA_DE88
        CO = TX_CO_UITR1
        CT = TX_CT_UC2
        CT941 = TX_CT_941
        DE = TX_DE_UC8
        DC = TX_DC_UC30
        FL = TX_FL_UCT6
        GA = TX_GA_DOL4NII
        HI = TX_HI_UCB6
        IA = TX_IA_655300
        ID = TX_ID_TAX020
        IL = TX_IL_UI340
        [IN] = TX_IN_UC1
        KS = TX_KS_CNS100
        KY = TX_KY_UI3
        LA = TX_LA_ES4
        MA = TX_MA_Form1
        MA1700HI = TX_MA_1700HI
        MD = TX_MD_UI15
        MD508PA = TX_MD_MW508
        [ME] = TX_ME_941C1
        MI = TX_MI_UIA1020
        MN = TX_MN_MDES1
        MO = TX_MO_MODES47
        MS = TX_MS_UI2
        MT = TX_MT_UI5
        NC = TX_NC_UI101
        ND = TX_ND_SFN41263
        NE = TX_NE_UI11T
        NJ = TX_NJ_927
        NV = TX_NV_NUCS4072
        NH = TX_NH_DES200
        NY = TX_NY_NYS45
        OH = TX_OH_JFS66111
        OK = TX_OK_OES3
        [OR] = TX_OR_FormOQ
        PA = TX_PA_UC2
        RI = TX_RI_TX17
        SC = TX_SC_UCE120
        SD = TX_SD_UID21
        TN = TX_TN_LB0456
        TX = TX_TX_C3
        UT = TX_UT_UI3
        VT = TX_VT_C101
        VA = TX_VA_FC20
        WA5208 = TX_WA_5208
        WAIIF = TX_WA_IIF
        WV = TX_WV_WVUCA154
        WI = TX_WI_UC101
        XX_UI = TX_XX_UI
        State_AL = TX_AL_UCCR4
        State_AK = TX_AK_TQ01C
        State_AR = TX_AR_209B
        State_AZ = TX_AZ_UC018
        State_CA_DE6 = TX_CA_DE6
        State_CA_DE7 = TX_CA_DE7
        State_CA_DE88 = TX_CA_DE88
        State_CO = TX_CO_UITR1
        State_CT = TX_CT_UC2
        State_CT941 = TX_CT_941
        State_DE = TX_DE_UC8
        State_DC = TX_DC_UC30
        State_FL = TX_FL_UCT6
        State_GA = TX_GA_DOL4NII
        State_HI = TX_HI_UCB6
        State_IA = TX_IA_655300
        State_ID = TX_ID_TAX020
        State_IL = TX_IL_UI340
        State_IN = TX_IN_UC1
        State_IN_UC5 = TX_IN_UC5
        State_KS = TX_KS_CNS100
        State_KY = TX_KY_UI3
        State_LA = TX_LA_ES4
        State_MA = TX_MA_Form1
        State_MA_1700HI = TX_MA_1700HI
        State_MD = TX_MD_UI15
        State_MD_MW508 = TX_MD_MW508
        State_ME = TX_ME_941C1
        State_MI = TX_MI_UIA1020
        State_MN = TX_MN_MDES1
        State_MO = TX_MO_MODES47
        State_MS = TX_MS_UI2
        State_MT = TX_MT_UI5
        State_NC = TX_NC_UI101
        State_ND = TX_ND_SFN41263
        State_NE = TX_NE_UI11T
        State_NJ = TX_NJ_927
        State_NV = TX_NV_NUCS4072
        State_NH = TX_NH_DES200
        State_NY = TX_NY_NYS45
        State_OH = TX_OH_JFS66111
        State_OK = TX_OK_OES3
        State_OR = TX_OR_FormOQ
        State_PA = TX_PA_UC2
        State_RI = TX_RI_TX17
        State_SC = TX_SC_UCE120
        State_SD = TX_SD_UID21
        State_TN = TX_TN_LB0456
        State_TX = TX_TX_C3
        State_UT = TX_UT_UI3
        State_VT = TX_VT_C101
        State_VA = TX_VA_FC20
        State_WA_5208 = TX_WA_5208
        State_WA_IIF = TX_WA_IIF
        State_WV = TX_WV_WVUCA154
        State_WI = TX_WI_UC101
        State_UI = TX_XX_UI
        ' PayDateReport (Form 1099 Pay Date List) sets Identifier2 = PayDates; the printer prints both with cPrPD_PayDates
        PayDates = PD_PayDates_1099
        PayDates_1099 = PD_PayDates
        ' RegisterReport reads all its settings under CheckRegister (95 uses)
        CheckRegister = PD_CheckRegister
        Rc_Names = ARClient
        ' frmRxLV_Summary_Setup's name for the leave summary report's settings.
        RxLVSummary = LV_Summary
        ' frmExSetup: the breakouts of the general ledger report (by department, and simple).
        Accnts_ByDepartment = PD_GeneralLedger_Dept
        Simple_GLCode = PD_GeneralLedger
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
        ' Names the database part (007) uses; new ones from 16 (aRpItem.Family is a TINYINT).
        Anchor = WSIncome
        Anchor2 = IncomeHours
        CmpInclude = 18
        CmpInclude2 = 19
        Contributed = Deduction
        Dedicate = Tax
        Dedicate2 = Pot
        EmployeeAnchor = BatchIncomeHours
        Equation = 24
        Include = Income
        Investor = LeaveEarned
        Lapse = Blank
        Livret = LeaveType
        LongCompanyAnchor = 29
        LongEmployeeAnchor = 30
        Purchase = LeaveUsed
        Report = 32
        System = 33
        Textual = Predefined
        Titles = Contribution
        Format = Management
        ' Report-item families under other spellings in 014: aliases of the family they stand for.
        OneTimeEarnings = BatchIncomeAmount
        OneTimeDeductions = BatchCompensationAmount
        ' frmPyBatch and frmPaBatch read leave, tax, deduction and compensation amount columns under the
        ' families frmPyBatchSet and frmPaBatchSet give them.
        YTDEarnings = LeaveEarned
        YTDDeductions = LeaveUsed
        ADPDeductions = Tax
        GoldKeyDeductions = Deduction
        RegularEarningsRate = BatchIncomeRate
        RegularDeductionsRate = BatchCompensationRate
        YTDEarningsRate = BatchTaxRate
        YTDDeductionsRate = BatchDeductionRate
        ' frmPyBatch's hours column: frmPyBatchSet gives an hours income the family Income.
        RegularEarningsHours = Income
        YTDEarningsHours = BatchCompensationHours
        CheckAmount = Compensation
        TaxAmount = Tax
        TaxCreditAmount = Deduction
        CheckRate = BatchCompensationRate
        TaxRate = BatchTaxRate
        TaxCreditRate = BatchDeductionRate
        CheckHours = BatchCompensationHours
        IncomeAmount = BatchIncomeAmount
        IncomeRate = BatchIncomeRate
        DeductionRate = BatchDeductionRate
        Compensation_HRS = BatchCompensationHours
        CompRate = BatchCompensationRate
        DedRate = BatchDeductionRate
        LeaveEarn = LeaveEarned
        LeaveUse = LeaveUsed
        Co1 = Predefined
        Co5 = Tax
        Co6 = Deduction
        Em3 = Income
        Em2 = CustomEm
        User = CustomEm
        ActiveTime = BatchIncomeHours
        ActiveTmPiece = BatchIncomePieces
        ActiveTmSales = BatchIncomeSales
        ActiveTmAmount = BatchIncomeAmount
        DHourly = BatchIncomeHours
        DPiece = BatchIncomePieces
        DSales = BatchIncomeSales
        Hourlyall = BatchIncomeHours
        PieceRate = BatchIncomePieces
        SalesCommission = BatchIncomeSales
        EmIncome = WSIncome
        EmIncomeRate = WSIncomeRate
        EmDed = WSDeduction
        EmDedRate = WSDeductionRate
        EmLvEarn = WSLeaveEarned
        EmLvUsed = WSLeaveUsed
        EmLvRate = WSLeaveRate
        ManagementRate = WSOtherRate
        CustomTitle = WSCustomEm
        CustomTitleRate = WSCustomEmRate
        EmPayrollTotals = Management
        CompanyInformation = WSCustomEm
        Options = WSCustomEmRate
        EmCurrentIncomes = WSIncome
        EmCurrentDeductions = WSDeduction
        EmLeave = WSLeaveEarned
        EmPayroll = Management
        CoCmp = WSCompensation
        CoCmpRate = WSCompensationRate
        CoDed = Deduction
        CoDedRate = WSTaxRate
        Rate = WSOtherRate
        Pc = WSOther
        Hr = WSOther
        JcHrs = WSCustomRc
        JcRate = WSCustomRcRate
        TableCo = Management
        TableRc_name = WSCustomRc
        TableRc_custom = WSCustomRcRate
        TableCmParameter = WSCompensation
        TableCoTax = Deduction
        TableRc_name_i = WSOther
        aIncomeDollars = Income
        aIncomeHours = IncomeHours
        aTaxDollars = Tax
        aDedDollars = Deduction
        aLvEarn = LeaveEarned
        aLvUse = LeaveUsed
        aManagementData = Management
        aCustomField = CustomEm
        aAmounts = Predefined
        Employee = Management
        CmpBase = Compensation
        HrsAsCmp = CompensationHours
        TaxBase = Tax1099
        DedBase = Deduction1099
        M1099Box = Box1099
        EmpCustom = CustomRc
        YtdTotalBalance = Predefined
        IncomQualifier = IncomeHours
        Taxes = Tax
        Potential = Pot
        ManagementData = Management
        ManagementCustom = CustomEm
        PayrollData = PredefinedText
        Totals = Predefined
        COMPENSATION_QUANTITY = CompensationHours
        TAX_FORM = Box1099
        MGT = Management
        MGT_EMPLOYEE_CUSTOM = CustomRc
        OTHER = CertDeduction
        TOTAL = Predefined
        Inc = Income
        IncAux = IncomeHours
        Ded = Deduction
        LvE = LeaveEarned
        LvU = LeaveUsed
        Oth = Predefined
        COINC = Income
        COINCHRS = IncomeHours
        LV_EARN = LeaveEarned
        LV_USE = LeaveUsed
        Cmp_Base = Compensation
        Cmp_Value = CompensationHours
        Tax_Base = Tax1099
        Ded_Base = Deduction1099
        xDollars = Predefined
        Units = CompensationHours
        Form1099 = Box1099
        TotalHeaders = Predefined
        NoItem = None
        AuItem = Management
        CuItem = CustomEm
        RtItem = Contribution
        CoItem = Blank
        EmployeeCustom = CustomEm
        EmployeeIncome = Income
        EmployeeDeduction = Deduction
        EmployeeLv = LeaveType
        Custom = CustomEm
        Info = Income
        Money = Deduction
        Space = Blank
        rpmanItz = Management
        rpmanCustom = CustomEm
        rpmanSupplierCustomFields = CustomRc
        rpLabels = Label
        Address = Label
        BlankAddressLines = Label
        Names = Management
        Customs = CustomEm
        Unknown = None
        ckLine = None
        Custom_1099 = CustomRc
        EmRc = CustomEm
        EmRc_1099 = CustomRc
        Standard = Management
        Company = Compensation
        Withholding = CertCombined
        LV = LeaveType
        ManagementItem = Management
        ClientItem = CustomRc
        Vendor_Compensation = Compensation
        Vendor_Tax = Tax1099
        Client_Tax = Deduction1099
        Vendor_CustomItem = Blank
        Undefined = None
        [Default] = None
        NoItems = None
        NoFamily = None
    End Enum

    Public Enum RpLabelItem As Short
        Blank = 0
        AddressFull = 1
        ' Names the database part (007) uses; new ones numbered after the members above.
        Total = 2
        Year = AddressFull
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
        Acquired = TerminationReason
        Assets = BirthDay
        AveragePlus = DateHired
        Borrowing = PeriodSinceRaise
        Classification = DateTerminated
        Company = Blank
        Contribution = DateOfBirth
        Description1 = 111
        Income = City
        Interests = State
        Lapse = Age
        Mortgage = DateRaise
        Regularization = StreetCombined
        Sum = PostalCode
        Valuation = 118
        Year = Name
        Year3 = SSAN
        ' Management items under other spellings in 014; items with no counterpart get new values from 200.
        ' items with no counterpart in the management list: new values
        FT_PT_8020 = 200
        AverageWeeklyHours = 201
        HourlyRate = 202
        FreeThree = 203
        LocalSorting = 204
        Category = 205
        FreeFour = 206
        PensionStatus = 207
        Adaption = 208
        FullTime = 209
        Npl = 210
        LastIncreaseAmount = 211
        FreeOne = 212
        FreeTwo = 213
        GuaranteeStatus = 214
        EffectiveGuarantee = 215
        EndingGuarantee = 216
        Deductions = 217
        Dollar = 218
        manCoQuery = 219
        manEmAltFld1 = 220
        manEmAltFld2 = 221
        manEmLocatorCode = 222
        PerHour = 223
        PerOTHour = 224
        PerPiece = 225
        SickHours = 226
        Holiday = 227
        Hours = 228
        Pieces = 229
        EmAverageRate = 230
        Sales = 231
        EmSalesGrowthPercentage = 232
        AnnualLeave = 233
        LongServiceLeave = 234
        PerformanceBonus = 235
        LongServiceLeaveLoading = 236
        EpTerms = 237
        EmPayementOption = 238
        ' summary / combined / 1099 combined / retirement setup management lists renamed beyond recognition: new values
        Co2 = 239
        CoId = 240
        CoState = 241
        CoTaxCounty = 242
        CoTaxState = 243
        CoName = 244
        EmFullName = 245
        EmComp = 246
        EmDepartment = 247
        EmEid = 248
        EmNickname = 249
        DateHire = 250
        EmAddress1 = 251
        EmAddress2 = 252
        EmAddress3 = 253
        EmCity = 254
        EmState = 255
        EmZipCode = 256
        EmCountry = 257
        EmFirstName = 258
        EmLastNameFirst = 259
        EmLastName = 260
        Employer_Name = 261
        Trust_Name = 262
        RetirementPlan_Name = 263
        RetirementPlan_Number = 264
        TrustAccount_Number = 265
        YearQuarterMonth_and_Date = 266
        PayPeriod_Number = 267
        PayPeriod_EndDate = 268
        ReportDate = 269
        ReportTime = 270
        ReportPage = 271
        PieceRecipientId = 272
        RecipAnnualNum = 273
        TaxpayerCode = 274
        RecipAddressCntry = 275
        RecipAddressSt = 276
        RecipAddressCSZ = 277
        PayerAddressCntry = 278
        PayerAddressSt = 279
        PayerAddressCSZ = 280
        PayerTaxOffice = 281
        StateTaxNum = 282
        TransmitControlCode = 283
        PayerTIN = 284
        PayerContactName = 285
        PayerContactPhone = 286
        RecipNameCorp = 287
        RecipNameFirst = 288
        aPayFrequency = 289
        aHourFrequency = 290
        aVacationFrequency = 291
        aPayType = 292
        aMinimumWageRule = 293
        aLeaveFrequency = 294
        aHireDate = 295
        aRateLastChange = 296
        aFullPartTime = 297
        aLevel = 298
        aReviewDate = 299
        aReviewFrequency = 300
        aRaiseFrequency = 301
        aGroup1 = 302
        aGroup2 = 303
        aGroup3 = 304
        aGroup4 = 305
        aGroup5 = 306
        aGroup6 = 307
        aItemAccrualRateBase = 308
        aHoursPerPayHoliday = 309
        aHoursPerPayVacation = 310
        aHoursPerPaySick = 311
        Category01 = 312
        Category23 = 313
        Registration = 314
        RegBedgrade = 315
        RegGrade = 316
        RegBased = 317
        RegReason = 318
        HireRehireDate = 319
        HireReason = 320
        BudgeterReviewer = 321
        Category4 = 322
        Category5 = 323
        Category6 = 324
        Category7 = 325
        Category8 = 326
        Category15 = 327
        Category910 = 328
        Category1112 = 329
        Category1314 = 330
        PenSys = 331
        AccountingSplit = 332
        AcctSplitPercent = 333
        AcctSplitDistrib = 334
        AcctSplitField1 = 335
        AcctSplitField2 = 336
        AcctSplitField3 = 337
        AcctSplitField4 = 338
        Amount201314 = 339
        ManagementLastName = LastName
        ManagementName = Name
        ManagementPrefix = Title
        ManagementFirstName = FirstName
        ManagementMiddleName = MIddleName
        ManagementSuffix = Suffix
        ManagementStreet1 = Street1
        ManagementStreet2 = Street2
        ManagementStreet = StreetCombined
        ManagementCity = City
        ManagementState = State
        ManagementPostalCode = PostalCode
        ManagementCountry = Country
        ManagementSSAN = SSAN
        ManagementSSANMasked = SSAN4
        ManagementNumber = EmNumber
        ManagementStatus = Status
        ManagementAge = Age
        ManagementDateOfBirth = DateOfBirth
        ManagementLastBirthday = BirthDay
        ManagementNextBirthday = BirthdayReminder
        ManagementHomePhone = HomePhone
        ManagementEmergencyPhone = EmergencyPhone
        ManagementMobilePhone = MobilePhone
        ManagementSpouseName = SpouseName
        ManagementContactName = ContactName
        ManagementEMailAddress = EmailAddress
        ManagementRace = Race
        ManagementSex = Sex
        ManagementFrequency = Frequency
        ManagementJobTitle = JobTitle
        ManagementBadge = Badge
        ManagementLastRaise = PeriodSinceRaise
        ManagementDateOfLastRaise = DateRaise
        ManagementDateHired = Seniority
        ManagementDateOfHire = DateHired
        ManagementLastRehired = DateRehired
        ManagementLastEvaluation = PeriodSinceEval
        ManagementDateOfLastEvaluation = DateEval
        ManagementTerminated = DateTerminated
        ManagementTerminationReason = TerminationReason
        ManagementRetirementAccount = RetireAccount
        ManagementRetirementEligible = RetireDateEligible
        ManagementRetirementEnrolled = RetireDateEnrollment
        ManagementDepartment = DefaultDepartment
        ManagementJob1 = DefaultJobCode
        ManagementJob2 = DefaultJobClass
        ManagementJob3 = DefaultJobCategory
        ManagementSpace = Blank
        FullName = Name
        Prefix = Title
        FullAddress = StreetCombined
        SSANFormatted = SSAN4
        AgeNext = BirthdayReminder
        MonthDayOfBirth = BirthDay
        eMail = EmailAddress
        FormType1099 = Form1099Type
        DistributionCodes1099 = DistributionCodes
        StartDate1099 = DateStart
        Frequency1099 = Frequency
        TerminationDate1099 = DateTerminated
        TerminationReason1099 = TerminationReason
        DpIdentifier = DefaultDepartment
        J1Identifier = DefaultJobCode
        J2Identifier = DefaultJobClass
        J3Identifier = DefaultJobCategory
        ' 1099 management setup: items in the order of the 1099 management list (Name, Title, First, Middle, Last, Suffix, Street1, Street2, Street, City, State, Postal, Country ...)
        PayFrequency1 = Title
        PayFrequency2 = FirstName
        PayFrequency3 = MIddleName
        PayFrequency4 = LastName
        Template = Suffix
        Address1 = Street1
        Address2 = Street2
        GroupByAddress4All = StreetCombined
        GroupByAddress5 = State
        GroupByAddress6 = PostalCode
        GroupByAddress7 = Country
        Ssn = SSAN
        BirthDate = DateOfBirth
        HireDate = DateHired
        TerminationDate = DateTerminated
        EmployeeNumber = EmNumber
        Department = DefaultDepartment
        CurrentStatus = Status
        LastReviewDate = DateEval
        LastRaiseDate = DateRaise
        manCoFax = FaxNumber
        manCoFEIN = FederalEIN
        manCoName1 = Name
        manCoName2 = LegalName
        manCoAddr1 = Street1
        manCoAddr2 = Street2
        manEmId = EmNumber
        manEmAcctNo = Account
        manEmName = Name
        manEmDeptName = DefaultDepartment
        manEmAddress1 = Street1
        manEmAddress2 = Street2
        manEmEmergencyContact = ContactName
        manCoName = Name
        manCoAddr = StreetCombined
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
        Amount = NetPay
        Comment = TotalHours
        Fax = 107
        Fax2 = 108
        HeadQuarter = Weeks
        PhoneNumber = 110
        PhoneNumber2 = 111
        Quantity = TotalTaxesAndDeductions
        SeparatorFull = TotalTaxes
        Text = TotalIncome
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
        ' Names used in 014 under other spellings.
        ' the layout form's style list and cRxLayout's Select list name the nine styles in the enum's order
        CenteredOnPageBorderUpper = Box
        CenteredOnPageBorderTitleCase = BoxDouble
        CenteredOnPageNoBorderUpper = BoxShadow
        CenteredOnPageNoBorderTitleCase = GrayBox
        CenteredOnContentBorderUpper = GrayBoxDouble
        CenteredOnContentBorderTitleCase = GrayBoxShadow
        CenteredOnContentNoBorderUpper = Classic
        CenteredOnContentNoBorderTitleCase = ClassicLine
        LeftAlignedAboveHeaders = ClassicDoubleLine
        BankLines = Box
        BankBullets = BoxDouble
        BankLines3 = BoxShadow
        Invoice01 = GrayBox
        Credit01 = GrayBoxDouble
        Credit03 = GrayBoxShadow
        PayoffConf01 = Classic
        PayoffConf02 = ClassicLine
        SalesReceipt = ClassicDoubleLine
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
        ' Names 014 gives the features above.
        VDL50_Form1099 = Form1099Mode
        Form1099 = Form1099Mode
        FORM_1099 = Form1099Mode
        Form_1099_Module = Form1099Mode
        Form1099Recipients = Form1099Mode
        Form1099TIN = Form1099Mode
        TaxWhether1099 = Form1099Mode
        GrossNetPayBreakdown = Form1099Mode
        PA = Form1099Mode
        Timesheeting = TimeSheet
        Timesheets = TimeSheet
        UsesTime = TimeSheet
        TmPayrollInterface = TimeSheet
        PaidPreparer = TaxFormPreparer
        Paid_Preparer = TaxFormPreparer
        Common = TaxFormPreparer
        Custom = CustomFields
        Custom_Fields = CustomFields
        EmRc_Custom = CustomFields
        CoCustom = CustomFields
        pfEmCustomFlds = CustomFields
        aCustomFields = CustomFields
        ModuleCustom = CustomFields
        EmployeeCustomFields = CustomFields
        UserCoFieldNames = CustomFields
        UserDefinedMgtFields = CustomFields
        PRCustom = CustomFields
        AndrCheckRegisterCu = CustomFields
        PayrollScheduling = CustomFields
        Payroll = MagMediaW2
        PayrollClerk = WorkSheets
        JobAccounting = Departments
        Job = Departments
        Jobs = Departments
        ModuleMultipleJobs = Departments
        MultipleDepartments = Departments
        Multiple_Departments = Departments
        PrintByProjectDepartmentJob_Totals = Departments
        pfScheduling = Departments
        pgBrowseToCompanies = MultipleCompanies
        eFeature_MultipleCompanies = MultipleCompanies
        pgArchive = ArchiveCompanies
        pgLabels = CompanyLabels
        Users = MultipleUsers
        BLANK_CK = MICRChecks
        CkStyleCheckPrint = MICRChecks
        AbaDirectWhether = DirectDeposit
        ModuleDirectDeposit = DirectDeposit
        OutSource = DirectDeposit
        ModuleEmployeeEducation = EducationData
        EmployeeEducation = EducationData
        PayrollAccrual = Accrue
        CombinedMgt = CombinedReports
        UseStack = ReportStacks
        TCS = ReportStacks
        Charter = ExportData
        ' Features no member above stands for (so no edition has them until cProgram.Feature lists
        ' them): extra management sort items, extra W-2/W-3 output types, W-2 positions, the company
        ' status controls, discretionary bonus methods, per-piece worksheet items.
        AndrEmergencyContacts = 86
        Money2000 = AndrEmergencyContacts
        AllowMVR = 87
        DigitalFormProduction = AllowMVR
        W2Positions = 88
        AllowImproperAccessClosold = 89
        DiscretionaryPay = 90
        LetTalronix = 92
        ElectronicBanking = DirectDeposit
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
        Basic = Payroll
        Business = Form1099
        ' Names the setup program (015) uses.
        Em = Payroll
        Employee = Payroll
        N09 = Payroll
        id09_Payroll = Payroll
        Rc = Form1099
        Recipent = Form1099
        ' Names 014 gives the modes: the Timesheet/PA/1099 names are the Form 1099 (recipient) mode;
        ' clsSpSelect's pmScheduling offers both groups (All).
        PY = Payroll
        PA = Form1099
        pmPayroll = Payroll
        pm1099 = Form1099
        pmAccounts = Form1099
        pmScheduling = All
        PayrollMode = Payroll
        Form1099Mode = Form1099
        Timesheet = Form1099
        Recipient = Form1099
        pyEmploye = Payroll
        pyRecipie = Form1099
        MODE_1099 = Form1099
        vForm1099 = Form1099
        FORM_1099 = Form1099
        pmEdit = Payroll
        pmAdmin = Form1099
        Edit = Payroll
        Live = Payroll
        TaxSummary = Form1099
        Tips = Form1099
        General = All
        Timekeeping = Payroll
        Demo = Payroll
        Create = Payroll
        Graduated = Payroll
        Standard = Payroll
        NewHires = Payroll
        PayablesManager = Form1099
        PenCom = Form1099
        View = Payroll
        ListCheck = Payroll
        List = Form1099
        PayrollRecord = Payroll
        ListAllItems = Payroll
        Selecting = All
        Selection = All
        Display = Form1099
        ' frmExSetup: the Form 1099 (recipient) mode's captions.
        Association = Form1099
    End Enum

#End Region

#End Region

    Public Enum TaxDeductionKind As Integer
        ' The TaxDed column (aCoDed, aCoDpo, aPyDed ...) under the names the 014 files use.
        Tax = TaxDed.Tax
        Ded = TaxDed.Deduction
        Deduction = TaxDed.Deduction
        vTax = TaxDed.Tax
        dtx_Tax = TaxDed.Tax
        dlDedTaxTax = TaxDed.Tax
        dlDedTaxDed = TaxDed.Deduction
        Post_Tax = TaxDed.Tax
        PreTax = TaxDed.Deduction
        Taxable = TaxDed.Tax
        NonTaxable = TaxDed.Deduction
        EmployerContribution = TaxDed.Deduction
        Federal = TaxDed.Tax
        State = TaxDed.Tax
        TaxDeposit = TaxDed.Tax
        No = TaxDed.Deduction
        AdjustsNetPay = TaxDed.Deduction
        DoesNotAdjustNetPay = TaxDed.Other
        ' DepositSelectionForm's name for a deduction.
        Deduct = TaxDed.Deduction
    End Enum

    Public Enum DpoTaxDed As Integer
        Tax = TaxDed.Tax
        Ded = TaxDed.Deduction
    End Enum

    Public Enum CoTaxDed As Integer
        Employee = TaxDed.Deduction
        aTax = TaxDed.Tax
        aDeduction = TaxDed.Deduction
    End Enum

    Public Enum CoDedType As Integer
        Tax = TaxDed.Tax
        TaxContribution = TaxDed.Tax
    End Enum

    Public Enum DDCompanyIdType As Byte
        ' frmDDProcess.Form1099MiscEntries's name for the "Company Id Option" setting.
        FederalEmployerId = DDCompanyIdOption.EIN
        DUNS = DDCompanyIdOption.DUNS
        AssignedByYourBank = DDCompanyIdOption.Assigned
    End Enum

    Public Enum CompanyIDOption As Byte
        ' frmDDProcess.Form1099IntEntries's name for the "Company Id Option" setting.
        SSA__EIN = DDCompanyIdOption.EIN
        DUNS_Number = DDCompanyIdOption.DUNS
        User_Assigned = DDCompanyIdOption.Assigned
    End Enum

    Public Enum CoIncCalculation As Integer
        ' aCoInc/aPyInc.Calculation (IncCalculation) under the names some 014 reports use.
        Income = IncCalculation.Hourly
        Withholding_GrossUpNet = IncCalculation.HoursAndAmount
        AnnualHours = IncCalculation.Hourly
        EveryhourHours = IncCalculation.HourlyNoCount
        NoIncentiveHours = IncCalculation.HoursAndAmount
        ProductionPieces = IncCalculation.Piece
        SalesBased = IncCalculation.PercentOfSales
        AmountTimesRate = IncCalculation.Hourly
        AmountPayPeriods = IncCalculation.HourlyNoCount
        HoursTimesRate = IncCalculation.HoursAndAmount
        Piecework = IncCalculation.Piece
        CommissionOnSales = IncCalculation.PercentOfSales
    End Enum

    Public Enum CoCalculation As Integer
        ' frmRxCM_Combined_Setup's names for the income calculations it sorts into hours, pieces, sales.
        DollarsFlatHours = IncCalculation.Hourly
        DollarsPercentHours = IncCalculation.HourlyNoCount
        DollarsMinimumHours = IncCalculation.HoursAndAmount
        InputPieces = IncCalculation.Piece
        PercentOfSales = IncCalculation.PercentOfSales
    End Enum

    Public Enum PyCalc As Integer
        ' PayCheck's names for aPyInc.Calculation.
        HourlyTime = IncCalculation.Hourly
        Hours = IncCalculation.HoursAndAmount
        Pieces = IncCalculation.Piece
        ByJob = IncCalculation.PercentOfSales
    End Enum

    Public Enum CoIncReportCode As Integer
        Overtime = ReportCode.Overtime
        Tips = ReportCode.Tips
    End Enum

    Public Enum CmpReportCode As Integer
        ' A component kept out of gross pay.
        Zero = ReportCode.NonMonetary
    End Enum

    Public Enum TaxAnchorLine As Integer
        ' CtWithholdingReport's names for aCoDpoLine.Anchor.
        State_Withholding_ReturnPayments = DpoLineAnchor.StateWH
        State_Withholding_PriorReturnCreditApplied = DpoLineAnchor.StateWH_Credit
    End Enum

    Public Enum LvCalculation As Integer
        calcNone = LvUseCalculation.None
    End Enum

    Public Enum CkActStatus As Integer
        Active = Status.Active
        Processed = Status.Processed
    End Enum

    Public Enum CkActformType As Integer
        Form1099DIV = Form1099Type.DIV
    End Enum

    Public Enum DedCalc As Integer
        ' clsEx_Custom: a deduction whose amount comes from the company's rate for the pay date.
        YTD = DedCalculation.AgPercent
    End Enum

    Public Enum DepAnchor As Integer
        Quarterly = DpoAnchor.State
    End Enum

    Public Enum CkActRecordType As Integer
        ' frmPyMod leaves these accounts out of its list.
        Credit = RecordType.PermanentHidden
    End Enum

    Public Enum CoCmpAnchor As Integer
        ' frmCoFacSel leaves this DIV anchor (the 28% rate gain) out of its list.
        DIV_SH285 = CmpAnchor.Percent28Gain
    End Enum

    Public Enum Payer As Integer
        ' The Payer column (DedPayer) under the names ExportReport and frmExDetailOp_Expand use.
        Employee = DedPayer.Employee
        Employer = DedPayer.Company
    End Enum

    Public Enum CoPayer As Integer
        aCompany = DedPayer.Company
    End Enum

    Public Enum Household_Payer As Integer
        ' frmCoModCommon's "Household Payer" setting: the employer pays all the employee's taxes.
        Employer_Pays_All = 1
    End Enum

    Public Enum DeductionType As Integer
        ' The TaxDed column (TaxDed) under the names other 014 files use.
        Tax = TaxDed.Tax
        Deduction = TaxDed.Deduction
    End Enum

    Public Enum DedTax As Integer
        Deduction = TaxDed.Deduction
    End Enum

    Public Enum CoDpoTaxDed As Integer
        Deduct = TaxDed.Deduction
    End Enum

    Public Enum eCoDpoType As Integer
        ddDeduction = TaxDed.Deduction
    End Enum

    Public Enum PaymentType As Integer
        Deposit = TaxDed.Tax
        Taxes = TaxDed.Tax
        Payment = TaxDed.Deduction
        DedEmployee = TaxDed.Deduction
    End Enum

    Public Enum CmReportCode As Integer
        ' FutaWageListReport leaves out compensation with this ReportCode bit; no bit of ReportCode
        ' stands for it, so it takes a bit above those.
        Block = 268435456
    End Enum

    Public Enum QcdReportCode As Integer
        ' DepositRequirementReport's deposit bit of a deduction's ReportCode; no bit of ReportCode stands
        ' for it, so it takes a bit above those.
        dpoDeposit = 536870912
    End Enum

    Public Enum Form1099Anchor As Integer
        ' frmRcFacSel leaves this DIV anchor (the 28% rate gain) out of its list.
        apCoDivOther28 = CmpAnchor.Percent28Gain
    End Enum

    Public Enum CoLvType As Integer
        ' aCoLv/aCkAct.RecordType values the lists leave out: the hidden built-in records.
        aNumeric = RecordType.PermanentHidden
    End Enum

    Public Enum CoLvRecordType As Integer
        Calculated = RecordType.PermanentHidden
    End Enum

    Public Enum LvRecType As Integer
        System = RecordType.PermanentHidden
    End Enum

    Public Enum ckAct_RecordType As Integer
        Check_Detail_Item = RecordType.PermanentHidden
    End Enum

    Public Enum CoCalculated As Integer
        ' frmRcWorksheetSet: the compensation calculations kept in Hours as hours, pieces, sales.
        HoursValue = CmpCalculation.Hourly
        PiecesValue = CmpCalculation.Piece
        SalesValue = CmpCalculation.PercentOfSales
    End Enum

    Public Enum cPay As Integer
        ' Form1099TotalsReport: aPaCmp.Calculation summed as hours, pieces, sales.
        FxdHrs = CmpCalculation.Hourly
        Pcs = CmpCalculation.Piece
        Day = CmpCalculation.PercentOfSales
    End Enum

    Public Enum Calculate As Integer
        ' ReportForm2: the income calculations (IncCalculation) it sums as regular, overtime, vacation hours.
        RegularHours_Calc = IncCalculation.Hourly
        OvertimeHours_Calc = IncCalculation.HourlyNoCount
        VacationHours_Calc = IncCalculation.Piece
    End Enum

    Public Enum DpoProgram As Integer
        ' aCoDpo.ProgramMode (ProgramMode).
        Payroll = ProgramMode.Payroll
        Check1099 = ProgramMode.Form1099
    End Enum

    Public Enum CompanyType As Integer
        ' The "Federal", "Company Type" setting (CoType) under the names ReportSelectForm.StacksAndPermissions and
        ' frmRpStackMod use.
        Corporation = CoType.Regular
        Employer = CoType.Regular
        Agriculture = CoType.Agricultural
        Government = CoType.Agricultural
        Household = CoType.Household
        ForeignEmployer = CoType.Household
        Notforprofit = CoType.Annual
        Employer_944 = CoType.Annual
    End Enum

    Public Enum MMMailMethod As Integer
        ' frmMMProcess's "Notification" setting (MMNotification).
        Email = MMNotification.Email
        Fax = MMNotification.Postal
    End Enum

    Public Enum TransmitterType As Integer
        ' frmMMProcess reads it from the "Federal", "Company Type" setting and writes A or H; 0 writes
        ' neither.
        NotApparent = 0
        PayrollAgent = 1
        PayrollHotel = 2
    End Enum

    Public Enum CmTax_Anchor As Integer
        FUTA = DedAnchor.FUTA
    End Enum

    Public Enum LeaveType As Integer
        ' frmRpStackMod leaves these aCoLv records (the hidden built-in ones) out.
        Earned = RecordType.PermanentHidden
    End Enum

    Public Enum AccountType As Integer
        ' RegisterReport leaves these aCkAct records (the hidden built-in ones) out.
        ePayable = RecordType.PermanentHidden
    End Enum

    Public Enum FormType As Integer
        ' aRc.FormType (Form1099Type) under frmDDProcess.Form1099MiscEntries's names.
        Form1099Misc = Form1099Type.MISC
        Form1099INT = Form1099Type.INT
    End Enum

    Public Enum CompanyUnit As Integer
        ' ReportBase's names for the "Federal", "Company Type" setting (CoType); it writes A for
        ' agricultural, H for household and R for the regular default.
        Manufacturing = CoType.Regular
        Farming = CoType.Agricultural
        NonProfit_501c = CoType.Household
        Government = CoType.Annual
    End Enum

    Public Enum MonthlyEmploymentStatus As Integer
        ' Bit 0 of aEm.MonthlyEmployment: the months follow the hire and termination dates
        ' (frmEmMonthlyEmployment's Auto box); bits 1 to 12 are the months.
        Enable = 0
    End Enum

    Public Enum PyrChgDesc As Integer
        ' ArkansasQuarterlyReport sums the deposits of this aCoDpo anchor (the state UI deposit).
        DepositPayment = DpoAnchor.StateUI
    End Enum

    Public Enum RecordCategory
        ' The record set of a custom field (aCoCustom.EmRc): employee or recipient.
        Employee = EmRc.Employee
        Employees = EmRc.Employee
        EmployerCustom = EmRc.Employee
        DescrEm = EmRc.Employee
        EmCoCustomTitleBusinessActivity = EmRc.Employee
        Primary = EmRc.Employee
        aEmRcLongString = EmRc.Employee
        CustomString = EmRc.Employee
        EarningDeduction = EmRc.Employee
        CoCustom = EmRc.Employee
        Recipient = EmRc.Recipient
        Recipients = EmRc.Recipient
        EmpCustomization = EmRc.Recipient
        Supplier = EmRc.Recipient
        Rc = EmRc.Recipient
        Job = EmRc.Recipient
        FormFields_1099 = EmRc.Recipient
        Vendor = EmRc.Recipient
        Form1099 = EmRc.Recipient
    End Enum

    Public Enum EntryModeId
        ' aTm.EntryMode: the timesheet entry modes of TGeneral.ppTmMode (A 10 ... L 114). frmTmProcess
        ' groups them as hours only (A, B, C, E, F, L), income (D, G) and job (H, I, J, K).
        TmPerIncID = 10
        TmPerIncPR = 20
        TmPerIncAlt = 30
        TmTotIncPyAlt = 50
        TmTotIncPyPR = 60
        TmTotIncTmPR = 114
        TmPerJbIDIncID = 40
        TmPerJbIDIncPR = 41
        TmPerJbIDIncAlt = 42
        TmPerJbIDIncAmt = 43
        TmPerJbPRIncID = 70
        TmPerJbPRIncPR = 71
        TmPerJbPRIncAlt = 72
        TmPerJbPRIncAmt = 73
        TmPerIDIncID_DpPy = 80
        TmPerIDIncID_DpPr = 90
        TmPerIDIncPR_DpPy = 100
        TmPerIDIncPR_DpPr = 101
        TmPerIDIncAlt_DpPy = 102
        TmPerIDIncAlt_DpPr = 103
        TmPerJbIDIncID_DpPy = 110
        TmPerJbIDIncID_DpPr = 111
        TmPerJbIDIncPR_DpPy = 112
        TmPerJbIDIncPR_DpPr = 113
    End Enum

    Public Enum MenuItem
        ' The legacy export a frmEx_LegacyEmData was opened for (frmMain passes 102 to 105).
        m_EmLegExpCom = ExIdentifier.LegacyEmployeeComp
        m_Rc1099LegExpCom = ExIdentifier.LegacyRecipientComp
        m_EmLegExpLim = ExIdentifier.LegacyEmployeeLtd
        m_Rc1099LegExpLim = ExIdentifier.LegacyRecipientLtd
    End Enum

    Public Enum PayStatus
        ' A record's Status as 014's queries name it; see Status.
        Actual = Status.Active
        Active = Status.Active
        Current = Status.Active
        Past = Status.Active
        Stored = Status.Active
        Posted = Status.Active
        psPosted = Status.Active
        Closed = Status.Active
        Released = Status.Active
        Retrieved = Status.Inactive
    End Enum

    Public Enum PyStatus
        Printed = Status.Active
        Closed = Status.Active
        Active = Status.Active
        Complete = Status.Active
        Paid = Status.Active
        Calculated = Status.Active
        FINALIZED = Status.Active
    End Enum

    Public Enum PaStatus
        Posted = Status.Active
        Stored = Status.Active
    End Enum

    Public Enum PmtStatus
        Stored = Status.Active
        Printed = Status.Active
        FINALIZED = Status.Active
        Final = Status.Active
    End Enum

    Public Enum PaymentStatus
        Paid = Status.Active
        Open = Status.Open
        ' CaliforniaDe6Report's deposits (aPmt.Status), as the others: the Status values.
        Approved = Status.Active
    End Enum

    Public Enum PayrollStatus
        Reviewed = Status.Active
        Active = Status.Active
        Final = Status.Active
        Reconciled = Status.Active
        Calculated = Status.Active
        Modified = Status.Modified
    End Enum

    Public Enum RecordStatus
        Active = Status.Active
        CurrentActive = Status.Active
        rsActive = Status.Active
    End Enum

    Public Enum EmStatus
        ACTIVE = Status.Active
        INACTIVE = Status.Inactive
    End Enum

    Public Enum EmpStatus
        Active = Status.Active
        Inactive = Status.Inactive
    End Enum

    Public Enum PySts
        Checks = Status.Active
    End Enum

    Public Enum AtmStatus
        HourAssisted = Status.Active
        Processed = Status.Processed
    End Enum

    Public Enum ePmtStatus
        stPosted = Status.Active
        ' MinnesotaUiReport's deposits (aPmt.Status): the Status values.
        EFT = Status.Active
    End Enum

    Public Enum UserStatus
        Active = Status.Active
    End Enum

    Public Enum GenericStatus
        Active = Status.Active
    End Enum

    Public Enum AemStatus
        Active = Status.Active
    End Enum

    Public Enum BASRecordStatus
        ACTIVE = Status.Active
    End Enum

    Public Enum CoStatus
        Active = Status.Active
    End Enum

    Public Enum CompanyStatus
        csActive = Status.Active
    End Enum

    Public Enum ExStatus
        Active = Status.Active
    End Enum

    Public Enum CheckStatus
        Printed = Status.Active
    End Enum

    Public Enum PayStatusTypeP
        Complete = Status.Active
    End Enum

    Public Enum AcPostStatus
        PostHard = Status.Active
    End Enum

    Public Enum LogicalEnum
        duePost = Status.Active
    End Enum

    Public Enum ContextPy
        rStatus_ReadOnly = Status.Active
    End Enum

    Public Enum ppExport
        ' The "Sort Items" setting of the Expand export.
        ItemNone = ppExpandExport.SortEmployee
        ItemByGroup = ppExpandExport.SortPayrollItems
    End Enum

    Public Enum ppExpandExportNameFormat
        cFLMN = FormatName.FirstMiddleLast
    End Enum

    Public Enum Switch
        ' Bits of a pay record's Switches (see PySwitches): check printed, direct deposit processed, bit 2.
        AutoVoid = PySwitches.CheckPrinted
        AutoDelete = PySwitches.DDProcessed
        Manual = PySwitches.Exported
    End Enum

    Public Enum EsSwitch
        IsStatutory = EmSwitches.IsStatutory
        WhFed = EmSwitches.WithholdFederal
        WhSit = EmSwitches.WithholdState
        WhLoc = EmSwitches.WithholdLocal
    End Enum

    Public Enum CoProperty
        ' frmPmtEFTPSBatchProcess's "Company Type" default: a regular (Form 941) company.
        eProp_OtherThanSoleProp = CoType.Regular
    End Enum

    Public Enum ExDateFormat
        ' The custom export's "Date Format" choices.
        MMddyyyy = 0
        MMddyy = 1
        MM_dd_yyyy = 2
    End Enum

    Public Enum ProgramType
        ' Values of the program's "Authorization" setting (see PasswordOption).
        Retirement = PasswordOption.None
        Remittance = PasswordOption.Logon
    End Enum

    Public Enum AuthorLevel
        RenbeTixPayroll = PasswordOption.None
        LORVOTIA = PasswordOption.Logon
    End Enum

    Public Enum TableRc_name As Short
        ' Recipient worksheet columns, by their management item ids.
        Ssan = RpManagementItem.SSAN
        FedID = RpManagementItem.FederalEIN
        DpArea = RpManagementItem.DefaultDepartment
        J1Area = RpManagementItem.DefaultJobCode
        J2Area = RpManagementItem.DefaultJobClass
        J3Area = RpManagementItem.DefaultJobCategory
    End Enum

    Public Enum TableCo As Short
        ' The 1099 worksheet's company column, as its setup saves it (Management, Company).
        Name = RpManagementItem.Company
    End Enum

    Public Enum Payroll As Short
        NetPay = RpPredefinedItem.NetPay
    End Enum

    Public Enum ExDedPaid
        EMPLOYER = DedPayer.Company
    End Enum

    Public Enum TriState
        ' Used as an aCoDed.Payer value: the company pays.
        Yes = DedPayer.Company
    End Enum

    Public Enum ExBreak
        ' A ledger level's default id, the "<None>" row 1 (as frmExAccountSetup_CaltaNor sets it).
        DEPT = 1
    End Enum

    Public Enum ExIdLevel
        ONE = 1
    End Enum

    Public Enum EmWsSectionId
        ' WriteSetting's IdRef and quarter for a default report setting, as ReadDefaultSetting reads
        ' it back (IdRef 0, quarter 6).
        Setup = 0
    End Enum

    Public Enum EmWsValueVariableId
        ColumnsPerPage = 6
    End Enum

    ''' <summary>
    ''' ReportForm2's item ids of the recipient (aRc) columns, by their management item ids, and
    ''' of the recipient custom fields, by slot 0 to 7. Not an enum: the merge tool cannot add it.
    ''' </summary>
    Public Class PayrollDefinitions
        Public Enum aRc As Short
            Name = RpManagementItem.Name
            Prefix = RpManagementItem.Title
            FirstName = RpManagementItem.FirstName
            MiddleName = RpManagementItem.MIddleName
            LastName = RpManagementItem.LastName
            Suffix = RpManagementItem.Suffix
            SSAN = RpManagementItem.SSAN
            Masked_SSAN = RpManagementItem.SSAN4
            FederalEIN = RpManagementItem.FederalEIN
            FormType = RpManagementItem.Form1099Type
            Status = RpManagementItem.Status
            DateOfBirth = RpManagementItem.DateOfBirth
            HomePhone = RpManagementItem.HomePhone
            EmergencyPhone = RpManagementItem.EmergencyPhone
            SpouseName = RpManagementItem.SpouseName
            ContactName = RpManagementItem.ContactName
            MobilePhone = RpManagementItem.MobilePhone
            Race = RpManagementItem.Race
            Sex = RpManagementItem.Sex
            DateTerminated = RpManagementItem.DateTerminated
            Frequency = RpManagementItem.Frequency
        End Enum
        Public Enum aRcCustom As Short
            Custom0 = 0
            Custom1 = 1
            Custom2 = 2
            Custom3 = 3
            Custom4 = 4
            Custom5 = 5
            Custom6 = 6
            Custom7 = 7
        End Enum
    End Class

    Public Enum CoDetailTotalsSummary As Short
        ' Total items of the summary report setup (family Predefined): the predefined totals.
        Income = RpPredefinedItem.TotalIncome
        IncomeNonReim = RpPredefinedItem.TotalIncomeLessReimbursemnts
        IncomeNonFringe = RpPredefinedItem.TotalIncomeLessFringe
        NetPay = RpPredefinedItem.NetPay
        HoursTotal = RpPredefinedItem.TotalHours
        Pieces = RpPredefinedItem.TotalPieces
        Sales = RpPredefinedItem.TotalSales
        TaxesContrib = RpPredefinedItem.TotalTaxes
        Deductions = RpPredefinedItem.TotalDeductions
        TaxesDeductions = RpPredefinedItem.TotalTaxesAndDeductions
        LeaveEarned = RpPredefinedItem.TotalLeaveEarned
        LeaveUsed = RpPredefinedItem.TotalLeaveUsed
        Weeks = RpPredefinedItem.Weeks
    End Enum

    Public Enum HeaderItem As Short
        ' Total columns of the 1099 department setup (family Predefined).
        TotalCompensation = RpPredefinedItem.TotalCompensation
        Total1099MISC = RpPredefinedItem.TotalCompensationMISC
        Total1099DIV = RpPredefinedItem.TotalCompensationDIV
        Total1099INT = RpPredefinedItem.TotalCompensationINT
        Total1099R = RpPredefinedItem.TotalCompensationR
        TotalHours = RpPredefinedItem.TotalHours
        TotalPieces = RpPredefinedItem.TotalPieces
        TotalSales = RpPredefinedItem.TotalSales
        TotalTaxes = RpPredefinedItem.TotalTaxes
        TotalDeductions = RpPredefinedItem.TotalDeductions
        TotalTaxeDeductions = RpPredefinedItem.TotalTaxesAndDeductions
        NetPay = RpPredefinedItem.NetPay
    End Enum

    Public Enum xDollarsType As Short
        ' Total columns of the 1099 supplemental department setup (family Predefined).
        CalcGross = RpPredefinedItem.TotalCompensation
        Calc1099Misc = RpPredefinedItem.TotalCompensationMISC
        Calc1099Div = RpPredefinedItem.TotalCompensationDIV
        Calc1099Int = RpPredefinedItem.TotalCompensationINT
        Calc1099R = RpPredefinedItem.TotalCompensationR
        Hours = RpPredefinedItem.TotalHours
        Pieces = RpPredefinedItem.TotalPieces
        Sales = RpPredefinedItem.TotalSales
        Taxes = RpPredefinedItem.TotalTaxes
        Deductions = RpPredefinedItem.TotalDeductions
        TaxDed = RpPredefinedItem.TotalTaxesAndDeductions
        NetPay = RpPredefinedItem.NetPay
    End Enum

    Public Enum RpPayrollData As Short
        ' Pay-record text items of the summary setup (family PredefinedText).
        CheckNumber = RpPredefinedItem.CheckNumber
        PayDate = RpPredefinedItem.PayDate
        DateBegin = RpPredefinedItem.BeginDate
        DateEnd = RpPredefinedItem.EndDate
    End Enum

    Public Enum RpIdLayoutEmPayroll As Short
        ' Employee items of the payroll worksheet (family Management): the management items.
        SSAN = RpManagementItem.SSAN
        EmployeeNumber = RpManagementItem.EmNumber
        Badge = RpManagementItem.Badge
        PayFrequency = RpManagementItem.Frequency
        DateHired = RpManagementItem.DateHired
        JobDefault = RpManagementItem.DefaultDepartment
        JobOne = RpManagementItem.DefaultJobCode
        JobTwo = RpManagementItem.DefaultJobClass
        JobThree = RpManagementItem.DefaultJobCategory
    End Enum

    Public Enum RpaHrW2
        ' Copy of the W-2 blank-form print (tech support forms list): the W-2 form options.
        Copy_A = FormW2Option.CopyA_2Up
        Copy_B = FormW2Option.CopyB_2Up
        Copy_C = FormW2Option.CopyC_2Up
        Copy_D = FormW2Option.CopyD_2Up
        Copy_1 = FormW2Option.Copy1_2Up
        Copy_2 = FormW2Option.Copy2_2Up
        Copy_B_Rvrs = FormW2Option.CopyB_2Up_Reverse
        Copy_C_Rvrs = FormW2Option.CopyC_2Up_Reverse
        Copy_D_Rvrs = FormW2Option.CopyD_2Up_Reverse
        Copy_2_Rvrs = FormW2Option.Copy2_2Up_Reverse
        Emp4UpCopy = FormW2Option.Employee_4Up
        Comp4UpCopy = FormW2Option.Company_4Up
    End Enum

    Public Enum RpaHrW3
        ' Page of the W-3 blank-form print.
        US = 1
    End Enum

    Public Enum RpaHr940
        ' Page of the 940 blank-form print.
        pg1 = 1
        pg2 = 2
        sch_A = 3
        Vchr = 4
    End Enum

    Public Enum RpaHr941
        ' Page of the 941 blank-form print.
        pg1 = 1
        pg2 = 2
        sch_B = 3
        Vchr = 4
    End Enum

    Public Enum RpStatus
        ' Record status the local-tax report queries compare with (aPy / aCoDed Status): active.
        asClosed = Status.Active
    End Enum

    Public Enum RegisterColumn
        ' Column of the reconcile-clear list: 0 is the check-box column.
        Cleared = 0
    End Enum

    Public Enum RpOtherItem As Short
        ' Pay-record and total items of the 1099 summary setup: the predefined items (net pay is Cash).
        CheckNum = RpPredefinedItem.CheckNumber
        PayDate = RpPredefinedItem.PayDate
        PayPeriodBeginDate = RpPredefinedItem.BeginDate
        PayPeriodEndDate = RpPredefinedItem.EndDate
        TotCmp = RpPredefinedItem.TotalCompensation
        TotHours = RpPredefinedItem.TotalHours
        TotPieces = RpPredefinedItem.TotalPieces
        TotSales = RpPredefinedItem.TotalSales
        TotTax = RpPredefinedItem.TotalTaxes
        TotDed = RpPredefinedItem.TotalDeductions
        TaxDed = RpPredefinedItem.TotalTaxesAndDeductions
        Cash = RpPredefinedItem.NetPay
    End Enum

    Public Enum IncCalc
        ' frmTmType3_Setup's names for the income calculations its sibling frmTmType1_Setup lists as 1, 7 and 8.
        Amount = IncCalculation.Hourly
        Units = IncCalculation.HourlyNoCount
        UnitsOverride = IncCalculation.HoursAndAmount
    End Enum

    Public Enum AccountStatus As Integer
        ' frmRxMN_Management_Setup's name for the Status of an active aCoInc/aCoDed/aCoLv row.
        Active = Status.Active
    End Enum

    Public Enum DeductionTaxStatus As Integer
        ' frmRxMN_Management_Setup's name for aCoDed.TaxDed of a deduction.
        RegisterDeduction = TaxDed.Deduction
    End Enum

    Public Enum LeaveRecordType As Integer
        ' frmRxMN_Management_Setup's name for the hidden built-in leave records (aCoLv.RecordType 1).
        Hours = RecordType.PermanentHidden
    End Enum

    Public Enum eActiveStatus As Integer
        ' frmRxPD_GLDept_Setup*'s name for an active row's Status.
        asActive = Status.Active
    End Enum

    Public Enum ckStatus As Integer
        ' clsEx_GenericGLS_Summary: a pay record in force (aPy.Status).
        Active = Status.Active
    End Enum

    Public Enum PyItem As Integer
        ' clsEx_GenericGLS_Detail: the net pay account's item id (ExportProfile stores it as 1).
        NetPay = 1
    End Enum

    Public Enum DedTaxDed As Integer
        ' The TaxDed column (aCoDpo) under the names clsEx_GenericGLS_Detail uses.
        Tax = TaxDed.Tax
        Deduction = TaxDed.Deduction
    End Enum

    Public Enum ecPmtTaxDed As Integer
        ' The TaxDed column under clsEx_CaltaNorSolutions' names.
        Tax = TaxDed.Tax
        Ded = TaxDed.Deduction
    End Enum

    Public Enum DedTaxPayment As Integer
        ' The TaxDed column under clsEx_P21_Acclaim's names.
        PaymentOfTax = TaxDed.Tax
        PaymentOfDed = TaxDed.Deduction
    End Enum

    Public Enum PmtTaxDedStatus As Integer
        ' clsEx_P21_Acclaim: a deposit or payment in force (aPmt.Status).
        Reviewed = Status.Active
    End Enum

    Public Enum Deposit As Integer
        ' The TaxDed column under clsEx_QuickBooks' names.
        Tax = TaxDed.Tax
        NonTax = TaxDed.Deduction
    End Enum

    Public Enum Calc As Integer
        ' frmRmPayrollBatchSetup: the employee deductions entered with each remote payroll (variable).
        GovtMiscTax = DedCalculation.Variable
        ' ReportForm's tests of aPyInc.Calculation for its total hours (item 5: hourly, and hours with
        ' amount), pieces (item 6, Units) and sales (item 7, Days), as RpPredefinedItem numbers them.
        Hours = IncCalculation.Hourly
        SalaryX_Hours = IncCalculation.HoursAndAmount
        Units = IncCalculation.Piece
        Days = IncCalculation.PercentOfSales
    End Enum

    Public Enum RecipientStatus As Integer
        ' frmTechSupport's names for a recipient's (aRc) status, as EmployeeStatus for employees.
        Active = Status.Active
        Inactive = Status.Inactive
        Archived = Status.Archive
    End Enum

    Public Enum SecurityType As Integer
        ' The "Authorization" setting (PasswordOption) under the names clsCMain gives it: 2 system PIN, 3 user logon.
        MainProgramPin = PasswordOption.Required
        RenbeTixComapny = PasswordOption.Logon
        UserNamePassword = PasswordOption.Logon
    End Enum

    Public Enum tkStatus
        ' RetirementReport's employee filter on aEm.Status: the Status values.
        Active = Status.Active
        Leave = Status.Leave
    End Enum

    Public Enum ObjectStatus
        ' Form940Report2's filter on the status of aCoDed, aPy and aPmt rows: the rows in force.
        Inactive = Status.Active
    End Enum

    Public Enum ftIncomeCalc
        ' RetirementReport's hour-carrying incomes (aPyInc.Calculation): hourly, and hours with amount
        ' (PayCheck counts the job hours of calculations 1 and 8).
        Hour = IncCalculation.Hourly
        SalHour = IncCalculation.HoursAndAmount
    End Enum

    Public Enum cCoDedCode
        ' SocialSecurityRecapReport: the anchors of the company (employer) FICA and Medicare deductions.
        eCoFica = DedAnchor.FICA_C
        eCoMedicare = DedAnchor.Medicare_C
    End Enum

    Public Enum ReportCodes
        ' W2FormController's report-code bits: dependent care, retirement plan (employee / company),
        ' the Box 14 "other" entry and tips.
        W2DependentCare = ReportCode.DependentCare
        W2UseRetire = ReportCode.RetirementPlanE
        W2UseRetireRq = ReportCode.RetirementPlanC
        W2CodeUsible = ReportCode.W2OtherBox
        W2TipsIn4 = ReportCode.Tips
    End Enum

    Public Enum EmpSwitches
        ' W2FormController's bits of aEm.Switches: the EmSwitches values.
        Officer = EmSwitches.IsOfficer
        Statutory = EmSwitches.IsStatutory
        Family = EmSwitches.IsFamily
        Seasonal = EmSwitches.IsSeasonal
        SuffixOnCard = EmSwitches.SuffixOnSSCard
    End Enum

    Public Enum DedStatus As Integer
        ' EmployeeSelectForm lists the active company taxes and deductions (aCoDed.Status).
        Active = Status.Active
        ' AddupCalculator fills in the setup of the deductions in force (aCoDed.Status active).
        Eligible = Status.Active
    End Enum

    Public Enum RtItem
        ' RetirementReport's items of family Contribution (RpItemFamily.RtItem): the RpContributionItem
        ' values, period item then its year to date (W2 wages = Income, base = Contribution, both =
        ' CombinedContribution).
        ItemW2 = RpContributionItem.Income
        ItemW2YTD = RpContributionItem.IncomeYTD
        ItemHrs = RpContributionItem.Hours
        ItemHrsYTD = RpContributionItem.HoursYTD
        ItemBaseEmployee = RpContributionItem.Contribution
        ItemBaseYTDEmployee = RpContributionItem.ContributionYTD
        ItemMatchEmployee = RpContributionItem.Match
        ItemMatchYTDEmployee = RpContributionItem.MatchYTD
        ItemBothEmployee = RpContributionItem.CombinedContribution
        ItemBothYTDEmployee = RpContributionItem.CombinedContributionYTD
    End Enum

    Public Enum AuItem
        ' RetirementReport's items of family Management (RpItemFamily.AuItem): the RpManagementItem values;
        ' the three retirement fields (aEm.RetireAccount, RetireDateEligible, RetireDateEnrollment) have
        ' none there and take the next numbers after Frequency.
        ItemSSAN = RpManagementItem.SSAN
        ItemEmNumber = RpManagementItem.EmNumber
        ItemStatus = RpManagementItem.Status
        ItemDateOfBirth = RpManagementItem.DateOfBirth
        ItemHomePhone = RpManagementItem.HomePhone
        ItemDateHired = RpManagementItem.DateHired
        ItemDateRehired = RpManagementItem.DateRehired
        ItemDateTerminated = RpManagementItem.DateTerminated
        ItemRetirementAccount = 61
        ItemDateEligible = 62
        ItemDateEnrollment = 63
    End Enum

    Public Enum CuItem
        ' RetirementReport's items of family CustomEm (RpItemFamily.CuItem): the custom field slots 0 to 7
        ' (aEm.Custom0 ... Custom7), as PayrollDefinitions.aRcCustom numbers them.
        ItemCustom0 = 0
        ItemCustom1 = 1
        ItemCustom2 = 2
        ItemCustom3 = 3
        ItemCustom4 = 4
        ItemCustom5 = 5
        ItemCustom6 = 6
        ItemCustom7 = 7
    End Enum

    Public Enum sdCodeType
        ' ReportForm2's (1099 summary) item families: the RpItemFamily values. PayType items are the
        ' predefined totals (IdItem 4 net, 5 hours, 8 taxes, 15 compensation as RpPredefinedItem numbers
        ' them), PayCheckNumber the predefined text items (100 check number); compensation amounts and
        ' hours by IdCoCmp, amounts by 1099 box, taxes and deductions by IdHook.
        Undefined = RpItemFamily.None
        Text = RpItemFamily.PredefinedText
        PayCheckNumber = RpItemFamily.PredefinedText
        Heading = RpItemFamily.Label
        Blank = RpItemFamily.Blank
        PayType = RpItemFamily.Predefined
        CoCdCmp_CcA = RpItemFamily.Compensation
        CoCdCmp_Hours_Amt = RpItemFamily.CompensationHours
        CoCdCmp_Amount = RpItemFamily.Box1099
        CoTaxCmp_EmployerA = RpItemFamily.Tax1099
        CoTaxCmp_EmployeeA = RpItemFamily.Deduction1099
    End Enum

    Public Enum CodeFamily
        ' ReportController's (1099 pay date summary) item families: the RpItemFamily values, as
        ' sdCodeType maps ReportForm2's (Payroll = predefined totals, Miscellaneous = predefined text such
        ' as the pay date 101, Account / Co_Pref = compensation amount / hours, Tax_Oth / DedDb = 1099
        ' taxes / deductions by IdHook; TeamName cells are blank).
        Payroll = RpItemFamily.Predefined
        Miscellaneous = RpItemFamily.PredefinedText
        Child_BreakType_NotUsed = RpItemFamily.Label
        SocSec = RpItemFamily.Management
        TeamName = RpItemFamily.Blank
        Account = RpItemFamily.Compensation
        Co_Pref = RpItemFamily.CompensationHours
        Tax_Oth = RpItemFamily.Tax1099
        DedDb_ChrityUnion = RpItemFamily.Deduction1099
    End Enum

    Public Enum ltcSmItemFamily
        ' PayDateOverviewReport's (YearlyReports.vb) item families: the RpItemFamily values. Text items
        ' (label, company, employee, pay date) print their text, subtitles print blank; amounts are the
        ' predefined payroll totals, incomes and their hours, deductions and taxes by IdHook, deduction
        ' pots, leave earned and used.
        ItemText = RpItemFamily.Label
        CoName = RpItemFamily.PredefinedText
        Employee = RpItemFamily.Management
        PayDate = RpItemFamily.PredefinedText
        ItemSubtitle = RpItemFamily.Blank
        PayrollTotals = RpItemFamily.Predefined
        Inc = RpItemFamily.Income
        IncHours = RpItemFamily.IncomeHours
        BenDed = RpItemFamily.Deduction
        XDed = RpItemFamily.Tax
        DedTotals = RpItemFamily.Pot
        XEarn = RpItemFamily.LeaveEarned
        XUse = RpItemFamily.LeaveUsed
    End Enum

    Public Enum SmItemDate
        ' PayDateOverviewReport's pay date text item: the predefined PayDate.
        PayDate = RpPredefinedItem.PayDate
    End Enum

    Public Enum SmItemPayrollTotals
        ' PayDateOverviewReport's predefined totals: the RpPredefinedItem values where it has one; the
        ' overtime and double-time hours, social security and federal wages and the taxable / non-taxable
        ' benefits have none there and take the numbers after Weeks.
        GrossPay = RpPredefinedItem.TotalIncome
        NetPay = RpPredefinedItem.NetPay
        Weeks = RpPredefinedItem.Weeks
        RegularHours = RpPredefinedItem.TotalHours
        OtherDeds = RpPredefinedItem.TotalDeductions
        PaidLeaveEarn = RpPredefinedItem.TotalLeaveEarned
        PaidLeaveUse = RpPredefinedItem.TotalLeaveUsed
        OvertimeHours = 23
        DoubleTimeHours = 24
        SsWages = 25
        FitWages = 26
        BenTaxable = 27
        BenNonTax = 28
    End Enum

    Public Enum EnumPa
        ' Form945Report's deposits (aPmt.Status): the Status values.
        CashDisbFromTaxOnly = Status.Active
    End Enum

    Public Enum PayStatusType
        ' PayrollDetailsReport's pay records (aPy.Status): the Status values.
        Paid = Status.Active
    End Enum

    Public Enum CoNameFormat
        ' FutaWageListReport's company name format (AppState.Session.Co.NameFormat): the FormatName values.
        FLast = FormatName.FLast
    End Enum

End Class
