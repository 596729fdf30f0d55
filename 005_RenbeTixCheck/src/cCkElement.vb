' Holds one placeable element of a check layout: its database key, its IdCkBlock value, its
' element type and its X and Y position, plus display defaults for drawing it. Each constructor
' sets the identity fields first and then calls InitializeValues. InitializeValues picks width,
' height, border, back color, alignment, title and preview text from the element type, and takes
' the title from the shared TitleAsString lookup. Only Id, IdCkBlock, Identifier, XPosition and
' YPosition are read from or written to the aCkElement table. Save inserts when Id is 0, updates
' otherwise and then reads back the generated key; Delete removes the row by Id. The display
' values are never stored; they are rebuilt from the type each time an instance is constructed.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

Imports RenbeTix.Support

''' <summary>
'''   Represents an element of a check or deposit slip.
''' </summary>
Public Class cCkElement

#Region " Member Variables "

   ''' <summary>
   ''' Zero means the element has no row yet. Save uses this to choose insert over update, then
   ''' replaces it with the generated key after inserting, so later Save and Delete calls act on
   ''' that row.
   ''' </summary>
   Private mi_Id As Integer              'Temporary Identifier
   ''' <summary>
   ''' Every constructor sets this to Exists. Nothing inside the class reads it, so any other value
   ''' comes only from callers through the Status property. It is not written to the table.
   ''' </summary>
   Private me_Status As cEnum.Status
   ''' <summary>
   ''' Not a table column: the loading constructor resets it to 0, and afterward only the Index
   ''' property changes it.
   ''' </summary>
   Private mi_Index As Integer
   ''' <summary>
   ''' Value written to and read from the IdCkBlock column. Nothing here checks that it refers to an
   ''' existing row.
   ''' </summary>
   Private mi_IdCkBlock As Integer
   ''' <summary>
   ''' Element type, stored in the Identifier column. It drives every display value chosen in
   ''' InitializeValues and every title from TitleAsString.
   ''' </summary>
   Private me_Identifier As cEnum.CkElement
   ''' <summary>
   ''' The two position fields map to the XPosition and YPosition columns and are exposed as X and
   ''' Y. No range is enforced, so any integer the caller sets is saved as given.
   ''' </summary>
   Private mi_XPosition As Integer
   Private mi_YPosition As Integer
   ''' <summary>
   ''' The display fields from here through the back color are filled only by InitializeValues and
   ''' have no setters. They therefore keep the settings of the type the object had when it was
   ''' constructed.
   ''' </summary>
   Private ms_DisplayTitle As String
   Private ms_DisplayText As String
   Private mi_DisplayWidth As Integer
   Private mi_DisplayHeight As Integer
   Private me_DisplayBorderStyle As System.Windows.Forms.BorderStyle
   Private me_DisplayAlignment As System.Drawing.ContentAlignment
   Private me_DisplayBackColor As System.Drawing.Color
   ''' <summary>
   ''' Never assigned inside the class: it starts False on every new instance, changes only through
   ''' the Selected property and is not saved.
   ''' </summary>
   Private mb_Selected As Boolean

#End Region

#Region " Constructors "

   ''' <summary>
   '''   Initializes a new instance.
   ''' </summary>
   Public Sub New()

      ' An Id of 0 marks an unsaved element, so the first Save on this instance inserts a new row
      ' instead of updating one.
      mi_Id = 0
      me_Status = cEnum.Status.Exists
      mi_Index = 0
      mi_IdCkBlock = 0
      ' With no type given the element becomes a CheckNo. InitializeValues then yields the title
      ' Check Number, the text Check No., a size of 65 by 16, a single border and right alignment.
      me_Identifier = cEnum.CkElement.CheckNo
      mi_XPosition = 0
      mi_YPosition = 0

      ' Must come after the assignment of me_Identifier, because InitializeValues selects every
      ' display value from that field. Calling it earlier would apply the settings of whatever
      ' type the field held before.
      InitializeValues()

   End Sub

   ''' <summary>
   '''   Initializes a new instance for the given element type.
   ''' </summary>
   ''' <param name="ae_Identifier">Identifies the element type.</param>
   Public Sub New(ByVal ae_Identifier As cEnum.CkElement)

      mi_Id = 0
      me_Status = cEnum.Status.Exists
      mi_Index = 0
      mi_IdCkBlock = 0
      ' Any enum value is accepted. A value that InitializeValues does not list leaves the display
      ' fields at their language defaults: Nothing for the texts and 0 for the sizes.
      me_Identifier = ae_Identifier
      mi_XPosition = 0
      mi_YPosition = 0

      ' Same ordering rule as the parameterless constructor: the type is assigned first, then the
      ' display values are derived from it.
      InitializeValues()

   End Sub

   ''' <summary>
   '''   Initializes a new instance to an existing element.
   ''' </summary>
   ''' <param name="ao_CNN">Provides the database connection.</param>
   ''' <param name="ai_Id">Provides the Element identifier.</param>
   Public Sub New(ByVal ao_CNN As System.Data.OleDb.OleDbConnection, _
                  ByVal ai_Id As Integer)

      Dim lo_Cmd As System.Data.OleDb.OleDbCommand
      Dim lo_Dr As System.Data.OleDb.OleDbDataReader
      Dim ls_Sql As String

      ' Filters on the Id column only. The other columns the loop reads (IdCkBlock, Identifier,
      ' XPosition, YPosition) must exist in the table, or Item raises an error.
      ls_Sql = "SELECT * FROM aCkElement " & _
               "WHERE Id = " & ai_Id

      lo_Cmd = New System.Data.OleDb.OleDbCommand(ls_Sql, ao_CNN)

      ' The caller's connection must already be open, because ExecuteReader does not open it. The
      ' caller keeps ownership of the connection throughout.
      lo_Dr = lo_Cmd.ExecuteReader

      ' If no row matches, the loop body never runs and every field keeps its language default. Id
      ' then stays 0, so a later Save would insert a new row rather than update. If several rows
      ' matched, the values of the last one read would remain.
      While lo_Dr.Read

         mi_Id = CInt(lo_Dr.Item("Id"))
         ' Status and Index are not columns of the table; each load sets them fresh, with Index
         ' always 0.
         me_Status = cEnum.Status.Exists
         mi_Index = 0
         mi_IdCkBlock = CInt(lo_Dr.Item("IdCkBlock"))
         ' The stored integer is cast directly to the enum. An integer that matches no listed type
         ' is kept as is and later gets no display settings from InitializeValues.
         me_Identifier = CType(lo_Dr.Item("Identifier"), cEnum.CkElement)
         mi_XPosition = CInt(lo_Dr.Item("XPosition"))
         mi_YPosition = CInt(lo_Dr.Item("YPosition"))

      End While

      ' Closing the reader releases it before InitializeValues runs and before the caller issues
      ' more commands on the same connection.
      lo_Dr.Close()

      ' Runs after the loop so the display values match the type just read from the database. If
      ' no row was found, they match the default value of the enum field instead.
      InitializeValues()

      ' The parameter is passed ByVal, so this clears only the local reference. The caller's
      ' connection object stays open and remains the caller's to close.
      ao_CNN = Nothing

   End Sub

#End Region

#Region " Methods "

   ''' <summary>
   '''   Initialize the display values.
   ''' </summary>
   Private Sub InitializeValues()

      ' Holds the multi-line preview texts, which are assembled piece by piece with CR LF pairs
      ' before being copied to ms_DisplayText.
      Dim ls_Script As String

      ' Each Case sets the same seven display fields, and the title always comes from
      ' TitleAsString for the matching value. The text is either the title itself or a preview of
      ' how the value will look. Back color falls into three groups: the plain check fields, the
      ' Detail fields, and White for the remaining groups.
      Select Case me_Identifier

         Case cEnum.CkElement.AmountAsWords

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AmountAsWords)
            ms_DisplayText = ms_DisplayTitle
            ' At 500 wide on a 16-high line, this is the widest of the single-line check fields;
            ' the upper-case variant further down uses the same size.
            mi_DisplayWidth = 500
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AmountWithLeadingAsteriks

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AmountWithLeadingAsteriks)
            ' The amount previews show where the asterisks go: leading puts them before the dollar
            ' sign, trailing puts them after it, and the variant without a sign omits the dollar
            ' sign.
            ms_DisplayText = "***$0.00"
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            ' The amount previews align to the top right, as do the check number and date fields,
            ' while word and name fields align left.
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.AmountWithTrailingAsteriks

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AmountWithTrailingAsteriks)
            ms_DisplayText = "$***0.00"
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.AmountWithoutSign

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AmountWithoutSign)
            ms_DisplayText = "***0.00"
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.CheckNo

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.CheckNo)
            ' Unlike the amount-in-words case, the text here differs from the title: Check No. is
            ' shown while the title reads Check Number.
            ms_DisplayText = "Check No."
            mi_DisplayWidth = 65
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.CompanyAndAddress

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.CompanyAndAddress)
            ' Chr(13) & Chr(10) is a carriage return plus line feed, so this preview shows as four
            ' lines. Its height of 64 is four times the 16 used for single-line fields.
            ls_Script = "Company Name" & Chr(13) & Chr(10)
            ls_Script &= "Street Address" & Chr(13) & Chr(10)
            ls_Script &= "City, State, Zip Code" & Chr(13) & Chr(10)
            ls_Script &= "Telephone Number"
            ms_DisplayText = ls_Script
            mi_DisplayWidth = 200
            mi_DisplayHeight = 64
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            ' The only check-field alignment that is centered; the bank name block among the
            ' Detail fields is also centered.
            me_DisplayAlignment = ContentAlignment.TopCenter

         Case cEnum.CkElement.Date

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.Date)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.Memo

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.Memo)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.Payee

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.Payee)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 250
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.PayeeAndAddress

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.PayeeAndAddress)
            ' Three lines without a telephone line, yet 60 high rather than three times 16, which
            ' would be 48.
            ls_Script = "Payee Name" & Chr(13) & Chr(10)
            ls_Script &= "Street Address" & Chr(13) & Chr(10)
            ls_Script &= "City, State, Zip Code"
            ms_DisplayText = ls_Script
            mi_DisplayWidth = 250
            mi_DisplayHeight = 60
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.SignatureBlock

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.SignatureBlock)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            ' The signature block reserves 40 in height, more than two single lines, while keeping
            ' the title as its text.
            mi_DisplayHeight = 40
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.CheckNoWithLabel

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.CheckNoWithLabel)
            ms_DisplayText = "Check No. ###"
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.AmountAsWordsUpper

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AmountAsWordsUpper)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 500
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(210, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' From here the Detail types mostly draw without a border and use their own back color,
         ' which differs slightly from the check fields above. The Line types further down are the
         ' exception: they keep a single border.
         Case cEnum.CkElement.DetailAmount

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailAmount)
            ms_DisplayText = "Amount"
            mi_DisplayWidth = 60
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.DetailBankName

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailBankName)
            ' Four lines like the company block, so it is 64 high, but it is narrower at 140 and
            ' ends with an ABA Fraction line instead of a telephone line.
            ls_Script = "Bank Name" & Chr(13) & Chr(10)
            ls_Script &= "Street Address" & Chr(13) & Chr(10)
            ls_Script &= "City, State, Zip Code" & Chr(13) & Chr(10)
            ls_Script &= "ABA Fraction"
            ms_DisplayText = ls_Script
            mi_DisplayWidth = 140
            mi_DisplayHeight = 64
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopCenter

         Case cEnum.CkElement.DetailCheckNo

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailCheckNo)
            ms_DisplayText = "Check No."
            mi_DisplayWidth = 60
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.DetailDate

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailDate)
            ms_DisplayText = "Date"
            ' Detail label widths are sized to their short words, from 38 for Memo up to 60 for
            ' Amount and Dollars.
            mi_DisplayWidth = 42
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.DetailDollars

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailDollars)
            ms_DisplayText = "Dollars"
            mi_DisplayWidth = 60
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.DetailMemo

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailMemo)
            ms_DisplayText = "Memo"
            mi_DisplayWidth = 38
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' The same caption is split two ways. Here it fits two lines in 65 by 28; the next case
         ' breaks it into Pay / to the / Order / of in a narrower 38 by 50 box.
         Case cEnum.CkElement.DetailPayToTheOrderOf2Lines

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailPayToTheOrderOf2Lines)
            ls_Script = "Pay to the" & Chr(13) & Chr(10)
            ls_Script &= "Order of"
            ms_DisplayText = ls_Script
            mi_DisplayWidth = 65
            mi_DisplayHeight = 28
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.DetailPayToTheOrderOf4Lines

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailPayToTheOrderOf4Lines)
            ls_Script = "Pay" & Chr(13) & Chr(10)
            ls_Script &= "to the" & Chr(13) & Chr(10)
            ls_Script &= "Order" & Chr(13) & Chr(10)
            ls_Script &= "of"
            ms_DisplayText = ls_Script
            mi_DisplayWidth = 38
            mi_DisplayHeight = 50
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' The Line types are only 4 high with a single border, so they render as thin bars rather
         ' than text. Their widths run from 100 for the date line to 580 for the script amount
         ' line.
         Case cEnum.CkElement.DetailSignatureLine

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailSignatureLine)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 4
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.DetailDateLine

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailDateLine)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 4
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.DetailPayToLine

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailPayToLine)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 430
            mi_DisplayHeight = 4
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.DetailAmountLine01

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailAmountLine01)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 130
            mi_DisplayHeight = 4
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.DetailAmountLine02

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailAmountLine02)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 580
            mi_DisplayHeight = 4
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.DetailMemoLine

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailMemoLine)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 4
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.DetailDollarSign

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.DetailDollarSign)
            ms_DisplayText = "$"
            ' The narrowest element at 15 wide, holding only the dollar sign.
            mi_DisplayWidth = 15
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.FromArgb(230, 255, 255)
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' The AppChkNo types all use White with a single border. Most are 100 or 200 wide and 16
         ' high.
         Case cEnum.CkElement.AppChkNo_CheckNo

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_CheckNo)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.AppChkNo_Date

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_Date)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopRight

         ' The two list types get 150-high boxes: the tax list is 200 wide and aligned right,
         ' while the income list below is 300 wide and aligned left.
         Case cEnum.CkElement.AppChkNo_TaxDeductSummaryList

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_TaxDeductSummaryList)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 150
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.AppChkNo_EmployeeNo

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_EmployeeNo)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopRight

         Case cEnum.CkElement.AppChkNo_IncomeLeaveCompensationList

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_IncomeLeaveCompensationList)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 300
            mi_DisplayHeight = 150
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppChkNo_Payee

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_Payee)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppChkNo_SSAN

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_SSAN)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppChkNo_Fed_Status

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_Fed_Status)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppChkNo_Fed_Exemptions

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_Fed_Exemptions)
            ms_DisplayText = ms_DisplayTitle
            ' Exemption and allowance counts get the smallest AppChkNo width of 30.
            mi_DisplayWidth = 30
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppChkNo_State_Status

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_State_Status)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppChkNo_State_Exemptions

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_State_Exemptions)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 30
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppChkNo_State_Allowances

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_State_Allowances)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 30
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppChkNo_Department

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_Department)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppChkNo_SSAN_LastFour

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppChkNo_SSAN_LastFour)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' The company types are borderless on White. The name-and-address variant below is a
         ' single 400 by 16 line whose text is its title, unlike the multi-line CompanyAndAddress
         ' preview.
         Case cEnum.CkElement.CompanyName

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.CompanyName)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.CompanyNameAndAddress

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.CompanyNameAndAddress)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 400
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.CompanyFEIN

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.CompanyFEIN)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 100
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' The AppxEnvChkNo types share one borderless 50 by 16 box on White and differ only in
         ' title.
         Case cEnum.CkElement.AppxEnvChkNo_Date

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppxEnvChkNo_Date)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 50
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppxEnvChkNo_To

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppxEnvChkNo_To)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 50
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppxEnvChkNo_Amount

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppxEnvChkNo_Amount)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 50
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppxEnvChkNo_Memo

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppxEnvChkNo_Memo)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 50
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.None
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' A three-line company preview without a telephone line, yet it keeps the 64 height of
         ' the four-line company block.
         Case cEnum.CkElement.AppxEnvChkStu_CompanyAndAddress

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppxEnvChkStu_CompanyAndAddress)
            ls_Script = "Company Name" & Chr(13) & Chr(10)
            ls_Script &= "Street Address" & Chr(13) & Chr(10)
            ls_Script &= "City, State, Zip Code"
            ms_DisplayText = ls_Script
            mi_DisplayWidth = 200
            mi_DisplayHeight = 64
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.AppxEnvChkStu_PayeeAndAddress

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.AppxEnvChkStu_PayeeAndAddress)
            ls_Script = "Payee Name" & Chr(13) & Chr(10)
            ls_Script &= "Street Address" & Chr(13) & Chr(10)
            ls_Script &= "City, State, Zip Code"
            ms_DisplayText = ls_Script
            mi_DisplayWidth = 250
            mi_DisplayHeight = 60
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.MessageBox

            ms_DisplayTitle = TitleAsString(cEnum.CkElement.MessageBox)
            ms_DisplayText = ms_DisplayTitle
            ' The largest element at 661 by 228, with a single border on White.
            mi_DisplayWidth = 661
            mi_DisplayHeight = 228
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' The EmployeeProfile cases pass me_Identifier to TitleAsString rather than the literal
         ' enum member. Inside its own Case the two values are equal, so the title is the same
         ' either way.
         Case cEnum.CkElement.EmployeeProfile_Payee

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_PayeeAndAddress

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ' Mirrors the PayeeAndAddress preview and its 250 by 60 size, but with a White
            ' background.
            ls_Script = "Payee Name" & Chr(13) & Chr(10)
            ls_Script &= "Street Address" & Chr(13) & Chr(10)
            ls_Script &= "City, State, Zip Code"
            ms_DisplayText = ls_Script
            mi_DisplayWidth = 250
            mi_DisplayHeight = 60
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' Every labeled EmployeeProfile type from here on uses the same 200 by 16 bordered,
         ' left-aligned box on White, with the title as its text.
         Case cEnum.CkElement.EmployeeProfile_LabeledEmployeeNumber

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledSocialSecurity

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledDateOfBirth

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledSex

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledRace

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledHomePhone

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledSpouse

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledEmergencyPhone

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledContactName

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledMobilePhone

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledEmailAddress

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' The eight custom fields follow the same pattern; TitleAsString maps Nr1 through Nr8 to
         ' Custom Field 1 through 8.
         Case cEnum.CkElement.EmployeeProfile_LabeledNr1

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledNr2

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledNr3

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledNr4

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledNr5

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledNr6

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledNr7

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledNr8

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledDepartment

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledDefaultJobCode

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledDefaultJobClass

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledDefaultJobCategory

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledJobTitle

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledBadgeNumber

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' The date fields that follow keep the uniform 200 by 16 box; no type here sizes a box to
         ' its content.
         Case cEnum.CkElement.EmployeeProfile_LabeledDateHired

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledDateRehired

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledEvaluationDate

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledDateOfLastRaise

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledFrequency

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledCheckMemo

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledRetirementAccountNo

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledEligibilityDate

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledEnrollmentDate

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' The tax status and exemption fields of the profile group also keep 200 in width, unlike
         ' the AppChkNo exemption fields, which are 30 wide.
         Case cEnum.CkElement.EmployeeProfile_LabeledFederalStatus

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledFederalExemptions

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledStateStatus

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         Case cEnum.CkElement.EmployeeProfile_LabeledStateExemptions

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

         ' This is the last listed type. With no Case Else, any other value leaves every display
         ' field untouched.
         Case cEnum.CkElement.EmployeeProfile_LabeledStateAllowances

            ms_DisplayTitle = TitleAsString(me_Identifier)
            ms_DisplayText = ms_DisplayTitle
            mi_DisplayWidth = 200
            mi_DisplayHeight = 16
            me_DisplayBorderStyle = BorderStyle.FixedSingle
            me_DisplayBackColor = Color.White
            me_DisplayAlignment = ContentAlignment.TopLeft

      End Select

   End Sub

   ''' <summary>
   '''   Saves the element information to the database.
   ''' </summary>
   ''' <param name="ao_CNN">Database object.</param>
   Public Sub Save(ByVal ao_CNN As System.Data.OleDb.OleDbConnection)

      Dim lo_CmdBldr As System.Data.OleDb.OleDbCommandBuilder
      Dim lo_Cmd As System.Data.OleDb.OleDbCommand
      Dim lo_Da As System.Data.OleDb.OleDbDataAdapter
      ' Filled by the adapter below with the column layout of aCkElement and, for an existing
      ' element, with its row.
      Dim lo_Dt As New System.Data.DataTable
      Dim ls_Sql As String
      Dim lo_Dr As DataRow

      'Get element
      ls_Sql = "SELECT TOP 1 * FROM aCkElement " & _
               "WHERE Id = " & mi_Id
      ' With Id 0 the query normally returns no rows, but Fill still loads the column layout of
      ' aCkElement into lo_Dt. NewRow needs that layout to create a row with the right columns.
      lo_Da = New System.Data.OleDb.OleDbDataAdapter(ls_Sql, ao_CNN)
      ' The command builder derives the INSERT and UPDATE statements that Update runs from this
      ' SELECT. To generate UPDATE it needs key information for the table, and it must exist
      ' before Update is called.
      lo_CmdBldr = New System.Data.OleDb.OleDbCommandBuilder(lo_Da)
      ' If the connection was closed, Fill opens it and returns it to closed afterward.
      ' ExecuteScalar further down needs it open, though.
      lo_Da.Fill(lo_Dt)

      ' Precondition: a nonzero Id must still match a row, because the Else branch reads Rows(0)
      ' of what Fill loaded.
      If mi_Id = 0 Then

         'New element
         lo_Dr = lo_Dt.NewRow()

      Else

         'Existing element
         lo_Dr = lo_Dt.Rows(0)

      End If

      'Assign values.
      lo_Dr("IdCkBlock") = mi_IdCkBlock
      ' The type is written as the enum value; the loading constructor reads it back with CType.
      lo_Dr("Identifier") = me_Identifier
      ' Only IdCkBlock, Identifier and the two positions are written. Display values, Status,
      ' Index and Selected are not stored, so on load they come from InitializeValues or their
      ' fixed starting values.
      lo_Dr("XPosition") = mi_XPosition
      lo_Dr("YPosition") = mi_YPosition

      ' Only a new row has to be added to the table. An existing row already belongs to lo_Dt, and
      ' assigning its columns marks it Modified, so Update sends an UPDATE for it.
      If mi_Id = 0 Then

         'New element
         lo_Dt.Rows.Add(lo_Dr)

      End If

      'Save.
      lo_Da.Update(lo_Dt)

      ' The key is read back only after an insert, so the object can later be updated or deleted
      ' by Id. @@IDENTITY returns the last identity value generated on this connection, so it must
      ' run on the same connection right after Update; ExecuteScalar takes the first column of the
      ' first row. If the insert produced key 57, mi_Id becomes 57 and the next Save takes the
      ' update branch.
      If mi_Id = 0 Then

         'Determine next Id - usable for new element
         ls_Sql = "SELECT @@IDENTITY AS IdNew FROM aCkElement"
         lo_Cmd = New System.Data.OleDb.OleDbCommand(ls_Sql, ao_CNN)
         mi_Id = CInt(lo_Cmd.ExecuteScalar)

      End If

      ' As in the loading constructor, this clears only the ByVal copy; the caller still owns the
      ' connection.
      ao_CNN = Nothing

   End Sub

   ''' <summary>
   '''   Deletes the element information from the database.
   ''' </summary>
   ''' <param name="ao_CNN">Database object.</param>
   Public Sub Delete(ByVal ao_CNN As System.Data.OleDb.OleDbConnection)

      Dim lo_Cmd As System.Data.OleDb.OleDbCommand
      Dim ls_Sql As String

      ' Deletes every row whose Id equals the current key. For an element never saved, the key is
      ' 0.
      ls_Sql = "DELETE FROM aCkElement " & _
               "WHERE Id = " & mi_Id

      lo_Cmd = New System.Data.OleDb.OleDbCommand(ls_Sql, ao_CNN)

      ' The connection must be open for ExecuteNonQuery. Afterward the object keeps its Id and
      ' other fields, so a later Save would take the update branch for a row that no longer
      ' exists.
      lo_Cmd.ExecuteNonQuery()

      ' Clears only the local ByVal reference; the caller's connection is unaffected.
      ao_CNN = Nothing

   End Sub

   ''' <summary>
   '''   Returns the Element Title.
   ''' </summary>
   ''' <param name="ae_Identifier">Element identifier.</param>
   Public Shared Function TitleAsString(ByVal ae_Identifier As cEnum.CkElement) As String

      ' Shared, so captions are available without an instance; InitializeValues uses it for every
      ' DisplayTitle. Titles are not unique: Date, DetailDate, AppChkNo_Date and AppxEnvChkNo_Date
      ' all return Date. CompanyAndAddress, CompanyNameAndAddress and
      ' AppxEnvChkStu_CompanyAndAddress share one title too, so a title cannot be mapped back to a
      ' type.
      Select Case ae_Identifier

         Case cEnum.CkElement.AmountAsWords
            Return "Amount in Words"

         Case cEnum.CkElement.AmountWithLeadingAsteriks
            Return "Amount with Dollar Sign (Leading Asterisks)"

         Case cEnum.CkElement.AmountWithTrailingAsteriks
            Return "Amount with Dollar Sign (Trailing Asterisks)"

         Case cEnum.CkElement.AmountWithoutSign
            Return "Amount without Dollar Sign"

         Case cEnum.CkElement.CheckNo
            Return "Check Number"

         Case cEnum.CkElement.CheckNoWithLabel
            Return "Check Number with Label"

         Case cEnum.CkElement.CompanyAndAddress
            Return "Company Name and Address"

         Case cEnum.CkElement.Date
            Return "Date"

         Case cEnum.CkElement.Memo
            Return "Memo"

         Case cEnum.CkElement.Payee
            Return "Payee"

         Case cEnum.CkElement.PayeeAndAddress
            Return "Payee Name and Address"

         Case cEnum.CkElement.SignatureBlock
            Return "Signature Block"

         Case cEnum.CkElement.AmountAsWordsUpper
            Return "Amount in Words (Upper Case)"

         Case cEnum.CkElement.DetailAmount
            Return "Amount"

         Case cEnum.CkElement.DetailBankName
            Return "Bank Name and Address"

         ' The Detail check number title is abbreviated as Check No., whereas CheckNo and
         ' AppChkNo_CheckNo return Check Number.
         Case cEnum.CkElement.DetailCheckNo
            Return "Check No."

         Case cEnum.CkElement.DetailDate
            Return "Date"

         Case cEnum.CkElement.DetailDollars
            Return "Dollars"

         Case cEnum.CkElement.DetailMemo
            Return "Memo"

         Case cEnum.CkElement.DetailPayToTheOrderOf2Lines
            Return "Pay to the Order of (2 Lines)"

         Case cEnum.CkElement.DetailPayToTheOrderOf4Lines
            Return "Pay to the Order of (4 Lines)"

         Case cEnum.CkElement.DetailSignatureLine
            Return "Signature Line"

         Case cEnum.CkElement.DetailDateLine
            Return "Date Line"

         Case cEnum.CkElement.DetailPayToLine
            Return "Pay To Line"

         Case cEnum.CkElement.DetailAmountLine01
            Return "Amount Line (Number)"

         Case cEnum.CkElement.DetailAmountLine02
            Return "Amount Line (Script)"

         Case cEnum.CkElement.DetailMemoLine
            Return "Memo Line"

         Case cEnum.CkElement.DetailDollarSign
            Return "Dollar Sign ($)"

         Case cEnum.CkElement.AppChkNo_CheckNo
            Return "Check Number"

         Case cEnum.CkElement.AppChkNo_Date
            Return "Date"

         Case cEnum.CkElement.AppChkNo_TaxDeductSummaryList
            Return "Tax, Deduction, and Summary List"

         Case cEnum.CkElement.AppChkNo_EmployeeNo
            Return "Employee No."

         Case cEnum.CkElement.AppChkNo_IncomeLeaveCompensationList
            Return "Income, Leave, and Compensation List"

         Case cEnum.CkElement.AppChkNo_Payee
            Return "Payee"

         Case cEnum.CkElement.AppChkNo_SSAN
            Return "SSAN"

         ' The AppChkNo status, exemption and allowance titles end in a colon, while the other
         ' AppChkNo titles do not.
         Case cEnum.CkElement.AppChkNo_Fed_Status
            Return "Federal Status:"

         Case cEnum.CkElement.AppChkNo_Fed_Exemptions
            Return "Federal Exemptions:"

         Case cEnum.CkElement.AppChkNo_State_Status
            Return "State Status:"

         Case cEnum.CkElement.AppChkNo_State_Exemptions
            Return "State Exemptions:"

         Case cEnum.CkElement.AppChkNo_State_Allowances
            Return "State Allowances:"

         Case cEnum.CkElement.AppChkNo_Department
            Return "Department"

         Case cEnum.CkElement.AppChkNo_SSAN_LastFour
            Return "SSAN (Last Four)"

         Case cEnum.CkElement.CompanyName
            Return "Company Name"

         Case cEnum.CkElement.CompanyNameAndAddress
            Return "Company Name and Address"

         Case cEnum.CkElement.CompanyFEIN
            Return "Company FEIN"

         Case cEnum.CkElement.AppxEnvChkNo_Date
            Return "Date"

         Case cEnum.CkElement.AppxEnvChkNo_To
            Return "To"

         Case cEnum.CkElement.AppxEnvChkNo_Amount
            Return "Amount"

         Case cEnum.CkElement.AppxEnvChkNo_Memo
            Return "Memo"

         Case cEnum.CkElement.AppxEnvChkStu_CompanyAndAddress
            Return "Company Name and Address"

         Case cEnum.CkElement.AppxEnvChkStu_PayeeAndAddress
            Return "Payee Name and Address"

         Case cEnum.CkElement.MessageBox
            Return "Message Box"

         Case cEnum.CkElement.EmployeeProfile_Payee
            Return "Payee"

         Case cEnum.CkElement.EmployeeProfile_PayeeAndAddress
            Return "Payee Name and Address"

         ' Every EmployeeProfile title except Payee and Payee Name and Address starts with Labeled
         ' and ends with a colon.
         Case cEnum.CkElement.EmployeeProfile_LabeledEmployeeNumber
            Return "Labeled Employee Number:"

         Case cEnum.CkElement.EmployeeProfile_LabeledSocialSecurity
            Return "Labeled Social Security:"

         Case cEnum.CkElement.EmployeeProfile_LabeledDateOfBirth
            Return "Labeled Date of Birth:"

         Case cEnum.CkElement.EmployeeProfile_LabeledSex
            Return "Labeled Sex:"

         Case cEnum.CkElement.EmployeeProfile_LabeledRace
            Return "Labeled Race:"

         Case cEnum.CkElement.EmployeeProfile_LabeledHomePhone
            Return "Labeled Home Phone:"

         Case cEnum.CkElement.EmployeeProfile_LabeledSpouse
            Return "Labeled Spouse:"

         Case cEnum.CkElement.EmployeeProfile_LabeledEmergencyPhone
            Return "Labeled Emergency Phone:"

         Case cEnum.CkElement.EmployeeProfile_LabeledContactName
            Return "Labeled Contact Name:"

         Case cEnum.CkElement.EmployeeProfile_LabeledMobilePhone
            Return "Labeled Mobile Phone:"

         Case cEnum.CkElement.EmployeeProfile_LabeledEmailAddress
            Return "Labeled Email Address:"

         ' The numbered members map in order: Nr1 gives Custom Field 1 and so on up to Nr8.
         Case cEnum.CkElement.EmployeeProfile_LabeledNr1
            Return "Labeled Custom Field 1:"

         Case cEnum.CkElement.EmployeeProfile_LabeledNr2
            Return "Labeled Custom Field 2:"

         Case cEnum.CkElement.EmployeeProfile_LabeledNr3
            Return "Labeled Custom Field 3:"

         Case cEnum.CkElement.EmployeeProfile_LabeledNr4
            Return "Labeled Custom Field 4:"

         Case cEnum.CkElement.EmployeeProfile_LabeledNr5
            Return "Labeled Custom Field 5:"

         Case cEnum.CkElement.EmployeeProfile_LabeledNr6
            Return "Labeled Custom Field 6:"

         Case cEnum.CkElement.EmployeeProfile_LabeledNr7
            Return "Labeled Custom Field 7:"

         Case cEnum.CkElement.EmployeeProfile_LabeledNr8
            Return "Labeled Custom Field 8:"

         Case cEnum.CkElement.EmployeeProfile_LabeledDepartment
            Return "Labeled Department:"

         Case cEnum.CkElement.EmployeeProfile_LabeledDefaultJobCode
            Return "Labeled Default Job Code:"

         Case cEnum.CkElement.EmployeeProfile_LabeledDefaultJobClass
            Return "Labeled Default Job Class:"

         Case cEnum.CkElement.EmployeeProfile_LabeledDefaultJobCategory
            Return "Labeled Default Job Category:"

         Case cEnum.CkElement.EmployeeProfile_LabeledJobTitle
            Return "Labeled Job Title:"

         Case cEnum.CkElement.EmployeeProfile_LabeledBadgeNumber
            Return "Labeled Badge Number:"

         Case cEnum.CkElement.EmployeeProfile_LabeledDateHired
            Return "Labeled Date Hired:"

         Case cEnum.CkElement.EmployeeProfile_LabeledDateRehired
            Return "Labeled Date Rehired:"

         Case cEnum.CkElement.EmployeeProfile_LabeledEvaluationDate
            Return "Labeled Evaluation Date:"

         Case cEnum.CkElement.EmployeeProfile_LabeledDateOfLastRaise
            Return "Labeled Date of Last Raise:"

         Case cEnum.CkElement.EmployeeProfile_LabeledFrequency
            Return "Labeled Frequency:"

         Case cEnum.CkElement.EmployeeProfile_LabeledCheckMemo
            Return "Labeled Check Memo:"

         Case cEnum.CkElement.EmployeeProfile_LabeledRetirementAccountNo
            Return "Labeled Retirement Account No:"

         Case cEnum.CkElement.EmployeeProfile_LabeledEligibilityDate
            Return "Labeled Eligibility Date:"

         Case cEnum.CkElement.EmployeeProfile_LabeledEnrollmentDate
            Return "Labeled Enrollment Date:"

         Case cEnum.CkElement.EmployeeProfile_LabeledFederalStatus
            Return "Labeled Federal Status:"

         Case cEnum.CkElement.EmployeeProfile_LabeledFederalExemptions
            Return "Labeled Federal Exemptions:"

         Case cEnum.CkElement.EmployeeProfile_LabeledStateStatus
            Return "Labeled State Status:"

         Case cEnum.CkElement.EmployeeProfile_LabeledStateExemptions
            Return "Labeled State Exemptions:"

         Case cEnum.CkElement.EmployeeProfile_LabeledStateAllowances
            Return "Labeled State Allowances:"

         ' Any unlisted value returns an empty string instead of raising an error. An unlisted
         ' type therefore yields an empty DisplayTitle.
         Case Else
            Return ""

      End Select

   End Function

