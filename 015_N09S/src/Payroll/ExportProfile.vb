' Holds the export setup for one accounting package, chosen by the ExIdentifier passed to the
' constructor. The constructor sets the debit and credit labels, the account caption, the default
' output file, extension and program, and the settings section. The load methods fill four
' clsExAccount lists from the company database, one per category: alPy for Cash, alDpoTax for
' Check, alDpoDed for DedLiab and alPa for Payroll. Save writes those lists back, so a list must
' be loaded or assigned before Save has anything to store. During an export, LookupAccountName
' reads one mapped account directly from aExAccount, and RecordMissingAccount collects unmapped
' items with this profile's debit or credit label. All queries use
' AppSession.AppCompany.Connection; the ExecuteScalar calls need it open, while DataAdapter.Fill
' opens and closes a closed connection by itself.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.IO
Imports AccountModels

Namespace Payroll
''' <summary>
''' One instance serves one package. The account lists are handed out by reference through the
''' properties below, so rows that callers edit through PyAccounts and the others are exactly what
''' Save later writes or deletes.
''' </summary>
Friend Class ExportProfile
    ''' <summary>
    ''' Drives every per-package branch in this class: the constructor's texts, the help topics, the
    ''' choice of load routine and the owner identifier given to each clsExAccount that is built.
    ''' Changing it later through Identifier does not redo the constructor's choices.
    ''' </summary>
    Private _identifier As ExIdentifier
    ''' <summary>
    ''' _debit and _credit are the side labels that RecordMissingAccount puts on each missing entry.
    ''' Most packages use Debit and Credit, some use Expense with Income, and one uses Expense with
    ''' Liability.
    ''' </summary>
    Private _debit As String
    Private _credit As String
    Private _accountText As String
    ''' <summary>
    ''' _defaultFile, _defaultRun and _defaultExtension are only handed out through read-only
    ''' properties; nothing in this class opens, writes or runs those paths.
    ''' </summary>
    Private _defaultFile As String
    Private _defaultRun As String
    Private _defaultExtension As String
    Private _fileDescription As String
    ''' <summary>
    ''' Section name for ReadExportSetting and WriteExportSetting. Each constructor branch gives a
    ''' distinct key, so packages that share a default file or labels still keep separate settings.
    ''' </summary>
    Private sRegistryKey As String
    ''' <summary>
    ''' Each list holds clsExAccount rows for one category, in the order the load queries return
    ''' them. The load routines clear and rebuild a list in place, and Save walks it in that same
    ''' order.
    ''' </summary>
    Private alPy As New ArrayList
    Private alDpoTax As New ArrayList
    Private alDpoDed As New ArrayList
    Private alPa As New ArrayList
    ''' <summary>
    ''' Filled only by RecordMissingAccount, with at most one clsExMissingAccount per combination of
    ''' category, family and item Id.
    ''' </summary>
    Private alMissingAccount As New ArrayList
    ''' <summary>
    ''' Each dirty flag pairs with the list of the same category. This class only clears them, after
    ''' a load or a save; setting one to True is left to callers through the IsDirty properties.
    ''' </summary>
    Private _isDirty_Py As Boolean
    Private _isDirty_DpoTax As Boolean
    Private _isDirty_DpoDed As Boolean
    Private _isDirty_Pa As Boolean

    ' --------------------------------------------------------------------------
    ' Constructor
    ' --------------------------------------------------------------------------
    Friend Sub New(ByVal iIdentifier As ExIdentifier)
        _identifier = iIdentifier
        ' There is no Case Else. Identifiers without a branch here, such as None, Employee and
        ' Recipient (which the help methods know of), leave every text field and sRegistryKey as
        ' Nothing.
        Select Case _identifier
            Case ExIdentifier.Business
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Business! Account"
                ' This path is built from the directory of the running executable, so the default
                ' file moves with the installation rather than pointing to a fixed folder.
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\w09-ck.rpt"
                ' An empty string, not Nothing, is stored when the package has no default program.
                ' The read-only properties return it unchanged.
                _defaultRun = ""
                _defaultExtension = "rpt"
                _fileDescription = "Check Files"
                sRegistryKey = "Export:Business"
            Case ExIdentifier.Charter
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Charter Account"
                ' This branch and a few others use fixed absolute paths instead of the
                ' executable's directory, for both the output file and the program to run.
                _defaultFile = "C:\charter\pcpgl.fil"
                _defaultRun = "C:\charter\gl.exe"
                _defaultExtension = "fil"
                _fileDescription = "Charter Import Files"
                sRegistryKey = "Export:Charter"
            Case ExIdentifier.ComputFloor
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Comp-U-Floor Account"
                _defaultFile = "C:\Program Files\Comp-U-Floor for Windows\Payroll.flt"
                _defaultRun = "C:\Program Files\Comp-U-Floor for Windows\Comp-U-Floor.exe"
                _defaultExtension = "flt"
                _fileDescription = "Comp-U-Floor Import Files"
                sRegistryKey = "Export:Comp-U-Floor"
            Case ExIdentifier.CustomExport
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.dat"
                _defaultRun = ""
                _defaultExtension = "dat"
                _fileDescription = "Custom Export Files"
                sRegistryKey = "Export:Custom"
            Case ExIdentifier.ExportCaltaNorSolutions
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\glexport.txt"
                _defaultRun = ""
                _defaultExtension = "txt"
                _fileDescription = "C-Store Books GL Export Files"
                sRegistryKey = "Export:CaltaNorSolutions"
            Case ExIdentifier.ExportExpand
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.dat"
                _defaultRun = ""
                _defaultExtension = "dat"
                _fileDescription = "Universal Export Files"
                sRegistryKey = "Export:Expand"
            Case ExIdentifier.GeneralLedger
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "General Ledger Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\ledger.rpt"
                _defaultRun = ""
                _defaultExtension = "dat"
                _fileDescription = "Report Files"
                ' The two ledger branches use a Report prefix instead of Export. Their settings
                ' are therefore kept apart from the export packages even though the same Read and
                ' Write methods serve both.
                sRegistryKey = "Report:GeneralLedger"
            Case ExIdentifier.GLDepartment
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "General Ledger Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\ledger.rpt"
                _defaultRun = ""
                _defaultExtension = "dat"
                _fileDescription = "Report Files"
                sRegistryKey = "Report:GLDept"
            Case ExIdentifier.Juris
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\Juris.dat"
                _defaultRun = ""
                _defaultExtension = "dat"
                _fileDescription = "Juris Export Files"
                sRegistryKey = "Export:Juris"
            Case ExIdentifier.Money
                ' Here and in one other branch the sides are labelled Expense and Income. Every
                ' debit-side or credit-side missing entry recorded by this profile carries these
                ' words instead of Debit and Credit.
                _debit = "Expense"
                _credit = "Income"
                _accountText = "Money Category/Class"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.qif"
                _defaultRun = ""
                _defaultExtension = "qif"
                _fileDescription = "Microsoft Money Import Files"
                sRegistryKey = "Export:Money"
            Case ExIdentifier.MoneyManager
                _debit = "Expense"
                _credit = "Income"
                _accountText = "Money Manager Account"
                ' AppSession.AppCompany must already be set, because the file name comes from the open
                ' database. For example, a database at D:\Data\Payroll01.mdb gives C:\Program
                ' Files\msi\connect\Payroll01.mmf.
                _defaultFile = "C:\Program Files\msi\connect\" & Path.GetFileNameWithoutExtension(AppSession.AppCompany.Database) & ".mmf"
                _defaultRun = ""
                _defaultExtension = "mmf"
                _fileDescription = "Money Manager Import Files"
                sRegistryKey = "Export:MoneyManager"
            Case ExIdentifier.Peachtree
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Peachtree Account"
                _defaultFile = "C:\Peachw\payroll.csv"
                _defaultRun = "C:\Peachw\Peachw.exe"
                _defaultExtension = "csv"
                _fileDescription = "Peachtree Import Files"
                sRegistryKey = "Export:Peachtree"
            Case ExIdentifier.Prophet21_Acclaim
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Prophet 21-Acclaim Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\PRProchk.flt"
                _defaultRun = ""
                _defaultExtension = "flt"
                _fileDescription = "Prophet 21-Acclaim Import Files"
                sRegistryKey = "Export:P21Acclaim"
            Case ExIdentifier.QuickBooks
                _debit = "Expense"
                ' The credit side is labelled Liability here. A missing Deduction, SubTotal or Net
                ' Pay entry recorded under this profile is therefore tagged Liability.
                _credit = "Liability"
                _accountText = "QuickBooks Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.iif"
                _defaultRun = "C:\Program Files\Intuit\QuickBooks\qbw32.exe"
                _defaultExtension = "iif"
                _fileDescription = "QuickBooks Import Files"
                sRegistryKey = "Export:QuickBooks"
            Case ExIdentifier.Quicken
                _debit = "Expense"
                _credit = "Income"
                _accountText = "Quicken Category/Class"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\payroll.qif"
                _defaultRun = "C:\Program Files\Quicken\qw.exe"
                _defaultExtension = "qif"
                _fileDescription = "Quicken Import Files"
                sRegistryKey = "Export:Quicken"
            Case ExIdentifier.SoftwareTechnology
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Tabs3 General Ledger Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\glspen.dta"
                _defaultRun = ""
                _defaultExtension = "dta"
                _fileDescription = "Tab3 General Ledger Import Files"
                ' This key and the two GLS keys below differ, even though all three branches share
                ' the same default file and extension, so each keeps its own saved settings.
                sRegistryKey = "Export:STIDetail"
            Case ExIdentifier.GenericGLS_Summary
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Generic GLS Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\glspen.dta"
                _defaultRun = ""
                _defaultExtension = "dta"
                _fileDescription = "Generic GLS Import Files"
                sRegistryKey = "Export:STISummary"
            Case ExIdentifier.GenericGLS_Detail
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Generic GLS Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\glspen.dta"
                _defaultRun = ""
                _defaultExtension = "dta"
                _fileDescription = "Generic GLS Import Files"
                sRegistryKey = "Export:GenericGLSDetail"
            Case ExIdentifier.YesICan
                _debit = "Debit"
                _credit = "Credit"
                _accountText = "Yes! I Can Account"
                _defaultFile = Path.GetDirectoryName(Application.ExecutablePath) & "\w09-ck.rpt"
                _defaultRun = ""
                _defaultExtension = "rpt"
                _fileDescription = "Check Files"
                sRegistryKey = "Export:YesICan"
        End Select
    End Sub

