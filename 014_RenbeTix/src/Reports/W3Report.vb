' Builds and prints a W-3 transmittal form as an XML document by summing the employee W-2 records
' supplied by W2FormController. BuildReportXml13 rebuilds the whole document in this order: base
' XML from ReportBase, output types and options, layout, company, contact, signatory and period,
' then a ReportData section of totals. ApplyReportIdentifiers must run after it, because it
' overwrites four ReportData nodes with saved settings. Whether the form is rebuilt or only reset
' depends on CanChangeLayout, which the constructor sets from the current session's permission.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Xml

Namespace Reports
''' <summary>
''' Report class for the W-3 form; the shared members below give its title, report id and permission
''' check without needing an instance.
''' </summary>
Friend Class W3Report
    Inherits ReportBase

#Region " Collections "
#End Region

#Region " Member Variables "

    ' Report Identifying constants
    Private Shared mFormTitle As String = "Form W-3 Transmittal of Wage and Tax Statements"
    ''' <summary>
    ''' Permission checked by HasPrintPermission; the constructor uses that result to decide whether
    ''' this form may be rebuilt.
    ''' </summary>
    Private Shared mPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.Fed_941
    ''' <summary>
    ''' Used both as the help topic of each instance and as the value GetReportId returns.
    ''' </summary>
    Private Shared mReportId As String = "RpTX_FormW3"

    Friend Sub New()
        MyBase.New()
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.US_W3
        Me.ReportTitle = mFormTitle
        Me.HelpTopic = mReportId
        Me.IsForm = True
        ' Evaluated once at construction, so a later permission change in the session does not
        ' affect an instance already made.
        Me.CanChangeLayout = HasPrintPermission()
        ' The period spans FirstDateOfQuarter(0) through LastDateOfQuarter(3); PrintToPrinter
        ' passes these dates on to SetDatesAndPrinter.
        Me.DateStart2 = RenbeTix.Support.cGen.FirstDateOfQuarter(0)
        Me.DateEnd2 = RenbeTix.Support.cGen.LastDateOfQuarter(3)
        Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub
#End Region

#Region " Methods - Shared "

    Friend Shared Function GetFormTitle() As String
        Return mFormTitle
    End Function
    ''' <summary>
    ''' Reads the permission from the current session on each call, so the result reflects the
    ''' session at that moment.
    ''' </summary>
    Friend Shared Function HasPrintPermission() As Boolean
        Return AppState.Session2.Permissions.Checked(mPermission)
    End Function
    Friend Shared Function GetReportId() As String
        Return mReportId
    End Function
#End Region

#Region " Methods - Default "

    ''' <summary>
    ''' With permission, the document is rebuilt with fresh totals and saved identifiers before
    ''' display; without it, the report is only reset and no totals are computed here.
    ''' </summary>
    Friend Sub GenerateForm()

        'Rebuild the Form if necessary
        If Me.CanChangeLayout Then
            Me.BuildReportXml13()
            Me.ApplyReportIdentifiers()
            Me.ShowDisplayWindow(True)
        Else
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        End If

    End Sub
    ''' <summary>
    ''' Works like GenerateForm, but first hands the period dates and the chosen printer settings to
    ''' SetDatesAndPrinter so the rebuilt document uses them; PrintReport runs in both branches.
    ''' </summary>
    Friend Sub PrintToPrinter(ByVal settings As PrinterSettings)

        'Display - Print the already built document
        If Me.CanChangeLayout Then
            Me.SetDatesAndPrinter(Me.DateStart2, Me.DateEnd2, "2009", settings)
            Me.BuildReportXml13()
            Me.ApplyReportIdentifiers()
        Else
            Me.ResetReport()
        End If
        Me.PrintReport()

    End Sub


    ''' <summary>
    ''' Rebuilds only the base XML and layout and adds no ReportData section itself. It then applies
    ''' the caller's offset, spacing and zoom, fixes StartPage at 2, locks the report and prints
    ''' directly through Document2.
    ''' </summary>
    Friend Sub PrintWithOffsets(ByVal offsetX As Single, ByVal spacing As Single, ByVal zoom As Integer, ByVal copies As Integer)
        BuildReportXml()
        WriteLayoutXml()

        ' Set the Overall Offset
        OffsetX2 = offsetX
        LineSpacing = spacing
        ZoomPercent = zoom

        'Set the skip type
        StartPage = 2
        IsLocked = True

        ' Set printer settings and print
        Document2.PrinterSettings.Copies = CType(copies, Short)
        Document2.Print()
    End Sub

    ''' <summary>
    ''' Handles the display's setup click. Only an OK result re-reads the saved identifiers into the
    ''' current document and refreshes the display window; the dialog is disposed either way.
    ''' </summary>
    Private Sub OnDisplayClickSetup() Handles bf_Display.ClickSetup
        Dim frmSetup As New RenbeTix.frmRxTX_US_W3_Setup()
        If frmSetup.ShowDialog() = DialogResult.OK Then
            ' Relies on the document already holding the ReportData nodes that BuildReportXml13
            ' creates.
            Me.ApplyReportIdentifiers()
            Me.ShowDisplayWindow(False)
        End If
        frmSetup.Dispose()

    End Sub

    ''' <summary>
    ''' Rebuilds the complete W-3 document from scratch. Totals are gathered in one pass over the
    ''' employee list and written as ReportData children. Amounts are written as "0.00" text, or
    ''' left empty when the total is zero. ControlNumber, EstablishmentNumber, OtherEIN and
    ''' ThirdPartyUse are created empty here and filled later by ApplyReportIdentifiers.
    ''' </summary>
    Friend Sub BuildReportXml13()

        Dim reader As OleDbDataReader

        Dim totDeferredComp As Decimal
        Dim totAllocatedTips As Decimal
        Dim totEIC As Decimal
        Dim totDependentCare As Decimal
        Dim totFedTax As Decimal
        Dim totSSTax As Decimal
        Dim totFedWages As Decimal
        Dim totMedTax As Decimal
        Dim totSSWages As Decimal
        Dim totMedWages As Decimal
        Dim totStateTax As Decimal
        Dim totSSTips As Decimal
        Dim totNonQualPlans As Decimal
        Dim totFedThirdParty As Decimal
        Dim totStateWages As Decimal
        Dim totLocalWages As Decimal
        Dim totLocalTax As Decimal

        ' FieldVariables
        Dim stateCount As Integer
        Dim w2Count As Integer
        Dim stateCode As String
        Dim stateId As String
        Dim amountText As String
        Dim w2List As List(Of W2FormController.W2ListType)

        ' Local Variables
        Dim deferredCodes As String()
        Dim w2 As W2FormController.W2Type
        Dim listItem As W2FormController.W2ListType
        Dim section As XmlElement
        Dim reportData As XmlElement
        Dim element As XmlElement

        ' Recreate the current report
        ReDim deferredCodes(8)
        deferredCodes(0) = "D"
        deferredCodes(1) = "E"
        deferredCodes(2) = "F"
        deferredCodes(3) = "G"
        deferredCodes(4) = "H"
        deferredCodes(5) = "S"
        deferredCodes(6) = "Y"
        deferredCodes(7) = "AA"
        deferredCodes(8) = "BB"
        ' Starts from the base XML, so every section below is appended to a freshly built document
        ' element.
        BuildReportXml()

        ' Setup OutputTypes, OutputOptions, Page Layouts, and Report Data

        ' Build Output Types
        section = Document.CreateElement("OutputTypes")
        element = Document.CreateElement("Output")
        element.SetAttribute("Type", "1")
        element.SetAttribute("Tabs", "100")
        element.SetAttribute("FormsPerPage", "1")
        element.InnerText = "Fill-in the blanks of an existing Form W-3"
        section.AppendChild(element)
        element = Document.CreateElement("Output")
        element.SetAttribute("Type", "3")
        element.SetAttribute("Tabs", "100")
        element.SetAttribute("FormsPerPage", "1")
        element.InnerText = "Fill-in the blanks of a pre-addressed Form W-3."
        section.AppendChild(element)

        ' Types 1 and 3 are always offered. Type 2 is added last, and only when the session's
        ' settings enable the digital form production feature.
        If AppState.Session2.SettingsStore.Feature(RenbeTix.Support.cEnum.ProgramFeature.DigitalFormProduction) Then
            ' Only give digital production option to upgrades with that feature
            element = Document.CreateElement("Output")
            element.SetAttribute("Type", "2")
            element.SetAttribute("Tabs", "111")
            element.SetAttribute("FormsPerPage", "1")
            element.InnerText = "Generate and fill-in the form on plain paper."
            section.AppendChild(element)
        End If

        Document.DocumentElement.AppendChild(section)

        ' Build Output Options
        section = Document.CreateElement("OutputOptions")
        element = Document.CreateElement("Show_DataOffsets")
        element.InnerText = CStr(True)
        section.AppendChild(element)
        element = Document.CreateElement("Show_FormOffsets")
        element.InnerText = CStr(True)
        section.AppendChild(element)
        element = Document.CreateElement("Show_Shading")
        element.InnerText = CStr(False)
        section.AppendChild(element)
        section.AppendChild(element)
        Document.DocumentElement.AppendChild(section)

        ' These run after the output sections and before ReportData, which is appended last, so
        ' ReportData ends up as the final child of the document element.
        WriteLayoutXml()
        AppendCompanyElement()
        AppendContactElement()
        AppendSignatoryElement()
        AddReportPeriod()

        ' Start building Report Data
        reportData = Document.CreateElement("ReportData")

        ' Determine if they have one or more than one state designation
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT DISTINCT aCoDed.TaxState " & _
                                    "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
                                    "WHERE aPy.Status = " & CStr(1) & " " & _
                                         "AND (aCoDed.Anchor = " & CStr(90) & " OR aCoDed.Anchor = " & CStr(92) & ")"
        ' The query lists each distinct tax state among deductions that pass the status and anchor
        ' filters. Counting the rows gives the number of states, and stateCode keeps the last one
        ' read.
        stateCount = 0
        stateCode = ""
        reader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
        Do While reader.Read
            stateCount += 1
            stateCode = CStr(reader("TaxState"))
        Loop
        ' Closing the reader before the employee list is loaded releases it from the command's
        ' connection, since an OleDb connection allows only one open data reader at a time.
        reader.Close()
        ' No states leaves State and StateId empty. Exactly one state fills StateId from that
        ' state's withholding account. Two or more states write "X" as the state, with no id.
        Select Case stateCount
            Case 0
                stateCode = ""
                stateId = ""
            Case 1
                stateId = RenbeTix.clsCoState.GetAccountWH(stateCode)
                ' For state code "NE", only the last seven characters are kept; for example, the
                ' ten-character id "ABC1234567" becomes "1234567". Shorter ids are left unchanged.
                If stateCode = "NE" And stateId.Length > 7 Then
                    stateId = stateId.Substring(stateId.Length - 7)
                End If
            Case Else
                stateCode = "X"
                stateId = ""
        End Select


        ' Accumulate the totals
        w2List = W2FormController.LoadEmployeeList()
        ' Federal, Social Security, Medicare, tip, EIC, dependent care, nonqualified plan,
        ' deferred and third-party totals include only primary records. State and local totals and
        ' the W-2 count include every record. For example, one primary and one non-primary record,
        ' each with FedWages 100, State0Wages 50 and State1Wages 0, give FedWages 100, StateWages
        ' 100 and TotalW2s 2.
        For Each listItem In w2List
            w2 = W2FormController.BuildW2Record(listItem)

            If w2.IsPrimary Then
                ' Only accumulate primaries
                totFedWages = totFedWages + w2.FedWages
                totFedTax = totFedTax + w2.FedTax
                totSSWages = totSSWages + w2.SSWages
                totSSTax = totSSTax + w2.SSTax
                totMedWages = totMedWages + w2.MedWages
                totMedTax = totMedTax + w2.MedTax
                totSSTips = totSSTips + w2.SSTips
                totAllocatedTips = totAllocatedTips + w2.AllocatedTips
                totEIC = totEIC + w2.EIC
                totDependentCare = totDependentCare + w2.DependentCare
                totNonQualPlans = totNonQualPlans + w2.NonQualPlans
                ' Each of the four box 12 slots is checked separately, so a record with two listed
                ' codes adds both amounts. An empty code is skipped before the lookup, and codes
                ' are compared case-sensitively.
                If w2.Box12aCode <> "" Then
                    If System.Array.IndexOf(deferredCodes, w2.Box12aCode) >= 0 Then
                        totDeferredComp = totDeferredComp + w2.Box12a
                    End If
                End If
                If w2.Box12bCode <> "" Then
                    If System.Array.IndexOf(deferredCodes, w2.Box12bCode) >= 0 Then
                        totDeferredComp = totDeferredComp + w2.Box12b
                    End If
                End If
                If w2.Box12cCode <> "" Then
                    If System.Array.IndexOf(deferredCodes, w2.Box12cCode) >= 0 Then
                        totDeferredComp = totDeferredComp + w2.Box12c
                    End If
                End If
                If w2.Box12dCode <> "" Then
                    If System.Array.IndexOf(deferredCodes, w2.Box12dCode) >= 0 Then
                        totDeferredComp = totDeferredComp + w2.Box12d
                    End If
                End If
                totFedThirdParty = totFedThirdParty + w2.Fed3rdParty
            End If
            ' Both state slots and both local slots are summed into single state and local totals,
            ' whatever state or locality each slot belongs to.
            totStateWages = totStateWages + (w2.State0Wages + w2.State1Wages)
            totStateTax = totStateTax + (w2.State0Tax + w2.State1Tax)

            totLocalWages = totLocalWages + (w2.Local0Wages + w2.Local1Wages)
            totLocalTax = totLocalTax + (w2.Local0Tax + w2.Local1Tax)

            w2Count += 1
        Next

        ' Output the totals
        element = Document.CreateElement("ControlNumber")
        element.InnerText = ""
        reportData.AppendChild(element)

        element = Document.CreateElement("TotalW2s")
        element.InnerText = CStr(w2Count)
        reportData.AppendChild(element)

        element = Document.CreateElement("EstablishmentNumber")
        element.InnerText = ""
        reportData.AppendChild(element)

        element = Document.CreateElement("OtherEIN")
        element.InnerText = ""
        reportData.AppendChild(element)

        element = Document.CreateElement("State")
        element.InnerText = stateCode
        reportData.AppendChild(element)

        element = Document.CreateElement("StateId")
        element.InnerText = stateId
        reportData.AppendChild(element)

        element = Document.CreateElement("FedWages")
        ' A zero total becomes an empty string so the box prints blank. Otherwise 1234.5 becomes
        ' "1234.50" (using the current culture's decimal separator), and a negative total keeps
        ' its minus sign.
        If totFedWages <> 0 Then
            amountText = Format(totFedWages, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("FedTax")
        If totFedTax <> 0 Then
            amountText = Format(totFedTax, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("SSWages")
        If totSSWages <> 0 Then
            amountText = Format(totSSWages, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("SSTax")
        If totSSTax <> 0 Then
            amountText = Format(totSSTax, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("MedWages")
        If totMedWages <> 0 Then
            amountText = Format(totMedWages, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("MedTax")
        If totMedTax <> 0 Then
            amountText = Format(totMedTax, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("SSTips")
        If totSSTips <> 0 Then
            amountText = Format(totSSTips, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("AllocatedTips")
        If totAllocatedTips <> 0 Then
            amountText = Format(totAllocatedTips, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("EIC")
        If totEIC <> 0 Then
            amountText = Format(totEIC, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("DependentCare")
        If totDependentCare <> 0 Then
            amountText = Format(totDependentCare, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("NonQualPlans")
        If totNonQualPlans <> 0 Then
            amountText = Format(totNonQualPlans, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("DeferredComp")
        If totDeferredComp <> 0 Then
            amountText = Format(totDeferredComp, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("FedThirdParty")
        If totFedThirdParty <> 0 Then
            amountText = Format(totFedThirdParty, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        ' Created empty and later filled from the saved "For Use by Third-Party" setting in
        ' ApplyReportIdentifiers.
        element = Document.CreateElement("ThirdPartyUse")
        element.InnerText = ""
        reportData.AppendChild(element)

        element = Document.CreateElement("StateWages")
        If totStateWages <> 0 Then
            amountText = Format(totStateWages, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("StateTax")
        If totStateTax <> 0 Then
            amountText = Format(totStateTax, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("LocalWages")
        If totLocalWages <> 0 Then
            amountText = Format(totLocalWages, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        element = Document.CreateElement("LocalTax")
        If totLocalTax <> 0 Then
            amountText = Format(totLocalTax, "0.00")
        Else
            amountText = ""
        End If
        element.InnerText = amountText
        reportData.AppendChild(element)

        ' Attached only after all its children are added, as the last section of the document.
        Document.DocumentElement.AppendChild(reportData)

    End Sub

    ''' <summary>
    ''' Overwrites four ReportData nodes with values saved as defaults for the W-3 identifier.
    ''' SelectSingleNode returns Nothing when a node is missing, so calling this before
    ''' BuildReportXml13 has created the nodes raises a NullReferenceException.
    ''' </summary>
    Friend Sub ApplyReportIdentifiers()

        Dim value As String

        ' Set the OfficialOptions
        If CBool(ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.tx_us_w3, "Print Control Number", "1")) Then
            value = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.tx_us_w3, "Control Number", "")
        Else
            value = ""
        End If

        Document.SelectSingleNode("//ReportData/ControlNumber").InnerText = value

        value = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.tx_us_w3, "Establishment Number", "")
        Document.SelectSingleNode("//ReportData/EstablishmentNumber").InnerText = value

        value = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.tx_us_w3, "Other EIN", "")
        Document.SelectSingleNode("//ReportData/OtherEIN").InnerText = value

        value = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.tx_us_w3, "For Use by Third-Party", "")
        Document.SelectSingleNode("//ReportData/ThirdPartyUse").InnerText = value
        ' Marks the form as a single page once the identifiers are applied.
        LastPage2 = 1
    End Sub

    ''' <summary>
    ''' Restores only the base XML and layout. No totals or identifiers are written here, and
    ''' ReportData is not added until BuildReportXml13 runs again.
    ''' </summary>
    Friend Sub ResetState()
        BuildReportXml()
        WriteLayoutXml()

    End Sub

#End Region

End Class
End Namespace
