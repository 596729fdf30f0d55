' Builds the export log report as XML for the shared report printer. The caller fills an ExLogType
' with the outcome of one export run and passes it to the constructor, then Export builds the XML
' and opens the display window. ReportData writes these parts in order: the export name, the date
' range and paid-from account, a file status, exported, reversed and skipped counts per category,
' the result with its reason, and the missing accounts split into numbered Page elements.
' Alongside the XML it keeps a running print height, nPosition, which is used only to decide where
' the missing-account list breaks onto a new page.
Namespace Reports

    Friend Class ExportLogReport
        Inherits ReportPrinterBase

        ''' <summary>
        ''' Carries everything the log needs about one export run. The Py, PmtTax, PmtDed and Pa
        ''' groups each hold an active flag plus exported, reversed and skipped counts. MissingAL
        ''' holds clsExMissingAccount items and must be set, even if empty, because ReportData reads
        ''' its Count with no check for Nothing.
        ''' </summary>
        Friend Structure ExLogType
            Public Identifier As RenbeTix.Support.cEnum.ExIdentifier
            Public ExportName As String
            Public DateStart As Date
            Public DateEnd As Date
            Public IdCkAct As Integer
            Public Result As RenbeTix.Support.cEnum.ExResult
            Public Reason As String
            Public IsPyActive As Boolean
            Public PyCount As Integer
            Public PyReversed As Integer
            Public PySkipped As Integer
            Public IsPmtTaxActive As Boolean
            Public PmtTaxCount As Integer
            Public PmtTaxReversed As Integer
            Public PmtTaxSkipped As Integer
            Public IsPmtDedActive As Boolean
            Public PmtDedCount As Integer
            Public PmtDedReversed As Integer
            Public PmtDedSkipped As Integer
            Public IsPaActive As Boolean
            Public PaCount As Integer
            Public PaReversed As Integer
            Public PaSkipped As Integer
            Public MissingAL As ArrayList
        End Structure

        ''' <summary>
        ''' As a Structure, the data is copied when the constructor assigns it, so later changes to
        ''' the caller's fields do not reach the report; MissingAL is still the same ArrayList
        ''' object.
        ''' </summary>
        Private mExLogData As ExLogType
        ''' <summary>
        ''' Shared, so the title, permission and help name can be read through the shared getters
        ''' without creating a report.
        ''' </summary>
        Private Shared mTitle As String = "Export Log"
        Private Shared mPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.ReportExportLog
        Private Shared mName As String = "ExLog"

        ''' <summary>
        ''' Sets the report identity and layout flags, stores the data and calls
        ''' ApplyPrinterSettings last, after these properties are set. Page numbering is turned off
        ''' here, although ReportData still writes Page elements and sets LastPage2.
        ''' </summary>
        Friend Sub New(ByVal ParmData As ExLogType)

            MyBase.New()
            Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.ExportLog
            ReportTitle = mTitle
            CanChangeLayout = True
            IsPageNumbered = False
            HelpTopic = mName

            mExLogData = ParmData
            Me.ApplyPrinterSettings(False, False, "**", 0)

        End Sub

        Public Shared Function GetExportLogTitle() As String

            Return mTitle

        End Function

        ''' <summary>
        ''' True when the current session's permission set has ReportExportLog checked.
        ''' </summary>
        Public Shared Function HasExportLogPermission() As Boolean

            Return AppState.Session.Permissions.Checked(mPermission)

        End Function

        Public Shared Function GetExportLogName() As String

            Return mName

        End Function

        ''' <summary>
        ''' ReportData must run first because it fills the XML Document that the display window then
        ''' shows.
        ''' </summary>
        Public Sub Export()

            Me.ReportData()
            Me.ShowDisplayWindow(True)

        End Sub

        ''' <summary>
        ''' Builds the report XML in a fixed order: first the base document with its company, period
        ''' and layout parts, then ReportData with ExportName, Include, FileStatus, ExportedItems,
        ''' Result and Page children. nPosition grows by the height each printed line will take, so
        ''' that the missing-account pages start where the result block ends.
        ''' </summary>
        Private Sub ReportData()

            ' Counter indexes MissingAL. PageNum starts at 0 and is raised to 1 before the first
            ' Page element is created.
            Dim Counter As Integer = 0
            Dim HasMissing As Boolean
            Dim PageNum As Integer
            Dim MissingObj As RenbeTix.clsExMissingAccount

            Dim ResultString As String = ""
            Dim Reason As String = ""

            ' BuildReportXml runs ahead of every element this method creates, and the company,
            ' period and layout parts go in before ReportData.
            Me.BuildReportXml()
            Me.AddCompanyElement(False, False)
            Me.AddReportPeriod()
            Me.WriteLayoutXml()

            Dim Elem, ElemData, ElemInclude, _
             ElemTaxDeposit, ElemDedPayment, ElemForm1099, _
             ElemStatus, ElemPage, ElemPayroll As Xml.XmlElement
            Dim nPosition As Single

            ElemData = Document.CreateElement("ReportData")

            ' Export Name
            Elem = Document.CreateElement("ExportName")
            Elem.InnerText = mExLogData.ExportName
            Document.DocumentElement.AppendChild(Elem)
            ' An XmlNode has only one parent, so appending the node to ElemData moves it off the
            ' document root and it ends up under ReportData; the same happens to Include later.
            ElemData.AppendChild(Elem)

            ' Include
            nPosition = Me.Layout.StartPosition + Me.Layout.HeadingHeight * 2
            ' nPosition starts two heading heights below StartPosition. For example, with
            ' StartPosition 100, HeadingHeight 20 and BodyHeight 10, it is 140 at DatedFrom, 160
            ' at DatedTo, 170 at PaidFrom, and 180 after PaidFrom when IdCkAct is nonzero.
            Elem = Document.CreateElement("Include")
            Document.DocumentElement.AppendChild(Elem)
            ElemInclude = Document.CreateElement("DatedFrom")
            ' Both dates are formatted with the company's date format string.
            ElemInclude.InnerText = Format(mExLogData.DateStart, AppState.Company.DateFormat)
            Elem.AppendChild(ElemInclude)

            ' Compute Criteria Height
            nPosition += Me.Layout.BodyHeight * 2
            ElemInclude = Document.CreateElement("DatedTo")
            ElemInclude.InnerText = Format(mExLogData.DateEnd, AppState.Company.DateFormat)
            Elem.AppendChild(ElemInclude)

            nPosition += Me.Layout.BodyHeight
            ElemInclude = Document.CreateElement("PaidFrom")
            ' PaidFrom is written even when IdCkAct is 0, but the extra line height is added only
            ' for a nonzero account.
            ElemInclude.InnerText = RenbeTix.Check.cCkAct.GetTitle(AppState.Company.Connection, mExLogData.IdCkAct)
            Elem.AppendChild(ElemInclude)

            ElemData.AppendChild(Elem)

            If mExLogData.IdCkAct <> 0 Then
                nPosition += Me.Layout.BodyHeight
            End If

            ElemStatus = Document.CreateElement("FileStatus")

            ' If failed then only the status will be printed
            If mExLogData.Result = RenbeTix.Support.cEnum.ExResult.Failed Then
                ' Only ExResult.Failed takes this branch, which writes the status and no item
                ' counts. Every other Result value gets the Successful status and the
                ' ExportedItems block.
                ElemStatus.InnerText = "Failed"
                ElemData.AppendChild(ElemStatus)
            Else

                '***********************************************************************
                '               COMPUTE EXPORTED ITEMS PRINT HEIGHT i.e. nPosition
                '***********************************************************************
                ElemStatus.InnerText = "Successful"
                ElemData.AppendChild(ElemStatus)

                ' Two body heights go to the items heading. After that, each category's Reversed
                ' and Skipped lines add one body height only when their count is above zero,
                ' although the elements themselves are always written.
                nPosition += Me.Layout.BodyHeight * 2
                Elem = Document.CreateElement("ExportedItems")

                ElemPayroll = Document.CreateElement("Payroll")
                ElemInclude = Document.CreateElement("Exported")
                ' Option Strict Off conversions turn the Boolean into "True" or "False" and the
                ' integer counts into their text.
                ElemInclude.SetAttribute("Selected", mExLogData.IsPyActive)
                ElemInclude.InnerText = mExLogData.PyCount
                ElemPayroll.AppendChild(ElemInclude)

                ElemInclude = Document.CreateElement("Reversed")
                ElemInclude.InnerText = mExLogData.PyReversed
                ElemPayroll.AppendChild(ElemInclude)

                Elem.AppendChild(ElemPayroll)

                If mExLogData.PyReversed > 0 Then
                    nPosition += Me.Layout.BodyHeight
                End If

                ElemInclude = Document.CreateElement("Skipped")
                ElemInclude.InnerText = mExLogData.PySkipped
                ElemPayroll.AppendChild(ElemInclude)

                ' ElemPayroll is already a child of Elem; appending it again moves it to the end,
                ' which at this point leaves it in the same place.
                Elem.AppendChild(ElemPayroll)

                If mExLogData.PySkipped > 0 Then
                    nPosition += Me.Layout.BodyHeight
                End If

                '***********************************************************************
                '               TAX DEPOSIT
                '***********************************************************************

                ElemTaxDeposit = Document.CreateElement("TaxDeposit")

                ' This is MoneyManager
                If mExLogData.Identifier = RenbeTix.Support.cEnum.ExIdentifier.ExportDataMoneyManager Then
                    ' For the ExportDataMoneyManager identifier, the tax deposit, deduction
                    ' payment and Form 1099 blocks carry only the IsMoneyManager flag, with no
                    ' counts and no added height.
                    ElemTaxDeposit.SetAttribute("IsMoneyManager", "True")
                Else
                    ElemTaxDeposit.SetAttribute("IsMoneyManager", "False")

                    ' Two body heights cover the category heading and its exported line; the
                    ' reversed and skipped lines each add one more only when nonzero.
                    nPosition += Me.Layout.BodyHeight * 2

                    ElemInclude = Document.CreateElement("Exported")
                    ElemInclude.SetAttribute("Selected", mExLogData.IsPmtTaxActive)
                    ElemInclude.InnerText = mExLogData.PmtTaxCount
                    ElemTaxDeposit.AppendChild(ElemInclude)

                    ElemInclude = Document.CreateElement("Reversed")
                    ElemInclude.InnerText = mExLogData.PmtTaxReversed
                    ElemTaxDeposit.AppendChild(ElemInclude)

                    If mExLogData.PmtTaxReversed > 0 Then nPosition += Me.Layout.BodyHeight

                    ElemInclude = Document.CreateElement("Skipped")
                    ElemInclude.InnerText = mExLogData.PmtTaxSkipped
                    ElemTaxDeposit.AppendChild(ElemInclude)

                    If mExLogData.PmtTaxSkipped > 0 Then nPosition += Me.Layout.BodyHeight
                End If

                Elem.AppendChild(ElemTaxDeposit)

                '***********************************************************************
                '               DEDUCTION PAYMENT
                '***********************************************************************

                ElemDedPayment = Document.CreateElement("DedPayment")

                ' This is MoneyManager
                If mExLogData.Identifier = RenbeTix.Support.cEnum.ExIdentifier.ExportDataMoneyManager Then
                    ElemDedPayment.SetAttribute("IsMoneyManager", "True")
                Else
                    ElemDedPayment.SetAttribute("IsMoneyManager", "False")

                    nPosition += Me.Layout.BodyHeight * 2

                    ElemInclude = Document.CreateElement("Exported")
                    ElemInclude.SetAttribute("Selected", mExLogData.IsPmtDedActive)
                    ElemInclude.InnerText = mExLogData.PmtDedCount
                    ElemDedPayment.AppendChild(ElemInclude)

                    ElemInclude = Document.CreateElement("Reversed")
                    ElemInclude.InnerText = mExLogData.PmtDedReversed
                    ElemDedPayment.AppendChild(ElemInclude)

                    If mExLogData.PmtDedReversed > 0 Then nPosition += Me.Layout.BodyHeight

                    ElemInclude = Document.CreateElement("Skipped")
                    ElemInclude.InnerText = mExLogData.PmtDedSkipped
                    ElemDedPayment.AppendChild(ElemInclude)

                    If mExLogData.PmtDedSkipped > 0 Then nPosition += Me.Layout.BodyHeight
                End If

                Elem.AppendChild(ElemDedPayment)

                '***********************************************************************
                '               FORM 1099
                '***********************************************************************

                ElemForm1099 = Document.CreateElement("Form1099")

                ' This is MoneyManager
                If mExLogData.Identifier = RenbeTix.Support.cEnum.ExIdentifier.ExportDataMoneyManager Then
                    ElemForm1099.SetAttribute("IsMoneyManager", "True")
                Else
                    ElemForm1099.SetAttribute("IsMoneyManager", "False")
                    ' Form 1099 counts are written only when the program has the Form1099 feature.
                    ' Otherwise Supports1099 is False and no height is added.
                    If (AppState.Program.Feature(RenbeTix.Support.cEnum.ProgramFeature.Form1099)) Then
                        nPosition += Me.Layout.BodyHeight * 2

                        ElemInclude = Document.CreateElement("Supports1099")
                        ElemInclude.InnerText = "True"
                        ElemForm1099.AppendChild(ElemInclude)

                        ElemInclude = Document.CreateElement("Exported")
                        ElemInclude.SetAttribute("Selected", mExLogData.IsPaActive)
                        ElemInclude.InnerText = mExLogData.PaCount
                        ElemForm1099.AppendChild(ElemInclude)

                        ElemInclude = Document.CreateElement("Reversed")
                        ElemInclude.InnerText = mExLogData.PaReversed
                        ElemForm1099.AppendChild(ElemInclude)

                        If mExLogData.PaReversed > 0 Then nPosition += Me.Layout.BodyHeight

                        ElemInclude = Document.CreateElement("Skipped")
                        ElemInclude.InnerText = mExLogData.PaSkipped
                        ElemForm1099.AppendChild(ElemInclude)

                        If mExLogData.PaSkipped > 0 Then nPosition += Me.Layout.BodyHeight
                    Else
                        ElemInclude = Document.CreateElement("Supports1099")
                        ElemInclude.InnerText = "False"
                        ElemForm1099.AppendChild(ElemInclude)
                    End If
                End If

                Elem.AppendChild(ElemForm1099)
                ElemData.AppendChild(Elem)

            End If
            '***********************************************************************
            '               RESULT
            '***********************************************************************
            nPosition += Me.Layout.BodyHeight * 2

            ' The result block adds two body heights. A failure reason adds one heading height and
            ' a qualified reason adds two, while Successful writes an empty reason. A Result value
            ' outside these cases leaves both the Description and the text empty.
            Elem = Document.CreateElement("Result")

            Select Case mExLogData.Result
                Case RenbeTix.Support.cEnum.ExResult.Successful
                    ResultString = "Successful"
                    Reason = ""

                Case RenbeTix.Support.cEnum.ExResult.FailedMyComputer, RenbeTix.Support.cEnum.ExResult.Failed
                    ResultString = "Failed"
                    Reason = mExLogData.Reason
                    nPosition += Me.Layout.HeadingHeight

                    ' Qualified
                Case RenbeTix.Support.cEnum.ExResult.Qualified
                    ResultString = "Qualified"
                    Reason = mExLogData.Reason

                    nPosition += Me.Layout.HeadingHeight * 2
            End Select

            Elem.SetAttribute("Description", ResultString)
            Elem.InnerText = Reason
            ElemData.AppendChild(Elem)


            '***********************************************************************
            '               BREAK
            '***********************************************************************

            PageNum += 1
            ' The first Page element is always created, even when there are no missing accounts,
            ' so at least one page exists and LastPage2 is at least 1.
            ElemPage = Document.CreateElement("Page")
            ElemPage.SetAttribute("Number", PageNum)

            HasMissing = False

            ' This is custom recalculation of height for missing accounts
            ' nPosition is Result Position
            Dim ResultPosition As Single = nPosition

            ' This is only if there are any missing accounts
            If mExLogData.MissingAL.Count > 0 Then
                ' Missing accounts start two body heights below the result block, and each item
                ' adds one body height. For example, with ResultPosition 200, BodyHeight 10 and
                ' BreakPosition 250, the list starts at 220; item 4 brings nPosition to 260 and
                ' closes page 1, and item 5 opens page 2 at 200.
                nPosition += Me.Layout.BodyHeight * 2

                While Counter <= mExLogData.MissingAL.Count - 1

                    If HasMissing = True Then
                        PageNum += 1
                        ElemPage = Document.CreateElement("Page")
                        ElemPage.SetAttribute("Number", PageNum)
                        HasMissing = False

                        ' Later pages restart at ResultPosition, without the two-line gap the
                        ' first page had.
                        nPosition = ResultPosition
                    End If

                    MissingObj = CType(mExLogData.MissingAL.Item(Counter), RenbeTix.clsExMissingAccount)
                    Elem = Document.CreateElement("MissingItem")
                    Elem.SetAttribute("Description", MissingObj.Description)
                    Elem.InnerText = MissingObj.Type

                    ElemPage.AppendChild(Elem)

                    Counter = Counter + 1
                    nPosition += Me.Layout.BodyHeight

                    ' The test is a strict greater-than made after the item is added, so the item
                    ' that crosses BreakPosition still lands on the page being closed.
                    If nPosition > Me.Layout.BreakPosition Then
                        ElemData.AppendChild(ElemPage)
                        HasMissing = True
                    End If

                End While ' Loop through Missing Accounts AL

            End If ' End if Missing Accounts

            ' If has no Missing Accounts
            If Not HasMissing Then
                ' HasMissing is True only when the last item closed a page, and that page was
                ' already appended. Otherwise the open page, which may hold no items, is appended
                ' here.
                ElemData.AppendChild(ElemPage)
            End If


            Document.DocumentElement.AppendChild(ElemData)
            ' LastPage2 receives the number of Page elements written.
            Me.LastPage2 = PageNum
        End Sub

    End Class

End Namespace
