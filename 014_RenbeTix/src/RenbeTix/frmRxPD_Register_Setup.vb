' Lets the user pick options for the register report and saves them when OK is pressed. On load it
' reads account rows into a checked list, sets the check boxes and sort buttons from stored
' defaults, and builds a three-level tree of record filters. Each tree node's Tag string is the
' name it is read and saved under. The OK handler writes the list back to the database and every
' other choice back as a setting. The Tag strings therefore tie the two handlers together, and so
' does the rule that the tree has no more than three levels below the root collection.
#Region " Option Strict, Imports "
Option Strict On
Option Explicit On
#End Region

Imports System.Data.OleDb
Imports RenbeTix.Support
Imports Reports


Namespace RenbeTix
Partial Public Class frmRxPD_Register_Setup

    ''' <summary>
    ''' Fills every control on the form before it is shown. The account list comes from the database
    ''' and every other control comes from ReportPrinterBase.ReadDefaultSetting under the Register
    ''' report identifier. Each read passes a fallback string ("1" or "0") that is used until a
    ''' value has been saved. The tree built here must keep its Tags unique and its depth at three,
    ''' because btnOK_Click walks exactly three levels and saves each node by its Tag.
    ''' </summary>
    Private Sub frmRxPD_Payroll_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Holds rows from the shared session command. It must be closed before that command can
        ' run anything else.
        Dim reader As OleDbDataReader

        ' Builds the filter from literal numbers, so only rows with Status 1 and a RecordType
        ' other than 1 are listed. ListPosition sets the order in which they appear.
        AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, InRegister FROM aCkAct " & _
           "WHERE Status = " & 1 & _
           " AND RecordType <> " & 1 & _
           " ORDER BY ListPosition"
        ' Runs on the command object shared through AppState.Session.Co, which btnOK_Click also
        ' reuses for its updates. Changing CommandText here replaces whatever text it held before.
        reader = AppState.Session.Co.Cmd.ExecuteReader

        With lst
            ' Makes the list show each cListItem through its Display member instead of its
            ' ToString result.
            .DisplayMember = "Display"
            ' Clears the list so it only ever holds the rows from this query, even if the handler
            ' runs again.
            .Items.Clear()

            ' An empty result leaves the list empty, and btnOK_Click then runs no updates.
            While reader.Read
                ' The second argument to Items.Add sets the item's initial check state, so the
                ' stored InRegister flag decides which accounts start checked. Both branches build
                ' the same cListItem from the row's Title and Id; only the flag passed differs.
                If CBool(reader.Item("InRegister")) Then
                    .Items.Add(New cListItem(CStr(reader.Item("Title")), CInt(reader.Item("Id"))), True)
                Else
                    .Items.Add(New cListItem(CStr(reader.Item("Title")), CInt(reader.Item("Id"))), False)
                End If
            End While
        End With
        ' Releases the reader so the connection is free for the UPDATE commands run later on the
        ' same shared command.
        reader.Close()

        ' CBool accepts both the fallback "1"/"0" and the "True"/"False" text that btnOK_Click
        ' saves. With no saved value, "1" becomes True and the box starts checked.
        chkIncludeCleared.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Include Cleared", "1"))
        chkIncludeDDAccount.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Include DD Account", "1"))
        ' Unlike the two boxes above, this one falls back to "0", so it starts unchecked until the
        ' user saves a choice.
        chkShowDialog.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Show Dialog", "0"))

        ' The sort is stored as the enum's integer written as text. The fallback is CheckNumberAsc
        ' turned into its integer and then into a string, so a first run selects the check-number
        ' button. There is no Case Else, so a stored number that matches none of the four cases
        ' leaves every sort button unchecked.
        Select Case CType(CInt(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Sort Option", CStr(CInt(cEnum.RegisterSort.CheckNumberAsc)))), cEnum.RegisterSort)
            Case cEnum.RegisterSort.CheckNumberAsc
                rdoSortCheckNumber.Checked = True
            Case cEnum.RegisterSort.DateAsc
                rdoSortDate.Checked = True
            Case cEnum.RegisterSort.PayeeAsc
                rdoSortPayee.Checked = True
            Case cEnum.RegisterSort.PaymentTypeAsc
                rdoSortType.Checked = True
        End Select

        ' tn is a leaf, tnTopLevel is a middle node and tnRoot is a root. Each variable is
        ' reassigned for every branch, so a node must be added to its parent before the variable
        ' is reused.
        Dim tn As TreeNode
        Dim tnRoot As TreeNode
        Dim tnTopLevel As TreeNode

        'Active Checks
        tnRoot = New TreeNode("Active Payoll Records")
        ' The Tag doubles as the settings key. Each child's Tag extends its parent's with a colon
        ' and a suffix, which keeps every key in the tree unique. btnOK_Click saves under
        ' CStr(Tag), so changing a Tag discards what was stored under the old name.
        tnRoot.Tag = "Payroll:Act"
        ' A root's Checked state is loaded on its own, just like its children. Nothing here links
        ' a parent's check to its children, so each node keeps whatever was saved for it.
        tnRoot.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act", "1"))

        'Active Checks:  Records with check numbers
        tnTopLevel = New TreeNode("Records with Check Numbers")
        ' The Num and NoNum branches share their display texts across all groups; only the Tag
        ' tells them apart when saving.
        tnTopLevel.Tag = "Payroll:Act:Num"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:Num", "1"))

        ' The Plus, Zero and Minus leaves under each branch carry separate settings. In every
        ' active group, Plus falls back to "1" and Zero and Minus fall back to "0".
        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Payroll:Act:Num:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:Num:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Payroll:Act:Num:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:Num:Zero", "0"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Payroll:Act:Num:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:Num:Minus", "0"))
        tnTopLevel.Nodes.Add(tn)

        ' Only this middle node and its root are expanded on load. Every other branch starts
        ' collapsed, whatever its check state.
        tnTopLevel.Expand()
        tnRoot.Nodes.Add(tnTopLevel)

        'Active Checks:  Records without check numbers
        tnTopLevel = New TreeNode("Records without Check Numbers")
        ' In the active groups, the NoNum branch repeats the Num branch's three leaves with the
        ' same fallbacks but under its own keys.
        tnTopLevel.Tag = "Payroll:Act:NoNum"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:NoNum", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Payroll:Act:NoNum:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:NoNum:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Payroll:Act:NoNum:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:NoNum:Zero", "0"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Payroll:Act:NoNum:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:NoNum:Minus", "0"))
        tnTopLevel.Nodes.Add(tn)

        ' This branch is added without calling Expand, unlike the Num branch above, so it starts
        ' collapsed.
        tnRoot.Nodes.Add(tnTopLevel)

        'Active Checks:  DD items
        tnTopLevel = New TreeNode("Direct Deposit Items")
        ' Direct deposit branches have two leaves, Proc and NotProc. In active groups, Proc falls
        ' back to "1" and NotProc to "0".
        tnTopLevel.Tag = "Payroll:Act:DD"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:DD", "1"))

        tn = New TreeNode("Include items that have been processed")
        tn.Tag = "Payroll:Act:DD:Proc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:DD:Proc", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include items that have not been processed")
        tn.Tag = "Payroll:Act:DD:NotProc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Act:DD:NotProc", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)
        ' Expands the root after its children are in place, so the already expanded Num branch is
        ' visible as soon as the form opens.
        tnRoot.Expand()
        ' Adds the root to the tree control last. The order of these Nodes.Add calls is the order
        ' btnOK_Click later saves in.
        tre.Nodes.Add(tnRoot)


        'Voided checks
        tnRoot = New TreeNode("Voided Payoll Records")
        ' The voided payroll group has a Num branch and a DD branch but no NoNum branch, so no
        ' Payroll:Void:NoNum keys are ever read or written.
        tnRoot.Tag = "Payroll:Void"
        tnRoot.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Void", "1"))

        'Voided Checks:  Records with check numbers
        tnTopLevel = New TreeNode("Records with Check Numbers")
        ' In the voided groups, the Plus, Zero and Minus leaves all fall back to "1". Voided
        ' records of every sign are included until the user changes that.
        tnTopLevel.Tag = "Payroll:Void:Num"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Void:Num", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Payroll:Void:Num:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Void:Num:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Payroll:Void:Num:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Void:Num:Zero", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Payroll:Void:Num:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Void:Num:Minus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Voided Checks:  DD items
        tnTopLevel = New TreeNode("Direct Deposit Items")
        ' Both leaves under this voided DD branch fall back to "1".
        tnTopLevel.Tag = "Payroll:Void:DD"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Void:DD", "1"))

        tn = New TreeNode("Include items that have been processed")
        tn.Tag = "Payroll:Void:DD:Proc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Void:DD:Proc", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include items that have not been processed")
        tn.Tag = "Payroll:Void:DD:NotProc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payroll:Void:DD:NotProc", "1"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)
        ' This root is not expanded, so the group starts collapsed.
        tre.Nodes.Add(tnRoot)


        '-------- 1099 Forms 
        'Active 1099 Forms
        tnRoot = New TreeNode("Active Form 1099 Records")
        ' The 1099 groups repeat the payroll layout under keys that start with "1099:". The active
        ' group has Num, NoNum and DD branches, with the same fallbacks as the active payroll
        ' group.
        tnRoot.Tag = "1099:Act"
        tnRoot.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act", "1"))

        'Active Checks:  Records with check numbers
        tnTopLevel = New TreeNode("Records with Check Numbers")
        tnTopLevel.Tag = "1099:Act:Num"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:Num", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "1099:Act:Num:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:Num:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "1099:Act:Num:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:Num:Zero", "0"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "1099:Act:Num:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:Num:Minus", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Active Checks:  Records without check numbers
        tnTopLevel = New TreeNode("Records without Check Numbers")
        tnTopLevel.Tag = "1099:Act:NoNum"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:NoNum", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "1099:Act:NoNum:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:NoNum:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "1099:Act:NoNum:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:NoNum:Zero", "0"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "1099:Act:NoNum:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:NoNum:Minus", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Active Checks:  DD items
        tnTopLevel = New TreeNode("Direct Deposit Items")
        ' Same two-leaf direct deposit pattern as the payroll group. Proc falls back to "1" and
        ' NotProc to "0".
        tnTopLevel.Tag = "1099:Act:DD"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:DD", "1"))

        tn = New TreeNode("Include items that have been processed")
        tn.Tag = "1099:Act:DD:Proc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:DD:Proc", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include items that have not been processed")
        tn.Tag = "1099:Act:DD:NotProc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Act:DD:NotProc", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)
        tre.Nodes.Add(tnRoot)

        'Voided 1099 Forms
        tnRoot = New TreeNode("Voided Form 1099 Records")
        tnRoot.Tag = "1099:Void"
        ' The voided 1099 group mirrors the voided payroll group, with Num and DD branches and no
        ' NoNum branch.
        tnRoot.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Void", "1"))

        'Voided Checks:  Records with check numbers
        tnTopLevel = New TreeNode("Records with Check Numbers")
        tnTopLevel.Tag = "1099:Void:Num"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Void:Num", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "1099:Void:Num:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Void:Num:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "1099:Void:Num:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Void:Num:Zero", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "1099:Void:Num:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Void:Num:Minus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Voided Checks:  DD items
        tnTopLevel = New TreeNode("Direct Deposit Items")
        tnTopLevel.Tag = "1099:Void:DD"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Void:DD", "1"))

        tn = New TreeNode("Include items that have been processed")
        tn.Tag = "1099:Void:DD:Proc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Void:DD:Proc", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include items that have not been processed")
        tn.Tag = "1099:Void:DD:NotProc"
        ' This NotProc leaf falls back to "0", whereas the voided payroll and voided payment
        ' groups use "1" for the same leaf.
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "1099:Void:DD:NotProc", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)
        tre.Nodes.Add(tnRoot)

        '*** Deposits Forms
        tnRoot = New TreeNode("Active Tax Deposit Records")
        ' The active deposit group adds an EFTPS leaf that hangs straight off the root, beside the
        ' Num, NoNum and DD branches.
        tnRoot.Tag = "Deposit:Act"
        tnRoot.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act", "1"))

        'Active Checks:  Records with check numbers
        tnTopLevel = New TreeNode("Records with Check Numbers")
        tnTopLevel.Tag = "Deposit:Act:Num"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:Num", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Deposit:Act:Num:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:Num:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Deposit:Act:Num:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:Num:Zero", "0"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Deposit:Act:Num:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:Num:Minus", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Active Checks:  Records without check numbers
        tnTopLevel = New TreeNode("Records without Check Numbers")
        tnTopLevel.Tag = "Deposit:Act:NoNum"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:NoNum", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Deposit:Act:NoNum:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:NoNum:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Deposit:Act:NoNum:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:NoNum:Zero", "0"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Deposit:Act:NoNum:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:NoNum:Minus", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'EFTPS Items
        tn = New TreeNode("Include EFTPS items")
        ' The EFTPS node is a middle-level node with no children. btnOK_Click saves it in its
        ' second loop, and its third loop then finds nothing to walk.
        tn.Tag = "Deposit:Act:EFTPS"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:EFTPS", "1"))
        tnRoot.Nodes.Add(tn)

        'Active Checks:  DD items
        tnTopLevel = New TreeNode("Direct Deposit items")
        ' This display text uses a lowercase "items", unlike the payroll and 1099 groups. Only the
        ' Tag matters for saving, so the difference is purely visual.
        tnTopLevel.Tag = "Deposit:Act:DD"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:DD", "1"))

        tn = New TreeNode("Include items that have been processed")
        tn.Tag = "Deposit:Act:DD:Proc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:DD:Proc", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include items that have not been processed")
        tn.Tag = "Deposit:Act:DD:NotProc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Act:DD:NotProc", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)
        tre.Nodes.Add(tnRoot)

        'Voided Deposits Forms
        tnRoot = New TreeNode("Voided Tax Deposit Records")
        ' The voided deposit group has Num, NoNum and an EFTPS leaf but no DD branch, so no
        ' Deposit:Void:DD keys exist.
        tnRoot.Tag = "Deposit:Void"
        tnRoot.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void", "1"))

        'Voided Checks:  Records with check numbers
        tnTopLevel = New TreeNode("Records with Check Numbers")
        tnTopLevel.Tag = "Deposit:Void:Num"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void:Num", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Deposit:Void:Num:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void:Num:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Deposit:Void:Num:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void:Num:Zero", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Deposit:Void:Num:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void:Num:Minus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Voided Checks:  Records without check numbers
        tnTopLevel = New TreeNode("Records without Check Numbers")
        ' Here, unlike the voided payroll and 1099 groups, a NoNum branch is present; all three of
        ' its leaves fall back to "1".
        tnTopLevel.Tag = "Deposit:Void:NoNum"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void:NoNum", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Deposit:Void:NoNum:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void:NoNum:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Deposit:Void:NoNum:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void:NoNum:Zero", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Deposit:Void:NoNum:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void:NoNum:Minus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'EFTPS Items
        tn = New TreeNode("Include EFTPS items")
        ' Second EFTPS leaf, with a separate key for voided records; it falls back to "1" like its
        ' active counterpart.
        tn.Tag = "Deposit:Void:EFTPS"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Deposit:Void:EFTPS", "1"))
        tnRoot.Nodes.Add(tn)

        ' Like the other roots after the first, this one is added collapsed.
        tre.Nodes.Add(tnRoot)


        '*** Deductions/Benefits Forms
        tnRoot = New TreeNode("Active Deduction Payment Records")
        ' The payment groups repeat the active layout with Num, NoNum and DD branches, under keys
        ' that start with "Payment:".
        tnRoot.Tag = "Payment:Act"
        tnRoot.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act", "1"))

        'Active Checks:  Records with check numbers
        tnTopLevel = New TreeNode("Records with Check Numbers")
        tnTopLevel.Tag = "Payment:Act:Num"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:Num", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Payment:Act:Num:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:Num:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Payment:Act:Num:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:Num:Zero", "0"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Payment:Act:Num:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:Num:Minus", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Active Checks:  Records without check numbers
        tnTopLevel = New TreeNode("Records without Check Numbers")
        tnTopLevel.Tag = "Payment:Act:NoNum"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:NoNum", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Payment:Act:NoNum:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:NoNum:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Payment:Act:NoNum:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:NoNum:Zero", "0"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Payment:Act:NoNum:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:NoNum:Minus", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Active Checks:  DD items
        tnTopLevel = New TreeNode("Direct Deposit items")
        tnTopLevel.Tag = "Payment:Act:DD"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:DD", "1"))

        tn = New TreeNode("Include items that have been processed")
        tn.Tag = "Payment:Act:DD:Proc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:DD:Proc", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include items that have not been processed")
        tn.Tag = "Payment:Act:DD:NotProc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Act:DD:NotProc", "0"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)
        tre.Nodes.Add(tnRoot)

        'Voided Checks
        tnRoot = New TreeNode("Voided Deduction Payment Records")
        ' The voided payment group is the only voided group with all three branches: Num, NoNum
        ' and DD.
        tnRoot.Tag = "Payment:Void"
        tnRoot.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void", "1"))

        'Voided Checks:  Records with check numbers
        tnTopLevel = New TreeNode("Records with Check Numbers")
        tnTopLevel.Tag = "Payment:Void:Num"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:Num", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Payment:Void:Num:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:Num:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Payment:Void:Num:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:Num:Zero", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Payment:Void:Num:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:Num:Minus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Voided Checks:  Records without Check Numbers
        tnTopLevel = New TreeNode("Records without Check Numbers")
        ' All three leaves here fall back to "1", matching the other voided branches.
        tnTopLevel.Tag = "Payment:Void:NoNum"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:NoNum", "1"))

        tn = New TreeNode("Include records with positive check amounts")
        tn.Tag = "Payment:Void:NoNum:Plus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:NoNum:Plus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with zero check amounts")
        tn.Tag = "Payment:Void:NoNum:Zero"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:NoNum:Zero", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include records with negative check amounts")
        tn.Tag = "Payment:Void:NoNum:Minus"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:NoNum:Minus", "1"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)

        'Voided Checks:  DD items
        tnTopLevel = New TreeNode("Direct Deposit Items")
        tnTopLevel.Tag = "Payment:Void:DD"
        tnTopLevel.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:DD", "1"))

        tn = New TreeNode("Include items that have been processed")
        tn.Tag = "Payment:Void:DD:Proc"
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:DD:Proc", "1"))
        tnTopLevel.Nodes.Add(tn)

        tn = New TreeNode("Include items that have not been processed")
        tn.Tag = "Payment:Void:DD:NotProc"
        ' This NotProc leaf falls back to "1", matching the voided payroll group and not the
        ' voided 1099 group.
        tn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.Register, "Payment:Void:DD:NotProc", "1"))
        tnTopLevel.Nodes.Add(tn)

        tnRoot.Nodes.Add(tnTopLevel)
        ' This is the last root. The tree now has ten roots, and none is deeper than root, middle
        ' node and leaf, which is the depth btnOK_Click walks.
        tre.Nodes.Add(tnRoot)

    End Sub

    ''' <summary>
    ''' Saves every choice on the form and then closes it. Account flags go straight to the aCkAct
    ''' table, and everything else goes through ReportPrinterBase.WriteSetting. Every call passes
    ''' the same "**", 0 and 6 arguments, and the settings are written back under the same names
    ''' that the Load handler reads.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Never assigned when no sort button is checked, in which case it keeps the enum's zero
        ' value.
        Dim sortOption As cEnum.RegisterSort
        Dim tnRoot As TreeNode
        Dim tnMidLevel As TreeNode
        Dim tnLowLevel As TreeNode

        ' The list index lines up with the items added on load, so item i's check state is written
        ' to the row whose Id that item holds.
        For i As Integer = 0 To lst.Items.Count - 1
            Dim state As String

            ' Only a fully Checked state writes "1". Any other state, including Indeterminate,
            ' writes "0".
            If lst.GetItemCheckState(i) = CheckState.Checked Then
                state = "1"
            Else
                state = "0"
            End If

            ' Every listed row is updated, whether or not its check changed. A list with 12
            ' accounts runs 12 UPDATE statements.
            AppState.Session.Co.Cmd.CommandText = "UPDATE aCkAct SET InRegister = " & state & _
               " WHERE Id = " & CType(lst.Items.Item(i), cListItem).Id
            ' Each statement replaces the shared CommandText and runs at once. This needs the
            ' reader from the Load handler to be closed already.
            AppState.Session.Co.Cmd.ExecuteNonQuery()
        Next

        ' CStr of a Boolean stores "True" or "False". CBool in the Load handler reads that back,
        ' just as it reads the fallback "1" or "0".
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.Register, "**", 0, 6, "Include Cleared", CStr(chkIncludeCleared.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.Register, "**", 0, 6, "Include DD Account", CStr(chkIncludeDDAccount.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.Register, "**", 0, 6, "Show Dialog", CStr(chkShowDialog.Checked))

        ' The four tests run in turn. If more than one button were checked, the last match
        ' (PaymentTypeAsc) would win.
        If rdoSortCheckNumber.Checked Then
            sortOption = cEnum.RegisterSort.CheckNumberAsc
        End If

        If rdoSortDate.Checked Then
            sortOption = cEnum.RegisterSort.DateAsc
        End If

        If rdoSortPayee.Checked Then
            sortOption = cEnum.RegisterSort.PayeeAsc
        End If

        If rdoSortType.Checked Then
            sortOption = cEnum.RegisterSort.PaymentTypeAsc
        End If

        ' Stored as the enum's integer turned to text, the form the Load handler's Select Case
        ' expects. For example, DateAsc is saved as its integer and selects rdoSortDate on the
        ' next load.
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.Register, "**", 0, 6, "Sort Option", CStr(CInt(sortOption)))

        ' Saves the tree by walking the roots, their children and their grandchildren in turn. A
        ' node is saved under CStr(Tag), so a Tag change in the Load handler also changes the key
        ' used here.
        For Each tnRoot In tre.Nodes
            ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.Register, "**", 0, 6, CStr(tnRoot.Tag), CStr(tnRoot.Checked))

            ' Middle nodes include the childless EFTPS leaves. Their inner loop runs zero times.
            For Each tnMidLevel In tnRoot.Nodes
                ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.Register, "**", 0, 6, CStr(tnMidLevel.Tag), CStr(tnMidLevel.Checked))

                ' Any node deeper than this level would never be saved, so the tree built on load
                ' has to stay within three levels.
                For Each tnLowLevel In tnMidLevel.Nodes
                    ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.Register, "**", 0, 6, CStr(tnLowLevel.Tag), CStr(tnLowLevel.Checked))
                Next
            Next
        Next

        ' Closes the form only after every update and setting write has finished. An exception in
        ' any of them leaves the form open.
        Me.Close()

    End Sub

End Class
End Namespace
