' Switch ports follow the map's cables and the port's shutdown.
Public Class SwitchPortTests

    ' The Fa0/3 row of "show interfaces status".
    Private Function StatusRow(ByVal t As Zenvitra.Terminal) As String
        Return Type(t, "show interfaces status").Split(New String() {vbCrLf}, StringSplitOptions.None).First(Function(r) r.StartsWith("Fa0/3 "))
    End Function

    <Fact>
    Public Sub ACabledPortIsUpInTheSpanningTreeUntilShutOrUncabled()
        Dim f = EmptyMap()
        Dim t = StartConsole(f, 1)
        Try
            Type(t, "enable")
            f.AddIcon(2, 100, 100)
            Link(f, 1, 0, "Eth. NIC", "Fa0/3")
            Assert.Contains("connected ", StatusRow(t))
            Assert.Contains("Fa0/3 ", Type(t, "show spanning-tree"))

            ' A shut port goes administratively down and leaves the spanning tree until opened.
            Type(t, "configure terminal")
            Type(t, "interface FastEthernet0/3")
            Type(t, "shutdown")
            Type(t, "end")
            Assert.Contains("FastEthernet0/3 is administratively down, line protocol is down", Type(t, "show interfaces"))
            Assert.DoesNotContain("Fa0/3 ", Type(t, "show spanning-tree"))
            Type(t, "configure terminal")
            Type(t, "interface FastEthernet0/3")
            Type(t, "no shutdown")
            Type(t, "end")
            Assert.Contains("FastEthernet0/3 is up, line protocol is up", Type(t, "show interfaces"))

            ' Deleting the cable takes the port down and out of the spanning tree.
            f.DelConn(0)
            Assert.Contains("notconnect ", StatusRow(t))
            Assert.DoesNotContain("Fa0/3 ", Type(t, "show spanning-tree"))
        Finally
            t.Close()
        End Try
    End Sub

End Class
