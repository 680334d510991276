''' <summary>
''' Holds the state of one loopback interface on a router: its number, owning router, description,
''' address and mask, CDP flag, bandwidth, and separate link and line up/down states. The
''' constructor starts it not shut down, with CDP on and bandwidth 8000000, and takes link and line
''' from integers. The shutdown setter ties these values together: switching between "shutdown" and
''' "no shutdown" drives both link and line down or up. Setting link or line directly leaves the
''' shutdown text unchanged, and the other members store and return values without checks.
''' </summary>
Public Class LoopbackIF
#Region "Properties"
    ''' <summary>
    ''' down is 0 and up is 1, matching the integers the constructor casts to these enums.
    ''' </summary>
    Public Enum LineUD_enum
        down = 0
        up
    End Enum

    Public Enum LinkUD_enum
        down = 0
        up
    End Enum

    'Processing Objects
    Private _loopbackId As Integer
    Private _routerID As Integer
    Private _loopbackDesc As String
    Private _ipaddress As String
    Private _ipmask As String
    Private _loopbackShutdown As String
    Private _bandwidth As Integer
    Private _linkUD As LinkUD_enum
    Private _lineUD As LineUD_enum

    'Outputing Objects
    Private _loopbackCDPenable As Boolean
#End Region

    ''' <summary>
    ''' line and link are cast straight to the enums, so any integer is accepted and values other
    ''' than 0 and 1 are kept as unnamed enum values. Description, ip and ipmask start as Nothing.
    ''' </summary>
    Public Sub New(ByVal ID As Integer, ByVal shut As String, ByVal line As Integer, ByVal link As Integer, ByVal routerid As Integer)

        Me._loopbackId = ID
        Me._routerID = routerid
        Me._linkUD = CType(link, LinkUD_enum)
        Me._lineUD = CType(line, LineUD_enum)
        Me._loopbackCDPenable = True
        Me._bandwidth = 8000000
        Me._loopbackShutdown = "no shutdown"
    End Sub


    Public Property ID() As Integer
        Get
            Return Me._loopbackId
        End Get
        Set(ByVal value As Integer)
            Me._loopbackId = value
        End Set
    End Property
    ''' <summary>
    ''' For example, ID 3 gives "Loopback3"; the name is rebuilt on each read, so it follows later
    ''' changes to ID.
    ''' </summary>
    Public ReadOnly Property name() As String
        Get
            'Initial Interface Names have no spaces
            Return "Loopback" & Me._loopbackId
        End Get
    End Property
    Public Property routerID() As Integer
        Get
            Return Me._routerID
        End Get
        Set(ByVal value As Integer)
            Me._routerID = value
        End Set
    End Property
    Public Property description() As String
        Get
            Return Me._loopbackDesc
        End Get
        Set(ByVal value As String)
            Me._loopbackDesc = value
        End Set
    End Property
    ''' <summary>
    ''' Only the two exact strings have any effect, and only as a change from the other state.
    ''' Setting the current state again, or any other text, is ignored and leaves link and line
    ''' untouched.
    ''' </summary>
    Public Property shutdown() As String
        Get
            Return Me._loopbackShutdown
        End Get
        Set(ByVal value As String)
            If Me._loopbackShutdown = "shutdown" And value = "no shutdown" Then
                Me._loopbackShutdown = "no shutdown"
                Me.link = LinkUD_enum.up 'We may null this
                Me.line = LineUD_enum.up
            ElseIf Me._loopbackShutdown = "no shutdown" And value = "shutdown" Then
                Me._loopbackShutdown = "shutdown"
                Me.link = LinkUD_enum.down 'We may null this
                Me.line = LineUD_enum.down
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
            If Me._lineUD <> value Then Me._lineUD = value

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
            If Me.line = LineUD_enum.up Then
            End If
        End Set
    End Property
  
    Public Property cdpenable() As Boolean
        Get
            Return Me._loopbackCDPenable
        End Get
        Set(ByVal value As Boolean)
            Me._loopbackCDPenable = value

        End Set
    End Property
    Public Property bandwidth() As Integer
        Get
            Return Me._bandwidth

        End Get
        Set(ByVal value As Integer)
            Me._bandwidth = value

        End Set
    End Property
    
    Public Sub Delete()
        Me.Finalize()
    End Sub
End Class
