' Builds Wisconsin magnetic-media labels and shows them. Generate passes both the W-2 XML document
' and the path of a converted text file to BuildLabels, then opens the display window. BuildLabels
' takes company, contact, address and account details from the transmitter data or the XML, and
' counts the file lines starting with S as the employee figure. It then writes six-line Label
' elements into numbered Page elements of the inherited Document, thirty positions per page.
Imports RenbeTix
Imports RenbeTix.Support
Imports System.IO

Namespace Reports
Friend Class WisconsinLabels
    Inherits LabelPrinter

#Region "NEW"
    'Constructor
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Wisconsin Mag-Media Labels"
        Identifier2 = cEnum.RpIdentifier.MagMediaLabels
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub
#End Region

#Region "Convert XML to Labels SUBs"
    Friend Sub Generate(ByVal arrW2s As System.Xml.XmlDocument, ByVal sFnConvert As String)
        BuildLabels(arrW2s, sFnConvert)
        ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' sFnConvert is the path of the converted text file whose lines are counted for the employee
    ''' figure.
    ''' </summary>
    Private Sub BuildLabels(ByVal arrW2s As System.Xml.XmlDocument, ByVal sFnConvert As String)
        Dim cNO As RenbeTix.Support.cEnum.RpIdentifier
        Dim i As Integer
        Dim lngNumLabels As Integer
        Dim lngNumRows As Integer
        Dim sr As StreamReader = Nothing
        Dim sLine As String

        Dim sFEIN As String
        Dim sQtrYear As String
        Dim sContact As String
        Dim sPhone As String
        Dim sCompanyName As String
        Dim sAddress As String
        Dim sCityStateZIP As String

        Dim HOST As System.Xml.XmlElement
        Dim TEXT As System.Xml.XmlElement
        Dim PAGE As System.Xml.XmlElement = Nothing
        Dim blnMultiLabels As Boolean
        Dim blnNewPage As Boolean

        ' The count starts at zero, so a file that cannot be read leaves the label showing 0
        ' employees.
        lngNumRows = 0

        'Mag-Media label element
        LoadOptions(cEnum.RpIdentifier.WisconsinMagMediaLabels)

        'get magnetic media information
        sFEIN = cMM_XX_Transmitter.GetMdAccountNumber()
        ' The account value comes from the transmitter first, or else from Company/StateAccountUI,
        ' which must then exist.
        If sFEIN.Length = 0 Then
            sFEIN = arrW2s.SelectSingleNode("//Company/StateAccountUI").InnerText
        End If

        sCompanyName = cMM_XX_Transmitter.GetTransmitterName()
        If sCompanyName.Length = 0 Then
            sCompanyName = arrW2s.SelectSingleNode("//Company/Name").InnerText
        End If

        sPhone = cMM_XX_Transmitter.GetTransmitterContactTelephone()
        If sPhone.Length = 0 Then
            sPhone = arrW2s.SelectSingleNode("//Contact/Telephone").InnerText
        End If

        sContact = cMM_XX_Transmitter.GetTransmitterContactName()
        If sContact.Length = 0 Then
            sContact = arrW2s.SelectSingleNode("//Contact/Name").InnerText
        End If

        sAddress = cMM_XX_Transmitter.GetTransmitterStreet()
        ' Whenever the transmitter name is empty, the street and the city/state/ZIP line both
        ' switch to the XML Company address, whatever the transmitter street holds. When the name
        ' is set, both come from the transmitter.
        If cMM_XX_Transmitter.GetTransmitterName().Length = 0 Then
            sAddress = arrW2s.SelectSingleNode("//Company/Street1").InnerText
        End If

        ' Joined as City, State and postal code, with a comma after the city and a space before
        ' the code.
        sCityStateZIP = cMM_XX_Transmitter.GetTransmitterCity() & ", " & cMM_XX_Transmitter.GetTransmitterState() & " " & cMM_XX_Transmitter.GetTransmitterPostalCode()
        If cMM_XX_Transmitter.GetTransmitterName().Length = 0 Then
            sCityStateZIP = arrW2s.SelectSingleNode("//Company/City").InnerText & ", "
            sCityStateZIP = sCityStateZIP & arrW2s.SelectSingleNode("//Company/State").InnerText & " "
            sCityStateZIP = sCityStateZIP & arrW2s.SelectSingleNode("//Company/PostalCode").InnerText
        End If

        'load report period variables
        sQtrYear = arrW2s.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/"
        ' Keeps the third and fourth characters of the year, so quarter 2 with a year ending in 07
        ' gives 2/07. The Year text must have at least four characters or Substring throws.
        sQtrYear = sQtrYear & arrW2s.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)

        'loop through converted text file
        Try
            sr = New StreamReader(sFnConvert)
            ' Peek returns -1 at end of stream, which ends the loop. Each line beginning with an
            ' uppercase S, compared ordinally, adds one to the count.
            Do While sr.Peek >= 0
                sLine = sr.ReadLine
                If sLine.StartsWith("S", StringComparison.Ordinal) Then
                    lngNumRows += 1
                End If
            Loop
        Catch ex As Exception

        Finally
            ' Closes the reader whether or not reading failed; a failed open leaves sr as Nothing,
            ' hence the check. Errors inside the Try are caught, and the labels are built with the
            ' rows counted so far.
            If sr IsNot Nothing Then sr.Close()
        End Try

        cNO = CInt(arrW2s.SelectSingleNode("//Identifier").InnerText)
        ' Only the exact text Multi enables the numbered sixth line; the default is Individual.
        If ReportPrinterBase.ReadDefaultSetting(cNO, "MM Label Option", "Individual") = "Multi" Then
            blnMultiLabels = True
        Else
            blnMultiLabels = False
        End If
        blnNewPage = True
        lngNumLabels = 0

        Cursor.Current = Cursors.WaitCursor

        For i = 1 To LabelCount
            If blnNewPage Then
                lngNumLabels += 1
                PAGE = Document.CreateElement("Page" & lngNumLabels)
                blnNewPage = False
            End If

            HOST = CreateLabelElement(LabelStartPosition)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sCompanyName & "  " & sQtrYear
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sContact & "  " & sPhone
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sAddress
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            TEXT.InnerText = sCityStateZIP
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            ' Pairs the account value with the counted S lines; for example, 12 such lines print
            ' "# of Employees 12" after the account.
            TEXT.InnerText = sFEIN & " # of Employees " & lngNumRows.ToString
            HOST.AppendChild(TEXT)

            TEXT = Document.CreateElement("Line")
            If blnMultiLabels Then
                ' Uses # rather than Vol, e.g. # 2 of 4. Individual mode leaves an empty sixth
                ' line, so each label still has six Line children.
                TEXT.InnerText = "# " & i & " of " & LabelCount
            Else
                TEXT.InnerText = ""
            End If
            HOST.AppendChild(TEXT)

            PAGE.AppendChild(HOST)
            LabelStartPosition += 1
            ' Position 29 closes a page: it is attached to the root and the next label starts a
            ' fresh Page at position 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PAGE)
                blnNewPage = True
                LabelStartPosition = 0
            End If
        Next
        ' Attaches a partly filled last page once. With LabelCount 0 no page exists and LastPage2
        ' stays 0.
        If Not blnNewPage Then
            Document.DocumentElement.AppendChild(PAGE)
        End If
        LastPage2 = lngNumLabels

        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
End Namespace
