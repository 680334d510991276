''' <summary>
''' One FastEthernet port of one router. Link and line follow the shutdown state and the map
''' connection on this port, and every line change is written to that map connection.
''' </summary>
Public Class FastEthernetInt
    Private _faintId As Integer
    Private _routerID As Integer
    Private _faintName As String
    Private _faintDesc As String
    Private _faintMAC As String
    Private _faintShutdown As String
    Private _faintSpeed As Speed_enum
    Private _faintDuplex As Duplex_enum
    Private _faintType As String
    Private _faintCDPenable As Boolean
    Private _ipaddress As String
    Private _ipmask As String
    Private _ipSplitHorizon As Boolean
    Private _Bandwidth As Integer
    Private _Keepalive As Boolean = False
    Private _KeepalivePeriod As Integer = 10
    Private _KeepaliveRetries As Integer = 5
    Private _linkUD As LinkUD_enum
    Private _lineUD As LineUD_enum
    Private _ipAccessGroup As New List(Of AccessGroup)

    '----------------------------
    ' Interface class constructor
    '----------------------------
    Sub New(ByVal ID As Integer, ByVal name As String, ByVal shut As String, ByVal line As Integer, ByVal link As Integer, ByVal mac As String, ByVal routerid As Integer)
        Me.ID = ID
        Me.routerID = routerid
        Me.name = name
        Me.mac = mac
        ' Must be exactly "shutdown" or "no shutdown", as for SerialInt. Shutdown, line and link go
        ' into the fields, so no map update runs here.
        _faintShutdown = shut
        _linkUD = link
        _lineUD = line
        Me.type = "default"
        Me.cdpenable = True
        Me.ipSplitHorizon = True
        Me.keepalive = True
        Me.keepaliveperiod = 10
        Me.keepaliveretries = 5
        Me.ipAccessGroups = New List(Of AccessGroup)
    End Sub

    Public Property ID() As Integer
        Get
            Return _faintId
        End Get
        Set(ByVal value As Integer)
            _faintId = value
        End Set
    End Property

    Public Property routerID() As Integer
        Get
            Return _routerID
        End Get
        Set(ByVal value As Integer)
            _routerID = value
        End Set
    End Property

    Public Property name() As String
        Get
            Return _faintName
        End Get
        Set(ByVal value As String)
            _faintName = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return _faintDesc
        End Get
        Set(ByVal value As String)
            _faintDesc = value
        End Set
    End Property

    Public Property mac() As String
        Get
            Return _faintMAC
        End Get
        Set(ByVal value As String)
            _faintMAC = value
        End Set
    End Property

    ''' <summary>
    ''' Only the moves between "shutdown" and "no shutdown" change anything. "no shutdown" brings
    ''' link and line up only when a map connection uses this port; "shutdown" takes both down.
    ''' </summary>
    Public Property shutdown() As String
        Get
            Return _faintShutdown
        End Get
        Set(ByVal value As String)
            If _faintShutdown = "shutdown" And value = "no shutdown" Then
                'Turn up
                _faintShutdown = "no shutdown"
                CheckConnection()
            ElseIf _faintShutdown = "no shutdown" And value = "shutdown" Then
                'Turn down
                _faintShutdown = "shutdown"
                Me.link = LinkUD_enum.down
                Me.line = LineUD_enum.down
            End If
        End Set
    End Property

    ''' <summary>
    ''' A port that is not shut has link and line up while a map connection uses it, and down
    ''' without one. Runs on "no shutdown" and whenever the map's connections change.
    ''' </summary>
    Public Sub CheckConnection()
        If _faintShutdown = "shutdown" Then Exit Sub
        Dim iconid As Integer = Form1.getIconinMapID(Me.routerID, 0)
        Dim cabled As Boolean = Form1.connDS.Connections.Select("(iconIDa = '" & iconid & "' AND porta = '" & Me.mapport & "') OR (iconIDb = '" & iconid & "' AND portb = '" & Me.mapport & "')").Length > 0
        Me.link = If(cabled, LinkUD_enum.up, LinkUD_enum.down)
        Me.line = If(cabled, LineUD_enum.up, LineUD_enum.down)
    End Sub
    ''' <summary>
    ''' The port's name on the map: "Fa0/1" for ID 0, "Fa0/2" for ID 1.
    ''' </summary>
    Private ReadOnly Property mapport() As String
        Get
            Return "Fa0/" & (Me.ID + 1)
        End Get
    End Property

    Public Property speed() As Speed_enum
        Get
            Return _faintSpeed
        End Get
        Set(ByVal value As Speed_enum)
            _faintSpeed = value
        End Set
    End Property

    Public Property duplex() As Duplex_enum
        Get
            Return _faintDuplex
        End Get
        Set(ByVal value As Duplex_enum)
            _faintDuplex = value
        End Set
    End Property

    Public Property type() As String
        Get
            Return _faintType
        End Get
        Set(ByVal value As String)
            _faintType = value
        End Set
    End Property

    Public Property cdpenable() As Boolean
        Get
            Return _faintCDPenable
        End Get
        Set(ByVal value As Boolean)
            _faintCDPenable = value
        End Set
    End Property

    Public Property bandwidth() As Integer
        Get
            Return _Bandwidth
        End Get
        Set(ByVal value As Integer)
            _Bandwidth = value
        End Set
    End Property

    Public Property keepalive() As Boolean
        Get
            Return _Keepalive
        End Get
        Set(ByVal value As Boolean)
            _Keepalive = value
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
        Set(ByVal value As Integer)
            _KeepaliveRetries = value
        End Set
    End Property

    Public Property ip() As String
        Get
            Return _ipaddress
        End Get
        Set(ByVal value As String)
            _ipaddress = value
        End Set
    End Property

    Public Property ipmask() As String
        Get
            Return _ipmask
        End Get
        Set(ByVal value As String)
            _ipmask = value
        End Set
    End Property

    Public Property ipSplitHorizon() As Boolean
        Get
            Return _ipSplitHorizon
        End Get
        Set(ByVal value As Boolean)
            _ipSplitHorizon = value
        End Set
    End Property

    Public Property link() As LinkUD_enum
        Get
            Return _linkUD
        End Get
        Set(ByVal value As LinkUD_enum)
            _linkUD = value
        End Set
    End Property

    Public Property line() As LineUD_enum
        Get
            Return _lineUD
        End Get
        Set(ByVal value As LineUD_enum)
            If _lineUD = value Then Exit Property
            _lineUD = value
            ' As SerialInt.line: the connection row is matched on side a or b by this router's map
            ' icon and this port's map name, and Status gets "up" or "down".
            Dim iconid As Integer = Form1.getIconinMapID(Me.routerID, 0)
            For Each dr As DataRow In Form1.connDS.Connections
                If (dr("iconIDa") = iconid And dr("porta") = Me.mapport) Or (dr("iconIDb") = iconid And dr("portb") = Me.mapport) Then
                    dr("Status") = value.ToString
                    Form1.pbMap.Invalidate()
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the given list itself, as SerialInt does.
    ''' </summary>
    Public Property ipAccessGroups() As List(Of AccessGroup)
        Get
            Return _ipAccessGroup
        End Get
        Set(ByVal value As List(Of AccessGroup))
            _ipAccessGroup = value
        End Set
    End Property

    ' The Speed and Duplex numbers must equal rtStartupConfig.FAPortConfig's: the config copies
    ' convert between the two by value.
    Public Enum Speed_enum As Integer
        [default] = 0
        auto = 1
        ten = 2
        hundred = 3
    End Enum

    Public Enum Duplex_enum As Integer
        [default] = 0
        auto = 1
        half = 2
        full = 3
    End Enum

    Public Enum LinkUD_enum As Integer
        down = 0
        up = 1
    End Enum

    Public Enum LineUD_enum As Integer
        down = 0
        up = 1
    End Enum

    ' Same order as Router.ipACLinout (BindACL casts by value).
    Public Enum ipACLinout As Integer
        [in] = 0
        out = 1
    End Enum

    Public Class AccessGroup
        Public Number As Integer
        Public direction As ipACLinout
    End Class
End Class