#Region "Public Methods"
    ' --------------------------------------------------------------------------
    ' Save modified collections of accounts
    ' --------------------------------------------------------------------------
    Public Sub Save()
        ' All four blocks apply the same rule to each row. A row with an account is saved. A row
        ' whose account is empty is deleted only if it has a nonzero Id. A row with an empty
        ' account and Id 0 is skipped without any database call.
        If alPy.Count > 0 Then
            For Each cExAccount_iCur As clsExAccount In alPy
                If cExAccount_iCur.Account <> "" Then
                    cExAccount_iCur.Save()
                Else
                    ' A nonzero Id is the only condition for Delete. Blanking a row's account and
                    ' then calling Save is therefore how a stored mapping is removed.
                    If cExAccount_iCur.Id <> 0 Then
                        cExAccount_iCur.Delete()
                    End If
                End If
            Next
            ' The flag is reset only when the list had rows. Saving with an empty list leaves that
            ' category's dirty flag as it was.
            _isDirty_Py = False
        End If
        ' The lists are saved in the order Py, DpoTax, DpoDed, Pa, with no error handling. If a
        ' Save or Delete throws, the flags of the lists already finished are cleared and the later
        ' ones keep their values.
        If alDpoTax.Count > 0 Then
            For Each cExAccount_iCur As clsExAccount In alDpoTax
                If cExAccount_iCur.Account <> "" Then
                    cExAccount_iCur.Save()
                Else
                    If cExAccount_iCur.Id <> 0 Then
                        cExAccount_iCur.Delete()
                    End If
                End If
            Next
            _isDirty_DpoTax = False
        End If
        If alDpoDed.Count > 0 Then
            For Each cExAccount_iCur As clsExAccount In alDpoDed
                If cExAccount_iCur.Account <> "" Then
                    cExAccount_iCur.Save()
                Else
                    If cExAccount_iCur.Id <> 0 Then
                        cExAccount_iCur.Delete()
                    End If
                End If
            Next
            _isDirty_DpoDed = False
        End If
        If alPa.Count > 0 Then
            For Each cExAccount_iCur As clsExAccount In alPa
                If cExAccount_iCur.Account <> "" Then
                    cExAccount_iCur.Save()
                Else
                    If cExAccount_iCur.Id <> 0 Then
                        cExAccount_iCur.Delete()
                    End If
                End If
            Next
            _isDirty_Pa = False
        End If
    End Sub
    ' --------------------------------------------------------------------------
    ' Show Help Topic
    ' --------------------------------------------------------------------------
    Public Sub ShowHelp()
        ' Only the identifiers listed here open a topic. GeneralLedger, GLDepartment, Juris,
        ' Prophet21_Acclaim and None fall through, so nothing is shown for them.
        Select Case _identifier
            Case ExIdentifier.Business
                cGen.ShowHelpTopic(AppSession.MainForm, "ExBusiness")
            Case ExIdentifier.Charter
                cGen.ShowHelpTopic(AppSession.MainForm, "ExCharter")
            Case ExIdentifier.ComputFloor
                cGen.ShowHelpTopic(AppSession.MainForm, "ExCompUFloor")
            Case ExIdentifier.CustomExport
                cGen.ShowHelpTopic(AppSession.MainForm, "ExCustom")
            Case ExIdentifier.ExportCaltaNorSolutions
                cGen.ShowHelpTopic(AppSession.MainForm, "ExCaltaNorSolutions")
            Case ExIdentifier.ExportExpand
                cGen.ShowHelpTopic(AppSession.MainForm, "ExExpand")
            Case ExIdentifier.Money
                cGen.ShowHelpTopic(AppSession.MainForm, "ExMoney")
            Case ExIdentifier.MoneyManager
                cGen.ShowHelpTopic(AppSession.MainForm, "ExMoneyManager")
            Case ExIdentifier.Peachtree
                cGen.ShowHelpTopic(AppSession.MainForm, "ExPeachtree")
            Case ExIdentifier.QuickBooks
                cGen.ShowHelpTopic(AppSession.MainForm, "ExQuickBooks")
            Case ExIdentifier.Quicken
                cGen.ShowHelpTopic(AppSession.MainForm, "ExQuicken")
            Case ExIdentifier.SoftwareTechnology
                cGen.ShowHelpTopic(AppSession.MainForm, "ExSoftwareTechnology")
            Case ExIdentifier.GenericGLS_Detail
                cGen.ShowHelpTopic(AppSession.MainForm, "ExGenericGLS_Detail")
            Case ExIdentifier.GenericGLS_Summary
                cGen.ShowHelpTopic(AppSession.MainForm, "ExGenericGLS_Summary")
            Case ExIdentifier.YesICan
                cGen.ShowHelpTopic(AppSession.MainForm, "ExYesICan")
            Case ExIdentifier.Employee
                cGen.ShowHelpTopic(AppSession.MainForm, "ExEmployee")
            Case ExIdentifier.Recipient
                cGen.ShowHelpTopic(AppSession.MainForm, "ExRecipient")
        End Select
    End Sub
    ' --------------------------------------------------------------------------
    ' Show Help Topic Setup
    ' --------------------------------------------------------------------------
    Public Sub ShowSetupHelp()
        Select Case _identifier
            ' The None case has an empty body, so it shows nothing. The result is the same as for
            ' Juris, Prophet21_Acclaim, Employee and Recipient, which have no setup topic in this
            ' Select.
            Case ExIdentifier.None
            Case ExIdentifier.Business
                cGen.ShowHelpTopic(AppSession.MainForm, "ExBusiness_Setup")
            Case ExIdentifier.Charter
                cGen.ShowHelpTopic(AppSession.MainForm, "ExCharter_Setup")
            Case ExIdentifier.ComputFloor
                cGen.ShowHelpTopic(AppSession.MainForm, "ExCompUFloor_Setup")
            Case ExIdentifier.CustomExport
                cGen.ShowHelpTopic(AppSession.MainForm, "ExCustom_Setup")
            Case ExIdentifier.ExportCaltaNorSolutions
                cGen.ShowHelpTopic(AppSession.MainForm, "ExCaltaNorSolutions_Setup")
            Case ExIdentifier.ExportExpand
                cGen.ShowHelpTopic(AppSession.MainForm, "ExExpand_Setup")
            Case ExIdentifier.GeneralLedger
                ' The two ledger report setups use topics with an Rp prefix. ShowHelp has no topic
                ' at all for these two identifiers.
                cGen.ShowHelpTopic(AppSession.MainForm, "RpPD_Ledger_Setup")
            Case ExIdentifier.GLDepartment
                cGen.ShowHelpTopic(AppSession.MainForm, "RpPD_GLDept_Setup")
            Case ExIdentifier.Money
                cGen.ShowHelpTopic(AppSession.MainForm, "ExMoney_Setup")
            Case ExIdentifier.MoneyManager
                cGen.ShowHelpTopic(AppSession.MainForm, "ExMoneyManager_Setup")
            Case ExIdentifier.Peachtree
                cGen.ShowHelpTopic(AppSession.MainForm, "ExPeachtree_Setup")
            Case ExIdentifier.QuickBooks
                cGen.ShowHelpTopic(AppSession.MainForm, "ExQuickBooks_Setup")
            Case ExIdentifier.Quicken
                cGen.ShowHelpTopic(AppSession.MainForm, "ExQuicken_Setup")
            Case ExIdentifier.SoftwareTechnology
                cGen.ShowHelpTopic(AppSession.MainForm, "ExSoftwareTechnology_Setup")
            Case ExIdentifier.GenericGLS_Detail
                cGen.ShowHelpTopic(AppSession.MainForm, "ExGenericGLS_Detail_Setup")
            Case ExIdentifier.GenericGLS_Summary
                cGen.ShowHelpTopic(AppSession.MainForm, "ExGenericGLS_Summary_Setup")
            Case ExIdentifier.YesICan
                cGen.ShowHelpTopic(AppSession.MainForm, "ExYesICan_Setup")
        End Select
    End Sub
    ' --------------------------------------------------------------------------
    ' Get Identifier title
    ' --------------------------------------------------------------------------
    Friend Shared Function GetProgramTitle(ByVal iIdentifier As ExIdentifier) As String
        Dim sResult As String
        Select Case iIdentifier
            Case ExIdentifier.Business
                sResult = "Business!"
            Case ExIdentifier.Charter
                sResult = "Charter Software"
            Case ExIdentifier.ComputFloor
                sResult = "Comp-U-Floor"
            Case ExIdentifier.CustomExport
                sResult = "Custom Export"
            Case ExIdentifier.ExportCaltaNorSolutions
                sResult = "C-Store Books"
            Case ExIdentifier.ExportExpand
                sResult = "Universal Export"
            Case ExIdentifier.GenericGLS_Detail
                sResult = "Generic GLS - Detail"
            Case ExIdentifier.GenericGLS_Summary
                sResult = "Generic GLS - Summary"
            Case ExIdentifier.Juris
                sResult = "Juris"
            Case ExIdentifier.Money
                sResult = "Microsoft Money"
            Case ExIdentifier.MoneyManager
                sResult = "Money Manager"
            Case ExIdentifier.Peachtree
                sResult = "Peachtree Accounting"
            Case ExIdentifier.Prophet21_Acclaim
                sResult = "Prophet 21 Acclaim"
            Case ExIdentifier.QuickBooks
                sResult = "QuickBooks"
            Case ExIdentifier.Quicken
                sResult = "Quicken"
            Case ExIdentifier.SoftwareTechnology
                sResult = "Tabs3 General Ledger"
            Case ExIdentifier.YesICan
                sResult = "Yes! I Can Run My Business"
            ' GeneralLedger, GLDepartment, Employee, Recipient and None all end up here and get an
            ' empty title.
            Case Else
                sResult = ""
        End Select
        Return (sResult)
    End Function
    ''' <summary>
    ''' Reads one named value from this profile's section of the company settings through
    ''' AppSession.AppCompany. The same name can therefore hold a different value for each company
    ''' and each package. For an identifier with no constructor branch, sRegistryKey is Nothing and
    ''' is passed on as such.
    ''' </summary>
    Public Function ReadExportSetting(ByVal sName As String, ByVal sDefault As String) As String
        Dim sResult As String = AppSession.AppCompany.GetSetting(sRegistryKey, sName, sDefault)
        Return (sResult)
    End Function
    ''' <summary>
    ''' Writes under the same section that ReadExportSetting reads, so a value saved here comes back
    ''' there for this package and company.
    ''' </summary>
    Public Sub WriteExportSetting(ByVal sName As String, ByVal sValue As String)
        AppSession.AppCompany.SaveSetting(sRegistryKey, sName, sValue)
    End Sub
