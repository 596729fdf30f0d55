' Builds an XML report of one recipient's setup into the inherited Document, then hands it to
' display, printing or posting. The public methods and the handlers for RcSelect and bf_Display
' events gather recipient ids, call BuildReportXml for each id, and follow it with PrintReport,
' SaveReport or ShowDisplayWindow. BuildReportXml lays out page 1 as a left and a right Column,
' tracking a vertical position against Layout.BreakPosition. Right-column sections that do not fit
' spill onto further pages. recipientIds and currentIndex hold the list being browsed, and
' DisplayRecipients must fill them before ShowNext or ShowPrevious runs.
Imports System.Xml

Namespace Reports
''' <summary>
''' Report printer for recipient setup; its shared members let callers read the title, report key
''' and permission result without creating an instance.
''' </summary>
Friend Class RecipientSetupForm : Inherits ReportPrinterBase
#Region " Shared "
	Shared Function GetTitle() As String
		Return TitleText
	End Function
	''' <summary>
	''' The same key is used as the HelpTopic of each instance.
	''' </summary>
	Shared Function GetReportKey() As String
		Return ReportKeyText
	End Function
	''' <summary>
	''' Tests the same permission that the constructor copies into CanChangeLayout, so a caller can
	''' check it before creating the form.
	''' </summary>
	Shared Function CurrentUserHasPermission() As Boolean
		Return AppState.Session.Permissions.Checked(RequiredPermission)
	End Function
	''' <summary>
	''' Title, key and required permission are shared by all instances; the constructor reuses them
	''' for ReportTitle, HelpTopic and CanChangeLayout.
	''' </summary>
	Private Shared TitleText As String = "Recipient Setup"
	Private Shared ReportKeyText As String = "RpOT1099_RcSetup"
	Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.EmRc_Setup
#End Region

#Region " Constructor "
	''' <summary>
	''' CanChangeLayout is read from the session permission once, here, so an existing instance
	''' keeps the value it had when it was created.
	''' </summary>
	Public Sub New()
		Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Ot1099_RecipientSetup
		Me.ReportTitle = RecipientSetupForm.TitleText
		Me.CanChangeLayout = AppState.Session.Permissions.Checked(RecipientSetupForm.RequiredPermission)
		Me.HelpTopic = RecipientSetupForm.ReportKeyText
		Me.IsInitialized = True
		Me.IsPrinted = True
		Me.IsClosing = True
		Me.ApplyPrinterSettings(False, False, "**", 0)
	End Sub
#End Region

#Region " Public Methods "
	''' <summary>
	''' With permission, this opens the recipient selector, whose display, print and post events are
	''' handled below; without it, the report is reset and the display window opened directly.
	''' </summary>
	Public Sub ShowCurrentRecipient()
		If Not Me.CanChangeLayout Then
			Me.ResetReport()
			Me.ShowDisplayWindow(True)
		Else
			Me.ShowRcSelector()
		End If
	End Sub
	''' <summary>
	''' Prints one report per aEm row with Status 1, in ListPosition order; without permission it
	''' only resets the report.
	''' </summary>
	Public Sub ProcessActiveRecipients() ' Reports
		If Not Me.CanChangeLayout Then
			Me.ResetReport()
		Else
			Dim dataReader As OleDb.OleDbDataReader
			Dim al As Generic.List(Of Integer)

			al = New Generic.List(Of Integer)

			AppState.Session.Co.Cmd.CommandText = "SELECT aEm.Id" & _
										" FROM aEm" & _
										" WHERE aEm.Status =" & 1 & _
										" ORDER BY ListPosition"
			dataReader = AppState.Session.Co.Cmd.ExecuteReader
			Do While dataReader.Read
				al.Add(CInt(dataReader.Item("Id")))
			Loop
			' All ids are read and the reader closed before any report is built, so no reader
			' stays open on the session command while BuildReportXml and PrintReport run.
			dataReader.Close()
			For Each i As Integer In al
				Me.BuildReportXml(i)
				Me.PrintReport()
			Next i
		End If
	End Sub
	''' <summary>
	''' Builds and prints a single recipient by id; no permission check is made here.
	''' </summary>
	Public Sub ProcessRecipient(ByVal IdRc As Integer) ' Report
		Me.BuildReportXml(IdRc)
		Me.PrintReport()
	End Sub
#End Region

