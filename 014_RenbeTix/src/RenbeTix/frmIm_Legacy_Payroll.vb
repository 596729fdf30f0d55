' Collects a payroll data file path, a pay date and a beginning and ending date, then hands them
' to the ImportController given to the constructor, which runs the import and shows its log. The
' same controller supplies the window title and help, and keeps the "File Spec" setting, which is
' read on load and written back on closing. In a demo program the pay date must pass a pay-period
' check before anything is imported.
#Region " Imports "

Imports System

#End Region

Namespace RenbeTix

  Public Class frmIm_Legacy_Payroll

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The controller is stored before any event can fire; Load reads its Title at once, so passing
    ''' Nothing would fail when the form loads.
    ''' </summary>
    Public Sub New(ByVal ao_Im As ImportController)

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call
      mImport = ao_Im
    End Sub

#End Region

#Region " Instance Variables "

    Dim mImport As ImportController

#End Region

#Region " Methods "

    Private Sub frmIm_Legacy_Payroll_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
      Dim dtDefault As DateTime

      Text = " Import " & mImport.Title

      ' The second argument is a path to Payroll.dat in the executable's folder.
      txtFile.Text = mImport.GetSetting("File Spec", _
       System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Payroll.dat")

      ' Today's month and day are moved into the program's year; 29 February in a non-leap program
      ' year rolls over to 1 March.
      dtDefault = DateSerial(Reports.AppState.Program.Year, Today.Month, Today.Day)

      '//range of pay date
      '//can be anytime in the year
      dtpPayDate.MinDate = DateSerial(Reports.AppState.Program.Year, 1, 1)
      ' The range is set before Value, and the default always lies between 1 January and 31
      ' December of the same year, so the assignment below stays in range.
      dtpPayDate.MaxDate = DateSerial(Reports.AppState.Program.Year, 12, 31)

      '//current date
      '//the year MUST be the current year
      dtDefault = DateSerial(Reports.AppState.Program.Year, Month(Today), DateAndTime.Day(Today))

      '//current date by default
      dtpPayDate.Value = dtDefault

      '//beginning date is a week short of current date by default
      dtpBeginning.Value = dtDefault.AddDays(-6)

      ' Beginning is six days earlier, giving a seven-day period; on 3 January it falls in the
      ' previous December.
      dtpEnding.Value = dtDefault
    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFileBrowse.Click
      Dim dlgOpen As System.Windows.Forms.OpenFileDialog
      Dim sDirectory As String
      Dim sFileName As String

      ' An empty or malformed path throws here, and the catch falls back to Payroll.dat in the
      ' executable's folder.
      Try
        sDirectory = System.IO.Path.GetDirectoryName(txtFile.Text)
        sFileName = System.IO.Path.GetFileName(txtFile.Text)
      Catch
        sDirectory = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        sFileName = "Payroll.dat"
      End Try
      ' Any dialog error is swallowed, leaving the text box unchanged.
      Try
        dlgOpen = New System.Windows.Forms.OpenFileDialog
        dlgOpen.Title = "Import File"
        dlgOpen.InitialDirectory = sDirectory
        dlgOpen.Filter = "Import Data Files (*.dat)|*.dat|All Files (*.*)|*.*"
        dlgOpen.FilterIndex = 0
        dlgOpen.FileName = sFileName
        dlgOpen.DefaultExt = "dat"
        If dlgOpen.ShowDialog() = DialogResult.OK Then txtFile.Text = dlgOpen.FileName
      Catch
      Finally
        dlgOpen = Nothing
      End Try
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnView.Click
      Dim oProcess As System.Diagnostics.Process

      oProcess = New System.Diagnostics.Process
      oProcess.StartInfo.FileName = "Notepad"
      oProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
      ' Dispose frees only this Process object; Notepad keeps running.
      oProcess.StartInfo.Arguments = txtFile.Text
      oProcess.Start()
      oProcess.Dispose()
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
      Dim dtFirst As DateTime
      Dim dtPay As DateTime
      Dim sMessage As String

      dtPay = dtpPayDate.Value

      ' When the check fails, the message shows dtFirst as the first payroll date, focus returns
      ' to the pay date and nothing is imported.
      If Reports.AppState.Program.Demo AndAlso Not PGeneral.IsWithinPayPeriod(Support.cEnum.ProgramMode.Edit, dtPay, dtFirst) Then
        sMessage = "This is a TRIAL edtion of RenbeTix Payroll. Data can only be entered for 30 days." & _
         " Your first payroll data was entered on " & Format(dtFirst, Reports.AppState.Company.DateFormat) & "."
        MessageBox.Show(sMessage, "Trial Edition", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        dtpPayDate.Focus()
        Return
      End If

      mImport.PyImport(txtFile.Text, dtPay, dtpBeginning.Value, dtpEnding.Value)

      ' The form is pushed onto the stack before the log is shown.
      Reports.AppState.FormStack.Push(Me)
      mImport.ShowLog()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
      Close()
    End Sub

    Private Sub frmIm_Legacy_Payroll_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
      ' Runs on every close, so the next Load reads back whatever path the box held.
      mImport.SaveSetting("File Spec", txtFile.Text)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
      ShowHelp()
    End Sub

    Private Sub frmIm_Legacy_Payroll_HelpRequested(ByVal sender As Object, ByVal e As HelpEventArgs) Handles MyBase.HelpRequested
      ' Marking it handled keeps the default help handling from also running.
      e.Handled = True

      ShowHelp()
    End Sub

    Private Sub ShowHelp()
      mImport.ShowHelp()
    End Sub

#End Region

  End Class

End Namespace