#End Region
#Region "Internal Methods"
    ' --------------------------------------------------------------------------
    '  Get accounted linked
    ' --------------------------------------------------------------------------
    Friend Function LookupAccountName(ByVal iIdentifier As ExIdentifier, ByVal iCategory As ExCategory, _
                            ByVal iFamily As ExFamily, ByVal iIdItem As Integer) As String
        ' AppSession.AppCompany.Connection must already be open, because ExecuteScalar does not open it.
        ' iIdentifier is used instead of the profile's own identifier, so this can read the
        ' mapping of any package.
        Dim cOleDbCmd As New OleDb.OleDbCommand
        cOleDbCmd.Connection = AppSession.AppCompany.Connection
        Dim sResult As String
        ' The four key values are concatenated straight into the SQL text. Only the Account column
        ' is selected, and ExecuteScalar keeps just the first column of the first matching row.
        cOleDbCmd.CommandText = "SELECT Account FROM aExAccount WHERE Identifier = " & iIdentifier & _
                                " AND Category = " & iCategory & _
                                " AND Family = " & iFamily & _
                                " AND IdItem = " & iIdItem
        ' ExecuteScalar runs twice, once to test for DBNull and once to take the value. With no
        ' matching row it returns Nothing, which passes the DBNull test, casts to a null String
        ' and is turned into an empty string. A stored NULL goes to the Else branch instead.
        ' Either way an unmapped item yields an empty string.
        If Not IsDBNull(cOleDbCmd.ExecuteScalar) Then
            sResult = CType(cOleDbCmd.ExecuteScalar, String)
            If sResult Is Nothing Then
                sResult = ""
            End If
        Else
            sResult = ""
        End If
        ' Only for MoneyManager is an empty result replaced by the anchor code for the same key.
        ' This is the same fallback LoadMoneyManagerAccounts applies to rows it builds without an
        ' account.
        If iIdentifier = ExIdentifier.MoneyManager AndAlso sResult = "" Then
            sResult = clsExAccount.GetAnchorCode(ExIdentifier.MoneyManager, iCategory, iFamily, iIdItem)
        End If
        LookupAccountName = sResult
    End Function
    ' --------------------------------------------------------------------------
    '  Load specific accounts
    ' --------------------------------------------------------------------------
    Friend Sub LoadAccountsFor(ByVal iCategory As ExCategory, ByVal iModifier As ExModifier)
        ' Dispatch goes by identifier first, then by category and modifier. Every path except
        ' LoadMoneyManagerAccounts clears and rebuilds only the list that belongs to iCategory.
        Select Case _identifier
            Case ExIdentifier.Charter
                ' In this branch, Cash and Payroll follow the modifier: Account loads the full
                ' list with Net Pay rows, and the four code modifiers load LoadModifiedAccounts'
                ' list, which starts with a placeholder row. Any other modifier loads nothing, yet
                ' the flag below is still cleared and the previous list stays in place.
                Select Case iCategory
                    Case ExCategory.Cash, ExCategory.Payroll
                        Select Case iModifier
                            Case ExModifier.Account
                                LoadAccount(iCategory, True)
                            Case ExModifier.DepartmentCode
                                LoadModifiedAccounts(iCategory, ExModifier.DepartmentCode)
                            Case ExModifier.JobCode
                                LoadModifiedAccounts(iCategory, ExModifier.JobCode)
                            Case ExModifier.JobClass
                                LoadModifiedAccounts(iCategory, ExModifier.JobClass)
                            Case ExModifier.JobCategory
                                LoadModifiedAccounts(iCategory, ExModifier.JobCategory)
                        End Select
                    Case ExCategory.Check, ExCategory.DedLiab
                        LoadAccount(iCategory, True)
                End Select
            ' These two identifiers choose by modifier. ClassDepartment loads the full list
            ' without Net Pay rows. Class loads the short LoadPyAccounts list: one Net Pay header,
            ' or one row per deposit. Department loads one row per active department. Any other
            ' modifier loads nothing.
            Case ExIdentifier.Money, ExIdentifier.Quicken
                Select Case iModifier
                    Case ExModifier.ClassDepartment
                        LoadAccount(iCategory, False)
                    Case ExModifier.[Class]
                        LoadPyAccounts(iCategory)
                    Case ExModifier.Department
                        LoadDepartmentAccounts(iCategory)
                End Select
            Case ExIdentifier.QuickBooks
                ' This identifier always loads the full list without the Net Pay or Deposit Amount
                ' rows, whatever modifier is passed.
                LoadAccount(iCategory, False)
            Case ExIdentifier.MoneyManager
                ' LoadMoneyManagerAccounts always rebuilds alPy, whatever the category. A call for
                ' Payroll, for example, refills alPy but clears only the Pa dirty flag below.
                LoadMoneyManagerAccounts(iCategory)
            Case Else
                ' Every identifier not named above gets the full list with the Net Pay and Deposit
                ' Amount rows.
                LoadAccount(iCategory, True)
        End Select
        ' The flag to clear is picked by iCategory alone, after the load. A list that the load
        ' left untouched is therefore also marked clean.
        Select Case iCategory
            Case ExCategory.Cash
                _isDirty_Py = False
            Case ExCategory.Check
                _isDirty_DpoTax = False
            Case ExCategory.DedLiab
                _isDirty_DpoDed = False
            Case ExCategory.Payroll
                _isDirty_Pa = False
        End Select
    End Sub
    ' --------------------------------------------------------------------------
    '  Load default accounts Py
    ' --------------------------------------------------------------------------
    Private Sub LoadPyAccounts(ByVal iCategory As ExCategory)
        ' Builds the short list. Cash and Payroll get a single Header row titled Net Pay with item
        ' Id 1. Check and DedLiab get one DpoTitle row per deposit of the matching tax or
        ' deduction type, with no line, refund or separator rows.
        Dim cOleDbCmd As New OleDb.OleDbCommand
        cOleDbCmd.Connection = AppSession.AppCompany.Connection
        Dim cOleDbDA As OleDb.OleDbDataAdapter
        Dim cExAccount As clsExAccount
        Dim cDataRow As DataRow
        Dim cDataTable As DataTable
        Select Case iCategory
            Case ExCategory.Cash
                alPy.Clear()
                cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Header, 1, "Net Pay", "")
                alPy.Add(cExAccount)
            Case ExCategory.Payroll
                alPa.Clear()
                cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Header, 1, "Net Pay", "")
                alPa.Add(cExAccount)
            Case ExCategory.Check
                cDataTable = New DataTable
                alDpoTax.Clear()
                cOleDbDA = New OleDb.OleDbDataAdapter
                ' With the multiple-tax feature, deposits of every program mode are listed,
                ' ordered by mode and then by list position. Without it, only deposits of the
                ' payroll mode are read.
                If AppSession.un.Feature(ProgramFeature.id09_MultipleTax) Then
                    cOleDbCmd.CommandText = "SELECT aCoDpo.Id , aCoDpo.Title FROM aCoDpo WHERE aCoDpo.TaxDed = " & _
                                                         cEnum.PaTaxDed.Tax & " ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition"
                Else
                    cOleDbCmd.CommandText = "SELECT aCoDpo.Id, aCoDpo.Title FROM aCoDpo WHERE aCoDpo.TaxDed = " & cEnum.PaTaxDed.Tax & _
                                                         " AND aCoDpo.ProgramMode = " & ProgramMode.id09_Payroll & " ORDER BY aCoDpo.ListPosition"
                End If
                cOleDbDA.SelectCommand = cOleDbCmd
                ' Fill opens a closed connection for the query and closes it again, so this path
                ' does not need the connection open beforehand.
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DpoTitle, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
                    alDpoTax.Add(cExAccount)
                Next
            Case ExCategory.DedLiab
                cDataTable = New DataTable
                alDpoDed.Clear()
                cOleDbDA = New OleDb.OleDbDataAdapter
                If AppSession.un.Feature(ProgramFeature.id09_MultipleTax) Then
                    cOleDbCmd.CommandText = "SELECT aCoDpo.Id , aCoDpo.Title FROM aCoDpo WHERE aCoDpo.TaxDed = " & _
                                                         cEnum.PaTaxDed.Ded & " ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition"
                Else
                    cOleDbCmd.CommandText = "SELECT aCoDpo.Id, aCoDpo.Title FROM aCoDpo WHERE aCoDpo.TaxDed = " & cEnum.PaTaxDed.Ded & _
                                                         " AND aCoDpo.ProgramMode = " & ProgramMode.id09_Payroll & " ORDER BY aCoDpo.ListPosition"
                End If
                cOleDbDA.SelectCommand = cOleDbCmd
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DpoTitle, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
                    alDpoDed.Add(cExAccount)
                Next
        End Select
    End Sub
    ' --------------------------------------------------------------------------
    ' Load department accounts
    ' --------------------------------------------------------------------------
    Private Sub LoadDepartmentAccounts(ByVal iCategory As ExCategory)
        Dim cOleDbCmd As OleDb.OleDbCommand
        Dim cOleDbDA As OleDb.OleDbDataAdapter
        Dim cExAccount As clsExAccount
        Dim cDataRow As DataRow
        Dim cDataTable As DataTable
        ' Cash and Payroll each get one Department row per active aDp record, in list-position
        ' order. Check and DedLiab are passed on to LoadPyAccounts and get its per-deposit rows.
        Select Case iCategory
            Case ExCategory.Cash
                cDataTable = New DataTable
                alPy.Clear()
                cOleDbCmd = New OleDb.OleDbCommand
                cOleDbCmd.Connection = AppSession.AppCompany.Connection
                cOleDbDA = New OleDb.OleDbDataAdapter
                cOleDbCmd.CommandText = "SELECT Id, Title FROM aDp WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Department, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
                    alPy.Add(cExAccount)
                Next
            Case ExCategory.Payroll
                cDataTable = New DataTable
                alPa.Clear()
                cOleDbCmd = New OleDb.OleDbCommand
                cOleDbCmd.Connection = AppSession.AppCompany.Connection
                cOleDbDA = New OleDb.OleDbDataAdapter
                cOleDbCmd.CommandText = "SELECT Id, Title FROM aDp WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Department, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
                    alPa.Add(cExAccount)
                Next
            Case ExCategory.Check, ExCategory.DedLiab
                LoadPyAccounts(iCategory)
        End Select
    End Sub
    ' --------------------------------------------------------------------------
    ' Load specific accounts
    ' --------------------------------------------------------------------------
    Private Sub LoadAccount(ByVal iCategory As ExCategory, Optional ByVal bNetPay As Boolean = True)
        Dim cOleDbCmd As New OleDb.OleDbCommand
        cOleDbCmd.Connection = AppSession.AppCompany.Connection
        Dim cOleDbDA As OleDb.OleDbDataAdapter
        Dim iIdDpo As Integer
        Dim cExAccount As clsExAccount
        Dim cDataRowDpo, cDataRow As DataRow
        Dim cDataTable As DataTable
        Dim sDpoTitle As String

        ' Each category rebuilds only its own list. Within a category, several queries reuse one
        ' DataTable, and the order of the rows added is fixed by the order of the steps below.
        Select Case iCategory
            Case ExCategory.Cash
                cDataTable = New DataTable
                alPy.Clear()
                cOleDbDA = New OleDb.OleDbDataAdapter
                ' Cash rows come in this order: one Income row per active income, the company-paid
                ' deductions, the optional Net Pay row, every active deduction, and then the
                ' subtotal incomes.
                cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoInc WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Income, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
                    alPy.Add(cExAccount)
                Next
                ' Company-paid deductions get their own DedCmp rows except for MoneyManager. The
                ' same deductions appear again as Deduction rows further down, because that later
                ' query has no Payer filter.
                If _identifier <> ExIdentifier.MoneyManager Then
                    cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & cEnum.Status.Active & " AND Payer = " & _
                                                         cEnum.PaTaxDedPayer.Company & " ORDER BY ListPosition"
                    cOleDbDA.SelectCommand = cOleDbCmd
                    ' Clear removes rows but keeps the columns. Fill then adds any new column it
                    ' meets, such as ReportCode, so one table can take each query in turn.
                    cDataTable.Clear()
                    cOleDbDA.Fill(cDataTable)
                    For Each cDataRow In cDataTable.Rows
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DedCmp, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
                        alPy.Add(cExAccount)
                    Next
                End If
                ' bNetPay is False only when LoadAccountsFor asks for ClassDepartment or for the
                ' one identifier that always omits it. The same flag also drops the Deposit Amount
                ' rows in the Check and DedLiab cases.
                If bNetPay Then
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.NetPay, 1, "Net Pay", "")
                    alPy.Add(cExAccount)
                End If
                cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & cEnum.Status.Active & _
                                        " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cDataTable.Clear()
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Deduction, CInt(cDataRow.Item("Id")), _
                                                        CStr(cDataRow.Item("Title")), "")
                    alPy.Add(cExAccount)
                Next
                If _identifier <> ExIdentifier.MoneyManager Then
                    cOleDbCmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoInc WHERE Status = " & cEnum.Status.Active & _
                                        " ORDER BY ListPosition"
                    cOleDbDA.SelectCommand = cOleDbCmd
                    cDataTable.Clear()
                    cOleDbDA.Fill(cDataTable)
                    For Each cDataRow In cDataTable.Rows
                        ' ReportCode is tested as a bit mask and only the 1024 bit matters. For
                        ' example, 1536 (1024 + 512) adds a SubTotal row, while 512 does not.
                        If (CInt(cDataRow.Item("ReportCode")) And 1024) = 1024 Then
                            cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.SubTotal, CInt(cDataRow.Item("Id")), _
                                                            CStr(cDataRow.Item("Title")), "")
                            alPy.Add(cExAccount)
                        End If
                    Next
                End If
            Case ExCategory.Check
                cDataTable = New DataTable
                alDpoTax.Clear()
                cOleDbDA = New OleDb.OleDbDataAdapter
                If AppSession.un.Feature(ProgramFeature.id09_MultipleTax) Then
                    cOleDbCmd.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, aCoDpoLine.Id, aCoDpoLine.Title, aCoDpoLine.IsRefund " & _
                                                "FROM aCoDpo INNER JOIN aCoDpoLine " & _
                                                "ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                                "WHERE aCoDpo.TaxDed = " & cEnum.PaTaxDed.Tax & _
                                                " ORDER BY aCoDpo.ProgramMode, " & _
                                                "aCoDpo.ListPosition, aCoDpoLine.ListPosition"
                Else
                    cOleDbCmd.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, aCoDpoLine.Id, aCoDpoLine.Title, aCoDpoLine.IsRefund " & _
                                                "FROM aCoDpo INNER JOIN aCoDpoLine " & _
                                                "ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                                "WHERE aCoDpo.TaxDed = " & cEnum.PaTaxDed.Tax & _
                                                " AND aCoDpo.ProgramMode = " & cEnum.ProgramMode.id09_Payroll & _
                                                " ORDER BY aCoDpo.ProgramMode, " & _
                                                "aCoDpo.ListPosition, aCoDpoLine.ListPosition"
                End If
                cOleDbDA.SelectCommand = cOleDbCmd
                cOleDbDA.Fill(cDataTable)
                ' The loop walks joined deposit-and-line rows. It treats a change of IdDpo as the
                ' end of a deposit group, so it relies on the ORDER BY keeping each deposit's
                ' lines together. iIdDpo = 0 means no group has started yet.
                iIdDpo = 0
                sDpoTitle = ""
                For Each cDataRow In cDataTable.Rows
                    ' When a new deposit starts, the previous group is closed in three steps.
                    ' First comes its Deposit Amount row (only if bNetPay), then one DpoRefund row
                    ' for each of its lines flagged IsRefund, found by rescanning the whole table,
                    ' then a NoAccount row with Id 0 as a separator. A refund line therefore
                    ' appears twice: once as DpoLine and once as DpoRefund.
                    If iIdDpo <> 0 And iIdDpo <> CInt(cDataRow.Item("IdDpo")) Then
                        If bNetPay Then
                            cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DepositAmount, iIdDpo, "Deposit Amount", sDpoTitle)
                            alDpoTax.Add(cExAccount)
                        End If
                        For Each cDataRowDpo In cDataTable.Rows
                            If iIdDpo = CInt(cDataRowDpo.Item("IdDpo")) And CBool(cDataRowDpo.Item("IsRefund")) Then
                                cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DpoRefund, CInt(cDataRowDpo.Item("Id")), CStr(cDataRowDpo.Item("Title")), CStr(cDataRowDpo.Item("TitleDpo")))
                                alDpoTax.Add(cExAccount)
                            End If
                        Next
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.NoAccount, 0, "", "")
                        alDpoTax.Add(cExAccount)
                    End If
                    ' Every joined row yields a DpoLine row for its own line Id, with the
                    ' deposit's title passed as the last argument.
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DpoLine, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), CStr(cDataRow.Item("TitleDpo")))
                    alDpoTax.Add(cExAccount)
                    iIdDpo = CInt(cDataRow.Item("IdDpo"))
                    sDpoTitle = CStr(cDataRow.Item("TitleDpo"))
                Next
                If bNetPay Then
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DepositAmount, iIdDpo, "Deposit Amount", sDpoTitle)
                    alDpoTax.Add(cExAccount)
                End If
                For Each cDataRowDpo In cDataTable.Rows
                    If iIdDpo = CInt(cDataRowDpo.Item("IdDpo")) And CBool(cDataRowDpo.Item("IsRefund")) Then
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DpoRefund, CInt(cDataRowDpo.Item("Id")), CStr(cDataRowDpo.Item("Title")), CStr(cDataRowDpo.Item("TitleDpo")))
                        alDpoTax.Add(cExAccount)
                    End If
                Next
                cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.NoAccount, 0, "", "")
                alDpoTax.Add(cExAccount)
            Case ExCategory.DedLiab
                cDataTable = New DataTable
                alDpoDed.Clear()
                cOleDbDA = New OleDb.OleDbDataAdapter
                ' This case uses the same grouping as the Check case, but for deduction-type
                ' deposits. Without the multiple-tax feature, the ORDER BY leaves out ProgramMode,
                ' which changes nothing because only one mode is selected.
                If AppSession.un.Feature(ProgramFeature.id09_MultipleTax) Then
                    cOleDbCmd.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, aCoDpoLine.Id, aCoDpoLine.Title, aCoDpoLine.IsRefund " & _
                                                "FROM aCoDpo INNER JOIN aCoDpoLine " & _
                                                "ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                                "WHERE aCoDpo.TaxDed = " & cEnum.PaTaxDed.Ded & _
                                                " ORDER BY aCoDpo.ProgramMode, " & _
                                                "aCoDpo.ListPosition, aCoDpoLine.ListPosition"
                Else
                    cOleDbCmd.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, aCoDpoLine.Id, aCoDpoLine.Title, aCoDpoLine.IsRefund " & _
                                                "FROM aCoDpo INNER JOIN aCoDpoLine " & _
                                                "ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                                "WHERE aCoDpo.TaxDed = " & cEnum.PaTaxDed.Ded & _
                                                " AND aCoDpo.ProgramMode = " & cEnum.ProgramMode.id09_Payroll & _
                                                " ORDER BY aCoDpo.ListPosition, aCoDpoLine.ListPosition"
                End If
                cOleDbDA.SelectCommand = cOleDbCmd
                cOleDbDA.Fill(cDataTable)
                iIdDpo = 0
                sDpoTitle = ""
                For Each cDataRow In cDataTable.Rows
                    If iIdDpo <> 0 And iIdDpo <> CInt(cDataRow.Item("IdDpo")) Then
                        If bNetPay Then
                            cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DepositAmount, iIdDpo, "Deposit Amount", sDpoTitle)
                            alDpoDed.Add(cExAccount)
                        End If
                        For Each cDataRowDpo In cDataTable.Rows
                            If iIdDpo = CInt(cDataRowDpo.Item("IdDpo")) And CBool(cDataRowDpo.Item("IsRefund")) Then
                                cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DpoRefund, CInt(cDataRowDpo.Item("Id")), _
                                                               CStr(cDataRowDpo.Item("Title")), CStr(cDataRowDpo.Item("TitleDpo")))
                                alDpoDed.Add(cExAccount)
                            End If
                        Next
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.NoAccount, 0, "", "")
                        alDpoDed.Add(cExAccount)
                    End If
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DpoLine, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), CStr(cDataRow.Item("TitleDpo")))
                    alDpoDed.Add(cExAccount)
                    iIdDpo = CInt(cDataRow.Item("IdDpo"))
                    sDpoTitle = CStr(cDataRow.Item("TitleDpo"))
                Next
                If bNetPay Then
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DepositAmount, iIdDpo, "Deposit Amount", sDpoTitle)
                    alDpoDed.Add(cExAccount)
                End If
                For Each cDataRowDpo In cDataTable.Rows
                    If iIdDpo = CInt(cDataRowDpo.Item("IdDpo")) And CBool(cDataRowDpo.Item("IsRefund")) Then
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DpoRefund, CInt(cDataRowDpo.Item("Id")), _
                                                       CStr(cDataRowDpo.Item("Title")), CStr(cDataRowDpo.Item("TitleDpo")))
                        alDpoDed.Add(cExAccount)
                    End If
                Next
                cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.NoAccount, 0, "", "")
                alDpoDed.Add(cExAccount)
            ' Payroll rows come in this order: one EmpComp row per active aCoCmp record, the
            ' optional Net Pay row, one EmpTax row per active aCoTax record, and then a SubTotal
            ' row for each aCoCmp record whose ReportCode has the 1024 bit set.
            Case ExCategory.Payroll
                cDataTable = New DataTable
                alPa.Clear()
                cOleDbDA = New OleDb.OleDbDataAdapter
                cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoCmp WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.EmpComp, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
                    alPa.Add(cExAccount)
                Next
                If bNetPay Then
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.NetPay, 1, "Net Pay", "")
                    alPa.Add(cExAccount)
                End If
                cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoTax WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cDataTable.Clear()
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.EmpTax, CInt(cDataRow.Item("Id")), _
                                                        CStr(cDataRow.Item("Title")), "")
                    alPa.Add(cExAccount)
                Next
                cOleDbCmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoCmp WHERE Status = " & cEnum.Status.Active & _
                                        " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cDataTable.Clear()
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    If (CInt(cDataRow.Item("ReportCode")) And 1024) = 1024 Then
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.SubTotal, CInt(cDataRow.Item("Id")), _
                                                        CStr(cDataRow.Item("Title")), "")
                        alPa.Add(cExAccount)
                    End If
                Next
        End Select
    End Sub
    ' --------------------------------------------------------------------------
    '  Load Money Manager accounts
    ' --------------------------------------------------------------------------
    Private Sub LoadMoneyManagerAccounts(ByVal iCategory As ExCategory)
        Dim cOleDbCmd As New OleDb.OleDbCommand
        cOleDbCmd.Connection = AppSession.AppCompany.Connection
        Dim cOleDbDA As OleDb.OleDbDataAdapter
        Dim cExAccount As clsExAccount
        Dim cDataRow As DataRow
        Dim cDataTable As New DataTable

        ' alPy is always rebuilt, whatever iCategory is, and every row is tagged with iCategory.
        ' Only employee-paid deductions are listed here, and there are no Net Pay or
        ' company-deduction rows.
        alPy.Clear()
        cOleDbDA = New OleDb.OleDbDataAdapter
        cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoInc WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        cOleDbDA.SelectCommand = cOleDbCmd
        cOleDbDA.Fill(cDataTable)
        For Each cDataRow In cDataTable.Rows
            cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Income, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
            ' A row that comes back without an account gets the anchor code for the same item,
            ' always looked up under the Cash category. Save stores any row with a non-empty
            ' account, so such a filled-in row is written on the next Save even if the user
            ' changed nothing.
            If cExAccount.Account = "" Then
                cExAccount.Account = clsExAccount.GetAnchorCode(ExIdentifier.MoneyManager, ExCategory.Cash, ExFamily.Income, CInt(cDataRow.Item("Id")))
            End If
            alPy.Add(cExAccount)
        Next
        ' Payer here is Employee, whereas LoadAccount and LoadModifiedAccounts use Company for
        ' their DedCmp rows.
        cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & cEnum.Status.Active & " AND Payer = " & _
                                             cEnum.PaTaxDedPayer.Employee & " ORDER BY ListPosition"
        cOleDbDA.SelectCommand = cOleDbCmd
        cDataTable.Clear()
        cOleDbDA.Fill(cDataTable)
        For Each cDataRow In cDataTable.Rows
            cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Deduction, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
            If cExAccount.Account = "" Then
                cExAccount.Account = clsExAccount.GetAnchorCode(ExIdentifier.MoneyManager, ExCategory.Cash, ExFamily.Deduction, CInt(cDataRow.Item("Id")))
            End If
            alPy.Add(cExAccount)
        Next
        cOleDbCmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoInc WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        cOleDbDA.SelectCommand = cOleDbCmd
        cDataTable.Clear()
        cOleDbDA.Fill(cDataTable)
        For Each cDataRow In cDataTable.Rows
            ' The same 1024-bit test as in LoadAccount decides which incomes become SubTotal rows.
            ' Each of these rows also gets the anchor-code fallback, again under the Cash
            ' category.
            If (CInt(cDataRow.Item("ReportCode")) And 1024) = 1024 Then
                cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.SubTotal, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
                If cExAccount.Account = "" Then
                    cExAccount.Account = clsExAccount.GetAnchorCode(ExIdentifier.MoneyManager, ExCategory.Cash, ExFamily.SubTotal, CInt(cDataRow.Item("Id")))
                End If
                alPy.Add(cExAccount)
            End If
        Next
    End Sub
    ' --------------------------------------------------------------------------
    ' Load specific accounts by modifier
    ' --------------------------------------------------------------------------
    Friend Sub LoadModifiedAccounts(ByVal iCategory As ExCategory, ByVal iModifier As ExModifier)
        Dim cOleDbCmd As OleDb.OleDbCommand
        Dim cOleDbDA As OleDb.OleDbDataAdapter
        Dim cExAccount As clsExAccount = Nothing
        cOleDbCmd = New OleDb.OleDbCommand
        cOleDbCmd.Connection = AppSession.AppCompany.Connection
        Dim cDataRow As DataRow
        Dim cDataTable As DataTable
        ' Only Cash and Payroll are handled here. Check and DedLiab leave every list as it was.
        Select Case iCategory
            Case ExCategory.Cash
                cDataTable = New DataTable
                alPy.Clear()
                cOleDbDA = New OleDb.OleDbDataAdapter
                Select Case iModifier
                    Case ExModifier.DepartmentCode
                        ' The placeholder row has item Id 0 and is typed as Income, with a title
                        ' naming the missing code. RecordMissingAccount, by contrast, records
                        ' missing placeholders under the NoDepartment-style families with item Id
                        ' 1.
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Income, 0, "No Department", "")
                    Case ExModifier.JobCode
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Income, 0, "No Job Code", "")
                    Case ExModifier.JobClass
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Income, 0, "No Job Class", "")
                    Case ExModifier.JobCategory
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Income, 0, "No Job Category", "")
                End Select
                alPy.Add(cExAccount)
                ' After the placeholder, Cash repeats LoadAccount's order without its per-income
                ' rows. The Net Pay row is always added here, because this routine takes no
                ' bNetPay argument.
                If _identifier <> ExIdentifier.MoneyManager Then
                    cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & cEnum.Status.Active & " AND Payer = " & _
                                                         cEnum.PaTaxDedPayer.Company & " ORDER BY ListPosition"
                    cOleDbDA.SelectCommand = cOleDbCmd
                    cDataTable.Clear()
                    cOleDbDA.Fill(cDataTable)
                    For Each cDataRow In cDataTable.Rows
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.DedCmp, CInt(cDataRow.Item("Id")), CStr(cDataRow.Item("Title")), "")
                        alPy.Add(cExAccount)
                    Next
                End If
                cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.NetPay, 1, "Net Pay", "")
                alPy.Add(cExAccount)
                cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & cEnum.Status.Active & _
                                        " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cDataTable.Clear()
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.Deduction, CInt(cDataRow.Item("Id")), _
                                                        CStr(cDataRow.Item("Title")), "")
                    alPy.Add(cExAccount)
                Next
                If _identifier <> ExIdentifier.MoneyManager Then
                    cOleDbCmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoInc WHERE Status = " & cEnum.Status.Active & _
                                            " ORDER BY ListPosition"
                    cOleDbDA.SelectCommand = cOleDbCmd
                    cDataTable.Clear()
                    cOleDbDA.Fill(cDataTable)
                    For Each cDataRow In cDataTable.Rows
                        If (CInt(cDataRow.Item("ReportCode")) And 1024) = 1024 Then
                            cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.SubTotal, CInt(cDataRow.Item("Id")), _
                                                            CStr(cDataRow.Item("Title")), "")
                            alPy.Add(cExAccount)
                        End If
                    Next
                End If
            Case ExCategory.Payroll
                cDataTable = New DataTable
                ' Payroll mirrors the Cash case. It starts with a placeholder EmpComp row with
                ' item Id 0, then adds Net Pay, the active taxes and the subtotal compensations,
                ' with no per-compensation rows.
                alPa.Clear()
                cOleDbDA = New OleDb.OleDbDataAdapter
                Select Case iModifier
                    Case ExModifier.DepartmentCode
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.EmpComp, 0, "No Department", "")
                    Case ExModifier.JobCode
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.EmpComp, 0, "No Job Code", "")
                    Case ExModifier.JobClass
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.EmpComp, 0, "No Job Class", "")
                    Case ExModifier.JobCategory
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.EmpComp, 0, "No Job Category", "")
                End Select
                alPa.Add(cExAccount)
                cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.NetPay, 1, "Net Pay", "")
                alPa.Add(cExAccount)
                cOleDbCmd.CommandText = "SELECT Id, Title FROM aCoTax WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cDataTable.Clear()
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.EmpTax, CInt(cDataRow.Item("Id")), _
                                                        CStr(cDataRow.Item("Title")), "")
                    alPa.Add(cExAccount)
                Next
                cOleDbCmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoCmp WHERE Status = " & cEnum.Status.Active & _
                                        " ORDER BY ListPosition"
                cOleDbDA.SelectCommand = cOleDbCmd
                cDataTable.Clear()
                cOleDbDA.Fill(cDataTable)
                For Each cDataRow In cDataTable.Rows
                    If (CInt(cDataRow.Item("ReportCode")) And 1024) = 1024 Then
                        cExAccount = New clsExAccount(_identifier, iCategory, ExFamily.SubTotal, CInt(cDataRow.Item("Id")), _
                                                        CStr(cDataRow.Item("Title")), "")
                        alPa.Add(cExAccount)
                    End If
                Next
        End Select
    End Sub

    ' --------------------------------------------------------------------------
    '  Load accounts missing
    ' --------------------------------------------------------------------------
    Friend Sub RecordMissingAccount(ByVal iCategory As ExCategory, ByVal iFamily As ExFamily, ByVal iIdItem As Integer)
        ' Adds one entry per combination of category, family and item Id to alMissingAccount;
        ' further calls for the same combination are ignored. Titles are read by Id from the
        ' item's own table, which needs AppSession.AppCompany.Connection to be open. Fixed items (Net Pay,
        ' Adjustment, placeholders) are created with item Id 1 and a fixed title; Deposit Amount
        ' keeps the deposit Id passed in.
        ' Nothing in this class clears the list, so entries build up for the life of the profile.
        Dim cOleDbCmd As OleDb.OleDbCommand
        Dim bNew As Boolean
        Dim cExMissingAccount As clsExMissingAccount = Nothing
        bNew = True
        ' Linear scan for an existing entry with the same category, family and item Id. Exit For
        ' stops at the first match, and that match is left in the list as is.
        For Each cExMissingAccount In alMissingAccount
            If cExMissingAccount.Category = iCategory And cExMissingAccount.Family = iFamily _
                                    And cExMissingAccount.IdItem = iIdItem Then
                bNew = False
                Exit For
            End If
        Next
        If bNew Then
            ' This reset is required. After a scan with no match, the loop variable still holds
            ' the last entry scanned. Without the reset, a family not handled below would add that
            ' entry to the list a second time.
            cExMissingAccount = Nothing
            cOleDbCmd = New OleDb.OleDbCommand
            cOleDbCmd.Connection = AppSession.AppCompany.Connection
            ' The side label comes from this profile. In Cash, incomes, company deductions,
            ' departments, headers, plain adjustments and placeholders take the debit label, while
            ' Net Pay, credit adjustments, deductions and subtotals take the credit label. With
            ' Expense/Income labels, a missing Deduction is therefore tagged Income.
            Select Case iCategory
                Case ExCategory.Cash
                    Select Case iFamily
                        Case ExFamily.Income
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoInc WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                        CStr(cOleDbCmd.ExecuteScalar), _
                                                                        _debit)
                        Case ExFamily.DedCmp
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoDed WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                        CStr(cOleDbCmd.ExecuteScalar), _
                                                                        _debit)
                        Case ExFamily.Header
                            ' Header is titled Net Pay but takes the debit label, whereas the
                            ' NetPay family below takes the credit label. Both use item Id 1
                            ' whatever iIdItem was passed.
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "Net Pay", _debit)
                        Case ExFamily.Department
                            cOleDbCmd.CommandText = "SELECT Title FROM aDp WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                          CStr(cOleDbCmd.ExecuteScalar), _
                                                                          _debit)
                        Case ExFamily.NetPay
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "Net Pay", _credit)
                        Case ExFamily.AdjustmentCredit
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "Adjustment", _credit)
                        Case ExFamily.Adjustment
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "Adjustment", _debit)
                        Case ExFamily.Deduction
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoDed WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                        CStr(cOleDbCmd.ExecuteScalar), _
                                                                        _credit)
                        Case ExFamily.SubTotal
                            ' Cash subtotals read their title from aCoInc, the same table the
                            ' loaders use for income-based SubTotal rows.
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoInc WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                        CStr(cOleDbCmd.ExecuteScalar), _
                                                                        _credit)
                        Case ExFamily.NoDepartment
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "No Department", _debit)
                        Case ExFamily.NoJobCode
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "No Job Code", _debit)
                        Case ExFamily.NoJobClass
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "No Job Class", _debit)
                        Case ExFamily.NoJobCategory
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "No Job Category", _debit)
                    End Select
                ' For deposits, lines and deposit titles take the debit label, while Deposit
                ' Amount and refund lines take the credit label. Refund titles are read from
                ' aCoDpoLine, the same table as ordinary lines.
                Case ExCategory.Check, ExCategory.DedLiab
                    Select Case iFamily
                        Case ExFamily.DpoLine
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoDpoLine WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                        CStr(cOleDbCmd.ExecuteScalar), _
                                                                        _debit)
                        Case ExFamily.DpoTitle
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoDpo WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                        CStr(cOleDbCmd.ExecuteScalar), _
                                                                        _debit)
                        Case ExFamily.DepositAmount
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, "Deposit Amount", _credit)
                        Case ExFamily.DpoRefund
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoDpoLine WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                        CStr(cOleDbCmd.ExecuteScalar), _
                                                                        _credit)
                    End Select
                Case ExCategory.Payroll
                    Select Case iFamily
                        ' In Payroll, compensations, departments, headers and placeholders take
                        ' the debit label, while taxes, subtotals and Net Pay take the credit
                        ' label. Subtotal titles here come from aCoCmp, not aCoInc.
                        Case ExFamily.EmpComp
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoCmp WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                        CStr(cOleDbCmd.ExecuteScalar), _
                                                                        _debit)
                        Case ExFamily.NetPay
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "Net Pay", _credit)
                        Case ExFamily.Header
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "Net Pay", _debit)
                        Case ExFamily.Department
                            cOleDbCmd.CommandText = "SELECT Title FROM aDp WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                          CStr(cOleDbCmd.ExecuteScalar), _
                                                                          _debit)
                        Case ExFamily.EmpTax
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoTax WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                          CStr(cOleDbCmd.ExecuteScalar), _
                                                                          _credit)
                        Case ExFamily.SubTotal
                            cOleDbCmd.CommandText = "SELECT Title FROM aCoCmp WHERE Id = " & iIdItem
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, iIdItem, _
                                                                        CStr(cOleDbCmd.ExecuteScalar), _
                                                                        _credit)
                        Case ExFamily.NoDepartment
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "No Department", _debit)
                        Case ExFamily.NoJobCode
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "No Job Code", _debit)
                        Case ExFamily.NoJobClass
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "No Job Class", _debit)
                        Case ExFamily.NoJobCategory
                            cExMissingAccount = New clsExMissingAccount(iCategory, iFamily, 1, "No Job Category", _debit)
                    End Select
            End Select
            ' A category or family not handled above leaves the entry as Nothing, so nothing is
            ' recorded. A later call with the same key then runs the scan and the Select again.
            If cExMissingAccount IsNot Nothing Then
                alMissingAccount.Add(cExMissingAccount)
            End If
        End If
    End Sub
