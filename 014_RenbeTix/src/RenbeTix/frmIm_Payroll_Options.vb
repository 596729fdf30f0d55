' Lets the user view and change three payroll import options that are kept as named settings on
' the ImportController handed to the constructor. Load reads each setting into a radio pair or
' checkbox, OK writes all three back under the same keys and closes, and Cancel closes without
' writing. The controller must be set before Load runs.
Imports System.Web
Imports System.Web.Services

Namespace RenbeTix
Public Class frmIm_Payroll_Options
    Private mcl_Im As ImportController

    Public Sub New(ByVal ao_Im As ImportController)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mcl_Im = ao_Im

    End Sub

    Private Sub frmIm_Payroll_Options_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        Dim ll_RecordOption As Support.cEnum.ImExistingRecordOption

        ' Skip is passed as the default, and any stored value other than DoubleUp selects the Skip
        ' radio.
        ll_RecordOption = mcl_Im.GetSetting("Existing Record Option", Support.cEnum.ImExistingRecordOption.Skip)
        If ll_RecordOption = Support.cEnum.ImExistingRecordOption.DoubleUp Then
            rdoExisting_Doubleup.Checked = True
        Else
            rdoExisting_Skip.Checked = True
        End If

        chkZeroNet.Checked = mcl_Im.GetSetting("Zero Net Pay Option", "1")
        chkNegativeNet.Checked = mcl_Im.GetSetting("Negative Net Pay Option", "1")

    End Sub

    Private Sub btnOK_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles btnOK.Click

        Dim ll_ExistingRecordOption As Support.cEnum.ImExistingRecordOption

        If rdoExisting_Doubleup.Checked Then
            ll_ExistingRecordOption = Support.cEnum.ImExistingRecordOption.DoubleUp
        Else
            ll_ExistingRecordOption = Support.cEnum.ImExistingRecordOption.Skip
        End If

        ' These key strings must match the ones read in Load, or saved choices won't come back.
        mcl_Im.SaveSetting("Existing Record Option", ll_ExistingRecordOption)
        mcl_Im.SaveSetting("Zero Net Pay Option", chkZeroNet.Checked)
        mcl_Im.SaveSetting("Negative Net Pay Option", chkNegativeNet.Checked)

        Me.Close()

    End Sub

    Private Sub btnCancel_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub frmIm_Payroll_Options_HelpRequested( _
        ByVal sender As Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
        Handles MyBase.HelpRequested

        ' Marking the event handled keeps it from being passed further.
        hlpevent.Handled = True
        mcl_Im.ShowHelp()

    End Sub

End Class
End Namespace
