' A dialog for the advanced settings of a check account object. It shows and edits numbered option
' flags held in the account's Options value, and lets the user load, place, scale, preview, remove
' and export a signature image kept as the raw bytes of the image file. The constructor stores the
' account and an enabled flag, then calls Display to fill the controls. Nothing is written back to
' the account until OK is clicked. The preview panel's Paint handler draws the signature and also
' decides which placement controls are enabled, so every action that changes the signature or its
' placement calls pnl.Refresh.
#Region " Imports "
Imports RenbeTix.Support.cGen
#End Region

Namespace RenbeTix
Public Class frmCkActModAdv
    ''' <summary>
    ''' When False, the dialog becomes a read-only view: the option checkboxes, OK, Assign, Remove
    ''' and the placement spinners stay disabled, while Cancel and Help still work.
    ''' </summary>
    Private mFormIsValidated As Boolean
    ''' <summary>
    ''' Raw bytes of the signature image file. Both Nothing and a zero-length array mean there is no
    ''' signature, and pnl_Paint checks for both.
    ''' </summary>
    Private mSignature() As Byte
    Friend Sub New(ByVal check As Check.cCkAct, ByVal bEnabled As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        mFormIsValidated = bEnabled
        ' Must be assigned before Display runs, because Display reads every value from the
        ' account.
        Me._account = check
        Display()
    End Sub
#Region " Display "
    Public Sub Display()
        ' Places the dialog at a fixed offset of 180 by 150 pixels from the main form's top-left
        ' corner.
        Me.Location = New Point(AppState.MainForm.Left + 180, AppState.MainForm.Top + 150)
        chkPrintNumbers.Enabled = mFormIsValidated
        chkCompanyName.Enabled = mFormIsValidated
        chkZeroNet.Enabled = mFormIsValidated
        chkSignature.Enabled = mFormIsValidated
        chkIncrementOnTest.Enabled = mFormIsValidated
        btnOK.Enabled = mFormIsValidated
        btnAssign.Enabled = mFormIsValidated
        ' The raw-signature export button appears only when the program's TechSupport setting is
        ' on.
        btnExtract.Visible = AppState.Program.TechSupport
        '------------------------------------------------------------------------------------------------
        'Text Fields
        txtAccountName.Text = _account.Title
        '------------------------------------------------------------------------------------------------
        'Checkboxes
        '------------------------------------------------------------------------------------------------
        chkPrintNumbers.Checked = BitCheck(_account.Options, 1)
        chkIncrement.Checked = BitCheck(_account.Options, 2)
        chkCompanyName.Checked = BitCheck(_account.Options, 3)
        chkZeroNet.Checked = BitCheck(_account.Options, 4)
        chkNegative.Checked = BitCheck(_account.Options, 5)
        chkSignature.Checked = BitCheck(_account.Options, 6)
        chkIncrementOnTest.Checked = BitCheck(_account.Options, 9)
        '------------------------------------------------------------------------------------------------
        'Signature
        '------------------------------------------------------------------------------------------------
        If _account.Signature Is Nothing Then
            ' With no stored signature, mSignature stays Nothing and the spinners keep their
            ' designer values. The repaint then draws only the grid and disables the placement
            ' controls.
            pnl.Refresh()
        Else
            mSignature = _account.Signature
            ' Setting NumericUpDown.Value throws ArgumentOutOfRangeException if the stored number
            ' lies outside the control's Minimum and Maximum.
            nudX.Value = _account.SignatureX
            nudY.Value = _account.SignatureY
            nudZoom.Value = _account.SignatureZoom
        End If

    End Sub
#End Region
    Friend _account As Check.cCkAct
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click


        Dim sTemp As String

        ' Starts from the account's current Options, so flag positions this form does not handle,
        ' such as 7 and 8, keep their existing state.
        sTemp = _account.Options
        If chkPrintNumbers.Checked Then
            sTemp = BitSet(sTemp, 1)
        Else
            sTemp = BitReset(sTemp, 1)
        End If

        If chkIncrement.Checked Then
            sTemp = BitSet(sTemp, 2)
        Else
            sTemp = BitReset(sTemp, 2)
        End If

        If chkCompanyName.Checked Then
            sTemp = BitSet(sTemp, 3)
        Else
            sTemp = BitReset(sTemp, 3)
        End If

        If chkZeroNet.Checked Then
            sTemp = BitSet(sTemp, 4)
        Else
            sTemp = BitReset(sTemp, 4)
        End If

        If chkNegative.Checked Then
            sTemp = BitSet(sTemp, 5)
        Else
            sTemp = BitReset(sTemp, 5)
        End If

        If chkSignature.Checked Then
            sTemp = BitSet(sTemp, 6)
        Else
            sTemp = BitReset(sTemp, 6)
        End If

        If chkIncrementOnTest.Checked Then
            sTemp = BitSet(sTemp, 9)
        Else
            sTemp = BitReset(sTemp, 9)
        End If


        _account.Options = sTemp
        ' Copies the array reference as it is. This may be Nothing if no signature was ever
        ' loaded, or an empty array after Remove.
        _account.Signature = mSignature
        _account.SignatureX = CInt(nudX.Value)
        _account.SignatureY = CInt(nudY.Value)
        _account.SignatureZoom = CInt(nudZoom.Value)
        ' Setting DialogResult on a modal dialog closes it and returns OK to the caller.
        Me.DialogResult = DialogResult.OK

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssign.Click

        Dim dlg As New OpenFileDialog
        Dim str As String

        dlg.Title = "Select Signature File"
        dlg.Filter = "Image Files (*.bmp;*.jpg;*.gif;*.tif;*.wmf;*.png)|*.BMP;*.JPG;*.GIF;*.TIF;*.WMF;*.PNG|All files (*.*)|*.*"
        dlg.FilterIndex = 0

        '------------------------------------------------------------------------------------------------
        'Display the dialog to the user
        '------------------------------------------------------------------------------------------------
        If dlg.ShowDialog = DialogResult.OK Then
            Try
                '------------------------------------------------------------------------------------------------
                'This code just makes sure that something loads correctly.  It triggers an error if it doesn't
                '------------------------------------------------------------------------------------------------
                Dim img As Image
                ' Decoding the file through Image.FromFile throws for unreadable formats, which
                ' sends control to the Catch. The image is disposed at once so the file is not
                ' held open before its bytes are read.
                img = Image.FromFile(dlg.FileName)
                img.Dispose()
                img = Nothing
                '------------------------------------------------------------------------------------------------
                'Load the file into a binary array
                '------------------------------------------------------------------------------------------------
                Dim fs As New IO.FileStream(dlg.FileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
                ' Sizes the buffer to the file length. For example, a 2048-byte file gives indices
                ' 0 to 2047.
                ReDim mSignature(CInt(fs.Length) - 1)
                fs.Read(mSignature, 0, CInt(fs.Length))
                fs.Close()
                fs = Nothing
                pnl.Refresh()
            Catch Excep As Exception
                ' Any exception from decoding or reading ends up here and shows the message.
                MessageBox.Show("The signature file could not be loaded.  Make sure that it is a valid image file.  There are many kinds of image files.  Files with extensions of .bmp, .jpg, .gif, .wmf, and .tif are normally acceptable.  .pcx files will not work.", "Unable to Load Signature File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                '------------------------------------------------------------------------------------------------
                'Ensure that the current directory is the executable directory.  This is neccessary to ensure
                'that the external message and error files are found.
                '------------------------------------------------------------------------------------------------
                str = Application.ExecutablePath
                str = System.IO.Path.GetDirectoryName(str)
                System.IO.Directory.SetCurrentDirectory(str)
            End Try
        End If

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' ReDim with upper bound -1 gives a zero-length array, not Nothing. Paint treats it as no
        ' signature, and OK stores it on the account.
        ReDim mSignature(-1)
        nudX.Value = 0
        nudY.Value = 0
        ' A zoom of 100 draws the image at the full 250 by 50 preview box.
        nudZoom.Value = 100
        pnl.Refresh()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelpTopic()
    End Sub
    Private Sub frmCkActModAdv_HelpRequested(ByVal sender As Object, ByVal hevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event as handled keeps F1 from being processed further after the topic is
        ' shown.
        hevent.Handled = True
        ShowHelpTopic()
    End Sub
    Private Sub ShowHelpTopic()
        Support.cGen.ShowHelpTopic(AppState.MainForm, "CkActMod_Advanced")
    End Sub

    Private Sub pnl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl.Paint

        Dim pen As New Pen(Drawing.Color.Black)
        Dim intLoopVar As Integer
        '------------------------------------------------------------------------------------------------
        'Draw the Grid
        '------------------------------------------------------------------------------------------------
        For intLoopVar = 20 To pnl.Width Step 20
            e.Graphics.DrawLine(pen, intLoopVar, 0, intLoopVar, pnl.Height)
        Next

        For intLoopVar = 20 To pnl.Height Step 20
            e.Graphics.DrawLine(pen, 0, intLoopVar, pnl.Width, intLoopVar)
        Next
        pen.Dispose()
        '------------------------------------------------------------------------------------------------
        'Draw the Signature
        '------------------------------------------------------------------------------------------------
        If mSignature Is Nothing OrElse mSignature.Length = 0 Then
            pnl.BackColor = System.Drawing.SystemColors.Control
            btnRemove.Enabled = False
            lblX.Enabled = False
            nudX.Enabled = False
            lblY.Enabled = False
            nudY.Enabled = False
            lblZoom.Enabled = False
            nudZoom.Enabled = False
        Else
            ' Remove only needs a signature to exist. The X, Y and zoom controls also need the
            ' signature option checked.
            btnRemove.Enabled = mFormIsValidated
            If chkSignature.Checked Then
                pnl.BackColor = System.Drawing.Color.White
                lblX.Enabled = mFormIsValidated
                nudX.Enabled = mFormIsValidated
                lblY.Enabled = mFormIsValidated
                nudY.Enabled = mFormIsValidated
                lblZoom.Enabled = mFormIsValidated
                nudZoom.Enabled = mFormIsValidated
            Else
                pnl.BackColor = System.Drawing.SystemColors.Control
                lblX.Enabled = False
                nudX.Enabled = False
                lblY.Enabled = False
                nudY.Enabled = False
                lblZoom.Enabled = False
                nudZoom.Enabled = False
            End If
            ' The stored bytes are decoded again on every paint, and both the stream and the
            ' bitmap are released at the end.
            Dim ms As New System.IO.MemoryStream(mSignature, 0, mSignature.Length)
            Dim bmp As New Bitmap(ms)
            ' White pixels become transparent, so the grid shows through the signature.
            bmp.MakeTransparent(Color.White)
            ' The image is stretched into a 250 by 50 box scaled by zoom, offset from (20, 20) by
            ' X and Y, whatever its own aspect ratio. For example, X=10, Y=5 and zoom 80 draw it
            ' at (30, 25), 200 by 40 pixels.
            e.Graphics.DrawImage(bmp, CSng(20 + nudX.Value), CSng(20 + nudY.Value), CSng(250 * (nudZoom.Value / 100)), CSng(50 * (nudZoom.Value / 100)))
            bmp.Dispose()
            ms.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Typing in any of the three spinners repaints the preview straight away.
    ''' </summary>
    Private Sub nud_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudX.TextChanged, nudY.TextChanged, nudZoom.TextChanged
        pnl.Refresh()
    End Sub

    ''' <summary>
    ''' Repaints so the panel background and the enabled state of the placement controls follow this
    ''' checkbox.
    ''' </summary>
    Private Sub chkSignature_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSignature.CheckedChanged
        pnl.Refresh()
    End Sub

    ''' <summary>
    ''' Writes the stored bytes unchanged, so the saved file keeps the format that was originally
    ''' loaded, even when it is given a .bmp name.
    ''' </summary>
    Private Sub btnExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtract.Click

        Dim dlg As New SaveFileDialog

        dlg.Title = "Save Signature to File"
        dlg.Filter = "Bitmap Files (*.bmp)|*.bmp|All files (*.*)|*.*"
        dlg.FilterIndex = 0
        dlg.DefaultExt = "bmp"
        '------------------------------------------------------------------------------------------------
        'Display the dialog to the user
        '------------------------------------------------------------------------------------------------
        If dlg.ShowDialog = DialogResult.OK Then
            Dim fs As New IO.FileStream(dlg.FileName, IO.FileMode.Create, IO.FileAccess.Write)
            ' With no signature, the chosen file is still created, but left empty.
            If mSignature IsNot Nothing Then
                fs.Write(mSignature, 0, mSignature.Length)
            End If
            fs.Close()
            fs = Nothing
        End If

    End Sub
End Class
End Namespace
