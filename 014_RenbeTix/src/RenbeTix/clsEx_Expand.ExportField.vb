' Writes one export field for one row. In fixed-width mode it inserts the field's text into the
' shared LineBuffer at a column; in delimited mode it writes a quoted value and a Delimiter to
' OutputWriter. The field definition string gives the field kind and its column. A Select Case on
' the kind picks a row property or a class-wide value, and category, family and NoEmInfo rules
' often turn the value into a blank. In fixed-width mode a blank becomes a run of spaces sized
' from _lineCount, which holds the previous field's column and is set to this field's column at
' the end, so blank widths assume fields arrive in rising column order.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class clsEx_Expand

    ''' <summary>
    ''' Shared, so everything it reads and changes (IsFixedWidth, LineBuffer, OutputWriter,
    ''' _lineCount, _pendingCount and the other underscore fields) is class-wide. One call emits
    ''' exactly one field, so a full line takes one call per field definition. In delimited mode the
    ''' call writes straight to OutputWriter, and in fixed-width mode it edits LineBuffer in place.
    ''' </summary>
    Private Shared Sub WriteExportField(ByVal sFieldDef As String, ByVal oRow As RowDataType)

        Dim eFrequency As cEnum.Frequency
        Dim eExport As cEnum.ppExpandExport
        ' The definition must have the form "kind:column" with both parts whole numbers, and
        ' anything after a second colon is ignored. A definition without a colon makes the read of
        ' element 1 raise IndexOutOfRangeException, and a part that is not numeric makes CInt
        ' throw before anything is written.
        Dim sOnePayInfo() As String = sFieldDef.Split(":"c)
        Dim iDeptId, iJobCodeId, iJobClassId, iJobCatId As Integer
        Dim iColIdx As Integer
        Dim oBreakout As clsRpBreakout
        Dim iAddSpaces As Integer
        Dim oCalcInfo As CalcInfoType
        Dim bCalcFound As Boolean
        ' sInfo starts as Nothing. Each branch below that reads it assigns it first, whether from
        ' the account lookup, the frequency mapping, the name builder or the department and job
        ' lookups.
        Dim sInfo As String
        Dim oAcct As clsExAccount

        ' The number is cast to the enumeration without a range check. A value that matches no
        ' named case still reaches Case Else at the bottom and produces a blank field rather than
        ' an error.
        eExport = CType(CInt(sOnePayInfo(0)), cEnum.ppExpandExport)
        ' In fixed-width mode this is the character position passed to LineBuffer.Insert. In
        ' delimited mode it is not used for placement and only ends up in _lineCount at the end of
        ' the method.
        iColIdx = CInt(sOnePayInfo(1))

        If IsFixedWidth Then
            ' Pads the line out to LineWidth before the field is placed. With LineWidth 80 and
            ' column 20, 60 spaces go in at position 20, and the field text inserted at that same
            ' position afterwards pushes those spaces to its right. A column at or past LineWidth
            ' adds nothing.
            If LineWidth - iColIdx > 0 Then
                LineBuffer.Insert(iColIdx, StrDup(LineWidth - iColIdx, " "))
            End If
        End If

        ' Every case produces exactly one output in both modes: text or spaces in LineBuffer, or
        ' one quoted value plus Delimiter. This keeps the number of delimited columns fixed
        ' whatever data the row holds, so a new case must keep that shape on every path.
        Select Case eExport

            'ppExpandExportAccount at position 10
            Case cEnum.ppExpandExport.ppExpandExportAccount

                ' Vendor and Commission rows look up their account from category, family and
                ' company alone. They never enter the breakout loop below, so the job level
                ' identifiers play no part in their account.
                If oRow.Category = cEnum.ExCategory.Vendor OrElse
                   oRow.Category = cEnum.ExCategory.Commission Then
                    sInfo = ConfigStore.LoadAccountName(ConfigStore.Identifier, oRow.Category, oRow.Family, oRow.CoId)
                Else
                    ' Each level defaults to 1 and changes only when a matching breakout in
                    ' _exportLog is marked SendToXDataFile. For example, with only a DivDep
                    ' breakout sent, the account is built from the row's department and 1 for job
                    ' code, job class and job category.
                    iDeptId = 1
                    iJobCodeId = 1
                    iJobClassId = 1
                    iJobCatId = 1
                    ' Breakouts are read in log order, and a later entry of the same kind
                    ' overwrites what an earlier one set. Entries with any other status are
                    ' skipped, so they leave their level at 1.
                    For Each oBreakout In _exportLog
                        If oBreakout.Status = cEnum.Status.SendToXDataFile Then
                            Select Case oBreakout.Breakout
                                Case cEnum.Breakout.DivDep
                                    ' The DivDep breakout takes its department from IdJob in
                                    ' expenditure mode and otherwise from Form1099Data.IdDp on a
                                    ' 1099 row and Payroll.IdDp on any other. The department
                                    ' columns at the end use the same rule.
                                    If _expandMode = cEnum.ExModifier.cAccExpenditures Then
                                        iDeptId = oRow.IdJob
                                    ElseIf oRow.Category = cEnum.ExCategory.Form1099 Then
                                        iDeptId = oRow.Form1099Data.IdDp
                                    Else
                                        iDeptId = oRow.Payroll.IdDp
                                    End If
                                ' Breakout02 feeds the job class level from IdJobCHJ2, and
                                ' Breakout03 below feeds the job category level from IdJobCHJ3.
                                Case cEnum.Breakout.Breakout02
                                    iJobClassId = oRow.IdJobCHJ2
                                Case cEnum.Breakout.Breakout03
                                    iJobCatId = oRow.IdJobCHJ3
                                ' Any breakout that is not DivDep, Breakout02 or Breakout03 sets
                                ' the job code level from IdJobCHJ1, so several such entries all
                                ' write the same value.
                                Case Else
                                    iJobCodeId = oRow.IdJobCHJ1
                            End Select
                        End If
                    Next
                    ' The account text comes from a clsExAccount built from the configuration
                    ' identifier, category, family, company, job title and the four level
                    ' identifiers chosen above. Its Account property supplies the value written to
                    ' the column.
                    oAcct = New clsExAccount(ConfigStore.Identifier,
                                                oRow.Category, oRow.Family, oRow.CoId, oRow.JobTitle, iDeptId, iJobCodeId, iJobClassId, iJobCatId)
                    sInfo = oAcct.Account
                End If

                ' A Nothing or empty account is logged through RecordMissingAccount with the row's
                ' category, family and company, then written as an empty string. The line still
                ' gets its column in both modes, and the logging happens once per call that finds
                ' no account.
                If IsNothing(sInfo) OrElse sInfo.Length = 0 Then
                    ConfigStore.RecordMissingAccount(oRow.Category, oRow.Family, oRow.CoId)
                    sInfo = ""
                End If

                ' Fixed-width output inserts the account at the column with no trimming or width
                ' limit, so a long account pushes later text to the right. Delimited output wraps
                ' it in QuoteMark and follows it with Delimiter.
                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, sInfo)
                Else
                    OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                End If
            'ppExpandExportCheckDate   at position 1
            Case cEnum.ppExpandExport.ppExpandExportCheckDate

                ' The pay date is rendered by Format with the pattern held in _exportPath. Every
                ' date column in this method uses that same pattern, so changing it changes the
                ' check, period, transaction, report and process dates together.
                If IsFixedWidth Then

                    LineBuffer.Insert(iColIdx, Format(oRow.PayDate, _exportPath))
                Else
                    OutputWriter.Write(QuoteMark & Format(oRow.PayDate, _exportPath) & QuoteMark & Delimiter)
                End If


            'ppExpandExportCheckTitle  at position 2
            Case cEnum.ppExpandExport.ppExpandExportCheckTitle

                ' The item title is written as stored, without Trim, and does not depend on
                ' category or NoEmInfo.
                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, oRow.ItemTitle)
                Else
                    OutputWriter.Write(QuoteMark & oRow.ItemTitle & QuoteMark & Delimiter)
                End If


            'ppExpandExportHours       at position 3 & 4
            Case cEnum.ppExpandExport.ppExpandExportHours,
               cEnum.ppExpandExport.ppExpandExportHours2

                ' Both hours kinds share one rule set, so a layout that holds both columns prints
                ' the same hours value twice.
                If IsFixedWidth Then
                    ' Zero hours give blank spaces, not "0.00". The space count is the gap from
                    ' the previous field's column: a previous column of 30 and this column at 42
                    ' give 12 spaces, and a column at or before the previous one gives none.
                    If oRow.Hours = 0 Then
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    Else
                        ' Only Earnings, Deductions and Vac_Sick rows can show hours. Every other
                        ' family falls through to the blank at the end of this branch, even when
                        ' its hours are not zero.
                        If oRow.Family = cEnum.ExFamily.Earnings OrElse
                            oRow.Family = cEnum.ExFamily.Deductions OrElse
                            oRow.Family = cEnum.ExFamily.Vac_Sick Then
                            'only process if dealing with a taxable 
                            'against hours type of deduction

                            bCalcFound = False
                            ' The search matches an entry on both Family and CoId. The And here
                            ' evaluates both comparisons, and the loop stops at the first entry
                            ' that matches.
                            For Each oCalcInfo In _calcInfoList
                                'look for only taxable against hours deductions
                                If oCalcInfo.Family = oRow.Family And
                                   oCalcInfo.CoId = oRow.CoId Then

                                    ' Rate codes are compared as whole numbers through CInt. Codes
                                    ' 3, 4, 5 and 7 blank the hours column for this row even
                                    ' though its hours are not zero, using the same gap-sized run
                                    ' of spaces as the other blanks.
                                    If CInt(oCalcInfo.DedTaxIncRate) = 5 OrElse
                                       CInt(oCalcInfo.DedTaxIncRate) = 3 OrElse
                                       CInt(oCalcInfo.DedTaxIncRate) = 4 OrElse
                                       CInt(oCalcInfo.DedTaxIncRate) = 7 Then

                                        'match
                                        'this is an hours deduction of type 3, 4, 5 or 7
                                        iAddSpaces = iColIdx - _lineCount
                                        If iAddSpaces < 1 Then iAddSpaces = 0
                                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                                    Else
                                        If CInt(oCalcInfo.DedTaxIncRate) = 4 OrElse
                                           CInt(oCalcInfo.DedTaxIncRate) = 3 Then
                                            iAddSpaces = iColIdx - _lineCount
                                            If iAddSpaces < 1 Then iAddSpaces = 0
                                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                                        Else
                                            ' For a matching entry whose rate is outside 3, 4, 5
                                            ' and 7, hours are shown with at least two and at most
                                            ' six decimals: 8 becomes "8.00" and 7.125 becomes
                                            ' "7.125". While _isPreviewing is set, the text is
                                            ' right-aligned with spaces to _pageHeight characters,
                                            ' and a longer value is left unchanged.
                                            If _isPreviewing Then
                                                LineBuffer.Insert(iColIdx,
                                                 Format(oRow.Hours, "0.00####").PadLeft(_pageHeight))
                                            Else
                                                LineBuffer.Insert(iColIdx,
                                                 Format(oRow.Hours, "0.00####"))
                                            End If
                                        End If
                                    End If
                                    ' The first matching entry decides the one field; an item
                                    ' with no entry shows its hours.
                                    bCalcFound = True
                                    Exit For
                                End If
                            Next
                            ' When no entry matches the row's family and company, the hours are
                            ' shown anyway, using the same format and the same preview alignment
                            ' as the branch above.
                            If Not bCalcFound Then
                                If _isPreviewing Then
                                    LineBuffer.Insert(iColIdx, Format(oRow.Hours, "0.00####").PadLeft(_pageHeight))
                                Else
                                    LineBuffer.Insert(iColIdx, Format(oRow.Hours, "0.00####"))
                                End If
                            End If
                        Else
                            ' Families other than Earnings, Deductions and Vac_Sick get a
                            ' gap-sized blank here.
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If

                    End If
                Else
                    ' Delimited output makes the same decisions as the fixed-width branch, with
                    ' two differences: a blank is an empty quoted value, and no preview alignment
                    ' is applied to the number.
                    If oRow.Hours = 0 Then
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    Else


                        If oRow.Family = cEnum.ExFamily.Earnings OrElse
                            oRow.Family = cEnum.ExFamily.Deductions OrElse
                            oRow.Family = cEnum.ExFamily.Vac_Sick Then
                            'only process if dealing with a taxable 
                            'against hours type of deduction

                            bCalcFound = False
                            ' Same first-match search as the fixed-width branch, on Family and
                            ' CoId, stopping at the first entry that matches.
                            For Each oCalcInfo In _calcInfoList
                                'look for only taxable against hours deductions
                                If oCalcInfo.Family = oRow.Family And
                                   oCalcInfo.CoId = oRow.CoId Then

                                    ' Rates 3, 4, 5 and 7 give an empty quoted field; any other
                                    ' rate gives the hours formatted with "0.00####".
                                    If CInt(oCalcInfo.DedTaxIncRate) = 5 OrElse
                                       CInt(oCalcInfo.DedTaxIncRate) = 3 OrElse
                                       CInt(oCalcInfo.DedTaxIncRate) = 4 OrElse
                                       CInt(oCalcInfo.DedTaxIncRate) = 4 OrElse
                                       CInt(oCalcInfo.DedTaxIncRate) = 7 Then
                                        'match
                                        'this is an hours deduction of type 3, 4, 5 or 7
                                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                                    Else
                                        If CInt(oCalcInfo.DedTaxIncRate) = 4 OrElse
                                            CInt(oCalcInfo.DedTaxIncRate) = 3 Then
                                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                                        Else
                                            OutputWriter.Write(QuoteMark & Format(oRow.Hours, "0.00####") & QuoteMark & Delimiter)
                                        End If
                                    End If
                                    bCalcFound = True
                                    Exit For
                                End If
                            Next
                            ' No matching entry means the hours are written, so a family and
                            ' company missing from _calcInfoList never hide hours.
                            If Not bCalcFound Then OutputWriter.Write(QuoteMark & Format(oRow.Hours, "0.00####") & QuoteMark & Delimiter)
                        Else
                            ' Families other than Earnings, Deductions and Vac_Sick always get an
                            ' empty hours field in delimited output.
                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportHoursWeights   at position 5
            Case cEnum.ppExpandExport.ppExpandExportHoursWeights

                ' In fixed-width mode a row with NoEmInfo set shows no rate at all, whatever its
                ' family.
                If IsFixedWidth Then

                    If oRow.NoEmInfo Then
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    Else
                        ' The rate column uses the same three families as the hours column, but it
                        ' does not consult _calcInfoList, so a rate can appear on a row whose
                        ' hours were blanked by its rate code.
                        If oRow.Family = cEnum.ExFamily.Earnings OrElse
                        oRow.Family = cEnum.ExFamily.Deductions OrElse
                        oRow.Family = cEnum.ExFamily.Vac_Sick Then
                            'only process if dealing with a taxable 
                            'against hours type of deduction

                            If oRow.Rate <> -9999 AndAlso oRow.Rate <> 0 Then
                                ' Rates of 0 and -9999 are both treated as absent and blanked. Any
                                ' other value, negative included, is written with "0.00####", so
                                ' 15.5 becomes "15.50". While _isRedrawn is set, the text is
                                ' right-aligned to _pageMargin characters.
                                If _isRedrawn Then
                                    LineBuffer.Insert(iColIdx,
                                       Format(oRow.Rate, "0.00####").PadLeft(_pageMargin))
                                Else
                                    LineBuffer.Insert(iColIdx,
                                       Format(oRow.Rate, "0.00####"))
                                End If
                            Else
                                iAddSpaces = iColIdx - _lineCount
                                If iAddSpaces < 1 Then iAddSpaces = 0
                                LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                            End If
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If

                    End If
                Else
                    ' Delimited rate output follows the same rules: NoEmInfo, other families, 0
                    ' and -9999 all give an empty quoted field.
                    If oRow.NoEmInfo Then
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    Else
                        If oRow.Family = cEnum.ExFamily.Earnings OrElse
                        oRow.Family = cEnum.ExFamily.Deductions OrElse
                        oRow.Family = cEnum.ExFamily.Vac_Sick Then
                            'only process if dealing with a taxable 
                            'against hours type of deduction

                            If oRow.Rate <> -9999 AndAlso oRow.Rate <> 0 Then
                                OutputWriter.Write(QuoteMark & Format(oRow.Rate, "0.00####") & QuoteMark & Delimiter)
                            Else
                                OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                            End If
                        Else
                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportEarningsStraight               at position 6
            Case cEnum.ppExpandExport.ppExpandExportEarningsStraight

                ' Straight earnings cover Earnings, Custom_Pay, DirMailer, Vac_Sick and Tips. The
                ' amount is written with two decimals and no grouping, so 1234.5 becomes
                ' "1234.50". While _isPrinting is set, it is right-aligned with spaces to
                ' _pageWidth characters.
                If IsFixedWidth Then

                    If oRow.Family = cEnum.ExFamily.Earnings OrElse
                        oRow.Family = cEnum.ExFamily.Custom_Pay OrElse
                        oRow.Family = cEnum.ExFamily.DirMailer OrElse
                        oRow.Family = cEnum.ExFamily.Vac_Sick OrElse
                        oRow.Family = cEnum.ExFamily.Tips Then

                        If _isPrinting Then
                            LineBuffer.Insert(iColIdx,
                                       Format(oRow.Amount, "0.00").PadLeft(_pageWidth, " "c))
                        Else
                            LineBuffer.Insert(iColIdx,
                                       Format(oRow.Amount, "0.00"))
                        End If
                    Else
                        ' Any other family leaves this column blank, as a gap-sized run of spaces.
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    End If

                Else
                    ' Delimited earnings use the same five families and never apply the _pageWidth
                    ' alignment.
                    If oRow.Family = cEnum.ExFamily.Earnings OrElse
                        oRow.Family = cEnum.ExFamily.Custom_Pay OrElse
                        oRow.Family = cEnum.ExFamily.DirMailer OrElse
                        oRow.Family = cEnum.ExFamily.Vac_Sick OrElse
                        oRow.Family = cEnum.ExFamily.Tips Then
                        OutputWriter.Write(QuoteMark & Format(oRow.Amount, "0.00") & QuoteMark & Delimiter)

                    Else
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    End If
                End If

            'ppExpandExportExemptions       at position 7
            Case cEnum.ppExpandExport.ppExpandExportExemptions

                ' This column writes the amount with its stored sign for the deduction-like
                ' families, including Not_CurrentlyUsed56. The Deductions column below negates the
                ' same set, except for that one family.
                If IsFixedWidth Then

                    If oRow.Family = cEnum.ExFamily.Deductions OrElse
                        oRow.Family = cEnum.ExFamily.Summary OrElse
                        oRow.Family = cEnum.ExFamily.EmpExpense OrElse
                        oRow.Family = cEnum.ExFamily.Not_CurrentlyUsed56 OrElse
                        oRow.Family = cEnum.ExFamily.Fee OrElse
                        oRow.Family = cEnum.ExFamily.Benefit_Plan OrElse
                        oRow.Family = cEnum.ExFamily.Tips_Distributed OrElse
                        oRow.Family = cEnum.ExFamily.Tips_Allocated Then

                        If _isPrinting Then
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount, "0.00").PadLeft(_pageWidth, " "c))
                        Else
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount, "0.00"))
                        End If
                    Else
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    End If
                Else

                    ' Delimited output uses the same eight families as the fixed-width branch; any
                    ' other family gets an empty quoted value.
                    If oRow.Family = cEnum.ExFamily.Deductions OrElse
                        oRow.Family = cEnum.ExFamily.Summary OrElse
                        oRow.Family = cEnum.ExFamily.EmpExpense OrElse
                        oRow.Family = cEnum.ExFamily.Not_CurrentlyUsed56 OrElse
                        oRow.Family = cEnum.ExFamily.Fee OrElse
                        oRow.Family = cEnum.ExFamily.Benefit_Plan OrElse
                        oRow.Family = cEnum.ExFamily.Tips_Distributed OrElse
                        oRow.Family = cEnum.ExFamily.Tips_Allocated Then

                        OutputWriter.Write(QuoteMark & Format(oRow.Amount, "0.00") & QuoteMark & Delimiter)
                    Else
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    End If
                End If

            'ppExpandExportDeductions       at position 8
            Case cEnum.ppExpandExport.ppExpandExportDeductions

                ' Amount * -1 flips the sign, so a stored 25 prints "-25.00" and a stored -25
                ' prints "25.00". Not_CurrentlyUsed56 is handled separately below and keeps its
                ' stored sign.
                If IsFixedWidth Then

                    If oRow.Family = cEnum.ExFamily.Deductions OrElse
                        oRow.Family = cEnum.ExFamily.Summary OrElse
                        oRow.Family = cEnum.ExFamily.EmpExpense OrElse
                        oRow.Family = cEnum.ExFamily.Fee OrElse
                        oRow.Family = cEnum.ExFamily.Benefit_Plan OrElse
                        oRow.Family = cEnum.ExFamily.Tips_Distributed OrElse
                        oRow.Family = cEnum.ExFamily.Tips_Allocated Then

                        If _isPrinting Then
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount * -1, "0.00").PadLeft(_pageWidth, " "c))
                        Else
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount * -1, "0.00"))
                        End If
                    ElseIf oRow.Family = cEnum.ExFamily.Not_CurrentlyUsed56 Then
                        If _isPrinting Then
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount, "0.00").PadLeft(_pageWidth, " "c))
                        Else
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount, "0.00"))
                        End If
                    Else

                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    End If

                Else

                    ' The delimited branch keeps the same split: the seven families are negated,
                    ' Not_CurrentlyUsed56 keeps its sign, and everything else is empty.
                    If oRow.Family = cEnum.ExFamily.Deductions OrElse
                        oRow.Family = cEnum.ExFamily.Summary OrElse
                        oRow.Family = cEnum.ExFamily.EmpExpense OrElse
                        oRow.Family = cEnum.ExFamily.Fee OrElse
                        oRow.Family = cEnum.ExFamily.Benefit_Plan OrElse
                        oRow.Family = cEnum.ExFamily.Tips_Distributed OrElse
                        oRow.Family = cEnum.ExFamily.Tips_Allocated Then

                        OutputWriter.Write(QuoteMark & Format(oRow.Amount * -1, "0.00") & QuoteMark & Delimiter)
                    ElseIf oRow.Family = cEnum.ExFamily.Not_CurrentlyUsed56 Then
                        OutputWriter.Write(QuoteMark & Format(oRow.Amount, "0.00") & QuoteMark & Delimiter)
                    Else
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    End If
                End If

                'ppExpandExportPayments       at position 9
            Case cEnum.ppExpandExport.ppExpandExportPayments

                'only process if dealing with funny payments
                'items - 
                If IsFixedWidth Then
                    ' One column carries both directions. Pay-type families (Earnings, Custom_Pay,
                    ' DirMailer, Not_CurrentlyUsed56, Vac_Sick, Tips) keep their sign, and
                    ' deduction-type families are negated. With 100 earned and 30 deducted, both
                    ' stored as positive, the two rows show "100.00" and "-30.00".
                    If oRow.Family = cEnum.ExFamily.Earnings OrElse
                        oRow.Family = cEnum.ExFamily.Custom_Pay OrElse
                        oRow.Family = cEnum.ExFamily.DirMailer OrElse
                        oRow.Family = cEnum.ExFamily.Not_CurrentlyUsed56 OrElse
                        oRow.Family = cEnum.ExFamily.Vac_Sick OrElse
                        oRow.Family = cEnum.ExFamily.Tips Then

                        If _isPrinting Then
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount, "0.00").PadLeft(_pageWidth, " "c))
                        Else
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount, "0.00"))
                        End If
                    ElseIf oRow.Family = cEnum.ExFamily.Deductions OrElse
                       oRow.Family = cEnum.ExFamily.Summary OrElse
                       oRow.Family = cEnum.ExFamily.EmpExpense OrElse
                       oRow.Family = cEnum.ExFamily.Fee OrElse
                       oRow.Family = cEnum.ExFamily.Benefit_Plan OrElse
                       oRow.Family = cEnum.ExFamily.Tips_Distributed OrElse
                       oRow.Family = cEnum.ExFamily.Tips_Allocated Then

                        If _isPrinting Then
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount * -1, "0.00").PadLeft(_pageWidth, " "c))
                        Else
                            LineBuffer.Insert(iColIdx, Format(oRow.Amount * -1, "0.00"))
                        End If
                    Else
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    End If
                Else


                    ' Delimited payments keep the same two groups and the same sign rule, without
                    ' the _pageWidth alignment.
                    If oRow.Family = cEnum.ExFamily.Earnings OrElse
                        oRow.Family = cEnum.ExFamily.Custom_Pay OrElse
                        oRow.Family = cEnum.ExFamily.DirMailer OrElse
                        oRow.Family = cEnum.ExFamily.Not_CurrentlyUsed56 OrElse
                        oRow.Family = cEnum.ExFamily.Vac_Sick OrElse
                        oRow.Family = cEnum.ExFamily.Tips Then

                        OutputWriter.Write(QuoteMark & Format(oRow.Amount, "0.00") & QuoteMark & Delimiter)

                    ElseIf oRow.Family = cEnum.ExFamily.Deductions OrElse
                       oRow.Family = cEnum.ExFamily.Summary OrElse
                       oRow.Family = cEnum.ExFamily.EmpExpense OrElse
                       oRow.Family = cEnum.ExFamily.Fee OrElse
                       oRow.Family = cEnum.ExFamily.Benefit_Plan OrElse
                       oRow.Family = cEnum.ExFamily.Tips_Distributed OrElse
                       oRow.Family = cEnum.ExFamily.Tips_Allocated Then

                        OutputWriter.Write(QuoteMark & Format(oRow.Amount * -1, "0.00") & QuoteMark & Delimiter)
                    Else
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    End If
                End If

            'ppExpandExportCheckNumber at position 11
            Case cEnum.ppExpandExport.ppExpandExportCheckNumber

                ' Vendor and Commission rows always carry their check number, even with NoEmInfo
                ' set. Every other row shows it only when NoEmInfo is false.
                If IsFixedWidth Then
                    If oRow.Category = cEnum.ExCategory.Vendor OrElse
                        oRow.Category = cEnum.ExCategory.Commission Then
                        LineBuffer.Insert(iColIdx, oRow.CheckNumber)
                    ElseIf Not oRow.NoEmInfo Then
                        LineBuffer.Insert(iColIdx, oRow.CheckNumber)
                    Else
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    End If
                Else
                    ' In delimited mode the check number is written as stored, inside QuoteMark,
                    ' under the same category and NoEmInfo rule.
                    If oRow.Category = cEnum.ExCategory.Vendor OrElse
                        oRow.Category = cEnum.ExCategory.Commission Then
                        OutputWriter.Write(QuoteMark & oRow.CheckNumber & QuoteMark & Delimiter)
                    ElseIf Not oRow.NoEmInfo Then
                        OutputWriter.Write(QuoteMark & oRow.CheckNumber & QuoteMark & Delimiter)
                    Else
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    End If
                End If

            'ppExpandExportFrequency at position 14
            Case cEnum.ppExpandExport.ppExpandExportFrequency

                ' Frequency is the one column where the NoEmInfo test wraps both output modes
                ' together; an opted-out row gets a blank in either mode.
                If Not oRow.NoEmInfo Then

                    ' Only Payroll rows read Payroll.Frequency. Every other category, including
                    ' Vendor and Commission, reads Form1099Data.Frequency.
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        eFrequency = oRow.Payroll.Frequency
                    Else
                        eFrequency = oRow.Form1099Data.Frequency
                    End If

                    ' Each listed frequency is passed to cGen.FrequencyAsString unchanged. A value
                    ' outside the eight listed gives an empty field, and the helper is not called
                    ' for it.
                    Select Case eFrequency
                        Case cEnum.Frequency.cDaily
                            sInfo = cGen.FrequencyAsString(cEnum.Frequency.cDaily)
                        Case cEnum.Frequency.cWeekly
                            sInfo = cGen.FrequencyAsString(cEnum.Frequency.cWeekly)
                        Case cEnum.Frequency.cBiWeekly
                            sInfo = cGen.FrequencyAsString(cEnum.Frequency.cBiWeekly)
                        Case cEnum.Frequency.cBimonthly
                            sInfo = cGen.FrequencyAsString(cEnum.Frequency.cBimonthly)
                        Case cEnum.Frequency.cMonthly
                            sInfo = cGen.FrequencyAsString(cEnum.Frequency.cMonthly)
                        Case cEnum.Frequency.cQuarterly
                            sInfo = cGen.FrequencyAsString(cEnum.Frequency.cQuarterly)
                        Case cEnum.Frequency.cSemiAnnually
                            sInfo = cGen.FrequencyAsString(cEnum.Frequency.cSemiAnnually)
                        Case cEnum.Frequency.cAnnually
                            sInfo = cGen.FrequencyAsString(cEnum.Frequency.cAnnually)
                        Case Else
                            sInfo = ""
                    End Select

                    ' The mapped text is written untrimmed, and an empty result still produces its
                    ' column.
                    If IsFixedWidth Then
                        LineBuffer.Insert(iColIdx, sInfo)
                    Else
                        OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                    End If

                Else
                    If IsFixedWidth Then
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    Else
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    End If
                End If

            'ppExpandExportWeekFraction              at position 15
            Case cEnum.ppExpandExport.ppExpandExportWeekFraction

                ' Only Payroll rows have a weeks value, and every other category is blank. The
                ' value goes to Insert and to string concatenation without an explicit format, so
                ' its text follows the default conversion of its type.
                If oRow.Category = cEnum.ExCategory.Payroll Then
                    If IsFixedWidth Then
                        LineBuffer.Insert(iColIdx, oRow.Payroll.Weeks)
                    Else
                        OutputWriter.Write(QuoteMark & oRow.Payroll.Weeks & QuoteMark & Delimiter)
                    End If
                Else
                    If IsFixedWidth Then
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    Else
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    End If
                End If


            'ppExpandExportBeginDate at position 12
            Case cEnum.ppExpandExport.ppExpandExportBeginDate

                ' Period dates are not gated on NoEmInfo, so every row writes one: Payroll rows
                ' from Payroll, every other category from Form1099Data, both with the _exportPath
                ' pattern.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        LineBuffer.Insert(iColIdx, Format(oRow.Payroll.BeginDate, _exportPath))
                    Else
                        LineBuffer.Insert(iColIdx, Format(oRow.Form1099Data.BeginDate, _exportPath))
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        OutputWriter.Write(QuoteMark & Format(oRow.Payroll.BeginDate, _exportPath) & QuoteMark & Delimiter)
                    Else
                        OutputWriter.Write(QuoteMark & Format(oRow.Form1099Data.BeginDate, _exportPath) & QuoteMark & Delimiter)
                    End If
                End If

            'ppExpandExportEndDate at position 13
            Case cEnum.ppExpandExport.ppExpandExportEndDate

                ' The end date follows the begin date's source choice exactly, so the two columns
                ' always describe the same record's period.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        LineBuffer.Insert(iColIdx, Format(oRow.Payroll.EndDate, _exportPath))
                    Else
                        LineBuffer.Insert(iColIdx, Format(oRow.Form1099Data.EndDate, _exportPath))
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        OutputWriter.Write(QuoteMark & Format(oRow.Payroll.EndDate, _exportPath) & QuoteMark & Delimiter)
                    Else
                        OutputWriter.Write(QuoteMark & Format(oRow.Form1099Data.EndDate, _exportPath) & QuoteMark & Delimiter)
                    End If
                End If


            'ppExpandExportTransDate   at position 17
            Case cEnum.ppExpandExport.ppExpandExportTransDate

                ' _startTime, _endTime and _createdAt are class-wide values. These three columns
                ' are identical on every line written while those values stay unchanged, whatever
                ' the row.
                If IsFixedWidth Then

                    LineBuffer.Insert(iColIdx, Format(_startTime, _exportPath))
                Else

                    OutputWriter.Write(QuoteMark & Format(_startTime, _exportPath) & QuoteMark & Delimiter)
                End If


            'ppExpandExportReportDate   at position 18
            Case cEnum.ppExpandExport.ppExpandExportReportDate

                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, Format(_endTime, _exportPath))
                Else
                    OutputWriter.Write(QuoteMark & Format(_endTime, _exportPath) & QuoteMark & Delimiter)
                End If

            'ppExpandExportProcessDate   at position 19
            Case cEnum.ppExpandExport.ppExpandExportProcessDate

                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, Format(_createdAt, _exportPath))
                Else
                    OutputWriter.Write(QuoteMark & Format(_createdAt, _exportPath) & QuoteMark & Delimiter)
                End If


            'ppExpandExportRecNumber   at position 16
            Case cEnum.ppExpandExport.ppExpandExportRecNumber

                ' The counter is incremented before it is written, so a count starting at 0 gives
                ' 1 on the first line. Being class-wide, it advances only on lines whose layout
                ' includes this field, and a layout listing it twice advances it twice per line.
                _pendingCount = _pendingCount + 1
                If IsFixedWidth Then
                    ' Fixed-width output converts the count with CStr; delimited output relies on
                    ' concatenation to turn it into text.
                    LineBuffer.Insert(iColIdx, CStr(_pendingCount))
                Else
                    OutputWriter.Write(QuoteMark & _pendingCount & QuoteMark & Delimiter)
                End If

            'ppExpandExportReportTitle at position 252
            Case cEnum.ppExpandExport.ppExpandExportReportTitle

                ' The report title and subtitle come from _statusMessage and _errorText (the
                ' start-of-record text). They are
                ' the same on every row and do not depend on NoEmInfo.
                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, _statusMessage)
                Else
                    OutputWriter.Write(QuoteMark & _statusMessage & QuoteMark & Delimiter)
                End If

            'ppExpandExportSubTitle at position 253
            Case cEnum.ppExpandExport.ppExpandExportSubTitle

                If IsFixedWidth Then
                    ' The subtitle is inserted as stored, untrimmed, and gives the same text on
                    ' every line in either mode.
                    LineBuffer.Insert(iColIdx, _errorText)
                Else

                    OutputWriter.Write(QuoteMark & _errorText & QuoteMark & Delimiter)
                End If

            'ppExportExportName  at position 100
            Case cEnum.ppExpandExport.ppExpandExportName
                ' For rows with person data, Payroll rows take the name from Employee and every
                ' other category takes it from Recipient. The output layout depends on
                ' _exportFormatName.
                If Not oRow.NoEmInfo Then
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        'doing employee data
                        If _exportFormatName = cEnum.ppExpandExportNameFormat.cFLMN Then
                            ' The cFLMN layout is built here as last name, first name and middle
                            ' initial plus a period, each part trimmed. Parts "AAA ", " BB" and
                            ' "C" give "AAA BB C.", and an empty initial still leaves " ." at the
                            ' end.
                            If IsFixedWidth Then
                                sInfo = ""
                            Else
                                ' In delimited mode the opening quote goes at the front of sInfo
                                ' first, and the closing quote and Delimiter are appended
                                ' afterwards. The written field therefore has the same quoted
                                ' shape as every other column.
                                sInfo = QuoteMark
                            End If
                            sInfo &= oRow.Employee.Name.Last.Trim
                            sInfo = sInfo & " " & oRow.Employee.Name.First.Trim
                            sInfo = sInfo & " " & oRow.Employee.Name.MiddleInitial.Trim & "."
                            If IsFixedWidth Then
                                LineBuffer.Insert(iColIdx, sInfo)
                            Else
                                sInfo &= QuoteMark & Delimiter
                                OutputWriter.Write(sInfo)
                            End If
                        Else
                            ' Any other name layout is produced by the name object's FormattedAs,
                            ' which receives the same _exportFormatName setting.
                            If IsFixedWidth Then
                                LineBuffer.Insert(iColIdx, oRow.Employee.Name.FormattedAs(_exportFormatName))
                            Else
                                OutputWriter.Write(QuoteMark & oRow.Employee.Name.FormattedAs(_exportFormatName) & QuoteMark & Delimiter)
                            End If
                        End If
                    Else
                        ' Recipient names use the same cFLMN build and the same FormattedAs
                        ' fallback as employee names.
                        If _exportFormatName = cEnum.ppExpandExportNameFormat.cFLMN Then
                            If IsFixedWidth Then
                                sInfo = ""
                            Else
                                sInfo = QuoteMark
                            End If
                            sInfo &= oRow.Recipient.Name.Last.Trim
                            sInfo = sInfo & " " & oRow.Recipient.Name.First.Trim
                            sInfo = sInfo & " " & oRow.Recipient.Name.MiddleInitial.Trim & "."
                            If IsFixedWidth Then
                                LineBuffer.Insert(iColIdx, sInfo)
                            Else
                                sInfo &= QuoteMark & Delimiter
                                OutputWriter.Write(sInfo)
                            End If
                        Else
                            If IsFixedWidth Then
                                LineBuffer.Insert(iColIdx, oRow.Recipient.Name.FormattedAs(_exportFormatName))
                            Else
                                OutputWriter.Write(QuoteMark & oRow.Recipient.Name.FormattedAs(_exportFormatName) & QuoteMark & Delimiter)
                            End If
                        End If
                    End If
                Else
                    'if doing employee data, leave all employee related info
                    'blank because they are opted out of person specific
                    'checks data

                    If oRow.Category = cEnum.ExCategory.Vendor OrElse
                        oRow.Category = cEnum.ExCategory.Commission Then
                        ' With NoEmInfo set, Vendor and Commission rows still show PayeeName in
                        ' both modes, as stored and without trimming.
                        If IsFixedWidth Then
                            LineBuffer.Insert(iColIdx, oRow.PayeeName)
                        Else
                            OutputWriter.Write(QuoteMark & oRow.PayeeName & QuoteMark & Delimiter)
                        End If
                    Else

                        ' Other opted-out rows get a blank. In delimited mode the cFLMN layout
                        ' writes a single space between the quotes instead of an empty value, so
                        ' output for these rows differs between layouts.
                        If IsFixedWidth Then
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        Else

                            If _exportFormatName = cEnum.ppExpandExportNameFormat.cFLMN Then
                                sInfo = " "
                            Else
                                sInfo = ""
                            End If
                            OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                        End If
                    End If
                End If


            'ppExpandExportFirstName at position 101
            Case cEnum.ppExpandExport.ppExpandExportFirstName

                ' This is the pattern for the person columns that follow: Payroll reads Employee,
                ' any other category reads Recipient, and NoEmInfo blanks the field. First, last
                ' and middle names and the middle initial are trimmed; suffix and address parts
                ' are written as stored.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Name.First.Trim)
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Name.First.Trim)
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    ' The delimited first name follows the same category and NoEmInfo rule, with
                    ' an empty quoted value in place of spaces.
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Name.First.Trim & QuoteMark & Delimiter)
                        Else
                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then

                            OutputWriter.Write(QuoteMark & oRow.Recipient.Name.First.Trim & QuoteMark & Delimiter)
                        Else
                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExportExportLastName at position 104
            Case cEnum.ppExpandExport.ppExpandExportLastName

                ' The last name is trimmed on both sides, so stored leading or trailing spaces do
                ' not reach the output.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Name.Last.Trim)
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Name.Last.Trim)
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    ' The delimited last name uses the same Employee or Recipient choice, and
                    ' NoEmInfo gives an empty quoted value.
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Name.Last.Trim & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Name.Last.Trim & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExportExportMiddleName at position 102
            Case cEnum.ppExpandExport.ppExpandExportMiddleName

                ' This column holds the full middle name, trimmed; the MI column below takes
                ' MiddleInitial instead.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Name.Middle.Trim)
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Name.Middle.Trim)
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Name.Middle.Trim & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Name.Middle.Trim & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If


            'ppExportExportMI      at position 103
            Case cEnum.ppExpandExport.ppExpandExportMI

                ' The middle initial stands alone here, with no period added, unlike the cFLMN
                ' name layout.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Name.MiddleInitial.Trim)
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Name.MiddleInitial.Trim)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Name.MiddleInitial.Trim & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Name.MiddleInitial.Trim & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExportExportSuffix at position 105
            Case cEnum.ppExpandExport.ppExpandExportSuffix
                ' The suffix is written without Trim, so any stored padding reaches the output in
                ' both modes.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Name.Suffix)
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Name.Suffix)
                        Else
                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Name.Suffix & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Name.Suffix & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportAddressLine1      at position 106
            Case cEnum.ppExpandExport.ppExpandExportAddressLine1

                ' The first street line is written as stored; only the combined address column
                ' below looks at whether Street2 holds text.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Address.Street1)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Address.Street1)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Address.Street1 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Address.Street1 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportAddressLine2      at Positon 107
            Case cEnum.ppExpandExport.ppExpandExportAddressLine2

                ' The second street line is written as stored, even when it is empty or only
                ' spaces.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Address.Street2)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Address.Street2)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Address.Street2 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Address.Street2 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If


            'ppExpandExportAddressFull at position 108
            Case cEnum.ppExpandExport.ppExpandExportAddressFull

                ' The combined address joins the two street lines with ", " only when Street2 has
                ' text: "12 Main" and "Apt 3" give "12 Main, Apt 3", while "12 Main" with an
                ' all-space Street2 gives "12 Main".
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            ' The Street2 test trims, but the value appended is Street2 as stored,
                            ' so its own leading or trailing spaces stay in the joined text.
                            If oRow.Employee.Address.Street2.Trim <> "" Then
                                LineBuffer.Insert(iColIdx, oRow.Employee.Address.Street1 &
                                   ", " & oRow.Employee.Address.Street2)
                            Else
                                LineBuffer.Insert(iColIdx, oRow.Employee.Address.Street1)
                            End If
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then

                            If oRow.Recipient.Address.Street2.Trim <> "" Then
                                LineBuffer.Insert(iColIdx, oRow.Recipient.Address.Street1 &
                               ", " & oRow.Recipient.Address.Street2)
                            Else
                                LineBuffer.Insert(iColIdx, oRow.Recipient.Address.Street1)
                            End If
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If


                    End If
                Else

                    ' Delimited output writes the opening quote and Street1 first, then closes the
                    ' field in one of two ways. Both Write calls must stay paired so each row
                    ' still yields exactly one quoted field.
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Address.Street1)
                            If oRow.Employee.Address.Street2.Trim <> "" Then
                                OutputWriter.Write(", " & oRow.Employee.Address.Street2 &
                                      QuoteMark & Delimiter)
                            Else
                                OutputWriter.Write(QuoteMark & Delimiter)
                            End If
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        ' Recipient addresses follow the same two-step write as employee
                        ' addresses.
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Address.Street1)
                            If oRow.Recipient.Address.Street2.Trim <> "" Then
                                OutputWriter.Write(", " & oRow.Recipient.Address.Street2 &
                                    QuoteMark & Delimiter)
                            Else
                                OutputWriter.Write(QuoteMark & Delimiter)
                            End If
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportCity   at position 109
            Case cEnum.ppExpandExport.ppExpandExportCity

                ' City, State and Zip each follow the shared person-column rule, untrimmed.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Address.City)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Address.City)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Address.City & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Address.City & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportState   at position 110
            Case cEnum.ppExpandExport.ppExpandExportState

                ' The state is written as stored from whichever address the category selects.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Address.State)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Address.State)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Address.State & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Address.State & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportZip at position 111
            Case cEnum.ppExpandExport.ppExpandExportZip

                ' PostalCode is written as text as stored, with no reformatting of its digits.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Address.PostalCode)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Address.PostalCode)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Address.PostalCode & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Address.PostalCode & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportCSZ at position 112
            Case cEnum.ppExpandExport.ppExpandExportCSZ

                ' CityStateZip is a single combined value from the address object; this column
                ' does not join City, State and PostalCode itself.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Address.CityStateZip)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Address.CityStateZip)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Address.CityStateZip & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Address.CityStateZip & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportCountry  at position 113
            Case cEnum.ppExpandExport.ppExpandExportCountry

                ' The country follows the same rule, and opted-out rows get a blank.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Address.Country)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Address.Country)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Address.Country & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Address.Country & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If


            'ppExportExportEmployeeNo at Screen position 114
            Case cEnum.ppExpandExport.ppExpandExportEmployeeNo

                ' Only Payroll rows without NoEmInfo have an employee number. Every other category
                ' is blank, whatever NoEmInfo holds.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.EmNumber)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else

                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.EmNumber & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else

                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    End If
                End If


            'ppExportExportSSA at position 115
            Case cEnum.ppExpandExport.ppExpandExportSSA

                ' Unlike EmployeeNo, non-Payroll rows do show a value here, Recipient.SSAN, when
                ' NoEmInfo is false.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.SSAN)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.SSAN)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.SSAN & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.SSAN & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportFederalID   at position 116
            Case cEnum.ppExpandExport.ppExpandExportFederalID

                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        'don't print company's FEIN#, as this
                        'would be the same for all payees
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))

                    Else
                        ' For non-Payroll rows the recipient's FederalEIN is shown unless NoEmInfo
                        ' is set.
                        If Not oRow.NoEmInfo Then
                            'doing form 1099 specific info
                            LineBuffer.Insert(iColIdx, oRow.Recipient.FederalEIN)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    ' In delimited mode Payroll rows always write an empty value here, matching
                    ' the fixed-width branch.
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.FederalEIN & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportFormType   at position 117
            Case cEnum.ppExpandExport.ppExpandExportFormType

                ' Payroll rows are always blank. Other rows without NoEmInfo turn
                ' Recipient.FormType into text through cGen.Form1099TypeAsString.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))

                    Else
                        If Not oRow.NoEmInfo Then
                            'doing form 1099 specific info
                            sInfo = cGen.Form1099TypeAsString(oRow.Recipient.FormType)
                            LineBuffer.Insert(iColIdx, sInfo)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    Else
                        If Not oRow.NoEmInfo Then
                            'doing form 1099 specific info
                            sInfo = cGen.Form1099TypeAsString(oRow.Recipient.FormType)
                            OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                        Else
                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If

                    End If
                End If

            'ppExpandExportAccountNo   at position 118
            Case cEnum.ppExpandExport.ppExpandExportAccountNo

                ' Recipient.Account is a value stored on the recipient. It is separate from the
                ' export account that the Account column at the top of this method looks up
                ' through clsExAccount.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))

                    Else
                        'only insert account numbers if not opting out
                        If Not oRow.NoEmInfo Then
                            'doing form 1099 specific info
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Account)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    ' Delimited account numbers follow the same rule: blank for Payroll,
                    ' Recipient.Account otherwise unless NoEmInfo is set.
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    Else

                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Account & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportContract    at position 119
            Case cEnum.ppExpandExport.ppExpandExportContract


                ' Contract uses the recipient-only rule of FederalID, FormType and AccountNo:
                ' Payroll rows are blank, and other rows show Recipient.Contract unless opted out.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))

                    Else
                        If Not oRow.NoEmInfo Then
                            'doing form 1099 specific info
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Contract)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    Else
                        If Not oRow.NoEmInfo Then
                            'doing form 1099 specific info
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Contract & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If


            'ppExpandExportBadge     at position 120
            Case cEnum.ppExpandExport.ppExpandExportBadge

                ' Badge is Payroll-only like EmployeeNo, read from Employee, and blank for every
                ' other category.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Badge)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else

                        iAddSpaces = iColIdx - _lineCount
                        If iAddSpaces < 1 Then iAddSpaces = 0
                        LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                    End If
                Else
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Badge & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else

                        OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                    End If
                End If

            'ppExpandExportCustom0   at position 121
            Case cEnum.ppExpandExport.ppExpandExportCustom0

                ' The eight custom columns Custom0 to Custom7 share one rule: Payroll reads
                ' Employee, other categories read Recipient, NoEmInfo blanks the field, and values
                ' are written untrimmed.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Custom0)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Custom0)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    ' Delimited Custom0 writes an empty quoted value for opted-out rows of either
                    ' category.
                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Custom0 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Custom0 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportCustom1   at position 122
            Case cEnum.ppExpandExport.ppExpandExportCustom1

                ' Custom1 follows the Custom0 rule, reading the Custom1 member of the chosen
                ' person record.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Custom1)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Custom1)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Custom1 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Custom1 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportCustom2   at position 123
            Case cEnum.ppExpandExport.ppExpandExportCustom2

                ' Custom2 follows the Custom0 rule, reading Custom2.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Custom2)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Custom2)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Custom2 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Custom2 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportCustom3   at position 124
            Case cEnum.ppExpandExport.ppExpandExportCustom3

                ' Custom3 follows the Custom0 rule, reading Custom3.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Custom3)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Custom3)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Custom3 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Custom3 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If


            'ppExpandExportCustom4   at position 125
            Case cEnum.ppExpandExport.ppExpandExportCustom4

                ' Custom4 follows the Custom0 rule, reading Custom4.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Custom4)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Custom4)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Custom4 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Custom4 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportCustom5   at position 126
            Case cEnum.ppExpandExport.ppExpandExportCustom5

                ' Custom5 follows the Custom0 rule, reading Custom5.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Custom5)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Custom5)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Custom5 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Custom5 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportCustom6   at position 127
            Case cEnum.ppExpandExport.ppExpandExportCustom6

                ' Custom6 follows the Custom0 rule, reading Custom6.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Custom6)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Custom6)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Custom6 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Custom6 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExpandExportCustom7   at position 128
            Case cEnum.ppExpandExport.ppExpandExportCustom7

                ' Custom7 follows the Custom0 rule and is the last of the person-record columns.
                If IsFixedWidth Then

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Employee.Custom7)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            LineBuffer.Insert(iColIdx, oRow.Recipient.Custom7)
                        Else

                            iAddSpaces = iColIdx - _lineCount
                            If iAddSpaces < 1 Then iAddSpaces = 0
                            LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                        End If
                    End If
                Else

                    If oRow.Category = cEnum.ExCategory.Payroll Then
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Employee.Custom7 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    Else
                        If Not oRow.NoEmInfo Then
                            OutputWriter.Write(QuoteMark & oRow.Recipient.Custom7 & QuoteMark & Delimiter)
                        Else

                            OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                        End If
                    End If
                End If

            'ppExportExportEmployeeDepartment at position 200
            Case cEnum.ppExpandExport.ppExpandExportEmployeeDepartment

                'for employees MUST use employee department
                'for all others use payroll department, which
                'could be employee's department
                If oRow.Category = cEnum.ExCategory.Payroll Then
                    ' The resolved department id becomes a title through
                    ' Global.Reports.JobRecord.GetTitle with the department job type. Vendor and
                    ' Commission rows skip the lookup and start from "<None>", which the
                    ' placeholder handling below can still replace.
                    If _expandMode = cEnum.ExModifier.cAccExpenditures Then
                        iDeptId = oRow.IdJob
                    Else
                        iDeptId = oRow.Payroll.IdDp
                    End If
                    sInfo = Global.Reports.JobRecord.GetTitle(iDeptId, cEnum.JobType.cDepartment)

                ElseIf oRow.Category = cEnum.ExCategory.Form1099 Then
                    If _expandMode = cEnum.ExModifier.cAccExpenditures Then
                        iDeptId = oRow.IdJob
                    Else
                        iDeptId = oRow.Form1099Data.IdDp
                    End If
                    sInfo = Global.Reports.JobRecord.GetTitle(iDeptId, cEnum.JobType.cDepartment)

                Else
                    sInfo = "<None>"
                End If

                ' When _isDetailIncluded and _isExpanded are both set, the column is emptied
                ' outright and the placeholder handling below is skipped.
                If _isDetailIncluded And _isExpanded Then
                    sInfo = ""

                ElseIf _previousExportMode <> cEnum.ppExpandExport.ppExpandExportNoWhenEmpty Then

                    ' With mode NoWhenEmpty the text is written as is, including "<None>" or "No
                    ' Department". Any other mode matches those two placeholders after trimming:
                    ' NonDefaultNone puts _previousExportPath in their place, and every other mode
                    ' an empty string. A real department title passes through in all modes.
                    If sInfo.Trim = "<None>" OrElse
                          sInfo.Trim = "No Department" Then
                        If _previousExportMode = cEnum.ppExpandExport.ppExpandExportNonDefaultNone Then
                            'if been instructed not to provide "<None>" or "No Department"
                            'when employee does not have department assigned
                            'then provide the non-default definition

                            sInfo = _previousExportPath

                        Else
                            'leave empty
                            sInfo = ""
                        End If
                    End If
                End If

                ' The department text is inserted untrimmed, so " <None> " replaced by an empty
                ' string leaves no characters, while a real title keeps any spaces it has.
                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, sInfo)
                Else
                    OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                End If

            'ppExportExportEmployeeDepartmentCode at position 201
            Case cEnum.ppExpandExport.ppExpandExportEmployeeDepartmentCode

                'for employees MUST use employee department
                'for all others use payroll department, which
                'could be employee's department
                If oRow.Category = cEnum.ExCategory.Payroll Then
                    ' This column uses the same department id choice as the title column but asks
                    ' for the abbreviation instead, so the two can sit side by side in one layout.
                    If _expandMode = cEnum.ExModifier.cAccExpenditures Then
                        iDeptId = oRow.IdJob
                    Else
                        iDeptId = oRow.Payroll.IdDp
                    End If
                    sInfo = Global.Reports.JobRecord.GetAbbreviation(iDeptId, cEnum.JobType.cDepartment)

                ElseIf oRow.Category = cEnum.ExCategory.Form1099 Then
                    If _expandMode = cEnum.ExModifier.cAccExpenditures Then
                        iDeptId = oRow.IdJob
                    Else
                        iDeptId = oRow.Form1099Data.IdDp
                    End If
                    sInfo = Global.Reports.JobRecord.GetAbbreviation(iDeptId, cEnum.JobType.cDepartment)

                Else
                    sInfo = "<None>"
                End If

                If _isDetailIncluded And _isExpanded Then
                    sInfo = ""

                ElseIf _previousExportMode <> cEnum.ppExpandExport.ppExpandExportNoWhenEmpty Then

                    ' The same placeholder words are checked against the abbreviation, so a code
                    ' lookup that returns "<None>" or "No Department" is replaced in the same way
                    ' as the title.
                    If sInfo.Trim = "<None>" OrElse
                          sInfo.Trim = "No Department" Then
                        If _previousExportMode = cEnum.ppExpandExport.ppExpandExportNonDefaultNone Then
                            'if been instructed not to provide "<None>" or "No Department"
                            'when employee does not have department assigned
                            'then provide the non-default definition

                            sInfo = _previousExportPath

                        Else
                            'leave empty
                            sInfo = ""
                        End If
                    End If
                End If

                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, sInfo)
                Else
                    OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)

                End If


            'ppExpandExportEmployeeJobCode     at position 202
            Case cEnum.ppExpandExport.ppExpandExportEmployeeJobCode

                ' Job columns are not split by Payroll and Form1099. Every category other than
                ' Vendor and Commission looks up IdJobCHJ1 at the first job level, with no
                ' expenditure-mode switch.
                If oRow.Category = cEnum.ExCategory.Vendor OrElse
                    oRow.Category = cEnum.ExCategory.Commission Then
                    sInfo = "<None>"
                Else
                    sInfo = Global.Reports.JobRecord.GetTitle(oRow.IdJobCHJ1, cEnum.JobType.cC1)
                End If

                If _isDetailIncluded And _isExpanded Then
                    sInfo = ""

                ElseIf _previousExportMode <> cEnum.ppExpandExport.ppExpandExportNoWhenEmpty Then

                    ' Here the placeholders matched are "<None>" and "No Job Code". The
                    ' NoWhenEmpty and NonDefaultNone settings and _previousExportPath work as for
                    ' the department columns.
                    If sInfo.Trim = "<None>" OrElse
                          sInfo.Trim = "No Job Code" Then
                        If _previousExportMode = cEnum.ppExpandExport.ppExpandExportNonDefaultNone Then
                            'if been instructed not to provide "<None>" or "No Department"
                            'when employee does not have department assigned
                            'then provide the non-default definition

                            sInfo = _previousExportPath

                        Else
                            'leave empty
                            sInfo = ""
                        End If
                    End If
                End If

                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, sInfo)
                Else

                    OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                End If

            'ppExpandExportEmployeeJobCodeCode at position 203
            Case cEnum.ppExpandExport.ppExpandExportEmployeeJobCodeCode

                If oRow.Category = cEnum.ExCategory.Vendor OrElse
                    oRow.Category = cEnum.ExCategory.Commission Then
                    sInfo = "<None>"
                Else
                    ' The job code column returns the abbreviation from the same IdJobCHJ1 lookup
                    ' used by the job code title column.
                    sInfo = Global.Reports.JobRecord.GetAbbreviation(oRow.IdJobCHJ1, cEnum.JobType.cC1)
                End If

                If _isDetailIncluded And _isExpanded Then
                    sInfo = ""

                ElseIf _previousExportMode <> cEnum.ppExpandExport.ppExpandExportNoWhenEmpty Then

                    If sInfo.Trim = "<None>" OrElse
                          sInfo.Trim = "No Job Code" Then
                        If _previousExportMode = cEnum.ppExpandExport.ppExpandExportNonDefaultNone Then
                            'if been instructed not to provide "<None>" or "No Department"
                            'when employee does not have department assigned
                            'then provide the non-default definition

                            sInfo = _previousExportPath

                        Else
                            'leave empty
                            sInfo = ""
                        End If
                    End If
                End If

                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, sInfo)
                Else

                    OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                End If

            'ppExpandExpportEmployeeJobClass        at Position 204
            Case cEnum.ppExpandExport.ppExpandExportEmployeeJobClass
                ' The job class reads IdJobCHJ2 at the second job level; its placeholders are
                ' "<None>" and "No Job Class".
                If oRow.Category = cEnum.ExCategory.Vendor OrElse
                    oRow.Category = cEnum.ExCategory.Commission Then
                    sInfo = "<None>"
                Else
                    sInfo = Global.Reports.JobRecord.GetTitle(oRow.IdJobCHJ2, cEnum.JobType.cC2)
                End If

                If _isDetailIncluded And _isExpanded Then
                    sInfo = ""

                ElseIf _previousExportMode <> cEnum.ppExpandExport.ppExpandExportNoWhenEmpty Then

                    If sInfo.Trim = "<None>" OrElse
                          sInfo.Trim = "No Job Class" Then
                        If _previousExportMode = cEnum.ppExpandExport.ppExpandExportNonDefaultNone Then
                            'if been instructed not to provide "<None>" or "No Department"
                            'when employee does not have department assigned
                            'then provide the non-default definition

                            sInfo = _previousExportPath

                        Else
                            'leave empty
                            sInfo = ""
                        End If
                    End If
                End If

                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, sInfo)
                Else
                    OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                End If

            'ppExpandExportEmployeeJobClassCode       at Position 205
            Case cEnum.ppExpandExport.ppExpandExportEmployeeJobClassCode
                If oRow.Category = cEnum.ExCategory.Vendor OrElse
                    oRow.Category = cEnum.ExCategory.Commission Then
                    sInfo = "<None>"
                Else
                    ' The job class code uses the abbreviation for IdJobCHJ2 and is subject to the
                    ' same "No Job Class" placeholder rule.
                    sInfo = Global.Reports.JobRecord.GetAbbreviation(oRow.IdJobCHJ2, cEnum.JobType.cC2)
                End If

                If _isDetailIncluded And _isExpanded Then
                    sInfo = ""

                ElseIf _previousExportMode <> cEnum.ppExpandExport.ppExpandExportNoWhenEmpty Then

                    If sInfo.Trim = "<None>" OrElse
                          sInfo.Trim = "No Job Class" Then
                        If _previousExportMode = cEnum.ppExpandExport.ppExpandExportNonDefaultNone Then
                            'if been instructed not to provide "<None>" or "No Department"
                            'when employee does not have department assigned
                            'then provide the non-default definition

                            sInfo = _previousExportPath

                        Else
                            'leave empty
                            sInfo = ""
                        End If
                    End If
                End If

                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, sInfo)
                Else
                    OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                End If


            'ppExpandExportEmployeeJobCategory     at position 206
            Case cEnum.ppExpandExport.ppExpandExportEmployeeJobCategory

                ' The job category reads IdJobCHJ3 at the third job level; its placeholders are
                ' "<None>" and "No Job Category".
                If oRow.Category = cEnum.ExCategory.Vendor OrElse
                    oRow.Category = cEnum.ExCategory.Commission Then
                    sInfo = "<None>"
                Else
                    sInfo = Global.Reports.JobRecord.GetTitle(oRow.IdJobCHJ3, cEnum.JobType.cC3)
                End If

                If _isDetailIncluded And _isExpanded Then
                    sInfo = ""

                ElseIf _previousExportMode <> cEnum.ppExpandExport.ppExpandExportNoWhenEmpty Then

                    If sInfo.Trim = "<None>" OrElse
                          sInfo.Trim = "No Job Category" Then
                        If _previousExportMode = cEnum.ppExpandExport.ppExpandExportNonDefaultNone Then
                            'if been instructed not to provide "<None>" or "No Department"
                            'when employee does not have department assigned
                            'then provide the non-default definition

                            sInfo = _previousExportPath

                        Else
                            'leave empty
                            sInfo = ""
                        End If
                    End If
                End If

                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, sInfo)
                Else
                    OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                End If

            'ppExpandExportEmployeeJobCategoryCode at position 207
            Case cEnum.ppExpandExport.ppExpandExportEmployeeJobCategoryCode

                If oRow.Category = cEnum.ExCategory.Vendor OrElse
                    oRow.Category = cEnum.ExCategory.Commission Then
                    sInfo = "<None>"
                Else
                    ' The job category code uses the abbreviation for IdJobCHJ3 and is subject to
                    ' the same placeholder and expanded-detail rules as the other job columns.
                    sInfo = Global.Reports.JobRecord.GetAbbreviation(oRow.IdJobCHJ3, cEnum.JobType.cC3)
                End If

                If _isDetailIncluded And _isExpanded Then
                    sInfo = ""

                ElseIf _previousExportMode <> cEnum.ppExpandExport.ppExpandExportNoWhenEmpty Then

                    If sInfo.Trim = "<None>" OrElse
                          sInfo.Trim = "No Job Category" Then
                        If _previousExportMode = cEnum.ppExpandExport.ppExpandExportNonDefaultNone Then
                            'if been instructed not to provide "<None>" or "No Department"
                            'when employee does not have department assigned
                            'then provide the non-default definition

                            sInfo = _previousExportPath

                        Else
                            'leave empty
                            sInfo = ""
                        End If
                    End If
                End If

                If IsFixedWidth Then
                    LineBuffer.Insert(iColIdx, sInfo)
                Else
                    OutputWriter.Write(QuoteMark & sInfo & QuoteMark & Delimiter)
                End If

            ' Any kind without a case, including numbers outside the enumeration, writes a blank.
            ' This keeps fixed-width spacing and the delimited column count intact.
            Case Else

                If IsFixedWidth Then
                    iAddSpaces = iColIdx - _lineCount
                    ' StrDup raises an ArgumentException on a negative count, so every blank
                    ' clamps the gap to zero when this column is not past the previous one.
                    If iAddSpaces < 1 Then iAddSpaces = 0
                    LineBuffer.Insert(iColIdx, StrDup(iAddSpaces, " "))
                Else
                    OutputWriter.Write(QuoteMark & QuoteMark & Delimiter)
                End If

        End Select

        ' Recorded in both modes and for every kind, this column becomes the base for the next
        ' blank's space count. After a field at 40, a blank field at 55 gets 15 spaces.
        _lineCount = iColIdx
    End Sub
End Class
End Namespace
