' Resolves the text values a state magnetic-media filing needs: transmitter identity, address,
' contact, computer and media details, and per-state account numbers and flags. Most transmitter
' values are built in layers, each lookup passing its result as the default to the next. A
' company-level value from CompanyFormats comes first, then a "Mag Media Submitter" setting, then
' a "State Mag Media" setting, so the most specific stored setting wins. Every member is shared
' and keeps no state of its own; each call reads Reports.AppState.Session2 afresh, so callers get
' the settings current at call time in any call order. Two state lookups fall back to the account
' held by clsCoState.
Namespace RenbeTix
Public Class cMM_XX_Transmitter

#Region "State Mag Media Submitters"

    ''' <summary>
    ''' The chain starts from the CompanyFormats Name property rather than a GetSetting call. If
    ''' neither settings key is stored, the company name is returned unchanged.
    ''' </summary>
    Friend Shared Function GetTransmitterName() As String
        Dim sDatum As String = Reports.AppState.Session2.CompanyFormats.Name
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Name", sDatum)
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter Name", sDatum)
        GetTransmitterName = sDatum
    End Function

    Friend Shared Function GetTransmitterFein() As String
        ' The base comes from the company "Federal"/"EIN" setting with an empty default, so the
        ' result is an empty string when no level holds a value.
        Dim sDatum As String = Reports.AppState.Session2.CompanyFormats.GetSetting("Federal", "EIN", "")
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "FEIN", sDatum)
        GetTransmitterFein = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter FEIN", sDatum)
    End Function

    Friend Shared Function GetTransmitterStreet() As String
        Dim sDatum As String = Reports.AppState.Session2.CompanyFormats.GetSetting("Address", "Street1", "")
        ' Street1 is trimmed before the space is added, but Street2 is not. If Street1 is "10 Main
        ' St " and Street2 is empty, this gives "10 Main St " with a trailing space, which the
        ' Trim in the next call removes.
        sDatum = sDatum.Trim & " " & Reports.AppState.Session2.CompanyFormats.GetSetting("Address", "Street2", "")
        ' The submitter key here is "Location", not "Street". A stored Location replaces the
        ' combined street lines completely and is returned without trimming.
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Location", sDatum.Trim)
        GetTransmitterStreet = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter Street", sDatum)
    End Function

    Friend Shared Function GetTransmitterCity() As String
        ' City, state and postal code each use the same three-level chain, keyed by the matching
        ' names at each level.
        Dim sDatum As String = Reports.AppState.Session2.CompanyFormats.GetSetting("Address", "City", "")
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "City", sDatum)
        GetTransmitterCity = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter City", sDatum)
    End Function

    Friend Shared Function GetTransmitterState() As String
        Dim sDatum As String = Reports.AppState.Session2.CompanyFormats.GetSetting("Address", "State", "")
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "State", sDatum)
        GetTransmitterState = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter State", sDatum)
    End Function

    Friend Shared Function GetTransmitterPostalCode() As String
        Dim sDatum As String = Reports.AppState.Session2.CompanyFormats.GetSetting("Address", "Postal Code", "")
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Postal Code", sDatum)
        GetTransmitterPostalCode = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter Postal Code", sDatum)
    End Function

    Friend Shared Function GetTransmitterContactName() As String
        ' The submitter level reads the key "Contact", while the state level reads "Transmitter
        ' Contact Name".
        Dim sDatum As String = Reports.AppState.Session2.CompanyFormats.GetSetting("Contact", "Name", "")
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Contact", sDatum)
        GetTransmitterContactName = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter Contact Name", sDatum)
    End Function

    Friend Shared Function GetTransmitterContactTelephone() As String
        Dim sDatum As String = Reports.AppState.Session2.CompanyFormats.GetSetting("Contact", "Telephone", "")
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Telephone", sDatum)
        GetTransmitterContactTelephone = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter Contact Telephone", sDatum)
    End Function

    Friend Shared Function GetTransmitterContactExtension() As String
        ' Only two levels apply here, with no company-level extension. The result is empty unless
        ' one of the two settings is stored.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Extension", "")
        GetTransmitterContactExtension = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter Contact Extension", sDatum)
    End Function

    Friend Shared Function GetTransmitterEmail() As String
        Dim sDatum As String = Reports.AppState.Session2.CompanyFormats.GetSetting("Contact", "Email", "")
        sDatum = Reports.AppState.Session2.SettingsStore.GetSetting("Mag Media Submitter", "Email", sDatum)
        GetTransmitterEmail = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter Email", sDatum)
    End Function

