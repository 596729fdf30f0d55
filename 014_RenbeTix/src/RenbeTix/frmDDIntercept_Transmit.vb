Imports System.Collections.Specialized

Namespace RenbeTix
''' <summary>
''' Second InterceptEFT window, opened by frmDDIntercept_Logon after a successful sign-in with the
''' server's reply. It answers the sign-in challenge the reply carries and uploads the ACH file text
''' that frmDDProcess built, with the same multipart POST, proxy and time-out settings ("Intercept")
''' as the sign-in. Closing it pops the form stack, which the sign-in window left for it.
''' </summary>
Public Class frmDDIntercept_Transmit

    Private Const cs_Host As String = "https://www.intercepteft.com/"

    Private moReply As System.Xml.XmlDocument
    Private moDDOrg As clsDDOrg
    Private moDataSB As Text.StringBuilder

    Public Sub New(ByVal ao_Reply As System.Xml.XmlDocument, ByVal ao_DDOrg As clsDDOrg, ByVal ao_DataSB As Text.StringBuilder)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        moReply = ao_Reply
        moDDOrg = ao_DDOrg
        moDataSB = ao_DataSB

    End Sub

    Private Sub frmDDIntercept_Transmit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtOriginator.Text = moDDOrg.OriginatorName
        txtFile.Text = moDDOrg.DDFileSpec
        ' The challenge question, when the server sends one, is shown above the answer box.
        If Not IsNothing(moReply.SelectSingleNode("//challenge")) Then
            lblChallenge.Text = moReply.SelectSingleNode("//challenge").InnerText
        Else
            lblChallenge.Visible = False
            txtAnswer.Visible = False
        End If

    End Sub

    Private Sub frmDDIntercept_Transmit_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Reports.AppState.Session2.FormStack.Pop()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnTransmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransmit.Click

        If txtAnswer.Visible AndAlso txtAnswer.Text.Trim = "" Then
            MessageBox.Show("Please answer the sign-in question.", "Answer Missing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAnswer.Focus()
            Exit Sub
        End If

        Dim requestData As New NameValueCollection()
        Dim lo_Node As System.Xml.XmlNode = moReply.SelectSingleNode("//sessionid")
        If Not IsNothing(lo_Node) Then requestData.Add("sessionid", lo_Node.InnerText)
        If txtAnswer.Visible Then requestData.Add("answer", txtAnswer.Text)
        requestData.Add("filename", IO.Path.GetFileName(moDDOrg.DDFileSpec))
        requestData.Add("achfile", moDataSB.ToString)

        Dim xmlRTN As System.Xml.XmlDocument
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            xmlRTN = Post(cs_Host & "uploadachfile.icp", requestData)
        Catch ex As System.Net.WebException
            Dim lsError As String = "Unable to transmit the ACH file to InterceptEFT." & vbCrLf & vbCrLf
            If Not IsNothing(ex.Response) Then
                lsError &= CType(ex.Response, System.Net.HttpWebResponse).StatusDescription
            Else
                lsError &= ex.Message
            End If
            MessageBox.Show(lsError, "Transmit Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Unable to transmit the ACH file to InterceptEFT." & vbCrLf & vbCrLf & ex.Message, "Transmit Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

        ' The reply carries errorcode and errordesc, as the sign-in's does; "0" is success.
        If xmlRTN.SelectSingleNode("//errorcode").InnerText = "0" Then
            MessageBox.Show("The ACH file has been transmitted to InterceptEFT.", "Transmit Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            MessageBox.Show("Transmit failed!" & vbCrLf & vbCrLf & xmlRTN.SelectSingleNode("//errordesc").InnerText, "Transmit Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Sends the fields as multipart/form-data (Windows-1252) and returns the XML reply.
    ''' </summary>
    Private Shared Function Post(ByVal as_Url As String, ByVal requestData As NameValueCollection) As System.Xml.XmlDocument

        Dim Boundary As String = "--------7cf2a327f01ae"
        Dim strPostData As New System.IO.MemoryStream()
        Dim binPostDataWriter As New System.IO.BinaryWriter(strPostData)
        Dim lo_Enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)

        For Each header As String In requestData.AllKeys
            binPostDataWriter.Write(lo_Enc.GetBytes("--" & Boundary & vbCrLf & "Content-Disposition: form-data; name=""" & header & """" & vbCrLf & vbCrLf))
            binPostDataWriter.Write(lo_Enc.GetBytes(requestData.Get(header)))
            binPostDataWriter.Write(lo_Enc.GetBytes(vbCrLf))
        Next
        binPostDataWriter.Write(lo_Enc.GetBytes("--" & Boundary & "--" & vbCrLf))

        Dim req As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(as_Url), System.Net.HttpWebRequest)
        req.Method = "POST"
        req.ContentLength = strPostData.Length
        req.Timeout = CInt(Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Time Out", "30")) * 1000
        Dim wpProxy As New System.Net.WebProxy
        If CBool(Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Use Proxy", "0")) Then
            wpProxy.Address = New Uri(Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Proxy Name", "") & ":" & Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Proxy Port", ""))
        End If
        req.Proxy = wpProxy
        req.ContentType = "multipart/form-data; boundary=" & Boundary

        Using postStream As System.IO.Stream = req.GetRequestStream()
            strPostData.WriteTo(postStream)
        End Using

        Dim xmlRTN As New System.Xml.XmlDocument
        Using response As System.Net.WebResponse = req.GetResponse()
            Using sr As New System.IO.StreamReader(response.GetResponseStream, lo_Enc)
                xmlRTN.LoadXml(sr.ReadToEnd.Trim)
            End Using
        End Using
        Return xmlRTN

    End Function

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmDDIntercept_Transmit_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "DDIntercept")
    End Sub

End Class
End Namespace
