Imports N09_Db.cDb
Imports RenbeTix.cSrv
Imports N09_Cm.cCm
Imports N09_Ck.cCk
Imports System.Windows.Forms

<Assembly:System.CLSCompliant(True)> 

Namespace RenbeTix

Public Class AppSession

  '' Web Service related declarations:
  Public Shared Service As PSR.Service

  '' Current User related declarations:
  Public Shared CurrentUserValid As Boolean = False
  Public Shared CurrentUser As About.PSR.cUser

  '' Reconciliation update related declarations:
  Public Shared UpdatePyFlag As Boolean
  Public Shared UpdateEmFlag As Boolean

  ''' <summary>
  ''' Creates the service only once, so repeat calls keep the same connection and cookies.
  ''' </summary>
  Public Shared Sub Init()
    ' Create the service object on connection
    If IsNothing(Service) Then
      Service = New PSR.Service
      ' The cookie container keeps the service's session cookies across calls; without it each
      ' request would start a new server session.
      Service.CookieContainer = New System.Net.CookieContainer
    End If
  End Sub

  Public Shared Function CurrentUserIsValid() As Boolean
    ' Verify if the current user is valid
    If CurrentUserValid Then Return True
    ' Ask the user to Sign In
    Using x As New frmRmUserSignIn
      ' Any result other than OK, including closing the dialog, counts as not signed in.
      If x.ShowDialog = DialogResult.OK Then Return True
    End Using
    Return False
  End Function

  Public Shared Function StatusAsString(ByVal ae_Status As PSR.Status) As String
    'Translates a Status enum into its string representation
    Select Case ae_Status
      Case PSR.Status.Active
        Return "Active"
      Case PSR.Status.ReadyForEdit
        Return "Ready for Editing"
      Case PSR.Status.WorkInProgress
        Return "Work in Progress"
      Case PSR.Status.Complete
        ' Complete is deliberately shown as "Ready for Processing", not "Complete".
        Return "Ready for Processing"
      Case PSR.Status.Processed
        Return "Processed"
      Case PSR.Status.Suspended
        Return "Suspended"
      Case PSR.Status.OnHold
        Return "On Hold"
      ' Unlisted status values show "Unknown" rather than failing.
      Case Else
        Return "Unknown"
    End Select
  End Function

  Public Shared Function AvailabilityAsString(ByVal ae_Availability As About.PSR.Availability) As String
    'Translates a Availability enum into its string representation
    Select Case ae_Availability
      Case About.PSR.Availability.Unlocked
        Return "Unlocked"
      Case About.PSR.Availability.LockedByClient
        Return "Locked (Client)"
      Case About.PSR.Availability.LockedByProcessor
        Return "Locked (Processor)"
      Case Else
        Return "Unknown"
    End Select
  End Function

End Class
End Namespace
