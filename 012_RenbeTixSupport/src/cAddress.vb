Option Explicit On

' A copy of 016_PrivaDex's RenbeTix.Support.cAddress (016 keeps its own, as it stands alone), here
' public in RenbeTix.Support for 001, 003, 005, 008, 014 and 015.

Public Class cAddress
#Region " Fields "
  Private ms_Street1 As String = ""
  Private ms_Street2 As String = ""
  Private ms_City As String = ""
  Private ms_State As String = ""
  Private ms_PostalCode As String = ""

  Private mb_IncludeCountry As Boolean = False
  Private ms_Country As String = ""

  Private mb_UseCountryCode As Boolean = False
  Private ms_Province As String = ""
  Private ms_CountryCode As String = ""
#End Region

#Region " Properties: ReadOnly "
  ''' <summary>
  ''' One element per non-blank part, in order: Street1, Street2, city-state-zip, then Country when
  ''' IncludeCountry is True. The array is never empty; with all parts blank it holds a single "".
  ''' </summary>
  Public ReadOnly Property Lines() As String()
    Get
      Dim as_Lines() As String
      Dim IndexLast As Integer
      ReDim as_Lines(0)

      IndexLast = -1  'IndexLast will be incremented as lines are added; start before all lines

      If ms_Street1.Trim.Length > 0 Then
        IndexLast += 1
        ' Plain ReDim is enough here because this is the first line that can be added.
        ReDim as_Lines(IndexLast)
        as_Lines(IndexLast) = ms_Street1.Trim
      End If

      If ms_Street2.Trim.Length > 0 Then
        IndexLast += 1
        ' Preserve keeps the lines already added; without it they would become Nothing.
        ReDim Preserve as_Lines(IndexLast)
        as_Lines(IndexLast) = ms_Street2.Trim
      End If

      If ms_City.Trim.Length > 0 Or ms_State.Trim.Length > 0 Or ms_PostalCode.Trim.Length > 0 Then
        IndexLast += 1
        ReDim Preserve as_Lines(IndexLast)
        as_Lines(IndexLast) = Me.CityStateZip
      End If

      If mb_IncludeCountry AndAlso ms_Country.Trim.Length > 0 Then
        IndexLast += 1
        ReDim Preserve as_Lines(IndexLast)
        as_Lines(IndexLast) = ms_Country.Trim
      End If

      ' Nothing was added, so the one slot from the ReDim at the top is filled with "", and
      ' callers can always read index 0.
      If IndexLast < 0 Then
        IndexLast = 0
        as_Lines(0) = ""
      End If

      Return as_Lines
    End Get
  End Property
  ''' <summary>
  ''' Always two elements. Streets joined by ", " go on the first; city, state, postal code and
  ''' country go on the second. A blank side stays "".
  ''' </summary>
  Public ReadOnly Property Lines2() As String()
    Get
      Dim as_Lines(1) As String
      as_Lines(0) = ""
      as_Lines(1) = ""

      If ms_Street1.Trim.Length > 0 Then
        as_Lines(0) = ms_Street1.Trim
      End If

      If ms_Street2.Trim.Length > 0 Then
        If as_Lines(0).Length > 0 Then as_Lines(0) &= ", "
        as_Lines(0) &= ms_Street2.Trim
      End If

      If ms_City.Trim.Length > 0 Or ms_State.Trim.Length > 0 Or ms_PostalCode.Trim.Length > 0 Then
        If ms_City.Trim.Length > 0 Then
          as_Lines(1) = ms_City.Trim & " "
        End If
        If ms_State.Trim.Length > 0 Then
          as_Lines(1) &= ms_State.Trim & " "
        End If
        If ms_PostalCode.Trim.Length > 0 Then
          as_Lines(1) &= ms_PostalCode.Trim
        End If
      End If

      If mb_IncludeCountry AndAlso ms_Country.Trim.Length > 0 Then
        If as_Lines(1).Length > 0 Then as_Lines(1) &= " "
        as_Lines(1) &= ms_Country.Trim
      End If

      Return as_Lines
    End Get
  End Property
  ''' <summary>
  ''' City "Springfield", State "IL", PostalCode "62701" give "Springfield IL 62701". All three
  ''' blank gives "".
  ''' </summary>
  Public ReadOnly Property CityStateZip() As String
    Get
      Dim s_CityStateZip As String = ""
      If ms_City.Trim.Length > 0 Then
        s_CityStateZip = ms_City.Trim & " "
      End If

      If ms_State.Trim.Length > 0 Then
        s_CityStateZip &= ms_State.Trim & " "
      End If

      If ms_PostalCode.Trim.Length > 0 Then
        s_CityStateZip &= ms_PostalCode.Trim
      End If

      Return s_CityStateZip
    End Get
  End Property
#End Region

#Region " Properties "
  ''' <summary>
  ''' Setters store values as given. Lines, Lines2 and CityStateZip call Trim on every part, so a
  ''' Nothing street, city, state or postal code raises NullReferenceException on read. Country is
  ''' trimmed only when IncludeCountry is True, since AndAlso stops first.
  ''' </summary>
  Public Property Street1() As String
    Get
      Return ms_Street1
    End Get
    Set(ByVal Value As String)
      ms_Street1 = Value
    End Set
  End Property
  Public Property Street2() As String
    Get
      Return ms_Street2
    End Get
    Set(ByVal Value As String)
      ms_Street2 = Value
    End Set
  End Property
  Public Property City() As String
    Get
      Return ms_City
    End Get
    Set(ByVal Value As String)
      ms_City = Value
    End Set
  End Property
  Public Property State() As String
    Get
      Return ms_State
    End Get
    Set(ByVal Value As String)
      ms_State = Value
    End Set
  End Property
  Public Property PostalCode() As String
    Get
      Return ms_PostalCode
    End Get
    Set(ByVal Value As String)
      ms_PostalCode = Value
    End Set
  End Property

  Public Property IncludeCountry() As Boolean
    Get
      Return mb_IncludeCountry
    End Get
    Set(ByVal Value As Boolean)
      mb_IncludeCountry = Value
    End Set
  End Property
  Public Property Country() As String
    Get
      Return ms_Country
    End Get
    Set(ByVal Value As String)
      ms_Country = Value
    End Set
  End Property


  Public Property UseCountryCode() As Boolean
    Get
      Return mb_UseCountryCode
    End Get
    Set(ByVal Value As Boolean)
      mb_UseCountryCode = Value
    End Set
  End Property
  Public Property Province() As String
    Get
      Return ms_Province
    End Get
    Set(ByVal Value As String)
      ms_Province = Value
    End Set
  End Property
  Public Property CountryCode() As String
    Get
      Return ms_CountryCode
    End Get
    Set(ByVal Value As String)
      ms_CountryCode = Value
    End Set
  End Property

#End Region
End Class
