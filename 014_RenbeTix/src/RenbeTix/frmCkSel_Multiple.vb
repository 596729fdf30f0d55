' Lists payroll, Form 1099, tax-deposit and deduction-payment items for one checking account
' within a date range, and lets the user display, print, post or email checks and summaries for
' the selected rows. Choosing an account in cboCkAct loads pCkAct, the next check number and a
' seven-day date range. A change of account, show filter, sort or date then runs FillForm, which
' queries up to four tables into CkItemType values, sorts them through the shared pSortBy and
' writes them to lsv. The action handlers read hidden subitem columns of each selected row back
' into CkType records and pass them to the report classes, usually after TestCheckNumber has
' stored the typed number on the account. FormIsValid keeps FillForm idle while the combos are
' being populated.
Namespace RenbeTix
Public Class frmCkSel_Multiple
#Region "Class-level variables"

    ''' <summary>
    ''' PopulatecboCkAct clears it, and only Load and btnCkAct_Click set it again, so FillForm
    ''' ignores the selection events raised while the combos are filled.
    ''' </summary>
    Dim FormIsValid As Boolean  'Tells whether this form is ready to be shown

    ''' <summary>
    ''' Account for the current cboCkAct selection; its Options bits set the numbering direction and
    ''' printability, and TestCheckNumber writes LastCheckNumber back through it.
    ''' </summary>
    Dim pCkAct As Check.cCkAct
    ''' <summary>
    ''' Set only by TestCheckNumber from txtNumber; the check builders receive it as their starting
    ''' number.
    ''' </summary>
    Dim mNumber As Integer   'Multipurpose Number
#End Region

    ''' <summary>
    ''' One list row before it reaches lsv. List.Sort orders these through CompareTo, which reads
    ''' the shared pSortBy, so the sort field must be set before FillForm sorts.
    ''' </summary>
    Private Structure CkItemType
        Implements IComparable

        Dim Id As Int32

        Dim IdItem As Int32
        ''' <summary>
        ''' Written to lsv subitem 1 as a byte; the action handlers do not read it back.
        ''' </summary>
        Dim SelectFrom As Support.cEnum.SelectFrom
        ''' <summary>
        ''' Values -1 and -2 are displayed as None and EFTPS; under the CheckNumber sort these
        ''' negatives come before every real number.
        ''' </summary>
        Dim CheckNumber As Int32

        Dim ItemType As Support.cEnum.CkFamily

        Dim CheckDate As Date
        Dim Payee As String
        Dim Amount As Decimal
        ''' <summary>
        ''' Set in FillForm from the amount and Options bits 4 and 5, while HasPermission comes from
        ''' the permission checks; both travel to lsv as True or False text.
        ''' </summary>
        Dim IsPrintable As Boolean
        Dim HasPermission As Boolean
        ''' <summary>
        ''' Copied from the joined table's ListPosition column; only the UserSelected sort reads it.
        ''' </summary>
        Dim ListPosition As Integer

        ''' <summary>
        ''' Returns positive, zero or negative by comparing key after key for the current pSortBy,
        ''' moving to the next key only on a tie. For CheckNumber the keys are number, date, item
        ''' type, payee: two items numbered 105, dated the 3rd and the 2nd, tie on number, so the
        ''' later date gives 1. When pSortBy matches no case, as with its default 0 before any
        ''' selection, Temp stays 0 and every pair compares equal.
        ''' </summary>
        Private Function CompareTo(ByVal obj As Object) As Integer _
                    Implements IComparable.CompareTo

            Dim Temp As Integer
            Dim Temp1 As Integer
            Dim CkItem As CkItemType = CType(obj, CkItemType)

            Select Case pSortBy
                Case ppCkItemSort.CheckNumber

                    If Me.CheckNumber > CkItem.CheckNumber Then
                        Temp = 1
                    ElseIf Me.CheckNumber = CkItem.CheckNumber Then
                        'Check number is the same so check date

                        If Me.CheckDate > CkItem.CheckDate Then
                            Temp = 1
                        ElseIf Me.CheckDate = CkItem.CheckDate Then
                            'Check number and check date are the same so check item type

                            If Me.ItemType > CkItem.ItemType Then
                                Temp = 1
                            ElseIf Me.ItemType = CkItem.ItemType Then
                                'Check number, check date, and item type are the same so check payee

                                Temp = String.Compare(Me.Payee, CkItem.Payee)
                            Else
                                Temp = -1
                            End If
                        Else
                            Temp = -1
                        End If
                    Else
                        Temp = -1
                    End If

                ' Type, then date, then payee; the check number plays no part in this order.
                Case ppCkItemSort.ItemType

                    If Me.ItemType > CkItem.ItemType Then
                        Temp = 1
                    ElseIf Me.ItemType = CkItem.ItemType Then
                        'Item type is the same so check date

                        If Me.CheckDate > CkItem.CheckDate Then
                            Temp = 1
                        ElseIf Me.CheckDate = CkItem.CheckDate Then
                            'Item type and date are the same so check payee

                            Temp = String.Compare(Me.Payee, CkItem.Payee)
                        Else
                            Temp = -1
                        End If
                    Else
                        Temp = -1
                    End If

                Case ppCkItemSort.CheckDate

                    If Me.CheckDate > CkItem.CheckDate Then
                        Temp = 1
                    ElseIf Me.CheckDate = CkItem.CheckDate Then
                        'Check date is the same so check item type

                        If Me.ItemType > CkItem.ItemType Then
                            Temp = 1
                        ElseIf Me.ItemType = CkItem.ItemType Then
                            'Check date and item type are the same so check payee

                            Temp = String.Compare(Me.Payee, CkItem.Payee)
                        Else
                            Temp = -1
                        End If
                    Else
                        Temp = -1
                    End If

                ' String.Compare is culture-aware; only when the payees are equal do date and then
                ' item type decide.
                Case ppCkItemSort.Payee_AZ
                    Temp1 = String.Compare(Me.Payee, CkItem.Payee)

                    If Temp1 = 0 Then
                        'They are the same so check date

                        If Me.CheckDate > CkItem.CheckDate Then
                            Temp = 1
                        ElseIf Me.CheckDate = CkItem.CheckDate Then
                            'Payee and date are the same so check item type

                            If Me.ItemType > CkItem.ItemType Then
                                Temp = 1
                            ElseIf Me.ItemType = CkItem.ItemType Then
                                'Payee, date, and item type are the same

                                Temp = 0
                            Else
                                Temp = -1
                            End If
                        Else
                            Temp = -1
                        End If
                    Else
                        Temp = Temp1
                    End If

                ' Only the payee result is negated, so payees run Z to A while equal payees still
                ' order by ascending date and type, exactly as in Payee_AZ.
                Case ppCkItemSort.Payee_ZA
                    Temp1 = String.Compare(Me.Payee, CkItem.Payee)

                    If Temp1 = 0 Then
                        'They are the same so check date

                        If Me.CheckDate > CkItem.CheckDate Then
                            Temp = 1
                        ElseIf Me.CheckDate = CkItem.CheckDate Then
                            'Payee and date are the same so check item type

                            If Me.ItemType > CkItem.ItemType Then
                                Temp = 1
                            ElseIf Me.ItemType = CkItem.ItemType Then
                                'Payee, date, and item type are the same

                                Temp = 0
                            Else
                                Temp = -1
                            End If
                        Else
                            Temp = -1
                        End If
                    Else
                        Temp = -Temp1
                    End If

                ' Amount, then date; two items with the same amount and date compare equal
                ' whatever their payee or type, so their relative order after Sort is not fixed.
                Case ppCkItemSort.Amount

                    If Me.Amount > CkItem.Amount Then
                        Temp = 1
                    ElseIf Me.Amount = CkItem.Amount Then
                        'Amount is the same so check date

                        If Me.CheckDate > CkItem.CheckDate Then
                            Temp = 1
                        ElseIf Me.CheckDate = CkItem.CheckDate Then
                            'Amount and date are the same

                            Temp = 0
                        Else
                            Temp = -1
                        End If
                    Else
                        Temp = -1
                    End If

                ' Groups by item type first, then by ListPosition, then by date; the payee never
                ' takes part.
                Case ppCkItemSort.UserSelected

                    If Me.ItemType > CkItem.ItemType Then
                        Temp = 1
                    ElseIf Me.ItemType = CkItem.ItemType Then
                        'Item type is the same so check list position

                        If Me.ListPosition > CkItem.ListPosition Then
                            Temp = 1
                        ElseIf Me.ListPosition = CkItem.ListPosition Then
                            'Item type and list position are the same so check date

                            If Me.CheckDate > CkItem.CheckDate Then
                                Temp = 1
                            ElseIf Me.CheckDate = CkItem.CheckDate Then
                                'Item type, list position, and check date are the same

                                Temp = 0
                            Else
                                Temp = -1
                            End If
                        Else
                            Temp = -1
                        End If
                    Else
                        Temp = -1
                    End If
            End Select

            Return Temp
        End Function
    End Structure

    ''' <summary>
    ''' Stored as cListItem Ids in cboShow and read back by CType in cboShow_SelectedIndexChanged.
    ''' FillForm tests them in four blocks, and All, WithNumbers and WithoutNumbers each admit all
    ''' four sources.
    ''' </summary>
    Private Enum ppCkItemShow
        All = 1
        WithoutNumbers = 2
        WithNumbers = 3
        Payroll = 4
        Form1099 = 5
        Deposits = 6
        Payments = 7
    End Enum

    ''' <summary>
    ''' Stored as cListItem Ids in cboSort, whose display order differs from these values, so
    ''' lsv_ColumnClick finds the combo entry by Id rather than by index.
    ''' </summary>
    Private Enum ppCkItemSort
        CheckNumber = 1
        ItemType = 2
        CheckDate = 3
        Payee_AZ = 4
        Amount = 5
        UserSelected = 6
        Payee_ZA = 7
    End Enum

    Private Enum ppCheckOrSummary
        Check = 1
        Summary = 2
        Email = 3
    End Enum

