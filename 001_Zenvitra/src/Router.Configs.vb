Option Explicit On
Option Strict On

Partial Public Class Router

#Region "Declarations"

    'router ospf stuff

#End Region


    ''' <summary>
    ''' Saves the running settings into StartupConfig. termID must be numeric text, because CDbl
    ''' fails on anything else, such as "Clipboard". A negative ID performs the save without
    ''' printing anything.
    ''' </summary>
    Public Sub CopyRunStart(ByVal termID As String)

        'If errors encountered send a msg to the terminal
        If CDbl(termID) > -1 Then
            TermOutput(vbCrLf & "Destination filename [startup-config]?" & vbCrLf, CInt(termID), False)
            TermOutput("Building configuration..." & vbCrLf, CInt(termID), False)
        End If

        'globals
        StartupConfig.Exists = True
        ' Stamps the save with the current simulated clock, taken at the moment the copy is made.
        _ConfigDate = Clock
        StartupConfig.secret = secret
        StartupConfig.password = password
        StartupConfig.hostname = hostname
        StartupConfig.conlogin = conlogin
        StartupConfig.consolepassword = consolepassword
        StartupConfig.vtylogin = vtylogin
        StartupConfig.vtypassword = vtypassword
        'Save history size globally
        If CDbl(termID) > -1 Then
            ' A history size of 20 is treated as the default and is not stored. Only a changed
            ' size is written to My.Settings, and EraseStartup's Reset clears it again.
            If Form1.terminal(CInt(termID)).historysize <> 20 Then
                My.Settings.History = Form1.terminal(CInt(termID)).historysize
            End If
        End If

        StartupConfig.servPWencrypt = servPWencrypt
        StartupConfig.defaultgateway = defaultgateway
        StartupConfig.httpserver = httpserver
        StartupConfig.httpport = httpport
        StartupConfig.cdprun = cdprun
        StartupConfig.cdptimer = cdptimer
        StartupConfig.cdpholdtime = cdpholdtime

        'FastEthernetInts and SerPorts
        For X As Int32 = 0 To 1
            StartupConfig.port(X).shutdown = Me.port(X).shutdown
            ' The speed and duplex enums are converted by their numeric value, so FastEthernetInt
            ' and rtStartupConfig.FAPortConfig must keep the same numbers for the same members.
            StartupConfig.port(X).speed = CType(Me.port(X).speed, rtStartupConfig.FAPortConfig.Speed_enum)
            StartupConfig.port(X).duplex = CType(Me.port(X).duplex, rtStartupConfig.FAPortConfig.Duplex_enum)
            StartupConfig.port(X).type = Me.port(X).type
            ' An empty running description leaves the previously saved description in place.
            If Me.port(X).description <> CStr(Nothing) Then StartupConfig.port(X).description = Me.port(X).description
            StartupConfig.port(X).cdpenable = Me.port(X).cdpenable
            StartupConfig.port(X).bandwidth = Me.port(X).bandwidth
            StartupConfig.port(X).keepalive = Me.port(X).keepalive
            StartupConfig.port(X).keepaliveperiod = Me.port(X).keepaliveperiod
            StartupConfig.port(X).keepaliveretries = Me.port(X).keepaliveretries
            StartupConfig.port(X).name = Me.port(X).name

        Next
        For Y As Int32 = 0 To 3
            StartupConfig.serport(Y).shutdown = Me.serport(Y).shutdown
            If Me.serport(Y).description <> CStr(Nothing) Then StartupConfig.serport(Y).description = Me.serport(Y).description
        Next

        If CDbl(termID) > -1 Then TermOutput("[OK]" & vbCrLf, CInt(termID), False)

    End Sub

    ''' <summary>
    ''' Loads the saved settings into the running state. A saved string that is Nothing or "" counts
    ''' as unset and leaves the running value unchanged, because VB string comparison treats Nothing
    ''' and "" as equal.
    ''' </summary>
    Public Sub CopyStartRun()

        ' The simulated clock restarts at a fixed date on every load, whatever time the save was
        ' made.
        Clock = Date.Parse("14:42:26 Mar 1 1993")
        If StartupConfig.secret <> CStr(Nothing) Then secret = StartupConfig.secret
        If StartupConfig.password <> CStr(Nothing) Then password = StartupConfig.password
        If StartupConfig.hostname <> CStr(Nothing) Then hostname = StartupConfig.hostname
        If StartupConfig.conlogin <> CStr(Nothing) Then conlogin = StartupConfig.conlogin
        If StartupConfig.consolepassword <> CStr(Nothing) Then consolepassword = StartupConfig.consolepassword
        If StartupConfig.vtylogin <> CStr(Nothing) Then vtylogin = StartupConfig.vtylogin
        If StartupConfig.vtypassword <> CStr(Nothing) Then vtypassword = StartupConfig.vtypassword
        If StartupConfig.servPWencrypt <> CStr(Nothing) Then servPWencrypt = StartupConfig.servPWencrypt
        If StartupConfig.defaultgateway <> CStr(Nothing) Then defaultgateway = StartupConfig.defaultgateway
        If StartupConfig.httpserver <> CStr(Nothing) Then httpserver = StartupConfig.httpserver
        ' For an Integer, Nothing is 0, so a saved port of 0 keeps the current running port.
        If StartupConfig.httpport <> Nothing Then httpport = StartupConfig.httpport
        ' A saved "no cdp run" is False as in a startup config never saved, so only a saved one
        ' sets cdprun.
        If StartupConfig.Exists Then cdprun = StartupConfig.cdprun
        If StartupConfig.cdptimer <> Nothing Then cdptimer = StartupConfig.cdptimer
        If StartupConfig.cdpholdtime <> Nothing Then cdpholdtime = StartupConfig.cdpholdtime

        'FastEthernetInts and SerPorts
        For X As Int32 = 0 To 1
            ' This is the reverse enum conversion by numeric value, so both enum types must stay
            ' aligned.
            port(X).speed = CType(StartupConfig.port(X).speed, FastEthernetInt.Speed_enum)
            port(X).duplex = CType(StartupConfig.port(X).duplex, FastEthernetInt.Duplex_enum)
            If StartupConfig.port(X).description <> CStr(Nothing) Then port(X).description = StartupConfig.port(X).description
            port(X).name = StartupConfig.port(X).name
            port(X).cdpenable = StartupConfig.port(X).cdpenable
            port(X).bandwidth = StartupConfig.port(X).bandwidth
            port(X).keepalive = StartupConfig.port(X).keepalive
            port(X).keepaliveperiod = StartupConfig.port(X).keepaliveperiod
            port(X).keepaliveretries = StartupConfig.port(X).keepaliveretries
            port(X).type = StartupConfig.port(X).type
            port(X).shutdown = StartupConfig.port(X).shutdown

        Next
        For Y As Int32 = 0 To 3
            If StartupConfig.serport(Y).description <> CStr(Nothing) Then serport(Y).description = StartupConfig.serport(Y).description
            serport(Y).shutdown = StartupConfig.serport(Y).shutdown
        Next

    End Sub

    ''' <summary>
    ''' Reset restores every My.Settings value, not only this router's data, including the history
    ''' size saved by CopyRunStart.
    ''' </summary>
    Public Sub EraseStartup()

        My.Settings.Reset()
        StartupConfig = Nothing
        StartupConfig = New rtStartupConfig(ID)
        ' The new object is marked as never saved, which is how the rest of the code can tell that
        ' the saved configuration was erased.
        StartupConfig.Exists = False

    End Sub

    ''' <summary>
    ''' termID is either the literal "Clipboard" or a numeric terminal index. Any other text fails
    ''' in CInt.
    ''' </summary>
    Public Sub ShowStartup(ByVal termID As String)
        Dim str As String 'Startup config

        If termID <> "Clipboard" Then TermOutput(vbCrLf & "Building configuration...", CInt(termID), False)
        str = "!" & vbCrLf & "Version(12.1)" & vbCrLf & "!" & vbCrLf & "service timestamps debug uptime" & vbCrLf & _
            "service timestamps log uptime" & vbCrLf & "!" & vbCrLf
        str = str & StartupConfig.servPWencrypt & vbCrLf
        If StartupConfig.hostname <> CStr(Nothing) Then str = str & "!" & vbCrLf & "hostname " & StartupConfig.hostname & vbCrLf


        ' A clipboard copy leaves out the enable secret, the enable password and the line login
        ' and password entries, so the copied text holds no passwords.
        If termID <> "Clipboard" Then 'Secret and password not listed if clipboard

            If StartupConfig.secret <> CStr(Nothing) Then
                str = str & "!" & vbCrLf & "enable secret " & Form1.getMd5Hash(StartupConfig.secret, 0) & vbCrLf
            Else
                str = str & "!" & vbCrLf
            End If

            If StartupConfig.password <> CStr(Nothing) Then
                str = str & vbCrLf & "enable password " & StartupConfig.password & vbCrLf & "!" & vbCrLf
            Else
                str = str & "!" & vbCrLf
            End If

        End If

        'cdp config 
        If StartupConfig.cdprun = False Then str = str & "no cdp run" & vbCrLf
        ' 60 and 180 are the CDP defaults, so a line is printed only when the timer or holdtime
        ' differs from them.
        If StartupConfig.cdptimer <> 60 Then str = str & "cdp timer " & StartupConfig.cdptimer & vbCrLf
        If StartupConfig.cdpholdtime <> 180 Then str = str & "cdp holdtime " & StartupConfig.cdpholdtime & vbCrLf


        str = str & "!" & vbCrLf

        ' Two FastEthernet ports and four serial ports are listed. This matches the interface
        ' counts printed by ShowVersion.
        For X As Int32 = 0 To 1
            str = str & port(X).name & vbCrLf
            If StartupConfig.port(X).description <> CStr(Nothing) Then str = str & " description " & StartupConfig.port(X).description & vbCrLf
            ' "default" is the marker for an unset shutdown state. Any other stored text, such as
            ' "shutdown", is printed as the command.
            If StartupConfig.port(X).shutdown <> "default" Then str = str & " " & StartupConfig.port(X).shutdown & vbCrLf
            ' An enum value of 0 means unset and is left out. Otherwise the word ShowRunning prints
            ' is printed, for example " speed 100" and " duplex full".
            If StartupConfig.port(X).speed <> CDbl("0") Then str = str & " speed " & StartupConfig.port(X).speed.ToString.Replace("ten", "10").Replace("hundred", "100") & vbCrLf
            If StartupConfig.port(X).duplex <> CDbl("0") Then str = str & " duplex " & StartupConfig.port(X).duplex.ToString & vbCrLf
            str = str & "!" & vbCrLf
        Next

        For Y As Int32 = 0 To 3
            str = str & serport(Y).name & vbCrLf
            If StartupConfig.serport(Y).description <> CStr(Nothing) Then str = str & " description " & StartupConfig.serport(Y).description & vbCrLf
            If StartupConfig.serport(Y).shutdown <> "default" Then str = str & " " & StartupConfig.serport(Y).shutdown & vbCrLf
            str = str & "!" & vbCrLf
        Next

        str = str & vbCrLf & "!" & vbCrLf & "!" & vbCrLf & "ip classless" & vbCrLf & "!" & vbCrLf & "ip http server" & vbCrLf & "!" & vbCrLf
        ' An empty or Nothing gateway produces no default-gateway line.
        If StartupConfig.defaultgateway <> CStr(Nothing) Then str = str & "ip default-gateway " & StartupConfig.defaultgateway & vbCrLf & "!" & vbCrLf

        str = str & "line con 0" & vbCrLf
        ' Console and vty login and password come from StartupConfig, as saved.
        If termID <> "Clipboard" Then

            If StartupConfig.conlogin <> CStr(Nothing) Then str = str & " " & StartupConfig.conlogin & vbCrLf
            If StartupConfig.consolepassword <> CStr(Nothing) Then
                ' Passwords appear in plain text only when the encryption line is exactly "no
                ' service password-encryption". Any other value prints them hashed.
                If StartupConfig.servPWencrypt = "no service password-encryption" Then
                    str = str & " password " & StartupConfig.consolepassword & vbCrLf
                Else
                    str = str & " password " & Form1.getMd5Hash(StartupConfig.consolepassword, 1) & vbCrLf
                End If
            End If
        End If
        str = str & " transport input none"
        str = str & vbCrLf & "line vty 0 4" & vbCrLf
        If termID <> "Clipboard" Then
            If StartupConfig.vtylogin <> CStr(Nothing) Then str = str & " " & StartupConfig.vtylogin & vbCrLf
            If StartupConfig.vtypassword <> CStr(Nothing) Then
                If StartupConfig.servPWencrypt = "no service password-encryption" Then
                    str = str & " password " & StartupConfig.vtypassword & vbCrLf
                Else
                    str = str & " password " & Form1.getMd5Hash(StartupConfig.vtypassword, 1) & vbCrLf
                End If
            End If
        End If

        str = str & "!" & vbCrLf & "no scheduler allocate" & vbCrLf & "!" & vbCrLf & "end"
        str.Trim(ControlChars.Cr)
        ' The clipboard receives the listing without the terminal header and line breaks around
        ' it.
        If termID = "Clipboard" Then
            Clipboard.SetText(str) 'I'M SAVING TO CLIPBOARD - -
        Else
            Form1.terminal(CInt(termID)).TermOutput(vbCrLf & str & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' The banner is fixed text apart from the uptime and the configuration register.
    ''' </summary>
    Public Sub ShowVersion(ByVal termID As String)
        Dim str As String

        str = "SimuLab.example Virtual Network Trainer (VNT)" & vbCrLf
        str = str & "Simulating Cisco IOS (tm) C2600XM Software Version 12.3(9)" & vbCrLf
        str = str & "Copyright (c) 2006 SimuLab.example" & vbCrLf
        str = str & "Compiled Wed 27-Sep-06 06:51 by builder" & vbCrLf
        str = str & "Image text-base:0x80010000, data-base:0x804E2000" & vbCrLf & vbCrLf

        str = str & "ROM:Bootstrap program is TEC2600 boot loader" & vbCrLf & vbCrLf
        str = str & "Router uptime is " & uptime & vbCrLf
        str = str & "System returned to ROM by power-on" & vbCrLf
        str = str & "System image file is ""flash:c2600-i6q4l2-mz.123-19.bin""" & vbCrLf & vbCrLf
        str = str & "cisco 2621XM (RC32300) processor with 20710K bytes of memory." & vbCrLf
        str = str & "Processor board ID FOC0B27ZE2E" & vbCrLf & "Last reset from system-reset" & vbCrLf
        str = str & "Running Standard Image" & vbCrLf & "2 FastEthernet/IEEE 802.3 interface(s)" & vbCrLf & "4 Low-speed serial(sync/async) network interface(s)" & vbCrLf & vbCrLf
        str = str & "32K bytes of flash-simulated non-volatile configuration memory." & vbCrLf
        str = str & "Base ethernet MAC Address:00:05:74:FC:C9:F0" & vbCrLf
        str = str & "Motherboard assembly number: 73-5782-11" & vbCrLf
        str = str & "Power supply part number: 34-0965-01" & vbCrLf
        str = str & "Motherboard serial number: FOC0B27TEXP" & vbCrLf
        str = str & "Power supply serial number: TEI0B200F6P" & vbCrLf
        str = str & "Model revision number: J0" & vbCrLf
        str = str & "Motherboard revision number: A0" & vbCrLf
        str = str & "Model(number) : 2621XM" & vbCrLf
        str = str & "System serial number: FOC0B27ZE2E" & vbCrLf & vbCrLf
        ' When the register has been changed, both the current value and the value that applies
        ' after reload are shown.
        If _configregchanged = False Then
            str = str & "Configuration register is " & _configreg & vbCrLf & vbCrLf
        Else : str = str & "Configuration register is " & _configreg & " (will be " & _configregnew & " at next reload)" & vbCrLf & vbCrLf
        End If


        str = str & "SimuLab.example is not sponsored by, endorsed by or affiliated with Cisco Systems, Inc. Cisco(c), Cisco Systems(c), Catalyst(tm), CCDA(tm), CCNA(tm), CCDP(tm), CCNP(tm), CCIE(tm), CCSI(tm); the Cisco Systems logo and the CCIE logo are trademarks or registered trademarks of Cisco Systems, Inc. in the United States and other countries." & vbCrLf

        TermOutput(vbCrLf & str, CInt(termID), True)

    End Sub

    ''' <summary>
    ''' termID must be a numeric terminal index. There is no clipboard path here.
    ''' </summary>
    Public Sub ShowRunning(ByVal termID As String)
        Dim str As String 'Running config to be send to terminal

        TermOutput(vbCrLf & "Building configuration...", CInt(termID), False)

        str = "!" & vbCrLf & "Version(12.1)" & vbCrLf & "!" & vbCrLf & "service timestamps debug uptime" & vbCrLf & _
            "service timestamps log uptime" & vbCrLf & "!" & vbCrLf
        str = str & servPWencrypt & vbCrLf
        str = str & "!" & vbCrLf & "hostname " & hostname & vbCrLf
        str = str & "!" & vbCrLf & "ip subnet-zero" & vbCrLf & "!" & vbCrLf
        ' An unset secret still prints a "!" separator, so the listing layout stays the same.
        If secret <> CStr(Nothing) Then
            str = str & "!" & vbCrLf & "enable secret " & Form1.getMd5Hash(secret, 0) & vbCrLf & "!" & vbCrLf
        Else : str = str & "!" & vbCrLf
        End If

        If password <> CStr(Nothing) Then str = str & "enable password " & password & vbCrLf & "!" & vbCrLf

        'USERS
        For Each user As _user In _users
            str = str & "username " & user.name & " password 0 " & user.password & vbCrLf
        Next

        str = str & "!" & vbCrLf


        'cdp config 
        If cdprun = False Then str = str & "no cdp run" & vbCrLf
        If cdptimer <> 60 Then str = str & "cdp timer " & cdptimer & vbCrLf
        If cdpholdtime <> 180 Then str = str & "cdp holdtime " & cdpholdtime & vbCrLf


        str = str & "!" & vbCrLf

        'Loopbackinterfaces 
        For Each loopO As LoopbackIF In loopbackInt
            str = str & "interface Loopback" & loopO.ID & vbCrLf
            If loopO.description <> CStr(Nothing) Then str = str & " description " & loopO.description & vbCrLf
            If loopO.ip = CStr(Nothing) Then str = str & " no ip address" & vbCrLf Else str = str & " ip address " & loopO.ip & " " & loopO.ipmask & vbCrLf
            ' Only the exact text "shutdown" is printed. Any other state is treated as up and left
            ' out.
            If loopO.shutdown = "shutdown" Then str = str & " " & loopO.shutdown & vbCrLf
            str = str & "!" & vbCrLf
        Next


        For X As Int32 = 0 To 1
            str = str & port(X).name & vbCrLf
            If port(X).description <> CStr(Nothing) Then str = str & " description " & port(X).description & vbCrLf
            If port(X).ip = CStr(Nothing) Then str = str & " no ip address" & vbCrLf Else str = str & " ip address " & port(X).ip & " " & port(X).ipmask & vbCrLf
            If port(X).shutdown = "shutdown" Then str = str & " " & port(X).shutdown & vbCrLf
            ' Each speed member is mapped to IOS text. A member other than default, auto, ten or
            ' hundred prints nothing.
            If port(X).speed <> FastEthernetInt.Speed_enum.[default] Then
                If port(X).speed = FastEthernetInt.Speed_enum.auto Then
                    str = str & " speed auto" & vbCrLf
                Else
                    If port(X).speed = FastEthernetInt.Speed_enum.ten Then
                        str = str & " speed 10" & vbCrLf
                    Else
                        If port(X).speed = FastEthernetInt.Speed_enum.hundred Then str = str & " speed 100" & vbCrLf
                    End If

                End If

            End If

            ' Duplex prints the enum member name, for example " duplex full" for a member named
            ' full.
            If port(X).duplex <> FastEthernetInt.Duplex_enum.[default] Then str = str & " duplex " & CType(port(X).duplex, FastEthernetInt.Duplex_enum).ToString & vbCrLf
            If port(X).cdpenable = False Then str = str & " no cdp enable" & vbCrLf
            str = str & "!" & vbCrLf
        Next

        For Y As Int32 = 0 To 3
            str = str & serport(Y).name & vbCrLf
            If serport(Y).description <> CStr(Nothing) Then str = str & " description " & serport(Y).description & vbCrLf
            If serport(Y).ip = CStr(Nothing) Then str = str & " no ip address" & vbCrLf Else str = str & " ip address " & serport(Y).ip & " " & serport(Y).ipmask & vbCrLf
            If serport(Y).shutdown = "shutdown" Then str = str & " " & serport(Y).shutdown & vbCrLf
            ' A clock rate of 0 or less means none is set.
            If serport(Y).clockrate > 0 Then str = str & " clock rate " & serport(Y).clockrate & vbCrLf
            If serport(Y).cdpenable = False Then str = str & " no cdp enable" & vbCrLf
            str = str & "!" & vbCrLf
        Next
        str = str & httpserver & vbCrLf

        ' For an Integer, Nothing is 0, so the port line appears only for a port other than 80 and
        ' other than 0. For example, 8080 prints "ip http port 8080".
        If httpport <> 80 And httpport <> Nothing Then
            str = str & "ip http port " & httpport & vbCrLf & "!" & vbCrLf
        Else : str = str & "!" & vbCrLf
        End If

        str = str & "ip classless" & vbCrLf & "!" & vbCrLf

        'Configure default gateway
        If defaultgateway <> CStr(Nothing) Then str = str & "ip default-gateway " & defaultgateway & vbCrLf & "!" & vbCrLf

        'Configure RIPv1 routing if not defaults
        If routerrip = True Then
            str = str & "!" & vbCrLf & "router rip" & vbCrLf
            If _ripnetworks.Count > 0 Then
                ' Each item is cast to String, so _ripnetworks and _eigrpnetworks must hold only
                ' strings.
                For Each nw As String In _ripnetworks
                    str = str & " network " & nw & vbCrLf
                Next
            End If

            ' Both tests check for 0. A RIP version of 0 means none is set, and the version line
            ' is left out.
            If _ripversion = Nothing Or _ripversion = 0 Then
            Else

                str = str & " version " & _ripversion & vbCrLf
            End If
            For Each passif As String In _ripPassiveIFs
                str = str & " passive-interface " & passif & vbCrLf
            Next

            str = str & "!" & vbCrLf
        End If

        'Configure EIGRP routing
        If routereigrp = True Then
            str = str & "!" & vbCrLf & "router eigrp " & _routerEIGRP_AS & vbCrLf
            If _eigrpnetworks.Count > 0 Then
                For Each nw As String In _eigrpnetworks
                    str = str & " network " & nw & vbCrLf
                Next
            End If

            str = str & "!" & vbCrLf
        End If

        If routerOSPF = True Then
            str = str & "!" & vbCrLf & "router ospf " & _OSPFprocessID & vbCrLf
            If _ospfnetworks.Count > 0 Then
                For Each netw As ospfNetwork In _ospfnetworks
                    str = str & " network " & netw.network & " " & netw.wildcard & " area " & netw.area & vbCrLf
                Next
            End If
            str = str & "!" & vbCrLf
        End If


        ' The console login line is printed only when a console password is set.
        str = str & "line con 0" & vbCrLf & " no exec-timeout" & vbCrLf
        If consolepassword <> CStr(Nothing) Then
            If servPWencrypt = "no service password-encryption" Then
                str = str & " password " & consolepassword & vbCrLf
            Else : str = str & " password " & Form1.getMd5Hash(consolepassword, 1) & vbCrLf
            End If
            If conlogin <> CStr(Nothing) Then str = str & " " & conlogin & vbCrLf
        End If

        str = str & "line aux 0" & vbCrLf
        str = str & "line vty 0 4" & vbCrLf
        ' The vty login line, unlike the console one, is printed whether or not a password is set.
        If vtylogin <> CStr(Nothing) Then str = str & " " & vtylogin & vbCrLf
        If vtypassword <> CStr(Nothing) Then
            If servPWencrypt = "no service password-encryption" Then
                str = str & " password " & vtypassword & vbCrLf
            Else : str = str & " password " & Form1.getMd5Hash(vtypassword, 1) & vbCrLf
            End If
        End If

        str = str & "!" & vbCrLf & "no scheduler allocate" & vbCrLf & "!" & vbCrLf & "end"

        Form1.terminal(CInt(termID)).TermOutput(vbCrLf & str & vbCrLf)

    End Sub

End Class
