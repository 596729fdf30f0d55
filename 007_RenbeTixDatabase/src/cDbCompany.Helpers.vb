Imports System.Data.OleDb

''' <summary>
''' The helpers the company-file code calls under these names: the posting rules and line items of
''' a tax payee (aCoDpo, aCoDpoLine), the deductions (aCoDed) and taxes (aCoTax) a setup adds, the
''' look-ups of a row's Id by Anchor and TaxState, and the report defaults. The steps of
''' CreateCompanyRecord that seed a new file (Create...) run the routines of the other files that do
''' that work.
''' </summary>
Partial Public Class cDbCompany

#Region " Create Company Record "

    ''' <summary>
    ''' Builds the schema and the seed rows of a new company file (CreatecCreator); the federal
    ''' taxes come in its report-item step (CreateRpItems).
    ''' </summary>
    Private Function CreateCompanyRecord(ByRef ao_CNN As OleDbConnection, ByVal as_CompanyName As String, _
                                         ByVal as_Version As String) As Boolean
        Return CreatecCreator(ao_CNN, as_CompanyName, as_Version)
    End Function

    Private Sub CreateCkActOverrides(ByRef ao_CNN As OleDbConnection)
        InsertAcctsRecords(ao_CNN)
    End Sub

    Private Sub CreateCoCustomOverrides(ByRef ao_CNN As OleDbConnection)
        AddCustomFields(ao_CNN)
    End Sub

    Private Sub CreateCoLvPresets(ByRef ao_CNN As OleDbConnection)
        InsertLeaveRecords(ao_CNN)
    End Sub

    Private Sub CreateCoIncPresets(ByRef ao_CNN As OleDbConnection)
        AddIncAnchors(ao_CNN)
    End Sub

    ''' <summary>
    ''' The payees every company starts with, for all states ("**"): "&lt;None&gt;", Form 941 and FUTA
    ''' with their default lines (AddDefaultDpoLine), and the line items the deduction and tax
    ''' presets and the updates post to, under "&lt;None&gt;" (no deposit type, out of the deposits).
    ''' </summary>
    Private Sub CreateCoLineGovernment(ByRef ao_CNN As OleDbConnection)
        AddDefaultDpoLine(ao_CNN, cEnum.DpoLineAnchor.FrmHd, "**")
        For Each le_Line As cEnum.DpoLineAnchor In New cEnum.DpoLineAnchor() {cEnum.DpoLineAnchor.Fed, _
                cEnum.DpoLineAnchor.FedTax, cEnum.DpoLineAnchor.Intfancy, cEnum.DpoLineAnchor.Deduction}
            InsertCoDpoLine(ao_CNN, le_Line, "**")
        Next
        For Each le_Line As cEnum.DpoLineAnchor In New cEnum.DpoLineAnchor() {cEnum.DpoLineAnchor.Frm941fed, _
                cEnum.DpoLineAnchor.Frm941f17ret, cEnum.DpoLineAnchor.Frm941fmed, _
                cEnum.DpoLineAnchor.Frm941credot, cEnum.DpoLineAnchor.Frm941ccobra}
            AddDefaultDpoLine(ao_CNN, le_Line, "**")
        Next
        AddDefaultDpoLine(ao_CNN, cEnum.DpoLineAnchor.FrmUCes, "**")
        AddDefaultDpoLine(ao_CNN, cEnum.DpoLineAnchor.FrmUCei, "**")
    End Sub

    Private Sub CreateCoDedPresets(ByRef ao_CNN As OleDbConnection)
        AddDefaultSetDed(ao_CNN)
    End Sub

    Private Sub CreateCoCmpPresets(ByRef ao_CNN As OleDbConnection)
        CreateCoCmp(ao_CNN)
    End Sub

    Private Sub CreateCoTaxPresets(ByRef ao_CNN As OleDbConnection)
        Insert_1040Set_aCoTax(ao_CNN)
    End Sub

    Private Sub CreateRpControllers(ByRef ao_CNN As OleDbConnection)
        Init_aRpController(ao_CNN)
    End Sub

    Private Sub CreateRpLayouts(ByRef ao_CNN As OleDbConnection)
        Init_aRpLayout(ao_CNN)
    End Sub

    Private Sub CreateRpSettings(ByRef ao_CNN As OleDbConnection)
        SystemReportDefaults(ao_CNN)
    End Sub

    ''' <summary>
    ''' The federal taxes (MakeDefaultDed: the rate tables exist by now), then the report items,
    ''' whose tax columns name those rows.
    ''' </summary>
    Private Sub CreateRpItems(ByRef ao_CNN As OleDbConnection)
        For Each le_Anchor As cEnum.DedAnchor In New cEnum.DedAnchor() {cEnum.DedAnchor.TaxFed, cEnum.DedAnchor.TaxFedAdd, _
                cEnum.DedAnchor.TaxFedFix, cEnum.DedAnchor.TaxFICA_E, cEnum.DedAnchor.TaxFICA_C, cEnum.DedAnchor.TaxMed_E, _
                cEnum.DedAnchor.TaxMed_C, cEnum.DedAnchor.TaxFUTA, cEnum.DedAnchor.EICSng, cEnum.DedAnchor.EICMar, cEnum.DedAnchor.EICDul}
            MakeDefaultDed(ao_CNN, le_Anchor)
        Next
        CreateComponents(ao_CNN)
    End Sub

    Private Sub CreateRpBreakouts(ByRef ao_CNN As OleDbConnection)
        pPreBreakout(ao_CNN)
    End Sub

    Private Sub CreateRpFiles(ByRef ao_CNN As OleDbConnection)
        Init_aRpFile(ao_CNN)
    End Sub

