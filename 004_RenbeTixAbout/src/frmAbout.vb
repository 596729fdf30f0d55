' Shows an about dialog for the program object given to the constructor: the Load handler fills
' the labels from it and hides the customer fields when the program is a trial. Three link
' handlers each call a web service's About() and show the returned entries in a message box, or a
' fixed "not available" text if anything in the call throws. The counter mi_Joe is shared by the
' picture click handler and the hide handler, so a hidden panel appears only after five picture
' clicks in a row. The program object must be passed in before Load runs, because every label is
' read from it.
Partial Public Class frmAbout

    ' Os nach GUI-Designer zu benötigen.
    Public Sub New(ByVal ao_Program As RenbeTix.Common.cProgram)

        ' Hinzufügung jeglichen Initialisierung folgt Aufruf InitializeComponent().
        InitializeComponent()
        ' Stored here because LoadForm reads it without a null check.
        mo_Program = ao_Program
    End Sub

    ' Member
    Private mo_Program As RenbeTix.Common.cProgram
    ''' <summary>
    ''' Counts picture clicks while pnlJoe is hidden, and goes back to zero whenever the panel is
    ''' shown or hidden.
    ''' </summary>
    Private mi_Joe As Int32

    ' Events

    ' Initialisierung.
    Private Sub LoadForm(ByVal ao_Obj As System.Object, ByVal ao_EvArgs As System.EventArgs) Handles MyBase.Load

        ' Variablen.
        Dim ls_Temp As String
        Dim ls_Edition As String


        ' Text anzeigen.
        Me.Text = " About " & mo_Program.Name & " 2009"
        lblName.Text = mo_Program.Name & " 2009"

        ls_Edition = RenbeTix.Support.cGen.EditionAsString(mo_Program.Edition)
        If mo_Program.Demo Then
            ' Trial builds get a marker after the edition text, so a licensed build shows only the
            ' edition name.
            lblEdition.Text = ls_Edition & " (TRIAL)" & Chr(13) & Chr(10)
        Else
            lblEdition.Text = ls_Edition & Chr(13) & Chr(10)
        End If
        lblVersionData.Text = mo_Program.Version & Chr(13) & Chr(10)

        lblMaxData.Text = RenbeTix.Support.cGen.EmployeeLimitAsString(mo_Program.EmployeeLimit)

        lblCustomer.Visible = Not mo_Program.Demo
        lblCustomerData.Visible = Not mo_Program.Demo
        lblCustomerData.Text = mo_Program.CustomerNumber & Chr(13) & Chr(10)

        ls_Temp = "RenbeTix" & Chr(13) & Chr(10)
        ls_Temp = ls_Temp & "100 Main Street" & Chr(13) & Chr(10)
        ls_Temp = ls_Temp & "Anytown VA 00000" & Chr(13) & Chr(10)
        ls_Temp = ls_Temp & "(555) 555-0100"
        lblRenbeTix.Text = ls_Temp

        ' This link, and so its service query, is offered only when TechSupport is true.
        lnkVALSANEX.Visible = mo_Program.TechSupport

        ' Resets the count each time the form loads, so clicks from an earlier showing are not
        ' carried over.
        mi_Joe = 0
    End Sub


#Region "Click Events"

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub pic_Click(ByVal ao_Obj As System.Object, ByVal ai_Code As System.EventArgs) Handles pic.Click
        If pnlJoe.Visible Then
            pnlJoe.Visible = False
            mi_Joe = 0
        Else
            mi_Joe = mi_Joe + 1
            ' Example: clicks one to four raise mi_Joe to 4 and do nothing more; the fifth makes
            ' it 5, which is greater than 4, so the panel is moved, shown and the count reset.
            If mi_Joe > 4 Then
                pnlJoe.Location = New System.Drawing.Point(68, 56)
                pnlJoe.Visible = True
                mi_Joe = 0
            End If
        End If
    End Sub


    Private Sub lnk_Clicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked
        Try
            ' Opens the site in the system's default handler; any failure there ends in the
            ' information box instead of an unhandled exception.
            System.Diagnostics.Process.Start("http://www.renbetix.example")
        Catch oException As System.Exception
            MessageBox.Show("Unable to connect to the RenbeTix web site.", "Unable to Connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Any of these three controls hides the panel and clears the count, so the next reveal again
    ''' takes five picture clicks.
    ''' </summary>
    Private Sub HideJoe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblJoe.Click, lblLead.Click, pnlJoe.Click
        pnlJoe.Visible = False
        mi_Joe = 0
    End Sub

#End Region

    Private Sub lnkRemote_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRemote.LinkClicked
        Dim ls_Msg As String
        Dim o_Service As New PSR.Service

        Cursor.Current = Cursors.WaitCursor

        ' Try...
        Try

            ' Get the about information.
            ls_Msg = o_Service.About()(0) & Chr(13) & Chr(10)
            ' Each About() call is a separate service request; an exception in any of them, or
            ' fewer than three entries, replaces the whole text with the fallback message.
            ls_Msg = ls_Msg & o_Service.About()(1) & Chr(13) & Chr(10)
            ls_Msg = ls_Msg & o_Service.About()(2)

        Catch oException As System.Exception

            ' No remote service.
            ls_Msg = "The remote service is NOT available."

        Finally

            ' Restore the cursor.
            Cursor.Current = Cursors.Default

        End Try

        ' Show it.
        MessageBox.Show(ls_Msg)
    End Sub

    Private Sub lnk94x_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk94x.LinkClicked
        Dim ls_Msg As String
        Dim o_Service As New PS94x.Service

        Cursor.Current = Cursors.WaitCursor

        ' Try...
        Try

            ' Get the about information.
            ls_Msg = o_Service.About()(0) & Chr(13) & Chr(10)
            ls_Msg = ls_Msg & o_Service.About()(1) & Chr(13) & Chr(10)
            ls_Msg = ls_Msg & o_Service.About()(2)

        Catch oException As System.Exception

            ' No Efile service.
            ls_Msg = "The Efile service is NOT available."

        Finally

            ' Restore the cursor.
            Cursor.Current = Cursors.Default

        End Try

        ' Show it.
        MessageBox.Show(ls_Msg)
    End Sub

    Private Sub lnkVALSANEX_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkVALSANEX.LinkClicked
        Dim ls_Msg As String
        Dim o_Service As New VALSANEX.Service

        Cursor.Current = Cursors.WaitCursor

        ' Try...
        Try

            ' Get the about information.
            ls_Msg = o_Service.About()(0) & Chr(13) & Chr(10)
            ls_Msg = ls_Msg & o_Service.About()(1) & Chr(13) & Chr(10)
            ' Unlike the other two services, this one reads four entries, indices 0 to 3.
            ls_Msg = ls_Msg & o_Service.About()(2) & Chr(13) & Chr(10)
            ls_Msg = ls_Msg & o_Service.About()(3)

        Catch oException As System.Exception

            ' No Time-on-Line service.
            ls_Msg = "The Time-on-Line service is NOT available."

        Finally

            ' Restore the cursor.
            Cursor.Current = Cursors.Default

        End Try

        ' Show it.
        MessageBox.Show(ls_Msg)
    End Sub
End Class
