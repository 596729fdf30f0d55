' Edits the block layout of one check style: up to three vertical slots, numbered 0 to 2, each
' holding one block drawn as a draggable label on a panel. The blocks live in moCkStyle.BlockAL.
' FillBlocks rebuilds the labels from that list and numbers each block, then SetTops places each
' label by its slot. Every change to the model calls the two in that order. Dragging a label ends
' in ZoneSwap, which maps the drop height to a slot and swaps slots; pressing on a label goes
' through ChangeSelect, which marks one block as selected. Only OK writes the style through Save.
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum
Imports System.Drawing.Drawing2D

Public Class frmCkEdit_BlockLayout

    Private Shared mi_DownX As Integer
    ''' <summary>
    ''' Shared across the form and every BlockLabel. MouseDown stores the press height inside the
    ''' label here, and MouseMove measures the drag distance from it.
    ''' </summary>
    Private Shared mi_DownY As Integer

    ''' <summary>
    ''' Reset and counted up by FillBlocks; its running value becomes each block's 1-based Index.
    ''' </summary>
    Private mi_BlockCount As Integer
    Private mi_ZoneCount As Integer

    ''' <summary>
    ''' The style being edited, handed in by the caller. Adds, deletes and slot swaps change it in
    ''' place; Cancel only closes the form and does not save it.
    ''' </summary>
    Private moCkStyle As cCkStyle

    ''' <summary>
    ''' Shared by all labels. A left press sets it, a left release clears it, and MouseMove drags
    ''' only while it is True.
    ''' </summary>
    Private Shared mb_MouseDown As Boolean = False

    ''' <summary>
    ''' Keeps a reference to the caller's style rather than a copy, and opens the form as an MDI
    ''' child of the primary window.
    ''' </summary>
    Friend Sub New(ByVal ao_CkStyle As cCkStyle)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        moCkStyle = ao_CkStyle

        Me.MdiParent = fo_Core.fPrimary

    End Sub

    ''' <summary>
    ''' Rejects an empty title. Otherwise it copies the title and MICR choice into the style,
    ''' recomputes HasMessage, saves, publishes the style's Id through fi_IdSelected and closes.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim loCkBlock As cCkBlock

        ' An empty title stops the save and returns focus to the title box, so nothing is written.
        If txtTitle.Text.Length = 0 Then
            MessageBox.Show("The name of the check style cannot be blank.", "No Check Style Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtTitle.Focus()
            Exit Sub
        End If

        moCkStyle.Title = txtTitle.Text
        moCkStyle.IsMICR = chkMICR.Checked
        moCkStyle.HasMessage = False

        ' HasMessage is recomputed from scratch. It is set by any Valid block whose Identifier is
        ' Message.
        For Each loCkBlock In moCkStyle.BlockAL
            ' Blocks marked Deleted are still in BlockAL, so the Status test keeps them from
            ' setting HasMessage.
            If loCkBlock.Identifier = CkBlock.Message And loCkBlock.Status = Status.Valid Then
                moCkStyle.HasMessage = True
            End If
        Next

        moCkStyle.Save(fo_Program.Connection)
        ' Id is read after Save, so it carries whatever value Save leaves on the style.
        fi_IdSelected = moCkStyle.Id
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Finds which slots are taken and whether any check block exists, picks the lowest free slot
    ''' and asks the user for a block type. It then either refuses the block or builds it with
    ''' default elements for its type, places it in the free slot, appends it and rebuilds the
    ''' panel.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lo_BlockSelect As frmCkEdit_BlockSel
        Dim li_NewSlot As Integer
        Dim lf_HasCheck As Boolean
        ' Three flags for slots 0, 1 and 2. A Valid block with a slot outside that range would
        ' make the lookup below throw.
        Dim lb_SlotTaken(2) As Boolean
        Dim li_Ndx As Integer
        Dim loCkElement As cCkElement
        Dim loCkBlock As cCkBlock

        ' Stored before the elements are built because the Stub, Message and Setup cases read
        ' IsMICR to decide whether to add the MICRTopLeft element.
        moCkStyle.IsMICR = chkMICR.Checked

        'find out if there is a check
        For Each loCkBlock In moCkStyle.BlockAL
            If loCkBlock.Status = Status.Valid Then
                lb_SlotTaken(loCkBlock.Slot) = True

                Select Case loCkBlock.Identifier
                ' All three check kinds count as an existing check, so any one of them blocks
                ' adding another.
                Case CkBlock.Check, CkBlock.CheckFolded, CkBlock.CheckNoStub
                    lf_HasCheck = True

                End Select
            End If
        Next

        ' -1 means every slot is taken. Example: slots 0 and 2 are taken, so the loop below picks
        ' 1.
        li_NewSlot = -1

        For li_Ndx = 0 To 2
            If lb_SlotTaken(li_Ndx) = False Then
                li_NewSlot = li_Ndx
                Exit For
            End If
        Next

        lo_BlockSelect = New frmCkEdit_BlockSel
        If lo_BlockSelect.ShowDialog(Me) = DialogResult.OK Then
            loCkBlock = New cCkBlock(CType(CShort(CType(lo_BlockSelect.lst.SelectedItem, cListItem).Id), CkBlock))

            ' Room is checked only after the user has chosen a block, so a full layout is reported
            ' after the selection dialog closes.
            If li_NewSlot = -1 Then
                MessageBox.Show("There is not enough room on the check to add this block.  You must delete an existing block or rearrange the blocks to make room.", "No Room", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                lo_BlockSelect.Dispose()
                Exit Sub
            End If

            ' This method adds no elements for Check or CheckFolded, and none for kinds not listed
            ' here. Those two kinds get only the duplicate-check test.
            Select Case loCkBlock.Identifier
            Case CkBlock.Check, CkBlock.CheckFolded
                If lf_HasCheck Then
                    MessageBox.Show("There is already a check in the layout.  You can only have one check block.", "Too Many Checks", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    lo_BlockSelect.Dispose()
                    Exit Sub
                End If

            ' Stub default elements: an optional MICRTopLeft at (2,1), TopRight at (797,1), a
            ' title row at Y 22 with left pieces at X 2 and 478 and right pieces at X 480 and 797,
            ' and a body row at Y 42.
            Case CkBlock.Stub
                'add the MICR date if checked
                If moCkStyle.IsMICR Then
                    loCkElement = New cCkElement(
                        CkElement.MICRTopLeft
                    )
                    loCkElement.X = 2
                    loCkElement.Y = 1
                    loCkBlock.ElementAL.Add(loCkElement)
                End If

                loCkElement = New cCkElement(
                    CkElement.TopRight
                )
                loCkElement.X = 797
                loCkElement.Y = 1
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.LeftTitle
                )
                loCkElement.X = 2
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.LeftDash
                )
                loCkElement.X = 478
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.RightTitle
                )
                loCkElement.X = 480
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.RightDash
                )
                loCkElement.X = 797
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.Left
                )
                loCkElement.X = 1
                loCkElement.Y = 42
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.Right
                )
                loCkElement.X = 797
                loCkElement.Y = 42
                loCkBlock.ElementAL.Add(loCkElement)

            ' Message uses the same heading as Stub, but its body row is a single Message element
            ' at (2,42) instead of the Left and Right pair.
            Case CkBlock.Message
                'add the MICR date if checked
                If moCkStyle.IsMICR Then
                    loCkElement = New cCkElement(
                        CkElement.MICRTopLeft
                    )
                    loCkElement.X = 2
                    loCkElement.Y = 1
                    loCkBlock.ElementAL.Add(loCkElement)
                End If

                loCkElement = New cCkElement(
                    CkElement.TopRight
                )
                loCkElement.X = 797
                loCkElement.Y = 1
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.LeftTitle
                )
                loCkElement.X = 2
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.LeftDash
                )
                loCkElement.X = 478
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.RightTitle
                )
                loCkElement.X = 480
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.RightDash
                )
                loCkElement.X = 797
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.Message
                )
                loCkElement.X = 2
                loCkElement.Y = 42
                loCkBlock.ElementAL.Add(loCkElement)

            ' Setup places its fields in two columns. Left-column lines sit at X 16 and step down
            ' by 20 from Y 50 (NumberLine 50, FromLine 70, and so on to VoidAfterLine 290).
            ' Right-column values sit at X 420 and run from DateCheck at 50 to ChkNumCheck at 210.
            Case CkBlock.Setup
                'add the MICR date if checked
                If moCkStyle.IsMICR Then
                    loCkElement = New cCkElement(
                        CkElement.MICRTopLeft
                    )
                    loCkElement.X = 2
                    loCkElement.Y = 1
                    loCkBlock.ElementAL.Add(loCkElement)
                End If

                loCkElement = New cCkElement(
                CkElement.TopRight
                )
                loCkElement.X = 797
                loCkElement.Y = 1
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.RightDash
                )
                loCkElement.X = 797
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.DateLine
                )
                loCkElement.X = 2
                loCkElement.Y = 22
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.NumberLine
                )
                loCkElement.X = 16
                loCkElement.Y = 50
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.FromLine
                )
                loCkElement.X = 16
                loCkElement.Y = 70
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.ToLine
                )
                loCkElement.X = 16
                loCkElement.Y = 90
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.MemoLine
                )
                loCkElement.X = 16
                loCkElement.Y = 110
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.CheckLine
                )
                loCkElement.X = 16
                loCkElement.Y = 130
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.SecondCopyLine
                )
                loCkElement.X = 16
                loCkElement.Y = 150
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.MessageLine
                )
                loCkElement.X = 16
                loCkElement.Y = 170
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.WinWarrantyLine
                )
                loCkElement.X = 16
                loCkElement.Y = 190
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.WinGroupLine
                )
                loCkElement.X = 16
                loCkElement.Y = 210
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.WinExtraLine
                )
                loCkElement.X = 16
                loCkElement.Y = 230
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.AlignText
                )
                loCkElement.X = 16
                loCkElement.Y = 250
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.ForEmployerOnlyLine
                )
                loCkElement.X = 16
                loCkElement.Y = 270
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.VoidAfterLine
                )
                loCkElement.X = 16
                loCkElement.Y = 290
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.DateCheck
                )
                loCkElement.X = 420
                loCkElement.Y = 50
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.VendNumCheck
                )
                loCkElement.X = 420
                loCkElement.Y = 70
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.VendNameCheck
                )
                loCkElement.X = 420
                loCkElement.Y = 90
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.VendAddrCheck
                )
                loCkElement.X = 420
                loCkElement.Y = 110
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.GLCodeCheck
                )
                loCkElement.X = 420
                loCkElement.Y = 130
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.Memo1Check
                )
                loCkElement.X = 420
                loCkElement.Y = 150
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.Memo2Check
                )
                loCkElement.X = 420
                loCkElement.Y = 170
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.Memo3Check
                )
                loCkElement.X = 420
                loCkElement.Y = 190
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.ChkNumCheck
                )
                loCkElement.X = 420
                loCkElement.Y = 210
                loCkBlock.ElementAL.Add(loCkElement)

            ' The duplicate test here is the same as for Check and CheckFolded. The elements below
            ' are placed at fixed coordinates for a check with no stub.
            Case CkBlock.CheckNoStub
                If lf_HasCheck Then
                    MessageBox.Show("There is already a check in the layout.  You can only have one check block.", "Too Many Checks", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    lo_BlockSelect.Dispose()
                    Exit Sub
                End If

                loCkElement = New cCkElement(
                    CkElement.Amount
                )
                loCkElement.X = 200
                loCkElement.Y = 8
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.DateBox
                )
                loCkElement.X = 482
                loCkElement.Y = 8
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.ChkNum
                )
                loCkElement.X = 790
                loCkElement.Y = 8
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.AddEarrowText
                )
                loCkElement.X = 650
                loCkElement.Y = 97
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.AddEarrowLine
                )
                loCkElement.X = 655
                loCkElement.Y = 106
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.To
                )
                loCkElement.X = 12
                loCkElement.Y = 125
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.AmtLine
                )
                loCkElement.X = 80
                loCkElement.Y = 150
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.ObjectOf
                )
                loCkElement.X = 615
                loCkElement.Y = 135
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.ObjectOfLine
                )
                loCkElement.X = 620
                loCkElement.Y = 150
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.DateText
                )
                loCkElement.X = 18
                loCkElement.Y = 195
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.DollarsBox
                )
                loCkElement.X = 775
                loCkElement.Y = 185
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.SignLine
                )
                loCkElement.X = 480
                loCkElement.Y = 254
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.Authorize
                )
                loCkElement.X = 12
                loCkElement.Y = 266
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                    CkElement.AuthorizeLine
                )
                loCkElement.X = 60
                loCkElement.Y = 275
                loCkBlock.ElementAL.Add(loCkElement)

            ' Unlike Stub, Message and Setup, this case adds MICRTopLeft whether or not IsMICR is
            ' set. It then adds four text-and-line pairs, with text at X 65 and a line at X 130
            ' placed 10 lower, one pair every 40 (90/100, 130/140, 170/180, 210/220).
            Case CkBlock.StubNoCheck
                loCkElement = New cCkElement(
                CkElement.MICRTopLeft
                )
                loCkElement.X = 2
                loCkElement.Y = 1
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.TopRight
                )
                loCkElement.X = 797
                loCkElement.Y = 1
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.VoidText
                )
                loCkElement.X = 65
                loCkElement.Y = 90
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.AmtLine
                )
                loCkElement.X = 130
                loCkElement.Y = 100
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.VoidDate
                )
                loCkElement.X = 65
                loCkElement.Y = 130
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.AmtLine
                )
                loCkElement.X = 130
                loCkElement.Y = 140
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.VoidDayPay
                )
                loCkElement.X = 65
                loCkElement.Y = 170
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.AmtLine
                )
                loCkElement.X = 130
                loCkElement.Y = 180
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.VoidCheckNum
                )
                loCkElement.X = 65
                loCkElement.Y = 210
                loCkBlock.ElementAL.Add(loCkElement)

                loCkElement = New cCkElement(
                CkElement.AmtLine
                )
                loCkElement.X = 130
                loCkElement.Y = 220
                loCkBlock.ElementAL.Add(loCkElement)

            End Select

            ' The block goes at the end of BlockAL, so after FillBlocks its Index equals the new
            ' count of entries in the list.
            loCkBlock.Slot = li_NewSlot

            moCkStyle.BlockAL.Add(loCkBlock)

            FillBlocks()
            SetTops()
        End If

        ' Disposes the dialog after a cancel or a successful add. Each early exit above disposes
        ' it itself.
        lo_BlockSelect.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the block editor on the first selected block. It passes the checkbox's current MICR
    ''' state, not the stored IsMICR. If no block is selected, nothing happens.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim lo_BlockEdit As frmCkEdit_BlockEdit
        Dim loCkBlock As New cCkBlock
        Dim lf_Selected As Boolean

        lf_Selected = False

        ' ChangeSelect marks exactly one Index, so at most one block is selected when this runs.
        For Each loCkBlock In moCkStyle.BlockAL
            If loCkBlock.Selected Then
                lf_Selected = True
                Exit For
            End If
        Next

        If lf_Selected Then
            lo_BlockEdit = New frmCkEdit_BlockEdit(loCkBlock, chkMICR.Checked)
            lo_BlockEdit.ShowDialog()
            lo_BlockEdit.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Marks the selected block Deleted instead of removing it. It stays in BlockAL, so FillBlocks
    ''' still counts it when numbering but gives it no label, and slot checks skip it. Clearing
    ''' Selected lets SetTops disable Modify and Delete.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim loCkBlock As cCkBlock

        For Each loCkBlock In moCkStyle.BlockAL
            If loCkBlock.Selected Then
                loCkBlock.Status = Status.Deleted
                loCkBlock.Selected = False
                Exit For
            End If
        Next

        FillBlocks()
        SetTops()

    End Sub

    ''' <summary>
    ''' Loads the title and MICR flag. The MICR checkbox appears only when the program has that
    ''' feature, and the title can be edited only for Custom records.
    ''' </summary>
    Private Sub frmCkEdit_PageMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTitle.Text = moCkStyle.Title
        chkMICR.Checked = moCkStyle.IsMICR
        chkMICR.Visible = fo_Program.Feature(ProgramFeature.MICR)

        FillBlocks()
        SetTops()

        If moCkStyle.RecordType = RecordType.Custom Then
            txtTitle.ReadOnly = False
            txtTitle.TabStop = True
        Else
            txtTitle.ReadOnly = True
            txtTitle.TabStop = False
        End If

    End Sub

    ''' <summary>
    ''' Draws dotted dividers at Y 91 and 182. With label tops at 4, 95 and 186 and a label height
    ''' of 84, slot 0 fills 4–88, slot 1 fills 95–179 and slot 2 fills 186–270, each between the
    ''' lines.
    ''' </summary>
    Private Sub pnl_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl.Paint
        Dim lo_Pen As New Pen(Color.Black)

        lo_Pen.DashStyle = Drawing2D.DashStyle.Dot

        e.Graphics.DrawLine(lo_Pen, 0, 91, pnl.Width, 91)
        e.Graphics.DrawLine(lo_Pen, 0, 182, pnl.Width, 182)
        lo_Pen.Dispose()

    End Sub

    Private Sub frmCkEdit_BlockLayout_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs however the form closes, including OK and Cancel, removing the top entry of the
        ' core form stack.
        fo_Core.FormStack.Pop()

    End Sub

    ''' <summary>
    ''' Rebuilds the panel from scratch. Every block, deleted or not, gets a 1-based Index from its
    ''' list position, so Index stays tied to BlockAL order. Only Valid blocks get a label.
    ''' </summary>
    Private Sub FillBlocks()
        Dim lo_CkBlock As cCkBlock
        Dim lo_BlockLabel As BlockLabel

        ' Disposing a control removes it from its parent's Controls, so the loop always disposes
        ' entry 0 until none are left.
        Do While pnl.Controls.Count > 0
            pnl.Controls(0).Dispose()
        Loop
        pnl.Controls.Clear()

        mi_BlockCount = 0

        For Each lo_CkBlock In moCkStyle.BlockAL
            mi_BlockCount = mi_BlockCount + 1
            lo_CkBlock.Index = mi_BlockCount

            If lo_CkBlock.Status = Status.Valid Then
                lo_BlockLabel = New BlockLabel(lo_CkBlock.Identifier)

                ' Each new label gets its own handlers; the old labels are disposed above along
                ' with theirs.
                AddHandler lo_BlockLabel.DraggingFinished, AddressOf ZoneSwap
                AddHandler lo_BlockLabel.SelectChanged, AddressOf ChangeSelect

                lo_BlockLabel.Index = lo_CkBlock.Index
                lo_BlockLabel.Slot = lo_CkBlock.Slot
                lo_BlockLabel.Selected = lo_CkBlock.Selected
                ' Setting Parent adds the label to pnl.Controls, which is the collection SetTops
                ' and ChangeSelect walk.
                lo_BlockLabel.Parent = pnl
            End If
        Next

    End Sub

    ''' <summary>
    ''' Moves each label to the top of its slot with the panel hidden, then shows it. It enables
    ''' Modify and Delete only when some label is selected. A slot outside 0–2 leaves the label's
    ''' Top unchanged.
    ''' </summary>
    Private Sub SetTops()
        Dim loBlockLabel As BlockLabel
        Dim lf_Selected As Boolean

        pnl.Visible = False

        ' Every control in pnl is a BlockLabel because FillBlocks adds nothing else.
        For Each loBlockLabel In pnl.Controls
            Select Case loBlockLabel.Slot
            Case 0
                loBlockLabel.Top = 4
            Case 1
                loBlockLabel.Top = 95
            Case 2
                loBlockLabel.Top = 186
            End Select

            If loBlockLabel.Selected Then
                lf_Selected = True
            End If

            loBlockLabel.Visible = True
        Next

        pnl.Visible = True

        btnModify.Enabled = lf_Selected
        btnDelete.Enabled = lf_Selected

    End Sub

    ''' <summary>
    ''' Called when a drag ends with the label's Index and the release height in panel coordinates.
    ''' It turns the height into a slot and swaps the dragged block with whatever Valid block holds
    ''' that slot. Rebuilding afterwards also snaps the dragged label back into line.
    ''' </summary>
    Private Sub ZoneSwap(ByVal ai_Index As Integer, ByVal ai_Y As Integer)
        Dim li_Index As Integer
        Dim li_Slot As Integer
        Dim li_DropSlot As Integer
        Dim loCkBlock As cCkBlock

        ' The limits 95 and 186 are the tops of slots 1 and 2. Example: Y 120 gives slot 1, and Y
        ' 200 gives slot 2.
        If ai_Y < 95 Then
            li_DropSlot = 0
        ElseIf ai_Y < 186 Then
            li_DropSlot = 1
        Else
            li_DropSlot = 2
        End If

        ' Looks up the dragged block's current slot. The Index test finds one block because
        ' indexes are unique list positions.
        For Each loCkBlock In moCkStyle.BlockAL
            If loCkBlock.Status = Status.Valid And loCkBlock.Index = ai_Index Then
                li_Index = ai_Index
                li_Slot = loCkBlock.Slot

                Exit For
            End If
        Next

        ' Example: the dragged block is in slot 0 and is dropped in slot 2. The block in slot 2
        ' moves to 0 and the dragged block moves to 2. If slot 2 is empty, only the dragged block
        ' moves. Dropping on its own slot leaves it unchanged, because the slot test runs before
        ' the Index test.
        For Each loCkBlock In moCkStyle.BlockAL
            If loCkBlock.Status = Status.Valid Then
                If loCkBlock.Slot = li_DropSlot Then
                    loCkBlock.Slot = li_Slot
                End If

                If loCkBlock.Index = li_Index Then
                    loCkBlock.Slot = li_DropSlot
                End If
            End If
        Next

        FillBlocks()
        SetTops()

    End Sub

    ''' <summary>
    ''' Selects the block and the label whose Index matches and clears all others. Button states are
    ''' updated only by SetTops; after a left click, the release runs ZoneSwap, which calls it.
    ''' </summary>
    Private Sub ChangeSelect(ByVal ai_Index As Integer)
        Dim loCkBlock As cCkBlock
        Dim loBlockLabel As BlockLabel

        For Each loCkBlock In moCkStyle.BlockAL
            If loCkBlock.Index = ai_Index Then
                loCkBlock.Selected = True
            Else
                loCkBlock.Selected = False
            End If
        Next

        For Each loBlockLabel In pnl.Controls
            If loBlockLabel.Index = ai_Index Then
                loBlockLabel.Selected = True
            Else
                loBlockLabel.Selected = False
            End If
        Next

    End Sub

    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        ' Normalises the title with ProperNoun whenever focus leaves the box.
        txtTitle.Text = ProperNoun(txtTitle.Text)

    End Sub

    ''' <summary>
    ''' Copies the current title into the style first so the advanced form sees it, then passes it
    ''' the same style object.
    ''' </summary>
    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        Dim lo_BlockLayoutAdv As frmCkEdit_BlockLayoutAdv

        moCkStyle.Title = txtTitle.Text

        lo_BlockLayoutAdv = New frmCkEdit_BlockLayoutAdv(moCkStyle)

        lo_BlockLayoutAdv.ShowDialog()
        lo_BlockLayoutAdv.Dispose()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help()

    End Sub

    Private Sub frmCkEdit_PageMain_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops further processing of F1 here. The same topic as the
        ' Help button is shown.
        hlpevent.Handled = True

        Help()

    End Sub

    Private Sub Help()
        ShowHelpTopic(fo_Core.fPrimary, "CkStyleMod")

    End Sub

#Region " Block Layout Item Class "

    ''' <summary>
    ''' A label standing for one block. It carries the block's Index and Slot and reports drags and
    ''' clicks through events; the form changes the model.
    ''' </summary>
    Private Class BlockLabel
        Inherits Label

        Private mb_Selected As Boolean
        Private mi_Index As Integer
        Private mi_Slot As Integer

        Public Event DraggingFinished(ByVal ai_Index As Integer, ByVal ai_Y As Integer)
        Public Event SelectChanged(ByVal ai_Index As Integer)

        ''' <summary>
        ''' Sets text, colour, left edge and size from the block kind. Check kinds are tinted light
        ''' cyan and the others are white. Z-fold kinds are 196 wide at Left 12 and the rest are 212
        ''' wide at Left 4, so both span to the same centre (110). Every kind is 84 tall, and an
        ''' unlisted kind keeps the Label defaults.
        ''' </summary>
        Public Sub New(ByVal ai_Identifier As Integer)
            MyBase.New()

            Me.TextAlign = ContentAlignment.MiddleCenter
            Me.BorderStyle = BorderStyle.FixedSingle

            Select Case ai_Identifier
            Case CkBlock.Check
                Me.Text = "Check Block"
                Me.BackColor = Color.FromArgb(230, 255, 255)

                Me.Left = 4
                Me.Size = New Size(212, 84)

            Case CkBlock.Stub
                Me.Text = "Stub Block"
                Me.BackColor = Color.White

                Me.Left = 4
                Me.Size = New Size(212, 84)

            Case CkBlock.Message
                Me.Text = "Message Block"
                Me.BackColor = Color.White

                Me.Left = 4
                Me.Size = New Size(212, 84)

            Case CkBlock.Setup
                Me.Text = "Setup Data Block"
                Me.BackColor = Color.White

                Me.Left = 4
                Me.Size = New Size(212, 84)

            Case CkBlock.CheckFolded
                Me.Text = "Z-Fold Check Block"
                Me.BackColor = Color.FromArgb(230, 255, 255)

                Me.Left = 12
                Me.Size = New Size(196, 84)

            Case CkBlock.StubFolded
                Me.Text = "Z-Fold Stub Block"
                Me.BackColor = Color.White

                Me.Left = 12
                Me.Size = New Size(196, 84)

            Case CkBlock.AddressFolded
                Me.Text = "Z-Fold Address Block"
                Me.BackColor = Color.White

                Me.Left = 12
                Me.Size = New Size(196, 84)

            Case CkBlock.CheckNoStub
                Me.Text = "Handwritten Check Block"
                Me.BackColor = Color.FromArgb(230, 255, 255)

                Me.Left = 4
                Me.Size = New Size(212, 84)

            Case CkBlock.StubNoCheck
                Me.Text = "Handwritten Stub Block"
                Me.BackColor = Color.White

                Me.Left = 4
                Me.Size = New Size(212, 84)

            End Select
        End Sub

        ''' <summary>
        ''' A left press starts a drag and records where inside the label it happened. BringToFront
        ''' keeps the label above the others while it moves. SelectChanged is raised for any button.
        ''' </summary>
        Private Sub BlockLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
            If e.Button = MouseButtons.Left Then
                mb_MouseDown = True
                mi_DownY = e.Y
            End If

            Me.BringToFront()

            RaiseEvent SelectChanged(Index)

        End Sub

        ''' <summary>
        ''' e.Y is relative to the label, which moves with the mouse, so the label is shifted by the
        ''' distance from the press point. Example: pressed at 30, now at 38, so it moves down 8. X
        ''' stays fixed, so the drag is vertical only.
        ''' </summary>
        Private Sub BlockLabel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
            If mb_MouseDown Then
                Dim lo_Point As New Point

                lo_Point.X = Me.Left
                lo_Point.Y = Me.Location.Y + (e.Y - mi_DownY)

                Me.Location = lo_Point
            End If

        End Sub

        ''' <summary>
        ''' Turns the release point into a panel height: a Y past the label's 84-pixel height is
        ''' reduced by 84, then the label's Top is added. Example: Top 100 and e.Y 40 give 140 (slot
        ''' 1); e.Y 90 gives 106.
        ''' </summary>
        Private Sub BlockLabel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
            If e.Button = MouseButtons.Left Then
                mb_MouseDown = False

                Dim li_Y As Integer

                li_Y = e.Y

                If li_Y > 84 Then
                    li_Y = li_Y - 84
                End If

                li_Y = Me.Location.Y + li_Y

                RaiseEvent DraggingFinished(mi_Index, li_Y)
            End If

        End Sub

        Public Property Index() As Integer
            Get
                Return mi_Index
            End Get
            Set(ByVal Value As Integer)
                mi_Index = Value
            End Set
        End Property

        Public Property Slot() As Integer
            Get
                Return mi_Slot
            End Get
            Set(ByVal Value As Integer)
                mi_Slot = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter also switches the font, to bold 10 point when selected and regular 8.5 point
        ''' otherwise, which is how the selection shows on the panel.
        ''' </summary>
        Public Property Selected() As Boolean
            Get
                Return mb_Selected
            End Get

            Set(ByVal Value As Boolean)
                mb_Selected = Value

                If mb_Selected Then
                    Me.Font = New Font(Me.Font.FontFamily, 10, FontStyle.Bold)
                Else
                    Me.Font = New Font(Me.Font.FontFamily, 8.5, FontStyle.Regular)
                End If
            End Set
        End Property

    End Class

#End Region

End Class
