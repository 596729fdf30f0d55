''' <summary>
''' Holds the folder where the common Jet database is found. It starts as an empty string.
''' </summary>
Friend Class clsPersisted

    Private ms_JETCommonFolder As String

    Public Property JETCommonFolder() As String

        Get

            JETCommonFolder = ms_JETCommonFolder

        End Get

        Set(ByVal Value As String)

            ms_JETCommonFolder = Value

        End Set

    End Property

    Public Sub New()

        ms_JETCommonFolder = ""

    End Sub

End Class
