' Builds two XML sections for a printed pay check from a PayRecord. BuildCompanySection lists pay
' components in company list order, with hours, rate, current amount and YTD, then a Totals
' element and a separate Fringes list for non-monetary components. BuildPaySummarySection writes
' the check and direct deposit amounts, the period dates and a list of taxes with totals. Both
' methods share AppState.Session2.CompanyFormats.Cmd: each sets CommandText, executes a reader and
' closes it before the command runs again. The fringes pass reuses the component query text set
' earlier in the same call.
#Region "Imports"

Imports System.Math
Imports System.Xml
Imports RenbeTix.Support
Imports System.Data.OleDb
Imports RenbeTix.Time
Imports RenbeTix.Checks

#End Region

Namespace Reports
Partial Friend Class CheckXmlBuilder
    Inherits ReportPrinterBase

#Region "Methods"

    ' Summary:
    '     Generates the Hours section
    '
    ' Parameters:
    '   checkRecord:
    '     Check Record Instance
    '
    ' Returns:
    '     XML Element
    Private Function BuildCompanySection(ByVal checkRecord As PayRecord) As XmlElement

        Dim reader As OleDbDataReader
        Dim found, hasHours, hasPieces, hasSales As Boolean
        Dim totalAmount, totalHours, totalPieces, totalSales, totalYtd As Decimal
        Dim item As PayrollItem
        Dim ytd As ReportFigures
        Dim listElement As XmlElement
        Dim element As XmlElement
        Dim text As String

        ' create section
        Dim section As XmlElement = Document.CreateElement("Section")
        ' HoursMap is copied from the record unchanged for use by whatever renders this section.
        section.SetAttribute("HoursMap", checkRecord.HoursMap)

        ' select all components
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Abbreviation FROM aCoCmp ORDER BY ListPosition"

        ' Assigning Nothing to a Decimal gives zero, so every total starts at 0.
        totalHours = Nothing
        totalPieces = Nothing
        totalSales = Nothing
        totalAmount = Nothing
        totalYtd = Nothing
        ' These flags record which quantity kinds appeared, and they later decide the layout of
        ' the Totals Hours text.
        hasHours = False : hasPieces = False : hasSales = False

        ' create components element
        listElement = Document.CreateElement("Cmps")

        ' Rows arrive in ListPosition order, so Cmps children follow the company list order, not
        ' the order of ComponentYtd.
        reader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        Do While reader.Read

            ' Every YTD entry is checked against each component row; monetary entries are handled
            ' here and non-monetary ones in the Fringes pass below.
            For Each ytd In checkRecord.ComponentYtd

                ' found is reset for each YTD entry so the YTD-only fallback below runs only when
                ' no current item produced an element.
                found = False

                ' VB's And evaluates both operands, so the Id column is read for every YTD entry.
                If ytd.IdCoCmp = CInt(reader("Id")) And Not ytd.NonMonetary Then

                    ' Only the first current item with the same component id and any nonzero
                    ' figure is used, because of the Exit For below.
                    For Each item In checkRecord.Components

                        If item.IdCoCmp = ytd.IdCoCmp Then

                            If ytd.Amount <> 0 Or item.Amount <> 0 Or ytd.Hours <> 0 Or item.Hours <> 0 Then

                                ' found is set even when the element is not appended later, so the
                                ' fallback is skipped in that case too.
                                found = True

                                element = Document.CreateElement("Cmp")
                                element.InnerText = CStr(reader("Abbreviation"))

                                Select Case item.Calculation
                                    Case cEnum.CmpCalculation.Hours : element.SetAttribute("Calc", "Hours")
                                        ' Values smaller in magnitude than one millionth are set
                                        ' to zero before formatting. "0.00####" shows two to six
                                        ' decimals, so 7.5 prints as "7.50" and 7.123456 prints
                                        ' unchanged.
                                        If Abs(item.Hours) < 0.000001D Then item.Hours = 0
                                        element.SetAttribute("Hours", Format(item.Hours, "0.00####"))
                                        If Abs(item.Rate) < 0.000001D Then item.Rate = 0
                                        ' A rate of -9999 prints the text "Job Rates" instead of a
                                        ' number.
                                        If item.Rate = -9999 Then
                                            text = "Job Rates"
                                        Else
                                            text = Format(item.Rate, "0.00####")
                                        End If
                                        element.SetAttribute("Rate", text)
                                        ' The quantity for every calculation kind is held in
                                        ' item.Hours. Here it feeds the hours total, and for
                                        ' Pieces and Sales it feeds their own totals.
                                        totalHours += item.Hours : hasHours = True
                                    Case cEnum.CmpCalculation.Pieces : element.SetAttribute("Calc", "Pieces")
                                        If Abs(item.Hours) < 0.000001D Then item.Hours = 0
                                        element.SetAttribute("Hours", Format(item.Hours, "0.00####"))
                                        If Abs(item.Rate) < 0.000001D Then item.Rate = 0
                                        If item.Rate = -9999 Then
                                            text = "Job Rates"
                                        Else
                                            text = Format(item.Rate, "0.00####")
                                        End If
                                        element.SetAttribute("Rate", text)
                                        totalPieces += item.Hours : hasPieces = True
                                    Case cEnum.CmpCalculation.Sales : element.SetAttribute("Calc", "Sales")
                                        If Abs(item.Hours) < 0.000001D Then item.Hours = 0
                                        element.SetAttribute("Hours", Format(item.Hours, "0.00####"))
                                        If Abs(item.Rate) < 0.000001D Then item.Rate = 0
                                        If item.Rate = -9999 Then
                                            text = "Job Rates"
                                        Else
                                            text = Format(item.Rate, "0.00####")
                                        End If
                                        element.SetAttribute("Rate", text)
                                        totalSales += item.Hours : hasSales = True
                                    ' Components with any other calculation print empty Hours and
                                    ' Rate and add nothing to the quantity totals.
                                    Case Else : element.SetAttribute("Calc", "None")
                                        element.SetAttribute("Hours", "")
                                        element.SetAttribute("Rate", "")
                                End Select

                                element.SetAttribute("Amount", Format(item.Amount, "0.00"))
                                ' The current amount is added to the total whatever the
                                ' calculation kind.
                                totalAmount += item.Amount

                                element.SetAttribute("YTD", Format(ytd.Amount, "0.00"))
                                totalYtd += ytd.Amount

                                ' The element is appended only when the YTD amount or hours are
                                ' nonzero, but its figures have already been added to the totals
                                ' above.
                                If ytd.Amount <> 0 Or ytd.Hours <> 0 Then listElement.AppendChild(element)

                                Exit For

                            End If

                        End If

                    Next

                    ' This is the YTD-only case. A component with YTD activity but no qualifying
                    ' current item still gets a row, with an empty Amount, and its YTD counts
                    ' toward the total.
                    If Not found AndAlso (ytd.Amount <> 0 Or ytd.Hours <> 0) Then

                        found = True

                        element = Document.CreateElement("Cmp")
                        element.InnerText = CStr(reader("Abbreviation"))
                        element.SetAttribute("Calc", "None")
                        element.SetAttribute("Hours", "")
                        element.SetAttribute("Rate", "")
                        element.SetAttribute("Amount", "")

                        element.SetAttribute("YTD", Format(ytd.Amount, "0.00"))
                        totalYtd += ytd.Amount

                        listElement.AppendChild(element)

                    End If

                End If

            Next

        Loop

        ' The reader must be closed before the shared command executes again.
        reader.Close()
        section.AppendChild(listElement)

        element = Document.CreateElement("Totals")
        ' Later checks overwrite earlier ones, so the widest combination of kinds decides the
        ' text. With 40 hours and 1200.5 sales it becomes "40.00/1200.50". If no kind is present,
        ' it stays empty.
        text = ""
        If hasHours Then
            text = Format(totalHours, "0.00####")
        End If
        If hasPieces Then
            text = Format(totalPieces, "0.00####")
        End If
        If hasSales Then
            ' Sales are always shown with exactly two decimals, unlike hours and pieces.
            text = Format(totalSales, "0.00")
        End If
        If hasHours And hasPieces Then
            text = Format(totalHours, "0.00####") + "/" + Format(totalPieces, "0.00####")
        End If
        If hasHours And hasSales Then
            text = Format(totalHours, "0.00####") + "/" + Format(totalSales, "0.00")
        End If
        If hasPieces And hasSales Then
            text = Format(totalPieces, "0.00####") + "/" + Format(totalSales, "0.00")
        End If
        If hasHours And hasPieces And hasSales Then
            text = Format(totalHours, "0.00####") + "/" + Format(totalPieces, "0.00####") + "/" + Format(totalSales, "0.00")
        End If
        element.SetAttribute("Hours", text)
        element.SetAttribute("Amount", Format(totalAmount, "0.00"))
        element.SetAttribute("YTD", Format(totalYtd, "0.00"))
        section.AppendChild(element)


        ' create fringes element
        listElement = Document.CreateElement("Fringes")

        ' This runs the same component query again, since CommandText still holds the text set at
        ' the start of this method.
        reader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        Do While reader.Read

            For Each ytd In checkRecord.ComponentYtd

                ' Only non-monetary YTD entries are considered here. They get no Calc attribute,
                ' add to no totals, and have no YTD-only fallback.
                If ytd.IdCoCmp = CInt(reader("Id")) And ytd.NonMonetary Then

                    For Each item In checkRecord.Components

                        If item.IdCoCmp = ytd.IdCoCmp Then

                            If ytd.Amount <> 0 Or item.Amount <> 0 Or ytd.Hours <> 0 Or item.Hours <> 0 Then

                                element = Document.CreateElement("Cmp")
                                element.InnerText = CStr(reader("Abbreviation"))

                                Select Case item.Calculation
                                    Case cEnum.CmpCalculation.Hours
                                        If Abs(item.Hours) < 0.000001D Then item.Hours = 0
                                        element.SetAttribute("Hours", Format(item.Hours, "0.00####"))
                                        If Abs(item.Rate) < 0.000001D Then item.Rate = 0
                                        If item.Rate = -9999 Then
                                            text = "Job Rates"
                                        Else
                                            text = Format(item.Rate, "0.00####")
                                        End If
                                        element.SetAttribute("Rate", text)
                                    Case cEnum.CmpCalculation.Pieces
                                        If Abs(item.Hours) < 0.000001D Then item.Hours = 0
                                        element.SetAttribute("Hours", Format(item.Hours, "0.00####"))
                                        If Abs(item.Rate) < 0.000001D Then item.Rate = 0
                                        If item.Rate = -9999 Then
                                            text = "Job Rates"
                                        Else
                                            text = Format(item.Rate, "0.00####")
                                        End If
                                        element.SetAttribute("Rate", text)
                                    Case cEnum.CmpCalculation.Sales
                                        If Abs(item.Hours) < 0.000001D Then item.Hours = 0
                                        element.SetAttribute("Hours", Format(item.Hours, "0.00####"))
                                        If Abs(item.Rate) < 0.000001D Then item.Rate = 0
                                        If item.Rate = -9999 Then
                                            text = "Job Rates"
                                        Else
                                            text = Format(item.Rate, "0.00####")
                                        End If
                                        element.SetAttribute("Rate", text)
                                    Case Else
                                        element.SetAttribute("Hours", "")
                                        element.SetAttribute("Rate", "")
                                End Select

                                element.SetAttribute("Amount", Format(item.Amount, "0.00"))

                                element.SetAttribute("YTD", Format(ytd.Amount, "0.00"))

                                ' As above, the element appears only when its YTD amount or hours
                                ' are nonzero.
                                If ytd.Amount <> 0 Or ytd.Hours <> 0 Then listElement.AppendChild(element)

                                Exit For

                            End If

                        End If

                    Next

                End If

            Next

        Loop

        ' Closing here leaves the shared command free for the next section.
        reader.Close()
        section.AppendChild(listElement)

        ' return section
        BuildCompanySection = section

    End Function

    ' Summary:
    '     Generates the Payroll section
    '
    ' Parameters:
    '   checkRecord:
    '     Check Record Instance
    '
    ' Returns:
    '     XML Element
    Private Function BuildPaySummarySection(ByVal checkRecord As PayRecord) As XmlElement

        Dim reader As OleDbDataReader
        Dim found As Boolean
        Dim totalAmount, totalYtd As Decimal
        Dim tax As TaxLine2
        Dim ytdTax As TaxYtd
        Dim taxesElement As XmlElement

        ' create section
        Dim section As XmlElement = Document.CreateElement("Section")

        ' add check amount
        Dim element As XmlElement
        element = Document.CreateElement("CheckAmount")
        ' The printed check carries only the part of net pay not sent by direct deposit. For
        ' example, net 850.00 with 600.00 deposited prints "250.00".
        element.InnerText = Format(checkRecord.NetPay - checkRecord.DDAmount, "0.00")
        section.AppendChild(element)

        ' add direct deposit amount
        element = Document.CreateElement("DirectDeposit")
        element.InnerText = Format(checkRecord.DDAmount, "0.00")
        section.AppendChild(element)

        ' add ending date
        element = Document.CreateElement("EndingDate")
        ' The setting defaults to "0", which CBool turns into False, so the attribute text is
        ' "True" or "False".
        element.SetAttribute("Print", CStr(CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Include Ending", "0"))))
        ' The date uses the company's configured DateFormat rather than a fixed pattern.
        element.InnerText = Format(checkRecord.EndDate, AppState.Session2.CompanyFormats.DateFormat)
        section.AppendChild(element)

        ' add beginning date
        element = Document.CreateElement("BeginningDate")
        element.SetAttribute("Print", CStr(CBool(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Include Beginning", "0"))))
        element.InnerText = Format(checkRecord.BeginDate, AppState.Session2.CompanyFormats.DateFormat)
        section.AppendChild(element)

        ' set total amounts
        totalAmount = Nothing : totalYtd = Nothing

        ' create taxs elements
        taxesElement = Document.CreateElement("Taxs")

        ' This replaces the shared CommandText. Tax rows then come in the tax list order.
        AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Abbreviation, TaxDed FROM aCoTax ORDER BY ListPosition"

        reader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        Do While reader.Read

            For Each ytdTax In checkRecord.TaxYtd

                ' As with components, found limits the YTD-only fallback to taxes with no
                ' qualifying current line.
                found = False

                If ytdTax.IdCoTax = CInt(reader("Id")) Then

                    For Each tax In checkRecord.Taxes

                        If tax.IdCoTax = ytdTax.IdCoTax Then

                            ' A tax line qualifies when its current or YTD amount is nonzero; only
                            ' the first match is used.
                            If ytdTax.Amount <> 0 Or tax.Amount <> 0 Then

                                found = True

                                ' add tax element
                                element = Document.CreateElement("Tax")
                                element.InnerText = CStr(reader("Abbreviation"))

                                element.SetAttribute("Amount", Format(tax.Amount, "0.00"))
                                ' Current amounts go into the Amount total and YTD amounts go into
                                ' the YTD total.
                                totalAmount += tax.Amount

                                element.SetAttribute("YTD", Format(ytdTax.Amount, "0.00"))
                                totalYtd += ytdTax.Amount

                                taxesElement.AppendChild(element)

                                Exit For

                            End If

                        End If

                    Next

                    If Not found Then

                        ' A tax with only YTD activity gets an empty Amount, and only its YTD is
                        ' added to the total.
                        If ytdTax.Amount <> 0 Then

                            found = True

                            ' add tax element
                            element = Document.CreateElement("Tax")
                            element.InnerText = CStr(reader("Abbreviation"))

                            ' add amount
                            element.SetAttribute("Amount", "")

                            ' add ytd amount
                            element.SetAttribute("YTD", Format(ytdTax.Amount, "0.00"))
                            totalYtd += ytdTax.Amount

                            taxesElement.AppendChild(element)

                        End If

                    End If

                End If

            Next

        Loop

        ' The reader is closed before its element list is attached, which frees the shared command
        ' for later use.
        reader.Close()
        section.AppendChild(taxesElement)

        ' add totals
        element = Document.CreateElement("Totals")

        ' add amount
        element.SetAttribute("Amount", Format(totalAmount, "0.00"))

        ' add ytd amount
        element.SetAttribute("YTD", Format(totalYtd, "0.00"))

        ' Totals comes after the tax list, so readers of the XML find it as the last child of the
        ' section.
        section.AppendChild(element)

        ' return section
        BuildPaySummarySection = section

    End Function

#End Region

End Class
End Namespace
