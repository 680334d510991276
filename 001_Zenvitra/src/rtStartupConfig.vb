''' <summary>
''' Holds the start-up settings for one router: identity, passwords, CDP and HTTP settings, a
''' default gateway, two Fast Ethernet ports and four serial ports. The constructor fills the two
''' fixed-size port arrays first, so `port` and `serport` always return a configured object unless a
''' caller later stores Nothing there. The nested classes FAPortConfig and SerPortConfig each hold
''' one interface's settings and declare their own enums. Scalar settings are plain get/set
''' properties with no checks; strings stay Nothing and numbers stay 0 until a caller assigns them.
''' </summary>
Public Class rtStartupConfig
#Region "Members"
    ''' <summary>
    ''' Set once by the constructor and copied into each Fast Ethernet port. No property exposes it,
    ''' so a port's own routerID is the only other place the value can be read.
    ''' </summary>
    Private _routerID As Integer
    ''' <summary>
    ''' Starts False. No code in this class sets or reads it, so its meaning depends entirely on
    ''' callers.
    ''' </summary>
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
    ''' <summary>
    ''' The CDP values start as False and 0. Only cdprun, cdptimer and cdpholdtime have properties;
    ''' _cdpSubTimer cannot be reached from outside.
    ''' </summary>
    Private _cdprun As Boolean
    Private _cdptimer As Integer
    Private _cdpholdtime As Integer
    Private _cdpSubTimer As Integer
    Private _httpserver As String
    Private _httpport As Integer
    ''' <summary>
    ''' A VB array bound is the upper index, so (1) gives two slots, 0 and 1. The port indexer
    ''' relies on this range.
    ''' </summary>
    Private _ports(1) As FAPortConfig
    ''' <summary>
    ''' The bound 3 gives four slots, indices 0 to 3, for the serial interfaces.
    ''' </summary>
    Private _serports(3) As SerPortConfig

#End Region

#Region "Construction et destruction"
    ''' <summary>
    ''' Builds every port eagerly so that the indexers never hand out an empty slot straight after
    ''' construction. Every port starts with the shutdown string "shutdown".
    ''' </summary>
    Sub New(ByVal routerID As Integer)
        _routerID = routerID

        Dim i As Integer
        ' Fast Ethernet names are one-based while their IDs are zero-based: i = 0 gives ID 0 with
        ' the name "FastEthernet0/1", and i = 1 gives ID 1 with the name "FastEthernet0/2". The
        ' MAC starts as an empty string, and the router ID is passed on.
        For i = 0 To 1
            _ports(i) = New FAPortConfig(i, "FastEthernet0/" & CStr(i + 1), 0, "shutdown", 0, 0, "", routerID)
        Next

        ' Serial names use the index itself, so i = 0 gives "Serial0/0" and i = 3 gives
        ' "Serial0/3". The serial constructor takes no router ID.
        For i = 0 To 3
            _serports(i) = New SerPortConfig(i, "Serial0/" & CStr(i), 0, "shutdown", 0, 0)
        Next
    End Sub
#End Region

#Region "Accesseur public en lecture/écriture"
    ''' <summary>
    ''' Settings for one Fast Ethernet interface. It stores values only and has no behaviour beyond
    ''' its constructor's defaults.
    ''' </summary>
    Public Class FAPortConfig
#Region "Members"
        Private _swpId As Integer
        Private _routerId As Integer
        Private _swpName As String
        Private _swpMAC As String
        Private _swpDesc As String
        Private _swpShutdown As String
        ''' <summary>
        ''' These two are public fields rather than properties and the constructor leaves them
        ''' alone. They keep Nothing and False until a caller writes them directly.
        ''' </summary>
        Public _swpTrunkMode As String
        Public _swpNonegotiate As Boolean
        Private _swpTrunkNativeVlan As Integer
        Private _swpVlan As Integer
        Private _swpSpeed As Duplex_enum
        Private _swpDuplex As Duplex_enum
        Private _swpType As String
        Private _swpCDPenable As Boolean
        Private _swpSTPCost As Integer
        Private _Bandwidth As Integer
        ''' <summary>
        ''' The keepalive defaults (off, period 10, retries 5) come from the field initialisers.
        ''' They match SerPortConfig's defaults because the constructor does not touch them.
        ''' </summary>
        Private _Keepalive As Boolean = False
        Private _KeepalivePeriod As Integer = 10
        Private _KeepaliveRetries As Integer = 5
#End Region

#Region "Construction et destruction"
        ''' <summary>
        ''' Only ID, name, shut, mac and routerid are stored. Speed, type, duplex, CDP and bandwidth
        ''' always get fixed defaults here rather than values from the arguments.
        ''' </summary>
        Public Sub New(ID As Integer, ByVal name As String, ByVal status As Long, ByVal shut As String, ByVal line As Integer, ByVal link As Integer, ByVal mac As String, Optional ByVal routerid As Integer = -1)


            Me.ID = ID

            ' -1 works as "not supplied". With the default or any negative value, routerID keeps
            ' the Integer default of 0, so a port built as New FAPortConfig(…, -5) reports router
            ' 0.
            If routerid > -1 Then
                Me.routerID = routerid
            End If

            Me.mac = mac
            Me.name = name
            Me.shutdown = shut

            ' Speed and duplex both start at their [default] member (value 0), and type starts as
            ' the literal string "default".
            Me.speed = Speed_enum.[default]
            Me.type = "default"
            Me.duplex = Duplex_enum.[default]
            Me.cdpenable = True
            ' Fast Ethernet bandwidth starts at 0, unlike the serial default of 1544.
            Me.bandwidth = 0
        End Sub
#End Region

#Region "Accesseur public en lecture/écriture"
        Public Property ID() As Integer
            Get
                Return _swpId
            End Get
            Set(ByVal Value As Integer)
                _swpId = Value
            End Set
        End Property
        Public Property routerID() As Integer
            Get
                Return _routerId
            End Get
            Set(ByVal Value As Integer)
                _routerId = Value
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
        ''' <summary>
        ''' The value is kept in a Duplex_enum field and converted by its number in both directions.
        ''' For example, hundred (3) is stored as full (3) and read back as hundred, so the round
        ''' trip keeps the speed intact.
        ''' </summary>
        Public Property speed() As Speed_enum
            Get
                Return CType(_swpSpeed, Speed_enum)
            End Get
            Set(ByVal value As Speed_enum)
                _swpSpeed = CType(value, Duplex_enum)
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
        ''' Shutdown state is free text rather than a Boolean. The router constructor passes
        ''' "shutdown", and any other string is stored unchanged.
        ''' </summary>
        Public Property shutdown() As String
            Get
                Return _swpShutdown
            End Get
            Set(ByVal Value As String)
                _swpShutdown = Value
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
            Set(ByVal Value As Integer)
                _KeepalivePeriod = Value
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
#End Region

        ' --- Enumeration values ---
        Public Enum LineUD_enum
            down = 0
            up = 1
        End Enum

        ''' <summary>
        ''' Unlike SerPortConfig.LinkUD_enum, this version has administrativelydown (2), so values
        ''' above 1 only make sense for Fast Ethernet ports.
        ''' </summary>
        Public Enum LinkUD_enum
            down = 0
            up = 1
            administrativelydown = 2
        End Enum

        Public Enum STPStatus_enum
            blocking = 0
            learning = 1
            listening = 2
            forwarding = 3
            disabled = 4
        End Enum

        Public Enum Speed_enum
            [default] = 0
            auto = 1
            ten = 2
            hundred = 3
        End Enum

        Public Enum Duplex_enum
            [default] = 0
            auto = 1
            half = 2
            full = 3
        End Enum

        ''' <summary>
        ''' Here connected is 1, whereas in SerPortConfig.Status_enum 1 means blocking and connected
        ''' is 6. Integer status codes cannot be moved between the two port types.
        ''' </summary>
        Public Enum Status_enum
            notconnect = 0
            connected = 1
            disabled_c = 2
            disabled_d = 3
        End Enum
    End Class

    ''' <summary>
    ''' Settings for one serial interface, including the IP address, mask, clock rate,
    ''' encapsulation, Frame Relay DLCI and line/link state.
    ''' </summary>
    Public Class SerPortConfig
#Region "Members"
        Private _serialintId As Integer
        Private _serialintName As String
        Private _serialintDesc As String
        Private _ipaddress As String
        Private _ipmask As String
        Private _serialintShutdown As String
        Private _serialintClockrate As Integer
        Private _Bandwidth As Integer
        Private _Keepalive As Boolean = False
        Private _KeepalivePeriod As Integer = 10
        Private _KeepaliveRetries As Integer = 5
        Private _serialintEncapsulation As String
        Private _serialintEncapsulationFR As String
        Private _serialintFRDLCI As Integer
        Private _FRDLCIipaddress As String
        Private _linkUD As LinkUD_enum
        Private _lineUD As LineUD_enum
        Private _serialintStatus As Status_enum
        Private _serialintCDPenable As Boolean

        ''' <summary>
        ''' The encapsulation properties are strings, so neither this enum nor FRencaps_enum is
        ''' applied by the class itself.
        ''' </summary>
        Public Enum Encaps_enum
            [default] = 0
            ppp = 1
            framerelay = 2
            hdlc = 3
        End Enum

        Public Enum FRencaps_enum
            none = 0
            ansi = 1
            cisco = 2
            q933a = 3
        End Enum

        ''' <summary>
        ''' Status, line and link arrive as numbers and are converted implicitly to the nested enums
        ''' when assigned. The router passes 0 for all three, which gives notconnect, down and down.
        ''' </summary>
        Public Sub New(ID As Integer, ByVal name As String, ByVal status As Long, ByVal shut As String, ByVal line As Integer, ByVal link As Integer)
            Me.ID = ID
            Me.name = name
            Me.status = status
            Me.shutdown = shut
            Me.line = line
            Me.link = link
            ' The new-port defaults are clock rate 0, encapsulation the string "HDLC", CDP on and
            ' bandwidth 1544. IP address, mask, description and the Frame Relay fields stay
            ' Nothing or 0.
            Me.clockrate = 0
            Me.encapsulation = "HDLC"

            Me.cdpenable = True
            Me.bandwidth = 1544
        End Sub

        Public Sub Delete()
            Finalize()
        End Sub
#End Region

#Region "Accesseur public en lecture/écriture"
        Public Property ID() As Integer
            Get
                Return _serialintId
            End Get
            Set(ByVal Value As Integer)
                _serialintId = Value
            End Set
        End Property

        Public Property name() As String
            Get
                Return _serialintName
            End Get
            Set(ByVal Value As String)
                _serialintName = Value
            End Set
        End Property

        Public Property description() As String
            Get
                Return _serialintDesc
            End Get
            Set(ByVal Value As String)
                _serialintDesc = Value
            End Set
        End Property

        Public Property ip() As String
            Get
                Return _ipaddress
            End Get
            Set(ByVal Value As String)
                _ipaddress = Value
            End Set
        End Property

        Public Property ipmask() As String
            Get
                Return _ipmask
            End Get
            Set(ByVal Value As String)
                _ipmask = Value
            End Set
        End Property

        Public Property cdpenable() As Boolean
            Get
                Return _serialintCDPenable
            End Get
            Set(ByVal Value As Boolean)
                _serialintCDPenable = Value
            End Set
        End Property

        Public Property status() As Status_enum
            Get
                Return _serialintStatus
            End Get
            Set(ByVal Value As Status_enum)
                _serialintStatus = Value
            End Set
        End Property

        Public Property clockrate() As Integer
            Get
                Return _serialintClockrate
            End Get
            Set(ByVal Value As Integer)
                _serialintClockrate = Value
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
            Set(ByVal Value As Integer)
                _KeepalivePeriod = Value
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
        Public Property encapsulation() As String
            Get
                Return _serialintEncapsulation
            End Get
            Set(ByVal Value As String)
                _serialintEncapsulation = Value
            End Set
        End Property
        Public Property encapsulationfr() As String
            Get
                Return _serialintEncapsulationFR
            End Get
            Set(ByVal Value As String)
                _serialintEncapsulationFR = Value
            End Set
        End Property
        ''' <summary>
        ''' The DLCI stays 0 and FRdlciIP stays Nothing until they are set. Nothing here ties them
        ''' to encapsulationfr.
        ''' </summary>
        Public Property FRdlci() As Integer
            Get
                Return _serialintFRDLCI
            End Get
            Set(ByVal Value As Integer)
                _serialintFRDLCI = Value
            End Set
        End Property

        Public Property FRdlciIP() As String
            Get
                Return _FRDLCIipaddress
            End Get
            Set(ByVal Value As String)
                _FRDLCIipaddress = Value
            End Set
        End Property

        Public Property link() As LinkUD_enum
            Get
                Return _linkUD
            End Get
            Set(ByVal Value As LinkUD_enum)
                _linkUD = Value
            End Set
        End Property
        Public Property line() As LineUD_enum
            Get
                Return _lineUD
            End Get
            Set(ByVal Value As LineUD_enum)
                _lineUD = Value
            End Set
        End Property

        Public Property shutdown() As String
            Get
                Return _serialintShutdown
            End Get
            Set(ByVal value As String)
                _serialintShutdown = value
            End Set
        End Property
#End Region

        ' --- Enumeration values ---
        Public Enum LineUD_enum
            down = 0
            up = 1
        End Enum

        Public Enum LinkUD_enum
            down = 0
            up = 1
        End Enum

        ''' <summary>
        ''' The numbering differs from FAPortConfig.Status_enum: forwarding is 4 and connected is 6.
        ''' Compare values by member name, not by number, across the two classes.
        ''' </summary>
        Public Enum Status_enum
            notconnect = 0
            blocking = 1
            listening = 2
            learning = 3
            forwarding = 4
            disabled = 5
            connected = 6
        End Enum

    End Class


    Public Property Exists() As Boolean
        Get
            Return _exists
        End Get
        Set(ByVal Value As Boolean)
            _exists = Value
        End Set
    End Property

    Public Property basemac() As String
        Get
            Return _baseMac
        End Get
        Set(ByVal Value As String)
            _baseMac = Value
        End Set
    End Property

    ''' <summary>
    ''' Hostname and every other string setting from here down start as Nothing, because the
    ''' constructor sets only the ports.
    ''' </summary>
    Public Property hostname() As String
        Get
            Return _hostname
        End Get
        Set(ByVal Value As String)
            _hostname = Value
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
        Set(ByVal value As String)
            _srvPWencrypt = value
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

    Public Property cdprun() As Boolean
        Get
            Return _cdprun
        End Get
        Set(ByVal Value As Boolean)
            _cdprun = Value
        End Set
    End Property

    ''' <summary>
    ''' The CDP timer and hold time both start at 0 and are stored without any range check.
    ''' </summary>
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
        Set(ByVal Value As Integer)
            _httpport = Value
        End Set
    End Property

    ''' <summary>
    ''' As the Default property, it lets callers write cfg(0) for the first Fast Ethernet port.
    ''' Indices other than 0 or 1 throw IndexOutOfRangeException. The setter swaps the whole object,
    ''' so a replacement keeps its own routerID rather than this router's.
    ''' </summary>
    Default Public Property port(ByVal portID As Integer) As FAPortConfig
        Get
            Return _ports(portID)
        End Get
        Set(ByVal Value As FAPortConfig)
            _ports(portID) = Value
        End Set
    End Property

    ''' <summary>
    ''' This is not a default property, so it must be called by name. Valid indices are 0 to 3, and
    ''' any other index throws IndexOutOfRangeException.
    ''' </summary>
    Public Property serport(ByVal portID As Integer) As SerPortConfig
        Get
            Return _serports(portID)
        End Get
        Set(ByVal Value As SerPortConfig)
            _serports(portID) = Value
        End Set
    End Property
#End Region
End Class
