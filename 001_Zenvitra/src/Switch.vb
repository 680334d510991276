' Models one simulated switch with 12 FastEthernet ports, 64 VLAN and spanning-tree slots, 15 VSI
' slots and data tables for CDP, ARP, MAC and vlan.dat entries, and keeps the map and terminal
' forms of Form1 in step with it. The constructor builds the default state: VLAN 1 in slot 0 with
' its STP instance, the five default vlan.dat VLANs and a startup config. It sets booted only
' after all of that. Time moves through the upsecs setter, which a caller sets once per simulated
' second; it ages the tables, drives the DTP, VTP and CDP advertisement counters and builds the
' uptime text. CheckConnections derives each port's status and connected flag from the map's
' connection rows, and ShowSpanningTree prints the running STP instances to a terminal.
Partial Public Class Switch
	''' <summary>
	''' Fifteen slots, 0 to 14. The constructor fills only 0 to 11, as FastEthernet0/1 to 0/12, so
	''' slot n is port n+1 and the other slots stay Nothing.
	''' </summary>
	Private _ports(14) As SwitchPort
	''' <summary>
	''' 64 VLAN slots indexed by slot, not by VLAN number. Slot 0 holds VLAN 1, and every other slot
	''' starts with VLAN number 0 and inactive.
	''' </summary>
	Private _vlans(63) As Vlan
    ''' <summary>
    ''' One STP object per slot. A vlanID of -1 marks a slot as free, and VlanSTP looks an instance
    ''' up by VLAN number, not by slot.
    ''' </summary>
    Public _stps(63) As STP
    ''' <summary>
    ''' Fifteen VSI slots: slot 0 starts as VSI 1 and the others start as 0.
    ''' </summary>
    Private _vsi(14) As VSI
	Private _activeVSI As Integer
	Private _nativeVlan As Integer
    Private _id As Integer
	Private _hostname As String
	Private _desc As String
    Private _powerOn As Boolean
    Private _platform As String
    Private _baseMac As String
    Friend WithEvents _trafficTimer As New Timer
    Private _frameBucket As New Form1.FrameBucketCollection
    Private _processingFrame As Boolean
    Private _framesReceived As Long
	Private _telnetLines(14) As TelnetLine			 ' Telnet lines dimensioned to the number of ports

	'Uptime
    Private _upTime As String
	''' <summary>
	''' Uptime counters kept by the upsecs setter: seconds roll over at 60, minutes at 60 and hours
	''' at 24.
	''' </summary>
	Private _upSecs As Integer
	Private _upMins As Integer
	Private _upHours As Integer
	Private _upDays As Integer

    'Config
    Private _Clock As DateTime
    Private _ConfigDate As DateTime
    ''' <summary>
    ''' False while the constructor builds the defaults. The upsecs setter does nothing and
    ''' vtprevisionnr sends no adrequest until this is True.
    ''' </summary>
    Private _booted As Boolean
    Private _LastConsoleInput As DateTime
    Private _password As String
    Private _secret As String
    Private _vtylogin As String
    Private _conlogin As String
    Private _vtyPassword As String
    Private _consPassword As String
    Private _srvPWencrypt As String
    Private _defaultGW, _defaultGWmac As String

    'CDP
    Private _dtCDP As dsTables.dtCDPDataTable
    Private _dtCDProw As dsTables.dtCDPRow

    'ARP
    Private _dtARP As dsTables.dtArpDataTable
    Private _dtARProw As dsTables.dtArpRow

    'MAC table
    Private _dtMAC As dsTables.dtMACDataTable
    Private _dtMACrow As dsTables.dtMACRow
    'vlan.dat
    Private _dtVLANS As dsTables.dtVLANSDataTable
    Private _dtVLANSrow As dsTables.dtVLANSRow
    Private vlandatentryexists As Boolean = False
    'for vlan config (delayed config)
    Private _dtVLANConfig As dsTables.dtVLANSDataTable
    Private _dtVLANConfigRow As dsTables.dtVLANSRow

    Private _vlan_datExists As Boolean
    Private _VLANDATDate As DateTime
    Private xRow As MapFile.ConnectionsRow

    Private _cdptable As DataSet
    Private _cdprun As Boolean
    Private _cdptimer As Integer
    Private _cdpholdtime As Integer
    Private _cdppacketinput, _cdppacketoutput As Integer
	''' <summary>
	''' Counts seconds since the last CDP advertisement; upsecs sends a new one once this passes
	''' cdptimer.
	''' </summary>
	Private _cdpSubTimer As Integer
    Private _cdpDebugPackets As Boolean
	Private cdpentryexists As Boolean = False
    Private _arpDebugPackets As Boolean
	Private _versiontxt As String
    Private _httpserver As String
    Private _httpport As Integer

    'DTP
    Private _DTPsubTimer As Integer

    'VTP
    Private _VTPsubTimer As Integer
    Private _vtpdomain As String
    Private _vtpmode As String
    Private _vtppassword As String
    Private _vtpversion As Integer
    Private _revnr As Integer
    Private _vtplastupdateid As String
    Private _vtplastupdatetime As String
    Private _vlandat_vtpdomain As String
    Private _vlandat_vtpmode As String
    Private _vlandat_vtppassword As String
    Private _vlandat_vtpversion As Integer

    'startupconfig
    Private _startupconfig As swStartupConfig
    Friend WithEvents ReloadTimer As New Timer
    Private ReloadPSign As String
    Private ReloadTermID As Integer

    'pinging
    Friend WithEvents _icmpTimer As New Timer
    Dim receivedIcmpReply As FramePacket
    Private _SentICMPecho As FramePacket
    Private _nrOfEchos As Integer = 5
    Private _nrOfcEchosRCV As Integer
    Private PingingTermID As Integer
    Private _EchoTime As New Collection

	Private intFA As Integer = -1
	Private intVSI As Integer = -1
	Private intVLAN As Integer = -1
    Private cmdArg As String
    Private cmdArg2 As String
    Private cmdArg3 As String

    ''' <summary>
    ''' Gives each port its own MAC. It keeps the first 13 characters of the base MAC and appends
    ''' one hex digit for the 1-based port number: index 0 gives "1", index 8 gives "9", index 9
    ''' gives "A" and index 14 gives "F".
    ''' </summary>
    Public Function newMAC(ByVal port As Integer) As String
        port += 1
        Dim strNumber As String = Nothing
        If port = 10 Then
            strNumber = "A"
        ElseIf port = 11 Then
            strNumber = "B"
        ElseIf port = 12 Then
            strNumber = "C"
        ElseIf port = 13 Then
            strNumber = "D"
        ElseIf port = 14 Then
            strNumber = "E"
        ElseIf port = 15 Then
            strNumber = "F"
        Else
            ' Port numbers 1 to 9 become their single digit through VB's implicit
            ' Integer-to-String conversion.
            strNumber = port
        End If
        Return _baseMac.Substring(0, 13) & strNumber
    End Function

	Public Sub New(ByVal ID As Integer, ByVal hostname As String, ByVal power As Boolean, ByVal mac As String)
		Dim n As Integer
		' booted stays False until the end of the constructor, so nothing time-driven acts on the
		' switch while its defaults are incomplete.
		_booted = False
		Me.ID = ID
		Me.basemac = mac
		Me.hostname = hostname
		Me.poweron = power
		Me.platform = "WS-C2950-12"			 ' default nr of ports on a 2950
		For n = 0 To 11							' 12 FastEthernet ports on a 2950
			' Port index n is named FastEthernet0/(n+1) and takes its MAC from newMAC(n).
			_ports(n) = New SwitchPort(n, "FastEthernet0/" & n + 1, 0, 1, "default", newMAC(n), Me.ID)
		Next

        'Dtables
        _dtCDP = New dsTables.dtCDPDataTable
        _dtARP = New dsTables.dtArpDataTable
        _dtMAC = New dsTables.dtMACDataTable
        _dtVLANS = New dsTables.dtVLANSDataTable
        _dtVLANConfig = New dsTables.dtVLANSDataTable
        ' Slots as in swStartupConfig: slot 0 is VLAN 1 and interface Vlan1, the others are free.
        _vlans(0) = New Vlan(Me.ID, 1, "default", "active")
        For n = 1 To 63
            _vlans(n) = New Vlan(Me.ID, 0, "", "inactive")
        Next
        _vsi(0) = New VSI(1, True, 0, 0, Me.ID)
        For n = 1 To 14
            _vsi(n) = New VSI(0, True, 0, 0, Me.ID)
        Next
        ' vlanID -1 marks a free STP slot; VLAN 1's instance takes slot 0.
        For n = 0 To 63
            _stps(n) = New STP(Me.ID, -1)
        Next
        ' This must follow the loop above; before it, the STP slots would still be Nothing and no
        ' free slot could be found.
        StartSTPInstance(1)
        ' Default vlan.dat, as delVLAN_DAT rebuilds it.
        CreateVlan(-1, 1, "default", "active", 0, False)
        CreateVlan(-1, 1002, "fddi-default", "act/unsup", 0, False)
        CreateVlan(-1, 1003, "token-ring-default", "act/unsup", 0, False)
        CreateVlan(-1, 1004, "fddinet-default", "act/unsup", 0, False)
        CreateVlan(-1, 1005, "trnet-default", "act/unsup", 0, False)
        VLAN_apply(, "defaultAtStartup")

        _startupconfig = New swStartupConfig(Me.ID)			 'startup config on switch, so it is loaded
        ' Set last, so the upsecs setter starts counting only once every table, slot and the
        ' startup config exist.
        _booted = True
	End Sub

	''' <summary>
	''' Creates no ports, VLANs, tables or STP instances; every array slot stays Nothing.
	''' </summary>
	Public Sub New()

	End Sub
#Region "Properties"
    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property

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

    Public Property hostname() As String
        Get
            Return _hostname
        End Get
        Set(ByVal value As String)
            _hostname = value
			Dim n As Integer
            ' Renames the map icon, using the first of the 32 map entries with Type 1 and this
            ' switch's ID, then repaints the map.
            For n = 0 To 31
                If Form1.devinmap(n).Type = 1 And Form1.devinmap(n).VnetdevID = Me.ID Then
                    Form1.devinmap(n).Name = value
                    Form1.pbMap.Invalidate()

                    Exit For
                End If
            Next

            Dim termID As Integer

            ' Retitles every open, undisposed terminal among the 10 that is attached to this
            ' switch.
            For termID = 0 To 9
                If Not Form1.terminal(termID) Is Nothing AndAlso Not Form1.terminal(termID).IsDisposed Then


                    If Form1.terminal(termID).devicetype = Zenvitra.Terminal.DevType_enum.Switch And Form1.terminal(termID).deviceID = Me.ID Then

                        Form1.terminal(termID).LabelTitle.Text = value & " - Terminal session"
                        Form1.terminal(termID).Text = value & " - Terminal session"

                    End If


                End If

            Next termID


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
        Set(ByVal value As String)
            _upTime = value
        End Set
    End Property

    ''' <summary>
    ''' Runs when map connections change and when a port is shut or opened: each port's status
    ''' follows the connection rows, then its connected flag.
    ''' </summary>
    Sub CheckConnections()
        ' Map connection rows name devices by map icon ID and ports by short names, so port index
        ' n is matched as "Fa0/(n+1)".
        Dim mapiconID As Integer = Form1.getIconinMapID(Me.ID, Zenvitra.Resrc.ResrcType.Switch)
        Dim n As Integer
        Dim xRow As DataRow
        Dim yRow As DataRow
        Dim connected As Boolean
        ' Only ports 0 to 11 are checked, which matches the 12 ports the constructor creates.
        For n = 0 To 11
            connected = False

            'check ifdown ports first
            If Me.port(n).line = SwitchPort.LineUD_enum.up Then
                For Each xRow In Form1.connDS.Connections
                    ' A row matches when this switch is side a with this port. If this switch is
                    ' not side a, the row matches when it is side b with this port.
                    If xRow("iconIDa") = mapiconID Then
                        If xRow("porta") = "Fa0/" & (n + 1).ToString Then
                            If xRow("Status") = "up" Then
                                connected = True
                            End If

                        End If
                    ElseIf xRow("iconIDb") = mapiconID Then
                        If xRow("portb") = "Fa0/" & (n + 1).ToString Then
                            If xRow("Status") = "up" Then
                                connected = True
                            End If
                        End If
                    End If
                Next
                If Not connected Then
					If Me.port(n).shutdown = "shutdown" Then
						Me.port(n).status = Zenvitra.SwitchPort.Status_enum.disabled_d
					Else
						Me.port(n).status = Zenvitra.SwitchPort.Status_enum.notconnect
					End If
                End If
                'then check disabled ports
            ElseIf Me.port(n).line = SwitchPort.LineUD_enum.down Then
                For Each yRow In Form1.connDS.Connections
                    If yRow("iconIDa") = mapiconID Then
                        If yRow("porta") = "Fa0/" & (n + 1).ToString Then
                            If yRow("Status") = "up" Then
                                connected = True
                            End If

                        End If
                    ElseIf yRow("iconIDb") = mapiconID Then
                        If yRow("portb") = "Fa0/" & (n + 1).ToString Then
                            If yRow("Status") = "up" Then
                                connected = True
                            End If
                        End If

                    End If
                Next
				If connected Then
					If Me.port(n).shutdown = "shutdown" Then
						Me.port(n).status = Zenvitra.SwitchPort.Status_enum.disabled_d
					Else
						Me.port(n).status = Zenvitra.SwitchPort.Status_enum.notconnect
					End If
				End If
            End If
            ' After its status, the port is connected while any map connection uses it; this
            ' brings its line up or down.
            Me.port(n).connected = Form1.connDS.Connections.Select("(iconIDa = '" & mapiconID & "' AND porta = 'Fa0/" & (n + 1) & "') OR (iconIDb = '" & mapiconID & "' AND portb = 'Fa0/" & (n + 1) & "')").Length > 0
        Next
    End Sub

    ''' <summary>
    ''' The spanning-tree instance of a VLAN; a VLAN without one gets it from StartSTPInstance.
    ''' </summary>
    Public Function VlanSTP(ByVal vlan As Integer) As STP
        ' Example: for VLAN 10 with no instance, StartSTPInstance runs first, and Find then
        ' returns the slot whose vlanID is 10.
        If Array.FindIndex(_stps, Function(s) s.vlanID = vlan) = -1 Then StartSTPInstance(vlan)
        Return Array.Find(_stps, Function(s) s.vlanID = vlan)
    End Function


    Public Property upsecs() As Long
        Get
            Return _upSecs
        End Get
        Set(ByVal value As Long)
            ' Until booted is True nothing happens, not even storing the value. The caller passes
            ' the new second count, because the setter does not add one to _upSecs itself.
            If booted = False Then Exit Property
            ' Determines the uptime of the device
			Clock = Clock.AddSeconds(1)
            ' Each set counts as one second. Assigning DTPsubTimer also makes its setter send a
            ' DTP ad on every tick and a forced one at 30.
            DTPsubTimer = DTPsubTimer + 1				'execute SendDTPads every 30 seconds
            If vtpmode = "Server" Then
                VTPsubTimer = VTPsubTimer + 1			'execute SendVTPads every 5 minutes when in server mode
            End If

			'count up MAC table age
            Dim dtmacrow As dsTables.dtMACRow
            If _dtMAC.Rows.Count > 0 Then
                ' MAC entries age by one per second and are deleted once Age reaches 300, the
                ' Aging Time that ShowSpanningTree prints. AcceptChanges then drops the deleted
                ' rows from the table.
                For Each dtmacrow In _dtMAC
                    dtmacrow("Age") += 1
                    If dtmacrow("Age") > 299 Then
                        dtmacrow.Delete()
                    End If
                Next
                _dtMAC.AcceptChanges()
            End If
            Dim dtcdprow As dsTables.dtCDPRow
            ' count down cdp holdtimer
            If _dtCDP.Rows.Count > 0 Then
                ' CDP holdtime counts down once per second, and an entry goes when it drops below
                ' 1: a holdtime of 180 lasts exactly 180 ticks.
                For Each dtcdprow In _dtCDP
                    dtcdprow("Holdtime") -= 1
                    If dtcdprow("Holdtime") < 1 Then
                        dtcdprow.Delete()
                    End If
                Next
                _dtCDP.AcceptChanges()
            End If

			If cdprun = True Then
				_cdpSubTimer += 1
				' The ad is sent once the counter passes cdptimer, so with cdptimer 60 it goes on
				' the 61st tick. Assigning Nothing resets the Integer counter to 0.
				If _cdpSubTimer > cdptimer Then
					SendCDPads()
					_cdpSubTimer = Nothing
				End If
			End If

			' The second count is stored only after the per-second work, and reaching 60 rolls it
			' into a minute.
			_upSecs = value
            If _upSecs = 60 Then				   ' 60 Increment 1 minute
                _upMins += 1
                _upSecs = 0

                Dim dtarprow As dsTables.dtArpRow
                Try
                    ' Once per minute, ARP ages grow by one up to 240. The second pass deletes
                    ' entries aged 240 to 259, so an entry aged 239 is removed in the same minute
                    ' it reaches 240.
                    For Each dtarprow In _dtARP
                        If dtarprow("Age") < 240 Then
                            dtarprow("Age") += 1
                        End If
                    Next
                    For Each dtarprow In _dtARP
                        If dtarprow("Age") >= 240 And dtarprow("Age") < 260 Then
                            dtarprow.Delete()
                        End If
                    Next
                    _dtARP.AcceptChanges()
                Catch ex As Exception
                    MsgBox("something went wrong with ARP on switch" & hostname)
                End Try

                If _upMins = 60 Then			   ' 60 Increment 1 hour
                    _upHours += 1
                    _upMins = 0
                    If _upHours = 24 Then		   ' 24 Increment 1 day
                        _upDays += 1
                        _upHours = 0
                    End If
                End If
            ElseIf _upSecs = -1 Then
                _upSecs = 0
                _upMins = 0
                _upDays = 0
                _upHours = 0
                _upDays = 0
            End If
            ' The text shows the two largest units that are non-zero. For example, 2 days 5 hours
            ' gives "2 days, 5 hours", and 0 days 0 hours 3 minutes 9 seconds gives "3 minutes, 9
            ' seconds".
            If _upDays > 0 Then						   'adds the right uptime to the text string
                uptime = CStr(_upDays) & " days, " & _upHours & " hours"
            ElseIf _upHours > 0 Then
                uptime = CStr(_upHours) & " hours, " & _upMins & " minutes"
            ElseIf _upMins > 0 Then
                uptime = CStr(_upMins) & " minutes, " & _upSecs & " seconds"
            Else
                uptime = CStr(_upSecs) & " seconds"
            End If
        End Set
    End Property

    Public Property FrameBucket() As Form1.FrameBucketCollection
        Get
            Return _frameBucket
        End Get
        Set(ByVal Value As Form1.FrameBucketCollection)
            _frameBucket = Value
        End Set
    End Property
    Public Property secret() As String
        Get
            Return _secret
        End Get
        Set(ByVal Value As String)
            _secret = Value
        End Set
    End Property

    Public Property password() As String
        Get
            Return _password
        End Get
        Set(ByVal Value As String)
            _password = Value
        End Set
    End Property

    Public Property servPWencrypt() As String
        Get
            Return _srvPWencrypt
        End Get
        Set(ByVal Value As String)
            _srvPWencrypt = Value
        End Set
    End Property

    Public Property vtypassword() As String
        Get
            Return _vtyPassword
        End Get
        Set(ByVal Value As String)
            _vtyPassword = Value
        End Set
    End Property

    Public Property vtylogin() As String
        Get
            Return _vtylogin
        End Get
        Set(ByVal Value As String)
            _vtylogin = Value
        End Set
    End Property

    Public Property consolepassword() As String
        Get
            Return _consPassword
        End Get
        Set(ByVal Value As String)
            _consPassword = Value
        End Set
    End Property

    Public Property conlogin() As String
        Get
            Return _conlogin
        End Get
        Set(ByVal Value As String)
            _conlogin = Value
        End Set
    End Property

    Public Property description() As String
        Get
            Return _desc
        End Get
        Set(ByVal Value As String)
            _desc = Value
        End Set
    End Property

    Public Property defaultgateway() As String
        Get
            Return _defaultGW
        End Get
        Set(ByVal Value As String)
            _defaultGW = Value
        End Set
    End Property

    Public Property defaultgatewayMac() As String
        Get
            Return _defaultGWmac
        End Get
        Set(ByVal Value As String)
            _defaultGWmac = Value
        End Set
    End Property
    Public Property httpserver() As String
        Get
            Return _httpserver
        End Get
        Set(ByVal Value As String)
            _httpserver = Value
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

    ''' <summary>
    ''' Default property, so sw(n) returns port index n (0-based, FastEthernet0/n+1); after the
    ''' standard constructor, indexes 12 to 14 hold Nothing.
    ''' </summary>
    Default Public Property port(ByVal portID As Integer) As SwitchPort
        Get
            Return _ports(portID)
        End Get
        Set(ByVal value As SwitchPort)
            _ports(portID) = value
        End Set
    End Property

    Public Property vsi(ByVal ID As Integer) As VSI
        Get
            Return _vsi(ID)
        End Get
        Set(ByVal value As VSI)
            _vsi(ID) = value
        End Set
    End Property

    Public Property activeVSI() As Integer
        Get
            Return _activeVSI
        End Get
        Set(ByVal value As Integer)
            _activeVSI = value
        End Set
    End Property

    Public Property nativeVlan() As Integer
        Get
            Return _nativeVlan
        End Get
        Set(ByVal value As Integer)
            _nativeVlan = value
        End Set
    End Property

    ''' <summary>
    ''' Indexed by slot 0 to 63, not by VLAN number; VLAN 1 is slot 0.
    ''' </summary>
    Public Property vlan(ByVal vlanID As Integer) As Vlan
        Get
            Return _vlans(vlanID)
        End Get
        Set(ByVal value As Vlan)
            _vlans(vlanID) = value
        End Set
    End Property
    Public Property vlan_datExists() As Boolean
        Get
            Return _vlan_datExists
        End Get
        Set(ByVal Value As Boolean)
            ' Setting the flag, True or False, also records the simulated Clock as the vlan.dat
            ' date.
            _vlan_datExists = Value
            Try
                _VLANDATDate = Clock
            Catch ex As Exception
            Finally

            End Try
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
        Set(ByVal value As Integer)
            _cdptimer = value
        End Set
    End Property

    Public Property cdpholdtime() As Integer
        Get
            Return _cdpholdtime
        End Get
        Set(ByVal value As Integer)
            _cdpholdtime = value
        End Set
    End Property
	Public Property cdppacketsoutput() As Integer
		Get
			Return _cdppacketoutput
		End Get
		Set(ByVal value As Integer)
			_cdppacketoutput = value
		End Set
	End Property
	Public Property cdppacketsinput() As Integer
		Get
			Return _cdppacketinput
		End Get
		Set(ByVal value As Integer)
			_cdppacketinput = value
		End Set
	End Property
	Public Property cdpdebugpackets() As Boolean
        Get
            Return _cdpDebugPackets
        End Get
        Set(ByVal value As Boolean)
            _cdpDebugPackets = value
        End Set
    End Property
    Public Property DTPsubTimer() As Integer
        Get
            Return _DTPsubTimer
        End Get
        Set(ByVal Value As Integer)
            _DTPsubTimer = Value
            ' Every assignment sends non-forced DTP ads, so upsecs triggers one per second. At 30,
            ' a forced round follows and the count restarts.
            SendDTPads(False)			  'forcesending to false
            If _DTPsubTimer = 30 Then
                SendDTPads(True)
                _DTPsubTimer = 0
            End If
        End Set
    End Property
    Public Property VTPsubTimer() As Integer
        Get
            Return _VTPsubTimer
        End Get
        Set(ByVal Value As Integer)
            _VTPsubTimer = Value
            ' At 300 the counter restarts and a VTP summary is sent. That happens every 300 ticks
            ' while upsecs advances the counter in Server mode.
            If _VTPsubTimer = 300 Then
                _VTPsubTimer = 0
                SendVTPads("summary", 0) 'timehacked
            End If
        End Set
    End Property
    Public Property vtpdomain() As String
        Get
            Return _vtpdomain
        End Get
        Set(ByVal Value As String)
            _vtpdomain = Value
        End Set
    End Property

	Public Property vtpmode() As String
		Get
			' An unset or empty mode reads as "Server", because VB compares a String with Nothing
			' as with an empty string. upsecs therefore runs the VTP count by default.
			If _vtpmode = Nothing Then
				Return "Server"
			Else
				Return _vtpmode
			End If
		End Get
		Set(ByVal Value As String)
			_vtpmode = Value
		End Set
	End Property

    Public Property vtppassword() As String
        Get
            Return _vtppassword
        End Get
        Set(ByVal Value As String)
            _vtppassword = Value
        End Set
    End Property

    Public Property vtpversion() As Integer
        Get
            Return _vtpversion
        End Get
        Set(ByVal value As Integer)
            _vtpversion = value
        End Set
    End Property

	Public Property vtprevisionnr() As Integer
		Get
			Return _revnr
		End Get
		Set(ByVal value As Integer)
			_revnr = value
			' Transparent mode forces revision 0 and sends nothing. In other modes, 0 asks
			' neighbours through an adrequest (only once booted), any other number sends a
			' summary, and both restart the 300-tick VTP count.
			If vtpmode = "Transparent" Then
				_revnr = 0
			Else
				If value = 0 Then		 'if revision = 0 request other version nr by adrequest advertisment, if running
					If booted = True Then
						SendVTPads("adrequest", 0)
					End If
				Else		   'when revision nr is known summary is sent
					SendVTPads("summary", 0)
				End If
				_VTPsubTimer = 0		   'reset timer
			End If
		End Set
	End Property

    Public ReadOnly Property vtpLocUpdateID() As String
        Get
            If activeVSI > -1 Then
                If vsi(activeVSI).ip <> Nothing Then
                    Return vsi(activeVSI).ip
                Else : Return "0.0.0.0"
                End If
            Else
                Return "0.0.0.0"
            End If
        End Get
    End Property

    Public Property vtpLastUpdaterID() As String
        Get
            Return _vtplastupdateid
        End Get
        Set(ByVal value As String)
            _vtplastupdateid = value
        End Set
    End Property
    Public Property vtpLastUpdateTime() As String
        Get
            ' An unset update time reads as an all-zero timestamp string.
            If _vtplastupdatetime <> Nothing Then
                Return _vtplastupdatetime
            Else
                Return "0-0-0 0:0:0"
            End If
        End Get
        Set(ByVal value As String)
            _vtplastupdatetime = value
        End Set
    End Property
    Public Property vlandat_vtpdomain() As String
        Get
            Return _vlandat_vtpdomain
        End Get
        Set(ByVal Value As String)
            _vlandat_vtpdomain = Value
        End Set
    End Property

	Public Property vlandat_vtpmode() As String
		Get
			' Same default as vtpmode: an unset or empty value reads as "Server".
			If _vlandat_vtpmode = Nothing Then
				Return "Server"
			Else
				Return _vlandat_vtpmode
			End If
		End Get
		Set(ByVal Value As String)
			_vlandat_vtpmode = Value
		End Set
	End Property

    Public Property vlandat_vtppassword() As String
        Get
            Return _vlandat_vtppassword
        End Get
        Set(ByVal Value As String)
            _vlandat_vtppassword = Value
        End Set
    End Property

    Public Property vlandat_vtpversion() As Integer
        Get
            Return _vlandat_vtpversion
        End Get
        Set(ByVal value As Integer)
            _vlandat_vtpversion = value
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

    Public Property StartupConfig() As swStartupConfig
        Get
            Return _startupconfig
        End Get
        Set(ByVal value As swStartupConfig)
            _startupconfig = value
        End Set
    End Property
#End Region

    Public Sub reload()
        ' Runs EraseRun before the startup config is copied in. The traffic timer then runs at 40
        ' ms, and booted lets the upsecs setter count again.
        EraseRun()
        CopyStartRun()
        _trafficTimer.Enabled = True
        _trafficTimer.Interval = 40
        _booted = True
    End Sub

    Sub ShowSpanningTree(ByVal termID As Integer, Optional ByVal vlanID As Integer = -1, Optional ByVal keyword As String = "")
        Dim port, vlansActive As Integer
        Dim portActive As Boolean = False
        Dim outstring, portrole As String


        ' Checks whether any of the 12 ports has its line up. If none does, the message is
        ' printed, and the listing below still runs for any instances that are running.
        For port = 0 To 11
            If Me.port(port).line = SwitchPort.LineUD_enum.up Then
                portActive = True
                Exit For
            End If
        Next port

        If portActive = False Then
            TermOutput(vbCrLf & "No spanning tree instance exists.", termID, False)
        End If

        outstring = ""

        ' Walks all 64 STP slots and skips every instance that is not Running, including the free
        ' -1 slots.
        For Each mySTP As STP In Me._stps
            If Not mySTP.Running Then

            ElseIf keyword = "root" Then
                outstring += "                                        Root Hello Max Fwd" & vbCrLf
                outstring += "Vlan                   Root ID          Cost  Time Age Dly  Root Port" & vbCrLf
                outstring += "---------------- -------------------- ------ ----- --- ---  ----------------" & vbCrLf
                ' VLAN numbers are zero-padded to four digits and the label is padded to 17
                ' columns: VLAN 10 becomes "VLAN0010" followed by nine spaces.
                outstring += "VLAN" & mySTP.vlanID.ToString.PadLeft(4, "0"c).PadRight(13, " "c)
                outstring += mySTP.rootIDPriority.ToString.PadLeft(5, " "c).PadRight(6, " "c) & mySTP.rootAddress.ToString & " "
                outstring += mySTP.rootCost.ToString.PadLeft(6, " "c)
                ' Hello time, max age and forward delay are printed as the fixed values 2, 20 and
                ' 15. rootPort is a 0-based index, so 4 prints FastEthernet0/5.
                outstring += "     2  20  15  FastEthernet0/" & CInt(mySTP.rootPort + 1) & vbCrLf
            Else
                outstring += "VLAN" & mySTP.vlanID.ToString.PadLeft(4, "0"c) & vbCrLf
                outstring += "  Spanning tree enabled protocol ieee" & vbCrLf

                outstring += "  Root ID    Priority    " & mySTP.rootIDPriority & vbCrLf
                outstring += "             Address     " & mySTP.rootAddress & vbCrLf
                ' The root bridge has no root cost or root port to show.
                If mySTP.iAmRoot Then
                    outstring += "             This bridge is the root" & vbCrLf
                Else
                    outstring += "             Cost        " & mySTP.rootCost & vbCrLf
                    outstring += "             Port        " & mySTP.rootPort + 1 & " (FastEthernet0/" & mySTP.rootPort + 1 & ")" & vbCrLf
                End If
                outstring += "             Hello Time  2 sec  Max Age 20 sec  Forward Delay 15 sec" & vbCrLf & vbCrLf
                ' Prints bridgeIDPriority twice, once as the full value and once as the priority,
                ' followed by the VLAN number as sys-id-ext.
                outstring += "  Bridge ID  Priority    " & mySTP.bridgeIDPriority & _
                  "  (priority " & mySTP.bridgeIDPriority & "  sys-id-ext " & mySTP.vlanID & ")" & vbCrLf
                outstring += "             Address     " & mySTP.bridgeAddress & vbCrLf
                outstring += "             Hello Time  2 sec  Max Age 20 sec  Forward Delay 15 sec" & vbCrLf
                outstring += "             Aging Time  300" & vbCrLf & vbCrLf

                outstring += "Interface        Role Sts Cost      Prio.Nbr Type" & vbCrLf
                outstring += "---------------- ---- --- --------- -------- --------------------------------" & vbCrLf

                portrole = Nothing
                For Each p As STP.stpPort In mySTP.stpPorts
                    ' Only ports that are members of this instance get a row.
                    If p.InstanceMember Then
                        outstring += ("Fa0/" & p.ID + 1).ToString.PadRight(17, " "c)
                        ' A port flagged as designated shows Desg even if it is also the root
                        ' port. Otherwise the root port shows Root, and any other port has a blank
                        ' role.
                        If mySTP.designated_port(p.ID) = True Then
                            portrole = "Desg"
                        ElseIf p.ID = mySTP.rootPort Then
                            portrole = "Root"
                        Else
                            portrole = ""
                        End If

                        outstring += (portrole & "").ToString.PadRight(5, " "c)
                        ' State names are shortened to three-letter codes, so forwarding becomes
                        ' FWD and blocking becomes BLK. The Prio.Nbr column is always 128 followed
                        ' by the 1-based port number.
                        outstring += p.Status.ToString.Replace("forwarding", "FWD").Replace("blocking", "BLK").Replace("learning", "LRN").Replace("listening", "LIS").Replace("disabled", "DIS").PadRight(4, " "c)
                        outstring += p.Cost.ToString.PadRight(10, " "c)
                        outstring += ("128." & p.ID + 1).ToString.PadRight(9, " "c) & "P2p" & vbCrLf

                    End If
                Next


            End If
        Next mySTP
        ' The whole listing goes out in one TermOutput call, after a leading line break.
        TermOutput(vbCrLf & outstring, termID, True)
    End Sub

End Class
