' Declares the fields of the main application form: four private integers, one component
' container, and a large set of menu items, panels and buttons that make up a menu bar and two
' toolbar panels. No member here reads or writes any of them, so every control field holds Nothing
' and every integer holds 0 until other members of frmMain assign them. Option Strict Off lets
' this whole file use implicit narrowing conversions and late binding, while Option Explicit On
' still requires every variable to be declared. The VB alias lets Microsoft.VisualBasic functions
' be called as VB.Left and the like, which keeps them apart from Form members of the same name.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Security.Principal
Imports N09_In.mdIn
Imports N09_Co.pbCo
Imports N09_Ab.pbAb
Imports N09_Cm.mdCm
Imports N09_Ck.mdCk
Imports N09_Db.mdDb
Imports N09_Pl.mdPl

Namespace RenbeTix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Global or Static Variables "

    ''' <summary>
    ''' Integer fields start at zero, so anything that reads one of these before it is first
    ''' assigned gets 0, not an unset marker.
    ''' </summary>
    Private _lastFourSlot0 As Integer
    ''' <summary>
    ''' The numbered integer fields are _lastFourSlot0, _lastFourSlot1 and _lastFourSlot3, while the
    ''' menu items run from mnuLastFour0 to mnuLastFour3. Fields cannot be reached by building a
    ''' name from a number, so any code that works through these slots must name each field itself.
    ''' </summary>
    Private _lastFourSlot1 As Integer
    ''' <summary>
    ''' _currentMode also starts at zero, so anything that branches on it before it is first
    ''' assigned takes the zero path.
    ''' </summary>
    Private _currentMode As Integer
    ''' <summary>
    ''' Being Private, these integers can be read and changed by any member of frmMain in any of its
    ''' Partial declarations and by nothing outside the class. No WithEvents wrapper sits on them,
    ''' so assigning one raises nothing by itself.
    ''' </summary>
    Private _lastFourSlot3 As Integer

#End Region

