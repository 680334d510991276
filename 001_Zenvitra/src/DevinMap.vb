''' <summary>
''' Holds the data for map devices and for the connections between them, as plain properties.
''' DevinMap is the active part: assigning Pos recalculates PosCenter from Size and then rewrites
''' the endpoint and midpoint columns of every row in Form1.connDS.Connections whose iconIDa or
''' iconIDb equals this device's ID. The device at the other end is looked up as Form1.devinmap(id),
''' so the list's index must match device IDs. Size and ID must be set before Pos, and the other
''' device's PosCenter must already be current. ConnNR picks between PosCenter and PosCenter2, a
''' copy shifted by (14,12).
''' </summary>
Public Class conninMap
    ''' <summary>
    ''' Only ID and inmap are set here; strings stay Nothing, points stay (0,0) and Color stays
    ''' Color.Empty until assigned.
    ''' </summary>
    Public Sub New(ByVal ID As Integer, ByVal inmap As Boolean)
        Me.ID = ID
        Me.inmap = inmap
    End Sub

    Private _connID As Integer
    Public Property ID() As Integer
        Get
            Return _connID
        End Get
        Set(ByVal value As Integer)
            _connID = value
        End Set
    End Property

    Private _connInMap As Boolean
    Public Property inmap() As Boolean
        Get
            Return _connInMap
        End Get
        Set(ByVal value As Boolean)
            _connInMap = value
        End Set
    End Property

    Private _connType As Integer
    Public Property Type() As Integer
        Get
            Return _connType
        End Get
        Set(ByVal value As Integer)
            _connType = value
        End Set
    End Property

    Private _connName As String
    Public Property Name() As String
        Get
            Return _connName
        End Get
        Set(ByVal value As String)
            _connName = value
        End Set
    End Property

    Private _connPortA As String
    Public Property portA() As String
        Get
            Return _connPortA
        End Get
        Set(ByVal value As String)
            _connPortA = value
        End Set
    End Property

    Private _connPortB As String
    Public Property portB() As String
        Get
            Return _connPortB
        End Get
        Set(ByVal value As String)
            _connPortB = value
        End Set
    End Property

    Private _deviceA As Integer
    Private _deviceB As Integer

    Private _connPosA As Point
    Public Property posA() As Point
        Get
            Return _connPosA
        End Get
        Set(ByVal value As Point)
            _connPosA = value
        End Set
    End Property

    Private _connPosB As Point
    Public Property posB() As Point
        Get
            Return _connPosB
        End Get
        Set(ByVal value As Point)
            _connPosB = value
        End Set
    End Property

    Private _connPosCenter As Point
    ''' <summary>
    ''' Stored exactly as given; nothing in this class derives it from posA and posB.
    ''' </summary>
    Public Property PosCenter() As Point
        Get
            Return _connPosCenter
        End Get
        Set(ByVal value As Point)
            _connPosCenter = value
        End Set
    End Property
    Private _connRotangle As Integer
    Public Property RotAngle() As Integer
        Get
            Return _connRotangle
        End Get
        Set(ByVal value As Integer)
            _connRotangle = value
        End Set
    End Property
    Private _connColor As Color
    Public Property Color() As Color
        Get
            Return _connColor
        End Get
        Set(ByVal value As Color)
            _connColor = value
        End Set
    End Property
End Class

