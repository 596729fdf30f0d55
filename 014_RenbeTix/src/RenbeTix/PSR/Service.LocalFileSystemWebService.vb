Option Strict Off
Option Explicit On

Namespace RenbeTix.PSR

    Partial Public Class Service

        ''' <summary>
        ''' CheckSession keeps its delegate here rather than in a _…Callback field.
        ''' </summary>
        Private CheckSessionOperationCompleted As System.Threading.SendOrPostCallback

        Private Sub OnPaymentSaveAcHCompleted(ByVal arg As Object)
            If (Not (Me.Payment_SaveAcHCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Payment_SaveAcHCompleted(Me, New Payment_SaveAcHCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' True for an address on this machine (localhost, port 1024 or above), where the default
        ''' credentials are switched on.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

End Namespace
