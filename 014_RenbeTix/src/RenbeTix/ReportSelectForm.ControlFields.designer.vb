Namespace RenbeTix
    Partial Class ReportSelectForm
        Inherits System.Windows.Forms.Form

    #Region " Windows Form Designer generated code "

        Friend WithEvents _departmentOverviewButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _dpJobCodeOverviewButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _dpUser0Button As RenbeTix.Controls.ReportButton
        Friend WithEvents _dpUser1Button As RenbeTix.Controls.ReportButton
        Friend WithEvents _dpUser2Button As RenbeTix.Controls.ReportButton
        Friend WithEvents _dpUser3Button As RenbeTix.Controls.ReportButton
        Friend WithEvents _dpUser4Button As RenbeTix.Controls.ReportButton
        Friend WithEvents _dpUser5Button As RenbeTix.Controls.ReportButton
        Friend WithEvents _dnRetirementButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _localTaxButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _generalLedgerDeptButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _educationButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _timeTab As System.Windows.Forms.TabPage
        Friend WithEvents _timeDatesButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _dailyDetailButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _employeeDetailButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _timeSummaryButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _certifiedPayrollButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _coAddressButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _rmBillingButton As RenbeTix.Controls.ReportButton
        Friend WithEvents _remoteTab As System.Windows.Forms.TabPage
        Friend WithEvents _remoteListView As System.Windows.Forms.ListView
        Friend WithEvents _remoteDeleteButton As System.Windows.Forms.Button
        Friend WithEvents _idColumnHeader As System.Windows.Forms.ColumnHeader
        Friend WithEvents _periodColumnHeader As System.Windows.Forms.ColumnHeader
        Friend WithEvents _titleColumnHeader As System.Windows.Forms.ColumnHeader
        Friend WithEvents _remoteSelectAllLink As System.Windows.Forms.LinkLabel
    #End Region

    End Class
End Namespace
