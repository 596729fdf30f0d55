' Builds the Form 1096 transmittal as an XML report document by summing amounts and federal
' withholding across the 1099 pay records of one chosen form type. The constructor sets the title,
' help topic and printer settings and ties CanChangeLayout to the user's permission. RunReport and
' PrintToPrinter then either call ResetReport or run BuildReportXml11 before displaying or
' printing. BuildReportXml11 appends output types, options, layout and company sections. It then
' walks TaxFormsReport.BuildForms for the type read from the "Type Selection" setting, queries the
' active aPa rows for each primary form and writes the totals into a ReportData element.
Namespace Reports
Friend Class Form1096Report
    Inherits ReportBase
    ''' <summary>
    ''' Shared so that the shared accessors below can return these values without an instance.
    ''' </summary>
    Private Shared PrintsName As String = "Form 1096 Annual Summary and Transmittal of U.S. Information Returns"
    Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.RxTX_US_1096
    Private Shared FormTypeId As String = "RpTX1099_Form1096"

    ''' <summary>
    ''' Only users holding the RxTX_US_1096 permission get CanChangeLayout, which RunReport and
    ''' PrintToPrinter use to decide whether real data is built.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.US_1096
        ReportTitle = PrintsName
        HelpTopic = FormTypeId
        IsForm = True
        CanChangeLayout = HasPermission()
        DateStart2 = RenbeTix.Support.cGen.FirstDateOfQuarter(0)
        DateEnd2 = RenbeTix.Support.cGen.LastDateOfQuarter(3)
        ApplyPrinterSettings(True, False, "**", 0)
    End Sub

#Region "Shared"
    Friend Shared Function GetTitle() As String
        'Allow other code to obtain the property without having direct access to the property.

        GetTitle = PrintsName
    End Function

    Friend Shared Function HasPermission() As Boolean
        'If the program can be used, but access to this program is restricted (denied) to certain
        'Users, then it pays to disable these buttons that turn on this program.

        HasPermission = AppState.Session.Permissions.Checked(RequiredPermission)
    End Function

    Friend Shared Function GetReportTopicName() As String
        'FormTypeId is used to display the nuances of a particular report in the User Manual.
        'To allow other code to get the FormTypeId without having access to the actual property.

        GetReportTopicName = FormTypeId
    End Function

#End Region

