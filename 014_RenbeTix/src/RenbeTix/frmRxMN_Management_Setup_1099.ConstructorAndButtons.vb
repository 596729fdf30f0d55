' Lets the user set up a 1099 report layout and saves it. The constructor keeps the report
' identifier and builds a report object whose item list is the shared state read by the OK and
' Clear handlers. OK asks for confirmation in two cases: when neither active nor inactive
' employees are included, and when items sit outside the column count. It then writes the default
' settings under the identifier, saves every item and closes. Every close, whichever way it
' happens, pops the session's form stack.
Imports RenbeTix.Support


Namespace RenbeTix
Partial Public Class frmRxMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

    Private _isColumnLayoutActive As Boolean = False
    ''' <summary>
    ''' A named clipboard and drag format; GetFormat registers the name with the system if it is not
    ''' already known.
    ''' </summary>
    Private _dataFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")


    Public Sub New(ByVal ae_Identifier As cEnum.RpIdentifier)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _reportIdentifier = ae_Identifier
        ' This object owns the _rpItems list that OK and Clear change.
        _managementOptions = New Reports.Form1099Report(ae_Identifier)
    End Sub

    Private Sub OnOkClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' If you turn off both the active and inactive flags, you get a blank report.
        If Not chkActive.Checked And Not chkInactive.Checked Then
            Const cs_Message As String = "You have elected not to include either active or inactive employees.  " & _
                "This will result in a blank report.  Is that what you want?"
            If MessageBox.Show(cs_Message, "Blank Report", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = _
                    DialogResult.No Then Exit Sub
        End If


        ' If you have reduced the number of columns, make sure report items occupy existing columns.
        Dim lb_InvalidColumn As Boolean = False
        For Each lo_Item As clsRpItem In _managementOptions._rpItems
            ' Column numbers are zero-based, so with 3 columns the valid range is 0 to 2, and an
            ' item at ColNumber 3 fails because 3 > 2.
            If lo_Item.ColNumber > (Convert.ToInt32(nudColumns.Value) - 1) Then
                ' Items already marked Deleted are skipped, so they never trigger the prompt.
                If lo_Item.Status <> cEnum.Status.Deleted Then
                    lb_InvalidColumn = True
                    Exit For
                End If
            End If
        Next

        If lb_InvalidColumn Then
            Const cs_Message As String = "Some report items are located outside the column limit.  " & _
                "These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?"
            ' Answering No leaves the form open with nothing written, so the user can move the
            ' items instead.
            If MessageBox.Show(cs_Message, "Invalid Item Location", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub

            ' This pass does not check Status, which leaves items that were already deleted still
            ' deleted.
            For Each lo_Item As clsRpItem In _managementOptions._rpItems
                If lo_Item.ColNumber > (Convert.ToInt32(nudColumns.Value) - 1) Then
                    lo_Item.Status = cEnum.Status.Deleted
                End If
            Next
        End If
        ' Settings are written before any item is saved, so they stay stored even if a later item
        ' save fails.
        Reports.ReportPrinterBase.WriteDefaultSetting(_reportIdentifier, "Title", txtTitle.Text)
        Reports.ReportPrinterBase.WriteDefaultSetting(_reportIdentifier, "Button", txtButton.Text)
        Reports.ReportPrinterBase.WriteDefaultSetting(_reportIdentifier, "Columns Per Page", CStr(nudColumns.Value))


        ' Get sort information.
        Reports.ReportPrinterBase.WriteDefaultSetting(_reportIdentifier, "Sort Item", CStr(DirectCast(cboSort.SelectedItem, cListItem).Id))
        ' The sort choice is stored as two settings, the list item's Id and its IdAux.
        Reports.ReportPrinterBase.WriteDefaultSetting(_reportIdentifier, "Sort Family", CStr(DirectCast(cboSort.SelectedItem, cListItem).IdAux))

        Reports.ReportPrinterBase.WriteDefaultSetting(_reportIdentifier, "Include Active", CStr(chkActive.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(_reportIdentifier, "Include Inactive", CStr(chkInactive.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(_reportIdentifier, "Terminated This Year", CStr(chkTerminated.Checked))

        ' Each item, including those just marked Deleted, is passed to Save with the session
        ' connection.
        For Each lo_Item As clsRpItem In _managementOptions._rpItems
            lo_Item.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next

        DialogResult = DialogResult.OK
        Close()

    End Sub

    Private Sub OnClearClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Clear only marks items; nothing is stored until OK runs the save loop.
        For Each lo_Item As clsRpItem In _managementOptions._rpItems
            lo_Item.Status = cEnum.Status.Deleted
        Next

        RefreshDropBoxes()
    End Sub

    Private Sub OnCancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelpTopic()
    End Sub

    Private Sub OnHelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        ' Marking the event handled stops it from reaching parent controls, so the help topic
        ' opens once.
        e.Handled = True
        ShowHelpTopic()
    End Sub

    Private Sub ShowHelpTopic()

        cGen.ShowHelpTopic(CType(Reports.AppState.MainForm, System.Windows.Forms.Form), "RpMN_Setup")
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' This runs on OK, Cancel or any other close, removing one stack entry each time.
        Reports.AppState.Session.FormStack.Pop()
    End Sub


End Class
End Namespace
