' Router console: the command-line parser typed through the router's Terminal.
Public Class RouterConsoleTests

    ' Drops a PC with 10.0.0.1/24 and links it to the router's Fa0/1 (icons 0 and 1).
    Private Sub LinkPC(ByVal f As Zenvitra.Form1)
        f.AddIcon(2, 300, 300)
        Dim p = f.pc(f.devinmap(1).VnetdevID)
        p.ip = "10.0.0.1"
        p.ipmask = "255.255.255.0"
        Link(f, 0, 1, "Fa0/1", "Eth. NIC")
    End Sub

    <Fact>
    Public Sub InterfaceAddressAndNoShutdownShowInRunningConfigAndInterfaces()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 0)
        Try
            LinkPC(f)
            Configure(t, "interface FastEthernet0/1", "ip address 10.0.0.254 255.255.255.0", "no shutdown")
            Dim run As String = Type(t, "show running-config")
            Assert.Contains("FastEthernet0/1" & vbCrLf & " ip address 10.0.0.254 255.255.255.0" & vbCrLf & "!", run)
            Assert.Contains("FastEthernet0/2" & vbCrLf & " no ip address" & vbCrLf & " shutdown", run)
            Dim int As String = Type(t, "show interfaces FastEthernet0/1")
            Assert.StartsWith("show interfaces FastEthernet0/1" & vbCrLf & "FastEthernet0/1 is up, line protocol is up", int)
            Assert.Contains("Internet address is 10.0.0.254/24", int)
            Assert.Contains("  Auto-duplex, Auto-speed" & vbCrLf & "  Encapsulation ARPA", int)
            Assert.DoesNotContain("FastEthernet0/2", int)
            ' The connected route follows the interface.
            Assert.Contains("C    10.0.0.0/24 is directly connected, FastEthernet0/1", Type(t, "show ip route"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PingFromTheRouterReachesALinkedPC()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 0)
        Try
            LinkPC(f)
            For Each l In {"en", "conf t", "int fa0/1", "ip add 10.0.0.254 255.255.255.0", "no shut", "end", "ping 10.0.0.1"}
                Type(t, l)
            Next
            Dim start As Integer = t.TextBoxConsole.Text.Length
            Assert.True(t.busy)
            WaitFor(Function() Not t.busy, 15, 20)
            ' The first echo waits for ARP, as on IOS.
            Assert.StartsWith(".!!!!" & vbCrLf & "Success rate is 80 percent (4/5), round-trip min/avg/max = ", t.TextBoxConsole.Text.Substring(start))
            ' No route: nothing is sent and every echo times out.
            Type(t, "ping 10.9.9.9")
            start = t.TextBoxConsole.Text.Length
            WaitFor(Function() Not t.busy, 15, 20)
            Assert.Equal("....." & vbCrLf & "Success rate is 0 percent (0/5)" & vbCrLf & "Router#", t.TextBoxConsole.Text.Substring(start))
            Assert.Contains("% Unrecognized host or address", Type(t, "ping 10.0.0"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CopyRunStartThenReloadKeepsTheSavedConfigOnly()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 0)
        Try
            For Each l In {"en", "conf t", "hostname R1", "int fa0/2", "description to core", "no shut", "int s1/0", "description wan", "no shut", "exit",
                           "no service password-encryption", "line vty 0 4", "password abc", "login", "end", "copy run start", "conf t", "hostname R2", "line vty 0 4", "password xyz", "end"}
                Type(t, l)
            Next
            ' The startup config lists the serial port and the vty lines as saved.
            Dim start As String = Type(t, "sh start")
            Assert.Contains("Serial1/0" & vbCrLf & " description wan" & vbCrLf & " no shutdown" & vbCrLf, start)
            Assert.Contains("line vty 0 4" & vbCrLf & " login" & vbCrLf & " password abc" & vbCrLf, start)
            Assert.StartsWith("reload" & vbCrLf, Type(t, "reload"))
            WaitFor(Function() Not t.busy, 40, 20)
            Assert.False(t.busy)
            Assert.Contains("System Bootstrap", t.TextBoxConsole.Text)
            Assert.True(t.SessionStart)
            Assert.EndsWith(vbCrLf & "R1>", Type(t, ""))
            Type(t, "en")
            Dim run As String = Type(t, "sh run")
            Assert.Contains("hostname R1" & vbCrLf, run)
            Assert.Contains("FastEthernet0/2" & vbCrLf & " description to core" & vbCrLf & " no ip address" & vbCrLf & "!", run)
            Assert.Contains("Serial1/0" & vbCrLf & " description wan" & vbCrLf, run)
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StartupConfigShowsSpeedDuplexAndCdpAndA32BitLoopbackShowsSlash32()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 0)
        Try
            Configure(t, "interface FastEthernet0/1", "speed 100", "duplex full", "exit", "interface Loopback0", "ip address 1.1.1.1 255.255.255.255")
            Type(t, "copy running-config startup-config")
            Dim start As String = Type(t, "show startup-config")
            Assert.Contains("FastEthernet0/1" & vbCrLf & " shutdown" & vbCrLf & " speed 100" & vbCrLf & " duplex full" & vbCrLf, start)
            Assert.DoesNotContain("cdp", start)
            Assert.Contains("Internet address is 1.1.1.1/32", Type(t, "show interfaces Loopback 0"))
            ' show controllers names the first port as everything else does.
            Assert.StartsWith("show controllers FastEthernet 0/1" & vbCrLf & "Interface FastEthernet0/1" & vbCrLf, Type(t, "show controllers FastEthernet 0/1"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AbbreviationsHelpAndTabInTwoModes()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 0)
        Try
            ' "?" after a space lists the next words, after a partial word the words it starts.
            Assert.Equal("sh ip ?" & vbCrLf & "  arp" & vbCrLf & "  protocols" & vbCrLf & "  route" & vbCrLf & "Router>sh ip ", Ask(t, "sh ip "))
            t.ReplaceLine("")
            Assert.Equal("sh ip route ?" & vbCrLf & "  connected" & vbCrLf & "  eigrp" & vbCrLf & "  ospf" & vbCrLf & "  rip" & vbCrLf & "  static" & vbCrLf & "  summary" & vbCrLf & "  <cr>" & vbCrLf & "Router>sh ip route ", Ask(t, "sh ip route "))
            t.ReplaceLine("")
            Assert.Equal("sh c?" & vbCrLf & "cdp  clock  " & vbCrLf & "Router>sh c", Ask(t, "sh c"))
            ' Tab writes out a word only one keyword fits.
            t.ReplaceLine("")
            Ask(t, "sh ip ro", True)
            Assert.EndsWith("Router>sh ip route ", t.TextBoxConsole.Text)
            Ask(t, "", True)
            Assert.EndsWith("Router>sh ip route ", t.TextBoxConsole.Text)
            t.ReplaceLine("")

            Type(t, "en")
            Assert.EndsWith("Router(config)#", Type(t, "conf t"))
            Assert.EndsWith("Router(config-if)#", Type(t, "int s1/0"))
            Assert.Equal("ip ?" & vbCrLf & "  access-group" & vbCrLf & "  address" & vbCrLf & "  split-horizon" & vbCrLf & "Router(config-if)#ip ", Ask(t, "ip "))
            t.ReplaceLine("")
            Assert.Equal("cl?" & vbCrLf & "clock  " & vbCrLf & "Router(config-if)#cl", Ask(t, "cl"))
            t.ReplaceLine("")
            Ask(t, "encap", True)
            Assert.EndsWith("Router(config-if)#encapsulation ", t.TextBoxConsole.Text)
            Type(t, "p")
            Type(t, "cl ra 64000")
            Dim r = f.router(f.devinmap(0).VnetdevID)
            Assert.Equal(Zenvitra.SerialInt.Encaps_enum.PPP, r.serport(0).encapsulation)
            Assert.Equal(64000, r.serport(0).clockrate)
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub InvalidIncompleteAndAmbiguousCommandsGiveTheirMessages()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 0)
        Try
            ' The caret stands under the first word that fits no command, after the prompt.
            Assert.Equal("sh ip rote" & vbCrLf & Space(13) & "^" & vbCrLf & "% Invalid input detected at '^' marker." & vbCrLf & "Router>", Type(t, "sh ip rote"))
            ' Configuration commands are not taken in user mode.
            Assert.Equal("hostname R1" & vbCrLf & Space(7) & "^" & vbCrLf & "% Invalid input detected at '^' marker." & vbCrLf & "Router>", Type(t, "hostname R1"))
            Assert.Equal("show ip" & vbCrLf & "% Incomplete command." & vbCrLf & "Router>", Type(t, "show ip"))
            Assert.Equal("sh c" & vbCrLf & "% Ambiguous command:  ""sh c""" & vbCrLf & "Router>", Type(t, "sh c"))
            ' An argument out of its range is invalid input too.
            Type(t, "en")
            Type(t, "conf t")
            Assert.Contains(Space(25) & "^" & vbCrLf & "% Invalid input", Type(t, "interface FastEthernet0/3"))
            Assert.Equal("xyz?" & vbCrLf & "% Unrecognized command" & vbCrLf & "Router(config)#xyz", Ask(t, "xyz"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EachLoopbackKeepsItsOwnConnectedRoute()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 0)
        Try
            Configure(t, "interface Loopback0", "ip address 3.3.3.3 255.255.255.0",
                      "interface Loopback1", "ip address 10.0.34.3 255.255.255.0", "ip address 10.0.35.3 255.255.255.0")
            Dim routes = Type(t, "show ip route")
            Assert.Contains("C    3.3.3.0/24 is directly connected, Loopback0", routes)
            Assert.Equal(1, Split(routes, "C    10.0.35.0/24 is directly connected, Loopback1").Length - 1)
            Assert.DoesNotContain("10.0.34.0", routes)
            Configure(t, "no interface Loopback1")
            routes = Type(t, "show ip route")
            Assert.Contains("C    3.3.3.0/24 is directly connected, Loopback0", routes)
            Assert.DoesNotContain("10.0.35.0", routes)

            ' OSPF takes the highest loopback address as router ID, or the one configured.
            Configure(t, "interface Loopback2", "ip address 1.1.1.1 255.255.255.0", "interface Loopback3", "ip address 192.168.100.100 255.255.255.0")
            Dim r = f.router(f.devinmap(0).VnetdevID)
            r.ElectOSPFrouterID()
            Assert.Equal("192.168.100.100", r.OSPFrouterID)
            Configure(t, "router ospf 1", "router-id 9.9.9.9")
            r.ElectOSPFrouterID()
            Assert.Equal("9.9.9.9", r.OSPFrouterID)
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StaticRouteAndStandardAccessListShowUp()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 0)
        Try
            For Each l In {"en", "conf t", "ip route 192.168.5.0 255.255.255.0 10.0.0.2", "access-list 5 permit host 10.1.1.1", "access-list 5 deny 10.2.0.0 0.0.255.255", "access-list 7 permit any", "no access-list 7", "end"}
                Type(t, l)
            Next
            Assert.Contains(vbCrLf & "S    192.168.5.0/24 [1/0] via 10.0.0.2", Type(t, "sh ip route"))
            Assert.Contains(vbCrLf & "S    192.168.5.0/24 [1/0] via 10.0.0.2", Type(t, "sh ip route static"))
            Assert.Equal("sh access-lists" & vbCrLf & "Standard IP access list 5" & vbCrLf & "    10 permit 10.1.1.1" & vbCrLf & "    20 deny 10.2.0.0, 0.0.255.255" & vbCrLf & vbCrLf & "Router#", Type(t, "sh access-lists"))
            ' Deleting an entry removes it alone and makes no list of a missing number.
            Dim r = f.router(f.devinmap(0).VnetdevID)
            r.DelACLEntry(True, 5, Zenvitra.Router.ipACLdenypermit.permit, "10.1.1.1", "0.0.0.0", True)
            r.DelACLEntry(True, 8, Zenvitra.Router.ipACLdenypermit.permit, "10.1.1.1", "0.0.0.0", True)
            Assert.Equal("sh access-lists" & vbCrLf & "Standard IP access list 5" & vbCrLf & "    20 deny 10.2.0.0, 0.0.255.255" & vbCrLf & vbCrLf & "Router#", Type(t, "sh access-lists"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ModesPasswordsAndConsoleLogin()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 0)
        Try
            Type(t, "en")
            Type(t, "conf t")
            Type(t, "enable secret s3cret")
            Assert.EndsWith("Router(config-line)#", Type(t, "line con 0"))
            Type(t, "password c0n")
            Type(t, "login")
            ' A global command leaves a sub-mode; exit climbs one mode, end (or disable) more.
            Assert.EndsWith(vbCrLf & "R1(config)#", Type(t, "hostname R1"))
            Assert.EndsWith(vbCrLf & "R1(config-router)#", Type(t, "router rip"))
            Assert.EndsWith(vbCrLf & "R1(config)#", Type(t, "exit"))
            Assert.EndsWith(vbCrLf & "R1#", Type(t, "exit"))
            Assert.EndsWith(vbCrLf & "R1>", Type(t, "disable"))

            ' With a secret set, enable asks for it on the next line.
            Assert.Equal("en" & vbCrLf & "Password:" & vbCrLf & "R1>", Type(t, "en"))
            Assert.Equal("wrong" & vbCrLf & "% Bad secrets" & vbCrLf & "R1>", Type(t, "wrong"))
            Type(t, "en")
            Assert.EndsWith(vbCrLf & "R1#", Type(t, "s3cret"))

            ' Leaving ends the session; the next one must give the console password first.
            Assert.EndsWith("Press RETURN to get started." & vbCrLf, Type(t, "exit"))
            Type(t, "")
            Assert.Contains("User Access Verification" & vbCrLf & vbCrLf & "Password:", Type(t, "en"))
            Assert.EndsWith(vbCrLf & "R1>", Type(t, "c0n"))
            Assert.Equal("en" & vbCrLf & "Password:" & vbCrLf & "R1>", Type(t, "en"))
        Finally
            t.Close()
        End Try
    End Sub

End Class
