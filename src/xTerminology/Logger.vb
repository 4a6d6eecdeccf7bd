Namespace Global.xTerminology
    ''' <summary>
    ''' The log of the lines an import rejected or mended, written beside the imported file as
    ''' file.log: the error code, the line number, Eword and Jword, TAB separated.
    ''' </summary>
    Public Class Logger
        Private LogWriter As System.IO.StreamWriter

        ''' <summary>Opens the log; -1 when it cannot be written.</summary>
        Public Function gLogReady(ByVal fname As String) As Integer
            Try
                LogWriter = New System.IO.StreamWriter(fname & ".log", False, System.Text.Encoding.UTF8)
                Return 0
            Catch ex As Exception
                MsgBox("ログファイル " & fname & ".log を作成できません。" & vbCr & ex.Message)
                Return -1
            End Try
        End Function

        Public Sub gPutLog(ByVal code As String, ByVal line As Integer, ByVal eword As String, ByVal jword As String)
            LogWriter.WriteLine(code & vbTab & line & vbTab & eword & vbTab & jword)
        End Sub

        Public Sub gCloseLog()
            LogWriter.Close()
        End Sub
    End Class
End Namespace
