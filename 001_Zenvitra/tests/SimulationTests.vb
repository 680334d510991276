' Frames travelling between devices on a map built through Form1 (issue 6).
Public Class SimulationTests

    Private Function EmptyMap() As Zenvitra.Form1
        Dim f = Zenvitra.My.MyProject.Forms.Form1
        If Not f.Visible Then
            f.Show()
            System.Windows.Forms.Application.DoEvents()
        End If
        f.ClearMap()
        Return f
    End Function

    Private Sub Link(ByVal f As Zenvitra.Form1, ByVal a As Integer, ByVal b As Integer, ByVal portA As String, ByVal portB As String)
        f.AddConn(a, b, "", portA, portB, "", Drawing.Color.Black, 0, 2, "", "")
    End Sub

    ' Drops a PC, gives it an address and opens its console; returns the PC.
    Private Function AddPC(ByVal f As Zenvitra.Form1, ByVal ip As String, Optional ByVal gateway As String = Nothing) As Zenvitra.PC
        f.AddIcon(2, 100, 100)
        Dim p = f.pc(f.devinmap(f.selDevInMap).VnetdevID)
        p.ip = ip
        p.ipmask = "255.255.255.0"
        p.ipgateway = gateway
        f.EditSelection()
        Return p
    End Function

    ' Pumps the message loop until cond holds or seconds pass.
    Private Function WaitFor(ByVal cond As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        While Now < until
            If cond() Then Return True
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return cond()
    End Function

    ' Pings from the PC's console and waits for the summary.
    Private Function Ping(ByVal f As Zenvitra.Form1, ByVal p As Zenvitra.PC, ByVal target As String) As String
        Dim con = f.pcConsole(p.ID)
        Dim start As Integer = con.TextBoxConsole.Text.Length
        p.ParseCommand("ping " & target)
        WaitFor(Function() Not con.busy, 15)
        Return con.TextBoxConsole.Text.Substring(start)
    End Function

    <Fact>
    Public Sub PCPingsItsRouter()
        Dim f = EmptyMap()
        Dim a = AddPC(f, "10.0.0.1", "10.0.0.254")
        f.AddIcon(0, 200, 200)
        Link(f, 0, 1, "Eth. NIC", "Fa0/1")
        Dim r = f.router(f.devinmap(1).VnetdevID)
        r(0).ip = "10.0.0.254"
        r(0).ipmask = "255.255.255.0"
        r(0).shutdown = "no shutdown"
        Console.WriteLine("r line " & r(0).line.ToString)
        Dim out = Ping(f, a, "-n 4 10.0.0.254")
        Console.WriteLine(out)
        Assert.Contains("Received = 4", out)
    End Sub

    <Fact>
    Public Sub PCsOnTwoSubnetsPingThroughARouter()
        Dim f = EmptyMap()
        Dim a = AddPC(f, "10.0.1.1", "10.0.1.254")
        Dim b = AddPC(f, "10.0.2.1", "10.0.2.254")
        f.AddIcon(0, 200, 200)
        Link(f, 0, 2, "Eth. NIC", "Fa0/1")
        Link(f, 1, 2, "Eth. NIC", "Fa0/2")
        Dim r = f.router(f.devinmap(2).VnetdevID)
        r(0).ip = "10.0.1.254"
        r(0).ipmask = "255.255.255.0"
        r(0).shutdown = "no shutdown"
        r(1).ip = "10.0.2.254"
        r(1).ipmask = "255.255.255.0"
        r(1).shutdown = "no shutdown"
        r.UpdateRoutes4LocalInts()
        Dim out = Ping(f, a, "-n 4 10.0.2.1")
        Console.WriteLine(out)
        Assert.Contains("Received = 4", out)
    End Sub

    <Fact>
    Public Sub PCPingsPCThroughASwitch()
        Dim f = EmptyMap()
        Dim a = AddPC(f, "10.0.0.1")
        Dim b = AddPC(f, "10.0.0.2")
        f.AddIcon(1, 200, 200)
        Link(f, 0, 2, "Eth. NIC", "Fa0/1")
        Link(f, 1, 2, "Eth. NIC", "Fa0/2")
        Dim sw = f.switch(f.devinmap(2).VnetdevID)
        Console.WriteLine("port0 link " & sw(0).link.ToString & " line " & sw(0).line.ToString & " stp " & sw._stps(0).stpPorts(0).Status.ToString)
        Dim out = Ping(f, a, "-n 4 10.0.0.2")
        Console.WriteLine(out)
        Assert.Contains("Received = 4", out)
    End Sub

End Class
