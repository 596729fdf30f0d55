' Builds the XML "Check" element that the check printer lays out for one payroll check. It loads
' the pay record and its employee, and computes the printed amount as net pay minus the
' direct-deposit amount. It then walks every element of every block in the current check style,
' adding one Data_<Identifier> child per distinct identifier with the text, flags or sub-elements
' that element needs. The method reads class state set elsewhere: Document creates the nodes,
' _checkStyle supplies the blocks, and _activeCheck supplies option bits and signature-line count.
' It also sets the shared _hasBitZeroSet flag.
Namespace Reports
Partial Friend Class CheckXmlBuilder
  Inherits ReportPrinterBase


#Region " *** Printing *** "

#Region " Declarations "

#End Region


#Region " Creating XML for Checks "

  ''' <summary>
  ''' Returns a new, unattached element for pay record idRecord on the given page number. The caller
  ''' is responsible for inserting it into Document, because CreateElement only creates the node and
  ''' nothing here appends checkNode.
  ''' </summary>
  Private Function BuildCheckElement(ByVal idRecord As Integer, _
                       ByVal page As Integer) As System.Xml.XmlElement

    ' The pay record is loaded once and reused by every amount, date, deduction and job case
    ' below, so all Data_ values describe the same record.
    Dim payRecord As New PayCheck(idRecord, True)
    Dim emp As New Employee(payRecord.IdEm, False)
    ' The payroll name format is stored as text, with a default of 7 when the setting is absent.
    ' It goes through CInt before the enum cast, so a non-numeric stored value throws here, before
    ' any XML is built.
    Dim nameFormat As RenbeTix.Support.cEnum.FormatName = CType(CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Name Format", CStr(7))), RenbeTix.Support.cEnum.FormatName)

    ' Only the part not sent by direct deposit is printed. For example, NetPay 1500.00 with
    ' DDAmount 1200.00 gives 300.00, and a fully direct-deposited check gives 0.
    Dim netAmount As Decimal = payRecord.NetPay - payRecord.DDAmount

    Dim childNode As System.Xml.XmlElement        'generic

    Dim checkNode As System.Xml.XmlElement  'the 'check' element
    Dim dataNode As System.Xml.XmlElement  'a data_ element

    Dim payeeName As String         'value for in xml element
    Dim nodeText As String         'generic

    Dim dedState As RenbeTix.clsSpStateTaxInfo

    ' Every attribute value below is a number or string passed to SetAttribute, which stores text,
    ' so the Integer values are converted implicitly. Family is always written as 1 for payroll
    ' checks.
    checkNode = Document.CreateElement("Check")
    checkNode.SetAttribute("Page", page)
    checkNode.SetAttribute("Family", 1)
    checkNode.SetAttribute("IdRecord", idRecord)
    checkNode.SetAttribute("Number", payRecord.CheckNumber)


    ' The payee name is formatted once and reused by the Payee attribute and by every case that
    ' prints the payee or an address block.
    payeeName = emp.Name.FormattedAs(nameFormat)
    checkNode.SetAttribute("Payee", payeeName)

    ' The flag is only ever raised here, never cleared. Once any check built by this instance has
    ' bit 0 of Switches set, the flag stays True for later calls unless other code resets it.
    If RenbeTix.Support.cGen.BitCheck(payRecord.Switches, 0) Then
      _hasBitZeroSet = True
    End If

    'add the data elements
    For Each ck_block As RenbeTix.Check.cCkBlock In _checkStyle.BlockAL
      ' The child order of checkNode follows the style: blocks in BlockAL order, and within each
      ' block its ElementAL order.
      For Each ck_element As RenbeTix.Check.cCkElement In ck_block.ElementAL

        ' nodeText is reused as scratch text by several cases below, so from here on it holds the
        ' element name only until a case overwrites it.
        nodeText = "Data_" & ck_element.Identifier

        ' Duplicate identifiers are suppressed. If blocks A and B both contain the same
        ' identifier, only A produces a node, so width-dependent values such as MaxWidth come from
        ' the first block containing it.
        If checkNode.SelectSingleNode(nodeText) Is Nothing Then
          ' The node is created and appended for every new identifier, even one no Case handles,
          ' in which case it stays empty.
          dataNode = Document.CreateElement(nodeText)
          Select Case ck_element.Identifier
            Case RenbeTix.Support.cEnum.CkElement.CheckVoid
              ' The BitCheck result is converted to text by the assignment. Bit 1 of the active
              ' check options also drives PrintAmountAsVoid and VoucherPrintAmountAsVoid.
              dataNode.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 1)
            Case RenbeTix.Support.cEnum.CkElement.Amount_wDollar
              ' MaxWidth is the room left in the block from the element's X position. For example,
              ' BaseWidth 800 with X 150 gives 650. The full and short wordings are both emitted,
              ' and choosing between them is left to the consumer of the XML.
              dataNode.SetAttribute("MaxWidth", (ck_block.BaseWidth - ck_element.X))
              childNode = Document.CreateElement("Normal")
              childNode.InnerText = WordAmount(netAmount, False)
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Short")
              childNode.InnerText = WordAmount(netAmount, True)
              dataNode.AppendChild(childNode)
            Case RenbeTix.Support.cEnum.CkElement.AmountText
              ' These three cases format the same net amount in different numeric styles through
              ' helpers of this class.
              dataNode.InnerText = Me.FormatAmountWithDollarStars(netAmount)
            Case RenbeTix.Support.cEnum.CkElement.AmountLeadingDollar
              dataNode.InnerText = Me.FormatAmountWithLeadingDollar(netAmount)
            Case RenbeTix.Support.cEnum.CkElement.AmountNumbers
              dataNode.InnerText = Me.FormatAmountAsStars(netAmount)
            Case RenbeTix.Support.cEnum.CkElement.PayDate
              ' The pay date uses the session company date format, the same one used by
              ' VoucherPayDate.
              dataNode.InnerText = Format(payRecord.PayDate, AppState.Session2.CompanyFormats.DateFormat)
            Case RenbeTix.Support.cEnum.CkElement.PayeeFormatted
              dataNode.InnerText = payeeName
            ' The address child order (Name, Street1, Street2, City, State, PostalCode,
            ' IncludeCountry, Country) is repeated identically for L_Address and C_AddressBlock.
            ' Keep the three copies in step if a field changes.
            Case RenbeTix.Support.cEnum.CkElement.PayeeFormattedAddress
              childNode = Document.CreateElement("Name")
              childNode.InnerText = payeeName
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Street1")
              childNode.InnerText = emp.Address.Street1
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Street2")
              childNode.InnerText = emp.Address.Street2
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("City")
              childNode.InnerText = emp.Address.City
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("State")
              childNode.InnerText = emp.Address.State
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("PostalCode")
              childNode.InnerText = emp.Address.PostalCode
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("IncludeCountry")
              ' IncludeCountry is converted with CStr, so the consumer receives its text form
              ' rather than an element it must parse from another source.
              childNode.InnerText = CStr(emp.Address.IncludeCountry)
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Country")
              childNode.InnerText = emp.Address.Country
              dataNode.AppendChild(childNode)
            Case RenbeTix.Support.cEnum.CkElement.Intransferable
              dataNode.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 3)
            Case RenbeTix.Support.cEnum.CkElement.CkMemo
              ' The memo option chooses the memo source: 0 gives empty text, 1 gives the stored
              ' standard memo text, 2 gives the employee's check memo, and 3 gives the pay period.
              ' A non-numeric setting makes CInt throw.
              Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Memo Option", "0"))
                Case 0    'none
                  nodeText = ""
                Case 1    'standard text
                  nodeText = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Memo Text", "")
                Case 2    'employee memo
                  nodeText = emp.CkMemo
                Case 3    'pay period
                  ' The pay period is shown as the begin date and end date, each in the company
                  ' date format, joined by " - ".
                  nodeText = Format(payRecord.BeginDate, AppState.Company.DateFormat) & " - " & Format(payRecord.EndDate, AppState.Company.DateFormat)
              End Select
              dataNode.InnerText = nodeText
            Case RenbeTix.Support.cEnum.CkElement.NonNegotiable
              dataNode.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 6)
            Case RenbeTix.Support.cEnum.CkElement.PrintAmountAsVoid
              dataNode.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 1)
            Case RenbeTix.Support.cEnum.CkElement.TextAsVoid
              dataNode.SetAttribute("MaxWidth", (ck_block.BaseWidth - ck_element.X))
              childNode = Document.CreateElement("Normal")
              childNode.InnerText = WordAmount(netAmount, False).ToUpper()
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Short")
              childNode.InnerText = WordAmount(netAmount, True).ToUpper()
              dataNode.AppendChild(childNode)

            Case RenbeTix.Support.cEnum.CkElement.DoubleOriginator
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.CheckDocument
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.NoMICR
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.Positive_Pay
              dataNode.InnerText = "True"

            Case RenbeTix.Support.cEnum.CkElement.RemitDateOfCheck
              ' This uses the same memo option selection as CkMemo but reduces the result to a
              ' flag: "True" when the chosen text is non-empty, otherwise "False". For example,
              ' option 1 with blank standard text gives "False".
              Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Memo Option", "0"))
                Case 0    'none
                  nodeText = ""
                Case 1    'standard text
                  nodeText = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Memo Text", "")
                Case 2    'employee memo
                  nodeText = emp.CkMemo
                Case 3    'pay period
                  nodeText = Format(payRecord.BeginDate, AppState.Company.DateFormat) & " - " & Format(payRecord.EndDate, AppState.Company.DateFormat)
              End Select
              If nodeText.Length > 0 Then
                nodeText = "True"
              Else
                nodeText = "False"
              End If
              dataNode.InnerText = nodeText
            Case RenbeTix.Support.cEnum.CkElement.RemitRecord
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.AllReferences
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.RemitAmount
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.SignatureLine
              ' Zero signature lines gives "False" with no Count attribute, and one gives Count 1.
              ' Any other value, including counts above 2, gives Count 2.
              If _activeCheck.MICRSignatureLines = 0 Then
                dataNode.InnerText = "False"
              ElseIf _activeCheck.MICRSignatureLines = 1 Then
                dataNode.InnerText = "True"
                dataNode.SetAttribute("Count", "1")
              Else
                dataNode.InnerText = "True"
                dataNode.SetAttribute("Count", "2")
              End If

            ' For these voucher elements, being present in the style is the whole signal, so the
            ' text is always "True".
            Case RenbeTix.Support.cEnum.CkElement.VoucherVoidCheck
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.VoucherCompanyName
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.VoucherCompanyAddress
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.VoucherCheckNumber
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.VoucherCheckAmount
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.VoucherTotals
              dataNode.InnerText = "True"

            Case RenbeTix.Support.cEnum.CkElement.VoucherPrintAmountAsVoid
              ' This reads the same option bit 1 as CheckVoid, so voiding the check also voids the
              ' voucher amount.
              dataNode.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 1)
            Case RenbeTix.Support.cEnum.CkElement.VoucherMemo
              ' This uses the company's general name format, not the payroll name format read at
              ' the top, so it can differ from payeeName.
              dataNode.InnerText = emp.Name.FormattedAs(AppState.Session2.CompanyFormats.NameFormat)
            Case RenbeTix.Support.cEnum.CkElement.VoucherSSN
              ' Both settings are stored as text and read through CBool: "1" is True and "0" is
              ' False, with defaults of include and full number. Include on with last-four on
              ' gives the last four digits, include on alone gives the full number, and include
              ' off gives empty text.
              If CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Include SSAN", "1")) Then
                If CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Include Last Four", "0")) Then
                  dataNode.InnerText = emp.SSAN_Last4
                Else
                  dataNode.InnerText = emp.SSAN
                End If
              Else
                dataNode.InnerText = ""
              End If
            Case RenbeTix.Support.cEnum.CkElement.VoucherEmployeeNumber
              dataNode.InnerText = emp.EmNumber
            Case RenbeTix.Support.cEnum.CkElement.VoucherPayDate
              dataNode.InnerText = Format(payRecord.PayDate, AppState.Session2.CompanyFormats.DateFormat)
            Case RenbeTix.Support.cEnum.CkElement.VoucherDeductions
              ' Both voucher sections are tagged Type="Payroll" and receive a child built by a
              ' helper of this class from the same pay record.
              dataNode.SetAttribute("Type", "Payroll")
              dataNode.AppendChild(Me.BuildIncomeSection(payRecord))
            Case RenbeTix.Support.cEnum.CkElement.VoucherPay

              dataNode.SetAttribute("Type", "Payroll")
              dataNode.AppendChild(Me.BuildDeductionSection(payRecord))
            Case RenbeTix.Support.cEnum.CkElement.VoucherMarital
              nodeText = ""
              ' The first deduction item anchored to Federal decides the result. MaritalStatus 1
              ' gives "Married" and any other value gives "Single". With no federal item the text
              ' stays empty.
              For Each ded As Deduction2 In payRecord.DeductionItems
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.Federal Then
                  If ded.MaritalStatus = 1 Then
                    nodeText = "Married"
                  Else
                    nodeText = "Single"
                  End If
                  Exit For
                End If
              Next
              dataNode.InnerText = nodeText
            Case RenbeTix.Support.cEnum.CkElement.VoucherNumberExemptions
              nodeText = ""
              ' This takes ExemptionsA from the first federal-anchored deduction item only, and
              ' leaves the text empty when there is none.
              For Each ded As Deduction2 In payRecord.DeductionItems
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.Federal Then
                  nodeText = CStr(ded.ExemptionsA)
                  Exit For
                End If
              Next
              dataNode.InnerText = nodeText
            Case RenbeTix.Support.cEnum.CkElement.VoucherStateMarital
              nodeText = ""
              For Each ded As Deduction2 In payRecord.DeductionItems
                ' Only the first StateTax1 item is examined. The loop exits on it even when its
                ' state defines no marital statuses, so any later state items are ignored and the
                ' text stays empty.
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.StateTax1 Then
                  dedState = New RenbeTix.clsSpStateTaxInfo(ded.TaxState)
                  If dedState.MaritalStatusCount > 0 Then
                    nodeText = dedState.MaritalStatusText(ded.MaritalStatus)
                  End If
                  Exit For
                End If
              Next
              dataNode.InnerText = nodeText
            Case RenbeTix.Support.cEnum.CkElement.VoucherNumberExemptionsA
              nodeText = ""
              For Each ded As Deduction2 In payRecord.DeductionItems
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.StateTax1 Then
                  dedState = New RenbeTix.clsSpStateTaxInfo(ded.TaxState)
                  ' The exemption count is printed only when the item's state reports using
                  ' ExemptionsA. Otherwise the node is emitted empty.
                  If dedState.IsExemptionsA Then
                    nodeText = CStr(ded.ExemptionsA)
                  End If
                  Exit For
                End If
              Next
              dataNode.InnerText = nodeText
            Case RenbeTix.Support.cEnum.CkElement.VoucherNumberExemptionsB
              nodeText = ""
              For Each ded As Deduction2 In payRecord.DeductionItems
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.StateTax1 Then
                  dedState = New RenbeTix.clsSpStateTaxInfo(ded.TaxState)
                  If dedState.IsExemptionsB Then
                    ' For MD, the ExemptionsB count is passed through the state info object's
                    ' default member and that result becomes the text. Other states print the raw
                    ' count.
                    If ded.TaxState = "MD" Then
                      nodeText = dedState(ded.ExemptionsB)
                    Else
                      nodeText = CStr(ded.ExemptionsB)
                    End If
                  End If
                  Exit For
                End If
              Next
              dataNode.InnerText = nodeText
            Case RenbeTix.Support.cEnum.CkElement.VoucherJobNumber
              ' The job title comes from the pay record's department id, so it reflects the
              ' department this check was paid under.
              dataNode.InnerText = JobRecord.GetTitle(payRecord.IdDp, RenbeTix.Support.cEnum.JobType.Dp)
            Case RenbeTix.Support.cEnum.CkElement.VoucherSSNLast4
              If CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Include SSAN", "1")) Then
                ' Unlike VoucherSSN, this honours only the include setting. When inclusion is on
                ' it always prints the last four digits, whatever the last-four setting says.
                dataNode.InnerText = emp.SSAN_Last4
              Else
                dataNode.InnerText = ""
              End If
            Case RenbeTix.Support.cEnum.CkElement.VoucherShowPhone
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.VoucherShowStub
              dataNode.InnerText = "True"
              ' The stub flag is always "True", while its Address attribute carries bit 8 of the
              ' active check options.
              dataNode.SetAttribute("Address", RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 8))

            Case RenbeTix.Support.cEnum.CkElement.ListOfDepts
              ' ListOfDepts and the L_ deduction and print elements below are presence flags and
              ' always carry "True".
              dataNode.InnerText = "True"

            Case RenbeTix.Support.cEnum.CkElement.L_DedHealth
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.L_DedLife
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.L_DedDental
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.L_DedOther
              dataNode.InnerText = "True"

            Case RenbeTix.Support.cEnum.CkElement.L_Print
              dataNode.InnerText = "True"
            Case RenbeTix.Support.cEnum.CkElement.L_Address
              childNode = Document.CreateElement("Name")
              childNode.InnerText = payeeName
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Street1")
              childNode.InnerText = emp.Address.Street1
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Street2")
              childNode.InnerText = emp.Address.Street2
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("City")
              childNode.InnerText = emp.Address.City
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("State")
              childNode.InnerText = emp.Address.State
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("PostalCode")
              childNode.InnerText = emp.Address.PostalCode
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("IncludeCountry")
              childNode.InnerText = CStr(emp.Address.IncludeCountry)
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Country")
              childNode.InnerText = emp.Address.Country
              dataNode.AppendChild(childNode)

            Case RenbeTix.Support.cEnum.CkElement.L_Memo
              ' This reads a separate "Payroll Message Option" key. Options 1 and 3 mark the node
              ' Use="PayrollMsg" with empty text, option 0 marks it Local and empty, and option 2
              ' marks it Local with the employee notes. Any other value leaves no Use attribute
              ' and empty text.
              Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Message Option", "0"))
                Case 0    'none
                  dataNode.SetAttribute("Use", "Local")
                  dataNode.InnerText = ""
                Case 1    'standard text
                  dataNode.SetAttribute("Use", "PayrollMsg")
                  dataNode.InnerText = ""
                Case 2    'employee memo
                  dataNode.SetAttribute("Use", "Local")
                  dataNode.InnerText = emp.Notes
                Case 3    'pay period
                  dataNode.SetAttribute("Use", "PayrollMsg")
                  dataNode.InnerText = ""
              End Select

            Case RenbeTix.Support.cEnum.CkElement.C_PayeeFormatted
              dataNode.InnerText = payeeName
            Case RenbeTix.Support.cEnum.CkElement.C_AddressBlock
              childNode = Document.CreateElement("Name")
              childNode.InnerText = payeeName
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Street1")
              childNode.InnerText = emp.Address.Street1
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Street2")
              childNode.InnerText = emp.Address.Street2
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("City")
              childNode.InnerText = emp.Address.City
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("State")
              childNode.InnerText = emp.Address.State
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("PostalCode")
              childNode.InnerText = emp.Address.PostalCode
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("IncludeCountry")
              childNode.InnerText = CStr(emp.Address.IncludeCountry)
              dataNode.AppendChild(childNode)
              childNode = Document.CreateElement("Country")
              childNode.InnerText = emp.Address.Country
              dataNode.AppendChild(childNode)
            Case RenbeTix.Support.cEnum.CkElement.C_EmployeeNumber
              dataNode.InnerText = emp.EmNumber
            ' This prints the full number whenever inclusion is on, ignoring the last-four setting
            ' that VoucherSSN honours.
            Case RenbeTix.Support.cEnum.CkElement.C_SSAN
              If CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Include SSAN", "1")) Then
                dataNode.InnerText = emp.SSAN
              Else
                dataNode.InnerText = ""
              End If
            Case RenbeTix.Support.cEnum.CkElement.C_DOB
              ' A date equal to the 1/1/1753 literal is emitted as empty text instead of being
              ' formatted. The same test is repeated for the hire, rehire, evaluation, raise and
              ' retirement dates below.
              If emp.DateOfBirth <> #1/1/1753# Then
                dataNode.InnerText = Format(emp.DateOfBirth, AppState.Session2.CompanyFormats.DateFormat)
              Else
                dataNode.InnerText = ""
              End If
            Case RenbeTix.Support.cEnum.CkElement.C_Gender

              ' Gender text comes from a shared helper that converts the stored Sex value. The
              ' following contact fields are copied from the employee as they are.
              dataNode.InnerText = RenbeTix.Support.cGen.SexAsString(emp.Sex)
            Case RenbeTix.Support.cEnum.CkElement.C_Race
              dataNode.InnerText = emp.Race
            Case RenbeTix.Support.cEnum.CkElement.C_HomePhone
              dataNode.InnerText = emp.HomePhone
            Case RenbeTix.Support.cEnum.CkElement.C_SpouseName
              dataNode.InnerText = emp.SpouseName
            Case RenbeTix.Support.cEnum.CkElement.C_EmergencyPhone
              dataNode.InnerText = emp.EmergencyPhone
            Case RenbeTix.Support.cEnum.CkElement.C_EmergencyContact
              dataNode.InnerText = emp.ContactName
            Case RenbeTix.Support.cEnum.CkElement.C_MobilePhone
              dataNode.InnerText = emp.MobilePhone
            Case RenbeTix.Support.cEnum.CkElement.C_EMail
              dataNode.InnerText = emp.EMailAddress
            Case RenbeTix.Support.cEnum.CkElement.C_CustomEmployee0
              ' Each custom slot from 0 to 7 pairs the company's title for that employee custom
              ' field, used as the Label, with the employee's value for the same slot. The slot
              ' number must match in both calls.
              dataNode.SetAttribute("Label", RenbeTix.clsCoCustom.LoadTitle(RenbeTix.Support.cEnum.RecordCategory.Employee, 0))
              dataNode.InnerText = Employee.GetCustomValue(emp.Id, 0)
            Case RenbeTix.Support.cEnum.CkElement.C_CustomEmployee1
              dataNode.SetAttribute("Label", RenbeTix.clsCoCustom.LoadTitle(RenbeTix.Support.cEnum.RecordCategory.Employee, 1))
              dataNode.InnerText = Employee.GetCustomValue(emp.Id, 1)
            Case RenbeTix.Support.cEnum.CkElement.C_CustomEmployee2
              dataNode.SetAttribute("Label", RenbeTix.clsCoCustom.LoadTitle(RenbeTix.Support.cEnum.RecordCategory.Employee, 2))
              dataNode.InnerText = Employee.GetCustomValue(emp.Id, 2)
            Case RenbeTix.Support.cEnum.CkElement.C_CustomEmployee3
              dataNode.SetAttribute("Label", RenbeTix.clsCoCustom.LoadTitle(RenbeTix.Support.cEnum.RecordCategory.Employee, 3))
              dataNode.InnerText = Employee.GetCustomValue(emp.Id, 3)
            Case RenbeTix.Support.cEnum.CkElement.C_CustomEmployee4
              dataNode.SetAttribute("Label", RenbeTix.clsCoCustom.LoadTitle(RenbeTix.Support.cEnum.RecordCategory.Employee, 4))
              dataNode.InnerText = Employee.GetCustomValue(emp.Id, 4)
            Case RenbeTix.Support.cEnum.CkElement.C_CustomEmployee5
              dataNode.SetAttribute("Label", RenbeTix.clsCoCustom.LoadTitle(RenbeTix.Support.cEnum.RecordCategory.Employee, 5))
              dataNode.InnerText = Employee.GetCustomValue(emp.Id, 5)
            Case RenbeTix.Support.cEnum.CkElement.C_CustomEmployee6
              dataNode.SetAttribute("Label", RenbeTix.clsCoCustom.LoadTitle(RenbeTix.Support.cEnum.RecordCategory.Employee, 6))
              dataNode.InnerText = Employee.GetCustomValue(emp.Id, 6)
            Case RenbeTix.Support.cEnum.CkElement.C_CustomEmployee7
              dataNode.SetAttribute("Label", RenbeTix.clsCoCustom.LoadTitle(RenbeTix.Support.cEnum.RecordCategory.Employee, 7))
              dataNode.InnerText = Employee.GetCustomValue(emp.Id, 7)
            Case RenbeTix.Support.cEnum.CkElement.C_JobNumber
              ' C_JobNumber uses the pay record's department. The numbered variants use the
              ' employee's IdJ1 to IdJ3, each looked up with its matching JobType.
              dataNode.InnerText = JobRecord.GetTitle(payRecord.IdDp, RenbeTix.Support.cEnum.JobType.Dp)
            Case RenbeTix.Support.cEnum.CkElement.C_JobNumber1
              dataNode.InnerText = JobRecord.GetTitle(emp.IdJ1, RenbeTix.Support.cEnum.JobType.J1)
            Case RenbeTix.Support.cEnum.CkElement.C_JobNumber2
              dataNode.InnerText = JobRecord.GetTitle(emp.IdJ2, RenbeTix.Support.cEnum.JobType.J2)
            Case RenbeTix.Support.cEnum.CkElement.C_JobNumber3
              dataNode.InnerText = JobRecord.GetTitle(emp.IdJ3, RenbeTix.Support.cEnum.JobType.J3)
            Case RenbeTix.Support.cEnum.CkElement.C_EmployeeTitle
              dataNode.InnerText = emp.JobTitle
            Case RenbeTix.Support.cEnum.CkElement.C_EmployeeBadge
              dataNode.InnerText = emp.Badge
            Case RenbeTix.Support.cEnum.CkElement.C_EmployeeDateHired
              If emp.DateHired <> #1/1/1753# Then
                dataNode.InnerText = Format(emp.DateHired, AppState.Session2.CompanyFormats.DateFormat)
              Else
                dataNode.InnerText = ""
              End If
            Case RenbeTix.Support.cEnum.CkElement.C_EmployeeDateRehired
              If emp.DateRehired <> #1/1/1753# Then
                dataNode.InnerText = Format(emp.DateRehired, AppState.Session2.CompanyFormats.DateFormat)
              Else
                dataNode.InnerText = ""
              End If
            Case RenbeTix.Support.cEnum.CkElement.C_EmployeeDateEvaluation
              If emp.DateEval <> #1/1/1753# Then
                dataNode.InnerText = Format(emp.DateEval, AppState.Session2.CompanyFormats.DateFormat)
              Else
                dataNode.InnerText = ""
              End If
            Case RenbeTix.Support.cEnum.CkElement.C_EmployeeDateRaise
              If emp.DateRaise <> #1/1/1753# Then
                dataNode.InnerText = Format(emp.DateRaise, AppState.Session2.CompanyFormats.DateFormat)
              Else
                dataNode.InnerText = ""
              End If
            Case RenbeTix.Support.cEnum.CkElement.C_PayrollFrequency
              ' The payroll frequency stored on the pay record is turned into display text by a
              ' shared helper.
              dataNode.InnerText = RenbeTix.Support.cGen.FrequencyAsString(payRecord.Frequency)
            Case RenbeTix.Support.cEnum.CkElement.C_Memo
              ' This follows the same memo option selection as CkMemo and prints the chosen text
              ' directly.
              Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Memo Option", "0"))
                Case 0    'none
                  nodeText = ""
                Case 1    'standard text
                  nodeText = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Memo Text", "")
                Case 2    'employee memo
                  nodeText = emp.CkMemo
                Case 3    'pay period
                  nodeText = Format(payRecord.BeginDate, AppState.Session2.CompanyFormats.DateFormat) & " - " & Format(payRecord.EndDate, AppState.Company.DateFormat)
              End Select
              dataNode.InnerText = nodeText

            Case RenbeTix.Support.cEnum.CkElement.C_RetirementAccount
              ' The retirement account is copied as is, while the two retirement dates below use
              ' the same empty-date test as the other employee dates.
              dataNode.InnerText = emp.RetireAccount
            Case RenbeTix.Support.cEnum.CkElement.C_RetirementDateEligibility
              If emp.RetireDateEligible <> #1/1/1753# Then
                dataNode.InnerText = Format(emp.RetireDateEligible, AppState.Session2.CompanyFormats.DateFormat)
              Else
                dataNode.InnerText = ""
              End If
            Case RenbeTix.Support.cEnum.CkElement.C_RetirementDateEnrollment
              If emp.RetireDateEnrollment <> #1/1/1753# Then
                dataNode.InnerText = Format(emp.RetireDateEnrollment, AppState.Session2.CompanyFormats.DateFormat)
              Else
                dataNode.InnerText = ""
              End If

            Case RenbeTix.Support.cEnum.CkElement.C_FederalMarital

              ' The federal marital status and exemption cases repeat the voucher logic: the first
              ' Federal-anchored item decides the value, and with none the text is empty.
              nodeText = ""
              For Each ded As Deduction2 In payRecord.DeductionItems
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.Federal Then
                  If ded.MaritalStatus = 1 Then
                    nodeText = "Married"
                  Else
                    nodeText = "Single"
                  End If
                  Exit For
                End If
              Next
              dataNode.InnerText = nodeText
            Case RenbeTix.Support.cEnum.CkElement.C_FederalExemptions
              nodeText = ""
              For Each ded As Deduction2 In payRecord.DeductionItems
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.Federal Then
                  nodeText = CStr(ded.ExemptionsA)
                  Exit For
                End If
              Next
              dataNode.InnerText = nodeText

            Case RenbeTix.Support.cEnum.CkElement.C_StateMarital
              ' The node always gets a generic label and empty text first, so a check with no
              ' state item, or a state without marital statuses, still prints the label. When the
              ' state has statuses, the label becomes "<State> Status:", or "MD County:" for MD.
              dataNode.SetAttribute("Label", "Status:")
              dataNode.InnerText = ""
              For Each ded As Deduction2 In payRecord.DeductionItems
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.StateTax1 Then
                  dedState = New RenbeTix.clsSpStateTaxInfo(ded.TaxState)
                  If dedState.MaritalStatusCount > 0 Then

                    nodeText = dedState.State & " Status:"
                    If ded.TaxState = "MD" Then
                      nodeText = "MD County:"
                    End If
                    dataNode.SetAttribute("Label", nodeText)

                    dataNode.InnerText = dedState.MaritalStatusText(ded.MaritalStatus)
                  End If
                  Exit For
                End If
              Next
            Case RenbeTix.Support.cEnum.CkElement.C_StateExemptionsA
              ' The generic label is kept unless the first StateTax1 item's state uses
              ' ExemptionsA. In that case the label becomes the state followed by its own caption,
              ' and the count is converted to text by the assignment.
              dataNode.SetAttribute("Label", "State Exempt:")
              dataNode.InnerText = ""
              For Each ded As Deduction2 In payRecord.DeductionItems
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.StateTax1 Then
                  dedState = New RenbeTix.clsSpStateTaxInfo(ded.TaxState)
                  If dedState.IsExemptionsA Then
                    dataNode.SetAttribute("Label", dedState.State & " " & dedState.ExemptionsAText)
                    dataNode.InnerText = ded.ExemptionsA
                  End If
                  Exit For
                End If
              Next

            ' This mirrors the ExemptionsA case for ExemptionsB. It prints the raw count for every
            ' state, with no MD-specific conversion as in VoucherNumberExemptionsB.
            Case RenbeTix.Support.cEnum.CkElement.C_StateExemptionsB
              dataNode.SetAttribute("Label", "State Exempt:")
              dataNode.InnerText = ""
              For Each ded As Deduction2 In payRecord.DeductionItems
                If ded.Anchor = RenbeTix.Support.cEnum.DedAnchor.StateTax1 Then
                  dedState = New RenbeTix.clsSpStateTaxInfo(ded.TaxState)
                  If dedState.IsExemptionsB Then
                    dataNode.SetAttribute("Label", dedState.State & " " & dedState.ExemptionsBtext)
                    dataNode.InnerText = ded.ExemptionsB
                  End If
                  Exit For
                End If
              Next


          End Select
          ' The node is appended only on the first sighting of its identifier, and that includes
          ' nodes no Case filled.
          checkNode.AppendChild(dataNode)
        End If
      Next     'ck_element

    Next     'ck_block

    ' The element carries the Page, Family, IdRecord, Number and Payee attributes plus one Data_
    ' child per distinct style element.
    Return checkNode

  End Function

#End Region

#End Region

End Class
End Namespace
