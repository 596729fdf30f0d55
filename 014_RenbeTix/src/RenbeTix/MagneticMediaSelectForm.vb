' Lets the user choose whether magnetic media processing covers only the current company or
' several companies picked from a checked list, then opens the processing form. Load reads the
' saved company option to set the radio buttons and then fills the list with active companies the
' user may open, pre-checking those whose MMInclude flag is set. EnableOK runs after each radio,
' mouse or link change, so OK stays enabled only in one-company mode or when at least one company
' is checked. On OK, SaveChanges stores the option and the MMInclude flags before frmMMProcess is
' shown, and the form pushes itself onto AppState.FormStack, which the Closing handler pops.
Imports Reports

Namespace RenbeTix
Public Class MagneticMediaSelectForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FillListBox does nothing while this is False; Load clears it while the radio buttons are set
    ''' and sets it just before filling the list.
    ''' </summary>
    Private mblnInitializeComplete As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Form Event Handlers "

    Private Sub MagneticMediaSelectForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        AppState.FormStack.Pop()
    End Sub

    Private Sub MagneticMediaSelectForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mblnInitializeComplete = False
        Me.txtCoName.Text = AppState.Company.Name

        ' The option is stored as the enum value in text form and defaults to One when no setting
        ' exists; any other stored value selects Many.
        If CInt(AppState.Program.GetSetting("Magnetic Media", _
                           "Company Option", _
                           CStr(Support.cEnum.MMCoOption.One))) = Support.cEnum.MMCoOption.One Then
            ' Setting Checked raises rdo_CheckedChanged, which sets which controls are enabled and
            ' calls EnableOK while the list is still empty.
            Me.rdoOne.Checked = True
        Else
            Me.rdoMany.Checked = True
        End If

        mblnInitializeComplete = True

        FillListBox()
    End Sub

#End Region

