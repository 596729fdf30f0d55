' Gathers shared helpers and a database-backed time entry. GenerateRandomPassword builds a
' syllable-style string from fixed tables and draws every pick from SecureRandom, which feeds
' cryptographic bytes into the standard Random API. ColorFromHex and ColorToHex convert between
' Color and eight-digit AARRGGBB text, the same form the Create*Theme functions put in each
' ColorScheme field. TimeEntry loads one aTm row by id, then inserts, updates or deletes it
' according to its Status and Id, and fills display abbreviations from five lookup tables on
' request. GetAbbreviations gives meaningful values only once the id fields are set.
Option Explicit On
Option Strict On

Imports Reports


Namespace RenbeTix
''' <summary>
''' Holds only Shared members and nested types, so callers use it without creating an instance.
''' </summary>
Public Class cVALSANEX_Support
   ' ==============================================================================
   ' -                            ¦ (internal) GenerateRandomPassword ¦           -
   ' -                        --------------------------------------              -
   ' ==============================================================================
   '  Purpose:
   '      Create a random pronounceable password.
   '  Calls:
   '     Nothing.
   '  Arguments:
   '     Nothing.
   '  Returns:
   '     The generated password.
   '  Assumes:
   '     Nothing.
   ' ==============================================================================
   Friend Shared Function GenerateRandomPassword() As String
      'Generates random password of the form:
      'CVCVD where
      '     "C" = constonant (i.e. b, d, f, etc.)
      '     "V" = vowel (i.e. a, e, i, o, u )
      '     "D" = number (i.e. 3)
      'for example: galot256
      'Local variable declarations
      Dim lc_generatedPassword As String
      Dim lc_Cons() As String
      Dim lc_Cons1() As String
      Dim lc_Vows() As String
      Dim lc_Nums() As String
      Dim lc_lastIndex As Integer
      Dim lc_startIndex As Integer
      ' Declared as Random so the usual Next overloads work unchanged, while each value they
      ' return comes from SecureRandom.Sample.
      Dim lc_Random As Random = New SecureRandom()
      Dim li_stringBuilderLen As Integer
      Dim lc_stringBuilder As System.Text.StringBuilder
      Dim lc_randomLoop As Integer


      '  Create arrays of consonants
      lc_Cons = New String() {"b", "d", "f", "ph", "g", "gr", "h", "j", "k", "cr", "cl", "l", "m", "n", "p", "r", "s", "sh", "st", "t", "v", "w"}

      ' The second consonant table adds br, dr, fl, ck, q and z. It is used only for the syllables
      ' after the first one.
      lc_Cons1 = New String() {"b", "br", "d", "dr", "f", "fl", "ph", "g", "gr", "h", "j", "k", "cr", "ck", "l", "m", "n", "p", "q", "r", "s", "sh", "st", "t", "v", "w", "z"}

      '  Create array of 9 vowels
      lc_Vows = New String() {"a", "e", "i", "ee", "o", "oe", "u", "ay", "ey"}
      lc_Nums = New String() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
      '  Set up ranges for random start/end of inc/decrement loop
      lc_startIndex = 1
      ' Random.Next treats its upper bound as exclusive, so Next(1, 2) always returns 1. The loop
      ' below therefore appends exactly one consonant-vowel pair.
      lc_lastIndex = 2

      'Generates a random number between the start index and the end index
      li_stringBuilderLen = lc_Random.Next( _
       lc_startIndex, lc_lastIndex)

      'String builder is used for memory allocation/efficiency
      'Step 1, allocate initial capactiy to builder
      'Length will equal (different # of 2-letter combos * 4-letter num)
      lc_stringBuilder = New System.Text.StringBuilder( _
       lc_lastIndex * 4)

      ' Next(n) yields 0 to n-1, so every index stays inside its array. The first syllable comes
      ' from lc_Cons and the later ones from lc_Cons1.
      lc_stringBuilder.Append( _
        lc_Cons(lc_Random.Next(lc_Cons.Length)))

      'Append vowel
      lc_stringBuilder.Append( _
        lc_Vows(lc_Random.Next(lc_Vows.Length)))

      'Step 2, Concatenate 2-letter combos to password in randomized pairs
      'Ex: sh, ee, b, u, t, a, pause...
      'Generated string becomes sheebuta.....
      For lc_randomLoop = 0 To (li_stringBuilderLen - 1)
         ' With one pass the letters are consonant, vowel, consonant, vowel. For example cr + ee +
         ' st + ay gives creestay before the number is added.
         lc_stringBuilder.Append( _
          lc_Cons1(lc_Random.Next(lc_Cons1.Length)))
         lc_stringBuilder.Append( _
          lc_Vows(lc_Random.Next(lc_Vows.Length)))
      Next

      'Step 3: convert SB value to string for manipulation
      lc_generatedPassword = lc_stringBuilder.ToString

      'Append number to generated string
      lc_generatedPassword &= lc_Random.Next(2, 9999)

      ' Next(2, 9999) yields 2 to 9998, and the & operator turns it into text, so one to four
      ' digits end the result, e.g. creestay4521. The shortest result is 5 characters (baba2) and
      ' the longest is 12.
      Return lc_generatedPassword

   End Function

   '  Random source backed by a cryptographic generator.
   Private Class SecureRandom
      Inherits Random

      ''' <summary>
      ''' Random routes the Next overloads used above through Sample, so overriding this one method
      ''' replaces the source for all of them.
      ''' </summary>
      Protected Overrides Function Sample() As Double
         Dim lb_Bytes(3) As Byte
         ' A new provider is created and disposed by Using on every call, and it fills all four
         ' bytes of lb_Bytes.
         Using lc_Rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            lc_Rng.GetBytes(lb_Bytes)
         End Using
         ' The unsigned value runs from 0 to 4294967295, and dividing by 2^32 maps it into [0, 1)
         ' as Sample requires, never reaching 1. Bytes forming 2147483648 give 0.5, and Next(22)
         ' then returns Int(0.5 * 22) = 11.
         Return BitConverter.ToUInt32(lb_Bytes, 0) / 4294967296.0
      End Function
   End Class


   ' ==============================================================================
   ' -                       ¦(internal) ColorFromHex ¦                           -
   ' -                  ------------------------------------                      -
   ' ==============================================================================
   '  Purpose:
   '      Convert from hex to color.
   '  Calls:
   '     Nothing.
   '  Arguments:
   '     as_HexColor
   '  Returns:
   '     lc_Color
   '  Assumes:
   '     Nothing.
   ' ==============================================================================
   Friend Shared Function ColorFromHex(ByVal as_HexColor As String) As System.Drawing.Color
      Dim li_alpha As Integer
      Dim li_red As Integer
      Dim li_green As Integer
      Dim li_blue As Integer
      Dim lc_Color As Color

      ' Expects AARRGGBB: characters 0-1 are alpha, 2-3 red, 4-5 green and 6-7 blue, each read as
      ' base 16. Shorter input makes Substring throw ArgumentOutOfRangeException, non-hex digits
      ' make Convert.ToInt32 throw FormatException, and anything past the eighth character is
      ' ignored.
      li_alpha = Convert.ToInt32(as_HexColor.Substring(0, 2), 16)
      li_red = Convert.ToInt32(as_HexColor.Substring(2, 2), 16)
      li_green = Convert.ToInt32(as_HexColor.Substring(4, 2), 16)
      li_blue = Convert.ToInt32(as_HexColor.Substring(6, 2), 16)

      ' For example FF492F14 gives alpha 255, red 73, green 47 and blue 20. Two hex digits can
      ' only give 0 to 255, so FromArgb never receives an out-of-range channel.
      lc_Color = System.Drawing.Color.FromArgb(li_alpha, li_red, li_green, li_blue)

      Return lc_Color

   End Function


   ' ==============================================================================
   ' -                       ¦(internal) ColorToHex ¦                             -
   ' -                  ------------------------------------                      -
   ' ==============================================================================
   '  Purpose:
   '      Convert from color to hex.
   '  Calls:
   '     Nothing.
   '  Arguments:
   '     ac_Color
   '  Returns:
   '     ls_HexColor
   '  Assumes:
   '     Nothing.
   ' ==============================================================================
   Friend Shared Function ColorToHex(ByVal ac_Color As Color) As String
      Dim ls_hexColor As String

      ' Hex drops leading zeros, so each channel is padded to two digits to keep a fixed
      ' eight-character string; red 5 becomes 05. Hex writes uppercase, so ARGB 255, 0, 38, 76
      ' gives FF00264C, which ColorFromHex reads back to the same channels.
      ls_hexColor = Hex(ac_Color.A).PadLeft(2, CChar("0")) & Hex(ac_Color.R).PadLeft(2, CChar("0")) & Hex(ac_Color.G).PadLeft(2, CChar("0")) & Hex(ac_Color.B).PadLeft(2, CChar("0"))

      Return ls_hexColor

   End Function

   ' ==============================================================================
   ' -                       ¦(internal) StripPunctuation ¦                       -
   ' -                  ------------------------------------                      -
   ' ==============================================================================
   '  Purpose:
   '      Remove formatting from strings to put files into ePlus.
   '  Calls:
   '     Nothing.
   '  Arguments:
   '     as_UnformattedString
   '  Returns:
   '     ls_UnformattedString.
   '  Assumes:
   '     Nothing.
   ' ==============================================================================
   Friend Shared Function StripPunctuation(ByVal as_UnformattedString As String) As String

      ' Only spaces, hyphens, double quotes and single quotes are removed, while periods, commas
      ' and other marks stay. For example 12-34 "AB" becomes 1234AB. A Nothing argument throws
      ' NullReferenceException at the first Replace.
      as_UnformattedString = as_UnformattedString.Replace(" ", "")
      as_UnformattedString = as_UnformattedString.Replace("-", "")
      as_UnformattedString = as_UnformattedString.Replace("""", "")
      as_UnformattedString = as_UnformattedString.Replace("'", "")

      Return as_UnformattedString

   End Function

   ''' <summary>
   ''' Each field holds an AARRGGBB string in the form ColorFromHex reads. Fields stay Nothing until
   ''' a Create*Theme function sets them, and ColorFromHex would throw on Nothing.
   ''' </summary>
   Friend Class ColorScheme
      Friend Primary As String
      Friend PrimaryText As String
      Friend Accent As String
      Friend Text As String
      Friend Emphasis As String
      Friend EmphasisText As String
      Friend Background As String
      Friend Shadow As String
   End Class

   ''' <summary>
   ''' Each Create*Theme call returns a new ColorScheme, so a caller that changes one field affects
   ''' no other caller's scheme. Every theme sets all eight fields, and all of them with alpha FF.
   ''' </summary>
   Friend Shared Function CreateBrownTheme() As ColorScheme
      '
      '   Maroon & Olive colors. Based on national logo. Classic RenbeTix color scheme (FF492F14, FFCBA345, ppLyColorControl, FFFFE77F)
      '
      'FF492F14  FFFFFFFF   FFCBA345  FF492F14     Header (label fonts & border)
      'FF974333  FFFFFFFF   FFFFE77F  FF000000     Textboxes

      Dim lc_Colors As ColorScheme
      lc_Colors = New ColorScheme

      With lc_Colors
         .Primary = "FF492F14"
         .PrimaryText = "FFFFFFFF"
         .Accent = "FFCBA345"
         .Text = "FF492F14"
         .Emphasis = "FF974333"
         .EmphasisText = "FFFFFFFF"
         .Background = "FFFFE77F"
         .Shadow = "FF000000"
      End With

      Return lc_Colors

   End Function

   Friend Shared Function CreateNavyTheme() As ColorScheme


         Dim lc_Colors As ColorScheme
         lc_Colors = New ColorScheme

      With lc_Colors
         .Primary = "FF00264C"
         .PrimaryText = "FFFFFFFF"
         .Accent = "FFADD8E6"
         .Text = "FF000000"
         .Emphasis = "FF0066A5"
         .EmphasisText = "FFFFFFFF"
         .Background = "FFF2FBFF"
         .Shadow = "FF000000"
      End With

      Return lc_Colors

   End Function

   Friend Shared Function CreateGreenTheme() As ColorScheme

      'FF25521B  FFFFFFFF   FF5AC045  FFFFFF53     Header (label fonts & border)
      'FF008040  FFFFFFFF   FFC4F7B9  FF000000     Textboxes


         Dim lc_Colors As ColorScheme
         lc_Colors = New ColorScheme

      With lc_Colors
         .Primary = "FF25521B"
         .PrimaryText = "FFFFFFFF"
         .Accent = "FF5AC045"
         .Text = "FFFFFF53"
         .Emphasis = "FF008040"
         .EmphasisText = "FFFFFFFF"
         .Background = "FFC4F7B9"
         .Shadow = "FF000000"
      End With

      Return lc_Colors

   End Function


   ''' <summary>
   ''' Unlike the other themes, PrimaryText and EmphasisText here are FFFFFF00 rather than FFFFFFFF.
   ''' </summary>
   Friend Shared Function CreateRedTheme() As ColorScheme


      'FFD73128  FFFFFF00   FFEC770D  FF000000     Header (black & yellow)
      'FFFF0000  FFFFFF00   FFFFFF9B  FF000000     Text (red & yellow)


         Dim lc_Colors As ColorScheme
         lc_Colors = New ColorScheme

      With lc_Colors
         .Primary = "FFD73128"
         .PrimaryText = "FFFFFF00"
         .Accent = "FFEC770D"
         .Text = "FF000000"
         .Emphasis = "FFFF0000"
         .EmphasisText = "FFFFFF00"
         .Background = "FFFFFF9B"
         .Shadow = "FF000000"
      End With

      Return lc_Colors

   End Function

   Friend Shared Function CreateGreyTheme() As ColorScheme

      'FF3C3C3C  FFFFFFFF   FFC0C0C0  FF000000     Background, border, label font
      'FF5C5C5C  FFFFFFFF   FFD7D7D7  FF000000     Text font, focused field background, font color

         Dim lc_Colors As ColorScheme
         lc_Colors = New ColorScheme

      With lc_Colors
         .Primary = "FF3C3C3C"
         .PrimaryText = "FFFFFFFF"
         .Accent = "FFC0C0C0"
         .Text = "FF000000"
         .Emphasis = "FF5C5C5C"
         .EmphasisText = "FFFFFFFF"
         .Background = "FFD7D7D7"
         .Shadow = "FF000000"
      End With

      Return lc_Colors

   End Function

