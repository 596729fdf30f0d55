' Holds one printed report's page layout: title, heading, body and optional header fonts with
' their cached heights, paper kind, source, orientation, copies and margins, plus derived page
' size, usable area and first-line position. The keyed constructor loads the aRpLayout row
' matching identifier, state and reference through the session's shared command; when none
' matches, it falls back to the first identifier-1 row and flags the layout as default while
' keeping the requested key. The header flag and header font come from the settings store rather
' than the row, and the date format comes from the company settings. Page size, usable area and
' start position are computed once at the end of construction, so later property changes leave
' them as they were, while BreakPosition is recomputed on each read. Save writes the current
' values back to the row for the kept key, inserting one when none exists.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Reports.AppState.Session2
Namespace RenbeTix
Public Class cRxLayout

#Region " Member Variables "

    ''' <summary>
    ''' Identifier, state and reference together pick the aRpLayout row; only the keyed constructor
    ''' sets them, and Save writes to that key even when the values came from the default row.
    ''' </summary>
    Private mae_Identifier As Support.cEnum.RpIdentifier
    Private ms_State As String
    Private mi_IdRef As Integer

    ''' <summary>
    ''' Becomes True only when the default loader runs, that is, when no row matched the requested
    ''' key.
    ''' </summary>
    Private mblnDefaultLayout As Boolean = False

    Private meTitleStyle As Support.cEnum.RpTitleStyle
    Private ms_DateFormat As String
    Private mblnIncludeDateStamp As Boolean
    Private mblnIncludePageNumber As Boolean

    Private mf_StartPosition As Single 'the distance from top of page for first item

    Private mfontTitle As Font
    ''' <summary>
    ''' Each font's Height is cached next to it at load time; setting a font through its property
    ''' leaves the cached height unchanged, so callers set both.
    ''' </summary>
    Private mi_TitleHeight As Integer
    Private mfontHeading As Font
    Private mi_HeadingHeight As Integer
    Private mfontBody As Font
    Private mi_BodyHeight As Integer
    ''' <summary>
    ''' Taken from the settings store, not from the layout row, and never written by Save.
    ''' </summary>
    Private mblnHeaderEnabled As Boolean
    Private mfontHeader As Font
    Private mi_HeaderHeight As Integer

    Private me_PaperSizeKind As System.Drawing.Printing.PaperKind
    Private mi_PaperSourceKind As Integer
    Private ms_PaperSourceName As String
    Private mblnLandscape As Boolean
    Private mi_Copies As Integer

    Private mi_LeftMargin As Integer
    Private mi_RightMargin As Integer
    Private mi_TopMargin As Integer
    Private mi_BottomMargin As Integer

    ''' <summary>
    ''' Page and usable sizes are filled only by the keyed constructor; with the parameterless
    ''' constructor they stay 0.
    ''' </summary>
    Private mf_PageHeight As Single
    Private mf_PageWidth As Single
    Private mf_UsableHeight As Single
    Private mf_UsableWidth As Single

    ''' <summary>
    ''' Space kept above the bottom margin when BreakPosition is worked out; it is 50 unless
    ''' BottomBuffer is set.
    ''' </summary>
    Private mf_BottomBuffer As Single = 50

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Leaves every field at its default: fonts are Nothing and sizes and margins are 0. Save
    ''' therefore needs the three fonts set first, and BreakPosition returns 0 - 0 - 50 = -50 until
    ''' the page height is set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Loads the layout for the given key, or the default one, then derives page size, usable area
    ''' and start position from the loaded values. Errors from the query or from converting a column
    ''' pass to the caller after the reader is closed.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As Support.cEnum.RpIdentifier, ByVal as_State As String, ByVal ai_IdRef As Integer)
        Dim lodr_Layout As OleDbDataReader = Nothing

        mae_Identifier = ae_Identifier
        ms_State = as_State
        mi_IdRef = ai_IdRef

        Try
            'give them what they ask for.. or not!
            CompanyFormats.Cmd.CommandText = "SELECT * " & _
                                "FROM aRpLayout " & _
                                "WHERE Identifier = " & CInt(ae_Identifier) & _
                                " AND State = ? AND IdRef = " & ai_IdRef
            ' OleDb binds ? placeholders by position, so the "@State" name is not matched against
            ' anything; a Nothing state is sent as an empty string, the same value Save stores.
            CompanyFormats.Cmd.Parameters.Clear()
            CompanyFormats.Cmd.Parameters.AddWithValue("@State", If(as_State, String.Empty))
            ' Fallback font name used when the settings store has no header font name.
            Const kls_HeaderFont As String = "Arial"

            'fetch record
            lodr_Layout = CompanyFormats.Cmd.ExecuteReader
            ' Cleared once the reader is open, so the default query, which reuses this command and
            ' has no placeholder, runs with no leftover parameter.
            CompanyFormats.Cmd.Parameters.Clear()
            If lodr_Layout.HasRows Then
                ' Only the first matching row is used.
                lodr_Layout.Read()

                ' Column values are converted implicitly; a null in any column read here makes the
                ' conversion throw, and the Finally block still closes the reader.
                meTitleStyle = lodr_Layout.Item("TitleStyle")
                ' The date format comes from the company settings, not from the row, and Save does
                ' not write it.
                ms_DateFormat = CompanyFormats.DateFormat
                mblnIncludeDateStamp = lodr_Layout.Item("IncludeDateStamp")
                mblnIncludePageNumber = lodr_Layout.Item("IncludePageNumber")

                Dim ls_FontName As String
                Dim lf_FontSize As Single
                Dim le_FontStyle As FontStyle

                ls_FontName = lodr_Layout.Item("TitleFontName")
                lf_FontSize = lodr_Layout.Item("TitleFontSize")
                le_FontStyle = lodr_Layout.Item("TitleFontStyle")
                mfontTitle = New Font(ls_FontName, lf_FontSize, le_FontStyle)
                ' This height counts three times in the start position worked out below.
                mi_TitleHeight = mfontTitle.Height

                mblnHeaderEnabled = SettingsStore.GetSetting("Utilities", "Header Enabled", "0") '- can be configured in Utility menu set-up
                ' When off, mfontHeader stays Nothing and mi_HeaderHeight stays 0.
                If mblnHeaderEnabled Then
                    '- if the user does not want to include a header this could save them
                    '   height if the objects on the page are close to the top
                    ls_FontName = SettingsStore.GetSetting("Utilities", "Header Font Name", kls_HeaderFont)
                    lf_FontSize = SettingsStore.GetSetting("Utilities", "Header Font Size", "10")
                    le_FontStyle = SettingsStore.GetSetting("Utilities", "Header Font Style", "1")
                    ' The stored size and style are converted implicitly to Single and FontStyle,
                    ' so a stored value that cannot be converted throws here.
                    mfontHeader = New Font(ls_FontName, lf_FontSize, le_FontStyle)
                    mi_HeaderHeight = mfontHeader.Height
                End If

                ls_FontName = lodr_Layout.Item("HeadingFontName")
                lf_FontSize = lodr_Layout.Item("HeadingFontSize")
                le_FontStyle = lodr_Layout.Item("HeadingFontStyle")
                mfontHeading = New Font(ls_FontName, lf_FontSize, le_FontStyle)
                mi_HeadingHeight = mfontHeading.Height

                ls_FontName = lodr_Layout.Item("BodyFontName")
                lf_FontSize = lodr_Layout.Item("BodyFontSize")
                le_FontStyle = lodr_Layout.Item("BodyFontStyle")
                mfontBody = New Font(ls_FontName, lf_FontSize, le_FontStyle)
                mi_BodyHeight = mfontBody.Height

                me_PaperSizeKind = lodr_Layout.Item("PaperSizeKind")
                mi_PaperSourceKind = lodr_Layout.Item("PaperSourceKind")
                ms_PaperSourceName = lodr_Layout.Item("PaperSourceName")
                mblnLandscape = lodr_Layout.Item("Landscape")
                mi_Copies = lodr_Layout.Item("Copies")

                mi_LeftMargin = lodr_Layout.Item("LeftMargin")
                mi_TopMargin = lodr_Layout.Item("TopMargin")
                mi_RightMargin = lodr_Layout.Item("RightMargin")
                mi_BottomMargin = lodr_Layout.Item("BottomMargin")

            Else

                'if no record present, then generate a default 'layout'
                lodr_Layout.Close()
                ' The reader is closed first because the default loader runs a new query on the
                ' same shared command. The requested key is kept, so a later Save creates a row
                ' for it rather than changing the identifier-1 row.
                Call mGet_Default_Layout()
            End If

            '* set up for ease of use
            If me_PaperSizeKind = Drawing.Printing.PaperKind.Legal Then
                ' Legal is the only kind with its own size, 1400 tall against 1100 for every other
                ' PaperKind, custom ones included; Landscape swaps height and width.
                If mblnLandscape Then
                    mf_PageHeight = 850
                    mf_PageWidth = 1400
                Else
                    mf_PageHeight = 1400
                    mf_PageWidth = 850
                End If
            Else
                If mblnLandscape Then
                    mf_PageHeight = 850
                    mf_PageWidth = 1100
                Else
                    mf_PageHeight = 1100
                    mf_PageWidth = 850
                End If
            End If
            ' Example: portrait, not Legal, with top and bottom margins of 50 gives 1100 - 50 - 50
            ' = 1000. If the default loader found no row, the margins are 0 and the usable size
            ' equals the page size.
            mf_UsableHeight = mf_PageHeight - mi_TopMargin - mi_BottomMargin
            mf_UsableWidth = mf_PageWidth - mi_LeftMargin - mi_RightMargin

            If mblnHeaderEnabled Then
                ' Example: with the header on, a top margin of 50, a header height of 16 and a
                ' title height of 20 give 50 + 16 + 15 + 60 + 10 = 151 before the title-style case
                ' below.
                mf_StartPosition = CSng(mi_TopMargin) + mi_HeaderHeight + 15 + (mi_TitleHeight * 3) + 10
            Else
                ' Example: with the header off, a top margin of 50 and a title height of 20 give
                ' 50 + 60 + 10 = 120. Title style BankLines3 then adds 20, for 140.
                mf_StartPosition = CSng(mi_TopMargin) + (mi_TitleHeight * 3) + 10
            End If

            ' Styles not listed add nothing, the same as the two PayoffConf styles.
            Select Case Me.meTitleStyle
                Case Support.cEnum.RpTitleStyle.BankLines
                    mf_StartPosition = mf_StartPosition + 10
                Case Support.cEnum.RpTitleStyle.BankBullets
                    mf_StartPosition = mf_StartPosition + 10
                Case Support.cEnum.RpTitleStyle.BankLines3
                    mf_StartPosition = mf_StartPosition + 20
                Case Support.cEnum.RpTitleStyle.Invoice01
                    mf_StartPosition = mf_StartPosition + 10
                Case Support.cEnum.RpTitleStyle.Credit01
                    mf_StartPosition = mf_StartPosition + 10
                Case Support.cEnum.RpTitleStyle.Credit03
                    mf_StartPosition = mf_StartPosition + 20
                Case Support.cEnum.RpTitleStyle.PayoffConf01
                    mf_StartPosition = mf_StartPosition + 0
                Case Support.cEnum.RpTitleStyle.PayoffConf02
                    mf_StartPosition = mf_StartPosition + 0
                Case Support.cEnum.RpTitleStyle.SalesReceipt
                    mf_StartPosition = mf_StartPosition + 12
            End Select

        Finally
            ' When a row was found, the reader is still open here. In the default case it was
            ' already closed, so the IsClosed check keeps it from being closed twice.
            If lodr_Layout IsNot Nothing AndAlso lodr_Layout.IsClosed = False Then lodr_Layout.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first Identifier 1 row and ignores state and IdRef. IsDefault is set first, so it
    ''' stays True even when no row is found. When no row is found, fonts stay Nothing. A failed
    ''' query or an unreadable column is passed on to the caller.
    ''' </summary>
    Private Sub mGet_Default_Layout()
        Dim lodr_Layout As OleDbDataReader = Nothing
        mblnDefaultLayout = True

        Try
            ' Filters on identifier only and has no ? placeholder, so it relies on the constructor
            ' having cleared the command's parameters before calling.
            CompanyFormats.Cmd.CommandText = "SELECT * " & _
                                "FROM aRpLayout " & _
                                "WHERE (Identifier = " & CInt(1) & ") "

            lodr_Layout = CompanyFormats.Cmd.ExecuteReader

            Const kls_HeaderFont As String = "Arial"


            'fetch record
            If lodr_Layout.HasRows Then
                ' The query has no ORDER BY, so when several identifier-1 rows exist, which one
                ' comes first is left to the database.
                lodr_Layout.Read()

                meTitleStyle = lodr_Layout.Item("TitleStyle")
                ms_DateFormat = CompanyFormats.DateFormat
                mblnIncludeDateStamp = lodr_Layout.Item("IncludeDateStamp")
                mblnIncludePageNumber = lodr_Layout.Item("IncludePageNumber")

                Dim ls_FontName As String
                Dim lf_FontSize As Single
                Dim le_FontStyle As FontStyle

                ls_FontName = lodr_Layout.Item("TitleFontName")
                lf_FontSize = lodr_Layout.Item("TitleFontSize")
                le_FontStyle = lodr_Layout.Item("TitleFontStyle")
                mfontTitle = New Font(ls_FontName, lf_FontSize, le_FontStyle)
                mi_TitleHeight = mfontTitle.Height

                mblnHeaderEnabled = SettingsStore.GetSetting("Utilities", "Header Enabled", "0") '- can be configured in Utility menu set-up
                If mblnHeaderEnabled Then
                    '- if the user does not want to include a header this could save them
                    '   height if the objects on the page are close to the top
                    ls_FontName = SettingsStore.GetSetting("Utilities", "Header Font Name", kls_HeaderFont)
                    lf_FontSize = SettingsStore.GetSetting("Utilities", "Header Font Size", "10")
                    le_FontStyle = SettingsStore.GetSetting("Utilities", "Header Font Style", "1")
                    mfontHeader = New Font(ls_FontName, lf_FontSize, le_FontStyle)
                    mi_HeaderHeight = mfontHeader.Height
                End If

                ls_FontName = lodr_Layout.Item("HeadingFontName")
                lf_FontSize = lodr_Layout.Item("HeadingFontSize")
                le_FontStyle = lodr_Layout.Item("HeadingFontStyle")
                mfontHeading = New Font(ls_FontName, lf_FontSize, le_FontStyle)
                mi_HeadingHeight = mfontHeading.Height

                ls_FontName = lodr_Layout.Item("BodyFontName")
                lf_FontSize = lodr_Layout.Item("BodyFontSize")
                le_FontStyle = lodr_Layout.Item("BodyFontStyle")
                mfontBody = New Font(ls_FontName, lf_FontSize, le_FontStyle)
                mi_BodyHeight = mfontBody.Height

                me_PaperSizeKind = lodr_Layout.Item("PaperSizeKind")
                mi_PaperSourceKind = lodr_Layout.Item("PaperSourceKind")
                ms_PaperSourceName = lodr_Layout.Item("PaperSourceName")
                mblnLandscape = lodr_Layout.Item("Landscape")
                mi_Copies = lodr_Layout.Item("Copies")

                mi_LeftMargin = lodr_Layout.Item("LeftMargin")
                mi_TopMargin = lodr_Layout.Item("TopMargin")
                mi_RightMargin = lodr_Layout.Item("RightMargin")
                mi_BottomMargin = lodr_Layout.Item("BottomMargin")

                ' Closed here on success; the Finally check then skips it.
                lodr_Layout.Close()
            End If

        Catch
            ' A failed query or a column that can't be read is passed on, as in the constructor,
            ' instead of leaving the layout with no fonts and zero margins.
            Throw

        Finally
            ' This also runs when the error is passed on.
            If lodr_Layout IsNot Nothing AndAlso lodr_Layout.IsClosed = False Then lodr_Layout.Close()
        End Try

    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Writes every loaded or set value to the row for this object's key through a data adapter
    ''' whose insert and update commands the command builder generates from the select. The title,
    ''' heading and body fonts must be set, and the date format and header settings are not stored.
    ''' </summary>
    Public Sub Save()
        With CompanyFormats.Cmd
            .CommandText = "SELECT TOP 1 * FROM aRpLayout " & _
                    "WHERE Identifier = " & CInt(mae_Identifier) & " AND State = ? AND IdRef = " & mi_IdRef
            ' Parameters are cleared before the State value is added, so ones left from an earlier
            ' use cannot shift the ? binding.
            .Parameters.Clear()
            .Parameters.AddWithValue("@State", If(ms_State, String.Empty))

            Dim ldap As New OleDbDataAdapter
            ldap.SelectCommand = CompanyFormats.Cmd
            ' The builder derives its INSERT and UPDATE statements from the SELECT on this shared
            ' command, so CommandText must stay unchanged until Update runs.
            Dim lodcb As New OleDbCommandBuilder(ldap)

            Dim ldtbl As New DataTable
            ldap.Fill(ldtbl)

            Dim lblnInsert As Boolean
            Dim ldrow As DataRow
            ' When no row exists for the key, which includes after a default load, a new row is
            ' built; otherwise the existing row is overwritten in place.
            If ldtbl.Rows.Count = 0 Then
                ldrow = ldtbl.NewRow()
                lblnInsert = True
            Else
                ldrow = ldtbl.Rows(0)
                lblnInsert = False
            End If
            ' Enum values are stored as their underlying numbers, which is the form the
            ' constructor converts back.
            ldrow.Item("Identifier") = mae_Identifier
            ldrow.Item("State") = If(ms_State, String.Empty)
            ldrow.Item("IdRef") = mi_IdRef
            ldrow.Item("TitleStyle") = meTitleStyle
            ldrow.Item("IncludeDateStamp") = mblnIncludeDateStamp
            ldrow.Item("IncludePageNumber") = mblnIncludePageNumber

            ' Only the name, size and style of each font are kept, matching the three arguments
            ' the loaders pass to New Font.
            ldrow.Item("TitleFontName") = mfontTitle.Name
            ldrow.Item("TitleFontSize") = mfontTitle.Size
            ldrow.Item("TitleFontStyle") = mfontTitle.Style

            ldrow.Item("HeadingFontName") = mfontHeading.Name
            ldrow.Item("HeadingFontSize") = mfontHeading.Size
            ldrow.Item("HeadingFontStyle") = mfontHeading.Style

            ldrow.Item("BodyFontName") = mfontBody.Name
            ldrow.Item("BodyFontSize") = mfontBody.Size
            ldrow.Item("BodyFontStyle") = mfontBody.Style

            ldrow.Item("PaperSizeKind") = me_PaperSizeKind
            ldrow.Item("PaperSourceKind") = mi_PaperSourceKind
            ldrow.Item("PaperSourceName") = ms_PaperSourceName
            ldrow.Item("Landscape") = mblnLandscape
            ldrow.Item("Copies") = mi_Copies

            ldrow.Item("LeftMargin") = mi_LeftMargin
            ldrow.Item("TopMargin") = mi_TopMargin
            ldrow.Item("RightMargin") = mi_RightMargin
            ldrow.Item("BottomMargin") = mi_BottomMargin

            ' A new row joins the table only after every column is filled; Update then sends a
            ' single INSERT or UPDATE.
            If lblnInsert Then ldtbl.Rows.Add(ldrow)
            ldap.Update(ldtbl)
            ' Leaves the shared command with no parameters for the next query that uses it.
            .Parameters.Clear()
        End With

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' The session's company settings and settings store, which the file's Imports of
    ''' Reports.AppState.Session2 (a property, not a type) was meant to bring in.
    ''' </summary>
    Private Shared ReadOnly Property CompanyFormats() As RenbeTix.Company.cCo
        Get
            Return AppState.Session2.CompanyFormats
        End Get
    End Property

    ''' <summary>
    ''' Supplies the header flag and header font settings to the constructor and the default loader.
    ''' </summary>
    Private Shared ReadOnly Property SettingsStore() As RenbeTix.Common.cProgram
        Get
            Return AppState.Session2.SettingsStore
        End Get
    End Property

    Public ReadOnly Property RpIdentifier() As Support.cEnum.RpIdentifier
        Get
            Return mae_Identifier
        End Get
    End Property

    ''' <summary>
    ''' Lets callers tell a stored layout from a fallback; nothing changes it after construction.
    ''' </summary>
    Public ReadOnly Property IsDefault() As Boolean
        Get
            Return mblnDefaultLayout
        End Get
    End Property

    Public Property TitleStyle() As Support.cEnum.RpTitleStyle
        Get
            Return meTitleStyle
        End Get
        Set(ByVal Value As Support.cEnum.RpTitleStyle)
            meTitleStyle = Value
        End Set
    End Property


    Public Property DateFormat() As String
        Get
            Return ms_DateFormat
        End Get
        Set(ByVal Value As String)
            ms_DateFormat = Value
        End Set
    End Property

    Public Property IncludePageNumber() As Boolean
        Get
            Return mblnIncludePageNumber
        End Get
        Set(ByVal Value As Boolean)
            mblnIncludePageNumber = Value
        End Set
    End Property

    Public Property IncludeDateStamp() As Boolean
        Get
            Return mblnIncludeDateStamp
        End Get
        Set(ByVal Value As Boolean)
            mblnIncludeDateStamp = Value
        End Set
    End Property

    ''' <summary>
    ''' Set once by the constructor. Changing the margins, title font or title style later does not
    ''' recompute it, so a caller that changes them updates this too.
    ''' </summary>
    Public Property StartPosition() As Single
        Get
            Return mf_StartPosition
        End Get
        Set(ByVal Value As Single)
            mf_StartPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' Raising it moves BreakPosition up by the same amount.
    ''' </summary>
    Public WriteOnly Property BottomBuffer() As Single 'If the report has footers, you may want to make this number larger
        Set(ByVal Value As Single)
            mf_BottomBuffer = Value
        End Set
    End Property


    Public ReadOnly Property BreakPosition() As Single
        Get
            ' Recomputed on every read. Example: a page height of 1100, a bottom margin of 50 and
            ' the default buffer of 50 give 1100 - 50 - 50 = 1000.
            Return mf_PageHeight - mi_BottomMargin - mf_BottomBuffer
        End Get
    End Property

    ''' <summary>
    ''' Setting a new font does not update TitleHeight or StartPosition.
    ''' </summary>
    Public Property TitleFont() As Font
        Get
            Return mfontTitle
        End Get
        Set(ByVal Value As Font)
            mfontTitle = Value
        End Set
    End Property

    Public Property TitleHeight() As Integer
        Get
            Return mi_TitleHeight
        End Get
        Set(ByVal Value As Integer)
            mi_TitleHeight = Value
        End Set
    End Property

    Public Property HeadingFont() As Font
        Get
            Return mfontHeading
        End Get
        Set(ByVal Value As Font)
            mfontHeading = Value
        End Set
    End Property

    Public Property HeadingHeight() As Integer
        Get
            Return mi_HeadingHeight
        End Get
        Set(ByVal Value As Integer)
            mi_HeadingHeight = Value
        End Set
    End Property

    Public Property BodyFont() As Font
        Get
            Return mfontBody
        End Get
        Set(ByVal Value As Font)
            mfontBody = Value
        End Set
    End Property

    Public Property BodyHeight() As Integer
        Get
            Return mi_BodyHeight
        End Get
        Set(ByVal Value As Integer)
            mi_BodyHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing the paper kind or Landscape after construction leaves PageHeight, PageWidth and the
    ''' usable sizes as they were; Save still stores the new values.
    ''' </summary>
    Public Property PaperSizeKind() As System.Drawing.Printing.PaperKind
        Get
            Return me_PaperSizeKind
        End Get
        Set(ByVal Value As System.Drawing.Printing.PaperKind)
            me_PaperSizeKind = Value
        End Set
    End Property

    Public Property PaperSourceKind() As Integer
        Get
            Return mi_PaperSourceKind
        End Get
        Set(ByVal Value As Integer)
            mi_PaperSourceKind = Value
        End Set
    End Property

    Public Property PaperSourceName() As String
        Get
            Return ms_PaperSourceName
        End Get
        Set(ByVal Value As String)
            ms_PaperSourceName = Value
        End Set
    End Property

    Public Property Landscape() As Boolean
        Get
            Return mblnLandscape
        End Get
        Set(ByVal Value As Boolean)
            mblnLandscape = Value
        End Set
    End Property

    Public Property Copies() As Integer
        Get
            Return mi_Copies
        End Get
        Set(ByVal Value As Integer)
            mi_Copies = Value
        End Set
    End Property

    ''' <summary>
    ''' Margins set here are saved by Save but do not change UsableHeight, UsableWidth or
    ''' StartPosition; only BreakPosition picks up a new BottomMargin.
    ''' </summary>
    Public Property LeftMargin() As Integer
        Get
            Return mi_LeftMargin
        End Get
        Set(ByVal Value As Integer)
            mi_LeftMargin = Value
        End Set
    End Property

    Public Property RightMargin() As Integer
        Get
            Return mi_RightMargin
        End Get
        Set(ByVal Value As Integer)
            mi_RightMargin = Value
        End Set
    End Property

    Public Property TopMargin() As Integer
        Get
            Return mi_TopMargin
        End Get
        Set(ByVal Value As Integer)
            mi_TopMargin = Value
        End Set
    End Property

    Public Property BottomMargin() As Integer
        Get
            Return mi_BottomMargin
        End Get
        Set(ByVal Value As Integer)
            mi_BottomMargin = Value
        End Set
    End Property

    Public Property PageHeight() As Single
        Get
            Return mf_PageHeight
        End Get
        Set(ByVal Value As Single)
            mf_PageHeight = Value
        End Set
    End Property

    Public Property PageWidth() As Single
        Get
            Return mf_PageWidth
        End Get
        Set(ByVal Value As Single)
            mf_PageWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Derived in the constructor; the setter lets a caller keep it in step after changing the page
    ''' or the margins.
    ''' </summary>
    Public Property UsableHeight() As Single
        Get
            Return mf_UsableHeight
        End Get
        Set(ByVal Value As Single)
            mf_UsableHeight = Value
        End Set
    End Property

    Public Property UsableWidth() As Single
        Get
            Return mf_UsableWidth
        End Get
        Set(ByVal Value As Single)
            mf_UsableWidth = Value
        End Set
    End Property


#End Region

End Class
End Namespace
