' Builds a consolidated Form 941 for a quarter by adding each selected company's quarterly totals
' onto those of the company current at the start. RunReport asks for dates, then companies.
' GenerateForCompanies opens each company in turn, calculates its Form941Report2 over the same
' dates and sums the figures. It then reattaches the starting company and calls Finish on the
' combined object.
Option Strict On
Option Explicit On
Imports RenbeTix

Namespace Reports
Friend Class Form941Report
  Inherits ReportBase

  Dim ReportData As Form941Report2.Form941DataType

  Private Shared TitleText As String = "Form 941 Employers Quarterly Federal Tax Return (Consolidated)"
  Private Shared RequiredPermission As Support.cEnum.UserPermission = CType(64, Support.cEnum.UserPermission)
  Private Shared ReportIdText As String = "RpTX_Form941"
  Friend Shared Function GetTitle() As String
      Return TitleText
  End Function
  Friend Shared Function HasPermission() As Boolean
      Return AppState.Session.Permissions.Checked(RequiredPermission)
  End Function
  Friend Shared Function GetReportId() As String
      Return ReportIdText
  End Function
  Friend Shared Function GetPermission() As Support.cEnum.UserPermission
      Return RequiredPermission
  End Function

  Friend Sub New()
      MyBase.New()

      ' CanChangeLayout comes from the same permission check as HasPermission, and RunReport uses
      ' it to decide whether a new consolidation can be generated or only the existing report
      ' shown.
      Identifier2 = CType(11002, Support.cEnum.RpIdentifier)
      ReportTitle = TitleText
      HelpTopic = ReportIdText
      CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
      AllowableDates2 = CType(3, Support.cEnum.RpAllowableDates)
      DefaultDates2 = CType(2, Support.cEnum.RpDefaultDates)
      ApplyPrinterSettings(False, False, "**", 0)
  End Sub

  Friend Sub RunReport()
      If Not CanChangeLayout Then
          ResetReport()
          ShowDisplayWindow(True)
      ElseIf PromptDates("") = System.Windows.Forms.DialogResult.OK Then
          Dim frmRpCoSel As New frmRxCN_CoSel(Identifier2)
          If (frmRpCoSel.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
              GenerateForCompanies(frmRpCoSel.SelectedCompanyIds)
          End If
      Else
          AppState.Session.FormStack.Pop()
      End If
  End Sub

  ''' <summary>
  ''' Company ids are read from index 1 upward, so the entry at index 0 is not opened here, and a
  ''' one-entry array adds nothing to the starting company's totals.
  ''' </summary>
  Private Sub GenerateForCompanies(ByVal aobjCoIds() As Integer)

		Dim l_lastsuppressid As Integer
  	Dim i As Integer
  	Dim j As Integer
    Dim ds(2, 31) As Decimal
    Dim dt(2) As Decimal
    Dim ownerid As Integer


    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Dim outclient As Form941Report2
    Dim s As Form941Report2.Form941DataType
    '--------------------------------------------------------------------------------
    Dim consolidated As Form941Report2  '   Storage

    consolidated = New Form941Report2
    consolidated.DateStart = Me.DateStart2
    consolidated.DateEnd = Me.DateEnd2
    consolidated.DateString = Me.Period
    consolidated.Quarter = Support.cGen.Quarter(Me.DateEnd2)
    consolidated.CalculateTotals()
    s = consolidated.Form941Data

    ' This is captured before the loop opens other companies, because it is needed to reattach the
    ' starting company afterwards.
    ownerid = AppState.Company.Id
    If aobjCoIds.GetUpperBound(0) > 0 Then

      AppState.MainForm.ProgressStart("Generating Form 941:", aobjCoIds.GetUpperBound(0))
      For l_lastsuppressid = 1 To aobjCoIds.GetUpperBound(0)
        AppState.MainForm.ProgressUpdate(l_lastsuppressid, "")
        ' A company that fails to open is named in a warning, and its figures are left out of the totals.
        Select Case RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.CreateCoConsolidation, aobjCoIds(l_lastsuppressid), "")
          Case Support.cEnum.OpenCoResults.OpenSuccessfullyForRead, Support.cEnum.OpenCoResults.OpenSuccessfullyForWrite
            outclient = New Form941Report2
            outclient.DateStart = Me.DateStart2
            outclient.DateEnd = Me.DateEnd2
            outclient.DateString = Me.Period
            outclient.Quarter = Support.cGen.Quarter(Me.DateEnd2)
            outclient.CalculateTotals()

            'Form941Data Object ------------------------
            s.NumberOfEmployees = CType((s.NumberOfEmployees + outclient.Form941Data.NumberOfEmployees), Integer)
            s.HolderForTotalWages += outclient.Form941Data.HolderForTotalWages
            s.TotalIncomeTaxWithheld += outclient.Form941Data.TotalIncomeTaxWithheld
            s.HolderForSSWagesAndTips += outclient.Form941Data.HolderForSSWagesAndTips
            s.TaxableSocialSecurityTips += outclient.Form941Data.TaxableSocialSecurityTips
            s.TaxableMedicareWagesTips += outclient.Form941Data.TaxableMedicareWagesTips
            s.HolderForSickPayAmount += outclient.Form941Data.HolderForSickPayAmount
            s.AdvanceEarnedIncomeCreditPymts += outclient.Form941Data.AdvanceEarnedIncomeCreditPymts
            s.TotalDepositsOverpaymentForQtr += outclient.Form941Data.TotalDepositsOverpaymentForQtr
            ' Sums the three rows of Daily over day indexes 1 to 31, together with the Monthly
            ' entry of the same row; day index 0 is not added. For example, Daily(1, 15) from each
            ' company lands in Daily(1, 15) of the total.
            For i = 0 To 2
              For j = 1 To 31
                s.Daily(i, j) += outclient.Form941Data.Daily(i, j)
              Next j
              s.Monthly(i) += outclient.Form941Data.Monthly(i)
            Next i

            ' The quarter total is summed directly rather than rebuilt from Monthly, so it equals
            ' the sum of the companies' own quarter totals.
            s.Quarter += outclient.Form941Data.Quarter
          Case Else
            System.Windows.Forms.MessageBox.Show("Company " & aobjCoIds(l_lastsuppressid).ToString() & " could not be opened. Its figures are not included in the consolidated totals.", ReportTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Select
      Next l_lastsuppressid
    End If

    AppState.MainForm.ProgressEnd()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		' Finish then runs with the starting company current, not the last one opened by the loop.
		' s is assigned back so that Finish sees the summed figures.
		RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.AttachToCoConsolidation, ownerid, "")
    consolidated.Form941Data = s
    consolidated.Finish()
  End Sub

End Class
End Namespace
