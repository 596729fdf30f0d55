' Wraps two child controls, dtp and txt, and shows one at a time according to Mode, so a form can
' use a single input that switches between date entry and plain text. Text reads from and writes
' to whichever child the current mode selects, so Mode should be set before Text is assigned or
' the value lands in the hidden child. A change in either child is reported as one ValueChanged
' event, and Enter in either child as EnterPressed.
Imports RenbeTix.Support

Public Class CustomInput
    Inherits System.Windows.Forms.UserControl

    Public Event ValueChanged()
    Public Event EnterPressed()
    Private _InputMode As cEnum.InputMode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DateMode is the only value that shows dtp, and every other mode shows txt. The visible child
    ''' is moved to the top-left corner so it takes the place of the hidden one.
    ''' </summary>
    Public Property Mode() As cEnum.InputMode
        Get
            Return _InputMode
        End Get
        Set(ByVal Value As cEnum.InputMode)

            _InputMode = Value

            Select Case _InputMode
                Case cEnum.InputMode.DateMode
                    dtp.Location = New Point(0, 0)
                    dtp.Visible = True
                    txt.Visible = False
                Case Else
                    txt.Location = New Point(0, 0)
                    dtp.Visible = False
                    txt.Visible = True
            End Select

        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Select Case _InputMode
                Case cEnum.InputMode.DateMode
                    Return dtp.Text
                Case Else
                    Return txt.Text
            End Select
        End Get
        Set(ByVal Value As String)

            Select Case _InputMode
                Case cEnum.InputMode.DateMode
                    If IsDate(Value) Then
                        dtp.Value = Value
                    Else
                        ' A value that IsDate rejects, such as an empty string, stores the blank
                        ' marker date instead of failing the conversion.
                        dtp.Value = #1/1/1753#
                    End If
                Case Else
                    txt.Text = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' This applies to txt only, whatever the mode.
    ''' </summary>
    Public Property MaxLength() As Integer
        Get
            Return txt.MaxLength
        End Get
        Set(ByVal Value As Integer)
            txt.MaxLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Both children follow the width, so switching Mode later needs no resize. Height is left
    ''' alone.
    ''' </summary>
    Private Sub CustomInput_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        dtp.Width = Me.Width
        txt.Width = Me.Width
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.TextChanged
        RaiseEvent ValueChanged()
    End Sub

    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
        RaiseEvent ValueChanged()
    End Sub

    Private Sub dtp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtp.KeyPress
        ' Enter arrives as character code 13, which equals Keys.Enter. Marking it handled stops
        ' the child from processing the key any further.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter Then
            RaiseEvent EnterPressed()
            e.Handled = True
        End If
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        If Convert.ToInt32(e.KeyChar) = Keys.Enter Then
            RaiseEvent EnterPressed()
            e.Handled = True
        End If
    End Sub

End Class
