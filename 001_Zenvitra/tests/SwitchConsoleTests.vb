' Switch console: the command-line parser typed through the switch's Terminal.
Public Class SwitchConsoleTests

    ' The row of "show vlan brief" for one VLAN, ports included.
    Private Function VlanRow(ByVal t As Zenvitra.Terminal, ByVal vlanID As String) As String
        Dim rows = Type(t, "show vlan brief").Split(New String() {vbCrLf}, StringSplitOptions.None)
        Return rows.FirstOrDefault(Function(r) r.StartsWith(vlanID.PadRight(5)))
    End Function

    <Fact>
    Public Sub VlanDatabaseAppliesNewVlansAndAbortDropsThem()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Type(t, "en")
            Assert.EndsWith("documentation for configuring VTP/VLAN in config mode." & vbCrLf & vbCrLf & "Switch(vlan)#", Type(t, "vlan database"))
            Assert.Contains("VLAN 10 added:" & vbCrLf & "    Name: sales", Type(t, "vl 10 na sales"))
            Assert.Equal("apply" & vbCrLf & "APPLY completed." & vbCrLf & "Switch(vlan)#", Type(t, "apply"))
            Assert.EndsWith("Exiting...." & vbCrLf & "Switch#", Type(t, "exit"))
            Assert.StartsWith("10   sales                            active", VlanRow(t, "10"))

            ' abort leaves the database without the changes made since the last apply.
            Type(t, "vlan database")
            Type(t, "vlan 20")
            Assert.Equal("abort" & vbCrLf & "Aborting...." & vbCrLf & "Switch#", Type(t, "abort"))
            Assert.Null(VlanRow(t, "20"))

            ' A deletion waiting for apply shows among the changes, and a later VLAN can still be renamed.
            Type(t, "vlan database")
            Type(t, "vlan 30")
            Type(t, "apply")
            Type(t, "no vlan 10")
            Type(t, "vlan 30 name ops")
            Dim changes As String = Type(t, "show changes")
            Assert.Contains("DELETED:" & vbCrLf & "  VLAN ISL Id: 10", changes)
            Assert.Contains("MODIFIED:" & vbCrLf & "  VLAN ISL Id: 30" & vbCrLf & "    Name: ops", changes)
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AccessVlanMovesThePortIntoThatVlan()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Type(t, "enable")
            Type(t, "configure terminal")
            ' vlan N in config mode creates the VLAN when leaving (config-vlan)#.
            Assert.EndsWith("Switch(config-vlan)#", Type(t, "vlan 10"))
            Type(t, "name sales")
            Assert.Equal("int fa0/2" & vbCrLf & "Switch(config-if)#", Type(t, "int fa0/2"))
            Assert.Equal("switchport access vlan 10" & vbCrLf & "Switch(config-if)#", Type(t, "switchport access vlan 10"))
            Type(t, "end")
            Assert.Equal("10   sales                            active    Fa0/2", VlanRow(t, "10"))
            Assert.DoesNotContain("Fa0/2,", VlanRow(t, "1"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NoVlanInConfigurationModeRemovesTheVlan()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Configure(t, "vlan 20", "name Eng", "exit")
            Assert.StartsWith("20   Eng ", VlanRow(t, "20"))
            Type(t, "configure terminal")
            Assert.Equal("no vlan 20" & vbCrLf & "Switch(config)#", Type(t, "no vlan 20"))
            Assert.Contains("% Vlan does not exist", Type(t, "no vlan 20"))
            Assert.Contains("% Vlan 1 cannot be removed.", Type(t, "no vlan 1"))
            Type(t, "end")
            Assert.Null(VlanRow(t, "20"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub InterfaceVlan1AddressAndNoShutdownShowInRunningConfig()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Type(t, "en")
            Type(t, "conf t")
            Type(t, "interface vlan 1")
            Type(t, "ip address 10.0.0.5 255.0.0.0")
            Type(t, "no shutdown")
            Assert.EndsWith("Switch#", Type(t, "end"))
            Assert.Contains("interface Vlan 1" & vbCrLf & " ip address 10.0.0.5 255.0.0.0" & vbCrLf & " no ip route-cache" & vbCrLf & " no shutdown", Type(t, "show running-config"))
            Assert.Contains("Vlan1 is up, line protocol is up" & vbCrLf, Type(t, "sh int vlan 1"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CopyRunStartSavesTheVlan1AddressAndCdp()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Configure(t, "interface vlan 1", "ip address 10.0.0.5 255.255.255.0", "no shutdown", "exit", "cdp timer 30")
            Type(t, "copy running-config startup-config")
            Dim start As String = Type(t, "show startup-config")
            Assert.Contains("interface Vlan 1" & vbCrLf & " ip address 10.0.0.5 255.255.255.0" & vbCrLf & " no shutdown" & vbCrLf, start)
            Assert.DoesNotContain("no cdp run", start)
            Assert.Contains(vbCrLf & "cdp timer 30" & vbCrLf, start)
            Assert.DoesNotContain("cdp holdtime", start)
            ' A vty password set after the save is not in the startup config.
            Configure(t, "line vty 0 15", "password abc")
            Assert.DoesNotContain(" password ", Type(t, "show startup-config"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub VtpModeClientShowsInStatusAndRefusesVlans()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Type(t, "en")
            Type(t, "conf t")
            Assert.Contains("Setting device to VTP CLIENT mode", Type(t, "vtp mode client"))
            Assert.Contains("VTP VLAN configuration not allowed when device is in CLIENT mode.", Type(t, "vlan 30"))
            Type(t, "end")
            Assert.Contains("VTP Operating Mode              : Client", Type(t, "show vtp status"))
            ' The vlan database's apply is refused too, and the VLAN stays out.
            Type(t, "vlan database")
            Type(t, "vlan 40 name Lab")
            Assert.Contains("Apply not allowed when device is in CLIENT state.", Type(t, "apply"))
            Type(t, "exit")
            Assert.DoesNotContain("Lab", Type(t, "show vlan"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BadCommandsGetThePercentMessages()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Assert.Equal("shw vlan" & vbCrLf & "       ^" & vbCrLf & "% Invalid input detected at '^' marker." & vbCrLf & "Switch>", Type(t, "shw vlan"))
            ' configure is a privileged command.
            Assert.Contains("% Invalid input detected at '^' marker.", Type(t, "configure terminal"))
            Type(t, "en")
            Assert.Equal("show vlan id" & vbCrLf & "% Incomplete command." & vbCrLf & "Switch#", Type(t, "show vlan id"))
            Assert.Contains("% Ambiguous command:  ""d""", Type(t, "d"))
            Assert.Contains("%Error deleting flash:vlan.dat", Type(t, "delete flash:vlan.dat"))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub QuestionMarkAndTabInInterfaceMode()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Type(t, "en")
            Type(t, "conf t")
            Type(t, "int fa0/1")
            Dim list As String = Help(t, "")
            Assert.Contains(vbCrLf & "  switchport" & vbCrLf, list)
            Assert.Contains(vbCrLf & "  speed" & vbCrLf, list)
            Assert.DoesNotContain("  ip" & vbCrLf, list)
            Assert.Equal("switchport mode dynamic ?" & vbCrLf & "  auto" & vbCrLf & "  desirable" & vbCrLf & "Switch(config-if)#switchport mode dynamic ", Help(t, "switchport mode dynamic "))
            t.TextBoxConsole.AppendText("sw")
            Press(t, System.Windows.Forms.Keys.Tab)
            Assert.EndsWith("Switch(config-if)#switchport ", t.TextBoxConsole.Text)
            t.ReplaceLine("")
            ' The VLAN interface takes an address but no switchport commands.
            Type(t, "exit")
            Type(t, "int vlan 1")
            list = Help(t, "")
            Assert.Contains(vbCrLf & "  ip" & vbCrLf, list)
            Assert.DoesNotContain("switchport", list)
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ModesEnableSecretAndLeavingSubModes()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Type(t, "en")
            Type(t, "conf t")
            Type(t, "enable secret class")
            Type(t, "line con 0")
            Assert.EndsWith("Switch(config-line)#", Type(t, "password cisco"))
            ' A global command leaves the sub-mode; exit climbs one mode, end to #.
            Assert.EndsWith("SW1(config)#", Type(t, "hostname SW1"))
            Type(t, "interface FastEthernet0/3")
            Assert.EndsWith("SW1(config)#", Type(t, "exit"))
            Type(t, "int fa0/3")
            Assert.EndsWith("SW1#", Type(t, "end"))
            Assert.EndsWith("SW1>", Type(t, "disable"))
            Assert.Equal("enable" & vbCrLf & "Password:" & vbCrLf & "SW1>", Type(t, "enable"))
            Assert.Equal("cisco" & vbCrLf & "% Bad secrets" & vbCrLf & vbCrLf & "SW1>", Type(t, "cisco"))
            Type(t, "enable")
            Assert.EndsWith("SW1#", Type(t, "class"))
            Assert.Contains(vbCrLf & "line con 0" & vbCrLf & " password ", Type(t, "show running-config"))
        Finally
            t.Close()
        End Try
    End Sub

End Class
