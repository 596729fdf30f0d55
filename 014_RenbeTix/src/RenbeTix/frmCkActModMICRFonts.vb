Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmCkActModMICRFonts
    Inherits System.Windows.Forms.Form

    'Display and control MICR fonts.

    'The Name and Description Procedures and Edit File Layout Screen use
    'This module to determine the location and font characteristics for
    'the MICR line on checks.  The Check Printing Module Uses this information
    'to Print MICR Checks.


#Region "Variables"
    'Parameter Passed to this Module.
    Private Act As Check.cCkAct 'The Form Calling this Module.

    ''' <summary>
    ''' These are working copies. The account only receives them in btnOK_Click, so Cancel leaves
    ''' the account unchanged.
    ''' </summary>
    Private fntCoNm As Font 'Font for the Company Name
    Private fntCoAd As Font 'Font for the Company Address
    Private fntBkAd As Font 'Font for the Bank Name and Address.
    Private fntLbls As Font 'Font for the Fixed Elements Labels
#End Region

#Region "MICR Form Events"
    Friend Sub New(ByVal CkAct As Check.cCkAct)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Get Parameter and Setup This Form.
        Act = CkAct 'This is the form Calling this module.
        ' This must run after Act is assigned, because it reads the starting fonts from the
        ' account.
        InlzFrm() 'Initialize Form
    End Sub

#End Region

#Region "Screen Control Procedures"
    Private Sub InlzFrm() 'Initialize Form

        'Assign Any Defaults not handled by Designer.
        Left = Global.Reports.AppState.MainForm.Left + 200
        Top = Global.Reports.AppState.MainForm.Top + 200

        'Place new selection on the screen.
        fntCoNm = Act.CoNmFont
        ' Each box shows its description in its own font as a preview.
        txtCoNm.Font = fntCoNm
        txtCoNm.Text = cGen.FontDescription(fntCoNm, False)

        'Place new selection on the screen.
        fntCoAd = Act.CoAdFont
        txtCoAd.Font = fntCoAd
        txtCoAd.Text = cGen.FontDescription(fntCoAd, False)

        'Place new selection on the screen.
        fntBkAd = Act.BkAdFont
        txtBkAd.Font = fntBkAd
        txtBkAd.Text = cGen.FontDescription(fntBkAd, False)

        'Place new selection on the screen.
        fntLbls = Act.LblsFont
        txtLbls.Font = fntLbls
        txtLbls.Text = cGen.FontDescription(fntLbls, False)

    End Sub
    Private Sub btnCoNm_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnCoNm.Click

        Using dlg As New FontDialog
            ' This hides the underline, strikeout and colour choices, so only the name, size and style
            ' can be picked.
            dlg.ShowEffects = False
            dlg.Font = fntCoNm
            dlg.ShowDialog()

            ' Cancelling the font dialog leaves dlg.Font as it was set above, so this check also
            ' covers a cancelled dialog.
            If dlg.Font.Equals(fntCoNm) Then Return 'No change.

            fntCoNm = dlg.Font
            txtCoNm.Font = fntCoNm
            txtCoNm.Text = cGen.FontDescription(fntCoNm, False)
        End Using
    End Sub
    Private Sub btnCoAd_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnCoAd.Click

        Using dlg As New FontDialog
            dlg.ShowEffects = False
            dlg.Font = fntCoAd
            dlg.ShowDialog()

            If dlg.Font.Equals(fntCoAd) Then Return 'No change.

            fntCoAd = dlg.Font
            txtCoAd.Font = fntCoAd
            txtCoAd.Text = cGen.FontDescription(fntCoAd, False)
        End Using
    End Sub
    Private Sub btnBkAd_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnBkAd.Click

        Using dlg As New FontDialog
            dlg.ShowEffects = False
            dlg.Font = fntBkAd
            dlg.ShowDialog()

            If dlg.Font.Equals(fntBkAd) Then Return 'No change.

            fntBkAd = dlg.Font
            txtBkAd.Font = fntBkAd
            txtBkAd.Text = cGen.FontDescription(fntBkAd, False)
        End Using
    End Sub
    Private Sub btnLbls_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnLbls.Click

        Using dlg As New FontDialog
            dlg.ShowEffects = False
            dlg.Font = fntLbls
            dlg.ShowDialog()

            If dlg.Font.Equals(fntLbls) Then Return 'No change.

            fntLbls = dlg.Font
            txtLbls.Font = fntLbls
            txtLbls.Text = cGen.FontDescription(fntLbls, False)
        End Using
    End Sub
#End Region

#Region "MICR Form Action Buttons."
    ''' <summary>
    ''' There is no validation here; the fonts were already fixed by the setup buttons.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnOK.Click

        'We already have the font for each item.

        'Save the Information.
        Act.CoNmFont = fntCoNm
        ' All four fonts are written back, even the ones that were not changed.
        Act.CoAdFont = fntCoAd
        Act.BkAdFont = fntBkAd
        Act.LblsFont = fntLbls

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnCancel.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnHelp.Click

        Help()
    End Sub
    Private Sub frmCkActModMICRFonts_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
     Handles Me.HelpRequested

        ' Marking this handled keeps the help request from also reaching the parent form.
        hlpevent.Handled = True
        Help()
    End Sub

    Private Sub Help()
        cGen.ShowHelpTopic(Global.Reports.AppState.MainForm, "CkActModMICRFonts")
    End Sub
#End Region

End Class 'frmCkActModMICRFonts
End Namespace
