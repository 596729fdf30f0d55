' Builds the return header section of a 940, 941 or 944 style return in the report XML, drawing on
' company settings, shared settings and the report's end date. AppendReturnHeader assembles a
' ReturnHeader94x element from a postmark, the period end date, the return type, and the business,
' signer, preparer and designee blocks. It then attaches the element under the document's
' ReportData element. Each private builder creates its element from Document and returns it
' detached, leaving placement and order to AppendReturnHeader. Preparer and designee data come
' either from shared common settings or from the company's own settings, chosen per block by a
' feature switch and a Use Common flag.
Namespace Reports
Friend Class ReturnXmlBuilder
    Inherits ReportBase

    Public Sub New()
        MyBase.New()
    End Sub

    Friend Sub AppendReturnHeader()
        Dim loRoot As Xml.XmlElement
        Dim loSub As Xml.XmlElement
        Dim lcReturnType As String

        lcReturnType = ""

        ' documentId is the fixed value 1RetDID on every header.
        loRoot = Document.CreateElement("ReturnHeader94x")
        loRoot.SetAttribute("documentId", "1RetDID")

        loSub = Document.CreateElement("ElectronicPostmark")
        ' The order of the append calls fixes the child order: ElectronicPostmark,
        ' TaxPeriodEndDate, optional PreparerFirm, ReturnType, Business, optional Preparer,
        ' ReturnSigner, then optional ThirdPartyAuthorization. Reordering these calls reorders the
        ' output.
        loSub.InnerText = RenbeTix.Support.cGen.TimeStamp
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("TaxPeriodEndDate")
        loSub.InnerText = Format(DateEnd2, "yyyy-MM-dd")
        loRoot.AppendChild(loSub)

        ' The same Print Preparer setting is read again below with the same arguments, gating
        ' PreparerFirm here and Preparer later. The two blocks sit on either side of ReturnType
        ' and Business.
        If ReadDefaultSetting(Identifier2, "Print Preparer", True) Then
            loRoot.AppendChild(BuildPreparerFirm())
        End If

        loSub = Document.CreateElement("ReturnType")
        ' Only the three quarterly identifiers map to a return type. Any other identifier leaves
        ' lcReturnType at its initial empty string, so ReturnType is written empty.
        Select Case Identifier2
            Case RenbeTix.Support.cEnum.RpIdentifier.e940Q
                lcReturnType = "940"
            Case RenbeTix.Support.cEnum.RpIdentifier.e941Q
                lcReturnType = "941"
            Case RenbeTix.Support.cEnum.RpIdentifier.e944Q
                lcReturnType = "944"
        End Select
        loSub.InnerText = lcReturnType
        loRoot.AppendChild(loSub)

        loRoot.AppendChild(BuildBusiness())

        If ReadDefaultSetting(Identifier2, "Print Preparer", True) Then
            loRoot.AppendChild(BuildPreparer())
        End If

        loRoot.AppendChild(BuildReturnSigner())

        If ReadDefaultSetting(Identifier2, "Print Designee", True) Then
            loRoot.AppendChild(BuildThirdPartyDesignee())
        End If

        ' Attaches the header under the first ReportData element anywhere in the document. If no
        ' ReportData exists, SelectSingleNode returns Nothing and this line throws.
        Document.SelectSingleNode("//ReportData").AppendChild(loRoot)
    End Sub

    ''' <summary>
    ''' Builds the preparer firm block. EIN, BusinessName1, Address1, City, State and ZIPCode are
    ''' always written; Address2 is written only when it has a value.
    ''' </summary>
    Private Function BuildPreparerFirm() As Xml.XmlElement
        Dim llPaidPreparerCommon As Boolean

        ' Common preparer data is used only when the PaidPreparer feature is on and the company's
        ' Use Common setting converts implicitly to True, so a stored "0" means company-specific
        ' values. When the feature is off, the company settings are always used.
        If AppState.Session2.SettingsStore.Feature(RenbeTix.Support.cEnum.ProgramFeature.PaidPreparer) Then
            If AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Use Common", "0") Then
                llPaidPreparerCommon = True
            Else
                llPaidPreparerCommon = False
            End If
        Else
            llPaidPreparerCommon = False
        End If

        Dim loRoot As Xml.XmlElement
        Dim loSub As Xml.XmlElement

        loRoot = Document.CreateElement("PreparerFirm")

        ' Every field below reads the same Paid Preparer key from SettingsStore for common data or
        ' from CompanyFormats for company data, so both stores must use matching key names.
        If llPaidPreparerCommon Then
            loSub = Document.CreateElement("EIN")
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Preparer EIN", "")
        Else
            loSub = Document.CreateElement("EIN")
            loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Preparer EIN", "")
        End If
        loRoot.AppendChild(loSub)

        If llPaidPreparerCommon Then
            loSub = Document.CreateElement("BusinessName1")
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Firm", "")
        Else
            loSub = Document.CreateElement("BusinessName1")
            loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Firm", "")
        End If
        loRoot.AppendChild(loSub)

        If llPaidPreparerCommon Then
            loSub = Document.CreateElement("Address1")
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Street1", "")
        Else
            loSub = Document.CreateElement("Address1")
            loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Street1", "")
        End If
        loRoot.AppendChild(loSub)

        ' Address2 is written only when the stored Street2 is non-empty. Unlike the Preparer
        ' fields it is not trimmed first, so a value made only of spaces still produces the
        ' element.
        If llPaidPreparerCommon Then
            If AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Street2", "").Length > 0 Then
                loSub = Document.CreateElement("Address2")
                loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Street2", "")
                loRoot.AppendChild(loSub)
            End If
        Else
            If AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Street2", "").Length > 0 Then
                loSub = Document.CreateElement("Address2")
                loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Street2", "")
                loRoot.AppendChild(loSub)
            End If
        End If

        If llPaidPreparerCommon Then
            loSub = Document.CreateElement("City")
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "City", "")
        Else
            loSub = Document.CreateElement("City")
            loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "City", "")
        End If
        loRoot.AppendChild(loSub)

        If llPaidPreparerCommon Then
            loSub = Document.CreateElement("State")
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "State", "")
        Else
            loSub = Document.CreateElement("State")
            loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "State", "")
        End If
        loRoot.AppendChild(loSub)

        If llPaidPreparerCommon Then
            loSub = Document.CreateElement("ZIPCode")
            ' Hyphens are removed from the postal code; for example, 12345-6789 becomes 123456789.
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "PostalCode", "").Replace("-", "")
        Else
            loSub = Document.CreateElement("ZIPCode")
            loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "PostalCode", "").Replace("-", "")
        End If
        loRoot.AppendChild(loSub)

        Return loRoot
    End Function

    Private Function BuildPreparer() As Xml.XmlElement
        Dim llPaidPreparerCommon As Boolean

        ' Makes the same common-or-company choice as BuildPreparerFirm, evaluated again here.
        If AppState.Session2.SettingsStore.Feature(RenbeTix.Support.cEnum.ProgramFeature.PaidPreparer) Then
            If AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Use Common", "0") Then
                llPaidPreparerCommon = True
            Else
                llPaidPreparerCommon = False
            End If
        Else
            llPaidPreparerCommon = False
        End If

        Dim loRoot As Xml.XmlElement
        Dim loSub As Xml.XmlElement

        loRoot = Document.CreateElement("Preparer")

        If llPaidPreparerCommon Then
            ' Name, Phone and EmailAddress are written only when the trimmed setting is non-empty,
            ' but the element receives the untrimmed stored value.
            If AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Name", "").Trim.Length > 0 Then
                loSub = Document.CreateElement("Name")
                loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Name", "")
                loRoot.AppendChild(loSub)
            End If
        Else
            If AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Name", "").Trim.Length > 0 Then
                loSub = Document.CreateElement("Name")
                loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Name", "")
                loRoot.AppendChild(loSub)
            End If
        End If

        If llPaidPreparerCommon Then
            ' Exactly one identifier element is written: PTIN when a non-blank PTIN exists,
            ' otherwise SSN, even when the SSN setting is empty.
            If AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "PTIN", "").Trim.Length > 0 Then
                loSub = Document.CreateElement("PTIN")
                loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "PTIN", "")
                loRoot.AppendChild(loSub)
            Else
                loSub = Document.CreateElement("SSN")
                loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "SSN", "")
                loRoot.AppendChild(loSub)
            End If
        Else
            If AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "PTIN", "").Trim.Length > 0 Then
                loSub = Document.CreateElement("PTIN")
                loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "PTIN", "")
                loRoot.AppendChild(loSub)
            Else
                loSub = Document.CreateElement("SSN")
                loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "SSN", "")
                loRoot.AppendChild(loSub)
            End If
        End If

        If llPaidPreparerCommon Then
            If AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Telephone", "").Trim.Length > 0 Then
                loSub = Document.CreateElement("Phone")
                ' The telephone passes through cGen.FilterString with the characters ( ) - and
                ' space, the same call used for the signer and designee phones.
                loSub.InnerText = RenbeTix.Support.cGen.FilterString(AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Telephone", ""), "()- ")
                loRoot.AppendChild(loSub)
            End If
        Else
            If AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Telephone", "").Trim.Length > 0 Then
                loSub = Document.CreateElement("Phone")
                loSub.InnerText = RenbeTix.Support.cGen.FilterString(AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Telephone", ""), "()- ")
                loRoot.AppendChild(loSub)
            End If
        End If

        If llPaidPreparerCommon Then
            If AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Email", "").Trim.Length > 0 Then
                loSub = Document.CreateElement("EmailAddress")
                loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Email", "")
                loRoot.AppendChild(loSub)
            End If
        Else
            If AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Email", "").Trim.Length > 0 Then
                loSub = Document.CreateElement("EmailAddress")
                loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Email", "")
                loRoot.AppendChild(loSub)
            End If
        End If

        If llPaidPreparerCommon Then
            ' Self Employed is converted implicitly from its stored string. When it is true the
            ' element holds X; when it is false no element is written.
            If AppState.Session2.SettingsStore.GetSetting("Paid Preparer", "Self Employed", "0") Then
                loSub = Document.CreateElement("SelfEmployed")
                loSub.InnerText = "X"
                loRoot.AppendChild(loSub)
            End If
        Else
            If AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Self Employed", "0") Then
                loSub = Document.CreateElement("SelfEmployed")
                loSub.InnerText = "X"
                loRoot.AppendChild(loSub)
            End If
        End If

        Return loRoot
    End Function

    ''' <summary>
    ''' Builds the business block from company settings only; unlike the preparer blocks, there is
    ''' no common-settings path.
    ''' </summary>
    Private Function BuildBusiness() As Xml.XmlElement
        Dim loRoot As Xml.XmlElement
        Dim loSub As Xml.XmlElement
        Dim loAddress As Xml.XmlElement
        Dim lcValue As String
        Dim lcNameLine1 As String

        loRoot = Document.CreateElement("Business")

        loSub = Document.CreateElement("EIN")
        ' EIN is always present. It is empty when Use SSAN is set; otherwise it holds the stored
        ' EIN passed through FilterString with hyphen and space.
        If AppState.Session2.CompanyFormats.GetSetting("Federal", "Use SSAN", "0") Then
            lcValue = ""
        Else
            lcValue = RenbeTix.Support.cGen.FilterString(AppState.Session2.CompanyFormats.GetSetting("Federal", "EIN", ""), "- ")
        End If
        loSub.InnerText = lcValue
        loRoot.AppendChild(loSub)

        ' With Use Legal Name on, the legal name becomes BusinessName1 and the company name
        ' becomes BusinessName2. With it off, the company name is BusinessName1 and BusinessName2
        ' is omitted because lcNameLine1 is empty.
        If AppState.Session2.CompanyFormats.GetSetting("Identification", "Use Legal Name", "0") Then
            lcValue = AppState.Session2.CompanyFormats.GetSetting("Identification", "Legal Name", "")
            lcNameLine1 = AppState.Session2.CompanyFormats.Name
        Else
            lcValue = AppState.Session2.CompanyFormats.Name
            lcNameLine1 = ""
        End If

        loSub = Document.CreateElement("BusinessName1")
        loSub.InnerText = lcValue
        loRoot.AppendChild(loSub)

        If lcNameLine1.Length > 0 Then
            loSub = Document.CreateElement("BusinessName2")
            loSub.InnerText = lcNameLine1
            loRoot.AppendChild(loSub)
        End If

        loSub = Document.CreateElement("BusinessNameControl")
        loSub.InnerText = AppState.Session2.CompanyFormats.NameControl
        loRoot.AppendChild(loSub)

        loAddress = Document.CreateElement("USAddress")
        ' Trimmed Street1 is joined to Street2 with a space; for example, 100 Main St and Suite 4
        ' give 100 Main St Suite 4. A blank Street2 adds nothing, while a non-blank one is
        ' appended untrimmed.
        lcValue = AppState.Session2.CompanyFormats.Address.Street1.Trim
        If AppState.Session2.CompanyFormats.Address.Street2.Trim.Length > 0 Then
            lcValue += " " & AppState.Session2.CompanyFormats.Address.Street2
        End If
        loSub = Document.CreateElement("AddressLine")
        loSub.InnerText = lcValue
        loAddress.AppendChild(loSub)

        loSub = Document.CreateElement("City")
        loSub.InnerText = AppState.Session2.CompanyFormats.Address.City
        loAddress.AppendChild(loSub)

        loSub = Document.CreateElement("State")
        loSub.InnerText = AppState.Session2.CompanyFormats.Address.State
        loAddress.AppendChild(loSub)

        loSub = Document.CreateElement("ZIPCode")
        loSub.InnerText = RenbeTix.Support.cGen.FilterString(AppState.Session2.CompanyFormats.Address.PostalCode, "- ")
        loAddress.AppendChild(loSub)

        ' An empty stored value is treated as "0" before the implicit Boolean conversion.
        ' When the flag is true, ForeignAddress is written instead of USAddress.
        lcValue = AppState.Session2.CompanyFormats.GetSetting("Address", "Not in U.S.", "0")
        If lcValue = "" Then lcValue = "0"
        ' If the stored text is neither a number nor a Boolean word, this implicit conversion
        ' throws InvalidCastException.
        If lcValue Then
            loAddress = Document.CreateElement("ForeignAddress")

            lcValue = AppState.Session2.CompanyFormats.Address.Street1.Trim
            If AppState.Session2.CompanyFormats.Address.Street2.Trim.Length > 0 Then
                lcValue += " " & AppState.Session2.CompanyFormats.Address.Street2
            End If
            loSub = Document.CreateElement("ForeignAddressLineOne")
            loSub.InnerText = lcValue
            loAddress.AppendChild(loSub)

            loSub = Document.CreateElement("ForeignAddressLineTwo")
            loSub.InnerText = AppState.Session2.CompanyFormats.Address.CityStateZip.Trim
            loAddress.AppendChild(loSub)

            loSub = Document.CreateElement("ForeignCountry")
            loSub.InnerText = AppState.Session2.CompanyFormats.Address.CountryCode.Trim
            loAddress.AppendChild(loSub)
        End If
        ' Only the element that loAddress refers to at this point is appended, so on the foreign
        ' path the USAddress built above is discarded.
        loRoot.AppendChild(loAddress)

        Return loRoot
    End Function

    Private Function BuildReturnSigner() As Xml.XmlElement
        Dim loRoot As Xml.XmlElement
        Dim loSub As Xml.XmlElement
        Dim lcValue As String

        ' Every ReturnSigner child is written even when its setting is empty, and all are read
        ' from the company's Signatory section.
        loRoot = Document.CreateElement("ReturnSigner")

        loSub = Document.CreateElement("Name")
        loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Signatory", "Name", "")
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("Title")
        loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Signatory", "Title", "")
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("Phone")
        lcValue = RenbeTix.Support.cGen.FilterString(AppState.Session2.CompanyFormats.GetSetting("Signatory", "Telephone", ""), "()- ")
        loSub.InnerText = lcValue
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("EmailAddress")
        loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Signatory", "Email", "")
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("Signature")
        ' The Signature element carries the stored Efile PIN setting.
        loSub.InnerText = AppState.Session2.CompanyFormats.GetSetting("Signatory", "Efile PIN", "")
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("DateSigned")
        ' DateSigned comes from its own Now call at build time, separate from the cGen.TimeStamp
        ' value used for the postmark.
        loSub.InnerText = Format(Now, "yyyy-MM-dd")
        loRoot.AppendChild(loSub)

        Return loRoot
    End Function

    ''' <summary>
    ''' When the ThirdPartyDesignee feature is on and Use Common is true, values come from
    ''' RegistrySettings. Otherwise they come from AppState.Company.GetSetting, which is also where the Use
    ''' Common flag is read.
    ''' </summary>
    Private Function BuildThirdPartyDesignee() As Xml.XmlElement
        Dim llThirdPartyCommon As Boolean

        If AppState.Session2.SettingsStore.Feature(RenbeTix.Support.cEnum.ProgramFeature.ThirdPartyDesignee) Then
            If AppState.Company.GetSetting("3rd Party Designee", "Use Common", "0") Then
                llThirdPartyCommon = True
            Else
                llThirdPartyCommon = False
            End If
        Else
            llThirdPartyCommon = False
        End If

        Dim loRoot As Xml.XmlElement
        Dim loSub As Xml.XmlElement
        Dim lcValue As String

        loRoot = Document.CreateElement("ThirdPartyAuthorization")

        ' AppendReturnHeader calls this builder only after the same Print Designee check passes,
        ' so on that path this check repeats it with the same arguments.
        If ReadDefaultSetting(Identifier2, "Print Designee", True) Then
            loSub = Document.CreateElement("AuthorizeThirdParty")
            loSub.InnerText = "X"
            loRoot.AppendChild(loSub)
        End If

        If llThirdPartyCommon Then
            lcValue = AppState.RegistrySettings.GetSetting("3rd Party Designee", "Name", "")
        Else
            lcValue = AppState.Company.GetSetting("3rd Party Designee", "Name", "")
        End If
        loSub = Document.CreateElement("DesigneeName")
        loSub.InnerText = lcValue
        loRoot.AppendChild(loSub)

        If llThirdPartyCommon Then
            lcValue = AppState.RegistrySettings.GetSetting("3rd Party Designee", "Telephone", "")
        Else
            lcValue = AppState.Company.GetSetting("3rd Party Designee", "Telephone", "")
        End If
        loSub = Document.CreateElement("DesigneePhone")
        ' The phone is filtered the same way as the preparer and signer phones. The name and PIN
        ' are written as stored, and all three elements appear even when empty.
        loSub.InnerText = RenbeTix.Support.cGen.FilterString(lcValue, "()- ")
        loRoot.AppendChild(loSub)

        If llThirdPartyCommon Then
            lcValue = AppState.RegistrySettings.GetSetting("3rd Party Designee", "PIN", "")
        Else
            lcValue = AppState.Company.GetSetting("3rd Party Designee", "PIN", "")
        End If
        loSub = Document.CreateElement("DPIN")
        loSub.InnerText = lcValue
        loRoot.AppendChild(loSub)

        Return loRoot
    End Function

End Class
End Namespace
