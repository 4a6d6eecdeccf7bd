Namespace Global.xTerminology
    Public Class Source
    End Class
End Namespace
