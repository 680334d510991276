' Produces the router's terminal views of routes, protocols, CDP and debug state, runs the timed
' reload script and the ping sequence, and learns addresses from ARP. ReceiveFrame ages each
' incoming frame and queues it in FrameBucket, and the traffic timer then processes one queued
' frame per tick. A ping runs from PingSub through GetRouteMatch and SendICMP into _icmpTimer
' ticks, which share _SentICMPecho, receivedIcmpReply, _EchoTime and PingingTermID, and it ends in
' ShowPingResults. The reload output is a script keyed on ReloadTimer.Tag, and the terminal stays
' busy from reload2 until the last stage releases it. ReceiveArp fills arptable, which InArpCache,
' IP2MAC and the local-port lookups work alongside.
Partial Public Class Router

    'debug variables

#Region "Network commands"

    ''' <summary>
    ''' Builds the whole view in one string and writes it with a single TermOutput, so the terminal
    ''' gets it in one piece. An empty protocol prints the legend and every row of _dtRoute. "rip",
    ''' "static" and "connected" keep only rows whose Type is R, S or C. "summary" prints only a
    ''' header line.
    ''' </summary>
    Public Sub ShowIProute(ByVal termID As Integer, Optional ByVal network As String = "", Optional ByVal mask As String = "", Optional ByVal protocol As String = "")
        Dim output As String = vbCrLf
        Select Case protocol

            Case ""
                output &= "Codes: I - IGRP derived, R - RIP derived, O - OSPF derived," & vbCrLf
                output &= "       C - connected, S - static, E - EGP derived, B - BGP derived," & vbCrLf
                output &= "       * - candidate default route, IA - OSPF inter area route," & vbCrLf
                output &= "       i - IS-IS derived, U - per-user static route, o - on-demand routing," & vbCrLf
                output &= "       D - EIGRP, EX - EIGRP external, E1 - OSPF external type 1 route," & vbCrLf
                output &= "       E2 - OSPF external type 2 route, N1 - OSPF NSSA external type 1 route, " & vbCrLf
                output &= "       N2 - OSPF NSSA external type 2 route" & vbCrLf & vbCrLf
                output &= "Gateway of last resort is not set" & vbCrLf & vbCrLf
                For Each route As DataRow In _dtRoute
                    If route.Item("Mask") > IPaddy.GetClass(route.Item("Network").ToString).Replace("A", "8").Replace("B", "16").Replace("C", "24") Then
                        output &= "     " & IPaddy.GetMajorNet(route.Item("Network").ToString) & "/" & route.Item("Mask").ToString & " is subnetted, X subnets" & vbCrLf
                    End If
                    ' Pads the type code to five characters so the network column lines up, e.g.
                    ' "C" becomes "C" followed by four spaces.
                    output &= route.Item("Type").ToString.PadRight(5, " ")
                    output &= route.Item("Network").ToString
                    output &= "/" & route.Item("Mask").ToString & " "
                    ' Connected routes have no next hop, so they print "is directly connected"
                    ' instead of the [distance/metric] via nexthop, updated part.
                    If route.Item("Type") = "C" Then
                        output &= "is directly connected, "
                    Else
                        output &= "[" & route.Item("AdmDistance").ToString
                        output &= "/" & route.Item("Metric").ToString & "] via "
                        output &= route.Item("Nexthop").ToString & ", "
                        output &= route.Item("Updated").ToString & ", "
                    End If
                    output &= route.Item("OutgoingIntf").ToString & vbCrLf
                Next
            Case "rip"
                ' If no row has Type R, the output stays as the single leading newline.
                If _dtRoute.Rows.Count > 0 Then
                    For Each route As DataRow In _dtRoute
                        If route.Item("Type").ToString <> "R" Then Continue For
                        output &= route.Item("Type").ToString.PadRight(5, " ")
                        output &= route.Item("Network").ToString
                        output &= "/" & route.Item("Mask").ToString & " "
                        If route.Item("Type") = "C" Then
                            output &= "is directly connected, "
                        Else
                            output &= "[" & route.Item("AdmDistance").ToString
                            output &= "/" & route.Item("Metric").ToString & "] via "
                            output &= route.Item("Nexthop").ToString & ", "
                            output &= route.Item("Updated").ToString & ", "
                        End If
                        output &= route.Item("OutgoingIntf").ToString & vbCrLf
                    Next
                End If
            ' No text is added for "ospf" or "eigrp", so only the leading blank line is written.
            Case "ospf"

            Case "eigrp"
            Case "static"
                If _dtRoute.Rows.Count > 0 Then
                    For Each route As DataRow In _dtRoute
                        If route.Item("Type").ToString <> "S" Then Continue For
                        output &= route.Item("Type").ToString.PadRight(5, " ")
                        output &= route.Item("Network").ToString
                        output &= "/" & route.Item("Mask").ToString & " "
                        If route.Item("Type") = "C" Then
                            output &= "is directly connected, "
                        Else
                            output &= "[" & route.Item("AdmDistance").ToString
                            output &= "/" & route.Item("Metric").ToString & "] via "
                            output &= route.Item("Nexthop").ToString & ", "
                            output &= route.Item("Updated").ToString & ", "
                        End If
                        output &= route.Item("OutgoingIntf").ToString & vbCrLf
                    Next
                End If
            ' Unlike the full view, this case prints no type column, and it shows the distance,
            ' metric and next-hop fields even for connected rows.
            Case "connected"
                If _dtRoute.Rows.Count > 0 Then
                    For Each route As DataRow In _dtRoute
                        If route.Item("Type").ToString <> "C" Then Continue For
                        output &= route.Item("Network").ToString
                        output &= "/" & route.Item("Mask").ToString & " "
                        output &= "[" & route.Item("AdmDistance").ToString
                        output &= "/" & route.Item("Metric").ToString & "] via "
                        output &= route.Item("Nexthop").ToString & ", "
                        output &= route.Item("Updated").ToString & ", "
                        output &= route.Item("OutgoingIntf").ToString & vbCrLf
                    Next
                End If
            Case "summary"
                output &= "Route Source    Networks    Subnets     Overhead    Memory (bytes)" & vbCrLf
        End Select
        TermOutput(output, termID, False)
    End Sub

    ''' <summary>
    ''' Each protocol block is printed only when its router flag is set. An empty protocol argument
    ''' selects all of them, so the output can be just a blank line when no protocol is enabled.
    ''' </summary>
    Public Sub ShowIPprotocols(ByVal termID As Integer, Optional ByVal protocol As String = "")
        Dim output As String = vbCrLf
        Dim net As String
        If protocol = "" Or protocol = "rip" Then
            If routerrip Then
                output &= "Routing Protocol is ""rip""" & vbCrLf
                ' The time to the next update is riptimer_update less _ripUpdSubTimer; for
                ' example, 30 and 12 show "next due in 18 seconds".
                output &= "  Sending updates every " & riptimer_update & " seconds, next due in " & riptimer_update - _ripUpdSubTimer & " seconds" & vbCrLf
                output &= "  Invalid after " & riptimer_invalid & " seconds, hold down " & riptimer_holddown & ", flushed after " & riptimer_flush & vbCrLf
                output &= "  Outgoing update filter list for all interfaces is not set" & vbCrLf
                output &= "  Incoming update filter list for all interfaces is not set" & vbCrLf
                output &= "  Redistributing: rip" & vbCrLf
                ' One ripversion value is shown for both sending and receiving.
                output &= "  Default version control: send version " & ripversion & ", receive version " & ripversion & vbCrLf
                output &= "  Interface        Send  Recv   Key-chain" & vbCrLf
                output &= "  Routing for Networks:" & vbCrLf

                ' Each entry in _ripnetworks becomes one line, indented four spaces.
                For Each net In _ripnetworks
                    output &= "    " & net & vbCrLf
                Next

                output &= "  Routing Information Sources:" & vbCrLf
                output &= "    Gateway         Distance      Last Update" & vbCrLf
                output &= "  Distance: (default is 120)" & vbCrLf
            End If
        End If
        If protocol = "" Or protocol = "eigrp" Then
            If routereigrp Then

            End If
        End If
        If protocol = "" Or protocol = "ospf" Then
            If routerOSPF Then

            End If
        End If
        TermOutput(output, termID, False)
    End Sub

    ''' <summary>
    ''' Only the two keywords listed set a flag. Any other keyword changes nothing and gives no
    ''' message.
    ''' </summary>
    Public Sub Debugcmd(ByVal keyw As String, ByVal turnOn As Boolean)
        Select Case keyw
            Case "cdp packets"
                _cdpDebugPackets = turnOn
            Case "arp"
                _arpDebugPackets = turnOn
        End Select
    End Sub

    Public Sub ShowDebugging(ByVal termID As Integer)
        Dim output As String = vbCrLf

        TermOutput(output & "blabla is on", termID, False)
    End Sub

