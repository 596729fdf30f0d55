' Builds an XML description of a sample check, filled with fixed placeholder values rather than
' real records, for the layout held in the current check style. BuildCheckXml walks every element
' of every block in that style. It turns each element identifier into a Data_ node under one Check
' element and fills the node according to the identifier. BuildSectionXml supplies the nested
' Section node for one of those identifiers. All nodes are created from the inherited Document,
' and only a few values come from company settings or from the active check's options and
' signature-line count.
Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
    Partial Friend Class CheckXmlBuilder
        Inherits ReportPrinterBase

        ''' <summary>
        ''' Returns a detached Check element for the given page; the caller must append it into
        ''' Document itself, because nothing here attaches it.
        ''' </summary>
        Private Function BuildCheckXml(ByVal page As Integer) As XmlElement
            ' Every amount field below is derived from this one value, but BuildSectionXml writes
            ' its own literal "123.45", so changing the sample means changing both places.
            Dim sampleAmount As Decimal = 123.45D
            ' The setting is read as text with "7" as the default, converted with CInt and cast
            ' directly to FormatName, so a stored value that is not numeric throws here before any
            ' node is built.
            Dim payeeNameFormat As FormatName = CType(CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Name Format", CStr(7))), FormatName)
            Dim block As RenbeTix.Check.cCkBlock
            Dim element As RenbeTix.Check.cCkElement
            ' Family, IdRecord, Number and Payee are fixed placeholders; Page is an Integer that
            ' is implicitly converted to text by SetAttribute.
            Dim checkNode As XmlElement : checkNode = Document.CreateElement("Check")
            checkNode.SetAttribute("Page", page) : checkNode.SetAttribute("Family", CStr(6)) : checkNode.SetAttribute("IdRecord", "0") : checkNode.SetAttribute("Number", "0") : checkNode.SetAttribute("Payee", "")
            Dim dataNode As XmlElement
            Dim childNode As XmlElement
            Dim nodeName As String

            ' The nested loop order fixes the order of Data_ children: blocks in BlockAL order,
            ' then elements within each block.
            For Each block In _checkStyle.BlockAL
                For Each element In block.ElementAL
                    ' The identifier becomes part of the element name, for example identifier 205
                    ' gives "Data_205", so the consumer finds fields by number rather than by a
                    ' descriptive tag.
                    nodeName = "Data_" & CInt(element.Identifier)
                    ' SelectSingleNode with a bare name looks only at direct children, so when two
                    ' elements share an identifier only the first one met produces a node and
                    ' later duplicates are skipped.
                    If checkNode.SelectSingleNode(nodeName) Is Nothing Then
                        dataNode = Document.CreateElement(nodeName)
                        ' An identifier that matches none of the cases still falls through to the
                        ' append below and yields an empty Data_ node.
                        Select Case CType(element.Identifier, RenbeTix.Support.cEnum.CkElement)
                            Case 1 : dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 1)
                            Case 2
                                ' MaxWidth is the room left from the element's X offset to the
                                ' block's width, for example BaseWidth 600 and X 50 give 550, in
                                ' whatever units the style uses.
                                dataNode.SetAttribute("MaxWidth", block.BaseWidth - element.X)
                                ' Both the normal and the short wording of the same sample amount
                                ' are written, so the consumer can choose whichever fits within
                                ' MaxWidth.
                                childNode = Document.CreateElement("Normal") : childNode.InnerText = WordAmount(sampleAmount, False) : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Short") : childNode.InnerText = WordAmount(sampleAmount, True) : dataNode.AppendChild(childNode)
                            Case 3 : dataNode.InnerText = FormatAmountWithDollarStars(sampleAmount)
                            Case 13 : dataNode.InnerText = FormatAmountWithLeadingDollar(sampleAmount)
                            Case 4 : dataNode.InnerText = FormatAmountAsStars(sampleAmount)
                            Case 5 : dataNode.InnerText = Format(Today, AppState.Session2.CompanyFormats.DateFormat)
                            ' The payee name is formatted with the payroll name format read above,
                            ' not with the company's general NameFormat used under 201.
                            Case 6 : dataNode.InnerText = cGen.FormatName(payeeNameFormat, "John", "Quincy", "Doe", "Dr", "Jr")
                            Case 7
                                ' The same placeholder name-and-address structure is repeated
                                ' under 7, 301 and 1001; a child added or renamed in one copy is
                                ' not reflected in the others.
                                childNode = Document.CreateElement("Name") : childNode.InnerText = cGen.FormatName(payeeNameFormat, "John", "Quincy", "Doe", "Dr", "Jr") : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Street1") : childNode.InnerText = "123 Main Street" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Street2") : childNode.InnerText = "" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("City") : childNode.InnerText = "Podunk" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("State") : childNode.InnerText = "VA" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("PostalCode") : childNode.InnerText = "23423-3332" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("IncludeCountry") : childNode.InnerText = "False" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Country") : childNode.InnerText = "" : dataNode.AppendChild(childNode)
                            Case 8 : dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 3)
                            Case 9 : dataNode.InnerText = "Test Check"
                            Case 10 : dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 6)
                            Case 11 : dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 1)
                            Case 12 : dataNode.SetAttribute("MaxWidth", block.BaseWidth - element.X)
                                ' Same as case 2, with the same MaxWidth rule, except that both
                                ' wordings are upper-cased.
                                childNode = Document.CreateElement("Normal") : childNode.InnerText = WordAmount(sampleAmount, False).ToUpper : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Short") : childNode.InnerText = WordAmount(sampleAmount, True).ToUpper : dataNode.AppendChild(childNode)

                            ' These flag-style identifiers are always reported as enabled in the
                            ' sample, regardless of the active check's settings.
                            Case 100 : dataNode.InnerText = "True"
                            Case 101 : dataNode.InnerText = "True"
                            Case 102 : dataNode.InnerText = "True"
                            Case 103 : dataNode.InnerText = "True"
                            Case 104 : dataNode.InnerText = "True"
                            Case 105 : dataNode.InnerText = "True"
                            Case 106 : dataNode.InnerText = "True"
                            Case 107 : dataNode.InnerText = "True"
                            Case 108
                                ' The signature-line count maps to three outcomes: 0 gives
                                ' "False", 1 gives "True" with Count 1, and any other value,
                                ' including 3 or a negative number, gives "True" with Count 2.
                                If _activeCheck.MICRSignatureLines = 0 Then
                                    dataNode.InnerText = "False"
                                ElseIf _activeCheck.MICRSignatureLines = 1 Then
                                    dataNode.InnerText = "True"
                                    dataNode.SetAttribute("Count", "1")
                                Else
                                    dataNode.InnerText = "True"
                                    dataNode.SetAttribute("Count", "2")
                                End If

                            Case 150 : dataNode.InnerText = "True"
                            Case 151 : dataNode.InnerText = "True"
                            Case 152 : dataNode.InnerText = "True"
                            Case 153 : dataNode.InnerText = "True"
                            Case 154 : dataNode.InnerText = "True"
                            Case 155 : dataNode.InnerText = "True"

                            Case 200 : dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 1)
                            ' Unlike the payee fields, this name uses the company's general
                            ' NameFormat rather than the payroll name format setting.
                            Case 201 : dataNode.InnerText = cGen.FormatName(AppState.Session2.CompanyFormats.NameFormat, "John", "Quincy", "Doe", "Dr", "Jr")
                            Case 202 : dataNode.InnerText = "123-12-3123"
                            Case 203 : dataNode.InnerText = "000001"
                            Case 204 : dataNode.InnerText = Format(Today, AppState.Session2.CompanyFormats.DateFormat)
                            Case 205 : dataNode.SetAttribute("Type", "Test")
                            ' Only this identifier nests a Section child; it is built fresh for
                            ' each check, so it belongs to the same Document as its parent.
                            Case 206 : dataNode.SetAttribute("Type", "Test") : dataNode.AppendChild(BuildSectionXml())
                            Case 207 : dataNode.InnerText = ""
                            Case 208 : dataNode.InnerText = ""
                            Case 209 : dataNode.InnerText = ""
                            Case 210 : dataNode.InnerText = ""
                            Case 211 : dataNode.InnerText = ""
                            Case 212 : dataNode.InnerText = ""
                            ' A masked form of the sample number under 202, keeping the same last
                            ' four digits.
                            Case 213 : dataNode.InnerText = "XXX-XX-3123"
                            Case 220 : dataNode.InnerText = "True"
                            ' The element text is always "True", while the Address attribute
                            ' follows a bit of the active check's Options.
                            Case 221 : dataNode.InnerText = "True" : dataNode.SetAttribute("Address", cGen.BitCheck(_activeCheck.Options, 8))
                            Case 222 : dataNode.InnerText = "True"
                            Case 250 : dataNode.InnerText = "True"
                            Case 251 : dataNode.InnerText = "True"
                            Case 252 : dataNode.InnerText = "True"
                            Case 253 : dataNode.InnerText = "True"
                            Case 300 : dataNode.InnerText = "True"
                            Case 301
                                childNode = Document.CreateElement("Name") : childNode.InnerText = cGen.FormatName(payeeNameFormat, "John", "Quincy", "Doe", "Dr", "Jr") : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Street1") : childNode.InnerText = "123 Main Street" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Street2") : childNode.InnerText = "" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("City") : childNode.InnerText = "Podunk" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("State") : childNode.InnerText = "VA" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("PostalCode") : childNode.InnerText = "23423-3332" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("IncludeCountry") : childNode.InnerText = "False" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Country") : childNode.InnerText = "" : dataNode.AppendChild(childNode)
                            ' Marks the message as local and supplies fixed sample text.
                            Case 400 : dataNode.SetAttribute("Use", "Local") : dataNode.InnerText = "Message"

                            Case 1000
                                dataNode.InnerText = cGen.FormatName(payeeNameFormat, "John", "Quincy", "Doe", "Dr", "Jr")
                            Case 1001
                                childNode = Document.CreateElement("Name") : childNode.InnerText = cGen.FormatName(payeeNameFormat, "John", "Quincy", "Doe", "Dr", "Jr") : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Street1") : childNode.InnerText = "123 Main Street" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Street2") : childNode.InnerText = "" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("City") : childNode.InnerText = "Podunk" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("State") : childNode.InnerText = "VA" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("PostalCode") : childNode.InnerText = "23423-3332" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("IncludeCountry") : childNode.InnerText = "False" : dataNode.AppendChild(childNode)
                                childNode = Document.CreateElement("Country") : childNode.InnerText = "" : dataNode.AppendChild(childNode)
                            Case 1002 : dataNode.InnerText = "000001"
                            Case 1003 : dataNode.InnerText = "123-12-3123"
                            Case 1004 : dataNode.InnerText = ""
                            Case 1005 : dataNode.InnerText = ""
                            Case 1006 : dataNode.InnerText = ""
                            Case 1010 : dataNode.InnerText = ""
                            Case 1011 : dataNode.InnerText = ""
                            Case 1012 : dataNode.InnerText = ""
                            Case 1013 : dataNode.InnerText = ""
                            Case 1014 : dataNode.InnerText = ""
                            Case 1015 : dataNode.InnerText = ""
                            ' These identifiers carry an empty Label attribute and empty text, so
                            ' the node exists with its expected shape but prints nothing.
                            Case 1020 : dataNode.SetAttribute("Label", "") : dataNode.InnerText = ""
                            Case 1021 : dataNode.SetAttribute("Label", "") : dataNode.InnerText = ""
                            Case 1022 : dataNode.SetAttribute("Label", "") : dataNode.InnerText = ""
                            Case 1023 : dataNode.SetAttribute("Label", "") : dataNode.InnerText = ""
                            Case 1024 : dataNode.SetAttribute("Label", "") : dataNode.InnerText = ""
                            Case 1025 : dataNode.SetAttribute("Label", "") : dataNode.InnerText = ""
                            Case 1026 : dataNode.SetAttribute("Label", "") : dataNode.InnerText = ""
                            Case 1027 : dataNode.SetAttribute("Label", "") : dataNode.InnerText = ""
                            Case 1030 : dataNode.InnerText = ""
                            Case 1031 : dataNode.InnerText = ""
                            Case 1032 : dataNode.InnerText = ""
                            Case 1033 : dataNode.InnerText = ""
                            Case 1040 : dataNode.InnerText = ""
                            Case 1041 : dataNode.InnerText = ""
                            Case 1042 : dataNode.InnerText = ""
                            Case 1043 : dataNode.InnerText = ""
                            Case 1044 : dataNode.InnerText = ""
                            Case 1045 : dataNode.InnerText = ""
                            Case 1050 : dataNode.InnerText = ""
                            ' The same literal as identifier 9, so both forms of the field show
                            ' the sample wording.
                            Case 1051 : dataNode.InnerText = "Test Check"
                            Case 1060 : dataNode.InnerText = ""
                            Case 1061 : dataNode.InnerText = ""
                            Case 1062 : dataNode.InnerText = ""
                            Case 1070 : dataNode.InnerText = ""
                            Case 1071 : dataNode.InnerText = ""
                            ' 1072 to 1074 differ from the 1020 to 1027 group only by carrying
                            ' fixed label text with empty values.
                            Case 1072 : dataNode.SetAttribute("Label", "Status:") : dataNode.InnerText = ""
                            Case 1073 : dataNode.SetAttribute("Label", "State Exempt:") : dataNode.InnerText = ""
                            Case 1074 : dataNode.SetAttribute("Label", "State Exempt:") : dataNode.InnerText = ""
                        End Select
                        ' Appending inside the If is what makes the duplicate check above work,
                        ' because later lookups see every node already added.
                        checkNode.AppendChild(dataNode)
                    End If
                Next
            Next
            Return checkNode
        End Function

        ''' <summary>
        ''' Builds a Section element with fixed sample amounts and two dates; it is called only from
        ''' identifier 206.
        ''' </summary>
        Private Function BuildSectionXml() As XmlElement
            Dim section As XmlElement : section = Document.CreateElement("Section")
            Dim child As XmlElement
            ' Must match sampleAmount in BuildCheckXml, since this literal is written as text
            ' rather than derived from that value.
            child = Document.CreateElement("CheckAmount") : child.InnerText = "123.45" : section.AppendChild(child)
            child = Document.CreateElement("DirectDeposit") : child.InnerText = "0.00" : section.AppendChild(child)
            ' The Print flag comes from a company setting whose default is "0"; VB's CBool reads
            ' that numeric text as False, so the date is shown only when the setting is explicitly
            ' enabled. Both dates use today's date in the company date format.
            child = Document.CreateElement("EndingDate") : child.SetAttribute("Print", CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Include Ending", "0"))) : child.InnerText = Format(Today, AppState.Session2.CompanyFormats.DateFormat) : section.AppendChild(child)
            child = Document.CreateElement("BeginningDate") : child.SetAttribute("Print", CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Include Beginning", "0"))) : child.InnerText = Format(Today, AppState.Session2.CompanyFormats.DateFormat) : section.AppendChild(child)
            Return section
        End Function

    End Class
End Namespace
