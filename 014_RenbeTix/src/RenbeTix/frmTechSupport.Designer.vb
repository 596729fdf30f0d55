Option Strict Off
Option Explicit On

Namespace RenbeTix
Partial Class frmTechSupport
	Inherits System.Windows.Forms.Form
    Friend WithEvents rpbEmIncList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbEmDedList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPy As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPa As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbRcCmpList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbRcTaxList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbAction_Utility As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbAction_Clean As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbAction_SendMsg As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbAction_Time As RenbeTix.Controls.ReportButton
    Friend WithEvents tabForms As System.Windows.Forms.TabPage
    Friend WithEvents lstForms As System.Windows.Forms.ListBox
    Friend WithEvents btnFormsPrint As System.Windows.Forms.Button
    Friend WithEvents nudFormUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFormLR As System.Windows.Forms.Label
    Friend WithEvents nudFormLR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFormUD As System.Windows.Forms.Label
    Friend WithEvents nudShade As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblShadeLabel As System.Windows.Forms.Label
    Friend WithEvents nudCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCopies As System.Windows.Forms.Label
End Class
End Namespace
