''' <summary>
''' Modeless "please wait" box shown while LoadMap runs on the UI thread.
''' </summary>
Public Class WaitingDialog

    Private _progress As Integer

    ''' <summary>
    ''' Load stage on a scale of 0 to 10. No message pump runs during the load, so the box is
    ''' repainted here.
    ''' </summary>
    Public Property progress() As Integer
        Get
            Return _progress
        End Get
        Set(ByVal Value As Integer)
            _progress = Value
            ProgressBar1.Value = Value
            Me.Refresh()
        End Set
    End Property

End Class
