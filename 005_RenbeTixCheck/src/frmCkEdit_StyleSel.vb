' Lets the user pick a check style from a list and add, modify, delete, export or import styles.
' psFillLst rebuilds the list from the database on load, after a delete or import, and whenever
' the form becomes visible again. It also re-selects the style whose id is in the shared
' fi_IdSelected. Modify opens the block layout editor and pushes this form on fo_Core.FormStack.
' Export and import write and read a cCkStyle as XML through XmlSerializer; import then resolves a
' name clash with an existing style before saving.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.IO
Imports System.Xml.Serialization

Public Class frmCkEdit_StyleSel

    Private Sub frmCkEdit_StyleSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call psFillLst()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch, restores the selection from fi_IdSelected, and enables
    ''' Modify and Delete only when the list has at least one item.
    ''' </summary>
    Private Sub psFillLst()
        Dim i As Int32
        Dim liItem As cListItem
        Dim lalStyles As New ArrayList

        lalStyles = cGen.StyleNames(fo_Program.Connection, False)

        lst.Items.Clear()
        lst.DisplayMember = "Display"

        For Each liItem In lalStyles
            ' Items whose Flag is set are listed only when the Source_File_Edit feature is on;
            ' items without the flag are always listed. Or does not short-circuit, so the feature
            ' check runs for every item.
            If Not liItem.Flag Or fo_Program.Feature(cEnum.ProgramFeature.Source_File_Edit) Then
                lst.Items.Add(liItem)
            End If
        Next

        If lst.Items.Count > 0 Then
            ' Linear search for the previously chosen style id; the first match wins.
            For i = 0 To lst.Items.Count - 1
                If CType(lst.Items.Item(i), cListItem).Id = fi_IdSelected Then
                    lst.SelectedIndex = i
                    Exit For
                End If
            Next i
            ' Example: if fi_IdSelected is 7 and no listed item has id 7, the first item is
            ' selected. fi_IdSelected becomes 0, not the first item's id.
            If lst.SelectedIndex = -1 Then
                'If no item matches the selected id, select the first item
                lst.SelectedIndex = 0
                fi_IdSelected = 0
            End If

            ' Both buttons act on lst.SelectedItem, so they are enabled only when the list is
            ' non-empty and an item is selected.
            btnModify.Enabled = True
            btnDelete.Enabled = True
        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This form is pushed on the shared form stack before the new-style dialog opens modally.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        fo_Core.FormStack.Push(CType(Me, Form))
        Dim lfrmEdit As New frmCkEdit_StyleNew
        lfrmEdit.ShowDialog()
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim lfrmEditBlock As frmCkEdit_BlockLayout
        ' Loads the full style for the selected list item; the id is saved to fi_IdSelected so the
        ' same item is re-selected when the list is rebuilt.
        Dim loCkStyle As New cCkStyle(fo_Program.Connection, CType(lst.SelectedItem, cListItem).Id)

        fi_IdSelected = loCkStyle.Id

        ' Only User records can be edited. The block layout editor is shown modelessly, and this
        ' form is then pushed on the form stack.
        If loCkStyle.RecordType = cEnum.RecordType.User Then
            lfrmEditBlock = New frmCkEdit_BlockLayout(loCkStyle)
            lfrmEditBlock.Show()
            fo_Core.FormStack.Push(CType(Me, Form))
        Else
            Dim lsText As String
            lsText = "You cannot modify any of the pre-defined check styles." & vbCrLf & vbCrLf
            lsText &= "You can, however, create a new check style based on one of the pre-defined styles and then modify your new style.  To creat a new check style click the Add button."
            MessageBox.Show(lsText, "Pre-Defined Check Style", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lsText As String
        Dim loDialogResult As DialogResult
        Dim loCkStyle As New cCkStyle(fo_Program.Connection, CType(lst.SelectedItem, cListItem).Id)

        ' Non-User styles are refused outright; User styles are deleted only after a Yes answer,
        ' and then the list is rebuilt.
        If loCkStyle.RecordType <> cEnum.RecordType.User Then
            lsText = "Check style: '" & loCkStyle.Title & "' cannot be deleted."
            MessageBox.Show(lsText, "Delete Check Style", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            lsText = "Are you sure you want to delete check style: '" & loCkStyle.Title & "'?"
            loDialogResult = MessageBox.Show(lsText, "Delete Check Style", _
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If loDialogResult = DialogResult.Yes Then
                loCkStyle.Delete(fo_Program.Connection)
                psFillLst()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refills the list each time the form becomes visible, so changes made while it was hidden
    ''' show up on return.
    ''' </summary>
    Private Sub frmCkEdit_StyleSel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If CType(sender, Form).Visible Then
            'fill list box with check styles
            Call psFillLst()
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call psHelpTopicShow()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help processing, so F1 and the Help button both
    ''' open the same topic.
    ''' </summary>
    Private Sub frmCkEdit_StyleSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Call psHelpTopicShow()
    End Sub

    Private Sub psHelpTopicShow()
        cGen.ShowHelpTopic(fo_Core.fPrimary, "CkEditor")
    End Sub

    ''' <summary>
    ''' Serializes the selected style to an XML file chosen by the user. The suggested file name is
    ''' the style title plus ".xml".
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim loCkStyle As New cCkStyle(fo_Program.Connection, CType(lst.SelectedItem, cListItem).Id)
        Dim lxmlSerializer As Xml.Serialization.XmlSerializer
        Dim lxmlSerializeStream As FileStream = Nothing
        Dim lsFile As String
        Dim loSaveDialog As New SaveFileDialog

        loSaveDialog.DefaultExt = "xml"
        loSaveDialog.FileName = loCkStyle.Title & ".xml"
        loSaveDialog.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
        loSaveDialog.FilterIndex = 0
        If loSaveDialog.ShowDialog = DialogResult.OK Then
            'do save
            lsFile = loSaveDialog.FileName
            Try
                lxmlSerializeStream = New FileStream(lsFile, FileMode.Create)
                ' The serializer is built for cCkStyle, so the file root is a cCkStyle and import
                ' reads it back with the same type.
                lxmlSerializer = New Xml.Serialization.XmlSerializer(GetType(cCkStyle))

                'Set ID to 0 to create a constitently ID in the file
                loCkStyle.Id = 0

                ' The id was set to 0 on the in-memory copy only, so every exported file carries
                ' id 0 whatever the source record's id was.
                lxmlSerializer.Serialize(lxmlSerializeStream, loCkStyle)
                lxmlSerializeStream.Close()

                MessageBox.Show("Export of " & loCkStyle.Title & " complete.", "Export Check Style", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch err As Exception
                MessageBox.Show("Unable to export the check style", "Export Check Style", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' Closing again after a successful Close is harmless for a FileStream. The check
                ' on Nothing covers a failure before the stream was opened.
                If Not IsNothing(lxmlSerializeStream) Then lxmlSerializeStream.Close()
                ' The shared connection is closed if it was left open, whether the export
                ' succeeded or failed.
                If fo_Program.Connection.State = ConnectionState.Open Then
                    fo_Program.Connection.Close()
                End If
            End Try
        End If

        loSaveDialog = Nothing
        lxmlSerializeStream = Nothing
        loCkStyle = Nothing
        lxmlSerializer = Nothing
    End Sub

    ''' <summary>
    ''' Reads a cCkStyle from an XML file, clears its block and element ids, and checks its title
    ''' against existing styles. A clash with a User style can be overwritten or renamed; a clash
    ''' with any other style can only be renamed. The style is then saved.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim loCkStyle As cCkStyle
        Dim loCkStyleCurrent As cCkStyle
        Dim loBlock As cCkBlock
        Dim loElement As cCkElement
        Dim loOpen As New OpenFileDialog
        Dim lsFile As String
        Dim llIsDupe As Boolean
        Dim liItem As cListItem
        Dim lalStyleNames As ArrayList
        Dim lfs As FileStream = Nothing
        Dim loSerializer As Xml.Serialization.XmlSerializer

        loOpen.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
        loOpen.FilterIndex = 0
        If loOpen.ShowDialog = DialogResult.OK Then
            lsFile = loOpen.FileName
            Try
                lfs = New FileStream(lsFile, FileMode.Open, FileAccess.Read)
                loSerializer = New Xml.Serialization.XmlSerializer(GetType(cCkStyle))

                'NOTE:  Is the file, specified as lsFile, is a valid xml file, the line below will deserialize it.
                'Otherwise, the loSerializer.Deserialize will throw an exception.
                'NOTE:  If an element is one that is defined only in the current schmea - i.e., cannot be deserialized 
                'because its element is not define - the code may not fail, but the corrupt element will not be imported.
                loCkStyle = CType(loSerializer.Deserialize(lfs), cCkStyle)
                ' The stream is closed right after deserialization; the Finally block closes it
                ' again if an exception happened first.
                lfs.Close()

                'set ID for all blocks and elements to zero
                For Each loBlock In loCkStyle.BlockAL
                    ' Every block and element id is reset to 0, matching the zero style id written
                    ' on export, so no id from the source file is kept.
                    loBlock.Id = 0
                    For Each loElement In loBlock.ElementAL
                        loElement.Id = 0
                    Next loElement
                Next loBlock

                'compare the import name with existing name
                llIsDupe = False
                ' The name list here is requested with True, unlike psFillLst, and it is not
                ' filtered by Flag.
                lalStyleNames = cGen.StyleNames(fo_Program.Connection, True)
                loCkStyleCurrent = New cCkStyle()
                For Each liItem In lalStyleNames
                    ' The comparison ignores case and surrounding spaces: " Payroll " and
                    ' "PAYROLL" count as the same name.
                    If liItem.Display.ToUpper.Trim = loCkStyle.Title.ToUpper.Trim Then
                        llIsDupe = True
                        ' The matching existing style is loaded only to read its RecordType and,
                        ' if chosen, to delete it.
                        loCkStyleCurrent = New cCkStyle(fo_Program.Connection, liItem.Id)
                        Exit For
                    End If
                Next liItem

                ' Styles that are not User styles can only be renamed around. User styles may be
                ' overwritten or renamed.
                If llIsDupe Then
                    'The Imported check style name is the same as an existing check style
                    'Does the name match a non-user check style? If yes, it cannot be modified by the user
                    If loCkStyleCurrent.RecordType <> cEnum.RecordType.User Then
                        Dim lfrmNoReplace As New frmCkEdit_ImportNoOverwrite
                        lfrmNoReplace.lblProblem.Text = "A check style with the name of the style you imported, " _
                                                        & loCkStyle.Title & ", is already in the list. You " _
                                                        & "cannot modify or overwrite this style."
                        ' If the dialog is cancelled, llIsDupe stays True and nothing is saved.
                        If lfrmNoReplace.ShowDialog = DialogResult.OK Then
                            ' The typed name is used as is; it is not compared against the list
                            ' again.
                            loCkStyle.Title = lfrmNoReplace.txtName.Text
                            llIsDupe = False
                        End If
                    Else
                        Dim lfrmReplace As New frmCkEdit_ImportOverwrite
                        lfrmReplace.lblProblem.Text = "A check style with the name of the style you imported, " _
                                                        & loCkStyle.Title & ", is already in the list."
                        If lfrmReplace.ShowDialog = DialogResult.OK Then
                            If lfrmReplace.rdoOverwrite.Checked Then
                                'Overwrite (delete) the version in the data
                                loCkStyleCurrent.Delete(fo_Program.Connection)
                                llIsDupe = False
                            Else
                                'change the name of the imported check style to the name given the user
                                loCkStyle.Title = lfrmReplace.txtName.Text
                                llIsDupe = False
                            End If
                        End If
                    End If
                End If

                ' Saving happens only when there was no clash or the user resolved it; the list is
                ' then rebuilt, showing the new style.
                If Not llIsDupe Then
                    'Save the new check style
                    loCkStyle.Save(fo_Program.Connection)
                    psFillLst()
                End If

            Catch err As Exception
                MessageBox.Show("Unable to import the check style", "Import Check Style", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If Not IsNothing(lfs) Then lfs.Close()
                If fo_Program.Connection.State = ConnectionState.Open Then
                    fo_Program.Connection.Close()
                End If
            End Try
        End If
    End Sub
End Class
