' Lets the user pick an individual or multi label option, each with its own count, and keeps those
' choices per report identifier through ReportPrinterBase default settings. It then passes the XML
' report data to a label class chosen by that identifier. Load reads the three settings;
' btnOK_Click and Closing write them back, so the stored values match the controls whenever labels
' are produced or the form closes. btnOK_Click and lnkLayout_LinkClicked both push this form onto
' AppState.Session.FormStack before dispatching through a Select Case on mReportIdentifier, and
' Closing pops one entry. An identifier with no matching Case gets only the settings save and the
' push.
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
''' <summary>
''' Each public entry point works only from the identifier and XML given to the constructor, so one
''' instance serves one label report for its whole life.
''' </summary>
Public Class frmMM_XX_Label

    ''' <summary>
    ''' Picks both the set of stored settings and the label class used by the OK and layout actions;
    ''' it is never reassigned after the constructor.
    ''' </summary>
    Private mReportIdentifier As RpIdentifier
    ''' <summary>
    ''' Handed unchanged to whichever label class btnOK_Click selects; the form itself never reads
    ''' or alters the document.
    ''' </summary>
    Private mRpXML As Xml.XmlDocument
    ''' <summary>
    ''' Passed only to the label calls that take a second argument, for example Arizona, Idaho,
    ''' Oregon and Wisconsin; it is an empty string when the caller leaves out the optional
    ''' argument.
    ''' </summary>
    Private mFileSpec As String

    Public Sub New(ByVal ae_Identifier As RpIdentifier, ByVal ao_RpXML As Xml.XmlDocument, Optional ByVal as_filespec As String = "")
        Call InitializeComponent()

        mReportIdentifier = ae_Identifier
        ' The two-sided Pennsylvania identifier is folded into MM_Pennsylvania_Labels. Both Select
        ' Case blocks and the settings keys therefore use the single-sided value, and neither
        ' Select Case has a Case for the two-sided one, so without this step OK would produce
        ' nothing for it.
        If mReportIdentifier = RpIdentifier.MM_Pennsylvania_Labels_Two_Sided Then
            mReportIdentifier = RpIdentifier.MM_Pennsylvania_Labels
        End If
        mRpXML = ao_RpXML
        mFileSpec = as_filespec
    End Sub

#Region " Windows Form events "

    Private Sub frmMM_XX_Label_Closing( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs _
        ) Handles Me.Closing

        ' Runs on every close path, including btnClose and the window's own close box, so the
        ' current radio and count choices are stored even when no labels were produced.
        Call SaveSettings()
        ' Pops the entry of the form that opened this one. The pushes in btnOK_Click and
        ' lnkLayout_LinkClicked are popped when the report or layout window closes.
        AppState.Session.FormStack.Pop()
    End Sub

    Private Sub lnkStart_LinkClicked( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs _
        ) Handles lnkStart.LinkClicked

        ' The start dialog is modal and disposed as soon as it returns. It gets neither the
        ' identifier nor the XML, so it shows the same content for every label report.
        Dim xfrm As New frmRxLabel_Start
        With xfrm
            Call .ShowDialog()
            Call .Dispose()
        End With
    End Sub

    Private Sub btnOK_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnOK.Click

        ' Stores the settings before the label class is called, so they are kept even if that call
        ' throws.
        Call SaveSettings()

        ' Pushed before the label class runs, so the form stack holds this form while the report
        ' is shown.
        AppState.Session.FormStack.Push(Me)

        ' Each branch creates a new instance and makes one call. The method name and whether
        ' mFileSpec is passed differ by class, so a new identifier needs its own branch here and a
        ' matching one in lnkLayout_LinkClicked.
        Select Case mReportIdentifier
            Case RpIdentifier.MM_Alabama_Labels
                Dim xo As New AlabamaLabelReport
                Call xo.WriteReport(mRpXML)
            Case RpIdentifier.MM_Arkansas_Labels
                Dim xo As New ArkansasLabelReport
                Call xo.WriteReport(mRpXML)
            Case RpIdentifier.MM_Arizona_Labels
                Dim xo As New ArizonaLabelReport
                ' Arizona is the first branch that also gets the file spec; its call otherwise
                ' matches the XML-only ones.
                Call xo.WriteReport(mRpXML, mFileSpec)
            Case RpIdentifier.MM_California_Labels
                Dim xo As New CaliforniaLabelReport
                Call xo.WriteReport(mRpXML)
            Case RpIdentifier.MM_Colorado_Labels
                Dim xo As New ColoradoMagMediaLabels
                Call xo.GenerateColoradoPages(mRpXML)
            Case RpIdentifier.MM_Nevada_Labels
                Dim xo As New NevadaMagMediaLabels
                Call xo.GenerateNevadaPages(mRpXML, mFileSpec)
            Case RpIdentifier.MM_DistrictOfColumbia_Labels
                Dim xo As New DistrictOfColumbiaMagMediaLabels
                Call xo.GenerateDistrictOfColumbiaPages(mRpXML)
            Case RpIdentifier.MM_Delaware_Labels
                Dim xo As New DelawareMagMediaLabels
                Call xo.GenerateDelawarePages(mRpXML)
            Case RpIdentifier.MM_Georgia_Labels
                Dim xo As New GeorgiaMagMediaLabels
                Call xo.GenerateGeorgiaPages(mRpXML)
            Case RpIdentifier.MM_Hawaii_Labels
                Dim xo As New HawaiiMagMediaLabels
                Call xo.GenerateHawaiiPages(mRpXML)
            Case RpIdentifier.MM_Iowa_Labels
                Dim xo As New IowaMagMediaLabels
                Call xo.GenerateIowaPages(mRpXML)
            Case RpIdentifier.MM_Idaho_Labels
                Dim xo As New IdahoLabelReport
                ' Idaho, Illinois and Kentucky use the same Generate name, but only these two and
                ' Kentucky get the file spec; Indiana, Kansas and Louisiana get the XML alone.
                Call xo.Generate(mRpXML, mFileSpec)
            Case RpIdentifier.MM_Illinois_Labels
                Dim xo As New IllinoisLabelReport
                Call xo.Generate(mRpXML, mFileSpec)
            Case RpIdentifier.MM_Indiana_Labels
                Dim xo As New IndianaLabelReport
                Call xo.Generate(mRpXML)
            Case RpIdentifier.MM_Kansas_Labels
                Dim xo As New KansasLabelReport
                Call xo.Generate(mRpXML)
            Case RpIdentifier.MM_Kentucky_Labels
                Dim xo As New KentuckyLabelReport
                Call xo.Generate(mRpXML, mFileSpec)
            Case RpIdentifier.MM_Louisiana_Labels
                Dim xo As New LouisianaLabelReport
                Call xo.Generate(mRpXML)
            Case RpIdentifier.MM_Massachusetts_Labels
                Dim xo As New MassachusettsLabelWriter
                Call xo.ExportMassachusettsLabels(mRpXML)
            Case RpIdentifier.MM_Maryland_Labels
                Dim xo As New MarylandLabelWriter
                Call xo.ExportMarylandLabels(mRpXML)
            Case RpIdentifier.MM_Missouri_Labels
                Dim xo As New MissouriLabelWriter
                Call xo.ExportMissouriLabels(mRpXML)
            Case RpIdentifier.MM_Mississippi_Labels
                Dim xo As New MississippiLabelWriter
                Call xo.ExportMississippiLabels(mRpXML, mFileSpec)
            Case RpIdentifier.MM_Montana_Labels
                Dim xo As New MontanaLabelWriter
                Call xo.ExportMontanaLabels(mRpXML)
            Case RpIdentifier.MM_NorthCarolina_Labels
                Dim xo As New NorthCarolinaLabelWriter
                Call xo.ExportNorthCarolinaLabels(mRpXML, mFileSpec)
            Case RpIdentifier.MM_NorthDakota_Labels
                Dim xo As New NorthDakotaLabels
                Call xo.WriteNorthDakotaPages(mRpXML)
            Case RpIdentifier.MM_NevadaFederal_Labels
                Dim xo As New NevadaFederalLabels
                Call xo.WriteNevadaFederalPages(mRpXML, mFileSpec)
            Case RpIdentifier.MM_NewJersey_Labels
                Dim xo As New NewJerseyLabels
                Call xo.WriteNewJerseyPages(mRpXML)
            Case RpIdentifier.MM_NevadaWage_Labels
                Dim xo As New NevadaWageLabels
                Call xo.WriteNevadaWagePages(mRpXML, mFileSpec)
            Case RpIdentifier.MM_NewYork_Labels
                Dim xo As New NewYorkLabels
                Call xo.WriteNewYorkPages(mRpXML)
            Case RpIdentifier.MM_Ohio_Labels
                Dim xo As New OhioLabels
                Call xo.WriteOhioPages(mRpXML)
            Case RpIdentifier.MM_Oklahoma_Labels
                Dim xo As New OklahomaLabels
                Call xo.WriteOklahomaPages(mRpXML)
            Case RpIdentifier.MM_Oregon_Labels
                Dim xo As New OregonMagMediaLabel
                ' The Render classes split the same way: Oregon, Rhode Island and South Dakota get
                ' the file spec, while Pennsylvania, South Carolina, Tennessee, Texas and Utah do
                ' not.
                Call xo.Render(mRpXML, mFileSpec)
            Case RpIdentifier.MM_Pennsylvania_Labels
                Dim xo As New PennsylvaniaMagMediaLabel
                Call xo.Render(mRpXML)
            Case RpIdentifier.MM_RhodeIsland_Labels
                Dim xo As New RhodeIslandMagMediaLabel
                Call xo.Render(mRpXML, mFileSpec)
            Case RpIdentifier.MM_SouthCarolina_Labels
                Dim xo As New SouthCarolinaMagMediaLabel
                Call xo.Render(mRpXML)
            Case RpIdentifier.MM_SouthDakota_Labels
                Dim xo As New SouthDakotaMagMediaLabel
                Call xo.Render(mRpXML, mFileSpec)
            Case RpIdentifier.MM_Tennessee_Labels
                Dim xo As New TennesseeMagMediaLabel
                Call xo.Render(mRpXML)
            Case RpIdentifier.MM_Texas_Labels
                Dim xo As New TexasMagMediaLabel
                Call xo.Render(mRpXML)
            Case RpIdentifier.MM_Utah_Labels
                Dim xo As New UtahMagMediaLabel
                Call xo.Render(mRpXML)
            Case RpIdentifier.MM_Virginia_Labels
                Dim xo As New VirginiaLabels
                Call xo.Generate(mRpXML)
            Case RpIdentifier.MM_Vermont_Labels
                Dim xo As New VermontLabels
                Call xo.Generate(mRpXML)
            Case RpIdentifier.MM_Washington_Labels
                Dim xo As New WashingtonLabels
                Call xo.Generate(mRpXML)
            Case RpIdentifier.MM_Wisconsin_Labels
                Dim xo As New WisconsinLabels
                Call xo.Generate(mRpXML, mFileSpec)
            Case RpIdentifier.MM_WestVirginia_Labels
                Dim xo As New WestVirginiaLabels
                Call xo.Generate(mRpXML)
        End Select
    End Sub

    ''' <summary>
    ''' Setting rdoIndividual or rdoMulti here raises its CheckedChanged handler, which enables the
    ''' matching count box. That way the enabled state follows the stored option without separate
    ''' code.
    ''' </summary>
    Private Sub frmMM_XX_Label_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load settings
        If ReportPrinterBase.ReadDefaultSetting(mReportIdentifier, "MM Label Option", "Individual") = "Individual" Then
            ' The option defaults to "Individual" when nothing is stored. Any other stored text,
            ' not just "Multi", selects rdoMulti.
            rdoIndividual.Checked = True
        Else
            rdoMulti.Checked = True
        End If

        ' The counts default to "1". CInt throws on stored text that is not numeric, and the
        ' NumericUpDown throws if the number is outside its Minimum to Maximum range.
        nudIndividual.Value = CInt(ReportPrinterBase.ReadDefaultSetting(mReportIdentifier, "MM Label Individual Count", "1"))
        nudMulti.Value = CInt(ReportPrinterBase.ReadDefaultSetting(mReportIdentifier, "MM Label Multi Count", "1"))
    End Sub

    ''' <summary>
    ''' Writes the same three keys that Load reads, under the same identifier. The key text must
    ''' match Load exactly, or a saved choice would never be read back.
    ''' </summary>
    Private Sub SaveSettings()
        Dim ls_Option As String

        ' Only two values are ever written, matching Load's test, which looks only for
        ' "Individual".
        If rdoIndividual.Checked Then
            ls_Option = "Individual"
        Else
            ls_Option = "Multi"
        End If

        Call ReportPrinterBase.WriteDefaultSetting(mReportIdentifier, "MM Label Option", ls_Option)
        ' Both counts are saved whichever option is selected, so switching options later restores
        ' the other count as it was. A value of 3 is written as "3" and read back by CInt in Load.
        Call ReportPrinterBase.WriteDefaultSetting(mReportIdentifier, "MM Label Individual Count", CStr(nudIndividual.Value))
        Call ReportPrinterBase.WriteDefaultSetting(mReportIdentifier, "MM Label Multi Count", CStr(nudMulti.Value))
    End Sub

    Private Sub btnClose_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnClose.Click

        ' Closing through this button raises the Closing handler, which saves the settings and
        ' pops the form stack.
        Me.Close()
    End Sub

    Private Sub lnkLayout_LinkClicked( _
        ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs _
        ) Handles lnkLayout.LinkClicked

        ' Pushed for the same reason as in btnOK_Click, this time while a layout editor is open.
        AppState.Session.FormStack.Push(Me)

        ' Every branch calls ShowLayoutEditor(False) on a new instance and passes neither the XML
        ' nor the file spec. The branches mirror btnOK_Click except that MM_California_Labels has
        ' no entry here.
        Select Case mReportIdentifier
            Case RpIdentifier.MM_Alabama_Labels
                Dim xo As New AlabamaLabelReport
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Arkansas_Labels
                Dim xo As New ArkansasLabelReport
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Arizona_Labels
                Dim xo As New ArizonaLabelReport
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Colorado_Labels
                Dim xo As New ColoradoMagMediaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Nevada_Labels
                Dim xo As New NevadaMagMediaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_DistrictOfColumbia_Labels
                Dim xo As New DistrictOfColumbiaMagMediaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Delaware_Labels
                Dim xo As New DelawareMagMediaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Georgia_Labels
                Dim xo As New GeorgiaMagMediaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Hawaii_Labels
                Dim xo As New HawaiiMagMediaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Iowa_Labels
                Dim xo As New IowaMagMediaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Idaho_Labels
                Dim xo As New IdahoLabelReport
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Illinois_Labels
                Dim xo As New IllinoisLabelReport
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Indiana_Labels
                Dim xo As New IndianaLabelReport
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Kansas_Labels
                Dim xo As New KansasLabelReport
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Kentucky_Labels
                Dim xo As New KentuckyLabelReport
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Louisiana_Labels
                Dim xo As New LouisianaLabelReport
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Massachusetts_Labels
                Dim xo As New MassachusettsLabelWriter
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Maryland_Labels
                Dim xo As New MarylandLabelWriter
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Missouri_Labels
                Dim xo As New MissouriLabelWriter
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Mississippi_Labels
                Dim xo As New MississippiLabelWriter
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Montana_Labels
                Dim xo As New MontanaLabelWriter
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_NorthCarolina_Labels
                Dim xo As New NorthCarolinaLabelWriter
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_NorthDakota_Labels
                Dim xo As New NorthDakotaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_NevadaFederal_Labels
                Dim xo As New NevadaFederalLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_NewJersey_Labels
                Dim xo As New NewJerseyLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_NevadaWage_Labels
                Dim xo As New NevadaWageLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_NewYork_Labels
                Dim xo As New NewYorkLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Ohio_Labels
                Dim xo As New OhioLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Oklahoma_Labels
                Dim xo As New OklahomaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Oregon_Labels
                Dim xo As New OregonMagMediaLabel
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Pennsylvania_Labels
                Dim xo As New PennsylvaniaMagMediaLabel
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_RhodeIsland_Labels
                Dim xo As New RhodeIslandMagMediaLabel
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_SouthCarolina_Labels
                Dim xo As New SouthCarolinaMagMediaLabel
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_SouthDakota_Labels
                Dim xo As New SouthDakotaMagMediaLabel
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Tennessee_Labels
                Dim xo As New TennesseeMagMediaLabel
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Texas_Labels
                Dim xo As New TexasMagMediaLabel
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Utah_Labels
                Dim xo As New UtahMagMediaLabel
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Virginia_Labels
                Dim xo As New VirginiaLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Vermont_Labels
                Dim xo As New VermontLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Washington_Labels
                Dim xo As New WashingtonLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_Wisconsin_Labels
                Dim xo As New WisconsinLabels
                Call xo.ShowLayoutEditor(False)
            Case RpIdentifier.MM_WestVirginia_Labels
                Dim xo As New WestVirginiaLabels
                Call xo.ShowLayoutEditor(False)
        End Select
    End Sub

    Private Sub rdoIndividual_CheckedChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles rdoIndividual.CheckedChanged

        ' The count box and its caption are enabled only while their radio is checked, so only the
        ' active option's count can be edited, though both are saved.
        nudIndividual.Enabled = rdoIndividual.Checked
        lblIndividual.Enabled = rdoIndividual.Checked
    End Sub

    Private Sub rdoMulti_CheckedChanged( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles rdoMulti.CheckedChanged

        ' This is the counterpart of the individual handler, so the multi count is editable only
        ' while rdoMulti is checked.
        nudMulti.Enabled = rdoMulti.Checked
        lblMulti.Enabled = rdoMulti.Checked
    End Sub

    ''' <summary>
    ''' The Help button and the F1 route in HelpRequested both end in ShowHelp, so they open the
    ''' same topic.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

#End Region

#Region " function "

    Private Sub frmMM_XX_Label_HelpRequested( _
        ByVal sender As Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs _
        ) Handles MyBase.HelpRequested

        ' Marking the event handled stops WinForms from passing the help request on to parent
        ' controls, so F1 opens the topic only once.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The topic key "MMLabels" is shared by every label report. Help is owned by
        ' AppState.MainForm rather than this form.
        Call RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "MMLabels")
    End Sub

#End Region

End Class
End Namespace
