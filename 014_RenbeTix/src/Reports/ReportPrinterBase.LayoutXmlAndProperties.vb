' Writes the page layout section of the report XML and exposes the setters a caller uses to
' configure a report. ResetReport clears the filter, data and sort flags and rebuilds the
' document. It then appends the Layout element and the company element, in that order, and
' restarts page counting at 1. WriteLayoutXml copies fonts, margins and page size from Layout and
' stamps the current date and time; for non-form reports it also adds a title header read from the
' Utilities settings. SetDefaultPrinter is a standalone helper that uses WMI to make a named
' printer the system default.
Namespace Reports
Partial Friend MustInherit Class ReportPrinterBase

    Protected Delegate Sub BeforePrintHandler()

    Protected Sub WriteLayoutXml()
        ' Now is read once, so DateStamp and TimeStamp describe the same instant. DateStamp uses a
        ' fixed yyyy-MM-dd pattern, while TimeStamp follows the current culture's short time
        ' format.
        Dim lo As Date

        Dim loRoot As Xml.XmlElement
        Dim loSub As Xml.XmlElement
        Dim lcValue As String

        ' The Layout element is built detached and attached to the document's root only at the
        ' end, so Document must already have a document element when this runs.
        loRoot = Document.CreateElement("Layout")

        loSub = Document.CreateElement("TitleStyle")
        loSub.InnerText = Layout.TitleStyle
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("IncludePageNumber")
        loSub.InnerText = Layout.IncludePageNumber
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("IncludeDateStamp")
        loSub.InnerText = Layout.IncludeDateStamp
        loRoot.AppendChild(loSub)

        lo = Now
        loSub = Document.CreateElement("DateStamp")
        loSub.InnerText = Format(lo.Date, "yyyy-MM-dd")
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("TimeStamp")
        loSub.InnerText = lo.ToShortTimeString
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("DateFormat")
        loSub.InnerText = Layout.DateFormat
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("PaperSize")
        loSub.InnerText = Layout.PaperSizeKind
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("Landscape")
        ' Landscape is written as True or False. Font styles are converted to text implicitly and
        ' so give their numeric enum value; for example, Bold becomes 1.
        loSub.InnerText = Layout.Landscape.ToString
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("FontName_Title")
        loSub.InnerText = Layout.TitleFont.Name
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("FontSize_Title")
        loSub.InnerText = Layout.TitleFont.Size
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("FontStyle_Title")
        loSub.InnerText = Layout.TitleFont.Style
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("FontName_Heading")
        loSub.InnerText = Layout.HeadingFont.Name
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("FontSize_Heading")
        loSub.InnerText = Layout.HeadingFont.Size.ToString
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("FontStyle_Heading")
        loSub.InnerText = Layout.HeadingFont.Style
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("FontName_Body")
        loSub.InnerText = Layout.BodyFont.Name
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("FontSize_Body")
        loSub.InnerText = Layout.BodyFont.Size.ToString
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("FontStyle_Body")
        loSub.InnerText = Layout.BodyFont.Style
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("LeftMargin")
        ' Form-style reports always get fixed margins of 25 on all four sides and ignore the
        ' Layout margins. Other reports take each margin from Layout.
        If IsForm Then
            lcValue = "25"
        Else
            lcValue = Layout.LeftMargin
        End If
        loSub.InnerText = lcValue
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("RightMargin")
        If IsForm Then
            lcValue = "25"
        Else
            lcValue = Layout.RightMargin
        End If
        loSub.InnerText = lcValue
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("TopMargin")
        If IsForm Then
            lcValue = "25"
        Else
            lcValue = Layout.TopMargin
        End If
        loSub.InnerText = lcValue
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("BottomMargin")
        If IsForm Then
            lcValue = "25"
        Else
            lcValue = Layout.BottomMargin
        End If
        loSub.InnerText = lcValue
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("PageHeight")
        loSub.InnerText = Layout.PageHeight
        loRoot.AppendChild(loSub)

        loSub = Document.CreateElement("PageWidth")
        loSub.InnerText = Layout.PageWidth
        loRoot.AppendChild(loSub)

        ' Only non-form reports get a TitleHeader. Its values are read from the Utilities
        ' settings, with Arial, 10 and 1 passed as the defaults for font name, size and style.
        If IsForm = False Then
            Dim loHeader As Xml.XmlElement
            loHeader = Document.CreateElement("TitleHeader")

            loSub = Document.CreateElement("HeaderEnabled")
            ' The stored text is parsed by CBool and written back as True or False, so "0" gives
            ' False and "1" gives True. Text that is neither a number nor a Boolean word throws
            ' InvalidCastException.
            loSub.InnerText = CStr(CBool(AppState.Session2.SettingsStore.GetSetting("Utilities", "Header Enabled", "0")))
            loHeader.AppendChild(loSub)

            loSub = Document.CreateElement("HeaderText")
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Utilities", "Header Text", "")
            loHeader.AppendChild(loSub)

            loSub = Document.CreateElement("HeaderFontName")
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Utilities", "Header Font Name", "Arial")
            loHeader.AppendChild(loSub)

            loSub = Document.CreateElement("HeaderFontSize")
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Utilities", "Header Font Size", "10")
            loHeader.AppendChild(loSub)

            loSub = Document.CreateElement("HeaderFontStyle")
            loSub.InnerText = AppState.Session2.SettingsStore.GetSetting("Utilities", "Header Font Style", "1")
            loHeader.AppendChild(loSub)

            loRoot.AppendChild(loHeader)
        End If

        Document.DocumentElement.AppendChild(loRoot)
    End Sub

    Protected Sub ResetReport()
        ' The flags are cleared before the XML is rebuilt, so the new document starts unfiltered,
        ' unsorted and without data.
        IsFiltered = False
        HasData2 = False
        IsSorted = False

        BuildReportXml()

        ' WriteLayoutXml appends to Document.DocumentElement, so it runs after BuildReportXml. The
        ' company element is added after the layout.
        WriteLayoutXml()

        AddCompanyElement(False, False)

        ' Page counting restarts at 1 for the rebuilt document.
        LastPage2 = 1
    End Sub

    Public Shared Function SetDefaultPrinter(ByVal lcPrinter As String) As Boolean
        Try
            Dim loPrinter As System.Management.ManagementObject
            Dim loPrinters As System.Management.ManagementObjectCollection
            Dim loSearcher As System.Management.ManagementObjectSearcher
            Dim llRc As Boolean

            llRc = False

            ' Queries all installed printers through WMI. The loop compares each printer's name
            ' property directly against lcPrinter.
            loSearcher = New System.Management.ManagementObjectSearcher("Select * from Win32_Printer")
            Using loSearcher
                loPrinters = loSearcher.Get
                Using loPrinters

                    For Each loPrinter In loPrinters
                        If loPrinter("name").ToString = lcPrinter Then
                            Dim args() As Object
                            args = Nothing
                            ' The WMI SetDefaultPrinter method takes no arguments, so args is
                            ' Nothing. Only the first matching printer is used, and the loop stops
                            ' there.
                            loPrinter.InvokeMethod("SetDefaultPrinter", args)
                            llRc = True
                            Exit For
                        End If
                    Next
                End Using
            End Using

            ' True means only that a printer with that name was found and the WMI method was
            ' invoked. No match returns False, and any exception, such as WMI being unavailable,
            ' is caught and also returns False.
            Return llRc
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public WriteOnly Property Quarter() As Integer
        Set(ByVal value As Integer)
            MaxRows = value
        End Set
    End Property

    ' The reports call cGen.Quarter(date) as Quarter(date), which the property above hides.
    Protected Shared ReadOnly Property Quarter(ByVal ad_Date As Date) As Integer
        Get
            Return RenbeTix.Support.cGen.Quarter(ad_Date)
        End Get
    End Property

    Public WriteOnly Property DateStart() As Date
        Set(ByVal value As Date)
            ' DateStart, DateEnd and DateString are write-only: each just sets its backing member
            ' DateStart2, DateEnd2 or Period.
            DateStart2 = value
        End Set
    End Property

    Public WriteOnly Property DateEnd() As Date
        Set(ByVal value As Date)
            DateEnd2 = value
        End Set
    End Property

    Public WriteOnly Property DateString() As String
        Set(ByVal value As String)
            Period = value
        End Set
    End Property

    Public ReadOnly Property RpXML() As Xml.XmlDocument
        Get
            ' Returns the same document that ResetReport rebuilds, including the Layout element
            ' that WriteLayoutXml adds.
            Return Document
        End Get
    End Property

End Class
End Namespace
