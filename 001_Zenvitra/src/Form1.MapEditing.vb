' Mouse, keyboard and menu handlers for a network map drawn on pbMap, with the devinmap slot array
' for icons and the connDS.Connections table for links. Left-dragging moves the selected icon
' inside the picture box. Right-dragging from one icon to another opens DialogNewConn, and its OK
' passes the values to AddConn. MouseDown sets the shared selection fields selDevInMap and
' selectConn. Delete, double-click, Enter and the edit menus all act on whichever one is set, with
' the device taking precedence. The br_Drawing flag is raised on a right-button press and must be
' lowered on every exit path so the rubber-band line stops being drawn.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO.Directory
Imports System.IO.Path
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one link between map slots source and target, allowing at most two links per pair. The
    ''' scan sets selfloop when a first link (ConnNR 0) already joins the pair in either order, and
    ''' readconn when a second link (ConnNR 1) does. Both set refuses the new link. reverse records
    ''' that the existing row stored the pair the other way round, so the new row copies that
    ''' orientation and swaps the ports and port labels with it.
    ''' </summary>
    Public Sub AddConn(ByVal source As Integer, ByVal target As Integer, ByVal name As String, ByVal portA As String, ByVal portB As String, ByVal connType As String, ByVal connCol As Color, ByVal connStyle As Short, ByVal connWidth As Short, ByVal portalabel As String, ByVal portblabel As String)
        Dim selfloop As Boolean = False
        Dim readconn As Boolean = False
        Dim reverse As Boolean = False
        For Each xRow As DataRow In connDS.Connections
            If xRow.Item("iconIDa") = source And xRow.Item("iconIDb") = target And xRow.Item("ConnNR") = 0 Then
                selfloop = True
            ElseIf xRow.Item("iconIDa") = target And xRow.Item("iconIDb") = source And xRow.Item("ConnNR") = 0 Then
                selfloop = True
                reverse = True
            ElseIf xRow.Item("iconIDa") = source And xRow.Item("iconIDb") = target And xRow.Item("ConnNR") = 1 Then
                readconn = True
            ElseIf xRow.Item("iconIDa") = target And xRow.Item("iconIDb") = source And xRow.Item("ConnNR") = 1 Then
                readconn = True
                reverse = True
            End If
        Next
        ' With both links present, drawing is ended and the map repainted here, since the caller
        ' relies on AddConn to clear br_Drawing.
        If selfloop And readconn Then
            MsgBox("Connection not created." & vbCrLf & "Device already has 2 connections to other device.", MsgBoxStyle.Information)
            br_Drawing = False
            pbMap.Invalidate()
            Exit Sub
        End If
        Dim newRow = connDS.Connections.NewConnectionsRow
        ' Swapping both the ports and their labels keeps each port attached to the device it was
        ' chosen for when the ends are flipped.
        If reverse Then
            newRow.iconIDa = target
            newRow.iconIDb = source
            newRow.porta = portB
            newRow.portb = portA
            newRow.portaLabel = portblabel
            newRow.portbLabel = portalabel
        Else
            newRow.iconIDa = source
            newRow.iconIDb = target
            newRow.porta = portA
            newRow.portb = portB
            newRow.portaLabel = portalabel
            newRow.portbLabel = portblabel
        End If


        If selfloop = False Then
            newRow.connPosaX = devinmap(newRow.iconIDa).PosCenter.X
            newRow.connPosaY = devinmap(newRow.iconIDa).PosCenter.Y
            newRow.connPosbX = devinmap(newRow.iconIDb).PosCenter.X
            newRow.connPosbY = devinmap(newRow.iconIDb).PosCenter.Y
        ElseIf selfloop Then
            newRow.connPosaX = devinmap(newRow.iconIDa).PosCenter2.X
            newRow.connPosaY = devinmap(newRow.iconIDa).PosCenter2.Y
            newRow.connPosbX = devinmap(newRow.iconIDb).PosCenter2.X
            newRow.connPosbY = devinmap(newRow.iconIDb).PosCenter2.Y
            newRow.ConnNR = 1
        End If

        newRow.Name = name
        newRow.Status = "up"
        ' Midpoint of the two icon centres, always from PosCenter even for a second link. For
        ' example, a at (100,50) and b at (300,150) give (300-100)/2+100 = 200 and (150-50)/2+50 =
        ' 100.
        newRow.CenterX = CShort(((devinmap(newRow.iconIDb).PosCenter.X - devinmap(newRow.iconIDa).PosCenter.X) / 2) + devinmap(newRow.iconIDa).PosCenter.X)
        newRow.CenterY = CShort(((devinmap(newRow.iconIDb).PosCenter.Y - devinmap(newRow.iconIDa).PosCenter.Y) / 2) + devinmap(newRow.iconIDa).PosCenter.Y)

        ' Color.ToString has the form "Color [Name]", so skipping the 7 leading characters and the
        ' closing bracket keeps the name. For example, "Color [Red]" has length 11, and
        ' Substring(7, 3) gives "Red". The RGB bytes are stored separately and EditSelection
        ' rebuilds the colour from them.
        newRow.Color = connCol.ToString.Substring(7, connCol.ToString.Length - 8)
        newRow.ConnColorR = connCol.R
        newRow.ConnColorG = connCol.G
        newRow.ConnColorB = connCol.B
        newRow.ConnStyle = connStyle
        newRow.ConnWidth = connWidth

        connDS.Connections.AddConnectionsRow(newRow)
        ' Committing at once leaves the new row in the Unchanged state. CheckPCsConnected then
        ' runs against the updated table.
        connDS.AcceptChanges()
        CheckPCsConnected()
        br_Drawing = False
        pbMap.Invalidate()
    End Sub
    Private Sub pbMap_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMap.MouseMove
        ' Dragging with the left button moves the selected icon so that the cursor sits at its
        ' centre, then clamps it inside the picture box.
        If e.Button = MouseButtons.Left AndAlso selDevInMap > -1 Then
            pbMap.Cursor = Cursors.SizeAll
            devinmap(selDevInMap).Pos = New Point(CInt(e.X - (devinmap(selDevInMap).Size.Width / 2)), _
            CInt(e.Y - (devinmap(selDevInMap).Size.Height / 2)))
            ' Right edge: once the centre would pass the edge, the icon is pinned flush. For
            ' example, a 32-wide icon in an 800-wide box is pinned at X = 768 when e.X > 784.
            If e.X > (pbMap.Size.Width - (devinmap(selDevInMap).Size.Width / 2)) Then
                devinmap(selDevInMap).Pos = New Point((pbMap.Size.Width - devinmap(selDevInMap).Size.Width), devinmap(selDevInMap).Pos.Y)
            End If
            If e.X < 1 + (devinmap(selDevInMap).Size.Width / 2) Then
                devinmap(selDevInMap).Pos = New Point(1, devinmap(selDevInMap).Pos.Y)
            End If
            ' The top limit keeps the icon at Y 38 or lower, and the bottom limit leaves 15 px
            ' below it.
            If e.Y < 39 + (devinmap(selDevInMap).Size.Height / 2) Then
                devinmap(selDevInMap).Pos = New Point(devinmap(selDevInMap).Pos.X, 38)
            End If
            If e.Y > pbMap.Size.Height - (devinmap(selDevInMap).Size.Height / 2) - 15 Then
                devinmap(selDevInMap).Pos = New Point(devinmap(selDevInMap).Pos.X, pbMap.Size.Height - devinmap(selDevInMap).Size.Height - 15)
            End If
            pbMap.Invalidate()
            ChangeSaveState(False)
        End If
        ' While a connection is being drawn, only the free end of the rubber-band line follows the
        ' cursor. The fixed end stays at br_LastX/br_LastY from MouseDown.
        If br_Drawing Then
            pbMap.Cursor = Cursors.Cross
            br_NowX = e.X
            br_NowY = e.Y
            pbMap.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Picks what a click selects, in priority order: ordinary icons, then connection lines, then
    ''' type-18 icons. The press is ignored while a rubber-band line is active, and nothing is
    ''' hit-tested while CtrlKeyDown is set.
    ''' </summary>
    Private Sub pbMap_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMap.MouseDown
        If br_Drawing = True Then Exit Sub
        ' Wipes whatever the rubber-band overlay showed before a new selection starts.
        br_Graphics.Clear(Color.Transparent)
        Dim i As Integer
        Dim selt As Integer = -1
        If CtrlKeyDown = False Then
            ' Slots are scanned from 31 down, so where icons overlap the higher slot wins. ID -1
            ' marks an empty slot, and type 18 is left for the last pass. The hit box reaches 8 px
            ' below the icon.
            For i = 31 To 0 Step -1
                If devinmap(i).ID <> -1 And devinmap(i).Type <> 18 Then
                    If e.X > devinmap(i).Pos.X And e.X < devinmap(i).Pos.X + devinmap(i).Size.Width Then
                        If e.Y > devinmap(i).Pos.Y And e.Y < devinmap(i).Pos.Y + devinmap(i).Size.Height + 8 Then
                            selt = i
                            ' A right-button press on an icon starts drawing a connection, with
                            ' both line ends at the click point.
                            If e.Button = MouseButtons.Right Then
                                br_LastX = e.X
                                br_LastY = e.Y
                                br_NowX = e.X
                                br_NowY = e.Y
                                br_Drawing = True
                            End If
                            If selDevInMap <> i Then pbMap.Invalidate()
                            Exit For
                        End If
                    End If
                End If
            Next
            ' ToolStripMenuItem3 is enabled only while an icon is selected.
            If selt > -1 Then
                selDevInMap = selt
                ToolStripMenuItem3.Enabled = True
            Else
                selDevInMap = -1
                ToolStripMenuItem3.Enabled = False
            End If

            selectConn = -1
            If selDevInMap = -1 Then
                If connDS.Connections.Rows.Count > 0 Then
                    pointClicked = CType(e.Location, PointF)
                    ' Each connection is hit-tested by walking from its b end toward its a end and
                    ' testing an 8x8 box around each step against the click. Rows with a null
                    ' connID are skipped. Because the loop goes on to later rows after a hit, a
                    ' later matching row can replace an earlier one.
                    For xx As Integer = 0 To connDS.Connections.Rows.Count - 1
                        xRow = connDS.Connections.Rows(xx)
                        If Not xRow.IsconnIDNull Then
                            pointTemp.X = xRow.connPosbX
                            pointTemp.Y = xRow.connPosbY
                            ' Atan2 gives the direction from a to b, which picks how the walk
                            ' steps back toward a. For example, a at (0,0) and b at (100,0) give 0
                            ' degrees, so the walk moves left 8 px at a time.
                            radians = Math.Atan2(xRow.connPosbY - xRow.connPosaY, xRow.connPosbX - xRow.connPosaX)
                            rotangle = radians * (180 / Math.PI)
                            ' An angle strictly between 0 and 180 means b has the larger Y, so the
                            ' walk steps back along the line by speed until Y reaches a's Y.
                            If rotangle < 180 And rotangle > 0 Then ' going up
                                Do While pointTemp.Y > xRow.connPosaY
                                    If pointClicked.X > pointTemp.X - 4 And pointClicked.X < pointTemp.X + 4 And pointClicked.Y > pointTemp.Y - 4 And pointClicked.Y < pointTemp.Y + 4 Then
                                        selectConn = xx
                                        Exit Do
                                    End If
                                    pointTemp.X = pointTemp.X - (speed * Math.Cos(radians))
                                    pointTemp.Y = pointTemp.Y - (speed * Math.Sin(radians))
                                Loop
                            ElseIf rotangle = 0 Then ' going left
                                Do While pointTemp.X > xRow.connPosaX
                                    If pointClicked.X > pointTemp.X - 4 And pointClicked.X < pointTemp.X + 4 And pointClicked.Y > pointTemp.Y - 4 And pointClicked.Y < pointTemp.Y + 4 Then
                                        selectConn = xx
                                        pbMap.Invalidate()
                                        Exit Sub
                                    End If
                                    pointTemp.X = pointTemp.X - 8
                                Loop
                            ElseIf rotangle = 180 Then  'going right
                                Do While pointTemp.X < xRow.connPosaX
                                    If pointClicked.X > pointTemp.X - 4 And pointClicked.X < pointTemp.X + 4 And pointClicked.Y > pointTemp.Y - 4 And pointClicked.Y < pointTemp.Y + 4 Then
                                        selectConn = xx
                                        Exit Do
                                    End If
                                    pointTemp.X = pointTemp.X + 8
                                Loop
                            Else ' downwards
                                Do While pointTemp.Y < xRow.connPosaY
                                    If pointClicked.X > pointTemp.X - 4 And pointClicked.X < pointTemp.X + 4 And pointClicked.Y > pointTemp.Y - 4 And pointClicked.Y < pointTemp.Y + 4 Then
                                        selectConn = xx
                                    End If
                                    pointTemp.X = pointTemp.X - (speed * Math.Cos(radians))
                                    pointTemp.Y = pointTemp.Y - (speed * Math.Sin(radians))
                                Loop
                            End If
                            ' Resets the walking point before the next row, which sets it afresh
                            ' anyway.
                            pointTemp = Nothing
                        End If
                    Next
                End If
            End If

            ' Type-18 icons can be selected only when the click hit no other icon and no line. The
            ' same hit box and right-button rule apply as in the first pass.
            If selDevInMap = -1 And selectConn = -1 Then
                For i = 31 To 0 Step -1
                    If devinmap(i).ID <> -1 And devinmap(i).Type = 18 Then
                        If e.X > devinmap(i).Pos.X And e.X < devinmap(i).Pos.X + devinmap(i).Size.Width Then
                            If e.Y > devinmap(i).Pos.Y And e.Y < devinmap(i).Pos.Y + devinmap(i).Size.Height + 8 Then
                                selt = i
                                If e.Button = MouseButtons.Right Then
                                    br_LastX = e.X
                                    br_LastY = e.Y
                                    br_NowX = e.X
                                    br_NowY = e.Y
                                    br_Drawing = True
                                End If
                                If selDevInMap <> i Then pbMap.Invalidate()
                                Exit For
                            End If
                        End If
                    End If
                Next
                If selt > -1 Then
                    selDevInMap = selt
                    ToolStripMenuItem3.Enabled = True
                Else
                    selDevInMap = -1
                    ToolStripMenuItem3.Enabled = False
                End If
            End If
        End If
        pbMap.Invalidate()
    End Sub
    ''' <summary>
    ''' Ends a drag. If a line was being drawn from a selected icon, the device under the release
    ''' point becomes the far end. Neither end may be type 18, and unlike MouseDown there is no 8 px
    ''' margin below the icon.
    ''' </summary>
    Private Sub pbMap_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMap.MouseUp
        CtrlKeyDown = False
        System.Windows.Forms.Cursor.Current = Cursors.Default
        pbMap.Cursor = Cursors.Default
        If selDevInMap > -1 And br_Drawing = True Then
            Dim connectionMade As Boolean = False
            For j As Integer = 31 To 0 Step -1
                If devinmap(j).ID <> -1 And devinmap(j).Type <> 18 And devinmap(selDevInMap).Type <> 18 Then
                    If e.X > devinmap(j).Pos.X And e.X < devinmap(j).Pos.X + devinmap(j).Size.Width Then
                        If e.Y > devinmap(j).Pos.Y And e.Y < devinmap(j).Pos.Y + devinmap(j).Size.Height Then
                            ' Releasing a right-click on the same PC without dragging to another
                            ' device opens its menu (Edit = PC configuration).
                            If j = selDevInMap And devinmap(j).Type = 2 Then ContextMenuDevice.Show(pbMap, e.Location)
                            If j <> selDevInMap Then
                                connectionMade = True
                                ' The table is capped at 100 rows. Reaching the cap ends drawing
                                ' here, because the final reset below is skipped by Exit Sub.
                                If connDS.Connections.Count = 100 Then
                                    MsgBox("You have reached the maximum of 100 connections.", MsgBoxStyle.Information)
                                    br_Drawing = False
                                    pbMap.Invalidate()
                                    Exit Sub
                                End If
                                DialogNewConn.pbNewConnA.Image = devinmap(selDevInMap).Image
                                DialogNewConn.pbNewConnB.Image = devinmap(j).Image
                                DialogNewConn.lbSourceName.Text = devinmap(selDevInMap).Name
                                DialogNewConn.lbTargetName.Text = devinmap(j).Name
                                ' Style and width start at the first entry each time the dialog
                                ' opens for a new link. The Tags hand the two device types to the
                                ' dialog.
                                DialogNewConn.cbStyle.SelectedIndex = 0
                                DialogNewConn.cbLineWidth.SelectedIndex = 0
                                DialogNewConn.pbNewConnA.Tag = CType(devinmap(selDevInMap).Type, Object)
                                DialogNewConn.pbNewConnB.Tag = CType(devinmap(j).Type, Object)

                                If DialogNewConn.ShowDialog = DialogResult.OK Then
                                    ' The width index becomes the stored width as (index + 1) * 2.
                                    ' For example, index 2 is stored as 6, and EditSelection
                                    ' reverses this. AddConn itself clears br_Drawing on both its
                                    ' success and refusal paths.
                                    AddConn(selDevInMap, j, DialogNewConn.cbConnType.Text, DialogNewConn.cbPortA.Text, DialogNewConn.cbPortB.Text, DialogNewConn.Type.Text, DialogNewConn.pbConnColor.BackColor, CType(DialogNewConn.cbStyle.SelectedIndex, Short), CShort((DialogNewConn.cbLineWidth.SelectedIndex + 1) * 2), DialogNewConn.tbPortALabel.Text, DialogNewConn.tbPortBLabel.Text)
                                Else
                                    br_Drawing = False
                                    pbMap.Invalidate()
                                End If
                            End If
                            Exit For
                        End If
                    End If
                End If
            Next
            ' Releasing over empty space, over a type-18 icon, or on the starting icon leaves
            ' connectionMade False, so drawing is ended here.
            If connectionMade = False Then
                br_Drawing = False
                pbMap.Invalidate()
            Else
                pbMap.Invalidate()
            End If
        End If
    End Sub
    Private Sub pbMap_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMap.MouseDoubleClick
        If e.Button = MouseButtons.Left Then EditSelection()
    End Sub
    ''' <summary>
    ''' Deletes the selected device, or the selected connection if no device is selected, with the
    ''' same precedence as the Delete key.
    ''' </summary>
    Private Sub tsmiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click, ToolStripMenuItem7.Click
        If selDevInMap > -1 Then
            DelDevice()
        ElseIf selectConn > -1 Then
            DelConn(selectConn)
        End If
    End Sub
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only an unsaved map prompts. Yes saves before closing, No closes without saving, and
        ' Cancel keeps the form open by setting e.Cancel.
        If mapSaved = False Then
            Dim result As DialogResult = MsgBox("Save changes to map " & strNewDocName & "?", MsgBoxStyle.YesNoCancel, "Diagram Painter")
            If result = DialogResult.Yes Then
                SaveMap(False)
            ElseIf result = DialogResult.No Then

            ElseIf result = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub MapProps_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MapProps.Click, ToolStripButton9.Click
        DialogMapProps.ShowDialog()
        ' Repaints after the dialog because the map properties it edits can change what pbMap
        ' draws.
        pbMap.Invalidate()
    End Sub
    Private Sub tsmiSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveMap(True)
    End Sub
    Private Sub pbMap_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMap.MouseLeave
    End Sub
    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As System.Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs)
        pbMap.Invalidate()
    End Sub
    Private Sub Icons_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseDown, PictureBox4.MouseDown, PictureBox1.MouseDown, PictureBox3.MouseDown, PictureBox6.MouseDown, PictureBox7.MouseDown, PictureBox8.MouseDown, PictureBox9.MouseDown, PictureBox10.MouseDown, PictureBox11.MouseDown, PictureBox12.MouseDown, PictureBox13.MouseDown, PictureBox14.MouseDown, PictureBox15.MouseDown, PictureBox16.MouseDown, PictureBox17.MouseDown, PictureBox18.MouseDown, PictureBox19.MouseDown, PictureBox20.MouseDown
        If e.Button = MouseButtons.Right Then
            ' A right-click needs a selected icon and does nothing otherwise. Its Tag is used both
            ' as the index into arrDevsInLib and as the new Type, so each palette icon's Tag must
            ' be a valid library index.
            If selDevInMap > -1 Then
                ' A right-click on a palette icon retypes the selected device. The palette icon's
                ' Tag indexes arrDevsInLib and also becomes the new Type.
                ' The icon's virtual device is replaced by one of the new type.
                DelVirtualDevice(selDevInMap)
                devinmap(selDevInMap).Image = arrDevsInLib(sender.tag)
                devinmap(selDevInMap).Size = arrDevsInLib(sender.tag).Size
                devinmap(selDevInMap).Type = sender.tag
                AddVirtualDevice(sender.tag, selDevInMap, , devinmap(selDevInMap).Name)
                ' Retyping can change which devices count as PCs, so the connection check runs
                ' again before the repaint.
                CheckPCsConnected()
                pbMap.Invalidate()
            End If
        Else
            ' Any other button starts a copy drag that carries the palette PictureBox itself.
            ' panMap_DragEnter accepts only that data type.
            sender.DoDragDrop(sender, DragDropEffects.Copy)
        End If
    End Sub
    Private Sub panMap_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles panMap.DragEnter
        ' While the map is hidden, the effect is left unchanged and no drop is offered.
        If pbMap.Visible = True Then
            If e.Data.GetDataPresent(GetType(PictureBox)) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub panMap_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panMap.MouseUp
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub DockRightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DockRightToolStripMenuItem.Click

        ' Toggles the side panel between the two edges. The menu text always names the side a
        ' further click would move it to.
        If Me.PanelSide.Dock = DockStyle.Right Then
            Me.PanelSide.Dock = DockStyle.Left
            Me.DockRightToolStripMenuItem.Text = "Dock Right"
        Else
            Me.PanelSide.Dock = DockStyle.Right
            Me.DockRightToolStripMenuItem.Text = "Dock Left"
        End If
    End Sub
    ''' <summary>
    ''' Fills PCconfig from the selected device and its pc record, which is indexed by VnetdevID. On
    ''' OK it writes the values back and marks the map unsaved.
    ''' </summary>
    Private Sub tsmiConfigure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiConfigure.Click
        If selDevInMap < 0 Then Exit Sub

        Dim iptemp As String = ""
        PCconfig.tbHostname.Text = pc(devinmap(selDevInMap).VnetdevID).hostname
        PCconfig.tbTopLabel.Text = devinmap(selDevInMap).TopLabel
        PCconfig.tbSubLabel.Text = devinmap(selDevInMap).SubLabel

        If pc(devinmap(selDevInMap).VnetdevID).ip <> Nothing Then
            iptemp = pc(devinmap(selDevInMap).VnetdevID).ip
            Dim i0 As Integer = iptemp.IndexOf(".")
            Dim i1 As Integer = iptemp.IndexOf(".", i0 + 1)
            Dim i2 As Integer = iptemp.IndexOf(".", i1 + 1)
            PCconfig.TextBox1.Text = iptemp.Substring(0, i0)
            PCconfig.TextBox2.Text = iptemp.Substring(i0 + 1, i1 - i0 - 1)
            PCconfig.TextBox3.Text = iptemp.Substring(i1 + 1, i2 - i1 - 1)
            PCconfig.TextBox4.Text = iptemp.Substring(i2 + 1)
        Else
            PCconfig.TextBox1.Text = Nothing
            PCconfig.TextBox2.Text = Nothing
            PCconfig.TextBox3.Text = Nothing
            PCconfig.TextBox4.Text = Nothing
        End If

        If pc(devinmap(selDevInMap).VnetdevID).ipmask <> Nothing Then
            iptemp = pc(devinmap(selDevInMap).VnetdevID).ipmask
            Dim i0 As Integer = iptemp.IndexOf(".")
            Dim i1 As Integer = iptemp.IndexOf(".", i0 + 1)
            Dim i2 As Integer = iptemp.IndexOf(".", i1 + 1)
            PCconfig.TextBox8.Text = iptemp.Substring(0, i0)
            PCconfig.TextBox7.Text = iptemp.Substring(i0 + 1, i1 - i0 - 1)
            PCconfig.TextBox6.Text = iptemp.Substring(i1 + 1, i2 - i1 - 1)
            PCconfig.TextBox5.Text = iptemp.Substring(i2 + 1)
        Else
            PCconfig.TextBox8.Text = Nothing
            PCconfig.TextBox7.Text = Nothing
            PCconfig.TextBox6.Text = Nothing
            PCconfig.TextBox5.Text = Nothing
        End If

        If pc(devinmap(selDevInMap).VnetdevID).ipgateway <> Nothing Then
            iptemp = pc(devinmap(selDevInMap).VnetdevID).ipgateway
            Dim i0 As Integer = iptemp.IndexOf(".")
            Dim i1 As Integer = iptemp.IndexOf(".", i0 + 1)
            Dim i2 As Integer = iptemp.IndexOf(".", i1 + 1)
            PCconfig.TextBox12.Text = iptemp.Substring(0, i0)
            PCconfig.TextBox11.Text = iptemp.Substring(i0 + 1, i1 - i0 - 1)
            PCconfig.TextBox10.Text = iptemp.Substring(i1 + 1, i2 - i1 - 1)
            PCconfig.TextBox9.Text = iptemp.Substring(i2 + 1)
        Else
            PCconfig.TextBox12.Text = Nothing
            PCconfig.TextBox11.Text = Nothing
            PCconfig.TextBox10.Text = Nothing
            PCconfig.TextBox9.Text = Nothing
        End If

        If PCconfig.ShowDialog = DialogResult.OK Then
            ' The hostname box is written to the map device's Name and to the PC.
            devinmap(selDevInMap).Name = PCconfig.tbHostname.Text
            pc(devinmap(selDevInMap).VnetdevID).hostname = PCconfig.tbHostname.Text
            devinmap(selDevInMap).TopLabel = PCconfig.tbTopLabel.Text
            devinmap(selDevInMap).SubLabel = PCconfig.tbSubLabel.Text
            ' When all four boxes are empty the join yields "...", and the stored address is left
            ' as it was. Clearing the boxes therefore cannot erase a saved address.
            Dim i As String = PCconfig.TextBox1.Text & "." & PCconfig.TextBox2.Text & "." & PCconfig.TextBox3.Text & "." & PCconfig.TextBox4.Text
            If i <> "..." Then pc(devinmap(selDevInMap).VnetdevID).ip = i
            i = PCconfig.TextBox8.Text & "." & PCconfig.TextBox7.Text & "." & PCconfig.TextBox6.Text & "." & PCconfig.TextBox5.Text
            If i <> "..." Then pc(devinmap(selDevInMap).VnetdevID).ipmask = i
            i = PCconfig.TextBox12.Text & "." & PCconfig.TextBox11.Text & "." & PCconfig.TextBox10.Text & "." & PCconfig.TextBox9.Text
            If i <> "..." Then pc(devinmap(selDevInMap).VnetdevID).ipgateway = i
            pbMap.Invalidate()
            ChangeSaveState(False)
        End If


    End Sub
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click, ToolStripMenuItem6.Click
        ' Opens the help web page through the shell.
        Process.Start("www.diagramhelp.example")
    End Sub
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Delete removes the selected device before considering a selected connection, matching
        ' tsmiDelete_Click.
        If e.KeyCode = Keys.Delete Then
            If selDevInMap > -1 Then
                DelDevice()
            ElseIf selectConn > -1 Then
                DelConn(selectConn)
            End If
        End If
    End Sub
    Private Sub Form1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub
    Private Sub pbMap_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles pbMap.PreviewKeyDown
        ' Enter on the focused map opens the current selection, like a double-click.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then EditSelection()
    End Sub

    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click, tsmiEdit.Click
        EditSelection()
    End Sub

    Private Sub tsbEditIconProps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditIconProps.Click
        ' Icon properties open only when an icon is selected. Unlike EditSelection, this does not
        ' mark the map unsaved.
        If selDevInMap > -1 Then DevProps.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the selection: a router or switch its Terminal, a PC its console, any other icon the
    ''' icon properties; a connection the connection dialog filled from its row, whose OK writes the
    ''' row back.
    ''' </summary>
    Public Sub EditSelection()
        ' Device types 0 and 1 open a new Terminal window each time, so one device can have
        ' several. Type 2 opens or reuses its console, and any other type opens the properties
        ' dialog.
        If selDevInMap > -1 Then
            Dim devID As Integer = devinmap(selDevInMap).VnetdevID
            Select Case devinmap(selDevInMap).Type
                Case 0, 1
                    ' Each Terminal takes the first free of the ten terminal slots.
                    Dim termID As Integer = Array.FindIndex(terminal, Function(t) t Is Nothing OrElse t.IsDisposed)
                    ' Array.FindIndex returns -1 only when every slot holds a live window, so the
                    ' user is told the limit instead.
                    If termID = -1 Then
                        MsgBox("All " & terminal.Length & " terminals are in use.", MsgBoxStyle.Information, "Zenvitra")
                        Exit Sub
                    End If
                    terminal(termID) = New Zenvitra.Terminal(devinmap(selDevInMap).Type, devID, termID)
                    terminal(termID).Show()
                Case 2
                    ' One console per PC, in the PC's slot.
                    If pcConsole(devID) Is Nothing OrElse pcConsole(devID).IsDisposed Then
                        pcConsole(devID) = New Zenvitra.pcConsole(devID, devID)
                        pcConsole(devID).lblTitle.Text &= pc(devID).hostname
                    End If
                    pcConsole(devID).Show()
                    pcConsole(devID).BringToFront()
                Case Else
                    DevProps.ShowDialog()
                    ' The map is marked unsaved whatever the properties dialog returns.
                    ChangeSaveState(False)
            End Select
        ElseIf selectConn > -1 Then
            ' selectConn is a row index into the Connections table, as set by the hit test in
            ' pbMap_MouseDown.
            Dim cRow As MapFile.ConnectionsRow = connDS.Connections(selectConn)
            DialogNewConn.pbNewConnA.Image = devinmap(cRow.iconIDa).Image
            DialogNewConn.pbNewConnB.Image = devinmap(cRow.iconIDb).Image
            DialogNewConn.lbSourceName.Text = devinmap(cRow.iconIDa).Name
            DialogNewConn.lbTargetName.Text = devinmap(cRow.iconIDb).Name
            ' The same fields AddConn stores, the line width as (index + 1) * 2.
            DialogNewConn.cbConnType.Text = cRow.Name
            DialogNewConn.cbPortA.Text = cRow.porta
            DialogNewConn.cbPortB.Text = cRow.portb
            DialogNewConn.tbPortALabel.Text = cRow.portaLabel
            DialogNewConn.tbPortBLabel.Text = cRow.portbLabel
            DialogNewConn.pbConnColor.BackColor = Color.FromArgb(cRow.ConnColorR, cRow.ConnColorG, cRow.ConnColorB)
            DialogNewConn.cbStyle.SelectedIndex = cRow.ConnStyle
            ' Stored widths are even numbers from 2 upward, so width 6 selects index 2.
            DialogNewConn.cbLineWidth.SelectedIndex = cRow.ConnWidth / 2 - 1
            If DialogNewConn.ShowDialog = DialogResult.OK Then
                cRow.Name = DialogNewConn.cbConnType.Text
                cRow.porta = DialogNewConn.cbPortA.Text
                cRow.portb = DialogNewConn.cbPortB.Text
                cRow.portaLabel = DialogNewConn.tbPortALabel.Text
                cRow.portbLabel = DialogNewConn.tbPortBLabel.Text
                cRow.ConnColorR = DialogNewConn.pbConnColor.BackColor.R
                cRow.ConnColorG = DialogNewConn.pbConnColor.BackColor.G
                cRow.ConnColorB = DialogNewConn.pbConnColor.BackColor.B
                cRow.ConnStyle = DialogNewConn.cbStyle.SelectedIndex
                cRow.ConnWidth = (DialogNewConn.cbLineWidth.SelectedIndex + 1) * 2
                ' Row edits are committed straight away and the map is marked unsaved. Cancel
                ' leaves the row untouched.
                connDS.AcceptChanges()
                ChangeSaveState(False)
            End If
        End If
        pbMap.Invalidate()
    End Sub

End Class