#Region " Menu Definitions "

    ''' <summary>
    ''' Every control field here is Friend WithEvents, so any code in the assembly can replace one
    ''' through its field. Handles clauses then follow the new object, and the control that stays on
    ''' the form no longer reaches those handlers. Renaming or removing a field also breaks every
    ''' Handles clause that names it.
    ''' </summary>
    Friend WithEvents mnuSetupEFTPS As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Two menu fields never share handlers by themselves: a Handles clause names each field it
    ''' serves, so mnuSetupEFTPS and mnuActEFTPS reach the same method only if one clause lists
    ''' both.
    ''' </summary>
    Friend WithEvents mnuActEFTPS As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_RemoteBilling As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_Supplemental0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_Supplemental1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_Overview As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MenuItem is drawn as a separator bar when its Text is a single hyphen. Such an item still
    ''' takes a position in its parent's MenuItems collection and counts toward every later
    ''' sibling's Index.
    ''' </summary>
    Friend WithEvents mnuSetupInvoicingSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupInvoicing As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupInBureau As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupInMasterList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupInDefault As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupInCompany As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtReportTitle As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActVALSANEX As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' MainMenu and MenuItem are the older Windows Forms menu classes. A MenuItem appears only when
    ''' its chain of parents ends in a MainMenu that is set as the form's Menu.
    ''' </summary>
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' A MenuItem that has child items opens a submenu when chosen. Its Popup event fires just
    ''' before the children are shown, which makes it the point where their Enabled or Checked state
    ''' can be set from current data.
    ''' </summary>
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' A Panel is a container, so hiding or disabling it hides or disables every control inside it.
    ''' A child's Visible getter then returns False even though its own setting is still True.
    ''' </summary>
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    ''' <summary>
    ''' A Button raises Click for a mouse click and also when it has focus and the user presses
    ''' Space or Enter, so a handler cannot assume a mouse position. PerformClick raises Click only
    ''' when the button can be selected, so it does nothing while the button is hidden or disabled.
    ''' </summary>
    Friend WithEvents btnToolbarCompany As System.Windows.Forms.Button
    Friend WithEvents mnuUtilities As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTech As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupExternalSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupActivationCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileDelete As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Separators are ordinary MenuItem fields, so anything that counts, hides or moves items by
    ''' position must count these too.
    ''' </summary>
    Friend WithEvents mnuSystemSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExitLogOff As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupUsers As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupPassword As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPasswordSystem As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPasswordCompany As System.Windows.Forms.MenuItem
    Friend WithEvents btnToolPayDeposits As System.Windows.Forms.Button
    Friend WithEvents btnToolPayPayroll As System.Windows.Forms.Button
    ''' <summary>
    ''' Because of the container rule, code that reads Visible on a button inside this panel gets
    ''' False while the panel is hidden. Deciding whether a button is meant to show has to go by the
    ''' panel's own state or by the value last assigned, not by that getter.
    ''' </summary>
    Friend WithEvents pnlToolbarPayroll As System.Windows.Forms.Panel
    Friend WithEvents btnToolPayBackup As System.Windows.Forms.Button
    Friend WithEvents btnToolPayExport As System.Windows.Forms.Button
    Friend WithEvents btnToolPayReports As System.Windows.Forms.Button
    Friend WithEvents btnToolPayChecks As System.Windows.Forms.Button
    Friend WithEvents btnToolPayCompany As System.Windows.Forms.Button
    Friend WithEvents btnToolPayEmployees As System.Windows.Forms.Button
    ''' <summary>
    ''' Each toolbar panel holds its own company button. btnToolbarCompany, btnToolPayCompany and
    ''' btnTool1099Company are three separate controls, so setting Enabled, Text or Visible on one
    ''' leaves the other two as they were.
    ''' </summary>
    Friend WithEvents pnlToolBar1099 As System.Windows.Forms.Panel
    Friend WithEvents btnTool1099Company As System.Windows.Forms.Button
    Friend WithEvents btnTool1099Data As System.Windows.Forms.Button
    Friend WithEvents mnuModeSep As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Checking or enabling the items under this menu can be done in its Popup event, which runs
    ''' each time the submenu opens. That way the marks follow the current state without updating
    ''' every item whenever the state changes.
    ''' </summary>
    Friend WithEvents mnuMode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLastFourSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExitSep As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MenuItem's Checked and RadioCheck properties only draw a mark. They never uncheck sibling
    ''' items, so when only one of mnuLastFour0 to mnuLastFour3 should be marked, code has to clear
    ''' the others itself.
    ''' </summary>
    Friend WithEvents mnuLastFour0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLastFour1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLastFour2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLastFour3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUserSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSystemSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPasswordOption As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtilRestore As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Assigning Nothing to one of these WithEvents fields detaches every handler its Handles
    ''' clauses attached, even though the menu item itself stays in the menu and can still be
    ''' clicked.
    ''' </summary>
    Friend WithEvents mnuHelp_TipOfWeek As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' This field is plain Private, not WithEvents, so no Handles clause can bind to it. Disposing
    ''' an IContainer disposes every component that was added to it.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    Friend WithEvents mnuSetupRcCustom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupRcSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_CoList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_CoNotes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_Abbreviations As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_EmSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_EmNotes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReports1099 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_CoList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_CoNotes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_RcSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_RcNotes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_Abbreviations As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActDataDpo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActDataPay As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPyDeleteByDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPyDeleteByEmployee As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPyChangePayDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPaDeleteByDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPaDeleteByRecipient As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPaChangePayDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A Shortcut key set on a MenuItem works only while the item is Enabled and reachable from the
    ''' form's Menu. Setting Enabled to False therefore silences the key as well as the click.
    ''' </summary>
    Friend WithEvents mnuSetup1099RCmp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_Overview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_Income As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_TaxDed As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Fields with numbered suffixes such as mnuRpCM_User0 to mnuRpCM_User5 are six separate
    ''' members, not an array. A loop over them needs an array or collection built from the fields
    ''' by hand, and adding a seventh means adding it to that list too.
    ''' </summary>
    Friend WithEvents mnuRpCM_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActExternalInvoice As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActExternalSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_Status As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_LiabilityByDeposit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_LiabilityByTax As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_Form941 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Setting Visible to False on a MenuItem drops it from the menu, but hiding a group of items
    ''' does not hide the separators next to them. That can leave two bars in a row, or one bar at
    ''' the top or bottom of a submenu.
    ''' </summary>
    Friend WithEvents mnuSetupGlobalSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup3rdParty As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpConsolidatedSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpConsolidated As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FUTA As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FUTA_940 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FUTA_WageList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FUTA_ExemptList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_StateReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_Deposit As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Disabling a parent item blocks its whole submenu, but each child keeps its own Enabled
    ''' value. Re-enabling the parent shows the children exactly as they were set before.
    ''' </summary>
    Friend WithEvents mnuRpMN As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_AddressList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_BirthdayList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_LastRaise As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_NewHire As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_Terminated As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtilBackup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtilBackupSeperator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FormW2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FormW3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_GeneralLedger As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_PayDates As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_GeneralLedger As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Records As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_CheckRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Totals As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Deposit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPyRepairPots As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_Overview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_User0 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' mnuRp1099SM_User0 to mnuRp1099SM_User3 are four items. Their payroll counterparts,
    ''' mnuRpCM_User0 to mnuRpCM_User5, are six, so code shared between the two branches cannot
    ''' assume the same count.
    ''' </summary>
    Friend WithEvents mnuRp1099SM_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_ByRecipient0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_ByRecipient1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Summary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_AuxReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Details As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpLV As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpLV_Summary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpLV_Balances As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpLV_Details As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Status As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_LiabilityByDeposit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_LiabilityByTax As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form945 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099MISC As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099DIV As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099INT As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099R As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1096 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Hiding a parent such as mnuRp1099CM removes its whole branch from view, whatever Visible
    ''' value its child items hold.
    ''' </summary>
    Friend WithEvents mnuRp1099CM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_Overview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_AddressList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_BirthdayList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_Terminated As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_Department As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_JobCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_Supplemental0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_Supplemental1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_Department As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_JobCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User5 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Like the other separators, this item is a MenuItem, so its Visible and Index follow the same
    ''' rules as any command item.
    ''' </summary>
    Friend WithEvents mnuUtilWhoSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtilWho As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN_Status As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN_LiabilityByDeposit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN_LiabilityByDeduction As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN_Retirement As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_LocalReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupMMSubmitter As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' When a separator divides groups that are shown or hidden together, it has to be hidden along
    ''' with them. Nothing in MainMenu does that automatically.
    ''' </summary>
    Friend WithEvents mnuImportExportSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImPyStandard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImPyAdvanced As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_GLDept As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_GLDept As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_Education As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportPayroll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImEmployees As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExEmployees As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExRecipients As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImRecipients As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupCkAct As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutTechSupport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActDataTime As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM_Dates As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtReportLayout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtTmDeleteByDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtTmSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtTmDeleteByEmployee As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM_Daily As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM_ByEmployee As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Every field here holds a reference to an object owned by the menu tree or by a panel's
    ''' Controls collection. Replacing the object in a field does not replace the control on screen
    ''' unless the new object is also put into that tree or collection.
    ''' </summary>
    Friend WithEvents mnuPrinterOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM_Summary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpStack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099Stack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM_Certified As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExLegacy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExLegacyEmLimited As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImPayroll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImForm1099 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExLegacyRcLimited As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExLegacyRcComplete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacyEmLimited As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacyEmComplete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacyRcLimited As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacyRcComplete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExLegacyEmComplete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImTimesheet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_CoAddress As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_CoAddress As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' This item's children open from its submenu. The parent itself is not a command, so logic
    ''' tied to it belongs in Popup rather than Click.
    ''' </summary>
    Friend WithEvents mnuHelp_Web As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb_RenbeTix As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb_IRS As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb_Sep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb_SSA As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb_DOL As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupTaxFormPreparer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpStackSets As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActRemote As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MenuItem's Index is its position among its parent's children. Inserting or removing any
    ''' sibling, separators included, shifts the Index of every later item, so code that looks items
    ''' up by position must change along with the menu.
    ''' </summary>
    Friend WithEvents mnuRpOT_RemoteBilling As System.Windows.Forms.MenuItem
#End Region

End Class
End Namespace
