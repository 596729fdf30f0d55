Namespace RenbeTix
Partial Class frmRxMN_Management_Setup
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblLv As System.Windows.Forms.Label
    Friend WithEvents lstLv As System.Windows.Forms.ListBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lblInc As System.Windows.Forms.Label
    Friend WithEvents lstInc As System.Windows.Forms.ListBox
    Friend WithEvents lblMan As System.Windows.Forms.Label
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents rptRight As Global.RenbeTix.Controls.RepeatButton
    Friend WithEvents rptLeft As Global.RenbeTix.Controls.RepeatButton
    Friend WithEvents pnlOut As System.Windows.Forms.Panel
    Friend WithEvents pnlIn As System.Windows.Forms.Panel
    Friend WithEvents LabelSlot09 As System.Windows.Forms.Label
    Friend WithEvents DropSlot09 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot10 As System.Windows.Forms.Label
    Friend WithEvents DropSlot10 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot08 As System.Windows.Forms.Label
    Friend WithEvents DropSlot08 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot07 As System.Windows.Forms.Label
    Friend WithEvents DropSlot07 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot06 As System.Windows.Forms.Label
    Friend WithEvents DropSlot06 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot05 As System.Windows.Forms.Label
    Friend WithEvents DropSlot05 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot04 As System.Windows.Forms.Label
    Friend WithEvents DropSlot04 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot03 As System.Windows.Forms.Label
    Friend WithEvents DropSlot03 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot02 As System.Windows.Forms.Label
    Friend WithEvents LabelSlot01 As System.Windows.Forms.Label
    Friend WithEvents LabelSlot00 As System.Windows.Forms.Label
    Friend WithEvents DropSlot02 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents DropSlot01 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents DropSlot00 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot11 As System.Windows.Forms.Label
    Friend WithEvents DropSlot11 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents DropSlot12 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot12 As System.Windows.Forms.Label
    Friend WithEvents LabelSlot13 As System.Windows.Forms.Label
    Friend WithEvents DropSlot13 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot14 As System.Windows.Forms.Label
    Friend WithEvents DropSlot14 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents DropSlot15 As Global.RenbeTix.Controls.DropBox
    Friend WithEvents LabelSlot15 As System.Windows.Forms.Label
End Class
End Namespace
