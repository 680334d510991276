Partial Public Class Router
    Public Sub UpdateRoutes4LocalInts(Optional ByVal intID As Integer = -1, Optional ByVal type As String = "")
        'Adds,deletes or changes CONNECTED routes based on state of the interfaces
        Dim j As Integer
        If type = "serial" Or type = "" Then
            For j = 0 To 1
                ' A given intID pins j to that port, and the Exit Sub at the end of the body stops
                ' after that one pass.
                If intID > -1 Then j = intID
                If serport(j).link = SerialInt.LinkUD_enum.up Then
                    ' For String, <> treats Nothing as "", so an unset or empty address also
                    ' removes the connected route.
                    If serport(j).ip <> Nothing Then
                        ' Route4LocalIntExists also rewrites the existing row when the network
                        ' address changed, so a row is added only where none exists.
                        If Not Route4LocalIntExists(j, "serial", IPaddy.GetNetworkAddress(serport(j).ip, serport(j).ipmask)) Then
                            AddRoute("C", IPaddy.GetNetworkAddress(serport(j).ip, serport(j).ipmask), IPaddy.GetPrefix(serport(j).ipmask), 0, serport(j).name, "")
                        End If
                    Else 'remove connected route by intf
                        ' Delete only marks rows already accepted, so the enumeration can go on;
                        ' AcceptChanges after the loop drops them. This holds because AddRoute
                        ' accepts every row it adds.
                        For Each row As DataRow In _dtRoute
                            If row("Type") = "C" And row("OutgoingIntf") = serport(j).name Then
                                row.Delete()
                            End If
                        Next
                        _dtRoute.AcceptChanges()
                    End If
                Else 'remove connected route by intf
                    For Each row As DataRow In _dtRoute
                        If row("Type") = "C" And row("OutgoingIntf") = serport(j).name Then
                            row.Delete()
                        End If
                    Next
                    _dtRoute.AcceptChanges()
                End If
                ' Exit Sub leaves the whole method, so with intID given the sections below never
                ' run; with type "" only serial port intID is handled.
                If intID > -1 Then Exit Sub
            Next
        End If

        If type = "fa" Or type = "" Then
            For j = 0 To 1
                If intID > -1 Then j = intID
                If Me(j).link = FastEthernetInt.LinkUD_enum.up Then
                    If Me(j).ip <> Nothing Then
                        If Not Route4LocalIntExists(j, "fa", IPaddy.GetNetworkAddress(Me(j).ip, Me(j).ipmask)) Then
                            AddRoute("C", IPaddy.GetNetworkAddress(Me(j).ip, Me(j).ipmask), IPaddy.GetPrefix(Me(j).ipmask), 0, Me(j).name, "")
                        End If
                    Else 'remove connected route by intf
                        For Each row As DataRow In _dtRoute
                            If row("Type") = "C" And row("OutgoingIntf") = Me(j).name Then
                                row.Delete()
                            End If
                        Next
                        _dtRoute.AcceptChanges()
                    End If
                Else 'remove connected route by intf
                    For Each row As DataRow In _dtRoute
                        If row("Type") = "C" And row("OutgoingIntf") = Me(j).name Then
                            row.Delete()
                        End If
                    Next
                    _dtRoute.AcceptChanges()
                End If
                If intID > -1 Then Exit Sub
            Next
        End If

        If type = "loopback" Or type = "" Then
            For Each intf As LoopbackIF In loopbackInt
                ' An intID of -1 or less handles every loopback.
                If intID <= -1 OrElse intf.ID = intID Then
                    If intf.link = LoopbackIF.LinkUD_enum.up Then
                        If intf.ip <> Nothing Then
                            If Not Route4LocalIntExists(intf.ID, "loopback", IPaddy.GetNetworkAddress(intf.ip, intf.ipmask)) Then
                                AddRoute("C", IPaddy.GetNetworkAddress(intf.ip, intf.ipmask), IPaddy.GetPrefix(intf.ipmask), 0, intf.name, "nexthop")
                            End If
                        Else   'remove connected route by intf
                            For Each row As DataRow In _dtRoute
                                If row("Type") = "C" And row("OutgoingIntf") = intf.name Then
                                    row.Delete()
                                End If
                            Next
                            _dtRoute.AcceptChanges()
                        End If
                    Else   'remove connected route by intf
                        For Each row As DataRow In _dtRoute
                            If row("Type") = "C" And row("OutgoingIntf") = intf.name Then
                                row.Delete()
                            End If
                        Next
                        _dtRoute.AcceptChanges()
                    End If
                    If intID > -1 Then Exit Sub
                End If
            Next
            ' Reached with intID set only when no loopback matched above, since a match exits
            ' earlier. The removed interface's routes are found by name, e.g. ID 3 gives
            ' "Loopback3".
            If intID > -1 Then
                Dim exists As Boolean = False
                For Each int As LoopbackIF In loopbackInt
                    If int.ID = intID Then exists = True : Exit For
                Next
                If Not exists Then 'remove connected route by intf
                    For Each row As DataRow In _dtRoute
                        If row("Type") = "C" And row("OutgoingIntf") = "Loopback" & intID Then
                            row.Delete()
                        End If
                    Next
                    _dtRoute.AcceptChanges()
                End If
            End If

        End If
    End Sub
    Public Function Route4LocalIntExists(ByVal intID As Integer, ByVal type As String, Optional ByVal address As String = "", Optional ByVal remove As Boolean = False) As Boolean
        If _dtRoute.Count < 1 Then Return False
        Dim found As Boolean
        Select Case type
            Case "serial"
                For Each row As DataRow In _dtRoute
                    If row("Type") = "C" And row("OutgoingIntf") = serport(intID).name Then
                        ' Besides answering, a found row whose network differs from address is
                        ' rewritten with address and the interface's current prefix; the mask
                        ' changes only together with the network.
                        If Not remove Then
                            'change route
                            If Not address = row("Network") Then row("Network") = address : row("Mask") = IPaddy.GetPrefix(serport(intID).ipmask)
                        Else 'remove route
                            ' AcceptChanges here takes the row out of the collection being
                            ' enumerated; Exit Select below leaves the loop before the enumerator
                            ' moves again.
                            row.Delete() : _dtRoute.AcceptChanges()
                        End If
                        found = True
                        ' Exit Select jumps to Return found, so True comes back only when a
                        ' connected row on the interface was found and changed or removed; a
                        ' finished loop returns False.
                        Exit Select
                    End If
                Next : Return False
            Case "fa"
                For Each row As DataRow In _dtRoute
                    If row("Type") = "C" And row("OutgoingIntf") = Me(intID).name Then
                        If Not remove Then
                            'change route
                            If Not address = row("Network") Then row("Network") = address : row("Mask") = IPaddy.GetPrefix(Me(intID).ipmask)
                        Else 'remove route
                            row.Delete() : _dtRoute.AcceptChanges()
                        End If
                        found = True
                        Exit Select
                    End If
                Next : Return False
            Case "loopback"
                For Each row As DataRow In _dtRoute
                    ' intID is the loopback's number, e.g. 1 for Loopback1.
                    For Each intf As LoopbackIF In loopbackInt
                        If intf.ID = intID And row("Type") = "C" And row("OutgoingIntf") = intf.name Then
                            If Not remove Then
                                'change route
                                If Not address = row("Network") Then row("Network") = address : row("Mask") = IPaddy.GetPrefix(intf.ipmask)
                            Else 'remove route
                                row.Delete() : _dtRoute.AcceptChanges()
                            End If
                            found = True
                            Exit Select
                        End If
                    Next
                Next : Return False
        End Select
        Return found
    End Function
    Public Sub AddRoute(ByVal type As String, ByVal network As String, ByVal maskinbits As Integer, ByVal metric As Integer, ByVal outgoingIntf As String, ByVal nexthop As String)
        'full route update
        If _dtRoute.Rows.Count > 0 Then
            For Each row As DataRow In _dtRoute
                If row("Network") = network And row("Type") = type Then Exit For
            Next
            _dtRoute.AcceptChanges()
        End If
        route = _dtRoute.NewdtRoutingRow
        ' ID is the row count before the add: with three rows the new row gets 3.
        route.ID = _dtRoute.Rows.Count
        route.Network = network
        route.Mask = maskinbits
        route.OutgoingIntf = outgoingIntf
        route.Nexthop = nexthop
        ' These are the usual default administrative distances: connected 0, static 1, RIP 120.
        ' Any other type leaves Type, Metric and AdmDistance unset.
        Select Case type
            Case "C" ' connected direct route
                route.Type = "C" : route.Metric = metric : route.AdmDistance = 0
            Case "S" ' static route
                route.Type = "S" : route.Metric = metric : route.AdmDistance = 1
            Case "R" ' rip route
                route.Type = "R" : route.Metric = metric : route.AdmDistance = 120
        End Select
        _dtRoute.AdddtRoutingRow(route)
        ' Accepting at once keeps new rows out of the Added state, in which Delete would remove
        ' them immediately instead of marking them.
        _dtRoute.AcceptChanges()

        cdppacketsinput += 1
    End Sub
    Private Sub AddNetwork(ByVal type As Integer, ByVal network As String, Optional ByVal mask As String = "")
        'call with route command for RIP. the higher classes do not have the secondary ip subnet as yet so sending protocol=ip for static.
        'adds network to be advertised by rip/static. type refers to which protocol is sending this command i.e. ospf, rip or static
        If type = 0 Then 'process for RIP
            ' Duplicates are found by exact string equality; types 1 and 2 store nothing.
            For Each netw As String In _ripnetworks
                If netw = network Then Exit Sub 'already advertised so dont add it again
            Next
            _ripnetworks.Add(network)
        ElseIf type = 1 Then 'process for OSPF

        ElseIf type = 2 Then 'process for static and default routes
            ' can also store network and mask as ip and mask instead of just ip as all will be classful so mask can be automatically in a class
            ' 10.0.0.0 -> 0ne with mask of 8 or 255.0.0.0, 172.1.0.0 -> with mask of 16 or 255.255.0.0, 200.1.1.0 -> 3rd with mask
            ' of 24 or 255.255.255.0, etc so long as we dont allow subnets in static routes or default routes
        End If

    End Sub
    Private Sub DelNetwork(ByVal type As Integer, ByVal network As String, Optional ByVal mask As String = "")
        'call with no route command
        'removes network to be advertised by rip/static. type refers to which protocol is sending this command i.e. ospf, rip or static
        If type = 0 Then 'process for RIP
            For Each netw As String In _ripnetworks
                ' Exit Sub must follow Remove at once; going on with an ArrayList changed during
                ' For Each throws. Removing only the first match suffices because AddNetwork never
                ' stores duplicates.
                If netw = network Then _ripnetworks.Remove(netw) : Exit Sub
            Next
        ElseIf type = 1 Then 'process for OSPF

        ElseIf type = 2 Then 'process for static and default routes
            ' can also store network and mask as ip and mask instead of just ip as all will be classful so mask can be automatically in a class
            ' 10.0.0.0 -> 0ne with mask of 8 or 255.0.0.0, 172.1.0.0 -> with mask of 16 or 255.255.0.0, 200.1.1.0 -> 3rd with mask
            ' of 24 or 255.255.255.0, etc so long as we dont allow subnets in static routes or default routes
        End If

    End Sub
    ''' <summary>
    ''' Builds one broadcast update for a single outgoing interface. Its content depends on that
    ''' interface, so each interface needs its own call.
    ''' </summary>
    Private Function CreateRIPupdate(ByVal outgoingIF As String, ByVal outgoingIP As String, ByVal outgoingIPmask As String, Optional ByVal splithorizon As Boolean = True) As FramePacket
        Dim fp As New FramePacket(FramePacket.fpTypeEnum.RIP)
        Dim subnetmask As String = ""
        Dim count As Integer = 1
        For Each r As dsTables.dtRoutingRow In _dtRoute
            Dim network As String 'temporary storage for network to be added as RIP packets do not send subnets masks are implied based on version (1=classful or 2=classless)
            ' Connected and static routes always go in. RIP routes are left out when split horizon
            ' is on and they were learned on this outgoing interface. Any other type is skipped.
            Select Case r.Type 'filtering what routes should go into rip packet
                Case "C"
                Case "R"
                    If r.OutgoingIntf = outgoingIF And splithorizon Then Continue For
                Case "S"
                Case Else : Continue For 'non-routing protocol routes wont be in this packet so should not come here but in case it does, dont add to this packet, skip it
            End Select
            network = r.Network
            ' Version 2 carries each route's own mask.
            If Me.ripversion = 2 Then
                subnetmask = r.Mask
            Else
                If IPaddy.InSameMajorNet(r.Network, outgoingIP) Then
                    If IPaddy.GetPrefix(outgoingIPmask) = r.Mask And Not IPaddy.InSameSubnet(outgoingIP, IPaddy.GetMask(r.Mask), r.Network) Then
                        'the route belongs to the same major network as the IP address of the outgoing interface of this packet
                        'and the mask length of the route is the same as the mask length of the outgoing interface in this packet
                        'that means the variablesubnet is not expanded thu this packet doesnt display the mask length of the route
                        subnetmask = r.Mask
                    Else
                        If r.Mask = 32 Then subnetmask = "32" Else Continue For
                    End If
                Else
                    ' Routes from another major net are sent as their major net with the class
                    ' length, e.g. a class B network with 16.
                    network = IPaddy.GetMajorNet(network)
                    Select Case IPaddy.GetClass(network)
                        Case "A"
                            subnetmask = "8"
                        Case "B"
                            subnetmask = "16"
                        Case "C"
                            subnetmask = "24"
                    End Select
                End If
            End If
            ' Entries are numbered from 1 in the order they are added.
            fp.AddRIProuteEntry(count, network, subnetmask, r.Metric, r.OutgoingIntf, Me.ripversion)
            count += 1
        Next
        ' The broadcast MAC matches the subnet broadcast IP that SendRipAds sends to.
        fp._DestinationMAC = "ffff.ffff.ffff"
        Return fp
    End Function
    Private Sub SendRipAds() ' handles advertising of the routes to each interface in an advertised network
        ' An empty routing table sends nothing, not even an empty update.
        If _dtRoute.Count < 1 Then Exit Sub
        Dim fp As New FramePacket(FramePacket.fpTypeEnum.RIP)
        Dim subnetmask As String 'temporary storage for subnetmask
        Dim contain As Boolean
        Dim br As String

        ' Four serial ports are scanned, so serport needs at least four entries.
        For j As Integer = 0 To 3
            If serport(j).line <> SerialInt.LineUD_enum.down Then

                contain = False ' meaning that serial interface j is not attached to a major network in which rip is advertising
                For Each natw As String In _ripnetworks 'only advertise intfs if its subnet/majornet is being advertised
                    ' The class letter becomes the classful mask, e.g. class C gives
                    ' 255.255.255.0. The interface is advertised only if its address falls inside
                    ' one network statement under that mask.
                    subnetmask = IPaddy.GetClass(natw).Replace("A", "255.0.0.0").Replace("B", "255.255.0.0").Replace("C", "255.255.255.0")
                    ' determines the classful major net for that network statement [192.168.1.0|255.255.255.0] as well as its subnet mask
                    ' used to compare if the ip address of the interface is within the stated network
                    If IPaddy.InSameSubnet(serport(j).ip, subnetmask, natw) Then contain = True
                Next
                If contain Then 'if this interface is to be advertised
                    If Not _ripPassiveIFs.Contains(serport(j).name) Then 'if advertisements to be sent out
                        fp = CreateRIPupdate(serport(j).name, serport(j).ip, serport(j).ipmask, serport(j).ipSplitHorizon)
                        fp._SourceIP = serport(j).ip
                        br = IPaddy.GetBroadcastAddress(serport(j).ip, serport(j).ipmask)
                        fp._DestinationIP = br
                        SendPacket(br, fp, serport(j).name) 'send it to new major network.
                    End If
                End If
            End If
        Next

        For j As Integer = 0 To 1
            If Me(j).line <> FastEthernetInt.LineUD_enum.down Then

                contain = False ' meaning that FastEthernet interface j is not attached to a major network in which rip is advertising
                For Each natw As String In _ripnetworks 'only advertise intfs if its subnet/majornet is being advertised
                    subnetmask = IPaddy.GetClass(natw).Replace("A", "255.0.0.0").Replace("B", "255.255.0.0").Replace("C", "255.255.255.0")
                    ' determines the classful major net for that network statement [192.168.1.0|255.255.255.0] as well as its subnet mask
                    ' used to compare if the ip address of the interface is within the stated network
                    If IPaddy.InSameSubnet(Me(j).ip, subnetmask, natw) Then contain = True
                Next
                If contain Then 'if this interface is to be advertised
                    If Not _ripPassiveIFs.Contains(Me(j).name) Then 'if advertisements to be sent out
                        fp = CreateRIPupdate(Me(j).name, Me(j).ip, Me(j).ipmask, Me(j).ipSplitHorizon)
                        fp._SourceIP = Me(j).ip
                        br = IPaddy.GetBroadcastAddress(Me(j).ip, Me(j).ipmask)
                        fp._DestinationIP = br
                        SendPacket(br, fp, Me(j).name) 'send it to new major network.
                    End If
                End If
            End If
        Next
    End Sub
    Private Sub ReceiveRipAds(ByVal fp As FramePacket)
        ' when a new rip ad is received only, it checks if any different will it make to its current routes
        ' Sub not only handles recv ads from all intfs, however dedicates separate areas for each section
        ' depending on the interface type which the ad has been received

        If Not routerrip Then Exit Sub 'do nothing if rip not enabled
        ' Stays False unless the receiving interface is up and inside a RIP network statement;
        ' otherwise the method exits before reading any entry.
        Dim intInLocalRipNetwork As Boolean = False 'temporary storage if interface is attached to a network being advertised by rip
        Dim intIP As String = "", intIPmask As String = ""

        ' The port comes from the name: "Serial0/1" gives serport(1) through Substring(8), and
        ' "Fa0/1" gives port Me(0) through Substring(4) minus one.
        If fp._DestinationInterface.StartsWith("Ser") Then
            ' process packet for serial interface
            Dim intID As Integer = fp._DestinationInterface.Substring(8)
            If serport(intID).line = SerialInt.LineUD_enum.up Then
                For Each n As String In _ripnetworks ' only advertise those interfaces missed by rip update cmd
                    Dim temp As String = IPaddy.GetClass(n).Replace("A", "255.0.0.0").Replace("B", "255.255.0.0").Replace("C", "255.255.255.0")
                    If IPaddy.InSameSubnet(serport(intID).ip, temp, n) Then intInLocalRipNetwork = True
                Next
                If intInLocalRipNetwork Then
                    intIP = serport(intID).ip : intIPmask = serport(intID).ipmask
                End If
            Else ' i dont need to delete IRRelevant routes by outgoing int cause it will never get in here and scramble my new rip routes
            End If
        ElseIf fp._DestinationInterface.StartsWith("Fa") Then
            ' process packet for FastEthernet interface
            Dim intID As Integer = fp._DestinationInterface.Substring(4) - 1
            If Me(intID).line = FastEthernetInt.LineUD_enum.up Then
                For Each n As String In _ripnetworks
                    Dim temp As String = IPaddy.GetClass(n).Replace("A", "255.0.0.0").Replace("B", "255.255.0.0").Replace("C", "255.255.255.0")
                    If IPaddy.InSameSubnet(Me(intID).ip, temp, n) Then intInLocalRipNetwork = True
                Next
                If intInLocalRipNetwork Then
                    intIP = Me(intID).ip : intIPmask = Me(intID).ipmask
                End If
            Else ' cleared by whoever disabled intf only
            End If
        End If

        'RIP ad should not affect interfaces and networks not set in rip route table.

        If Not intInLocalRipNetwork Then Exit Sub

        ' here we process the RIP packet.
        ' 2 scenarios: metric = 16 means delete. not < 16. add or update table if metric lower

        Dim routeChanged As Boolean 'true if route not to go into table
        ' metric is the advertised metric plus the one hop to the sender; it is compared with
        ' existing metrics and stored by AddRoute.
        Dim metric As Integer
        Dim prefix As String = ""
        For Each entry As dsTables.dtRIProuteRow In fp.RIProutes
            routeChanged = False
            ' An entry with metric 16 is unreachable: it deletes the route learned from its
            ' sender (the Else branch below) and adds nothing.
            If entry.Metric <> 16 Then
                metric = entry.Metric + 1
                ' This reuses the class field route as the loop variable, so afterwards it holds
                ' the last row visited until AddRoute reassigns it.
                For Each route In _dtRoute
                    ' Only rows for the same network matter. A row on the arrival interface, or
                    ' one with a lower metric, blocks the add. An equal metric lets it
                    ' through as a second route. A higher metric is marked deleted and committed
                    ' by AcceptChanges after the loop.
                    If entry.Network = route.Network Then
                        ' The arrival name is widened from "Fa0" to "FastEthernet0" before
                        ' comparing; serial names are compared as they are.
                        If route.OutgoingIntf = fp._DestinationInterface.Replace("Fa0", "FastEthernet0") Then
                            ' route is advertised on the same intf as the fp arrived
                            routeChanged = True : Exit For
                        ElseIf metric > route.Metric Then ' keep current route
                            routeChanged = True : Exit For
                        ElseIf metric = route.Metric Then  ' do nothing
                        ElseIf metric < route.Metric Then 'replace current route with our entry's information unless its a fleeting state
                            route.Delete()
                        End If
                    End If
                Next : _dtRoute.AcceptChanges()
                ' Also reached when a row with an equal metric exists, giving two routes to the
                ' network.
                If Not routeChanged Then
                    ' add route to routing table since we know metric is less or equal and network doesnt exist in table.
                    ' if same metric, add second network in load-share
                    If Me.ripversion = 1 Then
                        If IPaddy.InSameMajorNet(entry.Network, intIP) Then
                            prefix = IPaddy.GetPrefix(intIPmask)
                        Else
                            prefix = IPaddy.GetClass(entry.Network).Replace("A", "8").Replace("B", "16").Replace("C", "24")
                        End If
                    Else 'if ripv2, the subnet mask comes inbuilt already
                        prefix = entry.Prefix
                    End If
                    ' The route keeps the arrival interface under its full name, as connected
                    ' routes and split horizon name it, and the sender's IP as next hop.
                    AddRoute("R", entry.Network, prefix, metric, fp._DestinationInterface.Replace("Fa0", "FastEthernet0"), fp._SourceIP)
                End If
            Else
                For Each route In _dtRoute
                    If entry.Network = route.Network And route.Type = "R" And route.Nexthop = fp._SourceIP Then route.Delete()
                Next : _dtRoute.AcceptChanges()
            End If
        Next
    End Sub
    Public Sub ReceiveHTTP(ByVal fp As FramePacket)
        ' A reply is built only for the configured HTTP port and only when an HTTP server object
        ' exists; it swaps the request's source and destination IP.
        If httpport = fp._Port And Not httpserver Is Nothing Then
            Dim pfp As New FramePacket(FramePacket.fpTypeEnum.HTTP)
            pfp._DestinationIP = fp._SourceIP
            pfp._SourceIP = fp._DestinationIP
            pfp._SourceMAC = basemac
            pfp.HTTPtype = 1
            Exit Sub
        End If
    End Sub
    Public Sub ClearIProute(ByVal termID As Integer, Optional ByVal protocol As String = "", Optional ByVal network As String = "")
        ' A non-empty network clears nothing; only AcceptChanges runs.
        If network = "" Then
            ' "rip", "ospf" and "eigrp" clear R, O and D rows. "static" clears nothing. Anything
            ' else, "" included, clears all but static and connected routes.
            Select Case protocol
                Case "rip"
                    For Each route In _dtRoute
                        If route.Type = "R" Then route.Delete()
                    Next
                Case "ospf"
                    For Each route In _dtRoute
                        If route.Type = "O" Then route.Delete()
                    Next
                Case "eigrp"
                    For Each route In _dtRoute
                        If route.Type = "D" Then route.Delete()
                    Next
                Case "static"
                Case Else
                    For Each route In _dtRoute
                        If route.Type <> "S" And route.Type <> "C" Then route.Delete()
                    Next
            End Select
        End If
        ' Commits the marked deletions; fields of rows left in the Deleted state throw when read.
        _dtRoute.AcceptChanges()
    End Sub

End Class
