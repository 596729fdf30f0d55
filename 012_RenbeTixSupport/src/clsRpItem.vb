' Holds one report item, which is an entry placed at a line and column of a report layout and
' stored as a row of the aRpItem table over OleDb. There are three ways to build one: empty, in
' memory from a report, a family and an item id, or loaded from the database by Id. The database
' constructor can also work out a display abbreviation by querying the module table that the
' item's family points to. The Status field controls Save: Active inserts or updates the row, and
' every other status deletes it. Objects from the first two constructors start as IsNew, so Save
' deletes for them unless the caller sets Status to Active first. Option Strict Off lets reader
' values be assigned to Integer and enum fields without explicit casts.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix
''' <summary>
''' Each instance pairs what is shown (Family plus IdItem) with where it sits (LinNumber, ColNumber)
''' on the report named by RpIdentifier; Abbreviation is the derived caption.
''' </summary>
Public Class clsRpItem

    Private mId As Integer
    Private mRpIdentifier As Support.cEnum.RpIdentifier
    Private mFamily As cEnum.RpItemFamily
    ''' <summary>
    ''' The meaning depends on Family: a row Id in aCoInc, aCoCmp, aCoDed, aCoTax or aCoLv, a
    ''' FieldNumber in aCoCustom, or an enum value for Management, Contribution, Predefined,
    ''' Box1099, Label and WSOther families.
    ''' </summary>
    Private mIdItem As Integer
    Private mLinNumber As Integer
    Private mColNumber As Integer
    ''' <summary>
    ''' Save never writes Title, and no code in this class fills it with anything but an empty
    ''' string.
    ''' </summary>
    Private mTitle As String
    ''' <summary>
    ''' Only computed by the database constructor when ab_WithText is True, or by the in-memory
    ''' constructor for Label items; Save does not store it.
    ''' </summary>
    Private mAbbreviation As String
    ''' <summary>
    ''' Kept in memory only; every constructor sets it to 0 and Save does not store it.
    ''' </summary>
    Private mIndex As Integer
    ''' <summary>
    ''' Decides what Save does: Active means insert or update, and any other value means delete.
    ''' </summary>
    Private mStatus As cEnum.Status
    ''' <summary>
    ''' Blank item with no family and Id 0; its status is IsNew.
    ''' </summary>
    Public Sub New()
        mId = 0
        mRpIdentifier = cEnum.RpIdentifier.None
        mFamily = cEnum.RpItemFamily.None
        mIdItem = 0
        mLinNumber = 0
        mColNumber = 0
        mTitle = ""
        mAbbreviation = ""
        mIndex = 0
        mStatus = cEnum.Status.IsNew
    End Sub
    ''' <summary>
    ''' Builds an unsaved item in memory. Only the Label family gets an abbreviation here, through
    ''' cGen.LabelItemAsString; other families leave it unassigned, and no query is run.
    ''' </summary>
    Public Sub New(ByVal ae_rpIdentifier As Support.cEnum.RpIdentifier, ByVal ae_Family As Support.cEnum.RpItemFamily, ByVal ai_IdItem As Integer)
        mID = 0
        mRpIdentifier = ae_rpIdentifier
        mFamily = ae_Family
        mIdItem = ai_IdItem
        mLinNumber = 0
        mColNumber = 0
        Select Case ae_Family
            Case cEnum.RpItemFamily.Label
                mAbbreviation = Support.cGen.LabelItemAsString(ai_IdItem)
            Case Else
        End Select
        mIndex = 0
        mStatus = cEnum.Status.IsNew
    End Sub

    ''' <summary>
    ''' Loads the aRpItem row with the given Id over an already open connection. When ab_WithText is
    ''' True it also resolves the abbreviation with one more query or lookup. The return value of
    ''' Read is ignored, so if no row matches, the first Item access throws.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDbConnection, ByVal ai_Id As Integer, Optional ByVal ab_WithText As Boolean = False)
        Dim lo_CMD As New OleDbCommand
        lo_CMD.Connection = ao_CNN
        'Lire dans la DB
        lo_CMD.CommandText = "SELECT * FROM aRpItem " &
                             "WHERE Id = " & ai_Id
        ' The Id is joined into the SQL text as an integer; the same command object is reused for
        ' the lookups below.
        Dim lo_dr As OleDbDataReader
        lo_dr = lo_CMD.ExecuteReader
        lo_dr.Read()
        ' These implicit conversions rely on Option Strict Off; a DBNull in any of these columns
        ' fails the conversion.
        mId = lo_dr.Item("Id")
        mRpIdentifier = CType(lo_dr.Item("RpIdentifier"), cEnum.RpIdentifier)
        mFamily = CType(lo_dr.Item("Family"), cEnum.RpItemFamily)
        mIdItem = lo_dr.Item("IdItem")
        mLinNumber = lo_dr.Item("LinNumber")
        mColNumber = lo_dr.Item("ColNumber")
        ' The reader is closed here so that the same command can run again for the abbreviation
        ' lookup.
        lo_dr.Close()
        'Abréviation
        mTitle = ""
        mAbbreviation = ""
        ' Items with no source record (IdItem 0 or below) are skipped, which leaves the
        ' abbreviation empty. Custom-field families are the exception, because their IdItem is an
        ' aCoCustom FieldNumber rather than a row Id. Or evaluates every comparison, which only
        ' costs time.
        If mIdItem > 0 Or mFamily = cEnum.RpItemFamily.CustomEm Or mFamily = cEnum.RpItemFamily.WSCustomEm _
                       Or mFamily = cEnum.RpItemFamily.WSCustomEmRate Or mFamily = cEnum.RpItemFamily.CustomRc _
                       Or mFamily = cEnum.RpItemFamily.WSCustomRc Or mFamily = cEnum.RpItemFamily.WSCustomRcRate Then
            If ab_WithText Then
                Dim lo_Select As String
                Dim ls_temp As String
                'chercher dans les modules
                Select Case mFamily
                    ' Income and Compensation show the bare module abbreviation from aCoInc or
                    ' aCoCmp.
                    Case Support.cEnum.RpItemFamily.Income
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoInc" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar)
                    Case Support.cEnum.RpItemFamily.Compensation
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoCmp" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar)
                    ' The income row's Calculation decides the prefix, and the abbreviation is cut
                    ' to three characters. For example, "Overtime" with Pieces gives "Pcs: Ove",
                    ' and with AmountRate it gives "Hrs: Ove". Any other calculation leaves the
                    ' empty string set above, and so does a missing row.
                    Case cEnum.RpItemFamily.IncomeHours
                        lo_CMD.CommandText = "SELECT Abbreviation, Calculation FROM aCoInc" &
                                             " WHERE Id = " & mIdItem
                        lo_dr = lo_CMD.ExecuteReader
                        If lo_dr.HasRows() Then
                            lo_dr.Read()
                            Select Case CType(lo_dr.Item("Calculation"), cEnum.IncCalculation)
                                Case Support.cEnum.IncCalculation.Amount _
                                     , Support.cEnum.IncCalculation.AmountRate _
                                     , Support.cEnum.IncCalculation.AmountRep
                                    ls_temp = CType(lo_dr.Item("Abbreviation"), String)
                                    ' Substring only runs when the text is longer than three
                                    ' characters, so short abbreviations such as "OT" stay as they
                                    ' are.
                                    If ls_temp.Length > 3 Then
                                        ls_temp = ls_temp.Substring(0, 3)
                                    End If
                                    mAbbreviation = "Hrs: " & ls_temp
                                Case Support.cEnum.IncCalculation.Pieces
                                    ls_temp = CType(lo_dr.Item("Abbreviation"), String)
                                    If ls_temp.Length > 3 Then
                                        ls_temp = ls_temp.Substring(0, 3)
                                    End If
                                    mAbbreviation = "Pcs: " & ls_temp
                                Case Support.cEnum.IncCalculation.SalesOnly
                                    ls_temp = CType(lo_dr.Item("Abbreviation"), String)
                                    If ls_temp.Length > 3 Then
                                        ls_temp = ls_temp.Substring(0, 3)
                                    End If
                                    mAbbreviation = "Sls: " & ls_temp
                                Case Else
                            End Select
                        Else
                            mAbbreviation = ""
                        End If
                        lo_dr.Close()
                    ' Same scheme as IncomeHours, but against aCoCmp with CmpCalculation values,
                    ' where Amount_Hours maps to the "Hrs: " prefix.
                    Case cEnum.RpItemFamily.CompensationHours
                        If mIdItem = 0 Then
                            mAbbreviation = ""
                        Else
                            lo_CMD.CommandText = "SELECT Abbreviation, Calculation FROM aCoCmp" &
                                                 " WHERE Id = " & mIdItem
                            lo_dr = lo_CMD.ExecuteReader
                            If lo_dr.HasRows() Then
                                lo_dr.Read()
                                Select Case CType(lo_dr.Item("Calculation"), cEnum.CmpCalculation)
                                    Case Support.cEnum.CmpCalculation.Amount_Hours
                                        ls_temp = CType(lo_dr.Item("Abbreviation"), String)
                                        If ls_temp.Length > 3 Then
                                            ls_temp = ls_temp.Substring(0, 3)
                                        End If
                                        mAbbreviation = "Hrs: " & ls_temp
                                    Case Support.cEnum.CmpCalculation.Pieces
                                        ls_temp = CType(lo_dr.Item("Abbreviation"), String)
                                        If ls_temp.Length > 3 Then
                                            ls_temp = ls_temp.Substring(0, 3)
                                        End If
                                        mAbbreviation = "Pcs: " & ls_temp
                                    Case Support.cEnum.CmpCalculation.SalesOnly
                                        ls_temp = CType(lo_dr.Item("Abbreviation"), String)
                                        If ls_temp.Length > 3 Then
                                            ls_temp = ls_temp.Substring(0, 3)
                                        End If
                                        mAbbreviation = "Sls: " & ls_temp
                                    Case Else
                                End Select
                            Else
                                mAbbreviation = ""
                            End If
                            lo_dr.Close()
                        End If
                    ' Two-line caption: the full income abbreviation, then the measure. For
                    ' example, "Reg" with AmountRep gives "Reg" CRLF "Hours". Unlike IncomeHours,
                    ' every calculation value yields text, because any calculation not listed gets
                    ' "Amount".
                    Case cEnum.RpItemFamily.WSIncome _
                       , cEnum.RpItemFamily.BatchIncomeAmount _
                       , cEnum.RpItemFamily.BatchIncomeHours _
                       , cEnum.RpItemFamily.BatchIncomePieces _
                       , cEnum.RpItemFamily.BatchIncomeSales
                        lo_CMD.CommandText = "SELECT Abbreviation, Calculation FROM aCoInc" &
                                             " WHERE Id = " & mIdItem
                        lo_dr = lo_CMD.ExecuteReader
                        If lo_dr.HasRows() Then
                            lo_dr.Read()
                            Select Case CType(lo_dr.Item("Calculation"), cEnum.IncCalculation)
                                Case cEnum.IncCalculation.Amount _
                                   , cEnum.IncCalculation.AmountRate _
                                   , cEnum.IncCalculation.AmountRep
                                    mAbbreviation = CType(lo_dr.Item("Abbreviation"), String) & vbCrLf & "Hours"
                                Case cEnum.IncCalculation.Pieces
                                    mAbbreviation = CType(lo_dr.Item("Abbreviation"), String) & vbCrLf & "Pieces"
                                Case cEnum.IncCalculation.SalesOnly
                                    mAbbreviation = CType(lo_dr.Item("Abbreviation"), String) & vbCrLf & "Sales"
                                Case Else
                                    mAbbreviation = CType(lo_dr.Item("Abbreviation"), String) & vbCrLf & "Amount"
                            End Select
                        Else
                            mAbbreviation = ""
                        End If
                        lo_dr.Close()

                    ' Rate columns for income add a fixed "Rate" second line whatever the
                    ' calculation is.
                    Case cEnum.RpItemFamily.WSIncomeRate _
                       , cEnum.RpItemFamily.BatchIncomeRate
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoInc" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & vbCrLf & "Rate"

                    ' Same as the income case, except that a calculation not listed yields the
                    ' abbreviation alone, with no second line.
                    Case cEnum.RpItemFamily.WSCompensation _
                       , cEnum.RpItemFamily.BatchCompensationAmount _
                       , cEnum.RpItemFamily.BatchCompensationHours
                        lo_CMD.CommandText = "SELECT Abbreviation, Calculation FROM aCoCmp" &
                                             " WHERE Id = " & mIdItem
                        lo_dr = lo_CMD.ExecuteReader
                        If lo_dr.HasRows() Then
                            lo_dr.Read()
                            Select Case CType(lo_dr.Item("Calculation"), cEnum.CmpCalculation)
                                Case cEnum.CmpCalculation.Amount_Hours
                                    mAbbreviation = CType(lo_dr.Item("Abbreviation"), String) & vbCrLf & "Hours"
                                Case cEnum.CmpCalculation.Pieces
                                    mAbbreviation = CType(lo_dr.Item("Abbreviation"), String) & vbCrLf & "Pieces"
                                Case cEnum.CmpCalculation.SalesOnly
                                    mAbbreviation = CType(lo_dr.Item("Abbreviation"), String) & vbCrLf & "Sales"
                                Case Else
                                    mAbbreviation = CType(lo_dr.Item("Abbreviation"), String)
                            End Select
                        Else
                            mAbbreviation = ""
                        End If
                        lo_dr.Close()

                    ' A new command on the same connection replaces lo_CMD here; nothing after
                    ' this branch reuses the command, and the caption is built like the income
                    ' rate case.
                    Case cEnum.RpItemFamily.WSCompensationRate _
                       , cEnum.RpItemFamily.BatchCompensationRate
                        lo_Select = "SELECT Abbreviation FROM aCocmp" &
                                    " WHERE Id = " & mIdItem
                        lo_CMD = New OleDbCommand(lo_Select, ao_CNN)
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & vbCrLf & "Rate"

                    ' These tax and deduction families read aCoDed, while the 1099 families and
                    ' WSTax read aCoTax.
                    Case Support.cEnum.RpItemFamily.Tax _
                          , Support.cEnum.RpItemFamily.Deduction _
                          , Support.cEnum.RpItemFamily.WSDeduction _
                          , Support.cEnum.RpItemFamily.BatchTaxAmount _
                          , Support.cEnum.RpItemFamily.BatchDeductionAmount
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoDed" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar)

                    Case Support.cEnum.RpItemFamily.Tax1099 _
                         , Support.cEnum.RpItemFamily.Deduction1099
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoTax" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar)

                    ' Pots come from aCoDed and are shown in brackets, e.g. "[401k]" for an
                    ' abbreviation of "401k".
                    Case cEnum.RpItemFamily.Pot
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoDed" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = "[" & CStr(lo_CMD.ExecuteScalar) & "]"

                    Case Support.cEnum.RpItemFamily.WSDeductionRate _
                       , cEnum.RpItemFamily.BatchTaxRate _
                       , cEnum.RpItemFamily.BatchDeductionRate
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoDed" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & vbCrLf & "Rate"

                    Case cEnum.RpItemFamily.WSTax
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoTax" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar)

                    Case cEnum.RpItemFamily.WSTaxRate
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoTax" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & vbCrLf & "Rate"

                    ' Leave types use the ShortTitle column of aCoLv instead of Abbreviation.
                    Case cEnum.RpItemFamily.LeaveType
                        lo_CMD.CommandText = "SELECT ShortTitle FROM aCoLv" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CType(lo_CMD.ExecuteScalar, String)

                    ' Single-line leave captions add a suffix after a space ("Vac Earn"); the WS
                    ' and batch variants below put the word on a second line.
                    Case cEnum.RpItemFamily.LeaveEarned
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoLv" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & " Earn"

                    Case Support.cEnum.RpItemFamily.WSLeaveEarned _
                          , Support.cEnum.RpItemFamily.BatchLeaveEarned
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoLv" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & vbCrLf & "Earned"

                    Case cEnum.RpItemFamily.LeaveUsed
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoLv" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & " Used"

                    Case cEnum.RpItemFamily.WSLeaveUsed _
                        , cEnum.RpItemFamily.BatchLeaveUsed
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoLv" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & vbCrLf & "Used"

                    Case cEnum.RpItemFamily.WSLeaveRate
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoLv" &
                                             " WHERE Id = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & vbCrLf & "Rate"

                    ' Management and Contribution items need no query: IdItem is cast to the
                    ' matching enum and cGen supplies the text.
                    Case cEnum.RpItemFamily.Management
                        mAbbreviation = Support.cGen.ManagementAbbreviation(CType(mIdItem, Support.cEnum.RpManagementItem))

                    Case cEnum.RpItemFamily.Contribution
                        mAbbreviation = Support.cGen.ContributionAbbreviation(CType(mIdItem, Support.cEnum.RpContributionItem))

                    ' IdItem holds an RpBase value, and each known value maps to a fixed caption;
                    ' an unknown value leaves the abbreviation empty.
                    Case cEnum.RpItemFamily.Predefined
                        Select Case mIdItem
                            Case cEnum.RpBase.Income : mAbbreviation = "Tot Inc"
                            Case cEnum.RpBase.IncomeFringe : mAbbreviation = "Inc-Reim"
                            Case cEnum.RpBase.IncomeFrgBnf : mAbbreviation = "Inc-Frng"
                            Case cEnum.RpBase.NetPay : mAbbreviation = "Net Pay"
                            Case cEnum.RpBase.Hours : mAbbreviation = "Tot Hrs"
                            Case cEnum.RpBase.Pieces : mAbbreviation = "Tot Pcs"
                            Case cEnum.RpBase.Sales : mAbbreviation = "Tot Sls"
                            Case cEnum.RpBase.LeaveEarned : mAbbreviation = "Lv Earn"
                            Case cEnum.RpBase.LeaveUsed : mAbbreviation = "Lv Used"
                            Case cEnum.RpBase.Tax : mAbbreviation = "Tot Tax"
                            Case cEnum.RpBase.Deduction : mAbbreviation = "Tot Ded"
                            Case cEnum.RpBase.TaxDeduction : mAbbreviation = "Tax/Ded"
                            Case cEnum.RpBase.CmpTotal : mAbbreviation = "Tot Cmp"
                            Case cEnum.RpBase.CmpMisc : mAbbreviation = "MISC Cmp"
                            Case cEnum.RpBase.CmpDiv : mAbbreviation = "DIV Cmp"
                            Case cEnum.RpBase.CmpInt : mAbbreviation = "INT Cmp"
                            Case cEnum.RpBase.CmpR : mAbbreviation = "R Cmp"
                            Case cEnum.RpBase.TaxEm
                                mAbbreviation = "Em Tax"
                            Case cEnum.RpBase.TaxCo
                                mAbbreviation = "Co Tax"
                            Case cEnum.RpBase.WeekCounter : mAbbreviation = "Weeks"
                            Case Else
                        End Select
                    ' IdItem holds an RpBaseText value here; an unknown value leaves the
                    ' abbreviation empty.
                    Case cEnum.RpItemFamily.PredefinedText
                        Select Case mIdItem
                            Case cEnum.RpBaseText.CheckNumber : mAbbreviation = "Chk Num"
                            Case cEnum.RpBaseText.PayDate : mAbbreviation = "Pay Date"
                            Case cEnum.RpBaseText.CurBegin : mAbbreviation = "Begin"
                            Case cEnum.RpBaseText.CurEnd : mAbbreviation = "End"
                            Case Else
                        End Select
                    ' IdItem is cast to a Form1099Box value and cGen supplies its caption.
                    Case cEnum.RpItemFamily.Box1099
                        mAbbreviation = Support.cGen.Form1099BoxAbbreviation(CType(mIdItem, Support.cEnum.Form1099Box))

                    ' Custom fields are found by owner kind and FieldNumber, not by Id: the
                    ' employee kind is used here and the company kind for the Rc families. The
                    ' enum value is joined into the SQL as a number.
                    Case cEnum.RpItemFamily.CustomEm _
                       , cEnum.RpItemFamily.WSCustomEm
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoCustom WHERE EmRc = " &
                                             cEnum.CustomEmRc.Employee & " AND FieldNumber = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar)

                    ' The worksheet rate variant adds "(Filled-In)" on a second line under the
                    ' custom-field abbreviation.
                    Case cEnum.RpItemFamily.WSCustomEmRate
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoCustom WHERE EmRc = " &
                                             cEnum.CustomEmRc.Employee & " AND FieldNumber = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & vbCrLf & "(Filled-In)"

                    Case cEnum.RpItemFamily.CustomRc _
                       , cEnum.RpItemFamily.WSCustomRc
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoCustom WHERE EmRc = " &
                                             cEnum.CustomEmRc.Company & " AND FieldNumber = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar)

                    Case cEnum.RpItemFamily.WSCustomRcRate
                        lo_CMD.CommandText = "SELECT Abbreviation FROM aCoCustom WHERE EmRc = " &
                                             cEnum.CustomEmRc.Company & " AND FieldNumber = " & mIdItem
                        mAbbreviation = CStr(lo_CMD.ExecuteScalar) & vbCrLf & "(Filled-In)"

                    ' Same lookup the in-memory constructor uses for Label items.
                    Case cEnum.RpItemFamily.Label
                        mAbbreviation = Support.cGen.LabelItemAsString(mIdItem)

                    Case cEnum.RpItemFamily.Blank
                        mAbbreviation = ""

                    ' IdItem holds a ManagementItem value, which each case maps onto the matching
                    ' RpManagementItem before asking cGen, because the two enums are separate.
                    ' Values not listed, such as EmployeeNumber, give an empty caption here.
                    Case cEnum.RpItemFamily.WSOther
                        Select Case mIdItem
                            Case cEnum.ManagementItem.Frequency : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.Frequency)
                            Case cEnum.ManagementItem.HireDate : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DateHired)
                            Case cEnum.ManagementItem.DefaultDepartment : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DefaultDepartment)
                            Case cEnum.ManagementItem.DefaultJobCode : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DefaultJobCode)
                            Case cEnum.ManagementItem.DefaultJobClass : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DefaultJobClass)
                            Case cEnum.ManagementItem.DefaultJobCategory : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DefaultJobCategory)
                            Case cEnum.ManagementItem.HasNoPay : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.NoPay)
                            Case cEnum.ManagementItem.Blank : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.Blank)
                            Case Else
                        End Select

                    ' Covers a different set of ManagementItem values than WSOther: it adds
                    ' ShortSSAN, EmployeeNumber, CompanyEIN and Badge and leaves out HasNoPay and
                    ' Blank. Each caption gets the "(Filled-In)" second line.
                    Case cEnum.RpItemFamily.WSOtherRate
                        Dim ls_WS As String = vbCrLf & "(Filled-In)"
                        Select Case mIdItem
                            Case cEnum.ManagementItem.ShortSSAN : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.SSAN) & ls_WS
                            Case cEnum.ManagementItem.EmployeeNumber : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.EmNumber) & ls_WS
                            Case cEnum.ManagementItem.CompanyEIN : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.FederalEIN) & ls_WS
                            Case cEnum.ManagementItem.Badge : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.Badge) & ls_WS
                            Case cEnum.ManagementItem.Frequency : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.Frequency) & ls_WS
                            Case cEnum.ManagementItem.HireDate : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DateHired) & ls_WS
                            Case cEnum.ManagementItem.DefaultDepartment : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DefaultDepartment) & ls_WS
                            Case cEnum.ManagementItem.DefaultJobCode : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DefaultJobCode) & ls_WS
                            Case cEnum.ManagementItem.DefaultJobClass : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DefaultJobClass) & ls_WS
                            Case cEnum.ManagementItem.DefaultJobCategory : mAbbreviation = Support.cGen.ManagementAbbreviation(Support.cEnum.RpManagementItem.DefaultJobCategory) & ls_WS
                            Case Else
                        End Select

                    ' Families with no case, such as Tax-free totals not listed above, get an
                    ' empty abbreviation.
                    Case Else
                        mAbbreviation = ""
                End Select
            Else
                mAbbreviation = ""
            End If
        End If
        ' A loaded item is marked Active, so a later Save updates its row instead of deleting it.
        mIndex = 0
        mStatus = cEnum.Status.Active

    End Sub
    ''' <summary>
    ''' Writes this item to aRpItem over an open connection. When Status is Active it inserts if mId
    ''' is 0 and otherwise updates; for any other status it deletes the row with mId. Only
    ''' RpIdentifier, Family, IdItem, LinNumber and ColNumber are written.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDbConnection)
        Dim lo_CMD As New OleDbCommand
        Dim lo_CMB As OleDbCommandBuilder
        lo_CMD.Connection = ao_CNN
        Select Case mStatus

            Case cEnum.Status.Active
                ' With mId 0 this matches no row, but Fill still loads the table's columns, which
                ' NewRow needs to build a blank row with the right schema.
                lo_CMD.CommandText = "SELECT TOP 1 * " &
                                     "FROM aRpItem " &
                                     "WHERE Id = " & mId
                Dim lo_DTA As New OleDbDataAdapter()
                lo_DTA.SelectCommand = lo_CMD
                ' The command builder generates the INSERT and UPDATE statements that
                ' lo_DTA.Update runs, based on this SELECT.
                lo_CMB = New OleDbCommandBuilder(lo_DTA)
                Dim ld_Row As DataRow
                Dim ld_Table As New DataTable
                lo_DTA.Fill(ld_Table)
                ' Id 0 means a new row. The Id is copied back after the insert, so a second Save
                ' on the same object updates that row.
                If mId = 0 Then
                    ld_Row = ld_Table.NewRow()
                Else
                    ' An existing Id must still have its row; if it has been deleted, Rows(0)
                    ' throws because the table is empty.
                    ld_Row = ld_Table.Rows(0)
                End If
                ld_Row.Item("RpIdentifier") = mRpIdentifier
                ld_Row.Item("Family") = mFamily
                ld_Row.Item("IdItem") = mIdItem
                ld_Row.Item("LinNumber") = mLinNumber
                ld_Row.Item("ColNumber") = mColNumber
                ' Only new rows are added; an existing row is changed in place, so Update sends an
                ' UPDATE for it and an INSERT only for the added row.
                If mId = 0 Then ld_Table.Rows.Add(ld_Row)
                lo_DTA.Update(ld_Table)
                If mId = 0 Then
                    ' @@IDENTITY on this same connection returns the key that the insert just
                    ' made. For example, if the insert creates Id 57, then mId becomes 57 and the
                    ' next Save updates row 57.
                    Dim lo_IdCMD As New OleDbCommand("SELECT @@IDENTITY", ao_CNN)
                    mId = CInt(lo_IdCMD.ExecuteScalar)
                End If
            ' IsNew and every other non-Active status delete by Id; when mId is 0 the statement
            ' targets Id 0.
            Case Else
                lo_CMD.CommandText = "DELETE FROM aRpItem " &
                                     "WHERE Id = " & mId
                lo_CMD.ExecuteNonQuery()
        End Select

    End Sub

    ''' <summary>
    ''' Changing Id changes which row a later Save updates or deletes; setting it to 0 makes an
    ''' Active Save insert a new row.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Id = mId
        End Get
        Set(ByVal value As Integer)
            mId = value
        End Set
    End Property

    Public Property RpIdentifier() As cEnum.RpIdentifier
        Get
            RpIdentifier = mRpIdentifier
        End Get
        Set(ByVal Value As cEnum.RpIdentifier)
            mRpIdentifier = Value
        End Set
    End Property
    Public Property Family() As cEnum.RpItemFamily
        Get
            Family = mFamily
        End Get
        Set(ByVal Value As cEnum.RpItemFamily)
            mFamily = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting IdItem or Family does not recompute Abbreviation; only the constructors do that.
    ''' </summary>
    Public Property IdItem() As Integer
        Get
            IdItem = mIdItem
        End Get
        Set(ByVal Value As Integer)
            mIdItem = Value
        End Set
    End Property
    Public Property LinNumber() As Integer
        Get
            LinNumber = mLinNumber
        End Get
        Set(ByVal Value As Integer)
            mLinNumber = Value
        End Set
    End Property
    Public Property ColNumber() As Integer
        Get
            ColNumber = mColNumber
        End Get
        Set(ByVal Value As Integer)
            mColNumber = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Title = mTitle
        End Get
        Set(ByVal Value As String)
            mTitle = Value
        End Set
    End Property
    ''' <summary>
    ''' Display text only; Save does not write it back to the table.
    ''' </summary>
    Public Property Abbreviation() As String
        Get
            Abbreviation = mAbbreviation
        End Get
        Set(ByVal Value As String)
            mAbbreviation = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept in memory only; nothing in this class reads it, and Save does not store it.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return mIndex
        End Get
        Set(ByVal Value As Integer)
            mIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Set this to Active before Save to keep the row; leaving IsNew or any other value makes Save
    ''' delete it.
    ''' </summary>
    Public Property Status() As cEnum.Status
        Get
            Return mStatus
        End Get
        Set(ByVal Value As cEnum.Status)
            mStatus = Value
        End Set
    End Property
End Class
