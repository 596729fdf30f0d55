' Builds expanded export rows for one pay check or pay record and splits its deductions across
' jobs. The income and company methods write one row per item into _allRows, and nonzero
' non-monetary items also into _footerItems. They add to _grossTotal, _discountAmount,
' TotalJobAmount and TotalTax, and append JbFactorType entries to JobFactors giving each job's
' share of the total. AddDeductionRows spreads every deduction over whatever JobFactors holds when
' it runs, so the factors for the check must already be there. _expandMode decides whether a row's
' job is the department or one of the three job dimensions.
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Partial Public Class clsEx_Expand


   '---------------------------------------------------------------


   '---------------------------------------------------------------
   Private Shared Sub AddIncomeRows( _
         ByVal pCheck As Reports.PayCheck, _
         ByVal pMultiplier As Integer _
         )
      '---------------------------------------------------------------
      Dim check As Reports.PayCheck = pCheck
      ' Writes one row per check income item under a single job entry and records one factor for
      ' it. Amount and Hours are scaled by pMultiplier, so with -1 an income of 250.00 over 8
      ' hours becomes -250.00 and -8.
      Dim incomeTotal As Decimal = 0
      Dim income As Reports.PayrollIncome
      Dim factor As JbFactorType
      ' One row value is refilled for every income item; the job fields set before the loop stay
      ' in it, and the factor at the end copies them.
      Dim row As RowDataType = New RowDataType

      ' Job mode uses the department id and title. The other three modes read no job entry here,
      ' so they fall back to id 1 and a fixed "<No Job ...>" title. Any other mode leaves IdEmRc,
      ' IdJob and JobTitle at their defaults.
      Select Case _expandMode

         Case ExModifier.Job
            row.IdEmRc = check.IdEm
            row.IdJob = pCheck.IdDp
            row.JobTitle = Reports.JobRecord.GetTitle(pCheck.IdDp, JobType.Department)

         Case ExModifier.JobCode
            row.IdEmRc = check.IdEm
            row.IdJob = 1
            row.JobTitle = "<No Job Code>"

         Case ExModifier.JobClass
            row.IdEmRc = check.IdEm
            row.IdJob = 1
            row.JobTitle = "<No Job Class>"

         Case ExModifier.JobCategory
            row.IdEmRc = check.IdEm
            row.IdJob = 1
            row.JobTitle = "<No Job Category>"

      End Select

      ' All three job dimensions are 1 here, the same value AddDeductionRows gives an unsplit
      ' deduction row.
      row.IdJobCHJ1 = 1
      row.IdJobCHJ2 = 1
      row.IdJobCHJ3 = 1

      For Each income In check.IncAL

         row.Amount = income.Amount * pMultiplier

         ' BasisRate incomes report their Basis as the rate; every other calculation reports Rate.
         Select Case income.Calculation
            Case IncCalculation.BasisRate
               row.Rate = income.Basis
            Case Else
               row.Rate = income.Rate
         End Select
         row.Hours = income.Hours * pMultiplier
         row.CoId = income.IdCoInc
         row.ItemTitle = income.Title

         ' incomeTotal sums the scaled amounts; after the loop it decides the factor and is added
         ' to _grossTotal and _discountAmount in one step.
         incomeTotal = incomeTotal + row.Amount

         _allRows.Add(row)

         ' A non-monetary item with a nonzero amount stays in _allRows and also goes to
         ' _footerItems, raising TotalJobAmount and TotalTax. A zero amount never reaches the
         ' footer.
         If income.Amount <> 0 And income.NonMonetary = True Then
            TotalJobAmount = TotalJobAmount + row.Amount
            TotalTax = TotalTax + row.Amount
            _footerItems.Add(row)
         End If
      Next

      _grossTotal = _grossTotal + incomeTotal
      _discountAmount = _discountAmount + incomeTotal

      Dim jobFactor As Decimal
      ' With one job entry the factor is all or nothing: 1 gives this job the whole of each split
      ' deduction. If income sums to zero (for example +100 and -100), the factor is 0 and
      ' deductions split to this job become 0.
      If incomeTotal = 0 Then
         jobFactor = 0
      Else
         jobFactor = 1
      End If

      ' The factor takes the job fields set before the loop, so it is added even when IncAL is
      ' empty.
      factor.IdJob = row.IdJob
      factor.JobTitle = row.JobTitle
      factor.JbFactor = jobFactor
      factor.IdJobCHJ1 = row.IdJobCHJ1
      factor.IdJobCHJ2 = row.IdJobCHJ2
      factor.IdJobCHJ3 = row.IdJobCHJ3
      JobFactors.Add(factor)

   End Sub

   '---------------------------------------------------------------
   Private Shared Sub AddSingleJobIncomeRows( _
         ByVal pCheck As Reports.PayCheck, _
         ByVal pMultiplier As Integer _
         )
      '---------------------------------------------------------------
      Dim check As Reports.PayCheck = pCheck
      ' Like AddIncomeRows, but the job identity comes from the check's first job entry. The check
      ' must have at least one entry, and entries after the first are ignored.
      Dim incomeTotal As Decimal = 0
      Dim income As Reports.PayrollIncome
      Dim job As Reports.PayrollJob = CType(pCheck.JobEntries(0), Reports.PayrollJob)
      Dim factor As JbFactorType
      Dim row As RowDataType = New RowDataType

      ' Job mode uses the department as in AddIncomeRows. The other modes take dimension 1, 2 or 3
      ' of the job and look up its title under the matching JobType.
      Select Case _expandMode

         Case ExModifier.Job
            row.IdEmRc = check.IdEm
            row.IdJob = pCheck.IdDp
            row.JobTitle = Reports.JobRecord.GetTitle(pCheck.IdDp, JobType.Department)

         Case ExModifier.JobCode
            row.IdEmRc = check.IdEm
            row.IdJob = job.Dimension1Id
            row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Code)

         Case ExModifier.JobClass
            row.IdEmRc = check.IdEm
            row.IdJob = job.Dimension2Id
            row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Class)

         Case ExModifier.JobCategory
            row.IdEmRc = check.IdEm
            row.IdJob = job.Dimension3Id
            row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Category)

      End Select

      ' The dimension ids come from the job even in Job mode, so the factor carries them on to the
      ' split deduction rows.
      row.IdJobCHJ1 = job.Dimension1Id
      row.IdJobCHJ2 = job.Dimension2Id
      row.IdJobCHJ3 = job.Dimension3Id

      For Each income In check.IncAL

         row.Amount = income.Amount * pMultiplier

         Select Case income.Calculation
            Case IncCalculation.BasisRate
               row.Rate = income.Basis
            Case Else
               row.Rate = income.Rate
         End Select
         row.Hours = income.Hours * pMultiplier
         row.CoId = income.IdCoInc
         row.ItemTitle = income.Title

         incomeTotal = incomeTotal + row.Amount
         _allRows.Add(row)
         ' _grossTotal and _discountAmount grow per row here rather than once after the loop; the
         ' end result matches AddIncomeRows.
         _grossTotal = _grossTotal + row.Amount
         _discountAmount = _discountAmount + row.Amount

         If income.Amount <> 0 And income.NonMonetary = True Then
            TotalJobAmount = TotalJobAmount + row.Amount
            TotalTax = TotalTax + row.Amount
            _footerItems.Add(row)
         End If

      Next

      Dim jobFactor As Decimal
      ' Factor 1 unless the scaled income total is zero, as in AddIncomeRows.
      If incomeTotal = 0 Then
         jobFactor = 0
      Else
         jobFactor = 1
      End If

      factor.IdJob = row.IdJob
      factor.JobTitle = row.JobTitle
      factor.JbFactor = jobFactor
      factor.IdJobCHJ1 = row.IdJobCHJ1
      factor.IdJobCHJ2 = row.IdJobCHJ2
      factor.IdJobCHJ3 = row.IdJobCHJ3
      JobFactors.Add(factor)

   End Sub

   '---------------------------------------------------------------
   Private Shared Sub AddIncomeRowsPerJob( _
         ByVal pCheck As Reports.PayCheck, _
         ByVal pMultiplier As Integer _
         )
      '---------------------------------------------------------------

      Dim income As Reports.PayrollIncome = Nothing
      ' Splits the check's income over every job entry. Rows come from each job's own increments,
      ' and each job's factor is its share of the check's income total.
      Dim check As Reports.PayCheck = pCheck
      Dim incomeTotal As Decimal = 0
      Dim factor As JbFactorType
      Dim job As Reports.PayrollJob
      Dim jobIncome As Reports.PayrollJobIncrement
      Dim row As RowDataType
      Dim jobIndex As Integer

      ' This total comes from the check's income list, not from the job increments, and goes into
      ' _grossTotal once. _discountAmount instead gets each job's increment total below.
      For Each income In check.IncAL
         incomeTotal = incomeTotal + (income.Amount * pMultiplier)
      Next

      _grossTotal = _grossTotal + incomeTotal

      ' With no job entries the loop does nothing and adds no factor, so AddDeductionRows has no
      ' factor from this check to split over.
      For jobIndex = 0 To check.JobEntries.Count - 1

         job = CType(check.JobEntries(jobIndex), Reports.PayrollJob)
         row = New RowDataType
         Select Case _expandMode

            Case ExModifier.Job
               row.IdEmRc = check.IdEm
               row.IdJob = check.IdDp
               row.JobTitle = Reports.JobRecord.GetTitle(check.IdDp, JobType.Department)

            Case ExModifier.JobCode
               row.IdEmRc = check.IdEm
               row.IdJob = job.Dimension1Id
               row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Code)

            Case ExModifier.JobClass
               row.IdEmRc = check.IdEm
               row.IdJob = job.Dimension2Id
               row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Class)

            Case ExModifier.JobCategory
               row.IdEmRc = check.IdEm
               row.IdJob = job.Dimension3Id
               row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Category)

         End Select

         row.IdJobCHJ1 = job.Dimension1Id
         row.IdJobCHJ2 = job.Dimension2Id
         row.IdJobCHJ3 = job.Dimension3Id

         Dim jobFactor As Decimal
         ' Declared with an initializer inside the loop, so it restarts at 0 for each job.
         Dim jobTotal As Decimal = 0
         For Each jobIncome In job.JbIncAL

            row.Amount = jobIncome.Amount * pMultiplier

            ' The rate is the job increment's own; a BasisRate increment reports the Basis of the
            ' check's income of the same item.
            Select Case jobIncome.Calculation
               Case IncCalculation.BasisRate
                  row.Rate = 0
                  ' If several check incomes share the IdCoInc, the last one wins; with no match
                  ' the rate stays 0.
                  For Each income In check.IncAL
                     If income.IdCoInc = jobIncome.IdCoInc Then row.Rate = income.Basis
                  Next
               Case Else
                  row.Rate = jobIncome.Rate
            End Select
            row.Hours = jobIncome.Hours * pMultiplier
            row.CoId = jobIncome.IdCoInc
            row.ItemTitle = jobIncome.Title

            jobTotal = jobTotal + row.Amount
            _allRows.Add(row)

            ' The footer test reads the increment's own Amount and NonMonetary, not those of the
            ' check income.
            If jobIncome.Amount <> 0 And jobIncome.NonMonetary = True Then
               TotalJobAmount = TotalJobAmount + row.Amount
               TotalTax = TotalTax + row.Amount
               _footerItems.Add(row)
            End If

         Next

         _discountAmount = _discountAmount + jobTotal

         ' Example: check income of 1,000 and two jobs whose increments total 600 and 400 give
         ' factors 0.6 and 0.4, so a 150 deduction later splits as 90 and 60. The factors add to 1
         ' only when the increments add up to the check's income. A zero income total sets every
         ' factor to 0 and avoids dividing by zero.
         If incomeTotal = 0 Then
            jobFactor = 0
         Else
            jobFactor = jobTotal / incomeTotal
         End If

         ' The factor takes this job's identity even when JbIncAL is empty; jobTotal is then 0, so
         ' the factor is 0.
         factor.IdJob = row.IdJob
         factor.JobTitle = row.JobTitle
         factor.JbFactor = jobFactor
         factor.IdJobCHJ1 = row.IdJobCHJ1
         factor.IdJobCHJ2 = row.IdJobCHJ2
         factor.IdJobCHJ3 = row.IdJobCHJ3
         JobFactors.Add(factor)
      Next

   End Sub

   '---------------------------------------------------------------
   Private Shared Sub AddDeductionRows( _
   ByVal pCheck As Reports.PayCheck, _
   ByVal pMultiplier As Integer _
   )
      '---------------------------------------------------------------

      Dim amount As Decimal
      ' Turns each check deduction into rows split by the factors already in JobFactors. Rate and
      ' Hours are never assigned in this method, so these rows keep the values from New
      ' RowDataType.
      Dim exportType As ppExpandExport
      Dim check As Reports.PayCheck = pCheck
      Dim deduction As Reports.Deduction2
      Dim factor As JbFactorType
      Dim parseInfo As ParseInfoType
      Dim row As RowDataType = New RowDataType
      For Each deduction In check.DeductionItems

         ' Calculation 15 takes its amount from GetDedRate for the check's pay date instead of the
         ' stored Amount; both are scaled by pMultiplier.
         If deduction.Calculation = 15 Then
            amount = Reports.PayCheck.GetDedRate(deduction, check.PayDate) * pMultiplier
         Else
            amount = deduction.Amount * pMultiplier
         End If

         ' Every deduction's scaled amount goes into TotalTax, and employer-paid ones also into
         ' _grossTotal, before any row is written.
         TotalTax = TotalTax + amount

         If deduction.Payer = DedPayer.Employer Then
            _grossTotal = _grossTotal + amount
         End If

         ' The row is refilled per deduction; every path below sets all its job fields and Amount
         ' before adding it.
         row.IdEmRc = check.IdEm
         row.ItemTitle = deduction.Title
         row.CoId = deduction.IdCoDed

         ' In job-costing mode the deduction is looked up as an additive item, whose rows go to
         ' ExportRows and TotalJobAmount. Only when the employer pays is it looked up again as a
         ' fringe item, whose rows go to _detailItems and _discountAmount.
         If IsJobCostingMode Then
            parseInfo = EvaluateExpansion( _
            ExCategory.Deduction, _
            ExFamily.Additive, _
            deduction.IdCoDed)

            ' A deduction the lookup does not find is handled as OrphanTitleDetail.
            If parseInfo.ItemFound Then
               exportType = parseInfo.SummaryDetail
            Else
               exportType = ppExpandExport.OrphanTitleDetail
            End If

            Dim oneJob As Boolean = parseInfo.EmAcctOneJob
            Select Case exportType
               Case ppExpandExport.OrphanTitleDetail

                  ' With EmAcctOneJob set, an orphan deduction is written once, unsplit, with job
                  ' ids 1, an empty title and the full amount.
                  If oneJob = True Then
                     row.IdJobCHJ1 = 1
                     row.IdJobCHJ2 = 1
                     row.IdJobCHJ3 = 1
                     row.IdJob = 1
                     row.JobTitle = ""
                     row.Amount = amount
                     TotalJobAmount = TotalJobAmount + row.Amount
                     ExportRows.Add(row)
                  Else
                     For Each factor In JobFactors

                        row.IdJob = factor.IdJob
                        row.JobTitle = factor.JobTitle
                        row.Amount = RenbeTix.Support.cGen.Round(amount * factor.JbFactor, Round.ToDollars)
                        TotalJobAmount = TotalJobAmount + row.Amount
                        row.IdJobCHJ1 = factor.IdJobCHJ1
                        row.IdJobCHJ2 = factor.IdJobCHJ2
                        row.IdJobCHJ3 = factor.IdJobCHJ3
                        ExportRows.Add(row)
                     Next
                  End If

               ' Any other export type splits over JobFactors the same way as an orphan without
               ' EmAcctOneJob.
               Case Else
                  For Each factor In JobFactors

                     row.IdJob = factor.IdJob
                     row.JobTitle = factor.JobTitle
                     row.Amount = RenbeTix.Support.cGen.Round(amount * factor.JbFactor, Round.ToDollars)
                     TotalJobAmount = TotalJobAmount + row.Amount
                     row.IdJobCHJ1 = factor.IdJobCHJ1
                     row.IdJobCHJ2 = factor.IdJobCHJ2
                     row.IdJobCHJ3 = factor.IdJobCHJ3
                     ExportRows.Add(row)
                  Next

            End Select

            ' The fringe lookup is separate from the additive one, so the found flag, export type
            ' and EmAcctOneJob can differ between the two.
            If deduction.Payer = DedPayer.Employer Then
               parseInfo = EvaluateExpansion( _
               ExCategory.Deduction, _
               ExFamily.Fringe, _
               deduction.IdCoDed)

               If parseInfo.ItemFound Then
                  exportType = parseInfo.SummaryDetail
               Else
                  exportType = ppExpandExport.OrphanTitleDetail
               End If
               oneJob = parseInfo.EmAcctOneJob
               Select Case exportType

                  Case ppExpandExport.OrphanTitleDetail
                     ' Same unsplit rule as on the additive side, but the row goes to _detailItems
                     ' and counts in _discountAmount instead of TotalJobAmount.
                     If oneJob = True Then
                        row.IdJobCHJ1 = 1
                        row.IdJobCHJ2 = 1
                        row.IdJobCHJ3 = 1
                        row.IdJob = 1
                        row.JobTitle = ""
                        row.Amount = amount
                        _discountAmount = _discountAmount + row.Amount
                        _detailItems.Add(row)
                     Else
                        For Each factor In JobFactors

                           row.IdJob = factor.IdJob
                           row.JobTitle = factor.JobTitle
                           row.Amount = RenbeTix.Support.cGen.Round(amount * factor.JbFactor, Round.ToDollars)
                           _discountAmount = _discountAmount + row.Amount
                           row.IdJobCHJ1 = factor.IdJobCHJ1
                           row.IdJobCHJ2 = factor.IdJobCHJ2
                           row.IdJobCHJ3 = factor.IdJobCHJ3
                           _detailItems.Add(row)
                        Next
                     End If

                  Case Else
                     ' Found fringe items are split and rounded per factor exactly as the additive
                     ' side does.
                     For Each factor In JobFactors

                        row.IdJob = factor.IdJob
                        row.JobTitle = factor.JobTitle
                        row.Amount = RenbeTix.Support.cGen.Round(amount * factor.JbFactor, Round.ToDollars)
                        _discountAmount = _discountAmount + row.Amount
                        row.IdJobCHJ1 = factor.IdJobCHJ1
                        row.IdJobCHJ2 = factor.IdJobCHJ2
                        row.IdJobCHJ3 = factor.IdJobCHJ3
                        _detailItems.Add(row)
                     Next
               End Select
            End If

         Else
            ' Outside job-costing mode there is no lookup: every deduction is split over
            ' JobFactors into ExportRows. An employer-paid one also adds the same rounded row to
            ' _detailItems and _discountAmount. With JobFactors empty no rows are written, though
            ' TotalTax and _grossTotal were already raised.
            For Each factor In JobFactors

               row.IdJob = factor.IdJob
               row.JobTitle = factor.JobTitle
               row.Amount = RenbeTix.Support.cGen.Round(amount * factor.JbFactor, Round.ToDollars)
               TotalJobAmount = TotalJobAmount + row.Amount
               row.IdJobCHJ1 = factor.IdJobCHJ1
               row.IdJobCHJ2 = factor.IdJobCHJ2
               row.IdJobCHJ3 = factor.IdJobCHJ3
               ExportRows.Add(row)

               If deduction.Payer = DedPayer.Employer Then
                  _discountAmount = _discountAmount + row.Amount
                  _detailItems.Add(row)
               End If
            Next
         End If
      Next


   End Sub



   '---------------------------------------------------------------
   Private Shared Sub AddCompanyRows( _
         ByVal pRecord As Reports.PayRecord, _
         ByVal pMultiplier As Integer _
         )
      '---------------------------------------------------------------
      Dim record As Reports.PayRecord = pRecord
      ' Company-record counterpart of AddIncomeRows: one row per record component under a single
      ' job entry, keyed by the record's IdRc, plus one factor of 0 or 1.
      Dim component As Reports.PayrollItem
      Dim componentTotal As Decimal = 0
      Dim factor As JbFactorType
      Dim row As RowDataType = New RowDataType

      Select Case _expandMode

         Case ExModifier.Job
            row.IdEmRc = record.IdRc
            row.IdJob = pRecord.IdDp
            row.JobTitle = Reports.JobRecord.GetTitle(pRecord.IdDp, JobType.Department)

         Case ExModifier.JobCode
            row.IdEmRc = record.IdRc
            row.IdJob = 1
            row.JobTitle = "<No Job Code>"

         Case ExModifier.JobClass
            row.IdEmRc = record.IdRc
            row.IdJob = 1
            row.JobTitle = "<No Job Class>"

         Case ExModifier.JobCategory
            row.IdEmRc = record.IdRc
            row.IdJob = 1
            row.JobTitle = "<No Job Category>"

      End Select

      row.IdJobCHJ1 = 1
      row.IdJobCHJ2 = 1
      row.IdJobCHJ3 = 1

      For Each component In record.Components

         ' Amount is scaled by pMultiplier but Hours is copied as stored, unlike income rows where
         ' both are scaled. A multiplier of -1 gives a negative amount with positive hours.
         row.Amount = component.Amount * pMultiplier
         row.CoId = component.IdCoCmp
         row.ItemTitle = component.Title
         row.Rate = component.Rate
         row.Hours = component.Hours
         componentTotal = componentTotal + row.Amount
         _allRows.Add(row)

         ' Same footer rule as for income items.
         If component.Amount <> 0 And component.NonMonetary = True Then
            TotalJobAmount = TotalJobAmount + row.Amount
            TotalTax = TotalTax + row.Amount
            _footerItems.Add(row)
         End If

      Next

      _grossTotal = _grossTotal + componentTotal
      _discountAmount = _discountAmount + componentTotal

      Dim jobFactor As Decimal
      ' A zero component total gives factor 0, anything else 1.
      If componentTotal = 0 Then
         jobFactor = 0
      Else
         jobFactor = 1
      End If
      factor.IdJob = row.IdJob
      factor.JobTitle = row.JobTitle
      factor.JbFactor = jobFactor
      factor.IdJobCHJ1 = row.IdJobCHJ1
      factor.IdJobCHJ2 = row.IdJobCHJ2
      factor.IdJobCHJ3 = row.IdJobCHJ3
      JobFactors.Add(factor)

   End Sub

   '---------------------------------------------------------------
   Private Shared Sub AddSingleJobCompanyRows( _
         ByVal pRecord As Reports.PayRecord, _
         ByVal pMultiplier As Integer _
         )
      '---------------------------------------------------------------
      Dim record As Reports.PayRecord = pRecord
      ' Like AddCompanyRows, but the job comes from the record's first PayJob, read through IdJ1
      ' to IdJ3. The record must have at least one job, and later jobs are ignored.
      Dim componentTotal As Decimal = 0
      Dim component As Reports.PayrollItem
      Dim job As Reports.PayJob = CType(pRecord.Jobs(0), Reports.PayJob)
      Dim factor As JbFactorType
      Dim row As RowDataType = New RowDataType

      Select Case _expandMode

         Case ExModifier.Job
            row.IdEmRc = record.IdRc
            row.IdJob = pRecord.IdDp
            row.JobTitle = Reports.JobRecord.GetTitle(pRecord.IdDp, JobType.Department)

         Case ExModifier.JobCode
            row.IdEmRc = record.IdRc
            row.IdJob = job.IdJ1
            row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Code)

         Case ExModifier.JobClass
            row.IdEmRc = record.IdRc
            row.IdJob = job.IdJ2
            row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Class)

         Case ExModifier.JobCategory
            row.IdEmRc = record.IdRc
            row.IdJob = job.IdJ3
            row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Category)

      End Select

      row.IdJobCHJ1 = job.IdJ1
      row.IdJobCHJ2 = job.IdJ2
      row.IdJobCHJ3 = job.IdJ3

      For Each component In record.Components

         row.Amount = component.Amount * pMultiplier
         row.CoId = component.IdCoCmp
         row.ItemTitle = component.Title
         componentTotal = componentTotal + row.Amount
         row.Rate = component.Rate
         row.Hours = component.Hours
         _allRows.Add(row)
         ' Totals grow per row here; the result matches adding componentTotal once after the loop.
         _grossTotal = _grossTotal + row.Amount
         _discountAmount = _discountAmount + row.Amount

         If component.Amount <> 0 And component.NonMonetary = True Then
            TotalJobAmount = TotalJobAmount + row.Amount
            TotalTax = TotalTax + row.Amount
            _footerItems.Add(row)
         End If

      Next

      Dim jobFactor As Decimal
      If componentTotal = 0 Then
         jobFactor = 0
      Else
         jobFactor = 1
      End If

      factor.IdJob = row.IdJob
      factor.JobTitle = row.JobTitle
      factor.JbFactor = jobFactor
      factor.IdJobCHJ1 = row.IdJobCHJ1
      factor.IdJobCHJ2 = row.IdJobCHJ2
      factor.IdJobCHJ3 = row.IdJobCHJ3
      JobFactors.Add(factor)

   End Sub


   '---------------------------------------------------------------
   Private Shared Sub AddCompanyRowsPerJob( _
         ByVal pRecord As Reports.PayRecord, _
         ByVal pMultiplier As Integer _
         )
      '---------------------------------------------------------------

      Dim component As Reports.PayrollItem = Nothing

      ' Per-job version for company records. _grossTotal gets the record's component total once,
      ' each job's rows come from its JbCmpAL, and each job's factor is its component total over
      ' the record total.
      Dim record As Reports.PayRecord = pRecord
      Dim componentTotal As Decimal = 0
      Dim factor As JbFactorType
      Dim job As Reports.PayJob
      Dim jobComponent As Reports.PayJobComponent
      Dim jobFactor As Decimal
      Dim row As RowDataType
      Dim jobTotal As Decimal
      Dim jobIndex As Integer

      For Each component In record.Components
         componentTotal = componentTotal + (component.Amount * pMultiplier)
      Next

      _grossTotal = _grossTotal + componentTotal

      For jobIndex = 0 To record.Jobs.Count - 1

         job = CType(record.Jobs(jobIndex), Reports.PayJob)
         row = New RowDataType
         Select Case _expandMode

            Case ExModifier.Job
               row.IdEmRc = record.IdRc
               row.IdJob = record.IdDp
               row.JobTitle = Reports.JobRecord.GetTitle(record.IdDp, JobType.Department)

            Case ExModifier.JobCode
               row.IdEmRc = record.IdRc
               row.IdJob = job.IdJ1
               row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Code)

            Case ExModifier.JobClass
               row.IdEmRc = record.IdRc
               row.IdJob = job.IdJ2
               row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Class)

            Case ExModifier.JobCategory
               row.IdEmRc = record.IdRc
               row.IdJob = job.IdJ3
               row.JobTitle = Reports.JobRecord.GetTitle(row.IdJob, JobType.Category)

         End Select

         row.IdJobCHJ1 = job.IdJ1
         row.IdJobCHJ2 = job.IdJ2
         row.IdJobCHJ3 = job.IdJ3
         ' jobTotal is declared outside the loop, so this reset keeps one job's amounts out of the
         ' next job's factor.
         jobTotal = 0

         For Each jobComponent In job.JbCmpAL

            row.Amount = jobComponent.Amount * pMultiplier
            row.CoId = jobComponent.IdCoCmp
            row.ItemTitle = jobComponent.Title
            jobTotal = jobTotal + row.Amount
            row.Rate = jobComponent.Rate
            ' Hours is copied unscaled here as well.
            row.Hours = jobComponent.Hours
            _allRows.Add(row)

            If jobComponent.Amount <> 0 And jobComponent.NonMonetary = True Then
               TotalJobAmount = TotalJobAmount + row.Amount
               TotalTax = TotalTax + row.Amount
               _footerItems.Add(row)
            End If

         Next

         _discountAmount = _discountAmount + jobTotal
         ' Example: components totalling 800 with jobs at 200 and 600 give factors 0.25 and 0.75.
         ' A zero record total gives every job factor 0.
         If componentTotal = 0 Then
            jobFactor = 0
         Else
            jobFactor = jobTotal / componentTotal
         End If

         factor.IdJob = row.IdJob
         factor.JobTitle = row.JobTitle
         factor.JbFactor = jobFactor
         factor.IdJobCHJ1 = row.IdJobCHJ1
         factor.IdJobCHJ2 = row.IdJobCHJ2
         factor.IdJobCHJ3 = row.IdJobCHJ3
         JobFactors.Add(factor)
      Next

   End Sub

End Class

End Namespace
