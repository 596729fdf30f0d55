' Edits the bureau details printed on invoices and an optional logo. Text and layout values go
' through fu_Core.Pg settings under the "Invoice" section, and the logo bytes go to the aGraphic
' row tagged 'Bureau Logo'. Load fills the controls from settings and, when the logo option is on,
' reads the stored graphic into Logo and its key into LogoId. Loading or removing a logo and
' changing the nudX/nudY/nudZoom values all repaint pnl; its Paint handler draws the preview and
' decides which position and zoom controls are enabled. OK saves every setting, then inserts or
' updates the logo row before closing.
Imports InvoiceCommon
Imports RenbeTix.Support

Namespace RenbeTix.Invoice
Public Class frmInServiceBureauSetup
    Private WithEvents erp As ErrorProvider

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


#End Region

#Region " Form Management "
    Private Sub frmInServiceBureauSetup_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close path (OK, Cancel or the window frame), so the form's stack entry is
        ' popped exactly once per close.
        fu_Core.FormStack.Pop()
    End Sub
#End Region

    Private Sub frmInServiceBureauSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keys read here must match the ones btnOK_Click writes exactly, or saved values will not
        ' come back on the next open.
        Me.txtName.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau Name", "")
        Me.txtStreet1.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau Street1", "")
        Me.txtStreet2.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau Street2", "")
        Me.txtCity.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau City", "")
        Me.ctlState.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau State", "")
        Me.txtPostalCode.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau Postal Code", "")
        Me.txtTelephone.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau Telephone", "")
        Me.txtFAX.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau FAX", "")
        Me.txtEmail.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau Email", "")
        Me.txtWebSite.Text = fu_Core.Pg.GetSetting("Invoice", "Bureau Web Site", "")
        ' The stored value is the "True"/"False" text that btnOK_Click writes; any other text
        ' makes CBool throw and the load fails.
        Me.chkLogo.Checked = CBool(fu_Core.Pg.GetSetting("Invoice", "Bureau Use Logo", CStr(False)))
        ' Assigning a value outside the control's Minimum/Maximum throws, so stored numbers must
        ' stay within those ranges.
        Me.nudX.Value = CInt(fu_Core.Pg.GetSetting("Invoice", "Bureau Logo X", "0"))
        Me.nudY.Value = CInt(fu_Core.Pg.GetSetting("Invoice", "Bureau Logo Y", "0"))
        Me.nudZoom.Value = CInt(fu_Core.Pg.GetSetting("Invoice", "Bureau Logo Zoom", "100"))
        Me.chkIncludeEmail.Checked = CBool(fu_Core.Pg.GetSetting("Invoice", "Bureau Include Email", "False"))

        ' With the option off, Logo stays Nothing and LogoId stays 0 even if a tagged row exists;
        ' OK then finds that row again by tag.
        If Me.chkLogo.Checked Then
            'Add command to parent's connection
            Dim Cmd As New OleDb.OleDbCommand
            ' The shared connection is opened here and closed below, so it must be closed on
            ' entry, because Open throws on an already open connection.
            Cmd.Connection = fu_Core.Pg.Connection

            'Open Connection
            Cmd.Connection.Open()

            'Create SQL statement
            Cmd.CommandText = "SELECT * FROM aGraphic WHERE Tag = 'Bureau Logo'"

            'Execute SQL statement
            Dim rdr As OleDb.OleDbDataReader = Cmd.ExecuteReader

            ' Only the first row with the tag is read; any further tagged rows are ignored.
            If rdr.HasRows Then
                'Retrieve data from table
                rdr.Read()

                ' A row with a null Graphic leaves LogoId at 0. OK then finds that row again by
                ' its tag and updates it.
                If Not IsDBNull(rdr.Item("Graphic")) Then
                    Me.LogoId = CType(rdr.Item("Id"), Integer)
                    'load company logo
                    Me.Logo = CType(rdr.Item("Graphic"), Byte())
                End If
            End If

            'Prepare the picture box
            If Me.Logo Is Nothing Then Me.pnl.Refresh()

            'Close Connection
            If Cmd.Connection.State = ConnectionState.Open Then Cmd.Connection.Close()
        End If
    End Sub
    ''' <summary>
    ''' Settings are written before the logo. If the logo save fails, those settings stay saved and
    ''' the form remains open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Name", Me.txtName.Text)
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Street1", Me.txtStreet1.Text)
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Street2", Me.txtStreet2.Text)
        fu_Core.Pg.SaveSetting("Invoice", "Bureau City", Me.txtCity.Text)
        fu_Core.Pg.SaveSetting("Invoice", "Bureau State", Me.ctlState.Text)
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Postal Code", Me.txtPostalCode.Text)
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Telephone", Me.txtTelephone.Text)
        fu_Core.Pg.SaveSetting("Invoice", "Bureau FAX", Me.txtFAX.Text)
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Email", Me.txtEmail.Text)
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Web Site", Me.txtWebSite.Text)
        ' Converting a Boolean to String gives "True" or "False", which CBool in the Load handler
        ' reads back.
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Use Logo", CType(Me.chkLogo.Checked, String))
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Logo X", CType(Me.nudX.Value, String))
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Logo Y", CType(Me.nudY.Value, String))
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Logo Zoom", CType(Me.nudZoom.Value, String))
        fu_Core.Pg.SaveSetting("Invoice", "Bureau Include Email", CType(Me.chkIncludeEmail.Checked, String))

        ' After Remove, Logo is an empty array rather than Nothing, so this branch still runs and
        ' the empty array is written to Graphic.
        If Me.chkLogo.Checked And Not IsNothing(Me.Logo) Then
            Try
                'Add command to parent's connection
                Dim Cmd As New OleDb.OleDbCommand
                Cmd.Connection = fu_Core.Pg.Connection

                'Open Connection
                Cmd.Connection.Open()

                'Create SQL statement
                If Me.LogoId = 0 Then
                    ' With no known key the row is found by its tag; otherwise it is found by its
                    ' Id.
                    Cmd.CommandText = "SELECT * FROM aGraphic WHERE Tag = 'Bureau Logo'"
                Else
                    Cmd.CommandText = "SELECT * FROM aGraphic WHERE Id =" & CType(Me.LogoId, String)
                End If

                Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
                da.SelectCommand = Cmd
                ' The command builder derives INSERT and UPDATE commands from the SELECT so
                ' da.Update can write dt; this needs the table's key in the selected columns.
                Dim daCB As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)

                Dim dr As DataRow
                Dim dt As New DataTable
                da.Fill(dt)
                ' A tagged row can exist without a known Id, for example when its Graphic was null
                ' at load. Taking its Id here makes the code update that row instead of adding a
                ' second tagged row.
                If LogoId = 0 AndAlso dt.Rows.Count > 0 Then Me.LogoId = CType(dt.Rows(0).Item("Id"), Integer)
                If LogoId = 0 Then
                    'add logo
                    dr = dt.NewRow
                Else
                    'update logo
                    dr = dt.Rows(0)
                End If
                ' The tag is written on both paths, so a new row can be found by the tag-based
                ' lookups in Load and here.
                dr.Item("Tag") = "Bureau Logo"
                dr.Item("Graphic") = Me.Logo
                If LogoId = 0 Then dt.Rows.Add(dr)
                ' Update sends an INSERT for the added row or an UPDATE for the modified one.
                da.Update(dt)

                If LogoId = 0 Then
                    ' This runs on the same still-open connection right after the insert, so
                    ' @@IDENTITY returns the key just generated, and LogoId then points at the new
                    ' row.
                    Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aGraphic"
                    Me.LogoId = CType(Cmd.ExecuteScalar, Integer)
                End If
            Catch ex As Exception
                ' Exit Sub skips Me.Close so the user can retry or cancel; the Finally block still
                ' closes the connection.
                MessageBox.Show("The logo could not be saved." & Environment.NewLine & ex.Message, "Unable to Save Logo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Finally
                'Close Connection
                If fu_Core.Pg.Connection.State = ConnectionState.Open Then fu_Core.Pg.Connection.Close()
            End Try

        End If

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txt_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWebSite.KeyPress, txtEmail.KeyPress, txtFAX.KeyPress, txtTelephone.KeyPress, txtPostalCode.KeyPress, txtStreet2.KeyPress, txtStreet1.KeyPress, txtName.KeyPress, ctlState.KeyPress, txtCity.KeyPress, chkLogo.KeyPress, nudZoom.KeyPress, nudY.KeyPress, nudX.KeyPress, chkIncludeEmail.KeyPress
        ' When the user's setting is on, Enter (character 13) moves focus like Tab, and Handled
        ' stops the control from also processing the Enter.
        If Convert.ToInt32(e.KeyChar) = 13 And fu_Core.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enables the whole logo area with the checkbox. pnl_Paint, triggered through
    ''' chk_CheckedChanged, then disables the position and zoom controls again when no logo is
    ''' loaded.
    ''' </summary>
    Private Sub chkLogo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogo.CheckedChanged
        Me.pnl.Enabled = Me.chkLogo.Checked
        Me.lblX.Enabled = Me.chkLogo.Checked
        Me.nudX.Enabled = Me.chkLogo.Checked
        Me.lblY.Enabled = Me.chkLogo.Checked
        Me.nudY.Enabled = Me.chkLogo.Checked
        Me.lblZoom.Enabled = Me.chkLogo.Checked
        Me.nudZoom.Enabled = Me.chkLogo.Checked
        Me.btnLogoLoad.Enabled = Me.chkLogo.Checked
        Me.btnLogoRemove.Enabled = Me.chkLogo.Checked
        Me.btnLogoSave.Enabled = Me.chkLogo.Checked
    End Sub
    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating, txtStreet1.Validating, txtStreet2.Validating, txtCity.Validating
        ' The text is rewritten when focus leaves; e.Cancel is never set, so these handlers never
        ' keep focus in the field.
        If fu_Core.User.Setting_AutoCapitals Then CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
    End Sub

    Private Sub txt_ProperNoun(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating
        ' Unlike the name, address and telephone fields, the postal code is reformatted whatever
        ' the user's settings are.
        CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, cEnum.ValidateDataType.PostalCode, False)
    End Sub

    Private Sub txt_FormatTelephone(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTelephone.Validating, txtFAX.Validating
        If fu_Core.User.Setting_AutoTelephone Then CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, cEnum.ValidateDataType.PhoneNumber, False)
    End Sub

