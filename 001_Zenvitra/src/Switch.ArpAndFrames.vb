' Simulates a switch's ARP cache, VLAN interface addresses, CDP neighbour exchange and frame
' forwarding between devices on the map. ARP, CDP and other senders pass frames to SendFrame,
' which finds the cable in Form1.connDS.Connections, applies hop, VLAN and STP checks, and calls
' the far PC, router or switch directly. A far switch takes the frame through ReceiveFrame, which
' only queues a copy in FrameBucket. ARP and CDP tables are updated by deleting matching rows,
' committing with AcceptChanges, then adding a fresh row. activeVSI, set by vsiChanged, selects
' the IP the switch answers for and advertises, and a port name such as Fa0/3 maps to port index 2
' by taking the text after its fourth character minus one.
Partial Public Class Switch

    '*****************************
    '**SWITCH CORE SWITCH SECTION*
    '*****************************



#Region "ARP"
    ''' <summary>
    ''' Returns True on the first row whose IP matches; when rows exist but none matches, control
    ''' reaches End Function and VB returns the Boolean default, False.
    ''' </summary>
    Private Function InArpCache(ByVal targetip As String) As Boolean
        If arptable.Count > 0 Then
            For Each row In arptable
                If row.Item("IP") = targetip Then
                    Return True
                End If
            Next
        Else
            Return False
        End If
    End Function

    '''<summary>
    ''' given a IP, returns the MAC maps to. dtARProw contains IPaddress and MACaddress
    ''' not-Permanent marked as Age = 0-120*60 (Double)
    '''</summary>
    '''<remarks>
    ''' if the IP has no current MAC entry (in the cache), return ""
    ''' Permanent entries ARE stored as static () entries.  {Interfaces have an ID of 5000}
    '''</remarks>
    Private Function IP2MAC(ByVal targetip As String, Optional ByVal returnPort As Boolean = False) As String
        If arptable.Count > 0 Then
            For Each row In arptable
                If row.Item("IP") = targetip Then
                    ' Only the first row with a matching IP is used; with returnPort set, the
                    ' Interface column is returned instead of the MAC, e.g. Fa0/2 for a learned
                    ' host or VlanN for the switch's own address.
                    If returnPort = False Then
                        Return row.Item("MAC")
                    Else
                        Return row.Item("Interface")
                    End If
                End If
            Next
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Builds a broadcast ARP request for targetIP from the active VSI's address, with basemac as
    ''' sender and an empty target MAC for the replier to fill.
    ''' </summary>
    Private Sub SendArpRequest(ByVal targetIP As String)
        Dim afp As New FramePacket(FramePacket.fpTypeEnum.ARP)
        afp._ARPtype = FramePacket.arpTypeEnum.Request
        afp._SourceMAC = basemac
        afp._DestinationMAC = "ffff.ffff.ffff"
        afp._ARPsourceMAC = basemac
        afp._ARPsourceIP = vsi(activeVSI).ip
        afp._ARPtargetMAC = ""
        afp._ARPtargetIP = targetIP
        ' An empty port with broadcast True means no ingress port is skipped, and since the source
        ' MAC is basemac the flood reaches only access ports in the active VSI's VLAN, plus
        ' trunks.
        SendFrame("", afp, True)
    End Sub

    ''' <summary>
    ''' Answers only for the active VSI: requests must be broadcast and ask for its IP, and replies
    ''' must be addressed to basemac in both the frame and the ARP body; both paths learn the sender
    ''' into arptable.
    ''' </summary>
    Public Sub ReceiveArp(ByVal fp As FramePacket)
        If fp._ARPtype = FramePacket.arpTypeEnum.Request Then
            'ignore arps that are from myself
            If fp._DestinationMAC = "ffff.ffff.ffff" Then
                If fp._ARPtargetIP = vsi(activeVSI).ip Then
                    'learn arp mac address
                    If fp._ARPsourceIP <> vsi(activeVSI).ip Then
                        ' Rows sharing the sender's IP or its MAC are removed first, so the cache
                        ' keeps one row per IP and per MAC; a host whose IP changed loses its old
                        ' row.
                        If arptable.Count > 0 Then
                            For Each row In arptable
                                If row.Item("IP") = fp._ARPsourceIP Or row.Item("MAC") = fp._ARPsourceMAC Then
                                    row.Delete()
                                End If
                            Next
                        End If

                        ' Committing here removes the deleted rows from the table before the new
                        ' row is added.
                        arptable.AcceptChanges()
                        _dtARProw = arptable.NewdtArpRow
                        _dtARProw.IP = fp._ARPsourceIP
                        _dtARProw.MAC = fp._ARPsourceMAC
                        ' Age 0 falls in the 0 to 260 range that ClearARP deletes and ShowArp
                        ' prints as a number, unlike the 5000 given to VLAN interface rows.
                        _dtARProw.Age = 0
                        ' _DestinationInterface is the local port the request arrived on, stamped
                        ' by the sender's SendFrame, so IP2MAC with returnPort yields the port for
                        ' reaching this host.
                        _dtARProw._Interface = fp._DestinationInterface
                        arptable.AdddtArpRow(_dtARProw)
                        arptable.AcceptChanges()
                    End If


                    ' The reply goes out whenever the request targets our IP, even when the
                    ' learning step above was skipped.
                    Dim arp As New FramePacket(FramePacket.fpTypeEnum.ARP)
                    arp._ARPtype = FramePacket.arpTypeEnum.Reply
                    arp._SourceMAC = basemac
                    arp._DestinationMAC = fp._ARPsourceMAC
                    arp._ARPsourceMAC = basemac
                    arp._ARPsourceIP = vsi(Me.activeVSI).ip
                    arp._ARPtargetMAC = fp._ARPsourceMAC
                    arp._ARPtargetIP = fp._ARPsourceIP
                    ' A unicast send: SendFrame finds the cable on the arrival port and delivers
                    ' straight to the far device.
                    SendFrame(fp._DestinationInterface, arp, False) 'send arp reply out port
                End If
            End If

        ElseIf fp._ARPtype = FramePacket.arpTypeEnum.Reply Then
            If fp._DestinationMAC = basemac Then
                If fp._ARPtargetIP = vsi(activeVSI).ip And fp._ARPtargetMAC = basemac Then
                    ' Replies carrying our own MAC or our own IP as sender are ignored, so the
                    ' switch never caches itself as a neighbour.
                    If fp._ARPsourceMAC <> basemac Then
                        If fp._ARPsourceIP <> vsi(activeVSI).ip Then
                            ' Same replace-by-IP-or-MAC update as for requests, so a repeated
                            ' reply refreshes the entry instead of adding a second row.
                            If arptable.Count > 0 Then
                                For Each row In arptable
                                    If row.Item("IP") = fp._ARPsourceIP Or row.Item("MAC") = fp._ARPsourceMAC Then
                                        row.Delete()
                                    End If
                                Next
                            End If
                            arptable.AcceptChanges()
                            _dtARProw = arptable.NewdtArpRow
                            _dtARProw.IP = fp._ARPsourceIP
                            _dtARProw.MAC = fp._ARPsourceMAC
                            _dtARProw.Age = 0
                            _dtARProw._Interface = fp._DestinationInterface
                            arptable.AdddtArpRow(_dtARProw)
                            arptable.AcceptChanges()
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rows aged 0 to 260 are deleted while rows above 260, such as the Age 5000 VLAN rows from
    ''' vsiChanged, survive; deletions are committed once after the loop.
    ''' </summary>
    Private Sub ClearARP()
        If _dtARP.Count > 0 Then
            For Each row In _dtARP
                If row.Item("Age") <= 260 Then
                    row.Delete()
                End If
            Next
            _dtARP.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Prints the cache to terminal termID in fixed columns; an empty table prints nothing.
    ''' </summary>
    Private Sub ShowArp(ByVal termID As String)
        Dim arpstring As String
        If _dtARP.Count > 0 Then
            arpstring = "Protocol  Address          Age (min)  Hardware Addr   Type   Interface" & ControlChars.NewLine
            For Each row In _dtARP
                arpstring += "Internet  "
                arpstring += row.Item("IP").ToString.PadRight(17, CChar(" "))
                ' Ages above 260 show as "-"; others are right-aligned in 9 columns then padded to
                ' 11, e.g. age 3 becomes eight spaces, "3", two spaces.
                If row.Item("Age") > 260 Then
                    arpstring += ("-").ToString.PadLeft(9, CChar(" ")).PadRight(11, CChar(" "))
                Else
                    arpstring += row.Item("Age").ToString.PadLeft(9, CChar(" ")).PadRight(11, CChar(" "))
                End If
                arpstring += row.Item("MAC").ToString.PadRight(16, CChar(" "))
                arpstring += "ARPA   "
                ' Port names are expanded, e.g. Fa0/2 shows as FastEthernet0/2, while VlanN names
                ' are unchanged.
                arpstring += row.Item("Interface").ToString.Replace("Fa", "FastEthernet") & ControlChars.NewLine
            Next
            TermOutput(ControlChars.NewLine & arpstring, termID, False)
        End If
    End Sub

