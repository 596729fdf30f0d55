Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' Labels as a user sets them up: frmSpLabelsSet's Name and Address put on a company and on a
' recipient label (saved where its OK saves them), then the label reports print those lines.
Public Class LabelSetupTests
    Inherits AcmeCompanyTests

    Private Shared Sub SetUp(ByVal ae_Id As cEnum.RpIdentifier)
        Dim lo_Setup As New frmSpLabelsSet(ae_Id)
        Dim lo_Items As ListBox = CType(Field(lo_Setup, "lstItems"), ListBox)
        For Each ls_Title As String In New String() {"Name", "Address"}
            lo_Items.SelectedIndex = lo_Items.Items.Cast(Of clsRpItem)().ToList().FindIndex(Function(o) o.Title = ls_Title)
            Invoke(lo_Setup, "btnAdd_Click", Nothing, EventArgs.Empty)
        Next
        Invoke(lo_Setup, "btnOK_Click", Nothing, EventArgs.Empty)
    End Sub

    Private Shared Function Lines(ByVal ao_Report As Object, ByVal as_Build As String, ByVal ai_Id As Integer) As String()
        Invoke(ao_Report, as_Build, New List(Of cListItem) From {New cListItem("", ai_Id)})
        Return ReportDocument(ao_Report).SelectNodes("//Label/Line").Cast(Of XmlNode)().Select(Function(n) n.InnerText.Trim).ToArray()
    End Function

    <Fact>
    Public Sub NameAndAddressSetUpOnCompanyAndRecipientLabelsPrint()
        AppState.Company.WriteSetting("Address", "Street1", "9 Harbor Way")
        SetUp(cEnum.RpIdentifier.rpCOLabels)
        Assert.Equal(New String() {"Acme", "9 Harbor Way"}, Lines(New CompanyLabelReport(), "BuildLabels", AppState.Company.Id).Take(2))

        Dim lo_Rc As New Recipient()
        lo_Rc.Name.First = "Dan"
        lo_Rc.Name.Last = "Cole"
        lo_Rc.Address.Street1 = "12 Oak Road"
        lo_Rc.Save()
        SetUp(cEnum.RpIdentifier.rpVendors1099Labels)
        Assert.Equal(New String() {"Cole, Dan", "12 Oak Road"}, Lines(New Form1099LabelReport(), "BuildLabelDocument", LastId("aRc")).Take(2))
    End Sub

    <Fact>
    Public Sub ANameAddedTwiceIsSavedAndPrintedTwice()
        Dim lo_Setup As New frmSpLabelsSet(cEnum.RpIdentifier.rpCOLabels)
        Dim lo_Items As ListBox = CType(Field(lo_Setup, "lstItems"), ListBox)
        lo_Items.SelectedIndex = lo_Items.Items.Cast(Of clsRpItem)().ToList().FindIndex(Function(o) o.Title = "Name")
        Invoke(lo_Setup, "btnAdd_Click", Nothing, EventArgs.Empty)
        Invoke(lo_Setup, "btnAdd_Click", Nothing, EventArgs.Empty)
        Invoke(lo_Setup, "btnOK_Click", Nothing, EventArgs.Empty)
        Assert.Equal(New String() {"Acme", "Acme"}, Lines(New CompanyLabelReport(), "BuildLabels", AppState.Company.Id))
    End Sub

End Class
