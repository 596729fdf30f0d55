Namespace RenbeTix
Partial Class Form1099Selection
    Inherits System.Windows.Forms.Form

    Friend WithEvents rpbMN_Terminated As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User5 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User4 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_JobCodeOverview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_DepartmentOverview As RenbeTix.Controls.ReportButton
    Friend WithEvents tabDepartment As System.Windows.Forms.TabPage
    Friend WithEvents tabPayDate As System.Windows.Forms.TabPage
    Friend WithEvents rpbPD_GeneralLedger_Dept As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoAddress As RenbeTix.Controls.ReportButton
End Class
End Namespace
