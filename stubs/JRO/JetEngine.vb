' Stand-in for JRO.JetEngine (COM "Microsoft Jet and Replication Objects"), which is Windows-only.
' The Jet files are SQLite files here (see stubs/OleDb), so compacting is SQLite's VACUUM INTO.
' Built into the OleDb stand-in's assembly (stubs/OleDb/OleDb.vbproj).
Imports System.IO
Imports System.Data.OleDb
Imports Mono.Data.Sqlite

Namespace JRO

    Public Class JetEngine

        ''' <summary>
        ''' Writes a compacted copy of the source database to the target; both are connection
        ''' strings ("Provider=…;Data Source=path[;Jet OLEDB:Engine Type=5]"). Like Jet, it refuses
        ''' a target that already exists.
        ''' </summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim ls_Source As String = JetSql.FindFile(JetSql.DataSourceOf(SourceConnection))
            Dim ls_Target As String = Path.GetFullPath(JetSql.DataSourceOf(Destconnection))
            If Not File.Exists(ls_Source) Then Throw New FileNotFoundException("Could not find file '" & ls_Source & "'.", ls_Source)
            If File.Exists(ls_Target) Then Throw New IOException("Database already exists.")
            Using lo_Cnn As New SqliteConnection("Data Source=" & ls_Source & ";FailIfMissing=True")
                lo_Cnn.Open()
                Using lo_Cmd As SqliteCommand = lo_Cnn.CreateCommand()
                    lo_Cmd.CommandText = "VACUUM INTO ?"
                    lo_Cmd.Parameters.Add(New SqliteParameter() With {.Value = ls_Target})
                    lo_Cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