#Region "Class-level user preference variables"
    ''' <summary>
    ''' Shared, so the chosen sort and filter outlive a single instance of the form and are visible
    ''' to CompareTo, which has no reference to the form.
    ''' </summary>
    Private Shared pSortBy As ppCkItemSort
    Private Shared pShow As ppCkItemShow
#End Region

#Region " Windows Form Designer generated code "

    'Required for MDI Child forms
    Public Sub New()
        MyBase.New()
        ' A new instance becomes the default only when none exists yet and either DefInstance is
        ' building it or this form's type declares the assembly's entry point; any failure of that
        ' reflection check is swallowed and leaves the default unset.
        If pDefInstance Is Nothing Then
            If pDefInstancing Then
                pDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        pDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = Reports.AppState.MainForm

    End Sub

#End Region

#Region " Form-level instance variable "

    ''' <summary>
    ''' Marks txtNumber when a summary action needs a number it cannot use; txtNumber_TextChanged
    ''' clears the mark on the next edit.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider()    'Error Provider

#End Region

#Region "Form-level"

    Private Shared pDefInstance As frmCkSel_Multiple

    ''' <summary>
    ''' Hands out the single default form, building a fresh one when none exists or the last was
    ''' disposed; pDefInstancing is raised only around that New so the constructor registers the new
    ''' instance.
    ''' </summary>
    Public Shared Property DefInstance() As frmCkSel_Multiple
        Get
            If pDefInstance Is Nothing OrElse pDefInstance.IsDisposed Then
                pDefInstancing = True
                pDefInstance = New frmCkSel_Multiple
                pDefInstancing = False
            End If
            Return pDefInstance
        End Get
        Set(ByVal Value As frmCkSel_Multiple)
            pDefInstance = Value
        End Set
    End Property

    Private Shared pDefInstancing As Boolean

#End Region

