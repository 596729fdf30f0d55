' Builds the XML for one printed tax-deposit check. BuildCheckElement loads the payment and its
' payee record, works out the amount to print, then walks every element of the current check style
' and emits one Data_ child per element identifier. BuildPayeeSection supplies the nested payee,
' line-item and total detail for identifier 205 and is called only from there. Both methods create
' nodes through the shared Document, so the returned elements belong to it but are not attached to
' it. The builder's _checkStyle and _activeCheck fields must be set before BuildCheckElement runs,
' and it may raise the shared _hasBitZeroSet flag.
Imports RenbeTix.Support

Namespace Reports

Partial Class CheckXmlBuilder
   Inherits ReportPrinterBase

   ''' <summary>
   ''' Returns a detached Check element for one payment. The family argument is used only by the
   ''' message lookups under identifier 400. Page and IdRecord are copied into attributes unchanged.
   ''' </summary>
   Private Function BuildCheckElement(ByVal idRecord As Integer, ByVal page As Integer, ByVal family As RenbeTix.Support.cEnum.CkFamily) As Xml.XmlElement
      Dim netAmount As Decimal
      Dim block As RenbeTix.Check.cCkBlock
      Dim element As RenbeTix.Check.cCkElement
      Dim dpo As DpoRecord
      Dim coState As RenbeTix.clsCoState

      '    Method   : BuildCheckElement
      '    Purpose  : creates check branch to which data can be added
      '    Inputs   : payment record id, page number, check family
      '    Outputs  : the Check element

      Dim payment As New TaxDeposit(idRecord, True)
      ' The payee record is found through the payment's IdCoDpo, so the TaxDeposit must be loaded
      ' first. Every payee name, address, memo and message value below comes from this one record.
      dpo = New DpoRecord(payment.IdCoDpo)

      Dim payee As String
      Dim checkNode As Xml.XmlElement = Document.CreateElement("Check")

      checkNode.SetAttribute("Page", page)
      checkNode.SetAttribute("Family", 3)
      checkNode.SetAttribute("IdRecord", idRecord)
      checkNode.SetAttribute("Number", payment.CheckNumber)
      ' Payee is read once and reused by every element that shows the payee name, so they all
      ' print the same text.
      payee = dpo.Payee
      checkNode.SetAttribute("Payee", payee)

      ' The flag is only ever set to True here and never cleared. Once any check built by this
      ' builder has bit 0 of its Switches set, the flag stays True for later checks too.
      If cGen.BitCheck(payment.Switches, 0) Then _hasBitZeroSet = True

      ' Direct deposit takes precedence: if both DD and EFTPS are active, only DDAmount is
      ' subtracted. Example: PaymentAmount 1000 with DDIsActive and DDAmount 250 gives 750, while
      ' EFTPS alone with EFTPSAmount 400 gives 600. Every amount element below prints this
      ' netAmount, including the ones named Gross.
      If payment.DDIsActive Then
         netAmount = payment.PaymentAmount - payment.DDAmount
      ElseIf payment.EFTPSIsActive Then
         netAmount = payment.PaymentAmount - payment.EFTPSAmount
      Else
         netAmount = payment.PaymentAmount
      End If

      Dim dataNode As Xml.XmlElement
      Dim childNode As Xml.XmlElement
      Dim nodeText As String
      ' Every element of every block in the style is visited in order, and the identifier alone
      ' decides what data is written. An identifier with no Case below still produces an empty
      ' Data_ element.
      For Each block In _checkStyle.BlockAL
         For Each element In block.ElementAL
            nodeText = "Data_" & element.Identifier
            ' This lookup makes each identifier appear once per check. When several blocks or
            ' elements share an identifier, only the first one seen is built, so its block and X
            ' position decide MaxWidth.
            If checkNode.SelectSingleNode(nodeText) Is Nothing Then
               dataNode = Document.CreateElement(nodeText)
               Select Case element.Identifier
                  Case cEnum.CkElement.Checks_BoolAlsoUseGlobalSettings
                     dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 1)

                  Case cEnum.CkElement.Checks_CurNetAmount
                     ' MaxWidth is the room from the element's X to the block's edge; for example,
                     ' BaseWidth 600 and X 120 give 480. Both the long and the short wording are
                     ' written beside it so a consumer can choose the form that fits.
                     dataNode.SetAttribute("MaxWidth", block.BaseWidth - element.X)
                     childNode = Document.CreateElement("Normal")
                     childNode.InnerText = WordAmount(netAmount, False)
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("Short")
                     childNode.InnerText = WordAmount(netAmount, True)
                     dataNode.AppendChild(childNode)

                  Case cEnum.CkElement.Checks_CurGrossAmount
                     dataNode.InnerText = Me.FormatAmountWithDollarStars(netAmount)

                  Case cEnum.CkElement.Checks_CurGrossAmount_NoCents
                     dataNode.InnerText = Me.FormatAmountWithLeadingDollar(netAmount)

                  Case cEnum.CkElement.Checks_StrAmountSpelledOut
                     dataNode.InnerText = Me.FormatAmountAsStars(netAmount)

                  Case cEnum.CkElement.Checks_DtDate
                     ' The date uses the session company's DateFormat, the same pattern identifier
                     ' 204 uses.
                     dataNode.InnerText = Format(payment.DateOfPayment, AppState.Session.Co.DateFormat)

                  Case cEnum.CkElement.Checks_StrPayToTheOrderOf
                     dataNode.InnerText = payee

                  ' Identifier 301 shares this branch. The address children match those written
                  ' for identifier 1001 and by BuildPayeeSection, so a change to the address
                  ' layout must be made in all three places.
                  Case cEnum.CkElement.Checks_RtfPayeeAddress, 301
                     childNode = Document.CreateElement("Name")
                     childNode.InnerText = payee
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("Street1")
                     childNode.InnerText = dpo.Address.Street1
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("Street2")
                     childNode.InnerText = dpo.Address.Street2
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("City")
                     childNode.InnerText = dpo.Address.City
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("State")
                     childNode.InnerText = dpo.Address.State
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("PostalCode")
                     childNode.InnerText = dpo.Address.PostalCode
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("IncludeCountry")
                     childNode.InnerText = dpo.Address.IncludeCountry
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("Country")
                     childNode.InnerText = dpo.Address.Country
                     dataNode.AppendChild(childNode)

                  Case cEnum.CkElement.Checks_BoolPrintVoid
                     dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 3)

                  Case cEnum.CkElement.Checks_StrCheckMemo
                     ' CheckMemoOption picks the memo source: 0 gives none, 1 the payee's own memo
                     ' text, 2 the company's Federal EIN setting, and 3 or 4 an account from a
                     ' clsCoState built from the payee's UI or WH key. The same mapping is
                     ' repeated for the memo flag element, for identifier 1051 and in
                     ' BuildPayeeSection, so all copies must stay in step.
                     Select Case dpo.CheckMemoOption
                        Case 0
                           nodeText = ""
                        Case 1
                           nodeText = dpo.CheckMemo
                        Case 2
                           nodeText = AppState.Session.Co.GetSetting("Federal", "EIN", "")
                        Case 3
                           coState = New RenbeTix.clsCoState(dpo.CheckMemoUI)
                           nodeText = coState.AccountUI
                        Case 4
                           coState = New RenbeTix.clsCoState(dpo.CheckMemoWH)
                           nodeText = coState.AccountWH
                     End Select
                     dataNode.InnerText = nodeText

                  Case cEnum.CkElement.Checks_BoolLtrHead
                     dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 6)

                  Case cEnum.CkElement.Checks_BoolBorder
                     dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 1)

                  Case cEnum.CkElement.Checks_CurNetAmount_Upper
                     dataNode.SetAttribute("MaxWidth", block.BaseWidth - element.X)
                     childNode = Document.CreateElement("Normal")
                     childNode.InnerText = WordAmount(netAmount, False).ToUpper
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("Short")
                     childNode.InnerText = WordAmount(netAmount, True).ToUpper
                     dataNode.AppendChild(childNode)

                  Case cEnum.CkElement.Checks_BoolPrint1099SAmt_Federal_7RCTotal_01_NEC
                     dataNode.InnerText = "True"

                  Case cEnum.CkElement.Checks_BoolPrint1099SAmt_Federal_0009_00500502_02_INT_OID_DIV_MO
                     dataNode.InnerText = "True"

                  Case cEnum.CkElement.Checks_BoolPrint1099SAmt_Federal_0015_00701202_03_MISC_REP
                     dataNode.InnerText = "True"

                  Case cEnum.CkElement.Checks_BoolPrint1099SAmt_Federal_0001_01601402_the_Remaining_MISC_Types
                     dataNode.InnerText = "True"

                  ' Uses the same memo selection but writes only whether it produced text: a
                  ' non-empty memo gives True and an empty one gives False.
                  Case cEnum.CkElement.Checks_StrMemoForPrint1099SAmt_Fed_SameAsEMC
                     Select Case dpo.CheckMemoOption
                        Case 0
                           nodeText = ""
                        Case 1
                           nodeText = dpo.CheckMemo
                        Case 2
                           nodeText = AppState.Session.Co.GetSetting("Federal", "EIN", "")
                        Case 3
                           coState = New RenbeTix.clsCoState(dpo.CheckMemoUI)
                           nodeText = coState.AccountUI
                        Case 4
                           coState = New RenbeTix.clsCoState(dpo.CheckMemoWH)
                           nodeText = coState.AccountWH
                     End Select
                     If nodeText.Length > 0 Then
                        nodeText = "True"
                     Else
                        nodeText = "False"
                     End If
                     dataNode.InnerText = nodeText

                  Case cEnum.CkElement.Checks_BoolPrint1099SAmt_UI_SUTAWGenericWA_SUTAWGenericWA
                     dataNode.InnerText = "True"

                  Case cEnum.CkElement.Checks_BoolPrint1099SAmt_UI_SUTAWGenericWA_Older_Ragged_Right
                     dataNode.InnerText = "True"

                  Case cEnum.CkElement.Checks_BoolPrint1099SAmt_UI_SUTAWOpenFormWA
                     dataNode.InnerText = "True"

                  Case cEnum.CkElement.Checks_NumPrintFirstNSignatureLinesPopup
                     ' Zero signature lines gives False with no Count, and one gives Count 1. Any
                     ' other value, including negatives or values above two, is written as Count
                     ' 2.
                     If _activeCheck.MICRSignatureLines = 0 Then
                        dataNode.InnerText = "False"
                     ElseIf _activeCheck.MICRSignatureLines = 1 Then
                        dataNode.InnerText = "True"
                        dataNode.SetAttribute("Count", "1")
                     Else
                        dataNode.InnerText = "True"
                        dataNode.SetAttribute("Count", "2")
                     End If

                  ' Identifiers 150 to 155, 220, 222, 250 to 253 and 300 are plain flags written
                  ' as the string True, whatever the payment holds.
                  Case 150
                     dataNode.InnerText = "True"

                  Case 151
                     dataNode.InnerText = "True"

                  Case 152
                     dataNode.InnerText = "True"

                  Case 153
                     dataNode.InnerText = "True"

                  Case 154
                     dataNode.InnerText = "True"

                  Case 155
                     dataNode.InnerText = "True"

                  ' Reads the same Options bit as the global-settings and border elements above.
                  Case 200
                     dataNode.InnerText = cGen.BitCheck(_activeCheck.Options, 1)

                  Case 201
                     dataNode.InnerText = dpo.Payee

                  Case 202
                     dataNode.InnerText = ""

                  Case 203
                     dataNode.InnerText = ""

                  Case 204
                     dataNode.InnerText = Format(payment.DateOfPayment, AppState.Session.Co.DateFormat)

                  Case 205
                     ' Identifier 205 carries the full deposit stub from BuildPayeeSection, while
                     ' 206 only sets the Type attribute and has no content.
                     dataNode.SetAttribute("Type", "Deposit")
                     dataNode.AppendChild(Me.BuildPayeeSection(payment, dpo))

                  Case 206
                     dataNode.SetAttribute("Type", "Deposit")

                  Case 207
                     dataNode.InnerText = ""

                  Case 208
                     dataNode.InnerText = ""

                  Case 209
                     dataNode.InnerText = ""

                  Case 210
                     dataNode.InnerText = ""

                  Case 211
                     dataNode.InnerText = ""

                  Case 212
                     dataNode.InnerText = ""

                  Case 213
                     dataNode.InnerText = ""

                  Case 220
                     dataNode.InnerText = "True"

                  Case 221
                     dataNode.InnerText = "True"
                     dataNode.SetAttribute("Address", cGen.BitCheck(_activeCheck.Options, 8))

                  Case 222
                     dataNode.InnerText = "True"

                  Case 250
                     dataNode.InnerText = "True"

                  Case 251
                     dataNode.InnerText = "True"

                  Case 252
                     dataNode.InnerText = "True"

                  Case 253
                     dataNode.InnerText = "True"

                  Case 300
                     dataNode.InnerText = "True"

                  Case 400
                     ' MsgOption 0 leaves the message empty, 1 looks it up by family and payee id,
                     ' and 2 loads it from the payee's message file. Each handled option sets Use
                     ' to Local; any other value leaves the element with no attribute and no text.
                     Select Case dpo.MsgOption
                        Case 0
                           dataNode.SetAttribute("Use", "Local")
                           dataNode.InnerText = ""
                        Case 1
                           dataNode.SetAttribute("Use", "Local")
                           dataNode.InnerText = LookupCheckMessage(family, dpo.Id)
                        Case 2
                           dataNode.SetAttribute("Use", "Local")
                           dataNode.InnerText = LoadCheckMessageFile(family, dpo.Id, dpo.MsgFile)
                     End Select

                  Case 1000
                     dataNode.InnerText = payee

                  Case 1001
                     childNode = Document.CreateElement("Name")
                     childNode.InnerText = payee
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("Street1")
                     childNode.InnerText = dpo.Address.Street1
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("Street2")
                     childNode.InnerText = dpo.Address.Street2
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("City")
                     childNode.InnerText = dpo.Address.City
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("State")
                     childNode.InnerText = dpo.Address.State
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("PostalCode")
                     childNode.InnerText = dpo.Address.PostalCode
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("IncludeCountry")
                     childNode.InnerText = dpo.Address.IncludeCountry
                     dataNode.AppendChild(childNode)
                     childNode = Document.CreateElement("Country")
                     childNode.InnerText = dpo.Address.Country
                     dataNode.AppendChild(childNode)

                  ' Identifiers 1002 to 1071, apart from 1051, write empty text and sometimes an
                  ' empty Label. The element is therefore present in the XML but carries no
                  ' deposit data.
                  Case 1002
                     dataNode.InnerText = ""

                  Case 1003
                     dataNode.InnerText = ""

                  Case 1004
                     dataNode.InnerText = ""

                  Case 1005
                     dataNode.InnerText = ""

                  Case 1006
                     dataNode.InnerText = ""

                  Case 1010
                     dataNode.InnerText = ""

                  Case 1011
                     dataNode.InnerText = ""

                  Case 1012
                     dataNode.InnerText = ""

                  Case 1013
                     dataNode.InnerText = ""

                  Case 1014
                     dataNode.InnerText = ""

                  Case 1015
                     dataNode.InnerText = ""

                  Case 1020
                     dataNode.SetAttribute("Label", "")
                     dataNode.InnerText = ""

                  Case 1021
                     dataNode.SetAttribute("Label", "")
                     dataNode.InnerText = ""

                  Case 1022
                     dataNode.SetAttribute("Label", "")
                     dataNode.InnerText = ""

                  Case 1023
                     dataNode.SetAttribute("Label", "")
                     dataNode.InnerText = ""

                  Case 1024
                     dataNode.SetAttribute("Label", "")
                     dataNode.InnerText = ""

                  Case 1025
                     dataNode.SetAttribute("Label", "")
                     dataNode.InnerText = ""

                  Case 1026
                     dataNode.SetAttribute("Label", "")
                     dataNode.InnerText = ""

                  Case 1027
                     dataNode.SetAttribute("Label", "")
                     dataNode.InnerText = ""

                  Case 1030
                     dataNode.InnerText = ""

                  Case 1031
                     dataNode.InnerText = ""

                  Case 1032
                     dataNode.InnerText = ""

                  Case 1033
                     dataNode.InnerText = ""

                  Case 1040
                     dataNode.InnerText = ""

                  Case 1041
                     dataNode.InnerText = ""

                  Case 1042
                     dataNode.InnerText = ""

                  Case 1043
                     dataNode.InnerText = ""

                  Case 1044
                     dataNode.InnerText = ""

                  Case 1045
                     dataNode.InnerText = ""

                  Case 1050
                     dataNode.InnerText = ""

                  ' Same memo selection as the memo element above, written as text.
                  Case 1051
                     Select Case dpo.CheckMemoOption
                        Case 0
                           nodeText = ""
                        Case 1
                           nodeText = dpo.CheckMemo
                        Case 2
                           nodeText = AppState.Session.Co.GetSetting("Federal", "EIN", "")
                        Case 3
                           coState = New RenbeTix.clsCoState(dpo.CheckMemoUI)
                           nodeText = coState.AccountUI
                        Case 4
                           coState = New RenbeTix.clsCoState(dpo.CheckMemoWH)
                           nodeText = coState.AccountWH
                     End Select
                     dataNode.InnerText = nodeText

                  Case 1060
                     dataNode.InnerText = ""

                  Case 1061
                     dataNode.InnerText = ""

                  Case 1062
                     dataNode.InnerText = ""

                  Case 1070
                     dataNode.InnerText = ""

                  Case 1071
                     dataNode.InnerText = ""

                  Case 1072
                     ' Only these last identifiers carry non-empty labels, and their values stay
                     ' empty.
                     dataNode.SetAttribute("Label", "Status:")
                     dataNode.InnerText = ""

                  Case 1073
                     dataNode.SetAttribute("Label", "State Exempt:")
                     dataNode.InnerText = ""

                  Case 1074
                     dataNode.SetAttribute("Label", "State Exempt:")
                     dataNode.InnerText = ""

               End Select

               ' The node is appended whether or not a Case matched, which is what lets the
               ' duplicate check above find this identifier on later passes.
               checkNode.AppendChild(dataNode)
            End If

         Next
      Next

      ' The element is returned without being attached to Document; the caller decides where it
      ' goes.
      Return checkNode
   End Function
   ''' <summary>
   ''' Builds the deposit stub for identifier 205 under a single Section element: the payee address,
   ''' the deposit title, the reported lines and the totals.
   ''' </summary>
   Private Function BuildPayeeSection(ByVal deposit As TaxDeposit, ByVal dpo As DpoRecord) As Xml.XmlElement
      Dim result As Xml.XmlElement
      Dim coState As RenbeTix.clsCoState
      Dim line As PaymentLine
      Dim node, section, child As Xml.XmlElement
      Dim memo As String = ""

      section = Document.CreateElement("Section")
      ' Unlike the address elements in BuildCheckElement, this address has no Name child.
      node = Document.CreateElement("PayeeAddress")
      child = Document.CreateElement("Street1")
      child.InnerText = dpo.Address.Street1
      node.AppendChild(child)
      child = Document.CreateElement("Street2")
      child.InnerText = dpo.Address.Street2
      node.AppendChild(child)
      child = Document.CreateElement("City")
      child.InnerText = dpo.Address.City
      node.AppendChild(child)
      child = Document.CreateElement("State")
      child.InnerText = dpo.Address.State
      node.AppendChild(child)
      child = Document.CreateElement("PostalCode")
      child.InnerText = dpo.Address.PostalCode
      node.AppendChild(child)
      child = Document.CreateElement("IncludeCountry")
      child.InnerText = dpo.Address.IncludeCountry
      node.AppendChild(child)
      child = Document.CreateElement("Country")
      child.InnerText = dpo.Address.Country
      node.AppendChild(child)
      section.AppendChild(node)
      node = Document.CreateElement("Title")
      node.InnerText = deposit.Title
      section.AppendChild(node)
      node = Document.CreateElement("Lines")
      For Each line In deposit.LineAL
         ' A line is written if its amount is non-zero or it is flagged to report when zero. An
         ' amount of 0 with ReportIfZero False is skipped; with ReportIfZero True it is written as
         ' 0.00.
         If line.Amount <> 0 Or line.ReportIfZero Then
            child = Document.CreateElement("Line")
            child.InnerText = line.Title
            ' Amounts use the 0.00 pattern, which gives two decimals and no thousands separator;
            ' for example, 1234.5 becomes 1234.50.
            child.SetAttribute("Amount", Format(line.Amount, "0.00"))
            child.SetAttribute("IsRefund", line.IsRefund)
            node.AppendChild(child)
         End If
      Next
      section.AppendChild(node)
      node = Document.CreateElement("Total")
      node.InnerText = Format(deposit.PaymentAmount, "0.00")
      section.AppendChild(node)
      node = Document.CreateElement("DirectDeposit")
      node.InnerText = Format(deposit.DDAmount, "0.00")
      section.AppendChild(node)
      node = Document.CreateElement("ThisCheck")
      ' ThisCheck is PaymentAmount minus DDAmount, taken without checking DDIsActive and without
      ' EFTPSAmount. For example, PaymentAmount 1000 and DDAmount 250 give 750.00.
      node.InnerText = Format(deposit.PaymentAmount - deposit.DDAmount, "0.00")
      section.AppendChild(node)
      node = Document.CreateElement("Memo")
      ' Same memo selection as in BuildCheckElement, except that option 2 reads the EIN through
      ' AppState.Company. Because memo starts empty, an option outside 0 to 4 leaves the Memo
      ' element empty.
      Select Case dpo.CheckMemoOption
         Case 0
            memo = ""
         Case 1
            memo = dpo.CheckMemo
         Case 2
            memo = AppState.Company.GetSetting("Federal", "EIN", "")
         Case 3
            coState = New RenbeTix.clsCoState(dpo.CheckMemoUI)
            memo = coState.AccountUI
         Case 4
            coState = New RenbeTix.clsCoState(dpo.CheckMemoWH)
            memo = coState.AccountWH
      End Select
      node.InnerText = memo
      section.AppendChild(node)

      result = section
      ' The section is returned detached, and BuildCheckElement appends it under the 205 data
      ' element.
      Return result
   End Function

End Class

End Namespace
