' Builds an XML document of mailing labels for a list of selected recipients, then previews or
' prints it. PreviewLabels and PrintLabels both call BuildLabelDocument before handing off to the
' inherited display or print routine, so the document always matches the list passed in.
' BuildLabelDocument reads the start position and name format, loads the configured report items,
' and adds one label element per recipient, with one Line child for each item that matches a known
' family and id. Labels are grouped into numbered Page elements of up to 30 positions, and the
' page count is stored in LastPage2.
Imports System.Xml

Namespace Reports
Friend Class Form1099LabelReport
    Inherits LabelPrinter

    ''' <summary>
    ''' Identifier2 set here is the key that BuildLabelDocument passes to ReadDefaultSetting when it
    ''' reads the name format.
    ''' </summary>
    Friend Sub New()
        ReportTitle = "Form 1099 Recipient Labels"
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Form1099Recipient
        CanChangeLayout = True
        IsPageNumbered = True
    End Sub

    ' Custom print
    Friend Sub PreviewLabels(ByVal b As List(Of cListItem))

        ' The document is rebuilt on every call, so the preview reflects exactly the items in b.
        BuildLabelDocument(b)
        ShowDisplayWindow(True)
    End Sub
    ' Custom print
    Friend Sub PrintLabels(ByVal b As List(Of cListItem))

        ' The document is built the same way as for preview, then sent to DoPrint instead of the
        ' display window.
        BuildLabelDocument(b)
        DoPrint()
    End Sub

    ''' <summary>
    ''' Each entry in ViewIdItems supplies a recipient id through its Id. The order of lines on a
    ''' label follows the order of the report items loaded below, not the order of the Select Case
    ''' branches.
    ''' </summary>
    Private Sub BuildLabelDocument(ByVal ViewIdItems As List(Of cListItem))

        Dim hFirstPage As Boolean


        Dim xePage As XmlElement = Nothing

        Dim ViewIdItem As Integer
        Dim Employee As Recipient

        Dim ViewRpItems As ArrayList
        Dim ViewRpItem As clsRpItem

        ' xeLine1 holds one whole label. xeLine3 holds one line within that label and is recreated
        ' for every line added.
        Dim xeLine1 As XmlElement = Nothing
        Dim xeLine3 As XmlElement = Nothing

        Dim hPageCount As Integer


        ' The stored setting is parsed with CInt, and a missing value counts as position 0. A
        ' start of 25 leaves room for only 5 labels (positions 25 to 29) on the first page.
        LabelStartPosition = CInt(AppState.Session2.SettingsStore.GetSetting("Labels", "Start Position", "0"))

        ' The stored value is cast to FormatName and defaults to first, middle and last name. It
        ' is used only for the full-name line.
        LabelFormat = CType(ReportPrinterBase.ReadDefaultSetting(Identifier2, "Name Format", CStr(RenbeTix.Support.cEnum.FormatName.FirstSpaceMiddleSpaceLast)), RenbeTix.Support.cEnum.FormatName)

        ' The items are loaded once and reused for every recipient, so all labels share the same
        ' line layout.
        ViewRpItems = ReportItemBase.LoadRpItems(RenbeTix.Support.cEnum.RpIdentifier.Form1099Recipient, True)

        ' Both calls run before the loop, which appends pages to Document.DocumentElement, so the
        ' document must already have a root element by then.
        BuildReportXml()

        WriteLayoutXml()

        ' True means no page is open. A page is created only when a recipient arrives, so an empty
        ' list creates no page and LastPage2 ends as 0.
        hFirstPage = True

        hPageCount = 0
        Cursor.Current = Cursors.WaitCursor

        ' Each label takes the next position. After position 29, the page is appended and the
        ' position resets to 0. With a start of 25 and 8 recipients, positions 25 to 29 fill
        ' Page1, and the last 3 labels take positions 0 to 2 on Page2, which is appended after the
        ' loop.
        For Each iTem As cListItem In ViewIdItems

            ' New page
            If hFirstPage Then
                hPageCount += 1
                ' The page element's name carries its number (Page1, Page2, and so on) rather than
                ' a fixed tag name.
                xePage = Document.CreateElement("Page" & CStr(hPageCount))
                hFirstPage = False
            End If

            ' Add new label row
            xeLine1 = CreateLabelElement(LabelStartPosition)

            ' Get the ViewIdItem
            ViewIdItem = iTem.Id

            ' Obtain the recipient record
            Employee = New Recipient(ViewIdItem)
            ' Custom fields must be loaded here, before Custom0 to Custom7 are read in the
            ' custom-field branch.
            Employee.LoadCustomFields()

            ' Iterate through rpItems for this view
            For Each ViewRpItem In ViewRpItems

                ' Family and IdItem together select the field, and the id numbers overlap across
                ' families: IdItem 2 is the full name under Names but Custom02 under custom
                ' fields. An item with an unmatched family or id adds no line.
                Select Case ViewRpItem.Family
                    Case RenbeTix.Support.cEnum.RpItemFamily.BlankAddressLines
                        ' ADDRESS LINES
                        Select Case ViewRpItem.IdItem
                            Case 0
                                ' Blank line
                                xeLine3 = Document.CreateElement("Line")
                                ' The text is a single space rather than empty, so the element
                                ' still holds a text node for the blank row.
                                xeLine3.InnerText = " "
                                xeLine1.AppendChild(xeLine3)

                            Case 1
                                ' Recipient Address
                                Dim k As Integer = 0
                                ' Each address line becomes its own Line element. If the Lines
                                ' array is empty, its upper bound is -1 and nothing is added.
                                For k = 0 To Employee.Address.Lines.GetUpperBound(0)
                                    xeLine3 = Document.CreateElement("Line")
                                    xeLine3.InnerText = Employee.Address.Lines(k)
                                    xeLine1.AppendChild(xeLine3)
                                Next
                        End Select

                    Case RenbeTix.Support.cEnum.RpItemFamily.Names
                        Select Case ViewRpItem.IdItem
                            Case 2
                                ' Full Name
                                xeLine3 = Document.CreateElement("Line")
                                ' The full name uses the LabelFormat read at the start of the
                                ' build, so every label in one run uses the same name format.
                                xeLine3.InnerText = Employee.Name.FormattedAs(LabelFormat)
                                xeLine1.AppendChild(xeLine3)
                            Case 3
                                ' SSAN
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.SSAN
                                xeLine1.AppendChild(xeLine3)
                            Case 6
                                ' Federal EIN
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.FederalEIN
                                xeLine1.AppendChild(xeLine3)
                            Case 32
                                ' Spouse Name
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.SpouseName
                                xeLine1.AppendChild(xeLine3)
                            Case 30
                                ' Phone Home
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.HomePhone
                                xeLine1.AppendChild(xeLine3)
                            Case 33
                                ' Contact Name
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.ContactName
                                xeLine1.AppendChild(xeLine3)
                            Case 34
                                ' Phone Mobile
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.MobilePhone
                                xeLine1.AppendChild(xeLine3)
                            Case 31
                                ' Phone Emergency
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.EmergencyPhone
                                xeLine1.AppendChild(xeLine3)
                            Case 35
                                ' Email Address
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.EMailAddress
                                xeLine1.AppendChild(xeLine3)
                            Case 80
                                ' Contract
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.Contract
                                xeLine1.AppendChild(xeLine3)
                        End Select

                    Case RenbeTix.Support.cEnum.RpItemFamily.rpmanSupplierCustomFields
                        Select Case ViewRpItem.IdItem
                            Case 0
                                ' Custom00
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.Custom0
                                xeLine1.AppendChild(xeLine3)
                            Case 1
                                ' Custom01
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.Custom1
                                xeLine1.AppendChild(xeLine3)
                            Case 2
                                ' Custom02
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.Custom2
                                xeLine1.AppendChild(xeLine3)
                            Case 3
                                ' Custom03
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.Custom3
                                xeLine1.AppendChild(xeLine3)
                            Case 4
                                ' Custom04
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.Custom4
                                xeLine1.AppendChild(xeLine3)
                            Case 5
                                ' Custom05
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.Custom5
                                xeLine1.AppendChild(xeLine3)
                            Case 6
                                ' Custom06
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.Custom6
                                xeLine1.AppendChild(xeLine3)
                            Case 7
                                ' Custom07
                                xeLine3 = Document.CreateElement("Line")
                                xeLine3.InnerText = Employee.Custom7
                                xeLine1.AppendChild(xeLine3)
                        End Select
                End Select
            Next

            ' Add new label column (to new row)
            xePage.AppendChild(xeLine1)

            ' Bump label column
            LabelStartPosition += 1

            ' End line?
            If LabelStartPosition > 29 Then
                ' End the line
                Document.DocumentElement.AppendChild(xePage)

                ' Fresh line
                hFirstPage = True

                ' Reset label column
                LabelStartPosition = 0
            End If
        Next

        ' Save the last line
        If Not (hFirstPage) Then
            ' Appends the last, partly filled page. When the final label landed exactly on
            ' position 29, that page was already appended inside the loop and hFirstPage is True,
            ' so nothing is added twice.
            Document.DocumentElement.AppendChild(xePage)
        End If

        ' Save the page count
        LastPage2 = hPageCount

        ' Restores the cursor that was set to the wait cursor before the label loop.
        Cursor.Current = Cursors.Default

    End Sub


End Class
End Namespace
