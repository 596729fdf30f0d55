' Holds the per-target settings and account lists for one payroll export or ledger report, chosen
' by an ExIdentifier. The constructor fixes the labels, default file, default program, extension
' and settings section for that identifier. LoadCategoryAccounts must run for a category before
' its list has any entries: it sends the call to a builder that clears the list, refills it from
' the company database tables, and then clears that category's dirty flag. SaveAccounts writes the
' four lists back through clsExAccount. During an export, RecordMissingAccount collects one
' labelled entry for each item that has no account. ReadSetting and WriteSetting keep values under
' the section named by m_ExportType.
Imports RenbeTix

Namespace Reports
''' <summary>
''' One instance serves one identifier. Its four account lists start empty and are filled per
''' category, so a caller reading PyAL before LoadCategoryAccounts(Py, ...) sees an empty list.
''' </summary>
Friend Class ExportProfile

#Region "Local Variable Declarations"

	''' <summary>
	''' Every Select Case in the class branches on this value. It can be changed through the
	''' Identifier property, but the text and default fields below are only set in the constructor.
	''' </summary>
	Private m_Identifier As Support.cEnum.ExIdentifier
	Private m_DebitText As String
	Private m_CreditText As String
	Private m_AccountText As String
	Private m_DefaultFile As String
	''' <summary>
	''' Empty string when the target has no program to launch after the export, and Nothing for
	''' identifiers the constructor has no Case for.
	''' </summary>
	Private m_DefaultRun As String
	Private m_DefaultExtension As String
	Private m_FileDiscription As String
	''' <summary>
	''' Section name passed to the company settings store. Ledger and GLDept use a "Report:" prefix
	''' and the rest use "Export:", so each identifier keeps its own settings even when two targets
	''' share a default file.
	''' </summary>
	Private m_ExportType As String

	''' <summary>
	''' The four lists hold clsExAccount entries in display order. Builders call Clear on them and
	''' do not replace them, so a reference handed out earlier sees the refilled contents unless a
	''' property setter has swapped in another list.
	''' </summary>
	Private m_PyAL As New ArrayList
	Private m_DpoTaxAL As New ArrayList
	Private m_DpoDedAL As New ArrayList
	Private m_PaAL As New ArrayList
	''' <summary>
	''' Holds clsExMissingAccount entries that only RecordMissingAccount adds to. Nothing in this
	''' class clears the list, so it grows across calls for the life of the profile.
	''' </summary>
	Private m_MissingAccountAL As New ArrayList

	''' <summary>
	''' This class only sets these flags to False, after a load or a save. Setting them to True is
	''' left to callers through the IsDirty_ properties.
	''' </summary>
	Private m_IsDirty_Py As Boolean
	Private m_IsDirty_DpoTax As Boolean
	Private m_IsDirty_DpoDed As Boolean
	Private m_IsDirty_Pa As Boolean

#End Region

#Region "Constructor"

	''' <summary>
	''' An identifier with no Case below (for example None, Employee or Recipient) leaves every text
	''' and default field as Nothing, and ReadSetting and WriteSetting then get a Nothing section.
	''' </summary>
	Friend Sub New(ByVal Identifier As Support.cEnum.ExIdentifier)

		m_Identifier = Identifier

		' Each Case sets all seven text fields, so a new identifier needs a full block here as
		' well as entries in ShowHelp, ShowSetupHelp and GetTitle.
		Select Case m_Identifier
			Case Support.cEnum.ExIdentifier.Business
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Business! Account"
				' Files written next to the executable are built from the directory of
				' Application.ExecutablePath plus a fixed file name.
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\w09-ck.rpt"
				m_DefaultRun = ""
				m_DefaultExtension = "rpt"
				m_FileDiscription = "Check Files"
				m_ExportType = "Export:Business"

			Case Support.cEnum.ExIdentifier.Charter
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Charter Account"
				' This target and a few others use a fixed absolute file and also set a program to
				' run, so DefaultRun is not empty for them.
				m_DefaultFile = "C:\charter\pcpgl.fil"
				m_DefaultRun = "C:\charter\gl.exe"
				m_DefaultExtension = "fil"
				m_FileDiscription = "Charter Import Files"
				m_ExportType = "Export:Charter"

			Case Support.cEnum.ExIdentifier.CompUFloor
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Comp-U-Floor Account"
				m_DefaultFile = "C:\Program Files\Comp-U-Floor for Windows\Payroll.flt"
				m_DefaultRun = "C:\Program Files\Comp-U-Floor for Windows\Comp-U-Floor.exe"
				m_DefaultExtension = "flt"
				m_FileDiscription = "Comp-U-Floor Import Files"
				m_ExportType = "Export:Comp-U-Floor"

			Case Support.cEnum.ExIdentifier.Custom
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\payroll.dat"
				m_DefaultRun = ""
				m_DefaultExtension = "dat"
				m_FileDiscription = "Custom Export Files"
				m_ExportType = "Export:Custom"

			Case Support.cEnum.ExIdentifier.CaltaNorSolutions
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\glexport.txt"
				m_DefaultRun = ""
				m_DefaultExtension = "txt"
				m_FileDiscription = "C-Store Books GL Export Files"
				m_ExportType = "Export:CaltaNorSolutions"

			Case Support.cEnum.ExIdentifier.Expand
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\payroll.dat"
				m_DefaultRun = ""
				m_DefaultExtension = "dat"
				m_FileDiscription = "Universal Export Files"
				m_ExportType = "Export:Expand"

			Case Support.cEnum.ExIdentifier.Ledger
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "General Ledger Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\ledger.rpt"
				m_DefaultRun = ""
				m_DefaultExtension = "dat"
				m_FileDiscription = "Report Files"
				m_ExportType = "Report:GeneralLedger"

			Case Support.cEnum.ExIdentifier.GLDept
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "General Ledger Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\ledger.rpt"
				m_DefaultRun = ""
				m_DefaultExtension = "dat"
				m_FileDiscription = "Report Files"
				m_ExportType = "Report:GLDept"

			Case Support.cEnum.ExIdentifier.Juris
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\Juris.dat"
				m_DefaultRun = ""
				m_DefaultExtension = "dat"
				m_FileDiscription = "Juris Export Files"
				m_ExportType = "Export:Juris"

			Case Support.cEnum.ExIdentifier.Money
				' This target labels its two sides as expense and income rather than debit and
				' credit. RecordMissingAccount uses these texts for the side label of every
				' missing entry.
				m_DebitText = "Expense"
				m_CreditText = "Income"
				m_AccountText = "Money Category/Class"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\payroll.qif"
				m_DefaultRun = ""
				m_DefaultExtension = "qif"
				m_FileDiscription = "Microsoft Money Import Files"
				m_ExportType = "Export:Money"

			Case Support.cEnum.ExIdentifier.MoneyManager
				m_DebitText = "Expense"
				m_CreditText = "Income"
				m_AccountText = "Money Manager Account"
				' The file name comes from the company database name, so a database file called
				' Shop.mdb gives Shop.mmf in that folder. AppState.Company must already be open
				' when this profile is constructed.
				m_DefaultFile = "C:\Program Files\msi\connect\" _
				 & IO.Path.GetFileNameWithoutExtension(AppState.Company.Database) & ".mmf"
				m_DefaultRun = ""
				m_DefaultExtension = "mmf"
				m_FileDiscription = "Money Manager Import Files"
				m_ExportType = "Export:MoneyManager"

			Case Support.cEnum.ExIdentifier.Peachtree
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Peachtree Account"
				m_DefaultFile = "C:\Peachw\payroll.csv"
				m_DefaultRun = "C:\Peachw\Peachw.exe"
				m_DefaultExtension = "csv"
				m_FileDiscription = "Peachtree Import Files"
				m_ExportType = "Export:Peachtree"

			Case Support.cEnum.ExIdentifier.P21Acclaim
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Prophet 21-Acclaim Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\PRProchk.flt"
				m_DefaultRun = ""
				m_DefaultExtension = "flt"
				m_FileDiscription = "Prophet 21-Acclaim Import Files"
				m_ExportType = "Export:P21Acclaim"

			Case Support.cEnum.ExIdentifier.QuickBooks
				' This target shows its credit side as a liability, not as income.
				m_DebitText = "Expense"
				m_CreditText = "Liability"
				m_AccountText = "QuickBooks Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\payroll.iif"
				m_DefaultRun = "C:\Program Files\Intuit\QuickBooks\qbw32.exe"
				m_DefaultExtension = "iif"
				m_FileDiscription = "QuickBooks Import Files"
				m_ExportType = "Export:QuickBooks"

			Case Support.cEnum.ExIdentifier.Quicken
				m_DebitText = "Expense"
				m_CreditText = "Income"
				m_AccountText = "Quicken Category/Class"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\payroll.qif"
				m_DefaultRun = "C:\Program Files\Quicken\qw.exe"
				m_DefaultExtension = "qif"
				m_FileDiscription = "Quicken Import Files"
				m_ExportType = "Export:Quicken"

			Case Support.cEnum.ExIdentifier.STIDetail
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Tabs3 General Ledger Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\glspen.dta"
				m_DefaultRun = ""
				m_DefaultExtension = "dta"
				m_FileDiscription = "Tab3 General Ledger Import Files"
				m_ExportType = "Export:STIDetail"

			Case Support.cEnum.ExIdentifier.STISummary
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Generic GLS Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\glspen.dta"
				m_DefaultRun = ""
				m_DefaultExtension = "dta"
				m_FileDiscription = "Generic GLS Import Files"
				m_ExportType = "Export:STISummary"

			Case Support.cEnum.ExIdentifier.GenericGLSDetail
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Generic GLS Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\glspen.dta"
				m_DefaultRun = ""
				m_DefaultExtension = "dta"
				m_FileDiscription = "Generic GLS Import Files"
				m_ExportType = "Export:GenericGLSDetail"

			Case Support.cEnum.ExIdentifier.YesICan
				m_DebitText = "Debit"
				m_CreditText = "Credit"
				m_AccountText = "Yes! I Can Account"
				m_DefaultFile = IO.Path.GetDirectoryName( _
				 Application.ExecutablePath) & "\w09-ck.rpt"
				m_DefaultRun = ""
				m_DefaultExtension = "rpt"
				m_FileDiscription = "Check Files"
				m_ExportType = "Export:YesICan"

		End Select

	End Sub

