Imports System.Xml
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports RenbeTix.Print

Namespace Reports
Partial Friend Class CheckXmlBuilder
    Inherits ReportPrinterBase

#Region "Module-Level Declarations"

    ''' <summary>
    ''' Shared, so GetScreenKey can return it without an instance; the constructor also uses it as
    ''' the help topic.
    ''' </summary>
    Private Shared _screenKey As String = "CkChecks"

    ' List of CkType objects
    Private _checkItems As List(Of CkType)

    ' Current index into list of CkTypes
    Private _currentIndex As Integer

    ' Instance of cCkAct object
    Private Shared _activeCheck As RenbeTix.Check.cCkAct
    ''' <summary>
    ''' Loaded once in the constructor from the account's style id; every XML build reads layout and
    ''' the MICR switch from it.
    ''' </summary>
    Private _checkStyle As RenbeTix.Check.cCkStyle

    ' True when at least one check element is a check image.
    Private _hasMicrElement As Boolean = False

    ' Current check number to print and its increment (Forward:1 or Backward:-1)
    Private Shared _nextCheckNumber As Integer
    ''' <summary>
    ''' Shared because the Shared PrintCheckPage reads and advances them. Constructing another
    ''' instance resets the number and step for every instance.
    ''' </summary>
    Private Shared _checkNumberStep As Integer

    ' True if only one check primary record selected for printing
    Private _isSingleCheck As Boolean

    ' True if at least one check selected has been printed previously (LastPrinted)
    Private _hasBitZeroSet As Boolean = False

    ' Response of what to do if checks have been printed
    Private _reprintRequested As Boolean = False
    Private _printCancelled As Boolean = False

#End Region

