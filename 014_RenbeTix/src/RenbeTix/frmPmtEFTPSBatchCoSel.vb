Namespace RenbeTix
Public Class frmPmtEFTPSBatchCoSel

    ''' <summary>
    ''' Registration Id given to the constructor; it limits which companies are loaded.
    ''' </summary>
    Private mi_IdRegistration As Integer

    Public Sub New(ByVal ai_Id As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mi_IdRegistration = ai_Id

    End Sub

    Private Sub frmPmtEFTPSBatchCoSel_Load(ByVal ao_Sender As Object, ByVal ao_E As System.EventArgs) Handles MyBase.Load

        LoadList()

    End Sub

    Private Sub LoadList()

        ' --------------------
        ' Dim all working areas
        ' --------------------
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Dr As DataRow
        Dim lo_Dt As DataTable
        Dim lb_Include As Boolean

        ' -----------------
        ' Clear the list.
        ' -----------------
        lst.Items.Clear()

        ' -----------------
        ' Load the list
        ' -----------------
        Try

            AppState.Program.Connection.Open()

            lo_Cmd = New OleDb.OleDbCommand
            lo_Cmd.Connection = AppState.Program.Connection

            ' Only companies under this registration with Status 1 are listed, ordered by
            ' ListPosition.
            lo_Cmd.CommandText = _
                "SELECT * FROM aCompany " & _
                "WHERE EFTPSIdRegistration = " & mi_IdRegistration & " AND Status = " & _
                1 & " ORDER BY ListPosition"

            lo_Da = New OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd

            lo_Dt = New DataTable
            lo_Da.Fill(lo_Dt)

            ' -----------------
            ' We need to identify which column to show in the list box.
            ' -----------------
            lst.DisplayMember = "Display"

            ' --------------------
            ' Walk the active companies of this registration.
            ' We have to set a flag here as we also want the
            ' listbox item populated with the Id as we'll
            ' write it to the company file.
            ' --------------------
            For Each lo_Dr In lo_Dt.Rows

                ' The saved EFTPSInclude value decides the starting tick, so reopening the dialog
                ' shows the last saved choice.
                If CBool(lo_Dr("EFTPSInclude")) = True Then
                    lb_Include = True
                Else
                    lb_Include = False
                End If

                ' Each item carries the company Id alongside the name so Save can update the
                ' matching row. The second argument sets the initial tick from the stored flag.
                lst.Items.Add(New cListItem(CStr(lo_Dr("Name")), CInt(lo_Dr("Id"))), lb_Include)

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "EFTPS Batch Company Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The connection is shared through AppState, so it is closed here to leave it free for
            ' the next Open.
            If AppState.Program.Connection.State = ConnectionState.Open Then AppState.Program.Connection.Close()
        End Try

    End Sub

    Private Sub Save()

        ' --------------------
        ' Dimension working areas.
        ' Update the company file.
        ' --------------------
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim li_Co As Integer

        ' --------------------
        ' Get a command and update the company file
        ' to set the checkbox value.
        ' --------------------
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = AppState.Program.Connection
        ' The connection is opened once and reused for every UPDATE in the loop.
        AppState.Program.Connection.Open()
        Try

            ' Every listed company is written back, ticked or not, so clearing a tick resets a
            ' stored include flag to 0. Companies not shown in this list are left untouched.
            For li_Co = 0 To lst.Items.Count - 1

                ' Only a fully checked item counts as included; any other check state saves 0.
                If lst.GetItemCheckState(li_Co) = CheckState.Checked Then

                    lo_Cmd.CommandText = "UPDATE aCompany SET EFTPSInclude = 1 " & _
                        "WHERE Id = " & CType(lst.Items(li_Co), cListItem).Id

                Else

                    lo_Cmd.CommandText = "UPDATE aCompany SET EFTPSInclude = 0 " & _
                        "WHERE Id = " & CType(lst.Items(li_Co), cListItem).Id

                End If

                lo_Cmd.ExecuteNonQuery()

            Next

        Finally
            If AppState.Program.Connection.State = ConnectionState.Open Then AppState.Program.Connection.Close()
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal ao_Sender As System.Object, ByVal ao_E As System.EventArgs) Handles btnOK.Click

        ' Save runs first, so the result becomes OK only after every row has been written.
        Me.Save()
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal ao_Sender As System.Object, ByVal ao_E As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub lnkClear_LinkClicked(ByVal ao_Sender As System.Object, ByVal ao_LinkLabelLinkClickedEventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked

        ' --------------------
        ' Dimension a working area.
        ' Loop through the items setting unchecked.
        ' --------------------
        Dim li_Co As Integer

        ' On an empty list the loop body never runs.
        For li_Co = 0 To lst.Items.Count - 1

            lst.SetItemChecked(li_Co, False)

        Next li_Co

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal ao_Sender As System.Object, ByVal ao_LinkLabelLinkClickedEventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCheck.LinkClicked

        ' --------------------
        ' Dimension a working area.
        ' Loop through the items setting checked.
        ' --------------------
        Dim li_Co As Integer

        For li_Co = 0 To lst.Items.Count - 1

            lst.SetItemChecked(li_Co, True)

        Next li_Co

    End Sub

    Private Sub btnHelp_Click(ByVal ao_Sender As System.Object, ByVal ao_E As System.EventArgs) Handles btnHelp.Click

        ' ----------------------
        ' Invoke the show help topic method.
        ' ----------------------
        ShowHelp()

    End Sub

    Private Sub frmPmtEFTPSBatchCoSel_HelpRequested(ByVal ao_Sender As Object, ByVal ao_E As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' --------------------
        ' Set the eHandled flag to prevent the form's
        ' underlying help file from displaying, and
        ' invoke the routine to display the correct
        ' help topic.
        ' --------------------
        ao_E.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' ---------------------
        ' Use the standard routine for showing a help topic.
        ' ---------------------
        Support.cGen.ShowHelpTopic(AppState.MainForm, "PmtEFTPSBatchProcessing")

    End Sub

    Private Sub lst_MouseUp(ByVal ao_Sender As System.Object, ByVal ao_E As System.Windows.Forms.MouseEventArgs) Handles lst.MouseUp

    End Sub

End Class
End Namespace