#End Region

#Region "Public Methods"

	''' <summary>
	''' For each list, an entry with a non-empty Account is saved. An entry with an empty Account is
	''' deleted only when its Id is non-zero, and one with Id 0 and no account is skipped. This lets
	''' a user clear a stored account by blanking it.
	''' </summary>
	Public Sub SaveAccounts()

		Dim mAccount As clsExAccount

		' The dirty flag is cleared only when the list has entries. An empty list, for example one
		' never loaded, keeps whatever flag a caller set.
		If m_PyAL.Count > 0 Then
			For Each mAccount In m_PyAL
				If mAccount.Account <> "" Then
					mAccount.Save()
				Else
					If mAccount.Id <> 0 Then
						mAccount.Delete()
					End If
				End If
			Next
			m_IsDirty_Py = False
		End If

		If m_DpoTaxAL.Count > 0 Then
			For Each mAccount In m_DpoTaxAL
				If mAccount.Account <> "" Then
					mAccount.Save()
				Else
					If mAccount.Id <> 0 Then
						mAccount.Delete()
					End If
				End If
			Next
			m_IsDirty_DpoTax = False
		End If

		If m_DpoDedAL.Count > 0 Then
			For Each mAccount In m_DpoDedAL
				If mAccount.Account <> "" Then
					mAccount.Save()
				Else
					If mAccount.Id <> 0 Then
						mAccount.Delete()
					End If
				End If
			Next
			m_IsDirty_DpoDed = False
		End If

		If m_PaAL.Count > 0 Then
			For Each mAccount In m_PaAL
				If mAccount.Account <> "" Then
					mAccount.Save()
				Else
					If mAccount.Id <> 0 Then
						mAccount.Delete()
					End If
				End If
			Next
			m_IsDirty_Pa = False
		End If

	End Sub 'SaveAccounts


	''' <summary>
	''' Maps the identifier to a help topic name and opens it with the main form as owner. Ledger,
	''' GLDept, Juris, P21Acclaim and None have no Case here, so the call does nothing for them.
	''' </summary>
	Public Sub ShowHelp()
		Select Case m_Identifier
			Case Support.cEnum.ExIdentifier.Business
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExBusiness")
			Case Support.cEnum.ExIdentifier.Charter
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExCharter")
			Case Support.cEnum.ExIdentifier.CompUFloor
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExCompUFloor")
			Case Support.cEnum.ExIdentifier.Custom
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExCustom")
			Case Support.cEnum.ExIdentifier.CaltaNorSolutions
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExCaltaNorSolutions")
			Case Support.cEnum.ExIdentifier.Expand
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExExpand")
			Case Support.cEnum.ExIdentifier.Money
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExMoney")
			Case Support.cEnum.ExIdentifier.MoneyManager
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExMoneyManager")
			Case Support.cEnum.ExIdentifier.Peachtree
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExPeachtree")
			Case Support.cEnum.ExIdentifier.QuickBooks
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExQuickBooks")
			Case Support.cEnum.ExIdentifier.Quicken
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExQuicken")
			Case Support.cEnum.ExIdentifier.STIDetail
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExSoftwareTechnology")
			Case Support.cEnum.ExIdentifier.GenericGLSDetail
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExGenericGLS_Detail")
			Case Support.cEnum.ExIdentifier.STISummary
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExGenericGLS_Summary")
			Case Support.cEnum.ExIdentifier.YesICan
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExYesICan")
			Case Support.cEnum.ExIdentifier.Employee
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExEmployee")
			Case Support.cEnum.ExIdentifier.Recipient
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExRecipient")
		End Select
	End Sub 'ShowHelp


	''' <summary>
	''' Setup topics use the same names with a "_Setup" suffix, except Ledger and GLDept, which open
	''' report topics. None has an explicit empty Case, and Juris, P21Acclaim, Employee and
	''' Recipient fall through with no help shown.
	''' </summary>
	Public Sub ShowSetupHelp()
		Select Case m_Identifier
			Case Support.cEnum.ExIdentifier.None
			Case Support.cEnum.ExIdentifier.Business
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExBusiness_Setup")
			Case Support.cEnum.ExIdentifier.Charter
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExCharter_Setup")
			Case Support.cEnum.ExIdentifier.CompUFloor
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExCompUFloor_Setup")
			Case Support.cEnum.ExIdentifier.Custom
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExCustom_Setup")
			Case Support.cEnum.ExIdentifier.CaltaNorSolutions
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExCaltaNorSolutions_Setup")
			Case Support.cEnum.ExIdentifier.Expand
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExExpand_Setup")
			Case Support.cEnum.ExIdentifier.Ledger
				Support.cGen.ShowHelpTopic(AppState.MainForm, "RpPD_Ledger_Setup")
			Case Support.cEnum.ExIdentifier.GLDept
				Support.cGen.ShowHelpTopic(AppState.MainForm, "RpPD_GLDept_Setup")
			Case Support.cEnum.ExIdentifier.Money
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExMoney_Setup")
			Case Support.cEnum.ExIdentifier.MoneyManager
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExMoneyManager_Setup")
			Case Support.cEnum.ExIdentifier.Peachtree
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExPeachtree_Setup")
			Case Support.cEnum.ExIdentifier.QuickBooks
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExQuickBooks_Setup")
			Case Support.cEnum.ExIdentifier.Quicken
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExQuicken_Setup")
			Case Support.cEnum.ExIdentifier.STIDetail
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExSoftwareTechnology_Setup")
			Case Support.cEnum.ExIdentifier.GenericGLSDetail
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExGenericGLS_Detail_Setup")
			Case Support.cEnum.ExIdentifier.STISummary
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExGenericGLS_Summary_Setup")
			Case Support.cEnum.ExIdentifier.YesICan
				Support.cGen.ShowHelpTopic(AppState.MainForm, "ExYesICan_Setup")
		End Select
	End Sub 'ShowSetupHelp

