Namespace RenbeTix
Public Class StackMenuItem
    Inherits System.Windows.Forms.MenuItem

    Dim iMenuId As Integer 'The unique identifier for this report 

    Public Sub New(ByVal as_Text As String, ByVal ai_Id As Integer)

        MyBase.New()

        Me.Text = as_Text
        Me.iMenuId = ai_Id

    End Sub

    'handles the menu click and prints the report stack
    Private Sub OnClick(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click

        Dim rpt As clsRpStack
        Dim cReportConstant As Reports.StackPrintJob

        ' Prints only when every open form could be cleared; otherwise the click does nothing.
        If clsCMain.ClearAllForms() = True Then
            ' The menu id picks which saved report stack to print.
            rpt = New clsRpStack(Me.iMenuId)
            cReportConstant = New Reports.StackPrintJob(rpt)
            cReportConstant.Print(False)
        End If

    End Sub    ' OnClick 

End Class
End Namespace
