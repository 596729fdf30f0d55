Option Strict On
Option Explicit On

Imports System.Windows.Forms

' CoreType contains the definitions of types used
' to pass objects and/or data between programs, modules and classes.
'
Public Structure CoreType
    ''' <summary>
    ''' CoreType is a structure, so copying it duplicates these fields while they still refer to
    ''' the same objects.
    ''' </summary>
    Public Program As RenbeTix.Common.cProgram
    Public Company As RenbeTix.Company.cCo
    Public fPrimary As System.Windows.Forms.Form
    Public FormStack As RenbeTix.Support.cFormStack
    Public User As RenbeTix.Common.cUser
    Public Permissions As RenbeTix.Common.cPermissions
    ''' <summary>
    ''' The check style open in the check editor (a RenbeTix.Check.cCk; 003 can't name 005's type).
    ''' </summary>
    Public Ck_Active As Object

    ''' <summary>
    ''' Co and Pg are the names callers use for Company and Program: the same fields.
    ''' </summary>
    Public Property Co() As RenbeTix.Company.cCo
        Get
            Return Company
        End Get
        Set(ByVal value As RenbeTix.Company.cCo)
            Company = value
        End Set
    End Property

    Public Property Pg() As RenbeTix.Common.cProgram
        Get
            Return Program
        End Get
        Set(ByVal value As RenbeTix.Common.cProgram)
            Program = value
        End Set
    End Property

    ''' <summary>
    ''' CompanyFormats, SettingsStore and Ds are more names (N09P) for Company and Program.
    ''' </summary>
    Public Property CompanyFormats() As RenbeTix.Company.cCo
        Get
            Return Company
        End Get
        Set(ByVal value As RenbeTix.Company.cCo)
            Company = value
        End Set
    End Property

    Public Property SettingsStore() As RenbeTix.Common.cProgram
        Get
            Return Program
        End Get
        Set(ByVal value As RenbeTix.Common.cProgram)
            Program = value
        End Set
    End Property

    Public Property Ds() As RenbeTix.Common.cProgram
        Get
            Return Program
        End Get
        Set(ByVal value As RenbeTix.Common.cProgram)
            Program = value
        End Set
    End Property
    Public ReadOnly Property Ini() As RenbeTix.Common.cIni
        Get
            Return New RenbeTix.Common.cIni(Program)
        End Get
    End Property
End Structure
