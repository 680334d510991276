' Manages the form's 32-slot device map. Dropping a library icon puts it in the first free
' devinmap slot and keeps it inside pbMap; routers, switches and PCs also get a matching simulated
' device. Deleting a device removes its connection rows and its simulated device. pbMap_Paint
' redraws everything from devinmap and the connDS Connections table in layers: zones, connection
' lines, rotated connection and port labels, device images and labels, the selection arrow, and
' any line being brushed. A slot's index is its ID while in use and -1 marks it free, and AddIcon,
' DelDevice, CheckPCsConnected and the painter all rely on that. Form1_Load must fill the icon
' library and slot objects before any icon is added, and most edits end by invalidating pbMap and
' marking the map unsaved.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " ICON MANAGEMENT "

    Private Sub AddDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Reveals PanelSide; its docking side later decides which horizontal offset AddIcon
        ' subtracts from a drop point.
        PanelSide.Visible = True

    End Sub

    ''' <summary>
    ''' iconTag indexes arrDevsInLib and doubles as the device type, so it must lie in 0 to 18. With
    ''' discovered set, x and y are map coordinates used as given. Otherwise they are screen
    ''' coordinates of a drop point and are converted to map coordinates.
    ''' </summary>
    Public Sub AddIcon(ByVal iconTag As Integer, ByVal x As Integer, ByVal y As Integer, Optional ByVal name As String = "", Optional ByVal discovered As Boolean = False, Optional ByVal roundtrip As Integer = 0)


        Dim newIconinMap As New Integer
        ' -1 stays here when every slot is taken, which is the signal for the full-map branch
        ' below.
        newIconinMap = -1

        ' Takes the lowest free slot, so after a deletion the freed slot is reused before higher
        ' ones.
        For i As Integer = 0 To 31
            If devinmap(i).ID = -1 Then
                newIconinMap = i
                Exit For
            End If
        Next

        If newIconinMap = -1 Then
            ' The cursor is reset here because panMap_DragDrop sets the wait cursor before calling
            ' in and returns without resetting it on this path.
            MsgBox("You already added the maximum number of supported devices (32).", MsgBoxStyle.Exclamation)
            Cursor = Cursors.Default
            Cursor.Current = Cursors.Default
            pbMap.Invalidate()


            Exit Sub
        End If

        ' The slot index becomes the ID, which keeps ID equal to the slot index for every occupied
        ' slot; connection rows and CheckPCsConnected match on that index.
        devinmap(newIconinMap).ID = newIconinMap
        devinmap(newIconinMap).Name = name
        devinmap(newIconinMap).Type = iconTag
        devinmap(newIconinMap).Image = arrDevsInLib(iconTag)
        devinmap(newIconinMap).Size = arrDevsInLib(iconTag).Size

        If devinmap(newIconinMap).Type = 18 Then
            ' Zones ignore their library image size and are always 200 by 200; painting draws them
            ' as ellipses of this size.
            devinmap(newIconinMap).Size = New Size(200, 200)
        End If
        If discovered Then
            'plot at x and y from 'argument'
            devinmap(newIconinMap).Pos = New Point(x, y)
        Else
            'Center icon on the drop point
            If PanelSide.Dock = DockStyle.Left Then
                ' Screen to map conversion: subtract the form location, the fixed panel and
                ' toolbar offsets, then half the icon so it centres on the cursor. Example with
                ' the panel docked left, a drop at (600, 300), the form at (100, 50) and a 64 by
                ' 64 icon: X = 600 - 248 - 32 - 100 = 220, Y = 300 - 58 - 32 - 50 = 160.
                devinmap(newIconinMap).Pos = New Point((x - 248) - (devinmap(newIconinMap).Size.Width / 2) - Me.Location.X, (y - 58) - (devinmap(newIconinMap).Size.Height / 2) - Me.Location.Y)
            Else
                ' With the panel docked elsewhere only 11 pixels are taken off horizontally; the
                ' vertical offset of 58 is the same in both cases.
                devinmap(newIconinMap).Pos = New Point((x - 11) - (devinmap(newIconinMap).Size.Width / 2) - Me.Location.X, (y - 58) - (devinmap(newIconinMap).Size.Height / 2) - Me.Location.Y)
            End If
        End If

        ' The new icon becomes the selection and any selected connection is dropped, so the
        ' painter shows the arrow over it.
        selDevInMap = newIconinMap
        selectConn = -1

        ' This menu item follows device selection: enabled here when an icon is selected, and
        ' disabled again in DelDevice.
        ToolStripMenuItem3.Enabled = True

        'Error checking to ensure center of icon is inside visible picturebox

        If devinmap(newIconinMap).PosCenter.X > (pbMap.Size.Width - devinmap(newIconinMap).Size.Width / 2) Then
            ' Too far right: the icon is pinned with its right edge on pbMap's edge. Example:
            ' width 800 and a 64-wide icon give Pos.X = 736.
            devinmap(newIconinMap).Pos = New Point(pbMap.Size.Width - devinmap(newIconinMap).Size.Width, devinmap(newIconinMap).Pos.Y)
        End If
        If devinmap(newIconinMap).PosCenter.X < (1 + devinmap(newIconinMap).Size.Width / 2) Then
            ' Too far left: the icon is pinned to X = 1.
            devinmap(newIconinMap).Pos = New Point(1, devinmap(newIconinMap).Pos.Y)
        End If
        If devinmap(newIconinMap).PosCenter.Y < (39 + devinmap(newIconinMap).Size.Height / 2) Then
            ' Too high: the icon is pinned to Y = 38, keeping it below the map title drawn at the
            ' top.
            devinmap(newIconinMap).Pos = New Point(devinmap(newIconinMap).Pos.X, 38)
        End If
        If devinmap(newIconinMap).PosCenter.Y > (pbMap.Size.Height - (devinmap(newIconinMap).Size.Height / 2)) - 15 Then
            ' Too low: the icon's bottom is kept 15 pixels above pbMap's bottom. Example: height
            ' 600 and a 64-high icon give Pos.Y = 521.
            devinmap(newIconinMap).Pos = New Point(devinmap(newIconinMap).Pos.X, (pbMap.Size.Height - devinmap(newIconinMap).Size.Height) - 15)
        End If

        ' Add virtual device to network
        If Not AddVirtualDevice(iconTag, newIconinMap, , name) Then
            ' AddVirtualDevice fails only when a new PC finds no free PC slot.
            MsgBox("ERROR: Failed adding virtual device to network", MsgBoxStyle.Exclamation, "Zenvitra ERROR")
            ' An icon without its device is not kept.
            devinmap(newIconinMap).ID = -1
            ' Clearing the selection keeps the arrow from pointing at the freed slot.
            selDevInMap = -1
        ElseIf discovered And newIconinMap > 0 And pingScanning = False Then
            ' Discovered icons, outside a ping scan, are chained to the icon in the slot just
            ' below. Slot 0 has no neighbour, so it is skipped.
            Dim connName As String = ""
            If trAddressNearestIntf Then
                ' AddVirtualDevice has already written a name into the slot. Here the name moves
                ' from the icon to the new connection's label instead.
                connName = name
                devinmap(newIconinMap).Name = ""

            End If

            ' Uses the two slots' IDs as connection ends, black, with width 2 and the remaining
            ' fields blank.
            AddConn(devinmap(newIconinMap - 1).ID, devinmap(newIconinMap).ID, "", "", connName, "", Color.Black, 0, 2, "", "")
        End If

        ' Every outcome that reaches this point, success or failure, repaints the map.
        pbMap.Invalidate()

    End Sub

    Private Sub panMap_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles panMap.DragDrop

        ' Drops are ignored while pbMap is hidden, that is, before a map is shown.
        If pbMap.Visible = True Then
            Cursor.Current = Cursors.WaitCursor
            ' The dragged data is a PictureBox whose Tag carries the library index, which AddIcon
            ' uses as the type.
            Dim newIcon As PictureBox = e.Data.GetData(GetType(PictureBox))

            ' e.X and e.Y are screen coordinates; with discovered left False, AddIcon centres the
            ' icon on that point.
            AddIcon(newIcon.Tag, e.X, e.Y)

            Me.Cursor = Cursors.Default
            Cursor.Current = Cursors.Default

            ' Marked unsaved even if AddIcon refused the icon because the map was full.
            ChangeSaveState(False)

        End If

    End Sub

    ''' <summary>
    ''' Names the slot, then builds the simulated device for types 0 to 2 only; other types just get
    ''' a name and return True. devID is -1 for new icons, or a saved ID from LoadMap.
    ''' </summary>
    Private Function AddVirtualDevice(ByVal type As Integer, ByVal newIconinMap As Integer, Optional ByVal devID As Integer = -1, Optional ByVal devName As String = "") As Boolean

        ' A caller-supplied name wins; otherwise each type has a default label. Types outside 0 to
        ' 18 keep an empty name.
        If devName = "" Then
            devName = ""
            Select Case type
                Case 0
                    devName = "Router"
                Case 1
                    devName = "Switch"
                Case 2
                    devName = "PC"
                Case 3
                    devName = "Server"
                Case 4
                    devName = "Firewall"
                Case 5
                    devName = "Laptop"
                Case 6
                    devName = "Cloud"
                Case 7
                    devName = "Hub"
                Case 8
                    devName = "L3 Switch"
                Case 9
                    devName = "Wireless"
                Case 10
                    devName = "IP Phone"
                Case 11
                    devName = "?"
                Case 12
                    devName = "Cable Modem"
                Case 13
                    devName = "Lock"
                Case 14
                    devName = "Key"
                Case 15
                    devName = "Alice"
                Case 16
                    devName = "Bob"
                Case 17
                    devName = ""
                Case 18
                    devName = "Zone"
                Case Else

            End Select
        End If

        ' This overwrites whatever name AddIcon stored before the call.
        devinmap(newIconinMap).Name = devName

        ' Routers, switches and PCs get their virtual device. A new router or switch takes its
        ' icon's slot as ID, a new PC the first free of the 25 PC slots; LoadMap passes the saved
        ' ID. Base MACs differ by type and ID, e.g. router 0 has 00d0.bc00.8000.
        If devID = -1 Then devID = IIf(type = 2, Array.IndexOf(pc, Nothing), newIconinMap)
        ' VnetdevID is stored before the check, so a PC that found no slot records -1 in its slot.
        devinmap(newIconinMap).VnetdevID = devID
        If devID = -1 Then Return False
        ' The type goes in hex, then 128 plus the ID in hex. Example: a PC (type 2) with ID 3
        ' gives 128 + 3 = 131 = 0x83, so "00d0.bc02.8300".
        Dim mac As String = "00d0.bc" & type.ToString("x2") & "." & (128 + devID).ToString("x2") & "00"
        Select Case type
            Case 0
                ' Creating a device replaces anything already at that index of the router or
                ' switch array.
                router(devID) = New Zenvitra.Router(devID, devName, True, mac)
                ' Booting erases the running config, hostname included, so the name is set again.
                router(devID).reload()
                router(devID).hostname = devName
            Case 1
                switch(devID) = New Zenvitra.Switch(devID, devName, True, mac)
                switch(devID).reload()
                switch(devID).hostname = devName
            Case 2
                pc(devID) = New PC(devID, devName, True)
                ' The PC constructor takes no MAC, so the MAC is assigned right after
                ' construction.
                pc(devID).mac = mac
                ' The ARP cache ages one per second.
                pc(devID).PCtimer.Interval = 1000
                pc(devID).PCtimer.Enabled = True
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Drops the virtual device of the icon in the given slot.
    ''' </summary>
    Private Sub DelVirtualDevice(ByVal iconinMap As Integer)
        ' Reads Type and VnetdevID, which DelDevice leaves in place. Other types have no simulated
        ' device, so nothing happens for them.
        Select Case devinmap(iconinMap).Type
            Case 0 ' router
                router(devinmap(iconinMap).VnetdevID) = Nothing
            Case 1 ' switch
                switch(devinmap(iconinMap).VnetdevID) = Nothing
            Case 2 ' pc
                pc(devinmap(iconinMap).VnetdevID) = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' A PC is connected while a connection row touches its icon; a switch or router checks each
    ''' of its ports the same way.
    ''' </summary>
    Private Sub CheckPCsConnected()
        ' Runs after connection rows change, so every simulated device's link state matches the
        ' Connections table.
        For i As Integer = 0 To 31
            If devinmap(i).ID <> -1 And devinmap(i).Type = 2 Then
                ' DataTable.Select compares the slot index as a string literal against both ends;
                ' any match marks the PC connected. The pc entry must exist for every live PC
                ' slot, or this throws.
                pc(devinmap(i).VnetdevID).connected = connDS.Connections.Select("iconIDa = '" & i & "' OR iconIDb = '" & i & "'").Length > 0
            ElseIf devinmap(i).ID <> -1 And devinmap(i).Type = 1 Then
                ' Switches and routers recompute their own port states.
                switch(devinmap(i).VnetdevID).CheckConnections()
            ElseIf devinmap(i).ID <> -1 And devinmap(i).Type = 0 Then
                router(devinmap(i).VnetdevID).CheckConnections()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Layer order matters: zones first so everything covers them, then lines, then labels, then
    ''' device images on top, then the selection arrow and brushing line last.
    ''' </summary>
    Private Sub pbMap_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbMap.Paint

        '----------------------- DRAW MAP TITLE --------------------

        e.Graphics.DrawString(strNewDocName, fntMapTitle, Brushes.Black, (pbMap.Size.Width / 2), 10, formatCenter)

        ' Both settings stay on the Graphics for all later drawing in this paint.
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.AssumeLinear 'smooth lines
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias 'anti-alias

        ' --------------- DRAW ZONE DEVICES ------------------

        For ipub = 0 To 31
            If devinmap(ipub).ID <> -1 Then
                If devinmap(ipub).Type = 18 Then
                    ' ConnPen is shared: the zone outline uses DimGray plus whatever width and
                    ' dash style the previous paint left. Connection drawing below resets the
                    ' colour.
                    ConnPen.Color = Color.DimGray
                    e.Graphics.FillEllipse(zoneBrush, _
                                           devinmap(ipub).Pos.X, _
                                           devinmap(ipub).Pos.Y, _
                                           devinmap(ipub).Size.Width, _
                                           devinmap(ipub).Size.Height)
                    e.Graphics.DrawEllipse(ConnPen, _
                                           devinmap(ipub).Pos.X, _
                                           devinmap(ipub).Pos.Y, _
                                           devinmap(ipub).Size.Width, _
                                           devinmap(ipub).Size.Height)
                End If
            End If
        Next

        ' --------------- DRAW LINES MODULE ----------------
        ' Drawing lines

        If connDS.Connections.Rows.Count > 0 Then

            ' Rows are addressed by position, and selectConn stores the same position.
            For ipub = 0 To connDS.Connections.Rows.Count - 1
                xRow = connDS.Connections.Rows(ipub)
                ' Rows with a null connID are skipped by both this pass and the text pass.
                If Not xRow.IsconnIDNull Then
                    ' Draw lines

                    'Connection pen (linewidth=ConnWidth, style=ConnStyle)
                    ConnPen.Color = Color.FromArgb(xRow.ConnColorR, xRow.ConnColorG, xRow.ConnColorB)
                    ConnPen.DashStyle = xRow.ConnStyle
                    ConnPen.Width = xRow.ConnWidth
                    ' The shadow goes down first so the coloured line overlays it.
                    e.Graphics.DrawLine(shadowPen, xRow.connPosaX, xRow.connPosaY, xRow.connPosbX, xRow.connPosbY)
                    ' Any status other than "up" draws with ConnPen_down instead of the row's own
                    ' colour and style.
                    If xRow.Status = "up" Then  'Normal conn drawing
                        e.Graphics.DrawLine(ConnPen, xRow.connPosaX, xRow.connPosaY, xRow.connPosbX, xRow.connPosbY)
                    Else  'Connection down
                        e.Graphics.DrawLine(ConnPen_down, xRow.connPosaX, xRow.connPosaY, xRow.connPosbX, xRow.connPosbY)
                    End If

                    ' The selected connection gets two highlight pens over it, at the row's own
                    ' width.
                    If selectConn = ipub Then
                        SelectedConnPen.Width = xRow.ConnWidth
                        SelectedConnPen2.Width = xRow.ConnWidth

                        e.Graphics.DrawLine(SelectedConnPen, xRow.connPosaX, xRow.connPosaY, xRow.connPosbX, xRow.connPosbY)
                        e.Graphics.DrawLine(SelectedConnPen2, xRow.connPosaX, xRow.connPosaY, xRow.connPosbX, xRow.connPosbY)

                    End If

                End If
            Next

            'CONNECTION PORT + DEV TITLE TEXT + PORT TEXT

            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            For ipub = 0 To connDS.Connections.Rows.Count - 1
                xRow = connDS.Connections.Rows(ipub)
                If Not xRow.IsconnIDNull Then
                    ' Draw text
                    If Not xRow.IsNameNull AndAlso Not xRow.Name = "" Then
                        ' Each label saves the transform, draws in line-aligned coordinates, and
                        ' restores, so transforms never leak to the next row.
                        rotState = e.Graphics.Save()
                        temp = e.Graphics.MeasureString(xRow.Name, fntConnsTitle)
                        temp2 = temp.Width / 2

                        ' Between -90 and 90 degrees, text rotated with the line reads upright.
                        ' Outside that range it is shifted and turned another 180 degrees so it is
                        ' not drawn upside down.
                        If xRow.Rotangle >= -90 And xRow.Rotangle <= 90 Then
                            e.Graphics.TranslateTransform(xRow.CenterX, xRow.CenterY)
                            e.Graphics.RotateTransform(xRow.Rotangle)
                            e.Graphics.DrawString(xRow.Name, fntConnsTitle, Brushes.DarkSlateGray, -temp2, 2)
                        Else

                            e.Graphics.TranslateTransform(xRow.CenterX, xRow.CenterY)
                            e.Graphics.RotateTransform(xRow.Rotangle)
                            temp3 = temp.Height / 2
                            e.Graphics.TranslateTransform(temp2 + 32, temp3 - 14)
                            e.Graphics.RotateTransform(180)
                            e.Graphics.DrawString(xRow.Name, fntConnsTitle, Brushes.DarkSlateGray, temp2, -20)
                        End If
                        e.Graphics.Restore(rotState)
                    End If

                    'draw porta
                    If Not xRow.IsportaNull AndAlso Not xRow.porta = "" Then
                        rotState = e.Graphics.Save()
                        If xRow.Rotangle >= -90 And xRow.Rotangle <= 90 Then
                            e.Graphics.TranslateTransform(xRow.connPosaX, xRow.connPosaY)
                            e.Graphics.RotateTransform(xRow.Rotangle)
                            e.Graphics.DrawString(xRow.porta, fntPorts, Brushes.DarkSlateGray, 29, -14)
                            If Not xRow.portaLabel = "" Then
                                e.Graphics.DrawString(xRow.portaLabel, fntPorts, Brushes.DarkSlateGray, 29, 6)
                            End If
                        Else
                            e.Graphics.TranslateTransform(xRow.connPosaX, xRow.connPosaY)
                            e.Graphics.RotateTransform(xRow.Rotangle)
                            temp = e.Graphics.MeasureString(xRow.porta, fntPorts)
                            temp2 = temp.Width / 2
                            temp3 = temp.Width
                            e.Graphics.TranslateTransform(temp2 + 32, -7)
                            e.Graphics.RotateTransform(180)
                            e.Graphics.DrawString(xRow.porta, fntPorts, Brushes.DarkSlateGray, 4 - temp2, -6)
                            If Not xRow.portaLabel = "" Then
                                temp = e.Graphics.MeasureString(xRow.portaLabel, fntPorts)
                                e.Graphics.DrawString(xRow.portaLabel, fntPorts, Brushes.DarkSlateGray, -temp.Width + temp2, -16 - (fntPorts.SizeInPoints))
                            End If
                        End If
                        e.Graphics.Restore(rotState)
                    End If

                    'draw portb
                    If Not xRow.IsportbNull AndAlso Not xRow.portb = "" Then
                        rotState = e.Graphics.Save()
                        ' The row angle is copied once to the shared rotangle and used for both
                        ' the range test and the rotation.
                        rotangle = xRow.Rotangle

                        If rotangle >= -90 And rotangle <= 90 Then
                            e.Graphics.TranslateTransform(xRow.connPosbX, xRow.connPosbY)
                            e.Graphics.RotateTransform(rotangle)
                            temp = e.Graphics.MeasureString(xRow.portb, fntPorts)
                            temp2 = temp.Width / 2
                            temp3 = 14
                            ' Right-aligned by measured width, so the text ends 34 pixels short of
                            ' the B end along the line.
                            e.Graphics.DrawString(xRow.portb, fntPorts, Brushes.DarkSlateGray, -temp.Width - 34, -temp3)
                            If Not xRow.portbLabel = "" Then
                                temp = e.Graphics.MeasureString(xRow.portbLabel, fntPorts)
                                temp2 = temp.Width / 2
                                e.Graphics.DrawString(xRow.portbLabel, fntPorts, Brushes.DarkSlateGray, -temp.Width - 34, 6)
                            End If
                        Else

                            e.Graphics.TranslateTransform(xRow.connPosbX, xRow.connPosbY)
                            e.Graphics.RotateTransform(rotangle)
                            temp = e.Graphics.MeasureString(xRow.portb, fntPorts)
                            temp2 = temp.Width / 2
                            temp3 = 6
                            e.Graphics.TranslateTransform(temp2 + 32, -7)
                            e.Graphics.RotateTransform(180)
                            e.Graphics.DrawString(xRow.portb, fntPorts, Brushes.DarkSlateGray, temp2 + 57, -temp3)
                            If Not xRow.portbLabel = "" Then
                                e.Graphics.DrawString(xRow.portbLabel, fntPorts, Brushes.DarkSlateGray, temp2 + 57, -16 - (fntPorts.SizeInPoints))
                            End If
                        End If
                        e.Graphics.Restore(rotState)

                    End If

                End If
            Next
        End If

        '* ------- END CONNECTION STRUCTURE -----

        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault

        ' ------ DRAW DEVICES AND TEXT BELOW THEM
        For ipub = 0 To 31
            If devinmap(ipub).ID <> -1 Then
                ' Zones are skipped because they were drawn as ellipses. Linkers are hidden when
                ' showLinkers is off, but their name and labels below are still drawn.
                If Not (devinmap(ipub).Type = 17 And showLinkers = False) And devinmap(ipub).Type <> 18 Then
                    'draw device image
                    e.Graphics.DrawImage(devinmap(ipub).Image, _
                                         devinmap(ipub).Pos.X, _
                                         devinmap(ipub).Pos.Y, _
                                         devinmap(ipub).Size.Width, _
                                         devinmap(ipub).Size.Height)
                End If
                If Not devinmap(ipub).Name = "" Then
                    ' draw device name
                    temp2 = devinmap(ipub).Size.Width / 2
                    yoffset = 1
                    ' Cloud names sit 37 pixels above the bottom edge instead of just below the
                    ' icon.
                    If devinmap(ipub).Type = 6 Then yoffset = -37
                    e.Graphics.DrawString(devinmap(ipub).Name, _
                                          fntIconsTitle, _
                                          Brushes.Black, _
                                          devinmap(ipub).Pos.X + temp2, _
                                          devinmap(ipub).Pos.Y + devinmap(ipub).Size.Height + yoffset, _
                                          formatCenter)
                End If
                If Not devinmap(ipub).SubLabel = "" Then
                    ' draw device subtitle
                    temp2 = devinmap(ipub).Size.Width / 2
                    yoffset = 5
                    ' The sub-label sits under the name, pushed down by the title font's point
                    ' size plus 5.
                    e.Graphics.DrawString(devinmap(ipub).SubLabel, _
                                          fntPorts, _
                                          Brushes.Black, _
                                          devinmap(ipub).Pos.X + temp2, _
                                          devinmap(ipub).Pos.Y + devinmap(ipub).Size.Height + yoffset + (fntIconsTitle.SizeInPoints), _
                                          formatCenter)
                End If
                If Not devinmap(ipub).TopLabel = "" Then
                    ' draw device top title
                    temp2 = devinmap(ipub).Size.Width / 2
                    yoffset = 6

                    ' The top label sits above the icon, one title-font height plus 6 pixels up.
                    e.Graphics.DrawString(devinmap(ipub).TopLabel, _
                                          fntIconsTitle, _
                                          Brushes.Black, _
                                          devinmap(ipub).Pos.X + temp2, _
                                          devinmap(ipub).Pos.Y - (fntIconsTitle.SizeInPoints) - yoffset, _
                                          formatCenter)
                End If
            End If
        Next

        ' PAINT DEV INDICATOR

        If selDevInMap > -1 Then

            ' The arrow image is placed 5 pixels left of the selected icon's centre and 9 pixels
            ' above its top.
            e.Graphics.DrawImage(arrowdown, devinmap(selDevInMap).PosCenter.X - 5, devinmap(selDevInMap).Pos.Y - 9)

        End If

        ' ---------- USER BRUSHING NEW CONNECTION ----

        If br_Drawing Then
            ' The shadow first, then the brush line on top, from the brushing start point to the
            ' current point.
            e.Graphics.DrawLine(ConnBrushshadowPen, br_LastX, br_LastY, br_NowX, br_NowY)
            e.Graphics.DrawLine(ConnBrushPen, br_LastX, br_LastY, br_NowX, br_NowY)
            ' Angle of the brushing line in radians from Atan2(dy, dx). Example: from (0, 0) to
            ' (10, 10) gives about 0.785.
            radians = Math.Atan2(br_NowY - br_LastY, br_NowX - br_LastX)
        End If

    End Sub

    ''' <summary>
    ''' One simulated second for every router and switch: uptime, table ageing and the periodic
    ''' CDP, RIP, DTP and VTP sends all run in their upsecs setters.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        For i As Integer = 0 To 31
            ' Null entries are skipped, so only existing devices among indices 0 to 31 advance.
            If router(i) IsNot Nothing Then router(i).upsecs += 1
            If switch(i) IsNot Nothing Then switch(i).upsecs += 1
        Next
    End Sub

    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Repaints whenever the form regains focus.
        pbMap.Invalidate()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strMapVer = ZenvitraVersion.ToString

        expertModeBump = 0

        ' formatCenter centres the map title and device labels on their x coordinate.
        formatCenter.Alignment = Drawing.StringAlignment.Center

        showLinkers = True

        speed = 8



        For i As Integer = 0 To 31
            ' Slot objects must exist before ClearMap and any AddIcon, which read and write their
            ' fields.
            devinmap(i) = New DevinMap
        Next

        ' The index here is the type tag carried by icons and used by AddIcon and
        ' AddVirtualDevice.
        arrDevsInLib(0) = My.Resources.router
        arrDevsInLib(1) = My.Resources.switch
        arrDevsInLib(2) = My.Resources.pc
        arrDevsInLib(3) = My.Resources.server
        arrDevsInLib(4) = My.Resources.firewall
        arrDevsInLib(5) = My.Resources.notebook
        arrDevsInLib(6) = My.Resources.cloud
        arrDevsInLib(7) = My.Resources.hub
        arrDevsInLib(8) = My.Resources.layer_3_switch
        arrDevsInLib(9) = My.Resources.wireless_router
        arrDevsInLib(10) = My.Resources.ip_phone
        arrDevsInLib(11) = My.Resources.anything
        arrDevsInLib(12) = My.Resources.cablemodem
        arrDevsInLib(13) = My.Resources.lock
        arrDevsInLib(14) = My.Resources.key
        arrDevsInLib(15) = My.Resources.alice
        arrDevsInLib(16) = My.Resources.bob
        arrDevsInLib(17) = My.Resources.interconnect
        arrDevsInLib(18) = My.Resources.zone

        'ARRAY DEVSINMAP: Type=0 = router, 1 =switch, 2 = pc, 3 = server, 4=firewall, 5=notebook, 6 = cloud

        pbMap.Size = New Size(800, 600)
        panMap.Size = New Size(800, 600)

        ' pbMap becomes a child of panMap, which is why drops are handled on panMap.
        pbMap.Parent = panMap


        ' The title is set unsaved here; Form1_Shown later marks it saved.
        ChangeSaveState(False)

        colMapColor = Color.White

        ' The arguments size only br_Bitmap; m_Bitmap is always 1 by 1.
        AllocateBitmap(1, 1)

        ClearMap()

        shadowPen.Alignment = Drawing2D.PenAlignment.Right

        ' Round anchor caps on both ends of the brushing line and its shadow.
        ConnBrushPen.EndCap = Drawing2D.LineCap.RoundAnchor
        ConnBrushPen.StartCap = Drawing2D.LineCap.RoundAnchor
        ConnBrushshadowPen.StartCap = Drawing2D.LineCap.RoundAnchor
        ConnBrushshadowPen.EndCap = Drawing2D.LineCap.RoundAnchor

        arrowdown = My.Resources.arrow

        ' Started last, after slots and arrays are ready, since each tick walks the router and
        ' switch arrays.
        Timer1.Enabled = True


    End Sub

    Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Each AndAlso step guards the next against Nothing. Only when activation data is present
        ' is its first entry passed to LoadMap as the map to open.
        If AppDomain.CurrentDomain.SetupInformation.ActivationArguments IsNot Nothing AndAlso AppDomain.CurrentDomain.SetupInformation.ActivationArguments.ActivationData IsNot Nothing AndAlso AppDomain.CurrentDomain.SetupInformation.ActivationArguments.ActivationData.Length > 0 Then
            'Show waiting dialog
            WaitingDialog.Show()
            WaitingDialog.progress = 0
            If LoadMap(AppDomain.CurrentDomain.SetupInformation.ActivationArguments.ActivationData(0)) Then
                ' On a successful load, drops are enabled and the map is brought forward.
                panMap.AllowDrop = True
                pbMap.BringToFront()
                pbMap.Show()
                WaitingDialog.Close()
            Else
                ' A failed load leaves a cleared map instead of a partial one.
                ClearMap()
                WaitingDialog.progress = 10
                WaitingDialog.Close()
            End If

        End If

        ' Runs whether or not a file was loaded, so a freshly shown map counts as saved.
        ChangeSaveState(True)

    End Sub

    Private Sub AllocateBitmap(ByVal width As Integer, ByVal height As Integer)

        ' Create the bitmap to use as the back buffer
        ' Create a bitmap and create a graphics context from the bitmap

        m_Bitmap = New Bitmap(1, 1)

        br_Bitmap = New Bitmap(width, height)
        br_Graphics = Graphics.FromImage(br_Bitmap)

        ' Invalidate the map
        pbMap.Invalidate()

    End Sub

    ''' <summary>
    ''' The asterisk appears in the title when state is False. Example: "Map1* - Zenvitra".
    ''' </summary>
    Sub ChangeSaveState(ByVal state As Boolean)

        'Changes form name based on map save state
        'state TRUE = currently saved (do not display asterisk)
        ' State FALSE = needs saving (display asterisk)

        If state = False Then
            ' mapSaved mirrors the asterisk in the title.
            mapSaved = False
            Me.Text = strNewDocName & "*" & " - Zenvitra"
        Else
            mapSaved = True
            Me.Text = strNewDocName & " - Zenvitra"
        End If

    End Sub


    Public Sub DelDevice()

        ' Does nothing when no device is selected (selDevInMap is -1).
        If selDevInMap > -1 Then    'If a device is in focus at 
            ' the current map

            'Handle connections by deleting those attached to sel dev
            If connDS.Connections.Rows.Count > 0 Then
                ' Walks backwards because each DelConn removes a row and shifts later positions
                ' down; going forward would skip the row after each deletion.
                For ipub As Integer = connDS.Connections.Rows.Count - 1 To 0 Step -1
                    Dim xRow As MapFile.ConnectionsRow = connDS.Connections.Rows(ipub)
                    If Not xRow.IsconnIDNull Then
                        ' Connection ends hold slot indices, so they are compared directly with
                        ' the selected slot.
                        If xRow.iconIDa = selDevInMap Or xRow.iconIDb = selDevInMap Then    ' found conn
                            DelConn(ipub) 'delete conn
                        End If
                    End If
                Next ipub
            End If
            connDS.AcceptChanges()


            ' Connections are removed first, while this slot's simulated device still exists. Each
            ' DelConn calls CheckPCsConnected, which would find an empty pc entry for a live PC
            ' slot if the order were reversed.
            DelVirtualDevice(selDevInMap)
            ' ID -1 frees the slot for AddIcon's search; Type and VnetdevID are left as they were.
            devinmap(selDevInMap).ID = -1
            devinmap(selDevInMap).Image = Nothing
            devinmap(selDevInMap).Name = Nothing
            devinmap(selDevInMap).TopLabel = Nothing
            devinmap(selDevInMap).SubLabel = Nothing
            selDevInMap = -1
            ToolStripMenuItem3.Enabled = False
            pbMap.Invalidate() 'force control repaint
            ChangeSaveState(False)

        End If

    End Sub

    ''' <summary>
    ''' connID is a row position in the Connections table, not the row's connID column. -1 means no
    ''' selection and is ignored.
    ''' </summary>
    Public Sub DelConn(ByVal connID As Integer)

        If connID = -1 Then Exit Sub

        Dim dbTmp As Integer = -1
        If connDS.Connections.Rows.Count > 0 Then
            Dim xRow As MapFile.ConnectionsRow = connDS.Connections(connID)
            If Not xRow.IsconnIDNull Then
                ' Rows.Remove takes the row out immediately, so positions shift for any caller
                ' holding indices.
                xRow.Table.Rows.Remove(xRow)
            End If
            connDS.AcceptChanges()
            ' Link state is recomputed from the remaining rows after every removal.
            CheckPCsConnected()
            ' The selection index is cleared because it may now point at a different row.
            selectConn = -1
            pbMap.Invalidate()
            ChangeSaveState(False)
        End If
    End Sub


#End Region


End Class