#End Region

#Region "Shared Methods"

	''' <summary>
	''' Shared so a title can be shown without building a profile. Any identifier not listed returns
	''' an empty string, which the Title property passes on as is.
	''' </summary>
	Friend Shared Function GetTitle(ByVal Identifier As Support.cEnum.ExIdentifier) As String

		Select Case Identifier
			Case Support.cEnum.ExIdentifier.Business
				Return "Business!"

			Case Support.cEnum.ExIdentifier.Charter
				Return "Charter Software"

			Case Support.cEnum.ExIdentifier.CompUFloor
				Return "Comp-U-Floor"

			Case Support.cEnum.ExIdentifier.Custom
				Return "Custom Export"

			Case Support.cEnum.ExIdentifier.CaltaNorSolutions
				Return "C-Store Books"

			Case Support.cEnum.ExIdentifier.Expand
				Return "Universal Export"

			Case Support.cEnum.ExIdentifier.GenericGLSDetail
				Return "Generic GLS - Detail"

			Case Support.cEnum.ExIdentifier.STISummary
				Return "Generic GLS - Summary"

			Case Support.cEnum.ExIdentifier.Juris
				Return "Juris"

			Case Support.cEnum.ExIdentifier.Money
				Return "Microsoft Money"

			Case Support.cEnum.ExIdentifier.MoneyManager
				Return "Money Manager"

			Case Support.cEnum.ExIdentifier.Peachtree
				Return "Peachtree Accounting"

			Case Support.cEnum.ExIdentifier.P21Acclaim
				Return "Prophet 21 Acclaim"

			Case Support.cEnum.ExIdentifier.QuickBooks
				Return "QuickBooks"

			Case Support.cEnum.ExIdentifier.Quicken
				Return "Quicken"

			Case Support.cEnum.ExIdentifier.STIDetail
				Return "Tabs3 General Ledger"

			Case Support.cEnum.ExIdentifier.YesICan
				Return "Yes! I Can Run My Business"

			Case Else
				Return ""
		End Select
	End Function 'GetTitle

#End Region

#Region "Settings"

	''' <summary>
	''' Reads through the company settings store with m_ExportType as the section. Two profiles
	''' built for the same identifier therefore read and write the same values.
	''' </summary>
	Public Function ReadSetting(ByVal Key As String, ByVal DefaultValue As String) As String
		Dim mValue As String = AppState.Company.ReadSetting(m_ExportType, Key, DefaultValue)
		Return mValue
	End Function

	Public Sub WriteSetting(ByVal Key As String, ByVal Value As String)
		AppState.Company.WriteSetting(m_ExportType, Key, Value)
	End Sub

#End Region

