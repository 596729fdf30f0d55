Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxOT_CoList_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
    Friend WithEvents chkIncludeId As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeStatus As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkIncludeFile As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkIncludeId = New System.Windows.Forms.CheckBox
        Me.chkIncludeStatus = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkIncludeFile = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkIncludeId
        '
        Me.chkIncludeId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeId.Location = New System.Drawing.Point(21, 60)
        Me.chkIncludeId.Name = "chkIncludeId"
        Me.chkIncludeId.Size = New System.Drawing.Size(252, 16)
        Me.chkIncludeId.TabIndex = 2
        Me.chkIncludeId.Text = "Include company Id number."
        '
        'chkIncludeStatus
        '
        Me.chkIncludeStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeStatus.Location = New System.Drawing.Point(21, 36)
        Me.chkIncludeStatus.Name = "chkIncludeStatus"
        Me.chkIncludeStatus.Size = New System.Drawing.Size(252, 16)
        Me.chkIncludeStatus.TabIndex = 1
        Me.chkIncludeStatus.Text = "Include company status."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(181, 100)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(77, 100)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'chkIncludeFile
        '
        Me.chkIncludeFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeFile.Location = New System.Drawing.Point(21, 12)
        Me.chkIncludeFile.Name = "chkIncludeFile"
        Me.chkIncludeFile.Size = New System.Drawing.Size(252, 16)
        Me.chkIncludeFile.TabIndex = 0
        Me.chkIncludeFile.Text = "Include company data base file name."
        '
        'frmRxOT_CoList_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 138)
        Me.Controls.Add(Me.chkIncludeId)
        Me.Controls.Add(Me.chkIncludeStatus)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkIncludeFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxOT_CoList_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Company List Report Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
