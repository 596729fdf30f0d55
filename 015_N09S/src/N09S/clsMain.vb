Imports RenbeTix.Common
Imports Payroll

Namespace N09S
Public Class clsMain

    ''' <summary>
    ''' N09P, N09U and N09C start this program while setup is incomplete, and Setup > Activation
    ''' Codes starts it to change the code. The activation dialog comes first; the transfer wizard
    ''' runs only once cProgram reports setup complete.
    ''' </summary>
    <STAThread()> Shared Sub Main()

        Application.EnableVisualStyles()
        Application.DoEvents()

        AppSession.mo_Application = New cProgram
        AppSession.mo_Application.GetPersistedData()

        Dim lo_Activation As New frmActivation
        lo_Activation.ShowDialog()
        If Not AppSession.mo_Application.SetupComplete Then End

        AppSession.mo_MainForm = New frmWizard
        Application.Run(AppSession.mo_MainForm)

    End Sub

End Class
End Namespace
