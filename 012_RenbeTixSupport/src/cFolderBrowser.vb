Imports System.Windows.Forms.Design
Imports System.Windows.Forms.Design.FolderNameEditor

Public Class cFolderBrowser
    Inherits FolderNameEditor
    ''' <summary>
    ''' Inheriting FolderNameEditor is what makes its protected nested FolderBrowser class reachable
    ''' here.
    ''' </summary>
    Dim fFolderBrowser As New FolderBrowser
    Public Sub New()
        fFolderBrowser.Style = FolderBrowserStyles.RestrictToFilesystem
        fFolderBrowser.StartLocation = FolderBrowserFolder.Desktop
    End Sub

    ''' <summary>
    ''' The dialog result is not returned; callers read DirectoryPath afterwards.
    ''' </summary>
    Public Sub ShowDialog()
        fFolderBrowser.ShowDialog()
    End Sub

    Public ReadOnly Property DirectoryPath() As String

        Get
            Return fFolderBrowser.DirectoryPath
        End Get
    End Property

    Public WriteOnly Property Description() As String
        Set(ByVal Value As String)
            fFolderBrowser.Description = Value
        End Set
    End Property

End Class
