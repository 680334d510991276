' Builds the router's text output for the interface and controller show commands, and holds its
' loopback, passive-interface, EIGRP and OSPF handling. The show methods add report lines to the
' prefix passed in as shintinfo. They walk the two Fast Ethernet ports reached through Me(i), the
' four serial ports in serport and the loopbackInt list, then send the finished text to TermOutput
' for the given terminal. Most counter and register lines are fixed text; names, states,
' addresses, duplex, speed, encapsulation, keepalive and cable details come from the interface
' objects. Loopback add and delete keep loopbackInt and previousLoopbacks in step. OSPF packets
' enter through ReceiveOSPFpacket, and hello handling ends with a neighbour row added to
' _dtOSPFneighbors.
Imports System.Net


Partial Public Class Router

    ''' <summary>
    ''' Report text is built up in shintinfo, which arrives holding whatever prefix the caller wants
    ''' printed first. With intID left at -1, every interface allowed by type is added and the whole
    ''' report is printed once at the end. With intID set, the first section reached prints its
    ''' single interface and returns at once, so only one interface is ever shown.
    ''' </summary>
    Public Sub ShowInterfaces(ByVal shintinfo As String, ByVal termID As Integer, Optional ByVal intID As Integer = -1, Optional ByVal keyw As String = "", Optional ByVal type As String = "")
        ' Only an empty keyw produces interface details; any other keyword falls to Case Else and
        ' prints the prefix alone.
        Select Case keyw
            Case ""
                ' type "" selects all three sections in order: Fast Ethernet, then serial, then
                ' loopback. "fa", "serial" or "loopback" selects just one.
                If type = "fa" Or type = "" Then
                    Dim i As Integer
                    For i = 0 To 1
                        ' A given intID replaces the loop counter and is used directly as the
                        ' port index into Me(i), so only that port is printed. The block then exits, so a
                        ' call with type "" and intID set never reaches the serial or loopback
                        ' sections.
                        If intID > -1 Then
                            i = intID
                        End If
                        ' A port whose shutdown text is "shutdown" gets the word
                        ' "administratively" before its link state, e.g. "FastEthernet0/0 is
                        ' administratively down" when link prints as down.
                        If Me(i).shutdown = "shutdown" Then
                            shintinfo = shintinfo & Me(i).name & " is administratively " & Me(i).link.ToString
                        Else
                            shintinfo = shintinfo & Me(i).name & " is " & Me(i).link.ToString
                        End If
                        shintinfo = shintinfo & ", line protocol is " & Me(i).line.ToString & vbCrLf
                        shintinfo = shintinfo & "  Hardware is Fast Ethernet, address is " & Me(i).mac & " (bia " & Me(i).mac & ")" & vbCrLf
                        If Me(i).description <> vbNullString Then
                            shintinfo = shintinfo & "  Description " & Me(i).description & vbCrLf
                        End If
                        If Me(i).ip <> vbNullString Then
                            shintinfo = shintinfo & "  Internet address is " & Me(i).ip & "/" & IPaddy.GetPrefix(Me(i).ipmask) & vbCrLf
                        End If
                        shintinfo = shintinfo & "  MTU 1500 bytes, BW 10000 Kbit, DLY 1000 usec," & vbCrLf
                        shintinfo = shintinfo & "    reliability 255/255, txload 1/255, rxload 1/255" & vbCrLf

                        ' The default and auto duplex values print the same "Auto-duplex" text,
                        ' and this line ends with ", " so the speed text below completes it.
                        Select Case Me(i).duplex
                            Case FastEthernetInt.Duplex_enum.[default]
                                shintinfo = shintinfo & "  Auto-duplex, "
                            Case FastEthernetInt.Duplex_enum.auto
                                shintinfo = shintinfo & "  Auto-duplex, "
                            Case FastEthernetInt.Duplex_enum.half
                                shintinfo = shintinfo & "  Half-duplex, "
                            Case FastEthernetInt.Duplex_enum.full
                                shintinfo = shintinfo & "  Full-duplex, "
                        End Select
                        ' Speed is added to the same output line as duplex, e.g. "Half-duplex,
                        ' 100-speed"; default and auto both give "Auto-speed".
                        Select Case Me(i).speed
                            Case FastEthernetInt.Speed_enum.[default]
                                shintinfo = shintinfo & "Auto-speed"
                            Case FastEthernetInt.Speed_enum.auto
                                shintinfo = shintinfo & "Auto-speed"
                            Case FastEthernetInt.Speed_enum.ten
                                shintinfo = shintinfo & "10-speed"
                            Case FastEthernetInt.Speed_enum.hundred
                                shintinfo = shintinfo & "100-speed"
                        End Select
                        ' From here the Fast Ethernet block is fixed text; none of these counters
                        ' change with the port's state.
                        shintinfo = shintinfo & vbCrLf & "  Encapsulation ARPA, loopback not set" & vbCrLf
                        shintinfo = shintinfo & "  ARP type: ARPA, ARP Timeout 04:00:00" & vbCrLf
                        shintinfo = shintinfo & "  Last input 02:29:44, output never, output hang never" & vbCrLf
                        shintinfo = shintinfo & "  Last clearing of ""show interface"" counters never" & vbCrLf
                        shintinfo = shintinfo & "  Input queue: 0/75/0/0 (size/max/drops/flushes); Total output drops: 0" & vbCrLf
                        shintinfo = shintinfo & "  Queueing(strategy) : fifo()" & vbCrLf
                        shintinfo = shintinfo & "  Output queue :0/40 (size/max)" & vbCrLf
                        shintinfo = shintinfo & "  5 minute input rate 0 bits/sec, 0 packets/sec" & vbCrLf
                        shintinfo = shintinfo & "  5 minute output rate 0 bits/sec, 0 packets/sec" & vbCrLf
                        shintinfo = shintinfo & "     269 packets input, 71059 bytes, 0 no buffer" & vbCrLf
                        shintinfo = shintinfo & "     Received 6 broadcasts, 0 runts, 0 giants, 0 throttles" & vbCrLf
                        shintinfo = shintinfo & "     0 input errors, 0 CRC, 0 frame, 0 overrun, 0 ignored" & vbCrLf
                        shintinfo = shintinfo & "     7290 packets output, 429075 bytes, 0 underruns" & vbCrLf
                        shintinfo = shintinfo & "     0 output errors, 0 interface resets" & vbCrLf
                        shintinfo = shintinfo & "     0 output buffer failures, 0 output buffers swapped out" & vbCrLf
                        ' Single-port request: the prefix plus this one block is printed and the
                        ' method returns, skipping the closing TermOutput.
                        If intID > -1 Then TermOutput(vbCrLf & shintinfo, termID, True) : Exit Sub
                    Next
                End If

                ' As with Fast Ethernet, a set intID is used directly as the index into serport,
                ' which is walked over indexes 0 to 3.
                If type = "serial" Or type = "" Then
                    Dim i As Integer
                    For i = 0 To 3
                        If intID > -1 Then
                            i = intID
                        End If
                        If serport(i).shutdown = "shutdown" Then
                            shintinfo = shintinfo & serport(i).name & " is administratively " & serport(i).link.ToString
                        Else
                            shintinfo = shintinfo & serport(i).name & " is " & serport(i).link.ToString
                        End If
                        shintinfo = shintinfo & ", line protocol is " & serport(i).line.ToString & vbCrLf
                        shintinfo = shintinfo & "  Hardware is CD2430 in sync mode" & vbCrLf
                        If serport(i).description <> vbNullString Then
                            shintinfo = shintinfo & "  Description " & serport(i).description & vbCrLf
                        End If
                        If serport(i).ip <> vbNullString Then
                            shintinfo = shintinfo & "  Internet address is " & serport(i).ip & "/" & IPaddy.GetPrefix(serport(i).ipmask) & vbCrLf
                        End If
                        shintinfo = shintinfo & "  MTU 1500 bytes, BW 128 Kbit, DLY 20000 usec," & vbCrLf
                        shintinfo = shintinfo & "    reliability 255/255, txload 1/255, rxload 1/255" & vbCrLf
                        ' Encapsulation prints as the enum member's name through ToString.
                        shintinfo = shintinfo & "  Encapsulation " & serport(i).encapsulation.ToString & ", loopback not set" & vbCrLf
                        ' The keepalive period is shown only when keepalive is on, e.g. "Keepalive
                        ' set (10 sec)" for a period of 10.
                        If serport(i).keepalive = True Then
                            shintinfo = shintinfo & "  Keepalive set (" & serport(i).keepaliveperiod & " sec)" & vbCrLf
                        Else
                            shintinfo = shintinfo & "  Keepalive not set" & vbCrLf
                        End If
                        shintinfo = shintinfo & "  Last input never, output never, output hang never" & vbCrLf
                        shintinfo = shintinfo & "  Last clearing of ""show interface"" counters never" & vbCrLf
                        shintinfo = shintinfo & "  Input queue: 0/75/0/0 (size/max/drops/flushes); Total output drops: 0" & vbCrLf
                        shintinfo = shintinfo & "  Queueing strategy: weighted fair" & vbCrLf
                        shintinfo = shintinfo & "  Output queue: 0/1000/64/0 (size/max total/threshold/drops)" & vbCrLf
                        shintinfo = shintinfo & "    Conversations  0/0/32 (active/max active/max total)" & vbCrLf
                        shintinfo = shintinfo & "    Reserved Conversations 0/0 (allocated/max allocated)" & vbCrLf
                        ' The "Available Bandwidth" line appears only for a port whose connected
                        ' flag is False.
                        If serport(i).connected = False Then
                            shintinfo = shintinfo & "    Available Bandwidth 96 kilobits/sec" & vbCrLf
                        End If
                        shintinfo = shintinfo & "  5 minute input rate 0 bits/sec, 0 packets/sec" & vbCrLf
                        shintinfo = shintinfo & "  5 minute output rate 0 bits/sec, 0 packets/sec" & vbCrLf
                        shintinfo = shintinfo & "    0 packets input, 0 bytes, 0 no buffer" & vbCrLf
                        shintinfo = shintinfo & "    Received 0 broadcasts, 0 runts, 0 giants, 0 throttles" & vbCrLf
                        shintinfo = shintinfo & "    0 input errors, 0 CRC, 0 frame, 0 overrun, 0 ignored, 0 abort" & vbCrLf
                        shintinfo = shintinfo & "    0 packets output, 0 bytes, 0 underruns" & vbCrLf
                        shintinfo = shintinfo & "    0 output errors, 0 collisions, 4 interface resets" & vbCrLf
                        shintinfo = shintinfo & "    0 output buffer failures, 0 output buffers swapped out" & vbCrLf
                        shintinfo = shintinfo & "    0 carrier transitions" & vbCrLf

                        ' The five control-signal states come from two flags. DCD, DSR and CTS all
                        ' follow serport(i).CTS, and DTR and RTS follow serport(i).RTS, so a port
                        ' with CTS True and RTS False shows DCD=up DSR=up DTR=down RTS=down
                        ' CTS=up.
                        Dim cts, rts As String
                        If serport(i).CTS Then cts = "up" Else cts = "down"
                        If serport(i).RTS Then rts = "up" Else rts = "down"

                        shintinfo = shintinfo & "    DCD=" & cts & "  DSR=" & cts & "  DTR=" & rts & "  RTS=" & rts & "  CTS=" & cts & vbCrLf

                        If intID > -1 Then TermOutput(vbCrLf & shintinfo, termID, True) : Exit Sub
                    Next
                End If

                ' Loopbacks are matched by their ID value, not by list position, so intID 5
                ' selects the entry whose ID is 5 wherever it sits in loopbackInt.
                If type = "loopback" Or type = "" Then
                    Dim lb As LoopbackIF
                    For Each lb In loopbackInt
                        ' The empty Then branch skips a loopback that was not asked for. When
                        ' intID matches no loopback, the loop ends without printing, and the
                        ' closing TermOutput prints only what shintinfo already held.
                        If intID > -1 And lb.ID <> intID Then
                        Else
                            If lb.shutdown = "shutdown" Then
                                shintinfo = shintinfo & "Loopback" & lb.ID & " is administratively " & lb.link.ToString
                            Else
                                shintinfo = shintinfo & "Loopback" & lb.ID & " is " & lb.link.ToString
                            End If
                            shintinfo = shintinfo & ", line protocol is " & lb.line.ToString & vbCrLf
                            shintinfo = shintinfo & "  Hardware is Loopback" & vbCrLf
                            If lb.description <> vbNullString Then
                                shintinfo = shintinfo & "  Description " & lb.description & vbCrLf
                            End If
                            If lb.ip <> vbNullString Then
                                shintinfo = shintinfo & "  Internet address is " & lb.ip & "/" & IPaddy.GetPrefix(lb.ipmask) & vbCrLf
                            End If
                            ' Bandwidth is the one loopback figure taken from the object; MTU,
                            ' delay and the counters below are fixed.
                            shintinfo = shintinfo & "  MTU 1514 bytes, BW " & lb.bandwidth & " Kbit, DLY 5000 usec," & vbCrLf
                            shintinfo = shintinfo & "    reliability 255/255, txload 1/255, rxload 1/255" & vbCrLf
                            shintinfo = shintinfo & "  Encapsulation LOOPBACK, loopback not set" & vbCrLf
                            shintinfo = shintinfo & "  Last input never, output never, output hang never" & vbCrLf
                            shintinfo = shintinfo & "  Last clearing of ""show interface"" counters never" & vbCrLf
                            shintinfo = shintinfo & "  Input queue: 0/75/0/0 (size/max/drops/flushes); Total output drops: 0" & vbCrLf
                            shintinfo = shintinfo & "  Queueing strategy: fifo" & vbCrLf
                            shintinfo = shintinfo & "  Output queue: 0/0 (size/max)" & vbCrLf
                            shintinfo = shintinfo & "  5 minute input rate 0 bits/sec, 0 packets/sec" & vbCrLf
                            shintinfo = shintinfo & "  5 minute output rate 0 bits/sec, 0 packets/sec" & vbCrLf
                            shintinfo = shintinfo & "    0 packets input, 0 bytes, 0 no buffer" & vbCrLf
                            shintinfo = shintinfo & "    Received 0 broadcasts, 0 runts, 0 giants, 0 throttles" & vbCrLf
                            shintinfo = shintinfo & "    0 input errors, 0 CRC, 0 frame, 0 overrun, 0 ignored, 0 abort" & vbCrLf
                            shintinfo = shintinfo & "    0 packets output, 0 bytes, 0 underruns" & vbCrLf
                            shintinfo = shintinfo & "    0 output errors, 0 collisions, 4 interface resets" & vbCrLf
                            shintinfo = shintinfo & "    0 output buffer failures, 0 output buffers swapped out" & vbCrLf
                            ' Printing is tied to the matching ID, which keeps an intID that
                            ' matches no entry from returning early.
                            If intID > -1 And lb.ID = intID Then TermOutput(vbCrLf & shintinfo, termID, True) : Exit Sub
                        End If
                    Next
                End If

            ' Unrecognised keywords add nothing, so only the caller's prefix is printed.
            Case Else
        End Select
        ' Reached when all requested interfaces were listed, or when a keyword or unmatched
        ' loopback ID added nothing.
        TermOutput(vbCrLf & shintinfo, termID, True)
    End Sub

    ''' <summary>
    ''' A new loopback is created with the "no shutdown" state and this router's ID, then appended
    ''' to loopbackInt.
    ''' </summary>
    Public Sub AddLoopBackIF(ByVal lbID As Integer)
        Dim l As New LoopbackIF(lbID, "no shutdown", 1, 1, Me.ID)
        loopbackInt.Add(l)
        ' Taking the ID out of previousLoopbacks keeps an interface from being listed both as live
        ' and as previously deleted. TrimExcess then shrinks the list's spare capacity.
        If previousLoopbacks.Contains(lbID) Then previousLoopbacks.Remove(lbID)
        previousLoopbacks.TrimExcess()
    End Sub

    ''' <summary>
    ''' Looks for a loopback with the given ID; an ID that is not present leaves every list
    ''' unchanged and sends no notice.
    ''' </summary>
    Public Sub DelLoopBackIF(ByVal lbID As Integer)
        For Each lb As LoopbackIF In loopbackInt
            If lb.ID = lbID Then
                ' Removing from loopbackInt while enumerating it is only workable because the loop
                ' exits straight after. For a .NET List, continuing the For Each after a change
                ' throws InvalidOperationException.
                loopbackInt.Remove(lb)
                ' Every attached terminal is sent a link state notice in the router log format,
                ' e.g. "%LINK-3-UPDOWN: Interface Loopback2, changed state to administratively
                ' down".
                NotifyTerms("%LINK-3-UPDOWN: Interface Loopback" & lbID & ", changed state to administratively down")
                ' Routes for the deleted interface are refreshed only while IP routing is on.
                If iprouting = True Then
                    UpdateRoutes4LocalInts(lbID, "loopback")
                End If
                ' The deleted ID is recorded in previousLoopbacks; AddLoopBackIF takes it out
                ' again if the same ID is recreated.
                previousLoopbacks.Add(lbID)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' For RIP the port name goes into _ripPassiveIFs once; a name already present is left alone,
    ''' so repeating the command adds no duplicate.
    ''' </summary>
    Public Sub AddPassiveInterface(ByVal portname As String, ByVal mode As String)

        Select Case mode
            Case "rip"
                If _ripPassiveIFs.Contains(portname) Then Exit Sub
                _ripPassiveIFs.Add(portname)
            Case "eigrp"

            Case "ospf"

        End Select

    End Sub

    ''' <summary>
    ''' Removing a RIP passive port that is not in the list does nothing; otherwise the name is
    ''' removed and the list's spare capacity trimmed.
    ''' </summary>
    Public Sub DelPassiveInterface(ByVal portname As String, ByVal mode As String)

        Select Case mode
            Case "rip"
                If Not _ripPassiveIFs.Contains(portname) Then Exit Sub
                _ripPassiveIFs.Remove(portname)
                _ripPassiveIFs.TrimExcess()
            Case "eigrp"

            Case "ospf"

        End Select

    End Sub

    ''' <summary>
    ''' Follows the same pattern as ShowInterfaces: the text accumulates on the shintinfo prefix, an
    ''' intID prints one port and returns, and without one, all ports in the selected sections are
    ''' printed together at the end.
    ''' </summary>
    Public Sub ShowControllers(ByVal shintinfo As String, ByVal termID As Integer, Optional ByVal intID As Integer = -1, Optional ByVal keyw As String = "", Optional ByVal type As String = "")
        Select Case keyw
            Case ""
                ' Any type other than "serial" runs the Fast Ethernet section. This includes "",
                ' "fa" and names such as "loopback", which have no section of their own here.
                If type <> "serial" Then
                    Dim i As Integer
                    For i = 0 To 1
                        If intID > -1 Then
                            i = intID
                        End If
                        ' The printed name is one higher than the index, so index 0 shows as
                        ' "Interface FastEthernet0/1".
                        shintinfo = shintinfo & "Interface FastEthernet0/" & i + 1 & vbCrLf
                        shintinfo = shintinfo & "Hardware is AMD Presidio" & vbCrLf
                        ' The index plus 2 is appended to a fixed address text, e.g. index 1 gives
                        ' "ADDR: 82BFA6A3".
                        shintinfo = shintinfo & "ADDR: 82BFA6A" & i + 2 & ", FASTSEND: 800251C4, MCI_INDEX: 0" & vbCrLf
                        shintinfo = shintinfo & "DIST ROUTE ENABLED: 0" & vbCrLf
                        shintinfo = shintinfo & "Route Cache Flag: 11" & vbCrLf
                        shintinfo = shintinfo & " LADRF=0x0000 0x0100 0x0000 0x0000" & vbCrLf
                        shintinfo = shintinfo & " CSR0  =0x00000004, CSR3  =0x00001044, CSR4  =0x00004915, CSR15 =0x00000000" & vbCrLf
                        shintinfo = shintinfo & " CSR80 =0x0000D900, CSR114=0x00000000, CRDA  =0x03D175A0, CXDA  =0x03D17AE0" & vbCrLf
                        shintinfo = shintinfo & " BCR9 =0x00000000 ("
                        ' Duplex uses the same mapping as ShowInterfaces, with default and auto
                        ' both shown as "Auto-duplex", here inside the BCR9 brackets.
                        Select Case Me(i).duplex
                            Case FastEthernetInt.Duplex_enum.[default]
                                shintinfo = shintinfo & "Auto-duplex"
                            Case FastEthernetInt.Duplex_enum.auto
                                shintinfo = shintinfo & "Auto-duplex"
                            Case FastEthernetInt.Duplex_enum.half
                                shintinfo = shintinfo & "Half-duplex"
                            Case FastEthernetInt.Duplex_enum.full
                                shintinfo = shintinfo & "Full-duplex"
                        End Select
                        shintinfo = shintinfo & ")" & vbCrLf
                        shintinfo = shintinfo & " HW filtering information:" & vbCrLf
                        shintinfo = shintinfo & "  Promiscuous Mode Disabled, PHY Addr Enabled, Broadcast Addr Enabled" & vbCrLf
                        ' The port's MAC is shown in upper case only here; ShowInterfaces prints
                        ' it as stored.
                        shintinfo = shintinfo & "  PHY Addr=" & Me(i).mac.ToUpper & ", Multicast Filter=0x0000 0x0100 0x0000 0x0000" & vbCrLf
                        shintinfo = shintinfo & " amdp2_instance=0x82BFBE38, registers=0x40000000, ib=0x3D17540" & vbCrLf
                        shintinfo = shintinfo & " rx ring entries=32, tx ring entries=64" & vbCrLf
                        shintinfo = shintinfo & " rxring=0x3D175A0, rxr shadow=0x82BFC0AC, rx_head=0, rx_tail=0" & vbCrLf
                        shintinfo = shintinfo & " txring=0x3D177E0, txr shadow=0x82BFC158, tx_head=48, tx_tail=48, tx_count=0" & vbCrLf
                        shintinfo = shintinfo & " Software MAC address filter(hash:length/addr/mask/hits):" & vbCrLf
                        shintinfo = shintinfo & "  0xC0:  0  0100.0ccc.cccc  0000.0000.0000         0" & vbCrLf
                        shintinfo = shintinfo & " spurious_idon=0, throttled=0, enabled=0, disabled=0" & vbCrLf
                        shintinfo = shintinfo & " rx_framing_err=0, rx_overflow_err=0, rx_buffer_err=0" & vbCrLf
                        shintinfo = shintinfo & " rx_bpe_err=0, rx_soft_overflow_err=0, rx_no_enp=0, rx_discard=0" & vbCrLf
                        shintinfo = shintinfo & " tx_one_col_err=0, tx_more_col_err=0, tx_no_enp=0, tx_deferred_err=0" & vbCrLf
                        shintinfo = shintinfo & " tx_underrun_err=0, tx_late_collision_err=0, tx_loss_carrier_err=48" & vbCrLf
                        shintinfo = shintinfo & " tx_exc_collision_err=0, tx_buff_err=0, fatal_tx_err=0" & vbCrLf
                        shintinfo = shintinfo & " hsrp_conf=0, need_af_check=0" & vbCrLf
                        shintinfo = shintinfo & " tx_limited=0(64)" & vbCrLf
                        If intID > -1 Then TermOutput(vbCrLf & shintinfo, termID, True) : Exit Sub
                    Next
                End If

                ' Any type other than "fa" runs the serial section, so type "" lists Fast Ethernet
                ' then serial. A set intID with type "" returns from the Fast Ethernet loop before
                ' reaching this point.
                If type <> "fa" Then
                    Dim i As Integer
                    For i = 0 To 3
                        If intID > -1 Then
                            i = intID
                        End If
                        ' The port index fills both the port and the channel number, e.g. index 2
                        ' gives "Port 2, Controller 0, Channel 2".
                        shintinfo = shintinfo & vbCrLf & "CD2430 Slot 1, Port " & i & ", Controller 0, Channel " & i & ", Revision 19" & vbCrLf
                        shintinfo = shintinfo & "Channel mode is synchronous serial" & vbCrLf
                        shintinfo = shintinfo & "idb 0x82BFE4C" & i & ", buffer size 1524, "

                        ' Cable text is chosen in order: an unconnected port reports "No cable"
                        ' whatever its DCE flag holds. A connected port reports a DCE or DTE cable
                        ' by that flag.
                        If serport(i).connected = False Then
                            shintinfo = shintinfo & "No cable" & vbCrLf
                        ElseIf serport(i).DCE = True Then
                            shintinfo = shintinfo & "V.35 DCE cable" & vbCrLf
                        ElseIf serport(i).DCE = False Then
                            shintinfo = shintinfo & "V.35 DTE cable" & vbCrLf
                        End If

                        shintinfo = shintinfo & vbCrLf
                        shintinfo = shintinfo & "Global registers" & vbCrLf
                        shintinfo = shintinfo & "  rpilr 0x2, rir 0x0, risr 0x0, rfoc 0x0, rdr 0x0" & vbCrLf
                        shintinfo = shintinfo & "  tpilr 0x1, tir 0x0, tisr 0x60, tftc 0x0, tdr 0x0" & vbCrLf
                        shintinfo = shintinfo & "  mpilr 0x3, mir 0x0, misr 0x40" & vbCrLf
                        shintinfo = shintinfo & "  bercnt 0xFF, stk 0x0" & vbCrLf
                        shintinfo = shintinfo & "Per-channel registers for channel " & i & vbCrLf
                        shintinfo = shintinfo & "  Option registers" & vbCrLf
                        shintinfo = shintinfo & "  0x02 0x00 0x42 0x67 0x60 0x00 0x00" & vbCrLf
                        shintinfo = shintinfo & "  Command and status registers" & vbCrLf
                        shintinfo = shintinfo & "  cmr 0xC0, ccr 0x00, csr 0x04, msvr-rts 0x00, msvr-dtr 0x00" & vbCrLf
                        shintinfo = shintinfo & "  Clock option registers" & vbCrLf
                        shintinfo = shintinfo & "  rcor 0x80, rbpr 0x81, tcor 0x00, tbpr 0x81" & vbCrLf
                        shintinfo = shintinfo & "  Interrupt registers" & vbCrLf
                        shintinfo = shintinfo & "  ier 0x00, livr 0x00, licr 0x00" & vbCrLf
                        shintinfo = shintinfo & "  DMA buffer status 0x00" & vbCrLf
                        shintinfo = shintinfo & "  DMA receive registers" & vbCrLf
                        shintinfo = shintinfo & "  arbaddr 0x3D3E724, arbcnt 1548, arbsts 0x1" & vbCrLf
                        shintinfo = shintinfo & "  brbaddr 0x3D3E0A4, brbcnt 1548, brbsts 0x1" & vbCrLf
                        shintinfo = shintinfo & "  rcbaddr 0x0" & vbCrLf
                        shintinfo = shintinfo & "  DMA transmit registers" & vbCrLf
                        shintinfo = shintinfo & "  atbaddr 0x3D52134, atbcnt 24, atbsts 0x0" & vbCrLf
                        shintinfo = shintinfo & "  btbaddr 0x3D51C34, btbcnt 24, btbsts 0x0" & vbCrLf
                        shintinfo = shintinfo & "  tcbaddr 0x3D5214C" & vbCrLf
                        shintinfo = shintinfo & "  Special character registers" & vbCrLf
                        shintinfo = shintinfo & "  schr1 0x00, schr2 0x00, schr3 0x00, schr4 0x00" & vbCrLf
                        shintinfo = shintinfo & "  scrl 0x0, scrh 0x0, lnxt 0x0" & vbCrLf
                        shintinfo = shintinfo & "Driver context information" & vbCrLf
                        shintinfo = shintinfo & "  Context structure 0x82C00E94, Register table 0x40800400" & vbCrLf
                        shintinfo = shintinfo & "  Serial Interface Control 5:1 Register (0x40800802) is 0x80" & vbCrLf
                        shintinfo = shintinfo & "  Adaptor Flags 0x0" & vbCrLf
                        shintinfo = shintinfo & "  Serial Modem Control Register (0x40800804) is 0x14" & vbCrLf
                        shintinfo = shintinfo & "  Receive static buffer 0x82C01F20" & vbCrLf
                        shintinfo = shintinfo & "  Receive particle buffers 0x82C01480, 0x82C01440" & vbCrLf
                        shintinfo = shintinfo & "  Transmit DMA buffers 0x0, 0x0, 0x0, 0x0" & vbCrLf
                        shintinfo = shintinfo & "  Transmit packet with particles 0x0, first word is 0x0" & vbCrLf
                        shintinfo = shintinfo & "  Interrupt rates (per second) transmit 0, receive 0, modem 0" & vbCrLf
                        shintinfo = shintinfo & "  True fast-switched packets    0" & vbCrLf
                        shintinfo = shintinfo & "  Semi fast-switched packets    0" & vbCrLf
                        shintinfo = shintinfo & "  Transmitter hang count        0" & vbCrLf
                        shintinfo = shintinfo & "  Residual indication count     0" & vbCrLf
                        shintinfo = shintinfo & "  Bus error count       0" & vbCrLf
                        shintinfo = shintinfo & "  Aborted short frames count    0" & vbCrLf
                        shintinfo = shintinfo & "  CRC short frames count        0" & vbCrLf
                        shintinfo = shintinfo & "  Tx DMA low threshold count    0" & vbCrLf
                        shintinfo = shintinfo & "Error counters" & vbCrLf
                        shintinfo = shintinfo & "  CTS deassertion failures      0" & vbCrLf
                        shintinfo = shintinfo & "  Nested interrupt errors transmit 0, receive 0, modem 0" & vbCrLf & vbCrLf
                        ' As in the Fast Ethernet loop, a single-port request prints and returns
                        ' here.
                        If intID > -1 Then TermOutput(vbCrLf & shintinfo, termID, True) : Exit Sub
                    Next
                End If
        End Select
        ' Reached after listing every port of the selected sections, or straight away when keyw is
        ' not empty, printing just the prefix.
        TermOutput(vbCrLf & shintinfo, termID, True)
    End Sub

    ''' <summary>
    ''' Returns True when the given text equals one of the router's two Fast Ethernet MACs. If no
    ''' MAC matches, the function reaches its end and returns Boolean's default, False.
    ''' </summary>
    Public Function IsLocalMac(ByVal macaddy As String) As Boolean
        Dim i As Integer = 0
        For i = 0 To 1
            ' Only the two Fast Ethernet MACs are checked, using the = string comparison, so the
            ' text must match exactly what Me(i).mac holds.
            If Me(i).mac = macaddy Then Return True
        Next

        For i = 0 To 3
        Next

    End Function

    Public Sub SendEIGRPHello()
        Dim fp As FramePacket
        fp = New FramePacket(FramePacket.fpTypeEnum.EIGRP)
        fp.EIGRPtype = FramePacket.EIGRPTypeEnum.hello
        fp._DestinationIP = "224.0.0.10"

    End Sub

    Public Sub ReceiveEIGRPHello(ByVal fp As FramePacket)

    End Sub

    ''' <summary>
    ''' Only an empty keyword produces output, the fixed message "% No connections open"; any other
    ''' keyword prints nothing.
    ''' </summary>
    Public Sub ShowIPOSPF(ByVal termID As Integer, Optional ByVal keywords As String = "")
        Dim output As String
        Select Case keywords
            Case ""
                output = ""
                output = "% No connections open"
                TermOutput(vbCrLf & output, termID, False)
        End Select
    End Sub

    ''' <summary>
    ''' Prints the same fixed "% No connections open" message whatever interface name is given.
    ''' </summary>
    Public Sub ShowOSPFNeighbors(ByVal termID As Integer, Optional ByVal IntName As String = "")
        Dim output As String
        output = ""
        output = "% No connections open"
        TermOutput(vbCrLf & output, termID, False)
    End Sub

    ''' <summary>
    ''' Neither the router nor the network argument changes the output; the fixed message is
    ''' printed.
    ''' </summary>
    Public Sub ShowOSPFDatabase(ByVal termID As Integer, Optional ByVal router As String = "", Optional ByVal network As String = "")
        Dim output As String
        output = ""
        output = "% No connections open"
        TermOutput(vbCrLf & output, termID, False)
    End Sub

    ''' <summary>
    ''' The interface name is not used; the fixed message is printed.
    ''' </summary>
    Public Sub ShowOSPFInterface(ByVal termID As Integer, Optional ByVal IntName As String = "")
        Dim output As String
        output = ""
        output = "% No connections open"
        TermOutput(vbCrLf & output, termID, False)
    End Sub

    ''' <summary>
    ''' Prints the fixed "% No connections open" message to the given terminal.
    ''' </summary>
    Public Sub ShowOSPFBorderRouters(ByVal termID As Integer)
        Dim output As String
        output = ""
        output = "% No connections open"
        TermOutput(vbCrLf & output, termID, False)
    End Sub

    ''' <summary>
    ''' Prints the fixed "% No connections open" message to the given terminal.
    ''' </summary>
    Public Sub ShowOSPFVirtualLinks(ByVal termID As Integer)
        Dim output As String
        output = ""
        output = "% No connections open"
        TermOutput(vbCrLf & output, termID, False)
    End Sub

    ''' <summary>
    ''' Builds an OSPF hello that carries this router's OSPFrouterID, the sender's state and the
    ''' router ID it reports having seen. SendPacket then sends it to targetip through outgoingIF.
    ''' </summary>
    Public Sub SendOSPFHello(ByVal targetip As String, ByVal outgoingIF As String, ByVal state As FramePacket.OSPFpacketClass.HelloEnum, Optional ByVal RIDseen As String = "")
        Dim fp As FramePacket
        fp = New FramePacket(FramePacket.fpTypeEnum.OSPF)
        fp.OSPFpacket.OSPFtype = FramePacket.OSPFpacketClass.OSPFTypeEnum.Hello
        fp.OSPFpacket.sourceRID = OSPFrouterID
        fp.OSPFpacket.sourceState = state
        fp.OSPFpacket.HelloRIDSeen = RIDseen
        fp._DestinationIP = targetip
        If fp._DestinationInterface.StartsWith("Ser") Then

        End If
        SendPacket(targetip, fp, outgoingIF)
    End Sub

    Public Sub ReceiveOSPFHello(ByVal sourcefp As FramePacket)
        Dim IsNeighbor As Boolean = False
        IsNeighbor = True
        ' The Else branch below holds the hello state handling; it runs only when IsNeighbor is
        ' False at this test.
        If IsNeighbor = True Then

        Else
            ' The action depends on the neighbour state carried in the received hello.
            Select Case sourcefp.OSPFpacket.sourceState
                Case FramePacket.OSPFpacketClass.HelloEnum.init
                    If sourcefp.OSPFpacket.HelloRIDSeen = Me.OSPFrouterID Then
                        SendOSPFHello(sourcefp._SourceIP, sourcefp._DestinationInterface, FramePacket.OSPFpacketClass.HelloEnum.twoway, "")
                    Else
                        SendOSPFHello("224.0.0.5", sourcefp._DestinationInterface, FramePacket.OSPFpacketClass.HelloEnum.init, "")
                    End If
                Case FramePacket.OSPFpacketClass.HelloEnum.twoway

                Case FramePacket.OSPFpacketClass.HelloEnum.exstart

                Case FramePacket.OSPFpacketClass.HelloEnum.exchange

                Case FramePacket.OSPFpacketClass.HelloEnum.loading

                Case FramePacket.OSPFpacketClass.HelloEnum.attempt

                Case FramePacket.OSPFpacketClass.HelloEnum.full

            End Select
            ' After the state handling, the sender is recorded as a neighbour row.
            AddNeighbor(sourcefp)
        End If
    End Sub

    ''' <summary>
    ''' Creates a row in _dtOSPFneighbors from the hello's source router ID, priority, source IP and
    ''' state, using the arrival interface as the outgoing interface. The row is added without
    ''' checking for an existing entry.
    ''' </summary>
    Public Sub AddNeighbor(ByVal fp As FramePacket)
        Dim nbr As dsTables.dtOSPFneighborsRow
        nbr = _dtOSPFneighbors.NewdtOSPFneighborsRow
        nbr.NeighborID = fp.OSPFpacket.sourceRID
        nbr.Priority = fp.OSPFpacket.sourcePriority
        nbr.IPaddress = fp._SourceIP
        nbr.State = fp.OSPFpacket.sourceState
        nbr.OutgoingIF = fp._DestinationInterface
        ' The dead time follows the usual OSPF defaults: 120 seconds on a Frame Relay serial link
        ' and 40 on other serial and Fast Ethernet links. An interface name with neither prefix
        ' leaves Deadtime unset.
        If fp._DestinationInterface.StartsWith("Ser") Then
            ' The serial port number is read from position 8 of the name, so "Serial0/1" gives
            ' Substring(8) = "1" and index 1 in serport. A name whose text from that position is
            ' not a number makes CInt throw.
            If serport(CInt(fp._DestinationInterface.Substring(8))).encapsulation = SerialInt.Encaps_enum.FrameRelay Then
                nbr.Deadtime = 120
            Else
                nbr.Deadtime = 40
            End If
        ElseIf fp._DestinationInterface.StartsWith("Fa") Then
            nbr.Deadtime = 40
        End If
        _dtOSPFneighbors.Rows.Add(nbr)
    End Sub

    ''' <summary>
    ''' Reports False for every packet; nothing in the packet is examined.
    ''' </summary>
    Public Function OSPFHelloforKnownNeighbor(ByVal fp As FramePacket) As Boolean
        Return False
    End Function

    Public Sub SendOSPFLSA()
        Dim fp As FramePacket
        fp = New FramePacket(FramePacket.fpTypeEnum.OSPF)
        fp._DestinationIP = "224.0.0.5"
    End Sub

    ''' <summary>
    ''' Passes each OSPF packet to a handler chosen by its type. DD packets match an empty branch,
    ''' and a type with no Case is ignored, so both pass through without effect.
    ''' </summary>
    Public Sub ReceiveOSPFpacket(ByVal fp As FramePacket)
        Select Case fp.OSPFpacket.OSPFtype
            Case FramePacket.OSPFpacketClass.OSPFTypeEnum.Hello
                ReceiveOSPFHello(fp)
            Case FramePacket.OSPFpacketClass.OSPFTypeEnum.DD

            Case FramePacket.OSPFpacketClass.OSPFTypeEnum.LSR
                ReceiveOSPFLSR(fp)
            Case FramePacket.OSPFpacketClass.OSPFTypeEnum.LSU
                ReceiveOSPFLSU(fp)
            Case FramePacket.OSPFpacketClass.OSPFTypeEnum.LSAck
                ReceiveOSPFLSAck(fp)
        End Select

    End Sub

    ''' <summary>
    ''' Creates an OSPF packet addressed to the given target IP.
    ''' </summary>
    Public Sub SendOSPFLSR(ByVal targetIP As String)
        Dim fp As FramePacket
        fp = New FramePacket(FramePacket.fpTypeEnum.OSPF)
        fp._DestinationIP = targetIP

    End Sub

End Class
