Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Xunit

' 002_N09U (N09U.exe, the utility): its form, built but not shown (so its Load, which reads the
' saved common folder, does not run), is pointed at a common file that cDbCommon.CreateJET makes
' in a temporary folder, through the form's own common-folder box; its handlers are invoked as the
' buttons would. The message boxes they show are dismissed.
' N09U.exe is loaded from the output folder (bin/, beside bin/tests/) rather than referenced: its
' namespace AppState would hide N09P's Reports.AppState, which other tests reach through Imports.
' N09C's compaction of flagged companies is not tested: it runs inline in N09C's Sub Main after the
' SetupComplete check, which no test may pass.
Public Class UtilityTests
    Implements IDisposable

    Private ReadOnly ms_Folder As String

    Public Sub New()
        ms_Folder = Path.Combine(Path.GetTempPath(), "UtilityTests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(ms_Folder)
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ms_Folder))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(ms_Folder, True)
        Catch
        End Try
    End Sub

    Private Function Scalar(ByVal as_Sql As String) As Object
        Using lo_Cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & Path.Combine(ms_Folder, "N09.cmn"))
            lo_Cnn.Open()
            Return New OleDbCommand(as_Sql, lo_Cnn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>A handler of the form, called as its control's event calls it.</summary>
    Private Shared Sub Handler(ByVal ao_Form As Form, ByVal as_Name As String, ByVal ao_Args As EventArgs)
        Dim lo_Timer As New Timer With {.Interval = 200}
        AddHandler lo_Timer.Tick, Sub()
                                      For Each lo_Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          If lo_Open IsNot ao_Form AndAlso lo_Open.Modal Then lo_Open.Close()
                                      Next
                                  End Sub
        lo_Timer.Start()
        Try
            ao_Form.GetType().GetMethod(as_Name, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing,
                New Type() {GetType(Object), ao_Args.GetType()}, Nothing).Invoke(ao_Form, New Object() {Nothing, ao_Args})
        Finally
            lo_Timer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ClearingTheLastFourEmptiesEveryUsersList()
        Scalar("UPDATE aUser SET LastFour0 = 3, LastFour1 = 5, LastFour2 = 7, LastFour3 = 9")
        Dim lo_N09U As Assembly = Assembly.LoadFrom(Path.Combine(Path.GetDirectoryName(GetType(UtilityTests).Assembly.Location), "..", "N09U.exe"))
        Using lo_Form As Form = CType(Activator.CreateInstance(lo_N09U.GetType("N09U.frmMain", True)), Form)
            ' The common folder typed into its box; leaving the box connects to that folder.
            Dim lo_Jet As TextBox = CType(lo_Form.Controls.Find("txtJet", True)(0), TextBox)
            lo_Jet.Text = ms_Folder
            GetType(Control).GetMethod("OnValidating", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Jet, New Object() {New CancelEventArgs()})
            Assert.True(lo_Form.Controls.Find("MainTabs", True)(0).Enabled)

            Handler(lo_Form, "btnLastFour_Click", EventArgs.Empty)
        End Using
        Assert.Equal(1, CInt(Scalar("SELECT Count(*) FROM aUser")))
        Assert.Equal(0, CInt(Scalar("SELECT Count(*) FROM aUser WHERE LastFour0 <> 0 OR LastFour1 <> 0 OR LastFour2 <> 0 OR LastFour3 <> 0")))
    End Sub

End Class
