' Shows one tip per week in a dialog, taken from a fixed table of tips, with an optional "see
' also" link that opens a help topic. The starting tip comes from the current week of the year,
' which is computed when the form is created. On load, p_ShowTip turns that tip number into the
' body text, a link caption and a help topic key. The Next and Previous buttons move through the
' tips, wrapping at each end, and show the new tip each time. The link handler reads the help
' topic key left behind by the last p_ShowTip call, and closing the form reports the checkbox
' state to the caller through DialogResult.
Imports RenbeTix.Support

Public Class frmTipOfWeek

#Region " Private - Data members "

    ''' <summary>
    ''' Upper bound used by Next and Previous when wrapping. Tips 1 to 51 each have their own Case
    ''' in p_ShowTip, and Case Else supplies the 52nd tip.
    ''' </summary>
    Private Const giNUMBER_OF_TIPS As Integer = 52
    Private Const giFIRST_TIP_NUMBER As Integer = 1
    ''' <summary>
    ''' Starting tip is the week number, with week 1 being the week that holds January 1 and each
    ''' week starting on Sunday, so the same tip shows for a whole Sunday-to-Saturday week. The week
    ''' number can exceed 52 at the end of December. For example, when January 1 is a Saturday,
    ''' January 2 already starts week 2, and the last days of December land in week 53 or 54. Those
    ''' values fall into Case Else in p_ShowTip.
    ''' </summary>
    Private giThisTip As Integer = DatePart(DateInterval.WeekOfYear, DateTime.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

    ''' <summary>
    ''' Help topic key for the tip on screen, set by p_ShowTip and read by lnk_LinkClicked. It is
    ''' empty exactly when the tip has no link. Every Case with a link caption also sets a non-empty
    ''' key.
    ''' </summary>
    Private gs_HelpTopic As String = ""

    ''' <summary>
    ''' Edition passed in by the caller through the constructor.
    ''' </summary>
    Dim geProgramEdition As cEnum.ProgramEdition

#End Region

#Region " Methods "

    ''' <summary>
    ''' InitializeComponent must run first because it creates chk. The checkbox starts in the state
    ''' the caller passes, and frmTipOfWeek_Closing turns its final state into the dialog result.
    ''' The caller therefore gets back Yes or No depending on whether the user left it checked.
    ''' </summary>
    Public Sub New(ByVal ab_Checked As Boolean, ByVal ae_Edition As cEnum.ProgramEdition)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set the checkbox accordingly
        chk.Checked = ab_Checked

        ' Pass the edition
        geProgramEdition = ae_Edition

        Return

    End Sub

#End Region

