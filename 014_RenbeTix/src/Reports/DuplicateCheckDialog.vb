' Asks whether an already printed check should be reprinted under a new number. Each button only
' sets DialogResult, which closes the form when it is shown with ShowDialog and hands the value
' back to the caller.
Namespace Reports
    Partial Friend Class DuplicateCheckDialog

        Friend Sub New(ByVal checkNumber As String, ByVal payeeName As String, ByVal newCheckNumber As String)
            MyBase.New()
            '--- This call is required by the Windows Form Designer.
            InitializeComponent()

            Dim message As String
            ' The label shows the old number and the payee, then, after a blank line, the question
            ' with the new number.
            message = "Check number " & checkNumber & " to '" & payeeName & "'" & vbCrLf
            message &= "has already been printed." & vbCrLf & vbCrLf
            message &= "Do you want to reprint it as check number " & newCheckNumber & "?"
            lblNow.Text = message
        End Sub

        Private Sub btnYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYes.Click
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        End Sub

        Private Sub btnAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAll.Click
            ' The All button reports Retry, since DialogResult has no All value, so a caller must
            ' treat Retry as this button's answer.
            Me.DialogResult = System.Windows.Forms.DialogResult.Retry
        End Sub

        Private Sub btnNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNo.Click
            Me.DialogResult = System.Windows.Forms.DialogResult.No
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End Sub
    End Class
End Namespace
