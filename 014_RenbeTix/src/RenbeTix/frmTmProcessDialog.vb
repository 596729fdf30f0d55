Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Asked by frmTmProcess when the timesheet period is longer than an employee's pay frequency
''' allows. Result is Yes/YesToAll (process anyway), No/NoToAll (skip) or Cancel (stop).
''' </summary>
Public Class frmTmProcessDialog

    Private me_Result As frmTmProcess.ppProcessContinue = frmTmProcess.ppProcessContinue.Cancel

    Public Sub New(ByVal as_Employee As String, ByVal as_Frequency As String, ByVal as_Period As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lblMessage.Text = as_Employee & vbNewLine & vbNewLine & _
            "The period " & as_Period & " is longer than this employee's pay frequency (" & as_Frequency & ") allows." & _
            vbNewLine & vbNewLine & "Do you want to process this employee's timesheet data anyway?"
    End Sub

    ReadOnly Property Result() As frmTmProcess.ppProcessContinue
        Get
            Return me_Result
        End Get
    End Property

    Private Sub Answer(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYes.Click, btnYesToAll.Click, btnNo.Click, btnNoToAll.Click, btnCancel.Click
        If sender Is btnYes Then
            me_Result = frmTmProcess.ppProcessContinue.Yes
        ElseIf sender Is btnYesToAll Then
            me_Result = frmTmProcess.ppProcessContinue.YesToAll
        ElseIf sender Is btnNo Then
            me_Result = frmTmProcess.ppProcessContinue.No
        ElseIf sender Is btnNoToAll Then
            me_Result = frmTmProcess.ppProcessContinue.NoToAll
        Else
            me_Result = frmTmProcess.ppProcessContinue.Cancel
        End If
        Me.Close()
    End Sub

End Class
End Namespace
