' Lets the user edit the check-stub message stored in table aCkMsg for one check family and item.
' On load the form sets a heading for the family, reads any matching row and remembers its Id. OK
' inserts a new row when no Id was found and otherwise updates that row, then closes. All SQL runs
' through the shared session command, so its parameter list is cleared after each use. The Help
' button and the form's help request open the same topic.
#Region " Namespaces "

Imports System.Data.OleDb
Imports RenbeTix.Support

#End Region

Namespace RenbeTix

Public Class frmCkOptionsMsg

    ''' <summary>
    ''' Family and item together form the key used both to look up and to insert the message row.
    ''' </summary>
    Public Sub New(ByVal ae_CkFamily As cEnum.CkFamily, ByVal ai_IdItem As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mae_CkFamily = ae_CkFamily
        mai_IdItem = ai_IdItem

    End Sub

#Region " Declarations "

    Private mae_CkFamily As cEnum.CkFamily
    Private mai_IdItem As Integer
    ''' <summary>
    ''' Id of the existing aCkMsg row, or 0 when none was found, which makes OK insert instead of
    ''' update.
    ''' </summary>
    Private mi_Id As Integer

#End Region

#Region " Public Access "

#End Region

#Region " Private Access "

#End Region

#Region " Events "

    Private Sub frmCkOptionsMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A family not listed here keeps the label's designer text.
        Select Case mae_CkFamily
            Case cEnum.CkFamily.R
                Me.lblHeading.Text = "Text to be printed on employee's payroll check stubs:"
            Case cEnum.CkFamily.I
                Me.lblHeading.Text = "Text to be printed on Form 1099 recipient's check stubs:"
            Case cEnum.CkFamily.FWD, cEnum.CkFamily.SWD
                Me.lblHeading.Text = "Text to be printed on tax deposit/deduction payment check stubs:"
        End Select
        Dim rs As OleDbDataReader
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Message FROM aCkMsg WHERE Family = " & CStr(CInt(mae_CkFamily)) & _
                             " AND IdItem = " & CStr(mai_IdItem)
        rs = Reports.AppState.Session.Co.Cmd.ExecuteReader()
        mi_Id = 0
        Me.MessageTextBox.Text = ""
        ' If several rows match, the last one read supplies both Id and Message.
        While rs.Read()
            mi_Id = CInt(rs.Item("Id"))
            Me.MessageTextBox.Text = CStr(rs.Item("Message"))
        End While
        rs.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If mi_Id = 0 Then
            ' Family and item are integers built into the SQL text, while the free-typed message
            ' goes in as the single ? parameter.
            Reports.AppState.Session.Co.Cmd.CommandText = "INSERT INTO aCkMsg (Family, IdItem, Message) VALUES (" & _
                                 CStr(CInt(mae_CkFamily)) & ", " & CStr(mai_IdItem) & ", ?)"
        Else
            Reports.AppState.Session.Co.Cmd.CommandText = "UPDATE aCkMsg SET Message = ? " & _
                                 "WHERE Id = " & CStr(mi_Id)
        End If
        ' The command is shared, so leftover parameters from earlier calls are removed before
        ' adding this one.
        Reports.AppState.Session.Co.Cmd.Parameters.Clear()
        Reports.AppState.Session.Co.Cmd.Parameters.AddWithValue("@Message", Me.MessageTextBox.Text)
        Try
            Reports.AppState.Session.Co.Cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Parameters are cleared on failure too, and the form stays open so the user can
            ' retry.
            Reports.AppState.Session.Co.Cmd.Parameters.Clear()
            System.Windows.Forms.MessageBox.Show(Me, ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try
        Reports.AppState.Session.Co.Cmd.Parameters.Clear()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmCkOptionsMsg_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from being passed on for further handling.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

#End Region

#Region " Methods "

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "CkOptions")
    End Sub

#End Region

End Class

End Namespace
