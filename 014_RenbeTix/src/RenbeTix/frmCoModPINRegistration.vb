' Collects a company's federal EIN, name, address, contact, signatory and email settings into a
' PIN-registration XML document, and submits it through the e-file service. Load builds the XML in
' the xmlDoc field. At the same time it builds a tab-aligned text preview shown in txt, and sets
' hasError whenever a required value is missing or fails IsValid. Activated reads hasError to
' decide whether Submit is enabled. Submit sends that same xmlDoc, so Load must have run first.
' Submit loops back to re-post when the server's reply allows a retry, and FormClosing pops the
' session form stack.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Partial Public Class frmCoModPINRegistration
    ''' <summary>
    ''' Set by Load when any required field is missing or invalid; Activated reads it to keep Submit
    ''' disabled.
    ''' </summary>
    Private hasError As Boolean
    Private hasWarned As Boolean
    ''' <summary>
    ''' Built once in Load and sent unchanged as ReturnXML by btnSubmit_Click; it is Nothing until
    ''' Load has run.
    ''' </summary>
    Private xmlDoc As Xml.XmlDocument

    ''' <summary>
    ''' Runs each time the form regains focus; the warning is shown only on the first activation
    ''' while hasError stays set. Submit starts disabled in the designer and is enabled only here.
    ''' </summary>
    Private Sub frmCoModPINRegistration_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If (hasError) Then
            If Not hasWarned Then
                hasWarned = True
                MessageBox.Show("Required data is missing or invalid.", "PIN Registration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            btnSubmit.Enabled = False
        Else
            btnSubmit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each field follows the same pattern: read the setting, write a normalized copy to an element
    ''' under PINRegistration, then add the raw value, or a Missing!/Invalid! marker, to the preview
    ''' line. The element is written even when the value fails its check.
    ''' </summary>
    Private Sub frmCoModPINRegistration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Character set passed to FilterString for free-text fields; the EIN, ZIP code and phone
        ' number use their own shorter sets instead.
        Dim specialChars As String = ".,~`!@#$%^&*()_+={}[]:;'<>/?"

        hasError = False

        Dim preview As String = ""
        Dim sElem As String

        xmlDoc = New Xml.XmlDocument
        xmlDoc.LoadXml("<Report></Report>")
        Dim xmlDec As Xml.XmlDeclaration
        Dim xmlRoot As Xml.XmlElement
        Dim xmlData As Xml.XmlElement
        Dim xmlParent As Xml.XmlElement
        Dim xmlChild As Xml.XmlElement
        Dim sData As String
        Dim sData2 As String
        Dim sDataO As String

        ' LoadXml has already created the Report root, so the declaration is inserted before that
        ' root and the document begins with the XML 1.0 / UTF-8 header.
        xmlDec = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        xmlRoot = xmlDoc.DocumentElement
        xmlDoc.InsertBefore(xmlDec, xmlRoot)
        xmlData = xmlDoc.CreateElement("ReportData")
        xmlChild = xmlDoc.CreateElement("ContentLocation")
        ' ContentLocation is fixed to EMPTY; nothing in this form changes it.
        xmlChild.InnerText = "EMPTY"
        xmlData.AppendChild(xmlChild)


        ' Every registration field is appended to this element, which is attached to ReportData
        ' and the root only at the end of Load.
        xmlChild = xmlDoc.CreateElement("PINRegistration")

        sData = Reports.AppState.Session.Co.GetSetting("Federal", "EIN", "")
        xmlParent = xmlDoc.CreateElement("EIN")
        ' The XML gets the filtered EIN, while the preview shows the raw setting.
        xmlParent.InnerText = FilterString(sData, "- ")
        xmlChild.AppendChild(xmlParent)

        sElem = "Federal EIN:" & vbTab
        If Not IsValid(sData, ValidateDataType.EIN, False) Then
            hasError = True
            sElem &= "Invalid! <---<<" & vbNewLine
        Else
            sElem &= sData & vbNewLine
        End If
        preview &= sElem

        ' The setting is converted to Boolean, so the default "0" takes the DBA branch. When the
        ' legal name is used, a non-empty DBA name is written as EmployerName2.
        If Reports.AppState.Company.GetSetting("Identification", "Use Legal Name", "0") Then
            sData = Reports.AppState.Company.GetSetting("Identification", "Legal Name", "")
            sData2 = Reports.AppState.Company.GetSetting("Identification", "DBA Name", "")
        Else
            sData = Reports.AppState.Company.GetSetting("Identification", "DBA Name", "")
            sData2 = ""
        End If

        xmlParent = xmlDoc.CreateElement("EmployerName1")
        sDataO = FilterString(sData, specialChars)
        sDataO = sDataO.ToUpper
        ' Replace makes a single pass, so two spaces become one but three spaces become two.
        sDataO = sDataO.Replace("  ", " ")
        xmlParent.InnerText = sDataO
        xmlChild.AppendChild(xmlParent)

        ' The company name is never flagged as missing; an empty name still produces an empty
        ' EmployerName1 element.
        sElem = "Company:" & vbTab & vbTab
        sElem &= sData & vbNewLine
        preview &= sElem

        If sData2.Length > 0 Then
            xmlParent = xmlDoc.CreateElement("EmployerName2")
            sDataO = FilterString(sData2, specialChars)
            sDataO = sDataO.ToUpper
            sDataO = sDataO.Replace("  ", " ")
            xmlParent.InnerText = sDataO
            xmlChild.AppendChild(xmlParent)

            sElem = "Company:" & vbTab & vbTab
            sElem &= sData2 & vbNewLine
            preview &= sElem
        End If


        'Grab the address
        sData = Reports.AppState.Session.Co.Address.Street1
        sData2 = Reports.AppState.Session.Co.Address.Street2
        xmlParent = xmlDoc.CreateElement("EmployerAddress1")
        xmlParent.InnerText = FilterString(sData, specialChars).ToUpper
        xmlChild.AppendChild(xmlParent)

        If sData2.Length > 0 Then
            xmlParent = xmlDoc.CreateElement("EmployerAddress2")
            xmlParent.InnerText = FilterString(sData2, specialChars).ToUpper
            xmlChild.AppendChild(xmlParent)
        End If

        sElem = "Address:" & vbTab & vbTab
        ' An error is raised only when both street lines are empty; a lone Street2 is accepted and
        ' shown on its own Address line.
        If sData.Length = 0 And sData2.Length = 0 Then
            hasError = True
            sElem &= "Missing! <---<<" & vbNewLine
        Else
            If sData.Length > 0 Then
                sElem &= sData & vbNewLine
            End If
            If sData2.Length > 0 Then
                sElem &= "Address:" & vbTab & vbTab & sData2 & vbNewLine
            End If
        End If
        preview &= sElem


        'CITY
        sData = Reports.AppState.Session.Co.Address.City
        xmlParent = xmlDoc.CreateElement("City")
        xmlParent.InnerText = FilterString(sData, specialChars).ToUpper
        xmlChild.AppendChild(xmlParent)

        sElem = "City:" & vbTab & vbTab
        If sData.Length = 0 Then
            hasError = True
            sElem &= "Missing! <---<<" & vbNewLine
        Else
            sElem &= sData & vbNewLine
        End If
        preview &= sElem


        'State
        sData = Reports.AppState.Session.Co.Address.State
        xmlParent = xmlDoc.CreateElement("State")
        ' State is upper-cased but, unlike the other address parts, not passed through
        ' FilterString.
        xmlParent.InnerText = sData.ToUpper
        xmlChild.AppendChild(xmlParent)

        sElem = "State:" & vbTab & vbTab
        If sData.Length = 0 Then
            hasError = True
            sElem &= "Missing! <---<<" & vbNewLine
        Else
            sElem &= sData & vbNewLine
        End If
        preview &= sElem

        'ZIP CODE
        sData = Reports.AppState.Session.Co.Address.PostalCode
        ' Keeps an unfiltered copy of the postal code for the preview line, since only the XML
        ' copy is filtered.
        sData2 = sData
        xmlParent = xmlDoc.CreateElement("ZIPCode")
        xmlParent.InnerText = FilterString(sData, "- ")
        xmlChild.AppendChild(xmlParent)

        sElem = "PostalCode:" & vbTab

        ' An empty code is reported as Missing before IsValid is consulted, so at most one marker
        ' appears.
        If sData.Length = 0 Then
            hasError = True
            sElem &= "Missing! <---<<" & vbNewLine
        Else
            If Not IsValid(sData, ValidateDataType.ZipCode, False) Then
                hasError = True
                sElem &= "Invalid! <---<<" & vbNewLine

            Else
                sElem &= sData2 & vbNewLine
            End If
        End If
        preview &= sElem

        'CONTACT NAME
        sData = Reports.AppState.Session.Co.GetSetting("Contact", "Name", "")
        xmlParent = xmlDoc.CreateElement("ContactName")
        xmlParent.InnerText = FilterString(sData, specialChars).ToUpper
        xmlChild.AppendChild(xmlParent)

        sElem = "Contact:" & vbTab & vbTab
        If sData.Length = 0 Then
            hasError = True
            sElem &= "Missing! <---<<" & vbNewLine
        Else
            sElem &= sData & vbNewLine
        End If
        preview &= sElem


        'TITLE
        sData = Reports.AppState.Session.Co.GetSetting("Contact", "Title", "")
        xmlParent = xmlDoc.CreateElement("ContactTitle")
        xmlParent.InnerText = FilterString(sData, specialChars).ToUpper
        xmlChild.AppendChild(xmlParent)

        sElem = "Title:" & vbTab & vbTab
        If sData.Length = 0 Then
            hasError = True
            sElem &= "Missing! <---<<" & vbNewLine
        Else
            sElem &= sData & vbNewLine
        End If
        preview &= sElem

        'TELEPHONE
        sData = Reports.AppState.Session.Co.GetSetting("Contact", "Telephone", "")
        xmlParent = xmlDoc.CreateElement("ContactPhoneNumber")
        ' The phone number uses its own filter set of parentheses, space and dash rather than
        ' specialChars.
        xmlParent.InnerText = FilterString(sData, "() -")
        xmlChild.AppendChild(xmlParent)

        sElem = "Telephone:" & vbTab
        If sData.Length = 0 Then
            hasError = True
            sElem &= "Missing! <---<<" & vbNewLine
        Else
            sElem &= sData & vbNewLine
        End If
        preview &= sElem

        'SIGNATURE INFO
        'SIGNATORY
        sData = Reports.AppState.Session.Co.GetSetting("Signatory", "Name", "")
        xmlParent = xmlDoc.CreateElement("SignatureName")
        xmlParent.InnerText = FilterString(sData, specialChars).ToUpper
        xmlChild.AppendChild(xmlParent)

        sElem = "Signatory Name:" & vbTab
        If sData.Length = 0 Then
            hasError = True
            sElem &= "Missing! <---<<" & vbNewLine
        Else
            sElem &= sData & vbNewLine
        End If
        preview &= sElem

        'CURRENT DATE
        sData = Format(Today, "yyyy-MM-dd")
        xmlParent = xmlDoc.CreateElement("SignatureDate")
        xmlParent.InnerText = sData.ToUpper
        xmlChild.AppendChild(xmlParent)

        'EMAIL-CONTACT
        sData = Reports.AppState.Session.Co.GetSetting("Contact", "Email", "")
        sData2 = Reports.AppState.Session.Co.GetSetting("Signatory", "Email", "")

        ' Email addresses go into the XML unfiltered and in their original case.
        xmlParent = xmlDoc.CreateElement("EmailAddress1")
        xmlParent.InnerText = sData
        xmlChild.AppendChild(xmlParent)

        If sData2.Length > 0 Then
            xmlParent = xmlDoc.CreateElement("EmailAddress2")
            xmlParent.InnerText = sData2
            xmlChild.AppendChild(xmlParent)
        End If

        sElem = "Contact Email:" & vbTab
        ' Only the contact email is required. The signatory email is optional and adds an element
        ' and a preview line only when present.
        If sData.Length = 0 Then
            hasError = True
            sElem &= "Missing! <---<<" & vbNewLine
        ElseIf sData.Length > 0 Then
            sElem &= sData & vbNewLine
        End If
        preview &= sElem

        If sData2.Length > 0 Then
            sElem = "Signatory Email:" & vbTab & sData2 & vbNewLine
            preview &= sElem
        End If


        ' The PINRegistration subtree is attached only here, after every field has been appended
        ' to it.
        xmlData.AppendChild(xmlChild)
        xmlRoot.AppendChild(xmlData)
        txt.Text = preview
    End Sub

    ''' <summary>
    ''' Builds an e-file return around xmlDoc and posts it. Control jumps back to SubmitReturn when
    ''' the reply allows a retry, and each pass reads the Results node of the new reply.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim msg As String
        Dim xReturn As New Efile94x2.cReturn
        ' New Guid throws unless the Remote GUID setting holds a well-formed GUID, and that
        ' includes the empty default.
        Dim setGUID As New Guid(Reports.AppState.Session.Co.GetSetting("Identification", "Remote GUID", ""))

        ' Id 0 with DoResubmit False describes a first submission; the retry branches change these
        ' two fields before re-posting.
        xReturn.Id = 0
        xReturn.IdCustomer = EfileSession.CurrentCustomer.Id
        xReturn.Status = Efile94x2.Status.Ready
        xReturn.CompanyGUID = setGUID
        xReturn.CompanyName = Reports.AppState.Session.Co.Name
        xReturn.Rate = Decimal.Zero
        xReturn.ReturnQuarter = 5
        xReturn.ReturnYear = "2009"
        xReturn.ReturnType = Efile94x2.ReturnType.PINRegistration

        xReturn.ReturnXML = xmlDoc
        xReturn.DoResubmit = False

SubmitReturn:
        Dim result As Xml.XmlNode = EfileSession.service.Return_Submit_PIN(xReturn)
        Dim submitResult As String
        ' If the reply has no Results node, SelectSingleNode returns Nothing and reading InnerText
        ' throws.
        submitResult = result.SelectSingleNode("//Results").InnerText

        Select Case submitResult
            Case "Session Dead"
                ' After the valid flag is cleared, a True result from CurrentCustomerIsValid
                ' re-posts the same return. Otherwise the user is told the logon failed, and
                ' nothing is retried.
                EfileSession.CurrentCustomerValid = False
                If EfileSession.CurrentCustomerIsValid() Then GoTo SubmitReturn

                msg = "Unable to complete the logon process. The server may be temporarily unavailable."
                MessageBox.Show(msg, "Service Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Case "Duplicate Can Overwrite"
                msg = "This return has already been submitted but it has not yet been transmitted to the IRS.{0}" & _
                      "Do you want to replace the existing submission with this return?"
                msg = String.Format(msg, vbNewLine)

                Dim res As DialogResult = MessageBox.Show(msg, "Return Already Submitted", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If res = Windows.Forms.DialogResult.Yes Then
                    ' Passes the existing submission's IdReturn from this reply back with
                    ' DoResubmit set, so the next post refers to that submission.
                    xReturn.Id = CInt(result.SelectSingleNode("//IdReturn").InnerText)
                    xReturn.DoResubmit = True
                    GoTo SubmitReturn
                End If

            Case "Acknowledged Failed"
                msg = "This return has already been submitted but was rejected by the IRS{0}" & _
                      "Do you want to submit the return again?{0}"
                msg = String.Format(msg, vbNewLine)

                Dim res As DialogResult = MessageBox.Show(msg, "Return Previously Rejected", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If res = Windows.Forms.DialogResult.Yes Then
                    ' Unlike the overwrite case, Id goes back to 0 while DoResubmit is set to
                    ' True.
                    xReturn.Id = 0
                    xReturn.DoResubmit = True
                    GoTo SubmitReturn
                End If

            Case Else
                ' Any other Results text is handled as success. This form is pushed onto the
                ' session form stack before the submission log form takes the reply.
                Reports.AppState.Session.FormStack.Push(Me)
                Dim frmSuccess As New Reports.EfileSubmissionLog(result)
                frmSuccess.Submit()

        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, which pops the session form stack.
        Me.Close()
    End Sub

    Private Sub frmCoModPINRegistration_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pops the session form stack once each time this form closes, whether through Cancel or
        ' any other route.
        Reports.AppState.Session.FormStack.Pop()
    End Sub

End Class
End Namespace
