Imports RenbeTix.Support

Namespace RenbeTix
Partial Class frmRxRcSel
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        '   Clean up any resources being used.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblNames = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.ListBox
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.chkArchive = New System.Windows.Forms.CheckBox
        Me.lnkSelect = New System.Windows.Forms.LinkLabel
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.lblSelected = New System.Windows.Forms.Label
        Me.txtSelected = New System.Windows.Forms.TextBox
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnPost = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblNames
        '
        Me.lblNames.Location = New System.Drawing.Point(12, 12)
        Me.lblNames.Name = "lblNames"
        Me.lblNames.Size = New System.Drawing.Size(252, 16)
        Me.lblNames.TabIndex = 0
        Me.lblNames.Text = "Recipients"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(12, 32)
        Me.lst.Name = "lst"
        Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst.Size = New System.Drawing.Size(252, 316)
        Me.lst.TabIndex = 1
        '
        'chkInactive
        '
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInactive.Location = New System.Drawing.Point(12, 356)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(204, 16)
        Me.chkInactive.TabIndex = 2
        Me.chkInactive.Text = "Include inactive recipients"
        '
        'chkArchive
        '
        Me.chkArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkArchive.Location = New System.Drawing.Point(12, 376)
        Me.chkArchive.Name = "chkArchive"
        Me.chkArchive.Size = New System.Drawing.Size(204, 16)
        Me.chkArchive.TabIndex = 3
        Me.chkArchive.Text = "Include archived recipients"
        '
        'lnkSelect
        '
        Me.lnkSelect.Location = New System.Drawing.Point(224, 356)
        Me.lnkSelect.Name = "lnkSelect"
        Me.lnkSelect.Size = New System.Drawing.Size(40, 16)
        Me.lnkSelect.TabIndex = 4
        Me.lnkSelect.TabStop = True
        Me.lnkSelect.Text = "Select"
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(12, 400)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(40, 16)
        Me.lblTotal.TabIndex = 5
        Me.lblTotal.Text = "Total"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(56, 398)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(48, 20)
        Me.txtTotal.TabIndex = 6
        Me.txtTotal.TabStop = False
        '
        'lblSelected
        '
        Me.lblSelected.Location = New System.Drawing.Point(124, 400)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(56, 16)
        Me.lblSelected.TabIndex = 7
        Me.lblSelected.Text = "Selected"
        '
        'txtSelected
        '
        Me.txtSelected.Location = New System.Drawing.Point(184, 398)
        Me.txtSelected.Name = "txtSelected"
        Me.txtSelected.ReadOnly = True
        Me.txtSelected.Size = New System.Drawing.Size(48, 20)
        Me.txtSelected.TabIndex = 8
        Me.txtSelected.TabStop = False
        '
        'lblPeriod
        '
        Me.lblPeriod.Location = New System.Drawing.Point(280, 332)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(200, 16)
        Me.lblPeriod.TabIndex = 9
        '
        'btnDisplay
        '
        Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDisplay.Location = New System.Drawing.Point(280, 32)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnDisplay.TabIndex = 10
        Me.btnDisplay.Text = "Display"
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(280, 62)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 11
        Me.btnPrint.Text = "Print"
        '
        'btnPost
        '
        Me.btnPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPost.Location = New System.Drawing.Point(280, 92)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(96, 24)
        Me.btnPost.TabIndex = 12
        Me.btnPost.Text = "Post"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(280, 152)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(280, 182)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 14
        Me.btnHelp.Text = "Help"
        '
        'frmRxRcSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(392, 428)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPost)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.txtSelected)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lnkSelect)
        Me.Controls.Add(Me.chkArchive)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.lblNames)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRxRcSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Recipients"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


#Region " Class-Level Declarations "

    ' //  Resource component returned by the windows designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblNames As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents chkArchive As System.Windows.Forms.CheckBox
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents txtSelected As System.Windows.Forms.TextBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button

#End Region


End Class
End Namespace
