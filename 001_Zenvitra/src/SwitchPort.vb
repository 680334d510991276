''' <summary>
''' SwitchPort holds the live state of one port on a simulated switch: configured and actual speed
''' and duplex, trunk mode and DTP negotiation, VLAN, link and line state, and the device and port
''' at the far end of its cable. Its setters cascade: connected drives link and line, a line coming
''' up sets status and re-applies mode, mode can start DTP negotiation, and DTPnegotiating rearms
''' its timeout. Changes to line and vlan add or remove the port in the owning switch's per-VLAN
''' spanning tree, reached through Form1.switch(switchID), so ID and switchID must hold real values
''' before those setters run. Changing status repaints the map.
''' </summary>
Public Class SwitchPort
    Private _swpId As Integer
    Private _switchId As Integer
    Private _swpName As String
    Private _swpMAC As String
    Private _swpDesc As String
    Private _swpShutdown As String
    Public _swpTrunkMode As TrunkMode_enum
    Public _swpTrunkOpMode As TrunkMode_enum
    ''' <summary>
    ''' Left unset, this reads through trunkstatus as "not-trunking"; ProcessFrame compares it with
    ''' "trunking" to decide whether a learned MAC takes the frame's VLAN tag or the port's own
    ''' VLAN.
    ''' </summary>
    Public _swpTrunkStatus As String
    Public _swpNonegotiate As Boolean
    Public _swpDTPnegotiating As Boolean
    ''' <summary>
    ''' Rearmed to 300 each time DTPnegotiating is set True; nothing in this class counts it down.
    ''' </summary>
    Public _swpDTPnegotiateTimeout As Integer
    Private _swpVlan As Integer
    Public _swpSpeed As Speed_enum
    Private _swpSpeedActual As Speed_enum
    Public _swpDuplex As Duplex_enum
    Private _swpDuplexActual As Duplex_enum
    Private _swpType As String
    Private _swpCDPenable As Boolean
    Private _linkUD As LinkUD_enum
    Private _lineUD As LineUD_enum
    Public _swpStatus As Status_enum
    Private _swpSTPCost As Integer
    Private _needEthCheck As Boolean
    Private _Bandwidth As Integer
    Private _Connected As Boolean
    ''' <summary>
    ''' A value of (-1, -1, -1) means no neighbour; the constructor and a disconnect both store it.
    ''' </summary>
    Private _OtherEnd As OtherEndStruct

    Public Enum TrunkMode_enum
        dynamicdesirable
        dynamicauto
        access
        trunk
    End Enum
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

    ''' <summary>
    ''' The constructor casts a numeric status straight to this enum, so member order is the
    ''' encoding: 0 is notconnect, 1 connected, 2 disabled_c, 3 disabled_d.
    ''' </summary>
    Public Enum Status_enum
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
    ''' <summary>
    ''' Identifies the far end of the cable by device ID, device type and port ID.
    ''' </summary>
    Structure OtherEndStruct
        Public DevID As Integer
        ''' <summary>
        ''' Declared as Object but filled from an Integer parameter, so it holds a boxed Integer.
        ''' </summary>
        Public DevType As Object
        Public FaPortID As Integer
        Public Sub New(ByVal devIDnb As Integer, ByVal devTypenb As Integer, ByVal faportIDnb As Integer)
            DevID = devIDnb
            DevType = devTypenb
            FaPortID = faportIDnb
        End Sub

    End Structure

    ''' <summary>
    ''' As swStartupConfig.SwitchPortConfig.New. status 0 is notconnect; shut ("default",
    ''' "shutdown" or "no shutdown") and status go into their fields.
    ''' </summary>
    Public Sub New(ByVal ID As Integer, ByVal name As String, ByVal status As Long, ByVal vlan As Integer, ByVal shut As String, ByVal mac As String, ByVal switchid As Integer)
        ' ID and switchID are set first because later setters can reach the switch's spanning tree
        ' through them.
        Me.ID = ID
        Me.switchID = switchid
        Me.name = name
        Me.mac = mac
        ' line is still down (its zero value) at this point, so the vlan setter only stores the
        ' value and leaves spanning tree alone.
        Me.vlan = vlan
        ' Written to the field directly; going through the shutdown setter would call
        ' CheckConnections on the switch during construction.
        _swpShutdown = shut
        _swpStatus = CType(status, Status_enum)
        Me.type = "default"
        Me.cdpenable = True
        Me.OtherEnd = New OtherEndStruct(-1, -1, -1)
    End Sub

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
            ' The stored value keeps [default] so it can be told apart from an explicit auto;
            ' readers get auto for both.
            If _swpSpeed = Speed_enum.[default] Then
                Return Speed_enum.auto
            Else
                Return _swpSpeed
            End If
        End Get
        Set(ByVal Value As Speed_enum)
            _swpSpeed = Value

        End Set
    End Property
    Public Property speedActual() As Speed_enum
        Get
            Return _swpSpeedActual
        End Get
        Set(ByVal Value As Speed_enum)
            _swpSpeedActual = Value

        End Set
    End Property
    Public Property duplex() As Duplex_enum
        Get
            ' As with speed, [default] is kept in the field and read back as auto.
            If _swpDuplex = Duplex_enum.[default] Then
                Return Duplex_enum.auto
            Else
                Return _swpDuplex
            End If
        End Get
        Set(ByVal Value As Duplex_enum)
            _swpDuplex = Value
        End Set
    End Property
    Public Property needEthCheck() As Boolean
        Get
            Return _needEthCheck
        End Get
        Set(ByVal value As Boolean)
            _needEthCheck = value
        End Set
    End Property
    Public Property duplexActual() As Duplex_enum
        Get
            Return _swpDuplexActual
        End Get
        Set(ByVal Value As Duplex_enum)
            _swpDuplexActual = Value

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
    Public Property vlan() As Integer ' vlanid
        Get
            Return _swpVlan
        End Get
        Set(ByVal Value As Integer)
            ' A port whose line is up moves from the old VLAN's spanning tree to the new one's.
            If line = LineUD_enum.up And Value <> _swpVlan Then
                ' The old tree is looked up through _swpVlan, which is why the field is only
                ' overwritten after both calls.
                Form1.switch(switchID).VlanSTP(_swpVlan).AddRemovePort(ID, False)
                Form1.switch(switchID).VlanSTP(Value).AddRemovePort(ID, True)
            End If
            _swpVlan = Value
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
            ' Returning on an unchanged value also keeps the spanning-tree add or remove at the
            ' end from running twice for one transition.
            If _lineUD = Value Then Exit Property 'added this check as delete all goes through here in myproject
            _lineUD = Value
            ' A line coming up sets status connected and starts DTP negotiation as the mode setter
            ' does; the port joins its VLAN's spanning tree, and leaves it when the line goes down.
            If Value = LineUD_enum.up Then
                status = Status_enum.connected
                ' Assigning mode to itself re-runs the mode setter now that the line is up, so a
                ' desirable or trunk port without nonegotiate starts DTP negotiation.
                mode = mode
            End If
            ' The Boolean passed is True only when the line went up, so one call both adds and
            ' removes; it uses the port's current VLAN.
            Form1.switch(switchID).VlanSTP(vlan).AddRemovePort(ID, Value = LineUD_enum.up)
        End Set
    End Property
    Public Property status() As Status_enum ' err-disabled for now or be changed to oper-indexed state for disabled d but not err-disabled cfm
        Get
            Return _swpStatus
        End Get
        Set(ByVal Value As Status_enum)
            _swpStatus = Value
            ' Invalidate forces the map picture to redraw with the new status.
            Form1.pbMap.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' "shutdown" takes line down and link administratively down; any other value lets a cabled
    ''' port come up again. The switch then updates its ports from the map (CheckConnections).
    ''' </summary>
    Public Property shutdown() As String ' maybe be a boolean set by command line at start
        Get
            Return _swpShutdown
        End Get
        Set(ByVal Value As String)
            _swpShutdown = Value
            ' Only the exact lowercase string "shutdown" takes the port down; "no shutdown" and
            ' "default" change no state here.
            If Value = "shutdown" Then
                line = LineUD_enum.down
                link = LinkUD_enum.administrativelydown
            End If
            ' Runs for every value, so undoing a shutdown relies on CheckConnections to bring a
            ' cabled port back up.
            Form1.switch(switchID).CheckConnections()
        End Set


    End Property
    ''' <summary>
    ''' Setting False forces line and link down (a shut port's link stays administratively down)
    ''' and clears OtherEnd to (-1, -1, -1). Setting True brings link and line up unless the port
    ''' is shut down.
    ''' </summary>
    Public Property connected() As Boolean 'indicates that there is a link on the port
        Get
            Return _Connected
        End Get
        Set(ByVal Value As Boolean)
            _Connected = Value
            If Value = False Then
                line = LineUD_enum.down
                ' A shut port keeps link administratively down even after the cable goes away.
                If shutdown <> "shutdown" Then link = LinkUD_enum.down
                OtherEnd = New OtherEndStruct(-1, -1, -1)
            ElseIf shutdown <> "shutdown" Then
                link = LinkUD_enum.up
                line = LineUD_enum.up
            End If
        End Set
    End Property
    Public Property OtherEnd() As OtherEndStruct
        Get
            Return _OtherEnd
        End Get
        Set(ByVal value As OtherEndStruct)
            _OtherEnd = value
        End Set
    End Property
    Public Property mode() As TrunkMode_enum
        Get
            If _swpTrunkMode <> TrunkMode_enum.dynamicdesirable Then
                Return _swpTrunkMode
            Else
                Return TrunkMode_enum.dynamicdesirable
            End If
        End Get
        Set(ByVal Value As TrunkMode_enum)
            ' The mode is stored before the line check, so a port that is down keeps it and
            ' negotiation starts later through the line setter.
            _swpTrunkMode = Value
            If line = LineUD_enum.up Then
                ' Only dynamicdesirable and trunk start negotiation here; dynamicauto and access
                ' never do.
                If Value = TrunkMode_enum.dynamicdesirable Or Value = TrunkMode_enum.trunk Then
                    If Not trunknonegotiate Then DTPnegotiating = True 'default is that hosts try to negotiate trunk
                End If
            End If
        End Set
    End Property
    Public Property opmode() As TrunkMode_enum
        Get
            If _swpTrunkMode = TrunkMode_enum.dynamicdesirable Then
                ' Nothing converts to the enum's zero member, so a dynamicdesirable port reports
                ' dynamicdesirable as its operational mode too.
                Return Nothing 'dtp is not a state
            Else
                Return _swpTrunkOpMode
            End If
        End Get
        Set(ByVal Value As TrunkMode_enum)
            _swpTrunkOpMode = Value
            ' Storing an operational mode ends negotiation; the timeout value is left as it was.
            DTPnegotiating = False
        End Set
    End Property
    Public Property trunkstatus() As String
        Get
            ' VB's = treats Nothing and an empty string as equal, so both read as "not-trunking".
            If _swpTrunkStatus = Nothing Then Return "not-trunking"
            Return _swpTrunkStatus
        End Get
        Set(ByVal Value As String)
            _swpTrunkStatus = Value
        End Set
    End Property
  
    Public Property trunknonegotiate() As Boolean
        Get
            If Not _swpNonegotiate Then Return False
            Return _swpNonegotiate
        End Get
        Set(ByVal Value As Boolean)
            _swpNonegotiate = Value
        End Set
    End Property
    Public Property DTPnegotiating() As Boolean
        Get
            Return _swpDTPnegotiating
        End Get
        Set(ByVal Value As Boolean)
            _swpDTPnegotiating = Value
            ' Only a True assignment touches the timeout; setting False leaves the remaining
            ' count.
            If Value Then DTPnegotiateTimeout = 300
        End Set
    End Property
    Public Property DTPnegotiateTimeout() As Integer
        Get
            Return _swpDTPnegotiateTimeout
        End Get
        Set(ByVal Value As Integer)
            _swpDTPnegotiateTimeout = Value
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

    Public Sub Delete()
        Me.Finalize()
    End Sub

End Class
