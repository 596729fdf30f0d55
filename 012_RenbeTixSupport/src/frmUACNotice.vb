''' <summary>
''' Shows a notice that closes on OK, and opens the "SysUAC" help topic either from its link or from
''' a help request, with both paths going through ShowHelp.
''' </summary>
Public Class frmUACNotice
    ''' <summary>
    ''' Form set in the constructor and passed to the help call.
    ''' </summary>
    Private maf_Primary As Form

    Public Sub New(ByVal af_Primary As Form)
        InitializeComponent()                           ' Required by designer
        maf_Primary = af_Primary                        ' Point to the parent form

    End Sub

    Private Sub btnOK_Click(ByVal bb_Sender As Object, ByVal be_E As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal bb_Sender As Object, ByVal ce_E As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ShowHelp()
    End Sub

    Private Sub frmUACNotice_HelpRequested(ByVal bb_Sender As Object, ByVal ce_E As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marks the request handled so it is not passed on to parent controls.
        ce_E.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(maf_Primary, "SysUAC")
    End Sub

End Class
