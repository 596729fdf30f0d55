Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainStartWizard
    Inherits System.Windows.Forms.Form

	Friend WithEvents WizardTabs As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage2 As System.Windows.Forms.TabPage

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
	Friend WithEvents pic As System.Windows.Forms.PictureBox
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents lblCommonFolder_Heading As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblCommonFolder_Info As System.Windows.Forms.Label
    Friend WithEvents lnkCommonFolder As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCommonFolder_ As System.Windows.Forms.Label
    Friend WithEvents lblJETCommonFolder_Verbiage As System.Windows.Forms.Label
    Friend WithEvents pnlJETCommonFolder As System.Windows.Forms.Panel
    Friend WithEvents txtJETCommonFolder As System.Windows.Forms.TextBox
    Friend WithEvents pnlJETMakeDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblJETMakeDatabase_Heading As System.Windows.Forms.Label
    Friend WithEvents lblJETMakeDatabase_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblJETMakeDatabase_ClickNext As System.Windows.Forms.Label
    Friend WithEvents rdoJETMakeDatabase_UseExisting As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJETMakeDatabase_Delete As System.Windows.Forms.RadioButton
    Friend WithEvents prgJETMakeDatabase As System.Windows.Forms.ProgressBar

	'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainStartWizard))
        Me.pic = New System.Windows.Forms.PictureBox()
        Me.pnlJETCommonFolder = New System.Windows.Forms.Panel()
        Me.txtJETCommonFolder = New System.Windows.Forms.TextBox()
        Me.lblCommonFolder_ = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.lblCommonFolder_Info = New System.Windows.Forms.Label()
        Me.lnkCommonFolder = New System.Windows.Forms.LinkLabel()
        Me.lblJETCommonFolder_Verbiage = New System.Windows.Forms.Label()
        Me.lblCommonFolder_Heading = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.pnlJETMakeDatabase = New System.Windows.Forms.Panel()
        Me.rdoJETMakeDatabase_Delete = New System.Windows.Forms.RadioButton()
        Me.rdoJETMakeDatabase_UseExisting = New System.Windows.Forms.RadioButton()
        Me.lblJETMakeDatabase_ClickNext = New System.Windows.Forms.Label()
        Me.lblJETMakeDatabase_Verbiage = New System.Windows.Forms.Label()
        Me.lblJETMakeDatabase_Heading = New System.Windows.Forms.Label()
        Me.prgJETMakeDatabase = New System.Windows.Forms.ProgressBar()
        Me.WizardTabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlJETCommonFolder.SuspendLayout()
        Me.pnlJETMakeDatabase.SuspendLayout()
        Me.WizardTabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.LightBlue
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
        Me.pic.Location = New System.Drawing.Point(20, 16)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(490, 70)
        Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic.TabIndex = 12
        Me.pic.TabStop = False
        '
        'pnlJETCommonFolder
        '
        Me.pnlJETCommonFolder.Controls.Add(Me.txtJETCommonFolder)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblCommonFolder_)
        Me.pnlJETCommonFolder.Controls.Add(Me.btnBrowse)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblCommonFolder_Info)
        Me.pnlJETCommonFolder.Controls.Add(Me.lnkCommonFolder)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblJETCommonFolder_Verbiage)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblCommonFolder_Heading)
        Me.pnlJETCommonFolder.Location = New System.Drawing.Point(6, 7)
        Me.pnlJETCommonFolder.Name = "pnlJETCommonFolder"
        Me.pnlJETCommonFolder.Size = New System.Drawing.Size(494, 236)
        Me.pnlJETCommonFolder.TabIndex = 20
        Me.pnlJETCommonFolder.Visible = False
        '
        'txtJETCommonFolder
        '
        Me.txtJETCommonFolder.Location = New System.Drawing.Point(143, 203)
        Me.txtJETCommonFolder.Name = "txtJETCommonFolder"
        Me.txtJETCommonFolder.Size = New System.Drawing.Size(318, 20)
        Me.txtJETCommonFolder.TabIndex = 18
        '
        'lblCommonFolder_
        '
        Me.lblCommonFolder_.Location = New System.Drawing.Point(17, 207)
        Me.lblCommonFolder_.Name = "lblCommonFolder_"
        Me.lblCommonFolder_.Size = New System.Drawing.Size(132, 16)
        Me.lblCommonFolder_.TabIndex = 17
        Me.lblCommonFolder_.Text = "Folder for Common Data:"
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowse.Location = New System.Drawing.Point(465, 203)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(23, 20)
        Me.btnBrowse.TabIndex = 16
        Me.btnBrowse.Text = "..."
        '
        'lblCommonFolder_Info
        '
        Me.lblCommonFolder_Info.Location = New System.Drawing.Point(17, 183)
        Me.lblCommonFolder_Info.Name = "lblCommonFolder_Info"
        Me.lblCommonFolder_Info.Size = New System.Drawing.Size(112, 16)
        Me.lblCommonFolder_Info.TabIndex = 13
        Me.lblCommonFolder_Info.Text = "For more information:"
        '
        'lnkCommonFolder
        '
        Me.lnkCommonFolder.Location = New System.Drawing.Point(140, 183)
        Me.lnkCommonFolder.Name = "lnkCommonFolder"
        Me.lnkCommonFolder.Size = New System.Drawing.Size(60, 16)
        Me.lnkCommonFolder.TabIndex = 12
        Me.lnkCommonFolder.TabStop = True
        Me.lnkCommonFolder.Text = "Click Here"
        '
        'lblJETCommonFolder_Verbiage
        '
        Me.lblJETCommonFolder_Verbiage.Location = New System.Drawing.Point(16, 40)
        Me.lblJETCommonFolder_Verbiage.Name = "lblJETCommonFolder_Verbiage"
        Me.lblJETCommonFolder_Verbiage.Size = New System.Drawing.Size(460, 135)
        Me.lblJETCommonFolder_Verbiage.TabIndex = 10
        '
        'lblCommonFolder_Heading
        '
        Me.lblCommonFolder_Heading.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommonFolder_Heading.Location = New System.Drawing.Point(12, 8)
        Me.lblCommonFolder_Heading.Name = "lblCommonFolder_Heading"
        Me.lblCommonFolder_Heading.Size = New System.Drawing.Size(464, 28)
        Me.lblCommonFolder_Heading.TabIndex = 7
        Me.lblCommonFolder_Heading.Text = "Folder for Common Data"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(210, 344)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "&Close"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(418, 344)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 17
        Me.btnNext.Text = "&Next"
        '
        'btnPrevious
        '
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(314, 344)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
        Me.btnPrevious.TabIndex = 16
        Me.btnPrevious.Text = "&Previous"
        '
        'pnlJETMakeDatabase
        '
        Me.pnlJETMakeDatabase.Controls.Add(Me.rdoJETMakeDatabase_Delete)
        Me.pnlJETMakeDatabase.Controls.Add(Me.rdoJETMakeDatabase_UseExisting)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblJETMakeDatabase_ClickNext)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblJETMakeDatabase_Verbiage)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblJETMakeDatabase_Heading)
        Me.pnlJETMakeDatabase.Controls.Add(Me.prgJETMakeDatabase)
        Me.pnlJETMakeDatabase.Location = New System.Drawing.Point(6, 7)
        Me.pnlJETMakeDatabase.Name = "pnlJETMakeDatabase"
        Me.pnlJETMakeDatabase.Size = New System.Drawing.Size(506, 209)
        Me.pnlJETMakeDatabase.TabIndex = 22
        Me.pnlJETMakeDatabase.Visible = False
        '
        'rdoJETMakeDatabase_Delete
        '
        Me.rdoJETMakeDatabase_Delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETMakeDatabase_Delete.Location = New System.Drawing.Point(52, 128)
        Me.rdoJETMakeDatabase_Delete.Name = "rdoJETMakeDatabase_Delete"
        Me.rdoJETMakeDatabase_Delete.Size = New System.Drawing.Size(388, 16)
        Me.rdoJETMakeDatabase_Delete.TabIndex = 19
        Me.rdoJETMakeDatabase_Delete.Text = "Delete the existing database and create a new one."
        Me.rdoJETMakeDatabase_Delete.Visible = False
        '
        'rdoJETMakeDatabase_UseExisting
        '
        Me.rdoJETMakeDatabase_UseExisting.Checked = True
        Me.rdoJETMakeDatabase_UseExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETMakeDatabase_UseExisting.Location = New System.Drawing.Point(52, 108)
        Me.rdoJETMakeDatabase_UseExisting.Name = "rdoJETMakeDatabase_UseExisting"
        Me.rdoJETMakeDatabase_UseExisting.Size = New System.Drawing.Size(388, 16)
        Me.rdoJETMakeDatabase_UseExisting.TabIndex = 18
        Me.rdoJETMakeDatabase_UseExisting.TabStop = True
        Me.rdoJETMakeDatabase_UseExisting.Text = "Use the existing common database."
        Me.rdoJETMakeDatabase_UseExisting.Visible = False
        '
        'lblJETMakeDatabase_ClickNext
        '
        Me.lblJETMakeDatabase_ClickNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETMakeDatabase_ClickNext.Location = New System.Drawing.Point(264, 156)
        Me.lblJETMakeDatabase_ClickNext.Name = "lblJETMakeDatabase_ClickNext"
        Me.lblJETMakeDatabase_ClickNext.Size = New System.Drawing.Size(188, 16)
        Me.lblJETMakeDatabase_ClickNext.TabIndex = 17
        Me.lblJETMakeDatabase_ClickNext.Text = "Click the finish button to continue."
        Me.lblJETMakeDatabase_ClickNext.Visible = False
        '
        'lblJETMakeDatabase_Verbiage
        '
        Me.lblJETMakeDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETMakeDatabase_Verbiage.Location = New System.Drawing.Point(52, 52)
        Me.lblJETMakeDatabase_Verbiage.Name = "lblJETMakeDatabase_Verbiage"
        Me.lblJETMakeDatabase_Verbiage.Size = New System.Drawing.Size(392, 40)
        Me.lblJETMakeDatabase_Verbiage.TabIndex = 16
        '
        'lblJETMakeDatabase_Heading
        '
        Me.lblJETMakeDatabase_Heading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETMakeDatabase_Heading.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETMakeDatabase_Heading.Location = New System.Drawing.Point(12, 8)
        Me.lblJETMakeDatabase_Heading.Name = "lblJETMakeDatabase_Heading"
        Me.lblJETMakeDatabase_Heading.Size = New System.Drawing.Size(476, 28)
        Me.lblJETMakeDatabase_Heading.TabIndex = 15
        Me.lblJETMakeDatabase_Heading.Text = "Creating the Common Database"
        '
        'prgJETMakeDatabase
        '
        Me.prgJETMakeDatabase.Location = New System.Drawing.Point(52, 176)
        Me.prgJETMakeDatabase.Name = "prgJETMakeDatabase"
        Me.prgJETMakeDatabase.Size = New System.Drawing.Size(388, 16)
        Me.prgJETMakeDatabase.TabIndex = 10
        Me.prgJETMakeDatabase.Visible = False
        '
        'WizardTabs
        '
        Me.WizardTabs.Controls.Add(Me.TabPage1)
        Me.WizardTabs.Controls.Add(Me.TabPage2)
        Me.WizardTabs.Location = New System.Drawing.Point(16, 63)
        Me.WizardTabs.Name = "WizardTabs"
        Me.WizardTabs.SelectedIndex = 0
        Me.WizardTabs.Size = New System.Drawing.Size(511, 275)
        Me.WizardTabs.TabIndex = 25
        Me.WizardTabs.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pnlJETCommonFolder)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(503, 249)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pnlJETMakeDatabase)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(503, 249)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'frmMainStartWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(533, 381)
        Me.Controls.Add(Me.WizardTabs)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.pic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMainStartWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Getting Started Wizard"
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlJETCommonFolder.ResumeLayout(False)
        Me.pnlJETCommonFolder.PerformLayout()
        Me.pnlJETMakeDatabase.ResumeLayout(False)
        Me.WizardTabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
