''' <summary>
''' TelnetLine records one telnet line of a device: its line ID, whether a session is established,
''' which device it belongs to by ID and type, the physical interface and the client IP. The
''' constructor sets only the ID; every other property keeps its default (False, 0, Router or
''' Nothing) until assigned, and no property has side effects.
''' </summary>
Public Class TelnetLine
    Private _telnetLineID As Integer
    Private _deviceID As Integer
    Private _DevType As DevType_enum
    Private _lastactivity As String
    Private _sessionEstablished As Boolean
    Private _physicalInt As String
    Private _ClientIP As String
    ''' <summary>
    ''' Router is the zero member, so a line whose devicetype is never assigned reads as Router.
    ''' </summary>
    Public Enum DevType_enum
        Router
        [Switch]
        PC
    End Enum
    Public Sub New(ByVal lineID As Integer)

        ID = lineID
    End Sub
    Public Property ID() As Integer
        Get
            Return _telnetLineID
        End Get
        Set(ByVal Value As Integer)
            _telnetLineID = Value
        End Set
    End Property
    Public Property SessionEstablished() As Boolean
        Get
            Return _sessionEstablished
        End Get
        Set(ByVal Value As Boolean)
            _sessionEstablished = Value
        End Set
    End Property
    Public Property deviceID() As Integer
        Get
            Return _deviceID
        End Get
        Set(ByVal Value As Integer)
            _deviceID = Value
        End Set
    End Property
    Public Property devicetype() As DevType_enum
        Get
            Return _DevType
        End Get
        Set(ByVal Value As DevType_enum)
            _DevType = Value
        End Set
    End Property
    Public Property PhysicalInt() As String
        Get
            Return _physicalInt
        End Get
        Set(ByVal Value As String)
            _physicalInt = Value
        End Set
    End Property
    Public Property ClientIP() As String
        Get
            Return _ClientIP
        End Get
        Set(ByVal Value As String)
            _ClientIP = Value
        End Set
    End Property

End Class
