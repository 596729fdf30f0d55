' Builds the MICR, Control and Message sections of the check XML. Each section is appended under
' the root element of Document, using values from _activeCheck, _nextCheckNumber and the company
' settings. Every method here needs Document to already have a DocumentElement. Sections appear in
' the output in the order these methods are called.
Imports System.Xml
Namespace Reports
Partial Friend Class CheckXmlBuilder
    Inherits ReportPrinterBase

#Region "MICR"
    Private Sub WriteMicrElement()
        'Adds the MICR settings to the XML doc

        Dim Micr, Add, Bank As XmlElement
        ' One Add variable is reused for every child. Reassigning it after AppendChild does not
        ' disturb the nodes already attached.
        With Document

            'MICR
            Micr = .CreateElement("MICR")

            Add = .CreateElement("Account")
            Add.InnerText = _activeCheck.Account
            Micr.AppendChild(Add)

            Add = .CreateElement("BankACH")
            Add.InnerText = _activeCheck.BankACH
            Micr.AppendChild(Add)

            Add = .CreateElement("CheckNumberOption")
            Add.InnerText = _activeCheck.MICROnUsCheckNoOption
            Micr.AppendChild(Add)

            Add = .CreateElement("OnUsPosition")
            Add.InnerText = _activeCheck.MICROnUsPosition
            Micr.AppendChild(Add)

            'Bank
            Bank = .CreateElement("Bank")

            Add = .CreateElement("Name")
            Add.InnerText = _activeCheck.MICRBankName
            Bank.AppendChild(Add)

            Add = .CreateElement("Street1")
            Add.InnerText = _activeCheck.MICRBankAddress.Street1
            Bank.AppendChild(Add)

            Add = .CreateElement("Street2")
            Add.InnerText = _activeCheck.MICRBankAddress.Street2
            Bank.AppendChild(Add)

            Add = .CreateElement("City")
            Add.InnerText = _activeCheck.MICRBankAddress.City
            Bank.AppendChild(Add)

            Add = .CreateElement("State")
            Add.InnerText = _activeCheck.MICRBankAddress.State
            Bank.AppendChild(Add)

            Add = .CreateElement("PostalCode")
            Add.InnerText = _activeCheck.MICRBankAddress.PostalCode
            Bank.AppendChild(Add)

            Add = .CreateElement("IncludeCountry")
            Add.InnerText = _activeCheck.MICRBankAddress.IncludeCountry
            Bank.AppendChild(Add)

            Add = .CreateElement("Country")
            Add.InnerText = _activeCheck.MICRBankAddress.Country
            Bank.AppendChild(Add)

            Add = .CreateElement("ABAFraction")
            Add.InnerText = _activeCheck.MICRABAFraction
            Bank.AppendChild(Add)

            ' Bank is attached after the four MICR values, so it is always the last child of MICR.
            Micr.AppendChild(Bank)

            .DocumentElement.AppendChild(Micr)
        End With


    End Sub
#End Region

#Region "Control"
    Private Sub WriteControlElement()
        'Adds Control info to XML, if applicable
        Dim Control, Add As XmlElement

        With Document

            Control = .CreateElement("Control")

            Add = .CreateElement("NextNumber")
            ' _nextCheckNumber is converted to text for the element.
            Add.InnerText = _nextCheckNumber
            Control.AppendChild(Add)

            Add = .CreateElement("Increment")
            ' When BitCheck reports bit 2 of the active check's Options, Increment is written as
            ' -1. Otherwise it is 1, so the number steps down or up from NextNumber.
            If RenbeTix.Support.cGen.BitCheck(_activeCheck.Options, 2) Then
                Add.InnerText = "-1"    'Counts down instead of up
            Else
                Add.InnerText = "1"
            End If
            Control.AppendChild(Add)

            .DocumentElement.AppendChild(Control)

        End With
    End Sub
#End Region

#Region "Messages"
    Private Sub WriteMessageElements()
        'Adds MessageOptions - uses Text 1 and Text 2

        Dim MESSAGE As XmlElement
        Dim IT As XmlElement

        MESSAGE = Document.CreateElement("Message")

        'Payroll Msg
        IT = Document.CreateElement("PayrollMsg")


        ' A missing setting defaults to "0". CInt throws if the stored value is not numeric. A
        ' value outside 0–3 matches no Case, leaving PayrollMsg empty, but it is still appended.
        Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Message Option", "0"))


            Case 0  'Load Defaults
                'Skip as if Defaults
                IT.InnerText = ""

            Case 1  'Text 1
                'Put Text 1 here
                IT.InnerText = LookupCheckMessage(RenbeTix.Support.cEnum.CkFamily.Payroll, 0)

            ' Option 2 produces the same empty text as option 0.
            Case 2  'Text 2
                'skip
                IT.InnerText = ""

            Case 3  'Blank
                ' Option 3 fills the element from LoadCheckMessageFile for the payroll family,
                ' passing an empty third argument.
                IT.InnerText = LoadCheckMessageFile(RenbeTix.Support.cEnum.CkFamily.Payroll, 0, "")


        End Select

        MESSAGE.AppendChild(IT)


        'Form 1099 Msg
        IT = Document.CreateElement("Form1099Msg")


        ' The 1099 option is read from AppState.Company, not from Session2.CompanyFormats like the
        ' payroll option, and it follows the same 0–3 mapping.
        Select Case CInt(AppState.Company.GetSetting("Check Options", "Form 1099 Message Option", "0"))

            Case 0  'Load Defaults
                'Skip as if Defaults
                IT.InnerText = ""

            Case 1  'Text 1
                'Put Text 1 here
                IT.InnerText = LookupCheckMessage(RenbeTix.Support.cEnum.CkFamily.Form1099, 0)

            Case 2  'Text 2
                'skip
                IT.InnerText = ""

            Case 3  'Blank
                IT.InnerText = LoadCheckMessageFile(RenbeTix.Support.cEnum.CkFamily.Form1099, 0, "")

        End Select

        ' Both message children are always added, even when empty. The Message element therefore
        ' has PayrollMsg then Form1099Msg.
        MESSAGE.AppendChild(IT)

        'Adds MESSAGE element to XML doc
        Document.DocumentElement.AppendChild(MESSAGE)
    End Sub

#End Region


End Class
End Namespace
