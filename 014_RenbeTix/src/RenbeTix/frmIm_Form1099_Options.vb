#Region " Imports "
'----------------------------------------------------------------------------------------------------
Imports RenbeTix.Support
'----------------------------------------------------------------------------------------------------
#End Region

#Region " Class Constructs "
'----------------------------------------------------------------------------------------------------
Namespace RenbeTix
''' <summary>
''' Options dialog for the 1099 import. It loads three settings through the controller when opened,
''' and writes them back only when OK is pressed. Cancel or any other close discards the changes.
''' </summary>
Public Class frmIm_Form1099_Options
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controller passed to the constructor; every settings read, settings save and help request
    ''' from this form goes through it.
    ''' </summary>
    Private fxo As ImportController

#Region " Windows Form Designer generated code "

#Region " Constructor "

    Public Sub New(ByVal ao_Im As ImportController)

        InitializeComponent()
        fxo = ao_Im

    End Sub

#End Region

#End Region

#Region " Form Variables and Properties "

#Region " Form Event Methods "

    Private Sub frmIm_Form1099_Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lo_ImExistingRecord As RenbeTix.Support.cEnum.ImExistingRecordOption

        ' The setting is stored as integer text; when it is absent, the Skip value's text is the
        ' default. Any stored value other than Doubleup selects the Skip button.
        lo_ImExistingRecord = CInt(fxo.GetSetting("Existing Record Option", CStr(cEnum.ImExistingRecordOption.Skip)))
        If lo_ImExistingRecord = cEnum.ImExistingRecordOption.Doubleup Then
            rdoExisting_Doubleup.Checked = True
        Else
            rdoExisting_Skip.Checked = True
        End If
        ' The default "1" converts to True, so both boxes start checked when nothing has been
        ' saved yet.
        chkZeroNet.Checked = CBool(fxo.GetSetting("Zero Net Pay Option", "1"))
        chkNegativeNet.Checked = CBool(fxo.GetSetting("Negative Net Pay Option", "1"))

    End Sub

#End Region

#Region " Control Event Methods "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim lo_ImExistingRecord As cEnum.ImExistingRecordOption

        If rdoExisting_Doubleup.Checked Then
            lo_ImExistingRecord = cEnum.ImExistingRecordOption.Doubleup
        Else
            lo_ImExistingRecord = cEnum.ImExistingRecordOption.Skip
        End If
        ' The enum is saved as its integer text so that the Load handler's CInt can read it back.
        fxo.SaveSetting("Existing Record Option", CStr(CInt(lo_ImExistingRecord)))
        ' CStr of a Boolean yields "True" or "False", and CBool in the Load handler accepts both.
        fxo.SaveSetting("Zero Net Pay Option", CStr(chkZeroNet.Checked))
        fxo.SaveSetting("Negative Net Pay Option", CStr(chkNegativeNet.Checked))
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub Cn_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops default help processing, so only the controller's help
        ' is shown.
        e.Handled = True
        fxo.ShowHelp()

    End Sub

#End Region

#End Region

End Class
End Namespace
'----------------------------------------------------------------------------------------------------
#End Region
