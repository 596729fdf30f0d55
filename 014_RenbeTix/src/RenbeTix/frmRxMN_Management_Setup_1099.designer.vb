Namespace RenbeTix
Partial Class frmRxMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents lstTax As System.Windows.Forms.ListBox
    Friend WithEvents lblCmp As System.Windows.Forms.Label
    Friend WithEvents lstCmp As System.Windows.Forms.ListBox
    Friend WithEvents lblMan As System.Windows.Forms.Label
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents rptRight As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptLeft As RenbeTix.Controls.RepeatButton
    Friend WithEvents pnlOut As System.Windows.Forms.Panel
    Friend WithEvents pnlIn As System.Windows.Forms.Panel
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents drp09 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents drp08 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents drp07 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents drp06 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents drp05 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents drp04 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents drp03 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl00 As System.Windows.Forms.Label
    Friend WithEvents drp02 As RenbeTix.Controls.DropBox
    Friend WithEvents drp01 As RenbeTix.Controls.DropBox
    Friend WithEvents drp00 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents drp12 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents drp13 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents drp14 As RenbeTix.Controls.DropBox
    Friend WithEvents drp15 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
End Class
End Namespace
