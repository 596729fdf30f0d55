Imports System.Reflection
Imports RenbeTix.Support
Imports Xunit

' 006_RenbeTixControls and 004_RenbeTixAbout: the DatePicker that the entry forms put their
' dates in, the Grid their rows are keyed in, the StatePicker, and the start-up forms N09P shows
' (splash, Tip of the Week). Forms need a display (xvfb-run).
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
    Public Sub DatePickerKeepsAKeyedDateWhenItsCalendarClosesWithoutAPick()
        For Each lo_Case As Object() In New Object()() {New Object() {"+"c, #3/16/2009#}, New Object() {"-"c, #3/14/2009#}, New Object() {"t"c, Today}}
            Using dp As New RenbeTix.Controls.DatePicker
                dp.Value = #3/15/2009#
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dp.Controls.Find("txt", True)(0), New Object() {New KeyPressEventArgs(CChar(lo_Case(0)))})
                ' The calendar opened and closed again without a day picked.
                GetType(DateTimePicker).GetMethod("OnCloseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dp.Controls.Find("dtp", True)(0), New Object() {EventArgs.Empty})
                Assert.Equal(CDate(lo_Case(1)), dp.Value)
            End Using
        Next
    End Sub

    ''' <summary>A one-column grid of three editable rows, its edit box on the first row.</summary>
    Private Shared Function EditingGrid() As RenbeTix.Controls.Grid
        Dim grd As New RenbeTix.Controls.Grid
        grd.Columns = 1
        grd(0).Width = 60
        grd.ColumnCalc()
        grd.RowsVisible = 5
        grd.Rows = 3
        For li_Row As Integer = 0 To 2
            grd.Row(li_Row).Cell(0).Text = "r" & li_Row
            grd.Row(li_Row).Cell(0).EditStatus = cEnum.EditStatus.KeyedUnchanged
        Next
        grd.InitialEntry()
        Return grd
    End Function

    Private Shared Sub Press(ByVal grd As RenbeTix.Controls.Grid, ByVal ae_Key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grd, New Object() {New KeyEventArgs(ae_Key)})
    End Sub

    <Fact>
    Public Sub GridUpKeyMovesToTheRowAbove()
        Using grd As RenbeTix.Controls.Grid = EditingGrid()
            Dim lo_Txt As Control = grd.Controls.Find("txt", True)(0)
            Press(grd, Keys.Down)
            Press(grd, Keys.Down)
            Assert.Equal("r2", lo_Txt.Text)
            Press(grd, Keys.Up)
            Assert.Equal("r1", lo_Txt.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GridClearedWhileEditingKeepsItsNewFirstCell()
        Using grd As RenbeTix.Controls.Grid = EditingGrid()
            Press(grd, Keys.Down)
            ' Filled again, as a form refills its grid, and then left.
            grd.Clear()
            grd.Rows = 1
            grd.Row(0).Cell(0).Text = "new"
            grd.Row(0).Cell(0).EditStatus = cEnum.EditStatus.KeyedUnchanged
            GetType(Control).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grd, New Object() {EventArgs.Empty})
            Assert.Equal("new", grd.Row(0).Cell(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub StatePickerTakesTheStatePickedFromItsList()
        Using sp As New RenbeTix.Controls.StatePicker
            Dim cbo As ComboBox = CType(sp.Controls.Find("cbo", True)(0), ComboBox)
            Dim lo_DropDown As MethodInfo = GetType(ComboBox).GetMethod("OnDropDown", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim li_OH As Integer = cbo.Items.Cast(Of String)().ToList().FindIndex(Function(s) s.StartsWith("OH"))
            sp.Text = "OH"
            lo_DropDown.Invoke(cbo, New Object() {EventArgs.Empty})
            ' The box emptied, the list opened again and Ohio picked.
            sp.Text = ""
            lo_DropDown.Invoke(cbo, New Object() {EventArgs.Empty})
            cbo.SelectedIndex = li_OH
            Assert.Equal("OH", sp.Text)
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
