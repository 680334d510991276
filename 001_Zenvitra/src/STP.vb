''' <summary>
''' One spanning-tree instance for one VLAN on one switch, covering ports indexed 0 to 11. Bridge
''' and root IDs are kept as "priority.address" strings.
''' </summary>
Public Class STP

    ''' <summary>
    ''' rootID and bridgeID carry "priority.address". TCN marks a topology-change notification; TC
    ''' and TCA travel in configuration BPDUs.
    ''' </summary>
    Public Class BPDU
        Public rootID As String
        Public costToRoot As Integer
        Public bridgeID As String
        Public portID As Integer
        Public portPriority As Integer
        Public MessageAge As Integer
        Public TC As Boolean
        Public TCA As Boolean
        Public TCN As Boolean
    End Class
    Enum STPStatus_enum
        disabled
        blocking
        listening
        learning
        forwarding
    End Enum
    Public Class stpPort
        Public InstanceMember As Boolean
        Public ID As Integer
        Public Priority As Integer
        Public Status As STPStatus_enum
        Public Cost As Integer
        Public DesignatedRoot As String
        Public DesignatedCost As Integer
        Public DesignatedBridge As String
        Public DesignatedPort As Integer
        Public TCA As Boolean
        Public ConfigPending As Boolean
        Public Hold1Sec As Boolean
        Public Role As String
        Public ForwardDelay As Integer
        Public MessageAge As Integer
        Public TCD As Boolean
    End Class

    Private _instanceID As Integer

    'Global STP Variables
    Private _switchID As Integer
    Private _vlanID As Integer
    Private _rp As Integer
    Private _rootIDpriority As Integer
    Private _bridgeIDpriority As Integer
    Private _rootCost As Integer
    Private _bridgeAddress As String
    Private _rootAddress As String
    Private _topologyChangeFlag As Boolean
    Private _topologyDetectFlag As Boolean
    Public MaxAgeTimer As Integer
    Friend WithEvents _stpTimer As New Windows.Forms.Timer

    'STP Status Variables
    Public sendBPDUthisTick As Boolean
    Public noUpdate As Boolean

    'Port Variables
    Public stpPorts(11) As stpPort
    Public _Running As Boolean 'Is STP Running
    Public _Initializing As Boolean 'Is the Protocol in Initialize State

    Public switchID As Integer
    Public vlanID As Integer
    Public TCNTimer As Integer
    Public TCTimer As Integer

    ''' <summary>
    ''' Defaults: bridge and root priority 32768, port priority 128 and port cost 19. A rootPort of
    ''' -1 means no root port.
    ''' </summary>
    Sub New(ByVal [switch] As Integer, ByVal vlan As Integer)
        Dim count As Integer
        switchID = [switch]
        vlanID = vlan
        _bridgeIDpriority = 32768
        rootIDPriority = 32768
        rootPort = -1
        MaxAgeTimer = 0
        For count = 0 To 11
            stpPorts(count) = New stpPort
            stpPorts(count).ID = count
            stpPorts(count).Status = STPStatus_enum.disabled
            stpPorts(count).InstanceMember = False
            stpPorts(count).Priority = 128
            stpPorts(count).Cost = 19
        Next
        iAmRoot = True
    End Sub
    '******************************************************************************************************
    '*************************REAL CODE STARTS HERE**************************
    '******************************************************************************************************


    Public Property Running() As Boolean
        Get
            Return _Running
        End Get
        Set(ByVal value As Boolean)
            Dim count As Integer
            ' Starting replaces every port object, so all ports leave the instance. With no
            ' members, the selection and generation calls below do nothing until AddRemovePort
            ' adds ports.
            _Running = value
            If value = False Then
                _stpTimer.Enabled = False
                sendBPDUthisTick = False
            Else 'begin INIT Procedure
                For count = 0 To 11
                    stpPorts(count) = New stpPort
                    stpPorts(count).ID = count
                    BecomeDP(count)
                    stpPorts(count).Status = STPStatus_enum.blocking
                    stpPorts(count).InstanceMember = False
                    stpPorts(count).Priority = 128
                    stpPorts(count).Cost = 19
                    stpPorts(count).TCA = False
                    stpPorts(count).ConfigPending = False
                    stpPorts(count).MessageAge = 0
                    stpPorts(count).ForwardDelay = 0
                    stpPorts(count).Hold1Sec = False
                Next

                Call PortStateSelection()
                Call ConfigBPDUGeneration()
                _stpTimer.Interval = 1000
                ' Disabling before enabling restarts the interval, so the first tick comes a full
                ' second after start.
                _stpTimer.Enabled = False
                _stpTimer.Enabled = True
                sendBPDUthisTick = False
            End If

        End Set
    End Property
    Public Property designated_port(ByVal portid) As Boolean

        Get

            ' Both parts are string comparisons. The designated bridge must be formatted exactly
            ' as CStr(priority) & "." & address.
            If stpPorts(portid).DesignatedBridge = CStr(bridgeIDPriority) & "." & bridgeAddress And _
            stpPorts(portid).DesignatedPort = portid Then Return True Else Return False

        End Get
        Set(ByVal value As Boolean)

        End Set

    End Property

    ''' <summary>
    ''' Checks all 12 ports, members or not, and looks only at the designated bridge.
    ''' </summary>
    Public Property designated_for_some_port() As Boolean

        Get
            For count = 0 To 11
                If stpPorts(count).DesignatedBridge = CStr(bridgeIDPriority) & "." & bridgeAddress Then
                    Return True
                End If
            Next
            Return False
        End Get
        Set(ByVal value As Boolean)

        End Set

    End Property
    Private Sub _stpTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _stpTimer.Tick
        ''This code executes whenever the 1 sec timer ticks
        'Should implement an algorithm to nuance the hello timer, but untill
        'then we will just use the STP 1 second timer to send bpdu's

        If sendBPDUthisTick = False Then
            sendBPDUthisTick = True

        Else
            sendBPDUthisTick = False
            If Me.iAmRoot Then
                Call ConfigBPDUGeneration()
            End If
        End If

        ''This routine is where the STP timers get processed
        Dim count As Integer
        Dim oldRoot As Boolean
        For count = 0 To 11
            If Not stpPorts(count).InstanceMember Then
                GoTo skip
            End If
            'We can bypass STP processing on ports that cannot participate in STP
            'Decrement the 1 sec transmit timers

            If stpPorts(count).Hold1Sec Then
                stpPorts(count).Hold1Sec = False
                If stpPorts(count).ConfigPending Then
                    Call TransmitConfigBPDU(count)
                End If
            End If

            'Decrement the listen/learning timers
            If stpPorts(count).ForwardDelay > 0 Then
                stpPorts(count).ForwardDelay -= 1
                If stpPorts(count).ForwardDelay < 1 Then
                    If stpPorts(count).Status = STPStatus_enum.listening Then
                        stpPorts(count).Status = STPStatus_enum.learning
                        stpPorts(count).ForwardDelay = 15
                    ElseIf stpPorts(count).Status = STPStatus_enum.learning Then
                        stpPorts(count).Status = STPStatus_enum.forwarding
                        ' Reaching forwarding counts as a topology change only when this bridge is
                        ' designated for some port.
                        If Me.designated_for_some_port = True Then
                            Call TopoChangeDetection()
                        End If
                    End If

                End If
            End If


            'We have to process this for every port in stp
            'Decrement the message age timer
            If stpPorts(count).MessageAge > 0 Then
                stpPorts(count).MessageAge -= 1
                If stpPorts(count).MessageAge < 1 Then
                    oldRoot = Me.iAmRoot
                    BecomeDP(count)
                    Call ConfigUpdate()
                    Call PortStateSelection()
                    'Now handle root condition change conditions per 20.2
                    If Me.iAmRoot And Not oldRoot Then
                        Call TopoChangeDetection()
                        TCNTimer = 0
                        Call ConfigBPDUGeneration()
                    End If
                End If
            End If
skip:
        Next


        'Decrement the change detection timers

        If TCNTimer > 0 Then
            TCNTimer -= 1
            If TCNTimer < 1 Then
                TransmitTCNBPDU()
                TCNTimer = 35

            End If
        End If
        ' The root keeps the TC flag for 2 ticks after a change, so it rides on the BPDUs sent in
        ' that window.
        If TCTimer > 0 Then
            TCTimer -= 1
            If TCTimer < 1 Then
                topologyDetectFlag = False
                topologyChangeFlag = False

            End If
        End If

    End Sub

    'vlan Base Vars
    Public Property instanceID() As Integer
        Get
            Return _instanceID
        End Get
        Set(ByVal value As Integer)
            _instanceID = value
        End Set
    End Property
    Public Property rootIDPriority() As Integer

        Get
            Return _rootIDpriority
        End Get

        Set(ByVal value As Integer)
            ' Values below 3000 raise a message box but are still stored.
            If value < 3000 Then
                MsgBox("Error")
            End If
            _rootIDpriority = value
        End Set

    End Property
    Public Property rootAddress() As String

        Get
            Return _rootAddress
        End Get

        Set(ByVal value As String)
            _rootAddress = value
        End Set

    End Property
    Public Property rootCost() As Integer

        Get
            Return _rootCost
        End Get

        Set(ByVal value As Integer)
            _rootCost = value
        End Set

    End Property
    Public Property rootPort() As Integer

        Get
            Return _rp
        End Get

        Set(ByVal value As Integer)
            _rp = value
        End Set

    End Property
    ''' <summary>
    ''' Derived from bridge and root IDs; the setter ignores its value.
    ''' </summary>
    Public Property iAmRoot() As Boolean

        Get
            If _bridgeIDpriority = _rootIDpriority And _bridgeAddress = _rootAddress Then
                Return True
            Else
                Return False
            End If

        End Get

        Set(ByVal value As Boolean)

        End Set

    End Property
    Public Property bridgeAddress() As String

        Get
            Return _bridgeAddress
        End Get

        Set(ByVal value As String)
            _bridgeAddress = value
        End Set

    End Property
    Public Property bridgeIDPriority() As Integer

        Get
            Return _bridgeIDpriority
        End Get

        Set(ByVal value As Integer)
            _bridgeIDpriority = value
        End Set

    End Property
    Public Property topologyChangeFlag() As Boolean

        Get
            Return _topologyChangeFlag
        End Get

        Set(ByVal value As Boolean)
            _topologyChangeFlag = value
        End Set

    End Property
    Public Property topologyDetectFlag() As Boolean

        Get
            Return _topologyDetectFlag
        End Get

        Set(ByVal value As Boolean)
            _topologyDetectFlag = value
        End Set

    End Property
    ''' <summary>
    ''' Fixed at 35 ticks; the setter ignores its value.
    ''' </summary>
    Public Property topologyChangeTime() As Integer

        Get
            Return 35
        End Get

        Set(ByVal value As Integer)

        End Set

    End Property
    Public Function portsInVlan() As Boolean
        Dim count As Integer
        For count = 0 To 11
            If stpPorts(count).InstanceMember = True Then
                Return True

            End If
        Next
        Return False

    End Function
    '' ''    First, I need a way to add or remove a port from the instance

    '************* STP ALGORIYTHM BEGINS HRERE
    '''Next I need a converge procedure
    Sub Converge()

    End Sub

    Sub TransmitTCNBPDU()
        Dim tcn As New BPDU
        Dim tcnPacket As FramePacket
        Console.WriteLine("TCN!")
        tcn.bridgeID = Me.bridgeIDPriority & "." & Me.bridgeAddress
        tcn.portID = rootPort
        tcn.rootID = rootIDPriority & "." & rootAddress
        tcn.portPriority = stpPorts(rootPort).Priority
        tcn.TCN = True
        tcnPacket = New FramePacket(FramePacket.fpTypeEnum.STP)
        tcnPacket._SourceMAC = bridgeAddress
        tcnPacket._DestinationMAC = "0180.c200.0000"
        tcnPacket.Frame = tcn
        ' Port index 0 maps to interface Fa0/1. If the assignment throws, this instance is
        ' stopped.
        Try
            tcnPacket.sourceInterface = "Fa0/" & (rootPort + 1)
        Catch ex As Exception
            Me.Running = False
            Me.Finalize()
        End Try
        ' The switch sends the TCN out of the root port.
        SendToSwitch(tcnPacket)



    End Sub

    ''' <summary>
    ''' Hands a BPDU to this instance's switch, which sends it out of its port. An instance whose
    ''' switch has left the map (its slot is empty or holds another switch) stops instead.
    ''' </summary>
    Private Sub SendToSwitch(ByVal bpdu As FramePacket)
        Dim sw As Switch = Form1.switch(switchID)
        If sw IsNot Nothing AndAlso Array.IndexOf(sw._stps, Me) > -1 Then
            sw.SendSTPads(bpdu)
        Else
            Me.Running = False
        End If
    End Sub

    Sub ReceiveTCN(ByVal inTCN As BPDU, ByVal PORT As Integer)

        'from 8.3.9, 8.3.11
        If stpPorts(PORT).InstanceMember And Me.designated_port(PORT) Then
            Call Me.TopoChangeDetection()
            stpPorts(PORT).TCA = True
            Call TransmitConfigBPDU(PORT)

        End If

    End Sub

    ''' <summary>
    ''' Root selection must run first, because designated selection compares against the new root
    ''' and root cost.
    ''' </summary>
    Sub ConfigUpdate()

        Call RootSelection()
        Call DPSelection()

    End Sub
    ''' <summary>
    ''' Picks the root port. It starts from the first member port that is not designated, then
    ''' compares the others by root priority, root address, path cost, designated bridge priority,
    ''' bridge address, designated port and port priority. Lower wins at each step.
    ''' </summary>
    Sub RootSelection()

        Dim rootPortcount As Integer = -1
        Dim count As Integer
        Dim drfinal As String
        For count = 0 To 11
            'if port is not in vlan, skip over it
            If Not stpPorts(count).InstanceMember Then
                Continue For
            End If

            'if port is designated (not root port), skip over it
            If Me.designated_port(count) Then
                Continue For
            End If

            'otherwise, set the tentative root port to the first rootport value we find
            drfinal = stpPorts(count).DesignatedRoot
            rootPortcount = count
            Exit For

        Next
        If rootPortcount > -1 Then
            'now that we have an initial RP, let's fini
            For count = 0 To 11
                'Loop through stp ports
                If Not rootPortcount = count Then
                    'skip over RP
                    If Me.designated_port(count) Then
                        'skip over designated ports
                        Continue For
                    End If
                    If Not stpPorts(count).InstanceMember Then

                        Continue For
                    End If
                    If (stpPorts(count).DesignatedBridge = CStr(_bridgeIDpriority & "." & _bridgeAddress)) Then
                        'skip over same device designated bridge port
                        Continue For
                    End If

                    'if is electable for rootpoirt
                    'ROUTING RULE #1 This is early spanning tree, so the rule is lowest priority is top
                    If CInt(stpPorts(count).DesignatedRoot.Substring(0, stpPorts(count).DesignatedRoot.IndexOf("."))) _
                    < CInt(stpPorts(rootPortcount).DesignatedRoot.Substring(0, stpPorts(rootPortcount).DesignatedRoot.IndexOf("."))) Then


                        rootPortcount = count
                        'we don't really care about recalcuating other vars here because dp algorhitm will fix that automatically on this run through


                        'ROUTING RULE #2 
                    ElseIf stpPorts(count).DesignatedRoot.Substring(0, stpPorts(count).DesignatedRoot.IndexOf(".")) = _
                        stpPorts(rootPortcount).DesignatedRoot.Substring(0, stpPorts(rootPortcount).DesignatedRoot.IndexOf(".")) Then


                        ' In every isLowerMAC call here, the current holder is passed first and
                        ' the challenger second. Keep that order when adding tie-breakers.
                        If Form1.isLowerMAC(stpPorts(rootPortcount).DesignatedRoot.Substring(stpPorts(rootPortcount).DesignatedRoot.IndexOf(".") + 1), _
                        stpPorts(count).DesignatedRoot.Substring(stpPorts(count).DesignatedRoot.IndexOf(".") + 1)) Then

                            rootPortcount = count
                            'we don't really care about recalcuating other vars here because dp algorhitm will fix that automatically on this run through

                            'ROUTING RULE #3
                        ElseIf stpPorts(rootPortcount).DesignatedRoot.Substring(stpPorts(rootPortcount).DesignatedRoot.IndexOf(".") + 1) _
                        = stpPorts(count).DesignatedRoot.Substring(stpPorts(count).DesignatedRoot.IndexOf(".") + 1) Then

                            'partly handled by DPrule

                            'ROUTING RULE #4
                            If stpPorts(count).DesignatedCost + stpPorts(count).Cost < _
                            stpPorts(rootPortcount).DesignatedCost + stpPorts(rootPortcount).Cost Then

                                rootPortcount = count
                                'we dont really care about recalcuating other vars here because dp algorhitm will fix that automatically on this run through

                                'ROUTING RULE #5
                            ElseIf stpPorts(count).DesignatedCost + stpPorts(count).Cost = stpPorts(rootPortcount).DesignatedCost + stpPorts(rootPortcount).Cost Then

                                'ROUTING RULE #6
                                If CInt(stpPorts(count).DesignatedBridge.Substring(0, stpPorts(count).DesignatedBridge.IndexOf("."))) < _
                                CInt(stpPorts(rootPortcount).DesignatedBridge.Substring(0, stpPorts(rootPortcount).DesignatedBridge.IndexOf("."))) Then

                                    rootPortcount = count
                                    'we dont really care about recalcuating other vars here because dp algorhitm will fix that automatically on this run through

                                    'ROUTING RULE #7
                                ElseIf stpPorts(count).DesignatedBridge.Substring(0, stpPorts(count).DesignatedBridge.IndexOf(".")) = _
                                stpPorts(rootPortcount).DesignatedBridge.Substring(0, stpPorts(rootPortcount).DesignatedBridge.IndexOf(".")) Then

                                    If Form1.isLowerMAC(stpPorts(rootPortcount).DesignatedBridge.Substring(stpPorts(rootPortcount).DesignatedBridge.IndexOf(".") + 1), _
                                    stpPorts(count).DesignatedBridge.Substring(stpPorts(count).DesignatedBridge.IndexOf(".") + 1)) Then

                                        rootPortcount = count
                                        'we dont really care about recalcuating other vars here because dp algorhitm will fix that automatically on this run through

                                        'ROUTING RULE #8
                                    ElseIf stpPorts(count).DesignatedBridge = stpPorts(rootPortcount).DesignatedBridge Then
                                        If stpPorts(count).DesignatedPort < stpPorts(rootPortcount).DesignatedPort Then
                                            rootPortcount = count
                                        ElseIf stpPorts(count).DesignatedPort = stpPorts(rootPortcount).DesignatedPort Then
                                            'Root port selection criterion #9
                                            If stpPorts(count).Priority < stpPorts(rootPortcount).Priority Then
                                                rootPortcount = count
                                            ElseIf stpPorts(count).Priority = stpPorts(rootPortcount).Priority Then
                                                '//Error RP is not uniquely defined
                                            End If

                                        End If

                                    End If
                                End If

                            End If

                        End If

                    End If

                End If
            Next
        End If

        'Finally we do a small check to see that we are not violating rule 2, the ability to claim RP
        'This bitch in the rules added to make sure that we aren't selected root port which has a device
        'Which cannot be items of RP.  So larger designated priority is always demoted to the bottom of the heap
        'This rule applies in the ad-hoc case highlighted by Cisco's study guide
        Dim rootFLAG As Boolean = False
        If rootPortcount > -1 Then
            ' The priority text is compared with an Integer, which Visual Basic performs
            ' numerically.
            If stpPorts(rootPortcount).DesignatedRoot.Substring(0, stpPorts(rootPortcount).DesignatedRoot.IndexOf(".")) < bridgeIDPriority Then
                rootFLAG = True

            ElseIf stpPorts(rootPortcount).DesignatedRoot.Substring(0, stpPorts(rootPortcount).DesignatedRoot.IndexOf(".")) = bridgeIDPriority Then

                If Form1.isLowerMAC(Me.bridgeAddress, stpPorts(rootPortcount).DesignatedRoot.Substring(stpPorts(rootPortcount).DesignatedRoot.IndexOf(".") + 1)) Then
                    rootFLAG = True

                End If
            End If

        End If

        ' This branch runs whenever no learned root beats this bridge. It announces a topology
        ' change on every such call, not only when root status is gained.
        If rootFLAG Then
            rootPort = rootPortcount
            rootAddress = stpPorts(rootPort).DesignatedRoot.Substring(stpPorts(rootPort).DesignatedRoot.IndexOf(".") + 1)

            Dim newIDpriority As String = stpPorts(rootPort).DesignatedRoot.Substring(0, stpPorts(rootPort).DesignatedRoot.IndexOf("."))
            rootIDPriority = CInt(newIDpriority)

            ' For example, a neighbor advertising cost 19 over a port of cost 19 gives a root cost
            ' of 38.
            rootCost = stpPorts(rootPort).DesignatedCost + stpPorts(rootPort).Cost

        Else

            rootAddress = Me.bridgeAddress
            rootIDPriority = Me.bridgeIDPriority
            rootCost = 0
            rootPort = -1
            TopoChangeDetection()

        End If
    End Sub

    ''' <summary>
    ''' Every member port that meets a condition is made designated, in one pass.
    ''' </summary>
    Sub DPSelection()
        Dim count As Integer
        For count = 0 To 11
            If Not stpPorts(count).InstanceMember Then Continue For
            'Rule #1
            If Me.designated_port(count) Then

                Me.BecomeDP(count)

            ElseIf stpPorts(count).DesignatedRoot <> _
            CStr(rootIDPriority) & "." & _
            rootAddress Then

                Me.BecomeDP(count)
                'Rule #2
            ElseIf (rootCost < stpPorts(count).DesignatedCost) Then
                Me.BecomeDP(count)

            ElseIf rootCost = stpPorts(count).DesignatedCost Then

                If bridgeIDPriority < stpPorts(count).DesignatedBridge.Substring(0, stpPorts(count).DesignatedBridge.IndexOf(".")) Then

                    Me.BecomeDP(count)

                ElseIf bridgeIDPriority = stpPorts(count).DesignatedBridge.Substring(0, stpPorts(count).DesignatedBridge.IndexOf(".")) Then

                    'Bridge Tiebreaker rule 3
                    If Form1.isLowerMAC(stpPorts(count).DesignatedBridge.Substring(stpPorts(count).DesignatedBridge.IndexOf(".") + 1), bridgeAddress) Then
                        Me.BecomeDP(count)

                        'Bridge Tiebreaker rule 4
                    ElseIf bridgeAddress = stpPorts(count).DesignatedBridge.Substring(stpPorts(count).DesignatedBridge.IndexOf(".") + 1) Then

                        If count <= stpPorts(count).DesignatedPort Then


                            Me.BecomeDP(count)
                        End If


                    End If

                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' After this call designated_port(PORT) is true. It copies the current root values, so call it
    ''' after those values are updated.
    ''' </summary>
    Sub BecomeDP(ByVal PORT As Integer)

        stpPorts(PORT).DesignatedRoot = CStr(rootIDPriority) & "." & _
        rootAddress

        stpPorts(PORT).DesignatedCost = rootCost

        stpPorts(PORT).DesignatedBridge = CStr(bridgeIDPriority) & "." & _
        bridgeAddress

        stpPorts(PORT).DesignatedPort = PORT

    End Sub
    ''' <summary>
    ''' The root port and designated ports head toward forwarding, and all other member ports block.
    ''' </summary>
    Sub PortStateSelection()
        Dim count As Integer
        For count = 0 To 11
            If Not stpPorts(count).InstanceMember Then Continue For
            If count = rootPort Then
                'Root Port, quick null out
                stpPorts(count).ConfigPending = False
                stpPorts(count).TCA = False
                Call MakeForwarding(count)

            ElseIf Me.designated_port(count) Then
                'Designated Port
                stpPorts(count).MessageAge = 0
                Call MakeForwarding(count)
            Else
                stpPorts(count).ConfigPending = False
                stpPorts(count).TCA = False
                Call MakeBlocking(count)

            End If

        Next


    End Sub

    ''' <summary>
    ''' Only a blocking port starts listening. Ports already listening, learning or forwarding keep
    ''' their state and timer.
    ''' </summary>
    Sub MakeForwarding(ByVal PORT As Integer)
        If stpPorts(PORT).Status = STPStatus_enum.blocking Then

            stpPorts(PORT).Status = STPStatus_enum.listening
            stpPorts(PORT).ForwardDelay = 15

        End If
    End Sub
    Sub MakeBlocking(ByVal PORT As Integer)
        ' Taking a learning or forwarding port down counts as a topology change.
        If stpPorts(PORT).Status = STPStatus_enum.learning Or _
        stpPorts(PORT).Status = STPStatus_enum.forwarding Then
            TopoChangeDetection()
        End If


        stpPorts(PORT).Status = STPStatus_enum.blocking

        ' Stops any pending listening or learning progression.
        stpPorts(PORT).ForwardDelay = 0

    End Sub
    Sub TopoChangeDetection()

        If iAmRoot Then
            topologyChangeFlag = True
            ' The root does not send a TCN; it sets the TC flag for 2 ticks instead.
            TCTimer = 2
        Else
            TransmitTCNBPDU()
            ' Starts the 35 tick retry of the TCN sent just above.
            TCNTimer = topologyChangeTime
        End If
        topologyDetectFlag = True

    End Sub

    Sub ConfigBPDUGeneration()

        Dim count As Integer
        For count = 0 To 11
            If stpPorts(count).InstanceMember And designated_port(count) Then
                Console.WriteLine("Transmitting from bridge " & bridgeIDPriority & "." & bridgeAddress & " from port " & count & " on vlan " & vlanID)
                Call TransmitConfigBPDU(count)

            End If
        Next

    End Sub
    ''' <summary>
    ''' At most one configuration BPDU leaves a port per tick. A request during the hold only sets
    ''' ConfigPending, and the tick then builds the BPDU from the values current at that time.
    ''' </summary>
    Sub TransmitConfigBPDU(ByVal PORT As Integer)

        'This section adds this BPDU to the 1 second update window
        'Basically, if this a new BPDU, we mark it for tansmission and generate
        'it, if we are waiting for the second timer to expire before
        'we transmit again, we will just generate the BPDU after the 1 sec timer
        'expires and before we actually transmit it
        If stpPorts(PORT).Hold1Sec Then
            stpPorts(PORT).ConfigPending = True
            Exit Sub
        End If

        Dim configBPDU As New BPDU
        Dim configPacket As FramePacket

        configBPDU.rootID = rootIDPriority & "." & _
        rootAddress
        configBPDU.costToRoot = rootCost
        configBPDU.bridgeID = bridgeIDPriority & "." & _
        Me.bridgeAddress
        configBPDU.portID = PORT
        configBPDU.portPriority = stpPorts(PORT).Priority
        ' A non-root bridge passes on the age of the root's information on its root port: the
        ' 20-second max age less what is left of its countdown.
        If iAmRoot Then
            configBPDU.MessageAge = 0
        Else
            configBPDU.MessageAge = 20 - stpPorts(rootPort).MessageAge
        End If

        configBPDU.TCA = stpPorts(PORT).TCA
        configBPDU.TC = topologyChangeFlag


        ' Below 20 the BPDU is sent and the 1 second hold starts. Above 20 nothing is sent. At
        ' exactly 20 it is sent, but TCA, ConfigPending and Hold1Sec are left unchanged.
        If configBPDU.MessageAge < 20 Then
            stpPorts(PORT).TCA = False
            stpPorts(PORT).ConfigPending = False
            stpPorts(PORT).Hold1Sec = True
        ElseIf configBPDU.MessageAge > 20 Then
            Exit Sub
        End If

        'Now generate the 802.1d frame and sticck this puppy on the VLAN
        configPacket = New FramePacket(FramePacket.fpTypeEnum.STP)
        configPacket._SourceMAC = bridgeAddress
        configPacket._DestinationMAC = "0180.c200.0000"
        configPacket.Frame = configBPDU
        Try
            configPacket.sourceInterface = "Fa0/" & (PORT + 1)
        Catch ex As Exception

        End Try
        SendToSwitch(configPacket)


    End Sub
    ''' <summary>
    ''' The port's countdown in the tick handler starts at the 20-second max age less the received
    ''' MessageAge, so information that is not repeated ages out.
    ''' </summary>
    Sub RecordConfigInfo(ByVal inConfigBPDU As BPDU, _
        ByVal PORT As Integer)

        stpPorts(PORT).DesignatedRoot = inConfigBPDU.rootID
        stpPorts(PORT).DesignatedCost = inConfigBPDU.costToRoot
        stpPorts(PORT).DesignatedBridge = inConfigBPDU.bridgeID
        stpPorts(PORT).DesignatedPort = inConfigBPDU.portID
        stpPorts(PORT).MessageAge = 20 - inConfigBPDU.MessageAge


    End Sub

    Sub ReceiveBPDU(ByVal fp As FramePacket)
        'Converts fp into our "fake" stp bpdu
        Dim [PORT] As Integer = fp._DestinationInterface.Substring(4) - 1
        Dim configBPDU As New BPDU
        configBPDU = fp.Frame
        Dim oldRoot As Boolean

        'Check to see if BPDU is a TCN BPDU
        If configBPDU.TCN Then
            Call ReceiveTCN(configBPDU, PORT)
        Else
            ' Captured before recomputation so a loss of root status can be detected.
            oldRoot = Me.iAmRoot
            If SupersedesPortInfo(PORT, configBPDU) Then
                Call RecordConfigInfo(configBPDU, PORT)
                Call ConfigUpdate()
                Call PortStateSelection()
                'Now handle root condition change conditions per 20.2
                If oldRoot And Not Me.iAmRoot AndAlso topologyDetectFlag Then
                    TCTimer = 0
                    TransmitTCNBPDU()
                    TCNTimer = 35

                End If
                ' New info on the root port is relayed out of every designated port. A TCA from
                ' upstream ends TCN retries.
                If PORT = rootPort Then
                    Call ConfigBPDUGeneration()
                    If configBPDU.TCA Then
                        topologyDetectFlag = False
                        TCNTimer = 0
                    End If
                End If
            Else

                ' For info that does not supersede, this bridge answers with its own current
                ' configuration on that port.
                Call TransmitConfigBPDU(PORT)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the incoming BPDU beats the port's recorded info. It compares root
    ''' priority, root address, cost, bridge priority, bridge address and then port ID.
    ''' </summary>
    Function SupersedesPortInfo(ByVal port As Integer, _
    ByVal configBPDU As BPDU) As Boolean
        'With everything in string format
        'We try to reject first whenever possible
        'if Root bridge priority of incoming has
        'lower numeric value than RB elector
        If CInt(configBPDU.rootID.Substring(0, configBPDU.rootID.IndexOf("."))) < CInt(stpPorts(port).DesignatedRoot.Substring(0, stpPorts(port).DesignatedRoot.IndexOf("."))) Then
            Return True

        ElseIf configBPDU.rootID.Substring(0, configBPDU.rootID.IndexOf(".")) = stpPorts(port).DesignatedRoot.Substring(0, stpPorts(port).DesignatedRoot.IndexOf(".")) Then
            If Form1.isLowerMAC(stpPorts(port).DesignatedRoot.Substring(stpPorts(port).DesignatedRoot.IndexOf(".") + 1), configBPDU.rootID.Substring(configBPDU.rootID.IndexOf(".") + 1)) Then
                Return True

                'Root selection tiebraker rule 1 lower cost is better
            ElseIf stpPorts(port).DesignatedRoot = configBPDU.rootID Then

                If configBPDU.costToRoot < stpPorts(port).DesignatedCost Then

                    Return True

                ElseIf configBPDU.costToRoot = stpPorts(port).DesignatedCost Then
                    'Root selection tiebrake rule 2 lower neighbor bridge ID is better
                    If CInt(configBPDU.bridgeID.Substring(0, configBPDU.bridgeID.IndexOf("."))) < CInt(stpPorts(port).DesignatedBridge.Substring(0, stpPorts(port).DesignatedBridge.IndexOf("."))) Then

                        Return True

                    ElseIf configBPDU.bridgeID.Substring(0, configBPDU.bridgeID.IndexOf(".")) = stpPorts(port).DesignatedBridge.Substring(0, stpPorts(port).DesignatedBridge.IndexOf(".")) Then

                        If Form1.isLowerMAC(stpPorts(port).DesignatedBridge.Substring(stpPorts(port).DesignatedBridge.IndexOf(".") + 1), configBPDU.bridgeID.Substring(configBPDU.bridgeID.IndexOf(".") + 1)) Then

                            Return True
                        ElseIf stpPorts(port).DesignatedBridge = configBPDU.bridgeID Then
                            ' A newer BPDU from the bridge already recorded on this port always
                            ' wins, so its repeats refresh the stored info and its MessageAge. For
                            ' this bridge's own ID, only an equal or lower port ID wins.
                            If configBPDU.bridgeID <> CStr(bridgeIDPriority) & "." & bridgeAddress Then
                                Return True

                            ElseIf configBPDU.portID <= stpPorts(port).DesignatedPort Then

                                Return True
                            End If

                        End If
                    End If
                End If
            End If

        End If
        Return False
    End Function
    Sub AddRemovePort(ByVal portID As Integer, ByVal Add As Boolean)
        If Add Then

            ' A new member starts blocking and designated. The selection call then moves it to
            ' listening for 15 ticks.
            stpPorts(portID).InstanceMember = True
            Me.BecomeDP(portID)

            stpPorts(portID).Status = STPStatus_enum.blocking
            stpPorts(portID).TCA = False
            stpPorts(portID).ConfigPending = False
            stpPorts(portID).MessageAge = 0

            stpPorts(portID).ForwardDelay = 0
            stpPorts(portID).Hold1Sec = False
            Call PortStateSelection()

        Else

            Dim oldRoot As Boolean
            oldRoot = Me.iAmRoot
            ' Replaces learned neighbor info before the port leaves. The port goes straight to
            ' disabled without MakeBlocking, so its own removal is not reported as a change.
            Me.BecomeDP(portID)
            stpPorts(portID).InstanceMember = False
            stpPorts(portID).Status = STPStatus_enum.disabled
            stpPorts(portID).TCA = False
            stpPorts(portID).ConfigPending = False
            stpPorts(portID).MessageAge = 0
            stpPorts(portID).ForwardDelay = 0

            Call ConfigUpdate()
            Call PortStateSelection()

            If Me.iAmRoot And Not oldRoot Then
                Call TopoChangeDetection()
                TCNTimer = 0
                Call ConfigBPDUGeneration()
            End If

        End If
    End Sub
    Sub ChangeBridgePriority(ByVal priority As Integer)
        Dim count As Integer
        ' The ports this bridge is designated for are found under the old priority, then take the
        ' new one.
        For count = 0 To 11
            If Not stpPorts(count).InstanceMember Then
                Continue For
            End If
            If Me.designated_port(count) Then
                stpPorts(count).DesignatedBridge = CStr(priority) & "." & bridgeAddress
            End If
        Next
        bridgeIDPriority = priority
        ConfigUpdate()
        PortStateSelection()
        ' If this bridge is root after the change, it announces the change and stops any TCN
        ' retry.
        If Me.iAmRoot Then
            Call TopoChangeDetection()
            TCNTimer = 0


        End If
        ConfigBPDUGeneration()


    End Sub

    Sub ChangePortPriority(ByVal port As Integer, ByVal priority As Integer)

        If stpPorts(port).DesignatedBridge = CStr(bridgeIDPriority) & "." & bridgeAddress Then

            ' Where this bridge is designated bridge, only a lower priority is applied and a
            ' higher one is ignored. On other ports the value is stored as given.
            If stpPorts(port).Priority > priority Then

                stpPorts(port).Priority = priority

                BecomeDP(port)

                PortStateSelection()

            End If

        Else
            stpPorts(port).Priority = priority

        End If

    End Sub
    Sub ChangePortCost(ByVal port As Integer, ByVal cost As Integer)
        ' Cost enters the root path cost, so roles are recomputed.
        stpPorts(port).Cost = cost
        ConfigUpdate()
        PortStateSelection()

    End Sub
End Class
