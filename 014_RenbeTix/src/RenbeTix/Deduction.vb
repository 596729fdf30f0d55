Imports System.Data.OleDb
Imports RenbeTix.Database
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
#Region "Deduction"
''' <summary>
''' Properties and Methods related to the Company Deduction Table
''' </summary>
Public Class Deduction

#Region "Fields"
  Private mi_Id As Integer
  Private mi_IdCoDpoLine As Integer
  Private me_Status As Status
  Private mi_SId As Integer
  Private me_RecordType As RecordType
  Private ms_Title As String
  Private ms_Abbreviation As String
  Private mi_ListPosition As Integer
  Private me_TaxDed As TaxDeductionKind
  Private me_Payer As DedPayer
  Private me_Anchor As DedAnchor
  Private mi_SAnchor As Integer
  Private mi_IdHook As Integer
  Private mb_IsPaired As Boolean
  Private ms_Flags As String
  Private mi_Pattern As Integer
  Private me_PatternType As DedPatternType
  Private ms_TaxState As String
  Private mb_StateSetup As Boolean
  Private mb_IsLocalTax As Boolean
  Private me_Calculation As DedCalculation
  Private md_Rate0 As Decimal
  Private md_Rate1 As Decimal
  Private md_Rate2 As Decimal
  Private md_Rate3 As Decimal
  Private md_Basis As Decimal
  Private md_Wagebase As Decimal
  Private me_Priority As DedPriority
  Private ms_W2Code As String
  Private ms_TaxEntityCode As String
  Private ms_TaxTypeCode As String
  Private me_ReportCode As ReportCode
  Private me_ModCodeC As DedModCodeC
  Private me_ModCodeE As DedModCodeE
  Private ms_DedGUID As String

#End Region

#Region "Properties"
  ''' <summary>
  ''' A unique number for eevry record
  ''' </summary>
  ''' <value>An integer that corresponds to a record number in the Company Deduction Table</value>
  ''' <returns>An integer value of the record number in the Company Deduction Table</returns>
  Public Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal value As Integer)
      mi_Id = value
    End Set
  End Property

  ''' <summary>
  ''' If a deduction/payment/benefit has a resticted number of option codes then this field holds the identification for the option that has been selected.
  ''' </summary>
  ''' <value>A value that corresponds to a Ded/Payment/benefit ;Id field in the Employer Dpb Lines file</value>
  ''' <returns>An Integer number corresponding to the DPL Line ID</returns>
  Public Property IdCoDpoLine() As Integer
    Get
      Return mi_IdCoDpoLine
    End Get
    Set(ByVal value As Integer)
      mi_IdCoDpoLine = value
    End Set
  End Property

  Friend Property Status() As Status
    Get
      Return me_Status
    End Get
    Set(ByVal value As Status)
      me_Status = value
    End Set
  End Property

  ''' <summary>
  ''' The current source record Employer Dpb File/EmployeeDpb File
  ''' </summary>
  ''' <value>Sets the value for the current source</value>
  ''' <returns>An integer representing the source file of this deduction</returns>
  Public Property SourceId() As Integer
    Get
      Return mi_SId
    End Get
    Set(ByVal value As Integer)
      mi_SId = value
    End Set
  End Property

  Friend Property RecordType() As RecordType
    Get
      Return me_RecordType
    End Get
    Set(ByVal value As RecordType)
      me_RecordType = value
    End Set
  End Property

  ''' <summary>
  ''' The full name of the Payment/Deduction/Benefit
  ''' </summary>
  ''' <value>A String for the title</value>
  ''' <returns>A String which represents the current title</returns>
  Public Property Title() As String
    Get
      Return ms_Title
    End Get
    Set(ByVal value As String)
      ms_Title = value
    End Set
  End Property

  ''' <summary>
  ''' A short name of the Payment/Deduction/Benefit
  ''' </summary>
  ''' <value>A String for the abbreviation</value>
  ''' <returns>A String whcih represtents the current abbrevaition</returns>
  Public Property Abbreviation() As String
    Get
      Return ms_Abbreviation
    End Get
    Set(ByVal value As String)
      ms_Abbreviation = value
    End Set
  End Property

  ''' <summary>
  ''' An index so that the titles are displayed in the Employee Deduction index file in the required order and form groups
  ''' </summary>
  ''' <value>An integer for list position</value>
  ''' <returns>An Integer represting the current list position</returns>
  Public Property ListPosition() As Integer
    Get
      Return mi_ListPosition
    End Get
    Set(ByVal value As Integer)
      mi_ListPosition = value
    End Set
  End Property


  ''' <summary>
  ''' Identifies if the deduction item is a Payment (W2 paymetn = 1 Or Federal incometax exemtion allowance = 3),a deduction (With holding = 4)or a taxable benefit (Reportable Year End Taxble Group Life Ins= 2)
  ''' </summary>
  ''' <value>An Integer value for the plan type</value>
  ''' <returns>An integer value representing the current type of deduction</returns>
  Friend Property TaxDed() As TaxDeductionKind
    Get
      Return me_TaxDed
    End Get
    Set(ByVal value As TaxDeductionKind)
      me_TaxDed = value
    End Set
  End Property

  Friend Property Payer() As DedPayer
    Get
      Return me_Payer
    End Get
    Set(ByVal value As DedPayer)
      me_Payer = value
    End Set
  End Property


  ''' <summary>
  ''' Which one of the weld-in or hard-wired deductions does this record attach itself to
  ''' </summary>
  ''' <value>An integer number for Anchor</value>
  ''' <returns>An integer number representing the current anchor</returns>
  Friend Property Anchor() As DedAnchor
    Get
      Return me_Anchor
    End Get
    Set(ByVal value As DedAnchor)
      me_Anchor = value
    End Set
  End Property


  ''' <summary>
  ''' The source record
  ''' </summary>
  ''' <value>An integer number</value>
  ''' <returns>The anchor record number which the deduction attaches itself to if the source is 1</returns>
  Public Property SAnchor() As Integer
    Get
      Return mi_SAnchor
    End Get
    Set(ByVal value As Integer)
      mi_SAnchor = value
    End Set
  End Property

  ''' <summary>
  ''' Save ignores this value for a new record and sets IdHook to the record's own new Id.
  ''' </summary>
  Public Property IdHook() As Integer
    Get
      Return mi_IdHook
    End Get
    Set(ByVal value As Integer)
      mi_IdHook = value
    End Set
  End Property


  Public Property IsPaired() As Boolean
    Get
      Return mb_IsPaired
    End Get
    Set(ByVal value As Boolean)
      mb_IsPaired = value
    End Set
  End Property

  ''' <summary>
  ''' The mask bits
  ''' </summary>
  ''' <value>An interger value</value>
  ''' <returns>A pattern value representing mask bits</returns>
  Public Property Pattern() As Integer
    Get
      Return mi_Pattern
    End Get
    Set(ByVal value As Integer)
      mi_Pattern = value
    End Set
  End Property

  Friend Property PatternType() As DedPatternType
    Get
      Return me_PatternType
    End Get
    Set(ByVal value As DedPatternType)
      me_PatternType = value
    End Set
  End Property

  ''' <summary>
  ''' Validations and Restrictions
  ''' </summary>
  Public Property Flags() As String
    Get
      Return ms_Flags
    End Get
    Set(ByVal value As String)
      ms_Flags = value
    End Set
  End Property


  ''' <summary>
  ''' A state specific deduction
  ''' </summary>
  ''' <value>A two letter state abbreviation</value>
  ''' <returns>A string which rpresnts the current state</returns>
  Public Property TaxState() As String
    Get
      Return ms_TaxState
    End Get
    Set(ByVal value As String)
      ms_TaxState = value
    End Set
  End Property


  ''' <summary>
  ''' Whteher the state has been setup or not
  ''' </summary>
  ''' <value>A boolean value</value>
  ''' <returns>A boolean value, true if the state has been setup and false if it has not been setup</returns>
  Public Property StateSetup() As Boolean
    Get
      Return mb_StateSetup
    End Get
    Set(ByVal value As Boolean)
      mb_StateSetup = value
    End Set
  End Property

  ''' <summary>
  ''' Whether the tax is a local tax or not
  ''' </summary>
  ''' <value>A boolean value</value>
  ''' <returns>A boolean value, true if it is a local tax and false if it is not a local tax</returns>
  Public Property IsLocalTax() As Boolean
    Get
      Return mb_IsLocalTax
    End Get
    Set(ByVal value As Boolean)
      mb_IsLocalTax = value
    End Set
  End Property

  ''' <summary>
  ''' The method by which the deduction value is computed
  ''' </summary>
  ''' <value>An intger Value</value>
  ''' <returns>An interger value for the current calculation</returns>
  Friend Property Calculation() As DedCalculation
    Get
      Return me_Calculation
    End Get
    Set(ByVal value As DedCalculation)
      me_Calculation = value
    End Set
  End Property

  ''' <summary>
  ''' The deduction rate(%)used to compute deduction value
  ''' </summary>
  ''' <value>A value for the rate</value>
  ''' <returns>A double value which represents the current rate</returns>
  Public Property Rate0() As Decimal
    Get
      Return md_Rate0
    End Get
    Set(ByVal value As Decimal)
      md_Rate0 = value
    End Set
  End Property

  Public Property Rate1() As Decimal
    Get
      Return md_Rate1
    End Get
    Set(ByVal value As Decimal)
      md_Rate1 = value
    End Set
  End Property

  Public Property Rate2() As Decimal
    Get
      Return md_Rate2
    End Get
    Set(ByVal value As Decimal)
      md_Rate2 = value
    End Set
  End Property

  Public Property Rate3() As Decimal
    Get
      Return md_Rate3
    End Get
    Set(ByVal value As Decimal)
      md_Rate3 = value
    End Set
  End Property

  ''' <summary>
  ''' The basis of a calculation
  ''' </summary>
  ''' <value>A double value</value>
  ''' <returns>A double value which represnts the current basis</returns>
  Public Property Basis() As Decimal
    Get
      Return md_Basis
    End Get
    Set(ByVal value As Decimal)
      md_Basis = value
    End Set
  End Property

  ''' <summary>
  ''' If the deduction has a limit then this is the maximum amount
  ''' </summary>
  ''' <value>A value for the wage base</value>
  ''' <returns>A double for the current wagebase</returns>
  Public Property Wagebase() As Decimal
    Get
      Return md_Wagebase
    End Get
    Set(ByVal value As Decimal)
      md_Wagebase = value
    End Set
  End Property


  ''' <summary>
  ''' The order in which the deduction is to be determined relative to other deductions that may have a restriction on them
  ''' </summary>
  ''' <value>Takes integer values fromo 1 to 5</value>
  ''' <returns>The priority if multiple deduciton rescitions affect the same employee</returns>
  Friend Property Priority() As DedPriority
    Get
      Return me_Priority
    End Get
    Set(ByVal value As DedPriority)
      me_Priority = value
    End Set
  End Property

  ''' <summary>
  ''' The correct product for W-2 reporting
  ''' </summary>
  ''' <value>The value should be a string of eight zeros</value>
  ''' <returns>An eight charactes string representing the current code</returns>
  Public Property W2Code() As String
    Get
      Return ms_W2Code
    End Get
    Set(ByVal value As String)
      ms_W2Code = value
    End Set
  End Property

  Public Property TaxEntityCode() As String
    Get
      Return ms_TaxEntityCode
    End Get
    Set(ByVal value As String)
      ms_TaxEntityCode = value
    End Set
  End Property

  Public Property TaxTypeCode() As String
    Get
      Return ms_TaxTypeCode
    End Get
    Set(ByVal value As String)
      ms_TaxTypeCode = value
    End Set
  End Property

  ''' <summary>
  ''' The report on which the wage is reported
  ''' </summary>
  ''' <value>Takes predefined values from te list ReportCode</value>
  ''' <returns>An integer value representing the current report code</returns>
  Friend Property ReportCode() As ReportCode
    Get
      Return me_ReportCode
    End Get
    Set(ByVal value As ReportCode)
      me_ReportCode = value
    End Set
  End Property

  ''' <summary>
  ''' This field must be set to one in order to double the double benefit at theend ofthe yr
  ''' </summary>
  ''' <value>An Integer Value</value>
  ''' <returns>An integer value for the current mod code</returns>
  Friend Property ModCodeC() As DedModCodeC
    Get
      Return me_ModCodeC
    End Get
    Set(ByVal value As DedModCodeC)
      me_ModCodeC = value
    End Set
  End Property

  ''' <summary>
  ''' This is used in conjuction with other entries and is used in many different ,ways
  ''' </summary>
  Friend Property ModCodeE() As DedModCodeE
    Get
      Return me_ModCodeE
    End Get
    Set(ByVal value As DedModCodeE)
      me_ModCodeE = value
    End Set
  End Property

  Public Property DedGUID() As String
    Get
      Return ms_DedGUID
    End Get
    Set(ByVal value As String)
      ms_DedGUID = value
    End Set
  End Property

#End Region

#Region "Methods"
  ''' <summary>
  ''' Creates a new employee deduction
  ''' </summary>
  ''' <param name="e_TaxDed">Creates a new record based on the specific Plan Type</param>
  Friend Sub New(ByVal e_TaxDed As TaxDeductionKind)

    Dim clsCmd As New OleDbCommand

    clsCmd.Connection = AppState.Company.Connection
    clsCmd.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoDed "
    Dim li_AnchorMax As Integer
    ' New anchors continue after the highest one in the table and are never below 1000. For
    ' example, a highest anchor of 250 gives 1000, and one of 1204 gives 1205.
    Dim lo_AnchorMax As Object = clsCmd.ExecuteScalar
    li_AnchorMax = If(IsDBNull(lo_AnchorMax), 0, CInt(lo_AnchorMax)) + 1
    If li_AnchorMax < 1000 Then li_AnchorMax = 1000


    ' Id 0 marks a record not yet saved. Save inserts it and then assigns the new Id.
    mi_Id = 0
    mi_IdCoDpoLine = 1
    me_Status = Status.Active
    mi_SId = 0
    me_RecordType = RecordType.Anchor
    ms_Title = ""
    ms_Abbreviation = ""
    mi_ListPosition = 0
    me_TaxDed = e_TaxDed
    me_Payer = DedPayer.Employer
    me_Anchor = li_AnchorMax
    mi_SAnchor = 0
    mi_IdHook = 0
    mb_IsPaired = False
    ms_Flags = New String("0", 70)
    mi_Pattern = 0
    ' Only the Deduction kind gets the Deduction pattern type. Every other kind, payments
    ' included, gets Benefit.
    If e_TaxDed = TaxDeductionKind.Deduction Then
      me_PatternType = DedPatternType.Deduction
    Else
      me_PatternType = DedPatternType.Benefit
    End If
    ' The default state is "**", not empty. FindIdByAnchor compares TaxState exactly, so a new
    ' record is only found when "**" is passed.
    ms_TaxState = "**"
    mb_StateSetup = False
    me_Calculation = DedCalculation.Ignore
    md_Rate0 = 0.0
    md_Rate1 = 0.0
    md_Rate2 = 0.0
    md_Rate3 = 0.0
    md_Basis = 0.0
    md_Wagebase = -1
    me_Priority = DedPriority.Three
    ms_W2Code = " "
    ms_TaxEntityCode = ""
    ms_TaxTypeCode = ""
    ' Deductions start as local taxes. Every other kind does not.
    If e_TaxDed = TaxDeductionKind.Deduction Then
      mb_IsLocalTax = True
    Else
      mb_IsLocalTax = False
    End If
    ' ReportCode is not assigned here, so a new record keeps the zero value of its enum, and Save
    ' writes that value.
    me_ModCodeC = DedModCodeC.IsListedAsCode
    me_ModCodeE = DedModCodeE.Hide
    ' Each newly created record gets its own GUID string. The loading constructor reads the stored
    ' one instead.
    ms_DedGUID = System.Guid.NewGuid.ToString
  End Sub

  ''' <summary>
  ''' Creates a Benefit using the benefit ID
  ''' </summary>
  ''' <param name="ai_Id">Benefits Id</param>
  Public Sub New(ByVal ai_Id As Integer)

    Dim clsCmd As New OleDbCommand

    clsCmd.Connection = AppState.Company.Connection
    clsCmd.CommandText = "SELECT * FROM aCoDed " & "WHERE Id =" & ai_Id

    Dim clsReader As OleDbDataReader
    clsReader = clsCmd.ExecuteReader()

    ' Id identifies at most one row. If none matches, every field keeps its type default and Id
    ' stays 0, so a later Save would insert a new record instead of updating.
    While clsReader.Read()
      mi_Id = clsReader("Id")
      mi_IdCoDpoLine = clsReader("IdCoDpoLine")
      me_Status = clsReader("Status")
      mi_SId = clsReader("SId")
      me_RecordType = clsReader("RecordType")
      ms_Title = clsReader("Title")
      ms_Abbreviation = clsReader("Abbreviation")
      mi_ListPosition = clsReader("ListPosition")
      me_TaxDed = clsReader("TaxDed")
      me_Payer = clsReader("Payer")
      me_Anchor = clsReader("Anchor")
      mi_SAnchor = clsReader("SAnchor")
      mi_IdHook = clsReader("IdHook")
      mb_IsPaired = clsReader("IsPaired")
      ms_Flags = clsReader("Flags")
      mi_Pattern = clsReader("Pattern")
      me_PatternType = clsReader("PatternType")
      ms_TaxState = clsReader("TaxState")
      mb_StateSetup = clsReader("StateSetup")
      mb_IsLocalTax = clsReader("IsLocalTax")
      me_Calculation = clsReader("Calculation")
      ' Val returns a Double, so these Decimal values pass through Double precision on load.
      md_Rate0 = Val(clsReader("Rate0"))
      md_Rate1 = Val(clsReader("Rate1"))
      md_Rate2 = Val(clsReader("Rate2"))
      md_Rate3 = Val(clsReader("Rate3"))
      md_Basis = Val(clsReader("Basis"))
      md_Wagebase = Val(clsReader("Wagebase"))
      me_Priority = clsReader("Priority")
      ms_W2Code = clsReader("W2Code")
      ms_TaxEntityCode = clsReader("TaxEntityCode")
      ms_TaxTypeCode = clsReader("TaxTypeCode")
      me_ReportCode = clsReader("ReportCode")
      me_ModCodeC = clsReader("ModCodeC")
      me_ModCodeE = clsReader("ModCodeE")
      ms_DedGUID = clsReader("DedGUID")
    End While
    clsReader.Close()

  End Sub

  ''' <summary>
  ''' Save the new benefit recording into Company Database
  ''' </summary>
  Public Sub Save()

    Dim li_NewId As Integer
    ' A new Id is found before anything is written. If that lookup throws, nothing is written,
    ' Id stays 0 and the error is passed on to the caller, as Deduction2.Save does.
    If mi_Id = 0 Then
      Try
        Dim conco As OleDbConnection = AppState.Company.Connection
        li_NewId = cDbCompany.Find_NextIdCoDed(conco)
      Catch ex As Exception
        Throw
      End Try
    End If

    ' For a new record this select returns no rows, but it still gives the table its columns,
    ' which NewRow and the command builder need.
    Dim l_Sql As String = "SELECT TOP 1 * FROM aCoDed " & _
                          "WHERE Id =" & mi_Id
    Dim da As New OleDbDataAdapter
    da.SelectCommand = New OleDbCommand(l_Sql, AppState.Company.Connection)
    ' The builder is not referenced again, but creating it gives the adapter the INSERT and UPDATE
    ' commands that da.Update runs.
    Dim cb As New OleDbCommandBuilder(da)
    Dim dt As New DataTable
    da.Fill(dt)

    Dim dr As DataRow
    If mi_Id = 0 Then
      dr = dt.NewRow
      dr("Id") = li_NewId
      ' A new record is hooked to itself. The IdHook property is only written for records that
      ' already exist.
      dr("IdHook") = li_NewId
    Else
      dr = dt.Rows(0)
      dr("Id") = mi_Id
      dr("IdHook") = mi_IdHook
    End If

    dr("IdCoDpoLine") = mi_IdCoDpoLine
    dr("Status") = me_Status
    dr("SId") = mi_SId
    dr("RecordType") = me_RecordType
    dr("Title") = ms_Title
    dr("Abbreviation") = ms_Abbreviation
    dr("ListPosition") = mi_ListPosition
    dr("TaxDed") = me_TaxDed
    dr("Payer") = me_Payer
    dr("Anchor") = me_Anchor
    dr("SAnchor") = mi_SAnchor
    dr("IsPaired") = mb_IsPaired
    dr("Flags") = ms_Flags
    dr("Pattern") = mi_Pattern
    dr("PatternType") = me_PatternType
    dr("TaxState") = ms_TaxState
    dr("StateSetup") = mb_StateSetup
    dr("IsLocalTax") = mb_IsLocalTax
    dr("Calculation") = me_Calculation
    dr("Rate0") = md_Rate0
    dr("Rate1") = md_Rate1
    dr("Rate2") = md_Rate2
    dr("Rate3") = md_Rate3
    dr("Basis") = md_Basis
    dr("Wagebase") = md_Wagebase
    dr("Priority") = me_Priority
    dr("W2Code") = ms_W2Code
    dr("TaxEntityCode") = ms_TaxEntityCode
    dr("TaxTypeCode") = ms_TaxTypeCode
    dr("ReportCode") = me_ReportCode
    dr("ModCodeC") = me_ModCodeC
    dr("ModCodeE") = me_ModCodeE
    dr("DedGUID") = ms_DedGUID


    ' Only a new row must be added. A loaded row is already in the table and is marked modified by
    ' the assignments above.
    If mi_Id = 0 Then
      dt.Rows.Add(dr)
    End If

    da.Update(dt)

    ' Recording the new Id makes a second Save update this row instead of inserting another.
    If mi_Id = 0 Then
      mi_Id = li_NewId
    End If

  End Sub

  Public Function Delete() As Boolean
    Dim Cmd As New OleDbCommand

    Cmd.Connection = AppState.Company.Connection
    ' The record is removed first, then the account rows that point to it through IdItem for
    ' category 1 and families 2 and 4.
    Cmd.CommandText = "DELETE FROM aCoDed WHERE Id=" & mi_Id
    Cmd.ExecuteNonQuery()

    Cmd.CommandText = "DELETE From aExAccount WHERE Category = " & 1 & " AND (Family = " & 4 & " OR Family = " & 2 & ") AND IdItem = " & mi_Id
    Cmd.ExecuteScalar()
    Return True

  End Function

  ''' <summary>
  ''' Returns the Id of the deduction attached to the given anchor for the given tax state
  ''' </summary>
  ''' <returns>Integer value for the deduction Id</returns>
  Friend Shared Function FindIdByAnchor(ByVal e_Anchor As DedAnchor, ByVal as_TaxState As String) As Integer
    Dim Cmd As New OleDbCommand
    Cmd.Connection = AppState.Company.Connection
    Dim li_Id As Integer
    Cmd.CommandText = "SELECT Id FROM aCoDed WHERE Anchor =" & CType(e_Anchor, Integer) & " AND TaxState = ?;"
    ' OleDb binds parameters by position, so this value fills the single ?. A null state is sent
    ' as an empty string.
    Cmd.Parameters.AddWithValue("@TaxState", If(as_TaxState, ""))
    ' Returns 0 when no record matches, since the Nothing result converts to 0. With several
    ' matches, the first row's Id is returned.
    li_Id = Cmd.ExecuteScalar
    Return li_Id
  End Function

  ''' <summary>
  ''' Returns the title of the deduction with the given Id
  ''' </summary>
  Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
    Dim Cmd As New OleDbCommand
    Cmd.Connection = AppState.Company.Connection
    Cmd.CommandText = "SELECT Title FROM aCoDed WHERE Id = " & ai_Id
    ' Returns Nothing when no record has this Id.
    Dim ls_Result As String = Cmd.ExecuteScalar
    Return ls_Result
  End Function

  ''' <summary>
  ''' Returns the abbreviation of the deduction with the given Id
  ''' </summary>
  Public Shared Function GetAbbreviation(ByVal ai_Id As Integer) As String
    Dim Cmd As New OleDbCommand
    Cmd.Connection = AppState.Company.Connection
    Cmd.CommandText = "SELECT Abbreviation FROM aCoDed WHERE Id = " & ai_Id
    ' Returns Nothing when no record has this Id.
    Dim ls_Result As String = Cmd.ExecuteScalar
    Return ls_Result
  End Function

  ''' <summary>
  ''' Returns the rate of the deduction with the given Id for the given quarter
  ''' </summary>
  Public Shared Function GetRate(ByVal ai_Id As Integer, ByVal ai_Quarter As Integer) As Decimal
    ' The quarter picks the column: 0 to 3 reads Rate0 to Rate3, so quarter 2 runs "SELECT Rate2
    ' FROM aCoDed WHERE Id = ...". This reuses a shared command from AppState and replaces its
    ' previous text.
    AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Rate" & ai_Quarter & " FROM aCoDed WHERE Id = " & ai_Id
    ' No matching record gives Nothing, which converts to 0.
    Dim ld_Rate As Decimal = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar
    Return ld_Rate
  End Function

#End Region

End Class
#End Region
End Namespace
