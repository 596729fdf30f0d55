' Declares the fields of a Windows Forms form: a public date, a Reports.Employee reference, a page
' counter, a set of Boolean flags, a PrintDocument and the form's controls. Every flag starts as
' False and the counter as zero until code assigns them. The WithEvents declarations let methods
' declared with Handles clauses receive events from these objects. The form declares no methods of
' its own here, so no call order is set.
Namespace RenbeTix
Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public, so code outside the form can read or set it; until assigned it holds the Date
    ''' default, midnight on 1 January of year 1.
    ''' </summary>
    Public gd_DateRaise As Date

#Region " Windows Form Designer generated code "

#Region " Declarations "
    ''' <summary>
    ''' Starts as Nothing, so any code that reads its members needs an Employee assigned first.
    ''' </summary>
    Private _employee As Reports.Employee
    ''' <summary>
    ''' Starts at zero.
    ''' </summary>
    Private _currentPage As Int32

    ''' <summary>
    ''' These Boolean flags all start as False; the form only ever sees True after code sets one.
    ''' </summary>
    Private _basicDirty As Boolean
    Private _addressChanged As Boolean
    Private _isPrinting As Boolean
    Private _employmentDirty As Boolean

    ''' <summary>
    ''' One Dim line declaring five separate Booleans, each False by default.
    ''' </summary>
    Private _balanceChanged, _benefitsPending, _deductionsChanged, _fedStatusPending, _deductionsChanged2 As Boolean
    Private _isFedAlien As Boolean
    ''' <summary>
    ''' Four more Booleans on one line, also False until set.
    ''' </summary>
    Private _directDepositDirty, _isSeasonal, _customDirty, _changedSinceSave As Boolean

    Private _earningsChanged As Boolean
    Private _isFormatting As Boolean
    Private _detailsChanged As Boolean

    Private _isPayChanged As Boolean

#End Region

    ' ----- Printing Document
    Private WithEvents mo_PDoc As System.Drawing.Printing.PrintDocument

#Region " Fields "
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls, not just this form.
    ''' </summary>
    Friend WithEvents pnlLvSize As System.Windows.Forms.Panel
    Friend WithEvents pnlIncSize As System.Windows.Forms.Panel
    Friend WithEvents pnlTaxSize As System.Windows.Forms.Panel
    Friend WithEvents pnlDedSize As System.Windows.Forms.Panel
    Friend WithEvents pnlEdSize As System.Windows.Forms.Panel
    Friend WithEvents pnlDDSize As System.Windows.Forms.Panel
    Friend WithEvents tabTermination As System.Windows.Forms.TabPage
    Friend WithEvents txtTerminationReason As System.Windows.Forms.TextBox
    Friend WithEvents lblTerminationReason As System.Windows.Forms.Label
    Friend WithEvents chkTermination As System.Windows.Forms.CheckBox
    Friend WithEvents lblTerminationDate As System.Windows.Forms.Label
    ''' <summary>
    ''' Uses the project's own DatePicker type, not the standard DateTimePicker, so its members come
    ''' from RenbeTix.Controls.
    ''' </summary>
    Friend WithEvents dtpTerminationDate As RenbeTix.Controls.DatePicker
    Friend WithEvents chkStatusSpecial As System.Windows.Forms.CheckBox
    Friend WithEvents cboStatusSpecial As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' An ErrorProvider shows an icon and message beside a control when an error string is set for
    ''' that control, and an empty string clears it.
    ''' </summary>
    Friend WithEvents erp As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Private, unlike the controls, so only the form itself can reach this container.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
#End Region

#End Region

    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblMiddleName As System.Windows.Forms.Label
    Friend WithEvents txtMiddleName As System.Windows.Forms.TextBox
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents lblSuffix As System.Windows.Forms.Label
    Friend WithEvents lblEmNumber As System.Windows.Forms.Label
    Friend WithEvents txtEmNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblSSAN As System.Windows.Forms.Label
    Friend WithEvents txtSSAN As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboPrefix As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Holds the tab pages declared below, and its selected tab decides which page is shown.
    ''' </summary>
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabAddress As System.Windows.Forms.TabPage
    Friend WithEvents tabEmployment As System.Windows.Forms.TabPage
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cboSuffix As System.Windows.Forms.ComboBox
    Friend WithEvents tabIncomes As System.Windows.Forms.TabPage
    Friend WithEvents tabTaxes As System.Windows.Forms.TabPage
    Friend WithEvents tabStatus As System.Windows.Forms.TabPage
    Friend WithEvents tabDeductions As System.Windows.Forms.TabPage
    Friend WithEvents tabLeave As System.Windows.Forms.TabPage
    Friend WithEvents tabDirectDeposit As System.Windows.Forms.TabPage
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents tabCustom As System.Windows.Forms.TabPage
    Friend WithEvents tabEducation As System.Windows.Forms.TabPage
    Friend WithEvents lblAddressCity As System.Windows.Forms.Label
    ''' <summary>
    ''' A RenbeTix.Controls type, declared WithEvents like the standard controls.
    ''' </summary>
    Friend WithEvents usrAddressState As RenbeTix.Controls.StatePicker
    Friend WithEvents lblAddressState As System.Windows.Forms.Label
    Friend WithEvents txtAddressPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressPostalCode As System.Windows.Forms.Label
    Friend WithEvents txtAddressCity As System.Windows.Forms.TextBox
    Friend WithEvents btnAddressAdvanced As System.Windows.Forms.Button
    Friend WithEvents tabPersonal As System.Windows.Forms.TabPage
    Friend WithEvents lblPersonalHomePhone As System.Windows.Forms.Label
    Friend WithEvents txtPersonalHomePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalSpouseName As System.Windows.Forms.Label
    Friend WithEvents lblPersonalEmergencyPhone As System.Windows.Forms.Label
    ''' <summary>
    ''' The only ColumnHeader declared in the form.
    ''' </summary>
    Friend WithEvents col0 As System.Windows.Forms.ColumnHeader
End Class
End Namespace
