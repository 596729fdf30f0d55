Imports Xunit

' The web services (stand-ins in stubs/WebServices): the About box's three links ask the remote
' data service, the 94x e-file service and Time-on-Line for their About lines through 004's
' proxies, at the addresses the proxies are built with. The test starts the stand-ins on
' 127.0.0.1 (ports 8401-8403) over an empty store and stops them.
Public Class WebServicesTests

    <Fact>
    Public Sub AboutLinksGetTheLinesOfEachService()
        Dim ls_Data As String = IO.Path.Combine(IO.Path.GetTempPath(), "RenbeTixWebServices" & Guid.NewGuid.ToString("N"))
        Dim lo_Services As New RenbeTix.WebServices.Services(ls_Data)
        lo_Services.Start(8401, 8402, 8403)
        Try
            ' frmAbout reads lines 0-2 of the remote and e-file services and 0-3 of Time-on-Line.
            Dim ls_Remote() As String = New RenbeTix.About.PSR.Service().About()
            Dim ls_Efile() As String = New RenbeTix.About.PS94x.Service().About()
            Dim ls_TimeOnLine() As String = New RenbeTix.About.VALSANEX.Service().About()

            Assert.Equal(3, ls_Remote.Length)
            Assert.Equal(3, ls_Efile.Length)
            Assert.Equal(4, ls_TimeOnLine.Length)
            ' The counts come from the (empty) stores.
            Assert.Contains("0 users", ls_Remote(2))
            Assert.Contains("0 returns", ls_Efile(2))
            Assert.Contains("0 employees", ls_TimeOnLine(2))
        Finally
            lo_Services.Stop()
            IO.Directory.Delete(ls_Data, True)
        End Try
    End Sub
End Class
