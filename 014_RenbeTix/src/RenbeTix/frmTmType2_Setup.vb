' A setup dialog that lets the user lay out timesheet report columns by dragging income items from
' two lists into a row of drop boxes. Form_Load reads the saved layout into mItems and fills the
' lists from active income rows. Dragging builds a clsRpItem carried in a DataObject under a
' private format. ListBox_DragDrop places it in mItems and calls Display to redraw the boxes.
' Items are marked ToDelete rather than removed, and nothing is written until btnOK_Click calls
' Save on each item and stores the days-displayed setting.
#Region "Imports statements"
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports
#End Region

Namespace RenbeTix

Partial Public Class frmTmType2_Setup

   ''' <summary>
   ''' The mode only chooses the layout and the help topic. The D modes hide the days group and end
   ''' the form below the hourly list, while the G modes show the group and end the form below it,
   ''' with the same 85-pixel margin.
   ''' </summary>
   Public Sub New(ByVal ae_Mode As TGeneral.ppTmMode)
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

      mMode = ae_Mode

      Select Case ae_Mode
         Case TGeneral.ppTmMode.DHourly_Mode, _
              TGeneral.ppTmMode.DPiece_Mode, _
              TGeneral.ppTmMode.DSales_Mode, _
              TGeneral.ppTmMode.DOther_Mode

            grpDays.Visible = False
            Me.Height = lstHourly.Top + lstHourly.Height + 85

         Case TGeneral.ppTmMode.GHourly_Mode, _
              TGeneral.ppTmMode.GPiece_Mode, _
              TGeneral.ppTmMode.GSales_Mode, _
              TGeneral.ppTmMode.GOther_Mode

            grpDays.Visible = True
            Me.Height = grpDays.Top + grpDays.Height + 85

      End Select

   End Sub

#Region " Support Variables "

   '*************************************************************************
   '  Mode of use
   '*************************************************************************
   Private mMode As TGeneral.ppTmMode

   '*************************************************************************
   '  Variables for drag and drop
   '*************************************************************************
   Private mDragIndex As Integer
   ''' <summary>
   ''' Named clipboard format shared by every drag source and drop target here; ListBox_DragDrop
   ''' ignores any data not stored under this name.
   ''' </summary>
   Private ReadOnly mRpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

   '.........................................................................
   '  Items in current Display
   '.........................................................................
   Private mItems As New ArrayList

#End Region

#Region " Form Event Handlers "

#Region " Initialization & Termination "

   '=======================================================[ btnCancel_Click ]
   '=========================================================================
   Private Sub btnCancel_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                           Handles btnCancel.Click

      ' Only btnOK_Click calls Save, so closing here leaves every change made in the dialog
      ' unstored.
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()

   End Sub

   '=================================================[ Form_Load ]
   '=========================================================================
   Private Sub Form_Load(ByVal sender As System.Object, _
                         ByVal e As System.EventArgs) _
                     Handles MyBase.Load

      Dim cmd As OleDb.OleDbCommand
      Dim rd As OleDb.OleDbDataReader
      Dim item As RenbeTix.Support.clsRpItem

      Cursor.Current = Cursors.WaitCursor

      '......................................................................
      '  Load display columns
      '......................................................................
      mItems = ReportItemBase.LoadRpItems(RpIdentifier.TimesheetData, True)

      ' With no saved items the dialog starts at two columns. Otherwise it shows up to the highest
      ' saved column, within the Maximum of nudColumns (eight).
      If mItems.Count <= 0 Then
         ' Setting the value raises ValueChanged when it differs from the current one, and
         ' Control_Background then greys out the unused boxes.
         nudColumns.Value = 2
      Else
         Dim iCols As Integer = 0
         For Each item In mItems
            ' Columns are numbered from 0, so the count is the highest column plus one: saved
            ' items in columns 0 and 4 give iCols = 5.
            If item.ColNumber >= iCols Then iCols = item.ColNumber + 1
         Next
         nudColumns.Value = Math.Min(nudColumns.Maximum, CDec(iCols))
      End If

      '......................................................................
      '  Get list of income items to display in the "Hourly" income
      '......................................................................
      cmd = AppState.Session.Co.Cmd
      ' Calculation codes 1, 2, 6 and 7 feed the hourly list; codes 3, 4 and 5 go to the amount
      ' list in the second query.
      cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation" & _
                        " FROM aCoInc WHERE Status = " & Status.Active & _
                        " AND (Calculation = 1 OR" & _
                              " Calculation = 2 OR" & _
                              " Calculation = 6 OR" & _
                              " Calculation = 7)" & _
                      " ORDER BY ListPosition"
      ' The reader has to be closed before the next query reuses the command, since an OleDb
      ' connection allows only one open reader.
      rd = AppState.Session.Co.Cmd.ExecuteReader

      lstHourly.Items.Clear()
      lstHourly.DisplayMember = "Title"
      While rd.Read()
         item = New clsRpItem
         item.Title = rd("Title")

         ' The abbreviation becomes a two-line heading, code plus unit. Codes 1 and 7 both map to
         ' hours and ActiveTime. A row whose code matches no case keeps the item's default
         ' Abbreviation and Family.
         Select Case CInt(rd("Calculation"))
            Case 1, 7
               item.Abbreviation = CStr(rd("Abbreviation")) & ControlChars.CrLf & "Hours"
               item.Family = RpItemFamily.ActiveTime
            Case 2
               item.Abbreviation = CStr(rd("Abbreviation")) & ControlChars.CrLf & "Pieces"
               item.Family = RpItemFamily.ActiveTmPiece
            Case 6
               item.Abbreviation = CStr(rd("Abbreviation")) & ControlChars.CrLf & "Sales"
               item.Family = RpItemFamily.ActiveTmSales
         End Select

         item.IdItem = CShort(rd("Id"))
         lstHourly.Items.Add(item)
      End While
      rd.Close()

      '......................................................................
      '  Get list of income items to display in the "Other" income
      '......................................................................
      cmd = AppState.Session.Co.Cmd
      cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation" & _
                        " FROM aCoInc WHERE Status = " & Status.Active & _
                        " AND (Calculation = 5 OR" & _
                              " Calculation = 4 OR" & _
                              " Calculation = 3)" & _
                      " ORDER BY ListPosition"
      rd = AppState.Session.Co.Cmd.ExecuteReader

      lstAmount.Items.Clear()
      lstAmount.DisplayMember = "Title"
      While rd.Read()
         item = New clsRpItem
         item.Title = rd("Title")
         ' Every code in this list is shown as an amount with the ActiveTmAmount family.
         item.Abbreviation = CStr(rd("Abbreviation")) & ControlChars.CrLf & "Amount"
         item.Family = RpItemFamily.ActiveTmAmount
         item.IdItem = CShort(rd("Id"))
         lstAmount.Items.Add(item)
      End While
      rd.Close()

      '......................................................................
      '  Establish starting values that might be changed during setup
      '......................................................................
      mDragIndex = 100
      Display()
      nud.Value = CInt(AppState.Company.GetSetting("Timesheet", _
                                 "Type-2 Days Displayed", _
                                 "5"))

      Cursor.Current = Cursors.Default

   End Sub

   '===============================================[ Control_Background ]
   '=========================================================================
   Private Sub Control_Background()

      ' The arrays are sized for 3 rows by 12 columns, but only row 0, columns 0 to 7, is applied
      ' to the eight boxes.
      Const c_MaxCol As Integer = 11
      Const c_MaxRow As Integer = 2

      Dim Active(c_MaxRow, c_MaxCol) As Boolean
      Dim LastRow, LastCol, R, C As Integer
      Dim cBack(c_MaxRow, c_MaxCol) As Color

      ' Example: nudColumns = 3 gives LastCol = 2, so drp0 to drp2 get the window colour and
      ' accept drops, while drp3 to drp7 turn grey and refuse them.
      LastCol = Convert.ToInt32(nudColumns.Value) - 1

      For R = 0 To c_MaxRow
         For C = 0 To c_MaxCol
            ' LastRow is never assigned and keeps its default of 0, so only row 0 can be active.
            If R <= LastRow And C <= LastCol Then
               Active(R, C) = True
               cBack(R, C) = Color.FromKnownColor(KnownColor.Window)
            Else
               Active(R, C) = False
               cBack(R, C) = Color.FromKnownColor(KnownColor.Control)
            End If
         Next
      Next

      drp0.BackColor = cBack(0, 0)
      drp0.AllowDrop = Active(0, 0)
      drp1.BackColor = cBack(0, 1)
      drp1.AllowDrop = Active(0, 1)
      drp2.BackColor = cBack(0, 2)
      drp2.AllowDrop = Active(0, 2)
      drp3.BackColor = cBack(0, 3)
      drp3.AllowDrop = Active(0, 3)
      drp4.BackColor = cBack(0, 4)
      drp4.AllowDrop = Active(0, 4)
      drp5.BackColor = cBack(0, 5)
      drp5.AllowDrop = Active(0, 5)
      drp6.BackColor = cBack(0, 6)
      drp6.AllowDrop = Active(0, 6)
      drp7.BackColor = cBack(0, 7)
      drp7.AllowDrop = Active(0, 7)

   End Sub

   Private Sub nudColumns_ValueChanged(ByVal sender As Object, _
                               ByVal e As System.EventArgs) _
                           Handles nudColumns.ValueChanged

      Control_Background()

   End Sub

#End Region

#Region " Display "

   '====================================================[ Display ]
   '=========================================================================
   Private Sub Display()

      ' Only controls placed directly on the form are reached through Me.Controls, and boxes are
      ' matched by column alone, ignoring LinNumber. If two active items share a column, the later
      ' one in mItems is the one shown.
      Dim item As RenbeTix.Support.clsRpItem

      For Each Control As Control In Me.Controls
         If TypeOf (Control) Is RenbeTix.Controls.DropBox Then
            ' Every box is emptied first, so a box whose item was marked ToDelete shows blank
            ' after the redraw.
            CType(Control, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
         End If
      Next

      For Each item In mItems
         If item.Status = RenbeTix.Support.cEnum.Status.Active Then
            For Each Control As Control In Me.Controls
               If TypeOf (Control) Is RenbeTix.Controls.DropBox Then
                  If CType(Control, RenbeTix.Controls.DropBox).ColNumber = item.ColNumber Then
                     CType(Control, RenbeTix.Controls.DropBox).RpItem = item
                  End If
               End If
            Next
         End If
      Next

   End Sub

#End Region

#Region " Drop Down List Box Events "

   ''' <summary>
   ''' Handles both source lists. The clicked entry is copied so that the list item stays unchanged
   ''' and each drag carries its own fresh Index. The copy is marked ToDelete until ListBox_DragDrop
   ''' activates it, so a drag released outside any box never reaches mItems.
   ''' </summary>
   Private Sub lstAmount_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAmount.MouseDown, lstHourly.MouseDown

      Dim ActiveRpItem As RenbeTix.Support.clsRpItem
      Dim ClickedRpItem As RenbeTix.Support.clsRpItem
      Dim Index As Integer
      Dim d As DataObject

      Index = CType(sender, ListBox).IndexFromPoint(New Point(e.X, e.Y))

      If Index >= 0 Then
         CType(sender, ListBox).SetSelected(Index, True)

         ' The new Index is what later lets the drop box find this item in mItems again.
         mDragIndex += 1

         ClickedRpItem = CType(CType(sender, ListBox).Items(Index), RenbeTix.Support.clsRpItem)

         ActiveRpItem = New clsRpItem()
         ActiveRpItem.Abbreviation = ClickedRpItem.Abbreviation
         ActiveRpItem.Family = ClickedRpItem.Family
         ActiveRpItem.IdItem = ClickedRpItem.IdItem
         ActiveRpItem.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.TimesheetData
         ActiveRpItem.Index = mDragIndex
         ActiveRpItem.Status = RenbeTix.Support.cEnum.Status.ToDelete

         d = New DataObject(mRpItemFormat.Name, ActiveRpItem)
         ' DoDragDrop blocks until the drag ends, so any DragDrop handler has already run when it
         ' returns.
         CType(sender, ListBox).DoDragDrop(d, DragDropEffects.Copy)

      End If

   End Sub


   Private Sub ListBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp7.DragEnter, drp6.DragEnter, drp5.DragEnter, drp4.DragEnter, drp3.DragEnter, drp2.DragEnter, drp1.DragEnter, drp0.DragEnter

      ' Any drag is accepted here; the format check happens in ListBox_DragDrop. Only boxes with
      ' AllowDrop set by Control_Background raise this event.
      e.Effect = DragDropEffects.Copy

   End Sub

   Private Sub ListBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp7.DragDrop, drp6.DragDrop, drp5.DragDrop, drp4.DragDrop, drp3.DragDrop, drp2.DragDrop, drp1.DragDrop, drp0.DragDrop

      Dim ObsoleteItem As New RenbeTix.Support.clsRpItem
      Dim DrpBox As RenbeTix.Controls.DropBox

      DrpBox = CType(sender, RenbeTix.Controls.DropBox)
      If Not e.Data.GetDataPresent(mRpItemFormat.Name) Then Exit Sub

      ' The item currently shown in the target box is found by Index and marked ToDelete, so a
      ' drop replaces what was there.
      For Each ObsoleteItem In mItems
         If ObsoleteItem.Index = DrpBox.RpItem.Index Then

            ObsoleteItem.Status = RenbeTix.Support.cEnum.Status.ToDelete
            Exit For

         End If
      Next

      ' For a drag from another box, this is the same object that is already in mItems. Contains
      ' then prevents a second entry, and the item is moved by rewriting its line and column.
      ' Example: dragging from drp2 to drp5 gives the item drp5's ColNumber and makes it Active
      ' again.
      ObsoleteItem = CType(e.Data.GetData(mRpItemFormat.Name), RenbeTix.Support.clsRpItem)

      ObsoleteItem.LinNumber = DrpBox.LinNumber
      ObsoleteItem.ColNumber = DrpBox.ColNumber
      ObsoleteItem.Status = RenbeTix.Support.cEnum.Status.Active
      ObsoleteItem.RpIdentifier = RpIdentifier.TimesheetData

      If Not mItems.Contains(ObsoleteItem) Then mItems.Add(ObsoleteItem)

      Display()

   End Sub

   Private Sub dropbox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp0.MouseDown, drp1.MouseDown, drp2.MouseDown, drp3.MouseDown, drp4.MouseDown, drp5.MouseDown, drp6.MouseDown, drp7.MouseDown

      Dim ObsoleteItem As RenbeTix.Support.clsRpItem = Nothing
      Dim DrpBox As RenbeTix.Controls.DropBox
      Dim d As DataObject

      DrpBox = CType(sender, RenbeTix.Controls.DropBox)

      For Each item As RenbeTix.Support.clsRpItem In mItems
         ' The box's RpItem is matched to its mItems entry through the Index set when the item was
         ' first dragged.
         If item.Index = DrpBox.RpItem.Index Then

            ObsoleteItem = item
            ' Marking the item before the drag makes dragging a column off the boxes delete it. If
            ' no box accepts the drop, nothing restores the status.
            ObsoleteItem.Status = RenbeTix.Support.cEnum.Status.ToDelete
            Exit For

         End If
      Next

      ' An empty box holds no item from mItems, so it starts no drag.
      If ObsoleteItem Is Nothing Then Exit Sub

      ' The box is cleared at once because Display is only called again by a successful drop.
      DrpBox.RpItem = New clsRpItem

      d = New DataObject(mRpItemFormat.Name, ObsoleteItem)
      DrpBox.DoDragDrop(d, DragDropEffects.Copy)

   End Sub