#End Region

#Region "State Transmitter Computer Details"

    Friend Shared Function GetComputerBrand() As String
        ' A single lookup with the literal default "IBMPC". No company or submitter value takes
        ' part.
        GetComputerBrand = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter Computer Brand", "IBMPC")
    End Function

    Friend Shared Function GetTransmitterMedia() As String
        ' Like the computer brand, this is one lookup, and it returns "Disk" when nothing is
        ' stored.
        GetTransmitterMedia = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "Transmitter Media", "Disk")
    End Function

#End Region

#Region "State Account Numbers"

    Friend Shared Function GetUtAccountNumber() As String
        ' The clsCoState account is read and stripped of hyphens before the override is checked,
        ' so it is fetched even when unused. For example, "12-345" becomes "12345".
        Dim sDatum As String = clsCoState.GetAccountUI("UT").Replace("-", "")
        Dim sUtId As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "UT Id Number", "")
        ' A non-empty stored "UT Id Number" wins; otherwise the stripped account is used. Because
        ' Visual Basic string comparison treats Nothing as "", both an empty and a missing setting
        ' fall back here, unlike the GetSetting default chain.
        GetUtAccountNumber = If(sUtId <> "", sUtId, sDatum)
    End Function

    Friend Shared Function GetAlAccountNumber() As String
        ' The same key is read twice. The second read returns the stored value when one exists and
        ' the first read's result otherwise, so the effective result is the stored setting or "".
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "AL Account Number", "")
        GetAlAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "AL Account Number", sDatum)
    End Function

    Friend Shared Function GetAlTestData() As String
        ' Test and correction flags come back as the text "False" by default, not as Boolean
        ' values, so callers must compare them as strings.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "AL Test Data", "False")
        GetAlTestData = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "AL Test Data", sDatum)
    End Function

    Friend Shared Function GetDeAccountNumber() As String
        ' Like the other plain account lookups below, this returns the stored "State Mag Media"
        ' value for its key, or "" when none is stored.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "DE Account Number", "")
        GetDeAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "DE Account Number", sDatum)
    End Function

    Friend Shared Function GetFlAgentId() As String
        ' The key is "FL Agent ID", with an empty default.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "FL Agent ID", "")
        GetFlAgentId = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "FL Agent ID", sDatum)
    End Function

    Friend Shared Function GetIaAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "IA Account Number", "")
        GetIaAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "IA Account Number", sDatum)
    End Function

    Friend Shared Function GetIlAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "IL Account Number", "")
        GetIlAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "IL Account Number", sDatum)
    End Function

    Friend Shared Function GetIlEmployerType() As String
        ' The stored employer type is returned as text with no check; the result is "" when it is
        ' unset.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "IL Employer Type", "")
        GetIlEmployerType = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "IL Employer Type", sDatum)
    End Function

    Friend Shared Function GetMdAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MD Account Number", "")
        GetMdAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MD Account Number", sDatum)
    End Function

    Friend Shared Function GetMdCorrectedMedia() As String
        ' The default is the string "False", following the same two-read pattern as the other
        ' flags.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MD Corrected Media", "False")
        GetMdCorrectedMedia = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MD Corrected Media", sDatum)
    End Function

    Friend Shared Function GetMoAuthorization() As String
        ' Authorization text is returned exactly as stored, or "" when it is not set.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MO Authorization", "")
        GetMoAuthorization = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MO Authorization", sDatum)
    End Function

    Friend Shared Function GetMtAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MT Account Number", "")
        GetMtAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MT Account Number", sDatum)
    End Function

    Friend Shared Function GetMtTestData() As String
        ' The default is the text "False", as with the AL, MD, MA, DC and GA flags.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MT Test Data", "False")
        GetMtTestData = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MT Test Data", sDatum)
    End Function

    Friend Shared Function GetNdProviderId() As String
        ' The lookup mirrors GetUtAccountNumber: the hyphen-stripped "ND" account from clsCoState
        ' is the fallback.
        Dim sDatum As String = clsCoState.GetAccountUI("ND").Replace("-", "")
        Dim sNdId As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "ND Provider ID", "")
        ' A non-empty "ND Provider ID" setting takes precedence; an empty or missing one yields
        ' the stripped account.
        GetNdProviderId = If(sNdId <> "", sNdId, sDatum)
    End Function

    Friend Shared Function GetNjMagneticAuthorization() As String
        ' The key is "NJ Magnetic Authorization", with an empty default.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "NJ Magnetic Authorization", "")
        GetNjMagneticAuthorization = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "NJ Magnetic Authorization", sDatum)
    End Function

    Friend Shared Function GetOhAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "OH Account Number", "")
        GetOhAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "OH Account Number", sDatum)
    End Function

    Friend Shared Function GetScAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "SC Account Number", "")
        GetScAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "SC Account Number", sDatum)
    End Function

    Friend Shared Function GetMaAmendedFiling() As String
        ' The amended-filing flag defaults to the text "False" when no value is stored.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MA Amended Filing", "False")
        GetMaAmendedFiling = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "MA Amended Filing", sDatum)
    End Function

    Friend Shared Function GetDcTestData() As String
        ' The DC test flag is a separate key from the DC account number below, and each is read
        ' independently.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "DC Test Data", "False")
        GetDcTestData = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "DC Test Data", sDatum)
    End Function

    Friend Shared Function GetDcAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "DC Account Number", "")
        GetDcAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "DC Account Number", sDatum)
    End Function

    Friend Shared Function GetTnAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "TN Account Number", "")
        GetTnAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "TN Account Number", sDatum)
    End Function

    Friend Shared Function GetTxAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "TX Account Number", "")
        GetTxAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "TX Account Number", sDatum)
    End Function

    Friend Shared Function GetPaAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "PA Account Number", "")
        GetPaAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "PA Account Number", sDatum)
    End Function

    Friend Shared Function GetNcRemitter() As String
        ' Unlike the other account lookups, this one has a fixed non-empty literal default, which
        ' is returned when no "NC Remitter" setting is stored.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "NC Remitter", "999996")
        GetNcRemitter = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "NC Remitter", sDatum)
    End Function

    Friend Shared Function GetGaTestData() As String
        ' The default is the text "False".
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "GA Test Data", "False")
        GetGaTestData = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "GA Test Data", sDatum)
    End Function

    Friend Shared Function GetHiSvNumber() As String
        ' The key is "HI SV Number", with an empty default, and the value is used exactly as
        ' stored.
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "HI SV Number", "")
        GetHiSvNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "HI SV Number", sDatum)
    End Function

    Friend Shared Function GetVtAccountNumber() As String
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "VT Account Number", "")
        GetVtAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "VT Account Number", sDatum)
    End Function

    Friend Shared Function GetWvAccountNumber() As String
        ' This is the last of the per-state lookups. The result is the stored "WV Account Number"
        ' value, or "".
        Dim sDatum As String = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "WV Account Number", "")
        GetWvAccountNumber = Reports.AppState.Session2.SettingsStore.GetSetting("State Mag Media", "WV Account Number", sDatum)
    End Function

#End Region

End Class
End Namespace
