Imports RenbeTix.Support
Imports Xunit

' 006_RenbeTixControls and 004_RenbeTixAbout: the DatePicker that the entry forms put their
' dates in, and the start-up forms N09P shows (splash, Tip of the Week). Forms need a display
' (xvfb-run).
Public Class ControlsAboutTests

    <Fact>
    Public Sub DatePickerShowsItsBlankMarkersAsAnEmptyBox()
        Using dp As New RenbeTix.Controls.DatePicker
            Dim li_Changes As Integer = 0
            AddHandler dp.ValueChanged, Sub(s, e) li_Changes += 1

            dp.Value = #3/15/2009#
            Assert.Equal("03/15/2009", dp.Text)
            ' 12/30/1899 (a zero date from the database) shows empty but keeps its value.
            dp.Value = #12/30/1899#
            Assert.Equal("", dp.Text)
            Assert.Equal(#12/30/1899#, dp.Value)
            dp.Value = #1/1/1753#
            Assert.Equal("", dp.Text)
            ' Setting the same value again raises nothing.
            dp.Value = #1/1/1753#
            Assert.Equal(3, li_Changes)
        End Using
    End Sub

    <Fact>
    Public Sub SplashOpensSizedToItsPicture()
        Using frm As New RenbeTix.About.frmSplash
            ' The picture sizes itself to its image; the window is fitted to it, not left at the
            ' designer's 569 by 350.
            Dim lo_Pic As System.Windows.Forms.PictureBox = CType(frm.Controls("pic"), System.Windows.Forms.PictureBox)
            Assert.NotNull(lo_Pic.Image)
            Assert.Equal(lo_Pic.Size, frm.ClientSize)
            Assert.NotEqual(New System.Drawing.Size(569, 350), frm.ClientSize)
            frm.Show()
            Assert.True(frm.Visible)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TipOfWeekAnswersYesOrNoFromItsCheckBoxOnClosing()
        Using frm As New RenbeTix.About.frmTipOfWeek(False, cEnum.ProgramEdition.Standard)
            frm.Show()
            frm.Close()
            ' The OK button's Cancel is replaced: No means "don't show tips at start-up".
            Assert.Equal(System.Windows.Forms.DialogResult.No, frm.DialogResult)
        End Using
    End Sub

End Class
