Partial Public Class Router

    ' ***************************************************************
    ' First many utility functions for packet handling and delivery
    ' ***************************************************************

    Public Sub SendSFrame(ByVal port As String, fp As FramePacket)
        ' Port is the name of the interface, that will be used for searching the other end interface connected
        ' Send the serial frame out on port SerialX
        fp._HTL += 1
        ' The hop counter is raised before the test, so the 15th pass through any router drops the
        ' frame.
        If fp._HTL >= 15 Then
            MsgBox("Loop detected, frame dropped.",
                   MsgBoxStyle.Exclamation, "VNT")
            Exit Sub
        End If

        Dim pint As Integer
        pint = CInt(port.Substring(8))
        ' The frame is stamped and handed to the router at the other end only when the line is
        ' not down.
        If serport(pint).line <> SerialInt.LineUD_enum.down Then
            fp._deviceID = ID
            fp._deviceType = ZenviTraDeviceType.Router
            fp._sourceInterface = port
            fp._DestinationInterface = "Serial1/" & serport(pint).OtherEnd.SerPortID.ToString()
            fp.Sframe = True
            fp.Encapsulation = CType(serport(pint).encapsulation, FramePacket.Encaps_enum)
            fp.EncapsulationFR = CType(serport(pint).encapsulationfr, FramePacket.FRencaps_enum)
            Form1.router(serport(pint).OtherEnd.RouterID).ReceiveSFrame(fp)
        End If
    End Sub

    Public Sub ReceiveSFrame(fp As FramePacket)
        ReceiveFrame(fp)
    End Sub

    Public Sub ProcessFrame(ByVal fp As FramePacket)
        If fp._DestinationInterface.StartsWith("Eth") Then
            MsgBox("Router " & hostname & " received FP with destination IF ETH NIC.", MsgBoxStyle.Exclamation, "Error")
            Exit Sub

        End If

        ' A frame carrying this router's own base MAC is dropped before any dispatch.
        If fp._SourceMAC = basemac Then
            MsgBox(hostname & " received frame with own basemac, dropping frame.",
                   MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If

        ' Frames to the multicast address are handled only when they are CDP. Any other type sent
        ' there is ignored.
        Select Case fp._DestinationMAC
            Case "0100.0ccc.cccc"
                If fp.fpType = FramePacket.fpTypeEnum.CDP Then ' CDP
                    ReceiveCDPads(fp._DestinationInterface, fp)
                End If

            Case "0100.0ccc.cccd"
            Case "0100.0ccc.cccd"
            Case Else
                Dim ind, i As Integer
                ind = -1
                ' Only interfaces 0 and 1 are checked, and only while their line is up. ind stays
                ' -1 when none owns the MAC.
                For i = 0 To 1
                    If Me(i).line = FastEthernetInt.LineUD_enum.up Then
                        If fp._DestinationMAC = Me(i).mac Then
                            ind = i
                        End If
                    End If
                Next i
                ' Broadcast frames are accepted even when no interface matched.
                If ind > -1 Or fp._DestinationMAC = "ffff.ffff.ffff" Then
                    Select Case fp.fpType
                        Case FramePacket.fpTypeEnum.ARP
                            ReceiveArp(fp)
                        Case FramePacket.fpTypeEnum.ARPreply
                            ReceivePacket(fp)
                        Case FramePacket.fpTypeEnum.DTP
                        Case FramePacket.fpTypeEnum.STP
                        Case FramePacket.fpTypeEnum.VTP
                        Case Else
                            ReceivePacket(fp)
                    End Select
                ElseIf fp.Sframe = True Then
                    Select Case fp.fpType
                        Case FramePacket.fpTypeEnum.ARP
                        Case FramePacket.fpTypeEnum.DTP
                        Case FramePacket.fpTypeEnum.STP
                        Case FramePacket.fpTypeEnum.VTP
                        Case Else
                            ReceivePacket(fp)
                    End Select
                End If


            End Select
    End Sub

    ''' <summary>
    ''' An interface name that starts with none of Ser, Fa or Lo is dropped without notice.
    ''' </summary>
    Public Sub ReceivePacket(fp As FramePacket)
        ' This function handles a frame meant to receive by the Router
        ' First find out which interface is receiving the packet
        ' add destinationface SERIAL handling for multi serial interface router
        If fp._DestinationInterface.StartsWith("Ser") Then

            Dim pint As Integer = CInt(fp._DestinationInterface.Substring(8))
            If serport(pint).ipAccessGroups.Count > 0 Then ' At least one serial IF rule is in place, we run the packet through it/them
                For Each obj As SerialInt.AccessGroup In serport(pint).ipAccessGroups
                    If obj.direction = SerialInt.ipACLinout.in Then ' if outgoing ACL, we skip
                        ' VB And binds tighter than Or, so this reads as 1-99 or 1300-1999
                        ' (standard). Extended is 100-199 or 2000-2699. A number outside both
                        ' ranges, such as 2800, is skipped and neither permits nor denies.
                        If obj.Number > 0 And obj.Number < 100 Or
                    obj.Number > 1299 And obj.Number < 2000 Then ' if its a Standard access list
                            ' The first list that denies ends processing and the packet is dropped
                            ' without notice. Every inbound list must permit.
                            If Not ACLSresults(obj.Number, fp._SourceIP) Then Exit Sub 'if not permitted go to next frame
                        ElseIf (obj.Number > 99 And obj.Number < 200) Or
                   (obj.Number > 1999 And obj.Number < 2700) Then ' if its an extended access list
                            If Not ACLXresults(obj.Number, fp) Then Exit Sub 'access not permitted go to next frame.
                        End If
                    Else
                        ' this is an outgoing list, we skip this in ReceivePacket
                    End If
                Next
            End If

            ' Inbound lists run before this test, so they filter transit traffic as well as
            ' packets for the router.
            If (fp._DestinationIP = serport(pint).ip) Or
                (fp._DestinationIP = IPaddy.GetBroadcastAddress(serport(pint).ip,
                                                                serport(pint).ipmask)) Then
                ' This packet is meant for the router
                Select Case fp.fpType
                    Case FramePacket.fpTypeEnum.ICMP
                        ReceiveICMP(fp)
                    Case FramePacket.fpTypeEnum.RIP
                        ReceiveRipAds(fp)
                    Case FramePacket.fpTypeEnum.EIGRP
                    Case FramePacket.fpTypeEnum.OSPF
                    Case FramePacket.fpTypeEnum.HTTP
                        ReceiveHTTP(fp)
                    Case FramePacket.fpTypeEnum.ARP
                    Case FramePacket.fpTypeEnum.ARPreply
                    Case FramePacket.fpTypeEnum.CDP
                    Case FramePacket.fpTypeEnum.DTP
                    Case FramePacket.fpTypeEnum.STP
                    Case FramePacket.fpTypeEnum.VTP
                    Case Else
                    'Not supported yet
                End Select
            Else
                ' Not meant for this router, we route it
                RoutePacket(fp)

            End If

            ' or is it meant for the FastEthernet interface?
        ElseIf fp._DestinationInterface.StartsWith("Fa") Then

            ' "Fa0/1" gives Substring(4) = "1", minus 1 = index 0, and "Fa0/2" gives index 1.
            Dim pint As Integer = CInt(CDbl(fp._DestinationInterface.Substring(4)) - 1)
            If Me(pint).ipAccessGroups.Count > 0 Then ' At least one Eth routing IF rule is in place, we run the packet through it/them
                For Each obj As FastEthernetInt.AccessGroup In Me(pint).ipAccessGroups
                    If obj.direction = FastEthernetInt.ipACLinout.in Then ' if outgoing ACL, we skip
                        If obj.Number > 0 And obj.Number < 100 Or
                    obj.Number > 1299 And obj.Number < 2000 Then ' if its a Standard access list
                            If Not ACLSresults(obj.Number, fp._SourceIP) Then Exit Sub 'if not permitted go to next frame
                        ElseIf (obj.Number > 99 And obj.Number < 200) Or
                   (obj.Number > 1999 And obj.Number < 2700) Then ' if its an extended access list
                            If Not ACLXresults(obj.Number, fp) Then Exit Sub 'access not permitted go to next frame.
                        End If
                    Else
                        ' this is an outgoing list, we skip this in ReceivePacket
                    End If
                Next
            End If

            If (fp._DestinationIP = Me(pint).ip) Or
                (fp._DestinationIP = IPaddy.GetBroadcastAddress(Me(pint).ip, Me(pint).ipmask)) Then
                ' This packet is meant for the router
                Select Case fp.fpType
                    Case FramePacket.fpTypeEnum.ICMP
                        ReceiveICMP(fp)
                    Case FramePacket.fpTypeEnum.RIP
                        ReceiveRipAds(fp)
                    Case FramePacket.fpTypeEnum.EIGRP
                    Case FramePacket.fpTypeEnum.OSPF
                    Case FramePacket.fpTypeEnum.HTTP
                        ReceiveHTTP(fp)
                    Case FramePacket.fpTypeEnum.ARP
                    Case FramePacket.fpTypeEnum.ARPreply
                    Case FramePacket.fpTypeEnum.CDP
                    Case FramePacket.fpTypeEnum.DTP
                    Case FramePacket.fpTypeEnum.STP
                    Case FramePacket.fpTypeEnum.VTP
                    Case Else
                    'Not supported yet
                End Select
            Else
                ' Not meant for this router, we route it
                RoutePacket(fp)

            End If
        ElseIf fp._DestinationInterface.StartsWith("Lo") Then
            ' Loopbacks are matched by exact name and apply no access lists.
            For Each obj As LoopbackIF In loopbackInt
                If obj.name = fp._DestinationInterface Then
                    If (fp._DestinationIP = obj.ip) Or
                        (fp._DestinationIP = IPaddy.GetBroadcastAddress(obj.ip, obj.ipmask)) Then
                        ' This packet is meant for the router
                        Select Case fp.fpType
                            Case FramePacket.fpTypeEnum.ICMP
                                ReceiveICMP(fp)
                            Case FramePacket.fpTypeEnum.RIP
                                ReceiveRipAds(fp)
                            Case FramePacket.fpTypeEnum.EIGRP
                            Case FramePacket.fpTypeEnum.OSPF
                            Case FramePacket.fpTypeEnum.HTTP
                                ReceiveHTTP(fp)
                            Case FramePacket.fpTypeEnum.ARP
                            Case FramePacket.fpTypeEnum.ARPreply
                            Case FramePacket.fpTypeEnum.CDP
                            Case FramePacket.fpTypeEnum.DTP
                            Case FramePacket.fpTypeEnum.STP
                            Case FramePacket.fpTypeEnum.VTP
                            Case Else
                            'Not supported yet
                        End Select
                    Else
                        ' Nothing lies beyond a loopback: routing it again would hand it back
                        ' here, so a packet for another address of its network is dropped.
                    End If
                End If
            Next
        End If

    End Sub

    ' Here is the simplified routing table implementation  
    ' Simple routing: receive and forward packets towards neighbors or default router
    Public Sub RoutePacket(fp As FramePacket) ' Routes fp to targetIP
        ' When no route is found the packet is dropped without notice.
        Dim rmatch As RouteMatch
        rmatch = GetRouteMatch(fp._DestinationIP)
        If rmatch.success Then
            ' we found the route, we send it out the specified interface to its next hop, which on
            ' a connected route is the destination itself
            SendPacket(If(rmatch.nextHop = "", fp._DestinationIP, rmatch.nextHop), fp, rmatch.outgoingIF)
        End If
    End Sub

    ''' <summary>
    ''' With the default empty outgoingIF, no branch matches and nothing is sent.
    ''' </summary>
    Public Sub SendPacket(targetIP As String, fp As FramePacket,
                          Optional outgoingIF As String = "")
        ' Source router sends the packet (doing an ARP request if target's IP'd MAC is unknown
        ' but has a route to that IP)
        'serial
        If outgoingIF.StartsWith("Ser") Then
            Dim pint As Integer = CInt(outgoingIF.Substring(8))

            ' Outbound lists see the packet before the next-hop IP and MACs are rewritten below.
            If serport(pint).ipAccessGroups.Count > 0 Then ' At least one serial IF rule is in place, we run the packet through it/them
                For Each obj As SerialInt.AccessGroup In serport(pint).ipAccessGroups
                    If obj.direction = SerialInt.ipACLinout.out Then ' we process only outgoing ACLs
                        If obj.Number > 0 And obj.Number < 100 Or
                    obj.Number > 1299 And obj.Number < 2000 Then ' if its a Standard access list
                            If Not ACLSresults(obj.Number, fp._SourceIP) Then Exit Sub 'if not permitted go to next frame
                        ElseIf (obj.Number > 99 And obj.Number < 200) Or
                   (obj.Number > 1999 And obj.Number < 2700) Then ' if its an extended access list
                            If Not ACLXresults(obj.Number, fp) Then Exit Sub 'access not permitted go to next frame.
                        End If
                    Else
                        ' this is an incoming list handled in ReceivePacket
                    End If
                Next
            End If
            ' Serial frames carry no source MAC.
            fp._SourceMAC = Nothing
            fp._sourceInterface = outgoingIF 'Source interface the frame will leave
            SendSFrame(outgoingIF, fp)

        ElseIf outgoingIF.StartsWith("Fa") Then
            ' Long names are shortened first, so "FastEthernet0/2" and "Fa0/2" both map to index
            ' 1.
            Dim pint As Integer = CInt(CDbl(outgoingIF.Replace("FastEthernet", "Fa").Substring(4)) - 1)

            If Me(pint).ipAccessGroups.Count > 0 Then ' At least one FastEthernetInt IF rule is in place, we run the packet through it/them
                For Each obj As FastEthernetInt.AccessGroup In Me(pint).ipAccessGroups
                    If obj.direction = FastEthernetInt.ipACLinout.out Then ' we process only outgoing ACLs
                        If obj.Number > 0 And obj.Number < 100 Or
                    obj.Number > 1299 And obj.Number < 2000 Then ' if its a Standard access list
                            If Not ACLSresults(obj.Number, fp._SourceIP) Then Exit Sub 'if not permitted go to next frame
                        ElseIf (obj.Number > 99 And obj.Number < 200) Or
                   (obj.Number > 1999 And obj.Number < 2700) Then ' if its an extended access list
                            If Not ACLXresults(obj.Number, fp) Then Exit Sub 'access not permitted go to next frame.
                        End If
                    Else
                        'we ignore incoming lists, they are run during ReceivePacket
                    End If
                Next
            End If
            fp._SourceMAC = Me(CInt(CDbl(outgoingIF.Replace("FastEthernet", "Fa").Substring(4)) - 1)).mac
            ' targetIP is the next hop, whose MAC the frame is sent to; the packet keeps its
            ' destination IP. When the next hop is this interface's own address, the frame is
            ' handed straight back to ReceivePacket, as arriving on this interface. Execution
            ' continues past this block, so it also reaches the send below.
            If targetIP = Me(CInt(CDbl(outgoingIF.Replace("FastEthernet", "Fa").Substring(4)) - 1)).ip Then
                ' if destination ip is the same as the outgoing interface ip
                ' We quickly receive it back to the sending interface with the correct mac address
                fp._DestinationMAC = Me(CInt(CDbl(outgoingIF.Replace("FastEthernet", "Fa").Substring(4)) - 1)).mac
                fp._DestinationInterface = outgoingIF.Replace("FastEthernet", "Fa")
                ReceivePacket(fp)
            End If
            ' The broadcast MAC skips the ARP lookup.
            If fp._DestinationMAC = "ffff.ffff.ffff" Then
                ' broadcast packets need no lookup of the destination mac

            Else

                If Not InArpCache(targetIP) Then
                    ' we dont know the next hop's MAC, we send an ARP request for it
                    SendArpRequest(targetIP, outgoingIF.Replace("FastEthernet", "Fa"))
                End If
                ' next hop MAC should be known by now, we set it
                fp._DestinationMAC = IP2MAC(targetIP, False)

            End If


            SendFrame(outgoingIF.Replace("FastEthernet", "Fa"), fp, False)
        ElseIf outgoingIF.StartsWith("Lo") Then
            ' The frame is delivered back to ReceivePacket once, for the first loopback with that
            ' name, as arriving on that loopback. An unknown name drops it.
            For Each obj As LoopbackIF In loopbackInt
                If obj.name = outgoingIF Then
                    fp._DestinationInterface = outgoingIF
                    ReceivePacket(fp)
                    Exit For
                End If
            Next

        End If
    End Sub

    Public Function GetRouteMatch(targetIP As String) As RouteMatch
        Dim rm = New RouteMatch
        rm.nrOfMatches = 0
        rm.success = False
        ' An address that does not survive IPaddy.parse unchanged is reported as no route.
        If (IPaddy.parse(targetIP) <> targetIP) Then
            ' if the address is not correctly formatted we return not found route here
            Return rm
        End If
        ' An empty table returns success = False with nrOfMatches = 0.
        If _dtRoute.Count > 0 Then
            Dim drow As DataRow
            For Each drow In _dtRoute
                If IPaddy.InSameSubnet(targetIP,
                                       IPaddy.GetMask(CInt(drow("Mask"))),
                                       CStr(drow("Network")), False) Then
                    rm.outgoingIF = CStr(drow("OutgoingIntf"))
                    rm.nextHop = CStr(drow("Nexthop"))
                    rm.routeType = CStr(drow("Type"))
                    rm.distance = CStr(drow("AdmDistance"))
                    rm.metric = CStr(drow("Metric"))
                    rm.success = True
                    rm.nrOfMatches += 1
                End If
            Next
            ' A static route typed before its next hop was reachable holds no interface; it
            ' leaves through the interface of the route that reaches the next hop now.
            If rm.success And rm.outgoingIF = "" Then
                For Each drow In _dtRoute
                    If CStr(drow("OutgoingIntf")) <> "" AndAlso IPaddy.InSameSubnet(rm.nextHop, IPaddy.GetMask(CInt(drow("Mask"))), CStr(drow("Network")), False) Then rm.outgoingIF = CStr(drow("OutgoingIntf"))
                Next
            End If
        End If
        Return rm
    End Function

    Public Sub ReceiveICMP(fp As FramePacket)
        ' 0 marks an echo request and 1 a reply. These are the simulator's own codes, not ICMP
        ' type numbers.
        If fp._ICMPtype = 0 Then
            ' if it is an ICMP echo, we answer with an ICMP reply
            Dim replyFP As New FramePacket(FramePacket.fpTypeEnum.ICMP)
            replyFP._ICMPtype = 1
            replyFP._SourceIP = fp._DestinationIP
            replyFP._DestinationIP = fp._SourceIP
            ' The reply leaves the way any packet to that address does: by the routing table,
            ' through the outbound lists, to the next hop's MAC or out of a serial interface.
            RoutePacket(replyFP)
        ElseIf fp._ICMPtype = 1 Then
            Try
                ' Replies older than 940 on the Age counter are discarded.
                If fp.Age > 940 Then
                    Exit Sub
                End If

                ' if it is an ICMP reply, we pass it to the timer for analisys
                ' If we are lucky, this ICMP reply will arrive before the timeout value expires
                receivedIcmpReply = New FramePacket(FramePacket.fpTypeEnum.ICMP)
                ' Only the latest reply is held, and a later one overwrites it before the timer
                ' reads it.
                receivedIcmpReply = fp
            Catch ex As Exception
                MsgBox("_icmpTimer = " & _icmpTimer.Tag, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

End Class
