' STAND-IN for Neodynamic.WinControls.BarcodeProfessional (a commercial barcode renderer that
' can't be had here). It is a plain Control with only the members the print classes of
' 010_RenbeTixPrint call. It draws no bars: DrawOnCanvas draws the code text inside the box the
' barcode would take, so the forms keep their layout. It holds no licence logic.
Namespace Global.Neodynamic.WinControls.BarcodeProfessional

    ''' <summary>The symbologies the callers choose (10 is the matrix code of the FL form).</summary>
    Public Enum Symbology
        Codabar = 0
        Code128 = 1
        Code39 = 2
        Code39Extended = 3
        Int2Of5 = 4
        PDF417 = 5
        DataMatrix = 10
    End Enum

    Public Class BarcodeProfessional
        Inherits System.Windows.Forms.Control

        ''' <summary>Set by the callers before use; the stand-in only keeps them.</summary>
        Public Shared Property LicenseOwner As String = ""
        Public Shared Property LicenseKey As String = ""

        Public Property Code As String = ""
        Public Property Symbology As Symbology = Symbology.Code39
        Public Property DisplayCode As Boolean = True
        Public Property AddChecksum As Boolean = True
        Public Property BarHeight As Single = 30
        Public Property BarWidth As Single = 1
        Public Property BarRatio As Single = 2
        Public Property QuietZoneWidth As Single = 10

        ''' <summary>
        ''' Draws the code text in the box the barcode takes, at the given point and scale.
        ''' The box is the control's Size unless AutoSize is set, when it follows the text.
        ''' </summary>
        Public Sub DrawOnCanvas(ByVal g As System.Drawing.Graphics, ByVal pt As System.Drawing.PointF, ByVal scale As Double)
            Dim s As String = If(Code, "")
            Using f As New System.Drawing.Font("Courier New", 8.0F * CSng(scale), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                Dim textSize As System.Drawing.SizeF = g.MeasureString(s, f)
                Dim w As Single = If(AutoSize OrElse Width <= 0, textSize.Width + 2 * QuietZoneWidth * CSng(scale), Width * CSng(scale))
                Dim h As Single = If(AutoSize OrElse Height <= 0, BarHeight * CSng(scale), Height * CSng(scale))
                If h < textSize.Height Then h = textSize.Height
                g.DrawRectangle(System.Drawing.Pens.Black, pt.X, pt.Y, w, h)
                g.DrawString(s, f, System.Drawing.Brushes.Black, pt.X + (w - textSize.Width) / 2, pt.Y + (h - textSize.Height) / 2)
            End Using
        End Sub

    End Class

End Namespace
