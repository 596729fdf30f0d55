' Shows a pick list of check accounts and starts reconciliation for the one chosen. Load fills the
' list from aCkAct. OK or a double-click builds a cCkAct for the selected Id and opens
' frmCkReconcileSetup, passing on the run-report flag from the constructor. This form then pushes
' itself onto AppState.FormStack and stays open; the setup form pops that entry when it closes.
Option Strict On
Option Explicit On 

Imports RenbeTix.Check
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmCkReconcileSel
    Inherits System.Windows.Forms.Form

    Private m_Result As Integer
    Private moRunReport As Boolean

    Public Sub New(ByVal ab_RunReport As Boolean)
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = AppState.MainForm
        moRunReport = ab_RunReport
    End Sub

    Private Sub CkReconcileSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oCmd As OleDb.OleDbCommand = AppState.Session.Co.Cmd
        Dim oReader As OleDb.OleDbDataReader
        ' Only rows with Status = 1 and RecordType other than 1 are listed, in ListPosition order.
        ' The reader runs on the same shared session command that holds this text.
        oCmd.CommandText = "SELECT Id, Title FROM aCkAct WHERE Status = " & _
            CStr(1) & " AND RecordType <> " & _
            CStr(1) & " ORDER BY ListPosition"
        oReader = AppState.Session.Co.Cmd.ExecuteReader()
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        While oReader.Read()
            lst.Items.Add(New cListItem(CStr(oReader("Title")), CInt(oReader("Id"))))
        End While
        oReader.Close()

        ' With no rows, the OK button and the list are disabled, so btnOK_Click can never run
        ' without a selected item.
        If lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
            btnOK.Enabled = True
            lst.Enabled = True
        Else
            btnOK.Enabled = False
            lst.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles both the OK click and a double-click on the list. The cast assumes every list entry
    ''' is a cListItem, as Load adds.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick
        Dim iId As Integer
        Dim oAct As cCkAct
        Dim ofrm As frmCkReconcileSetup

        iId = CType(lst.SelectedItem, cListItem).Id
        oAct = New cCkAct(AppState.Company.Connection, iId)
        ofrm = New frmCkReconcileSetup(oAct, moRunReport)
        ofrm.Show()
        ' The push happens after the setup form is shown; frmCkReconcileSetup's Closing handler
        ' pops it.
        AppState.FormStack.Push(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_Result = 0
        Me.Close()
    End Sub
    Private Sub HandleHelp(ByVal s As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        e.Handled = True
        cGen.ShowHelpTopic(AppState.MainForm, "CkReconcile")
    End Sub
End Class
End Namespace
