' Edits the element layout of one check block on a scaled panel. Load divides the block's stored
' sizes by 1.2 to get pixels and fills lstPrime and lstMICR with the element kinds the block
' identifier allows. It then gives each Active element in Block.ElementAL a draggable label on
' pnl, numbered from 1. Kinds are dragged from a list onto pnl, and labels move by mouse or by the
' nudX/nudY spinners. Drops and deletes change ElementAL immediately; OK writes positions back as
' pixels times 1.2 and marks labels outside pnl Deleted. An Index of 0 means no selection.
Imports RenbeTix.Support

Friend Class frmCkSF_BlockEdit

    ''' <summary>
    ''' dataFormat has to be set here, before any drag can start, because ListBox_MouseDown,
    ''' pnl_DragEnter and pnl_DragDrop all read its Name. ActionMICR controls the MICR list, its
    ''' caption and the sample line on pnlMICR.
    ''' </summary>
    Public Sub New(ByVal aobj_Block As cCkBlock, ByVal ab_ActionMICR As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.dataFormat = System.Windows.Forms.DataFormats.GetFormat("CkElementFormat")

        'keep a reference to the actual block
        Me.Block = aobj_Block
        Me.ActionMICR = ab_ActionMICR
    End Sub

    ''' <summary>
    ''' Label standing for one element on pnl. Its Index equals the element's Index, and any mouse
    ''' press raises SelectChanged so the form can select it.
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
        ''' A left press stores the grab point for MouseMove. A press with any button also focuses
        ''' the label, requests selection of its Index and brings it in front of overlapping labels.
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
        ''' Mouse coordinates are relative to the label, which moves with the cursor, so the grab
        ''' point stays under the mouse. Example: grabbed at (10,5) with Location (100,40), a move
        ''' at (7,9) gives (97,44). Every move raises LocationChanged and so refreshes the spinners.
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
        ''' Only a left release ends the drag started by a left press.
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
        ''' Setting it replaces the Font with a new 8.5-point one of the same family, bold when
        ''' selected and regular otherwise.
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
    ''' Shared drag flag and grab offsets: one state for all labels on every open instance of this
    ''' dialog, set on a left press and cleared on a left release.
    ''' </summary>
    Private Shared mb_MouseDown As Boolean
    Private Shared mi_MouseDownX As Integer
    Private Shared mi_MouseDownY As Integer

    Private Block As cCkBlock
    Private ActionMICR As Boolean
    Private dataFormat As DataFormats.Format

    Private mb_IsChangeInitialized As Boolean
    Private mb_IsResetting As Boolean
    Private mb_IsResettingFromCancel As Boolean

    ''' <summary>
    ''' Last Index handed out by NewElement; Load resets it so active elements get 1, 2, 3 and 0 can
    ''' mean no selection.
    ''' </summary>
    Private mi_ElementCount As Integer

    ''' <summary>
    ''' Lays out the paper, pnl and both lists from the block; it runs once on load, after the
    ''' constructor stored Block and ActionMICR.
    ''' </summary>
    Private Sub fCkSF_BlockEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stored values divided by 1.2 and rounded to an Integer give pixels: a BasePerf of 1200
        ' gives 1000.
        pnlPaper.Height = Me.Block.BasePerf / 1.2!

        ' The control strip sits right under the paper, and the form height covers both plus 25
        ' pixels.
        pnlControl.Top = pnlPaper.Top + pnlPaper.Height

        Me.Height = pnlPaper.Top + pnlPaper.Height + pnlControl.Height + 25


        ' pnl is the block, positioned and sized inside the paper by the same rule, e.g. a
        ' BaseHeight of 240 gives 200 pixels.
        pnl.Top = Me.Block.BaseTop / 1.2!
        pnl.Left = Me.Block.BaseLeft / 1.2!

        pnl.Width = Me.Block.BaseWidth / 1.2!
        pnl.Height = Me.Block.BaseHeight / 1.2!

        ' Only PERF_LN gets the 32-pixel MICR strip across pnl's bottom and a light cyan panel.
        ' ELEC_JNL_LN and CHK_BLK hide the strip on white. The cases with no body, like any
        ' identifier not listed, leave pnlMICR and the back colour as the designer set them.
        Select Case Me.Block.Identifier
            Case Support.cEnum.CkBlock.PERF_LN '1
                pnlMICR.Top = pnl.Height - 32
                pnlMICR.Left = -1
                pnlMICR.Width = pnl.Width + 1
                pnlMICR.Height = 32
                pnlMICR.Visible = True
                pnl.BackColor = Color.FromArgb(230, 255, 255)

            Case Support.cEnum.CkBlock.BLANK 'BLANK

            Case Support.cEnum.CkBlock.MSG_BLK, Support.cEnum.CkBlock.SIG_LN, Support.cEnum.CkBlock.ART_BLK, Support.cEnum.CkBlock.LTR_BLK, Support.cEnum.CkBlock.STUB_LN

            Case Support.cEnum.CkBlock.ELEC_JNL_LN '7
                pnlMICR.Visible = False
                pnl.BackColor = Color.White

            Case Support.cEnum.CkBlock.BND_LN

            Case Support.cEnum.CkBlock.CHK_BLK '10
                pnlMICR.Visible = False
                pnl.BackColor = Color.White
        End Select

        ' Both lists show cListItem.Display and carry the CkElement value as Id, which
        ' ListBox_MouseDown turns back into an element.
        Me.lstPrime.Items.Clear()
        Me.lstPrime.DisplayMember = "Display"

        Me.lstMICR.Items.Clear()
        Me.lstMICR.DisplayMember = "Display"

        ' The kinds offered depend on the block identifier, with ActionMICR and the program
        ' feature flags adding some. An identifier without a Case leaves both lists empty.
        Select Case Me.Block.Identifier
            Case Support.cEnum.CkBlock.PERF_LN
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BrnchAddr), Convert.ToInt32(Support.cEnum.CkElement.BrnchAddr)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AcctNum), Convert.ToInt32(Support.cEnum.CkElement.AcctNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.CkNum), Convert.ToInt32(Support.cEnum.CkElement.CkNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SeqNum), Convert.ToInt32(Support.cEnum.CkElement.SeqNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BnkName), Convert.ToInt32(Support.cEnum.CkElement.BnkName)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BnkAddr), Convert.ToInt32(Support.cEnum.CkElement.BnkAddr)))

                If Me.ActionMICR Then
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Logo), Convert.ToInt32(Support.cEnum.CkElement.Logo)))
                End If

                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.OrdAuth), Convert.ToInt32(Support.cEnum.CkElement.OrdAuth)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ChkAmt), Convert.ToInt32(Support.cEnum.CkElement.ChkAmt)))

                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.MFGLogo), Convert.ToInt32(Support.cEnum.CkElement.MFGLogo)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Custom01), Convert.ToInt32(Support.cEnum.CkElement.Custom01)))

                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecFeat), Convert.ToInt32(Support.cEnum.CkElement.SecFeat)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecLine), Convert.ToInt32(Support.cEnum.CkElement.SecLine)))

                ' Only this case preselects the first lstPrime item, and the first lstMICR item in
                ' MICR mode.
                Me.lstPrime.SelectedIndex = 0

                ' In MICR mode perforation lines offer the branch, bank, account and check number
                ' MICR kinds plus the field-box and cutout kinds.
                If Me.ActionMICR Then
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BrnchAddrMICR), Convert.ToInt32(Support.cEnum.CkElement.BrnchAddrMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BnkNumMICR), Convert.ToInt32(Support.cEnum.CkElement.BnkNumMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AcctNumMICR), Convert.ToInt32(Support.cEnum.CkElement.AcctNumMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ChkNumMICR), Convert.ToInt32(Support.cEnum.CkElement.ChkNumMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxLeftMICR), Convert.ToInt32(Support.cEnum.CkElement.FldBoxLeftMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxRightMICR), Convert.ToInt32(Support.cEnum.CkElement.FldBoxRightMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxTopMICR), Convert.ToInt32(Support.cEnum.CkElement.FldBoxTopMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxBotMICR), Convert.ToInt32(Support.cEnum.CkElement.FldBoxBotMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Cutout), Convert.ToInt32(Support.cEnum.CkElement.Cutout)))

                    If Me.Block.Identifier = Support.cEnum.CkBlock.CHK_BLK Then
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.PerfThruMICR), Convert.ToInt32(Support.cEnum.CkElement.PerfThruMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.PerfVertMICR), Convert.ToInt32(Support.cEnum.CkElement.PerfVertMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.PerfHorizMICR), Convert.ToInt32(Support.cEnum.CkElement.PerfHorizMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxMICR), Convert.ToInt32(Support.cEnum.CkElement.FldBoxMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SerialMICR), Convert.ToInt32(Support.cEnum.CkElement.SerialMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Custom01MICR), Convert.ToInt32(Support.cEnum.CkElement.Custom01MICR)))
                    End If

                    Me.lstMICR.SelectedIndex = 0
                End If

            ' Message, art and check blocks share one list. Img goes to lstPrime without MICR
            ' mode. With MICR mode, lstMICR gets MICRLine, Pointer and VNSB, and ART_BLK also gets
            ' the four MICR number kinds.
            Case Support.cEnum.CkBlock.MSG_BLK, Support.cEnum.CkBlock.ART_BLK, Support.cEnum.CkBlock.CHK_BLK
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AddrLn), Convert.ToInt32(Support.cEnum.CkElement.AddrLn)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.CstmrField), Convert.ToInt32(Support.cEnum.CkElement.CstmrField)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Envlp), Convert.ToInt32(Support.cEnum.CkElement.Envlp)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.LegalCopy), Convert.ToInt32(Support.cEnum.CkElement.LegalCopy)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.MsgLine), Convert.ToInt32(Support.cEnum.CkElement.MsgLine)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SpecHdlg), Convert.ToInt32(Support.cEnum.CkElement.SpecHdlg)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ShipAddr), Convert.ToInt32(Support.cEnum.CkElement.ShipAddr)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.STTicSymb), Convert.ToInt32(Support.cEnum.CkElement.STTicSymb)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecDocIcon), Convert.ToInt32(Support.cEnum.CkElement.SecDocIcon)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecDocName), Convert.ToInt32(Support.cEnum.CkElement.SecDocName)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecDocOPNum), Convert.ToInt32(Support.cEnum.CkElement.SecDocOPNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.SecDocHeader), Convert.ToInt32(Support.cEnum.CkElement.SecDocHeader)))

                If Not fo_Program.Feature(Support.cEnum.ProgramFeature.ImagePayWaveI) Then
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.VNSB), Convert.ToInt32(Support.cEnum.CkElement.VNSB)))
                End If

                ' Img and the MICR-only kinds are exclusive: one branch fills lstPrime and the
                ' other lstMICR.
                If Not Me.ActionMICR Then
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Img), Convert.ToInt32(Support.cEnum.CkElement.Img)))

                Else
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.MICRLine), Convert.ToInt32(Support.cEnum.CkElement.MICRLine)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.Pointer), Convert.ToInt32(Support.cEnum.CkElement.Pointer)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.VNSB), Convert.ToInt32(Support.cEnum.CkElement.VNSB)))

                    If Me.Block.Identifier = Support.cEnum.CkBlock.ART_BLK Then
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BrnchAddrMICR), Convert.ToInt32(Support.cEnum.CkElement.BrnchAddrMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BnkNumMICR), Convert.ToInt32(Support.cEnum.CkElement.BnkNumMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AcctNumMICR), Convert.ToInt32(Support.cEnum.CkElement.AcctNumMICR)))
                        Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ChkNumMICR), Convert.ToInt32(Support.cEnum.CkElement.ChkNumMICR)))
                    End If
                End If

            ' Field boxes offer two kinds and nothing for lstMICR.
            Case Support.cEnum.CkBlock.FLD_BOX
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxTic), Convert.ToInt32(Support.cEnum.CkElement.FldBoxTic)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.FldBoxCstmrField), Convert.ToInt32(Support.cEnum.CkElement.FldBoxCstmrField)))

            ' CHK_BLK_RT offers only the two amount kinds, in lstPrime.
            Case Support.cEnum.CkBlock.CHK_BLK_RT
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ChkAmtTic), Convert.ToInt32(Support.cEnum.CkElement.ChkAmtTic)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ChkAmt), Convert.ToInt32(Support.cEnum.CkElement.ChkAmt)))

            ' Stub blocks always offer the fold, amount, date, name, payment, invoice, manual,
            ' data and total kinds; some extra kinds depend on program features.
            Case Support.cEnum.CkBlock.STUB_BLK
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubFoldMrk), Convert.ToInt32(Support.cEnum.CkElement.StubFoldMrk)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubFoldText), Convert.ToInt32(Support.cEnum.CkElement.StubFoldText)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubAmt), Convert.ToInt32(Support.cEnum.CkElement.StubAmt)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubDate), Convert.ToInt32(Support.cEnum.CkElement.StubDate)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubName), Convert.ToInt32(Support.cEnum.CkElement.StubName)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubPayNum), Convert.ToInt32(Support.cEnum.CkElement.StubPayNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubInv), Convert.ToInt32(Support.cEnum.CkElement.StubInv)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubDesc), Convert.ToInt32(Support.cEnum.CkElement.StubDesc)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubUnitPrice), Convert.ToInt32(Support.cEnum.CkElement.StubUnitPrice)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTax), Convert.ToInt32(Support.cEnum.CkElement.StubTax)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubManual01), Convert.ToInt32(Support.cEnum.CkElement.StubManual01)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubManual02), Convert.ToInt32(Support.cEnum.CkElement.StubManual02)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubManual03), Convert.ToInt32(Support.cEnum.CkElement.StubManual03)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubManual04), Convert.ToInt32(Support.cEnum.CkElement.StubManual04)))
                '-----
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubCheckAmt), Convert.ToInt32(Support.cEnum.CkElement.StubCheckAmt)))
                '-----

                If fo_Program.Feature(Support.cEnum.ProgramFeature.ImagePayWaveI) Then
                    ' The four StubAdData kinds are added together only with the ImagePayWaveI
                    ' feature.
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubAdData1), Convert.ToInt32(Support.cEnum.CkElement.StubAdData1)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubAdData2), Convert.ToInt32(Support.cEnum.CkElement.StubAdData2)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubAdData3), Convert.ToInt32(Support.cEnum.CkElement.StubAdData3)))
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubAdData4), Convert.ToInt32(Support.cEnum.CkElement.StubAdData4)))
                End If

                ' The ElectronicJournal feature adds a single stub kind,
                ' StubElectronicCheckNumber.
                If fo_Program.Feature(Support.cEnum.ProgramFeature.ElectronicJournal) Then
                    Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubElectronicCheckNumber), Convert.ToInt32(Support.cEnum.CkElement.StubElectronicCheckNumber)))
                End If
                '-----
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubDataSubtotal), Convert.ToInt32(Support.cEnum.CkElement.StubDataSubtotal)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubDataHeader), Convert.ToInt32(Support.cEnum.CkElement.StubDataHeader)))
                '-----
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal01), Convert.ToInt32(Support.cEnum.CkElement.StubTotal01)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal02), Convert.ToInt32(Support.cEnum.CkElement.StubTotal02)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal03), Convert.ToInt32(Support.cEnum.CkElement.StubTotal03)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal04), Convert.ToInt32(Support.cEnum.CkElement.StubTotal04)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.StubTotal05), Convert.ToInt32(Support.cEnum.CkElement.StubTotal05)))
                '-----

                If Me.ActionMICR Then
                    ' In MICR mode stub blocks offer the branch, bank and account MICR kinds.
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BrnchAddrMICR), Convert.ToInt32(Support.cEnum.CkElement.BrnchAddrMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BnkNumMICR), Convert.ToInt32(Support.cEnum.CkElement.BnkNumMICR)))
                    Me.lstMICR.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.AcctNumMICR), Convert.ToInt32(Support.cEnum.CkElement.AcctNumMICR)))
                End If

            ' Electronic journal blocks offer two kinds, and neither binding-line case adds
            ' anything to lstMICR.
            Case Support.cEnum.CkBlock.ELEC_JNL_BLK
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.ELEC_JNL_Name), Convert.ToInt32(Support.cEnum.CkElement.ELEC_JNL_Name)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.STTicSymb), Convert.ToInt32(Support.cEnum.CkElement.STTicSymb)))

            ' The right binding line gets marks, text, drawing, logo, operator number and bottom
            ' kinds, while the left one gets only BindTop.
            Case Support.cEnum.CkBlock.BND_LN_RT
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BindMrk), Convert.ToInt32(Support.cEnum.CkElement.BindMrk)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BindText), Convert.ToInt32(Support.cEnum.CkElement.BindText)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BindDraw), Convert.ToInt32(Support.cEnum.CkElement.BindDraw)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BindLogo), Convert.ToInt32(Support.cEnum.CkElement.BindLogo)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BindOpNum), Convert.ToInt32(Support.cEnum.CkElement.BindOpNum)))
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BindBottom), Convert.ToInt32(Support.cEnum.CkElement.BindBottom)))

            Case Support.cEnum.CkBlock.BND_LN_LT
                Me.lstPrime.Items.Add(New cListItem(cCkElement.TitleAsString(Support.cEnum.CkElement.BindTop), Convert.ToInt32(Support.cEnum.CkElement.BindTop)))

        End Select

        '-----
        Me.lblMICR.Visible = Me.ActionMICR
        ' The MICR list and its caption show only in MICR mode, even if a block kind added nothing
        ' to the list.
        Me.lstMICR.Visible = Me.ActionMICR
        '-----
        Me.nudX.Maximum = pnl.Width * 1.2!
        ' Maximums are the panel's pixel size times 1.2, so a 500-pixel panel allows 600. They
        ' must be set before the loop below because placing each new label raises LocationChanged,
        ' which writes that label's position into nudX and nudY, and NumericUpDown throws on a
        ' Value above Maximum.
        Me.nudY.Maximum = pnl.Height * 1.2!
        '-----
        Me.mi_ElementCount = 0
        '-----
        Dim obj_Element As cCkElement

        ' Only Active elements get a label and a new Index; the others stay off pnl and keep their
        ' previous Index.
        For Each obj_Element In Me.Block.ElementAL
            If obj_Element.Status = Support.cEnum.Status.Active Then
                Me.NewElement(obj_Element)
            End If
        Next obj_Element
    End Sub

    ''' <summary>
    ''' Numbers the element and builds its label, hooking the label's SelectChanged and
    ''' LocationChanged to this form. It sets the label's size and places it by converting stored X
    ''' and Y (pixels times 1.2) back to pixels according to alignment. Called from Load for
    ''' existing elements and from pnl_DragDrop for new ones.
    ''' </summary>
    Private Sub NewElement(ByVal aobj_Element As cCkElement)
        Dim li_MaximumWidth As Integer

        '-----
        Me.mi_ElementCount += 1
        ' The shared Index is how selection, RemoveElement, OK and the spinners match a label to
        ' its element.
        aobj_Element.Index = Me.mi_ElementCount
        '-----
        Dim lfrm_Element As New CkE_BlockEdit_NewLabel

        ' Attaching before Left and Top are set means the first placement already raises
        ' LocationChanged and updates the spinners.
        AddHandler lfrm_Element.SelectChanged, AddressOf pCkElementLabel_SelectChanged
        AddHandler lfrm_Element.LocationChanged, AddressOf pCkElementLabel_LocationChanged

        lfrm_Element.Index = aobj_Element.Index
        lfrm_Element.Text = aobj_Element.DisplayText
        ' Tag holds the DisplayTitle that pCkElementLabel_SelectChanged shows in txtSelected.
        lfrm_Element.Tag = aobj_Element.DisplayTitle

        lfrm_Element.Height = aobj_Element.DisplayHeight
        lfrm_Element.BorderStyle = aobj_Element.DisplayBorderStyle
        lfrm_Element.BackColor = aobj_Element.DisplayBackColor
        lfrm_Element.TextAlign = aobj_Element.Alignment
        '-----
        Select Case aobj_Element.Identifier
            ' Field boxes are sized from the panel, not the element. For a 400 by 150 panel,
            ' FldBoxRight is 400 × 0.6 − 3 = 237 wide and FldBoxLeft 400 × 0.4 − 3 = 157, both 150
            ' − 40 = 110 high.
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
            ' Stored X is the left edge, the centre or the right edge, by alignment. With X 120
            ' and width 60, TopLeft gives Left 100, TopCenter 70 and TopRight 40. Other alignments
            ' match no Case and leave the label at 0,0.
            Case ContentAlignment.TopLeft
                lfrm_Element.Left = aobj_Element.X / 1.2!
                lfrm_Element.Top = aobj_Element.Y / 1.2!

            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter
                ' The subtraction is done in Single and rounded once when stored: X 120 and width
                ' 61 give 100 − 30.5 = 69.5, stored as 70 since ties go to the even integer.
                lfrm_Element.Left = (aobj_Element.X / 1.2!) - (li_MaximumWidth / 2)
                lfrm_Element.Top = aobj_Element.Y / 1.2!

            Case ContentAlignment.TopRight
                lfrm_Element.Left = (aobj_Element.X / 1.2!) - li_MaximumWidth
                lfrm_Element.Top = aobj_Element.Y / 1.2!

        End Select
        '-----
        lfrm_Element.Parent = Me.pnl
        ' Once parented, the label is part of pnl.Controls, the collection searched by selection,
        ' OK, RemoveElement and the spinners.
        lfrm_Element.Visible = True
    End Sub


#End Region

#Region " List Box Element Select "

    ''' <summary>
    ''' Makes the element and label with this Index the only selected ones, shows the label's title
    ''' and loads its position into the spinners. Index 0 matches no label because numbering starts
    ''' at 1, so it clears the selection and disables the spinners and Delete.
    ''' </summary>
    Private Sub pCkElementLabel_SelectChanged(ByVal ai_Index As Integer)
        Dim obj_Element As cCkElement
        Dim lob_Control As Control

        ' All elements in ElementAL are visited, inactive ones too, and Selected is set purely
        ' from the Index match.
        For Each obj_Element In Me.Block.ElementAL
            If obj_Element.Index = ai_Index Then
                obj_Element.Selected = True
            Else
                obj_Element.Selected = False
            End If
        Next obj_Element

        For Each lob_Control In Me.pnl.Controls
            ' An exact type test, so controls in pnl.Controls other than element labels are
            ' skipped.
            If lob_Control.GetType Is GetType(CkE_BlockEdit_NewLabel) Then
                Dim lobj_Element As CkE_BlockEdit_NewLabel

                lobj_Element = CType(lob_Control, CkE_BlockEdit_NewLabel)

                If lobj_Element.Index = ai_Index Then
                    lobj_Element.Selected = True
                    ' The form's Tag keeps the selected Index; passing 0 matches no label, so Tag
                    ' still holds the last selected Index afterwards.
                    Me.Tag = lobj_Element.Index
                    '----------------
                    Me.txtSelected.Text = CType(lobj_Element.Tag, String)
                    ' Loads the selected label's position into nudX and nudY through the same
                    ' conversion used after drags.
                    Me.CkE_BlockEdit_NewLabel_LocationChanged(lobj_Element)

                    '----------------

                Else
                    lobj_Element.Selected = False
                End If

            End If
        Next lob_Control

        ' Index 0 is passed by RemoveElement and by pnl_Click.
        If ai_Index = 0 Then
            Me.txtSelected.Text = ""
            ' Setting Value raises ValueChanged, but with no label selected
            ' NumericUpDown_ValueChanged moves nothing.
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
    ''' Attached to each label's LocationChanged, so drags, spinner edits and first placement all
    ''' update the spinners.
    ''' </summary>
    Private Sub pCkElementLabel_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CkE_BlockEdit_NewLabel_LocationChanged(sender)
    End Sub

    ''' <summary>
    ''' True while CkE_BlockEdit_NewLabel_LocationChanged writes the spinners, so
    ''' NumericUpDown_ValueChanged ignores those writes rather than moving the label back.
    ''' </summary>
    Private mb_Updating As Boolean
    ''' <summary>
    ''' Converts a label's pixel position to stored units by alignment, the inverse of NewElement,
    ''' and writes the clamped results to nudX and nudY. Example: a TopRight label at Left 40 with
    ''' width 60 gives X = (40 + 60) × 1.2 = 120.
    ''' </summary>
    Private Sub CkE_BlockEdit_NewLabel_LocationChanged(ByVal ao_Sender As Object)
        Dim lik_X As Integer
        Dim lik_Y As Integer

        Dim lctl_Label As CkE_BlockEdit_NewLabel

        lctl_Label = CType(ao_Sender, CkE_BlockEdit_NewLabel)

        mb_Updating = True
        '-----
        Select Case lctl_Label.TextAlign
            ' An alignment outside these three leaves X at 0.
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

        ' Y is the top edge times 1.2 for every alignment.
        lik_Y = (lctl_Label.Top * 1.2!)
        '-----
        If lik_X < 0 Then lik_Y = 0
        If lik_X < 0 Then lik_X = 0

        ' Values beyond the panel's scaled width or height are pulled back to it, so a label
        ' dragged off the right edge reports the panel's full scaled width.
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
    ''' Writes every label's position back to its element in stored units and closes. A label is out
    ''' of bounds when it lies wholly left of or above pnl, starts past its right or bottom edge, or
    ''' starts inside the visible MICR strip; its element is marked Deleted instead of moved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        '-----
        Dim lctl_Label As Control
        Dim b_OutOfBounds As Boolean
        Dim obj_Element As cCkElement
        '-----

        For Each lctl_Label In pnl.Controls

            ' Reset for each control so one label's result does not carry over to the next.
            b_OutOfBounds = False

            If lctl_Label.GetType Is GetType(CkE_BlockEdit_NewLabel) Then
                Dim lfrm_Element As CkE_BlockEdit_NewLabel

                lfrm_Element = CType(lctl_Label, CkE_BlockEdit_NewLabel)

                '----- OUT OF BOUNDS
                If lfrm_Element.Left + lfrm_Element.Width < 0 Then b_OutOfBounds = True
                If lfrm_Element.Left > pnl.Width Then b_OutOfBounds = True
                If lfrm_Element.Top + lfrm_Element.Height < 0 Then b_OutOfBounds = True
                If lfrm_Element.Top > pnl.Height Then b_OutOfBounds = True

                ' Example: a 200-pixel panel with the 32-pixel strip showing puts any label whose
                ' Top is above 168 out of bounds.
                If Me.pnlMICR.Visible And lfrm_Element.Top > pnl.Height - pnlMICR.Height Then b_OutOfBounds = True

                ' Each element with the label's Index is updated; elements with no label on pnl
                ' keep their X, Y and Status.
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
                                ' The inverse of NewElement: X becomes the left edge, the centre
                                ' or the right edge times 1.2, and Y the top edge times 1.2.
                                Case ContentAlignment.TopLeft
                                    obj_Element.X = lfrm_Element.Left * 1.2!
                                    obj_Element.Y = lfrm_Element.Top * 1.2!

                                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter
                                    ' Example: Left 70 and width 60 give li_Center = 36 and X = 84
                                    ' + 36 = 120, the value NewElement started from.
                                    li_Center = (lfrm_Element.Width / 2) * 1.2!
                                    obj_Element.X = (lfrm_Element.Left * 1.2!) + li_Center
                                    obj_Element.Y = lfrm_Element.Top * 1.2!

                                Case ContentAlignment.TopRight
                                    ' Example: Left 40 and width 60 give li_Center = 72 and X = 48
                                    ' + 72 = 120.
                                    li_Center = lfrm_Element.Width * 1.2!
                                    obj_Element.X = (lfrm_Element.Left * 1.2!) + li_Center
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
    ''' Closing skips the write-back in btnOK_Click, so label moves are lost. Drops and deletions
    ''' have already changed Block.ElementAL and stay in place.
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
    ''' Starts a Copy drag from either list with a new cCkElement of the kind under the mouse, which
    ''' pnl_DragDrop receives. A press where there is no item returns before selecting or dragging.
    ''' </summary>
    Private Sub ListBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstPrime.MouseDown, lstMICR.MouseDown
        Dim ls_List As ListBox
        Dim li_SelectedIndex As Integer
        Dim gie_Element As Support.cEnum.CkElement
        Dim obj_Element As cCkElement

        ls_List = CType(sender, ListBox)

        ' IndexFromPoint takes the client point from the event and gives ListBox.NoMatches where
        ' no item is hit.
        li_SelectedIndex = ls_List.IndexFromPoint(New Drawing.Point(e.X, e.Y))
        If li_SelectedIndex = ListBox.NoMatches Then Exit Sub
        ls_List.SetSelected(li_SelectedIndex, True)

        ' The item's Id is the CkElement value stored when Load filled the list.
        gie_Element = CType(CType(ls_List.Items(li_SelectedIndex), cListItem).Id, Support.cEnum.CkElement)
        ' A new element per press, so each drop adds its own object to ElementAL.
        obj_Element = New cCkElement(gie_Element)

        Dim dataObj As New DataObject(Me.dataFormat.Name, obj_Element)

        ' DoDragDrop returns only after the drop or cancel is complete.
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
    ''' Places the dropped element at the drop point and adds it to Block.ElementAL right away. It
    ''' then creates its label and Index through NewElement and selects it.
    ''' </summary>
    Private Sub pnl_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pnl.DragDrop
        Dim obj_Element As New cCkElement

        obj_Element = CType(e.Data.GetData(Me.dataFormat.Name), cCkElement)

        ' Screen coordinates less the form's and pnl's Left and Top and fixed offsets of 10 and
        ' 25. The pixels times 1.2 are stored as X and Y, which NewElement divides by 1.2.
        obj_Element.X = (e.X - Me.Left - Me.pnl.Left - 10) * 1.2!
        obj_Element.Y = (e.Y - Me.Top - Me.pnl.Top - 25) * 1.2!

        ' Added before the selection call, which looks elements up in ElementAL by Index.
        Me.Block.ElementAL.Add(obj_Element)

        Me.NewElement(obj_Element)
        ' NewElement assigned the Index, so it is read only after that call.
        Me.pCkElementLabel_SelectChanged(obj_Element.Index)
    End Sub

#End Region

    ''' <summary>
    ''' Removes the first selected label from pnl, marks the Active element with the same Index
    ''' Deleted and clears the selection. With no selected label, nothing changes.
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
                        ' The Status test picks the live element, since inactive elements keep
                        ' their old Index across loads and may equal a current label's.
                        If obj_Element.Index = lfrm_Element.Index AndAlso obj_Element.Status = Support.cEnum.Status.Active Then
                            obj_Element.Status = Support.cEnum.Status.Deleted
                            Me.pCkElementLabel_SelectChanged(0)
                            ' Leaving right after the match stops the enumeration of pnl.Controls,
                            ' which Remove has just changed.
                            Exit Sub
                        End If
                    Next obj_Element
                End If
            End If
        Next lctl_Label

    End Sub

    ''' <summary>
    ''' The Delete key has the same effect as btnDelete.
    ''' </summary>
    Private Sub fCkSF_BlockEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then Me.RemoveElement()
    End Sub

    ''' <summary>
    ''' Clears the selection by passing Index 0.
    ''' </summary>
    Private Sub pnl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.pCkElementLabel_SelectChanged(0)
    End Sub

    ''' <summary>
    ''' Moves the selected label to the spinner values, undoing the stored-unit conversion by
    ''' alignment. Both spinners are read whichever one changed. The move raises LocationChanged,
    ''' which writes the rounded and clamped values back while mb_Updating is set.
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
                                lfrm_Element.Left = Convert.ToSingle(Me.nudX.Value) / 1.2!
                            Case ContentAlignment.MiddleCenter, ContentAlignment.TopCenter
                                ' Computed in Single and rounded once when stored: X 120 and width
                                ' 61 give 100 − 30.5 = 69.5, stored as 70.
                                lfrm_Element.Left = (Convert.ToSingle(Me.nudX.Value) / 1.2!) - (lfrm_Element.Width / 2)
                            Case ContentAlignment.TopRight
                                lfrm_Element.Left = (Convert.ToSingle(Me.nudX.Value) / 1.2!) - lfrm_Element.Width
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
    ''' mode; otherwise the strip stays blank.
    ''' </summary>
    Private Sub pnlMICR_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMICR.Paint
        Dim l_Font As Drawing.Font
        l_Font = New Drawing.Font("RenbeTix MICR", 10, Drawing.FontStyle.Bold)
        Dim l_Brush As Drawing.Brush
        l_Brush = New Drawing.SolidBrush(Drawing.Color.Black)

        If Me.ActionMICR Then
            e.Graphics.DrawString("A00123123A <000000000<  23423-2344A", l_Font, l_Brush, 166.66, pnlMICR.Height - 20.833333)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub fCkSF_BlockEdit_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from reaching parent controls, so F1 opens only this
        ' topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The Help button and F1 both end here, opening a fixed topic over the primary form.
    ''' </summary>
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(fo_Core.fPrimary, "CkStyleMod_BlockMod")
    End Sub

End Class
