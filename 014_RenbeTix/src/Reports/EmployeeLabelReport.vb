' Builds an XML document of employee labels, one per selected list item, then previews or prints
' it through the inherited label printer. BuildLabels reads the saved start slot, the name format
' and the chosen label items. It loads each employee with its custom fields and writes the chosen
' values as Line elements inside a label element. Labels fill numbered Page elements of 30 slots
' each, continuing from the saved slot, and the number of pages built is stored in LastPage2.
Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class EmployeeLabelReport
    Inherits LabelPrinter

    ''' <summary>
    ''' Identifier2 set here is what BuildLabels passes to ReadDefaultSetting for the name format.
    ''' </summary>
    Friend Sub New()
        MyBase.ReportTitle = "Employee Labels"
        MyBase.Identifier2 = RpIdentifier.Label_Employee
        MyBase.CanChangeLayout = True
        MyBase.IsPageNumbered = True
    End Sub

    ''' <summary>
    ''' Each call rebuilds the document from scratch, so the saved start slot and the chosen items
    ''' are read again every time.
    ''' </summary>
    Friend Sub BuildAndPreview(ByVal sL As List(Of cListItem))
        BuildLabels(sL)
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Builds the same labels as the preview, then prints them instead of showing them.
    ''' </summary>
    Friend Sub BuildAndPrint(ByVal sL As List(Of cListItem))
        BuildLabels(sL)
        DoPrint()
    End Sub

    Private Sub BuildLabels(ByVal sL As List(Of cListItem))
        Dim I As Integer, AllTrue As Boolean, ctr As Integer, PgCtr As Integer
        Dim Rec As Employee, Itm As cListItem, Rpi As clsRpItem
        Dim ltRpi As ArrayList, lNode As XmlElement, Tmpstring As XmlElement, Pform As XmlElement

        Pform = Nothing : lNode = Nothing : Tmpstring = Nothing

        ' Get last start position.
        LabelStartPosition = CInt(AppState.Session2.SettingsStore.GetSetting("Labels", "Start Position", "0"))
        ' LabelFormat decides how the employee name in item 2 is written; the report's "Name
        ' Format" default is read, falling back to 23, and is cast to FormatName.
        LabelFormat = CType(CInt(ReportPrinterBase.ReadDefaultSetting(Identifier2, "Name Format", CStr(23))), FormatName)

        ' Collect Choices
        ltRpi = ReportItemBase.LoadRpItems(RpIdentifier.Label_Employee, True)
        'Prepare Labels
        Me.BuildReportXml()
        WriteLayoutXml()

        ' AllTrue is true when no page is open, so the first item, and the first item after a full
        ' page, starts a new PageN element; an empty list creates no page and leaves LastPage2 at
        ' 0.
        AllTrue = True : PgCtr = 0
        Cursor.Current = Cursors.WaitCursor

        For Each Itm In sL
            If AllTrue Then
                PgCtr = PgCtr + 1
                Pform = Document.CreateElement("Page" & CStr(PgCtr))
                AllTrue = False
            End If
            ' The label element is created for the current slot, which stays within 0 to 29 once
            ' the first page is done.
            lNode = Me.CreateLabelElement(LabelStartPosition)
            ' Print each of the selected labels
            ctr = Itm.Id
            Rec = New Employee(ctr, False)
            ' Custom fields are loaded before the item loop because the Customs family reads
            ' Custom0 to Custom7.
            Rec.LoadCustomFields()
            ' Each chosen item adds its Line in the order the items were loaded, so that list sets
            ' the line order on the label; ids with no case here add nothing.
            For Each Rpi In ltRpi
                Select Case Rpi.Family
                    Case RpItemFamily.Address
                        Select Case Rpi.IdItem
                            Case 0 : Tmpstring = Document.CreateElement("Line")    ' Blank line
                                Tmpstring.InnerText = " " : lNode.AppendChild(Tmpstring)
                            ' One Line per element of the address lines array, from index 0 to its
                            ' upper bound; an empty array adds no lines.
                            Case 1 : For I = 0 To Rec.Address.Lines.GetUpperBound(0) ' Address
                                    Tmpstring = Document.CreateElement("Line")
                                    Tmpstring.InnerText = Rec.Address.Lines(I) : lNode.AppendChild(Tmpstring)
                                Next
                        End Select
                    Case RpItemFamily.Employee
                        Select Case Rpi.IdItem
                            Case 2 : Tmpstring = Document.CreateElement("Line")
                                ' The name is rendered with the format read above rather than as
                                ' stored.
                                Tmpstring.InnerText = Rec.Name.FormattedAs(LabelFormat) : lNode.AppendChild(Tmpstring)
                            Case 3 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.SSAN : lNode.AppendChild(Tmpstring)
                            Case 4 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.EmNumber : lNode.AppendChild(Tmpstring)
                            Case 32 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.SpouseName : lNode.AppendChild(Tmpstring)
                            Case 30 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.HomePhone : lNode.AppendChild(Tmpstring)
                            Case 33 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.ContactName : lNode.AppendChild(Tmpstring)
                            Case 34 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.MobilePhone : lNode.AppendChild(Tmpstring)
                            Case 31 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.EmergencyPhone : lNode.AppendChild(Tmpstring)
                            Case 35 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.EMailAddress : lNode.AppendChild(Tmpstring)
                            Case 40 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.JobTitle : lNode.AppendChild(Tmpstring)
                            Case 41 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Badge : lNode.AppendChild(Tmpstring)
                            Case 20 : Tmpstring = Document.CreateElement("Line")
                                ' A date of birth equal to 1/1/1753 is written as an empty Line,
                                ' so the label still keeps that line; any other date uses the
                                ' company date format.
                                If Rec.DateOfBirth = #1/1/1753# Then
                                    Tmpstring.InnerText = ""
                                Else
                                    Tmpstring.InnerText = Format(Rec.DateOfBirth, AppState.Session2.CompanyFormats.DateFormat)
                                End If
                                lNode.AppendChild(Tmpstring)
                        End Select
                    ' Customs items 0 to 7 map one to one onto Custom0 to Custom7.
                    Case RpItemFamily.Customs
                        Select Case Rpi.IdItem
                            Case 0 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Custom0 : lNode.AppendChild(Tmpstring)
                            Case 1 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Custom1 : lNode.AppendChild(Tmpstring)
                            Case 2 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Custom2 : lNode.AppendChild(Tmpstring)
                            Case 3 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Custom3 : lNode.AppendChild(Tmpstring)
                            Case 4 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Custom4 : lNode.AppendChild(Tmpstring)
                            Case 5 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Custom5 : lNode.AppendChild(Tmpstring)
                            Case 6 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Custom6 : lNode.AppendChild(Tmpstring)
                            Case 7 : Tmpstring = Document.CreateElement("Line")
                                Tmpstring.InnerText = Rec.Custom7 : lNode.AppendChild(Tmpstring)
                        End Select
                End Select
            Next

            Pform.AppendChild(lNode)
            LabelStartPosition += 1
            ' For example, with a saved start slot of 29, the first label takes slot 29 and Page1
            ' is appended right after it; the second label opens Page2 at slot 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(Pform)
                AllTrue = True : LabelStartPosition = 0
            End If
        Next

        ' Appends the last page when it holds fewer than 30 labels, since the loop only appends a
        ' page once it is full.
        If Not AllTrue Then Document.DocumentElement.AppendChild(Pform)
        ' PgCtr counts every page opened, including a partly filled final page.
        LastPage2 = PgCtr
        Cursor.Current = Cursors.Default
    End Sub
End Class
End Namespace
