Namespace N09S
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard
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

    Friend WithEvents tbsStore As System.Windows.Forms.TabControl
    Friend WithEvents tbsWelcome As System.Windows.Forms.TabPage
    Friend WithEvents tabCoNotes As System.Windows.Forms.TabPage
    Friend WithEvents tabEmNotes As System.Windows.Forms.TabPage
    Friend WithEvents tabInactive As System.Windows.Forms.TabPage
    Friend WithEvents tabArchive As System.Windows.Forms.TabPage
    Friend WithEvents tabOldCommon As System.Windows.Forms.TabPage
    Friend WithEvents tabCommonFolder As System.Windows.Forms.TabPage
    Friend WithEvents tabCopyDB As System.Windows.Forms.TabPage
    Friend WithEvents tabCoList As System.Windows.Forms.TabPage
    Friend WithEvents tabCoSetup As System.Windows.Forms.TabPage
    Friend WithEvents tabCoConvert As System.Windows.Forms.TabPage
    Friend WithEvents tabDone As System.Windows.Forms.TabPage
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlWelcome As System.Windows.Forms.Panel
    Friend WithEvents pnlCoNotes As System.Windows.Forms.Panel
    Friend WithEvents lblWelcome_Title As System.Windows.Forms.Label
    Friend WithEvents lblWelcome_Verbiage As System.Windows.Forms.Label
    Friend WithEvents rdoCoNotes_Copy As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCoNotes_DontCopy As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCoNotes_StopAndAsk As System.Windows.Forms.RadioButton
    Friend WithEvents lblCoNotes_Title As System.Windows.Forms.Label
    Friend WithEvents lblCoNotes_Verbiage As System.Windows.Forms.Label
    Friend WithEvents pnlEmNotes As System.Windows.Forms.Panel
    Friend WithEvents rdoEmNotes_StopAndAsk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEmNotes_DontCopy As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEmNotes_Copy As System.Windows.Forms.RadioButton
    Friend WithEvents lblEmNotes_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblEmNotes_Title As System.Windows.Forms.Label
    Friend WithEvents pnlInactive As System.Windows.Forms.Panel
    Friend WithEvents rdoInactive_Remove As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInactive_Archive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInactive_Inactive As System.Windows.Forms.RadioButton
    Friend WithEvents lblInactive_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblInactive_Title As System.Windows.Forms.Label
    Friend WithEvents rdoInactive_StopAndAsk As System.Windows.Forms.RadioButton
    Friend WithEvents pnlArchive As System.Windows.Forms.Panel
    Friend WithEvents rdoArchive_StopAndAsk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoArchive_Remove As System.Windows.Forms.RadioButton
    Friend WithEvents rdoArchive_Archive As System.Windows.Forms.RadioButton
    Friend WithEvents lblArchive_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblArchive_Title As System.Windows.Forms.Label
    Friend WithEvents pnlJETCommonFolder As System.Windows.Forms.Panel
    Friend WithEvents lblJETCommonFolder_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblJETCommonFolder_Title As System.Windows.Forms.Label
    Friend WithEvents lblJETCommonFolder_Data As System.Windows.Forms.Label
    Friend WithEvents txtJETCommonFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnJETCommonFolder As System.Windows.Forms.Button
    Friend WithEvents lnkCoList As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCoList_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblCoList_Title As System.Windows.Forms.Label
    Friend WithEvents pnlJETCoSetup As System.Windows.Forms.Panel
    Friend WithEvents lblJetCoSetup_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblCoSetup_Title As System.Windows.Forms.Label
    Friend WithEvents lblJETCoSetup_CoName As System.Windows.Forms.Label
    Friend WithEvents txtJETCoSetup_CoName As System.Windows.Forms.TextBox
    Friend WithEvents lblJETCoSetup_OldFile As System.Windows.Forms.Label
    Friend WithEvents txtJETCoSetup_OldFile As System.Windows.Forms.TextBox
    Friend WithEvents lblJETCoSetup_NewFile As System.Windows.Forms.Label
    Friend WithEvents txtJETCoSetup_NewFile As System.Windows.Forms.TextBox
    Friend WithEvents pnlCoConvert As System.Windows.Forms.Panel
    Friend WithEvents lblCoConvert_Return As System.Windows.Forms.Label
    Friend WithEvents lblCoConvert_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblCoConvert_Title As System.Windows.Forms.Label
    Friend WithEvents pnlCoList As System.Windows.Forms.Panel
    Friend WithEvents lblCoList_Return As System.Windows.Forms.Label
    Friend WithEvents lstCoList As System.Windows.Forms.ListBox
    Friend WithEvents pnlDone As System.Windows.Forms.Panel
    Friend WithEvents lblDone_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblDone_Title As System.Windows.Forms.Label
    Friend WithEvents txtCoConvert As System.Windows.Forms.TextBox
    Friend WithEvents rdoInactive_Active As System.Windows.Forms.RadioButton
    Friend WithEvents rdoArchive_Inactive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoArchive_Active As System.Windows.Forms.RadioButton
    Friend WithEvents lnkCoConvert As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlOldCommonDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblOldCommonDatabase_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblOldCommonDatabase_Title As System.Windows.Forms.Label
    Friend WithEvents lblOldCommonDatabase_JETFile As System.Windows.Forms.Label
    Friend WithEvents txtOldCommonDatabase_JETFile As System.Windows.Forms.TextBox
    Friend WithEvents pnlJETCopyDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblJETCopyDatabase_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblJETCopyDatabase_Title As System.Windows.Forms.Label
    Friend WithEvents rdoJETCopyDatabase_UseExisting As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJETCopyDatabase_Delete As System.Windows.Forms.RadioButton
    Friend WithEvents picStart As System.Windows.Forms.PictureBox
    Friend WithEvents picShiva As System.Windows.Forms.PictureBox
    Friend WithEvents picNemesis As System.Windows.Forms.PictureBox
    Friend WithEvents btnOldCommonDatabase_JETFile As System.Windows.Forms.Button
    Friend WithEvents grpCoListAlt As System.Windows.Forms.GroupBox
    Friend WithEvents lblCoListAlt_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lnkCoListAlt As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard))
        Me.pnlWelcome = New System.Windows.Forms.Panel
        Me.lblWelcome_Verbiage = New System.Windows.Forms.Label
        Me.lblWelcome_Title = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlCoNotes = New System.Windows.Forms.Panel
        Me.rdoCoNotes_StopAndAsk = New System.Windows.Forms.RadioButton
        Me.rdoCoNotes_DontCopy = New System.Windows.Forms.RadioButton
        Me.rdoCoNotes_Copy = New System.Windows.Forms.RadioButton
        Me.lblCoNotes_Verbiage = New System.Windows.Forms.Label
        Me.lblCoNotes_Title = New System.Windows.Forms.Label
        Me.pnlEmNotes = New System.Windows.Forms.Panel
        Me.rdoEmNotes_StopAndAsk = New System.Windows.Forms.RadioButton
        Me.rdoEmNotes_DontCopy = New System.Windows.Forms.RadioButton
        Me.rdoEmNotes_Copy = New System.Windows.Forms.RadioButton
        Me.lblEmNotes_Verbiage = New System.Windows.Forms.Label
        Me.lblEmNotes_Title = New System.Windows.Forms.Label
        Me.pnlInactive = New System.Windows.Forms.Panel
        Me.rdoInactive_Active = New System.Windows.Forms.RadioButton
        Me.rdoInactive_StopAndAsk = New System.Windows.Forms.RadioButton
        Me.rdoInactive_Remove = New System.Windows.Forms.RadioButton
        Me.rdoInactive_Archive = New System.Windows.Forms.RadioButton
        Me.rdoInactive_Inactive = New System.Windows.Forms.RadioButton
        Me.lblInactive_Verbiage = New System.Windows.Forms.Label
        Me.lblInactive_Title = New System.Windows.Forms.Label
        Me.pnlArchive = New System.Windows.Forms.Panel
        Me.rdoArchive_Active = New System.Windows.Forms.RadioButton
        Me.rdoArchive_Inactive = New System.Windows.Forms.RadioButton
        Me.rdoArchive_StopAndAsk = New System.Windows.Forms.RadioButton
        Me.rdoArchive_Remove = New System.Windows.Forms.RadioButton
        Me.rdoArchive_Archive = New System.Windows.Forms.RadioButton
        Me.lblArchive_Verbiage = New System.Windows.Forms.Label
        Me.lblArchive_Title = New System.Windows.Forms.Label
        Me.pnlJETCommonFolder = New System.Windows.Forms.Panel
        Me.btnJETCommonFolder = New System.Windows.Forms.Button
        Me.txtJETCommonFolder = New System.Windows.Forms.TextBox
        Me.lblJETCommonFolder_Data = New System.Windows.Forms.Label
        Me.lblJETCommonFolder_Verbiage = New System.Windows.Forms.Label
        Me.lblJETCommonFolder_Title = New System.Windows.Forms.Label
        Me.pnlCoList = New System.Windows.Forms.Panel
        Me.grpCoListAlt = New System.Windows.Forms.GroupBox
        Me.lnkCoListAlt = New System.Windows.Forms.LinkLabel
        Me.lblCoListAlt_Verbiage = New System.Windows.Forms.Label
        Me.lblCoList_Return = New System.Windows.Forms.Label
        Me.lstCoList = New System.Windows.Forms.ListBox
        Me.lnkCoList = New System.Windows.Forms.LinkLabel
        Me.lblCoList_Verbiage = New System.Windows.Forms.Label
        Me.lblCoList_Title = New System.Windows.Forms.Label
        Me.pnlJETCoSetup = New System.Windows.Forms.Panel
        Me.txtJETCoSetup_NewFile = New System.Windows.Forms.TextBox
        Me.lblJETCoSetup_NewFile = New System.Windows.Forms.Label
        Me.txtJETCoSetup_OldFile = New System.Windows.Forms.TextBox
        Me.lblJETCoSetup_OldFile = New System.Windows.Forms.Label
        Me.txtJETCoSetup_CoName = New System.Windows.Forms.TextBox
        Me.lblJETCoSetup_CoName = New System.Windows.Forms.Label
        Me.lblJetCoSetup_Verbiage = New System.Windows.Forms.Label
        Me.lblCoSetup_Title = New System.Windows.Forms.Label
        Me.pnlCoConvert = New System.Windows.Forms.Panel
        Me.lnkCoConvert = New System.Windows.Forms.LinkLabel
        Me.txtCoConvert = New System.Windows.Forms.TextBox
        Me.lblCoConvert_Return = New System.Windows.Forms.Label
        Me.lblCoConvert_Verbiage = New System.Windows.Forms.Label
        Me.lblCoConvert_Title = New System.Windows.Forms.Label
        Me.pnlDone = New System.Windows.Forms.Panel
        Me.lblDone_Verbiage = New System.Windows.Forms.Label
        Me.lblDone_Title = New System.Windows.Forms.Label
        Me.pnlOldCommonDatabase = New System.Windows.Forms.Panel
        Me.btnOldCommonDatabase_JETFile = New System.Windows.Forms.Button
        Me.txtOldCommonDatabase_JETFile = New System.Windows.Forms.TextBox
        Me.lblOldCommonDatabase_JETFile = New System.Windows.Forms.Label
        Me.lblOldCommonDatabase_Verbiage = New System.Windows.Forms.Label
        Me.lblOldCommonDatabase_Title = New System.Windows.Forms.Label
        Me.pnlJETCopyDatabase = New System.Windows.Forms.Panel
        Me.rdoJETCopyDatabase_Delete = New System.Windows.Forms.RadioButton
        Me.rdoJETCopyDatabase_UseExisting = New System.Windows.Forms.RadioButton
        Me.lblJETCopyDatabase_Verbiage = New System.Windows.Forms.Label
        Me.lblJETCopyDatabase_Title = New System.Windows.Forms.Label
        Me.tbsStore = New System.Windows.Forms.TabControl
        Me.tbsWelcome = New System.Windows.Forms.TabPage
        Me.tabCoNotes = New System.Windows.Forms.TabPage
        Me.tabEmNotes = New System.Windows.Forms.TabPage
        Me.tabInactive = New System.Windows.Forms.TabPage
        Me.tabArchive = New System.Windows.Forms.TabPage
        Me.tabOldCommon = New System.Windows.Forms.TabPage
        Me.tabCommonFolder = New System.Windows.Forms.TabPage
        Me.tabCopyDB = New System.Windows.Forms.TabPage
        Me.tabCoList = New System.Windows.Forms.TabPage
        Me.tabCoSetup = New System.Windows.Forms.TabPage
        Me.tabCoConvert = New System.Windows.Forms.TabPage
        Me.tabDone = New System.Windows.Forms.TabPage
        Me.picNemesis = New System.Windows.Forms.PictureBox
        Me.picShiva = New System.Windows.Forms.PictureBox
        Me.picStart = New System.Windows.Forms.PictureBox
        Me.pnlWelcome.SuspendLayout()
        Me.pnlCoNotes.SuspendLayout()
        Me.pnlEmNotes.SuspendLayout()
        Me.pnlInactive.SuspendLayout()
        Me.pnlArchive.SuspendLayout()
        Me.pnlJETCommonFolder.SuspendLayout()
        Me.pnlCoList.SuspendLayout()
        Me.grpCoListAlt.SuspendLayout()
        Me.pnlJETCoSetup.SuspendLayout()
        Me.pnlCoConvert.SuspendLayout()
        Me.pnlDone.SuspendLayout()
        Me.pnlOldCommonDatabase.SuspendLayout()
        Me.pnlJETCopyDatabase.SuspendLayout()
        Me.tbsStore.SuspendLayout()
        Me.tbsWelcome.SuspendLayout()
        Me.tabCoNotes.SuspendLayout()
        Me.tabEmNotes.SuspendLayout()
        Me.tabInactive.SuspendLayout()
        Me.tabArchive.SuspendLayout()
        Me.tabOldCommon.SuspendLayout()
        Me.tabCommonFolder.SuspendLayout()
        Me.tabCopyDB.SuspendLayout()
        Me.tabCoList.SuspendLayout()
        Me.tabCoSetup.SuspendLayout()
        Me.tabCoConvert.SuspendLayout()
        Me.tabDone.SuspendLayout()
        CType(Me.picNemesis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picShiva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlWelcome
        '
        Me.pnlWelcome.Controls.Add(Me.lblWelcome_Verbiage)
        Me.pnlWelcome.Controls.Add(Me.lblWelcome_Title)
        Me.pnlWelcome.Location = New System.Drawing.Point(6, 3)
        Me.pnlWelcome.Name = "pnlWelcome"
        Me.pnlWelcome.Size = New System.Drawing.Size(566, 342)
        Me.pnlWelcome.TabIndex = 0
        '
        'lblWelcome_Verbiage
        '
        Me.lblWelcome_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWelcome_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome_Verbiage.Location = New System.Drawing.Point(48, 100)
        Me.lblWelcome_Verbiage.Name = "lblWelcome_Verbiage"
        Me.lblWelcome_Verbiage.Size = New System.Drawing.Size(448, 160)
        Me.lblWelcome_Verbiage.TabIndex = 2
        '
        'lblWelcome_Title
        '
        Me.lblWelcome_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWelcome_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWelcome_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblWelcome_Title.Name = "lblWelcome_Title"
        Me.lblWelcome_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblWelcome_Title.TabIndex = 0
        Me.lblWelcome_Title.Text = " Transfer Data"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(592, 400)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 52
        Me.btnNext.Text = "Next"
        '
        'btnPrevious
        '
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(488, 400)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
        Me.btnPrevious.TabIndex = 51
        Me.btnPrevious.Text = "Previous"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(384, 400)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 50
        Me.btnCancel.Text = "Cancel"
        '
        'pnlCoNotes
        '
        Me.pnlCoNotes.Controls.Add(Me.rdoCoNotes_StopAndAsk)
        Me.pnlCoNotes.Controls.Add(Me.rdoCoNotes_DontCopy)
        Me.pnlCoNotes.Controls.Add(Me.rdoCoNotes_Copy)
        Me.pnlCoNotes.Controls.Add(Me.lblCoNotes_Verbiage)
        Me.pnlCoNotes.Controls.Add(Me.lblCoNotes_Title)
        Me.pnlCoNotes.Location = New System.Drawing.Point(3, 3)
        Me.pnlCoNotes.Name = "pnlCoNotes"
        Me.pnlCoNotes.Size = New System.Drawing.Size(569, 331)
        Me.pnlCoNotes.TabIndex = 2
        Me.pnlCoNotes.Visible = False
        '
        'rdoCoNotes_StopAndAsk
        '
        Me.rdoCoNotes_StopAndAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCoNotes_StopAndAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoCoNotes_StopAndAsk.Location = New System.Drawing.Point(84, 220)
        Me.rdoCoNotes_StopAndAsk.Name = "rdoCoNotes_StopAndAsk"
        Me.rdoCoNotes_StopAndAsk.Size = New System.Drawing.Size(368, 16)
        Me.rdoCoNotes_StopAndAsk.TabIndex = 5
        Me.rdoCoNotes_StopAndAsk.Text = "Stop and Ask"
        '
        'rdoCoNotes_DontCopy
        '
        Me.rdoCoNotes_DontCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCoNotes_DontCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoCoNotes_DontCopy.Location = New System.Drawing.Point(84, 192)
        Me.rdoCoNotes_DontCopy.Name = "rdoCoNotes_DontCopy"
        Me.rdoCoNotes_DontCopy.Size = New System.Drawing.Size(372, 16)
        Me.rdoCoNotes_DontCopy.TabIndex = 4
        Me.rdoCoNotes_DontCopy.Text = "Don't Copy"
        '
        'rdoCoNotes_Copy
        '
        Me.rdoCoNotes_Copy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCoNotes_Copy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoCoNotes_Copy.Location = New System.Drawing.Point(84, 164)
        Me.rdoCoNotes_Copy.Name = "rdoCoNotes_Copy"
        Me.rdoCoNotes_Copy.Size = New System.Drawing.Size(372, 16)
        Me.rdoCoNotes_Copy.TabIndex = 3
        Me.rdoCoNotes_Copy.Text = "Copy"
        '
        'lblCoNotes_Verbiage
        '
        Me.lblCoNotes_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoNotes_Verbiage.Location = New System.Drawing.Point(84, 96)
        Me.lblCoNotes_Verbiage.Name = "lblCoNotes_Verbiage"
        Me.lblCoNotes_Verbiage.Size = New System.Drawing.Size(376, 48)
        Me.lblCoNotes_Verbiage.TabIndex = 2
        Me.lblCoNotes_Verbiage.Text = "What do you want to do with any Company Notes?"
        '
        'lblCoNotes_Title
        '
        Me.lblCoNotes_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCoNotes_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoNotes_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoNotes_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblCoNotes_Title.Name = "lblCoNotes_Title"
        Me.lblCoNotes_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblCoNotes_Title.TabIndex = 1
        Me.lblCoNotes_Title.Text = " Company Notes"
        '
        'pnlEmNotes
        '
        Me.pnlEmNotes.Controls.Add(Me.rdoEmNotes_StopAndAsk)
        Me.pnlEmNotes.Controls.Add(Me.rdoEmNotes_DontCopy)
        Me.pnlEmNotes.Controls.Add(Me.rdoEmNotes_Copy)
        Me.pnlEmNotes.Controls.Add(Me.lblEmNotes_Verbiage)
        Me.pnlEmNotes.Controls.Add(Me.lblEmNotes_Title)
        Me.pnlEmNotes.Location = New System.Drawing.Point(12, 3)
        Me.pnlEmNotes.Name = "pnlEmNotes"
        Me.pnlEmNotes.Size = New System.Drawing.Size(575, 347)
        Me.pnlEmNotes.TabIndex = 3
        Me.pnlEmNotes.Visible = False
        '
        'rdoEmNotes_StopAndAsk
        '
        Me.rdoEmNotes_StopAndAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoEmNotes_StopAndAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoEmNotes_StopAndAsk.Location = New System.Drawing.Point(84, 220)
        Me.rdoEmNotes_StopAndAsk.Name = "rdoEmNotes_StopAndAsk"
        Me.rdoEmNotes_StopAndAsk.Size = New System.Drawing.Size(436, 16)
        Me.rdoEmNotes_StopAndAsk.TabIndex = 5
        Me.rdoEmNotes_StopAndAsk.Text = "Stop and Ask"
        '
        'rdoEmNotes_DontCopy
        '
        Me.rdoEmNotes_DontCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoEmNotes_DontCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoEmNotes_DontCopy.Location = New System.Drawing.Point(84, 192)
        Me.rdoEmNotes_DontCopy.Name = "rdoEmNotes_DontCopy"
        Me.rdoEmNotes_DontCopy.Size = New System.Drawing.Size(372, 16)
        Me.rdoEmNotes_DontCopy.TabIndex = 4
        Me.rdoEmNotes_DontCopy.Text = "Don't Copy"
        '
        'rdoEmNotes_Copy
        '
        Me.rdoEmNotes_Copy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoEmNotes_Copy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoEmNotes_Copy.Location = New System.Drawing.Point(84, 164)
        Me.rdoEmNotes_Copy.Name = "rdoEmNotes_Copy"
        Me.rdoEmNotes_Copy.Size = New System.Drawing.Size(372, 16)
        Me.rdoEmNotes_Copy.TabIndex = 3
        Me.rdoEmNotes_Copy.Text = "Copy"
        '
        'lblEmNotes_Verbiage
        '
        Me.lblEmNotes_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmNotes_Verbiage.Location = New System.Drawing.Point(84, 96)
        Me.lblEmNotes_Verbiage.Name = "lblEmNotes_Verbiage"
        Me.lblEmNotes_Verbiage.Size = New System.Drawing.Size(376, 44)
        Me.lblEmNotes_Verbiage.TabIndex = 2
        Me.lblEmNotes_Verbiage.Text = "Em Notes"
        '
        'lblEmNotes_Title
        '
        Me.lblEmNotes_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmNotes_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmNotes_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmNotes_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblEmNotes_Title.Name = "lblEmNotes_Title"
        Me.lblEmNotes_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblEmNotes_Title.TabIndex = 1
        Me.lblEmNotes_Title.Text = " Employee Notes"
        '
        'pnlInactive
        '
        Me.pnlInactive.Controls.Add(Me.rdoInactive_Active)
        Me.pnlInactive.Controls.Add(Me.rdoInactive_StopAndAsk)
        Me.pnlInactive.Controls.Add(Me.rdoInactive_Remove)
        Me.pnlInactive.Controls.Add(Me.rdoInactive_Archive)
        Me.pnlInactive.Controls.Add(Me.rdoInactive_Inactive)
        Me.pnlInactive.Controls.Add(Me.lblInactive_Verbiage)
        Me.pnlInactive.Controls.Add(Me.lblInactive_Title)
        Me.pnlInactive.Location = New System.Drawing.Point(3, 3)
        Me.pnlInactive.Name = "pnlInactive"
        Me.pnlInactive.Size = New System.Drawing.Size(580, 336)
        Me.pnlInactive.TabIndex = 5
        Me.pnlInactive.Visible = False
        '
        'rdoInactive_Active
        '
        Me.rdoInactive_Active.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_Active.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_Active.Location = New System.Drawing.Point(64, 144)
        Me.rdoInactive_Active.Name = "rdoInactive_Active"
        Me.rdoInactive_Active.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_Active.TabIndex = 9
        Me.rdoInactive_Active.Text = "Active"
        '
        'rdoInactive_StopAndAsk
        '
        Me.rdoInactive_StopAndAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_StopAndAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_StopAndAsk.Location = New System.Drawing.Point(64, 256)
        Me.rdoInactive_StopAndAsk.Name = "rdoInactive_StopAndAsk"
        Me.rdoInactive_StopAndAsk.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_StopAndAsk.TabIndex = 8
        Me.rdoInactive_StopAndAsk.Text = "Stop"
        '
        'rdoInactive_Remove
        '
        Me.rdoInactive_Remove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_Remove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_Remove.Location = New System.Drawing.Point(64, 228)
        Me.rdoInactive_Remove.Name = "rdoInactive_Remove"
        Me.rdoInactive_Remove.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_Remove.TabIndex = 5
        Me.rdoInactive_Remove.Text = "Remove"
        '
        'rdoInactive_Archive
        '
        Me.rdoInactive_Archive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_Archive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_Archive.Location = New System.Drawing.Point(64, 200)
        Me.rdoInactive_Archive.Name = "rdoInactive_Archive"
        Me.rdoInactive_Archive.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_Archive.TabIndex = 4
        Me.rdoInactive_Archive.Text = "Archive"
        '
        'rdoInactive_Inactive
        '
        Me.rdoInactive_Inactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_Inactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_Inactive.Location = New System.Drawing.Point(64, 172)
        Me.rdoInactive_Inactive.Name = "rdoInactive_Inactive"
        Me.rdoInactive_Inactive.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_Inactive.TabIndex = 3
        Me.rdoInactive_Inactive.Text = "Inactive"
        '
        'lblInactive_Verbiage
        '
        Me.lblInactive_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInactive_Verbiage.Location = New System.Drawing.Point(64, 96)
        Me.lblInactive_Verbiage.Name = "lblInactive_Verbiage"
        Me.lblInactive_Verbiage.Size = New System.Drawing.Size(432, 40)
        Me.lblInactive_Verbiage.TabIndex = 2
        Me.lblInactive_Verbiage.Text = "Inactive"
        '
        'lblInactive_Title
        '
        Me.lblInactive_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInactive_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInactive_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInactive_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblInactive_Title.Name = "lblInactive_Title"
        Me.lblInactive_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblInactive_Title.TabIndex = 1
        Me.lblInactive_Title.Text = " Inactive Employees"
        '
        'pnlArchive
        '
        Me.pnlArchive.Controls.Add(Me.rdoArchive_Active)
        Me.pnlArchive.Controls.Add(Me.rdoArchive_Inactive)
        Me.pnlArchive.Controls.Add(Me.rdoArchive_StopAndAsk)
        Me.pnlArchive.Controls.Add(Me.rdoArchive_Remove)
        Me.pnlArchive.Controls.Add(Me.rdoArchive_Archive)
        Me.pnlArchive.Controls.Add(Me.lblArchive_Verbiage)
        Me.pnlArchive.Controls.Add(Me.lblArchive_Title)
        Me.pnlArchive.Location = New System.Drawing.Point(3, 3)
        Me.pnlArchive.Name = "pnlArchive"
        Me.pnlArchive.Size = New System.Drawing.Size(580, 336)
        Me.pnlArchive.TabIndex = 6
        Me.pnlArchive.Visible = False
        '
        'rdoArchive_Active
        '
        Me.rdoArchive_Active.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_Active.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_Active.Location = New System.Drawing.Point(60, 136)
        Me.rdoArchive_Active.Name = "rdoArchive_Active"
        Me.rdoArchive_Active.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_Active.TabIndex = 10
        Me.rdoArchive_Active.Text = "Active"
        '
        'rdoArchive_Inactive
        '
        Me.rdoArchive_Inactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_Inactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_Inactive.Location = New System.Drawing.Point(60, 164)
        Me.rdoArchive_Inactive.Name = "rdoArchive_Inactive"
        Me.rdoArchive_Inactive.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_Inactive.TabIndex = 9
        Me.rdoArchive_Inactive.Text = "Inactive"
        '
        'rdoArchive_StopAndAsk
        '
        Me.rdoArchive_StopAndAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_StopAndAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_StopAndAsk.Location = New System.Drawing.Point(60, 248)
        Me.rdoArchive_StopAndAsk.Name = "rdoArchive_StopAndAsk"
        Me.rdoArchive_StopAndAsk.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_StopAndAsk.TabIndex = 8
        Me.rdoArchive_StopAndAsk.Text = "Stop"
        '
        'rdoArchive_Remove
        '
        Me.rdoArchive_Remove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_Remove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_Remove.Location = New System.Drawing.Point(60, 220)
        Me.rdoArchive_Remove.Name = "rdoArchive_Remove"
        Me.rdoArchive_Remove.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_Remove.TabIndex = 5
        Me.rdoArchive_Remove.Text = "Remove"
        '
        'rdoArchive_Archive
        '
        Me.rdoArchive_Archive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_Archive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_Archive.Location = New System.Drawing.Point(60, 192)
        Me.rdoArchive_Archive.Name = "rdoArchive_Archive"
        Me.rdoArchive_Archive.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_Archive.TabIndex = 4
        Me.rdoArchive_Archive.Text = "Archive"
        '
        'lblArchive_Verbiage
        '
        Me.lblArchive_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchive_Verbiage.Location = New System.Drawing.Point(60, 80)
        Me.lblArchive_Verbiage.Name = "lblArchive_Verbiage"
        Me.lblArchive_Verbiage.Size = New System.Drawing.Size(420, 44)
        Me.lblArchive_Verbiage.TabIndex = 2
        Me.lblArchive_Verbiage.Text = "Archive"
        '
        'lblArchive_Title
        '
        Me.lblArchive_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblArchive_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblArchive_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchive_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblArchive_Title.Name = "lblArchive_Title"
        Me.lblArchive_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblArchive_Title.TabIndex = 1
        Me.lblArchive_Title.Text = " Archive Employees"
        '
        'pnlJETCommonFolder
        '
        Me.pnlJETCommonFolder.Controls.Add(Me.btnJETCommonFolder)
        Me.pnlJETCommonFolder.Controls.Add(Me.txtJETCommonFolder)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblJETCommonFolder_Data)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblJETCommonFolder_Verbiage)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblJETCommonFolder_Title)
        Me.pnlJETCommonFolder.Location = New System.Drawing.Point(15, 15)
        Me.pnlJETCommonFolder.Name = "pnlJETCommonFolder"
        Me.pnlJETCommonFolder.Size = New System.Drawing.Size(572, 322)
        Me.pnlJETCommonFolder.TabIndex = 9
        Me.pnlJETCommonFolder.Visible = False
        '
        'btnJETCommonFolder
        '
        Me.btnJETCommonFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJETCommonFolder.Location = New System.Drawing.Point(486, 283)
        Me.btnJETCommonFolder.Name = "btnJETCommonFolder"
        Me.btnJETCommonFolder.Size = New System.Drawing.Size(24, 20)
        Me.btnJETCommonFolder.TabIndex = 10
        Me.btnJETCommonFolder.Text = "..."
        '
        'txtJETCommonFolder
        '
        Me.txtJETCommonFolder.Location = New System.Drawing.Point(118, 283)
        Me.txtJETCommonFolder.Name = "txtJETCommonFolder"
        Me.txtJETCommonFolder.Size = New System.Drawing.Size(364, 20)
        Me.txtJETCommonFolder.TabIndex = 9
        '
        'lblJETCommonFolder_Data
        '
        Me.lblJETCommonFolder_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCommonFolder_Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCommonFolder_Data.Location = New System.Drawing.Point(62, 285)
        Me.lblJETCommonFolder_Data.Name = "lblJETCommonFolder_Data"
        Me.lblJETCommonFolder_Data.Size = New System.Drawing.Size(54, 16)
        Me.lblJETCommonFolder_Data.TabIndex = 8
        Me.lblJETCommonFolder_Data.Text = "Folder:"
        '
        'lblJETCommonFolder_Verbiage
        '
        Me.lblJETCommonFolder_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCommonFolder_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCommonFolder_Verbiage.Location = New System.Drawing.Point(31, 75)
        Me.lblJETCommonFolder_Verbiage.Name = "lblJETCommonFolder_Verbiage"
        Me.lblJETCommonFolder_Verbiage.Size = New System.Drawing.Size(504, 205)
        Me.lblJETCommonFolder_Verbiage.TabIndex = 2
        '
        'lblJETCommonFolder_Title
        '
        Me.lblJETCommonFolder_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblJETCommonFolder_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCommonFolder_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCommonFolder_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblJETCommonFolder_Title.Name = "lblJETCommonFolder_Title"
        Me.lblJETCommonFolder_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblJETCommonFolder_Title.TabIndex = 1
        Me.lblJETCommonFolder_Title.Text = " Folder for Common Data"
        '
        'pnlCoList
        '
        Me.pnlCoList.Controls.Add(Me.grpCoListAlt)
        Me.pnlCoList.Controls.Add(Me.lblCoList_Return)
        Me.pnlCoList.Controls.Add(Me.lstCoList)
        Me.pnlCoList.Controls.Add(Me.lnkCoList)
        Me.pnlCoList.Controls.Add(Me.lblCoList_Verbiage)
        Me.pnlCoList.Controls.Add(Me.lblCoList_Title)
        Me.pnlCoList.Location = New System.Drawing.Point(3, 3)
        Me.pnlCoList.Name = "pnlCoList"
        Me.pnlCoList.Size = New System.Drawing.Size(583, 371)
        Me.pnlCoList.TabIndex = 11
        Me.pnlCoList.Visible = False
        '
        'grpCoListAlt
        '
        Me.grpCoListAlt.Controls.Add(Me.lnkCoListAlt)
        Me.grpCoListAlt.Controls.Add(Me.lblCoListAlt_Verbiage)
        Me.grpCoListAlt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCoListAlt.Location = New System.Drawing.Point(340, 272)
        Me.grpCoListAlt.Name = "grpCoListAlt"
        Me.grpCoListAlt.Size = New System.Drawing.Size(192, 64)
        Me.grpCoListAlt.TabIndex = 10
        Me.grpCoListAlt.TabStop = False
        '
        'lnkCoListAlt
        '
        Me.lnkCoListAlt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkCoListAlt.Location = New System.Drawing.Point(92, 42)
        Me.lnkCoListAlt.Name = "lnkCoListAlt"
        Me.lnkCoListAlt.Size = New System.Drawing.Size(92, 16)
        Me.lnkCoListAlt.TabIndex = 1
        Me.lnkCoListAlt.TabStop = True
        Me.lnkCoListAlt.Text = "Enter File Name"
        '
        'lblCoListAlt_Verbiage
        '
        Me.lblCoListAlt_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoListAlt_Verbiage.Location = New System.Drawing.Point(8, 16)
        Me.lblCoListAlt_Verbiage.Name = "lblCoListAlt_Verbiage"
        Me.lblCoListAlt_Verbiage.Size = New System.Drawing.Size(176, 44)
        Me.lblCoListAlt_Verbiage.TabIndex = 0
        Me.lblCoListAlt_Verbiage.Text = "If the company you want to transfer is not in the list but you know the file name" & _
            " click here:"
        '
        'lblCoList_Return
        '
        Me.lblCoList_Return.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblCoList_Return.Location = New System.Drawing.Point(48, 340)
        Me.lblCoList_Return.Name = "lblCoList_Return"
        Me.lblCoList_Return.Size = New System.Drawing.Size(96, 20)
        Me.lblCoList_Return.TabIndex = 9
        Me.lblCoList_Return.Visible = False
        '
        'lstCoList
        '
        Me.lstCoList.Location = New System.Drawing.Point(16, 72)
        Me.lstCoList.Name = "lstCoList"
        Me.lstCoList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCoList.Size = New System.Drawing.Size(308, 264)
        Me.lstCoList.Sorted = True
        Me.lstCoList.TabIndex = 8
        '
        'lnkCoList
        '
        Me.lnkCoList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkCoList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCoList.Location = New System.Drawing.Point(240, 340)
        Me.lnkCoList.Name = "lnkCoList"
        Me.lnkCoList.Size = New System.Drawing.Size(84, 16)
        Me.lnkCoList.TabIndex = 7
        Me.lnkCoList.TabStop = True
        Me.lnkCoList.Text = "Select All"
        Me.lnkCoList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCoList_Verbiage
        '
        Me.lblCoList_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoList_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoList_Verbiage.Location = New System.Drawing.Point(340, 68)
        Me.lblCoList_Verbiage.Name = "lblCoList_Verbiage"
        Me.lblCoList_Verbiage.Size = New System.Drawing.Size(200, 148)
        Me.lblCoList_Verbiage.TabIndex = 2
        '
        'lblCoList_Title
        '
        Me.lblCoList_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCoList_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoList_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoList_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblCoList_Title.Name = "lblCoList_Title"
        Me.lblCoList_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblCoList_Title.TabIndex = 1
        Me.lblCoList_Title.Text = " Companies to Transfer"
        '
        'pnlJETCoSetup
        '
        Me.pnlJETCoSetup.Controls.Add(Me.txtJETCoSetup_NewFile)
        Me.pnlJETCoSetup.Controls.Add(Me.lblJETCoSetup_NewFile)
        Me.pnlJETCoSetup.Controls.Add(Me.txtJETCoSetup_OldFile)
        Me.pnlJETCoSetup.Controls.Add(Me.lblJETCoSetup_OldFile)
        Me.pnlJETCoSetup.Controls.Add(Me.txtJETCoSetup_CoName)
        Me.pnlJETCoSetup.Controls.Add(Me.lblJETCoSetup_CoName)
        Me.pnlJETCoSetup.Controls.Add(Me.lblJetCoSetup_Verbiage)
        Me.pnlJETCoSetup.Controls.Add(Me.lblCoSetup_Title)
        Me.pnlJETCoSetup.Location = New System.Drawing.Point(3, 3)
        Me.pnlJETCoSetup.Name = "pnlJETCoSetup"
        Me.pnlJETCoSetup.Size = New System.Drawing.Size(583, 327)
        Me.pnlJETCoSetup.TabIndex = 14
        Me.pnlJETCoSetup.Visible = False
        '
        'txtJETCoSetup_NewFile
        '
        Me.txtJETCoSetup_NewFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtJETCoSetup_NewFile.Location = New System.Drawing.Point(192, 186)
        Me.txtJETCoSetup_NewFile.Name = "txtJETCoSetup_NewFile"
        Me.txtJETCoSetup_NewFile.Size = New System.Drawing.Size(316, 20)
        Me.txtJETCoSetup_NewFile.TabIndex = 13
        '
        'lblJETCoSetup_NewFile
        '
        Me.lblJETCoSetup_NewFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCoSetup_NewFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCoSetup_NewFile.Location = New System.Drawing.Point(52, 188)
        Me.lblJETCoSetup_NewFile.Name = "lblJETCoSetup_NewFile"
        Me.lblJETCoSetup_NewFile.Size = New System.Drawing.Size(136, 16)
        Me.lblJETCoSetup_NewFile.TabIndex = 12
        '
        'txtJETCoSetup_OldFile
        '
        Me.txtJETCoSetup_OldFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtJETCoSetup_OldFile.Location = New System.Drawing.Point(192, 162)
        Me.txtJETCoSetup_OldFile.Name = "txtJETCoSetup_OldFile"
        Me.txtJETCoSetup_OldFile.Size = New System.Drawing.Size(316, 20)
        Me.txtJETCoSetup_OldFile.TabIndex = 11
        '
        'lblJETCoSetup_OldFile
        '
        Me.lblJETCoSetup_OldFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCoSetup_OldFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCoSetup_OldFile.Location = New System.Drawing.Point(52, 164)
        Me.lblJETCoSetup_OldFile.Name = "lblJETCoSetup_OldFile"
        Me.lblJETCoSetup_OldFile.Size = New System.Drawing.Size(136, 16)
        Me.lblJETCoSetup_OldFile.TabIndex = 10
        '
        'txtJETCoSetup_CoName
        '
        Me.txtJETCoSetup_CoName.BackColor = System.Drawing.SystemColors.Control
        Me.txtJETCoSetup_CoName.Location = New System.Drawing.Point(192, 138)
        Me.txtJETCoSetup_CoName.Name = "txtJETCoSetup_CoName"
        Me.txtJETCoSetup_CoName.Size = New System.Drawing.Size(316, 20)
        Me.txtJETCoSetup_CoName.TabIndex = 9
        '
        'lblJETCoSetup_CoName
        '
        Me.lblJETCoSetup_CoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCoSetup_CoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCoSetup_CoName.Location = New System.Drawing.Point(52, 140)
        Me.lblJETCoSetup_CoName.Name = "lblJETCoSetup_CoName"
        Me.lblJETCoSetup_CoName.Size = New System.Drawing.Size(136, 16)
        Me.lblJETCoSetup_CoName.TabIndex = 8
        Me.lblJETCoSetup_CoName.Text = "Company Name:"
        '
        'lblJetCoSetup_Verbiage
        '
        Me.lblJetCoSetup_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJetCoSetup_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJetCoSetup_Verbiage.Location = New System.Drawing.Point(56, 72)
        Me.lblJetCoSetup_Verbiage.Name = "lblJetCoSetup_Verbiage"
        Me.lblJetCoSetup_Verbiage.Size = New System.Drawing.Size(452, 56)
        Me.lblJetCoSetup_Verbiage.TabIndex = 2
        '
        'lblCoSetup_Title
        '
        Me.lblCoSetup_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCoSetup_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoSetup_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoSetup_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblCoSetup_Title.Name = "lblCoSetup_Title"
        Me.lblCoSetup_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblCoSetup_Title.TabIndex = 1
        Me.lblCoSetup_Title.Text = " Company File Name"
        '
        'pnlCoConvert
        '
        Me.pnlCoConvert.Controls.Add(Me.lnkCoConvert)
        Me.pnlCoConvert.Controls.Add(Me.txtCoConvert)
        Me.pnlCoConvert.Controls.Add(Me.lblCoConvert_Return)
        Me.pnlCoConvert.Controls.Add(Me.lblCoConvert_Verbiage)
        Me.pnlCoConvert.Controls.Add(Me.lblCoConvert_Title)
        Me.pnlCoConvert.Location = New System.Drawing.Point(3, 3)
        Me.pnlCoConvert.Name = "pnlCoConvert"
        Me.pnlCoConvert.Size = New System.Drawing.Size(595, 338)
        Me.pnlCoConvert.TabIndex = 15
        Me.pnlCoConvert.Visible = False
        '
        'lnkCoConvert
        '
        Me.lnkCoConvert.Location = New System.Drawing.Point(28, 312)
        Me.lnkCoConvert.Name = "lnkCoConvert"
        Me.lnkCoConvert.Size = New System.Drawing.Size(36, 16)
        Me.lnkCoConvert.TabIndex = 11
        Me.lnkCoConvert.TabStop = True
        Me.lnkCoConvert.Text = "Print"
        '
        'txtCoConvert
        '
        Me.txtCoConvert.Location = New System.Drawing.Point(28, 80)
        Me.txtCoConvert.Multiline = True
        Me.txtCoConvert.Name = "txtCoConvert"
        Me.txtCoConvert.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCoConvert.Size = New System.Drawing.Size(500, 228)
        Me.txtCoConvert.TabIndex = 10
        '
        'lblCoConvert_Return
        '
        Me.lblCoConvert_Return.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblCoConvert_Return.Location = New System.Drawing.Point(444, 56)
        Me.lblCoConvert_Return.Name = "lblCoConvert_Return"
        Me.lblCoConvert_Return.Size = New System.Drawing.Size(96, 20)
        Me.lblCoConvert_Return.TabIndex = 9
        Me.lblCoConvert_Return.Visible = False
        '
        'lblCoConvert_Verbiage
        '
        Me.lblCoConvert_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoConvert_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoConvert_Verbiage.Location = New System.Drawing.Point(232, 324)
        Me.lblCoConvert_Verbiage.Name = "lblCoConvert_Verbiage"
        Me.lblCoConvert_Verbiage.Size = New System.Drawing.Size(276, 20)
        Me.lblCoConvert_Verbiage.TabIndex = 2
        '
        'lblCoConvert_Title
        '
        Me.lblCoConvert_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCoConvert_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoConvert_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoConvert_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblCoConvert_Title.Name = "lblCoConvert_Title"
        Me.lblCoConvert_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblCoConvert_Title.TabIndex = 1
        Me.lblCoConvert_Title.Text = " Transfer Company Data"
        '
        'pnlDone
        '
        Me.pnlDone.Controls.Add(Me.lblDone_Verbiage)
        Me.pnlDone.Controls.Add(Me.lblDone_Title)
        Me.pnlDone.Location = New System.Drawing.Point(0, 0)
        Me.pnlDone.Name = "pnlDone"
        Me.pnlDone.Size = New System.Drawing.Size(583, 325)
        Me.pnlDone.TabIndex = 18
        Me.pnlDone.Visible = False
        '
        'lblDone_Verbiage
        '
        Me.lblDone_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDone_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDone_Verbiage.Location = New System.Drawing.Point(128, 104)
        Me.lblDone_Verbiage.Name = "lblDone_Verbiage"
        Me.lblDone_Verbiage.Size = New System.Drawing.Size(288, 56)
        Me.lblDone_Verbiage.TabIndex = 2
        Me.lblDone_Verbiage.Text = "The conversion process is complete.  Click the 'Next' button to continue..."
        '
        'lblDone_Title
        '
        Me.lblDone_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDone_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDone_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDone_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblDone_Title.Name = "lblDone_Title"
        Me.lblDone_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblDone_Title.TabIndex = 1
        Me.lblDone_Title.Text = " Conversion Complete"
        '
        'pnlOldCommonDatabase
        '
        Me.pnlOldCommonDatabase.Controls.Add(Me.btnOldCommonDatabase_JETFile)
        Me.pnlOldCommonDatabase.Controls.Add(Me.txtOldCommonDatabase_JETFile)
        Me.pnlOldCommonDatabase.Controls.Add(Me.lblOldCommonDatabase_JETFile)
        Me.pnlOldCommonDatabase.Controls.Add(Me.lblOldCommonDatabase_Verbiage)
        Me.pnlOldCommonDatabase.Controls.Add(Me.lblOldCommonDatabase_Title)
        Me.pnlOldCommonDatabase.Location = New System.Drawing.Point(3, 3)
        Me.pnlOldCommonDatabase.Name = "pnlOldCommonDatabase"
        Me.pnlOldCommonDatabase.Size = New System.Drawing.Size(574, 340)
        Me.pnlOldCommonDatabase.TabIndex = 54
        Me.pnlOldCommonDatabase.Visible = False
        '
        'btnOldCommonDatabase_JETFile
        '
        Me.btnOldCommonDatabase_JETFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOldCommonDatabase_JETFile.Location = New System.Drawing.Point(492, 138)
        Me.btnOldCommonDatabase_JETFile.Name = "btnOldCommonDatabase_JETFile"
        Me.btnOldCommonDatabase_JETFile.Size = New System.Drawing.Size(24, 22)
        Me.btnOldCommonDatabase_JETFile.TabIndex = 2
        Me.btnOldCommonDatabase_JETFile.Text = "..."
        '
        'txtOldCommonDatabase_JETFile
        '
        Me.txtOldCommonDatabase_JETFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldCommonDatabase_JETFile.Location = New System.Drawing.Point(128, 138)
        Me.txtOldCommonDatabase_JETFile.Name = "txtOldCommonDatabase_JETFile"
        Me.txtOldCommonDatabase_JETFile.Size = New System.Drawing.Size(360, 22)
        Me.txtOldCommonDatabase_JETFile.TabIndex = 1
        '
        'lblOldCommonDatabase_JETFile
        '
        Me.lblOldCommonDatabase_JETFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonDatabase_JETFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonDatabase_JETFile.Location = New System.Drawing.Point(40, 140)
        Me.lblOldCommonDatabase_JETFile.Name = "lblOldCommonDatabase_JETFile"
        Me.lblOldCommonDatabase_JETFile.Size = New System.Drawing.Size(68, 16)
        Me.lblOldCommonDatabase_JETFile.TabIndex = 0
        Me.lblOldCommonDatabase_JETFile.Text = "File Name:"
        '
        'lblOldCommonDatabase_Verbiage
        '
        Me.lblOldCommonDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonDatabase_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonDatabase_Verbiage.Location = New System.Drawing.Point(40, 68)
        Me.lblOldCommonDatabase_Verbiage.Name = "lblOldCommonDatabase_Verbiage"
        Me.lblOldCommonDatabase_Verbiage.Size = New System.Drawing.Size(460, 52)
        Me.lblOldCommonDatabase_Verbiage.TabIndex = 2
        Me.lblOldCommonDatabase_Verbiage.Text = "OldCommonDatabase"
        '
        'lblOldCommonDatabase_Title
        '
        Me.lblOldCommonDatabase_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOldCommonDatabase_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonDatabase_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonDatabase_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblOldCommonDatabase_Title.Name = "lblOldCommonDatabase_Title"
        Me.lblOldCommonDatabase_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblOldCommonDatabase_Title.TabIndex = 1
        '
        'pnlJETCopyDatabase
        '
        Me.pnlJETCopyDatabase.Controls.Add(Me.rdoJETCopyDatabase_Delete)
        Me.pnlJETCopyDatabase.Controls.Add(Me.rdoJETCopyDatabase_UseExisting)
        Me.pnlJETCopyDatabase.Controls.Add(Me.lblJETCopyDatabase_Verbiage)
        Me.pnlJETCopyDatabase.Controls.Add(Me.lblJETCopyDatabase_Title)
        Me.pnlJETCopyDatabase.Location = New System.Drawing.Point(12, 16)
        Me.pnlJETCopyDatabase.Name = "pnlJETCopyDatabase"
        Me.pnlJETCopyDatabase.Size = New System.Drawing.Size(549, 304)
        Me.pnlJETCopyDatabase.TabIndex = 55
        Me.pnlJETCopyDatabase.Visible = False
        '
        'rdoJETCopyDatabase_Delete
        '
        Me.rdoJETCopyDatabase_Delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETCopyDatabase_Delete.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoJETCopyDatabase_Delete.Location = New System.Drawing.Point(64, 196)
        Me.rdoJETCopyDatabase_Delete.Name = "rdoJETCopyDatabase_Delete"
        Me.rdoJETCopyDatabase_Delete.Size = New System.Drawing.Size(432, 20)
        Me.rdoJETCopyDatabase_Delete.TabIndex = 9
        Me.rdoJETCopyDatabase_Delete.Text = "Delete the existing database and create a new one."
        '
        'rdoJETCopyDatabase_UseExisting
        '
        Me.rdoJETCopyDatabase_UseExisting.Checked = True
        Me.rdoJETCopyDatabase_UseExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETCopyDatabase_UseExisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoJETCopyDatabase_UseExisting.Location = New System.Drawing.Point(64, 168)
        Me.rdoJETCopyDatabase_UseExisting.Name = "rdoJETCopyDatabase_UseExisting"
        Me.rdoJETCopyDatabase_UseExisting.Size = New System.Drawing.Size(432, 20)
        Me.rdoJETCopyDatabase_UseExisting.TabIndex = 8
        Me.rdoJETCopyDatabase_UseExisting.TabStop = True
        Me.rdoJETCopyDatabase_UseExisting.Text = "Use the existing common database."
        '
        'lblJETCopyDatabase_Verbiage
        '
        Me.lblJETCopyDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCopyDatabase_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCopyDatabase_Verbiage.Location = New System.Drawing.Point(64, 96)
        Me.lblJETCopyDatabase_Verbiage.Name = "lblJETCopyDatabase_Verbiage"
        Me.lblJETCopyDatabase_Verbiage.Size = New System.Drawing.Size(432, 52)
        Me.lblJETCopyDatabase_Verbiage.TabIndex = 2
        '
        'lblJETCopyDatabase_Title
        '
        Me.lblJETCopyDatabase_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblJETCopyDatabase_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCopyDatabase_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCopyDatabase_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblJETCopyDatabase_Title.Name = "lblJETCopyDatabase_Title"
        Me.lblJETCopyDatabase_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblJETCopyDatabase_Title.TabIndex = 1
        Me.lblJETCopyDatabase_Title.Text = " Transfer the Common Data"
        '
        'tbsStore
        '
        Me.tbsStore.Controls.Add(Me.tbsWelcome)
        Me.tbsStore.Controls.Add(Me.tabCoNotes)
        Me.tbsStore.Controls.Add(Me.tabEmNotes)
        Me.tbsStore.Controls.Add(Me.tabInactive)
        Me.tbsStore.Controls.Add(Me.tabArchive)
        Me.tbsStore.Controls.Add(Me.tabOldCommon)
        Me.tbsStore.Controls.Add(Me.tabCommonFolder)
        Me.tbsStore.Controls.Add(Me.tabCopyDB)
        Me.tbsStore.Controls.Add(Me.tabCoList)
        Me.tbsStore.Controls.Add(Me.tabCoSetup)
        Me.tbsStore.Controls.Add(Me.tabCoConvert)
        Me.tbsStore.Controls.Add(Me.tabDone)
        Me.tbsStore.Location = New System.Drawing.Point(134, 6)
        Me.tbsStore.Multiline = True
        Me.tbsStore.Name = "tbsStore"
        Me.tbsStore.SelectedIndex = 0
        Me.tbsStore.Size = New System.Drawing.Size(554, 388)
        Me.tbsStore.TabIndex = 60
        Me.tbsStore.Visible = False
        '
        'tbsWelcome
        '
        Me.tbsWelcome.Controls.Add(Me.pnlWelcome)
        Me.tbsWelcome.Location = New System.Drawing.Point(4, 40)
        Me.tbsWelcome.Name = "tbsWelcome"
        Me.tbsWelcome.Padding = New System.Windows.Forms.Padding(3)
        Me.tbsWelcome.Size = New System.Drawing.Size(546, 344)
        Me.tbsWelcome.TabIndex = 0
        Me.tbsWelcome.Text = "1. Welcome"
        Me.tbsWelcome.UseVisualStyleBackColor = True
        '
        'tabCoNotes
        '
        Me.tabCoNotes.Controls.Add(Me.pnlCoNotes)
        Me.tabCoNotes.Location = New System.Drawing.Point(4, 40)
        Me.tabCoNotes.Name = "tabCoNotes"
        Me.tabCoNotes.Size = New System.Drawing.Size(546, 344)
        Me.tabCoNotes.TabIndex = 2
        Me.tabCoNotes.Text = "3. CoNotes"
        Me.tabCoNotes.UseVisualStyleBackColor = True
        '
        'tabEmNotes
        '
        Me.tabEmNotes.Controls.Add(Me.pnlEmNotes)
        Me.tabEmNotes.Location = New System.Drawing.Point(4, 40)
        Me.tabEmNotes.Name = "tabEmNotes"
        Me.tabEmNotes.Size = New System.Drawing.Size(546, 344)
        Me.tabEmNotes.TabIndex = 3
        Me.tabEmNotes.Text = "4. EmNotes"
        Me.tabEmNotes.UseVisualStyleBackColor = True
        '
        'tabInactive
        '
        Me.tabInactive.Controls.Add(Me.pnlInactive)
        Me.tabInactive.Location = New System.Drawing.Point(4, 40)
        Me.tabInactive.Name = "tabInactive"
        Me.tabInactive.Size = New System.Drawing.Size(546, 344)
        Me.tabInactive.TabIndex = 4
        Me.tabInactive.Text = "5. Inactive"
        Me.tabInactive.UseVisualStyleBackColor = True
        '
        'tabArchive
        '
        Me.tabArchive.Controls.Add(Me.pnlArchive)
        Me.tabArchive.Location = New System.Drawing.Point(4, 40)
        Me.tabArchive.Name = "tabArchive"
        Me.tabArchive.Size = New System.Drawing.Size(546, 344)
        Me.tabArchive.TabIndex = 5
        Me.tabArchive.Text = "6. Archive"
        Me.tabArchive.UseVisualStyleBackColor = True
        '
        'tabOldCommon
        '
        Me.tabOldCommon.Controls.Add(Me.pnlOldCommonDatabase)
        Me.tabOldCommon.Location = New System.Drawing.Point(4, 40)
        Me.tabOldCommon.Name = "tabOldCommon"
        Me.tabOldCommon.Size = New System.Drawing.Size(546, 344)
        Me.tabOldCommon.TabIndex = 6
        Me.tabOldCommon.Text = "7. Old Common DB"
        Me.tabOldCommon.UseVisualStyleBackColor = True
        '
        'tabCommonFolder
        '
        Me.tabCommonFolder.Controls.Add(Me.pnlJETCommonFolder)
        Me.tabCommonFolder.Location = New System.Drawing.Point(4, 40)
        Me.tabCommonFolder.Name = "tabCommonFolder"
        Me.tabCommonFolder.Size = New System.Drawing.Size(546, 344)
        Me.tabCommonFolder.TabIndex = 7
        Me.tabCommonFolder.Text = "8. Common Folder"
        Me.tabCommonFolder.UseVisualStyleBackColor = True
        '
        'tabCopyDB
        '
        Me.tabCopyDB.Controls.Add(Me.pnlJETCopyDatabase)
        Me.tabCopyDB.Location = New System.Drawing.Point(4, 40)
        Me.tabCopyDB.Name = "tabCopyDB"
        Me.tabCopyDB.Size = New System.Drawing.Size(546, 344)
        Me.tabCopyDB.TabIndex = 8
        Me.tabCopyDB.Text = "9. Copy DB"
        Me.tabCopyDB.UseVisualStyleBackColor = True
        '
        'tabCoList
        '
        Me.tabCoList.Controls.Add(Me.pnlCoList)
        Me.tabCoList.Location = New System.Drawing.Point(4, 40)
        Me.tabCoList.Name = "tabCoList"
        Me.tabCoList.Size = New System.Drawing.Size(546, 344)
        Me.tabCoList.TabIndex = 9
        Me.tabCoList.Text = "10. Co List"
        Me.tabCoList.UseVisualStyleBackColor = True
        '
        'tabCoSetup
        '
        Me.tabCoSetup.Controls.Add(Me.pnlJETCoSetup)
        Me.tabCoSetup.Location = New System.Drawing.Point(4, 40)
        Me.tabCoSetup.Name = "tabCoSetup"
        Me.tabCoSetup.Size = New System.Drawing.Size(546, 344)
        Me.tabCoSetup.TabIndex = 10
        Me.tabCoSetup.Text = "11. Co Setup"
        Me.tabCoSetup.UseVisualStyleBackColor = True
        '
        'tabCoConvert
        '
        Me.tabCoConvert.Controls.Add(Me.pnlCoConvert)
        Me.tabCoConvert.Location = New System.Drawing.Point(4, 40)
        Me.tabCoConvert.Name = "tabCoConvert"
        Me.tabCoConvert.Size = New System.Drawing.Size(546, 344)
        Me.tabCoConvert.TabIndex = 11
        Me.tabCoConvert.Text = "12. Co Convert"
        Me.tabCoConvert.UseVisualStyleBackColor = True
        '
        'tabDone
        '
        Me.tabDone.Controls.Add(Me.pnlDone)
        Me.tabDone.Location = New System.Drawing.Point(4, 40)
        Me.tabDone.Name = "tabDone"
        Me.tabDone.Size = New System.Drawing.Size(546, 344)
        Me.tabDone.TabIndex = 12
        Me.tabDone.Text = "13. Done"
        Me.tabDone.UseVisualStyleBackColor = True
        '
        'picNemesis
        '
        Me.picNemesis.Image = CType(resources.GetObject("picNemesis.Image"), System.Drawing.Image)
        Me.picNemesis.Location = New System.Drawing.Point(16, 508)
        Me.picNemesis.Name = "picNemesis"
        Me.picNemesis.Size = New System.Drawing.Size(112, 60)
        Me.picNemesis.TabIndex = 57
        Me.picNemesis.TabStop = False
        '
        'picShiva
        '
        Me.picShiva.Image = CType(resources.GetObject("picShiva.Image"), System.Drawing.Image)
        Me.picShiva.Location = New System.Drawing.Point(16, 444)
        Me.picShiva.Name = "picShiva"
        Me.picShiva.Size = New System.Drawing.Size(112, 48)
        Me.picShiva.TabIndex = 56
        Me.picShiva.TabStop = False
        '
        'picStart
        '
        Me.picStart.BackColor = System.Drawing.SystemColors.Window
        Me.picStart.Image = Global.My.Resources.Resources.ConversionImage
        Me.picStart.Location = New System.Drawing.Point(20, 20)
        Me.picStart.Name = "picStart"
        Me.picStart.Size = New System.Drawing.Size(108, 400)
        Me.picStart.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picStart.TabIndex = 0
        Me.picStart.TabStop = False
        '
        'frmWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(711, 440)
        Me.Controls.Add(Me.tbsStore)
        Me.Controls.Add(Me.picNemesis)
        Me.Controls.Add(Me.picShiva)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.picStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Data Transfer Wizard"
        Me.pnlWelcome.ResumeLayout(False)
        Me.pnlCoNotes.ResumeLayout(False)
        Me.pnlEmNotes.ResumeLayout(False)
        Me.pnlInactive.ResumeLayout(False)
        Me.pnlArchive.ResumeLayout(False)
        Me.pnlJETCommonFolder.ResumeLayout(False)
        Me.pnlJETCommonFolder.PerformLayout()
        Me.pnlCoList.ResumeLayout(False)
        Me.grpCoListAlt.ResumeLayout(False)
        Me.pnlJETCoSetup.ResumeLayout(False)
        Me.pnlJETCoSetup.PerformLayout()
        Me.pnlCoConvert.ResumeLayout(False)
        Me.pnlCoConvert.PerformLayout()
        Me.pnlDone.ResumeLayout(False)
        Me.pnlOldCommonDatabase.ResumeLayout(False)
        Me.pnlOldCommonDatabase.PerformLayout()
        Me.pnlJETCopyDatabase.ResumeLayout(False)
        Me.tbsStore.ResumeLayout(False)
        Me.tbsWelcome.ResumeLayout(False)
        Me.tabCoNotes.ResumeLayout(False)
        Me.tabEmNotes.ResumeLayout(False)
        Me.tabInactive.ResumeLayout(False)
        Me.tabArchive.ResumeLayout(False)
        Me.tabOldCommon.ResumeLayout(False)
        Me.tabCommonFolder.ResumeLayout(False)
        Me.tabCopyDB.ResumeLayout(False)
        Me.tabCoList.ResumeLayout(False)
        Me.tabCoSetup.ResumeLayout(False)
        Me.tabCoConvert.ResumeLayout(False)
        Me.tabDone.ResumeLayout(False)
        CType(Me.picNemesis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picShiva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
