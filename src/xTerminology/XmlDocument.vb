Namespace Global.xTerminology
    Partial Public Class XmlDocument
    End Class
End Namespace