#Region "Public Methods"

    '-----------------------------------------------------------------------------------------------
    ' External Procedures
    '-----------------------------------------------------------------------------------------------
    Friend Sub New(ByVal pCkAct As RenbeTix.Check.cCkAct, ByVal pCkNo As Integer)

        ' Allow for external invocation with only an account
        MyBase.New()

        MyBase.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.CkChecks
        MyBase.ReportTitle = "Check"
        MyBase.CanChangeLayout = True
        MyBase.HelpTopic = _screenKey

        ' Save account pointer for reference throughout this class
        _activeCheck = pCkAct

        ' Save style pointer for reference throughout this class
        _checkStyle = New RenbeTix.Check.cCkStyle(AppState.Session.Pg.Connection, _activeCheck.IdCkStyle)

        ' Initiate check number and increment
        _nextCheckNumber = pCkNo
        ' Bit 2 of the account options selects backward numbering. Starting at 1005, forward
        ' prints 1005, 1006, 1007; backward prints 1005, 1004, 1003.
        If RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 2) Then
            _checkNumberStep = -1
        Else
            _checkNumberStep = 1
        End If

        ' Setting printer name in Document.PrinterSettings.PrinterName is not enough.  This 
        ' property doesn't seem to force subsequent PrinterSettings objects to use that printer 
        ' even when that same printer name was specified.  Therefore, explicitly re-create the
        ' PrinterSettings object instance you will reference when printing using the same name
        ' as the Document object.
        Dim mPrinterSettings As PrinterSettings = Document2.PrinterSettings
        mPrinterSettings.PrinterName = _activeCheck.PrintSetup.PrinterName
        Document2.PrinterSettings = mPrinterSettings

        ' Explicitly set a StandardPrintController() to prevent a third-party drivers from returning
        ' to PrintPage() events prematurely
        Document2.PrintController = New StandardPrintController

        ' Set paper source in anticipation of printing to it.
        Dim ckps As PaperSource = New PaperSource
        ' When no source matches both kind and name, ckps is left at the last source enumerated.
        ' With no sources at all it stays the blank PaperSource created above.
        For Each ckps In mPrinterSettings.PaperSources
            If ckps.Kind = _activeCheck.PaperSourceKind AndAlso ckps.SourceName = _activeCheck.PaperSourceName Then Exit For
        Next

        ' Checks are always laid out portrait on the chosen source, whatever the report's own
        ' orientation.
        Dim psa As PageSettings = New PageSettings
        psa.PrinterSettings = mPrinterSettings
        psa.PaperSource = ckps
        psa.Landscape = False

        Document2.DefaultPageSettings = psa

        Document2.DocumentName = MyBase.ReportTitle
    End Sub

    Public Shared Function GetScreenKey() As String
        Return _screenKey
    End Function

    '-----------------------------------------------------------------------------------------------
    ' Display to user the list of checks to verify
    '-----------------------------------------------------------------------------------------------
    Friend Sub StartChecks(ByVal pCkTypes As List(Of CkType))

        ' Validate having a printer BEFORE anything else
        If Not ValidatePrinter(True) Then
            ' Nothing is built or shown for an invalid printer; the top entry of the session form
            ' stack is removed before returning.
            AppState.Session.FormStack.Pop()
            Return
        End If

        _checkItems = pCkTypes
        ' Header and logo appear only when several checks are browsed. In this branch Next is
        ' always enabled and Previous starts disabled at index 0. With one check both buttons keep
        ' their current state.
        If _checkItems.Count > 1 Then
            MyBase.ShowHeader = True
            MyBase.ShowLogo = True
            MyBase.PreviousEnabled = False
            MyBase.NextEnabled = _checkItems.Count > 1
        Else
            MyBase.ShowHeader = False
            MyBase.ShowLogo = False
        End If

        ' Array position
        _currentIndex = 0

        ' Create a list of one element
        Dim plChecks As New List(Of CkType)

        ' This instance only handles Check objects
        plChecks.Add(_checkItems(_currentIndex))

        ' Get XML
        BuildChecksXml(plChecks)

        ' Execute
        ShowDisplayWindow(True)
    End Sub


    Protected Overrides Sub DoPrint()
        PrintCurrentChecks()
    End Sub

    '-----------------------------------------------------------------------------------------------
    ' Display to default printer the list of checks to verify
    '-----------------------------------------------------------------------------------------------
    Friend Sub PrintChecks(ByVal pCkTypes As List(Of CkType))
        Dim plBatched As Boolean
        Dim plPrinterDelay As Integer
        Dim plPrinterInterval As Integer
        Dim plPrintedCheckCount As Integer

        _checkItems = pCkTypes
        ' Any value other than "Batch", including a misspelled one, takes the one-check-at-a-time
        ' path.
        If AppState.Session.Co.GetSetting("Check Options", "Print Batch Option", "Batch") = "Batch" Then

            'Batch checking implies sending entire list to GOS
            BuildChecksXml(_checkItems)
            ' All checks go into one document and one print job, so the reprint question is asked
            ' at most once.
            PrintCurrentChecks()
        Else
            ' Individual selection, one instance of this object will at a time

            ' Determine batching options for checks
            plBatched = CBool(AppState.Company.ReadCustomSetting("Check Options", "Printing Pause Option", "0"))
            plPrinterDelay = CInt(AppState.Company.ReadCustomSetting("Check Options", "Printing Pause Delay", "20"))
            plPrinterInterval = CInt(AppState.Company.ReadCustomSetting("Check Options", "Printing Pause Interval", "5"))

            plPrintedCheckCount = 0

            For Each lk_MyCkType As CkType In _checkItems

                ' User can cancel between checks (Data stream delivery does not support canceling)
                If _printCancelled Then Exit For

                Dim plCheckType As New List(Of CkType)
                plCheckType.Add(lk_MyCkType)
                BuildChecksXml(plCheckType)
                PrintCurrentChecks()

                ' Delay option
                If plBatched Then

                    'Printing Interval
                    plPrintedCheckCount += 1
                    ' With interval 5 and delay 20, the thread sleeps 20000 ms after checks 5, 10,
                    ' 15 and so on. An interval of 0 or less pauses after every check. The sleep
                    ' blocks the calling thread for the full delay.
                    If plPrintedCheckCount >= plPrinterInterval Then
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        System.Threading.Thread.Sleep(plPrinterDelay * 1000)
                        plPrintedCheckCount = 0
                    End If
                End If
            Next
        End If
    End Sub

    '=======================================
    'Goes to next check
    '=======================================
    Private Sub ShowNextCheck() Handles bf_Display.ClickNext
        ' Index stays at the last item when already there; Next and Previous are then recomputed
        ' from the index.
        If _currentIndex < _checkItems.Count - 1 Then _currentIndex = _currentIndex + 1
        MyBase.NextEnabled = _currentIndex < _checkItems.Count - 1
        MyBase.PreviousEnabled = _currentIndex <> 0

        Dim plCheckType As New List(Of CkType)
        plCheckType.Add(_checkItems(_currentIndex))

        'Get XML
        BuildChecksXml(plCheckType)

        'Execute
        ShowDisplayWindow(False)
    End Sub

    '=========================================
    'Goes to previous check
    '=========================================
    Private Sub ShowPreviousCheck() Handles bf_Display.ClickPrevious
        ' At index 0 nothing happens, so the displayed check is not rebuilt.
        If _currentIndex > 0 Then
            _currentIndex = _currentIndex - 1
            MyBase.NextEnabled = _currentIndex < _checkItems.Count - 1
            MyBase.PreviousEnabled = _currentIndex <> 0

            Dim plCheckType As New List(Of CkType)
            plCheckType.Add(_checkItems(_currentIndex))

            'Get XML
            BuildChecksXml(plCheckType)

            'Execute
            ShowDisplayWindow(False)
        End If
    End Sub

    '--------------------------------------------------------------------------------------------
    ' Print visible check
    '--------------------------------------------------------------------------------------------
    Private Sub PrintCurrentChecks()

        ' Has user opted not to reprint?
        If _hasBitZeroSet Then

            ' Have selected (multi-selection) checks been printed?
            If _isSingleCheck Then

                ' No, only one was selected; if it was previously printed, respect the "Yes" response
                If Not _reprintRequested Then

                    ' Number, Payee, and number of the next check
                    Dim lqXL As XmlNode = Document.SelectSingleNode("//Checks/Check[@Page=1]")
                    ' Page 1 is the only check in a single-check build. _nextCheckNumber is shown
                    ' as the number the reprint would receive.
                    Dim plCkXL As New DuplicateCheckDialog(lqXL.Attributes("Number").Value, lqXL.Attributes("Payee").Value, _nextCheckNumber)

                    ' Requestor's response to reprinting a check but giving the chance
                    ' to notshow "no to this single check" message in the future when the user
                    ' has successfully printed the reprinted check
                    Dim plDialogResult As System.Windows.Forms.DialogResult = plCkXL.ShowDialog
                    ' Cancel stops this check and any remaining checks in PrintChecks. No skips
                    ' only this check. Retry sets _reprintRequested, so later single checks on
                    ' this instance print without asking again. Any other result falls through and
                    ' prints without setting the flag.
                    Select Case plDialogResult
                        Case System.Windows.Forms.DialogResult.Cancel
                            ' Exit without acting any further
                            _printCancelled = True
                            Exit Sub
                        Case System.Windows.Forms.DialogResult.No
                            ' Exit without acting any further
                            Exit Sub
                        Case System.Windows.Forms.DialogResult.Retry
                            _reprintRequested = True
                    End Select
                End If
            Else

                ' Message to confirm immediate response
                If MessageBox.Show("At least one of the selected checks has already been printed. " & _
                        "Do you want to reprint checks that have already been printed once?" _
                        , "Checks Previously Printed", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    ' No skips the whole multi-check job without setting _printCancelled.
                    Exit Sub
                End If
            End If
        End If

        ' Set object variables to use printer setup instance
        MyBase.OffsetX = _activeCheck.PrintSetup.LeftRight
        MyBase.OffsetY = _activeCheck.PrintSetup.UpDown

        MyBase.IsLandscape = False

        ' Because the default <All> setting for print range fumbles when printing
        ' individual and/or batched checks, confirm explicitly what pages 
        ' to print (not just CommonDialog default <all> pages)
        MyBase.FirstPageNumber = 1
        ' MarginRight carries the last page of the range here. LastPage2 is the check count set by
        ' BuildChecksXml, so the range is 1 through that count.
        MyBase.MarginRight = LastPage2
        MyBase.CurrentPage = 1

        ' Set the number of copies to print
        Dim mPrinterSettings As PrinterSettings = Document2.PrinterSettings
        ' A single copy keeps each check number from being printed more than once in one job.
        mPrinterSettings.Copies = 1

        ' Save prompting forever after setting print default.
        ' .....................................................................
        If Me.ValidatePrinter(False) Then

            ' Confirm printer name, number of copies, and page range.Values in 
            ' common dialog are initialized from global values set above.
            ' .............................................................................
            If MyBase.PrintLabelRequested Then
                ' The dialog opens on the full check range. Printing to file and selection
                ' printing are turned off.
                Dim plPrintDialog As New System.Windows.Forms.PrintDialog
                plPrintDialog.PrinterSettings = mPrinterSettings
                plPrintDialog.PrinterSettings.FromPage = 1
                plPrintDialog.PrinterSettings.ToPage = LastPage2
                plPrintDialog.AllowSomePages = True
                plPrintDialog.AllowSelection = False
                plPrintDialog.PrintToFile = False
                plPrintDialog.Document = Document2

                ' Take user's decision here as default so you have better
                ' control printed output when printing to a variety of 
                ' paper sources
                If plPrintDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The user's page range and printer replace the defaults for this job. Closing
                    ' the dialog without OK prints nothing.
                    MyBase.FirstPageNumber = plPrintDialog.PrinterSettings.FromPage
                    MyBase.MarginRight = plPrintDialog.PrinterSettings.ToPage
                    MyBase.CurrentPage = plPrintDialog.PrinterSettings.FromPage
                    mPrinterSettings.PrinterName = plPrintDialog.PrinterSettings.PrinterName
                Else
                    Exit Sub
                End If
            End If

            ' Written back after the dialog so Document2 prints exactly the confirmed range.
            mPrinterSettings.FromPage = MyBase.FirstPageNumber
            mPrinterSettings.ToPage = MyBase.MarginRight

            Document2.PrinterSettings = mPrinterSettings

            ' The Windows default printer is switched only for this job; Finally restores it even
            ' when printing throws.
            If AppState.User.Setting_SetDefaultPrinter Then SetDefaultPrinter(mPrinterSettings.PrinterName)
            ' Under Mono the preview and the print dialog leave their own controller on the document.
            Document2.PrintController = New StandardPrintController
            Try
                ' Each pass asks for confirmation and then calls Document2.Print(). Cancel stops
                ' the remaining passes.
                If MyBase.PausePrinting Then

                    ' Pause between pages to print. We do this primarily to handle multi-paper source
                    ' printers and printers with limited memory.
                    ' ..........................................................................................
                    For plPrintPage As Integer = MyBase.FirstPageNumber To MyBase.MarginRight

                        ' Confirm page to print.
                        If MessageBox.Show("Are you ready to print page " & MyBase.CurrentPage & "?", " Print Report", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then

                            ' Print the page.
                            Document2.Print()
                        Else

                            ' Exit for-next loop.
                            Exit For

                        End If

                    Next

                Else

                    ' Print entire file to printer on one click and allow managing different paper sources
                    Document2.Print()

                End If

            Catch ex As Win32Exception
                ' A Win32Exception is reported as an unavailable printer; any other exception
                ' shows its full text followed by a generic message.
                MessageBox.Show("The printer is not available. Check the printer and any network connections.", "Unable to Print", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Catch ex As Exception
                MessageBox.Show(ex.ToString)
                MessageBox.Show("Check the printer.", "Unable to Print", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Finally
                If AppState.User.Setting_SetDefaultPrinter Then SetDefaultPrinter(MyBase.DefaultPrinterName)
            End Try
        End If

        ' Restores landscape for the report after the check print attempt.
        MyBase.IsLandscape = True
    End Sub

    ''' <summary>
    ''' Returns False only for an invalid printer when a message is shown, that is, when
    ''' pDisplayOption is True or the print dialog is not requested.
    ''' </summary>
    Private Function ValidatePrinter(ByVal pDisplayOption As Boolean) As Boolean

        ' If there is a problem with the printer, inform the user and abort
        If Not Document2.PrinterSettings.IsValid Then
            If pDisplayOption Or Not MyBase.PrintLabelRequested Then
                Dim lsXtra As String = "Selected printer: " & Document2.PrinterSettings.PrinterName & Chr(13) & Chr(10)
                lsXtra &= "The printer you have selected is not valid.  This will almost certainly cause unavoidable errors." & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                lsXtra &= "You should check the checking account setup (Setup Menu, Checking Accounts...) and make sure that you have selected a valid printer."
                MessageBox.Show(lsXtra, "Invalid Printer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Runs once per printed or previewed page with a fresh cPrCK_Check. A preview draws the
    ''' current number without recording or advancing it. A real print records it against the
    ''' record, saves it as the account's last number, and then steps it. Starting at 1001 with step
    ''' 1, three printed pages record 1001, 1002 and 1003, leave LastCheckNumber at 1003, and make
    ''' the next number 1004.
    ''' </summary>
    Public Shared Sub PrintCheckPage(ByVal pArgs As cPrBase.PrArgsType, ByVal pPgArgs As PrintPageEventArgs)

        ' Instantiate an object for each print cycle.
        ' ==========================================================================
        Dim lcPrpt As cPrCK_Check
        Dim lsXml As New XmlDocument()
        lcPrpt = New cPrCK_Check(pArgs, lsXml)

        ' Perform all common check actions
        ' ==========================================================================
        lcPrpt.Print(_nextCheckNumber)

        ' Record the printed check when a record is not previewed.
        ' ==========================================================================
        If Not pArgs.IsDisplayed Then

            Dim plTmp As Integer
            ' The Page attribute written by BuildChecksXml must match pArgs.Page; a missing node
            ' throws on the next line.
            Dim lnCheck As XmlNode = pArgs.RpXML.SelectSingleNode("//Checks/Check[@Page=" & pArgs.Page & "]")
            plTmp = CInt(lnCheck.Attributes("IdRecord").Value)

            ' Bank transfer, adjustment and reversal checks update no record here, but still save
            ' and consume a check number.
            Select Case CInt(lnCheck.Attributes("Family").Value)
                Case RenbeTix.Support.cEnum.CkFamily.PyParent
                    MarkAPyCheckPrinted(plTmp, _nextCheckNumber)
                Case RenbeTix.Support.cEnum.CkFamily.PaParent
                    MarkAPaCheckPrinted(plTmp, _nextCheckNumber)
                Case RenbeTix.Support.cEnum.CkFamily.PmOnlineParent, RenbeTix.Support.cEnum.CkFamily.PmBatchParent
                    MarkAPmtCheckPrinted(plTmp, _nextCheckNumber)
            End Select

            ' Update last check number after successful printing
            _activeCheck.LastCheckNumber = _nextCheckNumber
            _activeCheck.SaveCheckNumber()

            ' Increment check number
            _nextCheckNumber = _nextCheckNumber + _checkNumberStep
        End If
    End Sub

    ''' <summary>
    ''' Stores the check number, then reads Switches and writes it back with bit 0 set as the
    ''' printed flag. The three statements run separately, so a failure between them can leave the
    ''' number stored without the flag.
    ''' </summary>
    Friend Shared Sub MarkAPyCheckPrinted(ByVal pId As Integer, ByVal pCkNumber As Integer)

        ' Necessary to preload LastPrinted for potential display
        ' ==========================================================================

        ' Update primary batch record
        ' .....................................................................
        AppState.Session.Co.Cmd.CommandText = "UPDATE aPy SET CheckNumber = " & pCkNumber & " WHERE Id = " & pId
        AppState.Session.Co.Cmd.ExecuteNonQuery()

        ' Update switches in preparation of setting "CheckPrinted" switch to True
        '........................................................................................
        AppState.Session.Co.Cmd.CommandText = "SELECT Switches FROM aPy WHERE Id = " & pId
        Dim SwitchesValue As String
        SwitchesValue = CStr(AppState.Session.Co.Cmd.ExecuteScalar)
        SwitchesValue = RenbeTix.Support.cGen.BitSetAs(SwitchesValue, 0, True)

        AppState.Session.Co.Cmd.CommandText = "UPDATE aPy SET Switches = " & SwitchesValue & " WHERE ID = " & pId
        AppState.Session.Co.Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Same steps as MarkAPyCheckPrinted, against aPa.
    ''' </summary>
    Friend Shared Sub MarkAPaCheckPrinted(ByVal pId As Integer, ByVal pCkNumber As Integer)

        ' Necessary to preload LastPrinted for potential display
        ' ==========================================================================

        ' Update primary batch record
        ' .....................................................................
        AppState.Session.Co.Cmd.CommandText = "UPDATE aPa SET CheckNumber = " & pCkNumber & " WHERE Id = " & pId
        AppState.Session.Co.Cmd.ExecuteNonQuery()

        ' Update switches in preparation of setting "CheckPrinted" switch to True
        '........................................................................................
        AppState.Session.Co.Cmd.CommandText = "SELECT Switches FROM aPa WHERE Id = " & pId
        Dim SwitchesValue As String
        SwitchesValue = CStr(AppState.Session.Co.Cmd.ExecuteScalar())
        SwitchesValue = RenbeTix.Support.cGen.BitSetAs(SwitchesValue, 0, True)

        AppState.Session.Co.Cmd.CommandText = "UPDATE aPa SET Switches = " & SwitchesValue & " WHERE ID = " & pId
        AppState.Session.Co.Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Same steps as MarkAPyCheckPrinted, against aPmt; used for both online and batch payment
    ''' checks.
    ''' </summary>
    Friend Shared Sub MarkAPmtCheckPrinted(ByVal pId As Integer, ByVal pCkNumber As Integer)

        ' Necessary to preload LastPrinted for potential display
        ' ==========================================================================

        ' Update primary batch record
        ' .....................................................................
        AppState.Session.Co.Cmd.CommandText = "UPDATE aPmt SET CheckNumber = " & pCkNumber & " WHERE Id = " & pId
        AppState.Session.Co.Cmd.ExecuteNonQuery()

        ' Update switches in preparation of setting "CheckPrinted" switch to True
        '........................................................................................
        AppState.Session.Co.Cmd.CommandText = "SELECT Switches FROM aPmt WHERE Id = " & pId
        Dim SwitchesValue As String
        SwitchesValue = CStr(AppState.Session.Co.Cmd.ExecuteScalar())
        SwitchesValue = RenbeTix.Support.cGen.BitSetAs(SwitchesValue, 0, True)

        AppState.Session.Co.Cmd.CommandText = "UPDATE aPmt SET Switches = " & SwitchesValue & " WHERE ID = " & pId
        AppState.Session.Co.Cmd.ExecuteNonQuery()
    End Sub

#Region " Begin frmCKposting code "

    ''' <summary>
    ''' Builds every check into one document so LastPage2 equals the full count reported by DoPost.
    ''' </summary>
    Friend Sub SetChecksAndPost(ByVal pCkTypes As List(Of CkType))

        ' Set primary reference to posting choice(s) in calling form
        '---------------------------------------------------------------------
        _checkItems = pCkTypes
        BuildChecksXml(_checkItems)

        DoPost()

    End Sub

    Protected Overrides Sub DoPost()
        Dim plText As String
        Dim plResult As RenbeTix.PSR.Result

        ' Posting happens only for a valid signed-in user; otherwise no message is shown.
        RenbeTix.AppSession.Init()
        If RenbeTix.AppSession.CurrentUserIsValid() Then

            ' Build message for later display
            '-----------------------------------------------------------------------------------
            plText = _activeCheck.Title & vbCrLf

            ' LastPage2 is the number of checks, for example "12 Checks". The line is padded to 60
            ' characters before the blank line.
            plText &= LastPage2 & " Checks"
            plText = plText.PadRight(60) & vbCrLf & vbCrLf

            ' OK to stage for posting?
            '-----------------------------------------------------------------------------------
            plResult = SubmitCheckPosting()
            ' Only AddedOK counts as success; every other result shows the failure message.
            If plResult = RenbeTix.PSR.Result.AddedOK Then
                plText &= "Posted Successfully."
                MessageBox.Show(plText, "Post Checks", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                plText &= "Posting Process Failed!"
                MessageBox.Show(plText, "Post Checks", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    ''' <returns>
    ''' RenbeTix.PSR.Result.AddedOk : Everything executed in an orderly fashion
    ''' RenbeTix.PSR.Result.Failed  : Something failed causing the operation to abort. 
    ''' </returns>
    Private Function SubmitCheckPosting() As RenbeTix.PSR.Result
        Dim ParamCoCkActCk As New RenbeTix.PSR.cCheck
        Dim lqDm As XmlDocument
        Dim lqXL As XmlElement
        Dim lqNew As XmlElement
        Dim RtnResult As RenbeTix.PSR.Result

        '-----------------------------------------------------------------------------------------------
        'Create minimal XML because totals cannot be stored.
        '-----------------------------------------------------------------------------------------------
        lqDm = New XmlDocument
        lqDm.LoadXml("<Checks></Checks>")
        ' Declares UTF-8 and omits the standalone attribute.
        lqDm.InsertBefore(lqDm.CreateXmlDeclaration("1.0", "UTF-8", vbNullString), lqDm.DocumentElement)

        '-----------------------------------------------------------------------------------------------
        'Create a node for each check
        '-----------------------------------------------------------------------------------------------
        For Each lqXL In Document.SelectNodes("//Checks/Check")
            lqNew = lqDm.CreateElement("Check")
            lqNew.SetAttribute("Page", lqXL.Attributes("Page").Value)
            lqNew.SetAttribute("Family", lqXL.Attributes("Family").Value)
            lqNew.SetAttribute("IdRecord", lqXL.Attributes("IdRecord").Value)
            lqNew.SetAttribute("Number", lqXL.Attributes("Number").Value)
            lqNew.SetAttribute("RmPrinted", "False")
            lqDm.DocumentElement.AppendChild(lqNew)
        Next

        '-----------------------------------------------------------------------------------------------
        ' Set values for without-amount properties
        '-----------------------------------------------------------------------------------------------
        With ParamCoCkActCk
            ' New Guid throws FormatException when the stored setting is not a GUID string.
            .CoGUID = New Guid(AppState.Session.Co.GetSetting("Identification", "Remote GUID", ""))
            .CoName = AppState.Session.Co.Name
            ' A 62-character company name is sent as its first 50 characters.
            If .CoName.Length > 50 Then .CoName = .CoName.Substring(0, 50)
            .CustomerNo = RenbeTix.AppSession.CurrentUser.CustomerNo
            .CkAccount = _activeCheck.Title
            ' CheckCount is the number of checks built; PrintedCount is always sent as 0.
            .CheckCount = LastPage2
            .PrintedCount = 0
            .NmXML = lqDm
            .RpXML = Document
            ' SessionDead marks the user invalid and revalidates. If revalidation succeeds, the
            ' save is sent again; if it fails, the result becomes Failed. Any other result ends
            ' the loop.
            Do
                RtnResult = RenbeTix.AppSession.Service.Ck_Save(ParamCoCkActCk)
                If RtnResult = RenbeTix.PSR.Result.SessionDead Then
                    RenbeTix.AppSession.CurrentUserValid = False
                    If Not RenbeTix.AppSession.CurrentUserIsValid() Then
                        RtnResult = RenbeTix.PSR.Result.Failed
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Loop

            SubmitCheckPosting = RtnResult
        End With

    End Function

#End Region

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Rebuilds the whole document in a fixed order: report base, style, fonts, company data,
    ''' optional MICR and message elements, control, then one Check node per item. Each item's page
    ''' is its 1-based position in pCkTypes, because lnCkNo advances for every item.
    ''' </summary>
    Private Sub BuildChecksXml(ByVal pCkTypes As List(Of CkType))

        ' Test for only one check handled by this instance of this class
        If pCkTypes.Count = 1 Then
            ' A single-item build selects the per-check reprint dialog in PrintCurrentChecks;
            ' larger builds get one yes/no prompt.
            _isSingleCheck = True
        Else
            _isSingleCheck = False
        End If

        ' Genericize check XML
        '........................................................................
        BuildReportXml()

        ' Write procedure used to create XML for checks
        '....................................................................................................
        AddStyleXml()

        ' Fonts used on the check
        '..................................................................................
        AddFontsXml()

        ' Company data
        '..................................................................................
        AddCommonXml()

        ' Get MICR line when it is used
        '........................................................................
        If _checkStyle.IsMICR Then
            ' Written only for MICR styles.
            WriteMicrElement()
        End If

        ' Get check image when it is present
        '........................................................................
        If _hasMicrElement Then
            ' Depends on AddStyleXml having run first, because that is where the flag is set. The
            ' flag is never reset, so it stays True for later builds on this instance.
            WriteMessageElements()
        End If

        WriteControlElement()

        ' Write elements to hold checks specific xml
        '..................................................................................
        Dim lqParent As XmlElement = Document.CreateElement("Checks")
        Dim lnCkNo As Integer = 0
        For Each lqCkType As CkType In pCkTypes
            lnCkNo += 1
            Select Case lqCkType.Family
                Case RenbeTix.Support.cEnum.CkFamily.PyParent
                    lqParent.AppendChild(BuildCheckElement(lqCkType.IdRecord, lnCkNo))
                Case RenbeTix.Support.cEnum.CkFamily.PaParent
                    lqParent.AppendChild(BuildCheckElement2(lqCkType.IdRecord, lnCkNo))
                Case RenbeTix.Support.cEnum.CkFamily.PmOnlineParent
                    lqParent.AppendChild(BuildCheckElement(lqCkType.IdRecord, lnCkNo, RenbeTix.Support.cEnum.CkFamily.PmOnlineParent))
                Case RenbeTix.Support.cEnum.CkFamily.PmBatchParent
                    lqParent.AppendChild(BuildCheckElement(lqCkType.IdRecord, lnCkNo, RenbeTix.Support.cEnum.CkFamily.PmBatchParent))
                Case RenbeTix.Support.cEnum.CkFamily.BankTransfer
                    lqParent.AppendChild(BuildCheckXml(lnCkNo))
                Case RenbeTix.Support.cEnum.CkFamily.Adjustment
                    lqParent.AppendChild(BuildPayrollCheck(lnCkNo))
                Case RenbeTix.Support.cEnum.CkFamily.Reversal
                    lqParent.AppendChild(BuildStandardCheck(lnCkNo))
            End Select
        Next
        Document.DocumentElement.AppendChild(lqParent)
        ' Drives the print page range and the posted check count.
        LastPage2 = lnCkNo
    End Sub

#Region "Check-Specific Xml"

    ''' <summary>
    ''' Writes every block of the check style with its position and elements. SlotTop comes from
    ''' Slot0, Slot1 or Slot2. For a slot outside 0 to 2, the previous block's value is reused, or 0
    ''' for the first block.
    ''' </summary>
    Private Sub AddStyleXml()
        'Needed for check to know how many objects to look for
        Dim lnBlocks As Integer
        Dim loBlock As RenbeTix.Check.cCkBlock
        Dim loElement As RenbeTix.Check.cCkElement

        Dim lqParent As XmlElement = Document.CreateElement("Style")
        lqParent.SetAttribute("Title", _checkStyle.Title)
        lqParent.SetAttribute("IsMICR", CStr(_checkStyle.IsMICR))

        For Each loBlock In _checkStyle.BlockAL

            Dim lqBlock As XmlElement = Document.CreateElement("Block")

            ' Enum identifiers are stored as integers, so the reader must map them back by value.
            lqBlock.SetAttribute("Type", CStr(CInt(loBlock.Identifier)))
            lqBlock.SetAttribute("Slot", CStr(loBlock.Slot))
            Select Case loBlock.Slot
                Case 0
                    lnBlocks = _checkStyle.Slot0
                Case 1
                    lnBlocks = _checkStyle.Slot1
                Case 2
                    lnBlocks = _checkStyle.Slot2
            End Select
            lqBlock.SetAttribute("SlotTop", CStr(lnBlocks))
            lqBlock.SetAttribute("BaseTop", CStr(loBlock.BaseTop))
            lqBlock.SetAttribute("BaseLeft", CStr(loBlock.BaseLeft))
            lqBlock.SetAttribute("BaseRight", CStr(loBlock.BaseRight))
            lqBlock.SetAttribute("BaseHeight", CStr(loBlock.BaseHeight))
            lqBlock.SetAttribute("BaseWidth", CStr(loBlock.BaseWidth))

            For Each loElement In loBlock.ElementAL
                Dim lqElement As XmlElement = Document.CreateElement("Element")
                lqElement.SetAttribute("X", CStr(loElement.X))
                lqElement.SetAttribute("Y", CStr(loElement.Y))
                lqElement.InnerText = CStr(CInt(loElement.Identifier))
                lqBlock.AppendChild(lqElement)
                ' An element with identifier 400 sets the flag that makes BuildChecksXml write the
                ' message elements.
                If CInt(loElement.Identifier) = 400 Then
                    _hasMicrElement = True
                End If
            Next loElement
            lqParent.AppendChild(lqBlock)
        Next loBlock

        Document.DocumentElement.AppendChild(lqParent)
    End Sub

    ''' <summary>
    ''' Writes five font blocks: print setup, company name, company address, bank address and
    ''' labels. Each holds Name, Size and Style.
    ''' </summary>
    Private Sub AddFontsXml()
        'Note: This is not height of font, but the size or scaling factor
        Dim MyFont As XmlElement
        Dim lqParent As XmlElement = Document.CreateElement("Fonts")

        MyFont = Document.CreateElement("FontData")

        Dim lqElement As XmlElement = Document.CreateElement("Name")
        lqElement.InnerText = _activeCheck.PrintSetup.Font.Name
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Size")
        lqElement.InnerText = CStr(_activeCheck.PrintSetup.Font.Size)
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Style")
        ' Style is the integer of the FontStyle flags; Bold with Italic is written as 3.
        lqElement.InnerText = CStr(CInt(_activeCheck.PrintSetup.Font.Style))
        MyFont.AppendChild(lqElement)

        lqParent.AppendChild(MyFont)

        MyFont = Document.CreateElement("FontCoNm")

        lqElement = Document.CreateElement("Name")
        lqElement.InnerText = _activeCheck.CoNmFont.Name
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Size")
        lqElement.InnerText = CStr(_activeCheck.CoNmFont.Size)
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Style")
        lqElement.InnerText = CStr(CInt(_activeCheck.CoNmFont.Style))
        MyFont.AppendChild(lqElement)

        lqParent.AppendChild(MyFont)

        MyFont = Document.CreateElement("FontCoAd")

        lqElement = Document.CreateElement("Name")
        lqElement.InnerText = _activeCheck.CoAdFont.Name
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Size")
        lqElement.InnerText = CStr(_activeCheck.CoAdFont.Size)
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Style")
        lqElement.InnerText = CStr(CInt(_activeCheck.CoAdFont.Style))
        MyFont.AppendChild(lqElement)

        lqParent.AppendChild(MyFont)

        MyFont = Document.CreateElement("FontBkAd")

        lqElement = Document.CreateElement("Name")
        lqElement.InnerText = _activeCheck.BkAdFont.Name
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Size")
        lqElement.InnerText = CStr(_activeCheck.BkAdFont.Size)
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Style")
        lqElement.InnerText = CStr(CInt(_activeCheck.BkAdFont.Style))
        MyFont.AppendChild(lqElement)

        lqParent.AppendChild(MyFont)

        MyFont = Document.CreateElement("FontLbls")

        lqElement = Document.CreateElement("Name")
        lqElement.InnerText = _activeCheck.LblsFont.Name
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Size")
        lqElement.InnerText = CStr(_activeCheck.LblsFont.Size)
        MyFont.AppendChild(lqElement)

        lqElement = Document.CreateElement("Style")
        lqElement.InnerText = CStr(CInt(_activeCheck.LblsFont.Style))
        MyFont.AppendChild(lqElement)

        lqParent.AppendChild(MyFont)

        Document.DocumentElement.AppendChild(lqParent)
    End Sub

    ''' <summary>
    ''' Writes company name, address, contact telephone and FEIN. Missing settings are written as
    ''' empty text.
    ''' </summary>
    Private Sub AddCommonXml()
        Dim lqParent As XmlElement = Document.CreateElement("Common")
        Dim lqElement As XmlElement = Document.CreateElement("CompanyName")

        ' Get co data
        lqElement.InnerText = AppState.Session.Co.Name
        lqParent.AppendChild(lqElement)

        lqElement = Document.CreateElement("CompanyAddress")

        Dim lqAddress As XmlElement = Document.CreateElement("Street1")
        lqAddress.InnerText = AppState.Session.Co.Address.Street1
        lqElement.AppendChild(lqAddress)

        lqAddress = Document.CreateElement("Street2")
        lqAddress.InnerText = AppState.Session.Co.Address.Street2
        lqElement.AppendChild(lqAddress)

        lqAddress = Document.CreateElement("City")
        lqAddress.InnerText = AppState.Session.Co.Address.City
        lqElement.AppendChild(lqAddress)

        lqAddress = Document.CreateElement("State")
        lqAddress.InnerText = AppState.Session.Co.Address.State
        lqElement.AppendChild(lqAddress)

        lqAddress = Document.CreateElement("PostalCode")
        lqAddress.InnerText = AppState.Session.Co.Address.PostalCode
        lqElement.AppendChild(lqAddress)

        lqAddress = Document.CreateElement("IncludeCountry")
        ' Written as "True" or "False".
        lqAddress.InnerText = CStr(AppState.Session.Co.Address.IncludeCountry)
        lqElement.AppendChild(lqAddress)

        lqAddress = Document.CreateElement("Country")
        lqAddress.InnerText = AppState.Session.Co.Address.Country
        lqElement.AppendChild(lqAddress)

        lqParent.AppendChild(lqElement)

        lqElement = Document.CreateElement("ContactTelephone")
        lqElement.InnerText = AppState.Session.Co.GetSetting("Contact", "Telephone", "")
        lqParent.AppendChild(lqElement)

        lqElement = Document.CreateElement("CompanyFEIN")
        lqElement.InnerText = AppState.Session.Co.GetSetting("Federal", "EIN", "")
        lqParent.AppendChild(lqElement)

        ' Get co signature
        If _activeCheck.Signature IsNot Nothing AndAlso _activeCheck.Signature.Length > 0 Then
            lqElement = Document.CreateElement("Signature")
            lqElement.SetAttribute("X", CStr(_activeCheck.SignatureX))
            lqElement.SetAttribute("Y", CStr(_activeCheck.SignatureY))
            lqElement.SetAttribute("Zoom", CStr(_activeCheck.SignatureZoom))
            Dim lqCData As XmlCDataSection = Document.CreateCDataSection(Convert.ToBase64String(_activeCheck.Signature))
            lqElement.AppendChild(lqCData)
            lqParent.AppendChild(lqElement)
        End If

        Document.DocumentElement.AppendChild(lqParent)
    End Sub

#End Region

#End Region

End Class
End Namespace