#End Region

#Region "T1-VMI specific code"
    ''' <summary>
    ''' Acts only for the configured HTTP port and when an httpserver object exists; the response
    ''' frame swaps the request's source and destination IPs and carries the switch's base MAC.
    ''' </summary>
    Public Sub ReceiveHTTP(ByVal fp As FramePacket)
        If Me.httpport = fp._Port And Not Me.httpserver Is Nothing Then
            Dim afp As New FramePacket(FramePacket.fpTypeEnum.HTTP)
            afp._DestinationIP = fp._SourceIP
            afp._SourceIP = fp._DestinationIP
            afp._SourceMAC = Me.basemac
            afp.HTTPtype = 1
        End If

    End Sub

#End Region

#Region "VSI"


    ''' <summary>
    ''' Keeps one ARP row per VLAN interface in step with its state, then recomputes activeVSI: up
    ''' replaces any VlanN row with a fresh one holding the VSI's IP and basemac, down removes it.
    ''' </summary>
    Public Sub vsiChanged(ByVal vsiID As Integer, ByVal status As SwitchPort.LineUD_enum)
        'remove device entry and arp cache
        If status = SwitchPort.LineUD_enum.up Then
            'add port to arp cache
            arptable.AcceptChanges()
            For Each row In arptable
                ' Exit For stops at the first match, which suffices while each VlanN has at most
                ' one row, as the add below keeps.
                If row._Interface = "Vlan" & vsiID Then
                    row.Delete()
                    Exit For
                End If
            Next

            arptable.AcceptChanges()
            ' The vsi array is searched by ID over indexes 0 to 14; if no VSI has this ID, no row
            ' is added.
            For i = 0 To 14
                If vsi(i).ID = vsiID Then
                    arptable.AcceptChanges()
                    _dtARProw = arptable.NewdtArpRow
                    _dtARProw.IP = vsi(i).ip
                    _dtARProw.MAC = Me.basemac
                    ' 5000 is above the 260 cut-off, so ClearARP keeps this row and ShowArp shows
                    ' its age as "-".
                    _dtARProw.Age = 5000
                    _dtARProw._Interface = "Vlan" & vsiID
                    Me.arptable.AdddtArpRow(_dtARProw)
                    Me.arptable.AcceptChanges()
                    Exit For
                End If
            Next

        Else
            'remove invalid entries
            arptable.AcceptChanges()
            For Each row In arptable
                If row._Interface = "Vlan" & vsiID Then
                    row.Delete()
                    Exit For
                End If
            Next
            arptable.AcceptChanges()
        End If


        'figure out which VSI is turned ON - vSwitch
        For i = 0 To 14
            ' The first VSI index whose line is up becomes activeVSI, e.g. with indexes 1 and 3 up
            ' it is 1; if none is up, activeVSI keeps its old value.
            If vsi(i).line = Zenvitra.VSI.LineUD_enum.up Then
                Me.activeVSI = i
                Exit For
            End If
        Next
    End Sub

