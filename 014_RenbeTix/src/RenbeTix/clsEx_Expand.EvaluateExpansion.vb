' Decides, for one family and main-line id, whether the pair counts as a one-account job and which
' of two export detail groups it falls in, by scanning three colon-separated rule strings held in
' shared fields of the class. Each rule is either an explicit "family,id" pair or an "All,code"
' entry whose code picks a test on the family and on calculation values read from the matching
' record in the shared _calcInfoList. The first string sets only the one-account flag, the second
' and third set the detail group, and the third is read only when the second matched nothing. The
' outcome is packed into a new ParseInfoType holding the found flag, the one-account flag, the
' detail group and the tax-deduction kind.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class clsEx_Expand

    ''' <summary>
    ''' Checks the export lists for the given family and item and returns the parse result.
    ''' </summary>
    Friend Shared Function EvaluateExpansion(ByVal strCategory As cEnum.ExCategory, ByVal plnCoFamily As cEnum.ExFamily, ByVal ao_MainLine As Integer) As ParseInfoType
        ' CmpCalculation, IncCalculation and eTaxDedType start at their enum default of 0 and
        ' change only when an "All" entry finds a matching calculation record; they keep their
        ' last value across entries and across all three lists.
        Dim CmpCalculation As cEnum.CmpCalculation
        Dim IncCalculation As cEnum.IncCalculation
        ' ExportSummaryDetail stays at its default of 0 unless the second or third list matches,
        ' and it is returned as SummaryDetail either way.
        Dim ExportSummaryDetail As cEnum.ppExpandExport
        Dim eTaxDedType As cEnum.TaxDeductionKind
        Dim item As CalcInfoType
        ' bIsOneAcctJob is set only by the first list and only ever from False to True, so a
        ' single matching entry there is enough.
        Dim bIsOneAcctJob As Boolean
        ' FoundInList is set only by the second and third lists; it decides whether the third list
        ' is read and becomes ItemFound in the result.
        Dim FoundInList As Boolean
        ' AllExportType holds the code of the current "All" entry and is overwritten by each later
        ' one.
        Dim AllExportType As cEnum.ppExpandExport
        Dim ls_Temp() As String
        Dim lsTemp() As String
        Dim strLine As String
        ' A new result object is built on each call, so values from an earlier call cannot carry
        ' over into it.
        Dim llwTempStruc As ParseInfoType = New ParseInfoType
        FoundInList = False
        bIsOneAcctJob = False
        strLine = ""

        'first list: one account job items
        ls_Temp = _exportPrefix.Split(":"c)
        ' Every entry is visited; there is no early exit, so later entries are still tested after
        ' a match.
        For Each strLine In ls_Temp
            If Not strLine.Trim = "" Then
                ' Each non-blank entry must contain a comma, because lsTemp(1) is read without a
                ' length check and an entry such as "2" alone throws IndexOutOfRangeException;
                ' fields are trimmed, so " 2 , 15 " behaves like "2,15".
                lsTemp = strLine.Split(","c)
                ' Two numeric fields make an explicit rule; plain And evaluates both IsNumeric
                ' calls, which needs no short-circuit since both fields exist once the split gave
                ' two parts.
                If IsNumeric(lsTemp(0).Trim) And IsNumeric(lsTemp(1).Trim) Then
                    If plnCoFamily = CInt(lsTemp(0).Trim) AndAlso ao_MainLine = CInt(lsTemp(1).Trim) Then
                        bIsOneAcctJob = True
                    End If
                ElseIf lsTemp(0).Trim = "All" AndAlso IsNumeric(lsTemp(1).Trim) Then
                    ' CType turns the numeric text into the enum value without checking that it
                    ' names a member, so an unknown number reaches Case Else below.
                    AllExportType = CType(lsTemp(1).Trim, cEnum.ppExpandExport)

                    ' The last record in _calcInfoList whose Family and CoId both equal the
                    ' requested pair wins; with no match, the calculation locals keep their
                    ' earlier values, which is 0 on the first pass.
                    For Each item In _calcInfoList
                        ' Plain And evaluates both comparisons; the ao_MainLine argument is
                        ' compared against the record's CoId.
                        If item.Family = plnCoFamily And item.CoId = ao_MainLine Then
                            If strCategory = cEnum.ExCategory.Income Then
                                IncCalculation = CType(item.DedTaxIncRate, cEnum.IncCalculation)
                            Else
                                CmpCalculation = CType(item.DedTaxIncRate, cEnum.CmpCalculation)
                            End If
                            ' One DedTaxIncRate number is read as two enums: as IncCalculation or
                            ' CmpCalculation, chosen by category, and always as the tax-deduction
                            ' kind used by the reimbursement and RothIRA cases.
                            eTaxDedType = CType(item.DedTaxIncRate, cEnum.TaxDeductionKind)
                        End If
                    Next

                    ' Each case pairs the rule code with allowed families and, for some codes,
                    ' allowed calculation values. Example: code MtdByHour, family 1, Income
                    ' category and a matching record with DedTaxIncRate 6 give IncCalculation 6,
                    ' which is in {1, 6, 7}, so the pair becomes a one-account job; a rate of 3
                    ' fails here but passes MtdByDollar. ReimbursementRD has no case in this first
                    ' list and falls to Case Else.
                    Select Case AllExportType
                        Case cEnum.ppExpandExport.MtdAndYtdDollar
                            ' MtdAndYtdDollar accepts families 1, 2 and 100 without looking at
                            ' calculation values, while families 3, 4, 5 and 101 are covered by
                            ' MtdAndYtdPercent; family 3 appears in no other case.
                            If plnCoFamily = 2 Or plnCoFamily = 1 Or plnCoFamily = 100 Then
                                bIsOneAcctJob = True
                            End If
                        Case cEnum.ppExpandExport.MtdAndYtdPercent
                            If plnCoFamily = 4 Or plnCoFamily = 5 Or plnCoFamily = 3 Or plnCoFamily = 101 Then
                                bIsOneAcctJob = True
                            End If
                        ' MtdOnly, YtdOnly, NoHourNoMtdNoYtd and BothMtdYtdNoHr are also
                        ' family-only tests: families 1 and 100, 5, 2, and 4 and 101 respectively.
                        Case cEnum.ppExpandExport.MtdOnly
                            If plnCoFamily = 1 Or plnCoFamily = 100 Then
                                bIsOneAcctJob = True
                            End If
                        Case cEnum.ppExpandExport.YtdOnly
                            If plnCoFamily = 5 Then
                                bIsOneAcctJob = True
                            End If
                        Case cEnum.ppExpandExport.NoHourNoMtdNoYtd
                            If plnCoFamily = 2 Then
                                bIsOneAcctJob = True
                            End If
                        Case cEnum.ppExpandExport.BothMtdYtdNoHr
                            If plnCoFamily = 4 Or plnCoFamily = 101 Then
                                bIsOneAcctJob = True
                            End If
                        ' Here the family chooses which value is tested: family 1 tests
                        ' IncCalculation and family 100 tests CmpCalculation, whatever the
                        ' category; since CmpCalculation is filled only for categories other than
                        ' Income, an Income call for family 100 sees 0 and fails, and the reverse
                        ' holds for family 1.
                        Case cEnum.ppExpandExport.MtdByHour
                            If plnCoFamily = 1 Then
                                If IncCalculation = 1 Or IncCalculation = 6 Or IncCalculation = 7 Then
                                    bIsOneAcctJob = True
                                End If
                            ElseIf plnCoFamily = 100 Then
                                If CmpCalculation = 1 Or CmpCalculation = 5 Or CmpCalculation = 2 Then
                                    bIsOneAcctJob = True
                                End If
                            End If
                        ' Here the category chooses the value instead: Income needs IncCalculation
                        ' in {1, 2, 6, 7}, any other category needs CmpCalculation in {1, 2, 5},
                        ' and both need family 5.
                        Case cEnum.ppExpandExport.YtdByHour
                            If strCategory = cEnum.ExCategory.Income Then
                                If plnCoFamily = 5 Then
                                    If IncCalculation = 1 Or IncCalculation = 7 Or IncCalculation = 6 Or IncCalculation = 2 Then
                                        bIsOneAcctJob = True
                                    End If
                                End If
                            ElseIf plnCoFamily = 5 Then
                                If CmpCalculation = 1 Or CmpCalculation = 5 Or CmpCalculation = 2 Then
                                    bIsOneAcctJob = True
                                End If
                            End If
                        ' Family 1 needs IncCalculation 3, 4, 5 or 8 and family 100 needs
                        ' CmpCalculation 3 or 4; these sets do not overlap the MtdByHour sets, so
                        ' one calculation value passes at most one of the two codes, and
                        ' IncCalculation 2 passes neither.
                        Case cEnum.ppExpandExport.MtdByDollar
                            If plnCoFamily = 1 Then
                                If IncCalculation = 5 Or IncCalculation = 3 Or IncCalculation = 4 Or IncCalculation = 8 Then
                                    bIsOneAcctJob = True
                                End If
                            ElseIf plnCoFamily = 100 Then
                                If CmpCalculation = 4 Or CmpCalculation = 3 Then
                                    bIsOneAcctJob = True
                                End If
                            End If
                        ' The value sets of MtdByDollar applied to family 5 only, with the
                        ' category choosing between IncCalculation and CmpCalculation as in
                        ' YtdByHour.
                        Case cEnum.ppExpandExport.YtdByDollar
                            If strCategory = cEnum.ExCategory.Income Then
                                If plnCoFamily = 5 Then
                                    If IncCalculation = 5 Or IncCalculation = 3 Or IncCalculation = 4 Or IncCalculation = 8 Then
                                        bIsOneAcctJob = True
                                    End If
                                End If
                            ElseIf plnCoFamily = 5 Then
                                If CmpCalculation = 4 Or CmpCalculation = 3 Then
                                    bIsOneAcctJob = True
                                End If
                            End If
                        ' Families 4 and 101 pass with tax-deduction kind 1 here and with kind 2
                        ' under RothIRA, so the same record number decides between the two codes.
                        Case cEnum.ppExpandExport.ReimbursementPercent
                            If plnCoFamily = 4 Or plnCoFamily = 101 Then
                                If eTaxDedType = 1 Then
                                    bIsOneAcctJob = True
                                End If
                            End If
                        ' The family-2 test on kind 2; the second and third lists pair it with
                        ' ReimbursementRD for kind 1.
                        Case cEnum.ppExpandExport.VariableRd
                            If plnCoFamily = 2 AndAlso eTaxDedType = 2 Then
                                bIsOneAcctJob = True
                            End If
                        Case cEnum.ppExpandExport.RothIRA
                            If plnCoFamily = 4 Or plnCoFamily = 101 Then
                                If eTaxDedType = 2 Then
                                    bIsOneAcctJob = True
                                End If
                            End If
                        ' Continue For moves on to the next entry; nothing follows the Select
                        ' inside the loop, so it acts like an empty case.
                        Case Else
                            Continue For
                    End Select
                End If
            End If
        Next

        'second list: data found in the bin
        If FoundInList = False Then
            ' The first list never sets FoundInList, so this branch is always taken and the second
            ' list is always read.
            strLine = ""
            ' _exportSuffix uses the same "family,id" and "All,code" format; a match here marks
            ' the pair as found with detail DataFoundInPenBin.
            ls_Temp = _exportSuffix.Split(":"c)
            For Each strLine In ls_Temp
                If Not strLine.Trim = "" Then
                    lsTemp = strLine.Split(","c)
                    ' As in the first list, each non-blank entry needs a comma for lsTemp(1) to
                    ' exist.
                    If IsNumeric(lsTemp(0).Trim) And IsNumeric(lsTemp(1).Trim) Then
                        If plnCoFamily = CInt(lsTemp(0).Trim) AndAlso ao_MainLine = CInt(lsTemp(1).Trim) Then
                            ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                            ' The loop keeps going after a match, but later entries can only
                            ' assign the same two values again, so the outcome does not change.
                            FoundInList = True
                        End If
                    ElseIf lsTemp(0).Trim = "All" AndAlso IsNumeric(lsTemp(1).Trim) Then
                        AllExportType = CType(lsTemp(1).Trim, cEnum.ppExpandExport)

                        ' Same lookup and criteria as in the first list, so each "All" entry here
                        ' reads the same record and gets the same calculation values.
                        For Each item In _calcInfoList
                            If item.Family = plnCoFamily And item.CoId = ao_MainLine Then
                                If strCategory = cEnum.ExCategory.Income Then
                                    IncCalculation = CType(item.DedTaxIncRate, cEnum.IncCalculation)
                                Else
                                    CmpCalculation = CType(item.DedTaxIncRate, cEnum.CmpCalculation)
                                End If
                                eTaxDedType = CType(item.DedTaxIncRate, cEnum.TaxDeductionKind)
                            End If
                        Next

                        ' The same tests as in the first list, plus a ReimbursementRD case; only
                        ' the assignments differ, so keep the three Select blocks in step when
                        ' changing a rule.
                        Select Case AllExportType
                            Case cEnum.ppExpandExport.MtdAndYtdDollar
                                If plnCoFamily = 2 Or plnCoFamily = 1 Or plnCoFamily = 100 Then
                                    ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                    FoundInList = True
                                End If
                            Case cEnum.ppExpandExport.MtdAndYtdPercent
                                If plnCoFamily = 4 Or plnCoFamily = 5 Or plnCoFamily = 3 Or plnCoFamily = 101 Then
                                    ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                    FoundInList = True
                                End If
                            Case cEnum.ppExpandExport.MtdOnly
                                If plnCoFamily = 1 Or plnCoFamily = 100 Then
                                    ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                    FoundInList = True
                                End If
                            Case cEnum.ppExpandExport.YtdOnly
                                If plnCoFamily = 5 Then
                                    ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                    FoundInList = True
                                End If
                            Case cEnum.ppExpandExport.NoHourNoMtdNoYtd
                                If plnCoFamily = 2 Then
                                    ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                    FoundInList = True
                                End If
                            Case cEnum.ppExpandExport.BothMtdYtdNoHr
                                If plnCoFamily = 4 Or plnCoFamily = 101 Then
                                    ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                    FoundInList = True
                                End If
                            Case cEnum.ppExpandExport.MtdByHour
                                If plnCoFamily = 1 Then
                                    If IncCalculation = 1 Or IncCalculation = 6 Or IncCalculation = 7 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                        FoundInList = True
                                    End If
                                ElseIf plnCoFamily = 100 Then
                                    If CmpCalculation = 1 Or CmpCalculation = 5 Or CmpCalculation = 2 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                        FoundInList = True
                                    End If
                                End If
                            Case cEnum.ppExpandExport.YtdByHour
                                If strCategory = cEnum.ExCategory.Income Then
                                    If plnCoFamily = 5 Then
                                        If IncCalculation = 1 Or IncCalculation = 7 Or IncCalculation = 6 Or IncCalculation = 2 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                            FoundInList = True
                                        End If
                                    End If
                                ElseIf plnCoFamily = 5 Then
                                    If CmpCalculation = 1 Or CmpCalculation = 5 Or CmpCalculation = 2 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                        FoundInList = True
                                    End If
                                End If
                            Case cEnum.ppExpandExport.MtdByDollar
                                If plnCoFamily = 1 Then
                                    If IncCalculation = 5 Or IncCalculation = 3 Or IncCalculation = 4 Or IncCalculation = 8 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                        FoundInList = True
                                    End If
                                ElseIf plnCoFamily = 100 Then
                                    If CmpCalculation = 4 Or CmpCalculation = 3 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                        FoundInList = True
                                    End If
                                End If
                            Case cEnum.ppExpandExport.YtdByDollar
                                If strCategory = cEnum.ExCategory.Income Then
                                    If plnCoFamily = 5 Then
                                        If IncCalculation = 5 Or IncCalculation = 3 Or IncCalculation = 4 Or IncCalculation = 8 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                            FoundInList = True
                                        End If
                                    End If
                                ElseIf plnCoFamily = 5 Then
                                    If CmpCalculation = 4 Or CmpCalculation = 3 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                        FoundInList = True
                                    End If
                                End If
                            ' ReimbursementRD accepts family 2 with tax-deduction kind 1, the
                            ' counterpart of VariableRd, which needs kind 2.
                            Case cEnum.ppExpandExport.ReimbursementRD
                                If plnCoFamily = 2 AndAlso eTaxDedType = 1 Then
                                    ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                    FoundInList = True
                                End If
                            Case cEnum.ppExpandExport.ReimbursementPercent
                                If plnCoFamily = 4 Or plnCoFamily = 101 Then
                                    If eTaxDedType = 1 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                        FoundInList = True
                                    End If
                                End If
                            Case cEnum.ppExpandExport.VariableRd
                                If plnCoFamily = 2 AndAlso eTaxDedType = 2 Then
                                    ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                    FoundInList = True
                                End If
                            Case cEnum.ppExpandExport.RothIRA
                                If plnCoFamily = 4 Or plnCoFamily = 101 Then
                                    If eTaxDedType = 2 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.DataFoundInPenBin
                                        FoundInList = True
                                    End If
                                End If
                            ' Continue For advances to the next entry of _exportSuffix.
                            Case Else
                                Continue For
                        End Select
                    End If
                End If
            Next

            'third list: summary data and salary data
            If FoundInList = False Then
                ' Reached only when no entry of the second list matched, so SummaryDetail ends as
                ' DataFoundInPenBin or SummaryDataAndStabySalaryData, never both, and the second
                ' list takes precedence.
                strLine = ""
                ' _exportExtension has the same entry format; its matches set
                ' SummaryDataAndStabySalaryData.
                ls_Temp = _exportExtension.Split(":"c)
                For Each strLine In ls_Temp
                    If Not strLine.Trim = "" Then
                        lsTemp = strLine.Split(","c)
                        If IsNumeric(lsTemp(0).Trim) And IsNumeric(lsTemp(1).Trim) Then
                            ' Explicit pair match, the same rule as in the two earlier lists.
                            If plnCoFamily = CInt(lsTemp(0).Trim) AndAlso ao_MainLine = CInt(lsTemp(1).Trim) Then
                                ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                FoundInList = True
                            End If
                        ElseIf lsTemp(0).Trim = "All" AndAlso IsNumeric(lsTemp(1).Trim) Then
                            AllExportType = CType(lsTemp(1).Trim, cEnum.ppExpandExport)

                            ' Third run of the same record lookup, again yielding the values
                            ' already found by any earlier "All" entry.
                            For Each item In _calcInfoList
                                If item.Family = plnCoFamily And item.CoId = ao_MainLine Then
                                    If strCategory = cEnum.ExCategory.Income Then
                                        IncCalculation = CType(item.DedTaxIncRate, cEnum.IncCalculation)
                                    Else
                                        CmpCalculation = CType(item.DedTaxIncRate, cEnum.CmpCalculation)
                                    End If
                                    eTaxDedType = CType(item.DedTaxIncRate, cEnum.TaxDeductionKind)
                                End If
                            Next

                            ' Same family and calculation tests as the second list's Select,
                            ' including ReimbursementRD.
                            Select Case AllExportType
                                Case cEnum.ppExpandExport.MtdAndYtdDollar
                                    If plnCoFamily = 2 Or plnCoFamily = 1 Or plnCoFamily = 100 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                        FoundInList = True
                                    End If
                                Case cEnum.ppExpandExport.MtdAndYtdPercent
                                    If plnCoFamily = 4 Or plnCoFamily = 5 Or plnCoFamily = 3 Or plnCoFamily = 101 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                        FoundInList = True
                                    End If
                                Case cEnum.ppExpandExport.MtdOnly
                                    If plnCoFamily = 1 Or plnCoFamily = 100 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                        FoundInList = True
                                    End If
                                Case cEnum.ppExpandExport.YtdOnly
                                    If plnCoFamily = 5 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                        FoundInList = True
                                    End If
                                Case cEnum.ppExpandExport.NoHourNoMtdNoYtd
                                    If plnCoFamily = 2 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                        FoundInList = True
                                    End If
                                Case cEnum.ppExpandExport.BothMtdYtdNoHr
                                    If plnCoFamily = 4 Or plnCoFamily = 101 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                        FoundInList = True
                                    End If
                                Case cEnum.ppExpandExport.MtdByHour
                                    If plnCoFamily = 1 Then
                                        If IncCalculation = 1 Or IncCalculation = 6 Or IncCalculation = 7 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                            FoundInList = True
                                        End If
                                    ElseIf plnCoFamily = 100 Then
                                        If CmpCalculation = 1 Or CmpCalculation = 5 Or CmpCalculation = 2 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                            FoundInList = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.YtdByHour
                                    If strCategory = cEnum.ExCategory.Income Then
                                        If plnCoFamily = 5 Then
                                            If IncCalculation = 1 Or IncCalculation = 7 Or IncCalculation = 6 Or IncCalculation = 2 Then
                                                ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                                FoundInList = True
                                            End If
                                        End If
                                    ElseIf plnCoFamily = 5 Then
                                        If CmpCalculation = 1 Or CmpCalculation = 5 Or CmpCalculation = 2 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                            FoundInList = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.MtdByDollar
                                    If plnCoFamily = 1 Then
                                        If IncCalculation = 5 Or IncCalculation = 3 Or IncCalculation = 4 Or IncCalculation = 8 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                            FoundInList = True
                                        End If
                                    ElseIf plnCoFamily = 100 Then
                                        If CmpCalculation = 4 Or CmpCalculation = 3 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                            FoundInList = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.YtdByDollar
                                    If strCategory = cEnum.ExCategory.Income Then
                                        If plnCoFamily = 5 Then
                                            If IncCalculation = 5 Or IncCalculation = 3 Or IncCalculation = 4 Or IncCalculation = 8 Then
                                                ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                                FoundInList = True
                                            End If
                                        End If
                                    ElseIf plnCoFamily = 5 Then
                                        If CmpCalculation = 4 Or CmpCalculation = 3 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                            FoundInList = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.ReimbursementRD
                                    If plnCoFamily = 2 AndAlso eTaxDedType = 1 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                        FoundInList = True
                                    End If
                                Case cEnum.ppExpandExport.ReimbursementPercent
                                    If plnCoFamily = 4 Or plnCoFamily = 101 Then
                                        If eTaxDedType = 1 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                            FoundInList = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.VariableRd
                                    If plnCoFamily = 2 AndAlso eTaxDedType = 2 Then
                                        ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                        FoundInList = True
                                    End If
                                Case cEnum.ppExpandExport.RothIRA
                                    If plnCoFamily = 4 Or plnCoFamily = 101 Then
                                        If eTaxDedType = 2 Then
                                            ExportSummaryDetail = cEnum.ppExpandExport.SummaryDataAndStabySalaryData
                                            FoundInList = True
                                        End If
                                    End If
                                ' Continue For advances to the next entry of _exportExtension.
                                Case Else
                                    Continue For
                            End Select
                        End If
                    End If
                Next
            End If
        End If

        ' ItemFound is True only when the second or third list matched, while EmAcctOneJob
        ' reflects the first list alone, so the two flags vary independently.
        llwTempStruc.ItemFound = FoundInList
        llwTempStruc.EmAcctOneJob = bIsOneAcctJob
        ' With no match in the second or third list this carries the ppExpandExport value 0.
        llwTempStruc.SummaryDetail = ExportSummaryDetail
        ' TaxDedCalc is the kind read from the last matching record during any "All" entry; when
        ' no list holds an "All" entry, or no record matches the pair, it is 0.
        llwTempStruc.TaxDedCalc = eTaxDedType
        Return llwTempStruc
    End Function
End Class
End Namespace
