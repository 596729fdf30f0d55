Namespace RenbeTix
Partial Class frmExSetup
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents chkPy As System.Windows.Forms.CheckBox
	Friend WithEvents grpQuicken As System.Windows.Forms.GroupBox
	Friend WithEvents btnPy As System.Windows.Forms.Button
	Friend WithEvents btnDpoTax As System.Windows.Forms.Button
	Friend WithEvents btnDpoDed As System.Windows.Forms.Button
	Friend WithEvents btnPa As System.Windows.Forms.Button
	Friend WithEvents cboQuicken_NameFormat As System.Windows.Forms.ComboBox
	Friend WithEvents cboQuicken_DateFormat As System.Windows.Forms.ComboBox
	Friend WithEvents grpMoney As System.Windows.Forms.GroupBox
	Friend WithEvents lblQuicken_Data As System.Windows.Forms.Label
	Friend WithEvents cboQuicken_Data As System.Windows.Forms.ComboBox
	Friend WithEvents lblQuicken_NameFormat As System.Windows.Forms.Label
	Friend WithEvents lblQuicken_DateFormat As System.Windows.Forms.Label
	Friend WithEvents cboMoney_DateFormat As System.Windows.Forms.ComboBox
	Friend WithEvents lblMoney_DateFormat As System.Windows.Forms.Label
	Friend WithEvents cboMoney_NameFormat As System.Windows.Forms.ComboBox
	Friend WithEvents lblMoney_NameFormat As System.Windows.Forms.Label
	Friend WithEvents cboMoney_Data As System.Windows.Forms.ComboBox
	Friend WithEvents lblMoney_Data As System.Windows.Forms.Label
	Friend WithEvents chkDpoTax As System.Windows.Forms.CheckBox
	Friend WithEvents chkDpoDed As System.Windows.Forms.CheckBox
	Friend WithEvents chkPa As System.Windows.Forms.CheckBox
	Friend WithEvents grpQuickBooks As System.Windows.Forms.GroupBox
	Friend WithEvents btnPrint As System.Windows.Forms.Button
	Friend WithEvents cboQuickBooks_NameFormat As System.Windows.Forms.ComboBox
	Friend WithEvents lblQuickBooks_NameFormat As System.Windows.Forms.Label
	Friend WithEvents chkQuickBooks_Reversing As System.Windows.Forms.CheckBox
	Friend WithEvents grpCharter As System.Windows.Forms.GroupBox
	Friend WithEvents lblCharter As System.Windows.Forms.Label
	Friend WithEvents cboCharter As System.Windows.Forms.ComboBox
	Friend WithEvents grpCompUFloor As System.Windows.Forms.GroupBox
	Friend WithEvents lblCompUFloor_CompanyNumber As System.Windows.Forms.Label
	Friend WithEvents txtCompUFloor_CompanyNumber As System.Windows.Forms.TextBox
	Friend WithEvents txtCompUFloor_StoreNumber As System.Windows.Forms.TextBox
	Friend WithEvents lblCompUFloor_StoreNumber As System.Windows.Forms.Label
	Friend WithEvents grpP21_Acclaim As System.Windows.Forms.GroupBox
	Friend WithEvents chkP21_Acclaim As System.Windows.Forms.CheckBox
	Friend WithEvents lblP21_Acclaim As System.Windows.Forms.Label
	Friend WithEvents txtP21_Acclaim As System.Windows.Forms.TextBox
	Friend WithEvents rdoP21_Acclaim_Negative As System.Windows.Forms.RadioButton
	Friend WithEvents rdoP21_Acclaim_Positive As System.Windows.Forms.RadioButton
    Friend WithEvents grpCustom As System.Windows.Forms.GroupBox
    Friend WithEvents chkCustom_Name As System.Windows.Forms.CheckBox
    Friend WithEvents rdoCustom_Overwrite As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCustom_Append As System.Windows.Forms.RadioButton
    Friend WithEvents chkCustom_SSAN As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustom_Number As System.Windows.Forms.CheckBox
    Friend WithEvents cboCustom_Date As System.Windows.Forms.ComboBox
    Friend WithEvents lblCustom_Date As System.Windows.Forms.Label
    Friend WithEvents cboCustom_Name As System.Windows.Forms.ComboBox
    Friend WithEvents lblCustom_Name As System.Windows.Forms.Label
    Friend WithEvents chkCustom_Reversing As System.Windows.Forms.CheckBox
    Friend WithEvents grpCaltaNorSolutions As System.Windows.Forms.GroupBox
    Friend WithEvents chkCaltaNor_Reversing As System.Windows.Forms.CheckBox
    Friend WithEvents rdoCaltaNor_Append As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCaltaNor_Overwrite As System.Windows.Forms.RadioButton
    Friend WithEvents lblCaltaNor_Allocate As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cboCaltaNor_Name As System.Windows.Forms.ComboBox
    Friend WithEvents lblCaltaNor_Name As System.Windows.Forms.Label
    Friend WithEvents rdoCaltaNor_Name As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCaltaNor_Number As System.Windows.Forms.RadioButton
    Friend WithEvents cboCaltaNor_Allocate As System.Windows.Forms.ComboBox
    Friend WithEvents grpUniversal As System.Windows.Forms.GroupBox
    Friend WithEvents chkExpand_Reversing As System.Windows.Forms.CheckBox
    Friend WithEvents rdoExpand_Append As System.Windows.Forms.RadioButton
    Friend WithEvents rdoExpand_Overwrite As System.Windows.Forms.RadioButton
    Friend WithEvents chkExpand_IncludeHeader As System.Windows.Forms.CheckBox
    Friend WithEvents txtCaltaNor_NoJob As System.Windows.Forms.TextBox
    Friend WithEvents lblCaltaNor_NoJob As System.Windows.Forms.Label
    Friend WithEvents btnExpand_FileMarker As System.Windows.Forms.Button
	Friend WithEvents chkCustom_Net As System.Windows.Forms.CheckBox
#End Region

End Class
End Namespace
