Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Asked by frmPyMod before deleting a payroll record that has a check number, a printed check,
''' processed direct deposit or exported data (the record's ModifyText). DialogResult is
''' Delete_Renamed (put the record on hold), Save (void it and reissue) or Cancel.
''' </summary>
Public Class frmPyModDelete

    Private me_Result As cEnum.PayrollSequence = cEnum.PayrollSequence.Cancel

    Public Sub New(ByVal as_Text As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lblMessage.Text = as_Text & vbNewLine & vbNewLine & _
            "Delete removes this record.  Reissue voids this record and enters it again as a new check."
    End Sub

    Public Shadows Property DialogResult() As cEnum.PayrollSequence
        Get
            Return me_Result
        End Get
        Set(ByVal Value As cEnum.PayrollSequence)
            me_Result = Value
        End Set
    End Property

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        me_Result = cEnum.PayrollSequence.Delete_Renamed
        Me.Close()
    End Sub

    Private Sub btnReissue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReissue.Click
        me_Result = cEnum.PayrollSequence.Save
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        me_Result = cEnum.PayrollSequence.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