#Region "Form Control Event Handlers"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Handled is set so the event is not processed further and only the CkSel topic opens.
    ''' </summary>
    Private Sub frmCkSel_Multiple_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CkSel")
    End Sub

    ''' <summary>
    ''' On OK the combo is rebuilt, which reloads pCkAct through cboCkAct_SelectedIndexChanged while
    ''' FormIsValid is False; FormIsValid is restored afterwards so the list refills once, with the
    ''' edited account.
    ''' </summary>
    Private Sub btnCkAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCkAct.Click
        Dim CkAct As New frmCkActMod(pCkAct)

        'Modify the account
        If CkAct.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            PopulatecboCkAct()
            FormIsValid = True
            FillForm()
        End If
    End Sub

    ''' <summary>
    ''' A check needs a style, a valid next number and at least one selected row that is both
    ''' printable and permitted; here TestCheckNumber runs before the single-row checks, so a
    ''' refused row still leaves the typed number saved.
    ''' </summary>
    Private Sub btnCheckDisplay_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnCheckDisplay.Click

        Dim lsvItem As ListViewItem
        Dim CkFile As String

        'Check for valid check account
        If pCkAct.IdCkStyle = 0 Then
            ' With IdCkStyle 0 the user must pick a style first; any result other than OK abandons
            ' the action.
            Dim CkStyle As New frmCkSelStyle(pCkAct)
            CkStyle.ShowDialog()
            If Not CkStyle.DialogResult = Windows.Forms.DialogResult.OK Then Exit Sub
        End If

        'Check for valid check number
        If Not TestCheckNumber() Then Exit Sub

        ' A single selected row gets an explicit reason when it is refused; with several rows,
        ' unusable ones are skipped silently by the loop below. SubItems(5) holds HasPermission
        ' and SubItems(4) IsPrintable as written by FillForm with CStr, so CBool reads them back.
        If lsv.SelectedItems.Count = 1 Then
            lsvItem = lsv.SelectedItems(0)
            If Not CBool(lsvItem.SubItems(5).Text) Then
                'No permission
                CkFile = "You don't have permission to print this check.  Check with your system administrator."
                MessageBox.Show(CkFile, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf Not CBool(lsvItem.SubItems(4).Text) Then
                'No check - amount is zero or negative
                CkFile = "A check for this item cannot be generated because the amount is zero or negative.  " & _
                  "You can generate a plain-paper summary." & vbCrLf & vbCrLf
                CkFile = CkFile & "If you do want to generate a check " & _
                  "for this item then you will need to modify the checking account " & _
                  "setup and select the option to generate a check even when the amount is " & _
                  "zero or negative."
                MessageBox.Show(CkFile, "Amount Zero or Negative", _
                  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        'Create the list of selected checks
        Dim CkItems As New List(Of Reports.CheckXmlBuilder.CkType)
        Dim CkItem As Reports.CheckXmlBuilder.CkType
        For Each lsvItem In lsv.SelectedItems
            ' And evaluates both flags; rows missing either are left out. SubItems(0) is the
            ' record Id and SubItems(2) the numeric CkFamily.
            If CBool(lsvItem.SubItems(4).Text) And CBool(lsvItem.SubItems(5).Text) Then
                CkItem = New Reports.CheckXmlBuilder.CkType
                CkItem.IdRecord = CInt(lsvItem.SubItems(0).Text)
                CkItem.Family = CType(CInt(lsvItem.SubItems(2).Text), Support.cEnum.CkFamily)
                CkItems.Add(CkItem)
            End If
        Next

        ' The form is pushed onto the session FormStack only on this display path; printing and
        ' posting do not push it.
        If CkItems.Count > 0 Then

            'Push a record of the calling form onto the form stack.
            Reports.AppState.Session.FormStack.Push(Me)

            'Create a batch of checks and tell it to display them 
            'starting with mNumber
            Dim ckBatch As New Reports.CheckXmlBuilder(pCkAct, mNumber)
            ' CkItems follows the order of the selected rows in lsv, that is the current sort, and
            ' mNumber is the value TestCheckNumber took from txtNumber.
            ckBatch.StartChecks(CkItems)

        Else
            MessageBox.Show("No printable checks have been selected", "No Checks", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Same gates as btnCheckDisplay, except that TestCheckNumber runs after the single-row checks,
    ''' so a refused single row does not save the typed number.
    ''' </summary>
    Private Sub btnCheckPrint_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnCheckPrint.Click
        Dim lsvItem As ListViewItem

        'Check for valid check account
        If pCkAct.IdCkStyle = 0 Then
            Dim CkStyle As New frmCkSelStyle(pCkAct)
            CkStyle.ShowDialog()
            If Not CkStyle.DialogResult = Windows.Forms.DialogResult.OK Then Exit Sub
        End If

        If lsv.SelectedItems.Count = 1 Then
            lsvItem = lsv.SelectedItems(0)
            If Not CBool(lsvItem.SubItems(5).Text) Then
                'No permission
                Dim CkFile As String = "You don't have permission to print this check.  Check with your system administrator."
                MessageBox.Show(CkFile, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf Not CBool(lsvItem.SubItems(4).Text) Then
                'No check - amount is zero or negative
                Dim CkFile As String = "A check for this item cannot be generated because the amount is zero or negative.  " & _
                  "You can generate a plain-paper summary." & vbCrLf & vbCrLf
                CkFile &= "If you do want to generate a check " & _
                  "for this item then you will need to modify the checking account " & _
                  "setup and select the option to generate a check even when the amount is " & _
                  "zero or negative."
                MessageBox.Show(CkFile, "Amount Zero or Negative", _
                  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        'Create the list of selected checks
        Dim CkItems As New List(Of Reports.CheckXmlBuilder.CkType)

        'Check for valid check number
        If Not TestCheckNumber() Then Exit Sub

        Dim CkItem As Reports.CheckXmlBuilder.CkType
        For Each lsvItem In lsv.SelectedItems
            If CBool(lsvItem.SubItems(4).Text) And CBool(lsvItem.SubItems(5).Text) Then
                CkItem = New Reports.CheckXmlBuilder.CkType
                CkItem.IdRecord = CInt(lsvItem.SubItems(0).Text)
                CkItem.Family = CType(CInt(lsvItem.SubItems(2).Text), Support.cEnum.CkFamily)
                CkItems.Add(CkItem)
            End If
        Next

        If CkItems.Count > 0 Then
            'Create a batch of checks and tell it to print them 
            'starting with mNumber
            Dim ckBatch As New Reports.CheckXmlBuilder(pCkAct, mNumber)
            ckBatch.PrintChecks(CkItems)

            'Increment the check number
            If Support.cGen.BitCheck(pCkAct.Options, 2) _
            Then txtNumber.Text = CStr(pCkAct.LastCheckNumber - 1) _
            Else txtNumber.Text = CStr(pCkAct.LastCheckNumber + 1)

            ' The number above is recomputed from pCkAct.LastCheckNumber one step in the numbering
            ' direction, without EvaluateCheckNumber's floor at 0, and the list is then reloaded
            ' from the database.
            FillForm()
        Else
            MessageBox.Show("No printable checks have been selected", "No Checks", _
              MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Applies the same gates as btnCheckPrint, then hands the rows to SetChecksAndPost; unlike
    ''' printing it neither recomputes txtNumber nor refills the list.
    ''' </summary>
    Private Sub btnCheckPost_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnCheckPost.Click
        Dim lsvItem As ListViewItem

        'Check for valid check account
        If pCkAct.IdCkStyle = 0 Then
            Dim CkStyle As New frmCkSelStyle(pCkAct)
            CkStyle.ShowDialog()
            If Not CkStyle.DialogResult = Windows.Forms.DialogResult.OK Then Exit Sub
        End If

        If lsv.SelectedItems.Count = 1 Then
            lsvItem = lsv.SelectedItems(0)
            If Not CBool(lsvItem.SubItems(5).Text) Then
                'No permission
                Dim CkFile As String = "You don't have permission to post this check.  Check with your system administrator."
                MessageBox.Show(CkFile, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf Not CBool(lsvItem.SubItems(4).Text) Then
                'No check - amount is zero or negative
                Dim CkFile As String = "A check for this item cannot be generated because the amount is zero or negative.  " & _
                  "You can generate a plain-paper summary." & vbCrLf & vbCrLf
                CkFile &= "If you do want to generate a check " & _
                  "for this item then you will need to modify the checking account " & _
                  "setup and select the option to generate a check even when the amount is " & _
                  "zero or negative."
                MessageBox.Show(CkFile, "Amount Zero or Negative", _
                  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        'Create the list of selected checks
        Dim CkItems As New List(Of Reports.CheckXmlBuilder.CkType)

        'Check for valid check number
        If Not TestCheckNumber() Then Exit Sub

        Dim CkItem As Reports.CheckXmlBuilder.CkType
        For Each lsvItem In lsv.SelectedItems
            If CBool(lsvItem.SubItems(4).Text) And CBool(lsvItem.SubItems(5).Text) Then
                CkItem = New Reports.CheckXmlBuilder.CkType
                CkItem.IdRecord = CInt(lsvItem.SubItems(0).Text)
                CkItem.Family = CType(CInt(lsvItem.SubItems(2).Text), Support.cEnum.CkFamily)
                CkItems.Add(CkItem)
            End If
        Next

        If CkItems.Count > 0 Then

            'Create a batch of checks and tell it to post the checks
            Dim ckBatch As New Reports.CheckXmlBuilder(pCkAct, mNumber)
            ckBatch.SetChecksAndPost(CkItems)
        Else
            MessageBox.Show("No postable checks have been selected", "No Checks", _
              MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' frmCkRemote opens only when CurrentUserIsValid passes after Init; this form is pushed after
    ''' the remote form is shown, and nothing happens when the user check fails.
    ''' </summary>
    Private Sub btnCheckRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckRemote.Click

        'Initialize the module variables.
        AppSession.Init()

        'Make sure everything is ready to run.
        If AppSession.CurrentUserIsValid() Then

            Dim f As New frmCkRemote
            f.MdiParent = Reports.AppState.Session.fPrimary
            f.Show()
            Reports.AppState.Session.FormStack.Push(Me)

        End If

    End Sub

    ''' <summary>
    ''' Shows the check options modally, then reloads the selected account into a local CkAct only
    ''' to recompute txtNumber; pCkAct is not replaced, and the numbering direction is still read
    ''' from pCkAct.Options.
    ''' </summary>
    Private Sub btnCheckOption_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnCheckOption.Click
        Dim CkOptions As New frmCkOptionsChecks(Support.cEnum.ProgramMode.Live, pCkAct.IdCkStyle)
        Dim CkItem As cListItem
        Dim CkAct As Check.cCkAct

        'Modify the options
        CkOptions.ShowDialog()
        CkOptions.Dispose()

        'Renew the account based on what was selected
        CkItem = DirectCast(cboCkAct.SelectedItem, cListItem)
        CkAct = New Check.cCkAct(Reports.AppState.Company.Connection, CkItem.Id)

        If Support.cGen.BitCheck(pCkAct.Options, 2) Then
            txtNumber.Text = CStr(CkAct.LastCheckNumber - 1)
        Else
            txtNumber.Text = CStr(CkAct.LastCheckNumber + 1)
        End If
    End Sub

    ''' <summary>
    ''' Summaries require only permission, so rows refused for checks because of a zero or negative
    ''' amount are still included. An empty selection does nothing and shows no message.
    ''' </summary>
    Private Sub btnSummaryDisplay_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnSummaryDisplay.Click
        Dim lsvItem As ListViewItem

        'Create the list of selected Summaries
        Dim CkItems As New List(Of Reports.CheckXmlBuilder.CkType)
        Dim CkItem As Reports.CheckXmlBuilder.CkType
        For Each lsvItem In lsv.SelectedItems
            If CBool(lsvItem.SubItems(5).Text) Then
                CkItem = New Reports.CheckXmlBuilder.CkType
                CkItem.IdRecord = CInt(lsvItem.SubItems(0).Text)
                CkItem.Family = CType(CInt(lsvItem.SubItems(2).Text), Support.cEnum.CkFamily)
                CkItems.Add(CkItem)
            End If
        Next

        'If the user wants to assign numbers, make sure there is a valid number
        'in the number field
        If CkItems.Count > 0 Then
            Dim vSummaryNumber As String = Reports.AppState.Company.GetSetting("Summary Options", "Assign Numbers", "0")
            Dim vSummaryPostNumber As String = Reports.AppState.Company.GetSetting("Summary Options", "Assign Numbers Post", "0")
            Dim vSummaryEmailNumber As String = Reports.AppState.Company.GetSetting("Summary Options", "Assign Numbers Email", "0")
            ' A valid number is required when any of the display, post or email numbering settings
            ' is on; CBool turns stored text such as 0 into False. When none is on, AndAlso skips
            ' TestCheckNumber, so the number is neither checked nor saved. On a failed check
            ' TestCheckNumber has already shown its own message before the error marker is set.
            If (CBool(vSummaryNumber) Or CBool(vSummaryPostNumber) Or CBool(vSummaryEmailNumber)) _
            AndAlso Not TestCheckNumber() Then
                'The user wants to assign numbers and the number field
                'does not  have a valid number

                erp.SetError(txtNumber, "Enter Number")
                txtNumber.Focus()
            Else
                'Push a record of the calling form onto the form stack.
                Reports.AppState.Session.FormStack.Push(Me)

                'Create a batch of summaries and tell it to display them
                Dim apBatch As New Reports.CheckSummaryPrinter(pCkAct)
                apBatch.LoadChecks(CkItems)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the Assign Numbers setting governs printing; after PrintAll, EvaluateCheckNumber
    ''' recomputes txtNumber from pCkAct and FillForm reloads the list.
    ''' </summary>
    Private Sub btnSummaryPrint_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnSummaryPrint.Click
        Dim lsvItem As ListViewItem

        'Create the list of selected summaries
        Dim CkItems As New List(Of Reports.CheckXmlBuilder.CkType)
        Dim CkItem As Reports.CheckXmlBuilder.CkType
        For Each lsvItem In lsv.SelectedItems
            If CBool(lsvItem.SubItems(5).Text) Then
                CkItem = New Reports.CheckXmlBuilder.CkType
                CkItem.IdRecord = CInt(lsvItem.SubItems(0).Text)
                CkItem.Family = CType(CInt(lsvItem.SubItems(2).Text), Support.cEnum.CkFamily)
                CkItems.Add(CkItem)
            End If
        Next

        'If the user wants to assign numbers, make sure there is a valid number
        'in the number field
        If CkItems.Count > 0 Then
            Dim vSummaryNumber As String = Reports.AppState.Company.GetSetting("Summary Options", "Assign Numbers", "0")
            If CBool(vSummaryNumber) AndAlso Not TestCheckNumber() Then

                'The user wants to assign numbers and the number field
                'does not  have a valid number
                erp.SetError(txtNumber, "Enter Number")
                txtNumber.Focus()
            Else
                'Create a batch of summaries and tell it to print them
                Dim apBatch As New Reports.CheckSummaryPrinter(pCkAct)
                apBatch.PrintAll(CkItems)

                'Increment the check number
                EvaluateCheckNumber()
                FillForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors btnSummaryPrint, using the Assign Numbers Post setting and PostAll.
    ''' </summary>
    Private Sub btnSummaryPost_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnSummaryPost.Click
        Dim lsvItem As ListViewItem

        'Create the list of selected checks
        Dim CkItems As New List(Of Reports.CheckXmlBuilder.CkType)
        Dim CkItem As Reports.CheckXmlBuilder.CkType
        For Each lsvItem In lsv.SelectedItems
            If CBool(lsvItem.SubItems(5).Text) Then
                CkItem = New Reports.CheckXmlBuilder.CkType
                CkItem.IdRecord = CInt(lsvItem.SubItems(0).Text)
                CkItem.Family = CType(CInt(lsvItem.SubItems(2).Text), Support.cEnum.CkFamily)
                CkItems.Add(CkItem)
            End If
        Next

        'If the user wants to assign numbers, make sure there is a valid number
        'in the number field
        If CkItems.Count > 0 Then
            Dim vSummaryNumber As String = Reports.AppState.Company.GetSetting("Summary Options", "Assign Numbers Post", "0")
            If CBool(vSummaryNumber) AndAlso Not TestCheckNumber() Then

                'The user wants to assign numbers and the number field
                'does not  have a valid number
                erp.SetError(txtNumber, "Enter Number")
                txtNumber.Focus()
            Else
                'Create a batch of summaries and tell it to post them
                Dim apBatch As New Reports.CheckSummaryPrinter(pCkAct)
                apBatch.PostAll(CkItems)

                'Increment the check number
                EvaluateCheckNumber()
                FillForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the Assign Numbers Email setting. The delay comes from the program-level Email settings
    ''' and is converted with CInt before the empty-selection test, so a non-numeric stored delay
    ''' throws even when no row qualifies.
    ''' </summary>
    Private Sub btnSummaryEmail_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnSummaryEmail.Click
        Dim lsvItem As ListViewItem

        'Create the list of selected checks
        Dim CkItems As New List(Of Reports.CheckXmlBuilder.CkType)
        Dim CkItem As Reports.CheckXmlBuilder.CkType
        For Each lsvItem In lsv.SelectedItems
            If CBool(lsvItem.SubItems(5).Text) Then
                CkItem = New Reports.CheckXmlBuilder.CkType
                CkItem.IdRecord = CInt(lsvItem.SubItems(0).Text)
                CkItem.Family = CType(CInt(lsvItem.SubItems(2).Text), Support.cEnum.CkFamily)
                CkItems.Add(CkItem)
            End If
        Next

        Dim vDelay As Integer = CInt(Reports.AppState.Session.Pg.GetSetting("Email", "Delay", "0"))

        'If the user wants to assign numbers, make sure there is a valid number
        'in the number field
        If CkItems.Count > 0 Then
            Dim vSummaryNumber As String = Reports.AppState.Company.GetSetting("Summary Options", "Assign Numbers Email", "0")
            If CBool(vSummaryNumber) AndAlso Not TestCheckNumber() Then

                'The user wants to assign numbers and the number field
                'does not  have a valid number
                erp.SetError(txtNumber, "Enter Number")
                txtNumber.Focus()
            Else
                ' The form is pushed only for a batch of two or more; a single email leaves the
                ' stack unchanged. The last SendChecks argument is False for Wait.
                If CkItems.Count > 1 Then
                    'Push a record of the calling form onto the form stack.
                    Reports.AppState.Session.FormStack.Push(Me)
                End If

                'Create a batch of summaries and tell it to email them
                Dim apBatch As New Reports.CheckEmailer(pCkAct)

                'Arguments are
                '   Delay
                '   List of items to email
                '   Wait
                apBatch.SendChecks(vDelay, CkItems, False)

                'Increment the check number
                EvaluateCheckNumber()
                FillForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the summary options as a non-modal MDI child of fPrimary and pushes this form; nothing
    ''' here waits for that form or refills the list.
    ''' </summary>
    Private Sub btnSummaryOption_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnSummaryOption.Click
        Dim SummOptions As New frmCkOptionsSummaries(Support.cEnum.ProgramMode.Live, pCkAct)
        With SummOptions
            .MdiParent = Reports.AppState.Session.fPrimary
            .StartPosition = FormStartPosition.CenterScreen
            .Show()
        End With

        'Push a record of the calling form onto the form stack.
        Reports.AppState.Session.FormStack.Push(Me)
    End Sub

    ''' <summary>
    ''' Validates txtNumber and, on success, stores it in mNumber and saves LastCheckNumber one step
    ''' behind it in the numbering direction, so EvaluateCheckNumber later shows the same number
    ''' again. Ascending: 1050 typed saves 1049, shown as 1049 + 1 = 1050. With bit 2 set, 500 typed
    ''' saves 501, shown as 500. IsNumeric accepts values such as 12.6, which CInt rounds to 13; a
    ''' value beyond Int32 range makes CInt throw. Zero passes.
    ''' </summary>
    Private Function TestCheckNumber() As Boolean
        If Not IsNumeric(txtNumber.Text) Then
            MessageBox.Show("You must enter a valid number in the 'Next Check No:' field.", "Invalid Check Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            mNumber = CInt(txtNumber.Text)
            If mNumber < 0 Then
                MessageBox.Show("You must enter a positive number in the 'Next Check No:' field.", "Invalid Check Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            Else
                If Support.cGen.BitCheck(pCkAct.Options, 2) Then
                    pCkAct.LastCheckNumber = mNumber + 1
                Else
                    pCkAct.LastCheckNumber = mNumber - 1
                End If
                pCkAct.SaveCheckNumber()
                Return True
            End If
        End If
    End Function

#End Region

#Region "Control Initialization Code"

    ''' <summary>
    ''' FormIsValid stays False from PopulatecboCkAct until the last line, so the SelectedIndex
    ''' changes made here only set pShow and pSortBy and load pCkAct, without filling the list.
    ''' </summary>
    Private Sub frmCkSel_Multiple_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initializes common controls for the form

        PopulatecboCkAct()

        'Populate Show
        cboShow.DisplayMember = "Display"
        cboShow.Items.Add(New cListItem _
          ("All Items", CInt(ppCkItemShow.All)))
        cboShow.Items.Add(New cListItem _
          ("Only Items without Check Numbers", CInt(ppCkItemShow.WithoutNumbers)))
        cboShow.Items.Add(New cListItem _
          ("Only Items with Check Numbers", CInt(ppCkItemShow.WithNumbers)))
        cboShow.Items.Add(New cListItem _
          ("Payroll Items Only", CInt(ppCkItemShow.Payroll)))

        ' The Form 1099 entry exists only when the feature is on, which shifts the position of
        ' every later entry; the locked Show Index is stored as a position in this list.
        If Reports.AppState.Program.Feature(Support.cEnum.ProgramFeature.Form1099Recipients) Then

            cboShow.Items.Add(New cListItem _
              ("Form 1099 Items Only", CInt(ppCkItemShow.Form1099)))
        End If

        cboShow.Items.Add(New cListItem _
          ("Tax Deposits Only", CInt(ppCkItemShow.Deposits)))
        cboShow.Items.Add(New cListItem _
          ("Deduction Payments Only", CInt(ppCkItemShow.Payments)))
        ' With the lock on, the saved position is restored, and an index beyond the list makes the
        ' assignment throw. Setting chkLockShow.Checked raises chkLockShow_CheckedChanged, which
        ' saves the same values again and disables cboShow.
        If CBool(Reports.AppState.Session.Co.GetSetting("Checks", "Lock Show", "0")) Then
            cboShow.SelectedIndex = CInt(Reports.AppState.Session.Co.GetSetting("Checks", "Show Index", "0"))
            chkLockShow.Checked = True
        Else
            cboShow.SelectedIndex = 0
            chkLockShow.Checked = False
        End If

        'Populate Sort
        cboSort.DisplayMember = "Display"
        cboSort.Items.Add(New cListItem _
          ("By Check Number", CInt(ppCkItemSort.CheckNumber)))
        cboSort.Items.Add(New cListItem _
          ("By Date", CInt(ppCkItemSort.CheckDate)))
        cboSort.Items.Add(New cListItem _
          ("By Type", CInt(ppCkItemSort.ItemType)))
        cboSort.Items.Add(New cListItem _
          ("By Payee (A-Z)", CInt(ppCkItemSort.Payee_AZ)))
        cboSort.Items.Add(New cListItem _
          ("By Payee (Z-A)", CInt(ppCkItemSort.Payee_ZA)))
        cboSort.Items.Add(New cListItem _
          ("By Amount", CInt(ppCkItemSort.Amount)))
        cboSort.Items.Add(New cListItem _
          ("By User Selected Order", CInt(ppCkItemSort.UserSelected)))
        ' The sort combo follows the same lock rule; its saved Sort Index is a position in the
        ' order added here, not a ppCkItemSort value.
        If CBool(Reports.AppState.Session.Co.GetSetting("Checks", "Lock Sort", "0")) Then
            cboSort.SelectedIndex = CInt(Reports.AppState.Session.Co.GetSetting("Checks", "Sort Index", "0"))
            chkLockSort.Checked = True
        Else
            cboSort.SelectedIndex = 0
            chkLockSort.Checked = False
        End If

        grpDD.Visible = Reports.AppState.Program.Feature(Support.cEnum.ProgramFeature.OutSource)

        FormIsValid = True

    End Sub

    ''' <summary>
    ''' Rebuilds cboCkAct from aCkAct ordered by ListPosition, leaving out RecordType 1; tech
    ''' support also sees Status 5 accounts. It clears FormIsValid and never sets it back, so
    ''' callers must restore it before FillForm will run.
    ''' </summary>
    Private Sub PopulatecboCkAct()
        'Populate Include Account Checks are Paid from

        FormIsValid = False

        Dim dr As OleDb.OleDbDataReader
        Dim I As Integer
        Dim mIdCkAct As Int32

        Dim CmdTxt As String = "SELECT Id, Title FROM aCkAct "

        'Add support for active and inactive
        If Reports.AppState.Program.TechSupport Then
            CmdTxt &= "WHERE (Status = 1 OR Status = 5) "
            'Add support for reconciliation account
            CmdTxt &= "AND RecordType <> 1 "
        Else
            CmdTxt &= "WHERE Status = 1 "
            'Add support for reconciliation account
            CmdTxt &= "AND RecordType <> 1 "
        End If

        'Sort by Order
        CmdTxt &= "ORDER BY ListPosition"

        Reports.AppState.Session.Co.Cmd.CommandText = CmdTxt
        dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
        cboCkAct.DisplayMember = "Display"
        cboCkAct.Items.Clear()

        Do While dr.Read
            cboCkAct.Items.Add(New cListItem _
              (CStr(dr.Item("Title")), CInt(dr.Item("Id"))))
        Loop
        ' The reader is closed before any SelectedIndex is set, because that raises
        ' cboCkAct_SelectedIndexChanged, which runs further queries through the same Cmd.
        dr.Close()

        ' The saved Default Account is selected when it appears in the list; when it is 0 or not
        ' listed, the first account is used. With no rows nothing is selected, so pCkAct is not
        ' loaded here and btnCkAct is disabled.
        If cboCkAct.Items.Count > 0 Then
            'Get the default account id from the config file
            mIdCkAct = CInt(Reports.AppState.Session.Co.GetSetting("Checks", "Default Account", "0"))

            'Figure out if it is active
            If mIdCkAct > 0 Then
                For I = 0 To cboCkAct.Items.Count - 1
                    If DirectCast(cboCkAct.Items(I), cListItem).Id = mIdCkAct Then
                        cboCkAct.SelectedIndex = I
                        Exit For
                    End If
                Next
            End If

            'If it is not active or zero then set the selected index to zero
            'just so it got get set to something
            If cboCkAct.SelectedIndex < 0 Then cboCkAct.SelectedIndex = 0

            btnCkAct.Enabled = True
        Else
            btnCkAct.Enabled = False
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Loads the chosen account, saves it as the default, shows its next number, then ends the date
    ''' range at the latest Status 1 date for this account across aPy, aMpt and aPa, refilling the
    ''' list last.
    ''' </summary>
    Private Sub cboCkAct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCkAct.SelectedIndexChanged
        Dim Id As Int32 = DirectCast(cboCkAct.SelectedItem, cListItem).Id
        pCkAct = New Check.cCkAct(Reports.AppState.Company.Connection, Id)
        Reports.AppState.Session.Co.SaveSetting("Checks", "Default Account", CStr(Id))

        'Figure out the next check number
        EvaluateCheckNumber()

        'Figure out the date using the most recent check written from the
        'account selected
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT MAX(PayDate) as TheDate FROM aPy WHERE IdCkAct = " & _
          pCkAct.Id & " AND Status = 1"
        Dim nDate As Date
        ' Each ExecuteScalar runs twice, once to test for DBNull and once to read. 1/1/1753 marks
        ' no date found and is earlier than any real date, so a later table's maximum replaces it:
        ' aPy latest the 10th and aPa latest the 14th leave nDate on the 14th.
        If IsDBNull(Reports.AppState.Session.Co.Cmd.ExecuteScalar()) Then
            nDate = #1/1/1753#
        Else
            nDate = CDate(Reports.AppState.Session.Co.Cmd.ExecuteScalar())
        End If

        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT MAX(DateOfPayment) as TheDate FROM aPmt WHERE IdCkAct = " & _
          pCkAct.Id & " AND Status = 1"
        Dim nDate1 As Date
        If Not IsDBNull(Reports.AppState.Session.Co.Cmd.ExecuteScalar()) Then
            nDate1 = CDate(Reports.AppState.Session.Co.Cmd.ExecuteScalar())
            If nDate1 > nDate Then nDate = nDate1
        End If


        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT MAX(PayDate) as TheDate FROM aPa WHERE IdCkAct = " & _
          pCkAct.Id & " AND Status = 1"
        If Not IsDBNull(Reports.AppState.Session.Co.Cmd.ExecuteScalar()) Then
            nDate1 = CDate(Reports.AppState.Session.Co.Cmd.ExecuteScalar())
            If nDate1 > nDate Then nDate = nDate1
        End If

        ' When none of the three tables has a matching row the marker survives, and the range ends
        ' today.
        If nDate = #1/1/1753# Then nDate = Today

        ' To is set first (after moving From back if the new To is earlier than it), which moves
        ' From's MaxDate to the new To. From is then set 6 days
        ' earlier, giving a seven-day inclusive range, for example day 15 back to day 9. Each
        ' change refills the list.
        If nDate < dtpFrom.Value Then dtpFrom.Value = nDate.AddDays(-6)
        dtpTo.Value = nDate
        dtpFrom.Value = nDate.AddDays(-6)

        'Refill now that you have an account chosen
        FillForm()
    End Sub

    ''' <summary>
    ''' Shows LastCheckNumber plus one normally, or minus one when bit 2 of Options is set, floored
    ''' at 0 so a LastCheckNumber of 0 in that mode shows 0 rather than -1.
    ''' </summary>
    Private Sub EvaluateCheckNumber()
        If Support.cGen.BitCheck(pCkAct.Options, 2) Then
            Dim i As Integer = pCkAct.LastCheckNumber - 1
            If i < 0 Then i = 0
            txtNumber.Text = CStr(i)
        Else
            txtNumber.Text = CStr(pCkAct.LastCheckNumber + 1)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lsv from scratch for pCkAct, the inclusive date range and pShow. Payroll, Form1099,
    ''' Deposits and Payments each run one of the four query blocks; All, WithNumbers and
    ''' WithoutNumbers run all four, the last two adding a CheckNumber filter. Items are collected
    ''' from every block, sorted together, then written as rows.
    ''' </summary>
    Private Sub FillForm()
        'Fills the list view with checks

        'Test whether this form is ready to be run
        If Not FormIsValid Then Exit Sub

        ' Bit 4 lets zero-amount items be printable and bit 5 negative ones; positive amounts are
        ' always printable.
        Dim NegativePay As Boolean = Support.cGen.BitCheck(pCkAct.Options, 4)
        Dim BackCheck As Boolean = Support.cGen.BitCheck(pCkAct.Options, 5)

        Dim lsvItem As ListViewItem
        Dim dr As OleDb.OleDbDataReader
        Dim da As OleDb.OleDbDataAdapter
        Dim cmdText As String

        Dim CkItem As CkItemType
        Dim CkItems As New List(Of CkItemType)

        Dim Amount As Decimal
        Dim dtRow As DataRow
        Dim dttable As DataTable

        CkItems.Clear()

        da = New OleDb.OleDbDataAdapter

        ' Payroll joins employees to pay records, reading only Status 1 records of this account.
        ' Rows are loaded completely into a DataTable, so no reader stays open on Cmd while the
        ' loop runs its permission lookups.
        If pShow = ppCkItemShow.All Or pShow = ppCkItemShow.Payroll _
        Or pShow = ppCkItemShow.WithNumbers Or pShow = ppCkItemShow.WithoutNumbers Then

            'Get items from aPy
            cmdText = "SELECT aPy.Id, IdEm, CheckNumber, PayDate, Prefix, FirstName, " & _
              "MiddleName, LastName, Suffix, ListPosition, NetPay, DDAmount " & _
              "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
              "WHERE PayDate BETWEEN #" & Support.cGen.SqlDate(dtpFrom.Value) & "# AND #" & Support.cGen.SqlDate(dtpTo.Value) & "# " & _
              "AND aPy.IdCkAct = " & pCkAct.Id & " AND aPy.Status = " & 1
            ' WithoutNumbers keeps CheckNumber below 0 and WithNumbers 0 and above; the display
            ' later turns -1 into None and -2 into EFTPS.
            If pShow = ppCkItemShow.WithoutNumbers Then
                cmdText &= " AND CheckNumber < 0"
            ElseIf pShow = ppCkItemShow.WithNumbers Then
                cmdText &= " AND CheckNumber >= 0"
            End If
            Reports.AppState.Session.Co.Cmd.CommandText = cmdText
            da.SelectCommand = Reports.AppState.Session.Co.Cmd
            dttable = New DataTable
            da.Fill(dttable)
            For Each dtRow In dttable.Rows
                CkItem = New CkItemType
                CkItem.Id = CInt(dtRow.Item("Id"))
                CkItem.IdItem = CInt(dtRow.Item("IdEm"))
                CkItem.SelectFrom = Support.cEnum.SelectFrom.PayRec
                CkItem.CheckNumber = CInt(dtRow.Item("CheckNumber"))
                CkItem.ItemType = Support.cEnum.CkFamily.Payroll
                CkItem.ListPosition = CInt(dtRow.Item("ListPosition"))
                CkItem.CheckDate = CDate(dtRow.Item("PayDate"))
                CkItem.Payee = Support.cGen.FormatName(Reports.AppState.Session.Co.NameFormat, CStr(dtRow.Item("FirstName")), _
                    CStr(dtRow.Item("MiddleName")), CStr(dtRow.Item("LastName")), CStr(dtRow.Item("Prefix")), _
                    CStr(dtRow.Item("Suffix")))
                ' The check covers only what direct deposit does not: NetPay 800 with DDAmount 650
                ' gives 150, and a fully direct-deposited record gives 0.
                Amount = CDec(dtRow.Item("NetPay")) - CDec(dtRow.Item("DDAmount"))
                CkItem.Amount = Amount
                If clsCMain.CheckPermissions(Reports.AppState.Permissions, Reports.Employee.Get_PermIdEm(CkItem.IdItem), Support.cEnum.UserPermission.ckAllowIndivCk) Then
                    CkItem.HasPermission = True
                Else
                    CkItem.HasPermission = False
                End If
                ' A zero amount needs NegativePay and a negative one needs BackCheck to be
                ' printable, so -10 with bit 5 clear is not printable; the row is listed either
                ' way.
                If Amount = 0 And Not NegativePay Then
                    CkItem.IsPrintable = False
                ElseIf Amount < 0 And Not BackCheck Then
                    CkItem.IsPrintable = False
                Else
                    CkItem.IsPrintable = True
                End If
                CkItems.Add(CkItem)
            Next

        End If

        ' Form 1099 rows follow the payroll pattern, with recipients from aRc, the PayArc source
        ' and the recipient check permission.
        If pShow = ppCkItemShow.All Or pShow = ppCkItemShow.Form1099 _
        Or pShow = ppCkItemShow.WithNumbers Or pShow = ppCkItemShow.WithoutNumbers Then

            'First get items from aPa
            cmdText = "SELECT aPa.Id, IdRc, CheckNumber, PayDate, Prefix, FirstName, " & _
              "MiddleName, LastName, Suffix, ListPosition, NetPay, DDAmount " & _
              "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
              "WHERE PayDate BETWEEN #" & Support.cGen.SqlDate(dtpFrom.Value) & "# AND #" & Support.cGen.SqlDate(dtpTo.Value) & "# " & _
              "AND aPa.IdCkAct = " & pCkAct.Id & " AND aPa.Status = " & 1
            If pShow = ppCkItemShow.WithoutNumbers Then
                cmdText &= " AND CheckNumber < 0"
            ElseIf pShow = ppCkItemShow.WithNumbers Then
                cmdText &= " AND CheckNumber >= 0"
            End If
            Reports.AppState.Session.Co.Cmd.CommandText = cmdText
            da.SelectCommand = Reports.AppState.Session.Co.Cmd
            dttable = New DataTable
            da.Fill(dttable)
            For Each dtRow In dttable.Rows
                CkItem = New CkItemType
                CkItem.Id = CInt(dtRow.Item("Id"))
                CkItem.IdItem = CInt(dtRow.Item("IdRc"))
                CkItem.SelectFrom = Support.cEnum.SelectFrom.PayArc
                CkItem.CheckNumber = CInt(dtRow.Item("CheckNumber"))
                CkItem.ItemType = Support.cEnum.CkFamily.Form1099
                CkItem.ListPosition = CInt(dtRow.Item("ListPosition"))
                CkItem.CheckDate = CDate(dtRow.Item("PayDate"))
                CkItem.Payee = Support.cGen.FormatName(Reports.AppState.Session.Co.NameFormat, CStr(dtRow.Item("FirstName")), _
                    CStr(dtRow.Item("MiddleName")), CStr(dtRow.Item("LastName")), CStr(dtRow.Item("Prefix")), _
                    CStr(dtRow.Item("Suffix")))
                Amount = CDec(dtRow.Item("NetPay")) - CDec(dtRow.Item("DDAmount"))
                CkItem.Amount = Amount
                If clsCMain.CheckPermissions(Reports.AppState.Permissions, Reports.Recipient.Get_PermIdRc(CkItem.IdItem), Support.cEnum.UserPermission.ckAllowRcCk) Then
                    CkItem.HasPermission = True
                Else
                    CkItem.HasPermission = False
                End If
                If Amount = 0 And Not NegativePay Then
                    CkItem.IsPrintable = False
                ElseIf Amount < 0 And Not BackCheck Then
                    CkItem.IsPrintable = False
                Else
                    CkItem.IsPrintable = True
                End If
                CkItems.Add(CkItem)
            Next

        End If

        ' Tax deposits are read through a DataReader that is closed after the loop; permission is
        ' the single ckPayCk right, and IdItem is 0 because no payee record is joined.
        If pShow = ppCkItemShow.All Or pShow = ppCkItemShow.Deposits _
        Or pShow = ppCkItemShow.WithNumbers Or pShow = ppCkItemShow.WithoutNumbers Then

            'Tax Deposits
            cmdText = "SELECT aPmt.Id, CheckNumber, DateOfPayment, Title, Payee, " & _
              "PaymentAmount, ListPosition, aPmt.DDIsActive, DDAmount, EFTPSIsActive, EFTPSAmount " & _
              "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
              "WHERE DateOfPayment BETWEEN #" & Support.cGen.SqlDate(dtpFrom.Value) & "# AND #" & Support.cGen.SqlDate(dtpTo.Value) & "# " & _
              "AND aPmt.IdCkAct = " & pCkAct.Id & " AND aPmt.Status = " & 1 & " AND TaxDed = " & 1
            If pShow = ppCkItemShow.WithoutNumbers Then
                cmdText &= " AND CheckNumber < 0"
            ElseIf pShow = ppCkItemShow.WithNumbers Then
                cmdText &= " AND CheckNumber >= 0"
            End If
            Reports.AppState.Session.Co.Cmd.CommandText = cmdText
            dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
            Do While dr.Read
                CkItem = New CkItemType
                CkItem.Id = CInt(dr.Item("Id"))
                CkItem.IdItem = 0
                CkItem.SelectFrom = Support.cEnum.SelectFrom.Dpo
                CkItem.CheckNumber = CInt(dr.Item("CheckNumber"))
                CkItem.ItemType = Support.cEnum.CkFamily.Tax_Deposit
                CkItem.ListPosition = CInt(dr.Item("ListPosition"))
                CkItem.CheckDate = CDate(dr.Item("DateOfPayment"))
                ' A blank or all-space Payee falls back to the deposit Title in brackets.
                If Trim(CStr(dr.Item("Payee"))) <> "" Then
                    CkItem.Payee = CStr(dr.Item("Payee"))
                Else
                    CkItem.Payee = "[" & CStr(dr.Item("Title")) & "]"
                End If
                ' DDIsActive takes precedence over EFTPSIsActive, so only one amount is
                ' subtracted: PaymentAmount 500 with EFTPS active and EFTPSAmount 500 leaves 0,
                ' which is not printable unless bit 4 is set.
                If CBool(dr.Item("DDIsActive")) Then
                    Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
                ElseIf CBool(dr.Item("EFTPSIsActive")) Then
                    Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount"))
                Else
                    Amount = CDec(dr.Item("PaymentAmount"))
                End If
                CkItem.Amount = Amount
                CkItem.HasPermission = Reports.AppState.Permissions.Checked(Support.cEnum.UserPermission.ckPayCk)
                If Amount = 0 And Not NegativePay Then
                    CkItem.IsPrintable = False
                ElseIf Amount < 0 And Not BackCheck Then
                    CkItem.IsPrintable = False
                Else
                    CkItem.IsPrintable = True
                End If
                CkItems.Add(CkItem)
            Loop
            dr.Close()
        End If

        ' Deduction payments repeat the tax-deposit logic with TaxDed 2 and the Dpmt source.
        If pShow = ppCkItemShow.All Or pShow = ppCkItemShow.Payments _
        Or pShow = ppCkItemShow.WithNumbers Or pShow = ppCkItemShow.WithoutNumbers Then

            'Deduction Payments
            cmdText = "SELECT aPmt.Id, CheckNumber, DateOfPayment, Title, Payee, " & _
              "PaymentAmount, ListPosition, aPmt.DDIsActive, DDAmount, EFTPSIsActive, EFTPSAmount " & _
              "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
              "WHERE DateOfPayment BETWEEN #" & Support.cGen.SqlDate(dtpFrom.Value) & "# AND #" & Support.cGen.SqlDate(dtpTo.Value) & "# " & _
              "AND aPmt.IdCkAct = " & pCkAct.Id & " AND aPmt.Status = " & _
              1 & " AND TaxDed = " & 2
            If pShow = ppCkItemShow.WithoutNumbers Then
                cmdText &= " AND CheckNumber < 0"
            ElseIf pShow = ppCkItemShow.WithNumbers Then
                cmdText &= " AND CheckNumber >= 0"
            End If
            Reports.AppState.Session.Co.Cmd.CommandText = cmdText
            dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
            Do While dr.Read
                CkItem = New CkItemType
                CkItem.Id = CInt(dr.Item("Id"))
                CkItem.IdItem = 0
                CkItem.SelectFrom = Support.cEnum.SelectFrom.Dpmt
                CkItem.CheckNumber = CInt(dr.Item("CheckNumber"))
                CkItem.ItemType = Support.cEnum.CkFamily.Deduction_Payment
                CkItem.ListPosition = CInt(dr.Item("ListPosition"))
                CkItem.CheckDate = CDate(dr.Item("DateOfPayment"))
                If Trim(CStr(dr.Item("Payee"))) <> "" Then
                    CkItem.Payee = CStr(dr.Item("Payee"))
                Else
                    CkItem.Payee = "[" & CStr(dr.Item("Title")) & "]"
                End If
                If CBool(dr.Item("DDIsActive")) Then
                    Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
                ElseIf CBool(dr.Item("EFTPSIsActive")) Then
                    Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount"))
                Else
                    Amount = CDec(dr.Item("PaymentAmount"))
                End If
                CkItem.Amount = Amount
                CkItem.HasPermission = Reports.AppState.Permissions.Checked(Support.cEnum.UserPermission.ckPayCk)
                If Amount = 0 And Not NegativePay Then
                    CkItem.IsPrintable = False
                ElseIf Amount < 0 And Not BackCheck Then
                    CkItem.IsPrintable = False
                Else
                    CkItem.IsPrintable = True
                End If
                CkItems.Add(CkItem)
            Loop
            dr.Close()

        End If

        ' Sort calls CkItemType.CompareTo, so all four sources are interleaved by the current
        ' pSortBy.
        CkItems.Sort()

        lsv.Items.Clear()
        For Each CkItem In CkItems

            ' Subitems 0 to 5 carry Id, SelectFrom, CkFamily, IdItem, IsPrintable and
            ' HasPermission, of which the action handlers read 0, 2, 4 and 5; subitems 6 to 10
            ' hold number, date, type, payee and amount, the columns lsv_ColumnClick maps to sort
            ' orders.
            lsvItem = New ListViewItem
            lsvItem.SubItems(0).Text = CStr(CkItem.Id)
            lsvItem.SubItems.Add(CStr(CByte(CkItem.SelectFrom)))
            lsvItem.SubItems.Add(CStr(CInt(CkItem.ItemType)))
            lsvItem.SubItems.Add(CStr(CkItem.IdItem))
            lsvItem.SubItems.Add(CStr(CkItem.IsPrintable))
            lsvItem.SubItems.Add(CStr(CkItem.HasPermission))
            ' Negative numbers other than -1 and -2 are shown as digits.
            If CkItem.CheckNumber = -1 Then
                lsvItem.SubItems.Add("None")
            ElseIf CkItem.CheckNumber = -2 Then
                lsvItem.SubItems.Add("EFTPS")
            Else
                lsvItem.SubItems.Add(CStr(CkItem.CheckNumber))
            End If

            lsvItem.SubItems.Add(Format(CkItem.CheckDate, Reports.AppState.Session.Co.DateFormat))

            'Convert the item type to something user friendly
            'for display
            Select Case CkItem.ItemType
                Case Support.cEnum.CkFamily.Payroll
                    lsvItem.SubItems.Add("Payroll")
                Case Support.cEnum.CkFamily.Form1099
                    lsvItem.SubItems.Add("Form 1099")
                Case Support.cEnum.CkFamily.Tax_Deposit
                    lsvItem.SubItems.Add("Deposit")
                Case Support.cEnum.CkFamily.Deduction_Payment
                    lsvItem.SubItems.Add("Payment")
            End Select

            lsvItem.SubItems.Add(CkItem.Payee)
            lsvItem.SubItems.Add(Format(CkItem.Amount, "0.00"))

            ' Missing permission outranks unprintability: a row lacking both is salmon, not grey.
            If Not CkItem.HasPermission Then
                lsvItem.ForeColor = Color.Salmon
            ElseIf Not CkItem.IsPrintable Then
                lsvItem.ForeColor = SystemColors.GrayText
            End If
            lsv.Items.Add(lsvItem)

        Next

        'Fill the count of items in lsv
        txtCount.Text = CStr(lsv.Items.Count)

        ' Selecting the first row raises lsv_SelectedIndexChanged, which updates the buttons; an
        ' empty list raises no such event, so SetControlLabels is called directly to disable them.
        If lsv.Items.Count > 0 Then
            lsv.Items(0).Selected = True
        Else
            SetControlLabels()
        End If
    End Sub

    ''' <summary>
    ''' CompareTo picks up the new pSortBy when FillForm sorts.
    ''' </summary>
    Private Sub cboSort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged
        'if new item is selected in the sort combo box, update data
        pSortBy = CType(DirectCast(cboSort.SelectedItem, cListItem).Id, ppCkItemSort) 'New user preference
        FillForm()
    End Sub

    ''' <summary>
    ''' Columns 6 to 10 map to sort orders and other columns leave pSortBy as it was. Selecting the
    ''' matching combo entry raises cboSort_SelectedIndexChanged, which refills the list; the index
    ''' is set in code, so this works even while the lock disables cboSort. When that entry is
    ''' already selected no event fires and nothing is refilled. Clicking the payee column while
    ''' Payee (Z-A) is selected switches to A-Z.
    ''' </summary>
    Private Sub lsv_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv.ColumnClick
        Select Case e.Column
            Case 6 : pSortBy = ppCkItemSort.CheckNumber
            Case 7 : pSortBy = ppCkItemSort.CheckDate
            Case 8 : pSortBy = ppCkItemSort.ItemType
            Case 9 : pSortBy = ppCkItemSort.Payee_AZ
            Case 10 : pSortBy = ppCkItemSort.Amount
        End Select

        Dim I As Integer
        For I = 0 To cboSort.Items.Count - 1
            If DirectCast(cboSort.Items(I), cListItem).Id = CInt(pSortBy) Then
                cboSort.SelectedIndex = I
                Exit For
            End If
        Next
    End Sub

    Private Sub cboShow_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboShow.SelectedIndexChanged
        'if new item is shown in the show combo box, update data
        pShow = CType(DirectCast(cboShow.SelectedItem, cListItem).Id, ppCkItemShow) 'New user preference
        FillForm()
    End Sub

    ''' <summary>
    ''' Each change refills the list, so moving both pickers refills twice.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpFrom.ValueChanged
        'The To Date must not be earlier than the From Date
        dtpTo.MinDate = dtpFrom.Value
        FillForm()
    End Sub

    ''' <summary>
    ''' Together with dtpFrom's MinDate rule this keeps From on or before To.
    ''' </summary>
    Private Sub dtpTo_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpTo.ValueChanged
        'The From Date must not be later than the To Date
        dtpFrom.MaxDate = dtpTo.Value
        FillForm()
    End Sub

