' Turns a held mouse press on the inner button into a stream of Click events driven by a timer.
' MouseDown resets the repeat count, arms the timer and sets the clicking flag. Each tick then
' raises Click and retunes the interval, and MouseUp clears the flag and stops the timer.
' Orientation swaps the button's arrow image.
Imports RenbeTix.Support
''' <summary>
''' A button that repeats when held down
''' </summary>
''' <remarks>Speed changes from 0.07s to 0.02s after 6 repeats</remarks>
Public Class RepeatButton
    Private bClicking As Boolean
    Private _RepeatStyle As cEnum.Orientation = cEnum.Orientation.None
    Private Repeats As Integer
    Public Event Click() ' Pass on the button clicks

#Region "Properties"
    Public Property Orientation() As cEnum.Orientation
        Get
            Return _RepeatStyle
        End Get
        Set(ByVal value As cEnum.Orientation)
            _RepeatStyle = value
            ' The grpUp, grpDown... are just randomly chosen
            Select Case _RepeatStyle
                Case cEnum.Orientation.Up
                    btn.Image = grpUp.BackgroundImage
                Case cEnum.Orientation.Down
                    btn.Image = grpDown.BackgroundImage
                Case cEnum.Orientation.Left
                    btn.Image = grpLeft.BackgroundImage
                Case cEnum.Orientation.Right
                    btn.Image = grpRight.BackgroundImage
                Case Else
                    btn.Image = grpUp.BackgroundImage
            End Select
            ' The image is copied into a new Bitmap, so making white transparent changes the copy
            ' and not the group box's own background image.
            Dim bM As New Bitmap(btn.Image)
            bM.MakeTransparent(Color.White)
            btn.Image = bM
        End Set
    End Property
    ''' <summary>
    ''' Shadows hides the inherited Enabled only through a RepeatButton reference; through a Control
    ''' reference the base property still applies.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Return btn.Enabled
        End Get
        Set(ByVal value As Boolean)
            btn.Enabled = value
        End Set
    End Property
#End Region

    Private Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick
        If bClicking = False Then Exit Sub
        Repeats = Repeats + 1
        ' After ticks 1 to 5 the next tick waits 70 ms; from the sixth tick on it waits 20 ms.
        If Repeats > 5 Then
            tmr.Interval = 20
        Else
            tmr.Interval = 70
        End If
        RaiseEvent Click()
    End Sub
    Private Sub btn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn.MouseDown
        Repeats = 0
        ' The first Click comes only after this 50 ms delay, not on the press itself.
        tmr.Interval = 50
        tmr.Enabled = True
        bClicking = True
    End Sub
    Private Sub btn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn.MouseUp
        bClicking = False
        tmr.Enabled = False
    End Sub
End Class
