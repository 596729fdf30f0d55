Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRxOT_CoAddress_Setup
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
    Friend WithEvents pnlPaper As System.Windows.Forms.Panel
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlWorld As System.Windows.Forms.Panel
    Friend WithEvents ScrollBar As System.Windows.Forms.VScrollBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlPaper = New System.Windows.Forms.Panel
        Me.lblAddress = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnlWorld = New System.Windows.Forms.Panel
        Me.ScrollBar = New System.Windows.Forms.VScrollBar
        Me.pnlPaper.SuspendLayout()
        Me.pnlWorld.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPaper
        '
        Me.pnlPaper.BackColor = System.Drawing.Color.White
        Me.pnlPaper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPaper.Controls.Add(Me.lblAddress)
        Me.pnlPaper.Location = New System.Drawing.Point(12, 12)
        Me.pnlPaper.Name = "pnlPaper"
        Me.pnlPaper.Size = New System.Drawing.Size(676, 880)
        Me.pnlPaper.TabIndex = 5
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddress.Location = New System.Drawing.Point(96, 72)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(236, 64)
        Me.lblAddress.TabIndex = 0
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(636, 469)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(532, 469)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(428, 469)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'pnlWorld
        '
        Me.pnlWorld.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlWorld.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWorld.Controls.Add(Me.pnlPaper)
        Me.pnlWorld.Controls.Add(Me.ScrollBar)
        Me.pnlWorld.Location = New System.Drawing.Point(12, 9)
        Me.pnlWorld.Name = "pnlWorld"
        Me.pnlWorld.Size = New System.Drawing.Size(720, 444)
        Me.pnlWorld.TabIndex = 4
        '
        'ScrollBar
        '
        Me.ScrollBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ScrollBar.Location = New System.Drawing.Point(702, 0)
        Me.ScrollBar.Maximum = 800
        Me.ScrollBar.Name = "scr"
        Me.ScrollBar.Size = New System.Drawing.Size(16, 442)
        Me.ScrollBar.TabIndex = 4
        '
        'frmRxOT_CoAddress_Setup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(744, 502)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlWorld)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxOT_CoAddress_Setup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Company Address Sheet Setup"
        Me.pnlPaper.ResumeLayout(False)
        Me.pnlWorld.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
