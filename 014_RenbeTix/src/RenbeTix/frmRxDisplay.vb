' A report preview window that sizes itself against the session's primary form and zoom-limits its
' preview control on load. Apart from Close, each button press, and the F1 help request, only
' raises a parameterless event, so the printing, saving, posting and paging are left to whatever
' code handles those events. The File and MagMedia buttons push this form onto the session form
' stack. Closing always pops that stack once, whether or not a push happened.
Namespace RenbeTix
Public Class frmRxDisplay

    Public Event ClickPrint()
    Public Event ClickSetup()
    Public Event ClickFile()
    Public Event ClickHelp()
    Public Event ClickMagMedia()
    Public Event ClickPost()
    Public Event ClickEmail()
    Public Event ClickNext()
    Public Event ClickPrevious()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Scales pixel offsets by the screen DPI relative to 96, so at 144 DPI nDevice is 1.5 and the
    ''' width shrinks by 18 pixels. The height is reduced by 1.9 times the scaled panel height.
    ''' </summary>
    Private Sub frmRxDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim g As Graphics, nDevice As Single, sSize As Size, nzoom As Double
        g = Graphics.FromHwnd(Me.Handle)
        nDevice = g.DpiX / 96.0
        ' The Graphics object is needed only to read the DPI, so it is released at once.
        g.Dispose()
        Me.Location = New Point(1, 1)
        sSize = Reports.AppState.Session.fPrimary.ClientSize
        sSize.Width -= 12 * nDevice
        sSize.Height -= CInt(pnl.Height * 1.9 * nDevice)
        Me.Size = sSize
        ' Zoom follows the available width against an 860-pixel baseline and is clamped to 0.8 to
        ' 1. At 96 DPI, a width of 1032 gives 1.2, which becomes 1, and a width of 600 gives about
        ' 0.70, which becomes 0.8.
        nzoom = sSize.Width / 860 * nDevice
        If nzoom > 1 Then nzoom = 1
        If nzoom < 0.8 Then nzoom = 0.8
        Me.ppv.Zoom = nzoom
        Me.ppv.UseAntiAlias = True
        Me.Refresh()
    End Sub
    Private Sub frmRxDisplay_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Reports.AppState.Session.FormStack.Pop()
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        RaiseEvent ClickPrint()
    End Sub
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        RaiseEvent ClickSetup()
    End Sub
    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        ' The push comes before the event, so this form is on the stack while handlers run.
        Reports.AppState.Session.FormStack.Push(Me)
        RaiseEvent ClickFile()
    End Sub
    Private Sub btnMagMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMagMedia.Click
        Reports.AppState.Session.FormStack.Push(Me)
        RaiseEvent ClickMagMedia()
    End Sub
    Private Sub btnPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        RaiseEvent ClickPost()
    End Sub
    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        RaiseEvent ClickEmail()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        RaiseEvent ClickHelp()
    End Sub
    Private Sub Help_Requested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops the default F1 processing, so F1 behaves like the Help
        ' button.
        hlpevent.Handled = True
        RaiseEvent ClickHelp()
    End Sub
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        RaiseEvent ClickNext()
    End Sub
    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        RaiseEvent ClickPrevious()
    End Sub


End Class
End Namespace
