' Builds a consolidated Form 940 by adding the FUTA figures of several companies onto those of the
' company current at the start. RunReport either redisplays the existing report or, when
' CanChangeLayout is set, asks which companies to include and passes their ids to
' GenerateForCompanies. That method calculates a Form940Report2 for the starting company first. It
' then opens each selected company in turn, calculates the same form for it over the same dates,
' and merges its totals and state lists into the first one's data. Afterwards the starting company
' is reattached and the combined data is saved through SaveReport2.
Option Strict On
Option Explicit On
Imports RenbeTix

Namespace Reports
Friend Class Form940Report
	Inherits ReportBase

  Dim ReportData As Form940Report2.Form940DataType

  Private Shared TitleText As String = "Form 940 Employer's Annual Unemployment (FUTA) Tax Return (Consolidated)"
  ''' <summary>
  ''' HasPermission and GetPermission both read this one value, so changing it changes both who may
  ''' run the report and what callers are told it needs.
  ''' </summary>
  Private Shared RequiredPermission As Support.cEnum.UserPermission = CType(64, Support.cEnum.UserPermission)
  Private Shared ReportIdText As String = ""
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

  ''' <summary>
  ''' Without layout rights, the existing report is only redisplayed; with them, a new consolidation
  ''' is generated. No date prompt is shown here, so the dates already held in DateStart2 and
  ''' DateEnd2 are used.
  ''' </summary>
  Friend Sub RunReport()
		If Not CanChangeLayout Then
			ResetReport()
			ShowDisplayWindow(True)
		Else
		  Dim frmRpCoSel As New frmRxCN_CoSel(Identifier2)
      If (frmRpCoSel.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
        GenerateForCompanies(frmRpCoSel.SelectedCompanyIds)
      End If
    End If
	End Sub

  ''' <summary>
  ''' Entries are read from index 1 up to the upper bound, so the entry at index 0 is never opened
  ''' here. With an empty or one-entry array the loop is skipped, and only the starting company's
  ''' figures are saved.
  ''' </summary>
  Private Sub GenerateForCompanies(ByVal aobjCoIds() As Integer)

	Dim l_lastsuppressid As Integer
  	Dim i As Integer
  	Dim j As Integer
    Dim StateExists As Boolean
    Dim ownerid As Integer

  	Dim Form940InClient As Form940Report2
    Dim StateAddingFrom As Form940Report2.StateType, StateAddingTo As Form940Report2.StateType
    Dim ReductionAddingFrom As Form940Report2.ReductionStateType, ReductionAddingTo As Form940Report2.ReductionStateType
    Dim CreditAddingFrom As Form940Report2.CreditStateType, CreditAddingTo As Form940Report2.CreditStateType

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Dim s As Form940Report2.Form940DataType
    Dim m As Form940Report2.WorksheetType
    '--------------------------------------------------------------------------------
    Dim consolidated As Form940Report2  '   Storage

    ' This is read before any company is opened, because each OpenCompany call in the loop changes
    ' which company is current; this id is the one reattached at the end.
    ownerid = AppState.Company.Id

    consolidated = New Form940Report2
    consolidated.DateStart = Me.DateStart2
    consolidated.DateEnd = Me.DateEnd2
    consolidated.DateString = Me.Period
    consolidated.Quarter = Support.cGen.Quarter(Me.DateEnd2)
    ' This runs while the starting company is still current, so its figures become the base that
    ' every other company is added onto.
    consolidated.CalculateFormData()
    s = consolidated.Form940Data
    m = consolidated.WorksheetData

		If aobjCoIds.GetUpperBound(0) > 0 Then

      AppState.MainForm.ProgressStart("Generating Form 940:", aobjCoIds.GetUpperBound(0))
      For l_lastsuppressid = 1 To aobjCoIds.GetUpperBound(0)
        AppState.MainForm.ProgressUpdate(l_lastsuppressid, "")
        ' Any other open result names that company in a warning, and its figures are left out of
        ' the totals.
        Select Case RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.CreateCoConsolidation, aobjCoIds(l_lastsuppressid), "")
          Case Support.cEnum.OpenCoResults.OpenSuccessfullyForRead, Support.cEnum.OpenCoResults.OpenSuccessfullyForWrite

            ' Each company gets a fresh object with the same dates, period and quarter as the
            ' consolidated one, so all are calculated over the same span. CalculateFormData runs
            ' after OpenCompany, so it works on the company just opened.
            Form940InClient = New Form940Report2
            Form940InClient.DateStart = Me.DateStart2
            Form940InClient.DateEnd = Me.DateEnd2
            Form940InClient.DateString = Me.Period
            Form940InClient.Quarter = Support.cGen.Quarter(Me.DateEnd2)
            Form940InClient.CalculateFormData()

            'Form940Data Object  ------------------------
            s.TotalWages += Form940InClient.Form940Data.TotalWages
            s.ExemptWagesAmt += Form940InClient.Form940Data.ExemptWagesAmt
            s.WagesOverLimitAmt += Form940InClient.Form940Data.WagesOverLimitAmt
            s.TotalExemptWagesAmt += Form940InClient.Form940Data.TotalExemptWagesAmt
            s.TotalTaxableWagesAmt += Form940InClient.Form940Data.TotalTaxableWagesAmt
            s.FUTATaxBeforeAdjustmentsAmt += Form940InClient.Form940Data.FUTATaxBeforeAdjustmentsAmt
            s.MaximumCreditAmt += Form940InClient.Form940Data.MaximumCreditAmt
            s.FUTAAdjustmentAmt += Form940InClient.Form940Data.FUTAAdjustmentAmt
            s.CreditReductionAmt += Form940InClient.Form940Data.CreditReductionAmt
            s.FUTATaxAfterAdjustments += Form940InClient.Form940Data.FUTATaxAfterAdjustments
            s.TotalTaxDepositedAmt += Form940InClient.Form940Data.TotalTaxDepositedAmt
            s.Quarter1Pot += Form940InClient.Form940Data.Quarter1Pot
            s.Quarter2Pot += Form940InClient.Form940Data.Quarter2Pot
            s.Quarter3Pot += Form940InClient.Form940Data.Quarter3Pot
            s.Quarter4Pot += Form940InClient.Form940Data.Quarter4Pot

            ' State rows match only when State, DateFrom and DateTo are all equal. For example,
            ' two companies reporting one state for the same dates with Wages of 1000 and 500 end
            ' up as one row of 1500; if their DateTo differs, both rows are kept. When s.StateAL
            ' is empty, the inner loop runs zero times and the row is added.
            For i = 0 To Form940InClient.Form940Data.StateAL.Count - 1

              StateExists = False
              StateAddingFrom = CType(Form940InClient.Form940Data.StateAL.Item(i), Form940Report2.StateType)
              For j = 0 To CType(s.StateAL.Count - 1, Integer)
                StateAddingTo = CType(s.StateAL.Item(j), Form940Report2.StateType)
                If (StateAddingTo.State = StateAddingFrom.State) And (StateAddingTo.DateFrom = StateAddingFrom.DateFrom) And (StateAddingTo.DateTo = StateAddingFrom.DateTo) Then
                  StateExists = True
                  StateAddingTo.Wages += StateAddingFrom.Wages
                  StateAddingTo.Liability += StateAddingFrom.Liability
                  StateAddingTo.DepositOnTime += StateAddingFrom.DepositOnTime
                  StateAddingTo.DepositLate += StateAddingFrom.DepositLate
                  ' Writing the updated entry back into slot j keeps the summed figures in the
                  ' list. Exit For means only the first matching row receives them.
                  s.StateAL.Item(j) = StateAddingTo
                  Exit For
                End If
              Next j
              If Not StateExists Then
                s.StateAL.Add(StateAddingFrom)
              End If
            Next i

            ' Reduction rows match on State alone, so one state's rows for different periods are
            ' summed into a single row.
            For i = 0 To Form940InClient.Form940Data.ReductionStateAL.Count - 1

              StateExists = False
              ReductionAddingFrom = CType(Form940InClient.Form940Data.ReductionStateAL.Item(i), Form940Report2.ReductionStateType)
              For j = 0 To CType(s.ReductionStateAL.Count - 1, Integer)
                ReductionAddingTo = CType(s.ReductionStateAL.Item(j), Form940Report2.ReductionStateType)
                If (ReductionAddingTo.State = ReductionAddingFrom.State) Then
                  StateExists = True
                  ReductionAddingTo.Wages += ReductionAddingFrom.Wages
                  ReductionAddingTo.Amount += ReductionAddingFrom.Amount
                  s.ReductionStateAL.Item(j) = ReductionAddingTo
                  Exit For
                End If
              Next j
              If Not StateExists Then
                s.ReductionStateAL.Add(ReductionAddingFrom)
              End If
            Next i

            'WorksheetData Object  ------------------------
            m.MaximumCreditAmt += Form940InClient.WorksheetData.MaximumCreditAmt
            ' Worksheet amounts are plain sums of each company's own results; none is recomputed
            ' from the summed Form940Data.
            m.AmountPaidOnTime += Form940InClient.WorksheetData.AmountPaidOnTime
            m.TotalAdditionalCredit += Form940InClient.WorksheetData.TotalAdditionalCredit
            m.Subtotal += Form940InClient.WorksheetData.Subtotal
            m.RemainingCredit += Form940InClient.WorksheetData.RemainingCredit
            m.LatePayments += Form940InClient.WorksheetData.LatePayments
            m.SmallerNumber += Form940InClient.WorksheetData.SmallerNumber
            m.AllowableCredit += Form940InClient.WorksheetData.AllowableCredit
            m.FUTACredit += Form940InClient.WorksheetData.FUTACredit
            m.Adjustment += Form940InClient.WorksheetData.Adjustment

            'Worksheet State List ------------------------
            For i = 0 To Form940InClient.WorksheetData.CreditStateAL.Count - 1

              ' Credit rows, like reduction rows, are keyed on State only. TaxableWages and
              ' AdditionalCredit are added into the first row for that state.
              StateExists = False
              CreditAddingFrom = CType(Form940InClient.WorksheetData.CreditStateAL.Item(i), Form940Report2.CreditStateType)
              For j = 0 To CType(m.CreditStateAL.Count - 1, Integer)
                CreditAddingTo = CType(m.CreditStateAL.Item(j), Form940Report2.CreditStateType)
                If (CreditAddingTo.State = CreditAddingFrom.State) Then
                  StateExists = True
                  CreditAddingTo.TaxableWages += CreditAddingFrom.TaxableWages
                  CreditAddingTo.AdditionalCredit += CreditAddingFrom.AdditionalCredit
                  m.CreditStateAL.Item(j) = CreditAddingTo
                  Exit For
                End If
              Next j
              If Not StateExists Then
                m.CreditStateAL.Add(CreditAddingFrom)
              End If
            Next i

          Case Else
            ' The failing id is shown, and the loop continues with the next company, so the totals
            ' of the others are still saved.
            System.Windows.Forms.MessageBox.Show("Company " & aobjCoIds(l_lastsuppressid).ToString() & " could not be opened. Its figures are not included in the consolidated totals.", TitleText, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Select
      Next l_lastsuppressid
    End If

    AppState.MainForm.ProgressEnd()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    ' This runs before SaveReport2, so the save happens with the starting company current rather
    ' than the last one opened in the loop.
    RenbeTix.clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.AttachToCoConsolidation, ownerid, "")

    consolidated.Form940Data = s
    consolidated.WorksheetData = m
    consolidated.SaveReport2()

  End Sub

End Class
End Namespace
