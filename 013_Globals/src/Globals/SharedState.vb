' Holds the single shared program object that every module importing Globals reads and replaces.
Namespace Globals
Module SharedState
    Public Program As RenbeTix.Common.cProgram = New RenbeTix.Common.cProgram()
End Module
End Namespace
