Namespace RenbeTix
Partial Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl32 As System.Windows.Forms.Label
    Friend WithEvents drp32 As RenbeTix.Controls.DropBox
    Friend WithEvents drp33 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl33 As System.Windows.Forms.Label
    Friend WithEvents lbl34 As System.Windows.Forms.Label
    Friend WithEvents drp34 As RenbeTix.Controls.DropBox
    Friend WithEvents drp35 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl35 As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents rptRight As RenbeTix.Controls.RepeatButton
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents rptLeft As RenbeTix.Controls.RepeatButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblEm As System.Windows.Forms.Label
    Friend WithEvents lblPayroll As System.Windows.Forms.Label
    Friend WithEvents lblFields As System.Windows.Forms.Label
    Friend WithEvents cboDelimiter As System.Windows.Forms.ComboBox
    Friend WithEvents lblDelimiter As System.Windows.Forms.Label
    Friend WithEvents chkQuotes As System.Windows.Forms.CheckBox
    Friend WithEvents lstEm As System.Windows.Forms.ListBox
    Friend WithEvents lstPayroll As System.Windows.Forms.ListBox
    Friend WithEvents txtDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents lblExport As System.Windows.Forms.Label
    Friend WithEvents cboFullName As System.Windows.Forms.ComboBox
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents cboPayDate As System.Windows.Forms.ComboBox
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents cboAdj As System.Windows.Forms.ComboBox
    Friend WithEvents lblAdj As System.Windows.Forms.Label
    Friend WithEvents btnFixed As System.Windows.Forms.Button
    Friend WithEvents lblFixed As System.Windows.Forms.Label
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents txtNoJobs As System.Windows.Forms.TextBox
    Friend WithEvents cmbNoJobs As System.Windows.Forms.ComboBox
    Friend WithEvents lblNoJobs As System.Windows.Forms.Label
End Class
End Namespace
