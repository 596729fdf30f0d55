Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Shown by frmPyMod.Fill when the pay date falls before a payroll record already entered for the
''' employee. DialogResult tells Fill what to do: Stop enters this record anyway, Next_Renamed
''' skips to the next employee, Modify goes back one, Continue closes the payroll entry.
''' </summary>
Public Class frmPyModSequence

    Private me_Result As cEnum.PayrollSequence = cEnum.PayrollSequence.Continue

    Public Sub New(ByVal ai_IdEm As Integer, ByVal ad_LastDate As Date, ByVal ad_PayDate As Date, ByVal ab_First As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lblMessage.Text = Reports.Employee.GetFormattedName(ai_IdEm, Reports.AppState.Company.NameFormat) & vbNewLine & vbNewLine & _
            "A payroll record dated " & Format(ad_LastDate, Reports.AppState.Company.DateFormat) & _
            " has already been entered for this employee.  Entering a record dated " & _
            Format(ad_PayDate, Reports.AppState.Company.DateFormat) & _
            " out of order may cause tax or deduction calculations to be incorrect."
        ' The first employee in the list has nowhere to go back to.
        btnBack.Enabled = Not ab_First
    End Sub

    Public Shadows Property DialogResult() As cEnum.PayrollSequence
        Get
            Return me_Result
        End Get
        Set(ByVal Value As cEnum.PayrollSequence)
            me_Result = Value
        End Set
    End Property

    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        me_Result = cEnum.PayrollSequence.Stop
        Me.Close()
    End Sub

    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        me_Result = cEnum.PayrollSequence.Next_Renamed
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        me_Result = cEnum.PayrollSequence.Modify
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        me_Result = cEnum.PayrollSequence.Continue
        Me.Close()
    End Sub

End Class
End Namespace
