' Frames travelling between devices on a map built through Form1, configured through the consoles.
Public Class SimulationTests

    ' Drops a PC with an address and opens its console; returns the PC.
    Private Function AddPC(ByVal f As Zenvitra.Form1, ByVal ip As String, Optional ByVal gateway As String = Nothing) As Zenvitra.PC
        f.AddIcon(2, 100, 100)
        Dim p = f.pc(f.devinmap(f.selDevInMap).VnetdevID)
        p.ip = ip
        p.ipmask = "255.255.255.0"
        p.ipgateway = gateway
        f.EditSelection()
        Return p
    End Function

    ' Pings from the PC's console and returns its output once the summary is printed.
    Private Function Ping(ByVal f As Zenvitra.Form1, ByVal p As Zenvitra.PC, ByVal target As String) As String
        Dim con = f.pcConsole(p.ID)
        Dim start As Integer = con.TextBoxConsole.Text.Length
        p.ParseCommand("ping " & target)
        WaitFor(Function() Not con.busy, 15)
        Return con.TextBoxConsole.Text.Substring(start)
    End Function

    ' Router Fa0/1 10.0.0.254/24 with a PC on it (icons 0 and 1).
    Private Function RouterWithPC(ByVal f As Zenvitra.Form1, ByRef t As Zenvitra.Terminal) As Zenvitra.PC
        t = StartConsole(f, 0)
        Dim p = AddPC(f, "10.0.0.1", "10.0.0.254")
        Link(f, 1, 0, "Eth. NIC", "Fa0/1")
        Configure(t, "interface FastEthernet0/1", "ip address 10.0.0.254 255.255.255.0", "no shutdown")
        Return p
    End Function

    <Fact>
    Public Sub PCPingsItsRouterAndGetsNoReplyOnceTheInterfaceIsShut()
        Dim f = EmptyMap()
        Dim t As Zenvitra.Terminal = Nothing
        Dim p = RouterWithPC(f, t)
        Try
            Assert.Contains("Reply from 10.0.0.254: ", Ping(f, p, "10.0.0.254"))

            Configure(t, "interface FastEthernet0/1", "shutdown")
            Dim out = Ping(f, p, "10.0.0.254")
            Assert.DoesNotContain("Reply from", out)
            Assert.Contains("VNT: Link status is down", out)
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PCsOnTwoSubnetsPingEachOtherThroughARouter()
        Dim f = EmptyMap()
        Dim t As Zenvitra.Terminal = Nothing
        Dim a = RouterWithPC(f, t)
        Try
            Dim b = AddPC(f, "10.0.2.1", "10.0.2.254")
            Link(f, 2, 0, "Eth. NIC", "Fa0/2")
            Configure(t, "interface FastEthernet0/2", "ip address 10.0.2.254 255.255.255.0", "no shutdown")

            ' The router asks for b's MAC on the first echo, so that one may time out.
            Assert.Contains("Reply from 10.0.2.1: ", Ping(f, a, "10.0.2.1"))
            Assert.Contains("Received = 4", Ping(f, b, "10.0.0.1"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TwoRoutersOnASerialLineCabledBetweenTheirNoShutdownsLearnEachOthersNetworksByRip()
        Dim f = EmptyMap()
        Dim r1 = StartConsole(f, 0)
        Dim r2 = StartConsole(f, 0)
        Try
            ' The DTE end is brought up before the cable, the DCE end after. Side a of the map link
            ' is the DCE, which gives the clock.
            Configure(r2, "interface Serial1/0", "ip address 192.168.12.2 255.255.255.0", "no shutdown", "exit",
                      "interface Loopback0", "ip address 172.17.1.1 255.255.255.0", "exit",
                      "router rip", "timers basic 2 180 180 240", "network 192.168.12.0", "network 172.17.0.0")
            Link(f, 0, 1, "Serial 1/0", "Serial 1/0")
            Configure(r1, "interface Serial1/0", "ip address 192.168.12.1 255.255.255.0", "clock rate 64000", "no shutdown", "exit",
                      "interface Loopback0", "ip address 172.16.1.1 255.255.255.0", "exit",
                      "router rip", "timers basic 2 180 180 240", "network 192.168.12.0", "network 172.16.0.0")
            Assert.Contains("Serial1/0 is up, line protocol is up", Type(r1, "show interfaces"))
            Assert.Contains("Serial1/0 is up, line protocol is up", Type(r2, "show interfaces"))
            Assert.Contains("!!!", RouterPing(r1, "192.168.12.2"))

            ' RIP version 1 sends the loopbacks' classful networks.
            Assert.True(WaitFor(Function() Type(r1, "show ip route").Contains("R    172.17.0.0/16 ") And Type(r2, "show ip route").Contains("R    172.16.0.0/16 "), 15))
            Dim routes = Type(r1, "show ip route")
            Assert.Contains(" via 192.168.12.2, ", routes)
            ' r1's line came up with its link, which makes its connected route too.
            Assert.Contains("C    192.168.12.0/24 is directly connected, Serial1/0", routes)
        Finally
            r1.Close()
            r2.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PCPingsPCThroughASwitch()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Dim a = AddPC(f, "10.0.0.1")
            Dim b = AddPC(f, "10.0.0.2")
            ' Both ports in VLAN 10, whose own spanning tree decides what they forward.
            Configure(t, "vlan 10", "exit", "interface FastEthernet0/1", "switchport access vlan 10", "exit",
                      "interface FastEthernet0/2", "switchport access vlan 10")
            Link(f, 1, 0, "Eth. NIC", "Fa0/1")
            Link(f, 2, 0, "Eth. NIC", "Fa0/2")
            ' Ports listen and learn for 15 seconds each before they forward.
            Assert.True(WaitFor(Function() Type(t, "show spanning-tree vlan 10").Contains("Fa0/2            Desg FWD"), 40))
            Assert.Contains("Received = 4", Ping(f, a, "10.0.0.2"))
            ' The MAC table lists only the entries of the address or VLAN asked for.
            Dim mac As String = Type(t, "show mac-address-table address " & a.mac)
            Assert.Contains(a.mac, mac)
            Assert.DoesNotContain(b.mac, mac)
            Assert.DoesNotContain(a.mac, Type(t, "show mac-address-table vlan 1"))
            mac = Type(t, "show mac-address-table interface fa0/2")
            Assert.Contains(b.mac, mac)
            Assert.DoesNotContain(a.mac, mac)
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RouterShowsTheSwitchAsCdpNeighbor()
        Dim f = EmptyMap()
        Dim r = StartConsole(f, 0)
        Dim s = StartConsole(f, 1)
        Try
            Link(f, 0, 1, "Fa0/1", "Fa0/3")
            Configure(s, "hostname SW1", "cdp timer 5")
            Configure(r, "cdp timer 5", "interface FastEthernet0/1", "no shutdown")
            Assert.True(WaitFor(Function() Type(r, "show cdp neighbors").Contains("SW1"), 12))
            ' Router port Fa0/1 hears the switch's Fa0/3.
            Assert.Matches("SW1 +Fas  0/1 .* Fas  0/3", Type(r, "show cdp neighbors"))
        Finally
            r.Close()
            s.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TwoCabledSwitchesAgreeOnOneRootAndBlockTheRedundantLinkUntilTheOtherBecomesRoot()
        Dim f = EmptyMap()
        Dim s1 = StartConsole(f, 1)
        Dim s2 = StartConsole(f, 1)
        Try
            Link(f, 0, 1, "Fa0/1", "Fa0/1")
            Link(f, 0, 1, "Fa0/2", "Fa0/2")
            Dim root As Zenvitra.Terminal = Nothing
            Assert.True(WaitFor(Function()
                                    Dim one = Type(s1, "show spanning-tree").Contains("This bridge is the root")
                                    Dim two = Type(s2, "show spanning-tree").Contains("This bridge is the root")
                                    root = If(one, s1, s2)
                                    Return one Xor two
                                End Function, 10))
            ' The other switch reaches the root through its Fa0/1 and blocks Fa0/2.
            Dim other = Type(If(root Is s1, s2, s1), "show spanning-tree")
            Assert.Contains("Port        1 (FastEthernet0/1)", other)
            Assert.True(WaitFor(Function() Type(If(root Is s1, s2, s1), "show spanning-tree").Contains("Fa0/2                 BLK"), 5))

            ' The switch that blocked becomes root: both its ports are designated, the old root blocks one.
            Configure(If(root Is s1, s2, s1), "spanning-tree vlan 1 priority 4096")
            Assert.True(WaitFor(Function() Type(root, "show spanning-tree").Contains(" BLK "), 10))
            Dim newRoot = Type(If(root Is s1, s2, s1), "show spanning-tree")
            Assert.Contains("This bridge is the root", newRoot)
            Assert.DoesNotContain(" BLK ", newRoot)
            Assert.Contains("Fa0/2            Desg ", newRoot)
            ' Raised above the default, it hands the root back once what it sent last has aged out.
            Configure(If(root Is s1, s2, s1), "spanning-tree vlan 1 priority 61440")
            Assert.True(WaitFor(Function() Type(root, "show spanning-tree").Contains("This bridge is the root"), 40))
        Finally
            s1.Close()
            s2.Close()
        End Try
    End Sub

    <Fact>
    Public Sub APortInModeTrunkIsTrunking()
        Dim f = EmptyMap()
        Dim a = StartConsole(f, 1)
        Dim b = StartConsole(f, 1)
        Dim c = StartConsole(f, 1)
        Try
            ' a's Fa0/1 faces a dynamic auto port, which sends no DTP, and its Fa0/2 a trunk port.
            Configure(a, "interface FastEthernet0/1", "switchport mode trunk", "interface FastEthernet0/2", "switchport mode trunk")
            Configure(b, "interface FastEthernet0/1", "switchport mode dynamic auto")
            Configure(c, "interface FastEthernet0/2", "switchport mode trunk")
            Link(f, 0, 1, "Fa0/1", "Fa0/1")
            Link(f, 0, 2, "Fa0/2", "Fa0/2")
            ' Negotiation ends after 10 seconds without an answer.
            Assert.True(WaitFor(Function() Type(a, "show interfaces FastEthernet0/1 trunk").Contains(" trunking"), 15))
            Assert.Contains("Operational Mode: trunking", Type(a, "show interfaces FastEthernet0/1 switchport"))
            Assert.Contains(" trunking", Type(a, "show interfaces FastEthernet0/2 trunk"))
            Assert.Contains(" trunking", Type(c, "show interfaces FastEthernet0/2 trunk"))
        Finally
            a.Close()
            b.Close()
            c.Close()
        End Try
    End Sub

    <Fact>
    Public Sub VtpClientLearnsAVlanCreatedOnTheServer()
        Dim f = EmptyMap()
        Dim server = StartConsole(f, 1)
        Dim client = StartConsole(f, 1)
        Try
            Link(f, 0, 1, "Fa0/1", "Fa0/1")
            Configure(client, "vtp domain LAB", "vtp mode client")
            ' VTP goes over trunks only; DTP makes the link one.
            Assert.True(WaitFor(Function() Type(client, "show interfaces FastEthernet0/1 trunk").Contains(" trunking") And Type(server, "show interfaces FastEthernet0/1 trunk").Contains(" trunking"), 40))
            Configure(server, "vtp domain LAB", "vlan 20", "name SALES")
            Assert.True(WaitFor(Function() Type(client, "show vlan brief").Contains("20   SALES"), 5))
        Finally
            server.Close()
            client.Close()
        End Try
    End Sub

    ' Routers R1 -Fa0/1- R2 -Serial1/0- R3 (icons 0, 1, 2), each port configured before its cable is
    ' drawn; R2 is the DCE, R3 has Loopback0 3.3.3.3/8. Returns the three consoles.
    Private Function RouterChain(ByVal f As Zenvitra.Form1) As Zenvitra.Terminal()
        Dim r = {StartConsole(f, 0), StartConsole(f, 0), StartConsole(f, 0)}
        Configure(r(0), "interface FastEthernet0/1", "ip address 10.0.12.1 255.255.255.0", "no shutdown")
        Configure(r(1), "interface FastEthernet0/1", "ip address 10.0.12.2 255.255.255.0", "no shutdown", "exit",
                  "interface Serial1/0", "ip address 10.0.23.2 255.255.255.0", "clock rate 64000", "no shutdown")
        Configure(r(2), "interface Serial1/0", "ip address 10.0.23.3 255.255.255.0", "no shutdown", "exit",
                  "interface Loopback0", "ip address 3.3.3.3 255.0.0.0")
        Link(f, 0, 1, "Fa0/1", "Fa0/1")
        Link(f, 1, 2, "Serial 1/0", "Serial 1/0")
        Return r
    End Function

    ' Pings from a router's console and returns its output once the summary is printed.
    Private Function RouterPing(ByVal t As Zenvitra.Terminal, ByVal target As String) As String
        Dim start As Integer = t.TextBoxConsole.Text.Length
        Type(t, "ping " & target)
        WaitFor(Function() Not t.busy, 15, 20)
        Return t.TextBoxConsole.Text.Substring(start)
    End Function

    <Fact>
    Public Sub RoutersCabledAfterConfigurationPingEndToEndByStaticRoutesUntilUncabled()
        Dim f = EmptyMap()
        Dim r = RouterChain(f)
        Try
            Assert.Contains("FastEthernet0/1 is up, line protocol is up", Type(r(0), "show interfaces"))
            Assert.Contains("Serial1/0 is up, line protocol is up", Type(r(2), "show interfaces"))
            Configure(r(0), "ip route 3.0.0.0 255.0.0.0 10.0.12.2")
            ' R2's route is typed while the serial line is down, so its next hop is not reached yet.
            Configure(r(2), "interface Serial1/0", "shutdown")
            Configure(r(1), "ip route 3.0.0.0 255.0.0.0 10.0.23.3")
            Configure(r(2), "interface Serial1/0", "no shutdown")
            Configure(r(2), "ip route 10.0.12.0 255.255.255.0 10.0.23.2")
            ' R1 reaches R3's loopback through R2's next hop and the serial link; R3 reaches R2's
            ' far interface.
            Assert.Contains("!!!", RouterPing(r(0), "3.3.3.3"))
            Assert.Contains("!!!", RouterPing(r(2), "10.0.12.2"))

            f.DelConn(1)
            f.DelConn(0)
            Assert.Contains("FastEthernet0/1 is down, line protocol is down", Type(r(0), "show interfaces"))
            Assert.Contains("Serial1/0 is down, line protocol is down", Type(r(2), "show interfaces"))
            Assert.DoesNotContain("C    10.0.12.0/24", Type(r(0), "show ip route"))
        Finally
            For Each t In r
                t.Close()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub RipOnThreeRoutersLearnsTheFarNetworkOnceWithMetricTwo()
        Dim f = EmptyMap()
        Dim r = RouterChain(f)
        Try
            Configure(r(0), "interface Loopback0", "ip address 1.1.1.1 255.0.0.0", "exit",
                      "router rip", "timers basic 2 180 180 240", "network 10.0.0.0", "network 1.0.0.0")
            Configure(r(1), "router rip", "timers basic 2 180 180 240", "network 10.0.0.0")
            Configure(r(2), "router rip", "timers basic 2 180 180 240", "network 10.0.0.0", "network 3.0.0.0")
            Assert.True(WaitFor(Function() Type(r(0), "show ip route").Contains("R    3.0.0.0/8 [120/2] via 10.0.12.2, "), 15))
            ' A few more updates add no copies and bring R1's own network back neither.
            WaitFor(Function() False, 6)
            Dim routes = Type(r(0), "show ip route")
            Assert.Equal(1, Split(routes, "R    3.0.0.0/8 ").Length - 1)
            Assert.Equal(1, Split(routes, "R    10.0.23.0/24 [120/1] ").Length - 1)
            Assert.DoesNotContain("R    1.0.0.0/8", routes)
        Finally
            For Each t In r
                t.Close()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub StandardAccessListDeniesOneSourceAndPermitsAnother()
        Dim f = EmptyMap()
        Dim t As Zenvitra.Terminal = Nothing
        Dim a = RouterWithPC(f, t)
        Try
            Dim b = AddPC(f, "10.0.2.1", "10.0.2.254")
            Link(f, 2, 0, "Eth. NIC", "Fa0/2")
            Configure(t, "interface FastEthernet0/2", "ip address 10.0.2.254 255.255.255.0", "no shutdown", "exit",
                      "access-list 1 deny host 10.0.0.1", "access-list 1 permit any",
                      "interface FastEthernet0/1", "ip access-group 1 in", "exit",
                      "interface FastEthernet0/2", "ip access-group 1 out")
            ' a's echo is denied coming in; the router's reply to b is permitted going out.
            Assert.DoesNotContain("Reply from", Ping(f, a, "10.0.0.254"))
            Assert.Contains("Reply from 10.0.2.254: ", Ping(f, b, "10.0.2.254"))
        Finally
            t.Close()
        End Try
    End Sub

End Class
