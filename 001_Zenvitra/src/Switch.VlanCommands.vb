' Implements the VLAN commands of a simulated switch command line. It lists VLANs from the shared
' _dtVLANS table in several views, enters VLAN configuration through either the (config-vlan)#
' prompt or the older (vlan)# database prompt, and creates, renames, changes the state of, or
' deletes VLANs through CreateVlan, ModifyVlan and VLAN_apply. The table's row states hold pending
' edits, so VLAN_show can present committed, changed, current or proposed values from the same
' rows. VlanConfigModeCmd stores the VLAN number in intVLAN when it enters (config-vlan)#, and
' ConfigVlanCmd later reads it, so that call must come first. Every path writes its reply to the
' terminal given by termID, and the VTP mode held in vtpmode decides which changes are allowed.
Imports System.Text.RegularExpressions
Imports Zenvitra.dsTables
Imports Zenvitra.dsTables.dtVLANSDataTable

Partial Public Class Switch
#Region "properties"
#End Region
#Region "class variables"
#End Region

    ''' <summary>
    ''' Builds one text block for each VLAN row with ID above 0 and writes the whole listing in a
    ''' single terminal output. keyw picks the view: empty shows the stored values, "changes" shows
    ''' only pending edits, "current" shows the state before pending edits, and "proposed" shows
    ''' rows being edited with their proposed values. Any other keyw leaves the text empty, so only
    ''' a blank line is written. The media type, MTU, backup CRF mode and remote SPAN lines are
    ''' fixed text.
    ''' </summary>
    Public Sub VLAN_show(ByVal termID As Integer, Optional ByVal keyw As String = "")
        Dim switchout As String = ""
        Select Case keyw
            Case ""
                If _dtVLANS.Rows.Count > 0 Then
                    ' Deleted rows are asked for explicitly so that a VLAN removed but not yet
                    ' accepted still appears; Select leaves them out unless
                    ' DataViewRowState.Deleted is given.
                    For Each drVLAN As DataRow In _dtVLANS.Select("ID > 0", "", DataViewRowState.CurrentRows Or DataViewRowState.Deleted)
                        ' Rows that have an original version (unchanged, modified or deleted)
                        ' print that version, so pending edits do not show in this view. Only
                        ' added rows, which have no original, fall through to the Default version.
                        ' Reading the current version of a deleted row throws, so deleted rows
                        ' must go through this first branch.
                        If drVLAN.HasVersion(DataRowVersion.Original) Then
                            switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Original) & vbNewLine
                            switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Original) & vbNewLine
                            switchout &= "    Media Type: Ethernet" & vbNewLine
                            ' The 802.10 number is "10" followed by the ID padded to four digits:
                            ' ID 10 gives 100010, and ID 1 gives 100001.
                            switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Original).ToString.PadLeft(4, "0") & vbNewLine
                            ' Both "active" and "act/unsup" count as operational here, and any
                            ' other state, including "suspend", prints Down. Only the "changes"
                            ' view prints a separate Suspended line.
                            If drVLAN("State", DataRowVersion.Original).ToString = "active" Or drVLAN("State", DataRowVersion.Original).ToString = "act/unsup" Then
                                switchout &= "    State: Operational" & vbNewLine
                            Else
                                switchout &= "    State: Down" & vbNewLine
                            End If
                        Else
                            switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Default) & vbNewLine
                            switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Default) & vbNewLine
                            switchout &= "    Media Type: Ethernet" & vbNewLine
                            switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Default).ToString.PadLeft(4, "0") & vbNewLine
                            If drVLAN("State", DataRowVersion.Default).ToString = "active" Or drVLAN("State", DataRowVersion.Default).ToString = "act/unsup" Then
                                switchout &= "    State: Operational" & vbNewLine
                            Else
                                switchout &= "    State: Down" & vbNewLine
                            End If
                        End If
                        switchout &= "    MTU: 1500" & vbNewLine
                        switchout &= "    Backup CRF Mode: Disabled" & vbNewLine
                        switchout &= "    Remote SPAN VLAN: No" & vbNewLine & vbNewLine
                    Next
                Else
                    ' An empty table gets this message instead of an empty listing.
                    switchout = "ERROR: VLAN 1 missing"
                End If
            Case "changes"
                If _dtVLANS.Rows.Count > 0 Then
                    For Each drVLAN As DataRow In _dtVLANS.Select("ID > 0", "", DataViewRowState.CurrentRows Or DataViewRowState.Deleted)
                        ' Only rows with a pending change are printed, and each is headed by the
                        ' kind of change.
                        If drVLAN.RowState <> DataRowState.Unchanged Then
                            If drVLAN.RowState = DataRowState.Added Then
                                switchout &= "Added:" & vbNewLine
                                switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Current) & vbNewLine
                                switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Current) & vbNewLine
                                switchout &= "    Media Type: Ethernet" & vbNewLine
                                switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Current).ToString.PadLeft(4, "0") & vbNewLine
                                If drVLAN("State", DataRowVersion.Current).ToString = "active" Then
                                    switchout &= "    State: Operational" & vbNewLine
                                ElseIf drVLAN("State", DataRowVersion.Current).ToString = "suspend" Then
                                    switchout &= "    State: Suspended" & vbNewLine
                                Else
                                    switchout &= "    State: Down" & vbNewLine
                                End If
                            ElseIf drVLAN.RowState = DataRowState.Deleted Then
                                ' A deleted row has no current version, so every value comes from
                                ' the original.
                                switchout &= "DELETED:" & vbNewLine
                                switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Original) & vbNewLine
                                switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Original) & vbNewLine
                                switchout &= "    Media Type: Ethernet" & vbNewLine
                                switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Original).ToString.PadLeft(4, "0") & vbNewLine
                                If drVLAN("State", DataRowVersion.Original).ToString = "active" Then
                                    switchout &= "    State: Operational" & vbNewLine
                                ElseIf drVLAN("State", DataRowVersion.Original).ToString = "suspend" Then
                                    switchout &= "    State: Suspended" & vbNewLine
                                Else
                                    switchout &= "    State: Down" & vbNewLine
                                End If
                            ElseIf drVLAN.RowState = DataRowState.Modified Then
                                ' Modified rows show their new values; the values they replace are
                                ' not printed.
                                switchout &= "MODIFIED:" & vbNewLine
                                switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Current) & vbNewLine
                                switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Current) & vbNewLine
                                switchout &= "    Media Type: Ethernet" & vbNewLine
                                switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Current).ToString.PadLeft(4, "0") & vbNewLine
                                If drVLAN("State", DataRowVersion.Current).ToString = "active" Then
                                    switchout &= "    State: Operational" & vbNewLine
                                ElseIf drVLAN("State", DataRowVersion.Current).ToString = "suspend" Then
                                    switchout &= "    State: Suspended" & vbNewLine
                                Else
                                    switchout &= "    State: Down" & vbNewLine
                                End If
                            Else
                                switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Current) & vbNewLine
                                switchout &= "    Media Type: Ethernet" & vbNewLine
                                switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Current).ToString.PadLeft(4, "0") & vbNewLine
                                If drVLAN("State", DataRowVersion.Current).ToString = "active" Then
                                    switchout &= "    State: Operational" & vbNewLine
                                ElseIf drVLAN("State", DataRowVersion.Current).ToString = "suspend" Then
                                    switchout &= "    State: Suspended" & vbNewLine
                                Else
                                    switchout &= "    State: Down" & vbNewLine
                                End If
                            End If
                            switchout &= "    MTU: 1500" & vbNewLine
                            switchout &= "    Backup CRF Mode: Disabled" & vbNewLine
                            switchout &= "    Remote SPAN VLAN: No" & vbNewLine & vbNewLine
                        End If
                    Next
                    ' Rows exist but none has changed, so a plain message replaces the empty text.
                    ' An empty table skips this check and leaves the output blank.
                    If switchout = "" Then
                        switchout = "(No changes detected)"
                    End If
                End If
            Case "current"
                If _dtVLANS.Rows.Count > 0 Then
                    For Each drVLAN As DataRow In _dtVLANS.Select("ID > 0", "", DataViewRowState.CurrentRows Or DataViewRowState.Deleted)
                        ' This view rebuilds the state before pending edits: added rows are
                        ' skipped, and modified or deleted rows print their original values.
                        If drVLAN.RowState <> DataRowState.Unchanged Then
                            If drVLAN.RowState = DataRowState.Added Then
                                'do nothing
                            ElseIf drVLAN.RowState = DataRowState.Deleted Then
                                'VTP: show the original
                                switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Original) & vbNewLine
                                switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Original) & vbNewLine
                                switchout &= "    Media Type: Ethernet" & vbNewLine
                                switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Original).ToString.PadLeft(4, "0") & vbNewLine
                                If drVLAN("State", DataRowVersion.Original).ToString = "active" Then
                                    switchout &= "    State: Operational" & vbNewLine
                                Else
                                    switchout &= "    State: Down" & vbNewLine
                                End If
                                switchout &= "    MTU: 1500" & vbNewLine
                                switchout &= "    Backup CRF Mode: Disabled" & vbNewLine
                                switchout &= "    Remote SPAN VLAN: No" & vbNewLine & vbNewLine
                            ElseIf drVLAN.RowState = DataRowState.Modified Then
                                'VTP: show the original
                                switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Original) & vbNewLine
                                switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Original) & vbNewLine
                                switchout &= "    Media Type: Ethernet" & vbNewLine
                                switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Original).ToString.PadLeft(4, "0") & vbNewLine
                                If drVLAN("State", DataRowVersion.Original).ToString = "active" Then
                                    switchout &= "    State: Operational" & vbNewLine
                                Else
                                    switchout &= "    State: Down" & vbNewLine
                                End If
                                switchout &= "    MTU: 1500" & vbNewLine
                                switchout &= "    Backup CRF Mode: Disabled" & vbNewLine
                                switchout &= "    Remote SPAN VLAN: No" & vbNewLine & vbNewLine
                            End If
                        Else
                            ' Unchanged rows have equal current and original versions, so reading
                            ' Current here gives the same values as the original.
                            switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Current) & vbNewLine
                            switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Current) & vbNewLine
                            switchout &= "    Media Type: Ethernet" & vbNewLine
                            switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Current).ToString.PadLeft(4, "0") & vbNewLine
                            If drVLAN("State", DataRowVersion.Current).ToString = "active" Then
                                switchout &= "    State: Operational" & vbNewLine
                            Else
                                switchout &= "    State: Down" & vbNewLine
                            End If
                            switchout &= "    MTU: 1500" & vbNewLine
                            switchout &= "    Backup CRF Mode: Disabled" & vbNewLine
                            switchout &= "    Remote SPAN VLAN: No" & vbNewLine & vbNewLine
                        End If
                    Next
                Else
                    switchout = "no changes, so no proposed either"
                End If
            Case "proposed"
                If _dtVLANS.Rows.Count > 0 Then
                    For Each drVLAN As DataRow In _dtVLANS.Select("ID > 0")
                        ' A proposed version exists only while a row is being edited, between
                        ' BeginEdit and EndEdit or CancelEdit. Those rows show the values not yet
                        ' ended, and all other rows show their current values.
                        If drVLAN.HasVersion(DataRowVersion.Proposed) Then
                            switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Proposed) & vbNewLine
                            switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Proposed) & vbNewLine
                            switchout &= "    Media Type: Ethernet" & vbNewLine
                            switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Proposed).ToString.PadLeft(4, "0") & vbNewLine
                            If drVLAN("State", DataRowVersion.Proposed).ToString = "active" Then
                                switchout &= "    State: Operational" & vbNewLine
                            Else
                                switchout &= "    State: Down" & vbNewLine
                            End If
                            switchout &= "    MTU: 1500" & vbNewLine
                            switchout &= "    Backup CRF Mode: Disabled" & vbNewLine
                            switchout &= "    Remote SPAN VLAN: No" & vbNewLine & vbNewLine
                        Else
                            If drVLAN.RowState = DataRowState.Deleted Then
                                'vtp, so skip
                            Else
                                switchout &= "  VLAN ISL Id: " & drVLAN("ID", DataRowVersion.Current) & vbNewLine
                                switchout &= "    Name: " & drVLAN("Name", DataRowVersion.Current) & vbNewLine
                                switchout &= "    Media Type: Ethernet" & vbNewLine
                                switchout &= "    VLAN 802.10 Id: 10" + drVLAN("ID", DataRowVersion.Current).ToString.PadLeft(4, "0") & vbNewLine
                                If drVLAN("State", DataRowVersion.Current).ToString = "active" Then
                                    switchout &= "    State: Operational" & vbNewLine
                                Else
                                    switchout &= "    State: Down" & vbNewLine
                                End If
                                switchout &= "    MTU: 1500" & vbNewLine
                                switchout &= "    Backup CRF Mode: Disabled" & vbNewLine
                                switchout &= "    Remote SPAN VLAN: No" & vbNewLine & vbNewLine
                            End If
                        End If
                    Next
                Else
                    switchout = "no changes, so no proposed either"
                End If
        End Select
        ' The whole listing goes out in one call, preceded by a line break.
        TermOutput(vbNewLine & switchout, termID, True)
    End Sub

    ''' <summary>
    ''' Handles sub-commands typed at the (config-vlan)# prompt and acts on the VLAN whose number
    ''' VlanConfigModeCmd stored in intVLAN. Changes are made only in Server or Transparent VTP
    ''' mode; in any other mode the command has no effect and prints no message. Each ModifyVlan
    ''' call passes only the field being changed, with an empty string for the other text field and
    ''' -1 as the last argument.
    ''' </summary>
    Public Sub ConfigVlanCmd(ByVal termID As Integer, Optional ByVal keyw As String = "", Optional ByVal No As Boolean = False, Optional ByVal input As String = "")
        'AP stand-by, because the switch wants to create AND configure at the same time.
        Select Case keyw
            Case "name"
                If vtpmode = "Server" Or vtpmode = "Transparent" Then
                    ModifyVlan(termID, intVLAN, input, "", -1)
                End If
            ' These bare keywords are matched but trigger no action, so the VLAN stays as it is.
            Case "shutdown", "state"
            Case "state active"
                If vtpmode = "Server" Or vtpmode = "Transparent" Then
                    ModifyVlan(termID, intVLAN, "", "active", -1)
                End If
            Case "state suspend"
                If vtpmode = "Server" Or vtpmode = "Transparent" Then
                    ModifyVlan(termID, intVLAN, "", "suspend", -1)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Handles "vlan &lt;id&gt;" and its "no" form from configuration mode. The ID arrives as text
    ''' and is checked in stages: form, range, reserved numbers, VTP mode and, for extended IDs,
    ''' transparent mode. Each failed check prints its own message and stops.
    ''' </summary>
    Public Sub VlanConfigModeCmd(ByVal vlanID As String, ByVal termID As Integer, Optional ByVal No As Boolean = False)
        ' The whole argument must be one to four digits, so a number of five or more digits, or
        ' one followed by other text, fails this check.
        If Not Regex.IsMatch(vlanID, "^\d{1,4}$") Then
            TermOutput(vbNewLine & "% Invalid Vlan ID.*", termID, False)
            Exit Sub
        End If
        ' VB converts the text to a number for these comparisons. Because the text is at most four
        ' digits, this test rejects 0 and 4097 to 9999; for example "0" and "5000" fail, while
        ' "4096" passes.
        If vlanID < 1 Or vlanID > 4096 Then
            TermOutput(vbNewLine & "% Invalid Vlan ID.*", termID, False)
            Exit Sub
        End If
        If Not No Then
            ' IDs 1002 to 1005 are refused before the VTP mode is checked, so they give this
            ' message in every mode.
            If vlanID = "1002" Or vlanID = "1003" Or vlanID = "1004" Or vlanID = "1005" Then
                TermOutput(vbNewLine & "% Vlan " & vlanID & " cannot be configured.*", termID, False)
                Exit Sub
            End If

            If vtpmode = "Client" Then
                TermOutput(vbNewLine & "VTP VLAN configuration not allowed when device is in CLIENT mode.", termID, False)
                Exit Sub
            End If
            ' Example: in Server mode 1006 is rejected and 100 passes, while in Transparent mode
            ' 1006 passes. 1005 never reaches this test because of the reserved-ID check above.
            If vlanID > 1005 And Not vtpmode = "Transparent" Then
                TermOutput(vbNewLine & "% Extended VLANs can only be configured in VTP transparent mode*", termID, False)
                Exit Sub
            End If

            ' The prompt and intVLAN are set before the VLAN is created, so later ConfigVlanCmd
            ' calls act on this ID whether it is new or already exists.
            Form1.terminal(termID).promptsign = "(config-vlan)#"
            intVLAN = vlanID
            If Not VLANexists(vlanID, "", False) Then
                ' The last argument is True here, while VLAN_cmd's database mode passes False.
                CreateVlan(termID, vlanID, "", "", -1, True)
            End If
        Else
            ' The "no" form deletes the VLAN as the vlan database form does and applies it at once.
            ' VLAN 1 and the reserved IDs report that they cannot be removed, and an ID that is not
            ' there reports that it does not exist.
            If vlanID = "1" Or vlanID = "1002" Or vlanID = "1003" Or vlanID = "1004" Or vlanID = "1005" Then
                TermOutput(vbNewLine & "% Vlan " & vlanID & " cannot be removed.*", termID, False)
            ElseIf VLANexists(vlanID, , True) Then
                ' The VTP mode checks above apply only to the branch without "no", so this removal
                ' path does not look at vtpmode.
                VLAN_apply(termID, "vlanconfigmode")
            Else
                TermOutput(vbNewLine & "% Vlan does not exist*", termID, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches a command by the prompt it was typed at. At # only "database" is known; it
    ''' switches to the (vlan)# prompt and prints a deprecation warning. At (config-vlan)# nothing
    ''' is done here. At (vlan)# the text is matched against patterns that accept abbreviated
    ''' keywords, and any other prompt gets an unrecognized-command reply.
    ''' </summary>
    Public Sub VLAN_cmd(ByVal keyw As String, ByVal PSign As String, ByVal termID As Integer)
        If PSign = "#" Then
            If keyw = "database" Then
                Form1.terminal(termID).promptsign = "(vlan)#"
                TermOutput(vbNewLine & "% Warning: It is recommended to configure VLAN from config mode," & vbNewLine & _
                                        "as VLAN database mode is being deprecated. Please consult user" & vbNewLine & _
                                        "documentation for configuring VTP/VLAN in config mode." & vbNewLine, termID, False)
            Else
                TermOutput(vbNewLine & "% Unrecognized command", termID, False)
            End If
        ElseIf PSign = "(config-vlan)#" Then
        ElseIf PSign = "(vlan)#" Then
            ' A bare number creates the VLAN if it does not exist; an existing VLAN is left as it
            ' is.
            If Regex.IsMatch(keyw, "^\d{1,4}\b$") Then
                If Not VLANexists(keyw, "", False) Then
                    CreateVlan(termID, keyw, "", "", -1, False)
                End If
            ElseIf Regex.IsMatch(keyw, "^(\d{1,4}\b) n(a(m(e ?)?)?)?$") Then
                ' The nested optional groups accept n, na, nam or name, with an optional trailing
                ' space after name, so "10 nam" and "10 name " both count as incomplete. This test
                ' must come before the next one, which would also match "10 name " by giving the
                ' space to the literal after the keyword.
                TermOutput(vbNewLine & "%Incomplete command.", termID, False)
            ElseIf Regex.IsMatch(keyw, "^(\d{1,4}\b) n(a(m(e ?)?)?)? ") Then
                ' Example: "10 nam sales" gives cmdArg "10" and cmdArg2 "sales". The name group is \w*,
                ' so it stops at the first character that is not a letter, digit or underscore.
                cmdArg = Regex.Match(keyw, "^(?<cmdArg>\d{1,4}\b) n(a(m(e ?)?)?)? (\w*)").Groups("cmdArg").ToString
                cmdArg2 = Regex.Match(keyw, "^(\d{1,4}\b) n(a(m(e ?)?)?)? (?<cmdArg>\w*)").Groups("cmdArg").ToString
                ' A new number is created with the given name, and an existing VLAN is renamed.
                If Not VLANexists(cmdArg, "", False) Then
                    CreateVlan(termID, cmdArg, cmdArg2, "", -1, False)
                Else
                    ModifyVlan(termID, cmdArg, cmdArg2, "", -1)
                End If
            ElseIf Regex.IsMatch(keyw, "^(\d{1,4}\b) sta(t(e ?)?)?$") Then
                ' The keyword needs at least "sta" and also accepts stat or state. With no value
                ' after it, the command is incomplete.
                TermOutput(vbNewLine & "%Incomplete command.", termID, False)
            ElseIf Regex.IsMatch(keyw, "^(\d{1,4}\b) sta(t(e ?)?)? (a(c(t(i(ve?)?)?)?)?|s(u(s(p(e(nd?)?)?)?)?)?)$") Then
                ' The value accepts any prefix of active or suspend from a single letter up, so
                ' "10 sta s" and "10 state active" both match. cmdArg takes the number and cmdArg2
                ' takes the value word.
                cmdArg = Regex.Match(keyw, "^(?<cmdArg>\d{1,4}\b) sta(t(e ?)?)? (a(c(t(i(ve?)?)?)?)?|s(u(s(p(e(nd?)?)?)?)?)?)$").Groups("cmdArg").ToString
                cmdArg2 = Regex.Match(keyw, "^(\d{1,4}\b) sta(t(e ?)?)? (?<cmdArg>a(c(t(i(ve?)?)?)?)?|s(u(s(p(e(nd?)?)?)?)?)?)$").Groups("cmdArg").ToString
                ' The first letter is enough to tell the two values apart, because the pattern
                ' allows "a" only at the start of active and "s" only at the start of suspend.
                If cmdArg2.StartsWith("a") Then
                    If Not VLANexists(cmdArg, "", False) Then
                        CreateVlan(termID, cmdArg, "", "active", -1, False)
                    Else
                        ModifyVlan(termID, cmdArg, "", "active", -1)
                    End If
                ElseIf cmdArg2.StartsWith("s") Then
                    If Not VLANexists(cmdArg, "", False) Then
                        CreateVlan(termID, cmdArg, "", "suspend", -1, False)
                    Else
                        ModifyVlan(termID, cmdArg, "", "suspend", -1)
                    End If
                End If
            End If
        Else
            ' Any prompt other than the three above gets this reply. It ends with a line break
            ' that the reply in the # branch does not add.
            TermOutput(vbNewLine & "% Unrecognized command" & vbNewLine, termID, False)
        End If
    End Sub

End Class
