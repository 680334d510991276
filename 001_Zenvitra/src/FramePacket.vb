''' <summary>
''' Holds one simulated network frame as a set of public fields grouped by protocol, with fpType
''' deciding which group is meaningful. The typed constructor allocates the per-protocol containers
''' (VTP subset table, RIP route table, OSPF packet) only for the matching type, so the Add...Entry
''' helpers and the OSPF fields work only on packets built that way. Clone makes a new packet of a
''' requested type. It copies the shared addressing, interface and encapsulation fields in every
''' case, plus the protocol group chosen by that requested type. STP data is not kept in fields but
''' in the late-bound Frame object.
''' </summary>
Public Class FramePacket

    ''' <summary>
    ''' The typed constructor branches on this value and the _DestinationInterface setter reads it
    ''' for its ARP check; Clone branches on its own ftype argument instead.
    ''' </summary>
    Public fpType As fpTypeEnum

    ' Inventory
    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public _HTL As Integer
    Public _deviceType As Integer
    Public _deviceID As Integer

    ' Interface
    '***********************************************************************************************************************
    Public sourceInterface As String
    Public DestinationInterface As String

    ''' <summary>
    ''' The setter shows a modal message when the new name begins with "Fast" and stores the value
    ''' once the box is closed; assigning Nothing throws because StartsWith is called on the value.
    ''' </summary>
    Public Property _sourceInterface() As String
        Get
            Return sourceInterface
        End Get
        Set(ByVal value As String)
            If value.StartsWith("Fast") Then MsgBox("dest int set as ""FastEthernet""")
            sourceInterface = value
        End Set
    End Property
    ''' <summary>
    ''' The setter shows a message for names beginning with "Fast", or when an ARP packet marked
    ''' fromQueue gets a name beginning with "Eth"; the value is stored either way. Example: fpType
    ''' = ARP, fromQueue = True and value "Eth0" shows the queue message.
    ''' </summary>
    Public Property _DestinationInterface() As String
        Get
            Return DestinationInterface
        End Get
        Set(ByVal value As String)
            If value.StartsWith("Fast") Then
                MsgBox("dest int set as ""FastEthernet""")
            ElseIf fpType = fpTypeEnum.ARP And value.StartsWith("Eth") AndAlso fromQueue Then
                MsgBox("dest int set to ""Eth Nic"" while in queue")
            End If
            DestinationInterface = value
        End Set
    End Property

    ' Packet
    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public _SourceMAC As String
    Public _DestinationMAC As String
    Public _SourceIP As String
    Public _DestinationIP As String
    Public _SourceHost As String
    Public Sframe As Boolean


    Public Encapsulation As Encaps_enum
    Public EncapsulationFR As FRencaps_enum
    Enum Encaps_enum
        [default] = 0
        PPP = 1
        FrameRelay = 2
        HDLC = 3
    End Enum
    Enum FRencaps_enum
        none = 0
        ansi = 1
        cisco = 2
        q933a = 3
    End Enum


    Public Age As Integer
    ''' <summary>
    ''' Read by the _DestinationInterface setter, so fpType and fromQueue must be set before the
    ''' interface is assigned for the ARP check to see them.
    ''' </summary>
    Public fromQueue As Boolean

    ' ARP
    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public _ARPtype As arpTypeEnum
    Public _ARPsourceMAC As String
    Public _ARPsourceIP As String
    Public _ARPtargetMAC As String
    Public _ARPtargetIP As String
    Public _ARPgratious As Boolean
    Enum arpTypeEnum
        Request = 0
        Reply = 1
    End Enum
    ''' <summary>
    ''' Copies the arguments one to one into the ARP group. ARPtype arrives as an Integer and is
    ''' converted implicitly to arpTypeEnum, so 0 means Request and 1 means Reply; any other number
    ''' is stored unchecked.
    ''' </summary>
    Public Sub fillARPfields(ByVal ARPtype As Integer, ByVal ARPsourceMAC As String, ByVal ARPsourceIP As String, ByVal ARPtargetMAC As String, ByVal ARPtargetIP As String, ByVal ARPgratious As Boolean)
        _ARPtype = ARPtype
        _ARPsourceMAC = ARPsourceMAC
        _ARPsourceIP = ARPsourceIP
        _ARPtargetMAC = ARPtargetMAC
        _ARPtargetIP = ARPtargetIP
        _ARPgratious = ARPgratious
    End Sub

    ' ICMP
    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public _ICMPtype As Integer

    ' TCP/UDP
    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public _Port As Integer
    Public HTTPtype As Integer

    ' CDP
    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public CDPplatform As String
    Public CDPversion As String
    Public CDPduplex As String
    Public CDPcapability As String
    Public CDPholdtime As Integer


    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public _SourceTrunkMode As TrunkMode_enum
    Public _SourceTrunkOpMode As TrunkMode_enum
    Public VlanTag As Integer
    Public VTPdomain As String
    Public VTPrevnr As Long
    Public VTPtype As VTPtype_enum
    Public VTPpassword As String
    Public VTPUpdaterID As String
    Public VTPsubset As dsTables.dtVTPSubsetDataTable
    Enum TrunkMode_enum
        dynamicdesirable = 0
        dynamicauto = 1
        access = 2
        trunk = 3
    End Enum
    Enum VTPtype_enum
        summaryad = 0
        subsetad = 1
        adrequest = 2
        join = 3
    End Enum
    ''' <summary>
    ''' Appends one row to VTPsubset with the values placed by column position, so the argument
    ''' order must match the table's column order. The table exists only when the packet was built
    ''' with type VTP; otherwise Rows is reached through Nothing and throws.
    ''' </summary>
    Public Sub AddSubsetEntry(ByVal id As Integer, ByVal name As String, ByVal status As String, ByVal change As String, ByVal revnr As Long)
        Me.VTPsubset.Rows.Add(id, name, status, change, revnr)
    End Sub


    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public RIProutes As dsTables.dtRIProuteDataTable
    ''' <summary>
    ''' Same positional rule as AddSubsetEntry; RIProutes exists only for packets constructed as
    ''' RIP.
    ''' </summary>
    Public Sub AddRIProuteEntry(ByVal id As Integer, ByVal network As String, ByVal prefix As String, ByVal metric As Integer, ByVal OutgoingIF As String, ByVal version As Integer)
        Me.RIProutes.Rows.Add(id, network, prefix, metric, OutgoingIF, version)
    End Sub

    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public EIGRPtype As EIGRPTypeEnum
    Enum EIGRPTypeEnum
        hello = 0
        update = 1
        query = 2
        reply = 3
    End Enum
    ''' <summary>
    ''' Nested holder for OSPF hello data. Only the typed constructor creates an instance, for OSPF
    ''' packets, and Clone does not carry its field values over.
    ''' </summary>
    Public Class OSPFpacketClass
        'hello
        Public OSPFtype As OSPFTypeEnum
        Public sourceRID As String
        Public sourcePriority As Integer
        Public sourceState As HelloEnum
        Public sourceAreaID As Integer
        Public sourceDR_RID As String
        Public sourceBDR_RID As String
        Public HelloRIDSeen As String

        ''' <summary>
        ''' Members are numbered from 0 in declaration order, so down = 0 and full = 7.
        ''' </summary>
        Enum HelloEnum
            down
            attempt
            init
            twoway
            exstart
            exchange
            loading
            full
        End Enum
        Enum OSPFTypeEnum
            Hello
            DD
            LSR
            LSU
            LSAck
        End Enum
    End Class
    Public OSPFpacket As OSPFpacketClass

    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Enum fpTypeEnum
        ICMP
        ARP
        ARPreply
        CDP
        RIP
        EIGRP
        OSPF
        DTP
        STP
        VTP
        HTTP
    End Enum

    '***********************************************************************************************************************
    '***********************************************************************************************************************
    Public Frame As Object

    ''' <summary>
    ''' Allocates only the container its own protocol uses: a VTP subset table, a RIP route table or
    ''' an OSPF packet. Every other type leaves all three as Nothing.
    ''' </summary>
    Public Sub New(ByVal type As fpTypeEnum)
        fpType = type
        If fpType = fpTypeEnum.VTP Then VTPsubset = New dsTables.dtVTPSubsetDataTable
        If fpType = fpTypeEnum.RIP Then RIProutes = New dsTables.dtRIProuteDataTable
        If fpType = fpTypeEnum.OSPF Then OSPFpacket = New OSPFpacketClass
    End Sub
    ''' <summary>
    ''' Leaves fpType at ICMP and every container as Nothing, so the Add...Entry helpers cannot be
    ''' used on such a packet until a table is assigned.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Builds the copy through the typed constructor, so it gets the containers for ftype. It then
    ''' copies the common fields, followed by the field group picked by ftype rather than by
    ''' Me.fpType. The RIP, VTP and STP branches read source data that exists only if the source was
    ''' built as that same type.
    ''' </summary>
    Public Function Clone(ByVal ftype As fpTypeEnum) As FramePacket
        Dim fp As New FramePacket(ftype)

        ' Fill the fields of the cloned instance;

        fp.Age = Me.Age
        ' Assigning the backing fields directly means the setters' message boxes are not shown
        ' during cloning.
        fp.DestinationInterface = Me._DestinationInterface
        fp.Encapsulation = Me.Encapsulation
        fp.EncapsulationFR = Me.EncapsulationFR
        fp.Sframe = Me.Sframe
        fp.sourceInterface = Me._sourceInterface
        fp.VlanTag = Me.VlanTag

        fp._DestinationIP = Me._DestinationIP
        fp._DestinationMAC = Me._DestinationMAC
        fp._deviceID = Me._deviceID
        fp._deviceType = Me._deviceType
        fp._HTL = Me._HTL
        fp._ICMPtype = Me._ICMPtype
        fp._Port = Me._Port
        fp._SourceHost = Me._SourceHost
        fp._SourceIP = Me._SourceIP
        fp._SourceMAC = Me._SourceMAC
        fp._SourceTrunkMode = Me._SourceTrunkMode
        fp._SourceTrunkOpMode = Me._SourceTrunkOpMode

        ' DTP, EIGRP and OSPF copy nothing extra, and an OSPF clone keeps the empty OSPFpacket
        ' made by the constructor. ICMP and ARPreply match no case, so they get only the common
        ' fields, which include _ICMPtype.
        Select Case ftype
            Case fpTypeEnum.ARP
                fp._ARPsourceIP = Me._ARPsourceIP
                fp._ARPsourceMAC = Me._ARPsourceMAC
                fp._ARPtargetIP = Me._ARPtargetIP
                fp._ARPtargetMAC = Me._ARPtargetMAC
                fp._ARPtype = Me._ARPtype
            Case fpTypeEnum.CDP
                fp.CDPcapability = Me.CDPcapability
                fp.CDPduplex = Me.CDPduplex
                fp.CDPholdtime = Me.CDPholdtime
                fp.CDPplatform = Me.CDPplatform
                fp.CDPversion = Me.CDPversion
            Case fpTypeEnum.DTP
            Case fpTypeEnum.EIGRP
            Case fpTypeEnum.HTTP
                fp.HTTPtype = Me.HTTPtype
            Case fpTypeEnum.OSPF
            Case fpTypeEnum.RIP
                ' Me.RIProutes is only created for a RIP packet, so the source must have been
                ' built as RIP. DataTable.Copy copies the columns and the rows.
                fp.RIProutes = Me.RIProutes.Copy
            Case fpTypeEnum.STP
                ' A fresh BPDU is filled member by member from the late-bound Frame, so the
                ' clone's Frame is a separate object from the source's.
                Dim bpdu As New STP.BPDU
                bpdu.bridgeID = Me.Frame.bridgeID
                bpdu.costToRoot = Me.Frame.costToRoot
                bpdu.MessageAge = Me.Frame.MessageAge
                bpdu.portID = Me.Frame.portID
                bpdu.portPriority = Me.Frame.portPriority
                bpdu.rootID = Me.Frame.rootID
                bpdu.TC = Me.Frame.TC
                bpdu.TCA = Me.Frame.TCA
                bpdu.TCN = Me.Frame.TCN
                fp.Frame = bpdu
            Case fpTypeEnum.VTP
                fp.VTPdomain = Me.VTPdomain
                fp.VTPpassword = Me.VTPpassword
                fp.VTPrevnr = Me.VTPrevnr
                fp.VTPsubset = Me.VTPsubset
                fp.VTPtype = Me.VTPtype
                fp.VTPUpdaterID = Me.VTPUpdaterID
                ' As with RIP, the source must carry a VTP subset table, and the copy receives its
                ' own copy of the table with its rows.
                fp.VTPsubset = Me.VTPsubset.Copy
        End Select
        Return fp
    End Function

End Class
