' Simulates a router's CDP neighbour handling, along with a few show, clear and echo commands for
' its terminal. SendCDPads builds one advertisement frame per enabled interface whose line is up.
' Ethernet frames go to SendFrame and serial frames go to SendSFrame. SendFrame finds the cabled
' neighbour in the map's connection table and hands the frame to that device's receive method. On
' the receiving router, ReceiveCDPads replaces any cached row for the same device and arrival
' interface in _dtCDP, counts the packet and checks duplex. ShowCDP and ShowArp turn those tables
' into fixed-width terminal text, and ClearCDPtable and ClearCDPcounters reset the cache and
' counters that ShowCDP reads.
Imports Zenvitra.Form1
Imports System.Net
Imports System.Net.Sockets

Partial Public Class Router

    ''' <summary>
    ''' Prints the ARP cache as a fixed-width table on the terminal whose ID arrives as a string and
    ''' is converted with CInt. An empty table prints nothing, not even the header.
    ''' </summary>
    Private Sub ShowArp(ByVal termID As String)
        Dim line As String
        Dim erow As DataRow
        If Me._dtARP.Count > 0 Then
            line = "Protocol  Address          Age (min)  Hardware Addr   Type   Interface" & vbCrLf
            For Each erow In Me._dtARP
                line &= "Internet  "
                line &= erow("IP").ToString.PadRight(17)
                ' Ages above 260 show as a dash in the same 9-then-11 character padding, so the
                ' columns stay aligned: the dash becomes eight spaces, "-", then two spaces.
                If erow("Age") > 260 Then
                    line &= "-".ToString.PadLeft(9).PadRight(11)
                Else
                    line &= erow("Age").ToString.PadLeft(9).PadRight(11)
                End If
                line &= erow("MAC").ToString.PadRight(16)
                line &= "ARPA   "
                ' Short interface names are expanded for display, e.g. "Fa0/1" becomes
                ' "FastEthernet0/1".
                line &= erow("Interface").ToString.Replace("Fa", "FastEthernet") & vbCrLf
            Next
            TermOutput(vbCrLf & line, CInt(termID), False)
        End If
    End Sub
    ''' <summary>
    ''' Echoes the target back to the terminal on a new line and does nothing else.
    ''' </summary>
    Public Sub Telnet_cmd(ByVal termID As Integer, ByVal target As String, Optional ByVal PSign As String = "")
        TermOutput(vbCrLf & target, termID, False)
    End Sub


    ''' <summary>
    ''' Like Telnet_cmd, this only echoes the target to the terminal.
    ''' </summary>
    Public Sub TraceRoute_cmd(ByVal termID As Integer, ByVal target As String)
        TermOutput(vbCrLf & target, termID, False)

    End Sub


    ''' <summary>
    ''' keyw picks the report: "" for global timers, "neighbors" for a table, "neighbors detail" for
    ''' a block per neighbour, "entry" filtered by entry and entrykeyw, "traffic" for counters, and
    ''' "interface" for per-interface CDP settings. Any other keyw prints just a blank line. Every
    ''' branch appends to one string that is sent in a single TermOutput call at the end.
    ''' </summary>
    Private Sub ShowCDP(ByVal TermID As Integer, Optional ByVal keyw As String = "", Optional ByVal entry As String = "", Optional ByVal entrykeyw As String = "")
        Dim line As String
        Dim crow, nrow, drow, erow, prow, vrow As DataRow
        Dim i As Integer

        line = ""

        If keyw = "" Then
            line &= vbNewLine & "Global CDP information: " & vbCrLf
            line &= "Sending CDP packets every " & cdptimer & " seconds" & vbCrLf
            line &= "Sending a holdtime value of " & cdpholdtime & " seconds" & vbCrLf
            line &= "Sending CDPv2 advertisements is enabled "


        ElseIf keyw = "neighbors" Then

            line &= vbCrLf & "Capability Codes: R - Router, T - Trans Bridge, B - Source Route Bridge "
            line &= vbCrLf & "S-Switch, H - Host, I - IGMP, r - Repeater" & vbCrLf
            line &= vbCrLf & "Device ID    Local Intrfce Holdtme Capability Platform    Port ID "
            If Me._dtCDP.Rows.Count > 0 Then
                For Each nrow In Me._dtCDP
                    line &= vbCrLf & nrow("DeviceID").ToString.PadRight(13)
                    ' Only local interfaces starting with "Fa" or "Ser" add this column. "Fa0/1"
                    ' becomes "Fas  0/1" and is then padded to 14 so it lines up under "Local
                    ' Intrfce".
                    If nrow("LocalInt").ToString.StartsWith("Fa") Then
                        line &= nrow("LocalInt").ToString.Replace("Fa", "Fas  ").PadRight(14)
                    ElseIf nrow("LocalInt").ToString.StartsWith("Ser") Then
                        line &= nrow("LocalInt").ToString.PadRight(14)
                    End If
                    line &= nrow("Holdtime").ToString.PadRight(8)
                    line &= nrow("Capability").ToString.PadRight(11)
                    line &= nrow("Platform").ToString.PadRight(12)
                    If nrow("PortID").ToString.StartsWith("Fa") Then
                        line &= nrow("PortID").ToString.Replace("Fa", "Fas  ").PadRight(8)
                    ElseIf nrow("PortID").ToString.StartsWith("Ser") Then
                        line &= nrow("PortID").PadRight(8, " ")
                    End If
                Next
            End If
            '___________________________________________________________________

        ElseIf keyw = "neighbors detail" Then

            '___________________________________________________________________
            If Me._dtCDP.Rows.Count > 0 Then
                For Each crow In Me._dtCDP
                    line &= vbCrLf & "-------------------------"
                    line &= vbCrLf & "Device(ID) : " & crow("DeviceID")
                    line &= vbCrLf & "Entry(address(es)):"
                    ' Rows whose capability is exactly "S I" print the IP line only when an
                    ' address is present; every other row prints it even when the address is
                    ' empty.
                    If crow("Capability") = "S I" Then
                        If Not crow("IPaddress") = "" Then
                            line &= vbCrLf & "  IP address: " & crow("IPaddress")
                        End If
                    Else
                        line &= vbCrLf & "  IP address: " & crow("IPaddress")
                    End If
                    line &= vbCrLf & "Platform: cisco " & crow("Platform")
                    If crow("Capability") = "S I" Then
                        line &= ", Capabilities: Switch IGMP"
                    ElseIf crow("Capability") = "R" Then
                        line &= ", Capability:  Router"
                    End If


                    If crow("LocalInt").ToString.StartsWith("Fa") Then
                        line &= vbCrLf & "Interface: " & crow("LocalInt").ToString.Replace("Fa", "FastEthernet")
                    ElseIf crow("LocalInt").ToString.StartsWith("Ser") Then
                        line &= vbCrLf & "Interface: " & crow("LocalInt").ToString.Replace("Ser", "Serial")
                    End If
                    If crow("PortID").ToString.StartsWith("Fa") Then
                        line &= ", Port ID (outgoing port): " & crow("PortID").ToString.Replace("Fa", "FastEthernet")
                    ElseIf crow("PortID").ToString.StartsWith("Ser") Then
                        line &= ", Port ID (outgoing port): " & crow("PortID").ToString.Replace("Ser", "Serial")
                    End If
                    line &= vbCrLf & "Holdtime : " & crow("Holdtime") & " sec" & vbCrLf
                    line &= vbCrLf & "Version :" & vbCrLf & crow("Version") & vbCrLf
                    line &= vbCrLf & "advertisement version: 2 "
                    ' A duplex of "default" displays as "full", the same wording the
                    ' duplex-mismatch message in ReceiveCDPads uses.
                    If crow("Duplex") IsNot Nothing Then
                        line &= vbCrLf & "Duplex : " & crow("Duplex").ToString.Replace("default", "full")
                    End If

                Next
            End If
            '___________________________________________________________________

        ElseIf keyw = "entry" Then

            ' An empty entry or "*" lists every neighbour and ignores entrykeyw. Otherwise
            ' entrykeyw narrows output to rows whose DeviceID equals entry exactly; with no match
            ' only the heading (protocols, version) or nothing at all is printed.
            If entry = "" Or entry = "*" Then
                If Me._dtCDP.Rows.Count > 0 Then
                    For Each drow In Me._dtCDP
                        line &= vbCrLf & "-------------------------"
                        line &= vbCrLf & "Device(ID) : " & drow("DeviceID")
                        line &= vbCrLf & "entry(address(es)):"
                        line &= vbCrLf & "IP address: " & drow("IPaddress")
                        line &= vbCrLf & "Platform:  " & drow("Platform") & "Capability:  " & drow("Capability")
                        line &= vbCrLf & "Interface: " & drow("LocalInt") & ", Port ID (outgoing port): " & drow("PortID")
                        line &= vbCrLf & "Holdtime : " & drow("Holdtime") & " sec" & vbCrLf
                        line &= vbCrLf & "Version : " & drow("Version")
                        line &= vbCrLf & "advertisement version: 2 "
                        If Not drow("Duplex") = Nothing Then
                            line &= vbCrLf & "Duplex : " & drow("Duplex")
                        End If

                    Next
                End If

            ElseIf entrykeyw = "protocols" Then
                line &= vbCrLf & "Protocol information for : " & entry & vbCrLf
                If Me._dtCDP.Rows.Count > 0 Then
                    For Each erow In Me._dtCDP
                        If erow("DeviceID") = entry Then
                            line &= vbCrLf & "-------------------------"
                            line &= vbCrLf & "entry(address(es)):"
                            line &= vbCrLf & "IP address: " & erow("IPaddress")
                        End If
                    Next
                End If
            ElseIf entrykeyw = "version" Then
                line &= vbCrLf & "Version information for : " & entry & vbCrLf
                If Me._dtCDP.Rows.Count > 0 Then
                    For Each prow In Me._dtCDP
                        If prow("DeviceID") = entry Then
                            line &= vbCrLf & "-------------------------"
                            line &= vbCrLf & "Version : " & prow("Version")
                        End If
                    Next
                    line &= vbCrLf
                End If

            ElseIf entrykeyw = "" Then
                If Me._dtCDP.Rows.Count > 0 Then
                    For Each vrow In Me._dtCDP
                        If vrow("DeviceID") = entry Then
                            line &= vbCrLf & "-------------------------"
                            line &= vbCrLf & "Device(ID) : " & vrow("DeviceID")
                            line &= vbCrLf & "entry(address(es)):"
                            line &= vbCrLf & "IP address: " & vrow("IPaddress")
                            line &= vbCrLf & "Platform:  " & vrow("Platform") & "Capability:  " & vrow("Capability")
                            line &= vbCrLf & "Interface: " & vrow("LocalInt") & ", Port ID (outgoing port): " & vrow("PortID")
                            line &= vbCrLf & "Holdtime : " & vrow("Holdtime") & " sec" & vbCrLf
                            line &= vbCrLf & "Version : " & vrow("Version")
                            line &= vbCrLf & "advertisement version: 2 "
                            If Not vrow("Duplex") = Nothing Then
                                line &= vbCrLf & "Duplex : " & vrow("Duplex")
                            End If
                        End If
                    Next
                End If

            End If
            '___________________________________________________________________
        ElseIf keyw = "traffic" Then

            line &= vbCrLf & "CDP counters:"
            line &= vbCrLf & "Total packets output: " & cdppacketsoutput & ", Input: " & cdppacketsinput
            ' These error counters are fixed text. Only the output and input totals come from
            ' fields, and ReceiveCDPads increments the input total on each advertisement.
            line &= vbCrLf & "Hdr syntax: 0, Chksum error: 0, Encaps failed: 0"
            line &= vbCrLf & "No memory: 0, Invalid packet: 0, Fragmented: 0 "
            '___________________________________________________________________
        ElseIf keyw = "interface" Then

            ' Entries 0 and 1 of the router's default indexer and serial ports 0 to 3 are walked.
            ' The link state is printed for both the interface status and the line protocol.
            For i = 0 To 1
                If Me(i).cdpenable Then
                    line &= vbCrLf & Me(i).name & " is " & Me(i).link.ToString & ", line protocol is " & Me(i).link.ToString
                    line &= vbCrLf & "  Sending CDP packets every " & cdptimer & " seconds "
                    line &= vbCrLf & "  Holdtime is " & cdpholdtime & " seconds "
                End If
            Next

            For i = 0 To 3
                If Me.serport(i).cdpenable Then
                    line &= vbCrLf & Me.serport(i).name & " is " & Me.serport(i).link.ToString & ", line protocol is " & Me.serport(i).link.ToString
                    line &= vbCrLf & "  Sending CDP packets every " & cdptimer & " seconds "
                    line &= vbCrLf & "  Holdtime is " & cdpholdtime & " seconds "
                End If
            Next
        End If

        TermOutput(line & vbCrLf, TermID, False)
    End Sub

    Private Sub ClearCDPcounters(ByVal termID As Integer)
        ' Zeroes both counters that the "traffic" report reads.
        cdppacketsoutput = 0
        cdppacketsinput = 0
    End Sub

    Private Sub ClearCDPtable(ByVal termID As Integer)
        Dim line As String
        Dim crow As DataRow
        If _dtCDP.Rows.Count > 0 Then
            line = ""
            ' The deletion messages are collected before Clear, because afterwards the rows are
            ' gone. AcceptChanges then commits the removal. With an empty table nothing is
            ' printed.
            For Each crow In Me._dtCDP
                line &= vbCrLf & "CDP-AD: Deleted table entry for " & crow("DeviceID") & ", interface " & crow("LocalInt") & vbCrLf
            Next
            Me._dtCDP.Clear()
            Me._dtCDP.AcceptChanges()
            TermOutput(line, termID, False)
        End If
    End Sub

    ''' <summary>
    ''' Interfaces with CDP disabled or a line that is not up send nothing; each of the others gets
    ''' a fresh frame.
    ''' </summary>
    Private Sub SendCDPads()
        Dim i As Integer
        For i = 0 To 1
            If Me(i).cdpenable And Me(i).line = fastethernetint.LineUD_enum.up Then
                Dim fp As New FramePacket(FramePacket.fpTypeEnum.CDP)
                fp._SourceHost = Me.hostname
                ' The source IP is kept only when the stored text equals what IPaddy.parse returns
                ' for it. An address that does not round-trip through the parser is sent as an
                ' empty string.
                If Me(i).ip = IPaddy.parse(Me(i).ip) Then
                    fp._SourceIP = Me(i).ip
                Else
                    fp._SourceIP = ""
                End If
                fp.CDPversion = _versiontxt
                fp.CDPcapability = "R"
                fp.CDPplatform = platform
                fp.CDPduplex = Me(i).duplex.ToString
                fp.CDPholdtime = Me.cdpholdtime
                ' The destination is the CDP multicast MAC address.
                fp._DestinationMAC = "0100.0ccc.cccc"
                fp._SourceMAC = Me.basemac
                ' & binds looser than +, so i + 1 is computed first: i = 0 sends out "Fa0/1" and i
                ' = 1 out "Fa0/2".
                SendFrame("Fa0/" & i + 1, fp, False)
            End If
        Next

        ' Serial advertisements carry no duplex and a zero source MAC. They go through SendSFrame
        ' on "Serial1/0" to "Serial1/3".
        For i = 0 To 3
            If Me.serport(i).cdpenable And Me.serport(i).line = serialint.LineUD_enum.up Then
                Dim fp As New FramePacket(FramePacket.fpTypeEnum.CDP)
                fp._SourceHost = Me.hostname
                If Me.serport(i).ip = IPaddy.parse(Me.serport(i).ip) Then
                    fp._SourceIP = Me.serport(i).ip
                Else
                    fp._SourceIP = ""
                End If
                fp.CDPversion = _versiontxt
                fp.CDPcapability = "R"
                fp.CDPplatform = Me.platform
                fp.CDPholdtime = Me.cdpholdtime
                fp._DestinationMAC = "0100.0ccc.cccc"
                fp._SourceMAC = "0000.0000.0000"
                SendSFrame("Serial1/" & i, fp)
            End If
        Next

    End Sub

    ''' <summary>
    ''' A neighbour is keyed by the sender's host name plus the interface the frame arrived on,
    ''' which SendFrame set in _DestinationInterface. A fresh advertisement replaces the old row
    ''' rather than updating it, so holdtime and every other field come from the newest frame.
    ''' </summary>
    Public Sub ReceiveCDPads(ByVal localint As String, ByVal fp As FramePacket)
        Dim cdpr As DataRow
        cdpentryexists = False
        If Me._dtCDP.Rows.Count > 0 Then
            For Each cdpr In Me._dtCDP
                ' The loop stops at the first match right after Delete. AcceptChanges then removes
                ' the deleted row before the new one is added. cdpentryexists records whether a
                ' match existed, for the debug output below.
                If cdpr("DeviceID") = fp._SourceHost And cdpr("LocalInt") = fp._DestinationInterface Then
                    cdpentryexists = True
                    cdpr.Delete()
                    Exit For
                End If
            Next
            Me._dtCDP.AcceptChanges()
        End If

        _dtCDProw = Me._dtCDP.NewdtCDPRow
        _dtCDProw.DeviceID = fp._SourceHost
        _dtCDProw.LocalInt = fp._DestinationInterface
        _dtCDProw.Holdtime = fp.CDPholdtime
        _dtCDProw.Capability = fp.CDPcapability
        _dtCDProw.Platform = fp.CDPplatform
        _dtCDProw.PortID = fp._sourceInterface
        _dtCDProw.IPaddress = fp._SourceIP
        _dtCDProw.Version = fp.CDPversion
        _dtCDProw.Duplex = fp.CDPduplex
        Me._dtCDP.AdddtCDPRow(_dtCDProw)
        Me._dtCDP.AcceptChanges()
        ' Every received advertisement is counted here, whether it is new or a refresh.
        cdppacketsinput += 1

        If Me._cdpDebugPackets Then
            If cdpentryexists Then
                NotifyTerms("CDP-PA: Packet received from " & fp._SourceHost & " on interface " & fp._DestinationInterface)
                NotifyTerms("**Entry found in cache**")
            Else
                NotifyTerms("CDP-PA: Packet received from " & fp._SourceHost & " on interface " & fp._DestinationInterface)
                NotifyTerms("**Entry NOT found in cache**")
            End If
        End If

        ' Only FastEthernet arrivals are checked for duplex. The index comes from dropping the
        ' first four characters: "Fa0/2" leaves "2", minus 1 gives 1, so Me(1) is compared. This
        ' is the reverse of the "Fa0/" & i + 1 naming in SendCDPads.
        If fp._DestinationInterface.StartsWith("Fa") Then
            Dim fa As Integer
            fa = CInt(fp._DestinationInterface.Remove(0, 4) - 1)
            If Not fp.CDPduplex = Me(fa).duplex.ToString Then
                NotifyTerms("%CDP-4-DUPLEX_MISMATCH: duplex mismatch discovered on " & fp._DestinationInterface.Replace("Fa", "FastEthernet") & " (not " & Me(fa).duplex.ToString.Replace("default", "full") & "), with " & fp._SourceHost & " " & fp._sourceInterface.Replace("Fa", "FastEthernet") & " (" & fp.CDPduplex.Replace("default", "full") & ").")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Delivers a frame out of one port of this router to whatever is cabled to that port, using
    ''' the map's connection table, where this router can be either end A or end B.
    ''' </summary>
    Public Sub SendFrame(ByVal port As String, ByVal fp As FramePacket, ByVal broadcast As Boolean)
        Dim nid As Integer
        Dim connPort As String
        Dim destportvar As String = port
        Dim dr As DataRow
        Dim srcIconVar As Integer = form1.getIconinMapID(ID, 0)
        ' The hop counter grows on every pass of the same packet through here, and once it reaches
        ' 15 the frame is dropped with a message box. A packet starting at 0 is dropped on its
        ' fifteenth pass.
        fp._HTL += 1
        If fp._HTL >= 15 Then
            MsgBox("Broadcast loop detected, frame dropped.", MsgBoxStyle.Exclamation, "VNT")
            Exit Sub
        End If
        For Each dr In form1.connDS.Connections
            ' Each connection row is checked from both ends, and the opposite end's icon and port
            ' become the destination.
            If dr("iconIDa") = srcIconVar And dr("portA") = destportvar Then
                nid = CInt(dr("iconIDb"))
                connPort = dr("portB")
            ElseIf dr("iconIDb") = srcIconVar And dr("portB") = destportvar Then
                nid = CInt(dr("iconIDa"))
                connPort = dr("portA")
            Else
                Continue For
            End If
            ' The first connection matching the port decides the outcome: if its status is not
            ' "up" the frame is dropped without trying other rows. If no row matches, the loop
            ' ends and nothing is sent.
            If Not dr("Status") = "up" Then Exit Sub

            ' These fields are overwritten so the receiver sees this port as the source and its
            ' own port as the destination interface. ReceiveCDPads stores them as PortID and
            ' LocalInt.
            fp._deviceID = ID
            fp._deviceType = 0
            fp._sourceInterface = destportvar
            fp._DestinationInterface = connPort
            fp.Sframe = False
            ' A PC (type 2), router (0) or switch (1) at the far end receives the frame.
            If form1.devinmap(nid).Type = 2 Then
                form1.pc(form1.devinmap(nid).VnetdevID).ReceiveFPacket(fp)
            ElseIf form1.devinmap(nid).Type = 0 Then
                form1.router(form1.devinmap(nid).VnetdevID).ReceiveFrame(fp)
            ElseIf form1.devinmap(nid).Type = 1 Then
                form1.switch(form1.devinmap(nid).VnetdevID).ReceiveFrame(fp)
            End If
            Exit Sub
        Next
    End Sub
End Class
