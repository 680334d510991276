Imports System.IO
Imports System.Net.Sockets
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports System.Math
Partial Public Class Switch

#Region "Private Variables"

#End Region

#Region "Show Startup Config"

    Public Sub ShowStartup(ByVal termID As String)

        Dim config As String
        Dim i As Integer

        ' Any termID other than "Clipboard" must parse as an integer, because it is passed through
        ' CInt here and below.
        If Not termID = "Clipboard" Then TermOutput("" & vbCrLf _
           & "Building configuration...", CInt(termID), False)

        config = "!" & vbCrLf
        config = config & "Version(12.1)" & vbCrLf
        config = config & "!" & vbCrLf
        config = config & "service timestamps debug uptime" & vbCrLf
        config = config & "service timestamps log uptime" & vbCrLf
        config = config & "!" & vbCrLf
        config = config & Me.StartupConfig.servPWencrypt & vbCrLf

        If Not Me.StartupConfig.hostname = Nothing Then
            config = config & "!" & vbCrLf
            config = config & "hostname " & Me.StartupConfig.hostname & vbCrLf
        End If

        'Added Md5 Support
        If termID <> "Clipboard" Then
            ' Secrets and passwords are written only for a terminal; the clipboard copy leaves out
            ' the enable, console and vty credentials.
            If Not StartupConfig.secret = Nothing Then
                config = config & "!" & vbCrLf
                config = config & "enable secret " & Zenvitra.Form1.GetMd5Hash(StartupConfig.secret, 0) & vbCrLf
            Else
                config = config & "!" & vbCrLf
            End If
            If Not StartupConfig.password = Nothing Then
                ' The enable password is shown in plain text only while encryption is off; the
                ' enable secret above is always hashed.
                If StartupConfig.servPWencrypt = "no service password-encryption" Then
                    config = config & "enable password " & StartupConfig.password & vbCrLf
                    config = config & "!" & vbCrLf
                Else
                    config = config & "enable password " & Zenvitra.Form1.GetMd5Hash(StartupConfig.password, 1) & vbCrLf
                    config = config & "!" & vbCrLf
                End If
            Else
                config = config & "!" & vbCrLf
            End If
        End If

        If StartupConfig.cdprun = False Then config = config & "no cdp run" & vbCrLf
        ' The default timer (60) and holdtime (180) are left out, so only changed CDP values
        ' appear.
        If Not StartupConfig.cdptimer = 60 Then config = config & "cdp timer " & StartupConfig.cdptimer & vbCrLf
        If Not StartupConfig.cdpholdtime = 180 Then config = config & "cdp holdtime " & StartupConfig.cdpholdtime & vbCrLf

        config = config & "!" & vbCrLf

        'Addition only for VTP transparent mode
        If Me.vtpmode = "Transparent" Then
            Dim actualID As Integer

            ' Slot 0 is not listed. A slot with ID 0 or below is free, and the reserved VLANs 1002
            ' to 1005 are hidden.
            For z = 1 To 63
                actualID = StartupConfig.vlan(z).ID
                If actualID >= 1 Then

                    If actualID = 1002 Or actualID = 1003 Or actualID = 1004 Or actualID = 1005 Then
                        'we don't show these default vlans
                    Else
                        config = config & "vlan " & actualID & vbCrLf
                        config = config & " name " & StartupConfig.vlan(z).name & vbCrLf
                        config = config & " status " & StartupConfig.vlan(z).status & vbCrLf
                        config = config & "!" & vbCrLf
                    End If
                End If
            Next
        End If

        'generate list for configured interfaces
        For i = 0 To 11
            config = config & Me(i).name & vbCrLf

            If Not StartupConfig.port(i).description = Nothing Then
                config = config & " description " & StartupConfig.port(i).description & vbCrLf
            End If

            ' "default", "0" and "1" mark a setting that was never changed, so no line is written
            ' for it.
            If Not StartupConfig.port(i).shutdown = "default" Then
                config = config & " " & StartupConfig.port(i).shutdown & vbCrLf
            End If

            If Not StartupConfig.port(i).speed = "0" Then
                config = config & " speed " & StartupConfig.port(i).speed & vbCrLf
            End If

            If Not StartupConfig.port(i).duplex = "0" Then
                config = config & " duplex " & StartupConfig.port(i).duplex & vbCrLf
            End If

            If Not StartupConfig.port(i).vlan = "1" Then
                config = config & " switchport access vlan " & StartupConfig.port(i).vlan & vbCrLf
            End If

            config = config & "!" & vbCrLf

        Next

        config = config & "!" & vbCrLf
        config = config & "interface Vlan 1" & vbCrLf
        If StartupConfig.VSI(0).ip = Nothing Then
            config = config & " no ip address" & vbCrLf
        Else
            config = config & " ip address " & StartupConfig.VSI(0).ip & " " & StartupConfig.VSI(0).ipmask & vbCrLf
        End If
        If StartupConfig.VSI(0).shutdown = True Then
            config = config & " shutdown" & vbCrLf
        Else
            config = config & " no shutdown" & vbCrLf
        End If
        config = config & " no ip route-cache" & vbCrLf
        config = config & "!" & vbCrLf
        config = config & "!" & vbCrLf
        config = config & "ip classless" & vbCrLf
        config = config & "!" & vbCrLf
        config = config & "ip http server" & vbCrLf
        config = config & "!" & vbCrLf

        If Not StartupConfig.defaultgateway = Nothing Then
            config = config & "ip default-gateway " & StartupConfig.defaultgateway & vbCrLf
            config = config & "!" & vbCrLf
        End If

        'console
        config = config & "line con 0" & vbCrLf
        If Not termID = "Clipboard" Then
            If Not StartupConfig.conlogin = Nothing Then
                config = config & " " & StartupConfig.conlogin & vbCrLf
            End If
            If Not StartupConfig.consolepassword = Nothing Then
                'Md5 Support
                If StartupConfig.servPWencrypt = "no service password-encryption" Then
                    config = config & " password " & StartupConfig.consolepassword & vbCrLf
                Else
                    config = config & " password " & Zenvitra.Form1.GetMd5Hash(StartupConfig.consolepassword, 1) & vbCrLf
                End If
            End If
        End If
        config = config & " transport input none" & vbCrLf

        'telnet
        config = config & "line vty 0 15" & vbCrLf
        If Not termID = "Clipboard" Then
            If Not StartupConfig.vtylogin = Nothing Then
                config = config & " " & StartupConfig.vtylogin & vbCrLf
            End If
            If Not StartupConfig.vtypassword = Nothing Then
                'Md5 Support
                If StartupConfig.servPWencrypt = "no service password-encryption" Then
                    config = config & " password " & StartupConfig.vtypassword & vbCrLf
                Else
                    config = config & " password " & Zenvitra.Form1.GetMd5Hash(StartupConfig.vtypassword, 1) & vbCrLf
                End If
            End If
        End If
        config = config & "!" & vbCrLf
        config = config & "no scheduler allocate" & vbCrLf
        config = config & "!" & vbCrLf
        config = config & "end"

        'Trim last line, in order to output is the same as outer as input
        config.Trim(vbCr)

        If termID = "Clipboard" Then
            ' Clipboard.SetText must run on an STA thread; config is never empty here, so it gets
            ' no empty-string argument.
            Clipboard.SetText(config)

        Else
            Form1.Terminal(termID).TermOutput(vbCrLf & config & vbCrLf)

        End If

    End Sub