#Region "CDP"
    ''' <summary>
    ''' Sets the CDP sent and received packet counters back to zero without writing anything to the
    ''' terminal.
    ''' </summary>
    Private Sub ClearCDPcounters(ByVal termID)
        cdppacketsoutput = 0
        cdppacketsinput = 0
    End Sub

    ''' <summary>
    ''' Collects one deletion line per neighbour before the table is cleared, because the rows are
    ''' gone afterwards. An empty table produces no output at all.
    ''' </summary>
    Private Sub ClearCDPtable(ByVal termID)
        Dim cdpclImpact As String
        If _dtCDP.Rows.Count > 0 Then
            cdpclImpact = ""
            For Each thisrow As DataRow In _dtCDP
                cdpclImpact &= vbCrLf & "CDP-AD: Deleted table entry for " & thisrow.Item("DeviceID") & ", interface " & thisrow.Item("LocalInt") & vbCrLf
            Next
            ' Clear removes the rows, and AcceptChanges leaves the table with no pending changes.
            _dtCDP.Clear()
            _dtCDP.AcceptChanges()
            TermOutput(cdpclImpact, termID, False)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Frames are only queued here. The traffic timer processes them later, one per tick, in
    ''' arrival order.
    ''' </summary>
    Public Sub ReceiveFrame(ByVal fp As FramePacket)
        _framesReceived += 1
        ' ARP replies gain 32 in Age and all other frames gain 2. _icmpTimer_Tick records an echo
        ' reply's Age as its round-trip time in ms.
        If fp.fpType = FramePacket.fpTypeEnum.ARPreply Then
            fp.Age += 32
        Else
            fp.Age += 2
        End If
        Dim frame As New FramePacket
        frame = fp
        fp = Nothing
        FrameBucket.Add(frame)
    End Sub
    Private Sub _trafficTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _trafficTimer.Tick
        ' Re-entrancy guard: a tick that arrives while an earlier tick is still inside
        ' ProcessFrame returns at once instead of processing a second frame.
        If _processingFrame Then Exit Sub
        _processingFrame = True
        If FrameBucket.Count > 0 Then
            ' The oldest frame is processed first and only then removed, so index 0 still refers
            ' to it. At the 40 ms interval set in reload, at most 25 frames are handled per
            ' second.
            ProcessFrame(FrameBucket(0))
            FrameBucket.RemoveAt(0)
        End If
        _processingFrame = False
    End Sub

    ''' <summary>
    ''' Replaces the running state with the startup one and restarts traffic without printing
    ''' anything. EraseRun comes first so that CopyStartRun starts from an empty running state.
    ''' </summary>
    Public Sub reload()
        EraseRun()
        CopyStartRun()
        _trafficTimer.Enabled = True
        _trafficTimer.Interval = 40
        _booted = True
    End Sub
    ''' <summary>
    ''' Stores the terminal and prompt sign in fields that ReloadTimer_Tick reads on each tick. The
    ''' terminal stays busy until the last stage releases it.
    ''' </summary>
    Public Sub reload2(ByVal PSign As String, ByVal termID As Integer)
        ReloadTermID = termID
        ReloadPSign = PSign
        Form1.terminal(ReloadTermID).busy = True
        TermOutput(vbCrLf & vbCrLf, termID, False)
        ReloadTimer.Enabled = True
    End Sub
    Private Sub ReloadTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadTimer.Tick
        Dim sleep As Integer
        Dim stext As String
        Dim info As String
        ' Tag counts the ticks, and each value runs one stage of the boot text. The Interval set
        ' inside a stage decides the pause before the next stage, e.g. 2.5 s after stage 2.
        ReloadTimer.Tag += 1
        ReloadTimer.Interval = 1000
        Select Case ReloadTimer.Tag
            Case 1
                TermOutput("System Bootstrap, Version 11.3(2)XA4, RELEASE SOFTWARE (fc1)" & vbCrLf, ReloadTermID, False)
                TermOutput("Copyright (c) 1999 by cisco Systems, Inc." & vbCrLf & "TAC:Home:SW:IOS:Specials for info" & vbCrLf, ReloadTermID, False)
                TermOutput("C2600 platform with 65536 Kbytes of main memory" & vbCrLf, ReloadTermID, False)
            Case 2
                TermOutput("Copyright (c) 1999 by cisco Systems, Inc." & vbCrLf & vbCrLf, ReloadTermID, False)
                ReloadTimer.Interval = 2500
            Case 3
                TermOutput("program load complete, entry point: 0x80008000, size: 0xf4b1f4" & vbCrLf & vbCrLf, ReloadTermID, False)
                ReloadTimer.Interval = 1000
            Case 4
                TermOutput("Self decompressing the image : #", ReloadTermID, False)
                ' These Sleep calls block inside the tick. The first row of 100 marks takes about
                ' 3 s, the second about 2.5 s, and the third appears at once.
                For sleep = 1 To 100
                    TermOutput("#", ReloadTermID, False)
                    Threading.Thread.Sleep(30)
                Next
                TermOutput(vbCrLf, ReloadTermID, False)
                For sleep = 1 To 100
                    TermOutput("#", ReloadTermID, False)
                    Threading.Thread.Sleep(25)
                Next
                For sleep = 1 To 100
                    TermOutput("#", ReloadTermID, False)
                Next
                TermOutput(vbCrLf & vbCrLf, ReloadTermID, False)
                ReloadTimer.Interval = 1000
            Case 5
                TermOutput("Smart Init is enabled" & vbCrLf & "smart init is sizing iomem" & vbCrLf & "  ID            MEMORY_REQ                 TYPE" & vbCrLf & "000091          0X0008B800 C2600 single Ethernet" & vbCrLf & "000024          0X00019A40 Four port Async/Sync" & vbCrLf & "                0X00098670 public buffer pools" & vbCrLf & "                0X00211000 public particle pools" & vbCrLf & "TOTAL:          0X0034E8B0" & vbCrLf & vbCrLf, ReloadTermID, False)
            ' Stage 6 prints nothing, so it only adds one more pause of one second.
            Case 6

            Case 7
                TermOutput("cisco 2621XM (MPC860) processor (revision 0x203) with 61440K/4096K bytes of memory." & vbCrLf & "Processor board ID JAD04510J11 (1619293026)" & vbCrLf & "M860 processor: part number 0, mask 49" & vbCrLf & "Bridging software." & vbCrLf & "X.25 software, Version 3.0.0." & vbCrLf & "2 FastEthernet/IEEE 802.3 interface(s)" & vbCrLf & "4 Low-speed serial(sync/async) network interface(s)" & vbCrLf & "32K bytes of non-volatile configuration memory." & vbCrLf & "16384K bytes of processor board System flash (Read/Write)" & vbCrLf, ReloadTermID, False)
                ReloadTimer.Interval = 2000
            Case 8
                info = "ZalbeRex.net Virtual Network Trainer (VNT)" & vbCrLf & "Simulating IOS (tm) C2600 Software (C2600-IK9O3S3-M), Version 12.3(19), RELEASE SOFTWARE (fc2)" & vbCrLf & "Copyright (c) 2006 ZalbeRex.net" & vbCrLf & "Compiled Wed 27-Jul-06 06:51 by daltetia" & vbCrLf & vbCrLf
                info &= "ZalbeRex.Net is not sponsored by, endorsed by or affiliated with Cisco Systems, Inc. Cisco(c), Cisco Systems(c), Catalyst(tm), CCDA(tm), CCNA(tm), CCDP(tm), CCNP(tm), CCIE(tm), CCSI(tm); the Cisco Systems logo and the CCIE logo are trademarks or registered trademarks of Cisco Systems, Inc. in the United States and other countries." & vbCrLf
                TermOutput(info & vbCrLf, ReloadTermID, False)
                ReloadTimer.Interval = 2000
            Case 9
                TermOutput(vbCrLf & "         --- System Configuration Dialog ---" & vbCrLf, ReloadTermID, False)
                ReloadTimer.Interval = 1000
            Case 10
                stext = vbCrLf & "% Please answer 'yes' or 'no'. Would you like to enter the initial configuration dialog? [yes/no]no" & vbCrLf
                TermOutput(stext & vbCrLf, ReloadTermID, False)
            Case 11
                stext = vbCrLf & "Router con0 is now available" & vbCrLf & vbCrLf & vbCrLf & vbCrLf
                stext &= vbCrLf & "Press RETURN to get started." & vbCrLf
                TermOutput(stext, ReloadTermID, False)
                ' Resets the timer so the next reload2 starts again at stage 1 with a one-second
                ' first interval.
                ReloadTimer.Enabled = False
                ReloadTimer.Interval = 1000
                ReloadTimer.Tag = 0
                ' Releases the terminal and starts its session before ReloadTermID is cleared
                ' below, because these lines still need that ID.
                Form1.terminal(ReloadTermID).busy = False
                Form1.terminal(ReloadTermID).SessionStart = True
                ReloadPSign = ""
                TermOutput("        " & vbCrLf, ReloadTermID, False)
                ReloadTermID = -1
                ' The restart messages go to terminals through NotifyTerms rather than only to the
                ' terminal that asked for the reload.
                NotifyTerms("%SYS-5-RESTART: System restarted --")
                NotifyTerms("%SNMP-5-COLDSTART: SNMP agent on host Router is undergoing a cold start")
        End Select
    End Sub
    ''' <summary>
    ''' Leaving a mode forgets the interface, line or routing protocol chosen for it.
    ''' </summary>
    Public Sub ExitConfigMode(ByVal prompt As String)
        ' The prompt must match the current hostname plus the mode suffix. Leaving global config
        ' or VLAN mode, or giving a prompt not listed here, resets nothing.
        Select Case prompt
            Case hostname & "(config)#"
            Case hostname & "(config-if)#"
                intFA = -1
                intSER = -1
                intLoop = -1
            Case hostname & "(config-subif)#"
                intSubFA = -1
            Case hostname & "(config-router)#"
                routerType = ""
            Case hostname & "(config-line)#"
                lineType = ""
            Case hostname & "(config-vlan)#"
        End Select
    End Sub

    ''' <summary>
    ''' Sets the prompt sign of terminal ID for mode. The VLAN modes are the switch's, so the
    ''' router refuses them and returns False.
    ''' </summary>
    Public Function ChangeCLIMode(ByVal mode As CLImodeEnum, Optional ByVal ID As Integer = -1) As Boolean
        Dim sign As String
        Select Case mode
            Case CLImodeEnum.user
                sign = ">"
            Case CLImodeEnum.privileged
                sign = "#"
            Case CLImodeEnum.globalconfig
                sign = "(config)#"
            Case CLImodeEnum.interfaceconfig
                sign = "(config-if)#"
            Case CLImodeEnum.subinterfaceconfig
                sign = "(config-subif)#"
            Case CLImodeEnum.lineconfig
                sign = "(config-line)#"
            ' For any mode not listed, the terminal's prompt sign is left as it was.
            Case Else
                Return False
        End Select
        Form1.terminal(ID).promptsign = sign
        Return True
    End Function

    '-----------ICMP----------------------------------

    ''' <summary>
    ''' Pings target out of the interface that the routing table gives for it; the source address
    ''' is that interface's. Without a route the echoes are not sent and all five time out.
    ''' </summary>
    Private Sub PingSub(ByVal target As String, ByVal termID As Integer)
        Dim rmatch As RouteMatch
        Dim sourceIP As String = ""
        ' The target is accepted only when IPaddy.parse returns exactly the same text. Otherwise
        ' an error is printed and nothing is sent.
        If target <> IPaddy.parse(target) Then
            TermOutput(vbCrLf & "% Unrecognized host or address, or protocol not running." & vbCrLf, termID, False)
            Exit Sub
        End If
        rmatch = GetRouteMatch(target)
        ' Routes name interfaces in long form, e.g. "FastEthernet0/1", but getLocalPortIP matches
        ' the short "Fa0/1". Without a route, sourceIP stays empty.
        If rmatch.success Then sourceIP = getLocalPortIP(rmatch.outgoingIF.Replace("FastEthernet", "Fa"))
        TermOutput(vbCrLf & "Type escape sequence to abort." & vbCrLf & "Sending 5, 100-byte ICMP Echos to " & target & ", timeout is 2 seconds:" & vbCrLf, termID, False)
        ' The router's own addresses and 127.x answer at once, without frames.
        If target = sourceIP Or target.StartsWith("127.") Then
            For x As Integer = 0 To 4
                TermOutput("!", termID, False)
            Next
            TermOutput(vbCrLf & "Success rate is 100 percent (5/5), round-trip min/avg/max = 1/1/1 ms", termID, False)
            Exit Sub
        End If
        ' The echo is sent even when sourceIP is empty because no route was found.
        SendICMP(target, sourceIP, termID)
    End Sub
    ''' <summary>
    ''' As on the switch: each tick reports the echo sent on the previous tick and sends the next
    ''' one, a copy of _SentICMPecho, the way RoutePacket sends any packet; after the fifth the
    ''' results follow.
    ''' </summary>
    Private Sub _icmpTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _icmpTimer.Tick
        _icmpTimer.Enabled = False
        ' A Tag above 0 means an echo went out on the previous tick, so its result is printed now.
        ' On the very first tick, the interval is set to 1500 ms, which gives each later echo 1.5
        ' s to be answered.
        If _icmpTimer.Tag > 0 Then
            If receivedIcmpReply Is Nothing Then
                TermOutput(".", PingingTermID, False)
            Else
                TermOutput("!", PingingTermID, False)
                _EchoTime.Add(receivedIcmpReply.Age)
                ' Clears the stored reply so it cannot be counted again for the next echo.
                receivedIcmpReply = Nothing
                _nrOfcEchosRCV += 1
            End If
        Else
            _icmpTimer.Interval = 1500
        End If

        ' With _nrOfEchos at 5, the ticks with Tag 0 to 4 each send an echo, and the sixth tick,
        ' with Tag 5, reports the last echo and then shows the results.
        If _icmpTimer.Tag < _nrOfEchos Then
            RoutePacket(_SentICMPecho.Clone(FramePacket.fpTypeEnum.ICMP))
            _icmpTimer.Tag += 1
            _icmpTimer.Enabled = True
        Else
            ' Resets the shared ping state so the next ping starts from Tag 0, five echoes, no
            ' replies and no terminal.
            _icmpTimer.Tag = 0
            ShowPingResults(_SentICMPecho._DestinationIP, _nrOfEchos, _nrOfcEchosRCV, _EchoTime, PingingTermID)
            Form1.terminal(PingingTermID).busy = False
            Form1.terminal(PingingTermID).Newline()
            _nrOfEchos = 5
            _nrOfcEchosRCV = 0
            PingingTermID = -1
        End If
    End Sub
    Private Sub ShowPingResults(ByVal target As String, ByVal nrOfEchosSND As Integer, ByVal nrOfEchosRCV As Integer, ByVal echoTimes As Collection, ByVal termid As Integer)
        ' The result depends on whether any echo time was recorded. The tick handler adds to
        ' _EchoTime and increments _nrOfcEchosRCV together, so the two agree.
        If echoTimes.Count > 0 Then
            ' CInt rounds the rate, e.g. 3 of 5 gives 60 and 2 of 3 gives 66.67, shown as 67.
            TermOutput(vbCrLf & "Success rate is " & CInt(nrOfEchosRCV / nrOfEchosSND * 100) & " percent (" & nrOfEchosRCV & "/" & nrOfEchosSND & "), round-trip min/avg/max = ", termid, False)
            Dim total As Integer
            ' The minimum starts at 1500 so that the first age read replaces it.
            Dim minimum As Integer = 1500
            Dim maximum As Integer = 0
            Dim age As Integer
            ' Collection indexes start at 1, so the loop runs from 1 to Count.
            For x As Integer = 1 To echoTimes.Count
                ' An age of 0 stands for "<1 ms" and counts as 2, as on the switch.
                If echoTimes(x) = 0 Then age = 2 Else age = CInt(echoTimes(x))
                total += age
                If age < minimum Then minimum = age
                If age > maximum Then maximum = age
            Next
            ' The average is rounded by CInt. For example, ages 0, 4 and 4 count as 2, 4 and 4,
            ' giving a total of 10 and an average of 3, shown as "2/3/4 ms".
            TermOutput(minimum & "/" & CInt(total / echoTimes.Count) & "/" & maximum & " ms", termid, False)
        Else
            TermOutput(vbCrLf & "Success rate is 0 percent (0/" & nrOfEchosSND & ")", termid, False)
        End If
        ' Clears the caller's collection, which is _EchoTime, so the next ping starts with no
        ' times.
        echoTimes.Clear()
    End Sub
    Private Sub SendICMP(ByVal targetIP As String, ByVal sourceIP As String, ByVal termID As Integer)
        Dim icmpPacket As New FramePacket(FramePacket.fpTypeEnum.ICMP)
        icmpPacket._ICMPtype = 0 'Echo request
        icmpPacket._SourceIP = sourceIP
        icmpPacket._DestinationIP = targetIP
        ' Kept as the template for the whole ping. Each tick routes a Clone of it, so this object
        ' itself is never sent.
        _SentICMPecho = icmpPacket
        ' Drops any reply left over from an earlier ping before the timer starts.
        receivedIcmpReply = Nothing
        PingingTermID = termID
        ' The terminal stays busy until _icmpTimer_Tick has shown the results.
        Form1.terminal(termID).busy = True
        ' Tag starts at 0 so the first tick sends the first echo without reporting a result.
        _icmpTimer.Tag = 0
        _icmpTimer.Enabled = True
    End Sub

    Public Sub Delete()
        Finalize()
    End Sub
    ''' <summary>
    ''' Scans arptable row by row and returns True at the first row whose IP equals targetip. An
    ''' empty table gives False.
    ''' </summary>
    Private Function InArpCache(ByVal targetip As String) As Boolean
        Dim row As DataRow
        If arptable.Rows.Count > 0 Then
            For Each row In arptable
                If row("IP") = targetip Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the MAC of the first matching row, or its Interface when returnPort is True. When
    ''' there is no entry it returns "", so callers cannot tell a missing entry from an empty value.
    ''' </summary>
    Private Function IP2MAC(ByVal targetip As String, Optional ByVal returnPort As Boolean = False) As String
        Dim row As DataRow
        If arptable.Rows.Count > 0 Then
            For Each row In arptable
                If row("IP") = targetip Then
                    If returnPort Then
                        Return row.Item("Interface")
                    Else
                        Return row.Item("MAC")
                    End If
                End If
            Next
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Sends a broadcast request out of outgoingIF. The frame's source is basemac, while the ARP
    ''' sender fields carry the port's own MAC and IP. For a non-Fa port, getLocalPortMAC gives "".
    ''' </summary>
    Private Sub SendArpRequest(ByVal targetIP As String, ByVal outgoingIF As String)
        Dim fp As New FramePacket(FramePacket.fpTypeEnum.ARP)
        fp._ARPtype = FramePacket.arpTypeEnum.Request
        ' The target MAC is left empty because it is the unknown being asked for.
        fp._SourceMAC = basemac
        fp._DestinationMAC = "ffff.ffff.ffff"
        fp._ARPsourceMAC = getLocalPortMAC(outgoingIF)
        fp._ARPsourceIP = getLocalPortIP(outgoingIF)

        fp._ARPtargetMAC = ""
        fp._ARPtargetIP = targetIP

        SendFrame(outgoingIF, fp, False)

    End Sub
    ''' <summary>
    ''' Serial ports are matched by full name among four entries, FastEthernet ports by short "Fa"
    ''' name among two entries reached through Me(index), and loopbacks by name. Any other name, or
    ''' a name that does not match, gives "".
    ''' </summary>
    Public Function getLocalPortIP(ByVal localIF As String) As String
        If localIF.StartsWith("Ser") Then
            For index = 0 To 3
                If localIF = serport(index).name Then Return serport(index).ip
            Next
        ElseIf localIF.StartsWith("Fa") Then
            For index = 0 To 1
                If localIF = Me(index).name.Replace("FastEthernet", "Fa") Then Return Me(index).ip
            Next
        ElseIf localIF.StartsWith("Lo") Then
            For Each lpInterface As LoopbackIF In loopbackInt
                If localIF = lpInterface.name Then Return lpInterface.ip
            Next
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Only FastEthernet ports return a MAC. Every other name, or an Fa name that matches no port,
    ''' returns "".
    ''' </summary>
    Public Function getLocalPortMAC(ByVal localIF As String) As String
        'serial ports don't have a mac address
        If localIF.StartsWith("Fa") Then
            For index = 0 To 1
                If localIF = Me(index).name.Replace("FastEthernet", "Fa") Then Return Me(index).mac
            Next
        Else
            Return ""
        End If
        Return ""
    End Function
    ''' <summary>
    ''' The port is found from the receiving interface name: the text after its fourth character,
    ''' less one, is used as the index into Me(...). For example, "Fa0/1" gives "1", so index 0.
    ''' </summary>
    Public Sub ReceiveArp(ByVal fp As FramePacket)
        If fp._ARPtype = FramePacket.arpTypeEnum.Request Then
            If fp._DestinationMAC = "ffff.ffff.ffff" Then
                ' A request is answered only if it asks for the IP of the port it arrived on.
                ' Requests for other addresses are ignored.
                If fp._ARPtargetIP = Me(fp._DestinationInterface.Substring(4) - 1).ip Then
                    ' When the sender claims this port's own IP, no entry is learned, but a reply
                    ' is still sent below.
                    If fp._ARPsourceIP <> Me(fp._DestinationInterface.Substring(4) - 1).ip Then
                        Dim arpRow As DataRow
                        ' Removes at most one old row that matches the sender's IP or MAC. Exit
                        ' For stops the loop after the first match.
                        If arptable.Count > 0 Then
                            For Each arpRow In arptable
                                If arpRow("IP") = fp._ARPsourceIP Or arpRow("MAC") = fp._ARPsourceMAC Then
                                    arpRow.Delete()
                                    Exit For
                                End If
                            Next
                        End If
                        ' Delete only marks the row. AcceptChanges removes it before the fresh
                        ' entry with Age 0 is added, so the sender ends up with a single current
                        ' row.
                        arptable.AcceptChanges()

                        Me._dtARProw = arptable.NewdtArpRow
                        _dtARProw.IP = fp._ARPsourceIP
                        _dtARProw.MAC = fp._ARPsourceMAC
                        _dtARProw.Age = 0
                        _dtARProw._Interface = fp._DestinationInterface
                        arptable.AdddtArpRow(_dtARProw)
                        arptable.AcceptChanges()
                    End If
                    ' The reply is unicast back to the requester's MAC out of the same interface,
                    ' carrying this port's MAC and IP as the answer.
                    Dim fp2 As New FramePacket(FramePacket.fpTypeEnum.ARP)
                    fp2._ARPtype = FramePacket.arpTypeEnum.Reply

                    fp2._SourceMAC = Me(CInt(fp._DestinationInterface.Substring(4) - 1)).mac
                    fp2._DestinationMAC = fp._ARPsourceMAC
                    fp2._ARPsourceMAC = Me(CInt(fp._DestinationInterface.Substring(4) - 1)).mac
                    fp2._ARPsourceIP = Me(CInt(fp._DestinationInterface.Substring(4) - 1)).ip
                    fp2._ARPtargetMAC = fp._ARPsourceMAC
                    fp2._ARPtargetIP = fp._ARPsourceIP

                    SendFrame(fp._DestinationInterface, fp2, False)
                End If
            End If
        ElseIf fp._ARPtype = FramePacket.arpTypeEnum.Reply Then
            'check to see if the arp reply is meant for this device
            If fp._DestinationMAC = Me(fp._DestinationInterface.Substring(4) - 1).mac Then
                ' The reply must target this port's IP and MAC and must come from a different IP
                ' and MAC, so the port's own addresses are never learned.
                If fp._ARPtargetIP = Me(fp._DestinationInterface.Substring(4) - 1).ip And fp._ARPtargetMAC = Me(fp._DestinationInterface.Substring(4) - 1).mac _
                    AndAlso fp._ARPsourceMAC <> Me(fp._DestinationInterface.Substring(4) - 1).mac _
                    AndAlso fp._ARPsourceIP <> Me(fp._DestinationInterface.Substring(4) - 1).ip Then

                    Dim arpRow As DataRow
                    If arptable.Count > 0 Then
                        ' Unlike the request branch, this loop marks every row that matches the
                        ' sender's IP or MAC, and AcceptChanges then removes them all before the
                        ' new row is added.
                        For Each arpRow In arptable
                            If arpRow("IP") = fp._ARPsourceIP Or arpRow("MAC") = fp._ARPsourceMAC Then
                                arpRow.Delete()
                            End If
                        Next
                    End If
                    arptable.AcceptChanges()

                    Me._dtARProw = arptable.NewdtArpRow
                    _dtARProw.IP = fp._ARPsourceIP
                    _dtARProw.MAC = fp._ARPsourceMAC
                    _dtARProw.Age = 0
                    _dtARProw._Interface = fp._DestinationInterface
                    arptable.AdddtArpRow(_dtARProw)
                    arptable.AcceptChanges()

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes every _dtARP row whose Age is 260 or less and keeps rows with a higher Age. An empty
    ''' table is left untouched.
    ''' </summary>
    Private Sub ClearARP()
        Dim row As DataRow
        If _dtARP.Rows.Count > 0 Then
            For Each row In _dtARP
                If row("Age") <= 260 Then row.Delete()
            Next
            _dtARP.AcceptChanges()
        End If
    End Sub
#End Region
End Class
