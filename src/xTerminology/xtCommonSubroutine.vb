Namespace Global.xTerminology
    Public Module xtCommonSubroutine
    End Module
End Namespace
