' Holds the program information and main form instance shared across the application.
Option Strict Off
Imports RenbeTix.Common
Namespace AppState
Module SharedState
    Public ProgramInfo As New cProgram
    Public MainForm As New Global.N09U.frmMain
End Module
End Namespace
