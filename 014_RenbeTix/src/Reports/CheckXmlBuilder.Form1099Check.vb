' Builds one XML "Check" element that describes a Form 1099 payment check for a single pay record.
' The method loads the pay record and its recipient, then works out one amount and one payee
' string that many fields reuse. It walks every element of every block in _checkStyle and emits
' one Data_<identifier> child for each distinct identifier. Values come from the pay record, the
' recipient, the company's "Check Options" settings and the Options of _activeCheck, so both of
' those must be set on the builder before the call. The element is created on the shared Document
' but returned unattached, and _hasBitZeroSet may be raised as a side effect.
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Check
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace Reports
Partial Friend Class CheckXmlBuilder
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Returns the Check element for idRecord. The page argument is only copied into the Page
    ''' attribute. Each layout element produces a child named "Data_" plus its numeric identifier.
    ''' An identifier that no Case handles still yields an empty child, so the output always has one
    ''' child for each distinct identifier in the style.
    ''' </summary>
    Private Function BuildCheckElement2(ByVal idRecord As Integer, ByVal page As Integer) As XmlElement

        Dim pay As PayRecord
        Dim tax As TaxLine2
        Dim recipientInfo As Recipient
        Dim fmt As FormatName
        Dim amount As Decimal
        Dim blk As cCkBlock
        Dim elm As cCkElement
        ' The variable text first holds the child element's name and is then reused as scratch
        ' space for memo and tax values. Branches that build a value set it to "" first so that
        ' the name does not leak into the output.
        Dim text As String
        Dim rcd As XmlElement
        Dim el As XmlElement
        Dim child As XmlElement

        ' The pay record and the recipient are each loaded once and shared by every Case below.
        ' The recipient comes from pay.IdRc, so it always matches the pay record.
        pay = New PayRecord(idRecord, True)
        recipientInfo = New Recipient(pay.IdRc)
        ' The stored setting is a string. CInt turns it into a number and CType turns that into
        ' FormatName, using "7" when the setting is absent. A non-numeric setting makes CInt throw
        ' InvalidCastException before any XML is built.
        fmt = CType(CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Name Format", "7")), FormatName)
        ' Every amount field below is built from this single value. For example, NetPay 1500.00
        ' with DDAmount 1200.00 gives 300.00, and that 300.00 appears in words, in figures and as
        ' stars.
        amount = pay.NetPay - pay.DDAmount

        Dim payee As String

        ' Family is always "2" for this builder. Page, IdRecord, Number and Payee identify the
        ' check to whatever reads the XML.
        rcd = Document.CreateElement("Check")
        rcd.SetAttribute("Page", CStr(page))
        rcd.SetAttribute("Family", "2")
        rcd.SetAttribute("IdRecord", CStr(idRecord))

        rcd.SetAttribute("Number", CStr(pay.CheckNumber))
        ' The payee string is formatted once with fmt. It is reused for the Payee attribute,
        ' _xc_Payee, _xc_Name and the Name child of every address block.
        payee = recipientInfo.Name.FormattedAs(fmt)
        rcd.SetAttribute("Payee", payee)

        ' _hasBitZeroSet is only ever set to True here and never cleared. Once any check built by
        ' this instance passes the test, the flag stays True for that instance.
        If BitCheck(pay.Switches, 0) Then _hasBitZeroSet = True

        ' Blocks are visited in BlockAL order, and elements within each block in ElementAL order.
        ' That order decides which block wins when an identifier repeats.
        For Each blk In _checkStyle.BlockAL
            For Each elm In blk.ElementAL
                text = "Data_" & CInt(elm.Identifier)
                ' This skips an identifier that already has a Data_ child on rcd. For example, if
                ' blocks A and B both contain identifier 5, only A's element produces Data_5, and
                ' any MaxWidth comes from A's BaseWidth.
                If rcd.SelectSingleNode(text) IsNot Nothing Then Continue For
                el = Document.CreateElement(text)

                Select Case elm.Identifier

                    Case CkElement._xa_OrientationLandscape
                        ' Landscape orientation, EnablePrint and the 1099 landscape flag all read
                        ' BitCheck of Options with index 1, so they always carry the same value.
                        el.InnerText = CStr(BitCheck(_activeCheck.Options, 1))

                    Case CkElement._xa_Amount
                        ' MaxWidth is the room left from the element's X position to the block's
                        ' base width. For example, BaseWidth 800 with X 120 gives "680".
                        el.SetAttribute("MaxWidth", CStr(blk.BaseWidth - elm.X))
                        child = Document.CreateElement("Normal")
                        ' Both the full and the short wording are supplied. Normal uses WordAmount
                        ' with False and Short uses it with True.
                        child.InnerText = WordAmount(amount, False)
                        el.AppendChild(child)
                        child = Document.CreateElement("Short")
                        child.InnerText = WordAmount(amount, True)
                        el.AppendChild(child)

                    Case CkElement._xl_Amount
                        ' The figure-based amount fields differ only in which formatting helper
                        ' they call. All of them use the same net amount.
                        el.InnerText = FormatAmountWithDollarStars(amount)

                    Case CkElement._xl_AmountWords
                        el.InnerText = FormatAmountWithLeadingDollar(amount)

                    Case CkElement._xl_AmountCents
                        el.InnerText = FormatAmountAsStars(amount)

                    Case CkElement._xl_Date
                        ' The pay date uses the CompanyFormats date format from Session2. The
                        ' memo's date range below uses AppState.Company.DateFormat instead.
                        el.InnerText = Format(pay.PayDate, AppState.Session2.CompanyFormats.DateFormat)

                    Case CkElement._xc_Payee
                        el.InnerText = payee

                    ' This address block has the same eight children, in the same order, as
                    ' _xd_RcPayee and _xc_Address. A change to one of them should be made to all
                    ' three so they stay consistent.
                    Case CkElement._xd_Payee
                        child = Document.CreateElement("Name")
                        child.InnerText = payee
                        el.AppendChild(child)

                        child = Document.CreateElement("Street1")
                        child.InnerText = recipientInfo.Address.Street1
                        el.AppendChild(child)

                        child = Document.CreateElement("Street2")
                        child.InnerText = recipientInfo.Address.Street2
                        el.AppendChild(child)

                        child = Document.CreateElement("City")
                        child.InnerText = recipientInfo.Address.City
                        el.AppendChild(child)

                        child = Document.CreateElement("State")
                        child.InnerText = recipientInfo.Address.State
                        el.AppendChild(child)

                        child = Document.CreateElement("PostalCode")
                        child.InnerText = recipientInfo.Address.PostalCode
                        el.AppendChild(child)

                        child = Document.CreateElement("IncludeCountry")
                        ' IncludeCountry is written as CStr of the recipient's value. Country is
                        ' written whatever that value is.
                        child.InnerText = CStr(recipientInfo.Address.IncludeCountry)
                        el.AppendChild(child)

                        child = Document.CreateElement("Country")
                        child.InnerText = recipientInfo.Address.Country
                        el.AppendChild(child)

                    Case CkElement._xa_OrientationPortrait
                        ' Portrait orientation reads index 3 of the check options, not the index 1
                        ' used for landscape.
                        el.InnerText = CStr(BitCheck(_activeCheck.Options, 3))

                    Case CkElement._xl_Memo
                        ' The memo option maps as follows: 0 gives an empty memo, 1 gives the
                        ' fixed "Form 1099 Memo Text" setting, 2 gives the recipient's CkMemo, and
                        ' 3 gives the pay period as BeginDate - EndDate.
                        Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Memo Option", "0"))
                            Case 0 : text = ""
                            Case 1 : text = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Memo Text", "")
                            Case 2 : text = recipientInfo.CkMemo
                            ' Option 3 joins two dates with " - ". For a period from the 1st to
                            ' the 15th, the output reads as the two formatted dates separated by a
                            ' spaced hyphen.
                            Case 3 : text = Format(pay.BeginDate, AppState.Company.DateFormat) & " - " & Format(pay.EndDate, AppState.Company.DateFormat)
                        End Select
                        el.InnerText = text

                    Case CkElement._xa_EnableDD
                        ' Direct-deposit enabling reads index 6 of _activeCheck.Options.
                        el.InnerText = CStr(BitCheck(_activeCheck.Options, 6))

                    Case CkElement._xa_EnablePrint
                        ' This shares index 1 with the landscape flags above.
                        el.InnerText = CStr(BitCheck(_activeCheck.Options, 1))

                    Case CkElement._xp_Amount1
                        el.SetAttribute("MaxWidth", CStr(blk.BaseWidth - elm.X))
                        child = Document.CreateElement("Normal")
                        ' This is the same wording as _xa_Amount, but both variants are
                        ' upper-cased.
                        child.InnerText = WordAmount(amount, False).ToUpper
                        el.AppendChild(child)
                        child = Document.CreateElement("Short")
                        child.InnerText = WordAmount(amount, True).ToUpper
                        el.AppendChild(child)

                    Case CkElement._xch_EnableScrollAmount
                        ' The scroll flags for amount, memo, date and payee are always "True" for
                        ' this check family.
                        el.InnerText = "True"

                    Case CkElement._xch_EnableScrollMemo
                        el.InnerText = "True"

                    Case CkElement._xch_EnableScrollDate
                        el.InnerText = "True"

                    Case CkElement._xch_EnableScrollPayee
                        el.InnerText = "True"

                    Case CkElement._xch_EnablePrintMemo
                        ' The memo is computed again with the same option mapping. Only whether it
                        ' is empty matters here.
                        Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Memo Option", "0"))
                            Case 0 : text = ""
                            Case 1 : text = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Memo Text", "")
                            Case 2 : text = recipientInfo.CkMemo
                            Case 3 : text = Format(pay.BeginDate, AppState.Company.DateFormat) & " - " & Format(pay.EndDate, AppState.Company.DateFormat)
                        End Select
                        ' A non-empty memo gives "True" and an empty memo gives "False". With
                        ' option 0 the memo flag is therefore always "False".
                        If text.Length > 0 Then text = "True" Else text = "False"
                        el.InnerText = text

                    Case CkElement._xch_EnablePrintDate
                        el.InnerText = "True"

                    Case CkElement._xch_EnablePrintPayee
                        el.InnerText = "True"

                    Case CkElement._xch_EnablePrintAmount1
                        el.InnerText = "True"

                    Case CkElement._xa_SignatureLineQty
                        ' With 0 signature lines the output is "False" and has no Count attribute.
                        ' With 1 line it is "True" with Count "1". Any other value, including 3 or
                        ' more, gives "True" with Count "2".
                        If _activeCheck.MICRSignatureLines = 0 Then
                            el.InnerText = "False"
                        ElseIf _activeCheck.MICRSignatureLines = 1 Then
                            el.InnerText = "True"
                            el.SetAttribute("Count", "1")
                        Else
                            el.InnerText = "True"
                            el.SetAttribute("Count", "2")
                        End If

                    Case CkElement._xM_IncludePreAuth
                        ' The PreAuth, Eft, Hold, Keep, Order and Item inclusion flags are always
                        ' "True" here.
                        el.InnerText = "True"

                    Case CkElement._xM_IncludeEft
                        el.InnerText = "True"

                    Case CkElement._xM_IncludeHold
                        el.InnerText = "True"

                    Case CkElement._xM_IncludeKeep
                        el.InnerText = "True"

                    Case CkElement._xM_IncludeOrder
                        el.InnerText = "True"

                    Case CkElement._xM_IncludeItem
                        el.InnerText = "True"

                    Case CkElement._xa_OrientationLandscape1099
                        ' The 1099-specific landscape flag uses index 1, the same as
                        ' _xa_OrientationLandscape.
                        el.InnerText = CStr(BitCheck(_activeCheck.Options, 1))

                    Case CkElement._xl_RcPayee
                        ' This uses the company's general NameFormat rather than fmt. It can
                        ' therefore differ from the Payee attribute when the two settings differ.
                        el.InnerText = recipientInfo.Name.FormattedAs(AppState.Session2.CompanyFormats.NameFormat)

                    Case CkElement._xl_RcSsan
                        ' "Include SSAN" (default "1") decides whether anything is printed. Only
                        ' when it is on does "Include Last Four" (default "0") choose between
                        ' SSAN_Last4 and the full SSAN.
                        If CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Include SSAN", "1")) Then
                            If CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Include Last Four", "0")) Then
                                el.InnerText = recipientInfo.SSAN_Last4
                            Else
                                el.InnerText = recipientInfo.SSAN
                            End If
                        Else
                            el.InnerText = ""
                        End If

                    Case CkElement._xl_RcFein
                        ' The FEIN is printed unless "Form 1099 Include FEIN" is turned off. The
                        ' setting defaults to "1".
                        If CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Include FEIN", "1")) Then
                            el.InnerText = recipientInfo.FederalEIN
                        Else
                            el.InnerText = ""
                        End If

                    Case CkElement._xl_PayDate
                        el.InnerText = Format(pay.PayDate, AppState.Session2.CompanyFormats.DateFormat)

                    Case CkElement._xa_CkBl_Addr
                        ' Both nested sections are tagged Type "Form1099". Their content is built
                        ' from the same pay record by the helper methods.
                        el.SetAttribute("Type", "Form1099")
                        el.AppendChild(BuildCompanySection(pay))

                    Case CkElement._xa_CkBl_Atr
                        el.SetAttribute("Type", "Form1099")
                        el.AppendChild(BuildPaySummarySection(pay))

                    Case CkElement._xl_TaxStatus
                        text = ""
                        ' Only the first tax line anchored to Fed is used, and the loop then
                        ' exits. When there is no such line the text stays empty.
                        For Each tax In pay.Taxes
                            If tax.Anchor <> TaxAnchor.Fed Then Continue For
                            ' A MaritalStatus of exactly 1 prints "Married" and every other value
                            ' prints "Single". Unlike _xl_MaritalStatus, this ignores the
                            ' recipient's FormType.
                            If tax.MaritalStatus = 1 Then
                                text = "Married"
                            Else
                                text = "Single"
                            End If
                            Exit For
                        Next
                        el.InnerText = text

                    Case CkElement._xl_TaxAllow
                        text = ""
                        ' Federal allowances are printed only for recipients whose FormType is DE.
                        ' All other recipients get an empty value.
                        If recipientInfo.FormType = Form1099Type.DE Then
                            For Each tax In pay.Taxes
                                If tax.Anchor <> TaxAnchor.Fed Then Continue For
                                text = CStr(tax.ExemptionsA)
                                Exit For
                            Next
                        End If
                        el.InnerText = text

                    Case CkElement._xl_TaxMarital
                        text = ""
                        If recipientInfo.FormType = Form1099Type.DE Then
                            For Each tax In pay.Taxes
                                If tax.Anchor <> TaxAnchor.State Then Continue For
                                ' This looks only at the first State-anchored tax line and loads
                                ' clsSpStateTaxInfo for its TaxState. Later state lines are never
                                ' examined.
                                Dim sst As New clsSpStateTaxInfo(tax.TaxState)
                                ' Text is written only when the state defines marital statuses.
                                ' Otherwise the value stays empty even for DE recipients.
                                If sst.MaritalStatusCount > 0 Then text = sst.MaritalStatusText(tax.MaritalStatus)
                                Exit For
                            Next
                        End If
                        el.InnerText = text

                    Case CkElement._xl_TaxAllowA
                        text = ""
                        For Each tax In pay.Taxes
                            If tax.Anchor <> TaxAnchor.State Then Continue For
                            Dim sst As New clsSpStateTaxInfo(tax.TaxState)
                            ' The ExemptionsA count is printed only if the first state line's
                            ' state uses A exemptions. This Case does not check FormType.
                            If sst.IsExemptionsA Then text = CStr(tax.ExemptionsA)
                            Exit For
                        Next
                        el.InnerText = text

                    Case CkElement._xl_TaxAllowC
                        text = ""
                        For Each tax In pay.Taxes
                            If tax.Anchor <> TaxAnchor.State Then Continue For
                            Dim sst As New clsSpStateTaxInfo(tax.TaxState)
                            ' The element named AllowC prints ExemptionsB, and only when the
                            ' state's IsExemptionsB is set.
                            If sst.IsExemptionsB Then text = CStr(tax.ExemptionsB)
                            Exit For
                        Next
                        el.InnerText = text

                    Case CkElement._xl_RcJob1
                        ' The department title comes from the pay record's IdDp. _xc_DpJobCode
                        ' below produces the same value.
                        el.InnerText = JobRecord.GetTitle(pay.IdDp, JobType.Department)

                    Case CkElement._xl_RcSsan_Last4
                        ' This honors "Include SSAN" but always prints the last four digits,
                        ' whatever the "Include Last Four" setting is.
                        If CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Include SSAN", "1")) Then
                            el.InnerText = recipientInfo.SSAN_Last4
                        Else
                            el.InnerText = ""
                        End If

                    Case CkElement._xch_CkBlock_PrintTaxInfo
                        el.InnerText = "True"

                    Case CkElement._xch_CkBlock_PrintFedExempt
                        el.InnerText = "True"
                        ' The Address attribute carries BitCheck of Options with index 8. The
                        ' element text itself is always "True".
                        el.SetAttribute("Address", CStr(BitCheck(_activeCheck.Options, 8)))

                    Case CkElement._xch_CkBlock_PrintStateExempt
                        el.InnerText = "True"

                    Case CkElement._xch_EnablePrintCompanyName
                        el.InnerText = "True"

                    Case CkElement._xch_EnablePrintStateTaxOnCheck
                        el.InnerText = "True"

                    Case CkElement._xch_EnablePrintFedTaxOnCheck
                        el.InnerText = "True"

                    Case CkElement._xch_EnablePrintAddressOnCkstub
                        el.InnerText = "True"

                    Case CkElement._xch_EnablePrintJobCodeOnCkStub
                        el.InnerText = "True"

                    Case CkElement._xd_RcPayee
                        ' This produces the same address children as _xd_Payee, Name through
                        ' Country.
                        child = Document.CreateElement("Name")
                        child.InnerText = payee
                        el.AppendChild(child)

                        child = Document.CreateElement("Street1")
                        child.InnerText = recipientInfo.Address.Street1
                        el.AppendChild(child)

                        child = Document.CreateElement("Street2")
                        child.InnerText = recipientInfo.Address.Street2
                        el.AppendChild(child)

                        child = Document.CreateElement("City")
                        child.InnerText = recipientInfo.Address.City
                        el.AppendChild(child)

                        child = Document.CreateElement("State")
                        child.InnerText = recipientInfo.Address.State
                        el.AppendChild(child)

                        child = Document.CreateElement("PostalCode")
                        child.InnerText = recipientInfo.Address.PostalCode
                        el.AppendChild(child)

                        child = Document.CreateElement("IncludeCountry")
                        child.InnerText = CStr(recipientInfo.Address.IncludeCountry)
                        el.AppendChild(child)

                        child = Document.CreateElement("Country")
                        child.InnerText = recipientInfo.Address.Country
                        el.AppendChild(child)

                    Case CkElement._xl_Message
                        ' The message option maps as follows: 0 gives Use "Local" with empty text,
                        ' 1 and 3 give Use "Form1099Msg" with empty text, and 2 gives Use "Local"
                        ' with the recipient's Notes. Any other value leaves the element without a
                        ' Use attribute.
                        Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Message Option", "0"))
                            Case 0
                                el.SetAttribute("Use", "Local")
                                el.InnerText = ""
                            Case 1
                                el.SetAttribute("Use", "Form1099Msg")
                                el.InnerText = ""
                            Case 2
                                el.SetAttribute("Use", "Local")
                                el.InnerText = recipientInfo.Notes
                            Case 3
                                el.SetAttribute("Use", "Form1099Msg")
                                el.InnerText = ""
                        End Select

                    Case CkElement._xc_Name
                        ' This gives the same payee string as _xc_Payee and the Payee attribute.
                        el.InnerText = payee

                    Case CkElement._xc_Address
                        child = Document.CreateElement("Name")
                        child.InnerText = payee
                        el.AppendChild(child)

                        child = Document.CreateElement("Street1")
                        child.InnerText = recipientInfo.Address.Street1
                        el.AppendChild(child)

                        child = Document.CreateElement("Street2")
                        child.InnerText = recipientInfo.Address.Street2
                        el.AppendChild(child)

                        child = Document.CreateElement("City")
                        child.InnerText = recipientInfo.Address.City
                        el.AppendChild(child)

                        child = Document.CreateElement("State")
                        child.InnerText = recipientInfo.Address.State
                        el.AppendChild(child)

                        child = Document.CreateElement("PostalCode")
                        child.InnerText = recipientInfo.Address.PostalCode
                        el.AppendChild(child)

                        child = Document.CreateElement("IncludeCountry")
                        child.InnerText = CStr(recipientInfo.Address.IncludeCountry)
                        el.AppendChild(child)

                        child = Document.CreateElement("Country")
                        child.InnerText = recipientInfo.Address.Country
                        el.AppendChild(child)

                    Case CkElement._xc_Fein
                        ' Unlike _xl_RcFein, this always prints the FEIN and does not read "Form
                        ' 1099 Include FEIN".
                        el.InnerText = recipientInfo.FederalEIN

                    Case CkElement._xc_Ssan
                        ' When SSAN output is enabled this always prints the full SSAN. The
                        ' "Include Last Four" setting is not read here.
                        If CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Include SSAN", "1")) Then
                            el.InnerText = recipientInfo.SSAN
                        Else
                            el.InnerText = ""
                        End If

                    Case CkElement._xc_DateOfBirth
                        ' A birth date equal to 1/1/1753 produces an empty value. Any other date
                        ' is formatted with the company date format.
                        If recipientInfo.DateOfBirth <> #1/1/1753# Then
                            el.InnerText = Format(recipientInfo.DateOfBirth, AppState.Session2.CompanyFormats.DateFormat)
                        Else
                            el.InnerText = ""
                        End If

                    Case CkElement._xc_Sex
                        ' The recipient's Sex value is turned into text by SexAsString.
                        el.InnerText = SexAsString(recipientInfo.Sex)

                    Case CkElement._xc_Race
                        el.InnerText = recipientInfo.Race

                    Case CkElement._xc_HomePhone
                        el.InnerText = recipientInfo.HomePhone

                    Case CkElement._xc_SpouseName
                        el.InnerText = recipientInfo.SpouseName

                    Case CkElement._xc_EmergencyPhone
                        el.InnerText = recipientInfo.EmergencyPhone

                    Case CkElement._xc_ContactName
                        el.InnerText = recipientInfo.ContactName

                    Case CkElement._xc_MobilePhone
                        el.InnerText = recipientInfo.MobilePhone

                    Case CkElement._xc_EMailAddress
                        el.InnerText = recipientInfo.EMailAddress

                    Case CkElement._xc_RcUsr_1
                        ' The user fields _xc_RcUsr_1 through _xc_RcUsr_8 map to indexes 0 through
                        ' 7. Each one puts the company's custom title in Label and the recipient's
                        ' stored field value in the text.
                        el.SetAttribute("Label", clsCoCustom.LoadTitle(RecordCategory.Rc, 0))
                        el.InnerText = Employee.GetUserField(recipientInfo.Id, 0)

                    Case CkElement._xc_RcUsr_2
                        el.SetAttribute("Label", clsCoCustom.LoadTitle(RecordCategory.Rc, 1))
                        el.InnerText = Employee.GetUserField(recipientInfo.Id, 1)

                    Case CkElement._xc_RcUsr_3
                        el.SetAttribute("Label", clsCoCustom.LoadTitle(RecordCategory.Rc, 2))
                        el.InnerText = Employee.GetUserField(recipientInfo.Id, 2)

                    Case CkElement._xc_RcUsr_4
                        el.SetAttribute("Label", clsCoCustom.LoadTitle(RecordCategory.Rc, 3))
                        el.InnerText = Employee.GetUserField(recipientInfo.Id, 3)

                    Case CkElement._xc_RcUsr_5
                        el.SetAttribute("Label", clsCoCustom.LoadTitle(RecordCategory.Rc, 4))
                        el.InnerText = Employee.GetUserField(recipientInfo.Id, 4)

                    Case CkElement._xc_RcUsr_6
                        el.SetAttribute("Label", clsCoCustom.LoadTitle(RecordCategory.Rc, 5))
                        el.InnerText = Employee.GetUserField(recipientInfo.Id, 5)

                    Case CkElement._xc_RcUsr_7
                        el.SetAttribute("Label", clsCoCustom.LoadTitle(RecordCategory.Rc, 6))
                        el.InnerText = Employee.GetUserField(recipientInfo.Id, 6)

                    Case CkElement._xc_RcUsr_8
                        el.SetAttribute("Label", clsCoCustom.LoadTitle(RecordCategory.Rc, 7))
                        el.InnerText = Employee.GetUserField(recipientInfo.Id, 7)

                    Case CkElement._xc_DpJobCode
                        ' This is the same lookup as _xl_RcJob1, the department title from
                        ' pay.IdDp.
                        el.InnerText = JobRecord.GetTitle(pay.IdDp, JobType.Department)

                    Case CkElement._xc_RcJobAC
                        ' The three recipient job titles pair IdJ1 with Job1, IdJ2 with Job2 and
                        ' IdJ3 with Job3.
                        el.InnerText = JobRecord.GetTitle(recipientInfo.IdJ1, JobType.Job1)

                    Case CkElement._xc_RcJobVN
                        el.InnerText = JobRecord.GetTitle(recipientInfo.IdJ2, JobType.Job2)

                    Case CkElement._xc_RcJobUW
                        el.InnerText = JobRecord.GetTitle(recipientInfo.IdJ3, JobType.Job3)

                    Case CkElement._xc_DpHourToDate
                        ' All to-date totals, both department and overall, are emitted as empty
                        ' elements.
                        el.InnerText = ""
                    Case CkElement._xc_DpGrossToDate
                        el.InnerText = ""
                    Case CkElement._xc_DpNetToDate
                        el.InnerText = ""

                    Case CkElement._xc_HourToDate
                        el.InnerText = ""
                    Case CkElement._xc_GrossToDate
                        el.InnerText = ""
                    Case CkElement._xc_DeductionToDate
                        el.InnerText = ""

                    Case CkElement._xl_Frequency
                        If recipientInfo.FormType = Form1099Type.DE Then
                            ' Frequency is printed only for DE recipients and is empty for all
                            ' others.
                            el.InnerText = FrequencyAsString(pay.Frequency)
                        Else
                            el.InnerText = ""
                        End If

                    Case CkElement._xl_NoteUnit
                        ' The NoteUnit element repeats the memo option mapping and prints the
                        ' resulting memo text itself.
                        Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Memo Option", "0"))
                            Case 0 : text = ""
                            Case 1 : text = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Memo Text", "")
                            Case 2 : text = recipientInfo.CkMemo
                            Case 3 : text = Format(pay.BeginDate, AppState.Company.DateFormat) & " - " & Format(pay.EndDate, AppState.Company.DateFormat)
                        End Select
                        el.InnerText = text

                    Case CkElement._xl_VoidUnit
                        ' The VoidUnit, AdjustedFlag and Ctrl elements are always empty.
                        el.InnerText = ""

                    Case CkElement._xl_AdjustedFlag
                        el.InnerText = ""

                    Case CkElement._xl_Ctrl
                        el.InnerText = ""

                    Case CkElement._xl_MaritalStatus
                        text = ""
                        If recipientInfo.FormType = Form1099Type.DE Then
                            For Each tax In pay.Taxes
                                If tax.Anchor <> TaxAnchor.Fed Then Continue For
                                ' This matches _xl_TaxStatus except that non-DE recipients always
                                ' get an empty value.
                                If tax.MaritalStatus = 1 Then text = "Married" Else text = "Single"
                                Exit For
                            Next
                        End If
                        el.InnerText = text

                    Case CkElement._xl_Allow
                        text = ""
                        If recipientInfo.FormType = Form1099Type.DE Then
                            For Each tax In pay.Taxes
                                If tax.Anchor <> TaxAnchor.Fed Then Continue For
                                ' This gives the same result as _xl_TaxAllow: the first Fed line's
                                ' ExemptionsA, for DE recipients only.
                                text = CStr(tax.ExemptionsA)
                                Exit For
                            Next
                        End If
                        el.InnerText = text

                    Case CkElement._xl_State
                        ' The default label and empty text are set first. Recipients that are not
                        ' DE, or whose state has no marital statuses, keep "Status:" with no
                        ' value.
                        el.SetAttribute("Label", "Status:")
                        el.InnerText = ""
                        If recipientInfo.FormType = Form1099Type.DE Then
                            For Each tax In pay.Taxes
                                ' These state fields use the StateWithholding anchor, unlike
                                ' _xl_TaxMarital, which uses State. A pay record can therefore
                                ' fill one and not the other.
                                If tax.Anchor <> TaxAnchor.StateWithholding Then Continue For
                                Dim sst As New clsSpStateTaxInfo(tax.TaxState)
                                If sst.MaritalStatusCount > 0 Then
                                    text = sst.State & " Status:"
                                    ' For a TaxState of "MD" the label becomes "MD County:". For
                                    ' any other state it is the state name followed by " Status:".
                                    If tax.TaxState = "MD" Then text = "MD County:"
                                    el.SetAttribute("Label", text)
                                    el.InnerText = sst.MaritalStatusText(tax.MaritalStatus)
                                End If
                                Exit For
                            Next
                        End If

                    Case CkElement._xl_StateAllow
                        ' The label starts as "State Exempt:". For DE recipients whose first
                        ' withholding state uses A exemptions, it becomes the state name, a space
                        ' and ExemptionsAText, and the count goes in the text.
                        el.SetAttribute("Label", "State Exempt:")
                        el.InnerText = ""
                        If recipientInfo.FormType = Form1099Type.DE Then
                            For Each tax In pay.Taxes
                                If tax.Anchor <> TaxAnchor.StateWithholding Then Continue For
                                Dim sst As New clsSpStateTaxInfo(tax.TaxState)
                                If sst.IsExemptionsA Then
                                    el.SetAttribute("Label", sst.State & " " & sst.ExemptionsAText)
                                    el.InnerText = CStr(tax.ExemptionsA)
                                End If
                                Exit For
                            Next
                        End If

                    Case CkElement._xl_StateAllow2
                        el.SetAttribute("Label", "State Exempt:")
                        el.InnerText = ""
                        If recipientInfo.FormType = Form1099Type.DE Then
                            For Each tax In pay.Taxes
                                If tax.Anchor <> TaxAnchor.StateWithholding Then Continue For
                                Dim sst As New clsSpStateTaxInfo(tax.TaxState)
                                If sst.IsExemptionsB Then
                                    ' This follows the same pattern using B exemptions:
                                    ' ExemptionsBtext in the label and ExemptionsB as the value.
                                    el.SetAttribute("Label", sst.State & " " & sst.ExemptionsBtext)
                                    el.InnerText = CStr(tax.ExemptionsB)
                                End If
                                Exit For
                            Next
                        End If

                End Select

                ' Every element is appended here, including those whose identifier matched no
                ' Case. Appending is also what lets the duplicate check above detect a repeated
                ' identifier.
                rcd.AppendChild(el)

            Next
        Next

        ' rcd belongs to Document but is not inserted into it here, so the caller must append it
        ' wherever the check belongs.
        Return rcd

    End Function

End Class
End Namespace