#Region " Private Methods "
	''' <summary>
	''' Keeps the selected ids for paging with ShowNext and ShowPrevious, and shows the first one.
	''' The list must hold at least one id, because element 0 is read. For more than one id, header
	''' and logo are shown, Next starts enabled and Previous disabled. For a single id, header and
	''' logo are hidden and the Next and Previous flags are left as they were.
	''' </summary>
	Private Sub DisplayRecipients(ByVal al As Generic.List(Of Integer)) Handles RcSelect.ClickDisplay ' Display
		recipientIds = al
		If recipientIds.Count > 1 Then
			Me.ShowHeader = True
			Me.ShowLogo = True
			Me.PreviousEnabled = False

			Me.NextEnabled = recipientIds.Count > 1
		Else
			Me.ShowHeader = False
			Me.ShowLogo = False
		End If
		currentIndex = 0
		Me.BuildReportXml(recipientIds(currentIndex))
		Me.ShowDisplayWindow(True)
	End Sub
	''' <summary>
	''' Prints each selected recipient in list order while driving the main form's progress bar,
	''' with a wait cursor for the whole run.
	''' </summary>
	Private Sub PrintRecipients(ByVal al As Generic.List(Of Integer)) Handles RcSelect.ClickPrint ' Print
		Dim savedPrintLabel As Boolean
		Dim i As Integer

		Cursor.Current = Cursors.WaitCursor

		AppState.MainForm.ProgressStart("Printing Reports", al.Count)

		' Only the first report keeps the caller's PrintLabelRequested setting: the flag is
		' cleared after each print and restored at the end. With three ids and the flag set, only
		' the first print sees it True.
		savedPrintLabel = Me.PrintLabelRequested
		For i = 0 To al.Count - 1 Step 1
			AppState.MainForm.ProgressUpdate(i, "")
			Me.BuildReportXml(al(i))
			Me.PrintReport()

			Me.PrintLabelRequested = False
		Next i
		Me.PrintLabelRequested = savedPrintLabel

		AppState.MainForm.ProgressEnd()

		Cursor.Current = Cursors.Default
	End Sub
	''' <summary>
	''' Posts each selected recipient through SaveReport and sums the outcomes into one message box.
	''' Nothing runs, and no message appears, unless AppSession.Init leaves a valid current user.
	''' </summary>
	Private Sub PostRecipients(ByVal al As Generic.List(Of Integer)) Handles RcSelect.ClickPost ' Post
		Dim postedCount As Integer
		Dim header, message As String
		Dim i, failedCount As Integer
		Dim notAvailable As Boolean

		Call RenbeTix.AppSession.Init()
		If RenbeTix.AppSession.CurrentUserIsValid() Then
			postedCount = 0
			notAvailable = False
			failedCount = 0

			Cursor.Current = Cursors.WaitCursor

			AppState.MainForm.ProgressStart("Posting Reports", al.Count)

			For i = 0 To al.Count - 1 Step 1
				AppState.MainForm.ProgressUpdate(i, "")
				Me.BuildReportXml(al(i))

				' AddedOK counts as posted. NotAvailable only sets a flag and is not counted. Any
				' other result counts as failed.
				Select Case Me.SaveReport()
					Case RenbeTix.PSR.Result.AddedOK
						postedCount += 1
					Case RenbeTix.PSR.Result.NotAvailable
						notAvailable = True
					Case Else
						failedCount += 1
				End Select
			Next i

			AppState.MainForm.ProgressEnd()

			Cursor.Current = Cursors.Default

			' The message is the Period line, the posted count and, when nonzero, the failed
			' count. A NotAvailable result replaces all of it. For 3 posted and 1 failed, the
			' period line is followed by "3 Report(s) posted successfully." and "1 Report(s)
			' failed to post.".
			header = Me.Period & (Chr(13) & Chr(10))
			message = header
			message += (postedCount.ToString & " Report(s) posted successfully." & Chr(13) & Chr(10))
			If failedCount > 0 Then message += (failedCount.ToString & " Report(s) failed to post." & Chr(13) & Chr(10))
			If notAvailable Then message = "Reports could not be posted."
			' PadRight(60) widens a short message to at least 60 characters before two line breaks
			' are added.
			message = message.PadRight(60) & Chr(13) & Chr(10) & Chr(13) & Chr(10)
			MessageBox.Show(message, "Post Reports", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
	End Sub
	''' <summary>
	''' Moves to the next id unless already at the last one, then recomputes both button flags and
	''' rebuilds. At the last id it rebuilds the same recipient. With 3 ids at index 1, the index
	''' becomes 2, Next turns off and Previous stays on.
	''' </summary>
	Private Sub ShowNext() Handles bf_Display.ClickNext ' Next
		If currentIndex < recipientIds.Count - 1 Then
			currentIndex += 1
		End If
		Me.NextEnabled = currentIndex < recipientIds.Count - 1
		Me.PreviousEnabled = currentIndex <> 0

		Me.BuildReportXml(recipientIds(currentIndex))
		Me.ShowDisplayWindow(False)
	End Sub
	''' <summary>
	''' Steps back only when not at the first id; at index 0 nothing is rebuilt or redrawn.
	''' </summary>
	Private Sub ShowPrevious() Handles bf_Display.ClickPrevious ' Previous
		If currentIndex > 0 Then
			currentIndex -= 1

			Me.NextEnabled = currentIndex < recipientIds.Count - 1
			Me.PreviousEnabled = currentIndex <> 0

			Me.BuildReportXml(recipientIds(currentIndex))
			Me.ShowDisplayWindow(False)
		End If
	End Sub
	''' <summary>
	''' Rebuilds Me.Document for one recipient. The base build, layout, company and period elements
	''' come first, then a ReportData element holding Name and one or more Page elements. Page 1 has
	''' a Left and a Right Column. Later pages have only a Right Column, carrying the tax status,
	''' compensation, direct deposit and deduction rows that did not fit. LastPage2 ends as the page
	''' count.
	''' </summary>
	Public Overloads Sub BuildReportXml(ByVal IdEmRc As Integer) ' Generate XmlReportData
		Dim taxStatusDone, compensationsDone, directDepositDone As Boolean
		Dim deductionsDone As Boolean
		Dim pageNumber As Integer
		Dim reportDataElement, element As XmlElement
		Dim pageElement As XmlElement
		Dim columnElement As XmlElement
		Dim sectionElement As XmlElement
		Dim displayText As String
		Dim position As Single
		Dim rc As Recipient
		Dim custom As RenbeTix.clsCoCustom
		Dim job As JobRecord
		Dim compensation As ComparisonLine
		Dim checkAccount As RenbeTix.Check.cCkAct
		Dim taxStatus As TaxItem
		Dim resumeIndex As Integer
		Dim deposit As DirectDepositEntry
		Dim taxDeduction As TaxItem

		' Each Done flag starts True and becomes False only when its section has rows still to
		' place; the continuation loop below runs while any flag is False.
		taxStatusDone = True
		compensationsDone = True
		directDepositDone = True
		deductionsDone = True

		rc = New Recipient(IdEmRc)

		Me.Filter2 = ": " & rc.Name.FormattedAs(AppState.Session.Co.NameFormat)
		Me.BuildReportXml()
		Me.WriteLayoutXml()
		Me.AddCompanyElement(False, False)
		Me.AddReportPeriod()

		reportDataElement = Me.Document.CreateElement("ReportData")
		element = Me.Document.CreateElement("Name")
		element.InnerText = rc.Name.FormattedAs(AppState.Session.Co.NameFormat)
		reportDataElement.AppendChild(element)

		' Page numbers start at 1 and grow by one for each continuation page.
		pageNumber = 1
		pageElement = Me.Document.CreateElement("Page")
		pageElement.SetAttribute("Number", pageNumber)

		columnElement = Me.Document.CreateElement("Column")
		columnElement.SetAttribute("Side", "Left")
		' position is the vertical offset of the next line. It starts at Layout.StartPosition and
		' grows by BodyHeight per line, and a doubled step leaves a blank line between groups.
		position = Me.Layout.StartPosition
		element = Me.Document.CreateElement("NameFormal")
		element.InnerText = rc.Name.FormattedAs(RenbeTix.Support.cEnum.FormatName.FormalInverted)
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		sectionElement = Me.Document.CreateElement("Address")
		element = Me.Document.CreateElement("Street1")
		element.InnerText = rc.Address.Street1
		sectionElement.AppendChild(element)
		' Street lines add height only when non-blank, though their elements are always written.
		If rc.Address.Street1.Trim.Length > 0 Then
			position += Me.Layout.BodyHeight
		End If
		element = Me.Document.CreateElement("Street2")
		element.InnerText = rc.Address.Street2
		sectionElement.AppendChild(element)
		If rc.Address.Street2.Trim.Length > 0 Then
			position += Me.Layout.BodyHeight
		End If
		element = Me.Document.CreateElement("City")
		element.InnerText = rc.Address.City
		sectionElement.AppendChild(element)
		element = Me.Document.CreateElement("State")
		element.InnerText = rc.Address.State
		sectionElement.AppendChild(element)
		element = Me.Document.CreateElement("PostalCode")
		element.InnerText = rc.Address.PostalCode
		sectionElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("IncludeCountry")
		element.InnerText = CStr(rc.Address.IncludeCountry)
		sectionElement.AppendChild(element)
		element = Me.Document.CreateElement("Country")
		element.InnerText = rc.Address.Country
		sectionElement.AppendChild(element)
		columnElement.AppendChild(sectionElement)
		' Country takes a line only when it is included and non-blank.
		If rc.Address.IncludeCountry And rc.Address.Country.Trim.Length > 0 Then
			position += Me.Layout.BodyHeight
		End If
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("Id")
		element.InnerText = CStr(rc.Id)
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("Type")
		' An unlisted form type leaves the Type text empty.
		Select Case rc.FormType
			Case RenbeTix.Support.cEnum.Form1099Type.MISC : displayText = "Form 1099-MISC"
			Case RenbeTix.Support.cEnum.Form1099Type.DIV : displayText = "Form 1099-DIV"
			Case RenbeTix.Support.cEnum.Form1099Type.INT : displayText = "Form 1099-INT"
			Case RenbeTix.Support.cEnum.Form1099Type.R : displayText = "Form 1099-R"
			Case Else : displayText = ""
		End Select
		element.InnerText = displayText
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("Status")
		element.InnerText = RenbeTix.Support.cGen.StatusAsString(rc.Status)
		columnElement.AppendChild(element)

		position += (Me.Layout.BodyHeight * 2)
		element = Me.Document.CreateElement("FEINNumber")
		element.InnerText = rc.FederalEIN
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("SSAN")
		element.InnerText = rc.SSAN
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("DateOfBirth")
		' The sentinel date literal stands for no date and is written as empty text; the start and
		' termination dates use the same test.
		If rc.DateOfBirth = #1/1/1753# Then
			element.InnerText = ""
		Else
			element.InnerText = Format(rc.DateOfBirth, AppState.Session.Co.DateFormat)
		End If
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("Sex")
		element.InnerText = RenbeTix.Support.cGen.SexAsString(rc.Sex)
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("Race")
		element.InnerText = rc.Race
		columnElement.AppendChild(element)

		position += (Me.Layout.BodyHeight * 2)
		element = Me.Document.CreateElement("HomePhone")
		element.InnerText = rc.HomePhone
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("SpouseName")
		element.InnerText = rc.SpouseName
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("EmergencyPhone")
		element.InnerText = rc.EmergencyPhone
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("ContactName")
		element.InnerText = rc.ContactName
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("MobilePhone")
		element.InnerText = rc.MobilePhone
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("EmailAddress")
		element.InnerText = rc.EMailAddress
		columnElement.AppendChild(element)

		position += (Me.Layout.BodyHeight * 2)
		' Custom fields appear only when this program feature is on. Each of the eight takes its
		' title from clsCoCustom for its index and its value from the matching Custom property.
		If AppState.Session.Pg.Feature(RenbeTix.Support.cEnum.ProgramFeature.EmRc_Custom) Then
			' LoadCustomFields is called only when CustomAvailable is False, before Custom0 to Custom7 are
			' read.
			If Not rc.CustomAvailable Then
				rc.LoadCustomFields()
			End If
			sectionElement = Me.Document.CreateElement("Custom")

			element = Me.Document.CreateElement("Custom0")
			custom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Recipient, 0)
			element.SetAttribute("Title", custom.Title)
			element.InnerText = rc.Custom0
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("Custom1")
			custom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Recipient, 1)
			element.SetAttribute("Title", custom.Title)
			element.InnerText = rc.Custom1
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("Custom2")
			custom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Recipient, 2)
			element.SetAttribute("Title", custom.Title)
			element.InnerText = rc.Custom2
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("Custom3")
			custom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Recipient, 3)
			element.SetAttribute("Title", custom.Title)
			element.InnerText = rc.Custom3
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("Custom4")
			custom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Recipient, 4)
			element.SetAttribute("Title", custom.Title)
			element.InnerText = rc.Custom4
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("Custom5")
			custom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Recipient, 5)
			element.SetAttribute("Title", custom.Title)
			element.InnerText = rc.Custom5
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("Custom6")
			custom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Recipient, 6)
			element.SetAttribute("Title", custom.Title)
			element.InnerText = rc.Custom6
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("Custom7")
			custom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Recipient, 7)
			element.SetAttribute("Title", custom.Title)
			element.InnerText = rc.Custom7
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight

			columnElement.AppendChild(sectionElement)
			position += Me.Layout.BodyHeight
		End If
		' With multiple departments enabled, the department and the three default job titles are
		' resolved through JobRecord. They and the pay-by-job flag take one line each.
		If AppState.Session.Pg.Feature(RenbeTix.Support.cEnum.ProgramFeature.MultipleDepartments) Then
			sectionElement = Me.Document.CreateElement("Department")

			element = Me.Document.CreateElement("DefaultDepartment")
			job = New JobRecord(rc.IdDp, RenbeTix.Support.cEnum.JobType.Department)
			element.InnerText = job.Title
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight

			element = Me.Document.CreateElement("PayByJob")
			If rc.PayByJob Then element.InnerText = "Yes" Else element.InnerText = "No"
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight

			element = Me.Document.CreateElement("DefaultJobCode")
			job = New JobRecord(rc.IdJ1, RenbeTix.Support.cEnum.JobType.JobCode)
			element.InnerText = job.Title
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("DefaultJobClass")
			job = New JobRecord(rc.IdJ2, RenbeTix.Support.cEnum.JobType.JobClass)
			element.InnerText = job.Title
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("DefaultJobCategory")
			job = New JobRecord(rc.IdJ3, RenbeTix.Support.cEnum.JobType.JobCategory)
			element.InnerText = job.Title
			sectionElement.AppendChild(element)
			position += Me.Layout.BodyHeight

			columnElement.AppendChild(sectionElement)
			position += Me.Layout.BodyHeight
		End If

		' The left column ends here. The right column restarts at StartPosition, so the left
		' column's height has no effect on where right-column sections break.
		pageElement.AppendChild(columnElement)

		columnElement = Me.Document.CreateElement("Column")
		columnElement.SetAttribute("Side", "Right")
		position = Me.Layout.StartPosition
		element = Me.Document.CreateElement("AccountNumber")
		element.InnerText = rc.Account
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("PayFromAccount")
		' PayFromAccount shows the title of the check account loaded for IdCkAct on the company
		' connection.
		checkAccount = New RenbeTix.Check.cCkAct(AppState.Company.Connection, rc.IdCkAct)
		element.InnerText = checkAccount.Title
		columnElement.AppendChild(element)
		position += Me.Layout.BodyHeight
		element = Me.Document.CreateElement("CheckMemo")
		element.InnerText = rc.CkMemo
		columnElement.AppendChild(element)

		position += (Me.Layout.BodyHeight * 2)
		' Contract, start, termination and reason lines appear only for MISC recipients, and a pay
		' frequency line only for R recipients.
		If rc.FormType = RenbeTix.Support.cEnum.Form1099Type.MISC Then
			element = Me.Document.CreateElement("ContractTitle")
			element.InnerText = rc.Contract
			columnElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("StartDate")
			If rc.DateStart = #1/1/1753# Then
				displayText = ""
			Else
				displayText = Format(rc.DateStart, AppState.Company.DateFormat)
			End If
			element.InnerText = displayText
			columnElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("TerminationDate")
			If rc.DateTerminated = #1/1/1753# Then
				displayText = ""
			Else
				displayText = Format(rc.DateTerminated, AppState.Company.DateFormat)
			End If
			element.InnerText = displayText
			columnElement.AppendChild(element)
			position += Me.Layout.BodyHeight
			element = Me.Document.CreateElement("Reason")
			element.InnerText = rc.TerminationReason
			columnElement.AppendChild(element)

			position += (Me.Layout.BodyHeight * 2)
		End If
		If rc.FormType = RenbeTix.Support.cEnum.Form1099Type.R Then
			element = Me.Document.CreateElement("PayFrequency")
			element.InnerText = RenbeTix.Support.cGen.FrequencyAsString(rc.Frequency)
			columnElement.AppendChild(element)

			position += (Me.Layout.BodyHeight * 2)
		End If

		' Tax status is listed only for R recipients that have tax items; every other recipient
		' has it marked done. A section starts on this page only if position + HeadingHeight + 2 *
		' BodyHeight stays within BreakPosition; otherwise the whole section is deferred.
		If rc.FormType = RenbeTix.Support.cEnum.Form1099Type.R And rc.TaxAL.Count > 0 Then
			If rc.TaxAL.Count > 0 Then
				If position + Me.Layout.HeadingHeight + (Me.Layout.BodyHeight * 2) > Me.Layout.BreakPosition Then
					taxStatusDone = False
				Else
					sectionElement = Me.Document.CreateElement("TaxStatus")
					position += Me.Layout.HeadingHeight
					resumeIndex = 0

					' Only FT and SP items produce entries. Each entry takes as many lines as its
					' element has children, so a federal entry with Entity, MaritalStatus and
					' ExemptionsA takes three. resumeIndex counts the entries placed, so a later
					' page can skip them.
					For Each taxStatus In rc.TaxAL
						If taxStatus.Anchor = RenbeTix.Support.cEnum.TaxAnchor.FT Or taxStatus.Anchor = RenbeTix.Support.cEnum.TaxAnchor.SP Then
							element = Me.BuildTaxStatusElement(taxStatus)
							If position + (Me.Layout.BodyHeight * element.ChildNodes.Count) > Me.Layout.BreakPosition Then
								taxStatusDone = False
								Exit For
							End If
							sectionElement.AppendChild(element)
							position += (Me.Layout.BodyHeight * element.ChildNodes.Count)

							resumeIndex += 1
						End If
					Next taxStatus

					columnElement.AppendChild(sectionElement)
					position += Me.Layout.BodyHeight
					If taxStatusDone Then
						resumeIndex = 0
					End If
				End If
			End If
		Else
			taxStatusDone = True
		End If
		' This section starts only after the one before it is done. If the earlier one is
		' unfinished and this one has rows, it is marked not done so the continuation loop picks
		' it up.
		If taxStatusDone And rc.CmpAL.Count > 0 Then
			If position + Me.Layout.HeadingHeight + (Me.Layout.BodyHeight * 2) > Me.Layout.BreakPosition Then
				compensationsDone = False
			Else
				sectionElement = Me.Document.CreateElement("Compensations")
				position += Me.Layout.HeadingHeight
				resumeIndex = 0

				' Example with StartPosition 100, BodyHeight 10, HeadingHeight 20, BreakPosition
				' 300 and a MISC recipient: the right column reaches 190 before this section, and
				' 190+20+20=230 fits. The heading brings position to 210, and rows go at 210
				' through 290, since 290+10 equals but does not exceed 300. Nine of twelve
				' compensations fit, resumeIndex is 9, and three go to page 2.
				For Each compensation In rc.CmpAL
					If position + Me.Layout.BodyHeight > Me.Layout.BreakPosition Then
						compensationsDone = False
						Exit For
					End If
					sectionElement.AppendChild(Me.BuildCompensationElement(compensation))
					position += Me.Layout.BodyHeight

					resumeIndex += 1
				Next compensation

				' The section element is appended even when cut short, and one line of space
				' follows it. resumeIndex returns to 0 only when the section finished.
				columnElement.AppendChild(sectionElement)
				position += Me.Layout.BodyHeight
				If compensationsDone Then
					resumeIndex = 0
				End If
			End If
		ElseIf rc.CmpAL.Count > 0 Then
			compensationsDone = False
		End If
		If compensationsDone And rc.DDAL.Count > 0 Then
			If position + Me.Layout.HeadingHeight + (Me.Layout.BodyHeight * 2) > Me.Layout.BreakPosition Then
				directDepositDone = False
			Else
				sectionElement = Me.Document.CreateElement("DirectDeposit")
				position += Me.Layout.HeadingHeight
				resumeIndex = 0

				For Each deposit In rc.DDAL
					If position + Me.Layout.BodyHeight > Me.Layout.BreakPosition Then
						directDepositDone = False
						Exit For
					End If
					sectionElement.AppendChild(Me.BuildAccountElement(deposit))
					position += Me.Layout.BodyHeight

					resumeIndex += 1
				Next deposit

				columnElement.AppendChild(sectionElement)
				position += Me.Layout.BodyHeight
				If directDepositDone Then
					resumeIndex = 0
				End If
			End If
		ElseIf rc.DDAL.Count > 0 Then
			directDepositDone = False
		End If
		' Deductions list every tax item, unlike the tax status section, which keeps only FT and
		' SP items.
		If directDepositDone And rc.TaxAL.Count > 0 Then
			If position + Me.Layout.HeadingHeight + (Me.Layout.BodyHeight * 2) > Me.Layout.BreakPosition Then
				deductionsDone = False
			Else
				sectionElement = Me.Document.CreateElement("Deductions")
				position += Me.Layout.HeadingHeight
				resumeIndex = 0

				For Each taxDeduction In rc.TaxAL
					If position + Me.Layout.BodyHeight > Me.Layout.BreakPosition Then
						deductionsDone = False
						Exit For
					End If
					sectionElement.AppendChild(Me.BuildDeductionElement(taxDeduction))
					position += Me.Layout.BodyHeight

					resumeIndex += 1
				Next taxDeduction

				columnElement.AppendChild(sectionElement)
				position += Me.Layout.BodyHeight
				If deductionsDone Then
					resumeIndex = 0
				End If
			End If
		ElseIf rc.TaxAL.Count > 0 Then
			deductionsDone = False
		End If

		pageElement.AppendChild(columnElement)

		reportDataElement.AppendChild(pageElement)

		' Each pass makes one continuation page holding only a Right Column and resumes unfinished
		' sections in the same order. resumeIndex carries the number of rows already placed for
		' the section being resumed and is reset to 0 when a section completes.
		Do While taxStatusDone = False Or compensationsDone = False Or directDepositDone = False Or deductionsDone = False
			pageNumber += 1

			pageElement = Me.Document.CreateElement("Page")
			pageElement.SetAttribute("Number", pageNumber)

			columnElement = Me.Document.CreateElement("Column")
			columnElement.SetAttribute("Side", "Right")
			position = Me.Layout.StartPosition
			' A resumed section sets its flag True and sets it back to False only if another row
			' fails to fit. Rows whose index is below resumeIndex are counted but skipped. In the
			' example above, page 2 skips compensations 0 to 8 and places 9 to 11.
			If Not taxStatusDone Then
				taxStatusDone = True

				sectionElement = Me.Document.CreateElement("TaxStatus")
				position += Me.Layout.HeadingHeight
				Dim itemIndex As Integer
				itemIndex = -1

				For Each taxStatus In rc.TaxAL
					If taxStatus.Anchor = RenbeTix.Support.cEnum.TaxAnchor.FT Or taxStatus.Anchor = RenbeTix.Support.cEnum.TaxAnchor.SP Then
						element = Me.BuildTaxStatusElement(taxStatus)
						' The fit test runs before the skip test, at the current position, so
						' skipped rows are tested against the page too. On overflow, resumeIndex
						' becomes the index of the first row not yet placed.
						If position + Me.Layout.BodyHeight * element.ChildNodes.Count > Me.Layout.BreakPosition Then
							taxStatusDone = False
							resumeIndex = itemIndex + 1
							Exit For
						End If
						itemIndex += 1
						If itemIndex >= resumeIndex Then
							sectionElement.AppendChild(element)
							position += (Me.Layout.BodyHeight * element.ChildNodes.Count)
						End If
					End If
				Next taxStatus

				columnElement.AppendChild(sectionElement)
				position += Me.Layout.BodyHeight
				If taxStatusDone Then
					resumeIndex = 0
				End If
			End If
			If taxStatusDone And Not compensationsDone Then
				compensationsDone = True

				sectionElement = Me.Document.CreateElement("Compensations")
				position += Me.Layout.HeadingHeight
				Dim itemIndex As Integer
				itemIndex = -1

				For Each compensation In rc.CmpAL
					If position + Me.Layout.BodyHeight > Me.Layout.BreakPosition Then
						compensationsDone = False
						resumeIndex = itemIndex + 1
						Exit For
					End If
					itemIndex += 1
					If itemIndex >= resumeIndex Then
						sectionElement.AppendChild(Me.BuildCompensationElement(compensation))
						position += Me.Layout.BodyHeight
					End If
				Next compensation

				columnElement.AppendChild(sectionElement)
				position += Me.Layout.BodyHeight
				If compensationsDone Then
					resumeIndex = 0
				End If
			End If
			If compensationsDone And Not directDepositDone Then
				directDepositDone = True

				sectionElement = Me.Document.CreateElement("DirectDeposit")
				position += Me.Layout.HeadingHeight
				Dim itemIndex As Integer
				itemIndex = -1

				For Each deposit In rc.DDAL
					If position + Me.Layout.BodyHeight > Me.Layout.BreakPosition Then
						directDepositDone = False
						resumeIndex = itemIndex + 1
						Exit For
					End If
					itemIndex += 1
					If itemIndex >= resumeIndex Then
						sectionElement.AppendChild(Me.BuildAccountElement(deposit))
						position += Me.Layout.BodyHeight
					End If
				Next deposit

				columnElement.AppendChild(sectionElement)
				position += Me.Layout.BodyHeight
				If directDepositDone Then
					resumeIndex = 0
				End If
			End If
			If directDepositDone And Not deductionsDone Then
				deductionsDone = True

				sectionElement = Me.Document.CreateElement("Deductions")
				position += Me.Layout.HeadingHeight
				Dim itemIndex As Integer
				itemIndex = -1

				For Each taxDeduction In rc.TaxAL
					If position + Me.Layout.BodyHeight > Me.Layout.BreakPosition Then
						deductionsDone = False
						resumeIndex = itemIndex + 1
						Exit For
					End If
					itemIndex += 1
					If itemIndex >= resumeIndex Then
						sectionElement.AppendChild(Me.BuildDeductionElement(taxDeduction))
						position += Me.Layout.BodyHeight
					End If
				Next taxDeduction

				columnElement.AppendChild(sectionElement)
				position += Me.Layout.BodyHeight
				If deductionsDone Then
					resumeIndex = 0
				End If
			End If
			pageElement.AppendChild(columnElement)

			reportDataElement.AppendChild(pageElement)
		Loop

		' ReportData is attached to the document root only after all pages are built.
		Me.Document.DocumentElement.AppendChild(reportDataElement)

		Me.LastPage2 = pageNumber
	End Sub
	''' <summary>
	''' Turns one FT or SP tax item into a Status element. Its child count sets the height it takes
	''' in BuildReportXml, and any other anchor yields an empty Status.
	''' </summary>
	Private Function BuildTaxStatusElement(ByVal ta As TaxItem) As XmlElement ' TaxStatus
		Dim statusElement, element As XmlElement
		Dim csSpStateTaxInfo As RenbeTix.clsSpStateTaxInfo

		statusElement = Me.Document.CreateElement("Status")

		If ta.Anchor = RenbeTix.Support.cEnum.TaxAnchor.FT Then
			element = Me.Document.CreateElement("Entity")
			element.InnerText = "Federal"
			statusElement.AppendChild(element)

			element = Me.Document.CreateElement("MaritalStatus")
			element.SetAttribute("Title", "Filing Status:")
			' A MaritalStatus of 1 shows as Married; every other value shows as Single.
			If ta.MaritalStatus = 1 Then
				element.InnerText = "Married"
			Else
				element.InnerText = "Single"
			End If
			statusElement.AppendChild(element)

			element = Me.Document.CreateElement("ExemptionsA")
			element.SetAttribute("Title", "Exemptions:")
			element.InnerText = CStr(ta.ExemptionsA)
			statusElement.AppendChild(element)
		ElseIf ta.Anchor = RenbeTix.Support.cEnum.TaxAnchor.SP Then
			element = Me.Document.CreateElement("Entity")
			' For state items, the state name, the labels and which fields appear all come from
			' clsSpStateTaxInfo for the item's TaxState.
			csSpStateTaxInfo = New RenbeTix.clsSpStateTaxInfo(ta.TaxState)
			element.InnerText = csSpStateTaxInfo.StateName
			statusElement.AppendChild(element)
			If csSpStateTaxInfo.MaritalStatusCount > 0 Then
				element = Me.Document.CreateElement("MaritalStatus")
				element.SetAttribute("Title", "Status:")
				element.InnerText = csSpStateTaxInfo.MaritalStatusText(ta.MaritalStatus)
				statusElement.AppendChild(element)
			End If
			If csSpStateTaxInfo.IsExemptionsA Then
				element = Me.Document.CreateElement("ExemptionsA")
				element.SetAttribute("Title", csSpStateTaxInfo.ExemptionsAText)
				' For AZ the stored ExemptionsA is divided by 100 before display, so 250 shows as
				' 2.5.
				If ta.TaxState = "AZ" Then
					element.InnerText = CStr(ta.ExemptionsA / 100)
				Else
					element.InnerText = CStr(ta.ExemptionsA)
				End If
				statusElement.AppendChild(element)
			End If
			' NE always gets an ExemptionsB line, whatever IsExemptionsB says: it shows Yes when
			' the value is 1 and No otherwise. MD shows the text returned by the info object's
			' default member for the value.
			If ta.TaxState = "NE" Then
				element = Me.Document.CreateElement("ExemptionsB")
				element.SetAttribute("Title", "Ignore Special Proc:")
				element.InnerText = "No"
				If ta.ExemptionsB = 1 Then element.InnerText = "Yes"
				statusElement.AppendChild(element)
			ElseIf csSpStateTaxInfo.IsExemptionsB Then
				element = Me.Document.CreateElement("ExemptionsB")
				element.SetAttribute("Title", csSpStateTaxInfo.ExemptionsBtext)
				If ta.TaxState = "MD" Then
					element.InnerText = csSpStateTaxInfo(ta.ExemptionsB)
				Else
					element.InnerText = CStr(ta.ExemptionsB)
				End If
				statusElement.AppendChild(element)
			End If
		End If

		Return statusElement
	End Function
	''' <summary>
	''' Specified, Hourly and FringeBenefit compensations show Rate with two to six decimals, so
	''' 12.5 shows as 12.50 and 12.345678 stays as is. Other calculations show Basis with two
	''' decimals.
	''' </summary>
	Private Function BuildCompensationElement(ByVal ca As ComparisonLine) As XmlElement ' Compensation
		Dim element As XmlElement

		element = Me.Document.CreateElement("Compensation")
		element.SetAttribute("Title", ca.Title)

		Select Case ca.Calculation
			Case RenbeTix.Support.cEnum.CmpCalculation.Specified, _
				 RenbeTix.Support.cEnum.CmpCalculation.Hourly, _
				 RenbeTix.Support.cEnum.CmpCalculation.FringeBenefit
				element.InnerText = Format(ca.Rate, "0.00####")

			Case Else
				element.InnerText = Format(ca.Basis, "0.00")

		End Select

		Return element
	End Function
	Private Function BuildAccountElement(ByVal ac As DirectDepositEntry) As XmlElement ' DD Account
		Dim element As XmlElement

		element = Me.Document.CreateElement("Account")
		element.SetAttribute("BankACH", ac.BankACH)
		element.SetAttribute("Account", ac.Account)

		' A Rate of -1 marks the account that takes the balance; it is shown as BALANCE instead of
		' an amount.
		If ac.Rate = -1D Then
			element.InnerText = "BALANCE"
		Else
			element.InnerText = Format(ac.Rate, "0.00")
		End If

		Return element
	End Function
	Private Function BuildDeductionElement(ByVal td As TaxItem) As XmlElement ' Deduction
		Dim element As XmlElement

		element = Me.Document.CreateElement("Deduction")
		element.SetAttribute("Title", td.Title)

		' Fixed and Pay deductions show Basis with two decimals, and Specified shows Rate with up
		' to six. EIC_Year and TC_Custom show the word Formula, and anything else is left empty.
		' Each deduction takes one line whatever its text.
		Select Case td.Calculation
			Case RenbeTix.Support.cEnum.TaxCalculation.Fixed, _
				 RenbeTix.Support.cEnum.TaxCalculation.Pay
				element.InnerText = Format(td.Basis, "0.00")

			Case RenbeTix.Support.cEnum.TaxCalculation.Specified
				element.InnerText = Format(td.Rate, "0.00####")

			Case RenbeTix.Support.cEnum.TaxCalculation.EIC_Year, _
				 RenbeTix.Support.cEnum.TaxCalculation.TC_Custom
				element.InnerText = "Formula"

			Case Else
				element.InnerText = ""

		End Select

		Return element
	End Function

	''' <summary>
	''' Ids being browsed and the index of the one shown. DisplayRecipients sets them, and ShowNext
	''' and ShowPrevious move the index, so DisplayRecipients must have run first.
	''' </summary>
	Private recipientIds As Generic.List(Of Integer)
	Private currentIndex As Integer
#End Region

End Class
End Namespace
