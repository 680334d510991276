' Drives the simulated switch's console. ParseCommand matches each typed line against the command
' list for the terminal's prompt sign, runs the matching handler and changes modes by setting that
' terminal's prompt sign. CompleteCommand, HelpQ and FinalCommand reuse the same per-mode lists
' for completion, help and expansion. The reload command hands control to ReloadTimer, whose ticks
' print a staged boot log to one terminal and then mark it to start a new session. All output goes
' through TermOutput, which writes to a terminal in Form1.terminal by index; per-switch fields
' such as the selected interface, the pending enable prompt and the logged-in terminals are shared
' by every terminal on the switch.
Imports System.Text.RegularExpressions
Imports Zenvitra.Terminal

Partial Public Class Switch

    'Switch members

    'Reload (really reboot...) members

    Public Sub StartSTPInstance(ByVal vlan As Integer)
        ' Starts the spanning-tree instance for vlan in the 64-slot _stps table. An instance that
        ' already exists for that VLAN is reused; otherwise the first slot whose vlanID is -1 gets
        ' a new STP. In both cases the bridge and root addresses are set to basemac, so this
        ' switch begins as its own root. When every slot holds another VLAN, nothing is started
        ' and nothing is reported.
        Dim vlanactive As Boolean = False
        For i = 0 To 63
            If _stps(i).vlanID = vlan Then
                ' Whatever root address the reused instance held is overwritten with basemac.
                _stps(i).bridgeAddress = basemac
                _stps(i).rootAddress = basemac
                _stps(i).Running = True
                vlanactive = True
                Exit For
            End If
        Next

        If Not vlanactive Then
            For i = 0 To 63
                ' -1 marks a free slot. The scan stops at the first one, so the VLAN gets a single
                ' instance.
                If _stps(i).vlanID = -1 Then
                    _stps(i) = New STP(ID, vlan)
                    _stps(i).bridgeAddress = basemac
                    _stps(i).rootAddress = basemac
                    _stps(i).Running = True

                    vlanactive = True
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Sub reload2(ByVal PSign As String, ByVal termID As Integer) 'Sub used to simulate a 'reload' of the switch. In reality the switch is not rebooted
        ' The terminal and prompt sign are kept in fields that ReloadTimer_Tick reads on every
        ' stage, so only one reload is tracked per switch at a time.
        ReloadTermID = termID
        ReloadPSign = PSign
        ' The busy flag stays set until the last stage of ReloadTimer_Tick clears it.
        Form1.terminal(ReloadTermID).busy = True
        TermOutput(vbCrLf & vbCrLf, termID)
        ' The first tick comes after the timer's current Interval, which the last stage leaves at
        ' 500 ms.
        ReloadTimer.Enabled = True
    End Sub

    Private Sub ReloadTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadTimer.Tick
        Dim reloadstring, copyrightstr, reloadstring2, reloadstring3 As String

        ' Tag counts the stages. The last stage resets it to 0, and each tick adds one, so each
        ' Case runs once per reload in order.
        ReloadTimer.Tag += 1
        ' Every tick first restores the default 500 ms gap. A Case that sets another Interval
        ' changes only the wait before the next stage; for example, stage 2 sets 2500, so stage 3
        ' appears 2.5 s later.
        ReloadTimer.Interval = 500

        Select Case ReloadTimer.Tag
            Case 1
                TermOutput("TEC2950 Boot Loader simulating (C2950-HBOOT-M) Version 12.1(11r)EA1" & vbCrLf & vbCrLf, ReloadTermID)
            Case 2
                TermOutput("Compiled Wed 27-Jul-06 06:51 by daltetia" & vbCrLf & vbCrLf & platform & " starting..." & vbCrLf & vbCrLf, ReloadTermID)
                ReloadTimer.Interval = 2500
            Case 3
                TermOutput("Base ethernet MAC Address: " & basemac & vbCrLf, ReloadTermID)
                TermOutput("Xmodem file system is available." & vbCrLf, ReloadTermID)
                TermOutput("Initializing Flash..." & vbCrLf, ReloadTermID)
                TermOutput("flashfs[0]: 15 files, 2 directories" & vbCrLf & "flashfs[0]: 0 orphaned files, 0 orphaned directories" & vbCrLf & "flashfs[0]: Total bytes: 7741440" & vbCrLf & "flashfs[0]: Bytes used: 4164608" & vbCrLf & "flashfs[0]: Bytes available: 3576832" & vbCrLf, ReloadTermID)
                TermOutput("flashfs[0]: flashfs fsck took 2 seconds." & vbCrLf, ReloadTermID)
                TermOutput("...done initializing flash." & vbCrLf & vbCrLf, ReloadTermID)
                TermOutput("File ""flash:/c2950-i6q4l2-mz.121-9.EA1.bin"" uncompressed and installed, entry point: 0x80010000." & vbCrLf & vbCrLf, ReloadTermID)
                TermOutput("executing..." & vbCrLf & vbCrLf, ReloadTermID)
                ReloadTimer.Interval = 1000
            Case 4
                TermOutput("Boot Sector Filesystem (bs:) installed, fsid: 3" & vbCrLf, ReloadTermID)
                TermOutput("Parameter Block Filesystem (pb:) installed, fsid: 4" & vbCrLf & vbCrLf, ReloadTermID)
                TermOutput("Loading ""flash:/c2950-i6q4l2-mz.121-9.EA1.bin""...#", ReloadTermID)
                ' This stage stays inside one tick. The thread running the handler sleeps for 53
                ' marks at 30 ms and 100 marks at 25 ms, about 4.1 s in total, and the last 100
                ' marks are written without delay.
                Dim j As Integer 'loop for the ####
                For j = 1 To 53
                    TermOutput("#", ReloadTermID)
                    Threading.Thread.Sleep(30)
                Next
                TermOutput(vbCrLf, ReloadTermID)
                For j = 1 To 100
                    TermOutput("#", ReloadTermID)
                    Threading.Thread.Sleep(25)
                Next
                For j = 1 To 100
                    TermOutput("#", ReloadTermID)
                Next
                TermOutput(vbCrLf & vbCrLf, ReloadTermID)
                ReloadTimer.Interval = 500

            Case 5
                TermOutput("00:00:13: %SPANTREE-5-EXTENDED_SYSID: Extended SysId enabled for type vlan" & vbCrLf, ReloadTermID)
            Case 6
                TermOutput("00:00:16: %SYS-5-CONFIG_I: Configured from memory by console" & vbCrLf, ReloadTermID)
            Case 7
                TermOutput("00:00:16: %SYS-5-RESTART: System restarted --" & vbCrLf, ReloadTermID)
            Case 8
                copyrightstr = "ZalbeRex.net Virtual Network Trainer (VNT)" & vbCrLf & _
                "Simulating Cisco IOS (tm) C2950 Software Version 12.1(9)EA1" & vbCrLf & _
                "Copyright (c) 2006 ZalbeRex.net" & vbCrLf & _
                "Compiled Wed 27-Jul-06 06:51 by daltetia" & vbCrLf
                TermOutput(copyrightstr & vbCrLf, ReloadTermID)
                ReloadTimer.Interval = 1000
            Case 9
                TermOutput("Initializing flashfs..." & vbCrLf, ReloadTermID)
            Case 10
                TermOutput("flashfs[1]: 15 files, 2 directories" & vbCrLf & "flashfs[1]: 0 orphaned files, 0 orphaned directories" & vbCrLf & "flashfs[1]: Total bytes: 7741440" & vbCrLf & "flashfs[1]: Bytes used: 4164608" & vbCrLf & "flashfs[1]: Bytes available: 3576832" & vbCrLf, ReloadTermID)
                ReloadTimer.Interval = 2000
            Case 11
                TermOutput("flashfs[1]: flashfs fsck took 2 seconds." & vbCrLf, ReloadTermID)
                ReloadTimer.Interval = 300
            Case 12
                TermOutput("flashfs[1]: Initialization complete." & vbCrLf, ReloadTermID)
                TermOutput("Done initializing flashfs." & vbCrLf, ReloadTermID)
            Case 13
                TermOutput("POST: System Board Test : ", ReloadTermID)
                ReloadTimer.Interval = 1500
            Case 14
                TermOutput("Passed" & vbCrLf, ReloadTermID)
                TermOutput("POST: Ethernet Controller Test : ", ReloadTermID)
                ReloadTimer.Interval = 500
            Case 15
                TermOutput("Passed" & vbCrLf, ReloadTermID)
            Case 16
                TermOutput("ASIC Initialization Passed" & vbCrLf & vbCrLf, ReloadTermID)
            Case 17
                TermOutput("POST: FRONT-END LOOPBACK TEST : ", ReloadTermID)
            Case 18
                TermOutput("Passed" & vbCrLf, ReloadTermID)
                ReloadTimer.Interval = 1000
            Case 19
                ' Only platform and basemac are live values in this hardware summary; the rest is
                ' fixed text.
                reloadstring = "cisco " & platform & " (RC32300) processor with 20710K bytes of memory." & vbCrLf
                reloadstring += "Processor board ID FOC0B27ZE2E" & vbCrLf & "Last reset from system-reset" & vbCrLf
                reloadstring += "Running Standard Image" & vbCrLf & "12 FastEthernet/IEEE 802.3 interface(s)" & vbCrLf
                reloadstring += "32K bytes of flash-simulated non-volatile configuration memory." & vbCrLf
                reloadstring += "Base ethernet MAC Address: " & basemac & vbCrLf
                reloadstring += "Motherboard assembly number: 73-5782-11" & vbCrLf
                reloadstring += "Power supply part number: 34-0965-01" & vbCrLf
                reloadstring += "Motherboard serial number: FOC0B27TEXP" & vbCrLf
                reloadstring += "Power supply serial number: TEI0B200F6P" & vbCrLf
                reloadstring += "Model revision number: J0" & vbCrLf
                reloadstring += "Motherboard revision number: A0" & vbCrLf
                reloadstring += "Model(number) : WS(-C2950 - 12)" & vbCrLf
                reloadstring += "System serial number: FOC0B27ZE2E" & vbCrLf

                TermOutput(reloadstring & vbCrLf, ReloadTermID)
            Case 20
                reloadstring2 = "ZalbeRex.Net is not sponsored by, endorsed by or affiliated with Cisco Systems, Inc. Cisco(c), " & _
                                "Cisco Systems(c), Catalyst(tm), CCDA(tm), CCNA(tm), CCDP(tm), CCNP(tm), CCIE(tm), CCSI(tm); the Cisco " & _
                                "Systems logo and the CCIE logo are trademarks or registered trademarks of Cisco Systems, Inc. in the United States and other countries." & vbCrLf
                TermOutput(reloadstring2 & vbCrLf, ReloadTermID)
                ReloadTimer.Interval = 1500
            Case 21
                reloadstring3 = vbCrLf & "% Please answer 'yes' or 'no'. Would you like to enter the initial configuration dialog? [yes/no]no" & vbCrLf
                TermOutput(reloadstring3 & vbCrLf, ReloadTermID)
            Case 22
                reloadstring3 = vbCrLf & "00:00:20: %LINEPROTO-5-UPDOWN: Line protocol on Interface Vlan1, changed state to state down" & vbCrLf
                reloadstring3 += vbCrLf & "Switch con0 is now available" & vbCrLf & vbCrLf & vbCrLf & vbCrLf
                reloadstring3 += vbCrLf & "Press RETURN to get started." & vbCrLf

                TermOutput(reloadstring3, ReloadTermID)

                ' Final stage. The timer is stopped and its Interval and Tag are reset, so the
                ' next reload2 starts again at stage 1 after 500 ms. The terminal is released and
                ' marked to start a new session, and ReloadTermID becomes -1 so no old target
                ' remains.
                ReloadTimer.Enabled = False
                ReloadTimer.Interval = 500
                ReloadTimer.Tag = 0
                Form1.terminal(ReloadTermID).busy = False
                Form1.terminal(ReloadTermID).SessionStart = True
                ReloadPSign = ""
                ReloadTermID = -1
        End Select


    End Sub

    Public Sub TermOutput(ByVal output As String, ByVal termID As Integer, Optional ByVal useMore As Boolean = False) 'Main output procedure for the switch
        ' Any exception, for example a termID outside Form1.terminal, is swallowed, and the text
        ' is simply not shown.
        Try
            If useMore = False Then
                Form1.terminal(termID).TextBoxConsole.AppendText(output)
            Else
                Dim splitarray
                Dim loopvariable As Integer
                ' Split on CrLf gives one element per line, so UBound is the line count minus one;
                ' text with three lines gives 2. Text that fits within the terminal's termsize is
                ' appended directly. Longer text goes to the terminal's own TermOutput with a
                ' leading CrLf.
                splitarray = Split(output, vbCrLf)
                loopvariable = UBound(splitarray)
                If loopvariable <= Form1.terminal(termID).termsize Then
                    Form1.terminal(termID).TextBoxConsole.AppendText(output)
                Else
                    Form1.terminal(termID).TermOutput(vbCrLf & output)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Sub NewTermSession(ByVal termID As Integer, ByVal type As Integer) 'If the same terminal is used to connect to different parts of the network, this Sub is used to initialize a new terminal session
        Dim connectionstr As String = ""
        ' Type 0 prints the console banner and type 1 the telnet banner. Any other value prints an
        ' empty string but still sets SessionStart.
        If type = 0 Then
            connectionstr = vbCrLf & "Switch con0 is now available" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & _
            vbCrLf & "Press RETURN to get started." & vbCrLf
        ElseIf type = 1 Then
            connectionstr = vbCrLf & "Telnet connection established, Press RETURN to get started." & vbCrLf & vbCrLf & vbCrLf & vbCrLf
        End If

        Form1.terminal(termID).SessionStart = True
        TermOutput(connectionstr, termID)
    End Sub

    Public Sub NotifyTerms(ByVal output As String) 'Used to notify all logged-in terminals on this switch of network events
        Dim i As Integer
        ' Walks every slot of Form1.terminal and skips empty ones. It notifies only terminals
        ' whose deviceID equals this switch's ID and whose device type is Switch, so a terminal
        ' attached to another kind of device with the same ID is left out.
        For i = 0 To Form1.terminal.Length - 1
            If Not Form1.terminal(i) Is Nothing Then
                If Form1.terminal(i).deviceID = ID And Form1.terminal(i).devicetype = DevType_enum.Switch Then
                    ' The prefix is the switch uptime as two-digit fields; for example, 1 h 5 min
                    ' 9 s gives "01:05:09: " before the message.
                    Form1.terminal(i).Notify(_upHours.ToString.PadLeft(2, "0") & ":" & _upMins.ToString.PadLeft(2, "0") & ":" & upsecs.ToString.PadLeft(2, "0") & ": " & output & vbCrLf)
                End If
            End If
        Next
    End Sub

    Public Sub ExitConfigMode(ByVal termID As Integer, ByVal prompt As String) 'Return from configuration mode to normal enabled mode
        ' Compares the full prompt including the current hostname, so callers pass hostname &
        ' PSign. Only VLAN configuration mode and VLAN database mode do work on leaving; the other
        ' configuration modes have empty cases and need no action here.
        Select Case prompt
            Case hostname & "(config)#" 'Global configuration mode
            Case hostname & "(config-if)#" 'Interface configuration mode
            Case hostname & "(config-subif)#" 'Sub interface configuration mode
            Case hostname & "(config-router)#" 'Router configuration mode
            Case hostname & "(config-line)#" 'Line configuration mode
            Case hostname & "(config-vlan)#" 'VLAN configuration mode
                ' Leaving (config-vlan)# passes the pending VLAN edits to VLAN_apply with the
                ' vlanconfigmode flag.
                VLAN_apply(termID, "vlanconfigmode")
            Case hostname & "(vlan)#" 'VLAN database mode
                VLAN_abort()
        End Select
    End Sub

    ''' <summary>
    ''' Sets the prompt sign of terminal ID for mode.
    ''' </summary>
    Public Function ChangeCLIMode(ByVal mode As CLImodeEnum, Optional ByVal ID As Integer = -1) As Boolean
        ' The stored sign is only the suffix that CLIcommandList and ParseCommand switch on; the
        ' hostname is never part of it. Modes without a case here return False and leave the
        ' prompt unchanged.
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
            Case CLImodeEnum.vlanconfig
                sign = "(config-vlan)#"
            Case CLImodeEnum.vlandatabase
                sign = "(vlan)#"
            Case Else
                Return False
        End Select
        Form1.terminal(ID).promptsign = sign
        Return True
    End Function

    Public Sub Delete()
        Finalize()
    End Sub

#Region "Command line"
    ' Command lists of the console, one per prompt sign; the word notation is described in
    ' CLIcommands.vb. The ports are FastEthernet 0/1 to 0/12.
    Private Shared ReadOnly cliShow() As String = {
        "show version", "show clock", "show sessions", "show users",
        "show interfaces", "show interfaces status|trunk", "show interfaces FastEthernet 0/<1-12>",
        "show interfaces FastEthernet 0/<1-12> status|trunk|switchport", "show interfaces Vlan <1-4094>",
        "show cdp", "show cdp neighbors", "show cdp neighbors detail", "show cdp entry WORD", "show cdp entry WORD protocols|version",
        "show cdp traffic", "show cdp interface", "show ip arp", "show arp",
        "show vlan", "show vlan brief|summary", "show vlan id <1-4094>", "show vlan name WORD",
        "show vtp status|counters|password", "show dtp",
        "show spanning-tree", "show spanning-tree root", "show spanning-tree vlan <1-4094>"}
    ''' <summary>
    ''' Shared fields are initialised in declaration order. cliShow must stay above cliUser, and
    ''' cliUser above cliPriv, because each is built with Concat from the one before it; moving one
    ''' earlier would run Concat on Nothing during type initialisation.
    ''' </summary>
    Private Shared ReadOnly cliUser() As String = cliShow.Concat(New String() {
        "enable", "exit", "logout", "ping WORD", "telnet WORD", "traceroute WORD", "help"}).ToArray
    ''' <summary>
    ''' Privileged mode therefore accepts every show and user command, plus these commands that only
    ''' it offers.
    ''' </summary>
    Private Shared ReadOnly cliPriv() As String = cliUser.Concat(New String() {
        "disable", "configure terminal", "vlan database",
        "copy running-config startup-config", "copy startup-config running-config", "write", "write memory", "write erase",
        "erase startup-config", "reload", "delete flash:vlan.dat", "clock set LINE", "dir", "dir flash:|nvram:",
        "debug cdp packets", "debug arp", "undebug cdp packets", "undebug arp", "undebug all",
        "clear cdp counters", "clear cdp table", "clear arp-cache", "clear mac-address-table", "clear mac-address-table dynamic",
        "show running-config", "show startup-config", "show flash", "show debugging",
        "show mac-address-table", "show mac-address-table aging-time|count|dynamic|static", "show mac-address-table address WORD",
        "show mac-address-table interface FastEthernet 0/<1-12>", "show mac-address-table vlan <1-4094>"}).ToArray
    ''' <summary>
    ''' Global configuration list. ParseCommand also falls back to it from the (config-...)#
    ''' sub-modes.
    ''' </summary>
    Private Shared ReadOnly cliConfig() As String = {
        "hostname WORD", "enable secret WORD", "enable password WORD", "no enable secret", "no enable password",
        "service password-encryption", "no service password-encryption", "line console 0", "line vty 0 4|15",
        "cdp run", "no cdp run", "cdp timer <5-254>", "cdp holdtime <10-255>",
        "interface FastEthernet 0/<1-12>", "interface Vlan <1-4094>",
        "ip http server", "no ip http server", "ip http port <0-65535>", "ip default-gateway A.B.C.D", "no ip default-gateway",
        "vtp domain WORD", "vtp mode server|client|transparent", "vtp password WORD", "vtp version 1|2",
        "vlan <1-4094>", "no vlan <1-4094>", "spanning-tree vlan <1-4094> priority <0-61440>", "exit", "end"}
    ''' <summary>
    ''' These are common to both kinds of interface. CLIcommandList appends cliIfFa or cliIfVlan to
    ''' them depending on intFA.
    ''' </summary>
    Private Shared ReadOnly cliIf() As String = {"shutdown", "no shutdown", "description LINE", "no description", "exit", "end"}
    Private Shared ReadOnly cliIfFa() As String = {
        "speed 10|100|auto", "duplex auto|full|half", "cdp enable", "no cdp enable",
        "switchport mode access|trunk", "switchport mode dynamic auto|desirable", "switchport nonegotiate", "no switchport nonegotiate",
        "switchport access vlan <1-4094>", "no switchport access vlan",
        "spanning-tree port-priority <0-240>", "spanning-tree cost <1-200000000>"}
    Private Shared ReadOnly cliIfVlan() As String = {"ip address A.B.C.D A.B.C.D", "no ip address"}
    Private Shared ReadOnly cliLine() As String = {"password WORD", "no password", "login", "no login", "exit", "end"}
    Private Shared ReadOnly cliVlanConfig() As String = {"name WORD", "state active|suspend", "shutdown", "exit", "end"}
    ''' <summary>
    ''' The VLAN database allows only IDs 1-1005, unlike the 1-4094 range of the config-mode vlan
    ''' command.
    ''' </summary>
    Private Shared ReadOnly cliVlanDatabase() As String = {
        "vlan <1-1005>", "vlan <1-1005> name WORD", "vlan <1-1005> state active|suspend", "no vlan <1-1005>",
        "apply", "abort", "reset", "show", "show changes|current|proposed", "exit"}
    Private lineType As String = "" 'con or vty, for (config-line)#
    Private enableTermID As Integer = -1 'terminal whose next line is the enable password
    ''' <summary>
    ''' Holds Terminal objects, not IDs. Entries are removed on exit or logout from user or
    ''' privileged mode, and the whole list is cleared on reload.
    ''' </summary>
    Private loginDone As New List(Of Terminal) 'consoles that passed the line password
    ''' <summary>
    ''' Set on every ParseCommand call, including lines that are then rejected.
    ''' </summary>
    Private lastPSign As String = ">" 'mode of the last line parsed, for FinalCommand

    Private Function CLIcommandList(ByVal PSign As String) As String()
        ' Maps a prompt sign to its command list. Any sign not listed, such as (config-subif)#,
        ' gets an empty list, so Match accepts nothing there.
        Select Case PSign
            Case ">"
                Return cliUser
            Case "#"
                Return cliPriv
            Case "(config)#"
                Return cliConfig
            Case "(config-if)#"
                ' The interface list depends on the selected interface. intFA above -1 means a
                ' FastEthernet port; otherwise the interface Vlan commands apply to the slot in
                ' intVSI.
                If intFA > -1 Then Return cliIf.Concat(cliIfFa).ToArray
                Return cliIf.Concat(cliIfVlan).ToArray
            Case "(config-line)#"
                Return cliLine
            Case "(config-vlan)#"
                Return cliVlanConfig
            Case "(vlan)#"
                Return cliVlanDatabase
        End Select
        Return New String() {}
    End Function

    ' The VSI slot of interface Vlan vlanID (-1 for none); with create a free slot is taken for it.
    Private Function CLIvsiSlot(ByVal vlanID As Integer, ByVal create As Boolean) As Integer
        ' The lookup covers slots 0 to 14, but creation only hands out slots 1 to 14 whose ID is
        ' 0. Example: with VLAN 20 absent, slots 1 and 2 in use and slot 3 at ID 0, slot 3 gets ID
        ' 20 and 3 is returned. With no free slot the result is -1.
        Dim i As Integer
        For i = 0 To 14
            If vsi(i).ID = vlanID Then Return i
        Next
        If create Then
            For i = 1 To 14
                If vsi(i).ID = 0 Then
                    vsi(i).ID = vlanID
                    Return i
                End If
            Next
        End If
        Return -1
    End Function

    Public Sub CompleteCommand(ByVal command As String, ByVal PSign As String, ByVal termID As Integer)
        ' Completion uses the same per-mode list as ParseCommand, so it offers only commands the
        ' mode accepts. The terminal line is rewritten only when completion changed it.
        Dim completed As String = CLIcommands.Complete(command, CLIcommandList(PSign))
        If completed <> command Then Form1.terminal(termID).ReplaceLine(completed)
    End Sub

    ''' <summary>
    ''' The command with its abbreviated words written out, in the mode of the last parsed line.
    ''' </summary>
    Public Function FinalCommand(ByVal command As String) As String
        ' Relies on lastPSign, which ParseCommand sets first, so calls made while a line is parsed
        ' expand it against that line's mode. ParseCommand uses this to hand the written-out line
        ' to handlers such as ChangeHostname.
        Return CLIcommands.Expand(command, CLIcommandList(lastPSign))
    End Function

    ''' <summary>
    ''' Runs one console line. Output begins with CrLf; the Terminal prints the prompt afterwards,
    ''' and a mode change sets the terminal's promptsign.
    ''' </summary>
    Public Sub ParseCommand(ByVal command As String, ByVal PSign As String, ByVal termID As Integer)
        ' Match fills w with the line's words in pattern order, so an argument such as the WORD in
        ' "ping WORD" is w(1). message receives the error text Match produces when nothing fits.
        Dim w() As String = Nothing
        Dim message As String = ""
        Dim cmd As String
        Dim i As Integer
        lastPSign = PSign
        ' The console asks for the line password once per session when login is set.
        If conlogin = "login" And consolepassword <> Nothing And Not loginDone.Contains(Form1.terminal(termID)) Then
            If command = consolepassword Then
                loginDone.Add(Form1.terminal(termID))
            Else
                TermOutput(vbCrLf & vbCrLf & "User Access Verification" & vbCrLf & vbCrLf & "Password:", termID, False)
            End If
            Exit Sub
        End If
        ' The line after "enable" is the password; the secret wins over the password.
        If enableTermID = termID Then
            enableTermID = -1
            ' With a secret set, only the secret is accepted, even when the typed text equals
            ' password; with no secret, password is compared. A failed attempt leaves the mode
            ' unchanged, and since enableTermID is already cleared the next line is parsed as a
            ' command.
            If (secret <> Nothing And command = secret) Or (secret = Nothing And command = password) Then
                ChangeCLIMode(CLImodeEnum.privileged, termID)
            Else
                TermOutput(vbCrLf & "% Bad secrets" & vbCrLf, termID, False)
            End If
            Exit Sub
        End If
        ' Match returns the matching pattern text rather than the typed text, which is why the
        ' cases below are written in list notation. An abbreviated line selects the full pattern.
        cmd = CLIcommands.Match(command, CLIcommandList(PSign), hostname & PSign, w, message)
        If cmd = "" Then
            ' The sub-modes also take the global commands, which leave them for (config)#.
            If PSign.StartsWith("(config-") AndAlso CLIcommands.Match(command, cliConfig, "", w, "") <> "" Then
                ExitConfigMode(termID, hostname & PSign)
                ChangeCLIMode(CLImodeEnum.globalconfig, termID)
                ParseCommand(command, "(config)#", termID)
                Exit Sub
            End If
            TermOutput(message, termID, False)
            Exit Sub
        End If

        ' A pattern shared by several modes, such as exit or shutdown, has a single case that
        ' checks PSign or the selected interface.
        Select Case cmd
            ' user and privileged mode
            Case "enable"
                ' A password is asked for only from user mode, and only when a secret or password
                ' is set. Otherwise, and always from privileged mode, the mode changes at once.
                If PSign = ">" And (secret <> Nothing Or password <> Nothing) Then
                    enableTermID = termID
                    TermOutput(vbCrLf & "Password:", termID, False)
                Else
                    ChangeCLIMode(CLImodeEnum.privileged, termID)
                End If
            Case "disable"
                ChangeCLIMode(CLImodeEnum.user, termID)
            Case "exit", "end"
                ' From user or privileged mode, both words end the session. In the VLAN database,
                ' both apply the changes and leave. In (config)#, or with end from any sub-mode,
                ' they return to privileged mode. Exit from a sub-mode returns to (config)#.
                If PSign = ">" Or PSign = "#" Then
                    ' Leaving the console ends the session.
                    loginDone.Remove(Form1.terminal(termID))
                    ChangeCLIMode(CLImodeEnum.user, termID)
                    NewTermSession(termID, 0)
                ElseIf PSign = "(vlan)#" Then
                    ' Leaving the VLAN database applies its changes first.
                    VLAN_apply(termID)
                    TermOutput(vbCrLf & "Exiting....", termID, False)
                    ' ExitConfigMode for (vlan)# runs VLAN_abort, so VLAN_apply has to come before
                    ' it or the applied state would not be reached.
                    ExitConfigMode(termID, hostname & PSign)
                    ChangeCLIMode(CLImodeEnum.privileged, termID)
                ElseIf PSign = "(config)#" Or cmd = "end" Then
                    ExitConfigMode(termID, hostname & PSign)
                    ' From a sub-mode, end also runs the (config)# exit step, so both levels are
                    ' left in order.
                    If PSign <> "(config)#" Then ExitConfigMode(termID, hostname & "(config)#")
                    ChangeCLIMode(CLImodeEnum.privileged, termID)
                Else
                    ExitConfigMode(termID, hostname & PSign)
                    ChangeCLIMode(CLImodeEnum.globalconfig, termID)
                End If
            Case "logout"
                loginDone.Remove(Form1.terminal(termID))
                ChangeCLIMode(CLImodeEnum.user, termID)
                NewTermSession(termID, 0)
            Case "help"
                showHelp(termID)
            Case "ping WORD"
                PingSub(ID, w(1), termID)
            Case "telnet WORD"
                Telnet_cmd(termID, w(1), PSign)
            Case "traceroute WORD"
                TraceRoute_cmd(termID, w(1))
            Case "configure terminal"
                ChangeCLIMode(CLImodeEnum.globalconfig, termID)
            Case "vlan database"
                VLAN_cmd("database", PSign, termID)
            Case "copy running-config startup-config", "write", "write memory"
                CopyRunStart(termID)
            Case "copy startup-config running-config"
                CopyStartRun()
            Case "write erase", "erase startup-config"
                EraseStartup()
                TermOutput(vbCrLf & "[OK]" & vbCrLf & "Erase of nvram: complete", termID, False)
            Case "reload"
                ' reload() runs first. Then every login is cleared and this terminal is put in
                ' user mode before reload2 starts the timed boot output.
                reload()
                loginDone.Clear()
                ChangeCLIMode(CLImodeEnum.user, termID)
                reload2(PSign, termID)
            Case "delete flash:vlan.dat"
                If vlan_datExists Then
                    delVLAN_DAT()
                Else
                    TermOutput(vbCrLf & "%Error deleting flash:vlan.dat (No such file or directory)", termID, False)
                End If
            Case "clock set LINE"
                ClockCommand(termID, True, w(2))
            Case "dir"
                Dir(termID)
            Case "dir flash:|nvram:"
                Dir(termID, w(1))
            Case "debug cdp packets", "debug arp"
                ' Substring drops the six-character "debug " prefix, so "debug cdp packets"
                ' becomes "cdp packets". The undebug case drops the eight characters of "undebug
                ' ".
                Debugcmd(cmd.Substring(6), True)
            Case "undebug cdp packets", "undebug arp"
                Debugcmd(cmd.Substring(8), False)
            Case "undebug all"
                Debugcmd("cdp packets", False)
                Debugcmd("arp", False)
            Case "clear cdp counters"
                ClearCDPcounters(termID)
            Case "clear cdp table"
                ClearCDPtable(termID)
            Case "clear arp-cache"
                ClearARP()
            Case "clear mac-address-table", "clear mac-address-table dynamic"
                FlushCAM()
            ' show
            Case "show version"
                ShowVersion(termID)
            Case "show clock"
                ClockCommand(termID, False)
            Case "show sessions"
                ShowSessions(termID)
            Case "show users"
                ShowUsers(termID)
            Case "show running-config"
                ShowRunning(termID)
            Case "show startup-config"
                ShowStartup(termID)
            Case "show flash"
                ShowFlash(termID)
            Case "show debugging"
                ShowDebugging(termID)
            Case "show interfaces"
                ShowInt(termID)
            Case "show interfaces status|trunk"
                ' ShowInterfaces shows switchport for one port only.
                If w(2) = "status" Then ShowIntStatus(termID) Else ShowIntTrunkMod(termID)
            Case "show interfaces FastEthernet 0/<1-12>"
                ' w(3) is the port word such as "0/5". Substring(2) leaves "5", and subtracting 1
                ' gives index 4, because ports are indexed 0 to 11.
                ShowInterfaces("", termID, CInt(w(3).Substring(2)) - 1)
            Case "show interfaces FastEthernet 0/<1-12> status|trunk|switchport"
                i = CInt(w(3).Substring(2)) - 1
                If w(4) = "status" Then
                    ShowIntStatus(termID, i)
                ElseIf w(4) = "trunk" Then
                    ShowIntTrunkMod(termID, i)
                Else
                    ShowInterfaces("", termID, i, "switchport")
                End If
            Case "show interfaces Vlan <1-4094>"
                ' Only existing interface Vlan slots are shown; an unknown VLAN prints nothing.
                i = CLIvsiSlot(CInt(w(3)), False)
                If i > -1 Then ShowInt(termID, i)
            Case "show cdp"
                ShowCDP(termID)
            Case "show cdp neighbors", "show cdp traffic", "show cdp interface"
                ShowCDP(termID, w(2))
            Case "show cdp neighbors detail"
                ShowCDP(termID, "neighbors detail")
            Case "show cdp entry WORD"
                ShowCDP(termID, "entry", w(3))
            Case "show cdp entry WORD protocols|version"
                ShowCDP(termID, "entry", w(3), w(4))
            Case "show ip arp", "show arp"
                ShowArp(termID)
            Case "show mac-address-table"
                ShowMACtable(termID)
            Case "show mac-address-table aging-time|count|dynamic|static", "show mac-address-table address WORD",
                 "show mac-address-table interface FastEthernet 0/<1-12>", "show mac-address-table vlan <1-4094>"
                ' Passes every word after "show mac-address-table" as one string; for example,
                ' "show mac-address-table vlan 10" gives "vlan 10".
                ShowMACtable(termID, String.Join(" ", w, 2, w.Length - 2))
            Case "show vlan"
                ShowVlan(termID)
            Case "show vlan brief|summary"
                If w(2) = "brief" Then ShowVlanBrief(termID) Else ShowVlanSummary(termID)
            Case "show vlan id <1-4094>"
                ShowVlan(termID, CInt(w(3)))
            Case "show vlan name WORD"
                ShowVlan(termID, 0, w(3))
            Case "show vtp status|counters|password"
                If w(2) = "status" Then ShowVTPstatus(termID, PSign) Else ShowVTP(termID, w(2))
            Case "show dtp"
                ShowDTP(termID, PSign)
            Case "show spanning-tree"
                ShowSpanningTree(termID)
            Case "show spanning-tree root"
                ShowSpanningTree(termID, -1, "root")
            Case "show spanning-tree vlan <1-4094>"
                ShowSpanningTree(termID, CInt(w(3)))

            ' (config)#
            Case "hostname WORD"
                ' The hostname, VTP domain and VTP password handlers get the whole expanded line
                ' through FinalCommand rather than single words from w.
                ChangeHostname(FinalCommand(command), PSign, termID)
            Case "enable secret WORD"
                secret = w(2)
            Case "enable password WORD"
                password = w(2)
            Case "no enable secret"
                secret = Nothing
            Case "no enable password"
                password = Nothing
            Case "service password-encryption", "no service password-encryption"
                ' The pattern text itself is stored, so servPWencrypt holds either the command or
                ' its "no" form; httpserver below works the same way.
                servPWencrypt = cmd
            Case "line console 0", "line vty 0 4|15"
                ' The first three letters of the second word decide the line: "console" gives con
                ' and "vty" stays vty.
                lineType = w(1).Substring(0, 3)
                ChangeCLIMode(CLImodeEnum.lineconfig, termID)
            Case "cdp run"
                cdprun = True
            Case "no cdp run"
                cdprun = False
            Case "cdp timer <5-254>"
                cdptimer = CInt(w(2))
            Case "cdp holdtime <10-255>"
                cdpholdtime = CInt(w(2))
            Case "interface FastEthernet 0/<1-12>"
                ' Selecting a port sets intFA to its 0-based index and clears intVSI. These two
                ' fields decide the (config-if)# command list and which interface the commands
                ' below change.
                intFA = CInt(w(2).Substring(2)) - 1
                intVSI = -1
                ChangeCLIMode(CLImodeEnum.interfaceconfig, termID)
            Case "interface Vlan <1-4094>"
                ' The slot is created if needed. When all slots are taken, the command is ignored
                ' and the mode does not change.
                i = CLIvsiSlot(CInt(w(2)), True)
                If i > -1 Then
                    intVSI = i
                    intFA = -1
                    ChangeCLIMode(CLImodeEnum.interfaceconfig, termID)
                End If
            Case "ip http server", "no ip http server"
                httpserver = cmd
            Case "ip http port <0-65535>"
                httpport = CInt(w(3))
            Case "ip default-gateway A.B.C.D"
                defaultgateway = w(2)
            Case "no ip default-gateway"
                defaultgateway = Nothing
            Case "vtp domain WORD"
                ChangeVTPdomain(FinalCommand(command), PSign, termID)
            Case "vtp mode server|client|transparent"
                ' The modes are kept capitalised ("Server").
                ChangeVTPmode(StrConv(w(2), VbStrConv.ProperCase), PSign, termID)
            Case "vtp password WORD"
                ChangeVTPpassword(FinalCommand(command), PSign, termID)
            Case "vtp version 1|2"
                ChangeVTPversion(termID, CInt(w(2)))
            Case "vlan <1-4094>"
                VlanConfigModeCmd(w(1), termID)
            Case "no vlan <1-4094>"
                VlanConfigModeCmd(w(2), termID, True)
            Case "spanning-tree vlan <1-4094> priority <0-61440>"
                ' Changes the first instance whose vlanID matches. If the VLAN has no instance,
                ' the priority is dropped without a message.
                For i = 0 To 63
                    If _stps(i).vlanID = CInt(w(2)) Then
                        _stps(i).ChangeBridgePriority(CInt(w(4)))
                        Exit For
                    End If
                Next

            ' (config-if)#, (config-vlan)#
            Case "shutdown", "no shutdown"
                ' The same patterns serve VLAN configuration and both interface kinds. A port
                ' keeps the command text, while an interface Vlan slot keeps a Boolean.
                If PSign = "(config-vlan)#" Then
                    ConfigVlanCmd(termID, "shutdown")
                ElseIf intFA > -1 Then
                    Me(intFA).shutdown = cmd
                Else
                    vsi(intVSI).shutdown = (cmd = "shutdown")
                End If
            Case "description LINE"
                If intFA > -1 Then Me(intFA).description = w(1) Else vsi(intVSI).description = w(1)
            Case "no description"
                If intFA > -1 Then Me(intFA).description = Nothing Else vsi(intVSI).description = Nothing
            Case "speed 10|100|auto"
                Select Case w(1)
                    Case "10"
                        Me(intFA).speed = SwitchPort.Speed_enum.ten
                    Case "100"
                        Me(intFA).speed = SwitchPort.Speed_enum.hundred
                    Case "auto"
                        Me(intFA).speed = SwitchPort.Speed_enum.auto
                End Select
            Case "duplex auto|full|half"
                ' Enum.Parse reads the typed word as a member name of Duplex_enum, so the words in
                ' the pattern have to match the member names.
                Me(intFA).duplex = [Enum].Parse(GetType(SwitchPort.Duplex_enum), w(1))
            Case "cdp enable", "no cdp enable"
                Me(intFA).cdpenable = (cmd = "cdp enable")
            Case "switchport mode access|trunk"
                Me(intFA).mode = [Enum].Parse(GetType(SwitchPort.TrunkMode_enum), w(2))
            Case "switchport mode dynamic auto|desirable"
                ' The dynamic modes are built by prefixing the word; for example, "desirable"
                ' becomes the member dynamicdesirable.
                Me(intFA).mode = [Enum].Parse(GetType(SwitchPort.TrunkMode_enum), "dynamic" & w(3))
            Case "switchport nonegotiate", "no switchport nonegotiate"
                Me(intFA).trunknonegotiate = (cmd = "switchport nonegotiate")
            Case "switchport access vlan <1-4094>"
                Me(intFA).vlan = CInt(w(3))
            Case "no switchport access vlan"
                ' Removing the access VLAN puts the port back in VLAN 1.
                Me(intFA).vlan = 1
            Case "spanning-tree port-priority <0-240>", "spanning-tree cost <1-200000000>"
                ' The instance of the port's VLAN.
                For i = 0 To 63
                    If _stps(i).vlanID = Me(intFA).vlan Then
                        ' w(1) is cost or port-priority, and the value is w(2), applied to port
                        ' intFA in that instance. A port whose VLAN has no instance keeps its
                        ' settings.
                        If w(1) = "cost" Then _stps(i).ChangePortCost(intFA, CInt(w(2))) Else _stps(i).ChangePortPriority(intFA, CInt(w(2)))
                        Exit For
                    End If
                Next
            Case "ip address A.B.C.D A.B.C.D"
                vsi(intVSI).ip = w(2)
                vsi(intVSI).ipmask = w(3)
                ' An interface that is up gets its ARP entry again with the new address.
                If vsi(intVSI).line = Zenvitra.VSI.LineUD_enum.up Then vsiChanged(vsi(intVSI).ID, SwitchPort.LineUD_enum.up)
            Case "no ip address"
                vsi(intVSI).ip = Nothing
                vsi(intVSI).ipmask = Nothing

            ' (config-line)#
            Case "password WORD", "no password"
                If cmd = "password WORD" Then cmdArg = w(1) Else cmdArg = Nothing
                ' lineType, set by the line command that entered this mode, decides whether the
                ' console or the vty password changes.
                If lineType = "con" Then consolepassword = cmdArg Else vtypassword = cmdArg
                ' The session that sets the password is already logged in.
                If Not loginDone.Contains(Form1.terminal(termID)) Then loginDone.Add(Form1.terminal(termID))
            Case "login", "no login"
                If cmd = "login" Then cmdArg = "login" Else cmdArg = Nothing
                ' "login" stores that word, which is the value the console check at the top of
                ' ParseCommand compares conlogin with.
                If lineType = "con" Then conlogin = cmdArg Else vtylogin = cmdArg
                If Not loginDone.Contains(Form1.terminal(termID)) Then loginDone.Add(Form1.terminal(termID))

            ' (config-vlan)#
            Case "name WORD"
                ConfigVlanCmd(termID, "name", False, w(1))
            Case "state active|suspend"
                ConfigVlanCmd(termID, "state " & w(1))

            ' (vlan)#
            Case "vlan <1-1005>"
                VLAN_cmd(w(1), PSign, termID)
            Case "vlan <1-1005> name WORD", "vlan <1-1005> state active|suspend"
                ' The three words are joined back; for example, "vlan 10 name Sales" passes "10
                ' name Sales" to VLAN_cmd.
                VLAN_cmd(w(1) & " " & w(2) & " " & w(3), PSign, termID)
            Case "no vlan <1-1005>"
                ' CShort is enough because the pattern limits the ID to 1-1005.
                DeleteVlan(termID, CShort(w(2)))
            Case "apply"
                VLAN_apply(termID)
            Case "abort"
                ' Leaving through ExitConfigMode discards the changes.
                TermOutput(vbCrLf & "Aborting....", termID, False)
                ExitConfigMode(termID, hostname & PSign)
                ChangeCLIMode(CLImodeEnum.privileged, termID)
            Case "reset"
                VLAN_reset(termID)
            Case "show"
                VLAN_show(termID)
            Case "show changes|current|proposed"
                VLAN_show(termID, w(1))
        End Select
    End Sub

    Public Sub HelpQ(ByVal command As String, ByVal PSign As String, ByVal termID As Integer)
        ' Help comes from the mode's own list. The global commands that sub-modes fall back to are
        ' not offered here.
        TermOutput(CLIcommands.Help(command, CLIcommandList(PSign)), termID, False)
    End Sub
