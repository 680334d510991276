' Renders router state as command-line text and edits some of that state. ShowRunningRouter walks
' the router's fields and interface arrays to build a configuration listing. EraseRun puts the
' same fields back to the defaults that ShowRunningRouter leaves out of its listing. The remaining
' routines manage the local user list, the MAC address table in _dtMAC, and fixed directory,
' session and user listings. Every result goes back to the terminal named by termID.
Imports System.Text.RegularExpressions

Partial Public Class Router

#Region "Properties"

    'IGRP stuff

    'OSPF stuff

#End Region

    'This procedure will display the running config
    Public Sub ShowRunningRouter(ByVal termID As String)
        ' The banner is sent straight away and the assembled listing only at the end, through
        ' Form1.terminal(termID), so the two reach the same terminal by different calls.
        TermOutput(vbCrLf & "Building configuration...", termID, False)
        Dim i As Integer
        Dim tmpStr As String

Cisco12:
        'Displaying info from the routers object
        'Building the config file

        'Hostname
        tmpStr = "!" & vbCrLf & "Version(12.1)" & vbCrLf & "!" & vbCrLf & _
        "service timestamps debug uptime" & vbCrLf & _
        "service timestamps log uptime" & vbCrLf & "!" & vbCrLf

        'Password Encryption & Automatic Security
        tmpStr &= servPWencrypt & vbCrLf

        'hostname
        tmpStr &= "!" & vbCrLf & "hostname " & hostname & vbCrLf

        ' Sections are built in a fixed order and each ends with "!", so the listing reads top to
        ' bottom like a saved configuration.
        tmpStr &= "!" & vbCrLf & "ip subnet-zero" & vbCrLf & "!" & vbCrLf
        'router as default gateway
        If iprouting = True Then tmpStr &= "ip routing" & vbCrLf

        'Router Secret
        If Not secret = Nothing Then tmpStr &= "!" & vbCrLf & "enable secret " & Form1.getMd5Hash(secret, 0) & vbCrLf & "!" & vbCrLf _
            Else tmpStr &= "!" & vbCrLf

        ' Comparing a string with Nothing in VB treats Nothing as empty, so an empty password
        ' counts as unset here and in the other "= Nothing" tests below.
        If Not password = Nothing Then tmpStr &= "enable password " & password & vbCrLf & "!" & vbCrLf

        'Cdp Run?
        If cdprun = False Then tmpStr &= "no cdp run" & vbCrLf & "!" & vbCrLf

        'cdp timer setings
        If Not cdptimer = 60 Then tmpStr &= "cdp timer " & cdptimer & vbCrLf & "!" & vbCrLf

        'cdp holdtime setings
        If Not cdpholdtime = 180 Then tmpStr &= "cdp holdtime " & cdpholdtime & vbCrLf & "!" & vbCrLf

        'ethernets
        For i = 0 To 1
            ' Me(i) is the default indexer over the two FastEthernet interfaces, indices 0 and 1.
            tmpStr &= Me(i).name & vbCrLf
            ' An interface whose description is the text "default" or empty gets no description
            ' line.
            If Not Me(i).description = "default" AndAlso Not Me(i).description = Nothing Then tmpStr &= " description " & Me(i).description & vbCrLf
            ' shutdown holds the literal line to print, for example "shutdown", which EraseRun
            ' sets. Only the marker "default" suppresses it.
            If Not Me(i).shutdown = "default" Then tmpStr &= " " & Me(i).shutdown & vbCrLf
            ' The speed default prints nothing, and auto, ten and hundred map to "speed auto",
            ' "speed 10" and "speed 100". Any other enum value would also print nothing.
            If Not Me(i).speed = FastEthernetInt.Speed_enum.[default] Then
                If Me(i).speed = FastEthernetInt.Speed_enum.auto Then
                    tmpStr &= " speed auto" & vbCrLf
                ElseIf Me(i).speed = FastEthernetInt.Speed_enum.ten Then
                    tmpStr &= " speed 10" & vbCrLf
                ElseIf Me(i).speed = FastEthernetInt.Speed_enum.hundred Then
                    tmpStr &= " speed 100" & vbCrLf
                End If
            End If
            ' The duplex keyword comes from the enum member's name through ToString, so renaming a
            ' Duplex_enum member changes the printed command.
            If Not Me(i).duplex = FastEthernetInt.Duplex_enum.[default] Then tmpStr &= " duplex " & Me(i).duplex.ToString & vbCrLf
            ' CDP is listed only when it is turned off, because enabled is the default that
            ' EraseRun sets.
            If Me(i).cdpenable = False Then tmpStr &= " no cdp enable" & vbCrLf

            'modify for every interface type
            tmpStr &= "!" & vbCrLf
        Next

        ' The four serial ports are read from the _serports array directly rather than through an
        ' indexer.
        For i = 0 To 3

            tmpStr &= _serports(i).name & vbCrLf
            If Not _serports(i).description = "" Then tmpStr &= " description " & _serports(i).description & vbCrLf
            ' The mask follows the address on the same line, separated by a single space.
            If Not _serports(i).ip = Nothing Then tmpStr &= " ip address " & _serports(i).ip & " " & _serports(i).ipmask & vbCrLf
            If Not _serports(i).shutdown = "default" Then tmpStr &= " " & _serports(i).shutdown & vbCrLf
            ' A keepalive of "0" omits the whole keepalive line.
            If Not _serports(i).keepalive = "0" Then  'Don't print facotry default of 10 sec
                tmpStr &= " keepalive"
                ' Period 10 with retries 3 prints " keepalive 10 3". Period 20 with retries 5
                ' prints " keepalive 20". Period 10 with retries 5 prints just " keepalive".
                If Not _serports(i).keepaliveperiod = 10 Or Not _serports(i).keepaliveretries = 5 Then
                    tmpStr &= " " & _serports(i).keepaliveperiod
                    ' The period is printed when either the period or the retry count differs
                    ' from its default, so that a retry count other than 5 can follow it.
                    If Not _serports(i).keepaliveretries = 5 Then
                        tmpStr &= " " & _serports(i).keepaliveretries
                    End If
                End If
                tmpStr &= vbCrLf
            End If
            ' clockrate, bandwidth and encapsulation are printed only when they differ from "0" or
            ' empty, which are the values treated as unset.
            If Not _serports(i).clockrate = "0" Then tmpStr &= " clockrate " & _serports(i).clockrate & vbCrLf
            If Not _serports(i).bandwidth = "0" Then tmpStr &= " bandwidth " & _serports(i).bandwidth & vbCrLf
            If Not _serports(i).encapsulation = "" Then tmpStr &= " encapsulation " & _serports(i).encapsulation & vbCrLf
            If _serports(i).cdpenable = False Then tmpStr &= " no cdp enable" & vbCrLf
            tmpStr = tmpStr & "!" & vbCrLf
        Next

        'IOS line ip classless
        tmpStr &= "!" & vbCrLf & "ip classless" & vbCrLf

        'IOS line: 'ip http server ' (if any) & 'ip http port <port>' (if not default)
        tmpStr &= "!" & vbCrLf & httpserver & vbCrLf
        ' Port 80 is the default and is left out. Either branch still closes the section with "!".
        If Not httpport = 80 Then tmpStr &= "ip http port " & httpport & vbCrLf & "!" & vbCrLf _
            Else tmpStr &= "!" & vbCrLf

        'console password & login mode
        tmpStr &= "line con 0" & vbCrLf
        If Not consolepassword = Nothing Then
            ' Console and vty passwords are printed in clear only when servPWencrypt is exactly
            ' the text "no service password-encryption". Any other value, including Nothing as
            ' left by EraseRun, prints the hash from Form1.getMd5Hash with mode 1.
            If servPWencrypt = "no service password-encryption" Then tmpStr &= " password " & consolepassword & vbCrLf _
                Else tmpStr &= " password " & Form1.getMd5Hash(consolepassword, 1) & vbCrLf
            ' The console login line is nested inside the password check, so it appears only when
            ' a console password is set.
            If Not conlogin = Nothing Then tmpStr &= " " & conlogin & vbCrLf
        End If

        'vty password & login mode
        tmpStr &= "line vty 0 4" & vbCrLf
        ' Unlike the console section, the vty login line is printed whether or not a vty password
        ' is set.
        If Not vtylogin = Nothing Then tmpStr &= " " & vtylogin & vbCrLf
        'vty password
        If Not vtypassword = Nothing Then
            If servPWencrypt = "no service password-encryption" Then tmpStr &= " password " & vtypassword & vbCrLf _
             Else tmpStr &= " password " & Form1.getMd5Hash(vtypassword, 1) & vbCrLf
        End If

        ' The listing always ends with the "end" line after the fixed scheduler line.
        tmpStr &= "!" & vbCrLf & "no scheduler allocate" & vbCrLf & "!" & vbCrLf & "end"
        Form1.terminal(termID).TermOutput(vbCrLf & tmpStr & vbCrLf)
    End Sub 'ShowRunningRouter

    'erases all the properties of the object
    Public Sub EraseRun()
        ' Each value set here matches a value that ShowRunningRouter omits or treats as unset,
        ' such as cdptimer 60, cdpholdtime 180 and httpport 80, so a freshly erased router lists
        ' only its fixed lines.
        secret = Nothing
        password = Nothing
        hostname = "Router"
        conlogin = Nothing
        consolepassword = Nothing
        vtylogin = Nothing
        vtypassword = Nothing
        httpserver = "ip http server"
        httpport = 80
        cdprun = True
        cdptimer = 60
        cdpholdtime = 180
        _cdpDebugPackets = False
        defaultgateway = Nothing
        servPWencrypt = Nothing

        ' Collections are replaced with new empty instances rather than cleared, so any other
        ' object still holding the old lists no longer sees router changes.
        _users = New List(Of _user)
        _iprouting = True
        'RIP defaults
        _routerrip = False
        _routereigrp = False
        _routerospf = False
        _riptimer_holddown = 180
        _riptimer_invalid = 270
        _riptimer_update = 30
        _riptimer_flush = 300
        _ripUpdSubTimer = 0
        _ripnetworks = New ArrayList
        _ripPassiveIFs = New List(Of String)
        _ripNeighbors = New List(Of String)
        'IGRP default
        _routerEIGRP_AS = 0
        _eigrpnetworks = New ArrayList
        _eigrpPassiveIFs = New List(Of String)
        'OSPF defaults
        _OSPFprocessID = 0
        _ospfrouterID = Nothing
        _ospfrouterPriority = 1
        OSPFrouterIDconfigured = False
        _ospfnetworks = New List(Of ospfNetwork)
        _ospfVirtualLinks = New List(Of ospfVirtualLink)
        _ospfPassiveIFs = New List(Of String)

        previousLoopbacks = New List(Of Integer)
        loopbackInt = New List(Of LoopbackIF)

        'Initialize ACLs lists
        ipAccessListsS = New List(Of ipACLS)
        ipAccessListsX = New List(Of ipACLX)

        'Initialize FastEthernet interfaces
        For i = 0 To 1
            ' Both FastEthernet interfaces come back administratively shut with links down and no
            ' address or access groups.
            With Me(i)
                .description = Nothing
                .duplex = FastEthernetInt.Duplex_enum.[default]
                .type = Nothing
                .speed = FastEthernetInt.Speed_enum.[default]
                .ip = Nothing
                .ipmask = Nothing
                .ipSplitHorizon = True
                .link = FastEthernetInt.LinkUD_enum.down
                .line = FastEthernetInt.LineUD_enum.down
                .shutdown = "shutdown"
                .cdpenable = True
                .ipAccessGroups = New List(Of FastEthernetInt.AccessGroup)
            End With
        Next

        'Initialize SerialInterfaces
        For i = 0 To 3
            ' Serial ports use the serport accessor here while ShowRunningRouter reads _serports.
            ' Both address ports 0 to 3.
            With Me.serport(i)
                .description = Nothing
                .ip = Nothing
                .ipmask = Nothing
                .ipSplitHorizon = True
                .ipRIPtriggered = False
                .keepalive = True
                .keepaliveperiod = 10
                .encapsulation = SerialInt.Encaps_enum.HDLC
                .encapsulationfr = SerialInt.FRencaps_enum.none
                .FRdlci = 0
                .FRdlciIP = Nothing
                .bandwidth = 0
                .clockrate = 0
                .shutdown = "shutdown"
                .cdpenable = True
                .link = SerialInt.LinkUD_enum.down
                .line = SerialInt.LineUD_enum.down
                .ipAccessGroups = New List(Of SerialInt.AccessGroup)
            End With
        Next

        ' The four interface counters are set back to -1 together with the rest of the state.
        intFA = -1
        intSubFA = -1
        intSER = -1
        intLoop = -1
    End Sub

    ''' <summary>
    ''' A new name is appended. An existing name keeps its place in the list and only its password
    ''' is replaced.
    ''' </summary>
    Private Sub AddUser(ByVal username As String, ByVal password As String)
        If UserExists(username) = False Then
            Dim usrLine As New _user
            usrLine.name = username
            usrLine.password = password
            _users.Add(usrLine)
        Else
            For idx As Integer = 0 To _users.Count - 1
                If _users(idx).name = username Then
                    ' The element is read, changed and stored back at the same index, so the new
                    ' password lands in the list even when _user is a value type.
                    Dim usrLine As _user = _users(idx)
                    usrLine.password = password
                    _users(idx) = usrLine
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only the first entry with a matching name is removed. Exit For is needed because changing a
    ''' List during For Each breaks the enumeration.
    ''' </summary>
    Private Sub DelUser(ByVal username As String)
        For Each usrLine In _users
            If usrLine.name = username Then
                _users.Remove(usrLine)
                Exit For
            End If
        Next
        _users.TrimExcess()
    End Sub

    ''' <summary>
    ''' With no password argument, a name match is enough. With one, both must match.
    ''' UserExists("a") is True if any user "a" exists, while UserExists("a", "x") is True only if
    ''' that user's stored password is "x".
    ''' </summary>
    Public Function UserExists(ByVal username As String, Optional ByVal password As String = "") As Boolean
        For Each usrLine In _users
            If usrLine.name = username And password = "" Then
                Return True
            ElseIf usrLine.name = username And usrLine.password = password Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' keyw picks the listing variant. An unrecognised keyword leaves tmpStr empty, so only a
    ''' newline is sent.
    ''' </summary>
    Private Sub ShowMACtable(ByVal termID As String, Optional ByVal keyw As String = "")
        Dim tmpStr As String = ""

        ' entries is a fixed 41 that stands for system addresses and is added to the dynamic row
        ' count in the totals.
        Dim entries As Short = 41   'this is a dummy variable to store the number of entries in the MAC address table

        If keyw = "" Then
            ' With 3 rows in _dtMAC, the totals read 3 dynamic, 41 system self and 44 addresses in
            ' all.
            tmpStr = vbCrLf & "Dynamic Addresses Count:               " & _dtMAC.Count & vbCrLf

            'adding 0 Secure and 0 Static
            tmpStr &= "Secure Addresses (User-defined) Count: 0" & vbCrLf & "Static Addresses (User-defined) Count: 0" & vbCrLf

            'adding the System Self count
            tmpStr &= "System Self Addresses Count:           " & entries & vbCrLf

            'total in MAC address table
            tmpStr &= "Total MAC addresses:                   " & (entries + _dtMAC.Count).ToString & vbCrLf

            'header of the table
            tmpStr &= "Non-static Address Table:              " & vbCrLf

            'the column titles
            tmpStr &= _
            "Destination Address  Address Type  VLAN  Destination Port" & vbCrLf & _
            "-------------------  ------------  ----  --------------------" & vbCrLf

            'The table - only dynamic addresses should appear
            If _dtMAC.Count > 0 Then
                For Each dataline As DataRow In _dtMAC
                    ' Columns are built by padding. The MAC address takes 21 characters and VLAN
                    ' "1" becomes "   1  ", right aligned in four then padded to six.
                    tmpStr &= dataline("MACaddress").ToString.PadRight(21, " ")
                    tmpStr &= "Dynamic       "
                    tmpStr &= dataline("VLAN").ToString.PadLeft(4, " ").PadRight(6, " ")
                    ' Port names stored in short form, such as "Fa0/1", are expanded to
                    ' "FastEthernet0/1" only in this default layout.
                    tmpStr &= dataline("Ports").ToString.Replace("Fa", "FastEthernet") & vbCrLf
                Next
            End If

        ElseIf keyw = "aging-time" Then
            tmpStr = _
            "Vlan Aging Time" & vbCrLf & _
            "---- ----------" & vbCrLf & _
            "1    300" & vbCrLf

        ElseIf keyw = "count" Then
            ' Remaining addresses are counted out of 8192. With 3 dynamic rows that gives 8192 -
            ' 44 = 8148.
            tmpStr = _
                "MAC Entries for Vlan 1 :" & vbCrLf & _
                "Dynamic Address Count: " & _dtMAC.Count & vbCrLf & _
                "Static Address (User-defined) Count: " & entries & vbCrLf & _
                "Total MAC Addresses In Use: " & (entries + _dtMAC.Count).ToString & vbCrLf & _
                "Remaining MAC addresses: " & (8192 - (entries + _dtMAC.Count)).ToString & vbCrLf

        ElseIf keyw = "dynamic" Then
            ' This layout puts VLAN first, padded to 8 characters, then the MAC address padded to
            ' 18, and prints ports as stored.
            tmpStr = vbCrLf & _
            "          Mac Address Table" & vbCrLf & vbCrLf & _
            "------------------------------------------" & vbCrLf & _
            "Vlan    Mac Address       Type       Ports" & vbCrLf & _
            "----    -----------       ----       -----" & vbCrLf

            If _dtMAC.Count > 0 Then
                For Each dataline As DataRow In _dtMAC
                    tmpStr &= dataline("VLAN").ToString.PadRight(8, " ")
                    tmpStr &= dataline("MACaddress").ToString.PadRight(18, " ")
                    tmpStr &= "Dynamic    "
                    tmpStr &= dataline("Ports").ToString & vbCrLf
                Next
            End If

            tmpStr = tmpStr & vbCrLf & "Total Mac Addresses for this criterion: " & _dtMAC.Count & vbCrLf

        ElseIf keyw = "static" Then
            ' The static listing is fixed text apart from basemac, and its total is always 4.
            tmpStr = vbCrLf & _
            "          Mac Address Table" & vbCrLf & _
            "------------------------------------------" & vbCrLf & vbCrLf & _
            "Vlan    Mac Address       Type       Ports" & vbCrLf & _
            "----    --------------    --------   -----" & vbCrLf & _
            " All    " & basemac & "    STATIC     CPU  " & vbCrLf & _
            " All    0100.0ccc.cccc    STATIC     CPU  " & vbCrLf & _
            " All    0100.0ccc.cccd    STATIC     CPU  " & vbCrLf & _
            " All    0100.0cdd.dddd    STATIC     CPU  " & vbCrLf

            tmpStr = tmpStr & vbCrLf & "Total Mac Addresses for this criterion: 4" & vbCrLf

        ElseIf keyw.StartsWith("address") Then
            ' The address, interface and vlan variants list every row of _dtMAC in the dynamic
            ' layout. The text after the keyword does not narrow the rows.
            tmpStr = vbCrLf & _
            "Vlan    Mac Address       Type       Ports" & vbCrLf & _
            "----    -----------       ----       -----" & vbCrLf

            If _dtMAC.Count > 0 Then
                For Each dataline As DataRow In _dtMAC
                    tmpStr &= dataline("VLAN").ToString.PadRight(8, " ")
                    tmpStr &= dataline("MACaddress").ToString.PadRight(18, " ")
                    tmpStr &= "Dynamic    "
                    tmpStr &= dataline("Ports").ToString & vbCrLf
                Next
            End If

            tmpStr = tmpStr & vbCrLf & "Total Mac Addresses for this criterion: " & _dtMAC.Count & vbCrLf

        ElseIf keyw.StartsWith("interface") Then
            tmpStr = vbCrLf & _
            "Vlan    Mac Address       Type       Ports" & vbCrLf & _
            "----    -----------       ----       -----" & vbCrLf

            If _dtMAC.Count > 0 Then
                For Each dataline As DataRow In _dtMAC
                    tmpStr &= dataline("VLAN").ToString.PadRight(8, " ")
                    tmpStr &= dataline("MACaddress").ToString.PadRight(18, " ")
                    tmpStr &= "Dynamic    "
                    tmpStr &= dataline("Ports").ToString & vbCrLf
                Next
            End If

            tmpStr = tmpStr & vbCrLf & "Total Mac Addresses for this criterion: " & _dtMAC.Count & vbCrLf

        ElseIf keyw.StartsWith("vlan") Then
            tmpStr = vbCrLf & _
            "Vlan    Mac Address       Type       Ports" & vbCrLf & _
            "----    -----------       ----       -----" & vbCrLf

            If _dtMAC.Count > 0 Then
                For Each dataline As DataRow In _dtMAC
                    tmpStr &= dataline("VLAN").ToString.PadRight(8, " ")
                    tmpStr &= dataline("MACaddress").ToString.PadRight(18, " ")
                    tmpStr &= "Dynamic    "
                    tmpStr &= dataline("Ports").ToString & vbCrLf
                Next
            End If

            tmpStr = tmpStr & vbCrLf & "Total Mac Addresses for this criterion: " & _dtMAC.Count & vbCrLf

        End If
        Dim strout As String = vbCrLf & tmpStr
        TermOutput(strout, termID, False)
    End Sub

    ''' <summary>
    ''' An empty port clears the whole table. Otherwise only rows whose Ports text equals port
    ''' exactly are marked for deletion.
    ''' </summary>
    Public Sub FlushCAM(Optional ByVal port As String = "")
        'Removes all or a port entries from the MAC address table
        If port = "" Then
            _dtMAC.Clear()
        Else
            If _dtMAC.Count > 0 Then
                For Each dataline As DataRow In _dtMAC
                    If dataline("Ports").ToString = port Then dataline.Delete()
                Next
            End If
        End If
        ' Rows marked by Delete stay in the table until AcceptChanges commits them, so this call
        ' is what actually removes them.
        _dtMAC.AcceptChanges()
    End Sub

    ''' <summary>
    ''' An empty location or "flash:" hands off to ShowFlash. Any location other than those and
    ''' "nvram:" outputs an empty string.
    ''' </summary>
    Public Sub Dir(ByVal termID As Integer, Optional ByVal loc As String = "")
        Dim strOutput As String = ""
        Dim start As String
        Dim vlan As String

        Select Case loc
            Case "", "flash:"
                ShowFlash(termID)
                Exit Sub

            Case "nvram:"
                ' Sizes are kept as padded strings so they line up in the listing. CInt on "  0"
                ' still yields 0, leaving all 32768 bytes free, while a saved config of 958 leaves
                ' 31810 free.
                If Not StartupConfig.Exists Then
                    start = "  0"
                    vlan = "  0"
                Else
                    start = "958"
                    vlan = "  5"
                End If

                strOutput &= vbCrLf & "Directory of nvram:/" & vbCrLf
                strOutput &= "    1  -rw-         " & start & "              <no date>  startup-config" & vbCrLf
                strOutput &= "    2  ----         " & vlan & "              <no date>  private-config" & vbCrLf
                ' Free space is 32768 minus the bytes listed for startup-config.
                strOutput &= "32768 bytes total (" & (32768 - CInt(start)).ToString & " bytes free)" & vbCrLf

        End Select
        TermOutput(strOutput, termID, False)

    End Sub

    Public Sub ShowFlash(ByVal termID As Integer)
        Dim strOutput As String = ""

        strOutput &= vbCrLf & "Directory of flash:/" & vbCrLf & vbCrLf
        strOutput &= "    2  -rwx     2490607   Mar 01 1993 00:02:54  c2600-i6q4l2-mz.121-9.EA1.bin" & vbCrLf
        strOutput &= "    3  -rwx         269   Mar 01 1993 00:01:27  env_vars" & vbCrLf

        ' The config entries appear only when StartupConfig exists and take their time from
        ' _ConfigDate. The month name comes from the zero-based Form1.strMonths, so month 1 reads
        ' index 0, and the day is zero padded, so 5 becomes "05".
        If StartupConfig.Exists = True Then strOutput &= "    4  -rwx         958   " & Form1.strMonths(_ConfigDate.Month - 1) & " " & _
            _ConfigDate.Day.ToString.PadLeft(2, "0") & " " & _
            _ConfigDate.Year & " " & _
            _ConfigDate.ToLongTimeString & "  config.text" & vbCrLf

        If StartupConfig.Exists = True Then strOutput &= "    5  -rwx           5   " & Form1.strMonths(_ConfigDate.Month - 1) & " " & _
            _ConfigDate.Day.ToString.PadLeft(2, "0") & " " & _
            _ConfigDate.Year & " " & _
            _ConfigDate.ToLongTimeString & "  private-config.text" & vbCrLf

        strOutput &= "    7  -rwx         108   Mar 01 1993 00:01:37  info" & vbCrLf
        strOutput &= "    8  drwx         640   Mar 01 1993 00:03:43  html" & vbCrLf
        strOutput &= "   19  -rwx         108   Mar 01 1993 00:03:43  info.ver" & vbCrLf & vbCrLf
        ' The total and free byte counts are fixed text and do not change when the config entries
        ' are shown.
        strOutput &= "7741440 bytes total (3575808 bytes free)" & vbCrLf
        TermOutput(strOutput, termID, False)
    End Sub


    ''' <summary>
    ''' The output is always the same fixed message.
    ''' </summary>
    Public Sub ShowSessions(ByVal termID As Integer)
        Dim strOutput As String = ""
        strOutput = "% No connections open"
        TermOutput(vbCrLf & strOutput, termID, False)
    End Sub

    ''' <summary>
    ''' The output is a fixed listing showing only the console line, idle.
    ''' </summary>
    Public Sub ShowUsers(ByVal termID As Integer)
        Dim strOutput As String = ""
        strOutput = _
        "    Line       User       Host(s)              Idle       Location" & vbCrLf & _
        "*  0 con 0                idle                 00:00:00" & vbCrLf & vbCrLf & _
        "  Interface      User        Mode                     Idle     Peer Address" & vbCrLf

        TermOutput(vbCrLf & strOutput, termID, False)
    End Sub


    'Priv EXEC mode command
    'This sub changes the display hostname
    Public Sub ChangeHostname(ByVal command As String, ByVal PSign As String, ByVal termID As Integer)
        'checking for allowed prompt
        If Not PSign = ("(config)#") Then
            ' The hostname can only be set from the global configuration prompt. Any other prompt
            ' gets the unrecognised-command message.
            TermOutput(vbCrLf & "% Unrecognized command", termID, False)
            Exit Sub
        End If
        'checking for incomplete command
        If command.Length < 10 Then
            ' Fewer than 10 characters means nothing follows "hostname ", which is 9 characters,
            ' so there is no name to take.
            TermOutput(vbCrLf & "%Incomplete command." & vbCrLf, termID, False)
            Exit Sub
        End If

        ' Substring(9) drops "hostname ", so "hostname R1" gives "R1". The result is kept in the
        ' cmdArg member rather than a local variable.
        cmdArg = command.Substring(9)
        ' The name is accepted if it contains at least one word character anywhere. "R1" and "a-b"
        ' pass, while "!!" is rejected with a message and the hostname is left unchanged.
        If Regex.IsMatch(cmdArg, "\w") = True Then
            hostname = cmdArg
        Else : TermOutput(vbCrLf & "Enter a valid hostname", termID, False)
        End If

    End Sub 'ChangeHostname

End Class
