' Lets the user lay out the leave balances report. Loading restores the saved column count and
' employee-selection options and fills a list with active leave types, which mouse drags then copy
' into numbered column boxes. Every report item lives in the report object's RpItemAL list, where
' status NW marks an item shown in a column and OL marks one retired. Drops, drags out of a box
' and Clear only change these statuses, and RefreshDropBoxes rebuilds the boxes from them. The
' column count limits which boxes accept drops, and OK writes the options as default settings and
' saves every item in the list.
Option Explicit On 

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class frmRxLV_Balances_Setup

   ''' <summary>
   ''' Report whose RpItemAL holds every item placed or retired while the form is open; it is
   ''' created in the constructor and shared by all the handlers.
   ''' </summary>
   Private m_hw As Reports.LeaveBalancesReport
   ''' <summary>
   ''' Stays False until load has set the saved control values, so the ValueChanged event raised by
   ''' setting nudColumns during load does not run UpdateColumnLimits early.
   ''' </summary>
   Private m_bFormLoaded As Boolean = False
   ''' <summary>
   ''' Counter bumped at each drag start, so every dragged copy gets a new Index; drop and drag-out
   ''' find a box's item in the list by this Index. The first drag gets 1.
   ''' </summary>
   Private m_Index As Integer
   ''' <summary>
   ''' Named data format for the drag payload; drops whose data lacks it are ignored.
   ''' </summary>
   Private m_format As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

   Public Sub New()
      InitializeComponent()
      m_hw = New Reports.LeaveBalancesReport
   End Sub

   Private Sub frmRx_LV_Balances_Setup_FormClosing(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      ' Runs on every close, whether through OK, Cancel or the window's close box, so the form
      ' stack loses one entry each time the form closes.
      Reports.AppState.Session.FormStack.Pop()
   End Sub

   Private Sub btnCancel_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles btnCancel.Click
      Me.Close()
   End Sub

   Private Sub Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
         Handles Me.Load
      Dim cmd As New System.Data.OleDb.OleDbCommand

      cmd.Connection = Reports.AppState.Company.Connection

      ' Settings come back as strings, with the given default when none is stored. Setting the
      ' column count here raises ValueChanged before m_bFormLoaded is set.
      nudColumns.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.LV_BALANCES_REPORT, "Columns Per Page", "3"))
      ' The defaults are "1" and "0", while OK writes "True" or "False" through CStr; CBool
      ' accepts both forms, so saved and default values load alike.
      If CBool(Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.LV_BALANCES_REPORT, "Select Automatic", "1")) Then
         'Automatic employee selection.
         rdoAutomatic.Checked = True
      Else
         'Manual employee selection.
         rdoManual.Checked = True
      End If

      chkInSetup.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.LV_BALANCES_REPORT, "Include Only with Leave", "0"))
      chkInactive.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.LV_BALANCES_REPORT, "Include Inactive", "0"))

      m_bFormLoaded = True
      ' Called here now that the flag is set, to gray out the boxes beyond the loaded column
      ' count.
      UpdateColumnLimits()

      Dim dr As System.Data.OleDb.OleDbDataReader
      ' Lists active leave types other than the Ot record type, in list position order; each row
      ' becomes an item whose Title is what the list shows.
      cmd.CommandText = "SELECT Id, Title, ShortTitle FROM aCoLv WHERE Status = " & _
            Status.Active & " AND RecordType <> " & RecordType.Ot & " ORDER BY ListPosition"
      dr = cmd.ExecuteReader()
      Try
         lstLv.Items.Clear()
         lstLv.DisplayMember = "Title"
         Dim rpi As clsRpItem
         Do While dr.Read
            rpi = New clsRpItem
            rpi.Title = CType(dr("Title"), String)
            rpi.Abbreviation = CType(dr("ShortTitle"), String)
            rpi.Family = RpItemFamily.LV
            rpi.IdItem = CType(dr("Id"), Short)
            lstLv.Items.Add(rpi)
         Loop
      Finally
         ' Closing in Finally frees the reader even when a row fails to convert.
         dr.Close()
      End Try

      ' Shows any NW items already in the report's list in their boxes.
      RefreshDropBoxes()

   End Sub

   Private Sub lst_MouseDown(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstLv.MouseDown

      Dim lst As ListBox = DirectCast(sender, ListBox)
      ' IndexFromPoint returns -1 when the click misses every entry, so nothing is dragged then.
      Dim index As Integer = lst.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))

      If index >= 0 Then
         lst.SetSelected(index, True)
         m_Index += 1
         ' The list entry stays in the list and a fresh copy with the next Index is dragged, so
         ' one leave type can be placed in several columns. The copy stays OL until a drop makes
         ' it NW.
         Dim rpiFrom As RenbeTix.Support.clsRpItem = CType(lst.Items(index), RenbeTix.Support.clsRpItem)
         Dim rpi As New RenbeTix.Support.clsRpItem
         rpi.Title = rpiFrom.Title
         rpi.Abbreviation = rpiFrom.Abbreviation
         rpi.Family = rpiFrom.Family
         rpi.IdItem = rpiFrom.IdItem
         rpi.RpIdentifier = RpIdentifier.LV_BALANCES_REPORT
         rpi.Index = m_Index
         rpi.Status = Status.OL
         Dim dtoReportItem As New DataObject(m_format.Name, rpi)
         lst.DoDragDrop(dtoReportItem, DragDropEffects.Copy)
      End If

   End Sub

   Private Sub drp_DragDrop(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.DragEventArgs) _
         Handles drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, _
         drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, _
         drp010.DragDrop, drp011.DragDrop

      Dim rpi As New clsRpItem, drp As RenbeTix.Controls.DropBox
      drp = CType(sender, RenbeTix.Controls.DropBox)
      If Not e.Data.GetDataPresent(m_format.Name) Then Exit Sub

      ' The item now shown in the target box is found by Index and retired, so the drop replaces
      ' it instead of stacking on it.
      For Each rpi In m_hw.RpItemAL
         If rpi.Index = drp.RpItem.Index Then
            rpi.Status = Status.OL
            Exit For
         End If
      Next

      ' The dropped copy takes the box's line and column and becomes NW, then is appended to the
      ' list and shown by RefreshDropBoxes.
      rpi = CType(e.Data.GetData(m_format.Name), RenbeTix.Support.clsRpItem)
      rpi.LinNumber = drp.LinNumber
      rpi.ColNumber = drp.ColNumber
      rpi.Status = Status.NW
      rpi.RpIdentifier = RpIdentifier.LV_BALANCES_REPORT
      m_hw.RpItemAL.Add(rpi)

      RefreshDropBoxes()

   End Sub

   Private Sub drp_DragEnter(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.DragEventArgs) _
         Handles drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, _
         drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, _
         drp010.DragEnter, drp011.DragEnter

      e.Effect = DragDropEffects.Copy

   End Sub

   Private Sub drp_MouseDown(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.MouseEventArgs) _
         Handles drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, _
         drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, _
         drp010.MouseDown, drp011.MouseDown

      Dim drp As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)

      ' A blank box holds no report item, so there is nothing to drag.
      If Not m_hw.RpItemAL.Contains(drp.RpItem) Then
         Exit Sub
      End If

      ' The copy gets a new Index so it is never matched as the item being moved out.
      m_Index += 1

      Dim rpi As New RenbeTix.Support.clsRpItem
      rpi.Family = drp.RpItem.Family
      rpi.IdItem = drp.RpItem.IdItem
      rpi.Title = drp.RpItem.Title
      rpi.Abbreviation = drp.RpItem.Abbreviation
      rpi.RpIdentifier = RpIdentifier.LV_BALANCES_REPORT
      rpi.Index = m_Index
      rpi.Status = Status.OL

      Dim rpiX As clsRpItem
      ' The original is retired and the box blanked before the drag begins. Dropping the item
      ' anywhere but a box therefore removes it from the layout, while dropping it on a box adds
      ' the copy there.
      For Each rpiX In m_hw.RpItemAL
         If rpiX.Index = drp.RpItem.Index Then
            rpiX.Status = Status.OL
            Exit For
         End If
      Next

      drp.RpItem = New RenbeTix.Support.clsRpItem
      Dim dto As New DataObject(m_format.Name, rpi)

      drp.DoDragDrop(dto, DragDropEffects.Copy)

   End Sub

   Private Sub UpdateColumnLimits()
      'Set the AllowDrop property based on the # of Columns.
      Dim abAllowDrop(11) As Boolean, abColor(11) As System.Drawing.Color
      Dim i As Integer

      If m_bFormLoaded = False Then
         Exit Sub
      End If

      ' Slot 0 is filled but never used. For example, with 3 columns drp01 to drp03 turn white and
      ' accept drops, and drp04 to drp011 take the control color and refuse them. Items already in
      ' refused boxes stay put until OK checks for them.
      For i = 0 To 11
         If i <= Convert.ToInt32(nudColumns.Value) Then
            abAllowDrop(i) = True
            abColor(i) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
         Else
            abAllowDrop(i) = False
            abColor(i) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
         End If
      Next

      drp01.BackColor = abColor(1)
      drp01.AllowDrop = abAllowDrop(1)
      drp02.BackColor = abColor(2)
      drp02.AllowDrop = abAllowDrop(2)
      drp03.BackColor = abColor(3)
      drp03.AllowDrop = abAllowDrop(3)
      drp04.BackColor = abColor(4)
      drp04.AllowDrop = abAllowDrop(4)
      drp05.BackColor = abColor(5)
      drp05.AllowDrop = abAllowDrop(5)
      drp06.BackColor = abColor(6)
      drp06.AllowDrop = abAllowDrop(6)
      drp07.BackColor = abColor(7)
      drp07.AllowDrop = abAllowDrop(7)
      drp08.BackColor = abColor(8)
      drp08.AllowDrop = abAllowDrop(8)
      drp09.BackColor = abColor(9)
      drp09.AllowDrop = abAllowDrop(9)
      drp010.BackColor = abColor(10)
      drp010.AllowDrop = abAllowDrop(10)
      drp011.BackColor = abColor(11)
      drp011.AllowDrop = abAllowDrop(11)

   End Sub

   Private Sub nudColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged

      UpdateColumnLimits()

   End Sub

   Private Sub RefreshDropBoxes()
      'Blank the dropboxes.
      Dim ctl As System.Windows.Forms.Control
      Dim rpi As clsRpItem

      ' Only drop boxes placed directly on the form are found. Boxes are then filled from NW items
      ' matched on column number alone, so if two NW items share a column, the one later in
      ' RpItemAL ends up in the box.
      For Each ctl In Me.Controls
         If TypeOf ctl Is RenbeTix.Controls.DropBox Then
            CType(ctl, RenbeTix.Controls.DropBox).RpItem = New RenbeTix.Support.clsRpItem
         End If
      Next

      'Then show the current report items.
      For Each rpi In m_hw.RpItemAL
         If rpi.Status = Status.NW Then
            For Each ctl In Me.Controls
               If TypeOf ctl Is RenbeTix.Controls.DropBox _
                     AndAlso CType(ctl, RenbeTix.Controls.DropBox).ColNumber = rpi.ColNumber Then
                  CType(ctl, RenbeTix.Controls.DropBox).RpItem = rpi
               End If
            Next
         End If
      Next

   End Sub

   Private Sub rdoAutomatic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAutomatic.CheckedChanged
      ' The two include options apply only to automatic selection, so they are disabled while
      ' manual selection is chosen.
      chkInSetup.Enabled = rdoAutomatic.Checked
      chkInactive.Enabled = rdoAutomatic.Checked
   End Sub

   Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
      '1. Verify that there is nothing located outside the columns.
      Dim rpi As clsRpItem
      Dim bOutsideRange As Boolean = False
      For Each rpi In m_hw.RpItemAL
         ' The check counts only shown (NW) items. For example, with 4 columns an
         ' item in column 6 triggers the prompt.
         If rpi.Status = Status.NW AndAlso rpi.ColNumber > Convert.ToInt32(nudColumns.Value) Then
            bOutsideRange = True
            Exit For
         End If
      Next

      If bOutsideRange Then
         Dim sMessage As String
         sMessage = "Some report items are located outside the column limits.  These items " _
               & "must either be deleted or moved to locations inside the limits.  Do you want " _
               & "to delete these items?"
         ' Answering No leaves the dialog open with nothing written or saved.
         If MessageBox.Show(sMessage, "Invalid Item Location", _
               MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
               MessageBoxDefaultButton.Button1) = DialogResult.No Then
            Exit Sub
         Else
            For Each rpi In m_hw.RpItemAL
               ' Here any item past the limit is retired, whether it is NW or already OL.
               If rpi.ColNumber > Convert.ToInt32(nudColumns.Value) Then
                  rpi.Status = Status.OL
               End If
            Next
         End If
      End If

      '2. Save the values.
      Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.LV_BALANCES_REPORT, "Columns Per Page", CStr(nudColumns.Value))
      Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.LV_BALANCES_REPORT, "Select Automatic", CStr(rdoAutomatic.Checked))
      Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.LV_BALANCES_REPORT, "Include Only with Leave", CStr(chkInSetup.Checked))
      Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.LV_BALANCES_REPORT, "Include Inactive", CStr(chkInactive.Checked))

      'Then save the report.
      For Each rpi In m_hw.RpItemAL
         ' Every item in the list is saved with its current status, retired ones included. The
         ' connection comes from the session's company command, not the one used while loading.
         rpi.Save(Reports.AppState.Session.Co.Cmd.Connection)
      Next

      ' Only this path sets the OK result; Cancel and the close box leave the default.
      Me.DialogResult = DialogResult.OK
      Me.Close()

   End Sub

   Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
      Dim rpi As clsRpItem

      'First remove it from the TempItem collection.
      For Each rpi In m_hw.RpItemAL
         ' Clear only retires items and blanks the boxes; nothing is saved until OK.
         rpi.Status = Status.OL
      Next

      RefreshDropBoxes()

   End Sub

   Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
         Handles btnHelp.Click
      Help()
   End Sub

   Private Sub frmHelp(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
      ' Marking the event handled stops the request from passing on to the parent form, so F1
      ' shows the same single topic as the Help button.
      e.Handled = True
      Help()
   End Sub

   Private Sub Help()
      cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpLV_Balances_Setup")
   End Sub

End Class
End Namespace
