' Keeps the switch's VLAN table and VTP settings and renders the related show commands as terminal
' text. VLAN rows are stored in the typed table _dtVLANS. CreateVlan and ModifyVlan change that
' table according to vtpmode, and the brief and summary views read it. ShowVlan takes its name,
' status and port columns from the 64-slot _vlans array and the twelve ports reached through
' Me(index), and only its type/SAID table comes from _dtVLANS. The VTP commands check the prompt
' in PSign, cut the argument off a fixed-length command prefix and then update the domain, mode,
' password or version. Output goes through TermOutput to the terminal given by termID.
Imports System.Text.RegularExpressions

Partial Public Class Switch

#Region "VLAN"
    ''' <summary>
    ''' Adds one VLAN row unless the table already holds 64 rows or vtpmode is Transparent. termID
    ''' -1 means no terminal is attached, so nothing is printed. fromVlanConfigMode suppresses only
    ''' the "added" message.
    ''' </summary>
    Sub CreateVlan(Optional ByVal termID As Integer = -1, _
                   Optional ByVal ID As Int16 = 0, _
                   Optional ByVal name As String = "", _
                   Optional ByVal state As String = "", _
                   Optional ByVal revnr As Long = -1, _
                   Optional ByVal fromVlanConfigMode As Boolean = False)
        ' With no revision passed, the new row is stamped one above the current VTP revision. For
        ' example, revision 7 gives RevNR 8. vtprevisionnr itself is not changed here.
        If revnr = -1 Then
            revnr = vtprevisionnr + 1
        End If

        ' More than 63 rows means 64 already exist, so a 65th VLAN is refused before any mode
        ' check.
        If _dtVLANS.Rows.Count > 63 Then
            If termID > -1 Then
                TermOutput(vbNewLine & "This switch supports a maximum of 64 local Vlans.", termID, False)
            End If
            Exit Sub
        End If

        ' An ID of 0 means "pick one", and the current row count is used. With 5 rows, the new
        ' VLAN becomes ID 5.
        If ID = 0 Then ID = CShort(_dtVLANS.Rows.Count)

        If vtpmode = "Server" Then
            ' An existing ID, looked up through VLANexists, leaves the table untouched and prints
            ' nothing.
            If VLANexists(ID, "", False) = False Then
                _dtVLANSrow = _dtVLANS.NewdtVLANSRow()
                If ID = 0 Then
                    _dtVLANSrow.ID = _dtVLANS.Rows.Count
                Else
                    _dtVLANSrow.ID = ID
                End If
                ' The default name is built from the ID, so an auto-numbered VLAN gets its assigned
                ' number and ID 20 gets DEFAULT0020.
                If name = "" Then name = "DEFAULT" & ID.ToString.PadLeft(4, "0")
                _dtVLANSrow.Name = name
                If state = "" Then state = "active"
                _dtVLANSrow.State = state
                _dtVLANSrow.RevNR = revnr
                _dtVLANS.AdddtVLANSRow(_dtVLANSrow)
                ' Only Server mode confirms the addition on the terminal. The Client branch below
                ' adds the same row silently.
                If termID > -1 And fromVlanConfigMode = False Then
                    TermOutput(vbNewLine & "VLAN " & CStr(_dtVLANSrow.ID) & " added:" & _
                               vbNewLine & "    Name: " & name & vbNewLine, termID, False)
                End If
            End If
        ElseIf vtpmode = "Transparent" Then
            'vtpversion 1 and 2: only vlans on local scope
        Else 'vtpmode = client
            ' Client mode stores the VLAN exactly as Server mode does, including the default name
            ' and the "active" state, but gives no terminal feedback.
            If VLANexists(ID, "", False) = False Then
                _dtVLANSrow = _dtVLANS.NewdtVLANSRow()
                If ID = 0 Then
                    _dtVLANSrow.ID = _dtVLANS.Rows.Count
                Else
                    _dtVLANSrow.ID = ID
                End If
                If name = "" Then name = "DEFAULT" & ID.ToString.PadLeft(4, "0")
                _dtVLANSrow.Name = name
                If state = "" Then state = "active"
                _dtVLANSrow.State = state
                _dtVLANSrow.RevNR = revnr
                _dtVLANS.AdddtVLANSRow(_dtVLANSrow)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only Server mode edits rows. Transparent and Client modes return without changes. A blank
    ''' name or state keeps the old value, but RevNR is always overwritten.
    ''' </summary>
    Sub ModifyVlan(Optional ByVal termID As Integer = -1, _
                   Optional ByVal ID As Int16 = 0, _
                   Optional ByVal name As String = "", _
                   Optional ByVal state As String = "", _
                   Optional ByVal revnr As Long = -1)
        Dim drow As DataRow

        If vtpmode = "Server" Then
            ' The default revision is computed only inside the Server branch, since other modes
            ' never write a row.
            If revnr = -1 Then
                revnr = vtprevisionnr + 1
            End If
            For Each drow In _dtVLANS
                ' Deleted rows are skipped because reading their items would fail. Only the first
                ' row with a matching ID is updated, and the loop then exits.
                If drow.RowState <> DataRowState.Deleted AndAlso drow.Item("ID") = ID Then
                    If name <> "" Then
                        drow.Item("Name") = name
                    End If
                    If state <> "" Then
                        drow.Item("State") = state
                    End If
                    drow.Item("RevNR") = revnr
                    Exit For
                End If
            Next
        ElseIf vtpmode = "Transparent" Then
            'vtpversion 1 and 2: only vlans on local scope
        End If
    End Sub
    ''' <summary>
    ''' Prints both tables of the VLAN display. With no vlanID and no name, every VLAN is listed. A
    ''' positive vlanID wins over a name, and otherwise one VLAN is shown by name. The port column
    ''' comes from _vlans and the switch ports, while the type/SAID table uses _dtVLANS plus fixed
    ''' lines for reserved VLANs.
    ''' </summary>
    Sub ShowVlan(ByVal termID As String, _
                 Optional ByVal vlanID As Integer = 0, _
                 Optional ByVal name As String = "")
        Dim drow As DataRow = Nothing
        Dim i, j As Integer
        Dim str As String = ""
        Dim filter As String = Nothing
        Dim iln As String = Nothing

        If vlanID = 0 And name = "" Then
            str = "VLAN Name                             Status    Ports" & vbNewLine & _
                  "---- -------------------------------- --------- -------------------------------" & vbNewLine
            ' Slots in _vlans with ID 0 or less count as empty and are skipped.
            For i = 0 To 63
                If _vlans(i).ID > 0 Then
                    str &= _vlans(i).ID.ToString.PadRight(5, " ")
                    str &= _vlans(i).name.ToString.PadRight(33, " ")
                    str &= _vlans(i).status.ToString.PadRight(10, " ")
                    iln = Nothing
                    ' Each of the twelve ports whose vlan field equals this VLAN is appended in
                    ' short form. For example, "FastEthernet0/1" becomes "Fa0/1".
                    For j = 0 To 11
                        If Me(j).vlan = _vlans(i).ID Then
                            iln &= Me(j).name.Replace("FastEthernet", "Fa") & ", "
                            ' Once the list reaches 26 to 29 characters, or 105 to 108, a line
                            ' break and 48 spaces are inserted. 48 is 5 + 33 + 10, the widths of
                            ' the ID, name and status columns, so the next ports line up under
                            ' "Ports".
                            If iln.Length > 25 And iln.Length < 30 Or _
                                iln.Length > 104 And iln.Length < 109 Then
                                iln &= vbNewLine & _
                                       "                                                "
                            End If
                        End If
                    Next
                    ' Removes the trailing ", " and any indentation left after the last port. A
                    ' VLAN with no ports leaves iln as Nothing and prints an empty port column.
                    If iln IsNot Nothing Then iln = iln.TrimEnd().TrimEnd(","c)
                    str &= iln & vbNewLine
                End If
            Next
            str &= vbNewLine & _
                   "VLAN Type  SAID       MTU   Parent RingNo BridgeNo Stp  BrdgMode Trans1 Trans2" & vbNewLine & _
                   "---- ----- ---------- ----- ------ ------ -------- ---- -------- ------ ------" & vbNewLine & _
                   "1    enet  100001     1500  -      -      -        -    -        1002   1003" & vbNewLine
            ' Rows are emitted in three ID bands so the fixed lines for VLAN 1 and 1002 to 1005
            ' appear in numeric order between them. These fixed lines are printed whatever the
            ' table holds.
            For Each drow In _dtVLANS.Select("ID > 1 and ID < 1002")
                str &= drow("ID").ToString.PadRight(5, " ")
                str &= "enet".PadRight(6, " ")
                ' The SAID is "10" followed by the ID zero-padded to four digits. PadRight(9) then
                ' fills the column. For example, ID 20 gives "100020" followed by spaces, 11
                ' characters in total.
                str &= "10" & drow("ID").ToString.PadLeft(4, "0").PadRight(9, " ")
                str &= "1500  -      -      -        -    -        0      0     " & vbNewLine
            Next
            str &= "1002 fddi  101002     1500  -      -      -        -    -        1      1003" & vbNewLine & _
                   "1003 tr    101003     1500  1005   3276   -        -    srb      1      1002" & vbNewLine & _
                   "1004 fdnet 101004     1500  -      -      1        ieee -        0      0" & vbNewLine & _
                   "1005 trnet 101005     1500  -      -      15       ibm  -        0      0" & vbNewLine
            For Each drow In _dtVLANS.Select("ID > 1005")
                str &= drow("ID").ToString.PadRight(5, " ")
                str &= "enet".PadRight(6, " ")
                str &= "10" & drow("ID").ToString.PadLeft(4, "0").PadRight(9, " ")
                str &= "1500  -      -      -        -    -        0      0     " & vbNewLine
            Next
        ElseIf vlanID > 0 Then
            ' The ID filter is used only when vlanID is not one of the reserved IDs handled in the
            ' Select Case below.
            filter = "ID = " & vlanID
            str = "VLAN Name                             Status    Ports" & vbNewLine & _
                  "---- -------------------------------- --------- -------------------------------" & vbNewLine
            For i = 0 To 63
                ' In the first table, only the _vlans slot whose ID equals vlanID is printed.
                If _vlans(i).ID > 0 AndAlso _vlans(i).ID = vlanID Then
                    str &= _vlans(i).ID.ToString.PadRight(5, " ")
                    str &= _vlans(i).name.ToString.PadRight(33, " ")
                    str &= _vlans(i).status.ToString.PadRight(10, " ")
                    iln = Nothing
                    For j = 0 To 11
                        If Me(j).vlan = _vlans(i).ID Then
                            iln &= Me(j).name.Replace("FastEthernet", "Fa") & ", "
                            If iln.Length > 25 And iln.Length < 30 Or _
                                iln.Length > 104 And iln.Length < 109 Then
                                iln &= vbNewLine & _
                                       "                                                "
                            End If
                        End If
                    Next
                    If iln IsNot Nothing Then iln = iln.TrimEnd().TrimEnd(","c)
                    str &= iln & vbNewLine
                End If
            Next
            str &= vbNewLine & _
                   "VLAN Type  SAID       MTU   Parent RingNo BridgeNo Stp  BrdgMode Trans1 Trans2" & vbNewLine & _
                   "---- ----- ---------- ----- ------ ------ -------- ---- -------- ------ ------" & vbNewLine
            ' VLAN 1 and IDs 1002 to 1005 print their fixed lines even without a table row. Any
            ' other ID prints the matching _dtVLANS rows, which may be none.
            Select Case vlanID
                Case 1
                    str &= "1    enet  100001     1500  -      -      -        -    -        1002   1003" & vbNewLine
                Case 1002
                    str &= "1002 fddi  101002     1500  -      -      -        -    -        1      1003" & vbNewLine
                Case 1003
                    str &= "1003 tr    101003     1500  1005   3276   -        -    srb      1      1002" & vbNewLine
                Case 1004
                    str &= "1004 fdnet 101004     1500  -      -      1        ieee -        0      0" & vbNewLine
                Case 1005
                    str &= "1005 trnet 101005     1500  -      -      15       ibm  -        0      0" & vbNewLine
                Case Else
                    For Each drow In _dtVLANS.Select(filter)
                        str &= drow("ID").ToString.PadRight(5, " ")
                        str &= "enet".PadRight(6, " ")
                        str &= "10" & drow("ID").ToString.PadLeft(4, "0").PadRight(9, " ")
                        str &= "1500  -      -      -        -    -        0      0     " & vbNewLine
                    Next
            End Select
        ElseIf name <> "" Then
            ' Single quotes are doubled so a name containing a quote stays one string literal in
            ' the DataTable.Select expression.
            filter = "Name = '" & name.Replace("'", "''") & "'"
            str = "VLAN Name                             Status    Ports" & vbNewLine & _
                  "---- -------------------------------- --------- -------------------------------" & vbNewLine
            For i = 0 To 63
                ' The name match is exact and case-sensitive against the _vlans entries.
                If _vlans(i).ID > 0 AndAlso _vlans(i).name = name Then
                    str &= _vlans(i).ID.ToString.PadRight(5, " ")
                    str &= _vlans(i).name.ToString.PadRight(33, " ")
                    str &= _vlans(i).status.ToString.PadRight(10, " ")
                    iln = Nothing
                    For j = 0 To 11
                        If Me(j).vlan = _vlans(i).ID Then
                            iln &= Me(j).name.Replace("FastEthernet", "Fa") & ", "
                            If iln.Length > 25 And iln.Length < 30 Or _
                                iln.Length > 104 And iln.Length < 109 Then
                                iln &= vbNewLine & _
                                       "                                                "
                            End If
                        End If
                    Next
                    If iln IsNot Nothing Then iln = iln.TrimEnd().TrimEnd(","c)
                    str &= iln & vbNewLine
                End If
            Next
            str &= vbNewLine & _
                   "VLAN Type  SAID       MTU   Parent RingNo BridgeNo Stp  BrdgMode Trans1 Trans2" & vbNewLine & _
                   "---- ----- ---------- ----- ------ ------ -------- ---- -------- ------ ------" & vbNewLine
            ' The reserved default names map to their fixed lines. Any other name is looked up in
            ' _dtVLANS through the escaped filter.
            Select Case name
                Case "default"
                    str &= "1    enet  100001     1500  -      -      -        -    -        1002   1003" & vbNewLine
                Case "fddi-default"
                    str &= "1002 fddi  101002     1500  -      -      -        -    -        1      1003" & vbNewLine
                Case "token-ring-default"
                    str &= "1003 tr    101003     1500  1005   3276   -        -    srb      1      1002" & vbNewLine
                Case "fddinet-default"
                    str &= "1004 fdnet 101004     1500  -      -      1        ieee -        0      0" & vbNewLine
                Case "trnet-default"
                    str &= "1005 trnet 101005     1500  -      -      15       ibm  -        0      0" & vbNewLine
                Case Else
                    For Each drow In _dtVLANS.Select(filter)
                        str &= drow("ID").ToString.PadRight(5, " ")
                        str &= "enet".PadRight(6, " ")
                        str &= "10" & drow("ID").ToString.PadLeft(4, "0").PadRight(9, " ")
                        str &= "1500  -      -      -        -    -        0      0     " & vbNewLine
                    Next
            End Select
        End If

        TermOutput(vbNewLine & str, termID, False)
    End Sub
    ''' <summary>
    ''' Lists every _dtVLANS row with an ID above 0, using the stored Name and State rather than the
    ''' _vlans array. Ports are wrapped and trimmed the same way as in ShowVlan.
    ''' </summary>
    Sub ShowVlanBrief(ByVal termID As String)
        Dim iln As String = Nothing
        Dim str As String = Nothing
        Dim i As Integer

        str = "VLAN Name                             Status    Ports" & vbNewLine & _
              "---- -------------------------------- --------- -------------------------------" & vbNewLine

        For Each dRow As DataRow In _dtVLANS.Select("ID > 0")
            str &= dRow("ID").ToString.PadRight(5, " ")
            str &= dRow("Name").ToString.PadRight(33, " ")
            str &= dRow("State").ToString.PadRight(10, " ")
            iln = Nothing
            For i = 0 To 11
                ' The port's vlan field is compared with the row's ID item, so each of the twelve
                ' ports is tested against every listed VLAN.
                If Me(i).vlan = dRow("ID") Then
                    iln &= Me(i).name.Replace("FastEthernet", "Fa") & ", "
                    If iln.Length > 25 And iln.Length < 30 OrElse _
                        iln.Length > 104 And iln.Length < 109 Then
                        iln &= vbNewLine & _
                        "                                                "
                    End If
                End If
            Next
            If iln IsNot Nothing Then iln = iln.TrimEnd().TrimEnd(","c)
            str &= iln & vbNewLine
        Next

        TermOutput(vbNewLine & str, termID, False)
    End Sub
    ''' <summary>
    ''' The first total is the table row count plus the number of _vlans slots with an ID above
    ''' 1005. For example, 5 rows and 2 such slots give 7. The counter is then reused to count every
    ''' occupied _vlans slot for the final line.
    ''' </summary>
    Sub ShowVlanSummary(ByVal termID As String)
        Dim str As String
        Dim i, gevDyn, totDyn As Integer
        Dim totVLAN As Integer = _dtVLANS.Rows.Count

        gevDyn = 0
        For i = 0 To 63
            If _vlans(i).ID > 1005 Then gevDyn += 1
        Next
        totDyn = totVLAN + gevDyn

        str = "Number of existing VLANs          : " & totDyn & vbNewLine & _
              "Number of existing VTP VLANs      : " & totVLAN & vbNewLine & _
              "Number of existing extended VLANs : " & gevDyn

        gevDyn = 0
        For i = 0 To 63
            If _vlans(i).ID > 0 Then gevDyn += 1
        Next
        str &= vbNewLine & "Number of existing extended VLANs : " & gevDyn

        TermOutput(vbNewLine & str & vbNewLine, termID, False)
    End Sub

