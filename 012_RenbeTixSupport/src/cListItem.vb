''' <summary>
''' Holds one entry for a list: a display string plus optional numeric ids, string keys, two flags
''' and a status, each readable and writable through a matching property. Each constructor overload
''' fills a different subset of those fields, and anything it skips keeps its type default: Nothing
''' for the strings, 0 for the ids, False for the flags. Overloads are told apart only by parameter
''' types, so New("Ann", 5) binds to the Integer form and New("Ann", "A5") to the String form.
''' </summary>
Public Class cListItem

    Private p_Display As String       ' Client-defined name.
    Private p_Id As Integer           ' Primary key.
    Private p_IdAux As Integer        ' Optional auxiliary id.
    Private p_Key As String           ' Alphanumeric key.
    Private p_KeyAux As String        ' Alphanumeric auxiliary key.
    Private p_Flag As Boolean         ' Optional flag to qualify the item.
    Private p_FlagAux As Boolean      ' Optional auxiliary flag.
    ''' <summary>
    ''' Only the constructor taking Display, Flag, Id and IdAux sets this to Active; every other
    ''' overload leaves it at the enum's zero value until Status is assigned.
    ''' </summary>
    Private p_Status As cEnum.Status

    ''' <summary>
    ''' Key and KeyAux stay Nothing here, so callers comparing keys should not assume an empty
    ''' string.
    ''' </summary>
    Public Sub New(ByVal as_Display As String, ByVal ai_Id As Integer)
        p_Display = as_Display
        p_Id = ai_Id
    End Sub

    Public Sub New(ByVal as_Display As String, ByVal ai_Id As Integer, ByVal ai_IdAux As Integer)
        p_Display = as_Display
        p_Id = ai_Id
        p_IdAux = ai_IdAux
    End Sub

    Public Sub New(ByVal as_Display As String, ByVal as_Key As String)
        p_Display = as_Display
        p_Key = as_Key
    End Sub

    Public Sub New(ByVal as_Display As String, ByVal as_Key As String, ByVal ai_Id As Integer)
        p_Display = as_Display
        p_Key = as_Key
        p_Id = ai_Id
    End Sub

    ''' <summary>
    ''' Shares its four-argument shape with the Display, Flag, FlagAux, Id and Display, Key, Id,
    ''' IdAux overloads; the types of the second and third arguments pick which one runs, e.g. ("x",
    ''' "k", True, 3) lands here.
    ''' </summary>
    Public Sub New(ByVal as_display As String, ByVal as_Key As String, ByVal ab_Flag As Boolean, ByVal ai_Id As Integer)
        p_Display = as_display
        p_Key = as_Key
        p_Flag = ab_Flag
        p_Id = ai_Id
    End Sub

    Public Sub New(ByVal as_Display As String, ByVal ab_Flag As Boolean, ByVal ai_Id As Integer)
        p_Display = as_Display
        p_Flag = ab_Flag
        p_Id = ai_Id
    End Sub

    Public Sub New(ByVal as_Display As String, ByVal ab_Flag As Boolean, ByVal ab_FlagAux As Boolean, ByVal ai_Id As Integer)
        p_Display = as_Display
        p_Flag = ab_Flag
        p_FlagAux = ab_FlagAux
        p_Id = ai_Id
    End Sub

    ''' <summary>
    ''' Marks the item Active, unlike the other overloads, so items built this way report a
    ''' different Status from otherwise identical ones.
    ''' </summary>
    Public Sub New(ByVal as_Display As String, ByVal ab_Flag As Boolean, ByVal ai_Id As Integer, ByVal ai_IdAux As Integer)
        p_Display = as_Display
        p_Flag = ab_Flag
        p_Id = ai_Id
        p_IdAux = ai_IdAux
        p_Status = cEnum.Status.Active
    End Sub

    Public Sub New(ByVal as_Display As String, ByVal as_Key As String, ByVal ai_Id As Integer, ByVal ai_IdAux As Integer)
        p_Display = as_Display
        p_Key = as_Key
        p_Id = ai_Id
        p_IdAux = ai_IdAux
    End Sub

    ''' <summary>
    ''' Fullest overload: sets both keys and both ids but leaves the flags False and Status at its
    ''' default.
    ''' </summary>
    Public Sub New(ByVal as_Display As String, ByVal as_Key As String, ByVal as_KeyAux As String, _
        ByVal ai_Id As Integer, ByVal ai_IdAux As Integer)
        p_Display = as_Display
        p_Key = as_Key
        p_KeyAux = as_KeyAux
        p_Id = ai_Id
        p_IdAux = ai_IdAux
    End Sub

    Public Property Display() As String
        Get
            Return p_Display
        End Get
        Set(ByVal Value As String)
            p_Display = Value
        End Set
    End Property

    Public Property Id() As Integer
        Get
            Return p_Id
        End Get
        Set(ByVal Value As Integer)
            p_Id = Value
        End Set
    End Property

    Public Property IdAux() As Integer
        Get
            Return p_IdAux
        End Get
        Set(ByVal Value As Integer)
            p_IdAux = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return p_Key
        End Get
        Set(ByVal Value As String)
            p_Key = Value
        End Set
    End Property

    Public Property KeyAux() As String
        Get
            Return p_KeyAux
        End Get
        Set(ByVal Value As String)
            p_KeyAux = Value
        End Set
    End Property

    Public Property Flag() As Boolean
        Get
            Return p_Flag
        End Get
        Set(ByVal Value As Boolean)
            p_Flag = Value
        End Set
    End Property

    Public Property FlagAux() As Boolean
        Get
            Return p_FlagAux
        End Get
        Set(ByVal Value As Boolean)
            p_FlagAux = Value
        End Set
    End Property

    Public Property Status() As cEnum.Status
        Get
            Return p_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            p_Status = Value
        End Set
    End Property

End Class