#End Region

#Region " Property Methods "

   ''' <summary>
   ''' Set by the loading constructor and by Save after an insert. Assigning 0 here makes the next
   ''' Save insert a new row; assigning any other value makes Save and Delete act on the row with
   ''' that key.
   ''' </summary>
   Public Property Id() As Integer

      Get
         Return mi_Id
      End Get
      Set(ByVal Value As Integer)
         mi_Id = Value
      End Set

   End Property

   ''' <summary>
   ''' Not stored in the table. Each constructor sets Exists, and the class itself never branches on
   ''' it.
   ''' </summary>
   Public Property Status() As cEnum.Status

      Get
         Return me_Status
      End Get
      Set(ByVal Value As cEnum.Status)
         me_Status = Value
      End Set

   End Property

   ''' <summary>
   ''' Save writes this value to the IdCkBlock column as is; the loading constructor reads it back
   ''' from the same column.
   ''' </summary>
   Public Property IdCkBlock() As Integer

      Get
         Return mi_IdCkBlock
      End Get
      Set(ByVal Value As Integer)
         mi_IdCkBlock = Value
      End Set

   End Property

   ''' <summary>
   ''' Setting a new type here does not rerun InitializeValues. DisplayTitle, DisplayText, size,
   ''' color, border and alignment keep the settings of the type present at construction, while Save
   ''' stores the new type.
   ''' </summary>
   Public Property Identifier() As cEnum.CkElement

      Get
         Return me_Identifier
      End Get
      Set(ByVal Value As cEnum.CkElement)
         me_Identifier = Value
      End Set

   End Property

   ''' <summary>
   ''' Reads and writes the XPosition field, saved to the XPosition column; negative and very large
   ''' values are stored unchanged.
   ''' </summary>
   Public Property X() As Integer

      Get
         Return mi_XPosition
      End Get
      Set(ByVal Value As Integer)
         mi_XPosition = Value
      End Set

   End Property

   ''' <summary>
   ''' Reads and writes the YPosition field, saved to the YPosition column with the same lack of
   ''' range checks as X.
   ''' </summary>
   Public Property Y() As Integer

      Get
         Return mi_YPosition
      End Get
      Set(ByVal Value As Integer)
         mi_YPosition = Value
      End Set

   End Property

   ''' <summary>
   ''' Set only by InitializeValues; like the other display properties that follow, it has no
   ''' setter.
   ''' </summary>
   Public ReadOnly Property Alignment() As System.Drawing.ContentAlignment

      Get
         Return me_DisplayAlignment
      End Get

   End Property

   ''' <summary>
   ''' Width and height come from the per-type settings in InitializeValues. A default-constructed
   ''' element, for example, reports 65 and 16.
   ''' </summary>
   Public ReadOnly Property DisplayWidth() As Integer

      Get
         Return mi_DisplayWidth
      End Get

   End Property

   Public ReadOnly Property DisplayHeight() As Integer

      Get
         Return mi_DisplayHeight
      End Get

   End Property

   ''' <summary>
   ''' For many types the title and the text are the same string. They differ where InitializeValues
   ''' supplies a preview, such as Check Number against Check No.
   ''' </summary>
   Public ReadOnly Property DisplayTitle() As String

      Get
         Return ms_DisplayTitle
      End Get

   End Property

   ''' <summary>
   ''' May contain CR LF pairs for the multi-line types, so anything showing it must allow several
   ''' lines.
   ''' </summary>
   Public ReadOnly Property DisplayText() As String

      Get
         Return ms_DisplayText
      End Get

   End Property

   ''' <summary>
   ''' One of three values: the check-field color, the Detail color, or White, depending on the
   ''' type's group in InitializeValues.
   ''' </summary>
   Public ReadOnly Property DisplayBackColor() As Color

      Get
         Return me_DisplayBackColor
      End Get

   End Property

   ''' <summary>
   ''' FixedSingle for most types; None for the borderless Detail labels and the company and
   ''' AppxEnvChkNo types.
   ''' </summary>
   Public ReadOnly Property DisplayBorderStyle() As System.Windows.Forms.BorderStyle

      Get
         Return me_DisplayBorderStyle
      End Get

   End Property

   ''' <summary>
   ''' Kept only in memory: Save does not write it, and loading from the database resets it to 0.
   ''' </summary>
   Public Property Index() As Integer

      Get
         Return mi_Index
      End Get
      Set(ByVal Value As Integer)
         mi_Index = Value
      End Set

   End Property

   ''' <summary>
   ''' Kept only in memory and never saved; it starts False on every new instance.
   ''' </summary>
   Public Property Selected() As Boolean

      Get
         Return mb_Selected
      End Get
      Set(ByVal Value As Boolean)
         mb_Selected = Value
      End Set

   End Property

#End Region

End Class