#End Region

#Region "VLAN dat"
    ''' <summary>
    ''' Accepts a domain only at the "(config)#" prompt. The first 11 characters of the command are
    ''' treated as the keyword prefix, so at least 12 characters are needed for a non-empty
    ''' argument.
    ''' </summary>
    Sub ChangeVTPdomain(ByVal command As String, ByVal PSign As String, ByVal termID As Integer)
        If PSign = "(config)#" Then
            If command.Length < 12 Then
                TermOutput(vbNewLine & "%Incomplete command." & vbNewLine, termID, False)
                Exit Sub
            End If
            cmdArg = command.Substring(11)
            ' The argument passes if it contains at least one word character anywhere.
            If Regex.IsMatch(cmdArg, "\w") Then
                If _vtpdomain = Nothing Then
                    TermOutput(vbNewLine & "Changing the VTP domain from NULL to " & cmdArg, termID, False)
                Else
                    TermOutput(vbNewLine & "Changing the VTP domain from " & _vtpdomain & " to " & cmdArg, termID, False)
                End If
                vtpdomain = cmdArg
                ' A new domain resets the configuration revision to 0.
                vtprevisionnr = 0
            Else
                TermOutput(vbNewLine & "Enter a valid domain", termID, False)
                Exit Sub
            End If
        ElseIf PSign = "(vlan)#" Then
        Else
            TermOutput(vbNewLine & "% Unrecognized command", termID, False)
        End If
    End Sub
    ''' <summary>
    ''' Changes the VTP mode only at "(config)#" and only when the mode actually differs. Server and
    ''' Client are refused while an extended VLAN above 1005 sits in _vlans slots 1 to 63. Slot 0 is
    ''' not checked.
    ''' </summary>
    Sub ChangeVTPmode(ByVal keyword As String, ByVal PSign As String, ByVal termID As Integer)
        Dim i As Integer

        If PSign <> "(config)#" Then
            TermOutput(vbNewLine & "% Unrecognized command", termID, False)
        ElseIf _vtpmode = keyword Then
            TermOutput(vbNewLine & "Device mode already VTP " & keyword.ToUpper, termID, False)
        Else
            Select Case keyword
                Case "Server"
                    For i = 1 To 63
                        If _vlans(i).ID > 1005 Then
                            TermOutput(vbNewLine & "Device mode cannot be VTP SERVER because extended VLAN(s) exist", termID, False)
                            Exit Sub
                        End If
                    Next
                    ' Server and Transparent mark vlan_datExists before switching. Client does
                    ' not.
                    vlan_datExists = True
                    ProcessVTPmodeChange(_vtpmode, keyword, termID)
                Case "Client"
                    For i = 1 To 63
                        If _vlans(i).ID > 1005 Then
                            TermOutput(vbNewLine & "Device mode cannot be VTP CLIENT because extended VLAN(s) exist", termID, False)
                            Exit Sub
                        End If
                    Next
                    ProcessVTPmodeChange(_vtpmode, keyword, termID)
                    ' The advertisement request is sent only after vtpmode has already been set to
                    ' Client.
                    SendVTPads("adrequest", 0)
                Case "Transparent"
                    vlan_datExists = True
                    ProcessVTPmodeChange(_vtpmode, keyword, termID)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Stores the new mode through the vtpmode member and reports it in upper case. For example,
    ''' "Client" is printed as "VTP CLIENT mode".
    ''' </summary>
    Sub ProcessVTPmodeChange(ByVal oldvtpmode As String, ByVal newvtpmode As String, ByVal termID As Integer)

        If newvtpmode = "Transparent" And oldvtpmode = "Server" Then
        ElseIf newvtpmode = "Server" And oldvtpmode = "Transparent" Then
        End If

        vtpmode = newvtpmode
        TermOutput(vbNewLine & "Setting device to VTP " & newvtpmode.ToUpper & " mode", termID, False)
    End Sub
    ''' <summary>
    ''' Works like ChangeVTPdomain, but with a 13-character prefix. The command therefore needs at
    ''' least 14 characters, and the password must contain a word character.
    ''' </summary>
    Sub ChangeVTPpassword(ByVal command As String, ByVal PSign As String, ByVal termID As Integer)
        If PSign = "(config)#" Then
            If command.Length < 14 Then
                TermOutput(vbNewLine & "%Incomplete command." & vbNewLine, termID, False)
                Exit Sub
            End If
            cmdArg = command.Substring(13)
            If Regex.IsMatch(cmdArg, "\w") Then
                vtppassword = cmdArg
                TermOutput(vbNewLine & "Setting device VLAN database password to " & cmdArg, termID, False)
            Else
                TermOutput(vbNewLine & "Enter a valid password", termID, False)
                Exit Sub
            End If
        Else
            TermOutput(vbNewLine & "% Unrecognized command", termID, False)
        End If
    End Sub
    Sub ChangeVTPversion(ByVal termID As Integer, ByVal newversion As Integer)
        vtpversion = newversion
    End Sub
    Sub ShowVTPstatus(ByVal termID As Integer, ByVal PSign As String)
        Dim str As String = ""

        ' The status block is built only at the "#" or ">" prompt. On other prompts, the final
        ' TermOutput still runs and prints only a line break after the error.
        If PSign = "#" Or PSign = ">" Then
            str &= "VTP Version                     : 2" & vbNewLine
            str &= "Configuration Revision          : " & _revnr & vbNewLine
            str &= "Maximum VLANs supported locally : 64" & vbNewLine
            str &= "Number of existing VLANs        : " & _dtVLANS.Rows.Count & vbNewLine
            str &= "VTP Operating Mode              : " & vtpmode & vbNewLine
            str &= "VTP Domain Name                 : " & _vtpdomain & vbNewLine
            str &= "VTP Pruning Mode                : Disabled" & vbNewLine
            ' The version number is turned into text by replacing digits: version 2 shows
            ' "Enabled" and version 1 shows "Disabled".
            str &= "VTP V2 Mode                     : " & vtpversion.ToString.Replace("1", "Disabled").Replace("2", "Enabled") & vbNewLine
            str &= "VTP Traps Generation            : Disabled" & vbNewLine
            ' The digest line shows the result of getMd5Hash from the main form for the current
            ' password.
            str &= "MD5 digest                      : " & My.Forms.Form1.getMd5Hash(vtppassword, 2) & vbNewLine
            str &= "Configuration last modified by " & vtpLastUpdaterID & " at " & vtpLastUpdateTime & vbNewLine
            str &= "Local updater ID is " & vtpLocUpdateID.Replace("0.0.0.0", "(no interface found)") & vbNewLine
        Else
            TermOutput(vbNewLine & "% Unrecognized command", termID, False)
        End If

        TermOutput(vbNewLine & str, termID, False)
    End Sub
    ''' <summary>
    ''' An empty keyword and "counters" both print only a blank line. "password" prints the stored
    ''' password in plain text, or a not-configured notice when it is Nothing or empty.
    ''' </summary>
    Sub ShowVTP(ByVal termID As Integer, Optional ByVal keyword As String = "")
        Dim str As String = ""

        If keyword = "" Then
            str &= vbNewLine & " " & vbNewLine
        ElseIf keyword = "counters" Then
            str &= vbNewLine & " " & vbNewLine
        ElseIf keyword = "password" Then
            If vtppassword = Nothing Or vtppassword = "" Then
                str &= vbNewLine & "The VTP password is not configured."
            Else
                str &= vbNewLine & "VTP Password: " & vtppassword
            End If
        End If

        TermOutput(str, termID, False)
    End Sub
    ''' <summary>
    ''' Counts, among the twelve ports, those whose line state is anything other than down, and
    ''' reports that number as the interfaces using DTP. The other lines are fixed text.
    ''' </summary>
    Sub ShowDTP(ByVal termID As Integer, ByVal PSign As String)
        Dim str As String = ""
        Dim gevDyn, i As Integer

        If PSign = "#" Or PSign = ">" Then
            str &= "Global DTP information" & vbNewLine
            str &= "        Sending DTP Hello packets every 30 seconds" & vbNewLine
            str &= "        Dynamic Trunk timeout is 300 seconds" & vbNewLine
            gevDyn = 0
            For i = 0 To 11
                If Me(i).line <> SwitchPort.LineUD_enum.down Then
                    gevDyn += 1
                End If
            Next
            str &= "        " & gevDyn & " interfaces using DTP" & vbNewLine
        Else
            ' After this error, the empty str is still passed to TermOutput below, which adds a
            ' line break.
            TermOutput(vbNewLine & "% Unrecognized command", termID, False)
        End If
        TermOutput(vbNewLine & str, termID, False)
    End Sub
#End Region

End Class
