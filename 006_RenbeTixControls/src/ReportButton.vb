''' <summary>
''' Wraps a run button, a caption label and two links, and forwards each click as its own event:
''' ClickRun, ClickLayout or ClickSetup. The constructor builds the designer components first and
''' then copies the links' designed visibility into the CanSetup and CanLayout flags. The getters
''' return those flags rather than Visible, so they report the chosen setting even while the control
''' itself is hidden and Visible would read False. Setting either property updates its flag and the
''' link's visibility together. LinksEnabled enables or disables both links at once and leaves their
''' visibility unchanged.
''' </summary>
Public Class ReportButton
    Public Event ClickRun()
    Public Event ClickLayout()
    Public Event ClickSetup()
    Private bCanSetup As Boolean
    Private bCanLayout As Boolean
    Public Sub New()
        Me.InitializeComponent()
        bCanSetup = lnkSetup.Visible
        bCanLayout = lnkLayout.Visible
    End Sub

#Region "Properties"
    Public Property CaptionText() As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal value As String)
            lblCaption.Text = value
        End Set
    End Property
    Public Property ButtonText() As String
        Get
            Return btnRun.Text
        End Get
        Set(ByVal value As String)
            btnRun.Text = value
        End Set
    End Property
    Public Property CanSetup() As Boolean
        Get
            Return bCanSetup
        End Get
        Set(ByVal value As Boolean)
            bCanSetup = value
            lnkSetup.Visible = value
        End Set
    End Property
    Public Property CanLayout() As Boolean
        Get
            Return bCanLayout
        End Get
        Set(ByVal value As Boolean)
            bCanLayout = value
            lnkLayout.Visible = value
        End Set
    End Property
    Public WriteOnly Property LinksEnabled() As Boolean
        Set(ByVal value As Boolean)
            lnkLayout.Enabled = value
            lnkSetup.Enabled = value
        End Set
    End Property
#End Region

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        RaiseEvent ClickRun()
    End Sub
    Private Sub lnkLayout_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLayout.LinkClicked
        RaiseEvent ClickLayout()
    End Sub
    Private Sub lnkSetup_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSetup.LinkClicked
        RaiseEvent ClickSetup()
    End Sub
End Class
