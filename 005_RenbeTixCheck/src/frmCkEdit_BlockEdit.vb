' Edits the element layout of one check block. Load scales the block's stored sizes to pixels by
' dividing by 1.2 and fills lstPrime and lstMICR with the element kinds the block identifier
' allows. It then puts a draggable label on pnl for each Active element in Block.ElementAL,
' numbered from 1. Kinds are dragged from a list onto pnl, and labels are moved by mouse or by the
' nudX/nudY spinners. Drops and deletes change ElementAL at once, while OK writes label positions
' back as pixels times 1.2 and marks labels outside pnl Deleted. An Index of 0 means no selection.
Imports RenbeTix.Support

Public Class frmCkEdit_BlockEdit

    ''' <summary>
    ''' ActionMICR shows the MICR list and its caption, moves some kinds between lstPrime and
    ''' lstMICR, and lets pnlMICR paint its sample line.
    ''' </summary>
    Friend Sub New(ByVal aobj_Block As cCkBlock, ByVal ab_ActionMICR As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'keep a reference to the actual block
        Me.Block = aobj_Block
        Me.ActionMICR = ab_ActionMICR
    End Sub

    ''' <summary>
    ''' Label standing for one element on pnl. Its Index equals the element's Index, which is how
    ''' the form pairs the two. A left-button drag moves it, and any mouse press raises
    ''' SelectChanged so the form selects it.
    ''' </summary>
    Private Class CkE_BlockEdit_NewLabel
        Inherits Label

        Private mbl_Selected As Boolean
        Private mi_Index As Integer

        Public Sub New()
            MyBase.New()
        End Sub

        Public Event SelectChanged(ByVal ai_Index As Integer)

        ''' <summary>
        ''' A left press records the grab point inside the label for MouseMove. A press with any
        ''' button also takes focus, asks the form to select this Index, and lifts the label above
        ''' overlapping ones.
        ''' </summary>
        Private Sub pCkElementLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
            If e.Button = Windows.Forms.MouseButtons.Left Then
                mb_MouseDown = True
                mi_MouseDownX = e.X
                mi_MouseDownY = e.Y
            End If

            Me.Focus()
            RaiseEvent SelectChanged(mi_Index)
            Me.BringToFront()
        End Sub

        ''' <summary>
        ''' e.X and e.Y are relative to the label, which moves with the cursor, so adding the offset
        ''' from the grab point keeps the same spot under the mouse. Example: grabbed at (10,5) with
        ''' Location (100,40), a move reported at (14,5) gives Location (104,40). Each move raises
        ''' LocationChanged, which refreshes nudX and nudY.
        ''' </summary>
        Private Sub pCkElementLabel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
            If mb_MouseDown Then
                Dim p_Location As New Drawing.Point

                p_Location.X = Me.Location.X + (e.X - mi_MouseDownX)
                p_Location.Y = Me.Location.Y + (e.Y - mi_MouseDownY)

                Me.Location = p_Location
            End If
        End Sub

        ''' <summary>
        ''' Only a left release ends the drag, matching the button that started it.
        ''' </summary>
        Private Sub pCkElementLabel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
            If e.Button = Windows.Forms.MouseButtons.Left Then
                mb_MouseDown = False
            End If
        End Sub

        Public Property Index() As Integer
            Get
                Return mi_Index
            End Get
            Set(ByVal ai_Value As Integer)
                mi_Index = ai_Value
            End Set
        End Property

        ''' <summary>
        ''' The setter swaps in a new 8.5-point Font of the same family, bold when selected and
        ''' regular otherwise; that font is the only visible mark of selection.
        ''' </summary>
        Public Property Selected() As Boolean
            Get
                Return mbl_Selected
            End Get

            Set(ByVal ab_Value As Boolean)
                mbl_Selected = ab_Value
                If mbl_Selected Then
                    Me.Font = New System.Drawing.Font(Me.Font.FontFamily, 8.5, Drawing.FontStyle.Bold)
                Else
                    Me.Font = New System.Drawing.Font(Me.Font.FontFamily, 8.5, Drawing.FontStyle.Regular)
                End If

            End Set
        End Property

    End Class

#Region " ASDF "

    ''' <summary>
    ''' Shared drag state for every CkE_BlockEdit_NewLabel: set on a left press, read on move,
    ''' cleared on a left release. Being Shared, it is one state for all labels on all open
    ''' instances of this dialog.
    ''' </summary>
    Private Shared mb_MouseDown As Boolean
    Private Shared mi_MouseDownX As Integer
    Private Shared mi_MouseDownY As Integer

    Private Block As cCkBlock
    Private ActionMICR As Boolean
    ''' <summary>
    ''' The format name is used to package the dragged element in ListBox_MouseDown and to test and
    ''' read it in pnl_DragEnter and pnl_DragDrop; GetFormat returns the same format for the same
    ''' name.
    ''' </summary>
    Private dataFormat As DataFormats.Format = System.Windows.Forms.DataFormats.GetFormat("CkElementFormat")

    ''' <summary>
    ''' Last Index handed out by NewElement; Load resets it so active elements get 1, 2, 3 and 0 is
    ''' free to mean no selection.
    ''' </summary>
    Private mi_ElementCount As Integer

    ''' <summary>
    ''' Builds the whole layout from the block; it runs once when the form loads, after the
    ''' constructor has stored Block and ActionMICR.
    ''' </summary>
    Private Sub fCke_BlockEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stored sizes become pixels by dividing by 1.2 and rounding to an Integer: a BasePerf of
        ' 1000 gives a paper height of 833.
        pnlPaper.Height = Me.Block.BasePerf / 1.2!

        ' The control strip sits directly below the paper, and the form is made tall enough for
        ' both plus 25 pixels.
        pnlControl.Top = pnlPaper.Top + pnlPaper.Height

        Me.Height = pnlPaper.Top + pnlPaper.Height + pnlControl.Height + 25


        ' pnl is the block itself, placed and sized inside the paper by the same divide-by-1.2
        ' rule, e.g. a BaseWidth of 600 gives 500 pixels.
        pnl.Top = Me.Block.BaseTop / 1.2!
        pnl.Left = Me.Block.BaseLeft / 1.2!

        pnl.Width = Me.Block.BaseWidth / 1.2!
        pnl.Height = Me.Block.BaseHeight / 1.2!

        ' For these three block kinds a 32-pixel MICR strip spans the bottom of pnl, from one
        ' pixel left of its edge to its right edge, and pnl turns light cyan. Every other kind
        ' hides the strip on white. The strip's visibility here does not depend on ActionMICR.
        Select Case Me.Block.Identifier
            Case Support.cEnum.CkBlock.PERF_LN, Support.cEnum.CkBlock.ELEC_JNL_LN, Support.cEnum.CkBlock.CHK_BLK
                pnlMICR.Top = pnl.Height - 32
                pnlMICR.Left = -1
                pnlMICR.Width = pnl.Width + 1
                pnlMICR.Height = 32
                pnlMICR.Visible = True
                pnl.BackColor = Color.FromArgb(230, 255, 255)

            Case Else
                pnlMICR.Visible = False
                pnl.BackColor = Color.White
        End Select

        ' Both lists show cListItem.Display and carry the CkElement value as Id, which
        ' ListBox_MouseDown reads back to build the dragged element.
        Me.lstPrime.Items.Clear()
        Me.lstPrime.DisplayMember = "Display"

        Me.lstMICR.Items.Clear()
        Me.lstMICR.DisplayMember = "Display"

        ' The kinds offered depend on the block identifier. ActionMICR and program feature flags
        ' add some kinds or move them between lists, and an identifier with no Case leaves both
        ' lists empty.
        Select Case Me.Block.Identifier
            Case Support.cEnum.CkBlock.PERF_LN, Support.cEnum.CkBlock.ELEC_JNL_LN, Support.cEnum.CkBlock.CHK_BLK
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BrnchAddr), CInt(Support.cEnum.CkElement.BrnchAddr)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AcctNum), CInt(Support.cEnum.CkElement.AcctNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.CkNum), CInt(Support.cEnum.CkElement.CkNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SeqNum), CInt(Support.cEnum.CkElement.SeqNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BnkName), CInt(Support.cEnum.CkElement.BnkName)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BnkAddr), CInt(Support.cEnum.CkElement.BnkAddr)))

                If Me.ActionMICR Then
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Logo), CInt(Support.cEnum.CkElement.Logo)))
                End If

                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.OrdAuth), CInt(Support.cEnum.CkElement.OrdAuth)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ChkAmt), CInt(Support.cEnum.CkElement.ChkAmt)))

                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.MFGLogo), CInt(Support.cEnum.CkElement.MFGLogo)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Custom01), CInt(Support.cEnum.CkElement.Custom01)))

                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecFeat), CInt(Support.cEnum.CkElement.SecFeat)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecLine), CInt(Support.cEnum.CkElement.SecLine)))

                ' This group is the only one that preselects the first item of lstPrime, and of
                ' lstMICR when it is filled.
                Me.lstPrime.SelectedIndex = 0

                If Me.ActionMICR Then
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BrnchAddrMICR), CInt(Support.cEnum.CkElement.BrnchAddrMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BnkNumMICR), CInt(Support.cEnum.CkElement.BnkNumMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AcctNumMICR), CInt(Support.cEnum.CkElement.AcctNumMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ChkNumMICR), CInt(Support.cEnum.CkElement.ChkNumMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxLeftMICR), CInt(Support.cEnum.CkElement.FldBoxLeftMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxRightMICR), CInt(Support.cEnum.CkElement.FldBoxRightMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxTopMICR), CInt(Support.cEnum.CkElement.FldBoxTopMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxBotMICR), CInt(Support.cEnum.CkElement.FldBoxBotMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Cutout), CInt(Support.cEnum.CkElement.Cutout)))

                    ' The perforation, field-box, serial and custom MICR kinds are added only for
                    ' CHK_BLK, not for PERF_LN or ELEC_JNL_LN.
                    If Me.Block.Identifier = Support.cEnum.CkBlock.CHK_BLK Then
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.PerfThruMICR), CInt(Support.cEnum.CkElement.PerfThruMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.PerfVertMICR), CInt(Support.cEnum.CkElement.PerfVertMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.PerfHorizMICR), CInt(Support.cEnum.CkElement.PerfHorizMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxMICR), CInt(Support.cEnum.CkElement.FldBoxMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SerialMICR), CInt(Support.cEnum.CkElement.SerialMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Custom01MICR), CInt(Support.cEnum.CkElement.Custom01MICR)))
                    End If

                    Me.lstMICR.SelectedIndex = 0
                End If

            ' For message, letter and art blocks, Img goes to lstPrime when ActionMICR is off.
            ' When it is on, Img goes to lstMICR together with MICRLine and Pointer, and ART_BLK
            ' also gets the Art MICR number kinds and the perforation, field-box and serial kinds.
            Case Support.cEnum.CkBlock.MSG_BLK, Support.cEnum.CkBlock.LTR_BLK, Support.cEnum.CkBlock.ART_BLK
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AddrLn), CInt(Support.cEnum.CkElement.AddrLn)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.CstmrField), CInt(Support.cEnum.CkElement.CstmrField)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxLeft), CInt(Support.cEnum.CkElement.FldBoxLeft)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.LegalCopy), CInt(Support.cEnum.CkElement.LegalCopy)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxRight), CInt(Support.cEnum.CkElement.FldBoxRight)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SpecHdlg), CInt(Support.cEnum.CkElement.SpecHdlg)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ShipAddr), CInt(Support.cEnum.CkElement.ShipAddr)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.STTicSymb), CInt(Support.cEnum.CkElement.STTicSymb)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecDocIcon), CInt(Support.cEnum.CkElement.SecDocIcon)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecDocName), CInt(Support.cEnum.CkElement.SecDocName)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecDocOPNum), CInt(Support.cEnum.CkElement.SecDocOPNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecDocHeader), CInt(Support.cEnum.CkElement.SecDocHeader)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.MsgLine), CInt(Support.cEnum.CkElement.MsgLine)))

                ' VNSB is offered only when the program reports the ImagePayWaveI feature.
                If fo_Program.Feature(Support.cEnum.ProgramFeature.ImagePayWaveI) Then
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.VNSB), CInt(Support.cEnum.CkElement.VNSB)))
                End If

                If Not Me.ActionMICR Then
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Img), CInt(Support.cEnum.CkElement.Img)))

                Else
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.MICRLine), CInt(Support.cEnum.CkElement.MICRLine)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Pointer), CInt(Support.cEnum.CkElement.Pointer)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Img), CInt(Support.cEnum.CkElement.Img)))

                    If Me.Block.Identifier = Support.cEnum.CkBlock.ART_BLK Then
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ArtBrnchAddrMICR), CInt(Support.cEnum.CkElement.ArtBrnchAddrMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ArtBnkNumMICR), CInt(Support.cEnum.CkElement.ArtBnkNumMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ArtAcctNumMICR), CInt(Support.cEnum.CkElement.ArtAcctNumMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ArtChkNumMICR), CInt(Support.cEnum.CkElement.ArtChkNumMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.PerfThruMICR), CInt(Support.cEnum.CkElement.PerfThruMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.PerfVertMICR), CInt(Support.cEnum.CkElement.PerfVertMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.PerfHorizMICR), CInt(Support.cEnum.CkElement.PerfHorizMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxMICR), CInt(Support.cEnum.CkElement.FldBoxMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SerialMICR), CInt(Support.cEnum.CkElement.SerialMICR)))
                    End If
                End If

            ' Field boxes offer two kinds and nothing for lstMICR.
            Case Support.cEnum.CkBlock.FLD_BOX
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxTic), CInt(Support.cEnum.CkElement.FldBoxTic)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxCstmrField), CInt(Support.cEnum.CkElement.FldBoxCstmrField)))

            Case Support.cEnum.CkBlock.CHK_BLK_RT
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ChkAmtTic), CInt(Support.cEnum.CkElement.ChkAmtTic)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SpecHdlg), CInt(Support.cEnum.CkElement.SpecHdlg)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AddrLn), CInt(Support.cEnum.CkElement.AddrLn)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.CstmrField), CInt(Support.cEnum.CkElement.CstmrField)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.LegalCopy), CInt(Support.cEnum.CkElement.LegalCopy)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ShipAddr), CInt(Support.cEnum.CkElement.ShipAddr)))

                ' CHK_BLK_RT fills lstMICR only in MICR mode, with MICRLine, Pointer and Img.
                If Me.ActionMICR Then
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.MICRLine), CInt(Support.cEnum.CkElement.MICRLine)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Pointer), CInt(Support.cEnum.CkElement.Pointer)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Img), CInt(Support.cEnum.CkElement.Img)))
                End If

            ' Stub blocks always offer the fold, manual, data, subtotal and total kinds. The
            ' electronic journal kinds depend on the ElectronicJournal feature and the StubAdData
            ' kinds on ImagePayWaveI.
            Case Support.cEnum.CkBlock.STUB_BLK
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubFoldMrk), CInt(Support.cEnum.CkElement.StubFoldMrk)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubFoldText), CInt(Support.cEnum.CkElement.StubFoldText)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AddrLn), CInt(Support.cEnum.CkElement.AddrLn)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.CstmrField), CInt(Support.cEnum.CkElement.CstmrField)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubName), CInt(Support.cEnum.CkElement.StubName)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubPayNum), CInt(Support.cEnum.CkElement.StubPayNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubInv), CInt(Support.cEnum.CkElement.StubInv)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubDesc), CInt(Support.cEnum.CkElement.StubDesc)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubUnitPrice), CInt(Support.cEnum.CkElement.StubUnitPrice)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTax), CInt(Support.cEnum.CkElement.StubTax)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubManual01), CInt(Support.cEnum.CkElement.StubManual01)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubManual02), CInt(Support.cEnum.CkElement.StubManual02)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubManual03), CInt(Support.cEnum.CkElement.StubManual03)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubManual04), CInt(Support.cEnum.CkElement.StubManual04)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubCheckAmt), CInt(Support.cEnum.CkElement.StubCheckAmt)))
                '-----

                If fo_Program.Feature(Support.cEnum.ProgramFeature.ElectronicJournal) Then
                    ' Eight journal kinds, StubElecJnl01 to StubElecJnl08, are added together when
                    ' the feature is on.
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubElecJnl01), CInt(Support.cEnum.CkElement.StubElecJnl01)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubElecJnl02), CInt(Support.cEnum.CkElement.StubElecJnl02)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubElecJnl03), CInt(Support.cEnum.CkElement.StubElecJnl03)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubElecJnl04), CInt(Support.cEnum.CkElement.StubElecJnl04)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubElecJnl05), CInt(Support.cEnum.CkElement.StubElecJnl05)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubElecJnl06), CInt(Support.cEnum.CkElement.StubElecJnl06)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubElecJnl07), CInt(Support.cEnum.CkElement.StubElecJnl07)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubElecJnl08), CInt(Support.cEnum.CkElement.StubElecJnl08)))
                End If

                ' The four StubAdData kinds come and go together with the ImagePayWaveI feature.
                If fo_Program.Feature(Support.cEnum.ProgramFeature.ImagePayWaveI) Then
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubAdData1), CInt(Support.cEnum.CkElement.StubAdData1)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubAdData2), CInt(Support.cEnum.CkElement.StubAdData2)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubAdData3), CInt(Support.cEnum.CkElement.StubAdData3)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubAdData4), CInt(Support.cEnum.CkElement.StubAdData4)))
                End If
                '-----
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubData01), CInt(Support.cEnum.CkElement.StubData01)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubData02), CInt(Support.cEnum.CkElement.StubData02)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubData03), CInt(Support.cEnum.CkElement.StubData03)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubData04), CInt(Support.cEnum.CkElement.StubData04)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubData05), CInt(Support.cEnum.CkElement.StubData05)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubData06), CInt(Support.cEnum.CkElement.StubData06)))
                '-----
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubDataSubtotal), CInt(Support.cEnum.CkElement.StubDataSubtotal)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubDataHeader), CInt(Support.cEnum.CkElement.StubDataHeader)))
                '-----
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubSubtotal01), CInt(Support.cEnum.CkElement.StubSubtotal01)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubSubtotal02), CInt(Support.cEnum.CkElement.StubSubtotal02)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubSubtotal03), CInt(Support.cEnum.CkElement.StubSubtotal03)))
                '-----
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal01), CInt(Support.cEnum.CkElement.StubTotal01)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal02), CInt(Support.cEnum.CkElement.StubTotal02)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal03), CInt(Support.cEnum.CkElement.StubTotal03)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal04), CInt(Support.cEnum.CkElement.StubTotal04)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal05), CInt(Support.cEnum.CkElement.StubTotal05)))
                '-----

                If Me.ActionMICR Then
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.MICRLine), CInt(Support.cEnum.CkElement.MICRLine)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Pointer), CInt(Support.cEnum.CkElement.Pointer)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Img), CInt(Support.cEnum.CkElement.Img)))
                End If

        End Select

        '-----
        Me.lblMICR.Visible = Me.ActionMICR
        ' The MICR list and its caption show only in MICR mode; for block kinds that add nothing
        ' to lstMICR the visible list is empty.
        Me.lstMICR.Visible = Me.ActionMICR
        '-----
        Me.nudX.Maximum = CInt(pnl.Width * 1.2!)
        ' Maximums are pixel sizes times 1.2, so a 500-pixel-wide panel allows X up to 600. They
        ' are set before the loop below because placing each new label raises LocationChanged,
        ' which writes that label's position into nudX and nudY and would throw if the value
        ' exceeded Maximum.
        Me.nudY.Maximum = CInt(pnl.Height * 1.2!)
        '-----
        Me.mi_ElementCount = 0
        '-----
        Dim obj_Element As cCkElement

        ' Only Active elements get a label and a fresh Index; others stay off pnl and keep
        ' whatever Index they already had.
        For Each obj_Element In Me.Block.ElementAL
            If obj_Element.Status = Support.cEnum.Status.Active Then
                Me.NewElement(obj_Element)
            End If
        Next obj_Element
    End Sub

    ''' <summary>
    ''' Numbers the element and creates its label, wiring the label's SelectChanged and
    ''' LocationChanged to this form. It sizes the label and places it by turning the element's
    ''' stored X and Y (pixels times 1.2) back into pixels according to its alignment. Load uses it
    ''' for existing elements and pnl_DragDrop for dropped ones.
    ''' </summary>
    Private Sub NewElement(ByVal aobj_Element As cCkElement)
        Dim li_MaximumWidth As Integer

        '-----
        Me.mi_ElementCount += 1
        ' Label and element share this Index; selection, deletion, OK and the spinners find one
        ' from the other through it.
        aobj_Element.Index = Me.mi_ElementCount
        '-----
        Dim lfrm_Element As New CkE_BlockEdit_NewLabel

        ' The handlers are attached before Left and Top are set, so placing the label already
        ' raises LocationChanged and refreshes the spinners.
        AddHandler lfrm_Element.SelectChanged, AddressOf pCkElementLabel_SelectChanged
        AddHandler lfrm_Element.LocationChanged, AddressOf pCkElementLabel_LocationChanged

        lfrm_Element.Index = aobj_Element.Index
        lfrm_Element.Text = aobj_Element.DisplayText
        ' Tag keeps the DisplayTitle so pCkElementLabel_SelectChanged can show it in txtSelected.
        lfrm_Element.Tag = aobj_Element.DisplayTitle

        lfrm_Element.Height = aobj_Element.DisplayHeight
        lfrm_Element.BorderStyle = aobj_Element.DisplayBorderStyle
        lfrm_Element.BackColor = aobj_Element.DisplayBackColor
        lfrm_Element.TextAlign = aobj_Element.Alignment
        '-----
        Select Case aobj_Element.Identifier
            ' Field boxes take a share of the panel instead of the element's own width. For a 500
            ' by 200 panel, FldBoxRight is 500 × 0.6 − 3 = 297 wide and FldBoxLeft 500 × 0.4 − 3 =
            ' 197, both 200 − 40 = 160 high.
            Case Support.cEnum.CkElement.FldBoxRight
                li_MaximumWidth = pnl.Width * 0.6
                li_MaximumWidth = li_MaximumWidth - 3
                lfrm_Element.Height = pnl.Height - 40
            Case Support.cEnum.CkElement.FldBoxLeft
                li_MaximumWidth = pnl.Width * 0.4
                li_MaximumWidth = li_MaximumWidth - 3
                lfrm_Element.Height = pnl.Height - 40
            Case Else
                li_MaximumWidth = aobj_Element.DisplayWidth
        End Select

        lfrm_Element.Width = li_MaximumWidth
        '-----
        Select Case aobj_Element.Alignment
            ' Stored X is the left edge, the centre or the right edge, depending on alignment.
            ' Example with X 120 and width 60: TopLeft gives Left 100, TopCenter 100 − 30 = 70,
            ' TopRight 100 − 60 = 40. Any other alignment matches no Case and leaves the label at
            ' Left and Top 0.
            Case ContentAlignment.TopLeft
                lfrm_Element.Left = aobj_Element.X / 1.2!
                lfrm_Element.Top = aobj_Element.Y / 1.2!

            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter
                ' Each half is rounded separately by CInt, to the nearest integer with ties to
                ' even, so a width of 61 subtracts 30, not 31.
                lfrm_Element.Left = CInt(aobj_Element.X / 1.2!) - CInt(li_MaximumWidth / 2)
                lfrm_Element.Top = aobj_Element.Y / 1.2!

            Case ContentAlignment.TopRight
                lfrm_Element.Left = CInt(aobj_Element.X / 1.2!) - li_MaximumWidth
                lfrm_Element.Top = aobj_Element.Y / 1.2!

        End Select
        '-----
        lfrm_Element.Parent = Me.pnl
        ' From here the label is part of pnl.Controls, the collection that selection, OK,
        ' RemoveElement and the spinners search.
        lfrm_Element.Visible = True
    End Sub


#End Region

#Region " List Box Element Select "

    ''' <summary>
    ''' Makes the element and the label with this Index the only selected ones, shows the label's
    ''' title in txtSelected and loads its position into the spinners. Index 0 matches nothing,
    ''' since numbering starts at 1, so it clears the selection and disables the spinners and
    ''' Delete.
    ''' </summary>
    Private Sub pCkElementLabel_SelectChanged(ByVal ai_Index As Integer)
        Dim obj_Element As cCkElement
        Dim lob_Control As Control

        ' Every element in ElementAL is visited, inactive ones included, and its Selected flag is
        ' set from the Index match alone.
        For Each obj_Element In Me.Block.ElementAL
            If obj_Element.Index = ai_Index Then
                obj_Element.Selected = True
            Else
                obj_Element.Selected = False
            End If
        Next obj_Element

        For Each lob_Control In Me.pnl.Controls
            ' An exact type test, so other controls in pnl.Controls are skipped.
            If lob_Control.GetType Is GetType(CkE_BlockEdit_NewLabel) Then
                Dim lobj_Element As CkE_BlockEdit_NewLabel

                lobj_Element = CType(lob_Control, CkE_BlockEdit_NewLabel)

                If lobj_Element.Index = ai_Index Then
                    lobj_Element.Selected = True
                    '----------------
                    Me.txtSelected.Text = CType(lobj_Element.Tag, String)
                    ' Pushes the selected label's current position into nudX and nudY through the
                    ' same conversion used for drags.
                    Me.CkE_BlockEdit_NewLabel_LocationChanged(lobj_Element)

                    '----------------

                Else
                    lobj_Element.Selected = False
                End If

            End If
        Next lob_Control

        ' Index 0 comes from RemoveElement and from focus entering the lists or the OK, Cancel and
        ' Help buttons.
        If ai_Index = 0 Then
            Me.txtSelected.Text = ""
            ' Setting Value raises ValueChanged, but no label is selected any more, so
            ' NumericUpDown_ValueChanged finds nothing to move.
            Me.nudX.Value = 0
            Me.nudX.Enabled = False

            Me.nudY.Value = 0
            Me.nudY.Enabled = False
            Me.btnDelete.Enabled = False
        Else
            Me.nudX.Enabled = True
            Me.nudY.Enabled = True
            Me.btnDelete.Enabled = True
        End If

    End Sub

#End Region

#Region " X/Y Nud "

    ''' <summary>
    ''' Attached to every label's LocationChanged, so mouse drags, spinner edits and first placement
    ''' all refresh the spinners.
    ''' </summary>
    Private Sub pCkElementLabel_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CkE_BlockEdit_NewLabel_LocationChanged(sender)
    End Sub

    ''' <summary>
    ''' True while CkE_BlockEdit_NewLabel_LocationChanged writes the spinners, so
    ''' NumericUpDown_ValueChanged ignores those writes instead of moving the label again.
    ''' </summary>
    Private mb_Updating As Boolean
    ''' <summary>
    ''' Turns a label's pixel position back into stored units by alignment, the inverse of
    ''' NewElement, clamps the results, and writes them to nudX and nudY. Example: a TopCenter label
    ''' at Left 70 with width 60 gives X = (70 + 30) × 1.2 = 120 and, at Top 50, Y = 60.
    ''' </summary>
    Private Sub CkE_BlockEdit_NewLabel_LocationChanged(ByVal ao_Sender As Object)
        Dim lik_X As Integer
        Dim lik_Y As Integer

        Dim lctl_Label As CkE_BlockEdit_NewLabel

        lctl_Label = CType(ao_Sender, CkE_BlockEdit_NewLabel)

        mb_Updating = True
        '-----
        Select Case lctl_Label.TextAlign
            ' An alignment other than these three leaves X at 0.
            Case ContentAlignment.TopLeft
                lik_X = (lctl_Label.Left * 1.2!)
                If lik_X < 0 Then lik_X = 0
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter
                lik_X = (lctl_Label.Left + (lctl_Label.Width / 2)) * 1.2!
                If lik_X < 0 Then lik_X = 0
            Case ContentAlignment.TopRight
                lik_X = (lctl_Label.Left + lctl_Label.Width) * 1.2!
                If lik_X < 0 Then lik_X = 0
        End Select

        ' Y is the top edge times 1.2 whatever the alignment.
        lik_Y = (lctl_Label.Top * 1.2!)
        '-----
        If lik_X < 0 Then lik_Y = 0
        If lik_X < 0 Then lik_X = 0

        ' Clamping to the panel's scaled size keeps the value from exceeding the Maximum set in
        ' Load; NumericUpDown throws on a Value outside its range. A label dragged past the right
        ' edge shows the panel's full scaled width.
        If lik_X > pnl.Width * 1.2! Then lik_X = pnl.Width * 1.2!
        Me.nudX.Value = lik_X
        '-----
        If lik_Y < 0 Then lik_Y = 0
        If lik_Y > pnl.Height * 1.2! Then lik_Y = pnl.Height * 1.2!
        Me.nudY.Value = lik_Y
        '-----
        mb_Updating = False
    End Sub


#End Region

#Region " Button : OK "

    ''' <summary>
    ''' Writes each label's position back to its element in stored units and closes. A label is out
    ''' of bounds when it lies wholly left of or above pnl, starts past its right or bottom edge, or
    ''' starts inside the MICR strip while the strip is visible. The element of an out-of-bounds
    ''' label is marked Deleted instead of being moved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        '-----
        Dim lctl_Label As Control
        Dim b_OutOfBounds As Boolean
        Dim obj_Element As cCkElement
        '-----

        For Each lctl_Label In pnl.Controls

            ' Reset for each control so one out-of-bounds label does not mark the next.
            b_OutOfBounds = False

            If lctl_Label.GetType Is GetType(CkE_BlockEdit_NewLabel) Then
                Dim lfrm_Element As CkE_BlockEdit_NewLabel

                lfrm_Element = CType(lctl_Label, CkE_BlockEdit_NewLabel)

                '----- OUT OF BOUNDS
                If lfrm_Element.Left + lfrm_Element.Width < 0 Then b_OutOfBounds = True
                If lfrm_Element.Left > pnl.Width Then b_OutOfBounds = True
                If lfrm_Element.Top + lfrm_Element.Height < 0 Then b_OutOfBounds = True
                If lfrm_Element.Top > pnl.Height Then b_OutOfBounds = True

                ' Example: on a 200-pixel-high panel with the 32-pixel strip showing, a label at
                ' Top 170 is out because 170 > 168.
                If Me.pnlMICR.Visible And lfrm_Element.Top > pnl.Height - pnlMICR.Height Then b_OutOfBounds = True

                ' Every element sharing the label's Index is updated; elements without a label on
                ' pnl keep their X, Y and Status.
                For Each obj_Element In Me.Block.ElementAL
                    If lfrm_Element.Index = obj_Element.Index Then
                        '-----
                        If b_OutOfBounds Then
                            obj_Element.Status = Support.cEnum.Status.Deleted
                        Else
                            '-----
                            Dim li_Center As Integer
                            '-----

                            Select Case obj_Element.Alignment
                                ' The inverse of NewElement's placement: X becomes the left edge,
                                ' the centre or the right edge times 1.2, and Y the top edge times
                                ' 1.2.
                                Case ContentAlignment.TopLeft
                                    obj_Element.X = lfrm_Element.Left * 1.2!
                                    obj_Element.Y = lfrm_Element.Top * 1.2!

                                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter
                                    ' Example: Left 70 and width 60 give li_Center = 30 × 1.2 = 36
                                    ' and X = CInt(84) + 36 = 120, the value NewElement started
                                    ' from.
                                    li_Center = (lfrm_Element.Width / 2) * 1.2!
                                    obj_Element.X = CInt(lfrm_Element.Left * 1.2!) + li_Center
                                    obj_Element.Y = lfrm_Element.Top * 1.2!

                                Case ContentAlignment.TopRight
                                    ' Example: Left 40 and width 60 give li_Center = 72 and X =
                                    ' CInt(48) + 72 = 120.
                                    li_Center = lfrm_Element.Width * 1.2!
                                    obj_Element.X = CInt(lfrm_Element.Left * 1.2!) + li_Center
                                    obj_Element.Y = lfrm_Element.Top * 1.2!

                            End Select
                            '-----
                        End If
                        '-----
                    End If
                Next obj_Element

            End If
            '-----
        Next lctl_Label

        Me.Close()
    End Sub


#End Region

#Region " Button : Cancel "

    ''' <summary>
    ''' Closing here skips the write-back in btnOK_Click, so label moves are dropped. Elements
    ''' already added by a drop or marked Deleted by RemoveElement stay that way in the block.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region " Button : Delete "

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Me.RemoveElement()
    End Sub

#End Region

#Region " Mouse Down "

    ''' <summary>
    ''' Starts a Copy drag from either list, carrying a new cCkElement of the kind under the mouse,
    ''' for pnl_DragDrop to receive. A press below the last item returns before anything is selected
    ''' or dragged.
    ''' </summary>
    Private Sub ListBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstPrime.MouseDown, lstMICR.MouseDown
        Dim ls_List As ListBox
        Dim li_SelectedIndex As Integer
        Dim gie_Element As Support.cEnum.CkElement
        Dim obj_Element As cCkElement

        ls_List = CType(sender, ListBox)

        ' IndexFromPoint takes the client point from the event and returns ListBox.NoMatches where
        ' there is no item.
        li_SelectedIndex = ls_List.IndexFromPoint(New Drawing.Point(e.X, e.Y))
        If li_SelectedIndex = ListBox.NoMatches Then Exit Sub
        ls_List.SetSelected(li_SelectedIndex, True)

        ' The item's Id is the CkElement value stored when Load filled the list.
        gie_Element = CType(CType(ls_List.Items(li_SelectedIndex), cListItem).Id, Support.cEnum.CkElement)
        ' A new element on each press, so every drop adds its own object to ElementAL.
        obj_Element = New cCkElement(gie_Element)

        Dim dataObj As New DataObject(Me.dataFormat.Name, obj_Element)

        ' DoDragDrop returns only after the drop or cancel has finished.
        ls_List.DoDragDrop(dataObj, DragDropEffects.Copy)
    End Sub

#End Region

#Region " Drag and Drop "

    Private Sub pnl_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnl.DragEnter
        ' Only a drag in the CkElementFormat, which pnl_DragDrop reads, is offered as Copy.
        If e.Data.GetDataPresent(Me.dataFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Places the dragged element at the drop point and adds it to Block.ElementAL at once. It then
    ''' gives the element a label and an Index through NewElement and selects it.
    ''' </summary>
    Private Sub pnl_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnl.DragDrop
        Dim obj_Element As New cCkElement

        obj_Element = CType(e.Data.GetData(Me.dataFormat.Name), cCkElement)

        ' e.X and e.Y are screen coordinates. The form's and pnl's Left and Top are subtracted
        ' along with fixed offsets of 10 and 25, and the pixels times 1.2 are stored as X and Y,
        ' which NewElement then divides by 1.2, so the label lands where it was dropped.
        obj_Element.X = (e.X - Me.Left - Me.pnl.Left - 10) * 1.2!
        obj_Element.Y = (e.Y - Me.Top - Me.pnl.Top - 25) * 1.2!

        ' Added to ElementAL before the selection call, which looks elements up there by Index.
        Me.Block.ElementAL.Add(obj_Element)

        Me.NewElement(obj_Element)
        ' Index is assigned inside NewElement, so it can be read only after that call.
        Me.pCkElementLabel_SelectChanged(obj_Element.Index)
    End Sub

#End Region

    ''' <summary>
    ''' Removes the first selected label from pnl, marks the Active element with its Index Deleted
    ''' and clears the selection. Nothing happens when no label is selected.
    ''' </summary>
    Private Sub RemoveElement()
        Dim lctl_Label As Control

        For Each lctl_Label In pnl.Controls

            If lctl_Label.GetType Is GetType(CkE_BlockEdit_NewLabel) Then
                Dim lfrm_Element As CkE_BlockEdit_NewLabel
                Dim obj_Element As cCkElement

                lfrm_Element = CType(lctl_Label, CkE_BlockEdit_NewLabel)

                If lfrm_Element.Selected Then
                    pnl.Controls.Remove(lfrm_Element)

                    For Each obj_Element In Me.Block.ElementAL
                        ' The Status test picks the live element, because inactive elements are
                        ' not renumbered in Load and may hold an Index equal to a current label's.
                        If obj_Element.Index = lfrm_Element.Index AndAlso obj_Element.Status = Support.cEnum.Status.Active Then
                            obj_Element.Status = Support.cEnum.Status.Deleted
                            Me.pCkElementLabel_SelectChanged(0)
                            Exit Sub
                        End If
                    Next obj_Element
                    ' Leaves even when no Active element matched, so the enumeration of
                    ' pnl.Controls never resumes after Remove has changed that collection.
                    Exit Sub
                End If
            End If
        Next lctl_Label

    End Sub

    ''' <summary>
    ''' The Delete key does the same as btnDelete.
    ''' </summary>
    Private Sub fCkE_BlockEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then Me.RemoveElement()
    End Sub

    ''' <summary>
    ''' Focus entering either list or the OK, Cancel or Help button clears the label selection by
    ''' passing Index 0.
    ''' </summary>
    Private Sub pnl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPrime.Enter, btnOK.Enter, btnCancel.Enter, btnHelp.Enter, lstMICR.Enter
        Me.pCkElementLabel_SelectChanged(0)
    End Sub

    ''' <summary>
    ''' Moves the selected label to the spinner values, undoing the stored-unit conversion by
    ''' alignment. Both spinners are read whichever one changed. The move raises LocationChanged,
    ''' which writes the rounded and clamped values back under mb_Updating, so this handler does not
    ''' run twice.
    ''' </summary>
    Private Sub NumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged, nudY.ValueChanged
        If Not mb_Updating Then
            Dim lctl_Label As Control

            For Each lctl_Label In pnl.Controls

                If lctl_Label.GetType Is GetType(CkE_BlockEdit_NewLabel) Then
                    Dim lfrm_Element As CkE_BlockEdit_NewLabel

                    lfrm_Element = CType(lctl_Label, CkE_BlockEdit_NewLabel)

                    If lfrm_Element.Selected Then
                        Select Case lfrm_Element.TextAlign
                            Case ContentAlignment.TopLeft
                                ' The Decimal Value is converted to Single before dividing by 1.2,
                                ' and the quotient is rounded when stored in Left.
                                lfrm_Element.Left = Convert.ToSingle(Me.nudX.Value) / 1.2!
                            Case ContentAlignment.MiddleCenter, ContentAlignment.TopCenter
                                ' Example: X 120 and width 60 give Left = CInt(100) − CInt(30) =
                                ' 70; TopRight below would give 100 − 60 = 40.
                                lfrm_Element.Left = CInt(Convert.ToSingle(Me.nudX.Value) / 1.2!) - CInt(lfrm_Element.Width / 2)
                            Case ContentAlignment.TopRight
                                lfrm_Element.Left = CInt(Convert.ToSingle(Me.nudX.Value) / 1.2!) - lfrm_Element.Width
                        End Select

                        lfrm_Element.Top = Convert.ToSingle(Me.nudY.Value) / 1.2!
                        ' Only the first selected label is moved.
                        Exit Sub
                    End If
                End If
            Next lctl_Label
        End If

    End Sub

    ''' <summary>
    ''' Paints a fixed sample line in a named MICR font near the bottom of the strip, only in MICR
    ''' mode; otherwise the strip stays blank even when Load made it visible.
    ''' </summary>
    Private Sub pnlMICR_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMICR.Paint
        Dim l_Font As Drawing.Font
        l_Font = New Drawing.Font("RenbeTix MICR", 10, Drawing.FontStyle.Bold)
        Dim l_Brush As Drawing.Brush
        l_Brush = New Drawing.SolidBrush(Drawing.Color.Black)

        If Me.ActionMICR Then
            e.Graphics.DrawString("A00123123A <000000000<  23423-2344A", l_Font, l_Brush, 166.66666!, pnlMICR.Height - 20.833332!)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub fCkE_BlockEdit_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from reaching parent controls, so F1 opens only this
        ' topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The Help button and F1 both end here, opening a fixed topic over the primary form.
    ''' </summary>
    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(fo_Core.fPrimary, "CkStyleMod_BlockMod")
    End Sub

End Class
