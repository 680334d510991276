<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call. On the finalizer path
        ' (disposing = False) other managed objects must not be touched, and components stays
        ' Nothing when the designer added nothing to it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the window handle and child controls are released
        ' even when there is no components container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents TableLayoutPanelConsoles As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelConsoles As System.Windows.Forms.Panel
    Friend WithEvents StatusStripConsoles As System.Windows.Forms.StatusStrip
    Friend WithEvents TSSBDevice As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripStatusLabelSpacer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelCloseConsole As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PanelSide As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tableLayoutPan As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonDevs As System.Windows.Forms.Button
    Friend WithEvents PanelDevs As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents tsbPortScan As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiPortScan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbEditIconProps As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox

#Region "Variables_And_declarations"

    'app stuff'
    'arr of available devices. terminal repres. devices, PC repres stations with consoles
    'a PC with no consoles is a switch (new logic)
    Dim dtResults As DataTable
    'added 8.2009
    Dim WithEvents myScanner As clsScanner
    Dim MAClist As ArrayList
    Dim expertModeBump As Integer
    Dim pointA As PointF
    Dim pointClicked As PointF, pointTemp As PointF, pointBall As PointF
    Dim speed, radians As Double
    Dim rotangle As Double
    Public showLinkers As Boolean
    ''' <summary>
    ''' Every name here is an Integer, including ConnTimer. Each octet field can hold values outside
    ''' 0 to 255, so range checks fall to whoever assigns it.
    ''' </summary>
    Dim ConnTimer, octet1, octet2, octet3, octet4 As Integer
    Dim br_LastX, br_LastY, br_NowX, br_NowY, intConns As Integer
    ''' <summary>
    ''' In one Dim, each name takes the type of the next As to its right. Here temp is SizeF, and
    ''' temp2, temp3, ipub and testxas are all Integer.
    ''' </summary>
    Dim temp As SizeF
    Dim temp2 As Integer
    Dim temp3 As Integer
    Dim ipub As Integer
    ''' <summary>
    ''' Both flags start False, so a new form counts as unsaved until something sets mapSaved.
    ''' </summary>
    Public mapSaved As Boolean, br_Drawing As Boolean
    Public LocPanelLeft As Boolean
    ''' <summary>
    ''' Bitmap, Graphics and Pen are not components and cannot be held by the components container.
    ''' Dispose above never releases these fields, so each one needs its own Dispose call.
    ''' </summary>
    Dim exp_Bitmap As Bitmap, br_Bitmap As Bitmap, m_Bitmap As Bitmap
    Dim grid_Bitmap As Bitmap, arrowdown As Bitmap, arrowup As Bitmap
    Dim exp_Graphics, br_Graphics, grid_Graphics As Graphics
    ''' <summary>
    ''' A GraphicsState can only be restored on the same Graphics whose Save call produced it.
    ''' Passing it to another of the Graphics fields is not valid.
    ''' </summary>
    Dim rotState As Drawing2D.GraphicsState
    ''' <summary>
    ''' This declaration splits into Integer (yoffset, trTTL, trTimeout), Boolean (trFragment),
    ''' String (trTarget) and Boolean (trAddressNearestIntf, trScanTarget).
    ''' </summary>
    Dim yoffset, trTTL, trTimeout As Integer, trFragment As Boolean, trTarget As String, _
        trAddressNearestIntf, trScanTarget As Boolean
    Dim pingScanning As Boolean
    Dim discoverCount, W As Integer
    Dim dragCursor As System.Windows.Forms.Cursor
    Dim bmapCursor As Bitmap
    'map
    ''' <summary>
    ''' Until it is assigned, the size is 0 x 0. A bitmap created from it would fail.
    ''' </summary>
    Public sizeNewDoc As Size
    ''' <summary>
    ''' Until it is assigned, this holds Color.Empty, which has alpha 0. It is not black.
    ''' </summary>
    Public colMapColor As Color
    Public strMapTitle As String
    Public fntMapTitle As Font
    Public fntfamMapTitle As String
    ''' <summary>
    ''' Font sizes are Single, but this field is a Short. A value such as 8.25 is stored as 8, and
    ''' 8.5 rounds to the even 8, so fractional sizes do not survive.
    ''' </summary>
    Public fntszMapTitle As Short
    ''' <summary>
    ''' This starts as an all-zero rectangle until it is assigned.
    ''' </summary>
    Private rectMapTitle As Rectangle
    Public strMapDescr As String
    Public strMapVer As String
    Public strMapCompany As String
    Public strMapAuthor As String
    Private xRow As MapFile.ConnectionsRow
    Private portRow As DataRow
    Private pointConnCenter As Point, pointPortA As Point, pointPortB As Point

    'orig app stuff
    Public _dtTrafficLog As dsTables.dtTrafficLogDataTable
    ''' <summary>
    ''' intTypeID is declared As String, not as a number. TLID is a Long.
    ''' </summary>
    Dim trafficType As String
    Dim intTypeID As String
    Public fntConnsTitle As Font
    Public fntfamConnsTitle As String
    ''' <summary>
    ''' The same whole-number limit applies to the connection title font size.
    ''' </summary>
    Public fntszConnsTitle As Short
    Public fntPorts As Font
    Public fntfamPorts As String
    ''' <summary>
    ''' The same whole-number limit applies to the port font size.
    ''' </summary>
    Public fntszPorts As Short
    Public fntIconsTitle As Font
    Public fntfamIconsTitle As String
    ''' <summary>
    ''' The same whole-number limit applies to the icon title font size.
    ''' </summary>
    Public fntszIconsTitle As Short
    Private mapFilePath As String
    Private mapFolder As String
