' Starts the application suite. It lets only one copy run, and it hands over to the setup program
' when setup is unfinished. Otherwise it compacts each company database flagged for compaction,
' then the common database, and then launches the main program and exits. All steps share the
' global Program object, whose persisted settings and connection must be loaded before compaction.
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports JRO
Imports System.IO
Imports Globals

Namespace N09C
Public Class clsMain
    <STAThread()> _
    Public Shared Sub Main()
        Dim dr As DataRow
        Dim dbFile As String
        ' Both the source path and the temporary target path of each compaction are appended to
        ' this provider prefix.
        Dim constr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim appPath As String = System.Windows.Forms.Application.ExecutablePath
        appPath = System.IO.Path.GetDirectoryName(appPath)
        ' The temporary file "xxx.xxx" is a relative path, so making the executable's folder
        ' current decides where it is created and deleted.
        System.IO.Directory.SetCurrentDirectory(appPath)

        Dim currentProcess As Process = Process.GetCurrentProcess
        Dim currentProcessName As String = currentProcess.ProcessName
        ' The list includes this process too, so any entry with a different Id is an earlier copy.
        Dim processes() As Process = Process.GetProcessesByName(currentProcessName)
        Dim proc As New Process

        For Each proc In processes
            If (proc.Id <> currentProcess.Id) Then
                ' The earlier copy is brought to the front and this one ends, so only the first
                ' instance reaches the steps below.
                AppActivate(proc.Id)
                End
            End If
        Next

        ' The shared instance is replaced before persisted data is loaded; the setup check and the
        ' common folder path below read that data.
        Program = New RenbeTix.Common.cProgram
        Program.GetPersistedData()

        If Not Program.SetupComplete Then
            ' If setup is unfinished the setup program is started and this one ends, even when the
            ' start fails, because Finally also calls End.
            Try
                appPath = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
                proc.StartInfo.FileName = System.IO.Path.Combine(appPath, "N09S.exe")
                proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                proc.Start()
                End
            Catch ex As Exception
                MessageBox.Show("The Startup Program is Missing!", "Critical Component Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                End
            End Try
        End If

        Dim errorcommand As OleDbCommand
        Dim erroradapter As OleDbDataAdapter
        Dim errortable As DataTable
        Try
            If Program.SetCmnConnection Then
                errorcommand = New OleDbCommand
                Program.Connection.Open()
                errorcommand.Connection = Program.Connection
                ' A nonzero Compact value marks a company database waiting to be compacted.
                errorcommand.CommandText = "SELECT Id, FileSpec FROM aCompany WHERE Compact <> 0"
                erroradapter = New OleDbDataAdapter()
                erroradapter.SelectCommand = errorcommand
                errortable = New DataTable()
                erroradapter.Fill(errortable)
                Dim engine As JetEngine
                For Each dr In errortable.Rows
                    ' A leftover temporary file is removed first because JRO compaction fails when
                    ' the target file already exists.
                    If File.Exists("xxx.xxx") Then
                        File.Delete("xxx.xxx")
                    End If
                    dbFile = dr("FileSpec")
                    engine = New JetEngine()
                    ' The database is compacted into the temporary file, which then overwrites the
                    ' original.
                    engine.CompactDatabase(constr & dbFile, constr & "xxx.xxx;Jet OLEDB:Engine Type=5")
                    File.Copy("xxx.xxx", dbFile, True)
                    If File.Exists("xxx.xxx") Then
                        File.Delete("xxx.xxx")
                    End If
                    ' The flag is cleared only after the copy succeeds, so a database that failed
                    ' part way stays flagged for the next start.
                    errorcommand.CommandText = "UPDATE aCompany SET " & _
                                               "Compact = 0 " & _
                                               "WHERE Id = " & CType(dr("Id"), Integer)
                    errorcommand.ExecuteNonQuery()
                Next
            End If
        Catch ex As Exception

        Finally
            If Program.Connection.State <> ConnectionState.Closed Then
                Program.Connection.Close()
            End If
        End Try

        Try
            If File.Exists("xxx.xxx") Then
                File.Delete("xxx.xxx")
            End If
            ' The common database is compacted on every start, whatever the company flags say, and
            ' any failure is ignored.
            dbFile = Program.Persisted.JETCommonFolder & "\N09.cmn"
            Dim engine As JetEngine = New JetEngine()
            engine.CompactDatabase(constr & dbFile, constr & "xxx.xxx;Jet OLEDB:Engine Type=5")
            File.Copy("xxx.xxx", dbFile, True)
            If File.Exists("xxx.xxx") Then
                File.Delete("xxx.xxx")
            End If
        Catch ex As Exception

        End Try

        Try
            appPath = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            proc.StartInfo.FileName = System.IO.Path.Combine(appPath, "N09P.exe")
            proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' The main program starts without its splash screen, and this launcher always ends in
            ' Finally.
            proc.StartInfo.Arguments = "/NOSPLASH"
            proc.Start()
        Catch ex As Exception
            MessageBox.Show("The primary program is missing!", "Critical Component Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            End
        End Try

    End Sub

End Class
End Namespace
