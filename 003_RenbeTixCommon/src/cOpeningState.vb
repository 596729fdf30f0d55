''' <summary>
''' Keeps the opening window's location, size and window state, the last user's name and a
''' renewal-suppression flag in private fields behind plain get/set properties. No code here reads
''' the values back from settings; the fields start at their type defaults until a caller sets them.
''' Save copies all five fields into the matching My.Settings entries and then calls
''' My.Settings.Save. Setting a property only changes the field, so values set without a later Save
''' are not kept.
''' </summary>
Public Class cOpeningState

    Private p_Location As System.Drawing.Point
    Private p_Size As System.Drawing.Size
    Private p_WindowState As System.Windows.Forms.FormWindowState
    Private p_LastUser As String
    Private p_SuppressRenewal As Boolean

    Public Sub Save()
        My.Settings.OpeningLocation = p_Location
        My.Settings.OpeningSize = p_Size
        My.Settings.OpeningWindowState = p_WindowState
        My.Settings.LastUser = p_LastUser
        My.Settings.SuppressRenewal = p_SuppressRenewal
        My.Settings.Save()
    End Sub

    Public Property Location() As System.Drawing.Point
        Get
            Return p_Location
        End Get
        Set(ByVal Value As System.Drawing.Point)
            p_Location = Value
        End Set
    End Property

    Public Property Size() As System.Drawing.Size
        Get
            Return p_Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            p_Size = Value
        End Set
    End Property

    Public Property WindowState() As System.Windows.Forms.FormWindowState
        Get
            Return p_WindowState
        End Get
        Set(ByVal Value As System.Windows.Forms.FormWindowState)
            p_WindowState = Value
        End Set
    End Property

    Public Property LastUser() As String
        Get
            Return p_LastUser
        End Get
        Set(ByVal Value As String)
            p_LastUser = Value
        End Set
    End Property

    Public Property SuppressRenewal() As Boolean
        Get
            Return p_SuppressRenewal
        End Get
        Set(ByVal Value As Boolean)
            p_SuppressRenewal = Value
        End Set
    End Property

End Class
