Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmIm_Legacy_EmData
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
        Me.lblFile = New System.Windows.Forms.Label
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.lblDelimiter = New System.Windows.Forms.Label
        Me.cboDelimiter = New System.Windows.Forms.ComboBox
        Me.chkHeading = New System.Windows.Forms.CheckBox
        Me.btnImport = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(12, 16)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(80, 16)
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "Import File:"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(96, 12)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(320, 20)
        Me.txtFile.TabIndex = 1
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowse.Location = New System.Drawing.Point(420, 12)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.TabStop = False
        Me.btnBrowse.Text = "..."
        '
        'lblDelimiter
        '
        Me.lblDelimiter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDelimiter.Location = New System.Drawing.Point(12, 44)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(80, 16)
        Me.lblDelimiter.TabIndex = 3
        Me.lblDelimiter.Text = "Delimiter:"
        '
        'cboDelimiter
        '
        Me.cboDelimiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelimiter.Items.AddRange(New Object() {"Comma", "Tab"})
        Me.cboDelimiter.Location = New System.Drawing.Point(96, 40)
        Me.cboDelimiter.Name = "cboDelimiter"
        Me.cboDelimiter.Size = New System.Drawing.Size(120, 21)
        Me.cboDelimiter.TabIndex = 4
        '
        'chkHeading
        '
        Me.chkHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHeading.Location = New System.Drawing.Point(96, 68)
        Me.chkHeading.Name = "chkHeading"
        Me.chkHeading.Size = New System.Drawing.Size(320, 18)
        Me.chkHeading.TabIndex = 5
        Me.chkHeading.Text = "The first line holds column headings."
        '
        'btnImport
        '
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnImport.Location = New System.Drawing.Point(196, 100)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(76, 24)
        Me.btnImport.TabIndex = 6
        Me.btnImport.Text = "&Import"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(280, 100)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(364, 100)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(76, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "&Help"
        '
        'frmIm_Legacy_EmData
        '
        Me.AcceptButton = Me.btnImport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(452, 136)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.lblDelimiter)
        Me.Controls.Add(Me.cboDelimiter)
        Me.Controls.Add(Me.chkHeading)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.Name = "frmIm_Legacy_EmData"
        Me.Text = "Employee Data Import"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblDelimiter As System.Windows.Forms.Label
    Friend WithEvents cboDelimiter As System.Windows.Forms.ComboBox
    Friend WithEvents chkHeading As System.Windows.Forms.CheckBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
End Namespace
