Option Strict On

Imports System

Partial Public Class Router

#Region " Additional Structures and Enums"

    Private Class _user
        Public name As String
        Public password As String

    End Class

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


#End Region

    Public Class ospfNetwork
        Public network As String
        Public wildcard As String
        Public area As Integer
    End Class

    Public Class ospfVirtualLink
        Public area As Integer
        Public routerIDofNeighbor As String
    End Class


    Public Structure RouteMatch
        Public outgoingIF As String
        Public nextHop As String
        Public routeType As String
        Public distance As String
        Public metric As String
        Public nrOfMatches As Integer
        Public success As Boolean
    End Structure


    REM OSPF methods
    Public Sub ReceiveOSPFLSR(ByVal sourcefp As FramePacket) REM LS Request. The sourcefp can be ospfdb or ospf fp. 
        ' Each request is answered at once with an update sent back to its sender; nothing inside
        ' the request is read.
        SendOSPFLSU(sourcefp._SourceIP, sourcefp)

    End Sub

    Public Sub SendOSPFLSU(ByVal targetIP As String, ByVal sourcefp As FramePacket) REM LS update. targetIP is the destination ip address. The sourcefp may be an LSR.
        ' The reply carries only the LSU type and addressing, so no link-state content travels
        ' with it.
        Dim justaFP As New FramePacket(FramePacket.fpTypeEnum.OSPF)
        justaFP.OSPFpacket.OSPFtype = FramePacket.OSPFpacketClass.OSPFTypeEnum.LSU
        ' Source and destination are swapped so the reply goes back to the sender, out of the
        ' interface the request arrived on.
        justaFP._SourceIP = sourcefp._DestinationIP
        justaFP._DestinationIP = sourcefp._SourceIP
        justaFP._sourceInterface = sourcefp._DestinationInterface

        SendPacket(justaFP._DestinationIP, justaFP, justaFP._sourceInterface)

    End Sub

    Public Sub ReceiveOSPFLSU(ByVal sourcefp As FramePacket) REM LS Update. The sourcefp can contain a DBD or LSR.
        ' Every update is acknowledged, whatever it carries.
        SendOSPFLSAck(sourcefp)

    End Sub

    Public Sub SendOSPFLSAck(ByVal sourcefp As FramePacket) REM LS Acknowledgement. The sourcefp contains an LSU
        Dim justaFP As New FramePacket(FramePacket.fpTypeEnum.OSPF)
        justaFP.OSPFpacket.OSPFtype = FramePacket.OSPFpacketClass.OSPFTypeEnum.LSAck
        justaFP._SourceIP = sourcefp._DestinationIP
        justaFP._DestinationIP = sourcefp._SourceIP
        justaFP._sourceInterface = sourcefp._DestinationInterface

        SendPacket(justaFP._DestinationIP, justaFP, justaFP._sourceInterface)


    End Sub

    Public Sub ReceiveOSPFLSAck(ByVal fp As FramePacket) REM LS Acknowledgement. Not used in this simulation.

    End Sub

    Public Sub ElectOSPFrouterID()    REM Router ID selection according to Cisco procedure
        If OSPFrouterIDconfigured Then REM Configured RouterID, which the router-id command stored in OSPFrouterID
            Exit Sub
        End If
        Dim IPadd As New List(Of String)

        ' loopbackUP becomes True only when an up loopback has an address; serial and FastEthernet
        ' addresses are then not collected at all, so any loopback wins over a higher physical
        ' address.
        Dim loopbackUP As Boolean = False
        Dim loopbackNr As Integer
        If loopbackInt.Count > 0 Then REM Loopback
            For loopbackNr = 0 To (loopbackInt.Count - 1)
                If loopbackInt(loopbackNr).line = LoopbackIF.LineUD_enum.up Then
                    If Not loopbackInt(loopbackNr).ip = Nothing Then
                        IPadd.Add(loopbackInt(loopbackNr).ip)
                        loopbackUP = True
                    End If
                End If
            Next
        End If

        Dim serportnr As Integer
        If Not loopbackUP Then REM Serialport
            ' Serial ports 0 to 3 and FastEthernet ports 0 to 1 are the only physical candidates;
            ' ports that are down or have no IP are skipped.
            For serportnr = 0 To 3
                If serport(serportnr).line = SerialInt.LineUD_enum.up Then
                    If Not serport(serportnr).ip = Nothing Then
                        IPadd.Add(serport(serportnr).ip)
                    End If
                End If
            Next
        End If

        Dim fapnr As Integer

        If Not loopbackUP Then REM Fasterenet
            For fapnr = 0 To 1
                If Me(fapnr).line = FastEthernetInt.LineUD_enum.up Then
                    If Not Me(fapnr).ip = Nothing Then
                        IPadd.Add(Me(fapnr).ip)
                    End If
                End If
            Next
        End If

        ' A "-1" result means no candidate was collected; OSPFrouterID then keeps whatever value
        ' it had before.
        If IPaddy.getHighestIP(IPadd) = "-1" Then
            MsgBox("Error: OSPF RouterID election while no interface with IP is up.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        OSPFrouterID = IPaddy.getHighestIP(IPadd)

    End Sub

    REM SPF Tree Recalculation
    Public Sub SPFrecalc()
    End Sub
#Region "Access list related"

    ''' <summary>
    ''' One line of a standard list, matched against the source address only. Host entries always
    ''' hold wildcard 0.0.0.0.
    ''' </summary>
    Public Class ipACLEntryS
        Public SequenceNR As Integer
        Public Priv As ipACLdenypermit
        Public Address As String
        Public Wildcard As String
        Public isHost As Boolean
    End Class

    Public Class ipACLS
        Public Number As Integer
        Public ACLs As New List(Of ipACLEntryS)
    End Class

    ''' <summary>
    ''' One line of an extended list. A Port of 0 equals Nothing in VB, so it is left out of the
    ''' show output.
    ''' </summary>
    Public Class ipACLEntryX
        Public SequenceNR As Integer
        Public Priv As ipACLdenypermit
        Public SourceAddress As String
        Public SourceWildcard As String
        Public DestinationAddress As String
        Public DestinationWildcard As String
        Public Protocol As String
        Public Port As Integer

        Public isHost As Boolean
    End Class

    ''' <summary>
    ''' Bind and unbind cast this to the interfaces' own direction enums by value, so the member
    ''' order here must match those enums.
    ''' </summary>
    Public Enum ipACLinout
        [in]
        [out]
    End Enum

    Public Enum ipACLdenypermit
        deny
        permit
    End Enum


    Public Class ipACLX
        Public Number As Integer
        Public ACLs As New List(Of ipACLEntryX)
    End Class

    Public Sub AddACLEntry(ByVal standard As Boolean, ByVal ACLnr As Integer, ByVal priv As ipACLdenypermit, ByVal address As String, ByVal wildcard As String, Optional ByVal host As Boolean = False, Optional ByVal sequenceNR As Integer = -1, Optional ByVal destaddress As String = "", Optional ByVal destwildcard As String = "", Optional ByVal protocols As String = "", Optional ByVal port As Integer = -1, Optional ByVal termID As Integer = -1)
        Dim aclfound As Boolean
        ' Only standard lists are built here; the list is created on first use, then the entry is
        ' added to it.
        If standard Then
            REM find if ACL exists. Its aclnr should be lower than "100". This is not checked here.
            aclfound = False
            For Each thisACL As ipACLS In ipAccessListsS
                If thisACL.Number = ACLnr Then
                    aclfound = True
                    Exit For
                End If
            Next
            If Not aclfound Then REM create ACL
                Dim newACL As New ipACLS
                newACL.Number = ACLnr
                ipAccessListsS.Add(newACL)
            End If

REM at this point, the ACL should exist for sure. So we can add the ACL Entry. First locate it
REM in the list:
            For Each thisACL As ipACLS In ipAccessListsS
                If thisACL.Number = ACLnr Then
REM create temporary acl object and add it to the existing ACL in the list:
                    Dim tempACLS As New ipACLEntryS
REM if the sequenceNR is set, check if it is already in use and
REM if it does exist, show an error message if we have a termID, and Exit Sub.
REM If a sequenceNR isn't set, find a free one. Increment in tens.
REM Otherwise use the given one.


                    If sequenceNR > -1 Then
                        ' An explicit number already in the list rejects the whole entry; the
                        ' terminal message appears only when a termID was given.
                        For Each access As ipACLEntryS In thisACL.ACLs
                            If sequenceNR = access.SequenceNR Then
                                If termID > -1 Then TermOutput(vbCrLf & "% Duplicate sequence number" & vbCrLf, termID, False)
                                Exit Sub
                            End If
                        Next
                    Else
                        ' Numbers below -1 match neither branch and are stored as given.
                        If sequenceNR = -1 Then
                            ' Automatic numbering takes the highest existing number and steps up
                            ' to the next multiple of ten. An empty list gives 10, highest 25
                            ' gives 30, highest 30 gives 40, because the loop increments before
                            ' its first test.
                            For Each access As ipACLEntryS In thisACL.ACLs
                                If sequenceNR < access.SequenceNR Then sequenceNR = access.SequenceNR
                            Next
                            If sequenceNR = -1 Then
                                sequenceNR = 10
                            Else
                                Do
                                    sequenceNR += 1
                                Loop Until sequenceNR.ToString.EndsWith("0")
                            End If
                        End If
                    End If

                    tempACLS.SequenceNR = sequenceNR
                    tempACLS.Address = address

                    ' A host flag or a zero wildcard both make a host entry, and the show output
                    ' then prints the address alone.
                    If host Or (wildcard = "0.0.0.0") Then
                        tempACLS.Wildcard = "0.0.0.0"
                        tempACLS.isHost = True
                    Else
                        tempACLS.isHost = False
                        tempACLS.Wildcard = wildcard
                    End If

                    tempACLS.Priv = priv

                    thisACL.ACLs.Add(tempACLS)

                    Exit Sub
                End If
            Next

        End If


    End Sub

    Public Sub DelACLEntry(ByVal standard As Boolean, ByVal ACLnr As Integer, ByVal priv As ipACLdenypermit, ByVal address As String, ByVal wildcard As String, Optional ByVal host As Boolean = False, Optional ByVal sequenceNR As Integer = -1, Optional ByVal destaddress As String = "", Optional ByVal destwildcard As String = "", Optional ByVal protocols As String = "", Optional ByVal port As Integer = -1, Optional ByVal termID As Integer = -1)
        Dim aclfound As Boolean
        REM find if ACL exists. Its aclnr should be lower than "100". This is not checked here.
        aclfound = False
        For Each thisACL As ipACLS In ipAccessListsS
            If thisACL.Number = ACLnr Then
                aclfound = True
                REM the entry with the given sequenceNR goes, or without one, each entry that AddACLEntry would have made of these values
                thisACL.ACLs.RemoveAll(Function(access) If(sequenceNR > -1, access.SequenceNR = sequenceNR, access.Priv = priv And access.Address = address And access.Wildcard = If(host, "0.0.0.0", wildcard)))
                Exit For
            End If
        Next

    End Sub


    REM deletes a whole ACL
    Public Sub DelACL(ByVal standard As Boolean, ByVal ACLnr As Integer)
        If standard Then
            For Each thisACL As ipACLS In ipAccessListsS
                If thisACL.Number = ACLnr Then
                    ' Removing inside For Each works only because the loop exits straight away;
                    ' going on would throw on the changed list.
                    ipAccessListsS.Remove(thisACL)
                    ipAccessListsS.TrimExcess()
                    Exit For
                End If
            Next


            Exit Sub
        End If

        For Each thisACL As ipACLX In ipAccessListsX
            If thisACL.Number = ACLnr Then
                ipAccessListsX.Remove(thisACL)
                ipAccessListsX.TrimExcess()
                Exit For
            End If
        Next

    End Sub

    Public Sub BindACL(ByVal aclNR As Integer, ByVal portType As String, ByVal portID As Integer, ByVal direction As ipACLinout)
        If portType = "serial" Then
            For Each thisACL As SerialInt.AccessGroup In Me.serport(portID).ipAccessGroups
                ' Binding the same number in the same direction twice is ignored; one number may
                ' still be bound once in each direction.
                If thisACL.Number = aclNR And CType(thisACL.direction, ipACLinout) = direction Then Exit Sub
            Next
            Dim newaccessgroup As New SerialInt.AccessGroup
            newaccessgroup.direction = CType(direction, SerialInt.ipACLinout)
            newaccessgroup.Number = aclNR
            Me.serport(portID).ipAccessGroups.Add(newaccessgroup)
            Exit Sub

        ElseIf portType = "fa" Then
            For Each thisACL As FastEthernetInt.AccessGroup In Me(portID).ipAccessGroups
                If thisACL.Number = aclNR And CType(thisACL.direction, ipACLinout) = direction Then Exit Sub
            Next
            Dim newaccessgroup As New FastEthernetInt.AccessGroup
            newaccessgroup.direction = CType(direction, FastEthernetInt.ipACLinout)
            newaccessgroup.Number = aclNR
            Me(portID).ipAccessGroups.Add(newaccessgroup)
            Exit Sub

        ElseIf portType = "line" Then


        End If

    End Sub

    Public Sub UnBindACL(ByVal aclNR As Integer, ByVal portType As String, ByVal portID As Integer, ByVal direction As ipACLinout)
        If portType = "serial" Then
            For Each thisACL As SerialInt.AccessGroup In Me.serport(portID).ipAccessGroups
                ' The removal is followed at once by Exit Sub, so the enumeration never continues
                ' over the changed list.
                If thisACL.Number = aclNR And CType(thisACL.direction, ipACLinout) = direction Then
                    Me.serport(portID).ipAccessGroups.Remove(thisACL)
                    Me.serport(portID).ipAccessGroups.TrimExcess()
                    Exit Sub
                End If
            Next

        ElseIf portType = "fa" Then
            For Each thisACL As FastEthernetInt.AccessGroup In Me(portID).ipAccessGroups
                If thisACL.Number = aclNR And CType(thisACL.direction, ipACLinout) = direction Then
                    Me(portID).ipAccessGroups.Remove(thisACL)
                    Me(portID).ipAccessGroups.TrimExcess()
                    Exit Sub
                End If
            Next


        ElseIf portType = "line" Then


        End If

    End Sub


    Public Sub showIPaccesslists(ByVal termid As Integer, Optional ByVal aclNR As Integer = -1)
        Dim buildstring As String = vbCrLf
        For Each thisAcl As ipACLS In ipAccessListsS
            ' An aclNR of -1 shows every list; any other value shows only lists with that number.
            If aclNR > -1 And aclNR <> thisAcl.Number Then Continue For
            buildstring += "Standard IP access list " & thisAcl.Number & vbCrLf
            For Each thisaclSEntry As ipACLEntryS In thisAcl.ACLs
                buildstring += "    " & thisaclSEntry.SequenceNR & " " & thisaclSEntry.Priv.ToString & " " & thisaclSEntry.Address
                If Not thisaclSEntry.isHost Then buildstring += ", " & thisaclSEntry.Wildcard
                buildstring += vbCrLf
            Next
            ' This stops after the first matching standard list, but the extended lists are still
            ' searched, so a number used in both kinds prints both.
            If aclNR > -1 And aclNR = thisAcl.Number Then Exit For
        Next
        For Each thisAcl As ipACLX In ipAccessListsX
            If aclNR > -1 And aclNR <> thisAcl.Number Then Continue For
            buildstring += "Extended IP access list " & thisAcl.Number & vbCrLf
            For Each thisaclXEntry As ipACLEntryX In thisAcl.ACLs
                buildstring += "    " & thisaclXEntry.SequenceNR & " " & thisaclXEntry.Priv.ToString & " " & thisaclXEntry.SourceAddress
                If Not thisaclXEntry.isHost Then buildstring += ", " & thisaclXEntry.SourceWildcard
                buildstring += "    " & thisaclXEntry.SequenceNR & " " & thisaclXEntry.Priv.ToString & " " & thisaclXEntry.DestinationAddress
                If Not thisaclXEntry.isHost Then buildstring += ", " & thisaclXEntry.DestinationWildcard
                ' In VB a string compared with Nothing equals the empty string, so blank protocols
                ' are skipped as well.
                If Not thisaclXEntry.Protocol = Nothing Then buildstring += ", " & thisaclXEntry.Protocol
                If Not thisaclXEntry.Port = Nothing Then buildstring += " eq " & thisaclXEntry.Port
                buildstring += vbCrLf
            Next
            If aclNR > -1 And aclNR = thisAcl.Number Then Exit For
        Next
        TermOutput(buildstring, termid, False)

    End Sub

    Public Function ACLSresults(ByVal ACLnr As Integer, ByVal sourceAddress As String) As Boolean
        Dim alist As New List(Of ipACLEntryS)
        For Each ACL As ipACLS In ipAccessListsS
            ' alist refers to the stored list, so the sort reorders the ACL itself, and later show
            ' output lists its entries by sequence number.
            If ACLnr = ACL.Number Then alist = ACL.ACLs : alist.Sort(Function(x, y) x.SequenceNR.CompareTo(y.SequenceNR)) : Exit For
        Next
        ' A missing or empty list permits everything.
        If alist.Count = 0 Then Return True
        ' The lowest sequence number that matches decides; if no entry matches, the result is
        ' False.
        For Each thisone As ipACLEntryS In alist
            If IPaddy.InSameSubnet(thisone.Address, thisone.Wildcard, sourceAddress, True) Then
                REM see what access {permit|deny} to give to this source address
                If thisone.Priv = ipACLdenypermit.permit Then Return True
                If thisone.Priv = ipACLdenypermit.deny Then Return False
            End If
        Next
        Return False
    End Function

    Public Function ACLXresults(ByVal ACLnr As Integer, ByVal fp As FramePacket) As Boolean
        Dim alist As New List(Of ipACLEntryX)

        For Each ACL As ipACLX In ipAccessListsX
            ' As in the standard check, the stored list itself is sorted by sequence number.
            If ACLnr = ACL.Number Then alist = ACL.ACLs : alist.Sort(Function(x, y) x.SequenceNR.CompareTo(y.SequenceNR)) : Exit For
        Next
        If alist.Count = 0 Then Return True
        For Each thisone As ipACLEntryX In alist


            ' A source or destination of "any" matches every address. The third test passes when
            ' the packet port equals the entry port or the protocol is "any".
            If (IPaddy.InSameSubnet(thisone.SourceAddress, thisone.SourceWildcard, fp._SourceIP, True) Or thisone.SourceAddress = "any") AndAlso
                (IPaddy.InSameSubnet(thisone.DestinationAddress, thisone.DestinationWildcard, fp._DestinationIP, True) Or thisone.DestinationAddress = "any") AndAlso
                ((fp._Port = thisone.Port) Or (thisone.Protocol = "any")) Then
                    REM see what access {permit|deny} to give to this source address

                If thisone.Priv = ipACLdenypermit.permit Then Return True
                If thisone.Priv = ipACLdenypermit.deny Then Return False
            End If
        Next
        Return False
    End Function

#End Region

End Class
