''' <summary>
''' A TextBox that carries a clsRpItem together with a line number and a column number. Assigning
''' RpItem also replaces the displayed text with that item's Abbreviation.
''' </summary>
Public Class DropBox
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' This starts as a new instance, so RpItem returns an object before any assignment.
    ''' </summary>
    Private mRpItem As New clsRpItem
    ''' <summary>
    ''' LinNumber and ColNumber are only stored, and nothing here reads them.
    ''' </summary>
    Private mLinNumber As Integer
    Private mColNumber As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Property RpItem() As clsRpItem
        Get
            Return mRpItem
        End Get
        Set(ByVal Value As clsRpItem)
            mRpItem = Value
            Text = mRpItem.Abbreviation
        End Set
    End Property

    Public Property LinNumber() As Integer
        Get
            Return mLinNumber
        End Get
        Set(ByVal Value As Integer)
            mLinNumber = Value
        End Set
    End Property

    Public Property ColNumber() As Integer
        Get
            Return mColNumber
        End Get
        Set(ByVal Value As Integer)
            mColNumber = Value
        End Set
    End Property

End Class
