''' <summary>
''' The splash shown by frmMain's startup through the default instance. Startup runs in frmMain's
''' constructor without pumping messages, so the form repaints itself when shown and whenever
''' ViewManager writes LoadingMessage.
''' </summary>
Public Class frmSplashView
    Private Sub frmSplashView_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged, LoadingMessage.TextChanged
        If Me.Visible Then Me.Refresh()
    End Sub
End Class