#End Region

#Region "Discovery"

    Private Sub Traceroute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click, ToolStripButton3.Click
        DialogDiscover.ShowDialog()
    End Sub

    ''' <summary>
    ''' Traceroute to DialogDiscover's target with rising TTL. Each hop becomes a discovered icon,
    ''' which AddIcon links to the one before: a router per answering hop, "?" for a silent one and
    ''' a PC for the target. No pump runs meanwhile, so the bar and map are repainted per hop.
    ''' </summary>
    Public Sub TraceScan()
        Dim pinger As New System.Net.NetworkInformation.Ping
        Dim reply As System.Net.NetworkInformation.PingReply = Nothing
        Dim pos As Point
        Dim reached As Boolean = False
        Dim trMessage As String = ""

        trTarget = DialogDiscover.tbTarget.Text
        If Not IsNumeric(DialogDiscover.tbTimeout.Text) Then
            MsgBox("Cannot trace " & trTarget & ": the timeout """ & DialogDiscover.tbTimeout.Text & """ is not a number of milliseconds.", MsgBoxStyle.Exclamation, "Traceroute Scan")
            Exit Sub
        End If
        trTimeout = Val(DialogDiscover.tbTimeout.Text)
        trTTL = Val(DialogDiscover.tbStartHop.Text)
        trFragment = DialogDiscover.cbFragment.Checked
        trAddressNearestIntf = DialogDiscover.cbAddressInterfaces.Checked
        trScanTarget = DialogDiscover.cbScanTarget.Checked

        Cursor.Current = Cursors.WaitCursor
        ' Hop n is probed with TTL n+1, so the bar's 48 steps are hops 0 to 47.
        For hop As Integer = trTTL To DialogDiscover.ProgressBar1.Maximum - 1
            Try
                reply = pinger.Send(trTarget, trTimeout, New Byte(31) {}, New System.Net.NetworkInformation.PingOptions(hop + 1, trFragment))
            Catch ex As Exception
                ' An unknown host or a bad timeout/hop fails here (PingException wraps the cause).
                trMessage = "Cannot trace " & trTarget & ": " & If(ex.InnerException, ex).Message
                Exit For
            End Try

            pos = NextDiscoverPos()
            Select Case reply.Status
                Case System.Net.NetworkInformation.IPStatus.Success
                    AddIcon(2, pos.X, pos.Y, reply.Address.ToString, True, CInt(reply.RoundtripTime))
                    reached = True
                Case System.Net.NetworkInformation.IPStatus.TtlExpired
                    AddIcon(0, pos.X, pos.Y, reply.Address.ToString, True, CInt(reply.RoundtripTime))
                Case System.Net.NetworkInformation.IPStatus.TimedOut
                    AddIcon(11, pos.X, pos.Y, "", True)
                Case Else
                    ' No icon: the cell taken for this hop is given back.
                    discoverCount -= 1
                    trMessage = trTarget & " is unreachable (" & reply.Status.ToString & ")."
                    Exit For
            End Select

            DialogDiscover.ProgressBar1.Value = hop + 1
            DialogDiscover.ProgressBar1.Refresh()
            pbMap.Update()
            If reached Then Exit For
            If Array.TrueForAll(devinmap, Function(d) d.ID <> -1) Then
                trMessage = "The map holds no more devices (32); the trace stopped at hop " & hop & "."
                Exit For
            End If
        Next

        If Not reached And trMessage = "" Then
            trMessage = trTarget & " did not answer within hop " & DialogDiscover.ProgressBar1.Maximum - 1 & "."
        End If
        If reached And trScanTarget Then
            ' The target icon is still the selected one; the myScanner handlers label it.
            devinmap(selDevInMap).SubLabel = ""
            myScanner = New clsScanner
            myScanner.Scan(reply.Address.ToString, Enumerable.Range(1, 1024).ToArray, trTimeout)
        End If

        Cursor.Current = Cursors.Default
        ChangeSaveState(False)
        pbMap.Invalidate()
        If trMessage <> "" Then MsgBox(trMessage, MsgBoxStyle.Exclamation, "Traceroute Scan")
    End Sub

    Private Sub myScanner_PortFound(ByVal port As Integer) Handles myScanner.PortFound
        If devinmap(selDevInMap).SubLabel = "" Then
            devinmap(selDevInMap).SubLabel = "open: " & port
        Else
            devinmap(selDevInMap).SubLabel &= "," & port
        End If
    End Sub

    Private Sub myScanner_ScanCompleted() Handles myScanner.ScanCompleted
        If devinmap(selDevInMap).SubLabel = "" Then devinmap(selDevInMap).SubLabel = "no open ports"
        pbMap.Invalidate()
    End Sub

    Private Sub PingScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpertTSMI.Click, ToolStripMenuItem8.Click
        Dim subnet As String = InputBox("Subnet to ping, as address/prefix (e.g. 10.0.0.0/24):", "Ping Subnet Scan")
        ' Cancel gives an empty string.
        If subnet <> "" Then PingScan(subnet)
    End Sub

    ''' <summary>
    ''' Pings every host of subnet ("a.b.c.d/nn", prefix 2 to 30) and adds an unlinked PC icon,
    ''' named by its address, for each one that answers.
    ''' </summary>
    Public Sub PingScan(ByVal subnet As String)
        Dim pinger As New System.Net.NetworkInformation.Ping
        Dim reply As System.Net.NetworkInformation.PingReply
        Dim pos As Point
        Dim host As String
        Dim parts() As String = subnet.Split("/"c)
        Dim prefix As Integer = 0

        If parts.Length = 2 Then Integer.TryParse(parts(1), prefix)
        ' GetMask gives "error" for a bad prefix, which GetNetworkAddress then turns into "-1".
        Dim mask As String = IPaddy.GetMask(prefix)
        Dim netAddr As String = IPaddy.GetNetworkAddress(parts(0), mask)
        If netAddr = "-1" Then
            MsgBox("""" & subnet & """ is not a subnet. Enter address/prefix with a prefix of 2 to 30, e.g. 10.0.0.0/24.", MsgBoxStyle.Exclamation, "Ping Subnet Scan")
            Exit Sub
        End If
        Dim bcastAddr As String = IPaddy.GetBroadcastAddress(parts(0), mask)
        Dim lo() As String = netAddr.Split("."c)
        Dim hi() As String = bcastAddr.Split("."c)

        pingScanning = True
        Cursor.Current = Cursors.WaitCursor
        Try
            ' A mask fixes whole leading bits, so the subnet is every octet combination between the
            ' network and broadcast addresses; those two are not hosts.
            For octet1 = CInt(lo(0)) To CInt(hi(0))
                For octet2 = CInt(lo(1)) To CInt(hi(1))
                    For octet3 = CInt(lo(2)) To CInt(hi(2))
                        For octet4 = CInt(lo(3)) To CInt(hi(3))
                            host = octet1 & "." & octet2 & "." & octet3 & "." & octet4
                            If host = netAddr Or host = bcastAddr Then Continue For
                            reply = pinger.Send(host, 1000)
                            If reply.Status = System.Net.NetworkInformation.IPStatus.Success Then
                                pos = NextDiscoverPos()
                                AddIcon(2, pos.X, pos.Y, host, True, CInt(reply.RoundtripTime))
                                pbMap.Update()
                                If Array.TrueForAll(devinmap, Function(d) d.ID <> -1) Or Array.IndexOf(pc, Nothing) = -1 Then
                                    MsgBox("The map holds no more devices (32) or PCs (25); the scan stopped at " & host & ".", MsgBoxStyle.Exclamation, "Ping Subnet Scan")
                                    Exit Sub
                                End If
                            End If
                        Next
                    Next
                Next
            Next
        Finally
            pingScanning = False
            Cursor.Current = Cursors.Default
            ChangeSaveState(False)
            pbMap.Invalidate()
        End Try
    End Sub

    ''' <summary>
    ''' Discovered icons fill the map in rows of W cells, 80 px apart, in the order they are found;
    ''' past the last row they start again at the top.
    ''' </summary>
    Private Function NextDiscoverPos() As Point
        W = Math.Max(1, (pbMap.Width - 40) \ 80)
        NextDiscoverPos = New Point(40 + (discoverCount Mod W) * 80, 60 + ((discoverCount \ W) Mod Math.Max(1, (pbMap.Height - 80) \ 80)) * 80)
        discoverCount += 1
    End Function

#End Region

End Class
