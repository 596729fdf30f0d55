Namespace N09U
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MainTabs = New System.Windows.Forms.TabControl
        Me.tabProgram = New System.Windows.Forms.TabPage
        Me.grpLastFour = New System.Windows.Forms.GroupBox
        Me.lblLastFour = New System.Windows.Forms.Label
        Me.btnLastFour = New System.Windows.Forms.Button
        Me.tabCompany = New System.Windows.Forms.TabPage
        Me.chkIncludeArchived = New System.Windows.Forms.CheckBox
        Me.btnRepair = New System.Windows.Forms.Button
        Me.lblProgress = New System.Windows.Forms.Label
        Me.prg = New System.Windows.Forms.ProgressBar
        Me.lblCoCount = New System.Windows.Forms.Label
        Me.btnCoBackup = New System.Windows.Forms.Button
        Me.btnCoRemove = New System.Windows.Forms.Button
        Me.btnCoDelete = New System.Windows.Forms.Button
        Me.lstCo = New System.Windows.Forms.ListBox
        Me.btnRun = New System.Windows.Forms.Button
        Me.lblVersion = New System.Windows.Forms.Label
        Me.txtVersion = New System.Windows.Forms.TextBox
        Me.lblProvider = New System.Windows.Forms.Label
        Me.txtProvider = New System.Windows.Forms.TextBox
        Me.txtJet = New System.Windows.Forms.TextBox
        Me.lblJet = New System.Windows.Forms.Label
        Me.btnJET = New System.Windows.Forms.Button
        Me.pnlJET = New System.Windows.Forms.Panel
        Me.lnkExplore = New System.Windows.Forms.LinkLabel
        Me.MainTabs.SuspendLayout()
        Me.tabProgram.SuspendLayout()
        Me.grpLastFour.SuspendLayout()
        Me.tabCompany.SuspendLayout()
        Me.pnlJET.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.tabProgram)
        Me.MainTabs.Controls.Add(Me.tabCompany)
        Me.MainTabs.Enabled = False
        Me.MainTabs.Location = New System.Drawing.Point(16, 120)
        Me.MainTabs.Name = "MainTabs"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(528, 296)
        Me.MainTabs.TabIndex = 5
        '
        'tabProgram
        '
        Me.tabProgram.Controls.Add(Me.grpLastFour)
        Me.tabProgram.Location = New System.Drawing.Point(4, 22)
        Me.tabProgram.Name = "tabProgram"
        Me.tabProgram.Size = New System.Drawing.Size(520, 270)
        Me.tabProgram.TabIndex = 0
        Me.tabProgram.Text = "Program"
        Me.tabProgram.UseVisualStyleBackColor = True
        '
        'grpLastFour
        '
        Me.grpLastFour.Controls.Add(Me.lblLastFour)
        Me.grpLastFour.Controls.Add(Me.btnLastFour)
        Me.grpLastFour.Location = New System.Drawing.Point(16, 20)
        Me.grpLastFour.Name = "grpLastFour"
        Me.grpLastFour.Size = New System.Drawing.Size(488, 64)
        Me.grpLastFour.TabIndex = 0
        Me.grpLastFour.TabStop = False
        Me.grpLastFour.Text = "Last Four Open Companies"
        '
        'lblLastFour
        '
        Me.lblLastFour.Location = New System.Drawing.Point(16, 24)
        Me.lblLastFour.Name = "lblLastFour"
        Me.lblLastFour.Size = New System.Drawing.Size(340, 32)
        Me.lblLastFour.TabIndex = 0
        Me.lblLastFour.Text = "Clear the last four open companies for all users.  This will not change any company data."
        '
        'btnLastFour
        '
        Me.btnLastFour.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLastFour.Location = New System.Drawing.Point(376, 24)
        Me.btnLastFour.Name = "btnLastFour"
        Me.btnLastFour.Size = New System.Drawing.Size(96, 24)
        Me.btnLastFour.TabIndex = 1
        Me.btnLastFour.Text = "Clear"
        '
        'tabCompany
        '
        Me.tabCompany.Controls.Add(Me.chkIncludeArchived)
        Me.tabCompany.Controls.Add(Me.btnRepair)
        Me.tabCompany.Controls.Add(Me.lblProgress)
        Me.tabCompany.Controls.Add(Me.prg)
        Me.tabCompany.Controls.Add(Me.lblCoCount)
        Me.tabCompany.Controls.Add(Me.btnCoBackup)
        Me.tabCompany.Controls.Add(Me.btnCoRemove)
        Me.tabCompany.Controls.Add(Me.btnCoDelete)
        Me.tabCompany.Controls.Add(Me.lstCo)
        Me.tabCompany.Location = New System.Drawing.Point(4, 22)
        Me.tabCompany.Name = "tabCompany"
        Me.tabCompany.Size = New System.Drawing.Size(520, 270)
        Me.tabCompany.TabIndex = 1
        Me.tabCompany.Text = "Companies"
        Me.tabCompany.UseVisualStyleBackColor = True
        '
        'chkIncludeArchived
        '
        Me.chkIncludeArchived.AutoSize = True
        Me.chkIncludeArchived.Location = New System.Drawing.Point(17, 242)
        Me.chkIncludeArchived.Name = "chkIncludeArchived"
        Me.chkIncludeArchived.Size = New System.Drawing.Size(162, 17)
        Me.chkIncludeArchived.TabIndex = 8
        Me.chkIncludeArchived.Text = "Include archived companies."
        Me.chkIncludeArchived.UseVisualStyleBackColor = True
        '
        'btnRepair
        '
        Me.btnRepair.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRepair.Location = New System.Drawing.Point(400, 56)
        Me.btnRepair.Name = "btnRepair"
        Me.btnRepair.Size = New System.Drawing.Size(104, 24)
        Me.btnRepair.TabIndex = 4
        Me.btnRepair.Text = "Repair/Compact"
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(400, 132)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(91, 13)
        Me.lblProgress.TabIndex = 6
        Me.lblProgress.Text = "Backup Progress:"
        Me.lblProgress.Visible = False
        '
        'prg
        '
        Me.prg.Location = New System.Drawing.Point(400, 148)
        Me.prg.Name = "prg"
        Me.prg.Size = New System.Drawing.Size(104, 16)
        Me.prg.TabIndex = 7
        Me.prg.Visible = False
        '
        'lblCoCount
        '
        Me.lblCoCount.AutoSize = True
        Me.lblCoCount.Location = New System.Drawing.Point(320, 3)
        Me.lblCoCount.Name = "lblCoCount"
        Me.lblCoCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCoCount.TabIndex = 0
        Me.lblCoCount.Text = "0"
        Me.lblCoCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnCoBackup
        '
        Me.btnCoBackup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCoBackup.Location = New System.Drawing.Point(400, 88)
        Me.btnCoBackup.Name = "btnCoBackup"
        Me.btnCoBackup.Size = New System.Drawing.Size(104, 24)
        Me.btnCoBackup.TabIndex = 5
        Me.btnCoBackup.Text = "Backup"
        '
        'btnCoRemove
        '
        Me.btnCoRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCoRemove.Location = New System.Drawing.Point(400, 24)
        Me.btnCoRemove.Name = "btnCoRemove"
        Me.btnCoRemove.Size = New System.Drawing.Size(104, 24)
        Me.btnCoRemove.TabIndex = 3
        Me.btnCoRemove.Text = "Remove from List"
        '
        'btnCoDelete
        '
        Me.btnCoDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCoDelete.Location = New System.Drawing.Point(400, 208)
        Me.btnCoDelete.Name = "btnCoDelete"
        Me.btnCoDelete.Size = New System.Drawing.Size(100, 24)
        Me.btnCoDelete.TabIndex = 2
        Me.btnCoDelete.Text = "Delete"
        '
        'lstCo
        '
        Me.lstCo.Location = New System.Drawing.Point(16, 20)
        Me.lstCo.Name = "lstCo"
        Me.lstCo.Size = New System.Drawing.Size(364, 212)
        Me.lstCo.TabIndex = 1
        '
        'btnRun
        '
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(420, 16)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(124, 24)
        Me.btnRun.TabIndex = 6
        Me.btnRun.Text = "Run RenbeTix Payroll"
        '
        'lblVersion
        '
        Me.lblVersion.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVersion.Location = New System.Drawing.Point(20, 20)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(76, 16)
        Me.lblVersion.TabIndex = 0
        Me.lblVersion.Text = "Version:"
        '
        'txtVersion
        '
        Me.txtVersion.Location = New System.Drawing.Point(100, 16)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(156, 20)
        Me.txtVersion.TabIndex = 1
        Me.txtVersion.TabStop = False
        '
        'lblProvider
        '
        Me.lblProvider.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProvider.Location = New System.Drawing.Point(20, 48)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Size = New System.Drawing.Size(76, 16)
        Me.lblProvider.TabIndex = 2
        Me.lblProvider.Text = "Database:"
        '
        'txtProvider
        '
        Me.txtProvider.Location = New System.Drawing.Point(100, 44)
        Me.txtProvider.Name = "txtProvider"
        Me.txtProvider.ReadOnly = True
        Me.txtProvider.Size = New System.Drawing.Size(84, 20)
        Me.txtProvider.TabIndex = 3
        Me.txtProvider.TabStop = False
        '
        'txtJet
        '
        Me.txtJet.Location = New System.Drawing.Point(92, 4)
        Me.txtJet.Name = "txtJet"
        Me.txtJet.Size = New System.Drawing.Size(416, 20)
        Me.txtJet.TabIndex = 1
        '
        'lblJet
        '
        Me.lblJet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJet.Location = New System.Drawing.Point(12, 8)
        Me.lblJet.Name = "lblJet"
        Me.lblJet.Size = New System.Drawing.Size(80, 16)
        Me.lblJet.TabIndex = 0
        Me.lblJet.Text = "Common Folder:"
        '
        'btnJET
        '
        Me.btnJET.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJET.Location = New System.Drawing.Point(512, 4)
        Me.btnJET.Name = "btnJET"
        Me.btnJET.Size = New System.Drawing.Size(22, 20)
        Me.btnJET.TabIndex = 2
        Me.btnJET.TabStop = False
        Me.btnJET.Text = "..."
        '
        'pnlJET
        '
        Me.pnlJET.Controls.Add(Me.lnkExplore)
        Me.pnlJET.Controls.Add(Me.btnJET)
        Me.pnlJET.Controls.Add(Me.lblJet)
        Me.pnlJET.Controls.Add(Me.txtJet)
        Me.pnlJET.Location = New System.Drawing.Point(8, 68)
        Me.pnlJET.Name = "pnlJET"
        Me.pnlJET.Size = New System.Drawing.Size(548, 46)
        Me.pnlJET.TabIndex = 4
        '
        'lnkExplore
        '
        Me.lnkExplore.AutoSize = True
        Me.lnkExplore.Location = New System.Drawing.Point(466, 27)
        Me.lnkExplore.Name = "lnkExplore"
        Me.lnkExplore.Size = New System.Drawing.Size(42, 13)
        Me.lnkExplore.TabIndex = 3
        Me.lnkExplore.TabStop = True
        Me.lnkExplore.Text = "Explore"
        Me.lnkExplore.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(562, 450)
        Me.Controls.Add(Me.pnlJET)
        Me.Controls.Add(Me.txtProvider)
        Me.Controls.Add(Me.txtVersion)
        Me.Controls.Add(Me.lblProvider)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.btnRun)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RenbeTix Payroll Utility"
        Me.MainTabs.ResumeLayout(False)
        Me.tabProgram.ResumeLayout(False)
        Me.grpLastFour.ResumeLayout(False)
        Me.tabCompany.ResumeLayout(False)
        Me.tabCompany.PerformLayout()
        Me.pnlJET.ResumeLayout(False)
        Me.pnlJET.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents tabProgram As System.Windows.Forms.TabPage
    Friend WithEvents tabCompany As System.Windows.Forms.TabPage
    Friend WithEvents grpLastFour As System.Windows.Forms.GroupBox
    Friend WithEvents btnLastFour As System.Windows.Forms.Button
    Friend WithEvents lblLastFour As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents btnJET As System.Windows.Forms.Button
    Friend WithEvents txtJet As System.Windows.Forms.TextBox
    Friend WithEvents lblJet As System.Windows.Forms.Label
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents lblProvider As System.Windows.Forms.Label
    Friend WithEvents txtProvider As System.Windows.Forms.TextBox
    Friend WithEvents pnlJET As System.Windows.Forms.Panel
    Friend WithEvents lstCo As System.Windows.Forms.ListBox
    Friend WithEvents btnCoDelete As System.Windows.Forms.Button
    Friend WithEvents btnCoRemove As System.Windows.Forms.Button
    Friend WithEvents btnCoBackup As System.Windows.Forms.Button
    Friend WithEvents lblCoCount As System.Windows.Forms.Label
    Friend WithEvents prg As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents lnkExplore As System.Windows.Forms.LinkLabel
    Friend WithEvents chkIncludeArchived As System.Windows.Forms.CheckBox
    Friend WithEvents btnRepair As System.Windows.Forms.Button

End Class
End Namespace
