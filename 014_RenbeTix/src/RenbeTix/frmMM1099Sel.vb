' Lets the user choose whether magnetic media 1099 processing covers only the current company or
' several companies, then opens the processing form. On load, the saved "Company Option" setting
' picks a radio button. The list is then filled with active companies the user holds the magnetic
' media permission for, checked from each company's MMInclude flag. OK writes the option back to
' the setting and the checks back to MMInclude before it creates frmMM1099Process. OK then pushes
' this form onto AppState.FormStack, and closing the form pops that stack.
#Region " Imports "
Imports System.Data.OleDb
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
#End Region

Namespace RenbeTix
Public Class frmMM1099Sel

#Region " Constructor "
    Public Sub New()
        MyBase.New()

        '**************************************************
        '************ Code below required by designer
        InitializeComponent()
        '**************************************************

    End Sub
#End Region

#Region " Private variables "
    ' ======================================
    '  Set to True after all controls 
    '  are loaded
    ' ======================================
    Private m_Ind As Boolean
#End Region

#Region " Form events "
    ' ***********************************************************
    '  ON CLOSING 
    ' ***********************************************************
    Private Sub frmMM1099Sel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Remove references to this form
        AppState.FormStack.Pop()
    End Sub

    ' ***********************************************************
    '  ON LOAD 
    ' ***********************************************************
    Private Sub frmMM1099Sel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        m_Ind = False

        ' Show current company in box
        txtCoName.Text = AppState.Company.Name

        ' Get company option
        If CInt(AppState.Program.GetSetting("Magnetic Media", _
            "Company Option", CStr(cEnum.MMCoOption.CurrentCo))) = _
            cEnum.MMCoOption.CurrentCo Then
            ' Setting Checked raises rdo_CheckedChanged before the list is filled, so with rdoMany
            ' the OK button starts disabled until LoadListBox calls SetOKButton.
            rdoOne.Checked = True
        Else
            rdoMany.Checked = True
        End If

        m_Ind = True

        LoadListBox()
    End Sub

    ' ***********************************************************
    '  RADIO BUTTONS - CHECKED CHANGED
    ' ***********************************************************
    Private Sub rdo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMany.CheckedChanged, rdoOne.CheckedChanged
        ' Enable/unable list and textbox.
        ' Enable the OK button
        If rdoOne.Checked = True Then
            txtCoName.Enabled = True
            lst.Enabled = False
        Else
            lst.Enabled = True
            txtCoName.Enabled = False
        End If
        SetOKButton()
    End Sub

    ''' <summary>
    ''' OK is allowed for the single-company option, or for the multiple option only when at least
    ''' one list item is checked; an empty list with rdoMany leaves OK disabled.
    ''' </summary>
    Private Sub SetOKButton()
        If rdoOne.Checked = True Then
            btnOK.Enabled = True
        ElseIf lst.CheckedItems.Count > 0 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

    ' ***********************************************************
    '  MOUSE UP - LIST BOX
    ' ***********************************************************
    Private Sub lst_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.MouseUp, lst.KeyUp
        ' The Check All link does not call SetOKButton, so OK may stay as it was
        ' after using it.
        SetOKButton()
    End Sub

    ' ***********************************************************
    '  OK BUTTON - CLICK 
    ' ***********************************************************
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim frm As frmMM1099Process

        ' Save current selections
        SaveCurrentSelection()

        ' Open prcessing form
        If rdoOne.Checked = True Then
            ' The option passed to the processing form follows the radio button, not the checked
            ' list.
            frm = New frmMM1099Process(cEnum.MMCoOption.CurrentCo)
        Else
            frm = New frmMM1099Process(cEnum.MMCoOption.MultipleCo)
        End If
        frm.MdiParent = AppState.MainForm
        frm.Show()

        AppState.FormStack.Push(Me)
    End Sub

    ' ***********************************************************
    '  CLOSE BUTTON - CLICK 
    ' ***********************************************************
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ' ***********************************************************
    '  FORM HELP BUTTON 
    ' ***********************************************************
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ' ***********************************************************
    '  ON HELP REQUEST
    ' ***********************************************************
    Private Sub frmMM1099Sel_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marks the help request handled, so F1 shows only this form's topic.
        e.Handled = True
        ShowHelp()
    End Sub

    ' ***********************************************************
    '  SHOW FORM HELP
    ' ***********************************************************
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "MM1099Processing")
    End Sub

    ' ***********************************************************
    '  LINK LABEL CLICK - CLEAR 
    ' ***********************************************************
    Private Sub lnkClear_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked
        Dim x As Integer

        For x = 0 To lst.Items.Count - 1
            lst.SetItemChecked(x, False)
        Next x
        SetOKButton()
    End Sub

    ' ***********************************************************
    '  LINK LABEL CLICK - CHECK ALL
    ' ***********************************************************
    Private Sub lnkCheck_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCheck.LinkClicked
        Dim x As Integer

        For x = 0 To lst.Items.Count - 1
            lst.SetItemChecked(x, True)
        Next x
    End Sub
