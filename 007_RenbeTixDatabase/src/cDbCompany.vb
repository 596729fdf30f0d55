#Region "Imports"

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.IO
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Ck.cGlb
Imports RenbeTix.Sp

#End Region

Partial Public Class cDbCompany

  Public Event WayPoint As WayPointEventHandler

  Private Shared mi_Shared1 As Integer
  Private Shared mi_Shared2 As Integer
  Private Shared mi_Shared3 As Integer

  Public Sub New()
  End Sub

#Region "Create Company File"

  Public Function CreateJet(ByVal as_CompanyName As String, _
                            ByVal as_Version As String, _
                            ByRef as_FileSpec As String) As cEnum.NewCoStatus

    Dim lo_Cn As OleDbConnection

    'creates a new access file for this company

#Region "Check Name"

    If as_CompanyName.Trim = "" Then Return cEnum.NewCoStatus.COMPANY_MANDATORY

#End Region

#Region "Check FileSpec"

    If as_FileSpec.Trim = "" Then Return cEnum.NewCoStatus.FILE_MANDATORY

    ' A trailing dot is not an extension, so "Acme." would become "Acme..D09"; appending X gives
    ' "Acme.X", which the next step changes to "Acme.D09".
    If Right(as_FileSpec, 1) = "." Then as_FileSpec = as_FileSpec & "X"

    If IO.Path.HasExtension(as_FileSpec) Then
      as_FileSpec = IO.Path.ChangeExtension(as_FileSpec, "D09")
    Else
      as_FileSpec = as_FileSpec & ".D09"
    End If

    ' A path without a drive letter, UNC prefix or (under Mono) leading slash is placed under the
    ' startup folder. The D09 extension guarantees enough characters for Substring.
    If as_FileSpec.Substring(1, 1) <> ":" _
        AndAlso as_FileSpec.Substring(0, 2) <> "\\" _
        AndAlso Not as_FileSpec.StartsWith("/") Then
      as_FileSpec = Application.StartupPath & "\" & as_FileSpec
    End If

    ' An existing file is never overwritten, and no directory or database work happens before this
    ' check.
    If File.Exists(as_FileSpec) Then Return cEnum.NewCoStatus.FILE_EXISTS

#End Region

#Region "Create Empty DB"

    Dim lo_Dir As FileInfo

    Try
      lo_Dir = New FileInfo(as_FileSpec)
      With lo_Dir
        ' A false result from CheckDir and a FileInfo exception on a malformed path both give
        ' FILE_INVALID.
        If Not cGen.CheckDir(.DirectoryName) Then
          Return cEnum.NewCoStatus.FILE_INVALID
        End If
      End With
    Catch
      Return cEnum.NewCoStatus.FILE_INVALID
    End Try

    Try
      cDbCommon.CreateEmptyDB(as_FileSpec)
    Catch ex As Exception
      Return cEnum.NewCoStatus.FILE_ERROR
    End Try

    ' Creation counts as failed if no file appears, even when no exception was raised.
    If Not File.Exists(as_FileSpec) Then Return cEnum.NewCoStatus.FILE_ERROR

#End Region

    lo_Cn = New OleDbConnection
    lo_Cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & as_FileSpec

    Try

      lo_Cn.Open()

      ' The "_NULL_" name gives an empty database with no company record.
      If as_CompanyName = "_NULL_" Then Return cEnum.NewCoStatus.DONE

      If CreateCompanyRecord(lo_Cn, as_CompanyName, as_Version) Then
        Return cEnum.NewCoStatus.DONE
      Else
        Return cEnum.NewCoStatus.FILE_ERROR
      End If

    Catch exn As Exception
      MessageBox.Show(exn.ToString)
    Finally
      ' The connection is closed on every return path once it has been opened.
      If lo_Cn.State = ConnectionState.Open Then lo_Cn.Close()
    End Try

  End Function

#End Region

End Class
