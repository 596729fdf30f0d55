Namespace Reports
''' <summary>
''' Builds the abbreviations listing as XML. ReportData holds Page elements, each Page holds one or
''' more Block elements whose Type names the section, and each Block holds one Item per table row
''' with Title, Abbreviation and Id children. The same XML feeds the display, printing and the
''' delimited export.
''' </summary>
Friend Class AbbreviationReport
    Inherits ReportItemBase

#Region " Declarations "

    ' Report Identifier
    Private Shared ReportName As String = "Abbreviations"

    'Permission
    Private Shared ReportPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.Reports_OfficeTables

    ' Report Order Template
    Private Shared OrderTemplateName As String = "RpOT_Abbreviations"

#End Region

#Region " Public "

    '
    ' New
    '
    Public Sub New()
        ' CanChangeLayout is taken from the reports permission once, when the instance is built.
        ' GenerateReport and PrepareReport test that property rather than asking for the
        ' permission again.
        MyBase.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Tables_Abbreviations
        MyBase.ReportTitle = ReportName
        MyBase.CanChangeLayout = AppState.Session2.Permissions.Checked(ReportPermission)
        MyBase.HelpTopic = OrderTemplateName
        MyBase.HasData2 = True
        Me.ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    '
    ' GetReportName
    '
    Public Shared Function GetReportName() As String
        Return ReportName
    End Function

    '
    ' HasRequiredPermission
    '
    Public Shared Function HasRequiredPermission() As Boolean
        ' Reads the permission at the moment of the call. CanChangeLayout, by contrast, holds the
        ' value taken in the constructor.
        Return AppState.Session2.Permissions.Checked(ReportPermission)
    End Function

    '
    ' GetReportKey
    '
    Public Shared Function GetReportKey() As String
        ' The same name is set as the HelpTopic in the constructor.
        Return OrderTemplateName
    End Function

#End Region

