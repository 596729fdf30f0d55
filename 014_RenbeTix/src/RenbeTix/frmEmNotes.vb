Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Shows and edits the notes kept with one employee (aEm.Notes), opened from the payroll entry
''' form's Notes link. OK writes the notes back.
''' </summary>
Public Class frmEmNotes

    Private mi_Id As Integer

    Public Sub New(ByVal ai_Id As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mi_Id = ai_Id
        Dim cmd As New System.Data.OleDb.OleDbCommand("SELECT Prefix, FirstName, MiddleName, LastName, Suffix, Notes FROM aEm WHERE Id = ?", Reports.AppState.Company.Connection)
        cmd.Parameters.AddWithValue("@Id", ai_Id)
        Dim rdr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader()
        If rdr.Read() Then
            lblName.Text = cGen.FormatName(Reports.AppState.Company.NameFormat, CStr(rdr.Item("FirstName")), CStr(rdr.Item("MiddleName")), CStr(rdr.Item("LastName")), CStr(rdr.Item("Prefix")), CStr(rdr.Item("Suffix")))
            If Not IsDBNull(rdr.Item("Notes")) Then txtNotes.Text = CStr(rdr.Item("Notes"))
        End If
        rdr.Close()
        txtNotes.SelectionStart = txtNotes.Text.Length
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cmd As New System.Data.OleDb.OleDbCommand("UPDATE aEm SET Notes = ? WHERE Id = ?", Reports.AppState.Company.Connection)
        cmd.Parameters.AddWithValue("@Notes", txtNotes.Text)
        cmd.Parameters.AddWithValue("@Id", mi_Id)
        cmd.ExecuteNonQuery()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
