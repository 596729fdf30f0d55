''' <summary>
''' Lets the user pick a style file (*.csf) and makes it the active check. A lock flag makes
''' re-entrant calls return at once while the dialog is open, and Finally clears it even when a step
''' throws. On OK a new cCk is built from the chosen folder (the full name minus its file part,
''' trailing separator kept) and file name. The previously held check has IsSaved cleared when its
''' file name differs. The new check then gets DefaultSource, becomes fo_Core.Ck_Active, turns on
''' sample-check activity tracking when IsFound, is read into RAM, and its file name is shown on the
''' owning drop-down button.
''' </summary>
Public Class cmdFileName
    Inherits cCmd

    Private mobj_Ck As cCk
    Private mab_LockedOut As Boolean = False

    Public Sub New(ByVal a_Ck As cCk)
        MyBase.New()
        mobj_Ck = a_Ck
    End Sub

    Public Overrides Sub Execute()
        If (mab_LockedOut) Then Exit Sub

        mab_LockedOut = True
        Try

            Me.OFD.Filter = " Style File (*.csf)|*.csf"
            Me.OFD.Multiselect = False

            Dim ls_Path As String = Me.Path
            Dim ls_File As String = Me.File

            If OFD.ShowDialog(fo_Core.fPrimary) = DialogResult.OK Then
                Dim Ck As New cCk
                Ck.Path = OFD.FileName.Substring(0, OFD.FileName.Length - System.IO.Path.GetFileName(OFD.FileName).Length)
                ls_File = System.IO.Path.GetFileName(OFD.FileName)
                Ck.File = ls_File

                If Not mobj_Ck.File = ls_File Then
                    mobj_Ck.IsSaved = False
                End If

                mobj_Ck = Ck
                mobj_Ck.DefaultSource()
                fo_Core.Ck_Active = mobj_Ck

                If Ck.IsFound Then
                    fCKE_SampleCheck.ActivityTrack = True
                End If

                Ck.ReadIntoRAM()

                CType(Me.Sender.Parent, cCmdToolStripDropDownButton).Text = ls_File
            End If

        Finally
            mab_LockedOut = False
        End Try
    End Sub

End Class
