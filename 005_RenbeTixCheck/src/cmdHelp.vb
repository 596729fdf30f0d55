''' <summary>
''' Help command tied to one help file; Execute opens the file's topic over the primary form only
''' when Help.IsProgram is true.
''' </summary>
Public Class cmdHelp
    Inherits cCmd

    Public Sub New(ByVal ast_HelpFile As String)
        MyBase.New()
        Me.Help.File = ast_HelpFile
    End Sub

    Public Overrides Sub Execute()
        If (Me.Help.IsProgram) Then
            cGen.ShowHelpTopic(fo_Core.fPrimary, Me.Help.File, Me.Help.Topic)
        End If
    End Sub

End Class
