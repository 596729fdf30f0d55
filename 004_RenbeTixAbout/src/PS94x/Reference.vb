' Declares two enums whose values are exchanged with a web service as XML. The serializer writes
' each member by its name, so renaming a member changes what is sent and what is accepted when
' reading.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PS94x
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum ReturnType
        
        None
        
        Return940
        
        Return941
        
        Return944
    End Enum
    
    ''' <summary>
    ''' Values run from None = 0 to Terminated = 14 in declaration order, so an unset field reads as
    ''' None. Inserting a member shifts the integer of every member after it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum Status
        
        None
        
        Active
        
        Suspended
        
        Archived
        
        Ready
        
        Processed
        
        Transmitted
        
        Transmitted_Emailed
        
        Acknowledged_OK
        
        Achnowledged_OK_Emailed
        
        Acknowledged_Failed
        
        Achnowledged_Failed_Emailed
        
        Billed
        
        Hold
        
        Terminated
    End Enum
End Namespace
