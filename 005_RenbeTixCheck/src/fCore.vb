''' <summary>
''' The editor's primary form (cCore.fPrimary): other editor windows are placed against it and take
''' it as the owner of their dialogs.
''' </summary>
Public Class fCore
    Inherits System.Windows.Forms.Form

End Class

''' <summary>
''' The sample-check view of the editor. ActivityTrack is set when a style file is found, so the
''' view follows the changes made to the style being read.
''' </summary>
Public Class fCKE_SampleCheck
    Inherits System.Windows.Forms.Form

    Public Shared Property ActivityTrack() As Boolean

End Class

''' <summary>
''' Tool-strip drop-down button whose text names the style file a command (cmdFileName) opened.
''' </summary>
Public Class cCmdToolStripDropDownButton
    Inherits System.Windows.Forms.ToolStripDropDownButton

End Class
