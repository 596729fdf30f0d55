' Builds South Carolina wage-report mailing labels as XML pages in the inherited Document, then
' shows them; Render fills the document first and only then opens the display window. The
' submitter account, name, contact, phone and email are looked up once from the transmitter
' settings, with company fallbacks for the account and the name only, and every label repeats the
' same text. Labels fill Page elements of up to 30 slots counted from LabelStartPosition, and
' LastPage2 receives the number of pages built.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class SouthCarolinaMagMediaLabel : Inherits LabelPrinter

    ''' <summary>
    ''' Instantiate and identify.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub New()
        MyBase.New()
        With Me
            .ReportTitle = "South Carolina Mag-Media Labels" '  Identify.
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
        Me.prSouth_Carolina_MagMedia_Private(p_Data)
        Me.ShowDisplayWindow(True)
    End Sub
    Private Sub prSouth_Carolina_MagMedia_Private(ByVal p_Data As System.Xml.XmlDocument)
        Dim v_MultipleVolumes As Boolean
        Dim v_Identifier As cEnum.RpIdentifier
        Dim v_LoopCounter As Integer
        Dim v_SubmitterID As String
        Dim v_Subm1 As String
        Dim v_Subm2 As String
        Dim v_Subm3 As String
        Dim v_Subm4 As String
        Dim v_Node1 As System.Xml.XmlElement = Nothing
        Dim v_Node2 As System.Xml.XmlElement = Nothing
        Dim v_Node3 As System.Xml.XmlElement = Nothing

        ' LoadOptions is given this state's label identifier before any label is built; the loop
        ' below then reads LabelCount and LabelStartPosition.
        Me.LoadOptions(cEnum.RpIdentifier.lab_SouthCarolina_MagMedia_3yr)
        v_SubmitterID = cMM_XX_Transmitter.GetScAccountNumber()
        ' An empty transmitter account falls back to the company's "SC" account from GetAccountUI.
        ' The contact name and email below have no fallback, so empty values print as empty lines.
        If v_SubmitterID.Length = 0 Then v_SubmitterID = clsCoState.GetAccountUI("SC")
        v_Subm1 = cMM_XX_Transmitter.GetTransmitterName()
        If v_Subm1.Length = 0 Then v_Subm1 = AppState.Company.Name
        v_Subm2 = cMM_XX_Transmitter.GetTransmitterContactName()
        ' Phone and extension are joined with one space, so an empty extension leaves a trailing
        ' space on the last line.
        v_Subm3 = cMM_XX_Transmitter.GetTransmitterContactTelephone() & " " & cMM_XX_Transmitter.GetTransmitterContactExtension()
        v_Subm4 = cMM_XX_Transmitter.GetTransmitterEmail()

        ' The Identifier text converts implicitly to the enum that keys the saved "MM Label
        ' Option"; if the node is missing, SelectSingleNode returns Nothing and reading InnerText
        ' throws. Only the exact value "Multi" turns on volume numbering, and the default
        ' "Individual" or any other value leaves it off.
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
                ' A page element is created only after the previous one was closed, so the names
                ' run Page1, Page2 and so on.
                v_Node2 = Me.Document.CreateElement("Page" & v_PageCounter)
                v_IsFirstPage = False
            End If
            v_Node1 = Me.CreateLabelElement(Me.LabelStartPosition)

            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = "Wage Report"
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

            ' The email line comes before the telephone line, which is always last because it also
            ' carries the volume text.
            v_Node3 = Me.Document.CreateElement("Line")
            v_Node3.InnerText = v_Subm4
            v_Node1.AppendChild(v_Node3)

            v_Node3 = Me.Document.CreateElement("Line")
            Dim v_Seq As String
            If v_MultipleVolumes Then
                v_Seq = "Vol " & v_LoopCounter & " of " & Me.LabelCount
            Else
                v_Seq = ""
            End If
            ' Six spaces separate the phone from the volume; with LabelCount 3 in multi mode the
            ' second label ends "Vol 2 of 3", and in single mode the line is the phone followed by
            ' six spaces.
            v_Node3.InnerText = v_Subm3 & "      " & v_Seq
            v_Node1.AppendChild(v_Node3)

            v_Node2.AppendChild(v_Node1)

            Me.LabelStartPosition += 1

            ' When the slot index passes 29 the page is closed and numbering restarts at 0.
            ' Starting at 0 with LabelCount 35, labels 1 to 30 fill Page1, labels 31 to 35 take
            ' slots 0 to 4 of Page2, and LastPage2 is 2.
            If Me.LabelStartPosition > 29 Then
                Me.Document.DocumentElement.AppendChild(v_Node2)
                v_IsFirstPage = True
                Me.LabelStartPosition = 0
            End If
        Next v_LoopCounter

        ' A partly filled last page is still open here and must be appended; if the last label
        ' landed in slot 29 the loop already appended it. With LabelCount 0 no page exists and
        ' LastPage2 stays 0.
        If Not v_IsFirstPage Then
            Me.Document.DocumentElement.AppendChild(v_Node2)
        End If

        Me.LastPage2 = v_PageCounter
        Cursor.Current = Cursors.Default
    End Sub
#End Region
End Class
End Namespace
