' STAND-IN servers for RenbeTix's web services (outside code that can't be had here): the PSR
' remote data service, the 94x e-file service and VALSANEX Time-on-Line, on the 127.0.0.1 addresses
' the clients' settings use. Each keeps its own store (psr.xml, efile.xml, timeonline.xml) in the
' data folder.
'
'   mono RenbeTixWebServices.exe -data <folder> [options]
'     -adduser psr <user name> <password> [Field=Value ...]   a remote data user (e.g. CustomerNo=1001
'                                                             CoGUID=<company's Remote GUID> FirstName=..)
'     -adduser efile <customer number> <password> [Field=Value ...]   an e-file customer (Organization=..)
'     -adduser tol <customer number> <password> [Field=Value ...]     a Time-on-Line customer
'     -requiredversion <year> <version>   what CheckRequiredVersion answers for that program year
'     -rate <item type> <amount>          the billing list's rate of an item type (1 payroll set, 2 report, 3 employee set, 4 check set)
'     -noserve                            only apply the options above, then exit
'     -ports <psr> <efile> <tol>          other ports (default 8401 8402 8403)
' Without -noserve it serves until the process is stopped.
Imports System.IO
Imports System.Xml

Public Module Program

    Public Function Main(ByVal args() As String) As Integer
        Dim dataDir As String = "WebServicesData"
        Dim serve As Boolean = True
        Dim ports() As Integer = {8401, 8402, 8403}
        Dim i As Integer = 0
        Dim work As New List(Of String())
        Try
            Do While i < args.Length
                Select Case args(i).ToLower.TrimStart("-"c, "/"c)
                    Case "data"
                        dataDir = args(i + 1) : i += 2
                    Case "noserve"
                        serve = False : i += 1
                    Case "ports"
                        ports = New Integer() {CInt(args(i + 1)), CInt(args(i + 2)), CInt(args(i + 3))} : i += 4
                    Case "adduser"
                        Dim n As Integer = i + 4
                        Do While n < args.Length AndAlso Not args(n).StartsWith("-") AndAlso args(n).Contains("=")
                            n += 1
                        Loop
                        Dim a(n - i - 1) As String
                        Array.Copy(args, i, a, 0, n - i)
                        work.Add(a) : i = n
                    Case "requiredversion", "rate"
                        work.Add(New String() {args(i), args(i + 1), args(i + 2)}) : i += 3
                    Case Else
                        Throw New ArgumentException("Unknown option " & args(i))
                End Select
            Loop
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Console.Error.WriteLine("usage: RenbeTixWebServices.exe -data <folder> [-adduser psr|efile|tol <name> <password> [Field=Value ...]] [-requiredversion <year> <version>] [-rate <item type> <amount>] [-ports <psr> <efile> <tol>] [-noserve]")
            Return 2
        End Try

        Dim services As New Services(dataDir)
        Try
            For Each a As String() In work
                Select Case a(0).ToLower.TrimStart("-"c, "/"c)
                    Case "adduser"
                        services.AddUser(a(1), a(2), a(3), Fields(a, 4))
                    Case "requiredversion"
                        services.SetRequiredVersion(a(1), a(2))
                    Case "rate"
                        services.SetRate(CInt(a(1)), a(2))
                End Select
            Next
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
        If Not serve Then Return 0

        services.Start(ports(0), ports(1), ports(2))
        Console.WriteLine("RenbeTix web-service stand-ins on 127.0.0.1: PSR {0}, 94x e-file {1}, Time-on-Line {2}; store {3}", ports(0), ports(1), ports(2), Path.GetFullPath(dataDir))
        ' Serves until the process is stopped (kill <pid>, Ctrl+C).
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function

    Private Function Fields(ByVal a() As String, ByVal first As Integer) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For k As Integer = first To a.Length - 1
            Dim p As Integer = a(k).IndexOf("="c)
            d(a(k).Substring(0, p)) = a(k).Substring(p + 1)
        Next
        Return d
    End Function
End Module

''' <summary>The three services over their stores; Start/Stop serve them (also used by tests).</summary>
Public Class Services
    Public ReadOnly RemoteData As RemoteDataService
    Public ReadOnly Efile As EfileService
    Public ReadOnly TimeOnLine As TimeOnLineService
    Private mPsrStore, mEfileStore, mTolStore As XmlStore
    Private mHosts As New List(Of SoapHost)

    Public Sub New(ByVal dataDir As String)
        Directory.CreateDirectory(dataDir)
        mPsrStore = New XmlStore(Path.Combine(dataDir, "psr.xml"))
        mEfileStore = New XmlStore(Path.Combine(dataDir, "efile.xml"))
        mTolStore = New XmlStore(Path.Combine(dataDir, "timeonline.xml"))
        RemoteData = New RemoteDataService(mPsrStore)
        Efile = New EfileService(mEfileStore)
        TimeOnLine = New TimeOnLineService(mTolStore)
    End Sub

    Public Sub AddUser(ByVal service As String, ByVal name As String, ByVal password As String, ByVal fields As Dictionary(Of String, String))
        Select Case service.ToLower
            Case "psr"
                RemoteData.AddUser(name, password, fields)
            Case "efile", "94x"
                Efile.AddCustomer(name, password, fields)
            Case "tol", "valsanex"
                TimeOnLine.AddCustomer(name, password, fields)
            Case Else
                Throw New ArgumentException("Unknown service " & service & " (psr, efile, tol)")
        End Select
    End Sub

    Public Sub SetRequiredVersion(ByVal year As String, ByVal version As String)
        SetKeyed("RequiredVersions", "Year", year, version)
    End Sub

    Public Sub SetRate(ByVal itemType As Integer, ByVal amount As String)
        SetKeyed("Rates", "ItemType", CStr(itemType), CStr(Decimal.Parse(amount, Globalization.CultureInfo.InvariantCulture)))
    End Sub

    Private Sub SetKeyed(ByVal table As String, ByVal key As String, ByVal keyValue As String, ByVal value As String)
        Dim t As XmlElement = mPsrStore.Table(table)
        Dim r As XmlElement = CType(t.SelectSingleNode("Row[@" & key & "='" & keyValue.Replace("'", "") & "']"), XmlElement)
        If r Is Nothing Then
            r = CType(t.AppendChild(t.OwnerDocument.CreateElement("Row")), XmlElement)
            r.SetAttribute(key, keyValue)
        End If
        r.InnerText = value
        mPsrStore.Save()
    End Sub

    Public Sub Start(ByVal psrPort As Integer, ByVal efilePort As Integer, ByVal tolPort As Integer)
        mHosts.Add(New SoapHost(RemoteData, psrPort, "/PayrollPlusRemoteClientService/Service.asmx"))
        mHosts.Add(New SoapHost(Efile, efilePort, "/94x/Service.asmx"))
        mHosts.Add(New SoapHost(TimeOnLine, tolPort, "/Service.asmx"))
        For Each h As SoapHost In mHosts
            h.Start()
        Next
    End Sub

    Public Sub [Stop]()
        For Each h As SoapHost In mHosts
            h.Stop()
        Next
        mHosts.Clear()
    End Sub
End Class
