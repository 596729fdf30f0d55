Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class W2SelectionForm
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
        Me.SelectLink = New System.Windows.Forms.LinkLabel
        Me.EmployeeList = New System.Windows.Forms.ListBox
        Me.btnEFile = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.btnPost = New System.Windows.Forms.Button
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblSelected = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.txtSelected = New System.Windows.Forms.TextBox
        Me.lnkSetup = New System.Windows.Forms.LinkLabel
        Me.lnkPrintingOptions = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'SelectLink
        '
        Me.SelectLink.AutoSize = True
        Me.SelectLink.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SelectLink.Location = New System.Drawing.Point(265, 416)
        Me.SelectLink.Name = "lnk"
        Me.SelectLink.Size = New System.Drawing.Size(37, 13)
        Me.SelectLink.TabIndex = 1
        Me.SelectLink.TabStop = True
        Me.SelectLink.Text = "Select"
        '
        'EmployeeList
        '
        Me.EmployeeList.Location = New System.Drawing.Point(18, 16)
        Me.EmployeeList.Name = "lst"
        Me.EmployeeList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.EmployeeList.Size = New System.Drawing.Size(284, 394)
        Me.EmployeeList.TabIndex = 0
        Me.EmployeeList.Tag = ""
        '
        'btnEFile
        '
        Me.btnEFile.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEFile.Location = New System.Drawing.Point(320, 106)
        Me.btnEFile.Name = "btnEFile"
        Me.btnEFile.Size = New System.Drawing.Size(96, 24)
        Me.btnEFile.TabIndex = 11
        Me.btnEFile.Text = "Electronic Filing..."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(320, 166)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(320, 136)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(320, 46)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 9
        Me.btnPrint.Text = "Print"
        '
        'btnDisplay
        '
        Me.btnDisplay.Enabled = False
        Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDisplay.Location = New System.Drawing.Point(320, 16)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnDisplay.TabIndex = 8
        Me.btnDisplay.Text = "Display"
        '
        'btnPost
        '
        Me.btnPost.Enabled = False
        Me.btnPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPost.Location = New System.Drawing.Point(320, 76)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(96, 24)
        Me.btnPost.TabIndex = 10
        Me.btnPost.Text = "Post"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(16, 416)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(88, 13)
        Me.lblTotal.TabIndex = 2
        Me.lblTotal.Text = "Total Forms W-2:"
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(154, 416)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(52, 13)
        Me.lblSelected.TabIndex = 4
        Me.lblSelected.Text = "Selected:"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(110, 413)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(38, 20)
        Me.txtTotal.TabIndex = 3
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSelected
        '
        Me.txtSelected.Location = New System.Drawing.Point(212, 413)
        Me.txtSelected.Name = "txtSelected"
        Me.txtSelected.ReadOnly = True
        Me.txtSelected.Size = New System.Drawing.Size(38, 20)
        Me.txtSelected.TabIndex = 5
        Me.txtSelected.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lnkSetup
        '
        Me.lnkSetup.AutoSize = True
        Me.lnkSetup.Enabled = False
        Me.lnkSetup.Location = New System.Drawing.Point(326, 223)
        Me.lnkSetup.Name = "lnkSetup"
        Me.lnkSetup.Size = New System.Drawing.Size(83, 13)
        Me.lnkSetup.TabIndex = 15
        Me.lnkSetup.TabStop = True
        Me.lnkSetup.Text = "Individual Setup"
        '
        'lnkPrintingOptions
        '
        Me.lnkPrintingOptions.AutoSize = True
        Me.lnkPrintingOptions.Location = New System.Drawing.Point(327, 247)
        Me.lnkPrintingOptions.Name = "lnkPrintingOptions"
        Me.lnkPrintingOptions.Size = New System.Drawing.Size(81, 13)
        Me.lnkPrintingOptions.TabIndex = 16
        Me.lnkPrintingOptions.TabStop = True
        Me.lnkPrintingOptions.Text = "Printing Options"
        '
        'W2SelectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 449)
        Me.Controls.Add(Me.lnkPrintingOptions)
        Me.Controls.Add(Me.lnkSetup)
        Me.Controls.Add(Me.txtSelected)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnPost)
        Me.Controls.Add(Me.btnEFile)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.SelectLink)
        Me.Controls.Add(Me.EmployeeList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_W2_Sel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form W-2 Wage and Tax Statement"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SelectLink As System.Windows.Forms.LinkLabel
    Friend WithEvents EmployeeList As System.Windows.Forms.ListBox
    Friend WithEvents btnEFile As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtSelected As System.Windows.Forms.TextBox
    Friend WithEvents lnkSetup As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkPrintingOptions As System.Windows.Forms.LinkLabel
End Class
End Namespace
