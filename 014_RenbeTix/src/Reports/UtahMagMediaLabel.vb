' Builds Utah wage-information labels as XML pages and then shows them. The quarter line comes
' from p_Data, and the UT account, transmitter name, contact and phone come straight from the
' transmitter settings with no company fallback. These values are fixed before the loop, so every
' label repeats the same six lines. Labels fill Page elements of up to 30 slots starting at
' LabelStartPosition, and LastPage2 receives the page count.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class UtahMagMediaLabel : Inherits LabelPrinter
    ''' <summary>
    ''' Instantiate and identify.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()
        MyBase.New()
        With Me
            .ReportTitle = "Utah Mag-Media Labels" '  Identify.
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
        Me.prUtah_MagMedia_Private(p_Data)
        Me.ShowDisplayWindow(True)
    End Sub
    Private Sub prUtah_MagMedia_Private(ByVal p_Data As System.Xml.XmlDocument)
        Dim v_MultipleVolumes As Boolean
        Dim v_Identifier As cEnum.RpIdentifier
        Dim v_LoopCounter As Integer
        Dim v_SubmitterID As String
        Dim v_Subm1 As String
        Dim v_Subm2 As String
        Dim v_Subm3 As String
        Dim v_Line2 As String
        Dim v_Seq As String = ""
        Dim v_Node1 As System.Xml.XmlElement = Nothing
        Dim v_Node2 As System.Xml.XmlElement = Nothing
        Dim v_Node3 As System.Xml.XmlElement = Nothing

        ' Called with this state's label identifier before the loop reads LabelCount and
        ' LabelStartPosition.
        Me.LoadOptions(cEnum.RpIdentifier.lab_Utah_MagMedia_3yr)

        ' Quarter text 2 gives "Qtr 2 Year " followed by the Year text; a missing node makes
        ' InnerText throw.
        v_Line2 = "Qtr " & p_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
        v_Line2 &= "Year " & p_Data.SelectSingleNode("//ReportPeriod/Year").InnerText

        ' None of these four values falls back to company data, so empty ones print as empty
        ' lines; the phone is used without an extension.
        v_SubmitterID = cMM_XX_Transmitter.GetUtAccountNumber()
        v_Subm1 = cMM_XX_Transmitter.GetTransmitterName()
        v_Subm2 = cMM_XX_Transmitter.GetTransmitterContactName()
        v_Subm3 = cMM_XX_Transmitter.GetTransmitterContactTelephone()

        ' The saved "MM Label Option" for this identifier must be exactly "Multi" to number
        ' volumes; the default "Individual" leaves the volume text empty.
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
            ' Each label gets six Line elements: fixed heading, quarter, account, name, contact,
            ' then phone with volume.
            v_Node1 = Me.CreateLabelElement(Me.LabelStartPosition)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = "Utah Wage Information"
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Line2
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_SubmitterID
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Subm1
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Subm2
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            If v_MultipleVolumes Then
                v_Seq = "Vol " & v_LoopCounter & " of " & Me.LabelCount
            Else
                v_Seq = ""
            End If
            ' Six spaces separate phone and volume; multi mode with LabelCount 3 ends the first
            ' label with "Vol 1 of 3", while single mode leaves the phone followed by six spaces.
            v_Node3.InnerText = v_Subm3 & "      " & v_Seq
            v_Node1.AppendChild(v_Node3)

            v_Node2.AppendChild(v_Node1)

            Me.LabelStartPosition += 1

            ' Slots run 0 to 29 on each page. From slot 0, LabelCount 30 fills Page1 exactly, so
            ' it is appended here and no second page is started.
            If Me.LabelStartPosition > 29 Then
                Me.Document.DocumentElement.AppendChild(v_Node2)
                v_IsFirstPage = True
                Me.LabelStartPosition = 0
            End If
        Next v_LoopCounter

        ' Appends a last page that ended before slot 29; a page filled exactly was already
        ' appended inside the loop.
        If Not v_IsFirstPage Then
            Me.Document.DocumentElement.AppendChild(v_Node2)
        End If

        ' LastPage2 counts the page elements created, 0 when LabelCount is 0.
        Me.LastPage2 = v_PageCounter
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
End Namespace
