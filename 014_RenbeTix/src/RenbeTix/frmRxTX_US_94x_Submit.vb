' Collects the originator registration and submits one prepared tax return document to the e-file
' web service, reacting to the status text the service sends back. The constructor stores the
' return identifier, quarter and XML. Load and the change link fill the registration boxes from
' settings. The submit button copies those boxes and settings into a return object and resends it
' as long as the chosen status branch allows. Closing the form pops the shared form stack, which
' the submit path pushes this form onto before handing the reply to the submission log.
Namespace RenbeTix
Public Class frmRxTX_US_94x_Submit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decides the return type at submit time and picks the title shown in the return box.
    ''' </summary>
    Private IdReturn As Support.cEnum.RpIdentifier
    Private RpQuarter As Integer
    Private RtDoc As System.Xml.XmlDocument

    Friend Sub New(ByVal Id As Support.cEnum.RpIdentifier, ByVal Quarter As Integer, ByVal Period As String, ByVal Rt As System.Xml.XmlDocument)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        IdReturn = Id
        RpQuarter = Quarter
        ' Kept unchanged and sent as the return's XML on every submission attempt.
        RtDoc = Rt

        Me.txtReturn.Text = Reports.ReportPrinterBase.ResolveTitle(IdReturn, 0, "")
        Me.txtPeriod.Text = Period

        'The action button gets the initial focus
        Me.btnSubmit.Focus()

    End Sub

    Private Sub frmRxTX_US_94x_Submit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowRegData()
    End Sub


    Private Sub ShowRegData()
        Dim _type As Efile94x2.OriginType
        ' Falls back to 2 when no originator type is stored; only a reporting agent type shows the
        ' stored EFIN and PIN.
        _type = Reports.AppState.Session2.CompanyFormats.GetSetting("Efile 94x", "Type", 2)

        If _type = Efile94x2.OriginType.ReportingAgent Then
            txtRegType.Text = "Reporting Agent"
            txtRegEFIN.Text = Reports.AppState.Session2.SettingsStore.GetSetting("Efile 94x", "EFIN", "")
            txtRegPIN.Text = Reports.AppState.Session2.SettingsStore.GetSetting("Efile 94x", "PIN", "")

            lblRegEFIN.Enabled = True
            txtRegEFIN.Enabled = True
            lblRegPIN.Enabled = True
            txtRegPIN.Enabled = True
        Else
            txtRegType.Text = "Business Taxpayer"
            txtRegEFIN.Text = ""
            txtRegPIN.Text = ""

            lblRegEFIN.Enabled = False
            txtRegEFIN.Enabled = False
            lblRegPIN.Enabled = False
            txtRegPIN.Enabled = False
        End If

    End Sub

    Private Sub frmRxTX_US_94x_Submit_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        btnSubmit.Focus()
    End Sub

    Private Sub frmRxTX_US_94x_Submit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each close removes one entry from the shared form stack; it matches the push made in the
        ' submit handler's fallback branch.
        Reports.AppState.Session2.FormStack.Pop()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub lnkChange_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkChange.LinkClicked
        Dim Register As New Reports.OriginatorRegistrationForm
        If (Register.ShowDialog() = DialogResult.OK) Then
            ' Rereads the settings so any registration change made in the dialog is shown and
            ' later submitted.
            ShowRegData()
        End If
    End Sub


    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim SubmitDoc As System.Xml.XmlNode

        Dim msg As String
        Dim ReturnType As Efile94x2.ReturnType

        Dim [Return] As New Efile94x2.cReturn
        Dim sComp As System.Guid

        ' If the stored remote identifier is missing or is not GUID text, this constructor throws
        ' before any return is built.
        sComp = New Guid(Reports.AppState.Session2.CompanyFormats.GetSetting("Identification", "Remote GUID", ""))

        ' Any identifier other than these three leaves the return type at the enumeration's
        ' default value.
        Select Case IdReturn
            Case Support.cEnum.RpIdentifier.Us_Form_940
                ReturnType = Efile94x2.ReturnType.Return940
            Case Support.cEnum.RpIdentifier.Us_Form_941
                ReturnType = Efile94x2.ReturnType.Return941
            Case Support.cEnum.RpIdentifier.Us_Form_941SS
                ReturnType = Efile94x2.ReturnType.Return944
        End Select

        ' Id 0 with no resubmit flag marks a first submission; the duplicate branches below change
        ' these two fields before the next attempt.
        [Return].Id = 0
        [Return].IdCustomer = EfileSession.CurrentCustomer.Id
        [Return].Status = Efile94x2.Status.Ready
        [Return].OriginatorEFIN = txtRegEFIN.Text
        [Return].OriginatorType = Reports.AppState.Session2.CompanyFormats.GetSetting("Efile 94x", "Type", 2)
        [Return].OriginatorPIN = txtRegPIN.Text
        [Return].CompanyGUID = sComp
        [Return].CompanyName = Reports.AppState.Session2.CompanyFormats.Name
        [Return].Rate = 0D
        [Return].ReturnQuarter = RpQuarter
        [Return].ReturnYear = "2009"
        [Return].ReturnType = ReturnType
        [Return].ReturnXML = RtDoc
        [Return].DoResubmit = False

        ' Repeats only when a branch ends without Exit Do: after a dead session whose customer
        ' check then passes, or when the user agrees to replace or resend. Each repeat posts the
        ' same return object with its updated fields.
        Do
            SubmitDoc = EfileSession.service.Return_Submit([Return])
            '----- Handle the status returned from the web service.
            Dim Results As String = SubmitDoc.SelectSingleNode("//Results").InnerText
            Select Case Results
                Case "Session Dead"
                    ' Marks the customer invalid so the check below must revalidate; if that
                    ' succeeds the loop submits again.
                    EfileSession.CurrentCustomerValid = False
                    If (Not EfileSession.CurrentCustomerIsValid()) Then
                        msg = "Unable to complete the logon process. The server may be temporarily unavailable."
                        MessageBox.Show(msg, "Service Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Do
                    End If

                Case "Duplicate Can Overwrite"
                    msg = "This return has already been submitted but it has not yet been transmitted to the IRS." & vbCrLf
                    msg = msg & "Do you want to replace the existing submission with this return?"
                    If (MessageBox.Show(msg, "Return Already Submitted", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                        '----- OK to replace the existing return with this version.
                        [Return].Id = SubmitDoc.SelectSingleNode("//IdReturn").InnerText
                        [Return].DoResubmit = True
                    Else
                        Exit Do
                    End If

                ' Unlike the overwrite case, the id is reset to 0 so the server gets a new return
                ' rather than an update.
                Case "Acknowledged Failed"
                    msg = "This return has already been submitted but was rejected by the IRS" & vbCrLf
                    msg = msg & "Do you want to submit the return again?" & vbCrLf
                    If (MessageBox.Show(msg, "Return Previously Rejected", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                        '----- Submit this version again as a new return.
                        [Return].Id = 0
                        [Return].DoResubmit = True
                    Else
                        Exit Do
                    End If

                ' Any other result text is treated as final and handed with the whole reply to the
                ' submission log, which this form is pushed beneath.
                Case Else
                    Reports.AppState.Session2.FormStack.Push(Me)
                    Dim MR As New Reports.EfileSubmissionLog(SubmitDoc)
                    MR.Submit()
                    Exit Do
            End Select
        Loop
    End Sub


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmRxTX_US_94x_Submit_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled keeps the help request from also being passed up to parent
        ' controls.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Help key and help button both open the same topic, owned by the main form.
        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "MMForm94x")
    End Sub

End Class
End Namespace
