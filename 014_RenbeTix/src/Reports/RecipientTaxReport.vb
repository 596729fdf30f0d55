' Lists the tax and deduction lines of one Form 1099 recipient as Tax elements under numbered Page
' elements. BuildTaxDocument reads every matching id from aRcTax, in ListPosition order, through
' the shared session command and closes the reader. It then loads each id as a TaxItem and writes
' its fields as attributes. Page 1 is opened before the loop, so the document always has at least
' one Page and LastPage2 is at least 1, even for a recipient with no tax lines.
Namespace Reports
#Region "RecipientTaxReport"
Friend Class RecipientTaxReport
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Recipient id captured at construction and passed to BuildTaxDocument by Execute.
    ''' </summary>
    Private mlIdRc As Integer
    Private Shared TitleText As String = "Recipient Form 1099 Tax & Deduction List"
    Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.Reports

#Region "Constructors"

    Public Sub New(ByVal ai_IdRc As Integer)

        MyBase.New()
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.TaxLinesByRecipient
        ReportTitle = TitleText
        ' With usual Permissions
        Me.CanChangeLayout = AppState.Session2.Permissions.Checked(RequiredPermission)
        IsPageNumbered = False
        mlIdRc = ai_IdRc
        Me.ApplyPrinterSettings(False, False, "**", 0)

    End Sub

#End Region

    Public Shared Function GetTitle() As String
        Return TitleText
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session2.Permissions.Checked(RequiredPermission)
    End Function

    Friend Sub Execute()

        If Me.CanChangeLayout = False Then

            ' Setup report without datasource or query string
            Me.ResetReport()

        Else

            Me.BuildTaxDocument(mlIdRc)
        End If

        ' Make the report viewable
        Me.ShowDisplayWindow(True)

    End Sub

    ' Create a XML Document with the desired ReportData node and 
    ' arguments for report template
    Friend Sub BuildTaxDocument(ByVal aiIdRc As Integer)
        Dim cmd As System.Data.OleDb.OleDbDataReader
        Dim OnlyOnce As Boolean
        Dim i, Cont As Int32
        Dim AllTaxesArray As ArrayList
        Dim cRcTax As TaxItem
        Dim ListName As String
        Dim xnlPage As System.Xml.XmlElement = Nothing
        Dim xnlChild As System.Xml.XmlElement
        Dim ReportDataNode As System.Xml.XmlElement
        Dim StrTmp As String
        Dim YPosition As Single

        Cont = 0
        AllTaxesArray = New ArrayList()
        ' Filter2 receives ": " followed by the recipient's name in the session's name format.
        Filter2 = ": " & Recipient.GetFormattedName(aiIdRc, AppState.Session2.CompanyFormats.NameFormat)

        Me.BuildReportXml()
        Me.WriteLayoutXml()
        Me.AddCompanyElement(False, False)
        Me.AddReportPeriod()

        ' Setup ReportData node
        ReportDataNode = Document.CreateElement("ReportData")
        AllTaxesArray.Clear()

        ListName = Recipient.GetFormattedName(aiIdRc, AppState.Company.NameFormat)

        ' Only ids are selected, ordered by ListPosition; each full item is loaded separately
        ' afterward.
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT aRcTax.Id FROM aCoTax INNER JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax WHERE aRcTax.IdRc = " &
                                    aiIdRc & " ORDER BY ListPosition"

        cmd = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

        Do While cmd.Read = True
            AllTaxesArray.Add(cmd.Item("Id"))

        Loop

        ' The reader is closed before any TaxItem is created, so the full id list is collected
        ' first.
        cmd.Close()

        ' Page 1 is opened here with OnlyOnce False, so the loop fills it directly and an empty id
        ' list still produces one Page.
        Cont += 1

        xnlPage = Document.CreateElement("Page")
        xnlPage.SetAttribute("Number", CStr(Cont))

        OnlyOnce = False
        YPosition = Layout.StartPosition

        For i = 0 To AllTaxesArray.Count - 1

            If OnlyOnce Then
                Cont += 1
                xnlPage = Document.CreateElement("Page")
                xnlPage.SetAttribute("Number", CStr(Cont))
                OnlyOnce = False
                YPosition = Layout.StartPosition
            End If

            ' The ArrayList holds raw reader values, which CInt converts to the id used to load
            ' each item.
            cRcTax = New TaxItem(CInt(AllTaxesArray.Item(i)))

            xnlChild = Document.CreateElement("Tax")

            xnlChild.SetAttribute("Id", CStr(cRcTax.Id))
            xnlChild.InnerText = cRcTax.Title

            xnlChild.SetAttribute("IdCoTax", CStr(cRcTax.IdCoTax))

            xnlChild.SetAttribute("Calculation", RenbeTix.Support.cGen.TaxCalculationAsString(cRcTax.Calculation))

            xnlChild.SetAttribute("Rate", Format(cRcTax.Rate, "0.00####"))

            xnlChild.SetAttribute("Basis", Format(cRcTax.Basis, "0.00"))

            If cRcTax.UseCutoff Then
                StrTmp = "Yes"

            Else
                StrTmp = "No"

            End If

            xnlChild.SetAttribute("UseCutoff", StrTmp)

            ' Cutoff is written even when UseCutoff is No.
            StrTmp = Format(cRcTax.Cutoff, "0.00")
            xnlChild.SetAttribute("Cutoff", StrTmp)

            If cRcTax.CarryForward Then
                StrTmp = "Yes"

            Else
                StrTmp = "No"

            End If

            xnlChild.SetAttribute("Carry", StrTmp)
            xnlPage.AppendChild(xnlChild)

            YPosition = YPosition + (Layout.BodyHeight * 6)

            ' Each Tax element counts as six body lines. With BodyHeight 10, BreakPosition 300 and
            ' StartPosition 100, items end at 160, 220 and 280. After the third, 280 + 60 = 340 >
            ' 300, so page 1 closes holding three taxes.
            If YPosition + (Layout.BodyHeight * 6) > Layout.BreakPosition Then

                ReportDataNode.AppendChild(xnlPage)
                OnlyOnce = True

            End If
        Next

        ' The last page is appended only if it is still open; a page closed by the final item was
        ' already added inside the loop.
        If OnlyOnce = False Then
            ReportDataNode.AppendChild(xnlPage)
        End If

        ' attach reportdatanode to xmlparent (documentelement)
        Document.DocumentElement.AppendChild(ReportDataNode)
        ' attach report page count to property 
        LastPage2 = Cont

    End Sub
End Class
#End Region
End Namespace
