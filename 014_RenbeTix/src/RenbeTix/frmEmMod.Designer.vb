Namespace RenbeTix
Partial Class frmEmMod
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPersonalContactName As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalContactName As System.Windows.Forms.Label
    Friend WithEvents txtPersonalEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalEmailAddress As System.Windows.Forms.Label
    Friend WithEvents lblPersonalSex As System.Windows.Forms.Label
    Friend WithEvents rdoPersonalSexMale As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPersonalSexFemale As System.Windows.Forms.RadioButton
    Friend WithEvents lblPersonalDateOfBirth As System.Windows.Forms.Label
    Friend WithEvents txtPersonalSpouseName As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonalEmergencyPhone As System.Windows.Forms.TextBox
    Friend WithEvents dtpPersonalDateOfBirth As RenbeTix.Controls.DatePicker
    Friend WithEvents Income As System.Windows.Forms.ColumnHeader
    Friend WithEvents Rate As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvInc As System.Windows.Forms.ListView
    Friend WithEvents btnIncAdd As System.Windows.Forms.Button
    Friend WithEvents btnIncModify As System.Windows.Forms.Button
    Friend WithEvents btnIncDelete As System.Windows.Forms.Button
    Friend WithEvents grpGroups As System.Windows.Forms.GroupBox
    Friend WithEvents chkGroupD As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupB As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupF As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupH As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupE As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupA As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupC As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupG As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefaultEm As System.Windows.Forms.CheckBox
    Friend WithEvents lblCustom0 As System.Windows.Forms.Label
    Friend WithEvents lblCustom1 As System.Windows.Forms.Label
    Friend WithEvents lblCustom2 As System.Windows.Forms.Label
    Friend WithEvents lblCustom3 As System.Windows.Forms.Label
    Friend WithEvents lblCustom4 As System.Windows.Forms.Label
    Friend WithEvents lblCustom5 As System.Windows.Forms.Label
    Friend WithEvents lblCustom6 As System.Windows.Forms.Label
    Friend WithEvents lblCustom7 As System.Windows.Forms.Label
    Friend WithEvents inp1 As RenbeTix.Controls.CustomInput
    Friend WithEvents inp0 As RenbeTix.Controls.CustomInput
    Friend WithEvents inp2 As RenbeTix.Controls.CustomInput
    Friend WithEvents inp3 As RenbeTix.Controls.CustomInput
    Friend WithEvents inp7 As RenbeTix.Controls.CustomInput
    Friend WithEvents inp6 As RenbeTix.Controls.CustomInput
    Friend WithEvents inp5 As RenbeTix.Controls.CustomInput
    Friend WithEvents inp4 As RenbeTix.Controls.CustomInput
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnNotesNew As System.Windows.Forms.Button
    Friend WithEvents btnNotesPrint As System.Windows.Forms.Button
    Friend WithEvents lblEmployJobTitle As System.Windows.Forms.Label
    Friend WithEvents txtEmployJobTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployBadge As System.Windows.Forms.Label
    Friend WithEvents btnLvDelete As System.Windows.Forms.Button
    Friend WithEvents btnLvModify As System.Windows.Forms.Button
    Friend WithEvents btnLvAdd As System.Windows.Forms.Button
    Friend WithEvents lsvLv As System.Windows.Forms.ListView
End Class
End Namespace
