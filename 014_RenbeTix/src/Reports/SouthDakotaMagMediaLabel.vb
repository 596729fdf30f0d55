' Builds South Dakota mag-media labels as XML pages and then shows them. Before building, it reads
' the upload file named by p_Optional and counts lines starting with "E", and that count decides
' whether the account line names one account or multiple companies. Transmitter name, contact and
' phone come from the transmitter settings, the quarter and year from p_Data, and every label
' repeats the same five lines. Labels fill Page elements of up to 30 slots from
' LabelStartPosition, and LastPage2 receives the number of pages.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class SouthDakotaMagMediaLabel : Inherits LabelPrinter
    ''' <summary>
    ''' Instantiate and identify.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()
        MyBase.New()
        With Me
            .ReportTitle = "South Dakota Mag-Media Labels" '  Identify.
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
        Me.prSouth_Dakota_MagMedia_Private(p_Data, p_Optional)
        Me.ShowDisplayWindow(True)
    End Sub
    Private Sub prSouth_Dakota_MagMedia_Private(ByVal p_Data As System.Xml.XmlDocument, ByVal p_Optional As String)
        Dim v_MultipleVolumes As Boolean
        Dim v_Identifier As cEnum.RpIdentifier
        Dim v_LoopCounter As Integer
        Dim v_Reader As System.IO.StreamReader = Nothing
        Dim v_Line As String '  A line read in.
        Dim v_Count As Integer = 0 '  Count of employers.
        Dim v_Subm1 As String
        Dim v_Line2 As String
        Dim v_Line3 As String
        Dim v_Subm2 As String
        Dim v_Subm3 As String
        Dim v_Seq As String
        Dim v_Node1 As System.Xml.XmlElement = Nothing
        Dim v_Node2 As System.Xml.XmlElement = Nothing
        Dim v_Node3 As System.Xml.XmlElement = Nothing

        ' Runs with this state's label identifier before the loop reads LabelCount and
        ' LabelStartPosition.
        Me.LoadOptions(cEnum.RpIdentifier.lab_SouthDako_MagMedia_3yr)

        '   Scope the file to derive the employer count.
        Try
            ' Any failure opening or reading the file, such as an empty or missing path, is caught
            ' and ignored, so v_Count keeps whatever had been counted by then; the Finally closes
            ' the reader whenever one was opened.
            v_Reader = New IO.StreamReader(p_Optional)
            While v_Reader.Peek >= 0
                v_Line = v_Reader.ReadLine
                ' The ordinal test is case-sensitive, so only lines whose first character is an
                ' uppercase E are counted, and an empty line never counts.
                If v_Line.StartsWith("E", StringComparison.Ordinal) Then
                    v_Count += 1
                End If
            End While
        Catch ex As Exception
        Finally
            If v_Reader IsNot Nothing Then v_Reader.Close()
        End Try

        v_Subm1 = cMM_XX_Transmitter.GetTransmitterName()
        If v_Subm1.Length = 0 Then v_Subm1 = AppState.Company.Name
        ' Three E lines print "Account No.: Multiple Companies"; one line, or none because the
        ' file could not be read, prints the company's "SD" account.
        If v_Count > 1 Then
            v_Line2 = "Account No.: Multiple Companies"
        Else
            v_Line2 = "Account No.: " & clsCoState.GetAccountUI("SD")
        End If
        v_Subm2 = cMM_XX_Transmitter.GetTransmitterContactName()
        ' Phone and extension are joined with one space, so an empty extension leaves a trailing
        ' space.
        v_Subm3 = cMM_XX_Transmitter.GetTransmitterContactTelephone() & " " & cMM_XX_Transmitter.GetTransmitterContactExtension()

        ' With Quarter text 3 this builds "Qtr/Yr: 3 / " followed by the Year text; a missing node
        ' makes InnerText throw.
        v_Line3 = "Qtr/Yr: " & p_Data.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
        v_Line3 &= "/ " & p_Data.SelectSingleNode("//ReportPeriod/Year").InnerText

        ' The saved "MM Label Option" for this identifier must equal "Multi" exactly to number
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
            ' Each label gets five Line elements in a fixed order: name, account, quarter,
            ' contact, then phone with volume.
            v_Node1 = Me.CreateLabelElement(Me.LabelStartPosition)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Subm1
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Line2
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Line3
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
            ' Six spaces separate phone and volume; with LabelCount 4 in multi mode the third
            ' label ends "Vol 3 of 4", while single mode leaves the phone followed by six spaces.
            v_Node3.InnerText = v_Subm3 & "      " & v_Seq
            v_Node1.AppendChild(v_Node3)

            v_Node2.AppendChild(v_Node1)

            Me.LabelStartPosition += 1

            ' Slots run 0 to 29 per page. Starting at 0 with LabelCount 60, both pages fill
            ' completely and are appended here inside the loop, so the check after the loop
            ' appends nothing more and LastPage2 is 2.
            If Me.LabelStartPosition > 29 Then
                Me.Document.DocumentElement.AppendChild(v_Node2)
                v_IsFirstPage = True
                Me.LabelStartPosition = 0
            End If
        Next v_LoopCounter

        ' Appends a last page that stopped short of slot 29; LabelCount 0 creates no page and
        ' leaves LastPage2 at 0.
        If Not v_IsFirstPage Then
            Me.Document.DocumentElement.AppendChild(v_Node2)
        End If

        Me.LastPage2 = v_PageCounter
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
End Namespace
