Partial Public Class Switch
    Public Enum CLImodeEnum
        user
        privileged
        globalconfig
        interfaceconfig
        subinterfaceconfig
        lineconfig
        vlanconfig
        vlandatabase
    End Enum
    ' check if the destination host is on this switch, and send frame to it
    ' check if frame should go back in trunk for flooding
    ' flood frame
    Public Sub ProcessFrame(ByVal fp As Zenvitra.FramePacket)
        Dim macfound As Boolean = False
        Dim destinationInterface As String
        fp.fromQueue = False

        If fp._DestinationInterface.StartsWith("Eth") Then ' ethernet frames end up here because SID route 1 is 0.0.0.0
            Exit Sub
        End If

        ' This returns before learning, so the table never maps the switch's own base MAC to a
        ' port.
        If fp._SourceMAC = basemac Then
            MsgBox(hostname & " received frame with own basemac, dropping frame.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The text from the fifth character on must parse as a number, and CDbl throws if it does
        ' not. Port numbers are one-based, so a suffix of 3 selects port index 2.
        destinationInterface = CStr(CDbl(fp.DestinationInterface.Substring(4)) - 1)

        ' ignore control frames, since chassis does not use them
        If fp._DestinationMAC = "0100.0ccc.cccc" Or fp._DestinationMAC = "0180.c200.0000" Or fp._DestinationMAC = "0100.0ccc.cccd" Then 'STP\VTP\CDP multicast 

        ElseIf VlanSTP(Me(destinationInterface).vlan).stpPorts(destinationInterface).Status = STP.STPStatus_enum.learning Or VlanSTP(Me(destinationInterface).vlan).stpPorts(destinationInterface).Status = STP.STPStatus_enum.forwarding Then
            hostname = hostname
            If _dtMAC.Count > 0 Then
                For Each dtMACrow As dsTables.dtMACRow In _dtMAC
                    ' Only the first matching row is updated. Its port, VLAN and age are
                    ' overwritten, so a host that moves is relearned on the new port.
                    If dtMACrow.Item("MACaddress") = fp._SourceMAC Then
                        dtMACrow.Item("Age") = 0 'Force fast-aging
                        dtMACrow.Item("Ports") = fp._DestinationInterface
                        If Me(destinationInterface).trunkstatus = "trunking" Then
                            dtMACrow.Item("VLAN") = fp.vlantag
                        Else
                            dtMACrow.Item("VLAN") = Me(destinationInterface).vlan
                        End If
                        _dtMAC.AcceptChanges()
                        macfound = True
                        Exit For
                    End If
                Next
            End If

            If Not macfound Then
                _dtMACrow = _dtMAC.NewdtMACRow()

                If Me(destinationInterface).trunkstatus = "trunking" Then 'trunkstatus contains the native vlan, given by the sending switch. If last one is different this should have given a ERR-DISABLED=BLOCKED port
                    _dtMACrow.VLAN = fp.vlantag
                Else
                    _dtMACrow.VLAN = Me(destinationInterface).vlan
                End If

                _dtMACrow.MACaddress = fp._SourceMAC
                _dtMACrow.Ports = fp._DestinationInterface
                _dtMACrow.Age = 0

                _dtMAC.AdddtMACRow(_dtMACrow)
                _dtMAC.AcceptChanges()
            End If
        Else
            ' A port that is not learning or forwarding drops what it receives, so a redundant
            ' link does not loop broadcasts.
            Exit Sub
        End If

        ' -1 means no VSI is active; any other value indexes the VSI list.
        If Me.activeVSI > -1 Then
            If Me(destinationInterface).vlan = Me.vsi(Me.activeVSI).ID Then ' we crossed a VLAN and reached a vsi
                If fp.fpType = FramePacket.fpTypeEnum.ARP And Me.vsi(Me.activeVSI).ip = fp._ARPtargetIP Then
                    Me.ReceiveArp(fp)
                    Exit Sub
                ElseIf Me.vsi(Me.activeVSI).ip = fp._DestinationIP And _baseMac = fp._DestinationMAC And Me.vsi(Me.activeVSI).line = Zenvitra.VSI.LineUD_enum.up Then

                    Select Case fp.fpType
                        Case FramePacket.fpTypeEnum.ICMP
                            Me.ReceiveICMP(fp)
                            Exit Sub
                        Case FramePacket.fpTypeEnum.HTTP
                            Me.ReceiveHTTP(fp)
                            Exit Sub
                    End Select

                End If
            End If
        End If

        Select Case fp._DestinationMAC
            Case "ffff.ffff.ffff" 'broadcast MAC -> send everywhere
                SendFrame(fp._DestinationInterface, fp, True)

            Case "0100.0ccc.cccc" ' not going to be send
                If fp.fpType = FramePacket.fpTypeEnum.VTP Then
                    ReceiveVTPads(fp._DestinationInterface, fp)
                ElseIf fp.fpType = FramePacket.fpTypeEnum.DTP Then
                    ReceiveDTPads(fp)
                ElseIf fp.fpType = FramePacket.fpTypeEnum.CDP Then
                    ReceiveCDPads(fp._DestinationInterface, fp)
                End If

            Case "0180.c200.0000" 'STP
                ReceiveSTPads(fp)
            Case "0100.0ccc.cccd" ' unused in the model - PAgP proprietary protocol 
                'Do nothing
            Case Else
                macfound = False
                If _dtMAC.Count > 0 Then
                    For Each dtMACrow As dsTables.dtMACRow In _dtMAC
                        If dtMACrow.Item("MACaddress") = fp._DestinationMAC Then 'MAC-address is in table, so known on other port
                            ' adds the check of the sendinginterface vlan and if the destination is not in the same vlan, we look on
                            ' if the next destination is the right one
                            If Me(destinationInterface).vlan = Me(dtMACrow.Item("Ports").ToString.Substring(4) - 1).vlan Then
                                SendFrame(dtMACrow.Item("Ports"), fp, False)
                                macfound = True
                                Exit For
                            End If
                        End If
                    Next
                End If
                If macfound = False Then
                    SendFrame(fp._DestinationInterface, fp, True)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' The timer takes one frame per tick, oldest first. The flag stops a second tick from entering
    ''' while a frame is still being handled, which can happen because MsgBox pumps messages. The
    ''' frame is removed only after ProcessFrame returns.
    ''' </summary>
    Private Sub _trafficTimer_Tick(sender As Object, e As System.EventArgs) Handles _trafficTimer.Tick
        If _processingFrame Then Exit Sub
        _processingFrame = True
        If FrameBucket.Count > 0 Then
            ProcessFrame(FrameBucket.Item(0))
            FrameBucket.RemoveAt(0)
        End If
        _processingFrame = False
    End Sub
End Class
