Imports System.Xml

' The page routines the federal form classes call and the first commit does not hold. Each
' draws the report's data (ReportDataNode) through cPsBase.PrintFormData.

Partial Public Class cPsTX_US_941
    Private Sub PrintPage1()
        PrintFormData("Form 941", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintPage2()
        PrintFormData("Form 941 Page 2", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintScheduleB()
        PrintFormData("Form 941 Schedule B", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintVoucher()
        PrintFormData("Form 941-V", ReportDataNode(), PointF.Empty)
    End Sub
End Class

Partial Public Class cPsTX_US_943
    Private Sub PrintPage1()
        PrintFormData("Form 943", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintPage2()
        PrintFormData("Form 943 Page 2", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintPage3()
        PrintFormData("Form 943-A", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintVoucher()
        PrintFormData("Form 943-V", ReportDataNode(), PointF.Empty)
    End Sub
End Class

Partial Public Class cPsTX_US_944
    Private Sub PrintPage1()
        PrintFormData("Form 944", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintPage2()
        PrintFormData("Form 944 Page 2", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintVoucher()
        PrintFormData("Form 944-V", ReportDataNode(), PointF.Empty)
    End Sub
End Class

Partial Public Class cPsTX_US_945
    Private Sub PrintPrimary()
        PrintFormData("Form 945", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintSchedulePage1()
        PrintFormData("Form 945-A", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintSchedulePage2()
        PrintFormData("Form 945-A Page 2", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub PrintVoucher()
        PrintFormData("Form 945-V", ReportDataNode(), PointF.Empty)
    End Sub
End Class

Partial Public Class cPsTX_US_ScheduleH
    Private Sub PrintPage1()
        PrintFormData("Schedule H (Form 1040)", ReportDataNode("//Company", "//ScheduleH"), PointF.Empty)
    End Sub
    Private Sub PrintPage2()
        PrintFormData("Schedule H (Form 1040) Page 2", ReportDataNode("//Company", "//ScheduleH"), PointF.Empty)
    End Sub
    Private Sub PrintPage3()
        PrintFormData("Schedule H (Form 1040) Page 3", ReportDataNode("//Company", "//ScheduleH"), PointF.Empty)
    End Sub
End Class

Partial Public Class cPsTX_US_940
    Private Sub Form_Page1()
        PrintFormData("Form 940", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub Form_Page2()
        PrintFormData("Form 940 Page 2", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub Form_Worksheet_Print()
        PrintFormData("Form 940 Worksheet", ReportDataNode("//Worksheet"), PointF.Empty)
    End Sub
    Private Sub Print_Continuation()
        PrintFormData("Form 940 Continuation", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub Form_ScheduleA_Print()
        PrintFormData("Form 940 Schedule A", ReportDataNode(), PointF.Empty)
    End Sub
    Private Sub Form_Voucher()
        PrintFormData("Form 940-V", ReportDataNode(), PointF.Empty)
    End Sub
End Class

Partial Public Class cPsTX_US_1096
    ''' <summary>The 1096 transmittal: the report's values, with the filer's company when the output type includes it.</summary>
    Public Sub Print()
        PrintFormData("Form 1096", If(IncludeCo, ReportDataNode("//Company", "//ReportData"), ReportDataNode()), PointF.Empty)
    End Sub
End Class

Partial Public Class cPsTX_US_W3
    ''' <summary>The W-3 transmittal: the employer's company and the report's values, or the empty frame when no data is wanted.</summary>
    Public Sub Print()
        PrintFormData("Form W-3", If(m_NoData, Nothing, ReportDataNode("//Company", "//ReportData")), PointF.Empty)
    End Sub
End Class

Partial Public Class cPsTX_US_W2

    ''' <summary>Frames one W-2 copy at ap_Point with its caption (no employee data).</summary>
    Private Sub DrawW2Copy(ByVal ap_Point As Point, ByVal as_Copy As String)
        PrintFormData(("Form W-2 Wage and Tax Statement " & as_Copy).TrimEnd(), Nothing, ap_Point)
    End Sub

    Private Sub m_Rotate(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "")
    End Sub
    Private Sub m_Fax(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "(fax)")
    End Sub
    Private Sub m_Negative(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "(negative)")
    End Sub
    Private Sub m_FaxNeg(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "(fax, negative)")
    End Sub
    Private Sub m_FaxNegExact(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "(fax, negative, exact)")
    End Sub
    Private Sub m_FaxExact(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "(fax, exact)")
    End Sub
    Private Sub m_Plain(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "(plain)")
    End Sub
    Private Sub m_PlainNeg(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "(plain, negative)")
    End Sub
    Private Sub m_PlainNegExact(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "(plain, negative, exact)")
    End Sub
    Private Sub m_PlainExact(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "(plain, exact)")
    End Sub
    Private Sub m_Bitmap(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "")
    End Sub
    Private Sub m_FourUpCornerB(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "Copy B")
    End Sub
    Private Sub m_FourUpCornerC(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "Copy C")
    End Sub
    Private Sub m_FourUpCorner2(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "Copy 2")
    End Sub
    Private Sub m_FourUpCornerFlat(ByVal ap_Point As Point)
        DrawW2Copy(ap_Point, "")
    End Sub

    ''' <summary>The employee's W-2 values (au_Rows) at ap_Point; ab_Fax marks the fax copy.</summary>
    Private Sub PrintEmployeeW2(ByVal ap_Point As Point, ByVal au_Rows As XmlNode, Optional ByVal ab_Fax As Boolean = False)
        PrintFormData("Form W-2 Wage and Tax Statement" & If(ab_Fax, " (fax)", ""), WithFiler(au_Rows), ap_Point)
    End Sub

End Class

Partial Public Class cPsTX_US_1099

    ' Blank form frames (the form's parts without data).
    Private Sub Layout_MISC(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-MISC", Nothing, ap_Layout)
    End Sub
    Private Sub Layout_DIV(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-DIV", Nothing, ap_Layout)
    End Sub
    Private Sub Layout_INT(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-INT", Nothing, ap_Layout)
    End Sub
    Private Sub Layout_Common(ByVal ap_Layout As Point)
        PrintFormData("Form 1099", Nothing, ap_Layout)
    End Sub
    Private Sub Payers_Empty(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-MISC", ReportDataNode(ms_FilerPaths), ap_Layout)
    End Sub
    Private Sub PayerFiler_Empty(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-MISC", Nothing, ap_Layout)
    End Sub
    Private Sub FilerRecipient_Empty(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-MISC", Nothing, ap_Layout)
    End Sub
    Private Sub FilerIRS_Empty(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-MISC", Nothing, ap_Layout)
    End Sub
    Private Sub ExtraFields(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-MISC", Nothing, ap_Layout)
    End Sub
    Private Sub Payers_Empty_DIV(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-DIV", ReportDataNode(ms_FilerPaths), ap_Layout)
    End Sub
    Private Sub PayerFiler_Empty_DIV(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-DIV", Nothing, ap_Layout)
    End Sub
    Private Sub ExtraFields_DIV(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-DIV", Nothing, ap_Layout)
    End Sub
    Private Sub FilerCopyC_DIV(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-DIV", Nothing, ap_Layout)
    End Sub
    Private Sub Payers_Empty_INT(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-INT", ReportDataNode(ms_FilerPaths), ap_Layout)
    End Sub
    Private Sub PayerFiler_Empty_INT(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-INT", Nothing, ap_Layout)
    End Sub
    Private Sub ExtraFields_INT(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-INT", Nothing, ap_Layout)
    End Sub
    Private Sub FilerCopyC_INT(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-INT", Nothing, ap_Layout)
    End Sub
    Private Sub Payers_Empty_Common(ByVal ap_Layout As Point)
        PrintFormData("Form 1099", ReportDataNode(ms_FilerPaths), ap_Layout)
    End Sub
    Private Sub PayerFiler_Empty_Common(ByVal ap_Layout As Point)
        PrintFormData("Form 1099", Nothing, ap_Layout)
    End Sub
    Private Sub FilerRecipient_Empty_Common(ByVal ap_Layout As Point)
        PrintFormData("Form 1099", Nothing, ap_Layout)
    End Sub
    Private Sub FilerIRS_Empty_Common(ByVal ap_Layout As Point)
        PrintFormData("Form 1099", Nothing, ap_Layout)
    End Sub
    Private Sub ExtraFields_Common(ByVal ap_Layout As Point)
        PrintFormData("Form 1099", Nothing, ap_Layout)
    End Sub
    Private Sub FilerCopyC_Common(ByVal ap_Layout As Point)
        PrintFormData("Form 1099", Nothing, ap_Layout)
    End Sub
    Private Sub RecipientCopy_Common(ByVal ap_Layout As Point)
        PrintFormData("Form 1099", Nothing, ap_Layout)
    End Sub
    Private Sub Recipient_Empty_Common(ByVal ap_Layout As Point)
        PrintFormData("Form 1099", Nothing, ap_Layout)
    End Sub
    Private Sub ExtraFields_MISC(ByVal ap_Layout As Point)
        PrintFormData("Form 1099-MISC", Nothing, ap_Layout)
    End Sub

    ' The recipient's values (an F1099 node) in the form at ap_Layout, after the payer's.
    Private Sub Payers(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        PrintFormData("Form 1099-MISC", WithFiler(ax_Data), ap_Layout)
    End Sub
    Private Sub Payers_DIV(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        PrintFormData("Form 1099-DIV", WithFiler(ax_Data), ap_Layout)
    End Sub
    Private Sub Payers_INT(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        PrintFormData("Form 1099-INT", WithFiler(ax_Data), ap_Layout)
    End Sub
    Private Sub Payers_Common(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        PrintFormData("Form 1099", WithFiler(ax_Data), ap_Layout)
    End Sub

    ' The form's control number (the F1099 Number), in its box at the top right of the form or,
    ' for the _Side routines, down the left edge.
    Private Sub ControlNumber(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        DrawControlNumber(ax_Data, ap_Layout, False)
    End Sub
    Private Sub ControlNumber_Side(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        DrawControlNumber(ax_Data, ap_Layout, True)
    End Sub
    Private Sub ControlNumber_DIV(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        DrawControlNumber(ax_Data, ap_Layout, False)
    End Sub
    Private Sub ControlNumber_Side_DIV(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        DrawControlNumber(ax_Data, ap_Layout, True)
    End Sub
    Private Sub ControlNumber_INT(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        DrawControlNumber(ax_Data, ap_Layout, False)
    End Sub
    Private Sub ControlNumber_Side_INT(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        DrawControlNumber(ax_Data, ap_Layout, True)
    End Sub
    Private Sub ControlNumber_Common(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point)
        DrawControlNumber(ax_Data, ap_Layout, False)
    End Sub

    Private Sub DrawControlNumber(ByVal ax_Data As XmlNode, ByVal ap_Layout As Point, ByVal ab_Side As Boolean)
        Dim ls_Number As String
        If ax_Data Is Nothing OrElse ax_Data.Attributes("Number") Is Nothing Then Exit Sub
        ls_Number = ax_Data.Attributes("Number").Value
        Using lo_Font As New Font("Courier New", 9, FontStyle.Regular)
            If ab_Side Then
                PrPrintRightVert(lo_Font, Brushes.Black, ls_Number, LMargin + ap_Layout.X - 15, TMargin + ap_Layout.Y + 40, lo_Font.GetHeight(Pr.Graphics))
            Else
                Pr.Graphics.DrawString("Control number " & ls_Number, lo_Font, Brushes.Black, LMargin + ap_Layout.X + 560, TMargin + ap_Layout.Y + 8)
            End If
        End Using
    End Sub

End Class
