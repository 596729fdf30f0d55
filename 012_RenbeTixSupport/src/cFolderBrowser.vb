' Asks the user for a filesystem folder, starting at the desktop, through FolderNameEditor's
' FolderBrowser, and falls back to a FolderBrowserDialog when that browser throws
' NotImplementedException. DirectoryPath reads from whichever dialog was used, and once the
' fallback has run it answers from that dialog on every later read.
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.Design.FolderNameEditor

Public Class cFolderBrowser
    Inherits FolderNameEditor
    Dim fFolderBrowser As New FolderBrowser
    ''' <summary>
    ''' Mono has no FolderNameEditor.FolderBrowser dialog (NotImplementedException); there its
    ''' FolderBrowserDialog asks for the folder instead.
    ''' </summary>
    Dim fDialog As FolderBrowserDialog
    Public Sub New()
        fFolderBrowser.Style = FolderBrowserStyles.RestrictToFilesystem
        fFolderBrowser.StartLocation = FolderBrowserFolder.Desktop
    End Sub

    Public Sub ShowDialog()
        Try
            fFolderBrowser.ShowDialog()
        Catch ex As NotImplementedException
            ' Description is copied from the first browser here, so it must be set before
            ' ShowDialog.
            fDialog = New FolderBrowserDialog With {.Description = fFolderBrowser.Description, .RootFolder = Environment.SpecialFolder.Desktop}
            ' A cancelled fallback gives an empty DirectoryPath.
            If fDialog.ShowDialog() <> DialogResult.OK Then fDialog.SelectedPath = ""
        End Try
    End Sub

    Public ReadOnly Property DirectoryPath() As String

        Get
            If fDialog IsNot Nothing Then Return fDialog.SelectedPath
            Return fFolderBrowser.DirectoryPath
        End Get
    End Property

    Public WriteOnly Property Description() As String
        Set(ByVal Value As String)
            fFolderBrowser.Description = Value
        End Set
    End Property

End Class
