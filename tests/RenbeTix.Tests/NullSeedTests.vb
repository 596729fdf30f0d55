Imports System.Data.OleDb
Imports System.IO
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' A new company's seed rows as the program reads them: the deposit types (DpoRecord reads every
' aCoDpo column), the checking accounts (cCkAct) and the federal taxes Company Setup's Federal tab
' sets the payer of, and the deposit lines of a state Company Setup adds; and the Form 1099 list's local-tax query, whose SQL runs a number into a
' keyword ("Box = 63AND ..."), which Jet takes and the OleDb stand-in translates; and a recipient
' the legacy import adds, which must load as the program loads one.
Public Class NullSeedTests
    Inherits AcmeCompanyTests

    Private Shared Function Ids(ByVal as_Table As String) As List(Of Integer)
        Dim lo_Ids As New DataTable
        Call New OleDbDataAdapter("SELECT Id FROM " & as_Table, AppState.Company.Connection).Fill(lo_Ids)
        Assert.NotEmpty(lo_Ids.Rows)
        Return lo_Ids.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("Id"))).ToList()
    End Function

    <Fact>
    Public Sub ANewCompanysDepositTypesAccountsAndFederalTaxesLoadAsTheProgramReadsThem()
        For Each li_Id As Integer In Ids("aCoDpo")
            Assert.Equal(li_Id, New DpoRecord(li_Id).Id)
        Next
        ' cCkAct reads every column of an account, the "<None>" one too.
        For Each li_Id As Integer In Ids("aCkAct")
            Assert.Equal(li_Id, New RenbeTix.Check.cCkAct(AppState.Company.Connection, li_Id).Id)
        Next
        ' The federal deposit type pays from an account that exists.
        Dim lo_Form941 As New DpoRecord(DpoRecord.FindIdByAnchorAndState(cEnum.DpoAnchor.Window, "**"))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aCkAct WHERE Id = ?", lo_Form941.IdCkAct)))
        ' The Federal tab sets the payer of EIC and employee Medicare.
        For Each le_Anchor As cEnum.DedAnchor In New cEnum.DedAnchor() {cEnum.DedAnchor.EIC, cEnum.DedAnchor.MedEe}
            Dim li_Id As Integer = Deduction.FindIdByAnchor(le_Anchor, "**")
            Assert.NotEqual(0, li_Id)
            Assert.Equal(li_Id, New Deduction(li_Id).Id)
        Next
    End Sub

    <Fact>
    Public Sub AStateAddedThroughCompanySetupGetsEachDepositWageLineOnce()
        ' MN's deposit has the NetCSP line besides; MT's is the gross layout (one GrossPayroll rule).
        For Each ls_State As String In New String() {"MN", "MT"}
            Assert.True(AppState.Company.atz(ls_State))
            For Each le_Line As cEnum.DpoLineAnchor In New cEnum.DpoLineAnchor() {cEnum.DpoLineAnchor.DepositStateWages, _
                    cEnum.DpoLineAnchor.DepositSUIWages, cEnum.DpoLineAnchor.DepositFUTAWages, cEnum.DpoLineAnchor.DepositSUTAWages}
                Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                    "WHERE aCoDpoLine.Anchor = ? AND aCoDpo.TaxState = ?", CInt(le_Line), ls_State)))
            Next
        Next
    End Sub

    <Fact>
    Public Sub TheForm1099ListTakesARecipientPaidPastTheMinimum()
        Dim lo_Rc As New Recipient()
        lo_Rc.Name.First = "Dan"
        lo_Rc.Name.Last = "Cole"
        lo_Rc.SSAN = "345-67-8901"
        lo_Rc.FormType = cEnum.Form1099Type.MISC
        lo_Rc.Save()
        Dim li_IdRc As Integer = CInt(Scalar("SELECT MAX(Id) FROM aRc"))
        Dim li_IdCoCmp As Integer = CInt(Scalar("SELECT MIN(Id) FROM aCoCmp WHERE FormType = ?", CInt(cEnum.Form1099Type.MISC)))
        Call New OleDbCommand("INSERT INTO aPa (IdRc, FormType, Status, PayDate, GrossPay, NetPay, Switches) VALUES (" & li_IdRc & ", " & _
            CInt(cEnum.Form1099Type.MISC) & ", " & CInt(cEnum.Status.Active) & ", #3/13/2009#, 700, 700, '00')", AppState.Company.Connection).ExecuteNonQuery()
        Call New OleDbCommand("INSERT INTO aPaCmp (IdPa, IdCoCmp, Calculation, Amount, Flags) VALUES (" & CInt(Scalar("SELECT MAX(Id) FROM aPa")) & _
            ", " & li_IdCoCmp & ", 0, 700, '0')", AppState.Company.Connection).ExecuteNonQuery()

        Dim lo_Forms As List(Of TaxFormsReport.F1099ListType) = TaxFormsReport.BuildForms(cEnum.Form1099Type.MISC)
        Assert.Equal(li_IdRc, Assert.Single(lo_Forms).IdRc)
    End Sub

    <Fact>
    Public Sub ALegacyRecipientFileAddsARecipientTheProgramLoads()
        ' The limited layout frmEx_LegacyEmData writes: number, status, name, street, city, state,
        ' postal code, two telephones, SSAN, Federal EIN.
        Dim ls_File As String = Path.Combine(ms_Folder, "Recipient.Dat")
        File.WriteAllText(ls_File, """0"",""A"",""Carr"",""Dee"","""",""7 Elm St"",""Austin"",""TX"",""78701"","""","""",""456-11-2222"",""""" & vbCrLf)
        Dim li_Added, li_Updated, li_Skipped As Integer
        Call New frmIm_Legacy_EmData(cEnum.MenuItem.m_Rc1099LegExpLim).ImportFile(ls_File, ",", False, li_Added, li_Updated, li_Skipped)
        Assert.Equal(1, li_Added)
        Dim lo_Rc As New Recipient(CInt(Scalar("SELECT MAX(Id) FROM aRc")))
        Assert.Equal("Carr", lo_Rc.Name.Last)
        Assert.Equal("Austin", lo_Rc.Address.City)
    End Sub

    <Fact>
    Public Sub ACompensationAddedToARecipientAndSavedIsListedWhenTheRecipientIsOpenedAgain()
        Dim lo_Rc As New Recipient()
        lo_Rc.Name.Last = "Dale"
        lo_Rc.FormType = cEnum.Form1099Type.MISC
        ' As frmRcMod's Add builds it, with the amount frmRcCmpMod takes.
        Dim lo_Cmp As New ComparisonLine(0, CInt(Scalar("SELECT Id FROM aCoCmp WHERE Title = 'Rent'")))
        lo_Cmp.Basis = 450.25D
        lo_Rc.CmpAL.Add(lo_Cmp)
        lo_Rc.Save()
        Using lo_Form As New frmRcMod(New Recipient(lo_Rc.Id))
            Invoke(lo_Form, "RefreshCompensationList")
            Dim lo_Row As ListViewItem = Assert.Single(CType(Field(lo_Form, "lsvCmp"), ListView).Items.Cast(Of ListViewItem)())
            Assert.Equal("Rent", lo_Row.Text)
            Assert.Equal("450.25", lo_Row.SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheRecipientsCustomFieldsLoadTheSeededTitles()
        For li_Field As Integer = 0 To 7
            Assert.Equal("Custom " & (li_Field + 1), New clsCoCustom(cEnum.RecordCategory.Recipient, li_Field).Title)
        Next
    End Sub

    <Fact>
    Public Sub ATaxAddedToARecipientAndSavedIsListedWhenTheRecipientIsOpenedAgain()
        Dim lo_Rc As New Recipient()
        lo_Rc.Name.Last = "Dale"
        lo_Rc.FormType = cEnum.Form1099Type.MISC
        ' As frmRcMod's Add builds it, from the company's first tax.
        Dim li_IdCoTax As Integer = CInt(Scalar("SELECT MIN(Id) FROM aCoTax WHERE TaxDed = ?", CInt(cEnum.TaxDed.Tax)))
        lo_Rc.TaxAL.Add(New TaxItem(0, li_IdCoTax, lo_Rc.FormType))
        lo_Rc.Save()
        Using lo_Form As New frmRcMod(New Recipient(lo_Rc.Id))
            Invoke(lo_Form, "LoadTaxItems")
            Dim lo_Row As ListViewItem = Assert.Single(CType(Field(lo_Form, "lsvTax"), ListView).Items.Cast(Of ListViewItem)())
            Assert.Equal(CStr(li_IdCoTax), lo_Row.SubItems(3).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ARecipientPayingFromAnAccountPayFromDoesNotListSavesTheAccountTab()
        ' The recipient pays from the "<None>" account, which Pay From leaves out; an account number typed, OK.
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.Misc)
        lo_Rc.Name.Last = "Dale"
        lo_Rc.Save()
        Dim li_IdNone As Integer = CInt(Scalar("SELECT Id FROM aCkAct WHERE RecordType = ?", CInt(cEnum.RecordType.Fixed)))
        Exec("UPDATE aRc SET IdCkAct = ? WHERE Id = ?", li_IdNone, lo_Rc.Id)
        Using lo_Form As New frmRcMod(New Recipient(lo_Rc.Id))
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Invoke(lo_Form, "ShowAccountFields")
            CType(Field(lo_Form, "txtAccountNumber"), TextBox).Text = "A-17"
            Assert.True(CBool(Invoke(lo_Form, "SaveRecipient")))
        End Using
        Assert.Equal("A-17", CStr(Scalar("SELECT Account FROM aRc WHERE Id = ?", lo_Rc.Id)))
        Assert.Equal(li_IdNone, CInt(Scalar("SELECT IdCkAct FROM aRc WHERE Id = ?", lo_Rc.Id)))
    End Sub

End Class
