' Simulates one PC on the network map. It keeps the PC's IP settings and ARP cache, runs the
' commands typed into its console window, and trades FramePacket objects with whatever device sits
' at the other end of its links. A ping goes from ParseCommand to PingSub and then to SendICMP,
' which arms _icmpTimer. Each tick of that timer sends one echo through SendFPacket, and
' SendFPacket calls the neighbour's receive method directly. Replies come back through
' ReceiveFPacket, which stores them for the next tick to report. Three paths share the ARP table:
' frame receive, ping address lookup, and the aging done by PCtimer.
Imports Zenvitra.FramePacket
Imports System.Collections.ObjectModel

Public Class PC

    ''' <summary>
    ''' Records the far end of this PC's link as device ID, device type and port ID. The class only
    ''' stores it and returns it through OtherEnd.
    ''' </summary>
    Structure OtherEndStruct
        Dim devID, devType, FaPortID As Integer

        Public Sub New(ByVal devIDnb As Integer, ByVal devTypenb As Integer, ByVal faportIDnb As Integer)
            devID = devIDnb
            devType = devTypenb
            FaPortID = faportIDnb
        End Sub
    End Structure

    Private _pcId As Integer
    Private _pcHostname As String
    Private _pcInMap As Boolean
    Private _pcConnected As Boolean

    Private _pcIP As String
    Private _pcIPMask As String
    Private _pcIPGateway As String
    Private _pcIPGatewayMAC As String

    Private _pcMac As String

' Interfaces and connected devices in general (OtherEnd)
    Private _pcPortID As Integer
    Private _pcPortname As String

    Private _pcSpeed As Speed_enum
    Private _pcDuplex As Duplex_enum
    Enum Speed_enum
        [default]
        auto
        ten
        hundred
    End Enum
    Enum Duplex_enum
        [default]
        auto
        half
        full
    End Enum
    Private speedActual As Speed_enum
    Private duplexActual As Duplex_enum
    Private _pcIntType As String

    Private _pcNotes As String
    Private _pcPosCU As Point

' Protocol data
    Private _dtARP As dsTables.dtArpDataTable
    ''' <summary>
    ''' Scratch row reused for every cache insert. Each insert first takes a fresh row from
    ''' NewdtArpRow.
    ''' </summary>
    Private _dtARProw As dsTables.dtArpRow

    Friend WithEvents PCtimer As New Timer '- used to age the arp entries
    ''' <summary>
    ''' Drives a ping run at one tick per echo. Its Tag counts the echoes sent so far in the current
    ''' run.
    ''' </summary>
    Friend WithEvents _icmpTimer As New Timer
    ''' <summary>
    ''' Latest echo reply handed over by ReceiveICMPReply. The next tick reads it and clears it, so
    ''' at most one reply is counted per interval.
    ''' </summary>
    Dim receivedIcmpReply As FramePacket
    ''' <summary>
    ''' Echo built by SendICMP and sent again on every tick. Its destination MAC is worked out
    ''' afresh before each send.
    ''' </summary>
    Dim _SentICMPecho As FramePacket
    ''' <summary>
    ''' Echo count for the current run. "ping -n" sets it, and the end of every run puts it back to
    ''' 4.
    ''' </summary>
    Dim _nrOfEchos As Integer = 4
    Dim _nrOfcEchosRCV As Integer
    ''' <summary>
    ''' One-based collection of reply ages in ms, filled by the timer and summarised and emptied by
    ''' ShowPingResults.
    ''' </summary>
    Dim _EchoTime As New Collection
    Private _frameBucket As New Form1.FrameBucketCollection
    Private _processingFrame As Boolean
    Private _framesReceived As Long


    Dim booted As Boolean

    Private _OtherEnd As OtherEndStruct
    Public Property OtherEnd As OtherEndStruct
        Set(value As OtherEndStruct)
            _OtherEnd = value
        End Set
        Get
            OtherEnd = _OtherEnd
        End Get
    End Property