#End Region

#Region " Rows by Anchor "

    ''' <summary>
    ''' The enum member's name as a title, cut to the column's length.
    ''' </summary>
    Private Shared Function AnchorTitle(ByVal ao_Anchor As [Enum], ByVal ai_Length As Integer) As String
        Dim ls_Title As String = ao_Anchor.ToString()
        If ls_Title.Length > ai_Length Then ls_Title = ls_Title.Substring(0, ai_Length)
        Return ls_Title
    End Function

    Private Shared Function NewIdentity(ByVal ao_CNN As OleDbConnection) As Integer
        Return CInt(New OleDbCommand("SELECT @@IDENTITY", ao_CNN).ExecuteScalar())
    End Function

    Private Shared Function NextListPosition(ByVal ao_CNN As OleDbConnection, ByVal as_Table As String) As Integer
        Dim lo_Value As Object = New OleDbCommand("SELECT MAX(ListPosition) FROM " & as_Table, ao_CNN).ExecuteScalar()
        If lo_Value Is Nothing OrElse IsDBNull(lo_Value) Then Return 1
        Return CInt(lo_Value) + 1
    End Function

    ''' <summary>
    ''' The tax payee added last for the state, or 0.
    ''' </summary>
    Private Shared Function LastIdCoDpo(ByVal ao_CNN As OleDbConnection, ByVal as_State As String) As Integer
        Dim lo_Cmd As New OleDbCommand("SELECT MAX(Id) FROM aCoDpo WHERE TaxState = ?", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@TaxState", If(as_State, ""))
        Dim lo_Value As Object = lo_Cmd.ExecuteScalar()
        If lo_Value Is Nothing OrElse IsDBNull(lo_Value) Then Return 0
        Return CInt(lo_Value)
    End Function

    ''' <summary>
    ''' The line item added last under the state's tax payees, or 0.
    ''' </summary>
    Private Shared Function LastIdCoDpoLine(ByVal ao_CNN As OleDbConnection, ByVal as_State As String) As Integer
        Dim lo_Cmd As New OleDbCommand("SELECT MAX(aCoDpoLine.Id) FROM aCoDpo INNER JOIN aCoDpoLine " & _
                                       "ON aCoDpo.Id = aCoDpoLine.IdCoDpo WHERE aCoDpo.TaxState = ?", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@TaxState", If(as_State, ""))
        Dim lo_Value As Object = lo_Cmd.ExecuteScalar()
        If lo_Value Is Nothing OrElse IsDBNull(lo_Value) Then Return 0
        Return CInt(lo_Value)
    End Function

    Private Shared Function IdOrNull(ByVal ai_Id As Integer) As Object
        If ai_Id = 0 Then Return DBNull.Value
        Return ai_Id
    End Function

    ''' <summary>
    ''' Adds a tax payee (posting rule) with the anchor for the state and returns its Id.
    ''' </summary>
    Private Shared Function InsertCoDpo(ByVal ao_CNN As OleDbConnection, ByVal ao_Anchor As [Enum], ByVal as_State As String) As Integer
        Dim lo_Cmd As New OleDbCommand("INSERT INTO aCoDpo (IdCkAct, Status, SId, RecordType, Title, ListPosition, Anchor, " & _
            "SAnchor, TaxDed, ProgramMode, TaxState, Payee, Street1, Street2, City, State, PostalCode, " & _
            "IncludeCountry, Country, EmailAddress, CheckMemoOption, CheckMemo, CheckMemoUI, CheckMemoWH, DDBankACH, " & _
            "DDAccount, DDTransactionCode, DDIdNumber, DDIsActive, DDUseAddenda, DDRelatedInfo, MsgOption, MsgFile) " & _
            "VALUES (?, ?, 0, ?, ?, ?, ?, 0, ?, ?, ?, ?, '', '', '', '', '', ?, '', '', 0, '', '', '', '', '', ?, '', ?, ?, '', 0, '')", ao_CNN)
        With lo_Cmd.Parameters
            .AddWithValue("@IdCkAct", cGen.FindCkAct(ao_CNN))
            .AddWithValue("@Status", CInt(cEnum.Status.Active))
            .AddWithValue("@RecordType", CInt(cEnum.RecordType.Standard))
            .AddWithValue("@Title", AnchorTitle(ao_Anchor, 30))
            .AddWithValue("@ListPosition", NextListPosition(ao_CNN, "aCoDpo"))
            .AddWithValue("@Anchor", Convert.ToInt32(ao_Anchor))
            .AddWithValue("@TaxDed", CInt(cEnum.TaxDed.Tax))
            .AddWithValue("@ProgramMode", CInt(cEnum.ProgramMode.Payroll))
            .AddWithValue("@TaxState", If(as_State, ""))
            .AddWithValue("@Payee", AnchorTitle(ao_Anchor, 30))
            .AddWithValue("@IncludeCountry", False)
            .AddWithValue("@DDTransactionCode", CInt(cEnum.DDTransactionCode.FederalTaxPayment))
            .AddWithValue("@DDIsActive", False)
            .AddWithValue("@DDUseAddenda", False)
        End With
        lo_Cmd.ExecuteNonQuery()
        Return NewIdentity(ao_CNN)
    End Function

    ''' <summary>
    ''' Adds a line item with the anchor under the tax payee added last for the state and returns
    ''' its Id.
    ''' </summary>
    Private Shared Function InsertCoDpoLine(ByVal ao_CNN As OleDbConnection, ByVal ao_Anchor As [Enum], ByVal as_State As String) As Integer
        Dim lo_Cmd As New OleDbCommand("INSERT INTO aCoDpoLine (IdCoDpo, Status, RecordType, Title, ListPosition, " & _
            "ApplyToLiability, IsRefund, ReportIfZero, Anchor) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)", ao_CNN)
        With lo_Cmd.Parameters
            .AddWithValue("@IdCoDpo", IdOrNull(LastIdCoDpo(ao_CNN, as_State)))
            .AddWithValue("@Status", CInt(cEnum.Status.Active))
            .AddWithValue("@RecordType", CInt(cEnum.RecordType.Standard))
            .AddWithValue("@Title", AnchorTitle(ao_Anchor, 30))
            .AddWithValue("@ListPosition", NextListPosition(ao_CNN, "aCoDpoLine"))
            .AddWithValue("@ApplyToLiability", True)
            .AddWithValue("@IsRefund", False)
            .AddWithValue("@ReportIfZero", False)
            .AddWithValue("@Anchor", Convert.ToInt32(ao_Anchor))
        End With
        lo_Cmd.ExecuteNonQuery()
        Return NewIdentity(ao_CNN)
    End Function

    ''' <summary>
    ''' Adds a deduction or company liability with the anchor, posted to the line ai_IdCoDpoLine (by
    ''' default the state's last line item), and returns its Id (the lowest free one, as
    ''' Find_NextIdCoDed gives).
    ''' </summary>
    Private Shared Function InsertCoDed(ByVal ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor, ByVal as_State As String, _
                                        ByVal ae_Payer As cEnum.DedPayer, Optional ByVal ai_IdCoDpoLine As Integer = 0) As Integer
        Dim li_Id As Integer = Find_NextIdCoDed(ao_CNN)
        Dim lo_Cmd As New OleDbCommand("INSERT INTO aCoDed (Id, IdCoDpoLine, Status, SId, RecordType, Title, Abbreviation, " & _
            "ListPosition, TaxDed, Payer, Anchor, SAnchor, IdHook, IsPaired, Pattern, PatternType, Flags, TaxState, " & _
            "StateSetup, IsLocalTax, Calculation, Rate0, Rate1, Rate2, Rate3, Basis, WageBase, Priority, W2Code, " & _
            "TaxEntityCode, TaxTypeCode, ReportCode, ModCodeC, ModCodeE, DedGUID) " & _
            "VALUES (?, ?, ?, 0, ?, ?, ?, ?, ?, ?, ?, 0, ?, ?, 0, 0, ?, ?, ?, ?, 0, 0, 0, 0, 0, 0, 0, 0, '', '', '', 0, 0, 0, ?)", ao_CNN)
        With lo_Cmd.Parameters
            .AddWithValue("@Id", li_Id)
            .AddWithValue("@IdCoDpoLine", IdOrNull(If(ai_IdCoDpoLine = 0, LastIdCoDpoLine(ao_CNN, as_State), ai_IdCoDpoLine)))
            .AddWithValue("@Status", CInt(cEnum.Status.Active))
            .AddWithValue("@RecordType", CInt(cEnum.RecordType.Standard))
            .AddWithValue("@Title", AnchorTitle(ae_Anchor, 30))
            .AddWithValue("@Abbreviation", AnchorTitle(ae_Anchor, 8))
            .AddWithValue("@ListPosition", li_Id)
            .AddWithValue("@TaxDed", CInt(cEnum.TaxDed.Deduction))
            .AddWithValue("@Payer", CInt(ae_Payer))
            .AddWithValue("@Anchor", CInt(ae_Anchor))
            ' Hooked to itself, as MakeDefaultDed writes the federal ones: the wage lists sum by IdHook.
            .AddWithValue("@IdHook", li_Id)
            .AddWithValue("@IsPaired", False)
            .AddWithValue("@Flags", New String("0"c, 70))
            .AddWithValue("@TaxState", If(as_State, ""))
            .AddWithValue("@StateSetup", as_State <> "**")
            .AddWithValue("@IsLocalTax", False)
            .AddWithValue("@DedGUID", Guid.NewGuid.ToString())
        End With
        lo_Cmd.ExecuteNonQuery()
        Return li_Id
    End Function

    ''' <summary>
    ''' Adds a tax with the anchor, posted to the state's last line item, and returns its Id.
    ''' </summary>
    Private Shared Function InsertCoTax(ByVal ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.TaxAnchor, ByVal as_State As String) As Integer
        Dim li_Id As Integer = Find_NextIdCoTax(ao_CNN)
        Dim lo_Cmd As New OleDbCommand("INSERT INTO aCoTax (Id, IdCoDpoLine, SId, Status, RecordType, Title, Abbreviation, " & _
            "ListPosition, TaxDed, Anchor, SAnchor, IdHook, IsPaired, TaxState, Calculation, Rate, Basis, Cutoff, " & _
            "FormType, Box, ReportCode) VALUES (?, ?, 0, ?, ?, ?, ?, ?, ?, ?, 0, 0, ?, ?, 0, 0, 0, 0, 0, 0, 0)", ao_CNN)
        With lo_Cmd.Parameters
            .AddWithValue("@Id", li_Id)
            .AddWithValue("@IdCoDpoLine", IdOrNull(LastIdCoDpoLine(ao_CNN, as_State)))
            .AddWithValue("@Status", CInt(cEnum.Status.Active))
            .AddWithValue("@RecordType", CInt(cEnum.RecordType.Standard))
            .AddWithValue("@Title", AnchorTitle(ae_Anchor, 30))
            .AddWithValue("@Abbreviation", AnchorTitle(ae_Anchor, 8))
            .AddWithValue("@ListPosition", li_Id)
            .AddWithValue("@TaxDed", CInt(cEnum.TaxDed.Tax))
            .AddWithValue("@Anchor", CInt(ae_Anchor))
            .AddWithValue("@IsPaired", False)
            .AddWithValue("@TaxState", If(as_State, ""))
        End With
        lo_Cmd.ExecuteNonQuery()
        Return li_Id
    End Function

    ''' <summary>
    ''' The Id of the first row of the table with the anchor (and the state, where given), or 0.
    ''' </summary>
    Private Shared Function FindIdByAnchor(ByVal ao_CNN As OleDbConnection, ByVal as_Table As String, _
                                           ByVal ai_Anchor As Integer, ByVal as_State As String) As Integer
        Dim lo_Cmd As OleDbCommand
        If as_State Is Nothing Then
            lo_Cmd = New OleDbCommand("SELECT MIN(Id) FROM " & as_Table & " WHERE Anchor = ?", ao_CNN)
            lo_Cmd.Parameters.AddWithValue("@Anchor", ai_Anchor)
        Else
            lo_Cmd = New OleDbCommand("SELECT MIN(Id) FROM " & as_Table & " WHERE Anchor = ? AND TaxState = ?", ao_CNN)
            lo_Cmd.Parameters.AddWithValue("@Anchor", ai_Anchor)
            lo_Cmd.Parameters.AddWithValue("@TaxState", as_State)
        End If
        Dim lo_Value As Object = lo_Cmd.ExecuteScalar()
        If lo_Value Is Nothing OrElse IsDBNull(lo_Value) Then Return 0
        Return CInt(lo_Value)
    End Function

#End Region

#Region " Tax Payees and Line Items "

    Private Shared Sub AddDpoPostingRule(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoAnchor, ByVal as_State As String)
        InsertCoDpo(ao_CNN, ae_Anchor, as_State)
    End Sub

    ''' <summary>
    ''' The line item; with the state's withholding line (Edpo5) come the state's income taxes that
    ''' post to it (UpdateTaxData), which AddStateTaxes asks for before it adds that line.
    ''' </summary>
    Private Shared ReadOnly ms_StateIncomeTaxes() As cEnum.DedAnchor = {cEnum.DedAnchor.TxInc, cEnum.DedAnchor.TxIncAdd, cEnum.DedAnchor.TxIncFix}

    Private Shared Sub AddDpoLineItem(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoLineAnchor, ByVal as_State As String)
        InsertCoDpoLine(ao_CNN, ae_Anchor, as_State)
        If ae_Anchor <> cEnum.DpoLineAnchor.Edpo5 Then Exit Sub
        For Each le_Anchor As cEnum.DedAnchor In ms_StateIncomeTaxes
            UpdateTaxData(ao_CNN, le_Anchor, as_State)
        Next
    End Sub

    ''' <summary>
    ''' AddDpoPostingRule and AddDpoLineItem under the names the updates (cDbCompany.VersionChanges) call.
    ''' </summary>
    Public Shared Sub AddDepositOptions(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoAnchor, ByVal as_State As String)
        AddDpoPostingRule(ao_CNN, ae_Anchor, as_State)
    End Sub

    Public Shared Sub AddDepositLine(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoLineAnchor, ByVal as_State As String)
        AddDpoLineItem(ao_CNN, ae_Anchor, as_State)
    End Sub

    ''' <summary>
    ''' The Id of the state's payee with the anchor, added first (pPopulateDpos) where it has none.
    ''' </summary>
    Private Shared Function AddDefaultDpo(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoAnchor, ByVal as_State As String) As Integer
        If FindIdByAnchor(ao_CNN, "aCoDpo", ae_Anchor, as_State) = 0 Then pPopulateDpos(ao_CNN, ae_Anchor, as_State)
        Return FindIdByAnchor(ao_CNN, "aCoDpo", ae_Anchor, as_State)
    End Function

    ''' <summary>
    ''' The state's line item with the anchor (CoDedPrimaryCreateState posts a levy to it), added
    ''' under the state's last tax payee where AddStateTaxes gave it none.
    ''' </summary>
    Private Shared Function CoDpoLineCreateState(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoLineAnchor, ByVal as_State As String) As Integer
        setupRecIdByMatch(ao_CNN, ae_Anchor, as_State)
        Return Find_IdCoDpoLine(ao_CNN, ae_Anchor, as_State)
    End Function

    ''' <summary>
    ''' Adds the tax payee, or the line item, with the anchor unless the state already has one.
    ''' </summary>
    Private Shared Sub setupRecIdByMatch(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoAnchor, ByVal as_State As String)
        If FindIdByAnchor(ao_CNN, "aCoDpo", ae_Anchor, as_State) = 0 Then InsertCoDpo(ao_CNN, ae_Anchor, as_State)
    End Sub

    Private Shared Sub setupRecIdByMatch(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoLineAnchor, ByVal as_State As String)
        If Find_IdCoDpoLine(ao_CNN, ae_Anchor, as_State) = 0 Then InsertCoDpoLine(ao_CNN, ae_Anchor, as_State)
    End Sub

    ''' <summary>
    ''' aCoDpoLine.Id of the line with the anchor under a tax payee of the state, or 0.
    ''' </summary>
    Private Shared Function Find_IdCoDpoLine(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DpoLineAnchor, ByVal as_State As String) As Integer
        Dim lo_Cmd As New OleDbCommand("SELECT MIN(aCoDpoLine.Id) FROM aCoDpo INNER JOIN aCoDpoLine " & _
                                       "ON aCoDpo.Id = aCoDpoLine.IdCoDpo WHERE aCoDpoLine.Anchor = ? AND aCoDpo.TaxState = ?", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@Anchor", CInt(ae_Anchor))
        lo_Cmd.Parameters.AddWithValue("@TaxState", If(as_State, ""))
        Dim lo_Value As Object = lo_Cmd.ExecuteScalar()
        If lo_Value Is Nothing OrElse IsDBNull(lo_Value) Then Return 0
        Return CInt(lo_Value)
    End Function

#End Region

#Region " Deductions and Taxes "

    ''' <summary>
    ''' A state's income taxes and UI tax, as UpdateTaxData makes them (titled, the UI with its wage
    ''' base), posted to the state's StateWithholding and DepositSUIWages lines (Edpo5, Edpo6).
    ''' </summary>
    Private Shared Sub AddDedPostingRule(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor, ByVal as_State As String)
        ' The income taxes wait for their line (AddDpoLineItem).
        If Array.IndexOf(ms_StateIncomeTaxes, ae_Anchor) >= 0 Then Exit Sub
        UpdateTaxData(ao_CNN, ae_Anchor, as_State)
    End Sub

    ''' <summary>
    ''' A state's own levy: a built-in one (below UserDefined) as CoDedPrimaryCreateState makes it;
    ''' any other with the state of the posting rule AddStateTaxes added last.
    ''' </summary>
    Private Shared Sub AddStateDeduction(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor)
        If ae_Anchor < cEnum.DedAnchor.UserDefined Then
            CoDedPrimaryCreateState(ao_CNN, ae_Anchor)
            Exit Sub
        End If
        Dim lo_State As Object = New OleDbCommand("SELECT TaxState FROM aCoDpo WHERE Id = (SELECT MAX(Id) FROM aCoDpo)", ao_CNN).ExecuteScalar()
        InsertCoDed(ao_CNN, ae_Anchor, CStr(lo_State), cEnum.DedPayer.Employee)
    End Sub

    ''' <summary>
    ''' The default deductions by group (AddDefaultSetDed): health insurers (DedAdd), pension funds
    ''' (FpsAdd), social security (OssAdd) and the second pillar (P2Add), all paid by the employee
    ''' and posted to the Deduction line (as cDbCompany.RetirementPlans' deductions are).
    ''' </summary>
    Private Shared Sub DedAdd(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor)
        InsertCoDed(ao_CNN, ae_Anchor, "**", cEnum.DedPayer.Employee, Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.Deduction, "**"))
    End Sub

    Private Shared Sub FpsAdd(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor)
        InsertCoDed(ao_CNN, ae_Anchor, "**", cEnum.DedPayer.Employee, Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.Deduction, "**"))
    End Sub

    Private Shared Sub OssAdd(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor)
        InsertCoDed(ao_CNN, ae_Anchor, "**", cEnum.DedPayer.Employee, Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.Deduction, "**"))
    End Sub

    Private Shared Sub P2Add(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor)
        InsertCoDed(ao_CNN, ae_Anchor, "**", cEnum.DedPayer.Employee, Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.Deduction, "**"))
    End Sub

    ''' <summary>
    ''' A state's levy the company pays, which the updates (cDbCompany.Update08Pre, .UpdateMethods
    ''' and .VersionChanges) add after its payee and line and then look up by that state: it takes
    ''' the state of the posting rule added last, as AddStateDeduction's do.
    ''' </summary>
    Private Shared Sub fCreateCoDed(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor)
        Dim lo_State As Object = New OleDbCommand("SELECT TaxState FROM aCoDpo WHERE Id = (SELECT MAX(Id) FROM aCoDpo)", ao_CNN).ExecuteScalar()
        InsertCoDed(ao_CNN, ae_Anchor, CStr(lo_State), cEnum.DedPayer.Company)
    End Sub

    ''' <summary>
    ''' A liability the company pays.
    ''' </summary>
    Private Shared Sub AddLiab(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor)
        fCreateCoDed(ao_CNN, ae_Anchor)
    End Sub

    Private Shared Sub AddTaxPostingRule(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.TaxAnchor, ByVal as_State As String)
        InsertCoTax(ao_CNN, ae_Anchor, as_State)
    End Sub

    ''' <summary>
    ''' aCoDed.Id of the deduction with the anchor for the state, or 0.
    ''' </summary>
    Private Shared Function Find_IdCoDed(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor, ByVal as_State As String) As Integer
        Return FindIdByAnchor(ao_CNN, "aCoDed", ae_Anchor, If(as_State, ""))
    End Function

    ''' <summary>
    ''' aCoTax.Id of the tax with the anchor for the state, or 0.
    ''' </summary>
    Private Shared Function Find_IdCoTax(ByVal ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.TaxAnchor, ByVal as_State As String) As Integer
        Return FindIdByAnchor(ao_CNN, "aCoTax", ae_Anchor, If(as_State, ""))
    End Function

    ''' <summary>
    ''' aCoInc.Id of the income with the anchor, or 0.
    ''' </summary>
    Private Shared Function IncGetIdAnchor(ByVal ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.IncAnchor) As Integer
        Return FindIdByAnchor(ao_CNN, "aCoInc", ae_Anchor, Nothing)
    End Function

    ''' <summary>
    ''' aCoLv.Id of the leave type (aCoCmp.Id of the compensation) with the anchor, or 0.
    ''' </summary>
    Private Shared Function IncGetIdAnchor(ByVal ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.LvAnchor) As Integer
        Return FindIdByAnchor(ao_CNN, "aCoLv", ae_Anchor, Nothing)
    End Function

    Private Shared Function IncGetIdAnchor(ByVal ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.CmpAnchor) As Integer
        Return FindIdByAnchor(ao_CNN, "aCoCmp", ae_Anchor, Nothing)
    End Function

    ''' <summary>
    ''' aCoTax.Id of the tax with the anchor for the state, or 0 (the tax items of the reports).
    ''' </summary>
    Private Shared Function IncGetIdAnchor(ByVal ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.TaxAnchor, ByVal as_State As String) As Integer
        Return Find_IdCoTax(ao_CNN, ae_Anchor, as_State)
    End Function

    ''' <summary>
    ''' Adds the company income with the anchor (AddIncAnchors).
    ''' </summary>
    Private Shared Sub AddIncAnchor(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.IncAnchor)
        InsertIncomeRecord_CoMaster(ao_CNN, ae_Anchor)
    End Sub

