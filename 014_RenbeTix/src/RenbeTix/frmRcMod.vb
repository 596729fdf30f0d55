' Declares the state and controls of a Windows Forms form that holds a Reports.Recipient. The
' state is one recipient reference, two integer counters and a set of Boolean flags, many of them
' paired per section as Dirty, Loaded or Enabled. The controls are panels, labels, text boxes,
' combo boxes, check boxes, radio buttons, date pickers, custom input slots, tab pages and a print
' document. Control names carry section prefixes such as Account, Status, DD and Custom. Every
' control is declared WithEvents, so handlers can bind to its events with Handles clauses.
Namespace RenbeTix
Partial Public Class frmRcMod
    Inherits Form

#Region "Variables"

    ''' <summary>
    ''' The only record reference the form keeps. It has no initializer, so it is Nothing until code
    ''' assigns it.
    ''' </summary>
    Private _recipient As Reports.Recipient
    Private _canEdit As Boolean
    Private _canPrint As Boolean
    ''' <summary>
    ''' Neither integer field has an initializer, so both start at 0.
    ''' </summary>
    Private _lastIndex As Integer
    Private _ddRowCounter As Integer
    Private _isPayrollLocked As Boolean
    ''' <summary>
    ''' Most of these section flags have a matching Loaded or Enabled flag further down. None has an
    ''' initializer, so every Boolean here starts False.
    ''' </summary>
    Private _addressDirty As Boolean
    Private _contactDirty As Boolean
    Private _accountDirty As Boolean
    Private _compDirty As Boolean
    Private _taxDirty As Boolean
    Private _isRecordSelected As Boolean
    Private _dedDirty As Boolean
    Private _ddDirty As Boolean
    Private _isCompensationEnabled As Boolean
    Private _customDirty As Boolean
    Private _isStatusEnabled As Boolean
    Private _addressLoaded As Boolean
    Private _isPrinterReady As Boolean
    Private _accountLoaded As Boolean
    Private _compNeedsRefresh As Boolean
    ''' <summary>
    ''' These two flags are not tied to one section, unlike the per-section Dirty flags around them.
    ''' </summary>
    Private _isDirty As Boolean
    Private _isFormDirty As Boolean
    Private _dedLoaded As Boolean
    Private _isPersonalEnabled As Boolean
    Private _isJobsEnabled As Boolean
    Private _customLoaded As Boolean
    Private _isGroupsEnabled As Boolean
    Private _capitalizeNames As Boolean
    Private _isInitialized As Boolean

#End Region

#Region "Controls"

    ''' <summary>
    ''' This field is Private, while the other controls are Friend and so reachable from anywhere in
    ''' the assembly. Being WithEvents, its printing events such as PrintPage can be handled with
    ''' Handles clauses.
    ''' </summary>
    Private WithEvents mo_PDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents pnlCmpSize As Panel
    Friend WithEvents pnlTaxSize As Panel
    Friend WithEvents pnlDedSize As Panel
    Friend WithEvents pnlDDSize As Panel
    Friend WithEvents pnlAccountR1 As Panel
    Friend WithEvents txtAccountFirstYear As TextBox
    Friend WithEvents lblAccount1stYear As Label
    Friend WithEvents cboStatusSpecial As ComboBox
    Friend WithEvents chkStatusSpecial As CheckBox
    Friend WithEvents grpDDEntryClass As GroupBox
    ''' <summary>
    ''' Radio buttons are mutually exclusive only with others that share the same parent container.
    ''' </summary>
    Friend WithEvents rdoDD_CCD As RadioButton
    Friend WithEvents rdoDD_PPD As RadioButton
    ''' <summary>
    ''' Typed as IContainer, which can hold components so they are disposed together.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Slot controls come from RenbeTix.Controls rather than the standard Windows Forms set.
    ''' </summary>
    Friend WithEvents CustomInputSlot5 As RenbeTix.Controls.CustomInput
    Friend WithEvents CustomInputSlot4 As RenbeTix.Controls.CustomInput
    Friend WithEvents CustomInputSlot3 As RenbeTix.Controls.CustomInput
    Friend WithEvents CustomInputSlot2 As RenbeTix.Controls.CustomInput
    Friend WithEvents CustomInputSlot0 As RenbeTix.Controls.CustomInput
    Friend WithEvents CustomInputSlot1 As RenbeTix.Controls.CustomInput
    Friend WithEvents lblCustom7 As Label
    Friend WithEvents lblCustom6 As Label
    Friend WithEvents lblCustom5 As Label
    Friend WithEvents lblCustom4 As Label
    Friend WithEvents lblCustom3 As Label
    Friend WithEvents lblCustom2 As Label
    Friend WithEvents lblCustom1 As Label
    Friend WithEvents lblCustom0 As Label
    Friend WithEvents tabAccount As TabPage
    Friend WithEvents grpStatusState As GroupBox
    Friend WithEvents lblStatusStateFiling As Label
    Friend WithEvents cboStatusStateFiling As ComboBox
    Friend WithEvents lblStatusCurrentState As Label
    Friend WithEvents txtStatusExemptionsB As TextBox
    Friend WithEvents lblStatusExemptionsB As Label
    Friend WithEvents txtStatusExemptionsA As TextBox
    Friend WithEvents lblStatusExemptionsA As Label
    Friend WithEvents lblStatusState As Label
    Friend WithEvents cboStatusState As ComboBox
    Friend WithEvents grpStatusFederal As GroupBox
    Friend WithEvents lblStatusFedFiling As Label
    Friend WithEvents cboStatusFedFiling As ComboBox
    Friend WithEvents txtStatusFedExemptions As TextBox
    Friend WithEvents lblStatusFedExemptions As Label
    Friend WithEvents tabStatus As TabPage
    Friend WithEvents txtAccountCkMemo As TextBox
    Friend WithEvents lblAccountCkMemo As Label
    Friend WithEvents cboAccountPayFrom As ComboBox
    Friend WithEvents lblAccountPayFrom As Label
    Friend WithEvents dtpAccountStart As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAccountStart As Label
    Friend WithEvents txtAccountNumber As TextBox
    Friend WithEvents lblAccountNumber As Label
    Friend WithEvents txtAccountTitle As TextBox
    Friend WithEvents lblAccountTitle As Label
    Friend WithEvents pnlAccountMISC As Panel
    Friend WithEvents pnlAccountR As Panel
    Friend WithEvents lblAccountFrequency As Label
    Friend WithEvents cboAccountFrequency As ComboBox
    Friend WithEvents lblAccountCodes As Label
    Friend WithEvents chkAccountIRASEPSIMPLE As CheckBox
    Friend WithEvents txtAccountDistributionCodes As TextBox
    Friend WithEvents grpAccountTermination As GroupBox
    Friend WithEvents lblAccountTerminated As Label
    Friend WithEvents chkAccountTerminated As CheckBox
    Friend WithEvents dtpAccountTerminated As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAccountReason As Label
    Friend WithEvents txtAccountReason As TextBox
    ''' <summary>
    ''' A ColumnHeader is used by a ListView in Details view to title one column.
    ''' </summary>
    Friend WithEvents colIndex As ColumnHeader

#End Region

End Class
End Namespace