#End Region

#Region " LoadListBox "
    ''' <summary>
    ''' Rebuilds the list from scratch each call. The connection stays open only for the fill; the
    ''' Finally closes it even if the query throws.
    ''' </summary>
    Private Sub LoadListBox()
        Dim Chk As Boolean
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim dt As DataTable
        Dim Row As DataRow
        Dim Perms As cPermissions

        If m_Ind = False Then Exit Sub

        ' Clear list box
        lst.Items.Clear()

        ' Open database
        AppState.Program.Connection.Open()
        Try

            ' Build command to get data
            cmd = New OleDbCommand
            cmd.Connection = AppState.Program.Connection
            ' Only companies with Active status are read, in ListPosition order; inactive
            ' companies never appear and so are never updated by SaveCurrentSelection.
            cmd.CommandText = "SELECT Id, Name, MMInclude FROM aCompany " & _
                "WHERE Status = " & CStr(cEnum.CoStatus.Active) & _
                " ORDER BY ListPosition"

            ' Get data
            da = New OleDbDataAdapter
            da.SelectCommand = cmd
            dt = New DataTable
            da.Fill(dt)

        Finally
            ' Close database
            If AppState.Program.Connection.State = ConnectionState.Open Then _
                AppState.Program.Connection.Close()
        End Try

        ' Load up list box
        lst.DisplayMember = "Display"
        ' A row is skipped entirely when the user lacks the DataMagneticMedia permission for that
        ' company. So the list can be shorter than the table, or empty.
        For Each Row In dt.Rows
            ' Open security
            Perms = New cPermissions(AppState.Program.Connection, CInt(Row("Id")), AppState.User.Id)
            If Perms.Checked(cEnum.UserPermission.DataMagneticMedia) = True Then
                ' The initial check mark mirrors the stored MMInclude flag, e.g. a company saved
                ' with MMInclude = 1 reappears checked.
                If CBool(Row("MMInclude")) = True Then
                    Chk = True
                Else
                    Chk = False
                End If

                ' Each item keeps the company Id alongside its name, so SaveCurrentSelection can
                ' map a list position back to a row.
                lst.Items.Add(New cListItem(CStr(Row("Name")), CInt(Row("Id"))), Chk)
            End If
        Next Row

        ' Called after filling so the OK state reflects the pre-checked items loaded from the
        ' database.
        SetOKButton()
    End Sub
#End Region

#Region " SaveCurrentSelection "
    ''' <summary>
    ''' Stores the option in the "Magnetic Media" setting and updates MMInclude with one UPDATE per
    ''' company, reusing one command object.
    ''' </summary>
    Private Sub SaveCurrentSelection()
        Dim cmd As OleDbCommand
        Dim x As Integer

        ' Build command object
        cmd = New OleDbCommand
        cmd.Connection = AppState.Program.Connection

        Try
            ' The single-company branch only sets the current company's flag to 1 and leaves every
            ' other company's flag as it was.
            If rdoOne.Checked = True Then
                ' Save option value to registry
                AppState.Program.SaveSetting("Magnetic Media", "Company Option", CStr(cEnum.MMCoOption.CurrentCo))

                ' Open database
                AppState.Program.Connection.Open()

                ' Set Include flag for this company
                cmd.CommandText = "UPDATE aCompany SET MMInclude = 1 " & _
                    "WHERE Id = " & CStr(AppState.Company.Id)
                cmd.ExecuteNonQuery()
            Else
                ' Save option value to registry
                AppState.Program.SaveSetting("Magnetic Media", "Company Option", CStr(cEnum.MMCoOption.MultipleCo))

                ' Open database
                AppState.Program.Connection.Open()

                ' Set or clear the include flag for each listed company
                For x = 0 To lst.Items.Count - 1
                    If lst.GetItemCheckState(x) = CheckState.Checked Then
                        cmd.CommandText = "UPDATE aCompany SET MMInclude = 1 " & _
                            "WHERE Id = " & CStr(CType(lst.Items(x), cListItem).Id)
                    Else
                        cmd.CommandText = "UPDATE aCompany SET MMInclude = 0 " & _
                            "WHERE Id = " & CStr(CType(lst.Items(x), cListItem).Id)
                    End If
                    cmd.ExecuteNonQuery()
                Next x
            End If

        Finally
            ' Close database
            If AppState.Program.Connection.State = ConnectionState.Open Then _
                AppState.Program.Connection.Close()
        End Try
    End Sub
#End Region

End Class
End Namespace
