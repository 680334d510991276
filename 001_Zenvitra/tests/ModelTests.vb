' Interface models: router FastEthernet and serial ports, switch VLAN interface.
Public Class ModelTests

    <Fact>
    Public Sub FastEthernetNoShutdownBringsALinkedPortUpAndShutdownMarksTheMapLinkDown()
        Dim f = EmptyMap()
        f.AddIcon(0, 100, 100)
        f.AddIcon(2, 300, 100)
        Link(f, 0, 1, "Fa0/1", "Eth. NIC")
        Dim r = f.router(f.devinmap(0).VnetdevID)

        r(0).shutdown = "no shutdown"
        Assert.Equal(Zenvitra.FastEthernetInt.LinkUD_enum.up, r(0).link)
        Assert.Equal(Zenvitra.FastEthernetInt.LineUD_enum.up, r(0).line)

        r(0).shutdown = "shutdown"
        Assert.Equal(Zenvitra.FastEthernetInt.LineUD_enum.down, r(0).line)
        Assert.Equal("down", f.connDS.Connections(0).Status)

        r(0).shutdown = "no shutdown"
        Assert.Equal("up", f.connDS.Connections(0).Status)

        ' Fa0/2 has no map link, so it stays down.
        r(1).shutdown = "no shutdown"
        Assert.Equal(Zenvitra.FastEthernetInt.LineUD_enum.down, r(1).line)
    End Sub

    <Fact>
    Public Sub SerialLineComesUpWhenBothEndsAreUpAndTheDCEEndHasAClock()
        Dim f = EmptyMap()
        f.AddIcon(0, 100, 100)
        f.AddIcon(0, 300, 100)
        ' Side a of the map link is the DCE end.
        Link(f, 0, 1, "Serial 1/0", "Serial 1/1")
        Dim dce = f.router(f.devinmap(0).VnetdevID).serport(0)
        Dim dte = f.router(f.devinmap(1).VnetdevID).serport(1)

        dce.clockrate = 64000
        dce.shutdown = "no shutdown"
        Assert.Equal(Zenvitra.SerialInt.LineUD_enum.down, dce.line)

        dte.shutdown = "no shutdown"
        Assert.True(dce.DCE)
        Assert.Equal(Zenvitra.SerialInt.LineUD_enum.up, dce.line)
        Assert.Equal(Zenvitra.SerialInt.LineUD_enum.up, dte.line)
        Assert.Equal("up", f.connDS.Connections(0).Status)

        ' Without the DCE's clock both lines fall, though the link stays up.
        dce.clockrate = 0
        Assert.Equal(Zenvitra.SerialInt.LinkUD_enum.up, dte.link)
        Assert.Equal(Zenvitra.SerialInt.LineUD_enum.down, dte.line)
        Assert.Equal("down", f.connDS.Connections(0).Status)
        ' A clock on the DTE end does not count.
        dte.clockrate = 64000
        Assert.Equal(Zenvitra.SerialInt.LineUD_enum.down, dte.line)

        dce.clockrate = 64000
        dte.shutdown = "shutdown"
        Assert.Equal(Zenvitra.SerialInt.LinkUD_enum.down, dce.link)
        Assert.Equal(Zenvitra.SerialInt.LineUD_enum.down, dce.line)
    End Sub

    <Fact>
    Public Sub VlanInterfaceNoShutdownAddsItsArpEntryAndShutdownRemovesIt()
        Dim f = EmptyMap()
        f.AddIcon(1, 100, 100)
        Dim s = f.switch(f.devinmap(0).VnetdevID)
        s.vsi(0).ip = "127.0.0.5"
        s.vsi(0).ipmask = "255.0.0.0"

        s.vsi(0).shutdown = False
        Assert.Equal(Zenvitra.VSI.LineUD_enum.up, s.vsi(0).line)
        Assert.Equal(0, s.activeVSI)
        Assert.Contains(s.arptable.AsEnumerable, Function(row) row._Interface = "Vlan1" And row.IP = "127.0.0.5")

        s.vsi(0).shutdown = True
        Assert.DoesNotContain(s.arptable.AsEnumerable, Function(row) row._Interface = "Vlan1")
    End Sub

End Class