#Region " Private Methods "

    Private Sub FillListBox()
        Dim lcmd As OleDb.OleDbCommand
        Dim ladpt As OleDb.OleDbDataAdapter

        Dim lblnSel As Boolean
        Dim lpermissions As Common.cPermissions
        Dim lrow As DataRow
        Dim ltbl As DataTable

        If Not mblnInitializeComplete Then Exit Sub

        Me.lst.Items.Clear()
        ' The connection is opened here and closed after Fill, since Fill leaves an already-open
        ' connection open.
        AppState.Program.Connection.Open()

        lcmd = New OleDb.OleDbCommand
        lcmd.Connection = AppState.Program.Connection

        ' Only companies with Status 1 are read, in ListPosition order, so the list follows that
        ' order.
        lcmd.CommandText = "SELECT Id, Name, MMInclude FROM aCompany" & _
          " WHERE Status = " & CStr(1) & " ORDER BY ListPosition"

        ladpt = New OleDb.OleDbDataAdapter
        ladpt.SelectCommand = lcmd

        ltbl = New DataTable
        ladpt.Fill(ltbl)

        If AppState.Program.Connection.State = ConnectionState.Open Then
            AppState.Program.Connection.Close()
        End If

        Me.lst.DisplayMember = "Display"

        For Each lrow In ltbl.Rows
            lpermissions = New Common.cPermissions(AppState.Program.Connection, _
                                            CInt(lrow("Id")), _
                                            AppState.User.Id)
            ' Companies where the user lacks EFW2Open permission are left out of the list, so
            ' SaveChanges never changes their flag.
            If lpermissions.Checked(Support.cEnum.UserPermission.EFW2Open) Then
                ' The stored MMInclude value becomes the item's initial check state.
                If CBool(lrow("MMInclude")) Then lblnSel = True Else lblnSel = False
                Me.lst.Items.Add(New cListItem(CStr(lrow("Name")), CInt(lrow("Id"))), _
                                 lblnSel)
            End If
        Next lrow

        EnableOK()


    End Sub

    ''' <summary>
    ''' In one-company mode only the current company's MMInclude is set to 1 and other companies
    ''' keep their flags. In many mode each listed company gets 1 or 0 from its check state. One
    ''' command object is reused, and the connection is opened once for all updates.
    ''' </summary>
    Private Sub SaveChanges()
        Dim lcmd As OleDb.OleDbCommand
        Dim lintInd As Int32

        lcmd = New OleDb.OleDbCommand
        lcmd.Connection = AppState.Program.Connection

        If Me.rdoOne.Checked Then
            AppState.Program.SaveSetting("Magnetic Media", _
                        "Company Option", _
                        CStr(Support.cEnum.MMCoOption.One))
            AppState.Program.Connection.Open()

            lcmd.CommandText = "UPDATE aCompany SET MMInclude = 1" & _
                " WHERE Id = " & CStr(AppState.Company.Id)

            lcmd.ExecuteNonQuery()
        Else
            AppState.Program.SaveSetting("Magnetic Media", _
                        "Company Option", _
                        CStr(Support.cEnum.MMCoOption.Many))
            AppState.Program.Connection.Open()

            For lintInd = 0 To Me.lst.Items.Count - 1
                If Me.lst.GetItemCheckState(lintInd) = CheckState.Checked Then
                    lcmd.CommandText = "UPDATE aCompany SET MMInclude = 1" & _
                        " WHERE Id = " & CStr(CType(Me.lst.Items(lintInd), cListItem).Id)
                Else
                    lcmd.CommandText = "UPDATE aCompany SET MMInclude = 0" & _
                        " WHERE Id = " & CStr(CType(Me.lst.Items(lintInd), cListItem).Id)
                End If

                lcmd.ExecuteNonQuery()
            Next lintInd
        End If

        If AppState.Program.Connection.State = ConnectionState.Open Then
            AppState.Program.Connection.Close()
        End If

    End Sub

    ''' <summary>
    ''' For example, many mode with no items checked disables OK, while one mode enables it whatever
    ''' the list holds.
    ''' </summary>
    Private Sub EnableOK()
        If Me.rdoOne.Checked Then
            Me.btnOK.Enabled = True
        ElseIf Me.lst.CheckedItems.Count > 0 Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If

    End Sub

#End Region

#Region " Control Event Handlers "

#Region " Option Button Controls "

    Private Sub rdo_CheckedChanged(ByVal sender As Object, _
      ByVal e As System.EventArgs) _
      Handles rdoMany.CheckedChanged, rdoOne.CheckedChanged
        ' One mode works from the company name box, so the list and its check and clear links are
        ' disabled.
        If Me.rdoOne.Checked Then
            Me.txtCoName.Enabled = True
            Me.lst.Enabled = False
            Me.lnkClear.Enabled = False
            Me.lnkCheck.Enabled = False
        Else
            Me.txtCoName.Enabled = False
            Me.lst.Enabled = True
            Me.lnkClear.Enabled = True
            Me.lnkCheck.Enabled = True
        End If

        EnableOK()
    End Sub

#End Region

#Region " Checked List Box "

    ''' <summary>
    ''' By MouseUp the clicked item's check state has already changed, so CheckedItems.Count is
    ''' current when EnableOK reads it.
    ''' </summary>
    Private Sub lst_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lst.MouseUp
        EnableOK()
    End Sub

#End Region

#Region " Button Controls "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lfrmProcess As frmMMProcess

        ' The choices are saved before the processing form is created with the selected option.
        SaveChanges()

        If Me.rdoOne.Checked Then
            lfrmProcess = New frmMMProcess(Support.cEnum.MMCoOption.One)
        Else
            lfrmProcess = New frmMMProcess(Support.cEnum.MMCoOption.Many)
        End If

        lfrmProcess.MdiParent = AppState.MainForm
        lfrmProcess.Show()

        ' The Closing handler pops this entry off the stack.
        AppState.FormStack.Push(Me)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub MagneticMediaSelectForm_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so only the MMProcessing
        ' topic is shown.
        e.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(AppState.MainForm, "MMProcessing")
    End Sub

#End Region

#Region " Link Controls "

    Private Sub lnkClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked
        Dim lintInd As Integer

        ' Changes made in code do not pass through lst_MouseUp, so EnableOK is called after the
        ' loop.
        For lintInd = 0 To Me.lst.Items.Count - 1
            Me.lst.SetItemChecked(lintInd, False)
        Next lintInd

        EnableOK()
    End Sub

    Private Sub lnkCheck_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCheck.LinkClicked
        Dim lintInd As Integer

        For lintInd = 0 To Me.lst.Items.Count - 1
            Me.lst.SetItemChecked(lintInd, True)
        Next lintInd

        EnableOK()
    End Sub

#End Region

#End Region

End Class
End Namespace
