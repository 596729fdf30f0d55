Namespace RenbeTix
Partial Class frmRmEmployeeSel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnEmProcess As System.Windows.Forms.Button
    Friend WithEvents btnEmDelete As System.Windows.Forms.Button
    Friend WithEvents lblEm As System.Windows.Forms.Label
    Friend WithEvents lsvEm As System.Windows.Forms.ListView
    Friend WithEvents colEmId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmAvailability As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSize As System.Windows.Forms.Panel
    Friend WithEvents lnkRefresh As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnEmProcess = New System.Windows.Forms.Button
        Me.btnEmDelete = New System.Windows.Forms.Button
        Me.lblEm = New System.Windows.Forms.Label
        Me.lsvEm = New System.Windows.Forms.ListView
        Me.colEmId = New System.Windows.Forms.ColumnHeader
        Me.colEmName = New System.Windows.Forms.ColumnHeader
        Me.colEmAvailability = New System.Windows.Forms.ColumnHeader
        Me.colEmStatus = New System.Windows.Forms.ColumnHeader
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pic = New System.Windows.Forms.PictureBox
        Me.lnkRefresh = New System.Windows.Forms.LinkLabel
        Me.pnlSize = New System.Windows.Forms.Panel
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnEmProcess
        '
        Me.btnEmProcess.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEmProcess.Location = New System.Drawing.Point(616, 20)
        Me.btnEmProcess.Name = "btnEmProcess"
        Me.btnEmProcess.Size = New System.Drawing.Size(96, 24)
        Me.btnEmProcess.TabIndex = 3
        Me.btnEmProcess.Text = "Add Employee"
        '
        'btnEmDelete
        '
        Me.btnEmDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEmDelete.Location = New System.Drawing.Point(616, 52)
        Me.btnEmDelete.Name = "btnEmDelete"
        Me.btnEmDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnEmDelete.TabIndex = 4
        Me.btnEmDelete.Text = "Delete"
        '
        'lblEm
        '
        Me.lblEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEm.Location = New System.Drawing.Point(96, 16)
        Me.lblEm.Name = "lblEm"
        Me.lblEm.Size = New System.Drawing.Size(88, 16)
        Me.lblEm.TabIndex = 0
        Me.lblEm.Text = "New Employees:"
        '
        'lsvEm
        '
        Me.lsvEm.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colEmId, Me.colEmName, Me.colEmAvailability, Me.colEmStatus})
        Me.lsvEm.FullRowSelect = True
        Me.lsvEm.HideSelection = False
        Me.lsvEm.Location = New System.Drawing.Point(92, 32)
        Me.lsvEm.Name = "lsvEm"
        Me.lsvEm.Size = New System.Drawing.Size(504, 232)
        Me.lsvEm.TabIndex = 2
        Me.lsvEm.UseCompatibleStateImageBehavior = False
        Me.lsvEm.View = System.Windows.Forms.View.Details
        '
        'colEmId
        '
        Me.colEmId.Width = 0
        '
        'colEmName
        '
        Me.colEmName.Text = "Name"
        Me.colEmName.Width = 240
        '
        'colEmAvailability
        '
        Me.colEmAvailability.Text = "Availability"
        Me.colEmAvailability.Width = 120
        '
        'colEmStatus
        '
        Me.colEmStatus.Text = "Status"
        Me.colEmStatus.Width = 120
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(616, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(616, 84)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Location = New System.Drawing.Point(16, 16)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(60, 72)
        Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic.TabIndex = 18
        Me.pic.TabStop = False
        '
        'lnkRefresh
        '
        Me.lnkRefresh.Location = New System.Drawing.Point(188, 16)
        Me.lnkRefresh.Name = "lnkRefresh"
        Me.lnkRefresh.Size = New System.Drawing.Size(56, 16)
        Me.lnkRefresh.TabIndex = 1
        Me.lnkRefresh.TabStop = True
        Me.lnkRefresh.Text = "Refresh"
        '
        'pnlSize
        '
        Me.pnlSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSize.Location = New System.Drawing.Point(92, 3)
        Me.pnlSize.Name = "pnlSize"
        Me.pnlSize.Size = New System.Drawing.Size(504, 10)
        Me.pnlSize.TabIndex = 26
        Me.pnlSize.Visible = False
        '
        'frmRmEmployeeSel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(726, 300)
        Me.Controls.Add(Me.lsvEm)
        Me.Controls.Add(Me.lnkRefresh)
        Me.Controls.Add(Me.lblEm)
        Me.Controls.Add(Me.pnlSize)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnEmProcess)
        Me.Controls.Add(Me.btnEmDelete)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRmEmployeeSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Remote Employee Data"
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
