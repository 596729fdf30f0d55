Option Explicit On
Option Strict On

Imports RenbeTix.Support

Public Class frmCkEdit_BlockLayoutAdv
    Private wCkStyle As cCkStyle
#Region "   —  Form Support Routines  —  "
    Friend Sub New(ByVal initCkStyle As cCkStyle)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        wCkStyle = initCkStyle
    End Sub

    ''' <summary>
    ''' Slot0 to Slot2 fill txtBlock0 to txtBlock2, which the labels show as Block 1 to Block 3.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTitle.Text = wCkStyle.Title
        txtBlock0.Text = CStr(wCkStyle.Slot0)
        txtBlock1.Text = CStr(wCkStyle.Slot1)
        txtBlock2.Text = CStr(wCkStyle.Slot2)
    End Sub

    ''' <summary>
    ''' Only this handler writes to the style, so Cancel and the close box leave it unchanged.
    ''' DialogResult is not set here.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim li_Slot0, li_Slot1, li_Slot2 As Integer
        ' All three are converted before any is stored, so a box that is not a number changes
        ' nothing and the form stays open.
        Try
            li_Slot0 = CInt(txtBlock0.Text)
            li_Slot1 = CInt(txtBlock1.Text)
            li_Slot2 = CInt(txtBlock2.Text)
        Catch
            MessageBox.Show("Each block must be a number.", "Check Style", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        wCkStyle.Slot0 = li_Slot0
        wCkStyle.Slot1 = li_Slot1
        wCkStyle.Slot2 = li_Slot2
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        DoHelp()
    End Sub

    Private Sub Me_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking it handled stops the request from also reaching the parent.
        e.Handled = True
        DoHelp()
    End Sub

    Private Sub DoHelp()
        cGen.ShowHelpTopic(fo_Core.fPrimary, "CkStyleMod")
    End Sub

#End Region

End Class
