Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Labels for Pennsylvania: sender, quarter ending and volume. They are built from p_Data and the
''' transmitter settings without reading any upload file.
''' </summary>
Friend Class PennsylvaniaMagMediaLabel : Inherits LabelPrinter
    ''' <summary>
    ''' Instantiate and identify.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()
        MyBase.New()
        With Me
            .ReportTitle = "Pennsylvania Mag-Media Labels" '  Identify.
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
        Me.Pennsylvania_MagMedia(p_Data)
        Me.ShowDisplayWindow(True)
    End Sub
    Private Sub Pennsylvania_MagMedia(ByVal p_Data As System.Xml.XmlDocument)
        Dim v_MultipleVolumes As Boolean
        Dim v_Identifier As cEnum.RpIdentifier
        Dim v_LoopCounter As Integer
        Dim v_Seq As String = ""
        Dim v_Sender As String
        Dim v_QuarterEnding As String
        Dim v_Node1 As System.Xml.XmlElement = Nothing
        Dim v_Node2 As System.Xml.XmlElement = Nothing
        Dim v_Node3 As System.Xml.XmlElement = Nothing

        Me.LoadOptions(cEnum.RpIdentifier.lab_PennMagMedia_3yr)

        v_Sender = cMM_XX_Transmitter.GetTransmitterName()
        ' The company name in p_Data is used only when no transmitter name is set, and the
        ' //Company/Name node must then exist.
        If v_Sender.Length = 0 Then v_Sender = p_Data.SelectSingleNode("//Company/Name").InnerText
        ' DateEnd must parse as a date. It is written as the two-digit month and two-digit year
        ' ("MMyy"), so a period ending in March 2009 prints as 0309.
        v_QuarterEnding = Format(CDate(p_Data.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MMyy")

        '  Create and populate the XML document.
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
            v_Node3.InnerText = "Sender: " & v_Sender
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = "Quarter Ending: " & v_QuarterEnding
            v_Node1.AppendChild(v_Node3)

            ' Only "Multi" numbers the volumes against LabelCount, so 4 labels read Vol. 1 of 4
            ' through Vol. 4 of 4; otherwise every label reads Vol. 1 of 1.
            v_Node3 = Me.Document.CreateElement("Line")
            If v_MultipleVolumes Then
                v_Seq = "Vol. " & v_LoopCounter & " of " & Me.LabelCount
            Else
                v_Seq = "Vol. 1 of 1"
            End If
            v_Node3.InnerText = v_Seq
            v_Node1.AppendChild(v_Node3)

            v_Node2.AppendChild(v_Node1)

            Me.LabelStartPosition += 1
            ' Thirty positions, 0 to 29, fill a page. Passing 29 closes it, and the next label
            ' opens a new one at position 0.
            If Me.LabelStartPosition > 29 Then
                Me.Document.DocumentElement.AppendChild(v_Node2)
                v_IsFirstPage = True
                Me.LabelStartPosition = 0
            End If
        Next v_LoopCounter

        ' Only a partly filled last page is still open here, since a full page was appended in the
        ' loop.
        If Not v_IsFirstPage Then
            Me.Document.DocumentElement.AppendChild(v_Node2)
        End If

        Me.LastPage2 = v_PageCounter
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
End Namespace