Public Class DevinMap
    ''' <summary>
    ''' ID starts at -1 until a caller assigns one; the Pos setter matches connection rows against
    ''' this value, so assign ID before Pos.
    ''' </summary>
    Public Sub New()
        ID = -1
    End Sub


    Private _devinmID As Integer
    Public Property ID() As Integer
        Get
            Return _devinmID
        End Get
        Set(ByVal value As Integer)
            _devinmID = value
        End Set
    End Property

    Private _devinmType As Integer
    Public Property Type() As Integer
        Get
            Return _devinmType
        End Get
        Set(ByVal value As Integer)
            _devinmType = value
        End Set
    End Property

    Private _devinVNetID As Integer

    ''' <summary>
    ''' Kept separately from ID; the position logic below never reads it.
    ''' </summary>
    Public Property VnetdevID() As Integer
        Get
            Return _devinVNetID
        End Get
        Set(ByVal value As Integer)
            _devinVNetID = value
        End Set
    End Property

    Private _devinmName As String
    Public Property Name() As String
        Get
            Return _devinmName
        End Get
        Set(ByVal value As String)
            _devinmName = value
        End Set
    End Property

    Private _devinmTopLabel As String
    Public Property TopLabel() As String
        Get
            Return _devinmTopLabel
        End Get
        Set(ByVal value As String)
            _devinmTopLabel = value
        End Set
    End Property

    Private _devinmSubLabel As String
    Public Property SubLabel() As String
        Get
            Return _devinmSubLabel
        End Get
        Set(ByVal value As String)
            _devinmSubLabel = value
        End Set
    End Property

    Private _image As Image
    Public Property Image() As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)
            _image = value
        End Set
    End Property

    Private _devinmSize As Size
    ''' <summary>
    ''' Pos uses this to derive PosCenter, so set Size first; changing Size later does not move
    ''' PosCenter.
    ''' </summary>
    Public Property Size() As Size
        Get
            Return _devinmSize
        End Get
        Set(ByVal value As Size)
            _devinmSize = value
        End Set
    End Property

    ''' <summary>
    ''' rowc serves as the loop variable of the Pos setter, kept as an instance field rather than a
    ''' local.
    ''' </summary>
    Dim i As Integer
    Dim rowc As DataRow
    Dim radians As Double

    Private _devinmPos As Point
    Public Property Pos() As Point
        Get
            Return _devinmPos
        End Get
        Set(ByVal value As Point)
            _devinmPos = value
            ' Center is Pos plus half of Size, computed as Double and converted back to Integer.
            ' Pos (100,40) with Size 32x32 gives (116,56); a width of 33 gives 116.5, which rounds
            ' half to even, to 116.
            PosCenter = New Point((Pos.X + Size.Width / 2), (Pos.Y + Size.Height / 2))
            ' Each connection row is checked; a row that names this device on side A is handled as
            ' side A, even if side B holds the same ID.
            For Each rowc In Form1.connDS.Connections
                ' The column values are compared late-bound, and rowc("iconIDb") is used directly
                ' as an index into Form1.devinmap.
                If rowc("iconIDa") = _devinmID Then
                    ' ConnNR 0 joins the plain centers; any other value joins both devices'
                    ' PosCenter2 points, drawing a second line offset from the first.
                    If rowc("ConnNR") = 0 Then
                        ' Midpoint is half the difference plus this end: this center (116,56) and
                        ' other (216,156) give CenterX 50+116=166 and CenterY 106.
                        rowc("CenterX") = (Form1.devinmap(rowc("iconIDb")).PosCenter.X - Me.PosCenter.X) / 2 + Me.PosCenter.X
                        rowc("CenterY") = (Form1.devinmap(rowc("iconIDb")).PosCenter.Y - Me.PosCenter.Y) / 2 + Me.PosCenter.Y
                        rowc("connPosaX") = _devinmPosCenter.X
                        rowc("connPosaY") = _devinmPosCenter.Y
                    Else
                        ' Both ends use PosCenter2, so the midpoint also moves by (14,12) relative
                        ' to the ConnNR 0 case.
                        rowc("CenterX") = (Form1.devinmap(rowc("iconIDb")).PosCenter2.X - Me.PosCenter2.X) / 2 + Me.PosCenter2.X
                        rowc("CenterY") = (Form1.devinmap(rowc("iconIDb")).PosCenter2.Y - Me.PosCenter2.Y) / 2 + Me.PosCenter2.Y
                        rowc("connPosaX") = Me.PosCenter2.X
                        rowc("connPosaY") = Me.PosCenter2.Y
                    End If
                ElseIf rowc("iconIDb") = _devinmID Then
                    If rowc("ConnNR") = 0 Then
                        ' The midpoint is measured from side A's center, which gives the same
                        ' value as the side-A formula for the same two centers.
                        rowc("CenterX") = (Me.PosCenter.X - Form1.devinmap(rowc("iconIDa")).PosCenter.X) / 2 + Form1.devinmap(rowc("iconIDa")).PosCenter.X
                        rowc("CenterY") = (Me.PosCenter.Y - Form1.devinmap(rowc("iconIDa")).PosCenter.Y) / 2 + Form1.devinmap(rowc("iconIDa")).PosCenter.Y
                        rowc("connPosbX") = _devinmPosCenter.X
                        rowc("connPosbY") = _devinmPosCenter.Y
                    Else
                        rowc("CenterX") = (Me.PosCenter2.X - Form1.devinmap(rowc("iconIDa")).PosCenter2.X) / 2 + Form1.devinmap(rowc("iconIDa")).PosCenter2.X
                        rowc("CenterY") = (Me.PosCenter2.Y - Form1.devinmap(rowc("iconIDa")).PosCenter2.Y) / 2 + Form1.devinmap(rowc("iconIDa")).PosCenter2.Y
                        rowc("connPosbX") = Me.PosCenter2.X
                        rowc("connPosbY") = Me.PosCenter2.Y
                    End If
                End If
            Next
        End Set
    End Property
    Private _devinmPosCenter As Point
    Public Property PosCenter() As Point
        Get
            Return _devinmPosCenter
        End Get
        Set(ByVal value As Point)
            _devinmPosCenter = value
        End Set
    End Property

    Private _devinmPosCenter2 As Point
    Public Property PosCenter2() As Point
        Get
            ' Each read overwrites the backing field with PosCenter shifted by (14,12), so a value
            ' passed to the setter is lost on the next read; center (116,56) yields (130,68).
            _devinmPosCenter2 = _devinmPosCenter
            _devinmPosCenter2.Offset(14, 12)
            Return _devinmPosCenter2
        End Get
        Set(ByVal value As Point)
            _devinmPosCenter2 = value
        End Set
    End Property


    Private _devinmDesc As String
End Class
