' Models one simulated router: the constructor builds its two FastEthernet ports, four serial
' ports, five telnet lines, timers and lookup tables, and most members wrap fields as properties.
' The upsecs setter is the per-tick clock, advancing Clock, ageing MAC, CDP and ARP entries,
' firing CDP and RIP advertisements and rebuilding the uptime text. Console lines reach
' ParseCommand, which first handles a pending console or enable password, then matches the line
' against the prompt's command list through CLIcommands and dispatches on the matched pattern.
' Interface commands act on the port chosen by intFA, intSER or intLoop.
Imports System.Text.RegularExpressions

Partial Public Class Router
    Friend WithEvents _trafficTimer As New Timer
    ''' <summary>
    ''' Frames handed to this router wait here; the FrameBucket property exposes the collection and
    ''' can replace it as a whole.
    ''' </summary>
    Private _frameBucket As New Form1.FrameBucketCollection 'Frame queue
    Private _processingFrame As Boolean  'Parsing received frame flag
    Private _framesReceived As Long       'Nr of Frames received
    Friend WithEvents ReloadTimer As New Timer
    Private ReloadPSign As String
    Private ReloadTermID As Integer
    ''' <summary>
    ''' Set to fire every 500 ms by the constructor; its Tag starts at 0 and serves as a counter, as
    ''' ReloadTimer's does.
    ''' </summary>
    Friend WithEvents _icmpTimer As New Timer
    Private receivedIcmpReply As FramePacket 'ICMPpacket 
    Private _SentICMPecho As FramePacket 'ICMPpacket 
    ''' <summary>
    ''' Number of echoes one ping sends; the constructor sets 5.
    ''' </summary>
    Private _nrOfEchos As Integer 'ICMPpacket
    Private _nrOfcEchosRCV As Integer
    Private PingingTermID As Integer
    Private _EchoTime As New Collection 'to store ICMP rtt
    Private _startupconfig As rtStartupConfig
    ''' <summary>
    ''' Five lines, indices 0 to 4, each created in the constructor.
    ''' </summary>
    Private _telnetLines(4) As TelnetLine
    ''' <summary>
    ''' Index 0 and 1 are named FastEthernet0/1 and FastEthernet0/2, so a port typed as 0/n maps to
    ''' index n-1.
    ''' </summary>
    Private _faports(1) As FastEthernetInt
    ''' <summary>
    ''' Indices 0 to 3 carry the names Serial1/0 to Serial1/3, so the typed number is the index
    ''' itself.
    ''' </summary>
    Private _serports(3) As SerialInt
    Private loopbackInt As New List(Of LoopbackIF)
    Private previousLoopbacks As New List(Of Integer) 'to ease collection access
    Private _id As Integer 'unique identifier
    Private _hostname As String 'hostname
    Private _desc As String 'description
    Private _powerOn As Boolean 'Router power status
    Private _platform As String 'platform
    Private _baseMac As String  'Primary MAC for router
    Private _upTime As String 'Uptim since last boot
    Private _upSecs As Integer 'secs for uptime
    Private _upMins As Integer 'mins for uptime
    Private _upHours As Integer 'hours for uptime
    Private _upDays As Integer 'days for uptime
    Private _Clock As DateTime 'internal clock
    Private _ConfigDate As DateTime 'specifies the date and time the configuration was last modified
    ''' <summary>
    ''' upsecs ignores every tick while this is False; the constructor sets it True only after all
    ''' tables exist.
    ''' </summary>
    Private _booted As Boolean 'false when powering on
    Private _LastConsoleInput As DateTime
    Private _password As String 'terminal password
    Private _secret As String 'privileged secret
    Private _vtylogin As String 'specifies that username/password is checked for VTY access
    Private _conlogin As String 'specifies that username/password is checked for console
    Private _vtyPassword As String 'vty password
    Private _consPassword As String 'console password
    Private _srvPWencrypt As String 'password encryption
    Private _users As List(Of _user)
    Private _defaultGW As String
    Private _defaultGWmac As String
    Private _dtCDP As dsTables.dtCDPDataTable 'dstables.cdp
    Private _dtCDProw As dsTables.dtCDPRow 'dstables.cdp
    Private _dtARP As dsTables.dtArpDataTable
    Private _dtARProw As dsTables.dtArpRow
    Private _dtMAC As dsTables.dtMACDataTable
    Private _dtMACrow As dsTables.dtMACRow
    Private _arpDebugPackets As Boolean
    Private _cdptable As DataSet  'table containing the CDP broadcasts received by this dev
    Private _cdprun As Boolean ' should this Router run CDP?
    Private _cdptimer As Integer ' defines CDP timer (every 60 secs)
    Private _cdpholdtime As Integer ' (180 secs)
    Private _cdppacketinput As Integer
    Private _cdppacketoutput As Integer
    ''' <summary>
    ''' Counts ticks since the last CDP advertisement; upsecs sends one once it exceeds cdptimer.
    ''' </summary>
    Private _cdpSubTimer As Integer
    Private _cdpDebugPackets As Boolean ' for debug ip cdp packets
    Private cdpentryexists As Boolean = False
    Private xRow As MapFile.ConnectionsRow 'used for populating connections datatable
    Private _versiontxt As String
    Private _httpserver As String ' turned on/off (default off)
    Private _httpport As Integer
    Private _configreg As String 'register value
    Private _configregnew As String 'register value
    Private _configregchanged As Boolean 'sync config register
    'Dtables
    Private _dtRoute As dsTables.dtRoutingDataTable
    Private route As dsTables.dtRoutingRow
    Private _dtEIGRPneighbors As dsTables.dtEIGRPneighborsDataTable
    Private _dtEIGRPtopology As dsTables.dtEIGRPtopologyDataTable
    Private _dtOSPFneighbors As dsTables.dtOSPFneighborsDataTable
    Private _dtOSPFtopology As dsTables.dtOSPFtopologyDataTable
    'end dtables
    'routing
    Private _iprouting As Boolean = True
    Private _routerrip As Boolean = False
    Private _ripversion As Integer ' 1 default
    Private _ripnetworks As ArrayList ' networks numbers 10.1.1.0 for instance, consists of IP Address & subnetmask
    Private _ripPassiveIFs As List(Of String) ' Interfaces that should not send RIP Updates
    Private _ripNeighbors As List(Of String)
    Private _riptimer_update As Integer = 30
    Private _ripUpdSubTimer As Integer = 0 ' since timer runs on smaller increments we need a subtimer.
    Private _riptimer_invalid As Integer = 180
    Private _riptimer_holddown As Integer = 180
    Private _riptimer_flush As Integer = 240
    Private _routereigrp As Boolean = False
    Private _routerEIGRP_AS As Integer
    Private _eigrpnetworks As ArrayList ' networks numbers 10.1.1.0 for instance, consists of IP Address & subnetmask
    Private _eigrpPassiveIFs As List(Of String) ' Interfaces that should not send EIGRP Updates
    'ospf
    Private _routerospf As Boolean = False
    Private _OSPFprocessID As Integer
    Private _ospfrouterID As String
    Private _ospfrouterPriority As Integer ' defaults to 1, 0-255 values
    Private OSPFrouterIDconfigured As Boolean
    Private _ospfnetworks As List(Of ospfNetwork)
    Private _ospfVirtualLinks As List(Of ospfVirtualLink)
    Private _ospfPassiveIFs As List(Of String)
    'ACLS
    Private ipAccessListsS As List(Of ipACLS)
    Private ipAccessListsX As List(Of ipACLX)
    'Others
    Private intFA As Integer = -1 'FastethernetPortnr
    Private intSER As Integer = -1 'Serial portnummer
    Private intSubFA As Integer = -1 'Subinterface number
    Private intLoop As Integer = -1 'Loopback number
    ''' <summary>
    ''' Scratch value for the (config-line)# password and login commands; Nothing stands for their
    ''' no form.
    ''' </summary>
    Private cmdArg As String
    Private cmdArg2 As String
    Private cmdArg3 As String
    ''' <summary>
    ''' Builds a port MAC by keeping the first 13 characters of the base MAC and appending the port
    ''' number plus one: port 0 gets suffix "1", port 1 gets "2". The base MAC must already be set
    ''' and at least 13 characters long or Substring throws, which is why the constructor assigns
    ''' basemac before creating ports.
    ''' </summary>
    Public Function newMAC(ByVal port As Integer) As String
        Dim strport As String

        port = port + 1 'to make the ms mac interfaces start at 00 D0 BC 00 80 01 instead of zero
        ' Implicit Integer-to-String conversion; a port of 9 or more appends two digits ("10"),
        ' making the result one character longer.
        strport = port
        Return _baseMac.Substring(0, 13) & strport

    End Function
    ''' <summary>
    ''' _booted stays False during setup so ticks through upsecs do nothing until the tables exist.
    ''' ID must be set before hostname because the hostname setter searches the map and terminals by
    ''' ID.
    ''' </summary>
    Public Sub New(ByVal ID As Integer, ByVal hostname As String, ByVal power As Boolean, ByVal mac As String)
        _booted = False
        'Base MAC address
        Me.ID = ID
        Me.basemac = mac
        Me.hostname = hostname
        Me.poweron = power
        Me.platform = "C2600"

        ' Interfaces
        For i As Integer = 0 To 1
            _faports(i) = New FastEthernetInt(i, "FastEthernet0/" & i + 1, "shutdown", 0, 0, newMAC(i), Me.ID)
        Next
        For i As Integer = 0 To 3
            _serports(i) = New SerialInt(i, "Serial1/" & i, 0, "shutdown", 0, 0, Me.ID)
        Next

        'Console line is by default always turned on

        For i As Integer = 0 To 4
            _telnetLines(i) = New TelnetLine(i)
        Next

        _versiontxt = "ZalbeRex.net Virtual Network Trainer (VNT)" & vbCrLf & "Simulating Cisco IOS (tm) C2600 Software Version 12.3(19)" & vbCrLf & "Copyright (c) 2006 ZalbeRex.net" & vbCrLf & "Compiled Wed 27-Jul-06 06:51 by daltetia"
        'Reloading timer 
        ReloadTimer.Enabled = False
        ReloadTimer.Interval = 1000 '1second intervalls
        ReloadTimer.Tag = 0 'used for subtimer (comparison)
        ReloadPSign = "" 'used for storing Promptsign
        ReloadTermID = -1 'used for storing termID
        _icmpTimer.Enabled = False
        _icmpTimer.Interval = 500
        _icmpTimer.Tag = 0 'used for subtimer (comparison)
        _nrOfEchos = 5 'used for ping (by default 5)
        ' configreg holds the active value; a config-register command stores its value in
        ' _configregnew, which replaces this only on reload.
        Me.configreg = "0x2102"

        'startup-config, running-config are initialized with defaults when new router is created
        _startupconfig = New rtStartupConfig(Me.ID)
        'Dtables
        _dtCDP = New dsTables.dtCDPDataTable
        _dtARP = New dsTables.dtArpDataTable
        _dtMAC = New dsTables.dtMACDataTable
        _dtRoute = New dsTables.dtRoutingDataTable
        _dtOSPFneighbors = New dsTables.dtOSPFneighborsDataTable
        _booted = True

    End Sub
    ''' <summary>
    ''' Leaves fields at their defaults: the port and line arrays exist with Nothing elements,
    ''' fields with New initializers are created, but no tables or startup config are built and
    ''' Form1 is not touched.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property
    ''' <summary>
    ''' Setting the name also relabels the router on the map and retitles its open terminal windows.
    ''' </summary>
    Public Property hostname() As String
        Get
            Return _hostname
        End Get
        Set(ByVal value As String)
            _hostname = value
            'if the hostname is set, the object on the map
            'needs to be updated so that it shows the new hostname.
            For i As Integer = 0 To 31
                ' Only the first map slot of type 0 carrying this router's ID is renamed, then the
                ' loop stops; invalidating pbMap makes the map redraw. The loop reads slots 0 to
                ' 31 of devinmap.
                If Form1.devinmap(i).Type = 0 And Form1.devinmap(i).VnetdevID = ID Then
                    Form1.devinmap(i).Name = value
                    Form1.pbMap.Invalidate()
                    Exit For
                End If
            Next
            For i As Integer = 0 To 9
                ' Unlike the map loop, every terminal attached to this router is retitled; empty
                ' and disposed slots are skipped.
                If Form1.terminal(i) IsNot Nothing Then
                    If Form1.terminal(i).IsDisposed = False Then
                        If Form1.terminal(i).devicetype = Terminal.DevType_enum.Router And Form1.terminal(i).deviceID = Me.ID Then
                            Form1.terminal(i).LabelTitle.Text = value & " - Terminal session"
                            Form1.terminal(i).Text = value & " - Terminal session"
                        End If
                    End If
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Changing it later leaves existing port MACs as they are, since newMAC computed them once in
    ''' the constructor.
    ''' </summary>
    Public Property basemac() As String
        Get
            Return _baseMac
        End Get
        Set(ByVal value As String)
            _baseMac = value
        End Set
    End Property
    Public Property booted() As Boolean
        Get
            Return _booted
        End Get
        Set(ByVal value As Boolean)
            _booted = value
        End Set
    End Property
    Public Property platform() As String
        Get
            Return _platform
        End Get
        Set(ByVal value As String)
            _platform = value
        End Set
    End Property
    Public Property FrameBucket() As Form1.FrameBucketCollection
        Get
            Return _frameBucket
        End Get
        Set(ByVal value As Form1.FrameBucketCollection)
            _frameBucket = value
        End Set
    End Property
    Public Property arptable() As dsTables.dtArpDataTable
        Get
            Return _dtARP
        End Get
        Set(ByVal value As dsTables.dtArpDataTable)
            _dtARP = value
        End Set
    End Property
    Public Property StartupConfig() As rtStartupConfig
        Get
            Return _startupconfig
        End Get
        Set(ByVal value As rtStartupConfig)
            _startupconfig = value
        End Set
    End Property

    Public Property secret() As String
        Get
            Return _secret
        End Get
        Set(ByVal value As String)
            _secret = value
        End Set
    End Property
    Public Property password() As String
        Get
            Return _password
        End Get
        Set(ByVal value As String)
            _password = value
        End Set
    End Property
    Public Property description() As String
        Get
            Return _desc
        End Get
        Set(ByVal value As String)
            _desc = value
        End Set
    End Property
    Public Property defaultgateway() As String
        Get
            Return _defaultGW
        End Get
        Set(ByVal value As String)
            _defaultGW = value
        End Set
    End Property
    Public Property defaultgatewayMac() As String
        Get
            Return _defaultGWmac
        End Get
        Set(ByVal value As String)
            _defaultGWmac = value
        End Set
    End Property
    Public Property httpserver() As String
        Get
            Return _httpserver
        End Get
        Set(ByVal value As String)
            _httpserver = value
        End Set
    End Property
    Public Property httpport() As Integer
        Get
            Return _httpport
        End Get
        Set(ByVal value As Integer)
            _httpport = value
        End Set
    End Property
    Public Property poweron() As Boolean
        Get
            Return _powerOn
        End Get
        Set(ByVal value As Boolean)
            _powerOn = value
        End Set
    End Property
    Public Property Clock() As DateTime
        Get
            Return _Clock
        End Get
        Set(ByVal value As DateTime)
            _Clock = value
        End Set
    End Property
    Public Property uptime() As String
        Get
            Return _upTime
        End Get
        Set(ByVal strUptime As String)
            _upTime = strUptime
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the seconds part of the uptime. The setter is the router's tick: each
    ''' call, whatever value is given, adds one second to Clock, ages the MAC and CDP tables and
    ''' runs the CDP and RIP counters, then stores value as the seconds count and carries it into
    ''' minutes, hours and days.
    ''' </summary>
    Public Property upsecs() As Long
        Get
            Return _upSecs
        End Get
        Set(ByVal value As Long)
            If _booted = False Then Exit Property
            Dim dr, cdprow, arprow As DataRow
            Clock = Clock.AddSeconds(1)
            If _dtMAC.Rows.Count > 0 Then
                ' Age counts ticks; an entry is dropped on the tick its Age passes 299, the 300th
                ' tick after it was 0.
                For Each dr In _dtMAC
                    With dr
                        'age every entry
                        !Age = !Age + 1
                        'remove entries when they are older than 5 minutes
                        If dr("Age") > 299 Then
                            ' Deleted rows are committed together by the AcceptChanges after the
                            ' loop.
                            dr.Delete()
                        End If
                    End With
                Next
                _dtMAC.AcceptChanges()
            End If
            If _dtCDP.Rows.Count > 0 Then
                ' Holdtime counts down by one per tick from the value the neighbour advertised
                ' through UpdateCDP; a holdtime of 180 is dropped on the 180th tick unless a new
                ' advertisement replaces the row.
                For Each cdprow In _dtCDP
                    With cdprow
                        !Holdtime = !Holdtime - 1
                        If cdprow("Holdtime") < 1 Then
                            cdprow.Delete()
                        End If
                    End With
                Next
                _dtCDP.AcceptChanges()
            End If
            'Send CDP Advertisments (no replies expected) 
            If cdprun = True Then
                _cdpSubTimer += 1
                ' Strictly greater: with cdptimer 60 an advertisement goes out on the 61st tick
                ' after the last one, then the count restarts at 0.
                If _cdpSubTimer > cdptimer Then
                    SendCDPads()
                    _cdpSubTimer = 0
                End If
            End If
            'Start of routing updates

            If iprouting Then
                ' RIP updates go out only while both ip routing and router rip are on.
                If routerrip Then
                    'Send RIP updates alert onlookers on Rx of route updates (Debug ip RIP command...)  
                    _ripUpdSubTimer += 1
                    ' With the default update timer of 30 this sends on every 30th tick; timers
                    ' basic changes the period.
                    If _ripUpdSubTimer >= riptimer_update Then
                        _ripUpdSubTimer = 0
                        SendRipAds()
                    End If
                End If
                If routereigrp Then

                End If
                If routerOSPF = True Then

                End If
            End If
            ' The caller's value becomes the seconds count; only exactly 60 rolls over and -1
            ' resets everything. Example: 59 minutes plus a value of 60 gives mins 60, which rolls
            ' into 1 hour, 0 minutes.
            _upSecs = value
            'increase minute only when the secs has passed from last min
            If _upSecs = 60 Then
                _upMins = _upMins + 1
                _upSecs = 0 'starts from beginning
                Try
                    ' ARP entries age per minute: ages below 240 go up by one, and the second pass
                    ' deletes rows whose Age is now 240 to 259; rows with Age 260 or more are
                    ' neither aged nor deleted.
                    For Each arprow In _dtARP
                        If arprow("Age") < 240 Then
                            With arprow
                                !Age = !Age + 1
                            End With
                        End If
                    Next
                    For Each arprow In _dtARP
                        If arprow("Age") >= 240 And arprow("Age") < 260 Then
                            arprow.Delete()
                        End If
                    Next
                    _dtARP.AcceptChanges()
                Catch ex As Exception
                    MsgBox("something went wrong with ARP on router" & hostname)
                End Try
                If _upMins = 60 Then
                    _upHours = _upHours + 1
                    _upMins = 0
                    If _upHours = 24 Then
                        _upDays += 1
                        _upHours = 0
                    End If
                End If
            ElseIf _upSecs = -1 Then 'resets the hours as well
                _upSecs = 0
                _upMins = 0
                _upDays = 0
                _upHours = 0
                _upDays = 0
            End If
            'Below writes uptime string
            If _upDays > 0 Then
                ' Only the two largest units are shown: 2 days 5 hours reads "2 days, 5 hours"; 0
                ' days, 0 hours, 3 minutes, 7 seconds reads "3 minutes, 7 seconds".
                uptime = _upDays & " days, " & _upHours & " hours"
            ElseIf _upHours > 0 Then
                uptime = _upHours & " hours, " & _upMins & " minutes"
            ElseIf _upMins > 0 Then
                uptime = _upMins & " minutes, " & _upSecs & " seconds"
            Else
                uptime = _upSecs & " seconds"
            End If
        End Set
    End Property
    Public Property vtypassword() As String
        Get
            Return _vtyPassword
        End Get
        Set(ByVal value As String)
            _vtyPassword = value
        End Set
    End Property
    Public Property vtylogin() As String
        Get
            Return _vtylogin
        End Get
        Set(ByVal value As String)
            _vtylogin = value
        End Set
    End Property
    Public Property consolepassword() As String
        Get
            Return _consPassword
        End Get
        Set(ByVal value As String)
            _consPassword = value
        End Set
    End Property
    Public Property conlogin() As String
        Get
            Return _conlogin
        End Get
        Set(ByVal value As String)
            _conlogin = value
        End Set
    End Property
    Public Property servPWencrypt() As String
        Get
            Return _srvPWencrypt
        End Get
        Set(ByVal value As String)
            _srvPWencrypt = value
        End Set
    End Property
    ''' <summary>
    ''' Default property, so Me(i) reaches FastEthernet port i, 0 or 1; any other index throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Public Property port(ByVal portID As Integer) As FastEthernetInt
        Get
            Return _faports(portID)
        End Get
        Set(ByVal value As FastEthernetInt)
            _faports(portID) = value
        End Set
    End Property
    Public Property serport(ByVal portID As Integer) As SerialInt
        Get
            Return _serports(portID)
        End Get
        Set(ByVal Value As SerialInt)
            _serports(portID) = Value
        End Set
    End Property
    Public Property cdprun() As Boolean
        Get
            Return _cdprun
        End Get
        Set(ByVal value As Boolean)
            _cdprun = value
        End Set
    End Property
    Public Property cdptimer() As Integer
        Get
            Return _cdptimer
        End Get
        Set(ByVal Value As Integer)
            _cdptimer = Value
        End Set
    End Property
    Public Property cdpholdtime() As Integer
        Get
            Return _cdpholdtime
        End Get
        Set(ByVal Value As Integer)
            _cdpholdtime = Value
        End Set
    End Property
    Public Property cdppacketsoutput() As Integer
        Get
            Return _cdppacketoutput
        End Get
        Set(ByVal Value As Integer)
            _cdppacketoutput = Value
        End Set
    End Property
    Public Property cdppacketsinput() As Integer
        Get
            Return _cdppacketinput
        End Get
        Set(ByVal Value As Integer)
            _cdppacketinput = Value
        End Set
    End Property
    Public Property cdpdebugpackets() As Boolean
        Get
            Return _cdpDebugPackets
        End Get
        Set(ByVal Value As Boolean)
            _cdpDebugPackets = Value
        End Set
    End Property

    Public Property configreg() As String
        Get
            Return _configreg
        End Get
        Set(ByVal Value As String)
            _configreg = Value
        End Set
    End Property

    Public Property iprouting() As Boolean
        Get
            Return _iprouting
        End Get
        Set(ByVal value As Boolean)
            _iprouting = value
        End Set
    End Property
    Public Property routerrip() As Boolean
        Get
            Return _routerrip
        End Get
        Set(ByVal value As Boolean)
            _routerrip = value
        End Set
    End Property
    Public Property ripversion() As Integer
        'Rip version 1 is default unless sent command is "version 2"
        'Setting it from configuration command of "version 2" sets it to 2
        Get
            ' A stored 0, which is what "no version" writes and what an unset field holds, reads
            ' back as version 1.
            If _ripversion = 0 Or _ripversion = 0 Then Return 1
            Return _ripversion
        End Get
        Set(ByVal Value As Integer)
            _ripversion = Value
        End Set
    End Property
    ' RIP Timers
    Public Property riptimer_update() As Integer
        Get
            Return _riptimer_update
        End Get
        Set(ByVal Value As Integer)
            _riptimer_update = Value
        End Set
    End Property
    Public Property riptimer_invalid() As Integer
        Get
            Return _riptimer_invalid
        End Get
        Set(ByVal Value As Integer)
            _riptimer_invalid = Value
        End Set
    End Property
    Public Property riptimer_holddown() As Integer
        Get
            Return _riptimer_holddown
        End Get
        Set(ByVal Value As Integer)
            _riptimer_holddown = Value
        End Set
    End Property
    Public Property riptimer_flush() As Integer
        Get
            Return _riptimer_flush
        End Get
        Set(ByVal Value As Integer)
            _riptimer_flush = Value
        End Set
    End Property
    Public Property routereigrp() As Boolean
        Get
            Return _routereigrp
        End Get
        Set(ByVal value As Boolean)
            _routereigrp = value
        End Set
    End Property
    Public Property routerOSPF() As Boolean
        Get
            Return _routerospf
        End Get
        Set(ByVal value As Boolean)
            _routerospf = value
        End Set
    End Property
    Public Property OSPFrouterID() As String
        Get
            Return _ospfrouterID
        End Get
        Set(ByVal value As String)
            _ospfrouterID = value
        End Set
    End Property
    Public Property OSPFrouterPriority() As Integer
        Get
            Return _ospfrouterPriority
        End Get
        Set(ByVal value As Integer)
            _ospfrouterPriority = value
        End Set
    End Property
    Public Property OSPFVirtualLinks() As List(Of ospfVirtualLink)
        Get
            Return _ospfVirtualLinks
        End Get
        Set(ByVal value As List(Of ospfVirtualLink))
            _ospfVirtualLinks = value
        End Set
    End Property
#Region "Sub UpdateCDP"
    ''' <summary>
    ''' Records one received CDP advertisement. An existing row with the same DeviceID is removed
    ''' first, so the table keeps one row per neighbour and a repeat advertisement resets its
    ''' holdtime. Every call, new neighbour or repeat, counts as one input packet.
    ''' </summary>
    Public Sub UpdateCDP(ByVal deviceid As String, ByVal localint As String, ByVal holdtime As Integer, ByVal capability As String, ByVal platform As String, ByVal portID As String, ByVal ipaddress As String, ByVal version As String, ByVal duplex As String)
        If _dtCDP.Rows.Count > 0 Then
            For Each row As DataRow In _dtCDP
                ' Only the first matching row is removed; the search stops there.
                If row("DeviceID") = deviceid Then
                    cdpentryexists = True
                    row.Delete()
                    Exit For
                End If
            Next
            _dtCDP.AcceptChanges()
        End If
        _dtCDProw = _dtCDP.NewdtCDPRow
        _dtCDProw.DeviceID = deviceid
        _dtCDProw.LocalInt = localint
        _dtCDProw.Holdtime = holdtime
        _dtCDProw.Capability = capability
        _dtCDProw.Platform = platform
        _dtCDProw.PortID = portID
        _dtCDProw.IPaddress = ipaddress
        _dtCDProw.Version = version
        _dtCDProw.Duplex = duplex
        _dtCDP.AdddtCDPRow(_dtCDProw)
        _dtCDP.AcceptChanges()
        Me.cdppacketsinput += 1
    End Sub
