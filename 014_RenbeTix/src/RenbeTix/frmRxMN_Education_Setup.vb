' Lets the user set the saved defaults for the education report: three include checkboxes and one
' sort order. Load reads each value with ReportPrinterBase.ReadDefaultSetting under the
' rxMN_Education identifier and shows it. OK writes all four back under the same key strings and
' then closes, and Cancel closes without writing. The Help button and F1 both open the same help
' topic.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
Public Class frmRxMN_Education_Setup

    Private Sub frmRxMN_Education_Setup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' When nothing is stored, Start and Expire default to off and Complete to on. OK saves
        ' CStr of a Boolean, such as "True", which CBool reads back.
        chkIncludeStart.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.rxMN_Education, "Include Start", "0"))
        chkIncludeComplete.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.rxMN_Education, "Include Complete", "1"))
        chkIncludeExpire.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.rxMN_Education, "Include Expire", "0"))

        Dim SortOption As EducationTrainingReport.ppEducationSort

        ' A non-numeric stored value falls back to Employee, and a numeric one is cast to the
        ' enum. A number that matches no case below leaves every sort button as the designer set
        ' it.
        If IsNumeric((ReportPrinterBase.ReadDefaultSetting(RpIdentifier.rxMN_Education, "Sort Option", CStr(1)))) = True Then
            SortOption = CInt(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.rxMN_Education, "Sort Option", CStr(1)))
        Else
            SortOption = EducationTrainingReport.ppEducationSort.Employee
        End If

        Select Case SortOption
            Case EducationTrainingReport.ppEducationSort.Employee
                rdoSortEmployee.Checked = True
            Case EducationTrainingReport.ppEducationSort.Course
                rdoSortCourse.Checked = True
            Case EducationTrainingReport.ppEducationSort.Start
                rdoSortStart.Checked = True
            Case EducationTrainingReport.ppEducationSort.Complete
                rdoSortComplete.Checked = True
            Case EducationTrainingReport.ppEducationSort.Expire
                rdoSortExpire.Checked = True
        End Select

    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click

        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.rxMN_Education, "Include Start", CStr(chkIncludeStart.Checked))
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.rxMN_Education, "Include Complete", CStr(chkIncludeComplete.Checked))
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.rxMN_Education, "Include Expire", CStr(chkIncludeExpire.Checked))

        Dim SortOption As EducationTrainingReport.ppEducationSort

        ' Buttons are tested in this order, and anything other than Course, Start, Complete or
        ' Expire is saved as Employee.
        If rdoSortCourse.Checked = True Then
            SortOption = EducationTrainingReport.ppEducationSort.Course
        ElseIf rdoSortStart.Checked = True Then
            SortOption = EducationTrainingReport.ppEducationSort.Start
        ElseIf rdoSortComplete.Checked = True Then
            SortOption = EducationTrainingReport.ppEducationSort.Complete
        ElseIf rdoSortExpire.Checked = True Then
            SortOption = EducationTrainingReport.ppEducationSort.Expire
        Else
            SortOption = EducationTrainingReport.ppEducationSort.Employee
        End If

        ' Saved as the enum's integer text, which passes the IsNumeric check in Load.
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.rxMN_Education, "Sort Option", CStr(CInt(SortOption)))

        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click

        ShowFormHelp()

    End Sub

    Private Sub frmRxMN_Education_Setup_HelpRequested(ByVal eventSender As System.Object, ByVal hea As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops it from going on to parent controls, so F1 shows only
        ' this form's topic.
        hea.Handled = True
        ShowFormHelp()

    End Sub

    Private Sub ShowFormHelp()

        ShowHelpTopic(AppState.MainForm, "RpMN_Education_Setup")

    End Sub

End Class
End Namespace
