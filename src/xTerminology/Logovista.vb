Namespace Global.xTerminology
    Public Class Logovista
    End Class
End Namespace
