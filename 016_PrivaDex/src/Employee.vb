' Wraps a loaded or newly built clsEm record behind a public Employee API for the aEm table, using
' the shared go_Company connection. The shared helpers, the constructors and Save first check
' go_Company.IsOpen and throw CompanyNotOpenException when it is closed. Constructors load a
' record by Id, SSAN or EmGUID, or build a new one whose number comes from the company's
' auto-increment settings. The nested EmIncome and EmDeduction classes hold editable copies of
' income and deduction records. UpdateIncList and UpdateDedList copy those edits back into mo_Em's
' IncAL and DedAL, and only then does Save persist them. Property setters cut strings to fixed
' widths and translate between ppxEnum and cEnum values.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support
Imports PrivaDex.RenbeTix

''' <summary>
''' Every instance member reads or writes mo_Em, so an Employee is usable only after one of the
''' constructors has set it.
''' </summary>
Public Class Employee

#Region "    Constructors       "

    ''' <summary>
    ''' Returns a new DataSet with one table named "Employee". It holds the listed columns for rows
    ''' whose Status is Active or Inactive, sorted by ListPosition. Rows with any other status are
    ''' left out.
    ''' </summary>
    Public Shared Function GetEmployees() As DataSet

        Dim loCmd As OleDbCommand
        Dim loDA As OleDbDataAdapter
        Dim loDS As DataSet

        ' The connection is borrowed from go_Company, so nothing can be queried until the company
        ' is open.
        If go_Company.IsOpen() Then
            loCmd = New OleDbCommand
            loCmd.Connection = go_Company.Connection
            loCmd.CommandText = "SELECT Id, SSAN, LastName, FirstName, MiddleName, EmGUID " & _
                                "FROM aEm WHERE Status = " & CStr(cEnum.Status.Active) & " OR Status = " & CStr(cEnum.Status.Inactive) & _
                                " ORDER BY ListPosition"
            loDA = New OleDbDataAdapter

            loDA.SelectCommand = loCmd

            loDS = New DataSet

            ' Fill opens and closes the connection itself if it is closed, and names the resulting
            ' table "Employee" so callers can find it by that name.
            loDA.Fill(loDS, "Employee")
        Else
            Throw New CompanyNotOpenException
        End If

        Return loDS
    End Function

    ''' <summary>
    ''' Moves every employee whose IdDp equals the argument to IdDp 1 in one statement. For example,
    ''' ResetDepartment(7) sets IdDp to 1 on all rows that had 7. Rows with other values are
    ''' untouched, and no in-memory Employee objects are refreshed.
    ''' </summary>
    Public Shared Sub ResetDepartment(ByVal IdDp As Int32)
        If go_Company.IsOpen() Then
            Dim loCmd As OleDbCommand

            loCmd = New OleDbCommand
            loCmd.Connection = go_Company.Connection
            loCmd.CommandText = "UPDATE aEm SET IdDp = 1 WHERE IdDp = " & CStr(IdDp)
            loCmd.ExecuteNonQuery()
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub

    ''' <summary>
    ''' Builds an unsaved employee from company settings. The number is filled in only when
    ''' auto-increment is on and the last stored number is numeric. Nothing here writes the new
    ''' number back to "Last Em Number".
    ''' </summary>
    Public Sub New()

        Dim lsCountry As String
        Dim lsDefaultState As String
        Dim lli_Id As Integer
        Dim lsEmNumber As String
        Dim liPadZeros As Integer


        If go_Company.IsOpen Then
            ' GetSetting returns a string, and the default "0" is used when the setting is absent.
            ' The assignment converts it to Integer implicitly.
            lli_Id = go_Company.GetSetting("Employees", "Id Default", "0")
            lsDefaultState = go_Company.GetSetting("Address", "State", "")
            lsEmNumber = ""

            ' The setting is read as text and converted with CBool, so "0" turns the feature off
            ' and a nonzero number turns it on.
            If CBool(go_Company.GetSetting("Employees", "Auto Increment Em Number", "0")) Then
                lsEmNumber = go_Company.GetSetting("Employees", "Last Em Number", "0")
                If IsNumeric(lsEmNumber) Then
                    ' Going through CDbl removes any leading zeros before adding one. For example,
                    ' "000041" becomes 41, then "42". That is why padding must be applied again
                    ' afterward.
                    lsEmNumber = CStr(CDbl(lsEmNumber) + 1)
                    If CBool(go_Company.GetSetting("Employees", "Auto Pad Em Number", "0")) Then
                        ' PadLeft only adds zeros up to the total width. With 6 digits, "42"
                        ' becomes "000042", and a number already 6 or more characters long stays
                        ' as is.
                        liPadZeros = (go_Company.GetSetting("Employees", "Digits in Em Number", "6"))
                        lsEmNumber = lsEmNumber.PadLeft(liPadZeros, "0")
                    End If
                End If
            End If

            ' The number, the default Id and the company's default state are passed to clsEm.
            ' Whatever income and deduction entries clsEm starts with are not copied into the
            ' editable lists by this constructor.
            mo_Em = New clsEm(lsEmNumber, lli_Id, lsDefaultState)
        Else
            Throw New CompanyNotOpenException
        End If

    End Sub

    ''' <summary>
    ''' Loads an existing employee by record Id. It checks that the row exists first so that a
    ''' missing Id raises EmployeeNotFoundException instead of reaching clsEm.
    ''' </summary>
    Public Sub New(ByVal Id As Integer)

        If go_Company.IsOpen Then
            Dim loCmd As OleDbCommand

            loCmd = New OleDbCommand
            loCmd.Connection = go_Company.Connection
            loCmd.CommandText = "SELECT Id FROM aEm WHERE Id = " & CStr(Id)
            ' ExecuteScalar returns Nothing when the query finds no row, and that is the not-found
            ' signal used here.
            If IsNothing(loCmd.ExecuteScalar) Then
                Throw New EmployeeNotFoundException("Id: " & CStr(Id) & " not found")
            Else
                ' The editable income and deduction lists stay empty after this constructor.
                ' UpdateIncList and UpdateDedList therefore change nothing until a caller fills or
                ' replaces those lists.
                mo_Em = New clsEm(Id, True)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub

    ''' <summary>
    ''' Loads an existing employee by SSAN. The lookup value is normalized with the same
    ''' cGen.FormatString call that the SSAN property setter uses, so input in another layout can
    ''' still match the stored form.
    ''' </summary>
    Public Sub New(ByVal SSAN As String)
        'Constructor

        Dim lsSql As String

        Dim loCmd As OleDbCommand
        Dim liId As Integer
        Dim lsVsSubAccount As String

        Dim lsSSAN As String

        lsSSAN = cGen.FormatString(SSAN, cEnum.ValidateDataType.SSAN, False)

        If go_Company.IsOpen Then
            loCmd = New OleDbCommand
            loCmd.Connection = go_Company.Connection
            loCmd.CommandText = "SELECT Id FROM aEm WHERE SSAN = ?"
            ' The value is passed as a positional OleDb parameter. A Nothing result from
            ' FormatString is sent as an empty string.
            loCmd.Parameters.AddWithValue("SSAN", If(lsSSAN, ""))
            If IsNothing(loCmd.ExecuteScalar) Then
                Throw New EmployeeNotFoundException("SSAN: " & lsSSAN & " not found")
            Else
                ' ExecuteScalar returns the first column of the first row, so if several rows
                ' share the SSAN, only one of them is loaded.
                liId = CInt(loCmd.ExecuteScalar)
                mo_Em = New clsEm(liId, True)
            End If

            loCmd = Nothing
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub


    ''' <summary>
    ''' Persists mo_Em only. Edits held in EmIncomeList and EmDeductionList reach mo_Em only if
    ''' UpdateIncList and UpdateDedList ran before this call.
    ''' </summary>
    Public Sub Save()
        If go_Company.IsOpen Then
            ' Trim makes a last name of only spaces count as empty, so " " is rejected just like
            ' "".
            If mo_Em.Name.Last.Trim.Length = 0 Then
                Throw New NoLastNameException
            End If
            ' The last-name check runs first, so a rejected employee never reaches clsEm.Save.
            mo_Em.Save()
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub

    ''' <summary>
    ''' Loads an employee by EmGUID. The Integer argument is ignored; it only gives this constructor
    ''' a different signature from New(SSAN As String). It then rebuilds the editable lists from the
    ''' loaded record.
    ''' </summary>
    Public Sub New(ByVal EmGUID As String, ByVal DUMMY As Integer)
        'Constructor

        Dim loCmd As OleDbCommand
        Dim liId As Integer
        Dim loEmInc As clsEmInc
        Dim loEmDed As clsEmDed

        If go_Company.IsOpen Then
            loCmd = New OleDbCommand
            loCmd.Connection = go_Company.Connection
            loCmd.CommandText = "SELECT Id FROM aEm WHERE EmGUID = ?"
            loCmd.Parameters.AddWithValue("EmGUID", If(EmGUID, ""))
            If IsNothing(loCmd.ExecuteScalar) Then
                Throw New EmployeeNotFoundException("GUID: " & EmGUID & " not found")
            Else
                liId = CInt(loCmd.ExecuteScalar)
                mo_Em = New clsEm(liId, True)
            End If
            'pick up imcome rates and deductions from last employee before setting up this employee
            loCmd = Nothing

            ' Clearing first means the lists reflect only this record, even if a caller had
            ' replaced them earlier.
            mo_EmIncomeList.Clear()
            For Each loEmInc In mo_Em.IncAL
                ' Skips incomes that clsCoInc reports as overtime and any with a nonzero
                ' ShiftIdCoInc. For example, an hourly base rate is listed, but an entry with
                ' ShiftIdCoInc 4 is not. Because And does not short-circuit, GetOvertime is called
                ' for every income.
                If Not clsCoInc.GetOvertime(loEmInc.IdCoInc) And loEmInc.ShiftIdCoInc = 0 Then
                    'we don't add the overline rates b/c they will be calculated automatically
                    mo_EmIncomeList.Add(New EmIncome(loEmInc.Id))
                End If
            Next

            mo_EmDeductionList.Clear()
            ' Only DedAL entries marked TaxDed.Deduction become editable here. Taxes can be seen
            ' through the Taxes property but not edited through this list.
            For Each loEmDed In mo_Em.DedAL
                If loEmDed.TaxDed = cEnum.TaxDed.Deduction Then
                    ' EmDeduction(Id) loads its own clsEmDed by record Id instead of sharing the
                    ' DedAL object. For that reason UpdateDedList matches entries by Id to copy
                    ' edits back.
                    mo_EmDeductionList.Add(New EmDeduction(loEmDed.Id))
                End If
            Next
        Else
            Throw New CompanyNotOpenException
        End If

    End Sub

    ''' <summary>
    ''' Builds an unsaved employee with a new number, using the same setting rules as New(). It then
    ''' lists the incomes and deductions that the fresh clsEm starts with as unsaved entries.
    ''' Neither Integer argument is read.
    ''' </summary>
    Public Sub New(ByVal DUMMY1 As Integer, ByVal DUMMY2 As Integer)
        'Constructor
        'returns an employee with a new employee number and the same income rates
        Dim lsSql As String
        Dim lsEmNumber As String
        Dim lsCountry As String
        Dim lsDefaultState As String
        Dim lli_Id As Integer


        Dim liPadZeros As Integer
        Dim loEmDed As clsEmDed
        Dim loEmInc As clsEmInc

        If go_Company.IsOpen Then
            lli_Id = go_Company.GetSetting("Employees", "Id Default", "0")
            lsDefaultState = go_Company.GetSetting("Address", "State", "")
            lsEmNumber = ""

            If CBool(go_Company.GetSetting("Employees", "Auto Increment Em Number", "0")) Then
                lsEmNumber = go_Company.GetSetting("Employees", "Last Em Number", "0")
                If IsNumeric(lsEmNumber) Then
                    lsEmNumber = CStr(CDbl(lsEmNumber) + 1)
                    If CBool(go_Company.GetSetting("Employees", "Auto Pad Em Number", "0")) Then
                        liPadZeros = (go_Company.GetSetting("Employees", "Digits in Em Number", "6"))
                        lsEmNumber = lsEmNumber.PadLeft(liPadZeros, "0")
                    End If
                End If
            End If

            mo_Em = New clsEm(lsEmNumber, lli_Id, lsDefaultState)

            mo_EmIncomeList.Clear()
            ' Uses the same overtime and shift filter as the GUID constructor, but for the records
            ' of a new employee.
            For Each loEmInc In mo_Em.IncAL
                If Not clsCoInc.GetOvertime(loEmInc.IdCoInc) And loEmInc.ShiftIdCoInc = 0 Then
                    'we don't add the overline rates b/c they will be calculated automatically
                    mo_EmIncomeList.Add(New EmIncome(0, loEmInc.IdCoInc))
                End If
            Next

            mo_EmDeductionList.Clear()
            For Each loEmDed In mo_Em.DedAL
                If loEmDed.TaxDed = cEnum.TaxDed.Deduction Then
                    ' Each deduction is rebuilt from its company deduction Id rather than a record
                    ' Id, because the new employee's records have not been saved yet.
                    mo_EmDeductionList.Add(New EmDeduction(0, loEmDed.IdCoDed))
                End If
            Next
        Else
            Throw New CompanyNotOpenException
        End If

    End Sub
