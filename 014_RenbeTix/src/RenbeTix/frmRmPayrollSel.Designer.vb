#If DbLic <> "DM" Then
Namespace RenbeTix
Partial Class frmRmPayrollSel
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
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lsvPy As System.Windows.Forms.ListView
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblPy As System.Windows.Forms.Label
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPyDelete As System.Windows.Forms.Button
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents colPayDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAvailable As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnPyProcess As System.Windows.Forms.Button
    Friend WithEvents btnPyNew As System.Windows.Forms.Button
    Friend WithEvents colId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBlank As System.Windows.Forms.ColumnHeader
    Friend WithEvents lnkPyRefresh As System.Windows.Forms.LinkLabel
    Friend WithEvents lblEmPending As System.Windows.Forms.Label
    Friend WithEvents lblEmPendingData As System.Windows.Forms.Label
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnNotes As System.Windows.Forms.Button
    Friend WithEvents pnlSize As System.Windows.Forms.Panel
    Friend WithEvents btnEmGo As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnClose = New System.Windows.Forms.Button
        Me.lsvPy = New System.Windows.Forms.ListView
        Me.colId = New System.Windows.Forms.ColumnHeader
        Me.colPayDate = New System.Windows.Forms.ColumnHeader
        Me.colTitle = New System.Windows.Forms.ColumnHeader
        Me.colAvailable = New System.Windows.Forms.ColumnHeader
        Me.colStatus = New System.Windows.Forms.ColumnHeader
        Me.colBlank = New System.Windows.Forms.ColumnHeader
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblPy = New System.Windows.Forms.Label
        Me.btnPyDelete = New System.Windows.Forms.Button
        Me.btnPyProcess = New System.Windows.Forms.Button
        Me.btnPyNew = New System.Windows.Forms.Button
        Me.pic = New System.Windows.Forms.PictureBox
        Me.lnkPyRefresh = New System.Windows.Forms.LinkLabel
        Me.lblEmPending = New System.Windows.Forms.Label
        Me.lblEmPendingData = New System.Windows.Forms.Label
        Me.btnOptions = New System.Windows.Forms.Button
        Me.btnEmGo = New System.Windows.Forms.Button
        Me.btnNotes = New System.Windows.Forms.Button
        Me.pnlSize = New System.Windows.Forms.Panel
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(612, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'lsvPy
        '
        Me.lsvPy.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colPayDate, Me.colTitle, Me.colAvailable, Me.colStatus, Me.colBlank})
        Me.lsvPy.FullRowSelect = True
        Me.lsvPy.HideSelection = False
        Me.lsvPy.Location = New System.Drawing.Point(92, 32)
        Me.lsvPy.MultiSelect = False
        Me.lsvPy.Name = "lsvPy"
        Me.lsvPy.Size = New System.Drawing.Size(504, 240)
        Me.lsvPy.TabIndex = 1
        Me.lsvPy.UseCompatibleStateImageBehavior = False
        Me.lsvPy.View = System.Windows.Forms.View.Details
        '
        'colId
        '
        Me.colId.Text = "Id"
        Me.colId.Width = 0
        '
        'colPayDate
        '
        Me.colPayDate.Text = "Pay Date"
        Me.colPayDate.Width = 80
        '
        'colTitle
        '
        Me.colTitle.Text = "Title"
        Me.colTitle.Width = 160
        '
        'colAvailable
        '
        Me.colAvailable.Text = "Availability"
        Me.colAvailable.Width = 120
        '
        'colStatus
        '
        Me.colStatus.Text = "Status"
        Me.colStatus.Width = 120
        '
        'colBlank
        '
        Me.colBlank.Text = ""
        Me.colBlank.Width = 20
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(612, 223)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'lblPy
        '
        Me.lblPy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPy.Location = New System.Drawing.Point(96, 16)
        Me.lblPy.Name = "lblPy"
        Me.lblPy.Size = New System.Drawing.Size(88, 16)
        Me.lblPy.TabIndex = 0
        Me.lblPy.Text = "Payroll Data Sets:"
        '
        'btnPyDelete
        '
        Me.btnPyDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPyDelete.Location = New System.Drawing.Point(612, 150)
        Me.btnPyDelete.Name = "btnPyDelete"
        Me.btnPyDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnPyDelete.TabIndex = 8
        Me.btnPyDelete.Text = "Delete"
        '
        'btnPyProcess
        '
        Me.btnPyProcess.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPyProcess.Location = New System.Drawing.Point(612, 120)
        Me.btnPyProcess.Name = "btnPyProcess"
        Me.btnPyProcess.Size = New System.Drawing.Size(96, 24)
        Me.btnPyProcess.TabIndex = 7
        Me.btnPyProcess.Text = "Process..."
        '
        'btnPyNew
        '
        Me.btnPyNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPyNew.Location = New System.Drawing.Point(612, 60)
        Me.btnPyNew.Name = "btnPyNew"
        Me.btnPyNew.Size = New System.Drawing.Size(96, 24)
        Me.btnPyNew.TabIndex = 5
        Me.btnPyNew.Text = "Add..."
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Location = New System.Drawing.Point(16, 16)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(60, 72)
        Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic.TabIndex = 17
        Me.pic.TabStop = False
        '
        'lnkPyRefresh
        '
        Me.lnkPyRefresh.Location = New System.Drawing.Point(540, 276)
        Me.lnkPyRefresh.Name = "lnkPyRefresh"
        Me.lnkPyRefresh.Size = New System.Drawing.Size(56, 16)
        Me.lnkPyRefresh.TabIndex = 11
        Me.lnkPyRefresh.TabStop = True
        Me.lnkPyRefresh.Text = "Refresh"
        Me.lnkPyRefresh.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lblEmPending
        '
        Me.lblEmPending.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmPending.Location = New System.Drawing.Point(96, 288)
        Me.lblEmPending.Name = "lblEmPending"
        Me.lblEmPending.Size = New System.Drawing.Size(128, 16)
        Me.lblEmPending.TabIndex = 2
        Me.lblEmPending.Text = "New Employees Pending:"
        '
        'lblEmPendingData
        '
        Me.lblEmPendingData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmPendingData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmPendingData.Location = New System.Drawing.Point(228, 284)
        Me.lblEmPendingData.Name = "lblEmPendingData"
        Me.lblEmPendingData.Size = New System.Drawing.Size(32, 20)
        Me.lblEmPendingData.TabIndex = 3
        Me.lblEmPendingData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOptions
        '
        Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOptions.Location = New System.Drawing.Point(612, 180)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnOptions.TabIndex = 9
        Me.btnOptions.Text = "Options..."
        '
        'btnEmGo
        '
        Me.btnEmGo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEmGo.Location = New System.Drawing.Point(268, 283)
        Me.btnEmGo.Name = "btnEmGo"
        Me.btnEmGo.Size = New System.Drawing.Size(24, 22)
        Me.btnEmGo.TabIndex = 12
        Me.btnEmGo.Text = "Go"
        '
        'btnNotes
        '
        Me.btnNotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNotes.Location = New System.Drawing.Point(612, 90)
        Me.btnNotes.Name = "btnNotes"
        Me.btnNotes.Size = New System.Drawing.Size(96, 24)
        Me.btnNotes.TabIndex = 6
        Me.btnNotes.Text = "View Notes"
        '
        'pnlSize
        '
        Me.pnlSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSize.Location = New System.Drawing.Point(92, 3)
        Me.pnlSize.Name = "pnlSize"
        Me.pnlSize.Size = New System.Drawing.Size(504, 10)
        Me.pnlSize.TabIndex = 25
        Me.pnlSize.Visible = False
        '
        'frmRmPayrollSel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(726, 340)
        Me.Controls.Add(Me.lsvPy)
        Me.Controls.Add(Me.pnlSize)
        Me.Controls.Add(Me.btnNotes)
        Me.Controls.Add(Me.btnEmGo)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.lblEmPendingData)
        Me.Controls.Add(Me.lblEmPending)
        Me.Controls.Add(Me.lnkPyRefresh)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.btnPyNew)
        Me.Controls.Add(Me.btnPyProcess)
        Me.Controls.Add(Me.btnPyDelete)
        Me.Controls.Add(Me.lblPy)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRmPayrollSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Remote Payroll Data"
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
#End If
