Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Stops one company deduction for the chosen active employees before a pay run: their aEmDed
''' line for it is set to calculate nothing (DedCalculation.NoCalc), so later payrolls take no
''' amount for it until it is set up again in the employee's deduction.
''' </summary>
Public Class frmPyDedDeactivate

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim cmd As New OleDbCommand("SELECT Id, Title FROM aCoDed WHERE TaxDed = ? AND Status = ? ORDER BY ListPosition", Reports.AppState.Company.Connection)
        cmd.Parameters.AddWithValue("@TaxDed", CInt(cEnum.TaxDeductionKind.Deduction))
        cmd.Parameters.AddWithValue("@Status", CInt(cEnum.Status.Active))
        Dim rdr As OleDbDataReader = cmd.ExecuteReader()
        cboDeduction.DisplayMember = "Display"
        While rdr.Read()
            cboDeduction.Items.Add(New cListItem(CStr(rdr.Item("Title")), CInt(rdr.Item("Id"))))
        End While
        rdr.Close()
        If cboDeduction.Items.Count > 0 Then cboDeduction.SelectedIndex = 0
        btnOK.Enabled = cboDeduction.Items.Count > 0
    End Sub

    Private Sub cboDeduction_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDeduction.SelectedIndexChanged
        Dim cmd As New OleDbCommand("SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix FROM aEm INNER JOIN aEmDed ON aEm.Id = aEmDed.IdEm " & _
            "WHERE aEmDed.IdCoDed = ? AND aEm.Status = ? AND aEmDed.Calculation <> ? ORDER BY LastName, FirstName, MiddleName", Reports.AppState.Company.Connection)
        cmd.Parameters.AddWithValue("@IdCoDed", CType(cboDeduction.SelectedItem, cListItem).Id)
        cmd.Parameters.AddWithValue("@Status", CInt(cEnum.Status.Active))
        cmd.Parameters.AddWithValue("@Calculation", CInt(cEnum.DedCalculation.NoCalc))
        Dim rdr As OleDbDataReader = cmd.ExecuteReader()
        lstEmployees.Items.Clear()
        lstEmployees.DisplayMember = "Display"
        While rdr.Read()
            lstEmployees.Items.Add(New cListItem(cGen.FormatName(Reports.AppState.Company.NameFormat, CStr(rdr.Item("FirstName")), CStr(rdr.Item("MiddleName")), CStr(rdr.Item("LastName")), CStr(rdr.Item("Prefix")), CStr(rdr.Item("Suffix"))), CInt(rdr.Item("Id"))))
        End While
        rdr.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If lstEmployees.CheckedItems.Count = 0 Then
            MessageBox.Show("Check the employees whose deduction is to stop.", "Deactivate Deductions", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Stop " & CType(cboDeduction.SelectedItem, cListItem).Display & " for the " & lstEmployees.CheckedItems.Count & " employees checked?", _
                "Deactivate Deductions", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Dim cmd As New OleDbCommand("UPDATE aEmDed SET Calculation = ? WHERE IdCoDed = ? AND IdEm = ?", Reports.AppState.Company.Connection)
        For Each li As cListItem In lstEmployees.CheckedItems
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@Calculation", CInt(cEnum.DedCalculation.NoCalc))
            cmd.Parameters.AddWithValue("@IdCoDed", CType(cboDeduction.SelectedItem, cListItem).Id)
            cmd.Parameters.AddWithValue("@IdEm", li.Id)
            cmd.ExecuteNonQuery()
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "PyDedDeactivate")
    End Sub

End Class
End Namespace