#Region "List View-Related Event Handlers"
    Private Sub lsv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsv.SelectedIndexChanged
        SetControlLabels()
    End Sub

    ''' <summary>
    ''' All seven action buttons share one rule, enabled while at least one row is selected;
    ''' btnCkAct and the option buttons are not touched here.
    ''' </summary>
    Private Sub SetControlLabels()
        'Enable the buttons only when items are selected
        If lsv.SelectedItems.Count > 0 Then
            'Found a selected item, enable Generate
            btnCheckDisplay.Enabled = True
            btnCheckPrint.Enabled = True
            btnCheckPost.Enabled = True
            btnSummaryDisplay.Enabled = True
            btnSummaryPrint.Enabled = True
            btnSummaryPost.Enabled = True
            btnSummaryEmail.Enabled = True
        Else
            btnCheckDisplay.Enabled = False
            btnCheckPrint.Enabled = False
            btnCheckPost.Enabled = False
            btnSummaryDisplay.Enabled = False
            btnSummaryPrint.Enabled = False
            btnSummaryPost.Enabled = False
            btnSummaryEmail.Enabled = False
        End If

        'Show the number of selected items
        txtSelected.Text = CStr(lsv.SelectedItems.Count)
    End Sub

#End Region

    ''' <summary>
    ''' The popup is placed 300 to the right and 100 down from the main window's top-left corner,
    ''' and focus then moves to lsv.
    ''' </summary>
    Private Sub lnkSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkSelect.Click
        'Position of the selection popup relative to the main window
        Dim pt As Point
        pt.X = Reports.AppState.MainForm.Left + 300
        pt.Y = Reports.AppState.MainForm.Top + 100

        Dim SelPopup As New clsSpSelect(lnkSelect, lsv, _
          pt, Support.cEnum.ProgramMode.Selection)

        lsv.Select()
    End Sub

    ''' <summary>
    ''' Each time the form becomes visible the list is reloaded and txtNumber recomputed from
    ''' pCkAct, with the same step as EvaluateCheckNumber but without its floor at 0.
    ''' </summary>
    Private Sub frmCkSel_Multiple_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            'Refill each time the form is shown to pick up any changes
            FillForm()
            'Increment the check number
            If Support.cGen.BitCheck(pCkAct.Options, 2) _
            Then txtNumber.Text = CStr(pCkAct.LastCheckNumber - 1) _
            Else txtNumber.Text = CStr(pCkAct.LastCheckNumber + 1)
        End If
    End Sub

    ''' <summary>
    ''' Pushes onto Reports.AppState.FormStack, where the other handlers use
    ''' Reports.AppState.Session.FormStack, then shows frmDDSel's default instance.
    ''' </summary>
    Private Sub btnDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDD.Click
        Reports.AppState.FormStack.Push(Me)
        frmDDSel.DefInstance.Show()
    End Sub

    ''' <summary>
    ''' The lock flag is saved as True or False text together with the current position, which Load
    ''' restores next time; the combo and its label stay disabled while locked.
    ''' </summary>
    Private Sub chkLockShow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLockShow.CheckedChanged
        Reports.AppState.Session.Co.SaveSetting("Checks", "Lock Show", CStr(chkLockShow.Checked))
        Reports.AppState.Session.Co.SaveSetting("Checks", "Show Index", CStr(cboShow.SelectedIndex))

        lblShow.Enabled = Not chkLockShow.Checked
        cboShow.Enabled = Not chkLockShow.Checked
    End Sub

    ''' <summary>
    ''' Same behaviour as chkLockShow_CheckedChanged, applied to the sort combo and its Sort Index.
    ''' </summary>
    Private Sub chkLockSort_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLockSort.CheckedChanged
        Reports.AppState.Session.Co.SaveSetting("Checks", "Lock Sort", CStr(chkLockSort.Checked))
        Reports.AppState.Session.Co.SaveSetting("Checks", "Sort Index", CStr(cboSort.SelectedIndex))

        lblSort.Enabled = Not chkLockSort.Checked
        cboSort.Enabled = Not chkLockSort.Checked
    End Sub

    ''' <summary>
    ''' Any edit of the number removes the Enter Number marker set by the summary handlers.
    ''' </summary>
    Private Sub txtNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged
        erp.SetError(txtNumber, "")
    End Sub

End Class
End Namespace