#Region "Load Signature"

    ''' <summary>
    ''' Holds the logo file's raw bytes. It is Nothing until a logo is loaded and an empty array
    ''' after Remove. A LogoId of 0 means no aGraphic row is known yet.
    ''' </summary>
    Private Logo As Byte()
    Private LogoId As Integer = 0
    Private Sub btnLogoLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogoLoad.Click
        'Create a new dialog
        Dim dialog As New OpenFileDialog

        'Set the caption
        dialog.Title = "Select Logo File"

        'Determine filter
        dialog.Filter = "Image Files (*.bmp;*.jpg;*.gif;*.tif;*.wmf;*.png)|*.BMP;*.JPG;*.GIF;*.TIF;*.WMF;*.PNG|All files (*.*)|*.*"

        'Set default to all pictures
        dialog.FilterIndex = 0

        'Return the file name
        If dialog.ShowDialog = DialogResult.OK Then
            Try 'to validate image file
                Dim img As Image
                ' Decoding the file checks that it is an image; a non-image throws into the Catch.
                ' The image is disposed at once so the file is released before its bytes are read.
                img = Image.FromFile(dialog.FileName)
                img.Dispose()
                img = Nothing 'clear the image from memory
                Dim fs As New IO.FileStream(dialog.FileName, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
                ' VB array bounds are upper indices, so Length - 1 sizes the array to exactly the
                ' file length; a 2048-byte file gives indices 0 to 2047.
                ReDim Me.Logo(CType(fs.Length, Integer) - 1)
                fs.Read(Me.Logo, 0, CType(fs.Length, Integer))
                fs.Close()
                fs = Nothing

                Me.pnl.Refresh()
            Catch ex As Exception
                MessageBox.Show("The signature file could not be loaded.  Make sure that it is a valid image file.  There are many kinds of image files.  Files with extensions of .bmp, .jpg, .gif, .wmf, and .tif are normally acceptable.  .pcx files will not work.", "Unable to Load Signature File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' OpenFileDialog can leave the process's current directory at the chosen folder.
                ' Resetting it to the executable's folder keeps relative paths resolving there,
                ' whether or not loading succeeded.
                Dim AppPath As String
                AppPath = Application.ExecutablePath
                AppPath = IO.Path.GetDirectoryName(AppPath)
                IO.Directory.SetCurrentDirectory(AppPath)
            End Try
        End If
    End Sub

    Private Sub btnLogoRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogoRemove.Click
        ' An empty array, like Nothing, counts as no logo in pnl_Paint. Resetting the numeric
        ' values fires their TextChanged handler, which repaints the panel.
        Me.Logo = New Byte() {}
        Me.nudX.Value = 0
        Me.nudY.Value = 0
        Me.nudZoom.Value = 100
        Me.pnl.Refresh()
    End Sub

#End Region

#Region "Signature Panel"

    Private Sub pnl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl.Paint
        'draw panel
        Dim x As Integer
        Dim myPen As New Pen(Color.LightGray)
        ' Grid lines are drawn every 20 pixels from 20 up to the panel size; a 300-pixel-wide
        ' panel gets vertical lines at 20, 40, … 300.
        For x = 20 To pnl.Width Step 20 'draw vertical lines
            e.Graphics.DrawLine(myPen, x, 0, x, pnl.Height)
        Next x
        For x = 20 To pnl.Height Step 20 'draw horizontal lines
            e.Graphics.DrawLine(myPen, 0, x, pnl.Width, x)
        Next x
        myPen.Dispose()

        ' Painting also sets the enabled state of the remove button and the position and zoom
        ' controls, so every refresh brings them in line with Logo and chkLogo.
        If Logo Is Nothing OrElse Logo.Length = 0 Then
            pnl.BackColor = System.Drawing.SystemColors.Control
            Me.btnLogoRemove.Enabled = False
            Me.lblX.Enabled = False
            Me.nudX.Enabled = False
            Me.lblY.Enabled = False
            Me.nudY.Enabled = False
            Me.lblZoom.Enabled = False
            Me.nudZoom.Enabled = False
        Else
            Me.btnLogoRemove.Enabled = True
            If Me.chkLogo.Checked Then
                Me.pnl.BackColor = Color.White
                Me.lblX.Enabled = True
                Me.nudX.Enabled = True
                Me.lblY.Enabled = True
                Me.nudY.Enabled = True
                Me.lblZoom.Enabled = True
                Me.nudZoom.Enabled = True
            Else
                Me.pnl.BackColor = System.Drawing.SystemColors.Control
                Me.lblX.Enabled = False
                Me.nudX.Enabled = False
                Me.lblY.Enabled = False
                Me.nudY.Enabled = False
                Me.lblZoom.Enabled = False
                Me.nudZoom.Enabled = False
            End If

            'draw logo
            Dim ms As New IO.MemoryStream(Me.Logo, 0, Me.Logo.Length)
            Dim bmp As New Bitmap(ms)
            ' White is made transparent so the white panel background and grid show through the
            ' logo.
            bmp.MakeTransparent(Color.White)
            ' The logo is stretched into a 250×50 box scaled by zoom percent, offset from the grid
            ' origin at (20,20). For example, X=10, Y=5 and Zoom=150 draw at (30,25) with size
            ' 375×75.
            e.Graphics.DrawImage(bmp, CType(20 + Me.nudX.Value, Single), CType(20 + Me.nudY.Value, Single), CType(250 * (Me.nudZoom.Value / 100), Single), CType(50 * (Me.nudZoom.Value / 100), Single))
            bmp.Dispose()
            ms.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' This handles TextChanged rather than ValueChanged, so the preview also repaints while a
    ''' number is being typed.
    ''' </summary>
    Private Sub nud_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudX.TextChanged, nudZoom.TextChanged, nudY.TextChanged
        Me.pnl.Refresh()
    End Sub
#End Region

#Region "Logo Options"
    ''' <summary>
    ''' A second handler for the same event; it repaints the preview so the colours and control
    ''' states follow the checkbox.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogo.CheckedChanged
        'Re/Draw Signature panel
        Me.pnl.Refresh()
    End Sub
#End Region

#Region "Help"
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub frmInServiceBureauSetup_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the F1 request from passing on to parent controls after
        ' the help topic is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(fu_Core.fPrimary, "InvSerBurSetup")
    End Sub
#End Region
End Class
End Namespace
