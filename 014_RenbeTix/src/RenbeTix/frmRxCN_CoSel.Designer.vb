Namespace RenbeTix
Partial Class frmRxCN_CoSel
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

  Friend WithEvents lblPrimary As System.Windows.Forms.Label
  Friend WithEvents txtPrimary As System.Windows.Forms.TextBox
  Friend WithEvents CompanyList As System.Windows.Forms.CheckedListBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents SelectAllLink As System.Windows.Forms.LinkLabel
  Friend WithEvents lblCompanies As System.Windows.Forms.Label
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lblPrimary = New System.Windows.Forms.Label()
    Me.txtPrimary = New System.Windows.Forms.TextBox()
    Me.CompanyList = New System.Windows.Forms.CheckedListBox()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.btnHelp = New System.Windows.Forms.Button()
    Me.SelectAllLink = New System.Windows.Forms.LinkLabel()
    Me.lblCompanies = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'lblPrimary
    '
    Me.lblPrimary.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPrimary.Location = New System.Drawing.Point(20, 24)
    Me.lblPrimary.Name = "lblPrimary"
    Me.lblPrimary.Size = New System.Drawing.Size(92, 16)
    Me.lblPrimary.TabIndex = 0
    Me.lblPrimary.Text = "Primary Company:"
    '
    'txtPrimary
    '
    Me.txtPrimary.Location = New System.Drawing.Point(116, 20)
    Me.txtPrimary.Name = "txtPrimary"
    Me.txtPrimary.ReadOnly = True
    Me.txtPrimary.Size = New System.Drawing.Size(288, 20)
    Me.txtPrimary.TabIndex = 1
    Me.txtPrimary.TabStop = False
    '
    'CompanyList
    '
    Me.CompanyList.CheckOnClick = True
    Me.CompanyList.Location = New System.Drawing.Point(20, 76)
    Me.CompanyList.Name = "lst"
    Me.CompanyList.Size = New System.Drawing.Size(384, 274)
    Me.CompanyList.TabIndex = 3
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(428, 20)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 5
    Me.btnOK.Text = "OK"
    '
    'btnClose
    '
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClose.Location = New System.Drawing.Point(428, 52)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(96, 24)
    Me.btnClose.TabIndex = 6
    Me.btnClose.Text = "Close"
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(428, 84)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 7
    Me.btnHelp.Text = "Help"
    '
    'SelectAllLink
    '
    Me.SelectAllLink.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.SelectAllLink.Location = New System.Drawing.Point(348, 356)
    Me.SelectAllLink.Name = "lnk"
    Me.SelectAllLink.Size = New System.Drawing.Size(52, 16)
    Me.SelectAllLink.TabIndex = 4
    Me.SelectAllLink.TabStop = True
    Me.SelectAllLink.Text = "Select All"
    '
    'lblCompanies
    '
    Me.lblCompanies.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCompanies.Location = New System.Drawing.Point(24, 60)
    Me.lblCompanies.Name = "lblCompanies"
    Me.lblCompanies.Size = New System.Drawing.Size(316, 16)
    Me.lblCompanies.TabIndex = 2
    Me.lblCompanies.Text = "Additional Companies to Be Included in the Report:"
    '
    'frmRxCN_CoSel
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(546, 392)
    Me.Controls.Add(Me.lblCompanies)
    Me.Controls.Add(Me.SelectAllLink)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.CompanyList)
    Me.Controls.Add(Me.txtPrimary)
    Me.Controls.Add(Me.lblPrimary)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRxCN_CoSel"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
End Namespace
