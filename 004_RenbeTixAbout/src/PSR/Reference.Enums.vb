' Declares enums shared with a second web service, each written to XML by member name under that
' service's namespace. Result and Status report outcomes and states, LogAction tags logged events,
' ItemType and TransactionCode classify records, and UserPermissionType is a bit set of rights.
' Except for the flags enum, integer values follow declaration order from zero.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PSR
    
    ''' <summary>
    ''' Unlike the VALSANEX Result, this enum has no None member, so zero, the default of any unset
    ''' field, reads as OK.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.renbetix.com/")>  _
    Public Enum Result
        
        ''' <summary>
        ''' OK is 0 and SessionDead is 11. PSR.Status also ends with a SessionDead member, at 13, so
        ''' the two enums must not be compared by integer.
        ''' </summary>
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
    
    ''' <summary>
    ''' Members number from User_SignIn = 0 to Report_Delete = 28, with members of the same prefix
    ''' kept together. Adding an action in the middle renumbers every action after it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.renbetix.com/")>  _
    Public Enum LogAction
        
        User_SignIn
        
        User_Add
        
        User_Modify
        
        User_Delete
        
        User_ResetPassword
        
        User_ChangePassword
        
        User_Suspend
        
        User_Activate
        
        PySet_Add
        
        PySet_PullForEdit
        
        PySet_PostHold
        
        PySet_PostComplete
        
        PySet_Process
        
        PySet_Delete
        
        EmSet_PullForEdit
        
        EmSet_PostHold
        
        EmSet_PostComplete
        
        EmSet_Process
        
        EmSet_Delete
        
        Rate_Add
        
        Rate_Modify
        
        Rate_Delete
        
        Setting_Modify
        
        Bill_Emailed
        
        Payment_Processed
        
        Payment_Invoice_Sent
        
        Report_Post
        
        Report_Process
        
        Report_Delete
    End Enum
    
    ''' <summary>
    ''' Each member is a distinct power of two, so rights combine with Or and are tested with And.
    ''' For example, ModifyUsers Or AssignUsers is 66, and 66 And DeleteUsers is 0, so that right is
    ''' absent. All seven together give 127, and no member has the value 0, so an empty set has no
    ''' name of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.renbetix.com/"),  _
     System.FlagsAttribute()>  _
    Public Enum UserPermissionType
        
        AddUsers = 1
        
        ModifyUsers = 2
        
        DeleteUsers = 4
        
        AddCompanies = 8
        
        ModifyCompanies = 16
        
        DeleteCompanies = 32
        
        AssignUsers = 64
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.renbetix.com/")>  _
    Public Enum ItemType
        
        MonthlyMinimum
        
        PayrollRecord
        
        Report
        
        Employee
        
        Check
        
        FormW2
        
        Form1099
        
        EFile94x
    End Enum
    
    ''' <summary>
    ''' Each prenote code comes directly after its base code at the next integer, so base codes are
    ''' even and prenotes are odd, for example SavingsDeposit 2 and SavingsDepositPrenote 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.renbetix.com/")>  _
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
    
    ''' <summary>
    ''' Unknown takes 0, so an unset field reads as Unknown. This Status is separate from
    ''' PS94x.Status, whose member names and numbers differ.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.renbetix.com/")>  _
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
    End Enum
End Namespace
