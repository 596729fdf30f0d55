Namespace RenbeTix.PSR

    ''' <summary>
    ''' Record for a set of posted checks (Ck_Save, Ck_GetById); the other data contracts of this
    ''' proxy are 004's RenbeTix.About.PSR types. NmXML holds the check numbers, RpXML the checks.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.renbetix.com/"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")> _
    Public Class cCheck

        Private m_result As Result
        Private m_CoGUID As System.Guid
        Private m_CustomerNo As Integer
        Private m_CoName As String
        Private m_CkAccount As String
        Private m_CheckCount As Integer
        Private m_PrintedCount As Integer
        Private m_NmXML As System.Xml.XmlNode
        Private m_RpXML As System.Xml.XmlNode

        Public Property Result() As Result
            Get
                Return Me.m_result
            End Get
            Set(ByVal value As Result)
                Me.m_result = value
            End Set
        End Property
        Public Property CoGUID() As System.Guid
            Get
                Return Me.m_CoGUID
            End Get
            Set(ByVal value As System.Guid)
                Me.m_CoGUID = value
            End Set
        End Property
        Public Property CustomerNo() As Integer
            Get
                Return Me.m_CustomerNo
            End Get
            Set(ByVal value As Integer)
                Me.m_CustomerNo = value
            End Set
        End Property
        Public Property CoName() As String
            Get
                Return Me.m_CoName
            End Get
            Set(ByVal value As String)
                Me.m_CoName = value
            End Set
        End Property
        Public Property CkAccount() As String
            Get
                Return Me.m_CkAccount
            End Get
            Set(ByVal value As String)
                Me.m_CkAccount = value
            End Set
        End Property
        Public Property CheckCount() As Integer
            Get
                Return Me.m_CheckCount
            End Get
            Set(ByVal value As Integer)
                Me.m_CheckCount = value
            End Set
        End Property
        Public Property PrintedCount() As Integer
            Get
                Return Me.m_PrintedCount
            End Get
            Set(ByVal value As Integer)
                Me.m_PrintedCount = value
            End Set
        End Property
        Public Property NmXML() As System.Xml.XmlNode
            Get
                Return Me.m_NmXML
            End Get
            Set(ByVal value As System.Xml.XmlNode)
                Me.m_NmXML = value
            End Set
        End Property
        Public Property RpXML() As System.Xml.XmlNode
            Get
                Return Me.m_RpXML
            End Get
            Set(ByVal value As System.Xml.XmlNode)
                Me.m_RpXML = value
            End Set
        End Property
    End Class

End Namespace
