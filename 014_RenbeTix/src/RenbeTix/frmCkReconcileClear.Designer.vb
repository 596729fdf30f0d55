Namespace RenbeTix
Partial Class frmCkReconcileClear
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
	Friend WithEvents RegisterList As System.Windows.Forms.ListView
	Friend WithEvents colCleared As System.Windows.Forms.ColumnHeader
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents colNumber As System.Windows.Forms.ColumnHeader
	Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
	Friend WithEvents colPayee As System.Windows.Forms.ColumnHeader
	Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
	Friend WithEvents colType As System.Windows.Forms.ColumnHeader
	Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
	Friend WithEvents lblCleared As System.Windows.Forms.Label
	Friend WithEvents txtEnding As System.Windows.Forms.TextBox
	Friend WithEvents lblEnding As System.Windows.Forms.Label
	Friend WithEvents lblDifference As System.Windows.Forms.Label
	Friend WithEvents colId As System.Windows.Forms.ColumnHeader
	Friend WithEvents colSource As System.Windows.Forms.ColumnHeader
	Friend WithEvents txtCleared As System.Windows.Forms.TextBox
	Friend WithEvents txtDifference As System.Windows.Forms.TextBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.RegisterList = New System.Windows.Forms.ListView
        Me.colCleared = New System.Windows.Forms.ColumnHeader
        Me.colNumber = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.colPayee = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.colSource = New System.Windows.Forms.ColumnHeader
        Me.colId = New System.Windows.Forms.ColumnHeader
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpSummary = New System.Windows.Forms.GroupBox
        Me.txtDifference = New System.Windows.Forms.TextBox
        Me.lblDifference = New System.Windows.Forms.Label
        Me.txtEnding = New System.Windows.Forms.TextBox
        Me.lblEnding = New System.Windows.Forms.Label
        Me.txtCleared = New System.Windows.Forms.TextBox
        Me.lblCleared = New System.Windows.Forms.Label
        Me.grpSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'RegisterList
        '
        Me.RegisterList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RegisterList.CheckBoxes = True
        Me.RegisterList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCleared, Me.colNumber, Me.colDate, Me.colPayee, Me.colAmount, Me.colType, Me.colSource, Me.colId})
        Me.RegisterList.Location = New System.Drawing.Point(14, 20)
        Me.RegisterList.Name = "RegisterList"
        Me.RegisterList.Size = New System.Drawing.Size(608, 382)
        Me.RegisterList.TabIndex = 0
        Me.RegisterList.UseCompatibleStateImageBehavior = False
        Me.RegisterList.View = System.Windows.Forms.View.Details
        '
        'colCleared
        '
        Me.colCleared.Text = "Cleared"
        Me.colCleared.Width = 55
        '
        'colNumber
        '
        Me.colNumber.Text = "Number"
        Me.colNumber.Width = 90
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 70
        '
        'colPayee
        '
        Me.colPayee.Text = "Payee"
        Me.colPayee.Width = 180
        '
        'colAmount
        '
        Me.colAmount.Text = "Amount"
        Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAmount.Width = 80
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 110
        '
        'colSource
        '
        Me.colSource.Width = 0
        '
        'colId
        '
        Me.colId.Text = "Id"
        Me.colId.Width = 0
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(634, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(634, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(634, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'grpSummary
        '
        Me.grpSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpSummary.Controls.Add(Me.txtDifference)
        Me.grpSummary.Controls.Add(Me.lblDifference)
        Me.grpSummary.Controls.Add(Me.txtEnding)
        Me.grpSummary.Controls.Add(Me.lblEnding)
        Me.grpSummary.Controls.Add(Me.txtCleared)
        Me.grpSummary.Controls.Add(Me.lblCleared)
        Me.grpSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSummary.Location = New System.Drawing.Point(14, 408)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(608, 60)
        Me.grpSummary.TabIndex = 1
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "Summary"
        '
        'txtDifference
        '
        Me.txtDifference.Location = New System.Drawing.Point(508, 24)
        Me.txtDifference.Name = "txtDifference"
        Me.txtDifference.ReadOnly = True
        Me.txtDifference.Size = New System.Drawing.Size(72, 20)
        Me.txtDifference.TabIndex = 5
        Me.txtDifference.TabStop = False
        '
        'lblDifference
        '
        Me.lblDifference.Location = New System.Drawing.Point(436, 28)
        Me.lblDifference.Name = "lblDifference"
        Me.lblDifference.Size = New System.Drawing.Size(68, 16)
        Me.lblDifference.TabIndex = 4
        Me.lblDifference.Text = "Difference:"
        '
        'txtEnding
        '
        Me.txtEnding.Location = New System.Drawing.Point(116, 24)
        Me.txtEnding.Name = "txtEnding"
        Me.txtEnding.ReadOnly = True
        Me.txtEnding.Size = New System.Drawing.Size(72, 20)
        Me.txtEnding.TabIndex = 1
        Me.txtEnding.TabStop = False
        '
        'lblEnding
        '
        Me.lblEnding.Location = New System.Drawing.Point(20, 28)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(92, 16)
        Me.lblEnding.TabIndex = 0
        Me.lblEnding.Text = "Ending Balance:"
        '
        'txtCleared
        '
        Me.txtCleared.Location = New System.Drawing.Point(320, 24)
        Me.txtCleared.Name = "txtCleared"
        Me.txtCleared.ReadOnly = True
        Me.txtCleared.Size = New System.Drawing.Size(72, 20)
        Me.txtCleared.TabIndex = 3
        Me.txtCleared.TabStop = False
        '
        'lblCleared
        '
        Me.lblCleared.Location = New System.Drawing.Point(224, 28)
        Me.lblCleared.Name = "lblCleared"
        Me.lblCleared.Size = New System.Drawing.Size(92, 16)
        Me.lblCleared.TabIndex = 2
        Me.lblCleared.Text = "Cleared Balance:"
        '
        'frmCkReconcileClear
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(740, 480)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.RegisterList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkReconcileClear"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Reconcile Checking Account: "
        Me.grpSummary.ResumeLayout(False)
        Me.grpSummary.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
