' Holds five values about one export item. They are set once through the constructor and can then
' only be read, through read-only properties, since the class has no setters or other methods that
' change them.
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class clsExMissingAccount
  Private mCategory As ExCategory
  Private mFamily As ExFamily
  Private mIdItem As Integer
  Private mDescription As String
  Private mType As String

  ''' <summary>
  ''' The constructor is Friend, so only code in this assembly creates instances. Values are stored
  ''' exactly as passed with no checking, so Description and Type can be Nothing. Category and
  ''' Family are likewise Friend, while the other three properties are Public.
  ''' </summary>
  Friend Sub New(ByVal categoryValue As ExCategory, ByVal familyValue As ExFamily, ByVal idItemValue As Integer, ByVal descriptionValue As String, ByVal typeValue As String)
    Me.mCategory = categoryValue
    Me.mFamily = familyValue
    Me.mIdItem = idItemValue
    Me.mDescription = descriptionValue
    Me.mType = typeValue
  End Sub

  Friend ReadOnly Property Category() As ExCategory
    Get
      Return Me.mCategory
    End Get
  End Property

  Friend ReadOnly Property Family() As ExFamily
    Get
      Return Me.mFamily
    End Get
  End Property

  Public ReadOnly Property IdItem() As Integer
    Get
      Return Me.mIdItem
    End Get
  End Property

  Public ReadOnly Property Description() As String
    Get
      Return Me.mDescription
    End Get
  End Property

  Public ReadOnly Property Type() As String
    Get
      Return Me.mType
    End Get
  End Property

End Class
End Namespace
