Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxPD_Register_Setup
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
        Me.grp = New System.Windows.Forms.GroupBox
        Me.chkIncludeDDAccount = New System.Windows.Forms.CheckBox
        Me.pnl = New System.Windows.Forms.Panel
        Me.grpSort = New System.Windows.Forms.GroupBox
        Me.rdoSortType = New System.Windows.Forms.RadioButton
        Me.rdoSortPayee = New System.Windows.Forms.RadioButton
        Me.rdoSortDate = New System.Windows.Forms.RadioButton
        Me.rdoSortCheckNumber = New System.Windows.Forms.RadioButton
        Me.chkIncludeCleared = New System.Windows.Forms.CheckBox
        Me.chkShowDialog = New System.Windows.Forms.CheckBox
        Me.lblData = New System.Windows.Forms.Label
        Me.tre = New System.Windows.Forms.TreeView
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblAccounts = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.CheckedListBox
        Me.grp.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.grpSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chkIncludeDDAccount)
        Me.grp.Controls.Add(Me.pnl)
        Me.grp.Controls.Add(Me.chkIncludeCleared)
        Me.grp.Controls.Add(Me.chkShowDialog)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(20, 173)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(276, 248)
        Me.grp.TabIndex = 2
        Me.grp.TabStop = False
        Me.grp.Text = "Options"
        '
        'chkIncludeDDAccount
        '
        Me.chkIncludeDDAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeDDAccount.Location = New System.Drawing.Point(16, 44)
        Me.chkIncludeDDAccount.Name = "chkIncludeDDAccount"
        Me.chkIncludeDDAccount.Size = New System.Drawing.Size(236, 16)
        Me.chkIncludeDDAccount.TabIndex = 1
        Me.chkIncludeDDAccount.Text = "Include direct deposit account numbers."
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.grpSort)
        Me.pnl.Location = New System.Drawing.Point(8, 88)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(256, 128)
        Me.pnl.TabIndex = 3
        '
        'grpSort
        '
        Me.grpSort.Controls.Add(Me.rdoSortType)
        Me.grpSort.Controls.Add(Me.rdoSortPayee)
        Me.grpSort.Controls.Add(Me.rdoSortDate)
        Me.grpSort.Controls.Add(Me.rdoSortCheckNumber)
        Me.grpSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSort.Location = New System.Drawing.Point(8, 8)
        Me.grpSort.Name = "grpSort"
        Me.grpSort.Size = New System.Drawing.Size(244, 112)
        Me.grpSort.TabIndex = 0
        Me.grpSort.TabStop = False
        Me.grpSort.Text = "Sort Option"
        '
        'rdoSortType
        '
        Me.rdoSortType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortType.Location = New System.Drawing.Point(20, 84)
        Me.rdoSortType.Name = "rdoSortType"
        Me.rdoSortType.Size = New System.Drawing.Size(180, 16)
        Me.rdoSortType.TabIndex = 3
        Me.rdoSortType.Text = "Sort by payment type."
        '
        'rdoSortPayee
        '
        Me.rdoSortPayee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortPayee.Location = New System.Drawing.Point(20, 64)
        Me.rdoSortPayee.Name = "rdoSortPayee"
        Me.rdoSortPayee.Size = New System.Drawing.Size(180, 16)
        Me.rdoSortPayee.TabIndex = 2
        Me.rdoSortPayee.Text = "Sort by payee."
        '
        'rdoSortDate
        '
        Me.rdoSortDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortDate.Location = New System.Drawing.Point(20, 44)
        Me.rdoSortDate.Name = "rdoSortDate"
        Me.rdoSortDate.Size = New System.Drawing.Size(180, 16)
        Me.rdoSortDate.TabIndex = 1
        Me.rdoSortDate.Text = "Sort by date."
        '
        'rdoSortCheckNumber
        '
        Me.rdoSortCheckNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSortCheckNumber.Location = New System.Drawing.Point(20, 24)
        Me.rdoSortCheckNumber.Name = "rdoSortCheckNumber"
        Me.rdoSortCheckNumber.Size = New System.Drawing.Size(180, 16)
        Me.rdoSortCheckNumber.TabIndex = 0
        Me.rdoSortCheckNumber.Text = "Sort by check number."
        '
        'chkIncludeCleared
        '
        Me.chkIncludeCleared.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeCleared.Location = New System.Drawing.Point(16, 24)
        Me.chkIncludeCleared.Name = "chkIncludeCleared"
        Me.chkIncludeCleared.Size = New System.Drawing.Size(236, 16)
        Me.chkIncludeCleared.TabIndex = 0
        Me.chkIncludeCleared.Text = "Include the cleared status in the report."
        '
        'chkShowDialog
        '
        Me.chkShowDialog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowDialog.Location = New System.Drawing.Point(16, 64)
        Me.chkShowDialog.Name = "chkShowDialog"
        Me.chkShowDialog.Size = New System.Drawing.Size(236, 16)
        Me.chkShowDialog.TabIndex = 2
        Me.chkShowDialog.Text = "Always show the reconciliation dialog."
        '
        'lblData
        '
        Me.lblData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblData.Location = New System.Drawing.Point(320, 17)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(272, 16)
        Me.lblData.TabIndex = 3
        Me.lblData.Text = "Data to Include in the Report:"
        '
        'tre
        '
        Me.tre.CheckBoxes = True
        Me.tre.Location = New System.Drawing.Point(316, 33)
        Me.tre.Name = "tre"
        Me.tre.Size = New System.Drawing.Size(332, 344)
        Me.tre.TabIndex = 4
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(552, 397)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(448, 397)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(344, 397)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'lblAccounts
        '
        Me.lblAccounts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccounts.Location = New System.Drawing.Point(24, 17)
        Me.lblAccounts.Name = "lblAccounts"
        Me.lblAccounts.Size = New System.Drawing.Size(272, 16)
        Me.lblAccounts.TabIndex = 0
        Me.lblAccounts.Text = "Accounts to Include in the Report:"
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(20, 33)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(276, 124)
        Me.lst.TabIndex = 1
        '
        'frmRxPD_Register_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 437)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.tre)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblAccounts)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxPD_Register_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Check Register Report Setup"
        Me.grp.ResumeLayout(False)
        Me.pnl.ResumeLayout(False)
        Me.grpSort.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncludeDDAccount As System.Windows.Forms.CheckBox
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents grpSort As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSortType As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSortPayee As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSortDate As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSortCheckNumber As System.Windows.Forms.RadioButton
    Friend WithEvents chkIncludeCleared As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowDialog As System.Windows.Forms.CheckBox
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents tre As System.Windows.Forms.TreeView
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblAccounts As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
End Class
End Namespace
