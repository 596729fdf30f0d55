' Asks the operator whether a check that has already been printed should be reprinted under its
' same number, and returns the answer through DialogResult. The constructor stores the check
' family and the item, and on load the family decides how the item is cast and how the payee name
' is looked up to build the prompt. Each button sets a DialogResult and closes the form, so the
' caller reads the choice after the form closes.
Option Strict On
Option Explicit On
#Region " Imports "

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Check
#End Region

Namespace RenbeTix
Public Class frmCkPrintDialog


    Private meCkFamily As CkFamily
    ''' <summary>
    ''' The item's runtime type must match meCkFamily: PayCheck for payroll, PayRecord for 1099, and
    ''' TaxDeposit for accounts payable and miscellaneous checks, or the CType cast in Load throws.
    ''' </summary>
    Private moItem As Object

#Region " Constructor "

    Public Sub New(ByVal ae_CkFamily As CkFamily, ByVal ao_Item As Object)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        meCkFamily = ae_CkFamily
        moItem = ao_Item

    End Sub


#End Region

#Region " Set Now Text "

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lsNowText As String = ""
        Dim lsNumberText As String = ""

        ' Get the proper formats.
        Select Case meCkFamily
            Case CkFamily.eCkPayroll
                ' Reads the stored name format setting, with 7 as the default when it is unset,
                ' and converts it to a FormatName; a non-numeric stored value makes CInt throw.
                Dim leFormat As cEnum.FormatName = CType(CInt(Reports.AppState.Company.GetSetting("Check Option", "Payroll Name Format", CStr(7))), cEnum.FormatName)
                Dim loItem As Reports.PayCheck = CType(moItem, Reports.PayCheck)
                lsNumberText = CStr(loItem.CheckNumber)
                lsNowText = "Check number " & lsNumberText & " to '" & Reports.Employee.NameInCheckForm(loItem.IdEm, leFormat)
            Case CkFamily.eCk1099
                Dim laFormat As cEnum.FormatName = CType(CInt(Reports.AppState.Company.GetSetting("Check Option", "Form 1099 Name Format", CStr(7))), cEnum.FormatName)
                Dim loItem As Reports.PayRecord = CType(moItem, Reports.PayRecord)
                lsNumberText = CStr(loItem.CheckNumber)
                lsNowText = "Check number " & lsNumberText & " to '" & Reports.Recipient.NameInCheckForm(loItem.IdRc, laFormat)
            ' Accounts payable and miscellaneous checks share this branch, naming the payee from
            ' the TaxDeposit's deposit record id.
            Case CkFamily.eCkAccountsPayable, CkFamily.eCkMiscellaneous
                Dim loItem As Reports.TaxDeposit = CType(moItem, Reports.TaxDeposit)
                lsNumberText = CStr(loItem.CheckNumber)
                lsNowText = "Check number " & lsNumberText & " to '" & Reports.DpoRecord.GetPayeeOrTitle(loItem.IdCoDpo)
        End Select

        ' This closes the quote opened in each case. For a family not listed, the text begins at
        ' the quote and the number is empty. For check 1042 the result reads "Check number 1042 to
        ' 'Name' has already been printed… reprint it as check number 1042?"
        lsNowText &= "' has already been printed." & vbCrLf & vbCrLf & "Do you want to reprint it as check number " & lsNumberText & "?"
        ' Set the Text
        Me.lblNow.Text = lsNowText

    End Sub

#End Region

#Region " Button Clicks "

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        ' DialogResult has no "Yes to All" value, so Retry stands for it, as in DuplicateCheckDialog.
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
