' Lists the check sets posted remotely for the company whose GUID is stored in the "Remote GUID"
' setting, and lets the user delete a set or bring its printed check numbers back into local
' records. Load and the refresh link both fill the list through GetDisplayDataSet, and
' SetSelection then enables the action buttons only when rows exist. When a service call reports a
' dead session, the handler clears CurrentUserValid and jumps back to its Start label if
' CurrentUserIsValid then returns true; otherwise it gives up. Closing the form pops one entry off
' the session FormStack.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmCkRemote

    Friend Sub New()
        InitializeComponent()

        'Adjust the size of the listview columns
        lsv.Width = pnlSize.Width
        ' Column 0 has zero width, so it is hidden. It holds the set Id that the delete and
        ' check-number handlers read back from SubItems(0).
        lsv.Columns(0).Width = 0
        ' The four fractions add up to about 94% of the width. For example, a width of 466 gives
        ' columns of 200, 120, 60 and 60, which leaves 26 pixels unused.
        lsv.Columns(1).Width = CInt(lsv.Width * 0.4291845493562232)
        lsv.Columns(2).Width = CInt(lsv.Width * 0.2575107296137339)
        lsv.Columns(3).Width = CInt(lsv.Width * 0.12875536480686695)
        lsv.Columns(4).Width = CInt(lsv.Width * 0.12875536480686695)

    End Sub

    'Enable help
    Private Sub Help_Requested(ByVal Sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        ' Marking the event handled stops the default help processing, so only this form's topic
        ' is shown.
        hlpevent.Handled = True
        GetHelp()

    End Sub

    'Get help topic
    Private Sub btnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        GetHelp()

    End Sub

    Private Sub GetHelp()

        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RmChecks")

    End Sub

    'Remove the form from the stack
    Private Sub frmCkRemote_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' One entry is popped on every close, so the stack must already hold an entry when this
        ' form closes.
        Reports.AppState.Session.FormStack.Pop()

    End Sub

    'Initialize the form
    Private Sub frmCkRemote_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set the form's picture image from the sign-in form
        Dim f As New frmRmUserSignIn
        ' A temporary sign-in form is created only to borrow its logo image, and it is disposed
        ' right after the image is copied over.
        Me.pic.Image = f.LogoPicture.Image
        f.Dispose()

        GetDisplayDataSet()

    End Sub

    'Get data and display in listview
    Private Sub GetDisplayDataSet()

        Dim Ds As DataSet
        Dim Dt As DataTable
        Dim R As DataRow
        Dim Li As ListViewItem
        Dim Companyguid As Guid

        Cursor.Current = Cursors.WaitCursor
Start:

        'Get the company Guid from the settings and get a check data set
        Companyguid = New Guid(Reports.AppState.Session2.CompanyFormats.GetSetting("Identification", "Remote GUID", ""))
        Ds = AppSession.Service.CkList_GetByCoGUID(Companyguid)

        'If the session has been disconnected by the server, log in again if the server is online
        If Ds.Tables.Count = 0 Then
            AppSession.CurrentUserValid = False
            If AppSession.CurrentUserIsValid Then GoTo Start
            SetSelection()
            Exit Sub
        End If

        'Get check table
        Dt = Ds.Tables(0)

        'Clear the listview
        lsv.Items.Clear()

        'Go through each row, creating a listview item for each check set
        For Each R In Dt.Rows

            'Create a new listview item
            Li = New ListViewItem

            'Populate the item subitems
            Li.SubItems(0).Text = R.Item("Id")
            ' Subitems are added in column order: Id, account, posted date, check count, printed
            ' count. The delete handler reads indexes 0 through 3 back by position.
            Li.SubItems.Add(R.Item("CkAccount"))
            ' The date is shown in the company's DateFormat, and this same text is quoted in the
            ' delete warning.
            Li.SubItems.Add(Format(CDate(R.Item("DatePosted")), Reports.AppState.Session2.CompanyFormats.DateFormat))
            Li.SubItems.Add(R.Item("CheckCount"))
            Li.SubItems.Add(R.Item("PrintedCount"))

            'Add the item to the listview
            lsv.Items.Add(Li)

        Next

        'Select the first row
        SetSelection()

        'Reset the update entity manager flag
        AppSession.UpdateEmFlag = False
        Cursor.Current = Cursors.Default

    End Sub

    'Select the first item in the listview if there is one
    Private Sub SetSelection()

        ' Selecting the first row means the delete and check-number handlers have a selection to
        ' act on right after every load.
        If lsv.Items.Count > 0 Then
            lsv.Items(0).Selected = True
            btnCkNumbers.Enabled = True
            btnCkDelete.Enabled = True
        Else
            btnCkNumbers.Enabled = False
            btnCkDelete.Enabled = False
        End If

    End Sub

    'Close form
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    'Refresh
    Private Sub lnkRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkRefresh.Click

        GetDisplayDataSet()

    End Sub

    'Delete
    Private Sub btnCkDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCkDelete.Click

        Dim Id As Integer
        Dim Account As String
        Dim Posted As String
        Dim Count As Integer
        Dim M As String
        Dim CkSt As PSR.Result
        Dim User As String

        If lsv.SelectedItems.Count = 0 Then Exit Sub
        ' The Id comes from the hidden first column and is converted with CInt, so that column
        ' must hold numeric text.
        Id = CInt(lsv.SelectedItems(0).SubItems(0).Text)
        Account = lsv.SelectedItems(0).SubItems(1).Text
        Posted = lsv.SelectedItems(0).SubItems(2).Text
        Count = CInt(lsv.SelectedItems(0).SubItems(3).Text)

        'Display check delete warning
        If Count = 1 Then
            ' With a count of 1 the text reads "One check" and asks about "this check". With a
            ' count of 3 it reads "3 checks" and asks about "this set of checks".
            M = "One check "
        Else
            M = Count & " checks "
        End If
        M &= " posted on " & Posted & vbCrLf & vbCrLf
        If Count = 1 Then
            M &= "Do you want to delete this check?"
        Else
            M &= "Do you want to delete this set of checks?"
        End If
        ' Any answer other than Yes cancels the delete.
        If MessageBox.Show(M, "Delete Check Set", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        'Delete the selected check set
        User = cGen.FormatName(cEnum.FormatName.Standard, AppSession.CurrentUser.FirstName, "", AppSession.CurrentUser.LastName, "", "")

Start:
        ' SessionDead retries after revalidation or exits quietly. Any other result that is not OK
        ' shows an error. Only OK goes on to reload the list.
        CkSt = AppSession.Service.Ck_Delete(Id, User)
        If CkSt = PSR.Result.SessionDead Then
            AppSession.CurrentUserValid = False
            If AppSession.CurrentUserIsValid Then GoTo Start
            Exit Sub
        ElseIf CkSt <> PSR.Result.OK Then
            MessageBox.Show("The check data set could not be deleted.", _
                "Delete Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Refetch the listview items
        GetDisplayDataSet()

    End Sub

    'Get Ck numbers
    Private Sub btnCkNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCkNumbers.Click

        Dim CheckId As Integer
        Dim PayrollCount As Integer
        Dim F1099Count As Integer
        Dim DepositCount As Integer
        Dim RecordType As cEnum.CkFamily
        Dim IdRecord As Integer
        Dim CkNumber As Integer
        Dim Message As String
        Dim CkResult As PSR.cCheck

        If lsv.SelectedItems.Count = 0 Then Exit Sub
        CheckId = CInt(lsv.SelectedItems(0).SubItems(0).Text)
Start:
        ' This uses the same dead-session retry pattern as the delete handler.
        CkResult = AppSession.Service.Ck_GetById(CheckId)

        'Load check numbers for each check returned
        If CkResult.Result = PSR.Result.SessionDead Then
            AppSession.CurrentUserValid = False
            If AppSession.CurrentUserIsValid Then GoTo Start
            Exit Sub
        ElseIf CkResult.Result = PSR.Result.OK Then
            PayrollCount = 0
            F1099Count = 0
            DepositCount = 0
            ' The XPath "//Check" selects Check elements at any depth in NmXML. Only elements
            ' whose RmPrinted attribute converts to True are applied locally.
            For Each N As System.Xml.XmlNode In CkResult.NmXML.SelectNodes("//Check")
                If CBool(N.Attributes.ItemOf("RmPrinted").Value) Then
                    RecordType = CInt(N.Attributes.ItemOf("Family").Value)
                    IdRecord = CInt(N.Attributes.ItemOf("IdRecord").Value)
                    CkNumber = CInt(N.Attributes.ItemOf("Number").Value)
                    ' Payroll and Form 1099 checks are marked and then skip ahead with Continue
                    ' For. RetailSale and SvcSale have empty cases, so they drop out of the Select
                    ' and are marked as payment checks below. Any other family is skipped.
                    Select Case RecordType
                        Case cEnum.CkFamily.Payroll
                            Reports.CheckXmlBuilder.MarkAPyCheckPrinted(IdRecord, CkNumber)
                            PayrollCount += 1
                            Continue For
                        Case cEnum.CkFamily.Form1099
                            Reports.CheckXmlBuilder.MarkAPaCheckPrinted(IdRecord, CkNumber)
                            F1099Count += 1
                            Continue For
                        Case cEnum.CkFamily.RetailSale
                        Case cEnum.CkFamily.SvcSale
                        Case Else
                            Continue For
                    End Select

                    Reports.CheckXmlBuilder.MarkAPmtCheckPrinted(IdRecord, CkNumber)
                    DepositCount += 1

                End If
            Next
        End If

        ' If the result was neither OK nor SessionDead, all counts stay at zero, so this "none
        ' retrieved" message is shown.
        If PayrollCount = 0 And F1099Count = 0 And DepositCount = 0 Then
            Message = "No check numbers were retrieved"
        Else
            Message = ""
            ' The empty branches skip families with a count of zero, and each non-zero count adds
            ' one line, worded in the singular for 1. For example, 2 payroll checks and 1 deposit
            ' produce two lines.
            If PayrollCount = 0 Then
            ElseIf PayrollCount = 1 Then
                Message += "One check number was retrieved and applied to a payroll record." & Chr(13) & Chr(10)
            Else
                Message += CStr(PayrollCount) & " check numbers were retrieved and applied to payroll records." _
                    & Chr(13) & Chr(10)
            End If
            If F1099Count = 0 Then
            ElseIf F1099Count = 1 Then
                Message += "One check number was retreived and applied to a Form 1099 record." & Chr(13) & Chr(10)
            Else
                Message += CStr(F1099Count) & " check numbers were retrieved and applied to Form 1099 records." _
                    & Chr(13) & Chr(10)
            End If
            If DepositCount = 0 Then
            Else
                If DepositCount = 1 Then
                    Message += "One check number was retreived and applied to a deposit record."
                Else
                    Message += CStr(DepositCount) & " check numbers were retrieved and applied to deposit records."
                End If
            End If
        End If

        ' The summary is shown in every case that gets this far, including when no numbers were
        ' retrieved.
        MessageBox.Show(Message, "Check Number Retrieval", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
End Class
End Namespace
