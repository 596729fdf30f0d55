' Lists the compensation lines of one Form 1099 recipient, whose id the constructor stores for
' Execute to use. BuildCompensationDocument first reads every matching id from aRcCmp, in
' ListPosition order, through the shared command on AppState.Session2.CompanyFormats, and closes
' the reader. It then loads each id as a RecipientComponent and writes a Compensation element.
' Elements are grouped into numbered Page elements under ReportData, and Cont ends as the page
' count.
Namespace Reports
#Region "RecipientCompensationReport"
Friend Class RecipientCompensationReport
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Recipient id captured at construction; Execute passes it to the build method.
    ''' </summary>
    Private mlIdRc As Integer
    Private Shared TitleText As String = "Recipient Form 1099 Compensation List"
    Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.Reports

#Region "Constructors"

    Public Sub New(ByVal ai_IdRc As Integer)

        MyBase.New()
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.PayrollsByRecipient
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
            Me.BuildCompensationDocument(mlIdRc)
        End If

        ' Make the report viewable
        Me.ShowDisplayWindow(True)

    End Sub

    ' Create a XML Document with the desired ReportData node and 
    ' arguments for report template
    Friend Sub BuildCompensationDocument(ByVal aiIdRc As Integer)
        Dim cmd As System.Data.OleDb.OleDbDataReader
        Dim OnlyOnce As Boolean
        Dim i, Cont As Int32
        Dim AllPayrollsArray As ArrayList
        Dim cRcRecipe As RecipientComponent
        Dim ListName As String
        Dim xnlChild As System.Xml.XmlElement
        Dim xnlPage As System.Xml.XmlElement = Nothing
        Dim ReportDataNode As System.Xml.XmlElement
        Dim YPosition As Single

        AllPayrollsArray = New ArrayList()
        ' Filter2 receives ": " followed by the recipient's name in the session's name format.
        Filter2 = ": " & Recipient.GetFormattedName(aiIdRc, AppState.Session2.CompanyFormats.NameFormat)

        Me.BuildReportXml()
        Me.WriteLayoutXml()
        Me.AddCompanyElement(False, False)
        Me.AddReportPeriod()

        ' Setup ReportData node
        ReportDataNode = Document.CreateElement("ReportData")
        AllPayrollsArray.Clear()

        ListName = Recipient.GetFormattedName(aiIdRc, AppState.Company.NameFormat)

        ' The query returns only ids; ORDER BY ListPosition sets the order in which lines appear
        ' on the report.
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT aRcCmp.Id FROM aCoCmp INNER JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp WHERE aRcCmp.IdRc = " &
                                    aiIdRc & " ORDER BY ListPosition"

        cmd = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

        Do While cmd.Read = True
            AllPayrollsArray.Add(cmd.Item("Id"))

        Loop

        ' The reader is closed before any RecipientComponent is created, so the whole id list is
        ' collected first.
        cmd.Close()

        Cont = 0

        OnlyOnce = True

        ' With no ids the loop body never runs: no Page is created, and Cont, and therefore
        ' LastPage2, stays 0.
        For i = 0 To AllPayrollsArray.Count - 1

            If OnlyOnce = True Then

                Cont += 1

                xnlPage = Document.CreateElement("Page")
                xnlPage.SetAttribute("Number", CStr(Cont))

                OnlyOnce = False
                YPosition = Layout.StartPosition

            End If
            ' The ArrayList holds the raw reader values, which CInt converts to the id used to
            ' load each line.
            cRcRecipe = New RecipientComponent(CInt(AllPayrollsArray.Item(i)))

            xnlChild = Document.CreateElement("Compensation")

            xnlChild.SetAttribute("Id", CStr(cRcRecipe.Id))
            xnlChild.InnerText = cRcRecipe.Title

            xnlChild.SetAttribute("IdCoCmp", CStr(cRcRecipe.IdCoCmp))

            xnlChild.SetAttribute("Calculation", RenbeTix.Support.cGen.CmpCalculationAsString(cRcRecipe.Calculation))

            xnlChild.SetAttribute("Rate", Format(cRcRecipe.Rate, "0.00####"))

            xnlChild.SetAttribute("Basis", Format(cRcRecipe.Basis, "0.00"))

            xnlChild.SetAttribute("Flags", cRcRecipe.Flags)

            xnlPage.AppendChild(xnlChild)

            YPosition = YPosition + (Layout.BodyHeight * 8)

            ' Each Compensation element takes eight body lines. The page closes when one more
            ' would pass BreakPosition, and OnlyOnce makes the next item open page Cont + 1.
            If YPosition + (Layout.BodyHeight * 8) > Layout.BreakPosition Then

                ReportDataNode.AppendChild(xnlPage)
                OnlyOnce = True
            End If

        Next

        ' Appends the last page only if it is still open, so no empty trailing page is added.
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