#Region "Account Methods"

	''' <summary>
	''' Looks up the stored account text for one item by identifier, category, family and item id,
	''' and returns an empty string when nothing is stored. The Identifier parameter is used, not
	''' m_Identifier, so any profile can read another target's accounts.
	''' </summary>
	Friend Function LoadAccountName(ByVal Identifier As Support.cEnum.ExIdentifier, _
	ByVal Category As Support.cEnum.ExCategory, ByVal Family As Support.cEnum.ExFamily, _
	ByVal IdItem As Integer) As String

		Dim mCommand As New OleDb.OleDbCommand
		mCommand.Connection = AppState.Company.Connection
		Dim mAccount As String

		With mCommand
			' The enum values go into the SQL as their integer values through CInt. IdItem is
			' added as a number, so the WHERE clause compares numeric columns.
			.CommandText = "SELECT Account FROM aExAccount WHERE Identifier = " & CInt(Identifier) & _
			 " AND Category = " & CInt(Category) & _
			 " AND Family = " & CInt(Family) & _
			 " AND IdItem = " & IdItem
		End With

		' ExecuteScalar returns Nothing when no row matches and DBNull when the row's Account is
		' null. Both cases end as "", so callers only ever test for an empty string.
		If Not IsDBNull(mCommand.ExecuteScalar()) Then
			mAccount = CStr(mCommand.ExecuteScalar())
			If mAccount Is Nothing Then
				mAccount = ""
			End If
		Else
			mAccount = ""
		End If

		' Only for this one identifier, an empty result falls back to the mapping lookup in
		' clsExAccount, using the same category, family and item.
		If Identifier = Support.cEnum.ExIdentifier.MoneyManager AndAlso mAccount = "" Then
			mAccount = clsExAccount.GetExportAccountFromMapping(Support.cEnum.ExIdentifier.MoneyManager, _
			 Category, Family, IdItem)
		End If

		Return mAccount

	End Function 'LoadAccountName


	''' <summary>
	''' Chooses the builder from the profile's identifier and the requested modifier, then clears
	''' the category's dirty flag. The flag is cleared even when no branch rebuilt the list, for
	''' example for an unmatched modifier.
	''' </summary>
	Friend Sub LoadCategoryAccounts(ByVal Category As Support.cEnum.ExCategory, ByVal Modifier As Support.cEnum.ExModifier)

		Select Case m_Identifier
			' For this identifier, Py and Pa follow the modifier. CoPyDefault builds the standard
			' list with Net Pay, the four Adjustment modifiers build a list that starts with a
			' placeholder entry, and any other modifier leaves the list as it was. The two deposit
			' categories always get the standard list.
			Case Support.cEnum.ExIdentifier.Charter
				Select Case Category
					Case Support.cEnum.ExCategory.Py, Support.cEnum.ExCategory.Pa
						Select Case Modifier
							Case Support.cEnum.ExModifier.CoPyDefault
								BuildStandardAccounts(Category, True)
							Case Support.cEnum.ExModifier.AdjustmentDefault
								FillModifiedAccounts(Category, Support.cEnum.ExModifier.AdjustmentDefault)
							Case Support.cEnum.ExModifier.AdjustmentJobCode
								FillModifiedAccounts(Category, Support.cEnum.ExModifier.AdjustmentJobCode)
							Case Support.cEnum.ExModifier.AdjustmentJobClass
								FillModifiedAccounts(Category, Support.cEnum.ExModifier.AdjustmentJobClass)
							Case Support.cEnum.ExModifier.AdjustmentJobCat
								FillModifiedAccounts(Category, Support.cEnum.ExModifier.AdjustmentJobCat)
						End Select
					Case Support.cEnum.ExCategory.DpoTax, Support.cEnum.ExCategory.DpoDed
						BuildStandardAccounts(Category, True)
				End Select

			' For these two identifiers, Standard builds the standard list without Net Pay, CoPy
			' builds the net-pay lists, and UserDefined builds the department lists. Other
			' modifiers leave the list unchanged.
			Case Support.cEnum.ExIdentifier.Money, Support.cEnum.ExIdentifier.Quicken
				Select Case Modifier
					Case Support.cEnum.ExModifier.Standard
						BuildStandardAccounts(Category, False)
					Case Support.cEnum.ExModifier.CoPy
						BuildNetPayAccounts(Category)
					Case Support.cEnum.ExModifier.UserDefined
						BuildDepartmentAccounts(Category)
				End Select

			' This identifier always gets the standard list without the Net Pay entry, whatever
			' the modifier.
			Case Support.cEnum.ExIdentifier.QuickBooks
				BuildStandardAccounts(Category, False)

			' Money Manager exports paychecks only: its one list is Py's, and the other categories'
			' lists stay as they were, so opening them keeps the payroll accounts typed.
			Case Support.cEnum.ExIdentifier.MoneyManager
				If Category = Support.cEnum.ExCategory.Py Then BuildMoneyManagerAccounts(Category)

			' Every other identifier gets the standard list including Net Pay.
			Case Else
				BuildStandardAccounts(Category, True)
		End Select

		' Runs after the builder, so a list that was just reloaded from the database counts as
		' unchanged.
		Select Case Category
			Case Support.cEnum.ExCategory.Py
				m_IsDirty_Py = False
			Case Support.cEnum.ExCategory.DpoTax
				m_IsDirty_DpoTax = False
			Case Support.cEnum.ExCategory.DpoDed
				m_IsDirty_DpoDed = False
			Case Support.cEnum.ExCategory.Pa
				m_IsDirty_Pa = False
		End Select

	End Sub 'LoadCategoryAccounts


	''' <summary>
	''' For Py and Pa, builds a single Net Pay entry with family NetPay and IdItem 1. For the
	''' deposit categories, builds one Co_Dpo entry per deposit, with TaxDed 1 for taxes and 2 for
	''' deductions.
	''' </summary>
	Private Sub BuildNetPayAccounts(ByVal Category As Support.cEnum.ExCategory)

		Dim mCommand As New OleDb.OleDbCommand
		mCommand.Connection = AppState.Company.Connection
		Dim mDataAdapter As OleDb.OleDbDataAdapter
		Dim mAccount As clsExAccount
		Dim mDataRow As DataRow
		Dim mDataTable As DataTable

		Select Case Category
			Case Support.cEnum.ExCategory.Py
				m_PyAL.Clear()
				mAccount = New clsExAccount(m_Identifier, Category, _
				 Support.cEnum.ExFamily.NetPay, 1, "Net Pay", "")
				m_PyAL.Add(mAccount)

			Case Support.cEnum.ExCategory.Pa
				m_PaAL.Clear()
				mAccount = New clsExAccount(m_Identifier, Category, _
				 Support.cEnum.ExFamily.NetPay, 1, "Net Pay", "")
				m_PaAL.Add(mAccount)

			Case Support.cEnum.ExCategory.DpoTax
				mDataTable = New DataTable
				m_DpoTaxAL.Clear()
				mDataAdapter = New OleDb.OleDbDataAdapter
				' With the GrossNetPayBreakdown feature on, deposits of every program mode are
				' listed, grouped by ProgramMode. Otherwise only ProgramMode 1 deposits are
				' listed.
				If AppState.Program.Feature(Support.cEnum.ProgramFeature.GrossNetPayBreakdown) Then
					mCommand.CommandText = "SELECT aCoDpo.Id , aCoDpo.Title FROM aCoDpo WHERE aCoDpo.TaxDed = " & 1 & _
					 " ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition"
				Else
					With mCommand
						.CommandText = "SELECT aCoDpo.Id, aCoDpo.Title FROM aCoDpo WHERE aCoDpo.TaxDed = " & 1 & _
						 " AND aCoDpo.ProgramMode = " & 1 & " ORDER BY aCoDpo.ListPosition"
					End With
				End If
				mDataAdapter.SelectCommand = mCommand
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					' The row's Id and Title go straight into the entry's item id and title, and
					' its group title is left empty.
					mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Co_Dpo, mDataRow("Id"), mDataRow("Title"), "")
					m_DpoTaxAL.Add(mAccount)
				Next

			Case Support.cEnum.ExCategory.DpoDed
				mDataTable = New DataTable
				m_DpoDedAL.Clear()
				mDataAdapter = New OleDb.OleDbDataAdapter
				If AppState.Program.Feature(Support.cEnum.ProgramFeature.GrossNetPayBreakdown) Then
					mCommand.CommandText = "SELECT aCoDpo.Id , aCoDpo.Title FROM aCoDpo WHERE aCoDpo.TaxDed = " & 2 & _
					 " ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition"
				Else
					With mCommand
						.CommandText = "SELECT aCoDpo.Id, aCoDpo.Title FROM aCoDpo WHERE aCoDpo.TaxDed = " & 2 & _
						 " AND aCoDpo.ProgramMode = " & 1 & " ORDER BY aCoDpo.ListPosition"
					End With
				End If
				mDataAdapter.SelectCommand = mCommand
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Co_Dpo, mDataRow("Id"), mDataRow("Title"), "")
					m_DpoDedAL.Add(mAccount)
				Next

		End Select

	End Sub 'BuildNetPayAccounts


	''' <summary>
	''' Py and Pa both list the active departments (Status 1) from aDp as family Dp, in ListPosition
	''' order. The deposit categories have no department form and so get BuildNetPayAccounts'
	''' per-deposit entries.
	''' </summary>
	Private Sub BuildDepartmentAccounts(ByVal Category As Support.cEnum.ExCategory)

		Dim mCommand As OleDb.OleDbCommand
		Dim mDataAdapter As OleDb.OleDbDataAdapter
		Dim mAccount As clsExAccount
		Dim mDataRow As DataRow
		Dim mDataTable As DataTable

		Select Case Category
			Case Support.cEnum.ExCategory.Py
				mDataTable = New DataTable
				m_PyAL.Clear()
				mCommand = New OleDb.OleDbCommand
				mCommand.Connection = AppState.Company.Connection
				mDataAdapter = New OleDb.OleDbDataAdapter
				mCommand.CommandText = "SELECT Id, Title FROM aDp WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					mAccount = New clsExAccount(m_Identifier, Category, _
					 Support.cEnum.ExFamily.Dp, mDataRow("Id"), _
					 mDataRow("Title"), "")
					m_PyAL.Add(mAccount)
				Next

			Case Support.cEnum.ExCategory.Pa
				mDataTable = New DataTable
				m_PaAL.Clear()
				mCommand = New OleDb.OleDbCommand
				mCommand.Connection = AppState.Company.Connection
				mDataAdapter = New OleDb.OleDbDataAdapter
				mCommand.CommandText = "SELECT Id, Title FROM aDp WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					mAccount = New clsExAccount(m_Identifier, Category, _
					 Support.cEnum.ExFamily.Dp, mDataRow("Id"), _
					 mDataRow("Title"), "")
					m_PaAL.Add(mAccount)
				Next

			Case Support.cEnum.ExCategory.DpoTax, Support.cEnum.ExCategory.DpoDed
				BuildNetPayAccounts(Category)

		End Select

	End Sub 'BuildDepartmentAccounts


	''' <summary>
	''' Builds each category from the active rows of its source tables. FillNetPay controls whether
	''' the Net Pay entry, and the Deposit Amount entries in the deposit categories, are added.
	''' </summary>
	Private Sub BuildStandardAccounts(ByVal Category As Support.cEnum.ExCategory, _
	Optional ByVal FillNetPay As Boolean = True)

		Dim mCommand As New OleDb.OleDbCommand
		mCommand.Connection = AppState.Company.Connection
		Dim mDataAdapter As OleDb.OleDbDataAdapter
		Dim mLastIdDpo As Integer
		Dim mAccount As clsExAccount
		Dim mDataRow2, mDataRow As DataRow
		Dim mDataTable As DataTable
		Dim mLastTitleDpo As String

		Select Case Category
			Case Support.cEnum.ExCategory.Py
				mDataTable = New DataTable
				m_PyAL.Clear()
				mDataAdapter = New OleDb.OleDbDataAdapter
				' Py order is: active incomes, then employer-paid deductions (Payer 2), then Net
				' Pay, then all active deductions, then the incomes flagged as self-employed. A
				' Payer 2 deduction therefore appears twice, once as Employer_PayrollDeduction and
				' again as Ded.
				mCommand.CommandText = "SELECT Id, Title FROM aCoInc WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Inc, mDataRow("Id"), mDataRow("Title"), "")
					m_PyAL.Add(mAccount)
				Next
				' This identifier skips the employer-paid deduction block and the self-employed
				' block. It keeps only incomes, Net Pay and deductions.
				If m_Identifier <> Support.cEnum.ExIdentifier.MoneyManager Then
					With mCommand
						.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & 1 & " AND Payer = " & 2 & " ORDER BY ListPosition"
					End With
					mDataAdapter.SelectCommand = mCommand
					' The table is reused between queries, so Clear removes the previous rows
					' before Fill adds new ones. Without it the deduction rows would be appended
					' after the income rows. Columns stay, and Fill adds ReportCode when a later
					' query returns it.
					mDataTable.Clear()
					mDataAdapter.Fill(mDataTable)
					For Each mDataRow In mDataTable.Rows
						mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Employer_PayrollDeduction,
						 mDataRow("Id"), mDataRow("Title"), "")
						m_PyAL.Add(mAccount)
					Next
				End If
				If FillNetPay Then
					mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Net, 1, "Net Pay", "")
					m_PyAL.Add(mAccount)
				End If
				mCommand.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataTable.Clear()
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Ded, mDataRow("Id"), mDataRow("Title"), "")
					m_PyAL.Add(mAccount)
				Next
				If m_Identifier <> Support.cEnum.ExIdentifier.MoneyManager Then
					mCommand.CommandText = "SELECT Id, Title, ReportCode FROM aCoInc WHERE Status = " & 1 & " ORDER BY ListPosition"
					mDataAdapter.SelectCommand = mCommand
					mDataTable.Clear()
					mDataAdapter.Fill(mDataTable)
					For Each mDataRow In mDataTable.Rows
						' Bit 1024 of ReportCode marks an income as self-employed earnings. A
						' ReportCode of 1040 (1024 + 16) is included and one of 16 is not.
						If (CInt(mDataRow("ReportCode")) And 1024) = 1024 Then
							mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.SelfEmployed_Earnings,
							 mDataRow("Id"), mDataRow("Title"), "")
							m_PyAL.Add(mAccount)
						End If
					Next
				End If

			' The join gives one row per deposit line, ordered so that each deposit's lines are
			' next to each other. The loop writes each deposit as its lines, then its Deposit
			' Amount entry, then its refund lines again, then a blank separator.
			Case Support.cEnum.ExCategory.DpoTax
				mDataTable = New DataTable
				m_DpoTaxAL.Clear()
				mDataAdapter = New OleDb.OleDbDataAdapter
				' With the breakdown feature, deposits from every program mode are included.
				' Without it, only ProgramMode 1 is included.
				If AppState.Program.Feature(Support.cEnum.ProgramFeature.GrossNetPayBreakdown) Then
					mCommand.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, aCoDpoLine.Id, aCoDpoLine.Title, " & _
					 "aCoDpoLine.IsRefund FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo WHERE aCoDpo.TaxDed = " & 1 & _
					 " ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition, aCoDpoLine.ListPosition"
				Else
					With mCommand
						.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, aCoDpoLine.Id, aCoDpoLine.Title, " & _
						 "aCoDpoLine.IsRefund FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo WHERE aCoDpo.TaxDed = " & 1 & _
						 " AND aCoDpo.ProgramMode = " & 1 & _
						 " ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition, aCoDpoLine.ListPosition"
					End With
				End If
				mDataAdapter.SelectCommand = mCommand
				mDataAdapter.Fill(mDataTable)
				mLastIdDpo = 0
				mLastTitleDpo = ""
				For Each mDataRow In mDataTable.Rows
					If Not mLastIdDpo = 0 And Not mLastIdDpo = CInt(mDataRow("IdDpo")) Then
						If FillNetPay Then
							mAccount = New clsExAccount(m_Identifier, Category, _
							 Support.cEnum.ExFamily.Co_DepositAmount, mLastIdDpo, _
							 "Deposit Amount", mLastTitleDpo)
							m_DpoTaxAL.Add(mAccount)
						End If
						' Scans the whole table again to find the finished group's refund lines.
						' They are added as Co_AccountLine, with their own line Id and the
						' deposit's title as the group text.
						For Each mDataRow2 In mDataTable.Rows
							If mLastIdDpo = CInt(mDataRow2("IdDpo")) And CBool(mDataRow2("IsRefund")) Then
								mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Co_AccountLine,
								 mDataRow2("Id"), mDataRow2("Title"), mDataRow2("TitleDpo"))
								m_DpoTaxAL.Add(mAccount)
							End If
						Next
						' Family Empty with IdItem 0 and blank titles works as a visual separator
						' between deposit groups.
						mAccount = New clsExAccount(m_Identifier, Category, _
						 Support.cEnum.ExFamily.Empty, 0, "", "")
						m_DpoTaxAL.Add(mAccount)
					End If
					mAccount = New clsExAccount(m_Identifier, Category, _
					 Support.cEnum.ExFamily.Co_DepositLine, mDataRow("Id"), _
					 mDataRow("Title"), mDataRow("TitleDpo"))
					m_DpoTaxAL.Add(mAccount)
					' The deposit id and title are remembered after each row, so the next group
					' change, and the tail after the loop, can label the group that just ended.
					mLastIdDpo = CInt(mDataRow("IdDpo"))
					mLastTitleDpo = CStr(mDataRow("TitleDpo"))
				Next
				' The last group has no following row to trigger the boundary, so its amount
				' entry, refund lines and separator are added here. When the query returns no
				' rows, this still adds an amount entry with IdItem 0 (if FillNetPay) and one
				' blank entry.
				If FillNetPay Then
					mAccount = New clsExAccount(m_Identifier, Category, _
					 Support.cEnum.ExFamily.Co_DepositAmount, mLastIdDpo, _
					 "Deposit Amount", mLastTitleDpo)
					m_DpoTaxAL.Add(mAccount)
				End If
				For Each mDataRow2 In mDataTable.Rows
					If mLastIdDpo = CInt(mDataRow2("IdDpo")) And CBool(mDataRow2("IsRefund")) Then
						mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Co_AccountLine,
						 mDataRow2("Id"), mDataRow2("Title"), mDataRow2("TitleDpo"))
						m_DpoTaxAL.Add(mAccount)
					End If
				Next
				mAccount = New clsExAccount(m_Identifier, Category, _
				 Support.cEnum.ExFamily.Empty, 0, "", "")
				m_DpoTaxAL.Add(mAccount)

			' Same grouping as the tax block, for deposits with TaxDed 2.
			Case Support.cEnum.ExCategory.DpoDed
				mDataTable = New DataTable
				m_DpoDedAL.Clear()
				mDataAdapter = New OleDb.OleDbDataAdapter
				If AppState.Program.Feature(Support.cEnum.ProgramFeature.GrossNetPayBreakdown) Then
					mCommand.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, aCoDpoLine.Id, aCoDpoLine.Title, " & _
					 "aCoDpoLine.IsRefund FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo WHERE aCoDpo.TaxDed = " & 2 & _
					 " ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition, aCoDpoLine.ListPosition"
				Else
					With mCommand
						.CommandText = "SELECT aCoDpo.Id AS IdDpo, aCoDpo.Title AS TitleDpo, aCoDpoLine.Id, aCoDpoLine.Title, " & _
						 "aCoDpoLine.IsRefund FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo WHERE aCoDpo.TaxDed = " & 2 & _
						 " AND aCoDpo.ProgramMode = " & 1 & _
						 " ORDER BY aCoDpo.ListPosition, aCoDpoLine.ListPosition"
					End With
				End If
				mDataAdapter.SelectCommand = mCommand
				mDataAdapter.Fill(mDataTable)
				mLastIdDpo = 0
				mLastTitleDpo = ""
				For Each mDataRow In mDataTable.Rows
					' Same boundary test as the tax loop: a non-zero previous deposit id that
					' differs from this row's id closes the previous group.
					If Not mLastIdDpo = 0 And Not mLastIdDpo = CInt(mDataRow("IdDpo")) Then
						If FillNetPay Then
							mAccount = New clsExAccount(m_Identifier, Category, _
							 Support.cEnum.ExFamily.Co_DepositAmount, mLastIdDpo, _
							 "Deposit Amount", mLastTitleDpo)
							m_DpoDedAL.Add(mAccount)
						End If
						For Each mDataRow2 In mDataTable.Rows
							If mLastIdDpo = CInt(mDataRow2("IdDpo")) And CBool(mDataRow2("IsRefund")) Then
								mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Co_AccountLine,
								 mDataRow2("Id"), mDataRow2("Title"), mDataRow2("TitleDpo"))
								m_DpoDedAL.Add(mAccount)
							End If
						Next
						mAccount = New clsExAccount(m_Identifier, Category, _
						 Support.cEnum.ExFamily.Empty, 0, "", "")
						m_DpoDedAL.Add(mAccount)
					End If
					mAccount = New clsExAccount(m_Identifier, Category, _
					 Support.cEnum.ExFamily.Co_DepositLine, mDataRow("Id"), _
					 mDataRow("Title"), mDataRow("TitleDpo"))
					m_DpoDedAL.Add(mAccount)
					mLastIdDpo = CInt(mDataRow("IdDpo"))
					mLastTitleDpo = CStr(mDataRow("TitleDpo"))
				Next
				' The amount entry for the last group is titled "Deposit Amount", like the entries
				' for earlier groups added inside the loop.
				If FillNetPay Then
					mAccount = New clsExAccount(m_Identifier, Category, _
					 Support.cEnum.ExFamily.Co_DepositAmount, mLastIdDpo, _
					 "Deposit Amount", mLastTitleDpo)
					m_DpoDedAL.Add(mAccount)
				End If
				' Adds the last group's refund lines, matched by mLastIdDpo across all rows.
				For Each mDataRow2 In mDataTable.Rows
					If mLastIdDpo = CInt(mDataRow2("IdDpo")) And CBool(mDataRow2("IsRefund")) Then
						mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Co_AccountLine,
						 mDataRow2("Id"), mDataRow2("Title"), mDataRow2("TitleDpo"))
						m_DpoDedAL.Add(mAccount)
					End If
				Next
				mAccount = New clsExAccount(m_Identifier, Category, _
				 Support.cEnum.ExFamily.Empty, 0, "", "")
				m_DpoDedAL.Add(mAccount)

			' Pa order is: active aCoCmp items as Employee, then Net Pay, then active taxes from
			' aCoTax as Employer, then aCoCmp items with ReportCode bit 1024 as
			' SelfEmployed_Earnings. A flagged item therefore appears twice.
			Case Support.cEnum.ExCategory.Pa
				mDataTable = New DataTable
				m_PaAL.Clear()
				mDataAdapter = New OleDb.OleDbDataAdapter
				mCommand.CommandText = "SELECT Id, Title FROM aCoCmp WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Employee, mDataRow("Id"), mDataRow("Title"), "")
					m_PaAL.Add(mAccount)
				Next
				If FillNetPay Then
					mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Net, 1, "Net Pay", "")
					m_PaAL.Add(mAccount)
				End If
				mCommand.CommandText = "SELECT Id, Title FROM aCoTax WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataTable.Clear()
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Employer, mDataRow("Id"), mDataRow("Title"), "")
					m_PaAL.Add(mAccount)
				Next
				mCommand.CommandText = "SELECT Id, Title, ReportCode FROM aCoCmp WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataTable.Clear()
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					' Same bit-1024 test as for incomes, applied to aCoCmp rows.
					If (CInt(mDataRow("ReportCode")) And 1024) = 1024 Then
						mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.SelfEmployed_Earnings,
						 mDataRow("Id"), mDataRow("Title"), "")
						m_PaAL.Add(mAccount)
					End If
				Next

		End Select

	End Sub 'BuildStandardAccounts


	''' <summary>
	''' Fills m_PyAL. Only the company-paid (Payer = 2) deductions are listed, the ones the export
	''' writes as paid by employer, with no Net Pay. An entry whose Account is
	''' empty after construction takes the mapping value, always looked up under category Py.
	''' </summary>
	Private Sub BuildMoneyManagerAccounts(ByVal Category As Support.cEnum.ExCategory)

		Dim mCommand As New OleDb.OleDbCommand
		mCommand.Connection = AppState.Company.Connection
		Dim mDataAdapter As OleDb.OleDbDataAdapter
		Dim mAccount As clsExAccount
		Dim mDataRow As DataRow
		Dim mDataTable As New DataTable
		' Clears the Py list whatever Category was passed. LoadCategoryAccounts calls this only
		' with Py, so the new entries are tagged Py as well.
		m_PyAL.Clear()
		mDataAdapter = New OleDb.OleDbDataAdapter
		mCommand.CommandText = "SELECT Id, Title FROM aCoInc WHERE Status = " & 1 & " ORDER BY ListPosition"
		mDataAdapter.SelectCommand = mCommand
		mDataAdapter.Fill(mDataTable)
		For Each mDataRow In mDataTable.Rows
			mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Inc, mDataRow("Id"), mDataRow("Title"), "")
			' The constructor leaves Account empty when nothing is stored for the entry, so the
			' mapping value fills the gap. Only entries that are still empty change.
			If mAccount.Account = "" Then
				mAccount.Account = clsExAccount.GetExportAccountFromMapping(Support.cEnum.ExIdentifier.MoneyManager, Support.cEnum.ExCategory.Py,
				 Support.cEnum.ExFamily.Inc, mDataRow("Id"))
			End If
			m_PyAL.Add(mAccount)
		Next

		With mCommand
			.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & 1 & " AND Payer = " & 2 & " ORDER BY ListPosition"
		End With
		mDataAdapter.SelectCommand = mCommand
		mDataTable.Clear()
		mDataAdapter.Fill(mDataTable)
		For Each mDataRow In mDataTable.Rows
			' The Payer 2 deductions get family Ded here, not Employer_PayrollDeduction as in the
			' standard Py list, so their saved accounts and mapping lookups use Ded.
			mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Ded,
			 mDataRow("Id"), mDataRow("Title"), "")
			If mAccount.Account = "" Then
				mAccount.Account = clsExAccount.GetExportAccountFromMapping(Support.cEnum.ExIdentifier.MoneyManager, Support.cEnum.ExCategory.Py,
				  Support.cEnum.ExFamily.Ded, mDataRow("Id"))
			End If
			m_PyAL.Add(mAccount)
		Next

		' Self-employed incomes are filtered by ReportCode bit 1024 and use the same empty-account
		' fallback. Here they are listed after the deductions.
		mCommand.CommandText = "SELECT Id, Title, ReportCode FROM aCoInc WHERE Status = " & 1 & " ORDER BY ListPosition"
		mDataAdapter.SelectCommand = mCommand
		mDataTable.Clear()
		mDataAdapter.Fill(mDataTable)
		For Each mDataRow In mDataTable.Rows
			If (CInt(mDataRow("ReportCode")) And 1024) = 1024 Then
				mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.SelfEmployed_Earnings, mDataRow("Id"), mDataRow("Title"), "")
				If mAccount.Account = "" Then
					mAccount.Account = clsExAccount.GetExportAccountFromMapping(
					 Support.cEnum.ExIdentifier.MoneyManager, Support.cEnum.ExCategory.Py,
					  Support.cEnum.ExFamily.SelfEmployed_Earnings, mDataRow("Id"))
				End If
				m_PyAL.Add(mAccount)
			End If
		Next

	End Sub 'BuildMoneyManagerAccounts


	''' <summary>
	''' Builds the Py or Pa list for one adjustment modifier. A placeholder entry with IdItem 0,
	''' titled by the modifier, comes first, and Net Pay is always included. The deposit categories
	''' are not handled here and their lists are left alone.
	''' </summary>
	Friend Sub FillModifiedAccounts(ByVal Category As Support.cEnum.ExCategory, ByVal Modifier As Support.cEnum.ExModifier)

		Dim mCommand As OleDb.OleDbCommand
		Dim mDataAdapter As OleDb.OleDbDataAdapter
		Dim mAccount As clsExAccount = Nothing
		mCommand = New OleDb.OleDbCommand
		mCommand.Connection = AppState.Company.Connection
		Dim mDataRow As DataRow
		Dim mDataTable As DataTable

		Select Case Category
			Case Support.cEnum.ExCategory.Py
				mDataTable = New DataTable
				m_PyAL.Clear()
				mDataAdapter = New OleDb.OleDbDataAdapter
				' The placeholder is an income entry with item id 0, so its account is stored
				' apart from every real income row.
				Select Case Modifier
					Case Support.cEnum.ExModifier.AdjustmentDefault
						mAccount = New clsExAccount(m_Identifier, Category,
						 Support.cEnum.ExFamily.Inc, 0, "No Department", "")
					Case Support.cEnum.ExModifier.AdjustmentJobCode
						mAccount = New clsExAccount(m_Identifier, Category,
						 Support.cEnum.ExFamily.Inc, 0, "No Job Code", "")
					Case Support.cEnum.ExModifier.AdjustmentJobClass
						mAccount = New clsExAccount(m_Identifier, Category,
						 Support.cEnum.ExFamily.Inc, 0, "No Job Class", "")
					Case Support.cEnum.ExModifier.AdjustmentJobCat
						mAccount = New clsExAccount(m_Identifier, Category,
						 Support.cEnum.ExFamily.Inc, 0, "No Job Category", "")
				End Select
				m_PyAL.Add(mAccount)
				' Same exclusion for this identifier as in the standard Py list: no employer-paid
				' deduction block and no self-employed block.
				If m_Identifier <> Support.cEnum.ExIdentifier.MoneyManager Then
					With mCommand
						.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & 1 & " AND Payer = " & 2 & " ORDER BY ListPosition"
					End With
					mDataAdapter.SelectCommand = mCommand
					mDataTable.Clear()
					mDataAdapter.Fill(mDataTable)
					For Each mDataRow In mDataTable.Rows
						mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Employer_PayrollDeduction,
						 mDataRow("Id"), mDataRow("Title"), "")
						m_PyAL.Add(mAccount)
					Next
				End If

				' Unlike BuildStandardAccounts, Net Pay is added here whatever the identifier.
				mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Net, 1, "Net Pay", "")
				m_PyAL.Add(mAccount)

				mCommand.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataTable.Clear()
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Ded, mDataRow("Id"), mDataRow("Title"), "")
					m_PyAL.Add(mAccount)
				Next

				If m_Identifier <> Support.cEnum.ExIdentifier.MoneyManager Then
					mCommand.CommandText = "SELECT Id, Title, ReportCode FROM aCoInc WHERE Status = " & 1 & " ORDER BY ListPosition"
					mDataAdapter.SelectCommand = mCommand
					mDataTable.Clear()
					mDataAdapter.Fill(mDataTable)
					For Each mDataRow In mDataTable.Rows
						If (CInt(mDataRow("ReportCode")) And 1024) = 1024 Then
							mAccount = New clsExAccount(m_Identifier, Category,
							 Support.cEnum.ExFamily.SelfEmployed_Earnings,
							 mDataRow("Id"), mDataRow("Title"), "")
							m_PyAL.Add(mAccount)
						End If
					Next
				End If

			Case Support.cEnum.ExCategory.Pa
				mDataTable = New DataTable
				m_PaAL.Clear()
				mDataAdapter = New OleDb.OleDbDataAdapter
				' For Pa the placeholder has family Employee with item id 0. Net Pay follows it at
				' once, and the aCoCmp item rows are not listed except those flagged as
				' self-employed below.
				Select Case Modifier
					Case Support.cEnum.ExModifier.AdjustmentDefault
						mAccount = New clsExAccount(m_Identifier, Category,
						 Support.cEnum.ExFamily.Employee, 0, "No Department", "")
					Case Support.cEnum.ExModifier.AdjustmentJobCode
						mAccount = New clsExAccount(m_Identifier, Category,
						 Support.cEnum.ExFamily.Employee, 0, "No Job Code", "")
					Case Support.cEnum.ExModifier.AdjustmentJobClass
						mAccount = New clsExAccount(m_Identifier, Category,
						 Support.cEnum.ExFamily.Employee, 0, "No Job Class", "")
					Case Support.cEnum.ExModifier.AdjustmentJobCat
						mAccount = New clsExAccount(m_Identifier, Category,
						 Support.cEnum.ExFamily.Employee, 0, "No Job Category", "")
				End Select
				m_PaAL.Add(mAccount)
				mAccount = New clsExAccount(m_Identifier, Category, Support.cEnum.ExFamily.Net, 1, "Net Pay", "")
				m_PaAL.Add(mAccount)

				mCommand.CommandText = "SELECT Id, Title FROM aCoTax WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataTable.Clear()
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					mAccount = New clsExAccount(m_Identifier, Category,
					 Support.cEnum.ExFamily.Employer, mDataRow("Id"),
					 mDataRow("Title"), "")
					m_PaAL.Add(mAccount)
				Next

				mCommand.CommandText = "SELECT Id, Title, ReportCode FROM aCoCmp WHERE Status = " & 1 & " ORDER BY ListPosition"
				mDataAdapter.SelectCommand = mCommand
				mDataTable.Clear()
				mDataAdapter.Fill(mDataTable)
				For Each mDataRow In mDataTable.Rows
					If (CInt(mDataRow("ReportCode")) And 1024) = 1024 Then
						mAccount = New clsExAccount(m_Identifier, Category,
						 Support.cEnum.ExFamily.SelfEmployed_Earnings, mDataRow("Id"),
						 mDataRow("Title"), "")
						m_PaAL.Add(mAccount)
					End If
				Next
		End Select
	End Sub 'FillModifiedAccounts


	''' <summary>
	''' Adds one entry per distinct Category, Family and item id; a repeat call returns without
	''' touching the database. Titles are read from the item's table at the time of the call.
	''' Fixed-title families are stored with IdItem 1 whatever Id was passed, except the deposit amount,
	''' which keeps its deposit's Id. The debit or credit label depends on the family and uses this
	''' profile's DebitText or CreditText.
	''' </summary>
	Friend Sub RecordMissingAccount(ByVal Category As Support.cEnum.ExCategory, ByVal Family As Support.cEnum.ExFamily,
	ByVal Id As Integer)

		Dim mCommand As OleDb.OleDbCommand
		Dim mIsPresent As Boolean
		Dim mMissingAccount As clsExMissingAccount = Nothing
		' mIsPresent starts True and turns False when an entry with the same Category, Family and
		' item id is already recorded. So True here means the item still needs recording.
		mIsPresent = True
		For Each mMissingAccount In m_MissingAccountAL
			If mMissingAccount.Category = Category And mMissingAccount.Family = Family And
			 mMissingAccount.IdItem = Id Then
				mIsPresent = False
				Exit For
			End If
		Next

		If mIsPresent Then

			mCommand = New OleDb.OleDbCommand
			mCommand.Connection = AppState.Company.Connection
			mMissingAccount = Nothing

			' Each family reads its title from the table that family's ids come from. Fixed-title
			' families use a literal, and a family with no Case leaves mMissingAccount as Nothing,
			' so nothing is recorded.
			Select Case Category
				Case Support.cEnum.ExCategory.Py
					Select Case Family
						Case Support.cEnum.ExFamily.Inc
							mCommand.CommandText = "SELECT Title FROM aCoInc WHERE Id = " & CStr(Id)
							' Incomes and employer-paid deductions get the debit label, and the
							' title is the single value returned by ExecuteScalar.
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_DebitText)
						Case Support.cEnum.ExFamily.Employer_PayrollDeduction
							mCommand.CommandText = "SELECT Title FROM aCoDed WHERE Id = " & CStr(Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_DebitText)
						Case Support.cEnum.ExFamily.NetPay
							' In Py both NetPay and Net are recorded as "Net Pay" on the credit
							' side. They stay as two separate entries because the duplicate check
							' compares Family.
							mMissingAccount = New clsExMissingAccount(Category, Family, 1, "Net Pay", m_CreditText)
						Case Support.cEnum.ExFamily.Dp
							mCommand.CommandText = "SELECT Title FROM aDp WHERE Id = " & CStr(Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_DebitText)
						Case Support.cEnum.ExFamily.Net
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "Net Pay", m_CreditText)
						Case Support.cEnum.ExFamily.AdjustmentCredit
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "Adjustment", m_CreditText)
						Case Support.cEnum.ExFamily.AdjustmentDebit
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "Adjustment", m_DebitText)
						Case Support.cEnum.ExFamily.Ded
							mCommand.CommandText = "SELECT Title FROM aCoDed WHERE Id = " & CStr(Id)
							' Deductions and self-employed earnings are credits in Py, while
							' incomes are debits.
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_CreditText)
						Case Support.cEnum.ExFamily.SelfEmployed_Earnings
							mCommand.CommandText = "SELECT Title FROM aCoInc WHERE Id = " & CStr(Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_CreditText)
						Case Support.cEnum.ExFamily.AdjustmentNoDepartment
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "No Department", m_DebitText)
						Case Support.cEnum.ExFamily.AdjustmentNoJobCode
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "No Job Code", m_DebitText)
						Case Support.cEnum.ExFamily.AdjustmentNoJobClass
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "No Job Class", m_DebitText)
						Case Support.cEnum.ExFamily.AdjustmentNoJobCat
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "No Job Category", m_DebitText)
					End Select

				' Both deposit categories share one family table. Deposit lines and deposits are
				' debits, and the deposit amount and refund lines are credits.
				Case Support.cEnum.ExCategory.DpoTax, Support.cEnum.ExCategory.DpoDed
					Select Case Family
						Case Support.cEnum.ExFamily.Co_DepositLine
							mCommand.CommandText = "SELECT Title FROM aCoDpoLine WHERE Id = " & CStr(Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_DebitText)
						Case Support.cEnum.ExFamily.Co_Dpo
							mCommand.CommandText = "SELECT Title FROM aCoDpo WHERE Id = " & CStr(Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_DebitText)
						Case Support.cEnum.ExFamily.Co_DepositAmount
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 Id, "Deposit Amount", m_CreditText)
						Case Support.cEnum.ExFamily.Co_AccountLine
							mCommand.CommandText = "SELECT Title FROM aCoDpoLine WHERE Id = " & CStr(Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_CreditText)
					End Select

				Case Support.cEnum.ExCategory.Pa
					Select Case Family
						Case Support.cEnum.ExFamily.Employee
							mCommand.CommandText = "SELECT Title FROM aCoCmp WHERE Id = " & CStr(Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_DebitText)
						Case Support.cEnum.ExFamily.Net
							mMissingAccount = New clsExMissingAccount(Category, Family, 1, "Net Pay", m_CreditText)
						Case Support.cEnum.ExFamily.NetPay
							' In Pa, NetPay goes on the debit side, unlike Net and unlike NetPay
							' in Py.
							mMissingAccount = New clsExMissingAccount(Category, Family, 1, "Net Pay", m_DebitText)
						Case Support.cEnum.ExFamily.Dp
							mCommand.CommandText = "SELECT Title FROM aDp WHERE Id = " & CStr(Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_DebitText)
						Case Support.cEnum.ExFamily.Employer
							mCommand.CommandText = "SELECT Title FROM aCoTax WHERE Id = " & CStr(Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_CreditText)
						Case Support.cEnum.ExFamily.SelfEmployed_Earnings
							' OleDb parameters are positional, so the value added below fills the
							' ? by order and the "@Id" name is not matched against the SQL.
							mCommand.CommandText = "SELECT Title FROM aCoCmp WHERE Id = ?"
							mCommand.Parameters.AddWithValue("@Id", Id)
							mMissingAccount = New clsExMissingAccount(Category, Family, Id, CStr(mCommand.ExecuteScalar), m_CreditText)
						Case Support.cEnum.ExFamily.AdjustmentNoDepartment
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "No Department", m_DebitText)
						Case Support.cEnum.ExFamily.AdjustmentNoJobCode
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "No Job Code", m_DebitText)
						Case Support.cEnum.ExFamily.AdjustmentNoJobClass
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "No Job Class", m_DebitText)
						Case Support.cEnum.ExFamily.AdjustmentNoJobCat
							mMissingAccount = New clsExMissingAccount(Category, Family,
							 1, "No Job Category", m_DebitText)
					End Select

			End Select

			' Only families that have a Case above add an entry. The duplicate check makes repeat
			' calls for the same item do nothing.
			If mMissingAccount IsNot Nothing Then m_MissingAccountAL.Add(mMissingAccount)

		End If

	End Sub 'RecordMissingAccount

#End Region

#Region "Properties"

	''' <summary>
	''' Callers set this flag True when a list is edited. LoadCategoryAccounts and SaveAccounts set
	''' it back to False.
	''' </summary>
	Public Property IsDirty_Py() As Boolean
		Get
			Return m_IsDirty_Py
		End Get
		Set(ByVal Value As Boolean)
			m_IsDirty_Py = Value
		End Set
	End Property

	Public Property IsDirty_DpoTax() As Boolean
		Get
			Return m_IsDirty_DpoTax
		End Get
		Set(ByVal Value As Boolean)
			m_IsDirty_DpoTax = Value
		End Set
	End Property

	Public Property IsDirty_DpoDed() As Boolean
		Get
			Return m_IsDirty_DpoDed
		End Get
		Set(ByVal Value As Boolean)
			m_IsDirty_DpoDed = Value
		End Set
	End Property

	Public Property IsDirty_Pa() As Boolean
		Get
			Return m_IsDirty_Pa
		End Get
		Set(ByVal Value As Boolean)
			m_IsDirty_Pa = Value
		End Set
	End Property

	''' <summary>
	''' Changing the identifier here changes which branches ShowHelp, Title and the builders take.
	''' DebitText, DefaultFile, the settings section and the other constructor fields keep the
	''' values of the original identifier.
	''' </summary>
	Friend Property Identifier() As Support.cEnum.ExIdentifier
		Get
			Return m_Identifier
		End Get
		Set(ByVal Value As Support.cEnum.ExIdentifier)
			m_Identifier = Value
		End Set
	End Property

	Public ReadOnly Property DebitText() As String
		Get
			Return m_DebitText
		End Get
	End Property

	Public ReadOnly Property CreditText() As String
		Get
			Return m_CreditText
		End Get
	End Property

	Public ReadOnly Property AccountText() As String
		Get
			Return m_AccountText
		End Get
	End Property

	Public ReadOnly Property DefaultFile() As String
		Get
			Return m_DefaultFile
		End Get
	End Property

	Public ReadOnly Property DefaultRun() As String
		Get
			Return m_DefaultRun
		End Get
	End Property

	Public ReadOnly Property DefaultExtension() As String
		Get
			Return m_DefaultExtension
		End Get
	End Property

	Public ReadOnly Property FileDiscription() As String
		Get
			Return m_FileDiscription
		End Get
	End Property

	''' <summary>
	''' Computed from the current identifier on each read through GetTitle, so it follows the
	''' Identifier setter.
	''' </summary>
	Public ReadOnly Property Title() As String
		Get
			Return GetTitle(m_Identifier)
		End Get
	End Property

	''' <summary>
	''' The setter replaces the list object itself. The builders, SaveAccounts and PayAccountList
	''' then all work on the new list.
	''' </summary>
	Public Property PyAL() As ArrayList
		Get
			Return m_PyAL
		End Get
		Set(ByVal Value As ArrayList)
			m_PyAL = Value
		End Set
	End Property

	Public Property PaAL() As ArrayList
		Get
			Return m_PaAL
		End Get
		Set(ByVal Value As ArrayList)
			m_PaAL = Value
		End Set
	End Property

	Public Property DpoTaxAL() As ArrayList
		Get
			Return m_DpoTaxAL
		End Get
		Set(ByVal Value As ArrayList)
			m_DpoTaxAL = Value
		End Set
	End Property

	Public Property DpoDedAL() As ArrayList
		Get
			Return m_DpoDedAL
		End Get
		Set(ByVal Value As ArrayList)
			m_DpoDedAL = Value
		End Set
	End Property

	''' <summary>
	''' Read-only as a reference only, because callers can still add to or clear the returned list.
	''' </summary>
	Public ReadOnly Property MissingAccountAL() As ArrayList
		Get
			Return m_MissingAccountAL
		End Get
	End Property

	''' <summary>
	''' Other names the export files (clsEx_Expand, frmExAccounts) use for the four account lists.
	''' </summary>
	Public ReadOnly Property PayAccountList() As ArrayList
		Get
			Return m_PyAL
		End Get
	End Property

	Public ReadOnly Property PaAccountList() As ArrayList
		Get
			Return m_PaAL
		End Get
	End Property

	Public ReadOnly Property DpoTaxAccountList() As ArrayList
		Get
			Return m_DpoTaxAL
		End Get
	End Property

	Public ReadOnly Property DpoDedAccountList() As ArrayList
		Get
			Return m_DpoDedAL
		End Get
	End Property

#End Region

End Class 'ExportProfile
End Namespace
