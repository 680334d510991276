Partial Public Class Switch

#Region "Commands"

#Region "CDP"
    ''' <summary>
    ''' Picks one report by keyw and sends it all in one TermOutput call at the end. An unrecognised
    ''' keyw prints only a blank line.
    ''' </summary>
    Private Sub ShowCDP(ByVal TermID As Integer, Optional ByVal keyw As String = "", _
                          Optional ByVal entry As String = "", Optional ByVal entrykeyw As String = "")
        Dim strCDP As String = ""

        If keyw = "" Then
            strCDP &= vbCrLf & "Global CDP information: " & vbCrLf
            strCDP &= "Sending CDP packets every " & cdptimer & " seconds" & vbCrLf
            strCDP &= "Sending a holdtime value of " & cdpholdtime & " seconds" & vbCrLf
            strCDP &= "Sending CDPv2 advertisements is enabled "

        ElseIf keyw = "neighbors" Then
            strCDP &= vbCrLf & "Capability Codes: R - Router, T - Trans Bridge, B - Source Route Bridge "
            strCDP &= vbCrLf & "S-Switch, H - Host, I - IGMP, r - Repeater" & vbCrLf
            strCDP &= vbCrLf & "Device ID    Local Intrfce Holdtme Capability Platform    Port ID "
            If _dtCDP.Rows.Count > 0 Then
                Dim r As DataRow
                For Each r In _dtCDP
                    strCDP &= vbCrLf & r("DeviceID").ToString.PadRight(13, " ")
                    ' Only "Fa" and "Ser" prefixes are written for this column.
                    If r("LocalInt").ToString.StartsWith("Fa") Then
                        ' "Fa" becomes "Fas  " before padding. For example, "Fa0/1" becomes "Fas
                        ' 0/1" (8 chars), then is padded to 14 to fill the Local Intrfce column.
                        strCDP &= r("LocalInt").ToString.Replace("Fa", "Fas  ").PadRight(14, " ")
                    ElseIf r("LocalInt").ToString.StartsWith("Ser") Then
                        strCDP &= r("LocalInt").ToString.PadRight(14, " ")
                    End If
                    strCDP &= r("Holdtime").ToString.PadRight(8, " ")
                    strCDP &= r("Capability").ToString.PadRight(11, " ")
                    strCDP &= r("Platform").ToString.PadRight(12, " ")
                    If r("PortID").ToString.StartsWith("Fa") Then
                        strCDP &= r("PortID").ToString.Replace("Fa", "Fas  ").PadRight(8, " ")
                    ElseIf r("PortID").ToString.StartsWith("Ser") Then
                        strCDP &= r("PortID").PadRight(8, " ")
                    End If
                Next
            End If

        ElseIf keyw = "neighbors detail" Then
            If _dtCDP.Rows.Count > 0 Then
                Dim r As DataRow
                For Each r In _dtCDP
                    strCDP &= vbCrLf & "-------------------------"
                    strCDP &= vbCrLf & "Device(ID) : " & r("DeviceID")
                    strCDP &= vbCrLf & "Entry(address(es)):"

                    ' For "S I" rows the IP line appears only when an address is set. For every
                    ' other capability it always appears, even when empty.
                    If r("Capability") = "S I" Then
                        If Not (r("IPaddress") = "") Then
                            strCDP &= vbCrLf & "  IP address: " & r("IPaddress")
                        End If
                    Else
                        strCDP &= vbCrLf & "  IP address: " & r("IPaddress")
                    End If

                    strCDP &= vbCrLf & "Platform: cisco " & r("Platform")
                    If r("Capability") = "S I" Then
                        strCDP &= ", Capabilities: Switch IGMP"
                    ElseIf r("Capability") = "R" Then
                        strCDP &= ", Capability:  Router"
                    End If

                    If r("LocalInt").ToString.StartsWith("Fa") Then
                        strCDP &= vbCrLf & "Interface: " & r("LocalInt").ToString.Replace("Fa", "FastEthernet")
                    ElseIf r("LocalInt").ToString.StartsWith("Ser") Then
                        strCDP &= vbCrLf & "Interface: " & r("LocalInt").ToString.Replace("Ser", "Serial")
                    End If

                    If r("PortID").ToString.StartsWith("Fa") Then
                        strCDP &= ", Port ID (outgoing port): " & r("PortID").ToString.Replace("Fa", "FastEthernet")
                    ElseIf r("PortID").ToString.StartsWith("Ser") Then
                        strCDP &= ", Port ID (outgoing port): " & r("PortID").ToString.Replace("Ser", "Serial")
                    End If
                    strCDP &= vbCrLf & "Holdtime : " & r("Holdtime") & " sec" & vbCrLf
                    strCDP &= vbCrLf & "Version :" & vbCrLf & r("Version") & vbCrLf
                    strCDP &= vbCrLf & "advertisement version: 2 "
                    ' In VB an empty string also compares equal to Nothing, so both skip the
                    ' Duplex line. A stored "default" is shown as "full".
                    If Not r("Duplex") = Nothing Then
                        strCDP &= vbCrLf & "Duplex : " & r("Duplex").ToString.Replace("default", "full")
                    End If
                Next
            End If

        ElseIf keyw = "entry" Then
            ' An empty or "*" entry lists every neighbour, and entrykeyw is ignored here.
            If entry = "" Or entry = "*" Then
                If _dtCDP.Rows.Count > 0 Then
                    Dim r As DataRow
                    For Each r In _dtCDP
                        strCDP &= vbCrLf & "-------------------------"
                        strCDP &= vbCrLf & "Device(ID) : " & r("DeviceID")
                        strCDP &= vbCrLf & "entry(address(es)):"
                        strCDP &= vbCrLf & "IP address: " & r("IPaddress")
                        strCDP &= vbCrLf & "Platform:  " & r("Platform") & "Capability:  " & r("Capability")
                        strCDP &= vbCrLf & "Interface: " & r("LocalInt") & ", Port ID (outgoing port): " & r("PortID")
                        strCDP &= vbCrLf & "Holdtime : " & r("Holdtime") & " sec" & vbCrLf
                        strCDP &= vbCrLf & "Version : " & r("Version")
                        strCDP &= vbCrLf & "advertisement version: 2 "
                        If Not r("Duplex") = Nothing Then
                            strCDP &= vbCrLf & "Duplex : " & r("Duplex")
                        End If
                    Next
                End If
            ElseIf entrykeyw = "protocols" Then
                strCDP &= vbCrLf & "Protocol information for : " & entry & vbCrLf
                If _dtCDP.Rows.Count > 0 Then
                    Dim r As DataRow
                    For Each r In _dtCDP
                        ' Every row whose DeviceID equals entry is printed, so duplicates print
                        ' twice. With no match, only the header line is output.
                        If r("DeviceID") = entry Then
                            strCDP &= vbCrLf & "-------------------------"
                            strCDP &= vbCrLf & "entry(address(es)):"
                            strCDP &= vbCrLf & "IP address: " & r("IPaddress")
                        End If
                    Next
                End If
            ElseIf entrykeyw = "version" Then
                strCDP &= vbCrLf & "Version information for : " & entry & vbCrLf
                If _dtCDP.Rows.Count > 0 Then
                    Dim r As DataRow
                    For Each r In _dtCDP
                        If r("DeviceID") = entry Then
                            strCDP &= vbCrLf & "-------------------------"
                            strCDP &= vbCrLf & "Version : " & r("Version")
                        End If
                    Next
                    ' The trailing newline is added only when the table has rows.
                    strCDP &= vbCrLf
                End If
            ElseIf entrykeyw = "" Then
                If _dtCDP.Rows.Count > 0 Then
                    Dim r As DataRow
                    For Each r In _dtCDP
                        If r("DeviceID") = entry Then
                            strCDP &= vbCrLf & "-------------------------"
                            strCDP &= vbCrLf & "Device(ID) : " & r("DeviceID")
                            strCDP &= vbCrLf & "entry(address(es)):"
                            strCDP &= vbCrLf & "IP address: " & r("IPaddress")
                            strCDP &= vbCrLf & "Platform:  " & r("Platform") & "Capability:  " & r("Capability")
                            strCDP &= vbCrLf & "Interface: " & r("LocalInt") & ", Port ID (outgoing port): " & r("PortID")
                            strCDP &= vbCrLf & "Holdtime : " & r("Holdtime") & " sec" & vbCrLf
                            strCDP &= vbCrLf & "Version : " & r("Version")
                            strCDP &= vbCrLf & "advertisement version: 2 "
                            If Not r("Duplex") = Nothing Then
                                strCDP &= vbCrLf & "Duplex : " & r("Duplex")
                            End If
                        End If
                    Next
                End If
            End If

        ElseIf keyw = "traffic" Then
            strCDP &= vbCrLf & "CDP counters:"
            strCDP &= vbCrLf & "Total packets output: " & cdppacketsoutput & ", Input: " & cdppacketsinput
            strCDP &= vbCrLf & "Hdr syntax: 0, Chksum error: 0, Encaps failed: 0"
            strCDP &= vbCrLf & "No memory: 0, Invalid packet: 0, Fragmented: 0 "

        ElseIf keyw = "interface" Then
            ' Do...Loop Until runs the body first, so this visits indexes 0 through 11. The switch
            ' must return at least 12 interfaces through its default property.
            Dim d As Integer = 0
            Do
                If Me(d).cdpenable Then
                    ' The same link value is printed for both the interface status and the line
                    ' protocol.
                    strCDP &= vbCrLf & Me(d).name & " is " & Me(d).link.ToString & _
                    ", line protocol is " & Me(d).link.ToString
                    strCDP &= vbCrLf & "  Sending CDP packets every " & cdptimer & " seconds "
                    strCDP &= vbCrLf & "  Holdtime is " & cdpholdtime & " seconds "
                End If
                d += 1
            Loop Until d = 12
        End If

        TermOutput(strCDP & vbCrLf, TermID, False)
    End Sub

    ''' <summary>
    ''' Resets both counters without printing anything.
    ''' </summary>
    Private Sub ClearCDPcounters(ByVal termID As Integer)
        cdppacketsoutput = 0
        cdppacketsinput = 0
    End Sub

    Private Sub ClearCDPtable(ByVal termID As Integer)
        If _dtCDP.Rows.Count > 0 Then
            Dim str As String = ""
            ' The messages are built before Clear, because the rows are gone afterwards. An empty
            ' table prints nothing at all.
            For Each r As DataRow In _dtCDP
                str &= vbCrLf & "CDP-AD: Deleted table entry for " & r("DeviceID") & ", interface " & r("LocalInt") & vbCrLf
            Next
            _dtCDP.Clear()
            _dtCDP.AcceptChanges()
            TermOutput(str, termID, False)
        End If
    End Sub
#End Region

#Region "CAM"
    ''' <summary>
    ''' An empty port removes every learned entry. Otherwise only rows whose Ports text equals port
    ''' exactly are removed.
    ''' </summary>
    Public Sub FlushCAM(Optional ByVal port As String = "")
        If port = "" Then
            _dtMAC.Clear()
        Else
            If _dtMAC.Count > 0 Then
                For Each r As DataRow In _dtMAC
                    If r("Ports").ToString = port Then
                        ' For rows already accepted, Delete only marks them, so the For Each keeps
                        ' walking the same collection. The AcceptChanges below removes them.
                        r.Delete()
                    End If
                Next
            End If
        End If
        ' Until this runs, marked rows still count in Rows.Count. They would also throw when a
        ' display loop reads their fields.
        _dtMAC.AcceptChanges()
    End Sub

    Private Sub ShowMACtable(ByVal termID As String, Optional ByVal keyw As String = "")
        Dim strMAC As String = ""
        Dim output As String
        Dim StaticCount As Short = 0
        ' This fixed count of system self addresses is added to every total shown below.
        Dim SysCount As Short = 41

        If keyw = "" Then
            strMAC = vbCrLf & "Dynamic Addresses Count:               " & _dtMAC.Count & vbCrLf
            strMAC &= "Secure Addresses (User-defined) Count: 0" & vbCrLf & "Static Addresses (User-defined) Count: 0" & vbCrLf
            strMAC &= "System Self Addresses Count:           " & SysCount & vbCrLf
            ' The total is 41 plus the dynamic count. For example, 3 learned entries give 44.
            strMAC &= "Total MAC addresses:                   " & (SysCount + _dtMAC.Count).ToString & vbCrLf
            strMAC &= "Non-static Address Table:              " & vbCrLf
            strMAC &= "Destination Address  Address Type  VLAN  Destination Port" & vbCrLf
            strMAC &= "-------------------  ------------  ----  --------------------" & vbCrLf
            If _dtMAC.Count > 0 Then
                Dim r As DataRow
                For Each r In _dtMAC
                    strMAC &= r("MACaddress").ToString.PadRight(21, " ")
                    strMAC &= "Dynamic       "
                    ' VLAN is right-aligned in 4 characters, then padded to 6. For example, "1"
                    ' becomes "   1  ".
                    strMAC &= r("VLAN").ToString.PadLeft(4, " ").PadRight(6, " ")
                    strMAC &= r("Ports").ToString.Replace("Fa", "FastEthernet") & vbCrLf
                Next
            End If


        ElseIf keyw = "aging-time" Then
            strMAC = "Vlan Aging Time" & vbCrLf
            strMAC &= "---- ----------" & vbCrLf
            strMAC &= "1    300" & vbCrLf
        ElseIf keyw = "count" Then
            strMAC = "MAC Entries for Vlan 1 :" & vbCrLf
            strMAC &= "Dynamic Address Count: " & _dtMAC.Count() & vbCrLf
            strMAC &= "Static Address (User-defined) Count: " & SysCount & vbCrLf
            strMAC &= "Total MAC Addresses In Use: " & (SysCount + _dtMAC.Count).ToString & vbCrLf
            ' Capacity is taken as 8192. For example, 3 dynamic entries give 8192 - (41 + 3) =
            ' 8148.
            strMAC &= "Remaining MAC addresses: " & (8192 - (SysCount + _dtMAC.Count)).ToString & vbCrLf
        ElseIf keyw = "dynamic" Then
            strMAC = vbCrLf & "          Mac Address Table" & vbCrLf
            strMAC &= vbCrLf & "------------------------------------------" & vbCrLf
            strMAC &= "Vlan    Mac Address       Type       Ports" & vbCrLf
            strMAC &= "----    -----------       ----       -----" & vbCrLf
            If _dtMAC.Count > 0 Then
                Dim r As DataRow
                For Each r In _dtMAC
                    strMAC &= r("VLAN").ToString.PadRight(8, " ")
                    strMAC &= r("MACaddress").ToString.PadRight(18, " ")
                    strMAC &= "Dynamic    "
                    strMAC &= r("Ports").ToString & vbCrLf
                Next
            End If
            strMAC &= vbCrLf & "Total Mac Addresses for this criterion: " & _dtMAC.Count & vbCrLf
        ElseIf keyw = "static" Then
            strMAC = vbCrLf & "          Mac Address Table" & vbCrLf
            strMAC &= "------------------------------------------" & vbCrLf & vbCrLf
            strMAC &= "Vlan    Mac Address       Type       Ports" & vbCrLf
            strMAC &= "----    --------------    --------   -----" & vbCrLf
            ' These four rows must stay in step with the fixed total of 4 printed below.
            strMAC &= " All    " & basemac & "    STATIC     CPU  " & vbCrLf
            strMAC &= " All    0100.0ccc.cccc    STATIC     CPU  " & vbCrLf
            strMAC &= " All    0100.0ccc.cccd    STATIC     CPU  " & vbCrLf
            strMAC &= " All    0100.0cdd.dddd    STATIC     CPU  " & vbCrLf
            ' This total is fixed text, not a count of rows.
            strMAC &= vbCrLf & "Total Mac Addresses for this criterion: 4" & vbCrLf

        ElseIf keyw.StartsWith("address") Then
            Dim addr As String = keyw.Substring(7).Trim()
            Dim n As Integer = 0
            strMAC = vbCrLf & "Vlan    Mac Address       Type       Ports" & vbCrLf
            strMAC &= "----    -----------       ----       -----" & vbCrLf
            If _dtMAC.Count > 0 Then
                Dim r As DataRow
                For Each r In _dtMAC
                    If String.Equals(r("MACaddress").ToString, addr, StringComparison.OrdinalIgnoreCase) Then
                        strMAC &= r("VLAN").ToString.PadRight(8, " ")
                        strMAC &= r("MACaddress").ToString.PadRight(18, " ")
                        strMAC &= "Dynamic    "
                        strMAC &= r("Ports").ToString & vbCrLf
                        n += 1
                    End If
                Next
            End If
            strMAC &= vbCrLf & "Total Mac Addresses for this criterion: " & n & vbCrLf

        ElseIf keyw.StartsWith("interface") Then
            ' "interface FastEthernet 0/3" selects the entries learned on Fa0/3.
            Dim prt As String = keyw.Substring(9).Replace("FastEthernet", "Fa").Replace(" ", "")
            Dim n As Integer = 0
            strMAC = vbCrLf & "Vlan    Mac Address       Type       Ports" & vbCrLf
            strMAC &= "----    -----------       ----       -----" & vbCrLf
            If _dtMAC.Count > 0 Then
                Dim r As DataRow
                For Each r In _dtMAC
                    If r("Ports").ToString = prt Then
                        strMAC &= r("VLAN").ToString.PadRight(8, " ")
                        strMAC &= r("MACaddress").ToString.PadRight(18, " ")
                        strMAC &= "Dynamic    "
                        strMAC &= r("Ports").ToString & vbCrLf
                        n += 1
                    End If
                Next
            End If
            strMAC &= vbCrLf & "Total Mac Addresses for this criterion: " & n & vbCrLf
        ElseIf keyw.StartsWith("vlan") Then
            Dim vl As String = keyw.Substring(4).Trim()
            Dim n As Integer = 0
            strMAC = vbCrLf & "Vlan    Mac Address       Type       Ports" & vbCrLf
            strMAC &= "----    -----------       ----       -----" & vbCrLf
            If _dtMAC.Count > 0 Then
                Dim r2 As DataRow
                For Each r2 In _dtMAC
                    If r2("VLAN").ToString = vl Then
                        strMAC &= r2("VLAN").ToString.PadRight(8, " ")
                        strMAC &= r2("MACaddress").ToString.PadRight(18, " ")
                        strMAC &= "Dynamic    "
                        strMAC &= r2("Ports").ToString & vbCrLf
                        n += 1
                    End If
                Next
            End If
            strMAC &= vbCrLf & "Total Mac Addresses for this criterion: " & n & vbCrLf
        End If

        ' Every report is preceded by a blank line.
        output = vbCrLf & strMAC
        TermOutput(output, termID, False)
    End Sub
#End Region

#Region "Upgrade/Downgrade"
    Public Sub Dir(ByVal termID As Integer, Optional ByVal loc As String = "")
        Dim str As String = ""

        ' An unrecognised loc falls through and outputs an empty string.
        Select Case loc
            Case "", "flash:"
                ShowFlash(termID)
                ' ShowFlash produces its own output, so the sub returns here and skips the
                ' TermOutput at the end.
                Exit Sub

            Case "nvram:"
                Dim startsize, privsize As String
                ' The sizes are kept as 3-character strings so both listing rows line up whether
                ' or not a startup config exists.
                If Not StartupConfig.Exists Then
                    startsize = "  0"
                    privsize = "  0"
                Else
                    startsize = "958"
                    privsize = "  5"
                End If
                str &= vbCrLf & "Directory of nvram:/" & vbCrLf
                str &= "    1  -rw-         " & startsize & "              <no date>  startup-config" & vbCrLf
                str &= "    2  ----         " & privsize & "              <no date>  private-config" & vbCrLf
                ' The free figure is 32768 minus the 958-byte startup-config. It stays the same
                ' even when no config exists.
                str &= "32768 bytes total (31810 bytes free)" & vbCrLf

        End Select

        TermOutput(str, termID, False)
    End Sub
#End Region

#End Region

End Class
