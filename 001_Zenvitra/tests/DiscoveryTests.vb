' Discovery menu: traceroute scan, port scanner, ping subnet scan. Loopback addresses only.
Public Class DiscoveryTests

    Private Function Trace(ByVal startHop As String, ByVal addressIntf As Boolean, ByVal scanPorts As Boolean) As List(Of String)
        Dim d = Zenvitra.My.MyProject.Forms.DialogDiscover
        d.tbTarget.Text = "127.0.0.1"
        d.tbTimeout.Text = "2000"
        d.tbStartHop.Text = startHop
        d.cbAddressInterfaces.Checked = addressIntf
        d.cbScanTarget.Checked = scanPorts
        Return Answering(Sub() Zenvitra.My.MyProject.Forms.Form1.TraceScan())
    End Function

    ' Runs action and closes each message box it shows; returns their captions.
    Private Function Answering(ByVal action As Action) As List(Of String)
        Dim captions As New List(Of String)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each frm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList
                                   If frm.GetType.Name = "MessageBoxForm" Then
                                       captions.Add(frm.Text)
                                       frm.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        action()
        t.Stop()
        Return captions
    End Function

    <Fact>
    Public Sub TraceScanAddsTheTargetAndLinksItToThePreviousIconWhileAPCSlotIsLeft()
        Dim f = EmptyMap()

        Assert.Empty(Trace("0", False, False))
        Assert.Equal(2, f.devinmap(0).Type)
        Assert.Equal("127.0.0.1", f.devinmap(0).Name)
        Assert.Equal(0, f.connDS.Connections.Count)

        ' "Assign IPs to interfaces" moves the address from the icon onto the link.
        Assert.Empty(Trace("0", True, False))
        Assert.Equal(2, f.devinmap(1).Type)
        Assert.Equal("", f.devinmap(1).Name)
        Assert.Equal(1, f.connDS.Connections.Count)
        Assert.Equal(0, f.connDS.Connections(0).iconIDa)
        Assert.Equal(1, f.connDS.Connections(0).iconIDb)
        Assert.Equal("127.0.0.1", f.connDS.Connections(0).portb)

        ' With all 25 PC slots taken the target's icon is not kept and gets no link.
        For i As Integer = 2 To 24
            f.AddIcon(2, 100, 100)
        Next
        Assert.Equal({"Zenvitra ERROR"}, Trace("0", True, False))
        Assert.Equal(1, f.connDS.Connections.Count)
    End Sub

    <Fact>
    Public Sub TraceScanWithBadStartHopGivesAMessage()
        Dim f = EmptyMap()
        Assert.Equal({"Traceroute Scan"}, Trace("-5", False, False))
        Assert.Equal(-1, f.devinmap(0).ID)
    End Sub

    <Fact>
    Public Sub TraceScanLabelsTheTargetWithItsOpenPorts()
        Dim f = EmptyMap()
        ' The trace scans ports 1 to 1024, which root may listen on.
        Dim port As Integer = 1024
        Dim listener As System.Net.Sockets.TcpListener = Nothing
        Do
            Try
                listener = New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, port)
                listener.Start()
                Exit Do
            Catch ex As System.Net.Sockets.SocketException
                port -= 1
            End Try
        Loop
        Try
            Trace("0", False, True)
        Finally
            listener.Stop()
        End Try
        Assert.StartsWith("open: ", f.devinmap(0).SubLabel)
        Assert.Contains(CStr(port), f.devinmap(0).SubLabel.Substring(6).Split(","c))
    End Sub

    <Fact>
    Public Sub ScannerFindsTheListeningPortAndNotTheClosedOne()
        Dim listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim closedPort As Integer = CType(listener.LocalEndpoint, System.Net.IPEndPoint).Port
        listener.Stop()
        listener = New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim openPort As Integer = CType(listener.LocalEndpoint, System.Net.IPEndPoint).Port

        Dim found As New List(Of Integer)
        Dim completed As Integer = 0
        Dim scanner As New Zenvitra.clsScanner
        AddHandler scanner.PortFound, Sub(p) found.Add(p)
        AddHandler scanner.ScanCompleted, Sub() completed += 1
        Try
            scanner.Scan("127.0.0.1", {closedPort, openPort}, 2000)
        Finally
            listener.Stop()
        End Try
        Assert.Equal({openPort}, found)
        Assert.Equal(1, completed)
    End Sub

    <Fact>
    Public Sub PingScanAddsTheAnsweringHostsUnlinked()
        Dim f = EmptyMap()
        Assert.Empty(Answering(Sub() f.PingScan("127.0.0.0/30")))
        Assert.Equal({"127.0.0.1", "127.0.0.2"}, f.devinmap.Where(Function(d) d.ID <> -1).Select(Function(d) d.Name))
        Assert.Equal(0, f.connDS.Connections.Count)
    End Sub

    <Fact>
    Public Sub PingScanRejectsAMalformedSubnet()
        Dim f = EmptyMap()
        For Each subnet In {"127.0.0.0", "127.0.0.0/31", "127.0.0.0/x", "127.0.0.300/29"}
            Assert.Equal({"Ping Subnet Scan"}, Answering(Sub() f.PingScan(subnet)))
        Next
        Assert.Equal(-1, f.devinmap(0).ID)
    End Sub

End Class
