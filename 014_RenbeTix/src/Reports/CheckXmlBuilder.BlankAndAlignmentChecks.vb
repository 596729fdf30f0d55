' Builds one Check XML element for a page from the current check style's layout. Text fields are
' left empty. Flag fields are either fixed or, in the payroll variant, read from the active
' check's options. Both builders walk _checkStyle.BlockAL block by block and each block's
' ElementAL element by element, creating one Data_ child per distinct element identifier in
' first-seen order. BuildPayrollCheck writes Family 7, types the top and bottom lines Blank, and
' sets flags True or from _activeCheck. BuildStandardCheck writes Family 5, types those lines
' Alignment, and sets every flag False. Both create nodes through the shared Document and return
' the Check element without attaching it to any parent.
Namespace Reports
Partial Class CheckXmlBuilder
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Produces the Family 7 Check element for the given page. Amount, AmountInWords, FedTIN,
    ''' Form_LaserOrInk and the stub Address attribute come from cGen.BitCheck applied to
    ''' _activeCheck.Options. SignatureLine also depends on a company setting, and Bar_SignatureLine
    ''' on _activeCheck.MICRSignatureLines. So _activeCheck must be set along with Document and
    ''' _checkStyle before the call. Most other flags are the text True and all other fields are
    ''' empty text.
    ''' </summary>
    Private Function BuildPayrollCheck(ByVal page As Integer) As Xml.XmlElement

        Dim sampleAmount As Decimal = 123.45

        Dim nameFormat As RenbeTix.Support.cEnum.FormatName = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Name Format", 7)

        Dim ckb As RenbeTix.Check.cCkBlock
        Dim ckel As RenbeTix.Check.cCkElement

        ' The root element carries the page number plus fixed record, number and payee attributes.
        ' Integer arguments to SetAttribute are converted to their decimal text, so page 3 becomes
        ' Page="3".
        Dim xelC As Xml.XmlElement = Document.CreateElement("Check")
        xelC.SetAttribute("Page", page)
        ' Family 7 is written only by this builder; BuildStandardCheck writes 5 in the same
        ' attribute, so this attribute is what separates the two root elements.
        xelC.SetAttribute("Family", 7)
        ' IdRecord and Number are fixed at 0 and Payee at empty text, whatever _activeCheck holds,
        ' so the root never names a stored check or payee.
        xelC.SetAttribute("IdRecord", 0)
        xelC.SetAttribute("Number", 0)
        xelC.SetAttribute("Payee", "")
        ' xelE is the Data_ element for the current layout element. xelP is reassigned by each
        ' CreateElement call before it is appended, so every sub-element is a separate node even
        ' though one variable holds them all.
        Dim xelE, xelP As Xml.XmlElement
        Dim nam As String
        ' Blocks are walked in BlockAL order and elements in each block's ElementAL order, so
        ' child order follows first appearance across the whole style. For blocks [Date, Amount]
        ' and [Amount, MemoNormal], the children come out as Date, Amount, MemoNormal.
        For Each ckb In _checkStyle.BlockAL
            For Each ckel In ckb.ElementAL
                ' The child name is Data_ joined with the element's identifier; the Data_ prefix
                ' keeps it a valid XML name, and each identifier maps to exactly one name.
                nam = "Data_" & ckel.Identifier
                ' SelectSingleNode with a bare name looks only at direct children of xelC, so an
                ' identifier that appears in several blocks yields one child built from its first
                ' occurrence. Later duplicates are skipped entirely, including their block's
                ' BaseWidth and the element's X.
                If xelC.SelectSingleNode(nam) Is Nothing Then
                    ' Created before the Select Case so that an identifier with no matching Case
                    ' still gets an empty child appended, since there is no Case Else.
                    xelE = Document.CreateElement(nam)
                    Select Case ckel.Identifier
                        Case RenbeTix.Support.cEnum.CkElement.Amount
                            ' Amount's text is whatever cGen.BitCheck returns for the active
                            ' check's Options with argument 1, converted to text. FedTIN and
                            ' Form_LaserOrInk use the same call below, so these three always carry
                            ' identical text in this builder.
                            xelE.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 1)
                        Case RenbeTix.Support.cEnum.CkElement.Date
                            ' MaxWidth is the room from the element's X to its block's BaseWidth;
                            ' with BaseWidth 800 and X 550 it is 250. Nothing clamps the result,
                            ' so an X past BaseWidth writes a negative number.
                            xelE.SetAttribute("MaxWidth", ckb.BaseWidth - ckel.X)
                            ' Normal and Short are appended in that order with empty text, giving
                            ' Date the same two-child shape that MemoDdbLine gets further down.
                            xelP = Document.CreateElement("Normal")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Short")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        Case RenbeTix.Support.cEnum.CkElement.CheckNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Custom
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.MemoNormal
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.MemoCheckName
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.MemoDdbNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Address
                            ' Address gets eight sub-elements in a fixed order, Name through
                            ' Country, all empty except IncludeCountry. AddressOnStub and
                            ' CompanyAddress build the same eight-part shape in both builders, so
                            ' the shapes only stay alike if all six copies are changed together.
                            xelP = Document.CreateElement("Name")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street1")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street2")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("City")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("State")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("PostalCode")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            ' Assigning a Boolean to InnerText uses implicit string conversion,
                            ' which writes the text False (or True elsewhere), not 0 or 1.
                            xelP = Document.CreateElement("IncludeCountry")
                            xelP.InnerText = False
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Country")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        Case RenbeTix.Support.cEnum.CkElement.AmountInWords
                            ' AmountInWords calls BitCheck with argument 3 on the same Options
                            ' value, so its text can differ from Amount's, which uses argument 1.
                            xelE.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 3)
                        Case RenbeTix.Support.cEnum.CkElement.AmountInWordsNumeric
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.SignatureLine
                            ' The company setting Signature on Blank, read with False as its
                            ' default, gates this flag. When it converts to True, the text comes
                            ' from BitCheck with argument 6. Otherwise the text is False without
                            ' consulting Options. A setting value that CBool cannot convert raises
                            ' InvalidCastException here.
                            If CBool(AppState.Session2.CompanyFormats.GetSetting("Checks", "Signature on Blank", False)) Then
                                xelE.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 6)
                            Else
                                xelE.InnerText = False
                            End If
                        Case RenbeTix.Support.cEnum.CkElement.FedTIN
                            ' Same BitCheck argument as Amount, so FedTIN's text always matches
                            ' Amount's in this builder.
                            xelE.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 1)
                        Case RenbeTix.Support.cEnum.CkElement.MemoDdbLine
                            ' Same width rule and Normal/Short pair as Date: for BaseWidth 600 and
                            ' X 120, MaxWidth is 480.
                            xelE.SetAttribute("MaxWidth", ckb.BaseWidth - ckel.X)
                            xelP = Document.CreateElement("Normal")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Short")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        ' The Bar_ flags from Bar_Amount through Bar_Memo, and from Bar_PayPeriod
                        ' through Bar_PayrollDescription, are the text True without any condition.
                        ' Only Bar_SignatureLine looks at the active check.
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Amount
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Date
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_CheckNumber
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Custom
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Address
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_AmountInWords
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_FedTIN
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Memo
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_SignatureLine
                            ' MICRSignatureLines picks one of three outcomes. 0 writes False with
                            ' no Count attribute. 1 writes True with Count 1. Any other value,
                            ' such as 2, 5 or a negative number, writes True with Count 2, so
                            ' Count is never above 2.
                            If _activeCheck.MICRSignatureLines = 0 Then
                                xelE.InnerText = False
                            ElseIf _activeCheck.MICRSignatureLines = 1 Then
                                xelE.InnerText = True
                                xelE.SetAttribute("Count", "1")
                            Else
                                xelE.InnerText = True
                                xelE.SetAttribute("Count", "2")
                            End If
                        Case RenbeTix.Support.cEnum.CkElement.Bar_PayPeriod
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_BeginPeriod
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_EndPeriod
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_PayDate
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_PayFrequency
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Bar_PayrollDescription
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Form_LaserOrInk
                            ' Form_LaserOrInk shares argument 1 with Amount and FedTIN; the Form_
                            ' values after it stay empty.
                            xelE.InnerText = RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 1)
                        Case RenbeTix.Support.cEnum.CkElement.Form_CheckNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Form_Amount
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Form_Date
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Form_Payee
                            xelE.InnerText = ""
                        ' Blank_LineTop and Blank_LineBottom get only a Type attribute of Blank
                        ' and no text. BuildStandardCheck writes Alignment in the same place, so
                        ' this attribute value is what marks which builder produced these lines.
                        Case RenbeTix.Support.cEnum.CkElement.Blank_LineTop
                            xelE.SetAttribute("Type", "Blank")
                        Case RenbeTix.Support.cEnum.CkElement.Blank_LineBottom
                            xelE.SetAttribute("Type", "Blank")
                        ' The stub layout values from StubVerticalPositionAdjust through
                        ' StubLineHeight are empty text in both builders.
                        Case RenbeTix.Support.cEnum.CkElement.StubVerticalPositionAdjust
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubFont
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubHorizontalScaling
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubVerticalScaling
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubVerticalCompression
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubBottomMargin
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubLineHeight
                            xelE.InnerText = ""
                        ' ShowVoucherDetail, the stub detail, StubAddHeight, the four Voucher_
                        ' flags and CheckPrintedOnStub are all the text True in this builder and
                        ' False in the standard one.
                        Case RenbeTix.Support.cEnum.CkElement.ShowVoucherDetail
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.ShowVoucherStubDetail
                            xelE.InnerText = True
                            ' The stub detail element holds its flag as text and a separate
                            ' Address attribute from BitCheck with argument 8. The text is fixed
                            ' at True while the attribute follows the active check's options.
                            xelE.SetAttribute("Address", RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 8))
                        Case RenbeTix.Support.cEnum.CkElement.StubAddHeight
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Voucher_IncludeDate
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Voucher_IncludeAmount
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Voucher_SupportAddress
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.Voucher_IncludeNotation
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.CheckPrintedOnStub
                            xelE.InnerText = True
                        Case RenbeTix.Support.cEnum.CkElement.AddressOnStub
                            ' Same eight-part shape as Address, with IncludeCountry again written
                            ' as False.
                            xelP = Document.CreateElement("Name")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street1")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street2")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("City")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("State")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("PostalCode")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("IncludeCountry")
                            xelP.InnerText = False
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Country")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        Case RenbeTix.Support.cEnum.CkElement.LogoCheck
                            ' LogoCheck gets a Use attribute fixed at Local plus empty text; the
                            ' standard builder writes it identically.
                            xelE.SetAttribute("Use", "Local")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanyName
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanyAddress
                            ' Third copy of the eight-part address shape, here for the company, in
                            ' the same order as Address.
                            xelP = Document.CreateElement("Name")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street1")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street2")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("City")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("State")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("PostalCode")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("IncludeCountry")
                            xelP.InnerText = False
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Country")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        ' Company identifiers, phone, and the pay-period, date, frequency and
                        ' description values are all empty text with no attributes.
                        Case RenbeTix.Support.cEnum.CkElement.CompanyFedTIN
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanyStateTIN
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanySUTA
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanySUID
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanyPhone
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PayPeriod
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BeginPeriod
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EndPeriod
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PayDate
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PayFrequency
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PayrollDescription
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField1
                            ' Each of the eight user fields, 1 to 4 and 1b to 4b, gets an empty
                            ' Label attribute as well as empty text, so the attribute is always
                            ' present on these children.
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField2
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField3
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField4
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField1b
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField2b
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField3b
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField4b
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        ' People code, bank and employee account entries are empty text with no
                        ' attributes.
                        Case RenbeTix.Support.cEnum.CkElement.PeopleCodes
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PC_Code
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PC_Description
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PC_Amount
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankEFTNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankABANumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankAccountNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankName
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankAddress
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankFractional
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeEFTNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeABANumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccountNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccountType
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccountAmount
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccount2Number
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccount2Type
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeStatus_Blank
                            ' These three _Blank entries are the only children with non-empty
                            ' labels: Status: for employee status, and State Exempt: for both
                            ' state code entries.
                            xelE.SetAttribute("Label", "Status:")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StateCodeExempt_Blank
                            xelE.SetAttribute("Label", "State Exempt:")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StateCodeDependents_Blank
                            xelE.SetAttribute("Label", "State Exempt:")
                            xelE.InnerText = ""
                    End Select
                    ' Appended inside the If, so each identifier yields one child. A later
                    ' duplicate leaves the earlier child as it was.
                    xelC.AppendChild(xelE)
                End If
            Next
        Next

        ' The element was created through Document but is returned without being attached to any
        ' parent node.
        Return xelC

    End Function

    ''' <summary>
    ''' Produces the Family 5 Check element for the given page. It uses the same block walk, Data_
    ''' naming and first-occurrence rule as BuildPayrollCheck. Every flag is the text False and
    ''' every other field is empty, so the output reads neither _activeCheck nor the Signature on
    ''' Blank setting; only Document and _checkStyle need to be set. Top and bottom lines are typed
    ''' Alignment instead of Blank.
    ''' </summary>
    Private Function BuildStandardCheck(ByVal page As Integer) As Xml.XmlElement

        Dim sampleAmount As Decimal = 123.45

        Dim nameFormat As RenbeTix.Support.cEnum.FormatName = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Name Format", 7)

        Dim ckb As RenbeTix.Check.cCkBlock
        Dim ckel As RenbeTix.Check.cCkElement

        ' Root attributes match the payroll builder except Family, which is 5 here; IdRecord,
        ' Number and Payee are again 0, 0 and empty.
        Dim xelC As Xml.XmlElement = Document.CreateElement("Check")
        xelC.SetAttribute("Page", page)
        xelC.SetAttribute("Family", 5)
        xelC.SetAttribute("IdRecord", 0)
        xelC.SetAttribute("Number", 0)
        xelC.SetAttribute("Payee", "")
        Dim xelE, xelP As Xml.XmlElement
        Dim nam As String
        ' Same block-then-element walk as BuildPayrollCheck. For a given style, both builders emit
        ' their Data_ children in the same order and differ only in text and attributes.
        For Each ckb In _checkStyle.BlockAL
            For Each ckel In ckb.ElementAL
                nam = "Data_" & ckel.Identifier
                ' Same direct-child lookup, so a repeated identifier keeps the first block's
                ' values. For Date in a block with BaseWidth 800, then one with 500, both at X
                ' 550, MaxWidth is 250 from the first, not -50 from the second.
                If xelC.SelectSingleNode(nam) Is Nothing Then
                    xelE = Document.CreateElement(nam)
                    Select Case ckel.Identifier
                        Case RenbeTix.Support.cEnum.CkElement.Amount
                            ' Amount is empty text here, where the payroll builder writes a
                            ' BitCheck result.
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Date
                            ' Width is BaseWidth minus X for the first block containing Date, as
                            ' in the payroll builder; the Normal and Short children follow it.
                            xelE.SetAttribute("MaxWidth", ckb.BaseWidth - ckel.X)
                            xelP = Document.CreateElement("Normal")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Short")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        Case RenbeTix.Support.cEnum.CkElement.CheckNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Custom
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.MemoNormal
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.MemoCheckName
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.MemoDdbNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Address
                            ' Same eight-part address shape as in BuildPayrollCheck,
                            ' IncludeCountry False and the rest empty.
                            xelP = Document.CreateElement("Name")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street1")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street2")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("City")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("State")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("PostalCode")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("IncludeCountry")
                            xelP.InnerText = False
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Country")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        Case RenbeTix.Support.cEnum.CkElement.AmountInWords
                            ' AmountInWords, SignatureLine and FedTIN are fixed at False instead
                            ' of being read from Options, so this output does not change with the
                            ' active check.
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.AmountInWordsNumeric
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.SignatureLine
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.FedTIN
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.MemoDdbLine
                            xelE.SetAttribute("MaxWidth", ckb.BaseWidth - ckel.X)
                            xelP = Document.CreateElement("Normal")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Short")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        ' Every Bar_ flag is False, including Bar_SignatureLine, which therefore
                        ' never gets a Count attribute in this output.
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Amount
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Date
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_CheckNumber
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Custom
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Address
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_AmountInWords
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_FedTIN
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_Memo
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_SignatureLine
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_PayPeriod
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_BeginPeriod
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_EndPeriod
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_PayDate
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_PayFrequency
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Bar_PayrollDescription
                            xelE.InnerText = False
                        ' Form_LaserOrInk is False; the Form_ values after it stay empty, as in
                        ' the payroll builder.
                        Case RenbeTix.Support.cEnum.CkElement.Form_LaserOrInk
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Form_CheckNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Form_Amount
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Form_Date
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Form_Payee
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.Blank_LineTop
                            ' Type Alignment on the top and bottom lines is the only attribute
                            ' value separating them from the payroll builder's Blank typing.
                            xelE.SetAttribute("Type", "Alignment")
                        Case RenbeTix.Support.cEnum.CkElement.Blank_LineBottom
                            xelE.SetAttribute("Type", "Alignment")
                        Case RenbeTix.Support.cEnum.CkElement.StubVerticalPositionAdjust
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubFont
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubHorizontalScaling
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubVerticalScaling
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubVerticalCompression
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubBottomMargin
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StubLineHeight
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.ShowVoucherDetail
                            ' All voucher and stub display flags are False here.
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.ShowVoucherStubDetail
                            xelE.InnerText = False
                            ' The Address attribute is False as well, so, unlike the payroll
                            ' builder, the stub detail text and its attribute always agree.
                            xelE.SetAttribute("Address", False)
                        Case RenbeTix.Support.cEnum.CkElement.StubAddHeight
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Voucher_IncludeDate
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Voucher_IncludeAmount
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Voucher_SupportAddress
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.Voucher_IncludeNotation
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.CheckPrintedOnStub
                            xelE.InnerText = False
                        Case RenbeTix.Support.cEnum.CkElement.AddressOnStub
                            xelP = Document.CreateElement("Name")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street1")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street2")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("City")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("State")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("PostalCode")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("IncludeCountry")
                            xelP.InnerText = False
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Country")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        Case RenbeTix.Support.cEnum.CkElement.LogoCheck
                            ' The logo, company, pay-period, user-field, bank and employee entries
                            ' from here on match BuildPayrollCheck exactly, including the Local
                            ' logo source and the Status: and State Exempt: labels.
                            xelE.SetAttribute("Use", "Local")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanyName
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanyAddress
                            xelP = Document.CreateElement("Name")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street1")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Street2")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("City")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("State")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("PostalCode")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("IncludeCountry")
                            xelP.InnerText = False
                            xelE.AppendChild(xelP)
                            xelP = Document.CreateElement("Country")
                            xelP.InnerText = ""
                            xelE.AppendChild(xelP)
                        Case RenbeTix.Support.cEnum.CkElement.CompanyFedTIN
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanyStateTIN
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanySUTA
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanySUID
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.CompanyPhone
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PayPeriod
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BeginPeriod
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EndPeriod
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PayDate
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PayFrequency
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PayrollDescription
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField1
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField2
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField3
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField4
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField1b
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField2b
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField3b
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.UserField4b
                            xelE.SetAttribute("Label", "")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PeopleCodes
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PC_Code
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PC_Description
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.PC_Amount
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankEFTNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankABANumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankAccountNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankName
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankAddress
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.BankFractional
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeEFTNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeABANumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccountNumber
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccountType
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccountAmount
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccount2Number
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeAccount2Type
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.EmployeeStatus_Blank
                            xelE.SetAttribute("Label", "Status:")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StateCodeExempt_Blank
                            xelE.SetAttribute("Label", "State Exempt:")
                            xelE.InnerText = ""
                        Case RenbeTix.Support.cEnum.CkElement.StateCodeDependents_Blank
                            xelE.SetAttribute("Label", "State Exempt:")
                            xelE.InnerText = ""
                    End Select
                    ' One child per distinct identifier, appended in first-seen order, as in the
                    ' payroll builder.
                    xelC.AppendChild(xelE)
                End If
            Next
        Next

        ' Returned without a parent, like the payroll result.
        Return xelC

    End Function


End Class
End Namespace
