Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' Asked by frmPaMod before deleting a Form 1099 record that has a check number, a printed check,
''' processed direct deposit or exported data (the record's ModifyText). DialogResult is Dlt,
''' Void or Cancel.
''' </summary>
Public Class frmPaModDelete

    Private me_Result As PayrollSequence = PayrollSequence.Cancel

    Public Sub New(ByVal as_Text As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lblMessage.Text = as_Text & vbCrLf & vbCrLf & _
            "Delete removes this record.  Void keeps the record and marks it void."
    End Sub

    Public Shadows Property DialogResult() As PayrollSequence
        Get
            Return me_Result
        End Get
        Set(ByVal Value As PayrollSequence)
            me_Result = Value
        End Set
    End Property

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        me_Result = PayrollSequence.Dlt
        Me.Close()
    End Sub

    Private Sub btnVoid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVoid.Click
        me_Result = PayrollSequence.Void
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        me_Result = PayrollSequence.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
