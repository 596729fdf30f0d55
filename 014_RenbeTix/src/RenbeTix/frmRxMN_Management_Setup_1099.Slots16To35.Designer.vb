Namespace RenbeTix
Partial Class frmRxMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

    Friend WithEvents drp16 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents drp17 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents drp18 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents drp19 As RenbeTix.Controls.DropBox
    Friend WithEvents drp20 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents drp21 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents drp22 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl23 As System.Windows.Forms.Label
    Friend WithEvents drp23 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl24 As System.Windows.Forms.Label
    Friend WithEvents drp24 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl25 As System.Windows.Forms.Label
    Friend WithEvents drp25 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl26 As System.Windows.Forms.Label
    Friend WithEvents drp26 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl27 As System.Windows.Forms.Label
    Friend WithEvents drp27 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl28 As System.Windows.Forms.Label
    Friend WithEvents drp28 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl29 As System.Windows.Forms.Label
    Friend WithEvents drp29 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl30 As System.Windows.Forms.Label
    Friend WithEvents drp30 As RenbeTix.Controls.DropBox
    Friend WithEvents drp31 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl31 As System.Windows.Forms.Label
    Friend WithEvents lbl32 As System.Windows.Forms.Label
    Friend WithEvents drp32 As RenbeTix.Controls.DropBox
    Friend WithEvents drp33 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl33 As System.Windows.Forms.Label
    Friend WithEvents lbl34 As System.Windows.Forms.Label
    Friend WithEvents drp34 As RenbeTix.Controls.DropBox
    Friend WithEvents drp35 As RenbeTix.Controls.DropBox
    Friend WithEvents lbl35 As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents lstMan As System.Windows.Forms.ListBox
End Class
End Namespace
