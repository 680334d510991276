''' <summary>
''' swStartupConfig holds one switch's startup configuration: global settings such as hostname,
''' passwords, CDP and HTTP values, VTP settings and default gateway, plus fixed arrays of 15 port
''' configs, 64 VLAN slots and 15 VSI slots that the constructor fills with defaults. The vlan
''' (default), vsi and port properties index those arrays directly, so an index outside 0 to 14 for
''' ports and VSIs or 0 to 63 for VLANs raises IndexOutOfRangeException. SwitchPortConfig is the
''' nested per-port record, and SwitchPort's constructor takes the same leading arguments.
''' </summary>
Public Class swStartupConfig
    Private _switchID As Integer
    Private _exists As Boolean
    Private _baseMac As String
    Private _hostname As String
    Private _password As String
    Private _secret As String
    Private _vtylogin As String
    Private _conlogin As String
    Private _vtyPassword As String
    Private _consPassword As String
    Private _srvPWencrypt As String
    Private _desc As String
    Private _defaultGW As String
    Private _cdprun As Boolean
    Private _cdptimer As Integer
    Private _cdpholdtime As Integer
    Private _cdpSubTimer As Integer
    Private _httpserver As String
    Private _httpport As Integer
    ''' <summary>
    ''' VB array bounds are inclusive, so (14) gives 15 slots, indexes 0 to 14.
    ''' </summary>
    Private _ports(14) As swStartupConfig.SwitchPortConfig
    ''' <summary>
    ''' 64 slots, indexes 0 to 63; the slot number is not the VLAN ID, since VLAN 1 is stored in
    ''' slot 0.
    ''' </summary>
    Private _vlans(63) As Vlan
    Private _vsi(14) As VSI
    ''' <summary>
    ''' Stays 0, the first VSI slot, until assigned.
    ''' </summary>
    Private _activeVSI As Integer
    Private _nativeVlan As Integer
    Private _vtpdomain As String
    Private _vtpmode As String
    Private _vtppassword As String
    
    Sub New(ByVal switchID As Integer)
        Dim i As Integer
        _switchID = switchID
        For i = 0 To 14 'max 15 ports per switch
            ' Port names count from 1 while slots count from 0: slot 0 is FastEthernet0/1 and slot
            ' 14 is FastEthernet0/15. Each port starts with status 0, VLAN 1, shut "default" and
            ' an empty MAC.
            _ports(i) = New swStartupConfig.SwitchPortConfig(i, "FastEthernet0/" & i + 1, 0, 1, "default", 0, 0, "", _switchID)
        Next
        ' Slot 0 is the only VLAN built active; slots 1 to 63 start with 0, an empty name and
        ' "inactive".
        _vlans(0) = New Vlan(switchID, 1, "default", "active") 'default vlan 1
        For i = 1 To 63 'first vlan is on No. 1
            _vlans(i) = New Vlan(switchID, 0, "", "inactive")
        Next
        ' The first VSI differs from the other 14 only in its first argument, 1 instead of 0.
        _vsi(0) = New VSI(1, True, 0, 0, _switchID) 'first vsi should not be part of any vlan by default
        For i = 1 To 14
            _vsi(i) = New VSI(0, True, 0, 0, _switchID)
        Next
    End Sub
    Property Exists() As Boolean
        Get
            Return _exists
        End Get
        Set(ByVal Value As Boolean)
            _exists = Value
        End Set
    End Property
    Property basemac() As String
        Get
            Return _baseMac
        End Get
        Set(ByVal Value As String)
            _baseMac = Value
        End Set
    End Property
    Property hostname() As String
        Get
            Return _hostname
        End Get
        Set(ByVal Value As String)
            _hostname = Value
        End Set
    End Property
    Property secret() As String ' enable secret
        Get
            Return _secret
        End Get
        Set(ByVal Value As String)
            _secret = Value
        End Set
    End Property
    Property password() As String
        Get
            Return _password
        End Get
        Set(ByVal Value As String)
            _password = Value
        End Set
    End Property
    Property servPWencrypt() As String
        Get
            Return _srvPWencrypt
        End Get
        Set(ByVal Value As String)
            _srvPWencrypt = Value
        End Set
    End Property
    ''' <summary>
    ''' Being the default property, a config object can be indexed as cfg(n) to reach VLAN slot n; n
    ''' is the array slot, so the VLAN 1 entry built by the constructor is cfg(0).
    ''' </summary>
    Default Public Property vlan(ByVal vlanID As Integer) As Vlan
        Get
            Return _vlans(vlanID)
        End Get
        Set(ByVal Value As Vlan)
            _vlans(vlanID) = Value
        End Set
    End Property
    Public Property vsi(ByVal ID As Integer) As VSI
        Get
            Return _vsi(ID)
        End Get
        Set(ByVal Value As VSI)
            _vsi(ID) = Value
        End Set
    End Property
    Property activeVSI() As Integer ' it should be set to best subnet match in the newPC_btn on form1
        Get
            Return _activeVSI
        End Get
        Set(ByVal Value As Integer)
            _activeVSI = Value
        End Set
    End Property
    Property vtypassword() As String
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
        Set(ByVal value As String)
            _vtylogin = value
        End Set
    End Property
    Property consolepassword() As String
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
        Set(ByVal value As String)
            _conlogin = value
        End Set
    End Property
    Property description() As String
        Get
            Return _desc
        End Get
        Set(ByVal Value As String)
            _desc = Value
        End Set
    End Property

    Property defaultgateway() As String
        Get
            Return _defaultGW
        End Get
        Set(ByVal Value As String)
            _defaultGW = Value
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
    ''' <summary>
    ''' Slot i holds the port named FastEthernet0/(i+1).
    ''' </summary>
    Public Property port(ByVal portID As Integer) As swStartupConfig.SwitchPortConfig
        Get
            Return _ports(portID)
        End Get
        Set(ByVal Value As swStartupConfig.SwitchPortConfig)
            _ports(portID) = Value
        End Set
    End Property
    Public Property vtpdomain() As String
        Get
            Return _vtpdomain
        End Get
        Set(ByVal value As String)
            _vtpdomain = value
        End Set
    End Property
    Public Property vtpmode() As String
        Get
            Return _vtpmode
        End Get
        Set(ByVal value As String)
            _vtpmode = value
        End Set
    End Property
    Public Property vtppassword() As String
        Get
            Return _vtppassword
        End Get
        Set(ByVal value As String)
            _vtppassword = value
        End Set
    End Property
    ''' <summary>
    ''' SwitchPortConfig stores one port's startup settings as plain values; unlike SwitchPort, none
    ''' of its setters touch spanning tree, the map or the switch's connections.
    ''' </summary>
    Public Class SwitchPortConfig
        Public Enum Speed_enum
            [default]
            auto
            ten
            hundred
        End Enum
        Public Enum Duplex_enum
            [default]
            auto
            half
            full
        End Enum
        Public Enum Status_enum 'not implemented yet
            notconnect
            connected
            disabled_c ' by config
            disabled_d ' by watchdogs
        End Enum
        Public Enum LinkUD_enum
            down
            up
            administrativelydown
        End Enum
        Public Enum LineUD_enum
            down
            up
        End Enum

        Public Enum STPStatus_enum
            blocking
            learning
            listening
            forwarding
            disabled
        End Enum
        Private _swpId As Integer
        Private _switchId As Integer
        Private _swpName As String
        Private _swpMAC As String
        Private _swpDesc As String
        Private _swpShutdown As String
        Public _swpTrunkMode As String
        Public _swpNonegotiate As Boolean
        Private _swpTrunkNativeVlan As Integer
        Private _swpVlan As Integer
        Private _swpSpeed As swStartupConfig.SwitchPortConfig.Duplex_enum
        Private _swpDuplex As swStartupConfig.SwitchPortConfig.Duplex_enum
        Private _swpType As String
        Private _swpCDPenable As Boolean
        Private _swpSTPCost As Integer
        Private _Bandwidth As Integer
        ''' <summary>
        ''' Field initializers run before the constructor body, so every port starts with keepalive
        ''' off, a period of 10 and 5 retries.
        ''' </summary>
        Private _Keepalive As Boolean = False
        Private _KeepalivePeriod As Integer = 10
        Private _KeepaliveRetries As Integer = 5
        ''' <summary>
        ''' When switchid is omitted it defaults to -1, and the guard then leaves switchID at 0.
        ''' </summary>
        Public Sub New(ByVal ID As Integer, ByVal name As String, ByVal status As Long, ByVal vlan As Integer, ByVal shut As String, ByVal line As Integer, ByVal link As Integer, ByVal mac As String, Optional ByVal switchid As Integer = -1)
            Me.ID = ID
            If switchid > -1 Then Me.switchID = switchid
            Me.mac = mac
            Me.name = name
            Me.vlan = vlan
            Me.shutdown = shut
            ' Every port starts with STP cost 19 whatever its speed.
            Me.STPcost = 19
            Me.speed = Speed_enum.[default] 'default value
            Me.type = "default"
            Me.duplex = Duplex_enum.[default]
            Me.cdpenable = True 'get overridden by config listing
            Me.bandwidth = 0
            ' Each port begins with native VLAN 1, the same VLAN the owning config assigns as the
            ' access VLAN.
            Me.nativevlan = 1
        End Sub 'to set port var corresponding to switch startup config

        Public Property ID() As Integer
            Get
                Return _swpId
            End Get
            Set(ByVal Value As Integer)
                _swpId = Value
            End Set
        End Property
        Public Property switchID() As Integer
            Get
                Return _switchId
            End Get
            Set(ByVal Value As Integer)
                _switchId = Value
            End Set
        End Property
        Public Property name() As String
            Get
                Return _swpName
            End Get
            Set(ByVal Value As String)
                _swpName = Value
            End Set
        End Property
        Public Property mac() As String
            Get
                Return _swpMAC
            End Get
            Set(ByVal Value As String)
                _swpMAC = Value
            End Set
        End Property
        Public Property description() As String
            Get
                Return _swpDesc
            End Get
            Set(ByVal Value As String)
                _swpDesc = Value
            End Set
        End Property
        Public Property speed() As Speed_enum
            Get
                Return _swpSpeed
            End Get
            Set(ByVal Value As Speed_enum)
                _swpSpeed = Value
            End Set
        End Property
        Public Property duplex() As Duplex_enum
            Get
                Return _swpDuplex
            End Get
            Set(ByVal Value As Duplex_enum)
                _swpDuplex = Value
            End Set
        End Property
        Public Property type() As String
            Get
                Return _swpType
            End Get
            Set(ByVal Value As String)
                _swpType = Value
            End Set
        End Property
        Public Property cdpenable() As Boolean
            Get
                Return _swpCDPenable
            End Get
            Set(ByVal Value As Boolean)
                _swpCDPenable = Value
            End Set
        End Property
        ''' <summary>
        ''' A plain store: changing the VLAN here moves nothing in any spanning tree, unlike
        ''' SwitchPort.vlan.
        ''' </summary>
        Public Property vlan() As Integer ' vlanid
            Get
                Return _swpVlan
            End Get
            Set(ByVal Value As Integer)
                _swpVlan = Value
            End Set
        End Property
        ''' <summary>
        ''' Only stores the string; unlike SwitchPort.shutdown it changes no line or link state and
        ''' does not call CheckConnections.
        ''' </summary>
        Public Property shutdown() As String ' maybe be a boolean set by command line at start
            Get
                Return _swpShutdown
            End Get
            Set(ByVal Value As String)
                _swpShutdown = Value
            End Set
        End Property
        Public Property STPcost() As Integer
            Get
                Return _swpSTPCost
            End Get
            Set(ByVal Value As Integer)
                _swpSTPCost = Value
            End Set
        End Property
       
        ''' <summary>
        ''' Kept as a free string here, while SwitchPort holds the mode as a TrunkMode_enum.
        ''' </summary>
        Public Property mode() As String
            Get
                Return _swpTrunkMode
            End Get
            Set(ByVal Value As String)
                _swpTrunkMode = Value
            End Set
        End Property
        Public Property trunknonegotiate() As Boolean
            Get
                Return _swpNonegotiate
            End Get
            Set(ByVal Value As Boolean)
                _swpNonegotiate = Value
            End Set
        End Property
        Public Property nativevlan() As Integer
            Get
                Return _swpTrunkNativeVlan
            End Get
            Set(ByVal Value As Integer)
                _swpTrunkNativeVlan = Value
            End Set
        End Property
        Public Property bandwidth() As Integer
            Get
                Return _Bandwidth
            End Get
            Set(ByVal Value As Integer)
                _Bandwidth = Value
            End Set
        End Property
        Public Property keepalive() As Boolean
            Get
                Return _Keepalive
            End Get
            Set(ByVal Value As Boolean)
                _Keepalive = Value
            End Set
        End Property
        Public Property keepaliveperiod() As Integer
            Get
                Return _KeepalivePeriod
            End Get
            Set(ByVal value As Integer)
                _KeepalivePeriod = value
            End Set
        End Property
        Public Property keepaliveretries() As Integer
            Get
                Return _KeepaliveRetries
            End Get
            Set(ByVal Value As Integer)
                _KeepaliveRetries = Value
            End Set
        End Property
    End Class
End Class
