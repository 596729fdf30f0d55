' HideOleDb: build tool of the OleDb stand-in (stubs/OleDb), not part of the program.
' Usage: mono HideOleDb.exe <reference System.Data.dll> <copy to write>
' Writes a copy of the given reference System.Data.dll in which every type of the namespace
' System.Data.OleDb is marked not public, so that VB sees only the stand-in's OleDb types
' (otherwise BC30560, "ambiguous"). Removing the types instead makes the copy unusable.
Imports System.IO
Imports Mono.Cecil

Module HideOleDb

    Function Main(ByVal args() As String) As Integer
        Dim ls_Out As String = Path.GetFullPath(args(1))
        Directory.CreateDirectory(Path.GetDirectoryName(ls_Out))
        ' Several projects may build at once: write a private temporary file, then move it in.
        Dim ls_Tmp As String = ls_Out & "." & Guid.NewGuid().ToString("N") & ".tmp"
        Using lo_Asm As AssemblyDefinition = AssemblyDefinition.ReadAssembly(args(0))
            For Each lo_Type As TypeDefinition In lo_Asm.MainModule.Types
                If lo_Type.Namespace = "System.Data.OleDb" Then lo_Type.IsPublic = False
            Next
            lo_Asm.Write(ls_Tmp)
        End Using
        Try
            File.Move(ls_Tmp, ls_Out)
        Catch ex As IOException
            ' Another build wrote the same copy first.
            File.Delete(ls_Tmp)
        End Try
        Return 0
    End Function

End Module
