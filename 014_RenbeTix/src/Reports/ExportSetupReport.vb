' Builds the export setup report as XML from an ExportProfile; ExportSetup fills the document and
' then prints it. PrintExportSetup writes a Header with the profile title and, for two
' identifiers, three extra setting lines. It then writes up to four sections (payroll, tax
' deposit, deduction payment, Form 1099), each included only when its profile setting is on. For
' each included section it has the profile load that category's accounts, then writes one Line per
' account with a debit or credit label chosen by account family. All sections share one set of
' page variables, so pages run on from one section into the next and one page can hold lines from
' several sections.
Namespace Reports

    Friend Class ExportSetupReport
        Inherits ReportPrinterBase


        ''' <summary>
        ''' Unlike the export log, this constructor does not set IsPageNumbered or HelpTopic, and it
        ''' applies printer settings after the identity and title are set.
        ''' </summary>
        Friend Sub New()

            MyBase.New()
            Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.ExportSetup
            ReportTitle = "Export Setup"
            CanChangeLayout = True
            Me.ApplyPrinterSettings(False, False, "**", 0)

        End Sub

#Region " ExportSetup and private item "

        ''' <summary>
        ''' PrintExportSetup must finish before PrintReport, which prints the document it built.
        ''' </summary>
        Public Sub ExportSetup(ByVal fmYear As ExportProfile)

            Me.PrintExportSetup(fmYear)
            Me.PrintReport()

        End Sub

        ''' <summary>
        ''' Reads fmYear through ReadSetting and calls LoadCategoryAccounts right before each
        ''' section's account list is enumerated. nPosition tracks only the height of account lines,
        ''' for page breaks; section heading lines are appended without adding to it.
        ''' </summary>
        Private Sub PrintExportSetup(ByVal fmYear As ExportProfile)
            Dim blnFirstPage As Boolean
            Dim blnFirstLine As Boolean
            Dim intLineCount As Integer
            Dim sInclude As String = ""
            Dim PageNum As Integer
            'Criteria
            Dim nExportModifier As RenbeTix.Support.cEnum.ExModifier
            Dim objExAccount As RenbeTix.clsExAccount
            Dim nPosition As Single
            Dim ElemLine, ElemPage, ElemData, ElemHeader As Xml.XmlElement

            ' Shows the wait cursor while the XML is built.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' BuildReportXml runs ahead of the layout, company and period parts and of every
            ' element added here.
            Me.BuildReportXml()
            Me.WriteLayoutXml()
            Me.AddCompanyElement(False, False)
            Me.AddReportPeriod()

            ' The export modifier, with 1 as the default passed to ReadSetting, chooses the header
            ' mode line and whether deposit and deduction lines use the Full or Basic layout. It
            ' is also passed to each LoadCategoryAccounts call.
            nExportModifier = CType(fmYear.ReadSetting("Export Data", 1), RenbeTix.Support.cEnum.ExModifier)

            ElemData = Document.CreateElement("ReportData")

            ' Print Export Title
            ElemHeader = Document.CreateElement("Header")
            ElemHeader.SetAttribute("ExportTitle", fmYear.Title)
            ' EMS and RenbeTix40 setups print three extra header lines: mode, name format and date
            ' format. intLineCount counts these plus the title, giving 4 against 1 for other
            ' setups, and only page 1 is pushed down by it.
            Select Case fmYear.Identifier
                Case RenbeTix.Support.cEnum.ExIdentifier.ExportDataEMS, RenbeTix.Support.cEnum.ExIdentifier.ExportDataRenbeTix40
                    Select Case nExportModifier
                        Case RenbeTix.Support.cEnum.ExModifier.Complete
                            sInclude = "Export Complete Data"
                        Case RenbeTix.Support.cEnum.ExModifier.NetOnly
                            sInclude = "Export Net Pay Only"
                        Case RenbeTix.Support.cEnum.ExModifier.Department
                            sInclude = "Export Net Pay by Department"
                    End Select

                    ' The mode line is appended even when the modifier matches none of the three
                    ' cases; its text is then empty, because sInclude starts as an empty string.
                    ElemLine = Document.CreateElement("Line")
                    ElemLine.InnerText = sInclude
                    ElemHeader.AppendChild(ElemLine)

                    ' Name Format is read with 4 as its default and turned into display text by
                    ' FormatNameAsString.
                    sInclude = RenbeTix.Support.cGen.FormatNameAsString( _
                     CType(fmYear.ReadSetting("Name Format", 4), RenbeTix.Support.cEnum.FormatName))
                    ElemLine = Document.CreateElement("Line")

                    ElemLine.InnerText = "Name Format: " + sInclude
                    ElemHeader.AppendChild(ElemLine)

                    ' Maps the stored date format number to the pattern text shown on the report.
                    Select Case CInt(fmYear.ReadSetting("Date Format", "1"))
                        Case 0
                            sInclude = "MM/DD/YY"
                        Case 1
                            sInclude = "MM/DD/YYYY"
                        Case 2
                            sInclude = "MM/DD/'YY"
                    End Select

                    ElemLine = Document.CreateElement("Line")
                    ElemLine.InnerText = "Date Format: " + sInclude
                    ElemHeader.AppendChild(ElemLine)
                    ' This is because of additional lines 
                    intLineCount = 4
                Case Else
                    intLineCount = 1
            End Select
            ' The header is added once, directly under ReportData and before any Page, so it does
            ' not belong to page 1.
            ElemData.AppendChild(ElemHeader)

            ' blnFirstPage being True means no page is open, so the next account opens page
            ' PageNum + 1. It is set to True again whenever a page is closed.
            PageNum = 0
            blnFirstPage = True


            ' ---------------------------- PAYROLL ----------------------------
            If fmYear.ReadSetting("Include Payroll", "1") Then

                ' Loads the account list
                fmYear.LoadCategoryAccounts(RenbeTix.Support.cEnum.ExCategory.TabPayroll, nExportModifier)

                ' Used to test if there are any items on the list
                blnFirstLine = True

                ' Payroll is included by default ("1"), and the other three sections only when
                ' their setting is on (default "0"). blnFirstLine puts the section heading before
                ' the first account only, so an empty list writes neither a heading nor a page.
                For Each objExAccount In fmYear.PayAccountList

                    If blnFirstPage Then
                        PageNum = PageNum + 1
                        ElemPage = Document.CreateElement("Page")
                        ElemPage.SetAttribute("Number", PageNum)
                        blnFirstPage = False
                        nPosition = Me.Layout.StartPosition

                        ' Only page 1 is pushed down for the header lines. For example, with
                        ' StartPosition 50, BodyHeight 10 and intLineCount 4, page 1 starts at 90
                        ' and later pages start at 50.
                        If PageNum = 1 Then
                            nPosition += intLineCount * Me.Layout.BodyHeight
                        End If
                    End If

                    If blnFirstLine Then
                        ElemLine = Document.CreateElement("Line")
                        ElemLine.SetAttribute("LineType", "Heading")
                        ElemLine.InnerText = "Payroll Data Setup:"
                        ElemPage.AppendChild(ElemLine)
                        blnFirstLine = False
                    End If

                    ElemLine = Document.CreateElement("Line")
                    ElemLine.SetAttribute("LineType", "Basic")

                    ElemLine.SetAttribute("Title", objExAccount.Title)
                    ' The payroll bank, limit and fringe families print the profile's debit text;
                    ' every other family prints the credit text.
                    Select Case objExAccount.Family
                        Case RenbeTix.Support.cEnum.ExFamily.PayrollBank, RenbeTix.Support.cEnum.ExFamily.PayrollLimit, RenbeTix.Support.cEnum.ExFamily.PayrollFringe
                            ElemLine.SetAttribute("Type", fmYear.DebitText)
                        Case Else
                            ElemLine.SetAttribute("Type", fmYear.CreditText)
                    End Select
                    ElemLine.InnerText = objExAccount.Account

                    ElemPage.AppendChild(ElemLine)
                    nPosition += Me.Layout.BodyHeight

                    ' Closes the page when one more line would pass BreakPosition. With
                    ' BreakPosition 100 and BodyHeight 10, page 1 starting at 90 closes after one
                    ' account, and a later page starting at 50 closes after five, when nPosition
                    ' reaches 100.
                    If (nPosition + Me.Layout.BodyHeight) > Me.Layout.BreakPosition Then
                        ElemData.AppendChild(ElemPage)
                        blnFirstPage = True
                    End If
                Next objExAccount

            End If

            ' ---------------------------- TAX DEPOSIT MONEY ----------------------------
            If fmYear.ReadSetting("Include Tax Deposits", "0") Then

                ' Loads the account list
                fmYear.LoadCategoryAccounts(RenbeTix.Support.cEnum.ExCategory.TabTaxDeposit, nExportModifier)

                ' Used to test if there are any items on the list
                blnFirstLine = True

                For Each objExAccount In fmYear.DpoTaxAccountList

                    If blnFirstPage Then
                        PageNum = PageNum + 1
                        ElemPage = Document.CreateElement("Page")
                        ElemPage.SetAttribute("Number", PageNum)
                        blnFirstPage = False
                        nPosition = Me.Layout.StartPosition

                        If PageNum = 1 Then
                            nPosition += intLineCount * Me.Layout.BodyHeight
                        End If
                    End If

                    ' "Tax Deposit Data Setup:" only once
                    If blnFirstLine Then
                        ElemLine = Document.CreateElement("Line")
                        ElemLine.SetAttribute("LineType", "Heading")
                        ElemLine.InnerText = "Tax Deposit Data Setup:"
                        blnFirstLine = False
                        ElemPage.AppendChild(ElemLine)
                    End If

                    ' "Group Title" "Transaction Type" "Account"
                    If objExAccount.Family <> RenbeTix.Support.cEnum.ExFamily.None Then
                        ' Accounts whose Family is None write no line but still advance nPosition
                        ' by one body height below, so they count toward the page break.
                        ElemLine = Document.CreateElement("Line")

                        ' Complete mode writes a Full line with the deposit group title as well as
                        ' the account title; the other modes write a Basic line with the title
                        ' only.
                        If nExportModifier = RenbeTix.Support.cEnum.ExModifier.Complete Then
                            ElemLine.SetAttribute("LineType", "Full")
                            ElemLine.SetAttribute("DpoTitle", objExAccount.DpoTitle)
                            ElemLine.SetAttribute("Title", objExAccount.Title)
                        Else
                            ElemLine.SetAttribute("LineType", "Basic")
                            ElemLine.SetAttribute("Title", objExAccount.Title)
                        End If

                        ' For tax deposits, LiabilityBank and LiabilityDEF are the debit families.
                        Select Case objExAccount.Family
                            Case RenbeTix.Support.cEnum.ExFamily.LiabilityBank, RenbeTix.Support.cEnum.ExFamily.LiabilityDEF
                                ElemLine.SetAttribute("Type", fmYear.DebitText)
                            Case Else
                                ElemLine.SetAttribute("Type", fmYear.CreditText)
                        End Select
                        ElemLine.InnerText = objExAccount.Account

                        ElemPage.AppendChild(ElemLine)
                    End If


                    nPosition += Me.Layout.BodyHeight

                    If (nPosition + Me.Layout.BodyHeight) > Me.Layout.BreakPosition Then
                        ' End page
                        ElemData.AppendChild(ElemPage)
                        blnFirstPage = True
                    End If
                Next objExAccount

            End If

            '---------------------------- DEDUCTION PAYMENT MONEY ----------------------------
            If fmYear.ReadSetting("Include Deduction Payments", "0") Then

                ' Loads the account list
                fmYear.LoadCategoryAccounts(RenbeTix.Support.cEnum.ExCategory.TabDedPayment, nExportModifier)

                ' Used to test if there are any items on the list
                blnFirstLine = True

                For Each objExAccount In fmYear.DpoDedAccountList

                    If blnFirstPage Then
                        PageNum = PageNum + 1
                        ElemPage = Document.CreateElement("Page")
                        ElemPage.SetAttribute("Number", PageNum)
                        blnFirstPage = False
                        nPosition = Me.Layout.StartPosition

                        If PageNum = 1 Then
                            nPosition += intLineCount * Me.Layout.BodyHeight
                        End If
                    End If

                    ' "Deduction Payment Data Setup:" only once
                    If blnFirstLine Then
                        ElemLine = Document.CreateElement("Line")
                        ElemLine.SetAttribute("LineType", "Heading")
                        ElemLine.InnerText = "Deduction Payment Data Setup:"
                        blnFirstLine = False
                        ElemPage.AppendChild(ElemLine)
                    End If

                    ' "Fund Title" "Deduction Title"
                    If objExAccount.Family <> RenbeTix.Support.cEnum.ExFamily.None Then
                        ' Deduction payment lines follow the same rules as tax deposits: Family
                        ' None writes no line, Complete mode chooses Full or Basic, and the same
                        ' families take the debit text.
                        ElemLine = Document.CreateElement("Line")

                        If nExportModifier = RenbeTix.Support.cEnum.ExModifier.Complete Then
                            ElemLine.SetAttribute("LineType", "Full")
                            ElemLine.SetAttribute("DpoTitle", objExAccount.DpoTitle)
                            ElemLine.SetAttribute("Title", objExAccount.Title)
                        Else
                            ElemLine.SetAttribute("LineType", "Basic")
                            ElemLine.SetAttribute("Title", objExAccount.Title)
                        End If

                        Select Case objExAccount.Family
                            Case RenbeTix.Support.cEnum.ExFamily.LiabilityBank, RenbeTix.Support.cEnum.ExFamily.LiabilityDEF
                                ElemLine.SetAttribute("Type", fmYear.DebitText)
                            Case Else
                                ElemLine.SetAttribute("Type", fmYear.CreditText)
                        End Select
                        ElemLine.InnerText = objExAccount.Account

                        ElemPage.AppendChild(ElemLine)
                    End If

                    nPosition += Me.Layout.BodyHeight

                    If (nPosition + Me.Layout.BodyHeight) > Me.Layout.BreakPosition Then
                        ElemData.AppendChild(ElemPage)
                        blnFirstPage = True
                    End If
                Next objExAccount

            End If

            ' ---------------------------- FORM 1099 EXPENSE ----------------------------
            If fmYear.ReadSetting("Include Form 1099", "0") Then

                ' Loads the account list
                fmYear.LoadCategoryAccounts(RenbeTix.Support.cEnum.ExCategory.TabForm1099, nExportModifier)

                ' Used to test if there are any items on the list
                blnFirstLine = True

                ' Form 1099 accounts have no Family None check, so every account in PaAccountList
                ' writes a line.
                For Each objExAccount In fmYear.PaAccountList

                    If blnFirstPage Then
                        PageNum = PageNum + 1
                        ElemPage = Document.CreateElement("Page")
                        ElemPage.SetAttribute("Number", PageNum)
                        blnFirstPage = False
                        nPosition = Me.Layout.StartPosition
                        If PageNum = 1 Then
                            nPosition += intLineCount * Me.Layout.BodyHeight
                        End If
                    End If

                    ' "Form 1099 Data Setup:" only once
                    If blnFirstLine Then
                        ElemLine = Document.CreateElement("Line")
                        ElemLine.SetAttribute("LineType", "Heading")
                        ElemLine.InnerText = "Form 1099 Data Setup:"
                        ElemPage.AppendChild(ElemLine)
                        blnFirstLine = False
                    End If

                    ' The same as payroll
                    ElemLine = Document.CreateElement("Line")
                    ElemLine.SetAttribute("LineType", "Basic")
                    ElemLine.SetAttribute("Title", objExAccount.Title)

                    ' Form 1099 lines are always Basic, and ExpenseBank and PayrollFringe take the
                    ' debit text.
                    Select Case objExAccount.Family
                        Case RenbeTix.Support.cEnum.ExFamily.ExpenseBank, RenbeTix.Support.cEnum.ExFamily.PayrollFringe
                            ElemLine.SetAttribute("Type", fmYear.DebitText)
                        Case Else
                            ElemLine.SetAttribute("Type", fmYear.CreditText)
                    End Select
                    ElemLine.InnerText = objExAccount.Account

                    ElemPage.AppendChild(ElemLine)
                    nPosition += Me.Layout.BodyHeight

                    If (nPosition + Me.Layout.BodyHeight) > Me.Layout.BreakPosition Then
                        ElemData.AppendChild(ElemPage)
                        blnFirstPage = True
                    End If
                Next objExAccount

            End If

            ' A page left open by the last section is appended here. If the last line closed a
            ' page, blnFirstPage is True and that page is not appended twice.
            If Not blnFirstPage Then
                ElemData.AppendChild(ElemPage)
            End If
            Document.DocumentElement.AppendChild(ElemData)
            ' When no section writes an account, PageNum stays 0 and no Page element exists, yet
            ' LastPage2 is still set to 1.
            If (PageNum < 1) Then PageNum = 1
            Me.LastPage2 = PageNum

        End Sub

#End Region

    End Class

End Namespace
