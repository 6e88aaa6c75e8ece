''' <summary>
''' Drives the real Form1, shown as the program shows it, through the jobs of the window.
''' </summary>
Public Class Form1Tests

    Private Shared Function Start() As Form1
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' This PC's IPv4 address and router, each the last one listed, as the window reads them.
    Private Shared Function HostIP() As String
        Return Dns.GetHostEntry(Dns.GetHostName()).AddressList.Last(Function(a) a.AddressFamily = Sockets.AddressFamily.InterNetwork).ToString()
    End Function

    Private Shared Function Router() As String
        Return NetworkInterface.GetAllNetworkInterfaces().Where(Function(n) n.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso n.OperationalStatus = OperationalStatus.Up) _
            .SelectMany(Function(n) n.GetIPProperties().GatewayAddresses).Last().Address.ToString()
    End Function

    <Fact>
    Public Sub StartShowsThisPcsNetworkDetails()
        Dim f As Form1 = Start()
        Dim host As String = Dns.GetHostName()
        Dim r As String = Router()
        Assert.Equal("Running on " & host, f.Controls("ComputerName").Text)
        Assert.Equal("IP Address of " & host & " NIC is : " & HostIP(), f.Controls("ComputerIP").Text)
        Assert.Equal("IP Address of Router is : " & r & vbCrLf, f.Controls("RouterIP").Text)
        Assert.Equal("Desired guest IP address : " & r.Substring(0, r.LastIndexOf(".") + 1), f.Controls("zosIPLead").Text)
        Assert.Equal("www.", f.Controls("DomName").Text)
        Assert.Equal("Version 2.2.0.6", f.Controls("Version").Text)
        f.Dispose()
    End Sub
End Class
