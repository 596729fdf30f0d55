Namespace RenbeTix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' InitializeComponent must run before any code touches the menu or toolbar fields, because
    ''' they stay Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        ' Required for Windows Form Designer support.
        ' This call is required by the Windows Form Designer.

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' When disposing is False (finalizer path), managed objects may already be gone, so only the
    ''' base class cleanup runs.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' _components is Nothing when the designer created no components that need disposal, so
        ' the check avoids a null reference.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If

        ' Called on both paths and after our own cleanup, so the base Form still releases its
        ' window handle.
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Nothing until some code assigns it, so no invoice events arrive before then. Assigning a new
    ''' instance detaches handlers from the old one. Dispose above does not release it.
    ''' </summary>
    Private WithEvents mo_Invoice As Invoice.cInvoice

End Class
End Namespace