#Region "PC.Declarations"
    ''' <summary>
    ''' Sets port ID to -1, the port name to "Eth. NIC", and creates an empty ARP table.
    ''' </summary>
    Public Sub New(ByVal ID As Integer, ByVal [hostname] As String, ByVal inmap As Boolean)

        Me.ID = ID
        Me.hostname = hostname
        Me.inmap = inmap
        Me.portID = -1
        Me.portname = "Eth. NIC"
        _dtARP = New dsTables.dtArpDataTable
        booted = True

    End Sub
    ''' <summary>
    ''' Creates no ARP table, so arptable must be assigned before any ARP or ping code runs on an
    ''' instance built this way.
    ''' </summary>
    Sub New()

    End Sub

    Public Property ID() As Integer
        Set(ByVal value As Integer)
            _pcId = value
        End Set
        Get
            ID = _pcId
        End Get
    End Property
    Public Property hostname() As String
        Set(ByVal value As String)
            _pcHostname = value
        End Set
        Get
            hostname = _pcHostname
        End Get
    End Property

    Public Property inmap() As Boolean
        Set(ByVal value As Boolean)
            _pcInMap = value
        End Set
        Get
            inmap = _pcInMap
        End Get
    End Property

    Public Property connected() As Boolean
        Set(ByVal value As Boolean)
            _pcConnected = value
        End Set
        Get
            connected = _pcConnected
        End Get
    End Property

    Public Property arptable() As dsTables.dtArpDataTable
        Set(ByVal value As dsTables.dtArpDataTable)
            _dtARP = value
        End Set
        Get
            Return _dtARP
        End Get
    End Property

    Public Property mac() As String
        Set(ByVal value As String)
            _pcMac = value
        End Set
        Get
            mac = _pcMac
        End Get
    End Property

    Public Property portname() As String
        Set(ByVal value As String)
            _pcPortname = value
        End Set
        Get
            portname = _pcPortname
        End Get
    End Property


    Public Property portID() As Integer
        Set(ByVal value As Integer)
            _pcPortID = value
        End Set
        Get
            portID = _pcPortID
        End Get
    End Property


    Public Property ip() As String
        Set(ByVal value As String)
            _pcIP = value
        End Set
        Get
            ip = _pcIP
        End Get
    End Property

    Public Property ipmask() As String
        Set(ByVal value As String)
            _pcIPMask = value
        End Set
        Get
            ipmask = _pcIPMask
        End Get
    End Property

    Public Property ipgateway() As String
        Set(ByVal value As String)
            _pcIPGateway = value
        End Set
        Get
            ipgateway = _pcIPGateway
        End Get
    End Property

    Public Property ipgatewayMac() As String
        Set(ByVal value As String)
            _pcIPGatewayMAC = value
        End Set
        Get
            ipgatewayMac = _pcIPGatewayMAC
        End Get
    End Property

    Public Property speed() As Speed_enum
        Set(ByVal value As Speed_enum)
            _pcSpeed = value
        End Set
        Get
            speed = _pcSpeed
        End Get
    End Property

    Public Property duplex() As Duplex_enum
        Set(ByVal value As Duplex_enum)
            _pcDuplex = value
        End Set
        Get
            duplex = _pcDuplex
        End Get
    End Property

    Public Property inttype() As String
        Set(ByVal value As String)
            _pcIntType = value
        End Set
        Get
            inttype = _pcIntType
        End Get
    End Property

    Public Property notes() As String
        Set(ByVal value As String)
            _pcNotes = value
        End Set
        Get
            notes = _pcNotes
        End Get
    End Property

    Public Property FrameBucket As Form1.FrameBucketCollection
        Set(ByVal value As Form1.FrameBucketCollection)
            _frameBucket = value
        End Set
        Get
            Return _frameBucket
        End Get
    End Property

#End Region

#Region "PC output sub"
    

    Public Sub Delete()
        Finalize()
    End Sub

    ''' <summary>
    ''' Writes to this PC's console window, found by ID in Form1.pcConsole. With useMore False the
    ''' text is appended to the text box as it is. With True it goes through the console's own
    ''' TermOutput after a leading line break. Any exception is caught and dropped, so a failed
    ''' write never reaches the caller.
    ''' </summary>
    Sub TermOutput(ByVal output As String, Optional ByVal useMore As Boolean = False)
        Try
            Select Case useMore
                Case False
                    Form1.pcConsole(ID).TextBoxConsole.AppendText(output)
                Case True
                    Form1.pcConsole(ID).TermOutput(vbCrLf & output)
            End Select
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "PC command processing"
    ''' <summary>
    ''' Matches one console line against exact strings or prefixes, in order. The first match
    ''' handles the line and exits, and a line nothing matches prints "Unknown command".
    ''' </summary>
    Sub ParseCommand(ByVal _Command As String)

        ' A bare "ping" or "telnet" with no target only prints usage.
        If _Command = "ping" Or _Command = "telnet" Then
            TermOutput(vbCrLf & "Usage: " & _Command & " <target IP address> or " & _Command & " <target hostname>" & vbCrLf)
            Exit Sub
        End If

        If _Command.StartsWith("ping -n") Then
            If _Command = "ping -n" Or _Command = "ping -n " Then
                TermOutput(vbCrLf & "Usage: ping -n X <target IP address> or " & _Command & " <target hostname>" & vbCrLf _
                        & "Where X is the number of echo packets you want to send (maximum is 16)." & vbCrLf)
            Else

                Dim targetString As String
                Dim nrOfEcho As String
                targetString = _Command.Substring(8)

                ' The text must end with a one- or two-digit count, a space, and a dotted quad
                ' whose octets are each 0–255.
                If System.Text.RegularExpressions.Regex.IsMatch(targetString, "\d{1,2} ((2[0-4]\d|25[0-5]|[01]?\d\d?)\.){3}(2[0-4]\d|25[0-5]|[01]?\d\d?)$") Then
                    nrOfEcho = System.Text.RegularExpressions.Regex.Match(targetString, "(?<cmdArg>\d{1,2}) ((2[0-4]\d|25[0-5]|[01]?\d\d?)\.){3}(2[0-4]\d|25[0-5]|[01]?\d\d?)$").Groups("cmdArg").ToString

                    ' Counts from 1 to 16 are accepted. A count of "20" prints the first message
                    ' and "0" prints the second.
                    If nrOfEcho > 16 Then
                        TermOutput(vbCrLf & "Number of packets cannot exceed 16." & vbCrLf)
                    ElseIf nrOfEcho < 1 Then
                        TermOutput(vbCrLf & "Number of packets must be at least 1." & vbCrLf)
                    Else
                        targetString = System.Text.RegularExpressions.Regex.Match(targetString, "\d{1,2} (?<cmdArg>((2[0-4]\d|25[0-5]|[01]?\d\d?)\.){3}(2[0-4]\d|25[0-5]|[01]?\d\d?))$").Groups("cmdArg").ToString()
                        ' Sets the count that _icmpTimer_Tick compares its Tag against to end the
                        ' run.
                        _nrOfEchos = nrOfEcho
                        PingSub(Me.ID, targetString)
                    End If
                Else
                    TermOutput(vbCrLf & "Usage: ping -n X <target IP address> or " & _Command & " <target hostname>" & vbCrLf _
                        & "Where X is the number of echo packets you want to send (maximum is 16)." & vbCrLf)
                End If
            End If
            Exit Sub
        End If

        If _Command.StartsWith("ping ") Then

            If _Command.StartsWith("ping ") Then
                Dim targetString As String
                targetString = _Command.Substring(5)

                ' Both branches pass the text to PingSub. PingSub prints an error itself when the
                ' text is not returned unchanged by IPaddy.parse.
                If System.Text.RegularExpressions.Regex.IsMatch(targetString, "((2[0-4]\d|25[0-5]|[01]?\d\d?)\.){3}(2[0-4]\d|25[0-5]|[01]?\d\d?)$") Then
                    PingSub(Me.ID, targetString)
                Else
                    PingSub(Me.ID, targetString)
                End If

            End If
            Exit Sub

        End If

        If _Command.StartsWith("telnet") Then
            Dim target As String
            ' Text after "telnet ". The flag passed to TelnetSub is True when that text differs
            ' from what IPaddy.parse returns for it.
            target = _Command.Substring(7)
           
            If target = IPaddy.parse(target) Then
                TelnetSub(target)
            Else
                TelnetSub(target, True)
            End If
            Exit Sub
        End If

        ' Closes this PC's console window, looked up by ID.
        If _Command = "exit" Or _Command = "exit " Then
            Form1.pcConsole(Me.ID).Close()
            Exit Sub
        End If

        ' Accepts the bare command, the command with a trailing space, and "/all"; all three print
        ' the same output.
        If _Command = "ipconfig" Or _Command = "ipconfig " Or _Command = "ipconfig /all" Then
            IPconfig(Me.ID)
            Exit Sub
        End If

        If _Command = "arp" Or _Command = "arp " Or _Command = "arp -a" Then
            ArpCmd(Me.ID)
            Exit Sub
        End If

        ' Three spellings that all empty the ARP cache.
        If _Command = "arp -c" Or _Command = "arp -d *" Or _Command = "arp -d*" Then
            ClearArp(Me.ID)
            Exit Sub
        End If

        If _Command = "help" Or _Command = "help " Then
            ShowPCHelp(Me.ID)
            Exit Sub
        End If

        TermOutput(vbCrLf & "Unknown command" & vbCrLf)

    End Sub
#End Region

#Region "PC Receive"

    ''' <summary>
    ''' Receives frames from a neighbour's send. It handles ICMP and ARP by fpType and ignores every
    ''' other type.
    ''' </summary>
    Public Sub ReceiveFPacket(ByVal fp As FramePacket)
        Select Case fp.fpType

#Region "PC.Receive.ICMP"
            Case Is = FramePacket.fpTypeEnum.ICMP

                'RFC 792, RFC 1122, RFC 1123, Page 37, Section 3.2.2.6 Echo Request/Reply Message
                If fp._ICMPtype = 0 Then

                    ' In this code ICMP type 0 is an echo request and type 1 a reply. A request is
                    ' answered only when both its IP and MAC are this PC's, and the reply swaps
                    ' the source and destination addresses.
                    If fp._DestinationIP = ip And fp._DestinationMAC = mac Then
                        Dim responseFramePacket As New FramePacket(FramePacket.fpTypeEnum.ICMP)
                        responseFramePacket.Age += fp.Age       'response is always send back with the Age number the request frame had
                        responseFramePacket._ICMPtype = 1
                        responseFramePacket._SourceIP = Me.ip
                        responseFramePacket._SourceMAC = Me.mac
                        responseFramePacket._DestinationMAC = fp._SourceMAC
                        responseFramePacket._DestinationIP = fp._SourceIP

                        'Store source MAC, source IP in ARP table

                        If IPaddy.InSameSubnet(ip, ipmask, fp._SourceIP, False) Then
                            ' For a requester on the local subnet, its IP and MAC are taken from
                            ' the request and cached with age 0 if not already present. The reply
                            ' then goes straight back to the requester's MAC.
                            If Not InArpCache(fp._SourceIP) Then
                                _dtARProw = Me.arptable.NewdtArpRow
                                _dtARProw.IP = fp._SourceIP
                                _dtARProw.MAC = fp._SourceMAC
                                _dtARProw.Age = 0
                                Me.arptable.AdddtArpRow(_dtARProw)
                                Me.arptable.AcceptChanges()
                            End If

                            If Not InArpCache(fp._SourceIP) Then
                                SendArpRequest(fp._SourceIP)
                            End If

                            SendFPacket(ID, responseFramePacket)
                        Else
                            'not in same subnet - forward to default gateway
                            If ipgateway <> Nothing Then

                                ' When the gateway MAC is unknown, an ARP request for the gateway
                                ' goes out first. Once the ARP reply branch below has learned that
                                ' MAC, later replies take the Else path: addressed to the
                                ' gateway's MAC but still carrying the requester's IP.
                                If _pcIPGatewayMAC = Nothing Then
                                    SendArpRequest(ipgateway)
                                    SendFPacket(ID, responseFramePacket)
                                Else
                                    responseFramePacket._DestinationMAC = _pcIPGatewayMAC
                                    responseFramePacket._DestinationIP = fp._SourceIP
                                    SendFPacket(ID, responseFramePacket)
                                End If
                            End If
                        End If
                    End If
                    'RFC 792, RFC 1122, RFC 1123, Page 37, Section 3.2.2.6 Echo Request/Reply Message
                ElseIf fp._ICMPtype = 1 Then
                    ' Replies count only when addressed to this PC's IP and MAC. They are passed
                    ' to ReceiveICMPReply for the echo timer to report.
                    If fp._DestinationIP = ip And fp._DestinationMAC = mac Then
                        ReceiveICMPReply(fp)

                    End If
                End If

#End Region

#Region "PC.Receive.ARP"

            Case Is = FramePacket.fpTypeEnum.ARP
                ' A request is answered only when broadcast to ffff.ffff.ffff and asking for this
                ' PC's IP.
                If fp._ARPtype = FramePacket.arpTypeEnum.Request Then
                    If fp._DestinationMAC = "ffff.ffff.ffff" Then
                        If fp._ARPtargetIP = ip Then                                                                        'if PC is requested IP
                            ' Learning is skipped when the request comes from this PC's own IP.
                            If Not fp._ARPsourceIP = ip Then
                                'delete arp cache
                                If arptable.Count > 0 Then
                                    ' Deletes the first row that matches either the IP or the MAC,
                                    ' so a host that changed address does not leave a second
                                    ' entry. A fresh row with age 0 replaces it.
                                    For Each ar As dsTables.dtArpRow In arptable
                                        If ar("IP") = fp._ARPsourceIP Or ar("MAC") = fp._ARPsourceMAC Then
                                            ar.Delete()
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' Commits the delete before the new row is added.
                                arptable.AcceptChanges()

                                _dtARProw = arptable.NewdtArpRow
                                _dtARProw.IP = fp._ARPsourceIP
                                _dtARProw.MAC = fp._ARPsourceMAC
                                _dtARProw.Age = 0
                                arptable.AdddtArpRow(_dtARProw)
                                arptable.AcceptChanges()
                            End If

                            ' The reply goes unicast to the requester's MAC and carries this PC's
                            ' IP–MAC pair as the ARP source.
                            Dim responseFramePacket As New FramePacket(FramePacket.fpTypeEnum.ARP)
                            responseFramePacket._ARPtype = FramePacket.arpTypeEnum.Reply
                            responseFramePacket._SourceMAC = Me.mac
                            responseFramePacket._DestinationMAC = fp._ARPsourceMAC
                            responseFramePacket._ARPsourceMAC = Me.mac
                            responseFramePacket._ARPsourceIP = Me.ip
                            responseFramePacket._ARPtargetMAC = fp._ARPsourceMAC
                            responseFramePacket._ARPtargetIP = fp._ARPsourceIP
                            SendFPacket(ID, responseFramePacket)

                        End If
                    End If
                ElseIf fp._ARPtype = FramePacket.arpTypeEnum.Reply Then
                    ' A reply is accepted only when addressed to this PC at both the frame and ARP
                    ' level, and not sent by this PC itself.
                    If fp._DestinationMAC = Me.mac Then
                        If fp._ARPtargetIP = Me.ip And fp._ARPtargetMAC = Me.mac AndAlso fp._ARPsourceMAC <> Me.mac AndAlso fp._ARPsourceIP <> Me.ip Then
                            ' Learns the gateway MAC, which PingSub and the echo timer use for
                            ' off-subnet targets.
                            If fp._ARPsourceIP = ipgateway Then
                                _pcIPGatewayMAC = fp._ARPsourceMAC
                            End If

                            'scan for stale entries 
                            If arptable.Count > 0 Then
                                ' Unlike the request path, this loop removes every matching row,
                                ' not just the first. Delete only marks rows; AcceptChanges after
                                ' the loop removes them, so the rows being looped over do not
                                ' change during the loop.
                                For Each ar As dsTables.dtArpRow In arptable
                                    If ar("IP") = fp._ARPsourceIP Or ar("MAC") = fp._ARPsourceMAC Then
                                        ar.Delete()
                                    End If
                                Next
                            End If
                            arptable.AcceptChanges()

                            _dtARProw = arptable.NewdtArpRow
                            _dtARProw.IP = fp._ARPsourceIP
                            _dtARProw.MAC = fp._ARPsourceMAC
                            _dtARProw.Age = 0
                            arptable.AdddtArpRow(_dtARProw)
                            arptable.AcceptChanges()

                        End If
                    End If
                End If
#End Region

        End Select
    End Sub

#End Region

#Region "PC Send"

    ''' <summary>
    ''' Delivers a frame over each link in Form1.connDS.Connections that has this PC's map icon at
    ''' either end. The PC must be connected and have an IP; otherwise a message is printed and
    ''' nothing is sent.
    ''' </summary>
    Public Sub SendFPacket(ByVal pc As Integer, ByVal fp As FramePacket)
        If connected = False Then
            TermOutput(vbCrLf & "VNT: Source PC is not physically connected" & vbCrLf)
            Exit Sub
        End If

        If ip = Nothing Then
            TermOutput(vbCrLf & "VNT: Source PC does not have IP address configured" & vbCrLf)
            Exit Sub
        End If

        Dim iconB As Integer
        Dim portB, portA As String

        ' Finds this PC's icon on the map. The 2 matches the device type the code stamps on PC
        ' frames.
        Dim myIcon = Form1.getIconinMapID(ID, 2)

        For Each dr As DataRow In Form1.connDS.Connections

            ' Connection rows have two ends. These branches reorder them so that portA is always
            ' this PC's port and iconB is always the far device.
            If dr("iconIDa") = myIcon Then                                        'PC is porta

                iconB = dr("iconIDb")
                portB = dr("portB")
                portA = dr("portA")
            ElseIf dr("iconIDb") = myIcon Then                                        'pc is portb 
                iconB = dr("iconIDa")
                portB = dr("portA")
                portA = dr("portB")
            Else
                Continue For
            End If

            ' A link whose Status is not "up" prints a message, and the frame is not delivered on
            ' that link.
            If Not dr("Status") = "up" Then
                TermOutput(vbCrLf & "VNT: Link status is down" & vbCrLf)
            Else
                ' Stamps the sender's identity and ports on the frame and resets HTL, Age and
                ' fromQueue. The receiver gets this same object, not a copy.
                fp._deviceID = Me.ID
                fp._deviceType = 2
                fp._sourceInterface = portA
                fp._DestinationInterface = portB
                fp._HTL = 0
                fp.Age = 0
                fp.fromQueue = False
                ' Delivery is a direct, synchronous call on the far device, chosen by its type: 2
                ' for a PC, 0 for a router, 1 for a switch. Any other type receives nothing.
                If Form1.devinmap(iconB).Type = 2 Then                     'connected to a PC
                    Form1.pc(Form1.devinmap(iconB).VnetdevID).ReceiveFPacket(fp)
                ElseIf Form1.devinmap(iconB).Type = 0 Then
                    Form1.router(Form1.devinmap(iconB).VnetdevID).ReceiveFrame(fp)
                ElseIf Form1.devinmap(iconB).Type = 1 Then
                    Form1.switch(Form1.devinmap(iconB).VnetdevID).ReceiveFrame(fp)
                End If

            End If

        Next


    End Sub
