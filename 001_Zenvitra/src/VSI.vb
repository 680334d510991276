''' <summary>
''' One switch virtual interface, "interface VlanN" (ID is the VLAN number, 0 marks an unused
''' slot). Every line change is passed to the switch's vsiChanged.
''' </summary>
Public Class VSI
    Public Enum LineUD_enum
        down = 0
        up
    End Enum

    Public Enum LinkUD_enum
        down = 0
        up
    End Enum

    Private _vsiId As Integer
    Private _switchID As Integer
    Private _vsiName As String
    Private _vsiDesc As String
    Private _ipaddress As String
    Private _ipmask As String
    Private _vsiShutdown As Boolean
    Private _linkUD As LinkUD_enum
    Private _lineUD As LineUD_enum

    ''' <summary>
    ''' Shutdown, line and link go into the fields, so vsiChanged does not run while the switch
    ''' is being built.
    ''' </summary>
    Public Sub New(ByVal ID As Integer, ByVal shut As Boolean, ByVal line As Integer, ByVal link As Integer, ByVal switchID As Integer)
        Me._vsiId = ID
        Me._switchID = switchID
        Me._vsiShutdown = shut
        Me._lineUD = CType(line, LineUD_enum)
        Me._linkUD = CType(link, LinkUD_enum)
    End Sub

    Public Property ID() As Integer
        Get
            Return Me._vsiId
        End Get
        Set(ByVal value As Integer)
            Me._vsiId = value
        End Set
    End Property
    Public Property switchID() As Integer
        Get
            Return Me._switchID
        End Get
        Set(ByVal value As Integer)
            Me._switchID = value
        End Set
    End Property
    Public Property name() As String
        Get
            Return Me._vsiName
        End Get
        Set(ByVal value As String)
            Me._vsiName = value
        End Set
    End Property
    Public Property description() As String
        Get
            Return Me._vsiDesc
        End Get
        Set(ByVal value As String)
            Me._vsiDesc = value
        End Set
    End Property
    Public Property ip() As String
        Get
            Return Me._ipaddress
        End Get
        Set(ByVal value As String)
            Me._ipaddress = value
        End Set
    End Property
    Public Property ipmask() As String
        Get
            Return Me._ipmask
        End Get
        Set(ByVal value As String)
            Me._ipmask = value
        End Set
    End Property
    ''' <summary>
    ''' True is "shutdown". As LoopbackIF, only a change is applied: True takes link and line
    ''' down, False brings them up.
    ''' </summary>
    Public Property shutdown() As Boolean
        Get
            Return Me._vsiShutdown
        End Get
        Set(ByVal value As Boolean)
            If Me._vsiShutdown = value Then Exit Property
            Me._vsiShutdown = value
            If value Then
                Me.link = LinkUD_enum.down
                Me.line = LineUD_enum.down
            Else
                Me.link = LinkUD_enum.up
                Me.line = LineUD_enum.up
            End If
        End Set
    End Property
    Public Property link() As LinkUD_enum
        Get
            Return Me._linkUD
        End Get
        Set(ByVal value As LinkUD_enum)
            Me._linkUD = value
        End Set
    End Property
    Public Property line() As LineUD_enum
        Get
            Return Me._lineUD
        End Get
        Set(ByVal value As LineUD_enum)
            If Me._lineUD = value Then Exit Property
            Me._lineUD = value
            ' The switch may not be registered yet while it is being built.
            If Not Form1.switch(Me._switchID) Is Nothing Then
                Form1.switch(Me._switchID).vsiChanged(Me._vsiId, CType(value, SwitchPort.LineUD_enum))
            End If
        End Set
    End Property
End Class
