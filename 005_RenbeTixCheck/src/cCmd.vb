''' <summary>
''' Base of the editor's commands (cmdFileName, cmdHelp, cmdInsert). The control that fires a command
''' sets Sender before calling Execute; Help holds the command's help file and topic, Path and File
''' the folder and file name the command works on, OFD the open dialog it shows.
''' </summary>
Public MustInherit Class cCmd

    ''' <summary>
    ''' The help file and topic of a command. IsProgram is set when the file is the program's own help.
    ''' </summary>
    Public Class cCmdHelp
        Public Property File() As String = ""
        Public Property Topic() As String = ""
        Public Property IsProgram() As Boolean
    End Class

    Private mo_Help As New cCmdHelp
    Private mo_OFD As New OpenFileDialog

    Public Sub New()
    End Sub

    Public ReadOnly Property Help() As cCmdHelp
        Get
            Return mo_Help
        End Get
    End Property

    Public ReadOnly Property OFD() As OpenFileDialog
        Get
            Return mo_OFD
        End Get
    End Property

    Public Property Sender() As Object
    Public Property Path() As String = ""
    Public Property File() As String = ""

    ''' <summary>
    ''' Runs the command. The base command has nothing to do.
    ''' </summary>
    Public Overridable Sub Execute()
    End Sub

End Class
