' Holds the shared state that report printers build on: report identity and filters, a date range,
' page, offset and zoom settings, display and selection forms, and a PrintDocument used for
' printing. The protected constructor gives these fields their starting values, creates the print
' document, records its printer name as the default, reads a flag from the current session user
' and attaches the page handler. A derived report therefore starts from a known state before any
' printing begins.
Imports RenbeTix
Imports RenbeTix.Support.cEnum

Namespace Reports
    Partial Friend MustInherit Class ReportPrinterBase

#Region "Declarations"
        ' Properties:
        Protected Sequence As Integer
        Protected Identifier2 As RpIdentifier
        Protected Filter As Integer
        Protected ReportTitle As String
        Protected Filter2 As String
        Protected State2 As String
        Protected IdRef As Integer

        Protected IsForm As Boolean
        Protected IsAlternate As Boolean
        Protected AllowFormOffsets As Boolean
        Protected AllowPrintOptions As Boolean
        Protected AllowPreaddressed As Boolean
        Protected HelpTopic As String
        Protected CanChangeLayout As Boolean

        Protected Document As System.Xml.XmlDocument
        ' Local Private Variables
        Protected Document2 As System.Drawing.Printing.PrintDocument
        Protected DefaultPrinterName As String

        Protected IsLandscape As Boolean
        Protected IsPreview As Boolean
        Protected FormAsWorksheet As Boolean
        Protected HasDatesSet As Boolean
        Protected HasPrinterSet As Boolean
        Protected AllowableDates2 As RpAllowableDates
        Protected DefaultDates2 As RpDefaultDates
        Protected DateStart2 As Date
        Protected DateEnd2 As Date
        Protected Period As String
        Protected MaxRows As Integer
        Protected IsModified As Boolean
        Protected PrintLabelRequested As Boolean
        Protected IsSaved As Boolean
        Protected Notes As String


        Protected ChangeOrientation As Integer
        Protected CurrentPage As Integer
        Protected FirstPageNumber As Integer
        Protected MarginRight As Integer
        Protected LastPage2 As Integer

        Protected StartPage As Integer

        Protected IsLocked As Boolean
        Protected OffsetX As Single
        Protected OffsetY As Single
        Protected OffsetX2 As Single
        Protected LineSpacing As Single
        Protected ZoomPercent As Integer

        Protected IsBusy As Boolean
        Protected Layout As cRxLayout
        Protected IsPrintPending As Boolean

        Protected WithEvents bf_Display As RenbeTix.frmRxDisplay
        Protected IsFiltered As Boolean
        Protected HasData2 As Boolean
        Protected IsSorted As Boolean
        Protected IsGrouped As Boolean
        Protected IsEnabled As Boolean
        Protected IsPageNumbered As Boolean
        Protected ShowHeader As Boolean
        Protected NextEnabled As Boolean
        Protected ShowLogo As Boolean
        Protected PreviousEnabled As Boolean

        Protected WithEvents EmSelect As RenbeTix.frmRxEmSel
        Protected WithEvents RcSelect As RenbeTix.frmRxRcSel
        Protected Items As List(Of cListItem)
        Protected SelectedIndex As Integer
        Protected IsInitialized As Boolean
        Protected IsPrinted As Boolean
        Protected IsClosing As Boolean

        Protected AddupType As AddupCalculator.PyAddupType

        ' Events
        Protected Event ReadyToPrint As BeforePrintHandler

#End Region

        ''' <summary>
        ''' Only derived classes can call this constructor, and it runs before their own constructor
        ''' bodies. Fields not assigned here keep their type defaults, so ReportTitle and Document
        ''' are Nothing, and IsLandscape, HasDatesSet and HasPrinterSet are False.
        ''' </summary>
        Protected Sub New()
            ' Clean up properties:
            Filter = 0
            Filter2 = ""
            State2 = "**"
            IdRef = 0
            IsForm = False
            IsAlternate = False

            ' These permission flags start True, while most other Boolean flags in this
            ' constructor start False, so derived reports must clear them to withhold the matching
            ' options.
            AllowFormOffsets = True
            AllowPrintOptions = True

            AllowPreaddressed = True

            HelpTopic = "RpReports"
            CanChangeLayout = False

            FormAsWorksheet = False
            ' Both ends of the range start at today, so until a derived report changes them the
            ' range covers a single day, for example today to today.
            DateStart2 = Today
            DateEnd2 = Today

            '----------------------------------------
            Period = "2009"
            MaxRows = 5
            IsSaved = False
            '----------------------------------------
            ChangeOrientation = 0
            ' Page and layout values start at neutral settings: the first page is 1, offsets and
            ' line spacing are zero, and zoom is 100 percent.
            StartPage = 1
            IsLocked = False
            OffsetX = 0
            OffsetY = 0
            OffsetX2 = 0
            LineSpacing = 0
            ZoomPercent = 100
            '----------------------------------------
            IsBusy = False
            IsPrintPending = False
            IsFiltered = False
            HasData2 = False
            IsSorted = False
            IsGrouped = False
            IsEnabled = False
            ' Page numbering is on by default, while header, logo and the next/previous enabled
            ' flags start off.
            IsPageNumbered = True

            ShowHeader = False
            NextEnabled = False
            ShowLogo = False
            PreviousEnabled = False
            '----------------------------------------
            Items = New List(Of cListItem)
            IsInitialized = False
            IsPrinted = False
            IsClosing = False

            ' For the printers
            Document2 = New System.Drawing.Printing.PrintDocument
            ' A freshly created PrintDocument's settings name the system default printer, so this
            ' captures that name before any code selects a different printer.
            DefaultPrinterName = Document2.PrinterSettings.PrinterName

            IsModified = False

            ' Reads the Setting for this user.
            PrintLabelRequested = AppState.Session.User.Setting_ShowPrinterDialog
            ' Attached once per instance, after the user setting has been read, so every page the
            ' print document produces is routed to PrintPage.
            AddHandler Document2.PrintPage, AddressOf PrintPage
        End Sub


    End Class

End Namespace
