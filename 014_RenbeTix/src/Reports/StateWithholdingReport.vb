' Builds one state's income tax withholding report consolidated over several companies.
' GenerateForCompanies first loads StateWithholdingReport2 totals for the company current at the
' start. For each selected company it then merges the pay-date rows by pay date and adds the
' twelve monthly and five quarterly slots into that base. Finally, the merged pay-date list is put
' back on the consolidated object, the starting company is reattached and the report is refreshed.
Option Strict On
Option Explicit On

Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class StateWithholdingReport
	Inherits ReportPrinterBase

  Private Shared TitleSuffix As String = " Income Tax Withholding Report"
  Private Shared RequiredPermission As Support.cEnum.UserPermission = CType(64, Support.cEnum.UserPermission)
  Private Shared ReportIdText As String = "RpTX_StateWH"

  Public Sub New(ByVal as_State As String)
    MyBase.New()

    Identifier2 = CType(12002, Support.cEnum.RpIdentifier)
    ReportTitle = as_State & TitleSuffix
    State2 = as_State
    HelpTopic = ReportIdText
    CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
    AllowableDates2 = CType(6, Support.cEnum.RpAllowableDates)
    DefaultDates2 = CType(2, Support.cEnum.RpDefaultDates)
    IsFiltered = True
    ApplyPrinterSettings(False, False, "**", 0)
  End Sub

  ''' <summary>
  ''' Returns the same title the constructor sets: BuildTitle("OH") gives "OH Income Tax Withholding
  ''' Report".
  ''' </summary>
  Public Shared Function BuildTitle(ByVal b As String) As String
    Return b & TitleSuffix

  End Function

  Public Shared Function HasPermission() As Boolean
    Return AppState.Session.Permissions.Checked(RequiredPermission)
  End Function

  Public Shared Function GetReportId() As String
    Return ReportIdText
  End Function

  ''' <summary>
  ''' The setup form gets this report's state and is disposed after ShowDialog returns.
  ''' </summary>
  Friend Sub ShowWithholdingForm()
    Dim b As New IncomeTaxReportSetupForm(CType(1203, Support.cEnum.RpIdentifier), Me.State2, 0)
    b.ShowDialog()
    b.Dispose()
  End Sub

  ''' <summary>
  ''' With layout rights, the date prompt comes first and then company selection. Cancelling the
  ''' dates pops the form stack instead.
  ''' </summary>
  Friend Sub RunReport()
    If CanChangeLayout = False Then
      ResetReport()
      ShowDisplayWindow(True)
    Else
      If PromptDates(Me.State2) = System.Windows.Forms.DialogResult.OK Then
        Dim b As New frmRxCN_CoSel(Identifier2)
        If (b.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
          GenerateForCompanies(b.SelectedCompanyIds)
        End If
      Else
        AppState.Session.FormStack.Pop()
      End If
    End If
  End Sub


  ''' <summary>
  ''' Opens ids from index 1 to the upper bound only, so the entry at index 0 is not read here.
  ''' </summary>
  Friend Sub GenerateForCompanies(ByVal aobjCoIds() As Integer)

    Dim l_lastsuppressid As Integer
    Dim i As Integer
    Dim PayDateRealIndex As Integer
    Dim PayDateInOutClient As Boolean
    Dim Month As Integer
    Dim OutClient As StateWithholdingReport2
  	Dim ownerid As Integer
    Dim RpPayDateIn As StateWithholdingReport2.RpPayDateType
    Dim RpPayDateInAL As System.Collections.Generic.List(Of StateWithholdingReport2.RpPayDateType)

    '--------------------------------------------------------------------------------
    Dim consolidated As StateWithholdingReport2  '   Storage

    consolidated = New StateWithholdingReport2(State2)
    consolidated.DateStart = Me.DateStart2
    consolidated.DateEnd = Me.DateEnd2
    consolidated.DateString = Me.Period
    consolidated.Quarter = Support.cGen.Quarter(Me.DateEnd2)
    consolidated.LoadTotals()
    ' RpPayDateInAL starts as the starting company's pay-date list and collects every merge. It is
    ' assigned back to consolidated before Refresh.
    RpPayDateInAL = consolidated.RpPayDateList
    ownerid = AppState.Company.Id

    If aobjCoIds.GetUpperBound(0) > 0 Then

      AppState.MainForm.ProgressStart("Generating Form 941:", aobjCoIds.GetUpperBound(0))
      For l_lastsuppressid = 1 To aobjCoIds.GetUpperBound(0)
        AppState.MainForm.ProgressUpdate(l_lastsuppressid, "")
        ' A company that fails to open is named in a warning, and its figures are left out of the totals.
        Select Case RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.CreateCoConsolidation, aobjCoIds(l_lastsuppressid), "")
          Case Support.cEnum.OpenCoResults.OpenSuccessfullyForRead, Support.cEnum.OpenCoResults.OpenSuccessfullyForWrite
            OutClient = New StateWithholdingReport2(State2)
            OutClient.DateStart = Me.DateStart2
            OutClient.DateEnd = Me.DateEnd2
            OutClient.DateString = Me.Period
            OutClient.Quarter = Support.cGen.Quarter(Me.DateEnd2)
            OutClient.LoadTotals()

            ' Pay-date rows match on PayDate alone. For example, if the base has a row with Amount
            ' 200 and a company has the same date with 300, the row becomes 500 and its Pot is
            ' summed as well. A date not yet present is appended, so the list grows by one row for
            ' each new date.
            For i = 0 To OutClient.RpPayDateList.Count - 1
              PayDateInOutClient = False
              For PayDateRealIndex = 0 To RpPayDateInAL.Count - 1
                If (OutClient.RpPayDateList.Item(i).PayDate = RpPayDateInAL.Item(PayDateRealIndex).PayDate) Then
                  RpPayDateIn = RpPayDateInAL.Item(PayDateRealIndex)
                  RpPayDateIn.Pot += OutClient.RpPayDateList.Item(i).Pot
                  RpPayDateIn.Amount += OutClient.RpPayDateList.Item(i).Amount
                  ' Writing RpPayDateIn back into the same slot keeps the summed Pot and Amount in
                  ' the list.
                  RpPayDateInAL.Item(PayDateRealIndex) = RpPayDateIn
                  PayDateInOutClient = True
                  Exit For
                End If
              Next PayDateRealIndex
              If Not PayDateInOutClient Then
                RpPayDateInAL.Add(OutClient.RpPayDateList.Item(i))
              End If
            Next i

            ' Months are indexed 1 to 12, while the quarter loop runs 0 to 4, so all five quarter
            ' slots, including slot 0, are summed. Pot, Amount and Deposit are added in both.
            For Month = 1 To 12
              consolidated.RpMonth(Month).Pot += OutClient.RpMonth(Month).Pot
              consolidated.RpMonth(Month).Amount += OutClient.RpMonth(Month).Amount
              consolidated.RpMonth(Month).Deposit += OutClient.RpMonth(Month).Deposit
            Next Month
            For Month = 0 To 4
              consolidated.RpQuarter(Month).Pot += OutClient.RpQuarter(Month).Pot
              consolidated.RpQuarter(Month).Amount += OutClient.RpQuarter(Month).Amount
              consolidated.RpQuarter(Month).Deposit += OutClient.RpQuarter(Month).Deposit
            Next Month

          Case Else
            System.Windows.Forms.MessageBox.Show("Company " & aobjCoIds(l_lastsuppressid).ToString() & " could not be opened. Its figures are not included in the consolidated totals.", ReportTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Select
      Next l_lastsuppressid
    End If

    AppState.MainForm.ProgressEnd()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    ' Reattaching comes before Refresh, so the refresh runs with the starting company current
    ' rather than the last one opened in the loop.
    RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.AttachToCoConsolidation, ownerid, "")
    consolidated.RpPayDateList = RpPayDateInAL
    consolidated.Refresh()

  End Sub

End Class
End Namespace