#Region " Report Data "

    '
    ' GenerateReport
    '
    Friend Sub GenerateReport()

        ' Without the permission the report is reset instead of built. The display window is shown
        ' in both cases.
        If Not MyBase.CanChangeLayout Then

            ' Reset the report.
            Me.ResetReport()

        Else

            ' Get data.
            Me.BuildReportXml6()

        End If

        ' Show the report.
        Me.ShowDisplayWindow(True)

    End Sub

    '
    ' PrepareReport
    '
    Friend Sub PrepareReport(ByVal Cfg_PrinterInfo As Drawing.Printing.PrinterSettings, _
                             ByVal ReportView As Boolean)

        ' Without the permission the report is reset and the printer is not set. The save or print
        ' step below runs in both cases.
        If Not MyBase.CanChangeLayout Then

            ' Reset the report.
            Me.ResetReport()

        Else

            ' Set the dates and the printer.
            Me.SetDatesAndPrinter(Now, Now, "2009", Cfg_PrinterInfo)

            ' Get the report's data.
            Me.BuildReportXml6()

        End If

        ' Save the report or print it.
        If ReportView Then

            Me.SaveReport()

        Else

            Me.PrintReport()

        End If

    End Sub

    '
    ' BuildReportXml6
    '
    Friend Sub BuildReportXml6()

        ' Reads each company table in turn and pages its rows into MyBase.Document. The page
        ' number, the page and section flags and lcPageHeight carry over from one section to the
        ' next, so a section can begin partway down a page already holding earlier sections.
        ' Sections appear in the order of the queries below. The 1099 sections appear only when
        ' Form_1099_Module is on, and the department and job sections only when
        ' Multiple_Departments is on.
        Dim lcPageNumber As Integer
        Dim lcIsNewPage As Boolean
        Dim lcIsNewSection As Boolean
        Dim lcXmlPage As System.Xml.XmlElement
        Dim lcXmlSection As System.Xml.XmlElement
        Dim lcXmlItem As System.Xml.XmlElement
        Dim lcNode As System.Xml.XmlElement

        ' Initialize the first variables
        lcXmlPage = Nothing
        ' Both start as Nothing and are only used once a row has set them. lcIsNewPage and
        ' lcIsNewSection start True, and the closing AppendChild calls are guarded by Not
        ' lcIsNewPage.
        lcXmlSection = Nothing

        '
        ' Set report variables 
        '
        Me.BuildReportXml()
        ' These calls prepare MyBase.Document before any element is created from it. ReportData is
        ' attached to its DocumentElement only at the end, after every page is complete.
        Me.WriteLayoutXml()
        Me.AddCompanyElement(False, False)
        Me.AddReportPeriod()

        ' Create the Report Data element.
        Dim lcReportData As System.Xml.XmlElement = MyBase.Document.CreateElement("ReportData")


        '/////////////////////////////////////////////////////////////////////////
        '
        ' LOOP FOR INCOMES
        '
        '/////////////////////////////////////////////////////////////////////////

        ' Initialize the page variables.
        lcPageNumber = 0
        lcIsNewPage = True
        lcIsNewSection = True

        ' Loop through the INCOME TABLE
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoInc ORDER BY ListPosition"
        ' Every section reuses this one command object. Each reader is closed before the command
        ' text is replaced and the command runs again, and that order has to be kept.
        Dim rcCoInc As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        ' Declared once and shared by every section. Its value only matters while a page is open;
        ' each new page resets it to StartPosition.
        Dim lcPageHeight As Single

        While (rcCoInc.Read())

            ' Increment the page number
            If lcIsNewPage Then
                ' lcPageNumber is never reset between sections, so numbering runs through the
                ' whole listing. The value of the last page opened becomes LastPage2.
                lcPageNumber += 1

                ' Create new page element and set the page number.
                lcXmlPage = MyBase.Document.CreateElement("Page")
                lcXmlPage.SetAttribute("Number", lcPageNumber)
                lcIsNewPage = False                            ' Let the program know we are not on a new page.

                ' Initialize page height.
                lcPageHeight = MyBase.Layout.StartPosition
            End If

            ' Create the BLOCK element.
            If lcIsNewSection Then

                ' Create New Element
                lcXmlSection = MyBase.Document.CreateElement("Block")
                lcXmlSection.SetAttribute("Type", "Incomes")
                lcIsNewSection = False

            End If

            '/////////////////////////////////////////////////////////////////////////
            '
            ' Set Line Items
            '
            '/////////////////////////////////////////////////////////////////////////

            ' Create the ITEM element.
            lcXmlItem = MyBase.Document.CreateElement("Item")

            ' Item Title
            lcNode = MyBase.Document.CreateElement("Title")
            ' InnerText receives the column value as text through ToString. A NULL Title,
            ' Abbreviation or Id arrives as DBNull, whose ToString gives an empty string.
            ' The same applies to every section below.
            lcNode.InnerText = rcCoInc("Title").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Abbreviation
            '
            lcNode = MyBase.Document.CreateElement("Abbreviation")
            lcNode.InnerText = rcCoInc("Abbreviation").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Id
            '
            lcNode = MyBase.Document.CreateElement("Id")
            lcNode.InnerText = rcCoInc("Id").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Append the Item to the Block.
            lcXmlSection.AppendChild(lcXmlItem)

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            '
            ' Determine if the next detail item will exceed the page size.
            '
            If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                'Append the Block to the page and add the page to the Report Data.
                lcXmlPage.AppendChild(lcXmlSection)
                ' The height test runs after the row is added, so the row that crosses the limit
                ' stays on this page. For example, with StartPosition 100, BodyHeight 20 and
                ' UsableHeight 1000, the limit is 930. After 41 rows the height is 920, so the
                ' page stays open. The 42nd row brings it to 940, which is over the limit, and the
                ' page closes holding 42 rows.
                lcReportData.AppendChild(lcXmlPage)

                ' Reset flags.
                lcIsNewPage = True
                ' The next row opens a new Page and a new Block, whether it comes from this
                ' section or a later one. A section cut here carries on in a second Block with the
                ' same Type on the next page, so one section can appear as several Blocks.
                lcIsNewSection = True

            End If

        End While

        ' Close the reader.
        rcCoInc.Close()

        ' Increment page height
        lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

        ' Place the block, if any, into the page.
        If Not lcIsNewPage Then
            ' An open page gains one BodyHeight and one HeadingHeight between sections, leaving
            ' room for the next section's heading. When the last row just closed the page, both
            ' additions are thrown away, because the next page restarts at StartPosition.
            lcXmlPage.AppendChild(lcXmlSection)

            ' Increment page height with header height because the header is displayed with every new section.
            lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
        End If


        '/////////////////////////////////////////////////////////////////////////
        '
        ' LOOP FOR LEAVE TYPES
        '
        '/////////////////////////////////////////////////////////////////////////

        ' Initialize the page variables.
        lcIsNewSection = True

        ' Loop through the LEAVE TABLE
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv ORDER BY ListPosition"
        Dim rcCoLv As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        While (rcCoLv.Read())

            ' Increment the page number
            If lcIsNewPage Then
                lcPageNumber += 1

                ' Create new page element and set the page number.
                lcXmlPage = MyBase.Document.CreateElement("Page")
                lcXmlPage.SetAttribute("Number", lcPageNumber)
                lcIsNewPage = False                            ' Let the program know we are not on a new page.

                ' Initialize page height.
                lcPageHeight = MyBase.Layout.StartPosition
            End If

            ' Create the BLOCK element.
            If lcIsNewSection Then

                ' Create New Element
                lcXmlSection = MyBase.Document.CreateElement("Block")
                lcXmlSection.SetAttribute("Type", "Leave Types")
                lcIsNewSection = False

            End If

            ' Create the ITEM element.
            lcXmlItem = MyBase.Document.CreateElement("Item")

            ' Item Title
            lcNode = MyBase.Document.CreateElement("Title")
            lcNode.InnerText = rcCoLv("Title").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Abbreviation
            '
            lcNode = MyBase.Document.CreateElement("Abbreviation")
            lcNode.InnerText = rcCoLv("Abbreviation").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Id
            '
            lcNode = MyBase.Document.CreateElement("Id")
            lcNode.InnerText = rcCoLv("Id").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Append the Item to the Block.
            lcXmlSection.AppendChild(lcXmlItem)

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            '
            ' Determine if the next detail item will exceed the page size.
            '
            If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                'Append the Block to the page and add the page to the Report Data.
                lcXmlPage.AppendChild(lcXmlSection)
                lcReportData.AppendChild(lcXmlPage)

                ' Reset flags.
                lcIsNewPage = True
                lcIsNewSection = True

            End If

        End While

        ' Close the reader.
        rcCoLv.Close()

        ' Increment page height
        lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

        ' Place the block, if any, into the page.
        If Not lcIsNewPage Then
            ' When this section returned no rows, lcXmlSection still refers to the previous
            ' section's Block, which is already the last child of this page. XmlNode.AppendChild
            ' moves a node that is already in the tree, so appending it again leaves the page
            ' unchanged and an empty section adds no Block. The same holds after every later
            ' section.
            lcXmlPage.AppendChild(lcXmlSection)

            ' Increment page height with header height because the header is displayed with every new section.
            lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
        End If


        '/////////////////////////////////////////////////////////////////////////
        '
        ' LOOP FOR TAXES
        '
        '/////////////////////////////////////////////////////////////////////////

        ' Initialize the page variables.
        lcIsNewSection = True

        ' Loop through the DEDUCTION TABLE (taxes)
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE TaxDed = 1 ORDER BY ListPosition"
        ' aCoDed holds both kinds of rows. TaxDed = 1 rows are listed here under Taxes, and TaxDed
        ' = 2 rows in the next section under Deductions. Rows with any other TaxDed value appear
        ' in neither.
        Dim rcCoDedTax As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        While (rcCoDedTax.Read())

            ' Increment the page number
            If lcIsNewPage Then
                lcPageNumber += 1

                ' Create new page element and set the page number.
                lcXmlPage = MyBase.Document.CreateElement("Page")
                lcXmlPage.SetAttribute("Number", lcPageNumber)
                lcIsNewPage = False                            ' Let the program know we are not on a new page.

                ' Initialize page height.
                lcPageHeight = MyBase.Layout.StartPosition
            End If

            ' Create the BLOCK element.
            If lcIsNewSection Then

                ' Create New Element
                lcXmlSection = MyBase.Document.CreateElement("Block")
                lcXmlSection.SetAttribute("Type", "Taxes")
                lcIsNewSection = False

            End If

            ' Create the ITEM element.
            lcXmlItem = MyBase.Document.CreateElement("Item")

            ' Item Title
            lcNode = MyBase.Document.CreateElement("Title")
            lcNode.InnerText = rcCoDedTax("Title").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Abbreviation
            '
            lcNode = MyBase.Document.CreateElement("Abbreviation")
            lcNode.InnerText = rcCoDedTax("Abbreviation").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Id
            '
            lcNode = MyBase.Document.CreateElement("Id")
            lcNode.InnerText = rcCoDedTax("Id").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Append the Item to the Block.
            lcXmlSection.AppendChild(lcXmlItem)

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            '
            ' Determine if the next detail item will exceed the page size.
            '
            If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                'Append the Block to the page and add the page to the Report Data.
                lcXmlPage.AppendChild(lcXmlSection)
                lcReportData.AppendChild(lcXmlPage)

                ' Reset flags.
                lcIsNewPage = True
                lcIsNewSection = True

            End If

        End While

        ' Close the reader.
        rcCoDedTax.Close()

        ' Increment page height
        lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

        ' Place the block, if any, into the page.
        If Not lcIsNewPage Then
            lcXmlPage.AppendChild(lcXmlSection)

            ' Increment page height with header height because the header is displayed with every new section.
            lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
        End If

        '/////////////////////////////////////////////////////////////////////////
        '
        ' LOOP FOR DEDUCTIONS
        '
        '/////////////////////////////////////////////////////////////////////////

        ' Initialize the page variables.
        lcIsNewSection = True

        ' Loop through the DEDUCTION TABLE
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE TaxDed = 2 ORDER BY ListPosition"
        Dim rcCoDedDed As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        While (rcCoDedDed.Read())

            ' Increment the page number
            If lcIsNewPage Then
                lcPageNumber += 1

                ' Create new page element and set the page number.
                lcXmlPage = MyBase.Document.CreateElement("Page")
                lcXmlPage.SetAttribute("Number", lcPageNumber)
                lcIsNewPage = False                            ' Let the program know we are not on a new page.

                ' Initialize page height.
                lcPageHeight = MyBase.Layout.StartPosition
            End If

            ' Create the BLOCK element.
            If lcIsNewSection Then

                ' Create New Element
                lcXmlSection = MyBase.Document.CreateElement("Block")
                lcXmlSection.SetAttribute("Type", "Deductions")
                lcIsNewSection = False

            End If

            ' Create the ITEM element.
            lcXmlItem = MyBase.Document.CreateElement("Item")

            ' Item Title
            lcNode = MyBase.Document.CreateElement("Title")
            lcNode.InnerText = rcCoDedDed("Title").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Abbreviation
            '
            lcNode = MyBase.Document.CreateElement("Abbreviation")
            lcNode.InnerText = rcCoDedDed("Abbreviation").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Id
            '
            lcNode = MyBase.Document.CreateElement("Id")
            lcNode.InnerText = rcCoDedDed("Id").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Append the Item to the Block.
            lcXmlSection.AppendChild(lcXmlItem)

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            '
            ' Determine if the next detail item will exceed the page size.
            '
            If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                'Append the Block to the page and add the page to the Report Data.
                lcXmlPage.AppendChild(lcXmlSection)
                lcReportData.AppendChild(lcXmlPage)

                ' Reset flags.
                lcIsNewPage = True
                lcIsNewSection = True

            End If

        End While

        ' Close the reader.
        rcCoDedDed.Close()

        ' Increment page height
        lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

        ' Place the block, if any, into the page.
        If Not lcIsNewPage Then
            lcXmlPage.AppendChild(lcXmlSection)

            ' Increment page height with header height because the header is displayed with every new section.
            lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
        End If


        ' Only print these tables for a 1099 software.
        If AppState.Session2.SettingsStore.Feature(RenbeTix.Support.cEnum.ProgramFeature.Form_1099_Module) Then

            '/////////////////////////////////////////////////////////////////////////
            '
            ' LOOP FOR Form 1099-MISC
            '
            '/////////////////////////////////////////////////////////////////////////

            ' Initialize the page variables.
            lcIsNewSection = True

            ' Loop through the COMPENSATION TABLE
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp WHERE FormType = 1 ORDER BY ListPosition"
            ' aCoCmp rows are split by FormType into four sections: 1 under 1099-MISC, 4 under
            ' 1099-INT, 2 under 1099-DIV and 8 under 1099-R. The listing follows the order of
            ' these queries, not the FormType values. Rows with any other FormType are not listed.
            Dim rcCoCmpMisc As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

            While (rcCoCmpMisc.Read())

                ' Increment the page number
                If lcIsNewPage Then
                    lcPageNumber += 1

                    ' Create new page element and set the page number.
                    lcXmlPage = MyBase.Document.CreateElement("Page")
                    lcXmlPage.SetAttribute("Number", lcPageNumber)
                    lcIsNewPage = False                            ' Let the program know we are not on a new page.

                    ' Initialize page height.
                    lcPageHeight = MyBase.Layout.StartPosition
                End If

                ' Create the BLOCK element.
                If lcIsNewSection Then

                    ' Create New Element
                    lcXmlSection = MyBase.Document.CreateElement("Block")
                    lcXmlSection.SetAttribute("Type", "Form 1099-MISC Compensations")
                    lcIsNewSection = False

                End If

                ' Create the ITEM element.
                lcXmlItem = MyBase.Document.CreateElement("Item")

                '
                ' Item Title
                '
                lcNode = MyBase.Document.CreateElement("Title")
                lcNode.InnerText = rcCoCmpMisc("Title").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Abbreviation
                '
                lcNode = MyBase.Document.CreateElement("Abbreviation")
                lcNode.InnerText = rcCoCmpMisc("Abbreviation").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Id
                '
                lcNode = MyBase.Document.CreateElement("Id")
                lcNode.InnerText = rcCoCmpMisc("Id").ToString()
                lcXmlItem.AppendChild(lcNode)

                ' Append the Item to the Block.
                lcXmlSection.AppendChild(lcXmlItem)

                ' Increment page height
                lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

                '
                ' Determine if the next detail item will exceed the page size.
                '
                If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                    'Append the Block to the page and add the page to the Report Data.
                    lcXmlPage.AppendChild(lcXmlSection)
                    lcReportData.AppendChild(lcXmlPage)

                    ' Reset flags.
                    lcIsNewPage = True
                    lcIsNewSection = True

                End If

            End While

            ' Close the reader.
            rcCoCmpMisc.Close()

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            ' Place the block, if any, into the page.
            If Not lcIsNewPage Then
                lcXmlPage.AppendChild(lcXmlSection)

                ' Increment page height with header height because the header is displayed with every new section.
                lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
            End If

            '
            ' LOOP FOR Form 1099-INT
            '

            ' Initialize the page variables.
            lcIsNewSection = True

            ' Loop through the COMPENSATION TABLE
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp WHERE FormType = 4 ORDER BY ListPosition"
            Dim rcCoCmpInt As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

            While (rcCoCmpInt.Read())

                ' Increment the page number
                If lcIsNewPage Then
                    lcPageNumber += 1

                    ' Create new page element and set the page number.
                    lcXmlPage = MyBase.Document.CreateElement("Page")
                    lcXmlPage.SetAttribute("Number", lcPageNumber)
                    lcIsNewPage = False                            ' Let the program know we are not on a new page.

                    ' Initialize page height.
                    lcPageHeight = MyBase.Layout.StartPosition
                End If

                ' Create the BLOCK element.
                If lcIsNewSection Then

                    ' Create New Element
                    lcXmlSection = MyBase.Document.CreateElement("Block")
                    lcXmlSection.SetAttribute("Type", "Form 1099-INT Compensations")
                    lcIsNewSection = False

                End If

                ' Create the ITEM element.
                lcXmlItem = MyBase.Document.CreateElement("Item")

                '
                ' Item Title
                '
                lcNode = MyBase.Document.CreateElement("Title")
                lcNode.InnerText = rcCoCmpInt("Title").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Abbreviation
                '
                lcNode = MyBase.Document.CreateElement("Abbreviation")
                lcNode.InnerText = rcCoCmpInt("Abbreviation").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Id
                '
                lcNode = MyBase.Document.CreateElement("Id")
                lcNode.InnerText = rcCoCmpInt("Id").ToString()
                lcXmlItem.AppendChild(lcNode)

                ' Append the Item to the Block.
                lcXmlSection.AppendChild(lcXmlItem)

                ' Increment page height
                lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

                '
                ' Determine if the next detail item will exceed the page size.
                '
                If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                    'Append the Block to the page and add the page to the Report Data.
                    lcXmlPage.AppendChild(lcXmlSection)
                    lcReportData.AppendChild(lcXmlPage)

                    ' Reset flags.
                    lcIsNewPage = True
                    lcIsNewSection = True

                End If

            End While

            ' Close the reader.
            rcCoCmpInt.Close()

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            ' Place the block, if any, into the page.
            If Not lcIsNewPage Then
                lcXmlPage.AppendChild(lcXmlSection)

                ' Increment page height with header height because the header is displayed with every new section.
                lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
            End If

            '
            ' LOOP FOR Form 1099-DIV
            '

            ' Initialize the page variables.
            lcIsNewSection = True

            ' Loop through the COMPENSATION TABLE
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp WHERE FormType = 2 ORDER BY ListPosition"
            Dim rcCoCmpDiv As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

            While (rcCoCmpDiv.Read())

                ' Increment the page number
                If lcIsNewPage Then
                    lcPageNumber += 1

                    ' Create new page element and set the page number.
                    lcXmlPage = MyBase.Document.CreateElement("Page")
                    lcXmlPage.SetAttribute("Number", lcPageNumber)
                    lcIsNewPage = False                            ' Let the program know we are not on a new page.

                    ' Initialize page height.
                    lcPageHeight = MyBase.Layout.StartPosition
                End If

                ' Create the BLOCK element.
                If lcIsNewSection Then

                    ' Create New Element
                    lcXmlSection = MyBase.Document.CreateElement("Block")
                    lcXmlSection.SetAttribute("Type", "Form 1099-DIV Compensations")
                    lcIsNewSection = False

                End If

                ' Create the ITEM element.
                lcXmlItem = MyBase.Document.CreateElement("Item")

                '
                ' Item Title
                '
                lcNode = MyBase.Document.CreateElement("Title")
                lcNode.InnerText = rcCoCmpDiv("Title").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Abbreviation
                '
                lcNode = MyBase.Document.CreateElement("Abbreviation")
                lcNode.InnerText = rcCoCmpDiv("Abbreviation").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Id
                '
                lcNode = MyBase.Document.CreateElement("Id")
                lcNode.InnerText = rcCoCmpDiv("Id").ToString()
                lcXmlItem.AppendChild(lcNode)

                ' Append the Item to the Block.
                lcXmlSection.AppendChild(lcXmlItem)

                ' Increment page height
                lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

                '
                ' Determine if the next detail item will exceed the page size.
                '
                If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                    'Append the Block to the page and add the page to the Report Data.
                    lcXmlPage.AppendChild(lcXmlSection)
                    lcReportData.AppendChild(lcXmlPage)

                    ' Reset flags.
                    lcIsNewPage = True
                    lcIsNewSection = True

                End If

            End While

            ' Close the reader.
            rcCoCmpDiv.Close()

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            ' Place the block, if any, into the page.
            If Not lcIsNewPage Then
                lcXmlPage.AppendChild(lcXmlSection)

                ' Increment page height with header height because the header is displayed with every new section.
                lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
            End If

            '
            ' LOOP FOR Form 1099-R
            '

            ' Initialize the page variables.
            lcIsNewSection = True

            ' Loop through the COMPENSATION TABLE
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoCmp WHERE FormType = 8 ORDER BY ListPosition"
            Dim rcCoCmpR As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

            While (rcCoCmpR.Read())

                ' Increment the page number
                If lcIsNewPage Then
                    lcPageNumber += 1

                    ' Create new page element and set the page number.
                    lcXmlPage = MyBase.Document.CreateElement("Page")
                    lcXmlPage.SetAttribute("Number", lcPageNumber)
                    lcIsNewPage = False                            ' Let the program know we are not on a new page.

                    ' Initialize page height.
                    lcPageHeight = MyBase.Layout.StartPosition
                End If

                ' Create the BLOCK element.
                If lcIsNewSection Then

                    ' Create New Element
                    lcXmlSection = MyBase.Document.CreateElement("Block")
                    lcXmlSection.SetAttribute("Type", "Form 1099-R Compensations")
                    lcIsNewSection = False

                End If

                ' Create the ITEM element.
                lcXmlItem = MyBase.Document.CreateElement("Item")

                '
                ' Item Title
                '
                lcNode = MyBase.Document.CreateElement("Title")
                lcNode.InnerText = rcCoCmpR("Title").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Abbreviation
                '
                lcNode = MyBase.Document.CreateElement("Abbreviation")
                lcNode.InnerText = rcCoCmpR("Abbreviation").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Id
                '
                lcNode = MyBase.Document.CreateElement("Id")
                lcNode.InnerText = rcCoCmpR("Id").ToString()
                lcXmlItem.AppendChild(lcNode)

                ' Append the Item to the Block.
                lcXmlSection.AppendChild(lcXmlItem)

                ' Increment page height
                lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

                '
                ' Determine if the next detail item will exceed the page size.
                '
                If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                    'Append the Block to the page and add the page to the Report Data.
                    lcXmlPage.AppendChild(lcXmlSection)
                    lcReportData.AppendChild(lcXmlPage)

                    ' Reset flags.
                    lcIsNewPage = True
                    lcIsNewSection = True

                End If

            End While

            ' Close the reader.
            rcCoCmpR.Close()

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            ' Place the block, if any, into the page.
            If Not lcIsNewPage Then
                lcXmlPage.AppendChild(lcXmlSection)

                ' Increment page height with header height because the header is displayed with every new section.
                lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
            End If

            '
            ' LOOP FOR Form 1099 TAXES
            '

            ' Initialize the page variables.
            lcIsNewSection = True

            ' Loop through the 1099 TAX TABLE
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = 1 ORDER BY ListPosition"
            ' aCoTax is split the same way as aCoDed. TaxDed = 1 rows are listed as Form 1099
            ' Taxes, and TaxDed = 2 rows in the next section as Form 1099 Deductions.
            Dim rcCoTax As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

            While (rcCoTax.Read())

                ' Increment the page number
                If lcIsNewPage Then
                    lcPageNumber += 1

                    ' Create new page element and set the page number.
                    lcXmlPage = MyBase.Document.CreateElement("Page")
                    lcXmlPage.SetAttribute("Number", lcPageNumber)
                    lcIsNewPage = False                            ' Let the program know we are not on a new page.

                    ' Initialize page height.
                    lcPageHeight = MyBase.Layout.StartPosition
                End If

                ' Create the BLOCK element.
                If lcIsNewSection Then

                    ' Create New Element
                    lcXmlSection = MyBase.Document.CreateElement("Block")
                    lcXmlSection.SetAttribute("Type", "Form 1099 Taxes")
                    lcIsNewSection = False

                End If

                ' Create the ITEM element.
                lcXmlItem = MyBase.Document.CreateElement("Item")

                '
                ' Item Title
                '
                lcNode = MyBase.Document.CreateElement("Title")
                lcNode.InnerText = rcCoTax("Title").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Abbreviation
                '
                lcNode = MyBase.Document.CreateElement("Abbreviation")
                lcNode.InnerText = rcCoTax("Abbreviation").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Id
                '
                lcNode = MyBase.Document.CreateElement("Id")
                lcNode.InnerText = rcCoTax("Id").ToString()
                lcXmlItem.AppendChild(lcNode)

                ' Append the Item to the Block.
                lcXmlSection.AppendChild(lcXmlItem)

                ' Increment page height
                lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

                '
                ' Determine if the next detail item will exceed the page size.
                '
                If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                    'Append the Block to the page and add the page to the Report Data.
                    lcXmlPage.AppendChild(lcXmlSection)
                    lcReportData.AppendChild(lcXmlPage)

                    ' Reset flags.
                    lcIsNewPage = True
                    lcIsNewSection = True

                End If

            End While

            ' Close the reader.
            rcCoTax.Close()

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            ' Place the block, if any, into the page.
            If Not lcIsNewPage Then
                lcXmlPage.AppendChild(lcXmlSection)

                ' Increment page height with header height because the header is displayed with every new section.
                lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
            End If

            '
            ' LOOP FOR Form 1099 DEDUCTIONS
            '

            ' Initialize the page variables.
            lcIsNewSection = True

            ' Loop through the 1099 TAX TABLE (deductions)
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = 2 ORDER BY ListPosition"
            Dim rcCoDeduction As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

            While (rcCoDeduction.Read())

                ' Increment the page number
                If lcIsNewPage Then
                    lcPageNumber += 1

                    ' Create new page element and set the page number.
                    lcXmlPage = MyBase.Document.CreateElement("Page")
                    lcXmlPage.SetAttribute("Number", lcPageNumber)
                    lcIsNewPage = False                            ' Let the program know we are not on a new page.

                    ' Initialize page height.
                    lcPageHeight = MyBase.Layout.StartPosition
                End If

                ' Create the BLOCK element.
                If lcIsNewSection Then

                    ' Create New Element
                    lcXmlSection = MyBase.Document.CreateElement("Block")
                    lcXmlSection.SetAttribute("Type", "Form 1099 Deductions")
                    lcIsNewSection = False

                End If

                ' Create the ITEM element.
                lcXmlItem = MyBase.Document.CreateElement("Item")

                '
                ' Item Title
                '
                lcNode = MyBase.Document.CreateElement("Title")
                lcNode.InnerText = rcCoDeduction("Title").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Abbreviation
                '
                lcNode = MyBase.Document.CreateElement("Abbreviation")
                lcNode.InnerText = rcCoDeduction("Abbreviation").ToString()
                lcXmlItem.AppendChild(lcNode)

                '
                ' Id
                '
                lcNode = MyBase.Document.CreateElement("Id")
                lcNode.InnerText = rcCoDeduction("Id").ToString()
                lcXmlItem.AppendChild(lcNode)

                ' Append the Item to the Block.
                lcXmlSection.AppendChild(lcXmlItem)

                ' Increment page height
                lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

                '
                ' Determine if the next detail item will exceed the page size.
                '
                If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                    'Append the Block to the page and add the page to the Report Data.
                    lcXmlPage.AppendChild(lcXmlSection)
                    lcReportData.AppendChild(lcXmlPage)

                    ' Reset flags.
                    lcIsNewPage = True
                    lcIsNewSection = True

                End If

            End While

            ' Close the reader.
            rcCoDeduction.Close()

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            ' Place the block, if any, into the page.
            If Not lcIsNewPage Then
                lcXmlPage.AppendChild(lcXmlSection)

                ' Increment page height with header height because the header is displayed with every new section.
                lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
            End If

        End If

        '
        ' LOOP FOR CHECKING ACCOUNTS
        '

        ' Initialize the page variables.
        lcIsNewSection = True

        ' Loop through the CHECKING ACCOUNT TABLE
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title FROM aCkAct WHERE RecordType <> 1 ORDER BY ListPosition"
        ' Checking accounts with RecordType 1 are left out of the listing. All other record types
        ' are shown.
        Dim rcCheckingAccount As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        While (rcCheckingAccount.Read())

            ' Increment the page number
            If lcIsNewPage Then
                lcPageNumber += 1

                ' Create new page element and set the page number.
                lcXmlPage = MyBase.Document.CreateElement("Page")
                lcXmlPage.SetAttribute("Number", lcPageNumber)
                lcIsNewPage = False                            ' Let the program know we are not on a new page.

                ' Initialize page height.
                lcPageHeight = MyBase.Layout.StartPosition
            End If

            ' Create the BLOCK element.
            If lcIsNewSection Then

                ' Create New Element
                lcXmlSection = MyBase.Document.CreateElement("Block")
                lcXmlSection.SetAttribute("Type", "Checking Accounts")
                lcIsNewSection = False

            End If

            ' Create the ITEM element.
            lcXmlItem = MyBase.Document.CreateElement("Item")

            ' Item Title
            lcNode = MyBase.Document.CreateElement("Title")
            lcNode.InnerText = rcCheckingAccount("Title").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Abbreviation
            lcNode = MyBase.Document.CreateElement("Abbreviation")
            ' The checking-account query selects no Abbreviation column. The empty node still
            ' gives every Item the same three children, Title, Abbreviation and Id.
            ' ExportDelimitedFile reads all three through SelectSingleNode(...).InnerText, so each
            ' Item needs all of them.
            lcNode.InnerText = ""
            lcXmlItem.AppendChild(lcNode)

            '
            ' Id
            '
            lcNode = MyBase.Document.CreateElement("Id")
            lcNode.InnerText = rcCheckingAccount("Id").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Append the Item to the Block.
            lcXmlSection.AppendChild(lcXmlItem)

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            '
            ' Determine if the next detail item will exceed the page size.
            '
            If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                'Append the Block to the page and add the page to the Report Data.
                lcXmlPage.AppendChild(lcXmlSection)
                lcReportData.AppendChild(lcXmlPage)

                ' Reset flags.
                lcIsNewPage = True
                lcIsNewSection = True

            End If

        End While

        ' Close the reader.
        rcCheckingAccount.Close()

        ' Increment page height
        lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

        ' Place the block, if any, into the page.
        If Not lcIsNewPage Then
            lcXmlPage.AppendChild(lcXmlSection)

            ' Increment page height with header height because the header is displayed with every new section.
            lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
        End If


        '
        ' DEPARTMENTS, JOB CODES, JOB CLASSES, JOB CATEGORIES
        '
        ' Print only if multiple departments are available.
        If Not AppState.RegistrySettings.Feature(RenbeTix.Support.cEnum.ProgramFeature.Multiple_Departments) Then GoTo SkipDepartments

        ' Initialize the page variables.
        lcIsNewSection = True

        ' Loop through the DEPARTMENT TABLE
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aDp ORDER BY ListPosition"
        ' The department feature is read from AppState.RegistrySettings, while the 1099 check
        ' above reads AppState.Session2.SettingsStore. When it is off, the GoTo above skips
        ' departments and all three job tables. It lands on SkipDepartments with whatever page the
        ' checking accounts left open.
        Dim rcDepartment As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        While (rcDepartment.Read())

            ' Increment the page number
            If lcIsNewPage Then
                lcPageNumber += 1

                ' Create new page element and set the page number.
                lcXmlPage = MyBase.Document.CreateElement("Page")
                lcXmlPage.SetAttribute("Number", lcPageNumber)
                lcIsNewPage = False                            ' Let the program know we are not on a new page.

                ' Initialize page height.
                lcPageHeight = MyBase.Layout.StartPosition
            End If

            ' Create the BLOCK element.
            If lcIsNewSection Then

                ' Create New Element
                lcXmlSection = MyBase.Document.CreateElement("Block")
                lcXmlSection.SetAttribute("Type", "Departments")
                lcIsNewSection = False

            End If

            ' Create the ITEM element.
            lcXmlItem = MyBase.Document.CreateElement("Item")

            ' Item Title
            lcNode = MyBase.Document.CreateElement("Title")
            lcNode.InnerText = rcDepartment("Title").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Abbreviation
            '
            lcNode = MyBase.Document.CreateElement("Abbreviation")
            lcNode.InnerText = rcDepartment("Abbreviation").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Id
            '
            lcNode = MyBase.Document.CreateElement("Id")
            lcNode.InnerText = rcDepartment("Id").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Append the Item to the Block.
            lcXmlSection.AppendChild(lcXmlItem)

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            '
            ' Determine if the next detail item will exceed the page size.
            '
            If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                'Append the Block to the page and add the page to the Report Data.
                lcXmlPage.AppendChild(lcXmlSection)
                lcReportData.AppendChild(lcXmlPage)

                ' Reset flags.
                lcIsNewPage = True
                lcIsNewSection = True

            End If

        End While

        ' Close the reader.
        rcDepartment.Close()

        ' Increment page height
        lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

        ' Place the block, if any, into the page.
        If Not lcIsNewPage Then
            lcXmlPage.AppendChild(lcXmlSection)

            ' Increment page height with header height because the header is displayed with every new section.
            lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
        End If


        ' Initialize the page variables.
        lcIsNewSection = True

        ' Loop through the JOB CODE TABLE
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aJ1 ORDER BY ListPosition"
        ' aJ1 rows are listed as Job Codes, aJ2 rows as Job Classes and aJ3 rows as Job
        ' Categories. Each table is read in its own ListPosition order.
        Dim rcJobCode As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        Do While rcJobCode.Read

            ' Increment the page number
            If lcIsNewPage Then
                lcPageNumber += 1

                ' Create new page element and set the page number.
                lcXmlPage = MyBase.Document.CreateElement("Page")
                lcXmlPage.SetAttribute("Number", lcPageNumber)
                lcIsNewPage = False                            ' Let the program know we are not on a new page.

                ' Initialize page height.
                lcPageHeight = MyBase.Layout.StartPosition
            End If

            ' Create the BLOCK element.
            If lcIsNewSection Then

                ' Create New Element
                lcXmlSection = MyBase.Document.CreateElement("Block")
                lcXmlSection.SetAttribute("Type", "Job Codes")
                lcIsNewSection = False

            End If

            ' Create the ITEM element.
            lcXmlItem = MyBase.Document.CreateElement("Item")

            '
            ' Item Title
            '
            lcNode = MyBase.Document.CreateElement("Title")
            lcNode.InnerText = rcJobCode("Title").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Abbreviation
            '
            lcNode = MyBase.Document.CreateElement("Abbreviation")
            lcNode.InnerText = rcJobCode("Abbreviation").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Id
            '
            lcNode = MyBase.Document.CreateElement("Id")
            lcNode.InnerText = rcJobCode("Id").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Append the Item to the Block.
            lcXmlSection.AppendChild(lcXmlItem)

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            '
            ' Determine if the next detail item will exceed the page size.
            '
            If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                'Append the Block to the page and add the page to the Report Data.
                lcXmlPage.AppendChild(lcXmlSection)
                lcReportData.AppendChild(lcXmlPage)

                ' Reset flags.
                lcIsNewPage = True
                lcIsNewSection = True

            End If

        Loop

        ' Close the reader.
        rcJobCode.Close()

        ' Increment page height
        lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

        ' Place the block, if any, into the page.
        If Not lcIsNewPage Then
            lcXmlPage.AppendChild(lcXmlSection)

            ' Increment page height with header height because the header is displayed with every new section.
            lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
        End If


        ' Initialize the page variables.
        lcIsNewSection = True

        ' Loop through the JOB CLASS TABLE
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aJ2 ORDER BY ListPosition"
        Dim rcJobClass As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        Do While rcJobClass.Read

            ' Increment the page number
            If lcIsNewPage Then
                lcPageNumber += 1

                ' Create new page element and set the page number.
                lcXmlPage = MyBase.Document.CreateElement("Page")
                lcXmlPage.SetAttribute("Number", lcPageNumber)
                lcIsNewPage = False                            ' Let the program know we are not on a new page.

                ' Initialize page height.
                lcPageHeight = MyBase.Layout.StartPosition
            End If

            ' Create the BLOCK element.
            If lcIsNewSection Then

                ' Create New Element
                lcXmlSection = MyBase.Document.CreateElement("Block")
                lcXmlSection.SetAttribute("Type", "Job Classes")
                lcIsNewSection = False

            End If

            ' Create the ITEM element.
            lcXmlItem = MyBase.Document.CreateElement("Item")

            '
            ' Item Title
            '
            lcNode = MyBase.Document.CreateElement("Title")
            lcNode.InnerText = rcJobClass("Title").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Abbreviation
            '
            lcNode = MyBase.Document.CreateElement("Abbreviation")
            lcNode.InnerText = rcJobClass("Abbreviation").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Id
            '
            lcNode = MyBase.Document.CreateElement("Id")
            lcNode.InnerText = rcJobClass("Id").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Append the Item to the Block.
            lcXmlSection.AppendChild(lcXmlItem)

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            '
            ' Determine if the next detail item will exceed the page size.
            '
            If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                'Append the Block to the page and add the page to the Report Data.
                lcXmlPage.AppendChild(lcXmlSection)
                lcReportData.AppendChild(lcXmlPage)

                ' Reset flags.
                lcIsNewPage = True
                lcIsNewSection = True

            End If

        Loop

        ' Close the reader.
        rcJobClass.Close()

        ' Increment page height
        lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

        ' Place the block, if any, into the page.
        If Not lcIsNewPage Then
            lcXmlPage.AppendChild(lcXmlSection)

            ' Increment page height with header height because the header is displayed with every new section.
            lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
        End If


        lcIsNewSection = True

        ' Loop through the JOB CATEGORY TABLE
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aJ3 ORDER BY ListPosition"
        Dim rcJobCategory As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        Do While rcJobCategory.Read

            ' Increment the page number
            If lcIsNewPage Then
                lcPageNumber += 1

                ' Create new page element and set the page number.
                lcXmlPage = MyBase.Document.CreateElement("Page")
                lcXmlPage.SetAttribute("Number", lcPageNumber)
                lcIsNewPage = False                            ' Let the program know we are not on a new page.

                ' Initialize page height.
                lcPageHeight = MyBase.Layout.StartPosition
            End If

            ' Create the BLOCK element.
            If lcIsNewSection Then

                ' Create New Element
                lcXmlSection = MyBase.Document.CreateElement("Block")
                lcXmlSection.SetAttribute("Type", "Job Categories")
                lcIsNewSection = False

            End If

            ' Create the ITEM element.
            lcXmlItem = MyBase.Document.CreateElement("Item")

            '
            ' Item Title
            '
            lcNode = MyBase.Document.CreateElement("Title")
            lcNode.InnerText = rcJobCategory("Title").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Abbreviation
            '
            lcNode = MyBase.Document.CreateElement("Abbreviation")
            lcNode.InnerText = rcJobCategory("Abbreviation").ToString()
            lcXmlItem.AppendChild(lcNode)

            '
            ' Id
            '
            lcNode = MyBase.Document.CreateElement("Id")
            lcNode.InnerText = rcJobCategory("Id").ToString()
            lcXmlItem.AppendChild(lcNode)

            ' Append the Item to the Block.
            lcXmlSection.AppendChild(lcXmlItem)

            ' Increment page height
            lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

            '
            ' Determine if the next detail item will exceed the page size.
            '
            If lcPageHeight > MyBase.Layout.UsableHeight - 70 Then

                'Append the Block to the page and add the page to the Report Data.
                lcXmlPage.AppendChild(lcXmlSection)
                lcReportData.AppendChild(lcXmlPage)

                ' Reset flags.
                lcIsNewPage = True
                lcIsNewSection = True

            End If

        Loop

        ' Close the reader.
        rcJobCategory.Close()

        ' Increment page height
        lcPageHeight = lcPageHeight + MyBase.Layout.BodyHeight

        ' Place the block, if any, into the page.
        If Not lcIsNewPage Then
            lcXmlPage.AppendChild(lcXmlSection)

            ' Increment page height with header height because the header is displayed with every new section.
            lcPageHeight = lcPageHeight + MyBase.Layout.HeadingHeight
        End If