End Class

''' <summary>
''' Holds one aTm row in memory. Save never writes m_Index or the five abbreviation strings, Status
''' decides what Save does, and IComparable orders entries by PunchIn.
''' </summary>
Public Class TimeEntry
   Implements IComparable

#Region " Class data members "
   ''' <summary>
   ''' Zero means the entry has no database row yet. Save inserts when it is 0 and then stores the
   ''' new identity here.
   ''' </summary>
   Private m_IdTm As Integer
   Private m_IdEm As Integer
   Private m_IdPy As Integer
   Private m_EntryMode As TGeneral.ppTmMode
   ''' <summary>
   ''' Kept only in memory: loading by id resets it to 0, and Save does not write it.
   ''' </summary>
   Private m_Index As Integer
   ''' <summary>
   ''' Save acts only when this is StartNew (insert or update) or Deleted (delete). Any other value
   ''' makes Save do nothing.
   ''' </summary>
   Private m_Status As RenbeTix.Support.cEnum.Status
   Private m_PunchIn As DateTime
   Private m_PunchOut As DateTime
   Private m_Rate As Decimal
   Private m_Hours As Decimal
   Private m_IdCoInc As Integer
   Private m_IncType As TGeneral.ppTmIncType
   Private m_IncAbbreviation As String
   Private m_IdDp As Integer
   Private m_DpAbbreviation As String
   Private m_IdJ1 As Integer
   Private m_J1Abbreviation As String
   Private m_IdJ2 As Integer
   Private m_J2Abbreviation As String
   Private m_IdJ3 As Integer
   Private m_J3Abbreviation As String
#End Region


   ' ==============================================================================
   ' -                    ¦ (internal) Class Constructors ¦             -
   ' -                  --------------------------------------                      -
   ' ==============================================================================
   '  Purpose:
   '     Call for a new instance.
   '  Calls:
   '     Nothing.
   '  Arguments:
   '     ai_IdEm, ae_Mode.
   '  Returns:
   '     Nothing.
   '  Assumes:
   '     Nothing.
   ' ==============================================================================
   Public Sub New(ByVal ai_IdEm As Integer, ByVal ae_Mode As TGeneral.ppTmMode)
      ' Builds an entry that is not yet in the database: Id 0 makes Save insert it, and Status
      ' StartNew makes Save act at all. Abbreviations start empty and stay so until
      ' GetAbbreviations runs.
      Me.m_IdTm = 0
      Me.m_IdEm = ai_IdEm
      Me.m_IdPy = 0
      Me.m_EntryMode = ae_Mode
      Me.m_Status = RenbeTix.Support.cEnum.Status.StartNew    '  New
      Me.m_Index = 0
      ' Both punches begin at the same fixed date, so two fresh entries compare as equal in
      ' CompareTo until PunchIn is set.
      Me.m_PunchIn = #1/1/1753#
      Me.m_PunchOut = #1/1/1753#
      Me.m_Hours = 0
      Me.m_Rate = 0
      Me.m_IdCoInc = 0
      Me.m_IncType = TGeneral.ppTmIncType.Unknown          ' Unknown
      Me.m_IncAbbreviation = ""
      Me.m_IdDp = 0
      Me.m_DpAbbreviation = ""
      Me.m_IdJ1 = 0
      Me.m_J1Abbreviation = ""
      Me.m_IdJ2 = 0
      Me.m_J2Abbreviation = ""
      Me.m_IdJ3 = 0
      Me.m_J3Abbreviation = ""

   End Sub

   ' ==============================================================================
   ' -                    ¦ (internal) Class Constructors ¦             -
   ' -                  --------------------------------------                      -
   ' ==============================================================================
   '  Purpose:
   '     Call for an existing instance.
   '  Calls:
   '     Nothing.
   '  Arguments:
   '     ai_Id.
   '  Returns:
   '     Nothing.
   '  Assumes:
   '     Nothing.
   ' ==============================================================================
   Public Sub New(ByVal ai_Id As Integer)
      Dim lc_Command As System.Data.OleDb.OleDbCommand
      Dim lc_OleDbDataReader As System.Data.OleDb.OleDbDataReader

      lc_Command = New System.Data.OleDb.OleDbCommand
      lc_Command.Connection = AppState.Company.Connection

      lc_Command.CommandText = _
         "SELECT * FROM aTm WHERE Id = ?"
      lc_Command.Parameters.AddWithValue("Id", ai_Id)
      ' OLE DB parameters are positional, so the name Id is only a label and the value binds to
      ' the single ?. The shared connection must already be open, or ExecuteReader throws
      ' InvalidOperationException. ExecuteReader sits outside the Try, so if it fails there is no
      ' reader to close.
      lc_OleDbDataReader = lc_Command.ExecuteReader

      Try

         ' If no row has this id, no field is assigned: numbers stay 0, strings stay Nothing and
         ' dates stay DateTime.MinValue, unlike the other constructor's defaults. Status also
         ' stays at the enum's zero value.
         If lc_OleDbDataReader.HasRows() Then
            lc_OleDbDataReader.Read()

            ' CInt, CDate and CDec throw InvalidCastException on a DBNull column, so every column
            ' read here must be non-null. The Finally still closes the reader when that happens.
            Me.m_IdTm = CInt(lc_OleDbDataReader("Id"))
            Me.m_IdEm = CInt(lc_OleDbDataReader("IdEm"))
            Me.m_IdPy = CInt(lc_OleDbDataReader("IdPy"))
            Me.m_EntryMode = CType(lc_OleDbDataReader("EntryMode"), TGeneral.ppTmMode)
            Me.m_Status = CType(lc_OleDbDataReader("Status"), RenbeTix.Support.cEnum.Status)
            Me.m_Index = 0
            Me.m_PunchIn = CDate(lc_OleDbDataReader("PunchIn"))
            Me.m_PunchOut = CDate(lc_OleDbDataReader("PunchOut"))
            Me.m_Hours = CDec(lc_OleDbDataReader("Hours"))
            Me.m_Rate = CDec(lc_OleDbDataReader("Rate"))
            Me.m_IdCoInc = CInt(lc_OleDbDataReader("IdCoInc"))
            Me.m_IncType = CType(lc_OleDbDataReader("IncType"), TGeneral.ppTmIncType)
            ' Abbreviations are not columns of aTm. They are cleared here and filled only by
            ' GetAbbreviations.
            Me.m_IncAbbreviation = ""
            Me.m_IdDp = CInt(lc_OleDbDataReader("IdDp"))
            Me.m_DpAbbreviation = ""
            Me.m_IdJ1 = CInt(lc_OleDbDataReader("IdJ1"))
            Me.m_J1Abbreviation = ""
            Me.m_IdJ2 = CInt(lc_OleDbDataReader("IdJ2"))
            Me.m_J2Abbreviation = ""
            Me.m_IdJ3 = CInt(lc_OleDbDataReader("IdJ3"))
            Me.m_J3Abbreviation = ""

         End If

      Finally
         ' Closing in Finally releases the shared connection even when a conversion above throws.
         ' A reader left open would block further commands on the same connection.
         lc_OleDbDataReader.Close()
      End Try
      lc_OleDbDataReader = Nothing
      lc_Command = Nothing

   End Sub

   ''' <summary>
   ''' Status picks the action. StartNew writes the row, inserting when Id is 0 and updating
   ''' otherwise; Deleted removes it; any other status leaves the database as is. Status is not
   ''' changed here, so a second Save of a StartNew entry updates the row it just inserted, because
   ''' Id is then set.
   ''' </summary>
   Public Sub Save()
      Dim lc_Command As System.Data.OleDb.OleDbCommand
      Dim lc_OleDbDataAdapter As System.Data.OleDb.OleDbDataAdapter
      Dim lc_OleDbCommandBuilder As System.Data.OleDb.OleDbCommandBuilder
      Dim lc_DataTable As DataTable
      Dim lc_DataRow As DataRow

      lc_Command = New System.Data.OleDb.OleDbCommand
      lc_Command.Connection = AppState.Company.Connection
      '
      '  Save
      '
      If Me.m_Status = RenbeTix.Support.cEnum.Status.StartNew Then
         ' The select gives the adapter the table schema and, for an existing entry, its current
         ' row. The command builder derives the INSERT and UPDATE from this single-table select.
         lc_Command.CommandText = "SELECT TOP 1 * FROM aTm WHERE Id = ?"
         lc_Command.Parameters.AddWithValue("Id", Me.m_IdTm)

         lc_OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter
         lc_OleDbDataAdapter.SelectCommand = lc_Command
         lc_OleDbCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(lc_OleDbDataAdapter)

         lc_DataTable = New DataTable
         lc_OleDbDataAdapter.Fill(lc_DataTable)

         If Me.m_IdTm = 0 Then
            lc_DataRow = lc_DataTable.NewRow
         Else
            ' An existing Id must match a row; if none does, Rows(0) throws
            ' IndexOutOfRangeException.
            lc_DataRow = lc_DataTable.Rows(0)
         End If

         ' Id is not written to the row. On insert its value comes from the database and is read
         ' back below.
         lc_DataRow.Item("IdEm") = Me.m_IdEm
         lc_DataRow.Item("IdPy") = Me.m_IdPy
         lc_DataRow.Item("EntryMode") = Me.m_EntryMode
         lc_DataRow.Item("Status") = Me.m_Status
         lc_DataRow.Item("PunchIn") = Me.m_PunchIn
         lc_DataRow.Item("PunchOut") = Me.m_PunchOut
         lc_DataRow.Item("Hours") = Me.m_Hours
         lc_DataRow.Item("Rate") = Me.m_Rate
         lc_DataRow.Item("IdCoInc") = Me.m_IdCoInc
         lc_DataRow.Item("IncType") = Me.m_IncType
         lc_DataRow.Item("IdDp") = Me.m_IdDp
         lc_DataRow.Item("IdJ1") = Me.m_IdJ1
         lc_DataRow.Item("IdJ2") = Me.m_IdJ2
         lc_DataRow.Item("IdJ3") = Me.m_IdJ3

         If Me.m_IdTm = 0 Then
            ' NewRow only creates a detached row, and adding it marks it Added so Update issues an
            ' INSERT. An existing row is already Modified by the assignments above, so Update
            ' issues an UPDATE instead.
            lc_DataTable.Rows.Add(lc_DataRow)

         End If

         lc_OleDbDataAdapter.Update(lc_DataTable)

         If Me.m_IdTm = 0 Then
            lc_Command.Parameters.Clear()
            lc_Command.CommandText = _
                  "SELECT @@IDENTITY AS IdNew FROM aTm"
            ' Parameters are cleared so the old Id value is not sent to this parameterless query.
            ' @@IDENTITY returns the last identity created on this connection, here the row just
            ' inserted. Storing it makes later Saves update rather than insert.
            Me.m_IdTm = CInt(lc_Command.ExecuteScalar)
         End If

      ElseIf Me.m_Status = RenbeTix.Support.cEnum.Status.Deleted Then
         ' An entry never saved has Id 0, so marking it Deleted and saving touches nothing.
         If Me.m_IdTm > 0 Then
            lc_Command.CommandText = "DELETE FROM aTm WHERE Id = ?"
            lc_Command.Parameters.AddWithValue("Id", Me.m_IdTm)
            lc_Command.ExecuteNonQuery()
         End If

      End If

      lc_Command = Nothing

   End Sub

   ''' <summary>
   ''' Fills the five abbreviation fields from the lookup table for each id, so it must run after
   ''' the ids hold their final values; changing an id later leaves its abbreviation stale.
   ''' ExecuteScalar returns Nothing when no row matches, giving Nothing rather than an empty
   ''' string, and a DBNull Abbreviation makes CStr throw.
   ''' </summary>
   Public Sub GetAbbreviations()
      Dim lc_Command As System.Data.OleDb.OleDbCommand

      lc_Command = New System.Data.OleDb.OleDbCommand
      lc_Command.Connection = AppState.Company.Connection

      lc_Command.CommandText = "SELECT Abbreviation FROM aCoInc WHERE Id = ?"
      ' Clearing before each reuse keeps exactly one positional parameter. Leaving the previous
      ' one would send two values for a single ?.
      lc_Command.Parameters.Clear()
      lc_Command.Parameters.AddWithValue("Id", Me.m_IdCoInc)
      Me.m_IncAbbreviation = CStr(lc_Command.ExecuteScalar)

      lc_Command.CommandText = "SELECT Abbreviation FROM aDp WHERE Id = ?"
      lc_Command.Parameters.Clear()
      lc_Command.Parameters.AddWithValue("Id", Me.m_IdDp)
      Me.m_DpAbbreviation = CStr(lc_Command.ExecuteScalar)

      lc_Command.CommandText = "SELECT Abbreviation FROM aJ1 WHERE Id = ?"
      lc_Command.Parameters.Clear()
      lc_Command.Parameters.AddWithValue("Id", Me.m_IdJ1)
      Me.m_J1Abbreviation = CStr(lc_Command.ExecuteScalar)

      lc_Command.CommandText = "SELECT Abbreviation FROM aJ2 WHERE Id = ?"
      lc_Command.Parameters.Clear()
      lc_Command.Parameters.AddWithValue("Id", Me.m_IdJ2)
      Me.m_J2Abbreviation = CStr(lc_Command.ExecuteScalar)

      lc_Command.CommandText = "SELECT Abbreviation FROM aJ3 WHERE Id = ?"
      lc_Command.Parameters.Clear()
      lc_Command.Parameters.AddWithValue("Id", Me.m_IdJ3)
      Me.m_J3Abbreviation = CStr(lc_Command.ExecuteScalar)

   End Sub

#Region " Implementation of IComparable interface support function(s) "
   '
   '   CompareTo
   '
   Private Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
      ' Orders by PunchIn only, earliest first, for sorts that use the non-generic IComparable,
      ' such as Array.Sort. An 8:00 entry against a 9:30 one returns -1, and equal punches return
      ' 0 whatever the other fields hold. A non-TimeEntry argument throws InvalidCastException,
      ' and Nothing leads to NullReferenceException on PunchIn.
      Dim lc_item As TimeEntry = DirectCast(obj, TimeEntry)
      ' If I represent an earlier punch in, I return less than zero.

      If Me.m_PunchIn > lc_item.PunchIn Then
         Return 1
      ElseIf Me.m_PunchIn = lc_item.PunchIn Then
         Return 0
      Else
         Return -1
      End If

   End Function

#End Region ' Implementation of IComparable interface support function(s)

#Region " Properties "
   Public Property Id() As Integer
      Get
         Return Me.m_IdTm
      End Get

      Set(ByVal Value As Integer)
         ' Setting this switches Save between insert (0) and update (non-zero) for a StartNew
         ' entry.
         Me.m_IdTm = Value
      End Set
   End Property

   Public Property IdEm() As Integer
      Get
         Return Me.m_IdEm
      End Get

      Set(ByVal Value As Integer)
         Me.m_IdEm = Value
      End Set
   End Property

   Public Property IdPy() As Integer
      Get
         Return Me.m_IdPy
      End Get

      Set(ByVal Value As Integer)
         Me.m_IdPy = Value
      End Set
   End Property

   Public Property Mode() As TGeneral.ppTmMode
      Get
         Return Me.m_EntryMode
      End Get

      Set(ByVal Value As TGeneral.ppTmMode)
         Me.m_EntryMode = Value
      End Set
   End Property

   ''' <summary>
   ''' Friend, so only this assembly can set the status that decides whether Save writes, deletes or
   ''' does nothing.
   ''' </summary>
   Friend Property Status() As RenbeTix.Support.cEnum.Status
      Get
         Return Me.m_Status
      End Get

      Set(ByVal Value As RenbeTix.Support.cEnum.Status)
         Me.m_Status = Value
      End Set
   End Property

   ''' <summary>
   ''' Caller-managed position. Save never stores it, and loading by id resets it to 0.
   ''' </summary>
   Public Property Index() As Integer
      Get
         Return Me.m_Index
      End Get

      Set(ByVal Value As Integer)
         Me.m_Index = Value
      End Set
   End Property

   ''' <summary>
   ''' The only value CompareTo uses, so changing it can reorder a sorted list.
   ''' </summary>
   Public Property PunchIn() As DateTime
      Get
         Return Me.m_PunchIn
      End Get

      Set(ByVal Value As DateTime)
         Me.m_PunchIn = Value
      End Set
   End Property

   Public Property PunchOut() As DateTime
      Get
         Return Me.m_PunchOut
      End Get

      Set(ByVal Value As DateTime)
         Me.m_PunchOut = Value
      End Set
   End Property

   ''' <summary>
   ''' Stored and loaded as given. Nothing here derives Hours from the punch times.
   ''' </summary>
   Public Property Hours() As Decimal
      Get
         Return Me.m_Hours
      End Get

      Set(ByVal Value As Decimal)
         Me.m_Hours = Value
      End Set
   End Property

   Public Property Rate() As Decimal
      Get
         Return Me.m_Rate
      End Get

      Set(ByVal Value As Decimal)
         Me.m_Rate = Value
      End Set
   End Property

   Public Property IdCoInc() As Integer
      Get
         Return Me.m_IdCoInc
      End Get

      Set(ByVal Value As Integer)
         Me.m_IdCoInc = Value
      End Set
   End Property

   Public Property IncType() As TGeneral.ppTmIncType
      Get
         Return Me.m_IncType
      End Get

      Set(ByVal Value As TGeneral.ppTmIncType)
         Me.m_IncType = Value
      End Set
   End Property

   ''' <summary>
   ''' Not written by Save, so a value set here is lost on reload and replaced when GetAbbreviations
   ''' runs.
   ''' </summary>
   Public Property IncAbbreviation() As String
      Get
         Return Me.m_IncAbbreviation
      End Get

      Set(ByVal Value As String)
         Me.m_IncAbbreviation = Value
      End Set
   End Property

   Public Property IdDp() As Integer
      Get
         Return Me.m_IdDp
      End Get

      Set(ByVal Value As Integer)
         Me.m_IdDp = Value
      End Set
   End Property

   Public Property DpAbbreviation() As String
      Get
         Return Me.m_DpAbbreviation
      End Get

      Set(ByVal Value As String)
         Me.m_DpAbbreviation = Value
      End Set
   End Property

   Public Property IdJ1() As Integer
      Get
         Return Me.m_IdJ1
      End Get

      Set(ByVal Value As Integer)
         Me.m_IdJ1 = Value
      End Set
   End Property

   Public Property J1Abbreviation() As String
      Get
         Return Me.m_J1Abbreviation
      End Get

      Set(ByVal Value As String)
         Me.m_J1Abbreviation = Value
      End Set
   End Property

   Public Property IdJ2() As Integer
      Get
         Return Me.m_IdJ2
      End Get

      Set(ByVal Value As Integer)
         Me.m_IdJ2 = Value
      End Set
   End Property

   Public Property J2Abbreviation() As String
      Get
         Return Me.m_J2Abbreviation
      End Get

      Set(ByVal Value As String)
         Me.m_J2Abbreviation = Value
      End Set
   End Property

   Public Property IdJ3() As Integer
      Get
         Return Me.m_IdJ3
      End Get

      Set(ByVal Value As Integer)
         Me.m_IdJ3 = Value
      End Set
   End Property

   ''' <summary>
   ''' Like the other abbreviation properties, this changes only memory. GetAbbreviations overwrites
   ''' it from aJ3 using IdJ3.
   ''' </summary>
   Public Property J3Abbreviation() As String
      Get
         Return Me.m_J3Abbreviation
      End Get

      Set(ByVal Value As String)
         Me.m_J3Abbreviation = Value
      End Set
   End Property
#End Region ' Properties

End Class
End Namespace
