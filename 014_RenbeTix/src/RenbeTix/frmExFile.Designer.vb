Namespace RenbeTix

    Partial Public Class frmExFile
        Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Friend WithEvents grpSep As System.Windows.Forms.GroupBox
        Friend WithEvents btnCreate As System.Windows.Forms.Button
        Friend WithEvents lblFile As System.Windows.Forms.Label
        Friend WithEvents txtFile As System.Windows.Forms.TextBox
        Friend WithEvents btnView As System.Windows.Forms.Button
        Friend WithEvents btnClose As System.Windows.Forms.Button
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        Friend WithEvents btnRun As System.Windows.Forms.Button
        Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
        Friend WithEvents btnRunBrowse As System.Windows.Forms.Button
        Friend WithEvents txtRun As System.Windows.Forms.TextBox
        Friend WithEvents lblRun As System.Windows.Forms.Label
        Friend WithEvents lblStarting As System.Windows.Forms.Label
        Friend WithEvents lblEnding As System.Windows.Forms.Label
        Friend WithEvents dtpEnd As RenbeTix.Controls.DatePicker
        Friend WithEvents dtpStart As RenbeTix.Controls.DatePicker
        Friend WithEvents lblCkAct As System.Windows.Forms.Label
        Friend WithEvents cboCkAct As System.Windows.Forms.ComboBox
        Friend WithEvents btnViewerBrowse As System.Windows.Forms.Button
        Friend WithEvents txtViewer As System.Windows.Forms.TextBox
        Friend WithEvents lblViewer As System.Windows.Forms.Label
        Friend WithEvents chkViewer As System.Windows.Forms.CheckBox
        Friend WithEvents btnBusiness_CheckData As System.Windows.Forms.Button
        Friend WithEvents txtBusiness_CheckData As System.Windows.Forms.TextBox
        Friend WithEvents chkBusiness_CheckData As System.Windows.Forms.CheckBox
        Friend WithEvents chkBusiness_GLData As System.Windows.Forms.CheckBox
        Friend WithEvents btnBusiness_GLData As System.Windows.Forms.Button
        Friend WithEvents lblBusiness_GLData As System.Windows.Forms.Label
        Friend WithEvents txtBusiness_GLData As System.Windows.Forms.TextBox
        Friend WithEvents lblBusiness_CheckData As System.Windows.Forms.Label
        Friend WithEvents pnlCkAccount As System.Windows.Forms.Panel
        Friend WithEvents pnlExportFile As System.Windows.Forms.Panel
        Friend WithEvents pnlBusinessFiles As System.Windows.Forms.Panel
        Friend WithEvents pnlRun As System.Windows.Forms.Panel
        Friend WithEvents pnlViewer As System.Windows.Forms.Panel
        Friend WithEvents grpCkNumbersMulti As System.Windows.Forms.GroupBox
        Friend WithEvents lblCkNumMulti As System.Windows.Forms.Label
        Friend WithEvents txtCkNumMulti As System.Windows.Forms.TextBox
        Friend WithEvents cboCkActMulti As System.Windows.Forms.ComboBox
        Friend WithEvents rdoCkNewMulti As System.Windows.Forms.RadioButton
        Friend WithEvents rdoCkToBePrintedMulti As System.Windows.Forms.RadioButton
        Friend WithEvents rdoCkExistingMulti As System.Windows.Forms.RadioButton
        Friend WithEvents grpCkNumbersSingle As System.Windows.Forms.GroupBox
        Friend WithEvents lblCkNumSingle As System.Windows.Forms.Label
        Friend WithEvents txtCkNumSingle As System.Windows.Forms.TextBox
        Friend WithEvents rdoCkNewSingle As System.Windows.Forms.RadioButton
        Friend WithEvents rdoCkToBePrintedSingle As System.Windows.Forms.RadioButton
        Friend WithEvents rdoCkExistingSingle As System.Windows.Forms.RadioButton
        Friend WithEvents grpItems As System.Windows.Forms.GroupBox
        Friend WithEvents rdoItemsNotExported As System.Windows.Forms.RadioButton
        Friend WithEvents rdoItemsAll As System.Windows.Forms.RadioButton

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.btnCreate = New System.Windows.Forms.Button
            Me.lblStarting = New System.Windows.Forms.Label
            Me.dtpEnd = New RenbeTix.Controls.DatePicker
            Me.lblEnding = New System.Windows.Forms.Label
            Me.dtpStart = New RenbeTix.Controls.DatePicker
            Me.lblFile = New System.Windows.Forms.Label
            Me.txtFile = New System.Windows.Forms.TextBox
            Me.btnView = New System.Windows.Forms.Button
            Me.btnClose = New System.Windows.Forms.Button
            Me.btnHelp = New System.Windows.Forms.Button
            Me.btnFileBrowse = New System.Windows.Forms.Button
            Me.btnRunBrowse = New System.Windows.Forms.Button
            Me.txtRun = New System.Windows.Forms.TextBox
            Me.lblRun = New System.Windows.Forms.Label
            Me.btnRun = New System.Windows.Forms.Button
            Me.rdoItemsNotExported = New System.Windows.Forms.RadioButton
            Me.rdoItemsAll = New System.Windows.Forms.RadioButton
            Me.grpItems = New System.Windows.Forms.GroupBox
            Me.lblCkAct = New System.Windows.Forms.Label
            Me.cboCkAct = New System.Windows.Forms.ComboBox
            Me.btnViewerBrowse = New System.Windows.Forms.Button
            Me.txtViewer = New System.Windows.Forms.TextBox
            Me.lblViewer = New System.Windows.Forms.Label
            Me.chkViewer = New System.Windows.Forms.CheckBox
            Me.grpCkNumbersMulti = New System.Windows.Forms.GroupBox
            Me.lblCkNumMulti = New System.Windows.Forms.Label
            Me.txtCkNumMulti = New System.Windows.Forms.TextBox
            Me.cboCkActMulti = New System.Windows.Forms.ComboBox
            Me.rdoCkNewMulti = New System.Windows.Forms.RadioButton
            Me.rdoCkToBePrintedMulti = New System.Windows.Forms.RadioButton
            Me.rdoCkExistingMulti = New System.Windows.Forms.RadioButton
            Me.pnlExportFile = New System.Windows.Forms.Panel
            Me.pnlBusinessFiles = New System.Windows.Forms.Panel
            Me.btnBusiness_GLData = New System.Windows.Forms.Button
            Me.lblBusiness_GLData = New System.Windows.Forms.Label
            Me.txtBusiness_GLData = New System.Windows.Forms.TextBox
            Me.chkBusiness_GLData = New System.Windows.Forms.CheckBox
            Me.chkBusiness_CheckData = New System.Windows.Forms.CheckBox
            Me.btnBusiness_CheckData = New System.Windows.Forms.Button
            Me.lblBusiness_CheckData = New System.Windows.Forms.Label
            Me.txtBusiness_CheckData = New System.Windows.Forms.TextBox
            Me.pnlCkAccount = New System.Windows.Forms.Panel
            Me.pnlRun = New System.Windows.Forms.Panel
            Me.grpSep = New System.Windows.Forms.GroupBox
            Me.pnlViewer = New System.Windows.Forms.Panel
            Me.grpCkNumbersSingle = New System.Windows.Forms.GroupBox
            Me.lblCkNumSingle = New System.Windows.Forms.Label
            Me.txtCkNumSingle = New System.Windows.Forms.TextBox
            Me.rdoCkNewSingle = New System.Windows.Forms.RadioButton
            Me.rdoCkToBePrintedSingle = New System.Windows.Forms.RadioButton
            Me.rdoCkExistingSingle = New System.Windows.Forms.RadioButton
            Me.grpItems.SuspendLayout()
            Me.grpCkNumbersMulti.SuspendLayout()
            Me.pnlExportFile.SuspendLayout()
            Me.pnlBusinessFiles.SuspendLayout()
            Me.pnlCkAccount.SuspendLayout()
            Me.pnlRun.SuspendLayout()
            Me.pnlViewer.SuspendLayout()
            Me.grpCkNumbersSingle.SuspendLayout()
            Me.SuspendLayout()
            '
            'btnCreate
            '
            Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnCreate.Location = New System.Drawing.Point(520, 16)
            Me.btnCreate.Name = "btnCreate"
            Me.btnCreate.Size = New System.Drawing.Size(96, 24)
            Me.btnCreate.TabIndex = 13
            Me.btnCreate.Text = "Create File"
            '
            'lblStarting
            '
            Me.lblStarting.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblStarting.Location = New System.Drawing.Point(20, 24)
            Me.lblStarting.Name = "lblStarting"
            Me.lblStarting.Size = New System.Drawing.Size(72, 16)
            Me.lblStarting.TabIndex = 0
            Me.lblStarting.Text = "Starting Date:"
            '
            'dtpEnd
            '
            Me.dtpEnd.Location = New System.Drawing.Point(96, 44)
            Me.dtpEnd.Name = "dtpEnd"
            Me.dtpEnd.Size = New System.Drawing.Size(104, 20)
            Me.dtpEnd.TabIndex = 3
            Me.dtpEnd.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
            '
            'lblEnding
            '
            Me.lblEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblEnding.Location = New System.Drawing.Point(20, 48)
            Me.lblEnding.Name = "lblEnding"
            Me.lblEnding.Size = New System.Drawing.Size(72, 16)
            Me.lblEnding.TabIndex = 2
            Me.lblEnding.Text = "Ending Date:"
            '
            'dtpStart
            '
            Me.dtpStart.Location = New System.Drawing.Point(96, 20)
            Me.dtpStart.Name = "dtpStart"
            Me.dtpStart.Size = New System.Drawing.Size(104, 20)
            Me.dtpStart.TabIndex = 1
            Me.dtpStart.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
            '
            'lblFile
            '
            Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblFile.Location = New System.Drawing.Point(4, 8)
            Me.lblFile.Name = "lblFile"
            Me.lblFile.Size = New System.Drawing.Size(72, 16)
            Me.lblFile.TabIndex = 0
            Me.lblFile.Text = "Export File:"
            '
            'txtFile
            '
            Me.txtFile.Location = New System.Drawing.Point(80, 4)
            Me.txtFile.Name = "txtFile"
            Me.txtFile.Size = New System.Drawing.Size(376, 20)
            Me.txtFile.TabIndex = 1
            '
            'btnView
            '
            Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnView.Location = New System.Drawing.Point(520, 48)
            Me.btnView.Name = "btnView"
            Me.btnView.Size = New System.Drawing.Size(96, 24)
            Me.btnView.TabIndex = 14
            Me.btnView.Text = "View File"
            '
            'btnClose
            '
            Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnClose.Location = New System.Drawing.Point(520, 78)
            Me.btnClose.Name = "btnClose"
            Me.btnClose.Size = New System.Drawing.Size(96, 24)
            Me.btnClose.TabIndex = 16
            Me.btnClose.Text = "Cancel"
            '
            'btnHelp
            '
            Me.btnHelp.CausesValidation = False
            Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnHelp.Location = New System.Drawing.Point(520, 110)
            Me.btnHelp.Name = "btnHelp"
            Me.btnHelp.Size = New System.Drawing.Size(96, 24)
            Me.btnHelp.TabIndex = 17
            Me.btnHelp.Text = "Help"
            '
            'btnFileBrowse
            '
            Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnFileBrowse.Location = New System.Drawing.Point(460, 4)
            Me.btnFileBrowse.Name = "btnFileBrowse"
            Me.btnFileBrowse.Size = New System.Drawing.Size(22, 20)
            Me.btnFileBrowse.TabIndex = 2
            Me.btnFileBrowse.TabStop = False
            Me.btnFileBrowse.Text = "..."
            '
            'btnRunBrowse
            '
            Me.btnRunBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnRunBrowse.Location = New System.Drawing.Point(460, 26)
            Me.btnRunBrowse.Name = "btnRunBrowse"
            Me.btnRunBrowse.Size = New System.Drawing.Size(22, 20)
            Me.btnRunBrowse.TabIndex = 2
            Me.btnRunBrowse.TabStop = False
            Me.btnRunBrowse.Text = "..."
            '
            'txtRun
            '
            Me.txtRun.Location = New System.Drawing.Point(80, 26)
            Me.txtRun.Name = "txtRun"
            Me.txtRun.Size = New System.Drawing.Size(376, 20)
            Me.txtRun.TabIndex = 1
            '
            'lblRun
            '
            Me.lblRun.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblRun.Location = New System.Drawing.Point(4, 30)
            Me.lblRun.Name = "lblRun"
            Me.lblRun.Size = New System.Drawing.Size(72, 16)
            Me.lblRun.TabIndex = 0
            Me.lblRun.Text = "Program:"
            '
            'btnRun
            '
            Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnRun.Location = New System.Drawing.Point(504, 24)
            Me.btnRun.Name = "btnRun"
            Me.btnRun.Size = New System.Drawing.Size(96, 24)
            Me.btnRun.TabIndex = 3
            Me.btnRun.Text = "Run Program"
            '
            'rdoItemsNotExported
            '
            Me.rdoItemsNotExported.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoItemsNotExported.Location = New System.Drawing.Point(20, 20)
            Me.rdoItemsNotExported.Name = "rdoItemsNotExported"
            Me.rdoItemsNotExported.Size = New System.Drawing.Size(344, 16)
            Me.rdoItemsNotExported.TabIndex = 0
            Me.rdoItemsNotExported.Text = "Include only items that have not already been exported."
            '
            'rdoItemsAll
            '
            Me.rdoItemsAll.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoItemsAll.Location = New System.Drawing.Point(20, 40)
            Me.rdoItemsAll.Name = "rdoItemsAll"
            Me.rdoItemsAll.Size = New System.Drawing.Size(344, 16)
            Me.rdoItemsAll.TabIndex = 1
            Me.rdoItemsAll.Text = "Include all active items."
            '
            'grpItems
            '
            Me.grpItems.Controls.Add(Me.rdoItemsAll)
            Me.grpItems.Controls.Add(Me.rdoItemsNotExported)
            Me.grpItems.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.grpItems.Location = New System.Drawing.Point(92, 216)
            Me.grpItems.Name = "grpItems"
            Me.grpItems.Size = New System.Drawing.Size(404, 68)
            Me.grpItems.TabIndex = 7
            Me.grpItems.TabStop = False
            Me.grpItems.Text = "Items to Be Included in Export"
            Me.grpItems.Visible = False
            '
            'lblCkAct
            '
            Me.lblCkAct.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblCkAct.Location = New System.Drawing.Point(8, 4)
            Me.lblCkAct.Name = "lblCkAct"
            Me.lblCkAct.Size = New System.Drawing.Size(216, 16)
            Me.lblCkAct.TabIndex = 0
            Me.lblCkAct.Text = "Include Items Paid From:"
            '
            'cboCkAct
            '
            Me.cboCkAct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cboCkAct.Location = New System.Drawing.Point(4, 20)
            Me.cboCkAct.Name = "cboCkAct"
            Me.cboCkAct.Size = New System.Drawing.Size(220, 21)
            Me.cboCkAct.TabIndex = 1
            '
            'btnViewerBrowse
            '
            Me.btnViewerBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnViewerBrowse.Location = New System.Drawing.Point(460, 4)
            Me.btnViewerBrowse.Name = "btnViewerBrowse"
            Me.btnViewerBrowse.Size = New System.Drawing.Size(22, 20)
            Me.btnViewerBrowse.TabIndex = 2
            Me.btnViewerBrowse.TabStop = False
            Me.btnViewerBrowse.Text = "..."
            '
            'txtViewer
            '
            Me.txtViewer.Location = New System.Drawing.Point(80, 4)
            Me.txtViewer.Name = "txtViewer"
            Me.txtViewer.Size = New System.Drawing.Size(376, 20)
            Me.txtViewer.TabIndex = 1
            '
            'lblViewer
            '
            Me.lblViewer.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblViewer.Location = New System.Drawing.Point(4, 8)
            Me.lblViewer.Name = "lblViewer"
            Me.lblViewer.Size = New System.Drawing.Size(72, 16)
            Me.lblViewer.TabIndex = 0
            Me.lblViewer.Text = "View with:"
            '
            'chkViewer
            '
            Me.chkViewer.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkViewer.Location = New System.Drawing.Point(504, 4)
            Me.chkViewer.Name = "chkViewer"
            Me.chkViewer.Size = New System.Drawing.Size(100, 16)
            Me.chkViewer.TabIndex = 3
            Me.chkViewer.Text = "Use quotes."
            '
            'grpCkNumbersMulti
            '
            Me.grpCkNumbersMulti.Controls.Add(Me.lblCkNumMulti)
            Me.grpCkNumbersMulti.Controls.Add(Me.txtCkNumMulti)
            Me.grpCkNumbersMulti.Controls.Add(Me.cboCkActMulti)
            Me.grpCkNumbersMulti.Controls.Add(Me.rdoCkNewMulti)
            Me.grpCkNumbersMulti.Controls.Add(Me.rdoCkToBePrintedMulti)
            Me.grpCkNumbersMulti.Controls.Add(Me.rdoCkExistingMulti)
            Me.grpCkNumbersMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.grpCkNumbersMulti.Location = New System.Drawing.Point(92, 292)
            Me.grpCkNumbersMulti.Name = "grpCkNumbersMulti"
            Me.grpCkNumbersMulti.Size = New System.Drawing.Size(404, 112)
            Me.grpCkNumbersMulti.TabIndex = 9
            Me.grpCkNumbersMulti.TabStop = False
            Me.grpCkNumbersMulti.Text = "Check Numbers"
            Me.grpCkNumbersMulti.Visible = False
            '
            'lblCkNumMulti
            '
            Me.lblCkNumMulti.Enabled = False
            Me.lblCkNumMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblCkNumMulti.Location = New System.Drawing.Point(276, 60)
            Me.lblCkNumMulti.Name = "lblCkNumMulti"
            Me.lblCkNumMulti.Size = New System.Drawing.Size(64, 16)
            Me.lblCkNumMulti.TabIndex = 4
            Me.lblCkNumMulti.Text = "Start with:"
            '
            'txtCkNumMulti
            '
            Me.txtCkNumMulti.Enabled = False
            Me.txtCkNumMulti.Location = New System.Drawing.Point(272, 76)
            Me.txtCkNumMulti.Name = "txtCkNumMulti"
            Me.txtCkNumMulti.Size = New System.Drawing.Size(80, 20)
            Me.txtCkNumMulti.TabIndex = 5
            '
            'cboCkActMulti
            '
            Me.cboCkActMulti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cboCkActMulti.Enabled = False
            Me.cboCkActMulti.Location = New System.Drawing.Point(36, 76)
            Me.cboCkActMulti.Name = "cboCkActMulti"
            Me.cboCkActMulti.Size = New System.Drawing.Size(224, 21)
            Me.cboCkActMulti.TabIndex = 3
            '
            'rdoCkNewMulti
            '
            Me.rdoCkNewMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoCkNewMulti.Location = New System.Drawing.Point(20, 60)
            Me.rdoCkNewMulti.Name = "rdoCkNewMulti"
            Me.rdoCkNewMulti.Size = New System.Drawing.Size(180, 16)
            Me.rdoCkNewMulti.TabIndex = 2
            Me.rdoCkNewMulti.Text = "Assign new check numbers:"
            '
            'rdoCkToBePrintedMulti
            '
            Me.rdoCkToBePrintedMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoCkToBePrintedMulti.Location = New System.Drawing.Point(20, 40)
            Me.rdoCkToBePrintedMulti.Name = "rdoCkToBePrintedMulti"
            Me.rdoCkToBePrintedMulti.Size = New System.Drawing.Size(180, 16)
            Me.rdoCkToBePrintedMulti.TabIndex = 1
            Me.rdoCkToBePrintedMulti.Text = "Export ""To Be Printed""."
            '
            'rdoCkExistingMulti
            '
            Me.rdoCkExistingMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoCkExistingMulti.Location = New System.Drawing.Point(20, 20)
            Me.rdoCkExistingMulti.Name = "rdoCkExistingMulti"
            Me.rdoCkExistingMulti.Size = New System.Drawing.Size(180, 16)
            Me.rdoCkExistingMulti.TabIndex = 0
            Me.rdoCkExistingMulti.Text = "Export existing check numbers."
            '
            'pnlExportFile
            '
            Me.pnlExportFile.Controls.Add(Me.btnFileBrowse)
            Me.pnlExportFile.Controls.Add(Me.lblFile)
            Me.pnlExportFile.Controls.Add(Me.txtFile)
            Me.pnlExportFile.Location = New System.Drawing.Point(16, 76)
            Me.pnlExportFile.Name = "pnlExportFile"
            Me.pnlExportFile.Size = New System.Drawing.Size(488, 28)
            Me.pnlExportFile.TabIndex = 5
            Me.pnlExportFile.Visible = False
            '
            'pnlBusinessFiles
            '
            Me.pnlBusinessFiles.Controls.Add(Me.btnBusiness_GLData)
            Me.pnlBusinessFiles.Controls.Add(Me.lblBusiness_GLData)
            Me.pnlBusinessFiles.Controls.Add(Me.txtBusiness_GLData)
            Me.pnlBusinessFiles.Controls.Add(Me.chkBusiness_GLData)
            Me.pnlBusinessFiles.Controls.Add(Me.chkBusiness_CheckData)
            Me.pnlBusinessFiles.Controls.Add(Me.btnBusiness_CheckData)
            Me.pnlBusinessFiles.Controls.Add(Me.lblBusiness_CheckData)
            Me.pnlBusinessFiles.Controls.Add(Me.txtBusiness_CheckData)
            Me.pnlBusinessFiles.Location = New System.Drawing.Point(16, 116)
            Me.pnlBusinessFiles.Name = "pnlBusinessFiles"
            Me.pnlBusinessFiles.Size = New System.Drawing.Size(488, 92)
            Me.pnlBusinessFiles.TabIndex = 6
            Me.pnlBusinessFiles.Visible = False
            '
            'btnBusiness_GLData
            '
            Me.btnBusiness_GLData.Enabled = False
            Me.btnBusiness_GLData.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnBusiness_GLData.Location = New System.Drawing.Point(460, 68)
            Me.btnBusiness_GLData.Name = "btnBusiness_GLData"
            Me.btnBusiness_GLData.Size = New System.Drawing.Size(22, 20)
            Me.btnBusiness_GLData.TabIndex = 7
            Me.btnBusiness_GLData.TabStop = False
            Me.btnBusiness_GLData.Text = "..."
            '
            'lblBusiness_GLData
            '
            Me.lblBusiness_GLData.Enabled = False
            Me.lblBusiness_GLData.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblBusiness_GLData.Location = New System.Drawing.Point(20, 72)
            Me.lblBusiness_GLData.Name = "lblBusiness_GLData"
            Me.lblBusiness_GLData.Size = New System.Drawing.Size(56, 16)
            Me.lblBusiness_GLData.TabIndex = 5
            Me.lblBusiness_GLData.Text = "GL File:"
            '
            'txtBusiness_GLData
            '
            Me.txtBusiness_GLData.Enabled = False
            Me.txtBusiness_GLData.Location = New System.Drawing.Point(80, 68)
            Me.txtBusiness_GLData.Name = "txtBusiness_GLData"
            Me.txtBusiness_GLData.Size = New System.Drawing.Size(376, 20)
            Me.txtBusiness_GLData.TabIndex = 6
            '
            'chkBusiness_GLData
            '
            Me.chkBusiness_GLData.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkBusiness_GLData.Location = New System.Drawing.Point(4, 52)
            Me.chkBusiness_GLData.Name = "chkBusiness_GLData"
            Me.chkBusiness_GLData.Size = New System.Drawing.Size(208, 16)
            Me.chkBusiness_GLData.TabIndex = 4
            Me.chkBusiness_GLData.Text = "Include general ledger data."
            '
            'chkBusiness_CheckData
            '
            Me.chkBusiness_CheckData.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkBusiness_CheckData.Location = New System.Drawing.Point(4, 8)
            Me.chkBusiness_CheckData.Name = "chkBusiness_CheckData"
            Me.chkBusiness_CheckData.Size = New System.Drawing.Size(208, 16)
            Me.chkBusiness_CheckData.TabIndex = 0
            Me.chkBusiness_CheckData.Text = "Include check data."
            '
            'btnBusiness_CheckData
            '
            Me.btnBusiness_CheckData.Enabled = False
            Me.btnBusiness_CheckData.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnBusiness_CheckData.Location = New System.Drawing.Point(460, 24)
            Me.btnBusiness_CheckData.Name = "btnBusiness_CheckData"
            Me.btnBusiness_CheckData.Size = New System.Drawing.Size(22, 20)
            Me.btnBusiness_CheckData.TabIndex = 3
            Me.btnBusiness_CheckData.TabStop = False
            Me.btnBusiness_CheckData.Text = "..."
            '
            'lblBusiness_CheckData
            '
            Me.lblBusiness_CheckData.Enabled = False
            Me.lblBusiness_CheckData.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblBusiness_CheckData.Location = New System.Drawing.Point(20, 28)
            Me.lblBusiness_CheckData.Name = "lblBusiness_CheckData"
            Me.lblBusiness_CheckData.Size = New System.Drawing.Size(56, 16)
            Me.lblBusiness_CheckData.TabIndex = 1
            Me.lblBusiness_CheckData.Text = "Check File:"
            '
            'txtBusiness_CheckData
            '
            Me.txtBusiness_CheckData.Enabled = False
            Me.txtBusiness_CheckData.Location = New System.Drawing.Point(80, 24)
            Me.txtBusiness_CheckData.Name = "txtBusiness_CheckData"
            Me.txtBusiness_CheckData.Size = New System.Drawing.Size(376, 20)
            Me.txtBusiness_CheckData.TabIndex = 2
            '
            'pnlCkAccount
            '
            Me.pnlCkAccount.Controls.Add(Me.lblCkAct)
            Me.pnlCkAccount.Controls.Add(Me.cboCkAct)
            Me.pnlCkAccount.Location = New System.Drawing.Point(248, 24)
            Me.pnlCkAccount.Name = "pnlCkAccount"
            Me.pnlCkAccount.Size = New System.Drawing.Size(256, 44)
            Me.pnlCkAccount.TabIndex = 4
            Me.pnlCkAccount.Visible = False
            '
            'pnlRun
            '
            Me.pnlRun.Controls.Add(Me.grpSep)
            Me.pnlRun.Controls.Add(Me.btnRunBrowse)
            Me.pnlRun.Controls.Add(Me.txtRun)
            Me.pnlRun.Controls.Add(Me.lblRun)
            Me.pnlRun.Controls.Add(Me.btnRun)
            Me.pnlRun.Location = New System.Drawing.Point(16, 436)
            Me.pnlRun.Name = "pnlRun"
            Me.pnlRun.Size = New System.Drawing.Size(612, 49)
            Me.pnlRun.TabIndex = 11
            '
            'grpSep
            '
            Me.grpSep.Location = New System.Drawing.Point(7, 8)
            Me.grpSep.Name = "grpSep"
            Me.grpSep.Size = New System.Drawing.Size(593, 4)
            Me.grpSep.TabIndex = 4
            Me.grpSep.TabStop = False
            '
            'pnlViewer
            '
            Me.pnlViewer.Controls.Add(Me.lblViewer)
            Me.pnlViewer.Controls.Add(Me.chkViewer)
            Me.pnlViewer.Controls.Add(Me.btnViewerBrowse)
            Me.pnlViewer.Controls.Add(Me.txtViewer)
            Me.pnlViewer.Location = New System.Drawing.Point(16, 491)
            Me.pnlViewer.Name = "pnlViewer"
            Me.pnlViewer.Size = New System.Drawing.Size(612, 28)
            Me.pnlViewer.TabIndex = 12
            '
            'grpCkNumbersSingle
            '
            Me.grpCkNumbersSingle.Controls.Add(Me.lblCkNumSingle)
            Me.grpCkNumbersSingle.Controls.Add(Me.txtCkNumSingle)
            Me.grpCkNumbersSingle.Controls.Add(Me.rdoCkNewSingle)
            Me.grpCkNumbersSingle.Controls.Add(Me.rdoCkToBePrintedSingle)
            Me.grpCkNumbersSingle.Controls.Add(Me.rdoCkExistingSingle)
            Me.grpCkNumbersSingle.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.grpCkNumbersSingle.Location = New System.Drawing.Point(502, 292)
            Me.grpCkNumbersSingle.Name = "grpCkNumbersSingle"
            Me.grpCkNumbersSingle.Size = New System.Drawing.Size(404, 108)
            Me.grpCkNumbersSingle.TabIndex = 10
            Me.grpCkNumbersSingle.TabStop = False
            Me.grpCkNumbersSingle.Text = "Check Numbers"
            Me.grpCkNumbersSingle.Visible = False
            '
            'lblCkNumSingle
            '
            Me.lblCkNumSingle.Enabled = False
            Me.lblCkNumSingle.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblCkNumSingle.Location = New System.Drawing.Point(36, 80)
            Me.lblCkNumSingle.Name = "lblCkNumSingle"
            Me.lblCkNumSingle.Size = New System.Drawing.Size(64, 16)
            Me.lblCkNumSingle.TabIndex = 3
            Me.lblCkNumSingle.Text = "Start with:"
            '
            'txtCkNumSingle
            '
            Me.txtCkNumSingle.Enabled = False
            Me.txtCkNumSingle.Location = New System.Drawing.Point(100, 76)
            Me.txtCkNumSingle.Name = "txtCkNumSingle"
            Me.txtCkNumSingle.Size = New System.Drawing.Size(80, 20)
            Me.txtCkNumSingle.TabIndex = 4
            '
            'rdoCkNewSingle
            '
            Me.rdoCkNewSingle.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoCkNewSingle.Location = New System.Drawing.Point(20, 60)
            Me.rdoCkNewSingle.Name = "rdoCkNewSingle"
            Me.rdoCkNewSingle.Size = New System.Drawing.Size(180, 16)
            Me.rdoCkNewSingle.TabIndex = 2
            Me.rdoCkNewSingle.Text = "Assign new check numbers:"
            '
            'rdoCkToBePrintedSingle
            '
            Me.rdoCkToBePrintedSingle.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoCkToBePrintedSingle.Location = New System.Drawing.Point(20, 40)
            Me.rdoCkToBePrintedSingle.Name = "rdoCkToBePrintedSingle"
            Me.rdoCkToBePrintedSingle.Size = New System.Drawing.Size(180, 16)
            Me.rdoCkToBePrintedSingle.TabIndex = 1
            Me.rdoCkToBePrintedSingle.Text = "Export ""To Be Printed""."
            '
            'rdoCkExistingSingle
            '
            Me.rdoCkExistingSingle.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoCkExistingSingle.Location = New System.Drawing.Point(20, 20)
            Me.rdoCkExistingSingle.Name = "rdoCkExistingSingle"
            Me.rdoCkExistingSingle.Size = New System.Drawing.Size(180, 16)
            Me.rdoCkExistingSingle.TabIndex = 0
            Me.rdoCkExistingSingle.Text = "Export existing check numbers."
            '
            'frmExFile
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnClose
            Me.ClientSize = New System.Drawing.Size(635, 531)
            Me.Controls.Add(Me.grpCkNumbersSingle)
            Me.Controls.Add(Me.pnlRun)
            Me.Controls.Add(Me.pnlBusinessFiles)
            Me.Controls.Add(Me.pnlExportFile)
            Me.Controls.Add(Me.grpCkNumbersMulti)
            Me.Controls.Add(Me.grpItems)
            Me.Controls.Add(Me.btnHelp)
            Me.Controls.Add(Me.btnClose)
            Me.Controls.Add(Me.btnView)
            Me.Controls.Add(Me.btnCreate)
            Me.Controls.Add(Me.lblEnding)
            Me.Controls.Add(Me.dtpStart)
            Me.Controls.Add(Me.lblStarting)
            Me.Controls.Add(Me.dtpEnd)
            Me.Controls.Add(Me.pnlViewer)
            Me.Controls.Add(Me.pnlCkAccount)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmExFile"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.grpItems.ResumeLayout(False)
            Me.grpCkNumbersMulti.ResumeLayout(False)
            Me.grpCkNumbersMulti.PerformLayout()
            Me.pnlExportFile.ResumeLayout(False)
            Me.pnlExportFile.PerformLayout()
            Me.pnlBusinessFiles.ResumeLayout(False)
            Me.pnlBusinessFiles.PerformLayout()
            Me.pnlCkAccount.ResumeLayout(False)
            Me.pnlRun.ResumeLayout(False)
            Me.pnlRun.PerformLayout()
            Me.pnlViewer.ResumeLayout(False)
            Me.pnlViewer.PerformLayout()
            Me.grpCkNumbersSingle.ResumeLayout(False)
            Me.grpCkNumbersSingle.PerformLayout()
            Me.ResumeLayout(False)

        End Sub

#End Region

    End Class

End Namespace
