Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' A check style file (*.csf) of the editor: Path is its folder and File its name. ReadIntoRAM
''' reads the style the file holds (the XML a style export writes) into Style. IsSaved is cleared
''' when another file takes this one's place.
''' </summary>
Public Class cCk

    Public Sub New()
    End Sub

    Public Property Path() As String = ""
    Public Property File() As String = ""
    Public Property IsSaved() As Boolean = True
    Public Property Style() As cCkStyle

    ''' <summary>
    ''' Folder and name joined.
    ''' </summary>
    Public ReadOnly Property FileSpec() As String
        Get
            If Path.EndsWith("\") Then Return Path & File
            Return Path & "\" & File
        End Get
    End Property

    Public ReadOnly Property IsFound() As Boolean
        Get
            Return System.IO.File.Exists(FileSpec)
        End Get
    End Property

    ''' <summary>
    ''' A file without a folder is looked for in the program's folder.
    ''' </summary>
    Public Sub DefaultSource()
        If Path = "" Then Path = Application.StartupPath
    End Sub

    Public Sub ReadIntoRAM()
        If Not IsFound Then Exit Sub
        Dim lfs As New FileStream(FileSpec, FileMode.Open, FileAccess.Read)
        Try
            Style = CType(New XmlSerializer(GetType(cCkStyle)).Deserialize(lfs), cCkStyle)
        Finally
            lfs.Close()
        End Try
    End Sub

End Class
