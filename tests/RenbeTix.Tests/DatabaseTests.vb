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
' An update of an older company file, as the year-end conversion (N09S) runs it.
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

    <Fact>
    Public Sub TheNewJerseyUpdateGivesTheFLUTaxEmployeesTheNewLiabilityAndKeepsEachStatesFlags()
        Dim ls_Dir As String = NewFolder()
        Dim ls_File As String = Path.Combine(ls_Dir, "Acme")
        Try
            Assert.Equal(cEnum.NewCoStatus.DONE, New cDbCompany().CreateJet("Acme", "3.08.4.04", ls_File))
            Using lo_Cnn As New OleDbConnection(Jet & ls_File)
                lo_Cnn.Open()
                cDbCompany.AddStateTaxes(lo_Cnn, "NJ")
                cDbCompany.AddStateTaxes(lo_Cnn, "CA")
                ' A 2008 New Jersey company has the FLUTax levy and an employee on it; each state's UI
                ' tax links its own rows.
                Dim li_IdFLUTax As Integer = cDbCompany.Find_NextIdCoDed(lo_Cnn)
                Dim lo_Cmd As New OleDbCommand("INSERT INTO aCoDed (Id, Status, Anchor, TaxState, Flags) VALUES (?, 1, ?, 'NJ', ?)", lo_Cnn)
                lo_Cmd.Parameters.AddWithValue("@Id", li_IdFLUTax)
                lo_Cmd.Parameters.AddWithValue("@Anchor", CInt(cEnum.DedAnchor.FLUTax))
                lo_Cmd.Parameters.AddWithValue("@Flags", New String("0"c, 70))
                lo_Cmd.ExecuteNonQuery()
                Call New OleDbCommand("INSERT INTO aEm (Status, LastName) VALUES (1, 'Lee')", lo_Cnn).ExecuteNonQuery()
                Dim li_IdEm As Integer = CInt(Scalar(lo_Cnn, "SELECT MAX(Id) FROM aEm"))
                Call New OleDbCommand("INSERT INTO aEmDed (IdCoDed, IdEm, Flags, Calculation, Rate) VALUES (" & li_IdFLUTax & ", " & li_IdEm & ", '" & New String("0"c, 70) & "', 0, 0)", lo_Cnn).ExecuteNonQuery()
                Dim ls_FlagsNJ As String = cGen.BitSet(New String("0"c, 70), 1)
                Dim ls_FlagsCA As String = cGen.BitSet(New String("0"c, 70), 2)
                For Each lo_State As String() In New String()() {New String() {"NJ", ls_FlagsNJ}, New String() {"CA", ls_FlagsCA}}
                    lo_Cmd = New OleDbCommand("UPDATE aCoDed SET Flags = ? WHERE Anchor = ? AND TaxState = ?", lo_Cnn)
                    lo_Cmd.Parameters.AddWithValue("@Flags", lo_State(1))
                    lo_Cmd.Parameters.AddWithValue("@Anchor", CInt(cEnum.DedAnchor.SUTA))
                    lo_Cmd.Parameters.AddWithValue("@TaxState", lo_State(0))
                    Assert.Equal(1, lo_Cmd.ExecuteNonQuery())
                Next

                cDbCompany.Update_09_Pre4(lo_Cnn)

                Assert.Equal(1, CInt(Scalar(lo_Cnn, "SELECT COUNT(*) FROM aEmDed INNER JOIN aCoDed ON aCoDed.Id = aEmDed.IdCoDed " & _
                    "WHERE aEmDed.IdEm = " & li_IdEm & " AND aCoDed.Anchor = " & CInt(cEnum.DedAnchor.ERAD) & " AND aCoDed.TaxState = 'NJ'")))
                Assert.Equal(ls_FlagsNJ, Scalar(lo_Cnn, "SELECT Flags FROM aCoDed WHERE Anchor = " & CInt(cEnum.DedAnchor.SUTA) & " AND TaxState = 'NJ'"))
                Assert.Equal(ls_FlagsCA, Scalar(lo_Cnn, "SELECT Flags FROM aCoDed WHERE Anchor = " & CInt(cEnum.DedAnchor.SUTA) & " AND TaxState = 'CA'"))
            End Using
        Finally
            Directory.Delete(ls_Dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub ANewReportItemSavedTwiceIsStoredAsOneRow()
        Dim ls_Dir As String = NewFolder()
        Dim ls_File As String = Path.Combine(ls_Dir, "Acme")
        Try
            Assert.Equal(cEnum.NewCoStatus.DONE, New cDbCompany().CreateJet("Acme", "0901", ls_File))
            Using lo_Cnn As New OleDbConnection(Jet & ls_File)
                lo_Cnn.Open()
                Dim li_Rows As Integer = CInt(Scalar(lo_Cnn, "SELECT COUNT(*) FROM aRpItem"))
                Dim lo_Item As New clsRpItem(cEnum.RpIdentifier.IN_Master, cEnum.RpItemFamily.Label, 3)
                lo_Item.Status = cEnum.Status.Active
                lo_Item.Save(lo_Cnn)
                lo_Item.ColNumber = 4
                lo_Item.Save(lo_Cnn)
                Assert.Equal(li_Rows + 1, CInt(Scalar(lo_Cnn, "SELECT COUNT(*) FROM aRpItem")))
                Assert.Equal(4, New clsRpItem(lo_Cnn, lo_Item.Id).ColNumber)
            End Using
        Finally
            Directory.Delete(ls_Dir, True)
        End Try
    End Sub

End Class