#End Region

#Region "Show Version"
    Public Sub ShowVersion(ByVal termID As String)

        ' The stored version text comes first, and the fixed hardware details follow it.
        Dim label As String = _versiontxt
        label = label & vbCrLf

        label = label & "Image text-base:0x80010000, data-base:0x804E2000" & vbCrLf
        label = label & "ROM:Bootstrap program is TEC2950 boot loader" & vbCrLf
        label = label & "" & vbCrLf
        label = label & "Switch uptime is " & uptime & vbCrLf
        label = label & "System returned to ROM by power-on" & vbCrLf
        label = label & "System image file is " & Chr(34) & "flash:c2950-i6q4l2-mz.121-9.EA1.bin" & Chr(34) & "" & vbCrLf
        label = label & "" & vbCrLf
        label = label & "cisco " & platform & "(RC32300) processor with 20710K bytes of memory." & vbCrLf
        label = label & "Processor board ID FOC0B27ZE2E" & vbCrLf

        label = label & "Last reset from system-reset" & vbCrLf
        label = label & "Running Standard Image" & vbCrLf

        label = label & "12 FastEthernet/IEEE 802.3 interface(s)" & vbCrLf
        label = label & "" & vbCrLf

        label = label & "32K bytes of flash-simulated non-volatile configuration memory." & vbCrLf

        label = label & "Base ethernet MAC Address:00:05:74:FC:C9:F0" & vbCrLf
        label = label & "Motherboard assembly number: 73-5782-11" & vbCrLf
        label = label & "Power supply part number: 34-0965-01" & vbCrLf
        label = label & "Motherboard serial number: FOC0B27TEXP" & vbCrLf
        label = label & "Power supply serial number: TEI0B200F6P" & vbCrLf
        label = label & "Model revision number: J0" & vbCrLf
        label = label & "Motherboard revision number: A0" & vbCrLf
        label = label & "Model(number) : WS(-C2950 - 12)" & vbCrLf
        label = label & "System serial number: FOC0B27ZE2E" & vbCrLf

        label = label & "Configuration register is 0xF" & vbCrLf

        label = label & "" & vbCrLf

        label = label & "ZalbeRex.Net is not sponsored by, endorsed by or affiliated with Cisco Systems, Inc. Cisco(c), Cisco Systems(c), Catalyst(tm), CCDA(tm), CCNA(tm), CCDP(tm), CCNP(tm), CCIE(tm), CCSI(tm); the Cisco Systems logo and the CCIE logo are trademarks or registered trademarks of Cisco Systems, Inc. in the United States and other countries." & vbCrLf

        ' There is no clipboard path, so termID must always be numeric.
        TermOutput(vbCrLf & label, CInt(termID), True)

    End Sub

