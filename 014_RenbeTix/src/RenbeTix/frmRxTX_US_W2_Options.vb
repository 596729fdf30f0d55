' Edits the US W-2 print defaults: whether to include a control number, the spacing between forms,
' and where four forms sit on one page. Load reads each saved setting, or a default when none is
' stored. It splits the four-character position string across four labels. Dragging one label onto
' another swaps their letters. OK joins the letters back in the same order, writes all three
' settings and closes, while Cancel closes without writing. The positions group is shown only when
' the W2Positions feature is enabled.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports Reports
Namespace RenbeTix
Public Class frmRxTX_US_W2_Options

    ''' <summary>
    ''' A named data format marks drags that start from the position labels, so drops from anywhere
    ''' else are refused.
    ''' </summary>
    Private PosFormatId As DataFormats.Format = DataFormats.GetFormat("PosFormat")

    Public Sub New()
        InitializeComponent()
        If AppState.Session2.SettingsStore.Feature(ProgramFeature.W2Positions) Then
            grpPositions.Visible = True
        Else
            grpPositions.Visible = False
        End If
    End Sub

    Private Sub frmRxTX_US_W2_Options_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Pos As String
        chkControlNumber.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.W2_US, "Include Control Number", "1"))
        nudDistance.Value = CDec(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.W2_US, "Form Spacing", "132"))
        Pos = ReportPrinterBase.ReadDefaultSetting(RpIdentifier.W2_US, "4-Up Positions", "B2C2")
        ' The characters go to labels 00, 10, 01, 11 in that order, which must match the join in
        ' btnOK_Click. The stored value needs at least four characters.
        lblPos00.Text = Pos.Substring(0, 1)
        lblPos10.Text = Pos.Substring(1, 1)
        lblPos01.Text = Pos.Substring(2, 1)
        lblPos11.Text = Pos.Substring(3, 1)
    End Sub

    Private Sub btnOK_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Pos As String
        ReportPrinterBase.WriteSetting(RpIdentifier.W2_US, "**", 0, 6, "Include Control Number", CStr(chkControlNumber.Checked))
        ReportPrinterBase.WriteSetting(RpIdentifier.W2_US, "**", 0, 6, "Form Spacing", CStr(nudDistance.Value))
        Pos = lblPos00.Text & lblPos10.Text & lblPos01.Text & lblPos11.Text
        ReportPrinterBase.WriteSetting(RpIdentifier.W2_US, "**", 0, 6, "4-Up Positions", Pos)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub lblPos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblPos00.MouseDown, lblPos01.MouseDown, lblPos10.MouseDown, lblPos11.MouseDown
        Dim lbl As Label = CType(sender, Label)
        ' The label itself is the payload, so the drop handler can write back into the source
        ' label.
        Dim dataObj As DataObject = New DataObject(PosFormatId.Name, lbl)
        lbl.DoDragDrop(dataObj, DragDropEffects.Copy)
    End Sub

    Private Sub lblPos_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblPos00.DragEnter, lblPos01.DragEnter, lblPos10.DragEnter, lblPos11.DragEnter
        If e.Data.GetDataPresent(PosFormatId.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub lblPos_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblPos00.DragDrop, lblPos01.DragDrop, lblPos10.DragDrop, lblPos11.DragDrop
        Dim Temp As String
        Dim lblDropped As Label = CType(sender, Label)
        Dim lblDragged As Label = CType(e.Data.GetData(PosFormatId.Name), Label)
        ' Swapping keeps the same four letters. With "B2C2", dragging C from lblPos01 onto
        ' lblPos00 saves "C2B2".
        Temp = lblDropped.Text
        lblDropped.Text = lblDragged.Text
        lblDragged.Text = Temp
    End Sub

    Private Sub btnHelp_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowFormHelp()
    End Sub

    Private Sub frmRxTX_US_W2_Options_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops default help processing from also running.
        hlpevent.Handled = True
        ShowFormHelp()
    End Sub

    Private Sub ShowFormHelp()
        ShowHelpTopic(AppState.MainForm, "RpTX_FormW2_Print")
    End Sub
End Class
End Namespace
