Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1099Selection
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
        Me.lnkSetup = New System.Windows.Forms.LinkLabel
        Me.txtSelected = New System.Windows.Forms.TextBox
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.lblSelected = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.btnPost = New System.Windows.Forms.Button
        Me.btnMagMedia = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.lnk = New System.Windows.Forms.LinkLabel
        Me.lst = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lnkSetup
        '
        Me.lnkSetup.AutoSize = True
        Me.lnkSetup.Location = New System.Drawing.Point(323, 222)
        Me.lnkSetup.Name = "lnkSetup"
        Me.lnkSetup.Size = New System.Drawing.Size(83, 13)
        Me.lnkSetup.TabIndex = 12
        Me.lnkSetup.TabStop = True
        Me.lnkSetup.Text = "Individual Setup"
        '
        'txtSelected
        '
        Me.txtSelected.Location = New System.Drawing.Point(209, 412)
        Me.txtSelected.Name = "txtSelected"
        Me.txtSelected.ReadOnly = True
        Me.txtSelected.Size = New System.Drawing.Size(38, 20)
        Me.txtSelected.TabIndex = 4
        Me.txtSelected.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(107, 412)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(38, 20)
        Me.txtTotal.TabIndex = 2
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(151, 415)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(52, 13)
        Me.lblSelected.TabIndex = 3
        Me.lblSelected.Text = "Selected:"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(13, 415)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(92, 13)
        Me.lblTotal.TabIndex = 1
        Me.lblTotal.Text = "Total Forms 1099:"
        '
        'btnPost
        '
        Me.btnPost.Enabled = False
        Me.btnPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPost.Location = New System.Drawing.Point(317, 75)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(96, 24)
        Me.btnPost.TabIndex = 8
        Me.btnPost.Text = "Post"
        '
        'btnMagMedia
        '
        Me.btnMagMedia.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnMagMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMagMedia.Location = New System.Drawing.Point(317, 105)
        Me.btnMagMedia.Name = "btnMagMedia"
        Me.btnMagMedia.Size = New System.Drawing.Size(96, 24)
        Me.btnMagMedia.TabIndex = 9
        Me.btnMagMedia.Text = "Electronic Filing..."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(317, 165)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(317, 135)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(317, 45)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "Print"
        '
        'btnDisplay
        '
        Me.btnDisplay.Enabled = False
        Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDisplay.Location = New System.Drawing.Point(317, 15)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnDisplay.TabIndex = 6
        Me.btnDisplay.Text = "Display"
        '
        'lnk
        '
        Me.lnk.AutoSize = True
        Me.lnk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnk.Location = New System.Drawing.Point(262, 415)
        Me.lnk.Name = "lnk"
        Me.lnk.Size = New System.Drawing.Size(37, 13)
        Me.lnk.TabIndex = 5
        Me.lnk.TabStop = True
        Me.lnk.Text = "Select"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(15, 15)
        Me.lst.Name = "lst"
        Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst.Size = New System.Drawing.Size(284, 394)
        Me.lst.TabIndex = 0
        Me.lst.Tag = ""
        '
        'Form1099Selection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(427, 447)
        Me.Controls.Add(Me.lnkSetup)
        Me.Controls.Add(Me.txtSelected)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnPost)
        Me.Controls.Add(Me.btnMagMedia)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.lnk)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_1099_Sel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lnkSetup As System.Windows.Forms.LinkLabel
    Friend WithEvents txtSelected As System.Windows.Forms.TextBox
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents btnMagMedia As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents lnk As System.Windows.Forms.LinkLabel
    Friend WithEvents lst As System.Windows.Forms.ListBox
End Class
End Namespace
