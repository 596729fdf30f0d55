' Produces one state's unemployment insurance report consolidated over several companies. The
' constructor ties the report to a state code, which is passed on to the date prompt and to every
' TaxStateOne this class creates. GenerateForCompanies calculates UI data for the company current
' at the start. It then opens each selected company in turn and adds its monthly, wage and tax
' totals, before reattaching the starting company and showing the combined report.
Option Strict On
Option Explicit On

Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class StateUnemploymentReport
	Inherits WageListReportBase

  Private Shared TitleSuffix As String = " Unemployment Insurance Report"
  Private Shared RequiredPermission As Support.cEnum.UserPermission = CType(64, Support.cEnum.UserPermission)
  Private Shared ReportIdText As String = "RpTX_StateUI"

  Public Sub New(ByVal as_State As String)
    MyBase.New()

    Identifier2 = CType(12000, Support.cEnum.RpIdentifier)
    ReportTitle = as_State & TitleSuffix
    State2 = as_State
    HelpTopic = ReportIdText
    CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
    AllowableDates2 = CType(3, Support.cEnum.RpAllowableDates)
    DefaultDates2 = CType(2, Support.cEnum.RpDefaultDates)
    IsFiltered = True
    ApplyPrinterSettings(False, False, "**", 0)
  End Sub

  ''' <summary>
  ''' Gives the same title the constructor builds, without needing an instance: BuildTitle("OH")
  ''' returns "OH Unemployment Insurance Report".
  ''' </summary>
  Public Shared Function BuildTitle(ByVal aa As String) As String
    Return aa & TitleSuffix

  End Function

  Public Shared Function HasPermission() As Boolean
    Return AppState.Session.Permissions.Checked(RequiredPermission)
  End Function

  Public Shared Function GetReportId() As String
    Return ReportIdText
  End Function


  ''' <summary>
  ''' Setup is offered only after the date prompt returns OK. The setup form receives this report's
  ''' period and state, and it is disposed once it closes.
  ''' </summary>
  Public Sub ShowSetupForm()

      If PromptDates("") = System.Windows.Forms.DialogResult.OK Then

          Dim outform As New frmRxTX_XX_Setup(CType(1201, Support.cEnum.RpIdentifier), MaxRows, Period, State2)
          outform.ShowDialog()
          outform.Dispose()
      End If

  End Sub

  Public Sub RunReport()
    If CanChangeLayout = False Then
      ResetReport()
      ShowDisplayWindow(True)
    Else
      ' The date prompt is given the state code here. Cancelling it pops the form stack and ends
      ' the run.
      If PromptDates(State2) = System.Windows.Forms.DialogResult.OK Then
        Dim frmRpCoSel As New frmRxCN_CoSel(Identifier2)
        If (frmRpCoSel.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
          GenerateForCompanies(frmRpCoSel.SelectedCompanyIds)
        End If
      Else
        AppState.Session.FormStack.Pop()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Only entries from index 1 to the upper bound are opened. With fewer than two entries the loop
  ''' is skipped, and the report shows the starting company alone.
  ''' </summary>
  Public Sub GenerateForCompanies(ByVal aobjCoIds() As Integer)

    Dim outc As TaxStateOne
    Dim ownerid As Integer


      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

      Dim l_lastsuppressid As Integer
      Dim s As TaxStateOne.UIDataType

      Dim consolidated As TaxStateOne
      Dim outclient As TaxStateOne

      consolidated = New TaxStateOne(State2)
      consolidated.DateStart = Me.DateStart2
      consolidated.DateEnd = Me.DateEnd2
      consolidated.DateString = Me.Period
      consolidated.Quarter = Support.cGen.Quarter(Me.DateEnd2)
      ' This runs while the starting company is still current, so its figures are the base that
      ' the loop adds to.
      consolidated.CalculateUIData()
      s = consolidated.UIData

      ownerid = AppState.Company.Id
      If aobjCoIds.GetUpperBound(0) > 0 Then

          AppState.MainForm.ProgressStart("Generating Form 941:", aobjCoIds.GetUpperBound(0))
          For l_lastsuppressid = 1 To aobjCoIds.GetUpperBound(0)
              AppState.MainForm.ProgressUpdate(l_lastsuppressid, "")
              ' Any result other than the two open-success values gives a warning naming the
              ' company id, and that company's figures are skipped.
              Select Case RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.CreateCoConsolidation, aobjCoIds(l_lastsuppressid), "")
                  Case RenbeTix.Support.cEnum.OpenCoResults.OpenSuccessfullyForRead, RenbeTix.Support.cEnum.OpenCoResults.OpenSuccessfullyForWrite
                      ' Each company gets its own TaxStateOne for the same state, dates and
                      ' quarter, so its figures line up with the consolidated ones.
                      outclient = New TaxStateOne(State2)
                      outclient.DateStart = Me.DateStart2
                      outclient.DateEnd = Me.DateEnd2
                      outclient.DateString = Me.Period
                      outclient.Quarter = Support.cGen.Quarter(Me.DateEnd2)
                      outclient.CalculateUIData()


                      ' The months are summed slot by slot: a Month2 of 10 from one company and 4
                      ' from another give 14.
                      s.Month1 += outclient.UIData.Month1
                      s.Month2 += outclient.UIData.Month2
                      s.Month3 += outclient.UIData.Month3

                      s.TotalWages += outclient.UIData.TotalWages
                      s.ExemptWages += outclient.UIData.ExemptWages
                      s.ExcessWages += outclient.UIData.ExcessWages
                      s.TaxableWages += outclient.UIData.TaxableWages
                      s.CoTax += outclient.UIData.CoTax
                      s.EmTax += outclient.UIData.EmTax

                  Case Else
                      System.Windows.Forms.MessageBox.Show("Company " & aobjCoIds(l_lastsuppressid).ToString() & " could not be opened. Its figures are not included in the consolidated totals.", ReportTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
              End Select
          Next l_lastsuppressid
      End If

      AppState.MainForm.ProgressEnd()
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

      outc = consolidated

      ' Reattach the starting company before ShowReport runs. Until then, the last company opened by the
      ' loop is current.
      RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.AttachToCoConsolidation, ownerid, "")
      ' s was read out before the loop, so it is assigned back before ShowReport uses it.
      outc.UIData = s
      outc.ShowReport()


  End Sub

End Class
End Namespace
