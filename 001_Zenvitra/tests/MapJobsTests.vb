' Map jobs: export as image, delete, and a PC's console commands, through Form1's own handlers.
Public Class MapJobsTests
    Private ReadOnly f As Zenvitra.Form1 = Zenvitra.My.MyProject.Forms.Form1

    Public Sub New()
        If Not f.Visible Then f.Show()
        f.ClearMap()
    End Sub

    Private Sub CallPrivate(ByVal name As String, ParamArray ByVal args() As Object)
        GetType(Zenvitra.Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Sub

    <Fact>
    Public Sub ExportWritesTheMapAsAPngCroppedOrWhole()
        f.AddIcon(0, 400, 300)
        f.AddIcon(2, 600, 300)
        f.AddConn(0, 1, "", "Fa0/1", "Eth. NIC", "", Drawing.Color.Black, 0, 2, "", "")
        Dim cropped As String = IO.Path.Combine(IO.Path.GetTempPath(), "zv" & Guid.NewGuid.ToString("N") & ".png")
        Dim whole As String = IO.Path.Combine(IO.Path.GetTempPath(), "zv" & Guid.NewGuid.ToString("N") & ".png")
        Dim upper As String = IO.Path.Combine(IO.Path.GetTempPath(), "zv" & Guid.NewGuid.ToString("N") & ".PNG")
        Try
            ' Yes crops to the icons: 50 px before the first and 110 px after the last.
            Assert.Equal({"Zenvitra", "Export Network Map to Image"}, Answering("Yes", cropped, Sub() f.tsmiSaveImage.PerformClick()))
            Using img = Drawing.Image.FromFile(cropped)
                Assert.Equal(Drawing.Imaging.ImageFormat.Png.Guid, img.RawFormat.Guid)
                Assert.Equal(New Drawing.Size(360, 160), img.Size)
            End Using
            ' No exports the whole map; Cancel asks nothing more.
            Answering("No", whole, Sub() f.tsmiSaveImage.PerformClick())
            Using img = Drawing.Image.FromFile(whole)
                Assert.Equal(f.pbMap.Size, img.Size)
            End Using
            Assert.Equal({"Zenvitra"}, Answering("Cancel", whole, Sub() f.tsmiSaveImage.PerformClick()))
            ' The file ending counts in any letter case.
            Answering("No", upper, Sub() f.tsmiSaveImage.PerformClick())
            Assert.True(IO.File.Exists(upper))
        Finally
            IO.File.Delete(cropped)
            IO.File.Delete(whole)
            IO.File.Delete(upper)
        End Try
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedDeviceWithItsLinksOrALinkAlone()
        f.AddIcon(0, 400, 300)
        f.AddIcon(2, 600, 300)
        f.AddIcon(2, 500, 400)
        f.AddConn(0, 1, "", "Fa0/1", "Eth. NIC", "", Drawing.Color.Black, 0, 2, "", "")
        f.AddConn(1, 2, "", "Eth. NIC", "Eth. NIC", "", Drawing.Color.Black, 0, 2, "", "")
        f.AddConn(0, 2, "", "Fa0/2", "Eth. NIC", "", Drawing.Color.Black, 0, 2, "", "")
        ' A selected link goes alone.
        f.selDevInMap = -1
        GetType(Zenvitra.Form1).GetField("selectConn", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, 1)
        f.ToolStripButton10.PerformClick()
        Assert.Equal(2, f.connDS.Connections.Count)
        Assert.Equal(3, f.devinmap.Where(Function(d) d.ID <> -1).Count)
        ' The Del key on the selected router takes its icon, both its links and the router.
        f.selDevInMap = 0
        CallPrivate("Form1_KeyDown", f, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Delete))
        Assert.Equal(-1, f.devinmap(0).ID)
        Assert.Null(f.router(0))
        Assert.Equal(0, f.connDS.Connections.Count)
        Assert.NotNull(f.pc(0))
        Assert.False(f.pc(0).connected)
    End Sub

    <Fact>
    Public Sub DeletingALinkOrADeviceMarksTheMapChanged()
        f.AddIcon(0, 400, 300)
        f.AddIcon(2, 600, 300)
        f.AddConn(0, 1, "", "Fa0/1", "Eth. NIC", "", Drawing.Color.Black, 0, 2, "", "")
        f.ChangeSaveState(True)
        f.selDevInMap = -1
        GetType(Zenvitra.Form1).GetField("selectConn", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, 0)
        f.ToolStripButton10.PerformClick()
        Assert.False(f.mapSaved)
        Assert.EndsWith("* - Zenvitra", f.Text)
        ' The PC has no link left, so only the device's own deletion marks the map.
        f.ChangeSaveState(True)
        f.selDevInMap = 1
        CallPrivate("Form1_KeyDown", f, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Delete))
        Assert.Null(f.pc(0))
        Assert.False(f.mapSaved)
        Assert.EndsWith("* - Zenvitra", f.Text)
    End Sub

    ' Types a line and RETURN in the PC's console; returns what it printed for it.
    Private Function Type(ByVal con As Zenvitra.pcConsole, ByVal line As String) As String
        Dim start As Integer = con.TextBoxConsole.Text.Length
        con.TextBoxConsole.AppendText(line)
        GetType(Zenvitra.pcConsole).GetMethod("TextBoxConsole_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(con, {con.TextBoxConsole, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter)})
        Dim until As Date = Now.AddSeconds(15)
        Do While con.busy And Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        con.Newline()
        Return con.TextBoxConsole.Text.Substring(start)
    End Function

    <Fact>
    Public Sub PCConsoleShowsItsAddressItsLearnedArpEntryAndRejectsUnknownCommands()
        f.AddIcon(2, 400, 300)
        f.AddIcon(2, 600, 300)
        f.AddConn(0, 1, "", "Eth. NIC", "Eth. NIC", "", Drawing.Color.Black, 0, 2, "", "")
        Dim a = f.pc(0), b = f.pc(1)
        a.ip = "10.0.0.1" : a.ipmask = "255.255.255.0" : a.ipgateway = "10.0.0.254"
        b.ip = "10.0.0.2" : b.ipmask = "255.255.255.0"
        f.selDevInMap = 0
        f.EditSelection()
        Dim con = f.pcConsole(0)
        Try
            Dim out = Type(con, "ipconfig")
            Assert.Contains("IP Address:       10.0.0.1", out)
            Assert.Contains("Default Gateway:  10.0.0.254", out)
            Assert.Contains("No ARP entries found", Type(con, "arp -a"))
            Assert.Contains("Reply from 10.0.0.2: ", Type(con, "ping 10.0.0.2"))
            out = Type(con, "arp -a")
            Assert.Contains("Interface: 10.0.0.1 --- 0x1", out)
            Assert.Contains("10.0.0.2".PadRight(22) & b.mac.PadRight(23) & "Dynamic", out)
            Assert.Contains("Unknown command", Type(con, "ipconfig /renew"))
            Assert.Contains("Number of packets must be at least 1.", Type(con, "ping -n 0 10.0.0.2"))
            ' While a ping runs, Enter runs nothing.
            Dim start As Integer = con.TextBoxConsole.Text.Length
            con.busy = True
            con.TextBoxConsole.AppendText("ipconfig")
            GetType(Zenvitra.pcConsole).GetMethod("TextBoxConsole_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(con, {con.TextBoxConsole, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter)})
            Assert.Equal("ipconfig", con.TextBoxConsole.Text.Substring(start))
        Finally
            con.Close()
        End Try
    End Sub

End Class
