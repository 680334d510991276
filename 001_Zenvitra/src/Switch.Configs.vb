' Renders the switch's show-interface, interface status and running-config text, and moves
' settings between the running state (the port, vsi and vlan arrays plus the password, CDP and
' HTTP fields) and the StartupConfig object. CopyRunStart copies running values into StartupConfig
' and marks it as existing. CopyStartRun reads them back but mostly applies only stored values
' that are not Nothing, so unset fields keep whatever the running state already holds. EraseRun
' returns the running fields to the same defaults that ShowRunning leaves out of its listing, and
' EraseStartup replaces StartupConfig with a fresh one marked as not existing. Twelve ports
' (indexes 0 to 11) and fifteen VSI slots (0 to 14) are walked throughout, and ShowInt and
' ShowRunning treat a VSI with ID 0 as unused.
Partial Public Class Switch

    ''' <summary>
    ''' vlanID is an index into vsi, not a VLAN number. When it is 0 or more, the loop jumps to that
    ''' slot the first time it meets any used slot, prints only that one and leaves. With the
    ''' default of -1, every slot whose ID is not 0 is printed in order. Only the status lines and
    ''' the address vary; the counters are fixed text.
    ''' </summary>
    Public Sub ShowInt(ByVal termID As Integer, Optional ByVal vlanID As Integer = -1)
        Dim i As Integer
        Dim sMessage As String = ""
        For i = 0 To 14
            If Not vsi(i).ID = 0 Then
                If vlanID > -1 Then
                    i = vlanID
                End If
                sMessage &= "Vlan" & vsi(i).ID & " is " & vsi(i).link.ToString & ", line protocol is " & vsi(i).line.ToString & vbCrLf
                sMessage &= "  Hardware is CPU Interface, address is " & _baseMac & " (bia " & _baseMac & ")" & vbCrLf
                ' The address line appears only when this VSI's line is up and its ID matches the
                ' active VSI's. It prints the active VSI's ip, and IPaddy.GetPrefix turns that
                ' VSI's mask into the slash length.
                If vsi(i).line = Zenvitra.VSI.LineUD_enum.up And vsi(activeVSI).ID = vsi(i).ID Then
                    If Not vsi(i).ip = "" And Not vsi(i).ip = Nothing Then
                        sMessage &= "  Internet address is " & vsi(activeVSI).ip & "/" & IPaddy.GetPrefix(vsi(activeVSI).ipmask) & vbCrLf
                    End If
                End If
                sMessage &= "  MTU 1500 bytes, BW 1000000 Kbit, DLY 10 usec," & vbCrLf & "    reliability 255/255, txload 1/255, rxload 1/255" & vbCrLf
                sMessage &= "  Encapsulation ARPA, loopback not set" & vbCrLf
                sMessage &= "  ARP type: ARPA, ARP Timeout 04:00:00" & vbCrLf
                sMessage &= "  Last input never, output never, output hang never" & vbCrLf
                sMessage &= "  Last clearing of ""show interface"" counters never" & vbCrLf
                sMessage &= "  Input queue: 0/75/0/0 (size/max/drops/flushes); Total output drops: 0" & vbCrLf
                sMessage &= "  Queueing strategy: fifo" & vbCrLf
                sMessage &= "  Output queue: 0/40 (size/max)" & vbCrLf
                sMessage &= "  5 minute input rate 0 bits/sec, 0 packets/sec" & vbCrLf
                sMessage &= "  5 minute output rate 0 bits/sec, 0 packets/sec" & vbCrLf
                sMessage &= "     0 packets input, 0 bytes, 0 no buffer" & vbCrLf
                sMessage &= "     Received 0 broadcasts (0 IP multicast)" & vbCrLf
                sMessage &= "     0 runts, 0 giants, 0 throttles" & vbCrLf
                sMessage &= "     0 input errors, 0 CRC, 0 frame, 0 overrun, 0 ignored" & vbCrLf
                sMessage &= "     0 packets output, 0 bytes, 0 underruns" & vbCrLf
                sMessage &= "     0 output errors, 3 interface resets" & vbCrLf
                sMessage &= "     0 output buffer failures, 0 output buffers swapped out" & vbCrLf
                'output one interface only and then exit
                If vlanID > -1 Then Exit For
            End If
        Next i
        ' A single interface is sent straight to the terminal with the True flag. The full list
        ' goes through ShowInterfaces instead, with -1 and an empty string.
        If vlanID > -1 Then
            TermOutput(vbCrLf & sMessage, termID, True)
            Exit Sub
        End If

        ShowInterfaces(sMessage & vbCrLf, termID, -1, "")
    End Sub

    ''' <summary>
    ''' intID is a port index from 0 to 11; when it is given, the loop jumps to it, writes one row
    ''' and stops. Each row is built from fixed-width padded columns, so the widths here must line
    ''' up with the header above.
    ''' </summary>
    Public Sub ShowIntStatus(ByVal termID As Integer, Optional ByVal intID As Integer = -1)
        Dim sOutput As String
        sOutput = "Port    Name               Status         Vlan       Duplex  Speed  Type" & vbCrLf
        Dim iCount As Integer
        For iCount = 0 To 11
            If intID > -1 Then iCount = intID
            ' The 1-based port number is computed before concatenation because + binds tighter
            ' than &, so index 0 prints as Fa0/1.
            sOutput &= ("Fa0/" & iCount + 1).ToString.PadRight(8, " ")
            sOutput &= Me.port(iCount).name.ToString.PadRight(19, " ")
            ' The Boolean text True or False is swapped for the status words.
            sOutput &= Me.port(iCount).connected.ToString.Replace("True", "connected").Replace("False", "notconnect").PadRight(15, " ")
            ' A stored VLAN of 0 is shown as 1, which is the VLAN EraseRun gives each port.
            If Me.port(iCount).vlan = 0 Then
                sOutput &= (Me.port(iCount).vlan + 1).ToString.PadRight(11, " ")
            Else
                sOutput &= Me.port(iCount).vlan.ToString.PadRight(11, " ")
            End If
            ' When duplex is left at auto or default, the column shows the negotiated
            ' duplexActual, prefixed a- when it resolved to full or half. A configured value is
            ' shown as set.
            If Me.port(iCount).duplex = SwitchPort.Duplex_enum.auto Or Me.port(iCount).duplex = SwitchPort.Duplex_enum.default Then
                Select Case Me.port(iCount).duplexActual
                    Case SwitchPort.Duplex_enum.auto
                        sOutput &= "auto    "
                    Case SwitchPort.Duplex_enum.full
                        sOutput &= "a-full  "
                    Case SwitchPort.Duplex_enum.half
                        sOutput &= "a-half  "
                    Case Else
                        sOutput &= "auto    "
                End Select
            Else
                If Me.port(iCount).duplex = SwitchPort.Duplex_enum.full Then
                    sOutput &= "full    "
                ElseIf Me.port(iCount).duplex = SwitchPort.Duplex_enum.half Then
                    sOutput &= "half    "
                Else
                    sOutput &= Me.port(iCount).duplex.ToString & "    "
                End If
            End If
            ' Speed works like duplex, using speedActual when speed is auto or default. A fixed
            ' speed other than ten or hundred adds nothing, which shifts the Type column left on
            ' that row.
            If (Me.port(iCount).speed = SwitchPort.Speed_enum.auto Or Me.port(iCount).speed = SwitchPort.Speed_enum.default) Then
                Select Case Me.port(iCount).speedActual
                    Case SwitchPort.Speed_enum.auto
                        sOutput &= "auto    "
                    Case SwitchPort.Speed_enum.ten
                        sOutput &= "a-10    "
                    Case SwitchPort.Speed_enum.hundred
                        sOutput &= "a-100  "
                    Case Else
                        sOutput &= "auto   "
                End Select
            Else
                If Me.port(iCount).speed = SwitchPort.Speed_enum.ten Then
                    sOutput &= "10     "
                ElseIf Me.port(iCount).speed = SwitchPort.Speed_enum.hundred Then
                    sOutput &= "100    "
                End If
            End If
            ' A port type of default is shown as 10/100BaseTX.
            If Me.port(iCount).type = "default" Then
                sOutput &= "10/100BaseTX  "
            Else
                sOutput &= Me.port(iCount).type & "  "
            End If
            sOutput &= vbCrLf
            If intID > -1 Then
                Exit For
            End If
        Next
        TermOutput(vbCrLf & sOutput, termID, False)
    End Sub

    ''' <summary>
    ''' termID arrives as a string and is converted with CDbl. Any value of -1 or below saves
    ''' silently, with no prompt lines and no [OK].
    ''' </summary>
    Public Sub CopyRunStart(ByVal termID As String)
        If CDbl(termID) > -1 Then
            TermOutput(vbCrLf & "Destination filename [startup-config]?" & vbCrLf, termID, False)
            TermOutput("Building configuration..." & vbCrLf, termID, False)
        End If
        ' Exists is set to 1 here so that CopyStartRun will later apply the saved cdprun.
        StartupConfig.Exists = 1
        _ConfigDate = Clock
        StartupConfig.secret = secret
        StartupConfig.password = password
        StartupConfig.hostname = hostname
        StartupConfig.conlogin = conlogin
        StartupConfig.consolepassword = consolepassword
        StartupConfig.vtylogin = vtylogin
        StartupConfig.vtypassword = vtypassword
        If CDbl(termID) > -1 Then
            ' A terminal history size other than 20 is written to the application settings, which
            ' EraseStartup clears with My.Settings.Reset.
            If Form1.terminal(termID).historysize <> 20 Then My.Settings.History = Form1.terminal(termID).historysize
        End If
        StartupConfig.servPWencrypt = servPWencrypt
        StartupConfig.defaultgateway = defaultgateway
        StartupConfig.httpserver = httpserver
        StartupConfig.httpport = httpport
        StartupConfig.cdprun = cdprun
        StartupConfig.cdptimer = cdptimer
        StartupConfig.cdpholdtime = cdpholdtime

        Dim i As Integer
        For i = 0 To 11
            StartupConfig.port(i).shutdown = Me.port(i).shutdown
            ' Testing the backing field _swpSpeed stores an unconfigured speed as the config's
            ' default value rather than what the speed property reports, so CopyStartRun can skip
            ' it. Duplex below follows the same rule.
            If Me.port(i)._swpSpeed = SwitchPort.Speed_enum.default Then
                StartupConfig.port(i).speed = swStartupConfig.SwitchPortConfig.Speed_enum.default
            Else
                StartupConfig.port(i).speed = Me.port(i).speed
            End If
            StartupConfig.port(i).vlan = Me.port(i).vlan
            If Me.port(i)._swpDuplex = SwitchPort.Duplex_enum.default Then
                StartupConfig.port(i).duplex = swStartupConfig.SwitchPortConfig.Duplex_enum.default
            Else
                StartupConfig.port(i).duplex = Me.port(i).duplex
            End If
            ' The description is copied only when one is set, so an empty one leaves the stored
            ' description as it was.
            If Not Me.port(i).description = Nothing Then StartupConfig.port(i).description = Me.port(i).description
            StartupConfig.port(i).cdpenable = Me.port(i).cdpenable
            StartupConfig.port(i).bandwidth = Me.port(i).bandwidth
            StartupConfig.port(i).mode = Me.port(i).mode
            StartupConfig.port(i).trunknonegotiate = Me.port(i).trunknonegotiate
            StartupConfig.port(i).name = Me.port(i).name
        Next i
        'parse vsi's
        For i = 0 To 14
            ' All fifteen VSI slots are copied, including unused ones with ID 0.
            StartupConfig.VSI(i).ID = vsi(i).ID
            StartupConfig.VSI(i).switchID = vsi(i).switchID
            StartupConfig.VSI(i).description = vsi(i).description
            StartupConfig.VSI(i).ip = vsi(i).ip
            StartupConfig.VSI(i).ipmask = vsi(i).ipmask
            StartupConfig.VSI(i).name = vsi(i).name
            StartupConfig.VSI(i).shutdown = vsi(i).shutdown
            StartupConfig.VSI(i).link = vsi(i).link
            StartupConfig.VSI(i).line = vsi(i).line
        Next i

        If CDbl(termID) > -1 Then TermOutput("[OK]" & vbCrLf, termID, False)
    End Sub
    Public Sub CopyStartRun()
        ' The clock is set back to a fixed start time each time the startup config is loaded.
        Clock = Date.Parse("14:42:26 Mar 1 1993")
        ' Each field is copied only when the stored value is not Nothing. For strings, an empty
        ' string counts the same as Nothing; for numbers, a stored 0 is skipped. In both cases the
        ' running value stays unchanged.
        If Not StartupConfig.secret = Nothing Then secret = StartupConfig.secret
        If Not StartupConfig.password = Nothing Then Password = StartupConfig.password
        If Not StartupConfig.hostname = Nothing Then hostname = StartupConfig.hostname
        If Not StartupConfig.conlogin = Nothing Then conlogin = StartupConfig.conlogin
        If Not StartupConfig.consolepassword = Nothing Then consolepassword = StartupConfig.consolepassword
        If Not StartupConfig.vtylogin = Nothing Then vtylogin = StartupConfig.vtylogin
        If Not StartupConfig.vtypassword = Nothing Then vtypassword = StartupConfig.vtypassword
        If Not StartupConfig.servPWencrypt = Nothing Then servPWencrypt = StartupConfig.servPWencrypt
        If Not StartupConfig.defaultgateway = Nothing Then defaultgateway = StartupConfig.defaultgateway
        If Not StartupConfig.httpserver = Nothing Then httpserver = StartupConfig.httpserver
        If Not StartupConfig.httpport = Nothing Then httpport = StartupConfig.httpport
        ' A saved "no cdp run" is False as in a startup config never saved, so only a saved one
        ' sets cdprun.
        If StartupConfig.Exists Then cdprun = StartupConfig.cdprun
        If Not StartupConfig.cdptimer = Nothing Then cdptimer = StartupConfig.cdptimer
        If Not StartupConfig.cdpholdtime = Nothing Then cdpholdtime = StartupConfig.cdpholdtime
        Dim i As Integer
        For i = 0 To 11
            If Not StartupConfig.port(i).speed = swStartupConfig.SwitchPortConfig.Speed_enum.default Then
                Me.port(i).speed = StartupConfig.port(i).speed
            End If
            If Not StartupConfig.port(i).duplex = swStartupConfig.SwitchPortConfig.Duplex_enum.default Then
                Me.port(i).duplex = StartupConfig.port(i).duplex
            End If
            If Not StartupConfig.port(i).description = Nothing Then
                Me.port(i).description = StartupConfig.port(i).description
            End If
            If Not StartupConfig.port(i).name = Nothing Then
                Me.port(i).name = StartupConfig.port(i).name
            End If
            ' cdpenable and trunknonegotiate are copied only when True, so a saved False never
            ' turns off a running True.
            If StartupConfig.port(i).cdpenable = True Then Me.port(i).cdpenable = StartupConfig.port(i).cdpenable
            If Not StartupConfig.port(i).bandwidth = Nothing Then Me.port(i).bandwidth = StartupConfig.port(i).bandwidth
            If Not StartupConfig.port(i).mode = Nothing Then Me.port(i).mode = StartupConfig.port(i).mode
            If StartupConfig.port(i).trunknonegotiate = True Then Me.port(i).trunknonegotiate = StartupConfig.port(i).trunknonegotiate
            If Not StartupConfig.port(i).type = Nothing Then Me.port(i).type = StartupConfig.port(i).type
            ' A stored vlan of 0 equals Nothing, so it is skipped and the port keeps its current
            ' VLAN.
            If Not StartupConfig.port(i).vlan = Nothing Then Me.port(i).vlan = StartupConfig.port(i).vlan
            If Not StartupConfig.port(i).shutdown = Nothing Then Me.port(i).shutdown = StartupConfig.port(i).shutdown

        Next i
    End Sub

    ''' <summary>
    ''' My.Settings.Reset clears all saved application settings before a fresh swStartupConfig is
    ''' built for this switch's ID. Setting Exists to 0 keeps CopyStartRun from applying the saved
    ''' cdprun.
    ''' </summary>
    Public Sub EraseStartup()
        My.Settings.Reset()
        StartupConfig = Nothing
        StartupConfig = New swStartupConfig(ID)
        StartupConfig.Exists = 0
    End Sub

    ''' <summary>
    ''' These values match the defaults that ShowRunning omits, such as cdp timer 60, holdtime 180
    ''' and HTTP port 80, so a freshly erased switch lists none of them. Port shutdown, mode and
    ''' name, and the vsi slots, are not changed here.
    ''' </summary>
    Public Sub EraseRun()
        secret = Nothing
        Password = Nothing
        hostname = "Switch"
        cdprun = True
        cdptimer = 60
        cdpholdtime = 180
        conlogin = Nothing
        consolepassword = Nothing
        vtylogin = Nothing
        vtypassword = Nothing
        vtpLastUpdaterID = "0.0.0.0"
        vtpversion = 1
        httpserver = "ip http server"
        httpport = 80
        'reset switchports
        Dim i As Integer
        For i = 0 To 11
            Me.port(i).description = Nothing
            Me.port(i).duplex = SwitchPort.Duplex_enum.default
            Me.port(i).type = Nothing
            Me.port(i).speed = SwitchPort.Speed_enum.default
            Me.port(i).link = SwitchPort.LinkUD_enum.down
            Me.port(i).vlan = 1
            Me.port(i).cdpenable = True
        Next
        intFA = -1 : intVSI = -1 : intVLAN = -1
    End Sub

    ''' <summary>
    ''' Builds the whole running configuration as one string and sends it in a single call after the
    ''' Building configuration line. Most optional lines are written only when the value differs
    ''' from the default that EraseRun sets.
    ''' </summary>
    Public Sub ShowRunning(ByVal termID As String)
        TermOutput(vbCrLf & "Building configuration...", termID, False)
        Dim sMessage As String = "!" & vbCrLf & "Version(12.1)" & vbCrLf & "!" & vbCrLf & "service timestamps debug uptime" & vbCrLf & "service timestamps log uptime" & vbCrLf & "!" & vbCrLf
        sMessage &= servPWencrypt & vbCrLf
        sMessage &= "!" & vbCrLf & "hostname " & hostname & vbCrLf
        sMessage &= "!" & vbCrLf & "ip subnet-zero" & vbCrLf & "!" & vbCrLf
        ' _vtpdomain and _vtpmode are read as fields here, while the VLAN block below tests the
        ' vtpmode property against Transparent.
        If Not _vtpdomain = Nothing Then sMessage &= "vtp domain " & _vtpdomain & vbCrLf
        If Not _vtpmode = Nothing Then
            sMessage &= "vtp mode " & _vtpmode & vbCrLf & "!" & vbCrLf
        End If
        sMessage &= "!" & vbCrLf & "spanning-tree mode pvst" & vbCrLf & "no spanning-tree optimize bpdu transmission" & vbCrLf & "spanning-tree extend system-id" & vbCrLf & "!" & vbCrLf
        ' The enable secret is always passed through Form1.getMd5Hash with 0, whatever the
        ' encryption setting. The passwords below are hashed with 1 only when servPWencrypt is not
        ' exactly no service password-encryption.
        If Not secret = Nothing Then
            sMessage &= "!" & vbCrLf & "enable secret " & Form1.getMd5Hash(secret, 0) & vbCrLf & "!" & vbCrLf
        Else
            sMessage &= "!" & vbCrLf
        End If
        If Not password = Nothing Then
            If servPWencrypt = "no service password-encryption" Then
                sMessage &= "enable password " & password & vbCrLf & "!" & vbCrLf
            Else
                sMessage &= "enable password " & Form1.getMd5Hash(password, 1) & vbCrLf & "!" & vbCrLf
            End If
        End If
        If Not cdprun Then sMessage &= "no cdp run" & vbCrLf
        If Not cdptimer = 60 Then sMessage &= "cdp timer " & cdptimer & vbCrLf
        If Not cdpholdtime = 180 Then sMessage &= "cdp holdtime " & cdpholdtime & vbCrLf
        sMessage &= "!" & vbCrLf
        ' Static VLANs are listed only in Transparent mode, from slots 1 to 63, skipping any with
        ' an ID of 1002 to 1005. Slot 0 is never read here.
        If vtpmode = "Transparent" Then
            Dim i As Integer
            'add static vlans
            For i = 1 To 63
                If vlan(i).ID >= 1 Then
                    If vlan(i).ID = 1002 Or vlan(i).ID = 1003 Or vlan(i).ID = 1004 Or vlan(i).ID = 1005 Then Continue For
                    sMessage &= "vlan " & vlan(i).ID & vbCrLf
                    sMessage &= " name " & vlan(i).name & vbCrLf
                    sMessage &= " status " & vlan(i).status & vbCrLf & "!" & vbCrLf
                End If
            Next
        End If
        Dim iswitchport As Integer
        For iswitchport = 0 To 11
            ' The port's name is written as its interface header line.
            sMessage &= Me.port(iswitchport).name & vbCrLf
            If Not Me.port(iswitchport).description = Nothing Then sMessage &= " description " & Me.port(iswitchport).description & vbCrLf
            ' shutdown is held as a command string and is printed as is unless it reads default.
            If Not Me.port(iswitchport).shutdown = "default" Then sMessage &= " " & Me.port(iswitchport).shutdown & vbCrLf
            If Not Me.port(iswitchport)._swpSpeed = SwitchPort.Speed_enum.default Then
                If Me.port(iswitchport).speed = SwitchPort.Speed_enum.auto Then
                    sMessage &= " speed auto" & vbCrLf
                ElseIf Me.port(iswitchport).speed = SwitchPort.Speed_enum.ten Then
                    sMessage &= " speed 10" & vbCrLf
                ElseIf Me.port(iswitchport).speed = SwitchPort.Speed_enum.hundred Then
                    sMessage &= " speed 100" & vbCrLf
                End If
            End If
            ' The duplex line prints the enum name directly, so full gives duplex full.
            If Not Me.port(iswitchport)._swpDuplex = SwitchPort.Duplex_enum.default Then sMessage &= " duplex " & (Me.port(iswitchport).duplex).ToString & vbCrLf
            If Not Me.port(iswitchport).vlan = 1 Then sMessage &= " switchport access vlan " & Me.port(iswitchport).vlan & vbCrLf
            ' Mode is printed unless the backing field is dynamicdesirable. The Replace inserts
            ' the missing space, so dynamicauto becomes switchport mode dynamic auto.
            If Not Me.port(iswitchport)._swpTrunkMode = SwitchPort.TrunkMode_enum.dynamicdesirable Then
                sMessage &= " switchport mode " & (Me.port(iswitchport).mode).ToString.Replace("dynamic", "dynamic ") & vbCrLf
            End If
            If Not Me.port(iswitchport).trunknonegotiate = Nothing Then If Me.port(iswitchport).trunknonegotiate = True Then sMessage &= " switchport nonegotiate" & vbCrLf
            If Me.port(iswitchport).cdpenable = False Then
                sMessage &= " no cdp enable" & vbCrLf
            End If
            sMessage &= "!" & vbCrLf
        Next
        ' VSI 0 is always written, even with ID 0, while slots 1 to 14 appear only when their ID
        ' is not 0.
        sMessage &= "!" & vbCrLf & "interface Vlan " & vsi(0).ID & vbCrLf
        If vsi(0).ip = Nothing Then
            sMessage &= " no ip address " & vbCrLf
        Else
            sMessage &= " ip address " & vsi(0).ip & " " & vsi(0).ipmask & vbCrLf
        End If
        sMessage &= " no ip route-cache" & vbCrLf
        If vsi(0).shutdown = True Then
            sMessage &= " shutdown" & vbCrLf & "!" & vbCrLf
        Else
            sMessage &= " no shutdown" & vbCrLf & "!" & vbCrLf
        End If
        Dim i1 As Integer
        For i1 = 1 To 14
            If Not vsi(i1).ID = 0 Then
                sMessage &= "!" & vbCrLf & "interface Vlan " & vsi(i1).ID & vbCrLf
                If vsi(i1).ip = Nothing Then
                    sMessage &= " no ip address " & vbCrLf
                Else
                    sMessage &= " ip address " & vsi(i1).ip & " " & vsi(i1).ipmask & vbCrLf
                End If
                sMessage &= " no ip route-cache" & vbCrLf
                If vsi(i1).shutdown = True Then
                    sMessage &= " shutdown" & vbCrLf & "!" & vbCrLf
                Else
                    sMessage &= " no shutdown" & vbCrLf & "!" & vbCrLf
                End If
            End If
        Next
        sMessage &= "!" & vbCrLf & "ip classless" & vbCrLf & "!" & vbCrLf
        sMessage &= httpserver & vbCrLf
        ' An HTTP port of 0 counts as unset and, like 80, adds only the separator line.
        If httpport <> 80 And httpport <> Nothing Then
            sMessage &= "ip http port " & httpport & vbCrLf & "!" & vbCrLf
        Else
            sMessage &= "!" & vbCrLf
        End If
        If Not defaultgateway = Nothing Then sMessage &= "ip default-gateway " & defaultgateway & vbCrLf & "!" & vbCrLf
        sMessage &= "line con 0" & vbCrLf
        ' The console login line is written only when a console password is set, while the vty
        ' login line is written on its own.
        If Not consolepassword = Nothing Then
            If servPWencrypt = "no service password-encryption" Then
                sMessage &= " password " & consolepassword & vbCrLf
            Else
                sMessage &= " password " & Form1.getMd5Hash(consolepassword, 1) & vbCrLf
            End If
            If Not conlogin = Nothing Then sMessage &= " " & conlogin & vbCrLf
        End If
        sMessage &= "line vty 0 15" & vbCrLf
        If Not vtylogin = Nothing Then sMessage &= " " & vtylogin & vbCrLf
        If Not vtypassword = Nothing Then
            If servPWencrypt = "no service password-encryption" Then
                sMessage &= " password " & vtypassword & vbCrLf
            Else
                sMessage &= " password " & Form1.getMd5Hash(vtypassword, 1) & vbCrLf
            End If
        End If
        sMessage &= "!" & vbCrLf & _
        "no scheduler allocate" & vbCrLf & _
        "!" & vbCrLf & _
        "end"
        ' The text goes out through the terminal object indexed by termID, converted from its
        ' string form. The earlier Building configuration line used this class's TermOutput
        ' instead.
        Form1.terminal(termID).TermOutput(vbCrLf & sMessage & vbCrLf)
    End Sub
End Class
