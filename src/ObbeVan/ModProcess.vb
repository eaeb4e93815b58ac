Module ModProcess
    ' Starts a program of this program's folder with the arguments and does not wait for it.
    Public Sub DoExecProc5MULTI(ByVal sExeName As String, ByVal sArgs As String)
        Try
            Process.Start(System.IO.Path.Combine(KSPMyAppDir(), sExeName), sArgs)
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:ModProcess.DoExecProc5MULTI:" & ex.Message)
        End Try
    End Sub
End Module
