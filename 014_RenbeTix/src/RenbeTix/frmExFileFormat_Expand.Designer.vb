Namespace RenbeTix
Partial Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

    Friend WithEvents DropTarget00 As Controls.DropBox
    Friend WithEvents Caption11 As System.Windows.Forms.Label
    Friend WithEvents DropTarget11 As Controls.DropBox
    Friend WithEvents DropTarget12 As Controls.DropBox
    Friend WithEvents Caption12 As System.Windows.Forms.Label
    Friend WithEvents Caption13 As System.Windows.Forms.Label
    Friend WithEvents DropTarget13 As Controls.DropBox
    Friend WithEvents Caption14 As System.Windows.Forms.Label
    Friend WithEvents DropTarget14 As Controls.DropBox
    Friend WithEvents DropTarget15 As Controls.DropBox
    Friend WithEvents Caption15 As System.Windows.Forms.Label
    Friend WithEvents DropTarget16 As Controls.DropBox
    Friend WithEvents Caption16 As System.Windows.Forms.Label
    Friend WithEvents DropTarget17 As Controls.DropBox
    Friend WithEvents Caption17 As System.Windows.Forms.Label
    Friend WithEvents Caption18 As System.Windows.Forms.Label
    Friend WithEvents DropTarget18 As Controls.DropBox
    Friend WithEvents Caption19 As System.Windows.Forms.Label
    Friend WithEvents DropTarget19 As Controls.DropBox
    Friend WithEvents DropTarget20 As Controls.DropBox
    Friend WithEvents Caption20 As System.Windows.Forms.Label
    Friend WithEvents Caption21 As System.Windows.Forms.Label
    Friend WithEvents DropTarget21 As Controls.DropBox
    Friend WithEvents Caption22 As System.Windows.Forms.Label
    Friend WithEvents DropTarget22 As Controls.DropBox
    Friend WithEvents Caption23 As System.Windows.Forms.Label
    Friend WithEvents DropTarget23 As Controls.DropBox
    Friend WithEvents Caption24 As System.Windows.Forms.Label
    Friend WithEvents DropTarget24 As Controls.DropBox
    Friend WithEvents Caption25 As System.Windows.Forms.Label
    Friend WithEvents DropTarget25 As Controls.DropBox
    Friend WithEvents Caption26 As System.Windows.Forms.Label
    Friend WithEvents DropTarget26 As Controls.DropBox
    Friend WithEvents Caption27 As System.Windows.Forms.Label
    Friend WithEvents DropTarget27 As Controls.DropBox
    Friend WithEvents Caption28 As System.Windows.Forms.Label
    Friend WithEvents DropTarget28 As Controls.DropBox
    Friend WithEvents Caption29 As System.Windows.Forms.Label
    Friend WithEvents DropTarget29 As Controls.DropBox
    Friend WithEvents Caption30 As System.Windows.Forms.Label
    Friend WithEvents DropTarget30 As Controls.DropBox
    Friend WithEvents DropTarget31 As Controls.DropBox
    Friend WithEvents Caption31 As System.Windows.Forms.Label
End Class
End Namespace
