' Device tables and slots that a new switch is built with (issue 5).
Public Class DeviceTablesTests

    Private Sub Press(ByVal t As Zenvitra.Terminal, ByVal key As System.Windows.Forms.Keys)
        Dim flags = System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance
        GetType(Zenvitra.Terminal).GetMethod("TextBoxConsole_KeyDown", flags).Invoke(t, {t.TextBoxConsole, New System.Windows.Forms.KeyEventArgs(key)})
    End Sub

    ' Types a line and RETURN; returns what the console printed for it, prompt included.
    Private Function Type(ByVal t As Zenvitra.Terminal, ByVal line As String) As String
        Dim start As Integer = t.TextBoxConsole.Text.Length
        t.TextBoxConsole.AppendText(line)
        Press(t, System.Windows.Forms.Keys.Enter)
        Return t.TextBoxConsole.Text.Substring(start)
    End Function

    ' A new switch holds the default vlan.dat, interface Vlan1 and a running VLAN 1 spanning tree.
    <Fact>
    Public Sub NewSwitchHasDefaultVlansVlan1AndVlan1SpanningTree()
        Dim f = Zenvitra.My.MyProject.Forms.Form1
        If Not f.Visible Then
            f.Show()
            System.Windows.Forms.Application.DoEvents()
        End If
        f.ClearMap()
        f.AddIcon(1, 100, 100)
        f.EditSelection()
        System.Windows.Forms.Application.DoEvents()
        Dim t = f.terminal.Last(Function(x) x IsNot Nothing AndAlso Not x.IsDisposed)
        t.termsize = 1000
        Try
            Type(t, "")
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
