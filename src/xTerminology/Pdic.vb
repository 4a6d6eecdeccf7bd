Namespace Global.xTerminology
    Public Class Pdic
    End Class
End Namespace
