Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Labels for Rhode Island, carrying employer and employee counts taken from the upload file.
''' </summary>
Friend Class RhodeIslandMagMediaLabel : Inherits LabelPrinter
    ''' <summary>
    ''' Instantiate and identify.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()
        MyBase.New()
        With Me
            .ReportTitle = "Rhode Island Mag-Media Labels" '  Identify.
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
    ''' <param name="p_Optional">The pathname of the file being uploaded. For reports with no Upload print function,
    ''' will be a string.Empty</param>
    ''' <remarks></remarks>
    Friend Sub Render(ByVal p_Data As System.Xml.XmlDocument, ByVal p_Optional As String)
        Me.prRhodeIsland_MagMedia_Private(p_Data, p_Optional)
        Me.ShowDisplayWindow(True)
    End Sub
    Private Sub prRhodeIsland_MagMedia_Private(ByVal p_Data As System.Xml.XmlDocument, ByVal p_Optional As String)
        ' This routine prints Rhode Island Mag-Media
        Dim v_MultipleVolumes As Boolean
        Dim v_Identifier As cEnum.RpIdentifier
        Dim v_LoopCounter As Integer
        Dim v_Reader As System.IO.StreamReader = Nothing
        Dim v_Line As String '  A line read in.
        Dim v_Seq As String = ""
        Dim v_T As Integer = 0 '  Count of T lines =  employer count.
        Dim v_W As Integer = 0 '  Count of W lines = employee count.
        Dim v_Node1 As System.Xml.XmlElement = Nothing
        Dim v_Node2 As System.Xml.XmlElement = Nothing
        Dim v_Node3 As System.Xml.XmlElement = Nothing

        Me.LoadOptions(cEnum.RpIdentifier.lab_RhodeIsland_MagMedia_3yr)

        '   Scope the file to derive the T and W counts.
        Try
            v_Reader = New IO.StreamReader(p_Optional)
            While v_Reader.Peek >= 0
                v_Line = v_Reader.ReadLine
                If v_Line.StartsWith("T", StringComparison.Ordinal) Then v_T += 1
                If v_Line.StartsWith("W", StringComparison.Ordinal) Then v_W += 1
            End While
        Catch ex As Exception
        Finally
            If v_Reader IsNot Nothing Then v_Reader.Close()
        End Try

        v_Identifier = p_Data.SelectSingleNode("//Identifier").InnerText
        ' Only "Multi" numbers the volumes; otherwise every label reads VOL. 1 OF 1.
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
            ' Starting at position 28 with 3 labels puts positions 28 and 29 on Page1 and position
            ' 0 on Page2.
            If v_IsFirstPage Then
                v_PageCounter += 1
                v_Node2 = Me.Document.CreateElement("Page" & v_PageCounter)
                v_IsFirstPage = False
            End If
            v_Node1 = Me.CreateLabelElement(Me.LabelStartPosition)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = "No Blocking/No Internal Label"
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = "Employer Count: " & v_T
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = "Employee Count: " & v_W
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            If v_MultipleVolumes Then
                v_Seq = "VOL. " & v_LoopCounter & " OF " & Me.LabelCount
            Else
                v_Seq = "VOL. 1 OF 1"
            End If
            v_Node3.InnerText = v_Seq
            v_Node1.AppendChild(v_Node3)

            v_Node2.AppendChild(v_Node1)

            ' This label element is already inside its page, so appending here still makes State
            ' Format the label's fifth line.
            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = "State Format"
            v_Node1.AppendChild(v_Node3)

            Me.LabelStartPosition += 1

            If Me.LabelStartPosition > 29 Then
                Me.Document.DocumentElement.AppendChild(v_Node2)
                v_IsFirstPage = True
                Me.LabelStartPosition = 0
            End If
        Next v_LoopCounter

        ' A full page was already appended in the loop, so this adds only a partly filled last
        ' page.
        If Not v_IsFirstPage Then
            Me.Document.DocumentElement.AppendChild(v_Node2)
        End If

        Me.LastPage2 = v_PageCounter
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
End Namespace
