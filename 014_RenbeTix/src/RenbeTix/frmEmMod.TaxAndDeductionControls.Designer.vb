Namespace RenbeTix
Partial Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents colLvType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLvAccrue As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLvRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtEmployBadge As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployEval As System.Windows.Forms.Label
    Friend WithEvents lblEmployRaise As System.Windows.Forms.Label
    Friend WithEvents lblEmployHired As System.Windows.Forms.Label
    Friend WithEvents dtpEmployHired As RenbeTix.Controls.DatePicker
    Friend WithEvents dtpEmployRaise As RenbeTix.Controls.DatePicker
    Friend WithEvents dtpEmployEval As RenbeTix.Controls.DatePicker
    Friend WithEvents btnTaxDelete As System.Windows.Forms.Button
    Friend WithEvents btnTaxModify As System.Windows.Forms.Button
    Friend WithEvents btnTaxAdd As System.Windows.Forms.Button
    Friend WithEvents lsvTax As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpTax As System.Windows.Forms.GroupBox
    Friend WithEvents chkTaxFederal As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxState As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxLocal As System.Windows.Forms.CheckBox
    Friend WithEvents lblRetireAccount As System.Windows.Forms.Label
    Friend WithEvents txtRetireAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblRetireEligible As System.Windows.Forms.Label
    Friend WithEvents dtpRetireEnrollment As RenbeTix.Controls.DatePicker
    Friend WithEvents txtAddressStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressStreet2 As System.Windows.Forms.Label
    Friend WithEvents lblAddressStreet1 As System.Windows.Forms.Label
    Friend WithEvents grpStatusFederal As System.Windows.Forms.GroupBox
    Friend WithEvents lblStatusFedExemptions As System.Windows.Forms.Label
    Friend WithEvents txtStatusFedExemptions As System.Windows.Forms.TextBox
    Friend WithEvents grpStatusState As System.Windows.Forms.GroupBox
    Friend WithEvents cboStatusState As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatusState As System.Windows.Forms.Label
    Friend WithEvents lblStatusExemptionsA As System.Windows.Forms.Label
    Friend WithEvents txtStatusExemptionsA As System.Windows.Forms.TextBox
    Friend WithEvents txtStatusExemptionsB As System.Windows.Forms.TextBox
    Friend WithEvents lblStatusExemptionsB As System.Windows.Forms.Label
    Friend WithEvents lblStatusCurrentState As System.Windows.Forms.Label
    Friend WithEvents lblStatusFedFiling As System.Windows.Forms.Label
    Friend WithEvents lblStatusStateFiling As System.Windows.Forms.Label
    Friend WithEvents cboStatusStateFiling As System.Windows.Forms.ComboBox
    Friend WithEvents cboStatusFedFiling As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDedDelete As System.Windows.Forms.Button
    Friend WithEvents btnDedModify As System.Windows.Forms.Button
    Friend WithEvents btnDedAdd As System.Windows.Forms.Button
    Friend WithEvents lsvDed As System.Windows.Forms.ListView
    Friend WithEvents colDeduction As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDedRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDDDelete As System.Windows.Forms.Button
    Friend WithEvents btnDDModify As System.Windows.Forms.Button
    Friend WithEvents btnDDAdd As System.Windows.Forms.Button
    Friend WithEvents colACH As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAccount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvDD As System.Windows.Forms.ListView
    Friend WithEvents rptDDDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptDDUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents lsvEd As System.Windows.Forms.ListView
    Friend WithEvents _colEdLabel As System.Windows.Forms.ColumnHeader
#End Region

End Class
End Namespace
