' Lets the user pick one of thirty label cells as the print start position and choose between two
' radio options, keeping both choices in the "Labels" section of the session settings store. On
' load the form reads the stored position and option, then paints the matching cell. Clicking any
' cell records that label's TabIndex and repaints the grid. OK writes both values back as strings
' and closes with an OK result, while Cancel closes without saving anything. The help button and
' the F1 help request open the same help topic.
Option Explicit On 
Option Strict On
Namespace RenbeTix
Public Class frmRxLabel_Start
     Inherits System.Windows.Forms.Form

     ''' <summary>
     ''' Current cell number, expected to be 0 to 29 so it matches one of lblS0 to lblS29. It is
     ''' filled from the stored setting on load and replaced on each click. A value outside that
     ''' range is still saved on OK, but no cell is highlighted.
     ''' </summary>
     Private selectedPosition As Integer

     ''' <summary>
     ''' Friend restricts creation to this assembly. InitializeComponent must run first so the
     ''' labels and radio buttons exist before Load or any click handler touches them.
     ''' </summary>
     Friend Sub New()
          MyBase.New()

          InitializeComponent()

     End Sub

     ''' <summary>
     ''' One handler serves all thirty cells. It relies on each label's TabIndex equalling its
     ''' numeric suffix, because HighlightSelection maps the number back to a label by name. For
     ''' example, lblS7 with TabIndex 7 stores 7 and Case 7 lights lblS7. If a TabIndex is changed
     ''' in the designer, clicking that cell would light a different one.
     ''' </summary>
     Private Sub lblS_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblS0.Click, _
               lblS1.Click, lblS10.Click, lblS11.Click, lblS12.Click, lblS13.Click, lblS14.Click, _
               lblS15.Click, lblS16.Click, lblS17.Click, lblS18.Click, lblS19.Click, lblS2.Click, _
               lblS20.Click, lblS21.Click, lblS22.Click, lblS23.Click, lblS24.Click, lblS25.Click, _
               lblS26.Click, lblS27.Click, lblS28.Click, lblS29.Click, lblS3.Click, lblS4.Click, _
               lblS5.Click, lblS6.Click, lblS7.Click, lblS8.Click, lblS9.Click
          ' The cast cannot meet another control type, since the Handles list names only these
          ' labels.
          selectedPosition = CType(eventSender, Label).TabIndex
          HighlightSelection()
     End Sub

     ''' <summary>
     ''' Works in two passes: every cell is first reset to the normal window colours, then only the
     ''' selected one gets highlight colours. Without the reset, the previously selected cell would
     ''' stay lit. Doing the reset after the highlight would clear every cell.
     ''' </summary>
     Private Sub HighlightSelection()
          lblS0.BackColor = SystemColors.Window
          lblS0.ForeColor = SystemColors.WindowText
          lblS1.BackColor = SystemColors.Window
          lblS1.ForeColor = SystemColors.WindowText
          lblS2.BackColor = SystemColors.Window
          lblS2.ForeColor = SystemColors.WindowText
          lblS3.BackColor = SystemColors.Window
          lblS3.ForeColor = SystemColors.WindowText
          lblS4.BackColor = SystemColors.Window
          lblS4.ForeColor = SystemColors.WindowText
          lblS5.BackColor = SystemColors.Window
          lblS5.ForeColor = SystemColors.WindowText
          lblS6.BackColor = SystemColors.Window
          lblS6.ForeColor = SystemColors.WindowText
          lblS7.BackColor = SystemColors.Window
          lblS7.ForeColor = SystemColors.WindowText
          lblS8.BackColor = SystemColors.Window
          lblS8.ForeColor = SystemColors.WindowText
          lblS9.BackColor = SystemColors.Window
          lblS9.ForeColor = SystemColors.WindowText
          lblS10.BackColor = SystemColors.Window
          lblS10.ForeColor = SystemColors.WindowText
          lblS11.BackColor = SystemColors.Window
          lblS11.ForeColor = SystemColors.WindowText
          lblS12.BackColor = SystemColors.Window
          lblS12.ForeColor = SystemColors.WindowText
          lblS13.BackColor = SystemColors.Window
          lblS13.ForeColor = SystemColors.WindowText
          lblS14.BackColor = SystemColors.Window
          lblS14.ForeColor = SystemColors.WindowText
          lblS15.BackColor = SystemColors.Window
          lblS15.ForeColor = SystemColors.WindowText
          lblS16.BackColor = SystemColors.Window
          lblS16.ForeColor = SystemColors.WindowText
          lblS17.BackColor = SystemColors.Window
          lblS17.ForeColor = SystemColors.WindowText
          lblS18.BackColor = SystemColors.Window
          lblS18.ForeColor = SystemColors.WindowText
          lblS19.BackColor = SystemColors.Window
          lblS19.ForeColor = SystemColors.WindowText
          lblS20.BackColor = SystemColors.Window
          lblS20.ForeColor = SystemColors.WindowText
          lblS21.BackColor = SystemColors.Window
          lblS21.ForeColor = SystemColors.WindowText
          lblS22.BackColor = SystemColors.Window
          lblS22.ForeColor = SystemColors.WindowText
          lblS23.BackColor = SystemColors.Window
          lblS23.ForeColor = SystemColors.WindowText
          lblS24.BackColor = SystemColors.Window
          lblS24.ForeColor = SystemColors.WindowText
          lblS25.BackColor = SystemColors.Window
          lblS25.ForeColor = SystemColors.WindowText
          lblS26.BackColor = SystemColors.Window
          lblS26.ForeColor = SystemColors.WindowText
          lblS27.BackColor = SystemColors.Window
          lblS27.ForeColor = SystemColors.WindowText
          lblS28.BackColor = SystemColors.Window
          lblS28.ForeColor = SystemColors.WindowText
          lblS29.BackColor = SystemColors.Window
          lblS29.ForeColor = SystemColors.WindowText

          ' There is no Case Else, so a position such as 35 read from settings leaves every cell
          ' in normal colours.
          Select Case selectedPosition
               Case 0
                    lblS0.BackColor = SystemColors.Highlight
                    lblS0.ForeColor = SystemColors.HighlightText
               Case 1
                    lblS1.BackColor = SystemColors.Highlight
                    lblS1.ForeColor = SystemColors.HighlightText
               Case 2
                    lblS2.BackColor = SystemColors.Highlight
                    lblS2.ForeColor = SystemColors.HighlightText
               Case 3
                    lblS3.BackColor = SystemColors.Highlight
                    lblS3.ForeColor = SystemColors.HighlightText
               Case 4
                    lblS4.BackColor = SystemColors.Highlight
                    lblS4.ForeColor = SystemColors.HighlightText
               Case 5
                    lblS5.BackColor = SystemColors.Highlight
                    lblS5.ForeColor = SystemColors.HighlightText
               Case 6
                    lblS6.BackColor = SystemColors.Highlight
                    lblS6.ForeColor = SystemColors.HighlightText
               Case 7
                    lblS7.BackColor = SystemColors.Highlight
                    lblS7.ForeColor = SystemColors.HighlightText
               Case 8
                    lblS8.BackColor = SystemColors.Highlight
                    lblS8.ForeColor = SystemColors.HighlightText
               Case 9
                    lblS9.BackColor = SystemColors.Highlight
                    lblS9.ForeColor = SystemColors.HighlightText
               Case 10
                    lblS10.BackColor = SystemColors.Highlight
                    lblS10.ForeColor = SystemColors.HighlightText
               Case 11
                    lblS11.BackColor = SystemColors.Highlight
                    lblS11.ForeColor = SystemColors.HighlightText
               Case 12
                    lblS12.BackColor = SystemColors.Highlight
                    lblS12.ForeColor = SystemColors.HighlightText
               Case 13
                    lblS13.BackColor = SystemColors.Highlight
                    lblS13.ForeColor = SystemColors.HighlightText
               Case 14
                    lblS14.BackColor = SystemColors.Highlight
                    lblS14.ForeColor = SystemColors.HighlightText
               Case 15
                    lblS15.BackColor = SystemColors.Highlight
                    lblS15.ForeColor = SystemColors.HighlightText
               Case 16
                    lblS16.BackColor = SystemColors.Highlight
                    lblS16.ForeColor = SystemColors.HighlightText
               Case 17
                    lblS17.BackColor = SystemColors.Highlight
                    lblS17.ForeColor = SystemColors.HighlightText
               Case 18
                    lblS18.BackColor = SystemColors.Highlight
                    lblS18.ForeColor = SystemColors.HighlightText
               Case 19
                    lblS19.BackColor = SystemColors.Highlight
                    lblS19.ForeColor = SystemColors.HighlightText
               Case 20
                    lblS20.BackColor = SystemColors.Highlight
                    lblS20.ForeColor = SystemColors.HighlightText
               Case 21
                    lblS21.BackColor = SystemColors.Highlight
                    lblS21.ForeColor = SystemColors.HighlightText
               Case 22
                    lblS22.BackColor = SystemColors.Highlight
                    lblS22.ForeColor = SystemColors.HighlightText
               Case 23
                    lblS23.BackColor = SystemColors.Highlight
                    lblS23.ForeColor = SystemColors.HighlightText
               Case 24
                    lblS24.BackColor = SystemColors.Highlight
                    lblS24.ForeColor = SystemColors.HighlightText
               Case 25
                    lblS25.BackColor = SystemColors.Highlight
                    lblS25.ForeColor = SystemColors.HighlightText
               Case 26
                    lblS26.BackColor = SystemColors.Highlight
                    lblS26.ForeColor = SystemColors.HighlightText
               Case 27
                    lblS27.BackColor = SystemColors.Highlight
                    lblS27.ForeColor = SystemColors.HighlightText
               Case 28
                    lblS28.BackColor = SystemColors.Highlight
                    lblS28.ForeColor = SystemColors.HighlightText
               Case 29
                    lblS29.BackColor = SystemColors.Highlight
                    lblS29.ForeColor = SystemColors.HighlightText
          End Select
     End Sub

     Private Sub frmRxLabel_Start_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
          ' Places the dialog at a fixed offset from the main form. For example, a main form at
          ' Top 100 and Left 50 puts the dialog at Top 225 and Left 250.
          Me.Top = CType(RenbeTix.AppHost.AppContext.MainForm.Top + 125, Integer)
          Me.Left = CType(RenbeTix.AppHost.AppContext.MainForm.Left + 200, Integer)

          ' Settings are stored as text, and "0" is the default when the entry is absent. A stored
          ' value that is not numeric makes this CType conversion throw, so the form would fail to
          ' load.
          selectedPosition = CType(RenbeTix.AppHost.AppContext.Session.SettingsStore.GetSetting("Labels", "Start Position", "0"), Integer)
          ' The VB string-to-Boolean conversion accepts "True" and "False" and treats numeric text
          ' as nonzero-means-True. The default "0" therefore gives False and checks rdoLast, while
          ' the "True" written by btnOK_Click checks rdoOne.
          If CType(RenbeTix.AppHost.AppContext.Session.SettingsStore.GetSetting("Labels", "Reset Position", "0"), Boolean) = True Then
               rdoOne.Checked = True
          Else
               rdoLast.Checked = True
          End If

          ' Loading sets selectedPosition directly instead of going through lblS_Click, so the
          ' grid must be painted here to show the stored cell.
          HighlightSelection()
     End Sub

     Private Sub btnOK_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
          ' The position is saved as decimal text, so 7 becomes "7" and reads back through the
          ' Integer conversion in Load. The radio state is saved as "True" or "False", which the
          ' Boolean conversion in Load accepts.
          RenbeTix.AppHost.AppContext.Session.SettingsStore.SaveSetting("Labels", "Start Position", CType(selectedPosition, String))
          RenbeTix.AppHost.AppContext.Session.SettingsStore.SaveSetting("Labels", "Reset Position", CType(rdoOne.Checked, String))

          ' Settings are written before the result is set, so a caller that sees OK can read the
          ' new values at once. A caller that sees Cancel finds the store unchanged.
          Me.DialogResult = System.Windows.Forms.DialogResult.OK
          Me.Close()
     End Sub

     Private Sub btnCancel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
          ' Nothing is saved on this path, so clicks made in the grid are discarded.
          Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
          Me.Close()
     End Sub

     Private Sub btnHelp_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
          ShowHelp()
     End Sub

     ''' <summary>
     ''' Setting Handled to True marks the help request as dealt with, so the default processing
     ''' does not run as well. F1 and the help button both go through ShowHelp.
     ''' </summary>
     Private Sub frmRxLabel_Start_HelpRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
          eventArgs.Handled = True
          ShowHelp()
     End Sub

     Private Sub ShowHelp()
          ' Passes the main form, not this dialog, as the owner for the help display, together
          ' with the topic key "SysLabelStart".
          RenbeTix.Support.cGen.ShowHelpTopic(CType(RenbeTix.AppHost.AppContext.MainForm, Form), "SysLabelStart")
     End Sub
End Class
End Namespace
