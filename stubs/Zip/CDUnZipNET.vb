' STAND-IN for the zip component CDUnZipNET (outside code that can't be had here). It holds only the
' members RenbeTix calls (restore of a .B09 backup: 014 frmMain.RestoreDataClick and frmUtRestore)
' and hands the work to System.IO.Compression. Setting ActionDZ runs the action on the entries of
' ZIPFile that Filespec names; ErrorCode then tells the result (RESPONSEDZ_OK = 0, so a nonzero
' code read as a Boolean is True: the action failed).
Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions

Public Class CDUnZipNET

    Public Enum DUZACTION
        ''' <summary>Reads the first entry Filespec names into UnZIPString (as ACTIONDZ_UNZIPSTRING).</summary>
        ListOneFileToString = 1
        ''' <summary>Reads UnZIPStringSize bytes from UnZIPStringOffset of the first entry Filespec names into UnZIPString.</summary>
        ACTIONDZ_UNZIPSTRING = 2
        ''' <summary>Counts the entries Filespec names into ReturnCount.</summary>
        ACTIONDZ_FILELIST = 3
        ''' <summary>Extracts the entries Filespec names into Destination.</summary>
        ACTIONDZ_UNZIP = 4
        ''' <summary>As ACTIONDZ_UNZIP; with RenameCallbackFlag each entry's target is asked of UnZipRenameCallback.</summary>
        ACTIONDZ_UNZIPRENAME = 5
    End Enum

    Public Enum UNZIPRESPONSE
        RESPONSEDZ_OK = 0
        ''' <summary>ZIPFile does not exist.</summary>
        RESPONSEDZ_NOZIPFILE = 1
        ''' <summary>ZIPFile is not a zip archive, or an entry is damaged.</summary>
        RESPONSEDZ_NOTZIP = 2
        ''' <summary>No entry matches Filespec.</summary>
        RESPONSEDZ_NOFILES = 3
        ''' <summary>A target file can't be written (read-only or no permission).</summary>
        RESPONSEDZ_READONLY = 4
        ''' <summary>A target file name is invalid.</summary>
        RESPONSEDZ_FILENAME = 5
        ''' <summary>Any other read or write failure.</summary>
        RESPONSEDZ_IOERROR = 6
    End Enum

    ''' <summary>
    ''' Raised for each entry before ACTIONDZ_UNZIPRENAME writes it, when RenameCallbackFlag is set.
    ''' FileNewName comes in as the target in Destination and may be changed (a relative name is
    ''' taken under Destination); FileTime/FileDate are the entry's MS-DOS time and date, FileSize its
    ''' length; OverwriteFlag (nonzero: replace an existing file) comes in from OverwriteFlag.
    ''' </summary>
    Public Event UnZipRenameCallback(ByRef FileNewName As String, ByRef FileTime As UInteger, ByRef FileDate As UInteger,
                                     ByRef FileSize As UInteger, ByVal FileOldName As String, ByRef OverwriteFlag As Integer)

    Private m_ErrorCode As UNZIPRESPONSE = UNZIPRESPONSE.RESPONSEDZ_OK
    Private m_Action As DUZACTION
    Private m_UnZIPString As String = ""
    Private m_ReturnCount As Integer
    Private m_zi_FileName As String = ""

    Public Property QuietFlag As Boolean
    Public Property ZIPFile As String = ""
    ''' <summary>
    ''' The entries to act on, separated by spaces (quoted when they hold spaces), with * and ?
    ''' wildcards. A spec without a folder is matched against the entry's file name, else against
    ''' its full name. "*.*" names every entry.
    ''' </summary>
    Public Property Filespec As String = "*.*"
    Public Property UnZIPStringSize As Integer
    Public Property UnZIPStringOffset As Integer
    ''' <summary>Extract every entry straight into Destination, without its stored folders.</summary>
    Public Property NoDirectoryItemsFlag As Boolean
    Public Property Destination As String = ""
    Public Property OverwriteFlag As Boolean
    Public Property RenameCallbackFlag As Boolean

    ''' <summary>The text read by ListOneFileToString / ACTIONDZ_UNZIPSTRING (decoded as UTF-8).</summary>
    Public ReadOnly Property UnZIPString As String
        Get
            Return m_UnZIPString
        End Get
    End Property

    ''' <summary>How many entries the last action listed, read or extracted.</summary>
    Public ReadOnly Property ReturnCount As Integer
        Get
            Return m_ReturnCount
        End Get
    End Property

    ''' <summary>The name (as stored) of the last entry the last action went through.</summary>
    Public ReadOnly Property zi_FileName As String
        Get
            Return m_zi_FileName
        End Get
    End Property

    Public ReadOnly Property ErrorCode As UNZIPRESPONSE
        Get
            Return m_ErrorCode
        End Get
    End Property

    ''' <summary>Setting it runs the action.</summary>
    Public Property ActionDZ As DUZACTION
        Get
            Return m_Action
        End Get
        Set(ByVal value As DUZACTION)
            m_Action = value
            m_ErrorCode = Run(value)
        End Set
    End Property

    Private Function Run(ByVal ae_Action As DUZACTION) As UNZIPRESPONSE
        m_ReturnCount = 0
        If Not File.Exists(ZIPFile) Then Return UNZIPRESPONSE.RESPONSEDZ_NOZIPFILE

        Try
            Using lo_Archive As New ZipArchive(New FileStream(ZIPFile, FileMode.Open, FileAccess.Read, FileShare.Read), ZipArchiveMode.Read)
                Dim la_Entries As List(Of ZipArchiveEntry) = Matching(lo_Archive)
                If la_Entries.Count = 0 Then Return UNZIPRESPONSE.RESPONSEDZ_NOFILES

                Select Case ae_Action
                    Case DUZACTION.ListOneFileToString, DUZACTION.ACTIONDZ_UNZIPSTRING
                        m_UnZIPString = ReadString(la_Entries(0))
                        m_zi_FileName = la_Entries(0).FullName
                        m_ReturnCount = 1

                    Case DUZACTION.ACTIONDZ_FILELIST
                        m_zi_FileName = la_Entries(la_Entries.Count - 1).FullName
                        m_ReturnCount = la_Entries.Count

                    Case DUZACTION.ACTIONDZ_UNZIP, DUZACTION.ACTIONDZ_UNZIPRENAME
                        For Each lo_Entry As ZipArchiveEntry In la_Entries
                            If Extract(lo_Entry, ae_Action = DUZACTION.ACTIONDZ_UNZIPRENAME AndAlso RenameCallbackFlag) Then
                                m_ReturnCount += 1
                            End If
                            m_zi_FileName = lo_Entry.FullName
                        Next
                End Select
            End Using
        Catch ex As InvalidDataException
            Return UNZIPRESPONSE.RESPONSEDZ_NOTZIP
        Catch ex As UnauthorizedAccessException
            Return UNZIPRESPONSE.RESPONSEDZ_READONLY
        Catch ex As PathTooLongException
            Return UNZIPRESPONSE.RESPONSEDZ_FILENAME
        Catch ex As IOException
            Return UNZIPRESPONSE.RESPONSEDZ_IOERROR
        Catch ex As ArgumentException
            Return UNZIPRESPONSE.RESPONSEDZ_FILENAME
        Catch ex As NotSupportedException
            Return UNZIPRESPONSE.RESPONSEDZ_FILENAME
        End Try

        Return UNZIPRESPONSE.RESPONSEDZ_OK
    End Function

    ''' <summary>The file entries (not folders) that Filespec names, in archive order.</summary>
    Private Function Matching(ByVal ao_Archive As ZipArchive) As List(Of ZipArchiveEntry)
        Dim la_Specs As New List(Of Regex)
        Dim la_Entries As New List(Of ZipArchiveEntry)
        Dim ls_Name As String

        For Each ls_Spec As String In CDZipNET.SplitList(Filespec)
            ls_Spec = ls_Spec.Replace("\"c, "/"c)
            If ls_Spec = "*.*" Then ls_Spec = "*"
            la_Specs.Add(New Regex("^" & Regex.Escape(ls_Spec).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase))
        Next

        For Each lo_Entry As ZipArchiveEntry In ao_Archive.Entries
            If lo_Entry.FullName.EndsWith("/") Then Continue For
            For Each lo_Spec As Regex In la_Specs
                ls_Name = If(lo_Spec.ToString.Contains("/"), lo_Entry.FullName, lo_Entry.Name)
                If lo_Spec.IsMatch(ls_Name) Then
                    la_Entries.Add(lo_Entry)
                    Exit For
                End If
            Next
        Next

        Return la_Entries
    End Function

    Private Function ReadString(ByVal ao_Entry As ZipArchiveEntry) As String
        Dim la_Bytes(Math.Max(0, UnZIPStringSize) - 1) As Byte
        Dim li_Count As Integer
        Dim li_Read As Integer

        Using lo_In As Stream = ao_Entry.Open()
            ' The entry stream can't seek: the offset is read past.
            For ll_Skip As Long = 1 To UnZIPStringOffset
                If lo_In.ReadByte() < 0 Then Exit For
            Next
            Do While li_Count < la_Bytes.Length
                li_Read = lo_In.Read(la_Bytes, li_Count, la_Bytes.Length - li_Count)
                If li_Read = 0 Then Exit Do
                li_Count += li_Read
            Loop
        End Using

        Return System.Text.Encoding.UTF8.GetString(la_Bytes, 0, li_Count)
    End Function

    ''' <summary>Writes one entry out; False when it is skipped because its target exists.</summary>
    Private Function Extract(ByVal ao_Entry As ZipArchiveEntry, ByVal ab_AskName As Boolean) As Boolean
        Dim ls_Target As String
        Dim lb_Overwrite As Boolean = OverwriteFlag

        If NoDirectoryItemsFlag Then
            ls_Target = Path.Combine(Destination, ao_Entry.Name)
        Else
            ls_Target = Path.Combine(Destination, ao_Entry.FullName.Replace("/"c, Path.DirectorySeparatorChar))
        End If

        If ab_AskName Then
            Dim ld_Time As DateTime = ao_Entry.LastWriteTime.DateTime
            Dim lu_Time As UInteger = CUInt((ld_Time.Hour << 11) Or (ld_Time.Minute << 5) Or (ld_Time.Second \ 2))
            Dim lu_Date As UInteger = CUInt(((ld_Time.Year - 1980) << 9) Or (ld_Time.Month << 5) Or ld_Time.Day)
            Dim lu_Size As UInteger = CUInt(ao_Entry.Length)
            Dim li_Overwrite As Integer = If(OverwriteFlag, 1, 0)

            RaiseEvent UnZipRenameCallback(ls_Target, lu_Time, lu_Date, lu_Size, ao_Entry.FullName, li_Overwrite)
            If Not Path.IsPathRooted(ls_Target) Then ls_Target = Path.Combine(Destination, ls_Target)
            lb_Overwrite = (li_Overwrite <> 0)
        End If

        If File.Exists(ls_Target) AndAlso Not lb_Overwrite Then Return False

        If Path.GetDirectoryName(ls_Target) <> "" Then Directory.CreateDirectory(Path.GetDirectoryName(ls_Target))
        Using lo_In As Stream = ao_Entry.Open(),
              lo_Out As New FileStream(ls_Target, FileMode.Create, FileAccess.Write, FileShare.None)
            lo_In.CopyTo(lo_Out)
        End Using
        File.SetLastWriteTime(ls_Target, ao_Entry.LastWriteTime.DateTime)

        Return True
    End Function

End Class
