' Builds the XML data for one invoice and hands it to the inherited report machinery to display,
' print or post, and separately emails the invoice as an HTML message over SMTP. Each PrepareAnd
' method runs BuildReportXml first, which also stores the invoice number in a field that the email
' button handler reuses later. The email path does not use the XML: doEmail reloads and
' recalculates the invoice, assembles sender, recipients, subject, body and SMTP settings from
' stored settings, and returns a status string. SendInvoiceEmail turns that string into a message
' box for the user.
Imports System
Imports System.Text
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RenbeTix

Namespace Reports
Friend Class InvoiceEmailSender
  Inherits ReportPrinterBase

  ''' <summary>
  ''' These shared values only feed the constructor: the report title, the permission that decides
  ''' whether the layout may be changed, and an empty help topic.
  ''' </summary>
  Private Shared ReportName As String = "Invoice"
  Private Shared EnterpriseFeature As Support.cEnum.UserPermission = Support.cEnum.UserPermission.Invoice
  Private Shared HelpTopicName As String = ""

#Region " Standard Methods"

  ''' <summary>
  ''' Set by BuildReportXml and read by SendFromClick, so the email button sends whichever invoice
  ''' was last built. Before any build it holds 0, which is what the handler would pass.
  ''' </summary>
  Private InvoiceNumber As Integer

  ''' <summary>
  ''' Sets the inherited report properties once per instance. CanChangeLayout depends on whether the
  ''' session's permissions include the Invoice feature.
  ''' </summary>
  Friend Sub New()
    MyBase.New()

    Identifier2 = Support.cEnum.RpIdentifier.IN_Invoice
    ReportTitle = ReportName
    CanChangeLayout = AppState.Session.Permissions.Checked(EnterpriseFeature)
    HelpTopic = HelpTopicName
    IsForm = True
    IsBusy = True
    IsEnabled = True
    ApplyPrinterSettings(False, False, "**", 0)

  End Sub

  ''' <summary>
  ''' The three PrepareAnd methods differ only in the final step. Each fills the document before
  ''' displaying, printing or posting, so none of those steps works on stale or empty data.
  ''' </summary>
  Friend Sub PrepareAndRefresh(ByVal vInvoiceNumber As Integer)
    BuildReportXml(vInvoiceNumber)
    ShowDisplayWindow(True)
  End Sub

  Friend Sub PrepareAndShow(ByVal vInvoiceNumber As Integer)
    BuildReportXml(vInvoiceNumber)
    PrintReport()
  End Sub

  Friend Sub PrepareAndPost(ByVal vInvoiceNumber As Integer)
    BuildReportXml(vInvoiceNumber)
    DoPost()
  End Sub

  ''' <summary>
  ''' Runs when the display window raises ClickEmail and emails the invoice stored by the last
  ''' BuildReportXml call.
  ''' </summary>
  Friend Sub SendFromClick() Handles bf_Display.ClickEmail
    SendInvoiceEmail(InvoiceNumber)
  End Sub

  ''' <summary>
  ''' Only "Sent OK" and "No From Address" are reworded. Any other status, such as "No 'To' Address"
  ''' or a "Failed: ..." text, is shown exactly as doEmail returned it. The cursor is restored
  ''' before the message box so the box does not appear under a wait cursor.
  ''' </summary>
  Friend Sub SendInvoiceEmail(ByVal vInvoiceNumber As Integer)

    Dim rsMessage As String

    Cursor.Current = Cursors.WaitCursor
    rsMessage = doEmail(vInvoiceNumber)

    Select Case rsMessage
      Case "Sent OK"
        rsMessage = "Email sent successfully"
      Case "No From Address"
        rsMessage = "There is no 'From' address. Check the Service Bureau Setup."
    End Select

    Cursor.Current = Cursors.Default

    MessageBox.Show(rsMessage, "Email", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

  End Sub

  ''' <summary>
  ''' The parameterless overload and WriteLayoutXml run before any element is created here. A
  ''' ReportData element then gets these children in order: ServiceBureau, Invoice, Account, Client,
  ''' Company, BillingItems, Totals and Notices. ReportData is appended to the document root only at
  ''' the end.
  ''' </summary>
  Public Overloads Sub BuildReportXml(ByVal vInvoiceNumber As Integer)

    Dim rxItem As Invoice.cInItem
    Dim rxReportElement As Xml.XmlElement
    Dim rxSubElement As Xml.XmlElement
    Dim rbUseQuantity As Boolean = False

    InvoiceNumber = vInvoiceNumber

    BuildReportXml()
    WriteLayoutXml()

    AddCompanyElement(True, True)

    Dim rxReportData As Xml.XmlElement = Document.CreateElement("ReportData")

    ' The invoice is calculated before any of its values are read, because Subtotal, Credit, Total
    ' and the item amounts below come from that object.
    Dim rxIn As New Invoice.cIn(vInvoiceNumber)
    rxIn.Calculate()

    rxReportElement = Document.CreateElement("ServiceBureau")

    ' The Include attribute is always written. When it is False the element is still added but has
    ' no children.
    rxReportElement.SetAttribute("Include", CStr(rxIn.IncludeBureau))

    ' Both this attribute and the branch below read the "Bureau Use Logo" setting with a default
    ' of False.
    rxReportElement.SetAttribute("UseLogo", AppState.Session.Pg.GetSetting("Invoice", "Bureau Use Logo", CStr(False)))

    If rxIn.IncludeBureau Then

      ' With a logo, the bureau block holds only the logo and no name or address. Without a logo
      ' it holds the address, phone and web fields instead.
      If CBool(Invoice.InvoiceCommon.fu_Core.Pg.GetSetting("Invoice", "Bureau Use Logo", CStr(False))) Then

        Dim rxCmd As New OleDbCommand
        Dim rxReader As OleDbDataReader

        ' Stays Nothing when there is no matching row, when the column is null, or when any step
        ' in the Try fails. In each of those cases the Logo element is simply left out.
        Dim rbyGraphic() As Byte = Nothing
        Try

          rxCmd.Connection = Invoice.InvoiceCommon.fu_Core.Pg.Connection
          rxCmd.Connection.Open()

          ' Only the first returned row is read, even if several graphics carry this tag.
          rxCmd.CommandText = "SELECT * FROM aGraphic WHERE Tag = 'Bureau Logo'"
          rxReader = rxCmd.ExecuteReader

          If rxReader.HasRows Then
            rxReader.Read()
            If Not IsDBNull(rxReader("Graphic")) Then
              rbyGraphic = CType(rxReader("Graphic"), Byte())
            End If
          End If

        Catch ex As Exception

        Finally

          ' The Finally block closes the connection only if it is still open, so it runs whether
          ' or not the query succeeded.
          If AppState.Session.Pg.Connection.State = ConnectionState.Open Then
            AppState.Session.Pg.Connection.Close()
          End If

        End Try

        ' Logo position and zoom default to 0, 0 and 100 when unset. The image bytes go into a
        ' CDATA section as Base64 text.
        If Not IsNothing(rbyGraphic) Then

          rxSubElement = Document.CreateElement("Logo")
          rxSubElement.SetAttribute("X", AppState.Session.Pg.GetSetting("Invoice", "Bureau Logo X", "0"))
          rxSubElement.SetAttribute("Y", AppState.Session.Pg.GetSetting("Invoice", "Bureau Logo Y", "0"))
          rxSubElement.SetAttribute("Zoom", AppState.Session.Pg.GetSetting("Invoice", "Bureau Logo Zoom", "100"))

          Dim xxx As Xml.XmlCDataSection = Document.CreateCDataSection(Convert.ToBase64String(rbyGraphic))
          rxSubElement.AppendChild(xxx)

          rxReportElement.AppendChild(rxSubElement)

        End If

      Else

        rxSubElement = Document.CreateElement("Name")
        rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau Name", "")
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("Street1")
        rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau Street1", "")
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("Street2")
        rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau Street2", "")
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("City")
        rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau City", "")
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("State")
        rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau State", "")
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("PostalCode")
        rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau Postal Code", "")
        rxReportElement.AppendChild(rxSubElement)

        ' IncludeCountry is always False and Country always empty for the bureau, whatever is
        ' stored.
        rxSubElement = Document.CreateElement("IncludeCountry")
        rxSubElement.InnerText = CStr(False)
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("Country")
        rxSubElement.InnerText = ""
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("Telephone")
        rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau Telephone", "")
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("FAX")
        rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau FAX", "")
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("Email")
        ' The Email element is always present. It carries the bureau address only when "Bureau
        ' Include Email" is True, and is empty otherwise.
        If CBool(Invoice.InvoiceCommon.fu_Core.Pg.GetSetting("Invoice", "Bureau Include Email", "False")) Then
          rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau Email", "")
        Else
          rxSubElement.InnerText = ""
        End If
        rxReportElement.AppendChild(rxSubElement)

        rxSubElement = Document.CreateElement("WebSite")
        rxSubElement.InnerText = AppState.Session.Pg.GetSetting("Invoice", "Bureau Web Site", "")
        rxReportElement.AppendChild(rxSubElement)

      End If

    End If

    rxReportData.AppendChild(rxReportElement)

    rxReportElement = Document.CreateElement("Invoice")
    ' The number and suffix are joined as text; for example, 1042 with suffix "A" gives "1042A".
    rxReportElement.SetAttribute("Number", rxIn.InvoiceNumber & rxIn.Suffix)
    rxReportElement.SetAttribute("Date", Format(rxIn.InvoiceDate, AppState.Session.Co.DateFormat))
    rxReportData.AppendChild(rxReportElement)

    rxReportElement = Document.CreateElement("Account")
    ' The account text is written even when Include is False, so the flag alone decides
    ' visibility.
    rxReportElement.SetAttribute("Include", CStr(rxIn.IncludeAccount))
    rxReportElement.InnerText = rxIn.Account
    rxReportData.AppendChild(rxReportElement)

    rxReportElement = Document.CreateElement("Client")
    rxReportElement.SetAttribute("Include", CStr(rxIn.IncludeClient))
    ' Client child elements exist only when IncludeClient is True. Otherwise the Client element
    ' carries just its Include attribute.
    If rxIn.IncludeClient Then

      rxSubElement = Document.CreateElement("Name")
      rxSubElement.InnerText = rxIn.ClientName
      rxReportElement.AppendChild(rxSubElement)

      rxSubElement = Document.CreateElement("Street1")
      rxSubElement.InnerText = rxIn.ClientStreet1
      rxReportElement.AppendChild(rxSubElement)

      rxSubElement = Document.CreateElement("Street2")
      rxSubElement.InnerText = rxIn.ClientStreet2
      rxReportElement.AppendChild(rxSubElement)

      rxSubElement = Document.CreateElement("City")
      rxSubElement.InnerText = rxIn.ClientCity
      rxReportElement.AppendChild(rxSubElement)

      rxSubElement = Document.CreateElement("State")
      rxSubElement.InnerText = rxIn.ClientState
      rxReportElement.AppendChild(rxSubElement)

      rxSubElement = Document.CreateElement("PostalCode")
      rxSubElement.InnerText = rxIn.ClientPostalCode
      rxReportElement.AppendChild(rxSubElement)

      rxSubElement = Document.CreateElement("IncludeCountry")
      rxSubElement.InnerText = CStr(False)
      rxReportElement.AppendChild(rxSubElement)

      rxSubElement = Document.CreateElement("Country")
      rxSubElement.InnerText = ""
      rxReportElement.AppendChild(rxSubElement)

    End If
    rxReportData.AppendChild(rxReportElement)

    ' Only the Include flag is written here; the company's own details were added by
    ' AddCompanyElement.
    rxReportElement = Document.CreateElement("Company")
    rxReportElement.SetAttribute("Include", CStr(rxIn.IncludeCompany))
    rxReportData.AppendChild(rxReportElement)

    rxReportElement = Document.CreateElement("BillingItems")
    ' Lines with a zero amount are skipped unless the item is flagged IncludeIfZero. Not binds
    ' tighter than Or, so an item with amount 0 and IncludeIfZero False is dropped.
    For Each rxItem In rxIn.ItemList
      If rxItem.IncludeIfZero Or Not (rxItem.Amount = 0) Then
        rxSubElement = Document.CreateElement("Line")
        ' Formats are fixed per column: Quantity "0.####" turns 1.5 into "1.5" and 2 into "2";
        ' Rate "0.00####" turns 150 into "150.00" and 12.3456 into "12.3456"; Amount "#,##0.00"
        ' turns 1234.5 into "1,234.50".
        Select Case rxItem.Calculation
          Case Support.cEnum.InCalculation.Time, _
             Support.cEnum.InCalculation.Custom, _
             Support.cEnum.InCalculation.Custom_Percentage, _
             Support.cEnum.InCalculation.Transferred_Total_Hours, _
             Support.cEnum.InCalculation.Transferred_Total_Money, _
             Support.cEnum.InCalculation.Future, _
             Support.cEnum.InCalculation.WIP_Incurred, _
             Support.cEnum.InCalculation.WIP_Retainer, _
             Support.cEnum.InCalculation.WIP_Balance
            rxSubElement.SetAttribute("Quantity", Format(rxItem.Quantity, "0.####"))
            rxSubElement.SetAttribute("Rate", Format(rxItem.Rate, "0.00####"))
            rxSubElement.SetAttribute("Amount", Format(rxItem.Amount, "#,##0.00"))
            rxSubElement.InnerText = rxItem.Description
            ' Once any included Time-type or Fixed line is written, QuantityColumn becomes True.
            ' Lines of other types never set it, so an invoice of only Normal lines reports False.
            rbUseQuantity = True
          Case Support.cEnum.InCalculation.Fixed
            rxSubElement.SetAttribute("Quantity", Format(rxItem.Quantity, "0.####"))
            rxSubElement.SetAttribute("Rate", "")
            rxSubElement.SetAttribute("Amount", Format(rxItem.Amount, "#,##0.00"))
            rxSubElement.InnerText = rxItem.Description
            rbUseQuantity = True
          ' Space lines, and any calculation type not listed (Case Else), produce a Line element
          ' with every value blank.
          Case Support.cEnum.InCalculation.Space
            rxSubElement.SetAttribute("Quantity", "")
            rxSubElement.SetAttribute("Rate", "")
            rxSubElement.SetAttribute("Amount", "")
            rxSubElement.InnerText = ""
          Case Support.cEnum.InCalculation.Normal, _
             Support.cEnum.InCalculation.Normal_Period, _
             Support.cEnum.InCalculation.Future_Flat
            rxSubElement.SetAttribute("Quantity", "")
            rxSubElement.SetAttribute("Rate", "")
            rxSubElement.SetAttribute("Amount", Format(rxItem.Amount, "#,##0.00"))
            rxSubElement.InnerText = rxItem.Description
          Case Support.cEnum.InCalculation.Heading
            rxSubElement.SetAttribute("Quantity", "")
            rxSubElement.SetAttribute("Rate", "")
            rxSubElement.SetAttribute("Amount", "")
            rxSubElement.InnerText = rxItem.Description
          ' These three heading kinds append text to the description: the invoice period, or the
          ' beginning or ending date in the company date format.
          Case Support.cEnum.InCalculation.Heading_Period
            rxSubElement.SetAttribute("Quantity", "")
            rxSubElement.SetAttribute("Rate", "")
            rxSubElement.SetAttribute("Amount", "")
            rxSubElement.InnerText = rxItem.Description & " " & rxIn.InvoicePeriod
          Case Support.cEnum.InCalculation.Beginning_Date
            rxSubElement.SetAttribute("Quantity", "")
            rxSubElement.SetAttribute("Rate", "")
            rxSubElement.SetAttribute("Amount", "")
            rxSubElement.InnerText = rxItem.Description & " " & Format(rxIn.BeginningDate, AppState.Session.Co.DateFormat)
          Case Support.cEnum.InCalculation.Ending_Date
            rxSubElement.SetAttribute("Quantity", "")
            rxSubElement.SetAttribute("Rate", "")
            rxSubElement.SetAttribute("Amount", "")
            rxSubElement.InnerText = rxItem.Description & " " & Format(rxIn.EndingDate, AppState.Session.Co.DateFormat)
          Case Else
            rxSubElement.SetAttribute("Quantity", "")
            rxSubElement.SetAttribute("Rate", "")
            rxSubElement.SetAttribute("Amount", "")
            rxSubElement.InnerText = ""
        End Select
        rxReportElement.AppendChild(rxSubElement)
      End If
    Next
    rxReportElement.SetAttribute("QuantityColumn", CStr(rbUseQuantity))
    rxReportData.AppendChild(rxReportElement)

    rxReportElement = Document.CreateElement("Totals")
    ' A credit of any nonzero value, negative included, sets IncludeCredit True. The Credit
    ' element itself is always written, even when it is 0.00.
    If rxIn.Credit = 0 Then
      rxReportElement.SetAttribute("IncludeCredit", CStr(False))
    Else
      rxReportElement.SetAttribute("IncludeCredit", CStr(True))
    End If

    rxSubElement = Document.CreateElement("Subtotal")
    rxSubElement.InnerText = Format(rxIn.Subtotal, "#,##0.00")
    rxReportElement.AppendChild(rxSubElement)

    rxSubElement = Document.CreateElement("Credit")
    rxSubElement.InnerText = Format(rxIn.Credit, "#,##0.00")
    rxReportElement.AppendChild(rxSubElement)

    rxSubElement = Document.CreateElement("Total")
    rxSubElement.InnerText = Format(rxIn.Total, "#,##0.00")
    rxReportElement.AppendChild(rxSubElement)

    rxReportData.AppendChild(rxReportElement)

    rxReportElement = Document.CreateElement("Notices")

    rxSubElement = Document.CreateElement("Terms")
    ' Terms and Memo elements always exist and are empty when their Include flag is False.
    If rxIn.IncludeTerms Then
      rxSubElement.InnerText = rxIn.InvoiceTerms
    Else
      rxSubElement.InnerText = ""
    End If
    rxReportElement.AppendChild(rxSubElement)

    rxSubElement = Document.CreateElement("Memo")
    If rxIn.IncludeMemo Then
      rxSubElement.InnerText = rxIn.InvoiceMemo
    Else
      rxSubElement.InnerText = ""
    End If
    rxReportElement.AppendChild(rxSubElement)

    rxReportData.AppendChild(rxReportElement)

    Document.DocumentElement.AppendChild(rxReportData)

    LastPage2 = 1

  End Sub

  ''' <summary>
  ''' Returns one of "No From Address", "No 'To' Address", "Sent OK" or "Failed: " plus a reason.
  ''' The invoice is loaded and calculated again here, independently of any built report. If that
  ''' step throws, the exception reaches the caller, because it runs before the Try block.
  ''' </summary>
  Private Function doEmail(ByVal vInvoiceNumber As Integer) As String

    Dim riPort As Integer

    Dim rsTo As String
    Dim rsCc As String
    Dim rsFrom As String = ""
    Dim rsUsername As String
    Dim rsPassword As String

    Dim rxEmailAuthentication As Support.cEnum.EmailAuthentication
    Dim rxMessage As System.Net.Mail.MailMessage = Nothing
    Dim rxSMTP As System.Net.Mail.SmtpClient = Nothing

    Dim rxIn As New Invoice.cIn(vInvoiceNumber)
    rxIn.Calculate()

    Dim rxInCo As New Invoice.cInCo

    rsFrom = Invoice.InvoiceCommon.fu_Core.Pg.GetSetting("Invoice", "Bureau Email", "")

    ' A From address made only of spaces counts as missing, and nothing else is attempted in that
    ' case.
    If rsFrom.Trim.Length = 0 Then

      doEmail = "No From Address"

    Else

      Try

        rxMessage = New System.Net.Mail.MailMessage

        rxMessage.From = New System.Net.Mail.MailAddress(rsFrom)

        ' Setting values 1 to 4 choose a body encoding, while 0 or any other number leaves the
        ' default. A non-numeric value makes CInt throw inside the Try, which yields a "Failed:
        ' ..." status.
        Select Case CInt(AppState.Session.Pg.GetSetting("Email", "Encoding", CStr(0)))
          Case 0
            ' Default
          Case 1
            rxMessage.BodyEncoding = Encoding.ASCII
          Case 2
            rxMessage.BodyEncoding = Encoding.Unicode
          Case 3
            rxMessage.BodyEncoding = Encoding.UTF7
          Case 4
            rxMessage.BodyEncoding = Encoding.UTF8
        End Select

        rxMessage.IsBodyHtml = True

        rsTo = ""
        If rxInCo.EmailCoContact Then
          rsTo = Invoice.InvoiceCommon.fu_Core.Co.GetSetting("Contact", "Email", "")
        End If

        If rxInCo.EmailTo.Length > 0 Then
          If rsTo.Trim.Length > 0 Then
            rsTo &= "; "
          End If
          rsTo &= rxInCo.EmailTo
        End If

        If rsTo.Trim.Length = 0 Then
          ' Returning from inside the Try still runs the Finally block, so the message is
          ' disposed.
          Return "No 'To' Address"
        End If

        AddToEmailAddresses(rxMessage, rsTo)

        rsCc = ""

        If rxInCo.EmailCC.Length > 0 Then
          AddCCEmailAddresses(rxMessage, rxInCo.EmailCC)
        End If

        ' The subject text is trimmed, so an empty EmailText does not leave a leading space. With
        ' text "Invoice", number 1042 and "Text Number", the subject is "Invoice 1042". Unlike the
        ' report, the subject uses InvoiceNumber without Suffix.
        Select Case rxInCo.EmailSubject
          Case "Text Only"
            rxMessage.Subject = rxInCo.EmailText.Trim
          Case "Text Number"
            rxMessage.Subject = (rxInCo.EmailText & " " & rxIn.InvoiceNumber).Trim
          Case "Text Date"
            rxMessage.Subject = (rxInCo.EmailText & " " & Format(rxIn.InvoiceDate, Invoice.InvoiceCommon.fu_Core.Co.DateFormat)).Trim
          Case "Text Number Date"
            rxMessage.Subject = (rxInCo.EmailText & " " & rxIn.InvoiceNumber & " " & Format(rxIn.InvoiceDate, Invoice.InvoiceCommon.fu_Core.Co.DateFormat)).Trim
          Case Else
            rxMessage.Subject = (rxIn.InvoiceNumber & " " & Format(rxIn.InvoiceDate, Invoice.InvoiceCommon.fu_Core.Co.DateFormat)).Trim
        End Select

        ' The HTML body comes from the invoice object itself, not from the report document built
        ' above.
        rxMessage.Body = rxIn.GetHTML

        rxSMTP = New System.Net.Mail.SmtpClient
        rxSMTP.Host = AppState.Session.Pg.GetSetting("Email", "SMTP Server", "")

        ' rsPassword temporarily holds the port text before it is reused for the password. A
        ' non-numeric port setting keeps 25, and Port is assigned only when the value differs from
        ' 25.
        riPort = 25
        rsPassword = AppState.Session.Pg.GetSetting("Email", "Port", "25")
        If IsNumeric(rsPassword) Then riPort = CInt(rsPassword)
        If Not (riPort = 25) Then rxSMTP.Port = riPort

        ' Credentials are attached only when authentication is not None and both user name and
        ' password are non-empty. Otherwise the message is sent with none.
        rxEmailAuthentication = CType(CInt(AppState.Session.Pg.GetSetting("Email", "Authentication", CStr(0))), Support.cEnum.EmailAuthentication)
        If Not rxEmailAuthentication = Support.cEnum.EmailAuthentication.None Then
          rsUsername = AppState.Session.Pg.GetSetting("Email", "User Name", "")
          rsPassword = AppState.Session.Pg.GetSetting("Email", "Password", "")
          If Not (rsUsername = "") And Not (rsPassword = "") Then
            rxSMTP.Credentials = New System.Net.NetworkCredential(rsUsername, rsPassword)
          End If
        End If

        rxSMTP.Send(rxMessage)

        doEmail = "Sent OK"

      Catch ex1 As System.Web.HttpException

        doEmail = "Failed: HTTP Exception"

      Catch ex3 As System.Exception

        If ex3.InnerException IsNot Nothing Then
          doEmail = "Failed: " & ex3.InnerException.Message
        Else
          doEmail = "Failed: " & ex3.Message
        End If

      Finally
        ' Both objects start as Nothing, so the Finally block disposes only what was actually
        ' created before a failure or early return.
        If rxMessage IsNot Nothing Then rxMessage.Dispose()
        If rxSMTP IsNot Nothing Then rxSMTP.Dispose()
      End Try

    End If

  End Function

  Private Sub AddToEmailAddresses(ByVal rxMessage As System.Net.Mail.MailMessage, ByVal rsToAddresses As String)
    Dim laTo() As String
    Dim X As Integer

    rsToAddresses = rsToAddresses.Replace(",", ";")
    laTo = Split(rsToAddresses, ";")
    For X = 0 To laTo.GetUpperBound(0)
      rxMessage.To.Add(laTo(X))
    Next

  End Sub

  ''' <summary>
  ''' Splits the CC list the same way as the To list and adds each piece to CC instead.
  ''' </summary>
  Private Sub AddCCEmailAddresses(ByVal rxMessage As System.Net.Mail.MailMessage, ByVal rsToAddresses As String)
    Dim laTo() As String
    Dim X As Integer

    rsToAddresses = rsToAddresses.Replace(",", ";")
    laTo = Split(rsToAddresses, ";")
    For X = 0 To laTo.GetUpperBound(0)
      rxMessage.CC.Add(laTo(X))
    Next

  End Sub

#End Region

End Class

End Namespace
