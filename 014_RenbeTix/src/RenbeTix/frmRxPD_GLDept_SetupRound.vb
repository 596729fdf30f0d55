' Lets the user view and change the account value for the item currently held by the general
' ledger controller, then save it. The constructor keeps the controller and positions the form.
' Load shows the item's type and title and builds an account object from the controller's category
' and family. OK writes the edited text back and saves it.
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Classes.cException

Namespace RenbeTix
Public Class frmRxPD_GLDept_SetupRound

    ' ************************************************************************************************
    ' **  Change Log
    ' ************************************************************************************************
    ' 11/26/2007 - 20071119 changes for "Department" to be "Account"

    Private mo As Reports.GeneralLedgerReport2.GLController
    Private mAcct As clsExAccount


    Friend Sub New(ByVal oChart As Reports.GeneralLedgerReport2.GLController, _
        ByVal ptLocation As Point)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mo = oChart
        ' Places the form 20 pixels below and 40 to the right of the given point; for example
        ' (100, 50) gives Left 140 and Top 70.
        Me.Top = ptLocation.Y + 20
        Me.Left = ptLocation.X + 40

    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblType.Text = mo.ItemType
        lblTitle.Text = mo.ItemTitle

        ' The account object is rebuilt on every load from the controller's category and family,
        ' and its Account value is shown for editing.
        mAcct = New clsExAccount(ExIdentifier.xiGLDept, mo.Category, mo.ItemFamily, 1, "", eActiveStatus.asActive, 1, 1, 1)

        txtAccount.Text = mAcct.Account


    End Sub


#Region " Command Button Methods "

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The edited text must be copied back before Save, or the old value is saved; Cancel
        ' closes without touching mAcct, so nothing is written.
        mAcct.Account = txtAccount.Text
        mAcct.Save()
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmRxPD_GLDept_SetupRound_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops further processing of F1, and the same topic as the
        ' Help button is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpPD_GLDept_Setup")
    End Sub

#End Region

End Class
End Namespace
