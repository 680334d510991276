' Device tables and slots that a new switch is built with.
Public Class DeviceTablesTests

    ' A new switch holds the default vlan.dat, interface Vlan1 and a running VLAN 1 spanning tree.
    <Fact>
    Public Sub NewSwitchHasDefaultVlansVlan1AndVlan1SpanningTree()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Type(t, "en")
            Dim brief = Type(t, "show vlan brief")
            Assert.Contains(vbCrLf & "1    default                          active    Fa0/1, ", brief)
            Assert.Contains(vbCrLf & "1005 trnet-default                    act/unsup " & vbCrLf, brief)
            ' The Vlan1 block is set off from the port list by an empty line.
            Dim shint = Type(t, "show interfaces")
            Assert.StartsWith("show interfaces" & vbCrLf & "Vlan1 is down, line protocol is down" & vbCrLf, shint)
            Assert.Contains("swapped out" & vbCrLf & vbCrLf & "FastEthernet0/1 is down", shint)
            Dim stp = Type(t, "show spanning-tree")
            Assert.Contains("VLAN0001" & vbCrLf, stp)
            Assert.Contains("This bridge is the root", stp)
        Finally
            t.Close()
        End Try
    End Sub

End Class
