Public Class ExploreH1
    Private Function WaitFor(ByVal cond As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        While Now < until
            If cond() Then Return True
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return cond()
    End Function
    Private Sub Up(ByVal sw As Zenvitra.Switch, ByVal i As Integer)
        sw(i).connected = True
        sw(i).link = Zenvitra.SwitchPort.LinkUD_enum.up
        sw(i).line = Zenvitra.SwitchPort.LineUD_enum.up
        sw._stps(0).AddRemovePort(i, True)
    End Sub
    <Fact>
    Public Sub Explore()
        Dim f = Zenvitra.My.MyProject.Forms.Form1
        If Not f.Visible Then f.Show() : System.Windows.Forms.Application.DoEvents()
        f.ClearMap()
        f.AddIcon(2, 100, 100)
        Dim a = f.pc(f.devinmap(0).VnetdevID) : a.ip = "10.0.0.1" : a.ipmask = "255.255.255.0" : f.EditSelection()
        f.AddIcon(2, 100, 100)
        Dim b = f.pc(f.devinmap(1).VnetdevID) : b.ip = "10.0.0.2" : b.ipmask = "255.255.255.0" : f.EditSelection()
        f.AddIcon(1, 200, 200)
        f.AddIcon(1, 300, 200)
        f.AddConn(0, 2, "", "Eth. NIC", "Fa0/1", "", Drawing.Color.Black, 0, 2, "", "")
        f.AddConn(1, 3, "", "Eth. NIC", "Fa0/2", "", Drawing.Color.Black, 0, 2, "", "")
        f.AddConn(2, 3, "", "Fa0/3", "Fa0/3", "", Drawing.Color.Black, 0, 2, "", "")
        f.AddConn(2, 3, "", "Fa0/4", "Fa0/4", "", Drawing.Color.Black, 0, 2, "", "")
        Dim s1 = f.switch(f.devinmap(2).VnetdevID)
        Dim s2 = f.switch(f.devinmap(3).VnetdevID)
        Up(s1, 0) : Up(s1, 2) : Up(s1, 3)
        Up(s2, 1) : Up(s2, 2) : Up(s2, 3)
        WaitFor(Function() False, 35)
        For Each s In {s1, s2}
            Dim st = s._stps(0)
            Console.WriteLine(s.hostname & " " & s.basemac & " root=" & st.rootAddress & " iAmRoot=" & st.iAmRoot & " rp=" & st.rootPort)
            For i = 0 To 3
                Console.WriteLine("  p" & i & " " & st.stpPorts(i).Status.ToString & " mem=" & st.stpPorts(i).InstanceMember & " desig=" & st.designated_port(i))
            Next
        Next
        Dim con = f.pcConsole(a.ID)
        Dim start = con.TextBoxConsole.Text.Length
        a.ParseCommand("ping -n 4 10.0.0.2")
        WaitFor(Function() Not con.busy, 15)
        Console.WriteLine(con.TextBoxConsole.Text.Substring(start))
    End Sub
End Class
