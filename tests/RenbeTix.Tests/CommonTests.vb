Imports System.Data.OleDb
Imports System.IO
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Xunit

' 003_RenbeTixCommon and 001_RenbeTixCompany: the N09.cfg settings cProgram keeps beside the
' program, the licence state an unactivated program is left in, the company settings
' (aCoSetting) that cCo reads and writes through its shared command, and a user's rights in a
' company (aPermissions) that opening a company checks.
Public Class CommonTests

    <Fact>
    Public Sub PersistedSettingsSaveToN09CfgAndLoadBack()
        Dim ls_File As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "N09.cfg")
        Dim lb_Before() As Byte = Nothing
        If File.Exists(ls_File) Then lb_Before = File.ReadAllBytes(ls_File)
        Try
            Dim lo_Saved As New cProgram
            lo_Saved.Persisted.JETCommonFolder = Path.Combine(Path.GetTempPath(), "N09Common")
            lo_Saved.Persisted.CommonFolderSelected = True
            lo_Saved.Persisted.PrinterName = "PDF"
            lo_Saved.Persisted.PaperSource = 3
            lo_Saved.Persisted.PaperSourceName = "Tray 2"
            lo_Saved.SavePersistedData()
            Assert.True(File.Exists(ls_File))

            Dim lo_Loaded As New cProgram
            lo_Loaded.GetPersistedData()
            Assert.Equal(lo_Saved.Persisted.JETCommonFolder, lo_Loaded.Persisted.JETCommonFolder)
            Assert.True(lo_Loaded.Persisted.CommonFolderSelected)
            Assert.Equal("PDF", lo_Loaded.Persisted.PrinterName)
            Assert.Equal(3, lo_Loaded.Persisted.PaperSource)
            Assert.Equal("Tray 2", lo_Loaded.Persisted.PaperSourceName)
            Assert.Equal(lo_Loaded.Persisted.JETCommonFolder & "\N09.cmn", lo_Loaded.JETCommonFileSpec)
        Finally
            If lb_Before Is Nothing Then
                File.Delete(ls_File)
            Else
                File.WriteAllBytes(ls_File, lb_Before)
            End If
        End Try
    End Sub

    <Fact>
    Public Sub WithoutAKnownActivationSetupStaysIncompleteInDemo()
        Dim lo_Program As New cProgram
        For Each ls_Code As String In New String() {"", "NOT-A-CODE"}
            lo_Program.Persisted.Authentication.Activation = ls_Code
            lo_Program.Persisted.Authentication.Reference = "222"
            Assert.False(lo_Program.SetupComplete)
            Assert.Equal(cEnum.ProgramEdition.[Nothing], lo_Program.Edition)
            Assert.True(lo_Program.Demo)
            Assert.Equal("", lo_Program.CustomerNumber)
        Next
    End Sub

    <Fact>
    Public Sub CompanySettingsAreAddedUpdatedAndReadBack()
        Dim ls_File As String = Path.Combine(Path.GetTempPath(), "CommonTests_" & Guid.NewGuid.ToString("N") & ".D09")
        File.WriteAllBytes(ls_File, New Byte() {})
        Dim lo_Cnx As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_File)
        Try
            lo_Cnx.Open()
            Dim lo_Co As New RenbeTix.Company.cCo
            lo_Co.Cmd = New OleDbCommand("CREATE TABLE aCoSetting (Id INT IDENTITY PRIMARY KEY, " & _
                "[Section] VARCHAR(30), [Key] VARCHAR(30), [Value] VARCHAR(255))", lo_Cnx)
            lo_Co.Cmd.ExecuteNonQuery()

            Assert.Equal("none", lo_Co.GetSetting("Address", "City", "none"))
            lo_Co.SaveSetting("Address", "City", "Springfield")
            Assert.Equal("Springfield", lo_Co.GetSetting("Address", "City", "none"))
            Assert.Equal("Springfield", lo_Co.Address.City)

            ' The second save updates the row, and a stored blank is not the default.
            lo_Co.SaveSetting("Address", "City", "")
            Assert.Equal("", lo_Co.GetSetting("Address", "City", "none"))
            lo_Co.Cmd.CommandText = "SELECT COUNT(*) FROM aCoSetting"
            Assert.Equal(1, CInt(lo_Co.Cmd.ExecuteScalar()))
        Finally
            lo_Cnx.Close()
            File.Delete(ls_File)
        End Try
    End Sub

    <Fact>
    Public Sub PermissionsHoldEveryRightUntilOneIsSavedOff()
        Dim ls_File As String = Path.Combine(Path.GetTempPath(), "CommonTests_" & Guid.NewGuid.ToString("N") & ".cmn")
        File.WriteAllBytes(ls_File, New Byte() {})
        Dim lo_Cnx As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_File)
        Try
            lo_Cnx.Open()
            Dim lo_Cmd As New OleDbCommand("CREATE TABLE aCompany (Id INT IDENTITY PRIMARY KEY, " & _
                "Name VARCHAR(80), UseEmGroups BIT, UseRcGroups BIT)", lo_Cnx)
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "CREATE TABLE aPermissions (ID INT IDENTITY PRIMARY KEY, " & _
                "IdCompany INT, IdUser INT, Flags CHAR(64))"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "INSERT INTO aCompany (Name, UseEmGroups, UseRcGroups) VALUES ('A', 1, 0)"
            lo_Cmd.ExecuteNonQuery()
            lo_Cnx.Close()

            Dim lo_Perm As New cPermissions(lo_Cnx, 1, 1)
            Assert.True(lo_Perm.Checked(cEnum.UserPermission.OpenCompany))
            Assert.True(lo_Perm.UseEmGroups)
            Assert.False(lo_Perm.UseRcGroups)
            lo_Perm.Checked(cEnum.UserPermission.ExportData) = False
            lo_Perm.Save(lo_Cnx)
            lo_Perm.Save(lo_Cnx)

            Dim lo_Read As New cPermissions(lo_Cnx, 1, 1)
            Assert.False(lo_Read.Checked(cEnum.UserPermission.ExportData))
            Assert.True(lo_Read.Checked(cEnum.UserPermission.ImportData))
            Assert.True(lo_Read.Checked(cEnum.UserPermission.PaListReports))
            Assert.True(New cPermissions(lo_Cnx, 1, 2).Checked(cEnum.UserPermission.ExportData))
            lo_Cnx.Open()
            lo_Cmd.CommandText = "SELECT COUNT(*) FROM aPermissions"
            Assert.Equal(1, CInt(lo_Cmd.ExecuteScalar()))
        Finally
            lo_Cnx.Close()
            File.Delete(ls_File)
        End Try
    End Sub

    <Fact>
    Public Sub AStoredUserKeepsItsListPositionAndGivesItsNameAndOneThatCannotBeReadFailsToLoad()
        Dim ls_Dir As String = Path.Combine(Path.GetTempPath(), "CommonTests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(ls_Dir)
        Dim lo_Cnx As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(ls_Dir, "N09.cmn"))
        Try
            Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ls_Dir))
            Dim lo_Cmd As New OleDbCommand("UPDATE aUser SET ListPosition = 3", lo_Cnx)
            lo_Cnx.Open()
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "SELECT Id FROM aUser"
            Dim li_Id As Integer = CInt(lo_Cmd.ExecuteScalar())
            lo_Cnx.Close()
            ' The Administrator that CreateJET seeds has no first or middle name.
            Assert.StartsWith("Administrator", cUser.GetName(lo_Cnx, li_Id, cEnum.FormatName.LastFirst_Middle))

            Call New cUser(li_Id, lo_Cnx).Save(lo_Cnx)
            lo_Cnx.Open()
            lo_Cmd.CommandText = "SELECT ListPosition FROM aUser"
            Assert.Equal(3, CInt(lo_Cmd.ExecuteScalar()))

            ' A row with a null column fails to load instead of giving a half-filled user that a
            ' Save would write over the row.
            lo_Cmd.CommandText = "UPDATE aUser SET LastFour0 = NULL"
            lo_Cmd.ExecuteNonQuery()
            lo_Cnx.Close()
            Assert.ThrowsAny(Of InvalidCastException)(Function() New cUser(li_Id, lo_Cnx))
        Finally
            lo_Cnx.Close()
            Directory.Delete(ls_Dir, True)
        End Try
    End Sub

End Class
