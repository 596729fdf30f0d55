' Shows the company's name and address lines on a scaled paper preview and lets the user drag that
' label to set where the address prints. On load, the stored X and Y coordinates are read and
' shrunk by 0.8 to place the label. The mouse handlers move the label while the left button is
' held. OK divides the label's position by 0.8 and writes it back as the new coordinates. The
' paper panel draws a light grid and scrolls vertically, and help requests open the report's help
' topic.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class frmRxOT_CoAddress_Setup

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Controls "
    ''' <summary>
    ''' IsDown is true between a left-button press and release on the label. OffsetX and OffsetY
    ''' hold the press point in label coordinates, so the label keeps the same grab point while it
    ''' is dragged.
    ''' </summary>
    Private IsDown As Boolean
    Private OffsetX As Integer
    Private OffsetY As Integer
#End Region

#Region " Code "
    Private Sub Setup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim txt As String
        txt = Reports.AppState.Session.Co.Name & vbCrLf
        ' GetUpperBound(0) is the last index, so every address line is added, each followed by a
        ' line break under the company name.
        For i = 0 To Reports.AppState.Session.Co.Address.Lines.GetUpperBound(0)
            txt = txt & Reports.AppState.Session.Co.Address.Lines(i) & vbCrLf
        Next
        lblAddress.Text = txt
        ' Stored coordinates are in report units and the preview is drawn at 0.8 scale, so a
        ' stored X of 100 puts the label at Left 80.
        lblAddress.Left = CInt(CInt(Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.OT_CoAddress, "X Coordinate", "100")) * 0.8)
        lblAddress.Top = CInt(CInt(Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.OT_CoAddress, "Y Coordinate", "100")) * 0.8)
    End Sub

#End Region

    Private Sub pnlPaper_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlPaper.Paint
        Dim i As Integer
        Dim Pen As New System.Drawing.Pen(Drawing.Color.LightGray)
        For i = 1 To 15
            ' Width/16 is rounded before it is multiplied, so a panel 850 wide gives a step of 53
            ' and vertical lines at 53, 106 and so on up to 795.
            e.Graphics.DrawLine(Pen, CInt(pnlPaper.Width / 16) * i, 0, CInt(pnlPaper.Width / 16) * i, pnlPaper.Height)
        Next
        For i = 1 To 21
            e.Graphics.DrawLine(Pen, 0, CInt(pnlPaper.Height / 22) * i, pnlPaper.Width, CInt(pnlPaper.Height / 22) * i)
        Next
        Pen.Dispose()
    End Sub

    Private Sub ScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles ScrollBar.Scroll
        ' A scroll value of 0 puts the paper 12 pixels below the top, and each scroll unit lifts
        ' it by one pixel.
        pnlPaper.Top = 0 - (ScrollBar.Value) + 12
    End Sub

    Private Sub lblAddress_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAddress.MouseDown
        If e.Button = MouseButtons.Left Then
            IsDown = True
            OffsetX = e.X
            OffsetY = e.Y
        End If
        Me.Focus()
        Me.BringToFront()
    End Sub

    Private Sub lblAddress_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAddress.MouseMove
        If IsDown Then
            Dim mover As New System.Drawing.Point
            ' e.X is relative to the label, so the distance from the grab point is the move:
            ' grabbed at X 10 and now at X 14 shifts the label 4 pixels right.
            mover.X = (lblAddress.Location.X) + (e.X - OffsetX)
            mover.Y = (lblAddress.Location.Y) + (e.Y - OffsetY)
            lblAddress.Location = mover
        End If
    End Sub

    Private Sub lblAddress_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblAddress.MouseUp
        If e.Button = MouseButtons.Left Then
            IsDown = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Reverses the load scaling, so a label dragged to Left 120 saves an X of 150.
        Reports.ReportPrinterBase.WriteSetting(RpIdentifier.OT_CoAddress, "**", 0, 6, "X Coordinate", CStr(lblAddress.Left / 0.8))
        Reports.ReportPrinterBase.WriteSetting(RpIdentifier.OT_CoAddress, "**", 0, 6, "Y Coordinate", CStr(lblAddress.Top / 0.8))
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowContext()
    End Sub

    Private Sub frmChangeStatus_Help(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowContext()
    End Sub

    Private Sub ShowContext()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpOT_CoAddress")
    End Sub

End Class
End Namespace