#End Region

#Region "    Contained Classes      "
    ''' <summary>
    ''' Holds one clsEmInc for editing, together with the company income GUID. Rate and IsDeleted
    ''' changes stay on this object until UpdateIncList copies them into IncAL.
    ''' </summary>
    Public Class EmIncome
        ''' <summary>
        ''' Starts False. The IsDeleted setter can only turn it on.
        ''' </summary>
        Private mb_IsDeleted As Boolean '  = True means that the EmInc record could be deleted
        ''' <summary>
        ''' Only the (IdEm, IncGUID) constructor sets this flag. UpdateIncList uses it to decide
        ''' whether to add the entry to IncAL or to match it against entries already there.
        ''' </summary>
        Private mb_IsNew As Boolean = False  'true if the EmInc record is saved for the first time
        Private mo_EmInc As clsEmInc
        Private mi_IdEmInc As Integer
        Private ms_IncGUID As String

        ''' <summary>
        ''' Loads the saved record by Id as a separate clsEmInc instance, then looks up the company
        ''' income's GUID from that record's IdCoInc.
        ''' </summary>
        Public Sub New(ByVal Id As Integer)
            mo_EmInc = New clsEmInc(Id)
            ms_IncGUID = clsCoInc.GetGUID(mo_EmInc.IdCoInc)
        End Sub

        ''' <summary>
        ''' The first argument is ignored. A 0 is passed to clsEmInc in its place, giving an unsaved
        ''' record tied only to the company income ai_IdCoInc.
        ''' </summary>
        Public Sub New(ByVal DUMMY As Integer, ByVal ai_IdCoInc As Integer)
            mo_EmInc = New clsEmInc(0, ai_IdCoInc)
            ms_IncGUID = clsCoInc.GetGUID(mo_EmInc.IdCoInc)
        End Sub

        ''' <summary>
        ''' Resolves the chosen GUID to a company income Id. It reuses the employee's existing
        ''' aEmInc row for that income if there is one, and otherwise builds a new record. In both
        ''' cases IsNew is True, so UpdateIncList adds the entry to IncAL.
        ''' </summary>
        Public Sub New(ByVal IdEm As Integer, ByVal IncGUID As String)
            'Called when adding a new Income.  ComboBox must contain Inc_GUID

            Dim li_IdCoInc As Integer
            Dim li_IdEmInc As Integer
            Dim loCmd As OleDbCommand

            mb_IsNew = True

            li_IdCoInc = clsCoInc.GetId_FromGUID(IncGUID)

            'Figure out if an EmInc record already exists
            loCmd = New OleDbCommand
            loCmd.Connection = go_Company.Connection
            loCmd.CommandText = "SELECT Id FROM aEmInc WHERE IdEm = " & CStr(IdEm) & " AND IdCoInc = " & CStr(li_IdCoInc)
            ' ExecuteScalar gives Nothing when the employee has no record for this income, and
            ' li_IdEmInc then stays 0.
            If Not IsNothing(loCmd.ExecuteScalar) Then
                li_IdEmInc = CInt(loCmd.ExecuteScalar)
            Else
                li_IdEmInc = 0
            End If

            ' An employee with Id 12 who already has a row for company income 5 gets that row
            ' back, so no duplicate income is created for the pair.
            If li_IdEmInc > 0 Then
                mo_EmInc = New clsEmInc(li_IdEmInc)
            Else
                mo_EmInc = New clsEmInc(IdEm, li_IdCoInc)
            End If
            ' The GUID passed in is stored as given, not read back from the database as the other
            ' constructors do.
            ms_IncGUID = IncGUID
        End Sub

        Public ReadOnly Property IsNew() As Boolean
            Get
                Return mb_IsNew
            End Get
        End Property

        Public ReadOnly Property IncGUID() As String
            Get
                Return ms_IncGUID
            End Get
        End Property

        ''' <summary>
        ''' For entries built by the (DUMMY, IdCoInc) constructor, this is whatever Id the unsaved
        ''' clsEmInc reports. UpdateIncList compares it with IncAL Ids.
        ''' </summary>
        Public ReadOnly Property EmIncId() As Integer
            Get
                Return mo_EmInc.Id
            End Get
        End Property

        ''' <summary>
        ''' Returns the live record, not a copy. UpdateIncList reads and changes it directly, for
        ''' example by setting Status to Deleted.
        ''' </summary>
        Friend ReadOnly Property EmInc() As clsEmInc
            Get
                Return mo_EmInc
            End Get
        End Property

        ''' <summary>
        ''' A one-way flag. Once True, UpdateIncList marks the matching record Deleted (or skips
        ''' adding a new one), and nothing here can undo it.
        ''' </summary>
        Public Property IsDeleted() As Boolean
            Get
                Return mb_IsDeleted
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    'You can only set Don't save to True.  If you set it to zero, there is 
                    'no way to know from the Employee object if you should save the EmInc 
                    'record or not.  The EmInc records are as follows.
                    '    Has Don't save = False          - always save this record
                    '    Has Don't save = True - not saved keep record from save list
                    '    Has Don't save = False          - always save this record
                    '    Has Don't save = False          - always save this record
                    '    Has Don't save = True - not saved keep record from save list
                    'If you set it to false, this won't do anything
                    mb_IsDeleted = Value
                End If
            End Set
        End Property


        ''' <summary>
        ''' The calculation type decides which field the single Rate value maps to. Hourly, Piece
        ''' and PercentOfSales use Rate; every other type uses Basis. For example, setting 15 on an
        ''' hourly income stores Rate 15, while a salary-style calculation would store Basis 15.
        ''' </summary>
        Public Property Rate() As Decimal
            Get
                Select Case mo_EmInc.Calculation
                    Case cEnum.IncCalculation.Hourly, cEnum.IncCalculation.Piece, cEnum.IncCalculation.PercentOfSales
                        Return mo_EmInc.Rate
                    Case Else
                        Return mo_EmInc.Basis
                End Select
            End Get
            Set(ByVal Value As Decimal)
                Select Case mo_EmInc.Calculation
                    Case cEnum.IncCalculation.Hourly, cEnum.IncCalculation.Piece, cEnum.IncCalculation.PercentOfSales
                        mo_EmInc.Rate = Value
                    Case Else
                        mo_EmInc.Basis = Value
                End Select
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Mirrors EmIncome for deductions. It holds a clsEmDed and its company deduction GUID until
    ''' UpdateDedList copies the edits into DedAL.
    ''' </summary>
    Public Class EmDeduction
        Private mb_IsDeleted As Boolean '  = True means that the EmInc record could be deleted
        Private mb_IsNew As Boolean = False  'true if the EmDed record is saved for the first time
        Private mo_EmDed As clsEmDed
        Private mi_IdEmDed As Integer
        Private ms_DedGUID As String

        ''' <summary>
        ''' Loads the saved record by Id, then reads the DedGUID of its company deduction through
        ''' the private GetGUID helper.
        ''' </summary>
        Public Sub New(ByVal Id As Integer)
            mo_EmDed = New clsEmDed(Id)
            ms_DedGUID = GetGUID(mo_EmDed.IdCoDed)
        End Sub

        ''' <summary>
        ''' The first argument is ignored. The record is built unsaved for company deduction
        ''' ai_IdCoDed.
        ''' </summary>
        Public Sub New(ByVal DUMMY As Integer, ByVal ai_IdCoDed As Integer)
            mo_EmDed = New clsEmDed(0, ai_IdCoDed)
            ms_DedGUID = GetGUID(mo_EmDed.IdCoDed)
        End Sub

        ''' <summary>
        ''' Resolves the GUID to an active company deduction. It reuses the employee's existing
        ''' aEmDed row for that deduction if there is one, and otherwise builds a new record. IsNew
        ''' is True either way.
        ''' </summary>
        Public Sub New(ByVal IdEm As Integer, ByVal DedGUID As String)
            'Called when adding a new Deduction.  ComboBox must contain Ded_GUID
            Dim lo_Cmd As OleDbCommand
            Dim li_IdCoDed As Integer
            Dim li_IdEmDed As Integer

            mb_IsNew = True

            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aCoDed WHERE DedGUID = ? AND Status = " & CStr(cEnum.Status.Active)
            lo_Cmd.Parameters.AddWithValue("DedGUID", If(DedGUID, ""))
            ' When no active deduction matches, ExecuteScalar gives Nothing, and CInt of Nothing
            ' is 0. In that case the lookup that follows searches for IdCoDed 0.
            If IsDBNull(lo_Cmd.ExecuteScalar) Then
                li_IdCoDed = 0
            Else
                li_IdCoDed = CInt(lo_Cmd.ExecuteScalar)
            End If

            ' The DedGUID parameter is removed because the same command object is reused for a
            ' query with no placeholders.
            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT Id FROM aEmDed WHERE IdEm = " & CStr(IdEm) & " AND IdCoDed = " & CStr(li_IdCoDed)
            If Not IsNothing(lo_Cmd.ExecuteScalar) Then
                li_IdEmDed = CInt(lo_Cmd.ExecuteScalar)
            Else
                li_IdEmDed = 0
            End If

            ' For example, if employee 12 already has an aEmDed row for company deduction 8, that
            ' row is reloaded instead of a second record being created.
            If li_IdEmDed > 0 Then
                mo_EmDed = New clsEmDed(li_IdEmDed)
            Else
                mo_EmDed = New clsEmDed(IdEm, li_IdCoDed)
            End If
            ms_DedGUID = DedGUID
        End Sub

        ''' <summary>
        ''' Reads the DedGUID for a company deduction Id. CStr turns the scalar result into a
        ''' string.
        ''' </summary>
        Private Function GetGUID(ByVal ai_Id As Integer) As String
            Dim lo_Cmd As New OleDbCommand

            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT DedGUID FROM aCoDed WHERE Id = " & CStr(ai_Id)
            Return CStr(lo_Cmd.ExecuteScalar)
        End Function

        Public ReadOnly Property IsNew() As Boolean
            Get
                Return mb_IsNew
            End Get
        End Property

        Public ReadOnly Property DedGUID() As String
            Get
                Return ms_DedGUID
            End Get
        End Property

        ''' <summary>
        ''' UpdateDedList compares this Id with DedAL entries to find the record to update.
        ''' </summary>
        Public ReadOnly Property EmDedId() As Integer
            Get
                Return mo_EmDed.Id
            End Get
        End Property

        Friend ReadOnly Property EmDed() As clsEmDed
            Get
                Return mo_EmDed
            End Get
        End Property

        ''' <summary>
        ''' A one-way flag, like EmIncome.IsDeleted. Setting it to False is ignored.
        ''' </summary>
        Public Property IsDeleted() As Boolean
            Get
                Return mb_IsDeleted
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    'You can only set Don't save to True.  If you set it to zero, there is 
                    'no way to know from the Employee object if you should save the EmDed 
                    'record or not.  The EmDed records are as follows.
                    '    Has Don't save = False          - always save this record
                    '    Has Don't save = True - not saved keep record from save list
                    '    Has Don't save = False          - always save this record
                    '    Has Don't save = False          - always save this record
                    '    Has Don't save = True - not saved keep record from save list
                    'If you set it to false, this won't do anything
                    mb_IsDeleted = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' The getter always returns Rate. The setter decides by calculation type whether the value
        ''' goes to Rate, to Basis, or is dropped. For example, 12.5 on a Fixed deduction falls to
        ''' Case Else and becomes Basis 12.5. On a Percent_Dp deduction, Rate and Basis are both set
        ''' to 0 and the value is dropped.
        ''' </summary>
        Public Property Rate() As Decimal
            Get
                Return mo_EmDed.Rate
            End Get
            Set(ByVal Value As Decimal)

                Select Case mo_EmDed.Calculation
                    Case cEnum.DedCalculation.Hourly, cEnum.DedCalculation.Percent, cEnum.DedCalculation.PercentAfterTax, cEnum.DedCalculation.PercentDeduction
                        mo_EmDed.Rate = Value

                    Case cEnum.DedCalculation.AgPercent
                        'the Ag Percent deduction is always percent of the last Fixed Ag deduction that came before it.
                        mo_EmDed.Rate = 0

                    Case cEnum.DedCalculation.Hourly_Dp, cEnum.DedCalculation.Hourly_J1, _
                         cEnum.DedCalculation.Hourly_J2, cEnum.DedCalculation.Hourly_J3, _
                         cEnum.DedCalculation.Percent_Dp, cEnum.DedCalculation.Percent_J1, _
                         cEnum.DedCalculation.Percent_J2, cEnum.DedCalculation.Percent_J3, _
                        cEnum.DedCalculation.MatchTips
                        'rate per hours goes in the basis, as does percent
                        mo_EmDed.Rate = 0
                        mo_EmDed.Basis = 0

                    ' These two types keep the value in Rate and force Basis to 0. Setting 1.25
                    ' therefore leaves Rate 1.25 and Basis 0.
                    Case cEnum.DedCalculation.OH_School, cEnum.DedCalculation.IN_County
                        mo_EmDed.Rate = Value
                        mo_EmDed.Basis = 0
                    Case Else
                        mo_EmDed.Basis = Value

                End Select
            End Set
        End Property
    End Class

#End Region

#Region "    Methods                "
    ''' <summary>
    ''' Both fixes act on mo_Em.IncAL, not on EmIncomeList. Run them after UpdateIncList if the list
    ''' edits should be included.
    ''' </summary>
    Public Sub AutoRateFix()
        'called from Employee form to set rates when pay frequency of employee changes
        'check for shift first so that the overtime differential will be calculated off the correct rate
        mo_Em.IncAL.ShiftFix()
        mo_Em.IncAL.OvertimeFix()
    End Sub

    Public Sub UpdateIncList()

        Dim loIncome As EmIncome
        Dim loEmInc As clsEmInc


        ' Entries flagged IsNew are added to IncAL once, unless deleted. The other entries are
        ' matched to IncAL by record Id (and by company income Id for unsaved records) and have
        ' Rate and Basis copied across.
        For Each loIncome In mo_EmIncomeList
            ' A new entry flagged deleted is never added to IncAL. Its own record is still marked
            ' Deleted, which matters when the constructor reused an existing aEmInc row.
            If loIncome.IsNew Then
                'add to the EmInc list
                'could also do this by comparing the id field to zero
                If loIncome.IsDeleted Then
                    loIncome.EmInc.Status = cEnum.Status.Deleted
                ElseIf Not mo_Em.IncAL.Contains(loIncome.EmInc) Then
                    mo_Em.IncAL.Add(loIncome.EmInc)
                End If
            Else
                For Each loEmInc In mo_Em.IncAL
                    'update the existing rates
                    If loEmInc.Id = loIncome.EmIncId AndAlso (loEmInc.Id <> 0 OrElse loEmInc.IdCoInc = loIncome.EmInc.IdCoInc) Then
                        ' Rate and Basis are both copied, because EmIncome.Rate may have written
                        ' to either one depending on the calculation type.
                        loEmInc.Rate = loIncome.EmInc.Rate
                        loEmInc.Basis = loIncome.EmInc.Basis
                        If loIncome.IsDeleted Then
                            loEmInc.Status = cEnum.Status.Deleted
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rate and Basis are copied onto DedAL entries whose record Id (and company deduction Id for
    ''' unsaved records) matches. Entries flagged IsNew are added to DedAL once, unless they are
    ''' deleted.
    ''' </summary>
    Public Sub UpdateDedList()

        Dim loDeduction As EmDeduction
        Dim loEmDed As clsEmDed

        For Each loDeduction In mo_EmDeductionList
            If loDeduction.IsNew Then
                If loDeduction.IsDeleted Then
                    ' Same rule as for incomes: a new deduction flagged deleted is marked Deleted
                    ' on its own record but is never added to DedAL.
                    loDeduction.EmDed.Status = cEnum.Status.Deleted
                ElseIf Not mo_Em.DedAL.Contains(loDeduction.EmDed) Then
                    mo_Em.DedAL.Add(loDeduction.EmDed)
                End If
            Else
                For Each loEmDed In mo_Em.DedAL
                    'update the existing rates
                    If loEmDed.Id = loDeduction.EmDedId AndAlso (loEmDed.Id <> 0 OrElse loEmDed.IdCoDed = loDeduction.EmDed.IdCoDed) Then
                        loEmDed.Rate = loDeduction.EmDed.Rate
                        loEmDed.Basis = loDeduction.EmDed.Basis
                        If loDeduction.IsDeleted Then
                            loEmDed.Status = cEnum.Status.Deleted
                        End If
                    End If
                Next
            End If
        Next

    End Sub

#End Region

#Region "    Public Properties       "
    '========================================================================
    '========================================================================   
    '   P U B L I C   P R O P E R T I E S
    '========================================================================
    '========================================================================
    Public ReadOnly Property Id() As Integer
        Get
            Return mo_Em.Id
        End Get
    End Property

    Public Property EmGUID() As String
        Get
            Return mo_Em.EmGUID
        End Get
        Set(ByVal Value As String)
            mo_Em.EmGUID = Value
        End Set
    End Property

    ''' <summary>
    ''' Only Active and Inactive are exposed. Any other stored status reads as Active, and any other
    ''' value written is stored as Active.
    ''' </summary>
    Public Property Status() As ppxEnum.Status
        Get
            Select Case mo_Em.Status
                Case cEnum.Status.Active
                    Return ppxEnum.Status.Active
                Case cEnum.Status.Inactive
                    Return ppxEnum.Status.Inactive
                Case Else
                    Return ppxEnum.Status.Active
            End Select
        End Get
        Set(ByVal Value As ppxEnum.Status)

            Select Case Value
                Case ppxEnum.Status.Active
                    mo_Em.Status = cEnum.Status.Active
                Case ppxEnum.Status.Inactive
                    mo_Em.Status = cEnum.Status.Inactive
                Case Else
                    mo_Em.Status = cEnum.Status.Active
            End Select

        End Set
    End Property

    ''' <summary>
    ''' Only this setter enforces the 10-character limit. For example, "EMP-000012345" is stored as
    ''' "EMP-000012". Numbers generated by the constructors are passed to clsEm without this cut.
    ''' </summary>
    Public Property Number() As String
        Get
            Return mo_Em.EmNumber
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 10 characters
            If Value.Length > 10 Then
                mo_Em.EmNumber = Value.Substring(0, 10)
            Else
                mo_Em.EmNumber = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Applies the same FormatString normalization as the SSAN constructor, so values saved here
    ''' can be found by that lookup later.
    ''' </summary>
    Public Property SSAN() As String
        Get
            Return mo_Em.SSAN
        End Get
        Set(ByVal Value As String)
            mo_Em.SSAN = cGen.FormatString(Value, cEnum.ValidateDataType.SSAN, False)
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return mo_Em.Notes
        End Get
        Set(ByVal Value As String)
            mo_Em.Notes = Value
        End Set
    End Property

    ''' <summary>
    ''' Name parts are cut to fixed widths: 5 for Prefix and Suffix, and 25 for First, Middle and
    ''' Last.
    ''' </summary>
    Public Property Prefix() As String
        Get
            Return mo_Em.Name.Prefix
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 5 characters
            If Value.Length > 5 Then
                mo_Em.Name.Prefix = Value.Substring(0, 5)
            Else
                mo_Em.Name.Prefix = Value
            End If
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return mo_Em.Name.First
        End Get
        Set(ByVal Value As String)
            ' For example, a 30-character first name keeps only its first 25 characters.
            If Value.Length > 25 Then
                mo_Em.Name.First = Value.Substring(0, 25)
            Else
                mo_Em.Name.First = Value
            End If
        End Set
    End Property

    Public Property MiddleName() As String
        Get
            Return mo_Em.Name.Middle
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 25 characters
            If Value.Length > 25 Then
                mo_Em.Name.Middle = Value.Substring(0, 25)
            Else
                mo_Em.Name.Middle = Value
            End If
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return mo_Em.Name.Last
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 25 characters
            If Value.Length > 25 Then
                mo_Em.Name.Last = Value.Substring(0, 25)
            Else
                mo_Em.Name.Last = Value
            End If
        End Set
    End Property

    Public Property Suffix() As String
        Get
            Return mo_Em.Name.Suffix
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 5 characters
            If Value.Length > 5 Then
                mo_Em.Name.Suffix = Value.Substring(0, 5)
            Else
                mo_Em.Name.Suffix = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Address lines are cut to 30 characters, City to 20 and State to 2.
    ''' </summary>
    Public Property Street1() As String
        Get
            Return mo_Em.Address.Street1
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 30 characters
            If Value.Length > 30 Then
                mo_Em.Address.Street1 = Value.Substring(0, 30)
            Else
                mo_Em.Address.Street1 = Value
            End If
        End Set
    End Property

    Public Property Street2() As String
        Get
            Return mo_Em.Address.Street2
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 30 characters
            If Value.Length > 30 Then
                mo_Em.Address.Street2 = Value.Substring(0, 30)
            Else
                mo_Em.Address.Street2 = Value
            End If
        End Set
    End Property

    Public Property City() As String
        Get
            Return mo_Em.Address.City
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 20 characters
            If Value.Length > 20 Then
                mo_Em.Address.City = Value.Substring(0, 20)
            Else
                mo_Em.Address.City = Value
            End If
        End Set
    End Property

    Public Property State() As String
        Get
            Return mo_Em.Address.State
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 2 characters
            If Value.Length > 2 Then
                mo_Em.Address.State = Value.Substring(0, 2)
            Else
                mo_Em.Address.State = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty input is formatted first and the result is then cut to 10 characters. An empty
    ''' string skips formatting and stores "".
    ''' </summary>
    Public Property PostalCode() As String
        Get
            Return mo_Em.Address.PostalCode
        End Get
        Set(ByVal Value As String)
            Dim lsValue As String

            If Value.Length > 0 Then
                lsValue = cGen.FormatString(Value, cEnum.ValidateDataType.PostalCode, False)
            Else
                lsValue = ""
            End If

            If lsValue.Length > 10 Then
                mo_Em.Address.PostalCode = lsValue.Substring(0, 10)
            Else
                mo_Em.Address.PostalCode = lsValue
            End If
        End Set
    End Property

    Public Property IncludeCountry() As Boolean
        Get
            Return mo_Em.Address.IncludeCountry
        End Get
        Set(ByVal Value As Boolean)
            mo_Em.Address.IncludeCountry = Value
        End Set
    End Property

    ''' <summary>
    ''' Country text is cut to 30 characters. IncludeCountry is stored separately and is not changed
    ''' here.
    ''' </summary>
    Public Property Country() As String
        Get
            Return mo_Em.Address.Country
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 30 characters
            If Value.Length > 30 Then
                mo_Em.Address.Country = Value.Substring(0, 30)
            Else
                mo_Em.Address.Country = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' The phone fields (home, emergency and mobile) each keep at most 16 characters.
    ''' </summary>
    Public Property HomePhone() As String
        Get
            Return mo_Em.HomePhone
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 16 characters
            If Value.Length > 16 Then
                mo_Em.HomePhone = Value.Substring(0, 16)
            Else
                mo_Em.HomePhone = Value
            End If
        End Set
    End Property

    Public Property SpouseName() As String
        Get
            Return mo_Em.SpouseName
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 20 characters
            If Value.Length > 20 Then
                mo_Em.SpouseName = Value.Substring(0, 20)
            Else
                mo_Em.SpouseName = Value
            End If
        End Set
    End Property

    Public Property EmergencyPhone() As String
        Get
            Return mo_Em.EmergencyPhone
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 16 characters
            If Value.Length > 16 Then
                mo_Em.EmergencyPhone = Value.Substring(0, 16)
            Else
                mo_Em.EmergencyPhone = Value
            End If

        End Set
    End Property

    Public Property ContactName() As String
        Get
            Return mo_Em.ContactName
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 20 characters
            If Value.Length > 20 Then
                mo_Em.ContactName = Value.Substring(0, 20)
            Else
                mo_Em.ContactName = Value
            End If

        End Set
    End Property

    Public Property MobilePhone() As String
        Get
            Return mo_Em.MobilePhone
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 16 characters
            If Value.Length > 16 Then
                mo_Em.MobilePhone = Value.Substring(0, 16)
            Else
                mo_Em.MobilePhone = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' The email address is cut to 50 characters with no check of its format.
    ''' </summary>
    Public Property EmailAddress() As String
        Get
            Return mo_Em.EMailAddress
        End Get
        Set(ByVal Value As String)
            'truncate the Employee to 50 characters
            If Value.Length > 50 Then
                mo_Em.EMailAddress = Value.Substring(0, 50)
            Else
                mo_Em.EMailAddress = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' The stored single-letter codes are translated. "M" and "F" map to Male and Female, and any
    ''' other stored value, including "", reads as Unknown. Writing Unknown stores "".
    ''' </summary>
    Public Property Sex() As ppxEnum.Sex
        Get
            Dim lsSex As String

            lsSex = mo_Em.Sex
            Select Case lsSex
                Case "M" : Return ppxEnum.Sex.Male
                Case "F" : Return ppxEnum.Sex.Female
                Case Else : Return ppxEnum.Sex.Unknown
            End Select
        End Get
        Set(ByVal Value As ppxEnum.Sex)
            Select Case Value
                Case ppxEnum.Sex.Male : mo_Em.Sex = "M"
                Case ppxEnum.Sex.Female : mo_Em.Sex = "F"
                Case Else : mo_Em.Sex = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Race is free text cut to 16 characters.
    ''' </summary>
    Public Property Race() As String
        Get
            Return mo_Em.Race
        End Get
        Set(ByVal Value As String)

            If Value.Length > 16 Then
                mo_Em.Race = Value.Substring(0, 16)
            Else
                mo_Em.Race = Value
            End If

        End Set
    End Property

    Public Property DateOfBirth() As Date
        Get
            Return mo_Em.DateOfBirth
        End Get
        Set(ByVal Value As Date)
            mo_Em.DateOfBirth = Value
        End Set
    End Property

    ''' <summary>
    ''' JobTitle and Badge are each cut to 30 characters.
    ''' </summary>
    Public Property JobTitle() As String
        Get
            Return mo_Em.JobTitle
        End Get
        Set(ByVal Value As String)
            If Value.Length > 30 Then
                mo_Em.JobTitle = Value.Substring(0, 30)
            Else
                mo_Em.JobTitle = Value
            End If

        End Set
    End Property

    Public Property Badge() As String
        Get
            Return mo_Em.Badge
        End Get
        Set(ByVal Value As String)

            If Value.Length > 30 Then
                mo_Em.Badge = Value.Substring(0, 30)
            Else
                mo_Em.Badge = Value
            End If
        End Set
    End Property

    Public Property DateHired() As Date
        Get
            Return mo_Em.DateHired
        End Get
        Set(ByVal Value As Date)
            mo_Em.DateHired = Value
        End Set
    End Property

    Public Property DateRehired() As Date
        Get
            Return mo_Em.DateRehired
        End Get
        Set(ByVal Value As Date)
            mo_Em.DateRehired = Value
        End Set
    End Property

    Public Property DateOfLastEvaluation() As Date
        Get
            Return mo_Em.DateEval
        End Get
        Set(ByVal Value As Date)
            mo_Em.DateEval = Value
        End Set
    End Property

    Public Property DateOfLastRaise() As Date
        Get
            Return mo_Em.DateRaise
        End Get
        Set(ByVal Value As Date)
            mo_Em.DateRaise = Value
        End Set
    End Property

    ''' <summary>
    ''' IsTerminated and DateTerminated are stored independently. Neither setter changes the other
    ''' or Status.
    ''' </summary>
    Public Property IsTerminated() As Boolean
        Get
            Return mo_Em.IsTerminated
        End Get
        Set(ByVal Value As Boolean)
            mo_Em.IsTerminated = Value
        End Set
    End Property

    Public Property DateTerminated() As Date
        Get
            Return mo_Em.DateTerminated
        End Get
        Set(ByVal Value As Date)
            mo_Em.DateTerminated = Value
        End Set
    End Property

    ''' <summary>
    ''' The termination reason is cut to 30 characters.
    ''' </summary>
    Public Property ReasonForTermnation() As String
        Get
            Return mo_Em.TerminationReason
        End Get
        Set(ByVal Value As String)

            'truncate the Employee to 30 characters
            If Value.Length > 30 Then
                mo_Em.TerminationReason = Value.Substring(0, 30)
            Else
                mo_Em.TerminationReason = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Each cEnum frequency maps to the ppxEnum member of the same name. A stored value outside the
    ''' seven listed returns lFreq, which is never assigned, so it holds the default value of
    ''' ppxEnum.Frequency.
    ''' </summary>
    Public Property Frequency() As ppxEnum.Frequency
        Get
            'Declare Return Value so that no error is generated
            Dim lFreq As ppxEnum.Frequency
            Select Case mo_Em.Frequency
                Case cEnum.Frequency.Weekly : Return ppxEnum.Frequency.Weekly
                Case cEnum.Frequency.Biweekly : Return ppxEnum.Frequency.Biweekly
                Case cEnum.Frequency.Semimonthly : Return ppxEnum.Frequency.Semimonthly
                Case cEnum.Frequency.Monthly : Return ppxEnum.Frequency.Monthly
                Case cEnum.Frequency.Quarterly : Return ppxEnum.Frequency.Quarterly
                Case cEnum.Frequency.Semiannually : Return ppxEnum.Frequency.Semiannually
                Case cEnum.Frequency.Annually : Return ppxEnum.Frequency.Annually
            End Select
            Return lFreq
        End Get
        Set(ByVal Value As ppxEnum.Frequency)
            ' A value outside the seven listed frequencies leaves mo_Em.Frequency unchanged.
            Select Case Value
                Case ppxEnum.Frequency.Weekly : mo_Em.Frequency = cEnum.Frequency.Weekly
                Case ppxEnum.Frequency.Biweekly : mo_Em.Frequency = cEnum.Frequency.Biweekly
                Case ppxEnum.Frequency.Semimonthly : mo_Em.Frequency = cEnum.Frequency.Semimonthly
                Case ppxEnum.Frequency.Monthly : mo_Em.Frequency = cEnum.Frequency.Monthly
                Case ppxEnum.Frequency.Quarterly : mo_Em.Frequency = cEnum.Frequency.Quarterly
                Case ppxEnum.Frequency.Semiannually : mo_Em.Frequency = cEnum.Frequency.Semiannually
                Case ppxEnum.Frequency.Annually : mo_Em.Frequency = cEnum.Frequency.Annually
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the department by title through clsCoJob. A title that resolves to Id 0 is
    ''' ignored, so the current IdDp stays.
    ''' </summary>
    Public Property DefaultDepartment() As String
        Get
            Return clsCoJob.GetTitle(mo_Em.IdDp, cEnum.JobType.Department)

        End Get
        Set(ByVal Value As String)
            Dim li_Id As Integer

            li_Id = clsCoJob.GetIdFromTitle(Value, cEnum.JobType.Department)
            If li_Id <> 0 Then
                mo_Em.IdDp = li_Id
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike DefaultDepartment, this writes the Id directly with no lookup or check.
    ''' </summary>
    Public Property IdDp() As Integer
        Get
            Return mo_Em.IdDp
        End Get
        Set(ByVal Value As Integer)
            mo_Em.IdDp = Value
        End Set
    End Property

    ''' <summary>
    ''' The job code title is resolved through clsCoJob, and unknown titles (Id 0) leave IdJ1 as it
    ''' is.
    ''' </summary>
    Public Property DefaultJobCode() As String
        Get
            Return clsCoJob.GetTitle(mo_Em.IdJ1, cEnum.JobType.JobCode)

        End Get
        Set(ByVal Value As String)
            Dim li_Id As Integer

            li_Id = clsCoJob.GetIdFromTitle(Value, cEnum.JobType.JobCode)
            If li_Id <> 0 Then
                mo_Em.IdJ1 = li_Id
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same title lookup as DefaultJobCode, applied to IdJ2 with the JobClass type.
    ''' </summary>
    Public Property DefaultJobClass() As String
        Get
            Return clsCoJob.GetTitle(mo_Em.IdJ2, cEnum.JobType.JobClass)

        End Get
        Set(ByVal Value As String)
            Dim li_Id As Integer

            li_Id = clsCoJob.GetIdFromTitle(Value, cEnum.JobType.JobClass)
            If li_Id <> 0 Then
                mo_Em.IdJ2 = li_Id
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same title lookup, applied to IdJ3 with the JobCategory type.
    ''' </summary>
    Public Property DefaultJobCategory() As String
        Get
            Return clsCoJob.GetTitle(mo_Em.IdJ3, cEnum.JobType.JobCategory)

        End Get
        Set(ByVal Value As String)
            Dim li_Id As Integer

            li_Id = clsCoJob.GetIdFromTitle(Value, cEnum.JobType.JobCategory)
            If li_Id <> 0 Then
                mo_Em.IdJ3 = li_Id
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds a new single-table DataSet from IncAL on every read. Every IncAL entry is included,
    ''' whatever its Status, and overtime and shift incomes are not filtered out. The Id column
    ''' holds the company income Id, not the record Id.
    ''' </summary>
    Public ReadOnly Property Incomes() As DataSet
        Get
            Dim lo_EmInc As clsEmInc
            Dim lo_NewRow As DataRow


            Dim lo_IncomesTable As DataTable = New DataTable("Income")
            ' Column types are resolved by name, so the Rate column is Decimal to match the Rate
            ' and Basis fields.
            lo_IncomesTable.Columns.Add(New DataColumn("Id", System.Type.GetType("System.Int32")))
            lo_IncomesTable.Columns.Add(New DataColumn("Title", System.Type.GetType("System.String")))
            lo_IncomesTable.Columns.Add(New DataColumn("Calculation", System.Type.GetType("System.Int32")))
            lo_IncomesTable.Columns.Add(New DataColumn("Rate", System.Type.GetType("System.Decimal")))

            Dim lo_IncomesDS As DataSet = New DataSet
            lo_IncomesDS.Tables.Add(lo_IncomesTable)

            For Each lo_EmInc In mo_Em.IncAL
                lo_NewRow = lo_IncomesTable.NewRow
                lo_NewRow.Item("Id") = lo_EmInc.IdCoInc
                lo_NewRow.Item("Title") = lo_EmInc.Title
                lo_NewRow.Item("Calculation") = lo_EmInc.Calculation
                ' Hourly, Piece, PercentOfSales and HourlyNoCount report Rate, and all other types
                ' report Basis. For example, an hourly income of 18.50 appears as 18.50.
                Select Case lo_EmInc.Calculation
                    Case cEnum.IncCalculation.Hourly, cEnum.IncCalculation.Piece, _
                            cEnum.IncCalculation.PercentOfSales, cEnum.IncCalculation.HourlyNoCount
                        lo_NewRow.Item("Rate") = lo_EmInc.Rate
                    Case Else
                        lo_NewRow.Item("Rate") = lo_EmInc.Basis
                End Select
                lo_IncomesTable.Rows.Add(lo_NewRow)

            Next
            Return lo_IncomesDS
        End Get
    End Property

    ''' <summary>
    ''' Lists only DedAL entries marked TaxDed.Tax, in a new DataSet with a table named "Tax". The
    ''' Id column holds the company deduction Id.
    ''' </summary>
    Public ReadOnly Property Taxes() As DataSet
        Get
            Dim lo_EmDed As clsEmDed
            Dim lo_NewRow As DataRow


            Dim lo_TaxesTable As DataTable = New DataTable("Tax")
            lo_TaxesTable.Columns.Add(New DataColumn("Id", System.Type.GetType("System.Int32")))
            lo_TaxesTable.Columns.Add(New DataColumn("Title", System.Type.GetType("System.String")))
            lo_TaxesTable.Columns.Add(New DataColumn("Calculation", System.Type.GetType("System.Int32")))
            lo_TaxesTable.Columns.Add(New DataColumn("Rate", System.Type.GetType("System.Decimal")))

            Dim lo_TaxesDS As DataSet = New DataSet
            lo_TaxesDS.Tables.Add(lo_TaxesTable)

            For Each lo_EmDed In mo_Em.DedAL
                If lo_EmDed.TaxDed = cEnum.TaxDed.Tax Then
                    lo_NewRow = lo_TaxesTable.NewRow
                    lo_NewRow.Item("Id") = lo_EmDed.IdCoDed
                    lo_NewRow.Item("Title") = lo_EmDed.Title
                    lo_NewRow.Item("Calculation") = lo_EmDed.Calculation
                    ' Percent-style and per-unit calculations report Rate. Fixed, Annual and
                    ' Variable report Basis, and every other type reports 0 even if Rate or Basis
                    ' has a value.
                    Select Case lo_EmDed.Calculation
                        Case cEnum.DedCalculation.Hourly, cEnum.DedCalculation.IN_County, _
                                cEnum.DedCalculation.OH_School, cEnum.DedCalculation.Percent, _
                                cEnum.DedCalculation.Piece, cEnum.DedCalculation.PercentAfterTax, _
                                cEnum.DedCalculation.PercentDeduction
                            lo_NewRow.Item("Rate") = lo_EmDed.Rate
                        Case cEnum.DedCalculation.Fixed, cEnum.DedCalculation.Annual, cEnum.DedCalculation.Variable
                            lo_NewRow.Item("Rate") = lo_EmDed.Basis
                        Case Else
                            lo_NewRow.Item("Rate") = 0
                    End Select
                    lo_TaxesTable.Rows.Add(lo_NewRow)
                End If
            Next
            Return lo_TaxesDS
        End Get
    End Property

    ''' <summary>
    ''' Lists only DedAL entries marked TaxDed.Deduction, using the same Rate-column rules as Taxes
    ''' but a table named "Deduction".
    ''' </summary>
    Public ReadOnly Property Deductions() As DataSet
        Get
            Dim lo_EmDed As clsEmDed
            Dim lo_NewRow As DataRow

            Dim lo_DeductionsTable As DataTable = New DataTable("Deduction")
            lo_DeductionsTable.Columns.Add(New DataColumn("Id", System.Type.GetType("System.Int32")))
            lo_DeductionsTable.Columns.Add(New DataColumn("Title", System.Type.GetType("System.String")))
            lo_DeductionsTable.Columns.Add(New DataColumn("Calculation", System.Type.GetType("System.Int32")))
            lo_DeductionsTable.Columns.Add(New DataColumn("Rate", System.Type.GetType("System.Decimal")))

            Dim lo_DeductionsDS As DataSet = New DataSet
            lo_DeductionsDS.Tables.Add(lo_DeductionsTable)

            For Each lo_EmDed In mo_Em.DedAL
                If lo_EmDed.TaxDed = cEnum.TaxDed.Deduction Then
                    lo_NewRow = lo_DeductionsTable.NewRow
                    lo_NewRow.Item("Id") = lo_EmDed.IdCoDed
                    lo_NewRow.Item("Title") = lo_EmDed.Title
                    lo_NewRow.Item("Calculation") = lo_EmDed.Calculation
                    Select Case lo_EmDed.Calculation
                        Case cEnum.DedCalculation.Hourly, cEnum.DedCalculation.IN_County, _
                                cEnum.DedCalculation.OH_School, cEnum.DedCalculation.Percent, _
                                cEnum.DedCalculation.Piece, cEnum.DedCalculation.PercentAfterTax, _
                                cEnum.DedCalculation.PercentDeduction
                            lo_NewRow.Item("Rate") = lo_EmDed.Rate
                        Case cEnum.DedCalculation.Fixed, cEnum.DedCalculation.Annual, cEnum.DedCalculation.Variable
                            lo_NewRow.Item("Rate") = lo_EmDed.Basis
                        Case Else
                            lo_NewRow.Item("Rate") = 0
                    End Select
                    lo_DeductionsTable.Rows.Add(lo_NewRow)
                End If
            Next
            Return lo_DeductionsDS
        End Get
    End Property

    ''' <summary>
    ''' Returns the live list, so callers can add or flag entries in place. Assigning a new list
    ''' replaces what UpdateIncList will process.
    ''' </summary>
    Public Property EmIncomeList() As List(Of EmIncome)
        Get
            Return mo_EmIncomeList
        End Get
        Set(ByVal value As List(Of EmIncome))
            mo_EmIncomeList = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live deduction list. A list assigned here is the one UpdateDedList later walks.
    ''' </summary>
    Public Property EmDeductionList() As List(Of EmDeduction)
        Get
            Return mo_EmDeductionList
        End Get
        Set(ByVal value As List(Of EmDeduction))
            mo_EmDeductionList = value
        End Set
    End Property

#End Region

#Region "    Private Variables      "
    ''' <summary>
    ''' Set by every constructor, and dereferenced by all instance members and nested-list syncing.
    ''' </summary>
    Private mo_Em As clsEm
    ''' <summary>
    ''' Starts empty. Only the EmGUID constructor and the (DUMMY1, DUMMY2) constructor fill it,
    ''' unless a caller assigns or adds entries.
    ''' </summary>
    Private mo_EmIncomeList As New List(Of EmIncome)
    ''' <summary>
    ''' Holds only TaxDed.Deduction entries when the constructors fill it. Taxes are never placed
    ''' here.
    ''' </summary>
    Private mo_EmDeductionList As New List(Of EmDeduction)

#End Region


End Class
