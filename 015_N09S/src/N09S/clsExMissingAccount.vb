' Holds a category, family, item Id, description and type string, all set once by the constructor
' and only read afterward.
Imports RenbeTix
Namespace N09S
Public Class clsExMissingAccount

#Region "Atributos"
    Private m_Category As Support.cEnum.ExCategory
    Private m_Family As Support.cEnum.ExFamily
    Private m_IdItem As Integer
    Private m_Description As String
    Private m_Type As String
#End Region

#Region "Metodos"
    ''' <summary>
    ''' Friend, so only code in the same assembly can create it. No argument is checked, so
    ''' Description and Type may be Nothing.
    ''' </summary>
    Friend Sub New(ByVal p_ExCategory As Support.cEnum.ExCategory _
                  , ByVal p_ExFamily As Support.cEnum.ExFamily _
                  , ByVal p_IdItem As Integer _
                  , ByVal p_Description As String _
                  , ByVal p_Type As String)

        m_Category = p_ExCategory
        m_Family = p_ExFamily
        m_IdItem = p_IdItem
        m_Description = p_Description
        m_Type = p_Type
    End Sub

#End Region

#Region "Propiedades"
    ''' <summary>
    ''' Category and Family are Friend, while IdItem, Description and Type are Public.
    ''' </summary>
    Friend ReadOnly Property Category() As Support.cEnum.ExCategory
        Get
            Return m_Category
        End Get
    End Property

    Friend ReadOnly Property Family() As Support.cEnum.ExFamily
        Get
            Return m_Family
        End Get
    End Property

    Public ReadOnly Property IdItem() As Integer
        Get
            Return m_IdItem
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return m_Description
        End Get
    End Property

    Public ReadOnly Property Type() As String
        Get
            Return m_Type
        End Get
    End Property
#End Region
End Class
End Namespace
