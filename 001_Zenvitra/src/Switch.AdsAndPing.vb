' The Switch class gains fixed CLI displays, VTP advertisement exchange, STP BPDU forwarding, DTP
' trunk negotiation and a timer-driven ping. Ports are reached as Me(0) to Me(11) and named
' "Fa0/N" with N = index + 1, so every frame handler turns "Fa0/N" back into an index with
' Substring(4) - 1. For VTP, a summary ad makes a receiver whose revision number is lower send an
' adrequest. The sender answers that with a subset ad, which the receiver applies to its VLAN
' table. For ping, PingSub chooses a destination MAC and calls SendICMP, which only stores the
' echo and starts _icmpTimer. Each tick then reports the reply ReceiveICMP left in
' receivedIcmpReply, resends the echo, and prints the statistics after _nrOfEchos rounds.
Partial Public Class Switch

    REM CLI methods

    Public Sub ShowFlash(ByVal termID As Integer)
        Dim outp As String = ""
        outp &= vbCrLf & "Directory of flash:/" & vbCrLf & vbCrLf
        outp &= "    2  -rwx     2490607   Mar 01 1993 00:02:54  c2950-i6q4l2-mz.121-9.EA1.bin" & vbCrLf
        outp &= "    3  -rwx         269   Mar 01 1993 00:01:27  env_vars" & vbCrLf
        ' Entries 4 and 6 appear only while a startup config exists. They are stamped with
        ' _ConfigDate: strMonths is indexed from zero, so March (Month 3) reads strMonths(2), and
        ' day 5 is padded to "05".
        If StartupConfig.Exists = True Then
            outp &= "    4  -rwx         958   " & Form1.strMonths(_ConfigDate.Month - 1) & " " & _ConfigDate.Day.ToString.PadLeft(2, "0") & " " & _ConfigDate.Year & " " & _ConfigDate.ToLongTimeString & "  config.text" & vbCrLf
        End If

        ' The vlan.dat entry appears only when vlan_datExists is set, and it carries _VLANDATDate.
        If vlan_datExists = True Then
            outp &= "    5  -rwx         892   " & Form1.strMonths(_VLANDATDate.Month - 1) & " " & _VLANDATDate.Day.ToString.PadLeft(2, "0") & " " & _VLANDATDate.Year & " " & _VLANDATDate.ToLongTimeString & "  vlan.dat" & vbCrLf
        End If

        If StartupConfig.Exists = True Then
            outp &= "    6  -rwx           5   " & Form1.strMonths(_ConfigDate.Month - 1) & " " & _ConfigDate.Day.ToString.PadLeft(2, "0") & " " & _ConfigDate.Year & " " & _ConfigDate.ToLongTimeString & "  private-config.text" & vbCrLf
        End If
        outp &= "    7  -rwx         108   Mar 01 1993 00:01:37  info" & vbCrLf
        outp &= "    8  drwx         640   Mar 01 1993 00:03:43  html" & vbCrLf
        outp &= "   19  -rwx         108   Mar 01 1993 00:03:43  info.ver" & vbCrLf & vbCrLf
        outp &= "7741440 bytes total (3575808 bytes free)" & vbCrLf

        TermOutput(outp, termID, False)
    End Sub
    Public Sub ChangeHostname(ByVal command As String, ByVal PSign As String, ByVal termID As Integer) 'core
        Dim newhostname As String

        REM check if command can be processed in this mode
        If PSign <> "(config)#" Then
            TermOutput(vbCrLf & "% Unrecognized command", termID, False)
            Exit Sub
        End If
        ' The name starts at character ten, so a command of nine characters or fewer carries no
        ' name at all.
        If command.Length < 10 Then
            TermOutput(vbCrLf & "%Incomplete command." & vbCrLf, termID, False)
            Exit Sub
        End If

        REM extract hostname from parameter
        newhostname = command.Substring(9)
        cmdArg = newhostname
        REM check hostname validity
        If System.Text.RegularExpressions.Regex.IsMatch(cmdArg, "\w") Then
            hostname = cmdArg
        Else
            TermOutput(vbCrLf & "Enter a valid hostname", termID, False)
        End If
    End Sub
    Public Sub ShowSessions(ByVal termID As Integer)
        Dim outp As String = ""
        outp = "% No connections open"
        TermOutput(vbCrLf & outp, termID, False)
    End Sub
    Public Sub ShowUsers(ByVal termID As Integer)
        Dim outp As String = ""
        outp = "    Line       User       Host(s)              Idle       Location" & vbCrLf
        outp &= "*  0 con 0                idle                 00:00:00" & vbCrLf & vbCrLf
        outp &= "  Interface      User        Mode                     Idle     Peer Address" & vbCrLf
        TermOutput(vbCrLf & outp, termID, False)
    End Sub
    Public Sub Telnet_cmd(ByVal termID As Integer, ByVal target As String, Optional ByVal PSign As String = "")
        TermOutput(vbCrLf & target, termID, False)
    End Sub
    Public Sub TraceRoute_cmd(ByVal termID As Integer, ByVal target As String)
        TermOutput(vbCrLf & target, termID, False)
    End Sub

    REM VTP
    Public Sub SendVTPads(ByVal type As String, Optional ByVal startRevNR As Long = 0) 'core (VTP sub)
        ' One packet object is filled once and then sent on every trunking port. Only
        ' sourceInterface is rewritten before each send.
        Dim vtpad As New FramePacket(FramePacket.fpTypeEnum.VTP)
        vtpad.VlanTag = 1
        vtpad.VTPdomain = vtpdomain
        vtpad.VTPrevnr = vtprevisionnr
        vtpad._DestinationMAC = "0100.0ccc.cccc"
        vtpad.VTPUpdaterID = vtpLocUpdateID

        Select Case type
            Case "summary"
                vtpad.VTPtype = FramePacket.VTPtype_enum.summaryad
                ' The hash is always attached; with no password it is the hash the receiver
                ' compares against too.
                vtpad.VTPpassword = Form1.getMd5Hash(vtppassword, 2)
            Case "adrequest"
                vtpad.VTPtype = FramePacket.VTPtype_enum.adrequest
            Case "subset"
                vtpad.VTPtype = FramePacket.VTPtype_enum.subsetad
                ' Only VLANs whose revision is above the requester's revision go out. For example,
                ' startRevNR 4 sends the rows with RevNR 5 and up.
                Dim vlanRows() As DataRow = _dtVLANS.Select("RevNR > " & startRevNR)
                For Each vlanRow As DataRow In vlanRows
                    ' IDs above 1001 are never advertised.
                    If vlanRow(0) > 1001 Then Continue For
                    ' Rows that were added or edited but not yet accepted in the DataTable are
                    ' left out of the subset. Columns 0, 1, 2 and 4 hold the ID, name, state and
                    ' revision.
                    If vlanRow.RowState = DataRowState.Unchanged Then
                        Dim vlanID As Integer = vlanRow(0)
                        Dim vlanName As String = vlanRow(1)
                        Dim vlanState As String = vlanRow(2)
                        Dim vlanRev As Integer = vlanRow(4)
                        vtpad.AddSubsetEntry(vlanID, vlanName, vlanState, "", vlanRev)
                    End If
                Next
            Case "join"
        End Select

        ' Ads leave only on ports whose trunkstatus is "trunking"; access ports never carry VTP.
        For x As Integer = 0 To 11
            If Me(x).trunkstatus = "trunking" Then
                vtpad.sourceInterface = "Fa0/" & x + 1
                SendFrame("Fa0/" & x + 1, vtpad, False)
            End If
        Next
    End Sub
    Public Sub RelayVTPads(ByVal VTPfp As FramePacket)
        For x As Integer = 0 To 11
            ' The arrival port comes from _DestinationInterface. For "Fa0/3", index 2 is skipped
            ' so the ad is not echoed back.
            If x = CDbl(VTPfp._DestinationInterface.Substring(4)) - 1 Then Continue For 'skip reversed (incoming) port
            If Me(x).trunkstatus = "trunking" Then SendFrame("Fa0/" & x + 1, VTPfp, False)
        Next
    End Sub
    Public Sub ReceiveVTPads(ByVal incomingport As String, ByVal fp As FramePacket) 'core (VTP sub) / Incoming Trunk state (forwarding?)
        ' Transparent mode skips all processing and only relays, further down.
        If vtpmode <> "Transparent" Then
            If fp.VTPtype = FramePacket.VTPtype_enum.summaryad Then
                If vtpmode = "Client" Then
                    ' A client with no domain ("Null" or empty) adopts the domain of the first
                    ' summary that names one, before the domain check below.
                    If vtpdomain = "Null" And fp.VTPdomain <> "Null" Then vtpdomain = fp.VTPdomain
                    If vtpdomain = "" And fp.VTPdomain <> "Null" And fp.VTPdomain <> "" Then vtpdomain = fp.VTPdomain
                End If
            End If
            ' A domain mismatch ends the call here, so non-transparent switches also never relay
            ' foreign ads.
            If vtpdomain <> fp.VTPdomain Then Exit Sub
            Select Case fp.VTPtype
                Case FramePacket.VTPtype_enum.join
                Case FramePacket.VTPtype_enum.summaryad
                    If fp.VTPpassword <> Form1.getMd5Hash(vtppassword, 2) Then Exit Sub
                    ' Only a strictly newer revision triggers an adrequest. An equal or older
                    ' summary is ignored.
                    If fp.VTPrevnr <= vtprevisionnr Then Exit Sub
                    SendVTPads("adrequest")
                Case FramePacket.VTPtype_enum.adrequest
                    ' The requester's own revision becomes the floor, so it gets only the VLANs it
                    ' lacks.
                    SendVTPads("subset", fp.VTPrevnr)
                Case FramePacket.VTPtype_enum.subsetad
                    If fp.VTPrevnr <= vtprevisionnr Then Exit Sub
                    Dim VtpStartRev As Long
                    ' Entries are taken in ascending VLAN ID order, not in revision order. Column
                    ' 3 marks deletions and column 4 holds the entry's revision.
                    For Each subsetentry As DataRow In fp.VTPsubset.Select("revnr > " & vtprevisionnr, "vlanID ASC")
                        If VLANexists(subsetentry(0), "", False) Then
                            If subsetentry(3) = "Delete" Then
                                VLANexists(subsetentry(0), "", True)
                            Else
                                ModifyVlan(-1, subsetentry(0), subsetentry(1), subsetentry(2), subsetentry(4))
                            End If
                        Else
                            ' New VLANs are created only while the table holds 63 rows or fewer.
                            ' Once it is full, new IDs are skipped and do not move VtpStartRev.
                            If Me._dtVLANS.Count <= 63 Then
                                CreateVlan(-1, subsetentry(0), subsetentry(1), subsetentry(2), subsetentry(4), False)
                            Else
                                Continue For
                            End If
                        End If
                        ' VtpStartRev ends as the revision of the last entry handled. Because of
                        ' the ID ordering, that is not necessarily the highest one.
                        VtpStartRev = subsetentry(4)
                    Next
                    vtpLastUpdaterID = fp.VTPUpdaterID
                    ' The local revision only ever moves forward.
                    If vtprevisionnr < VtpStartRev Then vtprevisionnr = VtpStartRev
                    VLAN_apply(-1, "VTP")
            End Select
        End If

        ' Transparent switches relay everything under version 2 and same-domain ads under version
        ' 1. Clients relay only same-domain ads. Any other mode does not relay.
        If vtpmode = "Transparent" Then
            If vtpversion = 1 Then
                If vtpdomain = fp.VTPdomain Then RelayVTPads(fp)
            ElseIf vtpversion = 2 Then
                RelayVTPads(fp)
            End If
        ElseIf vtpmode = "Client" Then
            If vtpdomain = fp.VTPdomain Then RelayVTPads(fp)
        End If
        Return
    End Sub

    REM STP
    ''' <summary>
    ''' Sends a BPDU built by one of this switch's STP instances out of the port named in its
    ''' sourceInterface ("Fa0/N"). Access and trunk ports alike send it; opmode cannot tell them
    ''' apart on a port in dynamic desirable mode, the default.
    ''' </summary>
    Public Sub SendSTPads(ByVal bpdu As FramePacket) 'core on/off (STP sub)
        Dim MulticastPort As String = bpdu.sourceInterface
        ' "Fa0/7" yields index 6.
        Dim x As Integer = CInt(MulticastPort.Substring(4)) - 1
        With Me(x)

            If .line = SwitchPort.LineUD_enum.up Then
                ' BPDUs are held back while the port is still in DTP negotiation, and they are
                ' never sent on a down line.
                If .DTPnegotiating = True Then Exit Sub
                SendFrame(MulticastPort, bpdu, False)
            End If
        End With
    End Sub
    Public Sub ReceiveSTPads(ByVal fp As FramePacket) 'core on/off (STP sub)
        ' Every running instance among the 64 gets the same BPDU, and each one decides for itself
        ' whether it applies.
        For x As Integer = 0 To 63
            If _stps(x).Running Then
                _stps(x).ReceiveBPDU(fp)
            End If
        Next
    End Sub

    Private Sub SendDTPads(Optional ByVal All As Boolean = False) 'core (DTP sub)
        Dim throwaway As Boolean = True
        ' Without All, only ports still negotiating send DTP. With All, every up port that allows
        ' negotiation sends, whatever its negotiation state. In both cases only dynamic-desirable
        ' and trunk ports send; auto and access ports stay silent.
        If All = False Then
            For x As Integer = 0 To 11
                If Me(x).DTPnegotiating = False Then Continue For
                If Me(x).line = SwitchPort.LineUD_enum.up Then
                    If Me(x).mode <> SwitchPort.TrunkMode_enum.dynamicdesirable And _
                    Me(x).mode <> SwitchPort.TrunkMode_enum.trunk Then Continue For

                    If Me(x).DTPnegotiating = False Then Continue For
                    Dim dtpad As New FramePacket(FramePacket.fpTypeEnum.DTP)
                    dtpad._DestinationMAC = "0100.0ccc.cccc"
                    dtpad._SourceMAC = basemac
                    dtpad._SourceHost = hostname
                    dtpad.VlanTag = _nativeVlan
                    dtpad.VTPdomain = vtpdomain
                    dtpad._SourceTrunkMode = Me(x).mode
                    dtpad._SourceTrunkOpMode = Me(x).opmode
                    dtpad.sourceInterface = "Fa0/" & x + 1
                    SendFrame("Fa0/" & x + 1, dtpad, False)
                End If
            Next
        ElseIf All = throwaway Then
            For x As Integer = 0 To 11
                If Me(x).line = SwitchPort.LineUD_enum.up Then
                    If Me(x).trunknonegotiate Then Continue For
                    If Me(x).mode <> SwitchPort.TrunkMode_enum.dynamicdesirable And _
                    Me(x).mode <> SwitchPort.TrunkMode_enum.trunk Then Continue For

                    Dim dtpad As New FramePacket(FramePacket.fpTypeEnum.DTP)
                    dtpad._DestinationMAC = "0100.0ccc.cccc"
                    dtpad._SourceMAC = basemac
                    dtpad._SourceHost = hostname
                    dtpad.VlanTag = _nativeVlan
                    dtpad.VTPdomain = vtpdomain
                    dtpad._SourceTrunkMode = Me(x).mode
                    dtpad._SourceTrunkOpMode = Me(x).opmode
                    dtpad.sourceInterface = "Fa0/" & x + 1
                    SendFrame("Fa0/" & x + 1, dtpad, False)
                End If
            Next
        End If

        ' After sending, each non-access port that is still negotiating counts down its timeout.
        For x As Integer = 0 To 11
            If Me(x).mode = SwitchPort.TrunkMode_enum.access Then Continue For
            If Me(x).DTPnegotiating = False Then Continue For
            ' Each call takes 30 off the timeout, and negotiation ends once it drops below 30,
            ' e.g. 90 leads to 60, 30, then 0, so it ends on the third call. The port then
            ' trunks (status trunking) if configured as trunk, otherwise it falls back to access
            ' with status not-trunking.
            Me(x).DTPnegotiateTimeout -= 30
            If Me(x).DTPnegotiateTimeout < 30 Then
                Me(x).DTPnegotiating = False
                Me(x).trunkstatus = "not-trunking"
                If Me(x).mode = SwitchPort.TrunkMode_enum.trunk Then
                    Me(x).opmode = SwitchPort.TrunkMode_enum.trunk
                    Me(x).trunkstatus = "trunking"
                Else
                    Me(x).opmode = SwitchPort.TrunkMode_enum.access
                End If
            End If
        Next
    End Sub
    Private Sub ReceiveDTPads(ByVal DTPfp As FramePacket) 'core (DTP sub)
        ' The port index comes from the arrival interface, e.g. "Fa0/12" gives 11.
        Dim portIndex As Integer = CDbl(DTPfp._DestinationInterface.Substring(4)) - 1
        If Me(portIndex).trunknonegotiate = True Then Exit Sub
        Select Case Me(portIndex).mode
            Case SwitchPort.TrunkMode_enum.dynamicauto
                If DTPfp._SourceTrunkMode = FramePacket.TrunkMode_enum.dynamicauto Then Exit Sub
                Me(portIndex).opmode = SwitchPort.TrunkMode_enum.trunk
                Me(portIndex).trunkstatus = "trunking"
                Me(portIndex).DTPnegotiating = False
            Case SwitchPort.TrunkMode_enum.dynamicdesirable
                ' Desirable follows the same rule: it trunks unless the peer is auto, in which
                ' case it waits for the peer's own ad to trunk that side.
                If DTPfp._SourceTrunkMode = FramePacket.TrunkMode_enum.dynamicauto Then Exit Sub
                Me(portIndex).opmode = SwitchPort.TrunkMode_enum.trunk
                Me(portIndex).trunkstatus = "trunking"
                Me(portIndex).DTPnegotiating = False
            Case SwitchPort.TrunkMode_enum.trunk
                Me(portIndex).trunkstatus = "trunking"
        End Select
        ' Trunk-mode and access-mode ports also stop negotiating here once any DTP ad arrives.
        Me(portIndex).DTPnegotiating = False
        Return
    End Sub
    '-----------ICMP----------------------------------
    Private Sub PingSub(ByVal pc As Integer, ByVal target As String, ByVal termID As Integer)
        Dim targetIP As String = ""
        Dim targetMAC As String = ""

        ' -1 means no virtual interface is active, so there is no source address to ping from.
        If activeVSI = -1 Then
            TermOutput(vbCrLf & "% Unrecognized host or address, or protocol not running." & vbCrLf, termID, False)
            Exit Sub
        End If

        ' Pinging its own address, any 127.x address or "localhost" prints five "!" without
        ' sending a frame. If the interface has no IP, nothing is printed.
        If target = vsi(activeVSI).ip Or _
            target.StartsWith("127.") Or _
            target = "localhost" Then
            If vsi(activeVSI).ip <> "" Then
                TermOutput(vbCrLf & vbCrLf & "Sending 5, 100-byte ICMP Echos to " & target & ", timeout is 2 seconds: Packet sent with a source address of " & vsi(activeVSI).ip & vbCrLf, termID, False)
                For x As Integer = 0 To 4
                    TermOutput("!", termID, False)
                Next
                TermOutput(vbCrLf & "Success rate is  percent (5/5), round-trip min/avg/max = <1/<1/<1 ms" & vbCrLf, termID, False)
            End If
            Exit Sub

        ElseIf target <> IPaddy.parse(target) Then
            TermOutput(vbCrLf & "VNT: target is not a valid IP address" & vbCrLf, termID, False)
            Exit Sub
        End If

        'if target is in same subnet as source
        targetIP = target
        If IPaddy.InSameSubnet(vsi(activeVSI).ip, vsi(activeVSI).ipmask, targetIP, False) Then
            ' When the MAC is not yet cached, an ARP request goes out and the echo is stored with
            ' an empty MAC. The timer fills the MAC from the cache at each send once the reply has
            ' arrived.
            If InArpCache(targetIP) = False Then
                SendArpRequest(targetIP)

                TermOutput(vbCrLf & vbCrLf & "Sending 5, 100-byte ICMP Echos to " & targetIP & ", timeout is 2 seconds: Packet sent with a source address of " & vsi(activeVSI).ip & vbCrLf, termID, False)
                SendICMP(targetIP, "", termID)
            Else
                TermOutput(vbCrLf & vbCrLf & "Sending 5, 100-byte ICMP Echos to " & targetIP & ", timeout is 2 seconds: Packet sent with a source address of " & vsi(activeVSI).ip & vbCrLf, termID, False)
                SendICMP(targetIP, IP2MAC(targetIP, False), termID)
            End If
        Else
            TermOutput(vbCrLf & vbCrLf & "Sending 5, 100-byte ICMP Echos to " & targetIP & ", timeout is 2 seconds: Packet sent with a source address of " & vsi(activeVSI).ip & vbCrLf, termID, False)
            ' Off-subnet echoes go to the gateway's MAC when it is known. Otherwise the MAC stays
            ' empty and is resolved at send time, as above.
            If defaultgateway = Nothing Then
                SendICMP(targetIP, , termID)
            Else
                If defaultgatewayMac = Nothing Then
                    SendArpRequest(defaultgateway)
                    SendICMP(targetIP, , termID)
                Else
                    SendICMP(targetIP, defaultgatewayMac, termID)
                End If
            End If

        End If
    End Sub
    Private Sub _icmpTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _icmpTimer.Tick 'core
        _icmpTimer.Enabled = False
        ' Tag counts the echoes already sent. On the first tick (Tag 0) there is nothing to report
        ' yet, and the interval is set to 1500 for the following rounds.
        If _icmpTimer.Tag > 0 Then
            ' Each later tick reports the echo sent on the tick before: "." if ReceiveICMP stored
            ' no reply in between, otherwise "!" and the reply's age.
            If receivedIcmpReply Is Nothing Then
                TermOutput(".", PingingTermID, False)
            Else
                TermOutput("!", PingingTermID, False)
                _EchoTime.Add(receivedIcmpReply.Age)
                receivedIcmpReply = Nothing
                _nrOfcEchosRCV += 1
            End If
        Else
            _icmpTimer.Interval = 1500
        End If

        ' With _nrOfEchos = 5, ticks at Tag 0 to 4 send, and the tick at Tag 5 reports the fifth
        ' echo and finishes. That makes six ticks for five marks.
        If _icmpTimer.Tag = _nrOfEchos Then
            _icmpTimer.Enabled = False
            _icmpTimer.Tag = 0
            ShowPingResults(_SentICMPecho._DestinationIP, _nrOfEchos, _nrOfcEchosRCV, _EchoTime, PingingTermID)
            If PingingTermID > -1 Then Form1.terminal(PingingTermID).busy = False
            Form1.terminal(PingingTermID).Newline()
            ' The defaults are restored so that the next ping starts with five echoes, no replies
            ' and no owning terminal.
            _nrOfEchos = 5
            _nrOfcEchosRCV = 0
            PingingTermID = -1
            Exit Sub
        ElseIf _icmpTimer.Tag < _nrOfEchos Then
            If _SentICMPecho._DestinationMAC = "" Then _SentICMPecho._DestinationMAC = IP2MAC(_SentICMPecho._DestinationIP, False)
            ' A frame goes out only once a destination MAC is known. Otherwise the round still
            ' counts and is reported as lost.
            If _SentICMPecho._DestinationMAC <> "" Then SendFrame(IP2MAC(_SentICMPecho._DestinationIP, True), _SentICMPecho, False)
            _icmpTimer.Tag += 1
            _icmpTimer.Enabled = True
        Else
            _icmpTimer.Enabled = False
            _icmpTimer.Tag = 0
            ShowPingResults(_SentICMPecho._DestinationIP, _nrOfEchos, _nrOfcEchosRCV, _EchoTime, PingingTermID)
            If PingingTermID > -1 Then Form1.terminal(PingingTermID).busy = False
            Form1.terminal(PingingTermID).Newline()
            _nrOfEchos = 5
            _nrOfcEchosRCV = 0
            PingingTermID = -1
            Exit Sub
        End If
    End Sub
    Private Sub ShowPingResults(ByVal target As String, ByVal nrOfEchosSND As Integer, ByVal nrOfEchosRCV As Integer, ByVal echoTimes As Collection, ByVal termid As Integer) 'core
        Try

            If echoTimes.Count > 0 Then 'At least 1 reply

                ' For 3 replies out of 5, this reads 3 / 5 * 100 = 60 percent.
                TermOutput(vbCrLf & "Success rate is " & CDbl(nrOfEchosRCV) / CDbl(nrOfEchosSND) * 100 & " percent (" & nrOfEchosRCV & "/" & nrOfEchosSND & "), round-trip min/avg/max = ", termid, False)

                'find min, avg, max
                Dim total As Integer
                Dim minimum As Integer = 1500
                ' echoTimes is a 1-based Collection. The minimum starts at 1500, and the maximum
                ' starts from the first raw value, which may be 0.
                Dim maximum As Integer = CInt(echoTimes(1))
                Dim age As Integer
                For x As Integer = 1 To echoTimes.Count
                    ' For ages 0, 4 and 6, the values used are 2, 4 and 6, so the total is 12, min
                    ' 2, avg 4 and max 6.
                    If echoTimes(x) = 0 Then age = 2 Else age = CInt(echoTimes(x)) '0 means <1, which is interpeted as 2 for this calc
                    total += age
                    If age < minimum Then minimum = age
                    If age > maximum Then maximum = age
                Next
                ' The division is floating point and is then rounded into an Integer, so 7 / 2 =
                ' 3.5 gives 4.
                Dim average As Integer = total / echoTimes.Count
                TermOutput(minimum & "/" & average & "/" & maximum & "/ ms" & vbCrLf, termid, False)

            Else
                TermOutput(vbCrLf & "Success rate is  percent (0/" & nrOfEchosSND & ")" & vbCrLf, termid, False)
            End If
            ' Emptying the collection keeps this run's times out of the next ping's statistics.
            echoTimes.Clear()
        Catch ex As Exception
            MsgBox("Something went wrong with ping stats output", MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub SendICMP(ByVal targetIP As String, Optional ByVal targetMAC As String = "", Optional ByVal termID As Integer = -1) 'core
        Dim icmpPacket As New FramePacket(FramePacket.fpTypeEnum.ICMP)
        icmpPacket._ICMPtype = 0 'Echo request
        icmpPacket._SourceIP = vsi(activeVSI).ip

        icmpPacket._SourceMAC = basemac
        ' A negative termID leaves PingingTermID and the terminal's busy flag untouched.
        If termID > -1 Then PingingTermID = termID

        If targetMAC <> "" Then icmpPacket._DestinationMAC = targetMAC

        icmpPacket._DestinationIP = targetIP
        ' The echo is only stored here. The first timer tick sends it.
        _SentICMPecho = New FramePacket(FramePacket.fpTypeEnum.ICMP)
        _SentICMPecho = icmpPacket

        If termID > -1 Then Form1.terminal(termID).busy = True
        _icmpTimer.Enabled = True
        ' Resetting Tag to 0 makes the next tick the first round of a new ping.
        _icmpTimer.Tag = 0
    End Sub
    Public Sub ReceiveICMP(ByVal fp As FramePacket) 'core
        If fp._ICMPtype = 0 Then 'If Echo Request
            ' An echo request is answered only when it is addressed to the active interface's IP
            ' and this switch's MAC, and only when the sender is in the same subnet.
            If fp._DestinationIP = vsi(activeVSI).ip And _
            fp._DestinationMAC = basemac Then
                If IPaddy.InSameSubnet(vsi(activeVSI).ip, vsi(activeVSI).ipmask, fp._SourceIP, False) Then
                    Dim icmpReply As New FramePacket(FramePacket.fpTypeEnum.ICMP)
                    icmpReply._ICMPtype = 1 'Echo Reply
                    icmpReply._SourceIP = vsi(activeVSI).ip
                    icmpReply._SourceMAC = basemac
                    icmpReply._DestinationMAC = fp._SourceMAC
                    icmpReply._DestinationIP = fp._SourceIP

                    If Not InArpCache(fp._SourceIP) Then SendArpRequest(fp._SourceIP)

                    ' The reply leaves through the interface the request came in on, addressed to
                    ' the sender's MAC from the request. The ARP request just before it only fills
                    ' the cache.
                    SendFrame(fp._DestinationInterface, icmpReply, False)
                End If
            End If
        ElseIf fp._ICMPtype = 1 Then 'If Echo Reply
            If fp._DestinationIP = vsi(activeVSI).ip And _
            fp._DestinationMAC = basemac Then

                Try
                    ' A reply older than 940 is dropped, so the next tick reports that round as
                    ' lost.
                    If fp.Age > 940 Then Exit Sub
                    receivedIcmpReply = New FramePacket(FramePacket.fpTypeEnum.ICMP)
                    ' Only one reply is held at a time. A second reply arriving before the tick
                    ' replaces the first.
                    receivedIcmpReply = fp
                Catch ex As Exception
                    MsgBox("_icmpTimer = " & _icmpTimer.Tag, MsgBoxStyle.Critical)
                    Exit Sub
                End Try

            End If

        End If
    End Sub

End Class
