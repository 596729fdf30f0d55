Namespace RenbeTix
Partial Public Class frmRcMod
	Inherits System.Windows.Forms.Form

	Friend WithEvents txtAddressStreet1 As System.Windows.Forms.TextBox
	Friend WithEvents txtPersonalRace As System.Windows.Forms.TextBox
	Friend WithEvents lblPersonalRace As System.Windows.Forms.Label
	Friend WithEvents txtPersonalMobilePhone As System.Windows.Forms.TextBox
	Friend WithEvents lblPersonalMobilePhone As System.Windows.Forms.Label
	Friend WithEvents btnNotesPrint As System.Windows.Forms.Button
	Friend WithEvents btnNotesNew As System.Windows.Forms.Button
	Friend WithEvents txtNotes As System.Windows.Forms.TextBox
	Friend WithEvents lblAddressStreet2 As System.Windows.Forms.Label
	Friend WithEvents lblAddressStreet1 As System.Windows.Forms.Label
	Friend WithEvents grpGroups As System.Windows.Forms.GroupBox
	Friend WithEvents chkGroupD As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupB As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupF As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupH As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupE As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupA As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupC As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupG As System.Windows.Forms.CheckBox
	Friend WithEvents btnCmpDelete As System.Windows.Forms.Button
	Friend WithEvents btnCmpModify As System.Windows.Forms.Button
	Friend WithEvents btnCmpAdd As System.Windows.Forms.Button
	Friend WithEvents lsvCmp As System.Windows.Forms.ListView
	Friend WithEvents colCompensation As System.Windows.Forms.ColumnHeader
	Friend WithEvents colRate As System.Windows.Forms.ColumnHeader
	Friend WithEvents colId As System.Windows.Forms.ColumnHeader
	Friend WithEvents btnTaxDelete As System.Windows.Forms.Button
	Friend WithEvents btnTaxModify As System.Windows.Forms.Button
	Friend WithEvents btnTaxAdd As System.Windows.Forms.Button
	Friend WithEvents lsvTax As System.Windows.Forms.ListView
	Friend WithEvents colName As System.Windows.Forms.ColumnHeader
	Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
	Friend WithEvents btnDedDelete As System.Windows.Forms.Button
	Friend WithEvents btnDedModify As System.Windows.Forms.Button
	Friend WithEvents btnDedAdd As System.Windows.Forms.Button
	Friend WithEvents lsvDed As System.Windows.Forms.ListView
	Friend WithEvents colDeduction As System.Windows.Forms.ColumnHeader
	Friend WithEvents colDedRate As System.Windows.Forms.ColumnHeader
	Friend WithEvents rptDDDown As RenbeTix.Controls.RepeatButton
	Friend WithEvents rptDDUp As RenbeTix.Controls.RepeatButton
	Friend WithEvents btnDDDelete As System.Windows.Forms.Button
	Friend WithEvents btnDDModify As System.Windows.Forms.Button
	Friend WithEvents btnDDAdd As System.Windows.Forms.Button
	Friend WithEvents lsvDD As System.Windows.Forms.ListView
	Friend WithEvents colACH As System.Windows.Forms.ColumnHeader
	Friend WithEvents colAccount As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents grpJobJX As System.Windows.Forms.GroupBox
	Friend WithEvents cboJobJ3 As System.Windows.Forms.ComboBox
	Friend WithEvents lblJobJ3 As System.Windows.Forms.Label
	Friend WithEvents cboJobJ2 As System.Windows.Forms.ComboBox
	Friend WithEvents lblJobJ2 As System.Windows.Forms.Label
	Friend WithEvents chkJob As System.Windows.Forms.CheckBox
	Friend WithEvents cboJobJ1 As System.Windows.Forms.ComboBox
	Friend WithEvents lblJobJ1 As System.Windows.Forms.Label
	Friend WithEvents grpJobDp As System.Windows.Forms.GroupBox
	Friend WithEvents cboJobDp As System.Windows.Forms.ComboBox
	Friend WithEvents lblJobDp As System.Windows.Forms.Label
	Friend WithEvents tabJobs As System.Windows.Forms.TabPage
	Friend WithEvents tabCustom As System.Windows.Forms.TabPage
	Friend WithEvents customInput7 As RenbeTix.Controls.CustomInput
	Friend WithEvents customInput6 As RenbeTix.Controls.CustomInput
End Class
End Namespace
