''' <summary>
''' Groups values kept between runs: an authentication pair (the activation and reference strings
''' held in a separate clsAuthentication), whether a common folder has been chosen, the JET common
''' folder path, and the last printer, paper source number and paper source name. Every field starts
''' with a default (empty strings, False, source 0, "Auto Select" and a new clsAuthentication), so a
''' fresh instance returns Nothing from no property until a caller sets one. Authentication returns
''' the held object itself, so changes made through it show up here, while setting it swaps in
''' another object. Neither class contains code that reads or writes storage.
''' </summary>
Public Class clsPersisted
    Private p_Authentication As New clsAuthentication
    Private p_CommonFolderSelected As Boolean = False
    Private p_JETCommonFolder As String = ""
    Private p_PrinterName As String = ""
    Private p_PaperSource As Integer = 0
    Private p_PaperSourceName As String = "Auto Select"

    Public Property Authentication() As clsAuthentication
        Get
            Return p_Authentication
        End Get
        Set(ByVal Value As clsAuthentication)
            p_Authentication = Value
        End Set
    End Property

    ' <summary>Has Common Folder been selected</summary>
    Public Property CommonFolderSelected() As Boolean
        Get
            Return p_CommonFolderSelected
        End Get
        Set(ByVal Value As Boolean)
            p_CommonFolderSelected = Value
        End Set
    End Property

    Public Property JETCommonFolder() As String
        Get
            Return p_JETCommonFolder
        End Get
        Set(ByVal Value As String)
            p_JETCommonFolder = Value
        End Set
    End Property

    ' <summary>Last used printer</summary>
    Public Property PrinterName() As String
        Get
            Return p_PrinterName
        End Get
        Set(ByVal Value As String)
            p_PrinterName = Value
        End Set
    End Property

    ' <summary>Last used paper source</summary>
    Public Property PaperSource() As Integer
        Get
            Return p_PaperSource
        End Get
        Set(ByVal Value As Integer)
            p_PaperSource = Value
        End Set
    End Property

    ' <summary>Last used paper source name</summary>
    Public Property PaperSourceName() As String
        Get
            Return p_PaperSourceName
        End Get
        Set(ByVal Value As String)
            p_PaperSourceName = Value
        End Set
    End Property

End Class

Public Class clsAuthentication
    Private p_Activation As String = ""
    Private p_Reference As String = ""
    Public Property Activation() As String
        Get
            Return p_Activation
        End Get
        Set(ByVal Value As String)
            p_Activation = Value
        End Set
    End Property
    Public Property Reference() As String
        Get
            Return p_Reference
        End Get
        Set(ByVal Value As String)
            p_Reference = Value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class