' This is reached either by falling through from the job categories or by the GoTo. Either way, an
' open page has not yet been added to ReportData.
SkipDepartments:
        '
        ' Append the Page to the Report Data.
        '
        If Not lcIsNewPage Then
            ' A Page is added to ReportData only when it fills or here. The last, partly filled
            ' page would be dropped without this step. If every query returned no rows, no Page
            ' was ever created, lcIsNewPage is still True, nothing is appended and the page count
            ' stays 0.
            lcReportData.AppendChild(lcXmlPage)
        End If

        '
        ' Append report data to document and set the total page number.
        '
        MyBase.Document.DocumentElement.AppendChild(lcReportData)
        ' Every page opened is attached either when it fills or just above, so this equals the
        ' number of Page elements in ReportData. It is 0 when no section had rows.
        MyBase.LastPage2 = lcPageNumber

    End Sub

#End Region

#Region " Create File "

    '
    ' ExportDelimitedFile
    '
    Friend Sub ExportDelimitedFile() Handles bf_File.ClickCreateFile

        ' Get report file format selected for creating the report file.
        Dim lcMyFile As New RenbeTix.cRpFile(MyBase.Identifier2)

        ' Declare variables.
        Dim lcStreamWriter As System.IO.StreamWriter = Nothing
        ' Writes the Blocks already present in MyBase.Document to the file and in the format held
        ' by cRpFile for this report's Identifier2. It does not rebuild the document, so the file
        ' matches the last build.
        Dim lcDelimiter As String
        Dim lcQuotes As String

        ' Get quotes.
        If lcMyFile.OptionQuotes Then
            ' With OptionQuotes on, every field is wrapped in double quotes, heading fields
            ' included.
            lcQuotes = """"
        Else
            lcQuotes = ""
        End If

        ' Get delimiter type.
        Select Case lcMyFile.Delimiter

            Case RenbeTix.Support.cEnum.RpDelimiter.Tab
                lcDelimiter = vbTab

            Case RenbeTix.Support.cEnum.RpDelimiter.Comma
                lcDelimiter = ","

            Case RenbeTix.Support.cEnum.RpDelimiter.Semi_Colon
                lcDelimiter = ";"

            Case RenbeTix.Support.cEnum.RpDelimiter.Space
                lcDelimiter = " "

            Case Else
                lcDelimiter = ""

        End Select

        ' New StreamWriter(path) creates the file, or overwrites it if it already exists, and
        ' writes UTF-8 text.
        Try

            ' Create the stream.
            lcStreamWriter = New System.IO.StreamWriter(lcMyFile.FileSpec)

            ' Blocks are gathered across all pages in document order. A section split over a page
            ' break yields one Block per page with the same Type. With OptionHeading on, its
            ' heading row is written again at each such break.
            For Each lcXmlPageBlock As System.Xml.XmlNode In MyBase.Document.SelectNodes("//Page/Block")

                '
                ' Section Heading
                If lcMyFile.OptionHeading Then
                    ' The first heading field is the section's Type, standing in the Title column.
                    ' The other two are the fixed captions Abbreviation and Id, matching the field
                    ' order of the item rows below.
                    lcStreamWriter.Write(lcQuotes & lcXmlPageBlock.Attributes("Type").Value & lcQuotes)
                    lcStreamWriter.Write(lcDelimiter)
                    lcStreamWriter.Write(lcQuotes & "Abbreviation" & lcQuotes)
                    lcStreamWriter.Write(lcDelimiter)
                    lcStreamWriter.Write(lcQuotes & "Id" & lcQuotes)
                    lcStreamWriter.WriteLine("")
                End If

                ' Each row holds Title, Abbreviation and Id in that order, separated by the chosen
                ' delimiter.
                For Each lcXmlItem As System.Xml.XmlNode In lcXmlPageBlock.SelectNodes("Item")
                    lcStreamWriter.Write(lcQuotes & lcXmlItem.SelectSingleNode("Title").InnerText & lcQuotes)

                    lcStreamWriter.Write(lcDelimiter)
                    lcStreamWriter.Write(lcQuotes & lcXmlItem.SelectSingleNode("Abbreviation").InnerText & lcQuotes)

                    lcStreamWriter.Write(lcDelimiter)
                    lcStreamWriter.Write(lcQuotes & lcXmlItem.SelectSingleNode("Id").InnerText & lcQuotes)

                    ' WriteLine ends the row with the writer's NewLine string, which is
                    ' Environment.NewLine by default.
                    lcStreamWriter.WriteLine("")
                Next
            Next

            ' Close flushes the buffered rows to the file. The success message follows it, so it
            ' appears only after the whole file has been written.
            lcStreamWriter.Close()
            System.Windows.Forms.MessageBox.Show("The file has been created successfully", "Report File", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)

        Catch ex As System.IO.DirectoryNotFoundException
            ' Raised when a folder in FileSpec does not exist.
            System.Windows.Forms.MessageBox.Show("Could not open the file", "Invalid Path", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

        Catch ex As System.UnauthorizedAccessException
            System.Windows.Forms.MessageBox.Show("Access to the file was denied", "Access Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

        Catch ex As Exception
            ' This general clause is tested after the two above, so those cases keep their own
            ' messages. Any other failure shows the full exception text.
            System.Windows.Forms.MessageBox.Show(ex.ToString)

        Finally
            If lcStreamWriter IsNot Nothing Then lcStreamWriter.Close()

        End Try

    End Sub

#End Region

End Class
End Namespace
