' Expands each tax line of a pay record into export rows and keeps running totals in shared
' fields. It also builds lists of "code:position" header specs and writes one header title per
' spec. Each tax line becomes one row for a single job or one row per entry in JobFactors, chosen
' by the job-costing lookup and the expansion type. BuildPyHeaders and BuildPaHeaders fill
' PyHeaderColumns and PaHeaderColumns either from eight fixed defaults or from stored settings.
' WriteColumnHeader parses exactly that two-part string, so the builders must run before headers
' are written. IsFixedWidth chooses between inserting text into LineBuffer at a position and
' writing quoted, delimited fields to OutputWriter.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class clsEx_Expand

   ''' <summary>
   ''' Adds the signed amount of every tax line in oRecord to TotalTax and appends rows to
   ''' ExportRows, adding each row's amount to TotalJobAmount. eDebitMultiplier is applied to every
   ''' amount, so passing -1 flips the sign of both totals and of every row.
   ''' </summary>
   Private Shared Sub AddTaxRows(ByVal oRecord As Reports.PayRecord, _
   ByVal eDebitMultiplier As Integer)
      Dim bImportJob As Boolean
      ' c_tax is the same object as oRecord. jRowData is created once, before the loop, and reused
      ' for every row, so any field not set on a path keeps the value from the previous tax line.
      Dim eJbType As [Support].cEnum.ppExpandExport, JbFactor As JbFactorType, c_tax As Reports.PayRecord = oRecord
      Dim ParseInfo As ParseInfoType, jRowData As New RowDataType
      For Each c_tg As Reports.TaxLine2 In c_tax.Taxes
         ' TotalTax grows for every tax line, even when no row is added. With an empty JobFactors
         ' the split paths add nothing, so TotalTax moves while TotalJobAmount does not.
         TotalTax += (c_tg.Amount * eDebitMultiplier) 'bump detail total
         jRowData.IdEmRc = c_tax.IdRc : jRowData.ItemTitle = c_tg.Title : jRowData.CoId = c_tg.IdCoTax
         ' In job-costing mode, the tax's company tax id is looked up under the A_Total category
         ' and the Company_Taxes family to decide how the tax is expanded.
         If IsJobCostingMode Then 'emjob list
            ' ('  ({FnxCategory .Name} = 'A Total' or {FnxCategory .Name} = 'Company Taxes')  and List ='Taxes')
            ParseInfo = EvaluateExpansion(RenbeTix.Support.cEnum.ExCategory.A_Total, RenbeTix.Support.cEnum.ExFamily.Company_Taxes, c_tg.IdCoTax)
            eJbType = ParseInfo.SummaryDetail
            ' When the lookup finds no item, the tax is treated as ppeje_TTxPa. It then becomes a
            ' single row only if EmAcctOneJob is also set.
            If Not ParseInfo.ItemFound Then eJbType = RenbeTix.Support.cEnum.ppExpandExport.ppeje_TTxPa
            bImportJob = ParseInfo.EmAcctOneJob
            Select Case eJbType
               ' A single row is produced only for ppeje_TTxPa together with EmAcctOneJob. That
               ' row gets all job ids set to 1, an empty job title and the full, unsplit signed
               ' amount.
               Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_TTxPa : If bImportJob Then
                     jRowData.IdJobCHJ1 = 1 : jRowData.IdJobCHJ2 = 1 : jRowData.IdJobCHJ3 = 1
                     jRowData.IdJob = 1 : jRowData.JobTitle = ""
                     jRowData.Amount = c_tg.Amount * eDebitMultiplier
                     TotalJobAmount += jRowData.Amount
                     ExportRows.Add(jRowData)
                  Else
                     ' The Do ... Exit Do Loop runs its body exactly once per job factor, so each
                     ' factor gives exactly one row.
                     For Each JbFactor In JobFactors : Do
                           jRowData.IdJob = JbFactor.IdJob : jRowData.JobTitle = JbFactor.JobTitle
                           ' Each job's share is cGen.Round of amount times factor with argument
                           ' 1, and only then is the sign applied. For example, amount 100 with
                           ' factors 0.5 and 0.5 and multiplier -1 gives two rows of -50 and adds
                           ' -100 to TotalJobAmount. When a product needs rounding, the rows need
                           ' not sum to the tax amount, and TotalJobAmount then differs from
                           ' TotalTax.
                           jRowData.Amount = (cGen.Round(c_tg.Amount * JbFactor.JbFactor, 1) * eDebitMultiplier) : TotalJobAmount += jRowData.Amount
                           jRowData.IdJobCHJ1 = JbFactor.IdJobCHJ1 : jRowData.IdJobCHJ2 = JbFactor.IdJobCHJ2 : jRowData.IdJobCHJ3 = JbFactor.IdJobCHJ3 'latest fields

                           ExportRows.Add(jRowData)
                           Exit Do
                        Loop
                     Next
                  End If
               ' Any expansion type other than ppeje_TTxPa is split across every job factor, the
               ' same way as ppeje_TTxPa without the one-job flag.
               Case Else
                  For Each JbFactor In JobFactors : Do
                        jRowData.IdJob = JbFactor.IdJob : jRowData.JobTitle = JbFactor.JobTitle
                        jRowData.Amount = (cGen.Round(c_tg.Amount * JbFactor.JbFactor, 1) * eDebitMultiplier) : TotalJobAmount += jRowData.Amount
                        jRowData.IdJobCHJ1 = JbFactor.IdJobCHJ1 : jRowData.IdJobCHJ2 = JbFactor.IdJobCHJ2 : jRowData.IdJobCHJ3 = JbFactor.IdJobCHJ3 'latest fields

                        ExportRows.Add(jRowData)
                        Exit Do
                     Loop
                  Next
            End Select
         Else
            ' Outside job-costing mode no lookup is made, and every tax line is split across all
            ' job factors.
            For Each JbFactor In JobFactors : Do
                  jRowData.IdJob = JbFactor.IdJob : jRowData.JobTitle = JbFactor.JobTitle
                  jRowData.Amount = (cGen.Round(c_tg.Amount * JbFactor.JbFactor, 1) * eDebitMultiplier) : TotalJobAmount += jRowData.Amount
                  jRowData.IdJobCHJ1 = JbFactor.IdJobCHJ1 : jRowData.IdJobCHJ2 = JbFactor.IdJobCHJ2 : jRowData.IdJobCHJ3 = JbFactor.IdJobCHJ3 'latest fields

                  ExportRows.Add(jRowData) : Exit Do
               Loop
            Next
         End If   ' onejob or mult job
      Next

   End Sub
   ''' <summary>
   ''' Rebuilds PyHeaderColumns as strings of the form "enumValue:position" for WriteColumnHeader to
   ''' parse. It uses either eight fixed specs or one stored setting per column index.
   ''' </summary>
   Private Shared Sub BuildPyHeaders()
      Dim iCol As Integer, iSts As Integer, ePxg() As [Support].cEnum.ppExpandExport, iShowTitle As Integer, ssDelPxg() As String, iPxg As Integer, sDelPxg As String, sPrevDelPxg As String
      Dim bDel As Boolean, iColWidthPrev As Integer, iSpaceNeeded As Integer
      ' ePxg has MaxColumnIndex + 1 slots, and the header-row branch writes slots 0 through 7, so
      ' that branch needs MaxColumnIndex of at least 7. Starting iColWidthPrev at -1 means the
      ' first column's position is never raised.
      ReDim ePxg(MaxColumnIndex) : iColWidthPrev = -1 : iSpaceNeeded = 0
      ' Clearing first means each call replaces the list instead of adding to it.
      PyHeaderColumns.Clear()
      ' The default layout puts all eight columns at position 0. IsHeaderRow is cleared
      ' afterwards, so the next call reads the settings instead.
      If IsHeaderRow Then ' reset for empty payroll
         ePxg(0) = RenbeTix.Support.cEnum.ppExpandExport.ppcEM_CoTx : PyHeaderColumns.Add(CType(ePxg(0), Integer) & ":0")
         ePxg(1) = RenbeTix.Support.cEnum.ppExpandExport.ppePyAcct : PyHeaderColumns.Add(CType(ePxg(1), Integer) & ":0")
         ePxg(2) = RenbeTix.Support.cEnum.ppExpandExport.ppcPY_PayDate : PyHeaderColumns.Add(CType(ePxg(2), Integer) & ":0")
         ePxg(3) = RenbeTix.Support.cEnum.ppExpandExport.ppePyPay : PyHeaderColumns.Add(CType(ePxg(3), Integer) & ":0")
         ePxg(4) = RenbeTix.Support.cEnum.ppExpandExport.ppePyDed : PyHeaderColumns.Add(CType(ePxg(4), Integer) & ":0")
         ePxg(5) = RenbeTix.Support.cEnum.ppExpandExport.ppeje_TpPa : PyHeaderColumns.Add(CType(ePxg(5), Integer) & ":0")
         ePxg(6) = RenbeTix.Support.cEnum.ppExpandExport.ppcPY_ChkNum : PyHeaderColumns.Add(CType(ePxg(6), Integer) & ":0")
         ePxg(7) = RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Name : PyHeaderColumns.Add(CType(ePxg(7), Integer) & ":0")
         IsHeaderRow = False
      Else
         For iPxg = 0 To MaxColumnIndex
            ' Key "Header ItemPy" followed by the index, for example "Header ItemPy3". A missing
            ' setting falls back to "0:0", so the list always ends up with MaxColumnIndex + 1
            ' entries.
            sDelPxg = ConfigStore.ReadSetting("Header ItemPy" & CType(iPxg, String), "0:0")
            ssDelPxg = sDelPxg.Split(CType(":", Char))
            ' Any value that does not split into exactly two parts, such as "12" or "3:4:5", is
            ' replaced by "0:0". A non-numeric second part still fails at CInt in fixed-width
            ' mode.
            If ssDelPxg.Length <> 2 Then
               sDelPxg = "0:0" : ssDelPxg = sDelPxg.Split(CType(":", Char))
            End If
            If IsFixedWidth Then
               ' Positions are kept non-decreasing. A column set before the previous column's
               ' position is moved up to that position, and ssDelPxg is split again so the checks
               ' below see the new number.
               If iColWidthPrev > CInt(ssDelPxg(1)) Then
                  sDelPxg = ssDelPxg(0) & ":" & iColWidthPrev : ssDelPxg = sDelPxg.Split(CType(":", Char))
               End If
               ' A position past LineWidth - 1 is clamped to LineWidth - 1, or to 0 when LineWidth
               ' is below 1. The first value given to iSpaceNeeded is always overwritten on the
               ' next line.
               If (CInt(ssDelPxg(1)) > (LineWidth - 1)) Then
                  iSpaceNeeded = LineWidth - CInt(ssDelPxg(1))
                  If LineWidth < 1 Then iSpaceNeeded = 0 Else iSpaceNeeded = LineWidth - 1
                  sDelPxg = ssDelPxg(0) & ":" & iSpaceNeeded
               End If
               ' The first column is always placed at position 0 in fixed-width mode.
               If iPxg = 0 AndAlso (CInt(ssDelPxg(1)) <> 0) Then
                  sDelPxg = ssDelPxg(0) & ":0"
               End If
               ' The value is read from ssDelPxg, which is not split again after the clamp or the
               ' zeroing above, so the raw number carries over to the next column. With LineWidth
               ' 80 and settings "5:10", "7:4", "9:95", the specs become "5:0", "7:10" and "9:79".
               ' iColWidthPrev ends at 95, and the next column is then raised to 95 before being
               ' clamped back to 79.
               iColWidthPrev = CInt(ssDelPxg(1))
            End If
            ' In delimited mode the setting string is added exactly as read, apart from the
            ' two-part reset.
            PyHeaderColumns.Add(sDelPxg)
         Next iPxg
      End If
   End Sub
   ''' <summary>
   ''' Works like BuildPyHeaders, but for PaHeaderColumns and the "Header ItemPa" settings. It
   ''' starts iColWidthPrev at 0, not -1.
   ''' </summary>
   Private Shared Sub BuildPaHeaders()
      Dim iCol As Integer, iSts As Integer, ePxg() As [Support].cEnum.ppExpandExport, iShowTitle As Integer, ssDelPxg() As String, iPxg As Integer, sDelPxg As String, sPrevDelPxg As String
      Dim bDel As Boolean, iColWidthPrev As Integer, iSpaceNeeded As Integer
      ReDim ePxg(MaxColumnIndex) : iColWidthPrev = 0 : PaHeaderColumns.Clear()
      If IsHeaderRow Then ' reset for empty payroll
         ePxg(0) = RenbeTix.Support.cEnum.ppExpandExport.ppcEM_CoTx : PaHeaderColumns.Add(CType(ePxg(0), Integer) & ":0")
         ePxg(1) = RenbeTix.Support.cEnum.ppExpandExport.ppePyAcct : PaHeaderColumns.Add(CType(ePxg(1), Integer) & ":0")
         ePxg(2) = RenbeTix.Support.cEnum.ppExpandExport.ppcPY_PayDate : PaHeaderColumns.Add(CType(ePxg(2), Integer) & ":0")
         ePxg(3) = RenbeTix.Support.cEnum.ppExpandExport.ppePyPay : PaHeaderColumns.Add(CType(ePxg(3), Integer) & ":0")
         ePxg(4) = RenbeTix.Support.cEnum.ppExpandExport.ppePyDed : PaHeaderColumns.Add(CType(ePxg(4), Integer) & ":0")
         ePxg(5) = RenbeTix.Support.cEnum.ppExpandExport.ppeje_TpPa : PaHeaderColumns.Add(CType(ePxg(5), Integer) & ":0")
         ePxg(6) = RenbeTix.Support.cEnum.ppExpandExport.ppcPY_ChkNum : PaHeaderColumns.Add(CType(ePxg(6), Integer) & ":0")
         ePxg(7) = RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Name : PaHeaderColumns.Add(CType(ePxg(7), Integer) & ":0")
         IsHeaderRow = False
      Else
         For iPxg = 0 To MaxColumnIndex
            sDelPxg = ConfigStore.ReadSetting("Header ItemPa" & CType(iPxg, String), "0:0")
            ssDelPxg = sDelPxg.Split(CType(":", Char))
            If ssDelPxg.Length <> 2 Then sDelPxg = "0:0" : ssDelPxg = sDelPxg.Split(CType(":", Char))
            If IsFixedWidth Then
               If iColWidthPrev > CInt(ssDelPxg(1)) Then
                  sDelPxg = ssDelPxg(0) & ":" & iColWidthPrev : ssDelPxg = sDelPxg.Split(CType(":", Char))
               End If
               If (CInt(ssDelPxg(1)) > (LineWidth - 1)) Then
                  iSpaceNeeded = LineWidth - CInt(ssDelPxg(1))
                  If LineWidth < 1 Then iSpaceNeeded = 0 Else iSpaceNeeded = LineWidth - 1
                  sDelPxg = ssDelPxg(0) & ":" & iSpaceNeeded
               End If
               If iPxg = 0 AndAlso (CInt(ssDelPxg(1)) <> 0) Then
                  sDelPxg = ssDelPxg(0) & ":0"
               End If
               iColWidthPrev = CInt(ssDelPxg(1))
            End If
            PaHeaderColumns.Add(sDelPxg)
         Next iPxg
      End If
   End Sub
#Region " Headers and Footers "
   ''' <summary>
   ''' Writes the title for one "enumValue:position" spec. In fixed-width mode it places the text in
   ''' LineBuffer at the position. Otherwise it writes the title between quote marks followed by the
   ''' delimiter. Codes with no fixed title may instead take a custom abbreviation or an empty
   ''' field, chosen by the two IncludeEmRc flags.
   ''' </summary>
   Private Shared Sub WriteColumnHeader(ByVal x_sHeader As String)
      Dim isS As String() = x_sHeader.Split(CType(":", Char))
      ' Both parts must exist and be numeric; specs from the two header builders always have two
      ' parts. The first part is converted straight to the enum, so an unknown number matches no
      ' Case below.
      Dim pe As [Support].cEnum.ppExpandExport = CInt(isS(0)), iDelPos As Integer = CInt(isS(1))
      Dim sTitle As String = "", bDoTitle As Boolean = False
      ' Padding is inserted first and the title is then inserted at the same position, which
      ' leaves the title ahead of its padding. With LineWidth 80 and position 10, 70 spaces go in
      ' at 10 and then "Pay Date" goes in at 10.
      If IsFixedWidth AndAlso (LineWidth - iDelPos) > 0 Then LineBuffer.Insert(iDelPos, New String(" "c, LineWidth - iDelPos))
      Select Case pe
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcPY_PayDate
            ' The delimited output is QuoteMark, the title, QuoteMark, then Delimiter, so every
            ' field, including the last, ends with a delimiter.
            sTitle = "Pay Date" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_TpPa
            bDoTitle = True : sTitle = "Pay Item" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_THrsPa
            bDoTitle = True : sTitle = "Hours" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_TPcsPa
            bDoTitle = True : sTitle = "Pcs" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_TRtPa
            bDoTitle = True : sTitle = "Rate" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppePyPay
            bDoTitle = True : sTitle = "Debit" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppePyDed
            bDoTitle = True : sTitle = "Credit" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcPY_Pay
            sTitle = "Credit" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcPY_PayDed
            sTitle = "Debit/Credit" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Dept, RenbeTix.Support.cEnum.ppExpandExport.ppcEM_DeptName
            bDoTitle = True : sTitle = "Dept" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_CoTx, RenbeTix.Support.cEnum.ppExpandExport.ppcEM_CoTxBtCt
            bDoTitle = True : sTitle = "Code" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRrCdName, RenbeTix.Support.cEnum.ppExpandExport.ppcEM_RC_Code
            sTitle = "Class" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_CatName, RenbeTix.Support.cEnum.ppExpandExport.ppcEM_CatNum
            bDoTitle = True : sTitle = "Category" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppePyAcct
            bDoTitle = True : sTitle = "GL Account" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcPY_ChkNum
            bDoTitle = True : sTitle = "Chk Num" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_TPerid
            bDoTitle = True : sTitle = "Frequency" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_TWeeks '15
            sTitle = "Weeks" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcPY_BeginDate
            sTitle = "Begin Date" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcPY_EndDate
            sTitle = "End Date" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True : bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcPY_JbStDate
            sTitle = "Start Date" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcPY_JbEnDate
            sTitle = "End Date" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcGL_SysDate
            sTitle = "Sys Date" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_TRcds
            bDoTitle = True : sTitle = "Record" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         ' EOR and SOR write their titles but leave bDoTitle False. When exactly one IncludeEmRc
         ' flag is set, the Case Else of the block below then also writes an empty field for the
         ' same column.
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_TTail
            sTitle = "EOR" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeje_THead
            sTitle = "SOR" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Name
            sTitle = "Name" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_FName
            sTitle = "First" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_MName
            ' The second assignment wins, so the title written is "Middle".
            bDoTitle = True : sTitle = "Middle Name" : sTitle = "Middle" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_MIn
            bDoTitle = True : sTitle = "M Initial" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_LName
            ' Only ProgramMode values 1 and 2 set a title. Any other value leaves sTitle empty,
            ' and an empty field is still written.
            bDoTitle = True : Select Case Reports.AppState.Program.ProgramMode
               Case 1 : sTitle = "Last"
               Case 2 : sTitle = "Last/Company"
            End Select
            If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Suff
            bDoTitle = True : sTitle = "Suffix" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Add1
            sTitle = "Address" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Add2
            sTitle = "Address" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Add3
            sTitle = "Address" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_City : sTitle = "City" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_State : sTitle = "State" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Postal : sTitle = "Postal" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_CtyStZip : sTitle = "City State Zip" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Country : sTitle = "Country" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_Em : sTitle = "Em Num" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_SSAN : sTitle = "SSAN" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_FICA : sTitle = "FEIN" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppcEM_W2 : sTitle = "Form Type" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcAcct : sTitle = "Rc Account" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcContract : sTitle = "Contract" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
         Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcBadge : sTitle = "Badge" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            bDoTitle = True
      End Select
      ' This block and the next need opposite settings of the two flags, so at most one of them
      ' runs. When both flags are set, or neither is, a code not matched above writes nothing at
      ' all. In delimited output that drops a field and shifts every later column left by one.
      If IncludeEmRcOne And (Not IncludeEmRcTwo And (Not bDoTitle)) Then
         ' debit card
         Select Case pe
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust1
               ' Cust1 through Cust8 map to the second clsCoCustom argument 0 through 7, with 1 as
               ' the first argument in this block. The title is the Abbreviation of that object.
               Dim oCm As New clsCoCustom(1, 0)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust2
               Dim oCm As New clsCoCustom(1, 1)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust3
               Dim oCm As New clsCoCustom(1, 2)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust4
               Dim oCm As New clsCoCustom(1, 3)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust5
               Dim oCm As New clsCoCustom(1, 4)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust6
               Dim oCm As New clsCoCustom(1, 5)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust7
               Dim oCm As New clsCoCustom(1, 6)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust8
               Dim oCm As New clsCoCustom(1, 7)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            ' Any other unmatched code writes an empty title, so the delimited field count still
            ' matches the number of specs.
            Case Else
               sTitle = "" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         End Select
      End If
      ' Same mapping as the block above, but every lookup uses 2 as the first clsCoCustom
      ' argument.
      If (Not IncludeEmRcOne) And IncludeEmRcTwo And (Not bDoTitle) Then
         ' credit card
         Select Case pe
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust1
               Dim oCm As New clsCoCustom(2, 0)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust2
               Dim oCm As New clsCoCustom(2, 1)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust3
               Dim oCm As New clsCoCustom(2, 2)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust4
               Dim oCm As New clsCoCustom(2, 3)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust5
               Dim oCm As New clsCoCustom(2, 4)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust6
               Dim oCm As New clsCoCustom(2, 5)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust7
               Dim oCm As New clsCoCustom(2, 6)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case RenbeTix.Support.cEnum.ppExpandExport.ppeEmRcCust8
               Dim oCm As New clsCoCustom(2, 7)
               sTitle = oCm.Abbreviation : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
            Case Else
               sTitle = "" : If IsFixedWidth Then LineBuffer.Insert(iDelPos, sTitle) Else OutputWriter.Write(QuoteMark & sTitle & (QuoteMark & Delimiter))
         End Select
      End If
   End Sub
#End Region
End Class
End Namespace
