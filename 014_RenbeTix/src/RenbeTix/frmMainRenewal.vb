Namespace RenbeTix
Public Class frmMainRenewal

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub   'New

    Private Sub frmMainRenewal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'set the labels
        Me.lblVerbiage1.Text = "This edition of RenbeTix Payroll can only be used in 2009!"
        ' The + binds tighter than &, so the year is added before joining: 2009 + 1 gives "The
        ' 2010 edition".
        Me.lblVerbiage2.Text = "The " & CInt("2009") + 1 & " edition will be shipped during the last two weeks of December.  Please renew your subscription by December 10."

    End Sub

    Private Sub lnk_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked

        'launch the renewal page on the website

        Call System.Diagnostics.Process.Start("http://www.payroll-vendor.example/renewal.asp")

    End Sub

    ''' <summary>
    ''' Runs on every close, including the Close button and Esc, so the checkbox state is always
    ''' stored.
    ''' </summary>
    Private Sub frmMainRenewal_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'save the state, according to the value of the checkbox
        Reports.AppState.Program.OpeningState.SuppressRenewal = Me.chk.Checked
        Reports.AppState.Program.OpeningState.Save()

    End Sub
End Class
End Namespace
