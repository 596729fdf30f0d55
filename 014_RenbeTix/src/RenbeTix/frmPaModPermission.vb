Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
''' <summary>
''' Shown by frmPaMod.Fill when the user may not enter Form 1099 data for one of several
''' recipients. DialogResult is Proceed (skip), Back (go back) or Stop (close); GoNext is never
''' given, so the record is not entered.
''' </summary>
Public Class frmPaModPermission

    Private me_Result As PayrollSequence = PayrollSequence.Stop

    Public Sub New(ByVal ai_IdRc As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lblMessage.Text = Recipient.GetFormattedName(ai_IdRc, AppState.Company.NameFormat) & vbCrLf & vbCrLf & _
            "You do not have permission to enter or modify payroll data for this recipient.  See your administrator."
    End Sub

    Public Shadows Property DialogResult() As PayrollSequence
        Get
            Return me_Result
        End Get
        Set(ByVal Value As PayrollSequence)
            me_Result = Value
        End Set
    End Property

    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        me_Result = PayrollSequence.Proceed
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        me_Result = PayrollSequence.Back
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        me_Result = PayrollSequence.Stop
        Me.Close()
    End Sub

End Class
End Namespace