#End Region


#Region "Protocols"
    ''' <summary>
    ''' Starts a ping. Loopback targets are answered locally. Otherwise the code picks a next-hop
    ''' MAC, if one is known, and calls SendICMP, which only arms the timer.
    ''' </summary>
    Private Sub PingSub(ByVal pc As Integer, ByVal target As String)
        Dim strIP, targetHostname As String
        strIP = ""
        targetHostname = ""
        Dim n As Integer

        ' This PC's own IP, any 127.x address, or "localhost" get four canned replies printed at
        ' once. No frame is sent and the timer is not touched. Nothing is printed if the PC has no
        ' IP or no link.
        If target = Me.ip Or target.StartsWith("127.") Or target = "localhost" Then
            If ip <> Nothing And connected Then
                TermOutput(vbCrLf & vbCrLf & "Pinging IP address " & target & ", with 32 bytes data: " & vbCrLf & vbCrLf)
                For n = 0 To 3
                    TermOutput("Reply from " & target & ": bytes=32 time=<1 ms TTL=128" & vbCrLf)
                Next
            End If
            Exit Sub
        End If

        ' Rejects any text that IPaddy.parse does not return unchanged.
        If target = IPaddy.parse(target) Then
            strIP = target
        Else
            TermOutput(vbCrLf & "VNT: target is not a valid IP address" & vbCrLf)
            Exit Sub
        End If

        ' On the same subnet with no cached entry, an ARP request goes out and the echo is armed
        ' without a MAC. The timer looks up the MAC again before each send, so an ARP reply that
        ' arrives before the first tick lets the first echo go out.
        If IPaddy.InSameSubnet(Me.ip, Me.ipmask, strIP, False) Then
            If Not InArpCache(strIP) Then
                SendArpRequest(strIP)
                TermOutput(vbCrLf & vbCrLf & "Pinging IP address " & strIP & ", with 32 bytes data: " & vbCrLf & vbCrLf)
                SendICMP(strIP)
            Else
                TermOutput(vbCrLf & vbCrLf & "Pinging IP address " & strIP & ", with 32 bytes data: " & vbCrLf & vbCrLf)
                SendICMP(strIP, IP2MAC(strIP))
            End If
        Else
            'not in same subnet - forward to default gateway
            If ipgateway = Nothing Then
                ' The echo is still armed with no gateway configured. Unless a gateway MAC was set
                ' through ipgatewayMac, each tick finds no MAC, sends nothing, and reports a
                ' timeout.
                TermOutput(vbCrLf & vbCrLf & "Pinging IP address " & strIP & ", with 32 bytes data: " & vbCrLf & vbCrLf)
                TermOutput(vbCrLf & "VNT: No default gateway configured." & vbCrLf)
                SendICMP(strIP)
            Else
                ' While the gateway MAC is unknown, an ARP request goes to the gateway. The echo
                ' waits on the timer, which reads _pcIPGatewayMAC again on every tick.
                If _pcIPGatewayMAC = Nothing Then
                    SendArpRequest(ipgateway)
                    TermOutput(vbCrLf & vbCrLf & "Pinging IP address " & strIP & ", with 32 bytes data: " & vbCrLf & vbCrLf)
                    SendICMP(strIP)
                Else
                    TermOutput(vbCrLf & vbCrLf & "Pinging IP address " & strIP & ", with 32 bytes data: " & vbCrLf & vbCrLf)
                    SendICMP(strIP, _pcIPGatewayMAC)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ages the ARP cache on each PCtimer tick. Column 2 goes up by one, and rows whose count
    ''' passes 300 are marked deleted; AcceptChanges after the loop removes them. InArpCache resets
    ''' the counter to 1 on every hit, so entries in use stay.
    ''' </summary>
    Private Sub PCtimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PCtimer.Tick

        'update expiration timer for ARP and remove entry if needed
        For Each ar As dsTables.dtArpRow In arptable
            ar(2) += 1
            If ar(2) > 300 Then
                ar.Delete()
            End If
        Next
        arptable.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Runs the echo sequence. With _nrOfEchos at 4: tick 1 (Tag 0) sets 1500 ms and sends echo 1,
    ''' so Tag becomes 1. Ticks 2–4 each report the previous echo and send the next, so Tag becomes
    ''' 2, 3, then 4. Tick 5 reports echo 4, finds Tag equal to 4, and prints the summary. Four
    ''' echoes take five ticks.
    ''' </summary>
    Private Sub _icmpTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _icmpTimer.Tick
        'stop timer on enter
        _icmpTimer.Enabled = False

        ' Tag above 0 means an echo went out on the previous tick. No reply by now is reported as
        ' a timeout, so a reply must arrive within one interval.
        If _icmpTimer.Tag > 0 Then
            If receivedIcmpReply Is Nothing Then
                TermOutput("Request timed out." & vbCrLf)
            Else
                TermOutput("Reply from " & receivedIcmpReply._SourceIP & ": bytes=32 time=" & receivedIcmpReply.Age & " ms TTL=128" & vbCrLf)
                _EchoTime.Add(receivedIcmpReply.Age)
                receivedIcmpReply = Nothing
                _nrOfcEchosRCV += 1
            End If
        Else
            ' Reached only on the first tick. The wait before that tick is whatever interval the
            ' timer already had; from here on echoes are 1500 ms apart.
            _icmpTimer.Interval = 1500
        End If

        'end of timer reached - terminate and prepare summaries and clean up
        If _icmpTimer.Tag = _nrOfEchos Then
            _icmpTimer.Enabled = False
            _icmpTimer.Tag = 0
            ShowPingResults(_SentICMPecho._DestinationIP, _nrOfEchos, _nrOfcEchosRCV, _EchoTime)
            Form1.pcConsole(ID).busy = False
            Form1.pcConsole(ID).Newline()
            _nrOfEchos = 4
            _nrOfcEchosRCV = 0

            'send one ping, increase tag
        ElseIf _icmpTimer.Tag < _nrOfEchos Then
            ' The destination MAC is worked out again before every send, from the ARP cache or the
            ' gateway MAC, so entries learned during the run are used.
            If IPaddy.InSameSubnet(_SentICMPecho._DestinationIP, _pcIPMask, _SentICMPecho._SourceIP, False) Then
                _SentICMPecho._DestinationMAC = IP2MAC(_SentICMPecho._DestinationIP)
            Else
                _SentICMPecho._DestinationMAC = _pcIPGatewayMAC
            End If

            ' With no known MAC, no frame goes out this round, and the next tick reports that echo
            ' as timed out.
            If _SentICMPecho._DestinationMAC <> "" Then
                SendFPacket(Me.ID, _SentICMPecho)
            End If
            _icmpTimer.Tag += 1
            _icmpTimer.Enabled = True

            'time to terminate - display summary and terminate
        Else
            ' Reached only if Tag has passed _nrOfEchos. Does the same cleanup as the normal end
            ' of a run.
            _icmpTimer.Enabled = False
            _icmpTimer.Tag = 0
            ShowPingResults(_SentICMPecho._DestinationIP, _nrOfEchos, _nrOfcEchosRCV, _EchoTime)
            Form1.pcConsole(ID).busy = False
            Form1.pcConsole(ID).Newline()
            _nrOfEchos = 4
            _nrOfcEchosRCV = 0
        End If
    End Sub

    ''' <summary>
    ''' Prints the run's statistics. For loss, 4 sent and 3 received gives 100 − 75 = 25% loss.
    ''' </summary>
    Private Sub ShowPingResults(ByVal target As String, ByVal nrOfEchosSND As Integer, ByVal nrOfEchosRCV As Integer, ByVal echoTimes As Collection)
        Try

            Dim TotalEchoTime, minEcho, maxEcho, i As Integer

            TermOutput(vbCrLf & "Ping statistics for " & target & ":" & vbCrLf)
            TermOutput("    Packets: Sent = " & nrOfEchosSND & ", Received = " & nrOfEchosRCV _
                                & ", Lost = " & nrOfEchosSND - nrOfEchosRCV _
                                & " (" & 100 - ((nrOfEchosRCV / nrOfEchosSND) * 100) & "% loss)," & vbCrLf)

            If echoTimes.Count > 0 Then

                ' The minimum starts at 1500, above any age ReceiveICMPReply accepts (it drops
                ' anything over 940), so the first value always replaces it. The Collection is
                ' one-based.
                minEcho = 1500
                maxEcho = echoTimes.Item(1)
                For i = 1 To echoTimes.Count
                    TotalEchoTime += echoTimes.Item(i)
                    If echoTimes.Item(i) < minEcho Then
                        minEcho = echoTimes.Item(i)
                    End If
                    If echoTimes.Item(i) > maxEcho Then
                        maxEcho = echoTimes.Item(i)
                    End If
                Next
                ' Storing the mean in an Integer rounds it. Ages 10 and 11 give 10.5, which is
                ' stored as 10 because VB rounds halves to even.
                TotalEchoTime = TotalEchoTime / echoTimes.Count

                TermOutput("Approximate round trip times in milli-seconds:" & vbCrLf _
                                & "    Minimum = " & minEcho.ToString & "ms, Maximum = " & maxEcho.ToString _
                                & "ms, Average = " & TotalEchoTime.ToString & "ms, " & vbCrLf)
            End If

            ' Empties the shared collection so the next run starts with no ages.
            echoTimes.Clear()

        Catch ex As Exception
            MsgBox("Something went wrong with ping stats output", MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an echo request (type 0) and stores it for the timer but does not send it; the first
    ''' tick does that. Marks the console busy until the run ends. An empty targetMAC leaves the
    ''' destination MAC unset, and the timer fills it in.
    ''' </summary>
    Private Sub SendICMP(ByVal targetIP As String, Optional ByVal targetMAC As String = "")
        Dim fp As New FramePacket(FramePacket.fpTypeEnum.ICMP)
        fp._ICMPtype = 0
        fp._SourceIP = Me.ip
        fp._SourceMAC = Me.mac
        If Not targetMAC = "" Then
            fp._DestinationMAC = targetMAC
        End If
        fp._DestinationIP = targetIP

        'store sent frame for timer based repetition
        _SentICMPecho = New FramePacket(FramePacket.fpTypeEnum.ICMP)
        _SentICMPecho = fp

        Form1.pcConsole(ID).busy = True
        _icmpTimer.Enabled = True
        _icmpTimer.Tag = 0

    End Sub

    Public Sub ReceiveICMPReply(ByVal fp As FramePacket)
        Try
            ' A reply with Age over 940 is ignored, so that echo is reported as timed out. A
            ' second reply within one interval overwrites the first.
            If fp.Age > 940 Then Exit Sub

            receivedIcmpReply = New FramePacket(FramePacket.fpTypeEnum.ICMP)
            receivedIcmpReply = fp

        Catch ex As Exception
            MsgBox("_icmpTimer = " & _icmpTimer.Tag, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a row's IP equals the target. A hit also resets column 2, the counter
    ''' PCtimer_Tick increments, to 1, so each lookup refreshes the entry. An empty table gives
    ''' False.
    ''' </summary>
    Private Function InArpCache(ByVal targetip As String) As Boolean
        Dim ArpResult As Boolean

        If arptable.Count > 0 Then
            For Each ar As dsTables.dtArpRow In arptable
                If ar("IP") = targetip Then
                    ar(2) = 1
                    ArpResult = True
                    Exit For
                End If
            Next
        Else
            Return False
        End If

        Return ArpResult
    End Function

    ''' <summary>
    ''' Returns the MAC of the first row with this IP, or "" when there is none. Callers treat "" as
    ''' unknown.
    ''' </summary>
    Private Function IP2MAC(ByVal targetip As String) As String
        Dim ArpResult As String = ""

        If arptable.Count > 0 Then
            For Each ar As dsTables.dtArpRow In arptable
                If ar("IP") = targetip Then
                    ArpResult = ar("MAC")
                    Exit For
                End If
            Next
        Else
            Return ""
        End If

        Return ArpResult
    End Function

    Private Sub TelnetSub(ByVal target As String, Optional ByVal isHostname As Boolean = False)

    End Sub
#End Region

#Region "ARP"
    ''' <summary>
    ''' Broadcasts a request for targetIP's MAC. The answer comes later through the ARP reply branch
    ''' of ReceiveFPacket, not as a return value.
    ''' </summary>
    Private Sub SendArpRequest(ByVal targetIP As String)
        Dim fp As New FramePacket(FramePacket.fpTypeEnum.ARP)
        fp._ARPtype = FramePacket.arpTypeEnum.Request
        fp._SourceMAC = Me.mac
        fp._DestinationMAC = "ffff.ffff.ffff"
        fp._ARPsourceMAC = Me.mac
        fp._ARPsourceIP = Me.ip
        fp._ARPtargetMAC = ""
        fp._ARPtargetIP = targetIP

        SendFPacket(Me.ID, fp)
    End Sub

    ''' <summary>
    ''' Lists the cache in columns padded to 22 and 23 characters, reading the table through
    ''' Form1.pc(pc). Every caller passes Me.ID.
    ''' </summary>
    Private Sub ArpCmd(ByVal pc As Integer)
        Dim resultString As String

        If Form1.pc(pc).arptable.Count > 0 Then
            resultString = "Interface: " & Form1.pc(pc).ip & " --- 0x1" & vbCrLf
            resultString += "Internet-address      Physical address       Type" & vbCrLf
            For Each dr As dsTables.dtArpRow In Form1.pc(pc).arptable
                resultString += dr("IP").ToString.PadRight(22, CType(" ", Char))
                resultString += dr("MAC").ToString.PadRight(23, CType(" ", Char))
                resultString += "Dynamic" + vbCrLf
            Next
            TermOutput(vbCrLf & resultString)
        Else
            TermOutput(vbCrLf & "No ARP entries found" & vbCrLf)
        End If



    End Sub

    ''' <summary>
    ''' Empties the cache only. The gateway MAC is held separately in _pcIPGatewayMAC, so off-subnet
    ''' pings keep using the one already learned.
    ''' </summary>
    Private Sub ClearArp(ByVal pc As Integer)
        Form1.pc(pc).arptable.Clear()
    End Sub
#End Region

#Region "Basic commands"

    ''' <summary>
    ''' Prints the settings read through Form1.pc(pc), which callers pass as Me.ID. Empty settings
    ''' show as blank values.
    ''' </summary>
    Private Sub IPconfig(ByVal pc As Integer)


        Dim resultString As String

        resultString = "Hostname:         " & Form1.pc(pc).hostname & vbCrLf
        resultString += "MAC Address:      " & Form1.pc(pc).mac & vbCrLf
        resultString += "IP Address:       " & Form1.pc(pc).ip & vbCrLf
        resultString += "Subnet Mask:      " & Form1.pc(pc).ipmask & vbCrLf
        resultString += "Default Gateway:  " & Form1.pc(pc).ipgateway

        TermOutput(vbCrLf & resultString & vbCrLf)
    End Sub

    ''' <summary>
    ''' Prints the fixed list of commands that ParseCommand recognises.
    ''' </summary>
    Private Sub ShowPCHelp(ByVal pc As Integer)
        Dim resultString As String


        resultString = "PC configuration commands and utilities:" & vbCrLf & _
        "  arp (arp -a)         Display and manage the contents of the ARP cache table" & vbCrLf & _
        "  arp -c (or arp -d *) Clear the contents of the ARP cache table" & vbCrLf & _
        "  exit                 Close this window" & vbCrLf & _
        "  help                 Display this help output" & vbCrLf & _
        "  ipconfig             Display the local IP configuration" & vbCrLf & _
        "  ping                 Send ICMP echo messages to specified target" & vbCrLf & _
        "  ping -n X            Send X number of ICMP echo messages (max 16) to specified target" & vbCrLf & _
        "  telnet               Open a telnet connection to specified target"

        TermOutput(vbCrLf & resultString & vbCrLf)

    End Sub

#End Region
End Class
