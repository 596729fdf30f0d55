' Declares the controls and a little private state of a Windows Forms technical support form, as
' one part of a partial class, so every part of the class reaches them by name. Apart from three
' private fields, each field is Friend WithEvents. That lets any method with a Handles clause on
' one of them be attached when the field is assigned, and detached when it is reassigned or set to
' Nothing. None of the fields has an initializer, so each one stays Nothing, or zero for the
' integers, until code assigns it.
#Region " Imports "

Imports System.Data.SqlClient

#End Region

Namespace RenbeTix

Partial Public Class frmTechSupport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both integers are declared in one statement, so both are Integer and both start at 0. Being
    ''' Private, only code inside frmTechSupport can read or change them.
    ''' </summary>
    Private _offsetLeftRight, _offsetUpDown As Integer
    ''' <summary>
    ''' Friend lets any code in the same assembly reach this control, not only the form. WithEvents
    ''' is needed for Handles clauses on this field to take effect.
    ''' </summary>
    Friend WithEvents txtSysNetworkAvailable As System.Windows.Forms.TextBox
    Friend WithEvents lblSysNetworkAvailable As System.Windows.Forms.Label
    Friend WithEvents lnkCmnDOS As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCmnExplorer As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCoDOS As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCoExplore As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' ReportButton comes from the RenbeTix.Controls namespace rather than System.Windows.Forms.
    ''' Event wiring through WithEvents works for it as it does for the standard controls.
    ''' </summary>
    Friend WithEvents rpbAction_ResetEmployment As RenbeTix.Controls.ReportButton
    ''' <summary>
    ''' These Button fields differ only in the name suffix. Each needs its own WithEvents field so
    ''' that a Handles clause can target it separately.
    ''' </summary>
    Friend WithEvents btnUp3_08_Pre2 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_Pre1 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_Pre3 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_Pre5 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_Pre4 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_1_02 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_1_04 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_1_05 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_1_12 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_2_04 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_2_05 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_2_07 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_2_09 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_2_11 As System.Windows.Forms.Button
    Friend WithEvents rpbAction_GUID As RenbeTix.Controls.ReportButton
    Friend WithEvents btnUp3_08_3_15 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_3_21 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_08_4_04 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_09_Pre1 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_09_Pre2 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_09_Pre3 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_09_Pre4 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_09_1_02 As System.Windows.Forms.Button
    Friend WithEvents lnkCoGUID As System.Windows.Forms.LinkLabel
    Friend WithEvents rpbPgGUID As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbAction_Calulate As RenbeTix.Controls.ReportButton
    ''' <summary>
    ''' These two buttons use a different name pattern from the numbered btnUp3 buttons declared
    ''' around them.
    ''' </summary>
    Friend WithEvents btnUp_All08 As System.Windows.Forms.Button
    Friend WithEvents btnUp_All09 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_09_2_02 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_09_2_04 As System.Windows.Forms.Button
    ''' <summary>
    ''' One ErrorProvider can show an error icon and message beside any number of controls on the
    ''' form, each keyed by the control it is given.
    ''' </summary>
    Friend WithEvents ErrorNotifier As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' This is the only container-typed field, and it is Private rather than Friend WithEvents.
    ''' Code outside this class cannot reach it, and no Handles clause can target it.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The TabPage fields that follow show up in this TabControl only after they are added to its
    ''' TabPages collection. Declaring them here does not place them.
    ''' </summary>
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents tabCompany As System.Windows.Forms.TabPage
    Friend WithEvents tabEmployees As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkEmArchive As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmInactive As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The two check boxes just above and this list box are separate fields. Any link between a
    ''' box's checked state and the list contents has to come from handlers wired through
    ''' WithEvents.
    ''' </summary>
    Friend WithEvents lstEm As System.Windows.Forms.ListBox
    Friend WithEvents tabPayroll As System.Windows.Forms.TabPage
    Friend WithEvents chkPyInactive As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The payroll tab declares three list boxes, each with its own label field and WithEvents. A
    ''' selection change on any one of them can therefore be handled on its own.
    ''' </summary>
    Friend WithEvents lstPyEmployees As System.Windows.Forms.ListBox
    Friend WithEvents lstPyDates As System.Windows.Forms.ListBox
    Friend WithEvents lstPyRecords As System.Windows.Forms.ListBox
    Friend WithEvents chkPyActiveOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblPyEmployees As System.Windows.Forms.Label
    Friend WithEvents lblPyDates As System.Windows.Forms.Label
    Friend WithEvents lblPyRecords As System.Windows.Forms.Label
    Friend WithEvents txtPy As System.Windows.Forms.TextBox
    Friend WithEvents lblPyRecordNumber As System.Windows.Forms.Label
    Friend WithEvents tabRecipients As System.Windows.Forms.TabPage
    Friend WithEvents chkRcArchive As System.Windows.Forms.CheckBox
    Friend WithEvents chkRcInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lstRc As System.Windows.Forms.ListBox
    Friend WithEvents tab1099 As System.Windows.Forms.TabPage
    Friend WithEvents lblPaRecordNumber As System.Windows.Forms.Label
    Friend WithEvents txtPa As System.Windows.Forms.TextBox
    Friend WithEvents lblPaRecords As System.Windows.Forms.Label
    Friend WithEvents lblPaDates As System.Windows.Forms.Label
    Friend WithEvents lblPaRecipients As System.Windows.Forms.Label
    Friend WithEvents chkPaActiveOnly As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The 1099 tab repeats the payroll layout, with three list boxes, matching labels, a text box
    ''' and two check boxes under Pa-prefixed names.
    ''' </summary>
    Friend WithEvents lstPaRecords As System.Windows.Forms.ListBox
    Friend WithEvents lstPaDates As System.Windows.Forms.ListBox
    Friend WithEvents chkPaInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lstPaRecipients As System.Windows.Forms.ListBox
    Friend WithEvents tabProgram As System.Windows.Forms.TabPage
    Friend WithEvents txtCoVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblCoVersion As System.Windows.Forms.Label
    Friend WithEvents txtCoDatabase As System.Windows.Forms.TextBox
    Friend WithEvents lblCoDatabase As System.Windows.Forms.Label
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents txtProgVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblProgVersion As System.Windows.Forms.Label
    Friend WithEvents txtProgEdition As System.Windows.Forms.TextBox
    Friend WithEvents lblProgEdition As System.Windows.Forms.Label
    Friend WithEvents txtProgEmLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblProgEmLimit As System.Windows.Forms.Label
    Friend WithEvents txtProgCommon As System.Windows.Forms.TextBox
    Friend WithEvents lblProgCommon As System.Windows.Forms.Label
    Friend WithEvents txtProgUser As System.Windows.Forms.TextBox
    Friend WithEvents lblProgUser As System.Windows.Forms.Label
    Friend WithEvents tabAction As System.Windows.Forms.TabPage
    Friend WithEvents tabUpdates As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A text box and its label are declared as separate fields here, as elsewhere in this class.
    ''' Renaming one leaves the other untouched.
    ''' </summary>
    Friend WithEvents txtCoGUID As System.Windows.Forms.TextBox
    Friend WithEvents lblCoGUID As System.Windows.Forms.Label
    ''' <summary>
    ''' The six ReportButton fields from here to the end share the Co prefix and each has its own
    ''' WithEvents field. A handler can be attached to one without affecting the others.
    ''' </summary>
    Friend WithEvents rpbCoIncList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoDedList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoLvList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoCmpList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoTaxList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCoDpoList As RenbeTix.Controls.ReportButton

End Class

End Namespace
