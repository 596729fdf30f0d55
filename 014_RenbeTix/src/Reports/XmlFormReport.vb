' Builds paged report XML from an XML return file that may hold several ReturnData elements. Each
' one becomes a header group, a wages group, one group per employee and an employee-count group.
' ParseReturnData loads the file, finds every ReturnData in the root element's namespace and reads
' its values by child position, not by element name. Each group goes through AddGroup, which
' charges a fixed line count against the shared _currentPosition, calls StartPage3 when the break
' position would be passed and appends the group to the current page element. GenerateXmlReport
' loads the report document, parses, attaches the data to the root and shows the window, in that
' order.
Option Explicit On 

Imports System.Xml

Namespace Reports
Friend Class XmlFormReport
    Inherits MagneticMediaJournalReport

    Private _pageNumber As Integer = 1
    ''' <summary>
    ''' Set to Layout.StartPosition at the start of ParseReturnData, before any group is added.
    ''' </summary>
    Private _currentPosition As Single = 0

    Private _isFirstPage As Boolean = True

    Friend Sub New()
        MyBase.New()
        ' These assignments follow MyBase.New, so they replace any values the base constructor
        ' sets.
        MyBase.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MMProcessing
        MyBase.HelpTopic = "MMProcessing"
    End Sub

    Friend Sub GenerateXmlReport(ByVal reportDocument As XmlDocument, ByVal fileName As String)
        LoadDocument(reportDocument, fileName)
        ParseReturnData(fileName)

        Document.DocumentElement.AppendChild(_reportDataElement)
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Nothing is caught here. A file that fails to load, or a return lacking a child at an
    ''' expected position, stops parsing and passes the error to GenerateXmlReport's caller before
    ''' the data is attached or the window shown.
    ''' </summary>
    Friend Sub ParseReturnData(ByVal fileName As String)
        Dim Counter As Integer = 0
        Dim pagenumber As Integer = 0
        Dim RecordType As Integer = 0

        Dim xmlDoc As XmlDocument
        Dim xmlNSManager As XmlNamespaceManager
        Dim Merged_PostalCode As String
        Dim xnKid As XmlNode
        Dim xeChild As XmlElement = Nothing
        Dim xeValue As XmlElement = Nothing
        Dim xnParent As XmlNode = Nothing
        Dim xnParentList As XmlNodeList = Nothing

        xmlDoc = New XmlDocument
        ' With no resolver, Load does not fetch external resources such as a referenced DTD or
        ' external entity.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(fileName)

        xmlNSManager = New XmlNamespaceManager(xmlDoc.NameTable)
        ' XPath needs a prefix to match elements in a namespace, so A is bound to the root
        ' element's namespace URI. //A:ReturnData then finds those elements at any depth, in
        ' document order.
        xmlNSManager.AddNamespace("A", xmlDoc.DocumentElement.NamespaceURI)

        xnParentList = xmlDoc.SelectNodes("//A:ReturnData", xmlNSManager)

        _currentPosition = MyBase.Layout.StartPosition

        For Each xnParent In xnParentList
            xeChild = Document.CreateElement("Group")
            xeChild.SetAttribute("Type", "Header")

            xeValue = Document.CreateElement("CompanyName")
            xeValue.SetAttribute("Label", "Company Name:")

            ' Everything is read by position under ChildNodes(0).ChildNodes(0). Its child 0 is the
            ' header block, whose child 8 holds name, address, city, state and postal parts in
            ' that order; children 1–9 are amounts, 10 the employee list and 11–14 the counts.
            ' Load drops insignificant whitespace by default, but an extra element or comment
            ' shifts these indices. An index past the end yields Nothing, so reading InnerText
            ' then throws.
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(8).ChildNodes(0).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("QuarterYear")
            xeValue.SetAttribute("Label", "Quarter/Year:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(0).InnerText
            Merged_PostalCode += ("/" & xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(1).InnerText)
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("FEIN")
            xeValue.SetAttribute("Label", "FEIN:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(5).ChildNodes(1).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("UIAccountNum")
            xeValue.SetAttribute("Label", "UI Account No.:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(6).ChildNodes(1).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("StateCode")
            xeValue.SetAttribute("Label", "State Code:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(7).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("Address")
            xeValue.SetAttribute("Label", "Address:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(8).ChildNodes(1).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("CityStateZip")
            xeValue.SetAttribute("Label", "City/State/Zip:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(8).ChildNodes(2).InnerText
            Merged_PostalCode += (" " & xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(8).ChildNodes(3).InnerText)
            ' The postal field must hold at least 5 characters or Substring throws. The extension is
            ' shown only when it holds 9 or more. For example, "123456789" is shown as "12345-6789".
            Dim postalField As String = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(0).ChildNodes(8).ChildNodes(4).InnerText
            Merged_PostalCode += (" " & postalField.Substring(0, 5))
            If postalField.Length >= 9 Then Merged_PostalCode += ("-" & postalField.Substring(5, 4))

            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            RecordType = 9
            AddGroup(xeChild, RecordType)

            xeChild = Document.CreateElement("Group")
            xeChild.SetAttribute("Type", "Wages")

            xeValue = Document.CreateElement("TotalWages")
            xeValue.SetAttribute("Label", "Total Wages:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(1).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("ExcessWages")
            xeValue.SetAttribute("Label", "Excess Wages:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(2).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("TaxableWages")
            xeValue.SetAttribute("Label", "Taxable Wages:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(3).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("Tax")
            xeValue.SetAttribute("Label", "Tax Rate/Tax Due:")
            ' Rate from child 4 and amount due from child 5 are joined with a slash. Quarter/year
            ' above and interest/penalty below follow the same pattern.
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(4).InnerText
            Merged_PostalCode += ("/" & xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(5).InnerText)
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("AmountPaid")
            xeValue.SetAttribute("Label", "Amount Paid:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(6).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("InterestPenalty")
            xeValue.SetAttribute("Label", "Interest/Penalty:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(7).InnerText
            Merged_PostalCode += ("/" & xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(8).InnerText)
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("TotalDue")
            xeValue.SetAttribute("Label", "Total Due:")
            Merged_PostalCode = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(9).InnerText
            xeValue.InnerText = Merged_PostalCode
            xeChild.AppendChild(xeValue)

            RecordType = 10
            AddGroup(xeChild, RecordType)

            ' The employee list is read only when it does not have exactly one child node.
            If xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(10).ChildNodes.Count <> 1 Then
                For Each xnKid In xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(10)
                    xeChild = Document.CreateElement("Group")
                    xeChild.SetAttribute("Type", "Employee")
                    ' Counter is zero-based within one return and is turned into text for the
                    ' attribute, so employees are numbered 0, 1, 2 and so on. It is reset after
                    ' the list, so each return starts again at 0.
                    xeChild.SetAttribute("Number", Counter)

                    xeValue = Document.CreateElement("SSN")
                    xeValue.SetAttribute("Label", "SSN:")
                    xeValue.InnerText = xnKid.ChildNodes(0).InnerText
                    xeChild.AppendChild(xeValue)

                    xeValue = Document.CreateElement("Name")
                    xeValue.SetAttribute("Label", "Name:")
                    ' Only when the first-name child 0 has text does the last name from child 2
                    ' get a comma, the first name and child 1 appended. For example, FIRST, M and
                    ' LAST give LAST, FIRST M, while with no first name the result is LAST alone,
                    ' even if child 1 has text.
                    Merged_PostalCode = xnKid.ChildNodes(1).ChildNodes(2).InnerText
                    If xnKid.ChildNodes(1).ChildNodes(0).InnerText <> "" Then
                        Merged_PostalCode += (", " & xnKid.ChildNodes(1).ChildNodes(0).InnerText)
                        Merged_PostalCode += (" " & xnKid.ChildNodes(1).ChildNodes(1).InnerText)
                    End If
                    xeValue.InnerText = Merged_PostalCode
                    xeChild.AppendChild(xeValue)

                    xeValue = Document.CreateElement("TotalWages")
                    xeValue.SetAttribute("Label", "Total Wages:")
                    xeValue.InnerText = xnKid.ChildNodes(2).InnerText
                    xeChild.AppendChild(xeValue)

                    xeValue = Document.CreateElement("TaxableWages")
                    xeValue.SetAttribute("Label", "Taxable Wages:")
                    xeValue.InnerText = xnKid.ChildNodes(3).InnerText
                    xeChild.AppendChild(xeValue)

                    xeValue = Document.CreateElement("TaxState")
                    xeValue.SetAttribute("Label", "Tax State:")
                    xeValue.InnerText = xnKid.ChildNodes(4).InnerText
                    xeChild.AppendChild(xeValue)

                    ' The first employee of each return is charged 8 lines and each later one 6.
                    If Counter = 0 Then
                        RecordType = 8
                    Else
                        RecordType = 6
                    End If

                    AddGroup(xeChild, RecordType)

                    Counter += 1
                    ' Checked after the current employee is added, so the loop stops before a
                    ' sibling named EmployeeNameFormat can be read as an employee.
                    If xnKid.NextSibling.Name = "EmployeeNameFormat" Then Exit For
                Next xnKid
            End If

            Counter = 0
            xeChild = Document.CreateElement("Group")
            xeChild.SetAttribute("Type", "EmployeeCount")

            xeValue = Document.CreateElement("TotalEmployees")
            xeValue.SetAttribute("Label", "Total Employees:")
            xeValue.InnerText = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(11).InnerText
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("Month1")
            xeValue.SetAttribute("Label", "Month 1 Employees:")
            xeValue.InnerText = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(12).InnerText
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("Month2")
            xeValue.SetAttribute("Label", "Month 2 Employees:")
            xeValue.InnerText = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(13).InnerText
            xeChild.AppendChild(xeValue)

            xeValue = Document.CreateElement("Month3")
            xeValue.SetAttribute("Label", "Month 3 Employees:")
            xeValue.InnerText = xnParent.ChildNodes(0).ChildNodes(0).ChildNodes(14).InnerText
            xeChild.AppendChild(xeValue)


            RecordType = 7
            AddGroup(xeChild, RecordType)

            pagenumber += 1
        Next

        ' LastPage2 receives the page count kept by AddGroup. That count starts at 1, rises at
        ' each break and is not reset between calls.
        LastPage2 = _pageNumber
    End Sub

    ''' <summary>
    ''' Checks before moving, so a group that would pass BreakPosition is counted as the first item
    ''' on the new page. With StartPosition 50, BodyHeight 10 and BreakPosition 700, a 9-line header
    ''' at 640 gives 730, so page 2 starts at 140. A 6-line employee at 600 gives 660 and simply
    ''' advances.
    ''' </summary>
    Private Sub AddGroup(ByVal groupElement As XmlElement, ByVal lineCount As Integer)
        If (_currentPosition + (MyBase.Layout.BodyHeight * lineCount) > MyBase.Layout.BreakPosition) Then
            _pageNumber += 1
            MyBase.StartPage3(_pageNumber)
            _currentPosition = MyBase.Layout.StartPosition + (MyBase.Layout.BodyHeight * lineCount)
        Else
            _currentPosition += (MyBase.Layout.BodyHeight * lineCount)
        End If
        _currentPageElement.AppendChild(groupElement)
        ' AppendChild moves a node already in the tree, so re-appending the page element after
        ' each group does not duplicate it.
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

End Class
End Namespace
