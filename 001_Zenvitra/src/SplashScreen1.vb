''' <summary>
''' Splash form with an empty load handler and a timer tick that adds 10 to a step counter, which
''' starts at zero on each tick.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TimerSplash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSplash.Tick
        Dim barstep As Integer = 0

        barstep += 10

    End Sub
End Class
