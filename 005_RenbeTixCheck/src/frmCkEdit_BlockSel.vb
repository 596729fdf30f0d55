' Shows a list of block kinds, each pairing a label with an integer code, and preselects the first
' one. The two handwritten kinds are listed only when the HandWriting program feature is on. OK
' and Cancel only set DialogResult and close the form, so a caller can tell a confirmed choice
' from a cancelled one.
Option Explicit On
Option Strict On

Imports RenbeTix.Support

Public Class frmCkEdit_BlockSel

#Region "   —  Form Support Routines  —  "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens the form 300 pixels right of and 100 pixels below the primary form's top-left
        ' corner.
        Me.Left = fo_Core.fPrimary.Left + 300
        Me.Top = fo_Core.fPrimary.Top + 100
        ' The list box shows each item's Display member as its text.
        lst.DisplayMember = "Display"
        ' The codes do not follow list order (Z-Fold Check is 7 but Z-Fold Stub is 6), so a choice
        ' should be read by its code, not by its index.
        lst.Items.Add(New cListItem("Standard Check Block", 1))
        lst.Items.Add(New cListItem("Standard Stub Block", 2))
        lst.Items.Add(New cListItem("Standard Message Block", 4))
        lst.Items.Add(New cListItem("Standard Setup Data Block", 9))
        lst.Items.Add(New cListItem("Z-Fold Check Block", 7))
        lst.Items.Add(New cListItem("Z-Fold Stub Block", 6))
        lst.Items.Add(New cListItem("Z-Fold Address Block", 8))
        If fo_Program.Feature(cEnum.ProgramFeature.HandWriting) Then
            lst.Items.Add(New cListItem("Handwritten Check Block", 10))
            lst.Items.Add(New cListItem("Handwritten Stub Block", 11))
        End If
        ' Preselecting the first item means a selection exists even if OK is pressed right away.
        lst.SelectedIndex = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        DoHelp()
    End Sub

    Private Sub Me_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        e.Handled = True
        DoHelp()
    End Sub

    Private Sub DoHelp()
        cGen.ShowHelpTopic(fo_Core.fPrimary, "CkStyleMod_BlockNew")
    End Sub
#End Region

End Class
