' Builds Tennessee mag-media labels as XML pages and then shows them. The TN account and the
' transmitter name come from the transmitter settings, falling back to the company account and
' name held in p_Data, and the quarter line is built once; every label repeats these values on
' four lines. Labels fill Page elements of up to 30 slots starting at LabelStartPosition, and
' LastPage2 receives the page count.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class TennesseeMagMediaLabel : Inherits LabelPrinter
    ''' <summary>
    ''' Instantiate and identify.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()
        MyBase.New()
        With Me
            .ReportTitle = "Tennessee Mag-Media Labels" '  Identify.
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
        Me.prTennessee_MagMedia_Private(p_Data)
        Me.ShowDisplayWindow(True)
    End Sub
    Private Sub prTennessee_MagMedia_Private(ByVal p_Data As System.Xml.XmlDocument)
        Dim v_MultipleVolumes As Boolean
        Dim v_Identifier As cEnum.RpIdentifier
        Dim v_LoopCounter As Integer
        Dim v_SubmitterID As String
        Dim v_Qtr As String
        Dim v_Subm1 As String
        Dim v_Node1 As System.Xml.XmlElement = Nothing
        Dim v_Node2 As System.Xml.XmlElement = Nothing
        Dim v_Node3 As System.Xml.XmlElement = Nothing

        ' Called with this state's label identifier before the loop reads LabelCount and
        ' LabelStartPosition.
        Me.LoadOptions(cEnum.RpIdentifier.lab_Tennessee_MagMedia_3yr)
        v_SubmitterID = cMM_XX_Transmitter.GetTnAccountNumber()
        ' The fallback account comes from the //Company/StateAccountUI node of p_Data; if that
        ' node is missing, reading InnerText throws.
        If v_SubmitterID.Length = 0 Then v_SubmitterID = p_Data.SelectSingleNode("//Company/StateAccountUI").InnerText
        v_Subm1 = cMM_XX_Transmitter.GetTransmitterName()
        ' The name is fetched a second time for the emptiness test, and an empty result is
        ' replaced by //Company/Name from p_Data.
        If cMM_XX_Transmitter.GetTransmitterName().Length = 0 Then v_Subm1 = p_Data.SelectSingleNode("//Company/Name").InnerText

        ' Three spaces follow the colon: Quarter text 4 gives "Qtr/Yr:   4 / " and then the Year
        ' text.
        v_Qtr = "Qtr/Yr:   " & p_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " / "
        v_Qtr &= p_Data.SelectSingleNode("//ReportPeriod/Year").InnerText

        ' Volume numbering is on only when the saved "MM Label Option" for this identifier is
        ' exactly "Multi".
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
            v_Node3.InnerText = v_Subm1
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Qtr
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_SubmitterID
            v_Node1.AppendChild(v_Node3)

            ' In single mode the fourth line is still appended with empty text, so every label
            ' keeps four Line elements; in multi mode LabelCount 5 prints "# 1 of 5" through "# 5
            ' of 5".
            v_Node3 = Me.Document.CreateElement("Line")
            If v_MultipleVolumes Then
                v_Node3.InnerText = "# " & v_LoopCounter & " of " & Me.LabelCount
            Else
                v_Node3.InnerText = ""
            End If
            v_Node1.AppendChild(v_Node3)

            v_Node2.AppendChild(v_Node1)

            Me.LabelStartPosition += 1
            ' Passing slot 29 closes the page and restarts at slot 0; from slot 0, LabelCount 31
            ' gives a full Page1 and one label in slot 0 of Page2.
            If Me.LabelStartPosition > 29 Then
                Me.Document.DocumentElement.AppendChild(v_Node2)
                v_IsFirstPage = True
                Me.LabelStartPosition = 0
            End If
        Next v_LoopCounter

        ' Only an unfinished page is appended here, because a page filled to slot 29 was appended
        ' inside the loop.
        If Not v_IsFirstPage Then
            Me.Document.DocumentElement.AppendChild(v_Node2)
        End If

        Me.LastPage2 = v_PageCounter
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
End Namespace
