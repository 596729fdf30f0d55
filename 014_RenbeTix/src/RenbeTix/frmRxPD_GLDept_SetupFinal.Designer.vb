Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxPD_GLDept_SetupFinal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Level3_Type = New System.Windows.Forms.Label
        Me.lbl_Level3 = New System.Windows.Forms.Label
        Me.lbl_Level2_Type = New System.Windows.Forms.Label
        Me.lbl_Level1_Type = New System.Windows.Forms.Label
        Me.lbl_Level0_Type = New System.Windows.Forms.Label
        Me.lbl_Level2 = New System.Windows.Forms.Label
        Me.lbl_Level1 = New System.Windows.Forms.Label
        Me.lbl_Level0 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grd = New RenbeTix.Controls.Grid
        Me.SuspendLayout()
        '
        'lbl_Level3_Type
        '
        Me.lbl_Level3_Type.Location = New System.Drawing.Point(16, 67)
        Me.lbl_Level3_Type.Name = "lbl_Level3_Type"
        Me.lbl_Level3_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level3_Type.TabIndex = 6
        '
        'lbl_Level3
        '
        Me.lbl_Level3.Location = New System.Drawing.Point(96, 67)
        Me.lbl_Level3.Name = "lbl_Level3"
        Me.lbl_Level3.Size = New System.Drawing.Size(252, 16)
        Me.lbl_Level3.TabIndex = 7
        '
        'lbl_Level2_Type
        '
        Me.lbl_Level2_Type.Location = New System.Drawing.Point(16, 51)
        Me.lbl_Level2_Type.Name = "lbl_Level2_Type"
        Me.lbl_Level2_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level2_Type.TabIndex = 4
        '
        'lbl_Level1_Type
        '
        Me.lbl_Level1_Type.Location = New System.Drawing.Point(16, 35)
        Me.lbl_Level1_Type.Name = "lbl_Level1_Type"
        Me.lbl_Level1_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level1_Type.TabIndex = 2
        '
        'lbl_Level0_Type
        '
        Me.lbl_Level0_Type.Location = New System.Drawing.Point(16, 19)
        Me.lbl_Level0_Type.Name = "lbl_Level0_Type"
        Me.lbl_Level0_Type.Size = New System.Drawing.Size(76, 16)
        Me.lbl_Level0_Type.TabIndex = 0
        '
        'lbl_Level2
        '
        Me.lbl_Level2.Location = New System.Drawing.Point(96, 51)
        Me.lbl_Level2.Name = "lbl_Level2"
        Me.lbl_Level2.Size = New System.Drawing.Size(252, 16)
        Me.lbl_Level2.TabIndex = 5
        '
        'lbl_Level1
        '
        Me.lbl_Level1.Location = New System.Drawing.Point(96, 35)
        Me.lbl_Level1.Name = "lbl_Level1"
        Me.lbl_Level1.Size = New System.Drawing.Size(252, 16)
        Me.lbl_Level1.TabIndex = 3
        '
        'lbl_Level0
        '
        Me.lbl_Level0.Location = New System.Drawing.Point(96, 19)
        Me.lbl_Level0.Name = "lbl_Level0"
        Me.lbl_Level0.Size = New System.Drawing.Size(252, 16)
        Me.lbl_Level0.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(352, 79)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(352, 49)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(352, 19)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'grd
        '
        Me.grd.CalculatorOn = False
        Me.grd.Columns = 5
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(16, 83)
        Me.grd.Name = "grd"
        Me.grd.Rows = 1
        Me.grd.RowsVisible = 19
        Me.grd.Size = New System.Drawing.Size(310, 324)
        Me.grd.TabIndex = 8
        '
        'frmRxPD_GLDept_SetupFinal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(467, 430)
        Me.Controls.Add(Me.lbl_Level3_Type)
        Me.Controls.Add(Me.lbl_Level3)
        Me.Controls.Add(Me.lbl_Level2_Type)
        Me.Controls.Add(Me.lbl_Level1_Type)
        Me.Controls.Add(Me.lbl_Level0_Type)
        Me.Controls.Add(Me.lbl_Level2)
        Me.Controls.Add(Me.lbl_Level1)
        Me.Controls.Add(Me.lbl_Level0)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxPD_GLDept_SetupFinal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " General Ledger Report Account Setup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Level3_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Level3 As System.Windows.Forms.Label
    Friend WithEvents lbl_Level2_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Level1_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Level0_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Level2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Level1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Level0 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grd As RenbeTix.Controls.Grid
End Class
End Namespace
