' Builds word-wrapped notes reports for an employee, a 1099 recipient or the company, picked by
' the identifier given to the constructor; in every Select, any identifier other than the first
' two falls to company notes. BuildNotesReport is the single builder: it loads the note text for
' an Id, measures words with a graphics object from a new display form, and writes Page and Line
' elements into Document. Refresh and PrintAll are the entry points. For employees and recipients,
' Refresh opens a selector whose Display, Print and Post events arrive in the handlers below.
' Display_Next and Display_Previous step through the list stored by Display_Selected, using
' mintCounter.
Imports RenbeTix
Imports RenbeTix.Support
Imports System.Xml

Namespace Reports

Friend Class NotesReport
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Ids last passed to Display_Selected; mintCounter indexes this list for Next and Previous
    ''' navigation.
    ''' </summary>
    Private xLst_Id As List(Of Integer)
    Private mintCounter As Integer

    Friend Sub New(ByVal Identifier As cEnum.RpIdentifier)
        Identifier2 = Identifier
        ReportTitle = GetReportTitleFor(Identifier)
        ' Permission is chosen by identifier and fixed at construction; every entry point tests it
        ' before loading any notes.
        CanChangeLayout = HasPermissionFor(Identifier)
        HelpTopic = GetReportKeyFor(Identifier)
        IsInitialized = True
        IsPrinted = True
        IsClosing = True
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    '
    '  Public Shared Functions
    '
    Public Shared Function GetReportTitleFor(ByVal Identifier As cEnum.RpIdentifier) As String
        Select Case Identifier
            Case cEnum.RpIdentifier.Employee_Notes
                Return "Employee Notes"
            Case cEnum.RpIdentifier.Form1099_Recipient_Notes
                Return "Form 1099 Recipient Notes"
            Case Else
                Return "Company Notes"
        End Select
    End Function

    Public Shared Function HasPermissionFor(ByVal Identifier As cEnum.RpIdentifier) As Boolean
        Select Case Identifier
            Case cEnum.RpIdentifier.Employee_Notes
                Return AppState.Session.Permissions.Checked(cEnum.UserPermission.EmployeeNotes)
            Case cEnum.RpIdentifier.Form1099_Recipient_Notes
                Return AppState.Session.Permissions.Checked(cEnum.UserPermission.RecipientNotes)
            Case Else
                Return AppState.Session.Permissions.Checked(cEnum.UserPermission.CompanyNotes)
        End Select
    End Function

    Public Shared Function GetReportKeyFor(ByVal Identifier As cEnum.RpIdentifier) As String
        Select Case Identifier
            Case cEnum.RpIdentifier.Employee_Notes
                Return "RpOT_EmNotes"
            Case cEnum.RpIdentifier.Form1099_Recipient_Notes
                Return "RpOT1099_RcNotes"
            Case Else
                Return "RpOT_CoNotes"
        End Select
    End Function
    '
    '  Public Sub-Routines
    '
    Public Sub Refresh()
        ' Without the matching permission, the reset, empty report is shown and no selector opens.
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
            Exit Sub
        End If
        
        Select Case Identifier2
            Case cEnum.RpIdentifier.Employee_Notes
                ' Employees and recipients are chosen in a selector first; the EmSelect and
                ' RcSelect Click events are handled below.
                ShowEmSelector()
            Case cEnum.RpIdentifier.Form1099_Recipient_Notes
                ShowRcSelector()
            Case Else
                ' Company notes have no selector, and Id 0 is passed because BuildNotesReport does
                ' not use the Id for company notes.
                BuildNotesReport(0)
                ShowDisplayWindow(True)
                Exit Sub
        End Select
        
    End Sub
    
    Public Sub PrintAll(ByVal JobPost As Boolean)
        Dim dr As OleDb.OleDbDataReader
        ' This local list shadows the field, so printing everything leaves the display window's
        ' navigation list untouched.
        Dim xLst_Id As List(Of Integer)
        Dim intEmNRcNFinished As Integer
        
        If Not CanChangeLayout Then
            ResetReport()
            If JobPost Then
                SaveReport()
            Else
                PrintReport()
            End If
            Exit Sub
        End If
        
        xLst_Id = New List(Of Integer)
        
        Select Case Identifier2
            Case cEnum.RpIdentifier.Employee_Notes
                '
                '  Get all Employees with Active = True
                AppState.Session.Co.Cmd.CommandText = "SELECT aEm.Id FROM aEm WHERE aEm.Status =" & cEnum.EmployeeStatus.Active & " ORDER BY ListPosition"
                ' All ids are read and the reader is closed before any report is built, so no
                ' report is built while the reader on the shared command is still open.
                dr = AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    xLst_Id.Add(CInt(dr.Item("Id")))
                Loop
                dr.Close()
                '
                '  Print all Employees with Active = True Notes
                For Each intEmNRcNFinished In xLst_Id
                    ' Each id gets its own build and its own output: one print job or saved report
                    ' per active person, in ListPosition order.
                    BuildNotesReport(intEmNRcNFinished)
                    If JobPost Then
                        SaveReport()
                    Else
                        PrintReport()
                    End If
                Next
                '
                '  Recipients
            Case cEnum.RpIdentifier.Form1099_Recipient_Notes
                '
                '  Get all Recipients with Active = True
                AppState.Session.Co.Cmd.CommandText = "SELECT aRc.Id FROM aRc WHERE aRc.Status =" & cEnum.EmployeeStatus.Active & " ORDER BY ListPosition"
                dr = AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    xLst_Id.Add(CInt(dr.Item("Id")))
                Loop
                dr.Close()
                '
                '  Print all Recipients with Active = True Notes
                For Each intEmNRcNFinished In xLst_Id
                    BuildNotesReport(intEmNRcNFinished)
                    If JobPost Then
                        SaveReport()
                    Else
                        PrintReport()
                    End If
                Next
        
            Case Else
                '
                '  Get the Note
                BuildNotesReport(0)
                If JobPost Then
                    SaveReport()
                Else
                    PrintReport()
                End If
        End Select
    End Sub
    
    Public Overloads Sub PrintReport(ByVal Id As Integer)
        BuildNotesReport(Id)
        PrintReport()
    End Sub
    
    Private Sub Display_Selected(ByVal Ids As List(Of Integer)) Handles EmSelect.ClickDisplay, RcSelect.ClickDisplay
        xLst_Id = Ids

        ' Several ids turn on the header and logo, with Previous off and Next on. A single id
        ' hides both and leaves the navigation flags as they were.
        If xLst_Id.Count > 1 Then
            ShowHeader = True
            ShowLogo = True
            PreviousEnabled = False
            NextEnabled = xLst_Id.Count > 1
        Else
            ShowHeader = False
            ShowLogo = False
        End If
        mintCounter = 0
        BuildNotesReport(xLst_Id(mintCounter))
        ShowDisplayWindow(True)
    End Sub

    Private Sub Print_Selected(ByVal Ids As List(Of Integer)) Handles EmSelect.ClickPrint, RcSelect.ClickPrint
        Dim intEmNCn As Integer
        Dim holdImmediate As Boolean
        
        Cursor.Current = Cursors.WaitCursor
        AppState.MainForm.ProgressStart("Printing Reports", Ids.Count)
        
        ' PrintLabelRequested is cleared after each report, so only the first print in the batch
        ' sees the user's request; the saved value is put back after the loop.
        holdImmediate = PrintLabelRequested
        
        For intEmNCn = 0 To Ids.Count - 1
            AppState.MainForm.ProgressUpdate(intEmNCn, "")
            BuildNotesReport(Ids(intEmNCn))
            PrintReport()
            PrintLabelRequested = False
        Next
        
        PrintLabelRequested = holdImmediate
        
        AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Post_Selected(ByVal Ids As List(Of Integer)) Handles EmSelect.ClickPost, RcSelect.ClickPost
        Dim PostMessage As String
        Dim intEmNCn As Integer
        Dim PeriodLocked As Boolean = False
        Dim posted As Integer = 0
        Dim failed As Integer = 0

        ' A user who fails validation posts nothing and sees no message.
        AppSession.Init()
        If AppSession.CurrentUserIsValid() = False Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        AppState.MainForm.ProgressStart("Posting Reports", Ids.Count)
        For intEmNCn = 0 To Ids.Count - 1
            AppState.MainForm.ProgressUpdate(intEmNCn, "")
            BuildNotesReport(Ids(intEmNCn))
            ' SaveReport's result sorts each id: AddedOK counts as posted, NotAvailable marks the
            ' period locked without counting a failure, and anything else counts as failed.
            Select Case SaveReport()
                Case RenbeTix.PSR.Result.AddedOK
                    posted += 1
                Case RenbeTix.PSR.Result.NotAvailable
                    PeriodLocked = True
                Case Else
                    failed += 1
            End Select
        Next
        AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default

        PostMessage = Period & vbCrLf
        PostMessage = PostMessage & posted.ToString & " Report(s) posted successfully." & vbCrLf
        If failed > 0 Then
            PostMessage = PostMessage & failed.ToString & " Report(s) failed to post." & vbCrLf
        End If
        ' A locked period replaces the whole summary, counts included, even when other reports did
        ' post.
        If PeriodLocked Then
            PostMessage = "Reports could not be posted."
        End If

        PostMessage = PostMessage.PadRight(60) & vbCrLf & vbCrLf
        MessageBox.Show(PostMessage, "Post Reports", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub Display_Next() Handles bf_Display.ClickNext
        ' The index stops at the last id, but the report is still rebuilt. With 3 ids, moving from
        ' index 1 to 2 turns Next off and leaves Previous on.
        If mintCounter < xLst_Id.Count - 1 Then
            mintCounter += 1
        End If
        NextEnabled = mintCounter < xLst_Id.Count - 1
        PreviousEnabled = mintCounter <> 0
        BuildNotesReport(xLst_Id(mintCounter))
        ShowDisplayWindow(False)

    End Sub

    Private Sub Display_Previous() Handles bf_Display.ClickPrevious
        ' At the first id nothing happens; unlike Display_Next, no rebuild takes place.
        If mintCounter > 0 Then
            mintCounter -= 1
            NextEnabled = mintCounter < xLst_Id.Count - 1
            PreviousEnabled = mintCounter <> 0
            BuildNotesReport(xLst_Id(mintCounter))
            ShowDisplayWindow(False)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds Document for one Id, replacing any earlier content. Words join a line until their
    ''' measured widths pass UsableWidth - 25, and lines fill a page until yPos passes UsableHeight
    ''' - 50. LastPage2 ends as the number of pages.
    ''' </summary>
    Public Sub BuildNotesReport(ByVal Id As Integer)
        Dim xParagraphs() As String
        Dim xPara As String
        Dim lngNumChars As Integer
        Dim xeReportData As XmlElement
        Dim xeNode As XmlElement
        Dim xeLine As XmlElement
        Dim strTemp As String = ""
        Dim strPar As String = vbCrLf
        Dim strReplace As String = vbCrLf & " "
        Dim intPageCounter As Integer
        Dim blnNewPage As Boolean
        Dim sngWidthOnLine As Single
        Dim yPos As Single
        Dim gGraphics As Graphics
        
        ' An earlier display form that is hidden is disposed before a new one replaces it in
        ' bf_Display; a visible one is not disposed here.
        If bf_Display IsNot Nothing AndAlso Not bf_Display.Visible Then
            bf_Display.Dispose()
        End If
        bf_Display = New frmRxDisplay
        ' Graphics from the new form's preview control measure each word in Layout.BodyFont; this
        ' object is disposed after the loop.
        gGraphics = bf_Display.ppv.CreateGraphics
        
        Select Case Identifier2
            Case cEnum.RpIdentifier.Employee_Notes
                Dim xE As New Employee(Id, True)
                
                ' Each CRLF becomes CRLF plus a space, so splitting on spaces leaves each
                ' paragraph's last word ending in CRLF, which the check below turns into a line
                ' break. Example: one two CRLF three splits into one, two CRLF, three.
                xPara = Replace(xE.Notes, strPar, strReplace)
                xParagraphs = Split(xPara, " ", , CompareMethod.Binary)
                ' Filter2 carries a colon and the formatted name; company notes clear it.
                Filter2 = ": " & xE.Name.FormattedAs(AppState.Session.Co.NameFormat)
            Case cEnum.RpIdentifier.Form1099_Recipient_Notes
                Dim xR As New Recipient(Id)
                
                xPara = Replace(xR.Notes, strPar, strReplace)
                xParagraphs = Split(xPara, " ", , CompareMethod.Binary)
                Filter2 = ": " & xR.Name.FormattedAs(AppState.Session.Co.NameFormat)
            Case Else
                xPara = AppState.Company.GetMemo("Company Setup", "Notes", "")
                xPara = Replace(xPara, strPar, strReplace)
                xParagraphs = Split(xPara, " ", , CompareMethod.Binary)
                Filter2 = ""
        End Select
        
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()
        xeReportData = Document.CreateElement("ReportData")
        intPageCounter = 1
        xeNode = Document.CreateElement("Page")
        xeNode.SetAttribute("Number", CStr(intPageCounter))
        blnNewPage = False
        sngWidthOnLine = 0
        yPos = Layout.StartPosition
        
        For lngNumChars = 0 To xParagraphs.GetUpperBound(0)
            ' A page break flagged on the previous word takes effect here, so the word already
            ' waiting in strTemp moves to the new page with the reset position.
            If blnNewPage Then
                xeReportData.AppendChild(xeNode)
                intPageCounter += 1
                xeNode = Document.CreateElement("Page")
                xeNode.SetAttribute("Number", CStr(intPageCounter))
                blnNewPage = False
                sngWidthOnLine = 0
                yPos = Layout.StartPosition
            End If
            
            ' The first word only starts the line; it cannot overflow, since nothing comes before
            ' it.
            If lngNumChars = 0 Then
                strTemp = xParagraphs(0) & " "
                sngWidthOnLine += gGraphics.MeasureString(xParagraphs(lngNumChars) & " ", Layout.BodyFont).Width
            Else
                sngWidthOnLine += gGraphics.MeasureString(xParagraphs(lngNumChars) & " ", Layout.BodyFont).Width
                ' On overflow, the line so far is written without the current word and the width
                ' restarts at that word's width. With UsableWidth 500, a line at 470 plus a
                ' 40-wide word reaches 510, over 475, so the word opens the next line.
                If sngWidthOnLine > (Layout.UsableWidth - 25) Then
                    xeLine = Document.CreateElement("Line")
                    xeLine.InnerText = strTemp
                    xeNode.AppendChild(xeLine)
                    strTemp = ""
                    sngWidthOnLine = gGraphics.MeasureString(xParagraphs(lngNumChars) & " ", Layout.BodyFont).Width
                    yPos += Layout.BodyHeight
                    If yPos > (Layout.UsableHeight - 50) Then
                        blnNewPage = True
                    End If
                End If
                strTemp &= xParagraphs(lngNumChars) & " "
            End If
            
            ' A word carrying its paragraph's CRLF closes the line even when the line is short,
            ' and the next word starts from zero width.
            If Right(xParagraphs(lngNumChars), 2) = vbCrLf Then
                xeLine = Document.CreateElement("Line")
                xeLine.InnerText = strTemp
                xeNode.AppendChild(xeLine)
                strTemp = ""
                sngWidthOnLine = 0
                yPos += Layout.BodyHeight
                If yPos > (Layout.UsableHeight - 50) Then
                    blnNewPage = True
                End If
            End If
        Next
        
        gGraphics.Dispose()
        
        ' Text left after the last word becomes a final line, and the current page is always
        ' added, so a report has at least one page.
        If strTemp.Length > 0 Then
            xeLine = Document.CreateElement("Line")
            xeLine.InnerText = strTemp
            xeNode.AppendChild(xeLine)
        End If
        xeReportData.AppendChild(xeNode)
        Document.DocumentElement.AppendChild(xeReportData)
        If intPageCounter = 0 Then intPageCounter = 1
        LastPage2 = intPageCounter
    End Sub

End Class
End Namespace