#End Region

#Region "CDP"
    ''' <summary>
    ''' Sends one CDP advertisement per port, out that port only, for each of the twelve ports whose
    ''' CDP is enabled and whose line is up.
    ''' </summary>
    Private Sub SendCDPads()
        For i = 0 To 11
            If Me(i).cdpenable = True And Me(i).line = SwitchPort.LineUD_enum.up Then
                Dim cdp As New FramePacket(FramePacket.fpTypeEnum.CDP)
                cdp._SourceHost = Me.hostname
                ' The source IP is filled only when an active VSI exists and its IP equals what
                ' IPaddy.parse returns for it; otherwise it is set empty or left unset.
                If activeVSI > -1 Then
                    If vsi(activeVSI).ip = IPaddy.parse(vsi(activeVSI).ip) Then
                        cdp._SourceIP = vsi(activeVSI).ip
                    Else
                        cdp._SourceIP = ""
                    End If
                End If
                cdp.CDPversion = _versiontxt
                cdp.CDPcapability = "S I"
                cdp.CDPplatform = Me.platform
                cdp.CDPduplex = Me(i).duplex.ToString
                cdp.CDPholdtime = Me.cdpholdtime
                ' 0100.0ccc.cccc is the CDP multicast address, which SendFrame's unicast path lets
                ' out even on ports STP is not forwarding.
                cdp._DestinationMAC = "0100.0ccc.cccc"
                cdp._SourceMAC = Me.basemac

                ' Index i names port Fa0/(i+1), e.g. i = 0 sends on Fa0/1; the name travels in the
                ' frame so the neighbour can record it as PortID.
                cdp.sourceInterface = "Fa0/" & i + 1
                SendFrame("Fa0/" & i + 1, cdp, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores or refreshes the neighbour entry, counts the packet, then checks duplex; any
    ''' exception ends in a message box naming this switch.
    ''' </summary>
    Public Sub ReceiveCDPads(ByVal localint As String, ByVal fp As FramePacket)
        Dim cdpvlan As Integer
        Try
            'CDP-HoldTime Implementation
            cdpentryexists = False
            ' One row is kept per neighbour device and local interface: an existing row is removed
            ' and replaced, refreshing holdtime and the other fields, and cdpentryexists records
            ' the refresh for the debug messages.
            If _dtCDP.Rows.Count > 0 Then
                For Each row In _dtCDP
                    If row.Item("DeviceID") = fp._SourceHost And row.Item("LocalInt") = fp._DestinationInterface Then
                        cdpentryexists = True
                        row.Delete()
                        Exit For
                    End If
                Next
                _dtCDP.AcceptChanges()
            End If
            _dtCDProw = _dtCDP.NewdtCDPRow
            _dtCDProw.DeviceID = fp._SourceHost
            _dtCDProw.LocalInt = fp._DestinationInterface
            _dtCDProw.Holdtime = CStr(fp.CDPholdtime)
            _dtCDProw.Capability = fp.CDPcapability
            _dtCDProw.Platform = fp.CDPplatform
            _dtCDProw.PortID = fp._sourceInterface
            _dtCDProw.IPaddress = fp._SourceIP
            _dtCDProw.Version = fp.CDPversion
            _dtCDProw.Duplex = fp.CDPduplex
            _dtCDP.AdddtCDPRow(_dtCDProw)
            _dtCDP.AcceptChanges()
            Me.cdppacketsinput = Me.cdppacketsinput + 1

            If _cdpDebugPackets = True Then
                If cdpentryexists = True Then
                    NotifyTerms("CDP-PA: Packet received from " & fp._SourceHost & " on interface" & fp._DestinationInterface)
                    NotifyTerms("**Entry found in cache**")
                Else
                    NotifyTerms("CDP-PA: Packet received from " & fp._SourceHost & " on interface" & fp._DestinationInterface)
                    NotifyTerms("**Entry NOT found in cache**")
                End If
            End If

            '**CDP-4-DUPLEX_MISMATCH: duplex mismatch discovered on FastEthernet0/2 (not half), with neighbor FastEthernet0/2 (full).
            cdpvlan = CInt(fp._DestinationInterface.Remove(0, 4) - 1)
            ' cdpvlan holds a port index, not a VLAN: "Fa0/3".Remove(0, 4) is "3", minus one gives
            ' 2. The message shows "default" duplex as "full" on both sides.
            If fp.CDPduplex <> Me(CInt(fp._DestinationInterface.Remove(0, 4) - 1)).duplex.ToString Then
                Me.NotifyTerms("%CDP-4-DUPLEX_MISMATCH: duplex mismatch discovered on " & fp._DestinationInterface.Replace("Fa", "FastEthernet") & " (not " & Me(cdpvlan).duplex.ToString.Replace("default", "full") & "), with " & fp._SourceHost & " " & fp._sourceInterface.Replace("Fa", "FastEthernet") & " (" & fp.CDPduplex.Replace("default", "full") & ").")
            End If
        Catch ex As Exception
            MsgBox("Problem receiving CDP ads on " & Me.hostname)
        End Try
    End Sub

#End Region

#Region "FRAME TX/RX"
    '**For use by clients (Virtual Pcs, possibly cloud devices)
    '**Make entry into the incoming frame queue of Switching

    Public Sub SendFrame(ByVal port As String, ByVal fp As FramePacket, ByVal broadcast As Boolean)
        Dim destID, iconIDa As Integer
        Dim portA, portB As String
        ' This switch's map icon ID, the key for finding its cables in the connection rows.
        iconIDa = Form1.getIconinMapID(Me.ID, 1)

        ' _HTL rises by one on every SendFrame the frame passes through, across devices; reaching
        ' 18 drops it, so a frame starting at 0 is sent at most 17 times.
        fp._HTL += 1

        If fp._HTL >= 18 Then
            MsgBox("Broadcast loop detected, frame dropped.", MsgBoxStyle.Exclamation, "VNT")
            Exit Sub
        End If

        If Not broadcast Then
            For Each row In Form1.connDS.Connections
                ' A row matches when either end is this switch on port; destID and portB become
                ' the other end's icon and port, and other rows are skipped.
                If row.Item("iconIDa") = iconIDa And row.Item("portA") = port Then
                    destID = row.Item("iconIDb")
                    portB = row.Item("portB")
                ElseIf row.Item("iconIDb") = iconIDa And row.Item("portB") = port Then
                    destID = row.Item("iconIDa")
                    portB = row.Item("portA")
                Else
                    Continue For
                End If

                'Autoloopback to CDP from self
                If fp.fpType = FramePacket.fpTypeEnum.ICMP Then
                    If fp._SourceMAC = basemac Then
                        ' ICMP from the switch itself may leave only on a port in the active VSI's
                        ' VLAN; port "Fa0/5" gives index 4.
                        If Me.port(port.Substring(4) - 1).vlan <> vsi(activeVSI).ID Then Exit Sub
                    End If
                End If

                ' A down cable drops the frame outright rather than trying another row.
                If row.Item("Status") <> "up" Then
                    Exit Sub
                Else
                    fp._deviceID = ID
                    fp._deviceType = 1 'switch is 1, PC is 2
                    fp._sourceInterface = port  'port of deviceID that we are sending from 'Fa0/1
                    fp._DestinationInterface = portB  '       portB is port of the dest device

                    'Sanity Check for VLANs
                    If Me.port(port.Substring(4) - 1).trunkstatus = "trunking" Then
                        'trunk to access port
                        fp.VlanTag = Me.port(port.Substring(4) - 1).vlan
                    ElseIf fp.VlanTag = 0 Or fp.VlanTag = Nothing Then
                        'access to ?
                        fp.VlanTag = 0
                    Else
                        'access to access
                        If Me.port(port.Substring(4) - 1).vlan <> fp.VlanTag Then Exit Sub
                    End If

                    'Drop CDP,STP, if the port is not FWD
                    If fp._DestinationMAC = "0100.0ccc.cccc" Or fp._DestinationMAC = "0180.c200.0000" Or fp._DestinationMAC = "0100.0ccc.cccd" Then
                    ElseIf VlanSTP(Me(port.Substring(4) - 1).vlan).stpPorts(port.Substring(4) - 1).Status <> STP.STPStatus_enum.forwarding Then
                        ' The three control multicasts tested above skip the STP test; any other
                        ' frame is dropped unless the egress port forwards in its VLAN's STP
                        ' instance, though STP frames pass regardless.
                        If fp.fpType <> FramePacket.fpTypeEnum.STP Then Exit Sub
                    End If

                    ' A PC (type 2), router (0) or switch (1) at the far end receives the frame.
                    If Form1.devinmap(destID).Type = 2 Then
                        'new method
                        Form1.pc(Form1.devinmap(destID).VnetdevID).ReceiveFPacket(fp)

                    ElseIf Form1.devinmap(destID).Type = 0 Then
                        ' Delivery is a direct call on the far device, chosen by its type in
                        ' Form1.devinmap: 2 PC, 0 router, 1 switch.
                        Form1.router(Form1.devinmap(destID).VnetdevID).ReceiveFrame(fp)
                    ElseIf Form1.devinmap(destID).Type = 1 Then
                        Form1.switch(Form1.devinmap(destID).VnetdevID).ReceiveFrame(fp)
                    End If
                    ' Only the first matching up connection is used; if no row matches, nothing is
                    ' sent.
                    Exit Sub
                End If
            Next row
        Else
            ' Flood to each of the twelve ports except the ingress port; an empty port means the
            ' frame starts here and no port is skipped.
            For i = 0 To 11
                    If port <> "" Then
                        If i = port.Substring(4) - 1 Then Continue For
                    End If
                    ' Ports with a down link, or whose name is the FastEthernet form of the
                    ' ingress port, are skipped.
                    If Me.port(i).link = SwitchPort.LinkUD_enum.up And Me.port(i).name <> port.ToString.Replace("Fa", "FastEthernet") Then
                        If Me.port(i).trunkstatus = "not-trunking" Then
                            ' Own frames reach only access ports in the active VSI's VLAN; frames
                            ' that came in on an access port reach only access ports in that same
                            ' VLAN.
                            If fp._SourceMAC = basemac Then
                                'loopblocking
                                If Me.port(i).vlan <> vsi(activeVSI).ID Then
                                    Continue For
                                End If
                            Else
                                'isolates vlans
                                If Me.port(port.Substring(4) - 1).trunkstatus = "not-trunking" Then
                                    If Me.port(i).vlan <> Me.port(port.Substring(4) - 1).vlan Then
                                        Continue For
                                    End If
                                End If
                            End If

                        Else 'this is if there is a trunk...
                            ' An untagged frame leaving on a trunk gets the ingress port's VLAN as
                            ' tag; the same fp is changed in place for every egress port.
                            If fp.VlanTag = 0 Or fp.VlanTag = Nothing Then
                                If port <> "" Then
                                    fp.VlanTag = Me.port(port.Substring(4) - 1).vlan
                                End If
                            End If
                        End If

                        ' Unlike unicast, control multicasts get no exemption here: only STP
                        ' frames leave a port that is not forwarding.
                        If VlanSTP(Me(i).vlan).stpPorts(i).Status <> STP.STPStatus_enum.forwarding Then
                            If fp.fpType <> FramePacket.fpTypeEnum.STP Then Continue For
                        End If

                        ' Every up connection on this port receives the frame; a down cable is
                        ' skipped instead of ending the flood.
                        For Each row In Form1.connDS.Connections
                            If row.Item("iconIDa") = iconIDa And row.Item("portA").ToString.Replace("Fa", "FastEthernet") = Me.port(i).name Then
                                destID = row.Item("iconIDb")
                                portB = row.Item("portB")
                                portA = row.Item("portA")
                            ElseIf row.Item("iconIDb") = iconIDa And row.Item("portB").ToString.Replace("Fa", "FastEthernet") = Me.port(i).name Then
                                destID = row.Item("iconIDa")
                                portB = row.Item("portA")
                                portA = row.Item("portB")
                            Else
                                Continue For
                            End If

                            If row.Item("Status") <> "up" Then
                                Continue For
                            Else
                                fp._deviceID = ID
                                fp._deviceType = 1 'switch is 1, PC is 2
                                fp._sourceInterface = portA  'port of deviceID that we are sending from
                                fp._DestinationInterface = portB '       portB is port of the dest device

                                'new method
                                If Form1.devinmap(destID).Type = 2 Then
                                    Form1.pc(Form1.devinmap(destID).VnetdevID).ReceiveFPacket(fp)
                                ElseIf Form1.devinmap(destID).Type = 0 Then
                                    ' The router queues the frame it is given, and fp is stamped
                                    ' again for the next port, so it gets a copy.
                                    Form1.router(Form1.devinmap(destID).VnetdevID).ReceiveFrame(fp.Clone(fp.fpType))
                                ElseIf Form1.devinmap(destID).Type = 1 Then
                                    Form1.switch(Form1.devinmap(destID).VnetdevID).ReceiveFrame(fp)
                                End If
                            End If
                        Next row
                    End If
                Continue For
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Counts the frame and queues the object fp.Clone returns instead of fp, which the sender goes
    ''' on stamping for other ports, marking it fromQueue.
    ''' </summary>
    Public Sub ReceiveFrame(ByVal fp As FramePacket)
        _framesReceived += 1

        ' The new FramePacket is replaced at once by the clone.
        Dim newfp As New FramePacket()
        newfp = fp.Clone(fp.fpType)

        newfp.fromQueue = True

        ' ARP replies get 32 added to Age, other frames 2, e.g. a frame arriving with Age 0 is
        ' queued with 32 or 2.
        If newfp.fpType = FramePacket.fpTypeEnum.ARPreply Then
            newfp.Age += 32
        Else
            newfp.Age += 2
        End If

        FrameBucket.Add(newfp)
    End Sub
#End Region

End Class
