Imports System.Xml.Serialization

Namespace RenbeTix.PSR
    ' The remote service's enums share their XML names with 004's copies (RenbeTix.About.PSR), which the data
    ' contracts use; distinct type names let one proxy serialize both.
    ''' <summary>
    ''' XmlSerializer writes enums by member name, so renaming a member breaks the service contract.
    ''' A Result left unset is 0, which reads as OK.
    ''' </summary>
    <Serializable(), XmlTypeAttribute(TypeName:="Result014", Namespace:="http://www.renbetix.com/")> _
      <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")> _
      Public Enum Result
        OK
        Failed
        BadSignIn
        DuplicateUserName
        DuplicateCustomer
        AddedOK
        ModifiedOK
        NotFound
        DuplicateGUID
        DeletionFail
        NotAvailable
        SessionDead
    End Enum

    <Serializable(), _
      System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), XmlTypeAttribute(TypeName:="Status014", Namespace:="http://www.renbetix.com/")> _
    Public Enum Status
        Unknown
        Active
        Suspended
        Registered
        Unregistered
        ReadyForEdit
        WorkInProgress
        OnHold
        Complete
        Processed
        Fresh
        Stale
        Blank
        SessionDead
        ' An employee set posted by a client that waits for the processor's approval
        ' (frmRmPayrollSel counts them); the next value after SessionDead.
        ApprovalRequired
    End Enum

    ''' <summary>
    ''' Values follow the order of the members. Each kind is followed by its Prenote form, e.g.
    ''' SavingsDeposit = 2 and SavingsDepositPrenote = 3, so inserting a member shifts every later
    ''' code.
    ''' </summary>
    <Serializable(), _
      System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), XmlTypeAttribute(TypeName:="TransactionCode014", Namespace:="http://www.renbetix.com/")> _
    Public Enum TransactionCode
        CheckingDeposit
        CheckingDepositPrenote
        SavingsDeposit
        SavingsDepositPrenote
        GeneralLedgerDeposit
        GeneralLedgerDepositPrenote
        CheckingPayment
        CheckingPaymentPrenote
        SavingsPayment
        SavingsPaymentPrenote
        GeneralLedgerPayment
        GeneralLedgerPaymentPrenote
    End Enum

    <Serializable(), _
      System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), XmlTypeAttribute(TypeName:="UserType014", Namespace:="http://www.renbetix.com/")> _
    Public Enum UserType
        Supervisor = 0
        Administrator = 1
        RenbeTixSupport = 2
        Customer = 3
        Client = 4
    End Enum

    ''' <summary>
    ''' Each permission is a single bit, combined with Or, e.g. AddUsers Or DeleteUsers = 5. A new
    ''' member must take the next unused power of two, 128.
    ''' </summary>
    <Serializable(), Flags(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), XmlTypeAttribute(TypeName:="UserPermissionType014", Namespace:="http://www.renbetix.com/")> _
    Public Enum UserPermissionType
        AddUsers = 1
        ModifyUsers = 2
        DeleteUsers = 4
        AddCompanies = 8
        ModifyCompanies = 16
        DeleteCompanies = 32
        AssignUsers = 64
    End Enum
End Namespace
