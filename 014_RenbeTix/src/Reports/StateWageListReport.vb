' Builds one state's unemployment wage list consolidated over several companies. Unlike the
' totalling reports, it does not add figures together. Instead, each opened company's
' UnemploymentWageListReport rows are appended to the list of the company current at the start.
' The combined list is refreshed after the starting company is reattached.
Option Strict On
Option Explicit On

Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class StateWageListReport
	Inherits WageListReportBase

  Private Shared TitleSuffix As String = " Unemployment Insurance Wage List"
  Private Shared RequiredPermission As Support.cEnum.UserPermission = CType(64, Support.cEnum.UserPermission)
  Private Shared ReportIdText As String = "RpTX_StateWageList"

  Public Sub New(ByVal as_State As String)
    MyBase.New()

    Identifier2 = CType(12001, Support.cEnum.RpIdentifier)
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
  ''' Returns the same title the constructor sets, so a caller can show it without building the
  ''' report.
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
  ''' The Using block disposes the setup form even if ShowDialog throws.
  ''' </summary>
  Public Sub ShowWageListForm()
    Using outform As New WageListSetupForm(State2)
      outform.ShowDialog()
    End Using
  End Sub


  Public Sub RunReport()
    If CanChangeLayout = False Then
      ResetReport()
      ShowDisplayWindow(True)
    Else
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
  ''' Reads ids from index 1 to the upper bound only. The entry at index 0 is not opened here, and a
  ''' one-entry array leaves only the starting company's rows.
  ''' </summary>
  Public Sub GenerateForCompanies(ByVal aobjCoIds() As Integer)

    Dim outc As UnemploymentWageListReport
    Dim ownerid As Integer

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

      Dim l_lastsuppressid As Integer
      Dim s As System.Collections.Generic.List(Of UnemploymentWageListReport.RpDataType)

      Dim consolidated As UnemploymentWageListReport
      Dim outclient As UnemploymentWageListReport

      consolidated = New UnemploymentWageListReport(State2)
      consolidated.DateStart = Me.DateStart2
      consolidated.DateEnd = Me.DateEnd2
      consolidated.DateString = Me.Period
      consolidated.Quarter = Support.cGen.Quarter(Me.DateEnd2)
      ' The rows are loaded while the starting company is current, so its employees come first in
      ' the combined list.
      consolidated.LoadEmployees2()
      s = consolidated.RpDataList

      ' This is taken before the loop changes the current company; it is the id reattached at the
      ' end.
      ownerid = AppState.Company.Id
      If aobjCoIds.GetUpperBound(0) > 0 Then

          AppState.MainForm.ProgressStart("Generating Form 941:", aobjCoIds.GetUpperBound(0))
          For l_lastsuppressid = 1 To aobjCoIds.GetUpperBound(0)
              AppState.MainForm.ProgressUpdate(l_lastsuppressid, "")
              ' A company that fails to open is named in a warning, and its employees are left off the list.
              Select Case RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.CreateCoConsolidation, aobjCoIds(l_lastsuppressid), "")
                  Case RenbeTix.Support.cEnum.OpenCoResults.OpenSuccessfullyForRead, RenbeTix.Support.cEnum.OpenCoResults.OpenSuccessfullyForWrite
                      outclient = New UnemploymentWageListReport(State2)
                      outclient.DateStart = Me.DateStart2
                      outclient.DateEnd = Me.DateEnd2
                      outclient.DateString = Me.Period
                      outclient.Quarter = Support.cGen.Quarter(Me.DateEnd2)
                      outclient.LoadEmployees2()

                      Dim dataRow As UnemploymentWageListReport.RpDataType
                      ' Rows are appended one by one without any matching. An employee listed
                      ' under two companies therefore yields two rows, in the order the companies
                      ' were opened.
                      For Each dataRow In outclient.RpDataList
                        consolidated.RpDataList.Add(dataRow)
                      Next dataRow

                  Case Else
                      System.Windows.Forms.MessageBox.Show("Company " & aobjCoIds(l_lastsuppressid).ToString() & " could not be opened. Its employees are not included in the consolidated list.", ReportTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
              End Select
          Next l_lastsuppressid
      End If

      AppState.MainForm.ProgressEnd()
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

      outc = consolidated

      ' The starting company is reattached before Refresh, so the refresh does not run with the
      ' last company from the loop still current.
      RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.AttachToCoConsolidation, ownerid, "")

      outc.Refresh()


  End Sub

End Class
End Namespace