#End Region
#Region "Sub TermOutput"
    ''' <summary>
    ''' Writes text to a terminal's console box. With useMore, text whose count of line breaks fits
    ''' the terminal's termsize is appended directly, longer text goes through the Terminal's own
    ''' TermOutput with a leading CrLf. Example: output with 30 CrLf pairs has UBound 30, so with
    ''' termsize 24 it is handed to the terminal.
    ''' </summary>
    Public Sub TermOutput(ByVal output As String, ByVal termID As Integer, Optional ByVal useMore As Boolean = False)
        Dim ubb As Object
        Dim nrOfLines As Integer
        If useMore = False Then
            Form1.terminal(termID).TextBoxConsole.AppendText(output)
        Else
            ubb = Split(output, vbCrLf)
            nrOfLines = UBound(ubb)
            If nrOfLines <= Form1.terminal(termID).termsize Then
                Form1.terminal(termID).TextBoxConsole.AppendText(output)
            Else
                Form1.terminal(termID).TermOutput(vbCrLf & output)
            End If

        End If
    End Sub
#End Region
#Region "Sub NewTermSession"
    ''' <summary>
    ''' Type 0 prints the console greeting and 1 the telnet one; any other type prints an empty
    ''' message but still flags the session as started.
    ''' </summary>
    Public Sub NewTermSession(ByVal termID As Integer, ByVal type As Integer)
        Dim message As String = ""
        If type = 0 Then
            message = vbCrLf & "Router con0 is now available" & vbCrLf & vbCrLf & vbCrLf & vbCrLf
            message &= vbCrLf & "Press RETURN to get started." & vbCrLf
        ElseIf type = 1 Then
            message = vbCrLf & "Telnet connection established, Press RETURN to get started." & vbCrLf & vbCrLf & vbCrLf & vbCrLf
        End If
        Form1.terminal(termID).SessionStart = True
        TermOutput(message, termID)
    End Sub
