' Draws a state transmittal form from the report XML in PrArgs.RpXML onto PrArgs.Graphics. Print
' picks the layout by page number. Page 1 draws fixed headings, labels and a mailing block, fills
' transmitter, contact, media and summary values from the XmitFormData element, and then lists the
' Company children of Page1 as a five column table. Every other page repeats the headings and
' column titles and lists that page's NRecord elements in the same columns. Neither layout keeps
' state between calls, and each creates and disposes its own pen, brush and fonts, while the table
' text uses the base F_10cpi font.
Option Strict On
Option Explicit On

Imports RenbeTix.Common
Imports System.Xml
Imports System.Drawing.Text

Public Class cPlMM_GA_XmitForm
    Inherits cPrBase

    '*******************************************************************
    'Description:
    '  CLASS NEW
    'Assumptions:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        'Set references
        MyBase.PrArgs = au_PrArgs

        'Any Initializations
        MyBase.Initialize()

    End Sub
    '*******************************************************************
    'Description:
    '
    'Assumptions:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub Print()
        Dim lx_PageNode As XmlNode

        ' This returns the first //PageN element anywhere in the document, or Nothing if none
        ' exists.
        lx_PageNode = MyBase.PrArgs.RpXML.SelectSingleNode("//Page" & MyBase.PrArgs.Page)

        ' Page 1 builds the summary page. Any other number goes to Print_PageX, which selects its
        ' page element again with the same XPath, so for those pages the element must exist.
        If MyBase.PrArgs.Page = 1 Then
            Print_Page1()
        Else
            Print_PageX(lx_PageNode)
        End If
    End Sub
    '*******************************************************************
    'Description:
    '
    'Assumptions:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub Print_Page1()
        ' All four origins start at 0 and are shifted by the constants below.
        Dim lf_DataX As Single, lf_DataY As Single, lf_X As Single, lf_Y As Single
        ' These offsets move the whole first page 25 units left and 13 units up, so both the label
        ' origin and the data origin end at (-25, -13).
        Const lf_x_str As Single = 25, lf_y_str As Single = 13
        Dim lo_Font As Font
        Dim lo_Brush As Brush
        Dim lo_Pen As Pen
        Dim lf_LineHeight As Single
        Dim lf_Vert As Single
        ' The Company children of the first Page1 element. If Page1 is absent, the SelectNodes
        ' call on Nothing throws.
        Dim lx_CompanyNodes As XmlNodeList
        Dim lx_CompanyNode As XmlNode
        Dim ls_Str As String
        Dim lf_PosX As Single, lf_PosY As Single

        'Offset minus the 25/13
        lf_X = lf_X - lf_x_str
        lf_Y = lf_Y - lf_y_str
        lf_DataX = lf_DataX - lf_x_str
        ' The data origin equals the label origin here. A value given the same y offset as its
        ' label (150, 210, 270, 315) therefore shares that label's line.
        lf_DataY = lf_DataY - lf_y_str

        'Initialize pen
        lo_Pen = New Pen(Drawing.Color.Black)

        'Initialize brush to black
        lo_Brush = New SolidBrush(System.Drawing.Color.Black)

        ' Each font change below disposes the previous Font before creating the next, so only one
        ' is alive at a time. The last one is disposed after the With block.
        With MyBase.PrArgs.Graphics

            'Department of Labor
            lo_Font = New Font("Arial", 12, FontStyle.Bold)
            lf_PosX = lf_X + 280
            lf_PosY = lf_Y + 60
            ' With the offset applied, the two 12 point headings land at x 255 and 205, 20 units
            ' apart vertically.
            .DrawString("GEORGIA DEPARTMENT OF LABOR", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Media Heading
            lf_PosX = lf_X + 230
            lf_PosY = lf_Y + 80
            .DrawString("MAGNETIC MEDIA TRANSMITTAL INFORMATION", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Date
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_PosX = lf_X + 380
            lf_PosY = lf_Y + 100
            ' Prints the machine's current date at the time of drawing as month/day/year; the date
            ' is not read from the XML.
            .DrawString(Format(Today, "MM/dd/yyyy"), lo_Font, lo_Brush, lf_PosX, lf_PosY)


            'Transmitter Heading
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_PosX = lf_X + 50
            lf_PosY = lf_Y + 150
            ' Section labels run down x = lf_X + 50, which is 25 after the offset. Their values
            ' start at lf_X + 200, so the two columns are 150 units apart.
            .DrawString("TRANSMITTER:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Contact Heading
            lf_PosX = lf_X + 50
            lf_PosY = lf_Y + 210
            .DrawString("CONTACT:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Media Heading
            lf_PosX = lf_X + 50
            lf_PosY = lf_Y + 270
            .DrawString("MEDIA:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Regular)
            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 270
            ' Sub-labels in regular type sit at x +200, 15 units per line. Their values follow at
            ' +300 for the media lines and at +350 for the summary counts.
            .DrawString("Media Type:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 285
            .DrawString("Test Media:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Summary Heading
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_PosX = lf_X + 50
            lf_PosY = lf_Y + 315
            .DrawString("SUMMARY:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Regular)
            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 315
            .DrawString("Total Employers:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 330
            .DrawString("Total Records:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 345
            .DrawString("Includes N Records:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Mail to
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_PosX = lf_X + 50
            lf_PosY = lf_Y + 375
            .DrawString("MAIL TO:", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Regular)
            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 375
            ' This fixed mailing block is printed as literal text in two columns, at x +200 and
            ' +500, stepping 15 units per line; none of it comes from the XML.
            .DrawString("Georgia Department of Labor", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 390
            .DrawString("Magnetic Media Unit", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 405
            .DrawString("Suite 727A", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 420
            .DrawString("148 Andrew Young International Blvd., N.E.", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 200
            lf_PosY = lf_Y + 435
            .DrawString("Atlanta, Georgia 30303-1751", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 500
            lf_PosY = lf_Y + 375
            .DrawString("Telephone: (404) 232-3265", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 500
            lf_PosY = lf_Y + 390
            .DrawString("Fax: (404) 232-3268", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 500
            lf_PosY = lf_Y + 405
            .DrawString("Email: magneticmedia@dol.state.ga.us", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Column headings: Name, Account, FEIN, Records, Wages
            lo_Font.Dispose()
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_PosX = lf_X + 50
            lf_PosY = lf_Y + 470
            ' Column headings for the company table sit at y +470. The row loop reuses the x
            ' offsets 50, 350, 450, 550 and 650 so each value lines up under its heading.
            .DrawString("Name", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 350
            lf_PosY = lf_Y + 470
            .DrawString("Account", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 450
            lf_PosY = lf_Y + 470
            .DrawString("FEIN", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 550
            lf_PosY = lf_Y + 470
            .DrawString("Records", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 650
            lf_PosY = lf_Y + 470
            .DrawString("Wages", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Line skip For Font size
            lf_LineHeight = .MeasureString("X", MyBase.F_10cpi).Height

            'Name of Transaction Reporter
            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/TransmitterName").InnerText
            ' The transmitter name uses lf_X, while the address lines use lf_DataX. Both are -25,
            ' so all three lines share x 175.
            lf_PosX = lf_X + 200
            lf_PosY = lf_DataY + 150
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            'Street Address
            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/Address").InnerText
            lf_PosX = lf_DataX + 200
            lf_PosY = lf_DataY + 165
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            'City, State Zip 
            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/City").InnerText & ", " & _
                     MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/State").InnerText & " " & _
                     MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/Zip").InnerText
            ' The values are joined as the city, a comma and a space, the state, one space, then
            ' the zip. Any XmitFormData child read on this page must exist, or reading InnerText
            ' throws.
            lf_PosX = lf_DataX + 200
            lf_PosY = lf_DataY + 180
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            'Name of Contact
            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/Contact").InnerText
            lf_PosX = lf_X + 200
            lf_PosY = lf_DataY + 210
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            ' The contact's telephone and email follow at 15 unit steps under the contact name.
            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/Telephone").InnerText
            lf_PosX = lf_X + 200
            lf_PosY = lf_DataY + 225
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/Email").InnerText
            lf_PosX = lf_X + 200
            lf_PosY = lf_DataY + 240
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            'Type of Media
            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/Media").InnerText
            lf_PosX = lf_X + 300
            lf_PosY = lf_DataY + 270
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            'Test Media
            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/TestData").InnerText
            lf_PosX = lf_X + 300
            lf_PosY = lf_DataY + 285
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            'Employer Count
            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/EmployerCount").InnerText
            ' EmployerCount fills the Total Employers line and EmployeeCount fills the Total
            ' Records line, both at x +350.
            lf_PosX = lf_X + 350
            lf_PosY = lf_DataY + 315
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            'Employee Count
            ls_Str = MyBase.PrArgs.RpXML.SelectSingleNode("//XmitFormData/EmployeeCount").InnerText
            lf_PosX = lf_X + 350
            lf_PosY = lf_DataY + 330
            .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            'Includes N Records
            lf_PosX = lf_X + 350
            lf_PosY = lf_DataY + 345
            ' This is always the literal Yes; no XML value decides it.
            .DrawString("Yes", MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

            'Get employer nodes
            lx_CompanyNodes = MyBase.PrArgs.RpXML.SelectSingleNode("//Page1").SelectNodes("Company")

            'Get vertical coordinate
            lf_Vert = lf_DataY + 490

            'Loop thru nodes
            For Each lx_CompanyNode In lx_CompanyNodes
                'Employer Name
                ls_Str = lx_CompanyNode.SelectSingleNode("Name").InnerText
                ' Rows start at lf_DataY + 490 = 477, which is 20 units below the headings. Each
                ' Company needs Name, Account, FEIN, EmCount and Wages children.
                lf_PosX = lf_X + 50
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ls_Str = lx_CompanyNode.SelectSingleNode("Account").InnerText
                lf_PosX = lf_X + 350
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ls_Str = lx_CompanyNode.SelectSingleNode("FEIN").InnerText
                lf_PosX = lf_X + 450
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ls_Str = lx_CompanyNode.SelectSingleNode("EmCount").InnerText
                lf_PosX = lf_X + 550
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ' Wages is drawn left-aligned at the Wages heading, exactly as the XML text reads,
                ' with no number formatting.
                ls_Str = lx_CompanyNode.SelectSingleNode("Wages").InnerText
                lf_PosX = lf_X + 650
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ' Each company adds one F_10cpi line height. With a height of 15, the third
                ' company sits at y 507.
                lf_Vert = lf_Vert + lf_LineHeight
            Next
        End With

        ' Disposes the last font created plus the brush and pen. F_10cpi comes from MyBase and is
        ' not disposed.
        lo_Font.Dispose()
        lo_Brush.Dispose()
        lo_Pen.Dispose()

    End Sub
    '*******************************************************************
    'Description:
    '  This procedure prints the detail portion of page 2
    'Assumptions:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub Print_PageX(ByVal ax_PageNode As XmlNode)
        ' Continuation pages use zero offsets, so every position is absolute: headings at 60 and
        ' 80, column titles at 110 and the first row at 130.
        Dim lf_DataX As Single, lf_DataY As Single, lf_X As Single, lf_Y As Single
        ' With both constants at 0, the additions below leave all four origins at 0.
        Const lf_x_str As Single = 0, lf_y_str As Single = 0
        Dim lo_Font As Font
        Dim lo_Brush As Brush
        Dim lo_Pen As Pen
        Dim lf_LineHeight As Single
        Dim lf_Vert As Single
        Dim lx_NNodes As XmlNodeList, lx_NNode As XmlNode
        Dim ls_Str As String
        Dim lf_PosX As Single, lf_PosY As Single

        'Offset by the 0/0
        lf_X = lf_X + lf_x_str
        lf_Y = lf_Y + lf_y_str
        lf_DataX = lf_DataX + lf_x_str
        lf_DataY = lf_DataY + lf_y_str

        'Initialize pen
        lo_Pen = New Pen(Drawing.Color.Black)

        'Initialize brush to black
        lo_Brush = New SolidBrush(System.Drawing.Color.Black)

        With MyBase.PrArgs.Graphics

            'Department of Labor
            lo_Font = New Font("Arial", 12, FontStyle.Bold)
            ' These are the same headings as on page 1, but drawn from origin 0, so they sit 25
            ' units further right and 13 units lower.
            lf_PosX = lf_X + 280
            lf_PosY = lf_Y + 60
            .DrawString("GEORGIA DEPARTMENT OF LABOR", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Media Heading
            lf_PosX = lf_X + 230
            lf_PosY = lf_Y + 80
            .DrawString("MAGNETIC MEDIA TRANSMITTAL INFORMATION", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Column headings: Name, Account, FEIN, Records, Wages
            lo_Font.Dispose()
            ' This 10 point bold font is the last one created, and it is the one disposed at the
            ' end.
            lo_Font = New Font("Arial", 10, FontStyle.Bold)
            lf_PosX = lf_X + 50
            lf_PosY = lf_Y + 110
            .DrawString("Name", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 350
            lf_PosY = lf_Y + 110
            .DrawString("Account", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 450
            lf_PosY = lf_Y + 110
            .DrawString("FEIN", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 550
            lf_PosY = lf_Y + 110
            .DrawString("Records", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            lf_PosX = lf_X + 650
            lf_PosY = lf_Y + 110
            .DrawString("Wages", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Line skip For Font size
            lf_LineHeight = .MeasureString("X", MyBase.F_10cpi).Height

            'N records of this page
            lx_NNodes = MyBase.PrArgs.RpXML.SelectSingleNode("//Page" & MyBase.PrArgs.Page).SelectNodes("NRecord")

            'Assign vertical
            lf_Vert = lf_DataY + 130

            'Loop thru N record nodes
            For Each lx_NNode In lx_NNodes
                'Company name
                ls_Str = lx_NNode.SelectSingleNode("Name").InnerText
                ' The NRecord list is selected from RpXML with the same //PageN XPath that Print
                ' used; each NRecord needs Name, Account, FEIN, EmCount and Wages, or reading
                ' InnerText throws.
                lf_PosX = lf_X + 50
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ls_Str = lx_NNode.SelectSingleNode("Account").InnerText
                lf_PosX = lf_X + 350
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ls_Str = lx_NNode.SelectSingleNode("FEIN").InnerText
                lf_PosX = lf_X + 450
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ls_Str = lx_NNode.SelectSingleNode("EmCount").InnerText
                lf_PosX = lf_X + 550
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ls_Str = lx_NNode.SelectSingleNode("Wages").InnerText
                lf_PosX = lf_X + 650
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_Vert)

                ' With a line height of 15, row n sits at y 130 + 15n.
                lf_Vert = lf_Vert + lf_LineHeight
            Next
        End With
        ' Only the objects created in this method are disposed; the shared F_10cpi font and the
        ' Graphics are left to their owners.
        lo_Font.Dispose()
        lo_Brush.Dispose()
        lo_Pen.Dispose()
    End Sub

End Class
