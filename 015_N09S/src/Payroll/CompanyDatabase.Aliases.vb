Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' The other names N09P's files give CompanyData's members. The settings names read or write
''' aCoSetting through GetSetting/SaveSetting; the shared names work on the company list (aCompany)
''' and on a company file that is not open.
''' </summary>
Partial Class CompanyData

#Region " Settings (aCoSetting) "
    ' Kept for callers outside the project, which read a setting by this name.
    Public Function atx(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function ReadSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetOption(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function DatabaseSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetProperty(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function ReadPref(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetDatSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetSetupValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function UserSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetOrganizationProperty(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetFirmValue(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetTableItem(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetKeyString(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetCoSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function ReadOption(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function ReadCustomSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function GetAppSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function ReadString(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Function SqlGet(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return GetSetting(section, key, defaultValue)
    End Function

    Public Sub WriteSetting(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub SetSetting(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub SetCoSetting(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub SaveDatabaseSetting(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub PutSetting(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub PutSetupValue(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub SetDatSetting(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub WritePref(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub WriteOption(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub WriteString(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    Public Sub SetOption(ByVal section As String, ByVal key As String, ByVal settingValue As String)
        SaveSetting(section, key, settingValue)
    End Sub

    ' frmCoMod hands the notes with each apostrophe doubled, and SaveMemo doubles them itself.
    Public Sub SetMemo(ByVal section As String, ByVal key As String, ByVal memoValue As String)
        SaveMemo(section, key, memoValue.Replace("''", "'"))
    End Sub

    Public Function RecipientGroup(ByVal index As Integer) As String
        Return GetRcGroupName(index)
    End Function

    Public Function GetGroupName(ByVal index As Integer) As String
        Return GetRcGroupName(index)
    End Function

    Public Sub SetDisplayRcGroup(ByVal index As Integer, ByVal value As String)
        SetRcGroupName(index, value)
    End Sub

#End Region

#Region " Open and close "
    Public Function Open_Co_ByDB(ByVal fileSpec As String) As Boolean
        Return OpenFile(fileSpec)
    End Function

    Public Function Open_Co_ById(ByVal companyId As Integer) As Boolean
        Return OpenById(companyId)
    End Function

    Public Sub CloseCompany(Optional ByVal closeAll As Boolean = False)
        Close(closeAll)
    End Sub

    ''' <summary>
    ''' False closes the company and clears its Id, name and file, so nothing names or deletes a
    ''' closed company (the callers save the file name first); True changes nothing.
    ''' </summary>
    Public Sub SetActive(ByVal active As Boolean)
        If active Then Exit Sub
        Close()
        mId = 0 : mName = "" : mDatabase = ""
    End Sub

#End Region

#Region " Company list (aCompany) "
    Public Sub SaveGroupsFlag(ByVal cnn As OleDbConnection, ByVal mode As cEnum.ProgramMode, ByVal useGroups As Boolean)
        UpdateGroupUsage(cnn, mode, useGroups)
    End Sub

    Public Sub SetUseEmGroups(ByVal cnn As OleDbConnection, ByVal mode As cEnum.ProgramMode, ByVal useGroups As Boolean)
        UpdateGroupUsage(cnn, mode, useGroups)
    End Sub

    Public Sub IdentificationStatusSave(ByVal companyName As String, ByVal companyStatus As cEnum.Status, ByVal cnn As OleDbConnection)
        UpdateCompanyName(companyName, companyStatus, cnn)
    End Sub

    Public Function atz(ByVal abbreviation As String) As Boolean
        Return AddState(abbreviation)
    End Function

    Public Function CoStateCreate(ByVal abbreviation As String) As Boolean
        Return AddState(abbreviation)
    End Function

    Public Shared Sub AddCompanyToDBAlias(ByVal companyName As String, ByVal fileSpec As String, ByVal listPosition As Integer, ByVal coGuid As String, ByVal cnn As OleDbConnection)
        SaveCompany(companyName, fileSpec, listPosition, coGuid, cnn)
    End Sub

    Public Shared Sub RemoveCompany(ByVal fileSpec As String, ByVal cnn As OleDbConnection)
        DeleteCompany(fileSpec, cnn)
    End Sub

#End Region

#Region " A company file that is not open "
    Public Shared Function CompanyNameFrmCompanyFile(ByVal fileSpec As String) As String
        Return ReadCompanyName(fileSpec)
    End Function

    Public Shared Function GetFileGuid(ByVal fileSpec As String) As String
        Return ReadGuid(fileSpec)
    End Function

    Public Shared Function BackupFileNameFrmPath(ByVal fileSpec As String) As String
        Return ReadGuid(fileSpec)
    End Function

    Public Shared Function GetLockOwner(ByVal fileSpec As String, Optional ByVal checkLock As Boolean = False) As String
        Return ReadGuid(fileSpec, checkLock)
    End Function

    Public Shared Function GetCompanyKey(ByVal fileSpec As String, Optional ByVal checkLock As Boolean = False) As String
        Return ReadGuid(fileSpec, checkLock)
    End Function

#End Region

End Class
End Namespace
