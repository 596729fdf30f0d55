Option Strict On
Option Explicit On

Imports RenbeTix.Support

''' <summary>
''' The settings the check editor's core reads and writes (CoreType.Ini): kept with the program's
''' own settings (aSetting in N09.cmn), under the section and key names of cEnum.Section/Key.
''' </summary>
Public Class cIni
    Private ReadOnly mo_Program As cProgram

    Public Sub New(ByVal ao_Program As cProgram)
        mo_Program = ao_Program
    End Sub

    Public Function Read(ByVal ae_Section As cEnum.Section, ByVal ae_Key As cEnum.Key) As String
        Return mo_Program.GetSetting(ae_Section.ToString(), ae_Key.ToString(), "")
    End Function

    Public Sub Write(ByVal ae_Section As cEnum.Section, ByVal ae_Key As cEnum.Key, ByVal ao_Value As Object)
        mo_Program.SaveSetting(ae_Section.ToString(), ae_Key.ToString(), CStr(ao_Value))
    End Sub
End Class
