''' <summary>
''' Holds one element that can nest: display text and index, title and display title, a data string,
''' a Level, a Selected flag, a CollapsibleEnable integer and a Collection of child elements, all
''' plain get/set pairs over private fields. Only the constructor taking a CkElement value creates
''' the child Collection. It also sets the inherited Id and SQL fields, so the object maps to table
''' tData with key column Id and the element value as identifier. The parameterless and index
''' constructors leave ChildElements Nothing until a caller assigns one, and the index constructor
''' only stores Index.
''' </summary>
Public Class cTaxElement
    Inherits cBase

    Private mb_Selected As Boolean
    Private mi_Index As Integer
    Private ms_DisplayText As String
    Private ms_DisplayIndex As String
    Private ms_Data As String
    Private i_Level As Integer
    Private ms_Title As String
    Private ms_DisplayTitle As String
    Private mi_CollapsibleEnable As Integer

    Private moc_ChildElements As Collection

    Friend Sub New(ByVal aie_Element As Support.cEnum.CkElement)
        MyBase.New()
        '-----
        Me.Id = aie_Element
        Me.mis_SQLTable = "tData"
        Me.mis_SQLKey = "Id"
        Me.mis_SQLIDF = aie_Element
        '-----
        moc_ChildElements = New Collection()
    End Sub

    Friend Sub New()
        MyBase.New()
    End Sub
    Friend Sub New(ByVal ai_Index As Integer)
        MyBase.New()
        Me.Index = ai_Index
    End Sub


    Friend Property CollapsibleEnable() As Integer
        Get
            Return mi_CollapsibleEnable
        End Get
        Set(ByVal ai_Value As Integer)
            mi_CollapsibleEnable = ai_Value
        End Set
    End Property
    Friend Property Data() As String
        Get
            Return ms_Data
        End Get
        Set(ByVal as_Value As String)
            ms_Data = as_Value
        End Set
    End Property

    Friend Overloads Property Selected() As Boolean
        Get
            Return mb_Selected
        End Get
        Set(ByVal ab_Value As Boolean)
            mb_Selected = ab_Value
        End Set
    End Property

    Friend Property Level() As Integer
        Get
            Return i_Level
        End Get
        Set(ByVal ai_Value As Integer)
            i_Level = ai_Value
        End Set
    End Property

    Friend Overloads Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal ab_Value As Integer)
            mi_Index = ab_Value
        End Set
    End Property

    Friend Overloads Property DisplayText() As String
        Get
            Return ms_DisplayText
        End Get
        Set(ByVal ab_Value As String)
            ms_DisplayText = ab_Value
        End Set
    End Property
    Friend Overloads Property DisplayIndex() As String
        Get
            Return ms_DisplayIndex
        End Get
        Set(ByVal ab_Value As String)
            ms_DisplayIndex = ab_Value
        End Set
    End Property

    Friend Overloads Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal ab_Value As String)
            ms_Title = ab_Value
        End Set
    End Property

    Friend Overloads Property DisplayTitle() As String
        Get
            Return ms_DisplayTitle
        End Get
        Set(ByVal ab_Value As String)
            ms_DisplayTitle = ab_Value
        End Set
    End Property

    Friend Property ChildElements() As Collection
        Get
            Return moc_ChildElements
        End Get
        Set(ByVal aoc_Collection As Collection)
            moc_ChildElements = aoc_Collection
        End Set
    End Property

End Class