#End Region

#Region " Patterns, Rates and Limits "

    ''' <summary>
    ''' Marks, in the Flags of every income (aCoInc) whose Pattern has the compensation pattern's
    ''' bit, the bit of the compensation (aCoCmp) with that anchor.
    ''' </summary>
    Private Shared Sub UpdateCoPatInc(ByRef ao_CNN As OleDbConnection, ByVal ae_Pattern As cEnum.CmpAnchor)
        Dim li_Id As Integer = FindIdByAnchor(ao_CNN, "aCoCmp", ae_Pattern, Nothing)
        If li_Id > 0 Then CascadeIncPattern(ao_CNN, li_Id, CType(CInt(ae_Pattern), cEnum.DedPatternType))
    End Sub

    ''' <summary>
    ''' The same for the deductions (aCoDed).
    ''' </summary>
    Private Shared Sub UpdateCoPatDed(ByRef ao_CNN As OleDbConnection, ByVal ae_Pattern As cEnum.CmpAnchor)
        Dim li_Id As Integer = FindIdByAnchor(ao_CNN, "aCoCmp", ae_Pattern, Nothing)
        If li_Id > 0 Then CascadeDedPattern(ao_CNN, li_Id, CType(CInt(ae_Pattern), cEnum.DedPatternType))
    End Sub

    ''' <summary>
    ''' Taxes kept with the deductions in aCoDed follow the same pattern.
    ''' </summary>
    Private Shared Sub UpdateCoPatTax(ByRef ao_CNN As OleDbConnection, ByVal ae_Pattern As cEnum.CmpAnchor)
        UpdateCoPatDed(ao_CNN, ae_Pattern)
    End Sub

    ''' <summary>
    ''' Marks the new deduction's bit in the Flags of the deductions (UpdateAuto) and incomes
    ''' (UpdateManual) whose Pattern shares a bit with its pattern type.
    ''' </summary>
    Private Shared Sub UpdateAuto(ByRef ao_CNN As OleDbConnection, ByVal ai_IdCoDed As Integer, ByVal ae_PatternType As cEnum.DedPatternType)
        CascadeDedPattern(ao_CNN, ai_IdCoDed, ae_PatternType)
    End Sub

    Private Shared Sub UpdateManual(ByRef ao_CNN As OleDbConnection, ByVal ai_IdCoDed As Integer, ByVal ae_PatternType As cEnum.DedPatternType)
        CascadeIncPattern(ao_CNN, ai_IdCoDed, ae_PatternType)
    End Sub

    ''' <summary>
    ''' Gives the new deduction a rate row, at 0, for every department (aDpRate) and job (aJ1Rate to
    ''' aJ3Rate), as the rate tables hold one row per deduction and department or job.
    ''' </summary>
    Private Shared Sub InitDedRates(ByRef ao_CNN As OleDbConnection, ByVal ai_IdCoDed As Integer, ByVal ae_PatternType As cEnum.DedPatternType)
        InsertRates(ao_CNN, ai_IdCoDed, "aDpRate", "IdDp", "aDp")
        Dbase_CreateJobLink(ao_CNN, ai_IdCoDed, ae_PatternType)
    End Sub

    Private Shared Sub Dbase_CreateJobLink(ByRef ao_CNN As OleDbConnection, ByVal ai_IdCoDed As Integer, ByVal ae_PatternType As cEnum.DedPatternType)
        InsertRates(ao_CNN, ai_IdCoDed, "aJ1Rate", "IdJ1", "aJ1")
        InsertRates(ao_CNN, ai_IdCoDed, "aJ2Rate", "IdJ2", "aJ2")
        InsertRates(ao_CNN, ai_IdCoDed, "aJ3Rate", "IdJ3", "aJ3")
    End Sub

    Private Shared Sub InsertRates(ByVal ao_CNN As OleDbConnection, ByVal ai_IdCoDed As Integer, ByVal as_RateTable As String, _
                                   ByVal as_IdColumn As String, ByVal as_Table As String)
        Dim lo_Ids As New DataTable
        Dim lo_DA As New OleDbDataAdapter(New OleDbCommand("SELECT Id FROM " & as_Table, ao_CNN))
        lo_DA.Fill(lo_Ids)
        For Each lo_Row As DataRow In lo_Ids.Rows
            Dim lo_Cmd As New OleDbCommand("INSERT INTO " & as_RateTable & " (IdCoDed, " & as_IdColumn & ", Rate, Status) VALUES (?, ?, 0, ?)", ao_CNN)
            lo_Cmd.Parameters.AddWithValue("@IdCoDed", ai_IdCoDed)
            lo_Cmd.Parameters.AddWithValue("@Id", CInt(lo_Row("Id")))
            lo_Cmd.Parameters.AddWithValue("@Status", CInt(cEnum.Status.Active))
            lo_Cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' The limits of a new deduction (basis and wage base) start at 0 where none is set.
    ''' </summary>
    Private Shared Sub SetupCoDedLimits(ByRef ao_CNN As OleDbConnection, ByVal ai_IdCoDed As Integer, ByVal ae_PatternType As cEnum.DedPatternType)
        Dim lo_Cmd As New OleDbCommand("UPDATE aCoDed SET Basis = 0 WHERE Id = ? AND Basis IS NULL", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@Id", ai_IdCoDed)
        lo_Cmd.ExecuteNonQuery()
        lo_Cmd = New OleDbCommand("UPDATE aCoDed SET WageBase = 0 WHERE Id = ? AND WageBase IS NULL", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@Id", ai_IdCoDed)
        lo_Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' A state deduction's secondary records are its department and job rates.
    ''' </summary>
    Private Shared Sub CoDedSecondaryCreateState(ByRef ao_CNN As OleDbConnection, ByVal ai_IdCoDed As Integer, ByVal ae_PatternType As cEnum.DedPatternType)
        InitDedRates(ao_CNN, ai_IdCoDed, ae_PatternType)
    End Sub

    ''' <summary>
    ''' Notes in the company's update log (aCoSetting, Section "Update Log") what was created, so
    ''' a log copied into another company file shows the change as made.
    ''' </summary>
    Private Shared Sub CoDedHistoryCreateState(ByRef ao_CNN As OleDbConnection, ByVal ai_IdCoDed As Integer, ByVal ae_PatternType As cEnum.DedPatternType)
        LogUpdate(ao_CNN, "CoDed " & ai_IdCoDed, CStr(CInt(ae_PatternType)))
    End Sub

    Private Shared Sub Update_08_Pre4_1(ByRef ao_CNN As OleDbConnection, ByVal ai_IdCoDed As Integer, ByVal ae_PatternType As cEnum.DedPatternType)
        LogUpdate(ao_CNN, "Update_08_Pre4_1", ai_IdCoDed & "," & CInt(ae_PatternType))
    End Sub

    Private Shared Sub LogUpdate(ByVal ao_CNN As OleDbConnection, ByVal as_Key As String, ByVal as_Value As String)
        Dim lo_Cmd As New OleDbCommand("INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES ('Update Log', ?, ?)", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@Key", as_Key)
        lo_Cmd.Parameters.AddWithValue("@Value", as_Value)
        lo_Cmd.ExecuteNonQuery()
    End Sub

#End Region

#Region " Reports "

    ''' <summary>
    ''' A system report's company-wide default setting (WriteRpSetting).
    ''' </summary>
    Private Sub SystemReportDefault(ByVal ao_CNN As OleDbConnection, ByVal ae_Identifier As cEnum.RpIdentifier, _
                                    ByVal as_Key As String, ByVal as_Value As String)
        WriteRpSetting(ao_CNN, ae_Identifier, as_Key, as_Value)
    End Sub

    ''' <summary>
    ''' Writes a setting the report controller keeps in a column (Title, Button, Lines Per Row,
    ''' Columns Per Page) into aRpController; any other goes to aRpSetting.
    ''' </summary>
    Private Shared Sub SetRpControllerSetting(ByVal ao_CNN As OleDbConnection, ByVal ae_Identifier As cEnum.RpIdentifier, _
                                              ByVal as_Key As String, ByVal as_Value As String)
        Dim ls_Column As String
        Select Case as_Key
            Case "Title" : ls_Column = "Title"
            Case "Button" : ls_Column = "ButtonText"
            Case "Lines Per Row" : ls_Column = "LinesPerRow"
            Case "Columns Per Page" : ls_Column = "ColumnsPerPage"
            Case Else
                WriteRpSetting(ao_CNN, ae_Identifier, as_Key, as_Value)
                Exit Sub
        End Select
        Dim lo_Cmd As New OleDbCommand("UPDATE aRpController SET " & ls_Column & " = ? WHERE Identifier = ?", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@Value", as_Value)
        lo_Cmd.Parameters.AddWithValue("@Identifier", CInt(ae_Identifier))
        lo_Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Points the report at a record: adds its controller row for that IdRef unless it exists.
    ''' </summary>
    Private Shared Sub posRp(ByVal ao_CNN As OleDbConnection, ByVal ae_Identifier As cEnum.RpIdentifier, ByVal ai_IdRef As Integer)
        Dim lo_Cmd As New OleDbCommand("SELECT Count(*) FROM aRpController WHERE Identifier = ? AND IdRef = ?", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@Identifier", CInt(ae_Identifier))
        lo_Cmd.Parameters.AddWithValue("@IdRef", ai_IdRef)
        If CInt(lo_Cmd.ExecuteScalar()) > 0 Then Exit Sub
        lo_Cmd = New OleDbCommand("INSERT INTO aRpController (Identifier, State, IdRef) VALUES (?, '**', ?)", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@Identifier", CInt(ae_Identifier))
        lo_Cmd.Parameters.AddWithValue("@IdRef", ai_IdRef)
        lo_Cmd.ExecuteNonQuery()
    End Sub

#End Region

End Class
