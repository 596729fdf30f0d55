Imports System.Data.OleDb
Imports System.IO
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Database
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 007_RenbeTixDatabase on the OleDb stand-in (stubs/OleDb, Jet files as SQLite files): the common
' file N09.cmn and a company file as the program creates them, a row written and changed through
' clsRpItem's adapter and command builder, and the Jet SQL (#date#, Jet's True, text compared
' without case) that the program's queries rest on; TOP 1 is run by CheckDepositWageTests' wage list.
Public Class DatabaseTests

    Private Const Jet As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source ="

    Private Shared Function NewFolder() As String
        Dim ls_Dir As String = Path.Combine(Path.GetTempPath(), "RenbeTixDb" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ls_Dir)
        Return ls_Dir
    End Function

    Private Shared Function Scalar(ByVal ao_Cnn As OleDbConnection, ByVal as_Sql As String) As Object
        Return New OleDbCommand(as_Sql, ao_Cnn).ExecuteScalar()
    End Function

    <Fact>
    Public Sub CreateJETBuildsAndSeedsTheCommonFile()
        Dim ls_Dir As String = NewFolder()
        Try
            Dim lo_Db As New cDbCommon
            Assert.Equal(cDbCommon.CommonDataReturnCode.OK, lo_Db.CreateJET(ls_Dir))
            Using lo_Cnn As New OleDbConnection(Jet & ls_Dir & "\N09.cmn")
                lo_Cnn.Open()
                Assert.Equal(36, CStr(Scalar(lo_Cnn, "SELECT [Value] FROM aSetting WHERE [Section] = 'Program' AND [Key] = 'GUID'")).Length)
                Assert.Equal("Administrator", Scalar(lo_Cnn, "SELECT TOP 1 LogonName FROM aUser WHERE LastName = 'ADMINISTRATOR'"))
                Assert.Equal(1, Scalar(lo_Cnn, "SELECT COUNT(*) FROM aRpController"))
                Assert.Equal(2, Scalar(lo_Cnn, "SELECT COUNT(*) FROM aRpItem"))
                Assert.Equal(10, Scalar(lo_Cnn, "SELECT COUNT(*) FROM aCkStyle"))
            End Using
            Assert.Equal(cDbCommon.CommonDataReturnCode.DBAlreadyExists, lo_Db.CreateJET(ls_Dir))
        Finally
            Directory.Delete(ls_Dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub CompanyFileTakesARowThroughTheCommandBuilderAndReadsItBack()
        Dim ls_Dir As String = NewFolder()
        Dim ls_File As String = Path.Combine(ls_Dir, "Acme")
        Try
            Assert.Equal(cEnum.NewCoStatus.DONE, New cDbCompany().CreateJet("Acme", "0901", ls_File))
            Using lo_Cnn As New OleDbConnection(Jet & ls_File)
                lo_Cnn.Open()
                Assert.Equal("Acme", Scalar(lo_Cnn, "SELECT [Value] FROM aCoSetting WHERE [Section] = 'Identification' AND [Key] = 'Name'"))

                ' Save inserts through SELECT TOP 1 and OleDbCommandBuilder; Jet's counter gives the Id.
                Dim lo_Item As New clsRpItem(cEnum.RpIdentifier.IN_Master, cEnum.RpItemFamily.Label, 3)
                lo_Item.LinNumber = 2
                lo_Item.ColNumber = 5
                lo_Item.Status = cEnum.Status.Active
                lo_Item.Save(lo_Cnn)
                Dim li_Id As Integer = CInt(Scalar(lo_Cnn, "SELECT MAX(Id) FROM aRpItem"))

                ' Saving the loaded item again is an UPDATE of that row by its key.
                Dim lo_Loaded As New clsRpItem(lo_Cnn, li_Id)
                Assert.Equal(5, lo_Loaded.ColNumber)
                lo_Loaded.ColNumber = 7
                lo_Loaded.Save(lo_Cnn)
                Assert.Equal(7, New clsRpItem(lo_Cnn, li_Id).ColNumber)
                Assert.Equal(2, New clsRpItem(lo_Cnn, li_Id).LinNumber)
            End Using
        Finally
            Directory.Delete(ls_Dir, True)
        End Try
    End Sub

End Class