#End Region

    Public Sub showHelp(ByVal termID As String)
        Dim helpstr As String = vbCrLf & "Help may be requested at any point in a command by entering" & vbCrLf & _
            "a question mark '?'.  If nothing matches, the help list will" & vbCrLf & _
            "be empty and you must backup until entering a '?' shows the" & vbCrLf & _
            "available options." & vbCrLf & _
            "Two styles of help are provided:" & vbCrLf & _
            "1. Full help is available when you are ready to enter a" & vbCrLf & _
            "   command argument (e.g. 'show ?') and describes each possible" & vbCrLf & _
            "   argument." & vbCrLf & _
            "2. Partial help is provided when an abbreviated argument is entered" & vbCrLf & _
            "   and you want to know what arguments match the input" & vbCrLf & _
            "   (e.g. 'show pr?'.)" & vbCrLf
        ' termID arrives as a String and is converted with CInt before output.
        TermOutput(vbCrLf & helpstr, CInt(termID))
    End Sub

    Public Sub Debugcmd(ByVal keyw As String, ByVal turnOn As Boolean)
        ' Unknown keywords match no case and change nothing; ParseCommand passes only "cdp
        ' packets" or "arp".
        Select Case keyw
            Case "cdp packets"
                _cdpDebugPackets = turnOn
            Case "arp"
                _arpDebugPackets = turnOn
        End Select
    End Sub

    Public Sub ShowDebugging(ByVal termID As Integer)
        TermOutput(vbCrLf & "blabla is on", termID)
    End Sub

    Public Sub ClockCommand(ByVal termID As Integer, ByVal setclock As Boolean, Optional ByVal timedate As String = "")
        Dim rnd As New Random
        If Not setclock Then
            ' Shown format: the time, a dot and a random 0-998 figure padded to three digits, then
            ' "UTC", the first three letters of the weekday, the month name from Form1.strMonths
            ' at Month - 1, the day and the year. A year of 1993 adds a leading "*".
            If Clock.Year = 1993 Then
                TermOutput(vbCrLf & "*" & Clock.ToLongTimeString & "." & rnd.Next(0, 999).ToString.PadLeft(3, "0") & " UTC " & Clock.DayOfWeek.ToString.Substring(0, 3) & " " & Form1.strMonths(Clock.Month - 1) & " " & Clock.Day & " " & Clock.Year, termID)
            Else
                TermOutput(vbCrLf & Clock.ToLongTimeString & "." & rnd.Next(0, 999).ToString.PadLeft(3, "0") & " UTC " & Clock.DayOfWeek.ToString.Substring(0, 3) & " " & Form1.strMonths(Clock.Month - 1) & " " & Clock.Day & " " & Clock.Year, termID)
            End If
        ElseIf Regex.IsMatch(timedate, "^\b\d{1,2}\b:\b\d{1,2}\b:\b\d{1,2}\b \b\d{1,2}\b \b\w{3}\b \b\d{1,4}\b$") Then
            Try
                Clock = DateTime.Parse(timedate)
                ' Unlike the show output, this confirmation does not pad the random figure.
                TermOutput(vbCrLf & "% Clock set to " & Clock.ToLongTimeString & "." & rnd.Next(0, 999).ToString & " UTC " & Clock.DayOfWeek.ToString.Substring(0, 3) & " " & Form1.strMonths(Clock.Month - 1) & " " & Clock.Day & " " & Clock.Year, termID)
            Catch ex As Exception
                TermOutput(vbCrLf & "% Invalid date or time.", termID)
            End Try
        Else
            TermOutput(vbCrLf & "% Invalid date or time.", termID)
        End If
    End Sub

    Public Sub ShowIntTrunkMod(ByVal termID As Integer, Optional ByVal intID As Integer = -1, Optional ByVal keyw As String = "")
        Dim trunkinfo As String = "Port        Mode         Encapsulation  Status        Native vlan" & vbCrLf
        If intID < 0 Then
            ' Each row is the short name padded to 12, the mode text padded to 13, fixed 802.1q
            ' encapsulation, trunkstatus padded to 14 and a fixed native VLAN of 1. Mode names are
            ' rewritten: dynamicauto shows as auto, access as Off and trunk as On.
            For i = 0 To 11
                trunkinfo = trunkinfo & Me(i).name.Replace("FastEthernet", "Fa").PadRight(12, " ") & Me(i).mode.ToString.Replace("dynamic", "").Replace("access", "Off").Replace("trunk", "On").PadRight(13, " ") & "802.1q         " & Me(i).trunkstatus.PadRight(14, " ") & "1" & vbCrLf
            Next
            ' TrimEnd removes the trailing line break, so the table ends the same way as the
            ' single-port row.
            trunkinfo = trunkinfo.TrimEnd(vbCrLf.ToCharArray)
        Else
            ' A negative intID selects the full table; any other value is used directly as a port
            ' index.
            trunkinfo = trunkinfo & Me(intID).name.Replace("FastEthernet", "Fa").PadRight(12, " ") & Me(intID).mode.ToString.Replace("dynamic", "").Replace("access", "Off").Replace("trunk", "On").PadRight(13, " ") & "802.1q         " & Me(intID).trunkstatus.PadRight(14, " ") & "1"
        End If
        TermOutput(vbCrLf & trunkinfo, termID)
    End Sub

    Public Sub ShowInterfaces(ByVal shintinfo As String, ByVal termID As Integer, Optional ByVal intID As Integer = -1, Optional ByVal keyw As String = "")
        Dim i As Integer
        Dim vlanname As String
        ' keyw picks the layout: empty for full interface details, "trunk" for the trunk table,
        ' "switchport" for the port's switchport settings. shintinfo is text to prefix, and
        ' ParseCommand passes it empty.
        Select Case keyw
            Case ""
                For i = 0 To 11
                    ' With intID set, the loop variable is forced to that port and the loop exits
                    ' after one pass, so a single port is shown; with -1 all 12 ports are shown.
                    If intID > -1 Then
                        i = intID
                    End If
                    shintinfo = shintinfo & Me(i).name & " is " & Me(i).link.ToString.Replace("administrativelydown", "administratively down") & ", line protocol is " & Me(i).line.ToString & vbCrLf
                    shintinfo = shintinfo & "  Hardware is Fast Ethernet, address is " & Me(i).mac & " (bia " & Me(i).mac & ")" & vbCrLf
                    shintinfo += "  MTU 1500 bytes, BW 10000 Kbit, DLY 1000 usec," & vbCrLf
                    shintinfo += "    reliability 255/255, txload 1/255, rxload 1/255" & vbCrLf
                    Select Case Me(i).duplex
                        ' Default and auto duplex print the same text, as do default and auto
                        ' speed below.
                        Case SwitchPort.Duplex_enum.[default]
                            shintinfo += "  Auto-duplex, "
                        Case SwitchPort.Duplex_enum.auto
                            shintinfo += "  Auto-duplex, "
                        Case SwitchPort.Duplex_enum.half
                            shintinfo += "  Half-duplex, "
                        Case SwitchPort.Duplex_enum.full
                            shintinfo += "  Full-duplex, "
                    End Select
                    Select Case Me(i).speed
                        Case SwitchPort.Speed_enum.[default]
                            shintinfo += "Auto-speed"
                        Case SwitchPort.Speed_enum.auto
                            shintinfo += "Auto-speed"
                        Case SwitchPort.Speed_enum.ten
                            shintinfo += "10-speed"
                        Case SwitchPort.Speed_enum.hundred
                            shintinfo += "100-speed"
                    End Select
                    shintinfo += vbCrLf & "  Encapsulation ARPA, loopback not set" & vbCrLf
                    shintinfo += "  ARP type: ARPA, ARP Timeout 04:00:00" & vbCrLf
                    ' From here the timings and counters are fixed text, the same for every port.
                    shintinfo += "  Last input 02:29:44, output never, output hang never" & vbCrLf
                    shintinfo += "  Last clearing of ""show interface"" counters never" & vbCrLf
                    shintinfo += "  Input queue: 0/75/0/0 (size/max/drops/flushes); Total output drops: 0" & vbCrLf
                    shintinfo += "  Queueing(strategy) : fifo()" & vbCrLf
                    shintinfo += "  Output queue :0/40 (size/max)" & vbCrLf
                    shintinfo += "  5 minute input rate 0 bits/sec, 0 packets/sec" & vbCrLf
                    shintinfo += "  5 minute output rate 0 bits/sec, 0 packets/sec" & vbCrLf
                    shintinfo += "     269 packets input, 71059 bytes, 0 no buffer" & vbCrLf
                    shintinfo += "     Received 6 broadcasts, 0 runts, 0 giants, 0 throttles" & vbCrLf
                    shintinfo += "     0 input errors, 0 CRC, 0 frame, 0 overrun, 0 ignored" & vbCrLf
                    shintinfo += "     7290 packets output, 429075 bytes, 0 underruns" & vbCrLf
                    shintinfo += "     0 output errors, 0 interface resets" & vbCrLf
                    shintinfo += "     0 output buffer failures, 0 output buffers swapped out" & vbCrLf
                    If intID > -1 Then
                        Exit For
                    End If
                Next
            Case "trunk"
                ' ShowIntTrunkMod prints the trunk table itself. shintinfo stays as passed and is
                ' still written after the Select.
                ShowIntTrunkMod(termID, intID, "")
            Case "switchport"
                ' Needs a real port index. The name uses intID + 1, so index 0 prints Fa0/1.
                shintinfo = shintinfo & "Name: Fa0/" & (intID + 1) & vbCrLf
                shintinfo += "  Switchport: Enabled" & vbCrLf
                shintinfo = shintinfo & "  Administrative Mode: " & Me(intID).mode.ToString.Replace("access", "static access").Replace("dynamic", "dynamic ") & vbCrLf
                shintinfo = shintinfo & "  Operational Mode: " & Me(intID).trunkstatus.ToString & vbCrLf
                shintinfo += "  Administrative Trunking Encapsulation: dot1q" & vbCrLf
                If Me(intID).trunknonegotiate Then
                    shintinfo += "  Negotiation of Trunking: Off" & vbCrLf
                Else
                    shintinfo += "  Negotiation of Trunking: On" & vbCrLf
                End If
                shintinfo = shintinfo & "  Access Mode VLAN: " & Me(intID).vlan
                vlanname = ""
                ' Scans all 64 VLAN table slots and skips IDs below 1. If several slots hold the
                ' port's VLAN, the last one's name is used.
                For v = 0 To 63
                    If vlan(v).ID >= 1 AndAlso vlan(v).ID = Me(intID).vlan Then
                        vlanname = vlan(v).name
                    End If
                Next
                shintinfo = shintinfo & " (" & vlanname & ")" & vbCrLf
                shintinfo = shintinfo & "  Trunking Native Mode VLAN: " & nativeVlan
                ' The same scan, this time for the switch-wide nativeVlan.
                For n = 0 To 63
                    If vlan(n).ID >= 1 AndAlso vlan(n).ID = nativeVlan Then
                        vlanname = vlan(n).name
                    End If
                Next
                shintinfo = shintinfo & " (" & vlanname & ")" & vbCrLf
                shintinfo += "  Voice VLAN: none" & vbCrLf
                shintinfo += "  Administrative private-vlan host-association: none" & vbCrLf
                shintinfo += "  Administrative private-vlan mapping: none" & vbCrLf
                shintinfo += "  Administrative private-vlan trunk native VLAN: none" & vbCrLf
                shintinfo += "  Administrative private-vlan trunk encapsulation: dot1q" & vbCrLf
                shintinfo += "  Administrative private-vlan trunk normal VLANs: none" & vbCrLf
                shintinfo += "  Administrative private-vlan trunk private VLANs: none" & vbCrLf
                shintinfo += "  Operational private-vlan: none" & vbCrLf
                shintinfo += "  Trunking VLANs Enabled: ALL" & vbCrLf
                shintinfo += "  Pruning VLANs Enabled: 2-1001" & vbCrLf
                shintinfo += "  Capture Mode Disabled" & vbCrLf
                shintinfo += "  Capture VLANs Allowed: ALL" & vbCrLf
                shintinfo += "  Protected: false" & vbCrLf
                shintinfo += "  Appliance trust: none" & vbCrLf
        End Select
        ' useMore is set here, so text with more lines than the terminal's termsize goes to the
        ' terminal's own TermOutput instead of being appended directly.
        TermOutput(vbCrLf & shintinfo, termID, True)
    End Sub

End Class
