''' <summary>
''' One serial port of one router. Link follows the connection, the CTS/RTS handshake and the
''' shutdown state. Line follows link and clocking, and every line change is written to the map
''' connection that uses this port.
''' </summary>
Public Class SerialInt
    Private _serialintId As Integer
    Private _routerID As Integer
    Private _serialintName As String
    Private _serialintDesc As String
    Private _serialintConnected As Boolean
    Private _serialintOtherEnd As OtherEndStruct
    Private _serialintDCE As Boolean
    Private _serialintCTS As Boolean
    Private _serialintRTS As Boolean
    Private _ipaddress As String
    Private _ipmask As String
    Private _ipSplitHorizon As Boolean
    Private _ipRipTriggered As Boolean
    Private _serialintShutdown As String
    Private _serialintClockrate As Integer
    Private _Bandwidth As Integer
    Private _Keepalive As Boolean = False
    Private _KeepalivePeriod As Integer = 10
    Private _KeepaliveRetries As Integer = 5
    Private _serialintEncapsulation As Encaps_enum '# Order of the enum must be same as listbox
    Private _serialintEncapsulationFR As FRencaps_enum
    Private _serialintFRDLCI As Integer
    Private _FRDLCIipaddress As String
    Private _linkUD As LinkUD_enum
    Private _lineUD As LineUD_enum
    Private _serialintCDPenable As Boolean
    Private _ospfNetworkType As OSPFNetworkTypeEnum
    Private _ospfCost As Integer
    Private _ospfHelloTime As Integer
    Private _ospfDeadInterval As Integer
    Private _ipAccessGroup As New List(Of AccessGroup)
    '----------------------------
    ' Interface class constructor
    '----------------------------
    Sub New(ByVal ID As Integer, ByVal name As String, ByVal status As Long, ByVal shut As String, ByVal line As Integer, ByVal link As Integer, ByVal routerid As Integer)
        Me.ID = ID
        Me.routerID = routerid
        Me.name = name
        ' Must be exactly "shutdown" or "no shutdown". The shutdown setter only moves between
        ' these two strings, so any other value here can never be changed through it.
        _serialintShutdown = shut
        ' These go into the fields, not through the properties, so no map update runs here. They
        ' must be set before clockrate and encapsulation below, because those setters run
        ' DoLineCheck, which reads link.
        _linkUD = link
        _lineUD = line
        Me.clockrate = 0
        Me.encapsulation = Encaps_enum.HDLC
        Me.cdpenable = True
        ' Every new port starts at 1544. Keepalive retries keeps its field default of 5.
        Me.bandwidth = 1544
        Me.keepalive = True
        Me.keepaliveperiod = 10
        ' -1, -1 means no router and port are at the other end.
        Me.OtherEnd = New OtherEndStruct(-1, -1)
    End Sub

    Public Property ID() As Integer
        Get
            Return _serialintId
        End Get
        Set(ByVal value As Integer)
            _serialintId = value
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
            Return _serialintName
        End Get
        Set(ByVal value As String)
            _serialintName = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return _serialintDesc
        End Get
        Set(ByVal value As String)
            _serialintDesc = value
        End Set
    End Property

    Public Property connected() As Boolean
        Get
            Return _serialintConnected
        End Get
        Set(ByVal value As Boolean)
            _serialintConnected = value
            ' The signals are cleared through their fields, so only one DoLinkCheck runs. It runs
            ' while connected is already False, so link is forced down. The peer is forgotten
            ' after that.
            If value = False Then
                'DOWN
                Me.DCE = False
                _serialintCTS = False
                _serialintRTS = False
                Me.DoLinkCheck()
                Me.OtherEnd = New OtherEndStruct(-1, -1)
            Else
                'UP
            End If
        End Set
    End Property

    Public Property DCE() As Boolean
        Get
            Return _serialintDCE
        End Get
        Set(ByVal value As Boolean)
            _serialintDCE = value
        End Set
    End Property

    Public Property shutdown() As String
        Get
            Return _serialintShutdown
        End Get
        Set(ByVal value As String)
            ' Only the two moves between "shutdown" and "no shutdown" change anything. Repeating
            ' the current state, or any other string, is ignored. Turning up runs DoCTSRTScheck,
            ' which finds the far end and raises this end's signal.
            If _serialintShutdown = "shutdown" And value = "no shutdown" Then
                'Turn up
                _serialintShutdown = "no shutdown"
                Me.DoCTSRTScheck()
            ElseIf _serialintShutdown = "no shutdown" And value = "shutdown" Then
                'Turn down
                _serialintShutdown = "shutdown"
                If connected = True Then
                    ' A DCE end drives CTS and a DTE end drives RTS, so only the signal this end
                    ' owns is dropped. Its setter then rechecks the link.
                    If _serialintDCE = True Then
                        CTS = False
                    Else
                        RTS = False
                    End If
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Finds the far end on the map, then raises this end's own handshake signal when the port is
    ''' not shut, and drops it otherwise, and gives the far end this end's signal.
    ''' </summary>
    Public Sub DoCTSRTScheck()
        'possible clickface
        'Preference : set shut first then no shut
        Me.FindOtherEnd()
        If shutdown = "no shutdown" Then
            If Me.DCE Then
                Me.CTS = True
            Else
                Me.RTS = True
            End If
        Else
            If Me.DCE Then Me.CTS = False Else Me.RTS = False
        End If
        ' The setters hand on only a change, so a signal set before the cable came is handed on here.
        If Not connected Then Exit Sub
        If Me.DCE Then Me.OtherEndPort().CTS = CTS Else Me.OtherEndPort().RTS = RTS
    End Sub

    ''' <summary>
    ''' Looks up the map connection on this port (the map names it "Serial 1/0", this port is
    ''' "Serial1/0"). When its far end is a serial port of a router, both ends are marked
    ''' connected to each other; the end on side a of the connection is the DCE. Otherwise this
    ''' end is disconnected.
    ''' </summary>
    Private Sub FindOtherEnd()
        Dim iconid As Integer = Form1.getIconinMapID(Me.routerID, 0)
        Dim otherIcon As Integer = -1
        Dim otherPort As String = ""
        Dim sideA As Boolean
        For Each dr As DataRow In Form1.connDS.Connections
            If dr("iconIDa") = iconid And dr("porta").ToString.Replace(" ", "") = Me.name Then
                otherIcon = dr("iconIDb") : otherPort = dr("portb") : sideA = True
                Exit For
            ElseIf dr("iconIDb") = iconid And dr("portb").ToString.Replace(" ", "") = Me.name Then
                otherIcon = dr("iconIDa") : otherPort = dr("porta") : sideA = False
                Exit For
            End If
        Next
        If otherIcon = -1 OrElse Form1.devinmap(otherIcon).Type <> 0 OrElse Not otherPort.StartsWith("Serial") OrElse Form1.router(Form1.devinmap(otherIcon).VnetdevID) Is Nothing Then
            If connected Then connected = False
            Exit Sub
        End If
        Me.OtherEnd = New OtherEndStruct(Form1.devinmap(otherIcon).VnetdevID, CInt(otherPort.Substring(otherPort.IndexOf("/") + 1)))
        Me.DCE = sideA
        Me.connected = True
        With Me.OtherEndPort()
            .OtherEnd = New OtherEndStruct(Me.routerID, Me.ID)
            .DCE = Not sideA
            .connected = True
        End With
    End Sub

    ''' <summary>
    ''' The serial port at the far end, as OtherEnd gives it.
    ''' </summary>
    Private Function OtherEndPort() As SerialInt
        Return Form1.router(Me.OtherEnd.RouterID).serport(Me.OtherEnd.SerPortID)
    End Function

    Public Property CTS() As Boolean
        Get
            Return _serialintCTS
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change is handled, so repeated writes do not rerun DoLinkCheck. A shut
            ' DCE end cannot hold CTS high: the write is undone below, but the link is still
            ' rechecked. The far end sees the same signal on the cable.
            If Not _serialintCTS = value Then
                _serialintCTS = value
                'Correction 1 : DCE must not modify CTS if int is shutdown
                If Me.DCE = True Then
                    If shutdown = "shutdown" Then
                        _serialintCTS = False
                    End If
                End If
                Me.DoLinkCheck()
                If connected Then Me.OtherEndPort().CTS = _serialintCTS
            End If
        End Set
    End Property

    Public Property RTS() As Boolean
        Get
            Return _serialintRTS
        End Get
        Set(ByVal value As Boolean)
            ' Same rule for RTS on a DTE end.
            If Not _serialintRTS = value Then
                _serialintRTS = value
                'Correction 1 : DTE must not modify RTS if int is shutdown
                If Me.DCE = False Then
                    If shutdown = "shutdown" Then
                        _serialintRTS = False
                    End If
                End If
                Me.DoLinkCheck()
                If connected Then Me.OtherEndPort().RTS = _serialintRTS
            End If
        End Set
    End Property

    ''' <summary>
    ''' Link is written only when it disagrees with CheckLink.
    ''' </summary>
    Public Sub DoLinkCheck()
        If Me.CheckLink = False Then
            If Me.link = LinkUD_enum.up Then
                Me.link = LinkUD_enum.down
            End If
        Else
            If Me.link = LinkUD_enum.down Then
                Me.link = LinkUD_enum.up
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up needs all three: connected, both CTS and RTS True, and the port in "no shutdown". For
    ''' example, connected with CTS True and RTS False gives False.
    ''' </summary>
    Public Function CheckLink() As Boolean
        If connected = True Then
            If (CTS = True And RTS = True) And shutdown = "no shutdown" Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Public Property link() As LinkUD_enum
        Get
            Return _linkUD
        End Get
        Set(ByVal value As LinkUD_enum)
            ' Line follows link.
            _linkUD = value
            Me.DoLineCheck()
        End Set
    End Property

    Public Property clockrate() As Integer
        Get
            Return _serialintClockrate
        End Get
        Set(ByVal value As Integer)
            _serialintClockrate = value
            Me.DoLineCheck()
            ' The far end's line runs on this clock too.
            If connected Then Me.OtherEndPort().DoLineCheck()
        End Set
    End Property

    Public Property encapsulation() As Encaps_enum
        Get
            Return _serialintEncapsulation
        End Get
        Set(ByVal value As Encaps_enum)
            _serialintEncapsulation = value
            Me.DoLineCheck()
        End Set
    End Property

    Public Sub DoLineCheck()
        If Me.CheckLine = False Then
            If Me.line = LineUD_enum.up Then
                Me.line = LineUD_enum.down
            End If
        Else
            If Me.line = LineUD_enum.down Then
                Me.line = LineUD_enum.up
            End If
        End If
    End Sub

    Public Function CheckLine() As Boolean
        If link = LinkUD_enum.down Then Return False
        If CheckDCEclock() Then
            Return True
        Else
            'Clockrate error : Down
            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' The DCE end gives the clock: this end's clock rate on a DCE, the far end's on a DTE.
    ''' </summary>
    Public Function CheckDCEclock() As Boolean
        If Me.DCE Then Return Me.clockrate > 0
        If Not connected Then Return False
        Return Me.OtherEndPort().clockrate > 0
    End Function

    Public Property line() As LineUD_enum
        Get
            Return _lineUD
        End Get
        Set(ByVal value As LineUD_enum)
            'Prevent segm fault at first step (when line is not yet set)
            If _lineUD = value Then Exit Property
            _lineUD = value
            ' The line may come up from the far end's configuration, so the connected route follows it here.
            If Form1.router(Me.routerID) IsNot Nothing Then Form1.router(Me.routerID).UpdateRoutes4LocalInts(Me.ID, "serial")
            Try
            Catch ex As Exception

            Finally
                ' The connection row is matched on either side, a or b, by this router's map icon
                ' and this port's name (the map writes it with a space, "Serial 1/0"). Only the
                ' first match is updated.
                Dim iconid As Integer = Form1.getIconinMapID(Me.routerID, 0)
                For Each dr As DataRow In Form1.connDS.Connections
                    If dr("iconIDa") = iconid And dr("porta").ToString.Replace(" ", "") = Me.name Then
                        ' Status gets the enum name as text, "up" or "down".
                        dr("Status") = value.ToString
                        Form1.pbMap.Invalidate() 'lourdeur selon protocole 
                        Exit For
                    End If
                    If dr("iconIDb") = iconid And dr("portb").ToString.Replace(" ", "") = Me.name Then
                        dr("Status") = value.ToString
                        Form1.pbMap.Invalidate() 'lourdeur selon protocole
                        Exit For
                    End If
                Next
            End Try

        End Set
    End Property

    Public Property OtherEnd() As OtherEndStruct
        Get
            Return _serialintOtherEnd
        End Get
        Set(ByVal value As OtherEndStruct)
            _serialintOtherEnd = value
        End Set
    End Property

    ''' <summary>
    ''' The peer port, as router ID and serial port ID.
    ''' </summary>
    Public Structure OtherEndStruct
        Dim RouterID As Integer
        Dim SerPortID As Integer
        Sub New(ByVal routerIDnb As Integer, ByVal serportIDnb As Integer)
            RouterID = routerIDnb
            SerPortID = serportIDnb
        End Sub


    End Structure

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
            If Me.line = LineUD_enum.up Then
            End If
        End Set
    End Property

    ' RIP

    Public Property ipSplitHorizon() As Boolean
        Get
            'Return false if encapsulation = FR 
            If Me.encapsulation = Encaps_enum.FrameRelay Then
                ' Frame Relay always reports split horizon off, but the stored value is kept and
                ' comes back once encapsulation changes.
                Return False
            Else
                Return _ipSplitHorizon
            End If
        End Get
        Set(ByVal value As Boolean)
            _ipSplitHorizon = value
        End Set
    End Property

    Public Property ipRIPtriggered() As Boolean
        Get
            Return _ipRipTriggered
        End Get
        Set(ByVal value As Boolean)
            _ipRipTriggered = value
        End Set
    End Property

    Public Enum ipACLinout As Integer
        [in] = 0
        out = 1
    End Enum

    Public Class AccessGroup
        Public Number As Integer
        Public direction As ipACLinout
    End Class

    ''' <summary>
    ''' The setter keeps the given list itself, so later changes by the caller show here.
    ''' </summary>
    Public Property ipAccessGroups() As List(Of AccessGroup)
        Get
            Return _ipAccessGroup
        End Get
        Set(ByVal value As List(Of AccessGroup))
            _ipAccessGroup = value
        End Set
    End Property

    Public Property cdpenable() As Boolean
        Get
            Return _serialintCDPenable
        End Get
        Set(ByVal value As Boolean)
            _serialintCDPenable = value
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

    Public Property encapsulationfr() As FRencaps_enum
        Get
            Return _serialintEncapsulationFR
        End Get
        Set(ByVal value As FRencaps_enum)
            _serialintEncapsulationFR = value
        End Set
    End Property

    Public Property FRdlci() As Integer
        Get
            Return _serialintFRDLCI
        End Get
        Set(ByVal value As Integer)
            _serialintFRDLCI = value
        End Set
    End Property

    Public Property FRdlciIP() As String
        Get
            Return _FRDLCIipaddress
        End Get
        Set(ByVal value As String)
            _FRDLCIipaddress = value
        End Set
    End Property

    Public Property OSPFCost() As Integer
        Get
            Return _ospfCost
        End Get
        Set(ByVal value As Integer)
            _ospfCost = value
        End Set
    End Property

    Public Property OSPFHelloTime() As Integer
        Get
            Return _ospfHelloTime
        End Get
        Set(ByVal value As Integer)
            _ospfHelloTime = value
        End Set
    End Property

    Public Property OSPFDeadInterval() As Integer
        Get
            Return _ospfDeadInterval
        End Get
        Set(ByVal value As Integer)
            _ospfDeadInterval = value
        End Set
    End Property

    Public Property OSPFNetworkType() As OSPFNetworkTypeEnum
        Get
            Return _ospfNetworkType
        End Get
        Set(ByVal value As OSPFNetworkTypeEnum)
            _ospfNetworkType = value
        End Set
    End Property

    Public Sub Delete()
        Me.Finalize()
    End Sub 'Delete

    Public Enum Encaps_enum As Integer
        [default] = 0
        PPP = 1
        FrameRelay = 2
        HDLC = 3
    End Enum

    Public Enum FRencaps_enum As Integer
        none = 0
        ansi = 1
        cisco = 2
        q933a = 3
    End Enum

    Public Enum LineUD_enum As Integer
        down = 0
        up = 1
    End Enum

    Public Enum LinkUD_enum As Integer
        down = 0
        up = 1
    End Enum

    Public Enum OSPFNetworkTypeEnum As Integer
        broadcast = 0
        nonbroadcast = 1
        pointtopoint = 2
        pointtomultipoint = 3
        pointtomultipointbroadcast = 4
    End Enum
End Class