#End Region
#Region "Public Properties"
    ''' <summary>
    ''' These setters are public because nothing in this class ever sets a flag to True. Only
    ''' callers can mark a list as changed.
    ''' </summary>
    Public Property IsDirty_Py() As Boolean
        Get
            Return (_isDirty_Py)
        End Get
        Set(ByVal Value As Boolean)
            _isDirty_Py = Value
        End Set
    End Property
    Public Property IsDirty_DpoTax() As Boolean
        Get
            Return (_isDirty_DpoTax)
        End Get
        Set(ByVal Value As Boolean)
            _isDirty_DpoTax = Value
        End Set
    End Property
    Public Property IsDirty_DpoDed() As Boolean
        Get
            Return (_isDirty_DpoDed)
        End Get
        Set(ByVal Value As Boolean)
            _isDirty_DpoDed = Value
        End Set
    End Property
    Public Property IsDirty_Pa() As Boolean
        Get
            Return (_isDirty_Pa)
        End Get
        Set(ByVal Value As Boolean)
            _isDirty_Pa = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting this after construction does not rerun the constructor. Labels, default paths and
    ''' sRegistryKey keep the first identifier's values, while help topics, load routines, new rows
    ''' and Title follow the new one.
    ''' </summary>
    Friend Property Identifier() As ExIdentifier
        Get
            Return (_identifier)
        End Get
        Set(ByVal Value As ExIdentifier)
            _identifier = Value
        End Set
    End Property
    ''' <summary>
    ''' This text and the other read-only texts below come only from the constructor. They are
    ''' Nothing for identifiers the constructor has no branch for.
    ''' </summary>
    Public ReadOnly Property DebitText() As String
        Get
            Return (_debit)
        End Get
    End Property
    Public ReadOnly Property CreditText() As String
        Get
            Return (_credit)
        End Get
    End Property
    Public ReadOnly Property AccountText() As String
        Get
            Return (_accountText)
        End Get
    End Property
    Public ReadOnly Property DefaultFile() As String
        Get
            Return (_defaultFile)
        End Get
    End Property
    Public ReadOnly Property DefaultRun() As String
        Get
            Return (_defaultRun)
        End Get
    End Property
    Public ReadOnly Property DefaultExtension() As String
        Get
            Return (_defaultExtension)
        End Get
    End Property
    Public ReadOnly Property FileDiscription() As String
        Get
            Return (_fileDescription)
        End Get
    End Property
    ''' <summary>
    ''' Title is computed on each read from the current identifier, so unlike the other texts it
    ''' follows a later change to Identifier.
    ''' </summary>
    Public ReadOnly Property Title() As String
        Get
            Return (GetProgramTitle(_identifier))
        End Get
    End Property
    ''' <summary>
    ''' Returns the live list, not a copy. The setter swaps in the caller's list, and the next load
    ''' for this category clears that same object, which the caller still holds. The same holds for
    ''' the three list properties below.
    ''' </summary>
    Public Property PyAccounts() As ArrayList
        Get
            Return (alPy)
        End Get
        Set(ByVal Value As ArrayList)
            alPy = Value
        End Set
    End Property
    Public Property PaAccounts() As ArrayList
        Get
            Return (alPa)
        End Get
        Set(ByVal Value As ArrayList)
            alPa = Value
        End Set
    End Property
    Public Property DpoTaxAccounts() As ArrayList
        Get
            Return (alDpoTax)
        End Get
        Set(ByVal Value As ArrayList)
            alDpoTax = Value
        End Set
    End Property
    Public Property DpoDedAccounts() As ArrayList
        Get
            Return (alDpoDed)
        End Get
        Set(ByVal Value As ArrayList)
            alDpoDed = Value
        End Set
    End Property
    ''' <summary>
    ''' The reference is read-only, but callers can still change the list's contents.
    ''' RecordMissingAccount's duplicate check only sees the entries that remain in it.
    ''' </summary>
    Public ReadOnly Property MissingAccountAL() As ArrayList
        Get
            Return (alMissingAccount)
        End Get
    End Property
#End Region
End Class
End Namespace
