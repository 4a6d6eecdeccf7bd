Namespace Global.xTerminology
    Public Class TobFileManager
    End Class
End Namespace
