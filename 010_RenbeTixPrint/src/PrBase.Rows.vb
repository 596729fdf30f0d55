Imports System.Xml

''' <summary>
''' The list layout of the reports that have no form of their own (pay dates, totals, summaries,
''' tax and deduction lists, logs, journals, setup lists...): the title block, the report's heading
''' (the Heading elements beside its pages), then the rows the report put under this page's node of
''' the report XML. A row is an element whose values are its attributes and its children that are
''' plain values: they are drawn on one line, spread over the line width, numbers right-aligned
''' (a row whose items name their Line is drawn on as many lines, its heading likewise).
''' An element that holds further rows draws its own values as a heading line, then its rows
''' indented below it. Values that say True or False tell the layout what to include, and attributes
''' that place or class a value (its line, column, quarter, type...) tell it where: neither is drawn.
''' An element marked Include="False" is left out.
''' </summary>
Partial Public Class cPrBase

    ' The share of the line each column takes where the heading defines its columns (a roster's Width).
    Private mf_Widths() As Single
    ' The page has a heading over its columns (a worksheet's, a summary's).
    Private mb_Headed As Boolean

    Protected Sub PrintRows()

        Dim lf_Y As Single
        Dim lx_Page As XmlNode

        If Permission = False Then
            NoPermission(LPos, TPos)
            Exit Sub
        End If

        lf_Y = Header(RowText(Pr.RpXML, "//Company/Name", " "), "", RowText(Pr.RpXML, "//ReportPeriod/Display", "None"))

        ' The reports number their pages either as <Page Number="n">, as <Pagen> or only by order.
        ' A report that writes no pages (an invoice, an address) has its ReportData as its one page.
        lx_Page = Pr.RpXML.SelectSingleNode("//Page[@Number=" & Pr.Page & "]")
        If lx_Page Is Nothing Then lx_Page = Pr.RpXML.SelectSingleNode("//Page" & Pr.Page)
        If lx_Page Is Nothing Then lx_Page = Pr.RpXML.SelectSingleNode("(//ReportData/Page)[" & Pr.Page & "]")
        If lx_Page Is Nothing AndAlso Pr.Page = 1 Then lx_Page = Pr.RpXML.SelectSingleNode("//ReportData")
        If lx_Page Is Nothing Then Exit Sub

        ' The heading written beside the pages (a worksheet's pay date and columns, a retirement plan's
        ' name and account where its HeadingOptions flags say, a recap's tax rates, an export log's name, dates,
        ' status, items and result, its DataHeading) tops each page.
        mf_Widths = Nothing
        mb_Headed = lx_Page.Name <> "ReportData" AndAlso lx_Page.SelectSingleNode("../*[starts-with(name(), 'Head') or name() = 'DataHeading']") IsNot Nothing
        If lx_Page.Name <> "ReportData" Then
            For Each lx_Node As XmlNode In lx_Page.SelectNodes("../CompanyHeading/*[position() > 1 and substring(../HeadingOptions, position(), 1) = '1'] | ../Rates | ../ExportName | ../Include | ../FileStatus | ../ExportedItems | ../Result")
                ' An export log's status and result print after their names.
                If lx_Node.SelectSingleNode("self::FileStatus | self::Result") IsNot Nothing Then PrintRowLine(New List(Of String)({(lx_Node.Name & ": " & String.Join(" ", AttributeValues(lx_Node).Concat({lx_Node.InnerText}).ToArray())).Trim}), LPos, lf_Y, BodyFont) Else PrintRow(lx_Node, LPos, lf_Y)
            Next
            For Each lx_Node As XmlNode In lx_Page.SelectNodes("../*[starts-with(name(), 'Head') or name() = 'DataHeading']")
                PrintHeading(lx_Node, lx_Page, lf_Y)
            Next
        End If

        For Each lx_Node As XmlNode In lx_Page.ChildNodes
            PrintRow(lx_Node, LPos, lf_Y)
        Next

    End Sub

    ''' <summary>
    ''' A heading's own values (a worksheet's pay date) on a line of their own, then its columns
    ''' over the last columns of the page's rows (the rows begin with their name).
    ''' </summary>
    Private Sub PrintHeading(ByVal ax_Heading As XmlNode, ByVal ax_Page As XmlNode, ByRef ab_Y As Single)

        Dim ll_Values As List(Of String) = AttributeValues(ax_Heading)
        Dim ll_Cells As List(Of String) = RowCells(ax_Heading)
        Dim lx_Row As XmlNode = ax_Page.SelectSingleNode("*")
        Dim lx_Items As XmlNodeList = ax_Heading.SelectNodes("Item[Name and Width]")


        ' Column definitions (a roster's): their names head the columns, their widths size them.
        If lx_Items.Count > 0 Then
            Dim lf_Total As Single = 0
            ReDim mf_Widths(lx_Items.Count - 1)
            ll_Cells.Clear()
            For li_Item As Integer = 0 To lx_Items.Count - 1
                ll_Cells.Add(lx_Items(li_Item).SelectSingleNode("Name").InnerText)
                mf_Widths(li_Item) = Val(lx_Items(li_Item).SelectSingleNode("Width").InnerText)
                lf_Total += mf_Widths(li_Item)
            Next
            mf_Widths = Array.ConvertAll(mf_Widths, Function(w) w / lf_Total)
            PrintRowLine(ll_Cells, LPos, ab_Y, HeadFont)
            Exit Sub
        End If
        If HasNestedRows(ax_Heading) OrElse lx_Row Is Nothing Then
            PrintRow(ax_Heading, LPos, ab_Y)
            Exit Sub
        End If
        If ax_Heading.SelectSingleNode("*[@Line > 0]") IsNot Nothing Then
            PrintLines(ax_Heading, LineLabels(lx_Row).Count > 0, LPos, ab_Y, HeadFont)
            Exit Sub
        End If
        ' A heading that is a text (a log's pay date, with its period and counts) is a line of its own, under
        ' the names the report gives its values; the names of the rows' values then head their columns, where
        ' a row holds more than its name and one value (a title and its amount is a labelled value).
        If ax_Heading.SelectSingleNode("*") Is Nothing AndAlso ax_Heading.InnerText <> "" Then
            Dim ll_Names As List(Of String) = RowCells(ax_Heading, True)
            mf_Widths = SharedWidths(ll_Names, ax_Heading.SelectNodes("."), LPos)
            If ll_Cells.Count > 1 Then PrintRowLine(ll_Names, LPos, ab_Y, HeadFont)
            PrintRowLine(ll_Cells, LPos, ab_Y, HeadFont)
            ll_Cells = If(RowCells(lx_Row).Count > 2, RowCells(lx_Row, True), New List(Of String))
        ElseIf ll_Values.Count > 0 AndAlso ll_Cells.Count > ll_Values.Count Then
            PrintRowLine(ll_Values, LPos, ab_Y, HeadFont)
            ll_Cells.RemoveRange(0, ll_Values.Count)
        End If
        Do While ll_Cells.Count < RowCells(lx_Row).Count
            ll_Cells.Insert(0, "")
        Loop
        mf_Widths = SharedWidths(ll_Cells, ax_Page.SelectNodes("*"), LPos)
        If ll_Cells.Exists(Function(c) c <> "") Then PrintRowLine(ll_Cells, LPos, ab_Y, HeadFont)

    End Sub

    Private Sub PrintRow(ByVal ax_Node As XmlNode, ByVal ab_X As Single, ByRef ab_Y As Single)

        ' An item on the line of the one before it is printed with that one.
        If ax_Node.NodeType <> XmlNodeType.Element OrElse IsLeftOut(ax_Node) OrElse ax_Node.SelectSingleNode(ms_SameLine) IsNot Nothing Then Exit Sub

        Dim ll_Cells As List(Of String) = RowCells(ax_Node)
        Dim lx_Next As XmlNode = ax_Node.NextSibling

        Do While lx_Next IsNot Nothing AndAlso lx_Next.SelectSingleNode(ms_SameLine) IsNot Nothing
            ll_Cells.AddRange(RowCells(lx_Next))
            lx_Next = lx_Next.NextSibling
        Loop
        If ax_Node.SelectSingleNode("self::*[Street1 and Street2 and City and State and PostalCode]") IsNot Nothing AndAlso Not HasNestedRows(ax_Node) Then
            PrintAddress(ax_Node, ab_X, ab_Y)
        ElseIf ax_Node.SelectSingleNode("*[@Column][*]") IsNot Nothing Then
            PrintValueLines(ax_Node, ab_X, ab_Y)
        ElseIf HasNestedRows(ax_Node) Then
            If IsLongRow(ll_Cells, ab_X) Then
                PrintNamedValues(ax_Node, ab_X, ab_Y)
            ElseIf ll_Cells.Count > 0 Then
                PrintRowLine(ll_Cells, ab_X, ab_Y, HeadFont)
            End If
            For Each lx_Child As XmlNode In ax_Node.ChildNodes
                If IsNestedRow(lx_Child) Then PrintRow(lx_Child, ab_X + 20, ab_Y)
            Next
        ElseIf ax_Node.SelectSingleNode("*[@Line > 0]") IsNot Nothing Then
            PrintLines(ax_Node, LineLabels(ax_Node).Count > 0, ab_X, ab_Y, BodyFont)
        ElseIf IsLongRow(ll_Cells, ab_X) Then
            PrintNamedValues(ax_Node, ab_X, ab_Y)
        ElseIf ll_Cells.Count > 0 Then
            ' A page's rows (or a record's, or those of a group on the page that is no more than its name and whose
            ' rows hold more than a name and one value: a ledger's section, a pay summary's incomes) with no heading
            ' over them and values no label names: the names the report gives their values head the first of them,
            ' in columns all of them share.
            If Not mb_Headed AndAlso ll_Cells.Count > 1 AndAlso ax_Node.Attributes("Label") Is Nothing AndAlso ax_Node.Attributes("Title") Is Nothing AndAlso (ab_X = LPos OrElse IsLongRow(RowCells(ax_Node.ParentNode), ab_X - 20) OrElse (ab_X = LPos + 20 AndAlso RowCells(ax_Node.ParentNode).Count <= 1 AndAlso ll_Cells.Count > 2)) Then
                Dim ll_Names As List(Of String) = RowCells(ax_Node, True)
                ' A group that gives no values (an export log's items) is named by its rows, each the one of its name among several (Payroll, TaxDeposit): that name leads its names.
                If ab_X > LPos AndAlso RowCells(ax_Node.ParentNode).Count = 0 AndAlso ax_Node.SelectNodes("../" & ax_Node.Name).Count = 1 AndAlso ax_Node.SelectNodes("../*").Count > 1 Then ll_Names.Insert(0, ax_Node.Name) : ll_Cells.Insert(0, "")
                mf_Widths = SharedWidths(ll_Names, ax_Node.SelectNodes("../" & ax_Node.Name), ab_X)
                If (ax_Node.PreviousSibling Is Nothing OrElse ax_Node.PreviousSibling.Name <> ax_Node.Name) AndAlso ll_Names.Exists(Function(c) c <> "") Then PrintRowLine(ll_Names, ab_X, ab_Y, HeadFont)
            End If
            PrintRowLine(ll_Cells, ab_X, ab_Y, BodyFont)
            If Not mb_Headed Then mf_Widths = Nothing
        End If

    End Sub

    ''' <summary>A row with no heading over it and more values than a line holds, or over a dozen.</summary>
    Private Function IsLongRow(ByVal al_Cells As List(Of String), ByVal ab_X As Single) As Boolean
        Return Not mb_Headed AndAlso (al_Cells.Count > 12 OrElse al_Cells.Sum(Function(c) Pr.Graphics.MeasureString(c, BodyFont).Width + 8) > LPos + LineWidth - ab_X)
    End Function

    ''' <summary>
    ''' One set of columns for a heading's cells and the rows under it whose lines have as many: each column
    ''' as wide as its widest value, the first (the rows' name) taking the rest of the line, but for a lone row
    ''' that begins with a figure (an invoice's number, its subtotal), whose values stand under their names (Nothing where they don't fit).
    ''' </summary>
    Private Function SharedWidths(ByVal al_Heading As List(Of String), ByVal ax_Rows As XmlNodeList, ByVal ab_X As Single) As Single()
        Dim lf_Line As Single = LPos + LineWidth - ab_X
        Dim lf_Widths(al_Heading.Count - 1) As Single
        Dim lb_Figure As Boolean = False
        For li_Cell As Integer = 0 To al_Heading.Count - 1
            lf_Widths(li_Cell) = Pr.Graphics.MeasureString(al_Heading(li_Cell), HeadFont).Width + 8
        Next
        For Each lx_Row As XmlNode In ax_Rows
            For Each ll_Cells As List(Of String) In ValueLines(lx_Row)
                If ll_Cells.Count = al_Heading.Count Then
                    lb_Figure = ll_Cells.Count > 0 AndAlso IsNumeric(ll_Cells(0))
                    For li_Cell As Integer = 0 To ll_Cells.Count - 1
                        lf_Widths(li_Cell) = Math.Max(lf_Widths(li_Cell), Pr.Graphics.MeasureString(ll_Cells(li_Cell), BodyFont).Width + 8)
                    Next
                End If
            Next
        Next
        If al_Heading.Count = 0 OrElse lf_Widths.Sum() > lf_Line Then Return Nothing
        If ax_Rows.Count > 1 OrElse Not lb_Figure Then lf_Widths(0) += lf_Line - lf_Widths.Sum()
        Return Array.ConvertAll(lf_Widths, Function(w) w / lf_Line)
    End Function

    ''' <summary>
    ''' A row with no heading over it and more values than a line holds, or than a line shows readably
    ''' (over a dozen: an e-file journal's wage and total records; an employee's setup): its drawn attributes, then each
    ''' value after its name, in even columns over as many lines as it takes, so each prints whole. A row
    ''' whose values are all attributes (a payroll record's item) gives its text, then each attribute after its name.
    ''' </summary>
    Private Sub PrintNamedValues(ByVal ax_Node As XmlNode, ByVal ab_X As Single, ByRef ab_Y As Single)

        Dim ll_Cells As List(Of String) = AttributeValues(ax_Node)
        Dim ll_Names As List(Of String) = RowCells(ax_Node, True)

        If ax_Node.SelectSingleNode("*") Is Nothing Then ll_Cells = RowCells(ax_Node).Select(Function(c, i) If(ll_Names(i) = "", c, ll_Names(i) & ": " & c)).ToList()

        For Each lx_Child As XmlNode In ax_Node.SelectNodes("*[not(*)]")
            If lx_Child.InnerText.Trim <> "" AndAlso Not IsSwitch(lx_Child.InnerText) AndAlso Not IsLeftOut(lx_Child) Then ll_Cells.Add(lx_Child.Name & ": " & lx_Child.InnerText.Trim)
        Next
        ' A value wider than half the line (a payroll record's Inc_Flags) stands on a line of its own, after the others.
        Dim ll_Wide As List(Of String) = ll_Cells.FindAll(Function(c) Pr.Graphics.MeasureString(c, BodyFont).Width + 8 > (LPos + LineWidth - ab_X) / 2)
        ll_Cells.RemoveAll(Function(c) ll_Wide.Contains(c))
        Dim li_Columns As Integer = Math.Max(1, CInt(Math.Floor((LPos + LineWidth - ab_X) / ll_Cells.DefaultIfEmpty("").Max(Function(c) Pr.Graphics.MeasureString(c, BodyFont).Width + 8))))
        Do While ll_Cells.Count Mod li_Columns <> 0
            ll_Cells.Add("")
        Loop
        For li_Cell As Integer = 0 To ll_Cells.Count - 1 Step li_Columns
            PrintRowLine(ll_Cells.GetRange(li_Cell, li_Columns), ab_X, ab_Y, BodyFont)
        Next
        For Each ls_Wide As String In ll_Wide
            PrintRowLine(New List(Of String)({ls_Wide}), ab_X, ab_Y, BodyFont)
        Next

    End Sub

    ''' <summary>
    ''' A row or heading laid out on several lines (its items' Line, the report's LinesPerRow): a line
    ''' for each, beginning with the row's label for that line where the rows have labels (a name, then
    ''' its address lines), then the items of that line.
    ''' </summary>
    Private Sub PrintLines(ByVal ax_Node As XmlNode, ByVal ab_Labels As Boolean, ByVal ab_X As Single, ByRef ab_Y As Single, ByVal af_Font As Font)

        Dim ll_Labels As List(Of String) = LineLabels(ax_Node)
        Dim li_Lines As Integer = 0
        Dim li_Columns As Integer = 0

        ' Every line has as many columns as the fullest, so the lines' columns stand one under the other.
        Do While ax_Node.SelectSingleNode("*[@Line = " & li_Lines & "]") IsNot Nothing
            li_Columns = Math.Max(li_Columns, ax_Node.SelectNodes("*[@Line = " & li_Lines & "]").Count)
            li_Lines += 1
        Loop
        For li_Line As Integer = 0 To li_Lines - 1
            Dim ll_Cells As New List(Of String)
            If ab_Labels Then ll_Cells.Add(If(li_Line < ll_Labels.Count, ll_Labels(li_Line), ""))
            For Each lx_Item As XmlNode In ax_Node.SelectNodes("*[@Line = " & li_Line & "]")
                ll_Cells.Add(lx_Item.InnerText)
            Next
            Do While ll_Cells.Count < li_Columns + If(ab_Labels, 1, 0)
                ll_Cells.Add("")
            Loop
            PrintRowLine(ll_Cells, ab_X, ab_Y, af_Font)
        Next

    End Sub

    ''' <summary>The values of a row that stand beside its lined-up items (a name, address lines).</summary>
    Private Shared Function LineLabels(ByVal ax_Node As XmlNode) As List(Of String)
        Dim ll_Labels As List(Of String) = RowCells(ax_Node)
        Dim li_Items As Integer = ax_Node.SelectNodes("*[@Line]").Count
        ll_Labels.RemoveRange(ll_Labels.Count - li_Items, li_Items)
        Return ll_Labels
    End Function

    ''' <summary>
    ''' A row whose columns hold several values each (a combined report's day, month, quarter and year
    ''' amounts): a line for each value, the value's name (D, M, Q, Y) and the row's label for that line
    ''' (its attributes, in order), then that value of each column, as the report's file export writes them.
    ''' </summary>
    Private Sub PrintValueLines(ByVal ax_Node As XmlNode, ByVal ab_X As Single, ByRef ab_Y As Single)

        For Each ll_Cells As List(Of String) In ValueLines(ax_Node)
            PrintRowLine(ll_Cells, ab_X, ab_Y, BodyFont)
        Next
        ab_Y += BodyFont.Height * 0.7F

    End Sub

    ''' <summary>The cells of each line a row prints: its value lines where its columns hold several values, else its one line.</summary>
    Private Shared Function ValueLines(ByVal ax_Node As XmlNode) As List(Of List(Of String))

        Dim lx_Values As XmlNode = ax_Node.SelectSingleNode("*[@Column][*]")
        Dim ll_Lines As New List(Of List(Of String))

        If lx_Values Is Nothing Then ll_Lines.Add(RowCells(ax_Node))
        For li_Line As Integer = 0 To If(lx_Values Is Nothing, 0, lx_Values.ChildNodes.Count) - 1
            Dim ll_Cells As New List(Of String)
            ll_Cells.Add((lx_Values.ChildNodes(li_Line).Name & "  " & If(li_Line < ax_Node.Attributes.Count, ax_Node.Attributes(li_Line).Value, "")).Trim)
            For Each lx_Column As XmlNode In ax_Node.SelectNodes("*[@Column > 0]")
                ll_Cells.Add(If(li_Line < lx_Column.ChildNodes.Count, lx_Column.ChildNodes(li_Line).InnerText, ""))
            Next
            ll_Lines.Add(ll_Cells)
        Next
        Return ll_Lines

    End Function

    ''' <summary>
    ''' An address (an invoice's bureau or client): its name, its street and city lines as an
    ''' envelope shows them, then its other values (telephone, e-mail...), one a line.
    ''' </summary>
    Private Sub PrintAddress(ByVal ax_Node As XmlNode, ByVal ab_X As Single, ByRef ab_Y As Single)

        Dim ll_Lines As New List(Of String)
        Dim ls_Parts() As String = {"Name", "Street1", "Street2", "City", "State", "PostalCode", "IncludeCountry", "Country"}

        If ax_Node.SelectSingleNode("Name") IsNot Nothing Then ll_Lines.Add(ax_Node.SelectSingleNode("Name").InnerText)
        ll_Lines.AddRange(New cPrAddress(ax_Node).Lines)
        For Each lx_Child As XmlNode In ax_Node.SelectNodes("*")
            If Array.IndexOf(ls_Parts, lx_Child.Name) < 0 AndAlso Not IsSwitch(lx_Child.InnerText) Then ll_Lines.Add(lx_Child.InnerText)
        Next
        For Each ls_Line As String In ll_Lines
            If ls_Line IsNot Nothing AndAlso ls_Line.Trim <> "" Then
                Pr.Graphics.DrawString(ls_Line, BodyFont, BodyBrush, ab_X, ab_Y)
                ab_Y += BodyFont.Height
            End If
        Next

    End Sub

    ''' <summary>
    ''' The values of a row: the text of an element that holds no elements (after its attributes where
    ''' one is its Label or Title, an EFTPS journal's "Filer ID:", a 1099 journal's "Rent:"), its attributes,
    ''' then the values of its children that are no rows (a child holding only attributes, such as a
    ''' column heading, gives them as one value; one holding only switches, an export log's area Money Manager
    ''' writes no counts for, gives none). With ab_Names, the names the report gives those values
    ''' (a quarter's value its quarter: Q1).
    ''' </summary>
    Private Shared Function RowCells(ByVal ax_Node As XmlNode, Optional ByVal ab_Names As Boolean = False) As List(Of String)
        Dim ll_Cells As New List(Of String)
        ll_Cells.AddRange(AttributeValues(ax_Node, ab_Names))
        If ax_Node.SelectSingleNode("*") Is Nothing AndAlso ax_Node.InnerText <> "" AndAlso Not IsSwitch(ax_Node.InnerText) Then ll_Cells.Insert(If(ax_Node.Attributes("Label") Is Nothing AndAlso ax_Node.Attributes("Title") Is Nothing, 0, ll_Cells.Count), If(ab_Names, "", ax_Node.InnerText))
        For Each lx_Child As XmlNode In ax_Node.ChildNodes
            If lx_Child.NodeType = XmlNodeType.Element AndAlso Not IsNestedRow(lx_Child) AndAlso Not IsLeftOut(lx_Child) Then
                If lx_Child.InnerText = "" AndAlso lx_Child.Attributes.Count > 0 Then
                    If lx_Child.Attributes.Cast(Of XmlAttribute)().Any(Function(a) Not IsSwitch(a.Value)) Then ll_Cells.Add(If(ab_Names, lx_Child.Name, String.Join(" ", AttributeValues(lx_Child).ToArray())))
                ElseIf Not IsSwitch(lx_Child.InnerText) Then
                    ll_Cells.Add(If(ab_Names, If(CType(lx_Child, XmlElement).GetAttribute("Quarter") <> "", "Q" & CType(lx_Child, XmlElement).GetAttribute("Quarter"), lx_Child.Name), lx_Child.InnerText))
                End If
            End If
        Next
        ' A row's kind of a word (a billing line's Payroll, Report, Employee) leads it where its other values are all figures and dates.
        Dim ls_Kind As String = CType(ax_Node, XmlElement).GetAttribute("Type")
        If ls_Kind <> "" AndAlso Not IsNumeric(ls_Kind) AndAlso Not ls_Kind.Contains(" ") AndAlso ll_Cells.Count > 0 AndAlso If(ab_Names, RowCells(ax_Node), ll_Cells).TrueForAll(Function(c) IsNumeric(c) OrElse IsDate(c)) Then ll_Cells.Insert(0, If(ab_Names, "Type", ls_Kind))
        Return ll_Cells
    End Function

    Private Shared Function IsLeftOut(ByVal ax_Node As XmlNode) As Boolean
        Return CType(ax_Node, XmlElement).GetAttribute("Include") = "False"
    End Function

    Private Shared Function IsSwitch(ByVal as_Value As String) As Boolean
        Return as_Value = "True" OrElse as_Value = "False"
    End Function

    Private Shared ReadOnly ms_PlaceAttributes() As String = {"Type", "Line", "Column", "Col", "Col1", "Col2", "Quarter", "Side", "Gap", "Indent", "Space", "X", "Y", "Count", "Level", "HoursMap"}

    ' An item whose column (Col1) is past the one of the item before it, itself past the first column
    ' (a journal's amounts, three to a line), stands on that item's line.
    Private Const ms_SameLine As String = "self::*[@Col1 > preceding-sibling::*[1]/@Col1 and preceding-sibling::*[1]/@Col1 > 0]"

    ''' <summary>
    ''' The attribute values that are drawn: all but the True/False switches, the places and the counts
    ''' of columns (a place or class that is a text of words, a register's "Payroll Check", is drawn). With ab_Names
    ''' their names, but none for a column's number standing as a name (an import log's col0, col1).
    ''' </summary>
    Private Shared Function AttributeValues(ByVal ax_Node As XmlNode, Optional ByVal ab_Names As Boolean = False) As List(Of String)
        Dim ll_Values As New List(Of String)
        For Each lx_Attribute As XmlAttribute In ax_Node.Attributes
            If Not IsSwitch(lx_Attribute.Value) AndAlso (Array.IndexOf(ms_PlaceAttributes, lx_Attribute.Name) < 0 OrElse lx_Attribute.Value.Contains(" ")) Then ll_Values.Add(If(ab_Names, If(Char.IsDigit(lx_Attribute.Name.Last()) AndAlso Array.IndexOf(ms_PlaceAttributes, StrConv(lx_Attribute.Name.TrimEnd("0123456789".ToCharArray()), VbStrConv.ProperCase)) >= 0, "", lx_Attribute.Name), lx_Attribute.Value))
        Next
        Return ll_Values
    End Function

    ''' <summary>A child that is a row of its own: it holds elements, or a text with attributes (an income with its hours and amount).</summary>
    Private Shared Function IsNestedRow(ByVal ax_Node As XmlNode) As Boolean
        If ax_Node.NodeType <> XmlNodeType.Element Then Return False
        Return ax_Node.SelectSingleNode("*") IsNot Nothing OrElse (ax_Node.InnerText <> "" AndAlso AttributeValues(ax_Node).Count > 0)
    End Function

    Private Shared Function HasNestedRows(ByVal ax_Node As XmlNode) As Boolean
        For Each lx_Child As XmlNode In ax_Node.ChildNodes
            If IsNestedRow(lx_Child) Then Return True
        Next
        Return False
    End Function

    Private Sub PrintRowLine(ByVal al_Cells As List(Of String), ByVal ab_X As Single, ByRef ab_Y As Single, ByVal af_Font As Font)

        Dim lf_Line As Single = LPos + LineWidth - ab_X
        Dim lf_Widths(al_Cells.Count - 1) As Single
        Dim lf_Need As Single = 0
        Dim lf_X As Single = ab_X
        Dim ls_Text As String

        ' Columns are even while every value fits one; a row with a longer value (an import log's
        ' message) that fits the line gives it the room the shorter values leave.
        For li_Cell As Integer = 0 To al_Cells.Count - 1
            lf_Widths(li_Cell) = Pr.Graphics.MeasureString(al_Cells(li_Cell), af_Font).Width + 8
            lf_Need += lf_Widths(li_Cell)
        Next
        Dim lb_Even As Boolean = lf_Need > lf_Line OrElse Array.TrueForAll(lf_Widths, Function(w) w <= lf_Line / al_Cells.Count)
        For li_Cell As Integer = 0 To al_Cells.Count - 1
            If lb_Even Then lf_Widths(li_Cell) = lf_Line / al_Cells.Count Else lf_Widths(li_Cell) += (lf_Line - lf_Need) / al_Cells.Count
        Next
        If mf_Widths IsNot Nothing AndAlso mf_Widths.Length = al_Cells.Count Then lf_Widths = Array.ConvertAll(mf_Widths, Function(w) w * lf_Line)

        For li_Cell As Integer = 0 To al_Cells.Count - 1
            ls_Text = ReduceDataToFitSize(al_Cells(li_Cell), lf_Widths(li_Cell) - 4, af_Font)
            If IsNumeric(ls_Text) Then
                Pr.Graphics.DrawString(ls_Text, af_Font, BodyBrush, lf_X + lf_Widths(li_Cell) - 4 - Pr.Graphics.MeasureString(ls_Text, af_Font).Width, ab_Y)
            Else
                Pr.Graphics.DrawString(ls_Text, af_Font, BodyBrush, lf_X, ab_Y)
            End If
            lf_X += lf_Widths(li_Cell)
        Next
        ab_Y += af_Font.Height

    End Sub

    ''' <summary>
    ''' Amounts a report writes as the database sums them (800, 64.8), made to print as amounts (800.00, 64.80).
    ''' </summary>
    Protected Sub FormatAmounts(ByVal as_Path As String)
        For Each lx_Amount As XmlNode In Pr.RpXML.SelectNodes(as_Path)
            If IsNumeric(lx_Amount.InnerText) Then lx_Amount.InnerText = Format(CDec(lx_Amount.InnerText), "0.00")
        Next
    End Sub

    Private Shared Function RowText(ByVal ax_Xml As XmlNode, ByVal as_Path As String, ByVal as_Missing As String) As String
        Dim lx_Node As XmlNode = ax_Xml.SelectSingleNode(as_Path)
        If lx_Node Is Nothing Then Return as_Missing
        Return lx_Node.InnerText
    End Function

End Class
