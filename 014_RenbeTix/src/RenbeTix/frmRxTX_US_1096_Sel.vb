' Lets the user choose which 1099 type the Form 1096 summary covers, restoring the last choice on
' load and saving the new one before building and showing the report. The bPreview flag ties OK to
' closing: Reports.AppState.FormStack is popped on close only if OK has not run the report.
Imports RenbeTix.Support.cEnum
Imports Reports.ReportPrinterBase

Namespace RenbeTix
Public Class frmRxTX_US_1096_Sel
    ''' <summary>
    ''' Stays True unless btnOK_Click completes, so Cancel or the window's close box pops the form
    ''' stack, while a completed OK does not.
    ''' </summary>
    Private bPreview As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call


    End Sub
    Private Sub frmRxTX_US_1096_Sel_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A stored value other than the four codes leaves all four buttons unchecked, and a later
        ' OK then falls through to "R".
        Dim sFormType As String = ReadDefaultSetting(RpIdentifier.RxTX_US_1096, "Type Selection", "MISC")

        If sFormType = "MISC" Then
            rdoMISC.Checked = True
        ElseIf sFormType = "DIV" Then
            rdoDIV.Checked = True
        ElseIf sFormType = "INT" Then
            InterestRadio.Checked = True
        ElseIf sFormType = "R" Then
            PensionRadio.Checked = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub frmRxTX_US_Sel_Closing(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If bPreview Then
            Reports.AppState.FormStack.Pop()
        End If

    End Sub
    Private Sub btnOK_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sFormType As String
        Dim RpTX_US_1096 As Reports.Form1096Report

        If rdoMISC.Checked Then
            sFormType = "MISC"
        ElseIf rdoDIV.Checked Then
            sFormType = "DIV"
        ElseIf InterestRadio.Checked Then
            sFormType = "INT"
        Else
            sFormType = "R"
        End If

        ' Saved before the report is built, because Form1096Report.BuildReportXml11 reads a "Type
        ' Selection" setting instead of taking the type as an argument.
        WriteSetting(RpIdentifier.RxTX_US_1096, "**", Nothing, 6, "Type Selection", sFormType)

        RpTX_US_1096 = New Reports.Form1096Report

        RpTX_US_1096.RunReport()

        bPreview = False
        Me.Close()
    End Sub

    Private Sub frmRxTX_US_1096_Sel_HelpRequested(ByVal Sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled skips the default help handling; the topic name is the same
        ' string as the report's FormTypeId.
        e.Handled = True

        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpTX1099_Form1096")
    End Sub
End Class
End Namespace
