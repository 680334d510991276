''' <summary>
''' Wraps a single public, freely settable System.Drawing.Color field in a reference object.
''' </summary>
Public Class ColorPicked
    Public theColor As System.Drawing.Color
End Class
