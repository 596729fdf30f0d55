' Loads the layout and maps OutputType to three page flags: 1 sets all three, 2 drops IncludeOne,
' 3 keeps only IncludeFor, 4 keeps only IncludeOne, and other values leave all three False. Print
' turns the requested page into a Page node number by stepping past optional sheets that are
' turned off, then draws according to that node's Type attribute.
Partial Public Class cPsTX_US_940 : Inherits RenbeTix.Print_2009.cPsBase
    'Last reviewed: 02-14-09

#Region " Declarations "
    Dim IncludeOne As Boolean 'Include Page One
    Dim IncludeTwo As Boolean 'Include Page Two
    Dim IncludeFor As Boolean 'Include Continuation
#End Region

    Sub New(ByVal au_PrArgs As RenbeTix.Print.cPrBase.PrArgsType)
        pr_Args = au_PrArgs
        pr_LoadLayout()

        Select Case pr_Args.OutputType
            Case 1
                IncludeOne = True
                IncludeTwo = True
                IncludeFor = True

            Case 2
                IncludeOne = False
                IncludeTwo = True
                IncludeFor = True

            Case 3
                IncludeOne = False
                IncludeTwo = False
                IncludeFor = True

            Case 4
                IncludeOne = True
                IncludeTwo = False
                IncludeFor = False
        End Select
    End Sub

#Region " Print Procedures "
    Public Sub Print()
        Dim ln_Type As Xml.XmlNode
        Dim li_Page As Int32 = pr_Args.Page
        'Check marks for whether sheets are to be printed
        If Not CBool(pr_Args.RpXML.SelectSingleNode("//IncludeWorksheet").InnerText) And li_Page > 2 Then
            li_Page += 1
        End If
        If Not CBool(pr_Args.RpXML.SelectSingleNode("//IncludeContinuation").InnerText) And li_Page > 3 Then
            li_Page += 1
        End If
        If Not CBool(pr_Args.RpXML.SelectSingleNode("//IncludeScheduleA").InnerText) And li_Page > 4 Then
            li_Page += 1
        End If

        'Retrieve the Layout page from XML
        ln_Type = pr_Args.RpXML.SelectSingleNode("//Page[@Number=" & li_Page & "]")
        ' A Type value outside these six draws nothing.
        Select Case ln_Type.Attributes("Type").Value
            Case "Page1"
                Form_Page1()

            Case "Page2"
                Form_Page2()

            Case "Worksheet"
                Form_Worksheet_Print()

            Case "Continuation"
                Print_Continuation()

            Case "ScheduleA"
                Form_ScheduleA_Print()

            Case "Voucher"
                Form_Voucher()
        End Select

    End Sub

#End Region

End Class
