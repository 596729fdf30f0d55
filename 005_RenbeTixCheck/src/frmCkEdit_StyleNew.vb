Option Strict On
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Public Class frmCkEdit_StyleNew
    Inherits System.Windows.Forms.Form

#Region " Form Properties "

    Private pEditing As Boolean

#End Region

#Region " Form Routines "

    Private Sub frmCkEdit_StyleNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim cleTemp As cListItem
        Dim alTemp As New ArrayList

        ' Stays True unless OK opens the editor, so Cancel, Esc or the title-bar close all pop the
        ' form stack on closing.
        Me.pEditing = True

        ' Load list of check styles for combo box
        alTemp = cGen.StyleNames(fo_Program.Connection, False)
        Me.cbo.Items.Clear()
        Me.cbo.DisplayMember = "Display"
        For Each cleTemp In alTemp
            If Not cleTemp.Flag Or fo_Program.Feature(ProgramFeature.DesignerGeneral) Then
                ' Add style to combo if 
                '   - it's an Html style and Html is supported, or
                '   - it's not an Html style
                Me.cbo.Items.Add(cleTemp)
            End If
        Next

        If (Me.cbo.Items.Count > 0) Then
            ' Selected item in combo is either that from fi_IdSelected, or first in list (zero) if not found
            For i = 0 To Me.cbo.Items.Count - 1
                If CType(Me.cbo.Items(i), cListItem).Id = fi_IdSelected Then
                    Me.cbo.SelectedIndex = i
                    Exit For
                End If
            Next
            If Me.cbo.SelectedIndex = -1 Then
                ' Couldn't find fi_IdSelected - select first in list
                Me.cbo.SelectedIndex = 0
                ' Records that the previous selection was not found in the list.
                fi_IdSelected = 0
            End If
            Me.btnOK.Enabled = True
        Else
            ' No existing check styles - OK only for a style built from scratch
            Me.btnOK.Enabled = Not Me.rdoExisting.Checked
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim fNewCkStyle As frmCkEdit_BlockLayout
        Dim vTempBl As Integer
        Dim clsBlock As cCkBlock
        Dim clsElement As cCkElement
        Dim clsStyle As cCkStyle

        ' SelectedItem is set whenever OK is enabled, because Load selects an item whenever the
        ' list is not empty.
        If Me.rdoExisting.Checked Then
            ' User selected option to base new check style on existing check style
            vTempBl = CType(Me.cbo.SelectedItem, cListItem).Id

            clsStyle = New cCkStyle(fo_Program.Connection, vTempBl)

            ' Zero Id to avoid overwrite of existing check style
            clsStyle.Id = 0
            clsStyle.RecordType = RecordType.Template

            ' No title in new check form
            clsStyle.Title = ""

            ' Force blocks and elements to be inserted
            For Each clsBlock In clsStyle.BlockAL
                ' Parent ids are cleared too, so the copies keep no link to the source style's
                ' blocks.
                clsBlock.Id = 0
                clsBlock.IdCkStyle = 0
                For Each clsElement In clsBlock.ElementAL
                    clsElement.Id = 0
                    clsElement.IdCkBlock = 0
                Next
            Next
        Else
            ' User selected option to build new check style from scratch
            clsStyle = New cCkStyle
        End If

        ' Create form for edit of check layout
        fNewCkStyle = New frmCkEdit_BlockLayout(clsStyle)
        ' Shown modeless, so the editor stays open after this dialog closes.
        fNewCkStyle.Show()
        ' Must be cleared before Close, otherwise the Closing handler pops the form stack even
        ' though the layout editor is now open.
        Me.pEditing = False
        Me.Close()
    End Sub

    Private Sub frmCkEdit_StyleNew_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.pEditing Then
            ' Abandoned new check style - remove from form stack
            fo_Core.FormStack.Pop()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also fires when this button is unchecked by choosing Scratch, so the combo is enabled or
    ''' disabled either way.
    ''' </summary>
    Private Sub rdoExisting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoExisting.CheckedChanged
        Me.lblExisting.Enabled = Me.rdoExisting.Checked
        Me.cbo.Enabled = Me.rdoExisting.Checked
        Me.btnOK.Enabled = (Not Me.rdoExisting.Checked) OrElse (Me.cbo.Items.Count > 0)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.DoHelp()
    End Sub

    Private Sub frmCkEdit_StyleNew_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Called when F1 key is pressed while this form has focus
        hlpevent.Handled = True
        ' Handled is set above so F1 is not passed on to a parent form as well.
        Me.DoHelp()
    End Sub

#End Region

#Region " Private Routines "

    Private Sub DoHelp()
        cGen.ShowHelpTopic(fo_Core.fPrimary, "CkStyleNew")
    End Sub

#End Region

End Class
