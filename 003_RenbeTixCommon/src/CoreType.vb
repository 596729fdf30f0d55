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
    Public FormStack As RenbeTix.Common.cFormStack
    Public User As RenbeTix.Common.cUser
    Public Permissions As RenbeTix.Common.cPermissions
End Structure
