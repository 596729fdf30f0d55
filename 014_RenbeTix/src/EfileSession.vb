' Keeps one shared e-file service client, the current customer and a validity flag for the whole
' process; Init must run before the service is used.
Option Strict On
Option Explicit On
Imports Efile94x2.Service
Imports System.Net

Namespace RenbeTix
Public Class EfileSession

  Public Shared service As Efile94x2.Service
  Public Shared CurrentCustomer As Efile94x2.cCustomer
  Public Shared CurrentCustomerValid As Boolean = False

  Public Shared Sub Init()
    If IsNothing(EfileSession.service) Then
      EfileSession.service = New Efile94x2.Service
      EfileSession.service.CookieContainer = New Net.CookieContainer()
    End If
  End Sub

  Public Shared Function CurrentCustomerIsValid() As Boolean
    If CurrentCustomerValid Then
      Return True
    Else
      ' When the flag is false, a sign-in dialog decides the result: True only if it closes with
      ' OK.
      Using frm As New frmRxTX_US_94x_Signin
        If frm.ShowDialog() = DialogResult.OK Then
          Return True
        Else
          Return False
        End If
      End Using
    End If
  End Function
End Class
End Namespace