#End Region
    ''' <summary>
    ''' Sends a line to every live terminal of this router, stamped with the uptime as hh:mm:ss from
    ''' the hour, minute and second counters; days are left out. Example: 1 hour, 5 minutes, 7
    ''' seconds gives "01:05:07: ".
    ''' </summary>
    Public Sub NotifyTerms(ByVal output As String)
        Dim i As Integer
        For i = 0 To Form1.terminal.Length - 1
            If Form1.terminal(i) IsNot Nothing Then
                If Form1.terminal(i).IsDisposed Then
                    Continue For
                End If
                If Form1.terminal(i).deviceID = ID And Form1.terminal(i).devicetype = Terminal.DevType_enum.Router Then
                    Form1.terminal(i).Notify(_upHours.ToString.PadLeft(2, "0") & ":" & _upMins.ToString.PadLeft(2, "0") & ":" & upsecs.ToString.PadLeft(2, "0") & ": " & output & vbCrLf)
                End If
            End If
        Next
    End Sub
    Public Sub Shutdown()
    End Sub
#Region "Command line"
    ' Command lists of the console, one per prompt sign; the word notation is described in
    ' CLIcommands.vb. FastEthernet ports are named 0/1 and 0/2, serial ports 1/0 to 1/3.
    Private Shared ReadOnly cliShow() As String = {
        "show version", "show clock", "show sessions", "show users",
        "show interfaces", "show interfaces FastEthernet 0/<1-2>", "show interfaces Serial 1/<0-3>", "show interfaces Loopback <0-2147483647>",
        "show cdp", "show cdp neighbors", "show cdp neighbors detail", "show cdp entry WORD", "show cdp entry WORD protocols|version",
        "show cdp traffic", "show cdp interface",
        "show ip route", "show ip route rip|ospf|eigrp|static|connected|summary", "show ip protocols", "show ip arp", "show arp"}
    ''' <summary>
    ''' Shared fields initialise in declaration order, so cliShow must stay above cliUser and
    ''' cliUser above cliPriv, or Concat would run on Nothing. User mode gets every show command
    ''' plus its own; privileged mode gets all of user mode plus more.
    ''' </summary>
    Private Shared ReadOnly cliUser() As String = cliShow.Concat(New String() {
        "enable", "exit", "logout", "ping WORD", "telnet WORD", "traceroute WORD", "help"}).ToArray
    Private Shared ReadOnly cliPriv() As String = cliUser.Concat(New String() {
        "disable", "configure terminal",
        "copy running-config startup-config", "copy startup-config running-config", "write", "write memory", "write erase",
        "erase startup-config", "reload", "clock set LINE", "dir", "dir flash:|nvram:",
        "debug cdp packets", "debug arp", "undebug cdp packets", "undebug arp", "undebug all",
        "clear cdp counters", "clear cdp table", "clear arp-cache", "clear ip route *|rip|ospf|eigrp|static", "clear ip route A.B.C.D",
        "clear mac-address-table", "clear mac-address-table dynamic",
        "show running-config", "show startup-config", "show flash", "show debugging",
        "show controllers", "show controllers FastEthernet 0/<1-2>", "show controllers Serial 1/<0-3>",
        "show access-lists", "show access-lists <1-2699>", "show ip access-lists", "show ip access-lists <1-2699>",
        "show mac-address-table", "show mac-address-table aging-time|count|dynamic|static|address|interface|vlan",
        "show ip ospf", "show ip ospf neighbor|database|interface|border-routers|virtual-links"}).ToArray
    ''' <summary>
    ''' Global configuration commands; the (config-...)# sub-modes fall back to this list in
    ''' ParseCommand.
    ''' </summary>
    Private Shared ReadOnly cliConfig() As String = {
        "hostname WORD", "enable secret WORD", "enable password WORD", "no enable secret", "no enable password",
        "service password-encryption", "no service password-encryption", "username WORD password WORD", "no username WORD",
        "line console 0", "line vty 0 4",
        "cdp run", "no cdp run", "cdp timer <5-254>", "cdp holdtime <10-255>",
        "interface FastEthernet 0/<1-2>", "interface Serial 1/<0-3>", "interface Loopback <0-2147483647>", "no interface Loopback <0-2147483647>",
        "ip routing", "no ip routing", "ip route A.B.C.D A.B.C.D A.B.C.D",
        "router rip", "router ospf <1-65535>", "router eigrp <1-65535>", "no router rip", "no router ospf <1-65535>", "no router eigrp <1-65535>",
        "access-list <1-99>|<1300-1999> permit|deny A.B.C.D", "access-list <1-99>|<1300-1999> permit|deny A.B.C.D A.B.C.D",
        "access-list <1-99>|<1300-1999> permit|deny host A.B.C.D", "access-list <1-99>|<1300-1999> permit|deny any",
        "access-list <100-199>|<2000-2699> permit|deny LINE", "no access-list <1-2699>",
        "ip http server", "no ip http server", "ip http port <0-65535>", "ip default-gateway A.B.C.D", "no ip default-gateway",
        "config-register WORD", "exit", "end"}
    Private Shared ReadOnly cliIf() As String = {
        "ip address A.B.C.D A.B.C.D", "no ip address", "shutdown", "no shutdown", "description LINE", "no description",
        "bandwidth <1-10000000>", "cdp enable", "no cdp enable", "exit", "end"}
    ' FastEthernet and serial ports only.
    Private Shared ReadOnly cliIfPort() As String = {
        "keepalive", "keepalive <0-32767>", "no keepalive", "ip split-horizon", "no ip split-horizon",
        "ip access-group <1-2699> in|out", "no ip access-group <1-2699> in|out"}
    Private Shared ReadOnly cliIfFa() As String = {"speed 10|100|auto", "duplex auto|full|half"}
    Private Shared ReadOnly cliIfSerial() As String = {"clock rate <300-8000000>", "encapsulation hdlc|ppp|frame-relay"}
    Private Shared ReadOnly cliLine() As String = {"password WORD", "no password", "login", "no login", "exit", "end"}
    ''' <summary>
    ''' Shared by the RIP and OSPF lists; the EIGRP list has no passive-interface forms.
    ''' </summary>
    Private Shared ReadOnly cliPassive() As String = {
        "passive-interface FastEthernet 0/<1-2>", "passive-interface Serial 1/<0-3>", "passive-interface Loopback <0-2147483647>",
        "no passive-interface FastEthernet 0/<1-2>", "no passive-interface Serial 1/<0-3>", "no passive-interface Loopback <0-2147483647>"}
    Private Shared ReadOnly cliRip() As String = cliPassive.Concat(New String() {
        "network A.B.C.D", "no network A.B.C.D", "version 1|2", "no version", "timers basic <0-2147483647> <1-2147483647> <0-2147483647> <1-2147483647>",
        "exit", "end"}).ToArray
    Private Shared ReadOnly cliOspf() As String = cliPassive.Concat(New String() {
        "network A.B.C.D A.B.C.D area <0-2147483647>", "router-id A.B.C.D", "exit", "end"}).ToArray
    Private Shared ReadOnly cliEigrp() As String = {"network A.B.C.D", "exit", "end"}
    Private lineType As String = "" 'con or vty, for (config-line)#
    Private routerType As String = "" 'rip, ospf or eigrp, for (config-router)#
    Private enableTermID As Integer = -1 'terminal whose next line is the enable password
    Private loginDone As New List(Of Terminal) 'consoles that passed the line password
    Private lastPSign As String = ">" 'mode of the last line parsed, for FinalCommand

    ''' <summary>
    ''' Maps a prompt sign to its command list. In interface mode the list follows the selected
    ''' port: FastEthernet adds the port and speed/duplex commands, serial adds the port and
    ''' clock/encapsulation commands, a loopback gets only the common ones. An unknown prompt yields
    ''' an empty list, so nothing matches.
    ''' </summary>
    Private Function CLIcommandList(ByVal PSign As String) As String()
        Select Case PSign
            Case ">"
                Return cliUser
            Case "#"
                Return cliPriv
            Case "(config)#"
                Return cliConfig
            Case "(config-if)#"
                ' FastEthernet takes precedence if more than one index is set.
                If intFA > -1 Then Return cliIf.Concat(cliIfPort).Concat(cliIfFa).ToArray
                If intSER > -1 Then Return cliIf.Concat(cliIfPort).Concat(cliIfSerial).ToArray
                Return cliIf
            Case "(config-line)#"
                Return cliLine
            Case "(config-router)#"
                ' Any routerType other than rip or ospf, including an empty one, gets the EIGRP
                ' list.
                If routerType = "rip" Then Return cliRip
                If routerType = "ospf" Then Return cliOspf
                Return cliEigrp
        End Select
        Return New String() {}
    End Function

    ' The FastEthernet, serial or loopback interface chosen in (config-if)#.
    Private Function CLIinterface() As Object
        ' Returns Object so callers can set ip, ipmask, shutdown and the like late-bound on
        ' whichever interface type is chosen. The loopback list is searched only when intFA and
        ' intSER are both -1; Nothing comes back if no loopback has number intLoop.
        If intFA > -1 Then Return Me(intFA)
        If intSER > -1 Then Return serport(intSER)
        For Each lb As LoopbackIF In loopbackInt
            If lb.ID = intLoop Then Return lb
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs when map connections change: each FastEthernet port follows its cable and its
    ''' connected route follows it; each serial port looks for its far end again (its line
    ''' updates its own route).
    ''' </summary>
    Sub CheckConnections()
        For i As Integer = 0 To 1
            Me(i).CheckConnection()
        Next
        For Each s As SerialInt In _serports
            s.DoCTSRTScheck()
        Next
        If iprouting Then UpdateRoutes4LocalInts(-1, "fa")
    End Sub

    ''' <summary>
    ''' Refreshes the connected routes of the interface being configured, passing its index and
    ''' kind; with ip routing off nothing changes. For loopbacks intLoop is the loopback number, not
    ''' a list index.
    ''' </summary>
    Private Sub CLIupdateRoutes()
        If Not iprouting Then Exit Sub
        If intFA > -1 Then
            UpdateRoutes4LocalInts(intFA, "fa")
        ElseIf intSER > -1 Then
            UpdateRoutes4LocalInts(intSER, "serial")
        Else
            UpdateRoutes4LocalInts(intLoop, "loopback")
        End If
    End Sub

    Public Sub CompleteCommand(ByVal command As String, ByVal PSign As String, ByVal termID As Integer)
        ' Complete rewrites abbreviated words using the mode's list; the terminal line is replaced
        ' only when that changes something.
        Dim completed As String = CLIcommands.Complete(command, CLIcommandList(PSign))
        If completed <> command Then Form1.terminal(termID).ReplaceLine(completed)
    End Sub
    ''' <summary>
    ''' The command with its abbreviated words written out, in the mode of the last parsed line.
    ''' </summary>
    Public Function FinalCommand(ByVal command As String) As String
        ' ParseCommand sets lastPSign before anything else, so a call from inside it, as for
        ' hostname, expands against the right mode's list.
        Return CLIcommands.Expand(command, CLIcommandList(lastPSign))
    End Function
    ''' <summary>
    ''' Runs one console line. Output begins with CrLf; the Terminal prints the prompt afterwards,
    ''' and a mode change sets the terminal's promptsign.
    ''' </summary>
    Public Sub ParseCommand(ByVal command As String, ByVal PSign As String, ByVal termID As Integer)
        ' w receives the words of the matched line, w(0) being the first; message receives Match's
        ' error text when nothing matches.
        Dim w() As String = Nothing
        Dim message As String = ""
        Dim cmd As String
        Dim intf As Object
        Dim n As Integer
        Dim priv As ipACLdenypermit
        Dim rmatch As RouteMatch
        lastPSign = PSign
        ' The console asks for the line password once per session when login is set.
        If conlogin = "login" And consolepassword <> Nothing And Not loginDone.Contains(Form1.terminal(termID)) Then
            ' While login is on and a console password is set, each line from a terminal not yet
            ' in loginDone is a password attempt: a match logs it in silently, anything else
            ' repeats the prompt. A VB string compared with Nothing equals the empty string, so an
            ' empty password counts as unset.
            If command = consolepassword Then
                loginDone.Add(Form1.terminal(termID))
            Else
                TermOutput(vbCrLf & vbCrLf & "User Access Verification" & vbCrLf & vbCrLf & "Password:", termID, False)
            End If
            Exit Sub
        End If
        ' The line after "enable" is the password; the secret wins over the password.
        If enableTermID = termID Then
            ' Cleared before checking, so each enable gets one try. If a secret is set only the
            ' secret is accepted; the password is used only when there is no secret. Example:
            ' secret "a", password "b": typing "b" fails.
            enableTermID = -1
            If (secret <> Nothing And command = secret) Or (secret = Nothing And command = password) Then
                ChangeCLIMode(CLImodeEnum.privileged, termID)
            Else
                TermOutput(vbCrLf & "% Bad secrets", termID, False)
            End If
            Exit Sub
        End If
        cmd = CLIcommands.Match(command, CLIcommandList(PSign), hostname & PSign, w, message)
        If cmd = "" Then
            ' The sub-modes also take the global commands, which leave them for (config)#.
            If PSign.StartsWith("(config-") AndAlso CLIcommands.Match(command, cliConfig, "", w, "") <> "" Then
                ' A line unknown in a sub-mode but valid in global config leaves the sub-mode,
                ' switches to (config)# and is parsed again there; the second pass cannot fall
                ' back again because "(config)#" does not start with "(config-".
                ExitConfigMode(hostname & PSign)
                ChangeCLIMode(CLImodeEnum.globalconfig, termID)
                ParseCommand(command, "(config)#", termID)
                Exit Sub
            End If
            ' Otherwise the error text Match produced is shown.
            TermOutput(message, termID, False)
            Exit Sub
        End If

        Select Case cmd
            ' user and privileged mode
            Case "enable"
                ' A password is asked for only from user mode and only if a secret or password
                ' exists; enable typed in privileged mode, or with neither set, switches straight
                ' to privileged.
                If PSign = ">" And (secret <> Nothing Or password <> Nothing) Then
                    enableTermID = termID
                    TermOutput(vbCrLf & "Password:", termID, False)
                Else
                    ChangeCLIMode(CLImodeEnum.privileged, termID)
                End If
            Case "disable"
                ChangeCLIMode(CLImodeEnum.user, termID)
            Case "exit", "end"
                ' In user or privileged mode exit and end both close the session: the login is
                ' forgotten and the console greeting is shown again, whatever kind the terminal
                ' is.
                If PSign = ">" Or PSign = "#" Then
                    ' Leaving the console ends the session.
                    loginDone.Remove(Form1.terminal(termID))
                    ChangeCLIMode(CLImodeEnum.user, termID)
                    NewTermSession(termID, 0)
                ElseIf PSign = "(config)#" Or cmd = "end" Then
                    ExitConfigMode(hostname & PSign)
                    If PSign <> "(config)#" Then ExitConfigMode(hostname & "(config)#")
                    ChangeCLIMode(CLImodeEnum.privileged, termID)
                Else
                    ' exit from a sub-mode goes back one level to (config)#.
                    ExitConfigMode(hostname & PSign)
                    ChangeCLIMode(CLImodeEnum.globalconfig, termID)
                End If
            Case "logout"
                loginDone.Remove(Form1.terminal(termID))
                ChangeCLIMode(CLImodeEnum.user, termID)
                NewTermSession(termID, 0)
            Case "help"
                showHelp(termID)
            Case "ping WORD"
                PingSub(w(1), termID)
            Case "telnet WORD"
                Telnet_cmd(termID, w(1), PSign)
            Case "traceroute WORD"
                TraceRoute_cmd(termID, w(1))
            Case "configure terminal"
                ChangeCLIMode(CLImodeEnum.globalconfig, termID)
            Case "copy running-config startup-config", "write", "write memory"
                CopyRunStart(termID)
            Case "copy startup-config running-config"
                CopyStartRun()
            Case "write erase", "erase startup-config"
                EraseStartup()
                TermOutput(vbCrLf & "[OK]" & vbCrLf & "Erase of nvram: complete", termID, False)
            Case "reload"
                ' A new config-register value applies from here on.
                If _configregchanged Then configreg = _configregnew : _configregchanged = False
                ' The login of every terminal is cleared, not only this one's, and this terminal
                ' returns to user mode before reload2 runs with the old prompt sign.
                reload()
                loginDone.Clear()
                ChangeCLIMode(CLImodeEnum.user, termID)
                reload2(PSign, termID)
            Case "clock set LINE"
                ClockCommand(termID, True, w(2))
            Case "dir"
                Dir(termID)
            Case "dir flash:|nvram:"
                Dir(termID, w(1))
            Case "debug cdp packets", "debug arp"
                ' The prefix is cut by length: "debug cdp packets".Substring(6) gives "cdp
                ' packets" and "undebug arp".Substring(8) gives "arp", the same names undebug all
                ' passes.
                Debugcmd(cmd.Substring(6), True)
            Case "undebug cdp packets", "undebug arp"
                Debugcmd(cmd.Substring(8), False)
            Case "undebug all"
                Debugcmd("cdp packets", False)
                Debugcmd("arp", False)
            Case "clear cdp counters"
                ClearCDPcounters(termID)
            Case "clear cdp table"
                ClearCDPtable(termID)
            Case "clear arp-cache"
                ClearARP()
            Case "clear ip route *|rip|ospf|eigrp|static"
                ' w(3) is the fourth word: "*" clears all routes, a protocol name clears only that
                ' kind.
                If w(3) = "*" Then ClearIProute(termID) Else ClearIProute(termID, w(3))
            Case "clear ip route A.B.C.D"
                ' An address as the fourth word goes in the third argument, with an empty route
                ' type.
                ClearIProute(termID, "", w(3))
            Case "clear mac-address-table", "clear mac-address-table dynamic"
                FlushCAM()
            ' show
            Case "show version"
                ShowVersion(termID)
            Case "show clock"
                ClockCommand(termID, False)
            Case "show sessions"
                ShowSessions(termID)
            Case "show users"
                ShowUsers(termID)
            Case "show running-config"
                ShowRunning(termID)
            Case "show startup-config"
                ShowStartup(termID)
            Case "show flash"
                ShowFlash(termID)
            Case "show debugging"
                ShowDebugging(termID)
            Case "show interfaces"
                ShowInterfaces("", termID)
            Case "show interfaces FastEthernet 0/<1-2>"
                ' w(3) is port text such as "0/2"; dropping the first two characters and
                ' subtracting one gives array index 1. Serial numbers start at 0, so "1/3" maps
                ' straight to index 3 below.
                ShowInterfaces("", termID, CInt(w(3).Substring(2)) - 1, "", "fa")
            Case "show interfaces Serial 1/<0-3>"
                ShowInterfaces("", termID, CInt(w(3).Substring(2)), "", "serial")
            Case "show interfaces Loopback <0-2147483647>"
                ' Loopbacks are given by their number, not by an index.
                ShowInterfaces("", termID, CInt(w(3)), "", "loopback")
            Case "show controllers"
                ShowControllers("", termID)
            Case "show controllers FastEthernet 0/<1-2>"
                ShowControllers("", termID, CInt(w(3).Substring(2)) - 1, "", "fa")
            Case "show controllers Serial 1/<0-3>"
                ShowControllers("", termID, CInt(w(3).Substring(2)), "", "serial")
            Case "show cdp"
                ShowCDP(termID)
            Case "show cdp neighbors", "show cdp traffic", "show cdp interface"
                ' w(2) is "neighbors", "traffic" or "interface", passed on as the subcommand.
                ShowCDP(termID, w(2))
            Case "show cdp neighbors detail"
                ShowCDP(termID, "neighbors detail")
            Case "show cdp entry WORD"
                ShowCDP(termID, "entry", w(3))
            Case "show cdp entry WORD protocols|version"
                ShowCDP(termID, "entry", w(3), w(4))
            Case "show ip route"
                ShowIProute(termID)
            Case "show ip route rip|ospf|eigrp|static|connected|summary"
                ShowIProute(termID, "", "", w(3))
            Case "show ip protocols"
                ShowIPprotocols(termID)
            Case "show ip arp", "show arp"
                ShowArp(termID)
            Case "show access-lists", "show ip access-lists"
                showIPaccesslists(termID)
            Case "show access-lists <1-2699>"
                ' The list number is the third word here but the fourth in the ip form below.
                showIPaccesslists(termID, CInt(w(2)))
            Case "show ip access-lists <1-2699>"
                showIPaccesslists(termID, CInt(w(3)))
            Case "show mac-address-table"
                ShowMACtable(termID)
            Case "show mac-address-table aging-time|count|dynamic|static|address|interface|vlan"
                ShowMACtable(termID, w(2))
            Case "show ip ospf"
                ShowIPOSPF(termID)
            Case "show ip ospf neighbor|database|interface|border-routers|virtual-links"
                Select Case w(3)
                    Case "neighbor"
                        ShowOSPFNeighbors(termID)
                    Case "database"
                        ShowOSPFDatabase(termID)
                    Case "interface"
                        ShowOSPFInterface(termID)
                    Case "border-routers"
                        ShowOSPFBorderRouters(termID)
                    Case "virtual-links"
                        ShowOSPFVirtualLinks(termID)
                End Select

            ' (config)#
            Case "hostname WORD"
                ' FinalCommand writes out abbreviated words, so a shortened hostname command
                ' reaches ChangeHostname in full.
                ChangeHostname(FinalCommand(command), PSign, termID)
            Case "enable secret WORD"
                secret = w(2)
            Case "enable password WORD"
                password = w(2)
            Case "no enable secret"
                secret = Nothing
            Case "no enable password"
                password = Nothing
            Case "service password-encryption", "no service password-encryption"
                servPWencrypt = cmd
            Case "username WORD password WORD"
                AddUser(w(1), w(3))
            Case "no username WORD"
                DelUser(w(2))
            Case "line console 0", "line vty 0 4"
                ' First three letters of the second word: "console" gives "con", "vty" stays
                ' "vty"; the (config-line)# commands test for "con" and treat anything else as
                ' vty.
                lineType = w(1).Substring(0, 3)
                ChangeCLIMode(CLImodeEnum.lineconfig, termID)
            Case "cdp run"
                cdprun = True
            Case "no cdp run"
                cdprun = False
            Case "cdp timer <5-254>"
                cdptimer = CInt(w(2))
            Case "cdp holdtime <10-255>"
                cdpholdtime = CInt(w(2))
            Case "interface FastEthernet 0/<1-2>", "interface Serial 1/<0-3>", "interface Loopback <0-2147483647>"
                ' The interface chosen before is forgotten first.
                ExitConfigMode(hostname & "(config-if)#")
                ' w(2) is "0/1" style text for FastEthernet and serial; as in show interfaces,
                ' FastEthernet subtracts one and serial does not. A loopback number that does not
                ' exist yet is created before entering interface mode.
                If w(1) = "FastEthernet" Then
                    intFA = CInt(w(2).Substring(2)) - 1
                ElseIf w(1) = "Serial" Then
                    intSER = CInt(w(2).Substring(2))
                Else
                    intLoop = CInt(w(2))
                    If CLIinterface() Is Nothing Then AddLoopBackIF(intLoop)
                End If
                ChangeCLIMode(CLImodeEnum.interfaceconfig, termID)
            Case "no interface Loopback <0-2147483647>"
                DelLoopBackIF(CInt(w(3)))
            Case "ip routing"
                iprouting = True
            Case "no ip routing"
                iprouting = False
            Case "ip route A.B.C.D A.B.C.D A.B.C.D"
                ' The route leaves through the interface that reaches the next hop, if any does.
                rmatch = GetRouteMatch(w(4))
                ' Words are ip, route, network, mask and next hop. GetRouteMatch looks up the next
                ' hop; when it fails the outgoing interface is an empty string. The entry is added
                ' with type "S".
                AddRoute("S", IPaddy.GetNetworkAddress(w(2), w(3)), IPaddy.GetPrefix(w(3)), 0, If(rmatch.success, rmatch.outgoingIF, ""), w(4))
            Case "router rip"
                routerrip = True
                routerType = "rip"
                ' Router modes set the terminal's prompt sign directly instead of going through
                ' ChangeCLIMode; routerType picks the list CLIcommandList serves for
                ' (config-router)#.
                Form1.terminal(termID).promptsign = "(config-router)#"
            Case "router ospf <1-65535>"
                routerOSPF = True
                _OSPFprocessID = CInt(w(2))
                routerType = "ospf"
                Form1.terminal(termID).promptsign = "(config-router)#"
            Case "router eigrp <1-65535>"
                routereigrp = True
                _routerEIGRP_AS = CInt(w(2))
                routerType = "eigrp"
                Form1.terminal(termID).promptsign = "(config-router)#"
            Case "no router rip"
                ' The no forms only clear the flag; networks, passive interfaces and the process
                ' or AS number stay stored.
                routerrip = False
            Case "no router ospf <1-65535>"
                routerOSPF = False
            Case "no router eigrp <1-65535>"
                routereigrp = False
            Case "access-list <1-99>|<1300-1999> permit|deny A.B.C.D", "access-list <1-99>|<1300-1999> permit|deny A.B.C.D A.B.C.D",
                 "access-list <1-99>|<1300-1999> permit|deny host A.B.C.D", "access-list <1-99>|<1300-1999> permit|deny any"
                If w(2) = "permit" Then priv = ipACLdenypermit.permit Else priv = ipACLdenypermit.deny
                If w(3) = "host" Then
                    AddACLEntry(True, CInt(w(1)), priv, w(4), "0.0.0.0", True, -1, "", "", "", -1, termID)
                ElseIf w(3) = "any" Then
                    AddACLEntry(True, CInt(w(1)), priv, "0.0.0.0", "255.255.255.255", False, -1, "", "", "", -1, termID)
                ElseIf w.Length = 5 Then
                    AddACLEntry(True, CInt(w(1)), priv, w(3), w(4), False, -1, "", "", "", -1, termID)
                Else
                    AddACLEntry(True, CInt(w(1)), priv, w(3), "0.0.0.0", False, -1, "", "", "", -1, termID)
                End If
            Case "access-list <100-199>|<2000-2699> permit|deny LINE"
                ' AddACLEntry builds standard lists only.
                If w(2) = "permit" Then priv = ipACLdenypermit.permit Else priv = ipACLdenypermit.deny
                AddACLEntry(False, CInt(w(1)), priv, "", "", False, -1, "", "", "", -1, termID)
            Case "no access-list <1-2699>"
                n = CInt(w(2))
                ' Numbers 1-99 and 1300-1999 are standard lists, the rest extended: 1500 deletes a
                ' standard list, 150 an extended one.
                DelACL(n < 100 Or (n > 1299 And n < 2000), n)
            Case "ip http server", "no ip http server"
                ' The whole command text is stored, so the value reads "ip http server" or "no ip
                ' http server"; servPWencrypt and shutdown store their command text the same way.
                httpserver = cmd
            Case "ip http port <0-65535>"
                httpport = CInt(w(3))
            Case "ip default-gateway A.B.C.D"
                defaultgateway = w(2)
            Case "no ip default-gateway"
                defaultgateway = Nothing
            Case "config-register WORD"
                ' Shown by show version and taken over at the next reload.
                _configregnew = w(1)
                ' Setting back the current value clears the pending change, so reload leaves
                ' configreg alone.
                _configregchanged = (w(1) <> configreg)

            ' (config-if)#
            Case "ip address A.B.C.D A.B.C.D"
                intf = CLIinterface()
                ' Late-bound assignment on whatever interface CLIinterface returned; the connected
                ' route is refreshed afterwards.
                intf.ip = w(2)
                intf.ipmask = w(3)
                CLIupdateRoutes()
            Case "no ip address"
                intf = CLIinterface()
                intf.ip = Nothing
                intf.ipmask = Nothing
                CLIupdateRoutes()
            Case "shutdown", "no shutdown"
                ' Stores "shutdown" or "no shutdown", the same text the constructor gives new
                ' ports.
                CLIinterface().shutdown = cmd
                CLIupdateRoutes()
            Case "description LINE"
                CLIinterface().description = w(1)
            Case "no description"
                CLIinterface().description = Nothing
            Case "bandwidth <1-10000000>"
                CLIinterface().bandwidth = CInt(w(1))
            Case "cdp enable", "no cdp enable"
                CLIinterface().cdpenable = (cmd = "cdp enable")
            Case "keepalive"
                CLIinterface().keepalive = True
            Case "keepalive <0-32767>"
                intf = CLIinterface()
                intf.keepalive = True
                intf.keepaliveperiod = CInt(w(1))
            Case "no keepalive"
                CLIinterface().keepalive = False
            Case "ip split-horizon", "no ip split-horizon"
                CLIinterface().ipSplitHorizon = (cmd = "ip split-horizon")
            Case "ip access-group <1-2699> in|out"
                ' Loopbacks do not get the cliIfPort list, so only FastEthernet and serial reach
                ' here; serial is taken whenever no FastEthernet index is set.
                If intFA > -1 Then
                    BindACL(CInt(w(2)), "fa", intFA, If(w(3) = "in", ipACLinout.in, ipACLinout.out))
                Else
                    BindACL(CInt(w(2)), "serial", intSER, If(w(3) = "in", ipACLinout.in, ipACLinout.out))
                End If
            Case "no ip access-group <1-2699> in|out"
                If intFA > -1 Then
                    ' The no form shifts every word by one, so the list number is w(3) and the
                    ' direction w(4).
                    UnBindACL(CInt(w(3)), "fa", intFA, If(w(4) = "in", ipACLinout.in, ipACLinout.out))
                Else
                    UnBindACL(CInt(w(3)), "serial", intSER, If(w(4) = "in", ipACLinout.in, ipACLinout.out))
                End If
            Case "speed 10|100|auto"
                Select Case w(1)
                    Case "10"
                        ' Me(intFA) is reached only with a FastEthernet selected, because speed
                        ' and duplex are offered only when intFA > -1; likewise clock rate and
                        ' encapsulation are offered only with intSER set.
                        Me(intFA).speed = FastEthernetInt.Speed_enum.ten
                    Case "100"
                        Me(intFA).speed = FastEthernetInt.Speed_enum.hundred
                    Case "auto"
                        Me(intFA).speed = FastEthernetInt.Speed_enum.auto
                End Select
            Case "duplex auto|full|half"
                ' Enum.Parse is case-sensitive and throws if the word is not a member name of
                ' Duplex_enum.
                Me(intFA).duplex = [Enum].Parse(GetType(FastEthernetInt.Duplex_enum), w(1))
            Case "clock rate <300-8000000>"
                ' clock rate has two words before the value, so it is w(2).
                serport(intSER).clockrate = CInt(w(2))
            Case "encapsulation hdlc|ppp|frame-relay"
                Select Case w(1)
                    Case "hdlc"
                        serport(intSER).encapsulation = SerialInt.Encaps_enum.HDLC
                    Case "ppp"
                        serport(intSER).encapsulation = SerialInt.Encaps_enum.PPP
                    Case "frame-relay"
                        serport(intSER).encapsulation = SerialInt.Encaps_enum.FrameRelay
                End Select

            ' (config-line)#
            Case "password WORD", "no password"
                ' Nothing stands for the no form; lineType sends the value to the console for
                ' "con" and to vty otherwise.
                If cmd = "password WORD" Then cmdArg = w(1) Else cmdArg = Nothing
                If lineType = "con" Then consolepassword = cmdArg Else vtypassword = cmdArg
                ' The session that sets the password is already logged in.
                If Not loginDone.Contains(Form1.terminal(termID)) Then loginDone.Add(Form1.terminal(termID))
            Case "login", "no login"
                If cmd = "login" Then cmdArg = "login" Else cmdArg = Nothing
                If lineType = "con" Then conlogin = cmdArg Else vtylogin = cmdArg
                If Not loginDone.Contains(Form1.terminal(termID)) Then loginDone.Add(Form1.terminal(termID))

            ' (config-router)#
            Case "network A.B.C.D"
                ' OSPF mode has no single-address network command, so only rip and eigrp reach
                ' here; RIP networks go through AddNetwork, EIGRP networks are appended unless
                ' already listed.
                If routerType = "rip" Then
                    AddNetwork(0, w(1))
                ElseIf Not _eigrpnetworks.Contains(w(1)) Then
                    _eigrpnetworks.Add(w(1))
                End If
            Case "no network A.B.C.D"
                ' Only RIP mode offers this command, so it always removes from the RIP networks.
                DelNetwork(0, w(2))
            Case "version 1|2"
                ripversion = CInt(w(1))
            Case "no version"
                ' 0 reads back as version 1 through the ripversion getter.
                ripversion = 0
            Case "timers basic <0-2147483647> <1-2147483647> <0-2147483647> <1-2147483647>"
                ' Words are timers, basic, update, invalid, holddown, flush, so the values start
                ' at w(2); the update value sets how many ticks upsecs waits between RIP updates.
                riptimer_update = CInt(w(2))
                riptimer_invalid = CInt(w(3))
                riptimer_holddown = CInt(w(4))
                riptimer_flush = CInt(w(5))
            Case "passive-interface FastEthernet 0/<1-2>", "passive-interface Serial 1/<0-3>", "passive-interface Loopback <0-2147483647>"
                ' The interface name is rebuilt without a space, "FastEthernet" & "0/1" giving
                ' "FastEthernet0/1" like the names the constructor sets; the no form shifts the
                ' words by one.
                AddPassiveInterface(w(1) & w(2), routerType)
            Case "no passive-interface FastEthernet 0/<1-2>", "no passive-interface Serial 1/<0-3>", "no passive-interface Loopback <0-2147483647>"
                DelPassiveInterface(w(2) & w(3), routerType)
            Case "network A.B.C.D A.B.C.D area <0-2147483647>"
                Dim netw As New ospfNetwork
                netw.network = w(1)
                netw.wildcard = w(2)
                ' Words are network, address, wildcard, area, number, so the area is w(4). Each
                ' command appends an entry; repeats are not filtered.
                netw.area = CInt(w(4))
                _ospfnetworks.Add(netw)
            Case "router-id A.B.C.D"
                OSPFrouterID = w(1)
                OSPFrouterIDconfigured = True
        End Select
    End Sub
    Public Sub HelpQ(ByVal command As String, ByVal PSign As String, ByVal termID As Integer)
        ' Lists what can follow the typed text, using the mode's command list.
        TermOutput(CLIcommands.Help(command, CLIcommandList(PSign)), termID, False)
    End Sub
#End Region
    ''' <summary>
    ''' show clock prints the clock with a random millisecond part from 0 to 998, zero-padded to
    ''' three digits, and a leading asterisk while the year is still 1993. clock set accepts only
    ''' the shape hh:mm:ss day month year with a three-letter month, such as "14:30:00 5 Mar 2007",
    ''' then parses it with DateTime.Parse; text that fits the pattern but fails to parse gives the
    ''' same invalid message.
    ''' </summary>
    Public Sub ClockCommand(ByVal termID As Integer, ByVal setclock As Boolean, Optional ByVal timedate As String = "")
        Dim r As New Random
        If setclock = False Then
            If Clock.Year = 1993 Then
                TermOutput(vbCrLf & "*" & Clock.ToLongTimeString & "." & r.Next(0, 999).ToString.PadLeft(3, "0") & " UTC " & Clock.DayOfWeek.ToString.Substring(0, 3) & " " & Form1.strMonths(Clock.Month - 1) & " " & Clock.Day & " " & Clock.Year, termID)
            Else
                TermOutput(vbCrLf & Clock.ToLongTimeString & "." & r.Next(0, 999).ToString.PadLeft(3, "0") & " UTC " & Clock.DayOfWeek.ToString.Substring(0, 3) & " " & Form1.strMonths(Clock.Month - 1) & " " & Clock.Day & " " & Clock.Year, termID)
            End If
        Else
            If Regex.IsMatch(timedate, "^\b\d{1,2}\b:\b\d{1,2}\b:\b\d{1,2}\b \b\d{1,2}\b \b\w{3}\b \b\d{1,4}\b$") Then
                Try
                    Clock = DateTime.Parse(timedate)
                    ' Here the milliseconds are not padded, so 7 prints as ".7".
                    TermOutput(vbCrLf & "% Clock set to " & Clock.ToLongTimeString & "." & r.Next(0, 999).ToString & " UTC " & Clock.DayOfWeek.ToString.Substring(0, 3) & " " & Form1.strMonths(Clock.Month - 1) & " " & Clock.Day & " " & Clock.Year, termID)
                Catch ex As Exception
                    TermOutput(vbCrLf & "% Invalid date or time.", termID)
                End Try
            Else
                TermOutput(vbCrLf & "% Invalid date or time.", termID)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prints fixed help text; termID arrives as a String and is converted to the Integer
    ''' TermOutput expects.
    ''' </summary>
    Public Sub showHelp(ByVal termID As String) ' Show help in the terminal
        Dim strHelpblock As String
        strHelpblock = vbCrLf & "Help may be requested at any point in a command by entering" & vbCrLf & "a question mark '?'.  If nothing matches, the help list will" & vbCrLf & "be empty and you must backup until entering a '?' shows the" & vbCrLf & "available options." & vbCrLf & "Two styles of help are provided:" & vbCrLf & "1. Full help is available when you are ready to enter a" & vbCrLf & "   command argument (e.g. 'show ?') and describes each possible" & vbCrLf & "   argument." & vbCrLf & "2. Partial help is provided when an abbreviated argument is entered" & vbCrLf & "   and you want to know what arguments match the input" & vbCrLf & "   (e.g. 'show pr?'.)" & vbCrLf
        TermOutput(vbCrLf & strHelpblock, termID)
    End Sub

End Class
