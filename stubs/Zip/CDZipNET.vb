' STAND-IN for the zip component CDZipNET (outside code that can't be had here). It holds only the
' members RenbeTix calls (company backup to .B09 in 014 clsUtilities.BackupCompany, reached from
' N09P and N09U; the magnetic-media zip in MagneticMediaReport.ZipOutputFile) and hands the work to
' System.IO.Compression. Setting ActionDZ zips the files of ItemList into ZIPFile; ErrorCode then
' tells the result. Multi-volume output (disk spanning, split files) is not made: whatever
' MultiVolumeControl and FileSizeArray say, the archive is written as one file.
Imports System.IO
Imports System.IO.Compression

Public Class CDZipNET

    Public Enum MULTIVOLCONTROL
        VolOff = 0
        MV_FormatDisk = 1
        MV_AddNoPrompt = 2
        MV_CreateSplitFile = 3
    End Enum

    ''' <summary>Both actions add the files of ItemList to ZIPFile.</summary>
    Public Enum DZACTION
        DZACTION_ZIP = 1
        ZipFile = 2
    End Enum

    Public Enum ZIPRESPONSE
        ZR_OK = 0
        ZR_READONLY = 1
        ZR_NODISK = 2
        ZR_DISKFULL = 3
        ZR_FILENAME = 4
        ZR_CLOSE_TO_DISKFULL = 5
        ''' <summary>ItemList is empty or names a file that does not exist.</summary>
        ZR_NOFILES = 6
        ''' <summary>ZIPFile exists but is not a zip archive.</summary>
        ZR_NOTZIP = 7
        ''' <summary>Any other read or write failure.</summary>
        ZR_IOERROR = 8
    End Enum

    ''' <summary>
    ''' Raised while an item is compressed when MinorStatusFlag is set: the item's path and the
    ''' percent of it done (0-100). AbortFlag is handed over but not acted on.
    ''' </summary>
    Public Delegate Sub OnZipMinorStatus(ByVal ItemName As String, ByVal UnitsCompleted As Integer, ByRef AbortFlag As Integer)
    Public Event ZipMinorStatus As OnZipMinorStatus

    Private m_ErrorCode As ZIPRESPONSE = ZIPRESPONSE.ZR_OK
    Private m_Action As DZACTION

    Public Property QuietFlag As Boolean
    Public Property ZIPFile As String = ""
    ''' <summary>Store only the file names, not their folders.</summary>
    Public Property NoDirectoryNamesFlag As Boolean
    ''' <summary>Items are files only, so no folder entries are ever written.</summary>
    Public Property NoDirectoryEntriesFlag As Boolean
    Public Property MultiVolumeControl As MULTIVOLCONTROL = MULTIVOLCONTROL.VolOff
    Public Property FileSizeArray As Int32()
    ''' <summary>The files to zip, separated by spaces; a path holding spaces is put in double quotes.</summary>
    Public Property ItemList As String = ""
    Public Property MinorStatusFlag As Boolean

    Public ReadOnly Property ErrorCode As ZIPRESPONSE
        Get
            Return m_ErrorCode
        End Get
    End Property

    ''' <summary>Setting it runs the action.</summary>
    Public Property ActionDZ As DZACTION
        Get
            Return m_Action
        End Get
        Set(ByVal value As DZACTION)
            m_Action = value
            m_ErrorCode = Zip()
        End Set
    End Property

    ''' <summary>
    ''' Adds every item to ZIPFile. An existing archive is kept and an entry of the same name in it
    ''' is replaced; otherwise a new archive is made.
    ''' </summary>
    Private Function Zip() As ZIPRESPONSE
        Dim la_Items As List(Of String) = SplitList(ItemList)

        If la_Items.Count = 0 Then Return ZIPRESPONSE.ZR_NOFILES
        For Each ls_Item As String In la_Items
            If Not File.Exists(ls_Item) Then Return ZIPRESPONSE.ZR_NOFILES
        Next

        Try
            Using lo_Stream As New FileStream(ZIPFile, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None)
                Dim le_Mode As ZipArchiveMode = If(lo_Stream.Length = 0, ZipArchiveMode.Create, ZipArchiveMode.Update)
                Using lo_Archive As New ZipArchive(lo_Stream, le_Mode)
                    For Each ls_Item As String In la_Items
                        AddItem(lo_Archive, ls_Item)
                    Next
                End Using
            End Using
        Catch ex As InvalidDataException
            Return ZIPRESPONSE.ZR_NOTZIP
        Catch ex As UnauthorizedAccessException
            Return ZIPRESPONSE.ZR_READONLY
        Catch ex As PathTooLongException
            Return ZIPRESPONSE.ZR_FILENAME
        Catch ex As DirectoryNotFoundException
            Return ZIPRESPONSE.ZR_NODISK
        Catch ex As DriveNotFoundException
            Return ZIPRESPONSE.ZR_NODISK
        Catch ex As IOException When IsDiskFull(ex)
            Return ZIPRESPONSE.ZR_DISKFULL
        Catch ex As IOException
            Return ZIPRESPONSE.ZR_IOERROR
        Catch ex As ArgumentException
            Return ZIPRESPONSE.ZR_FILENAME
        Catch ex As NotSupportedException
            Return ZIPRESPONSE.ZR_FILENAME
        End Try

        Return ZIPRESPONSE.ZR_OK
    End Function

    Private Sub AddItem(ByVal ao_Archive As ZipArchive, ByVal as_Item As String)
        Dim ls_Name As String = EntryName(as_Item)
        Dim lo_Entry As ZipArchiveEntry
        Dim la_Buffer(65535) As Byte
        Dim li_Read As Integer
        Dim ll_Done As Long
        Dim li_Abort As Integer

        If ao_Archive.Mode = ZipArchiveMode.Update Then
            lo_Entry = ao_Archive.GetEntry(ls_Name)
            If lo_Entry IsNot Nothing Then lo_Entry.Delete()
        End If

        lo_Entry = ao_Archive.CreateEntry(ls_Name, CompressionLevel.Optimal)
        lo_Entry.LastWriteTime = File.GetLastWriteTime(as_Item)

        ' The company file may still be open elsewhere, so others may keep reading and writing it.
        Using lo_In As New FileStream(as_Item, FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
              lo_Out As Stream = lo_Entry.Open()
            Do
                li_Read = lo_In.Read(la_Buffer, 0, la_Buffer.Length)
                If li_Read = 0 Then Exit Do
                lo_Out.Write(la_Buffer, 0, li_Read)
                ll_Done += li_Read
                If MinorStatusFlag Then RaiseEvent ZipMinorStatus(as_Item, CInt(Math.Min(100, ll_Done * 100 \ lo_In.Length)), li_Abort)
            Loop
            If MinorStatusFlag AndAlso ll_Done = 0 Then RaiseEvent ZipMinorStatus(as_Item, 100, li_Abort)
        End Using
    End Sub

    ''' <summary>
    ''' The name stored for a file: its name alone with NoDirectoryNamesFlag, else its path without
    ''' the drive or root ("C:\Data\Acme.D09" gives "Data/Acme.D09").
    ''' </summary>
    Private Function EntryName(ByVal as_Path As String) As String
        Dim ls_Name As String = as_Path.Replace("\"c, "/"c)

        If NoDirectoryNamesFlag Then Return ls_Name.Substring(ls_Name.LastIndexOf("/"c) + 1)
        If ls_Name.Length >= 2 AndAlso ls_Name(1) = ":"c Then ls_Name = ls_Name.Substring(2)
        Return ls_Name.TrimStart("/"c)
    End Function

    Private Shared Function IsDiskFull(ByVal ex As IOException) As Boolean
        ' ERROR_HANDLE_DISK_FULL (39) and ERROR_DISK_FULL (112).
        Dim li_Code As Integer = ex.HResult And &HFFFF
        Return li_Code = 39 OrElse li_Code = 112
    End Function

    ''' <summary>
    ''' Splits a list of names at spaces; a name in double quotes may hold spaces
    ''' ("""C:\My Data\Acme.D09"" Backup.xml" gives two names).
    ''' </summary>
    Friend Shared Function SplitList(ByVal as_List As String) As List(Of String)
        Dim la_Names As New List(Of String)
        Dim lo_Name As New System.Text.StringBuilder
        Dim lb_Quoted As Boolean

        For Each lc_Char As Char In If(as_List, "") & " "
            If lc_Char = """"c Then
                lb_Quoted = Not lb_Quoted
            ElseIf Char.IsWhiteSpace(lc_Char) AndAlso Not lb_Quoted Then
                If lo_Name.Length > 0 Then la_Names.Add(lo_Name.ToString)
                lo_Name.Length = 0
            Else
                lo_Name.Append(lc_Char)
            End If
        Next
        If lo_Name.Length > 0 Then la_Names.Add(lo_Name.ToString.TrimEnd)

        Return la_Names
    End Function

End Class
