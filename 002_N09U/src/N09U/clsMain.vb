' Starts the utility. Only one instance may run. It loads the saved program settings. If setup is
' incomplete it hands off to the setup program; otherwise it shows the shared main form. mainRun
' launches the primary program and then ends this one.
Imports System.Data.OleDb
Imports RenbeTix.Support
Namespace N09U
Public Class clsMain

    <STAThread()> Shared Sub Main()

        Dim p As New Process()

        Application.EnableVisualStyles()
        Application.DoEvents()

        ' P is the same variable as p because names ignore case. If another process with this name
        ' is found, it gets focus and this instance ends.
        For Each P In Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
            If p.Id <> Process.GetCurrentProcess().Id Then
                AppActivate(p.Id)
                End

            End If
        Next
        'set global variables
        AppState.SharedState.ProgramInfo = New RenbeTix.Common.cProgram
        ' The settings must load before SetupComplete is read below.
        AppState.SharedState.ProgramInfo.GetPersistedData()

        If Not AppState.SharedState.ProgramInfo.SetupComplete Then 'if setup is not complete, then let us do that first
            Try
           p.StartInfo.FileName = IO.Path.Combine(Application.StartupPath, "N09S.exe")
        p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        ' On Windows Vista the runas verb asks to start setup elevated.
        If cGen.GetOSVersion = "Windows Vista" Then
            p.StartInfo.Verb = "runas"
        End If
        ' The Finally ends this process whether Start succeeds or throws, so the main form opens
        ' only once setup is complete.
        p.Start()
        End
        Catch ex As Exception
            MessageBox.Show("The Startup Program is Missing!", "Critical Component Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
            End
        End Try
                        End If

            AppState.SharedState.MainForm.Text = AppState.SharedState.ProgramInfo.Name & " 2009 - Utility"

        Application.Run(AppState.SharedState.MainForm)


    End Sub

    Shared Sub mainRun()
        Try
            Dim p As New Process()
            p.StartInfo.FileName = IO.Path.Combine(Application.StartupPath, "N09P.exe")
            p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            p.StartInfo.Arguments = "/NOSPLASH"
            ' Exit Sub still runs the Finally, so this process ends after launching the primary
            ' program or failing to.
            p.Start()
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("The primary program is missing!", "Critical Component Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            End
        End Try
    End Sub

End Class
End Namespace