#End Region

#Region "VLAN.DAT - handling"

    ''' <summary>
    ''' checks, if a specific vlan is existing in vlan.dat
    ''' </summary>
    ''' <param name="ID"></param>
    ''' ID of vlan
    ''' <param name="name"></param>
    ''' name of vlan
    ''' <param name="delete"></param>
    ''' if true, vlan entry deleted (don't check, if entry exists first)
    ''' <returns></returns>
    ''' true, if entry exists
    ''' <remarks></remarks>
    Public Function VLANexists(Optional ByVal ID As Short = 0, Optional ByVal name As String = "",
                               Optional ByVal delete As Boolean = False) As Boolean
        vlandatentryexists = False
        ' A positive ID takes priority and the name is then ignored. With ID 0 and an empty name
        ' the result is False.
        If ID > 0 Then 'check by ID
            If _dtVLANS.Rows.Count > 0 Then
                For Each Row As DataRow In _dtVLANS
                    ' This is true only for rows marked deleted. Their current values cannot be
                    ' read, so the original version is compared. A deleted row that has not been
                    ' applied still counts as existing.
                    If Not Row.RowState = DataRowState.Unchanged And Row.RowState = DataRowState.Deleted Then
                        If Row("ID", DataRowVersion.Original) = ID Then
                            vlandatentryexists = True
                            Exit For
                        End If
                        Continue For
                    End If
                    If Row("ID") = ID Then
                        vlandatentryexists = True
                        If Not delete Then Exit For
                        ' Only the first match is deleted. The loop stops right away because
                        ' Delete can change the collection being enumerated.
                        Row.Delete()
                        Exit For
                    End If
                Next
            End If
        ElseIf Not name = "" Then 'check by name
            If _dtVLANS.Rows.Count > 0 Then
                For Each Row As DataRow In _dtVLANS
                    If Not Row.RowState = DataRowState.Unchanged And Row.RowState = DataRowState.Deleted Then

                        If Row("Name", DataRowVersion.Original) = name Then
                            vlandatentryexists = True
                            Exit For
                        End If
                        Continue For
                    End If
                    If Row("Name") = name Then
                        vlandatentryexists = True
                        If Not delete Then Exit For
                        Row.Delete()
                        Exit For
                    End If
                Next
            End If
        End If
        If vlandatentryexists Then Return True
        Return False
    End Function

    ''' <summary>
    ''' delete specific vlan from datatable
    ''' </summary>
    ''' <param name="termID"></param>
    ''' <param name="ID"></param>
    ''' <param name="name"></param>
    ''' <param name="state">active, suspend, default: active</param>
    ''' <remarks></remarks>
    Public Sub DeleteVlan(ByVal termID As Integer,
                          Optional ByVal ID As Short = 0, Optional ByVal name As String = "",
                          Optional ByVal state As String = "")

        ' VLAN 1 is refused before any lookup.
        If ID = 1 Then
            'Default VLAN cannot be deleted
            TermOutput(vbCrLf & "You cannot delete VLAN 1", termID, False)
        Else
            ' The first call only checks; the second call with delete=True removes the row, still
            ' pending until apply.
            If VLANexists(ID) Then
                TermOutput(vbCrLf _
                           & "Deleting VLAN " & CStr(ID) & "...", termID, False)
                VLANexists(ID, , True)
            Else
                TermOutput(vbCrLf & "VLAN " & CStr(ID) & _
                           " does not exist.", termID, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' all vlans in datastructures except default-vlans will be deleted
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub delVLAN_DAT()
        'delete entries in datatable
        _dtVLANS.Clear()
        ' The five default VLANs are recreated before apply, so they become the accepted contents.
        CreateVlan(-1, 1, "default", "active", 0, False)
        CreateVlan(-1, 1002, "fddi-default", "act/unsup", 0, False)
        CreateVlan(-1, 1003, "token-ring-default", "act/unsup", 0, False)
        CreateVlan(-1, 1004, "fddinet-default", "act/unsup", 0, False)
        CreateVlan(-1, 1005, "trnet-default", "act/unsup", 0, False)
        'apply contains also the following:
        VLAN_apply(, "delVLANdat")
        vlan_datExists = False
        vtpmode = Nothing
        vtpdomain = Nothing
        vtpversion = 1
        vtppassword = Nothing
        vtpLastUpdaterID = "0.0.0.0"

    End Sub

    ''' <summary>
    ''' discard all unsafed changes to vlan.dat
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub VLAN_abort()
        ' RejectChanges restores deleted rows and drops added ones; the _vlans slots are not
        ' touched.
        _dtVLANS.RejectChanges()
    End Sub

    ''' <summary>
    ''' make changes in vlan.dat permanent
    ''' </summary>
    ''' <param name="termID"></param>
    ''' <param name="source"></param>
    ''' <remarks></remarks>
    Public Function VLAN_apply(Optional ByVal termID As Integer = -1, Optional ByVal source As String = "") As Boolean

        Dim rowCount As Integer = 1
        Try
            ' GetChanges returns Nothing when nothing is pending, so reading Rows throws and the
            ' catch treats that as zero changes.
            rowCount = _dtVLANS.GetChanges().Rows.Count()

        Catch ex As Exception
            rowCount = 0
        End Try


        If rowCount = 0 Then
            'Nothing to APPLY
            If termID > -1 Then TermOutput(vbCrLf & "APPLY completed.", termID, False)
            Return True
        End If

        Dim i As Integer
        If Me.vtpmode = "Client" Then
            'Can´t apply in Client-Mode
            'Keeps existing entries
            Try
                TermOutput(vbCrLf & "Apply not allowed when device is in CLIENT state.", termID, False)
                ' Only the changes that VTP brought in are taken; the user's own edits are dropped.
                If source = "VTP" Then _dtVLANS.AcceptChanges() Else _dtVLANS.RejectChanges()
                ' Slots with ID 1006 or above are reserved and survive; every other slot is reset
                ' to a free slot before the refill.
                For i = 0 To 63
                    If _vlans(i).ID < 1006 Then  'No Reserved VLAN
                        _vlans(i).ID = 0 'Free Slot
                        _vlans(i).name = "default"
                        _vlans(i).status = "active"
                    End If
                Next

                'Add New rows, if not there
                For Each row As DataRow In _dtVLANS.Select("ID < 1006", "ID ASC")
                    If row.Item(0) > 1005 Then Continue For
                    For j As Integer = 0 To 63
                        If _vlans(j).ID = 0 Then
                            _vlans(j).ID = row.Item(0)
                            _vlans(j).name = row.Item(1)
                            _vlans(j).status = row.Item(2)
                            Exit For
                        End If
                    Next

                Next
                Return source = "VTP"
            Catch ex As Exception
                Return False
            End Try
        Else
            Try
                'check, if to be applied vlan.dat has unique names
                Dim n As New List(Of String)
                ' Duplicate names stop the apply before AcceptChanges, so the pending edits can
                ' still be discarded. The comparison is case-sensitive.
                For Each row As DataRow In _dtVLANS.Rows
                    ' A row deleted since the last apply has no name to read, and AcceptChanges
                    ' removes it.
                    If row.RowState = DataRowState.Deleted Then Continue For
                    If n.Contains(row.Item(1).ToString) Then
                        If termID > -1 Then
                            If termID > -1 Then TermOutput(vbCrLf & "APPLY failed." & vbCrLf _
                                   & "Use 'abort' command to exit", termID, False)
                        End If
                        Return False
                    Else
                        n.Add(row.Item(1).ToString)
                    End If

                Next

                ' Uniqueness is enforced only while accepting, so edits can hold duplicate names
                ' for a while. Setting Unique throws if duplicates exist, and the catch turns it
                ' off again.
                _dtVLANS.NameColumn.Unique = True
                _dtVLANS.AcceptChanges()
                _dtVLANS.NameColumn.Unique = False
            Catch ex As Exception
                _dtVLANS.NameColumn.Unique = False
                Return False
            End Try

            Try
                ' After delVLAN_DAT the slot array is kept as it is; only the table was reset.
                If Not source = "delVLANdat" Then
                    For i = 0 To 63
                        If _vlans(i).ID < 1006 Then  'No Reserved VLAN
                            _vlans(i).ID = 0 'Free Slot
                            _vlans(i).name = "default"
                            _vlans(i).status = "active"
                        End If
                    Next

                    'Add New rows
                    For Each row As DataRow In _dtVLANS.Select("ID < 1006", "ID ASC")
                        If row.Item(0) > 1005 Then Continue For
                        For j As Integer = 0 To 63
                            If _vlans(j).ID = 0 Then
                                _vlans(j).ID = row.Item(0)
                                _vlans(j).name = row.Item(1)
                                _vlans(j).status = row.Item(2)
                                Exit For
                            End If
                        Next
                    Next
                End If

                Return True
            Catch ex As Exception
                If termID > -1 Then TermOutput(vbCrLf & "APPLY failed..", termID, False)
                Return False
            Finally
                ' This Finally runs after both the successful and the failed rebuild. It only runs
                ' once AcceptChanges has succeeded.
                If Not source = "VTP" And Not source = "defaultAtStartup" And Not source = "delVLANdat" Then
                    ' The revision number increases only for local changes outside Transparent
                    ' mode. Changes from VTP, from startup defaults or from delVLAN_DAT leave it
                    ' unchanged.
                    If Not vtpmode = "Transparent" Then
                        Me.vtprevisionnr += 1
                    End If
                End If

                If termID > -1 Then
                    ' Changes applied from VLAN config mode finish without the completion message.
                    If Not source = "vlanconfigmode" Then
                        TermOutput(vbCrLf & "APPLY completed.", termID, False)
                    End If
                End If

                ' Defaults loaded at startup do not mark vlan.dat as existing, but the date is
                ' still updated.
                If Not source = "defaultAtStartup" Then
                    _vlan_datExists = True
                End If

                _VLANDATDate = Clock
            End Try
            Return True

        End If

    End Function

    ''' <summary>
    ''' discard all unsafed changes to vlan.dat
    ''' </summary>
    ''' <param name="termID"></param>
    ''' <remarks></remarks>
    Public Sub VLAN_reset(ByVal termID As Integer)
        ' This discards pending changes like VLAN_abort, but it also confirms on the terminal.
        _dtVLANS.RejectChanges()
        TermOutput(vbCrLf & "RESET completed.", termID, False)
    End Sub

#End Region

End Class
