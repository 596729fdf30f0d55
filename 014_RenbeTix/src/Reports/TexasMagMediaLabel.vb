' Builds Texas mag-media labels as XML pages and then shows them. The TX account and transmitter
' name come from the transmitter settings, with company fallbacks for both, and the quarter and
' year come from p_Data; these values are fixed before the loop, so every label repeats them.
' Labels fill Page elements of up to 30 slots starting at LabelStartPosition, and LastPage2
' receives the number of pages.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class TexasMagMediaLabel : Inherits LabelPrinter
    ''' <summary>
    ''' Instantiate and identify.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()
        MyBase.New()
        With Me
            .ReportTitle = "Texas Mag-Media Labels" '  Identify.
            .Identifier2 = cEnum.RpIdentifier.lab_StateSpecific_MagMedia '  Vestigial.
            .CanChangeLayout = True
            .IsPageNumbered = False '  Has no full-page report.
        End With
    End Sub
#Region " Report-Specific: Production "
    ''' <summary>
    ''' Produce a report from the data supplied by the caller.
    ''' </summary>
    ''' <param name="p_Data">A reference to the XmlDocument holding the data to be printed.</param>
    ''' <remarks></remarks>
    Friend Sub Render(ByVal p_Data As System.Xml.XmlDocument)
        Me.prTexas_MagMedia_Private(p_Data)
        Me.ShowDisplayWindow(True)
    End Sub
    Private Sub prTexas_MagMedia_Private(ByVal p_Data As System.Xml.XmlDocument)
        Dim v_MultipleVolumes As Boolean
        Dim v_Identifier As cEnum.RpIdentifier
        Dim v_LoopCounter As Integer
        Dim v_SubmitterID As String
        Dim v_Seq As String = ""
        Dim v_Line1 As String
        Dim v_Node1 As System.Xml.XmlElement = Nothing
        Dim v_Node2 As System.Xml.XmlElement = Nothing
        Dim v_Node3 As System.Xml.XmlElement = Nothing

        ' Uses this state's label identifier and runs before the loop reads LabelCount and
        ' LabelStartPosition.
        Me.LoadOptions(cEnum.RpIdentifier.lab_Texas_MagMedia_3yr)
        v_SubmitterID = cMM_XX_Transmitter.GetTxAccountNumber()
        ' An empty transmitter account falls back to the company's "TX" account, and an empty
        ' transmitter name to AppState.Company.Name.
        If v_SubmitterID.Length = 0 Then v_SubmitterID = clsCoState.GetAccountUI("TX")
        v_Line1 = cMM_XX_Transmitter.GetTransmitterName()
        If v_Line1.Length = 0 Then v_Line1 = AppState.Company.Name
        ' Quarter text 1 gives "Qtr/yr: 1 / " followed by the Year text; a missing ReportPeriod
        ' node makes InnerText throw.
        Dim v_Line2 As String = "Qtr/yr: " & p_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
        v_Line2 &= "/ " & p_Data.SelectSingleNode("//ReportPeriod/Year").InnerText

        ' Only the exact saved value "Multi" numbers the volumes; the default is "Individual".
        v_Identifier = p_Data.SelectSingleNode("//Identifier").InnerText
        If ReportPrinterBase.ReadDefaultSetting(v_Identifier, "MM Label Option", "Individual") = "Multi" Then
            v_MultipleVolumes = True
        Else
            v_MultipleVolumes = False
        End If
        Dim v_IsFirstPage As Boolean = True
        Dim v_PageCounter As Integer = 0
        Cursor.Current = Cursors.WaitCursor
        '  Create and populate the XML document for the upload file wage detail.
        For v_LoopCounter = 1 To Me.LabelCount
            If v_IsFirstPage Then
                v_PageCounter += 1
                v_Node2 = Me.Document.CreateElement("Page" & v_PageCounter)
                v_IsFirstPage = False
            End If
            v_Node1 = Me.CreateLabelElement(Me.LabelStartPosition)

            v_Node3 = Me.Document.CreateElement("Line")
            ' The account line always carries the fixed "C3 & C4 / Account: " prefix ahead of the
            ' ID.
            v_Node3.InnerText = "C3 & C4 / Account: " & v_SubmitterID
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Line1
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Line2
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            ' Single mode prints "VOL. 1 OF 1" on every label, even when LabelCount is above 1;
            ' multi mode with LabelCount 2 gives "VOL. 1 OF 2" and "VOL. 2 OF 2".
            If v_MultipleVolumes Then
                v_Seq = "VOL. " & v_LoopCounter & " OF " & Me.LabelCount
            Else
                v_Seq = "VOL. 1 OF 1"
            End If
            v_Node3.InnerText = v_Seq
            v_Node1.AppendChild(v_Node3)

            v_Node2.AppendChild(v_Node1)

            Me.LabelStartPosition += 1

            ' Past slot 29 the page is closed and the next label opens a new page at slot 0; from
            ' slot 0, LabelCount 45 gives 30 labels on Page1 and 15 on Page2.
            If Me.LabelStartPosition > 29 Then
                Me.Document.DocumentElement.AppendChild(v_Node2)
                v_IsFirstPage = True
                Me.LabelStartPosition = 0
            End If
        Next v_LoopCounter

        ' A page still open after the loop is appended here; LabelCount 0 creates no page, so
        ' LastPage2 becomes 0.
        If Not v_IsFirstPage Then
            Me.Document.DocumentElement.AppendChild(v_Node2)
        End If

        Me.LastPage2 = v_PageCounter
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
End Namespace
