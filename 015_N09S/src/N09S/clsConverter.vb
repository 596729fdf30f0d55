' Holds the settings for one conversion run: a list of companies and a position in it, the current
' company name, the old database locations and year values, the new folder and file, and the
' choices for notes and inactive or archived records. Every property reads or writes its backing
' field directly, with no checks and no side effects. The new common folder is taken from the
' persisted session settings each time an instance is created. A new instance starts with Copy for
' both notes choices and CopyArchive and CopyInactive for the two record choices.
Namespace N09S
Public Class clsConverter

#Region "Major class Variables"
    ''' <summary>
    ''' The list is untyped, so its elements are Object. The CompanyList setter stores the caller's
    ''' list reference, not a copy.
    ''' </summary>
    Private _CoAL As New ArrayList
    ''' <summary>
    ''' Nothing checks this index against the length of CompanyList, so a caller can set a position
    ''' outside the list.
    ''' </summary>
    Private _IndexCurrentCompany As Integer = 0
    Private _CoName As String = ""
    Private _ListPosition As Integer = 0
    Private _CoNotes As SEnums.ppNotes = SEnums.ppNotes.Copy
    Private _EmNotes As SEnums.ppNotes = SEnums.ppNotes.Copy
    ''' <summary>
    ''' This field is read and written through the Archive property, not through a property named
    ''' after it.
    ''' </summary>
    Private _Active As SEnums.ppInactive = SEnums.ppInactive.CopyArchive
    Private _Inactive As SEnums.ppInactive = SEnums.ppInactive.CopyInactive
    Private _OLD_CommonDataBase As String = ""
    Private _OLD_JETCoFileSpec As String = ""
    Private _OLD_Year As String = ""
    Private _OLD_Year2 As String = ""
    ''' <summary>
    ''' The initializer runs in every New call, so each instance takes the persisted folder at that
    ''' moment. A later change to the persisted value is seen only if NEW_JETCommonFolder is set
    ''' again.
    ''' </summary>
    Private _NEW_JETCommonFolder As String = Payroll.AppSession.un.Persisted.JETCommonFolder
    Private _NEW_JETCoFileSpec As String = ""
#End Region 'Major class Variables

    ''' <summary>
    ''' The constructor is Friend, so only code in the same assembly can create an instance.
    ''' </summary>
    Friend Sub New()
    End Sub

#Region "Major class Properties"
    Friend Property CompanyList() As ArrayList
        Set(ByVal value As ArrayList)
            _CoAL = value
        End Set
        Get
            Return _CoAL
        End Get
    End Property

    Friend Property IndexCurrentCompany() As Integer
        Set(ByVal value As Integer)
            _IndexCurrentCompany = value
        End Set
        Get
            Return _IndexCurrentCompany
        End Get
    End Property

    Friend Property CoName() As String
        Set(ByVal value As String)
            _CoName = value
        End Set
        Get
            Return _CoName
        End Get
    End Property

    Friend Property ListPosition() As Integer
        Set(ByVal value As Integer)
            _ListPosition = value
        End Set
        Get
            Return _ListPosition
        End Get
    End Property

    Friend Property CoNotes() As SEnums.ppNotes
        Set(ByVal value As SEnums.ppNotes)
            _CoNotes = value
        End Set
        Get
            Return _CoNotes
        End Get
    End Property

    Friend Property EmNotes() As SEnums.ppNotes
        Set(ByVal value As SEnums.ppNotes)
            _EmNotes = value
        End Set
        Get
            Return _EmNotes
        End Get
    End Property

    Friend Property Inactive() As SEnums.ppInactive
        Set(ByVal value As SEnums.ppInactive)
            _Inactive = value
        End Set
        Get
            Return _Inactive
        End Get
    End Property

    ''' <summary>
    ''' Archive stores its value in _Active, whose default is CopyArchive.
    ''' </summary>
    Friend Property Archive() As SEnums.ppInactive
        Set(ByVal value As SEnums.ppInactive)
            _Active = value
        End Set
        Get
            Return _Active
        End Get
    End Property

    Friend Property OLD_CommonDataBase() As String
        Set(ByVal value As String)
            _OLD_CommonDataBase = value
        End Set
        Get
            Return _OLD_CommonDataBase
        End Get
    End Property

    Friend Property OLD_JETCoFileSpec() As String
        Set(ByVal value As String)
            _OLD_JETCoFileSpec = value
        End Set
        Get
            Return _OLD_JETCoFileSpec
        End Get
    End Property

    Friend Property OLD_Year() As String
        Set(ByVal value As String)
            _OLD_Year = value
        End Set
        Get
            Return _OLD_Year
        End Get
    End Property

    Friend Property OLD_Year2() As String
        Set(ByVal value As String)
            _OLD_Year2 = value
        End Set
        Get
            Return _OLD_Year2
        End Get
    End Property

    Friend Property NEW_JETCommonFolder() As String
        Set(ByVal value As String)
            _NEW_JETCommonFolder = value
        End Set
        Get
            Return _NEW_JETCommonFolder
        End Get
    End Property

    Friend Property NEW_JETCoFileSpec() As String
        Set(ByVal value As String)
            _NEW_JETCoFileSpec = value
        End Set
        Get
            Return _NEW_JETCoFileSpec
        End Get
    End Property
#End Region 'Major class Properties

End Class
End Namespace
