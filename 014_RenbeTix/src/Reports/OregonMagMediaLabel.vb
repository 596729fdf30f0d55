Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Labels for Oregon. Every label carries a fixed file name, two values lifted from the upload
''' file, and a volume line.
''' </summary>
Friend Class OregonMagMediaLabel : Inherits LabelPrinter
    ''' <summary>
    ''' Instantiate and identify.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()
        MyBase.New()
        With Me
            .ReportTitle = "Oregon Mag-Media Labels" '  Identify.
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
        Me.prOregon_MagMedia_Private(p_Data, p_Optional)
        Me.ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' p_Optional must name a readable upload file. If it cannot be opened or read, the catch
    ''' leaves the RE and RS values empty and the labels still print.
    ''' </summary>
    Private Sub prOregon_MagMedia_Private(ByVal p_Data As System.Xml.XmlDocument, ByVal p_Optional As String)
        '  This is called for the upload format only.
        Dim v_MultipleVolumes As Boolean
        Dim v_Identifier As cEnum.RpIdentifier
        Dim v_LoopCounter As Integer
        Dim v_Reader As System.IO.StreamReader = Nothing
        Dim v_Line As String '  A line read in.
        Dim v_Seq As String = ""
        Dim v_RSLine As String = "" '  The RS= line.
        Dim v_RELine As String = "" '  The RE= line.
        Dim v_Node1 As System.Xml.XmlElement = Nothing
        Dim v_Node2 As System.Xml.XmlElement = Nothing
        Dim v_Node3 As System.Xml.XmlElement = Nothing

        '  Read the first RE and RS lines for use on every label.
        Me.LoadOptions(cEnum.RpIdentifier.lab_Oregon_MagMedia_3yr)
        ' The scan stops at the first RS line, so the RE text kept is the last RE line before it.
        ' An RE line needs at least 96 characters and an RS line at least 254. A shorter one throws and
        ' ends the scan with whatever was taken so far. A line under two characters is passed over.
        Try
            v_Reader = New IO.StreamReader(p_Optional)
            While v_Reader.Peek >= 0
                v_Line = v_Reader.ReadLine
                If v_Line.StartsWith("RE", StringComparison.Ordinal) Then
                    v_RELine = v_Line.Substring(39, 57).Trim
                End If
                If v_Line.StartsWith("RS", StringComparison.Ordinal) Then
                    v_RSLine = v_Line.Substring(247, 7).Trim
                    Exit While
                End If
            End While
        Catch ex As Exception

        Finally
            If v_Reader IsNot Nothing Then v_Reader.Close()
        End Try

        ' The Identifier text must convert to a cEnum.RpIdentifier value, and it picks which saved
        ' "MM Label Option" applies.
        v_Identifier = p_Data.SelectSingleNode("//Identifier").InnerText
        ' Only the exact saved value "Multi" numbers the volumes. Any other value, including the
        ' "Individual" default, prints VOL. 1 OF 1 on every label.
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
            ' Positions run 0 to 29, thirty to a page, starting at LabelStartPosition. Starting at
            ' 25 with 10 labels puts 5 on Page1 and 5 on Page2 at positions 0 to 4, and LastPage2
            ' becomes 2.
            If v_IsFirstPage Then
                v_PageCounter += 1
                v_Node2 = Me.Document.CreateElement("Page" & v_PageCounter)
                v_IsFirstPage = False
            End If

            v_Node1 = Me.CreateLabelElement(Me.LabelStartPosition)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = "File Name: WAGERPT"
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_RELine
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_RSLine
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

            Me.LabelStartPosition += 1
            If Me.LabelStartPosition > 29 Then
                Me.Document.DocumentElement.AppendChild(v_Node2)
                v_IsFirstPage = True
                Me.LabelStartPosition = 0
            End If
        Next v_LoopCounter

        ' A page filled exactly was appended in the loop and set the flag, so this adds only a
        ' partly filled last page. With a LabelCount of 0 nothing is appended and LastPage2 is 0.
        If Not v_IsFirstPage Then
            Me.Document.DocumentElement.AppendChild(v_Node2)
        End If

        Me.LastPage2 = v_PageCounter
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
End Namespace
