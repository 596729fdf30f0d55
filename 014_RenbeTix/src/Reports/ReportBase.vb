' Builds the shared parts of a report's XML Document and routes printing, either straight to
' PrintReport or through a print options dialog first. DoPrint picks the route from
' AllowPrintOptions and Identifier2, and ShowOutputOptions fills the dialog from Document's
' OutputTypes and OutputOptions nodes and from stored settings. On OK it copies the user's choices
' into the print properties, saves them under the same setting names and prints. The Append
' methods each add one element (Company, Preparer, Signatory or Contact) under Document's root, so
' the document must have a root element before they run.
Option Explicit On
Namespace Reports
''' <summary>
''' MustInherit, so it cannot be created directly. It only routes printing and appends the shared
''' data elements; the report content itself is not built here.
''' </summary>
Friend MustInherit Class ReportBase
Inherits ReportPrinterBase
    'Constructor variables
    Protected PagePauseDefault As String = "0" 'Page Pause value for yes/no type forms

    ''' <summary>
    ''' Held WithEvents so that assigning a new dialog in ShowOutputOptions also hooks ShowHelp to
    ''' that dialog's ClickHelp event. Each dialog lives for one call and is disposed at the end of
    ''' it, but the field keeps the reference until the next call replaces it.
    ''' </summary>
    Private WithEvents mf_Form As PrintOptionsForm

    'Initialization functions
    Public Shared Function GetUserPermission(ByVal tRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As RenbeTix.Support.cEnum.UserPermission
        ' Only Payroll_Checks_Ach has a case. For any other identifier the function reaches End
        ' Function without a Return and yields the enum's zero value.
        Select Case tRpIdentifier
            Case RenbeTix.Support.cEnum.RpIdentifier.Payroll_Checks_Ach
                Return Form941Report.GetPermission()
        End Select
    End Function

    'Print functions
    Protected Overrides Sub DoPrint()
        ' When print options are not allowed, the identifier is not consulted and the report
        ' prints at once, so no stored output or offset settings are applied by this class.
        If AllowPrintOptions = False Then
            PrintReport()
        Else
            ' With options allowed, the identifier chooses the route. An identifier not listed in
            ' any case falls through the Select, and nothing is printed at all.
            Select Case Identifier2
                ' Every identifier in this list goes through the options dialog, which prints only
                ' if the user confirms with OK and an output type is selected.
                Case RenbeTix.Support.cEnum.RpIdentifier.Aca_1094, _
                     RenbeTix.Support.cEnum.RpIdentifier.Aca_1095, _
                     RenbeTix.Support.cEnum.RpIdentifier.Fed_W2, _
                     RenbeTix.Support.cEnum.RpIdentifier.W3, _
                     RenbeTix.Support.cEnum.RpIdentifier.Fed_W2C, _
                     RenbeTix.Support.cEnum.RpIdentifier.Fed_W3C, _
                     RenbeTix.Support.cEnum.RpIdentifier.Fed_1099R, _
                     RenbeTix.Support.cEnum.RpIdentifier.Federal_Form_1099NEC, _
                     RenbeTix.Support.cEnum.RpIdentifier.Federal_Form_1099MISC, _
                     RenbeTix.Support.cEnum.RpIdentifier.Federal_Form_1099DIV, _
                     RenbeTix.Support.cEnum.RpIdentifier.Federal_Form_1099INT, _
                     RenbeTix.Support.cEnum.RpIdentifier.Federal_Form_1098, _
                     RenbeTix.Support.cEnum.RpIdentifier.Fed_1096, _
                     RenbeTix.Support.cEnum.RpIdentifier.Federal_Form_8027, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1210, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1215, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2616, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1220, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1225, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1235, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1230, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1231, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1232, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2624, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1241, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1245, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1250, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_21255, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1260, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1261, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1265, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1270, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1275, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1280, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1285, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1290, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2618, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1295, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1300, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1306, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1305, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1308, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1310, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1311, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2617, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1316, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1321, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1330, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1335, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1340, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2629, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1345, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1350, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1355, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1360, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1365, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1366, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1370, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1380, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1375, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2625, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1385, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1390, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1395, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2628, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1400, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1401, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1402, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1410, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1415, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1420, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1425, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2621, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1430, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2622, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1435, _
                     RenbeTix.Support.cEnum.RpIdentifier.NY3_NYHOME_New12NORM, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2614, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1450, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_2630, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1455, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1457, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1460, _
                     RenbeTix.Support.cEnum.RpIdentifier.State_Form_1465
                    'This form doesn't print normally
                    ShowOutputOptions()

                ' This identifier takes either route: IsForm decides whether the dialog is shown
                ' first or the report prints directly.
                Case RenbeTix.Support.cEnum.RpIdentifier.Paycheck_Legacy_Checks_Ach
                    If IsForm = True Then
                        ShowOutputOptions()
                    Else
                        PrintReport()
                    End If

                ' These coupons print directly even when options are allowed, so their output
                ' settings are neither read nor saved here.
                Case RenbeTix.Support.cEnum.RpIdentifier.Legacy_Tax_Payment_Coupon, _
                     RenbeTix.Support.cEnum.RpIdentifier.Payroll_Tax_Payment_Coupon
                    'This form doesn't use the output form
                    PrintReport()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Does the whole dialog round trip: load the choices, show the dialog modally, copy the
    ''' results into the print properties, persist them and print. Settings are read and written
    ''' under the same keys, so a confirmed choice becomes the default the next time.
    ''' </summary>
    Private Sub ShowOutputOptions()
        ' A fresh dialog for each call; because mf_Form is WithEvents, this assignment also
        ' attaches ShowHelp to the new instance.
        mf_Form = New PrintOptionsForm
        mf_Form.txtForm.Text = ReportTitle

        ' Set before filling so that the list shows each item through its member named Display.
        ' The list is cleared so only the Output nodes from this Document appear.
        mf_Form.cboOutput.DisplayMember = "Display"
        mf_Form.cboOutput.Items.Clear()
        Dim oNode As Xml.XmlNode
        ' Each Output node must carry Tabs, Type and FormsPerPage attributes, with Type and
        ' FormsPerPage numeric. A missing attribute fails on .Value of Nothing, and a non-numeric
        ' one makes CInt throw. The node's inner text is the first cListItem argument.
        For Each oNode In Document.SelectNodes("//OutputTypes/Output")
            Dim tName As String = oNode.Attributes("Tabs").Value
            Dim tIdOutput As Integer = CInt(oNode.Attributes("Type").Value)
            Dim tFormsPerPage As Integer = CInt(oNode.Attributes("FormsPerPage").Value)
            mf_Form.cboOutput.Items.Add(New cListItem(oNode.InnerText, tName, tIdOutput, tFormsPerPage))
        Next
        ' Preselects the stored output type (default 1) by matching cListItem.Id. If no item
        ' matches, SelectedIndex stays at -1, and an OK with nothing chosen later skips printing.
        Dim tId As Integer = CInt(ReadSetting("Output Type", "1"))
        For i As Integer = 0 To mf_Form.cboOutput.Items.Count - 1
            If CType(mf_Form.cboOutput.Items(i), cListItem).Id = tId Then
                mf_Form.cboOutput.SelectedIndex = i
                Exit For
            End If
        Next

        'Shading is an option.
        If CType(Document.SelectSingleNode("//OutputOptions/Show_Shading").InnerText, Boolean) = False Then
            ' Tabs are removed from the highest index down so that each index still refers to its
            ' original page. Removing 0 first would shift the page at 2 down to 1, and RemoveAt(2)
            ' would then hit the wrong page or run past the end. Each Show_ node must exist and
            ' hold text that CType can read as Boolean, or the test throws.
            mf_Form.tbs.Controls.RemoveAt(2)
        End If

        'Form offsets is an option.
        If CType(Document.SelectSingleNode("//OutputOptions/Show_FormOffsets").InnerText, Boolean) = False Then
            ' Index 1 is still the original second tab here, because only index 2 can have been
            ' removed before it.
            mf_Form.tbs.Controls.RemoveAt(1)
        End If

        'Data offsets is an option.
        If CType(Document.SelectSingleNode("//OutputOptions/Show_DataOffsets").InnerText, Boolean) = False Then
            mf_Form.tbs.Controls.RemoveAt(0)
        End If

        'Initialize values.
        mf_Form.chkPause.Checked = CBool(ReadSetting("Page Pause", PagePauseDefault))
        ' Stored values are parsed with CBool and CDec. A value outside a NumericUpDown's Minimum
        ' to Maximum range makes the Value assignment throw ArgumentOutOfRangeException. Page
        ' Pause falls back to PagePauseDefault, which a subclass can change before this runs.
        mf_Form.nudDataLR.Value = CDec(ReadSetting("Offset Data LR", "0"))
        mf_Form.nudDataUD.Value = CDec(ReadSetting("Offset Data UD", "0"))
        mf_Form.nudFormLR.Value = CDec(ReadSetting("Offset Form LR", "0"))
        mf_Form.nudFormUD.Value = CDec(ReadSetting("Offset Form UD", "0"))
        ' Shading defaults to 100, while all four offsets default to 0.
        mf_Form.nudShade.Value = CDec(ReadSetting("Shading", "100"))

        'Capture values.
        If mf_Form.ShowDialog = Windows.Forms.DialogResult.OK AndAlso mf_Form.cboOutput.SelectedItem IsNot Nothing Then
            ' Reached only on OK with an item selected. Cancel, closing the dialog, or having no
            ' selection skips both the save and the print and leaves stored settings untouched.
            ' The selected item's Id is kept in StartPage, and that is the value saved as Output
            ' Type.
            StartPage = CType(mf_Form.cboOutput.SelectedItem, cListItem).Id
            Dim tiFpp As Integer = CType(mf_Form.cboOutput.SelectedItem, cListItem).IdAux
            ' A forms-per-page value below 1 is raised to 1, so the division below is never by
            ' zero or a negative. With 0, LastPage2 / 0 would be infinity and CInt would overflow.
            If tiFpp < 1 Then tiFpp = 1
            ' Divides LastPage2 by the forms per page and rounds up. With LastPage2 = 7 and 2 per
            ' page, 7 / 2 = 3.5 and Ceiling gives 4; with 1 per page it stays 7. The / operator
            ' works in floating point, so nothing is truncated before Ceiling.
            LastPage2 = CInt(Math.Ceiling(LastPage2 / tiFpp))
            ' Each control is copied to a print property. The pause box goes to
            ' PrintPagesIndividually, the data offsets to OffsetX and OffsetY, and the form
            ' offsets to OffsetX2 and LineSpacing. Shading goes to ZoomPercent, where CInt rounds
            ' a fractional value.
            PrintPagesIndividually = mf_Form.chkPause.Checked
            OffsetX = CSng(mf_Form.nudDataLR.Value)
            OffsetY = CSng(mf_Form.nudDataUD.Value)
            OffsetX2 = CSng(mf_Form.nudFormLR.Value)
            LineSpacing = CSng(mf_Form.nudFormUD.Value)
            ZoomPercent = CInt(mf_Form.nudShade.Value)

            'Save current form settings
            WriteSetting("Output Type", StartPage)
            ' Values are written back from the properties, not from the controls, so the stored
            ' text is the converted Single or Integer that the next ReadSetting parses.
            WriteSetting("Page Pause", PrintPagesIndividually)
            WriteSetting("Offset Data LR", OffsetX)
            WriteSetting("Offset Data UD", OffsetY)
            WriteSetting("Offset Form LR", OffsetX2)
            WriteSetting("Offset Form UD", LineSpacing)
            WriteSetting("Shading", ZoomPercent)

            ' Printing comes after the save, so the chosen settings are already stored even if
            ' PrintReport throws.
            PrintReport()
        End If
        ' Runs after both the confirmed and the cancelled path. mf_Form keeps pointing at the
        ' disposed form until the next call.
        mf_Form.Dispose()
    End Sub

    'Print data functions
    Protected Sub AppendCompanyElement() 'Company
        ' Builds one Company element from AppState session data and appends it to Document's root.
        ' Calling it twice adds a second Company sibling. Child order follows the order of the
        ' appends below.
        Dim tNdRoot, tNdData As Xml.XmlElement
        tNdRoot = Document.CreateElement("Company")

        tNdData = Document.CreateElement("Id")
        tNdData.InnerText = CStr(AppState.Company.Id)
        tNdRoot.AppendChild(tNdData)

        Dim tsLegalName As String
        Dim tsName As String
        'Company street address, city, state, postal code.
        'Company name.
        'If exists, company DBA.
        If AppState.Session.Co.GetSetting("Identification", "Use Legal Name", "0") = True Then
            tsLegalName = AppState.Session.Co.GetSetting("Identification", "Legal Name", "")
            tsName = AppState.Session.Co.Name
        Else
            tsLegalName = AppState.Session.Co.Name
            tsName = ""
        End If

        tNdData = Document.CreateElement("Name")
        tNdData.InnerText = tsLegalName
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("DoingBusinessAs")
        tNdData.InnerText = tsName
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("Street1")
        tNdData.InnerText = AppState.Session.Co.Address.Street1
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("Street2")
        tNdData.InnerText = AppState.Session.Co.Address.Street2
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("City")
        tNdData.InnerText = AppState.Session.Co.Address.City
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("State")
        tNdData.InnerText = AppState.Session.Co.Address.State
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("PostalCode")
        tNdData.InnerText = AppState.Session.Co.Address.PostalCode
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("IsForeign")
        ' tsLegalName is reused as scratch here; the Name element already holds its own text, so
        ' this does not change it. An empty setting becomes "0" because CType("", Boolean) throws,
        ' and the element gets "True" or "False".
        tsLegalName = AppState.Session.Co.GetSetting("Address", "Not in U.S.", "0")
        If tsLegalName = "" Then
            tsLegalName = "0"
        End If
        tNdData.InnerText = CStr(CType(tsLegalName, Boolean))
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("IncludeCountry")
        tNdData.InnerText = CStr(AppState.Session.Co.Address.IncludeCountry)
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("Country")
        tNdData.InnerText = AppState.Session.Co.Address.Country
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("CountryCode")
        tNdData.InnerText = AppState.Session.Co.Address.CountryCode
        tNdRoot.AppendChild(tNdData)

        tNdData = Document.CreateElement("Province")
        tNdData.InnerText = AppState.Session.Co.Address.Province
        tNdRoot.AppendChild(tNdData)

        'FEIN, with dash.
        tNdData = Document.CreateElement("FEIN")
        ' The EIN is copied as stored, with no formatting added here.
        tNdData.InnerText = AppState.Session.Co.GetSetting("Federal", "EIN", "")
        tNdRoot.AppendChild(tNdData)

        'Federal company type, 1 character abbreviations.
        Select Case CType(AppState.Session.Co.GetSetting("Federal", "Company Type", CStr(RenbeTix.Support.cEnum.CompanyUnit.Manufacturing)), RenbeTix.Support.cEnum.CompanyUnit)
            ' The stored type (default Manufacturing) maps to one letter: Farming to A, Government
            ' to Y, NonProfit_501c to H. Every other type, Manufacturing included, maps to R.
            Case RenbeTix.Support.cEnum.CompanyUnit.Farming
                tsLegalName = "A"
            Case RenbeTix.Support.cEnum.CompanyUnit.Government
                tsLegalName = "Y"
            Case RenbeTix.Support.cEnum.CompanyUnit.NonProfit_501c
                tsLegalName = "H"
            Case Else
                tsLegalName = "R"
        End Select
        tNdData = Document.CreateElement("Type")
        tNdData.InnerText = tsLegalName
        tNdRoot.AppendChild(tNdData)

        'State Unemployment account number
        tNdData = Document.CreateElement("StateAccountUI")
        ' Both state account numbers are looked up by State2 through clsCoState rather than read
        ' from Co settings.
        tNdData.InnerText = RenbeTix.clsCoState.GetAccountUI(State2)
        tNdRoot.AppendChild(tNdData)

        'Withholding account number
        tNdData = Document.CreateElement("StateAccountWH")
        tNdData.InnerText = RenbeTix.clsCoState.GetAccountWH(State2)
        tNdRoot.AppendChild(tNdData)

        'Append tNdRoot
        Document.DocumentElement.AppendChild(tNdRoot)
    End Sub
    ''' <summary>
    ''' Appends a Preparer element whose fields all come from one source. That source is Pg settings
    ''' when the Paid_Preparer feature is on and Co's Use Common setting is set, and Co settings
    ''' otherwise. Fields are never mixed between the two sources.
    ''' </summary>
    Protected Sub AppendPreparerElement() 'Preparer
        Dim tNbUsePrg As Boolean
        Dim tNdRoot, tNdData As Xml.XmlElement
        tNdRoot = Document.CreateElement("Preparer")
        ' Use Common is consulted only when the feature is on. With the feature off, Co settings
        ' are used even if Use Common is set.
        If AppState.Session.Pg.Feature(RenbeTix.Support.cEnum.ProgramFeature.Paid_Preparer) = True Then
            If AppState.Session.Co.GetSetting("Paid Preparer", "Use Common", "0") = True Then
                tNbUsePrg = True
            Else
                tNbUsePrg = False
            End If
        Else
            tNbUsePrg = False
        End If

        Dim tsData As String
        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "Name", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "Name", "")
        End If
        tNdData = Document.CreateElement("Name")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "Title", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "Title", "")
        End If
        tNdData = Document.CreateElement("Title")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "Firm", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "Firm", "")
        End If
        tNdData = Document.CreateElement("Firm")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "Street1", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "Street1", "")
        End If
        tNdData = Document.CreateElement("Street1")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "Street2", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "Street2", "")
        End If
        tNdData = Document.CreateElement("Street2")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "City", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "City", "")
        End If
        tNdData = Document.CreateElement("City")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "State", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "State", "")
        End If
        tNdData = Document.CreateElement("State")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "PostalCode", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "PostalCode", "")
        End If
        tNdData = Document.CreateElement("PostalCode")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "Telephone", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "Telephone", "")
        End If
        tNdData = Document.CreateElement("Telephone")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "Fax", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "Fax", "")
        End If
        tNdData = Document.CreateElement("Fax")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)


        ' Some setting keys differ from their element names: Preparer EIN is written as FEIN and
        ' SSN as SSAN, so readers of the XML must use the element names.
        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "Preparer EIN", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "Preparer EIN", "")
        End If
        tNdData = Document.CreateElement("FEIN")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)


        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "SSN", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "SSN", "")
        End If
        tNdData = Document.CreateElement("SSAN")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)


        ' SelfEmployed is copied as stored (default "0"), unlike IsForeign under Company, which is
        ' converted to True or False.
        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "Self Employed", "0")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "Self Employed", "0")
        End If
        tNdData = Document.CreateElement("SelfEmployed")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)


        If tNbUsePrg Then
            tsData = AppState.Session.Pg.GetSetting("Paid Preparer", "License", "")
        Else
            tsData = AppState.Session.Co.GetSetting("Paid Preparer", "License", "")
        End If
        tNdData = Document.CreateElement("License")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)


        'Append tNdRoot
        Document.DocumentElement.AppendChild(tNdRoot)

    End Sub
    ''' <summary>
    ''' Appends a Signatory element read only from Co settings. Its child is named FAX in upper
    ''' case, unlike Fax under Preparer and Contact, and XPath matching is case sensitive.
    ''' </summary>
    Protected Sub AppendSignatoryElement() 'Signatory
        Dim tNdRoot, tNdData As Xml.XmlElement
        Dim tsData As String

        tNdRoot = Document.CreateElement("Signatory")

        tsData = AppState.Session.Co.GetSetting("Signatory", "Name", "")
        tNdData = Document.CreateElement("Name")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        tsData = AppState.Session.Co.GetSetting("Signatory", "Title", "")
        tNdData = Document.CreateElement("Title")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        tsData = AppState.Session.Co.GetSetting("Signatory", "Telephone", "")
        tNdData = Document.CreateElement("Telephone")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        tsData = AppState.Session.Co.GetSetting("Signatory", "FAX", "")
        tNdData = Document.CreateElement("FAX")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        ' Email is added only for NY3_NYHOME_New12NORM and sits between FAX and SSAN, so for that
        ' report SSAN moves from the fifth to the sixth child.
        If Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.NY3_NYHOME_New12NORM Then
            tsData = AppState.Session.Co.GetSetting("Signatory", "Email", "")
            tNdData = Document.CreateElement("Email")
            tNdData.InnerText = tsData
            tNdRoot.AppendChild(tNdData)
        End If

        tsData = AppState.Session.Co.GetSetting("Signatory", "SSAN", "")
        tNdData = Document.CreateElement("SSAN")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        'Append tNdRoot
        Document.DocumentElement.AppendChild(tNdRoot)
    End Sub
    ''' <summary>
    ''' Appends a Contact element of five Co settings, each defaulting to empty text. Like the other
    ''' Append methods, it needs Document to have a root element and adds a new sibling on every
    ''' call.
    ''' </summary>
    Protected Sub AppendContactElement() 'Contact
        Dim tNdRoot, tNdData As Xml.XmlElement
        Dim tsData As String
        tNdRoot = Document.CreateElement("Contact")

        tsData = AppState.Session.Co.GetSetting("Contact", "Name", "")
        tNdData = Document.CreateElement("Name")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        tsData = AppState.Session.Co.GetSetting("Contact", "Telephone", "")
        tNdData = Document.CreateElement("Telephone")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        tsData = AppState.Session.Co.GetSetting("Contact", "Fax", "")
        tNdData = Document.CreateElement("Fax")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        tsData = AppState.Session.Co.GetSetting("Contact", "Mobile", "")
        tNdData = Document.CreateElement("Mobile")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        tsData = AppState.Session.Co.GetSetting("Contact", "Email", "")
        tNdData = Document.CreateElement("Email")
        tNdData.InnerText = tsData
        tNdRoot.AppendChild(tNdData)

        'Append tNdRoot
        Document.DocumentElement.AppendChild(tNdRoot)
    End Sub

    'Call-back functions
    Protected Sub ShowHelp() Handles mf_Form.ClickHelp
        ' Runs only when the options dialog raises ClickHelp, since the Handles clause is bound to
        ' mf_Form. It passes HelpTopic together with AppState.Session.fPrimary.
        RenbeTix.Support.cGen.ShowHelpTopic(AppState.Session.fPrimary, HelpTopic)
    End Sub

End Class
End Namespace
