Imports System.Xml.Serialization

Namespace RenbeTix.VALSANEX
    ''' <summary>
    ''' FLast is 0, so a NameFormat field that is never set reads as FLast.
    ''' </summary>
    <Serializable(), XmlTypeAttribute(Namespace:="http://tempuri.org/"), _
      System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Enum NameFormat
        FLast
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
        LastF
        LastFM
        LastFirst
        LastFirstM
        LastFirstMiddle
        LastSuffixFirstM
        LastSuffixFirstMiddle
        LastFirstNoComma
    End Enum

    ''' <summary>
    ''' An unset PunchState is 0, which is OffDuty.
    ''' </summary>
    <Serializable(), XmlTypeAttribute(Namespace:="http://tempuri.org/"), _
      System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Enum PunchState
        OffDuty
        Working
        AtLunch
        OnBreak
        OnLeave
        OffSite
    End Enum

    ''' <summary>
    ''' None is 0, so an unset punch is no punch. The In_ members are 1 to 4 and the Out_ members
    ''' are 5 to 8.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082"), _
      XmlTypeAttribute(Namespace:="http://tempuri.org/")> _
    Public Enum PunchType
        None
        In_ToWork
        In_FromLunch
        In_FromBreak
        In_Midnight
        Out_OffDuty
        Out_ToLunch
        Out_OnBreak
        Out_Midnight
    End Enum

    ''' <summary>
    ''' The default of 0 is PermanentHidden, not Normal, so a record type that is never set reads as
    ''' hidden.
    ''' </summary>
    <Serializable(), XmlTypeAttribute(Namespace:="http://tempuri.org/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Enum RecordType
        PermanentHidden
        Permanent
        Normal
    End Enum

    ''' <summary>
    ''' This shares its name with RenbeTix.PSR.Result but has a different XML namespace and
    ''' different numbers. PSR OK is 0, while OK here is 1, so never convert between them by
    ''' casting.
    ''' </summary>
    <Serializable(), XmlTypeAttribute(Namespace:="http://tempuri.org/"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Enum Result
        None
        OK
        Cancel
        BadSignIn
        BadSession
        BadIpAddress
        BadAccess
        Added
        Modified
        Failed
        Yes
        No
        Test
    End Enum

    <Serializable(), XmlTypeAttribute(Namespace:="http://tempuri.org/"), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Enum ScheduleItemType
        None
        WorkShift
        Leave
        Holiday
        OffSite
    End Enum

    ''' <summary>
    ''' Members come in ascending and descending pairs, and an unset order is CustNumAsc.
    ''' </summary>
    <Serializable(), XmlTypeAttribute(Namespace:="http://tempuri.org/"), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Enum SortOrder
        CustNumAsc
        CustNumDesc
        OrganizationAsc
        OrganizationDesc
    End Enum

    ''' <summary>
    ''' Unlike RenbeTix.PSR.Status, 0 here is None.
    ''' </summary>
    <Serializable(), XmlTypeAttribute(Namespace:="http://tempuri.org/"), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Enum Status
        None
        Active
        Deleted
        Pending
    End Enum

    ''' <summary>
    ''' The numbers differ from RenbeTix.PSR.UserType: Customer is 2 here but 3 there, so convert by
    ''' name and not by casting.
    ''' </summary>
    <Serializable(), XmlTypeAttribute(Namespace:="http://tempuri.org/"), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3082")> _
    Public Enum UserType
        None
        Admin
        Customer
        EndUser
    End Enum
End Namespace
