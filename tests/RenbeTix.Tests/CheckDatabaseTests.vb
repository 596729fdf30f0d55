Imports System.Data.OleDb
Imports System.IO
Imports Xunit

' 005_RenbeTixCheck and 007_RenbeTixDatabase: the common file (N09.cmn) that cDbCommon.CreateJET
' makes, and a checking account (cCkAct) kept in a company file that cDbCompany.CreateJet makes,
' each in a temporary folder.
Public Class CheckDatabaseTests
    Implements IDisposable

    Private ReadOnly ms_Folder As String

    Public Sub New()
        ms_Folder = Path.Combine(Path.GetTempPath(), "CheckDatabaseTests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(ms_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(ms_Folder, True)
        Catch
        End Try
    End Sub

    Private Function Scalar(ByVal as_File As String, ByVal as_Sql As String) As Object
        Using lo_Cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & as_File)
            lo_Cnn.Open()
            Return New OleDbCommand(as_Sql, lo_Cnn).ExecuteScalar()
        End Using
    End Function

    <Fact>
    Public Sub CreateJETMakesACommonDatabaseWithItsFirstSettingAndUser()
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ms_Folder))
        Dim ls_File As String = Path.Combine(ms_Folder, "N09.cmn")
        Assert.Equal("1", CStr(Scalar(ls_File, "SELECT [Value] FROM aSetting WHERE [Section] = 'Program' AND [Key] = 'Authorization'")))
        Assert.Equal("Administrator", CStr(Scalar(ls_File, "SELECT LogonName FROM aUser")))
    End Sub

    <Fact>
    Public Sub CreateJETLeavesAnExistingCommonDatabaseAlone()
        Dim lo_Db As New RenbeTix.Database.cDbCommon()
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, lo_Db.CreateJET(ms_Folder))
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.DBAlreadyExists, lo_Db.CreateJET(ms_Folder & "\"))
        Assert.Equal(1, CInt(Scalar(Path.Combine(ms_Folder, "N09.cmn"), "SELECT Count(*) FROM aUser")))
    End Sub

    ''' <summary>
    ''' A new common database in the test folder and the core the check editor is handed, with the
    ''' given main window.
    ''' </summary>
    Private Function EditorCore(ByVal ao_Primary As Form) As RenbeTix.Common.CoreType
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ms_Folder))
        Dim lo_Program As New RenbeTix.Common.cProgram()
        lo_Program.Persisted.JETCommonFolder = ms_Folder
        Assert.True(lo_Program.SetCmnConnection())
        Dim lo_Core As New RenbeTix.Common.CoreType()
        lo_Core.Program = lo_Program
        lo_Core.FormStack = New RenbeTix.Support.cFormStack()
        lo_Core.fPrimary = ao_Primary
        Return lo_Core
    End Function

    <Fact>
    Public Sub TheCheckEditorListsTheCheckStylesOfTheCommonDatabase()
        Dim lo_Core As RenbeTix.Common.CoreType = EditorCore(New Form())
        Dim lo_Program As RenbeTix.Common.cProgram = lo_Core.Program

        Call New RenbeTix.Check.cCkEdit(lo_Core, lo_Program).ShowSelection()
        Dim lo_Form As Form = Application.OpenForms("frmCkEdit_StyleSel")
        Try
            Assert.NotNull(lo_Form)
            Dim lo_List As ListBox = CType(lo_Form.Controls.Find("lst", True)(0), ListBox)
            ' The ten styles CreateJET seeds, less the four MICR ones: those show only with the
            ' Source_File_Edit feature, which no edition has.
            Assert.Equal(10, CInt(Scalar(Path.Combine(ms_Folder, "N09.cmn"), "SELECT Count(*) FROM aCkStyle")))
            Assert.Equal(6, lo_List.Items.Count)
            Assert.Equal("No 876 Laser or Ink-Jet", CType(lo_List.SelectedItem, RenbeTix.Support.cListItem).Display)
            ' A seeded style is a pre-defined one, which Modify and Delete refuse.
            Assert.Equal(RenbeTix.Support.cEnum.RecordType.Standard, New RenbeTix.Check.cCkStyle(lo_Program.Connection, CType(lo_List.SelectedItem, RenbeTix.Support.cListItem).Id).RecordType)
        Finally
            If lo_Form IsNot Nothing Then lo_Form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ACheckStyleThatCannotBeReadFailsToLoad()
        ' Id 0 has no row. The load passes the error on instead of giving a blank style with Id 0,
        ' and leaves the connection closed for the next load.
        Dim lo_Core As RenbeTix.Common.CoreType = EditorCore(New Form())
        Assert.ThrowsAny(Of Exception)(Function() New RenbeTix.Check.cCkStyle(lo_Core.Program.Connection, 0))
        Dim li_Id As Integer = CInt(Scalar(Path.Combine(ms_Folder, "N09.cmn"), "SELECT MIN(Id) FROM aCkStyle"))
        Assert.Equal(li_Id, New RenbeTix.Check.cCkStyle(lo_Core.Program.Connection, li_Id).Id)
    End Sub

    <Fact>
    Public Sub ACheckingAccountIsSavedAndLoadedBack()
        Dim ls_File As String = Path.Combine(ms_Folder, "Acme.D09")
        Assert.Equal(RenbeTix.Support.cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet("Acme", "3.09.2.04", ls_File))
        Using lo_Cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ls_File)
            lo_Cnn.Open()
            Dim lo_Act As New RenbeTix.Check.cCkAct(lo_Cnn)
            lo_Act.Title = "Payroll Account"
            lo_Act.BankACH = "123456789"
            lo_Act.Account = "000111222"
            lo_Act.LastCheckNumber = 1041
            lo_Act.Save()
            Assert.NotEqual(0, lo_Act.Id)

            Dim lo_Back As New RenbeTix.Check.cCkAct(lo_Cnn, lo_Act.Id)
            Assert.Equal("Payroll Account", lo_Back.Title)
            Assert.Equal("123456789", lo_Back.BankACH)
            Assert.Equal("000111222", lo_Back.Account)
            Assert.Equal(1041, lo_Back.LastCheckNumber)
            Assert.Equal(RenbeTix.Support.cEnum.DDTransactionCode.CheckingPayment, lo_Back.TransactionCode)
        End Using
    End Sub

    <Fact>
    Public Sub ACheckingAccountIsSavedToItsOwnCompany()
        ' Each company file that CreateJet makes holds a "Payroll Checking Account" with the same
        ' Id: the account read from Acme is saved after one of Maple's was read.
        Dim ls_Acme As String = Path.Combine(ms_Folder, "Acme.D09")
        Dim ls_Maple As String = Path.Combine(ms_Folder, "Maple.D09")
        Assert.Equal(RenbeTix.Support.cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet("Acme", "3.09.2.04", ls_Acme))
        Assert.Equal(RenbeTix.Support.cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet("Maple", "3.09.2.04", ls_Maple))
        Dim li_Id As Integer = CInt(Scalar(ls_Acme, "SELECT Id FROM aCkAct WHERE Title = 'Payroll Checking Account'"))
        Using lo_AcmeCnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ls_Acme), _
              lo_MapleCnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ls_Maple)
            lo_AcmeCnn.Open()
            lo_MapleCnn.Open()
            Dim lo_Acme As New RenbeTix.Check.cCkAct(lo_AcmeCnn, li_Id)
            Dim lo_Maple As New RenbeTix.Check.cCkAct(lo_MapleCnn, li_Id)
            lo_Acme.Title = "Acme Payroll"
            lo_Acme.Save()
        End Using
        Assert.Equal("Acme Payroll", CStr(Scalar(ls_Acme, "SELECT Title FROM aCkAct WHERE Id = " & li_Id)))
        Assert.Equal("Payroll Checking Account", CStr(Scalar(ls_Maple, "SELECT Title FROM aCkAct WHERE Id = " & li_Id)))
    End Sub

    <Fact>
    Public Sub AnAccountWhoseSignaturePlaceIsBlankIsSavedWithTheFullZoom()
        ' An account row whose signature place is null, as an older row can be, opened and saved.
        Dim ls_File As String = Path.Combine(ms_Folder, "Acme.D09")
        Assert.Equal(RenbeTix.Support.cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet("Acme", "3.09.2.04", ls_File))
        Dim li_Id As Integer = CInt(Scalar(ls_File, "SELECT Id FROM aCkAct WHERE Title = 'Payroll Checking Account'"))
        Using lo_Cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ls_File)
            lo_Cnn.Open()
            Call New OleDbCommand("UPDATE aCkAct SET SignatureX = NULL, SignatureY = NULL WHERE Id = " & li_Id, lo_Cnn).ExecuteNonQuery()
            Call New RenbeTix.Check.cCkAct(lo_Cnn, li_Id).Save()
        End Using
        Assert.Equal(100, CInt(Scalar(ls_File, "SELECT SignatureZoom FROM aCkAct WHERE Id = " & li_Id)))
    End Sub

    <Fact>
    Public Sub ACheckStyleWhoseMessageBlockIsDeletedIsSavedWithoutAMessage()
        ' The block layout opens inside the main window.
        Dim lo_Core As RenbeTix.Common.CoreType = EditorCore(New Form() With {.IsMdiContainer = True})
        Dim lo_Program As RenbeTix.Common.cProgram = lo_Core.Program
        lo_Core.fPrimary.Show()
        Dim lo_Style As New RenbeTix.Check.cCkStyle()
        lo_Style.Title = "Maple Message"
        lo_Style.RecordType = RenbeTix.Support.cEnum.RecordType.User
        lo_Style.HasMessage = True
        lo_Style.BlockAL.Add(New RenbeTix.Check.cCkBlock(RenbeTix.Support.cEnum.CkBlock.Message))
        lo_Style.Save(lo_Program.Connection)

        ' Setup > Check Editor: modify the style, delete its one block, OK.
        Call New RenbeTix.Check.cCkEdit(lo_Core, lo_Program).ShowSelection()
        Dim lo_Form As Form = Application.OpenForms("frmCkEdit_StyleSel")
        Try
            Dim lo_List As ListBox = CType(lo_Form.Controls.Find("lst", True)(0), ListBox)
            lo_List.SelectedItem = lo_List.Items.Cast(Of RenbeTix.Support.cListItem)().Single(Function(x) x.Display = "Maple Message")
            CType(lo_Form.Controls.Find("btnModify", True)(0), Button).PerformClick()
            Dim lo_Layout As Form = lo_Core.fPrimary.MdiChildren.Single()
            Dim lo_Block As Control = lo_Layout.Controls.Find("pnl", True)(0).Controls(0)
            ' A click on the block selects it.
            For Each ls_Event As String In New String() {"OnMouseDown", "OnMouseUp"}
                GetType(Control).GetMethod(ls_Event, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lo_Block, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
            Next
            CType(lo_Layout.Controls.Find("btnDelete", True)(0), Button).PerformClick()
            CType(lo_Layout.Controls.Find("btnOK", True)(0), Button).PerformClick()
            Assert.Empty(lo_Core.fPrimary.MdiChildren)
        Finally
            lo_Form.Close()
            lo_Core.fPrimary.Close()
        End Try
        Assert.False(CBool(Scalar(Path.Combine(ms_Folder, "N09.cmn"), "SELECT HasMessage FROM aCkStyle WHERE Title = 'Maple Message'")))
    End Sub

    <Fact>
    Public Sub AnElementDeletedInABlockAfterAnEarlierDeleteIsDeleted()
        ' Modify a block, delete its first element, OK; Modify it again and delete the other one.
        For Each ls_Form As String In New String() {"RenbeTix.Check.frmCkEdit_BlockEdit", "RenbeTix.Check.frmCkSF_BlockEdit"}
            Dim lo_Block As New RenbeTix.Check.cCkBlock(RenbeTix.Support.cEnum.CkBlock.Check)
            lo_Block.ElementAL.Add(New RenbeTix.Check.cCkElement(RenbeTix.Support.cEnum.CkElement.Digits))
            lo_Block.ElementAL.Add(New RenbeTix.Check.cCkElement(RenbeTix.Support.cEnum.CkElement.MemoX))
            For li_Pass As Integer = 1 To 2
                Dim lo_Form As Form = CType(Activator.CreateInstance(GetType(RenbeTix.Check.cCkBlock).Assembly.GetType(ls_Form), _
                    Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {lo_Block, False}, Nothing), Form)
                lo_Form.Show()
                Dim lo_Label As Control = lo_Form.Controls.Find("pnl", True)(0).Controls.Cast(Of Control)().First(Function(x) TypeOf x Is Label)
                GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lo_Label, New Object() {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
                CType(lo_Form.Controls.Find("btnDelete", True)(0), Button).PerformClick()
                CType(lo_Form.Controls.Find("btnOK", True)(0), Button).PerformClick()
            Next
            For Each lo_Element As RenbeTix.Check.cCkElement In lo_Block.ElementAL
                Assert.Equal(RenbeTix.Support.cEnum.Status.Deleted, lo_Element.Status)
            Next
        Next
    End Sub

    <Fact>
    Public Sub AnElementDroppedOnABlockLandsWhereItIsDropped()
        ' The amount in words dragged from the list and dropped 100 px right and 50 px down in pnl.
        For Each ls_Form As String In New String() {"RenbeTix.Check.frmCkEdit_BlockEdit", "RenbeTix.Check.frmCkSF_BlockEdit"}
            Dim lo_Block As New RenbeTix.Check.cCkBlock(RenbeTix.Support.cEnum.CkBlock.Check)
            Dim lo_Form As Form = CType(Activator.CreateInstance(GetType(RenbeTix.Check.cCkBlock).Assembly.GetType(ls_Form), _
                Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {lo_Block, False}, Nothing), Form)
            Try
                lo_Form.Show()
                Dim lo_Pnl As Control = lo_Form.Controls.Find("pnl", True)(0)
                Dim lo_Data As New DataObject("CkElementFormat", New RenbeTix.Check.cCkElement(RenbeTix.Support.cEnum.CkElement.AmountAsWords))
                lo_Form.GetType().GetMethod("pnl_DragDrop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lo_Form, New Object() {lo_Pnl, _
                    New DragEventArgs(lo_Data, 0, lo_Form.Left + lo_Pnl.Left + 10 + 100, lo_Form.Top + lo_Pnl.Top + 25 + 50, DragDropEffects.Copy, DragDropEffects.Copy)})
                Dim lo_Label As Control = lo_Pnl.Controls.Cast(Of Control)().First(Function(x) TypeOf x Is Label)
                Assert.Equal(New Point(100, 50), lo_Label.Location)
            Finally
                lo_Form.Close()
            End Try
        Next
    End Sub

End Class
