''' <summary>
''' Devices joined to the map: created with their icons, kept in Form1's arrays, ticked by Timer1,
''' saved and loaded with the map, and the map dialogs' OK.
''' </summary>
Public Class DevicesTests
    Private ReadOnly f As Zenvitra.Form1 = EmptyMap()

    Private Function CallPrivate(ByVal name As String, ParamArray ByVal args() As Object) As Object
        Return GetType(Zenvitra.Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    ''' <summary>
    ''' The dialog is modal, so act runs from a timer once it shows.
    ''' </summary>
    Private Sub WhenShown(ByVal dlg As System.Windows.Forms.Form, ByVal act As Action)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               If dlg.Visible Then
                                   t.Stop()
                                   act()
                               End If
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub DroppedRouterSwitchAndPCGetTheirDevices()
        f.AddIcon(0, 400, 300)
        f.AddIcon(1, 500, 300)
        f.AddIcon(2, 600, 300)
        Dim r = f.router(f.devinmap(0).VnetdevID), s = f.switch(f.devinmap(1).VnetdevID), p = f.pc(f.devinmap(2).VnetdevID)
        Assert.Equal("Router", r.hostname)
        Assert.NotNull(r.arptable)
        Assert.NotNull(s.arptable)
        Assert.NotNull(p.arptable)
        ' Booted: the frame queues run; base MACs differ.
        Assert.True(r._trafficTimer.Enabled)
        Assert.True(s._trafficTimer.Enabled)
        Assert.Equal(3, {r.basemac, s.basemac, p.mac}.Distinct.Count)
    End Sub

    <Fact>
    Public Sub DeviceIDsCountPerTypeAndFindTheirIcons()
        f.AddIcon(0, 400, 300)
        f.AddIcon(2, 600, 300)
        ' Router 0 in slot 0, PC 0 in slot 1: the lookups keep the types apart.
        Assert.Equal(0, f.devinmap(1).VnetdevID)
        Assert.Equal(1, f.getIconinMapID(0, 2))
        Assert.Equal(0, f.getIconinMapID(0, 0))
        ' A deleted icon drops its device, and its stale slot is not found any more.
        f.selDevInMap = 1
        f.DelDevice()
        Assert.Null(f.pc(0))
        Assert.Equal(32, f.getIconinMapID(0, 2))
    End Sub

    <Fact>
    Public Sub RetypingAnIconReplacesItsDevice()
        f.AddIcon(0, 400, 300)
        f.selDevInMap = 0
        CallPrivate("Icons_MouseDown", f.PictureBox1, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Right, 1, 0, 0, 0))
        Assert.Null(f.router(0))
        Assert.NotNull(f.pc(f.devinmap(0).VnetdevID))
    End Sub

    <Fact>
    Public Sub PCIsConnectedWhileALinkTouchesIt()
        f.AddIcon(2, 400, 300)
        f.AddIcon(2, 600, 300)
        f.AddIcon(2, 500, 400)
        Link(f, 0, 1, "Eth. NIC", "Eth. NIC")
        Link(f, 2, 1, "Eth. NIC", "Eth. NIC")
        f.DelConn(0)
        Assert.False(f.pc(0).connected)
        Assert.True(f.pc(1).connected)
        Assert.True(f.pc(2).connected)
    End Sub

    <Fact>
    Public Sub TheClockTicksRoutersAndSwitches()
        f.AddIcon(0, 400, 300)
        f.AddIcon(1, 500, 300)
        WaitFor(Function() f.router(0).upsecs > 0 And f.switch(1).upsecs > 0, 4, 20)
        Assert.True(f.router(0).upsecs > 0)
        Assert.True(f.switch(1).upsecs > 0)
    End Sub

    <Fact>
    Public Sub SavedMapLoadsItsDevicesBack()
        f.AddIcon(0, 400, 300)
        f.AddIcon(2, 600, 300)
        Link(f, 0, 1, "Fa0/1", "Eth. NIC")
        f.pc(0).ip = "127.0.0.2"
        f.pc(0).ipmask = "255.0.0.0"
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "zv" & Guid.NewGuid.ToString("N") & ".vnm")
        Assert.True(CallPrivate("SaveMapFile", file))
        f.ClearMap()
        Assert.Null(f.router(0))
        Assert.True(CallPrivate("LoadMap", file))
        IO.File.Delete(file)
        Assert.Equal("Router", f.router(0).hostname)
        Assert.Equal("127.0.0.2", f.pc(0).ip)
        Assert.Equal("255.0.0.0", f.pc(0).ipmask)
        Assert.True(f.pc(0).connected)

        ' A map renamed after saving has no entry of its new name, and loading it fails.
        Dim renamed As String = IO.Path.Combine(IO.Path.GetTempPath(), "zv" & Guid.NewGuid.ToString("N") & ".vnm")
        Assert.True(CallPrivate("SaveMapFile", file))
        IO.File.Move(file, renamed)
        Assert.False(CallPrivate("LoadMap", renamed))
        IO.File.Delete(renamed)

        ' A save that fails says so and leaves the map unsaved.
        f.ChangeSaveState(False)
        Assert.Equal({"Save Network Map", "Zenvitra"}, Answering("OK", "/proc/zv.vnm", Sub() CallPrivate("SaveMap", False)))
        Assert.False(f.mapSaved)

        ' Files of one name in two subfolders are two entries.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "zv" & Guid.NewGuid.ToString("N"))
        For Each folder In {"a", "b"}
            IO.Directory.CreateDirectory(IO.Path.Combine(dir, folder))
            IO.File.WriteAllText(IO.Path.Combine(dir, folder, "x.txt"), folder)
        Next
        Dim data() As Byte = Nothing
        Assert.True(SharpZipLibGPLShim.SharpZipLib.CreateZIPArchiveFile(dir & ".zip", dir, "*.txt", "pw", True, True))
        Assert.True(SharpZipLibGPLShim.SharpZipLib.ReadZIPArchiveFile(dir & ".zip", "b/x.txt", "pw", data))
        Assert.Equal("b", Text.Encoding.ASCII.GetString(data))
        IO.Directory.Delete(dir, True)
        IO.File.Delete(dir & ".zip")
    End Sub

    <Fact>
    Public Sub NewMapOKGivesAClearedMapOfTheChosenSize()
        f.AddIcon(0, 400, 300)
        f.ChangeSaveState(True)
        Dim dlg = Zenvitra.My.MyProject.Forms.DialogNew
        WhenShown(dlg, Sub()
                           dlg.cbNewSize.SelectedIndex = 2
                           dlg.tbNewTitle.Text = "Lab map"
                           dlg.OK_Button.PerformClick()
                       End Sub)
        f.ToolStripButton1.PerformClick()
        Assert.Equal(New Drawing.Size(1024, 768), f.pbMap.Size)
        Assert.Equal("Lab map", f.strNewDocName)
        Assert.Equal(-1, f.devinmap(0).ID)
        Assert.Null(f.router(0))
    End Sub

    <Fact>
    Public Sub MapPropertiesOKChangesTheTitle()
        Dim dlg = Zenvitra.My.MyProject.Forms.DialogMapProps
        WhenShown(dlg, Sub()
                           dlg.tbMapTitle.Text = "Core network"
                           dlg.OK_Button.PerformClick()
                       End Sub)
        f.MapProps.PerformClick()
        Assert.Equal("Core network", f.strNewDocName)
        Assert.Equal("Core network", f.strMapTitle)
    End Sub

    <Fact>
    Public Sub EditOnAConnectionWritesTheDialogBack()
        f.AddIcon(0, 400, 300)
        f.AddIcon(1, 600, 300)
        f.AddConn(0, 1, "UTP straight", "Fa0/1", "Fa0/1", "", Drawing.Color.Black, 0, 2, "", "")
        f.selDevInMap = -1
        GetType(Zenvitra.Form1).GetField("selectConn", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, 0)
        Dim dlg = Zenvitra.My.MyProject.Forms.DialogNewConn
        Dim shownPortA As String = Nothing
        WhenShown(dlg, Sub()
                           shownPortA = dlg.cbPortA.Text
                           dlg.cbPortB.Text = "Fa0/2"
                           dlg.cbLineWidth.SelectedIndex = 1
                           dlg.OK_Button.PerformClick()
                       End Sub)
        f.tsmiEdit.PerformClick()
        Assert.Equal("Fa0/1", shownPortA)
        Assert.Equal("Fa0/2", f.connDS.Connections(0).portb)
        Assert.Equal(4, f.connDS.Connections(0).ConnWidth)
    End Sub

    <Fact>
    Public Sub EditOpensTheConsolesOfARouterAndAPC()
        f.AddIcon(0, 400, 300)
        f.AddIcon(2, 600, 300)
        f.selDevInMap = 0
        f.EditSelection()
        Dim t = f.terminal.Last(Function(x) x IsNot Nothing AndAlso Not x.IsDisposed)
        Assert.Equal(Zenvitra.Terminal.DevType_enum.Router, t.devicetype)
        Assert.Contains("Press RETURN to get started.", t.TextBoxConsole.Text)
        t.Close()
        f.selDevInMap = 1
        f.EditSelection()
        Assert.True(f.pcConsole(0).Visible)
        Assert.Equal("Command Prompt on PC", f.pcConsole(0).lblTitle.Text)
        f.pcConsole(0).Close()
    End Sub

    <Fact>
    Public Sub RightClickOnAPCOpensItsConfiguration()
        f.AddIcon(2, 400, 300)
        Dim p As Drawing.Point = f.devinmap(0).PosCenter
        Dim click As New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Right, 1, p.X, p.Y, 0)
        CallPrivate("pbMap_MouseDown", f.pbMap, click)
        CallPrivate("pbMap_MouseUp", f.pbMap, click)
        Assert.True(f.ContextMenuDevice.Visible)
        f.ContextMenuDevice.Close()
        Dim dlg = Zenvitra.My.MyProject.Forms.PCconfig
        WhenShown(dlg, Sub()
                           dlg.tbHostname.Text = "PC-A"
                           dlg.TextBox1.Text = "127"
                           dlg.TextBox2.Text = "0"
                           dlg.TextBox3.Text = "0"
                           dlg.TextBox4.Text = "5"
                           dlg.ButtonOK.PerformClick()
                       End Sub)
        f.tsmiConfigure.PerformClick()
        Assert.Equal("PC-A", f.pc(0).hostname)
        Assert.Equal("127.0.0.5", f.pc(0).ip)
    End Sub

    ' Clicks into the box and types there as a user does: each key goes through the focused box's
    ' KeyDown, which may refuse it or move the focus on, then lands in the box as typed text.
    Private Sub TypeInto(ByVal dlg As System.Windows.Forms.Form, ByVal box As System.Windows.Forms.TextBox, ByVal keys As String)
        box.Focus()
        Dim onKeyDown = GetType(System.Windows.Forms.Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each c As Char In keys
            Dim tb As System.Windows.Forms.TextBox = dlg.ActiveControl
            Dim e As New System.Windows.Forms.KeyEventArgs(If(c = "."c, System.Windows.Forms.Keys.OemPeriod, CType(Asc(Char.ToUpper(c)), System.Windows.Forms.Keys)))
            onKeyDown.Invoke(tb, {e})
            If Not e.SuppressKeyPress Then tb.SelectedText = c
        Next
    End Sub

    <Fact>
    Public Sub PCEditDialogGivesThePCItsAddressingAndTheIconItsLabels()
        Dim t = StartConsole(f, 0)
        f.AddIcon(2, 400, 300)
        Link(f, 1, 0, "Eth. NIC", "Fa0/1")
        Configure(t, "interface FastEthernet0/1", "ip address 10.0.0.254 255.255.255.0", "no shutdown")
        Dim dlg = Zenvitra.My.MyProject.Forms.PCconfig
        WhenShown(dlg, Sub()
                           TypeInto(dlg, dlg.tbTopLabel, "Lab")
                           TypeInto(dlg, dlg.tbSubLabel, "desk 1")
                           ' A dot or a third digit moves to the next box.
                           TypeInto(dlg, dlg.TextBox1, "10.0.0.1.2552552550.10.0.0.254")
                           dlg.ButtonOK.PerformClick()
                       End Sub)
        f.ChangeSaveState(True)
        f.tsmiConfigure.PerformClick()
        Assert.False(f.mapSaved)
        Dim p = f.pc(0)
        Assert.Equal("10.0.0.1", p.ip)
        Assert.Equal("255.255.255.0", p.ipmask)
        Assert.Equal("10.0.0.254", p.ipgateway)
        Assert.Equal("Lab", f.devinmap(1).TopLabel)
        Assert.Equal("desk 1", f.devinmap(1).SubLabel)
        f.EditSelection()
        Dim con = f.pcConsole(0)
        Try
            p.ParseCommand("ping -n 2 10.0.0.254")
            WaitFor(Function() Not con.busy, 15)
            Assert.Contains("Reply from 10.0.0.254: ", con.TextBoxConsole.Text)
        Finally
            con.Close()
            t.Close()
        End Try
    End Sub

End Class
