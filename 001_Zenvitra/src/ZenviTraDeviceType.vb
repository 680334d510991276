''' <summary>
''' Device type codes, numbered in the order of the icon library: 0 router, 1 switch, 2 PC (the
''' devinmap Type codes).
''' </summary>
Public Enum ZenviTraDeviceType
    Router = 0
    Switch = 1
    PC = 2
End Enum

''' <summary>
''' Map resources; ResrcType uses the same numbers as ZenviTraDeviceType.
''' </summary>
Public Class Resrc
    Public Enum ResrcType
        Router = 0
        Switch = 1
        PC = 2
    End Enum
End Class