#End Region

#Region " Housekeeping Buttons "

   Private Sub btnOK_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) _
                       Handles btnOK.Click

      Dim bWarning As Boolean
      Dim item As RenbeTix.Support.clsRpItem

      bWarning = False

      ' Columns count from 0, so with 3 columns any shown item in column 3 or above is outside the
      ' limit.
      For Each item In mItems
         ' Only active items matter for the warning, since ToDelete items are not shown. Example:
         ' with nudColumns = 3 the last valid column is 2, so an active item in column 4 triggers
         ' the prompt.
         If item.Status = RenbeTix.Support.cEnum.Status.Active AndAlso item.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
            bWarning = True
            Exit For
         End If
      Next

      If bWarning Then
         Dim sd As DialogResult
         Dim message As String
         message = "Some items are located outside the column limit. " & _
                   " These items must either be deleted or moved to locations" & _
                   " inside the limits.  Do you want to delete these items?"
         sd = MessageBox.Show(message, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
         If sd = DialogResult.No Then
            Exit Sub
         Else
            ' Every item beyond the limit is marked, whatever its status.
            For Each item In mItems
               If item.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
                  item.Status = RenbeTix.Support.cEnum.Status.ToDelete
               End If
            Next
         End If
      End If

      For Each item In mItems
         ' Each item is passed to Save, including those marked ToDelete, so Save receives the
         ' pending deletions too.
         item.Save(AppState.Session.Co.Cmd.Connection)
      Next

      ' Reloading after the save replaces mItems with the layout as now stored.
      mItems = ReportItemBase.LoadRpItems(RpIdentifier.TimesheetData, True)

      AppState.Company.SaveSetting("Timesheet", "Type-2 Days Displayed", nud.Value)

      Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.Close()

   End Sub

   '=========================================================[ btnClear_Click ]
   '=========================================================================
   Private Sub btnClear_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                          Handles btnClear.Click

      Dim item As RenbeTix.Support.clsRpItem

      For Each item In mItems
         ' Items are only marked, so Cancel still leaves the stored layout untouched.
         item.Status = RenbeTix.Support.cEnum.Status.ToDelete
      Next

      Display()

   End Sub

   '==============================================================[ btnHelp ]
   '=========================================================================
   Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

      DoHelp()

   End Sub

   Private Sub frmTmType2_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

      ' Marking the event handled stops the default help handling, so only the topic from DoHelp
      ' is shown.
      hlpevent.Handled = True

      DoHelp()

   End Sub

   Private Sub DoHelp()

      ' The modes are grouped as in the constructor.
      Select Case mMode
         Case TGeneral.ppTmMode.DHourly_Mode, _
              TGeneral.ppTmMode.DPiece_Mode, _
              TGeneral.ppTmMode.DSales_Mode, _
              TGeneral.ppTmMode.DOther_Mode
            ' A mode outside these two groups matches no case and shows no help topic.
            cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeD")
         Case TGeneral.ppTmMode.GHourly_Mode, _
              TGeneral.ppTmMode.GPiece_Mode, _
              TGeneral.ppTmMode.GSales_Mode, _
              TGeneral.ppTmMode.GOther_Mode
            cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeG")
      End Select

   End Sub

#End Region

#End Region

End Class

End Namespace
