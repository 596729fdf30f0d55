''' <summary>
''' Holds a postal address read from an XML node and formats it for printing, either as a list of
''' non-blank lines or as a fixed two-line block. The constructor copies element text into private
''' fields once, and each read-only property rebuilds its output from those fields on every call.
''' Lines uses CityStateZip for its locality line, so changing that format changes both.
''' </summary>
Public Class cPrAddress

#Region " Property Declarations "

    Private _Street1 As String
    Private _Street2 As String
    Private _City As String
    Private _State As String
    Private _Zip As String
    Private _IncludeCountry As Boolean
    ''' <summary>
    ''' Used in output only while _IncludeCountry is True.
    ''' </summary>
    Private _Country As String

#End Region

#Region " New "

    Public Sub New(ByVal ax_Node As Xml.XmlNode)

        ' Street1, Street2, City, State and PostalCode must all be present, because a missing
        ' element makes SelectSingleNode return Nothing and reading InnerText then throws.
        _Street1 = ax_Node.SelectSingleNode("Street1").InnerText
        _Street2 = ax_Node.SelectSingleNode("Street2").InnerText
        _City = ax_Node.SelectSingleNode("City").InnerText
        _State = ax_Node.SelectSingleNode("State").InnerText
        _Zip = ax_Node.SelectSingleNode("PostalCode").InnerText

        ' With no IncludeCountry element the country is switched off and set blank, so the
        ' formatters never see a null country.
        If IsNothing(ax_Node.SelectSingleNode("IncludeCountry")) Then
            _IncludeCountry = False
            _Country = ""
        Else
            ' The text is converted implicitly to Boolean, so "True" or "False" work and other
            ' text throws; a Country element must then also exist.
            _IncludeCountry = ax_Node.SelectSingleNode("IncludeCountry").InnerText
            _Country = ax_Node.SelectSingleNode("Country").InnerText
        End If

    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property Street1() As String
        Get
            Return _Street1
        End Get
    End Property

    Public ReadOnly Property Street2() As String
        Get
            Return _Street2
        End Get
    End Property

    Public ReadOnly Property Lines() As String()
        Get
            Dim m_Addr(0) As String
            ' Holds the index of the last filled slot; -1 means nothing has been added yet.
            Dim m_Count As Integer = -1
            If _Street1.Trim.Length > 0 Then
                m_Count += 1
                ' No Preserve is needed here because nothing has been stored yet.
                ReDim m_Addr(m_Count)
                m_Addr(m_Count) = _Street1.Trim
            End If
            If _Street2.Trim.Length > 0 Then
                m_Count += 1
                ReDim Preserve m_Addr(m_Count)
                m_Addr(m_Count) = _Street2.Trim
            End If
            ' The locality line is added if any part is non-blank, so City "Austin" with Zip
            ' "78701" gives "Austin 78701".
            If _City.Trim.Length > 0 Or _State.Trim.Length > 0 Or _Zip.Trim.Length > 0 Then
                m_Count += 1
                ReDim Preserve m_Addr(m_Count)
                m_Addr(m_Count) = CityStateZip
            End If
            If _IncludeCountry Then
                If _Country.Trim.Length > 0 Then
                    m_Count += 1
                    ReDim Preserve m_Addr(m_Count)
                    m_Addr(m_Count) = _Country.Trim
                End If
            End If
            ' A fully blank address still returns one empty line rather than an array with nothing
            ' in it.
            If m_Count < 0 Then
                m_Count = 0
                m_Addr(0) = ""
            End If
            Return m_Addr
        End Get
    End Property

    Public ReadOnly Property Lines2() As String()
        Get
            ' Always returns exactly two lines, street then locality, and either one may be empty.
            Dim m_Addr(1) As String
            m_Addr(0) = ""
            m_Addr(1) = ""
            If _Street1.Trim.Length > 0 Then m_Addr(0) = _Street1.Trim
            If _Street2.Trim.Length > 0 Then
                ' The streets share the first line, for example "12 Main St, Apt 4".
                If m_Addr(0).Length > 0 Then m_Addr(0) += ", "
                m_Addr(0) += _Street2.Trim
            End If
            If _City.Trim.Length > 0 Or _State.Trim.Length > 0 Or _Zip.Trim.Length > 0 Then
                If _City.Trim.Length > 0 Then m_Addr(1) = _City.Trim + " "
                If _State.Trim.Length > 0 Then m_Addr(1) += _State.Trim + " "
                If _Zip.Trim.Length > 0 Then m_Addr(1) += _Zip.Trim
            End If
            If _IncludeCountry Then
                If _Country.Trim.Length > 0 Then
                    ' The country goes on the locality line after a space rather than on a line of
                    ' its own.
                    m_Addr(1) += " " + _Country.Trim
                End If
            End If
            Return m_Addr
        End Get
    End Property

    Public ReadOnly Property CityStateZip() As String
        Get
            Dim m_Addr As String = ""
            ' A trailing space remains when later parts are blank, for example "Austin TX ".
            If _City.Trim.Length > 0 Then m_Addr = _City.Trim + " "
            If _State.Trim.Length > 0 Then m_Addr += _State.Trim + " "
            If _Zip.Trim.Length > 0 Then m_Addr += _Zip.Trim
            Return m_Addr
        End Get
    End Property

#End Region

End Class
