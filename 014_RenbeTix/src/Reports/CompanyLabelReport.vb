' Builds an XML document of company labels, one per selected list item, then previews or prints it
' through the inherited label printer. Both entry points run BuildLabels first. BuildLabels reads
' the saved start slot and the chosen label items, opens each company record by id and writes the
' chosen fields as Line elements. Labels are grouped into numbered Page elements of up to 30
' slots, and the page count is handed back through LastPage2.
Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class CompanyLabelReport
    Inherits LabelPrinter

    ''' <summary>
    ''' Sets the identifier that BuildLabels later uses to read this report's default settings.
    ''' </summary>
    Friend Sub New()
        MyBase.ReportTitle = "Company Labels"
        MyBase.Identifier2 = RpIdentifier.Label_Company
        MyBase.CanChangeLayout = True
        MyBase.IsPageNumbered = True
    End Sub

    ''' <summary>
    ''' Rebuilds the whole document on each call, so the start slot and chosen items are read again
    ''' before the window is shown.
    ''' </summary>
    Friend Sub BuildAndPreview(ByVal sL As List(Of cListItem))
        BuildLabels(sL)
        Me.ShowDisplayWindow(True)
    End Sub

    Friend Sub BuildAndPrint(ByVal sL As List(Of cListItem))
        BuildLabels(sL)
        DoPrint()
    End Sub

    Private Sub BuildLabels(ByVal sL As List(Of cListItem))
        Dim I As Integer, AllTrue As Boolean, PgCtr As Integer
        Dim Rec As CompanyData, Itm As cListItem, Rpi As clsRpItem
        Dim ltRpi As ArrayList, lNode As XmlElement, Tmpstring As XmlElement, Pform As XmlElement

        Pform = Nothing : lNode = Nothing : Tmpstring = Nothing

        ' Get last start position.
        LabelStartPosition = CInt(AppState.Session2.SettingsStore.GetSetting("Labels", "Start Position", "0"))
        ' The name format comes from this report's default setting "Name Format", falling back to
        ' 23, and is cast to FormatName.
        LabelFormat = CType(CInt(ReportPrinterBase.ReadDefaultSetting(Identifier2, "Name Format", CStr(23))), FormatName)

        ' Collect Choices
        ltRpi = ReportItemBase.LoadRpItems(RpIdentifier.Label_Company, True)
        'Prepare Labels
        Me.BuildReportXml()
        ' Both steps run before the loop, which then adds page elements under
        ' Document.DocumentElement.
        WriteLayoutXml()

        ' AllTrue means the current page is full or not yet started, so the next item opens a new
        ' Page element; with an empty list no page is made and LastPage2 ends at 0.
        AllTrue = True : PgCtr = 0
        Cursor.Current = Cursors.WaitCursor

        For Each Itm In sL
            If AllTrue Then
                PgCtr = PgCtr + 1
                Pform = Document.CreateElement("Page" & CStr(PgCtr))
                AllTrue = False
            End If
            lNode = Me.CreateLabelElement(LabelStartPosition)
            Rec = New CompanyData(AppState.RegistrySettings.Connection)
            Rec.OpenById(Itm.Id) : ' Print each of the selected labels
            ' Lines are appended in the order the chosen items were loaded, so that order sets the
            ' line order on each label; item ids not matched here add nothing.
            For Each Rpi In ltRpi
                Select Case Rpi.Family
                    Case RpItemFamily.Address
                        Select Case Rpi.IdItem
                            Case 0 : Tmpstring = Document.CreateElement("Line")    ' Blank line
                                Tmpstring.InnerText = " " : lNode.AppendChild(Tmpstring)
                            ' Writes one Line per address line, so the label grows with the
                            ' address; an empty lines array adds none.
                            Case 1 : For I = 0 To Rec.Address.Lines.GetUpperBound(0) ' Address
                                    Tmpstring = Document.CreateElement("Line")
                                    Tmpstring.InnerText = Rec.Address.Lines(I) : lNode.AppendChild(Tmpstring)
                                Next
                        End Select
                    Case RpItemFamily.Employee
                        Select Case Rpi.IdItem
                            Case 2 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Name : lNode.AppendChild(Tmpstring)
                            Case 33 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.GetSetting("Contact", "Name", "") : lNode.AppendChild(Tmpstring)
                            Case 100 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.GetSetting("Contact", "Telephone", "") : lNode.AppendChild(Tmpstring)
                            Case 101 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.GetSetting("Contact", "Fax", "") : lNode.AppendChild(Tmpstring)
                            Case 35 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.GetSetting("Contact", "Email", "") : lNode.AppendChild(Tmpstring)
                            Case 6 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.GetSetting("Federal", "EIN", "") : lNode.AppendChild(Tmpstring)
                            Case 102 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.GetSetting("Federal", "Legal Name", "") : lNode.AppendChild(Tmpstring)
                        End Select
                End Select
            Next

            Pform.AppendChild(lNode)
            LabelStartPosition += 1
            ' Slots 0 to 29 give 30 labels a page; for example, starting at slot 28 with three
            ' companies, slots 28 and 29 fill Page1, which is then appended and reset to slot 0,
            ' and the third label opens Page2.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(Pform) : AllTrue = True : LabelStartPosition = 0
            End If
            Rec.Close(False)
            ' After each record, the current user's company id is set to 0 when a current user
            ' exists.
            If Not IsNothing(RenbeTix.cVALSANEX.CurrentUser) Then RenbeTix.cVALSANEX.CurrentUser.IdCompany = 0
        Next

        ' Appends the last, partly filled page, because the loop only appends a page when its
        ' slots run out.
        If Not AllTrue Then Document.DocumentElement.AppendChild(Pform)
        LastPage2 = PgCtr
        Cursor.Current = Cursors.Default
    End Sub
End Class
End Namespace
