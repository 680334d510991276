''' <summary>
''' One VLAN slot of a switch. ID 0 marks a free slot; status is "active", "act/unsup",
''' "suspend" or "inactive".
''' </summary>
Public Class Vlan
    Private _switchID As Integer
    Private _vlanId As Integer
    Private _vlanName As String
    Private _vlanStatus As String

    Public Sub New(ByVal switchID As Integer, ByVal ID As Integer, ByVal name As String, ByVal status As String)
        Me._switchID = switchID
        Me._vlanId = ID
        Me._vlanName = name
        Me._vlanStatus = status
    End Sub

    Public Property switchID() As Integer
        Get
            Return Me._switchID
        End Get
        Set(ByVal value As Integer)
            Me._switchID = value
        End Set
    End Property
    Public Property ID() As Integer
        Get
            Return Me._vlanId
        End Get
        Set(ByVal value As Integer)
            Me._vlanId = value
        End Set
    End Property
    Public Property name() As String
        Get
            Return Me._vlanName
        End Get
        Set(ByVal value As String)
            Me._vlanName = value
        End Set
    End Property
    Public Property status() As String
        Get
            Return Me._vlanStatus
        End Get
        Set(ByVal value As String)
            Me._vlanStatus = value
        End Set
    End Property
End Class
