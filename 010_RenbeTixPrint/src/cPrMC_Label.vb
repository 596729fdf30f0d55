''' <summary>
''' Label Remittance, Labels, Multi-media Label Checks, Multi-media Label Envelope, Multi-media Label Logo: the
''' labels of this page (Page1, Page2... of Label elements with their Line values) on a sheet of 30 labels,
''' each at its column X (0-2, 2.75 inches apart) and row Y (0-9, an inch apart, from half an inch down).
''' N09P prints it for MC_Label_Remittance, MM_Label, MM_Label_Checks, MM_Label_Envelope, MM_Label_Logo.
''' </summary>
Public Class cPrMC_Label
    Inherits cPrBase

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        ' The arguments are stored before Prepare runs, so they are in place for it.
        Pr = au_PrArgs
        Prepare()
    End Sub

    Public Sub Print()

        Dim lf_X As Single
        Dim lf_Y As Single

        If Permission = False Then
            NoPermission(LPos, TPos)
            Exit Sub
        End If

        For Each lx_Label As Xml.XmlNode In Pr.RpXML.SelectNodes("//Page" & Pr.Page & "/Label")
            lf_X = LPos + CSng(lx_Label.Attributes("X").Value) * 275
            lf_Y = TPos + 30 + CSng(lx_Label.Attributes("Y").Value) * 100
            For Each lx_Line As Xml.XmlNode In lx_Label.SelectNodes("Line")
                Pr.Graphics.DrawString(lx_Line.InnerText, BodyFont, BodyBrush, lf_X, lf_Y)
                lf_Y += BodyFont.Height
            Next
        Next

    End Sub

End Class