#Region "Methods"
    ''' <summary>
    ''' Without the permission, the report is reset and displayed without the data build; with it,
    ''' the full document is rebuilt from the database each time before the display window opens.
    ''' </summary>
    Friend Sub RunReport()

        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
        Else
            BuildReportXml11()
            ShowDisplayWindow(True)
        End If

    End Sub
    ''' <summary>
    ''' Uses the same permission split as RunReport, but the permitted path first passes the stored
    ''' dates and the given printer settings to SetDatesAndPrinter before building; both paths end
    ''' in PrintReport.
    ''' </summary>
    Friend Sub PrintToPrinter(ByVal PSettings As System.Drawing.Printing.PrinterSettings)
        If Not CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(DateStart2, DateEnd2, "2009", PSettings)
            BuildReportXml11()
        End If

        PrintReport()
    End Sub
    ''' <summary>
    ''' Builds only the base document and layout and skips BuildReportXml11, so no ReportData totals
    ''' are added here. The margin and break arguments go into OffsetX2, LineSpacing and ZoomPercent
    ''' as they stand, printing starts at page 2, and the report is locked before Document2 prints
    ''' the requested number of copies.
    ''' </summary>
    Friend Sub PrintWithCopies(ByVal LMargin As Single, ByVal TMargin As Single, _
                               ByVal BreakPoint As Integer, ByVal Copies As Integer)
        BuildReportXml()
        WriteLayoutXml()
        OffsetX2 = LMargin
        LineSpacing = TMargin
        ZoomPercent = BreakPoint
        StartPage = 2

        IsLocked = True

        Document2.PrinterSettings.Copies = Copies
        Document2.Print()
    End Sub
#End Region

#Region "Helper Methods"

    ''' <summary>
    ''' Extends the base document with output choices, options, company data and the 1096 totals.
    ''' BuildReportXml must run first because every later section is appended to
    ''' Document.DocumentElement, which needs the root element that call leaves in Document.
    ''' </summary>
    Friend Sub BuildReportXml11()
        BuildReportXml()

        Dim Form1099_Id As Integer
        Dim RxTX1096_DR As OleDb.OleDbDataAdapter

        'Data Structures
        Dim aPa_DT As DataTable
        Dim aPa_DR As DataRow
        Dim cFo As PayRecord
        Dim FormList As List(Of TaxFormsReport.F1099ListType)
        Dim FormItem As TaxFormsReport.F1099ListType
        Dim CmpItem As PayrollItem
        Dim WitItem As TaxLine2
        '                                    *************************************************************************
        '                                    ** Create an Output Element for each Output type (3 different outputs) **
        '                                    *************************************************************************
        Dim xOutputTypes As System.Xml.XmlElement = Document.CreateElement("OutputTypes")
        Dim xOutput As System.Xml.XmlElement

        ' Type 1 is a worksheet with Tabs 110, and types 2 and 3 fill blank and pre-addressed
        ' forms with Tabs 100; all three print one form per page.
        xOutput = Document.CreateElement("Output")
        xOutput.SetAttribute("Type", "1")
        xOutput.SetAttribute("Tabs", "110")
        xOutput.SetAttribute("FormsPerPage", "1")
        xOutput.InnerText = "Generate a worksheet for your records."

        xOutputTypes.AppendChild(xOutput)

        xOutput = Document.CreateElement("Output")
        xOutput.SetAttribute("Type", "2")
        xOutput.SetAttribute("Tabs", "100")
        xOutput.SetAttribute("FormsPerPage", "1")
        xOutput.InnerText = "Fill-in the data on an existing form."

        xOutputTypes.AppendChild(xOutput)

        xOutput = Document.CreateElement("Output")
        xOutput.SetAttribute("Type", "3")
        xOutput.SetAttribute("Tabs", "100")
        xOutput.SetAttribute("FormsPerPage", "1")
        xOutput.InnerText = "Fill-in the data on an existing pre-addressed form."

        xOutputTypes.AppendChild(xOutput)

        Document.DocumentElement.AppendChild(xOutputTypes)

        '                                    *****************************************************************
        '                                    ** Populate the OutputOptions Element in the Options Element. **
        '                                    *****************************************************************
        Dim xOutputOptions As System.Xml.XmlElement = Document.CreateElement("OutputOptions")
        Dim xOption As System.Xml.XmlElement

        ' Visual Basic converts the Boolean values assigned to InnerText into the strings "True"
        ' and "False".
        xOption = Document.CreateElement("Show_DataOffsets")
        xOption.InnerText = True

        xOutputOptions.AppendChild(xOption)

        xOption = Document.CreateElement("Show_FormOffsets")
        xOption.InnerText = True

        xOutputOptions.AppendChild(xOption)

        xOption = Document.CreateElement("Show_Shading")
        xOption.InnerText = False

        xOutputOptions.AppendChild(xOption)

        xOutputOptions.AppendChild(xOption)

        Document.DocumentElement.AppendChild(xOutputOptions)

        ' The layout, company, contact, signatory and period sections are appended after
        ' OutputTypes and OutputOptions under the same root.
        WriteLayoutXml()
        AppendCompanyElement()
        AppendContactElement()
        AppendSignatoryElement()
        AddReportPeriod()

        '                                    ***************************************************
        '                                    *****************Control Reads*****************
        '                                    ***************************************************
        Dim sFormType As String = ReadDefaultSetting("Type Selection", "MISC")
        Dim eFormType As RenbeTix.Support.cEnum.Form1099Type
        Select Case sFormType
            Case "MISC"
                eFormType = RenbeTix.Support.cEnum.Form1099Type.MISC
            Case "DIV"
                eFormType = RenbeTix.Support.cEnum.Form1099Type.DIV
            Case "INT"
                eFormType = RenbeTix.Support.cEnum.Form1099Type.INT
            Case "R"
                eFormType = RenbeTix.Support.cEnum.Form1099Type.R
        End Select

        FormList = TaxFormsReport.BuildForms(eFormType)

        ' The progress maximum is the full list count, and the bar advances for every item,
        ' including non-primary ones that are otherwise skipped.
        AppState.MainForm.ProgressStart("Generating Form 1096", FormList.Count)

        Dim FormIndex As Integer = 0

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim PrintCount As Integer = 0

        Dim FedTaxTotal As Decimal = 0
        Dim AmountTotal As Decimal = 0
        Dim FedTaxStr As String
        For Each FormItem In FormList
            FormIndex += 1
            AppState.MainForm.ProgressUpdate(FormIndex, "")

            ' Only primary entries are counted and summed, so NumberOfForms is the number of
            ' primary forms, not the number of pay records. A primary form with no active aPa rows
            ' still adds one.
            If FormItem.IsPrimary Then
                PrintCount += 1
                ' Reuses the session's shared command, so its parameters are cleared before
                ' binding and again after Fill. OleDb matches the ? placeholder by position, so
                ' the parameter name serves only as a label.
                AppState.Session.Co.Cmd.CommandText = _
                    "SELECT Id FROM aPa " & _
                    "WHERE IdRc = ? AND Status = " & RenbeTix.Support.cEnum.UserStatus.Active
                AppState.Session.Co.Cmd.Parameters.Clear()
                AppState.Session.Co.Cmd.Parameters.AddWithValue("IdRc", FormItem.IdRc)

                RxTX1096_DR = New OleDb.OleDbDataAdapter
                RxTX1096_DR.SelectCommand = AppState.Session.Co.Cmd
                aPa_DT = New DataTable

                RxTX1096_DR.Fill(aPa_DT)
                AppState.Session.Co.Cmd.Parameters.Clear()

                For Each aPa_DR In aPa_DT.Rows
                    Form1099_Id = aPa_DR("Id")

                    cFo = New PayRecord(Form1099_Id, False)

                    ' Each form type sums its own set of component boxes, while the federal
                    ' withholding below comes from Box60 of the taxes whatever the type. Example:
                    ' for MISC, records with Box1 500 and Box7 250 plus a Box60 tax of 50 give
                    ' AmountTotal 750 and FedTaxTotal 50.
                    For Each CmpItem In cFo.Components
                        Select Case sFormType
                            Case "MISC"
                                Select Case CmpItem.Box
                                    Case RenbeTix.Support.cEnum.Form1099Box.Box1, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box2, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box3, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box4, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box5, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box6, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box7, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box9, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box10, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box11, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box13

                                        AmountTotal += CmpItem.Amount
                                End Select
                            Case "DIV"
                                Select Case CmpItem.Box
                                    Case RenbeTix.Support.cEnum.Form1099Box.Box20, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box22, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box23, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box24, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box25, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box26, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box27, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box28

                                        AmountTotal += CmpItem.Amount
                                End Select
                            Case "INT"
                                Select Case CmpItem.Box
                                    Case RenbeTix.Support.cEnum.Form1099Box.Box40, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box41, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box42, _
                                         RenbeTix.Support.cEnum.Form1099Box.Box43

                                        AmountTotal += CmpItem.Amount
                                End Select
                            Case "R"
                                Select Case CmpItem.Box
                                    Case RenbeTix.Support.cEnum.Form1099Box.Box50
                                        AmountTotal += CmpItem.Amount
                                End Select
                        End Select
                    Next

                    For Each WitItem In cFo.Taxes
                        Select Case WitItem.Box
                            Case RenbeTix.Support.cEnum.Form1099Box.Box60
                                FedTaxTotal += WitItem.Amount
                        End Select
                    Next
                Next
            End If
        Next
        '                                    *****************************************************************
        '                                    ** Create the ReportData Element and populate the sub elements. **
        '                                    *****************************************************************
        Dim xReportData As System.Xml.XmlElement = Document.CreateElement("ReportData")
        Dim xRxTX1096_Data As System.Xml.XmlElement

        ' Both Id-FEIN and Id-SSAN are always written. The "Use SSAN" setting decides which of
        ' them receives the stored EIN value and which stays empty; its default of "0" converts to
        ' False, which selects the FEIN branch.
        If AppState.Session.Co.GetSetting("Federal", "Use SSAN", "0") Then
            xRxTX1096_Data = Document.CreateElement("Id-FEIN")
            xRxTX1096_Data.InnerText = ""
            xReportData.AppendChild(xRxTX1096_Data)

            xRxTX1096_Data = Document.CreateElement("Id-SSAN")
            xRxTX1096_Data.InnerText = AppState.Company.GetSetting("Federal", "EIN", "")
            xReportData.AppendChild(xRxTX1096_Data)
        Else
            xRxTX1096_Data = Document.CreateElement("Id-FEIN")
            xRxTX1096_Data.InnerText = AppState.Company.GetSetting("Federal", "EIN", "")
            xReportData.AppendChild(xRxTX1096_Data)

            xRxTX1096_Data = Document.CreateElement("Id-SSAN")
            xRxTX1096_Data.InnerText = ""
            xReportData.AppendChild(xRxTX1096_Data)
        End If

        xRxTX1096_Data = Document.CreateElement("NumberOfForms")
        xRxTX1096_Data.InnerText = PrintCount
        xReportData.AppendChild(xRxTX1096_Data)

        xRxTX1096_Data = Document.CreateElement("FedTax")
        ' A zero total leaves the box blank instead of printing 0.00. Otherwise the value gets two
        ' decimals and no grouping, so 1234.5 becomes "1234.50"; the Amount total below follows
        ' the same rule.
        If FedTaxTotal <> 0 Then
            FedTaxStr = Format(FedTaxTotal, "0.00")
        Else
            FedTaxStr = ""
        End If
        xRxTX1096_Data.InnerText = FedTaxStr
        xReportData.AppendChild(xRxTX1096_Data)

        xRxTX1096_Data = Document.CreateElement("Amount")
        If AmountTotal <> 0 Then
            FedTaxStr = Format(AmountTotal, "0.00")
        Else
            FedTaxStr = ""
        End If
        xRxTX1096_Data.InnerText = FedTaxStr
        xReportData.AppendChild(xRxTX1096_Data)

        ' The type string is stored exactly as read, so an unrecognised value reaches the document
        ' unchanged.
        xRxTX1096_Data = Document.CreateElement("FormType")
        xRxTX1096_Data.InnerText = sFormType
        xReportData.AppendChild(xRxTX1096_Data)

        Document.DocumentElement.AppendChild(xReportData)

        ' The progress bar and the wait cursor are released only here, after the whole document
        ' has been built.
        AppState.MainForm.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' The transmittal holds one set of totals, and LastPage2 is fixed at 1 however many forms
        ' were read.
        LastPage2 = 1
    End Sub
#End Region

End Class
End Namespace
