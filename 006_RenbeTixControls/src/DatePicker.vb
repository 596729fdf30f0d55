''' <summary>
''' Keeps its own date in mDate and shows it as formatted text in txt, which is laid over the dtp
''' control, so the date can be blank or outside the picker's range while dtp still holds a valid
''' value. The Value setter, a date picked in dtp and leaving txt all end in
''' ValueToTxtAndRaiseEvent, and the plus, minus and T keys go through Value. That routine rewrites
''' the text and raises ValueChanged only when the date differs from the last one reported. The
''' blank marker date shows as empty text.
''' </summary>
Public Class DatePicker
    Inherits System.Windows.Forms.UserControl

    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event CloseUp(ByVal sender As Object, ByVal e As EventArgs)
    Public Event KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    Private mOldDate As Date
    Private mDate As Date
    Private mHoldChangeEvent As Boolean
    Private mFormat As String = "MM/dd/yyyy"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The change event stays off while the initial blank date is shown, so creating the
        ' control raises no ValueChanged.
        mHoldChangeEvent = False

        mDate = #1/1/1753#
        mOldDate = #1/1/1753#
        dtp.Value = #1/1/1753#
        ValueToTxtAndRaiseEvent()
        mHoldChangeEvent = True
    End Sub

    Private Sub DatePicker_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        dtp.Width = Me.Width
        Me.Height = dtp.Height
        txt.Location = New Point(dtp.Left + 3, dtp.Top + 4)
        ' txt sits inside dtp's border and stops short of its right edge, leaving that part of dtp
        ' uncovered.
        txt.Width = dtp.ClientSize.Width - 19
    End Sub

    Private Sub dtp_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.CloseUp
        mDate = dtp.Value
        ValueToTxtAndRaiseEvent()
        RaiseEvent CloseUp(Me, e)
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        Select Case Convert.ToInt32(e.KeyChar)
            Case 43 '+
                ' From blank, plus steps from today, so the first press gives tomorrow.
                If mDate = #1/1/1753# Then
                    mDate = Today
                End If
                If mDate < dtp.MaxDate Then
                    Value = mDate.AddDays(1)
                Else
                    Beep()
                End If
                e.Handled = True

            Case 45 '-
                If mDate = #1/1/1753# Then
                    mDate = Today
                End If
                If mDate > dtp.MinDate Then
                    Value = mDate.AddDays(-1)
                Else
                    Beep()
                End If
                e.Handled = True

            Case Asc("t"c), Asc("T"c)
                If Today <= dtp.MaxDate And Today >= dtp.MinDate Then
                    Value = Today
                Else
                    Beep()
                End If
                e.Handled = True

            Case Else

        End Select
        
        ' This is forwarded for every key, including the ones handled above, so subscribers can
        ' check e.Handled.
        RaiseEvent KeyPress(Me, e)
    End Sub

    Private Sub ValueToTxtAndRaiseEvent()
        If mDate = #1/1/1753# Then
            txt.Text = ""
        ElseIf mDate = #12/30/1899# Then
            txt.Text = ""
        Else
            txt.Text = Format(mDate, mFormat)
        End If
        ' mOldDate advances only when the event fires, so setting the same date twice raises a
        ' single event.
        If mHoldChangeEvent = True AndAlso mDate <> mOldDate Then
            Dim eve As New EventArgs
            RaiseEvent ValueChanged(Me, eve)
            mOldDate = mDate
        End If
    End Sub

    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt.Validating
        ' Text that is not a date, including an empty box, becomes the blank marker. The picker
        ' takes only a date in its range, as in Value.
        If IsDate(txt.Text) Then
            mDate = txt.Text
            If mDate >= dtp.MinDate And mDate <= dtp.MaxDate Then dtp.Value = mDate
        Else
            mDate = #1/1/1753#
        End If
        ValueToTxtAndRaiseEvent()
    End Sub

    Public Property Value() As Date
        Get
            Return mDate
        End Get
        Set(ByVal Value As Date)
            mDate = Value
            ' An out-of-range date is still kept in mDate and shown as text, but dtp keeps its
            ' previous value. The blank marker puts dtp on today.
            If mDate >= dtp.MinDate And mDate <= dtp.MaxDate And mDate <> #1/1/1753# Then
                dtp.Value = mDate
            ElseIf mDate = #1/1/1753# Then
                dtp.Value = Today
            End If
            ValueToTxtAndRaiseEvent()
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Return txt.Text
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    Public WriteOnly Property MaxDate() As Date
        Set(ByVal Value As Date)
            dtp.MaxDate = Value
        End Set
    End Property

    Public WriteOnly Property MinDate() As Date
        Set(ByVal Value As Date)
            dtp.MinDate = Value
        End Set
    End Property

    Public WriteOnly Property CustomFormat() As String
        Set(ByVal Value As String)
            ' Only the next text refresh uses this, and the current text is not reformatted.
            mFormat = Value
        End Set
    End Property

End Class