#Region " Event Procedures "

    ''' <summary>
    ''' The tip number is already set by the field initializer, so loading only needs to fill the
    ''' controls for that tip.
    ''' </summary>
    Private Sub frmTipOfWeek_Load( _
        ByVal as_Sender As Object, _
        ByVal as_Args As System.EventArgs) _
        Handles MyBase.Load

        Call p_ShowTip()

        Return

    End Sub

    ''' <summary>
    ''' Maps giThisTip to three values: the body text, the link caption, and the help topic key.
    ''' Every branch, Case Else included, assigns all three, so ls_Data is always set before use. It
    ''' then shows or hides the link row to match. Both button handlers call this again after
    ''' changing giThisTip.
    ''' </summary>
    Private Sub p_ShowTip()

        Dim ls_Data As String
        Dim ls_Link As String = ""
        ' Cleared before the Select so that no key from the previously shown tip can survive into
        ' a tip without a link.
        gs_HelpTopic = ""

        ' Only 1 to 51 are listed explicitly. Any other value, including 52 and the week numbers
        ' 53 or 54 from late December, takes Case Else.
        Select Case giThisTip

            Case 1 ' New company

                ls_Data = "When you add a new company the program will suggest a " & _
                    "file name for the company database based on the company name."
                ' The caption is what the user sees on the link, while gs_HelpTopic is the key
                ' passed to the help system. The two are set independently, so editing one does
                ' not change the other.
                ls_Link = "Add a New Company"
                gs_HelpTopic = "CoNew"

            Case 2

                ls_Data = "The user manual for RenbeTix Payroll can be downloaded " & _
                    "from the RenbeTix website by visiting " & _
                "www.payrollvendor.example/support and clicking on Manual in the All " & _
                    "Categories drop down list."
                ' An empty caption hides both the "see also" label and the link in the block after
                ' the Select, so this tip offers no help topic.
                ls_Link = ""
                gs_HelpTopic = ""

            Case 3

                ls_Data = "To view your customer number, software edition, version " & _
                    "number, or level of employees, click Help on the menu bar and " & _
                    "select About RenbeTix Payroll."
                ls_Link = ""
                gs_HelpTopic = ""

            Case 4

                ls_Data = "There is an option to include only the last four digits of " & _
                    "the social security number when it is included on check stubs or " & _
                    "plain-paper summaries."
                ls_Link = "Check and Summary Options"
                gs_HelpTopic = "CkOptions"

            Case 5

                ls_Data = "You can pay each employee from a different checking account " & _
                    "by selecting the appropriate account in the Pay tab of the employee " & _
                    "setup."
                ls_Link = "Assign Checking Accounts"
                gs_HelpTopic = "EmMod_Pay"

            Case 6

                ls_Data = "You can record the date and reason for an employee's " & _
                    "termination in the Termination tab of the employee's " & _
                    "setup."
                ls_Link = "Terminated Employee Information"
                gs_HelpTopic = "EmMod_Termination"

            Case 7

                ls_Data = "Complete job-costing data can be included on " & _
                    "plain-paper summaries. Select this feature in the options " & _
                    "for plain-paper summaries."
                ls_Link = "Plain-Paper Summaries"
                gs_HelpTopic = "CkSummaryOptions"

            Case 8

                ls_Data = "When you backup company data, consider creating " & _
                    "multiple backup files and keeping at least one in a " & _
                    "secure, off-site location."
                ls_Link = "Backup Company Data"
                gs_HelpTopic = "UtBackup"

            Case 9

                ls_Data = "If you use direct deposit you can divide net pay among " & _
                    "multiple bank accounts."
                ls_Link = "Direct Deposit for Employees"
                gs_HelpTopic = "EmMod_DD"

            Case 10

                ls_Data = "You can print selected pages from reports if you check " & _
                    "the option to always show the printer dialog when printing " & _
                    "reports."
                ls_Link = "Show Printer Dialog Option"
                gs_HelpTopic = "SysUserSettings"

            Case 11

                ls_Data = "You can let clients print their own checks and reports " & _
                    "by using the Remote Data System."
                ls_Link = "RenbeTix Remote Client"
                gs_HelpTopic = "RmRemote"

            Case 12

                ls_Data = "You can use RenbeTix TimeOnline, a web-based time and " & _
                    "attendance program, to minimize manual data entry."
                ls_Link = "RenbeTix TimeOnline"
                gs_HelpTopic = "SysTechSupport"

            Case 13

                ls_Data = "Forms W-2 can be viewed and printed at any time. You " & _
                    "should review Forms W-2 after the first payroll is entered."
                ls_Link = "Forms W-2"
                gs_HelpTopic = "RpTX_FormW2"

            Case 14

                ls_Data = "You can press the plus or minus key (+ / -) when " & _
                    "entering a date anywhere in the program to adjust the date by " & _
                    "one day."
                ls_Link = ""
                gs_HelpTopic = ""

            Case 15

                ls_Data = "You can change the checking account used for an " & _
                    "individual payroll record by unlocking the Pay From option " & _
                    "in the payroll data entry window."
                ls_Link = "Payroll Record Checking Account"
                ' Several tips share one help topic key. PyMod is used for tips 15, 19, 20 and 21,
                ' RmRemote for 11, 23 and 30, CoMod_Settings for 25 and 41, and RpLayout for 50
                ' and 51. Changing a key here affects only this tip's link.
                gs_HelpTopic = "PyMod"

            Case 16

                ls_Data = "If you check the Always show the reconciliation dialog " & _
                    "option in the Check Register report setup you can " & _
                    "automatically reconcile a checking account each time you " & _
                    "generate the report."
                ls_Link = "Show Reconciliation Dialog Option"
                gs_HelpTopic = "RpPD_Register_Setup"

            Case 17

                ls_Data = "You can configure and print Payroll Worksheets from " & _
                    "both the Active Employees window and the Select Employees " & _
                    "to Pay window."
                ls_Link = "Printing Payroll Worksheets"
                gs_HelpTopic = "EmWorksheets"

            Case 18

                ls_Data = "You can limit employee’s deductions to a specific total " & _
                    "amount by setting the cutoff for the deductions. Any balance " & _
                    "remaining at the end of the year can be carried over as the " & _
                    "cutoff to the new year."
                ls_Link = "Limit Employee Deductions"
                gs_HelpTopic = "EmDedMod"

            Case 19

                ls_Data = "You can remove direct deposit items from an individual " & _
                    "payroll record by clicking the Direct Deposit button at the " & _
                    "bottom of the Enter Payroll Data window and then clicking " & _
                    "the Remove button."
                ls_Link = "Remove Direct Deposit Items"
                gs_HelpTopic = "PyMod"

            Case 20

                ls_Data = "You can enter multiple payroll records on the same day " & _
                    "for an individual employee by clicking the Enter/Modify/Delete " & _
                    "button on the Enter Payroll Data window and then clicking the " & _
                    "Add button."
                ls_Link = "Enter Multiple Payroll Records"
                gs_HelpTopic = "PyMod"

            Case 21

                ls_Data = "You can change the pay frequency of an individual " & _
                    "payroll record by unlocking the Frequency option in the " & _
                    "Enter Payroll Data window."
                ls_Link = "Pay Frequency"
                gs_HelpTopic = "PyMod"

            Case 22

                ls_Data = "You can set the order used throughout the program for " & _
                    "incomes, taxes, deductions, and leave types by selecting the " & _
                    "appropriate list from the Company Setup menu."
                ls_Link = "List Order"
                gs_HelpTopic = "CoModMenu_HT"

            Case 23

                ls_Data = "You can let your clients enter their payroll data using " & _
                    "the RenbeTix Payroll Remote Data Client."
                ls_Link = "RenbeTix Remote Client"
                gs_HelpTopic = "RmRemote"

            Case 24

                ls_Data = "You can create custom check styles with the Check Editor " & _
                    "specifying what elements are included and where they will be " & _
                    "printed on the check and check stub."
                ls_Link = "Custom Check Styles"
                gs_HelpTopic = "CkStyleNew"

            Case 25

                ls_Data = "You can select an option in the company setup Settings tab " & _
                    "that lets you check the remaining leave balances for an employee " & _
                    "while entering payroll data."
                ls_Link = "Leave Balance Option"
                gs_HelpTopic = "CoMod_Settings"

            Case 26

                ls_Data = "You can remove the option to withhold federal, state, or local " & _
                    "income tax for an individual employee in the Taxes tab of the " & _
                    "Employee Setup window. The employee’s income will still be subject " & _
                    "to the tax, it just won’t be withheld."
                ls_Link = "Withhold Tax Options"
                gs_HelpTopic = "EmMod_Tax"

            Case 27

                ls_Data = "If a training course is required before an employee can be " & _
                    "paid, you can enter the course in the Education / Training tab of " & _
                    "the Employee Setup window and set it to warn you when you are " & _
                    "entering payroll data if the course expires."
                ls_Link = "Training Course"
                gs_HelpTopic = "EmMod_Ed"

            Case 28

                ls_Data = "You can use wild cards (*, ?) when using the Find function " & _
                    "to search for an employee."
                ls_Link = "Find Function"
                gs_HelpTopic = "EmFind"

            Case 29

                ls_Data = "Archived employees do not count against the maximum employee " & _
                    "limit. You can change an employee’s status to Archived in the " & _
                    "Employee Setup window."
                ls_Link = "Archived Employees"
                gs_HelpTopic = "EmArchived"

            Case 30

                ls_Data = "Employees will automatically be moved to the inactive list if " & _
                    "they are marked as terminated when entering payroll data in the " & _
                    "RenbeTix Payroll Remote Data Client"
                ls_Link = "RenbeTix Remote Client"
                gs_HelpTopic = "RmRemote"

            Case 31

                ls_Data = "You can change the position of the company name and address " & _
                    "in the Company Address report so that it will always be visible " & _
                    "when placed in a windowed envelope."
                ls_Link = "Company Address Report"
                gs_HelpTopic = "RpOT_CoAddress"

            Case 32

                ls_Data = "Abbreviations for incomes, taxes, deductions, and leave " & _
                    "types used in import files must match the abbreviations in the " & _
                    "company setup. A complete list of abbreviations can be found in " & _
                "the Abbreviations report."
                ls_Link = "Abbreviations"
                gs_HelpTopic = "RpOT_Abbreviations"

            Case 33

                ls_Data = "You can set the company type to be Regular (Form 941), " & _
                    "Agricultural (Form 943), Annual (Form 944) or Household " & _
                    "(Schedule H). This will change not only the tax return used, " & _
                    "but also mark the correct box on Form W-3 and set the appropriate " & _
                    "tax deposit type."
                ls_Link = "Company Types"
                gs_HelpTopic = "CoMod_Federal"

            Case 34

                ls_Data = "Telephone numbers entered as seven or ten digits will " & _
                    "automatically be reformatted with the appropriate dashes, " & _
                    "spaces, and parenthesis if you set the option to Automatically " & _
                    "format telephone numbers in User Settings."
                ' Like the other tips with no link, this one sets both the caption and the key to
                ' empty, which keeps the link row hidden.
                ls_Link = ""
                gs_HelpTopic = ""

            Case 35

                ls_Data = "You can check the liability for any range of dates when " & _
                    "entering tax deposits."
                ls_Link = "Check Liability"
                gs_HelpTopic = "PmtLiability"

            Case 36

                ls_Data = "If you want an employee to receive a specific net amount, " & _
                    "click the Net Pay link in the Enter Payroll Data window and " & _
                    "select the income to be adjusted. RenbeTix Payroll will " & _
                    "recalculate the specified income along with all taxes and " & _
                    "deposits to produce the desired net pay."
                ls_Link = "Net Amount Adjust"
                gs_HelpTopic = "PyModGrossUp"

            Case 37

                ls_Data = "Batch Mode Payroll Data Entry is most useful when all " & _
                    "employees have similar income types. "
                ls_Link = "Payroll Batch Mode"
                gs_HelpTopic = "PyBatch"

            Case 38

                ls_Data = "You can avoid having to sign checks by printing the signature " & _
                    "when the check is printed. You can scan and assign the required " & _
                    "signature file or order the signature file from RenbeTix."
                ls_Link = "Signature Files"
                gs_HelpTopic = "CkActMod_Advanced"

            Case 39

                ls_Data = "You can update your contact information, renew your " & _
                    "subscription, or order forms and supplies from our web site at " & _
                    "www.payrollvendor.example"
                ls_Link = ""
                gs_HelpTopic = ""

            Case 40

                ls_Data = "You can transmit direct deposit data directly to our " & _
                    "processing partner, Intercept, via the internet."
                ls_Link = "Intercept"
                gs_HelpTopic = "DDIntercept"

            Case 41

                ls_Data = "Setting the option to enter payroll data ‘After-the-fact’ " & _
                    "provides access to every field of the payroll record with the " & _
                    "Enter key and suppresses warnings when the calculated tax " & _
                    "amounts don’t match the amounts entered."
                ls_Link = "After-the-fact Data"
                gs_HelpTopic = "CoMod_Settings"

            Case 42

                ls_Data = "You can specify the account name or number for each " & _
                    "payroll item in the setup window for each type of export."
                ls_Link = "Exporting"
                gs_HelpTopic = "ExOverview"

            Case 43

                ls_Data = "You can make a change to an individual employee’s incomes, " & _
                    "taxes, deductions, or leave types and apply the changes to all " & _
                    "employees at once."
                ls_Link = "Modifying Employees"
                gs_HelpTopic = "EmIncMod"

            Case 44

                ls_Data = "You can reprint checks as often as needed. Reprinting a " & _
                    "check will not duplicate the data."
                ls_Link = "Check Printing"
                gs_HelpTopic = "CkSel"

            Case 45

                ls_Data = "You can create custom versions of many reports. Summary, " & _
                    "combined, management, and job-costing reports all include options " & _
                    "for multiple custom reports."
                ls_Link = ""
                gs_HelpTopic = ""

            Case 46

                ls_Data = "You can include a suffix to an employees name (Jr, 2nd, etc.) " & _
                    "in the employee setup. If the suffix is included on the employee’s " & _
                    "social security card then it will be printed on all copies of Forms " & _
                    "W-2 except copy A."
                ls_Link = "Employee Suffixes"
                gs_HelpTopic = "EmMod_Name"

            Case 47

                ls_Data = "Forms W-2 can be transmitted to the Social Security " & _
                    "Administration over the internet. You can create the required " & _
                    "file using the Electronic Filing option of the Form W-2 report."
                ls_Link = "Forms W-2"
                gs_HelpTopic = "MMFormW2"

            Case 48

                ls_Data = "You can include company and employee notes when you " & _
                    "transfer data to next year’s database."
                ls_Link = "Notes"
                gs_HelpTopic = "SysTransferringData"

            Case 49

                ls_Data = "You can mark the default employee so it can easily be " & _
                    "found in the list of employees."
                ls_Link = "Employee Settings"
                gs_HelpTopic = "EmSettings"

            Case 50

                ls_Data = "You can include a date/time stamp when a report is printed."
                ls_Link = "Report Layout"
                gs_HelpTopic = "RpLayout"

            Case 51

                ls_Data = "You can set the layout of all reports at once with the " & _
                    "global report layout function."
                ls_Link = "Report Layout"
                gs_HelpTopic = "RpLayout"

            ' Catches tip 52 and any out-of-range week number. For example, a first load in week
            ' 53 shows this text, just as tip 52 would after navigating with the buttons.
            Case Else

                ls_Data = "You can include both employee and company matching " & _
                    "contributions in the Retirement Summary Report"
                ls_Link = "Retirement Plan Summary Report"
                gs_HelpTopic = "RpDN_Retirement"

        End Select

        ' The body label is filled for every tip. The link caption is assigned even when empty,
        ' and in that case the visibility switch below hides it.
        lblData.Text = ls_Data
        lnk.Text = ls_Link

        ' The "see also" label and the link are always shown or hidden together, so the label
        ' never appears without a link to follow. Since a visible link implies a non-empty key, a
        ' click can only reach lnk_LinkClicked with a topic set.
        If ls_Link = "" Then
            lblSeeAlso.Visible = False
            lnk.Visible = False
        Else
            lblSeeAlso.Visible = True
            lnk.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Advances one tip and wraps from 52 back to 1. A starting value of 53 or 54 is not below 52,
    ''' so the first Next from late December also goes straight to 1 rather than to a higher number.
    ''' </summary>
    Private Sub btnNext_Click( _
        ByVal as_Sender As Object, _
        ByVal as_Args As System.EventArgs) _
        Handles btnNext.Click

        ' Example: 51 becomes 52, which shows Case Else. 52 fails the test and becomes 1.
        If giThisTip < giNUMBER_OF_TIPS Then
            giThisTip += 1
        Else
            giThisTip = 1
        End If

        p_ShowTip()

        Return

    End Sub

    ''' <summary>
    ''' Steps back one tip and wraps from 1 to 52. A starting value of 53 or 54 passes the
    ''' greater-than-1 test and simply decrements, so week 53 goes to 52, and week 54 goes to 53,
    ''' which still shows the Case Else tip.
    ''' </summary>
    Private Sub btnPrevious_Click( _
        ByVal as_Sender As Object, _
        ByVal as_Args As System.EventArgs) _
        Handles btnPrevious.Click

        ' Example: 2 becomes 1, and 1 fails the test and becomes 52, giNUMBER_OF_TIPS.
        If giThisTip > 1 Then
            giThisTip -= 1
        Else
            giThisTip = giNUMBER_OF_TIPS
        End If

        p_ShowTip()

        Return

    End Sub

    ''' <summary>
    ''' Opens help for whichever tip is currently displayed, using the key p_ShowTip stored in
    ''' gs_HelpTopic. The link is visible only when that key is non-empty, and the form itself is
    ''' passed along with the key.
    ''' </summary>
    Private Sub lnk_LinkClicked( _
        ByVal as_Sender As Object, _
        ByVal as_Args As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
        Handles lnk.LinkClicked

        ' Requires N09_Sp project reference

        cGen.ShowHelpTopic(Me, gs_HelpTopic)

        Return

    End Sub

    ''' <summary>
    ''' Closing here raises frmTipOfWeek_Closing, which sets the dialog result from the checkbox.
    ''' This button therefore does not set a result of its own.
    ''' </summary>
    Private Sub btnOK_Click( _
        ByVal as_Sender As Object, _
        ByVal as_Args As System.EventArgs) _
        Handles btnOK.Click

        Me.Close()

        Return

    End Sub

    ''' <summary>
    ''' Runs on every way of closing the form, including the OK button, the splash-style title bar
    ''' close and Alt+F4. This way the caller always receives the checkbox state. The close is never
    ''' cancelled here.
    ''' </summary>
    Private Sub frmTipOfWeek_Closing(ByVal as_Sender As Object, ByVal as_Args As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' A checked box maps to Yes and an unchecked one to No. Any result set earlier in the
        ' close sequence is overwritten by this one.
        If chk.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        Else
            Me.DialogResult = Windows.Forms.DialogResult.No
        End If

        Return

    End Sub

#End Region

End Class
