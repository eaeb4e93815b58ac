' Entry point for the program. With no command-line arguments it opens frmMain. With arguments it
' plays the file named by the first one for a number of seconds and then exits. DoGetCommandLine
' fills the shared G_Cmd and G_CmdCnt, which the form also reads, and DoMakeFileFullPath resolves
' relative names against KSPMyAppDir.
Imports System.Threading

Module ModMain
    Public Const GC_MaxCmdCnt As Integer = 10
    Public G_Cmd(GC_MaxCmdCnt) As String
    Public G_CmdCnt As Integer

    Private Const C_DefaultWavFile As String = "fanfare.wav"

    Public Sub Main()
        Dim intRet As Integer
        ' This is the play time in seconds when no second argument is given: 10, the value of
        ' GC_MaxCmdCnt.
        Dim intPlaySec As Integer = GC_MaxCmdCnt
        Dim intCmdCnt As Integer

        intRet = KSPCheckDuplicateRun()
        If intRet < 0 Then
            End
        End If

        intCmdCnt = DoGetCommandLine()

        Try
            If intCmdCnt < 1 Then
                Application.Run(New frmMain)
            Else
                Dim sFileName As String = DoMakeFileFullPath(G_Cmd(1))
                If KSPFileIsExist(sFileName) <> 0 Then End
                ' Val reads the leading number, so "5" plays for five seconds, while a non-numeric
                ' argument gives 0 and the sound is stopped right after it starts.
                If intCmdCnt > 1 Then intPlaySec = Convert.ToInt32(Val(G_Cmd(2)))
                If sFileName.Length > 1 Then
                    PlaySound(sFileName)
                    DoSleepNSec(intPlaySec)
                    StopSound()
                End If
            End If


        Catch ex As Exception

        End Try

        End
    End Sub
    Public Function DoMakeFileFullPath(ByVal sFileName As String) As String
        If sFileName.Length < 1 Then Return ""
        ' A colon after the first character marks a drive path such as "C:\a.wav", which is used
        ' as is, as is a rooted path such as "/home/a.wav".
        If sFileName.IndexOf(":") > 0 OrElse System.IO.Path.IsPathRooted(sFileName) Then Return sFileName

        ' A bare name such as "fanfare.wav" becomes KSPMyAppDir() & "\fanfare.wav".
        Return KSPMyAppDir() & "\" & sFileName
    End Function

    Private Sub DoSleepNSec(ByVal intNumSec As Integer)
        If intNumSec < 1 Then Exit Sub
        For LC As Integer = 1 To intNumSec
            Thread.Sleep(1000) ' 1000ミリ秒間スレッドを一時停止
        Next LC
    End Sub

    Private Function DoGetCommandLine() As Integer
        ' Starting at -1 leaves the program path at index 0 out of the count. For "PlayWav a.wav
        ' 5" the result is 2, with G_Cmd(1) = "a.wav" and G_Cmd(2) = "5".
        Dim LocCnt As Integer = -1
        Dim LocArgs() As String
        LocArgs = System.Environment.GetCommandLineArgs()
        For Each LocItem As String In LocArgs
            LocCnt = LocCnt + 1
            If LocCnt >= 0 And LocCnt < GC_MaxCmdCnt Then G_Cmd(LocCnt) = LocItem
        Next
        G_CmdCnt = LocCnt
        Return LocCnt

    End Function

End Module
