Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Shown by frmPyMod.Fill when the user may not enter payroll for one of several employees. The
''' record can't be entered from here: DialogResult is Next_Renamed (skip), Modify (go back) or
''' Continue (close the payroll entry).
''' </summary>
Public Class frmPyModPermission

    Private me_Result As cEnum.PayrollSequence = cEnum.PayrollSequence.Continue

    Public Sub New(ByVal ai_IdEm As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lblMessage.Text = Reports.Employee.GetFormattedName(ai_IdEm, Reports.AppState.Company.NameFormat) & vbNewLine & vbNewLine & _
            "You do not have permission to enter or modify payroll data for this employee.  See your administrator."
    End Sub

    Public Shadows Property DialogResult() As cEnum.PayrollSequence
        Get
            Return me_Result
        End Get
        Set(ByVal Value As cEnum.PayrollSequence)
            me_Result = Value
        End Set
    End Property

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
